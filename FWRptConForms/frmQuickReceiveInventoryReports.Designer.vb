Partial Class frmQuickReceiveInventoryReports
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.chkIncludeDescription = New FWRptControls.FWCheckBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.lblSortOrder = New System.Windows.Forms.Label
		Me.lblSelectReport = New System.Windows.Forms.Label
		Me.cmbSortOrder = New FWRptControls.FWComboBox
		Me.cmbSelectRpt = New FWRptControls.FWComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.dLastDate = New FWRptControls.FWDate
		Me.dFirstDate = New FWRptControls.FWDate
		Me.lblLastCompany = New System.Windows.Forms.Label
		Me.lblFirstCompany = New System.Windows.Forms.Label
		Me.lookLastCompany = New FWRptControls.FWLookUp
		Me.lookFirstCompany = New FWRptControls.FWLookUp
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lookLast = New FWRptControls.FWLookUp
		Me.lookFirst = New FWRptControls.FWLookUp
		Me.SuspendLayout()
		'
		'chkIncludeDescription
		'
		Me.chkIncludeDescription.Location = New System.Drawing.Point(160, 288)
		Me.chkIncludeDescription.Name = "chkIncludeDescription"
		Me.chkIncludeDescription.Size = New System.Drawing.Size(52, 20)
		Me.chkIncludeDescription.TabIndex = 17
		Me.chkIncludeDescription.Text = "Yes"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(52, 292)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(104, 16)
		Me.Label4.TabIndex = 16
		Me.Label4.Text = "Include Description:"
		'
		'lblSortOrder
		'
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(52, 64)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
		Me.lblSortOrder.TabIndex = 2
		Me.lblSortOrder.Text = "Sort Order:"
		'
		'lblSelectReport
		'
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(52, 32)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(76, 16)
		Me.lblSelectReport.TabIndex = 0
		Me.lblSelectReport.Text = "Select Report:"
		'
		'cmbSortOrder
		'
		Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSortOrder.Location = New System.Drawing.Point(160, 60)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(208, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 3
		'
		'cmbSelectRpt
		'
		Me.cmbSelectRpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSelectRpt.Location = New System.Drawing.Point(160, 28)
		Me.cmbSelectRpt.Name = "cmbSelectRpt"
		Me.cmbSelectRpt.Size = New System.Drawing.Size(208, 21)
		Me.cmbSelectRpt.Sorted = True
		Me.cmbSelectRpt.TabIndex = 1
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(52, 260)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(56, 16)
		Me.Label2.TabIndex = 14
		Me.Label2.Text = "Last Date:"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(52, 228)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 16)
		Me.Label1.TabIndex = 12
		Me.Label1.Text = "First Date:"
		'
		'dLastDate
		'
		Me.dLastDate.Location = New System.Drawing.Point(160, 256)
		Me.dLastDate.Name = "dLastDate"
		Me.dLastDate.Size = New System.Drawing.Size(70, 20)
		Me.dLastDate.TabIndex = 15
		Me.dLastDate.Text = "FwDate2"
		'
		'dFirstDate
		'
		Me.dFirstDate.Location = New System.Drawing.Point(160, 224)
		Me.dFirstDate.Name = "dFirstDate"
		Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
		Me.dFirstDate.TabIndex = 13
		Me.dFirstDate.Text = ""
		'
		'lblLastCompany
		'
		Me.lblLastCompany.AutoSize = True
		Me.lblLastCompany.Location = New System.Drawing.Point(52, 132)
		Me.lblLastCompany.Name = "lblLastCompany"
		Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
		Me.lblLastCompany.TabIndex = 6
		Me.lblLastCompany.Text = "Last Company:"
		'
		'lblFirstCompany
		'
		Me.lblFirstCompany.AutoSize = True
		Me.lblFirstCompany.Location = New System.Drawing.Point(52, 100)
		Me.lblFirstCompany.Name = "lblFirstCompany"
		Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
		Me.lblFirstCompany.TabIndex = 4
		Me.lblFirstCompany.Text = "First Company:"
		'
		'lookLastCompany
		'
		Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.lookLastCompany.Filter = ""
		Me.lookLastCompany.Location = New System.Drawing.Point(160, 128)
		Me.lookLastCompany.Name = "lookLastCompany"
		Me.lookLastCompany.PrimaryKey = 1
		Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCompany.SortOrder = ""
		Me.lookLastCompany.TabIndex = 7
		Me.lookLastCompany.TableName = ""
		Me.lookLastCompany.Text = ""
		'
		'lookFirstCompany
		'
		Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCompany.Filter = ""
		Me.lookFirstCompany.Location = New System.Drawing.Point(160, 96)
		Me.lookFirstCompany.Name = "lookFirstCompany"
		Me.lookFirstCompany.PrimaryKey = 1
		Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCompany.SortOrder = ""
		Me.lookFirstCompany.TabIndex = 5
		Me.lookFirstCompany.TableName = ""
		Me.lookFirstCompany.Text = ""
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(52, 196)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(59, 16)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "Last Code:"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(52, 164)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(59, 16)
		Me.Label5.TabIndex = 8
		Me.Label5.Text = "First Code:"
		'
		'lookLast
		'
		Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLast.Filter = ""
		Me.lookLast.Location = New System.Drawing.Point(160, 192)
		Me.lookLast.Name = "lookLast"
		Me.lookLast.PrimaryKey = 1
		Me.lookLast.Size = New System.Drawing.Size(206, 20)
		Me.lookLast.SortOrder = ""
		Me.lookLast.TabIndex = 11
		Me.lookLast.TableName = ""
		Me.lookLast.Text = ""
		'
		'lookFirst
		'
		Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirst.Filter = ""
		Me.lookFirst.Location = New System.Drawing.Point(160, 160)
		Me.lookFirst.Name = "lookFirst"
		Me.lookFirst.PrimaryKey = 1
		Me.lookFirst.Size = New System.Drawing.Size(206, 20)
		Me.lookFirst.SortOrder = ""
		Me.lookFirst.TabIndex = 9
		Me.lookFirst.TableName = ""
		Me.lookFirst.Text = ""
		'
		'frmQuickReceiveInventoryReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(450, 355)
		Me.Controls.Add(Me.lblLastCompany)
		Me.Controls.Add(Me.lblFirstCompany)
		Me.Controls.Add(Me.lookLastCompany)
		Me.Controls.Add(Me.lookFirstCompany)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.lookLast)
		Me.Controls.Add(Me.lookFirst)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.dLastDate)
		Me.Controls.Add(Me.dFirstDate)
		Me.Controls.Add(Me.lblSortOrder)
		Me.Controls.Add(Me.lblSelectReport)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.cmbSortOrder)
		Me.Controls.Add(Me.cmbSelectRpt)
		Me.Controls.Add(Me.chkIncludeDescription)
		Me.Name = "frmQuickReceiveInventoryReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents chkIncludeDescription As FWRptControls.FWCheckBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWRptControls.FWComboBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents dLastDate As FWRptControls.FWDate
	Friend WithEvents dFirstDate As FWRptControls.FWDate
	Friend WithEvents cmbSelectRpt As FWRptControls.FWComboBox
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents lookLast As FWRptControls.FWLookUp
	Friend WithEvents lookFirst As FWRptControls.FWLookUp
#End Region
End Class
