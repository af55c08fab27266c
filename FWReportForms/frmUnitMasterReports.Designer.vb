<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitMasterReports
	Inherits frmRptStandard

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
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWControls.FWComboBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbSelectReport As FWControls.FWComboBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtFirstCode As FWControls.FWTextBox
	Friend WithEvents txtLastCode As FWControls.FWTextBox
	Friend WithEvents lookFirstCode As FWControls.FWLookUp
	Friend WithEvents lookLastCode As FWControls.FWLookUp
	Friend WithEvents chkActiveOnly As FWControls.FWCheckBox
    'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.lblFirstCode = New System.Windows.Forms.Label
		Me.lblLastCode = New System.Windows.Forms.Label
		Me.lblSelectReport = New System.Windows.Forms.Label
		Me.cmbReportLevel = New FWControls.FWComboBox
		Me.lblSortOrder = New System.Windows.Forms.Label
		Me.cmbSortOrder = New FWControls.FWComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmbSelectReport = New FWControls.FWComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.chkActiveOnly = New FWControls.FWCheckBox
		Me.txtFirstCode = New FWControls.FWTextBox
		Me.txtLastCode = New FWControls.FWTextBox
		Me.lookFirstCode = New FWControls.FWLookUp
		Me.lookLastCode = New FWControls.FWLookUp
		Me.SuspendLayout()
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(24, 124)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
		Me.lblFirstCode.TabIndex = 6
		Me.lblFirstCode.Text = "First Code:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(24, 152)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
		Me.lblLastCode.TabIndex = 9
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblSelectReport
		'
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(24, 60)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(71, 13)
		Me.lblSelectReport.TabIndex = 2
		Me.lblSelectReport.Text = "Report Level:"
		'
		'cmbReportLevel
		'
		Me.cmbReportLevel.Location = New System.Drawing.Point(100, 56)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(292, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 3
		'
		'lblSortOrder
		'
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(24, 92)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 13)
		Me.lblSortOrder.TabIndex = 4
		Me.lblSortOrder.Text = "Sort Order:"
		'
		'cmbSortOrder
		'
		Me.cmbSortOrder.Location = New System.Drawing.Point(100, 88)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(292, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 5
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(24, 28)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(76, 13)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Select Report:"
		'
		'cmbSelectReport
		'
		Me.cmbSelectReport.Location = New System.Drawing.Point(100, 24)
		Me.cmbSelectReport.Name = "cmbSelectReport"
		Me.cmbSelectReport.Size = New System.Drawing.Size(292, 21)
		Me.cmbSelectReport.Sorted = True
		Me.cmbSelectReport.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(24, 180)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(65, 13)
		Me.Label3.TabIndex = 12
		Me.Label3.Text = "Active Only:"
		'
		'chkActiveOnly
		'
		Me.chkActiveOnly.Location = New System.Drawing.Point(100, 180)
		Me.chkActiveOnly.Name = "chkActiveOnly"
		Me.chkActiveOnly.Size = New System.Drawing.Size(52, 12)
		Me.chkActiveOnly.TabIndex = 13
		Me.chkActiveOnly.Text = "Yes"
		'
		'txtFirstCode
		'
		Me.txtFirstCode.Location = New System.Drawing.Point(100, 120)
		Me.txtFirstCode.Name = "txtFirstCode"
		Me.txtFirstCode.Size = New System.Drawing.Size(150, 20)
		Me.txtFirstCode.TabIndex = 8
		Me.txtFirstCode.Text = ""
		Me.txtFirstCode.TrimLength = 30
		'
		'txtLastCode
		'
		Me.txtLastCode.Location = New System.Drawing.Point(100, 148)
		Me.txtLastCode.Name = "txtLastCode"
		Me.txtLastCode.Size = New System.Drawing.Size(150, 20)
		Me.txtLastCode.TabIndex = 11
		Me.txtLastCode.Text = ""
		Me.txtLastCode.TrimLength = 30
		'
		'lookFirstCode
		'
		Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCode.Location = New System.Drawing.Point(100, 120)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCode.TabIndex = 7
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		'
		'lookLastCode
		'
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Location = New System.Drawing.Point(100, 148)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCode.TabIndex = 10
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		'
		'frmUnitMasterReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(414, 223)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.Label2, Me.lblSortOrder, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.lookLastCode, Me.lookFirstCode, Me.txtLastCode, Me.txtFirstCode, Me.chkActiveOnly, Me.cmbSelectReport, Me.cmbSortOrder, Me.cmbReportLevel})
		Me.Name = "frmUnitMasterReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub

End Class
