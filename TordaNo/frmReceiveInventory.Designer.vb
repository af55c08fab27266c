Partial Class frmReceiveInventory

    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents btnPartInfo As System.Windows.Forms.Button
    Friend WithEvents btnVendorInfo As System.Windows.Forms.Button
    Friend WithEvents panelVendorInformation As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numTranNo As FWControls.FWNumber
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As FWControls.FWTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtStatus As FWControls.FWTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPONumber As FWControls.FWTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dReceiptDate As FWControls.FWDate
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookVendorCode As FWControls.FWLookUp
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lookLocationCode As FWControls.FWLookUp
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtShippingNumber As FWControls.FWTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtNote As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numTotalPartCost As FWControls.FWNumber
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numTotalSalesTax As FWControls.FWNumber
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numTotalFreight As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numTotalReceipt As FWControls.FWNumber
    Friend WithEvents panelPartBrowse As System.Windows.Forms.Panel
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents panelPartInformation As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lookPartCode As FWControls.FWLookUp
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPartDescription As FWControls.FWNotes
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtComment As FWControls.FWTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numQuantity As FWControls.FWNumber
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numPartCost As FWControls.FWNumber
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents numPartTotal As FWControls.FWNumber
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numSalesTax As FWControls.FWNumber
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numFreight As FWControls.FWNumber
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numItemTotal As FWControls.FWNumber
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkTaxable As FWControls.FWCheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents numQtyOnHand As FWControls.FWNumber
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents numAvgCost As FWControls.FWNumber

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
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtStatus = New FWControls.FWTextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtPONumber = New FWControls.FWTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.dReceiptDate = New FWControls.FWDate
        Me.Label2 = New System.Windows.Forms.Label
        Me.lookVendorCode = New FWControls.FWLookUp
        Me.Label16 = New System.Windows.Forms.Label
        Me.lookLocationCode = New FWControls.FWLookUp
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtShippingNumber = New FWControls.FWTextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtNote = New FWControls.FWTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.numTotalPartCost = New FWControls.FWNumber
        Me.Label7 = New System.Windows.Forms.Label
        Me.numTotalSalesTax = New FWControls.FWNumber
        Me.Label4 = New System.Windows.Forms.Label
        Me.numTotalFreight = New FWControls.FWNumber
        Me.Label9 = New System.Windows.Forms.Label
        Me.numTotalReceipt = New FWControls.FWNumber
        Me.panelPartBrowse = New System.Windows.Forms.Panel
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.panelPartInformation = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.lookPartCode = New FWControls.FWLookUp
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtPartDescription = New FWControls.FWNotes
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtComment = New FWControls.FWTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.numQuantity = New FWControls.FWNumber
        Me.Label12 = New System.Windows.Forms.Label
        Me.numPartCost = New FWControls.FWNumber
        Me.Label10 = New System.Windows.Forms.Label
        Me.numPartTotal = New FWControls.FWNumber
        Me.Label1 = New System.Windows.Forms.Label
        Me.numSalesTax = New FWControls.FWNumber
        Me.Label11 = New System.Windows.Forms.Label
        Me.numFreight = New FWControls.FWNumber
        Me.Label17 = New System.Windows.Forms.Label
        Me.numItemTotal = New FWControls.FWNumber
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkTaxable = New FWControls.FWCheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.numQtyOnHand = New FWControls.FWNumber
        Me.Label25 = New System.Windows.Forms.Label
        Me.numAvgCost = New FWControls.FWNumber
        Me.panelButtons.SuspendLayout()
        Me.panelVendorInformation.SuspendLayout()
        Me.panelPartBrowse.SuspendLayout()
        Me.panelPartInformation.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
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
        Me.panelVendorInformation.Controls.Add(Me.Label22)
        Me.panelVendorInformation.Controls.Add(Me.txtStatus)
        Me.panelVendorInformation.Controls.Add(Me.Label20)
        Me.panelVendorInformation.Controls.Add(Me.txtPONumber)
        Me.panelVendorInformation.Controls.Add(Me.Label5)
        Me.panelVendorInformation.Controls.Add(Me.dReceiptDate)
        Me.panelVendorInformation.Controls.Add(Me.Label2)
        Me.panelVendorInformation.Controls.Add(Me.lookVendorCode)
        Me.panelVendorInformation.Controls.Add(Me.Label16)
        Me.panelVendorInformation.Controls.Add(Me.lookLocationCode)
        Me.panelVendorInformation.Controls.Add(Me.Label21)
        Me.panelVendorInformation.Controls.Add(Me.txtShippingNumber)
        Me.panelVendorInformation.Controls.Add(Me.Label23)
        Me.panelVendorInformation.Controls.Add(Me.txtNote)
        Me.panelVendorInformation.Controls.Add(Me.Label6)
        Me.panelVendorInformation.Controls.Add(Me.numTotalPartCost)
        Me.panelVendorInformation.Controls.Add(Me.Label7)
        Me.panelVendorInformation.Controls.Add(Me.numTotalSalesTax)
        Me.panelVendorInformation.Controls.Add(Me.Label4)
        Me.panelVendorInformation.Controls.Add(Me.numTotalFreight)
        Me.panelVendorInformation.Controls.Add(Me.Label9)
        Me.panelVendorInformation.Controls.Add(Me.numTotalReceipt)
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
        Me.txtUserName.Location = New System.Drawing.Point(324, 16)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(192, 20)
        Me.txtUserName.TabIndex = 3
        Me.txtUserName.Text = ""
        Me.txtUserName.TrimLength = 30
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(36, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 13)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Status:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(116, 44)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(84, 20)
        Me.txtStatus.TabIndex = 5
        Me.txtStatus.Text = ""
        Me.txtStatus.TrimLength = 30
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(36, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "PO Number:"
        '
        'txtPONumber
        '
        Me.txtPONumber.Location = New System.Drawing.Point(116, 76)
        Me.txtPONumber.Name = "txtPONumber"
        Me.txtPONumber.Size = New System.Drawing.Size(100, 20)
        Me.txtPONumber.TabIndex = 7
        Me.txtPONumber.Text = ""
        Me.txtPONumber.TrimLength = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(256, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Receipt Date:"
        '
        'dReceiptDate
        '
        Me.dReceiptDate.Location = New System.Drawing.Point(340, 76)
        Me.dReceiptDate.Name = "dReceiptDate"
        Me.dReceiptDate.Size = New System.Drawing.Size(70, 20)
        Me.dReceiptDate.TabIndex = 9
        Me.dReceiptDate.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Vendor Code:"
        '
        'lookVendorCode
        '
        Me.lookVendorCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookVendorCode.Filter = ""
        Me.lookVendorCode.Location = New System.Drawing.Point(116, 108)
        Me.lookVendorCode.Name = "lookVendorCode"
        Me.lookVendorCode.PrimaryKey = CType(1, Long)
        Me.lookVendorCode.SecurityID = 0
        Me.lookVendorCode.Size = New System.Drawing.Size(208, 20)
        Me.lookVendorCode.SortOrder = ""
        Me.lookVendorCode.SystemID = 0
        Me.lookVendorCode.TabIndex = 11
        Me.lookVendorCode.TableName = ""
        Me.lookVendorCode.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(36, 140)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Location Code:"
        '
        'lookLocationCode
        '
        Me.lookLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLocationCode.Filter = ""
        Me.lookLocationCode.Location = New System.Drawing.Point(116, 136)
        Me.lookLocationCode.Name = "lookLocationCode"
        Me.lookLocationCode.PrimaryKey = CType(1, Long)
        Me.lookLocationCode.SecurityID = 0
        Me.lookLocationCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLocationCode.SortOrder = ""
        Me.lookLocationCode.SystemID = 0
        Me.lookLocationCode.TabIndex = 13
        Me.lookLocationCode.TableName = ""
        Me.lookLocationCode.Text = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(36, 168)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 13)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Shipping #:"
        '
        'txtShippingNumber
        '
        Me.txtShippingNumber.Location = New System.Drawing.Point(116, 164)
        Me.txtShippingNumber.Name = "txtShippingNumber"
        Me.txtShippingNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtShippingNumber.TabIndex = 15
        Me.txtShippingNumber.Text = ""
        Me.txtShippingNumber.TrimLength = 30
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(36, 196)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(30, 13)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(116, 192)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(400, 20)
        Me.txtNote.TabIndex = 17
        Me.txtNote.Text = ""
        Me.txtNote.TrimLength = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(36, 224)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Part Total:"
        '
        'numTotalPartCost
        '
        Me.numTotalPartCost.Decimals = 0
        Me.numTotalPartCost.Location = New System.Drawing.Point(116, 220)
        Me.numTotalPartCost.Max = CType(999999999, Long)
        Me.numTotalPartCost.Min = CType(-999999999, Long)
        Me.numTotalPartCost.Name = "numTotalPartCost"
        Me.numTotalPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numTotalPartCost.TabIndex = 19
        Me.numTotalPartCost.Text = "$0"
        Me.numTotalPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numTotalPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(36, 252)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Sales Tax:"
        '
        'numTotalSalesTax
        '
        Me.numTotalSalesTax.Decimals = 0
        Me.numTotalSalesTax.Location = New System.Drawing.Point(116, 248)
        Me.numTotalSalesTax.Max = CType(999999999, Long)
        Me.numTotalSalesTax.Min = CType(-999999999, Long)
        Me.numTotalSalesTax.Name = "numTotalSalesTax"
        Me.numTotalSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalSalesTax.Size = New System.Drawing.Size(84, 20)
        Me.numTotalSalesTax.TabIndex = 21
        Me.numTotalSalesTax.Text = "$0"
        Me.numTotalSalesTax.TypeNumber = eTypeNumber.eCurrency
        Me.numTotalSalesTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Freight:"
        '
        'numTotalFreight
        '
        Me.numTotalFreight.Decimals = 0
        Me.numTotalFreight.Location = New System.Drawing.Point(116, 276)
        Me.numTotalFreight.Max = CType(999999999, Long)
        Me.numTotalFreight.Min = CType(-999999999, Long)
        Me.numTotalFreight.Name = "numTotalFreight"
        Me.numTotalFreight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalFreight.Size = New System.Drawing.Size(84, 20)
        Me.numTotalFreight.TabIndex = 23
        Me.numTotalFreight.Text = "$0"
        Me.numTotalFreight.TypeNumber = eTypeNumber.eCurrency
        Me.numTotalFreight.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(36, 308)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Receipt Total:"
        '
        'numTotalReceipt
        '
        Me.numTotalReceipt.Decimals = 0
        Me.numTotalReceipt.Location = New System.Drawing.Point(116, 304)
        Me.numTotalReceipt.Max = CType(999999999, Long)
        Me.numTotalReceipt.Min = CType(-999999999, Long)
        Me.numTotalReceipt.Name = "numTotalReceipt"
        Me.numTotalReceipt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalReceipt.Size = New System.Drawing.Size(84, 20)
        Me.numTotalReceipt.TabIndex = 25
        Me.numTotalReceipt.Text = "$0"
        Me.numTotalReceipt.TypeNumber = eTypeNumber.eCurrency
        Me.numTotalReceipt.Value = New Decimal(New Integer() {0, 0, 0, 0})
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
        Me.panelPartInformation.Controls.Add(Me.lookPartCode)
        Me.panelPartInformation.Controls.Add(Me.Label19)
        Me.panelPartInformation.Controls.Add(Me.txtPartDescription)
        Me.panelPartInformation.Controls.Add(Me.Label8)
        Me.panelPartInformation.Controls.Add(Me.txtComment)
        Me.panelPartInformation.Controls.Add(Me.Label13)
        Me.panelPartInformation.Controls.Add(Me.numQuantity)
        Me.panelPartInformation.Controls.Add(Me.Label12)
        Me.panelPartInformation.Controls.Add(Me.numPartCost)
        Me.panelPartInformation.Controls.Add(Me.Label10)
        Me.panelPartInformation.Controls.Add(Me.numPartTotal)
        Me.panelPartInformation.Controls.Add(Me.Label1)
        Me.panelPartInformation.Controls.Add(Me.numSalesTax)
        Me.panelPartInformation.Controls.Add(Me.Label11)
        Me.panelPartInformation.Controls.Add(Me.numFreight)
        Me.panelPartInformation.Controls.Add(Me.Label17)
        Me.panelPartInformation.Controls.Add(Me.numItemTotal)
        Me.panelPartInformation.Controls.Add(Me.Label18)
        Me.panelPartInformation.Controls.Add(Me.chkTaxable)
        Me.panelPartInformation.Controls.Add(Me.GroupBox4)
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
        'lookPartCode
        '
        Me.lookPartCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPartCode.Filter = ""
        Me.lookPartCode.Location = New System.Drawing.Point(96, 12)
        Me.lookPartCode.Name = "lookPartCode"
        Me.lookPartCode.PrimaryKey = CType(1, Long)
        Me.lookPartCode.SecurityID = 0
        Me.lookPartCode.Size = New System.Drawing.Size(416, 20)
        Me.lookPartCode.SortOrder = ""
        Me.lookPartCode.SystemID = 0
        Me.lookPartCode.TabIndex = 1
        Me.lookPartCode.TableName = ""
        Me.lookPartCode.Text = ""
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
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(28, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(96, 108)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(416, 20)
        Me.txtComment.TabIndex = 5
        Me.txtComment.Text = ""
        Me.txtComment.TrimLength = 30
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(28, 140)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Quantity:"
        '
        'numQuantity
        '
        Me.numQuantity.Decimals = 0
        Me.numQuantity.Location = New System.Drawing.Point(96, 136)
        Me.numQuantity.Max = CType(999999999, Long)
        Me.numQuantity.Min = CType(-999999999, Long)
        Me.numQuantity.Name = "numQuantity"
        Me.numQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQuantity.Size = New System.Drawing.Size(84, 20)
        Me.numQuantity.TabIndex = 7
        Me.numQuantity.Text = "0"
        Me.numQuantity.TypeNumber = eTypeNumber.eDouble
        Me.numQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(28, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Part Cost:"
        '
        'numPartCost
        '
        Me.numPartCost.Decimals = 0
        Me.numPartCost.Location = New System.Drawing.Point(96, 164)
        Me.numPartCost.Max = CType(999999999, Long)
        Me.numPartCost.Min = CType(-999999999, Long)
        Me.numPartCost.Name = "numPartCost"
        Me.numPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numPartCost.TabIndex = 9
        Me.numPartCost.Text = "$0"
        Me.numPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 196)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Part Total:"
        '
        'numPartTotal
        '
        Me.numPartTotal.Decimals = 0
        Me.numPartTotal.Location = New System.Drawing.Point(96, 192)
        Me.numPartTotal.Max = CType(999999999, Long)
        Me.numPartTotal.Min = CType(-999999999, Long)
        Me.numPartTotal.Name = "numPartTotal"
        Me.numPartTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPartTotal.Size = New System.Drawing.Size(84, 20)
        Me.numPartTotal.TabIndex = 11
        Me.numPartTotal.Text = "$0"
        Me.numPartTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numPartTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 224)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Sales Tax:"
        '
        'numSalesTax
        '
        Me.numSalesTax.Decimals = 0
        Me.numSalesTax.Location = New System.Drawing.Point(96, 220)
        Me.numSalesTax.Max = CType(999999999, Long)
        Me.numSalesTax.Min = CType(-999999999, Long)
        Me.numSalesTax.Name = "numSalesTax"
        Me.numSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numSalesTax.Size = New System.Drawing.Size(84, 20)
        Me.numSalesTax.TabIndex = 13
        Me.numSalesTax.Text = "$0"
        Me.numSalesTax.TypeNumber = eTypeNumber.eCurrency
        Me.numSalesTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(28, 252)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Freight:"
        '
        'numFreight
        '
        Me.numFreight.Decimals = 0
        Me.numFreight.Location = New System.Drawing.Point(96, 248)
        Me.numFreight.Max = CType(999999999, Long)
        Me.numFreight.Min = CType(-999999999, Long)
        Me.numFreight.Name = "numFreight"
        Me.numFreight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFreight.Size = New System.Drawing.Size(84, 20)
        Me.numFreight.TabIndex = 15
        Me.numFreight.Text = "$0"
        Me.numFreight.TypeNumber = eTypeNumber.eCurrency
        Me.numFreight.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(28, 280)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Item Total:"
        '
        'numItemTotal
        '
        Me.numItemTotal.Decimals = 0
        Me.numItemTotal.Location = New System.Drawing.Point(96, 276)
        Me.numItemTotal.Max = CType(999999999, Long)
        Me.numItemTotal.Min = CType(-999999999, Long)
        Me.numItemTotal.Name = "numItemTotal"
        Me.numItemTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numItemTotal.Size = New System.Drawing.Size(84, 20)
        Me.numItemTotal.TabIndex = 17
        Me.numItemTotal.Text = "$0"
        Me.numItemTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numItemTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(212, 140)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Taxable:"
        '
        'chkTaxable
        '
        Me.chkTaxable.Location = New System.Drawing.Point(268, 140)
        Me.chkTaxable.Name = "chkTaxable"
        Me.chkTaxable.Size = New System.Drawing.Size(52, 16)
        Me.chkTaxable.TabIndex = 19
        Me.chkTaxable.Text = "Yes"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.numQtyOnHand)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.numAvgCost)
        Me.GroupBox4.Location = New System.Drawing.Point(312, 188)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(196, 104)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "On Hand"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 36)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(67, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Qty On Hand:"
        '
        'numQtyOnHand
        '
        Me.numQtyOnHand.Decimals = 0
        Me.numQtyOnHand.Location = New System.Drawing.Point(92, 32)
        Me.numQtyOnHand.Max = CType(999999999, Long)
        Me.numQtyOnHand.Min = CType(-999999999, Long)
        Me.numQtyOnHand.Name = "numQtyOnHand"
        Me.numQtyOnHand.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQtyOnHand.Size = New System.Drawing.Size(84, 20)
        Me.numQtyOnHand.TabIndex = 1
        Me.numQtyOnHand.Text = "0"
        Me.numQtyOnHand.TypeNumber = eTypeNumber.eDouble
        Me.numQtyOnHand.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(12, 68)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Avg. Cost:"
        '
        'numAvgCost
        '
        Me.numAvgCost.Decimals = 0
        Me.numAvgCost.Location = New System.Drawing.Point(92, 64)
        Me.numAvgCost.Max = CType(999999999, Long)
        Me.numAvgCost.Min = CType(-999999999, Long)
        Me.numAvgCost.Name = "numAvgCost"
        Me.numAvgCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numAvgCost.Size = New System.Drawing.Size(84, 20)
        Me.numAvgCost.TabIndex = 3
        Me.numAvgCost.Text = "$0"
        Me.numAvgCost.TypeNumber = eTypeNumber.eCurrency
        Me.numAvgCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmReceiveInventory
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(542, 370)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.panelVendorInformation)
        Me.Controls.Add(Me.panelPartBrowse)
        Me.Controls.Add(Me.panelPartInformation)
        Me.Name = "frmReceiveInventory"
        Me.Tag = "frmStandard"
        Me.panelButtons.ResumeLayout(False)
        Me.panelVendorInformation.ResumeLayout(False)
        Me.panelPartBrowse.ResumeLayout(False)
        Me.panelPartInformation.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
