<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendorReports
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblSelectReport = New System.Windows.Forms.Label
		Me.lblLastCode = New System.Windows.Forms.Label
		Me.lblFirstCode = New System.Windows.Forms.Label
		Me.cmbReportLevel = New FWRptControls.FWComboBox
		Me.lookLastCode = New FWRptControls.FWLookUp
		Me.lookFirstCode = New FWRptControls.FWLookUp
		Me.Label3 = New System.Windows.Forms.Label
		Me.chkActiveOnly = New FWRptControls.FWCheckBox
		Me.lblFirstCompany = New System.Windows.Forms.Label
		Me.lblLastCompany = New System.Windows.Forms.Label
		Me.lookFirstCompany = New FWRptControls.FWLookUp
		Me.lookLastCompany = New FWRptControls.FWLookUp
		Me.SuspendLayout()
		'
		'lblSelectReport
		'
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(32, 20)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(71, 13)
		Me.lblSelectReport.TabIndex = 0
		Me.lblSelectReport.Text = "Report Level:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(32, 148)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
		Me.lblLastCode.TabIndex = 8
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(32, 116)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
		Me.lblFirstCode.TabIndex = 6
		Me.lblFirstCode.Text = "First Code:"
		'
		'cmbReportLevel
		'
		Me.cmbReportLevel.Location = New System.Drawing.Point(116, 16)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(152, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 1
		'
		'lookLastCode
		'
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Location = New System.Drawing.Point(116, 144)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCode.TabIndex = 9
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		'
		'lookFirstCode
		'
		Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCode.Location = New System.Drawing.Point(116, 112)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCode.TabIndex = 7
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label3.Location = New System.Drawing.Point(32, 176)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(65, 13)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "Active Only:"
		'
		'chkActiveOnly
		'
		Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.chkActiveOnly.Location = New System.Drawing.Point(116, 172)
		Me.chkActiveOnly.Name = "chkActiveOnly"
		Me.chkActiveOnly.Size = New System.Drawing.Size(48, 20)
		Me.chkActiveOnly.TabIndex = 11
		Me.chkActiveOnly.Text = "Yes"
		'
		'lblFirstCompany
		'
		Me.lblFirstCompany.AutoSize = True
		Me.lblFirstCompany.Location = New System.Drawing.Point(32, 52)
		Me.lblFirstCompany.Name = "lblFirstCompany"
		Me.lblFirstCompany.Size = New System.Drawing.Size(81, 13)
		Me.lblFirstCompany.TabIndex = 2
		Me.lblFirstCompany.Text = "First Company:"
		'
		'lookFirstCompany
		'
		Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCompany.Location = New System.Drawing.Point(116, 48)
		Me.lookFirstCompany.Name = "lookFirstCompany"
		Me.lookFirstCompany.PrimaryKey = 1
		Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCompany.TabIndex = 3
		Me.lookFirstCompany.TableName = ""
		Me.lookFirstCompany.Text = ""
		'
		'lblLastCompany
		'
		Me.lblLastCompany.AutoSize = True
		Me.lblLastCompany.Location = New System.Drawing.Point(32, 84)
		Me.lblLastCompany.Name = "lblLastCompany"
		Me.lblLastCompany.Size = New System.Drawing.Size(80, 13)
		Me.lblLastCompany.TabIndex = 4
		Me.lblLastCompany.Text = "Last Company:"
		'
		'lookLastCompany
		'
		Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCompany.Location = New System.Drawing.Point(116, 80)
		Me.lookLastCompany.Name = "lookLastCompany"
		Me.lookLastCompany.PrimaryKey = 1
		Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCompany.TabIndex = 5
		Me.lookLastCompany.TableName = ""
		Me.lookLastCompany.Text = ""
		'
		'frmVendorReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(350, 219)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFirstCompany, Me.lookFirstCompany, Me.lblLastCompany, Me.lookLastCompany, Me.Label3, Me.chkActiveOnly, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.cmbReportLevel, Me.lookLastCode, Me.lookFirstCode})
		Me.Name = "frmVendorReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub
#End Region

	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWRptControls.FWComboBox
	Friend WithEvents lookLastCode As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCode As FWRptControls.FWLookUp
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents chkActiveOnly As FWRptControls.FWCheckBox
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
End Class
