Option Strict Off
Option Explicit On

Partial Class frmInventoryTransactionReports
	Inherits FWRptConForms.frmRptStandard

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'The Designer requires the following method
	'Microsoft Windows Form Designer
	'It can be modified using the Microsoft Windows Form Designer
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lookFirst = New FWRptControls.FWLookUp
		Me.lookLast = New FWRptControls.FWLookUp
		Me.lblFirstCode = New System.Windows.Forms.Label
		Me.lblLastCode = New System.Windows.Forms.Label
		Me.lblSortOrder = New System.Windows.Forms.Label
		Me.cmbSortOrder = New FWRptControls.FWComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmbSelectReport = New FWRptControls.FWComboBox
		Me.chkIncludeDescription = New FWRptControls.FWCheckBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.dLastDate = New FWRptControls.FWDate
		Me.dFirstDate = New FWRptControls.FWDate
		Me.lblLastCompany = New System.Windows.Forms.Label
		Me.lblFirstCompany = New System.Windows.Forms.Label
		Me.lookLastCompany = New FWRptControls.FWLookUp
		Me.lookFirstCompany = New FWRptControls.FWLookUp
		Me.SuspendLayout()
		'
		'lookFirst
		'
		Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirst.Filter = ""
		Me.lookFirst.Location = New System.Drawing.Point(140, 156)
		Me.lookFirst.Name = "lookFirst"
		Me.lookFirst.PrimaryKey = 1
		Me.lookFirst.Size = New System.Drawing.Size(206, 20)
		Me.lookFirst.SortOrder = ""
		Me.lookFirst.TabIndex = 9
		Me.lookFirst.TableName = ""
		Me.lookFirst.Text = ""
		'
		'lookLast
		'
		Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLast.Filter = ""
		Me.lookLast.Location = New System.Drawing.Point(140, 188)
		Me.lookLast.Name = "lookLast"
		Me.lookLast.PrimaryKey = 1
		Me.lookLast.Size = New System.Drawing.Size(206, 20)
		Me.lookLast.SortOrder = ""
		Me.lookLast.TabIndex = 11
		Me.lookLast.TableName = ""
		Me.lookLast.Text = ""
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(32, 160)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
		Me.lblFirstCode.TabIndex = 8
		Me.lblFirstCode.Text = "First Code:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(32, 192)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
		Me.lblLastCode.TabIndex = 10
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblSortOrder
		'
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(32, 64)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
		Me.lblSortOrder.TabIndex = 2
		Me.lblSortOrder.Text = "Sort Order:"
		'
		'cmbSortOrder
		'
		Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSortOrder.Location = New System.Drawing.Point(140, 60)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(150, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(32, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(76, 16)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Select Report:"
		'
		'cmbSelectReport
		'
		Me.cmbSelectReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSelectReport.Location = New System.Drawing.Point(140, 28)
		Me.cmbSelectReport.Name = "cmbSelectReport"
		Me.cmbSelectReport.Size = New System.Drawing.Size(300, 21)
		Me.cmbSelectReport.Sorted = True
		Me.cmbSelectReport.TabIndex = 1
		'
		'chkIncludeDescription
		'
		Me.chkIncludeDescription.Location = New System.Drawing.Point(140, 284)
		Me.chkIncludeDescription.Name = "chkIncludeDescription"
		Me.chkIncludeDescription.Size = New System.Drawing.Size(44, 20)
		Me.chkIncludeDescription.TabIndex = 17
		Me.chkIncludeDescription.Text = "Yes"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(32, 288)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(104, 16)
		Me.Label4.TabIndex = 16
		Me.Label4.Text = "Include Description:"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label6.Location = New System.Drawing.Point(32, 256)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(56, 16)
		Me.Label6.TabIndex = 14
		Me.Label6.Text = "Last Date:"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label5.Location = New System.Drawing.Point(32, 224)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(56, 16)
		Me.Label5.TabIndex = 12
		Me.Label5.Text = "First Date:"
		'
		'dLastDate
		'
		Me.dLastDate.Location = New System.Drawing.Point(140, 252)
		Me.dLastDate.Name = "dLastDate"
		Me.dLastDate.Size = New System.Drawing.Size(70, 20)
		Me.dLastDate.TabIndex = 15
		Me.dLastDate.Text = "FwDate2"
		'
		'dFirstDate
		'
		Me.dFirstDate.Location = New System.Drawing.Point(140, 220)
		Me.dFirstDate.Name = "dFirstDate"
		Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
		Me.dFirstDate.TabIndex = 13
		Me.dFirstDate.Text = "FwDate1"
		'
		'lblLastCompany
		'
		Me.lblLastCompany.AutoSize = True
		Me.lblLastCompany.Location = New System.Drawing.Point(32, 128)
		Me.lblLastCompany.Name = "lblLastCompany"
		Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
		Me.lblLastCompany.TabIndex = 6
		Me.lblLastCompany.Text = "Last Company:"
		'
		'lblFirstCompany
		'
		Me.lblFirstCompany.AutoSize = True
		Me.lblFirstCompany.Location = New System.Drawing.Point(32, 96)
		Me.lblFirstCompany.Name = "lblFirstCompany"
		Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
		Me.lblFirstCompany.TabIndex = 4
		Me.lblFirstCompany.Text = "First Company:"
		'
		'lookLastCompany
		'
		Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCompany.Filter = ""
		Me.lookLastCompany.Location = New System.Drawing.Point(140, 124)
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
		Me.lookFirstCompany.Location = New System.Drawing.Point(140, 92)
		Me.lookFirstCompany.Name = "lookFirstCompany"
		Me.lookFirstCompany.PrimaryKey = 1
		Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCompany.SortOrder = ""
		Me.lookFirstCompany.TabIndex = 5
		Me.lookFirstCompany.TableName = ""
		Me.lookFirstCompany.Text = ""
		'
		'frmInventoryTransactionReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(478, 351)
		Me.Controls.Add(Me.lblLastCompany)
		Me.Controls.Add(Me.lblFirstCompany)
		Me.Controls.Add(Me.lookLastCompany)
		Me.Controls.Add(Me.lookFirstCompany)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.dLastDate)
		Me.Controls.Add(Me.dFirstDate)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblSortOrder)
		Me.Controls.Add(Me.lblLastCode)
		Me.Controls.Add(Me.lblFirstCode)
		Me.Controls.Add(Me.chkIncludeDescription)
		Me.Controls.Add(Me.cmbSelectReport)
		Me.Controls.Add(Me.cmbSortOrder)
		Me.Controls.Add(Me.lookLast)
		Me.Controls.Add(Me.lookFirst)
		Me.Name = "frmInventoryTransactionReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWRptControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbSelectReport As FWRptControls.FWComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents chkIncludeDescription As FWRptControls.FWCheckBox
	Friend WithEvents lookFirst As FWRptControls.FWLookUp
	Friend WithEvents lookLast As FWRptControls.FWLookUp
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents dLastDate As FWRptControls.FWDate
	Friend WithEvents dFirstDate As FWRptControls.FWDate
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
End Class
