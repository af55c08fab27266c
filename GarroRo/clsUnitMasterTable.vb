''' <summary>
''' Data access for UnitMasterTable. The public fld* fields mirror the current row: GetCurrentRow
''' fills them from drCurrentRow, and SaveCurrentRow copies them back. The base class builds the
''' adapter commands from the Create*Command overrides below. Units are listed only through the
''' inner joins in GetBasicSelectCommand, so a unit shows up in a list only when every joined code
''' row exists.
''' </summary>
Public Class clsUnitMasterTable
    Inherits clsTableStandard
#Region " SQL Sort Order Constants "

    ''' <summary>
    ''' These strings are shown as sort choices and compared as they stand in CreateSelectCommand.
    ''' Each value must stay identical in both places.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    ''' <summary>
    ''' DEPARTMENT CODE makes CreateSelectCommand sort by DepartmentCodeTable.DepartmentCode and
    ''' then by UnitCode, and applies the search criteria to that department code instead of to a
    ''' column of UnitMasterTable. The value reaches the query through the INNER JOIN on
    ''' DepartmentID, so the text compared is the code string shown in the grid, not the numeric
    ''' DepartmentID stored on the unit.
    ''' </summary>
    Public Const sortDepartmentCode As String = "DEPARTMENT CODE"
    ''' <summary>
    ''' EMPLOYEE CODE sends the sort and the search to EmployeeMasterTable.EmployeeCode. It is the
    ''' one joined table here whose name does not end in CodeTable. Criteria are compared with the
    ''' employee's code text, so typing a numeric EmployeeID finds a unit only when some employee
    ''' code happens to read the same.
    ''' </summary>
    Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
    ''' <summary>
    ''' CUSTOMER CODE searches CustomerCodeTable.CustomerCode. With FIND FIRST and criteria "C100",
    ''' every unit whose customer code sorts at or after "C100" is listed. Units are grouped by
    ''' customer code and ordered by UnitCode within each customer.
    ''' </summary>
    Public Const sortCustomerCode As String = "CUSTOMER CODE"
    ''' <summary>
    ''' LOCATION CODE searches LocationCodeTable.LocationCode, reached through the LocationID join.
    ''' Units that share a location are ordered by UnitCode.
    ''' </summary>
    Public Const sortLocationCode As String = "LOCATION CODE"
    ''' <summary>
    ''' MODEL CODE searches ModelCodeTable.ModelCode. ModelYear is a separate column of
    ''' UnitMasterTable and plays no part in this sort or its search.
    ''' </summary>
    Public Const sortModelCode As String = "MODEL CODE"
    ''' <summary>
    ''' CLASS CODE searches ClassCodeTable.ClassCode, reached through the ClassID join. Units in the
    ''' same class come out in UnitCode order.
    ''' </summary>
    Public Const sortClassCode As String = "CLASS CODE"
    ''' <summary>
    ''' MANUFACTURER CODE searches ManufacturerCodeTable.ManufacturerCode. The join uses the
    ''' ManufacturerID stored on the unit itself, not anything taken from the unit's model row.
    ''' </summary>
    Public Const sortManufacturerCode As String = "MANUFACTURER CODE"
    ''' <summary>
    ''' VIN NUMBER is the only sort choice apart from the default that searches a column of
    ''' UnitMasterTable itself instead of a joined code.
    ''' </summary>
    Public Const sortVINNumber As String = "VIN NUMBER"

#End Region
#Region " Class Level Variable Declarations "

    ''' <summary>
    ''' Space(0) is an empty string. These initial values apply only before the first GetCurrentRow;
    ''' a new row gets its defaults from the Else branch there.
    ''' </summary>
    Public fldIntUnitID As Integer = 0
    ''' <summary>
    ''' Holds UnitCode, the text that the default sort and all three code lookups compare. The
    ''' insert, update and delete parameters carry it as VarChar 12. GetCurrentRow fills it even
    ''' during a lookup, and AddCodeFromLookup overwrites it and nothing else.
    ''' </summary>
    Public fldStrUnitCode As String = Space(0)
    ''' <summary>
    ''' Mirrors the Active bit. An inactive unit is skipped by CreateLookForward, CreateLookBackward
    ''' and CreateLookCode, and the ACTIVE filter drops it from lists. CreateLookID still finds it
    ''' by number.
    ''' </summary>
    Public fldB_Active As Boolean = True
    ''' <summary>
    ''' Saved to VINNumber, which every command sends as VarChar 45. The VIN NUMBER sort and its
    ''' three search forms compare this column directly.
    ''' </summary>
    Public fldStrVinNumber As String = Space(0)
    ''' <summary>
    ''' CompanyOwned starts True both here and in the new-row branch of GetCurrentRow. The grid
    ''' shows it as a read-only check box.
    ''' </summary>
    Public fldBCompanyOwned As Boolean = True
    ''' <summary>
    ''' Status foreign key. The status join is INNER, so the unit appears in lists only while
    ''' UnitStatusCodeTable holds this ID. New rows get 1 from GetCurrentRow, not the 0 given here.
    ''' </summary>
    Public fldIntUnitStatusID As Integer = 0
    ''' <summary>
    ''' Display copy of the joined UnitStatusCode. SaveCurrentRow never writes any of the
    ''' fldStr*Code fields. They change only when GetCurrentRow reads a filled row, such as the row
    ''' returned after an insert or update. Editing a code field alone and saving leaves the stored
    ''' UnitStatusID as it was.
    ''' </summary>
    Public fldStrUnitStatusCode As String = Space(0)
    Public fldIntModelID As Integer = 0
    Public fldStrModelCode As String = Space(0)
    ''' <summary>
    ''' ModelYear travels as VarChar 4, so a value such as "2005A" is sent as "2005". GetCurrentRow
    ''' reads it with CStr, which throws InvalidCastException if the column holds DBNull.
    ''' </summary>
    Public fldStrModelYear As String = Space(0)
    ''' <summary>
    ''' Manufacturer ID kept on the unit apart from ModelID. The manufacturer join reads this value,
    ''' so a unit's manufacturer and its model's maker are stored separately.
    ''' </summary>
    Public fldIntManufacturerID As Integer = 0
    Public fldStrManufacturerCode As String = Space(0)
    Public fldIntClassID As Integer = 0
    Public fldStrClassCode As String = Space(0)
    Public fldIntDepartmentID As Integer = 0
    Public fldStrDepartmentCode As String = Space(0)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    ''' <summary>
    ''' PM group of the unit, joined INNER to PMGroupCodeTable. CreatePMSchedule takes a PM group ID
    ''' as its own argument and copies that group's schedule rows into UnitPMScheduleTable for a
    ''' unit.
    ''' </summary>
    Public fldIntPMGroupID As Integer = 0
    Public fldStrPMGroupCode As String = Space(0)
    Public fldIntEmployeeID As Integer = 0
    Public fldStrEmployeeCode As String = Space(0)
    Public fldIntTaxID As Integer = 0
    Public fldStrTaxCode As String = Space(0)
    Public fldIntCustomerID As Integer = 0
    Public fldStrCustomerCode As String = Space(0)
    ''' <summary>
    ''' Fluid type foreign key, joined INNER to TypeFluidCodeTable. A new unit starts with 1.
    ''' </summary>
    Public fldIntTypeFluidID As Integer = 0
    Public fldStrTypeFluidCode As String = Space(0)
    ''' <summary>
    ''' OnOffRoadUse is sent as VarChar 8. New units start as "ROAD", and the grid shows this column
    ''' under the header "Normal Use".
    ''' </summary>
    Public fldStrOnOffRoadUse As String = Space(0)
    ''' <summary>
    ''' Fuel card text, VarChar 15 in every command. A 16-character card number would be stored as
    ''' its first 15 characters.
    ''' </summary>
    Public fldStrFuelCard As String = Space(0)
    ''' <summary>
    ''' Contract foreign key. The ContractCodeTable join is INNER like the others, and new units
    ''' start with 1.
    ''' </summary>
    Public fldIntContractID As Integer = 0
    Public fldStrContractCode As String = Space(0)
    ''' <summary>
    ''' Bit flag that is True on a new unit. It appears read-only as the last column the grid style
    ''' adds.
    ''' </summary>
    Public fldBFuelTaxReport As Boolean = True
    ''' <summary>
    ''' Names the primary meter and is sent as VarChar 11. New units start with "ODOMETER".
    ''' </summary>
    Public fldStrPrimaryMeter As String = Space(0)
    ''' <summary>
    ''' Meter IDs default to 1, matching the new-row defaults in GetCurrentRow.
    ''' </summary>
    Public fldIntOdometerID As Integer = 1
    ''' <summary>
    ''' Nothing for a DateTime is DateTime.MinValue, not a null. SaveCurrentRow tests for it on the
    ''' five optional dates and writes DBNull in its place.
    ''' </summary>
    Public fldDOdometerDate As DateTime = Nothing
    ''' <summary>
    ''' Last odometer reading held as Single. It is widened to Double in the DataTable and sent as
    ''' Money. A Single of 0.1 widens to 0.100000001490116 and is stored as 0.1000.
    ''' </summary>
    Public fldSngLastOdometer As Single = 0
    ''' <summary>
    ''' The hour meter ID, like the other three meter IDs, is written and compared but never joined
    ''' in GetBasicSelectCommand. Its value therefore has no effect on whether the unit is listed.
    ''' </summary>
    Public fldIntHourMeterID As Integer = 1
    Public fldDHourMeterDate As DateTime = Nothing
    Public fldSngLastHourMeter As Single = 0
    Public fldIntFuelMeterID As Integer = 1
    Public fldDFuelMeterDate As DateTime = Nothing
    Public fldSngLastFuelMeter As Single = 0
    Public fldIntOtherMeterID As Integer = 1
    Public fldDOtherMeterDate As DateTime = Nothing
    Public fldSngLastOtherMeter As Single = 0
    Public fldStrTitleState As String = Space(0)
    Public fldStrTitleNumber As String = Space(0)
    ''' <summary>
    ''' Term is an Int parameter. GetCurrentRow reads it with CInt, which throws on a stored NULL.
    ''' </summary>
    Public fldIntTerm As Integer = 0
    ''' <summary>
    ''' One of the five optional dates. Nothing means no date. SaveCurrentRow writes DBNull for it,
    ''' and GetCurrentRow turns DBNull back into Nothing.
    ''' </summary>
    Public fldDatePurchaseDate As DateTime = Nothing
    Public fldSngPurchaseCost As Single = 0
    Public fldSngResidualValue As Single = 0
    Public fldSngPayment As Single = 0
    ''' <summary>
    ''' Leased bit, False on a new unit. Like every stored column except Notes, it takes part in the
    ''' concurrency match of update and delete.
    ''' </summary>
    Public fldBLeased As Boolean = False
    ''' <summary>
    ''' Integer here, Double in the DataTable and Int in the parameters. When GetCurrentRow reads
    ''' it, CInt rounds a fractional Double to the nearest whole number and ties go to the even one,
    ''' so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public fldIntOriginalOdometer As Integer = 0
    ''' <summary>
    ''' Dealer foreign key, joined to VendorCodeTable and read back as DealerCode. The same vendor
    ''' table also supplies the insurer through InsuranceID.
    ''' </summary>
    Public fldIntDealerID As Integer = 0
    Public fldStrDealerCode As String = Space(0)
    Public fldDateSaleDate As DateTime = Nothing
    Public fldSngSalePrice As Single = 0
    Public fldSngMarketValue As Single = 0
    ''' <summary>
    ''' Insurer foreign key, joined through the VendorCodeTable1 alias and read back as
    ''' InsuranceCode. The dealer and the insurer may point at the same vendor row, and on a new
    ''' unit both start at 1.
    ''' </summary>
    Public fldIntInsuranceID As Integer = 0
    Public fldStrInsuranceCode As String = Space(0)
    Public fldStrInsurancePolicy As String = Space(0)
    Public fldDateInsuranceExpiration As DateTime = Nothing
    Public fldSngInsuranceAmount As Single = 0
    ''' <summary>
    ''' Weights and axle loads are Integer fields, Double DataTable columns and Int parameters.
    ''' GetCurrentRow reads them with CInt, so a fractional stored value is rounded with ties to
    ''' even.
    ''' </summary>
    Public fldIntGrossVehicleWeight As Integer = 0
    Public fldIntNetVehicleWeight As Integer = 0
    ''' <summary>
    ''' The unit dimensions are Single here, Double in the DataTable and Decimal with precision 9
    ''' and scale 2 in every command. A Single of 8.6 widens to 8.60000038146973 and is sent as
    ''' 8.60.
    ''' </summary>
    Public fldSngUnitHeight As Single = 0
    Public fldSngUnitWidth As Single = 0
    Public fldSngUnitLength As Single = 0
    Public fldIntGVWFrontAxle As Integer = 0
    Public fldIntGVWRearAxle As Integer = 0
    ''' <summary>
    ''' Front tire definition ID, joined to TireDefinitionCodeTable and read back as
    ''' FrontTireDefinitionCode. The rear ID uses the second alias, TireDefinitionCodeTable1.
    ''' </summary>
    Public fldIntFrontTireDefinitionID As Integer = 0
    Public fldStrFrontTireDefinitionCode As String = Space(0)
    Public fldIntRearTireDefinitionID As Integer = 0
    Public fldStrRearTireDefinitionCode As String = Space(0)
    ''' <summary>
    ''' Optional warranty end date, written as DBNull while the field holds Nothing. Its companion
    ''' mile and hour limits are plain integers that default to 0 and are never null.
    ''' </summary>
    Public fldDateWarrantyEndDate As DateTime = Nothing
    Public fldIntWarrantyEndMile As Integer = 0
    Public fldIntWarrantyEndHour As Integer = 0
    Public fldDateExtendedWarrantyEndDate As DateTime = Nothing
    Public fldIntExtendedWarrantyEndMile As Integer = 0
    Public fldIntExtendedWarrantyEndHour As Integer = 0
    ''' <summary>
    ''' User-defined text fields one to nine all travel as VarChar 45. GetCurrentRow reads each with
    ''' CStr, so a stored NULL in any of them makes the read throw.
    ''' </summary>
    Public fldStrUserDefined1 As String = Space(0)
    Public fldStrUserDefined2 As String = Space(0)
    Public fldStrUserDefined3 As String = Space(0)
    Public fldStrUserDefined4 As String = Space(0)
    Public fldStrUserDefined5 As String = Space(0)
    Public fldStrUserDefined6 As String = Space(0)
    Public fldStrUserDefined7 As String = Space(0)
    Public fldStrUserDefined8 As String = Space(0)
    Public fldStrUserDefined9 As String = Space(0)
    Public fldStrNotes As String = Space(0)

#End Region


     ''' <summary>
     ''' Column order matters. UnitID must stay first and UnitCode second, because GetCurrentRow
     ''' tests Item(1) to decide whether the row is new. The joined code columns such as
     ''' UnitStatusCode and ModelCode are not declared here. The DataAdapter adds them on fill under
     ''' its default MissingSchemaAction.Add, and the grid columns in SetDataGrid rely on them.
     ''' </summary>
     Protected Overrides Sub CreateTable()
        ' Each Add creates a DataColumn that allows DBNull by default. The table itself therefore
        ' accepts nulls that the conversions in GetCurrentRow would later reject. The types set
        ' here decide how assigned values are converted: a Single written into a Double column is
        ' widened, and an Integer written into a Double column becomes a whole-number Double.
        With dtMaster.Columns
            ' UnitID is the identity key. SaveCurrentRow never writes it, so a row added in the
            ' client keeps DBNull here until the insert's read-back supplies the value the server
            ' generated.
            .Add("UnitID", Type.GetType("System.Int32"))
            ' Column index 1, the one GetCurrentRow tests. SaveCurrentRow always writes UnitCode,
            ' even as an empty string. Once a row has been saved through this class, it no longer
            ' counts as new, even before the database has seen it.
            .Add("UnitCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("CompanyOwned", Type.GetType("System.Boolean"))
            .Add("VINNumber", Type.GetType("System.String"))
            .Add("UnitStatusID", Type.GetType("System.Int32"))
            .Add("ModelID", Type.GetType("System.Int32"))
            .Add("ModelYear", Type.GetType("System.String"))
            .Add("ManufacturerID", Type.GetType("System.Int32"))
            .Add("ClassID", Type.GetType("System.Int32"))
            .Add("DepartmentID", Type.GetType("System.Int32"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("PMGroupID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("TaxID", Type.GetType("System.Int32"))
            .Add("OnOffRoadUse", Type.GetType("System.String"))
            .Add("FuelCard", Type.GetType("System.String"))
            .Add("ContractID", Type.GetType("System.Int32"))
            .Add("TypeFluidID", Type.GetType("System.Int32"))
            ' Boolean columns such as FuelTaxReport hold the field value as True or False, and the
            ' Bit parameters send these as 1 or 0.
            .Add("FuelTaxReport", Type.GetType("System.Boolean"))
            .Add("PrimaryMeter", Type.GetType("System.String"))
            .Add("OdometerID", Type.GetType("System.Int32"))
            .Add("OdometerDate", Type.GetType("System.DateTime"))
            ' Meter readings and money values are Double here but travel as Money parameters,
            ' which keep four decimal places. A reading of 1234.56789 is sent as 1234.5679.
            .Add("LastOdometer", Type.GetType("System.Double"))
            .Add("HourMeterID", Type.GetType("System.Int32"))
            .Add("HourMeterDate", Type.GetType("System.DateTime"))
            .Add("LastHourMeter", Type.GetType("System.Double"))
            .Add("FuelMeterID", Type.GetType("System.Int32"))
            .Add("FuelMeterDate", Type.GetType("System.DateTime"))
            .Add("LastFuelMeter", Type.GetType("System.Double"))
            .Add("OtherMeterID", Type.GetType("System.Int32"))
            .Add("OtherMeterDate", Type.GetType("System.DateTime"))
            .Add("LastOtherMeter", Type.GetType("System.Double"))
            .Add("CustomerID", Type.GetType("System.Int32"))
            .Add("TitleState", Type.GetType("System.String"))
            .Add("TitleNumber", Type.GetType("System.String"))
            .Add("Term", Type.GetType("System.Int32"))
            .Add("PurchaseDate", Type.GetType("System.DateTime"))
            .Add("PurchaseCost", Type.GetType("System.Double"))
            .Add("ResidualValue", Type.GetType("System.Double"))
            .Add("Payment", Type.GetType("System.Double"))
            .Add("Leased", Type.GetType("System.Boolean"))
            ' Several column types here differ from the parameter types, for example this Double
            ' column sent as an Int parameter. The value is converted to the parameter type when
            ' the adapter runs the command, for both the Current and the Original version.
            .Add("OriginalOdometer", Type.GetType("System.Double"))
            .Add("DealerID", Type.GetType("System.Int32"))
            .Add("SaleDate", Type.GetType("System.DateTime"))
            .Add("SalePrice", Type.GetType("System.Double"))
            .Add("MarketValue", Type.GetType("System.Double"))
            .Add("InsuranceID", Type.GetType("System.Int32"))
            .Add("InsurancePolicy", Type.GetType("System.String"))
            .Add("InsuranceExpiration", Type.GetType("System.DateTime"))
            .Add("InsuranceAmount", Type.GetType("System.Double"))
            .Add("GrossVehicleWeight", Type.GetType("System.Double"))
            .Add("NetVehicleWeight", Type.GetType("System.Double"))
            ' Dimensions arrive from Single fields. The Double stored here is what the Decimal
            ' parameters later round to two places.
            .Add("UnitHeight", Type.GetType("System.Double"))
            .Add("UnitWidth", Type.GetType("System.Double"))
            .Add("UnitLength", Type.GetType("System.Double"))
            .Add("GVWFrontAxle", Type.GetType("System.Double"))
            .Add("GVWRearAxle", Type.GetType("System.Double"))
            .Add("FrontTireDefinitionID", Type.GetType("System.Int32"))
            .Add("RearTireDefinitionID", Type.GetType("System.Int32"))
            .Add("WarrantyEndDate", Type.GetType("System.DateTime"))
            .Add("WarrantyEndMile", Type.GetType("System.Double"))
            .Add("WarrantyEndHour", Type.GetType("System.Double"))
            .Add("ExtendedWarrantyEndDate", Type.GetType("System.DateTime"))
            .Add("ExtendedWarrantyEndMile", Type.GetType("System.Double"))
            .Add("ExtendedWarrantyEndHour", Type.GetType("System.Double"))
            .Add("UserDefined1", Type.GetType("System.String"))
            .Add("UserDefined2", Type.GetType("System.String"))
            .Add("UserDefined3", Type.GetType("System.String"))
            .Add("UserDefined4", Type.GetType("System.String"))
            .Add("UserDefined5", Type.GetType("System.String"))
            .Add("UserDefined6", Type.GetType("System.String"))
            .Add("UserDefined7", Type.GetType("System.String"))
            .Add("UserDefined8", Type.GetType("System.String"))
            .Add("UserDefined9", Type.GetType("System.String"))
            .Add("Notes", Type.GetType("System.String"))
            ' SystemID comes last in the list. SaveCurrentRow stamps it, and every list query and
            ' lookup filters on it.
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        ' The table name must match the MappingName set in SetDataGrid for the grid style to
        ' apply.
        dtMaster.TableName = "UnitMasterTable"
        ' A DataTable can belong to only one DataSet, and table names within a DataSet must be
        ' unique. Running this a second time on the same dtMaster, or adding a second table named
        ' UnitMasterTable to dsMaster1, throws.
        dsMaster1.Tables.Add(dtMaster)
     End Sub

    ''' <summary>
    ''' Shared select list and joins. It is the basis of the search list and of the rows read back
    ''' after insert and update. All joins are INNER. A unit whose status, model, manufacturer,
    ''' department, location, class, contract, PM group, employee, tax, fluid type, customer,
    ''' dealer, insurer, or front or rear tire ID has no matching row drops out of every result. The
    ''' aliases DealerCode, InsuranceCode, FrontTireDefinitionCode and RearTireDefinitionCode must
    ''' keep these names, because GetCurrentRow reads them. VendorCodeTable and
    ''' TireDefinitionCodeTable each appear twice, so the second join of each needs its own alias.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The select list ends without a WHERE, so every caller appends one. CreateSelectCommand
        ' adds the search, filter and SystemID conditions, and the insert and update append a
        ' WHERE on UnitID. TOP is built from intMaxRecords at the moment of the call. With
        ' intMaxRecords = 50 the text begins "SELECT TOP 50 UnitMasterTable.SystemID". The
        ' read-back after a save also carries TOP but matches a single UnitID.
        Return "SELECT TOP " & intMaxRecords.ToString &
         " UnitMasterTable.SystemID" &
         ", UnitMasterTable.UnitID" &
         ", UnitMasterTable.UnitCode" &
         ", UnitMasterTable.Active" &
         ", UnitMasterTable.CompanyOwned" &
         ", UnitMasterTable.VINNumber" &
         ", UnitMasterTable.UnitStatusID" &
         ", UnitMasterTable.ModelID" &
         ", UnitMasterTable.ModelYear" &
         ", UnitMasterTable.ManufacturerID" &
         ", UnitMasterTable.DepartmentID" &
         ", UnitMasterTable.LocationID" &
         ", UnitMasterTable.ClassID" &
         ", UnitMasterTable.PMGroupID" &
         ", UnitMasterTable.EmployeeID" &
         ", UnitMasterTable.TaxID" &
         ", UnitMasterTable.CustomerID" &
         ", UnitMasterTable.OnOffRoadUse" &
         ", UnitMasterTable.FuelCard" &
         ", UnitMasterTable.ContractID" &
         ", UnitMasterTable.TypeFluidID" &
         ", UnitMasterTable.FuelTaxReport" &
         ", UnitMasterTable.PrimaryMeter" &
         ", UnitMasterTable.OdometerID" &
         ", UnitMasterTable.OdometerDate" &
         ", UnitMasterTable.LastOdometer" &
         ", UnitMasterTable.HourMeterID" &
         ", UnitMasterTable.HourMeterDate" &
         ", UnitMasterTable.LastHourMeter" &
         ", UnitMasterTable.FuelMeterID" &
         ", UnitMasterTable.FuelMeterDate" &
         ", UnitMasterTable.LastFuelMeter" &
         ", UnitMasterTable.OtherMeterID" &
         ", UnitMasterTable.OtherMeterDate" &
         ", UnitMasterTable.LastOtherMeter" &
         ", UnitMasterTable.TitleState" &
         ", UnitMasterTable.TitleNumber" &
         ", UnitMasterTable.PurchaseDate" &
         ", UnitMasterTable.PurchaseCost" &
         ", UnitMasterTable.ResidualValue" &
         ", UnitMasterTable.Payment" &
         ", UnitMasterTable.Leased" &
         ", UnitMasterTable.Term" &
         ", UnitMasterTable.OriginalOdometer" &
         ", UnitMasterTable.DealerID" &
         ", UnitMasterTable.SaleDate" &
         ", UnitMasterTable.SalePrice" &
         ", UnitMasterTable.MarketValue" &
         ", UnitMasterTable.InsuranceID" &
         ", UnitMasterTable.InsurancePolicy" &
         ", UnitMasterTable.InsuranceExpiration" &
         ", UnitMasterTable.InsuranceAmount" &
         ", UnitMasterTable.GrossVehicleWeight" &
         ", UnitMasterTable.NetVehicleWeight" &
         ", UnitMasterTable.UnitHeight" &
         ", UnitMasterTable.UnitWidth" &
         ", UnitMasterTable.UnitLength" &
         ", UnitMasterTable.GVWFrontAxle" &
         ", UnitMasterTable.GVWRearAxle" &
         ", UnitMasterTable.FrontTireDefinitionID" &
         ", UnitMasterTable.RearTireDefinitionID" &
         ", UnitMasterTable.WarrantyEndDate" &
         ", UnitMasterTable.WarrantyEndMile" &
         ", UnitMasterTable.WarrantyEndHour" &
         ", UnitMasterTable.ExtendedWarrantyEndDate" &
         ", UnitMasterTable.ExtendedWarrantyEndMile" &
         ", UnitMasterTable.ExtendedWarrantyEndHour" &
         ", UnitMasterTable.UserDefined1" &
         ", UnitMasterTable.UserDefined2" &
         ", UnitMasterTable.UserDefined3" &
         ", UnitMasterTable.UserDefined4" &
         ", UnitMasterTable.UserDefined5" &
         ", UnitMasterTable.UserDefined6" &
         ", UnitMasterTable.UserDefined7" &
         ", UnitMasterTable.UserDefined8" &
         ", UnitMasterTable.UserDefined9" &
         ", UnitMasterTable.Notes" &
         ", UnitStatusCodeTable.UnitStatusCode" &
         ", UnitStatusCodeTable.ActivePMs" &
         ", ModelCodeTable.ModelCode" &
         ", ManufacturerCodeTable.ManufacturerCode" &
         ", DepartmentCodeTable.DepartmentCode" &
         ", EmployeeMasterTable.EmployeeCode" &
         ", LocationCodeTable.LocationCode" &
         ", ClassCodeTable.ClassCode" &
         ", ContractCodeTable.ContractCode" &
         ", PMGroupCodeTable.PMGroupCode" &
         ", CustomerCodeTable.CustomerCode" &
         ", TaxCodeTable.TaxCode" &
         ", TypeFluidCodeTable.TypeFluidCode" &
         ", VendorCodeTable.VendorCode AS DealerCode" &
         ", VendorCodeTable1.VendorCode AS InsuranceCode" &
         ", TireDefinitionCodeTable.TireDefinitionCode AS FrontTireDefinitionCode" &
         ", TireDefinitionCodeTable1.TireDefinitionCode AS RearTireDefinitionCode" &
         " FROM UnitMasterTable " &
         "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID  " &
         "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " &
         "INNER JOIN ManufacturerCodeTable ON UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID " &
         "INNER JOIN DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID  " &
         "INNER JOIN LocationCodeTable ON UnitMasterTable.LocationID = LocationCodeTable.LocationID " &
         "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " &
         "INNER JOIN ContractCodeTable ON UnitMasterTable.ContractID = ContractCodeTable.ContractID " &
         "INNER JOIN PMGroupCodeTable ON UnitMasterTable.PMGroupID = PMGroupCodeTable.PMGroupID " &
         "INNER JOIN EmployeeMasterTable ON UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID " &
         "INNER JOIN TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID " &
         "INNER JOIN TypeFluidCodeTable ON UnitMasterTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " &
         "INNER JOIN CustomerCodeTable ON UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " &
         "INNER JOIN VendorCodeTable ON UnitMasterTable.DealerID = VendorCodeTable.VendorID " &
         "INNER JOIN VendorCodeTable AS VendorCodeTable1 ON UnitMasterTable.InsuranceID = VendorCodeTable1.VendorID  " &
         "INNER JOIN TireDefinitionCodeTable ON UnitMasterTable.FrontTireDefinitionID = TireDefinitionCodeTable.TireDefinitionID " &
         "INNER JOIN TireDefinitionCodeTable AS TireDefinitionCodeTable1 ON UnitMasterTable.RearTireDefinitionID = TireDefinitionCodeTable1.TireDefinitionID "
     End Function

    ''' <summary>
    ''' Builds the command the DataAdapter runs for each row whose RowState is Deleted. The
    ''' parameters only name source columns, and the values are pulled from each row at update time.
    ''' SqlClient binds parameters by name, so the order of these Adds need not follow the order of
    ''' the placeholders in the text.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' Every Original_ parameter reads DataRowVersion.Original, the value the row had when
            ' it was filled or last accepted, not the edited value. Each one must line up by name
            ' with a placeholder in the WHERE text below.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "SystemID", System.Data.DataRowVersion.Original, Nothing))
            ' SystemID and UnitID identify the row. All the remaining conditions exist for the
            ' concurrency check.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "UnitID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ClassID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ClassID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ContractID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ContractID", System.Data.DataRowVersion.Original, Nothing))
            ' Bit parameters take the Boolean row value and send True as 1 and False as 0.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CompanyOwned", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "CompanyOwned", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Active", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "Active", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CustomerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "CustomerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DealerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "DealerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DepartmentID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "DepartmentID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EmployeeID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "EmployeeID", System.Data.DataRowVersion.Original, Nothing))
            ' For the six nullable dates, a DBNull original is sent as SQL NULL and satisfies the
            ' IS NULL branch. A real original date must match exactly, time part included.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ExtendedWarrantyEndDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "ExtendedWarrantyEndDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ExtendedWarrantyEndHour", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ExtendedWarrantyEndHour", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ExtendedWarrantyEndMile", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ExtendedWarrantyEndMile", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FrontTireDefinitionID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "FrontTireDefinitionID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelCard", System.Data.SqlDbType.VarChar, 15, System.Data.ParameterDirection.Input, False, 0, 0, "FuelCard", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelTaxReport", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "FuelTaxReport", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_GVWFrontAxle", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "GVWFrontAxle", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_GVWRearAxle", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "GVWRearAxle", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_GrossVehicleWeight", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "GrossVehicleWeight", System.Data.DataRowVersion.Original, Nothing))
            ' Money originals carry four decimal places. The value compared is the Double the fill
            ' brought back from a Money column, so it matches the stored amount.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_InsuranceAmount", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "InsuranceAmount", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_InsuranceExpiration", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "InsuranceExpiration", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_InsuranceID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "InsuranceID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_InsurancePolicy", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, 0, 0, "InsurancePolicy", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Leased", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "Leased", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LocationID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "LocationID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ManufacturerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ManufacturerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_MarketValue", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "MarketValue", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ModelID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ModelID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ModelYear", System.Data.SqlDbType.VarChar, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ModelYear", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_NetVehicleWeight", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "NetVehicleWeight", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OnOffRoadUse", System.Data.SqlDbType.VarChar, 8, System.Data.ParameterDirection.Input, False, 0, 0, "OnOffRoadUse", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OriginalOdometer", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "OriginalOdometer", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PMGroupID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "PMGroupID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Payment", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "Payment", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PrimaryMeter", System.Data.SqlDbType.VarChar, 11, System.Data.ParameterDirection.Input, False, 0, 0, "PrimaryMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OdometerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "OdometerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OdometerDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "OdometerDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastOdometer", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "LastOdometer", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HourMeterID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "HourMeterID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HourMeterDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "HourMeterDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastHourMeter", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "LastHourMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMeterID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "FuelMeterID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMeterDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "FuelMeterDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastFuelMeter", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "LastFuelMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OtherMeterID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "OtherMeterID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OtherMeterDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "OtherMeterDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastOtherMeter", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "LastOtherMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PurchaseCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "PurchaseCost", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PurchaseDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "PurchaseDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RearTireDefinitionID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "RearTireDefinitionID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ResidualValue", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "ResidualValue", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SaleDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "SaleDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SalePrice", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "SalePrice", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TaxID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "TaxID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Term", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Term", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TitleNumber", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, 0, 0, "TitleNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TitleState", System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, "TitleState", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TypeFluidID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "TypeFluidID", System.Data.DataRowVersion.Original, Nothing))
            ' Original UnitCode, cut to 12 characters like the current-value parameter in the
            ' insert and update.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitCode", System.Data.SqlDbType.VarChar, 12, System.Data.ParameterDirection.Input, False, 0, 0, "UnitCode", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitHeight", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitHeight", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitLength", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitLength", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitStatusID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "UnitStatusID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitWidth", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitWidth", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined1", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined1", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined2", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined2", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined3", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined3", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined4", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined4", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined5", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined5", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined6", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined6", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined7", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined7", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined8", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined8", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined9", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined9", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_VINNumber", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "VINNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WarrantyEndDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "WarrantyEndDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WarrantyEndHour", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "WarrantyEndHour", System.Data.DataRowVersion.Original, Nothing))
            ' This is the last Original_ parameter. The delete has no current-value parameters and
            ' no trailing SELECT, because no row is read back after a delete.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WarrantyEndMile", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "WarrantyEndMile", System.Data.DataRowVersion.Original, Nothing))
        End With
        ' Same all-column match as the update, using Original row values. A unit edited elsewhere
        ' since it was loaded is not deleted, and the adapter reports a concurrency error instead.
        ' Dates are the only columns allowed to match on NULL. Notes plays no part. Related rows
        ' are removed separately by DeleteRelatedRecords.
        cmdSQLDelete.CommandText = "DELETE FROM UnitMasterTable WHERE (SystemID = @Original_SystemID) AND (UnitID = @Original_UnitID) AND (ClassID = @Original_ClassID) AND (Active = @Original_Active) AND (CompanyOwned = @Original_CompanyOwned) AND (CustomerID = @Original_CustomerID) AND (ContractID = @Original_ContractID) AND (DealerID = @Original_DealerID) AND (DepartmentID = @Original_DepartmentID) AND (EmployeeID = @Original_EmployeeID) AND (ExtendedWarrantyEndDate = @Original_ExtendedWarrantyEndDate OR @Original_ExtendedWarrantyEndDate IS NULL AND ExtendedWarrantyEndDate IS NULL) AND (ExtendedWarrantyEndHour = @Original_ExtendedWarrantyEndHour) AND (ExtendedWarrantyEndMile = @Original_ExtendedWarrantyEndMile) AND (FrontTireDefinitionID = @Original_FrontTireDefinitionID) AND (FuelCard = @Original_FuelCard) AND (FuelTaxReport = @Original_FuelTaxReport) AND (GVWFrontAxle = @Original_GVWFrontAxle) AND (GVWRearAxle = @Original_GVWRearAxle) AND (GrossVehicleWeight = @Original_GrossVehicleWeight) AND (InsuranceAmount = @Original_InsuranceAmount) AND (InsuranceExpiration = @Original_InsuranceExpiration OR @Original_InsuranceExpiration IS NULL AND InsuranceExpiration IS NULL) AND (InsuranceID = @Original_InsuranceID) AND (InsurancePolicy = @Original_InsurancePolicy) AND (Leased = @Original_Leased) AND (LocationID = @Original_LocationID) AND (ManufacturerID = @Original_ManufacturerID) AND (MarketValue = @Original_MarketValue) AND (ModelID = @Original_ModelID) AND (ModelYear = @Original_ModelYear) AND (NetVehicleWeight = @Original_NetVehicleWeight) AND (OnOffRoadUse = @Original_OnOffRoadUse) AND (OriginalOdometer = @Original_OriginalOdometer) AND (PMGroupID = @Original_PMGroupID) AND (Payment = @Original_Payment) AND (PrimaryMeter = @Original_PrimaryMeter) AND (OdometerID = @Original_OdometerID) AND (OdometerDate = @Original_OdometerDate OR @Original_OdometerDate IS NULL AND OdometerDate IS NULL) AND (LastOdometer = @Original_LastOdometer) AND (HourMeterID = @Original_HourMeterID) AND (HourMeterDate = @Original_HourMeterDate OR @Original_HourMeterDate IS NULL AND HourMeterDate IS NULL) AND (LastHourMeter = @Original_LastHourMeter) AND (FuelMeterID = @Original_FuelMeterID) AND (FuelMeterDate = @Original_FuelMeterDate OR @Original_FuelMeterDate IS NULL AND FuelMeterDate IS NULL) AND (LastFuelMeter = @Original_LastFuelMeter) AND (OtherMeterID = @Original_OtherMeterID) AND (OtherMeterDate = @Original_OtherMeterDate OR @Original_OtherMeterDate IS NULL AND OtherMeterDate IS NULL) AND (LastOtherMeter = @Original_LastOtherMeter) AND (PurchaseCost = @Original_PurchaseCost) AND (PurchaseDate = @Original_PurchaseDate OR @Original_PurchaseDate IS NULL AND PurchaseDate IS NULL) AND (RearTireDefinitionID = @Original_RearTireDefinitionID) AND (ResidualValue = @Original_ResidualValue) AND (SaleDate = @Original_SaleDate OR @Original_SaleDate IS NULL AND SaleDate IS NULL) AND (SalePrice = @Original_SalePrice) AND (TaxID = @Original_TaxID) AND (Term = @Original_Term) AND (TitleNumber = @Original_TitleNumber) AND (TitleState = @Original_TitleState) AND (TypeFluidID = @Original_TypeFluidID) AND (UnitCode = @Original_UnitCode) AND (UnitHeight = @Original_UnitHeight) AND (UnitLength = @Original_UnitLength) AND (UnitStatusID = @Original_UnitStatusID) AND (UnitWidth = @Original_UnitWidth) AND (UserDefined1 = @Original_UserDefined1) AND (UserDefined2 = @Original_UserDefined2) AND (UserDefined3 = @Original_UserDefined3) AND (UserDefined4 = @Original_UserDefined4) AND (UserDefined5 = @Original_UserDefined5) AND (UserDefined6 = @Original_UserDefined6) AND (UserDefined7 = @Original_UserDefined7) AND (UserDefined8 = @Original_UserDefined8) AND (UserDefined9 = @Original_UserDefined9) AND (VINNumber = @Original_VINNumber) AND (WarrantyEndDate = @Original_WarrantyEndDate OR @Original_WarrantyEndDate IS NULL AND WarrantyEndDate IS NULL) AND (WarrantyEndHour = @Original_WarrantyEndHour) AND (WarrantyEndMile = @Original_WarrantyEndMile)"
    End Sub

    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            ' Size caps the data sent for VarChar parameters, so values longer than the size are
            ' cut. For example, a 13-character unit code is sent as its first 12 characters. Keep
            ' these sizes in step with the column widths and with the same parameters in
            ' CreateUpdateCommand and CreateDeleteCommand.
            .Add(New System.Data.SqlClient.SqlParameter("@UnitCode", System.Data.SqlDbType.VarChar, 12, "UnitCode"))
            ' Active and the other Bit parameters send the Boolean row value as 1 or 0.
            .Add(New System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active"))
            .Add(New System.Data.SqlClient.SqlParameter("@CompanyOwned", System.Data.SqlDbType.Bit, 1, "CompanyOwned"))
            .Add(New System.Data.SqlClient.SqlParameter("@VINNumber", System.Data.SqlDbType.VarChar, 45, "VINNumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitStatusID", System.Data.SqlDbType.Int, 4, "UnitStatusID"))
            ' SystemID always holds a value on a saved row, because SaveCurrentRow writes it
            ' before any other column.
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@ModelID", System.Data.SqlDbType.Int, 4, "ModelID"))
            .Add(New System.Data.SqlClient.SqlParameter("@ModelYear", System.Data.SqlDbType.VarChar, 4, "ModelYear"))
            .Add(New System.Data.SqlClient.SqlParameter("@ManufacturerID", System.Data.SqlDbType.Int, 4, "ManufacturerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@DepartmentID", System.Data.SqlDbType.Int, 4, "DepartmentID"))
            .Add(New System.Data.SqlClient.SqlParameter("@LocationID", System.Data.SqlDbType.Int, 4, "LocationID"))
            .Add(New System.Data.SqlClient.SqlParameter("@ClassID", System.Data.SqlDbType.Int, 4, "ClassID"))
            .Add(New System.Data.SqlClient.SqlParameter("@ContractID", System.Data.SqlDbType.Int, 4, "ContractID"))
            .Add(New System.Data.SqlClient.SqlParameter("@PMGroupID", System.Data.SqlDbType.Int, 4, "PMGroupID"))
            .Add(New System.Data.SqlClient.SqlParameter("@EmployeeID", System.Data.SqlDbType.Int, 4, "EmployeeID"))
            .Add(New System.Data.SqlClient.SqlParameter("@TaxID", System.Data.SqlDbType.Int, 4, "TaxID"))
            .Add(New System.Data.SqlClient.SqlParameter("@CustomerID", System.Data.SqlDbType.Int, 4, "CustomerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@OnOffRoadUse", System.Data.SqlDbType.VarChar, 8, "OnOffRoadUse"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelCard", System.Data.SqlDbType.VarChar, 15, "FuelCard"))
            .Add(New System.Data.SqlClient.SqlParameter("@TypeFluidID", System.Data.SqlDbType.Int, 4, "TypeFluidID"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelTaxReport", System.Data.SqlDbType.Bit, 1, "FuelTaxReport"))
            .Add(New System.Data.SqlClient.SqlParameter("@PrimaryMeter", System.Data.SqlDbType.VarChar, 11, "PrimaryMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@OdometerID", System.Data.SqlDbType.Int, 4, "OdometerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@OdometerDate", System.Data.SqlDbType.DateTime, 8, "OdometerDate"))
            ' The reading stored as Double in the row goes out as Money with four decimal places.
            ' Example: 12.345678 is stored as 12.3457.
            .Add(New System.Data.SqlClient.SqlParameter("@LastOdometer", System.Data.SqlDbType.Money, 8, "LastOdometer"))
            .Add(New System.Data.SqlClient.SqlParameter("@HourMeterID", System.Data.SqlDbType.Int, 4, "HourMeterID"))
            .Add(New System.Data.SqlClient.SqlParameter("@HourMeterDate", System.Data.SqlDbType.DateTime, 8, "HourMeterDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastHourMeter", System.Data.SqlDbType.Money, 8, "LastHourMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMeterID", System.Data.SqlDbType.Int, 4, "FuelMeterID"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMeterDate", System.Data.SqlDbType.DateTime, 8, "FuelMeterDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastFuelMeter", System.Data.SqlDbType.Money, 8, "LastFuelMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@OtherMeterID", System.Data.SqlDbType.Int, 4, "OtherMeterID"))
            .Add(New System.Data.SqlClient.SqlParameter("@OtherMeterDate", System.Data.SqlDbType.DateTime, 8, "OtherMeterDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastOtherMeter", System.Data.SqlDbType.Money, 8, "LastOtherMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@TitleState", System.Data.SqlDbType.VarChar, 10, "TitleState"))
            .Add(New System.Data.SqlClient.SqlParameter("@TitleNumber", System.Data.SqlDbType.VarChar, 30, "TitleNumber"))
            ' When SaveCurrentRow put DBNull into PurchaseDate, this parameter sends SQL NULL and
            ' the column is inserted as NULL.
            .Add(New System.Data.SqlClient.SqlParameter("@PurchaseDate", System.Data.SqlDbType.DateTime, 8, "PurchaseDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@PurchaseCost", System.Data.SqlDbType.Money, 8, "PurchaseCost"))
            .Add(New System.Data.SqlClient.SqlParameter("@ResidualValue", System.Data.SqlDbType.Money, 8, "ResidualValue"))
            .Add(New System.Data.SqlClient.SqlParameter("@Payment", System.Data.SqlDbType.Money, 8, "Payment"))
            .Add(New System.Data.SqlClient.SqlParameter("@Leased", System.Data.SqlDbType.Bit, 1, "Leased"))
            .Add(New System.Data.SqlClient.SqlParameter("@Term", System.Data.SqlDbType.Int, 4, "Term"))
            ' The Double held in the OriginalOdometer column is sent through an Int parameter.
            .Add(New System.Data.SqlClient.SqlParameter("@OriginalOdometer", System.Data.SqlDbType.Int, 4, "OriginalOdometer"))
            .Add(New System.Data.SqlClient.SqlParameter("@DealerID", System.Data.SqlDbType.Int, 4, "DealerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SaleDate", System.Data.SqlDbType.DateTime, 8, "SaleDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@SalePrice", System.Data.SqlDbType.Money, 8, "SalePrice"))
            .Add(New System.Data.SqlClient.SqlParameter("@MarketValue", System.Data.SqlDbType.Money, 8, "MarketValue"))
            .Add(New System.Data.SqlClient.SqlParameter("@InsuranceID", System.Data.SqlDbType.Int, 4, "InsuranceID"))
            .Add(New System.Data.SqlClient.SqlParameter("@InsurancePolicy", System.Data.SqlDbType.VarChar, 50, "InsurancePolicy"))
            .Add(New System.Data.SqlClient.SqlParameter("@InsuranceExpiration", System.Data.SqlDbType.DateTime, 8, "InsuranceExpiration"))
            .Add(New System.Data.SqlClient.SqlParameter("@InsuranceAmount", System.Data.SqlDbType.Money, 8, "InsuranceAmount"))
            ' Gross and net weights are Double in the row and go out as Int, like the axle loads
            ' further down.
            .Add(New System.Data.SqlClient.SqlParameter("@GrossVehicleWeight", System.Data.SqlDbType.Int, 4, "GrossVehicleWeight"))
            .Add(New System.Data.SqlClient.SqlParameter("@NetVehicleWeight", System.Data.SqlDbType.Int, 4, "NetVehicleWeight"))
            ' Decimal with precision 9 and scale 2 leaves 7 digits before the point, so the
            ' largest value these columns can take is 9999999.99. The same settings appear in the
            ' update parameters and the Original_ parameters, and they must stay alike.
            .Add(New System.Data.SqlClient.SqlParameter("@UnitHeight", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitHeight", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitWidth", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitWidth", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitLength", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitLength", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@GVWFrontAxle", System.Data.SqlDbType.Int, 4, "GVWFrontAxle"))
            .Add(New System.Data.SqlClient.SqlParameter("@GVWRearAxle", System.Data.SqlDbType.Int, 4, "GVWRearAxle"))
            .Add(New System.Data.SqlClient.SqlParameter("@FrontTireDefinitionID", System.Data.SqlDbType.Int, 4, "FrontTireDefinitionID"))
            .Add(New System.Data.SqlClient.SqlParameter("@RearTireDefinitionID", System.Data.SqlDbType.Int, 4, "RearTireDefinitionID"))
            .Add(New System.Data.SqlClient.SqlParameter("@WarrantyEndDate", System.Data.SqlDbType.DateTime, 8, "WarrantyEndDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@WarrantyEndMile", System.Data.SqlDbType.Int, 4, "WarrantyEndMile"))
            .Add(New System.Data.SqlClient.SqlParameter("@WarrantyEndHour", System.Data.SqlDbType.Int, 4, "WarrantyEndHour"))
            .Add(New System.Data.SqlClient.SqlParameter("@ExtendedWarrantyEndDate", System.Data.SqlDbType.DateTime, 8, "ExtendedWarrantyEndDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@ExtendedWarrantyEndMile", System.Data.SqlDbType.Int, 4, "ExtendedWarrantyEndMile"))
            .Add(New System.Data.SqlClient.SqlParameter("@ExtendedWarrantyEndHour", System.Data.SqlDbType.Int, 4, "ExtendedWarrantyEndHour"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined1", System.Data.SqlDbType.VarChar, 45, "UserDefined1"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined2", System.Data.SqlDbType.VarChar, 45, "UserDefined2"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined3", System.Data.SqlDbType.VarChar, 45, "UserDefined3"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined4", System.Data.SqlDbType.VarChar, 45, "UserDefined4"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined5", System.Data.SqlDbType.VarChar, 45, "UserDefined5"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined6", System.Data.SqlDbType.VarChar, 45, "UserDefined6"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined7", System.Data.SqlDbType.VarChar, 45, "UserDefined7"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined8", System.Data.SqlDbType.VarChar, 45, "UserDefined8"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined9", System.Data.SqlDbType.VarChar, 45, "UserDefined9"))
            ' Notes has no length limit on the parameter and is the one column left out of the
            ' concurrency match in update and delete.
            .Add(New System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, Integer.MaxValue, "Notes"))
        End With
        ' The statement after the INSERT reads the new row back, so the DataRow receives the
        ' identity UnitID and the joined codes such as UnitStatusCode and DealerCode. @@IDENTITY
        ' is the last identity value generated on this connection. Because the read-back uses the
        ' inner joins of GetBasicSelectCommand, every ID saved on a new unit must have a matching
        ' row in its code table, or the read-back returns nothing.
        cmdSQLInsert.CommandText = "INSERT INTO UnitMasterTable(SystemID, UnitCode, Active, CompanyOwned, VINNumber, UnitStatusID, ModelID, ModelYear, ManufacturerID, DepartmentID, LocationID, ClassID, ContractID, PMGroupID, EmployeeID, TaxID, CustomerID, OnOffRoadUse, FuelCard, TypeFluidID, FuelTaxReport, PrimaryMeter, OdometerID, OdometerDate, LastOdometer, HourMeterID, HourMeterDate, LastHourMeter, FuelMeterID, FuelMeterDate, LastFuelMeter, OtherMeterID, OtherMeterDate, LastOtherMeter, TitleState, TitleNumber, PurchaseDate, PurchaseCost, ResidualValue, Payment, Leased, Term, OriginalOdometer, DealerID, SaleDate, SalePrice, MarketValue, InsuranceID, InsurancePolicy, InsuranceExpiration, InsuranceAmount, GrossVehicleWeight, NetVehicleWeight, UnitHeight, UnitWidth, UnitLength, GVWFrontAxle, GVWRearAxle, FrontTireDefinitionID, RearTireDefinitionID, WarrantyEndDate, WarrantyEndMile, WarrantyEndHour, ExtendedWarrantyEndDate, ExtendedWarrantyEndMile, ExtendedWarrantyEndHour, UserDefined1, UserDefined2, UserDefined3, UserDefined4, UserDefined5, UserDefined6, UserDefined7, UserDefined8, UserDefined9, Notes) VALUES (@SystemID, @UnitCode, @Active, @CompanyOwned, @VINNumber, @UnitStatusID, @ModelID, @ModelYear, @ManufacturerID, @DepartmentID, @LocationID, @ClassID, @ContractID, @PMGroupID, @EmployeeID, @TaxID, @CustomerID, @OnOffRoadUse, @FuelCard, @TypeFluidID, @FuelTaxReport, @PrimaryMeter, @OdometerID, @OdometerDate, @LastOdometer, @HourMeterID, @HourMeterDate, @LastHourMeter, @FuelMeterID, @FuelMeterDate, @LastFuelMeter, @OtherMeterID, @OtherMeterDate, @LastOtherMeter, @TitleState, @TitleNumber, @PurchaseDate, @PurchaseCost, @ResidualValue, @Payment, @Leased, @Term, @OriginalOdometer, @DealerID, @SaleDate, @SalePrice, @MarketValue, @InsuranceID, @InsurancePolicy, @InsuranceExpiration, @InsuranceAmount, @GrossVehicleWeight, @NetVehicleWeight, @UnitHeight, @UnitWidth, @UnitLength, @GVWFrontAxle, @GVWRearAxle, @FrontTireDefinitionID, @RearTireDefinitionID, @WarrantyEndDate, @WarrantyEndMile, @WarrantyEndHour, @ExtendedWarrantyEndDate, @ExtendedWarrantyEndMile, @ExtendedWarrantyEndHour, @UserDefined1, @UserDefined2, @UserDefined3, @UserDefined4, @UserDefined5, @UserDefined6, @UserDefined7, @UserDefined8, @UserDefined9, @Notes); " & _
        GetBasicSelectCommand() & " WHERE (UnitID = @@IDENTITY)"
     End Sub

    ''' <summary>
    ''' Rebuilds the list query from the current sort order, search type, filter, criteria and
    ''' SystemID each time it runs, so a change to any of them takes effect only on the next call.
    ''' The result is GetBasicSelectCommand followed by one WHERE clause and one ORDER BY.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        ' Both Select Case blocks below have a Case Else at every level, so strWhere and
        ' strOrderBy are always assigned. These empty starting values never reach the query text.
        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)
        ' Single quotes in the criteria are doubled so that the value stays inside the string
        ' literals below. For example, O'NEIL becomes O''NEIL.
        Dim strCriteria As String = Replace(Criteria, "'", "''")
        ' The sort order chooses both the ORDER BY and the column the search criteria apply to.
        ' UnitCode is added as a second key, so rows sharing a code value come out in UnitCode
        ' order.
        Select Case strSortOrder
            ' Example for this branch: CONTAINS with criteria "1FT" gives " Where
            ' UnitMasterTable.VINNumber Like '%1FT%' ". The filter and SystemID conditions follow,
            ' and rows are ordered by VINNumber, then UnitCode.
            Case sortVINNumber
                strOrderBy = "UnitMasterTable.VINNumber, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    ' FIND FIRST lists everything at or after the criteria in string order. With
                    ' criteria "T1" that means T1, T10, T2 and so on, up to the TOP limit. Empty
                    ' criteria match every row.
                    Case "FIND FIRST"
                        strWhere = " Where UnitMasterTable.VINNumber  >= '" & strCriteria & "' "
                    ' LIKE with the criteria between % signs. A % or _ typed into the criteria
                    ' acts as a wildcard. Empty criteria match every row.
                    Case "CONTAINS"
                        strWhere = " Where UnitMasterTable.VINNumber Like '%" & strCriteria & "%' "
                    ' EXACT and any unrecognised search type end up here. Empty criteria match
                    ' only rows whose value is an empty string.
                    Case Else
                        strWhere = " Where UnitMasterTable.VINNumber = '" & strCriteria & "' "
                End Select
            ' The class branch uses the same three search forms, applied to the joined
            ' ClassCodeTable.ClassCode. Because the column comes from an INNER JOIN, only units
            ' whose ClassID has a row in ClassCodeTable can match.
            Case sortClassCode
                strOrderBy = "ClassCodeTable.ClassCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "FIND FIRST"
                        strWhere = " Where ClassCodeTable.ClassCode  >= '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where ClassCodeTable.ClassCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where ClassCodeTable.ClassCode = '" & strCriteria & "' "
                End Select
            ' Customer branch example: FIND FIRST with criteria "C100" and SystemID 2 yields "
            ' Where CustomerCodeTable.CustomerCode  >= 'C100'  AND (UnitMasterTable.SystemID = 2)
            ' ", ordered by CustomerCode, then UnitCode.
            Case sortCustomerCode
                strOrderBy = "CustomerCodeTable.CustomerCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "FIND FIRST"
                        strWhere = " Where CustomerCodeTable.CustomerCode  >= '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where CustomerCodeTable.CustomerCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where CustomerCodeTable.CustomerCode = '" & strCriteria & "' "
                End Select
            ' Department branch example: CONTAINS with criteria O'N arrives here already doubled,
            ' so the condition reads DepartmentCode Like '%O''N%' and matches codes containing
            ' O'N.
            Case sortDepartmentCode
                strOrderBy = "DepartmentCodeTable.DepartmentCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "FIND FIRST"
                        strWhere = " Where DepartmentCodeTable.DepartmentCode  >= '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where DepartmentCodeTable.DepartmentCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where DepartmentCodeTable.DepartmentCode = '" & strCriteria & "' "
                End Select
            ' In the equality form SQL Server ignores trailing spaces, so criteria "E12 " matches
            ' code "E12". The CONTAINS form keeps the space inside its LIKE pattern '%E12 %', and
            ' that pattern does not match "E12".
            Case sortEmployeeCode
                strOrderBy = "EmployeeMasterTable.EmployeeCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "FIND FIRST"
                        strWhere = " Where EmployeeMasterTable.EmployeeCode  >= '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where EmployeeMasterTable.EmployeeCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where EmployeeMasterTable.EmployeeCode = '" & strCriteria & "' "
                End Select
            ' Whether these comparisons are case-sensitive depends on the collation of the
            ' compared column. Nothing in this method changes case.
            Case sortLocationCode
                strOrderBy = "LocationCodeTable.LocationCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "FIND FIRST"
                        strWhere = " Where LocationCodeTable.LocationCode  >= '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where LocationCodeTable.LocationCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where LocationCodeTable.LocationCode = '" & strCriteria & "' "
                End Select
            ' FIND FIRST with empty criteria gives ManufacturerCode >= '', which every non-null
            ' code satisfies. The list then shows up to intMaxRecords units in manufacturer order.
            Case sortManufacturerCode
                strOrderBy = "ManufacturerCodeTable.ManufacturerCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "FIND FIRST"
                        strWhere = " Where ManufacturerCodeTable.ManufacturerCode  >= '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where ManufacturerCodeTable.ManufacturerCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where ManufacturerCodeTable.ManufacturerCode = '" & strCriteria & "' "
                End Select
            ' The model branch compares ModelCodeTable.ModelCode. ModelYear stays out of the
            ' condition, so a search for "2005" here looks for a model code, not a year.
            Case sortModelCode
                strOrderBy = "ModelCodeTable.ModelCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "FIND FIRST"
                        strWhere = " Where ModelCodeTable.ModelCode  >= '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where ModelCodeTable.ModelCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where ModelCodeTable.ModelCode = '" & strCriteria & "' "
                End Select
            ' sortUnitID and any unrecognised sort order land here. Despite the constant's name,
            ' this sorts and searches on UnitCode, not on UnitID.
            Case Else
                ' With sortUnitID, or with any sort text not matched above, the list is ordered by
                ' UnitCode alone, with no second key.
                strOrderBy = "UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "FIND FIRST"
                        ' Example: FIND FIRST with criteria "T1" gives UnitCode >= 'T1'. This is
                        ' the same start point CreateLookCode uses, but that lookup also requires
                        ' Active = 1 and returns one row.
                        strWhere = " Where UnitMasterTable.UnitCode  >= '" & strCriteria & "' "
                    Case "CONTAINS"
                        ' CONTAINS on UnitCode. Criteria "10" lists T10, T100 and A10 alike, in
                        ' UnitCode order.
                        strWhere = " Where UnitMasterTable.UnitCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where UnitMasterTable.UnitCode = '" & strCriteria & "' "
                End Select
        End Select
        ' Every branch above sets strWhere to a clause that begins with Where, so appending with
        ' AND is always valid. The filter and SystemID must be appended after the search clause,
        ' never before it.
        Select Case strFilter
            ' The filter strings must match those added to colFilters in InitializeClass. "NO
            ' FILTER" falls to Case Else and adds nothing.
            Case "ACTIVE"
                ' The condition is appended after the search clause, so the final WHERE reads
                ' search AND Active = 1 AND SystemID. The bit column is compared with 1 directly.
                strWhere = strWhere & " AND UnitMasterTable.Active = 1 "
            Case Else
                'Must include in case filter is added to combo box.
        End Select
        ' Scopes every list to the current SystemID. The lookups in CreateLookForward,
        ' CreateLookBackward, CreateLookCode and CreateLookID carry the same condition.
        strWhere = strWhere & " AND (UnitMasterTable.SystemID = " & SystemID & ") "
        ' GetBasicSelectCommand already starts with SELECT TOP intMaxRecords. With a limit of 100,
        ' a FIND FIRST search shows at most the 100 rows at or after the criteria in sort order.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"
    End Sub

    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@UnitCode", System.Data.SqlDbType.VarChar, 12, "UnitCode"))
            .Add(New System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active"))
            .Add(New System.Data.SqlClient.SqlParameter("@CompanyOwned", System.Data.SqlDbType.Bit, 1, "CompanyOwned"))
            .Add(New System.Data.SqlClient.SqlParameter("@VINNumber", System.Data.SqlDbType.VarChar, 45, "VINNumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitStatusID", System.Data.SqlDbType.Int, 4, "UnitStatusID"))
            ' SET SystemID = @SystemID writes the current value, which SaveCurrentRow always takes
            ' from the class. The WHERE still demands the original SystemID. A row loaded under
            ' SystemID 2 and saved while the class holds SystemID 3 is therefore rewritten with 3,
            ' provided nothing else changed.
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@ModelID", System.Data.SqlDbType.Int, 4, "ModelID"))
            .Add(New System.Data.SqlClient.SqlParameter("@ModelYear", System.Data.SqlDbType.VarChar, 4, "ModelYear"))
            .Add(New System.Data.SqlClient.SqlParameter("@ManufacturerID", System.Data.SqlDbType.Int, 4, "ManufacturerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@DepartmentID", System.Data.SqlDbType.Int, 4, "DepartmentID"))
            .Add(New System.Data.SqlClient.SqlParameter("@LocationID", System.Data.SqlDbType.Int, 4, "LocationID"))
            .Add(New System.Data.SqlClient.SqlParameter("@ClassID", System.Data.SqlDbType.Int, 4, "ClassID"))
            .Add(New System.Data.SqlClient.SqlParameter("@ContractID", System.Data.SqlDbType.Int, 4, "ContractID"))
            .Add(New System.Data.SqlClient.SqlParameter("@PMGroupID", System.Data.SqlDbType.Int, 4, "PMGroupID"))
            .Add(New System.Data.SqlClient.SqlParameter("@EmployeeID", System.Data.SqlDbType.Int, 4, "EmployeeID"))
            .Add(New System.Data.SqlClient.SqlParameter("@TaxID", System.Data.SqlDbType.Int, 4, "TaxID"))
            .Add(New System.Data.SqlClient.SqlParameter("@CustomerID", System.Data.SqlDbType.Int, 4, "CustomerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@OnOffRoadUse", System.Data.SqlDbType.VarChar, 8, "OnOffRoadUse"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelCard", System.Data.SqlDbType.VarChar, 15, "FuelCard"))
            .Add(New System.Data.SqlClient.SqlParameter("@TypeFluidID", System.Data.SqlDbType.Int, 4, "TypeFluidID"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelTaxReport", System.Data.SqlDbType.Bit, 1, "FuelTaxReport"))
            .Add(New System.Data.SqlClient.SqlParameter("@PrimaryMeter", System.Data.SqlDbType.VarChar, 11, "PrimaryMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@OdometerID", System.Data.SqlDbType.Int, 4, "OdometerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@OdometerDate", System.Data.SqlDbType.DateTime, 8, "OdometerDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastOdometer", System.Data.SqlDbType.Money, 8, "LastOdometer"))
            .Add(New System.Data.SqlClient.SqlParameter("@HourMeterID", System.Data.SqlDbType.Int, 4, "HourMeterID"))
            .Add(New System.Data.SqlClient.SqlParameter("@HourMeterDate", System.Data.SqlDbType.DateTime, 8, "HourMeterDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastHourMeter", System.Data.SqlDbType.Money, 8, "LastHourMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMeterID", System.Data.SqlDbType.Int, 4, "FuelMeterID"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMeterDate", System.Data.SqlDbType.DateTime, 8, "FuelMeterDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastFuelMeter", System.Data.SqlDbType.Money, 8, "LastFuelMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@OtherMeterID", System.Data.SqlDbType.Int, 4, "OtherMeterID"))
            .Add(New System.Data.SqlClient.SqlParameter("@OtherMeterDate", System.Data.SqlDbType.DateTime, 8, "OtherMeterDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastOtherMeter", System.Data.SqlDbType.Money, 8, "LastOtherMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@TitleState", System.Data.SqlDbType.VarChar, 10, "TitleState"))
            .Add(New System.Data.SqlClient.SqlParameter("@TitleNumber", System.Data.SqlDbType.VarChar, 30, "TitleNumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@PurchaseDate", System.Data.SqlDbType.DateTime, 8, "PurchaseDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@PurchaseCost", System.Data.SqlDbType.Money, 8, "PurchaseCost"))
            .Add(New System.Data.SqlClient.SqlParameter("@ResidualValue", System.Data.SqlDbType.Money, 8, "ResidualValue"))
            .Add(New System.Data.SqlClient.SqlParameter("@Payment", System.Data.SqlDbType.Money, 8, "Payment"))
            .Add(New System.Data.SqlClient.SqlParameter("@Leased", System.Data.SqlDbType.Bit, 1, "Leased"))
            .Add(New System.Data.SqlClient.SqlParameter("@Term", System.Data.SqlDbType.Int, 4, "Term"))
            .Add(New System.Data.SqlClient.SqlParameter("@OriginalOdometer", System.Data.SqlDbType.Int, 4, "OriginalOdometer"))
            .Add(New System.Data.SqlClient.SqlParameter("@DealerID", System.Data.SqlDbType.Int, 4, "DealerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SaleDate", System.Data.SqlDbType.DateTime, 8, "SaleDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@SalePrice", System.Data.SqlDbType.Money, 8, "SalePrice"))
            .Add(New System.Data.SqlClient.SqlParameter("@MarketValue", System.Data.SqlDbType.Money, 8, "MarketValue"))
            .Add(New System.Data.SqlClient.SqlParameter("@InsuranceID", System.Data.SqlDbType.Int, 4, "InsuranceID"))
            .Add(New System.Data.SqlClient.SqlParameter("@InsurancePolicy", System.Data.SqlDbType.VarChar, 50, "InsurancePolicy"))
            .Add(New System.Data.SqlClient.SqlParameter("@InsuranceExpiration", System.Data.SqlDbType.DateTime, 8, "InsuranceExpiration"))
            .Add(New System.Data.SqlClient.SqlParameter("@InsuranceAmount", System.Data.SqlDbType.Money, 8, "InsuranceAmount"))
            .Add(New System.Data.SqlClient.SqlParameter("@GrossVehicleWeight", System.Data.SqlDbType.Int, 4, "GrossVehicleWeight"))
            .Add(New System.Data.SqlClient.SqlParameter("@NetVehicleWeight", System.Data.SqlDbType.Int, 4, "NetVehicleWeight"))
            ' The current height goes out as Decimal(9,2), taken from the Double the row holds.
            ' Example: 8.60000038146973 is sent as 8.60.
            .Add(New System.Data.SqlClient.SqlParameter("@UnitHeight", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitHeight", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitWidth", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitWidth", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitLength", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitLength", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@GVWFrontAxle", System.Data.SqlDbType.Int, 4, "GVWFrontAxle"))
            .Add(New System.Data.SqlClient.SqlParameter("@GVWRearAxle", System.Data.SqlDbType.Int, 4, "GVWRearAxle"))
            .Add(New System.Data.SqlClient.SqlParameter("@FrontTireDefinitionID", System.Data.SqlDbType.Int, 4, "FrontTireDefinitionID"))
            .Add(New System.Data.SqlClient.SqlParameter("@RearTireDefinitionID", System.Data.SqlDbType.Int, 4, "RearTireDefinitionID"))
            .Add(New System.Data.SqlClient.SqlParameter("@WarrantyEndDate", System.Data.SqlDbType.DateTime, 8, "WarrantyEndDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@WarrantyEndMile", System.Data.SqlDbType.Int, 4, "WarrantyEndMile"))
            .Add(New System.Data.SqlClient.SqlParameter("@WarrantyEndHour", System.Data.SqlDbType.Int, 4, "WarrantyEndHour"))
            .Add(New System.Data.SqlClient.SqlParameter("@ExtendedWarrantyEndDate", System.Data.SqlDbType.DateTime, 8, "ExtendedWarrantyEndDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@ExtendedWarrantyEndMile", System.Data.SqlDbType.Int, 4, "ExtendedWarrantyEndMile"))
            .Add(New System.Data.SqlClient.SqlParameter("@ExtendedWarrantyEndHour", System.Data.SqlDbType.Int, 4, "ExtendedWarrantyEndHour"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined1", System.Data.SqlDbType.VarChar, 45, "UserDefined1"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined2", System.Data.SqlDbType.VarChar, 45, "UserDefined2"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined3", System.Data.SqlDbType.VarChar, 45, "UserDefined3"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined4", System.Data.SqlDbType.VarChar, 45, "UserDefined4"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined5", System.Data.SqlDbType.VarChar, 45, "UserDefined5"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined6", System.Data.SqlDbType.VarChar, 45, "UserDefined6"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined7", System.Data.SqlDbType.VarChar, 45, "UserDefined7"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined8", System.Data.SqlDbType.VarChar, 45, "UserDefined8"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserDefined9", System.Data.SqlDbType.VarChar, 45, "UserDefined9"))
            .Add(New System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, Integer.MaxValue, "Notes"))
            ' Original_ parameters for the concurrency match. They must correspond one to one with
            ' the Original_ placeholders in the WHERE clause, and with the same list in
            ' CreateDeleteCommand.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "SystemID", System.Data.DataRowVersion.Original, Nothing))
            ' UnitID is never in the SET list, so an update cannot change it. The original value
            ' here and the current @UnitID at the end name the same row.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "UnitID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ClassID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ClassID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Active", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "Active", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CompanyOwned", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "CompanyOwned", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CustomerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "CustomerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ContractID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ContractID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DealerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "DealerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DepartmentID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "DepartmentID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EmployeeID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "EmployeeID", System.Data.DataRowVersion.Original, Nothing))
            ' Original dates that are DBNull go out as SQL NULL and match through the IS NULL half
            ' of their condition.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ExtendedWarrantyEndDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "ExtendedWarrantyEndDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ExtendedWarrantyEndHour", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ExtendedWarrantyEndHour", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ExtendedWarrantyEndMile", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ExtendedWarrantyEndMile", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FrontTireDefinitionID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "FrontTireDefinitionID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelCard", System.Data.SqlDbType.VarChar, 15, System.Data.ParameterDirection.Input, False, 0, 0, "FuelCard", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelTaxReport", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "FuelTaxReport", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_GVWFrontAxle", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "GVWFrontAxle", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_GVWRearAxle", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "GVWRearAxle", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_GrossVehicleWeight", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "GrossVehicleWeight", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_InsuranceAmount", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "InsuranceAmount", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_InsuranceExpiration", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "InsuranceExpiration", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_InsuranceID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "InsuranceID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_InsurancePolicy", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, 0, 0, "InsurancePolicy", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Leased", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "Leased", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LocationID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "LocationID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ManufacturerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ManufacturerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_MarketValue", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "MarketValue", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ModelID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ModelID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ModelYear", System.Data.SqlDbType.VarChar, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ModelYear", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_NetVehicleWeight", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "NetVehicleWeight", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OnOffRoadUse", System.Data.SqlDbType.VarChar, 8, System.Data.ParameterDirection.Input, False, 0, 0, "OnOffRoadUse", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OriginalOdometer", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "OriginalOdometer", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PMGroupID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "PMGroupID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Payment", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "Payment", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PrimaryMeter", System.Data.SqlDbType.VarChar, 11, System.Data.ParameterDirection.Input, False, 0, 0, "PrimaryMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OdometerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "OdometerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OdometerDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "OdometerDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastOdometer", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "LastOdometer", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HourMeterID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "HourMeterID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HourMeterDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "HourMeterDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastHourMeter", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "LastHourMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMeterID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "FuelMeterID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMeterDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "FuelMeterDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastFuelMeter", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "LastFuelMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OtherMeterID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "OtherMeterID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OtherMeterDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "OtherMeterDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastOtherMeter", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "LastOtherMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PurchaseCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "PurchaseCost", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PurchaseDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "PurchaseDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RearTireDefinitionID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "RearTireDefinitionID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ResidualValue", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "ResidualValue", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SaleDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "SaleDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SalePrice", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, 0, 0, "SalePrice", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TaxID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "TaxID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Term", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Term", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TitleNumber", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, 0, 0, "TitleNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TitleState", System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, "TitleState", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TypeFluidID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "TypeFluidID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitCode", System.Data.SqlDbType.VarChar, 12, System.Data.ParameterDirection.Input, False, 0, 0, "UnitCode", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitHeight", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitHeight", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitLength", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitLength", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitStatusID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "UnitStatusID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitWidth", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, False, 9, 2, "UnitWidth", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined1", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined1", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined2", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined2", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined3", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined3", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined4", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined4", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined5", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined5", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined6", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined6", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined7", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined7", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined8", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined8", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserDefined9", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "UserDefined9", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_VINNumber", System.Data.SqlDbType.VarChar, 45, System.Data.ParameterDirection.Input, False, 0, 0, "VINNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WarrantyEndDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, 0, 0, "WarrantyEndDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WarrantyEndHour", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "WarrantyEndHour", System.Data.DataRowVersion.Original, Nothing))
            ' Last Original_ parameter in the update. Its counterpart list in CreateDeleteCommand
            ' is in a slightly different order, which does not matter because binding is by name.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WarrantyEndMile", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "WarrantyEndMile", System.Data.DataRowVersion.Original, Nothing))
            ' The current UnitID keys the SELECT that follows the UPDATE, so the refreshed row is
            ' read back by its own identity value.
            .Add(New System.Data.SqlClient.SqlParameter("@UnitID", System.Data.SqlDbType.Int, 4, "UnitID"))
        End With


        ' Optimistic concurrency. Every stored column except Notes is compared with the value the
        ' row had when it was loaded. If another user changed any of them since then, no row
        ' matches and zero rows are affected, and the DataAdapter then raises
        ' DBConcurrencyException for this row. The six nullable dates use "= OR both IS NULL"
        ' because NULL = NULL is never true in SQL. All other columns use a plain "=", so they
        ' must hold a value in both the database and the original row, or the row can never be
        ' matched. Because Notes is left out of the match, a change to Notes alone by someone else
        ' does not block this update. The trailing SELECT, keyed on the current UnitID, sends the
        ' saved row back with its joined code columns.
        cmdSQLUpdate.CommandText = "UPDATE UnitMasterTable SET SystemID = @SystemID, UnitCode = @UnitCode, Active = @Active, CompanyOwned = @CompanyOwned, VINNumber = @VINNumber, UnitStatusID = @UnitStatusID, ModelID = @ModelID, ModelYear = @ModelYear, ManufacturerID = @ManufacturerID, DepartmentID = @DepartmentID, LocationID = @LocationID, ClassID = @ClassID, PMGroupID = @PMGroupID, EmployeeID = @EmployeeID, TaxID = @TaxID, CustomerID = @CustomerID, ContractID = @ContractID, OnOffRoadUse = @OnOffRoadUse, FuelCard = @FuelCard, TypeFluidID = @TypeFluidID, FuelTaxReport = @FuelTaxReport, PrimaryMeter = @PrimaryMeter, OdometerID = @OdometerID, OdometerDate = @OdometerDate, LastOdometer = @LastOdometer, HourMeterID = @HourMeterID, HourMeterDate = @HourMeterDate, LastHourMeter = @LastHourMeter, FuelMeterID = @FuelMeterID, FuelMeterDate = @FuelMeterDate, LastFuelMeter = @LastFuelMeter, OtherMeterID = @OtherMeterID, OtherMeterDate = @OtherMeterDate, LastOtherMeter = @LastOtherMeter, TitleState = @TitleState, TitleNumber = @TitleNumber, PurchaseDate = @PurchaseDate, PurchaseCost = @PurchaseCost, ResidualValue = @ResidualValue, Payment = @Payment, Leased = @Leased, Term = @Term, OriginalOdometer = @OriginalOdometer, DealerID = @DealerID, SaleDate = @SaleDate, SalePrice = @SalePrice, MarketValue = @MarketValue, InsuranceID = @InsuranceID, InsurancePolicy = @InsurancePolicy, InsuranceExpiration = @InsuranceExpiration, InsuranceAmount = @InsuranceAmount, GrossVehicleWeight = @GrossVehicleWeight, NetVehicleWeight = @NetVehicleWeight, UnitHeight = @UnitHeight, UnitWidth = @UnitWidth, UnitLength = @UnitLength, GVWFrontAxle = @GVWFrontAxle, GVWRearAxle = @GVWRearAxle, FrontTireDefinitionID = @FrontTireDefinitionID, RearTireDefinitionID = @RearTireDefinitionID, WarrantyEndDate = @WarrantyEndDate, WarrantyEndMile = @WarrantyEndMile, WarrantyEndHour = @WarrantyEndHour, ExtendedWarrantyEndDate = @ExtendedWarrantyEndDate, ExtendedWarrantyEndMile = @ExtendedWarrantyEndMile, ExtendedWarrantyEndHour = @ExtendedWarrantyEndHour, UserDefined1 = @UserDefined1, UserDefined2 = @UserDefined2, UserDefined3 = @UserDefined3, UserDefined4 = @UserDefined4, UserDefined5 = @UserDefined5, UserDefined6 = @UserDefined6, UserDefined7 = @UserDefined7, UserDefined8 = @UserDefined8, UserDefined9 = @UserDefined9, Notes = @Notes WHERE (SystemID = @Original_SystemID) AND (UnitID = @Original_UnitID) AND (ClassID = @Original_ClassID) AND (Active = @Original_Active) AND (CompanyOwned = @Original_CompanyOwned) AND (CustomerID = @Original_CustomerID) AND (ContractID = @Original_ContractID) AND (DealerID = @Original_DealerID) AND (DepartmentID = @Original_DepartmentID) AND (EmployeeID = @Original_EmployeeID) AND (ExtendedWarrantyEndDate = @Original_ExtendedWarrantyEndDate OR @Original_ExtendedWarrantyEndDate IS NULL AND ExtendedWarrantyEndDate IS NULL) AND (ExtendedWarrantyEndHour = @Original_ExtendedWarrantyEndHour) AND (ExtendedWarrantyEndMile = @Original_ExtendedWarrantyEndMile) AND (FrontTireDefinitionID = @Original_FrontTireDefinitionID) AND (FuelCard = @Original_FuelCard) AND (FuelTaxReport = @Original_FuelTaxReport) AND (GVWFrontAxle = @Original_GVWFrontAxle) AND (GVWRearAxle = @Original_GVWRearAxle) AND (GrossVehicleWeight = @Original_GrossVehicleWeight) AND (InsuranceAmount = @Original_InsuranceAmount) AND (InsuranceExpiration = @Original_InsuranceExpiration OR @Original_InsuranceExpiration IS NULL AND InsuranceExpiration IS NULL) AND (InsuranceID = @Original_InsuranceID) AND (InsurancePolicy = @Original_InsurancePolicy) AND (Leased = @Original_Leased) AND (LocationID = @Original_LocationID) AND (ManufacturerID = @Original_ManufacturerID) AND (MarketValue = @Original_MarketValue) AND (ModelID = @Original_ModelID) AND (ModelYear = @Original_ModelYear) AND (NetVehicleWeight = @Original_NetVehicleWeight) AND (OnOffRoadUse = @Original_OnOffRoadUse) AND (OriginalOdometer = @Original_OriginalOdometer) AND (PMGroupID = @Original_PMGroupID) AND (Payment = @Original_Payment) AND (PrimaryMeter = @Original_PrimaryMeter) AND (OdometerID = @Original_OdometerID) AND (OdometerDate = @Original_OdometerDate OR @Original_OdometerDate IS NULL AND OdometerDate IS NULL) AND (LastOdometer = @Original_LastOdometer) AND (HourMeterID = @Original_HourMeterID) AND (HourMeterDate = @Original_HourMeterDate OR @Original_HourMeterDate IS NULL AND HourMeterDate IS NULL) AND (LastHourMeter = @Original_LastHourMeter) AND (FuelMeterID = @Original_FuelMeterID) AND (FuelMeterDate = @Original_FuelMeterDate OR @Original_FuelMeterDate IS NULL AND FuelMeterDate IS NULL) AND (LastFuelMeter = @Original_LastFuelMeter) AND (OtherMeterID = @Original_OtherMeterID) AND (OtherMeterDate = @Original_OtherMeterDate OR @Original_OtherMeterDate IS NULL AND OtherMeterDate IS NULL) AND (LastOtherMeter = @Original_LastOtherMeter) AND (PurchaseCost = @Original_PurchaseCost) AND (PurchaseDate = @Original_PurchaseDate OR @Original_PurchaseDate IS NULL AND PurchaseDate IS NULL) AND (RearTireDefinitionID = @Original_RearTireDefinitionID) AND (ResidualValue = @Original_ResidualValue) AND (SaleDate = @Original_SaleDate OR @Original_SaleDate IS NULL AND SaleDate IS NULL) AND (SalePrice = @Original_SalePrice) AND (TaxID = @Original_TaxID) AND (Term = @Original_Term) AND (TitleNumber = @Original_TitleNumber) AND (TitleState = @Original_TitleState) AND (TypeFluidID = @Original_TypeFluidID) AND (UnitCode = @Original_UnitCode) AND (UnitHeight = @Original_UnitHeight) AND (UnitLength = @Original_UnitLength) AND (UnitStatusID = @Original_UnitStatusID) AND (UnitWidth = @Original_UnitWidth) AND (UserDefined1 = @Original_UserDefined1) AND (UserDefined2 = @Original_UserDefined2) AND (UserDefined3 = @Original_UserDefined3) AND (UserDefined4 = @Original_UserDefined4) AND (UserDefined5 = @Original_UserDefined5) AND (UserDefined6 = @Original_UserDefined6) AND (UserDefined7 = @Original_UserDefined7) AND (UserDefined8 = @Original_UserDefined8) AND (UserDefined9 = @Original_UserDefined9) AND (VINNumber = @Original_VINNumber) AND (WarrantyEndDate = @Original_WarrantyEndDate OR @Original_WarrantyEndDate IS NULL AND WarrantyEndDate IS NULL) AND (WarrantyEndHour = @Original_WarrantyEndHour) AND (WarrantyEndMile = @Original_WarrantyEndMile); " & GetBasicSelectCommand() & " WHERE (UnitID = @UnitID)"
    End Sub

    ''' <summary>
    ''' Returns the next active unit whose code sorts strictly after the criteria, in the current
    ''' SystemID. No row comes back when the criteria is already the last code.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        ' Example: active codes A1 and A3 and an inactive A2 in the current SystemID. Criteria
        ' "A1" returns A3, skipping A2, and criteria "A3" returns no row. Only UnitID, UnitCode
        ' and Active are selected, not the joined codes.
        cmdSQLSelect.CommandText = "Select Top 1 UnitMasterTable.UnitID, UnitMasterTable.UnitCode, UnitMasterTable.Active From UnitMasterTable  Where UnitMasterTable.UnitCode > '" & Replace(Criteria, "'", "''") & "' " & " AND UnitMasterTable.Active =  1 " & " AND (UnitMasterTable.SystemID = " & SystemID & ") " & " Order By UnitMasterTable.UnitCode;"
    End Sub

    ''' <summary>
    ''' Mirror of CreateLookForward. It sorts DESC and keeps the first row, so it returns the
    ''' nearest active code strictly before the criteria.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        ' With the same data, criteria "A3" returns A1 and criteria "A1" returns nothing. The
        ' order is string order, so "T10" sorts before "T2", and stepping back from "T2" lands on
        ' "T10".
        cmdSQLSelect.CommandText = "Select Top 1 UnitMasterTable.UnitID, UnitMasterTable.UnitCode, UnitMasterTable.Active From UnitMasterTable  Where UnitMasterTable.UnitCode < '" & Replace(Criteria, "'", "''") & "' " & " AND UnitMasterTable.Active =  1 " & " AND (UnitMasterTable.SystemID = " & SystemID & ") " & " Order By UnitMasterTable.UnitCode DESC;"
    End Sub

    ''' <summary>
    ''' At-or-after match. Criteria equal to an existing active code return that unit, and a partial
    ''' code returns the first code that sorts at or after it. Inactive units are skipped.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        ' Example: criteria "T" returns the first active code at or after "T", such as T1.
        ' Criteria "T1" returns T1 itself when it is active, or the next active code when it is
        ' not.
        cmdSQLSelect.CommandText = "Select Top 1 UnitMasterTable.UnitID, UnitMasterTable.UnitCode, UnitMasterTable.Active From UnitMasterTable  Where UnitMasterTable.UnitCode  >= '" & Replace(Criteria, "'", "''") & "' " & " AND UnitMasterTable.Active =  1 " & " AND (UnitMasterTable.SystemID = " & SystemID & ") " & " Order By UnitMasterTable.UnitCode;"
    End Sub

    ''' <summary>
    ''' Unlike the code lookups, this one does not require Active = 1, so an inactive unit is still
    ''' found by its ID.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        Dim intWork As Integer = 0
        ' Non-numeric criteria search for UnitID 0. IsNumeric also accepts values such as "12.7",
        ' which CInt rounds to 13. A numeric string beyond Integer range, such as 3000000000,
        ' passes IsNumeric and then makes CInt throw OverflowException.
        If IsNumeric(Criteria) Then intWork = CInt(Criteria)
        ' The query has no Active test and uses a bare integer, not a quoted string. With criteria
        ' "57" and SystemID 2 the condition reads UnitID  = 57  AND (UnitMasterTable.SystemID =
        ' 2).
        cmdSQLSelect.CommandText = "Select Top 1 UnitMasterTable.UnitID, UnitMasterTable.UnitCode, UnitMasterTable.Active From UnitMasterTable  Where UnitID  = " & intWork.ToString & " " & " AND (UnitMasterTable.SystemID = " & SystemID & ") " & " Order By UnitID;"
    End Sub

    ''' <summary>
    ''' Loads the fld* fields from drCurrentRow, or resets them to new-unit defaults when there is
    ''' no saved row to read. SaveCurrentRow copies the same fields back, apart from the joined
    ''' fldStr*Code values, which only ever flow from the row into the fields.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim bolNewRow As Boolean = False

        ' drCurrentRow is Nothing before any row has been chosen.
        If IsNothing(drCurrentRow) Then
            bolNewRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            ' A row made with NewRow and not yet added to a table has RowState Detached. Its
            ' fields are reset to defaults instead of being read.
            bolNewRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            ' An added row whose UnitCode was never set still holds DBNull in column 1, so it is
            ' treated as new and its fields are reset rather than read.
            bolNewRow = True
        End If

        ' For a saved row the conversions below run in order. The first one that meets a DBNull
        ' value throws InvalidCastException, and a missing column throws ArgumentException. Either
        ' way, earlier fields are already updated while later ones keep their old values.
        If Not bolNewRow Then
            'Integer
            fldIntUnitID = CInt(drCurrentRow("UnitID"))
            'String
            fldStrUnitCode = CStr(drCurrentRow("UnitCode"))
            ' The Look* commands return only UnitID, UnitCode and Active. During a lookup only the
            ' two fields above are read, and the rest keep their previous values.
            If Not PerformingLookup Then
                ' Active is returned by the Look* commands too, but this read sits inside the
                ' lookup guard, so a lookup leaves fldB_Active as it was.
                fldB_Active = CBool(drCurrentRow("Active"))
                fldBCompanyOwned = CBool(drCurrentRow("CompanyOwned"))
                fldStrOnOffRoadUse = CStr(drCurrentRow("OnOffRoadUse"))
                fldStrPrimaryMeter = CStr(drCurrentRow("PrimaryMeter"))
                ' Meter IDs are read with CInt. Together with the CDate reads of the meter dates,
                ' they require every meter column to hold a value.
                fldIntOdometerID = CInt(drCurrentRow("OdometerID"))
                ' Meter dates are read with CDate and no DBNull check, unlike the five dates
                ' further down. A DBNull stored here makes this conversion throw.
                fldDOdometerDate = CDate(drCurrentRow("OdometerDate"))
                ' Single keeps about 7 significant digits. A stored reading of 1234567.89 arrives
                ' here as 1234568, and that rounded value is what SaveCurrentRow writes back.
                fldSngLastOdometer = CSng(drCurrentRow("LastOdometer"))
                fldIntHourMeterID = CInt(drCurrentRow("HourMeterID"))
                fldDHourMeterDate = CDate(drCurrentRow("HourMeterDate"))
                fldSngLastHourMeter = CSng(drCurrentRow("LastHourMeter"))
                fldIntFuelMeterID = CInt(drCurrentRow("FuelMeterID"))
                fldDFuelMeterDate = CDate(drCurrentRow("FuelMeterDate"))
                fldSngLastFuelMeter = CSng(drCurrentRow("LastFuelMeter"))
                fldIntOtherMeterID = CInt(drCurrentRow("OtherMeterID"))
                fldDOtherMeterDate = CDate(drCurrentRow("OtherMeterDate"))
                fldSngLastOtherMeter = CSng(drCurrentRow("LastOtherMeter"))
                ' UnitStatusCode is one of the joined columns. It exists only in rows filled
                ' through GetBasicSelectCommand, and reading it from a row without that column
                ' throws ArgumentException.
                fldStrUnitStatusCode = CStr(drCurrentRow("UnitStatusCode"))
                fldStrDepartmentCode = CStr(drCurrentRow("DepartmentCode"))
                fldStrLocationCode = CStr(drCurrentRow("LocationCode"))
                fldStrEmployeeCode = CStr(drCurrentRow("EmployeeCode"))
                fldStrTaxCode = CStr(drCurrentRow("TaxCode"))
                fldStrFuelCard = CStr(drCurrentRow("FuelCard"))
                ' ContractID and its code are read together. Like every ID here, a DBNull in the
                ' column makes CInt throw.
                fldIntContractID = CInt(drCurrentRow("ContractID"))
                fldStrContractCode = CStr(drCurrentRow("ContractCode"))
                fldBFuelTaxReport = CBool(drCurrentRow("FuelTaxReport"))
                ' VINNumber is read with CStr, so an empty string stays empty while a NULL throws.
                fldStrVinNumber = CStr(drCurrentRow("VINNumber"))
                fldIntUnitStatusID = CInt(drCurrentRow("UnitStatusID"))
                fldIntModelID = CInt(drCurrentRow("ModelID"))
                fldStrModelCode = CStr(drCurrentRow("ModelCode"))
                fldStrModelYear = CStr(drCurrentRow("ModelYear"))
                fldIntManufacturerID = CInt(drCurrentRow("ManufacturerID"))
                fldStrManufacturerCode = CStr(drCurrentRow("ManufacturerCode"))
                fldIntClassID = CInt(drCurrentRow("ClassID"))
                fldStrClassCode = CStr(drCurrentRow("ClassCode"))
                fldIntDepartmentID = CInt(drCurrentRow("DepartmentID"))
                fldIntLocationID = CInt(drCurrentRow("LocationID"))
                fldIntPMGroupID = CInt(drCurrentRow("PMGroupID"))
                fldStrPMGroupCode = CStr(drCurrentRow("PMGroupCode"))
                fldIntEmployeeID = CInt(drCurrentRow("EmployeeID"))
                fldIntTaxID = CInt(drCurrentRow("TaxID"))
                fldIntTypeFluidID = CInt(drCurrentRow("TypeFluidID"))
                fldStrTypeFluidCode = CStr(drCurrentRow("TypeFluidCode"))
                fldIntCustomerID = CInt(drCurrentRow("CustomerID"))
                fldStrCustomerCode = CStr(drCurrentRow("CustomerCode"))
                fldStrTitleState = CStr(drCurrentRow("TitleState"))
                fldStrTitleNumber = CStr(drCurrentRow("TitleNumber"))
                ' Term is read with CInt. The DataTable column is Int32, so no rounding happens
                ' here.
                fldIntTerm = CInt(drCurrentRow("Term"))
                ' PurchaseDate, SaleDate, InsuranceExpiration and both warranty end dates may be
                ' NULL. Nothing, which is DateTime.MinValue, stands for "no date" in the fields,
                ' and SaveCurrentRow turns it back into DBNull.
                If Not IsDBNull(drCurrentRow("PurchaseDate")) Then
                    fldDatePurchaseDate = CDate(drCurrentRow("PurchaseDate"))
                Else
                    fldDatePurchaseDate = Nothing
                End If
                ' Cost, residual value and payment go through the same Single conversion. A stored
                ' cost of 98765.4321 becomes 98765.43 as Single and is written back by
                ' SaveCurrentRow as 98765.4297.
                fldSngPurchaseCost = CSng(drCurrentRow("PurchaseCost"))
                fldSngResidualValue = CSng(drCurrentRow("ResidualValue"))
                fldSngPayment = CSng(drCurrentRow("Payment"))
                fldBLeased = CBool(drCurrentRow("Leased"))
                fldIntOriginalOdometer = CInt(drCurrentRow("OriginalOdometer"))
                fldIntDealerID = CInt(drCurrentRow("DealerID"))
                ' DealerCode is the alias given to VendorCodeTable.VendorCode in
                ' GetBasicSelectCommand. It exists only in rows filled through that select.
                fldStrDealerCode = CStr(drCurrentRow("DealerCode"))
                If Not IsDBNull(drCurrentRow("SaleDate")) Then
                    fldDateSaleDate = CDate(drCurrentRow("SaleDate"))
                Else
                    fldDateSaleDate = Nothing
                End If
                fldSngSalePrice = CSng(drCurrentRow("SalePrice"))
                fldSngMarketValue = CSng(drCurrentRow("MarketValue"))
                fldIntInsuranceID = CInt(drCurrentRow("InsuranceID"))
                ' InsuranceCode comes from the second vendor join, the one aliased
                ' VendorCodeTable1.
                fldStrInsuranceCode = CStr(drCurrentRow("InsuranceCode"))
                fldStrInsurancePolicy = CStr(drCurrentRow("InsurancePolicy"))
                If Not IsDBNull(drCurrentRow("InsuranceExpiration")) Then
                    fldDateInsuranceExpiration = CDate(drCurrentRow("InsuranceExpiration"))
                Else
                    fldDateInsuranceExpiration = Nothing
                End If
                fldSngInsuranceAmount = CSng(drCurrentRow("InsuranceAmount"))
                fldIntGrossVehicleWeight = CInt(drCurrentRow("GrossVehicleWeight"))
                fldIntNetVehicleWeight = CInt(drCurrentRow("NetVehicleWeight"))
                ' The dimensions come from Double columns through CSng. Their stored two-decimal
                ' values fit easily within the precision of Single.
                fldSngUnitHeight = CSng(drCurrentRow("UnitHeight"))
                fldSngUnitWidth = CSng(drCurrentRow("UnitWidth"))
                fldSngUnitLength = CSng(drCurrentRow("UnitLength"))
                fldIntGVWFrontAxle = CInt(drCurrentRow("GVWFrontAxle"))
                fldIntGVWRearAxle = CInt(drCurrentRow("GVWRearAxle"))
                fldIntFrontTireDefinitionID = CInt(drCurrentRow("FrontTireDefinitionID"))
                ' FrontTireDefinitionCode and RearTireDefinitionCode come from the two aliased
                ' TireDefinitionCodeTable joins and exist only after such a fill.
                fldStrFrontTireDefinitionCode = CStr(drCurrentRow("FrontTireDefinitionCode"))
                fldIntRearTireDefinitionID = CInt(drCurrentRow("RearTireDefinitionID"))
                fldStrRearTireDefinitionCode = CStr(drCurrentRow("RearTireDefinitionCode"))
                If Not IsDBNull(drCurrentRow("WarrantyEndDate")) Then
                    fldDateWarrantyEndDate = CDate(drCurrentRow("WarrantyEndDate"))
                Else
                    fldDateWarrantyEndDate = Nothing
                End If
                ' The warranty mile and hour columns are Double in the DataTable. CInt rounds any
                ' fraction, with ties going to the even number.
                fldIntWarrantyEndMile = CInt(drCurrentRow("WarrantyEndMile"))
                fldIntWarrantyEndHour = CInt(drCurrentRow("WarrantyEndHour"))
                If Not IsDBNull(drCurrentRow("ExtendedWarrantyEndDate")) Then
                    fldDateExtendedWarrantyEndDate = CDate(drCurrentRow("ExtendedWarrantyEndDate"))
                Else
                    fldDateExtendedWarrantyEndDate = Nothing
                End If
                fldIntExtendedWarrantyEndMile = CInt(drCurrentRow("ExtendedWarrantyEndMile"))
                fldIntExtendedWarrantyEndHour = CInt(drCurrentRow("ExtendedWarrantyEndHour"))
                ' The user-defined strings are read with CStr, so each stored value must be a
                ' string, empty or not.
                fldStrUserDefined1 = CStr(drCurrentRow("UserDefined1"))
                fldStrUserDefined2 = CStr(drCurrentRow("UserDefined2"))
                fldStrUserDefined3 = CStr(drCurrentRow("UserDefined3"))
                fldStrUserDefined4 = CStr(drCurrentRow("UserDefined4"))
                fldStrUserDefined5 = CStr(drCurrentRow("UserDefined5"))
                fldStrUserDefined6 = CStr(drCurrentRow("UserDefined6"))
                fldStrUserDefined7 = CStr(drCurrentRow("UserDefined7"))
                fldStrUserDefined8 = CStr(drCurrentRow("UserDefined8"))
                fldStrUserDefined9 = CStr(drCurrentRow("UserDefined9"))
                ' Notes is read last. It is also the last column SaveCurrentRow writes.
                fldStrNotes = CStr(drCurrentRow("Notes"))
            End If
        Else
            ' Defaults for a new unit. Most foreign IDs start at 1, but LocationID, EmployeeID and
            ' CustomerID start at 0. Because of the inner joins in GetBasicSelectCommand, a unit
            ' saved with these defaults is listed only if each code table has a row with that ID.
            ' Meter IDs start at 1 and meter dates at Today, so the four meter date columns never
            ' receive DateTime.MinValue from a new row.
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            ' A new unit starts active, so the lookups and the ACTIVE filter include it as soon as
            ' it is saved.
            fldB_Active = True
            fldBCompanyOwned = True
            ' "ROAD" fits the 8 characters of OnOffRoadUse and "ODOMETER" fits the 11 of
            ' PrimaryMeter. Longer defaults would be cut by the parameter sizes.
            fldStrOnOffRoadUse = "ROAD"
            fldStrPrimaryMeter = "ODOMETER"
            ' All four meter IDs start at 1, matching the field initializers.
            fldIntOdometerID = 1
            ' Today is the current date with a midnight time, and the other three meter dates take
            ' the same value.
            fldDOdometerDate = Today
            ' Readings start at 0 and are sent as Money 0.0000.
            fldSngLastOdometer = 0
            fldIntHourMeterID = 1
            fldDHourMeterDate = Today
            fldSngLastHourMeter = 0
            fldIntFuelMeterID = 1
            fldDFuelMeterDate = Today
            fldSngLastFuelMeter = 0
            fldIntOtherMeterID = 1
            fldDOtherMeterDate = Today
            fldSngLastOtherMeter = 0
            fldStrVinNumber = Space(0)
            ' UnitStatusID starts at 1, so a new unit saved unchanged joins the status row with ID
            ' 1.
            fldIntUnitStatusID = 1
            fldStrUnitStatusCode = Space(0)
            fldIntModelID = 1
            fldStrModelCode = Space(0)
            fldStrModelYear = Space(0)
            fldIntManufacturerID = 1
            fldStrManufacturerCode = Space(0)
            fldIntClassID = 1
            fldStrClassCode = Space(0)
            fldIntDepartmentID = 1
            fldStrDepartmentCode = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntPMGroupID = 1
            fldStrPMGroupCode = Space(0)
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldIntTaxID = 1
            fldStrTaxCode = Space(0)
            fldIntContractID = 1
            fldStrContractCode = Space(0)
            fldIntCustomerID = 0
            fldStrCustomerCode = Space(0)
            fldStrFuelCard = Space(0)
            fldIntTypeFluidID = 1
            fldStrTypeFluidCode = Space(0)
            ' FuelTaxReport starts True, the same as the field initializer.
            fldBFuelTaxReport = True
            fldStrTitleState = Space(0)
            fldStrTitleNumber = Space(0)
            fldIntTerm = 0
            ' No purchase date. SaveCurrentRow turns this Nothing into DBNull.
            fldDatePurchaseDate = Nothing
            fldSngPurchaseCost = 0
            fldSngResidualValue = 0
            fldSngPayment = 0
            fldBLeased = False
            fldIntOriginalOdometer = 0
            ' The dealer and the insurer both start at vendor ID 1, so an unchanged new unit joins
            ' the same vendor row twice.
            fldIntDealerID = 1
            fldStrDealerCode = Space(0)
            fldDateSaleDate = Nothing
            fldSngSalePrice = 0
            fldSngMarketValue = 0
            fldIntInsuranceID = 1
            fldStrInsuranceCode = Space(0)
            fldStrInsurancePolicy = Space(0)
            fldDateInsuranceExpiration = Nothing
            fldSngInsuranceAmount = 0
            fldIntGrossVehicleWeight = 0
            fldIntNetVehicleWeight = 0
            fldSngUnitHeight = 0
            fldSngUnitWidth = 0
            fldSngUnitLength = 0
            fldIntGVWFrontAxle = 0
            fldIntGVWRearAxle = 0
            ' Both tire definitions start at 1, so the two tire joins use the same definition row
            ' until the user changes them.
            fldIntFrontTireDefinitionID = 1
            fldStrFrontTireDefinitionCode = Space(0)
            fldIntRearTireDefinitionID = 1
            fldStrRearTireDefinitionCode = Space(0)
            fldDateWarrantyEndDate = Nothing
            fldIntWarrantyEndMile = 0
            fldIntWarrantyEndHour = 0
            fldDateExtendedWarrantyEndDate = Nothing
            fldIntExtendedWarrantyEndMile = 0
            fldIntExtendedWarrantyEndHour = 0
            fldStrUserDefined1 = Space(0)
            fldStrUserDefined2 = Space(0)
            fldStrUserDefined3 = Space(0)
            fldStrUserDefined4 = Space(0)
            fldStrUserDefined5 = Space(0)
            fldStrUserDefined6 = Space(0)
            fldStrUserDefined7 = Space(0)
            fldStrUserDefined8 = Space(0)
            fldStrUserDefined9 = Space(0)
            ' Notes starts empty, not Nothing, so CStr and the insert both see a string.
            fldStrNotes = Space(0)

        End If
    End Sub

    ''' <summary>
    ''' Copies the fields into drCurrentRow. The limit check runs first, so a refused add leaves the
    ''' row untouched. BasicSystem turns the limit off, and it applies only in add mode.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        ' Check the number of units.
        If (Not BasicSystem) And bAddMode Then
            ' The count is taken before this row is written. With 40 units stored the add goes
            ' ahead and makes 41; with 41 stored it is refused. NumberOfUnits counts every row in
            ' the table, whatever its SystemID.
            If NumberOfUnits() > 40 Then
                ' The refusal is a plain Exception recognised only by its Source text. A caller
                ' that tells it apart must compare that exact string.
                Dim ex As New Exception
                ex.Source = "{FDD9393F-2542-4045-906B-420D9826BAF3}"
                Throw ex
            End If
        End If
        ' SystemID is always taken from the class, never from the fields, so saving a row stamps
        ' it with the current SystemID.
        drCurrentRow("SystemID") = SystemID
        ' Each assignment changes the current version of the row. For a row loaded from the
        ' database, the first assignment moves RowState from Unchanged to Modified, while the
        ' loaded values remain as the Original version that the Original_ parameters read. A row
        ' that is already Added stays Added.
        drCurrentRow("UnitCode") = fldStrUnitCode
        drCurrentRow("Active") = fldB_Active
        drCurrentRow("CompanyOwned") = fldBCompanyOwned
        drCurrentRow("VINNumber") = fldStrVinNumber
        drCurrentRow("UnitStatusID") = fldIntUnitStatusID
        drCurrentRow("ModelID") = fldIntModelID
        drCurrentRow("ModelYear") = fldStrModelYear
        drCurrentRow("ManufacturerID") = fldIntManufacturerID
        drCurrentRow("ClassID") = fldIntClassID
        drCurrentRow("DepartmentID") = fldIntDepartmentID
        ' LocationID is written as it stands, including the 0 a new unit starts with.
        drCurrentRow("LocationID") = fldIntLocationID
        drCurrentRow("PMGroupID") = fldIntPMGroupID
        drCurrentRow("EmployeeID") = fldIntEmployeeID
        drCurrentRow("TaxID") = fldIntTaxID
        drCurrentRow("OnOffRoadUse") = fldStrOnOffRoadUse
        drCurrentRow("FuelCard") = fldStrFuelCard
        drCurrentRow("ContractID") = fldIntContractID
        drCurrentRow("TypeFluidID") = fldIntTypeFluidID
        drCurrentRow("FuelTaxReport") = fldBFuelTaxReport
        drCurrentRow("PrimaryMeter") = fldStrPrimaryMeter
        drCurrentRow("OdometerID") = fldIntOdometerID
        ' Meter dates are written without a Nothing check. An unset field holds DateTime.MinValue,
        ' which is below the 1753-01-01 floor of SQL Server datetime, so these fields must hold a
        ' real date before saving. GetCurrentRow sets them to Today for a new unit.
        drCurrentRow("OdometerDate") = fldDOdometerDate
        drCurrentRow("LastOdometer") = fldSngLastOdometer
        drCurrentRow("HourMeterID") = fldIntHourMeterID
        drCurrentRow("HourMeterDate") = fldDHourMeterDate
        drCurrentRow("LastHourMeter") = fldSngLastHourMeter
        drCurrentRow("FuelMeterID") = fldIntFuelMeterID
        drCurrentRow("FuelMeterDate") = fldDFuelMeterDate
        drCurrentRow("LastFuelMeter") = fldSngLastFuelMeter
        drCurrentRow("OtherMeterID") = fldIntOtherMeterID
        drCurrentRow("OtherMeterDate") = fldDOtherMeterDate
        drCurrentRow("LastOtherMeter") = fldSngLastOtherMeter
        drCurrentRow("CustomerID") = fldIntCustomerID
        drCurrentRow("TitleState") = fldStrTitleState
        drCurrentRow("TitleNumber") = fldStrTitleNumber
        ' Term goes from an Integer field into an Int32 column with no conversion.
        drCurrentRow("Term") = fldIntTerm
        ' A DateTime set to Nothing equals DateTime.MinValue, 01/01/0001. That value cannot be
        ' stored in a SQL Server datetime column, so it is written as DBNull and read back as
        ' Nothing.
        If fldDatePurchaseDate <> Nothing Then
            ' A real date is stored as it stands, time part included.
            drCurrentRow("PurchaseDate") = fldDatePurchaseDate
        Else
            ' DBNull here becomes SQL NULL in the insert or update. On the next read,
            ' GetCurrentRow turns it back into Nothing.
            drCurrentRow("PurchaseDate") = System.DBNull.Value
        End If
        drCurrentRow("PurchaseCost") = fldSngPurchaseCost
        drCurrentRow("ResidualValue") = fldSngResidualValue
        drCurrentRow("Payment") = fldSngPayment
        drCurrentRow("Leased") = fldBLeased
        drCurrentRow("OriginalOdometer") = fldIntOriginalOdometer
        drCurrentRow("DealerID") = fldIntDealerID
        ' Comparing a DateTime with Nothing compares it with DateTime.MinValue. Only the exact
        ' value 01/01/0001 00:00 is treated as no date; any other date is stored.
        If fldDateSaleDate <> Nothing Then
            drCurrentRow("SaleDate") = fldDateSaleDate
        Else
            drCurrentRow("SaleDate") = System.DBNull.Value
        End If
        drCurrentRow("SalePrice") = fldSngSalePrice
        drCurrentRow("MarketValue") = fldSngMarketValue
        drCurrentRow("InsuranceID") = fldIntInsuranceID
        drCurrentRow("InsurancePolicy") = fldStrInsurancePolicy
        If fldDateInsuranceExpiration <> Nothing Then
            drCurrentRow("InsuranceExpiration") = fldDateInsuranceExpiration
        Else
            drCurrentRow("InsuranceExpiration") = System.DBNull.Value
        End If
        drCurrentRow("InsuranceAmount") = fldSngInsuranceAmount
        drCurrentRow("GrossVehicleWeight") = fldIntGrossVehicleWeight
        drCurrentRow("NetVehicleWeight") = fldIntNetVehicleWeight
        ' The Single dimension is widened into the Double column, and the Decimal parameter later
        ' rounds it to two places.
        drCurrentRow("UnitHeight") = fldSngUnitHeight
        drCurrentRow("UnitWidth") = fldSngUnitWidth
        drCurrentRow("UnitLength") = fldSngUnitLength
        drCurrentRow("GVWFrontAxle") = fldIntGVWFrontAxle
        drCurrentRow("GVWRearAxle") = fldIntGVWRearAxle
        drCurrentRow("FrontTireDefinitionID") = fldIntFrontTireDefinitionID
        drCurrentRow("RearTireDefinitionID") = fldIntRearTireDefinitionID
        If fldDateWarrantyEndDate <> Nothing Then
            drCurrentRow("WarrantyEndDate") = fldDateWarrantyEndDate
        Else
            drCurrentRow("WarrantyEndDate") = System.DBNull.Value
        End If
        drCurrentRow("WarrantyEndMile") = fldIntWarrantyEndMile
        drCurrentRow("WarrantyEndHour") = fldIntWarrantyEndHour
        If fldDateExtendedWarrantyEndDate <> Nothing Then
            drCurrentRow("ExtendedWarrantyEndDate") = fldDateExtendedWarrantyEndDate
        Else
            drCurrentRow("ExtendedWarrantyEndDate") = System.DBNull.Value
        End If
        drCurrentRow("ExtendedWarrantyEndMile") = fldIntExtendedWarrantyEndMile
        drCurrentRow("ExtendedWarrantyEndHour") = fldIntExtendedWarrantyEndHour
        drCurrentRow("UserDefined1") = fldStrUserDefined1
        drCurrentRow("UserDefined2") = fldStrUserDefined2
        drCurrentRow("UserDefined3") = fldStrUserDefined3
        drCurrentRow("UserDefined4") = fldStrUserDefined4
        drCurrentRow("UserDefined5") = fldStrUserDefined5
        drCurrentRow("UserDefined6") = fldStrUserDefined6
        drCurrentRow("UserDefined7") = fldStrUserDefined7
        drCurrentRow("UserDefined8") = fldStrUserDefined8
        drCurrentRow("UserDefined9") = fldStrUserDefined9
        ' Notes is copied last. After this line every stored column except UnitID holds the field
        ' values, ready for the adapter.
        drCurrentRow("Notes") = fldStrNotes
    End Sub

    ''' <summary>
    ''' Only the code is taken from the lookup. The other fields keep whatever they held, so call
    ''' GetCurrentRow first if new-row defaults are wanted.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Only UnitCode is set. UnitID and every other field keep whatever they held before this
        ' call.
        fldStrUnitCode = Value
    End Sub

    ''' <summary>
    ''' Name of the key column used for this table.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitID"
        End Get
    End Property

    ''' <summary>
    ''' The filter, sort and search strings added here are the exact values that CreateSelectCommand
    ''' compares against. Renaming one here without changing it there sends that choice to the Case
    ''' Else branches. The defaults are no filter, sort by unit, and FIND FIRST.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        ' The same text as dtMaster.TableName in CreateTable and as the MappingName the grid style
        ' uses.
        TableName = "UnitMasterTable"
        ' ACTIVE is the only filter with its own case in CreateSelectCommand.
        colFilters.Add("ACTIVE")
        colFilters.Add("NO FILTER")
        ' The default filter matches no case, so lists start out including inactive units.
        Filter = "NO FILTER"

        ' The sort orders are added using the constants themselves, so CreateSelectCommand
        ' receives the identical strings.
        colSortOrders.Add(sortUnitID)
        colSortOrders.Add(sortClassCode)
        colSortOrders.Add(sortCustomerCode)
        colSortOrders.Add(sortDepartmentCode)
        colSortOrders.Add(sortEmployeeCode)
        colSortOrders.Add(sortLocationCode)
        colSortOrders.Add(sortManufacturerCode)
        colSortOrders.Add(sortModelCode)
        colSortOrders.Add(sortVINNumber)
        ' The default sort, sortUnitID, falls to the Case Else branch in CreateSelectCommand and
        ' orders by UnitCode.
        SortOrder = sortUnitID

        ' "EXACT" has no case of its own in CreateSelectCommand. It is handled by the Case Else
        ' equality branch.
        colSearches.Add("EXACT")
        ' FIND FIRST becomes a ">=" condition on the chosen column.
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        ' FIND FIRST is the default, so the first list starts at the criteria and runs forward in
        ' sort order.
        TypeSearch = "FIND FIRST"
        ' Runs last, after the default filter, sort order and search type are in place.
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Appends the list columns to the first table style already present on the grid. The grid must
    ''' hold at least one style, or Item(0) throws. Each MappingName must match a column of the
    ''' filled table. UnitStatusCode, LocationCode, ManufacturerCode, ModelCode, ClassCode,
    ''' DepartmentCode, CustomerCode, EmployeeCode, PMGroupCode and TaxCode exist only after a fill,
    ''' because they come from the joins. Widths are in pixels.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim txtColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim boolColumn As System.Windows.Forms.DataGridBoolColumn
        Dim dgTableStyle As New System.Windows.Forms.DataGridTableStyle
        Dim strFieldName As String = FieldName
        ' Item(0) replaces the style created in the declaration, so every column below is appended
        ' to the grid's existing first style, after any columns it already has.
        dgTableStyle = dg.TableStyles.Item(0)

        '   CREATE A STYLE FOR THE GRID
        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' UnitCode is the first column this method adds, at 108 pixels wide.
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            ' Disabling the text box together with ReadOnly keeps the cell from taking an edit
            ' caret. The list is for browsing only.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 108
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)


        ' Active is shown as a read-only check box, centred in an 80-pixel column.
        boolColumn = New System.Windows.Forms.DataGridBoolColumn
        With boolColumn
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(boolColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' UnitStatusCode comes from the status join, so this column shows data only after a
            ' fill through GetBasicSelectCommand.
            .MappingName = "UnitStatusCode"
            .HeaderText = "Status Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' VINNumber is a column of the unit itself, shown read-only at 150 pixels.
            .MappingName = "VINNumber"
            .HeaderText = "VIN Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' LocationCode comes from the location join.
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ManufacturerCode"
            .HeaderText = "Manufacturer"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ModelCode"
            .HeaderText = "Model"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)


        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' ModelYear belongs to UnitMasterTable, so unlike its joined neighbours it exists in
            ' dtMaster before any fill.
            .MappingName = "ModelYear"
            .HeaderText = "Year"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' ClassCode comes from the class join.
            .MappingName = "ClassCode"
            .HeaderText = "Class"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "DepartmentCode"
            .HeaderText = "Department"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        boolColumn = New System.Windows.Forms.DataGridBoolColumn
        With boolColumn
            .Alignment = HorizontalAlignment.Center
            ' CompanyOwned is shown as a centred check box, 95 pixels wide.
            .MappingName = "CompanyOwned"
            .HeaderText = "Company Owned"
            .ReadOnly = True
            .Width = 95
        End With
        dgTableStyle.GridColumnStyles.Add(boolColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' CustomerCode comes from the customer join, with the header "Customer".
            .MappingName = "CustomerCode"
            .HeaderText = "Customer"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' PMGroupCode comes from the PM group join.
            .MappingName = "PMGroupCode"
            .HeaderText = "PM Group"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TaxCode"
            .HeaderText = "Tax Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            ' OnOffRoadUse holds values such as "ROAD". The header text shown is "Normal Use".
            .MappingName = "OnOffRoadUse"
            .HeaderText = "Normal Use"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "FuelCard"
            .HeaderText = "Fuel Card"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(txtColumn)


        boolColumn = New System.Windows.Forms.DataGridBoolColumn
        With boolColumn
            ' No Alignment is set on this check box column, so it keeps the default left
            ' alignment, unlike Active and CompanyOwned.
            .MappingName = "FuelTaxReport"
            .HeaderText = "Fuel Tax Report"
            .ReadOnly = True
            .Width = 75
        End With
        dgTableStyle.GridColumnStyles.Add(boolColumn)

        ' Must equal dtMaster.TableName, "UnitMasterTable", or the grid ignores this style and
        ' shows default columns.
        dgTableStyle.MappingName = "UnitMasterTable"
        dg.TableStyles.Add(dgTableStyle)
    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Declares that criteria for this table are text. All lookups except CreateLookID
            ' compare UnitCode as a quoted string.
            Return eTypeCriteria.StringCriteria
        End Get
    End Property

    ''' <summary>
    ''' Counts units for the limit in SaveCurrentRow. It counts every row, whatever its SystemID.
    ''' The command carries the class Transaction, because SqlClient rejects a command on a
    ''' connection that has a pending transaction unless the command is enlisted in it.
    ''' </summary>
    Public Function NumberOfUnits() As Integer
        ' A new command is built on every call, so nothing carries over between counts.
        Dim cmdWork As New Data.SqlClient.SqlCommand
        Dim objWork As Object
        ' cnLocal must already be open. ExecuteScalar on a closed connection throws
        ' InvalidOperationException.
        cmdWork.Connection = cnLocal
        cmdWork.Transaction = Transaction
        ' COUNT with no GROUP BY always returns one row, 0 for an empty table, so the result is
        ' numeric whenever the query runs. Rows with a NULL UnitID would not be counted.
        cmdWork.CommandText = "Select Count(UnitID) As NumberOfUnits From UnitMasterTable"
        objWork = cmdWork.ExecuteScalar()
        ' ExecuteScalar returns Nothing when there is no result row. Anything non-numeric is
        ' treated as zero units.
        If IsNumeric(objWork) Then
            ' Counts above Integer range would make CInt throw.
            Return CInt(objWork)
        Else
            ' Reached only when the scalar is not numeric. The limit check then sees 0 and lets
            ' the add go ahead.
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Copies each schedule row of the PM group into UnitPMScheduleTable for the given unit. A
    ''' group with no schedule rows inserts nothing. Both commands join SQLTran, so the inserts
    ''' commit or roll back with the surrounding save.
    ''' </summary>
    Public Sub CreatePMSchedule(ByVal intUnitID As Integer, ByVal intPMGroupID As Integer)
        ' A select command reads the group's schedule rows, and a separate insert command writes
        ' one unit schedule row for each of them.
        Dim cmdWork As New Data.SqlClient.SqlCommand
        Dim cmdInsert As New Data.SqlClient.SqlCommand
        ' The adapter is used here only for Fill through its SelectCommand.
        Dim dadWork As New Data.SqlClient.SqlDataAdapter
        Dim dtbWork As New DataTable
        Dim drDataRow As DataRow
        cmdWork.Connection = cnLocal
        ' Each command gets constIntTimeOut as its time limit, and the limit applies to each
        ' execution separately.
        cmdWork.CommandTimeout = constIntTimeOut
        ' Both commands enlist in SQLTran, which must belong to cnLocal. Otherwise SqlClient
        ' refuses to run them.
        cmdWork.Transaction = SQLTran
        cmdInsert.Connection = cnLocal
        cmdInsert.Transaction = SQLTran
        cmdInsert.CommandTimeout = constIntTimeOut
        dadWork.SelectCommand = cmdWork
        dadWork.InsertCommand = cmdInsert
        ' The group ID is an Integer joined into the text. For 7 the query reads "Select * From
        ' PMGroupScheduleTable Where PMGroupID = 7;".
        cmdWork.CommandText = "Select * From PMGroupScheduleTable Where PMGroupID = " & intPMGroupID & ";"
        With cmdInsert.Parameters
            ' Values are assigned by hand in the loop below. The source column names are not what
            ' fills them.
            .Add(New Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New Data.SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New Data.SqlClient.SqlParameter("@RepairID", SqlDbType.Int, 4, "RepairID"))
            ' Frequency and TypeSchedule go out as NVarChar 8, so longer values are cut to their
            ' first 8 characters.
            .Add(New Data.SqlClient.SqlParameter("@Frequency", SqlDbType.NVarChar, 8, "Frequency"))
            .Add(New Data.SqlClient.SqlParameter("@TypeSchedule", SqlDbType.NVarChar, 8, "TypeSchedule"))
            .Add(New Data.SqlClient.SqlParameter("@ServiceLevel", SqlDbType.NVarChar, 50, "ServiceLevel"))
            .Add(New Data.SqlClient.SqlParameter("@ServiceMiles", SqlDbType.Int, 4, "ServiceMiles"))
            .Add(New Data.SqlClient.SqlParameter("@ServiceHours", SqlDbType.Int, 4, "ServiceHours"))
            .Add(New Data.SqlClient.SqlParameter("@ServiceDays", SqlDbType.Int, 4, "ServiceDays"))
            .Add(New Data.SqlClient.SqlParameter("@ServiceGallons", SqlDbType.Int, 4, "ServiceGallons"))
            .Add(New Data.SqlClient.SqlParameter("@ServiceOther", SqlDbType.Int, 4, "ServiceOther"))
            ' LastDate gets a date-only value, set in the loop.
            .Add(New Data.SqlClient.SqlParameter("@LastDate", SqlDbType.DateTime, 8, "LastDate"))
        End With
        ' SqlClient binds parameters by name, so the order of the column list here does not have
        ' to follow the order in which the parameters were added.
        cmdInsert.CommandText = "INSERT INTO UnitPMScheduleTable(SystemID, UnitID, RepairID, Frequency, TypeSchedule, LastDate, ServiceLevel, ServiceMiles, ServiceHours, ServiceDays, ServiceGallons, ServiceOther ) VALUES (@SystemID, @UnitID, @RepairID, @Frequency, @TypeSchedule, @LastDate, @ServiceLevel, @ServiceMiles, @ServiceHours, @ServiceDays, @ServiceGallons, @ServiceOther);"
        ' Fill opens cnLocal if it is closed and leaves it as it found it. Since the connection
        ' has a pending transaction, cmdWork carries SQLTran so that the select is allowed to run.
        dadWork.Fill(dtbWork)
        ' The same cmdInsert runs once per schedule row. Only the parameter values change between
        ' runs.
        For Each drDataRow In dtbWork.Rows
            With cmdInsert.Parameters
                ' SystemID comes from the class, not from the group row, so the copied schedule
                ' belongs to the current SystemID.
                .Item("@SystemID").Value = SystemID
                .Item("@UnitID").Value = intUnitID
                ' RepairID and the service values are copied as they stand, DBNull included.
                .Item("@RepairID").Value = drDataRow("RepairID")
                .Item("@Frequency").Value = drDataRow("Frequency")
                .Item("@TypeSchedule").Value = drDataRow("TypeSchedule")
                ' Today already carries a midnight time. The round trip through the short date
                ' string keeps LastDate to the date only, so a schedule created on any day starts
                ' counting from 00:00 of that day.
                .Item("@LastDate").Value = CDate(Today.ToShortDateString)
                .Item("@ServiceLevel").Value = drDataRow("ServiceLevel")
                ' Service miles, hours and days pass straight from the group row to the Int
                ' parameters.
                .Item("@ServiceMiles").Value = drDataRow("ServiceMiles")
                .Item("@ServiceHours").Value = drDataRow("ServiceHours")
                .Item("@ServiceDays").Value = drDataRow("ServiceDays")
                ' The group table names this column ServiceFuel, while the unit schedule stores it
                ' as ServiceGallons.
                .Item("@ServiceGallons").Value = drDataRow("ServiceFuel")
                ' ServiceOther is copied last, completing the parameter set before the insert
                ' runs.
                .Item("@ServiceOther").Value = drDataRow("ServiceOther")
            End With
            ' Inserts one row per schedule row. A failure stops the loop with the earlier inserts
            ' still pending in SQLTran.
            cmdInsert.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' Creates the single tracker row for the unit, keyed by UnitID and SystemID.
    ''' DeleteRelatedRecords removes it again, together with the unit's TrackerHistoryTable rows.
    ''' </summary>
    Public Sub CreateTrackerMaster(ByVal intUnitID As Integer)
        Dim cmdInsert As New Data.SqlClient.SqlCommand
        cmdInsert.Connection = cnLocal
        cmdInsert.CommandTimeout = constIntTimeOut
        cmdInsert.Transaction = SQLTran
        ' Example: unit 57 with SystemID 2 gives VALUES (57, 2). Every other column of
        ' TrackerMasterTable takes its table default or NULL.
        cmdInsert.CommandText = "INSERT INTO TrackerMasterTable(UnitID, SystemID ) VALUES (" & intUnitID & ", " & SystemID & ");"
        ' One row is inserted per call. Calling it twice for the same unit inserts twice, unless
        ' the table rejects the second row.
        cmdInsert.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Removes every row tied to the unit in the other tables, matched on UnitID alone, before the
    ''' unit row itself is deleted. All commands join Transaction. If a statement fails part way,
    ''' the exception propagates and whatever was already deleted stays pending in that transaction
    ''' for its owner to commit or roll back. Tables with no rows for the unit are simply
    ''' unaffected.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        ' One command object is reused for every statement; only CommandText changes between
        ' executions.
        Dim cmdDelete As New Data.SqlClient.SqlCommand
        ' This method uses SQLConnection and Transaction, whereas CreatePMSchedule and
        ' CreateTrackerMaster use cnLocal and SQLTran. The transaction given must belong to this
        ' connection.
        cmdDelete.Connection = SQLConnection
        cmdDelete.Transaction = Transaction
        ' The timeout applies to each ExecuteNonQuery separately, so each of the two batches at
        ' the end gets the full constIntTimeOut.
        cmdDelete.CommandTimeout = constIntTimeOut

        ' These single-table deletes do not depend on one another, so their order among themselves
        ' is free. Only the tire and repair order batches below have a required order.
        cmdDelete.CommandText = "Delete From UnitPMScheduleTable Where UnitID = " & intID & ";"
        ' The unit ID is an Integer joined into the text. For 57 the statement reads "Delete From
        ' UnitPMScheduleTable Where UnitID = 57;", which removes rows CreatePMSchedule copied in.
        cmdDelete.ExecuteNonQuery()

        ' Meter rows for the unit.
        cmdDelete.CommandText = "Delete From UnitMeterTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Picture rows for the unit.
        cmdDelete.CommandText = "Delete From UnitPictureTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Component rows for the unit.
        cmdDelete.CommandText = "Delete From UnitComponentTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' License rows for the unit.
        cmdDelete.CommandText = "Delete From UnitLicenseTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Tickler rows for the unit.
        cmdDelete.CommandText = "Delete From UnitTicklerTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Recurring charge rows for the unit.
        cmdDelete.CommandText = "Delete From UnitRecurringChargeTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Statistics rows for the unit.
        cmdDelete.CommandText = "Delete From UnitStatisticsTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        cmdDelete.CommandText = "Delete From TrackerMasterTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Tracker history rows. They are removed separately from the master row above, and neither
        ' delete depends on the other.
        cmdDelete.CommandText = "Delete From TrackerHistoryTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Flat and retread rows are found only through TireInventoryTable.UnitID, so both must be
        ' deleted before the inventory rows they join to. If the inventory delete ran first, the
        ' two joins would find nothing for this unit. The three statements go in one batch and run
        ' in the order written.
        cmdDelete.CommandText = "Delete TireFlatTable From TireFlatTable Inner Join TireInventoryTable ON " &
        "TireInventoryTable.TireID = TireFlatTable.TireID " &
        "Where TireInventoryTable.UnitID = " & intID & ";" &
        "Delete TireRetreadTable From TireRetreadTable Inner Join TireInventoryTable ON " &
        "TireInventoryTable.TireID = TireRetreadTable.TireID " &
        "Where TireInventoryTable.UnitID = " & intID & ";" &
        "Delete From TireInventoryTable " &
        "Where UnitID = " & intID & ";"
        ' ExecuteNonQuery returns the total count for the whole batch, and the count is not used.
        ' A statement that finds no rows is not an error.
        cmdDelete.ExecuteNonQuery()

        ' Pre-trip inspection rows for the unit.
        cmdDelete.CommandText = "Delete From PreTripInspectionTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Unposted fluid tickets. Posted tickets are removed by the next statement.
        cmdDelete.CommandText = "Delete From FluidTicketEntryTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Posted fluid ticket rows for the unit.
        cmdDelete.CommandText = "Delete From PostedFluidTicketTable Where UnitID = " & intID & ";"
        cmdDelete.ExecuteNonQuery()

        ' Repair order children are reached through RODetailTable and then ROHeaderTable. Parts,
        ' outside parts, labor and vendor rows go first, then detail rows, then headers. Each
        ' delete needs the rows it joins through to still exist, so moving a header or detail
        ' delete earlier would leave that unit's child rows behind.
        cmdDelete.CommandText = "Delete ROInventoryPartsTable From ROInventoryPartsTable Inner Join RODetailTable ON " &
        "ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID Inner Join ROHeaderTable ON " &
        "RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " &
        "Where ROHeaderTable.UnitID = " & intID & "; " &
         "Delete ROOutsidePartsTable From ROOutsidePartsTable Inner Join RODetailTable ON " &
        "ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID Inner Join ROHeaderTable ON " &
        "RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " &
        "Where ROHeaderTable.UnitID = " & intID & "; " &
         "Delete ROLaborTable From ROLaborTable Inner Join RODetailTable ON " &
        "ROLaborTable.RODetailID = RODetailTable.RODetailID Inner Join ROHeaderTable ON " &
        "RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " &
        "Where ROHeaderTable.UnitID = " & intID & "; " &
         "Delete ROVendorTable From ROVendorTable Inner Join RODetailTable ON " &
        "ROVendorTable.RODetailID = RODetailTable.RODetailID Inner Join ROHeaderTable ON " &
        "RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " &
        "Where ROHeaderTable.UnitID = " & intID & "; " &
         "Delete RODetailTable From RODetailTable Inner Join ROHeaderTable ON " &
        "ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " &
        "Where ROHeaderTable.UnitID = " & intID & ";" &
         "Delete From ROHeaderTable Where ROHeaderTable.UnitID = " & intID & ";"
        ' The six repair order deletes run as one batch in one round trip, under the same
        ' transaction as every statement above.
        cmdDelete.ExecuteNonQuery()
    End Sub
End Class
