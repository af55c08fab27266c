Partial Public Class frmSalesTaxReports
	Inherits frmRptStandard

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lookFirstCode As FWRptControls.FWLookUp
	Friend WithEvents lookLastCode As FWRptControls.FWLookUp
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWRptControls.FWComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents dFirstDate As FWRptControls.FWDate
	Friend WithEvents dLastDate As FWRptControls.FWDate
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.lookFirstCode = New FWRptControls.FWLookUp
		Me.lookLastCode = New FWRptControls.FWLookUp
		Me.lblFirstCode = New System.Windows.Forms.Label
		Me.lblLastCode = New System.Windows.Forms.Label
		Me.lblSelectReport = New System.Windows.Forms.Label
		Me.cmbReportLevel = New FWRptControls.FWComboBox
		Me.dFirstDate = New FWRptControls.FWDate
		Me.dLastDate = New FWRptControls.FWDate
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblLastCompany = New System.Windows.Forms.Label
		Me.lblFirstCompany = New System.Windows.Forms.Label
		Me.lookLastCompany = New FWRptControls.FWLookUp
		Me.lookFirstCompany = New FWRptControls.FWLookUp
		Me.SuspendLayout()
		'
		'lookFirstCode
		'
		Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCode.Filter = ""
		Me.lookFirstCode.Location = New System.Drawing.Point(116, 112)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.Size = New System.Drawing.Size(208, 20)
		Me.lookFirstCode.SortOrder = ""
		Me.lookFirstCode.TabIndex = 7
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		'
		'lookLastCode
		'
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Filter = ""
		Me.lookLastCode.Location = New System.Drawing.Point(116, 144)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.Size = New System.Drawing.Size(208, 20)
		Me.lookLastCode.SortOrder = ""
		Me.lookLastCode.TabIndex = 9
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(32, 116)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
		Me.lblFirstCode.TabIndex = 6
		Me.lblFirstCode.Text = "First Code:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(32, 148)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
		Me.lblLastCode.TabIndex = 8
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblSelectReport
		'
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(32, 20)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
		Me.lblSelectReport.TabIndex = 0
		Me.lblSelectReport.Text = "Report Level:"
		'
		'cmbReportLevel
		'
		Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbReportLevel.Location = New System.Drawing.Point(116, 16)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(208, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 1
		'
		'dFirstDate
		'
		Me.dFirstDate.Location = New System.Drawing.Point(116, 176)
		Me.dFirstDate.Name = "dFirstDate"
		Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
		Me.dFirstDate.TabIndex = 11
		Me.dFirstDate.Text = ""
		'
		'dLastDate
		'
		Me.dLastDate.Location = New System.Drawing.Point(116, 208)
		Me.dLastDate.Name = "dLastDate"
		Me.dLastDate.Size = New System.Drawing.Size(70, 20)
		Me.dLastDate.TabIndex = 13
		Me.dLastDate.Text = "FwDate2"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(32, 180)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 16)
		Me.Label1.TabIndex = 10
		Me.Label1.Text = "First Date:"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(32, 212)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(56, 16)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "Last Date:"
		'
		'lblLastCompany
		'
		Me.lblLastCompany.AutoSize = True
		Me.lblLastCompany.Location = New System.Drawing.Point(32, 84)
		Me.lblLastCompany.Name = "lblLastCompany"
		Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
		Me.lblLastCompany.TabIndex = 4
		Me.lblLastCompany.Text = "Last Company:"
		'
		'lblFirstCompany
		'
		Me.lblFirstCompany.AutoSize = True
		Me.lblFirstCompany.Location = New System.Drawing.Point(32, 52)
		Me.lblFirstCompany.Name = "lblFirstCompany"
		Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
		Me.lblFirstCompany.TabIndex = 2
		Me.lblFirstCompany.Text = "First Company:"
		'
		'lookLastCompany
		'
		Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.lookLastCompany.Filter = ""
		Me.lookLastCompany.Location = New System.Drawing.Point(116, 80)
		Me.lookLastCompany.Name = "lookLastCompany"
		Me.lookLastCompany.PrimaryKey = 1
		Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCompany.SortOrder = ""
		Me.lookLastCompany.TabIndex = 5
		Me.lookLastCompany.TableName = ""
		Me.lookLastCompany.Text = ""
		'
		'lookFirstCompany
		'
		Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCompany.Filter = ""
		Me.lookFirstCompany.Location = New System.Drawing.Point(116, 48)
		Me.lookFirstCompany.Name = "lookFirstCompany"
		Me.lookFirstCompany.PrimaryKey = 1
		Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCompany.SortOrder = ""
		Me.lookFirstCompany.TabIndex = 3
		Me.lookFirstCompany.TableName = ""
		Me.lookFirstCompany.Text = ""
		'
		'frmSalesTaxReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(382, 271)
		Me.Controls.Add(Me.lblLastCompany)
		Me.Controls.Add(Me.lblFirstCompany)
		Me.Controls.Add(Me.lookLastCompany)
		Me.Controls.Add(Me.lookFirstCompany)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblSelectReport)
		Me.Controls.Add(Me.lblLastCode)
		Me.Controls.Add(Me.lblFirstCode)
		Me.Controls.Add(Me.dLastDate)
		Me.Controls.Add(Me.dFirstDate)
		Me.Controls.Add(Me.cmbReportLevel)
		Me.Controls.Add(Me.lookLastCode)
		Me.Controls.Add(Me.lookFirstCode)
		Me.Name = "frmSalesTaxReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub

End Class
