<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuEmployeeReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLocationReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAssemblyCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBinShelfCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCategoryCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuComponentCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCostCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClassCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDepartmentCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLicenseCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModelCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManufacturerCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPartCodeReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPMGroupReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReasonCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTireManufacturerList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTireDefinitionList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportsMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWindowList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuArrangeWindows As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTaxCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepairCodeReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTypeFluidList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitStatusList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVendorCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCustomerCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPMGroupCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPMGroupScheduleList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMasterTableReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep17 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep18 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep19 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep20 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitTableReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitMasterReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep22 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitComponentReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitPMScheduleReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep24 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSecurityList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitLicenseReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitPartsReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitRecurringChargeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitTicklerList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitPictureList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInventoryReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep27 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep28 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInventoryMasterList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPriceLevelList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTermsCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPurchaseOrderReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAdjustmentReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReturnInventoryReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransferReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSuppliesReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFluidReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep32 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitMeterReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitStatisticsReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep35 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTireModuleReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTireLocationList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepairOrderReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep39 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFluidTicketReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep40 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTankCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep42 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTimeTrackerRpts As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitTrackerReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuJobCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTrackerOtherCodeList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTrackerReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep43 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManagementReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitCostAnalysisRpt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep45 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOperatingCostReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMaintenanceAnalysisReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPartUsageReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSalesTaxReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitMaintenanceRecord As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreTripInspectionReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTireInventoryReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep46 As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutDrabeDex As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep53 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInventoryTransactionReports As System.Windows.Forms.MenuItem
    Friend WithEvents MainToolBar As FWRptControls.FWRptBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FwRptBar1 As FWRptControls.FWRptBar
    Friend WithEvents mnuUnitWarrantyReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickReceiptInventoryReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInvoiceReports As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.mnuPreview = New System.Windows.Forms.MenuItem()
        Me.mnuReportsMenu = New System.Windows.Forms.MenuItem()
        Me.mnuManagementReports = New System.Windows.Forms.MenuItem()
        Me.mnuMaintenanceAnalysisReports = New System.Windows.Forms.MenuItem()
        Me.mnuOperatingCostReports = New System.Windows.Forms.MenuItem()
        Me.mnuPartUsageReport = New System.Windows.Forms.MenuItem()
        Me.mnuPreTripInspectionReport = New System.Windows.Forms.MenuItem()
        Me.mnuSalesTaxReport = New System.Windows.Forms.MenuItem()
        Me.mnuUnitCostAnalysisRpt = New System.Windows.Forms.MenuItem()
        Me.mnuUnitMaintenanceRecord = New System.Windows.Forms.MenuItem()
        Me.mnuUnitWarrantyReport = New System.Windows.Forms.MenuItem()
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
        Me.mnuTankCodeList = New System.Windows.Forms.MenuItem()
        Me.mnuTypeFluidList = New System.Windows.Forms.MenuItem()
        Me.mnuSep42 = New System.Windows.Forms.MenuItem()
        Me.mnuTimeTrackerRpts = New System.Windows.Forms.MenuItem()
        Me.mnuSep27 = New System.Windows.Forms.MenuItem()
        Me.mnuInventoryReports = New System.Windows.Forms.MenuItem()
        Me.mnuInventoryMasterList = New System.Windows.Forms.MenuItem()
        Me.mnuSep35 = New System.Windows.Forms.MenuItem()
        Me.mnuAdjustmentReports = New System.Windows.Forms.MenuItem()
        Me.mnuInvoiceReports = New System.Windows.Forms.MenuItem()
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
        Me.mnuHelpMenu = New System.Windows.Forms.MenuItem()
        Me.mnuAboutDrabeDex = New System.Windows.Forms.MenuItem()
        Me.mnuArrangeWindows = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuWindowList = New System.Windows.Forms.MenuItem()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuReportsMenu, Me.mnuHelpMenu})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrint, Me.mnuPreview})
        Me.mnuFile.MergeType = System.Windows.Forms.MenuMerge.Replace
        Me.mnuFile.Text = "&File"
        '
        'mnuPrint
        '
        Me.mnuPrint.Enabled = False
        Me.mnuPrint.Index = 0
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.Ins
        Me.mnuPrint.Text = "&Print"
        '
        'mnuPreview
        '
        Me.mnuPreview.Enabled = False
        Me.mnuPreview.Index = 1
        Me.mnuPreview.Text = "&Preview"
        '
        'mnuReportsMenu
        '
        Me.mnuReportsMenu.Index = 1
        Me.mnuReportsMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManagementReports, Me.mnuSep45, Me.mnuUnitTableReports, Me.mnuSep32, Me.mnuRepairOrderReports, Me.mnuSep39, Me.mnuFluidReports, Me.mnuSep42, Me.mnuTimeTrackerRpts, Me.mnuSep27, Me.mnuInventoryReports, Me.mnuTireModuleReports, Me.mnuUnitTrackerReports, Me.mnuSep28, Me.mnuMasterTableReports, Me.mnuSep24, Me.mnuSecurityList})
        Me.mnuReportsMenu.Text = "&Reports Menu"
        '
        'mnuManagementReports
        '
        Me.mnuManagementReports.Index = 0
        Me.mnuManagementReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMaintenanceAnalysisReports, Me.mnuOperatingCostReports, Me.mnuPartUsageReport, Me.mnuPreTripInspectionReport, Me.mnuSalesTaxReport, Me.mnuUnitCostAnalysisRpt, Me.mnuUnitMaintenanceRecord, Me.mnuUnitWarrantyReport})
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
        'mnuUnitWarrantyReport
        '
        Me.mnuUnitWarrantyReport.Index = 7
        Me.mnuUnitWarrantyReport.Text = "Unit &Warranty Reports"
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
        Me.mnuFluidReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFluidTicketReports, Me.mnuSep40, Me.mnuTankCodeList, Me.mnuTypeFluidList})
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
        'mnuTankCodeList
        '
        Me.mnuTankCodeList.Index = 2
        Me.mnuTankCodeList.Text = "&Tank Code List"
        '
        'mnuTypeFluidList
        '
        Me.mnuTypeFluidList.Index = 3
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
        Me.mnuInventoryReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInventoryMasterList, Me.mnuSep35, Me.mnuAdjustmentReports, Me.mnuInvoiceReports, Me.mnuPurchaseOrderReports, Me.mnuQuickReceiptInventoryReports, Me.mnuReturnInventoryReports, Me.mnuSuppliesReports, Me.mnuTransferReports, Me.mnuSep53, Me.mnuInventoryTransactionReports})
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
        'mnuInvoiceReports
        '
        Me.mnuInvoiceReports.Index = 3
        Me.mnuInvoiceReports.Text = "&Invoice Reports"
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
        'mnuHelpMenu
        '
        Me.mnuHelpMenu.Index = 2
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
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(864, 28)
        Me.Panel1.TabIndex = 1
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(864, 625)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "DrabeDexVB.Net - Consolidated Reporting"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
