''' <summary>
''' Holds the shared constants and enumerations that the rest of the program compares against. These
''' cover application and file names, window names, search and status filter words, PM service level
''' text, and meter, fluid, transaction, tracker and month labels, plus the database table names.
''' Nothing here runs: every value is a compile-time constant, so .NET copies it into each calling
''' project, and changing one means rebuilding those projects. Most string values are uppercase
''' words, so text from elsewhere must be matched in the same case. Enumerations without explicit
''' values number their members from zero in declared order, so inserting or reordering members
''' shifts the numbers of every later member.
''' </summary>
Public Module modConstants

    ''' <summary>
    ''' The same text is passed as a literal application name to every GetSetting and SaveSetting
    ''' call in modWindowLocation. Changing it here alone does not move where those settings are
    ''' kept.
    ''' </summary>
    Public Const conAppName As String = "DrabeDexVB.Net"
	Public Const conDefaultCompany As String = "[DEFAULT]"
    Public Const conDefaultServer As String = "LOCALHOST"
    ''' <summary>
    ''' Executable names are held in uppercase, so comparing them with a file name as it appears
    ''' elsewhere needs a case-insensitive match or ToUpper first.
    ''' </summary>
    Public Const conProgEXE As String = "DRABEDEXVB.EXE"
	Public Const conDemoEXE As String = "NORBEVAN.EXE"
    Public Const conUnknownCode As String = "UNKNOWN"
    Public Const conINIFileName As String = "DrabeDexVB.INI"

	'****************************************************************************************************
	'* LocateModelWindow
	'****************************************************************************************************
	Public Const conBrowseWindow As String = "BrowseWindow"
	Public Const conDataWindow As String = "DataEntryWindow"
	Public Const conReportWindow As String = "ReportWindow"

	Public Const constIntTimeOut As Integer = 60

	''' <summary>
	''' Search modes compared as whole strings. FIND FIRST contains a space, so it must be stored
	''' and matched as one value.
	''' </summary>
	Public Const typesearchFindFirst As String = "FIND FIRST"
	Public Const typesearchContains As String = "CONTAINS"
	Public Const typesearchExact As String = "EXACT"

	''' <summary>
	''' filterOpen and filterClosed hold the same text as filterROOpen and filterROClosed. A saved
	''' value of OPEN or CLOSED on its own therefore cannot show which of the two sets it came from.
	''' </summary>
	Public Const filterOpen As String = "OPEN"
	Public Const filterPosted As String = "POSTED"
	Public Const filterIssued As String = "ISSUED"
	Public Const filterVoid As String = "VOID"
	Public Const filterClosed As String = "CLOSED"
	Public Const filterReceived As String = "RECEIVED"
	Public Const filterActive As String = "ACTIVE"
	''' <summary>
	''' Choosing no filter is stored as the word NO FILTER, so code testing for that choice has to
	''' compare against this constant.
	''' </summary>
	Public Const filterNoFilter As String = "NO FILTER"
	''' <summary>
	''' These string constants share their names with members of eCommands. The bare names
	''' cmdPreview and cmdPrint mean these strings, while the enum members must be written
	''' eCommands.cmdPreview and eCommands.cmdPrint.
	''' </summary>
	Public Const cmdPreview As String = "cmdPreview"
	Public Const cmdPrint As String = "cmdPrint"
    ''' <summary>
    ''' Under a US-style time format, this is the text VB's string conversion gives for a Date whose
    ''' date part is the first day of year 1 and whose time is midnight, as an unassigned Date has.
    ''' </summary>
    Public Const conNullDate As String = "12:00:00 AM"
	''' <summary>
	''' These match Boolean.ToString output, True and False, so a Boolean converted to text can be
	''' compared against them. String comparison is case-sensitive unless the caller asks otherwise.
	''' </summary>
	Public Const constTrue As String = "True"
	Public Const constFalse As String = "False"

	'******
	'* PM Service Level Text
	'******
	Public Const constServiceLevel0 As String = "0 - NO OTHER LEVELS INCLUDED"
	Public Const constServiceLevel1 As String = "1 - INCLUDES ALL 2 - 5 PM'S"
	Public Const constServiceLevel2 As String = "2 - INCLUDES ALL 3 - 5 PM'S"
	Public Const constServiceLevel3 As String = "3 - INCLUDES ALL 4 & 5 PM'S"
	Public Const constServiceLevel4 As String = "4 - INCLUDES ALL 5 PM'S"
	Public Const constServiceLevel5 As String = "5 - INCLUDED IN LEVEL 1-5 PM'S"

	''' <summary>
	''' Frequency and schedule-type words. INACTIVE sits in the same group as EACH and AT, so it is
	''' one of the frequency values.
	''' </summary>
	Public Const constFrequencyEach As String = "EACH"
	Public Const constFrequencyAt As String = "AT"
	Public Const constFrequencyInActive As String = "INACTIVE"
	Public Const constTypeScheduleRegular As String = "REGULAR"
	Public Const constTypeScheduleFloating As String = "FLOATING"

	''' <summary>
	''' OFF ROAD contains ROAD, so a Contains or Like test for ROAD matches both values. Compare
	''' whole strings to tell them apart.
	''' </summary>
	Public Const constNormalUseON As String = "ROAD"
	Public Const constNormalUseOFF As String = "OFF ROAD"

	'**************************************************************************************************************************************************************
	'* Fluid Rate Constants
	'**************************************************************************************************************************************************************
	Public Const constGallons As String = "GALLONS"
	Public Const constQuarts As String = "QUARTS"

	''' <summary>
	''' There are four primary meter labels here, while eTypeMeter below has three members and no
	''' fuel meter, so the two cannot be mapped one to one by position.
	''' </summary>
	Public Const constPrimaryMeterOdom As String = "ODOMETER"
	Public Const constPrimaryMeterHour As String = "HOUR METER"
	Public Const constPrimaryMeterOther As String = "OTHER METER"
	Public Const constPrimaryMeterFuel As String = "FUEL METER"

	''' <summary>
	''' constFluidTypeNone is a stored word, NONE, separate from every real fluid label.
	''' </summary>
	Public Const constFluidTypeFuel As String = "FUEL"
	Public Const constFluidTypeDifferential As String = "DIFFERENTIAL FLUID"
	Public Const constFluidTypeHydraulic As String = "HYDRAULIC FLUID"
	Public Const constFluidTypeMotorOil As String = "MOTOR OIL"
	Public Const constFluidTypeNone As String = "NONE"
	Public Const constFluidTypeOther As String = "OTHER FLUID"
	Public Const constFluidTypeTransmission As String = "TRANSMISSION FLUID"


	''' <summary>
	''' constTranRO holds REPAIR ORDER, so a match must use the full phrase rather than RO.
	''' </summary>
	Public Const constTranPurchaseOrder As String = "PURCHASE ORDER"
	Public Const constTranAdjustment As String = "ADJUSTMENT"
	Public Const constTranReturn As String = "RETURN"
	Public Const constTranSupplies As String = "SUPPLIES"
	Public Const constTranTransferOut As String = "TRANSFER OUT"
	Public Const constTranTransferIn As String = "TRANSFER IN"
	Public Const constTranFluidTicket As String = "FLUID TICKET"
	Public Const constTranQuickReceipt As String = "QUICK RECEIPT"
	Public Const constTranRO As String = "REPAIR ORDER"

	Public Const filterROOpen As String = "OPEN"
	Public Const filterROSuspended As String = "SUSPENDED"
	Public Const filterROClosed As String = "CLOSED"
	Public Const filterROCancelled As String = "CANCELLED"

	''' <summary>
	''' MAINTENANCE is contained in OUTSIDE MAINTENANCE, so partial-text tests for
	''' trackerMaintenance also hit trackerOutsideMaintenance.
	''' </summary>
	Public Const trackerCustomer As String = "CUSTOMER"
	Public Const trackerJob As String = "JOB"
	Public Const trackerGarage As String = "GARAGE"
	Public Const trackerMaintenance As String = "MAINTENANCE"
	Public Const trackerOutsideMaintenance As String = "OUTSIDE MAINTENANCE"
	Public Const trackerOther As String = "OTHER"
	Public Const trackerAll As String = "ALL LOCATIONS"

	''' <summary>
	''' These are full uppercase month names, so comparing them with mixed-case month names needs a
	''' case-insensitive compare or a conversion first.
	''' </summary>
	Public Const constMonthJanuary As String = "JANUARY"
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


	''' <summary>
	''' Number formats with values 0 to 5. The trailing notes give the type each format is carried
	''' in: Integer for eInteger and eYear, Double for the rest.
	''' </summary>
	Public Enum eTypeNumber
		eCurrency     'Double
		eInteger     'Integer
		eDouble     'Double
		ePercent     'Double
		eGeneral     'Double
		eYear     'Integer
	End Enum
	''' <summary>
	''' ODOMETER is 0, HOURMETER 1 and OTHERMETER 2.
	''' </summary>
	Public Enum eTypeMeter
		ODOMETER
		HOURMETER
		OTHERMETER
	End Enum
	''' <summary>
	''' BrowseMode is 0, so an eFormMode variable that has never been assigned reads as BrowseMode.
	''' DisabledMode is 4.
	''' </summary>
	Public Enum eFormMode
		BrowseMode
		EditMode
		AddMode
		ReportMode
		DisabledMode
	End Enum

	''' <summary>
	''' eBackWard is 0 and is the value of an unassigned variable; eValidID is 4.
	''' </summary>
	Public Enum eLookType
		eBackWard
		eForward
		eCode
		eBrowse
		eValidID
	End Enum

	''' <summary>
	''' Values run from 0 (cmdNew) to 15 (cmdLoadSQL) in declared order, so any stored or compared
	''' number depends on that order staying fixed.
	''' </summary>
	Public Enum eCommands
		cmdNew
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
		cmdLoadSQL
	End Enum

	Public Enum eTableLookups
		''' <summary>
		''' Explicit numbers keep each lookup's value fixed whatever the member order.
		''' eContractCodeTable (898740) and eHoseCodeTable (898741) sit in alphabetical position but
		''' carry the highest numbers, so a new member needs an unused value such as 898742.
		''' </summary>
		eAssemblyCodeTable = 898701
		eBinShelfTable = 898702
		eClassCodeTable = 898703
		eCategoryCodeTable = 898704
		eComponentCodeTable = 898705
		eContractCodeTable = 898740
		eCostCodeTable = 898706
		eCustomerCodeTable = 898707
		eDepartmentCodeTable = 898708
		eEmployeeMasterTable = 898709
		eHoseCodeTable = 898741
		eJobCodeTable = 898710
		eLicenseTypeCodeTable = 898711
		eLocationCodeTable = 898712
		eManufacturerCodeTable = 898713
		eModelCodeTable = 898714
		ePartCodeTable = 898715
		ePMGroupCodeTable = 898716
		ePriceLevelTable = 898717
		eReasonCodeTable = 898718
		eRepairCodeTable = 898719
		eTankCodeTable = 898720
		eTaxCodeTable = 898721
		eTermsCodeTable = 898722
		eTireDefinitionTable = 898723
		eTireLocationTable = 898724
		eTireManufacturerTable = 898725
		eTireMasterTable = 898726
		eTrackerOtherCodeTable = 898727
		eTypeFluidCodeTable = 898728
		eUnitStatusCodeTable = 898729
		eVendorCodeTable = 898730
		eUnitMasterTable = 898731
		'Other Tables
		eUnitCharges = 898732
		eUnitComponents = 898733
		eUnitLicenses = 898734
		eUnitMeters = 898735
		eUnitParts = 898736
		eUnitPictures = 898737
		eUnitPMSched = 898738
		eUnitTicklers = 898739
	End Enum
	''' <summary>
	''' Implicit values run from 0 to 46. eAddr1 (0) through eUserField9 (37) are the window
	''' settings, then eDBVersion (38) through eMaxMiles (46).
	''' </summary>
	Public Enum eSystemConstants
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
		'Not In SystemControl Window Constants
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
	''' This equals the value of the last member, eMaxMiles (46), not the member count (47). An
	''' array declared with it as upper bound has indexes 0 to 46, one per member. Adding a member
	''' does not change this constant by itself.
	''' </summary>
	Public Const econstSystemMax As Integer = 46

	''' <summary>
	''' StringCriteria is 0, NumericCriteria 1 and DateCriteria 2.
	''' </summary>
	Public Enum eTypeCriteria
		StringCriteria
		NumericCriteria
		DateCriteria
	End Enum

	''' <summary>
	''' Each value is the stored table name, so a misspelling compiles but names a different table.
	''' </summary>
	Public Const tAdjustmentDetailTable As String = "AdjustmentDetailTable"
	Public Const tAdjustmentHeaderTable As String = "AdjustmentHeaderTable"
	Public Const tAutomatedPurchaseOrder As String = "AutomatedPurchaseOrder"
	Public Const tAssemblyCodeTable As String = "AssemblyCodeTable"
	Public Const tBinShelfCodeTable As String = "BinShelfCodeTable"
	Public Const tCategoryCodeTable As String = "CategoryCodeTable"
	Public Const tClassCodeTable As String = "ClassCodeTable"
	Public Const tComponentCodeTable As String = "ComponentCodeTable"
	Public Const tContractCodeTable As String = "ContractCodeTable"
	Public Const tCostCodeTable As String = "CostCodeTable"
	Public Const tCustomerCodeTable As String = "CustomerCodeTable"
	Public Const tDepartmentCodeTable As String = "DepartmentCodeTable"
	Public Const tEmployeeMasterTable As String = "EmployeeMasterTable"
	Public Const tEmployeeLicenseTable As String = "EmployeeLicenseTable"
	Public Const tFluidTicketEntryTable As String = "FluidTicketEntryTable"
	Public Const tHoseCodeTable As String = "HoseCodeTable"
	Public Const tImportFluidTickets As String = "ImportFluidTickets"
	Public Const tInventoryMasterTable As String = "InventoryMasterTable"
	Public Const tInventoryTransactionTable As String = "InventoryTransactionTable"
	Public Const tInvoiceDetailTable As String = "InvoiceDetailTable"
	Public Const tInvoiceHeaderTable As String = "InvoiceHeaderTable"
	Public Const tJobCodeTable As String = "JobCodeTable"
	''' <summary>
	''' Here the constant name and the value differ: the table is LicenseTypeCodeTable.
	''' </summary>
	Public Const tLicenseCodeTable As String = "LicenseTypeCodeTable"
	Public Const tLocationCodeTable As String = "LocationCodeTable"
	Public Const tModelCodeTable As String = "ModelCodeTable"
	Public Const tManufacturerCodeTable As String = "ManufacturerCodeTable"
	Public Const tPartCodeTable As String = "PartCodeTable"
	Public Const tPayRollTimeTable As String = "PayRollTimeTable"
	Public Const tPriceLevelTable As String = "PriceLevelTable"
	Public Const tPreTripInspectionTable As String = "PreTripInspectionTable"
	Public Const tPMGroupCodeTable As String = "PMGroupCodeTable"
	Public Const tPMGroupScheduleTable As String = "PMGroupScheduleTable"
	Public Const tPOHeaderTable As String = "POHeaderTable"
	Public Const tPODetailTable As String = "PODetailTable"
	Public Const tPOTransactionTable As String = "POTransactionTable"
	Public Const tPostedFluidTicketTable As String = "PostedFluidTicketTable"
	Public Const tReceiveInventoryHeaderTable As String = "ReceiveInventoryHeaderTable"
	Public Const tReceiveInventoryDetailTable As String = "ReceiveInventoryDetailTable"
	Public Const tReceivePOHeaderTable As String = "ReceivePOHeaderTable"
	Public Const tReceivePODetailTable As String = "ReceivePODetailTable"
	Public Const tReturnDetailTable As String = "ReturnDetailTable"
	Public Const tReturnHeaderTable As String = "ReturnHeaderTable"
	Public Const tReasonCodeTable As String = "ReasonCodeTable"
	Public Const tRepairCodeTable As String = "RepairCodeTable"
	Public Const tROHeaderTable As String = "ROHeaderTable"
	Public Const tRODetailTable As String = "RODetailTable"
	Public Const tROLaborTable As String = "ROLaborTable"
	Public Const tROOutsideParts As String = "ROOutsidePartsTable"
	''' <summary>
	''' Inside parts map to ROInventoryPartsTable, and the outside-parts constant above adds a Table
	''' suffix that its name lacks.
	''' </summary>
	Public Const tROInsideParts As String = "ROInventoryPartsTable"
	Public Const tROVendorTable As String = "ROVendorTable"
	''' <summary>
	''' The security master constant holds SecurityCodeTable, not SecurityMasterTable.
	''' </summary>
	Public Const tSecurityMasterTable As String = "SecurityCodeTable"
	Public Const tSecurityPermissionTable As String = "SecurityPermissionTable"
	Public Const tSecurityOtherTable As String = "SecurityOtherTable"
	Public Const tSecurityReportsTable As String = "SecurityReportsTable"
	Public Const tSecurityUtilitiesTable As String = "SecurityUtilitiesTable"
	Public Const tSystemControlTable As String = "SystemControlTable"
	Public Const tSuppliesHeaderTable As String = "SuppliesHeaderTable"
	Public Const tSuppliesDetailTable As String = "SuppliesDetailTable"
	Public Const tTankCodeTable As String = "TankCodeTable"
	Public Const tTaxCodeTable As String = "TaxCodeTable"
	Public Const tTermsCodeTable As String = "TermsCodeTable"
	''' <summary>
	''' The tire definition and manufacturer table names both include Code, which their constant
	''' names leave out.
	''' </summary>
	Public Const tTireDefinitionTable As String = "TireDefinitionCodeTable"
	Public Const tTireManufacturerTable As String = "TireManufacturerCodeTable"
	Public Const tTireLocationTable As String = "TireLocationTable"
	Public Const tTireInventoryTable As String = "TireInventoryTable"
	Public Const tTireFlatTable As String = "TireFlatTable"
	Public Const tTireRetreadTable As String = "TireRetreadTable"
	Public Const tTimeTrackerTable As String = "TimeTrackerTable"
	Public Const tTrackerMasterTable As String = "TrackerMasterTable"
	Public Const tTrackerHistoryTable As String = "TrackerHistoryTable"
	Public Const tTrackerOtherCodeTable As String = "TrackerOtherCodeTable"
	Public Const tTypeFluidCodeTable As String = "TypeFluidCodeTable"
	Public Const tTransferDetailTable As String = "TransferDetailTable"
	Public Const tTransferHeaderTable As String = "TransferHeaderTable"
	Public Const tUnitComponentTable As String = "UnitComponentTable"
	Public Const tUnitMasterTable As String = "UnitMasterTable"
	Public Const tUnitPMScheduleTable As String = "UnitPMScheduleTable"
	Public Const tUnitStatusCodeTable As String = "UnitStatusCodeTable"
	Public Const tUnitLicenseTable As String = "UnitLicenseTable"
	Public Const tUnitMeterTable As String = "UnitMeterTable"
	Public Const tUnitPartsTable As String = "UnitPartsTable"
	Public Const tUnitPictureTable As String = "UnitPictureTable"
	Public Const tUnitRecurringChargeTable As String = "UnitRecurringChargeTable"
	Public Const tUnitStatisticsTable As String = "UnitStatisticsTable"
	Public Const tUnitTicklerTable As String = "UnitTicklerTable"
	Public Const tVendorCodeTable As String = "VendorCodeTable"
	''' <summary>
	''' This is one of three values without a Table suffix, along with AutomatedPurchaseOrder and
	''' ImportFluidTickets.
	''' </summary>
	Public Const tVendorPartsHistory As String = "VendorPartsHistory"
End Module
