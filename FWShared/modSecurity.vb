''' <summary>
''' Supplies the text labels for security rights, split over four modules. modSecurity covers the
''' data-entry tables and windows, modSecurityReport the reports, modSecurityOther single permitted
''' actions, and modSecurityUtilities the utility functions. Each value is a readable phrase, so it
''' cannot be derived from the matching t-prefixed table constant: spacing out AdjustmentHeaderTable
''' gives Adjustment Header Table, but cAdjustmentHeaderTable reads Adjustment Entry Table. Module
''' members are visible project-wide without qualification, so a name repeated in two of these
''' modules would have to be written with its module name. The labels are plain strings, so any
''' change in spelling, spacing or case makes a different label.
''' </summary>
Public Module modSecurity

    Public Const cAdjustmentHeaderTable As String = "Adjustment Entry Table"
    Public Const cAssemblyCodeTable As String = "Assembly Code Table"
    Public Const cAutomatedPurchaseOrder As String = "Automated Purchase Order"
    Public Const cBinShelfCodeTable As String = "Bin Shelf Code Table"
    Public Const cCategoryCodeTable As String = "Category Code Table"
    Public Const cClassCodeTable As String = "Class Code Table"
    Public Const cComponentCodeTable As String = "Component Code Table"
    Public Const cContractCodeTable As String = "Contract Code Table"
    Public Const cCostCodeTable As String = "Cost Code Table"
    Public Const cCustomerCodeTable As String = "Customer Code Table"
    Public Const cDepartmentCodeTable As String = "Department Code Table"
    ''' <summary>
    ''' Not every entry names a table: cDuePMs is labelled as a menu option, and
    ''' cMaintenanceHistoryReview as a review.
    ''' </summary>
    Public Const cDuePMs As String = "Due PMs Table Menu Option"
    Public Const cDueTicklers As String = "Due Ticklers"
    Public Const cEmployeeMasterTable As String = "Employee Master Table"
    ''' <summary>
    ''' The ampersand is kept as a plain character here and in other labels. In a Windows Forms
    ''' caption, a single &amp; is read as a mnemonic marker and is not shown unless doubled.
    ''' </summary>
    Public Const cEmployeeLicenseTable As String = "Employee License & Certification Table"
    Public Const cFluidTicketEntryTable As String = "Fluid Ticket Entry Table"
    Public Const cHoseCodeTable As String = "Hose Code Table"
    Public Const cInventoryMasterTable As String = "Inventory Master Table"
    Public Const cInventoryTransactionTable As String = "Inventory Transaction Table"
    ''' <summary>
    ''' The invoice label includes PO, so text searches for purchase order labels also find this
    ''' one.
    ''' </summary>
    Public Const cInvoiceTable As String = "Invoice PO Table"
    Public Const cJobCodeTable As String = "Job Code Table"
    Public Const cLicenseCodeTable As String = "License Code Table"
    Public Const cLocationCodeTable As String = "Location Code Table"
    Public Const cModelCodeTable As String = "Model Code Table"
    Public Const cManufacturerCodeTable As String = "Manufacturer Code Table"
    Public Const cMaintenanceHistoryReview As String = "Maintenance History Review"
    ''' <summary>
    ''' cOtherCodeTable and cTrackerOtherCodeTable both hold Other Code Table, so a lookup by this
    ''' text cannot tell the two apart.
    ''' </summary>
    Public Const cOtherCodeTable As String = "Other Code Table"
    Public Const cPartCodeTable As String = "Part Code Table"
    Public Const cPayrollTimeTable As String = "Payroll Entry Table"
    Public Const cPriceLevelTable As String = "Price Level Table"
    Public Const cPreTripInspectionTable As String = "Pre Trip Inspection Table"
    Public Const cPMGroupCodeTable As String = "PM Group Code Table"
    Public Const cPMGroupScheduleTable As String = "PM Group Schedule Table"
    ''' <summary>
    ''' The purchase order header label is just Purchase Order, with no Table suffix unlike its
    ''' neighbours.
    ''' </summary>
    Public Const cPOHeaderTable As String = "Purchase Order"
    Public Const cPostedFluidTicketTable As String = "Posted Fluid Ticket Table"
    Public Const cPostFluidTicketProcess As String = "Post Fluid Ticket Process"
    ''' <summary>
    ''' The label reads Quick Receive Inventory rather than following the constant name.
    ''' </summary>
    Public Const cReceiveInventoryHeaderTable As String = "Quick Receive Inventory"
    Public Const cReceivePOHeaderTable As String = "Receive PO Table"
    Public Const cReturnHeaderTable As String = "Return Inventory Table"
    Public Const cReasonCodeTable As String = "Reason Code Table"
    Public Const cRepairCodeTable As String = "Repair Code Table"
    Public Const cRepairOrderTable As String = "Repair Order Table"
    ''' <summary>
    ''' The label says Security Master Table, while tSecurityMasterTable in modConstants holds
    ''' SecurityCodeTable, so label and table name differ in wording.
    ''' </summary>
    Public Const cSecurityMasterTable As String = "Security Master Table"
    Public Const cSystemControlTable As String = "System Control Table"
    Public Const cSuppliesTable As String = "Supplies Table"
    Public Const cTankCodeTable As String = "Tank Code Table"
    Public Const cTaxCodeTable As String = "Tax Code Table"
    Public Const cTermsCodeTable As String = "Terms Code Table"
    Public Const cTireDefinitionTable As String = "Tire Definition Code Table"
    Public Const cTireManufacturerTable As String = "Tire Manufacturer Code Table"
    Public Const cTireLocationTable As String = "Tire Location Code Table"
    Public Const cTireInventoryTable As String = "Tire Inventory Table"
    Public Const cTireFlatTable As String = "Tire Flat Table"
    Public Const cTireRetreadTable As String = "Tire Retread Table"
    Public Const cTimeTrackerTable As String = "Time Tracker Table"
    Public Const cTrackerMasterTable As String = "Tracker Master Table"
    Public Const cTrackerHistoryTable As String = "Tracker History Table"
    ''' <summary>
    ''' Same text as cOtherCodeTable above.
    ''' </summary>
    Public Const cTrackerOtherCodeTable As String = "Other Code Table"
    Public Const cTypeFluidCodeTable As String = "Type Fluid Code Table"
    Public Const cTransferHeaderTable As String = "Transfer Inventory Table"
    Public Const cUnitComponentTable As String = "Unit Component Table"
    Public Const cUnitMasterTable As String = "Unit Master Table"
    Public Const cUnitPMScheduleTable As String = "Unit PM Schedule Table"
    Public Const cUnitStatusCodeTable As String = "Unit Status Code Table"
    Public Const cUnitLicenseTable As String = "Unit License & Permit Table"
    Public Const cUnitMeterTable As String = "Unit Meter Table"
    Public Const cUnitPartsTable As String = "Unit Parts Table"
    Public Const cUnitRecurringChargeTable As String = "Unit Recurring Charge Table"
    Public Const cUnitTicklerTable As String = "Unit Tickler Table"
    Public Const cUnitStatisticsTable As String = "Unit Statistics Table"
    Public Const cUnitPictureTable As String = "Unit Picture Table"
    Public Const cVendorHistory As String = "Vendor History Table"
    Public Const cVendorCodeTable As String = "Vendor Code Table"

End Module


''' <summary>
''' Report labels end in List, Report or Reports. The Rpt-named constants below hold Report or
''' Reports in their text, so a name does not show which ending its label has.
''' </summary>
Public Module modSecurityReport

    Public Const cAdjustmentReports As String = "Adjustment Reports"
    Public Const cAssemblyCodeList As String = "Assembly Code List"
    Public Const cBinShelfCodeList As String = "Bin Shelf Code List"
    Public Const cCategoryCodeList As String = "Category Code List"
    Public Const cClassCodeList As String = "Class Code List"
    Public Const cComponentCodeList As String = "Component Code List"
    Public Const cContractCodeList As String = "Contract Code List"
    Public Const cCostCodeList As String = "Cost Code List"
    Public Const cCustomerCodeList As String = "Customer Code List"
    Public Const cDepartmentCodeList As String = "Department Code List"
    Public Const cEmployeeReports As String = "Employee Reports"
    Public Const cEmployeePayrollProductivityReports As String = "Employee Payroll & Productivity Reports"
    Public Const cFluidTicketReports As String = "Fluid Ticket Reports"
    Public Const cHoseCodeList As String = "Hose Code List"
    ''' <summary>
    ''' cInventoryMasterList holds Inventory Master Reports, so its name ends in List while its text
    ''' ends in Reports.
    ''' </summary>
    Public Const cInventoryMasterList As String = "Inventory Master Reports"
    Public Const cInventoryTransactionReports As String = "Inventory Transaction Reports"
    Public Const cInvoiceReports As String = "Invoice Reports"
    Public Const cJobCodeList As String = "Job Code List"
    Public Const cLicenseCodeList As String = "License Code List"
    Public Const cLocationCodeList As String = "Location Code List"
    Public Const cModelCodeList As String = "Model Code List"
    Public Const cManufacturerCodeList As String = "Manufacturer Code List"
    Public Const cMaintenanceAnalysisReports As String = "Maintenance Analysis Reports"
    Public Const cOperatingCostReports As String = "Operating Cost Reports"
    Public Const cPartCodeList As String = "Part Code List"
    Public Const cPartUsageReport As String = "Part Usage Report"
    Public Const cPriceLevelList As String = "Price Level List"
    Public Const cPreTripInspectionList As String = "Pre Trip Inspection List"
    Public Const cPMGroupCodeList As String = "PM Group Code List"
    Public Const cPMGroupScheduleList As String = "PM Group Schedule List"
    Public Const cPurchaseOrderReports As String = "Purchase Order Reports"
    Public Const cReasonCodeList As String = "Reason Code List"
    Public Const cRepairCodeList As String = "Repair Code List"
    Public Const cReturnInventoryReports As String = "Return Inventory Reports"
    Public Const cRepairOrderReports As String = "Repair Order Reports"
    Public Const cQuickReceiveInventoryReports As String = "Quick Receive Inventory Reports"
    Public Const cSalesTaxReport As String = "Sales Tax Reports"
    Public Const cSecurityMasterList As String = "Security Master List"
    Public Const cSuppliesReport As String = "Supplies Report"
    Public Const cTankCodeList As String = "Tank Code List"
    Public Const cTaxCodeList As String = "Tax Code List"
    Public Const cTermsCodeList As String = "Terms Code List"
    Public Const cTireDefinitionList As String = "Tire Definition Code List"
    Public Const cTireManufacturerList As String = "Tire Manufacturer Code List"
    Public Const cTireLocationList As String = "Tire Loctaion Code List"
    Public Const cTireInventoryReports As String = "Tire Inventory Reports"
    Public Const cTypeFluidCodeList As String = "Type Fluid Code List"
    Public Const cTransferInventoryReports As String = "Transfer Inventory Reports"
    Public Const cTimeTrackerReports As String = "Time Tracker Reports"
    ''' <summary>
    ''' This holds Other Code List, the report counterpart of the shared Other Code Table label in
    ''' modSecurity.
    ''' </summary>
    Public Const cTrackerOtherCodeList As String = "Other Code List"
    Public Const cUnitTrackerReports As String = "Unit Tracker Reports"
    Public Const cUnitCostAnalysisReports As String = "Unit Cost Analysis Reports"
    Public Const cUnitComponentList As String = "Unit Component List"
    Public Const cUnitMasterList As String = "Unit Master List"
    Public Const cUnitPMScheduleList As String = "Unit PM Schedule List"
    Public Const cUnitStatusCodeList As String = "Unit Status Code List"
    ''' <summary>
    ''' The text uses Reports, plural, while cUnitMeterRpt below uses the singular Report.
    ''' </summary>
    Public Const cUnitLicenseRpt As String = "Unit License & Permit Reports"
    Public Const cUnitMeterRpt As String = "Unit Meter Report"
    Public Const cUnitMaintenanceRecord As String = "Unit Maintenance Record"
    Public Const cUnitPartsList As String = "Unit Parts List"
    Public Const cUnitRecurringChargeList As String = "Unit Recurring Charge List"
    Public Const cUnitTicklerList As String = "Unit Tickler List"
    Public Const cUnitPictureReports As String = "Unit Picture Reports"
    Public Const cUnitStatisticsReports As String = "Unit Statistics Reports"
    Public Const cUnitWarrantyReports As String = "Unit Warranty Reports"
    Public Const cVendorCodeList As String = "Vendor Code List"

End Module

''' <summary>
''' Five of the six labels start with Can and describe one permitted action.
''' cAutomaticallyShowDuePMsonRO instead names an automatic behaviour.
''' </summary>
Public Module modSecurityOther

    Public Const cChangeUnitID As String = "Can Change Unit ID"
    Public Const cCloseRO As String = "Can Close Repair Order"
    ''' <summary>
    ''' The text says Reopen, so a case-sensitive search for Open Repair Order does not match it.
    ''' </summary>
    Public Const cOpenRO As String = "Can Reopen Repair Order"
    Public Const cTrackerChange As String = "Can Change Tracker Location"
    Public Const cCanDeleteUnits As String = "Can Delete Units"
    Public Const cAutomaticallyShowDuePMsonRO As String = "Automatically Show Due PMs on ROs"

End Module

''' <summary>
''' Utility labels, one per utility function, including the software key and About entries alongside
''' the data tasks.
''' </summary>
Public Module modSecurityUtilities

    Public Const cCreateNewMeter As String = "Create New Meter"
    Public Const cCreateRecurringCharges As String = "Create Recurring Charges"
    Public Const cDatabaseUtilitiy As String = "Database Utility"
    Public Const cPurgeTables As String = "Purge Tables"
    Public Const cChangeSoftwareKey As String = "Change Software Key"
    Public Const cAboutDrabeDex As String = "About DrabeDex VB.Net"
    Public Const cCreateRevenueRecords As String = "Create Revenue Records"
    ''' <summary>
    ''' This pairs by name with tImportFluidTickets in modConstants. That constant's value has no
    ''' spaces, while this label has them.
    ''' </summary>
    Public Const cImportFluidTickets As String = "Import Fluid Tickets"

End Module
