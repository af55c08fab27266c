Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuNew = New System.Windows.Forms.MenuItem()
        Me.mnuEdit = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuSave = New System.Windows.Forms.MenuItem()
        Me.mnuUndo = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuDelete = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.mnuBrowse = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.mnuPreview = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.mnuSpecial = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.mnuFirst = New System.Windows.Forms.MenuItem()
        Me.mnuPrevious = New System.Windows.Forms.MenuItem()
        Me.mnuNext = New System.Windows.Forms.MenuItem()
        Me.mnuLast = New System.Windows.Forms.MenuItem()
        Me.MenuItem23 = New System.Windows.Forms.MenuItem()
        Me.mnuLoadSQL = New System.Windows.Forms.MenuItem()
        Me.mnuTablesMenu = New System.Windows.Forms.MenuItem()
        Me.mnuUnitTables = New System.Windows.Forms.MenuItem()
        Me.mnuUnitMasterTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep21 = New System.Windows.Forms.MenuItem()
        Me.mnuUnitComponentTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitLicenseTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitMeterTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitPartsTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitPictureTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitPMScheduleTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitRecurringChargeTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitStatisticsTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitTicklerTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep38 = New System.Windows.Forms.MenuItem()
        Me.mnuRepairOrders = New System.Windows.Forms.MenuItem()
        Me.mnuMaintenanceHistory = New System.Windows.Forms.MenuItem()
        Me.mnuVendorHistory = New System.Windows.Forms.MenuItem()
        Me.mnuDuePMs = New System.Windows.Forms.MenuItem()
        Me.mnuPreTripInspections = New System.Windows.Forms.MenuItem()
        Me.mnuSep25 = New System.Windows.Forms.MenuItem()
        Me.mnuFuelTicketTables = New System.Windows.Forms.MenuItem()
        Me.mnuFluidTicketEntry = New System.Windows.Forms.MenuItem()
        Me.mnuSep47 = New System.Windows.Forms.MenuItem()
        Me.mnuImportFluidTickets = New System.Windows.Forms.MenuItem()
        Me.mnuPostFluidTicketProcess = New System.Windows.Forms.MenuItem()
        Me.mnuSep34 = New System.Windows.Forms.MenuItem()
        Me.mnuPostedFluidTicketTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep48 = New System.Windows.Forms.MenuItem()
        Me.mnuContractCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuHoseCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuTankCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuTypeFluidCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep41 = New System.Windows.Forms.MenuItem()
        Me.mnuTimeTrackerTables = New System.Windows.Forms.MenuItem()
        Me.mnuPayrollEntryTable = New System.Windows.Forms.MenuItem()
        Me.mnuTimeTrackerTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep31 = New System.Windows.Forms.MenuItem()
        Me.mnuInventoryTables = New System.Windows.Forms.MenuItem()
        Me.mnuInventoryMasterTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep29 = New System.Windows.Forms.MenuItem()
        Me.mnuPO_Menu = New System.Windows.Forms.MenuItem()
        Me.mnuAutomatedPurchaseOrder = New System.Windows.Forms.MenuItem()
        Me.mnuSep55 = New System.Windows.Forms.MenuItem()
        Me.mnuPurchaseOrder = New System.Windows.Forms.MenuItem()
        Me.mnuReceivePOForm = New System.Windows.Forms.MenuItem()
        Me.mnuInvoicePOForm = New System.Windows.Forms.MenuItem()
        Me.mnuSep56 = New System.Windows.Forms.MenuItem()
        Me.mnuReceiveInventory = New System.Windows.Forms.MenuItem()
        Me.mnuSep54 = New System.Windows.Forms.MenuItem()
        Me.mnuAdjustmentEntry = New System.Windows.Forms.MenuItem()
        Me.mnuReturnInventoryTransaction = New System.Windows.Forms.MenuItem()
        Me.mnuSuppliesEntryForm = New System.Windows.Forms.MenuItem()
        Me.mnuTransferEntryForm = New System.Windows.Forms.MenuItem()
        Me.mnuSep30 = New System.Windows.Forms.MenuItem()
        Me.mnuInventoryTransactionTable = New System.Windows.Forms.MenuItem()
        Me.mnuTireTrackingModule = New System.Windows.Forms.MenuItem()
        Me.mnuTireInventoryTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep37 = New System.Windows.Forms.MenuItem()
        Me.mnuTireFlatTable = New System.Windows.Forms.MenuItem()
        Me.mnuTireRetreadTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep36 = New System.Windows.Forms.MenuItem()
        Me.MenuItem19 = New System.Windows.Forms.MenuItem()
        Me.mnuTireDefinitionCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuTireLocationCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuTireManufactuerCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuUnitTrackerModule = New System.Windows.Forms.MenuItem()
        Me.mnuTrackerMasterTable = New System.Windows.Forms.MenuItem()
        Me.mnuTrackerHistoryTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep44 = New System.Windows.Forms.MenuItem()
        Me.mnuCreateRevenueRecords = New System.Windows.Forms.MenuItem()
        Me.mnuSep51 = New System.Windows.Forms.MenuItem()
        Me.mnuJobCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuTrackerOtherCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep26 = New System.Windows.Forms.MenuItem()
        Me.mnuMasterTables = New System.Windows.Forms.MenuItem()
        Me.mnuAssemblyCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuBinShelfCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep1 = New System.Windows.Forms.MenuItem()
        Me.mnuCategoryCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuClassCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuComponentCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuCostCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuCustomerCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep2 = New System.Windows.Forms.MenuItem()
        Me.mnuDepartmentCodeTable = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.mnuEmployeeMasterTable = New System.Windows.Forms.MenuItem()
        Me.mnuEmployeeLicenseTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep3 = New System.Windows.Forms.MenuItem()
        Me.mnuLicenseTypeCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuLocationCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep4 = New System.Windows.Forms.MenuItem()
        Me.mnuManufacturerCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuModelCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep6 = New System.Windows.Forms.MenuItem()
        Me.mnuPartCodeTable = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.mnuPMGroupCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuPMGroupScheduleTable = New System.Windows.Forms.MenuItem()
        Me.mnuPriceLevelTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep7 = New System.Windows.Forms.MenuItem()
        Me.mnuReasonCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuRepairCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep8 = New System.Windows.Forms.MenuItem()
        Me.mnuTaxCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuTermsCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep9 = New System.Windows.Forms.MenuItem()
        Me.mnuUnitStatusTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep10 = New System.Windows.Forms.MenuItem()
        Me.mnuVendorCodeTable = New System.Windows.Forms.MenuItem()
        Me.mnuSep23 = New System.Windows.Forms.MenuItem()
        Me.mnuSecurityTable = New System.Windows.Forms.MenuItem()
        Me.mnuSystemControlTable = New System.Windows.Forms.MenuItem()
        Me.mnuReportsMenu = New System.Windows.Forms.MenuItem()
        Me.mnuManagementReports = New System.Windows.Forms.MenuItem()
        Me.mnuMaintenanceAnalysisReports = New System.Windows.Forms.MenuItem()
        Me.mnuOperatingCostReports = New System.Windows.Forms.MenuItem()
        Me.mnuPartUsageReport = New System.Windows.Forms.MenuItem()
        Me.mnuPreTripInspectionReport = New System.Windows.Forms.MenuItem()
        Me.mnuSalesTaxReport = New System.Windows.Forms.MenuItem()
        Me.mnuUnitCostAnalysisRpt = New System.Windows.Forms.MenuItem()
        Me.mnuUnitMaintenanceRecord = New System.Windows.Forms.MenuItem()
        Me.mnuUnitWarrantyReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep45 = New System.Windows.Forms.MenuItem()
        Me.mnuUnitTableReports = New System.Windows.Forms.MenuItem()
        Me.mnuUnitMasterReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep22 = New System.Windows.Forms.MenuItem()
        Me.mnuUnitComponentReports = New System.Windows.Forms.MenuItem()
        Me.mnuUnitLicenseReports = New System.Windows.Forms.MenuItem()
        Me.mnuUnitMeterReport = New System.Windows.Forms.MenuItem()
        Me.mnuUnitPartsReports = New System.Windows.Forms.MenuItem()
        Me.mnuUnitPictureList = New System.Windows.Forms.MenuItem()
        Me.mnuUnitPMScheduleReports = New System.Windows.Forms.MenuItem()
        Me.mnuUnitRecurringChargeList = New System.Windows.Forms.MenuItem()
        Me.mnuUnitStatisticsReport = New System.Windows.Forms.MenuItem()
        Me.mnuUnitTicklerList = New System.Windows.Forms.MenuItem()
        Me.mnuSep32 = New System.Windows.Forms.MenuItem()
        Me.mnuRepairOrderReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep39 = New System.Windows.Forms.MenuItem()
        Me.mnuFluidReports = New System.Windows.Forms.MenuItem()
        Me.mnuFluidTicketReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep40 = New System.Windows.Forms.MenuItem()
        Me.mnuContractCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuHoseCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuTankCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuTypeFluidList = New System.Windows.Forms.MenuItem()
        Me.mnuSep42 = New System.Windows.Forms.MenuItem()
        Me.mnuTimeTrackerRpts = New System.Windows.Forms.MenuItem()
        Me.mnuSep27 = New System.Windows.Forms.MenuItem()
        Me.mnuInventoryReports = New System.Windows.Forms.MenuItem()
        Me.mnuInventoryMasterList = New System.Windows.Forms.MenuItem()
        Me.mnuSep35 = New System.Windows.Forms.MenuItem()
        Me.mnuAdjustmentReports = New System.Windows.Forms.MenuItem()
        Me.mnuInvoiceRpt = New System.Windows.Forms.MenuItem()
        Me.mnuPurchaseOrderReports = New System.Windows.Forms.MenuItem()
        Me.mnuQuickReceiptInventoryReports = New System.Windows.Forms.MenuItem()
        Me.mnuReturnInventoryReports = New System.Windows.Forms.MenuItem()
        Me.mnuSuppliesReports = New System.Windows.Forms.MenuItem()
        Me.mnuTransferReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep53 = New System.Windows.Forms.MenuItem()
        Me.mnuInventoryTransactionReports = New System.Windows.Forms.MenuItem()
        Me.mnuTireModuleReports = New System.Windows.Forms.MenuItem()
        Me.mnuTireInventoryReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep46 = New System.Windows.Forms.MenuItem()
        Me.mnuTireDefinitionList = New System.Windows.Forms.MenuItem()
        Me.mnuTireLocationList = New System.Windows.Forms.MenuItem()
        Me.mnuTireManufacturerList = New System.Windows.Forms.MenuItem()
        Me.mnuUnitTrackerReports = New System.Windows.Forms.MenuItem()
        Me.mnuTrackerReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep43 = New System.Windows.Forms.MenuItem()
        Me.mnuJobCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuTrackerOtherCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuSep28 = New System.Windows.Forms.MenuItem()
        Me.mnuMasterTableReports = New System.Windows.Forms.MenuItem()
        Me.mnuAssemblyCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuBinShelfCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuSep11 = New System.Windows.Forms.MenuItem()
        Me.mnuCategoryCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuClassCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuComponentCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuCostCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuCustomerCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuSep12 = New System.Windows.Forms.MenuItem()
        Me.mnuDepartmentCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuEmployeeReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep13 = New System.Windows.Forms.MenuItem()
        Me.mnuLicenseCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuLocationReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep14 = New System.Windows.Forms.MenuItem()
        Me.mnuManufacturerCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuModelCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuSep16 = New System.Windows.Forms.MenuItem()
        Me.mnuPartCodeReports = New System.Windows.Forms.MenuItem()
        Me.mnuPMGroupReports = New System.Windows.Forms.MenuItem()
        Me.mnuPMGroupCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuPMGroupScheduleList = New System.Windows.Forms.MenuItem()
        Me.mnuPriceLevelList = New System.Windows.Forms.MenuItem()
        Me.mnuSep17 = New System.Windows.Forms.MenuItem()
        Me.mnuReasonCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuRepairCodeReports = New System.Windows.Forms.MenuItem()
        Me.mnuSep18 = New System.Windows.Forms.MenuItem()
        Me.mnuTaxCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuTermsCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuSep19 = New System.Windows.Forms.MenuItem()
        Me.mnuUnitStatusList = New System.Windows.Forms.MenuItem()
        Me.mnuSep20 = New System.Windows.Forms.MenuItem()
        Me.mnuVendorCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuSep24 = New System.Windows.Forms.MenuItem()
        Me.mnuSecurityList = New System.Windows.Forms.MenuItem()
        Me.mnuUtilities = New System.Windows.Forms.MenuItem()
        Me.mnuCreateNewMeter = New System.Windows.Forms.MenuItem()
        Me.mnuCreateRecurringCharges = New System.Windows.Forms.MenuItem()
        Me.mnuSep50 = New System.Windows.Forms.MenuItem()
        Me.mnuDatabaseUtility = New System.Windows.Forms.MenuItem()
        Me.mnuPurgeTables = New System.Windows.Forms.MenuItem()
        Me.mnuHelpMenu = New System.Windows.Forms.MenuItem()
        Me.mnuAboutDrabeDex = New System.Windows.Forms.MenuItem()
        Me.mnuArrangeWindows = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuWindowList = New System.Windows.Forms.MenuItem()
        Me.imgDisplayForms = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.MainToolBar = New FWControls.FWToolbar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tbDisplayForms = New System.Windows.Forms.ToolBar()
        Me.btnUnitMaster = New System.Windows.Forms.ToolBarButton()
        Me.btnRepairOrders = New System.Windows.Forms.ToolBarButton()
        Me.btnFluidTickets = New System.Windows.Forms.ToolBarButton()
        Me.btnInventory = New System.Windows.Forms.ToolBarButton()
        Me.btnTires = New System.Windows.Forms.ToolBarButton()
        Me.btnMaintenanceHistory = New System.Windows.Forms.ToolBarButton()
        Me.btnDuePMs = New System.Windows.Forms.ToolBarButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuTablesMenu, Me.mnuReportsMenu, Me.mnuUtilities, Me.mnuHelpMenu})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuEdit, Me.MenuItem4, Me.mnuSave, Me.mnuUndo, Me.MenuItem7, Me.mnuDelete, Me.MenuItem9, Me.mnuBrowse, Me.MenuItem11, Me.mnuPrint, Me.mnuPreview, Me.MenuItem14, Me.mnuSpecial, Me.MenuItem16, Me.mnuFirst, Me.mnuPrevious, Me.mnuNext, Me.mnuLast, Me.MenuItem23, Me.mnuLoadSQL})
        Me.mnuFile.MergeType = System.Windows.Forms.MenuMerge.Replace
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Enabled = False
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "&New"
        '
        'mnuEdit
        '
        Me.mnuEdit.Enabled = False
        Me.mnuEdit.Index = 1
        Me.mnuEdit.Text = "&Edit"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'mnuSave
        '
        Me.mnuSave.Enabled = False
        Me.mnuSave.Index = 3
        Me.mnuSave.Text = "&Save"
        '
        'mnuUndo
        '
        Me.mnuUndo.Enabled = False
        Me.mnuUndo.Index = 4
        Me.mnuUndo.Text = "&Undo"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 5
        Me.MenuItem7.Text = "-"
        '
        'mnuDelete
        '
        Me.mnuDelete.Enabled = False
        Me.mnuDelete.Index = 6
        Me.mnuDelete.Text = "&Delete"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 7
        Me.MenuItem9.Text = "-"
        '
        'mnuBrowse
        '
        Me.mnuBrowse.Enabled = False
        Me.mnuBrowse.Index = 8
        Me.mnuBrowse.Text = "&Browse"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 9
        Me.MenuItem11.Text = "-"
        '
        'mnuPrint
        '
        Me.mnuPrint.Enabled = False
        Me.mnuPrint.Index = 10
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrint.Text = "&Print"
        '
        'mnuPreview
        '
        Me.mnuPreview.Enabled = False
        Me.mnuPreview.Index = 11
        Me.mnuPreview.Text = "&Preview"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 12
        Me.MenuItem14.Text = "-"
        '
        'mnuSpecial
        '
        Me.mnuSpecial.Enabled = False
        Me.mnuSpecial.Index = 13
        Me.mnuSpecial.Text = "&Special"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 14
        Me.MenuItem16.Text = "-"
        '
        'mnuFirst
        '
        Me.mnuFirst.Enabled = False
        Me.mnuFirst.Index = 15
        Me.mnuFirst.Text = "&First"
        '
        'mnuPrevious
        '
        Me.mnuPrevious.Enabled = False
        Me.mnuPrevious.Index = 16
        Me.mnuPrevious.Text = "&Previous"
        '
        'mnuNext
        '
        Me.mnuNext.Enabled = False
        Me.mnuNext.Index = 17
        Me.mnuNext.Text = "&Next"
        '
        'mnuLast
        '
        Me.mnuLast.Enabled = False
        Me.mnuLast.Index = 18
        Me.mnuLast.Text = "&Last"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 19
        Me.MenuItem23.Text = "-"
        '
        'mnuLoadSQL
        '
        Me.mnuLoadSQL.Enabled = False
        Me.mnuLoadSQL.Index = 20
        Me.mnuLoadSQL.Text = "&Load SQL"
        '
        'mnuTablesMenu
        '
        Me.mnuTablesMenu.Index = 1
        Me.mnuTablesMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUnitTables, Me.mnuSep38, Me.mnuRepairOrders, Me.mnuMaintenanceHistory, Me.mnuVendorHistory, Me.mnuDuePMs, Me.mnuPreTripInspections, Me.mnuSep25, Me.mnuFuelTicketTables, Me.mnuSep41, Me.mnuTimeTrackerTables, Me.mnuSep31, Me.mnuInventoryTables, Me.mnuTireTrackingModule, Me.mnuUnitTrackerModule, Me.mnuSep26, Me.mnuMasterTables, Me.mnuSep23, Me.mnuSecurityTable, Me.mnuSystemControlTable})
        Me.mnuTablesMenu.Text = "Tables Menu"
        '
        'mnuUnitTables
        '
        Me.mnuUnitTables.Index = 0
        Me.mnuUnitTables.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUnitMasterTable, Me.mnuSep21, Me.mnuUnitComponentTable, Me.mnuUnitLicenseTable, Me.mnuUnitMeterTable, Me.mnuUnitPartsTable, Me.mnuUnitPictureTable, Me.mnuUnitPMScheduleTable, Me.mnuUnitRecurringChargeTable, Me.mnuUnitStatisticsTable, Me.mnuUnitTicklerTable})
        Me.mnuUnitTables.Text = "&Unit Tables"
        '
        'mnuUnitMasterTable
        '
        Me.mnuUnitMasterTable.Index = 0
        Me.mnuUnitMasterTable.Text = "&Unit Master Tables"
        '
        'mnuSep21
        '
        Me.mnuSep21.Index = 1
        Me.mnuSep21.Text = "-"
        '
        'mnuUnitComponentTable
        '
        Me.mnuUnitComponentTable.Index = 2
        Me.mnuUnitComponentTable.Text = "&Component Table"
        '
        'mnuUnitLicenseTable
        '
        Me.mnuUnitLicenseTable.Index = 3
        Me.mnuUnitLicenseTable.Text = "&License && Permit Table"
        '
        'mnuUnitMeterTable
        '
        Me.mnuUnitMeterTable.Index = 4
        Me.mnuUnitMeterTable.Text = "&Meter Table"
        '
        'mnuUnitPartsTable
        '
        Me.mnuUnitPartsTable.Index = 5
        Me.mnuUnitPartsTable.Text = "&Parts Table"
        '
        'mnuUnitPictureTable
        '
        Me.mnuUnitPictureTable.Index = 6
        Me.mnuUnitPictureTable.Text = "&Picture Table"
        '
        'mnuUnitPMScheduleTable
        '
        Me.mnuUnitPMScheduleTable.Index = 7
        Me.mnuUnitPMScheduleTable.Text = "&PM Schedule Table"
        '
        'mnuUnitRecurringChargeTable
        '
        Me.mnuUnitRecurringChargeTable.Index = 8
        Me.mnuUnitRecurringChargeTable.Text = "&Recurring Charge Table"
        '
        'mnuUnitStatisticsTable
        '
        Me.mnuUnitStatisticsTable.Index = 9
        Me.mnuUnitStatisticsTable.Text = "&Statistics Table"
        '
        'mnuUnitTicklerTable
        '
        Me.mnuUnitTicklerTable.Index = 10
        Me.mnuUnitTicklerTable.Text = "&Tickler Table"
        '
        'mnuSep38
        '
        Me.mnuSep38.Index = 1
        Me.mnuSep38.Text = "-"
        '
        'mnuRepairOrders
        '
        Me.mnuRepairOrders.Index = 2
        Me.mnuRepairOrders.Text = "&Repair Orders"
        '
        'mnuMaintenanceHistory
        '
        Me.mnuMaintenanceHistory.Index = 3
        Me.mnuMaintenanceHistory.Text = "Maintenance History"
        '
        'mnuVendorHistory
        '
        Me.mnuVendorHistory.Index = 4
        Me.mnuVendorHistory.Text = "Vendor History"
        '
        'mnuDuePMs
        '
        Me.mnuDuePMs.Index = 5
        Me.mnuDuePMs.Text = "Due PM's"
        '
        'mnuPreTripInspections
        '
        Me.mnuPreTripInspections.Index = 6
        Me.mnuPreTripInspections.Text = "Pre &Trip Inspections"
        '
        'mnuSep25
        '
        Me.mnuSep25.Index = 7
        Me.mnuSep25.Text = "-"
        '
        'mnuFuelTicketTables
        '
        Me.mnuFuelTicketTables.Index = 8
        Me.mnuFuelTicketTables.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFluidTicketEntry, Me.mnuSep47, Me.mnuImportFluidTickets, Me.mnuPostFluidTicketProcess, Me.mnuSep34, Me.mnuPostedFluidTicketTable, Me.mnuSep48, Me.mnuContractCodeTable, Me.mnuHoseCodeTable, Me.mnuTankCodeTable, Me.mnuTypeFluidCodeTable})
        Me.mnuFuelTicketTables.Text = "&Fuel Ticket Tables"
        '
        'mnuFluidTicketEntry
        '
        Me.mnuFluidTicketEntry.Index = 0
        Me.mnuFluidTicketEntry.Text = "&Fluid Ticket Entry"
        '
        'mnuSep47
        '
        Me.mnuSep47.Index = 1
        Me.mnuSep47.Text = "-"
        '
        'mnuImportFluidTickets
        '
        Me.mnuImportFluidTickets.Index = 2
        Me.mnuImportFluidTickets.Text = "&Import Fluid Tickets Process"
        '
        'mnuPostFluidTicketProcess
        '
        Me.mnuPostFluidTicketProcess.Index = 3
        Me.mnuPostFluidTicketProcess.Text = "Po&st Fluid Ticket Process"
        '
        'mnuSep34
        '
        Me.mnuSep34.Index = 4
        Me.mnuSep34.Text = "-"
        '
        'mnuPostedFluidTicketTable
        '
        Me.mnuPostedFluidTicketTable.Index = 5
        Me.mnuPostedFluidTicketTable.Text = "&Posted Fluid Ticket Table"
        '
        'mnuSep48
        '
        Me.mnuSep48.Index = 6
        Me.mnuSep48.Text = "-"
        '
        'mnuContractCodeTable
        '
        Me.mnuContractCodeTable.Index = 7
        Me.mnuContractCodeTable.Text = "&Contract Code Table"
        '
        'mnuHoseCodeTable
        '
        Me.mnuHoseCodeTable.Index = 8
        Me.mnuHoseCodeTable.Text = "&Hose Code Table"
        '
        'mnuTankCodeTable
        '
        Me.mnuTankCodeTable.Index = 9
        Me.mnuTankCodeTable.Text = "&Tank Code Table"
        '
        'mnuTypeFluidCodeTable
        '
        Me.mnuTypeFluidCodeTable.Index = 10
        Me.mnuTypeFluidCodeTable.Text = "&Type Fluid Code Table"
        '
        'mnuSep41
        '
        Me.mnuSep41.Index = 9
        Me.mnuSep41.Text = "-"
        '
        'mnuTimeTrackerTables
        '
        Me.mnuTimeTrackerTables.Index = 10
        Me.mnuTimeTrackerTables.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPayrollEntryTable, Me.mnuTimeTrackerTable})
        Me.mnuTimeTrackerTables.Text = "Time Tracker Tables"
        '
        'mnuPayrollEntryTable
        '
        Me.mnuPayrollEntryTable.Index = 0
        Me.mnuPayrollEntryTable.Text = "Payroll Entry Table"
        '
        'mnuTimeTrackerTable
        '
        Me.mnuTimeTrackerTable.Index = 1
        Me.mnuTimeTrackerTable.Text = "Time Tracker Table"
        '
        'mnuSep31
        '
        Me.mnuSep31.Index = 11
        Me.mnuSep31.Text = "-"
        '
        'mnuInventoryTables
        '
        Me.mnuInventoryTables.Index = 12
        Me.mnuInventoryTables.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInventoryMasterTable, Me.mnuSep29, Me.mnuPO_Menu, Me.mnuSep54, Me.mnuAdjustmentEntry, Me.mnuReturnInventoryTransaction, Me.mnuSuppliesEntryForm, Me.mnuTransferEntryForm, Me.mnuSep30, Me.mnuInventoryTransactionTable})
        Me.mnuInventoryTables.Text = "&Inventory Tables"
        '
        'mnuInventoryMasterTable
        '
        Me.mnuInventoryMasterTable.Index = 0
        Me.mnuInventoryMasterTable.Text = "&Inventory Master Table"
        '
        'mnuSep29
        '
        Me.mnuSep29.Index = 1
        Me.mnuSep29.Text = "-"
        '
        'mnuPO_Menu
        '
        Me.mnuPO_Menu.Index = 2
        Me.mnuPO_Menu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAutomatedPurchaseOrder, Me.mnuSep55, Me.mnuPurchaseOrder, Me.mnuReceivePOForm, Me.mnuInvoicePOForm, Me.mnuSep56, Me.mnuReceiveInventory})
        Me.mnuPO_Menu.Text = "Purchase Order Forms"
        '
        'mnuAutomatedPurchaseOrder
        '
        Me.mnuAutomatedPurchaseOrder.Index = 0
        Me.mnuAutomatedPurchaseOrder.Text = "A&utomated Purchase Order"
        '
        'mnuSep55
        '
        Me.mnuSep55.Index = 1
        Me.mnuSep55.Text = "-"
        '
        'mnuPurchaseOrder
        '
        Me.mnuPurchaseOrder.Index = 2
        Me.mnuPurchaseOrder.Text = "&Purchase Order Entry Form"
        '
        'mnuReceivePOForm
        '
        Me.mnuReceivePOForm.Index = 3
        Me.mnuReceivePOForm.Text = "&Receive Purchase Order Form"
        '
        'mnuInvoicePOForm
        '
        Me.mnuInvoicePOForm.Index = 4
        Me.mnuInvoicePOForm.Text = "&Invoice PO Form"
        '
        'mnuSep56
        '
        Me.mnuSep56.Index = 5
        Me.mnuSep56.Text = "-"
        '
        'mnuReceiveInventory
        '
        Me.mnuReceiveInventory.Index = 6
        Me.mnuReceiveInventory.Text = "&Quick Receive Inventory"
        '
        'mnuSep54
        '
        Me.mnuSep54.Index = 3
        Me.mnuSep54.Text = "-"
        '
        'mnuAdjustmentEntry
        '
        Me.mnuAdjustmentEntry.Index = 4
        Me.mnuAdjustmentEntry.Text = "&Adjustment Entry Form"
        '
        'mnuReturnInventoryTransaction
        '
        Me.mnuReturnInventoryTransaction.Index = 5
        Me.mnuReturnInventoryTransaction.Text = "Return Entry  Form"
        '
        'mnuSuppliesEntryForm
        '
        Me.mnuSuppliesEntryForm.Index = 6
        Me.mnuSuppliesEntryForm.Text = "&Supplies Entry Form"
        '
        'mnuTransferEntryForm
        '
        Me.mnuTransferEntryForm.Index = 7
        Me.mnuTransferEntryForm.Text = "&Transfer Entry Form"
        '
        'mnuSep30
        '
        Me.mnuSep30.Index = 8
        Me.mnuSep30.Text = "-"
        '
        'mnuInventoryTransactionTable
        '
        Me.mnuInventoryTransactionTable.Index = 9
        Me.mnuInventoryTransactionTable.Text = "&Inventory Transaction Table"
        '
        'mnuTireTrackingModule
        '
        Me.mnuTireTrackingModule.Index = 13
        Me.mnuTireTrackingModule.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTireInventoryTable, Me.mnuSep37, Me.mnuTireFlatTable, Me.mnuTireRetreadTable, Me.mnuSep36, Me.MenuItem19})
        Me.mnuTireTrackingModule.Text = "&Tire Tracking Module"
        '
        'mnuTireInventoryTable
        '
        Me.mnuTireInventoryTable.Index = 0
        Me.mnuTireInventoryTable.Text = "Tire &Inventory Table"
        '
        'mnuSep37
        '
        Me.mnuSep37.Index = 1
        Me.mnuSep37.Text = "-"
        '
        'mnuTireFlatTable
        '
        Me.mnuTireFlatTable.Index = 2
        Me.mnuTireFlatTable.Text = "Tire &Flat Table"
        '
        'mnuTireRetreadTable
        '
        Me.mnuTireRetreadTable.Index = 3
        Me.mnuTireRetreadTable.Text = "Tire &Retread Table"
        '
        'mnuSep36
        '
        Me.mnuSep36.Index = 4
        Me.mnuSep36.Text = "-"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 5
        Me.MenuItem19.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTireDefinitionCodeTable, Me.mnuTireLocationCodeTable, Me.mnuTireManufactuerCodeTable})
        Me.MenuItem19.Text = "&Tire Master Tables"
        '
        'mnuTireDefinitionCodeTable
        '
        Me.mnuTireDefinitionCodeTable.Index = 0
        Me.mnuTireDefinitionCodeTable.Text = "Tire &Definition Code Table"
        '
        'mnuTireLocationCodeTable
        '
        Me.mnuTireLocationCodeTable.Index = 1
        Me.mnuTireLocationCodeTable.Text = "Tire &Location Code Table"
        '
        'mnuTireManufactuerCodeTable
        '
        Me.mnuTireManufactuerCodeTable.Index = 2
        Me.mnuTireManufactuerCodeTable.Text = "Tire &Manufacturer Code Table"
        '
        'mnuUnitTrackerModule
        '
        Me.mnuUnitTrackerModule.Index = 14
        Me.mnuUnitTrackerModule.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTrackerMasterTable, Me.mnuTrackerHistoryTable, Me.mnuSep44, Me.mnuCreateRevenueRecords, Me.mnuSep51, Me.mnuJobCodeTable, Me.mnuTrackerOtherCodeTable})
        Me.mnuUnitTrackerModule.Text = "&Unit Tracker Module"
        '
        'mnuTrackerMasterTable
        '
        Me.mnuTrackerMasterTable.Index = 0
        Me.mnuTrackerMasterTable.Text = "&Tracker Master Table"
        '
        'mnuTrackerHistoryTable
        '
        Me.mnuTrackerHistoryTable.Index = 1
        Me.mnuTrackerHistoryTable.Text = "Tracker &History Table"
        '
        'mnuSep44
        '
        Me.mnuSep44.Index = 2
        Me.mnuSep44.Text = "-"
        '
        'mnuCreateRevenueRecords
        '
        Me.mnuCreateRevenueRecords.Index = 3
        Me.mnuCreateRevenueRecords.Text = "Create Revenue Records"
        '
        'mnuSep51
        '
        Me.mnuSep51.Index = 4
        Me.mnuSep51.Text = "-"
        '
        'mnuJobCodeTable
        '
        Me.mnuJobCodeTable.Index = 5
        Me.mnuJobCodeTable.Text = "&Job Code Table"
        '
        'mnuTrackerOtherCodeTable
        '
        Me.mnuTrackerOtherCodeTable.Index = 6
        Me.mnuTrackerOtherCodeTable.Text = "&Other Code Table"
        '
        'mnuSep26
        '
        Me.mnuSep26.Index = 15
        Me.mnuSep26.Text = "-"
        '
        'mnuMasterTables
        '
        Me.mnuMasterTables.Index = 16
        Me.mnuMasterTables.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAssemblyCodeTable, Me.mnuBinShelfCodeTable, Me.mnuSep1, Me.mnuCategoryCodeTable, Me.mnuClassCodeTable, Me.mnuComponentCodeTable, Me.mnuCostCodeTable, Me.mnuCustomerCodeTable, Me.mnuSep2, Me.mnuDepartmentCodeTable, Me.MenuItem24, Me.mnuSep3, Me.mnuLicenseTypeCodeTable, Me.mnuLocationCodeTable, Me.mnuSep4, Me.mnuManufacturerCodeTable, Me.mnuModelCodeTable, Me.mnuSep6, Me.mnuPartCodeTable, Me.MenuItem18, Me.mnuPriceLevelTable, Me.mnuSep7, Me.mnuReasonCodeTable, Me.mnuRepairCodeTable, Me.mnuSep8, Me.mnuTaxCodeTable, Me.mnuTermsCodeTable, Me.mnuSep9, Me.mnuUnitStatusTable, Me.mnuSep10, Me.mnuVendorCodeTable})
        Me.mnuMasterTables.Text = "&Master Tables"
        '
        'mnuAssemblyCodeTable
        '
        Me.mnuAssemblyCodeTable.Index = 0
        Me.mnuAssemblyCodeTable.Text = "&Assembly Code Table"
        '
        'mnuBinShelfCodeTable
        '
        Me.mnuBinShelfCodeTable.Index = 1
        Me.mnuBinShelfCodeTable.Text = "&Bin Shelf Code Table"
        '
        'mnuSep1
        '
        Me.mnuSep1.Index = 2
        Me.mnuSep1.Text = "-"
        '
        'mnuCategoryCodeTable
        '
        Me.mnuCategoryCodeTable.Index = 3
        Me.mnuCategoryCodeTable.Text = "&Category Code Table"
        '
        'mnuClassCodeTable
        '
        Me.mnuClassCodeTable.Index = 4
        Me.mnuClassCodeTable.Text = "&Class Code Table"
        '
        'mnuComponentCodeTable
        '
        Me.mnuComponentCodeTable.Index = 5
        Me.mnuComponentCodeTable.Text = "&Component Code Table"
        '
        'mnuCostCodeTable
        '
        Me.mnuCostCodeTable.Index = 6
        Me.mnuCostCodeTable.Text = "&Cost Code Table"
        '
        'mnuCustomerCodeTable
        '
        Me.mnuCustomerCodeTable.Index = 7
        Me.mnuCustomerCodeTable.Text = "&Customer Code Table"
        '
        'mnuSep2
        '
        Me.mnuSep2.Index = 8
        Me.mnuSep2.Text = "-"
        '
        'mnuDepartmentCodeTable
        '
        Me.mnuDepartmentCodeTable.Index = 9
        Me.mnuDepartmentCodeTable.Text = "&Department Code Table"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 10
        Me.MenuItem24.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEmployeeMasterTable, Me.mnuEmployeeLicenseTable})
        Me.MenuItem24.Text = "Employee Tables"
        '
        'mnuEmployeeMasterTable
        '
        Me.mnuEmployeeMasterTable.Index = 0
        Me.mnuEmployeeMasterTable.Text = "Employee Master Table"
        '
        'mnuEmployeeLicenseTable
        '
        Me.mnuEmployeeLicenseTable.Index = 1
        Me.mnuEmployeeLicenseTable.Text = "License && Certification Table"
        '
        'mnuSep3
        '
        Me.mnuSep3.Index = 11
        Me.mnuSep3.Text = "-"
        '
        'mnuLicenseTypeCodeTable
        '
        Me.mnuLicenseTypeCodeTable.Index = 12
        Me.mnuLicenseTypeCodeTable.Text = "&License Type Code Table"
        '
        'mnuLocationCodeTable
        '
        Me.mnuLocationCodeTable.Index = 13
        Me.mnuLocationCodeTable.Text = "&Location Code Table"
        '
        'mnuSep4
        '
        Me.mnuSep4.Index = 14
        Me.mnuSep4.Text = "-"
        '
        'mnuManufacturerCodeTable
        '
        Me.mnuManufacturerCodeTable.Index = 15
        Me.mnuManufacturerCodeTable.Text = "&Manufacturer Code Table"
        '
        'mnuModelCodeTable
        '
        Me.mnuModelCodeTable.Index = 16
        Me.mnuModelCodeTable.Text = "&Model Code Table"
        '
        'mnuSep6
        '
        Me.mnuSep6.Index = 17
        Me.mnuSep6.Text = "-"
        '
        'mnuPartCodeTable
        '
        Me.mnuPartCodeTable.Index = 18
        Me.mnuPartCodeTable.Text = "&Part Code Table"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 19
        Me.MenuItem18.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPMGroupCodeTable, Me.mnuPMGroupScheduleTable})
        Me.MenuItem18.Text = "&PM Code Tables"
        '
        'mnuPMGroupCodeTable
        '
        Me.mnuPMGroupCodeTable.Index = 0
        Me.mnuPMGroupCodeTable.Text = "&PM Group Code Table"
        '
        'mnuPMGroupScheduleTable
        '
        Me.mnuPMGroupScheduleTable.Index = 1
        Me.mnuPMGroupScheduleTable.Text = "PM Group &Schedule Table"
        '
        'mnuPriceLevelTable
        '
        Me.mnuPriceLevelTable.Index = 20
        Me.mnuPriceLevelTable.Text = "&Price Level Table"
        '
        'mnuSep7
        '
        Me.mnuSep7.Index = 21
        Me.mnuSep7.Text = "-"
        '
        'mnuReasonCodeTable
        '
        Me.mnuReasonCodeTable.Index = 22
        Me.mnuReasonCodeTable.Text = "&Reason Code Table"
        '
        'mnuRepairCodeTable
        '
        Me.mnuRepairCodeTable.Index = 23
        Me.mnuRepairCodeTable.Text = "&Repair Code Table"
        '
        'mnuSep8
        '
        Me.mnuSep8.Index = 24
        Me.mnuSep8.Text = "-"
        '
        'mnuTaxCodeTable
        '
        Me.mnuTaxCodeTable.Index = 25
        Me.mnuTaxCodeTable.Text = "&Tax Code Table"
        '
        'mnuTermsCodeTable
        '
        Me.mnuTermsCodeTable.Index = 26
        Me.mnuTermsCodeTable.Text = "&Terms Code Table"
        '
        'mnuSep9
        '
        Me.mnuSep9.Index = 27
        Me.mnuSep9.Text = "-"
        '
        'mnuUnitStatusTable
        '
        Me.mnuUnitStatusTable.Index = 28
        Me.mnuUnitStatusTable.Text = "&Unit Status Table"
        '
        'mnuSep10
        '
        Me.mnuSep10.Index = 29
        Me.mnuSep10.Text = "-"
        '
        'mnuVendorCodeTable
        '
        Me.mnuVendorCodeTable.Index = 30
        Me.mnuVendorCodeTable.Text = "&Vendor Code Table"
        '
        'mnuSep23
        '
        Me.mnuSep23.Index = 17
        Me.mnuSep23.Text = "-"
        '
        'mnuSecurityTable
        '
        Me.mnuSecurityTable.Index = 18
        Me.mnuSecurityTable.Text = "&Security Table"
        '
        'mnuSystemControlTable
        '
        Me.mnuSystemControlTable.Index = 19
        Me.mnuSystemControlTable.Text = "System &Control Table"
        '
        'mnuReportsMenu
        '
        Me.mnuReportsMenu.Index = 2
        Me.mnuReportsMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManagementReports, Me.mnuSep45, Me.mnuUnitTableReports, Me.mnuSep32, Me.mnuRepairOrderReports, Me.mnuSep39, Me.mnuFluidReports, Me.mnuSep42, Me.mnuTimeTrackerRpts, Me.mnuSep27, Me.mnuInventoryReports, Me.mnuTireModuleReports, Me.mnuUnitTrackerReports, Me.mnuSep28, Me.mnuMasterTableReports, Me.mnuSep24, Me.mnuSecurityList})
        Me.mnuReportsMenu.Text = "&Reports Menu"
        '
        'mnuManagementReports
        '
        Me.mnuManagementReports.Index = 0
        Me.mnuManagementReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMaintenanceAnalysisReports, Me.mnuOperatingCostReports, Me.mnuPartUsageReport, Me.mnuPreTripInspectionReport, Me.mnuSalesTaxReport, Me.mnuUnitCostAnalysisRpt, Me.mnuUnitMaintenanceRecord, Me.mnuUnitWarrantyReports})
        Me.mnuManagementReports.Text = "&Management Reports"
        '
        'mnuMaintenanceAnalysisReports
        '
        Me.mnuMaintenanceAnalysisReports.Index = 0
        Me.mnuMaintenanceAnalysisReports.Text = "&Maintenance Analysis Reports"
        '
        'mnuOperatingCostReports
        '
        Me.mnuOperatingCostReports.Index = 1
        Me.mnuOperatingCostReports.Text = "&Operating Cost Analysis Reports"
        '
        'mnuPartUsageReport
        '
        Me.mnuPartUsageReport.Index = 2
        Me.mnuPartUsageReport.Text = "&Part Usage Report"
        '
        'mnuPreTripInspectionReport
        '
        Me.mnuPreTripInspectionReport.Index = 3
        Me.mnuPreTripInspectionReport.Text = "&Pre Trip Inspection Report"
        '
        'mnuSalesTaxReport
        '
        Me.mnuSalesTaxReport.Index = 4
        Me.mnuSalesTaxReport.Text = "&Sales Tax Report"
        '
        'mnuUnitCostAnalysisRpt
        '
        Me.mnuUnitCostAnalysisRpt.Index = 5
        Me.mnuUnitCostAnalysisRpt.Text = "&Unit Cost Analysis Reports"
        '
        'mnuUnitMaintenanceRecord
        '
        Me.mnuUnitMaintenanceRecord.Index = 6
        Me.mnuUnitMaintenanceRecord.Text = "Unit &Maintenance Record"
        '
        'mnuUnitWarrantyReports
        '
        Me.mnuUnitWarrantyReports.Index = 7
        Me.mnuUnitWarrantyReports.Text = "Unit &Warranty Reports"
        '
        'mnuSep45
        '
        Me.mnuSep45.Index = 1
        Me.mnuSep45.Text = "-"
        '
        'mnuUnitTableReports
        '
        Me.mnuUnitTableReports.Index = 2
        Me.mnuUnitTableReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUnitMasterReports, Me.mnuSep22, Me.mnuUnitComponentReports, Me.mnuUnitLicenseReports, Me.mnuUnitMeterReport, Me.mnuUnitPartsReports, Me.mnuUnitPictureList, Me.mnuUnitPMScheduleReports, Me.mnuUnitRecurringChargeList, Me.mnuUnitStatisticsReport, Me.mnuUnitTicklerList})
        Me.mnuUnitTableReports.Text = "&Unit Table Reports"
        '
        'mnuUnitMasterReports
        '
        Me.mnuUnitMasterReports.Index = 0
        Me.mnuUnitMasterReports.Text = "&Unit Master Reports"
        '
        'mnuSep22
        '
        Me.mnuSep22.Index = 1
        Me.mnuSep22.Text = "-"
        '
        'mnuUnitComponentReports
        '
        Me.mnuUnitComponentReports.Index = 2
        Me.mnuUnitComponentReports.Text = "&Component Reports"
        '
        'mnuUnitLicenseReports
        '
        Me.mnuUnitLicenseReports.Index = 3
        Me.mnuUnitLicenseReports.Text = "&License && Permit Lists"
        '
        'mnuUnitMeterReport
        '
        Me.mnuUnitMeterReport.Index = 4
        Me.mnuUnitMeterReport.Text = "&Meter Report"
        '
        'mnuUnitPartsReports
        '
        Me.mnuUnitPartsReports.Index = 5
        Me.mnuUnitPartsReports.Text = "&Parts Lists"
        '
        'mnuUnitPictureList
        '
        Me.mnuUnitPictureList.Index = 6
        Me.mnuUnitPictureList.Text = "&Picture Lists"
        '
        'mnuUnitPMScheduleReports
        '
        Me.mnuUnitPMScheduleReports.Index = 7
        Me.mnuUnitPMScheduleReports.Text = "&PM Schedule Reprorts"
        '
        'mnuUnitRecurringChargeList
        '
        Me.mnuUnitRecurringChargeList.Index = 8
        Me.mnuUnitRecurringChargeList.Text = "&Recurring Charge List"
        '
        'mnuUnitStatisticsReport
        '
        Me.mnuUnitStatisticsReport.Index = 9
        Me.mnuUnitStatisticsReport.Text = "&Statistics Report"
        '
        'mnuUnitTicklerList
        '
        Me.mnuUnitTicklerList.Index = 10
        Me.mnuUnitTicklerList.Text = "&Tickler List"
        '
        'mnuSep32
        '
        Me.mnuSep32.Index = 3
        Me.mnuSep32.Text = "-"
        '
        'mnuRepairOrderReports
        '
        Me.mnuRepairOrderReports.Index = 4
        Me.mnuRepairOrderReports.Text = "Repair Order Reports"
        '
        'mnuSep39
        '
        Me.mnuSep39.Index = 5
        Me.mnuSep39.Text = "-"
        '
        'mnuFluidReports
        '
        Me.mnuFluidReports.Index = 6
        Me.mnuFluidReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFluidTicketReports, Me.mnuSep40, Me.mnuContractCodeList, Me.mnuHoseCodeList, Me.mnuTankCodeList, Me.mnuTypeFluidList})
        Me.mnuFluidReports.Text = "&Fluid Reports"
        '
        'mnuFluidTicketReports
        '
        Me.mnuFluidTicketReports.Index = 0
        Me.mnuFluidTicketReports.Text = "Fluid Ticket Reports"
        '
        'mnuSep40
        '
        Me.mnuSep40.Index = 1
        Me.mnuSep40.Text = "-"
        '
        'mnuContractCodeList
        '
        Me.mnuContractCodeList.Index = 2
        Me.mnuContractCodeList.Text = "&Contract Code List"
        '
        'mnuHoseCodeList
        '
        Me.mnuHoseCodeList.Index = 3
        Me.mnuHoseCodeList.Text = "&Hose Code List"
        '
        'mnuTankCodeList
        '
        Me.mnuTankCodeList.Index = 4
        Me.mnuTankCodeList.Text = "&Tank Code List"
        '
        'mnuTypeFluidList
        '
        Me.mnuTypeFluidList.Index = 5
        Me.mnuTypeFluidList.Text = "&Type Fluid List"
        '
        'mnuSep42
        '
        Me.mnuSep42.Index = 7
        Me.mnuSep42.Text = "-"
        '
        'mnuTimeTrackerRpts
        '
        Me.mnuTimeTrackerRpts.Index = 8
        Me.mnuTimeTrackerRpts.Text = "&Employee Time && Productivity Reports"
        '
        'mnuSep27
        '
        Me.mnuSep27.Index = 9
        Me.mnuSep27.Text = "-"
        '
        'mnuInventoryReports
        '
        Me.mnuInventoryReports.Index = 10
        Me.mnuInventoryReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInventoryMasterList, Me.mnuSep35, Me.mnuAdjustmentReports, Me.mnuInvoiceRpt, Me.mnuPurchaseOrderReports, Me.mnuQuickReceiptInventoryReports, Me.mnuReturnInventoryReports, Me.mnuSuppliesReports, Me.mnuTransferReports, Me.mnuSep53, Me.mnuInventoryTransactionReports})
        Me.mnuInventoryReports.Text = "&Inventory Reports"
        '
        'mnuInventoryMasterList
        '
        Me.mnuInventoryMasterList.Index = 0
        Me.mnuInventoryMasterList.Text = "Inventory Master Reports"
        '
        'mnuSep35
        '
        Me.mnuSep35.Index = 1
        Me.mnuSep35.Text = "-"
        '
        'mnuAdjustmentReports
        '
        Me.mnuAdjustmentReports.Index = 2
        Me.mnuAdjustmentReports.Text = "&Adjustment Reports"
        '
        'mnuInvoiceRpt
        '
        Me.mnuInvoiceRpt.Index = 3
        Me.mnuInvoiceRpt.Text = "&Invoice Reports"
        '
        'mnuPurchaseOrderReports
        '
        Me.mnuPurchaseOrderReports.Index = 4
        Me.mnuPurchaseOrderReports.Text = "&Purchase Order Reports"
        '
        'mnuQuickReceiptInventoryReports
        '
        Me.mnuQuickReceiptInventoryReports.Index = 5
        Me.mnuQuickReceiptInventoryReports.Text = "&Quick Receipt Inventory Reports"
        '
        'mnuReturnInventoryReports
        '
        Me.mnuReturnInventoryReports.Index = 6
        Me.mnuReturnInventoryReports.Text = "&Return  Reports"
        '
        'mnuSuppliesReports
        '
        Me.mnuSuppliesReports.Index = 7
        Me.mnuSuppliesReports.Text = "&Supplies Reports"
        '
        'mnuTransferReports
        '
        Me.mnuTransferReports.Index = 8
        Me.mnuTransferReports.Text = "&Transfer Reports"
        '
        'mnuSep53
        '
        Me.mnuSep53.Index = 9
        Me.mnuSep53.Text = "-"
        '
        'mnuInventoryTransactionReports
        '
        Me.mnuInventoryTransactionReports.Index = 10
        Me.mnuInventoryTransactionReports.Text = "Inventory Transaction Reports"
        '
        'mnuTireModuleReports
        '
        Me.mnuTireModuleReports.Index = 11
        Me.mnuTireModuleReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTireInventoryReports, Me.mnuSep46, Me.mnuTireDefinitionList, Me.mnuTireLocationList, Me.mnuTireManufacturerList})
        Me.mnuTireModuleReports.Text = "&Tire Module Reports"
        '
        'mnuTireInventoryReports
        '
        Me.mnuTireInventoryReports.Index = 0
        Me.mnuTireInventoryReports.Text = "Tire &Inventory Reports"
        '
        'mnuSep46
        '
        Me.mnuSep46.Index = 1
        Me.mnuSep46.Text = "-"
        '
        'mnuTireDefinitionList
        '
        Me.mnuTireDefinitionList.Index = 2
        Me.mnuTireDefinitionList.Text = "Tire &Definition List"
        '
        'mnuTireLocationList
        '
        Me.mnuTireLocationList.Index = 3
        Me.mnuTireLocationList.Text = "Tire &Location List"
        '
        'mnuTireManufacturerList
        '
        Me.mnuTireManufacturerList.Index = 4
        Me.mnuTireManufacturerList.Text = "Tire &Manufacturer List"
        '
        'mnuUnitTrackerReports
        '
        Me.mnuUnitTrackerReports.Index = 12
        Me.mnuUnitTrackerReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTrackerReports, Me.mnuSep43, Me.mnuJobCodeList, Me.mnuTrackerOtherCodeList})
        Me.mnuUnitTrackerReports.Text = "&Unit Tracker Reports"
        '
        'mnuTrackerReports
        '
        Me.mnuTrackerReports.Index = 0
        Me.mnuTrackerReports.Text = "Unit Tracker Reports"
        '
        'mnuSep43
        '
        Me.mnuSep43.Index = 1
        Me.mnuSep43.Text = "-"
        '
        'mnuJobCodeList
        '
        Me.mnuJobCodeList.Index = 2
        Me.mnuJobCodeList.Text = "&Job Code List"
        '
        'mnuTrackerOtherCodeList
        '
        Me.mnuTrackerOtherCodeList.Index = 3
        Me.mnuTrackerOtherCodeList.Text = "&Other Code List"
        '
        'mnuSep28
        '
        Me.mnuSep28.Index = 13
        Me.mnuSep28.Text = "-"
        '
        'mnuMasterTableReports
        '
        Me.mnuMasterTableReports.Index = 14
        Me.mnuMasterTableReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAssemblyCodeList, Me.mnuBinShelfCodeList, Me.mnuSep11, Me.mnuCategoryCodeList, Me.mnuClassCodeList, Me.mnuComponentCodeList, Me.mnuCostCodeList, Me.mnuCustomerCodeList, Me.mnuSep12, Me.mnuDepartmentCodeList, Me.mnuEmployeeReports, Me.mnuSep13, Me.mnuLicenseCodeList, Me.mnuLocationReports, Me.mnuSep14, Me.mnuManufacturerCodeList, Me.mnuModelCodeList, Me.mnuSep16, Me.mnuPartCodeReports, Me.mnuPMGroupReports, Me.mnuPriceLevelList, Me.mnuSep17, Me.mnuReasonCodeList, Me.mnuRepairCodeReports, Me.mnuSep18, Me.mnuTaxCodeList, Me.mnuTermsCodeList, Me.mnuSep19, Me.mnuUnitStatusList, Me.mnuSep20, Me.mnuVendorCodeList})
        Me.mnuMasterTableReports.Text = "&Master Table Reports"
        '
        'mnuAssemblyCodeList
        '
        Me.mnuAssemblyCodeList.Index = 0
        Me.mnuAssemblyCodeList.Text = "&Assembly Code List"
        '
        'mnuBinShelfCodeList
        '
        Me.mnuBinShelfCodeList.Index = 1
        Me.mnuBinShelfCodeList.Text = "&Bin Shelf Code List"
        '
        'mnuSep11
        '
        Me.mnuSep11.Index = 2
        Me.mnuSep11.Text = "-"
        '
        'mnuCategoryCodeList
        '
        Me.mnuCategoryCodeList.Index = 3
        Me.mnuCategoryCodeList.Text = "&Category Code List"
        '
        'mnuClassCodeList
        '
        Me.mnuClassCodeList.Index = 4
        Me.mnuClassCodeList.Text = "&Class Code List"
        '
        'mnuComponentCodeList
        '
        Me.mnuComponentCodeList.Index = 5
        Me.mnuComponentCodeList.Text = "&Component Code List"
        '
        'mnuCostCodeList
        '
        Me.mnuCostCodeList.Index = 6
        Me.mnuCostCodeList.Text = "&Cost Code List"
        '
        'mnuCustomerCodeList
        '
        Me.mnuCustomerCodeList.Index = 7
        Me.mnuCustomerCodeList.Text = "&Customer Code List"
        '
        'mnuSep12
        '
        Me.mnuSep12.Index = 8
        Me.mnuSep12.Text = "-"
        '
        'mnuDepartmentCodeList
        '
        Me.mnuDepartmentCodeList.Index = 9
        Me.mnuDepartmentCodeList.Text = "&Department Code List"
        '
        'mnuEmployeeReports
        '
        Me.mnuEmployeeReports.Index = 10
        Me.mnuEmployeeReports.Text = "&Employee Reports"
        '
        'mnuSep13
        '
        Me.mnuSep13.Index = 11
        Me.mnuSep13.Text = "-"
        '
        'mnuLicenseCodeList
        '
        Me.mnuLicenseCodeList.Index = 12
        Me.mnuLicenseCodeList.Text = "&License Code List"
        '
        'mnuLocationReports
        '
        Me.mnuLocationReports.Index = 13
        Me.mnuLocationReports.Text = "&Location Reports"
        '
        'mnuSep14
        '
        Me.mnuSep14.Index = 14
        Me.mnuSep14.Text = "-"
        '
        'mnuManufacturerCodeList
        '
        Me.mnuManufacturerCodeList.Index = 15
        Me.mnuManufacturerCodeList.Text = "&Manufacturer Code List"
        '
        'mnuModelCodeList
        '
        Me.mnuModelCodeList.Index = 16
        Me.mnuModelCodeList.Text = "&Model Code List"
        '
        'mnuSep16
        '
        Me.mnuSep16.Index = 17
        Me.mnuSep16.Text = "-"
        '
        'mnuPartCodeReports
        '
        Me.mnuPartCodeReports.Index = 18
        Me.mnuPartCodeReports.Text = "&Part Code Reports"
        '
        'mnuPMGroupReports
        '
        Me.mnuPMGroupReports.Index = 19
        Me.mnuPMGroupReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPMGroupCodeList, Me.mnuPMGroupScheduleList})
        Me.mnuPMGroupReports.Text = "&PM Group Reports"
        '
        'mnuPMGroupCodeList
        '
        Me.mnuPMGroupCodeList.Index = 0
        Me.mnuPMGroupCodeList.Text = "PM Group Code List"
        '
        'mnuPMGroupScheduleList
        '
        Me.mnuPMGroupScheduleList.Index = 1
        Me.mnuPMGroupScheduleList.Text = "PM Group Schedule List"
        '
        'mnuPriceLevelList
        '
        Me.mnuPriceLevelList.Index = 20
        Me.mnuPriceLevelList.Text = "&Price Level List"
        '
        'mnuSep17
        '
        Me.mnuSep17.Index = 21
        Me.mnuSep17.Text = "-"
        '
        'mnuReasonCodeList
        '
        Me.mnuReasonCodeList.Index = 22
        Me.mnuReasonCodeList.Text = "&Reason Code List"
        '
        'mnuRepairCodeReports
        '
        Me.mnuRepairCodeReports.Index = 23
        Me.mnuRepairCodeReports.Text = "&Repair Code Reports"
        '
        'mnuSep18
        '
        Me.mnuSep18.Index = 24
        Me.mnuSep18.Text = "-"
        '
        'mnuTaxCodeList
        '
        Me.mnuTaxCodeList.Index = 25
        Me.mnuTaxCodeList.Text = "&Tax Code List"
        '
        'mnuTermsCodeList
        '
        Me.mnuTermsCodeList.Index = 26
        Me.mnuTermsCodeList.Text = "&Terms Code List"
        '
        'mnuSep19
        '
        Me.mnuSep19.Index = 27
        Me.mnuSep19.Text = "-"
        '
        'mnuUnitStatusList
        '
        Me.mnuUnitStatusList.Index = 28
        Me.mnuUnitStatusList.Text = "&Unit Status List"
        '
        'mnuSep20
        '
        Me.mnuSep20.Index = 29
        Me.mnuSep20.Text = "-"
        '
        'mnuVendorCodeList
        '
        Me.mnuVendorCodeList.Index = 30
        Me.mnuVendorCodeList.Text = "&Vendor Code List"
        '
        'mnuSep24
        '
        Me.mnuSep24.Index = 15
        Me.mnuSep24.Text = "-"
        '
        'mnuSecurityList
        '
        Me.mnuSecurityList.Index = 16
        Me.mnuSecurityList.Text = "&Security List"
        '
        'mnuUtilities
        '
        Me.mnuUtilities.Index = 3
        Me.mnuUtilities.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCreateNewMeter, Me.mnuCreateRecurringCharges, Me.mnuSep50, Me.mnuDatabaseUtility, Me.mnuPurgeTables})
        Me.mnuUtilities.Text = "Utilities"
        '
        'mnuCreateNewMeter
        '
        Me.mnuCreateNewMeter.Index = 0
        Me.mnuCreateNewMeter.Text = "Create New Meter"
        '
        'mnuCreateRecurringCharges
        '
        Me.mnuCreateRecurringCharges.Index = 1
        Me.mnuCreateRecurringCharges.Text = "Create Recurring Charges"
        '
        'mnuSep50
        '
        Me.mnuSep50.Index = 2
        Me.mnuSep50.Text = "-"
        '
        'mnuDatabaseUtility
        '
        Me.mnuDatabaseUtility.Index = 3
        Me.mnuDatabaseUtility.Text = "Database Utility"
        '
        'mnuPurgeTables
        '
        Me.mnuPurgeTables.Index = 4
        Me.mnuPurgeTables.Text = "Purge Tables"
        '
        'mnuHelpMenu
        '
        Me.mnuHelpMenu.Index = 4
        Me.mnuHelpMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAboutDrabeDex, Me.mnuArrangeWindows, Me.mnuHelp, Me.mnuWindowList})
        Me.mnuHelpMenu.Text = "Help"
        '
        'mnuAboutDrabeDex
        '
        Me.mnuAboutDrabeDex.Index = 0
        Me.mnuAboutDrabeDex.Text = "About DrabeDex VB.Net"
        '
        'mnuArrangeWindows
        '
        Me.mnuArrangeWindows.Index = 1
        Me.mnuArrangeWindows.Shortcut = System.Windows.Forms.Shortcut.F12
        Me.mnuArrangeWindows.Text = "Arange Windows"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelp.Text = "Help"
        '
        'mnuWindowList
        '
        Me.mnuWindowList.Index = 3
        Me.mnuWindowList.MdiList = True
        Me.mnuWindowList.Text = "Window List"
        '
        'imgDisplayForms
        '
        Me.imgDisplayForms.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgDisplayForms.ImageStream = CType(resources.GetObject("imgDisplayForms.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDisplayForms.TransparentColor = System.Drawing.Color.Empty
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.MainToolBar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(740, 60)
        Me.Panel1.TabIndex = 1
        '
        'MainToolBar
        '
        Me.MainToolBar.BrowseButtonEnabled = False
        Me.MainToolBar.CriteriaEnabled = True
        Me.MainToolBar.DeleteButtonEnabled = False
        Me.MainToolBar.DetailLevel = False
        Me.MainToolBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainToolBar.EditButtonEnabled = False
        Me.MainToolBar.Filter = ""
        Me.MainToolBar.FilterEnabled = True
        Me.MainToolBar.FirstButtonEnabled = False
        Me.MainToolBar.FormMode = FWShared.eFormMode.BrowseMode
        Me.MainToolBar.FormName = ""
        Me.MainToolBar.HasDeleteButton = True
        Me.MainToolBar.HasMultiCompany = False
        Me.MainToolBar.HasSpecialButton = False
        Me.MainToolBar.LastButtonEnabled = False
        Me.MainToolBar.LoadSQLEnabled = False
        Me.MainToolBar.Location = New System.Drawing.Point(0, 0)
        Me.MainToolBar.MaxRecords = 0
        Me.MainToolBar.MaxRecordsEnabled = False
        Me.MainToolBar.Name = "MainToolBar"
        Me.MainToolBar.NewButtonEnabled = False
        Me.MainToolBar.NextButtonEnabled = False
        Me.MainToolBar.PositionLabel = "0 of 0"
        Me.MainToolBar.Posted = False
        Me.MainToolBar.PreviewButtonEnabled = False
        Me.MainToolBar.PreviousButtonEnabled = False
        Me.MainToolBar.PrintButtonEnabled = False
        Me.MainToolBar.ReadOnlyForm = True
        Me.MainToolBar.RecordCount = 0
        Me.MainToolBar.SaveButtonEnabled = False
        Me.MainToolBar.Size = New System.Drawing.Size(740, 60)
        Me.MainToolBar.SortOrder = ""
        Me.MainToolBar.SortOrderEnabled = False
        Me.MainToolBar.SpecialButtonEnabled = False
        Me.MainToolBar.SpecialButtonToolTip = ""
        Me.MainToolBar.TabIndex = 0
        Me.MainToolBar.TypeCriteria = FWShared.eTypeCriteria.StringCriteria
        Me.MainToolBar.TypeSearch = ""
        Me.MainToolBar.TypeSearchEnabled = False
        Me.MainToolBar.UndoButtonEnabled = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.tbDisplayForms)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 60)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(740, 28)
        Me.Panel2.TabIndex = 2
        '
        'tbDisplayForms
        '
        Me.tbDisplayForms.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbDisplayForms.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnUnitMaster, Me.btnRepairOrders, Me.btnFluidTickets, Me.btnInventory, Me.btnTires, Me.btnMaintenanceHistory, Me.btnDuePMs})
        Me.tbDisplayForms.DropDownArrows = True
        Me.tbDisplayForms.ImageList = Me.imgDisplayForms
        Me.tbDisplayForms.Location = New System.Drawing.Point(0, 0)
        Me.tbDisplayForms.Name = "tbDisplayForms"
        Me.tbDisplayForms.ShowToolTips = True
        Me.tbDisplayForms.Size = New System.Drawing.Size(740, 28)
        Me.tbDisplayForms.TabIndex = 0
        Me.tbDisplayForms.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btnUnitMaster
        '
        Me.btnUnitMaster.ImageIndex = 0
        Me.btnUnitMaster.Tag = "cmdUnitMaster"
        Me.btnUnitMaster.Text = "Unit Master"
        '
        'btnRepairOrders
        '
        Me.btnRepairOrders.ImageIndex = 1
        Me.btnRepairOrders.Tag = "cmdRepairOrders"
        Me.btnRepairOrders.Text = "Repair Orders"
        '
        'btnFluidTickets
        '
        Me.btnFluidTickets.ImageIndex = 2
        Me.btnFluidTickets.Tag = "cmdFluidTickets"
        Me.btnFluidTickets.Text = "Fluid Tickets"
        '
        'btnInventory
        '
        Me.btnInventory.ImageIndex = 3
        Me.btnInventory.Tag = "cmdInventory"
        Me.btnInventory.Text = "Inventory Master"
        '
        'btnTires
        '
        Me.btnTires.ImageIndex = 4
        Me.btnTires.Tag = "cmdTires"
        Me.btnTires.Text = "Tire Master"
        '
        'btnMaintenanceHistory
        '
        Me.btnMaintenanceHistory.ImageIndex = 9
        Me.btnMaintenanceHistory.Tag = "cmdMaintenanceHistory"
        Me.btnMaintenanceHistory.Text = "Maintenance History"
        '
        'btnDuePMs
        '
        Me.btnDuePMs.ImageIndex = 5
        Me.btnDuePMs.Text = "Due PM's"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(740, 462)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "DrabeDexVB.Net"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
