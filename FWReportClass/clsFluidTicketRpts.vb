' Builds fluid-ticket reports on top of clsStandardReport. The constructor registers the report
' types, levels, filters and sort orders in the base collections and sets a default for each.
' Three event handlers answer the base class: GetReport picks the Crystal layout file and title,
' GetSQLCommand writes the query into SQLCommand with readable text in ReportFilterText, and
' FormatSections adjusts sections of the loaded crReport. All three switch on the shared
' TypeReport property, and the builders also read ReportLevel, SortOrder, Filter,
' FirstCode/LastCode, FirstDate/LastDate and SystemID, so those must be set before the base class
' raises the events.
Option Strict Off
Option Explicit On

''' <summary>
''' The string constants below are both the entries placed in the base collections and the Case
''' labels that every handler compares against, so a changed value changes what callers must pass
''' in.
''' </summary>
Public Class clsFluidTicketRpts
    Inherits clsStandardReport

    'Report Types
    Public Const rptTicketEntryList As String = "TICKET ENTRY LIST"
    Public Const rptPostedTicketList As String = "POSTED FLUID TICKET LIST"
    Public Const rptConsumptionReadingDate As String = "FLUID CONSUMPTION - BY READING DATE"
    Public Const rptConsumptionTicketDate As String = "FLUID CONSUMPTION - BY TICKET DATE"
    Public Const rptFuelTaxReport As String = "FUEL TAX REPORT"
    Public Const rptVendorCostReport As String = "VENDOR COST REPORT"
    Public Const rptTankCostReport As String = "TANK COST REPORT"
    Public Const rptContractReport As String = "CONTRACT REPORT"

    'Report Levels          
    Public Const typeSummary As String = "SUMMARY REPORT"
    ''' <summary>
    ''' Only the contract, consumption, fuel tax and vendor selectors and FormatSections read the
    ''' level, and typeStateTotal is acted on only by FuelTaxReport.
    ''' </summary>
    Public Const typeDetail As String = "DETAIL REPORT"
    Public Const typeStandard As String = "STANDARD REPORT"
    Public Const typeStateTotal As String = "STATE TOTALS"

    'Sort Orders
    Public Const sortTicketID As String = "TICKET ID"
    ''' <summary>
    ''' The sort order chooses which column FirstCode and LastCode range over and which ORDER BY is
    ''' appended. A ticket ID sort uses an unquoted numeric range, while the code sorts use quoted,
    ''' escaped ranges.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortDepartmentID As String = "DEPARTMENT CODE"
    Public Const sortEmployeeID As String = "EMPLOYEE CODE"
    Public Const sortVendorID As String = "VENDOR CODE"
    Public Const sortTankCode As String = "TANK CODE"
    Public Const sortContractCode As String = "CONTRACT CODE"
    ''' <summary>
    ''' Fills the base collections that list the choices and sets the defaults: ticket entry list,
    ''' summary level, no filter, ticket ID sort. With that default combination FormatSections
    ''' suppresses section 5 of the ticket list layout.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'add report types supported
        With colTypeReport
            .Add(rptTicketEntryList)
            .Add(rptPostedTicketList)
            .Add(rptConsumptionReadingDate)
            .Add(rptConsumptionTicketDate)
            .Add(rptFuelTaxReport)
            .Add(rptVendorCostReport)
            .Add(rptTankCostReport)
            .Add(rptContractReport)
        End With
        'set default
        TypeReport = rptTicketEntryList

        'add report levels supported
        With colReportLevels
            .Add(typeSummary)
            .Add(typeStandard)
            .Add(typeDetail)
            .Add(typeStateTotal)
        End With
        'set default 
        ReportLevel = typeSummary

        'add Filter supported

        With colFilters
            ' These strings must match the Case labels in the three Filter blocks verbatim; "NO
            ' FILTER" matches none of them, so it adds no category condition.
            .Add("NO FILTER")
            .Add("FUEL")
            .Add("MOTOR OIL")
            .Add("HYDRAULIC FLUID")
            .Add("TRANSMISSION FLUID")
            .Add("OTHER FLUID")
            .Add("NONE")
        End With
        'set default
        Filter = "NO FILTER"

        'add sort orders supported
        With colSortOrders
            .Add(sortTicketID)
            .Add(sortUnitID)
            .Add(sortDepartmentID)
            .Add(sortEmployeeID)
        End With
        'set default sort order
        SortOrder = sortTicketID

        'set table name
        TableName = "ROHeaderTable"

    End Sub

    ''' <summary>
    ''' Doubles each single quote so a code can sit inside a quoted SQL literal; for example A'B
    ''' becomes A''B, which the server reads back as A'B. The numeric ticket ranges and the dates
    ''' are concatenated without passing through it.
    ''' </summary>
    Private Function SQLText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Raised by the base class to set ReportName and ReportTitle. Both consumption types share one
    ''' selector, and a type not listed here leaves both properties as they were.
    ''' </summary>
    Private Sub clsFluidTicketRpts_GetReport() Handles Me.GetReport
        Select Case TypeReport
            Case rptTicketEntryList
                Call TicketEntryList()
            Case rptPostedTicketList
                Call PostedTicketList()
            Case rptConsumptionReadingDate, rptConsumptionTicketDate
                Call ConsumptionReport()
            Case rptFuelTaxReport
                Call FuelTaxReport()
            Case rptVendorCostReport
                Call VendorCostReport()
            Case rptTankCostReport
                Call TankCostReport()
            Case rptContractReport
                Call ContractReport()
        End Select
    End Sub

    ''' <summary>
    ''' The fuel tax report shares ConsumptionReport_SQLCommand, which adds the fuel-tax flag
    ''' condition itself, while its layouts are chosen separately by FuelTaxReport in GetReport.
    ''' </summary>
    Private Sub clsFluidTicketRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Select Case TypeReport
            Case rptTicketEntryList
                Call TicketEntryList_SQLCommand()
            Case rptPostedTicketList
                Call PostedTicketList_SQLCommand()
            Case rptConsumptionReadingDate, rptConsumptionTicketDate, rptFuelTaxReport
                Call ConsumptionReport_SQLCommand()
            Case rptVendorCostReport
                Call VendorCostReport_SQLCommand()
            Case rptTankCostReport
                Call TankCostReport_SQLCommand()
            Case rptContractReport
                Call ContractReport_SQLCommand()
        End Select
    End Sub

    ''' <summary>
    ''' Builds the fuel-only contract query over posted tickets for the contract code range, system
    ''' and reading date range. The detail level returns one row per ticket, and any other level
    ''' returns one row per contract.
    ''' </summary>
    Private Sub ContractReport_SQLCommand()
        Dim sWhere As String = Space(0)
        Dim dblTotalYears As Single

        ' Counts the days inclusively and turns them into years. For example, Jan 1 to Dec 31 of a
        ' non-leap year gives 364 + 1 = 365 days, so 1.0; Jan 1 to Mar 31 of a non-leap year gives
        ' 90 / 365, about 0.2466. The Double result is narrowed to Single, which Option Strict Off
        ' allows.
        dblTotalYears = (DateDiff(DateInterval.Day, FirstDate, LastDate) + 1) / 365

        ' Only typeDetail gets per-ticket rows. Every other level runs a three-statement batch: it
        ' sums Quantity and ReadingChange per contract into the session temp table #WorkingData,
        ' joins those sums back to ContractCodeTable to scale Allocation by dblTotalYears, and
        ' then drops the table. The batch's rows come from the second SELECT.
        If Me.ReportLevel = typeDetail Then
            ' Per-ticket rows carry the contract Allocation unscaled. They are ordered by contract
            ' code, then reading date, then unit code, so the layout can group them by contract.
            sWhere = "SELECT PostedFluidTicketTable.TicketID, PostedFluidTicketTable.UnitID, " & _
                    "PostedFluidTicketTable.ReadingDate, PostedFluidTicketTable.ContractID, " & _
                    "PostedFluidTicketTable.Quantity, PostedFluidTicketTable.NewReading, " & _
                    "PostedFluidTicketTable.LastReading, PostedFluidTicketTable.ReadingChange, " & _
                    "UnitMasterTable.UnitCode, ContractCodeTable.ContractCode, ContractCodeTable.Allocation " & _
                    "FROM PostedFluidTicketTable INNER JOIN UnitMasterTable " & _
                    "ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "Inner Join ContractCodeTable On PostedFluidTicketTable.ContractID = ContractCodeTable.ContractID " & _
                    "Where (ContractCodeTable.ContractCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "') " & _
                    "AND (PostedFluidTicketTable.SystemID = " & CStr(Me.SystemID) & ") " & _
                    "AND  (PostedFluidTicketTable.ReadingDate Between " & _
                    "'" & FirstDate & "' AND '" & LastDate & "') " & _
                    "AND (PostedFluidTicketTable.FluidCategory = '" & "FUEL" & "') " & _
                    "Order By ContractCodeTable.ContractCode, ReadingDate, UnitCode"
        Else
            'get the tmp table with the data in it
            'then do the group by
            sWhere = "SELECT PostedFluidTicketTable.ContractID, " & _
                        "ContractCodeTable.ContractCode, " & _
                        "Sum(PostedFluidTicketTable.Quantity) AS Qty, " & _
                        "Sum(PostedFluidTicketTable.ReadingChange) As Miles " & _
                    "Into #WorkingData " & _
                    "FROM PostedFluidTicketTable Inner Join ContractCodeTable " & _
                    "On PostedFluidTicketTable.ContractID = ContractCodeTable.ContractID " & _
                    "Where (ContractCodeTable.ContractCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "') " & _
                    "AND (PostedFluidTicketTable.SystemID = " & CStr(Me.SystemID) & ") " & _
                    "AND (PostedFluidTicketTable.ReadingDate Between " & _
                    "'" & FirstDate & "' AND '" & LastDate & "') " & _
                    "AND (PostedFluidTicketTable.FluidCategory = '" & "FUEL" & "') " & _
                    "Group By PostedFluidTicketTable.ContractID, ContractCodeTable.ContractCode " & _
                    "Order By ContractCodeTable.ContractCode; " & _
                "Select #WorkingData.*, ContractCodeTable.ContractCode, " & _
                    "ContractCodeTable.Allocation * " & dblTotalYears.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AS Allocation " & _
                    "From #WorkingData " & _
                    "Inner Join ContractCodeTable On #WorkingData.ContractID = ContractCodeTable.ContractID " & _
                    "Order By ContractCodeTable.ContractCode; " & _
                "Drop Table #WorkingData"
        End If

        ' Filter is never consulted for this report, because both queries fix the category to
        ' FUEL, so the filter text always says so.
        Me.ReportFilterText = "FLUID CATEGORY = FUEL"
        Me.SQLCommand = sWhere

    End Sub
    ''' <summary>
    ''' Lists unposted tickets from FluidTicketEntryTable joined to their unit, fluid type,
    ''' department, employee, tax, tank and vendor codes. Because these are INNER JOINs, a ticket
    ''' whose ID has no match in any of those tables is left out.
    ''' </summary>
    Private Sub TicketEntryList_SQLCommand()
        Dim sWhere As String = Space(0)
        Dim sOrderBy As String

        sWhere = "SELECT FluidTicketEntryTable.*, UnitMasterTable.UnitCode, " & _
                "TypeFluidCodeTable.TypeFluidCode, " & _
                "DepartmentCodeTable.DepartmentCode, " & _
                "EmployeeMasterTable.EmployeeCode, " & _
                "TaxCodeTable.TaxCode, " & _
                "VendorCodeTable.VendorCode, " & _
                "TankCodeTable.TankCode FROM FluidTicketEntryTable " & _
                    "INNER JOIN UnitMasterTable ON FluidTicketEntryTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN TypeFluidCodeTable ON FluidTicketEntryTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID  " & _
                    "INNER JOIN DepartmentCodeTable ON FluidTicketEntryTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                    "INNER JOIN EmployeeMasterTable ON FluidTicketEntryTable.EmployeeID = EmployeeMasterTable.EmployeeID  " & _
                    "INNER JOIN TaxCodeTable ON  FluidTicketEntryTable.TaxID = TaxCodeTable.TaxID " & _
                    "INNER JOIN TankCodeTable ON FluidTicketEntryTable.TankID = TankCodeTable.TankID " & _
                    "INNER JOIN VendorCodeTable ON FluidTicketEntryTable.VendorID = VendorCodeTable.VendorID "

        ' The system condition comes first so every later clause can start with AND.
        sWhere = sWhere & " WHERE (FluidTicketEntryTable.SystemID = " & CStr(Me.SystemID) & ") "

        Select Case SortOrder
            Case sortTicketID
                'validate the numeric values
                If Not IsNumeric(FirstCode) Then FirstCode = "0"
                ' A blank or non-numeric bound is replaced with an open end, for example ""
                ' becomes 0, and the replacement is written back into FirstCode and LastCode, so
                ' later readers of those properties see the new values.
                If Not IsNumeric(LastCode) Then LastCode = "999999999"

                ' The bounds are numeric after the checks above, so they go into the SQL unquoted.
                sWhere = sWhere & " AND FluidTicketEntryTable.TicketID Between " & FirstCode & " AND " & LastCode
            Case sortUnitID
                ' For sort orders other than ticket ID and unit ID, no code range is applied here.
                sWhere = sWhere & " AND UnitMasterTable.UnitCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
        End Select

        ' Dates are turned into text by Visual Basic's implicit Date-to-String conversion and
        ' quoted; the displayed filter text uses short date strings instead.
        sWhere = sWhere & " AND FluidTicketEntryTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "' "
        Me.ReportFilterText = "READING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

        ' "NO FILTER" matches no case, so every fluid category is included and the filter text
        ' stays as the date range alone. Each matching case adds one category condition and
        ' appends its description to the filter text after a space.
        Select Case Filter
            Case "DIFFERENTIAL FLUID"
                sWhere = sWhere & " AND FluidTicketEntryTable.FluidCategory = '" & "DIFFERENTIAL FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = DIFFERENTIAL FLUID"
            Case "FUEL"
                sWhere = sWhere & " AND FluidTicketEntryTable.FluidCategory = '" & "FUEL" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = FUEL"
            Case "HYDRAULIC FLUID"
                sWhere = sWhere & " AND FluidTicketEntryTable.FluidCategory = '" & "HYDRAULIC FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = HYDRAULIC FLUID"
            Case "MOTOR OIL"
                sWhere = sWhere & " AND FluidTicketEntryTable.FluidCategory = '" & "MOTOR OIL" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = MOTOR OIL"
            Case "NONE"
                sWhere = sWhere & " AND FluidTicketEntryTable.FluidCategory = '" & "NONE" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = NONE"
            Case "OTHER FLUID"
                sWhere = sWhere & " AND FluidTicketEntryTable.FluidCategory = '" & "OTHER FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = OTHER FLUID"
            Case "TRANSMISSION FLUID"
                sWhere = sWhere & " AND FluidTicketEntryTable.FluidCategory = '" & "TRANSMISSION FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = TRANSMISSION FLUID"
        End Select

        ' For any sort order other than these two, sOrderBy stays Nothing, which concatenates as
        ' an empty string, so no ORDER BY is sent.
        Select Case SortOrder
            Case sortTicketID
                sOrderBy = " ORDER BY FluidTicketEntryTable.TicketID"
            Case sortUnitID
                sOrderBy = " ORDER BY UnitMasterTable.UnitCode, FluidTicketEntryTable.TicketID"
        End Select

        sWhere = sWhere & sOrderBy

        Me.SQLCommand = sWhere

    End Sub

    ''' <summary>
    ''' Same query shape as the entry list, but read from PostedFluidTicketTable.
    ''' </summary>
    Private Sub PostedTicketList_SQLCommand()
        Dim sWhere As String = Space(0)
        Dim sOrderBy As String

        sWhere = "SELECT PostedFluidTicketTable.*, UnitMasterTable.UnitCode, " & _
                "TypeFluidCodeTable.TypeFluidCode, " & _
                "DepartmentCodeTable.DepartmentCode, " & _
                "EmployeeMasterTable.EmployeeCode, " & _
                "TaxCodeTable.TaxCode, " & _
                "VendorCodeTable.VendorCode, " & _
                "TankCodeTable.TankCode FROM PostedFluidTicketTable " & _
                    "INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN TypeFluidCodeTable ON PostedFluidTicketTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID  " & _
                    "INNER JOIN DepartmentCodeTable ON PostedFluidTicketTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                    "INNER JOIN EmployeeMasterTable ON PostedFluidTicketTable.EmployeeID = EmployeeMasterTable.EmployeeID  " & _
                    "INNER JOIN TaxCodeTable ON  PostedFluidTicketTable.TaxID = TaxCodeTable.TaxID " & _
                    "INNER JOIN TankCodeTable ON PostedFluidTicketTable.TankID = TankCodeTable.TankID " & _
                    "INNER JOIN VendorCodeTable ON PostedFluidTicketTable.VendorID = VendorCodeTable.VendorID "

        sWhere = sWhere & " WHERE (PostedFluidTicketTable.SystemID = " & CStr(Me.SystemID) & ") "

        Select Case SortOrder
            Case sortTicketID
                'validate the numeric values
                If Not IsNumeric(FirstCode) Then FirstCode = "0"
                If Not IsNumeric(LastCode) Then LastCode = "999999999"

                sWhere = sWhere & " AND PostedFluidTicketTable.TicketID Between " & FirstCode & " AND " & LastCode
            ' Unlike the entry list, every non-ticket sort order here ranges FirstCode and
            ' LastCode over the unit code.
            Case Else
                sWhere = sWhere & " AND UnitMasterTable.UnitCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
        End Select

        sWhere = sWhere & " AND PostedFluidTicketTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "' "
        Me.ReportFilterText = "READING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

        Select Case Filter
            Case "DIFFERENTIAL FLUID"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "DIFFERENTIAL FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = DIFFERENTIAL FLUID"
            Case "FUEL"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "FUEL" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = FUEL"
            Case "HYDRAULIC FLUID"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "HYDRAULIC FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = HYDRAULIC FLUID"
            Case "MOTOR OIL"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "MOTOR OIL" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = MOTOR OIL"
            Case "NONE"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "NONE" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = NONE"
            Case "OTHER FLUID"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "OTHER FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = OTHER FLUID"
            Case "TRANSMISSION FLUID"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "TRANSMISSION FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = TRANSMISSION FLUID"
        End Select

        ' Only ticket ID and unit ID sorts add an ORDER BY; department and employee sorts get
        ' none.
        Select Case SortOrder
            Case sortTicketID
                sOrderBy = " ORDER BY PostedFluidTicketTable.TicketID"
            Case sortUnitID
                sOrderBy = " ORDER BY UnitMasterTable.UnitCode, PostedFluidTicketTable.TicketID"
        End Select

        sWhere = sWhere & sOrderBy

        Me.SQLCommand = sWhere


    End Sub

    ''' <summary>
    ''' Serves both consumption types and the fuel tax report from posted tickets. It lists explicit
    ''' columns and leaves out the vendor and tank joins, so tickets are not dropped for lacking
    ''' those codes.
    ''' </summary>
    Private Sub ConsumptionReport_SQLCommand()
        Dim sWhere As String = Space(0)
        Dim sOrderBy As String

        sWhere = "SELECT PostedFluidTicketTable.SystemID, " & _
                "PostedFluidTicketTable.TicketID, " & _
                "PostedFluidTicketTable.PumpTransactionNo, " & _
                "PostedFluidTicketTable.UnitID, " & _
                "PostedFluidTicketTable.ReadingDate, " & _
                "PostedFluidTicketTable.TicketDate, " & _
                "PostedFluidTicketTable.FluidCategory, " & _
                "PostedFluidTicketTable.OnOffRoadUse, " & _
                "PostedFluidTicketTable.FuelTaxReport, " & _
                "PostedFluidTicketTable.CostPerUnit, " & _
                "PostedFluidTicketTable.TotalCost, " & _
                "PostedFluidTicketTable.Quantity, " & _
                "PostedFluidTicketTable.FluidUnitOfMeasure, " & _
                "PostedFluidTicketTable.CostPerUnitEntered, " & _
                "PostedFluidTicketTable.MeterReading, " & _
                "PostedFluidTicketTable.MeterType, " & _
                "PostedFluidTicketTable.MeterNumber, " & _
                "PostedFluidTicketTable.NewReading, " & _
                "PostedFluidTicketTable.LastReading, " & _
                "PostedFluidTicketTable.ReadingChange, " & _
                "UnitMasterTable.UnitCode, " & _
                "TypeFluidCodeTable.TypeFluidCode, " & _
                "DepartmentCodeTable.DepartmentCode, " & _
                "EmployeeMasterTable.EmployeeCode, " & _
                "TaxCodeTable.TaxCode " & _
                "FROM PostedFluidTicketTable " & _
                    "INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN TypeFluidCodeTable ON PostedFluidTicketTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID  " & _
                    "INNER JOIN DepartmentCodeTable ON PostedFluidTicketTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                    "INNER JOIN EmployeeMasterTable ON PostedFluidTicketTable.EmployeeID = EmployeeMasterTable.EmployeeID  " & _
                    "INNER JOIN TaxCodeTable ON  PostedFluidTicketTable.TaxID = TaxCodeTable.TaxID  "

        sWhere = sWhere & " WHERE (PostedFluidTicketTable.SystemID = " & CStr(Me.SystemID) & ") "

        ' The default ticket ID sort matches no case here, so no code range is applied and every
        ' code in the system and date range is included.
        Select Case SortOrder
            Case sortUnitID
                sWhere = sWhere & " AND UnitMasterTable.UnitCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
            Case sortDepartmentID
                sWhere = sWhere & " AND DepartmentCodeTable.DepartmentCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
            Case sortEmployeeID
                sWhere = sWhere & " AND EmployeeMasterTable.EmployeeCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
        End Select

        ' The report type picks the date column: ticket date for the ticket-date variant, reading
        ' date otherwise. The fuel tax report also requires the FuelTaxReport flag to equal 1, and
        ' its filter text reads the same as the reading-date variant.
        Select Case TypeReport
            Case rptConsumptionReadingDate
                sWhere = sWhere & " AND PostedFluidTicketTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "' "
                Me.ReportFilterText = "READING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
            Case rptConsumptionTicketDate
                sWhere = sWhere & " AND PostedFluidTicketTable.TicketDate Between '" & FirstDate & "' AND '" & LastDate & "' "
                Me.ReportFilterText = "TICKET DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
            Case rptFuelTaxReport
                sWhere = sWhere & " AND PostedFluidTicketTable.FuelTaxReport = 1 "
                sWhere = sWhere & " AND PostedFluidTicketTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "' "
                Me.ReportFilterText = "READING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        End Select

        Select Case Filter
            Case "DIFFERENTIAL FLUID"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "DIFFERENTIAL FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = DIFFERENTIAL FLUID"
            Case "FUEL"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "FUEL" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = FUEL"
            Case "HYDRAULIC FLUID"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "HYDRAULIC FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = HYDRAULIC FLUID"
            Case "MOTOR OIL"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "MOTOR OIL" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = MOTOR OIL"
            Case "NONE"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "NONE" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = NONE"
            Case "OTHER FLUID"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "OTHER FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = OTHER FLUID"
            Case "TRANSMISSION FLUID"
                sWhere = sWhere & " AND PostedFluidTicketTable.FluidCategory = '" & "TRANSMISSION FLUID" & "' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = TRANSMISSION FLUID"
        End Select


        ' A ticket ID sort leaves sOrderBy as Nothing, so no ORDER BY clause is added.
        Select Case SortOrder
            Case sortUnitID
                sOrderBy = " ORDER BY UnitMasterTable.UnitCode, PostedFluidTicketTable.TicketID"
            Case sortDepartmentID
                sOrderBy = " ORDER BY DepartmentCodeTable.DepartmentCode, PostedFluidTicketTable.TicketID"
            Case sortEmployeeID
                sOrderBy = " ORDER BY EmployeeMasterTable.EmployeeCode, PostedFluidTicketTable.TicketID"
        End Select

        sWhere = sWhere & sOrderBy

        Me.SQLCommand = sWhere

    End Sub

    ''' <summary>
    ''' Returns posted tickets in the vendor code and reading date range with unit, fluid type and
    ''' vendor codes. There is no Filter condition and no ORDER BY, and the same query serves both
    ''' levels.
    ''' </summary>
    Private Sub VendorCostReport_SQLCommand()
        Dim sWhere As String = Space(0)

        sWhere = "SELECT PostedFluidTicketTable.SystemID, " & _
                " PostedFluidTicketTable.TicketID, " & _
                " PostedFluidTicketTable.UnitID, " & _
                " PostedFluidTicketTable.OutSidePurchase, " & _
                "PostedFluidTicketTable.ReadingDate, " & _
                " PostedFluidTicketTable.CostPerUnit, " & _
                " PostedFluidTicketTable.TotalCost, " & _
                " PostedFluidTicketTable.Quantity, " & _
                " UnitMasterTable.UnitCode, " & _
                "TypeFluidCodeTable.TypeFluidCode, " & _
                "VendorCodeTable.VendorCode " & _
                " FROM PostedFluidTicketTable " & _
                " INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                " INNER JOIN TypeFluidCodeTable ON PostedFluidTicketTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " & _
                " INNER JOIN VendorCodeTable ON PostedFluidTicketTable.VendorID = VendorCodeTable.VendorID "

        sWhere = sWhere & " WHERE (PostedFluidTicketTable.SystemID = " & CStr(Me.SystemID) & ") " & _
                        "AND (VendorCodeTable.VendorCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "') " & _
                        "AND (PostedFluidTicketTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "')"
        ' Space(0) yields an empty string, so no filter line is shown for this report.
        ReportFilterText = Space(0)
        Me.SQLCommand = sWhere

    End Sub

    ''' <summary>
    ''' Lists tanks in the tank code range with the quantity and part cost of their linked inventory
    ''' item. It is not limited by date, category or sort order.
    ''' </summary>
    Private Sub TankCostReport_SQLCommand()
        Dim sWhere As String = Space(0)

        ' The server computes TotalCost per row; for example, 500 on hand at 2.10 gives 1050.
        sWhere = "SELECT TankCodeTable.SystemID, " & _
                "TankCodeTable.TankCode, " & _
                "TankCodeTable.Active, " & _
                "InventoryMasterTable.QtyOnHand, " & _
                "InventoryMasterTable.PartCost, " & _
                "InventoryMasterTable.QtyOnHand * InventoryMasterTable.PartCost AS TotalCost, " & _
                "TypeFluidCodeTable.TypeFluidCode " & _
                "FROM TankCodeTable INNER JOIN InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID  " & _
                "INNER JOIN TypeFluidCodeTable ON TankCodeTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID "
        sWhere = sWhere & " WHERE (TankCodeTable.SystemID = " & CStr(Me.SystemID) & ") AND (TankCodeTable.TankCode Between '" & SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "') "

        ReportFilterText = Space(0)
        Me.SQLCommand = sWhere

    End Sub

    ''' <summary>
    ''' The detail level gets the per-ticket layout and every other level the summary layout,
    ''' matching the branch taken in ContractReport_SQLCommand.
    ''' </summary>
    Private Sub ContractReport()

        Select Case ReportLevel
            Case typeDetail
                ReportName = "FW000331.rpt"
                ReportTitle = "DETAILED CONTRACT REPORT"
            Case Else
                ReportName = "FW000332.rpt"
                ReportTitle = "SUMMARY CONTRACT REPORT"
        End Select
    End Sub

    ''' <summary>
    ''' Unit ID and ticket ID sorts each get their own layout; any other sort order leaves
    ''' ReportName and ReportTitle as they were.
    ''' </summary>
    Private Sub TicketEntryList()

        Select Case SortOrder
            Case sortTicketID
                ReportName = "FW000172.rpt"
                ReportTitle = "FLUID TICKET ENTRY LIST BY TICKET ID"
            Case sortUnitID
                ReportName = "FW000173.rpt"
                ReportTitle = "FLUID TICKET ENTRY LIST BY UNIT ID"

        End Select
    End Sub
    ''' <summary>
    ''' Reuses the entry list layout files and changes only the title, since both queries return the
    ''' same column shape.
    ''' </summary>
    Private Sub PostedTicketList()

        Select Case SortOrder
            Case sortTicketID
                ReportName = "FW000172.rpt"
                ReportTitle = "POSTED FLUID TICKET ENTRY LIST BY TICKET ID"
            Case sortUnitID
                ReportName = "FW000173.rpt"
                ReportTitle = "POSTED FLUID TICKET ENTRY LIST BY UNIT ID"

        End Select
    End Sub
    ''' <summary>
    ''' Both consumption types share these layouts; only the SQL differs in its date column. A
    ''' combination not listed here, such as the ticket ID sort or the standard or state-totals
    ''' level, leaves the name and title unchanged.
    ''' </summary>
    Private Sub ConsumptionReport()

        Select Case SortOrder
            Case sortUnitID

                Select Case ReportLevel
                    Case typeDetail
                        ReportName = "FW000174.rpt"
                        ReportTitle = "DETAILED FLUID CONSUMPTION REPORT BY UNIT ID"
                    Case typeSummary
                        ReportName = "FW000175.rpt"
                        ReportTitle = "SUMMARY FLUID CONSUMPTION REPORT BY UNIT ID"
                End Select

            Case sortDepartmentID

                Select Case ReportLevel
                    Case typeDetail
                        ReportName = "FW000176.rpt"
                        ReportTitle = "DETAILED FLUID CONSUMPTION REPORT BY DEPARTMENT ID"
                    Case typeSummary
                        ReportName = "FW000177.rpt"
                        ReportTitle = "SUMMARY FLUID CONSUMPTION REPORT BY DEPARTMENT ID"
                End Select

            Case sortEmployeeID


                Select Case ReportLevel
                    Case typeDetail
                        ReportName = "FW000178.rpt"
                        ReportTitle = "DETAILED FLUID CONSUMPTION REPORT BY EMPLOYEE ID"
                    Case typeSummary
                        ReportName = "FW000179.rpt"
                        ReportTitle = "SUMMARY FLUID CONSUMPTION REPORT BY EMPLOYEE ID"
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Layouts are chosen by level first and then by sort order, with unit and department sorts
    ''' only. The standard level and the other sorts leave the name and title unchanged.
    ''' </summary>
    Private Sub FuelTaxReport()

        Select Case ReportLevel
            Case typeSummary

                Select Case SortOrder
                    Case sortUnitID
                        ReportName = "FW000181.rpt"
                        ReportTitle = "SUMMARY FUEL TAX REPORT BY UNIT ID"
                    Case sortDepartmentID
                        ReportName = "FW000184.rpt"
                        ReportTitle = "SUMMARY FUEL TAX REPORT BY DEPARTMENT ID"
                End Select

            Case typeDetail

                Select Case SortOrder
                    Case sortUnitID
                        ReportName = "FW000180.rpt"
                        ReportTitle = "DETAIL FUEL TAX REPORT BY UNIT ID"
                    Case sortDepartmentID
                        ReportName = "FW000183.rpt"
                        ReportTitle = "DETAIL FUEL TAX REPORT BY DEPARTMENT ID"
                End Select

            Case typeStateTotal

                Select Case SortOrder
                    Case sortUnitID
                        ReportName = "FW000182.rpt"
                        ReportTitle = "STATE TOTAL FUEL TAX REPORT BY UNIT ID"
                    Case sortDepartmentID
                        ReportName = "FW000185.rpt"
                        ReportTitle = "STATE TOTAL FUEL TAX REPORT BY DEPARTMENT ID"
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Only the summary level gets the summary layout; standard, detail and state totals all use
    ''' the detail layout.
    ''' </summary>
    Private Sub VendorCostReport()

        Select Case ReportLevel
            Case typeSummary
                ReportName = "FW000187.rpt"
                ReportTitle = "SUMMARY VENDOR COST REPORT"
            Case Else
                ReportName = "FW000186.rpt"
                ReportTitle = "DETAIL VENDOR COST REPORT"
        End Select

    End Sub
    ''' <summary>
    ''' A single layout serves every level and sort, and the title is the report type constant
    ''' itself.
    ''' </summary>
    Private Sub TankCostReport()

        ReportName = "FW000188.rpt"
        ReportTitle = rptTankCostReport
    End Sub


    ''' <summary>
    ''' Runs after the base class has loaded crReport. It fills the date captions on the contract
    ''' layouts and hides Sections(5) of the ticket list layouts at summary level.
    ''' </summary>
    Private Sub clsFluidTicketRpts_FormatSections() Handles Me.FormatSections
        Dim crSection As CRAXDRT.Section
        Dim crReportObject As Object
        Dim sMsg As String = Space(0)

        Select Case TypeReport
            Case rptContractReport
                ' The date captions live in Sections(2) of the contract layouts and are found by
                ' the object names FirstDate and LastDate; objects with other names are left as
                ' designed.
                crSection = crReport.Sections(2)
                ' crReportObject is typed Object, so Name and SetText are late-bound calls, which
                ' Option Strict Off permits.
                For Each crReportObject In crSection.ReportObjects
                    Select Case crReportObject.Name
                        Case "FirstDate"
                            sMsg = "FIRST DATE:  " & FirstDate.ToShortDateString
                            crReportObject.SetText(sMsg.ToUpper)
                        Case "LastDate"
                            sMsg = "LAST DATE:  " & LastDate.ToShortDateString
                            crReportObject.SetText(sMsg.ToUpper)

                    End Select
                Next crReportObject

            Case rptTicketEntryList, rptPostedTicketList
                ' Only the summary level hides Sections(5); every other level prints the layout as
                ' designed.
                If ReportLevel = typeSummary Then
                    crSection = crReport.Sections(5)
                    crSection.Suppress = True
                End If


        End Select

    End Sub

End Class
