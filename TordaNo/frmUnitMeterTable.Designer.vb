<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitMeterTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtMeterType As FWControls.FWTextBox
    Friend WithEvents txtUnitID As FWControls.FWTextBox
    Friend WithEvents numMeterNumber As FWControls.FWNumber
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dStopDate As FWControls.FWDate
    Friend WithEvents dStartDate As FWControls.FWDate
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As FWControls.FWTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numLastReading As FWControls.FWNumber
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtMeterType = New FWControls.FWTextBox
        Me.txtUnitID = New FWControls.FWTextBox
        Me.numMeterNumber = New FWControls.FWNumber
        Me.Label6 = New System.Windows.Forms.Label
        Me.dStopDate = New FWControls.FWDate
        Me.dStartDate = New FWControls.FWDate
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDescription = New FWControls.FWTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.numLastReading = New FWControls.FWNumber
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkActiveUnit = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'txtMeterType
        '
        Me.txtMeterType.Location = New System.Drawing.Point(128, 48)
        Me.txtMeterType.Name = "txtMeterType"
        Me.txtMeterType.Size = New System.Drawing.Size(120, 20)
        Me.txtMeterType.TabIndex = 5
        Me.txtMeterType.Text = ""
        Me.txtMeterType.TrimLength = 30
        '
        'txtUnitID
        '
        Me.txtUnitID.Location = New System.Drawing.Point(128, 20)
        Me.txtUnitID.Name = "txtUnitID"
        Me.txtUnitID.Size = New System.Drawing.Size(120, 20)
        Me.txtUnitID.TabIndex = 1
        Me.txtUnitID.Text = ""
        Me.txtUnitID.TrimLength = 30
        '
        'numMeterNumber
        '
        Me.numMeterNumber.Decimals = 0
        Me.numMeterNumber.Location = New System.Drawing.Point(128, 76)
        Me.numMeterNumber.Max = CType(999999999, Long)
        Me.numMeterNumber.Min = CType(-999999999, Long)
        Me.numMeterNumber.Name = "numMeterNumber"
        Me.numMeterNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMeterNumber.Size = New System.Drawing.Size(40, 20)
        Me.numMeterNumber.TabIndex = 7
        Me.numMeterNumber.Text = "$0"
        Me.numMeterNumber.TypeNumber = eTypeNumber.eCurrency
        Me.numMeterNumber.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Meter Number:"
        '
        'dStopDate
        '
        Me.dStopDate.Location = New System.Drawing.Point(128, 132)
        Me.dStopDate.Name = "dStopDate"
        Me.dStopDate.Size = New System.Drawing.Size(70, 20)
        Me.dStopDate.TabIndex = 11
        Me.dStopDate.Text = "FwDate2"
        '
        'dStartDate
        '
        Me.dStartDate.Location = New System.Drawing.Point(128, 104)
        Me.dStartDate.Name = "dStartDate"
        Me.dStartDate.Size = New System.Drawing.Size(70, 20)
        Me.dStartDate.TabIndex = 9
        Me.dStartDate.Text = "FwDate1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Stop Date:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Start Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(128, 188)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(376, 20)
        Me.txtDescription.TabIndex = 15
        Me.txtDescription.Text = ""
        Me.txtDescription.TrimLength = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 164)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Last Reading:"
        '
        'numLastReading
        '
        Me.numLastReading.Decimals = 0
        Me.numLastReading.Location = New System.Drawing.Point(128, 160)
        Me.numLastReading.Max = CType(999999999, Long)
        Me.numLastReading.Min = CType(-999999999, Long)
        Me.numLastReading.Name = "numLastReading"
        Me.numLastReading.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastReading.Size = New System.Drawing.Size(84, 20)
        Me.numLastReading.TabIndex = 13
        Me.numLastReading.Text = "$0"
        Me.numLastReading.TypeNumber = eTypeNumber.eCurrency
        Me.numLastReading.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Meter Type:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(312, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Active Unit:"
        '
        'chkActiveUnit
        '
        Me.chkActiveUnit.Location = New System.Drawing.Point(380, 20)
        Me.chkActiveUnit.Name = "chkActiveUnit"
        Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
        Me.chkActiveUnit.TabIndex = 3
        Me.chkActiveUnit.Text = "Yes"
        '
        'frmUnitMeterTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(530, 235)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.chkActiveUnit, Me.txtMeterType, Me.txtUnitID, Me.numMeterNumber, Me.Label6, Me.dStopDate, Me.dStartDate, Me.Label5, Me.Label4, Me.Label3, Me.txtDescription, Me.Label14, Me.numLastReading, Me.Label2, Me.Label1})
        Me.Name = "frmUnitMeterTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
