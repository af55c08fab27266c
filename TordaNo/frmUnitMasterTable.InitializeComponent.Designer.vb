Partial Class frmUnitMasterTable
    Inherits TordaNo.frmStandard

    Friend WithEvents tabUnitMaster As System.Windows.Forms.TabControl
    Friend WithEvents tabUnitInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabAcquisition As System.Windows.Forms.TabPage
    Friend WithEvents tabInsurance As System.Windows.Forms.TabPage
    Friend WithEvents tabUserDefinedFields As System.Windows.Forms.TabPage
    Friend WithEvents lblUserName4 As System.Windows.Forms.Label
    Friend WithEvents lblUserName3 As System.Windows.Forms.Label
    Friend WithEvents lblUserName2 As System.Windows.Forms.Label
    Friend WithEvents lblUserName1 As System.Windows.Forms.Label
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUnitID As FWControls.FWTextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabUnitMaster = New System.Windows.Forms.TabControl()
        Me.tabUnitInfo = New System.Windows.Forms.TabPage()
        Me.chkCompanyOwned = New FWControls.FWCheckBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lookCustomer = New FWControls.FWLookUp()
        Me.txtModelYear = New FWControls.FWTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lookTaxCode = New FWControls.FWLookUp()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lookEmployeeCode = New FWControls.FWLookUp()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lookPMGroupCode = New FWControls.FWLookUp()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lookClassCode = New FWControls.FWLookUp()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lookLocationCode = New FWControls.FWLookUp()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lookDepartmentCode = New FWControls.FWLookUp()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lookManufacturerCode = New FWControls.FWLookUp()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lookModelCode = New FWControls.FWLookUp()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTitleState = New FWControls.FWTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTitleNumber = New FWControls.FWTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVINNumber = New FWControls.FWTextBox()
        Me.tabSpecs = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lookRearTireSize = New FWControls.FWLookUp()
        Me.lookFrontTireSize = New FWControls.FWLookUp()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.numRearAxleGVW = New FWControls.FWNumber()
        Me.numFrontAxleGVW = New FWControls.FWNumber()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.numUnitHeight = New FWControls.FWNumber()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.numUnitLength = New FWControls.FWNumber()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.numUnitWidth = New FWControls.FWNumber()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.numNVW = New FWControls.FWNumber()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.numGVW = New FWControls.FWNumber()
        Me.tabFuelMeters = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtFuelCard = New FWControls.FWTextBox()
        Me.chkFuelTaxReport = New FWControls.FWCheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbNormalUse = New FWControls.FWComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbPrimaryMeter = New FWControls.FWComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lookTypeFuel = New FWControls.FWLookUp()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dFuelMeterDate = New FWControls.FWDate()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.dOtherMeterDate = New FWControls.FWDate()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.dHourMeterDate = New FWControls.FWDate()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.dOdometerDate = New FWControls.FWDate()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.numFuelMeterID = New FWControls.FWNumber()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.numOtherMeterID = New FWControls.FWNumber()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.numHourMeterID = New FWControls.FWNumber()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.numOdometerID = New FWControls.FWNumber()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.numLastOtherMeter = New FWControls.FWNumber()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.numLastHourMeter = New FWControls.FWNumber()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.numLastOdometer = New FWControls.FWNumber()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.numLastFuelMeter = New FWControls.FWNumber()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tabAcquisition = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.numSalePrice = New FWControls.FWNumber()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.dSaleDate = New FWControls.FWDate()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.numMarketValue = New FWControls.FWNumber()
        Me.numOrigionalMeter = New FWControls.FWNumber()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lookDealer = New FWControls.FWLookUp()
        Me.numPayment = New FWControls.FWNumber()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.numResidualValue = New FWControls.FWNumber()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.numPurchasePrice = New FWControls.FWNumber()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.numTerm = New FWControls.FWNumber()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.dPurchaseDate = New FWControls.FWDate()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.chkLeased = New FWControls.FWCheckBox()
        Me.tabInsurance = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.numExtendedWarrantyHourMeter = New FWControls.FWNumber()
        Me.dExtendedWarrantyExpiration = New FWControls.FWDate()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.numExtendedWarrantyOdometer = New FWControls.FWNumber()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.numStandardWarrantyHourMeter = New FWControls.FWNumber()
        Me.dStandardWarrantyExpiration = New FWControls.FWDate()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.numStandardWarrantyOdometer = New FWControls.FWNumber()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.dInsuranceExpiration = New FWControls.FWDate()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtPolicyNumber = New FWControls.FWTextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.numInsurancePremium = New FWControls.FWNumber()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lookInsurance = New FWControls.FWLookUp()
        Me.tabUserDefinedFields = New System.Windows.Forms.TabPage()
        Me.txtUserDefined9 = New FWControls.FWTextBox()
        Me.txtUserDefined8 = New FWControls.FWTextBox()
        Me.txtUserDefined7 = New FWControls.FWTextBox()
        Me.txtUserDefined6 = New FWControls.FWTextBox()
        Me.txtUserDefined5 = New FWControls.FWTextBox()
        Me.txtUserDefined4 = New FWControls.FWTextBox()
        Me.txtUserDefined3 = New FWControls.FWTextBox()
        Me.txtUserDefined2 = New FWControls.FWTextBox()
        Me.lblUserName9 = New System.Windows.Forms.Label()
        Me.lblUserName8 = New System.Windows.Forms.Label()
        Me.lblUserName7 = New System.Windows.Forms.Label()
        Me.lblUserName6 = New System.Windows.Forms.Label()
        Me.lblUserName5 = New System.Windows.Forms.Label()
        Me.lblUserName4 = New System.Windows.Forms.Label()
        Me.lblUserName3 = New System.Windows.Forms.Label()
        Me.lblUserName2 = New System.Windows.Forms.Label()
        Me.txtUserDefined1 = New FWControls.FWTextBox()
        Me.lblUserName1 = New System.Windows.Forms.Label()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.txtNotes = New FWControls.FWNotes()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lookUnitStatus = New FWControls.FWLookUp()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUnitID = New FWControls.FWTextBox()
        Me.chkActive = New FWControls.FWCheckBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.btnTickler = New System.Windows.Forms.Button()
        Me.btnCharges = New System.Windows.Forms.Button()
        Me.btnPMSched = New System.Windows.Forms.Button()
        Me.btnPictures = New System.Windows.Forms.Button()
        Me.btnParts = New System.Windows.Forms.Button()
        Me.btnMeters = New System.Windows.Forms.Button()
        Me.btnLicense = New System.Windows.Forms.Button()
        Me.btnComponents = New System.Windows.Forms.Button()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.lookContractNo = New FWControls.FWLookUp()
        Me.tabUnitMaster.SuspendLayout()
        Me.tabUnitInfo.SuspendLayout()
        Me.tabSpecs.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabFuelMeters.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabAcquisition.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tabInsurance.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.tabUserDefinedFields.SuspendLayout()
        Me.tabNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabUnitMaster
        '
        Me.tabUnitMaster.Controls.Add(Me.tabUnitInfo)
        Me.tabUnitMaster.Controls.Add(Me.tabSpecs)
        Me.tabUnitMaster.Controls.Add(Me.tabFuelMeters)
        Me.tabUnitMaster.Controls.Add(Me.tabAcquisition)
        Me.tabUnitMaster.Controls.Add(Me.tabInsurance)
        Me.tabUnitMaster.Controls.Add(Me.tabUserDefinedFields)
        Me.tabUnitMaster.Controls.Add(Me.tabNotes)
        Me.tabUnitMaster.Location = New System.Drawing.Point(12, 76)
        Me.tabUnitMaster.Name = "tabUnitMaster"
        Me.tabUnitMaster.SelectedIndex = 0
        Me.tabUnitMaster.Size = New System.Drawing.Size(632, 300)
        Me.tabUnitMaster.TabIndex = 6
        Me.tabUnitMaster.TabStop = False
        '
        'tabUnitInfo
        '
        Me.tabUnitInfo.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.tabUnitInfo.Controls.Add(Me.chkCompanyOwned)
        Me.tabUnitInfo.Controls.Add(Me.Label55)
        Me.tabUnitInfo.Controls.Add(Me.Label42)
        Me.tabUnitInfo.Controls.Add(Me.lookCustomer)
        Me.tabUnitInfo.Controls.Add(Me.txtModelYear)
        Me.tabUnitInfo.Controls.Add(Me.Label14)
        Me.tabUnitInfo.Controls.Add(Me.lookTaxCode)
        Me.tabUnitInfo.Controls.Add(Me.Label12)
        Me.tabUnitInfo.Controls.Add(Me.lookEmployeeCode)
        Me.tabUnitInfo.Controls.Add(Me.Label13)
        Me.tabUnitInfo.Controls.Add(Me.lookPMGroupCode)
        Me.tabUnitInfo.Controls.Add(Me.Label10)
        Me.tabUnitInfo.Controls.Add(Me.lookClassCode)
        Me.tabUnitInfo.Controls.Add(Me.Label11)
        Me.tabUnitInfo.Controls.Add(Me.lookLocationCode)
        Me.tabUnitInfo.Controls.Add(Me.Label8)
        Me.tabUnitInfo.Controls.Add(Me.lookDepartmentCode)
        Me.tabUnitInfo.Controls.Add(Me.Label9)
        Me.tabUnitInfo.Controls.Add(Me.lookManufacturerCode)
        Me.tabUnitInfo.Controls.Add(Me.Label7)
        Me.tabUnitInfo.Controls.Add(Me.Label6)
        Me.tabUnitInfo.Controls.Add(Me.lookModelCode)
        Me.tabUnitInfo.Controls.Add(Me.Label5)
        Me.tabUnitInfo.Controls.Add(Me.txtTitleState)
        Me.tabUnitInfo.Controls.Add(Me.Label4)
        Me.tabUnitInfo.Controls.Add(Me.txtTitleNumber)
        Me.tabUnitInfo.Controls.Add(Me.Label3)
        Me.tabUnitInfo.Controls.Add(Me.txtVINNumber)
        Me.tabUnitInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabUnitInfo.Name = "tabUnitInfo"
        Me.tabUnitInfo.Size = New System.Drawing.Size(624, 274)
        Me.tabUnitInfo.TabIndex = 0
        Me.tabUnitInfo.Text = "Unit Information"
        '
        'chkCompanyOwned
        '
        Me.chkCompanyOwned.Location = New System.Drawing.Point(96, 224)
        Me.chkCompanyOwned.Name = "chkCompanyOwned"
        Me.chkCompanyOwned.Size = New System.Drawing.Size(52, 16)
        Me.chkCompanyOwned.TabIndex = 25
        Me.chkCompanyOwned.Text = "Yes"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label55.Location = New System.Drawing.Point(20, 224)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(43, 16)
        Me.Label55.TabIndex = 24
        Me.Label55.Text = "Owned:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label42.Location = New System.Drawing.Point(332, 224)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(56, 16)
        Me.Label42.TabIndex = 26
        Me.Label42.Text = "Customer:"
        '
        'lookCustomer
        '
        Me.lookCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookCustomer.Filter = ""
        Me.lookCustomer.Location = New System.Drawing.Point(400, 220)
        Me.lookCustomer.Name = "lookCustomer"
        Me.lookCustomer.PrimaryKey = 1
        Me.lookCustomer.SecurityID = 0
        Me.lookCustomer.Size = New System.Drawing.Size(208, 20)
        Me.lookCustomer.SortOrder = ""
        Me.lookCustomer.SystemID = 0
        Me.lookCustomer.TabIndex = 27
        Me.lookCustomer.TableName = ""
        Me.lookCustomer.Text = ""
        '
        'txtModelYear
        '
        Me.txtModelYear.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtModelYear.Enabled = False
        Me.txtModelYear.Location = New System.Drawing.Point(400, 108)
        Me.txtModelYear.Name = "txtModelYear"
        Me.txtModelYear.Size = New System.Drawing.Size(92, 20)
        Me.txtModelYear.TabIndex = 11
        Me.txtModelYear.Text = ""
        Me.txtModelYear.TrimLength = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label14.Location = New System.Drawing.Point(20, 196)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Tax Code:"
        '
        'lookTaxCode
        '
        Me.lookTaxCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTaxCode.Filter = ""
        Me.lookTaxCode.Location = New System.Drawing.Point(96, 192)
        Me.lookTaxCode.Name = "lookTaxCode"
        Me.lookTaxCode.PrimaryKey = 1
        Me.lookTaxCode.SecurityID = 0
        Me.lookTaxCode.Size = New System.Drawing.Size(208, 20)
        Me.lookTaxCode.SortOrder = ""
        Me.lookTaxCode.SystemID = 0
        Me.lookTaxCode.TabIndex = 21
        Me.lookTaxCode.TableName = ""
        Me.lookTaxCode.Text = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label12.Location = New System.Drawing.Point(332, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 16)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Employee:"
        '
        'lookEmployeeCode
        '
        Me.lookEmployeeCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookEmployeeCode.Filter = ""
        Me.lookEmployeeCode.Location = New System.Drawing.Point(400, 164)
        Me.lookEmployeeCode.Name = "lookEmployeeCode"
        Me.lookEmployeeCode.PrimaryKey = 1
        Me.lookEmployeeCode.SecurityID = 0
        Me.lookEmployeeCode.Size = New System.Drawing.Size(208, 20)
        Me.lookEmployeeCode.SortOrder = ""
        Me.lookEmployeeCode.SystemID = 0
        Me.lookEmployeeCode.TabIndex = 19
        Me.lookEmployeeCode.TableName = ""
        Me.lookEmployeeCode.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label13.Location = New System.Drawing.Point(332, 196)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 16)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "PM Group:"
        '
        'lookPMGroupCode
        '
        Me.lookPMGroupCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPMGroupCode.Filter = ""
        Me.lookPMGroupCode.Location = New System.Drawing.Point(400, 192)
        Me.lookPMGroupCode.Name = "lookPMGroupCode"
        Me.lookPMGroupCode.PrimaryKey = 1
        Me.lookPMGroupCode.SecurityID = 0
        Me.lookPMGroupCode.Size = New System.Drawing.Size(208, 20)
        Me.lookPMGroupCode.SortOrder = ""
        Me.lookPMGroupCode.SystemID = 0
        Me.lookPMGroupCode.TabIndex = 23
        Me.lookPMGroupCode.TableName = ""
        Me.lookPMGroupCode.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 16)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Class Code:"
        '
        'lookClassCode
        '
        Me.lookClassCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookClassCode.Filter = ""
        Me.lookClassCode.Location = New System.Drawing.Point(96, 136)
        Me.lookClassCode.Name = "lookClassCode"
        Me.lookClassCode.PrimaryKey = 1
        Me.lookClassCode.SecurityID = 0
        Me.lookClassCode.Size = New System.Drawing.Size(208, 20)
        Me.lookClassCode.SortOrder = ""
        Me.lookClassCode.SystemID = 0
        Me.lookClassCode.TabIndex = 13
        Me.lookClassCode.TableName = ""
        Me.lookClassCode.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label11.Location = New System.Drawing.Point(20, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 16)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Location:"
        '
        'lookLocationCode
        '
        Me.lookLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLocationCode.Filter = ""
        Me.lookLocationCode.Location = New System.Drawing.Point(96, 164)
        Me.lookLocationCode.Name = "lookLocationCode"
        Me.lookLocationCode.PrimaryKey = 1
        Me.lookLocationCode.SecurityID = 0
        Me.lookLocationCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLocationCode.SortOrder = ""
        Me.lookLocationCode.SystemID = 0
        Me.lookLocationCode.TabIndex = 17
        Me.lookLocationCode.TableName = ""
        Me.lookLocationCode.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label8.Location = New System.Drawing.Point(332, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 16)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Department:"
        '
        'lookDepartmentCode
        '
        Me.lookDepartmentCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookDepartmentCode.Filter = ""
        Me.lookDepartmentCode.Location = New System.Drawing.Point(400, 136)
        Me.lookDepartmentCode.Name = "lookDepartmentCode"
        Me.lookDepartmentCode.PrimaryKey = 1
        Me.lookDepartmentCode.SecurityID = 0
        Me.lookDepartmentCode.Size = New System.Drawing.Size(208, 20)
        Me.lookDepartmentCode.SortOrder = ""
        Me.lookDepartmentCode.SystemID = 0
        Me.lookDepartmentCode.TabIndex = 15
        Me.lookDepartmentCode.TableName = ""
        Me.lookDepartmentCode.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 84)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Manufacturer:"
        '
        'lookManufacturerCode
        '
        Me.lookManufacturerCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookManufacturerCode.Filter = ""
        Me.lookManufacturerCode.Location = New System.Drawing.Point(96, 80)
        Me.lookManufacturerCode.Name = "lookManufacturerCode"
        Me.lookManufacturerCode.PrimaryKey = 1
        Me.lookManufacturerCode.SecurityID = 0
        Me.lookManufacturerCode.Size = New System.Drawing.Size(208, 20)
        Me.lookManufacturerCode.SortOrder = ""
        Me.lookManufacturerCode.SystemID = 0
        Me.lookManufacturerCode.TabIndex = 7
        Me.lookManufacturerCode.TableName = ""
        Me.lookManufacturerCode.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label7.Location = New System.Drawing.Point(332, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Model Year:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Model Code:"
        '
        'lookModelCode
        '
        Me.lookModelCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookModelCode.Filter = ""
        Me.lookModelCode.Location = New System.Drawing.Point(96, 108)
        Me.lookModelCode.Name = "lookModelCode"
        Me.lookModelCode.PrimaryKey = 1
        Me.lookModelCode.SecurityID = 0
        Me.lookModelCode.Size = New System.Drawing.Size(208, 20)
        Me.lookModelCode.SortOrder = ""
        Me.lookModelCode.SystemID = 0
        Me.lookModelCode.TabIndex = 9
        Me.lookModelCode.TableName = ""
        Me.lookModelCode.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label5.Location = New System.Drawing.Point(332, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Title State:"
        '
        'txtTitleState
        '
        Me.txtTitleState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTitleState.Enabled = False
        Me.txtTitleState.Location = New System.Drawing.Point(400, 52)
        Me.txtTitleState.Name = "txtTitleState"
        Me.txtTitleState.Size = New System.Drawing.Size(92, 20)
        Me.txtTitleState.TabIndex = 5
        Me.txtTitleState.Text = ""
        Me.txtTitleState.TrimLength = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Title Number:"
        '
        'txtTitleNumber
        '
        Me.txtTitleNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTitleNumber.Enabled = False
        Me.txtTitleNumber.Location = New System.Drawing.Point(96, 52)
        Me.txtTitleNumber.Name = "txtTitleNumber"
        Me.txtTitleNumber.Size = New System.Drawing.Size(208, 20)
        Me.txtTitleNumber.TabIndex = 3
        Me.txtTitleNumber.Text = ""
        Me.txtTitleNumber.TrimLength = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "VIN Number:"
        '
        'txtVINNumber
        '
        Me.txtVINNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVINNumber.Enabled = False
        Me.txtVINNumber.Location = New System.Drawing.Point(96, 24)
        Me.txtVINNumber.Name = "txtVINNumber"
        Me.txtVINNumber.Size = New System.Drawing.Size(208, 20)
        Me.txtVINNumber.TabIndex = 1
        Me.txtVINNumber.Text = ""
        Me.txtVINNumber.TrimLength = 30
        '
        'tabSpecs
        '
        Me.tabSpecs.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.tabSpecs.Controls.Add(Me.GroupBox10)
        Me.tabSpecs.Controls.Add(Me.GroupBox3)
        Me.tabSpecs.Controls.Add(Me.GroupBox4)
        Me.tabSpecs.Location = New System.Drawing.Point(4, 22)
        Me.tabSpecs.Name = "tabSpecs"
        Me.tabSpecs.Size = New System.Drawing.Size(624, 274)
        Me.tabSpecs.TabIndex = 1
        Me.tabSpecs.Text = "Specifications"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label30)
        Me.GroupBox10.Controls.Add(Me.lookRearTireSize)
        Me.GroupBox10.Controls.Add(Me.lookFrontTireSize)
        Me.GroupBox10.Controls.Add(Me.Label28)
        Me.GroupBox10.Controls.Add(Me.numRearAxleGVW)
        Me.GroupBox10.Controls.Add(Me.numFrontAxleGVW)
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.Label34)
        Me.GroupBox10.Location = New System.Drawing.Point(24, 168)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(576, 88)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Axles && Tires"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label30.Location = New System.Drawing.Point(252, 60)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(80, 16)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Rear Tire Size:"
        '
        'lookRearTireSize
        '
        Me.lookRearTireSize.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookRearTireSize.Filter = ""
        Me.lookRearTireSize.Location = New System.Drawing.Point(340, 56)
        Me.lookRearTireSize.Name = "lookRearTireSize"
        Me.lookRearTireSize.PrimaryKey = 1
        Me.lookRearTireSize.SecurityID = 0
        Me.lookRearTireSize.Size = New System.Drawing.Size(208, 20)
        Me.lookRearTireSize.SortOrder = ""
        Me.lookRearTireSize.SystemID = 0
        Me.lookRearTireSize.TabIndex = 7
        Me.lookRearTireSize.TableName = ""
        Me.lookRearTireSize.Text = ""
        '
        'lookFrontTireSize
        '
        Me.lookFrontTireSize.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFrontTireSize.Filter = ""
        Me.lookFrontTireSize.Location = New System.Drawing.Point(340, 28)
        Me.lookFrontTireSize.Name = "lookFrontTireSize"
        Me.lookFrontTireSize.PrimaryKey = 1
        Me.lookFrontTireSize.SecurityID = 0
        Me.lookFrontTireSize.Size = New System.Drawing.Size(208, 20)
        Me.lookFrontTireSize.SortOrder = ""
        Me.lookFrontTireSize.SystemID = 0
        Me.lookFrontTireSize.TabIndex = 3
        Me.lookFrontTireSize.TableName = ""
        Me.lookFrontTireSize.Text = ""
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label28.Location = New System.Drawing.Point(16, 60)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(87, 16)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Rear Axle GVW:"
        '
        'numRearAxleGVW
        '
        Me.numRearAxleGVW.Decimals = 0
        Me.numRearAxleGVW.Location = New System.Drawing.Point(108, 56)
        Me.numRearAxleGVW.Max = 999999999L
        Me.numRearAxleGVW.Min = -999999999L
        Me.numRearAxleGVW.Name = "numRearAxleGVW"
        Me.numRearAxleGVW.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRearAxleGVW.Size = New System.Drawing.Size(76, 20)
        Me.numRearAxleGVW.TabIndex = 5
        Me.numRearAxleGVW.Text = "$0"
        Me.numRearAxleGVW.TypeNumber = eTypeNumber.eCurrency
        Me.numRearAxleGVW.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numFrontAxleGVW
        '
        Me.numFrontAxleGVW.Decimals = 0
        Me.numFrontAxleGVW.Location = New System.Drawing.Point(108, 28)
        Me.numFrontAxleGVW.Max = 999999999L
        Me.numFrontAxleGVW.Min = -999999999L
        Me.numFrontAxleGVW.Name = "numFrontAxleGVW"
        Me.numFrontAxleGVW.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFrontAxleGVW.Size = New System.Drawing.Size(76, 20)
        Me.numFrontAxleGVW.TabIndex = 1
        Me.numFrontAxleGVW.Text = "$0"
        Me.numFrontAxleGVW.TypeNumber = eTypeNumber.eCurrency
        Me.numFrontAxleGVW.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label33.Location = New System.Drawing.Point(16, 32)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 16)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Front Axle GVW:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label34.Location = New System.Drawing.Point(252, 32)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(81, 16)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "Front Tire Size:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.numUnitHeight)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.numUnitLength)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.numUnitWidth)
        Me.GroupBox3.Location = New System.Drawing.Point(24, 88)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(576, 60)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Size Information:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label27.Location = New System.Drawing.Point(400, 32)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(63, 16)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "Unit Height:"
        '
        'numUnitHeight
        '
        Me.numUnitHeight.Decimals = 0
        Me.numUnitHeight.Location = New System.Drawing.Point(468, 28)
        Me.numUnitHeight.Max = 999999999L
        Me.numUnitHeight.Min = -999999999L
        Me.numUnitHeight.Name = "numUnitHeight"
        Me.numUnitHeight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numUnitHeight.Size = New System.Drawing.Size(76, 20)
        Me.numUnitHeight.TabIndex = 5
        Me.numUnitHeight.Text = "$0"
        Me.numUnitHeight.TypeNumber = eTypeNumber.eCurrency
        Me.numUnitHeight.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label25.Location = New System.Drawing.Point(16, 32)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(65, 16)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Unit Length:"
        '
        'numUnitLength
        '
        Me.numUnitLength.Decimals = 0
        Me.numUnitLength.Location = New System.Drawing.Point(108, 28)
        Me.numUnitLength.Max = 999999999L
        Me.numUnitLength.Min = -999999999L
        Me.numUnitLength.Name = "numUnitLength"
        Me.numUnitLength.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numUnitLength.Size = New System.Drawing.Size(76, 20)
        Me.numUnitLength.TabIndex = 1
        Me.numUnitLength.Text = "$0"
        Me.numUnitLength.TypeNumber = eTypeNumber.eCurrency
        Me.numUnitLength.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label26.Location = New System.Drawing.Point(216, 32)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(60, 16)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Unit Width:"
        '
        'numUnitWidth
        '
        Me.numUnitWidth.Decimals = 0
        Me.numUnitWidth.Location = New System.Drawing.Point(280, 28)
        Me.numUnitWidth.Max = 999999999L
        Me.numUnitWidth.Min = -999999999L
        Me.numUnitWidth.Name = "numUnitWidth"
        Me.numUnitWidth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numUnitWidth.Size = New System.Drawing.Size(76, 20)
        Me.numUnitWidth.TabIndex = 3
        Me.numUnitWidth.Text = "$0"
        Me.numUnitWidth.TypeNumber = eTypeNumber.eCurrency
        Me.numUnitWidth.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.numNVW)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.numGVW)
        Me.GroupBox4.Location = New System.Drawing.Point(24, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(576, 60)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Weight Information"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label23.Location = New System.Drawing.Point(216, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(34, 16)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "NVW:"
        '
        'numNVW
        '
        Me.numNVW.Decimals = 0
        Me.numNVW.Location = New System.Drawing.Point(280, 28)
        Me.numNVW.Max = 999999999L
        Me.numNVW.Min = -999999999L
        Me.numNVW.Name = "numNVW"
        Me.numNVW.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNVW.Size = New System.Drawing.Size(76, 20)
        Me.numNVW.TabIndex = 3
        Me.numNVW.Text = "$0"
        Me.numNVW.TypeNumber = eTypeNumber.eCurrency
        Me.numNVW.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label24.Location = New System.Drawing.Point(16, 32)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(34, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "GVW:"
        '
        'numGVW
        '
        Me.numGVW.Decimals = 0
        Me.numGVW.Location = New System.Drawing.Point(108, 28)
        Me.numGVW.Max = 999999999L
        Me.numGVW.Min = -999999999L
        Me.numGVW.Name = "numGVW"
        Me.numGVW.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numGVW.Size = New System.Drawing.Size(76, 20)
        Me.numGVW.TabIndex = 1
        Me.numGVW.Text = "$0"
        Me.numGVW.TypeNumber = eTypeNumber.eCurrency
        Me.numGVW.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabFuelMeters
        '
        Me.tabFuelMeters.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.tabFuelMeters.Controls.Add(Me.GroupBox1)
        Me.tabFuelMeters.Controls.Add(Me.GroupBox2)
        Me.tabFuelMeters.Location = New System.Drawing.Point(4, 22)
        Me.tabFuelMeters.Name = "tabFuelMeters"
        Me.tabFuelMeters.Size = New System.Drawing.Size(624, 274)
        Me.tabFuelMeters.TabIndex = 8
        Me.tabFuelMeters.Text = "Fuel & Meters"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label65)
        Me.GroupBox1.Controls.Add(Me.lookContractNo)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtFuelCard)
        Me.GroupBox1.Controls.Add(Me.chkFuelTaxReport)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cmbNormalUse)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.cmbPrimaryMeter)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.lookTypeFuel)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 156)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 104)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fuel Information"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label32.Location = New System.Drawing.Point(16, 80)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(88, 16)
        Me.Label32.TabIndex = 8
        Me.Label32.Text = "Fuel Tax Report:"
        '
        'txtFuelCard
        '
        Me.txtFuelCard.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFuelCard.Location = New System.Drawing.Point(460, 72)
        Me.txtFuelCard.Name = "txtFuelCard"
        Me.txtFuelCard.Size = New System.Drawing.Size(92, 20)
        Me.txtFuelCard.TabIndex = 11
        Me.txtFuelCard.Text = ""
        Me.txtFuelCard.TrimLength = 30
        '
        'chkFuelTaxReport
        '
        Me.chkFuelTaxReport.Location = New System.Drawing.Point(124, 80)
        Me.chkFuelTaxReport.Name = "chkFuelTaxReport"
        Me.chkFuelTaxReport.Size = New System.Drawing.Size(48, 16)
        Me.chkFuelTaxReport.TabIndex = 9
        Me.chkFuelTaxReport.Text = "Yes"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label18.Location = New System.Drawing.Point(380, 76)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 16)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Fuel Card:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label17.Location = New System.Drawing.Point(380, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 16)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Normal Use:"
        '
        'cmbNormalUse
        '
        Me.cmbNormalUse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNormalUse.Location = New System.Drawing.Point(460, 44)
        Me.cmbNormalUse.Name = "cmbNormalUse"
        Me.cmbNormalUse.Size = New System.Drawing.Size(96, 21)
        Me.cmbNormalUse.TabIndex = 7
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label16.Location = New System.Drawing.Point(380, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 16)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Primary Meter:"
        '
        'cmbPrimaryMeter
        '
        Me.cmbPrimaryMeter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrimaryMeter.Location = New System.Drawing.Point(460, 16)
        Me.cmbPrimaryMeter.Name = "cmbPrimaryMeter"
        Me.cmbPrimaryMeter.Size = New System.Drawing.Size(96, 21)
        Me.cmbPrimaryMeter.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Type Fuel Code:"
        '
        'lookTypeFuel
        '
        Me.lookTypeFuel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTypeFuel.Filter = ""
        Me.lookTypeFuel.Location = New System.Drawing.Point(124, 20)
        Me.lookTypeFuel.Name = "lookTypeFuel"
        Me.lookTypeFuel.PrimaryKey = 1
        Me.lookTypeFuel.SecurityID = 0
        Me.lookTypeFuel.Size = New System.Drawing.Size(208, 20)
        Me.lookTypeFuel.SortOrder = ""
        Me.lookTypeFuel.SystemID = 0
        Me.lookTypeFuel.TabIndex = 1
        Me.lookTypeFuel.TableName = ""
        Me.lookTypeFuel.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dFuelMeterDate)
        Me.GroupBox2.Controls.Add(Me.Label63)
        Me.GroupBox2.Controls.Add(Me.dOtherMeterDate)
        Me.GroupBox2.Controls.Add(Me.Label62)
        Me.GroupBox2.Controls.Add(Me.dHourMeterDate)
        Me.GroupBox2.Controls.Add(Me.Label61)
        Me.GroupBox2.Controls.Add(Me.dOdometerDate)
        Me.GroupBox2.Controls.Add(Me.Label60)
        Me.GroupBox2.Controls.Add(Me.numFuelMeterID)
        Me.GroupBox2.Controls.Add(Me.Label59)
        Me.GroupBox2.Controls.Add(Me.numOtherMeterID)
        Me.GroupBox2.Controls.Add(Me.Label58)
        Me.GroupBox2.Controls.Add(Me.numHourMeterID)
        Me.GroupBox2.Controls.Add(Me.Label57)
        Me.GroupBox2.Controls.Add(Me.numOdometerID)
        Me.GroupBox2.Controls.Add(Me.Label56)
        Me.GroupBox2.Controls.Add(Me.numLastOtherMeter)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.numLastHourMeter)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.numLastOdometer)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.numLastFuelMeter)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(576, 136)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Last Meters:"
        '
        'dFuelMeterDate
        '
        Me.dFuelMeterDate.Location = New System.Drawing.Point(272, 104)
        Me.dFuelMeterDate.Name = "dFuelMeterDate"
        Me.dFuelMeterDate.Size = New System.Drawing.Size(70, 20)
        Me.dFuelMeterDate.TabIndex = 21
        Me.dFuelMeterDate.Text = ""
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label63.Location = New System.Drawing.Point(208, 108)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(58, 16)
        Me.Label63.TabIndex = 20
        Me.Label63.Text = "Start Date:"
        '
        'dOtherMeterDate
        '
        Me.dOtherMeterDate.Location = New System.Drawing.Point(272, 76)
        Me.dOtherMeterDate.Name = "dOtherMeterDate"
        Me.dOtherMeterDate.Size = New System.Drawing.Size(70, 20)
        Me.dOtherMeterDate.TabIndex = 15
        Me.dOtherMeterDate.Text = ""
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label62.Location = New System.Drawing.Point(208, 80)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(58, 16)
        Me.Label62.TabIndex = 14
        Me.Label62.Text = "Start Date:"
        '
        'dHourMeterDate
        '
        Me.dHourMeterDate.Location = New System.Drawing.Point(272, 48)
        Me.dHourMeterDate.Name = "dHourMeterDate"
        Me.dHourMeterDate.Size = New System.Drawing.Size(70, 20)
        Me.dHourMeterDate.TabIndex = 9
        Me.dHourMeterDate.Text = ""
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label61.Location = New System.Drawing.Point(208, 52)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(58, 16)
        Me.Label61.TabIndex = 8
        Me.Label61.Text = "Start Date:"
        '
        'dOdometerDate
        '
        Me.dOdometerDate.Location = New System.Drawing.Point(272, 20)
        Me.dOdometerDate.Name = "dOdometerDate"
        Me.dOdometerDate.Size = New System.Drawing.Size(70, 20)
        Me.dOdometerDate.TabIndex = 3
        Me.dOdometerDate.Text = ""
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label60.Location = New System.Drawing.Point(208, 24)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(58, 16)
        Me.Label60.TabIndex = 2
        Me.Label60.Text = "Start Date:"
        '
        'numFuelMeterID
        '
        Me.numFuelMeterID.Decimals = 0
        Me.numFuelMeterID.Location = New System.Drawing.Point(112, 104)
        Me.numFuelMeterID.Max = 999999999L
        Me.numFuelMeterID.Min = -999999999L
        Me.numFuelMeterID.Name = "numFuelMeterID"
        Me.numFuelMeterID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFuelMeterID.Size = New System.Drawing.Size(44, 20)
        Me.numFuelMeterID.TabIndex = 19
        Me.numFuelMeterID.Text = "$0"
        Me.numFuelMeterID.TypeNumber = eTypeNumber.eCurrency
        Me.numFuelMeterID.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label59.Location = New System.Drawing.Point(16, 80)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(77, 16)
        Me.Label59.TabIndex = 12
        Me.Label59.Text = "Other Meter #:"
        '
        'numOtherMeterID
        '
        Me.numOtherMeterID.Decimals = 0
        Me.numOtherMeterID.Location = New System.Drawing.Point(112, 76)
        Me.numOtherMeterID.Max = 999999999L
        Me.numOtherMeterID.Min = -999999999L
        Me.numOtherMeterID.Name = "numOtherMeterID"
        Me.numOtherMeterID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOtherMeterID.Size = New System.Drawing.Size(44, 20)
        Me.numOtherMeterID.TabIndex = 13
        Me.numOtherMeterID.Text = "$0"
        Me.numOtherMeterID.TypeNumber = eTypeNumber.eCurrency
        Me.numOtherMeterID.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label58.Location = New System.Drawing.Point(16, 108)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(71, 16)
        Me.Label58.TabIndex = 18
        Me.Label58.Text = "Fuel Meter #:"
        '
        'numHourMeterID
        '
        Me.numHourMeterID.Decimals = 0
        Me.numHourMeterID.Location = New System.Drawing.Point(112, 48)
        Me.numHourMeterID.Max = 999999999L
        Me.numHourMeterID.Min = -999999999L
        Me.numHourMeterID.Name = "numHourMeterID"
        Me.numHourMeterID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHourMeterID.Size = New System.Drawing.Size(44, 20)
        Me.numHourMeterID.TabIndex = 7
        Me.numHourMeterID.Text = "$0"
        Me.numHourMeterID.TypeNumber = eTypeNumber.eCurrency
        Me.numHourMeterID.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label57.Location = New System.Drawing.Point(16, 52)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(73, 16)
        Me.Label57.TabIndex = 6
        Me.Label57.Text = "Hour Meter #:"
        '
        'numOdometerID
        '
        Me.numOdometerID.Decimals = 0
        Me.numOdometerID.Location = New System.Drawing.Point(112, 20)
        Me.numOdometerID.Max = 999999999L
        Me.numOdometerID.Min = -999999999L
        Me.numOdometerID.Name = "numOdometerID"
        Me.numOdometerID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOdometerID.Size = New System.Drawing.Size(44, 20)
        Me.numOdometerID.TabIndex = 1
        Me.numOdometerID.Text = "$0"
        Me.numOdometerID.TypeNumber = eTypeNumber.eCurrency
        Me.numOdometerID.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label56.Location = New System.Drawing.Point(16, 24)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(67, 16)
        Me.Label56.TabIndex = 0
        Me.Label56.Text = "Odometer #:"
        '
        'numLastOtherMeter
        '
        Me.numLastOtherMeter.Decimals = 2
        Me.numLastOtherMeter.Location = New System.Drawing.Point(460, 76)
        Me.numLastOtherMeter.Max = 999999999L
        Me.numLastOtherMeter.Min = -999999999L
        Me.numLastOtherMeter.Name = "numLastOtherMeter"
        Me.numLastOtherMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastOtherMeter.Size = New System.Drawing.Size(76, 20)
        Me.numLastOtherMeter.TabIndex = 17
        Me.numLastOtherMeter.Text = "$0.00"
        Me.numLastOtherMeter.TypeNumber = eTypeNumber.eCurrency
        Me.numLastOtherMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label22.Location = New System.Drawing.Point(364, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(92, 16)
        Me.Label22.TabIndex = 16
        Me.Label22.Text = "Last Other Meter:"
        '
        'numLastHourMeter
        '
        Me.numLastHourMeter.Decimals = 2
        Me.numLastHourMeter.Location = New System.Drawing.Point(460, 48)
        Me.numLastHourMeter.Max = 999999999L
        Me.numLastHourMeter.Min = -999999999L
        Me.numLastHourMeter.Name = "numLastHourMeter"
        Me.numLastHourMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastHourMeter.Size = New System.Drawing.Size(76, 20)
        Me.numLastHourMeter.TabIndex = 11
        Me.numLastHourMeter.Text = "$0.00"
        Me.numLastHourMeter.TypeNumber = eTypeNumber.eCurrency
        Me.numLastHourMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label20.Location = New System.Drawing.Point(364, 52)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 16)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Last Hour Meter:"
        '
        'numLastOdometer
        '
        Me.numLastOdometer.Decimals = 2
        Me.numLastOdometer.Location = New System.Drawing.Point(460, 20)
        Me.numLastOdometer.Max = 999999999L
        Me.numLastOdometer.Min = -999999999L
        Me.numLastOdometer.Name = "numLastOdometer"
        Me.numLastOdometer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastOdometer.Size = New System.Drawing.Size(76, 20)
        Me.numLastOdometer.TabIndex = 5
        Me.numLastOdometer.Text = "$0.00"
        Me.numLastOdometer.TypeNumber = eTypeNumber.eCurrency
        Me.numLastOdometer.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label19.Location = New System.Drawing.Point(364, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 16)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Last Odometer:"
        '
        'numLastFuelMeter
        '
        Me.numLastFuelMeter.Decimals = 2
        Me.numLastFuelMeter.Location = New System.Drawing.Point(460, 104)
        Me.numLastFuelMeter.Max = 999999999L
        Me.numLastFuelMeter.Min = -999999999L
        Me.numLastFuelMeter.Name = "numLastFuelMeter"
        Me.numLastFuelMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastFuelMeter.Size = New System.Drawing.Size(76, 20)
        Me.numLastFuelMeter.TabIndex = 23
        Me.numLastFuelMeter.Text = "$0.00"
        Me.numLastFuelMeter.TypeNumber = eTypeNumber.eCurrency
        Me.numLastFuelMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label21.Location = New System.Drawing.Point(364, 108)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(86, 16)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "Last Fuel Meter:"
        '
        'tabAcquisition
        '
        Me.tabAcquisition.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.tabAcquisition.Controls.Add(Me.GroupBox6)
        Me.tabAcquisition.Controls.Add(Me.GroupBox5)
        Me.tabAcquisition.Location = New System.Drawing.Point(4, 22)
        Me.tabAcquisition.Name = "tabAcquisition"
        Me.tabAcquisition.Size = New System.Drawing.Size(624, 274)
        Me.tabAcquisition.TabIndex = 2
        Me.tabAcquisition.Text = "Acquisition"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.numSalePrice)
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Controls.Add(Me.dSaleDate)
        Me.GroupBox6.Controls.Add(Me.Label43)
        Me.GroupBox6.Location = New System.Drawing.Point(24, 208)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(576, 52)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Disposal"
        '
        'numSalePrice
        '
        Me.numSalePrice.Decimals = 0
        Me.numSalePrice.Location = New System.Drawing.Point(468, 20)
        Me.numSalePrice.Max = 999999999L
        Me.numSalePrice.Min = -999999999L
        Me.numSalePrice.Name = "numSalePrice"
        Me.numSalePrice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numSalePrice.Size = New System.Drawing.Size(76, 20)
        Me.numSalePrice.TabIndex = 3
        Me.numSalePrice.Text = "$0"
        Me.numSalePrice.TypeNumber = eTypeNumber.eCurrency
        Me.numSalePrice.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label44.Location = New System.Drawing.Point(384, 24)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(59, 16)
        Me.Label44.TabIndex = 2
        Me.Label44.Text = "Sale Price:"
        '
        'dSaleDate
        '
        Me.dSaleDate.Location = New System.Drawing.Point(116, 20)
        Me.dSaleDate.Name = "dSaleDate"
        Me.dSaleDate.Size = New System.Drawing.Size(70, 20)
        Me.dSaleDate.TabIndex = 1
        Me.dSaleDate.Text = ""
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label43.Location = New System.Drawing.Point(20, 24)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(57, 16)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Sale Date:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label41)
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Controls.Add(Me.numMarketValue)
        Me.GroupBox5.Controls.Add(Me.numOrigionalMeter)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.lookDealer)
        Me.GroupBox5.Controls.Add(Me.numPayment)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.numResidualValue)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.numPurchasePrice)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.numTerm)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.dPurchaseDate)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.chkLeased)
        Me.GroupBox5.Location = New System.Drawing.Point(24, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(576, 188)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Acquisition"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label41.Location = New System.Drawing.Point(384, 160)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(74, 16)
        Me.Label41.TabIndex = 16
        Me.Label41.Text = "Market Value:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label40.Location = New System.Drawing.Point(20, 160)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(79, 16)
        Me.Label40.TabIndex = 14
        Me.Label40.Text = "Original Meter:"
        '
        'numMarketValue
        '
        Me.numMarketValue.Decimals = 0
        Me.numMarketValue.Location = New System.Drawing.Point(468, 156)
        Me.numMarketValue.Max = 999999999L
        Me.numMarketValue.Min = -999999999L
        Me.numMarketValue.Name = "numMarketValue"
        Me.numMarketValue.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMarketValue.Size = New System.Drawing.Size(76, 20)
        Me.numMarketValue.TabIndex = 17
        Me.numMarketValue.Text = "$0"
        Me.numMarketValue.TypeNumber = eTypeNumber.eCurrency
        Me.numMarketValue.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numOrigionalMeter
        '
        Me.numOrigionalMeter.Decimals = 0
        Me.numOrigionalMeter.Location = New System.Drawing.Point(116, 156)
        Me.numOrigionalMeter.Max = 999999999L
        Me.numOrigionalMeter.Min = -999999999L
        Me.numOrigionalMeter.Name = "numOrigionalMeter"
        Me.numOrigionalMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOrigionalMeter.Size = New System.Drawing.Size(76, 20)
        Me.numOrigionalMeter.TabIndex = 15
        Me.numOrigionalMeter.Text = "$0"
        Me.numOrigionalMeter.TypeNumber = eTypeNumber.eCurrency
        Me.numOrigionalMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label39.Location = New System.Drawing.Point(20, 132)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(41, 16)
        Me.Label39.TabIndex = 12
        Me.Label39.Text = "Dealer:"
        '
        'lookDealer
        '
        Me.lookDealer.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookDealer.Filter = ""
        Me.lookDealer.Location = New System.Drawing.Point(116, 128)
        Me.lookDealer.Name = "lookDealer"
        Me.lookDealer.PrimaryKey = 1
        Me.lookDealer.SecurityID = 0
        Me.lookDealer.Size = New System.Drawing.Size(208, 20)
        Me.lookDealer.SortOrder = ""
        Me.lookDealer.SystemID = 0
        Me.lookDealer.TabIndex = 13
        Me.lookDealer.TableName = ""
        Me.lookDealer.Text = ""
        '
        'numPayment
        '
        Me.numPayment.Decimals = 0
        Me.numPayment.Location = New System.Drawing.Point(116, 100)
        Me.numPayment.Max = 999999999L
        Me.numPayment.Min = -999999999L
        Me.numPayment.Name = "numPayment"
        Me.numPayment.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPayment.Size = New System.Drawing.Size(76, 20)
        Me.numPayment.TabIndex = 11
        Me.numPayment.Text = "$0"
        Me.numPayment.TypeNumber = eTypeNumber.eCurrency
        Me.numPayment.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label38.Location = New System.Drawing.Point(20, 104)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(52, 16)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = "Payment:"
        '
        'numResidualValue
        '
        Me.numResidualValue.Decimals = 0
        Me.numResidualValue.Location = New System.Drawing.Point(468, 72)
        Me.numResidualValue.Max = 999999999L
        Me.numResidualValue.Min = -999999999L
        Me.numResidualValue.Name = "numResidualValue"
        Me.numResidualValue.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numResidualValue.Size = New System.Drawing.Size(76, 20)
        Me.numResidualValue.TabIndex = 9
        Me.numResidualValue.Text = "$0"
        Me.numResidualValue.TypeNumber = eTypeNumber.eCurrency
        Me.numResidualValue.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label37.Location = New System.Drawing.Point(384, 76)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(84, 16)
        Me.Label37.TabIndex = 8
        Me.Label37.Text = "Residual Value:"
        '
        'numPurchasePrice
        '
        Me.numPurchasePrice.Decimals = 0
        Me.numPurchasePrice.Location = New System.Drawing.Point(116, 72)
        Me.numPurchasePrice.Max = 999999999L
        Me.numPurchasePrice.Min = -999999999L
        Me.numPurchasePrice.Name = "numPurchasePrice"
        Me.numPurchasePrice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPurchasePrice.Size = New System.Drawing.Size(76, 20)
        Me.numPurchasePrice.TabIndex = 7
        Me.numPurchasePrice.Text = "$0"
        Me.numPurchasePrice.TypeNumber = eTypeNumber.eCurrency
        Me.numPurchasePrice.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label36.Location = New System.Drawing.Point(20, 76)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(84, 16)
        Me.Label36.TabIndex = 6
        Me.Label36.Text = "Purchase Price:"
        '
        'numTerm
        '
        Me.numTerm.Decimals = 0
        Me.numTerm.Location = New System.Drawing.Point(468, 44)
        Me.numTerm.Max = 999999999L
        Me.numTerm.Min = -999999999L
        Me.numTerm.Name = "numTerm"
        Me.numTerm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTerm.Size = New System.Drawing.Size(76, 20)
        Me.numTerm.TabIndex = 5
        Me.numTerm.Text = "$0"
        Me.numTerm.TypeNumber = eTypeNumber.eCurrency
        Me.numTerm.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label35.Location = New System.Drawing.Point(384, 48)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(34, 16)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "Term:"
        '
        'dPurchaseDate
        '
        Me.dPurchaseDate.Location = New System.Drawing.Point(116, 44)
        Me.dPurchaseDate.Name = "dPurchaseDate"
        Me.dPurchaseDate.Size = New System.Drawing.Size(70, 20)
        Me.dPurchaseDate.TabIndex = 3
        Me.dPurchaseDate.Text = ""
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label31.Location = New System.Drawing.Point(20, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(82, 16)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Purchase Date:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label29.Location = New System.Drawing.Point(20, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(44, 16)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Leased:"
        '
        'chkLeased
        '
        Me.chkLeased.Location = New System.Drawing.Point(116, 20)
        Me.chkLeased.Name = "chkLeased"
        Me.chkLeased.Size = New System.Drawing.Size(48, 16)
        Me.chkLeased.TabIndex = 1
        Me.chkLeased.Text = "Yes"
        '
        'tabInsurance
        '
        Me.tabInsurance.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.tabInsurance.Controls.Add(Me.GroupBox9)
        Me.tabInsurance.Controls.Add(Me.GroupBox8)
        Me.tabInsurance.Controls.Add(Me.GroupBox7)
        Me.tabInsurance.Location = New System.Drawing.Point(4, 22)
        Me.tabInsurance.Name = "tabInsurance"
        Me.tabInsurance.Size = New System.Drawing.Size(624, 274)
        Me.tabInsurance.TabIndex = 3
        Me.tabInsurance.Text = "Insurance && Warranty"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label52)
        Me.GroupBox9.Controls.Add(Me.numExtendedWarrantyHourMeter)
        Me.GroupBox9.Controls.Add(Me.dExtendedWarrantyExpiration)
        Me.GroupBox9.Controls.Add(Me.Label53)
        Me.GroupBox9.Controls.Add(Me.Label54)
        Me.GroupBox9.Controls.Add(Me.numExtendedWarrantyOdometer)
        Me.GroupBox9.Location = New System.Drawing.Point(24, 204)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(576, 52)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Extended Warranty"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label52.Location = New System.Drawing.Point(372, 24)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(102, 16)
        Me.Label52.TabIndex = 4
        Me.Label52.Text = "Ending Hour Meter:"
        '
        'numExtendedWarrantyHourMeter
        '
        Me.numExtendedWarrantyHourMeter.Decimals = 0
        Me.numExtendedWarrantyHourMeter.Enabled = False
        Me.numExtendedWarrantyHourMeter.Location = New System.Drawing.Point(476, 20)
        Me.numExtendedWarrantyHourMeter.Max = 999999999L
        Me.numExtendedWarrantyHourMeter.Min = -999999999L
        Me.numExtendedWarrantyHourMeter.Name = "numExtendedWarrantyHourMeter"
        Me.numExtendedWarrantyHourMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numExtendedWarrantyHourMeter.Size = New System.Drawing.Size(76, 20)
        Me.numExtendedWarrantyHourMeter.TabIndex = 5
        Me.numExtendedWarrantyHourMeter.Text = "$0"
        Me.numExtendedWarrantyHourMeter.TypeNumber = eTypeNumber.eCurrency
        Me.numExtendedWarrantyHourMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dExtendedWarrantyExpiration
        '
        Me.dExtendedWarrantyExpiration.Enabled = False
        Me.dExtendedWarrantyExpiration.Location = New System.Drawing.Point(104, 20)
        Me.dExtendedWarrantyExpiration.Name = "dExtendedWarrantyExpiration"
        Me.dExtendedWarrantyExpiration.Size = New System.Drawing.Size(70, 20)
        Me.dExtendedWarrantyExpiration.TabIndex = 1
        Me.dExtendedWarrantyExpiration.Text = ""
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label53.Location = New System.Drawing.Point(184, 24)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(96, 16)
        Me.Label53.TabIndex = 2
        Me.Label53.Text = "Ending Odometer:"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label54.Location = New System.Drawing.Point(12, 24)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(85, 16)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "Expiration Date:"
        '
        'numExtendedWarrantyOdometer
        '
        Me.numExtendedWarrantyOdometer.Decimals = 0
        Me.numExtendedWarrantyOdometer.Enabled = False
        Me.numExtendedWarrantyOdometer.Location = New System.Drawing.Point(284, 20)
        Me.numExtendedWarrantyOdometer.Max = 999999999L
        Me.numExtendedWarrantyOdometer.Min = -999999999L
        Me.numExtendedWarrantyOdometer.Name = "numExtendedWarrantyOdometer"
        Me.numExtendedWarrantyOdometer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numExtendedWarrantyOdometer.Size = New System.Drawing.Size(76, 20)
        Me.numExtendedWarrantyOdometer.TabIndex = 3
        Me.numExtendedWarrantyOdometer.Text = "$0"
        Me.numExtendedWarrantyOdometer.TypeNumber = eTypeNumber.eCurrency
        Me.numExtendedWarrantyOdometer.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label51)
        Me.GroupBox8.Controls.Add(Me.numStandardWarrantyHourMeter)
        Me.GroupBox8.Controls.Add(Me.dStandardWarrantyExpiration)
        Me.GroupBox8.Controls.Add(Me.Label49)
        Me.GroupBox8.Controls.Add(Me.Label50)
        Me.GroupBox8.Controls.Add(Me.numStandardWarrantyOdometer)
        Me.GroupBox8.Location = New System.Drawing.Point(24, 132)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(576, 52)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Standard Warranty"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label51.Location = New System.Drawing.Point(372, 24)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(102, 16)
        Me.Label51.TabIndex = 4
        Me.Label51.Text = "Ending Hour Meter:"
        '
        'numStandardWarrantyHourMeter
        '
        Me.numStandardWarrantyHourMeter.Decimals = 0
        Me.numStandardWarrantyHourMeter.Location = New System.Drawing.Point(476, 20)
        Me.numStandardWarrantyHourMeter.Max = 999999999L
        Me.numStandardWarrantyHourMeter.Min = -999999999L
        Me.numStandardWarrantyHourMeter.Name = "numStandardWarrantyHourMeter"
        Me.numStandardWarrantyHourMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStandardWarrantyHourMeter.Size = New System.Drawing.Size(76, 20)
        Me.numStandardWarrantyHourMeter.TabIndex = 5
        Me.numStandardWarrantyHourMeter.Text = "$0"
        Me.numStandardWarrantyHourMeter.TypeNumber = eTypeNumber.eCurrency
        Me.numStandardWarrantyHourMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dStandardWarrantyExpiration
        '
        Me.dStandardWarrantyExpiration.Location = New System.Drawing.Point(104, 20)
        Me.dStandardWarrantyExpiration.Name = "dStandardWarrantyExpiration"
        Me.dStandardWarrantyExpiration.Size = New System.Drawing.Size(70, 20)
        Me.dStandardWarrantyExpiration.TabIndex = 1
        Me.dStandardWarrantyExpiration.Text = ""
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label49.Location = New System.Drawing.Point(184, 24)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(96, 16)
        Me.Label49.TabIndex = 2
        Me.Label49.Text = "Ending Odometer:"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label50.Location = New System.Drawing.Point(12, 24)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(85, 16)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "Expiration Date:"
        '
        'numStandardWarrantyOdometer
        '
        Me.numStandardWarrantyOdometer.Decimals = 0
        Me.numStandardWarrantyOdometer.Location = New System.Drawing.Point(280, 20)
        Me.numStandardWarrantyOdometer.Max = 999999999L
        Me.numStandardWarrantyOdometer.Min = -999999999L
        Me.numStandardWarrantyOdometer.Name = "numStandardWarrantyOdometer"
        Me.numStandardWarrantyOdometer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStandardWarrantyOdometer.Size = New System.Drawing.Size(76, 20)
        Me.numStandardWarrantyOdometer.TabIndex = 3
        Me.numStandardWarrantyOdometer.Text = "$0"
        Me.numStandardWarrantyOdometer.TypeNumber = eTypeNumber.eCurrency
        Me.numStandardWarrantyOdometer.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.dInsuranceExpiration)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.txtPolicyNumber)
        Me.GroupBox7.Controls.Add(Me.Label45)
        Me.GroupBox7.Controls.Add(Me.Label46)
        Me.GroupBox7.Controls.Add(Me.numInsurancePremium)
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.lookInsurance)
        Me.GroupBox7.Location = New System.Drawing.Point(24, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(576, 108)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Insurance Info."
        '
        'dInsuranceExpiration
        '
        Me.dInsuranceExpiration.Location = New System.Drawing.Point(104, 76)
        Me.dInsuranceExpiration.Name = "dInsuranceExpiration"
        Me.dInsuranceExpiration.Size = New System.Drawing.Size(70, 20)
        Me.dInsuranceExpiration.TabIndex = 5
        Me.dInsuranceExpiration.Text = ""
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label48.Location = New System.Drawing.Point(12, 52)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(81, 16)
        Me.Label48.TabIndex = 2
        Me.Label48.Text = "Policy Number:"
        '
        'txtPolicyNumber
        '
        Me.txtPolicyNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPolicyNumber.Enabled = False
        Me.txtPolicyNumber.Location = New System.Drawing.Point(104, 48)
        Me.txtPolicyNumber.Name = "txtPolicyNumber"
        Me.txtPolicyNumber.Size = New System.Drawing.Size(206, 20)
        Me.txtPolicyNumber.TabIndex = 3
        Me.txtPolicyNumber.Text = ""
        Me.txtPolicyNumber.TrimLength = 30
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label45.Location = New System.Drawing.Point(372, 80)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 16)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Premium:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label46.Location = New System.Drawing.Point(12, 80)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(85, 16)
        Me.Label46.TabIndex = 4
        Me.Label46.Text = "Expiration Date:"
        '
        'numInsurancePremium
        '
        Me.numInsurancePremium.Decimals = 0
        Me.numInsurancePremium.Location = New System.Drawing.Point(476, 76)
        Me.numInsurancePremium.Max = 999999999L
        Me.numInsurancePremium.Min = -999999999L
        Me.numInsurancePremium.Name = "numInsurancePremium"
        Me.numInsurancePremium.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numInsurancePremium.Size = New System.Drawing.Size(76, 20)
        Me.numInsurancePremium.TabIndex = 7
        Me.numInsurancePremium.Text = "$0"
        Me.numInsurancePremium.TypeNumber = eTypeNumber.eCurrency
        Me.numInsurancePremium.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label47.Location = New System.Drawing.Point(12, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(57, 16)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Insurance:"
        '
        'lookInsurance
        '
        Me.lookInsurance.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookInsurance.Filter = ""
        Me.lookInsurance.Location = New System.Drawing.Point(104, 20)
        Me.lookInsurance.Name = "lookInsurance"
        Me.lookInsurance.PrimaryKey = 1
        Me.lookInsurance.SecurityID = 0
        Me.lookInsurance.Size = New System.Drawing.Size(206, 20)
        Me.lookInsurance.SortOrder = ""
        Me.lookInsurance.SystemID = 0
        Me.lookInsurance.TabIndex = 1
        Me.lookInsurance.TableName = ""
        Me.lookInsurance.Text = ""
        '
        'tabUserDefinedFields
        '
        Me.tabUserDefinedFields.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined9)
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined8)
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined7)
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined6)
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined5)
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined4)
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined3)
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined2)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName9)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName8)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName7)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName6)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName5)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName4)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName3)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName2)
        Me.tabUserDefinedFields.Controls.Add(Me.txtUserDefined1)
        Me.tabUserDefinedFields.Controls.Add(Me.lblUserName1)
        Me.tabUserDefinedFields.Location = New System.Drawing.Point(4, 22)
        Me.tabUserDefinedFields.Name = "tabUserDefinedFields"
        Me.tabUserDefinedFields.Size = New System.Drawing.Size(624, 274)
        Me.tabUserDefinedFields.TabIndex = 7
        Me.tabUserDefinedFields.Text = "User Defined Fields"
        '
        'txtUserDefined9
        '
        Me.txtUserDefined9.Location = New System.Drawing.Point(220, 240)
        Me.txtUserDefined9.Name = "txtUserDefined9"
        Me.txtUserDefined9.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined9.TabIndex = 17
        Me.txtUserDefined9.Text = ""
        Me.txtUserDefined9.TrimLength = 30
        '
        'txtUserDefined8
        '
        Me.txtUserDefined8.Location = New System.Drawing.Point(220, 212)
        Me.txtUserDefined8.Name = "txtUserDefined8"
        Me.txtUserDefined8.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined8.TabIndex = 15
        Me.txtUserDefined8.Text = ""
        Me.txtUserDefined8.TrimLength = 30
        '
        'txtUserDefined7
        '
        Me.txtUserDefined7.Location = New System.Drawing.Point(220, 184)
        Me.txtUserDefined7.Name = "txtUserDefined7"
        Me.txtUserDefined7.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined7.TabIndex = 13
        Me.txtUserDefined7.Text = ""
        Me.txtUserDefined7.TrimLength = 30
        '
        'txtUserDefined6
        '
        Me.txtUserDefined6.Location = New System.Drawing.Point(220, 156)
        Me.txtUserDefined6.Name = "txtUserDefined6"
        Me.txtUserDefined6.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined6.TabIndex = 11
        Me.txtUserDefined6.Text = ""
        Me.txtUserDefined6.TrimLength = 30
        '
        'txtUserDefined5
        '
        Me.txtUserDefined5.Location = New System.Drawing.Point(220, 128)
        Me.txtUserDefined5.Name = "txtUserDefined5"
        Me.txtUserDefined5.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined5.TabIndex = 9
        Me.txtUserDefined5.Text = ""
        Me.txtUserDefined5.TrimLength = 30
        '
        'txtUserDefined4
        '
        Me.txtUserDefined4.Location = New System.Drawing.Point(220, 100)
        Me.txtUserDefined4.Name = "txtUserDefined4"
        Me.txtUserDefined4.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined4.TabIndex = 7
        Me.txtUserDefined4.Text = ""
        Me.txtUserDefined4.TrimLength = 30
        '
        'txtUserDefined3
        '
        Me.txtUserDefined3.Location = New System.Drawing.Point(220, 72)
        Me.txtUserDefined3.Name = "txtUserDefined3"
        Me.txtUserDefined3.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined3.TabIndex = 5
        Me.txtUserDefined3.Text = ""
        Me.txtUserDefined3.TrimLength = 30
        '
        'txtUserDefined2
        '
        Me.txtUserDefined2.Location = New System.Drawing.Point(220, 44)
        Me.txtUserDefined2.Name = "txtUserDefined2"
        Me.txtUserDefined2.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined2.TabIndex = 3
        Me.txtUserDefined2.Text = ""
        Me.txtUserDefined2.TrimLength = 30
        '
        'lblUserName9
        '
        Me.lblUserName9.AutoSize = True
        Me.lblUserName9.Location = New System.Drawing.Point(16, 244)
        Me.lblUserName9.Name = "lblUserName9"
        Me.lblUserName9.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName9.TabIndex = 16
        Me.lblUserName9.Text = "User Name 9:"
        '
        'lblUserName8
        '
        Me.lblUserName8.AutoSize = True
        Me.lblUserName8.Location = New System.Drawing.Point(16, 216)
        Me.lblUserName8.Name = "lblUserName8"
        Me.lblUserName8.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName8.TabIndex = 14
        Me.lblUserName8.Text = "User Name 8:"
        '
        'lblUserName7
        '
        Me.lblUserName7.AutoSize = True
        Me.lblUserName7.Location = New System.Drawing.Point(16, 188)
        Me.lblUserName7.Name = "lblUserName7"
        Me.lblUserName7.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName7.TabIndex = 12
        Me.lblUserName7.Text = "User Name 7:"
        '
        'lblUserName6
        '
        Me.lblUserName6.AutoSize = True
        Me.lblUserName6.Location = New System.Drawing.Point(16, 160)
        Me.lblUserName6.Name = "lblUserName6"
        Me.lblUserName6.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName6.TabIndex = 10
        Me.lblUserName6.Text = "User Name 6:"
        '
        'lblUserName5
        '
        Me.lblUserName5.AutoSize = True
        Me.lblUserName5.Location = New System.Drawing.Point(16, 132)
        Me.lblUserName5.Name = "lblUserName5"
        Me.lblUserName5.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName5.TabIndex = 8
        Me.lblUserName5.Text = "User Name 5:"
        '
        'lblUserName4
        '
        Me.lblUserName4.AutoSize = True
        Me.lblUserName4.Location = New System.Drawing.Point(16, 104)
        Me.lblUserName4.Name = "lblUserName4"
        Me.lblUserName4.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName4.TabIndex = 6
        Me.lblUserName4.Text = "User Name 4:"
        '
        'lblUserName3
        '
        Me.lblUserName3.AutoSize = True
        Me.lblUserName3.Location = New System.Drawing.Point(16, 76)
        Me.lblUserName3.Name = "lblUserName3"
        Me.lblUserName3.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName3.TabIndex = 4
        Me.lblUserName3.Text = "User Name 3:"
        '
        'lblUserName2
        '
        Me.lblUserName2.AutoSize = True
        Me.lblUserName2.Location = New System.Drawing.Point(16, 48)
        Me.lblUserName2.Name = "lblUserName2"
        Me.lblUserName2.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName2.TabIndex = 2
        Me.lblUserName2.Text = "User Name 2:"
        '
        'txtUserDefined1
        '
        Me.txtUserDefined1.Location = New System.Drawing.Point(220, 16)
        Me.txtUserDefined1.Name = "txtUserDefined1"
        Me.txtUserDefined1.Size = New System.Drawing.Size(372, 20)
        Me.txtUserDefined1.TabIndex = 1
        Me.txtUserDefined1.Text = ""
        Me.txtUserDefined1.TrimLength = 30
        '
        'lblUserName1
        '
        Me.lblUserName1.AutoSize = True
        Me.lblUserName1.Location = New System.Drawing.Point(16, 20)
        Me.lblUserName1.Name = "lblUserName1"
        Me.lblUserName1.Size = New System.Drawing.Size(74, 16)
        Me.lblUserName1.TabIndex = 0
        Me.lblUserName1.Text = "User Name 1:"
        '
        'tabNotes
        '
        Me.tabNotes.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.tabNotes.Controls.Add(Me.txtNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Size = New System.Drawing.Size(624, 274)
        Me.tabNotes.TabIndex = 4
        Me.tabNotes.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(16, 16)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(588, 240)
        Me.txtNotes.TabIndex = 0
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(190, Byte), CType(205, Byte), CType(255, Byte))
        Me.Label2.Location = New System.Drawing.Point(336, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Status Code:"
        '
        'lookUnitStatus
        '
        Me.lookUnitStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitStatus.Filter = ""
        Me.lookUnitStatus.Location = New System.Drawing.Point(408, 40)
        Me.lookUnitStatus.Name = "lookUnitStatus"
        Me.lookUnitStatus.PrimaryKey = 1
        Me.lookUnitStatus.SecurityID = 0
        Me.lookUnitStatus.Size = New System.Drawing.Size(208, 20)
        Me.lookUnitStatus.SortOrder = ""
        Me.lookUnitStatus.SystemID = 0
        Me.lookUnitStatus.TabIndex = 5
        Me.lookUnitStatus.TableName = ""
        Me.lookUnitStatus.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(190, Byte), CType(205, Byte), CType(255, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'txtUnitID
        '
        Me.txtUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUnitID.Enabled = False
        Me.txtUnitID.Location = New System.Drawing.Point(84, 40)
        Me.txtUnitID.Name = "txtUnitID"
        Me.txtUnitID.Size = New System.Drawing.Size(104, 20)
        Me.txtUnitID.TabIndex = 1
        Me.txtUnitID.Text = ""
        Me.txtUnitID.TrimLength = 30
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(260, 44)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 16)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.FromArgb(CType(190, Byte), CType(205, Byte), CType(255, Byte))
        Me.Label64.Location = New System.Drawing.Point(216, 44)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(38, 16)
        Me.Label64.TabIndex = 2
        Me.Label64.Text = "Active:"
        '
        'btnTickler
        '
        Me.btnTickler.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.btnTickler.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTickler.Location = New System.Drawing.Point(568, 4)
        Me.btnTickler.Name = "btnTickler"
        Me.btnTickler.Size = New System.Drawing.Size(76, 20)
        Me.btnTickler.TabIndex = 99
        Me.btnTickler.TabStop = False
        Me.btnTickler.Text = "Tickler"
        '
        'btnCharges
        '
        Me.btnCharges.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.btnCharges.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCharges.Location = New System.Drawing.Point(8, 4)
        Me.btnCharges.Name = "btnCharges"
        Me.btnCharges.Size = New System.Drawing.Size(76, 20)
        Me.btnCharges.TabIndex = 99
        Me.btnCharges.TabStop = False
        Me.btnCharges.Text = "Charges"
        '
        'btnPMSched
        '
        Me.btnPMSched.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.btnPMSched.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPMSched.Location = New System.Drawing.Point(488, 4)
        Me.btnPMSched.Name = "btnPMSched"
        Me.btnPMSched.Size = New System.Drawing.Size(76, 20)
        Me.btnPMSched.TabIndex = 99
        Me.btnPMSched.TabStop = False
        Me.btnPMSched.Text = "PM Sched."
        '
        'btnPictures
        '
        Me.btnPictures.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.btnPictures.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPictures.Location = New System.Drawing.Point(408, 4)
        Me.btnPictures.Name = "btnPictures"
        Me.btnPictures.Size = New System.Drawing.Size(76, 20)
        Me.btnPictures.TabIndex = 99
        Me.btnPictures.TabStop = False
        Me.btnPictures.Text = "Pictures"
        '
        'btnParts
        '
        Me.btnParts.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.btnParts.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnParts.Location = New System.Drawing.Point(328, 4)
        Me.btnParts.Name = "btnParts"
        Me.btnParts.Size = New System.Drawing.Size(76, 20)
        Me.btnParts.TabIndex = 99
        Me.btnParts.TabStop = False
        Me.btnParts.Text = "Parts"
        '
        'btnMeters
        '
        Me.btnMeters.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.btnMeters.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMeters.Location = New System.Drawing.Point(248, 4)
        Me.btnMeters.Name = "btnMeters"
        Me.btnMeters.Size = New System.Drawing.Size(76, 20)
        Me.btnMeters.TabIndex = 99
        Me.btnMeters.TabStop = False
        Me.btnMeters.Text = "Meters"
        '
        'btnLicense
        '
        Me.btnLicense.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.btnLicense.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLicense.Location = New System.Drawing.Point(168, 4)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Size = New System.Drawing.Size(76, 20)
        Me.btnLicense.TabIndex = 99
        Me.btnLicense.TabStop = False
        Me.btnLicense.Text = "Licenses"
        '
        'btnComponents
        '
        Me.btnComponents.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.btnComponents.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnComponents.Location = New System.Drawing.Point(88, 4)
        Me.btnComponents.Name = "btnComponents"
        Me.btnComponents.Size = New System.Drawing.Size(76, 20)
        Me.btnComponents.TabIndex = 99
        Me.btnComponents.TabStop = False
        Me.btnComponents.Text = "Components"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.Label65.Location = New System.Drawing.Point(16, 52)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(59, 16)
        Me.Label65.TabIndex = 4
        Me.Label65.Text = "Contract #:"
        '
        'lookContractNo
        '
        Me.lookContractNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookContractNo.Filter = ""
        Me.lookContractNo.Location = New System.Drawing.Point(124, 48)
        Me.lookContractNo.Name = "lookContractNo"
        Me.lookContractNo.PrimaryKey = 1
        Me.lookContractNo.SecurityID = 0
        Me.lookContractNo.Size = New System.Drawing.Size(208, 20)
        Me.lookContractNo.SortOrder = ""
        Me.lookContractNo.SystemID = 0
        Me.lookContractNo.TabIndex = 5
        Me.lookContractNo.TableName = ""
        Me.lookContractNo.Text = ""
        '
        'frmUnitMasterTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(654, 387)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtUnitID)
        Me.Controls.Add(Me.lookUnitStatus)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.tabUnitMaster)
        Me.Controls.Add(Me.btnCharges)
        Me.Controls.Add(Me.btnPMSched)
        Me.Controls.Add(Me.btnTickler)
        Me.Controls.Add(Me.btnComponents)
        Me.Controls.Add(Me.btnPictures)
        Me.Controls.Add(Me.btnMeters)
        Me.Controls.Add(Me.btnLicense)
        Me.Controls.Add(Me.btnParts)
        Me.Name = "frmUnitMasterTable"
        Me.Tag = "frmStandard"
        Me.tabUnitMaster.ResumeLayout(False)
        Me.tabUnitInfo.ResumeLayout(False)
        Me.tabSpecs.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.tabFuelMeters.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tabAcquisition.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.tabInsurance.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.tabUserDefinedFields.ResumeLayout(False)
        Me.tabNotes.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
