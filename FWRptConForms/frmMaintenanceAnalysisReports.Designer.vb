Partial Class frmMaintenanceAnalysisReports
	Inherits frmRptStandard

#Region "Windows Form Designer generated code"

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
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
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents cmbTypeReport As FWRptControls.FWComboBox
	Friend WithEvents dFirstDate As FWRptControls.FWDate
	Friend WithEvents dLastDate As FWRptControls.FWDate
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents lookLastUnit As FWRptControls.FWLookUp
	Friend WithEvents lookFirstUnit As FWRptControls.FWLookUp
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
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
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lookLastUnit = New FWRptControls.FWLookUp
		Me.lookFirstUnit = New FWRptControls.FWLookUp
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
		Me.lookFirstCode.Location = New System.Drawing.Point(128, 172)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCode.SortOrder = ""
		Me.lookFirstCode.TabIndex = 11
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		'
		'lookLastCode
		'
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Filter = ""
		Me.lookLastCode.Location = New System.Drawing.Point(128, 200)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCode.SortOrder = ""
		Me.lookLastCode.TabIndex = 13
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(44, 176)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
		Me.lblFirstCode.TabIndex = 10
		Me.lblFirstCode.Text = "First Code:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(44, 204)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
		Me.lblLastCode.TabIndex = 12
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblSelectReport
		'
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(44, 56)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
		Me.lblSelectReport.TabIndex = 2
		Me.lblSelectReport.Text = "Report Level:"
		'
		'cmbReportLevel
		'
		Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbReportLevel.Location = New System.Drawing.Point(128, 52)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(206, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 3
		'
		'lblSortOrder
		'
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(44, 88)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
		Me.lblSortOrder.TabIndex = 4
		Me.lblSortOrder.Text = "Sort Order:"
		'
		'cmbSortOrder
		'
		Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSortOrder.Location = New System.Drawing.Point(128, 84)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(206, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 5
		'
		'dFirstDate
		'
		Me.dFirstDate.Location = New System.Drawing.Point(128, 284)
		Me.dFirstDate.Name = "dFirstDate"
		Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
		Me.dFirstDate.TabIndex = 19
		Me.dFirstDate.Text = ""
		'
		'dLastDate
		'
		Me.dLastDate.Location = New System.Drawing.Point(128, 312)
		Me.dLastDate.Name = "dLastDate"
		Me.dLastDate.Size = New System.Drawing.Size(70, 20)
		Me.dLastDate.TabIndex = 21
		Me.dLastDate.Text = ""
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(44, 288)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 16)
		Me.Label1.TabIndex = 18
		Me.Label1.Text = "First Date:"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(44, 316)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(56, 16)
		Me.Label2.TabIndex = 20
		Me.Label2.Text = "Last Date:"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(44, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(76, 16)
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "Select Report:"
		'
		'cmbTypeReport
		'
		Me.cmbTypeReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTypeReport.Location = New System.Drawing.Point(128, 20)
		Me.cmbTypeReport.Name = "cmbTypeReport"
		Me.cmbTypeReport.Size = New System.Drawing.Size(308, 21)
		Me.cmbTypeReport.Sorted = True
		Me.cmbTypeReport.TabIndex = 1
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(44, 260)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(52, 16)
		Me.Label4.TabIndex = 16
		Me.Label4.Text = "Last Unit:"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(44, 232)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(53, 16)
		Me.Label5.TabIndex = 14
		Me.Label5.Text = "First Unit:"
		'
		'lookLastUnit
		'
		Me.lookLastUnit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastUnit.Filter = ""
		Me.lookLastUnit.Location = New System.Drawing.Point(128, 256)
		Me.lookLastUnit.Name = "lookLastUnit"
		Me.lookLastUnit.PrimaryKey = 1
		Me.lookLastUnit.Size = New System.Drawing.Size(128, 20)
		Me.lookLastUnit.SortOrder = ""
		Me.lookLastUnit.TabIndex = 17
		Me.lookLastUnit.TableName = ""
		Me.lookLastUnit.Text = ""
		'
		'lookFirstUnit
		'
		Me.lookFirstUnit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstUnit.Filter = ""
		Me.lookFirstUnit.Location = New System.Drawing.Point(128, 228)
		Me.lookFirstUnit.Name = "lookFirstUnit"
		Me.lookFirstUnit.PrimaryKey = 1
		Me.lookFirstUnit.Size = New System.Drawing.Size(128, 20)
		Me.lookFirstUnit.SortOrder = ""
		Me.lookFirstUnit.TabIndex = 15
		Me.lookFirstUnit.TableName = ""
		Me.lookFirstUnit.Text = ""
		'
		'lblLastCompany
		'
		Me.lblLastCompany.AutoSize = True
		Me.lblLastCompany.Location = New System.Drawing.Point(44, 148)
		Me.lblLastCompany.Name = "lblLastCompany"
		Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
		Me.lblLastCompany.TabIndex = 8
		Me.lblLastCompany.Text = "Last Company:"
		'
		'lblFirstCompany
		'
		Me.lblFirstCompany.AutoSize = True
		Me.lblFirstCompany.Location = New System.Drawing.Point(44, 120)
		Me.lblFirstCompany.Name = "lblFirstCompany"
		Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
		Me.lblFirstCompany.TabIndex = 6
		Me.lblFirstCompany.Text = "First Company:"
		'
		'lookLastCompany
		'
		Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.lookLastCompany.Filter = ""
		Me.lookLastCompany.Location = New System.Drawing.Point(128, 144)
		Me.lookLastCompany.Name = "lookLastCompany"
		Me.lookLastCompany.PrimaryKey = 1
		Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCompany.SortOrder = ""
		Me.lookLastCompany.TabIndex = 9
		Me.lookLastCompany.TableName = ""
		Me.lookLastCompany.Text = ""
		'
		'lookFirstCompany
		'
		Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCompany.Filter = ""
		Me.lookFirstCompany.Location = New System.Drawing.Point(128, 116)
		Me.lookFirstCompany.Name = "lookFirstCompany"
		Me.lookFirstCompany.PrimaryKey = 1
		Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCompany.SortOrder = ""
		Me.lookFirstCompany.TabIndex = 7
		Me.lookFirstCompany.TableName = ""
		Me.lookFirstCompany.Text = ""
		'
		'frmMaintenanceAnalysisReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(474, 383)
		Me.Controls.Add(Me.lblLastCompany)
		Me.Controls.Add(Me.lblFirstCompany)
		Me.Controls.Add(Me.lookLastCompany)
		Me.Controls.Add(Me.lookFirstCompany)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.lookLastUnit)
		Me.Controls.Add(Me.lookFirstUnit)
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
		Me.Name = "frmMaintenanceAnalysisReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
