''' <summary>
''' Looks up fleet-unit, tank, fluid-type, tracker, contract and vendor records in SQL Server and
''' exposes what it finds as public fields. It also works out the baseline reading that a new
''' fluid-ticket meter reading is compared against. InitializeClass must run first: it builds each
''' SqlCommand's text and parameters once, and each lookup then only fills parameter values,
''' attaches the current connection and transaction, and copies the first returned row into fields.
''' SystemID, the connection and the transaction are shared state set by the caller, and
''' SQLConnection opens the connection on demand. GetMeterReading tries three sources in order
''' (unposted tickets, posted tickets, then the unit master's last readings through GetUnit) and
''' returns the first acceptable value; several code lookups fall back to a row coded UNKNOWN when
''' the requested code is absent.
''' </summary>
Public Class clsGetLastMeter

    ''' <summary>
    ''' Connection shared by every command. Most methods reach it through SQLConnection so it is
    ''' opened on demand, but GetContractID and GetVendorID attach it directly, so it must already
    ''' be open before either of those runs.
    ''' </summary>
    Private cnLocal As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Current transaction, set through the Transaction property. Most lookups copy it onto their
    ''' command at call time, while the two reading commands receive it only in the property setter.
    ''' </summary>
    Private tranSQL As SqlClient.SqlTransaction
    ''' <summary>
    ''' InitializeClass builds each of these commands once and every call reuses them. Between calls
    ''' only their parameter values, connection and transaction change.
    ''' </summary>
    Private cmdUnit As New System.Data.SqlClient.SqlCommand
    Private cmdUnitCode As New System.Data.SqlClient.SqlCommand
    Private cmdFuelCard As New System.Data.SqlClient.SqlCommand
    Private cmdTank As New System.Data.SqlClient.SqlCommand
    Private cmdTankCode As New System.Data.SqlClient.SqlCommand
    Private cmdTypeFluid As New System.Data.SqlClient.SqlCommand
    Private cmdTypeFluidCode As New System.Data.SqlClient.SqlCommand
    Private cmdTracker As New System.Data.SqlClient.SqlCommand
    Private cmdContract As New System.Data.SqlClient.SqlCommand
    Private cmdVendor As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Gives the highest reading on unposted tickets for the same unit and meter; GetMeterReading
    ''' consults it first.
    ''' </summary>
    Private cmdNewOpenReading As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Same idea over posted tickets; GetMeterReading consults it second.
    ''' </summary>
    Private cmdNewPostedReading As New System.Data.SqlClient.SqlCommand

    ''' <summary>
    ''' Written by GetUnitCode and GetFuelCard. GetUnit leaves it unchanged because its parameter of
    ''' the same name shadows this field.
    ''' </summary>
    Public intUnitID As Integer = 0
    ''' <summary>
    ''' The department through primary-meter fields are overwritten together by GetUnit, GetUnitCode
    ''' and GetFuelCard from one row. On a missing unit, GetUnit resets them to 0, an empty string
    ''' or, for bFuelTaxReport, True.
    ''' </summary>
    Public intDepartmentID As Integer = 0
    Public strDepartmentCode As String = Space(0)
    Public intEmployeeID As Integer = 0
    Public strEmployeeCode As String = Space(0)
    Public intTaxID As Integer = 0
    Public strTaxCode As String = Space(0)
    Public strOnOffRoadUse As String = Space(0)
    Public strFuelCard As String = Space(0)
    Public bFuelTaxReport As Boolean = True
    Public strPrimaryMeter As String = Space(0)

    ''' <summary>
    ''' Meter IDs and last readings per meter type. GetMeterReading compares a new reading with the
    ''' sngLast value for its type after calling GetUnit. When GetUnit finds no row, each meter ID
    ''' becomes 1 and each last reading 0.
    ''' </summary>
    Public intOdometerID As Integer = 0
    Public sngLastOdometer As Single = 0
    Public intHourMeterID As Integer = 0
    Public sngLastHourMeter As Single = 0
    Public intFuelMeterID As Integer = 0
    Public sngLastFuelMeter As Single = 0
    Public intOtherMeterID As Integer = 0
    Public sngLastOtherMeter As Single = 0

    ''' <summary>
    ''' The fluid type assigned to the unit row. It is kept apart from fldIntTypeFluidID and
    ''' fldStrTypeFluidCode, which the tank and fluid-type lookups write.
    ''' </summary>
    Public fldIntUnitFluidID As Integer = 0
    Public fldStrUnitFluidCode As String = Space(0)

    ''' <summary>
    ''' Contract read from the unit row; intContractID further down is set only by GetContractID.
    ''' </summary>
    Public fldIntContractID As Integer = 0
    Public fldStrContractCode As String = Space(0)

    ''' <summary>
    ''' Fluid category is written by GetTank, GetTankCode, GetTypeFluid and GetTypeFluidCode, so the
    ''' value left here comes from whichever ran last. Unit of measure comes only from the two
    ''' fluid-type lookups.
    ''' </summary>
    Public fldStrFluidCategoryCode As String = Space(0)
    Public fldStrUnitOfMeasureCode As String = Space(0)

    ''' <summary>
    ''' Tank lookup results. fldSngPartCost is the cost of the inventory record the tank is joined
    ''' to, narrowed from the server's money value to a Single.
    ''' </summary>
    Public fldIntTankID As Integer = 0
    Public fldStrTankCode As String = Space(0)
    Public fldIntTypeFluidID As Integer = 0
    Public fldSngPartCost As Single = 0
    Public fldStrTypeFluidCode As String = Space(0)
    ''' <summary>
    ''' Code of the tracker's current location, chosen by GetTracker from the location type; empty
    ''' when no tracker row is returned.
    ''' </summary>
    Public fldStrTrackerLocation As String = Space(0)

    ''' <summary>
    ''' Results of GetContractID and GetVendorID, each 0 when neither the code nor the UNKNOWN row
    ''' is found.
    ''' </summary>
    Public intContractID As Integer = 0
    Public intVendorID As Integer = 0

    ''' <summary>
    ''' Backing field for SystemID. Every query except the fluid-type and vendor lookups filters on
    ''' it, and it is read when each lookup runs, not when commands are built.
    ''' </summary>
    Private intSystemID As Integer = 0

    ''' <summary>
    ''' Returns the prior reading a new meter reading should be measured from, or 0. Each source is
    ''' tried in turn, and the first value above zero and not above sngNewReading wins. Example: new
    ''' reading 1500 with unposted tickets at 1200, 1450 and 1600 dated on or before the reading
    ''' date gives 1450 from the first query; the query itself drops 1600. Only when both ticket
    ''' queries give nothing usable is the unit master row loaded.
    ''' </summary>
    Public Function GetMeterReading(ByVal intTicketID As Integer, ByVal intUnitID As Integer, ByVal dReadingDate As Date, ByVal strMeterType As String, ByVal intMeterNumber As Integer, ByVal sngNewReading As Single) As Single
        ' Holds the scalar as Object: MAX over the money column comes back as a Decimal, or as
        ' DBNull when no row matches.
        Dim obj As Object

        ' Going through SQLConnection opens the connection if needed. The transaction is not set
        ' here, so it reaches this command only through the Transaction property setter.
        cmdNewOpenReading.Connection = Me.SQLConnection


        ' Excluding @TicketID keeps a ticket that is being saved again from matching its own
        ' stored reading.
        With cmdNewOpenReading.Parameters
            .Item("@SystemID").Value = Me.SystemID
            .Item("@TicketID").Value = intTicketID
            .Item("@UnitID").Value = intUnitID
            .Item("@ReadingDate").Value = dReadingDate
            .Item("@MeterType").Value = strMeterType
            .Item("@MeterNumber").Value = intMeterNumber
            .Item("@NewReading").Value = sngNewReading
        End With

        obj = cmdNewOpenReading.ExecuteScalar

        ' IsNumeric is False for DBNull, so an empty MAX moves on to the next source. The And does
        ' not short-circuit, so both late-bound comparisons run. A result of 0 is never accepted,
        ' so a unit whose matching tickets all read 0 falls through to the posted table.
        If IsNumeric(obj) Then
            If sngNewReading >= obj And obj > 0 Then Return obj
        End If

        ' Posted tickets use the same filters as the unposted query but have no ticket exclusion,
        ' so every posted ticket of this unit and meter up to the date is considered.
        cmdNewPostedReading.Connection = Me.SQLConnection


        With cmdNewPostedReading.Parameters
            .Item("@SystemID").Value = Me.SystemID
            .Item("@UnitID").Value = intUnitID
            .Item("@ReadingDate").Value = dReadingDate
            .Item("@MeterType").Value = strMeterType
            .Item("@MeterNumber").Value = intMeterNumber
            .Item("@NewReading").Value = sngNewReading
        End With

        obj = cmdNewPostedReading.ExecuteScalar

        ' Same acceptance rule as for unposted tickets; a 0 or an empty MAX goes on to the unit
        ' master.
        If IsNumeric(obj) Then
            If sngNewReading >= obj And obj > 0 Then Return obj
        End If

        ' GetUnit overwrites every unit field as a side effect, not only the meter values, so
        ' later reads of those fields see this unit. If the unit is not found, all last readings
        ' become 0, and any non-negative new reading then returns 0.
        Me.GetUnit(intUnitID)

        ' The meter type must equal one of these four strings, and any other value returns 0. When
        ' the new reading is below the stored last reading, no Return runs and the function ends
        ' with its default value, 0. Example: LastOdometer 980 with a new reading of 1000 returns
        ' 980, while a new reading of 950 returns 0.
        Select Case strMeterType
            Case "ODOMETER"
                If sngNewReading >= sngLastOdometer Then Return sngLastOdometer
            Case "HOUR METER"
                If sngNewReading >= sngLastHourMeter Then Return sngLastHourMeter
            Case "OTHER METER"
                If sngNewReading >= sngLastOtherMeter Then Return sngLastOtherMeter
            Case "FUEL METER"
                If sngNewReading >= sngLastFuelMeter Then Return sngLastFuelMeter
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Loads one unit by ID into the unit fields. The INNER JOINs return a row only when the unit's
    ''' department, employee, tax code, fluid type and contract all exist, so a unit with any
    ''' unmatched reference counts as not found. There is no UNKNOWN fallback here; a missing unit
    ''' resets the fields to defaults instead.
    ''' </summary>
    Public Sub GetUnit(ByVal intUnitID As Integer)


        Dim dtaAdapter As New System.Data.SqlClient.SqlDataAdapter
        Dim dtaUnit As New DataTable


        ' The connection and transaction are attached on every call, so the caller can replace
        ' either between calls.
        cmdUnit.Connection = Me.SQLConnection
        cmdUnit.Transaction = Me.tranSQL

        cmdUnit.Parameters.Item("@SystemID").Value = Me.SystemID
        cmdUnit.Parameters.Item("@UnitID").Value = intUnitID

        dtaAdapter.SelectCommand = cmdUnit
        ' Fill runs on the connection that SQLConnection has already opened, and the adapter
        ' leaves it open afterwards.
        dtaAdapter.Fill(dtaUnit)

        ' Only the first row is read. Every column must be non-NULL for these implicit conversions
        ' to the typed fields to succeed.
        If dtaUnit.Rows.Count > 0 Then
            intDepartmentID = dtaUnit.Rows(0).Item("DepartmentID")
            strDepartmentCode = dtaUnit.Rows(0).Item("DepartmentCode")
            intEmployeeID = dtaUnit.Rows(0).Item("EmployeeID")
            strEmployeeCode = dtaUnit.Rows(0).Item("EmployeeCode")
            intTaxID = dtaUnit.Rows(0).Item("TaxID")
            strTaxCode = dtaUnit.Rows(0).Item("TaxCode")
            strOnOffRoadUse = dtaUnit.Rows(0).Item("OnOffRoadUse")
            strFuelCard = dtaUnit.Rows(0).Item("FuelCard")

            fldIntContractID = dtaUnit.Rows(0).Item("ContractID")
            fldStrContractCode = dtaUnit.Rows(0).Item("ContractCode")

            bFuelTaxReport = dtaUnit.Rows(0).Item("FuelTaxReport")
            strPrimaryMeter = dtaUnit.Rows(0).Item("PrimaryMeter")

            intOdometerID = dtaUnit.Rows(0).Item("OdometerID")
            sngLastOdometer = dtaUnit.Rows(0).Item("LastOdometer")
            intHourMeterID = dtaUnit.Rows(0).Item("HourMeterID")
            sngLastHourMeter = dtaUnit.Rows(0).Item("LastHourMeter")
            intFuelMeterID = dtaUnit.Rows(0).Item("FuelMeterID")
            sngLastFuelMeter = dtaUnit.Rows(0).Item("LastFuelMeter")
            intOtherMeterID = dtaUnit.Rows(0).Item("OtherMeterID")
            sngLastOtherMeter = dtaUnit.Rows(0).Item("LastOtherMeter")

            fldIntUnitFluidID = dtaUnit.Rows(0).Item("TypeFluidID")
            fldStrUnitFluidCode = dtaUnit.Rows(0).Item("TypeFluidCode")
        Else
            intDepartmentID = 0
            strDepartmentCode = Space(0)
            intEmployeeID = 0
            strEmployeeCode = Space(0)
            intTaxID = 0
            strTaxCode = Space(0)
            strOnOffRoadUse = Space(0)
            strFuelCard = Space(0)

            fldIntContractID = 0
            fldStrContractCode = Space(0)


            bFuelTaxReport = True
            strPrimaryMeter = Space(0)

            ' Meter IDs default to 1 here, while the last readings default to 0.
            intOdometerID = 1
            sngLastOdometer = 0
            intHourMeterID = 1
            sngLastHourMeter = 0
            intFuelMeterID = 1
            sngLastFuelMeter = 0
            intOtherMeterID = 1
            sngLastOtherMeter = 0

            fldIntUnitFluidID = 0
            fldStrUnitFluidCode = Space(0)
        End If

        dtaAdapter = Nothing
        dtaUnit = Nothing
        

    End Sub
    ''' <summary>
    ''' Looks a unit up by its code and, unlike GetUnit, also sets intUnitID. When the code is not
    ''' found, the query is repeated with the code UNKNOWN and that row is loaded instead, so the
    ''' fields then describe the UNKNOWN unit of the current system.
    ''' </summary>
    Public Sub GetUnitCode(ByVal strUnitCode As String)


        Dim dtaAdapter As New System.Data.SqlClient.SqlDataAdapter
        Dim dtaUnit As New DataTable


        cmdUnitCode.Connection = Me.SQLConnection
        cmdUnitCode.Transaction = Me.tranSQL

        cmdUnitCode.Parameters.Item("@SystemID").Value = Me.SystemID
        ' @UnitCode is declared VarChar with size 12, so a longer code is truncated to 12
        ' characters before it is sent.
        cmdUnitCode.Parameters.Item("@UnitCode").Value = strUnitCode

        dtaAdapter.SelectCommand = cmdUnitCode
        dtaAdapter.Fill(dtaUnit)

        If dtaUnit.Rows.Count > 0 Then
            intUnitID = dtaUnit.Rows(0).Item("UnitID")
            intDepartmentID = dtaUnit.Rows(0).Item("DepartmentID")
            strDepartmentCode = dtaUnit.Rows(0).Item("DepartmentCode")
            intEmployeeID = dtaUnit.Rows(0).Item("EmployeeID")
            strEmployeeCode = dtaUnit.Rows(0).Item("EmployeeCode")
            intTaxID = dtaUnit.Rows(0).Item("TaxID")
            strTaxCode = dtaUnit.Rows(0).Item("TaxCode")
            strOnOffRoadUse = dtaUnit.Rows(0).Item("OnOffRoadUse")
            strFuelCard = dtaUnit.Rows(0).Item("FuelCard")

            fldIntContractID = dtaUnit.Rows(0).Item("ContractID")
            fldStrContractCode = dtaUnit.Rows(0).Item("ContractCode")

            bFuelTaxReport = dtaUnit.Rows(0).Item("FuelTaxReport")
            strPrimaryMeter = dtaUnit.Rows(0).Item("PrimaryMeter")

            intOdometerID = dtaUnit.Rows(0).Item("OdometerID")
            sngLastOdometer = dtaUnit.Rows(0).Item("LastOdometer")
            intHourMeterID = dtaUnit.Rows(0).Item("HourMeterID")
            sngLastHourMeter = dtaUnit.Rows(0).Item("LastHourMeter")
            intFuelMeterID = dtaUnit.Rows(0).Item("FuelMeterID")
            sngLastFuelMeter = dtaUnit.Rows(0).Item("LastFuelMeter")
            intOtherMeterID = dtaUnit.Rows(0).Item("OtherMeterID")
            sngLastOtherMeter = dtaUnit.Rows(0).Item("LastOtherMeter")

            fldIntUnitFluidID = dtaUnit.Rows(0).Item("TypeFluidID")
            fldStrUnitFluidCode = dtaUnit.Rows(0).Item("TypeFluidCode")
        Else
            ' This fallback reuses the same command and adapter. The table is still empty, so Fill
            ' makes the UNKNOWN row Rows(0). If the current system has no UNKNOWN unit, Rows(0)
            ' raises an exception. @UnitCode stays set to UNKNOWN until the next call overwrites
            ' it.
            cmdUnitCode.Parameters.Item("@SystemID").Value = Me.SystemID
            cmdUnitCode.Parameters.Item("@UnitCode").Value = "UNKNOWN"

            dtaAdapter.SelectCommand = cmdUnitCode
            dtaAdapter.Fill(dtaUnit)

            intUnitID = dtaUnit.Rows(0).Item("UnitID")
            intDepartmentID = dtaUnit.Rows(0).Item("DepartmentID")
            strDepartmentCode = dtaUnit.Rows(0).Item("DepartmentCode")
            intEmployeeID = dtaUnit.Rows(0).Item("EmployeeID")
            strEmployeeCode = dtaUnit.Rows(0).Item("EmployeeCode")
            intTaxID = dtaUnit.Rows(0).Item("TaxID")
            strTaxCode = dtaUnit.Rows(0).Item("TaxCode")
            strOnOffRoadUse = dtaUnit.Rows(0).Item("OnOffRoadUse")
            strFuelCard = dtaUnit.Rows(0).Item("FuelCard")

            fldIntContractID = dtaUnit.Rows(0).Item("ContractID")
            fldStrContractCode = dtaUnit.Rows(0).Item("ContractCode")

            bFuelTaxReport = dtaUnit.Rows(0).Item("FuelTaxReport")
            strPrimaryMeter = dtaUnit.Rows(0).Item("PrimaryMeter")

            intOdometerID = dtaUnit.Rows(0).Item("OdometerID")
            sngLastOdometer = dtaUnit.Rows(0).Item("LastOdometer")
            intHourMeterID = dtaUnit.Rows(0).Item("HourMeterID")
            sngLastHourMeter = dtaUnit.Rows(0).Item("LastHourMeter")
            intFuelMeterID = dtaUnit.Rows(0).Item("FuelMeterID")
            sngLastFuelMeter = dtaUnit.Rows(0).Item("LastFuelMeter")
            intOtherMeterID = dtaUnit.Rows(0).Item("OtherMeterID")
            sngLastOtherMeter = dtaUnit.Rows(0).Item("LastOtherMeter")

            fldIntUnitFluidID = dtaUnit.Rows(0).Item("TypeFluidID")
            fldStrUnitFluidCode = dtaUnit.Rows(0).Item("TypeFluidCode")
        End If

        dtaAdapter = Nothing
        dtaUnit = Nothing


    End Sub
    Public Sub GetFuelCard(ByVal strFuelCard As String)


        Dim dtaAdapter As New System.Data.SqlClient.SqlDataAdapter
        Dim dtaUnit As New DataTable

        cmdFuelCard.Connection = Me.SQLConnection
        cmdFuelCard.Transaction = Me.tranSQL

        cmdFuelCard.Parameters.Item("@SystemID").Value = Me.SystemID
        cmdFuelCard.Parameters.Item("@FuelCard").Value = strFuelCard

        dtaAdapter.SelectCommand = cmdFuelCard
        dtaAdapter.Fill(dtaUnit)

        ' Same columns and conversions as GetUnitCode; UnitCode is selected but not stored in any
        ' field.
        If dtaUnit.Rows.Count > 0 Then
            intUnitID = dtaUnit.Rows(0).Item("UnitID")
            intDepartmentID = dtaUnit.Rows(0).Item("DepartmentID")
            strDepartmentCode = dtaUnit.Rows(0).Item("DepartmentCode")
            intEmployeeID = dtaUnit.Rows(0).Item("EmployeeID")
            strEmployeeCode = dtaUnit.Rows(0).Item("EmployeeCode")
            intTaxID = dtaUnit.Rows(0).Item("TaxID")
            strTaxCode = dtaUnit.Rows(0).Item("TaxCode")
            strOnOffRoadUse = dtaUnit.Rows(0).Item("OnOffRoadUse")
            Me.strFuelCard = dtaUnit.Rows(0).Item("FuelCard")

            fldIntContractID = dtaUnit.Rows(0).Item("ContractID")
            fldStrContractCode = dtaUnit.Rows(0).Item("ContractCode")

            bFuelTaxReport = dtaUnit.Rows(0).Item("FuelTaxReport")
            strPrimaryMeter = dtaUnit.Rows(0).Item("PrimaryMeter")

            intOdometerID = dtaUnit.Rows(0).Item("OdometerID")
            sngLastOdometer = dtaUnit.Rows(0).Item("LastOdometer")
            intHourMeterID = dtaUnit.Rows(0).Item("HourMeterID")
            sngLastHourMeter = dtaUnit.Rows(0).Item("LastHourMeter")
            intFuelMeterID = dtaUnit.Rows(0).Item("FuelMeterID")
            sngLastFuelMeter = dtaUnit.Rows(0).Item("LastFuelMeter")
            intOtherMeterID = dtaUnit.Rows(0).Item("OtherMeterID")
            sngLastOtherMeter = dtaUnit.Rows(0).Item("LastOtherMeter")

            fldIntUnitFluidID = dtaUnit.Rows(0).Item("TypeFluidID")
            fldStrUnitFluidCode = dtaUnit.Rows(0).Item("TypeFluidCode")
        Else
            ' The fallback reuses the unit-code command with "UNKNOWN" rather than searching fuel
            ' cards. It runs on the current connection and transaction.
            ' It also leaves @UnitCode set to "UNKNOWN".
            cmdUnitCode.Connection = Me.SQLConnection
            cmdUnitCode.Transaction = Me.tranSQL
            cmdUnitCode.Parameters.Item("@SystemID").Value = Me.SystemID
            cmdUnitCode.Parameters.Item("@UnitCode").Value = "UNKNOWN"

            dtaAdapter.SelectCommand = cmdUnitCode
            dtaAdapter.Fill(dtaUnit)

            intUnitID = dtaUnit.Rows(0).Item("UnitID")
            intDepartmentID = dtaUnit.Rows(0).Item("DepartmentID")
            strDepartmentCode = dtaUnit.Rows(0).Item("DepartmentCode")
            intEmployeeID = dtaUnit.Rows(0).Item("EmployeeID")
            strEmployeeCode = dtaUnit.Rows(0).Item("EmployeeCode")
            intTaxID = dtaUnit.Rows(0).Item("TaxID")
            strTaxCode = dtaUnit.Rows(0).Item("TaxCode")
            strOnOffRoadUse = dtaUnit.Rows(0).Item("OnOffRoadUse")
            Me.strFuelCard = dtaUnit.Rows(0).Item("FuelCard")

            fldIntContractID = dtaUnit.Rows(0).Item("ContractID")
            fldStrContractCode = dtaUnit.Rows(0).Item("ContractCode")

            bFuelTaxReport = dtaUnit.Rows(0).Item("FuelTaxReport")
            strPrimaryMeter = dtaUnit.Rows(0).Item("PrimaryMeter")

            intOdometerID = dtaUnit.Rows(0).Item("OdometerID")
            sngLastOdometer = dtaUnit.Rows(0).Item("LastOdometer")
            intHourMeterID = dtaUnit.Rows(0).Item("HourMeterID")
            sngLastHourMeter = dtaUnit.Rows(0).Item("LastHourMeter")
            intFuelMeterID = dtaUnit.Rows(0).Item("FuelMeterID")
            sngLastFuelMeter = dtaUnit.Rows(0).Item("LastFuelMeter")
            intOtherMeterID = dtaUnit.Rows(0).Item("OtherMeterID")
            sngLastOtherMeter = dtaUnit.Rows(0).Item("LastOtherMeter")

            fldIntUnitFluidID = dtaUnit.Rows(0).Item("TypeFluidID")
            fldStrUnitFluidCode = dtaUnit.Rows(0).Item("TypeFluidCode")
        End If

        dtaAdapter = Nothing
        dtaUnit = Nothing


    End Sub
    Public Sub GetTank(ByVal Value As Integer)

        Dim dtaAdapter As New System.Data.SqlClient.SqlDataAdapter
        Dim dtaTank As New DataTable

        cmdTank.Connection = Me.SQLConnection
        cmdTank.Transaction = Me.tranSQL
        cmdTank.Parameters.Item("@TankID").Value = Value
        cmdTank.Parameters.Item("@SystemID").Value = Me.SystemID
        dtaAdapter.SelectCommand = cmdTank
        dtaAdapter.Fill(dtaTank)

        If dtaTank.Rows.Count > 0 Then
            Me.fldIntTankID = dtaTank.Rows(0).Item("TankID")
            Me.fldIntTypeFluidID = dtaTank.Rows(0).Item("TypeFluidID")
            Me.fldStrTypeFluidCode = dtaTank.Rows(0).Item("TypeFluidCode")
            Me.fldStrFluidCategoryCode = dtaTank.Rows(0).Item("FluidCategory")
            ' PartCost arrives as a money value and is stored in a Single, so it keeps single
            ' precision only.
            Me.fldSngPartCost = dtaTank.Rows(0).Item("PartCost")
        Else
            cmdTankCode.Connection = Me.SQLConnection
            cmdTankCode.Transaction = Me.tranSQL
            cmdTankCode.Parameters.Item("@TankCode").Value = "UNKNOWN"
            cmdTankCode.Parameters.Item("@SystemID").Value = Me.SystemID
            ' Fill adds the UNKNOWN tank to the still-empty table, so Rows(0) below is that tank,
            ' and it raises an exception when no such tank exists for the current system.
            dtaAdapter.SelectCommand = cmdTankCode
            dtaAdapter.Fill(dtaTank)

            Me.fldIntTypeFluidID = dtaTank.Rows(0).Item("TypeFluidID")
            Me.fldStrTypeFluidCode = dtaTank.Rows(0).Item("TypeFluidCode")
            Me.fldStrFluidCategoryCode = dtaTank.Rows(0).Item("FluidCategory")
            Me.fldSngPartCost = dtaTank.Rows(0).Item("PartCost")
        End If

        dtaAdapter = Nothing
        dtaTank = Nothing
    End Sub

    ''' <summary>
    ''' Same as GetTank but keyed by tank code, which is sent as NVarChar 30. In this method both
    ''' branches set fldIntTankID, so after the fallback it holds the UNKNOWN tank's ID.
    ''' </summary>
    Public Sub GetTankCode(ByVal Value As String)

        Dim dtaAdapter As New System.Data.SqlClient.SqlDataAdapter
        Dim dtaTank As New DataTable

        cmdTankCode.Connection = Me.SQLConnection
        cmdTankCode.Transaction = Me.tranSQL
        cmdTankCode.Parameters.Item("@TankCode").Value = Value
        cmdTankCode.Parameters.Item("@SystemID").Value = Me.SystemID
        dtaAdapter.SelectCommand = cmdTankCode
        dtaAdapter.Fill(dtaTank)

        If dtaTank.Rows.Count > 0 Then
            Me.fldIntTankID = dtaTank.Rows(0).Item("TankID")
            Me.fldIntTypeFluidID = dtaTank.Rows(0).Item("TypeFluidID")
            Me.fldStrTypeFluidCode = dtaTank.Rows(0).Item("TypeFluidCode")
            Me.fldStrFluidCategoryCode = dtaTank.Rows(0).Item("FluidCategory")
            Me.fldSngPartCost = dtaTank.Rows(0).Item("PartCost")
        Else
            cmdTankCode.Connection = Me.SQLConnection
            cmdTankCode.Transaction = Me.tranSQL
            cmdTankCode.Parameters.Item("@TankCode").Value = "UNKNOWN"
            cmdTankCode.Parameters.Item("@SystemID").Value = Me.SystemID
            dtaAdapter.SelectCommand = cmdTankCode
            dtaAdapter.Fill(dtaTank)

            Me.fldIntTankID = dtaTank.Rows(0).Item("TankID")
            Me.fldIntTypeFluidID = dtaTank.Rows(0).Item("TypeFluidID")
            Me.fldStrTypeFluidCode = dtaTank.Rows(0).Item("TypeFluidCode")
            Me.fldStrFluidCategoryCode = dtaTank.Rows(0).Item("FluidCategory")
            Me.fldSngPartCost = dtaTank.Rows(0).Item("PartCost")
        End If

        dtaAdapter = Nothing
        dtaTank = Nothing

    End Sub
    ''' <summary>
    ''' Reads only fluid category and unit of measure for a fluid-type ID; the ID and code fields
    ''' keep their earlier values. The query has no SystemID filter. A missing ID clears both fields
    ''' to empty strings rather than falling back to UNKNOWN.
    ''' </summary>
    Public Sub GetTypeFluid(ByVal value As Integer)

        Dim dtaAdapter As New System.Data.SqlClient.SqlDataAdapter
        Dim dtaTypeFluid As New DataTable

        cmdTypeFluid.Connection = Me.SQLConnection
        cmdTypeFluid.Transaction = Me.tranSQL
        cmdTypeFluid.Parameters.Item("@TypeFluidID").Value = value
        dtaAdapter.SelectCommand = cmdTypeFluid
        ' SELECT * returns every table column; this code depends only on FluidCategory and
        ' UnitOfMeasure being among them.
        dtaAdapter.Fill(dtaTypeFluid)

        If dtaTypeFluid.Rows.Count > 0 Then
            Me.fldStrFluidCategoryCode = dtaTypeFluid.Rows(0).Item("FluidCategory")
            Me.fldStrUnitOfMeasureCode = dtaTypeFluid.Rows(0).Item("UnitOfMeasure")
        Else
            Me.fldStrFluidCategoryCode = Space(0)
            Me.fldStrUnitOfMeasureCode = Space(0)
        End If

        dtaAdapter = Nothing
        dtaTypeFluid = Nothing
    End Sub

    ''' <summary>
    ''' Turns a fluid-type code into its ID, code, category and unit of measure, falling back to the
    ''' UNKNOWN fluid type when the code is absent. No SystemID filter applies, so if several rows
    ''' share a code, whichever comes first in the result is used.
    ''' </summary>
    Public Sub GetTypeFluidCode(ByVal value As String)

        Dim dtaAdapter As New System.Data.SqlClient.SqlDataAdapter
        Dim dtaTypeFluid As New DataTable

        cmdTypeFluidCode.Connection = Me.SQLConnection
        cmdTypeFluidCode.Transaction = Me.tranSQL
        cmdTypeFluidCode.Parameters.Item("@TypeFluidCode").Value = value
        dtaAdapter.SelectCommand = cmdTypeFluidCode
        dtaAdapter.Fill(dtaTypeFluid)

        If dtaTypeFluid.Rows.Count > 0 Then
            Me.fldIntTypeFluidID = dtaTypeFluid.Rows(0).Item("TypeFluidID")
            Me.fldStrTypeFluidCode = dtaTypeFluid.Rows(0).Item("TypeFluidCode")
            Me.fldStrFluidCategoryCode = dtaTypeFluid.Rows(0).Item("FluidCategory")
            Me.fldStrUnitOfMeasureCode = dtaTypeFluid.Rows(0).Item("UnitOfMeasure")
        Else
            ' Only the code value differs from the first attempt; the connection and transaction
            ' set again here are the same ones as before.
            cmdTypeFluidCode.Connection = Me.SQLConnection
            cmdTypeFluidCode.Transaction = Me.tranSQL
            cmdTypeFluidCode.Parameters.Item("@TypeFluidCode").Value = "UNKNOWN"
            dtaAdapter.SelectCommand = cmdTypeFluidCode
            dtaAdapter.Fill(dtaTypeFluid)

            Me.fldIntTypeFluidID = dtaTypeFluid.Rows(0).Item("TypeFluidID")
            Me.fldStrTypeFluidCode = dtaTypeFluid.Rows(0).Item("TypeFluidCode")
            Me.fldStrFluidCategoryCode = dtaTypeFluid.Rows(0).Item("FluidCategory")
            Me.fldStrUnitOfMeasureCode = dtaTypeFluid.Rows(0).Item("UnitOfMeasure")
        End If

        dtaAdapter = Nothing
        dtaTypeFluid = Nothing
    End Sub

    ''' <summary>
    ''' Finds where a unit's tracker is and stores the code of that place. The five INNER JOINs
    ''' return a row only when the tracker's customer, job, location, vendor and other-code
    ''' references all match at once, so a tracker missing any of them yields an empty location.
    ''' </summary>
    Public Sub GetTracker(ByVal value As Integer)

        Dim dtaAdapter As New System.Data.SqlClient.SqlDataAdapter
        Dim dtaTracker As New DataTable

        cmdTracker.Connection = Me.SQLConnection
        cmdTracker.Transaction = Me.tranSQL
        cmdTracker.Parameters.Item("@SystemID").Value = Me.SystemID
        cmdTracker.Parameters.Item("@UnitID").Value = value

        dtaAdapter.SelectCommand = cmdTracker
        dtaAdapter.Fill(dtaTracker)

        If dtaTracker.Rows.Count > 0 Then
            ' LocationType picks the column. GARAGE and MAINTENANCE both use LocationCode, and
            ' OUTSIDE MAINTENANCE uses VendorCode. Any type not listed, including a different
            ' spelling, uses TrackerOtherCode. Example: a row with LocationType JOB stores its
            ' JobCode.
            Select Case CStr(dtaTracker.Rows(0).Item("LocationType"))
                Case "CUSTOMER"
                    Me.fldStrTrackerLocation = dtaTracker.Rows(0).Item("CustomerCode")
                Case "GARAGE"
                    Me.fldStrTrackerLocation = dtaTracker.Rows(0).Item("LocationCode")
                Case "JOB"
                    Me.fldStrTrackerLocation = dtaTracker.Rows(0).Item("JobCode")
                Case "MAINTENANCE"
                    Me.fldStrTrackerLocation = dtaTracker.Rows(0).Item("LocationCode")
                Case "OUTSIDE MAINTENANCE"
                    Me.fldStrTrackerLocation = dtaTracker.Rows(0).Item("VendorCode")
                Case Else
                    Me.fldStrTrackerLocation = dtaTracker.Rows(0).Item("TrackerOtherCode")
            End Select
        Else
            Me.fldStrTrackerLocation = Space(0)
        End If

        dtaAdapter = Nothing
        dtaTracker = Nothing
    End Sub

    ''' <summary>
    ''' Turns a contract code into an ID within the current system. It attaches cnLocal directly
    ''' instead of going through SQLConnection, so the connection must already be open.
    ''' ExecuteScalar returns Nothing when no row matches, which causes one retry with UNKNOWN; if
    ''' that also finds nothing, converting Nothing to the Integer field stores 0.
    ''' </summary>
    Public Sub GetContractID(ByVal value As String)
        Dim obj As Object

        Me.cmdContract.Connection = Me.cnLocal
        Me.cmdContract.Transaction = Me.tranSQL

        Me.cmdContract.Parameters.Item("@SystemID").Value = Me.SystemID
        Me.cmdContract.Parameters.Item("@ContractCode").Value = value

        obj = cmdContract.ExecuteScalar

        If Not IsNothing(obj) Then
            Me.intContractID = obj
        Else
            Me.cmdContract.Parameters.Item("@ContractCode").Value = "UNKNOWN"

            obj = cmdContract.ExecuteScalar

            Me.intContractID = obj
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as GetContractID, with the same open-connection precondition. The vendor query
    ''' has no SystemID filter, so a vendor code is resolved across all systems.
    ''' </summary>
    Public Sub GetVendorID(ByVal value As String)
        Dim obj As Object

        Me.cmdVendor.Connection = Me.cnLocal
        Me.cmdVendor.Transaction = Me.tranSQL

        Me.cmdVendor.Parameters.Item("@VendorCode").Value = value

        obj = cmdVendor.ExecuteScalar

        If Not IsNothing(obj) Then
            Me.intVendorID = obj
        Else
            Me.cmdVendor.Parameters.Item("@VendorCode").Value = "UNKNOWN"

            obj = cmdVendor.ExecuteScalar

            Me.intVendorID = obj
        End If

    End Sub
    ''' <summary>
    ''' Must run before GetMeterReading or any lookup. Those set parameters by name through
    ''' Parameters.Item, which raises an exception for a name that was never added. Each Create
    ''' method appends new parameter objects every time it runs.
    ''' </summary>
    Public Sub InitializeClass()

        ' CreateUnitSQL builds three commands at once: by unit ID, by unit code and by fuel card.
        Me.CreateUnitSQL()

        Me.CreateOpenSQL()
        Me.CreatePostedSQL()
        Me.CreateTankSQL()
        
        Me.CreateTankCodeSQL()
        Me.CreateTypeFluidSQL()
        Me.CreateTypeFluidCode()
        Me.CreateTrackerSQL()
        Me.CreateGetContractID()
        Me.CreateGetVendorID()
    End Sub
    ''' <summary>
    ''' ExecuteScalar on this query yields the first column of the first row, or Nothing when the
    ''' code is not found within the system.
    ''' </summary>
    Private Sub CreateGetContractID()
        With Me.cmdContract
            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "SELECT ContractID From ContractCodeTable " & _
            "Where (ContractCode = @ContractCode) AND (SystemID = @SystemID);"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@ContractCode", SqlDbType.VarChar, 30, "ContractCode"))
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            End With

        End With
    End Sub
    ''' <summary>
    ''' Only the vendor code is matched; unlike the contract query there is no system filter.
    ''' </summary>
    Private Sub CreateGetVendorID()
        With Me.cmdVendor
            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "SELECT VendorID From VendorCodeTable " & _
            "Where (VendorCode = @VendorCode);"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@VendorCode", SqlDbType.VarChar, 30, "VendorCode"))
            End With

        End With
    End Sub
    ''' <summary>
    ''' The three unit queries share one column list and join set and differ only in the WHERE key.
    ''' A column added to one must go into all three for GetUnit, GetUnitCode and GetFuelCard to
    ''' keep reading the same fields. Only the by-ID query also selects SystemID.
    ''' </summary>
    Private Sub CreateUnitSQL()

        With Me.cmdUnit

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "SELECT UnitMasterTable.UnitID, " & _
            "UnitMasterTable.SystemID, " & _
            "UnitMasterTable.UnitCode, " & _
            "UnitMasterTable.DepartmentID, " & _
            "DepartmentCodeTable.DepartmentCode, " & _
            "UnitMasterTable.EmployeeID, " & _
            "EmployeeMasterTable.EmployeeCode, " & _
            "UnitMasterTable.TaxID, " & _
            "TaxCodeTable.TaxCode, " & _
            "UnitMasterTable.OnOffRoadUse, " & _
            "UnitMasterTable.FuelCard, " & _
            "UnitMasterTable.FuelTaxReport, " & _
            "UnitMasterTable.PrimaryMeter, " & _
            "UnitMasterTable.OdometerID, " & _
            "UnitMasterTable.LastOdometer, " & _
            "UnitMasterTable.HourMeterID, " & _
            "UnitMasterTable.LastHourMeter, " & _
            "UnitMasterTable.FuelMeterID, " & _
            "UnitMasterTable.LastFuelMeter, " & _
            "UnitMasterTable.OtherMeterID, " & _
            "UnitMasterTable.LastOtherMeter, " & _
            "UnitMasterTable.TypeFluidID, " & _
            "UnitMasterTable.ContractID, " & _
            "ContractCodeTable.ContractCode, " & _
            "TypeFluidCodeTable.TypeFluidCode " & _
            "FROM UnitMasterTable INNER JOIN " & _
            "DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & _
            "EmployeeMasterTable ON UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & _
            "TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID INNER JOIN " & _
            "TypeFluidCodeTable ON UnitMasterTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN " & _
            "ContractCodeTable ON UnitMasterTable.ContractID = ContractCodeTable.ContractID " & _
            "WHERE UnitMasterTable.SystemID = @SystemID " & _
            "AND UnitMasterTable.UnitID = @UnitID;"

            ' The source-column name given to each parameter is used only when an adapter updates
            ' rows. These commands only select, so only the parameter name, type and size matter.
            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            End With

        End With

        With Me.cmdUnitCode

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "SELECT UnitMasterTable.UnitID, " & _
            "UnitMasterTable.UnitCode, " & _
            "UnitMasterTable.DepartmentID, " & _
            "DepartmentCodeTable.DepartmentCode, " & _
            "UnitMasterTable.EmployeeID, " & _
            "EmployeeMasterTable.EmployeeCode, " & _
            "UnitMasterTable.TaxID, " & _
            "TaxCodeTable.TaxCode, " & _
            "UnitMasterTable.OnOffRoadUse, " & _
            "UnitMasterTable.FuelCard, " & _
            "UnitMasterTable.FuelTaxReport, " & _
            "UnitMasterTable.PrimaryMeter, " & _
            "UnitMasterTable.OdometerID, " & _
            "UnitMasterTable.LastOdometer, " & _
            "UnitMasterTable.HourMeterID, " & _
            "UnitMasterTable.LastHourMeter, " & _
            "UnitMasterTable.FuelMeterID, " & _
            "UnitMasterTable.LastFuelMeter, " & _
            "UnitMasterTable.OtherMeterID, " & _
            "UnitMasterTable.LastOtherMeter, " & _
            "UnitMasterTable.TypeFluidID, " & _
            "UnitMasterTable.ContractID, " & _
            "ContractCodeTable.ContractCode, " & _
            "TypeFluidCodeTable.TypeFluidCode " & _
            "FROM UnitMasterTable INNER JOIN " & _
            "DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & _
            "EmployeeMasterTable ON UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & _
            "TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID INNER JOIN " & _
            "TypeFluidCodeTable ON UnitMasterTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN " & _
            "ContractCodeTable ON UnitMasterTable.ContractID = ContractCodeTable.ContractID " & _
            "WHERE UnitMasterTable.SystemID = @SystemID " & _
            "AND UnitMasterTable.UnitCode = @UnitCode ;"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@UnitCode", SqlDbType.VarChar, 12, "UnitCode"))
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            End With

        End With

        With Me.cmdFuelCard

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "SELECT UnitMasterTable.UnitID, " & _
            "UnitMasterTable.UnitCode, " & _
            "UnitMasterTable.DepartmentID, " & _
            "DepartmentCodeTable.DepartmentCode, " & _
            "UnitMasterTable.EmployeeID, " & _
            "EmployeeMasterTable.EmployeeCode, " & _
            "UnitMasterTable.TaxID, " & _
            "TaxCodeTable.TaxCode, " & _
            "UnitMasterTable.OnOffRoadUse, " & _
            "UnitMasterTable.FuelCard, " & _
            "UnitMasterTable.FuelTaxReport, " & _
            "UnitMasterTable.PrimaryMeter, " & _
            "UnitMasterTable.OdometerID, " & _
            "UnitMasterTable.LastOdometer, " & _
            "UnitMasterTable.HourMeterID, " & _
            "UnitMasterTable.LastHourMeter, " & _
            "UnitMasterTable.FuelMeterID, " & _
            "UnitMasterTable.LastFuelMeter, " & _
            "UnitMasterTable.OtherMeterID, " & _
            "UnitMasterTable.LastOtherMeter, " & _
            "UnitMasterTable.TypeFluidID, " & _
            "UnitMasterTable.ContractID, " & _
            "ContractCodeTable.ContractCode, " & _
            "TypeFluidCodeTable.TypeFluidCode " & _
            "FROM UnitMasterTable INNER JOIN " & _
            "DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & _
            "EmployeeMasterTable ON UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & _
            "TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID INNER JOIN " & _
            "TypeFluidCodeTable ON UnitMasterTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN " & _
            "ContractCodeTable ON UnitMasterTable.ContractID = ContractCodeTable.ContractID " & _
            "WHERE UnitMasterTable.SystemID = @SystemID " & _
            "AND UnitMasterTable.FuelCard = @FuelCard;"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@FuelCard", SqlDbType.VarChar, 15, "FuelCard"))
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            End With

        End With
    End Sub
    ''' <summary>
    ''' Builds the query for the highest unposted reading of one unit and meter that is dated on or
    ''' before the reading date and not above the new reading, with the ticket being saved left out.
    ''' The result is therefore the largest earlier value the new reading can be measured from.
    ''' </summary>
    Private Sub CreateOpenSQL()

        With cmdNewOpenReading

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "Select Max(NewReading) FROM FluidTicketEntryTable WHERE " & _
            "FluidTicketEntryTable.SystemID = @SystemID AND " & _
            "FluidTicketEntryTable.TicketID <> @TicketID AND " & _
            "FluidTicketEntryTable.UnitID = @UnitID AND " & _
            "FluidTicketEntryTable.ReadingDate <= @ReadingDate AND " & _
            "FluidTicketEntryTable.MeterType = @MeterType AND " & _
            "FluidTicketEntryTable.MeterNumber = @MeterNumber And " & _
            "FluidTicketEntryTable.NewReading  <= @NewReading;"

            ' SqlClient binds parameters by name, so this order need not match the SQL text.
            ' @NewReading is typed Money, so the Single passed in is sent as money. @MeterType is
            ' NVarChar 12, which fits OTHER METER, the longest type GetMeterReading checks, at 11
            ' characters.
            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New System.Data.SqlClient.SqlParameter("@TicketID", SqlDbType.Int, 4, "TicketID"))
                .Add(New System.Data.SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
                .Add(New System.Data.SqlClient.SqlParameter("@ReadingDate", SqlDbType.DateTime, 8, "ReadingDate"))
                .Add(New System.Data.SqlClient.SqlParameter("@MeterNumber", SqlDbType.Int, 4, "MeterNumber"))
                .Add(New System.Data.SqlClient.SqlParameter("@MeterType", SqlDbType.NVarChar, 12, "MeterType"))
                .Add(New System.Data.SqlClient.SqlParameter("@NewReading", SqlDbType.Money, 8, "NewReading"))
            End With
        End With

    End Sub
    Private Sub CreatePostedSQL()

        With cmdNewPostedReading

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "Select Max(NewReading) FROM PostedFluidTicketTable WHERE " & _
            "PostedFluidTicketTable.SystemID = @SystemID AND " & _
            "PostedFluidTicketTable.UnitID = @UnitID AND " & _
            "PostedFluidTicketTable.ReadingDate <= @ReadingDate AND " & _
            "PostedFluidTicketTable.MeterType = @MeterType AND " & _
            "PostedFluidTicketTable.MeterNumber = @MeterNumber And " & _
            "PostedFluidTicketTable.NewReading  <= @NewReading;"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New System.Data.SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
                .Add(New System.Data.SqlClient.SqlParameter("@ReadingDate", SqlDbType.DateTime, 8, "ReadingDate"))
                .Add(New System.Data.SqlClient.SqlParameter("@MeterNumber", SqlDbType.Int, 4, "MeterNumber"))
                .Add(New System.Data.SqlClient.SqlParameter("@MeterType", SqlDbType.NVarChar, 12, "MeterType"))
                .Add(New System.Data.SqlClient.SqlParameter("@NewReading", SqlDbType.Money, 8, "NewReading"))
            End With

        End With

    End Sub
    ''' <summary>
    ''' Selects a tank with its fluid type and inventory record. GetTank stores only TankID,
    ''' TypeFluidID, TypeFluidCode, FluidCategory and PartCost from the result.
    ''' </summary>
    Private Sub CreateTankSQL()

        With Me.cmdTank

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut


            .CommandText = "SELECT TankCodeTable.TankID, " & _
            "TankCodeTable.SystemID, " & _
            "TankCodeTable.TankCode, " & _
            "TankCodeTable.Active, " & _
            "TankCodeTable.TypeFluidID, " & _
            "TankCodeTable.InventoryID, " & _
            "TypeFluidCodeTable.TypeFluidCode, " & _
            "TypeFluidCodeTable.FluidCategory, " & _
            "TypeFluidCodeTable.UnitOfMeasure, " & _
            "InventoryMasterTable.PartID, " & _
            "InventoryMasterTable.LocationID, " & _
            "InventoryMasterTable.QtyOnHand, " & _
            "InventoryMasterTable.PartCost, " & _
            "LocationCodeTable.LocationCode, " & _
            "PartCodeTable.PartCode, " & _
            "PartCodeTable.Description " & _
            "FROM TankCodeTable INNER JOIN " & _
            "TypeFluidCodeTable ON TankCodeTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN " & _
            "InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
            "LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
            "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
            "Where TankCodeTable.SystemID  = @SystemID " & _
            "AND TankCodeTable.TankID = @TankID;"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New System.Data.SqlClient.SqlParameter("@TankID", SqlDbType.Int, 4, "TankID"))
            End With

        End With

    End Sub
    ''' <summary>
    ''' Identical to the tank-by-ID query except for the TankCode filter, so the two must change
    ''' together for GetTank and GetTankCode to read the same columns. GetTank's fallback also runs
    ''' this command.
    ''' </summary>
    Private Sub CreateTankCodeSQL()

        With Me.cmdTankCode

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut


            .CommandText = "SELECT TankCodeTable.TankID, " & _
            "TankCodeTable.SystemID, " & _
            "TankCodeTable.TankCode, " & _
            "TankCodeTable.Active, " & _
            "TankCodeTable.TypeFluidID, " & _
            "TankCodeTable.InventoryID, " & _
            "TypeFluidCodeTable.TypeFluidCode, " & _
            "TypeFluidCodeTable.FluidCategory, " & _
            "TypeFluidCodeTable.UnitOfMeasure, " & _
            "InventoryMasterTable.PartID, " & _
            "InventoryMasterTable.LocationID, " & _
            "InventoryMasterTable.QtyOnHand, " & _
            "InventoryMasterTable.PartCost, " & _
            "LocationCodeTable.LocationCode, " & _
            "PartCodeTable.PartCode, " & _
            "PartCodeTable.Description " & _
            "FROM TankCodeTable INNER JOIN " & _
            "TypeFluidCodeTable ON TankCodeTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN " & _
            "InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
            "LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
            "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
            "Where TankCodeTable.SystemID  = @SystemID " & _
            "AND TankCodeTable.TankCode = @TankCode;"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New System.Data.SqlClient.SqlParameter("@TankCode", SqlDbType.NVarChar, 30, "TankCode"))
            End With

        End With

    End Sub
    ''' <summary>
    ''' Callers rely on TypeFluidCodeTable containing FluidCategory and UnitOfMeasure, since SELECT
    ''' * names no columns.
    ''' </summary>
    Private Sub CreateTypeFluidSQL()

        With Me.cmdTypeFluid

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "SELECT * From TypeFluidCodeTable " & _
            "Where TypeFluidID = @TypeFluidID;"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@TypeFluidID", SqlDbType.Int, 4, "TypeFluidID"))
            End With

        End With

    End Sub
    ''' <summary>
    ''' Also relies on TypeFluidID and TypeFluidCode being present, since GetTypeFluidCode copies
    ''' them into fields.
    ''' </summary>
    Private Sub CreateTypeFluidCode()

        With Me.cmdTypeFluidCode

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "SELECT * From TypeFluidCodeTable " & _
            "Where TypeFluidCode = @TypeFluidCode;"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@TypeFluidCode", SqlDbType.NVarChar, 30, "TypeFluidCode"))
            End With

        End With

    End Sub
    ''' <summary>
    ''' Joins the tracker to every kind of place it can point to, so GetTracker can pick one column
    ''' by LocationType without a second query.
    ''' </summary>
    Private Sub CreateTrackerSQL()

        With Me.cmdTracker

            .Connection = Me.cnLocal
            .CommandTimeout = constIntTimeOut

            .CommandText = "SELECT TrackerMasterTable.SystemID, " & _
            "TrackerMasterTable.UnitID, " & _
            "TrackerMasterTable.LocationType, " & _
            "LocationCodeTable.LocationCode, " & _
            "CustomerCodeTable.CustomerCode, " & _
            "JobCodeTable.JobCode, " & _
            "VendorCodeTable.VendorCode, " & _
            "TrackerOtherCodeTable.TrackerOtherCode " & _
            "FROM TrackerMasterTable INNER JOIN " & _
            "CustomerCodeTable ON TrackerMasterTable.CustomerID = CustomerCodeTable.CustomerID INNER JOIN " & _
            "JobCodeTable ON TrackerMasterTable.JobID = JobCodeTable.JobID INNER JOIN " & _
            "LocationCodeTable ON TrackerMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
            "VendorCodeTable ON TrackerMasterTable.VendorID = VendorCodeTable.VendorID INNER JOIN " & _
            "TrackerOtherCodeTable ON TrackerMasterTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID " & _
            "WHERE TrackerMasterTable.UnitID = @UnitID " & _
            "AND TrackerMasterTable.SystemID = @SystemID;"

            With .Parameters
                .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New System.Data.SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            End With

        End With

    End Sub

    '------------------------------------------------------------------------------------------------
    'Get property
    '------------------------------------------------------------------------------------------------
    Public Property SystemID() As Integer
        Get
            Return Me.intSystemID
        End Get
        Set(ByVal Value As Integer)
            ' Takes effect at the next lookup, since each one copies SystemID into its parameters
            ' when it runs.
            Me.intSystemID = Value
        End Set
    End Property
    Public Property SQLConnection() As System.Data.SqlClient.SqlConnection
        Get
            ' The connection is opened only when a connection string has been set and its state is
            ' Closed or Broken; in any other state it is returned as it is. Every lookup except
            ' GetContractID and GetVendorID gets its connection here.
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Broken, ConnectionState.Closed
                        Me.cnLocal.Open()
                End Select
            End If

            Return Me.cnLocal
        End Get

        Set(ByVal Value As System.Data.SqlClient.SqlConnection)
            ' The commands are not updated here; each lookup attaches the current connection when
            ' it runs, so the new one is used from the next call.
            Me.cnLocal = Value
        End Set
    End Property
    Public Property Transaction() As SqlClient.SqlTransaction
        Get
            Return Me.tranSQL
        End Get
        Set(ByVal value As SqlClient.SqlTransaction)
            ' The setter pushes the transaction to both reading commands and cmdUnit at once. The
            ' reading commands get it nowhere else, while the other lookups copy tranSQL at the
            ' start of each call.
            Me.tranSQL = value
            ' SqlClient rejects a command on a connection with a pending local transaction unless
            ' the command carries that transaction, which is why the reading commands must be
            ' given it here.
            Me.cmdNewOpenReading.Transaction = value
            Me.cmdNewPostedReading.Transaction = value
            Me.cmdUnit.Transaction = value
        End Set
    End Property

End Class
