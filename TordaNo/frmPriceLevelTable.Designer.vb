<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPriceLevelTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPriceCode As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numPricePartsMarkup As FWControls.FWNumber
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numPriceLaborRate As FWControls.FWNumber

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPriceCode = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.numPricePartsMarkup = New FWControls.FWNumber
        Me.Label4 = New System.Windows.Forms.Label
        Me.numPriceLaborRate = New FWControls.FWNumber
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Price Code:"
        '
        'txtPriceCode
        '
        Me.txtPriceCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPriceCode.Enabled = False
        Me.txtPriceCode.Location = New System.Drawing.Point(132, 20)
        Me.txtPriceCode.Name = "txtPriceCode"
        Me.txtPriceCode.Size = New System.Drawing.Size(208, 20)
        Me.txtPriceCode.TabIndex = 1
        Me.txtPriceCode.Text = ""
        Me.txtPriceCode.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Active:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(132, 52)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(48, 24)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Inventory Markup:"
        '
        'numPricePartsMarkup
        '
        Me.numPricePartsMarkup.Decimals = 0
        Me.numPricePartsMarkup.Location = New System.Drawing.Point(132, 84)
        Me.numPricePartsMarkup.Max = CType(999999999, Long)
        Me.numPricePartsMarkup.Min = CType(-999999999, Long)
        Me.numPricePartsMarkup.Name = "numPricePartsMarkup"
        Me.numPricePartsMarkup.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPricePartsMarkup.Size = New System.Drawing.Size(84, 20)
        Me.numPricePartsMarkup.TabIndex = 5
        Me.numPricePartsMarkup.Text = "0"
        Me.numPricePartsMarkup.TypeNumber = eTypeNumber.eCurrency
        Me.numPricePartsMarkup.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Labor Rate:"
        '
        'numPriceLaborRate
        '
        Me.numPriceLaborRate.Decimals = 0
        Me.numPriceLaborRate.Location = New System.Drawing.Point(132, 112)
        Me.numPriceLaborRate.Max = CType(999999999, Long)
        Me.numPriceLaborRate.Min = CType(-999999999, Long)
        Me.numPriceLaborRate.Name = "numPriceLaborRate"
        Me.numPriceLaborRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPriceLaborRate.Size = New System.Drawing.Size(84, 20)
        Me.numPriceLaborRate.TabIndex = 7
        Me.numPriceLaborRate.Text = "0"
        Me.numPriceLaborRate.TypeNumber = eTypeNumber.eCurrency
        Me.numPriceLaborRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmPriceLevelTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(386, 155)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.Label3, Me.Label2, Me.Label1, Me.numPriceLaborRate, Me.numPricePartsMarkup, Me.chkActive, Me.txtPriceCode})
        Me.Name = "frmPriceLevelTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
