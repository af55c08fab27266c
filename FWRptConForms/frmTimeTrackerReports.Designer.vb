<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTimeTrackerReports
#Region "Windows Form Designer generated code "
	'This call is required by the Windows Form Designer.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lookFirstCode = New FWRptControls.FWLookUp
		Me.lookLastCode = New FWRptControls.FWLookUp
		Me.lblFirstCode = New System.Windows.Forms.Label
		Me.lblLastCode = New System.Windows.Forms.Label
		Me.lblSelectReport = New System.Windows.Forms.Label
		Me.cmbReportLevel = New FWRptControls.FWComboBox
		Me.lblSortOrder = New System.Windows.Forms.Label
		Me.cmbSortOrder = New FWRptControls.FWComboBox
		Me.dFirstDate = New FWRptControls.FWDate
		Me.dLastDate = New FWRptControls.FWDate
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.cmbTypeReport = New FWRptControls.FWComboBox
		Me.lblLastCompany = New System.Windows.Forms.Label
		Me.lblFirstCompany = New System.Windows.Forms.Label
		Me.lookLastCompany = New FWRptControls.FWLookUp
		Me.lookFirstCompany = New FWRptControls.FWLookUp
		Me.SuspendLayout()
		Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCode.Filter = ""
		Me.lookFirstCode.Location = New System.Drawing.Point(128, 172)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.Size = New System.Drawing.Size(208, 20)
		Me.lookFirstCode.SortOrder = ""
		Me.lookFirstCode.TabIndex = 11
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Filter = ""
		Me.lookLastCode.Location = New System.Drawing.Point(128, 200)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.Size = New System.Drawing.Size(208, 20)
		Me.lookLastCode.SortOrder = ""
		Me.lookLastCode.TabIndex = 13
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(44, 176)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
		Me.lblFirstCode.TabIndex = 10
		Me.lblFirstCode.Text = "First Code:"
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(44, 204)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
		Me.lblLastCode.TabIndex = 12
		Me.lblLastCode.Text = "Last Code:"
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(44, 56)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
		Me.lblSelectReport.TabIndex = 2
		Me.lblSelectReport.Text = "Report Level:"
		Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbReportLevel.Location = New System.Drawing.Point(128, 52)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(208, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 3
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(44, 88)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
		Me.lblSortOrder.TabIndex = 4
		Me.lblSortOrder.Text = "Sort Order:"
		Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSortOrder.Location = New System.Drawing.Point(128, 84)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(208, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 5
		Me.dFirstDate.Location = New System.Drawing.Point(128, 228)
		Me.dFirstDate.Name = "dFirstDate"
		Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
		Me.dFirstDate.TabIndex = 15
		Me.dFirstDate.Text = "FwDate1"
		Me.dLastDate.Location = New System.Drawing.Point(128, 256)
		Me.dLastDate.Name = "dLastDate"
		Me.dLastDate.Size = New System.Drawing.Size(70, 20)
		Me.dLastDate.TabIndex = 17
		Me.dLastDate.Text = "FwDate2"
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(44, 232)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 16)
		Me.Label1.TabIndex = 14
		Me.Label1.Text = "First Date:"
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(44, 260)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(56, 16)
		Me.Label2.TabIndex = 16
		Me.Label2.Text = "Last Date:"
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(44, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(76, 16)
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "Select Report:"
		Me.cmbTypeReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTypeReport.Location = New System.Drawing.Point(128, 20)
		Me.cmbTypeReport.Name = "cmbTypeReport"
		Me.cmbTypeReport.Size = New System.Drawing.Size(308, 21)
		Me.cmbTypeReport.Sorted = True
		Me.cmbTypeReport.TabIndex = 1
		Me.lblLastCompany.AutoSize = True
		Me.lblLastCompany.Location = New System.Drawing.Point(44, 148)
		Me.lblLastCompany.Name = "lblLastCompany"
		Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
		Me.lblLastCompany.TabIndex = 8
		Me.lblLastCompany.Text = "Last Company:"
		Me.lblFirstCompany.AutoSize = True
		Me.lblFirstCompany.Location = New System.Drawing.Point(44, 120)
		Me.lblFirstCompany.Name = "lblFirstCompany"
		Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
		Me.lblFirstCompany.TabIndex = 6
		Me.lblFirstCompany.Text = "First Company:"
		Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.lookLastCompany.Filter = ""
		Me.lookLastCompany.Location = New System.Drawing.Point(128, 144)
		Me.lookLastCompany.Name = "lookLastCompany"
		Me.lookLastCompany.PrimaryKey = 1
		Me.lookLastCompany.Size = New System.Drawing.Size(208, 20)
		Me.lookLastCompany.SortOrder = ""
		Me.lookLastCompany.TabIndex = 9
		Me.lookLastCompany.TableName = ""
		Me.lookLastCompany.Text = ""
		Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCompany.Filter = ""
		Me.lookFirstCompany.Location = New System.Drawing.Point(128, 116)
		Me.lookFirstCompany.Name = "lookFirstCompany"
		Me.lookFirstCompany.PrimaryKey = 1
		Me.lookFirstCompany.Size = New System.Drawing.Size(208, 20)
		Me.lookFirstCompany.SortOrder = ""
		Me.lookFirstCompany.TabIndex = 7
		Me.lookFirstCompany.TableName = ""
		Me.lookFirstCompany.Text = ""
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(482, 319)
		Me.Controls.Add(Me.lblLastCompany)
		Me.Controls.Add(Me.lblFirstCompany)
		Me.Controls.Add(Me.lookLastCompany)
		Me.Controls.Add(Me.lookFirstCompany)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblSortOrder)
		Me.Controls.Add(Me.lblSelectReport)
		Me.Controls.Add(Me.lblLastCode)
		Me.Controls.Add(Me.lblFirstCode)
		Me.Controls.Add(Me.cmbTypeReport)
		Me.Controls.Add(Me.dLastDate)
		Me.Controls.Add(Me.dFirstDate)
		Me.Controls.Add(Me.cmbSortOrder)
		Me.Controls.Add(Me.cmbReportLevel)
		Me.Controls.Add(Me.lookLastCode)
		Me.Controls.Add(Me.lookFirstCode)
		Me.Name = "frmTimeTrackerReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)
	End Sub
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
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWRptControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWRptControls.FWComboBox
	Friend WithEvents dFirstDate As FWRptControls.FWDate
	Friend WithEvents dLastDate As FWRptControls.FWDate
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents cmbTypeReport As FWRptControls.FWComboBox
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
#End Region 
End Class
