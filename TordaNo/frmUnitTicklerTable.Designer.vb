Partial Public Class frmUnitTicklerTable
    Inherits frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents txtNotes As FWControls.FWNotes
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numOtherMeter As FWControls.FWNumber
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numHourMeter As FWControls.FWNumber
    Friend WithEvents dScheduledDate As FWControls.FWDate
    Friend WithEvents dEnteredDate As FWControls.FWDate
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numOdometer As FWControls.FWNumber
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookRepairCode As FWControls.FWLookUp
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtNotes = New FWControls.FWNotes
        Me.Label7 = New System.Windows.Forms.Label
        Me.numOtherMeter = New FWControls.FWNumber
        Me.Label6 = New System.Windows.Forms.Label
        Me.numHourMeter = New FWControls.FWNumber
        Me.dScheduledDate = New FWControls.FWDate
        Me.dEnteredDate = New FWControls.FWDate
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.numOdometer = New FWControls.FWNumber
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lookRepairCode = New FWControls.FWLookUp
        Me.lookUnitID = New FWControls.FWLookUp
        Me.Label25 = New System.Windows.Forms.Label
        Me.chkActiveUnit = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(28, 216)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(452, 121)
        Me.txtNotes.TabIndex = 16
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(28, 188)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Other Meter:"
        '
        'numOtherMeter
        '
        Me.numOtherMeter.Decimals = 0
        Me.numOtherMeter.Location = New System.Drawing.Point(116, 184)
        Me.numOtherMeter.Max = CType(999999999, Long)
        Me.numOtherMeter.Min = CType(-999999999, Long)
        Me.numOtherMeter.Name = "numOtherMeter"
        Me.numOtherMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOtherMeter.Size = New System.Drawing.Size(76, 20)
        Me.numOtherMeter.TabIndex = 15
        Me.numOtherMeter.Text = "0"
        Me.numOtherMeter.TypeNumber = eTypeNumber.eGeneral
        Me.numOtherMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Hour Meter:"
        '
        'numHourMeter
        '
        Me.numHourMeter.Decimals = 0
        Me.numHourMeter.Location = New System.Drawing.Point(116, 156)
        Me.numHourMeter.Max = CType(999999999, Long)
        Me.numHourMeter.Min = CType(-999999999, Long)
        Me.numHourMeter.Name = "numHourMeter"
        Me.numHourMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHourMeter.Size = New System.Drawing.Size(76, 20)
        Me.numHourMeter.TabIndex = 13
        Me.numHourMeter.Text = "0"
        Me.numHourMeter.TypeNumber = eTypeNumber.eGeneral
        Me.numHourMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dScheduledDate
        '
        Me.dScheduledDate.Location = New System.Drawing.Point(116, 100)
        Me.dScheduledDate.Name = "dScheduledDate"
        Me.dScheduledDate.Size = New System.Drawing.Size(70, 20)
        Me.dScheduledDate.TabIndex = 9
        Me.dScheduledDate.Text = "FwDate2"
        '
        'dEnteredDate
        '
        Me.dEnteredDate.Location = New System.Drawing.Point(116, 72)
        Me.dEnteredDate.Name = "dEnteredDate"
        Me.dEnteredDate.Size = New System.Drawing.Size(70, 20)
        Me.dEnteredDate.TabIndex = 7
        Me.dEnteredDate.Text = "FwDate1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(28, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Scheduled Date:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(28, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Entered Date:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(28, 132)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Odometer:"
        '
        'numOdometer
        '
        Me.numOdometer.Decimals = 0
        Me.numOdometer.Location = New System.Drawing.Point(116, 128)
        Me.numOdometer.Max = CType(999999999, Long)
        Me.numOdometer.Min = CType(-999999999, Long)
        Me.numOdometer.Name = "numOdometer"
        Me.numOdometer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOdometer.Size = New System.Drawing.Size(76, 20)
        Me.numOdometer.TabIndex = 11
        Me.numOdometer.Text = "0"
        Me.numOdometer.TypeNumber = eTypeNumber.eGeneral
        Me.numOdometer.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Repair Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'lookRepairCode
        '
        Me.lookRepairCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookRepairCode.Location = New System.Drawing.Point(116, 44)
        Me.lookRepairCode.Name = "lookRepairCode"
        Me.lookRepairCode.PrimaryKey = 1
        Me.lookRepairCode.Size = New System.Drawing.Size(208, 20)
        Me.lookRepairCode.TabIndex = 5
        Me.lookRepairCode.TableName = ""
        Me.lookRepairCode.Text = ""
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Location = New System.Drawing.Point(116, 16)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.Size = New System.Drawing.Size(104, 20)
        Me.lookUnitID.TabIndex = 1
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(308, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(61, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Active Unit:"
        '
        'chkActiveUnit
        '
        Me.chkActiveUnit.Location = New System.Drawing.Point(372, 16)
        Me.chkActiveUnit.Name = "chkActiveUnit"
        Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
        Me.chkActiveUnit.TabIndex = 3
        Me.chkActiveUnit.Text = "Yes"
        '
        'frmUnitTicklerTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(506, 359)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label25, Me.chkActiveUnit, Me.txtNotes, Me.Label7, Me.numOtherMeter, Me.Label6, Me.numHourMeter, Me.dScheduledDate, Me.dEnteredDate, Me.Label5, Me.Label4, Me.Label14, Me.numOdometer, Me.Label2, Me.Label1, Me.lookRepairCode, Me.lookUnitID})
        Me.Name = "frmUnitTicklerTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
