Option Strict Off
Option Explicit On

Partial Class frmUnitRecurringChargeTable
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.dStopDate = New FWControls.FWDate
        Me.dStartDate = New FWControls.FWDate
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDescription = New FWControls.FWTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.numAmount = New FWControls.FWNumber
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lookCostCode = New FWControls.FWLookUp
        Me.lookUnitID = New FWControls.FWLookUp
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkActiveUnit = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'dStopDate
        '
        Me.dStopDate.Location = New System.Drawing.Point(84, 100)
        Me.dStopDate.Name = "dStopDate"
        Me.dStopDate.Size = New System.Drawing.Size(70, 20)
        Me.dStopDate.TabIndex = 9
        Me.dStopDate.Text = "FwDate2"
        '
        'dStartDate
        '
        Me.dStartDate.Location = New System.Drawing.Point(84, 72)
        Me.dStartDate.Name = "dStartDate"
        Me.dStartDate.Size = New System.Drawing.Size(70, 20)
        Me.dStartDate.TabIndex = 7
        Me.dStartDate.Text = "FwDate1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Stop Date:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Start Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(84, 156)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(368, 20)
        Me.txtDescription.TabIndex = 13
        Me.txtDescription.Text = ""
        Me.txtDescription.TrimLength = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 132)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Amount:"
        '
        'numAmount
        '
        Me.numAmount.Decimals = 0
        Me.numAmount.Location = New System.Drawing.Point(84, 128)
        Me.numAmount.Max = 999999999
        Me.numAmount.Min = -999999999
        Me.numAmount.Name = "numAmount"
        Me.numAmount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numAmount.Size = New System.Drawing.Size(76, 20)
        Me.numAmount.TabIndex = 11
        Me.numAmount.Text = "0"
        Me.numAmount.TypeNumber = eTypeNumber.eCurrency
        Me.numAmount.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Cost Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'lookCostCode
        '
        Me.lookCostCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookCostCode.Location = New System.Drawing.Point(84, 44)
        Me.lookCostCode.Name = "lookCostCode"
        Me.lookCostCode.PrimaryKey = 1
        Me.lookCostCode.Size = New System.Drawing.Size(208, 20)
        Me.lookCostCode.TabIndex = 5
        Me.lookCostCode.TableName = ""
        Me.lookCostCode.Text = ""
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Location = New System.Drawing.Point(84, 16)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.Size = New System.Drawing.Size(104, 20)
        Me.lookUnitID.TabIndex = 1
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(268, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Active Unit:"
        '
        'chkActiveUnit
        '
        Me.chkActiveUnit.Location = New System.Drawing.Point(332, 16)
        Me.chkActiveUnit.Name = "chkActiveUnit"
        Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
        Me.chkActiveUnit.TabIndex = 3
        Me.chkActiveUnit.Text = "Yes"
        '
        'frmUnitRecurringChargeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(474, 199)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label21, Me.chkActiveUnit, Me.dStopDate, Me.dStartDate, Me.Label5, Me.Label4, Me.Label3, Me.txtDescription, Me.Label14, Me.numAmount, Me.Label2, Me.Label1, Me.lookCostCode, Me.lookUnitID})
        Me.Name = "frmUnitRecurringChargeTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dStopDate As FWControls.FWDate
    Friend WithEvents dStartDate As FWControls.FWDate
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As FWControls.FWTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numAmount As FWControls.FWNumber
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookCostCode As FWControls.FWLookUp
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
#End Region
End Class
