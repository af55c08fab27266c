' Keeps fluid ticket entries in step between the FluidTicketEntryTable rows in SQL Server and a
' set of public fields that a form reads and writes. InitializeClass fills the filter, sort and
' search lists, prepares the data table and copies ticket defaults from a system-control record.
' The Create overrides then fill in the SQL text and parameters of the inherited commands, and
' every search shares one @Criteria parameter set by SetCriteriaParameter. GetCurrentRow copies
' the current joined row into the fields, or resets them to new-ticket defaults, and
' SaveCurrentRow writes them back. Option Strict Off lets the Object values from DataRow items
' convert implicitly into the typed fields.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms

''' <summary>
''' Each public fld field mirrors one column of the joined select. The ID fields are the ones
''' written back on save, while the matching code strings come only from joined lookup tables and
''' are filled in by GetCurrentRow.
''' </summary>
Public Class clsFluidTicketEntryTable
    Inherits clsTableStandard


    ''' <summary>
    ''' CreateSelectCommand and TypeCriteria switch on these exact strings, and InitializeClass
    ''' offers them in colSortOrders, so the text must stay identical in all three places.
    ''' </summary>
    Public Const sortTicketID As String = "TICKET ID"
    ''' <summary>
    ''' Sorting by UNIT ID orders on UnitCode, then ReadingDate, then NewReading, and it makes
    ''' TypeCriteria report string criteria.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"

    ''' <summary>
    ''' When Filter equals this value, CreateSelectCommand adds Tagged = 1 to the WHERE clause; the
    ''' other offered filter, NO FILTER, adds nothing.
    ''' </summary>
    Public Const filterTagged As String = "TAGGED"

    'FluidTicketEntryTable
    Public fldIntTicketID As Integer
    ''' <summary>
    ''' New and the reset branch of GetCurrentRow both start a ticket as tagged.
    ''' </summary>
    Public fldBTagged As Boolean
    Public fldStrPumpTransactionNo As String
    Public fldIntUnitID As Integer
    ''' <summary>
    ''' Code strings such as this one are filled from joined tables in GetCurrentRow and are never
    ''' written by SaveCurrentRow; only the matching ID goes back to the database.
    ''' </summary>
    Public fldStrUnitCode As String
    Public fldStrUnitStatusCode As String
    ''' <summary>
    ''' Both date fields start as Nothing, the default Date; GetCurrentRow replaces a DBNull or
    ''' default date with Today before the form sees it.
    ''' </summary>
    Public fldDReadingDate As Date
    Public fldDTicketDate As Date
    Public fldIntVendorID As Integer
    Public fldStrVendorCode As String
    Public fldIntTankID As Integer
    Public fldStrTankCode As String
    Public fldIntTypeFluidID As Integer
    Public fldStrTypeFluidCode As String
    ''' <summary>
    ''' Unlike most lookups, the fluid category is stored as text on the ticket itself rather than
    ''' as an ID with a joined code.
    ''' </summary>
    Public fldStrFluidCategory As String
    Public fldIntTaxID As Integer
    Public fldStrTaxCode As String
    Public fldIntDepartmentID As Integer
    Public fldStrDepartmentCode As String
    Public fldIntContractID As Integer
    Public fldStrContractCode As String
    Public fldIntEmployeeID As Integer
    Public fldStrEmployeeCode As String
    ''' <summary>
    ''' A new ticket gets ROAD here in the reset branch of GetCurrentRow; the parameters store it as
    ''' NVarChar(8).
    ''' </summary>
    Public fldStrOnOffRoadUse As String
    Public fldBFuelTaxReport As Boolean
    Public fldBOutSidePurchase As Boolean
    ''' <summary>
    ''' Cost, quantity and reading fields are Single here, Double in the data table and Money in the
    ''' SQL parameters; implicit conversions under Option Strict Off bridge the three types.
    ''' </summary>
    Public fldSngCostPerUnit As Single
    Public fldSngTotalCost As Single
    Public fldSngQuantity As Single
    Public fldStrFluidUnitOfMeasure As String
    ''' <summary>
    ''' A new ticket takes this flag from fldbStdCostPerUnit, which InitializeClass loads from
    ''' system control.
    ''' </summary>
    Public fldBCostPerUnitEntered As Boolean
    Public fldBMeterReading As Boolean
    ''' <summary>
    ''' The reset branch of GetCurrentRow sets ODOMETER here for a new ticket, the same value it
    ''' gives fldStrPrimaryMeter.
    ''' </summary>
    Public fldStrMeterType As String
    Public fldIntMeterNumber As Integer
    Public fldSngNewReading As Single
    Public fldSngLastReading As Single
    Public fldSngReadingChange As Single

    'UnitMasterTable
    Public fldStrPrimaryMeter As String

    'InventoryMasterTable
    Public fldIntInventoryID As Integer
    ''' <summary>
    ''' Filled from InventoryMasterTable.QtyOnHand on each full read and set to 0 on a reset;
    ''' SaveCurrentRow never writes it.
    ''' </summary>
    Public fldSngQtyOnHand As Single
    Public fldSngPartCost As Single

    ''' <summary>
    ''' These limits are copied from the system-control record in InitializeClass and stay 0 until
    ''' that method has run.
    ''' </summary>
    Public fldIntMaxMilesOnTicket As Integer
    Public fldIntMaxHoursOnTicket As Integer
    Public fldIntMaxOtherOnTicket As Integer

    ''' <summary>
    ''' Defaults for OutSidePurchase and CostPerUnitEntered on a new ticket. InitializeClass
    ''' replaces them with the system-control values; before that they keep False and True from New.
    ''' </summary>
    Public fldbStdOutsidePurchase As Boolean
    Public fldbStdCostPerUnit As Boolean

    Public fldStrFluidCategoryCode As String
    Public fldStrUnitOfMeasureCode As String

    ''' <summary>
    ''' Sets every field to an empty, zero or fixed starting value. Strings use Space(0), which is
    ''' an empty string, so no string field is Nothing even before GetCurrentRow runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        fldIntTicketID = 0
        ' Starts as tagged, matching the reset branch of GetCurrentRow.
        fldBTagged = True
        fldStrPumpTransactionNo = Space(0)

        fldIntUnitID = 0
        fldStrUnitCode = Space(0)
        fldStrUnitStatusCode = Space(0)

        ' Nothing gives the default Date, which the reset branch of GetCurrentRow detects and
        ' replaces with Today.
        fldDReadingDate = Nothing
        fldDTicketDate = Nothing
        fldIntVendorID = 0
        fldStrVendorCode = Space(0)

        fldIntTankID = 0
        fldStrTankCode = Space(0)

        fldIntTypeFluidID = 0
        fldStrTypeFluidCode = Space(0)

        fldStrFluidCategory = Space(0)

        fldIntTaxID = 0
        fldStrTaxCode = Space(0)

        fldIntDepartmentID = 0
        fldStrDepartmentCode = Space(0)

        fldIntContractID = 0
        fldStrContractCode = Space(0)

        fldIntEmployeeID = 0
        fldStrEmployeeCode = Space(0)

        fldStrOnOffRoadUse = Space(0)
        ' Fuel tax reporting starts on; the reset branch of GetCurrentRow sets it to True again
        ' for each new ticket.
        fldBFuelTaxReport = True
        fldBOutSidePurchase = False
        fldSngCostPerUnit = 0
        fldSngTotalCost = 0
        fldSngQuantity = 0
        fldStrFluidUnitOfMeasure = Space(0)
        fldBCostPerUnitEntered = True
        fldBMeterReading = True
        fldStrMeterType = Space(0)
        fldIntMeterNumber = 0
        fldSngNewReading = 0
        fldSngLastReading = 0
        fldSngReadingChange = 0

        fldStrPrimaryMeter = Space(0)

        fldIntInventoryID = 0
        fldSngQtyOnHand = 0
        fldSngPartCost = 0

        fldIntMaxMilesOnTicket = 0
        fldIntMaxHoursOnTicket = 0
        fldIntMaxOtherOnTicket = 0

        fldbStdOutsidePurchase = False
        ' Starts True to match the system-control default that InitializeClass may later replace.
        fldbStdCostPerUnit = True

        fldStrFluidCategoryCode = Space(0)
        fldStrUnitOfMeasureCode = Space(0)

    End Sub

    ''' <summary>
    ''' Defines the local columns of the ticket table itself. Column order matters: GetCurrentRow
    ''' tests index 1 and LookupID tests index 0, which in this order are Tagged and TicketID.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("TicketID", Type.GetType("System.Int32"))
            .Add("Tagged", Type.GetType("System.Boolean"))
            .Add("PumpTransactionNo", Type.GetType("System.String"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("ReadingDate", Type.GetType("System.DateTime"))
            .Add("TicketDate", Type.GetType("System.DateTime"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("TankID", Type.GetType("System.Int32"))
            .Add("TypeFluidID", Type.GetType("System.Int32"))
            .Add("FluidCategory", Type.GetType("System.String"))
            .Add("TaxID", Type.GetType("System.Int32"))
            .Add("DepartmentID", Type.GetType("System.Int32"))
            .Add("ContractID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("OnOffRoadUse", Type.GetType("System.String"))
            .Add("FuelTaxReport", Type.GetType("System.Boolean"))
            .Add("OutSidePurchase", Type.GetType("System.Boolean"))
            ' Money values from the server are held as Double in the table; the fields that read
            ' them are Single.
            .Add("CostPerUnit", Type.GetType("System.Double"))
            .Add("TotalCost", Type.GetType("System.Double"))
            .Add("Quantity", Type.GetType("System.Double"))
            .Add("FluidUnitOfMeasure", Type.GetType("System.String"))
            .Add("CostPerUnitEntered", Type.GetType("System.Boolean"))
            .Add("MeterReading", Type.GetType("System.Boolean"))
            .Add("MeterType", Type.GetType("System.String"))
            .Add("MeterNumber", Type.GetType("System.Double"))
            .Add("NewReading", Type.GetType("System.Double"))
            .Add("LastReading", Type.GetType("System.Double"))
            .Add("ReadingChange", Type.GetType("System.Double"))
            ' SystemID comes last; every select, look and save uses it to keep tickets within the
            ' current system.
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        ' This name must equal the MappingName that SetDataGrid gives its table style, because a
        ' DataGrid applies a table style only to the table of the same name.
        dtMaster.TableName = "FluidTicketEntryTable"

        ' The table is added to dsMaster1 after it has its columns and name, so it is complete
        ' when it joins the data set.
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Returns the shared SELECT and JOIN text without WHERE or ORDER BY. CreateSelectCommand,
    ''' CreateInsertCommand and CreateUpdateCommand each append their own WHERE clause to it, which
    ''' the trailing space makes possible.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String

        ' TOP takes intMaxRecords, so a value of 500 gives SELECT TOP 500. Every join is INNER, so
        ' a ticket whose unit, unit status, vendor, tank, fluid type, tax, department, contract,
        ' employee or tank inventory row is missing is not returned at all. Inventory joins
        ' through the tank, not the ticket.
        Return "SELECT TOP " & intMaxRecords.ToString() & " FluidTicketEntryTable.SystemID, FluidTicketEntryTable.TicketID, FluidTicketEntryTable.Tagged, FluidTicketEntryTable.PumpTransactionNo, FluidTicketEntryTable.UnitID, FluidTicketEntryTable.ReadingDate, FluidTicketEntryTable.TicketDate, FluidTicketEntryTable.VendorID, FluidTicketEntryTable.TankID, FluidTicketEntryTable.TypeFluidID, FluidTicketEntryTable.FluidCategory, FluidTicketEntryTable.TaxID, FluidTicketEntryTable.DepartmentID, FluidTicketEntryTable.ContractID, FluidTicketEntryTable.EmployeeID, FluidTicketEntryTable.OnOffRoadUse, FluidTicketEntryTable.FuelTaxReport, FluidTicketEntryTable.OutSidePurchase, FluidTicketEntryTable.CostPerUnit, FluidTicketEntryTable.TotalCost, FluidTicketEntryTable.Quantity, FluidTicketEntryTable.FluidUnitOfMeasure, FluidTicketEntryTable.CostPerUnitEntered, FluidTicketEntryTable.MeterReading, FluidTicketEntryTable.MeterType, FluidTicketEntryTable.MeterNumber, FluidTicketEntryTable.NewReading, FluidTicketEntryTable.LastReading, FluidTicketEntryTable.ReadingChange, UnitMasterTable.UnitCode, UnitMasterTable.PrimaryMeter, UnitStatusCodeTable.UnitStatusCode, TypeFluidCodeTable.TypeFluidCode, TaxCodeTable.TaxCode, DepartmentCodeTable.DepartmentCode, ContractCodeTable.ContractCode, EmployeeMasterTable.EmployeeCode, VendorCodeTable.VendorCode, TankCodeTable.TankCode, TankCodeTable.InventoryID, InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost FROM FluidTicketEntryTable INNER JOIN UnitMasterTable ON FluidTicketEntryTable.UnitID = UnitMasterTable.UnitID INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN VendorCodeTable ON FluidTicketEntryTable.VendorID = VendorCodeTable.VendorID INNER JOIN TankCodeTable ON FluidTicketEntryTable.TankID = TankCodeTable.TankID INNER JOIN TypeFluidCodeTable ON FluidTicketEntryTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN TaxCodeTable ON FluidTicketEntryTable.TaxID = TaxCodeTable.TaxID INNER JOIN DepartmentCodeTable ON FluidTicketEntryTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN ContractCodeTable ON FluidTicketEntryTable.ContractID = ContractCodeTable.ContractID INNER JOIN EmployeeMasterTable ON FluidTicketEntryTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID "

    End Function

    ''' <summary>
    ''' Builds a delete that matches on every loaded value. Each parameter reads the row's Original
    ''' version, so the delete only hits a row whose stored columns still equal what was loaded.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters
            ' The long constructor sets Input direction, not nullable, precision and scale 0, the
            ' source column and DataRowVersion.Original; the final Nothing is the starting value,
            ' which each row replaces from its source column.
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TicketID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TicketID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CostPerUnit", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CostPerUnit", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CostPerUnitEntered", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CostPerUnitEntered", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_DepartmentID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DepartmentID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ContractID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ContractID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FluidCategory", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FluidCategory", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FluidUnitOfMeasure", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FluidUnitOfMeasure", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FuelTaxReport", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelTaxReport", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LastReading", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastReading", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterReading", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterReading", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Tagged", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Tagged", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterType", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterType", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterNumber", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_NewReading", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NewReading", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_OnOffRoadUse", SqlDbType.NVarChar, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OnOffRoadUse", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_OutSidePurchase", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OutSidePurchase", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PumpTransactionNo", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PumpTransactionNo", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReadingChange", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReadingChange", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReadingDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReadingDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TankID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TankID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TicketDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TicketDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TotalCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalCost", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TypeFluidID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeFluidID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
        End With

        ' Only ReadingDate and TicketDate have an IS NULL alternative; any other column holding
        ' NULL on the server makes its equality false. Example: if another user changed Quantity
        ' from 10 to 12 after load, Quantity = @Original_Quantity is false and no row is deleted.
        cmdSQLDelete.CommandText = "DELETE FROM FluidTicketEntryTable WHERE (TicketID = @Original_TicketID) AND (SystemID = @Original_SystemID) AND (CostPerUnit = @Original_CostPerUnit) AND (CostPerUnitEntered = @Original_CostPerUnitEntered) AND (DepartmentID = @Original_DepartmentID) AND (ContractID = @Original_ContractID) AND (EmployeeID = @Original_EmployeeID) AND (FluidCategory = @Original_FluidCategory) AND (FluidUnitOfMeasure = @Original_FluidUnitOfMeasure) AND (FuelTaxReport = @Original_FuelTaxReport) AND (LastReading = @Original_LastReading) AND (MeterReading = @Original_MeterReading) AND (Tagged = @Original_Tagged) AND (MeterType = @Original_MeterType) AND (MeterNumber = @Original_MeterNumber) AND (NewReading = @Original_NewReading) AND (OnOffRoadUse = @Original_OnOffRoadUse) AND (OutSidePurchase = @Original_OutSidePurchase) AND (PumpTransactionNo = @Original_PumpTransactionNo) AND (Quantity = @Original_Quantity) AND (ReadingChange = @Original_ReadingChange) AND (ReadingDate = @Original_ReadingDate OR @Original_ReadingDate IS NULL AND ReadingDate IS NULL) AND (TankID = @Original_TankID) AND (TaxID = @Original_TaxID) AND (TicketDate = @Original_TicketDate OR @Original_TicketDate IS NULL AND TicketDate IS NULL) AND (TotalCost = @Original_TotalCost) AND (TypeFluidID = @Original_TypeFluidID) AND (UnitID = @Original_UnitID) AND (VendorID = @Original_VendorID)"

    End Sub

    ''' <summary>
    ''' Builds the insert from the current row values. TicketID is not in the column list because
    ''' the server assigns it, which the trailing select relies on.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert.Parameters
            ' These short constructors take type, size and source column, so each value comes from
            ' the current version of the row being inserted.
            .Add(New SqlParameter("@PumpTransactionNo", SqlDbType.NVarChar, 15, "PumpTransactionNo"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@ReadingDate", SqlDbType.DateTime, 8, "ReadingDate"))
            .Add(New SqlParameter("@TicketDate", SqlDbType.DateTime, 8, "TicketDate"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@TankID", SqlDbType.Int, 4, "TankID"))
            .Add(New SqlParameter("@TypeFluidID", SqlDbType.Int, 4, "TypeFluidID"))
            .Add(New SqlParameter("@FluidCategory", SqlDbType.NVarChar, 20, "FluidCategory"))
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlParameter("@DepartmentID", SqlDbType.Int, 4, "DepartmentID"))
            .Add(New SqlParameter("@ContractID", SqlDbType.Int, 4, "ContractID"))
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@OnOffRoadUse", SqlDbType.NVarChar, 8, "OnOffRoadUse"))
            .Add(New SqlParameter("@FuelTaxReport", SqlDbType.Bit, 1, "FuelTaxReport"))
            .Add(New SqlParameter("@OutSidePurchase", SqlDbType.Bit, 1, "OutSidePurchase"))
            .Add(New SqlParameter("@CostPerUnit", SqlDbType.Money, 8, "CostPerUnit"))
            .Add(New SqlParameter("@TotalCost", SqlDbType.Money, 8, "TotalCost"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Money, 8, "Quantity"))
            .Add(New SqlParameter("@FluidUnitOfMeasure", SqlDbType.NVarChar, 10, "FluidUnitOfMeasure"))
            .Add(New SqlParameter("@CostPerUnitEntered", SqlDbType.Bit, 1, "CostPerUnitEntered"))
            .Add(New SqlParameter("@Tagged", SqlDbType.Bit, 1, "Tagged"))
            .Add(New SqlParameter("@MeterReading", SqlDbType.Bit, 1, "MeterReading"))
            .Add(New SqlParameter("@MeterType", SqlDbType.NVarChar, 12, "MeterType"))
            .Add(New SqlParameter("@MeterNumber", SqlDbType.Int, 4, "MeterNumber"))
            .Add(New SqlParameter("@NewReading", SqlDbType.Money, 8, "NewReading"))
            .Add(New SqlParameter("@LastReading", SqlDbType.Money, 8, "LastReading"))
            .Add(New SqlParameter("@ReadingChange", SqlDbType.Money, 8, "ReadingChange"))
        End With

        ' The batch ends with the basic select filtered on @@IDENTITY, so it returns the new
        ' ticket with its assigned TicketID and its joined code columns in one round trip.
        cmdSQLInsert.CommandText = "INSERT INTO FluidTicketEntryTable(Tagged, PumpTransactionNo, SystemID, UnitID, ReadingDate, TicketDate, VendorID, TankID, TypeFluidID, FluidCategory, TaxID, DepartmentID, ContractID, EmployeeID, OnOffRoadUse, FuelTaxReport, OutSidePurchase, CostPerUnit, TotalCost, Quantity, FluidUnitOfMeasure, CostPerUnitEntered, MeterReading, MeterType, MeterNumber, NewReading, LastReading, ReadingChange) VALUES (@Tagged, @PumpTransactionNo, @SystemID, @UnitID, @ReadingDate, @TicketDate, @VendorID, @TankID, @TypeFluidID, @FluidCategory, @TaxID, @DepartmentID, @ContractID, @EmployeeID, @OnOffRoadUse, @FuelTaxReport, @OutSidePurchase, @CostPerUnit, @TotalCost, @Quantity, @FluidUnitOfMeasure, @CostPerUnitEntered, @MeterReading, @MeterType, @MeterNumber, @NewReading, @LastReading, @ReadingChange); " & GetBasicSelectCommand() & " WHERE (TicketID = @@IDENTITY)"

    End Sub

    ''' <summary>
    ''' Builds the browse query from strSortOrder, strTypeSearch and Filter. The sort case starts
    ''' the WHERE text; the tagged and SystemID conditions are then appended with AND.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)

        Select Case strSortOrder
            Case sortTicketID
                strOrderBy = "FluidTicketEntryTable.TicketID"
                ' Example: Criteria 120 with SystemID 3 gives Where FluidTicketEntryTable.TicketID
                ' >= @Criteria AND FluidTicketEntryTable.SystemID = 3 Order By
                ' FluidTicketEntryTable.TicketID, which returns ticket 120 and all later tickets.
                strWhere = "Where FluidTicketEntryTable.TicketID  >= @Criteria "
            Case sortUnitID
                strOrderBy = "UnitMasterTable.UnitCode, FluidTicketEntryTable.ReadingDate, FluidTicketEntryTable.NewReading"
                ' FIND FIRST starts at the first unit code not less than the criteria; any other
                ' search type, such as CONTAINS from InitializeClass, matches the text anywhere in
                ' the code.
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where UnitMasterTable.UnitCode  >= @Criteria "
                Else
                    ' The wildcards are added in SQL around the parameter, so Criteria TR matches
                    ' unit codes such as TR01 and ATR5.
                    strWhere = "Where UnitMasterTable.UnitCode Like '%' + @Criteria + '%' "
                End If
        End Select

        ' With the tagged filter and SystemID 3, the clause becomes Where ... >= @Criteria AND
        ' (FluidTicketEntryTable.Tagged = 1) AND FluidTicketEntryTable.SystemID = 3.
        If Filter = filterTagged Then
            strWhere &= " AND (FluidTicketEntryTable.Tagged = 1) "
        End If

        ' Appended for every sort and filter, so a browse never shows another system's tickets.
        strWhere &= " AND FluidTicketEntryTable.SystemID = " & SystemID & " "

        ' The parameter is refreshed here so the command carries the current Criteria value with
        ' its new text.
        SetCriteriaParameter()

        ' The same cmdSQLSelect is reused by the Look methods, which replace this text but keep
        ' the @Criteria parameter set here.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

    End Sub

    Private Sub SetCriteriaParameter()

        Dim strValue As String = If(Criteria, String.Empty)

        ' Reusing the existing parameter keeps exactly one @Criteria on the command no matter how
        ' many times the query is rebuilt.
        If cmdSQLSelect.Parameters.Contains("@Criteria") Then
            cmdSQLSelect.Parameters("@Criteria").Value = strValue
        Else
            ' AddWithValue with a String sends nvarchar. Compared with the integer TicketID, SQL
            ' Server converts it to int, so 120 works but text that is not a number cannot be
            ' converted.
            cmdSQLSelect.Parameters.AddWithValue("@Criteria", strValue)
        End If

    End Sub

    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@PumpTransactionNo", SqlDbType.NVarChar, 15, "PumpTransactionNo"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@ReadingDate", SqlDbType.DateTime, 8, "ReadingDate"))
            .Add(New SqlParameter("@TicketDate", SqlDbType.DateTime, 8, "TicketDate"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@TankID", SqlDbType.Int, 4, "TankID"))
            .Add(New SqlParameter("@TypeFluidID", SqlDbType.Int, 4, "TypeFluidID"))
            .Add(New SqlParameter("@FluidCategory", SqlDbType.NVarChar, 20, "FluidCategory"))
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlParameter("@DepartmentID", SqlDbType.Int, 4, "DepartmentID"))
            .Add(New SqlParameter("@ContractID", SqlDbType.Int, 4, "ContractID"))
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@OnOffRoadUse", SqlDbType.NVarChar, 8, "OnOffRoadUse"))
            .Add(New SqlParameter("@FuelTaxReport", SqlDbType.Bit, 1, "FuelTaxReport"))
            .Add(New SqlParameter("@OutSidePurchase", SqlDbType.Bit, 1, "OutSidePurchase"))
            .Add(New SqlParameter("@CostPerUnit", SqlDbType.Money, 8, "CostPerUnit"))
            .Add(New SqlParameter("@TotalCost", SqlDbType.Money, 8, "TotalCost"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Money, 8, "Quantity"))
            .Add(New SqlParameter("@FluidUnitOfMeasure", SqlDbType.NVarChar, 10, "FluidUnitOfMeasure"))
            .Add(New SqlParameter("@CostPerUnitEntered", SqlDbType.Bit, 1, "CostPerUnitEntered"))
            .Add(New SqlParameter("@Tagged", SqlDbType.Bit, 1, "Tagged"))
            .Add(New SqlParameter("@MeterReading", SqlDbType.Bit, 1, "MeterReading"))
            .Add(New SqlParameter("@MeterNumber", SqlDbType.Int, 4, "MeterNumber"))
            .Add(New SqlParameter("@MeterType", SqlDbType.NVarChar, 12, "MeterType"))
            .Add(New SqlParameter("@NewReading", SqlDbType.Money, 8, "NewReading"))
            .Add(New SqlParameter("@LastReading", SqlDbType.Money, 8, "LastReading"))
            .Add(New SqlParameter("@ReadingChange", SqlDbType.Money, 8, "ReadingChange"))
            ' From here on each parameter reads the row as loaded, not as edited; the two sets
            ' share column names but differ in DataRowVersion.
            .Add(New SqlParameter("@Original_TicketID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TicketID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CostPerUnit", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CostPerUnit", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CostPerUnitEntered", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CostPerUnitEntered", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Tagged", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Tagged", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_DepartmentID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DepartmentID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ContractID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ContractID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FluidCategory", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FluidCategory", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FluidUnitOfMeasure", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FluidUnitOfMeasure", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FuelTaxReport", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelTaxReport", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LastReading", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastReading", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterReading", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterReading", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterType", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterType", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterNumber", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_NewReading", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NewReading", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_OnOffRoadUse", SqlDbType.NVarChar, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OnOffRoadUse", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_OutSidePurchase", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OutSidePurchase", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PumpTransactionNo", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PumpTransactionNo", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReadingChange", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReadingChange", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReadingDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReadingDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TankID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TankID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TicketDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TicketDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TotalCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalCost", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TypeFluidID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeFluidID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            ' Uses the current TicketID. SaveCurrentRow never writes TicketID, so it equals
            ' @Original_TicketID and the trailing select finds the same ticket.
            .Add(New SqlParameter("@TicketID", SqlDbType.Int, 4, "TicketID"))
        End With

        ' If any compared column changed on the server since load, the WHERE matches nothing and
        ' no update happens, but the trailing select still returns the server's current row for
        ' that TicketID.
        cmdSQLUpdate.CommandText = "UPDATE FluidTicketEntryTable SET Tagged = @Tagged, PumpTransactionNo = @PumpTransactionNo, SystemID = @SystemID, UnitID = @UnitID, ReadingDate = @ReadingDate, TicketDate = @TicketDate, VendorID = @VendorID, TankID = @TankID, TypeFluidID = @TypeFluidID, FluidCategory = @FluidCategory, TaxID = @TaxID, DepartmentID = @DepartmentID, ContractID = @ContractID, EmployeeID = @EmployeeID, OnOffRoadUse = @OnOffRoadUse, FuelTaxReport = @FuelTaxReport, OutSidePurchase = @OutSidePurchase, CostPerUnit = @CostPerUnit, TotalCost = @TotalCost, Quantity = @Quantity, FluidUnitOfMeasure = @FluidUnitOfMeasure, CostPerUnitEntered = @CostPerUnitEntered, MeterReading = @MeterReading, MeterType = @MeterType, MeterNumber = @MeterNumber, NewReading = @NewReading, LastReading = @LastReading, ReadingChange = @ReadingChange WHERE (TicketID = @Original_TicketID) AND (Tagged = @Original_Tagged) AND (CostPerUnit = @Original_CostPerUnit) AND (CostPerUnitEntered = @Original_CostPerUnitEntered) AND (DepartmentID = @Original_DepartmentID) AND (ContractID = @Original_ContractID) AND (SystemID = @Original_SystemID) AND (EmployeeID = @Original_EmployeeID) AND (FluidCategory = @Original_FluidCategory) AND (FluidUnitOfMeasure = @Original_FluidUnitOfMeasure) AND (FuelTaxReport = @Original_FuelTaxReport) AND (LastReading = @Original_LastReading) AND (MeterReading = @Original_MeterReading) AND (MeterType = @Original_MeterType) AND (MeterNumber = @Original_MeterNumber) AND (NewReading = @Original_NewReading) AND (OnOffRoadUse = @Original_OnOffRoadUse) AND (OutSidePurchase = @Original_OutSidePurchase) AND (PumpTransactionNo = @Original_PumpTransactionNo) AND (Quantity = @Original_Quantity) AND (ReadingChange = @Original_ReadingChange) AND (ReadingDate = @Original_ReadingDate OR @Original_ReadingDate IS NULL AND ReadingDate IS NULL) AND (TankID = @Original_TankID) AND (TaxID = @Original_TaxID) AND (TicketDate = @Original_TicketDate OR @Original_TicketDate IS NULL AND TicketDate IS NULL) AND (TotalCost = @Original_TotalCost) AND (TypeFluidID = @Original_TypeFluidID) AND (UnitID = @Original_UnitID) AND (VendorID = @Original_VendorID); " & GetBasicSelectCommand() & " WHERE (TicketID = @TicketID)"

    End Sub

    ''' <summary>
    ''' Finds the next ticket after the criteria within this system; Criteria 120 returns the
    ''' smallest TicketID above 120, or no row when 120 is the last ticket.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

        SetCriteriaParameter()

        cmdSQLSelect.CommandText = "Select Top 1 TicketID From FluidTicketEntryTable " & " Where FluidTicketEntryTable.SystemID = " & SystemID & " AND TicketID  > @Criteria " & " Order By TicketID;"

    End Sub

    ''' <summary>
    ''' Finds the previous ticket below the criteria, taking the highest match through the DESC
    ''' order.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        'Create a new where clause
        If (Not IsNumeric(Criteria)) Or Criteria = "0" Then
            ' With no number, or with 0, nothing useful lies below the bound, so Criteria becomes
            ' 999999999; the query then returns the highest TicketID under that value. Example:
            ' Criteria abc yields the last ticket of the system.
            Criteria = "999999999"
        End If

        SetCriteriaParameter()

        cmdSQLSelect.CommandText = "Select Top 1 TicketID From FluidTicketEntryTable " & " Where FluidTicketEntryTable.SystemID = " & SystemID & " AND TicketID  < @Criteria " & " Order By TicketID DESC;"

    End Sub

    ''' <summary>
    ''' Works like CreateLookForward but is inclusive: Criteria 120 returns 120 itself when it
    ''' exists, otherwise the next higher TicketID.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        SetCriteriaParameter()

        cmdSQLSelect.CommandText = "Select Top 1 TicketID From FluidTicketEntryTable " & " Where FluidTicketEntryTable.SystemID = " & SystemID & " AND TicketID  >= @Criteria " & " Order By TicketID;"

    End Sub

    Protected Overrides Sub CreateLookID()

        ' Puts LookupID into the text instead of using @Criteria, so the query returns the current
        ' ticket only while it still exists in this system. With no current row LookupID is 0, and
        ' the query looks for TicketID 0.
        cmdSQLSelect.CommandText = "Select Top 1 TicketID From FluidTicketEntryTable " & " Where FluidTicketEntryTable.SystemID = " & SystemID & " AND TicketID  = " & LookupID.ToString() & " " & " Order By TicketID;"

    End Sub

    ''' <summary>
    ''' Copies drCurrentRow into the fields. When there is no usable row, it resets the fields to
    ''' the defaults for a new ticket instead.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim blnBad As Boolean = False

        ' A row is unusable when it is Nothing, detached, or its column 1 (Tagged, in the order
        ' CreateTable sets) is DBNull. The ElseIf order matters because RowState and the item are
        ' read only once the row is known to exist.
        If IsNothing(drCurrentRow) Then
            blnBad = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then

            blnBad = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnBad = True
        End If

        If Not blnBad Then

            ' TicketID and PumpTransactionNo are always copied. The rest is copied only when
            ' PerformingLookup is False, so a lookup pass leaves the other fields as they were.
            fldIntTicketID = drCurrentRow.Item("TicketID")
            fldStrPumpTransactionNo = drCurrentRow.Item("PumpTransactionNo")

            If PerformingLookup = False Then

                fldBTagged = drCurrentRow.Item("Tagged")
                fldIntUnitID = drCurrentRow.Item("UnitID")
                fldStrUnitCode = drCurrentRow.Item("UnitCode")
                fldStrUnitStatusCode = drCurrentRow.Item("UnitStatusCode")

                ' A DBNull date falls back to Today, so a ticket loaded without a reading date
                ' shows today's date, and a later SaveCurrentRow stores that date.
                If Not IsDBNull(drCurrentRow.Item("ReadingDate")) Then
                    fldDReadingDate = drCurrentRow.Item("ReadingDate")
                Else
                    fldDReadingDate = Today
                End If
                If Not IsDBNull(drCurrentRow.Item("TicketDate")) Then
                    fldDTicketDate = drCurrentRow.Item("TicketDate")
                Else
                    fldDTicketDate = Today
                End If
                ' These reads take the joined code columns from the row; the INNER JOINs of
                ' GetBasicSelectCommand give every fetched row a value for each of them.
                fldIntVendorID = drCurrentRow.Item("VendorID")
                fldStrVendorCode = drCurrentRow.Item("VendorCode")

                fldIntTankID = drCurrentRow.Item("TankID")
                fldStrTankCode = drCurrentRow.Item("TankCode")

                fldIntTypeFluidID = drCurrentRow.Item("TypeFluidID")
                fldStrTypeFluidCode = drCurrentRow.Item("TypeFluidCode")

                fldStrFluidCategory = drCurrentRow.Item("FluidCategory")

                fldIntTaxID = drCurrentRow.Item("TaxID")
                fldStrTaxCode = drCurrentRow.Item("TaxCode")

                fldIntDepartmentID = drCurrentRow.Item("DepartmentID")
                fldStrDepartmentCode = drCurrentRow.Item("DepartmentCode")

                fldIntContractID = drCurrentRow.Item("ContractID")
                fldStrContractCode = drCurrentRow.Item("ContractCode")

                fldIntEmployeeID = drCurrentRow.Item("EmployeeID")
                fldStrEmployeeCode = drCurrentRow.Item("EmployeeCode")

                fldStrOnOffRoadUse = drCurrentRow.Item("OnOffRoadUse")
                fldBFuelTaxReport = drCurrentRow.Item("FuelTaxReport")
                fldBOutSidePurchase = drCurrentRow.Item("OutSidePurchase")
                fldSngCostPerUnit = drCurrentRow.Item("CostPerUnit")
                fldSngTotalCost = drCurrentRow.Item("TotalCost")
                fldSngQuantity = drCurrentRow.Item("Quantity")
                fldStrFluidUnitOfMeasure = drCurrentRow.Item("FluidUnitOfMeasure")
                fldBCostPerUnitEntered = drCurrentRow.Item("CostPerUnitEntered")
                fldBMeterReading = drCurrentRow.Item("MeterReading")
                fldStrMeterType = drCurrentRow.Item("MeterType")
                fldIntMeterNumber = drCurrentRow.Item("MeterNumber")
                fldSngNewReading = drCurrentRow.Item("NewReading")
                fldSngLastReading = drCurrentRow.Item("LastReading")
                fldSngReadingChange = drCurrentRow.Item("ReadingChange")

                ' The primary meter and inventory values below come from joined tables and are
                ' only read; SaveCurrentRow writes none of them.
                fldStrPrimaryMeter = drCurrentRow.Item("PrimaryMeter")

                fldIntInventoryID = drCurrentRow.Item("InventoryID")
                fldSngQtyOnHand = drCurrentRow.Item("QtyOnHand")
                fldSngPartCost = drCurrentRow.Item("PartCost")

            End If
        Else

            ' The reset branch fills the fields for a new ticket; its defaults differ from New in
            ' the text values and the two system-control flags.
            fldIntTicketID = 0
            fldBTagged = True
            fldStrPumpTransactionNo = Space(0)

            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldStrUnitStatusCode = Space(0)

            ' #12:00:00 AM# is the default Date, the same value as Nothing, so an unset date
            ' becomes Today while a real date survives. Example: a TicketDate of March 3 stays, so
            ' the next new ticket keeps the last date used; Nothing becomes Today.
            If Not IsDate(fldDReadingDate) Or fldDReadingDate = #12:00:00 AM# Then
                fldDReadingDate = Today
            End If
            If Not IsDate(fldDTicketDate) Or fldDTicketDate = #12:00:00 AM# Then
                fldDTicketDate = Today
            End If
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)

            fldIntTankID = 0
            fldStrTankCode = Space(0)

            fldIntTypeFluidID = 0
            fldStrTypeFluidCode = Space(0)

            fldStrFluidCategory = Space(0)

            fldIntTaxID = 0
            fldStrTaxCode = Space(0)

            fldIntDepartmentID = 0
            fldStrDepartmentCode = Space(0)

            fldIntContractID = 0
            fldStrContractCode = Space(0)

            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)

            ' New starts these text fields empty, but a new ticket gets ROAD, GALLONS and ODOMETER
            ' here.
            fldStrOnOffRoadUse = "ROAD"
            fldBFuelTaxReport = True
            ' These two come from system control through InitializeClass; if that has not run they
            ' are the False and True set in New.
            fldBOutSidePurchase = fldbStdOutsidePurchase
            fldSngCostPerUnit = 0
            fldSngTotalCost = 0
            fldSngQuantity = 0
            fldStrFluidUnitOfMeasure = "GALLONS"
            fldBCostPerUnitEntered = fldbStdCostPerUnit
            fldBMeterReading = True
            fldStrMeterType = "ODOMETER"
            fldIntMeterNumber = 0
            fldSngNewReading = 0
            fldSngLastReading = 0
            fldSngReadingChange = 0

            fldStrPrimaryMeter = "ODOMETER"

            fldIntInventoryID = 0
            fldSngQtyOnHand = 0
            fldSngPartCost = 0

        End If

    End Sub

    ''' <summary>
    ''' Writes the fields into drCurrentRow, which must not be Nothing. TicketID and the joined code
    ''' columns are not written: the server assigns the ID, and the codes come back through the
    ''' trailing select of the insert or update.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        ' SystemID comes from the property, not from a field, so each saved ticket belongs to the
        ' current system.
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("PumpTransactionNo") = fldStrPumpTransactionNo
        drCurrentRow.Item("Tagged") = fldBTagged
        drCurrentRow.Item("UnitID") = fldIntUnitID
        ' Dates are written as Date values and never as DBNull, so a date left at Nothing is
        ' stored as the default Date, not as NULL.
        drCurrentRow.Item("ReadingDate") = fldDReadingDate
        drCurrentRow.Item("TicketDate") = fldDTicketDate
        drCurrentRow.Item("VendorID") = fldIntVendorID
        drCurrentRow.Item("TankID") = fldIntTankID
        drCurrentRow.Item("TypeFluidID") = fldIntTypeFluidID
        drCurrentRow.Item("FluidCategory") = fldStrFluidCategory
        drCurrentRow.Item("TaxID") = fldIntTaxID
        drCurrentRow.Item("DepartmentID") = fldIntDepartmentID
        drCurrentRow.Item("ContractID") = fldIntContractID
        drCurrentRow.Item("EmployeeID") = fldIntEmployeeID
        drCurrentRow.Item("OnOffRoadUse") = fldStrOnOffRoadUse
        drCurrentRow.Item("FuelTaxReport") = fldBFuelTaxReport
        drCurrentRow.Item("OutSidePurchase") = fldBOutSidePurchase
        drCurrentRow.Item("CostPerUnit") = fldSngCostPerUnit
        drCurrentRow.Item("TotalCost") = fldSngTotalCost
        drCurrentRow.Item("Quantity") = fldSngQuantity
        drCurrentRow.Item("FluidUnitOfMeasure") = fldStrFluidUnitOfMeasure
        drCurrentRow.Item("CostPerUnitEntered") = fldBCostPerUnitEntered
        drCurrentRow.Item("MeterReading") = fldBMeterReading
        drCurrentRow.Item("MeterType") = fldStrMeterType
        drCurrentRow.Item("MeterNumber") = fldIntMeterNumber
        drCurrentRow.Item("NewReading") = fldSngNewReading
        drCurrentRow.Item("LastReading") = fldSngLastReading
        drCurrentRow.Item("ReadingChange") = fldSngReadingChange

    End Sub

    ''' <summary>
    ''' This override is empty, so a code returned from a lookup changes nothing here.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    ''' <summary>
    ''' The Get has no Return, so FieldName yields Nothing; SetDataGrid reads it into a local.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property

    ''' <summary>
    ''' SQLConnection and SystemID must be set before this runs, because both are passed to a
    ''' clsSystemControlTable that reads the ticket defaults.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        Dim tblSystemControl As New clsSystemControlTable()

        TableName = "FluidTicketEntryTable"

        ' Filter starts at NO FILTER, so a browse shows tagged and untagged tickets until TAGGED
        ' is chosen.
        With colFilters
            .Add(filterTagged)
            .Add("NO FILTER")
        End With
        Filter = "NO FILTER"

        With colSortOrders
            .Add(sortTicketID)
            .Add(sortUnitID)
        End With
        ' Starting on TICKET ID makes TypeCriteria report numeric criteria.
        SortOrder = sortTicketID

        ' The search names match the strings CreateSelectCommand compares; only FIND FIRST is
        ' tested there, so CONTAINS is handled by the other branch.
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        ' InitializeDataTable is inherited. The system-control read that follows uses its own
        ' table object, separate from this one.
        InitializeDataTable()

        tblSystemControl.SQLConnection = SQLConnection
        tblSystemControl.SystemID = SystemID
        tblSystemControl.InitializeClass()
        ' The values are read right after LoadRecordSet in browse mode. Copying them into fields
        ' lets later resets in GetCurrentRow use them without another query.
        tblSystemControl.LoadRecordSet(eLookType.eBrowse)

        fldIntMaxMilesOnTicket = tblSystemControl.fldIntMaxMiles
        fldIntMaxHoursOnTicket = tblSystemControl.fldIntMaxHours
        fldIntMaxOtherOnTicket = tblSystemControl.fldIntMaxOther
        ' CostPerUnitEntered and OutSidePurchase on each new ticket take these two flags in the
        ' reset branch of GetCurrentRow.
        fldbStdCostPerUnit = tblSystemControl.fldB_CostPerUnitFuel
        fldbStdOutsidePurchase = tblSystemControl.fldB_OutsidePurchaseFuel

    End Sub

    ''' <summary>
    ''' Builds the read-only grid columns on the grid's first table style; they appear in the order
    ''' added: Tagged, Ticket ID, Tran No, Reading Date, Unit ID, the three readings, quantity, the
    ''' two costs and tax code.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim strValue As String
        Dim dg1 As DataGridTableStyle = New DataGridTableStyle
        strValue = Me.FieldName
        ' dg1 is replaced by the existing first style, so the grid must already hold at least one
        ' table style when this runs.
        dg1 = dg.TableStyles(0)

        Dim boolCol As New DataGridBoolColumn
        With boolCol
            ' With AllowNull False, the check box shows only checked and unchecked, never a third
            ' null state.
            .AllowNull = False
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Tagged"
            .HeaderText = "Tagged"
            .ReadOnly = True
            .Width = 80
        End With
        dg1.GridColumnStyles.Add(boolCol)

        Dim dgTextColTicketID As New DataGridTextBoxColumn
        With dgTextColTicketID
            ' n0 shows whole numbers with group separators, e.g. 12345 as 12,345 in an en-US
            ' culture.
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TicketID"
            .HeaderText = "Ticket ID"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        dg1.GridColumnStyles.Add(dgTextColTicketID)

        Dim dgTextColTrans As New DataGridTextBoxColumn
        With dgTextColTrans
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "PumpTransactionNo"
            .HeaderText = "Tran No"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        dg1.GridColumnStyles.Add(dgTextColTrans)

        Dim dgTextColReadingDate As New DataGridTextBoxColumn
        With dgTextColReadingDate
            ' d is the short date pattern of the current culture, so the time part is not shown.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "ReadingDate"
            .HeaderText = "Reading Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        dg1.GridColumnStyles.Add(dgTextColReadingDate)

        'I'm using a different column from the primary table
        Dim dgTextColUnitID As New DataGridTextBoxColumn
        With dgTextColUnitID
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        dg1.GridColumnStyles.Add(dgTextColUnitID)

        Dim dgTextColNewReading As New DataGridTextBoxColumn
        With dgTextColNewReading
            ' n1 keeps one decimal place, e.g. 1234.56 shows as 1,234.6.
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "NewReading"
            .HeaderText = "New Reading"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dg1.GridColumnStyles.Add(dgTextColNewReading)

        Dim dgTextColLastReading As New DataGridTextBoxColumn
        With dgTextColLastReading
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "LastReading"
            .HeaderText = "Last Reading"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dg1.GridColumnStyles.Add(dgTextColLastReading)

        Dim dgTextColReadingChange As New DataGridTextBoxColumn
        With dgTextColReadingChange
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ReadingChange"
            .HeaderText = "Reading Change"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dg1.GridColumnStyles.Add(dgTextColReadingChange)

        Dim dgTextCol As New DataGridTextBoxColumn
        With dgTextCol
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "Quantity"
            .HeaderText = "Quantity"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        dg1.GridColumnStyles.Add(dgTextCol)

        Dim dgTextColCostPerUnit As New DataGridTextBoxColumn
        With dgTextColCostPerUnit
            ' c4 is currency with four decimals, e.g. 2.1 shows as $2.1000 in an en-US culture;
            ' TotalCost below uses c2.
            .Format = "c4"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "CostPerUnit"
            .HeaderText = "Cost per Unit"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        dg1.GridColumnStyles.Add(dgTextColCostPerUnit)

        Dim dgTextColTotalCost As New DataGridTextBoxColumn
        With dgTextColTotalCost
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalCost"
            .HeaderText = "Total Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        dg1.GridColumnStyles.Add(dgTextColTotalCost)

        Dim dgTextCol1 As New DataGridTextBoxColumn
        With dgTextCol1
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "TaxCode"
            .HeaderText = "Tax Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' Tax Code is the last column; its width lets it fill the rest of the grid.
            .Width = 1100
        End With
        dg1.GridColumnStyles.Add(dgTextCol1)


        ' This name matches dtMaster.TableName from CreateTable, which links the style to the
        ' ticket table.
        dg1.MappingName = "FluidTicketEntryTable"
        dg.TableStyles.Add(dg1)
        dg1.ReadOnly = False
    End Sub

    ''' <summary>
    ''' TICKET ID gives numeric criteria; every other sort, here only UNIT ID, gives string
    ''' criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortTicketID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns the TicketID of drCurrentRow, or 0 when there is no row or its column 0 (TicketID in
    ''' the order CreateTable sets) is DBNull, such as a new row, since SaveCurrentRow never sets
    ''' TicketID.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get

            ' The nested checks read the row's items only after the row is known to exist.
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow(0)) Then
                    LookupID = drCurrentRow.Item("TicketID")
                Else
                    LookupID = 0
                End If
            Else
                LookupID = 0
            End If

        End Get
    End Property

    ''' <summary>
    ''' Under Option Strict Off the integer TicketID converts to its text implicitly, so 120 becomes
    ''' "120".
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get

            ' AndAlso stops before the index read when drCurrentRow is Nothing.
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow(0)) Then
                ' Returns the current TicketID as text, or "0" when there is no current row or it
                ' is not saved yet.
                LookupCode = drCurrentRow.Item("TicketID")
            Else
                LookupCode = "0"
            End If


        End Get
    End Property


End Class
