<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitPartsTable
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtCategoryCode = New FWControls.FWTextBox
		Me.txtDescription = New FWControls.FWNotes
		Me.Label14 = New System.Windows.Forms.Label
		Me.numWarrantyDays = New FWControls.FWNumber
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.chkActiveUnit = New FWControls.FWCheckBox
		Me.txtUnitID = New FWControls.FWTextBox
		Me.txtPartCode = New FWControls.FWTextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.numWarrantyMiles = New FWControls.FWNumber
		Me.Label5 = New System.Windows.Forms.Label
		Me.numWarrantyHours = New FWControls.FWNumber
		Me.Label6 = New System.Windows.Forms.Label
		Me.txtModelCode = New FWControls.FWTextBox
		Me.SuspendLayout()
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(16, 104)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(83, 13)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Category Code:"
		'
		'txtCategoryCode
		'
		Me.txtCategoryCode.Location = New System.Drawing.Point(104, 100)
		Me.txtCategoryCode.Name = "txtCategoryCode"
		Me.txtCategoryCode.Size = New System.Drawing.Size(208, 20)
		Me.txtCategoryCode.TabIndex = 7
		Me.txtCategoryCode.Text = ""
		Me.txtCategoryCode.TrimLength = 30
		'
		'txtDescription
		'
		Me.txtDescription.Location = New System.Drawing.Point(16, 220)
		Me.txtDescription.Multiline = True
		Me.txtDescription.Name = "txtDescription"
		Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtDescription.Size = New System.Drawing.Size(504, 80)
		Me.txtDescription.TabIndex = 10
		Me.txtDescription.Text = ""
		Me.txtDescription.TrimLength = 0
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.Location = New System.Drawing.Point(16, 132)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(82, 13)
		Me.Label14.TabIndex = 8
		Me.Label14.Text = "Warranty Days:"
		'
		'numWarrantyDays
		'
		Me.numWarrantyDays.Decimals = 0
		Me.numWarrantyDays.Location = New System.Drawing.Point(104, 128)
		Me.numWarrantyDays.Max = 999999999
		Me.numWarrantyDays.Min = -999999999
		Me.numWarrantyDays.Name = "numWarrantyDays"
		Me.numWarrantyDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numWarrantyDays.Size = New System.Drawing.Size(76, 20)
		Me.numWarrantyDays.TabIndex = 9
		Me.numWarrantyDays.Text = "$0"
		Me.numWarrantyDays.TypeNumber = eTypeNumber.eCurrency
		Me.numWarrantyDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(16, 76)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(58, 13)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Part Code:"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(16, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(42, 13)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Unit ID:"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(284, 20)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(61, 13)
		Me.Label7.TabIndex = 2
		Me.Label7.Text = "Active Unit:"
		'
		'chkActiveUnit
		'
		Me.chkActiveUnit.Location = New System.Drawing.Point(352, 16)
		Me.chkActiveUnit.Name = "chkActiveUnit"
		Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
		Me.chkActiveUnit.TabIndex = 3
		Me.chkActiveUnit.Text = "Yes"
		'
		'txtUnitID
		'
		Me.txtUnitID.Location = New System.Drawing.Point(104, 16)
		Me.txtUnitID.Name = "txtUnitID"
		Me.txtUnitID.Size = New System.Drawing.Size(112, 20)
		Me.txtUnitID.TabIndex = 11
		Me.txtUnitID.Text = ""
		Me.txtUnitID.TrimLength = 30
		'
		'txtPartCode
		'
		Me.txtPartCode.Location = New System.Drawing.Point(104, 72)
		Me.txtPartCode.Name = "txtPartCode"
		Me.txtPartCode.Size = New System.Drawing.Size(412, 20)
		Me.txtPartCode.TabIndex = 12
		Me.txtPartCode.Text = ""
		Me.txtPartCode.TrimLength = 30
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(16, 160)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(83, 13)
		Me.Label4.TabIndex = 13
		Me.Label4.Text = "Warranty Miles:"
		'
		'numWarrantyMiles
		'
		Me.numWarrantyMiles.Decimals = 0
		Me.numWarrantyMiles.Location = New System.Drawing.Point(104, 156)
		Me.numWarrantyMiles.Max = 999999999
		Me.numWarrantyMiles.Min = -999999999
		Me.numWarrantyMiles.Name = "numWarrantyMiles"
		Me.numWarrantyMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numWarrantyMiles.Size = New System.Drawing.Size(76, 20)
		Me.numWarrantyMiles.TabIndex = 14
		Me.numWarrantyMiles.Text = "$0"
		Me.numWarrantyMiles.TypeNumber = eTypeNumber.eCurrency
		Me.numWarrantyMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(16, 188)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(86, 13)
		Me.Label5.TabIndex = 15
		Me.Label5.Text = "Warranty Hours:"
		'
		'numWarrantyHours
		'
		Me.numWarrantyHours.Decimals = 0
		Me.numWarrantyHours.Location = New System.Drawing.Point(104, 184)
		Me.numWarrantyHours.Max = 999999999
		Me.numWarrantyHours.Min = -999999999
		Me.numWarrantyHours.Name = "numWarrantyHours"
		Me.numWarrantyHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numWarrantyHours.Size = New System.Drawing.Size(76, 20)
		Me.numWarrantyHours.TabIndex = 16
		Me.numWarrantyHours.Text = "$0"
		Me.numWarrantyHours.TypeNumber = eTypeNumber.eCurrency
		Me.numWarrantyHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(16, 48)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(68, 13)
		Me.Label6.TabIndex = 17
		Me.Label6.Text = "Model Code:"
		'
		'txtModelCode
		'
		Me.txtModelCode.Location = New System.Drawing.Point(104, 44)
		Me.txtModelCode.Name = "txtModelCode"
		Me.txtModelCode.Size = New System.Drawing.Size(208, 20)
		Me.txtModelCode.TabIndex = 18
		Me.txtModelCode.Text = ""
		Me.txtModelCode.TrimLength = 30
		'
		'frmUnitPartsTable
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(542, 315)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.txtModelCode, Me.Label5, Me.numWarrantyHours, Me.Label4, Me.numWarrantyMiles, Me.txtPartCode, Me.txtUnitID, Me.Label7, Me.Label3, Me.Label14, Me.Label2, Me.Label1, Me.chkActiveUnit, Me.txtCategoryCode, Me.txtDescription, Me.numWarrantyDays})
		Me.Name = "frmUnitPartsTable"
		Me.Tag = "frmStandard"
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
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtCategoryCode As FWControls.FWTextBox
	Friend WithEvents txtDescription As FWControls.FWNotes
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents numWarrantyDays As FWControls.FWNumber
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtUnitID As FWControls.FWTextBox
	Friend WithEvents txtPartCode As FWControls.FWTextBox
	Friend WithEvents numWarrantyMiles As FWControls.FWNumber
	Friend WithEvents numWarrantyHours As FWControls.FWNumber
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtModelCode As FWControls.FWTextBox
#End Region 
End Class
