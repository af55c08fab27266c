Partial Class frmReceivePO

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents btnPartInfo As System.Windows.Forms.Button
    Friend WithEvents btnVendorInfo As System.Windows.Forms.Button
    Friend WithEvents panelVendorInformation As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents numPOTotal As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As FWControls.FWTextBox
    Friend WithEvents panelPartBrowse As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents numTranNo As FWControls.FWNumber
    Friend WithEvents panelPartInformation As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lookAssistantManager As FWControls.FWLookUp
    Friend WithEvents dReceivedDate As FWControls.FWDate
    Friend WithEvents lookQualityControl As FWControls.FWLookUp
    Friend WithEvents txtShippingNumber As FWControls.FWTextBox
    Friend WithEvents txtVendor As FWControls.FWTextBox
    Friend WithEvents txtLocation As FWControls.FWTextBox
    Friend WithEvents dPODate As FWControls.FWDate
    Friend WithEvents lookManager As FWControls.FWLookUp
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNote As FWControls.FWTextBox
    Friend WithEvents lookPurchaseOrders As FWControls.FWLookUp
    Friend WithEvents numQtyBackOrdered As FWControls.FWNumber
    Friend WithEvents numPOItemSalesTax As FWControls.FWNumber
    Friend WithEvents numPOItemQuantity As FWControls.FWNumber
    Friend WithEvents numPOItemTotal As FWControls.FWNumber
    Friend WithEvents numPOItemPartCost As FWControls.FWNumber
    Friend WithEvents txtDescription As FWControls.FWTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtStatus As FWControls.FWTextBox
    Friend WithEvents numRecQuantity As FWControls.FWNumber
    Friend WithEvents numRecPartCost As FWControls.FWNumber
    Friend WithEvents chkRecTaxable As FWControls.FWCheckBox
    Friend WithEvents numRecTotalPartCost As FWControls.FWNumber
    Friend WithEvents numRecTotalFreight As FWControls.FWNumber
    Friend WithEvents numRecTotalSalesTax As FWControls.FWNumber
    Friend WithEvents numRecTotal As FWControls.FWNumber
    Friend WithEvents numPOTotalSalesTax As FWControls.FWNumber
    Friend WithEvents numPOTotalFreight As FWControls.FWNumber
    Friend WithEvents numPOTotalPartCost As FWControls.FWNumber
    Friend WithEvents numRecSalesTax As FWControls.FWNumber
    Friend WithEvents numRecItemTotal As FWControls.FWNumber
    Friend WithEvents txtPartCode As FWControls.FWTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numQtyReceived As FWControls.FWNumber
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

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
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtStatus = New FWControls.FWTextBox
        Me.txtNote = New FWControls.FWTextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.numRecTotalPartCost = New FWControls.FWNumber
        Me.numRecTotalFreight = New FWControls.FWNumber
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.numRecTotalSalesTax = New FWControls.FWNumber
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.numRecTotal = New FWControls.FWNumber
        Me.Label32 = New System.Windows.Forms.Label
        Me.lookManager = New FWControls.FWLookUp
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dPODate = New FWControls.FWDate
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtLocation = New FWControls.FWTextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtVendor = New FWControls.FWTextBox
        Me.lookPurchaseOrders = New FWControls.FWLookUp
        Me.Label28 = New System.Windows.Forms.Label
        Me.numPOTotal = New FWControls.FWNumber
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.numPOTotalSalesTax = New FWControls.FWNumber
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.numPOTotalFreight = New FWControls.FWNumber
        Me.numPOTotalPartCost = New FWControls.FWNumber
        Me.Label16 = New System.Windows.Forms.Label
        Me.lookAssistantManager = New FWControls.FWLookUp
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtUserName = New FWControls.FWTextBox
        Me.dReceivedDate = New FWControls.FWDate
        Me.Label2 = New System.Windows.Forms.Label
        Me.lookQualityControl = New FWControls.FWLookUp
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtShippingNumber = New FWControls.FWTextBox
        Me.numTranNo = New FWControls.FWNumber
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.panelPartBrowse = New System.Windows.Forms.Panel
        Me.panelPartInformation = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.numRecItemTotal = New FWControls.FWNumber
        Me.numRecPartCost = New FWControls.FWNumber
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.numQtyBackOrdered = New FWControls.FWNumber
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkRecTaxable = New FWControls.FWCheckBox
        Me.numRecQuantity = New FWControls.FWNumber
        Me.numRecSalesTax = New FWControls.FWNumber
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.numPOItemSalesTax = New FWControls.FWNumber
        Me.Label36 = New System.Windows.Forms.Label
        Me.numPOItemQuantity = New FWControls.FWNumber
        Me.numPOItemTotal = New FWControls.FWNumber
        Me.numPOItemPartCost = New FWControls.FWNumber
        Me.Label38 = New System.Windows.Forms.Label
        Me.numQtyReceived = New FWControls.FWNumber
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtPartCode = New FWControls.FWTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtDescription = New FWControls.FWTextBox
        Me.panelButtons.SuspendLayout()
        Me.panelVendorInformation.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPartBrowse.SuspendLayout()
        Me.panelPartInformation.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelButtons
        '
        Me.panelButtons.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.panelButtons.Controls.Add(Me.btnPartInfo)
        Me.panelButtons.Controls.Add(Me.btnVendorInfo)
        Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelButtons.Location = New System.Drawing.Point(0, 0)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(662, 28)
        Me.panelButtons.TabIndex = 0
        '
        'btnPartInfo
        '
        Me.btnPartInfo.BackColor = System.Drawing.SystemColors.Info
        Me.btnPartInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPartInfo.Location = New System.Drawing.Point(184, 4)
        Me.btnPartInfo.Name = "btnPartInfo"
        Me.btnPartInfo.Size = New System.Drawing.Size(164, 20)
        Me.btnPartInfo.TabIndex = 1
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
        Me.btnVendorInfo.TabIndex = 0
        Me.btnVendorInfo.TabStop = False
        Me.btnVendorInfo.Text = "Purchase Order - F7"
        '
        'panelVendorInformation
        '
        Me.panelVendorInformation.Controls.Add(Me.Label24)
        Me.panelVendorInformation.Controls.Add(Me.txtStatus)
        Me.panelVendorInformation.Controls.Add(Me.txtNote)
        Me.panelVendorInformation.Controls.Add(Me.GroupBox3)
        Me.panelVendorInformation.Controls.Add(Me.Label32)
        Me.panelVendorInformation.Controls.Add(Me.lookManager)
        Me.panelVendorInformation.Controls.Add(Me.GroupBox1)
        Me.panelVendorInformation.Controls.Add(Me.Label16)
        Me.panelVendorInformation.Controls.Add(Me.lookAssistantManager)
        Me.panelVendorInformation.Controls.Add(Me.Label21)
        Me.panelVendorInformation.Controls.Add(Me.Label3)
        Me.panelVendorInformation.Controls.Add(Me.txtUserName)
        Me.panelVendorInformation.Controls.Add(Me.dReceivedDate)
        Me.panelVendorInformation.Controls.Add(Me.Label2)
        Me.panelVendorInformation.Controls.Add(Me.lookQualityControl)
        Me.panelVendorInformation.Controls.Add(Me.Label5)
        Me.panelVendorInformation.Controls.Add(Me.Label20)
        Me.panelVendorInformation.Controls.Add(Me.Label14)
        Me.panelVendorInformation.Controls.Add(Me.txtShippingNumber)
        Me.panelVendorInformation.Controls.Add(Me.numTranNo)
        Me.panelVendorInformation.Location = New System.Drawing.Point(0, 28)
        Me.panelVendorInformation.Name = "panelVendorInformation"
        Me.panelVendorInformation.Size = New System.Drawing.Size(664, 380)
        Me.panelVendorInformation.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(356, 152)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(39, 16)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Status:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(432, 148)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(84, 20)
        Me.txtStatus.TabIndex = 4
        Me.txtStatus.Text = ""
        Me.txtStatus.TrimLength = 30
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(128, 264)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(512, 20)
        Me.txtNote.TabIndex = 18
        Me.txtNote.Text = ""
        Me.txtNote.TrimLength = 30
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.numRecTotalPartCost)
        Me.GroupBox3.Controls.Add(Me.numRecTotalFreight)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.numRecTotalSalesTax)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.numRecTotal)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 308)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(632, 56)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Received Totals"
        '
        'numRecTotalPartCost
        '
        Me.numRecTotalPartCost.Decimals = 0
        Me.numRecTotalPartCost.Location = New System.Drawing.Point(80, 24)
        Me.numRecTotalPartCost.Max = CType(999999999, Long)
        Me.numRecTotalPartCost.Min = CType(-999999999, Long)
        Me.numRecTotalPartCost.Name = "numRecTotalPartCost"
        Me.numRecTotalPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRecTotalPartCost.Size = New System.Drawing.Size(68, 20)
        Me.numRecTotalPartCost.TabIndex = 1
        Me.numRecTotalPartCost.Text = "$0"
        Me.numRecTotalPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numRecTotalPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numRecTotalFreight
        '
        Me.numRecTotalFreight.Decimals = 0
        Me.numRecTotalFreight.Location = New System.Drawing.Point(384, 24)
        Me.numRecTotalFreight.Max = CType(999999999, Long)
        Me.numRecTotalFreight.Min = CType(-999999999, Long)
        Me.numRecTotalFreight.Name = "numRecTotalFreight"
        Me.numRecTotalFreight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRecTotalFreight.Size = New System.Drawing.Size(68, 20)
        Me.numRecTotalFreight.TabIndex = 5
        Me.numRecTotalFreight.Text = "$0"
        Me.numRecTotalFreight.TypeNumber = eTypeNumber.eCurrency
        Me.numRecTotalFreight.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 28)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Part Total:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(340, 28)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(43, 16)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Freight:"
        '
        'numRecTotalSalesTax
        '
        Me.numRecTotalSalesTax.Decimals = 0
        Me.numRecTotalSalesTax.Location = New System.Drawing.Point(236, 24)
        Me.numRecTotalSalesTax.Max = CType(999999999, Long)
        Me.numRecTotalSalesTax.Min = CType(-999999999, Long)
        Me.numRecTotalSalesTax.Name = "numRecTotalSalesTax"
        Me.numRecTotalSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRecTotalSalesTax.Size = New System.Drawing.Size(68, 20)
        Me.numRecTotalSalesTax.TabIndex = 3
        Me.numRecTotalSalesTax.Text = "$0"
        Me.numRecTotalSalesTax.TypeNumber = eTypeNumber.eCurrency
        Me.numRecTotalSalesTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(180, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(58, 16)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Sales Tax:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(468, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(74, 16)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Receipt Total:"
        '
        'numRecTotal
        '
        Me.numRecTotal.Decimals = 0
        Me.numRecTotal.Location = New System.Drawing.Point(544, 24)
        Me.numRecTotal.Max = CType(999999999, Long)
        Me.numRecTotal.Min = CType(-999999999, Long)
        Me.numRecTotal.Name = "numRecTotal"
        Me.numRecTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRecTotal.Size = New System.Drawing.Size(68, 20)
        Me.numRecTotal.TabIndex = 7
        Me.numRecTotal.Text = "$0"
        Me.numRecTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numRecTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(32, 240)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(52, 16)
        Me.Label32.TabIndex = 13
        Me.Label32.Text = "Manager:"
        '
        'lookManager
        '
        Me.lookManager.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookManager.Filter = ""
        Me.lookManager.Location = New System.Drawing.Point(128, 236)
        Me.lookManager.Name = "lookManager"
        Me.lookManager.PrimaryKey = 1
        Me.lookManager.SecurityID = 0
        Me.lookManager.Size = New System.Drawing.Size(208, 20)
        Me.lookManager.SortOrder = ""
        Me.lookManager.SystemID = 0
        Me.lookManager.TabIndex = 14
        Me.lookManager.TableName = ""
        Me.lookManager.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dPODate)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.txtLocation)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtVendor)
        Me.GroupBox1.Controls.Add(Me.lookPurchaseOrders)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.numPOTotal)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.numPOTotalSalesTax)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.numPOTotalFreight)
        Me.GroupBox1.Controls.Add(Me.numPOTotalPartCost)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 116)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Purchase Order"
        '
        'dPODate
        '
        Me.dPODate.Location = New System.Drawing.Point(408, 28)
        Me.dPODate.Name = "dPODate"
        Me.dPODate.Size = New System.Drawing.Size(70, 20)
        Me.dPODate.TabIndex = 4
        Me.dPODate.Text = "FwDate2"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(352, 32)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(51, 16)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "PO Date:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(352, 60)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(50, 16)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Location:"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(408, 56)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(208, 20)
        Me.txtLocation.TabIndex = 8
        Me.txtLocation.Text = ""
        Me.txtLocation.TrimLength = 30
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(16, 60)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(44, 16)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "Vendor:"
        '
        'txtVendor
        '
        Me.txtVendor.Location = New System.Drawing.Point(80, 56)
        Me.txtVendor.Name = "txtVendor"
        Me.txtVendor.Size = New System.Drawing.Size(208, 20)
        Me.txtVendor.TabIndex = 6
        Me.txtVendor.Text = ""
        Me.txtVendor.TrimLength = 30
        '
        'lookPurchaseOrders
        '
        Me.lookPurchaseOrders.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPurchaseOrders.Filter = ""
        Me.lookPurchaseOrders.Location = New System.Drawing.Point(80, 28)
        Me.lookPurchaseOrders.Name = "lookPurchaseOrders"
        Me.lookPurchaseOrders.PrimaryKey = 1
        Me.lookPurchaseOrders.SecurityID = 0
        Me.lookPurchaseOrders.Size = New System.Drawing.Size(208, 20)
        Me.lookPurchaseOrders.SortOrder = ""
        Me.lookPurchaseOrders.SystemID = 0
        Me.lookPurchaseOrders.TabIndex = 2
        Me.lookPurchaseOrders.TableName = ""
        Me.lookPurchaseOrders.Text = ""
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(16, 32)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(58, 16)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "Select PO:"
        '
        'numPOTotal
        '
        Me.numPOTotal.Decimals = 0
        Me.numPOTotal.Location = New System.Drawing.Point(544, 84)
        Me.numPOTotal.Max = CType(999999999, Long)
        Me.numPOTotal.Min = CType(-999999999, Long)
        Me.numPOTotal.Name = "numPOTotal"
        Me.numPOTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPOTotal.Size = New System.Drawing.Size(68, 20)
        Me.numPOTotal.TabIndex = 16
        Me.numPOTotal.Text = "$0"
        Me.numPOTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numPOTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(468, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "PO Total:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(176, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Sales Tax:"
        '
        'numPOTotalSalesTax
        '
        Me.numPOTotalSalesTax.Decimals = 0
        Me.numPOTotalSalesTax.Location = New System.Drawing.Point(236, 84)
        Me.numPOTotalSalesTax.Max = CType(999999999, Long)
        Me.numPOTotalSalesTax.Min = CType(-999999999, Long)
        Me.numPOTotalSalesTax.Name = "numPOTotalSalesTax"
        Me.numPOTotalSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPOTotalSalesTax.Size = New System.Drawing.Size(68, 20)
        Me.numPOTotalSalesTax.TabIndex = 12
        Me.numPOTotalSalesTax.Text = "$0"
        Me.numPOTotalSalesTax.TypeNumber = eTypeNumber.eCurrency
        Me.numPOTotalSalesTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(340, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Freight:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Part Total:"
        '
        'numPOTotalFreight
        '
        Me.numPOTotalFreight.Decimals = 0
        Me.numPOTotalFreight.Location = New System.Drawing.Point(384, 84)
        Me.numPOTotalFreight.Max = CType(999999999, Long)
        Me.numPOTotalFreight.Min = CType(-999999999, Long)
        Me.numPOTotalFreight.Name = "numPOTotalFreight"
        Me.numPOTotalFreight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPOTotalFreight.Size = New System.Drawing.Size(68, 20)
        Me.numPOTotalFreight.TabIndex = 14
        Me.numPOTotalFreight.Text = "$0"
        Me.numPOTotalFreight.TypeNumber = eTypeNumber.eCurrency
        Me.numPOTotalFreight.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numPOTotalPartCost
        '
        Me.numPOTotalPartCost.Decimals = 0
        Me.numPOTotalPartCost.Location = New System.Drawing.Point(80, 84)
        Me.numPOTotalPartCost.Max = CType(999999999, Long)
        Me.numPOTotalPartCost.Min = CType(-999999999, Long)
        Me.numPOTotalPartCost.Name = "numPOTotalPartCost"
        Me.numPOTotalPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPOTotalPartCost.Size = New System.Drawing.Size(68, 20)
        Me.numPOTotalPartCost.TabIndex = 10
        Me.numPOTotalPartCost.Text = "$0"
        Me.numPOTotalPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numPOTotalPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(356, 212)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 16)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Assistant Mgr:"
        '
        'lookAssistantManager
        '
        Me.lookAssistantManager.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookAssistantManager.Filter = ""
        Me.lookAssistantManager.Location = New System.Drawing.Point(432, 208)
        Me.lookAssistantManager.Name = "lookAssistantManager"
        Me.lookAssistantManager.PrimaryKey = 1
        Me.lookAssistantManager.SecurityID = 0
        Me.lookAssistantManager.Size = New System.Drawing.Size(208, 20)
        Me.lookAssistantManager.SortOrder = ""
        Me.lookAssistantManager.SystemID = 0
        Me.lookAssistantManager.TabIndex = 12
        Me.lookAssistantManager.TableName = ""
        Me.lookAssistantManager.Text = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(32, 268)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(31, 16)
        Me.Label21.TabIndex = 17
        Me.Label21.Text = "Note:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(356, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(432, 236)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName.TabIndex = 16
        Me.txtUserName.Text = ""
        Me.txtUserName.TrimLength = 30
        '
        'dReceivedDate
        '
        Me.dReceivedDate.Location = New System.Drawing.Point(128, 180)
        Me.dReceivedDate.Name = "dReceivedDate"
        Me.dReceivedDate.Size = New System.Drawing.Size(70, 20)
        Me.dReceivedDate.TabIndex = 6
        Me.dReceivedDate.Text = "FwDate2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 212)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Quality Control:"
        '
        'lookQualityControl
        '
        Me.lookQualityControl.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookQualityControl.Filter = ""
        Me.lookQualityControl.Location = New System.Drawing.Point(128, 208)
        Me.lookQualityControl.Name = "lookQualityControl"
        Me.lookQualityControl.PrimaryKey = 1
        Me.lookQualityControl.SecurityID = 0
        Me.lookQualityControl.Size = New System.Drawing.Size(208, 20)
        Me.lookQualityControl.SortOrder = ""
        Me.lookQualityControl.SystemID = 0
        Me.lookQualityControl.TabIndex = 10
        Me.lookQualityControl.TableName = ""
        Me.lookQualityControl.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Receipt Date:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(356, 180)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 16)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Shipping #:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(32, 156)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 16)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Transaction #:"
        '
        'txtShippingNumber
        '
        Me.txtShippingNumber.Location = New System.Drawing.Point(432, 176)
        Me.txtShippingNumber.Name = "txtShippingNumber"
        Me.txtShippingNumber.Size = New System.Drawing.Size(208, 20)
        Me.txtShippingNumber.TabIndex = 8
        Me.txtShippingNumber.Text = ""
        Me.txtShippingNumber.TrimLength = 30
        '
        'numTranNo
        '
        Me.numTranNo.Decimals = 0
        Me.numTranNo.Location = New System.Drawing.Point(128, 152)
        Me.numTranNo.Max = CType(999999999, Long)
        Me.numTranNo.Min = CType(-999999999, Long)
        Me.numTranNo.Name = "numTranNo"
        Me.numTranNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranNo.Size = New System.Drawing.Size(68, 20)
        Me.numTranNo.TabIndex = 2
        Me.numTranNo.Text = "$0"
        Me.numTranNo.TypeNumber = eTypeNumber.eCurrency
        Me.numTranNo.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dgParts
        '
        Me.dgParts.DataMember = ""
        Me.dgParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgParts.Location = New System.Drawing.Point(8, 8)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(648, 360)
        Me.dgParts.TabIndex = 15
        Me.dgParts.TabStop = False
        '
        'panelPartBrowse
        '
        Me.panelPartBrowse.Controls.Add(Me.dgParts)
        Me.panelPartBrowse.Location = New System.Drawing.Point(0, 28)
        Me.panelPartBrowse.Name = "panelPartBrowse"
        Me.panelPartBrowse.Size = New System.Drawing.Size(664, 380)
        Me.panelPartBrowse.TabIndex = 16
        '
        'panelPartInformation
        '
        Me.panelPartInformation.Controls.Add(Me.GroupBox4)
        Me.panelPartInformation.Controls.Add(Me.GroupBox2)
        Me.panelPartInformation.Controls.Add(Me.txtPartCode)
        Me.panelPartInformation.Controls.Add(Me.Label19)
        Me.panelPartInformation.Controls.Add(Me.Label33)
        Me.panelPartInformation.Controls.Add(Me.txtDescription)
        Me.panelPartInformation.Location = New System.Drawing.Point(0, 28)
        Me.panelPartInformation.Name = "panelPartInformation"
        Me.panelPartInformation.Size = New System.Drawing.Size(664, 380)
        Me.panelPartInformation.TabIndex = 18
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.numRecItemTotal)
        Me.GroupBox4.Controls.Add(Me.numRecPartCost)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.numQtyBackOrdered)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.chkRecTaxable)
        Me.GroupBox4.Controls.Add(Me.numRecQuantity)
        Me.GroupBox4.Controls.Add(Me.numRecSalesTax)
        Me.GroupBox4.Location = New System.Drawing.Point(24, 244)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(608, 112)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Received Information"
        '
        'numRecItemTotal
        '
        Me.numRecItemTotal.Decimals = 0
        Me.numRecItemTotal.Location = New System.Drawing.Point(496, 68)
        Me.numRecItemTotal.Max = CType(999999999, Long)
        Me.numRecItemTotal.Min = CType(-999999999, Long)
        Me.numRecItemTotal.Name = "numRecItemTotal"
        Me.numRecItemTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRecItemTotal.Size = New System.Drawing.Size(76, 20)
        Me.numRecItemTotal.TabIndex = 11
        Me.numRecItemTotal.Text = "$0"
        Me.numRecItemTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numRecItemTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numRecPartCost
        '
        Me.numRecPartCost.Decimals = 0
        Me.numRecPartCost.Location = New System.Drawing.Point(116, 68)
        Me.numRecPartCost.Max = CType(999999999, Long)
        Me.numRecPartCost.Min = CType(-999999999, Long)
        Me.numRecPartCost.Name = "numRecPartCost"
        Me.numRecPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRecPartCost.Size = New System.Drawing.Size(76, 20)
        Me.numRecPartCost.TabIndex = 7
        Me.numRecPartCost.Text = "$0"
        Me.numRecPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numRecPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(232, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 16)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Sales Tax:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(232, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 16)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Qty Backorded:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(436, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 16)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Item Total:"
        '
        'numQtyBackOrdered
        '
        Me.numQtyBackOrdered.Decimals = 0
        Me.numQtyBackOrdered.Location = New System.Drawing.Point(316, 36)
        Me.numQtyBackOrdered.Max = CType(999999999, Long)
        Me.numQtyBackOrdered.Min = CType(-999999999, Long)
        Me.numQtyBackOrdered.Name = "numQtyBackOrdered"
        Me.numQtyBackOrdered.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQtyBackOrdered.Size = New System.Drawing.Size(76, 20)
        Me.numQtyBackOrdered.TabIndex = 3
        Me.numQtyBackOrdered.Text = "$0"
        Me.numQtyBackOrdered.TypeNumber = eTypeNumber.eCurrency
        Me.numQtyBackOrdered.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(40, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Part Cost:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(436, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Taxable:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(40, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Qty Received:"
        '
        'chkRecTaxable
        '
        Me.chkRecTaxable.Location = New System.Drawing.Point(496, 36)
        Me.chkRecTaxable.Name = "chkRecTaxable"
        Me.chkRecTaxable.Size = New System.Drawing.Size(44, 16)
        Me.chkRecTaxable.TabIndex = 5
        Me.chkRecTaxable.Text = "Yes"
        '
        'numRecQuantity
        '
        Me.numRecQuantity.Decimals = 0
        Me.numRecQuantity.Location = New System.Drawing.Point(116, 36)
        Me.numRecQuantity.Max = CType(999999999, Long)
        Me.numRecQuantity.Min = CType(-999999999, Long)
        Me.numRecQuantity.Name = "numRecQuantity"
        Me.numRecQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRecQuantity.Size = New System.Drawing.Size(76, 20)
        Me.numRecQuantity.TabIndex = 1
        Me.numRecQuantity.Text = "$0"
        Me.numRecQuantity.TypeNumber = eTypeNumber.eCurrency
        Me.numRecQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numRecSalesTax
        '
        Me.numRecSalesTax.Decimals = 0
        Me.numRecSalesTax.Location = New System.Drawing.Point(316, 68)
        Me.numRecSalesTax.Max = CType(999999999, Long)
        Me.numRecSalesTax.Min = CType(-999999999, Long)
        Me.numRecSalesTax.Name = "numRecSalesTax"
        Me.numRecSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRecSalesTax.Size = New System.Drawing.Size(76, 20)
        Me.numRecSalesTax.TabIndex = 9
        Me.numRecSalesTax.Text = "$0"
        Me.numRecSalesTax.TypeNumber = eTypeNumber.eCurrency
        Me.numRecSalesTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.numPOItemSalesTax)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.numPOItemQuantity)
        Me.GroupBox2.Controls.Add(Me.numPOItemTotal)
        Me.GroupBox2.Controls.Add(Me.numPOItemPartCost)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.numQtyReceived)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(608, 112)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Purchase Order Information"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(436, 76)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(58, 16)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "Item Total:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label35.Location = New System.Drawing.Point(40, 76)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(54, 16)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "Part Cost:"
        '
        'numPOItemSalesTax
        '
        Me.numPOItemSalesTax.Decimals = 0
        Me.numPOItemSalesTax.Location = New System.Drawing.Point(316, 72)
        Me.numPOItemSalesTax.Max = CType(999999999, Long)
        Me.numPOItemSalesTax.Min = CType(-999999999, Long)
        Me.numPOItemSalesTax.Name = "numPOItemSalesTax"
        Me.numPOItemSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPOItemSalesTax.Size = New System.Drawing.Size(76, 20)
        Me.numPOItemSalesTax.TabIndex = 7
        Me.numPOItemSalesTax.Text = "$0"
        Me.numPOItemSalesTax.TypeNumber = eTypeNumber.eCurrency
        Me.numPOItemSalesTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(40, 44)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(50, 16)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Quantity:"
        '
        'numPOItemQuantity
        '
        Me.numPOItemQuantity.Decimals = 0
        Me.numPOItemQuantity.Location = New System.Drawing.Point(116, 40)
        Me.numPOItemQuantity.Max = CType(999999999, Long)
        Me.numPOItemQuantity.Min = CType(-999999999, Long)
        Me.numPOItemQuantity.Name = "numPOItemQuantity"
        Me.numPOItemQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPOItemQuantity.Size = New System.Drawing.Size(76, 20)
        Me.numPOItemQuantity.TabIndex = 1
        Me.numPOItemQuantity.Text = "$0"
        Me.numPOItemQuantity.TypeNumber = eTypeNumber.eCurrency
        Me.numPOItemQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numPOItemTotal
        '
        Me.numPOItemTotal.Decimals = 0
        Me.numPOItemTotal.Location = New System.Drawing.Point(496, 72)
        Me.numPOItemTotal.Max = CType(999999999, Long)
        Me.numPOItemTotal.Min = CType(-999999999, Long)
        Me.numPOItemTotal.Name = "numPOItemTotal"
        Me.numPOItemTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPOItemTotal.Size = New System.Drawing.Size(76, 20)
        Me.numPOItemTotal.TabIndex = 9
        Me.numPOItemTotal.Text = "$0"
        Me.numPOItemTotal.TypeNumber = eTypeNumber.eCurrency
        Me.numPOItemTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numPOItemPartCost
        '
        Me.numPOItemPartCost.Decimals = 0
        Me.numPOItemPartCost.Location = New System.Drawing.Point(116, 72)
        Me.numPOItemPartCost.Max = CType(999999999, Long)
        Me.numPOItemPartCost.Min = CType(-999999999, Long)
        Me.numPOItemPartCost.Name = "numPOItemPartCost"
        Me.numPOItemPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPOItemPartCost.Size = New System.Drawing.Size(76, 20)
        Me.numPOItemPartCost.TabIndex = 5
        Me.numPOItemPartCost.Text = "$0"
        Me.numPOItemPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numPOItemPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(232, 76)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(58, 16)
        Me.Label38.TabIndex = 6
        Me.Label38.Text = "Sales Tax:"
        '
        'numQtyReceived
        '
        Me.numQtyReceived.Decimals = 0
        Me.numQtyReceived.Location = New System.Drawing.Point(316, 40)
        Me.numQtyReceived.Max = CType(999999999, Long)
        Me.numQtyReceived.Min = CType(-999999999, Long)
        Me.numQtyReceived.Name = "numQtyReceived"
        Me.numQtyReceived.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQtyReceived.Size = New System.Drawing.Size(76, 20)
        Me.numQtyReceived.TabIndex = 3
        Me.numQtyReceived.Text = "$0"
        Me.numQtyReceived.TypeNumber = eTypeNumber.eCurrency
        Me.numQtyReceived.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(232, 44)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 16)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Qty Received:"
        '
        'txtPartCode
        '
        Me.txtPartCode.Location = New System.Drawing.Point(172, 24)
        Me.txtPartCode.Name = "txtPartCode"
        Me.txtPartCode.Size = New System.Drawing.Size(416, 20)
        Me.txtPartCode.TabIndex = 2
        Me.txtPartCode.Text = ""
        Me.txtPartCode.TrimLength = 30
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(104, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "Description:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(104, 28)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(58, 16)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "Part Code:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(172, 52)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(416, 36)
        Me.txtDescription.TabIndex = 4
        Me.txtDescription.Text = ""
        Me.txtDescription.TrimLength = 30
        '
        'frmReceivePO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(662, 407)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.panelVendorInformation)
        Me.Controls.Add(Me.panelPartInformation)
        Me.Controls.Add(Me.panelPartBrowse)
        Me.Name = "frmReceivePO"
        Me.Tag = "frmStandard"
        Me.panelButtons.ResumeLayout(False)
        Me.panelVendorInformation.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPartBrowse.ResumeLayout(False)
        Me.panelPartInformation.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
