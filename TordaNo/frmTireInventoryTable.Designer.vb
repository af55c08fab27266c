Partial Class frmTireInventoryTable
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.numTreadDepth = New FWControls.FWNumber
        Me.Label20 = New System.Windows.Forms.Label
        Me.numActualCPM = New FWControls.FWNumber
        Me.Label19 = New System.Windows.Forms.Label
        Me.numActualMiles = New FWControls.FWNumber
        Me.Label18 = New System.Windows.Forms.Label
        Me.numAnticipatedCPM = New FWControls.FWNumber
        Me.Label17 = New System.Windows.Forms.Label
        Me.numAnticipatedMiles = New FWControls.FWNumber
        Me.Label14 = New System.Windows.Forms.Label
        Me.numRetreadCost = New FWControls.FWNumber
        Me.Label13 = New System.Windows.Forms.Label
        Me.numNumberOfRetreads = New FWControls.FWNumber
        Me.Label12 = New System.Windows.Forms.Label
        Me.numFlatCost = New FWControls.FWNumber
        Me.Label11 = New System.Windows.Forms.Label
        Me.numNumberOfFlats = New FWControls.FWNumber
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.numStartDepth = New FWControls.FWNumber
        Me.Label25 = New System.Windows.Forms.Label
        Me.numEndDepth = New FWControls.FWNumber
        Me.tabTireInventory = New System.Windows.Forms.TabControl
        Me.tabInfo = New System.Windows.Forms.TabPage
        Me.Label21 = New System.Windows.Forms.Label
        Me.numWarrantyMiles = New FWControls.FWNumber
        Me.dWarrantyDate = New FWControls.FWDate
        Me.Label16 = New System.Windows.Forms.Label
        Me.numPurchasePrice = New FWControls.FWNumber
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dPurchaseDate = New FWControls.FWDate
        Me.dLastUpdate = New FWControls.FWDate
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.dDateScrapped = New FWControls.FWDate
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkMounted = New FWControls.FWCheckBox
        Me.lookTireManufacturer = New FWControls.FWLookUp
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtUnitStatus = New FWControls.FWTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lookTireLocation = New FWControls.FWLookUp
        Me.lookUnitID = New FWControls.FWLookUp
        Me.txtTireCode = New FWControls.FWTextBox
        Me.lookTireDefinition = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.tabStats = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblExcessWear = New System.Windows.Forms.Label
        Me.tabTireInventory.SuspendLayout()
        Me.tabInfo.SuspendLayout()
        Me.tabStats.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'numTreadDepth
        '
        Me.numTreadDepth.Decimals = 0
        Me.numTreadDepth.Location = New System.Drawing.Point(136, 24)
        Me.numTreadDepth.Max = 999999999
        Me.numTreadDepth.Min = -999999999
        Me.numTreadDepth.Name = "numTreadDepth"
        Me.numTreadDepth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTreadDepth.Size = New System.Drawing.Size(56, 20)
        Me.numTreadDepth.TabIndex = 1
        Me.numTreadDepth.Text = "$0"
        Me.numTreadDepth.TypeNumber = eTypeNumber.eCurrency
        Me.numTreadDepth.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(24, 28)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Current Depth:"
        '
        'numActualCPM
        '
        Me.numActualCPM.Decimals = 0
        Me.numActualCPM.Location = New System.Drawing.Point(388, 52)
        Me.numActualCPM.Max = 999999999
        Me.numActualCPM.Min = -999999999
        Me.numActualCPM.Name = "numActualCPM"
        Me.numActualCPM.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numActualCPM.Size = New System.Drawing.Size(84, 20)
        Me.numActualCPM.TabIndex = 7
        Me.numActualCPM.Text = "$0"
        Me.numActualCPM.TypeNumber = eTypeNumber.eCurrency
        Me.numActualCPM.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(292, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(67, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Actual CPM:"
        '
        'numActualMiles
        '
        Me.numActualMiles.Decimals = 0
        Me.numActualMiles.Location = New System.Drawing.Point(136, 52)
        Me.numActualMiles.Max = 999999999
        Me.numActualMiles.Min = -999999999
        Me.numActualMiles.Name = "numActualMiles"
        Me.numActualMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numActualMiles.Size = New System.Drawing.Size(84, 20)
        Me.numActualMiles.TabIndex = 5
        Me.numActualMiles.Text = "$0"
        Me.numActualMiles.TypeNumber = eTypeNumber.eCurrency
        Me.numActualMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 56)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Actual Miles:"
        '
        'numAnticipatedCPM
        '
        Me.numAnticipatedCPM.Decimals = 0
        Me.numAnticipatedCPM.Location = New System.Drawing.Point(388, 24)
        Me.numAnticipatedCPM.Max = 999999999
        Me.numAnticipatedCPM.Min = -999999999
        Me.numAnticipatedCPM.Name = "numAnticipatedCPM"
        Me.numAnticipatedCPM.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numAnticipatedCPM.Size = New System.Drawing.Size(84, 20)
        Me.numAnticipatedCPM.TabIndex = 3
        Me.numAnticipatedCPM.Text = "$0"
        Me.numAnticipatedCPM.TypeNumber = eTypeNumber.eCurrency
        Me.numAnticipatedCPM.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(292, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Anticipated CPM:"
        '
        'numAnticipatedMiles
        '
        Me.numAnticipatedMiles.Decimals = 0
        Me.numAnticipatedMiles.Location = New System.Drawing.Point(136, 24)
        Me.numAnticipatedMiles.Max = 999999999
        Me.numAnticipatedMiles.Min = -999999999
        Me.numAnticipatedMiles.Name = "numAnticipatedMiles"
        Me.numAnticipatedMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numAnticipatedMiles.Size = New System.Drawing.Size(84, 20)
        Me.numAnticipatedMiles.TabIndex = 1
        Me.numAnticipatedMiles.Text = "$0"
        Me.numAnticipatedMiles.TypeNumber = eTypeNumber.eCurrency
        Me.numAnticipatedMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(93, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Anticipated Miles:"
        '
        'numRetreadCost
        '
        Me.numRetreadCost.Decimals = 0
        Me.numRetreadCost.Location = New System.Drawing.Point(388, 52)
        Me.numRetreadCost.Max = 999999999
        Me.numRetreadCost.Min = -999999999
        Me.numRetreadCost.Name = "numRetreadCost"
        Me.numRetreadCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRetreadCost.Size = New System.Drawing.Size(84, 20)
        Me.numRetreadCost.TabIndex = 7
        Me.numRetreadCost.Text = "$0"
        Me.numRetreadCost.TypeNumber = eTypeNumber.eCurrency
        Me.numRetreadCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(296, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Retread Cost:"
        '
        'numNumberOfRetreads
        '
        Me.numNumberOfRetreads.Decimals = 0
        Me.numNumberOfRetreads.Location = New System.Drawing.Point(136, 52)
        Me.numNumberOfRetreads.Max = 999999999
        Me.numNumberOfRetreads.Min = -999999999
        Me.numNumberOfRetreads.Name = "numNumberOfRetreads"
        Me.numNumberOfRetreads.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNumberOfRetreads.Size = New System.Drawing.Size(84, 20)
        Me.numNumberOfRetreads.TabIndex = 5
        Me.numNumberOfRetreads.Text = "$0"
        Me.numNumberOfRetreads.TypeNumber = eTypeNumber.eCurrency
        Me.numNumberOfRetreads.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(109, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Number of Retreads:"
        '
        'numFlatCost
        '
        Me.numFlatCost.Decimals = 0
        Me.numFlatCost.Location = New System.Drawing.Point(388, 24)
        Me.numFlatCost.Max = 999999999
        Me.numFlatCost.Min = -999999999
        Me.numFlatCost.Name = "numFlatCost"
        Me.numFlatCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFlatCost.Size = New System.Drawing.Size(52, 20)
        Me.numFlatCost.TabIndex = 3
        Me.numFlatCost.Text = "$0"
        Me.numFlatCost.TypeNumber = eTypeNumber.eCurrency
        Me.numFlatCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(296, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Flat Cost:"
        '
        'numNumberOfFlats
        '
        Me.numNumberOfFlats.Decimals = 0
        Me.numNumberOfFlats.Location = New System.Drawing.Point(136, 24)
        Me.numNumberOfFlats.Max = 999999999
        Me.numNumberOfFlats.Min = -999999999
        Me.numNumberOfFlats.Name = "numNumberOfFlats"
        Me.numNumberOfFlats.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNumberOfFlats.Size = New System.Drawing.Size(52, 20)
        Me.numNumberOfFlats.TabIndex = 1
        Me.numNumberOfFlats.Text = "$0"
        Me.numNumberOfFlats.TypeNumber = eTypeNumber.eCurrency
        Me.numNumberOfFlats.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Number of Flats:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(24, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 13)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Start Depth:"
        '
        'numStartDepth
        '
        Me.numStartDepth.Decimals = 0
        Me.numStartDepth.Location = New System.Drawing.Point(136, 52)
        Me.numStartDepth.Max = 999999999
        Me.numStartDepth.Min = -999999999
        Me.numStartDepth.Name = "numStartDepth"
        Me.numStartDepth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStartDepth.Size = New System.Drawing.Size(56, 20)
        Me.numStartDepth.TabIndex = 3
        Me.numStartDepth.Text = "$0"
        Me.numStartDepth.TypeNumber = eTypeNumber.eCurrency
        Me.numStartDepth.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(296, 56)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(61, 13)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "End Depth:"
        '
        'numEndDepth
        '
        Me.numEndDepth.Decimals = 0
        Me.numEndDepth.Location = New System.Drawing.Point(388, 52)
        Me.numEndDepth.Max = 999999999
        Me.numEndDepth.Min = -999999999
        Me.numEndDepth.Name = "numEndDepth"
        Me.numEndDepth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numEndDepth.Size = New System.Drawing.Size(56, 20)
        Me.numEndDepth.TabIndex = 5
        Me.numEndDepth.Text = "$0"
        Me.numEndDepth.TypeNumber = eTypeNumber.eCurrency
        Me.numEndDepth.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabTireInventory
        '
        Me.tabTireInventory.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabInfo, Me.tabStats})
        Me.tabTireInventory.Location = New System.Drawing.Point(8, 8)
        Me.tabTireInventory.Name = "tabTireInventory"
        Me.tabTireInventory.SelectedIndex = 0
        Me.tabTireInventory.Size = New System.Drawing.Size(576, 332)
        Me.tabTireInventory.TabIndex = 0
        Me.tabTireInventory.TabStop = False
        '
        'tabInfo
        '
        Me.tabInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblExcessWear, Me.Label21, Me.numWarrantyMiles, Me.dWarrantyDate, Me.Label16, Me.numPurchasePrice, Me.Label8, Me.Label9, Me.dPurchaseDate, Me.dLastUpdate, Me.Label22, Me.Label15, Me.dDateScrapped, Me.Label4, Me.chkMounted, Me.lookTireManufacturer, Me.chkActive, Me.Label7, Me.txtUnitStatus, Me.Label6, Me.Label23, Me.Label1, Me.Label3, Me.Label5, Me.lookTireLocation, Me.lookUnitID, Me.txtTireCode, Me.lookTireDefinition, Me.Label2})
        Me.tabInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabInfo.Name = "tabInfo"
        Me.tabInfo.Size = New System.Drawing.Size(568, 306)
        Me.tabInfo.TabIndex = 0
        Me.tabInfo.Text = "Tire Information"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(348, 208)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 13)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "Warranty Miles:"
        '
        'numWarrantyMiles
        '
        Me.numWarrantyMiles.Decimals = 0
        Me.numWarrantyMiles.Location = New System.Drawing.Point(432, 204)
        Me.numWarrantyMiles.Max = 999999999
        Me.numWarrantyMiles.Min = -999999999
        Me.numWarrantyMiles.Name = "numWarrantyMiles"
        Me.numWarrantyMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWarrantyMiles.Size = New System.Drawing.Size(84, 20)
        Me.numWarrantyMiles.TabIndex = 23
        Me.numWarrantyMiles.Text = "$0"
        Me.numWarrantyMiles.TypeNumber = eTypeNumber.eCurrency
        Me.numWarrantyMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dWarrantyDate
        '
        Me.dWarrantyDate.Location = New System.Drawing.Point(124, 204)
        Me.dWarrantyDate.Name = "dWarrantyDate"
        Me.dWarrantyDate.Size = New System.Drawing.Size(70, 20)
        Me.dWarrantyDate.TabIndex = 21
        Me.dWarrantyDate.Text = "FwDate3"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 208)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Warranty Date:"
        '
        'numPurchasePrice
        '
        Me.numPurchasePrice.Decimals = 0
        Me.numPurchasePrice.Location = New System.Drawing.Point(432, 176)
        Me.numPurchasePrice.Max = 999999999
        Me.numPurchasePrice.Min = -999999999
        Me.numPurchasePrice.Name = "numPurchasePrice"
        Me.numPurchasePrice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPurchasePrice.Size = New System.Drawing.Size(84, 20)
        Me.numPurchasePrice.TabIndex = 19
        Me.numPurchasePrice.Text = "$0"
        Me.numPurchasePrice.TypeNumber = eTypeNumber.eCurrency
        Me.numPurchasePrice.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 180)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Purchase Date:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(348, 180)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Purchase Cost:"
        '
        'dPurchaseDate
        '
        Me.dPurchaseDate.Location = New System.Drawing.Point(124, 176)
        Me.dPurchaseDate.Name = "dPurchaseDate"
        Me.dPurchaseDate.Size = New System.Drawing.Size(70, 20)
        Me.dPurchaseDate.TabIndex = 17
        Me.dPurchaseDate.Text = "FwDate1"
        '
        'dLastUpdate
        '
        Me.dLastUpdate.Location = New System.Drawing.Point(432, 236)
        Me.dLastUpdate.Name = "dLastUpdate"
        Me.dLastUpdate.Size = New System.Drawing.Size(70, 20)
        Me.dLastUpdate.TabIndex = 27
        Me.dLastUpdate.Text = "FwDate2"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(24, 240)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(83, 13)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "Date Scrapped:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(348, 240)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 13)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "Last Update:"
        '
        'dDateScrapped
        '
        Me.dDateScrapped.Location = New System.Drawing.Point(124, 236)
        Me.dDateScrapped.Name = "dDateScrapped"
        Me.dDateScrapped.Size = New System.Drawing.Size(70, 20)
        Me.dDateScrapped.TabIndex = 25
        Me.dDateScrapped.Text = "FwDate4"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Tire Location:"
        '
        'chkMounted
        '
        Me.chkMounted.Location = New System.Drawing.Point(432, 88)
        Me.chkMounted.Name = "chkMounted"
        Me.chkMounted.Size = New System.Drawing.Size(52, 20)
        Me.chkMounted.TabIndex = 11
        Me.chkMounted.Text = "Yes"
        '
        'lookTireManufacturer
        '
        Me.lookTireManufacturer.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTireManufacturer.Filter = ""
        Me.lookTireManufacturer.Location = New System.Drawing.Point(124, 144)
        Me.lookTireManufacturer.Name = "lookTireManufacturer"
        Me.lookTireManufacturer.PrimaryKey = 1
        Me.lookTireManufacturer.Size = New System.Drawing.Size(208, 20)
        Me.lookTireManufacturer.SortOrder = ""
        Me.lookTireManufacturer.TabIndex = 15
        Me.lookTireManufacturer.TableName = ""
        Me.lookTireManufacturer.Text = ""
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(432, 28)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 20)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Tire Manufacturer:"
        '
        'txtUnitStatus
        '
        Me.txtUnitStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUnitStatus.Enabled = False
        Me.txtUnitStatus.Location = New System.Drawing.Point(432, 56)
        Me.txtUnitStatus.Name = "txtUnitStatus"
        Me.txtUnitStatus.Size = New System.Drawing.Size(116, 20)
        Me.txtUnitStatus.TabIndex = 7
        Me.txtUnitStatus.Text = ""
        Me.txtUnitStatus.TrimLength = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Tire Definition:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(348, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(38, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Active:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tire Code:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(348, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Mounted:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(348, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Unit Status:"
        '
        'lookTireLocation
        '
        Me.lookTireLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTireLocation.Filter = ""
        Me.lookTireLocation.Location = New System.Drawing.Point(124, 88)
        Me.lookTireLocation.Name = "lookTireLocation"
        Me.lookTireLocation.PrimaryKey = 1
        Me.lookTireLocation.Size = New System.Drawing.Size(208, 20)
        Me.lookTireLocation.SortOrder = ""
        Me.lookTireLocation.TabIndex = 9
        Me.lookTireLocation.TableName = ""
        Me.lookTireLocation.Text = ""
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Filter = ""
        Me.lookUnitID.Location = New System.Drawing.Point(124, 56)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.Size = New System.Drawing.Size(104, 20)
        Me.lookUnitID.SortOrder = ""
        Me.lookUnitID.TabIndex = 5
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'txtTireCode
        '
        Me.txtTireCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTireCode.Enabled = False
        Me.txtTireCode.Location = New System.Drawing.Point(124, 28)
        Me.txtTireCode.Name = "txtTireCode"
        Me.txtTireCode.Size = New System.Drawing.Size(104, 20)
        Me.txtTireCode.TabIndex = 1
        Me.txtTireCode.Text = ""
        Me.txtTireCode.TrimLength = 30
        '
        'lookTireDefinition
        '
        Me.lookTireDefinition.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTireDefinition.Filter = ""
        Me.lookTireDefinition.Location = New System.Drawing.Point(124, 116)
        Me.lookTireDefinition.Name = "lookTireDefinition"
        Me.lookTireDefinition.PrimaryKey = 1
        Me.lookTireDefinition.Size = New System.Drawing.Size(208, 20)
        Me.lookTireDefinition.SortOrder = ""
        Me.lookTireDefinition.TabIndex = 13
        Me.lookTireDefinition.TableName = ""
        Me.lookTireDefinition.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Unit ID:"
        '
        'tabStats
        '
        Me.tabStats.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabStats.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox3, Me.GroupBox2, Me.GroupBox1})
        Me.tabStats.Location = New System.Drawing.Point(4, 22)
        Me.tabStats.Name = "tabStats"
        Me.tabStats.Size = New System.Drawing.Size(568, 306)
        Me.tabStats.TabIndex = 1
        Me.tabStats.Text = "Statistics"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label12, Me.numFlatCost, Me.Label11, Me.numNumberOfFlats, Me.Label10, Me.numRetreadCost, Me.Label13, Me.numNumberOfRetreads})
        Me.GroupBox3.Location = New System.Drawing.Point(28, 208)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(516, 84)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Flats && Retreads"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.numStartDepth, Me.Label24, Me.numTreadDepth, Me.Label20, Me.Label25, Me.numEndDepth})
        Me.GroupBox2.Location = New System.Drawing.Point(28, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(516, 84)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tread Depth"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.numAnticipatedMiles, Me.numActualCPM, Me.Label19, Me.numActualMiles, Me.Label18, Me.numAnticipatedCPM, Me.Label14, Me.Label17})
        Me.GroupBox1.Location = New System.Drawing.Point(28, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(516, 84)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Miles"
        '
        'lblExcessWear
        '
        Me.lblExcessWear.BackColor = System.Drawing.Color.Red
        Me.lblExcessWear.Location = New System.Drawing.Point(20, 268)
        Me.lblExcessWear.Name = "lblExcessWear"
        Me.lblExcessWear.Size = New System.Drawing.Size(536, 20)
        Me.lblExcessWear.TabIndex = 28
        Me.lblExcessWear.Text = "Excess Wear Warning"
        Me.lblExcessWear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblExcessWear.Visible = False
        '
        'frmTireInventoryTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(590, 347)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabTireInventory})
        Me.Name = "frmTireInventoryTable"
        Me.Tag = "frmStandard"
        Me.tabTireInventory.ResumeLayout(False)
        Me.tabInfo.ResumeLayout(False)
        Me.tabStats.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents numTreadDepth As FWControls.FWNumber
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents numActualCPM As FWControls.FWNumber
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents numActualMiles As FWControls.FWNumber
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents numAnticipatedCPM As FWControls.FWNumber
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numAnticipatedMiles As FWControls.FWNumber
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numRetreadCost As FWControls.FWNumber
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numNumberOfRetreads As FWControls.FWNumber
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numFlatCost As FWControls.FWNumber
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numNumberOfFlats As FWControls.FWNumber
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents tabInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabStats As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkMounted As FWControls.FWCheckBox
    Friend WithEvents lookTireManufacturer As FWControls.FWLookUp
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtUnitStatus As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lookTireLocation As FWControls.FWLookUp
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents txtTireCode As FWControls.FWTextBox
    Friend WithEvents lookTireDefinition As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dLastUpdate As FWControls.FWDate
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dDateScrapped As FWControls.FWDate
    Friend WithEvents numPurchasePrice As FWControls.FWNumber
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dPurchaseDate As FWControls.FWDate
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents numWarrantyMiles As FWControls.FWNumber
    Friend WithEvents dWarrantyDate As FWControls.FWDate
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents numStartDepth As FWControls.FWNumber
    Friend WithEvents numEndDepth As FWControls.FWNumber
    Friend WithEvents tabTireInventory As System.Windows.Forms.TabControl
    Friend WithEvents lblExcessWear As System.Windows.Forms.Label
End Class
