Partial Public Class frmRepairOrder
	Inherits frmStandard


#Region " Windows Form Designer generated code "

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer. 
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label2 = New System.Windows.Forms.Label
		Me.d_LaborDate = New FWControls.FWDate
		Me.labelEmployeeVendor = New System.Windows.Forms.Label
		Me.lookMechanicVendor = New FWControls.FWLookUp
		Me.lblLaborTime = New System.Windows.Forms.Label
		Me.numLaborTime = New FWControls.FWNumber
		Me.numLaborRate = New FWControls.FWNumber
		Me.lblLaborRate = New System.Windows.Forms.Label
		Me.lblLaborTotal = New System.Windows.Forms.Label
		Me.numLaborTotal = New FWControls.FWNumber
		Me.panelLaborVendorEntry = New System.Windows.Forms.Panel
		Me.chkLaborTaxable = New FWControls.FWCheckBox
		Me.lblLaborInvoice = New System.Windows.Forms.Label
		Me.txtLaborInvoice = New FWControls.FWTextBox
		Me.lblLaborComment = New System.Windows.Forms.Label
		Me.txtLaborComment = New FWControls.FWTextBox
		Me.groupLaborVendor = New System.Windows.Forms.GroupBox
		Me.Labor_InsideRepair = New FWControls.FWCheckBox
		Me.lblInsideRepair = New System.Windows.Forms.Label
		Me.lblAssemblyCode = New System.Windows.Forms.Label
		Me.Labor_AssemblyCode = New FWControls.FWTextBox
		Me.Labor_Status = New FWControls.FWTextBox
		Me.Label47 = New System.Windows.Forms.Label
		Me.Labor_UnitID = New FWControls.FWTextBox
		Me.Labor_RONumber = New FWControls.FWNumber
		Me.Label48 = New System.Windows.Forms.Label
		Me.Label53 = New System.Windows.Forms.Label
		Me.lblRepairCode = New System.Windows.Forms.Label
		Me.Labor_RepairCode = New FWControls.FWTextBox
		Me.dgLaborVendor = New System.Windows.Forms.DataGrid
		Me.panelButtons = New System.Windows.Forms.Panel
		Me.btnPartInfo = New System.Windows.Forms.Button
		Me.btnLaborVendor = New System.Windows.Forms.Button
		Me.btnRepairCodes = New System.Windows.Forms.Button
		Me.btnGeneralInfo = New System.Windows.Forms.Button
		Me.panelGeneralInfo = New System.Windows.Forms.Panel
		Me.lblWarrantyMessage = New System.Windows.Forms.Label
		Me.txtDateCreated = New FWControls.FWTextBox
		Me.Label58 = New System.Windows.Forms.Label
		Me.btnDefaultRONote = New System.Windows.Forms.Button
		Me.txtUserName = New FWControls.FWTextBox
		Me.Label57 = New System.Windows.Forms.Label
		Me.lookUnitCode = New FWControls.FWLookUp
		Me.cmbROStatus = New FWControls.FWComboBox
		Me.txtHeaderMemo = New FWControls.FWNotes
		Me.txtAltRONumber = New FWControls.FWTextBox
		Me.lookDepartment = New FWControls.FWLookUp
		Me.numRONumber = New FWControls.FWNumber
		Me.Label8 = New System.Windows.Forms.Label
		Me.lookEmployee = New FWControls.FWLookUp
		Me.Label16 = New System.Windows.Forms.Label
		Me.grpMeters = New System.Windows.Forms.GroupBox
		Me.txtDownTime = New FWControls.FWTextBox
		Me.numOtherMeter = New FWControls.FWNumber
		Me.Label15 = New System.Windows.Forms.Label
		Me.numHourMeter = New FWControls.FWNumber
		Me.Label13 = New System.Windows.Forms.Label
		Me.numOdometer = New FWControls.FWNumber
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.dEstimatedComplete = New FWControls.FWDate
		Me.Label14 = New System.Windows.Forms.Label
		Me.txtRENumber = New FWControls.FWTextBox
		Me.dDateComplete = New FWControls.FWDate
		Me.Label18 = New System.Windows.Forms.Label
		Me.Label22 = New System.Windows.Forms.Label
		Me.txtRequestor = New FWControls.FWTextBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label21 = New System.Windows.Forms.Label
		Me.lookLocation = New FWControls.FWLookUp
		Me.lookTaxCode = New FWControls.FWLookUp
		Me.Label23 = New System.Windows.Forms.Label
		Me.dDateScheduled = New FWControls.FWDate
		Me.grpROCosts = New System.Windows.Forms.GroupBox
		Me.numROOther = New FWControls.FWNumber
		Me.numROParts = New FWControls.FWNumber
		Me.numROLabor = New FWControls.FWNumber
		Me.numROTotal = New FWControls.FWNumber
		Me.lblTotal = New System.Windows.Forms.Label
		Me.lblTax = New System.Windows.Forms.Label
		Me.lblParts = New System.Windows.Forms.Label
		Me.lblLabor = New System.Windows.Forms.Label
		Me.Label19 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.txtCustomer = New FWControls.FWTextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label20 = New System.Windows.Forms.Label
		Me.txtReason = New FWControls.FWTextBox
		Me.panelLabor = New System.Windows.Forms.Panel
		Me.panelPartEntry = New System.Windows.Forms.Panel
		Me.numMarkUp = New FWControls.FWNumber
		Me.lblMarkUp = New System.Windows.Forms.Label
		Me.lblInventoryWarning = New System.Windows.Forms.Label
		Me.chkFromInventory = New FWControls.FWCheckBox
		Me.txtPartDescription = New FWControls.FWNotes
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label43 = New System.Windows.Forms.Label
		Me.numPartQty = New FWControls.FWNumber
		Me.numPartCost = New FWControls.FWNumber
		Me.Label44 = New System.Windows.Forms.Label
		Me.Label46 = New System.Windows.Forms.Label
		Me.numPartTax = New FWControls.FWNumber
		Me.Label39 = New System.Windows.Forms.Label
		Me.numPartFreight = New FWControls.FWNumber
		Me.numPartTotal = New FWControls.FWNumber
		Me.Label40 = New System.Windows.Forms.Label
		Me.lookPartVendor = New FWControls.FWLookUp
		Me.numQtyOnHand = New FWControls.FWNumber
		Me.d_PartDate = New FWControls.FWDate
		Me.lblPartSource = New System.Windows.Forms.Label
		Me.lookPartCode = New FWControls.FWLookUp
		Me.Label38 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.Label37 = New System.Windows.Forms.Label
		Me.d_WarrantyExpires = New FWControls.FWDate
		Me.numWarrantyMiles = New FWControls.FWNumber
		Me.Label61 = New System.Windows.Forms.Label
		Me.Label60 = New System.Windows.Forms.Label
		Me.numWarrantyHours = New FWControls.FWNumber
		Me.Label42 = New System.Windows.Forms.Label
		Me.txtSerialNumber = New FWControls.FWTextBox
		Me.chkPartTaxable = New FWControls.FWCheckBox
		Me.Label51 = New System.Windows.Forms.Label
		Me.lblQtyOnHand = New System.Windows.Forms.Label
		Me.lblDate = New System.Windows.Forms.Label
		Me.lblPartVendor = New System.Windows.Forms.Label
		Me.panelParts = New System.Windows.Forms.Panel
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me.Parts_InsideRepair = New FWControls.FWCheckBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label30 = New System.Windows.Forms.Label
		Me.Parts_AssemblyCode = New FWControls.FWTextBox
		Me.Parts_Status = New FWControls.FWTextBox
		Me.Label34 = New System.Windows.Forms.Label
		Me.Parts_UnitID = New FWControls.FWTextBox
		Me.Parts_RONumber = New FWControls.FWNumber
		Me.Label35 = New System.Windows.Forms.Label
		Me.Label36 = New System.Windows.Forms.Label
		Me.Label41 = New System.Windows.Forms.Label
		Me.Parts_RepairCode = New FWControls.FWTextBox
		Me.dgParts = New System.Windows.Forms.DataGrid
		Me.panelRepairCodes = New System.Windows.Forms.Panel
		Me.grpRepairCodes = New System.Windows.Forms.GroupBox
		Me.RC_Status = New FWControls.FWTextBox
		Me.Label50 = New System.Windows.Forms.Label
		Me.RC_UnitID = New FWControls.FWTextBox
		Me.RC_RONumber = New FWControls.FWNumber
		Me.Label52 = New System.Windows.Forms.Label
		Me.Label54 = New System.Windows.Forms.Label
		Me.dgRepairCodes = New System.Windows.Forms.DataGrid
		Me.panelRepairCodeEntry = New System.Windows.Forms.Panel
		Me.Label59 = New System.Windows.Forms.Label
		Me.numQuantity = New FWControls.FWNumber
		Me.lblComponentWarranty = New System.Windows.Forms.Label
		Me.Label28 = New System.Windows.Forms.Label
		Me.numStandardTime = New FWControls.FWNumber
		Me.lblCheckTireModule = New System.Windows.Forms.Label
		Me.txtDetailMemo = New FWControls.FWNotes
		Me.Label24 = New System.Windows.Forms.Label
		Me.chkInsideRepair = New FWControls.FWCheckBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtDetailComment = New FWControls.FWTextBox
		Me.Label26 = New System.Windows.Forms.Label
		Me.lookCostCode = New FWControls.FWLookUp
		Me.lookAssemblyCode = New FWControls.FWLookUp
		Me.Label9 = New System.Windows.Forms.Label
		Me.lookRepairCode = New FWControls.FWLookUp
		Me.Label25 = New System.Windows.Forms.Label
		Me.lookRepairLocation = New FWControls.FWLookUp
		Me.Label27 = New System.Windows.Forms.Label
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.Label56 = New System.Windows.Forms.Label
		Me.Label55 = New System.Windows.Forms.Label
		Me.Label49 = New System.Windows.Forms.Label
		Me.numDetailTotal = New FWControls.FWNumber
		Me.Label29 = New System.Windows.Forms.Label
		Me.Label31 = New System.Windows.Forms.Label
		Me.numDetailOther = New FWControls.FWNumber
		Me.Label32 = New System.Windows.Forms.Label
		Me.numDetailParts = New FWControls.FWNumber
		Me.Label33 = New System.Windows.Forms.Label
		Me.numDetailLabor = New FWControls.FWNumber
		Me.Label45 = New System.Windows.Forms.Label
		Me.panelLaborVendorEntry.SuspendLayout()
		Me.groupLaborVendor.SuspendLayout()
		CType(Me.dgLaborVendor, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelButtons.SuspendLayout()
		Me.panelGeneralInfo.SuspendLayout()
		Me.grpMeters.SuspendLayout()
		Me.grpROCosts.SuspendLayout()
		Me.panelLabor.SuspendLayout()
		Me.panelPartEntry.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.panelParts.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		CType(Me.dgParts, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelRepairCodes.SuspendLayout()
		Me.grpRepairCodes.SuspendLayout()
		CType(Me.dgRepairCodes, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelRepairCodeEntry.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(164, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(31, 16)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Date:"
		'
		'd_LaborDate
		'
		Me.d_LaborDate.Location = New System.Drawing.Point(228, 28)
		Me.d_LaborDate.Name = "d_LaborDate"
		Me.d_LaborDate.Size = New System.Drawing.Size(70, 20)
		Me.d_LaborDate.TabIndex = 2
		Me.d_LaborDate.Text = "FwDate2"
		'
		'labelEmployeeVendor
		'
		Me.labelEmployeeVendor.AutoSize = True
		Me.labelEmployeeVendor.Location = New System.Drawing.Point(164, 60)
		Me.labelEmployeeVendor.Name = "labelEmployeeVendor"
		Me.labelEmployeeVendor.Size = New System.Drawing.Size(58, 16)
		Me.labelEmployeeVendor.TabIndex = 3
		Me.labelEmployeeVendor.Text = "Employee:"
		'
		'lookMechanicVendor
		'
		Me.lookMechanicVendor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookMechanicVendor.Filter = ""
		Me.lookMechanicVendor.Location = New System.Drawing.Point(228, 56)
		Me.lookMechanicVendor.Name = "lookMechanicVendor"
		Me.lookMechanicVendor.PrimaryKey = 1
		Me.lookMechanicVendor.SecurityID = 0
		Me.lookMechanicVendor.Size = New System.Drawing.Size(208, 20)
		Me.lookMechanicVendor.SortOrder = ""
		Me.lookMechanicVendor.SystemID = 0
		Me.lookMechanicVendor.TabIndex = 4
		Me.lookMechanicVendor.TableName = ""
		Me.lookMechanicVendor.Text = ""
		'
		'lblLaborTime
		'
		Me.lblLaborTime.AutoSize = True
		Me.lblLaborTime.Location = New System.Drawing.Point(164, 88)
		Me.lblLaborTime.Name = "lblLaborTime"
		Me.lblLaborTime.Size = New System.Drawing.Size(33, 16)
		Me.lblLaborTime.TabIndex = 5
		Me.lblLaborTime.Text = "Time:"
		'
		'numLaborTime
		'
		Me.numLaborTime.Decimals = 0
		Me.numLaborTime.Location = New System.Drawing.Point(228, 84)
		Me.numLaborTime.Max = CType(999999999, Long)
		Me.numLaborTime.Min = CType(-999999999, Long)
		Me.numLaborTime.Name = "numLaborTime"
		Me.numLaborTime.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numLaborTime.Size = New System.Drawing.Size(88, 20)
		Me.numLaborTime.TabIndex = 6
		Me.numLaborTime.Text = "$0"
		Me.numLaborTime.TypeNumber = eTypeNumber.eGeneral
		Me.numLaborTime.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'numLaborRate
		'
		Me.numLaborRate.Decimals = 0
		Me.numLaborRate.Location = New System.Drawing.Point(228, 112)
		Me.numLaborRate.Max = CType(999999999, Long)
		Me.numLaborRate.Min = CType(-999999999, Long)
		Me.numLaborRate.Name = "numLaborRate"
		Me.numLaborRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numLaborRate.Size = New System.Drawing.Size(88, 20)
		Me.numLaborRate.TabIndex = 10
		Me.numLaborRate.Text = "$0"
		Me.numLaborRate.TypeNumber = eTypeNumber.eGeneral
		Me.numLaborRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'lblLaborRate
		'
		Me.lblLaborRate.AutoSize = True
		Me.lblLaborRate.Location = New System.Drawing.Point(164, 116)
		Me.lblLaborRate.Name = "lblLaborRate"
		Me.lblLaborRate.Size = New System.Drawing.Size(31, 16)
		Me.lblLaborRate.TabIndex = 9
		Me.lblLaborRate.Text = "Rate:"
		'
		'lblLaborTotal
		'
		Me.lblLaborTotal.AutoSize = True
		Me.lblLaborTotal.Location = New System.Drawing.Point(164, 144)
		Me.lblLaborTotal.Name = "lblLaborTotal"
		Me.lblLaborTotal.Size = New System.Drawing.Size(33, 16)
		Me.lblLaborTotal.TabIndex = 12
		Me.lblLaborTotal.Text = "Total:"
		'
		'numLaborTotal
		'
		Me.numLaborTotal.Decimals = 0
		Me.numLaborTotal.Location = New System.Drawing.Point(228, 140)
		Me.numLaborTotal.Max = CType(999999999, Long)
		Me.numLaborTotal.Min = CType(-999999999, Long)
		Me.numLaborTotal.Name = "numLaborTotal"
		Me.numLaborTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numLaborTotal.Size = New System.Drawing.Size(88, 20)
		Me.numLaborTotal.TabIndex = 13
		Me.numLaborTotal.Text = "$0"
		Me.numLaborTotal.TypeNumber = eTypeNumber.eGeneral
		Me.numLaborTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'panelLaborVendorEntry
		'
		Me.panelLaborVendorEntry.Controls.Add(Me.chkLaborTaxable)
		Me.panelLaborVendorEntry.Controls.Add(Me.lblLaborInvoice)
		Me.panelLaborVendorEntry.Controls.Add(Me.txtLaborInvoice)
		Me.panelLaborVendorEntry.Controls.Add(Me.lblLaborComment)
		Me.panelLaborVendorEntry.Controls.Add(Me.txtLaborComment)
		Me.panelLaborVendorEntry.Controls.Add(Me.lblLaborRate)
		Me.panelLaborVendorEntry.Controls.Add(Me.numLaborTotal)
		Me.panelLaborVendorEntry.Controls.Add(Me.numLaborRate)
		Me.panelLaborVendorEntry.Controls.Add(Me.lblLaborTotal)
		Me.panelLaborVendorEntry.Controls.Add(Me.Label2)
		Me.panelLaborVendorEntry.Controls.Add(Me.lblLaborTime)
		Me.panelLaborVendorEntry.Controls.Add(Me.numLaborTime)
		Me.panelLaborVendorEntry.Controls.Add(Me.lookMechanicVendor)
		Me.panelLaborVendorEntry.Controls.Add(Me.labelEmployeeVendor)
		Me.panelLaborVendorEntry.Controls.Add(Me.d_LaborDate)
		Me.panelLaborVendorEntry.Location = New System.Drawing.Point(12, 96)
		Me.panelLaborVendorEntry.Name = "panelLaborVendorEntry"
		Me.panelLaborVendorEntry.Size = New System.Drawing.Size(756, 252)
		Me.panelLaborVendorEntry.TabIndex = 3
		'
		'chkLaborTaxable
		'
		Me.chkLaborTaxable.Location = New System.Drawing.Point(332, 116)
		Me.chkLaborTaxable.Name = "chkLaborTaxable"
		Me.chkLaborTaxable.Size = New System.Drawing.Size(68, 20)
		Me.chkLaborTaxable.TabIndex = 11
		Me.chkLaborTaxable.Text = "Taxable"
		'
		'lblLaborInvoice
		'
		Me.lblLaborInvoice.AutoSize = True
		Me.lblLaborInvoice.Location = New System.Drawing.Point(332, 88)
		Me.lblLaborInvoice.Name = "lblLaborInvoice"
		Me.lblLaborInvoice.Size = New System.Drawing.Size(43, 16)
		Me.lblLaborInvoice.TabIndex = 7
		Me.lblLaborInvoice.Text = "Invoice:"
		'
		'txtLaborInvoice
		'
		Me.txtLaborInvoice.Location = New System.Drawing.Point(392, 84)
		Me.txtLaborInvoice.Name = "txtLaborInvoice"
		Me.txtLaborInvoice.Size = New System.Drawing.Size(184, 20)
		Me.txtLaborInvoice.TabIndex = 8
		Me.txtLaborInvoice.Text = ""
		Me.txtLaborInvoice.TrimLength = 30
		'
		'lblLaborComment
		'
		Me.lblLaborComment.AutoSize = True
		Me.lblLaborComment.Location = New System.Drawing.Point(164, 172)
		Me.lblLaborComment.Name = "lblLaborComment"
		Me.lblLaborComment.Size = New System.Drawing.Size(56, 16)
		Me.lblLaborComment.TabIndex = 14
		Me.lblLaborComment.Text = "Comment:"
		'
		'txtLaborComment
		'
		Me.txtLaborComment.Location = New System.Drawing.Point(228, 168)
		Me.txtLaborComment.Name = "txtLaborComment"
		Me.txtLaborComment.Size = New System.Drawing.Size(416, 20)
		Me.txtLaborComment.TabIndex = 15
		Me.txtLaborComment.Text = ""
		Me.txtLaborComment.TrimLength = 30
		'
		'groupLaborVendor
		'
		Me.groupLaborVendor.Controls.Add(Me.Labor_InsideRepair)
		Me.groupLaborVendor.Controls.Add(Me.lblInsideRepair)
		Me.groupLaborVendor.Controls.Add(Me.lblAssemblyCode)
		Me.groupLaborVendor.Controls.Add(Me.Labor_AssemblyCode)
		Me.groupLaborVendor.Controls.Add(Me.Labor_Status)
		Me.groupLaborVendor.Controls.Add(Me.Label47)
		Me.groupLaborVendor.Controls.Add(Me.Labor_UnitID)
		Me.groupLaborVendor.Controls.Add(Me.Labor_RONumber)
		Me.groupLaborVendor.Controls.Add(Me.Label48)
		Me.groupLaborVendor.Controls.Add(Me.Label53)
		Me.groupLaborVendor.Controls.Add(Me.lblRepairCode)
		Me.groupLaborVendor.Controls.Add(Me.Labor_RepairCode)
		Me.groupLaborVendor.Location = New System.Drawing.Point(12, 8)
		Me.groupLaborVendor.Name = "groupLaborVendor"
		Me.groupLaborVendor.Size = New System.Drawing.Size(756, 80)
		Me.groupLaborVendor.TabIndex = 0
		Me.groupLaborVendor.TabStop = False
		Me.groupLaborVendor.Text = "Labor/Vendor"
		'
		'Labor_InsideRepair
		'
		Me.Labor_InsideRepair.Location = New System.Drawing.Point(104, 48)
		Me.Labor_InsideRepair.Name = "Labor_InsideRepair"
		Me.Labor_InsideRepair.Size = New System.Drawing.Size(52, 20)
		Me.Labor_InsideRepair.TabIndex = 7
		Me.Labor_InsideRepair.Text = "Yes"
		'
		'lblInsideRepair
		'
		Me.lblInsideRepair.AutoSize = True
		Me.lblInsideRepair.Location = New System.Drawing.Point(24, 52)
		Me.lblInsideRepair.Name = "lblInsideRepair"
		Me.lblInsideRepair.Size = New System.Drawing.Size(74, 16)
		Me.lblInsideRepair.TabIndex = 6
		Me.lblInsideRepair.Text = "Inside Repair:"
		'
		'lblAssemblyCode
		'
		Me.lblAssemblyCode.AutoSize = True
		Me.lblAssemblyCode.Location = New System.Drawing.Point(496, 52)
		Me.lblAssemblyCode.Name = "lblAssemblyCode"
		Me.lblAssemblyCode.Size = New System.Drawing.Size(56, 16)
		Me.lblAssemblyCode.TabIndex = 10
		Me.lblAssemblyCode.Text = "Assembly:"
		'
		'Labor_AssemblyCode
		'
		Me.Labor_AssemblyCode.Location = New System.Drawing.Point(552, 48)
		Me.Labor_AssemblyCode.Name = "Labor_AssemblyCode"
		Me.Labor_AssemblyCode.Size = New System.Drawing.Size(188, 20)
		Me.Labor_AssemblyCode.TabIndex = 11
		Me.Labor_AssemblyCode.Text = ""
		Me.Labor_AssemblyCode.TrimLength = 30
		'
		'Labor_Status
		'
		Me.Labor_Status.Location = New System.Drawing.Point(552, 20)
		Me.Labor_Status.Name = "Labor_Status"
		Me.Labor_Status.Size = New System.Drawing.Size(88, 20)
		Me.Labor_Status.TabIndex = 5
		Me.Labor_Status.Text = ""
		Me.Labor_Status.TrimLength = 30
		'
		'Label47
		'
		Me.Label47.AutoSize = True
		Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label47.Location = New System.Drawing.Point(496, 24)
		Me.Label47.Name = "Label47"
		Me.Label47.Size = New System.Drawing.Size(39, 16)
		Me.Label47.TabIndex = 4
		Me.Label47.Text = "Status:"
		'
		'Labor_UnitID
		'
		Me.Labor_UnitID.Location = New System.Drawing.Point(288, 20)
		Me.Labor_UnitID.Name = "Labor_UnitID"
		Me.Labor_UnitID.Size = New System.Drawing.Size(88, 20)
		Me.Labor_UnitID.TabIndex = 3
		Me.Labor_UnitID.Text = ""
		Me.Labor_UnitID.TrimLength = 30
		'
		'Labor_RONumber
		'
		Me.Labor_RONumber.Decimals = 0
		Me.Labor_RONumber.Location = New System.Drawing.Point(104, 20)
		Me.Labor_RONumber.Max = CType(999999999, Long)
		Me.Labor_RONumber.Min = CType(-999999999, Long)
		Me.Labor_RONumber.Name = "Labor_RONumber"
		Me.Labor_RONumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Labor_RONumber.Size = New System.Drawing.Size(84, 20)
		Me.Labor_RONumber.TabIndex = 1
		Me.Labor_RONumber.Text = "$0"
		Me.Labor_RONumber.TypeNumber = eTypeNumber.eGeneral
		Me.Labor_RONumber.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label48
		'
		Me.Label48.AutoSize = True
		Me.Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label48.Location = New System.Drawing.Point(24, 24)
		Me.Label48.Name = "Label48"
		Me.Label48.Size = New System.Drawing.Size(68, 16)
		Me.Label48.TabIndex = 0
		Me.Label48.Text = "RO Number:"
		'
		'Label53
		'
		Me.Label53.AutoSize = True
		Me.Label53.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label53.Location = New System.Drawing.Point(216, 24)
		Me.Label53.Name = "Label53"
		Me.Label53.Size = New System.Drawing.Size(42, 16)
		Me.Label53.TabIndex = 2
		Me.Label53.Text = "Unit ID:"
		'
		'lblRepairCode
		'
		Me.lblRepairCode.AutoSize = True
		Me.lblRepairCode.Location = New System.Drawing.Point(216, 52)
		Me.lblRepairCode.Name = "lblRepairCode"
		Me.lblRepairCode.Size = New System.Drawing.Size(71, 16)
		Me.lblRepairCode.TabIndex = 8
		Me.lblRepairCode.Text = "Repair Code:"
		'
		'Labor_RepairCode
		'
		Me.Labor_RepairCode.Location = New System.Drawing.Point(288, 48)
		Me.Labor_RepairCode.Name = "Labor_RepairCode"
		Me.Labor_RepairCode.Size = New System.Drawing.Size(188, 20)
		Me.Labor_RepairCode.TabIndex = 9
		Me.Labor_RepairCode.Text = ""
		Me.Labor_RepairCode.TrimLength = 30
		'
		'dgLaborVendor
		'
		Me.dgLaborVendor.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgLaborVendor.DataMember = ""
		Me.dgLaborVendor.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dgLaborVendor.Location = New System.Drawing.Point(12, 96)
		Me.dgLaborVendor.Name = "dgLaborVendor"
		Me.dgLaborVendor.Size = New System.Drawing.Size(756, 252)
		Me.dgLaborVendor.TabIndex = 1
		'
		'panelButtons
		'
		Me.panelButtons.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.panelButtons.Controls.Add(Me.btnPartInfo)
		Me.panelButtons.Controls.Add(Me.btnLaborVendor)
		Me.panelButtons.Controls.Add(Me.btnRepairCodes)
		Me.panelButtons.Controls.Add(Me.btnGeneralInfo)
		Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Top
		Me.panelButtons.Location = New System.Drawing.Point(0, 0)
		Me.panelButtons.Name = "panelButtons"
		Me.panelButtons.Size = New System.Drawing.Size(780, 28)
		Me.panelButtons.TabIndex = 0
		'
		'btnPartInfo
		'
		Me.btnPartInfo.BackColor = System.Drawing.SystemColors.Info
		Me.btnPartInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnPartInfo.Location = New System.Drawing.Point(588, 4)
		Me.btnPartInfo.Name = "btnPartInfo"
		Me.btnPartInfo.Size = New System.Drawing.Size(176, 20)
		Me.btnPartInfo.TabIndex = 3
		Me.btnPartInfo.TabStop = False
		Me.btnPartInfo.Text = "Part Information - F10"
		'
		'btnLaborVendor
		'
		Me.btnLaborVendor.BackColor = System.Drawing.SystemColors.Info
		Me.btnLaborVendor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnLaborVendor.Location = New System.Drawing.Point(396, 4)
		Me.btnLaborVendor.Name = "btnLaborVendor"
		Me.btnLaborVendor.Size = New System.Drawing.Size(176, 20)
		Me.btnLaborVendor.TabIndex = 2
		Me.btnLaborVendor.TabStop = False
		Me.btnLaborVendor.Text = "Labor/Vendor - F9"
		'
		'btnRepairCodes
		'
		Me.btnRepairCodes.BackColor = System.Drawing.SystemColors.Info
		Me.btnRepairCodes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnRepairCodes.Location = New System.Drawing.Point(204, 4)
		Me.btnRepairCodes.Name = "btnRepairCodes"
		Me.btnRepairCodes.Size = New System.Drawing.Size(176, 20)
		Me.btnRepairCodes.TabIndex = 1
		Me.btnRepairCodes.TabStop = False
		Me.btnRepairCodes.Text = "Repair Codes - F8"
		'
		'btnGeneralInfo
		'
		Me.btnGeneralInfo.BackColor = System.Drawing.SystemColors.Info
		Me.btnGeneralInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnGeneralInfo.Location = New System.Drawing.Point(12, 4)
		Me.btnGeneralInfo.Name = "btnGeneralInfo"
		Me.btnGeneralInfo.Size = New System.Drawing.Size(176, 20)
		Me.btnGeneralInfo.TabIndex = 0
		Me.btnGeneralInfo.TabStop = False
		Me.btnGeneralInfo.Text = "General Info. - F7"
		'
		'panelGeneralInfo
		'
		Me.panelGeneralInfo.Controls.Add(Me.lblWarrantyMessage)
		Me.panelGeneralInfo.Controls.Add(Me.txtDateCreated)
		Me.panelGeneralInfo.Controls.Add(Me.Label58)
		Me.panelGeneralInfo.Controls.Add(Me.btnDefaultRONote)
		Me.panelGeneralInfo.Controls.Add(Me.txtUserName)
		Me.panelGeneralInfo.Controls.Add(Me.Label57)
		Me.panelGeneralInfo.Controls.Add(Me.lookUnitCode)
		Me.panelGeneralInfo.Controls.Add(Me.cmbROStatus)
		Me.panelGeneralInfo.Controls.Add(Me.txtHeaderMemo)
		Me.panelGeneralInfo.Controls.Add(Me.txtAltRONumber)
		Me.panelGeneralInfo.Controls.Add(Me.lookDepartment)
		Me.panelGeneralInfo.Controls.Add(Me.numRONumber)
		Me.panelGeneralInfo.Controls.Add(Me.Label8)
		Me.panelGeneralInfo.Controls.Add(Me.lookEmployee)
		Me.panelGeneralInfo.Controls.Add(Me.Label16)
		Me.panelGeneralInfo.Controls.Add(Me.grpMeters)
		Me.panelGeneralInfo.Controls.Add(Me.Label5)
		Me.panelGeneralInfo.Controls.Add(Me.dEstimatedComplete)
		Me.panelGeneralInfo.Controls.Add(Me.Label14)
		Me.panelGeneralInfo.Controls.Add(Me.txtRENumber)
		Me.panelGeneralInfo.Controls.Add(Me.dDateComplete)
		Me.panelGeneralInfo.Controls.Add(Me.Label18)
		Me.panelGeneralInfo.Controls.Add(Me.Label22)
		Me.panelGeneralInfo.Controls.Add(Me.txtRequestor)
		Me.panelGeneralInfo.Controls.Add(Me.Label10)
		Me.panelGeneralInfo.Controls.Add(Me.Label6)
		Me.panelGeneralInfo.Controls.Add(Me.Label7)
		Me.panelGeneralInfo.Controls.Add(Me.Label21)
		Me.panelGeneralInfo.Controls.Add(Me.lookLocation)
		Me.panelGeneralInfo.Controls.Add(Me.lookTaxCode)
		Me.panelGeneralInfo.Controls.Add(Me.Label23)
		Me.panelGeneralInfo.Controls.Add(Me.dDateScheduled)
		Me.panelGeneralInfo.Controls.Add(Me.grpROCosts)
		Me.panelGeneralInfo.Controls.Add(Me.Label19)
		Me.panelGeneralInfo.Controls.Add(Me.Label17)
		Me.panelGeneralInfo.Controls.Add(Me.txtCustomer)
		Me.panelGeneralInfo.Controls.Add(Me.Label4)
		Me.panelGeneralInfo.Controls.Add(Me.Label20)
		Me.panelGeneralInfo.Controls.Add(Me.txtReason)
		Me.panelGeneralInfo.Location = New System.Drawing.Point(0, 28)
		Me.panelGeneralInfo.Name = "panelGeneralInfo"
		Me.panelGeneralInfo.Size = New System.Drawing.Size(776, 360)
		Me.panelGeneralInfo.TabIndex = 1
		'
		'lblWarrantyMessage
		'
		Me.lblWarrantyMessage.BackColor = System.Drawing.Color.Red
		Me.lblWarrantyMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWarrantyMessage.Location = New System.Drawing.Point(146, 288)
		Me.lblWarrantyMessage.Name = "lblWarrantyMessage"
		Me.lblWarrantyMessage.Size = New System.Drawing.Size(488, 16)
		Me.lblWarrantyMessage.TabIndex = 34
		Me.lblWarrantyMessage.Text = "COVERED BY WARRANTY"
		Me.lblWarrantyMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'txtDateCreated
		'
		Me.txtDateCreated.Location = New System.Drawing.Point(624, 92)
		Me.txtDateCreated.Name = "txtDateCreated"
		Me.txtDateCreated.Size = New System.Drawing.Size(136, 20)
		Me.txtDateCreated.TabIndex = 39
		Me.txtDateCreated.Text = ""
		Me.txtDateCreated.TrimLength = 30
		'
		'Label58
		'
		Me.Label58.AutoSize = True
		Me.Label58.Location = New System.Drawing.Point(560, 96)
		Me.Label58.Name = "Label58"
		Me.Label58.Size = New System.Drawing.Size(48, 16)
		Me.Label58.TabIndex = 38
		Me.Label58.Text = "Created:"
		'
		'btnDefaultRONote
		'
		Me.btnDefaultRONote.BackColor = System.Drawing.SystemColors.Control
		Me.btnDefaultRONote.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDefaultRONote.Location = New System.Drawing.Point(372, 204)
		Me.btnDefaultRONote.Name = "btnDefaultRONote"
		Me.btnDefaultRONote.Size = New System.Drawing.Size(388, 16)
		Me.btnDefaultRONote.TabIndex = 37
		Me.btnDefaultRONote.TabStop = False
		Me.btnDefaultRONote.Text = "Default RO Note"
		'
		'txtUserName
		'
		Me.txtUserName.Location = New System.Drawing.Point(624, 64)
		Me.txtUserName.Name = "txtUserName"
		Me.txtUserName.Size = New System.Drawing.Size(136, 20)
		Me.txtUserName.TabIndex = 36
		Me.txtUserName.Text = ""
		Me.txtUserName.TrimLength = 30
		'
		'Label57
		'
		Me.Label57.AutoSize = True
		Me.Label57.Location = New System.Drawing.Point(560, 68)
		Me.Label57.Name = "Label57"
		Me.Label57.Size = New System.Drawing.Size(64, 16)
		Me.Label57.TabIndex = 35
		Me.Label57.Text = "User Name:"
		'
		'lookUnitCode
		'
		Me.lookUnitCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookUnitCode.Filter = ""
		Me.lookUnitCode.Location = New System.Drawing.Point(372, 8)
		Me.lookUnitCode.Name = "lookUnitCode"
		Me.lookUnitCode.PrimaryKey = 1
		Me.lookUnitCode.SecurityID = 0
		Me.lookUnitCode.Size = New System.Drawing.Size(120, 20)
		Me.lookUnitCode.SortOrder = ""
		Me.lookUnitCode.SystemID = 0
		Me.lookUnitCode.TabIndex = 3
		Me.lookUnitCode.TableName = ""
		Me.lookUnitCode.Text = ""
		'
		'cmbROStatus
		'
		Me.cmbROStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbROStatus.Location = New System.Drawing.Point(624, 8)
		Me.cmbROStatus.Name = "cmbROStatus"
		Me.cmbROStatus.Size = New System.Drawing.Size(136, 21)
		Me.cmbROStatus.TabIndex = 33
		'
		'txtHeaderMemo
		'
		Me.txtHeaderMemo.Location = New System.Drawing.Point(372, 220)
		Me.txtHeaderMemo.Multiline = True
		Me.txtHeaderMemo.Name = "txtHeaderMemo"
		Me.txtHeaderMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtHeaderMemo.Size = New System.Drawing.Size(388, 64)
		Me.txtHeaderMemo.TabIndex = 31
		Me.txtHeaderMemo.Text = ""
		Me.txtHeaderMemo.TrimLength = 0
		'
		'txtAltRONumber
		'
		Me.txtAltRONumber.Location = New System.Drawing.Point(108, 64)
		Me.txtAltRONumber.Name = "txtAltRONumber"
		Me.txtAltRONumber.Size = New System.Drawing.Size(84, 20)
		Me.txtAltRONumber.TabIndex = 13
		Me.txtAltRONumber.Text = ""
		Me.txtAltRONumber.TrimLength = 30
		'
		'lookDepartment
		'
		Me.lookDepartment.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookDepartment.Filter = ""
		Me.lookDepartment.Location = New System.Drawing.Point(108, 148)
		Me.lookDepartment.Name = "lookDepartment"
		Me.lookDepartment.PrimaryKey = 1
		Me.lookDepartment.SecurityID = 0
		Me.lookDepartment.Size = New System.Drawing.Size(206, 20)
		Me.lookDepartment.SortOrder = ""
		Me.lookDepartment.SystemID = 0
		Me.lookDepartment.TabIndex = 21
		Me.lookDepartment.TableName = ""
		Me.lookDepartment.Text = ""
		'
		'numRONumber
		'
		Me.numRONumber.Decimals = 0
		Me.numRONumber.Location = New System.Drawing.Point(108, 8)
		Me.numRONumber.Max = CType(999999999, Long)
		Me.numRONumber.Min = CType(-999999999, Long)
		Me.numRONumber.Name = "numRONumber"
		Me.numRONumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numRONumber.Size = New System.Drawing.Size(84, 20)
		Me.numRONumber.TabIndex = 1
		Me.numRONumber.Text = "$0"
		Me.numRONumber.TypeNumber = eTypeNumber.eGeneral
		Me.numRONumber.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label8.Location = New System.Drawing.Point(304, 40)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(63, 16)
		Me.Label8.TabIndex = 8
		Me.Label8.Text = "Est. Compl."
		'
		'lookEmployee
		'
		Me.lookEmployee.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookEmployee.Filter = ""
		Me.lookEmployee.Location = New System.Drawing.Point(108, 176)
		Me.lookEmployee.Name = "lookEmployee"
		Me.lookEmployee.PrimaryKey = 1
		Me.lookEmployee.SecurityID = 0
		Me.lookEmployee.Size = New System.Drawing.Size(206, 20)
		Me.lookEmployee.SortOrder = ""
		Me.lookEmployee.SystemID = 0
		Me.lookEmployee.TabIndex = 23
		Me.lookEmployee.TableName = ""
		Me.lookEmployee.Text = ""
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.Location = New System.Drawing.Point(20, 152)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(66, 16)
		Me.Label16.TabIndex = 20
		Me.Label16.Text = "Department:"
		'
		'grpMeters
		'
		Me.grpMeters.Controls.Add(Me.txtDownTime)
		Me.grpMeters.Controls.Add(Me.numOtherMeter)
		Me.grpMeters.Controls.Add(Me.Label15)
		Me.grpMeters.Controls.Add(Me.numHourMeter)
		Me.grpMeters.Controls.Add(Me.Label13)
		Me.grpMeters.Controls.Add(Me.numOdometer)
		Me.grpMeters.Controls.Add(Me.Label12)
		Me.grpMeters.Controls.Add(Me.Label11)
		Me.grpMeters.Location = New System.Drawing.Point(372, 116)
		Me.grpMeters.Name = "grpMeters"
		Me.grpMeters.Size = New System.Drawing.Size(388, 80)
		Me.grpMeters.TabIndex = 30
		Me.grpMeters.TabStop = False
		Me.grpMeters.Text = "Meter Info."
		'
		'txtDownTime
		'
		Me.txtDownTime.Location = New System.Drawing.Point(92, 20)
		Me.txtDownTime.Name = "txtDownTime"
		Me.txtDownTime.Size = New System.Drawing.Size(84, 20)
		Me.txtDownTime.TabIndex = 8
		Me.txtDownTime.Text = ""
		Me.txtDownTime.TrimLength = 30
		'
		'numOtherMeter
		'
		Me.numOtherMeter.Decimals = 0
		Me.numOtherMeter.Location = New System.Drawing.Point(272, 48)
		Me.numOtherMeter.Max = CType(999999999, Long)
		Me.numOtherMeter.Min = CType(-999999999, Long)
		Me.numOtherMeter.Name = "numOtherMeter"
		Me.numOtherMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numOtherMeter.Size = New System.Drawing.Size(84, 20)
		Me.numOtherMeter.TabIndex = 7
		Me.numOtherMeter.Text = "$0"
		Me.numOtherMeter.TypeNumber = eTypeNumber.eGeneral
		Me.numOtherMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Location = New System.Drawing.Point(204, 52)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(68, 16)
		Me.Label15.TabIndex = 6
		Me.Label15.Text = "Other Meter:"
		'
		'numHourMeter
		'
		Me.numHourMeter.Decimals = 0
		Me.numHourMeter.Location = New System.Drawing.Point(272, 20)
		Me.numHourMeter.Max = CType(999999999, Long)
		Me.numHourMeter.Min = CType(-999999999, Long)
		Me.numHourMeter.Name = "numHourMeter"
		Me.numHourMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numHourMeter.Size = New System.Drawing.Size(84, 20)
		Me.numHourMeter.TabIndex = 3
		Me.numHourMeter.Text = "$0"
		Me.numHourMeter.TypeNumber = eTypeNumber.eGeneral
		Me.numHourMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.Location = New System.Drawing.Point(204, 24)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(64, 16)
		Me.Label13.TabIndex = 2
		Me.Label13.Text = "Hour Meter:"
		'
		'numOdometer
		'
		Me.numOdometer.Decimals = 0
		Me.numOdometer.Location = New System.Drawing.Point(92, 48)
		Me.numOdometer.Max = CType(999999999, Long)
		Me.numOdometer.Min = CType(-999999999, Long)
		Me.numOdometer.Name = "numOdometer"
		Me.numOdometer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numOdometer.Size = New System.Drawing.Size(84, 20)
		Me.numOdometer.TabIndex = 5
		Me.numOdometer.Text = "$0"
		Me.numOdometer.TypeNumber = eTypeNumber.eGeneral
		Me.numOdometer.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.Location = New System.Drawing.Point(16, 52)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(58, 16)
		Me.Label12.TabIndex = 4
		Me.Label12.Text = "Odometer:"
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.Location = New System.Drawing.Point(16, 24)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(79, 16)
		Me.Label11.TabIndex = 0
		Me.Label11.Text = "Down Minutes:"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label5.Location = New System.Drawing.Point(304, 12)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(42, 16)
		Me.Label5.TabIndex = 2
		Me.Label5.Text = "Unit ID:"
		'
		'dEstimatedComplete
		'
		Me.dEstimatedComplete.Location = New System.Drawing.Point(372, 36)
		Me.dEstimatedComplete.Name = "dEstimatedComplete"
		Me.dEstimatedComplete.Size = New System.Drawing.Size(70, 20)
		Me.dEstimatedComplete.TabIndex = 9
		Me.dEstimatedComplete.Text = "FwDate2"
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label14.Location = New System.Drawing.Point(20, 12)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(68, 16)
		Me.Label14.TabIndex = 0
		Me.Label14.Text = "RO Number:"
		'
		'txtRENumber
		'
		Me.txtRENumber.Location = New System.Drawing.Point(372, 64)
		Me.txtRENumber.Name = "txtRENumber"
		Me.txtRENumber.Size = New System.Drawing.Size(84, 20)
		Me.txtRENumber.TabIndex = 15
		Me.txtRENumber.Text = ""
		Me.txtRENumber.TrimLength = 30
		'
		'dDateComplete
		'
		Me.dDateComplete.Location = New System.Drawing.Point(624, 36)
		Me.dDateComplete.Name = "dDateComplete"
		Me.dDateComplete.Size = New System.Drawing.Size(70, 20)
		Me.dDateComplete.TabIndex = 11
		Me.dDateComplete.Text = "FwDate2"
		'
		'Label18
		'
		Me.Label18.AutoSize = True
		Me.Label18.Location = New System.Drawing.Point(20, 180)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(58, 16)
		Me.Label18.TabIndex = 22
		Me.Label18.Text = "Employee:"
		'
		'Label22
		'
		Me.Label22.AutoSize = True
		Me.Label22.Location = New System.Drawing.Point(20, 236)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(56, 16)
		Me.Label22.TabIndex = 26
		Me.Label22.Text = "Tax Code:"
		'
		'txtRequestor
		'
		Me.txtRequestor.Location = New System.Drawing.Point(108, 92)
		Me.txtRequestor.Name = "txtRequestor"
		Me.txtRequestor.Size = New System.Drawing.Size(244, 20)
		Me.txtRequestor.TabIndex = 17
		Me.txtRequestor.Text = ""
		Me.txtRequestor.TrimLength = 30
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label10.Location = New System.Drawing.Point(560, 40)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(56, 16)
		Me.Label10.TabIndex = 10
		Me.Label10.Text = "Complete:"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label6.Location = New System.Drawing.Point(20, 40)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(70, 16)
		Me.Label6.TabIndex = 6
		Me.Label6.Text = "Date Sched.:"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(20, 96)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(60, 16)
		Me.Label7.TabIndex = 16
		Me.Label7.Text = "Requestor:"
		'
		'Label21
		'
		Me.Label21.AutoSize = True
		Me.Label21.Location = New System.Drawing.Point(20, 124)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(46, 16)
		Me.Label21.TabIndex = 18
		Me.Label21.Text = "Reason:"
		'
		'lookLocation
		'
		Me.lookLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLocation.Filter = ""
		Me.lookLocation.Location = New System.Drawing.Point(108, 204)
		Me.lookLocation.Name = "lookLocation"
		Me.lookLocation.PrimaryKey = 1
		Me.lookLocation.SecurityID = 0
		Me.lookLocation.Size = New System.Drawing.Size(206, 20)
		Me.lookLocation.SortOrder = ""
		Me.lookLocation.SystemID = 0
		Me.lookLocation.TabIndex = 25
		Me.lookLocation.TableName = ""
		Me.lookLocation.Text = ""
		'
		'lookTaxCode
		'
		Me.lookTaxCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookTaxCode.Filter = ""
		Me.lookTaxCode.Location = New System.Drawing.Point(108, 232)
		Me.lookTaxCode.Name = "lookTaxCode"
		Me.lookTaxCode.PrimaryKey = 1
		Me.lookTaxCode.SecurityID = 0
		Me.lookTaxCode.Size = New System.Drawing.Size(206, 20)
		Me.lookTaxCode.SortOrder = ""
		Me.lookTaxCode.SystemID = 0
		Me.lookTaxCode.TabIndex = 27
		Me.lookTaxCode.TableName = ""
		Me.lookTaxCode.Text = ""
		'
		'Label23
		'
		Me.Label23.AutoSize = True
		Me.Label23.Location = New System.Drawing.Point(20, 264)
		Me.Label23.Name = "Label23"
		Me.Label23.Size = New System.Drawing.Size(41, 16)
		Me.Label23.TabIndex = 28
		Me.Label23.Text = "Owner:"
		'
		'dDateScheduled
		'
		Me.dDateScheduled.Location = New System.Drawing.Point(108, 36)
		Me.dDateScheduled.Name = "dDateScheduled"
		Me.dDateScheduled.Size = New System.Drawing.Size(70, 20)
		Me.dDateScheduled.TabIndex = 7
		Me.dDateScheduled.Text = "FwDate2"
		'
		'grpROCosts
		'
		Me.grpROCosts.Controls.Add(Me.numROOther)
		Me.grpROCosts.Controls.Add(Me.numROParts)
		Me.grpROCosts.Controls.Add(Me.numROLabor)
		Me.grpROCosts.Controls.Add(Me.numROTotal)
		Me.grpROCosts.Controls.Add(Me.lblTotal)
		Me.grpROCosts.Controls.Add(Me.lblTax)
		Me.grpROCosts.Controls.Add(Me.lblParts)
		Me.grpROCosts.Controls.Add(Me.lblLabor)
		Me.grpROCosts.Location = New System.Drawing.Point(8, 304)
		Me.grpROCosts.Name = "grpROCosts"
		Me.grpROCosts.Size = New System.Drawing.Size(764, 48)
		Me.grpROCosts.TabIndex = 32
		Me.grpROCosts.TabStop = False
		Me.grpROCosts.Text = "RO Totals"
		'
		'numROOther
		'
		Me.numROOther.Decimals = 0
		Me.numROOther.Location = New System.Drawing.Point(468, 20)
		Me.numROOther.Max = CType(999999999, Long)
		Me.numROOther.Min = CType(-999999999, Long)
		Me.numROOther.Name = "numROOther"
		Me.numROOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numROOther.Size = New System.Drawing.Size(88, 20)
		Me.numROOther.TabIndex = 5
		Me.numROOther.Text = "$0"
		Me.numROOther.TypeNumber = eTypeNumber.eGeneral
		Me.numROOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'numROParts
		'
		Me.numROParts.Decimals = 0
		Me.numROParts.Location = New System.Drawing.Point(280, 20)
		Me.numROParts.Max = CType(999999999, Long)
		Me.numROParts.Min = CType(-999999999, Long)
		Me.numROParts.Name = "numROParts"
		Me.numROParts.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numROParts.Size = New System.Drawing.Size(88, 20)
		Me.numROParts.TabIndex = 3
		Me.numROParts.Text = "$0"
		Me.numROParts.TypeNumber = eTypeNumber.eGeneral
		Me.numROParts.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'numROLabor
		'
		Me.numROLabor.Decimals = 0
		Me.numROLabor.Location = New System.Drawing.Point(92, 20)
		Me.numROLabor.Max = CType(999999999, Long)
		Me.numROLabor.Min = CType(-999999999, Long)
		Me.numROLabor.Name = "numROLabor"
		Me.numROLabor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numROLabor.Size = New System.Drawing.Size(88, 20)
		Me.numROLabor.TabIndex = 1
		Me.numROLabor.Text = "$0"
		Me.numROLabor.TypeNumber = eTypeNumber.eGeneral
		Me.numROLabor.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'numROTotal
		'
		Me.numROTotal.Decimals = 0
		Me.numROTotal.Location = New System.Drawing.Point(648, 20)
		Me.numROTotal.Max = CType(999999999, Long)
		Me.numROTotal.Min = CType(-999999999, Long)
		Me.numROTotal.Name = "numROTotal"
		Me.numROTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numROTotal.Size = New System.Drawing.Size(88, 20)
		Me.numROTotal.TabIndex = 9
		Me.numROTotal.Text = "$0"
		Me.numROTotal.TypeNumber = eTypeNumber.eGeneral
		Me.numROTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'lblTotal
		'
		Me.lblTotal.AutoSize = True
		Me.lblTotal.Location = New System.Drawing.Point(592, 24)
		Me.lblTotal.Name = "lblTotal"
		Me.lblTotal.Size = New System.Drawing.Size(53, 16)
		Me.lblTotal.TabIndex = 8
		Me.lblTotal.Text = "RO Total:"
		'
		'lblTax
		'
		Me.lblTax.AutoSize = True
		Me.lblTax.Location = New System.Drawing.Point(404, 24)
		Me.lblTax.Name = "lblTax"
		Me.lblTax.Size = New System.Drawing.Size(64, 16)
		Me.lblTax.TabIndex = 4
		Me.lblTax.Text = "Total Other:"
		'
		'lblParts
		'
		Me.lblParts.AutoSize = True
		Me.lblParts.Location = New System.Drawing.Point(216, 24)
		Me.lblParts.Name = "lblParts"
		Me.lblParts.Size = New System.Drawing.Size(62, 16)
		Me.lblParts.TabIndex = 2
		Me.lblParts.Text = "Total Parts:"
		'
		'lblLabor
		'
		Me.lblLabor.AutoSize = True
		Me.lblLabor.Location = New System.Drawing.Point(24, 24)
		Me.lblLabor.Name = "lblLabor"
		Me.lblLabor.Size = New System.Drawing.Size(65, 16)
		Me.lblLabor.TabIndex = 0
		Me.lblLabor.Text = "Total Labor:"
		'
		'Label19
		'
		Me.Label19.AutoSize = True
		Me.Label19.Location = New System.Drawing.Point(20, 208)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(50, 16)
		Me.Label19.TabIndex = 24
		Me.Label19.Text = "Location:"
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.Location = New System.Drawing.Point(304, 68)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(66, 16)
		Me.Label17.TabIndex = 14
		Me.Label17.Text = "RE Number:"
		'
		'txtCustomer
		'
		Me.txtCustomer.Location = New System.Drawing.Point(108, 260)
		Me.txtCustomer.Name = "txtCustomer"
		Me.txtCustomer.Size = New System.Drawing.Size(206, 20)
		Me.txtCustomer.TabIndex = 29
		Me.txtCustomer.Text = ""
		Me.txtCustomer.TrimLength = 30
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label4.Location = New System.Drawing.Point(560, 12)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(39, 16)
		Me.Label4.TabIndex = 4
		Me.Label4.Text = "Status:"
		'
		'Label20
		'
		Me.Label20.AutoSize = True
		Me.Label20.Location = New System.Drawing.Point(20, 68)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(87, 16)
		Me.Label20.TabIndex = 12
		Me.Label20.Text = "Alt. RO Number:"
		'
		'txtReason
		'
		Me.txtReason.Location = New System.Drawing.Point(108, 120)
		Me.txtReason.Name = "txtReason"
		Me.txtReason.Size = New System.Drawing.Size(244, 20)
		Me.txtReason.TabIndex = 19
		Me.txtReason.Text = ""
		Me.txtReason.TrimLength = 30
		'
		'panelLabor
		'
		Me.panelLabor.Controls.Add(Me.dgLaborVendor)
		Me.panelLabor.Controls.Add(Me.panelLaborVendorEntry)
		Me.panelLabor.Controls.Add(Me.groupLaborVendor)
		Me.panelLabor.Location = New System.Drawing.Point(0, 28)
		Me.panelLabor.Name = "panelLabor"
		Me.panelLabor.Size = New System.Drawing.Size(776, 360)
		Me.panelLabor.TabIndex = 105
		'
		'panelPartEntry
		'
		Me.panelPartEntry.Controls.Add(Me.numMarkUp)
		Me.panelPartEntry.Controls.Add(Me.lblMarkUp)
		Me.panelPartEntry.Controls.Add(Me.lblInventoryWarning)
		Me.panelPartEntry.Controls.Add(Me.chkFromInventory)
		Me.panelPartEntry.Controls.Add(Me.txtPartDescription)
		Me.panelPartEntry.Controls.Add(Me.GroupBox1)
		Me.panelPartEntry.Controls.Add(Me.lookPartVendor)
		Me.panelPartEntry.Controls.Add(Me.numQtyOnHand)
		Me.panelPartEntry.Controls.Add(Me.d_PartDate)
		Me.panelPartEntry.Controls.Add(Me.lblPartSource)
		Me.panelPartEntry.Controls.Add(Me.lookPartCode)
		Me.panelPartEntry.Controls.Add(Me.Label38)
		Me.panelPartEntry.Controls.Add(Me.GroupBox2)
		Me.panelPartEntry.Controls.Add(Me.Label42)
		Me.panelPartEntry.Controls.Add(Me.txtSerialNumber)
		Me.panelPartEntry.Controls.Add(Me.chkPartTaxable)
		Me.panelPartEntry.Controls.Add(Me.Label51)
		Me.panelPartEntry.Controls.Add(Me.lblQtyOnHand)
		Me.panelPartEntry.Controls.Add(Me.lblDate)
		Me.panelPartEntry.Controls.Add(Me.lblPartVendor)
		Me.panelPartEntry.Location = New System.Drawing.Point(12, 96)
		Me.panelPartEntry.Name = "panelPartEntry"
		Me.panelPartEntry.Size = New System.Drawing.Size(756, 252)
		Me.panelPartEntry.TabIndex = 106
		'
		'numMarkUp
		'
		Me.numMarkUp.Decimals = 0
		Me.numMarkUp.Location = New System.Drawing.Point(516, 148)
		Me.numMarkUp.Max = CType(999999999, Long)
		Me.numMarkUp.Min = CType(-999999999, Long)
		Me.numMarkUp.Name = "numMarkUp"
		Me.numMarkUp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numMarkUp.Size = New System.Drawing.Size(52, 20)
		Me.numMarkUp.TabIndex = 14
		Me.numMarkUp.Text = "$0"
		Me.numMarkUp.TypeNumber = eTypeNumber.eGeneral
		Me.numMarkUp.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'lblMarkUp
		'
		Me.lblMarkUp.AutoSize = True
		Me.lblMarkUp.Location = New System.Drawing.Point(452, 152)
		Me.lblMarkUp.Name = "lblMarkUp"
		Me.lblMarkUp.Size = New System.Drawing.Size(63, 16)
		Me.lblMarkUp.TabIndex = 13
		Me.lblMarkUp.Text = "Mark Up %:"
		'
		'lblInventoryWarning
		'
		Me.lblInventoryWarning.BackColor = System.Drawing.Color.Red
		Me.lblInventoryWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInventoryWarning.Location = New System.Drawing.Point(316, 4)
		Me.lblInventoryWarning.Name = "lblInventoryWarning"
		Me.lblInventoryWarning.Size = New System.Drawing.Size(208, 24)
		Me.lblInventoryWarning.TabIndex = 17
		Me.lblInventoryWarning.Text = "Non Inventory Part"
		Me.lblInventoryWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkFromInventory
		'
		Me.chkFromInventory.Location = New System.Drawing.Point(108, 8)
		Me.chkFromInventory.Name = "chkFromInventory"
		Me.chkFromInventory.Size = New System.Drawing.Size(112, 20)
		Me.chkFromInventory.TabIndex = 1
		Me.chkFromInventory.Text = "From Inventory"
		'
		'txtPartDescription
		'
		Me.txtPartDescription.Location = New System.Drawing.Point(108, 92)
		Me.txtPartDescription.Multiline = True
		Me.txtPartDescription.Name = "txtPartDescription"
		Me.txtPartDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtPartDescription.Size = New System.Drawing.Size(416, 48)
		Me.txtPartDescription.TabIndex = 8
		Me.txtPartDescription.Text = ""
		Me.txtPartDescription.TrimLength = 0
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.GroupBox1.Controls.Add(Me.Label43)
		Me.GroupBox1.Controls.Add(Me.numPartQty)
		Me.GroupBox1.Controls.Add(Me.numPartCost)
		Me.GroupBox1.Controls.Add(Me.Label44)
		Me.GroupBox1.Controls.Add(Me.Label46)
		Me.GroupBox1.Controls.Add(Me.numPartTax)
		Me.GroupBox1.Controls.Add(Me.Label39)
		Me.GroupBox1.Controls.Add(Me.numPartFreight)
		Me.GroupBox1.Controls.Add(Me.numPartTotal)
		Me.GroupBox1.Controls.Add(Me.Label40)
		Me.GroupBox1.Location = New System.Drawing.Point(16, 180)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(728, 56)
		Me.GroupBox1.TabIndex = 15
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Part Total"
		'
		'Label43
		'
		Me.Label43.AutoSize = True
		Me.Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label43.Location = New System.Drawing.Point(24, 28)
		Me.Label43.Name = "Label43"
		Me.Label43.Size = New System.Drawing.Size(25, 16)
		Me.Label43.TabIndex = 0
		Me.Label43.Text = "Qty:"
		'
		'numPartQty
		'
		Me.numPartQty.Decimals = 0
		Me.numPartQty.Location = New System.Drawing.Point(52, 24)
		Me.numPartQty.Max = CType(999999999, Long)
		Me.numPartQty.Min = CType(-999999999, Long)
		Me.numPartQty.Name = "numPartQty"
		Me.numPartQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numPartQty.Size = New System.Drawing.Size(76, 20)
		Me.numPartQty.TabIndex = 1
		Me.numPartQty.Text = "$0"
		Me.numPartQty.TypeNumber = eTypeNumber.eGeneral
		Me.numPartQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'numPartCost
		'
		Me.numPartCost.Decimals = 0
		Me.numPartCost.Location = New System.Drawing.Point(192, 24)
		Me.numPartCost.Max = CType(999999999, Long)
		Me.numPartCost.Min = CType(-999999999, Long)
		Me.numPartCost.Name = "numPartCost"
		Me.numPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numPartCost.Size = New System.Drawing.Size(76, 20)
		Me.numPartCost.TabIndex = 3
		Me.numPartCost.Text = "$0"
		Me.numPartCost.TypeNumber = eTypeNumber.eGeneral
		Me.numPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label44
		'
		Me.Label44.AutoSize = True
		Me.Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label44.Location = New System.Drawing.Point(160, 28)
		Me.Label44.Name = "Label44"
		Me.Label44.Size = New System.Drawing.Size(31, 16)
		Me.Label44.TabIndex = 2
		Me.Label44.Text = "Cost:"
		'
		'Label46
		'
		Me.Label46.AutoSize = True
		Me.Label46.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label46.Location = New System.Drawing.Point(300, 28)
		Me.Label46.Name = "Label46"
		Me.Label46.Size = New System.Drawing.Size(26, 16)
		Me.Label46.TabIndex = 4
		Me.Label46.Text = "Tax:"
		'
		'numPartTax
		'
		Me.numPartTax.Decimals = 0
		Me.numPartTax.Location = New System.Drawing.Point(328, 24)
		Me.numPartTax.Max = CType(999999999, Long)
		Me.numPartTax.Min = CType(-999999999, Long)
		Me.numPartTax.Name = "numPartTax"
		Me.numPartTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numPartTax.Size = New System.Drawing.Size(76, 20)
		Me.numPartTax.TabIndex = 5
		Me.numPartTax.Text = "$0"
		Me.numPartTax.TypeNumber = eTypeNumber.eGeneral
		Me.numPartTax.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label39
		'
		Me.Label39.AutoSize = True
		Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label39.Location = New System.Drawing.Point(432, 28)
		Me.Label39.Name = "Label39"
		Me.Label39.Size = New System.Drawing.Size(43, 16)
		Me.Label39.TabIndex = 6
		Me.Label39.Text = "Freight:"
		'
		'numPartFreight
		'
		Me.numPartFreight.Decimals = 0
		Me.numPartFreight.Location = New System.Drawing.Point(476, 24)
		Me.numPartFreight.Max = CType(999999999, Long)
		Me.numPartFreight.Min = CType(-999999999, Long)
		Me.numPartFreight.Name = "numPartFreight"
		Me.numPartFreight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numPartFreight.Size = New System.Drawing.Size(76, 20)
		Me.numPartFreight.TabIndex = 7
		Me.numPartFreight.Text = "$0"
		Me.numPartFreight.TypeNumber = eTypeNumber.eGeneral
		Me.numPartFreight.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'numPartTotal
		'
		Me.numPartTotal.Decimals = 0
		Me.numPartTotal.Location = New System.Drawing.Point(616, 24)
		Me.numPartTotal.Max = CType(999999999, Long)
		Me.numPartTotal.Min = CType(-999999999, Long)
		Me.numPartTotal.Name = "numPartTotal"
		Me.numPartTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numPartTotal.Size = New System.Drawing.Size(76, 20)
		Me.numPartTotal.TabIndex = 9
		Me.numPartTotal.Text = "$0"
		Me.numPartTotal.TypeNumber = eTypeNumber.eGeneral
		Me.numPartTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label40
		'
		Me.Label40.AutoSize = True
		Me.Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label40.Location = New System.Drawing.Point(580, 28)
		Me.Label40.Name = "Label40"
		Me.Label40.Size = New System.Drawing.Size(33, 16)
		Me.Label40.TabIndex = 8
		Me.Label40.Text = "Total:"
		'
		'lookPartVendor
		'
		Me.lookPartVendor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookPartVendor.Filter = ""
		Me.lookPartVendor.Location = New System.Drawing.Point(316, 36)
		Me.lookPartVendor.Name = "lookPartVendor"
		Me.lookPartVendor.PrimaryKey = 1
		Me.lookPartVendor.SecurityID = 0
		Me.lookPartVendor.Size = New System.Drawing.Size(208, 20)
		Me.lookPartVendor.SortOrder = ""
		Me.lookPartVendor.SystemID = 0
		Me.lookPartVendor.TabIndex = 5
		Me.lookPartVendor.TableName = ""
		Me.lookPartVendor.Text = ""
		'
		'numQtyOnHand
		'
		Me.numQtyOnHand.Decimals = 0
		Me.numQtyOnHand.Location = New System.Drawing.Point(660, 148)
		Me.numQtyOnHand.Max = CType(999999999, Long)
		Me.numQtyOnHand.Min = CType(-999999999, Long)
		Me.numQtyOnHand.Name = "numQtyOnHand"
		Me.numQtyOnHand.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numQtyOnHand.Size = New System.Drawing.Size(56, 20)
		Me.numQtyOnHand.TabIndex = 16
		Me.numQtyOnHand.Text = "$0"
		Me.numQtyOnHand.TypeNumber = eTypeNumber.eGeneral
		Me.numQtyOnHand.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'd_PartDate
		'
		Me.d_PartDate.Location = New System.Drawing.Point(108, 36)
		Me.d_PartDate.Name = "d_PartDate"
		Me.d_PartDate.Size = New System.Drawing.Size(70, 20)
		Me.d_PartDate.TabIndex = 3
		Me.d_PartDate.Text = ""
		'
		'lblPartSource
		'
		Me.lblPartSource.AutoSize = True
		Me.lblPartSource.Location = New System.Drawing.Point(28, 12)
		Me.lblPartSource.Name = "lblPartSource"
		Me.lblPartSource.Size = New System.Drawing.Size(67, 16)
		Me.lblPartSource.TabIndex = 0
		Me.lblPartSource.Text = "Part Source:"
		'
		'lookPartCode
		'
		Me.lookPartCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookPartCode.Filter = ""
		Me.lookPartCode.Location = New System.Drawing.Point(108, 64)
		Me.lookPartCode.Name = "lookPartCode"
		Me.lookPartCode.PrimaryKey = 1
		Me.lookPartCode.SecurityID = 0
		Me.lookPartCode.Size = New System.Drawing.Size(416, 20)
		Me.lookPartCode.SortOrder = ""
		Me.lookPartCode.SystemID = 0
		Me.lookPartCode.TabIndex = 7
		Me.lookPartCode.TableName = ""
		Me.lookPartCode.Text = ""
		'
		'Label38
		'
		Me.Label38.AutoSize = True
		Me.Label38.Location = New System.Drawing.Point(28, 152)
		Me.Label38.Name = "Label38"
		Me.Label38.Size = New System.Drawing.Size(80, 16)
		Me.Label38.TabIndex = 9
		Me.Label38.Text = "Serial Number:"
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label37)
		Me.GroupBox2.Controls.Add(Me.d_WarrantyExpires)
		Me.GroupBox2.Controls.Add(Me.numWarrantyMiles)
		Me.GroupBox2.Controls.Add(Me.Label61)
		Me.GroupBox2.Controls.Add(Me.Label60)
		Me.GroupBox2.Controls.Add(Me.numWarrantyHours)
		Me.GroupBox2.Location = New System.Drawing.Point(580, 8)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(156, 116)
		Me.GroupBox2.TabIndex = 16
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Part Warranty Expiration"
		'
		'Label37
		'
		Me.Label37.AutoSize = True
		Me.Label37.Location = New System.Drawing.Point(16, 28)
		Me.Label37.Name = "Label37"
		Me.Label37.Size = New System.Drawing.Size(31, 16)
		Me.Label37.TabIndex = 0
		Me.Label37.Text = "Date:"
		'
		'd_WarrantyExpires
		'
		Me.d_WarrantyExpires.Location = New System.Drawing.Point(60, 24)
		Me.d_WarrantyExpires.Name = "d_WarrantyExpires"
		Me.d_WarrantyExpires.Size = New System.Drawing.Size(70, 20)
		Me.d_WarrantyExpires.TabIndex = 1
		Me.d_WarrantyExpires.TabStop = False
		Me.d_WarrantyExpires.Text = "FwDate2"
		'
		'numWarrantyMiles
		'
		Me.numWarrantyMiles.Decimals = 0
		Me.numWarrantyMiles.Location = New System.Drawing.Point(60, 52)
		Me.numWarrantyMiles.Max = CType(999999999, Long)
		Me.numWarrantyMiles.Min = CType(-999999999, Long)
		Me.numWarrantyMiles.Name = "numWarrantyMiles"
		Me.numWarrantyMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numWarrantyMiles.Size = New System.Drawing.Size(70, 20)
		Me.numWarrantyMiles.TabIndex = 3
		Me.numWarrantyMiles.TabStop = False
		Me.numWarrantyMiles.Text = "$0"
		Me.numWarrantyMiles.TypeNumber = eTypeNumber.eGeneral
		Me.numWarrantyMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label61
		'
		Me.Label61.AutoSize = True
		Me.Label61.Location = New System.Drawing.Point(16, 56)
		Me.Label61.Name = "Label61"
		Me.Label61.Size = New System.Drawing.Size(34, 16)
		Me.Label61.TabIndex = 2
		Me.Label61.Text = "Miles:"
		'
		'Label60
		'
		Me.Label60.AutoSize = True
		Me.Label60.Location = New System.Drawing.Point(16, 84)
		Me.Label60.Name = "Label60"
		Me.Label60.Size = New System.Drawing.Size(38, 16)
		Me.Label60.TabIndex = 4
		Me.Label60.Text = "Hours:"
		'
		'numWarrantyHours
		'
		Me.numWarrantyHours.Decimals = 0
		Me.numWarrantyHours.Location = New System.Drawing.Point(60, 80)
		Me.numWarrantyHours.Max = CType(999999999, Long)
		Me.numWarrantyHours.Min = CType(-999999999, Long)
		Me.numWarrantyHours.Name = "numWarrantyHours"
		Me.numWarrantyHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numWarrantyHours.Size = New System.Drawing.Size(70, 20)
		Me.numWarrantyHours.TabIndex = 5
		Me.numWarrantyHours.TabStop = False
		Me.numWarrantyHours.Text = "$0"
		Me.numWarrantyHours.TypeNumber = eTypeNumber.eGeneral
		Me.numWarrantyHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label42
		'
		Me.Label42.AutoSize = True
		Me.Label42.Location = New System.Drawing.Point(28, 68)
		Me.Label42.Name = "Label42"
		Me.Label42.Size = New System.Drawing.Size(58, 16)
		Me.Label42.TabIndex = 6
		Me.Label42.Text = "Part Code:"
		'
		'txtSerialNumber
		'
		Me.txtSerialNumber.Location = New System.Drawing.Point(108, 148)
		Me.txtSerialNumber.Name = "txtSerialNumber"
		Me.txtSerialNumber.Size = New System.Drawing.Size(196, 20)
		Me.txtSerialNumber.TabIndex = 10
		Me.txtSerialNumber.Text = ""
		Me.txtSerialNumber.TrimLength = 30
		'
		'chkPartTaxable
		'
		Me.chkPartTaxable.Location = New System.Drawing.Point(380, 148)
		Me.chkPartTaxable.Name = "chkPartTaxable"
		Me.chkPartTaxable.Size = New System.Drawing.Size(44, 20)
		Me.chkPartTaxable.TabIndex = 12
		Me.chkPartTaxable.Text = "Yes"
		'
		'Label51
		'
		Me.Label51.AutoSize = True
		Me.Label51.Location = New System.Drawing.Point(332, 152)
		Me.Label51.Name = "Label51"
		Me.Label51.Size = New System.Drawing.Size(48, 16)
		Me.Label51.TabIndex = 11
		Me.Label51.Text = "Taxable:"
		'
		'lblQtyOnHand
		'
		Me.lblQtyOnHand.AutoSize = True
		Me.lblQtyOnHand.Location = New System.Drawing.Point(592, 152)
		Me.lblQtyOnHand.Name = "lblQtyOnHand"
		Me.lblQtyOnHand.Size = New System.Drawing.Size(73, 16)
		Me.lblQtyOnHand.TabIndex = 15
		Me.lblQtyOnHand.Text = "Qty On Hand:"
		'
		'lblDate
		'
		Me.lblDate.AutoSize = True
		Me.lblDate.Location = New System.Drawing.Point(28, 40)
		Me.lblDate.Name = "lblDate"
		Me.lblDate.Size = New System.Drawing.Size(31, 16)
		Me.lblDate.TabIndex = 2
		Me.lblDate.Text = "Date:"
		'
		'lblPartVendor
		'
		Me.lblPartVendor.AutoSize = True
		Me.lblPartVendor.Location = New System.Drawing.Point(268, 40)
		Me.lblPartVendor.Name = "lblPartVendor"
		Me.lblPartVendor.Size = New System.Drawing.Size(44, 16)
		Me.lblPartVendor.TabIndex = 4
		Me.lblPartVendor.Text = "Vendor:"
		'
		'panelParts
		'
		Me.panelParts.Controls.Add(Me.GroupBox4)
		Me.panelParts.Controls.Add(Me.dgParts)
		Me.panelParts.Controls.Add(Me.panelPartEntry)
		Me.panelParts.Location = New System.Drawing.Point(0, 28)
		Me.panelParts.Name = "panelParts"
		Me.panelParts.Size = New System.Drawing.Size(776, 360)
		Me.panelParts.TabIndex = 107
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.Parts_InsideRepair)
		Me.GroupBox4.Controls.Add(Me.Label3)
		Me.GroupBox4.Controls.Add(Me.Label30)
		Me.GroupBox4.Controls.Add(Me.Parts_AssemblyCode)
		Me.GroupBox4.Controls.Add(Me.Parts_Status)
		Me.GroupBox4.Controls.Add(Me.Label34)
		Me.GroupBox4.Controls.Add(Me.Parts_UnitID)
		Me.GroupBox4.Controls.Add(Me.Parts_RONumber)
		Me.GroupBox4.Controls.Add(Me.Label35)
		Me.GroupBox4.Controls.Add(Me.Label36)
		Me.GroupBox4.Controls.Add(Me.Label41)
		Me.GroupBox4.Controls.Add(Me.Parts_RepairCode)
		Me.GroupBox4.Location = New System.Drawing.Point(12, 8)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(756, 80)
		Me.GroupBox4.TabIndex = 0
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Part Information"
		'
		'Parts_InsideRepair
		'
		Me.Parts_InsideRepair.Location = New System.Drawing.Point(104, 48)
		Me.Parts_InsideRepair.Name = "Parts_InsideRepair"
		Me.Parts_InsideRepair.Size = New System.Drawing.Size(52, 20)
		Me.Parts_InsideRepair.TabIndex = 7
		Me.Parts_InsideRepair.Text = "Yes"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(24, 52)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(74, 16)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Inside Repair:"
		'
		'Label30
		'
		Me.Label30.AutoSize = True
		Me.Label30.Location = New System.Drawing.Point(496, 52)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(56, 16)
		Me.Label30.TabIndex = 10
		Me.Label30.Text = "Assembly:"
		'
		'Parts_AssemblyCode
		'
		Me.Parts_AssemblyCode.Location = New System.Drawing.Point(552, 48)
		Me.Parts_AssemblyCode.Name = "Parts_AssemblyCode"
		Me.Parts_AssemblyCode.Size = New System.Drawing.Size(188, 20)
		Me.Parts_AssemblyCode.TabIndex = 11
		Me.Parts_AssemblyCode.Text = ""
		Me.Parts_AssemblyCode.TrimLength = 30
		'
		'Parts_Status
		'
		Me.Parts_Status.Location = New System.Drawing.Point(552, 20)
		Me.Parts_Status.Name = "Parts_Status"
		Me.Parts_Status.Size = New System.Drawing.Size(88, 20)
		Me.Parts_Status.TabIndex = 5
		Me.Parts_Status.Text = ""
		Me.Parts_Status.TrimLength = 30
		'
		'Label34
		'
		Me.Label34.AutoSize = True
		Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label34.Location = New System.Drawing.Point(496, 24)
		Me.Label34.Name = "Label34"
		Me.Label34.Size = New System.Drawing.Size(39, 16)
		Me.Label34.TabIndex = 4
		Me.Label34.Text = "Status:"
		'
		'Parts_UnitID
		'
		Me.Parts_UnitID.Location = New System.Drawing.Point(288, 20)
		Me.Parts_UnitID.Name = "Parts_UnitID"
		Me.Parts_UnitID.Size = New System.Drawing.Size(88, 20)
		Me.Parts_UnitID.TabIndex = 3
		Me.Parts_UnitID.Text = ""
		Me.Parts_UnitID.TrimLength = 30
		'
		'Parts_RONumber
		'
		Me.Parts_RONumber.Decimals = 0
		Me.Parts_RONumber.Location = New System.Drawing.Point(104, 20)
		Me.Parts_RONumber.Max = CType(999999999, Long)
		Me.Parts_RONumber.Min = CType(-999999999, Long)
		Me.Parts_RONumber.Name = "Parts_RONumber"
		Me.Parts_RONumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Parts_RONumber.Size = New System.Drawing.Size(84, 20)
		Me.Parts_RONumber.TabIndex = 1
		Me.Parts_RONumber.Text = "$0"
		Me.Parts_RONumber.TypeNumber = eTypeNumber.eGeneral
		Me.Parts_RONumber.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label35
		'
		Me.Label35.AutoSize = True
		Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label35.Location = New System.Drawing.Point(24, 24)
		Me.Label35.Name = "Label35"
		Me.Label35.Size = New System.Drawing.Size(68, 16)
		Me.Label35.TabIndex = 0
		Me.Label35.Text = "RO Number:"
		'
		'Label36
		'
		Me.Label36.AutoSize = True
		Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label36.Location = New System.Drawing.Point(216, 24)
		Me.Label36.Name = "Label36"
		Me.Label36.Size = New System.Drawing.Size(42, 16)
		Me.Label36.TabIndex = 2
		Me.Label36.Text = "Unit ID:"
		'
		'Label41
		'
		Me.Label41.AutoSize = True
		Me.Label41.Location = New System.Drawing.Point(216, 52)
		Me.Label41.Name = "Label41"
		Me.Label41.Size = New System.Drawing.Size(71, 16)
		Me.Label41.TabIndex = 8
		Me.Label41.Text = "Repair Code:"
		'
		'Parts_RepairCode
		'
		Me.Parts_RepairCode.Location = New System.Drawing.Point(288, 48)
		Me.Parts_RepairCode.Name = "Parts_RepairCode"
		Me.Parts_RepairCode.Size = New System.Drawing.Size(188, 20)
		Me.Parts_RepairCode.TabIndex = 9
		Me.Parts_RepairCode.Text = ""
		Me.Parts_RepairCode.TrimLength = 30
		'
		'dgParts
		'
		Me.dgParts.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgParts.DataMember = ""
		Me.dgParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dgParts.Location = New System.Drawing.Point(12, 96)
		Me.dgParts.Name = "dgParts"
		Me.dgParts.Size = New System.Drawing.Size(756, 252)
		Me.dgParts.TabIndex = 1
		'
		'panelRepairCodes
		'
		Me.panelRepairCodes.Controls.Add(Me.grpRepairCodes)
		Me.panelRepairCodes.Controls.Add(Me.dgRepairCodes)
		Me.panelRepairCodes.Controls.Add(Me.panelRepairCodeEntry)
		Me.panelRepairCodes.Location = New System.Drawing.Point(0, 28)
		Me.panelRepairCodes.Name = "panelRepairCodes"
		Me.panelRepairCodes.Size = New System.Drawing.Size(776, 360)
		Me.panelRepairCodes.TabIndex = 108
		'
		'grpRepairCodes
		'
		Me.grpRepairCodes.Controls.Add(Me.RC_Status)
		Me.grpRepairCodes.Controls.Add(Me.Label50)
		Me.grpRepairCodes.Controls.Add(Me.RC_UnitID)
		Me.grpRepairCodes.Controls.Add(Me.RC_RONumber)
		Me.grpRepairCodes.Controls.Add(Me.Label52)
		Me.grpRepairCodes.Controls.Add(Me.Label54)
		Me.grpRepairCodes.Location = New System.Drawing.Point(12, 12)
		Me.grpRepairCodes.Name = "grpRepairCodes"
		Me.grpRepairCodes.Size = New System.Drawing.Size(756, 52)
		Me.grpRepairCodes.TabIndex = 0
		Me.grpRepairCodes.TabStop = False
		Me.grpRepairCodes.Text = "Repair Codes"
		'
		'RC_Status
		'
		Me.RC_Status.Location = New System.Drawing.Point(584, 20)
		Me.RC_Status.Name = "RC_Status"
		Me.RC_Status.Size = New System.Drawing.Size(88, 20)
		Me.RC_Status.TabIndex = 5
		Me.RC_Status.Text = ""
		Me.RC_Status.TrimLength = 30
		'
		'Label50
		'
		Me.Label50.AutoSize = True
		Me.Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label50.Location = New System.Drawing.Point(536, 24)
		Me.Label50.Name = "Label50"
		Me.Label50.Size = New System.Drawing.Size(39, 16)
		Me.Label50.TabIndex = 4
		Me.Label50.Text = "Status:"
		'
		'RC_UnitID
		'
		Me.RC_UnitID.Location = New System.Drawing.Point(352, 20)
		Me.RC_UnitID.Name = "RC_UnitID"
		Me.RC_UnitID.Size = New System.Drawing.Size(88, 20)
		Me.RC_UnitID.TabIndex = 3
		Me.RC_UnitID.Text = ""
		Me.RC_UnitID.TrimLength = 30
		'
		'RC_RONumber
		'
		Me.RC_RONumber.Decimals = 0
		Me.RC_RONumber.Location = New System.Drawing.Point(132, 20)
		Me.RC_RONumber.Max = CType(999999999, Long)
		Me.RC_RONumber.Min = CType(-999999999, Long)
		Me.RC_RONumber.Name = "RC_RONumber"
		Me.RC_RONumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.RC_RONumber.Size = New System.Drawing.Size(84, 20)
		Me.RC_RONumber.TabIndex = 1
		Me.RC_RONumber.Text = "$0"
		Me.RC_RONumber.TypeNumber = eTypeNumber.eGeneral
		Me.RC_RONumber.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label52
		'
		Me.Label52.AutoSize = True
		Me.Label52.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label52.Location = New System.Drawing.Point(60, 24)
		Me.Label52.Name = "Label52"
		Me.Label52.Size = New System.Drawing.Size(68, 16)
		Me.Label52.TabIndex = 0
		Me.Label52.Text = "RO Number:"
		'
		'Label54
		'
		Me.Label54.AutoSize = True
		Me.Label54.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label54.Location = New System.Drawing.Point(304, 24)
		Me.Label54.Name = "Label54"
		Me.Label54.Size = New System.Drawing.Size(42, 16)
		Me.Label54.TabIndex = 2
		Me.Label54.Text = "Unit ID:"
		'
		'dgRepairCodes
		'
		Me.dgRepairCodes.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgRepairCodes.DataMember = ""
		Me.dgRepairCodes.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dgRepairCodes.Location = New System.Drawing.Point(12, 72)
		Me.dgRepairCodes.Name = "dgRepairCodes"
		Me.dgRepairCodes.Size = New System.Drawing.Size(756, 276)
		Me.dgRepairCodes.TabIndex = 1
		'
		'panelRepairCodeEntry
		'
		Me.panelRepairCodeEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.panelRepairCodeEntry.Controls.Add(Me.Label59)
		Me.panelRepairCodeEntry.Controls.Add(Me.numQuantity)
		Me.panelRepairCodeEntry.Controls.Add(Me.lblComponentWarranty)
		Me.panelRepairCodeEntry.Controls.Add(Me.Label28)
		Me.panelRepairCodeEntry.Controls.Add(Me.numStandardTime)
		Me.panelRepairCodeEntry.Controls.Add(Me.lblCheckTireModule)
		Me.panelRepairCodeEntry.Controls.Add(Me.txtDetailMemo)
		Me.panelRepairCodeEntry.Controls.Add(Me.Label24)
		Me.panelRepairCodeEntry.Controls.Add(Me.chkInsideRepair)
		Me.panelRepairCodeEntry.Controls.Add(Me.Label1)
		Me.panelRepairCodeEntry.Controls.Add(Me.txtDetailComment)
		Me.panelRepairCodeEntry.Controls.Add(Me.Label26)
		Me.panelRepairCodeEntry.Controls.Add(Me.lookCostCode)
		Me.panelRepairCodeEntry.Controls.Add(Me.lookAssemblyCode)
		Me.panelRepairCodeEntry.Controls.Add(Me.Label9)
		Me.panelRepairCodeEntry.Controls.Add(Me.lookRepairCode)
		Me.panelRepairCodeEntry.Controls.Add(Me.Label25)
		Me.panelRepairCodeEntry.Controls.Add(Me.lookRepairLocation)
		Me.panelRepairCodeEntry.Controls.Add(Me.Label27)
		Me.panelRepairCodeEntry.Controls.Add(Me.GroupBox3)
		Me.panelRepairCodeEntry.Location = New System.Drawing.Point(12, 72)
		Me.panelRepairCodeEntry.Name = "panelRepairCodeEntry"
		Me.panelRepairCodeEntry.Size = New System.Drawing.Size(756, 276)
		Me.panelRepairCodeEntry.TabIndex = 2
		'
		'Label59
		'
		Me.Label59.AutoSize = True
		Me.Label59.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label59.Location = New System.Drawing.Point(196, 180)
		Me.Label59.Name = "Label59"
		Me.Label59.Size = New System.Drawing.Size(50, 16)
		Me.Label59.TabIndex = 18
		Me.Label59.Text = "Quantity:"
		'
		'numQuantity
		'
		Me.numQuantity.Decimals = 0
		Me.numQuantity.Location = New System.Drawing.Point(248, 176)
		Me.numQuantity.Max = CType(999999999, Long)
		Me.numQuantity.Min = CType(-999999999, Long)
		Me.numQuantity.Name = "numQuantity"
		Me.numQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numQuantity.Size = New System.Drawing.Size(64, 20)
		Me.numQuantity.TabIndex = 19
		Me.numQuantity.Text = "$0"
		Me.numQuantity.TypeNumber = eTypeNumber.eGeneral
		Me.numQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'lblComponentWarranty
		'
		Me.lblComponentWarranty.BackColor = System.Drawing.Color.Red
		Me.lblComponentWarranty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblComponentWarranty.Location = New System.Drawing.Point(504, 8)
		Me.lblComponentWarranty.Name = "lblComponentWarranty"
		Me.lblComponentWarranty.Size = New System.Drawing.Size(236, 20)
		Me.lblComponentWarranty.TabIndex = 35
		Me.lblComponentWarranty.Text = "COMPONENT UNDER WARRANTY"
		Me.lblComponentWarranty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label28
		'
		Me.Label28.AutoSize = True
		Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label28.Location = New System.Drawing.Point(20, 180)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(82, 16)
		Me.Label28.TabIndex = 16
		Me.Label28.Text = "Standard Time:"
		'
		'numStandardTime
		'
		Me.numStandardTime.Decimals = 0
		Me.numStandardTime.Location = New System.Drawing.Point(104, 176)
		Me.numStandardTime.Max = CType(999999999, Long)
		Me.numStandardTime.Min = CType(-999999999, Long)
		Me.numStandardTime.Name = "numStandardTime"
		Me.numStandardTime.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numStandardTime.Size = New System.Drawing.Size(64, 20)
		Me.numStandardTime.TabIndex = 17
		Me.numStandardTime.Text = "$0"
		Me.numStandardTime.TypeNumber = eTypeNumber.eGeneral
		Me.numStandardTime.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'lblCheckTireModule
		'
		Me.lblCheckTireModule.BackColor = System.Drawing.Color.Red
		Me.lblCheckTireModule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblCheckTireModule.Location = New System.Drawing.Point(324, 8)
		Me.lblCheckTireModule.Name = "lblCheckTireModule"
		Me.lblCheckTireModule.Size = New System.Drawing.Size(156, 20)
		Me.lblCheckTireModule.TabIndex = 15
		Me.lblCheckTireModule.Text = "CHECK TIRE MODULE"
		Me.lblCheckTireModule.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'txtDetailMemo
		'
		Me.txtDetailMemo.Location = New System.Drawing.Point(324, 36)
		Me.txtDetailMemo.Multiline = True
		Me.txtDetailMemo.Name = "txtDetailMemo"
		Me.txtDetailMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtDetailMemo.Size = New System.Drawing.Size(416, 160)
		Me.txtDetailMemo.TabIndex = 13
		Me.txtDetailMemo.Text = ""
		Me.txtDetailMemo.TrimLength = 0
		'
		'Label24
		'
		Me.Label24.AutoSize = True
		Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label24.Location = New System.Drawing.Point(20, 124)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(61, 16)
		Me.Label24.TabIndex = 9
		Me.Label24.Text = "Cost Code:"
		'
		'chkInsideRepair
		'
		Me.chkInsideRepair.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.chkInsideRepair.Location = New System.Drawing.Point(104, 8)
		Me.chkInsideRepair.Name = "chkInsideRepair"
		Me.chkInsideRepair.Size = New System.Drawing.Size(52, 20)
		Me.chkInsideRepair.TabIndex = 2
		Me.chkInsideRepair.Text = "Yes"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(20, 68)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(71, 16)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Repair Code:"
		'
		'txtDetailComment
		'
		Me.txtDetailComment.Location = New System.Drawing.Point(104, 148)
		Me.txtDetailComment.Name = "txtDetailComment"
		Me.txtDetailComment.Size = New System.Drawing.Size(208, 20)
		Me.txtDetailComment.TabIndex = 12
		Me.txtDetailComment.Text = ""
		Me.txtDetailComment.TrimLength = 30
		'
		'Label26
		'
		Me.Label26.AutoSize = True
		Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label26.Location = New System.Drawing.Point(20, 40)
		Me.Label26.Name = "Label26"
		Me.Label26.Size = New System.Drawing.Size(50, 16)
		Me.Label26.TabIndex = 3
		Me.Label26.Text = "Location:"
		'
		'lookCostCode
		'
		Me.lookCostCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookCostCode.Filter = ""
		Me.lookCostCode.Location = New System.Drawing.Point(104, 120)
		Me.lookCostCode.Name = "lookCostCode"
		Me.lookCostCode.PrimaryKey = 1
		Me.lookCostCode.SecurityID = 0
		Me.lookCostCode.Size = New System.Drawing.Size(208, 20)
		Me.lookCostCode.SortOrder = ""
		Me.lookCostCode.SystemID = 0
		Me.lookCostCode.TabIndex = 10
		Me.lookCostCode.TableName = ""
		Me.lookCostCode.Text = ""
		'
		'lookAssemblyCode
		'
		Me.lookAssemblyCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookAssemblyCode.Filter = ""
		Me.lookAssemblyCode.Location = New System.Drawing.Point(104, 92)
		Me.lookAssemblyCode.Name = "lookAssemblyCode"
		Me.lookAssemblyCode.PrimaryKey = 1
		Me.lookAssemblyCode.SecurityID = 0
		Me.lookAssemblyCode.Size = New System.Drawing.Size(208, 20)
		Me.lookAssemblyCode.SortOrder = ""
		Me.lookAssemblyCode.SystemID = 0
		Me.lookAssemblyCode.TabIndex = 8
		Me.lookAssemblyCode.TableName = ""
		Me.lookAssemblyCode.Text = ""
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label9.Location = New System.Drawing.Point(20, 96)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(56, 16)
		Me.Label9.TabIndex = 7
		Me.Label9.Text = "Assembly:"
		'
		'lookRepairCode
		'
		Me.lookRepairCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookRepairCode.Filter = ""
		Me.lookRepairCode.Location = New System.Drawing.Point(104, 64)
		Me.lookRepairCode.Name = "lookRepairCode"
		Me.lookRepairCode.PrimaryKey = 1
		Me.lookRepairCode.SecurityID = 0
		Me.lookRepairCode.Size = New System.Drawing.Size(208, 20)
		Me.lookRepairCode.SortOrder = ""
		Me.lookRepairCode.SystemID = 0
		Me.lookRepairCode.TabIndex = 6
		Me.lookRepairCode.TableName = ""
		Me.lookRepairCode.Text = ""
		'
		'Label25
		'
		Me.Label25.AutoSize = True
		Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label25.Location = New System.Drawing.Point(20, 152)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(56, 16)
		Me.Label25.TabIndex = 11
		Me.Label25.Text = "Comment:"
		'
		'lookRepairLocation
		'
		Me.lookRepairLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookRepairLocation.Filter = ""
		Me.lookRepairLocation.Location = New System.Drawing.Point(104, 36)
		Me.lookRepairLocation.Name = "lookRepairLocation"
		Me.lookRepairLocation.PrimaryKey = 1
		Me.lookRepairLocation.SecurityID = 0
		Me.lookRepairLocation.Size = New System.Drawing.Size(208, 20)
		Me.lookRepairLocation.SortOrder = ""
		Me.lookRepairLocation.SystemID = 0
		Me.lookRepairLocation.TabIndex = 4
		Me.lookRepairLocation.TableName = ""
		Me.lookRepairLocation.Text = ""
		'
		'Label27
		'
		Me.Label27.AutoSize = True
		Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label27.Location = New System.Drawing.Point(20, 12)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(74, 16)
		Me.Label27.TabIndex = 1
		Me.Label27.Text = "Inside &Repair:"
		'
		'GroupBox3
		'
		Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.GroupBox3.Controls.Add(Me.Label56)
		Me.GroupBox3.Controls.Add(Me.Label55)
		Me.GroupBox3.Controls.Add(Me.Label49)
		Me.GroupBox3.Controls.Add(Me.numDetailTotal)
		Me.GroupBox3.Controls.Add(Me.Label29)
		Me.GroupBox3.Controls.Add(Me.Label31)
		Me.GroupBox3.Controls.Add(Me.numDetailOther)
		Me.GroupBox3.Controls.Add(Me.Label32)
		Me.GroupBox3.Controls.Add(Me.numDetailParts)
		Me.GroupBox3.Controls.Add(Me.Label33)
		Me.GroupBox3.Controls.Add(Me.numDetailLabor)
		Me.GroupBox3.Controls.Add(Me.Label45)
		Me.GroupBox3.Location = New System.Drawing.Point(8, 212)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(736, 52)
		Me.GroupBox3.TabIndex = 20
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Repair Code Totals"
		'
		'Label56
		'
		Me.Label56.AutoSize = True
		Me.Label56.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label56.Location = New System.Drawing.Point(568, 24)
		Me.Label56.Name = "Label56"
		Me.Label56.Size = New System.Drawing.Size(33, 16)
		Me.Label56.TabIndex = 39
		Me.Label56.Text = "Total:"
		'
		'Label55
		'
		Me.Label55.AutoSize = True
		Me.Label55.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label55.Location = New System.Drawing.Point(392, 24)
		Me.Label55.Name = "Label55"
		Me.Label55.Size = New System.Drawing.Size(36, 16)
		Me.Label55.TabIndex = 38
		Me.Label55.Text = "Other:"
		'
		'Label49
		'
		Me.Label49.AutoSize = True
		Me.Label49.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label49.Location = New System.Drawing.Point(212, 24)
		Me.Label49.Name = "Label49"
		Me.Label49.Size = New System.Drawing.Size(34, 16)
		Me.Label49.TabIndex = 37
		Me.Label49.Text = "Parts:"
		'
		'numDetailTotal
		'
		Me.numDetailTotal.Decimals = 0
		Me.numDetailTotal.Location = New System.Drawing.Point(604, 20)
		Me.numDetailTotal.Max = CType(999999999, Long)
		Me.numDetailTotal.Min = CType(-999999999, Long)
		Me.numDetailTotal.Name = "numDetailTotal"
		Me.numDetailTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numDetailTotal.Size = New System.Drawing.Size(84, 20)
		Me.numDetailTotal.TabIndex = 9
		Me.numDetailTotal.Text = "$0"
		Me.numDetailTotal.TypeNumber = eTypeNumber.eGeneral
		Me.numDetailTotal.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label29
		'
		Me.Label29.AutoSize = True
		Me.Label29.BackColor = System.Drawing.SystemColors.Control
		Me.Label29.Location = New System.Drawing.Point(528, 24)
		Me.Label29.Name = "Label29"
		Me.Label29.Size = New System.Drawing.Size(0, 16)
		Me.Label29.TabIndex = 8
		'
		'Label31
		'
		Me.Label31.AutoSize = True
		Me.Label31.BackColor = System.Drawing.SystemColors.Control
		Me.Label31.Location = New System.Drawing.Point(392, 24)
		Me.Label31.Name = "Label31"
		Me.Label31.Size = New System.Drawing.Size(0, 16)
		Me.Label31.TabIndex = 4
		'
		'numDetailOther
		'
		Me.numDetailOther.Decimals = 0
		Me.numDetailOther.Location = New System.Drawing.Point(432, 20)
		Me.numDetailOther.Max = CType(999999999, Long)
		Me.numDetailOther.Min = CType(-999999999, Long)
		Me.numDetailOther.Name = "numDetailOther"
		Me.numDetailOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numDetailOther.Size = New System.Drawing.Size(84, 20)
		Me.numDetailOther.TabIndex = 5
		Me.numDetailOther.Text = "$0"
		Me.numDetailOther.TypeNumber = eTypeNumber.eGeneral
		Me.numDetailOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label32
		'
		Me.Label32.AutoSize = True
		Me.Label32.BackColor = System.Drawing.SystemColors.Control
		Me.Label32.Location = New System.Drawing.Point(212, 24)
		Me.Label32.Name = "Label32"
		Me.Label32.Size = New System.Drawing.Size(0, 16)
		Me.Label32.TabIndex = 2
		'
		'numDetailParts
		'
		Me.numDetailParts.Decimals = 0
		Me.numDetailParts.Location = New System.Drawing.Point(248, 20)
		Me.numDetailParts.Max = CType(999999999, Long)
		Me.numDetailParts.Min = CType(-999999999, Long)
		Me.numDetailParts.Name = "numDetailParts"
		Me.numDetailParts.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numDetailParts.Size = New System.Drawing.Size(84, 20)
		Me.numDetailParts.TabIndex = 3
		Me.numDetailParts.Text = "$0"
		Me.numDetailParts.TypeNumber = eTypeNumber.eGeneral
		Me.numDetailParts.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label33
		'
		Me.Label33.AutoSize = True
		Me.Label33.BackColor = System.Drawing.SystemColors.Control
		Me.Label33.Location = New System.Drawing.Point(32, 24)
		Me.Label33.Name = "Label33"
		Me.Label33.Size = New System.Drawing.Size(0, 16)
		Me.Label33.TabIndex = 0
		'
		'numDetailLabor
		'
		Me.numDetailLabor.Decimals = 0
		Me.numDetailLabor.Location = New System.Drawing.Point(72, 20)
		Me.numDetailLabor.Max = CType(999999999, Long)
		Me.numDetailLabor.Min = CType(-999999999, Long)
		Me.numDetailLabor.Name = "numDetailLabor"
		Me.numDetailLabor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numDetailLabor.Size = New System.Drawing.Size(84, 20)
		Me.numDetailLabor.TabIndex = 1
		Me.numDetailLabor.Text = "$0"
		Me.numDetailLabor.TypeNumber = eTypeNumber.eGeneral
		Me.numDetailLabor.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label45
		'
		Me.Label45.AutoSize = True
		Me.Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label45.Location = New System.Drawing.Point(36, 24)
		Me.Label45.Name = "Label45"
		Me.Label45.Size = New System.Drawing.Size(36, 16)
		Me.Label45.TabIndex = 36
		Me.Label45.Text = "Labor:"
		'
		'frmRepairOrder
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(780, 391)
		Me.Controls.Add(Me.panelButtons)
		Me.Controls.Add(Me.panelGeneralInfo)
		Me.Controls.Add(Me.panelLabor)
		Me.Controls.Add(Me.panelParts)
		Me.Controls.Add(Me.panelRepairCodes)
		Me.Name = "frmRepairOrder"
		Me.Tag = "frmStandard"
		Me.Text = "frmRepairOrder"
		Me.panelLaborVendorEntry.ResumeLayout(False)
		Me.groupLaborVendor.ResumeLayout(False)
		CType(Me.dgLaborVendor, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelButtons.ResumeLayout(False)
		Me.panelGeneralInfo.ResumeLayout(False)
		Me.grpMeters.ResumeLayout(False)
		Me.grpROCosts.ResumeLayout(False)
		Me.panelLabor.ResumeLayout(False)
		Me.panelPartEntry.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.panelParts.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelRepairCodes.ResumeLayout(False)
		Me.grpRepairCodes.ResumeLayout(False)
		CType(Me.dgRepairCodes, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelRepairCodeEntry.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region


End Class
