Partial Class frmInventoryTransactionTable

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numTransactionID As FWControls.FWNumber
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dTranDate As FWControls.FWDate
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSource As FWControls.FWTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPONumber As FWControls.FWTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPartCode As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLocationCode As FWControls.FWTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As FWControls.FWTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVendorCode As FWControls.FWTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeCode As FWControls.FWTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents numTicketID As FWControls.FWNumber
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numOldQtyOnHand As FWControls.FWNumber
    Friend WithEvents numOldPartCost As FWControls.FWNumber
    Friend WithEvents numOldTotal As FWControls.FWNumber
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents numNewQtyOnHand As FWControls.FWNumber
    Friend WithEvents numNewPartCost As FWControls.FWNumber
    Friend WithEvents numNewTotal As FWControls.FWNumber
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents numCurrentQtyOnHand As FWControls.FWNumber
    Friend WithEvents numCurrentPartCost As FWControls.FWNumber
    Friend WithEvents numCurrentTotal As FWControls.FWNumber
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numTranQuantity As FWControls.FWNumber
    Friend WithEvents numTranCost As FWControls.FWNumber
    Friend WithEvents numTranTotal As FWControls.FWNumber
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents numTranTax As FWControls.FWNumber
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents numTranFreight As FWControls.FWNumber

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.numTransactionID = New FWControls.FWNumber
        Me.Label2 = New System.Windows.Forms.Label
        Me.dTranDate = New FWControls.FWDate
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSource = New FWControls.FWTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPONumber = New FWControls.FWTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPartCode = New FWControls.FWTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtLocationCode = New FWControls.FWTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtUserName = New FWControls.FWTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtVendorCode = New FWControls.FWTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtEmployeeCode = New FWControls.FWTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.numTicketID = New FWControls.FWNumber
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.numOldQtyOnHand = New FWControls.FWNumber
        Me.numOldPartCost = New FWControls.FWNumber
        Me.numOldTotal = New FWControls.FWNumber
        Me.Label15 = New System.Windows.Forms.Label
        Me.numNewQtyOnHand = New FWControls.FWNumber
        Me.numNewPartCost = New FWControls.FWNumber
        Me.numNewTotal = New FWControls.FWNumber
        Me.Label16 = New System.Windows.Forms.Label
        Me.numCurrentQtyOnHand = New FWControls.FWNumber
        Me.numCurrentPartCost = New FWControls.FWNumber
        Me.numCurrentTotal = New FWControls.FWNumber
        Me.Label17 = New System.Windows.Forms.Label
        Me.numTranQuantity = New FWControls.FWNumber
        Me.numTranCost = New FWControls.FWNumber
        Me.numTranTotal = New FWControls.FWNumber
        Me.Label18 = New System.Windows.Forms.Label
        Me.numTranTax = New FWControls.FWNumber
        Me.Label19 = New System.Windows.Forms.Label
        Me.numTranFreight = New FWControls.FWNumber
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Transaction #:"
        '
        'numTransactionID
        '
        Me.numTransactionID.Decimals = 0
        Me.numTransactionID.Location = New System.Drawing.Point(112, 16)
        Me.numTransactionID.Max = CType(999999999, Long)
        Me.numTransactionID.Min = CType(-999999999, Long)
        Me.numTransactionID.Name = "numTransactionID"
        Me.numTransactionID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTransactionID.Size = New System.Drawing.Size(84, 20)
        Me.numTransactionID.TabIndex = 1
        Me.numTransactionID.Text = "0"
        Me.numTransactionID.TypeNumber = eTypeNumber.eInteger
        Me.numTransactionID.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(316, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tran Date:"
        '
        'dTranDate
        '
        Me.dTranDate.Location = New System.Drawing.Point(412, 16)
        Me.dTranDate.Name = "dTranDate"
        Me.dTranDate.Size = New System.Drawing.Size(70, 20)
        Me.dTranDate.TabIndex = 3
        Me.dTranDate.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Source:"
        '
        'txtSource
        '
        Me.txtSource.Location = New System.Drawing.Point(112, 44)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(120, 20)
        Me.txtSource.TabIndex = 5
        Me.txtSource.Text = ""
        Me.txtSource.TrimLength = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(316, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "PO Number:"
        '
        'txtPONumber
        '
        Me.txtPONumber.Location = New System.Drawing.Point(412, 44)
        Me.txtPONumber.Name = "txtPONumber"
        Me.txtPONumber.Size = New System.Drawing.Size(100, 20)
        Me.txtPONumber.TabIndex = 7
        Me.txtPONumber.Text = ""
        Me.txtPONumber.TrimLength = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Part Code:"
        '
        'txtPartCode
        '
        Me.txtPartCode.Location = New System.Drawing.Point(112, 72)
        Me.txtPartCode.Name = "txtPartCode"
        Me.txtPartCode.Size = New System.Drawing.Size(400, 20)
        Me.txtPartCode.TabIndex = 9
        Me.txtPartCode.Text = ""
        Me.txtPartCode.TrimLength = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Location Code:"
        '
        'txtLocationCode
        '
        Me.txtLocationCode.Location = New System.Drawing.Point(112, 100)
        Me.txtLocationCode.Name = "txtLocationCode"
        Me.txtLocationCode.Size = New System.Drawing.Size(180, 20)
        Me.txtLocationCode.TabIndex = 11
        Me.txtLocationCode.Text = ""
        Me.txtLocationCode.TrimLength = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(316, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(412, 100)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(120, 20)
        Me.txtUserName.TabIndex = 13
        Me.txtUserName.Text = ""
        Me.txtUserName.TrimLength = 30
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 132)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Vendor Code:"
        '
        'txtVendorCode
        '
        Me.txtVendorCode.Location = New System.Drawing.Point(112, 128)
        Me.txtVendorCode.Name = "txtVendorCode"
        Me.txtVendorCode.Size = New System.Drawing.Size(180, 20)
        Me.txtVendorCode.TabIndex = 15
        Me.txtVendorCode.Text = ""
        Me.txtVendorCode.TrimLength = 30
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(316, 132)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Employee Code:"
        '
        'txtEmployeeCode
        '
        Me.txtEmployeeCode.Location = New System.Drawing.Point(412, 128)
        Me.txtEmployeeCode.Name = "txtEmployeeCode"
        Me.txtEmployeeCode.Size = New System.Drawing.Size(120, 20)
        Me.txtEmployeeCode.TabIndex = 17
        Me.txtEmployeeCode.Text = ""
        Me.txtEmployeeCode.TrimLength = 30
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Ticket ID:"
        '
        'numTicketID
        '
        Me.numTicketID.Decimals = 0
        Me.numTicketID.Location = New System.Drawing.Point(112, 156)
        Me.numTicketID.Max = CType(999999999, Long)
        Me.numTicketID.Min = CType(-999999999, Long)
        Me.numTicketID.Name = "numTicketID"
        Me.numTicketID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTicketID.Size = New System.Drawing.Size(84, 20)
        Me.numTicketID.TabIndex = 19
        Me.numTicketID.Text = "0"
        Me.numTicketID.TypeNumber = eTypeNumber.eInteger
        Me.numTicketID.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(132, 188)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Quantity"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(232, 188)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Part Cost"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(332, 188)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Total"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 208)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "Before:"
        '
        'numOldQtyOnHand
        '
        Me.numOldQtyOnHand.Decimals = 0
        Me.numOldQtyOnHand.Location = New System.Drawing.Point(112, 204)
        Me.numOldQtyOnHand.Max = CType(999999999, Long)
        Me.numOldQtyOnHand.Min = CType(-999999999, Long)
        Me.numOldQtyOnHand.Name = "numOldQtyOnHand"
        Me.numOldQtyOnHand.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOldQtyOnHand.Size = New System.Drawing.Size(84, 20)
        Me.numOldQtyOnHand.TabIndex = 24
        Me.numOldQtyOnHand.Text = "0"
        Me.numOldQtyOnHand.TypeNumber = eTypeNumber.eDouble
        Me.numOldQtyOnHand.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numOldPartCost
        '
        Me.numOldPartCost.Decimals = 0
        Me.numOldPartCost.Location = New System.Drawing.Point(212, 204)
        Me.numOldPartCost.Max = CType(999999999, Long)
        Me.numOldPartCost.Min = CType(-999999999, Long)
        Me.numOldPartCost.Name = "numOldPartCost"
        Me.numOldPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOldPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numOldPartCost.TabIndex = 25
        Me.numOldPartCost.Text = "$0"
        Me.numOldPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numOldPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numOldTotal
        '
        Me.numOldTotal.Decimals = 0
        Me.numOldTotal.Location = New System.Drawing.Point(312, 204)
        Me.numOldTotal.Max = CType(999999999, Long)
        Me.numOldTotal.Min = CType(-999999999, Long)
        Me.numOldTotal.Name = "numOldTotal"
        Me.numOldTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOldTotal.Size = New System.Drawing.Size(84, 20)
        Me.numOldTotal.TabIndex = 26
        Me.numOldTotal.Text = "$0"
        Me.numOldTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numOldTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 236)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 13)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "After:"
        '
        'numNewQtyOnHand
        '
        Me.numNewQtyOnHand.Decimals = 0
        Me.numNewQtyOnHand.Location = New System.Drawing.Point(112, 232)
        Me.numNewQtyOnHand.Max = CType(999999999, Long)
        Me.numNewQtyOnHand.Min = CType(-999999999, Long)
        Me.numNewQtyOnHand.Name = "numNewQtyOnHand"
        Me.numNewQtyOnHand.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNewQtyOnHand.Size = New System.Drawing.Size(84, 20)
        Me.numNewQtyOnHand.TabIndex = 28
        Me.numNewQtyOnHand.Text = "0"
        Me.numNewQtyOnHand.TypeNumber = eTypeNumber.eDouble
        Me.numNewQtyOnHand.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numNewPartCost
        '
        Me.numNewPartCost.Decimals = 0
        Me.numNewPartCost.Location = New System.Drawing.Point(212, 232)
        Me.numNewPartCost.Max = CType(999999999, Long)
        Me.numNewPartCost.Min = CType(-999999999, Long)
        Me.numNewPartCost.Name = "numNewPartCost"
        Me.numNewPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNewPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numNewPartCost.TabIndex = 29
        Me.numNewPartCost.Text = "$0"
        Me.numNewPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numNewPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numNewTotal
        '
        Me.numNewTotal.Decimals = 0
        Me.numNewTotal.Location = New System.Drawing.Point(312, 232)
        Me.numNewTotal.Max = CType(999999999, Long)
        Me.numNewTotal.Min = CType(-999999999, Long)
        Me.numNewTotal.Name = "numNewTotal"
        Me.numNewTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNewTotal.Size = New System.Drawing.Size(84, 20)
        Me.numNewTotal.TabIndex = 30
        Me.numNewTotal.Text = "$0"
        Me.numNewTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numNewTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 264)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Now On Hand:"
        '
        'numCurrentQtyOnHand
        '
        Me.numCurrentQtyOnHand.Decimals = 0
        Me.numCurrentQtyOnHand.Location = New System.Drawing.Point(112, 260)
        Me.numCurrentQtyOnHand.Max = CType(999999999, Long)
        Me.numCurrentQtyOnHand.Min = CType(-999999999, Long)
        Me.numCurrentQtyOnHand.Name = "numCurrentQtyOnHand"
        Me.numCurrentQtyOnHand.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCurrentQtyOnHand.Size = New System.Drawing.Size(84, 20)
        Me.numCurrentQtyOnHand.TabIndex = 32
        Me.numCurrentQtyOnHand.Text = "0"
        Me.numCurrentQtyOnHand.TypeNumber = eTypeNumber.eDouble
        Me.numCurrentQtyOnHand.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numCurrentPartCost
        '
        Me.numCurrentPartCost.Decimals = 0
        Me.numCurrentPartCost.Location = New System.Drawing.Point(212, 260)
        Me.numCurrentPartCost.Max = CType(999999999, Long)
        Me.numCurrentPartCost.Min = CType(-999999999, Long)
        Me.numCurrentPartCost.Name = "numCurrentPartCost"
        Me.numCurrentPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCurrentPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numCurrentPartCost.TabIndex = 33
        Me.numCurrentPartCost.Text = "$0"
        Me.numCurrentPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numCurrentPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numCurrentTotal
        '
        Me.numCurrentTotal.Decimals = 0
        Me.numCurrentTotal.Location = New System.Drawing.Point(312, 260)
        Me.numCurrentTotal.Max = CType(999999999, Long)
        Me.numCurrentTotal.Min = CType(-999999999, Long)
        Me.numCurrentTotal.Name = "numCurrentTotal"
        Me.numCurrentTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCurrentTotal.Size = New System.Drawing.Size(84, 20)
        Me.numCurrentTotal.TabIndex = 34
        Me.numCurrentTotal.Text = "$0"
        Me.numCurrentTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numCurrentTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 292)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 13)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Transaction:"
        '
        'numTranQuantity
        '
        Me.numTranQuantity.Decimals = 0
        Me.numTranQuantity.Location = New System.Drawing.Point(112, 288)
        Me.numTranQuantity.Max = CType(999999999, Long)
        Me.numTranQuantity.Min = CType(-999999999, Long)
        Me.numTranQuantity.Name = "numTranQuantity"
        Me.numTranQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranQuantity.Size = New System.Drawing.Size(84, 20)
        Me.numTranQuantity.TabIndex = 36
        Me.numTranQuantity.Text = "0"
        Me.numTranQuantity.TypeNumber = eTypeNumber.eDouble
        Me.numTranQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numTranCost
        '
        Me.numTranCost.Decimals = 0
        Me.numTranCost.Location = New System.Drawing.Point(212, 288)
        Me.numTranCost.Max = CType(999999999, Long)
        Me.numTranCost.Min = CType(-999999999, Long)
        Me.numTranCost.Name = "numTranCost"
        Me.numTranCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranCost.Size = New System.Drawing.Size(84, 20)
        Me.numTranCost.TabIndex = 37
        Me.numTranCost.Text = "$0"
        Me.numTranCost.TypeNumber = eTypeNumber.eCurrency
        Me.numTranCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numTranTotal
        '
        Me.numTranTotal.Decimals = 0
        Me.numTranTotal.Location = New System.Drawing.Point(312, 288)
        Me.numTranTotal.Max = CType(999999999, Long)
        Me.numTranTotal.Min = CType(-999999999, Long)
        Me.numTranTotal.Name = "numTranTotal"
        Me.numTranTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranTotal.Size = New System.Drawing.Size(84, 20)
        Me.numTranTotal.TabIndex = 38
        Me.numTranTotal.Text = "$0"
        Me.numTranTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numTranTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 320)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 13)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "Sales Tax:"
        '
        'numTranTax
        '
        Me.numTranTax.Decimals = 0
        Me.numTranTax.Location = New System.Drawing.Point(112, 316)
        Me.numTranTax.Max = CType(999999999, Long)
        Me.numTranTax.Min = CType(-999999999, Long)
        Me.numTranTax.Name = "numTranTax"
        Me.numTranTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranTax.Size = New System.Drawing.Size(84, 20)
        Me.numTranTax.TabIndex = 40
        Me.numTranTax.Text = "$0"
        Me.numTranTax.TypeNumber = eTypeNumber.eCurrency
        Me.numTranTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(216, 320)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 13)
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "Freight:"
        '
        'numTranFreight
        '
        Me.numTranFreight.Decimals = 0
        Me.numTranFreight.Location = New System.Drawing.Point(312, 316)
        Me.numTranFreight.Max = CType(999999999, Long)
        Me.numTranFreight.Min = CType(-999999999, Long)
        Me.numTranFreight.Name = "numTranFreight"
        Me.numTranFreight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranFreight.Size = New System.Drawing.Size(84, 20)
        Me.numTranFreight.TabIndex = 42
        Me.numTranFreight.Text = "$0"
        Me.numTranFreight.TypeNumber = eTypeNumber.eCurrency
        Me.numTranFreight.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmInventoryTransactionTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(546, 350)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.numTransactionID, Me.Label2, Me.dTranDate, Me.Label3, Me.txtSource, Me.Label4, Me.txtPONumber, Me.Label5, Me.txtPartCode, Me.Label6, Me.txtLocationCode, Me.Label7, Me.txtUserName, Me.Label8, Me.txtVendorCode, Me.Label9, Me.txtEmployeeCode, Me.Label10, Me.numTicketID, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.numOldQtyOnHand, Me.numOldPartCost, Me.numOldTotal, Me.Label15, Me.numNewQtyOnHand, Me.numNewPartCost, Me.numNewTotal, Me.Label16, Me.numCurrentQtyOnHand, Me.numCurrentPartCost, Me.numCurrentTotal, Me.Label17, Me.numTranQuantity, Me.numTranCost, Me.numTranTotal, Me.Label18, Me.numTranTax, Me.Label19, Me.numTranFreight})
        Me.Name = "frmInventoryTransactionTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
