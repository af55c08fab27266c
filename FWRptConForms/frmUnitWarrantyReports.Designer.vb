<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitWarrantyReports
#Region "Windows Form Designer generated code "
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lookFirstCode = New FWRptControls.FWLookUp()
		Me.lookLastCode = New FWRptControls.FWLookUp()
		Me.lblFirstCode = New System.Windows.Forms.Label()
		Me.lblLastCode = New System.Windows.Forms.Label()
		Me.lblSortOrder = New System.Windows.Forms.Label()
		Me.cmbSortOrder = New FWRptControls.FWComboBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.cmbSelectReport = New FWRptControls.FWComboBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.numMiles = New FWRptControls.FWNumber()
		Me.numHours = New FWRptControls.FWNumber()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.numDays = New FWRptControls.FWNumber()
		Me.lblLastCompany = New System.Windows.Forms.Label()
		Me.lblFirstCompany = New System.Windows.Forms.Label()
		Me.lookLastCompany = New FWRptControls.FWLookUp()
		Me.lookFirstCompany = New FWRptControls.FWLookUp()
		Me.SuspendLayout()
		'
		'lookFirstCode
		'
		Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCode.Filter = ""
		Me.lookFirstCode.Location = New System.Drawing.Point(136, 152)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCode.SortOrder = ""
		Me.lookFirstCode.TabIndex = 9
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		'
		'lookLastCode
		'
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Filter = ""
		Me.lookLastCode.Location = New System.Drawing.Point(136, 184)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCode.SortOrder = ""
		Me.lookLastCode.TabIndex = 11
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(40, 156)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
		Me.lblFirstCode.TabIndex = 8
		Me.lblFirstCode.Text = "First Code:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(40, 188)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
		Me.lblLastCode.TabIndex = 10
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblSortOrder
		'
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(40, 60)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
		Me.lblSortOrder.TabIndex = 2
		Me.lblSortOrder.Text = "Sort Order:"
		'
		'cmbSortOrder
		'
		Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSortOrder.Location = New System.Drawing.Point(136, 56)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(292, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(40, 28)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(76, 16)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Select Report:"
		'
		'cmbSelectReport
		'
		Me.cmbSelectReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSelectReport.Location = New System.Drawing.Point(136, 24)
		Me.cmbSelectReport.Name = "cmbSelectReport"
		Me.cmbSelectReport.Size = New System.Drawing.Size(292, 21)
		Me.cmbSelectReport.Sorted = True
		Me.cmbSelectReport.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(40, 252)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(87, 16)
		Me.Label3.TabIndex = 14
		Me.Label3.Text = "Miles Till Expire:"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(40, 220)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(86, 16)
		Me.Label4.TabIndex = 12
		Me.Label4.Text = "Days Till Expire:"
		'
		'numMiles
		'
		Me.numMiles.Decimals = 0
		Me.numMiles.Location = New System.Drawing.Point(136, 248)
		Me.numMiles.Max = CType(999999999, Long)
		Me.numMiles.Min = CType(- 999999999, Long)
		Me.numMiles.Name = "numMiles"
		Me.numMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numMiles.Size = New System.Drawing.Size(68, 20)
		Me.numMiles.TabIndex = 15
		Me.numMiles.Text = "$0"
		Me.numMiles.TypeNumber = FWRptShared.eTypeNumber.eCurrency
		Me.numMiles.Value = New System.Decimal(New Integer() {0, 0, 0, 0})
		'
		'numHours
		'
		Me.numHours.Decimals = 0
		Me.numHours.Location = New System.Drawing.Point(136, 280)
		Me.numHours.Max = CType(999999999, Long)
		Me.numHours.Min = CType(- 999999999, Long)
		Me.numHours.Name = "numHours"
		Me.numHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numHours.Size = New System.Drawing.Size(68, 20)
		Me.numHours.TabIndex = 17
		Me.numHours.Text = "$0"
		Me.numHours.TypeNumber = FWRptShared.eTypeNumber.eCurrency
		Me.numHours.Value = New System.Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(40, 284)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(90, 16)
		Me.Label5.TabIndex = 16
		Me.Label5.Text = "Hours Till Expire:"
		'
		'numDays
		'
		Me.numDays.Decimals = 0
		Me.numDays.Location = New System.Drawing.Point(136, 216)
		Me.numDays.Max = CType(999999999, Long)
		Me.numDays.Min = CType(- 999999999, Long)
		Me.numDays.Name = "numDays"
		Me.numDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numDays.Size = New System.Drawing.Size(68, 20)
		Me.numDays.TabIndex = 13
		Me.numDays.Text = "$0"
		Me.numDays.TypeNumber = FWRptShared.eTypeNumber.eCurrency
		Me.numDays.Value = New System.Decimal(New Integer() {0, 0, 0, 0})
		'
		'lblLastCompany
		'
		Me.lblLastCompany.AutoSize = True
		Me.lblLastCompany.Location = New System.Drawing.Point(40, 124)
		Me.lblLastCompany.Name = "lblLastCompany"
		Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
		Me.lblLastCompany.TabIndex = 6
		Me.lblLastCompany.Text = "Last Company:"
		'
		'lblFirstCompany
		'
		Me.lblFirstCompany.AutoSize = True
		Me.lblFirstCompany.Location = New System.Drawing.Point(40, 92)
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
		Me.lookLastCompany.Location = New System.Drawing.Point(136, 120)
		Me.lookLastCompany.Name = "lookLastCompany"
		Me.lookLastCompany.PrimaryKey = 1
		Me.lookLastCompany.Size = New System.Drawing.Size(208, 20)
		Me.lookLastCompany.SortOrder = ""
		Me.lookLastCompany.TabIndex = 7
		Me.lookLastCompany.TableName = ""
		Me.lookLastCompany.Text = ""
		'
		'lookFirstCompany
		'
		Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCompany.Filter = ""
		Me.lookFirstCompany.Location = New System.Drawing.Point(136, 88)
		Me.lookFirstCompany.Name = "lookFirstCompany"
		Me.lookFirstCompany.PrimaryKey = 1
		Me.lookFirstCompany.Size = New System.Drawing.Size(208, 20)
		Me.lookFirstCompany.SortOrder = ""
		Me.lookFirstCompany.TabIndex = 5
		Me.lookFirstCompany.TableName = ""
		Me.lookFirstCompany.Text = ""
		'
		'frmUnitWarrantyReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(478, 347)
		Me.Controls.Add(Me.lblLastCompany)
		Me.Controls.Add(Me.lblFirstCompany)
		Me.Controls.Add(Me.lookLastCompany)
		Me.Controls.Add(Me.lookFirstCompany)
		Me.Controls.Add(Me.numDays)
		Me.Controls.Add(Me.numHours)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.numMiles)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblSortOrder)
		Me.Controls.Add(Me.lblLastCode)
		Me.Controls.Add(Me.lblFirstCode)
		Me.Controls.Add(Me.lookLastCode)
		Me.Controls.Add(Me.lookFirstCode)
		Me.Controls.Add(Me.cmbSelectReport)
		Me.Controls.Add(Me.cmbSortOrder)
		Me.Name = "frmUnitWarrantyReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub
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

	Friend WithEvents lookFirstCode As FWRptControls.FWLookUp
	Friend WithEvents lookLastCode As FWRptControls.FWLookUp
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWRptControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbSelectReport As FWRptControls.FWComboBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents numMiles As FWRptControls.FWNumber
	Friend WithEvents numHours As FWRptControls.FWNumber
	Friend WithEvents numDays As FWRptControls.FWNumber
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
#End Region

End Class
