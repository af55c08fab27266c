' Keeps a set of prepared SQL Server commands and lookup results that the RO reconciliation code
' shares. InitializeClass builds every command once against the connection and SystemID already
' assigned, and reads the system tax flags and default RO note right away. Each public lookup then
' points a command at the current connection and Transaction, runs it, and copies the first row
' into public fld fields that callers read afterwards. CloseRO and OpenRO begin their own
' transaction on the connection to post or reverse monthly unit statistics. CloseRO measures meter
' changes against the readings LookupUnit last loaded, so LookupUnit must run for the same unit
' first.
Imports System.Data.SqlClient

''' <summary>
''' The clsROCommon class will be used to store common elements
''' using by the RO reconciliation process.
''' </summary>
''' <remarks>
''' </remarks>
Public Class clsROCommon
    ''' <summary>
    ''' Each command below is built once by a Create method called from InitializeClass and then
    ''' reused. Every public method resets its Connection, Transaction and parameter values before
    ''' running it, so values left from an earlier call are overwritten rather than carried over.
    ''' </summary>
    Dim cmdROLaborCount As SqlCommand
    Dim cmdROVendorCount As SqlCommand
    Dim cmdROInventoryParts As SqlCommand
    Dim cmdROOutsideParts As SqlCommand
    Dim cmdROInsidePartsBrowse As SqlCommand
    Dim cmdInsertStats As SqlCommand
    Dim cmdUpdateStats As SqlCommand
    Dim cmdSelectStats As SqlCommand
    Dim cmdUpdateUnit As SqlCommand
    Dim cmdRODetail As SqlCommand
    Dim cmdPMSched As SqlCommand
    Dim cmdPartWarranty As SqlCommand
    Dim cmdUnitPartsTaxRate As SqlCommand
    Dim cmdTaxCodePartsTaxRate As SqlCommand
    Dim cmdTireUpdate As SqlCommand
    Dim cmdComponentWarranty As SqlCommand
    Dim cmdCancelRO As SqlCommand
    Dim cmdVendorPartTax As SqlCommand
    Dim cmdVendorLaborTax As SqlCommand
    Dim cmdInventoryLocation As SqlCommand
    Dim cmdUnitWarranty As SqlCommand
    Dim cmdUnitLookup As SqlCommand
    Dim cmdRepairCodeLookup As SqlCommand
    Dim cmdEmployeeLookup As SqlCommand
    Dim cmdPriceMarkup As SqlCommand

    Dim daInsidePartsBrowse As SqlDataAdapter
    Dim dtInsidePartsBrowse As DataTable
    Dim daPartWarranty As SqlDataAdapter
    ''' <summary>
    ''' CheckPartWarranty replaces this table on every call and PartWarrantyTable exposes it. It is
    ''' Nothing until the first check and afterwards holds only the rows of the latest check.
    ''' </summary>
    Dim dtPartWarranty As DataTable
    Dim daComponentWarranty As SqlDataAdapter
    Dim dtComponentWarranty As DataTable
    ''' <summary>
    ''' Backing field for SQLConnection. It starts as Nothing, so the property setter has to run
    ''' before anything reads the getter.
    ''' </summary>
    Dim cnLocal As SqlConnection
    ''' <summary>
    ''' Caller-supplied transaction that the lookup methods attach to their commands. CloseRO and
    ''' OpenRO do not use it; they begin a separate transaction on the connection.
    ''' </summary>
    Dim sqlTran As SqlTransaction
    Dim strUserName As String = Space(0)
    ''' <summary>
    ''' Used by GetSystemConstants, CloseRO and OpenRO when they run. The unit and employee lookups
    ''' copy it only once, when InitializeClass builds them.
    ''' </summary>
    Dim intSystemID As Integer = 0
    '*******************************************************************************
    'Department
    '*******************************************************************************
    Public fldDepartmentID As Integer = 0
    ''' <summary>
    ''' This and the other unit fields down to fldLastGallons are filled by LookupUnit from the
    ''' unit's department, location, employee, tax code and customer. They are reset to 0 or
    ''' Space(0) when the unit is not found.
    ''' </summary>
    Public fldDepartmentCode As String = Space(0)
    '*******************************************************************************
    'Location
    '*******************************************************************************
    Public fldLocationID As Integer = 0
    Public fldLocationCode As String = Space(0)
    '*******************************************************************************
    'Employee
    '*******************************************************************************
    Public fldEmployeeID As Integer = 0
    Public fldEmployeeCode As String = Space(0)
    '*******************************************************************************
    'Tax
    '*******************************************************************************
    Public fldTaxID As Integer = 0
    Public fldTaxCode As String = Space(0)
    '*******************************************************************************
    'Customer
    '*******************************************************************************
    Public fldCustomerID As Integer = 0
    Public fldCustomerCode As String = Space(0)
    ''' <summary>
    ''' Stored meter readings from the last LookupUnit. CloseRO subtracts them from the RO's
    ''' readings to get the usage since the previous close, and writes them back unchanged when the
    ''' RO reading is not higher.
    ''' </summary>
    Public fldLastOdometer As Single = 0
    Public fldLastHourMeter As Single = 0
    Public fldLastOtherMeter As Single = 0
    Public fldLastGallons As Single = 0
    Public fldChangeInMiles As Single = 0
    Public fldChangeInHours As Single = 0
    Public fldChangeInOther As Single = 0
    '*******************************************************************************
    'Assembly
    '*******************************************************************************
    Public fldAssemblyID As Integer = 0
    Public fldAssemblyCode As String = Space(0)
    '*******************************************************************************
    'Cost
    '*******************************************************************************
    Public fldCostID As Integer = 0
    Public fldCostCode As String = Space(0)
    ''' <summary>
    ''' These repair code details are set by LookupRepairCode and reset to False, 0 or Space(0) when
    ''' no repair code row joins to both an assembly and a cost code.
    ''' </summary>
    Public fldTireProcedure As Boolean = False
    Public fldStandardTime As Single = 0
    Public fldRepairNotes As String = Space(0)
    ''' <summary>
    ''' The employee's ROBillingRate from LookupEmployee. It is 0 when the employee has no row under
    ''' the current SystemID.
    ''' </summary>
    Public fldEmployeeRORate As Single = 0
    '*******************************************************************************
    'Warranty
    '*******************************************************************************
    Public fldWarrantyRONumber As Integer = 0
    '*******************************************************

    Public fldWarrantyDate As Date = Nothing
    Public fldWarrantyMile As Integer = 0
    Public fldWarrantyHour As Integer = 0
    ''' <summary>
    ''' The string literal is converted to a Date when the object is constructed.
    ''' CheckComponentWarranty assigns the same value when there is no component row or the row has
    ''' a null WarrantyDate, so that date stands for "no date" here, unlike the Nothing used by
    ''' fldWarrantyDate.
    ''' </summary>
    Public fldComponentWarrantyDate As Date = "01/01/1900"
    Public fldComponentWarrantyMile As Integer = 0
    Public fldComponentWarrantyHour As Integer = 0
    ''' <summary>
    ''' GetSystemConstants sets these three tax flags from SystemControlTable. They stay False when
    ''' that table has no row for the SystemID.
    ''' </summary>
    Public fldB_TaxOnInventory As Boolean = False
    Public fldB_UseUnitTaxRate As Boolean = False
    Public fldB_TaxNonStock As Boolean = False
    '*******************************************************************************
    'Unit Warranty
    '*******************************************************************************
    Public fldUnitWarrantyEndDate As Date = Nothing
    Public fldUnitWarrantyEndMile As Integer = 0
    Public fldUnitWarrantyEndHour As Integer = 0
    '*******************************************************************************
    'Unit Extended Warranty
    '*******************************************************************************
    Public fldUnitExtendedWarrantyEndDate As Date = Nothing
    Public fldUnitExtendedWarrantyEndMile As Integer = 0
    Public fldUnitExtendedWarrantyEndHour As Integer = 0
    '*******************************************************************************
    'Warranty Information
    '*******************************************************************************
    Public fldBStandardWarranty As Boolean = False
    Public fldBExtendedWarranty As Boolean = False
    '*******************************************************************************
    'The system constants
    '*******************************************************************************
    Public fldStrDefaultRONote As String = Space(0)
    '*******************************************************************************
    'The unit aspects
    '*******************************************************************************
    Public fldSngCustomerLaborRate As Single = 0
    Public fldSngCustomerPartsMarkup As Single = 0
    '*******************************************************************************

    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    ''' <summary>
    ''' Provides access to the connection used for database access.
    ''' </summary>
    ''' <value>
    ''' This value will accept the SQL connection.
    ''' </value>
    ''' <returns>
    ''' It will return the current connection.
    ''' </returns>
    ''' <remarks>
    ''' Getting the connection will check the state of the SQL Connection
    ''' and open it if the state is closed or broken.
    ''' </remarks>
    Public Property SQLConnection() As SqlConnection
        Get
            ' Each read opens the connection when it is Closed or Broken, so every command given
            ' this value during InitializeClass or a lookup receives an opened connection. A
            ' connection whose string equals Space(0) is returned without being opened.
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        cnLocal.Open()
                End Select
            End If
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            ' Only the reference is stored; the connection is not opened until the getter is next
            ' read.
            cnLocal = Value
        End Set
    End Property

    ''' <summary>
    ''' Provides the persisted transaction value to all components.
    ''' </summary>
    ''' <value>
    ''' This value will hold the current transaction for the process.
    ''' </value>
    ''' <returns>
    ''' The value being returned is the currently persisted transaction.
    ''' </returns>
    Public Property Transaction() As SqlTransaction
        Get
            Return sqlTran
        End Get
        Set(ByVal Value As SqlTransaction)
            sqlTran = Value
        End Set
    End Property

    ''' <summary>
    ''' The PartWarrantyTable property returns the parts found
    ''' by the last part warranty check.
    ''' </summary>
    ''' <value>
    ''' This table holds the part records that are still under warranty.
    ''' </value>
    ''' <returns>
    ''' This table holds the part records that are still under warranty.
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public ReadOnly Property PartWarrantyTable() As DataTable
        Get
            Return dtPartWarranty
        End Get
    End Property

    ''' <summary>
    ''' Sets the name of the current user
    ''' </summary>
    ''' <value>This value is the user name</value>
    ''' <returns>
    ''' This value will return the current user name.
    ''' </returns>
    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    ''' <summary>
    ''' The InitializeClass method will be used to start the class.
    ''' </summary>
    ''' <remarks>
    ''' It will call all populate methods to set the commands
    ''' up and ready to run.
    ''' </remarks>
    Public Sub InitializeClass()
        ' SQLConnection and SystemID must be set before this call. Every Create method reads
        ' SQLConnection, the unit and employee lookups copy the current SystemID into a parameter,
        ' and GetSystemConstants queries the database immediately. If SystemID changes later,
        ' those copies keep the old value until InitializeClass runs again.
        CreateRODetailCount()
        CreateUnitLookup()
        CreateRepairCodeLookup()
        CreateEmployeeLookup()
        CreateStatsCommand()
        CreateUnitUpdateCommand()
        CreateRODetailCommand()
        CreateWarrantyLookupCommand()
        CreateUnitPartsTaxRate()
        CreateTaxTablePartsTaxRate()
        CreateTireUpdateTable()
        CreateComponentWarrantyLookup()
        GetSystemConstants()
        CreateCancelledROCommands()
        CreateVendorPartTaxCommand()
        CreateVendorLaborTaxCommand()
        CreateInventoryLocationCommand()
        CreatePriceSQL()
    End Sub

    Private Sub CreatePriceSQL()
        Dim strSQL As String

        ' The query walks from unit to customer to price level with inner joins. A unit whose
        ' customer has no matching PriceID returns no row, and GetCustomerPriceMarkup then sets
        ' both rates to 0. The unit ID alone selects the row, with no SystemID filter.
        strSQL = "SELECT PriceLevelTable.PricePartsMarkup, PriceLevelTable.PriceLaborRate FROM " & _
                 "UnitMasterTable INNER JOIN CustomerCodeTable ON UnitMasterTable.CustomerID = " & _
                 "CustomerCodeTable.CustomerID INNER JOIN PriceLevelTable ON CustomerCodeTable.PriceID" & _
                 " = PriceLevelTable.PriceID Where UnitMasterTable.UnitID = @UnitID"

        cmdPriceMarkup = New SqlCommand

        With cmdPriceMarkup
            .CommandText = strSQL
            .Connection = SQLConnection
            .Parameters.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
        End With
    End Sub

    ''' <summary>
    ''' Unlike the other Create methods, this one runs its query at once and stores the results in
    ''' fields, using a local command, adapter and table that are discarded afterwards.
    ''' </summary>
    Private Sub GetSystemConstants()
        Dim cmd As SqlCommand = New SqlCommand
        Dim da As SqlDataAdapter = New SqlDataAdapter
        Dim dt As DataTable = New DataTable
        Dim strSQL As String

        With cmd
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            strSQL = "Select TaxInventory, TaxNonStock, UseUnitTaxRate, DefaultRONote From " & _
                     "SystemControlTable Where SystemControlTable.SystemID = @SystemID;"
            .CommandText = strSQL
            ' The SystemID value is fixed at this moment. The query finds the SystemControlTable
            ' row for that system only.
            .Parameters.Add("@SystemID", SqlDbType.Int).Value = SystemID
        End With

        da.SelectCommand = cmd
        da.Fill(dt)

        ' Only the first row is used. With no row, the four fields keep their earlier values,
        ' which on first initialization are their declared defaults. A DBNull in any column makes
        ' the implicit conversion throw InvalidCastException.
        If dt.Rows.Count > 0 Then
            fldB_TaxNonStock = dt.Rows(0).Item("TaxNonStock")
            fldB_TaxOnInventory = dt.Rows(0).Item("TaxInventory")
            fldB_UseUnitTaxRate = dt.Rows(0).Item("UseUnitTaxRate")
            fldStrDefaultRONote = dt.Rows(0).Item("DefaultRONote")
        End If

        da = Nothing
        dt = Nothing
        cmd = Nothing
    End Sub

    Private Sub CreateEmployeeLookup()
        Dim strSQL As String

        cmdEmployeeLookup = New SqlCommand

        ' The billing rate is read only for an employee within the current system. An employee ID
        ' from another system gives no row.
        strSQL = "Select EmployeeMasterTable.ROBillingRate From EmployeeMasterTable Where EmployeeID = @EmployeeID " & _
                 "AND SystemID = @SystemID;"

        With cmdEmployeeLookup
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            ' This copies SystemID's value when the command is built, so LookupEmployee always
            ' filters by the system set before InitializeClass.
            .Parameters.Add("@SystemID", SqlDbType.Int).Value = SystemID
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateRepairCodeLookup()
        Dim strSQL As String

        cmdRepairCodeLookup = New SqlCommand

        ' Both joins are inner, so a repair code without a matching assembly or cost code returns
        ' nothing, and LookupRepairCode resets all of its fields.
        strSQL = "SELECT RepairCodeTable.RepairID, RepairCodeTable.RepairCode, " & _
                 "RepairCodeTable.CostID, CostCodeTable.CostCode, RepairCodeTable.AssemblyID, " & _
                 "AssemblyCodeTable.AssemblyCode, RepairCodeTable.TireProcedure, RepairCodeTable.StandardTime, RepairCodeTable.Notes " & _
                 "FROM RepairCodeTable INNER JOIN AssemblyCodeTable ON RepairCodeTable.AssemblyID = " & _
                 "AssemblyCodeTable.AssemblyID  INNER JOIN CostCodeTable ON  RepairCodeTable.CostID = " & _
                 "CostCodeTable.CostID Where RepairCodeTable.RepairID = @RepairID;"

        With cmdRepairCodeLookup
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@RepairID", SqlDbType.Int, 4, "RepairID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateUnitLookup()
        Dim strSQL As String

        cmdUnitLookup = New SqlCommand

        ' All five joins (department, employee, location, customer, tax) are inner. A unit missing
        ' any one of those rows yields no result, and LookupUnit then clears every unit field as
        ' if the unit did not exist.
        strSQL = "SELECT UnitMasterTable.UnitID, UnitMasterTable.UnitCode, UnitMasterTable.DepartmentID, " & _
                 "DepartmentCodeTable.DepartmentCode, UnitMasterTable.LocationID, LocationCodeTable.LocationCode, " & _
                 "UnitMasterTable.EmployeeID, EmployeeMasterTable.EmployeeCode, UnitMasterTable.TaxID, " & _
                 "TaxCodeTable.TaxCode, UnitMasterTable.CompanyOwned, UnitMasterTable.CustomerID, " & _
                 "CustomerCodeTable.CustomerCode, UnitMasterTable.LastFuelMeter, UnitMasterTable.LastOdometer, " & _
                 "UnitMasterTable.LastHourMeter, UnitMasterTable.LastOtherMeter, UnitMasterTable.WarrantyEndDate, " & _
                 " UnitMasterTable.WarrantyEndMile,  UnitMasterTable.WarrantyEndHour, " & _
                 "UnitMasterTable.ExtendedWarrantyEndDate,  UnitMasterTable.ExtendedWarrantyEndMile, " & _
                 "UnitMasterTable.ExtendedWarrantyEndHour FROM UnitMasterTable INNER JOIN " & _
                 "DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & _
                 "EmployeeMasterTable ON UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & _
                 "LocationCodeTable ON UnitMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                 "CustomerCodeTable ON UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID INNER JOIN " & _
                 "TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID Where UnitID = @UnitID AND UnitMasterTable.SystemID = @SystemID;"

        With cmdUnitLookup
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            ' As with the employee lookup, SystemID is copied once here, and
            ' UnitMasterTable.SystemID must match it for the unit to be found.
            .Parameters.Add("@SystemID", SqlDbType.Int).Value = SystemID
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateRODetailCount()
        Dim strSQL As String
        cmdROLaborCount = New SqlCommand

        ' Each of the four queries returns at most one RODetailID. ExecuteScalar therefore gives
        ' the ID when a child row exists and Nothing when none does, and DetailHasRelatedRecords
        ' only tests whether that result is numeric.
        strSQL = "SELECT Top 1 ROLaborTable.RODetailID FROM ROLaborTable Where " & _
                 "ROLaborTable.RODetailID = @RODetailID;"

        With cmdROLaborCount
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        cmdROVendorCount = New SqlCommand

        strSQL = "SELECT Top 1 ROVendorTable.RODetailID FROM ROVendorTable Where " & _
                 "ROVendorTable.RODetailID = @RODetailID;"

        With cmdROVendorCount
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        cmdROInventoryParts = New SqlCommand

        strSQL = "Select Top 1 ROInventoryPartsTable.RODetailID From ROInventoryPartsTable Where " & _
                 "ROInventoryPartsTable.RODetailID = @RODetailID;"

        With cmdROInventoryParts
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        cmdROOutsideParts = New SqlCommand

        strSQL = "Select Top 1 ROOutsidePartsTable.RODetailID From ROOutsidePartsTable Where " & _
                 "ROOutsidePartsTable.RODetailID = @RODetailID;"

        With cmdROOutsideParts
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateStatsCommand()
        Dim cmdParams As SqlParameterCollection
        Dim strSQL As String

        cmdInsertStats = New SqlCommand()

        ' The insert creates one statistics row for a unit and month. CloseRO and OpenRO call it
        ' only when the select for that UnitID and StatDate found no row.
        strSQL = "INSERT INTO UnitStatisticsTable(" & _
                 "SystemID, UnitID, StatDate, PartCost, LaborCost, OtherCost, Miles, Hours, Other, DownMinutes) VALUES " & _
                 "(@SystemID, @UnitID, @StatDate, @PartCost, @LaborCost, @OtherCost, @Miles, @Hours, @Other, @DownMinutes);"

        With cmdInsertStats
            .CommandText = strSQL
            cmdParams = .Parameters
            cmdParams.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            cmdParams.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            cmdParams.Add(New SqlParameter("@StatDate", SqlDbType.DateTime, 8, "StatDate"))
            ' The cost, meter and down-time parameters are sent as decimal with precision 18 and
            ' scale 2. The Single and Integer values assigned from the RO header are converted to
            ' that type.
            cmdParams.Add(New SqlParameter("@PartCost", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "PartCost", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@LaborCost", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "LaborCost", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@OtherCost", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "OtherCost", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@Miles", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "Miles", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@Hours", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "Hours", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@Other", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "Other", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@DownMinutes", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "DownMinutes", DataRowVersion.Current, Nothing))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        cmdUpdateStats = New SqlCommand

        ' The UPDATE adds the parameter values to the stored totals instead of replacing them.
        ' CloseRO passes the RO's amounts and OpenRO passes their negatives. For example, a
        ' PartCost of 500 plus an RO with 120 in parts gives 620, and reopening that RO passes
        ' -120, which returns the total to 500.
        strSQL = "UPDATE UnitStatisticsTable SET PartCost = PartCost + @PartCost, LaborCost = LaborCost + @LaborCost, " & _
                 "OtherCost = OtherCost + @OtherCost, " & _
                 "Miles = Miles + @Miles, Hours = Hours + @Hours, Other = Other + @Other, " & _
                 "DownMinutes = DownMinutes + @DownMinutes WHERE (UnitStatisticsID = @UnitStatisticsID);"

        With cmdUpdateStats
            .CommandText = strSQL
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            cmdParams = .Parameters
            cmdParams.Add(New SqlParameter("@PartCost", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "PartCost", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@LaborCost", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "LaborCost", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@OtherCost", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "OtherCost", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@Miles", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "Miles", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@Hours", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "Hours", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@Other", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "Other", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@DownMinutes", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "DownMinutes", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@UnitStatisticsID", SqlDbType.Int, 4, "UnitStatisticsID"))
        End With
    End Sub

    Private Sub CreateUnitUpdateCommand()
        Dim cmdParams As SqlParameterCollection
        Dim strSQL As String

        cmdUpdateUnit = New SqlCommand
        ' Unlike the statistics update, this one writes absolute readings. CloseRO decides for
        ' each meter whether the RO reading or the previously loaded reading is written.
        strSQL = "UPDATE UnitMasterTable SET LastOdometer = @LastOdometer, " & _
                 "LastHourMeter = @LastHourMeter, LastOtherMeter = @LastOtherMeter " & _
                 "WHERE (UnitID = @UnitID);"

        With cmdUpdateUnit
            .CommandText = strSQL
            cmdParams = .Parameters
            cmdParams.Add(New SqlParameter("@LastOdometer", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "LastOdometer", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@LastHourMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "LastHourMeter", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@LastOtherMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "LastOtherMeter", DataRowVersion.Current, Nothing))
            cmdParams.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateRODetailCommand()
        Dim strSQL As String

        cmdRODetail = New SqlCommand

        ' The RO's detail lines are joined to the unit's PM schedule entries by UnitID and
        ' RepairID. Each returned ScheduleID is an entry whose repair appears on this RO. A repair
        ' listed on two detail lines returns its ScheduleID twice.
        strSQL = "SELECT UnitPMScheduleTable.ScheduleID FROM " & _
                 "ROHeaderTable INNER JOIN RODetailTable ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                 "INNER JOIN UnitPMScheduleTable ON ROHeaderTable.UnitID = UnitPMScheduleTable.UnitID AND " & _
                 "RODetailTable.RepairID = UnitPMScheduleTable.RepairID WHERE " & _
                 "ROHeaderTable.ROHeaderID = @ROHeaderID"

        With cmdRODetail
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@ROHeaderID", SqlDbType.Int, 4, "ROHeaderID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateWarrantyLookupCommand()
        Dim cmdParams As SqlParameterCollection
        Dim strSQL As String

        cmdPartWarranty = New SqlCommand

        ' Each half of the UNION ALL finds earlier RO lines for the same unit and part, excluding
        ' the line being checked by ROPartID. A line matches when any of three tests holds: the
        ' unit's stored odometer is at or below WarrantyMiles, its hour meter is at or below
        ' WarrantyHours, or today is on or before WarrantyExpires. A zero limit or a null date
        ' turns that test off. For example, an outside part with WarrantyMiles 50000 on a unit at
        ' 42000 matches even after its date has passed.
        strSQL = "SELECT ROHeaderTable.ROHeaderID, ROHeaderTable.UnitID, " & _
                 "ROHeaderTable.DateCompleted, ROOutsidePartsTable.PartID, ROOutsidePartsTable.WarrantyExpires, " & _
                 " ROOutsidePartsTable.WarrantyMiles, ROOutsidePartsTable.WarrantyHours, " & _
                 "ROOutsidePartsTable.ROPartID FROM ROHeaderTable " & _
                 " INNER JOIN RODetailTable ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                 " INNER JOIN ROOutsidePartsTable ON RODetailTable.RODetailID = ROOutsidePartsTable.RODetailID " & _
                 "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID WHERE " & _
                 "(ROOutsidePartsTable.ROPartID <> @ROPartID AND ROHeaderTable.UnitID = @UnitID " & _
                 "AND ROOutsidePartsTable.PartID = @PartID) AND " & _
                 "((UnitMasterTable.LastOdometer <= ROOutsidePartsTable.WarrantyMiles AND " & _
                 "ROOutsidePartsTable.WarrantyMiles <> 0) OR " & _
                 "(UnitMasterTable.LastHourMeter <= ROOutsidePartsTable.WarrantyHours " & _
                 "AND ROOutsidePartsTable.WarrantyHours <> 0) OR " & _
                 "(GetDate() <= ROOutsidePartsTable.WarrantyExpires AND ROOutsidePartsTable.WarrantyExpires " & _
                 "IS NOT NULL)) UNION ALL SELECT ROHeaderTable.ROHeaderID, ROHeaderTable.UnitID, " & _
                 "ROHeaderTable.DateCompleted, InventoryMasterTable.PartID, ROInventoryPartsTable.WarrantyExpires, " & _
                 " ROInventoryPartsTable.WarrantyMiles, ROInventoryPartsTable.WarrantyHours, " & _
                 "ROInventoryPartsTable.ROPartID FROM ROHeaderTable " & _
                 " INNER JOIN RODetailTable ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID INNER JOIN " & _
                 "ROInventoryPartsTable ON RODetailTable.RODetailID = ROInventoryPartsTable.RODetailID INNER JOIN " & _
                 "InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID " & _
                 "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID WHERE " & _
                 "(ROInventoryPartsTable.ROPartID <> @ROPartID AND ROHeaderTable.UnitID = @UnitID AND " & _
                 "InventoryMasterTable.PartID = @PartID) AND " & _
                 "((UnitMasterTable.LastOdometer <= ROInventoryPartsTable.WarrantyMiles AND " & _
                 "ROInventoryPartsTable.WarrantyMiles <> 0) OR " & _
                 "(UnitMasterTable.LastHourMeter <= ROInventoryPartsTable.WarrantyHours " & _
                 "AND ROInventoryPartsTable.WarrantyHours <> 0) OR " & _
                 "(GetDate() <= ROInventoryPartsTable.WarrantyExpires AND ROInventoryPartsTable.WarrantyExpires " & _
                 "IS NOT NULL)) "

        With cmdPartWarranty
            .CommandText = strSQL
            cmdParams = .Parameters
            ' Parameter values are supplied by CheckPartWarranty; the source column names are not
            ' used to fill them.
            cmdParams.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            cmdParams.Add(New SqlParameter("@PartID", SqlDbType.Int, 4, "PartID"))
            cmdParams.Add(New SqlParameter("@ROPartID", SqlDbType.Int, 4, "ROPartID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        daPartWarranty = New SqlDataAdapter
        daPartWarranty.SelectCommand = cmdPartWarranty
    End Sub

    Private Sub CreateUnitPartsTaxRate()
        Dim strSQL As String

        cmdUnitPartsTaxRate = New SqlCommand

        ' The rate is read through the unit's own TaxID, so a unit with no matching tax code
        ' returns no value and GetUnitPartsTaxRate returns 0.
        strSQL = "SELECT TaxCodeTable.TaxPartsRate FROM UnitMasterTable INNER JOIN TaxCodeTable ON " & _
                 "UnitMasterTable.TaxID = TaxCodeTable.TaxID Where UnitID = @UnitID;"

        With cmdUnitPartsTaxRate
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateTaxTablePartsTaxRate()
        Dim strSQL As String

        cmdTaxCodePartsTaxRate = New SqlCommand
        strSQL = "SELECT TaxCodeTable.TaxPartsRate FROM TaxCodeTable " & _
                 "Where TaxID = @TaxID;"

        With cmdTaxCodePartsTaxRate
            .CommandText = strSQL
            .Parameters.Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateTireUpdateTable()
        Dim cmdParams As SqlParameterCollection
        Dim strSQL As String

        cmdTireUpdate = New SqlCommand

        With cmdTireUpdate
            cmdParams = .Parameters
            cmdParams.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            ' @NewMiles is typed Money. CloseRO passes the odometer change that was already
            ' clamped at zero.
            cmdParams.Add(New SqlParameter("@NewMiles", SqlDbType.Money, 8, "ActualMiles"))
        End With

        ' The miles driven are added to every tire of the unit whose location has Mounted = 1, so
        ' unmounted tires keep their mileage. For example, a change of 500 raises each mounted
        ' tire's ActualMiles by 500, and a change of 0 leaves them as they are.
        strSQL = "UPDATE TireInventoryTable SET ActualMiles = ActualMiles + @NewMiles " & _
                 "From TireInventoryTable, TireLocationTable Where " & _
                 "(TireInventoryTable.TireLocationID = TireLocationTable.TireLocationID) " & _
                 "And (UnitID = @UnitID) AND (TireLocationTable.Mounted = 1);"

        cmdTireUpdate.CommandText = strSQL
        cmdTireUpdate.Connection = SQLConnection
        cmdTireUpdate.CommandTimeout = constIntTimeOut
    End Sub

    Private Sub CreateComponentWarrantyLookup()
        Dim cmdParams As SqlParameterCollection
        Dim strSQL As String

        cmdComponentWarranty = New SqlCommand

        ' One unit and assembly pair selects the component rows. CheckComponentWarranty reads only
        ' the first row returned.
        strSQL = "SELECT UnitID, AssemblyID, WarrantyDate, WarrantyMiles, WarrantyHours FROM " & _
                 "UnitComponentTable WHERE UnitID = @UnitID AND AssemblyID = @AssemblyID;"

        With cmdComponentWarranty
            .CommandText = strSQL
            cmdParams = .Parameters
            cmdParams.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            cmdParams.Add(New SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        daComponentWarranty = New SqlDataAdapter
        daComponentWarranty.SelectCommand = cmdComponentWarranty
    End Sub

    Private Sub CreateCancelledROCommands()
        Dim strSql As String

        cmdCancelRO = New SqlCommand

        ' The batch runs six statements. It deletes the RO's inventory parts, outside parts, labor
        ' and vendor lines through their RODetail rows, then sets the labor, parts and other
        ' totals to 0 on each detail row and on the header. The child rows are found through
        ' RODetailTable, and the detail and header rows themselves are kept.
        strSql = "Delete ROInventoryPartsTable FROM ROInventoryPartsTable INNER JOIN " & _
                 "RODetailTable ON ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID " & _
                 "INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID Where " & _
                 "ROHeaderTable.ROHeaderID  = @ROHeaderID; " & _
                 "Delete ROOutsidePartsTable From ROOutsidePartsTable Inner Join RODetailTable ON " & _
                 "ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID Inner Join ROHeaderTable ON " & _
                 "RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID Where " & _
                 "ROHeaderTable.ROHeaderID  = @ROHeaderID; " & _
                 "Delete ROLaborTable From ROLaborTable Inner Join RODetailTable ON " & _
                 "ROLaborTable.RODetailID = RODetailTable.RODetailID Inner Join ROHeaderTable ON " & _
                 "RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID Where " & _
                 "ROHeaderTable.ROHeaderID  = @ROHeaderID; " & _
                 "Delete ROVendorTable From ROVendorTable Inner Join RODetailTable ON " & _
                 "ROVendorTable.RODetailID = RODetailTable.RODetailID Inner Join ROHeaderTable ON " & _
                 "RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID Where " & _
                 "ROHeaderTable.ROHeaderID  = @ROHeaderID; " & _
                 "Update RODetailTable Set RODetailTable.RODetailLabor = 0, " & _
                 "RODetailTable.RODetailParts = 0, " & _
                 "RODetailTable.RODetailOther = 0 FROM RODetailTable Inner Join ROHeaderTable " & _
                 "ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID Where " & _
                 "ROHeaderTable.ROHeaderID  = @ROHeaderID; " & _
                 "Update ROHeaderTable Set ROHeaderTable.ROLabor = 0, " & _
                 "ROHeaderTable.ROParts = 0, " & _
                 "ROHeaderTable.ROOther = 0 FROM ROHeaderTable " & _
                 "Where " & _
                 "ROHeaderTable.ROHeaderID  = @ROHeaderID; "

        With cmdCancelRO
            .CommandText = strSql
            ' All six statements share this one @ROHeaderID value, so a single assignment in
            ' CloseRO covers the whole purge.
            .Parameters.Add(New SqlParameter("@ROHeaderID", SqlDbType.Int, 4, "ROHeaderID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateVendorPartTaxCommand()
        cmdVendorPartTax = New SqlCommand

        With cmdVendorPartTax
            ' This query and the labor query below return one rate column from the vendor row. The
            ' matching Get method turns a missing vendor or a null rate into 0.
            .CommandText = "SELECT VendorCodeTable.PartsTaxRate FROM " & _
                           "VendorCodeTable Where VendorCodeTable.VendorID = @VendorID"
            .Parameters.Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateVendorLaborTaxCommand()
        cmdVendorLaborTax = New SqlCommand

        With cmdVendorLaborTax
            .CommandText = "SELECT VendorCodeTable.LaborTaxRate FROM " & _
                           "VendorCodeTable Where VendorCodeTable.VendorID = @VendorID"
            .Parameters.Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    Private Sub CreateInventoryLocationCommand()
        Dim cmdParams As SqlParameterCollection

        cmdInventoryLocation = New SqlCommand
        With cmdInventoryLocation
            ' The location's Inventory column is read as a scalar and interpreted by
            ' IsInventoryLocation.
            .CommandText = "Select Inventory From LocationCodeTable Where LocationID = @LocationID;"
            .Parameters.Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
    End Sub

    ''' <summary>
    ''' The command receives the current connection and Transaction but keeps the default SqlCommand
    ''' timeout, because CreatePriceSQL sets none. Only the first row is used, and a DBNull rate
    ''' makes the implicit conversion throw.
    ''' </summary>
    Public Sub GetCustomerPriceMarkup(ByVal intUnitID As Integer)
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter
        Dim cmdParams As SqlParameterCollection

        With cmdPriceMarkup
            .Connection = SQLConnection
            .Transaction = Transaction
            .Parameters("@UnitID").Value = intUnitID
        End With

        da.SelectCommand = cmdPriceMarkup
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            fldSngCustomerLaborRate = dt.Rows(0).Item("PriceLaborRate")
            fldSngCustomerPartsMarkup = dt.Rows(0).Item("PricePartsMarkup")
        Else
            'make sure the fields do not have previous data
            fldSngCustomerLaborRate = 0
            fldSngCustomerPartsMarkup = 0
        End If

    End Sub

    Public Function IsInventoryLocation(ByVal intLocationID As Integer) As Boolean
        Dim objReturn As Object
        Dim cmdParams As SqlParameterCollection
        Dim intReturn As Integer

        ' Returns True when the location's Inventory value is numeric and nonzero, and False when
        ' it is 0. A missing location or a null value makes ExecuteScalar return Nothing or
        ' DBNull, IsNumeric fails, and the function reaches its end without a Return, which yields
        ' the Boolean default of False.
        cmdParams = cmdInventoryLocation.Parameters
        cmdParams("@LocationID").Value = intLocationID

        With cmdInventoryLocation
            .Transaction = Transaction
            .Connection = SQLConnection
        End With

        objReturn = cmdInventoryLocation.ExecuteScalar()

        If IsNumeric(objReturn) Then
            intReturn = CInt(objReturn)

            If intReturn = 0 Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when at least one UnitTicklerTable row exists for the unit. ExecuteScalar
    ''' returns only the first row's ID, so the number of ticklers does not change the result.
    ''' </summary>
    Public Function HasTicklers(ByVal intUnit As Integer) As Boolean
        Dim cmd As New SqlCommand
        Dim objReturn As Object

        With cmd
            .CommandText = "Select UnitTicklerID From UnitTicklerTable Where UnitID = @UnitID;"
            .Parameters.Add("@UnitID", SqlDbType.Int).Value = intUnit
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
        End With

        objReturn = cmd.ExecuteScalar

        If IsNumeric(objReturn) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The DetailHasRelatedRecords method is used to determine
    ''' if the RODetail record is related to a Part, Labor or Vendor record.
    ''' </summary>
    ''' <param name="Value">
    ''' This value is the RODetailID to be found.
    ''' </param>
    ''' <param name="bInsideRepair">
    ''' True when the record is from an inside repair.
    ''' </param>
    ''' <returns>
    ''' The method returns true if any part, labor or vendor record exists.
    ''' </returns>
    Public Function DetailHasRelatedRecords( _
                                            ByVal Value As Integer, _
                                            ByVal bInsideRepair As Boolean _
                                            ) As Boolean
        Dim intValue As Object

        'The record is from the inside grid, so we search the labor and inventory parts tables.
        If bInsideRepair Then
            cmdROLaborCount.Connection = SQLConnection
            cmdROLaborCount.Transaction = Transaction
            cmdROLaborCount.CommandTimeout = constIntTimeOut
            cmdROLaborCount.Parameters("@RODetailID").Value = Value

            intValue = cmdROLaborCount.ExecuteScalar()

            If IsNumeric(intValue) Then
                Return True
            End If

            cmdROInventoryParts.Connection = SQLConnection
            cmdROInventoryParts.Transaction = Transaction
            cmdROInventoryParts.CommandTimeout = constIntTimeOut
            cmdROInventoryParts.Parameters("@RODetailID").Value = Value

            intValue = cmdROInventoryParts.ExecuteScalar()

            If IsNumeric(intValue) Then
                Return True
            End If
        Else
            cmdROVendorCount.Connection = SQLConnection
            cmdROVendorCount.Transaction = Transaction
            cmdROVendorCount.CommandTimeout = constIntTimeOut
            cmdROVendorCount.Parameters("@RODetailID").Value = Value

            intValue = cmdROVendorCount.ExecuteScalar()

            If IsNumeric(intValue) Then
                Return True
            End If
        End If
        cmdROOutsideParts.Connection = SQLConnection
        cmdROOutsideParts.Transaction = Transaction
        cmdROOutsideParts.CommandTimeout = constIntTimeOut
        cmdROOutsideParts.Parameters("@RODetailID").Value = Value

        intValue = cmdROOutsideParts.ExecuteScalar()

        If IsNumeric(intValue) Then
            Return True
        End If

        'It had no labor, parts or vendor records attached.
        Return False
    End Function

    ''' <summary>
    ''' Copies the first row of the unit lookup into the unit fields, or resets them when the unit
    ''' is not found. The reset keeps a previous unit's values from surviving. This matters because
    ''' CloseRO computes meter changes from fldLastOdometer, fldLastHourMeter and fldLastOtherMeter.
    ''' </summary>
    Public Sub LookupUnit(ByVal intUnitID As Integer)
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter

        cmdUnitLookup.Connection = SQLConnection
        cmdUnitLookup.Transaction = Transaction
        cmdUnitLookup.CommandTimeout = constIntTimeOut
        cmdUnitLookup.Parameters("@UnitID").Value = intUnitID
        da.SelectCommand = cmdUnitLookup
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            ' Each column is converted explicitly. A null in any of them throws
            ' InvalidCastException part way through, before the remaining fields are assigned.
            fldDepartmentID = CInt(dt.Rows(0).Item("DepartmentID"))
            fldDepartmentCode = CStr(dt.Rows(0).Item("DepartmentCode"))
            fldLocationID = CInt(dt.Rows(0).Item("LocationID"))
            fldLocationCode = CStr(dt.Rows(0).Item("LocationCode"))
            fldEmployeeID = CInt(dt.Rows(0).Item("EmployeeID"))
            fldEmployeeCode = CStr(dt.Rows(0).Item("EmployeeCode"))
            fldTaxID = CInt(dt.Rows(0).Item("TaxID"))
            fldTaxCode = CStr(dt.Rows(0).Item("TaxCode"))
            fldCustomerID = CInt(dt.Rows(0).Item("CustomerID"))
            fldCustomerCode = CStr(dt.Rows(0).Item("CustomerCode"))
            fldLastOdometer = CSng(dt.Rows(0).Item("LastOdometer"))
            fldLastHourMeter = CSng(dt.Rows(0).Item("LastHourMeter"))
            fldLastOtherMeter = CSng(dt.Rows(0).Item("LastOtherMeter"))
            fldLastGallons = CSng(dt.Rows(0).Item("LastFuelMeter"))
        Else
            fldDepartmentID = 0
            fldDepartmentCode = Space(0)
            fldLocationID = 0
            fldLocationCode = Space(0)
            fldEmployeeID = 0
            fldEmployeeCode = Space(0)
            fldTaxID = 0
            fldTaxCode = Space(0)
            fldCustomerID = 0
            fldCustomerCode = Space(0)
            fldLastOdometer = 0
            fldLastHourMeter = 0
            fldLastOtherMeter = 0
            fldLastGallons = 0
        End If

        dt = Nothing
        da = Nothing
    End Sub

    ''' <summary>
    ''' Fills the assembly, cost, tire flag, standard time and notes fields for one repair code, or
    ''' resets them all when the code does not join to an assembly and a cost code.
    ''' </summary>
    Public Sub LookupRepairCode(ByVal intRepairID As Integer)
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter

        cmdRepairCodeLookup.Connection = SQLConnection
        cmdRepairCodeLookup.Transaction = Transaction
        cmdRepairCodeLookup.CommandTimeout = constIntTimeOut
        cmdRepairCodeLookup.Parameters("@RepairID").Value = intRepairID
        da.SelectCommand = cmdRepairCodeLookup
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            fldAssemblyID = CInt(dt.Rows(0).Item("AssemblyID"))
            fldAssemblyCode = CStr(dt.Rows(0).Item("AssemblyCode"))
            fldCostID = CInt(dt.Rows(0).Item("CostID"))
            fldCostCode = CStr(dt.Rows(0).Item("CostCode"))
            fldTireProcedure = CBool(dt.Rows(0).Item("TireProcedure"))
            fldStandardTime = CSng(dt.Rows(0).Item("StandardTime"))
            ' CStr of a null Notes value throws, so a row with no notes stops here with the
            ' earlier fields already replaced.
            fldRepairNotes = CStr(dt.Rows(0).Item("Notes"))
        Else
            fldAssemblyID = 0
            fldAssemblyCode = Space(0)
            fldCostID = 0
            fldCostCode = Space(0)
            fldTireProcedure = False
            fldStandardTime = 0
            fldRepairNotes = Space(0)
        End If

        dt = Nothing
        da = Nothing
    End Sub

    ''' <summary>
    ''' Loads only the employee's RO billing rate under the SystemID that was copied into the
    ''' command, or 0 when there is no such employee.
    ''' </summary>
    Public Sub LookupEmployee(ByVal intEmployeeID As Integer)
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter

        cmdEmployeeLookup.Connection = SQLConnection
        cmdEmployeeLookup.Transaction = Transaction
        cmdEmployeeLookup.CommandTimeout = constIntTimeOut
        cmdEmployeeLookup.Parameters("@EmployeeID").Value = intEmployeeID
        da.SelectCommand = cmdEmployeeLookup
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            fldEmployeeRORate = CSng(dt.Rows(0).Item("ROBillingRate"))
        Else
            fldEmployeeRORate = 0
        End If

        dt = Nothing
        da = Nothing
    End Sub

    ''' <summary>
    ''' The CloseRO method will close an open repair order.
    ''' If the RO was cancelled all connected records
    ''' will be purged.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub CloseRO(ByVal clsRO As clsROHeaderTable)
        Dim cmdParams As SqlParameterCollection
        Dim intUnitID As Integer = clsRO.fldIntUnitID
        Dim dtCompleted As Date = clsRO.fldD_DateCompleted
        Dim dt As DataTable
        Dim da As SqlDataAdapter
        Dim intQty As Integer
        Dim objStatID As Object
        Dim dr As DataRow
        Dim clsPMSchedule As clsUpdatePMSchedule
        Dim intScheduleIDs() As Integer = New Integer(0) {}
        Dim sngOdometer, sngHourMeter, sngOtherMeter As Single
        Dim sngRunningTotal As Single
        ' The completion date is reduced to the first day of its month, so every RO
        ' completed in the same month posts to one UnitStatisticsTable row per unit. A
        ' completion on the 17th of March gives the 1st of March.
        Dim dtStatMonth As Date = New Date(dtCompleted.Year, dtCompleted.Month, 1)
        Dim sqlTrans As SqlTransaction

        dt = New DataTable
        da = New SqlDataAdapter
        clsPMSchedule = New clsUpdatePMSchedule

        'This area is used to check for an unused meter editing capability
        sngOdometer = clsRO.fldSngOdometer - fldLastOdometer
        sngHourMeter = clsRO.fldSngHourMeter - fldLastHourMeter
        sngOtherMeter = clsRO.fldSngOtherMeter - fldLastOtherMeter
        ' Each change is the RO reading minus the reading LookupUnit loaded, and a drop or no
        ' change becomes 0. For example, an RO odometer of 12,500 against a stored 12,000 gives
        ' 500, while 11,900 gives -100 and is clamped to 0, so statistics and tire miles never
        ' decrease.
        If sngOdometer <= 0 Then
            sngOdometer = 0
        End If
        If sngHourMeter <= 0 Then
            sngHourMeter = 0
        End If
        If sngOtherMeter <= 0 Then
            sngOtherMeter = 0
        End If

        ' BeginTransaction runs before the Try, so a failure to start it reaches the caller
        ' without the error dialog. SqlConnection allows one transaction at a time, so the
        ' connection must have no other open transaction when CloseRO is called.
        With Me
            'Set the command to the connection and start the transaction
            sqlTrans = SQLConnection.BeginTransaction
            Try
                With cmdRODetail
                    ' Every command used below, the header object and the PM schedule object are
                    ' given this transaction, because SqlClient refuses to run a command on a
                    ' connection with a pending transaction unless the command carries it.
                    .Connection = SQLConnection
                    .Transaction = sqlTrans
                    .CommandTimeout = constIntTimeOut
                End With

                'Set the record to the same transaction
                clsRO.Transaction = sqlTrans

                'Set the statistics to the current transaction
                cmdSelectStats = New SqlCommand
                cmdSelectStats.Transaction = sqlTrans
                cmdInsertStats.Transaction = sqlTrans
                cmdUpdateStats.Transaction = sqlTrans
                cmdUpdateUnit.Transaction = sqlTrans
                clsPMSchedule.Transaction = sqlTrans
                cmdTireUpdate.Transaction = sqlTrans

                'Set the SQL Connections
                cmdInsertStats.Connection = SQLConnection
                cmdInsertStats.CommandTimeout = constIntTimeOut
                cmdSelectStats.Connection = SQLConnection
                cmdSelectStats.CommandTimeout = constIntTimeOut
                cmdUpdateStats.Connection = SQLConnection
                cmdUpdateStats.CommandTimeout = constIntTimeOut
                cmdUpdateUnit.Connection = SQLConnection
                cmdUpdateUnit.CommandTimeout = constIntTimeOut

                clsPMSchedule.SystemID = SystemID
                clsPMSchedule.SQLConnection = Me.SQLConnection

                cmdTireUpdate.Connection = SQLConnection
                cmdTireUpdate.CommandTimeout = constIntTimeOut

                ' Only the exact status CLOSED takes the posting branch. Every other status,
                ' CANCELLED included, goes to the purge branch, where statistics, unit meters and
                ' tire miles are left untouched.
                If clsRO.fldStrStatus = "CLOSED" Then
                    'Update the PM Schedule
                    With clsPMSchedule
                        .fldD_LastDate = dtCompleted

                        ' The PM schedule receives the fuel reading stored on the unit, but the
                        ' hour, odometer and other readings come from the RO. CInt rounds half to
                        ' even, so 12,500.5 becomes 12,500 and 12,501.5 becomes 12,502.
                        .fldD_LastGallons = CInt(fldLastGallons)

                        'Change Code Here to switch between hours and vehicle.
                        '9/22/05 - Changed LastGallons to LastOtherMeter
                        .fldD_LastHours = CInt(clsRO.fldSngHourMeter)
                        .fldD_LastMiles = CInt(clsRO.fldSngOdometer)
                        .fldD_LastOther = CInt(clsRO.fldSngOtherMeter)
                    End With
                    'Clear out the data table
                    cmdRODetail.Parameters("@ROHeaderID").Value = clsRO.fldIntROHeaderID
                    ' The table is new for this call, so clearing it changes nothing on the first
                    ' fill; the fill then lists the PM schedule entries matched by this RO's
                    ' repairs.
                    dt.Clear()

                    'Lookup the PM schedule records for the repairs
                    da.SelectCommand = cmdRODetail
                    da.Fill(dt)

                    ' UpdatePMSchedule is called once per returned row, so a ScheduleID returned
                    ' twice is updated twice, both times with the same readings and date.
                    For Each dr In dt.Rows
                        'assign it to the variables
                        intQty = CInt(dr("ScheduleID"))

                        'update the PM Schedule
                        clsPMSchedule.UpdatePMSchedule(intQty)
                    Next

                    'Update the header record
                    clsRO.SaveRecord()

                    'Next area is to update the statistics table
                    'Check if the date and unit exists in the updated table.
                    cmdSelectStats.CommandText = "SELECT UnitStatisticsID FROM UnitStatisticsTable " & _
                                                 "WHERE UnitID = @UnitID AND StatDate = @StatDate;"
                    ' The parameters can be added here without clashing because cmdSelectStats was
                    ' recreated above. Matching on the month-start date finds the row that any
                    ' earlier RO of the same month for this unit created.
                    cmdSelectStats.Parameters.Add("@UnitID", SqlDbType.Int).Value = intUnitID
                    cmdSelectStats.Parameters.Add("@StatDate", SqlDbType.DateTime).Value = dtStatMonth

                    objStatID = cmdSelectStats.ExecuteScalar

                    ' A numeric ID means the month row exists and the amounts are added to it.
                    ' Otherwise a row is inserted holding this RO's amounts alone. Both paths use
                    ' the same clamped meter changes and the header's down time.
                    If IsNumeric(objStatID) Then
                        'Row already exists, update
                        With cmdUpdateStats.Parameters
                            'Assign the parameters
                            .Item("@UnitStatisticsID").Value = CInt(objStatID)
                            .Item("@PartCost").Value = clsRO.fldSngROParts
                            .Item("@LaborCost").Value = clsRO.fldSngROLabor
                            .Item("@OtherCost").Value = clsRO.fldSngROOther
                            .Item("@Miles").Value = sngOdometer
                            .Item("@Hours").Value = sngHourMeter
                            .Item("@Other").Value = sngOtherMeter
                            .Item("@DownMinutes").Value = clsRO.fldIntDownTime
                        End With

                        cmdUpdateStats.ExecuteNonQuery()
                    Else
                        'New row needed
                        With cmdInsertStats.Parameters
                            'Assign the parameters
                            .Item("@SystemID").Value = SystemID
                            .Item("@UnitID").Value = intUnitID
                            .Item("@Statdate").Value = dtStatMonth
                            .Item("@PartCost").Value = clsRO.fldSngROParts
                            .Item("@LaborCost").Value = clsRO.fldSngROLabor
                            .Item("@OtherCost").Value = clsRO.fldSngROOther
                            .Item("@Miles").Value = sngOdometer
                            .Item("@Hours").Value = sngHourMeter
                            .Item("@Other").Value = sngOtherMeter
                            .Item("@DownMinutes").Value = clsRO.fldIntDownTime
                        End With
                        cmdInsertStats.ExecuteNonQuery()
                    End If

                    'Next portion is the UnitMasterTable
                    With cmdUpdateUnit.Parameters
                        'Assign the unit parameters
                        .Item("@UnitID").Value = intUnitID
                        'Set the amount of miles
                        If sngOdometer > 0 Then
                            ' The stored readings only move forward. The RO reading is written
                            ' when its change was positive; otherwise the reading LookupUnit
                            ' loaded is written back. With a stored 12,000 and an RO at 11,900,
                            ' the unit keeps 12,000.
                            .Item("@LastOdometer").Value = clsRO.fldSngOdometer
                        Else
                            .Item("@LastOdometer").Value = fldLastOdometer
                        End If

                        'set the amount of hours
                        If sngHourMeter > 0 Then
                            .Item("@LastHourMeter").Value = clsRO.fldSngHourMeter
                        Else
                            .Item("@LastHourMeter").Value = fldLastHourMeter
                        End If

                        'Set the other meter
                        If sngOtherMeter > 0 Then
                            .Item("@LastOtherMeter").Value = clsRO.fldSngOtherMeter
                        Else
                            .Item("@LastOtherMeter").Value = fldLastOtherMeter
                        End If
                    End With
                    cmdUpdateUnit.ExecuteNonQuery()

                    'Update the tire table
                    cmdTireUpdate.Parameters("@UnitID").Value = clsRO.fldIntUnitID
                    ' The clamped odometer change is used, so a lower RO reading adds 0 miles to
                    ' the mounted tires.
                    cmdTireUpdate.Parameters("@NewMiles").Value = sngOdometer
                    cmdTireUpdate.ExecuteNonQuery()
                Else
                    'Purge the records connected to the cancelled RO
                    cmdCancelRO.Transaction = sqlTrans
                    ' Only the Transaction is reassigned here. The Connection is the one given to
                    ' the command by InitializeClass, so it must be the connection this
                    ' transaction was begun on.
                    cmdCancelRO.Parameters("@ROHeaderID").Value = clsRO.fldIntROHeaderID
                    cmdCancelRO.ExecuteNonQuery()

                    'Save the header record info
                    clsRO.SaveRecord()
                End If

                'Commit the transaction
                sqlTrans.Commit()

            Catch eSQLError As SqlException
                ' Any error undoes every statement of this close, including the header save and
                ' the PM updates. The exception is shown in a dialog and not rethrown, so the
                ' method returns normally. The in-memory header fields keep whatever values the
                ' caller set.
                sqlTrans.Rollback()
                Dim frmErrorDisplay As New FWShared.frmDisplayError
                frmErrorDisplay.SQLError = eSQLError
                frmErrorDisplay.ShowDialog()

            Catch eTemp As Exception
                sqlTrans.Rollback()
                Dim frmErrorDisplay As New FWShared.frmDisplayError
                frmErrorDisplay.SystemError = eTemp
                frmErrorDisplay.ShowDialog()
            Finally
                'Always dispose of the transaction
                sqlTrans.Dispose()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' The OpenRO method will set a repair order back to an open status.
    ''' Unless the RO was cancelled its amounts and down time
    ''' are taken back out of the statistics.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub OpenRO(ByVal clsRO As clsROHeaderTable)
        Dim intUnitID As Integer = clsRO.fldIntUnitID
        Dim dtCompleted As Date = clsRO.fldD_DateCompleted
        ' Completion date, down time and status are captured before the header is reset below. The
        ' reversal needs the original month and down minutes, and the error handlers use them to
        ' restore the header object.
        Dim intDownTime As Integer = clsRO.fldIntDownTime
        Dim strStatus As String = clsRO.fldStrStatus
        Dim bStats As Boolean = True
        ' The month comes from the completion date stored on the RO. A completion on 17 March
        ' reverses against the 1 March row that CloseRO posted to.
        Dim dtStatMonth As Date = New Date(dtCompleted.Year, dtCompleted.Month, 1)
        Dim intStoredStat As Object
        Dim sqlTrans As SqlTransaction

        ' Only CANCELLED skips the reversal, because CloseRO's purge branch posts no statistics
        ' for a cancelled RO. Every other status has its amounts subtracted.
        If clsRO.fldStrStatus = "CANCELLED" Then
            bStats = False
        End If

        ' As in CloseRO, the transaction begins outside the Try and needs a connection with no
        ' other open transaction.
        sqlTrans = SQLConnection.BeginTransaction

        Try
            With Me
                'Set the record to the same transaction
                clsRO.Transaction = sqlTrans

                'Set the statistics to the current transaction
                cmdSelectStats = New SqlCommand
                cmdSelectStats.Transaction = sqlTrans
                cmdInsertStats.Transaction = sqlTrans
                cmdUpdateStats.Transaction = sqlTrans

                'Set the SQL Connections
                cmdInsertStats.Connection = .SQLConnection
                cmdInsertStats.CommandTimeout = constIntTimeOut
                cmdSelectStats.Connection = .SQLConnection
                cmdSelectStats.CommandTimeout = constIntTimeOut
                cmdUpdateStats.Connection = .SQLConnection
                cmdUpdateStats.CommandTimeout = constIntTimeOut

                'Set the header record back to an open status

                With clsRO
                    ' The header is set to OPEN with no completion date (Nothing, the minimum
                    ' Date) and zero down time, and saved inside the same transaction as the
                    ' statistics change.
                    .fldD_DateCompleted = Nothing
                    .fldStrStatus = "OPEN"
                    .fldIntDownTime = 0
                End With

                clsRO.SaveRecord()

                If bStats Then
                    'Next area is to update the statistics table
                    'Check if the date and unit exists in the updated table.
                    cmdSelectStats.CommandText = "SELECT UnitStatisticsID FROM UnitStatisticsTable " & _
                                                 "WHERE UnitID = @UnitID AND StatDate = @StatDate;"
                    cmdSelectStats.Parameters.Add("@UnitID", SqlDbType.Int).Value = intUnitID
                    cmdSelectStats.Parameters.Add("@StatDate", SqlDbType.DateTime).Value = dtStatMonth

                    intStoredStat = cmdSelectStats.ExecuteScalar

                    If IsNumeric(intStoredStat) Then
                        'Row already exists, update
                        With cmdUpdateStats.Parameters

                            .Item("@UnitStatisticsID").Value = CInt(intStoredStat)
                            ' Costs and down minutes are posted as negatives to the same month
                            ' row, which undoes CloseRO's addition. Miles, hours and other stay 0
                            ' because the unit's meter readings and tire miles are not rolled
                            ' back. For example, a stored 620 with an RO of 120 in parts returns
                            ' to 500.
                            .Item("@PartCost").Value = -clsRO.fldSngROParts
                            .Item("@LaborCost").Value = -clsRO.fldSngROLabor
                            .Item("@OtherCost").Value = -clsRO.fldSngROOther
                            .Item("@Miles").Value = 0
                            .Item("@Hours").Value = 0
                            .Item("@Other").Value = 0
                            .Item("@DownMinutes").Value = 0 - intDownTime
                        End With
                        cmdUpdateStats.ExecuteNonQuery()

                    Else
                        'New row needed
                        With cmdInsertStats.Parameters
                            ' When no month row exists, a row is inserted that holds only the
                            ' negative amounts of this RO.
                            .Item("@SystemID").Value = SystemID
                            .Item("@UnitID").Value = intUnitID
                            .Item("@StatDate").Value = dtStatMonth
                            .Item("@PartCost").Value = -clsRO.fldSngROParts
                            .Item("@LaborCost").Value = -clsRO.fldSngROLabor
                            .Item("@OtherCost").Value = -clsRO.fldSngROOther
                            .Item("@Miles").Value = 0
                            .Item("@Hours").Value = 0
                            .Item("@Other").Value = 0
                            .Item("@DownMinutes").Value = 0 - intDownTime
                        End With
                        cmdInsertStats.ExecuteNonQuery()
                    End If
                End If

                sqlTrans.Commit()
            End With

        Catch eSQLError As SqlException
            ' After the rollback, the header object's status, completion date and down time are
            ' restored to match the unchanged database row, and then the error is shown without
            ' being rethrown.
            sqlTrans.Rollback()
            With clsRO
                .fldD_DateCompleted = dtCompleted
                .fldStrStatus = strStatus
                .fldIntDownTime = intDownTime
            End With
            Dim frmErrorDisplay As New FWShared.frmDisplayError
            frmErrorDisplay.SQLError = eSQLError
            frmErrorDisplay.ShowDialog()
        Catch eTemp As Exception
            sqlTrans.Rollback()
            With clsRO
                .fldD_DateCompleted = dtCompleted
                .fldStrStatus = strStatus
                .fldIntDownTime = intDownTime
            End With
            Dim frmErrorDisplay As New FWShared.frmDisplayError
            frmErrorDisplay.SystemError = eTemp
            frmErrorDisplay.ShowDialog()
        Finally
            'Always dispose of the transaction
            sqlTrans.Dispose()
            sqlTrans = Nothing
        End Try
    End Sub

    Public Function CheckPartWarranty( _
                                     ByVal intUnitID As Integer, _
                                     ByVal intPartID As Integer, _
                                     ByVal intROPartID As Integer _
                                     ) As Boolean
        Dim cmdParams As SqlParameterCollection

        ' Returns True when an earlier RO line for the same unit and part, other than intROPartID,
        ' is still under warranty by miles, hours or date. The first row's values are copied into
        ' the warranty fields. The query has no ORDER BY, so which of several matches comes first
        ' is not fixed.
        With cmdPartWarranty.Parameters
            .Item("@UnitID").Value = intUnitID
            .Item("@PartID").Value = intPartID
            .Item("@ROPartID").Value = intROPartID
        End With

        cmdPartWarranty.Transaction = Transaction
        cmdPartWarranty.Connection = SQLConnection
        cmdPartWarranty.CommandTimeout = constIntTimeOut
        ' A new table and adapter are created on each call, so PartWarrantyTable shows only this
        ' check's rows and never accumulates rows from earlier checks.
        dtPartWarranty = New DataTable
        daPartWarranty = New SqlDataAdapter

        daPartWarranty.SelectCommand = cmdPartWarranty
        daPartWarranty.Fill(dtPartWarranty)

        If dtPartWarranty.Rows.Count > 0 Then
            'Store the last sold information
            If Not IsDBNull(dtPartWarranty.Rows(0).Item("WarrantyExpires")) Then
                fldWarrantyDate = CDate(dtPartWarranty.Rows(0).Item("WarrantyExpires"))
            Else
                fldWarrantyDate = Nothing
            End If
            ' Hours and miles are converted with CInt, so a null in either column of the first row
            ' throws InvalidCastException.
            fldWarrantyHour = CInt(dtPartWarranty.Rows(0).Item("WarrantyHours"))
            fldWarrantyMile = CInt(dtPartWarranty.Rows(0).Item("WarrantyMiles"))
            fldWarrantyRONumber = CInt(dtPartWarranty.Rows(0).Item("ROHeaderID"))

            Return True
        Else
            'Store the last sold information as nothing
            fldWarrantyDate = Nothing
            fldWarrantyHour = 0
            fldWarrantyMile = 0
            fldWarrantyRONumber = 0

            Return False
        End If
    End Function

    Public Function CheckComponentWarranty( _
                                           ByVal intUnitID As Integer, _
                                           ByVal intAssemblyID As Integer _
                                           ) As Boolean
        Dim cmdParams As SqlParameterCollection

        ' Returns True whenever any UnitComponentTable row exists for the unit and assembly,
        ' whether or not its warranty has run out. Comparing the copied date, mile and hour limits
        ' against the unit is left to the caller.
        With cmdComponentWarranty.Parameters
            .Item("@UnitID").Value = intUnitID
            .Item("@AssemblyID").Value = intAssemblyID
        End With

        cmdComponentWarranty.Transaction = Transaction
        cmdComponentWarranty.Connection = SQLConnection
        cmdComponentWarranty.CommandTimeout = constIntTimeOut
        dtComponentWarranty = New DataTable
        daComponentWarranty = New SqlDataAdapter

        daComponentWarranty.SelectCommand = cmdComponentWarranty
        daComponentWarranty.Fill(dtComponentWarranty)

        If dtComponentWarranty.Rows.Count > 0 Then
            'Store the component warranty information
            If Not IsDBNull(dtComponentWarranty.Rows(0).Item("WarrantyDate")) Then
                ' A null WarrantyDate becomes the 1900 date the field starts with, the same value
                ' used when no row exists.
                fldComponentWarrantyDate = CDate(dtComponentWarranty.Rows(0).Item("WarrantyDate"))
            Else
                fldComponentWarrantyDate = "01/01/1900"
            End If
            fldComponentWarrantyHour = CInt(dtComponentWarranty.Rows(0).Item("WarrantyHours"))
            fldComponentWarrantyMile = CInt(dtComponentWarranty.Rows(0).Item("WarrantyMiles"))

            Return True
        Else
            'Store the component warranty information as nothing
            fldComponentWarrantyDate = "01/01/1900"
            fldComponentWarrantyHour = 0
            fldComponentWarrantyMile = 0

            Return False
        End If
    End Function

    Public Function GetUnitPartsTaxRate(ByVal intUnitID As Integer) As Single
        Dim cmdParams As SqlParameterCollection
        Dim objValue As Object

        ' Returns the parts tax rate of the unit's own tax code. A missing unit, an unmatched
        ' TaxID or a null rate all return 0, the same as a real zero rate.
        cmdUnitPartsTaxRate.Connection = SQLConnection
        cmdUnitPartsTaxRate.Transaction = Transaction
        cmdUnitPartsTaxRate.CommandTimeout = constIntTimeOut
        cmdUnitPartsTaxRate.Parameters("@UnitID").Value = intUnitID

        objValue = cmdUnitPartsTaxRate.ExecuteScalar

        If IsNumeric(objValue) Then
            Return CSng(objValue)
        Else
            Return 0
        End If
    End Function

    Public Function GetTaxCodePartsTaxRate(ByVal intTaxID As Integer) As Single
        Dim objValue As Object

        ' Reads the parts rate for a tax code directly, without going through a unit. A missing
        ' code or null rate returns 0.
        cmdTaxCodePartsTaxRate.Connection = SQLConnection
        cmdTaxCodePartsTaxRate.Transaction = Transaction
        cmdTaxCodePartsTaxRate.CommandTimeout = constIntTimeOut
        cmdTaxCodePartsTaxRate.Parameters("@TaxID").Value = intTaxID

        objValue = cmdTaxCodePartsTaxRate.ExecuteScalar

        If IsNumeric(objValue) Then
            Return CSng(objValue)
        Else
            Return 0
        End If
    End Function

    Public Function GetVendorPartTaxRate(ByVal intVendorID As Integer) As Single
        Dim objValue As Object

        ' Returns the vendor's PartsTaxRate, or 0 when the vendor is missing or the rate is null.
        cmdVendorPartTax.Connection = SQLConnection
        cmdVendorPartTax.Transaction = Transaction
        cmdVendorPartTax.CommandTimeout = constIntTimeOut
        cmdVendorPartTax.Parameters("@VendorID").Value = intVendorID

        objValue = cmdVendorPartTax.ExecuteScalar

        If IsNumeric(objValue) Then
            Return CSng(objValue)
        Else
            Return 0
        End If
    End Function

    Public Function GetVendorLaborTaxRate(ByVal intVendorID As Integer) As Single
        Dim objValue As Object

        ' Same pattern as the parts rate, reading the vendor's LaborTaxRate instead.
        cmdVendorLaborTax.Connection = SQLConnection
        cmdVendorLaborTax.Transaction = Transaction
        cmdVendorLaborTax.CommandTimeout = constIntTimeOut
        cmdVendorLaborTax.Parameters("@VendorID").Value = intVendorID

        objValue = cmdVendorLaborTax.ExecuteScalar

        If IsNumeric(objValue) Then
            Return CSng(objValue)
        Else
            Return 0
        End If
    End Function

    Public Function IsDuplicateRO( _
                                 ByVal strAltRONumber As String, _
                                 ByVal intRONumber As Integer _
                                 ) As Integer
        Dim cmd As New SqlCommand
        Dim objReturn As Object

        ' Returns the ROHeaderID of some other header that has the same alternate RO number, or 0
        ' when there is none. For example, if header 45 holds a given alternate number and header
        ' 52 is being saved with it, passing 52 returns 45. A Nothing argument is sent as
        ' String.Empty rather than DBNull, so the comparison still runs.
        With cmd
            .CommandText = "Select ROHeaderID From ROHeaderTable " & _
                           "Where AlternateRONumber = @AlternateRONumber" & _
                           " AND ROHeaderID <> @ROHeaderID;"
            .Parameters.Add("@AlternateRONumber", SqlDbType.VarChar).Value = If(strAltRONumber, String.Empty)
            .Parameters.Add("@ROHeaderID", SqlDbType.Int).Value = intRONumber
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
        End With

        objReturn = cmd.ExecuteScalar

        If IsNumeric(objReturn) Then
            Return CInt(objReturn)
        Else
            Return 0
        End If
    End Function

    Public Sub HasWarranty(ByVal intUnitID As Integer)
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter
        Dim dtStandardEndDate As Date = "01/01/1900"
        Dim dtExtendedEndDate As Date = "01/01/1900"

        With Me
            ' When the connection reports Connecting, Executing or Fetching, the method returns at
            ' once and leaves both warranty flags at their previous values.
            If .SQLConnection.State = ConnectionState.Connecting Or _
               .SQLConnection.State = ConnectionState.Executing Or _
               .SQLConnection.State = ConnectionState.Fetching Then
                Exit Sub
            End If

            ' A new command is built on every call, unlike the commands prepared by
            ' InitializeClass, and it is released at the end of the method.
            cmdUnitWarranty = New SqlCommand

            cmdUnitWarranty.CommandText = "SELECT UnitMasterTable.UnitID, UnitMasterTable.LastOdometer, " & _
                                          "UnitMasterTable.LastHourMeter, " & _
                                          "UnitMasterTable.WarrantyEndDate,  UnitMasterTable.WarrantyEndMile, " & _
                                          " UnitMasterTable.WarrantyEndHour, " & _
                                          "UnitMasterTable.ExtendedWarrantyEndDate,  " & _
                                          "UnitMasterTable.ExtendedWarrantyEndMile, " & _
                                          "UnitMasterTable.ExtendedWarrantyEndHour " & _
                                          "FROM UnitMasterTable Where UnitID = @UnitID;"

            With cmdUnitWarranty
                .Parameters.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
                .Connection = SQLConnection
                .CommandTimeout = constIntTimeOut

                ' The caller's transaction is attached only when one has been set, so the check
                ' can also run outside a transaction.
                If Not IsNothing(Transaction) Then
                    .Transaction = Transaction
                End If
            End With

            cmdUnitWarranty.Parameters("@UnitID").Value = intUnitID

            da.SelectCommand = cmdUnitWarranty
            da.Fill(dt)

            ' Both flags start True for a found unit, and any failed test below clears one. A null
            ' end date becomes 1900, which is before today, so a unit with no end date fails the
            ' date test.
            If dt.Rows.Count > 0 Then
                fldBStandardWarranty = True
                fldBExtendedWarranty = True

                'Standard Warranty Section
                'Check the Date
                If Not IsDBNull(dt.Rows(0).Item("WarrantyEndDate")) Then
                    dtStandardEndDate = dt.Rows(0).Item("WarrantyEndDate")
                Else
                    dtStandardEndDate = "01/01/1900"
                End If

                If dtStandardEndDate < Today Then
                    fldBStandardWarranty = False
                End If

                'Check the Miles
                If CInt(dt.Rows(0).Item("WarrantyEndMile")) < CInt(dt.Rows(0).Item("LastOdometer")) And CInt(dt.Rows(0).Item("WarrantyEndMile")) <> 0 Then
                    fldBStandardWarranty = False
                End If

                'Check the Hours
                If CInt(dt.Rows(0).Item("WarrantyEndHour")) < CInt(dt.Rows(0).Item("LastHourMeter")) And CInt(dt.Rows(0).Item("WarrantyEndHour")) <> 0 Then
                    fldBStandardWarranty = False
                End If

                'Extended Warranty Section
                If Not IsDBNull(dt.Rows(0).Item("ExtendedWarrantyEndDate")) Then
                    dtExtendedEndDate = dt.Rows(0).Item("ExtendedWarrantyEndDate")
                Else
                    dtExtendedEndDate = "01/01/1900"
                End If

                ' The extended warranty is judged by its own date, mile and hour limits with the
                ' same rules, so a unit can be out of standard warranty and still inside the
                ' extended one.
                If dtExtendedEndDate < Today Then
                    fldBExtendedWarranty = False
                End If

                'Check the Miles
                If CInt(dt.Rows(0).Item("ExtendedWarrantyEndMile")) < CInt(dt.Rows(0).Item("LastOdometer")) And CInt(dt.Rows(0).Item("ExtendedWarrantyEndMile")) <> 0 Then
                    fldBExtendedWarranty = False
                End If

                'Check the hours
                If CInt(dt.Rows(0).Item("ExtendedWarrantyEndHour")) < CInt(dt.Rows(0).Item("LastHourMeter")) And CInt(dt.Rows(0).Item("ExtendedWarrantyEndHour")) <> 0 Then
                    fldBExtendedWarranty = False
                End If
            Else
                ' When no unit row exists, both flags are False rather than keeping the values
                ' from an earlier unit.
                fldBStandardWarranty = False
                fldBExtendedWarranty = False
            End If

            dt = Nothing
            da = Nothing
            cmdUnitWarranty = Nothing
        End With
    End Sub

End Class
