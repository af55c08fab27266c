' Holds the shared enumerations and constant strings used across the reporting code: command and
' form-mode codes, lookup and criteria kinds, and fixed text values for filters, schedules,
' fluids, inventory transactions, repair orders, trackers and months. It also holds the ordinal
' positions of the system settings and the names of database tables. Nothing here runs or keeps
' state; callers compare their own values against these or store them. Changing any string or
' renumbering any enum therefore alters every comparison or saved value that relies on it. Several
' string constants share the same text, so code that receives only the text cannot tell which
' constant produced it.
Option Explicit On 
Option Strict On

Public Module modConstants
    ''' <summary>
    ''' Numbered from 0 in declaration order, so each member's value is its position. For example,
    ''' cmdSpecial is 8 now, and inserting a member above it would make it 9 and shift everything
    ''' after it. Enum members are reached through the enum name, so eCommands.cmdPrint is the
    ''' integer 6, while a bare cmdPrint refers to the string constant declared further down.
    ''' </summary>
    Public Enum eCommands As Integer
        cmdNew = 0
        cmdEdit
        cmdSave
        cmdUndo
        cmdDelete
        cmdBrowse
        cmdPrint
        cmdPreview
        cmdSpecial
        cmdNext
        cmdPrevious
        cmdFirst
        cmdLast
        cmdNextLevel
        cmdPreviousLevel
        ''' <summary>
        ''' Last member, value 15, counting up from cmdNew at 0.
        ''' </summary>
        cmdLoadSQL ' This is used for Reports
    End Enum

    'Added variable for setting the mode for the data entry window
    Public Enum eFormMode As Integer
        ''' <summary>
        ''' BrowseMode is the only explicitly numbered member (0); EditMode through DisabledMode
        ''' follow as 1 to 4, so any mode saved or compared as an integer depends on this order.
        ''' </summary>
        BrowseMode = 0
        EditMode
        AddMode
        ReportMode
        DisabledMode
    End Enum

    ''' <summary>
    ''' No explicit values or base type, so the members are Integers 0 to 4 in the order listed:
    ''' eBackWard is 0 and eValidID is 4.
    ''' </summary>
    Public Enum eLookType
        eBackWard
        eForward
        eCode
        eBrowse
        eValidID
    End Enum

    ''' <summary>
    ''' Starts at 898701 instead of 0, and each later member is one higher. That makes
    ''' eBinShelfTable 898702 and eUnitTicklers, the 39th member, 898739, so these values never
    ''' overlap the 0-based ranges of the other enums in this module. Inserting a member anywhere
    ''' but the end renumbers everything after it.
    ''' </summary>
    Public Enum eTableLookups
        eAssemblyCodeTable = 898701
        eBinShelfTable
        eClassCodeTable
        eCategoryCodeTable
        eComponentCodeTable
        eCostCodeTable
        eCustomerCodeTable
        eDepartmentCodeTable
        eEmployeeMasterTable
        eJobCodeTable
        eLicenseTypeCodeTable
        eLocationCodeTable
        eManufacturerCodeTable
        eModelCodeTable
        ePartCodeTable
        ePMGroupCodeTable
        ePriceLevelTable
        eReasonCodeTable
        eRepairCodeTable
        eTankCodeTable
        eTaxCodeTable
        eTermsCodeTable
        eTireDefinitionTable
        eTireLocationTable
        eTireManufacturerTable
        eTireMasterTable
        eTrackerOtherCodeTable
        eTypeFluidCodeTable
        eUnitStatusCodeTable
        eVendorCodeTable
        eUnitMasterTable
        eUnitCharges
        eUnitComponents
        eUnitLicenses
        eUnitMeters
        eUnitParts
        eUnitPictures
        eUnitPMSched
        eUnitTicklers
    End Enum

    ''' <summary>
    ''' StringCriteria is 0, NumericCriteria 1 and DateCriteria 2.
    ''' </summary>
    Public Enum eTypeCriteria
        StringCriteria
        NumericCriteria
        DateCriteria
    End Enum

    ''' <summary>
    ''' ODOMETER is 0, HOURMETER 1 and OTHERMETER 2. The display texts for meters are the
    ''' constPrimaryMeter constants below, which also include a FUEL METER entry with no member
    ''' here.
    ''' </summary>
    Public Enum eTypeMeter
        ODOMETER
        HOURMETER
        OTHERMETER
    End Enum

    ''' <summary>
    ''' Declared As Integer like eCommands; eCurrency is 0 and eYear is 5.
    ''' </summary>
    Public Enum eTypeNumber As Integer
        eCurrency
        eInteger
        eDouble
        ePercent
        eGeneral
        eYear
    End Enum

    '**********************************************************************
    '* modConstants is the location in the reporting module for all the
    '* constant variables. Maybe this can be scaled down in the future,
    '* but I don't care right now.
    '**********************************************************************
    '
    ' key used by Windows in the INI FILE or the REGSTRY
    ' depending on the operating system
    Public Const conAppName As String = "DrabeDexVB.Net - Consolidated Reporting"

    'Keys for the flags in the System constants file
    Public Const conDefaultCompany As String = "[DEFAULT]"
    'defaults for company name and server name
    Public Const conDefaultServer As String = "LOCALHOST"
    'Name of the EXE.
    Public Const conProgEXE As String = "FWConRpt.EXE"
    'Name of the reporting program

    Public Const conUnknownCode As String = "UNKNOWN"
    ' Show that the code wasn't entered

    'Name of the INI file
    Public Const conINIFileName As String = "DrabeDexVB.INI"
    'Subkey used for storing parameters and locations of windows
    Public Const conBrowseWindow As String = "BrowseWindow"
    ''' <summary>
    ''' When one of these names is passed as the window name to modWindowLocation, it becomes part
    ''' of the registry path, for example WindowLocation\DataEntryWindow for window position and
    ''' size.
    ''' </summary>
    Public Const conDataWindow As String = "DataEntryWindow"
    Public Const conReportWindow As String = "ReportWindow"
    'Default value for the SQL string
    Public Const constNone As String = "NONE"
    Public Const constIntTimeOut As Integer = 60
    '
    Public Const typesearchFindFirst As String = "FIND FIRST"
    ''' <summary>
    ''' These are plain strings, so under binary string comparison a match is case-sensitive:
    ''' "Contains" would not equal typesearchContains.
    ''' </summary>
    Public Const typesearchContains As String = "CONTAINS"
    Public Const typesearchExact As String = "EXACT"
    '
    ' Filters conditions
    '
    Public Const filterOpen As String = "OPEN"
    ''' <summary>
    ''' filterOpen and filterClosed have the same text as filterROOpen and filterROClosed below. A
    ''' value read back from storage therefore cannot show whether it came from the general filters
    ''' or the repair order filters.
    ''' </summary>
    Public Const filterPosted As String = "POSTED"
    Public Const filterIssued As String = "ISSUED"
    Public Const filterVoid As String = "VOID"
    Public Const filterClosed As String = "CLOSED"
    Public Const filterActive As String = "ACTIVE"
    Public Const filterNoFilter As String = "NO FILTER"

    'Constants for ButtonName in calls to sub line up buttons
    Public Const cmdPreview As String = "cmdPreview"
    ''' <summary>
    ''' These carry the same names as two eCommands members. Unqualified, cmdPrint and cmdPreview
    ''' resolve to these strings, while the enum values need the eCommands prefix.
    ''' </summary>
    Public Const cmdPrint As String = "cmdPrint"

    'null date
    Public Const conNullDate As String = "12:00:00 AM"
    ''' <summary>
    ''' Same text that Boolean.ToString gives for True and False, so a flag written with CStr or
    ''' ToString can be compared to these directly.
    ''' </summary>
    Public Const constTrue As String = "True"
    Public Const constFalse As String = "False"

    'com object constants

    Public Const constServiceLevel0 As String = "0 - NO OTHER LEVELS INCLUDED"
    ''' <summary>
    ''' The leading digit of each text matches the number in the constant's name, running from
    ''' constServiceLevel0 to constServiceLevel5.
    ''' </summary>
    Public Const constServiceLevel1 As String = "1 - INCLUDES ALL 2 - 5 PM'S"
    Public Const constServiceLevel2 As String = "2 - INCLUDES ALL 3 - 5 PM'S"
    Public Const constServiceLevel3 As String = "3 - INCLUDES ALL 4 & 5 PM'S"
    Public Const constServiceLevel4 As String = "4 - INCLUDES ALL 5 PM'S"
    Public Const constServiceLevel5 As String = "5 - INCLUDED IN LEVEL 1-5 PM'S"

    Public Const constFrequencyEach As String = "EACH"
    Public Const constFrequencyAt As String = "AT"
    Public Const constFrequencyInActive As String = "INACTIVE"

    Public Const constTypeScheduleRegular As String = "REGULAR"
    Public Const constTypeScheduleFloating As String = "FLOATING"

    Public Const constNormalUseON As String = "ROAD"
    Public Const constNormalUseOFF As String = "OFF ROAD"

    Public Const constGallons As String = "GALLONS"
    Public Const constQuarts As String = "QUARTS"

    ''' <summary>
    ''' These are the text counterparts of eTypeMeter plus a fuel meter. HOUR METER and OTHER METER
    ''' contain a space that the enum names lack, so eTypeMeter.HOURMETER.ToString gives HOURMETER,
    ''' which does not equal constPrimaryMeterHour. ODOMETER is the only meter whose enum name and
    ''' text match.
    ''' </summary>
    Public Const constPrimaryMeterOdom As String = "ODOMETER"
    Public Const constPrimaryMeterHour As String = "HOUR METER"
    Public Const constPrimaryMeterOther As String = "OTHER METER"
    Public Const constPrimaryMeterFuel As String = "FUEL METER"

    ''' <summary>
    ''' constFluidTypeNone has the same text as constNone, so NONE can stand for either an empty SQL
    ''' string or no fluid type, depending on where it is read.
    ''' </summary>
    Public Const constFluidTypeFuel As String = "FUEL"
    Public Const constFluidTypeDifferential As String = "DIFFERENTIAL FLUID"
    Public Const constFluidTypeHydraulic As String = "HYDRAULIC FLUID"
    Public Const constFluidTypeMotorOil As String = "MOTOR OIL"
    Public Const constFluidTypeNone As String = "NONE"
    Public Const constFluidTypeOther As String = "OTHER FLUID"
    Public Const constFluidTypeTransmission As String = "TRANSMISSION FLUID"

    ' Inventory Codes
    Public Const constTranPurchaseOrder As String = "PURCHASE ORDER"
    Public Const constTranAdjustment As String = "ADJUSTMENT"
    Public Const constTranReturn As String = "RETURN"
    Public Const constTranSupplies As String = "SUPPLIES"
    Public Const constTranTransferOut As String = "TRANSFER OUT"
    Public Const constTranTransferIn As String = "TRANSFER IN"
    Public Const constTranFluidTicket As String = "FLUID TICKET"
    Public Const constTranRO As String = "REPAIR ORDER"

    ' Filters Repair Orders
    Public Const filterROOpen As String = "OPEN"
    ''' <summary>
    ''' As noted at filterOpen, OPEN and CLOSED repeat the general filter texts, while SUSPENDED and
    ''' CANCELLED appear only among the repair order filters.
    ''' </summary>
    Public Const filterROSuspended As String = "SUSPENDED"
    Public Const filterROClosed As String = "CLOSED"
    Public Const filterROCancelled As String = "CANCELLED"

    ' Tracker Codes
    Public Const trackerCustomer As String = "CUSTOMER"
    Public Const trackerJob As String = "JOB"
    Public Const trackerGarage As String = "GARAGE"
    Public Const trackerMaintenance As String = "MAINTENANCE"
    Public Const trackerOutsideMaintenance As String = "OUTSIDE MAINTENANCE"
    Public Const trackerOther As String = "OTHER"
    Public Const trackerAll As String = "ALL LOCATIONS"

    ' Constants for Months
    Public Const constMonthJanuary As String = "JANUARY"
    ''' <summary>
    ''' Upper-case month names in calendar order from January. Compare them against upper-cased
    ''' input: MonthName(1).ToUpper gives JANUARY only under an English culture.
    ''' </summary>
    Public Const constMonthFebruary As String = "FEBRUARY"
    Public Const constMonthMarch As String = "MARCH"
    Public Const constMonthApril As String = "APRIL"
    Public Const constMonthMay As String = "MAY"
    Public Const constMonthJune As String = "JUNE"
    Public Const constMonthJuly As String = "JULY"
    Public Const constMonthAugust As String = "AUGUST"
    Public Const constMonthSeptember As String = "SEPTEMBER"
    Public Const constMonthOctober As String = "OCTOBER"
    Public Const constMonthNovember As String = "NOVEMBER"
    Public Const constMonthDecember As String = "DECEMBER"

    ' creates constants based on System Constants
    Public Enum eSystemConstants
        ''' <summary>
        ''' Members carry no explicit values, so each one's value is its position, from eAddr1 at 0
        ''' to eMaxMiles at 46. Inserting a member anywhere but the end shifts the value of every
        ''' later setting.
        ''' </summary>
        eAddr1
        eAddr2
        eAddr3
        eBillSat
        eBillSun
        eCheckPMs
        eCompanyName
        eDaysBackup
        eDaysCompact
        eDaysPMCheck
        eBufferDays
        eBufferMiles
        eBufferHours
        eBufferOther
        eBufferGallons
        eWeeksMonthlyRate
        eDaysWeeklyRate
        eHoursDailyRate
        eFaxNumber
        ePhoneNumber
        eBackupDate
        eCompactDate
        ePMCheckDate
        eMonthEndDate
        eSiteCode
        eSiteID
        eTaxInventory
        eTrackerStartTime
        eTrackerStopTime
        eUserField1
        eUserField2
        eUserField3
        eUserField4
        eUserField5
        eUserField6
        eUserField7
        eUserField8
        eUserField9
        eDBVersion
        eRONumber
        eROSort
        eTaxNonStock
        eUseUnitTaxRate
        eFuelOutsidePurchase
        eFuelCostPerUnit
        eCountryCode
        eMaxMiles
    End Enum
    ''' <summary>
    ''' Equals the value of eMaxMiles, the last eSystemConstants member (47 members numbered 0 to
    ''' 46). It is a separate literal, so adding a member to the enum leaves it at 46 until it is
    ''' edited here as well.
    ''' </summary>
    Public Const econstSystemMax As Integer = 46
    '
    ' Names of Database Tables
    Public Const tAdjustmentDetailTable As String = "AdjustmentDetailTable"
    ''' <summary>
    ''' Each t constant holds the literal table name, and the text is what reaches the database.
    ''' Where the constant's name and its text differ, the text is what matters.
    ''' </summary>
    Public Const tAdjustmentHeaderTable As String = "AdjustmentHeaderTable"
    Public Const tAutomatedPurchaseOrder As String = "AutomatedPurchaseOrder"
    Public Const tAssemblyCodeTable As String = "AssemblyCodeTable"
    Public Const tBinShelfCodeTable As String = "BinShelfCodeTable"
    Public Const tCategoryCodeTable As String = "CategoryCodeTable"
    Public Const tClassCodeTable As String = "ClassCodeTable"
    Public Const tComponentCodeTable As String = "ComponentCodeTable"
    Public Const tCostCodeTable As String = "CostCodeTable"
    Public Const tCustomerCodeTable As String = "CustomerCodeTable"
    Public Const tDepartmentCodeTable As String = "DepartmentCodeTable"
    Public Const tEmployeeMasterTable As String = "EmployeeMasterTable"
    Public Const tEmployeeLicenseTable As String = "EmployeeLicenseTable"
    ' FluidTicket
    Public Const tFluidTicketEntryTable As String = "FluidTicketEntryTable"
    Public Const tImportFluidTickets As String = "ImportFluidTickets"
    ' Inventory
    Public Const tInventoryMasterTable As String = "InventoryMasterTable"
    Public Const tInventoryTransactionTable As String = "InventoryTransactionTable"
    Public Const tInvoiceHeaderTable As String = "InvoiceHeaderTable"
    ' Code
    Public Const tJobCodeTable As String = "JobCodeTable"
    ''' <summary>
    ''' The constant is tLicenseCodeTable, but its text is LicenseTypeCodeTable, matching the
    ''' wording of the eLicenseTypeCodeTable member.
    ''' </summary>
    Public Const tLicenseCodeTable As String = "LicenseTypeCodeTable"
    Public Const tLocationCodeTable As String = "LocationCodeTable"
    Public Const tModelCodeTable As String = "ModelCodeTable"
    Public Const tManufacturerCodeTable As String = "ManufacturerCodeTable"
    Public Const tPartCodeTable As String = "PartCodeTable"
    Public Const tPayRollTimeTable As String = "PayRollTimeTable"
    Public Const tPriceLevelTable As String = "PriceLevelTable"
    ' PreTrip
    Public Const tPreTripInspectionTable As String = "PreTripInspectionTable"
    Public Const tPMGroupCodeTable As String = "PMGroupCodeTable"
    Public Const tPMGroupScheduleTable As String = "PMGroupScheduleTable"
    ' PO
    Public Const tPOHeaderTable As String = "POHeaderTable"
    Public Const tPODetailTable As String = "PODetailTable"
    Public Const tPOTransactionTable As String = "POTransactionTable"
    ' Posted Fleuid Ticket Table
    Public Const tPostedFluidTicketTable As String = "PostedFluidTicketTable"
    ' Return
    Public Const tReturnDetailTable As String = "ReturnDetailTable"
    Public Const tReturnHeaderTable As String = "ReturnHeaderTable"
    ' Codes
    Public Const tReasonCodeTable As String = "ReasonCodeTable"
    Public Const tRepairCodeTable As String = "RepairCodeTable"
    Public Const tROHeaderTable As String = "ROHeaderTable"
    Public Const tRODetailTable As String = "RODetailTable"
    Public Const tROLaborTable As String = "ROLaborTable"
    Public Const tROOutsideParts As String = "ROOutsideParts"
    Public Const tROInsideParts As String = "ROInsideParts"
    Public Const tROVendorTable As String = "ROVendorTable"
    ' ReceiveInventory
    Public Const tReceiveInventoryHeaderTable As String = "ReceiveInventoryHeaderTable"
    ' Security
    Public Const tSecurityMasterTable As String = "SecurityCodeTable"
    ''' <summary>
    ''' tSecurityMasterTable, just above, holds SecurityCodeTable rather than a name containing
    ''' Master.
    ''' </summary>
    Public Const tSecurityPermissionTable As String = "SecurityPermissionTable"
    Public Const tSecurityOtherTable As String = "SecurityOtherTable"
    Public Const tSecurityReportsTable As String = "SecurityReportsTable"
    Public Const tSecurityUtilitiesTable As String = "SecurityUtilitiesTable"
    ' Supplies
    Public Const tSystemControlTable As String = "SystemControlTable"
    ''' <summary>
    ''' tSystemControlTable sits under the Supplies heading but names the system control table, not
    ''' a supplies table.
    ''' </summary>
    Public Const tSuppliesHeaderTable As String = "SuppliesHeaderTable"
    Public Const tSuppliesDetailTable As String = "SuppliesDetailTable"
    ' Tank and Fuel
    Public Const tTankCodeTable As String = "TankCodeTable"
    Public Const tTaxCodeTable As String = "TaxCodeTable"
    Public Const tTermsCodeTable As String = "TermsCodeTable"
    ' Tires Definitions
    Public Const tTireDefinitionTable As String = "TireDefinitionCodeTable"
    ''' <summary>
    ''' Like tTireDefinitionTable above, the text inserts Code into the constant's name, giving
    ''' TireManufacturerCodeTable.
    ''' </summary>
    Public Const tTireManufacturerTable As String = "TireManufacturerCodeTable"
    ' Tire Locations
    Public Const tTireLocationTable As String = "TireLocationTable"
    ' Tire Inventory
    Public Const tTireInventoryTable As String = "TireInventoryTable"
    Public Const tTireFlatTable As String = "TireFlatTable"
    Public Const tTireRetreadTable As String = "TireRetreadTable"
    ' TimeTracker
    Public Const tTimeTrackerTable As String = "TimeTrackerTable"
    Public Const tTrackerMasterTable As String = "TrackerMasterTable"
    Public Const tTrackerHistoryTable As String = "TrackerHistoryTable"
    ' Other Codes
    Public Const tTrackerOtherCodeTable As String = "TrackerOtherCodeTable"
    Public Const tTypeFluidCodeTable As String = "TypeFluidCodeTable"
    ' Transfer Tables
    Public Const tTransferDetailTable As String = "TransferDetailTable"
    Public Const tTransferHeaderTable As String = "TransferHeaderTable"
    ' Unit Tables
    Public Const tUnitComponentTable As String = "UnitComponentTable"
    Public Const tUnitMasterTable As String = "UnitMasterTable"
    Public Const tUnitPMScheduleTable As String = "UnitPMScheduleTable"
    Public Const tUnitStatusCodeTable As String = "UnitStatusCodeTable"
    '
    ' New unit tables
    '
    Public Const tUnitLicenseTable As String = "UnitLicenseTable"
    ''' <summary>
    ''' These names parallel eTableLookups members such as eUnitLicenses, eUnitMeters and
    ''' eUnitPictures, but this module links them by naming only and holds no mapping between the
    ''' two.
    ''' </summary>
    Public Const tUnitMeterTable As String = "UnitMeterTable"
    Public Const tUnitPartsTable As String = "UnitPartsTable"
    Public Const tUnitPictureTable As String = "UnitPictureTable"
    Public Const tUnitRecurringChargeTable As String = "UnitRecurringChargeTable"
    Public Const tUnitStatisticsTable As String = "UnitStatisticsTable"
    Public Const tUnitSupplementTable As String = "UnitSupplementTable"
    Public Const tUnitTicklerTable As String = "UnitTicklerTable"

    ' Vendor
    Public Const tVendorCodeTable As String = "VendorCodeTable"

End Module
