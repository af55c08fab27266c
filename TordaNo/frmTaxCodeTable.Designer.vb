<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxCodeTable

	'Form overrides dispose to clean up the component list.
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.numTaxLaborRate = New FWControls.FWNumber
		Me.Label3 = New System.Windows.Forms.Label
		Me.numTaxPartsRate = New FWControls.FWNumber
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtTaxCode = New FWControls.FWTextBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.chkActive = New FWControls.FWCheckBox
		Me.SuspendLayout()
		'
		'numTaxLaborRate
		'
		Me.numTaxLaborRate.Decimals = 0
		Me.numTaxLaborRate.Location = New System.Drawing.Point(136, 80)
		Me.numTaxLaborRate.Max = 999999999
		Me.numTaxLaborRate.Min = -999999999
		Me.numTaxLaborRate.Name = "numTaxLaborRate"
		Me.numTaxLaborRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numTaxLaborRate.Size = New System.Drawing.Size(60, 20)
		Me.numTaxLaborRate.TabIndex = 5
		Me.numTaxLaborRate.Text = "0"
		Me.numTaxLaborRate.TypeNumber = eTypeNumber.eCurrency
		Me.numTaxLaborRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(48, 84)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(85, 13)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Labor Tax Rate:"
		'
		'numTaxPartsRate
		'
		Me.numTaxPartsRate.Decimals = 0
		Me.numTaxPartsRate.Location = New System.Drawing.Point(136, 108)
		Me.numTaxPartsRate.Max = 999999999
		Me.numTaxPartsRate.Min = -999999999
		Me.numTaxPartsRate.Name = "numTaxPartsRate"
		Me.numTaxPartsRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numTaxPartsRate.Size = New System.Drawing.Size(60, 20)
		Me.numTaxPartsRate.TabIndex = 7
		Me.numTaxPartsRate.Text = "0"
		Me.numTaxPartsRate.TypeNumber = eTypeNumber.eCurrency
		Me.numTaxPartsRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(48, 112)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(86, 13)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Parts Tax  Rate:"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(48, 28)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 13)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Tax Code:"
		'
		'txtTaxCode
		'
		Me.txtTaxCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtTaxCode.Enabled = False
		Me.txtTaxCode.Location = New System.Drawing.Point(136, 24)
		Me.txtTaxCode.Name = "txtTaxCode"
		Me.txtTaxCode.Size = New System.Drawing.Size(208, 20)
		Me.txtTaxCode.TabIndex = 1
		Me.txtTaxCode.Text = ""
		Me.txtTaxCode.TrimLength = 30
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(48, 56)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(38, 13)
		Me.Label7.TabIndex = 2
		Me.Label7.Text = "Active:"
		'
		'chkActive
		'
		Me.chkActive.Location = New System.Drawing.Point(136, 52)
		Me.chkActive.Name = "chkActive"
		Me.chkActive.Size = New System.Drawing.Size(52, 16)
		Me.chkActive.TabIndex = 3
		Me.chkActive.Text = "Yes"
		'
		'frmTaxCodeTable
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(386, 155)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Label3, Me.Label2, Me.Label1, Me.chkActive, Me.numTaxLaborRate, Me.numTaxPartsRate, Me.txtTaxCode})
		Me.Name = "frmTaxCodeTable"
		Me.Tag = "frmStandard"
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents numTaxLaborRate As FWControls.FWNumber
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents numTaxPartsRate As FWControls.FWNumber
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtTaxCode As FWControls.FWTextBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents chkActive As FWControls.FWCheckBox

End Class
