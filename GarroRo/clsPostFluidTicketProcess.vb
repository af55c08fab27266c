' Posts every tagged fluid ticket entry for one system and then removes it from the entry table.
' PostTransactions builds all commands once, loads the tagged rows, and handles them one at a
' time, each in its own SQL transaction. For each ticket it works out the meter reading and cost,
' updates the unit's meters, writes the posted ticket, adds miles to the mounted tires, adds to
' the unit's monthly statistics, and draws down tank inventory with a log row. The step methods
' share state through drOpen, sqlTran and the sng/int fields, so they must run in the order
' PostTransactions calls them. Callers set SQLConnection and SystemID first and follow progress
' through the three events.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports FWShared
Public Class clsPostFluidTicketProcess
    Public Event RecordCount(ByVal Value As Integer) 'Raised when the IntRecordCount has been calculated
    Public Event CurrentRecord(ByVal Value As Integer) 'Raised as each maintenance is posted
    ''' <summary>
    ''' Raised with False from each catch block, and with True only after the loop has emptied the
    ''' table of tagged rows.
    ''' </summary>
    Public Event PostComplete(ByVal Value As Boolean) 'Riased when complete indicating success or failure

    ''' <summary>
    ''' Holds the single table that InitializeOpenFluidTicket fills with the tagged entry rows.
    ''' </summary>
    Private dsMaster As New DataSet

    'Used for the open record
    Private openSelect As New SqlCommand
    ''' <summary>
    ''' Deletes one entry row only when every listed column still equals the value loaded into the
    ''' DataSet.
    ''' </summary>
    Private openDelete As New SqlCommand
    Private openDA As New SqlDataAdapter
    Private openDT As New DataTable
    ''' <summary>
    ''' The ticket being posted. During the loop it is always openDT.Rows(0), and every step method
    ''' reads its columns from here.
    ''' </summary>
    Private drOpen As DataRow

    Private postedInsert As New SqlCommand
    Private invTranInsert As New SqlCommand
    Private inventorySelect As New SqlCommand
    Private tankSelect As New SqlCommand
    Private unitUpdate As New SqlCommand
    Private inventoryUpdate As New SqlCommand
    Private clsGetMeter As New clsGetLastMeter
    Private statsInsert As New SqlCommand
    Private statsUpdate As New SqlCommand
    Private statsSelect As New SqlCommand
    Private tireUpdate As New SqlCommand
    Private clsMeter As New clsGetLastMeter

    ''' <summary>
    ''' Set once from the rows loaded at start-up and reported through RecordCount. It does not
    ''' shrink as rows are deleted, so it stays the progress total.
    ''' </summary>
    Private IntRecordCount As Integer = 0  'used to determine number of rows to process

    'Added 0511 to allow for single transaction of maintenance    
    Private cnLocal As SqlConnection
    ''' <summary>
    ''' A new transaction is started for each ticket. Every command must be given it before it runs,
    ''' so that all of one ticket's writes commit or roll back together.
    ''' </summary>
    Private sqlTran As SqlTransaction
    Private IntCurrentRow As Integer = 0   'used to determine which record is currently being posted
    ''' <summary>
    ''' The unit's last stored value for the ticket's meter type, taken from clsGetMeter in
    ''' GetMeterInfo. UpdateUnit compares the new reading against it.
    ''' </summary>
    Private sngMaxMeter As Single = 0 ' Defines the last meter reading (used for mileage calculations).
    ''' <summary>
    ''' The previous reading returned by clsGetMeter.GetMeterReading for this ticket. GetMeterInfo
    ''' derives the change or the new reading from it.
    ''' </summary>
    Private sngLastReading As Single = 0
    ''' <summary>
    ''' Starts as the ticket's own ReadingChange. It is replaced by new minus last when the ticket
    ''' carries a meter reading.
    ''' </summary>
    Private sngReadingChange As Single = 0
    ''' <summary>
    ''' Either the reading entered on the ticket or last reading plus change. It is written to the
    ''' posted ticket and compared with sngMaxMeter.
    ''' </summary>
    Private sngNewReading As Single = 0
    ''' <summary>
    ''' The meter ID that clsGetMeter reports for the ticket's meter type. It is written to the
    ''' posted ticket and passed to GetMeterReading.
    ''' </summary>
    Private intMeterNumber As Integer = 0
    Private strMeterType As String = Space(0)
    Private intUnitID As Integer = 0
    Private dReadDate As Date = Nothing
    Private sngQuantity As Single = 0
    Private sngTotalCost As Single = 0
    Private sngUnitCost As Single = 0
    ''' <summary>
    ''' The increase of the unit master's stored meter, set by GetMeterStatChange and clamped at
    ''' zero. It feeds the Hours, Miles or Other statistics.
    ''' </summary>
    Private sngStatsUnitMeterChange As Single = 0

    Private intSystemID As Integer = 0
    ''' <summary>
    ''' The identity of the posted ticket row, or 0 when the insert returned nothing numeric.
    ''' UpdateInventoryTable logs it as the TicketID, so CreatePostedTicketRecord must run first.
    ''' </summary>
    Private intPostedTicketID As Integer = 0

    ''' <summary>
    ''' Read by every initializer and step when it builds or fills parameters.
    ''' InitializeOpenFluidTicket copies the value at load time, so set it before calling
    ''' PostTransactions.
    ''' </summary>
    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal value As Integer)
            intSystemID = value
        End Set
    End Property

    Public Property SQLConnection() As SqlConnection
        Get
            ' The getter opens the connection when it is closed or broken, so BeginTransaction in
            ' the loop and GetMeterStatChange always work on an open connection. The initializers
            ' bind cnLocal directly and do not open it.
            If cnLocal.ConnectionString <> Space(0) Then
                If cnLocal.State = ConnectionState.Closed Or cnLocal.State = ConnectionState.Broken Then
                    cnLocal.Open()
                End If
            End If
            Return cnLocal
        End Get
        Set(ByVal value As SqlConnection)
            cnLocal = value
        End Set
    End Property
    ''' <summary>
    ''' Hands the shared connection and system to the meter helper. It runs last among the
    ''' initializers, after both fields are set.
    ''' </summary>
    Private Sub InitializeGetMeter()
        clsGetMeter.SQLConnection = cnLocal
        clsGetMeter.SystemID = SystemID
        clsGetMeter.InitializeClass()
    End Sub

    Private Sub InitializeUnitTable()
        With unitUpdate
            .Connection = cnLocal
            .CommandTimeout = constIntTimeOut
            ' LastOdometer, LastHourMeter and LastOtherMeter are overwritten, while LastFuelMeter
            ' is incremented. UpdateUnit therefore passes full values for the first three and only
            ' the ticket's quantity for fuel.
            .CommandText = "UPDATE UnitMasterTable SET LastOdometer = @LastOdometer, LastHourMeter = @LastHourMeter, LastFuelMeter = LastFuelMeter +  @LastFuelMeter, LastOtherMeter  = @LastOtherMeter WHERE (UnitMasterTable.SystemID = @SystemID) AND (UnitMasterTable.UnitID = @UnitID);"
            With .Parameters
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
                .Add(New SqlParameter("@LastOdometer", SqlDbType.Money, 8, "LastOdometer"))
                .Add(New SqlParameter("@LastHourMeter", SqlDbType.Money, 8, "LastHourMeter"))
                .Add(New SqlParameter("@LastFuelMeter", SqlDbType.Money, 8, "LastFuelMeter"))
                .Add(New SqlParameter("@LastOtherMeter", SqlDbType.Money, 8, "LastOtherMeter"))
            End With
        End With
    End Sub

    ''' <summary>
    ''' Builds the select and delete pair for the entry table and loads the rows. The rows come back
    ''' ordered by unit, reading date and new reading, and they are posted in that order, so a
    ''' unit's earlier readings are committed before its later ones.
    ''' </summary>
    Private Sub InitializeOpenFluidTicket()
        'The Select command only selects records that are tagged for processing.
        openSelect.CommandText = "Select * From FluidTicketEntryTable" & _
                                 " Where (FluidTicketEntryTable.SystemID = @SystemID) AND (FluidTicketEntryTable.Tagged = 1) " & _
                                 "Order By UnitID, ReadingDate, NewReading; "
        ' The current SystemID is copied into the parameter here. Changing SystemID later does not
        ' change which rows were loaded.
        openSelect.Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4)).Value = SystemID

        'The delete command uses the matches the record in the open table that 
        'was read into the dataset to DELETE that record.  This is different from
        'the other methods used in this class that use @@Identity to get the ID
        'numbers.
        With openDelete.Parameters
            ' Each parameter maps to its source column with DataRowVersion.Original, so
            ' openDA.Update fills them from the row's loaded values when it runs the delete.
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
        ' Only ReadingDate and TicketDate treat NULL as equal to NULL. If any other column has
        ' changed since the load, or holds NULL, no row matches. DataAdapter.Update then raises a
        ' concurrency exception, and the general catch in PostTransactions rolls the ticket back.
        openDelete.CommandText = "DELETE FROM FluidTicketEntryTable WHERE (TicketID = @Original_TicketID) AND (SystemID = @Original_SystemID) AND (CostPerUnit = @Original_CostPerUnit) AND (CostPerUnitEntered = @Original_CostPerUnitEntered) AND (DepartmentID = @Original_DepartmentID) AND (EmployeeID = @Original_EmployeeID) AND (FluidCategory = @Original_FluidCategory) AND (ContractID = @Original_ContractID) AND (FluidUnitOfMeasure = @Original_FluidUnitOfMeasure) AND (FuelTaxReport = @Original_FuelTaxReport) AND (LastReading = @Original_LastReading) AND (MeterReading = @Original_MeterReading) AND (MeterType = @Original_MeterType) AND (MeterNumber = @Original_MeterNumber) AND (NewReading = @Original_NewReading) AND (OnOffRoadUse = @Original_OnOffRoadUse) AND (OutSidePurchase = @Original_OutSidePurchase) AND (PumpTransactionNo = @Original_PumpTransactionNo) AND (Quantity = @Original_Quantity) AND (ReadingChange = @Original_ReadingChange) AND (ReadingDate = @Original_ReadingDate OR @Original_ReadingDate IS NULL AND ReadingDate IS NULL) AND (TankID = @Original_TankID) AND (TaxID = @Original_TaxID) AND (TicketDate = @Original_TicketDate OR @Original_TicketDate IS NULL AND TicketDate IS NULL) AND (TotalCost = @Original_TotalCost) AND (TypeFluidID = @Original_TypeFluidID) AND (UnitID = @Original_UnitID) AND (VendorID = @Original_VendorID)"
        With openDelete
            .Connection = cnLocal
            .CommandTimeout = constIntTimeOut
        End With

        With openSelect
            .Connection = cnLocal
            .CommandTimeout = constIntTimeOut
        End With

        With openDA
            .DeleteCommand = openDelete
            .SelectCommand = openSelect
        End With

        ' A start record of 0 and a maximum of 0 make Fill load every tagged row. Fill opens and
        ' closes the connection itself if it is closed.
        openDA.Fill(dsMaster, 0, 0, "FluidTicketEntryTable")
        openDT = dsMaster.Tables("FluidTicketEntryTable")
        ' Captured before any row is deleted, so it is the total to post.
        IntRecordCount = openDT.Rows.Count

    End Sub
    'Creates the query that inserts the records into the table.
    Private Sub InitializePostedFluid()
        ' Each parameter is named after its source column. CreatePostedTicketRecord sets every
        ' value by hand from drOpen and from the computed fields.
        With postedInsert.Parameters
            .Add(New SqlParameter("@TransactionNO", SqlDbType.Int, 4, "TransactionNO"))
            .Add(New SqlParameter("@PumpTransactionNo", SqlDbType.NVarChar, 15, "PumpTransactionNo"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@ReadingDate", SqlDbType.DateTime, 8, "ReadingDate"))
            .Add(New SqlParameter("@TicketDate", SqlDbType.DateTime, 8, "TicketDate"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@TankID", SqlDbType.Int, 4, "TankID"))
            .Add(New SqlParameter("@TypeFluidID", SqlDbType.Int, 4, "TypeFluidID"))
            .Add(New SqlParameter("@FluidCategory", SqlDbType.NVarChar, 20, "FluidCategory"))
            .Add(New SqlParameter("@ContractID", SqlDbType.Int, 4, "ContractID"))
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlParameter("@DepartmentID", SqlDbType.Int, 4, "DepartmentID"))
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@OnOffRoadUse", SqlDbType.NVarChar, 8, "OnOffRoadUse"))
            .Add(New SqlParameter("@FuelTaxReport", SqlDbType.Bit, 1, "FuelTaxReport"))
            .Add(New SqlParameter("@OutSidePurchase", SqlDbType.Bit, 1, "OutSidePurchase"))
            .Add(New SqlParameter("@CostPerUnit", SqlDbType.Money, 8, "CostPerUnit"))
            .Add(New SqlParameter("@TotalCost", SqlDbType.Money, 8, "TotalCost"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Money, 8, "Quantity"))
            .Add(New SqlParameter("@FluidUnitOfMeasure", SqlDbType.NVarChar, 10, "FluidUnitOfMeasure"))
            .Add(New SqlParameter("@CostPerUnitEntered", SqlDbType.Bit, 1, "CostPerUnitEntered"))
            .Add(New SqlParameter("@MeterReading", SqlDbType.Bit, 1, "MeterReading"))
            .Add(New SqlParameter("@MeterType", SqlDbType.NVarChar, 12, "MeterType"))
            .Add(New SqlParameter("@MeterNumber", SqlDbType.Int, 4, "MeterNumber"))
            .Add(New SqlParameter("@NewReading", SqlDbType.Money, 8, "NewReading"))
            .Add(New SqlParameter("@LastReading", SqlDbType.Money, 8, "LastReading"))
            .Add(New SqlParameter("@ReadingChange", SqlDbType.Money, 8, "ReadingChange"))
        End With
        ' The batch inserts the posted row and then selects its TicketID by @@IDENTITY.
        ' ExecuteScalar in CreatePostedTicketRecord reads that single value back.
        postedInsert.CommandText = "INSERT INTO PostedFluidTicketTable(TransactionNO, PumpTransactionNo, UnitID, SystemID, ReadingDate, " & _
                                   "TicketDate, VendorID, TankID, TypeFluidID, FluidCategory, " & _
                                   "ContractID, TaxID, DepartmentID, EmployeeID, OnOffRoadUse, " & _
                                   "FuelTaxReport, OutSidePurchase, CostPerUnit, TotalCost, Quantity, " & _
                                   "FluidUnitOfMeasure, CostPerUnitEntered, MeterReading, MeterType, " & _
                               "MeterNumber, NewReading, LastReading, ReadingChange) " & _
                            "VALUES (@TransactionNO, @PumpTransactionNo, @UnitID, @SystemID, @ReadingDate, " & _
                                         "@TicketDate, @VendorID, @TankID, @TypeFluidID, @FluidCategory, @ContractID, " & _
                                         "@TaxID, @DepartmentID, @EmployeeID, @OnOffRoadUse, @FuelTaxReport, " & _
                                         "@OutSidePurchase, @CostPerUnit, @TotalCost, @Quantity, @FluidUnitOfMeasure, " & _
                                         "@CostPerUnitEntered, @MeterReading, @MeterType, @MeterNumber, @NewReading, " & _
                                         "@LastReading, @ReadingChange); " & _
                            "Select TicketID From PostedFluidTicketTable Where TicketID = @@IDENTITY;"
        postedInsert.CommandTimeout = constIntTimeOut
        postedInsert.Connection = cnLocal
    End Sub

    ''' <summary>
    ''' Builds the tire update, which adds a ticket's distance to every tire that is linked to the
    ''' unit through a location marked Mounted.
    ''' </summary>
    Private Sub InitializeTireTable()
        With tireUpdate.Parameters
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@NewMiles", SqlDbType.Money, 8, "ActualMiles"))
        End With
        ' The join with TireLocationTable limits the increment to mounted tires. Tires at other
        ' locations keep their ActualMiles.
        tireUpdate.CommandText = "UPDATE TireInventoryTable SET ActualMiles = ActualMiles + @NewMiles " & _
                                 "From TireInventoryTable, TireLocationTable " & _
                                 "Where (TireInventoryTable.SystemID = @SystemID) AND " & _
                                 "(TireInventoryTable.TireLocationID = TireLocationTable.TireLocationID) " & _
                                 "And (UnitID = @UnitID) AND " & _
                                 "(TireLocationTable.Mounted = 1);"
        tireUpdate.CommandTimeout = constIntTimeOut
        tireUpdate.Connection = cnLocal
    End Sub

    ''' <summary>
    ''' Statistics are kept as one row per unit per month. The select tests whether the row exists,
    ''' the insert creates it with just its keys, and the update adds the ticket's amounts to it.
    ''' </summary>
    Private Sub InitializeStatsTable()
        With statsSelect.Parameters
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@StatDate", SqlDbType.DateTime, 8, "StatDate"))
        End With
        statsSelect.CommandText = "Select SystemID, UnitID, StatDate From UnitStatisticsTable " & _
                                  "Where (UnitStatisticsTable.SystemID = @SystemID) AND " & _
                                  "(UnitStatisticsTable.UnitID = @UnitID) AND " & _
                                  "(UnitStatisticsTable.StatDate = @StatDate);"

        With statsInsert.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@StatDate", SqlDbType.DateTime, 8, "StatDate"))
        End With
        statsInsert.CommandText = "INSERT INTO " & _
                                  "UnitStatisticsTable(UnitID, SystemID, StatDate ) " & _
                                  "VALUES (@UnitID, @SystemID, @StatDate);"

        With statsUpdate.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@StatDate", SqlDbType.DateTime, 8, "StatDate"))
            .Add(New SqlParameter("@OilCost", SqlDbType.Money, 8, "OilCost"))
            .Add(New SqlParameter("@OilQty", SqlDbType.Money, 8, "OilQty"))
            .Add(New SqlParameter("@OtherFluidCost", SqlDbType.Money, 8, "OtherFluidCost"))
            .Add(New SqlParameter("@OtherFluidQty", SqlDbType.Money, 8, "OtherFluidQty"))
            .Add(New SqlParameter("@FuelCost", SqlDbType.Money, 8, "FuelCost"))
            .Add(New SqlParameter("@FuelQty", SqlDbType.Money, 8, "FuelQty"))
            .Add(New SqlParameter("@TransmissionCost", SqlDbType.Money, 8, "TransmissionCost"))
            .Add(New SqlParameter("@TransmissionQty", SqlDbType.Money, 8, "TransmissionQty"))
            .Add(New SqlParameter("@DifferentialCost", SqlDbType.Money, 8, "DifferentialCost"))
            .Add(New SqlParameter("@DifferentialQty", SqlDbType.Money, 8, "DifferentialQty"))
            .Add(New SqlParameter("@HydraulicCost", SqlDbType.Money, 8, "HydraulicCost"))
            .Add(New SqlParameter("@HydraulicQty", SqlDbType.Money, 8, "HydraulicQty"))
            .Add(New SqlParameter("@Miles", SqlDbType.Money, 8, "Miles"))
            .Add(New SqlParameter("@Hours", SqlDbType.Money, 8, "Hours"))
            .Add(New SqlParameter("@Other", SqlDbType.Money, 8, "Other"))
        End With
        ' Every amount column is incremented, never replaced. UpdateStatisticsTable zeroes each
        ' parameter it does not use so that those columns gain nothing.
        statsUpdate.CommandText = "UPDATE UnitStatisticsTable SET SystemID = @SystemID, " & _
        "OilCost = OilCost + @OilCost, OilQty = OilQty + @OilQty, OtherFluidCost = OtherFluidCost + @OtherFluidCost, " & _
        "OtherFluidQty = OtherFluidQty + @OtherFluidQty, " & _
        "FuelCost = FuelCost + @FuelCost, FuelQty = FuelQty + @FuelQty, " & _
        "TransmissionCost = TransmissionCost + @TransmissionCost, TransmissionQty = TransmissionQty + @TransmissionQty, " & _
        "DifferentialCost = DifferentialCost + @DifferentialCost, DifferentialQty = DifferentialQty + @DifferentialQty, " & _
        "HydraulicCost = HydraulicCost + @HydraulicCost, HydraulicQty = HydraulicQty + @HydraulicQty, " & _
        "Miles = Miles + @Miles, Hours = Hours + @Hours, Other = Other + @Other " & _
        "WHERE SystemID = @SystemID AND UnitID = @UnitID AND StatDate = @StatDate;"


        statsInsert.Connection = cnLocal
        statsInsert.CommandTimeout = constIntTimeOut
        statsSelect.Connection = cnLocal
        statsSelect.CommandTimeout = constIntTimeOut
        statsUpdate.Connection = cnLocal
        statsUpdate.CommandTimeout = constIntTimeOut

    End Sub

    ''' <summary>
    ''' Looks up the inventory item behind a fuel tank, so that drawing from a tank reduces that
    ''' item's stock.
    ''' </summary>
    Private Sub InitializeTankTable()
        With tankSelect.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@TankID", SqlDbType.Int, 4, "TankID"))
        End With
        tankSelect.CommandText = "Select InventoryID From TankCodeTable WHERE (TankCodeTable.SystemID = @SystemID) AND (TankCodeTable.TankID = @TankID)"
        tankSelect.CommandTimeout = constIntTimeOut
        tankSelect.Connection = cnLocal

    End Sub

    Private Sub InitializeInventoryMasterTable()
        With inventoryUpdate.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@QtyUsed", SqlDbType.Money, 4))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))

        End With
        ' Subtracts the used quantity from stock and stamps LastUpdate with the server's current
        ' time.
        inventoryUpdate.CommandText = "UPDATE InventoryMasterTable SET " & _
                            "QtyOnHand = QtyOnHand - @QtyUsed, " & _
                            "LastUpdate = GetDate() " & _
                            " WHERE (InventoryMasterTable.SystemID = @SystemID) AND " & _
                            "(InventoryMasterTable.InventoryID = @InventoryID)"

        ' Inventory Select Command
        With inventorySelect.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
        End With
        ' Gives the stock and part cost before the update, which UpdateInventoryTable records as
        ' the old values in the log row.
        inventorySelect.CommandText = "Select QtyOnHand, PartCost From InventoryMasterTable " & _
                             " WHERE  (InventoryMasterTable.SystemID = @SystemID) " & _
                             "AND (InventoryMasterTable.InventoryID = @InventoryID)"

        inventorySelect.Connection = cnLocal
        inventorySelect.CommandTimeout = constIntTimeOut
        inventoryUpdate.Connection = cnLocal
        inventoryUpdate.CommandTimeout = constIntTimeOut


    End Sub

    ''' <summary>
    ''' Builds the insert for the inventory transaction log, which records the before and after
    ''' stock for each ticket drawn from a tank.
    ''' </summary>
    Private Sub InitializeInventoryTransactionTable()
        With invTranInsert.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlParameter("@TicketID", SqlDbType.Int, 4, "TicketID"))
            .Add(New SqlParameter("@TranDate", SqlDbType.DateTime, 8, "TranDate"))
            .Add(New SqlParameter("@Source", SqlDbType.NVarChar, 15, "Source"))
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@OldQtyOnHand", SqlDbType.Money, 4, "OldQtyOnHand"))
            .Add(New SqlParameter("@OldPartCost", SqlDbType.Money, 4, "OldPartCost"))
            .Add(New SqlParameter("@NewQtyOnHand", SqlDbType.Money, 4, "NewQtyOnHand"))
            .Add(New SqlParameter("@NewPartCost", SqlDbType.Money, 4, "NewPartCost"))
            .Add(New SqlParameter("@TranQty", SqlDbType.Money, 4, "TranQty"))
            .Add(New SqlParameter("@TranCost", SqlDbType.Money, 4, "TranCost"))
        End With
        invTranInsert.CommandText = "INSERT INTO InventoryTransactionTable(SystemID, InventoryID, " & _
                                    "TicketID, TranDate, Source, " & _
                                    "UserName, OldQtyOnHand, OldPartCost, NewQtyOnHand, NewPartCost, " & _
                                    "TranQty, TranCost ) " & _
                                    "VALUES (@SystemID, @InventoryID, @TicketID, @TranDate, @Source, " & _
                                    "@UserName, @OldQtyOnHand, @OldPartCost, @NewQtyOnHand, @NewPartCost, " & _
                                    "@TranQty, @TranCost); "
        invTranInsert.CommandTimeout = constIntTimeOut
        invTranInsert.Connection = cnLocal

    End Sub

    ''' <summary>
    ''' The initializers add parameters to the command fields every time they run, and
    ''' InitializeOpenFluidTicket also loads the rows, so they all run here before any ticket is
    ''' processed.
    ''' </summary>
    Public Sub PostTransactions()
        Dim PostedID As Integer = 0
        Dim sqlEx As SqlException
        Dim ex As Exception
        Dim ThreadEx As Threading.ThreadAbortException

        InitializeUnitTable()
        InitializeOpenFluidTicket()
        InitializePostedFluid()
        InitializeTireTable()
        InitializeStatsTable()
        InitializeTankTable()
        InitializeInventoryMasterTable()
        InitializeInventoryTransactionTable()
        InitializeGetMeter()
        'Raise the event to communicate to the Application that records are present.  Use the class variable
        RaiseEvent RecordCount(IntRecordCount)

        ' Each successful pass deletes row 0 and Update removes it from openDT, which moves the
        ' next ticket to index 0. A failing pass returns, which ends the loop.
        Do While openDT.Rows.Count > 0
            'Handle gets the data row in the array to process
            drOpen = openDT.Rows(0)
            ' One transaction per ticket. Tickets already committed stay posted if a later one
            ' fails.
            sqlTran = SQLConnection.BeginTransaction
            Try
                'Delete command must execute inside the transaction.  
                openDA.DeleteCommand.Transaction = sqlTran

                ' Must come first, because every later step reads the unit, reading date, meter
                ' values, quantity and cost that it sets.
                GetMeterInfo() 'determines which meter is updated and what amount

                ' Runs before UpdateUnit, so the statistics change is measured against the unit
                ' master value from before this ticket's update.
                GetMeterStatChange() ' uses the new and old readings to 

                'update reads and meters on the master table.
                UpdateUnit()

                'Add the record to the posted fluid ticket table.
                CreatePostedTicketRecord()

                'Update the tires
                UpdateTires()

                'update the statistics table.
                UpdateStatisticsTable()

                ' change inventory qty on hand (inventory master)
                UpdateInventoryTable()

                ' Counted before the row is deleted and committed, so the number reported to the
                ' GUI is one ahead of what has been committed.
                IntCurrentRow += 1

                'Updates the counter in the GUI.
                RaiseEvent CurrentRecord(IntCurrentRow)

                'delete the row being processed before updateing
                openDT.Rows(0).Delete()
                ' Runs the DELETE inside sqlTran. After it succeeds the adapter removes the
                ' deleted row from openDT.
                openDA.Update(openDT)

                ' The ticket's posted row, unit meters, tires, statistics, inventory and removal
                ' from the entry table all become permanent together here.
                sqlTran.Commit()

            Catch ThreadEx 'needed to guarantee that the work gets rolled back when the thread is aborted.
                ' A ThreadAbortException is raised again at the end of this catch block, so the
                ' loop stops after the rollback and the Finally block.
                sqlTran.Rollback()
                sqlTran.Dispose()
                RaiseEvent PostComplete(False)
            Catch sqlEx
                'Code added 10/16/09
                Dim ErrForm As New frmDisplayError
                ' The SQL error is shown in a modal dialog before the rollback. The Return leaves
                ' the unposted rows, including this one, tagged in the entry table.
                ErrForm.SQLError = sqlEx
                ErrForm.ShowDialog()
                sqlTran.Rollback()
                sqlTran.Dispose()
                RaiseEvent PostComplete(False)
                Return

            Catch ex
                'Code added 10/16/09
                Dim ErrForm As New frmDisplayError
                ' Handles non-SQL failures the same way, including the concurrency exception from
                ' openDA.Update when the entry row no longer matches.
                ErrForm.SystemError = ex
                ErrForm.ShowDialog()
                sqlTran.Rollback()
                sqlTran.Dispose()
                RaiseEvent PostComplete(False)
                Return
            Finally
                ' Runs after Commit as well, so each pass releases its transaction before the next
                ' one begins.
                sqlTran.Dispose()
            End Try
        Loop
        ' Reached only when every loaded row has been posted and deleted.
        RaiseEvent PostComplete(True)
    End Sub

    ''' <summary>
    ''' Writes the posted ticket. Identifying and descriptive columns are copied from the entry row,
    ''' while reading, change, quantity and cost come from the values GetMeterInfo computed, not
    ''' from the entry row.
    ''' </summary>
    Public Sub CreatePostedTicketRecord()
        Dim result As Object
        Dim sngLabor As Single = 0
        Dim sngParts As Single = 0  ' Code installed to prevent error because the compiler complained.
        'Sets the transactions of the group of commands to the same transaction.
        postedInsert.Transaction = sqlTran

        With postedInsert.Parameters
            .Item("@SystemID").Value = SystemID
            .Item("@TransactionNO").Value = drOpen("TicketID")
            .Item("@CostPerUnitEntered").Value = drOpen("CostPerUnitEntered")
            .Item("@FuelTaxReport").Value = drOpen("FuelTaxReport")
            .Item("@MeterReading").Value = drOpen("MeterReading")
            .Item("@OutSidePurchase").Value = drOpen("OutSidePurchase")
            .Item("@ReadingDate").Value = drOpen("ReadingDate")
            .Item("@TicketDate").Value = drOpen("TicketDate")
            .Item("@DepartmentID").Value = drOpen("DepartmentID")
            .Item("@EmployeeID").Value = drOpen("EmployeeID")
            .Item("@TankID").Value = drOpen("TankID")
            .Item("@TaxID").Value = drOpen("TaxID")
            .Item("@TypeFluidID").Value = drOpen("TypeFluidID")
            .Item("@UnitID").Value = drOpen("UnitID")
            .Item("@VendorID").Value = drOpen("VendorID")
            .Item("@FluidCategory").Value = drOpen("FluidCategory")
            .Item("@ContractID").Value = drOpen("ContractID")
            .Item("@FluidUnitOfMeasure").Value = drOpen("FluidUnitOfMeasure")
            .Item("@MeterType").Value = drOpen("MeterType")
            .Item("@OnOffRoadUse").Value = drOpen("OnOffRoadUse")
            .Item("@PumpTransactionNO").Value = drOpen("PumpTransactionNO")
            .Item("@MeterNumber").Value = intMeterNumber
            .Item("@NewReading").Value = sngNewReading
            .Item("@LastReading").Value = sngLastReading
            .Item("@ReadingChange").Value = sngReadingChange
            .Item("@Quantity").Value = sngQuantity
            .Item("@CostPerUnit").Value = sngUnitCost
            .Item("@TotalCost").Value = sngTotalCost
        End With

        ' If the batch yields nothing numeric, intPostedTicketID falls to 0, and the inventory log
        ' then records 0 as the TicketID.
        result = postedInsert.ExecuteScalar

        If IsNumeric(result) = True Then
            Me.intPostedTicketID = result
        Else
            intPostedTicketID = 0
        End If

    End Sub

    ''' <summary>
    ''' Copies the ticket's fields into the shared state, completes the cost pair, and asks
    ''' clsGetMeter for the meter ID and readings, all inside the current transaction.
    ''' </summary>
    Private Sub GetMeterInfo()
        Dim PostedTicketID As Integer = drOpen("TicketID")
        Dim blnMeterReading As Boolean = drOpen("MeterReading") 'True/False

       
        intUnitID = drOpen("UnitID")
        dReadDate = drOpen("ReadingDate")
        strMeterType = drOpen("MeterType")
        sngReadingChange = drOpen("ReadingChange")
        sngQuantity = drOpen("Quantity")

        ' When a unit cost was entered, the total is derived from it. For example, 20 units at 3.5
        ' give a total of 70.
        If drOpen("CostPerUnitEntered") = True Then
            sngUnitCost = drOpen("CostPerUnit")
            sngTotalCost = sngQuantity * sngUnitCost
        Else
            sngTotalCost = drOpen("TotalCost")
            ' A nonzero quantity counts as True here. A total of 70 over 20 units gives 3.5 per
            ' unit, and a quantity of 0 gives a unit cost of 0 instead of dividing by zero.
            If sngQuantity Then
                sngUnitCost = sngTotalCost / sngQuantity
            Else
                sngUnitCost = 0
            End If
        End If


        ' The helper's queries must share this ticket's transaction, so that they see the rows
        ' posted earlier in it.
        clsGetMeter.Transaction = sqlTran
        clsGetMeter.SystemID = SystemID
        clsGetMeter.GetUnit(intUnitID)

        'Get the max (last) reading for the meter type
        Select Case strMeterType
            Case "HOUR METER"
                sngMaxMeter = clsGetMeter.sngLastHourMeter
                intMeterNumber = clsGetMeter.intHourMeterID
            Case "ODOMETER"
                sngMaxMeter = clsGetMeter.sngLastOdometer
                intMeterNumber = clsGetMeter.intOdometerID
            Case "OTHER METER"
                sngMaxMeter = clsGetMeter.sngLastOtherMeter
                intMeterNumber = clsGetMeter.intOtherMeterID
        End Select

        If blnMeterReading = True Then
            sngNewReading = drOpen("NewReading")
        Else
            ' When the ticket carries no reading, this fixed constant is passed to GetMeterReading
            ' in place of a reading. The real new reading is derived after the call.
            sngNewReading = 1000000000
        End If
        sngLastReading = clsGetMeter.GetMeterReading(PostedTicketID, intUnitID, dReadDate, strMeterType, intMeterNumber, sngNewReading)

        ' With a reading, the change is new minus last: 15250 - 15000 = 250. Without one, the
        ' ticket's change is added to the last: 250 + 15000 = 15250.
        If blnMeterReading = True Then
            sngReadingChange = sngNewReading - sngLastReading
        Else
            sngNewReading = sngReadingChange + sngLastReading
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the unit's meters. Only the ticket's own meter can take the new reading, and only
    ''' when that reading passes the stored maximum. The other meters are rewritten with the values
    ''' clsGetMeter loaded, so they stay as they were.
    ''' </summary>
    Private Sub UpdateUnit()
        ' 4/11/08 - added fuel meter check to make sure fuel meters only updated if fuel tickets are being processed
        ' 6/9/08 - updated the amounts to add to existing reading rather than replace (to deal with system error)
        ' 1/30/09 - changed to preload the meters with the complete values rather than adding incremental values.
        unitUpdate.Transaction = sqlTran

        With unitUpdate.Parameters
            .Item("@SystemID").Value = SystemID
            .Item("@UnitID").Value = intUnitID

        'If the new reading is greater than the last reading
        'to preserve the 'max reading' in the unit master table record only that meter updated.
        If sngNewReading > sngMaxMeter Then
            Select Case strMeterType
                Case "HOUR METER"
                    .Item("@LastHourMeter").Value = sngNewReading
                    .Item("@LastOdometer").Value = clsGetMeter.sngLastOdometer
                    .Item("@LastOtherMeter").Value = clsGetMeter.sngLastOtherMeter
                Case "ODOMETER"
                    .Item("@LastHourMeter").Value = clsGetMeter.sngLastHourMeter
                    .Item("@LastOdometer").Value = sngNewReading
                    .Item("@LastOtherMeter").Value = clsGetMeter.sngLastOtherMeter
                Case "OTHER METER"
                    .Item("@LastHourMeter").Value = clsGetMeter.sngLastHourMeter
                    .Item("@LastOdometer").Value = clsGetMeter.sngLastOdometer
                    .Item("@LastOtherMeter").Value = sngNewReading
                Case Else
                    .Item("@LastHourMeter").Value = clsGetMeter.sngLastHourMeter
                    .Item("@LastOdometer").Value = clsGetMeter.sngLastOdometer
                    .Item("@LastOtherMeter").Value = clsGetMeter.sngLastOtherMeter
            End Select
        Else
            .Item("@LastHourMeter").Value = clsGetMeter.sngLastHourMeter
            .Item("@LastOdometer").Value = clsGetMeter.sngLastOdometer
            .Item("@LastOtherMeter").Value = clsGetMeter.sngLastOtherMeter
        End If
        End With

        ' Only FUEL tickets add their quantity to the unit's running fuel meter. Every other
        ' category adds 0, because the column is incremented, not set.
        If CType(drOpen("FluidCategory"), String) = "FUEL" Then
            unitUpdate.Parameters("@LastFuelMeter").Value = drOpen("Quantity")
        Else
            unitUpdate.Parameters("@LastFuelMeter").Value = 0
        End If
        unitUpdate.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Adds the reading change to the unit's mounted tires, but only for odometer tickets. The
    ''' change used here is sngReadingChange, which is not clamped at zero the way the statistics
    ''' change is.
    ''' </summary>
    Private Sub UpdateTires()
        tireUpdate.Transaction = sqlTran

        If CType(drOpen("MeterType"), String) = "ODOMETER" Then
            tireUpdate.Parameters("@SystemID").Value = SystemID
            tireUpdate.Parameters("@UnitID").Value = intUnitID
            tireUpdate.Parameters("@NewMiles").Value = sngReadingChange
            tireUpdate.ExecuteNonQuery()
        End If
    End Sub


    ''' <summary>
    ''' Adds the ticket's cost, quantity and meter change to the unit's statistics row for the month
    ''' of the reading date, creating that row first if needed.
    ''' </summary>
    Private Sub UpdateStatisticsTable()
        Dim intCurrentYear As Integer
        Dim intCurrentMonth As Integer
        Dim dtStatDate As Date


        Dim result As Object

        'Determine the month of the statistics record
        intCurrentYear = Year(dReadDate)
        intCurrentMonth = Month(dReadDate)
        ' Every reading in a month maps to the first day of that month. A reading on the 17th and
        ' one on the 3rd update the same row.
        dtStatDate = New Date(dReadDate.Year, dReadDate.Month, 1)
        'dtStatDate determines the month in which the tickets are posted.

        ' Check to see if a record is already present for the unit/month, if not add one.
        statsInsert.Transaction = sqlTran
        statsSelect.Transaction = sqlTran
        statsUpdate.Transaction = sqlTran

        statsSelect.Parameters("@UnitID").Value = intUnitID
        statsSelect.Parameters("@SystemID").Value = SystemID
        statsSelect.Parameters("@StatDate").Value = dtStatDate

        ' ExecuteScalar returns Nothing when no row matches. Only then is the month's row
        ' inserted, so the update below always has a row to add to.
        result = statsSelect.ExecuteScalar
        If IsNothing(result) Then
            statsInsert.Parameters("@UnitID").Value = intUnitID
            statsInsert.Parameters("@SystemID").Value = SystemID
            statsInsert.Parameters("@StatDate").Value = dtStatDate
            statsInsert.ExecuteNonQuery()
        End If

        'Update the statistics table
        'This function does not care if the unit is a Vehicle or equipment.
        'The system admin will have to consider if they are tracking fuel costs
        ' or units for truckers and/or equipment people.

        With statsUpdate.Parameters
            .Item("@SystemID").Value = SystemID
            .Item("@UnitID").Value = intUnitID
            .Item("@StatDate").Value = dtStatDate

            ' The command is reused for every ticket, so each amount is reset to 0 here. Without
            ' this, a category or meter set by the previous ticket would be added again.
            .Item("@FuelCost").Value = 0
            .Item("@FuelQty").Value = 0
            .Item("@DifferentialCost").Value = 0
            .Item("@DifferentialQty").Value = 0
            .Item("@OilCost").Value = 0
            .Item("@OilQty").Value = 0
            .Item("@HydraulicCost").Value = 0
            .Item("@HydraulicQty").Value = 0
            .Item("@TransmissionCost").Value = 0
            .Item("@TransmissionQty").Value = 0
            .Item("@OtherFluidCost").Value = 0
            .Item("@OtherFluidQty").Value = 0
            .Item("@Hours").Value = 0
            .Item("@Miles").Value = 0
            .Item("@Other").Value = 0
        End With

        ' The category text must match one of these values exactly. A ticket in any other category
        ' adds only its meter change.
        Select Case CType(drOpen("FluidCategory"), String)
            Case "FUEL"
                statsUpdate.Parameters("@FuelCost").Value = sngTotalCost
                statsUpdate.Parameters("@FuelQty").Value = sngQuantity
            Case "DIFFERENTIAL FLUID"
                statsUpdate.Parameters("@DifferentialCost").Value = sngTotalCost
                statsUpdate.Parameters("@DifferentialQty").Value = sngQuantity
            Case "MOTOR OIL"
                statsUpdate.Parameters("@OilCost").Value = sngTotalCost
                statsUpdate.Parameters("@OilQty").Value = sngQuantity
            Case "HYDRAULIC FLUID"
                statsUpdate.Parameters("@HydraulicCost").Value = sngTotalCost
                statsUpdate.Parameters("@HydraulicQty").Value = sngQuantity
            Case "TRANSMISSION FLUID"
                statsUpdate.Parameters("@TransmissionCost").Value = sngTotalCost
                statsUpdate.Parameters("@TransmissionQty").Value = sngQuantity
            Case "OTHER FLUID"
                statsUpdate.Parameters("@OtherFluidCost").Value = sngTotalCost
                statsUpdate.Parameters("@OtherFluidQty").Value = sngQuantity
        End Select

        ' Only hour, odometer and other meters reach the statistics. A FUEL METER change, even
        ' though GetMeterStatChange computes it, is left at 0 here.
        Select Case strMeterType
            Case "HOUR METER"
                statsUpdate.Parameters("@Hours").Value = sngStatsUnitMeterChange
            Case "ODOMETER"
                statsUpdate.Parameters("@Miles").Value = sngStatsUnitMeterChange
            Case "OTHER METER"
                statsUpdate.Parameters("@Other").Value = sngStatsUnitMeterChange
        End Select

        statsUpdate.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Draws the ticket's quantity from the stock of the item behind its tank and logs the before
    ''' and after values. Outside purchases and tanks without an inventory item change no stock.
    ''' </summary>
    Private Sub UpdateInventoryTable()
        'Modified 9/25/09 to prevent code from processing when there is no Part Number selected by the operator
        Dim sngOldQtyOnHand As Single = 0
        Dim intInventoryID As Integer = 0
        Dim result As Object

        Dim sngOldCost As Single = 0
        Dim sqlAdp As New SqlDataAdapter
        'Retrieve the inventory number for the part used to generate the ticket.
        Dim dt As New DataTable

        'Only look up part number if physical inventory used.
        If drOpen("OutSidePurchase") = True Then
            Exit Sub
        End If
        tankSelect.Transaction = sqlTran
        inventorySelect.Transaction = sqlTran
        inventoryUpdate.Transaction = sqlTran
        invTranInsert.Transaction = sqlTran

        tankSelect.Parameters("@TankID").Value = drOpen("TankID")
        tankSelect.Parameters("@SystemID").Value = SystemID

        ' The tank lookup gives the InventoryID. When the result is Nothing or not numeric, no
        ' inventory is touched for this ticket.
        result = tankSelect.ExecuteScalar

        If IsNumeric(result) = True Then
            intInventoryID = result
        Else
            Exit Sub 'if no inventory ID found, we do not want to try to update the inventory table.
        End If
        inventorySelect.Parameters("@InventoryID").Value = intInventoryID
        inventorySelect.Parameters("@SystemID").Value = SystemID

        sqlAdp.SelectCommand = inventorySelect
        ' The adapter runs the select inside sqlTran because inventorySelect carries that
        ' transaction. This reads the stock before it is reduced.
        sqlAdp.Fill(dt)


        ' A nonzero row count counts as True. When no inventory row is found, the old quantity and
        ' cost stay 0, and the log below records 0 minus the quantity as the new stock.
        If dt.Rows.Count Then
            sngOldQtyOnHand = dt.Rows(0)("QtyOnHand")
            sngOldCost = dt.Rows(0)("PartCost")
        End If

        inventoryUpdate.Parameters("@InventoryID").Value = intInventoryID
        inventoryUpdate.Parameters("@SystemID").Value = SystemID
        inventoryUpdate.Parameters("@QtyUsed").Value = sngQuantity
        ' Stock is reduced on the server by the ticket quantity. For example, 500 on hand less 20
        ' used leaves 480.
        inventoryUpdate.ExecuteNonQuery()

        With invTranInsert
            .Parameters("@InventoryID").Value = intInventoryID
            .Parameters("@SystemID").Value = SystemID
            ' Uses the identity from CreatePostedTicketRecord earlier in the same transaction,
            ' linking the log row to the posted ticket.
            .Parameters("@TicketID").Value = intPostedTicketID
            .Parameters("@TranDate").Value = drOpen("ReadingDate")
            .Parameters("@Source").Value = "FLUID TICKET"
            .Parameters("@UserName").Value = Space(0)
            .Parameters("@OldQtyOnHand").Value = sngOldQtyOnHand
            .Parameters("@OldPartCost").Value = sngOldCost
            ' Computed from the snapshot taken before the update, matching the server result when
            ' the snapshot row exists: 500 - 20 = 480.
            .Parameters("@NewQtyOnHand").Value = sngOldQtyOnHand - sngQuantity
            .Parameters("@NewPartCost").Value = sngOldCost
            .Parameters("@TranQty").Value = drOpen("Quantity")
            ' The stored part cost is logged as the transaction cost, not the ticket's total cost.
            .Parameters("@TranCost").Value = sngOldCost
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Measures how far the new reading passes the unit master's stored value for the meter type,
    ''' for the statistics only. For example, 15250 against 15000 stored gives 250, while 14900
    ''' gives -100, which is clamped to 0.
    ''' </summary>
    Private Sub GetMeterStatChange()
        ' function gets the difference in the meter from the old reading to the new reading irrespective of the meter (used to update the UnitStatisticsTable)
        Dim strHolder As String = Space(0)
        Dim obj As Object
        Dim sc As New SqlCommand

        Select Case strMeterType
            Case "ODOMETER"
                strHolder = "Select LastOdometer "
            Case "HOUR METER"
                strHolder = "Select LastHourMeter "
            Case "OTHER METER"
                strHolder = "Select LastOtherMeter "
            Case "FUEL METER"
                strHolder = "Select LastFuelMeter "
            ' Meter types not listed here run no query and add no meter change.
            Case Else
                sngStatsUnitMeterChange = 0
                Exit Sub
        End Select

        strHolder = strHolder & "From UnitMasterTable  Where (UnitID = @UnitID) AND (SystemID = @SystemID);"

        sc.CommandText = strHolder
        sc.Parameters.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4)).Value = intUnitID
        sc.Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4)).Value = SystemID
        ' SqlCommand requires the pending local transaction when its connection has one, so the
        ' command is bound to sqlTran as well as to the connection. This also makes it read the
        ' value from before UpdateUnit changes it.
        sc.Connection = SQLConnection
        sc.Transaction = sqlTran
        obj = sc.ExecuteScalar

        ' A missing unit row or a NULL meter value gives no numeric result, so the change counts
        ' as 0.
        If IsNumeric(obj) = True Then
            sngStatsUnitMeterChange = sngNewReading - CType(obj, Single)
            If sngStatsUnitMeterChange < 0 Then
                sngStatsUnitMeterChange = 0
            End If
        Else
            sngStatsUnitMeterChange = 0
        End If
    End Sub


End Class
