Option Explicit On 
Option Strict On

''' <summary>
''' Report titles kept as exact display text in mixed case with spaces, unlike the uppercase codes
''' in modConstants. Anything matched against them must use the same case, spacing and spelling.
''' </summary>
Public Module modSecurityReport
    ''' <summary>
    ''' Public Const values are compile-time constants. Each use site gets a copy of the text, so
    ''' other projects that reference this module must be rebuilt after a value changes or they keep
    ''' the old title.
    ''' </summary>
    Public Const cAdjustmentReports As String = "Adjustment Reports"
    Public Const cAssemblyCodeList As String = "Assembly Code List"
    '
    Public Const cBinShelfCodeList As String = "Bin Shelf Code List"
    '
    Public Const cCategoryCodeList As String = "Category Code List"
    ''' <summary>
    ''' In each title ending in "Code List", the constant name keeps the word Code, so the value can
    ''' be read from the name.
    ''' </summary>
    Public Const cClassCodeList As String = "Class Code List"
    Public Const cComponentCodeList As String = "Component Code List"
    Public Const cCostCodeList As String = "Cost Code List"
    Public Const cCustomerCodeList As String = "Customer Code List"
    '
    Public Const cDepartmentCodeList As String = "Department Code List"
    '
    Public Const cEmployeeReports As String = "Employee Reports"
    '
    Public Const cFluidTicketReports As String = "Fluid Ticket Reports"
    '
    Public Const cInventoryMasterList As String = "Inventory Master Reports"
    ''' <summary>
    ''' The name says List, but the value above this line says "Inventory Master Reports". Match
    ''' against the value.
    ''' </summary>
    Public Const cInventoryTransactionReports As String = "Inventory Transaction Reports"
    ''' <summary>
    ''' The name and the value agree here, both plural "Reports".
    ''' </summary>
    Public Const cInvoiceReports As String = "Invoice Reports"
    '
    Public Const cJobCodeList As String = "Job Code List"
    '
    Public Const cLicenseCodeList As String = "License Code List"
    Public Const cLocationCodeList As String = "Location Code List"
    '
    Public Const cModelCodeList As String = "Model Code List"
    ''' <summary>
    ''' Declaration order has no effect on any value. Model appears before Manufacturer without
    ''' changing either title.
    ''' </summary>
    Public Const cManufacturerCodeList As String = "Manufacturer Code List"
    '
    Public Const cMaintenanceAnalysisReports As String = "Maintenance Analysis Reports"
    '
    Public Const cOperatingCostReports As String = "Operating Cost Reports"
    '
    Public Const cPartCodeList As String = "Part Code List"
    Public Const cPartUsageReport As String = "Part Usage Report"
    ''' <summary>
    ''' The value has no word Code, the same as in the name.
    ''' </summary>
    Public Const cPriceLevelList As String = "Price Level List"
    'PreTripInspectionDefinition
    Public Const cPreTripInspectionList As String = "Pre Trip Inspection List"
    '
    Public Const cPMGroupCodeList As String = "PM Group Code List"
    ''' <summary>
    ''' This title differs from the PM Group Code List title only in its third word.
    ''' </summary>
    Public Const cPMGroupScheduleList As String = "PM Group Schedule List"
    '
    Public Const cPurchaseOrderReports As String = "Purchase Order Reports"
    '
    Public Const cQuickReceiveInventoryReports As String = "Quick Receive Inventory Reports"
    '
    Public Const cReasonCodeList As String = "Reason Code List"
    ''' <summary>
    ''' The next three titles all begin with the letter R and two of them begin with "Re". Only a
    ''' comparison of the whole string tells them apart.
    ''' </summary>
    Public Const cRepairCodeList As String = "Repair Code List"
    Public Const cReturnInventoryReports As String = "Return Inventory Reports"
    Public Const cRepairOrderReports As String = "Repair Order Reports"
    '
    Public Const cSalesTaxReport As String = "Sales Tax Reports"
    Public Const cSecurityMasterList As String = "Security Master List"
    ''' <summary>
    ''' The value ends in the singular "Report". The Sales Tax constant just above is also named
    ''' Report, but its value ends in plural "Reports", so the name does not show which form the
    ''' value uses.
    ''' </summary>
    Public Const cSuppliesReport As String = "Supplies Report"
    '
    Public Const cTankCodeList As String = "Tank Code List"
    Public Const cTaxCodeList As String = "Tax Code List"
    Public Const cTermsCodeList As String = "Terms Code List"
    ''' <summary>
    ''' This value and the next add the word Code, which is not in either constant name.
    ''' </summary>
    Public Const cTireDefinitionList As String = "Tire Definition Code List"
    Public Const cTireManufacturerList As String = "Tire Manufacturer Code List"
    Public Const cTireLocationList As String = "Tire Loctaion Code List"
    Public Const cTireInventoryReports As String = "Tire Inventory Reports"
    Public Const cTypeFluidCodeList As String = "Type Fluid Code List"
    Public Const cTransferInventoryReports As String = "Transfer Inventory Reports"
    ''' <summary>
    ''' A name with Tracker does not say which words appear in the value. Here Tracker is in the
    ''' value, but the title on the next line leaves it out.
    ''' </summary>
    Public Const cTimeTrackerReports As String = "Time Tracker Reports"
    ''' <summary>
    ''' The value leaves out the word Tracker that appears in the constant name.
    ''' </summary>
    Public Const cTrackerOtherCodeList As String = "Other Code List"
    Public Const cUnitTrackerReports As String = "Unit Tracker Reports"
    '
    Public Const cUnitCostAnalysisReports As String = "Unit Cost Analysis Reports"
    ''' <summary>
    ''' This title has no word Code, unlike the Unit Status Code List title a few lines below.
    ''' </summary>
    Public Const cUnitComponentList As String = "Unit Component List"
    Public Const cUnitMasterList As String = "Unit Master List"
    Public Const cUnitPMScheduleList As String = "Unit PM Schedule List"
    Public Const cUnitStatusCodeList As String = "Unit Status Code List"
    '
    Public Const cUnitLicenseRpt As String = "Unit License & Permit Reports"
    ''' <summary>
    ''' The name is shortened to Rpt, but the value spells out "Report" in the singular. The License
    ''' title above uses the plural and a literal ampersand inside the quotes.
    ''' </summary>
    Public Const cUnitMeterRpt As String = "Unit Meter Report"
    Public Const cUnitMaintenanceRecord As String = "Unit Maintenance Record"
    Public Const cUnitPartsList As String = "Unit Parts List"
    Public Const cUnitRecurringChargeList As String = "Unit Recurring Charge List"
    Public Const cUnitTicklerList As String = "Unit Tickler List"
    '
    Public Const cUnitPictureReports As String = "Unit Picture Reports"
    ''' <summary>
    ''' These two titles and the Picture title above end in plural "Reports".
    ''' </summary>
    Public Const cUnitStatisticsReports As String = "Unit Statistics Reports"
    Public Const cUnitWarrantyReports As String = "Unit Warranty Reports"
    '
    Public Const cVendorCodeList As String = "Vendor Code List"
End Module
