Partial Class frmInvoicePO

    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents btnPartInfo As System.Windows.Forms.Button
    Friend WithEvents btnVendorInfo As System.Windows.Forms.Button
    Friend WithEvents panelVendorInformation As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numTranNo As FWControls.FWNumber
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As FWControls.FWTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPONumber As FWControls.FWTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents numReceiptNo As FWControls.FWNumber
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVendorCode As FWControls.FWTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtVendorInvoiceNumber As FWControls.FWTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dInvoiceDate As FWControls.FWDate
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTermsCode As FWControls.FWTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dDueDate As FWControls.FWDate
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtShippingNumber As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numInvoicePartCost As FWControls.FWNumber
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numInvoiceSalesTax As FWControls.FWNumber
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numInvoiceFreight As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numInvoiceTotal As FWControls.FWNumber
    Friend WithEvents panelPartBrowse As System.Windows.Forms.Panel
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents panelPartInformation As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPartCode As FWControls.FWTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPartDescription As FWControls.FWNotes
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numQuantity As FWControls.FWNumber
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numPartCost As FWControls.FWNumber
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkTaxable As FWControls.FWCheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents numSalesTax As FWControls.FWNumber
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numFreight As FWControls.FWNumber
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numItemTotal As FWControls.FWNumber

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.panelButtons = New System.Windows.Forms.Panel
        Me.btnPartInfo = New System.Windows.Forms.Button
        Me.btnVendorInfo = New System.Windows.Forms.Button
        Me.panelVendorInformation = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.numTranNo = New FWControls.FWNumber
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtUserName = New FWControls.FWTextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtPONumber = New FWControls.FWTextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.numReceiptNo = New FWControls.FWNumber
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtVendorCode = New FWControls.FWTextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtVendorInvoiceNumber = New FWControls.FWTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.dInvoiceDate = New FWControls.FWDate
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtTermsCode = New FWControls.FWTextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.dDueDate = New FWControls.FWDate
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtShippingNumber = New FWControls.FWTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.numInvoicePartCost = New FWControls.FWNumber
        Me.Label7 = New System.Windows.Forms.Label
        Me.numInvoiceSalesTax = New FWControls.FWNumber
        Me.Label4 = New System.Windows.Forms.Label
        Me.numInvoiceFreight = New FWControls.FWNumber
        Me.Label9 = New System.Windows.Forms.Label
        Me.numInvoiceTotal = New FWControls.FWNumber
        Me.panelPartBrowse = New System.Windows.Forms.Panel
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.panelPartInformation = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPartCode = New FWControls.FWTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtPartDescription = New FWControls.FWNotes
        Me.Label13 = New System.Windows.Forms.Label
        Me.numQuantity = New FWControls.FWNumber
        Me.Label12 = New System.Windows.Forms.Label
        Me.numPartCost = New FWControls.FWNumber
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkTaxable = New FWControls.FWCheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.numSalesTax = New FWControls.FWNumber
        Me.Label11 = New System.Windows.Forms.Label
        Me.numFreight = New FWControls.FWNumber
        Me.Label17 = New System.Windows.Forms.Label
        Me.numItemTotal = New FWControls.FWNumber
        Me.panelButtons.SuspendLayout()
        Me.panelVendorInformation.SuspendLayout()
        Me.panelPartBrowse.SuspendLayout()
        Me.panelPartInformation.SuspendLayout()
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelButtons
        '
        Me.panelButtons.BackColor = System.Drawing.SystemColors.Control
        Me.panelButtons.Controls.Add(Me.btnPartInfo)
        Me.panelButtons.Controls.Add(Me.btnVendorInfo)
        Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelButtons.Location = New System.Drawing.Point(0, 0)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(542, 28)
        Me.panelButtons.TabIndex = 0
        '
        'btnPartInfo
        '
        Me.btnPartInfo.BackColor = System.Drawing.SystemColors.Info
        Me.btnPartInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPartInfo.Location = New System.Drawing.Point(188, 4)
        Me.btnPartInfo.Name = "btnPartInfo"
        Me.btnPartInfo.Size = New System.Drawing.Size(164, 20)
        Me.btnPartInfo.TabIndex = 3
        Me.btnPartInfo.TabStop = False
        Me.btnPartInfo.Text = "Part Information - F8"
        '
        'btnVendorInfo
        '
        Me.btnVendorInfo.BackColor = System.Drawing.SystemColors.Info
        Me.btnVendorInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnVendorInfo.Location = New System.Drawing.Point(12, 4)
        Me.btnVendorInfo.Name = "btnVendorInfo"
        Me.btnVendorInfo.Size = New System.Drawing.Size(164, 20)
        Me.btnVendorInfo.TabIndex = 2
        Me.btnVendorInfo.TabStop = False
        Me.btnVendorInfo.Text = "Vendor Information - F7"
        '
        'panelVendorInformation
        '
        Me.panelVendorInformation.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelVendorInformation.Controls.Add(Me.Label14)
        Me.panelVendorInformation.Controls.Add(Me.numTranNo)
        Me.panelVendorInformation.Controls.Add(Me.Label3)
        Me.panelVendorInformation.Controls.Add(Me.txtUserName)
        Me.panelVendorInformation.Controls.Add(Me.Label20)
        Me.panelVendorInformation.Controls.Add(Me.txtPONumber)
        Me.panelVendorInformation.Controls.Add(Me.Label22)
        Me.panelVendorInformation.Controls.Add(Me.numReceiptNo)
        Me.panelVendorInformation.Controls.Add(Me.Label2)
        Me.panelVendorInformation.Controls.Add(Me.txtVendorCode)
        Me.panelVendorInformation.Controls.Add(Me.Label21)
        Me.panelVendorInformation.Controls.Add(Me.txtVendorInvoiceNumber)
        Me.panelVendorInformation.Controls.Add(Me.Label5)
        Me.panelVendorInformation.Controls.Add(Me.dInvoiceDate)
        Me.panelVendorInformation.Controls.Add(Me.Label16)
        Me.panelVendorInformation.Controls.Add(Me.txtTermsCode)
        Me.panelVendorInformation.Controls.Add(Me.Label24)
        Me.panelVendorInformation.Controls.Add(Me.dDueDate)
        Me.panelVendorInformation.Controls.Add(Me.Label23)
        Me.panelVendorInformation.Controls.Add(Me.txtShippingNumber)
        Me.panelVendorInformation.Controls.Add(Me.Label6)
        Me.panelVendorInformation.Controls.Add(Me.numInvoicePartCost)
        Me.panelVendorInformation.Controls.Add(Me.Label7)
        Me.panelVendorInformation.Controls.Add(Me.numInvoiceSalesTax)
        Me.panelVendorInformation.Controls.Add(Me.Label4)
        Me.panelVendorInformation.Controls.Add(Me.numInvoiceFreight)
        Me.panelVendorInformation.Controls.Add(Me.Label9)
        Me.panelVendorInformation.Controls.Add(Me.numInvoiceTotal)
        Me.panelVendorInformation.Location = New System.Drawing.Point(0, 32)
        Me.panelVendorInformation.Name = "panelVendorInformation"
        Me.panelVendorInformation.Size = New System.Drawing.Size(540, 336)
        Me.panelVendorInformation.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(36, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Transaction #:"
        '
        'numTranNo
        '
        Me.numTranNo.Decimals = 0
        Me.numTranNo.Location = New System.Drawing.Point(116, 14)
        Me.numTranNo.Max = CType(999999999, Long)
        Me.numTranNo.Min = CType(-999999999, Long)
        Me.numTranNo.Name = "numTranNo"
        Me.numTranNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranNo.Size = New System.Drawing.Size(84, 20)
        Me.numTranNo.TabIndex = 1
        Me.numTranNo.Text = "0"
        Me.numTranNo.TypeNumber = eTypeNumber.eInteger
        Me.numTranNo.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(256, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(340, 16)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(176, 20)
        Me.txtUserName.TabIndex = 3
        Me.txtUserName.Text = ""
        Me.txtUserName.TrimLength = 30
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(36, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 13)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "PO Number:"
        '
        'txtPONumber
        '
        Me.txtPONumber.Location = New System.Drawing.Point(116, 44)
        Me.txtPONumber.Name = "txtPONumber"
        Me.txtPONumber.Size = New System.Drawing.Size(100, 20)
        Me.txtPONumber.TabIndex = 5
        Me.txtPONumber.Text = ""
        Me.txtPONumber.TrimLength = 30
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(256, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Receipt #:"
        '
        'numReceiptNo
        '
        Me.numReceiptNo.Decimals = 0
        Me.numReceiptNo.Location = New System.Drawing.Point(340, 44)
        Me.numReceiptNo.Max = CType(999999999, Long)
        Me.numReceiptNo.Min = CType(-999999999, Long)
        Me.numReceiptNo.Name = "numReceiptNo"
        Me.numReceiptNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numReceiptNo.Size = New System.Drawing.Size(84, 20)
        Me.numReceiptNo.TabIndex = 7
        Me.numReceiptNo.Text = "0"
        Me.numReceiptNo.TypeNumber = eTypeNumber.eInteger
        Me.numReceiptNo.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Vendor Code:"
        '
        'txtVendorCode
        '
        Me.txtVendorCode.Location = New System.Drawing.Point(116, 72)
        Me.txtVendorCode.Name = "txtVendorCode"
        Me.txtVendorCode.Size = New System.Drawing.Size(208, 20)
        Me.txtVendorCode.TabIndex = 9
        Me.txtVendorCode.Text = ""
        Me.txtVendorCode.TrimLength = 30
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(36, 104)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(95, 13)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Vendor Invoice #:"
        '
        'txtVendorInvoiceNumber
        '
        Me.txtVendorInvoiceNumber.Location = New System.Drawing.Point(132, 100)
        Me.txtVendorInvoiceNumber.Name = "txtVendorInvoiceNumber"
        Me.txtVendorInvoiceNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtVendorInvoiceNumber.TabIndex = 11
        Me.txtVendorInvoiceNumber.Text = ""
        Me.txtVendorInvoiceNumber.TrimLength = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(256, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Invoice Date:"
        '
        'dInvoiceDate
        '
        Me.dInvoiceDate.Location = New System.Drawing.Point(340, 100)
        Me.dInvoiceDate.Name = "dInvoiceDate"
        Me.dInvoiceDate.Size = New System.Drawing.Size(70, 20)
        Me.dInvoiceDate.TabIndex = 13
        Me.dInvoiceDate.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(36, 132)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Terms Code:"
        '
        'txtTermsCode
        '
        Me.txtTermsCode.Location = New System.Drawing.Point(132, 128)
        Me.txtTermsCode.Name = "txtTermsCode"
        Me.txtTermsCode.Size = New System.Drawing.Size(120, 20)
        Me.txtTermsCode.TabIndex = 15
        Me.txtTermsCode.Text = ""
        Me.txtTermsCode.TrimLength = 30
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(256, 132)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(50, 13)
        Me.Label24.TabIndex = 16
        Me.Label24.Text = "Due Date:"
        '
        'dDueDate
        '
        Me.dDueDate.Location = New System.Drawing.Point(340, 128)
        Me.dDueDate.Name = "dDueDate"
        Me.dDueDate.Size = New System.Drawing.Size(70, 20)
        Me.dDueDate.TabIndex = 17
        Me.dDueDate.Text = ""
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(36, 160)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 13)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "Shipping #:"
        '
        'txtShippingNumber
        '
        Me.txtShippingNumber.Location = New System.Drawing.Point(132, 156)
        Me.txtShippingNumber.Name = "txtShippingNumber"
        Me.txtShippingNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtShippingNumber.TabIndex = 19
        Me.txtShippingNumber.Text = ""
        Me.txtShippingNumber.TrimLength = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(36, 196)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Part Total:"
        '
        'numInvoicePartCost
        '
        Me.numInvoicePartCost.Decimals = 0
        Me.numInvoicePartCost.Location = New System.Drawing.Point(116, 192)
        Me.numInvoicePartCost.Max = CType(999999999, Long)
        Me.numInvoicePartCost.Min = CType(-999999999, Long)
        Me.numInvoicePartCost.Name = "numInvoicePartCost"
        Me.numInvoicePartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numInvoicePartCost.Size = New System.Drawing.Size(84, 20)
        Me.numInvoicePartCost.TabIndex = 21
        Me.numInvoicePartCost.Text = "$0"
        Me.numInvoicePartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numInvoicePartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(36, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Sales Tax:"
        '
        'numInvoiceSalesTax
        '
        Me.numInvoiceSalesTax.Decimals = 0
        Me.numInvoiceSalesTax.Location = New System.Drawing.Point(116, 220)
        Me.numInvoiceSalesTax.Max = CType(999999999, Long)
        Me.numInvoiceSalesTax.Min = CType(-999999999, Long)
        Me.numInvoiceSalesTax.Name = "numInvoiceSalesTax"
        Me.numInvoiceSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numInvoiceSalesTax.Size = New System.Drawing.Size(84, 20)
        Me.numInvoiceSalesTax.TabIndex = 23
        Me.numInvoiceSalesTax.Text = "$0"
        Me.numInvoiceSalesTax.TypeNumber = eTypeNumber.eCurrency
        Me.numInvoiceSalesTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 252)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Freight:"
        '
        'numInvoiceFreight
        '
        Me.numInvoiceFreight.Decimals = 0
        Me.numInvoiceFreight.Location = New System.Drawing.Point(116, 248)
        Me.numInvoiceFreight.Max = CType(999999999, Long)
        Me.numInvoiceFreight.Min = CType(-999999999, Long)
        Me.numInvoiceFreight.Name = "numInvoiceFreight"
        Me.numInvoiceFreight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numInvoiceFreight.Size = New System.Drawing.Size(84, 20)
        Me.numInvoiceFreight.TabIndex = 25
        Me.numInvoiceFreight.Text = "$0"
        Me.numInvoiceFreight.TypeNumber = eTypeNumber.eCurrency
        Me.numInvoiceFreight.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(36, 280)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Invoice Total:"
        '
        'numInvoiceTotal
        '
        Me.numInvoiceTotal.Decimals = 0
        Me.numInvoiceTotal.Location = New System.Drawing.Point(116, 276)
        Me.numInvoiceTotal.Max = CType(999999999, Long)
        Me.numInvoiceTotal.Min = CType(-999999999, Long)
        Me.numInvoiceTotal.Name = "numInvoiceTotal"
        Me.numInvoiceTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numInvoiceTotal.Size = New System.Drawing.Size(84, 20)
        Me.numInvoiceTotal.TabIndex = 27
        Me.numInvoiceTotal.Text = "$0"
        Me.numInvoiceTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numInvoiceTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'panelPartBrowse
        '
        Me.panelPartBrowse.Controls.Add(Me.dgParts)
        Me.panelPartBrowse.Location = New System.Drawing.Point(0, 32)
        Me.panelPartBrowse.Name = "panelPartBrowse"
        Me.panelPartBrowse.Size = New System.Drawing.Size(540, 336)
        Me.panelPartBrowse.TabIndex = 2
        '
        'dgParts
        '
        Me.dgParts.DataMember = ""
        Me.dgParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgParts.Location = New System.Drawing.Point(8, 12)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(524, 316)
        Me.dgParts.TabIndex = 0
        Me.dgParts.TabStop = False
        '
        'panelPartInformation
        '
        Me.panelPartInformation.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelPartInformation.Controls.Add(Me.Label15)
        Me.panelPartInformation.Controls.Add(Me.txtPartCode)
        Me.panelPartInformation.Controls.Add(Me.Label19)
        Me.panelPartInformation.Controls.Add(Me.txtPartDescription)
        Me.panelPartInformation.Controls.Add(Me.Label13)
        Me.panelPartInformation.Controls.Add(Me.numQuantity)
        Me.panelPartInformation.Controls.Add(Me.Label12)
        Me.panelPartInformation.Controls.Add(Me.numPartCost)
        Me.panelPartInformation.Controls.Add(Me.Label18)
        Me.panelPartInformation.Controls.Add(Me.chkTaxable)
        Me.panelPartInformation.Controls.Add(Me.Label10)
        Me.panelPartInformation.Controls.Add(Me.numSalesTax)
        Me.panelPartInformation.Controls.Add(Me.Label11)
        Me.panelPartInformation.Controls.Add(Me.numFreight)
        Me.panelPartInformation.Controls.Add(Me.Label17)
        Me.panelPartInformation.Controls.Add(Me.numItemTotal)
        Me.panelPartInformation.Location = New System.Drawing.Point(0, 32)
        Me.panelPartInformation.Name = "panelPartInformation"
        Me.panelPartInformation.Size = New System.Drawing.Size(540, 336)
        Me.panelPartInformation.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(28, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Part Code:"
        '
        'txtPartCode
        '
        Me.txtPartCode.Location = New System.Drawing.Point(96, 12)
        Me.txtPartCode.Name = "txtPartCode"
        Me.txtPartCode.Size = New System.Drawing.Size(416, 20)
        Me.txtPartCode.TabIndex = 1
        Me.txtPartCode.Text = ""
        Me.txtPartCode.TrimLength = 30
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(28, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(67, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Description:"
        '
        'txtPartDescription
        '
        Me.txtPartDescription.Location = New System.Drawing.Point(96, 40)
        Me.txtPartDescription.Multiline = True
        Me.txtPartDescription.Name = "txtPartDescription"
        Me.txtPartDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPartDescription.Size = New System.Drawing.Size(416, 60)
        Me.txtPartDescription.TabIndex = 3
        Me.txtPartDescription.Text = ""
        Me.txtPartDescription.TrimLength = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(28, 116)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Quantity:"
        '
        'numQuantity
        '
        Me.numQuantity.Decimals = 0
        Me.numQuantity.Location = New System.Drawing.Point(96, 112)
        Me.numQuantity.Max = CType(999999999, Long)
        Me.numQuantity.Min = CType(-999999999, Long)
        Me.numQuantity.Name = "numQuantity"
        Me.numQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQuantity.Size = New System.Drawing.Size(84, 20)
        Me.numQuantity.TabIndex = 5
        Me.numQuantity.Text = "0"
        Me.numQuantity.TypeNumber = eTypeNumber.eDouble
        Me.numQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(28, 144)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Part Cost:"
        '
        'numPartCost
        '
        Me.numPartCost.Decimals = 0
        Me.numPartCost.Location = New System.Drawing.Point(96, 140)
        Me.numPartCost.Max = CType(999999999, Long)
        Me.numPartCost.Min = CType(-999999999, Long)
        Me.numPartCost.Name = "numPartCost"
        Me.numPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numPartCost.TabIndex = 7
        Me.numPartCost.Text = "$0"
        Me.numPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(212, 116)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Taxable:"
        '
        'chkTaxable
        '
        Me.chkTaxable.Location = New System.Drawing.Point(268, 116)
        Me.chkTaxable.Name = "chkTaxable"
        Me.chkTaxable.Size = New System.Drawing.Size(52, 16)
        Me.chkTaxable.TabIndex = 9
        Me.chkTaxable.Text = "Yes"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 172)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Sales Tax:"
        '
        'numSalesTax
        '
        Me.numSalesTax.Decimals = 0
        Me.numSalesTax.Location = New System.Drawing.Point(96, 168)
        Me.numSalesTax.Max = CType(999999999, Long)
        Me.numSalesTax.Min = CType(-999999999, Long)
        Me.numSalesTax.Name = "numSalesTax"
        Me.numSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numSalesTax.Size = New System.Drawing.Size(84, 20)
        Me.numSalesTax.TabIndex = 11
        Me.numSalesTax.Text = "$0"
        Me.numSalesTax.TypeNumber = eTypeNumber.eCurrency
        Me.numSalesTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(28, 200)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Freight:"
        '
        'numFreight
        '
        Me.numFreight.Decimals = 0
        Me.numFreight.Location = New System.Drawing.Point(96, 196)
        Me.numFreight.Max = CType(999999999, Long)
        Me.numFreight.Min = CType(-999999999, Long)
        Me.numFreight.Name = "numFreight"
        Me.numFreight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFreight.Size = New System.Drawing.Size(84, 20)
        Me.numFreight.TabIndex = 13
        Me.numFreight.Text = "$0"
        Me.numFreight.TypeNumber = eTypeNumber.eCurrency
        Me.numFreight.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(28, 228)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 13)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Item Total:"
        '
        'numItemTotal
        '
        Me.numItemTotal.Decimals = 0
        Me.numItemTotal.Location = New System.Drawing.Point(96, 224)
        Me.numItemTotal.Max = CType(999999999, Long)
        Me.numItemTotal.Min = CType(-999999999, Long)
        Me.numItemTotal.Name = "numItemTotal"
        Me.numItemTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numItemTotal.Size = New System.Drawing.Size(84, 20)
        Me.numItemTotal.TabIndex = 15
        Me.numItemTotal.Text = "$0"
        Me.numItemTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numItemTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmInvoicePO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(542, 370)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.panelVendorInformation)
        Me.Controls.Add(Me.panelPartBrowse)
        Me.Controls.Add(Me.panelPartInformation)
        Me.Name = "frmInvoicePO"
        Me.Tag = "frmStandard"
        Me.panelButtons.ResumeLayout(False)
        Me.panelVendorInformation.ResumeLayout(False)
        Me.panelPartBrowse.ResumeLayout(False)
        Me.panelPartInformation.ResumeLayout(False)
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
