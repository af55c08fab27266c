' Builds the SQL and chooses the report template for a family of repair-order reports on top of
' clsStandardReport. The constructor fills the inherited choice lists for report type, level,
' status filter and sort order, and selects a default in each. Three handlers answer base-class
' events, and each reads the current TypeReport, ReportLevel, SortOrder and Filter. GetSQLCommand
' builds a query string from the inherited range, date and SystemID values and stores it in
' SQLCommand. GetReport sets ReportName and ReportTitle, and FormatSections hides sections of one
' template. Both handlers are keyed by the same selections, so a query and its template must agree
' on the columns that pass between them.
Option Strict Off
Option Explicit On

Imports GarroRo.Data
Imports FWShared.Utility

''' <summary>
''' Every value this class reads or writes comes from the base class: TypeReport, ReportLevel,
''' Filter, SortOrder, FirstCode, LastCode, FirstDate, LastDate, SystemID, SQLCommand, ReportName,
''' ReportTitle, ReportFilterText, TableName, crReport and the col* choice lists. The class adds
''' only constants, the handlers and private helpers. Option Strict Off lets the Date values
''' FirstDate and LastDate join strings with &amp; through the language's default Date-to-String
''' conversion. That happens in every date condition below.
''' </summary>
Public Class clsRepairOrderRpts
    Inherits clsStandardReport


    ''' <summary>
    ''' Each report-type constant is both the text stored in colTypeReport and the Case label that
    ''' GetReport and GetSQLCommand match on. Changing the text of one constant therefore changes
    ''' the offered choice and the dispatch together. rptPrintRO and rptSummaryROList are also used
    ''' directly as ReportTitle.
    ''' </summary>
    Public Const rptPrintRO As String = "PRINT REPAIR ORDERS"
    Public Const rptSummaryROList As String = "SUMMARY RO LIST"
    Public Const rptCostList As String = "REPAIR ORDER COST LIST"
    Public Const rptLaborAnalysis As String = "LABOR ANALYSIS REPORT"
    Public Const rptDownTime As String = "DOWN TIME ANALYSIS REPORT"
    Public Const rptOutsideMaintenance As String = "OUTSIDE MAINTENANCE REPORT"
    Public Const rptInsideMaintenance As String = "INSIDE MAINTENANCE REPORT"
    Public Const rptVendorPartsReport As String = "VENDOR PARTS REPORT"

    ''' <summary>
    ''' Only the cost list, labor analysis, down time, outside, inside and vendor parts reports
    ''' branch on ReportLevel. typeStandard has a template only in the cost list and labor analysis
    ''' helpers. In the other level-dependent helpers, a Standard level matches no Case and leaves
    ''' ReportName and ReportTitle unchanged.
    ''' </summary>
    Public Const typeSummary As String = "SUMMARY REPORT"
    Public Const typeDetail As String = "DETAIL REPORT"
    Public Const typeStandard As String = "STANDARD REPORT"

    ''' <summary>
    ''' Sort constants are matched literally in both the query builders and the template helpers,
    ''' and each report honours only some of them. sortVendorCode is read only by the outside
    ''' maintenance query and template. The three two-key sorts (department/class,
    ''' department/location, location/department) are read only by the three cost-list queries and
    ''' their template helpers.
    ''' </summary>
    Public Const sortROHeaderID As String = "RO NUMBER"
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortDepartment As String = "DEPARTMENT CODE"
    Public Const sortLocation As String = "LOCATION CODE"
    Public Const sortAltRONumber As String = "ALT. RO NUMBER"
    Public Const sortDateSched As String = "DATE SCHEDULED"
    Public Const sortEstComplete As String = "ESTIMATED COMPLETION"
    Public Const sortDateComplete As String = "DATE COMPLETE"
    Public Const sortCostCode As String = "COST CODE"
    Public Const sortClassCode As String = "CLASS CODE"
    Public Const sortDepartmentClass As String = "DEPARTMENT/CLASS CODE"
    Public Const sortDepartmentLocation As String = "DEPARTMENT/LOCATION CODE"
    Public Const sortLocationDepartment As String = "LOCATION/DEPARTMENT CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"

    ''' <summary>
    ''' Prepares a new instance so that, without further settings, it describes the print-RO report
    ''' at summary level, sorted by RO number, with no status filter, on the ROHeaderTable table.
    ''' The choice lists are filled here once, and nothing else in the class adds to them.
    ''' </summary>
    Public Sub New()
        ' The language requires the base constructor call to be the first statement. It therefore
        ' runs before any inherited collection or property is touched below.
        MyBase.New()

        'Set Report Types
        With colTypeReport
            ' The order of these Add calls is the order in which the eight report types are held
            ' in colTypeReport.
            .Add(rptPrintRO)
            .Add(rptSummaryROList)
            .Add(rptCostList)
            .Add(rptLaborAnalysis)
            .Add(rptDownTime)
            .Add(rptOutsideMaintenance)
            .Add(rptInsideMaintenance)
            .Add(rptVendorPartsReport)
        End With

        'Set Type Report
        Me.TypeReport = rptPrintRO

        'Set Report Levels to colReportLevels
        With colReportLevels
            ' Three levels are added in the order Summary, Standard, Detail. The default selection
            ' made next is Summary.
            .Add(typeSummary)
            .Add(typeStandard)
            .Add(typeDetail)
        End With

        'Set Report Level
        Me.ReportLevel = typeSummary

        'Set Filters to colFilters
        With colFilters
            ' The query builders match these strings literally in their Select Case Filter blocks,
            ' so OPEN, CLOSED, CANCELLED and SUSPENDED must keep the same spelling there. NO
            ' FILTER has no Case of its own and reaches Case Else. Apart from the print-RO query
            ' sorted by RO number, Case Else still limits DateScheduled to the FirstDate to
            ' LastDate window.
            .Add("NO FILTER")
            .Add("OPEN")
            .Add("CLOSED")
            .Add("CANCELLED")
            .Add("SUSPENDED")
        End With

        'Set Filter
        Me.Filter = "NO FILTER"

        'Set Sort Orders
        With colSortOrders
            ' All fourteen sorts are offered for every report type. Which of them a report
            ' actually honours is decided inside its query builder and its template helper, not
            ' here.
            .Add(sortROHeaderID)
            .Add(sortUnitID)
            .Add(sortDepartment)
            .Add(sortLocation)
            .Add(sortAltRONumber)
            .Add(sortClassCode)
            .Add(sortCostCode)
            .Add(sortDateComplete)
            .Add(sortDateSched)
            .Add(sortEstComplete)
            .Add(sortDepartmentClass)
            .Add(sortDepartmentLocation)
            .Add(sortLocationDepartment)
            .Add(sortVendorCode)
        End With

        'Set SortOrder
        Me.SortOrder = sortROHeaderID

        'Set Main Table to ROHeaderTable
        Me.TableName = "ROHeaderTable"
    End Sub

    ''' <summary>
    ''' Handles the base GetReport event. It only sets ReportName and ReportTitle through the Print*
    ''' helpers and builds no SQL. The cost list is the only type split by ReportLevel at this
    ''' level. The other level-dependent types read ReportLevel inside their own helpers.
    ''' </summary>
    Private Sub clsRepairOrderRpts_GetReport() Handles MyBase.GetReport

        Select Case TypeReport
            Case rptPrintRO
                PrintRepairOrders()
            Case rptSummaryROList
                PrintSummaryLists()
            Case rptCostList
                ' A ReportLevel outside the three level constants matches no Case here, so no
                ' cost-list template is chosen and the earlier ReportName remains.
                Select Case ReportLevel
                    Case typeSummary
                        PrintSummaryROCostLists()
                    Case typeStandard
                        PrintStandardROCostLists()
                    Case typeDetail
                        PrintDetailROCostLists()
                End Select
            Case rptLaborAnalysis
                PrintLaborAnalysisList()
            Case rptDownTime
                PrintDownTimeReport()
            Case rptOutsideMaintenance
                PrintOutsideMaintenanceReport()
            Case rptInsideMaintenance
                PrintInsideMaintenanceReport()
            Case rptVendorPartsReport
                PrintVendorPartsReport()
        End Select
    End Sub

    ''' <summary>
    ''' Handles the base GetSQLCommand event by calling one builder per report type. Each builder
    ''' replaces SQLCommand. All builders except the print-RO one also set ReportFilterText in every
    ''' branch of their Filter block.
    ''' </summary>
    Private Sub clsRepairOrderRpts_GetSQLCommand() Handles MyBase.GetSQLCommand

        Select Case TypeReport
            Case rptPrintRO
                PrintRepairOrder_SQLCommand()
            Case rptSummaryROList
                SummaryROList_SQLCommand()
            Case rptCostList
                Select Case ReportLevel
                    Case typeSummary
                        SummaryROCostList_SQLCommand()
                    ' Standard and Detail cost lists share one query, so any column that either
                    ' template needs must be selected in DetailROCostList_SQLCommand.
                    Case typeStandard, typeDetail
                        DetailROCostList_SQLCommand()
                End Select
            Case rptLaborAnalysis
                LaborCostAnalysis_SQLCommand()
            Case rptDownTime
                DownTime_SQLCommand()
            Case rptOutsideMaintenance
                OutsideMaintenance_SQLCommand()
            Case rptInsideMaintenance
                InsideMaintenance_SQLCommand()
            Case rptVendorPartsReport
                VendorParts_SQLCommand()
        End Select
    End Sub


    ''' <summary>
    ''' Returns one row per detail line, carrying every header and detail field the print-RO
    ''' templates use, including totals computed in SQL. Every join is LEFT OUTER, so an order keeps
    ''' its rows even when its unit, department, employee, tax, location or detail codes are
    ''' missing; those columns come back NULL. Only the RO number, unit, department and location
    ''' sorts are handled. ReportFilterText is not set here, so it keeps whatever value it already
    ''' held.
    ''' </summary>
    Private Sub PrintRepairOrder_SQLCommand()

        Dim strSQL As String = Space(0)

        ' ROTotal and RODetailTotal are computed by the database. For example, labor 120.00 +
        ' parts 45.50 + other 10.00 gives ROTotal 175.50. If any of the three amounts is NULL, the
        ' SQL sum is NULL. LocationCodeTable is joined twice. The plain name is the header's
        ' location, and the alias LocationCodeTable1 is the detail line's repair location,
        ' returned as RepairLocationCode.
        strSQL = "SELECT ROHeaderTable.SystemID, ROHeaderTable.ROHeaderID, ROHeaderTable.UserName, " & _
                        "ROHeaderTable.AlternateRONumber, ROHeaderTable.DateCreated, ROHeaderTable.DateScheduled, " & _
                        "ROHeaderTable.EstimatedCompletion, ROHeaderTable.DateCompleted, ROHeaderTable.DownTime, " & _
                        "ROHeaderTable.Status, ROHeaderTable.UnitID, ROHeaderTable.RENumber, ROHeaderTable.DepartmentID, " & _
                        "ROHeaderTable.LocationID, ROHeaderTable.EmployeeID, ROHeaderTable.TaxID, " & _
                        "ROHeaderTable.HeaderMemo, ROHeaderTable.HourMeter, ROHeaderTable.Odometer, " & _
                        "ROHeaderTable.OtherMeter, ROHeaderTable.Reason, ROHeaderTable.Requestor, " & _
                        "ROHeaderTable.ROLabor, ROHeaderTable.ROParts, ROHeaderTable.ROOther, " & _
                        "ROHeaderTable.ROLabor + ROHeaderTable.ROParts + ROHeaderTable.ROOther AS ROTotal, " & _
                        "UnitMasterTable.UnitCode, UnitMasterTable.VINNumber, UnitMasterTable.CompanyOwned, " & _
                        "CustomerCodeTable.CustomerCode, DepartmentCodeTable.DepartmentCode, " & _
                        "LocationCodeTable.LocationCode, EmployeeMasterTable.EmployeeCode, TaxCodeTable.TaxCode, " & _
                        "RODetailTable.RODetailID, RODetailTable.InsideRepair, " & _
                        "RODetailTable.LocationID AS RepairLocationID, RODetailTable.RepairID, " & _
                        "RODetailTable.AssemblyID, RODetailTable.CostID, RODetailTable.Comment, " & _
                        "RODetailTable.DetailMemo, RODetailTable.RODetailLabor, RODetailTable.RODetailParts, " & _
                        "RODetailTable.RODetailOther, RODetailTable.RODetailLabor + " & _
                        "RODetailTable.RODetailParts + RODetailTable.RODetailOther AS RODetailTotal, " & _
                        "LocationCodeTable1.LocationCode AS RepairLocationCode, RepairCodeTable.RepairCode, " & _
                        "AssemblyCodeTable.AssemblyCode, CostCodeTable.CostCode " & _
                    "FROM ROHeaderTable LEFT OUTER JOIN " & _
                        "RODetailTable ON " & _
                        " RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID LEFT OUTER JOIN " & _
                        "UnitMasterTable ON " & _
                        " ROHeaderTable.UnitID = UnitMasterTable.UnitID LEFT OUTER JOIN " & _
                        "DepartmentCodeTable ON " & _
                        " ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID LEFT OUTER JOIN " & _
                        "EmployeeMasterTable ON " & _
                        " ROHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID LEFT OUTER JOIN " & _
                        "CustomerCodeTable ON " & _
                        " UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID LEFT OUTER JOIN " & _
                        "TaxCodeTable ON " & _
                        " ROHeaderTable.TaxID = TaxCodeTable.TaxID LEFT OUTER JOIN " & _
                        "LocationCodeTable ON " & _
                        " ROHeaderTable.LocationID = LocationCodeTable.LocationID LEFT OUTER JOIN " & _
                        "AssemblyCodeTable " & _
                        " ON AssemblyCodeTable.AssemblyID = RODetailTable.AssemblyID LEFT OUTER JOIN " & _
                        "CostCodeTable ON " & _
                        " RODetailTable.CostID = CostCodeTable.CostID LEFT OUTER JOIN " & _
                        "LocationCodeTable LocationCodeTable1 ON " & _
                        " RODetailTable.LocationID = LocationCodeTable1.LocationID LEFT OUTER JOIN " & _
                        "RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "

        ' Build WHERE clause
        strSQL &= " WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND "

        ' This block appends the range condition right after the trailing AND of the SystemID
        ' clause. The sort that sets the ORDER BY key therefore also picks the column that
        ' FirstCode and LastCode limit.
        Select Case SortOrder

            Case sortROHeaderID
                ' An empty or non-numeric RO bound is widened to the full span and written back to
                ' the inherited FirstCode and LastCode. For example, FirstCode empty with LastCode
                ' "500" gives "Between 0 and 500". FirstCode "12" with LastCode "abc" gives
                ' "Between 12 and 999999999". VB's Or evaluates both tests, and the empty string
                ' already fails IsNumeric on its own.
                If FirstCode = Space(0) Or Not (IsNumeric(FirstCode)) Then
                    FirstCode = "0"
                End If
                If LastCode = Space(0) Or Not (IsNumeric(LastCode)) Then
                    LastCode = "999999999"
                End If
                ' The ID bounds are inserted without quotes because ROHeaderID is compared as a
                ' number here, unlike the code ranges below.
                strSQL &= " (ROHeaderTable.ROHeaderID Between " & FirstCode & " and " & LastCode & ") "
            Case sortUnitID
                ' Text bounds pass through SqlText so that an embedded quote is doubled inside the
                ' literal. Between is inclusive and compares text by the column's ordering. For
                ' example, 'T1' to 'T3' takes 'T1', 'T10' and 'T2' but not 'T4'.
                strSQL &= " (UnitMasterTable.UnitCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "') "
            Case sortDepartment
                strSQL &= " (DepartmentCodeTable.DepartmentCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "') "
            Case sortLocation
                strSQL &= " (LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "') "

        End Select

        ' The CLOSED filter windows DateCompleted. OPEN, CANCELLED and SUSPENDED window
        ' DateScheduled. Each date is quoted text produced by the default Date-to-String
        ' conversion.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND (ROHeaderTable.Status = 'OPEN') "
                strSQL &= " AND (ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "') "
            Case "CLOSED"
                strSQL &= " AND (ROHeaderTable.Status = 'CLOSED') "
                strSQL &= " AND (ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "') "
            Case "CANCELLED"
                strSQL &= " AND (ROHeaderTable.Status = 'CANCELLED') "
                strSQL &= " AND (ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "') "
            Case "SUSPENDED"
                strSQL &= " AND (ROHeaderTable.Status = 'SUSPENDED') "
                strSQL &= " AND (ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "') "
            Case Else
                ' Case Else covers NO FILTER. With the RO-number sort, only the ID range limits
                ' rows, so RO 0 to 999999999 returns every order of the system whatever its dates.
                ' Every other sort still gets the DateScheduled window.
                If SortOrder <> sortROHeaderID Then
                    ' No status/filter has been selected so filter by date.
                    strSQL &= " AND (ROHeaderTable.DateScheduled Between '" & FirstDate & _
                                 "' and '" & LastDate & "') "
                End If

        End Select

        ' Build ORDER BY clause
        Select Case SortOrder

            ' Within one order, lines are ordered by repair location and then by repair code. For
            ' the unit, department and location sorts, that key comes first and the RO ID follows,
            ' so all lines of one order stay together inside each group.
            Case sortROHeaderID
                strSQL &= " Order By ROHeaderTable.ROHeaderID, LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortUnitID
                strSQL &= " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID, " & _
                          "LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortDepartment
                strSQL &= " Order By DepartmentCodeTable.DepartmentCode, ROHeaderTable.ROHeaderID, " & _
                          "LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortLocation
                strSQL &= " Order By LocationCodeTable.LocationCode, ROHeaderTable.ROHeaderID, " & _
                          "LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

        End Select

        ' SQLCommand is the only output of the builder; the query is not executed here.
        SQLCommand = strSQL

    End Sub


    ''' <summary>
    ''' The joins on RODetailTable's codes are LEFT OUTER, so an order with no detail lines still
    ''' gives one row with NULL detail columns. An order whose header code row is missing gives no
    ''' row.
    ''' </summary>
    Private Sub SummaryROList_SQLCommand()

        ' The ten sorts handled here match the ten templates in PrintSummaryLists. The query
        ' returns no cost amounts, but it adds UnitStatusCode and ClassCode from the unit
        ' alongside the header, customer and detail-code fields.
        Dim strSQL As String = Space(0)

        strSQL = "SELECT ROHeaderTable.SystemID, ROHeaderTable.ROHeaderID, ROHeaderTable.AlternateRONumber, " & _
                     "ROHeaderTable.DateScheduled, ROHeaderTable.EstimatedCompletion, " & _
                     "ROHeaderTable.DateCompleted, ROHeaderTable.Status, ROHeaderTable.UnitID, " & _
                     "ROHeaderTable.HourMeter, ROHeaderTable.Odometer, ROHeaderTable.OtherMeter, " & _
                     "ROHeaderTable.Reason, ROHeaderTable.Requestor, UnitMasterTable.UnitCode, " & _
                     "UnitMasterTable.CompanyOwned, UnitStatusCodeTable.UnitStatusCode, " & _
                     "CustomerCodeTable.CustomerCode, DepartmentCodeTable.DepartmentCode, " & _
                     "LocationCodeTable.LocationCode, EmployeeMasterTable.EmployeeCode, " & _
                     "TaxCodeTable.TaxCode, ClassCodeTable.ClassCode, RODetailTable.RODetailID, " & _
                     "RODetailTable.InsideRepair, RODetailTable.DetailMemo, " & _
                     "LocationCodeTable1.LocationCode AS RepairLocationCode, RepairCodeTable.RepairCode, " & _
                     "AssemblyCodeTable.AssemblyCode, CostCodeTable.CostCode " & _
                "FROM ROHeaderTable LEFT OUTER JOIN " & _
                    "RODetailTable ON " & _
                    " RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID INNER JOIN " & _
                    "UnitMasterTable ON " & _
                    " ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER " & _
                    " JOIN DepartmentCodeTable ON " & _
                    " ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & _
                    "EmployeeMasterTable ON " & _
                    " ROHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & _
                    "CustomerCodeTable ON " & _
                    " UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID INNER JOIN " & _
                    "UnitStatusCodeTable ON " & _
                    " UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN " & _
                    "ClassCodeTable ON " & _
                    " UnitMasterTable.ClassID = ClassCodeTable.ClassID INNER JOIN " & _
                    "TaxCodeTable ON " & _
                    " ROHeaderTable.TaxID = TaxCodeTable.TaxID INNER JOIN " & _
                    "LocationCodeTable ON " & _
                    " ROHeaderTable.LocationID = LocationCodeTable.LocationID LEFT OUTER JOIN " & _
                    "AssemblyCodeTable " & _
                    " ON AssemblyCodeTable.AssemblyID = RODetailTable.AssemblyID LEFT OUTER JOIN " & _
                    "CostCodeTable ON " & _
                    " RODetailTable.CostID = CostCodeTable.CostID LEFT OUTER JOIN " & _
                    "LocationCodeTable LocationCodeTable1 ON " & _
                    " RODetailTable.LocationID = LocationCodeTable1.LocationID LEFT OUTER JOIN " & _
                    "RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "

        ' Build WHERE clause
        strSQL &= " WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND "

        ' The three date sorts place their window on the sorted date column instead of a code
        ' range. The Filter block below then adds its own date window. For example, sort DATE
        ' COMPLETE with filter OPEN keeps only orders whose DateCompleted and DateScheduled both
        ' lie between FirstDate and LastDate.
        Select Case SortOrder

            Case sortROHeaderID
                If FirstCode = Space(0) Or Not (IsNumeric(FirstCode)) Then
                    FirstCode = "0"
                End If
                If LastCode = Space(0) Or Not (IsNumeric(LastCode)) Then
                    LastCode = "999999999"
                End If
                strSQL &= " ROHeaderTable.ROHeaderID Between " & FirstCode & " and " & LastCode & " "
            Case sortUnitID
                strSQL &= " UnitMasterTable.UnitCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortDepartment
                strSQL &= " DepartmentCodeTable.DepartmentCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortLocation
                strSQL &= " LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortClassCode
                strSQL &= " ClassCodeTable.ClassCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortCostCode
                ' The cost code belongs to each detail line, so this range is applied line by
                ' line. An order keeps only its lines whose cost code is in range. An order with
                ' no detail lines has a NULL cost code, fails the Between and gives no row.
                strSQL &= " CostCodeTable.CostCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortAltRONumber
                ' AlternateRONumber is compared as text even when it holds digits. Between '1' and
                ' '5' therefore takes '10' and '449' but not '9'.
                strSQL &= " ROHeaderTable.AlternateRONumber Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortDateComplete
                strSQL &= " ROHeaderTable.DateCompleted Between '" & FirstDate & "' and '" & LastDate & "' "
            Case sortDateSched
                strSQL &= " ROHeaderTable.DateScheduled Between '" & FirstDate & "' and '" & LastDate & "' "
            Case sortEstComplete
                strSQL &= " ROHeaderTable.EstimatedCompletion Between '" & FirstDate & "' and '" & LastDate & "' "

        End Select

        ' Each branch appends the SQL condition and also writes ReportFilterText, a readable line
        ' with the dates in short-date form. For example, CLOSED yields "Status Closed, Date
        ' Completed Between " followed by FirstDate and LastDate. The SQL text uses the default
        ' conversion instead of the short form.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND ROHeaderTable.Status = 'OPEN' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                strSQL &= " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL &= " AND ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                strSQL &= " AND ROHeaderTable.Status = 'CANCELLED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                strSQL &= " AND ROHeaderTable.Status = 'SUSPENDED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                             "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

        End Select

        ' Build ORDER BY clause
        Select Case SortOrder

            ' Every sort here appends RO ID, repair location and repair code after its own key.
            ' The lines of one order therefore stay together and appear in a fixed order within
            ' any group.
            Case sortROHeaderID
                strSQL &= " Order By ROHeaderTable.ROHeaderID, LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortUnitID
                strSQL &= " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID, " & _
                          "LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"


            Case sortDepartment
                strSQL &= " Order By DepartmentCodeTable.DepartmentCode, ROHeaderTable.ROHeaderID, " & _
                          "LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortLocation
                strSQL &= " Order By LocationCodeTable.LocationCode, ROHeaderTable.ROHeaderID, " & _
                          "LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortClassCode
                strSQL &= " Order By ClassCodeTable.ClassCode, ROHeaderTable.ROHeaderID, " & _
                          "LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortCostCode
                strSQL &= " Order By CostCodeTable.CostCode, ROHeaderTable.ROHeaderID, " & _
                          "LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            ' Because the alternate number is text, this order is textual as well: '10' sorts
            ' before '9'. The RO ID breaks ties between orders that share an alternate number.
            Case sortAltRONumber
                strSQL &= " Order By ROHeaderTable.AlternateRONumber, " & _
                          " ROHeaderTable.ROHeaderID, LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortDateComplete
                strSQL &= " Order By ROHeaderTable.DateCompleted, " & _
                          " ROHeaderTable.ROHeaderID, LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortDateSched
                strSQL &= " Order By ROHeaderTable.DateScheduled, " & _
                          " ROHeaderTable.ROHeaderID, LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

            Case sortEstComplete
                strSQL &= " Order By ROHeaderTable.EstimatedCompletion, " & _
                          " ROHeaderTable.ROHeaderID, LocationCodeTable1.LocationCode, " & _
                          " RepairCodeTable.RepairCode;"

        End Select

        ' SQLCommand is replaced; ReportFilterText was already set by the Filter block above.
        SQLCommand = strSQL

    End Sub


    ''' <summary>
    ''' Returns one row per order, not per line. Each row carries the header's labor, parts and
    ''' other amounts and their total. Every join is INNER, so an order whose unit, department,
    ''' class, location or unit-status code is missing gives no row. Only the RO number, unit,
    ''' department, location, class and the three two-key sorts are handled.
    ''' </summary>
    Private Sub SummaryROCostList_SQLCommand()

        Dim strSQL As String = Space(0)

        ' ROTotal is the sum of the three header amounts, for example 200.00 + 80.25 + 0.00 =
        ' 280.25. It is NULL when any of them is NULL.
        strSQL = "SELECT ROHeaderTable.SystemID, ROHeaderTable.ROHeaderID, ROHeaderTable.AlternateRONumber, " & _
                  "ROHeaderTable.DateScheduled, ROHeaderTable.EstimatedCompletion, " & _
                  "ROHeaderTable.DateCompleted, ROHeaderTable.Status, " & _
                  "ROHeaderTable.ROLabor, ROHeaderTable.ROParts, ROHeaderTable.ROOther, " & _
                  "ROHeaderTable.ROLabor + ROHeaderTable.ROParts + ROHeaderTable.ROOther AS ROTotal, " & _
                  "UnitMasterTable.UnitCode, UnitStatusCodeTable.UnitStatusCode, DepartmentCodeTable.DepartmentCode, " & _
                  "LocationCodeTable.LocationCode, ClassCodeTable.ClassCode " & _
             "FROM ROHeaderTable INNER JOIN " & _
                  "UnitMasterTable ON " & _
                  " ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER " & _
                  " JOIN DepartmentCodeTable ON " & _
                  " ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & _
                  "ClassCodeTable ON " & _
                  " UnitMasterTable.ClassID = ClassCodeTable.ClassID INNER JOIN " & _
                  "LocationCodeTable ON " & _
                  " ROHeaderTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                  "UnitStatusCodeTable ON " & _
                  " UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID "

        ' Build WHERE clause
        strSQL &= " WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND "

        ' A two-key sort filters only on its first key. For example, DEPARTMENT/CLASS CODE with
        ' FirstCode 'D1' and LastCode 'D5' limits departments to that span. The class code then
        ' only orders rows within each department, and any class is accepted.
        Select Case SortOrder

            Case sortROHeaderID
                If FirstCode = Space(0) Or Not (IsNumeric(FirstCode)) Then
                    FirstCode = "0"
                End If
                If LastCode = Space(0) Or Not (IsNumeric(LastCode)) Then
                    LastCode = "999999999"
                End If
                strSQL &= " ROHeaderTable.ROHeaderID Between " & FirstCode & " and " & LastCode & " "
            Case sortUnitID
                strSQL &= " UnitMasterTable.UnitCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortDepartment, sortDepartmentClass, sortDepartmentLocation
                strSQL &= " DepartmentCodeTable.DepartmentCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortLocation, sortLocationDepartment
                strSQL &= " LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortClassCode
                strSQL &= " ClassCodeTable.ClassCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "

        End Select

        ' CLOSED windows DateCompleted and the other statuses window DateScheduled, as in the
        ' other builders. Each branch also sets ReportFilterText so the printed filter line
        ' matches the SQL.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND ROHeaderTable.Status = 'OPEN' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                strSQL &= " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL &= " AND ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                strSQL &= " AND ROHeaderTable.Status = 'CANCELLED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                strSQL &= " AND ROHeaderTable.Status = 'SUSPENDED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                             "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

        End Select

        ' Build ORDER BY clause
        Select Case SortOrder

            ' RO ID is the last key in every case, so orders with equal codes appear in ID order.
            Case sortROHeaderID
                strSQL &= " Order By ROHeaderTable.ROHeaderID;"

            Case sortUnitID
                strSQL &= " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            Case sortDepartment
                strSQL &= " Order By DepartmentCodeTable.DepartmentCode, ROHeaderTable.ROHeaderID;"

            Case sortLocation
                strSQL &= " Order By LocationCodeTable.LocationCode, ROHeaderTable.ROHeaderID;"

            Case sortClassCode
                strSQL &= " Order By ClassCodeTable.ClassCode, ROHeaderTable.ROHeaderID;"

            ' The second key orders rows inside each first-key group. For example, department D2
            ' lists its class C1 orders before its class C3 orders, each set by RO ID.
            Case sortDepartmentClass
                strSQL &= " Order By DepartmentCodeTable.DepartmentCode, ClassCodeTable.ClassCode, ROHeaderTable.ROHeaderID;"

            Case sortDepartmentLocation
                strSQL &= " Order By DepartmentCodeTable.DepartmentCode, LocationCodeTable.LocationCode, ROHeaderTable.ROHeaderID;"

            Case sortLocationDepartment
                strSQL &= " Order By LocationCodeTable.LocationCode, DepartmentCodeTable.DepartmentCode, ROHeaderTable.ROHeaderID;"

        End Select

        ' The same sort keys appear in PrintSummaryROCostLists, which picks a template for each of
        ' these eight orderings.
        SQLCommand = strSQL

    End Sub


    ''' <summary>
    ''' Used for both the STANDARD and DETAIL cost lists; only the template chosen in GetReport
    ''' differs. It gives one row per detail line. The joins on RODetailTable's codes are LEFT
    ''' OUTER, so an order without detail lines still gives one row with NULL detail columns.
    ''' </summary>
    Private Sub DetailROCostList_SQLCommand()


        ' Standard and Detail cost lists both run this query. It returns one row per detail line,
        ' with that line's amounts. It also adds DownTime, RENumber, the three meters, the
        ' customer code and the repair, assembly, cost and repair-location codes.
        Dim strSQL As String = Space(0)

        ' RODetailTotal adds the line's three amounts. For example, labor 60.00 + parts 25.00 +
        ' other 5.00 = 90.00. The header's own ROLabor, ROParts and ROOther are not selected here,
        ' so any order totals must come from summing lines.
        strSQL = "SELECT ROHeaderTable.SystemID, ROHeaderTable.ROHeaderID, ROHeaderTable.AlternateRONumber, " & _
                  "ROHeaderTable.DateScheduled, ROHeaderTable.EstimatedCompletion, " & _
                  "ROHeaderTable.DateCompleted, ROHeaderTable.DownTime, ROHeaderTable.Status, ROHeaderTable.RENumber, " & _
                  "ROHeaderTable.HourMeter, ROHeaderTable.Odometer, ROHeaderTable.OtherMeter, " & _
                  "UnitMasterTable.UnitCode, UnitMasterTable.CompanyOwned, " & _
                  "CustomerCodeTable.CustomerCode, DepartmentCodeTable.DepartmentCode, " & _
                  "LocationCodeTable.LocationCode, ClassCodeTable.ClassCode, " & _
                  "RODetailTable.RODetailID, RODetailTable.InsideRepair, RODetailTable.RODetailLabor, " & _
                  "RODetailTable.RODetailParts, RODetailTable.RODetailOther, " & _
                  "RODetailTable.RODetailLabor + RODetailTable.RODetailParts + RODetailTable.RODetailOther AS RODetailTotal, " & _
                  "LocationCodeTable1.LocationCode AS RepairLocationCode, RepairCodeTable.RepairCode, " & _
                  "AssemblyCodeTable.AssemblyCode, CostCodeTable.CostCode " & _
             "FROM ROHeaderTable LEFT OUTER JOIN " & _
                  "RODetailTable ON " & _
                  " RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID INNER JOIN " & _
                  "UnitMasterTable ON " & _
                  " ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER " & _
                  " JOIN DepartmentCodeTable ON " & _
                  " ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & _
                  "ClassCodeTable ON " & _
                  " UnitMasterTable.ClassID = ClassCodeTable.ClassID INNER JOIN " & _
                  "CustomerCodeTable ON " & _
                  " UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID INNER JOIN " & _
                  "LocationCodeTable ON " & _
                  " ROHeaderTable.LocationID = LocationCodeTable.LocationID LEFT OUTER JOIN " & _
                  "AssemblyCodeTable " & _
                  " ON AssemblyCodeTable.AssemblyID = RODetailTable.AssemblyID LEFT OUTER JOIN " & _
                  "CostCodeTable ON " & _
                  " RODetailTable.CostID = CostCodeTable.CostID LEFT OUTER JOIN " & _
                  "LocationCodeTable LocationCodeTable1 ON " & _
                  " RODetailTable.LocationID = LocationCodeTable1.LocationID LEFT OUTER JOIN " & _
                  "RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "

        ' Build WHERE clause
        strSQL &= " WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND "

        ' The range rules match the summary cost list: two-key sorts limit only their first key,
        ' and the RO sort widens empty or non-numeric bounds to 0 and 999999999.
        Select Case SortOrder

            Case sortROHeaderID
                If FirstCode = Space(0) Or Not (IsNumeric(FirstCode)) Then
                    FirstCode = "0"
                End If
                If LastCode = Space(0) Or Not (IsNumeric(LastCode)) Then
                    LastCode = "999999999"
                End If
                strSQL &= " ROHeaderTable.ROHeaderID Between " & FirstCode & " and " & LastCode & " "
            Case sortUnitID
                strSQL &= " UnitMasterTable.UnitCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortDepartment, sortDepartmentClass, sortDepartmentLocation
                strSQL &= " DepartmentCodeTable.DepartmentCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortLocation, sortLocationDepartment
                strSQL &= " LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
            Case sortClassCode
                strSQL &= " ClassCodeTable.ClassCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "

        End Select

        ' Same status and date rules as the other builders, with ReportFilterText set in every
        ' branch.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND ROHeaderTable.Status = 'OPEN' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                strSQL &= " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL &= " AND ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                strSQL &= " AND ROHeaderTable.Status = 'CANCELLED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                strSQL &= " AND ROHeaderTable.Status = 'SUSPENDED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                             "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

        End Select

        ' Build ORDER BY clause
        Select Case SortOrder

            ' The ORDER BY ends at the RO ID, so the order of detail lines within one repair order
            ' is not fixed by this query.
            Case sortROHeaderID
                strSQL &= " Order By ROHeaderTable.ROHeaderID;"

            Case sortUnitID
                strSQL &= " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            Case sortDepartment
                strSQL &= " Order By DepartmentCodeTable.DepartmentCode, ROHeaderTable.ROHeaderID;"

            Case sortLocation
                strSQL &= " Order By LocationCodeTable.LocationCode, ROHeaderTable.ROHeaderID;"

            Case sortClassCode
                strSQL &= " Order By ClassCodeTable.ClassCode, ROHeaderTable.ROHeaderID;"

            Case sortDepartmentClass
                strSQL &= " Order By DepartmentCodeTable.DepartmentCode, ClassCodeTable.ClassCode, ROHeaderTable.ROHeaderID;"

            Case sortDepartmentLocation
                strSQL &= " Order By DepartmentCodeTable.DepartmentCode, LocationCodeTable.LocationCode, ROHeaderTable.ROHeaderID;"

            Case sortLocationDepartment
                strSQL &= " Order By LocationCodeTable.LocationCode, DepartmentCodeTable.DepartmentCode, ROHeaderTable.ROHeaderID;"

        End Select

        ' SQLCommand now holds a plain single SELECT, unlike the batch built for labor analysis.
        SQLCommand = strSQL

    End Sub


    ''' <summary>
    ''' Builds one batch of several statements. SELECT ... INTO creates the session temp table
    ''' #WorkingData with one row per detail line, the Update statements fill in its amount columns,
    ''' the closing Select returns it and the Drop removes it. The whole string must run as one
    ''' command on one connection, because a # table exists only for the session that created it. If
    ''' #WorkingData already exists on that session, SELECT INTO fails. The amount columns start as Cast(0 AS
    ''' decimal(18, 2)), which gives them a numeric type and a zero base for the later Updates to
    ''' add to.
    ''' </summary>
    Private Sub LaborCostAnalysis_SQLCommand()

        Dim cmdWorkingData As New SqlClient.SqlCommand
        Dim strSQL As String = Space(0)

        ' This report uses a SQL Server temp table to manipulate data.

        strSQL = "Select ROHeaderTable.SystemID, " & _
                        " ROHeaderTable.ROHeaderID, " & _
                        " UnitMasterTable.UnitCode, " & _
                        " ROHeaderTable.DateCompleted, " & _
                        "ROHeaderTable.Status, " & _
                        "RODetailTable.RODetailID, " & _
                        "  RODetailTable.InsideRepair, " & _
                        "  RepairCodeTable.RepairCode, " & _
                        "RODetailOther, " & _
                        " Cast(0 as [decimal](18, 2) ) AS VendorAmount, " & _
                         " Cast(0 as [decimal](18, 2) ) AS LaborAmount, " & _
                         "  Cast(0 as [decimal](18, 2) ) AS InsideParts, " & _
                         " Cast(0 as [decimal](18, 2) ) AS VendorParts " & _
                     " INTO #WorkingData " & _
                    " From ROHeaderTable Left Outer Join " & _
                         "RODetailTable ON " & _
                         " ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                    "Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                    "Inner Join RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID " & _
                    "Where (ROHeaderTable.SystemID = " & SystemID & _
                         ") AND (UnitMasterTable.UnitCode Between '" & _
                                   SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "') "

        ' The SELECT INTO's WHERE always limits unit codes to FirstCode through LastCode, whatever
        ' SortOrder holds. This block adds the status and date conditions to that same WHERE
        ' before the ORDER BY closes the first statement.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND ROHeaderTable.Status = 'OPEN' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                strSQL &= " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL &= " AND ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                strSQL &= " AND ROHeaderTable.Status = 'CANCELLED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                strSQL &= " AND ROHeaderTable.Status = 'SUSPENDED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                             "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

        End Select

        ' The closing semicolon ends the SELECT INTO. The Update strings that follow therefore
        ' begin a new statement even though no space separates them.
        strSQL &= " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID, RepairCodeTable.RepairCode;"

        ' Update VendorAmount, LaborAmount, InsideParts, VendorParts in #WorkingData.

        strSQL &= "Update #WorkingData " & _
                       "Set VendorAmount = ISNull((Select Sum(ROVendorTable.VendorAmount + " & _
                                                                                         "ROVendorTable.ROVendorTax) " & _
                                                             "From ROVendorTable Where ROVendorTable.RODetailID = " & _
                                                                 "#WorkingData.RODetailID), 0);"

        ' VendorAmount just above and LaborAmount here replace the zero with a correlated sum over
        ' the row's RODetailID. ISNull turns "no matching rows" into 0. For example, vendor rows
        ' 100.00 + 8.00 tax and 50.00 + 4.00 tax give VendorAmount 162.00. Labor rows of 3.5 h ×
        ' 40.00 and 1 h × 40.00 give LaborAmount 180.00.
        strSQL &= "Update #WorkingData  " & _
                       "Set LaborAmount = ISNull((Select Sum(ROLaborTable.ROTime * ROLaborTable.RORate) " & _
                                                             "From ROLaborTable Where ROLaborTable.RODetailID = " & _
                                                                 "#WorkingData.RODetailID), 0);"

        ' Add in InsideParts.
        strSQL &= "Update #WorkingData  " & _
                       "Set InsideParts = InsideParts + ISNULL((Select Sum((ROInventoryPartsTable.ROQty * " & _
                                                                           "ROInventoryPartsTable.ROCost) + " & _
                                                                           "ROInventoryPartsTable.ROTax) " & _
                                                             "From ROInventoryPartsTable Where ROInventoryPartsTable.RODetailID = " & _
                                                                 "#WorkingData.RODetailID), 0);"

        ' Outside parts are the vendor parts amount of #WorkingData.
        strSQL &= "Update #WorkingData " & _
                        "Set VendorParts = VendorParts + ISNull((Select Sum((ROOutsidePartsTable.ROQty * " & _
                                                                                      "ROOutsidePartsTable.ROCost)" & _
                                                                        " +  " & _
                                                                              "ROOutsidePartsTable.ROTax " & _
                                                                        " +  " & _
                                                                              "ROOutsidePartsTable.ROFreight) " & _
                                                            "From ROOutsidePartsTable Where ROOutsidePartsTable.RODetailID = " & _
                                                                 "#WorkingData.RODetailID), 0);"

        ' Print data from #WorkingData, then drop it so the next report of the session can make it.
        strSQL &= "Select * From #WorkingData;"
        ' The Drop follows the Select, so the rows have already been returned when the temp table
        ' is removed. No later statement in the batch may refer to #WorkingData.
        strSQL &= "Drop Table #WorkingData;"

        ' InsideParts holds the inventory part costs, e.g. 2 × 15.00 + 2.40 tax = 32.40, and
        ' VendorParts the outside part costs, e.g. 1 × 50.00 + 4.00 tax + 6.00 freight = 60.00.
        ' Both part Updates add to their column rather than set it, so each must run exactly once
        ' after the zeroed SELECT INTO.
        SQLCommand = strSQL
        ' Apart from the constructor, which set ROHeaderTable, this is the only place in the class
        ' that writes TableName. The temp-table name stays on the instance after this call until
        ' something sets TableName again.
        TableName = "#WorkingData"

        cmdWorkingData = Nothing

    End Sub

    ''' <summary>
    ''' Returns one row per order with its DownTime and header total, plus the unit's model year,
    ''' model code and class code. INNER joins to the unit, its model and its class drop any order
    ''' that lacks one of them.
    ''' </summary>
    Private Sub DownTime_SQLCommand()


        Dim strSQL As String = Space(0)

        ' ROTotal is the three header amounts added in SQL, for example 90.00 + 30.00 + 0.00 =
        ' 120.00.
        strSQL = "Select ROHeaderTable.SystemID, " & _
                       " ROHeaderTable.ROHeaderID, " & _
                       " ROHeaderTable.DateCompleted, " & _
                       "ROHeaderTable.DateScheduled, " & _
                       "ROHeaderTable.Status, ROHeaderTable.DownTime, " & _
                       "ROHeaderTable.ROLabor +  ROHeaderTable.ROParts +  ROHeaderTable.ROOther AS ROTotal, " & _
                       " UnitMasterTable.UnitCode, UnitMasterTable.ModelYear, " & _
                       "ClassCodeTable.ClassCode, ModelCodeTable.ModelCode " & _
                 "From ROHeaderTable Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                "Inner Join ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                "Inner Join ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID "

        ' Build WHERE clause
        strSQL &= " WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND "

        ' Only UNIT ID and CLASS CODE add a range. They are also the only sorts
        ' PrintDownTimeReport maps to templates, and the only ones the ORDER BY block below
        ' handles.
        Select Case SortOrder

            Case sortUnitID
                strSQL &= " UnitMasterTable.UnitCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
            Case sortClassCode
                strSQL &= " ClassCodeTable.ClassCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

        End Select

        ' As elsewhere, CLOSED windows DateCompleted, the other cases window DateScheduled, and
        ' ReportFilterText is set alongside the SQL.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND ROHeaderTable.Status = 'OPEN' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                strSQL &= " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL &= " AND ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                strSQL &= " AND ROHeaderTable.Status = 'CANCELLED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                strSQL &= " AND ROHeaderTable.Status = 'SUSPENDED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                             "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

        End Select

        ' Build ORDER BY clause
        Select Case SortOrder

            ' Under CLASS CODE, units are ordered within each class and orders within each unit,
            ' so each unit's orders form one run inside its class.
            Case sortUnitID
                strSQL &= " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            Case sortClassCode
                strSQL &= " Order By ClassCodeTable.ClassCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

        End Select

        ' SQLCommand holds the finished query; the template is chosen separately by
        ' PrintDownTimeReport.
        SQLCommand = strSQL

    End Sub


    ''' <summary>
    ''' Returns one row per vendor record on an outside repair line. ROVendorTable is INNER joined
    ''' on the line, so a line with two vendor records appears twice, each time with the same
    ''' RODetailLabor, RODetailParts and RODetailOther. A line with no vendor record gives no row.
    ''' </summary>
    Private Sub OutsideMaintenance_SQLCommand()

        Dim strSQL As String = Space(0)

        strSQL = "SELECT ROHeaderTable.SystemID, " & _
                        " ROHeaderTable.ROHeaderID, " & _
                        " ROHeaderTable.DateScheduled, " & _
                        " ROHeaderTable.DateCompleted, " & _
                        " UnitMasterTable.UnitCode, " & _
                        " ModelCodeTable.ModelCode, " & _
                        " DepartmentCodeTable.DepartmentCode, " & _
                        " UnitMasterTable.ModelYear, " & _
                        " RODetailTable.InsideRepair, " & _
                        " RODetailTable.RODetailLabor, " & _
                        " RODetailTable.RODetailParts, " & _
                        " RODetailTable.RODetailOther, " & _
                        " RepairCodeTable.RepairCode, " & _
                        " VendorCodeTable.VendorCode " & _
                "FROM ROHeaderTable INNER JOIN " & _
                    "RODetailTable ON " & _
                    " ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID INNER JOIN " & _
                    "UnitMasterTable ON " & _
                    " ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER JOIN " & _
                    "RepairCodeTable ON " & _
                    " RODetailTable.RepairID = RepairCodeTable.RepairID INNER JOIN " & _
                    "ModelCodeTable ON " & _
                    " UnitMasterTable.ModelID = ModelCodeTable.ModelID INNER JOIN " & _
                    "DepartmentCodeTable ON " & _
                    " ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & _
                    "ROVendorTable ON " & _
                    " RODetailTable.RODetailID = ROVendorTable.RODetailID INNER JOIN " & _
                    "VendorCodeTable ON " & _
                    " ROVendorTable.VendorID = VendorCodeTable.VendorID "

        ' Build WHERE clause
        strSQL &= " WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND "

        ' The vendor sort ranges on vendor code. Any other sort, such as UNIT ID or DEPARTMENT
        ' CODE, falls through to the department range. Both branches require InsideRepair = 0,
        ' keeping only outside repair lines.
        If SortOrder = sortVendorCode Then
            strSQL &= " RODetailTable.InsideRepair = 0 AND VendorCodeTable.VendorCode Between '" & SqlText(FirstCode) & _
                        "' AND '" & SqlText(LastCode) & "' "
        Else
            strSQL &= " RODetailTable.InsideRepair = 0 AND DepartmentCodeTable.DepartmentCode Between '" & SqlText(FirstCode) & _
                        "' AND '" & SqlText(LastCode) & "' "
        End If

        ' The status and date rules are the same as in the other builders, and ReportFilterText is
        ' set to match.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND ROHeaderTable.Status = 'OPEN' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                strSQL &= " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL &= " AND ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                strSQL &= " AND ROHeaderTable.Status = 'CANCELLED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                strSQL &= " AND ROHeaderTable.Status = 'SUSPENDED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                             "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

        End Select

        ' Build ORDER BY clause
        If SortOrder = sortVendorCode Then
            ' Vendor sort groups by vendor and then RO ID. The department branch groups by
            ' department, then by vendor and then RO ID, matching the two template pairs in
            ' PrintOutsideMaintenanceReport.
            strSQL &= " Order By VendorCodeTable.VendorCode, " & _
                      "ROHeaderTable.ROHeaderID;"
        Else
            strSQL &= " Order By DepartmentCodeTable.DepartmentCode, VendorCodeTable.VendorCode, " & _
                      "ROHeaderTable.ROHeaderID;"
        End If

        ' SQLCommand now holds the outside maintenance query.
        SQLCommand = strSQL

    End Sub


    ''' <summary>
    ''' Shares the outside query's shape but has no vendor join, so rows are not repeated per vendor
    ''' record. InsideRepair = 1 keeps only inside repair lines. The department range and the
    ''' ordering are fixed, whatever SortOrder holds.
    ''' </summary>
    Private Sub InsideMaintenance_SQLCommand()

        Dim strSQL As String = Space(0)


        ' The WHERE clause is written inside the initial string here, so the Filter block below
        ' appends straight after the department range.
        strSQL = "SELECT ROHeaderTable.SystemID, " & _
                  " ROHeaderTable.ROHeaderID, " & _
                  " ROHeaderTable.DateScheduled, " & _
                  " ROHeaderTable.DateCompleted, " & _
                  " UnitMasterTable.UnitCode, " & _
                  " ModelCodeTable.ModelCode, " & _
                  " DepartmentCodeTable.DepartmentCode, " & _
                  " UnitMasterTable.ModelYear, " & _
                  " RODetailTable.InsideRepair, " & _
                  " RODetailTable.RODetailLabor, " & _
                  " RODetailTable.RODetailParts, " & _
                  " RODetailTable.RODetailOther, " & _
                  " RepairCodeTable.RepairCode" & _
                " FROM ROHeaderTable INNER JOIN " & _
                  "RODetailTable ON " & _
                  " ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID INNER JOIN " & _
                  "UnitMasterTable ON " & _
                  " ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER JOIN " & _
                  "RepairCodeTable ON " & _
                  " RODetailTable.RepairID = RepairCodeTable.RepairID INNER JOIN " & _
                  "ModelCodeTable ON " & _
                  " UnitMasterTable.ModelID = ModelCodeTable.ModelID INNER JOIN " & _
                  "DepartmentCodeTable ON ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                  "WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND " & _
                  "RODetailTable.InsideRepair = 1 AND DepartmentCodeTable.DepartmentCode Between '" & _
                  SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

        ' The status and date rules are the same as in the other builders, with ReportFilterText
        ' set in every branch.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND ROHeaderTable.Status = 'OPEN' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                strSQL &= " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL &= " AND ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                strSQL &= " AND ROHeaderTable.Status = 'CANCELLED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                strSQL &= " AND ROHeaderTable.Status = 'SUSPENDED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                             "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

        End Select

        ' Build ORDER BY clause
        strSQL &= " Order By DepartmentCodeTable.DepartmentCode, " & _
                  "ROHeaderTable.ROHeaderID;"

        ' SQLCommand holds the inside maintenance query, ordered by department and RO ID.
        SQLCommand = strSQL

    End Sub

    ''' <summary>
    ''' Returns one row per outside part record, with quantity, cost, tax and freight left unsummed
    ''' for the template. Every join is INNER, so only lines that have outside parts appear.
    ''' InsideRepair is selected but not filtered, so parts from inside and outside lines both come
    ''' back. The vendor range applies to the vendor on the part record.
    ''' </summary>
    Private Sub VendorParts_SQLCommand()

        Dim strSQL As String = Space(0)

        strSQL = "SELECT ROHeaderTable.SystemID,  ROHeaderTable.ROHeaderID, " & _
                 " ROHeaderTable.DateCompleted, " & _
                 " UnitMasterTable.UnitCode, " & _
                 " RODetailTable.InsideRepair, " & _
                 " VendorCodeTable.VendorCode, " & _
                 " PartCodeTable.PartCode, " & _
                 " ROOutsidePartsTable.ROQty, " & _
                 " ROOutsidePartsTable.ROCost,  ROOutsidePartsTable.ROTax,  ROOutsidePartsTable.ROFreight " & _
                 "FROM ROHeaderTable INNER JOIN RODetailTable ON " & _
                 " ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID INNER JOIN " & _
                 "UnitMasterTable ON  ROHeaderTable.UnitID = UnitMasterTable.UnitID  " & _
                 "INNER JOIN ROOutsidePartsTable ON " & _
                 " RODetailTable.RODetailID = ROOutsidePartsTable.RODetailID INNER JOIN " & _
                 "PartCodeTable ON  ROOutsidePartsTable.PartID = PartCodeTable.PartID  " & _
                 "INNER JOIN VendorCodeTable ON  ROOutsidePartsTable.VendorID = VendorCodeTable.VendorID " & _
                 "Where (ROHeaderTable.SystemID = " & SystemID & ") AND " & _
                 "VendorCodeTable.VendorCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

        ' The status and date rules are the same as elsewhere, with ReportFilterText set to match.
        Select Case Filter

            Case "OPEN"
                strSQL &= " AND ROHeaderTable.Status = 'OPEN' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                strSQL &= " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL &= " AND ROHeaderTable.DateCompleted Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                strSQL &= " AND ROHeaderTable.Status = 'CANCELLED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                strSQL &= " AND ROHeaderTable.Status = 'SUSPENDED' "
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                            "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                strSQL &= " AND ROHeaderTable.DateScheduled Between '" & FirstDate & _
                             "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & _
                                   FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

        End Select

        ' Build ORDER BY clause
        strSQL &= " Order By VendorCodeTable.VendorCode, PartCodeTable.PartCode, ROHeaderTable.ROHeaderID;"

        ' Rows are ordered by vendor, then part code, then RO ID, so each vendor's parts are
        ' grouped by part before order.
        SQLCommand = strSQL

    End Sub


    ''' <summary>
    ''' Maps the four sorts that the print-RO query handles to templates. Any other sort leaves
    ''' ReportName as it was. ReportTitle is set in every case.
    ''' </summary>
    Private Sub PrintRepairOrders()

        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FW000083.rpt"
            Case sortUnitID
                ReportName = "FW000087.rpt"
            Case sortDepartment
                ReportName = "FW000088.rpt"
            Case sortLocation
                ReportName = "FW000089.rpt"
        End Select

        ReportTitle = rptPrintRO

    End Sub


    ''' <summary>
    ''' The ten sorts here match the ten range cases in SummaryROList_SQLCommand. ReportLevel is not
    ''' read, although FormatSections reads it for this report type.
    ''' </summary>
    Private Sub PrintSummaryLists()

        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FW000116.rpt"
            Case sortUnitID
                ReportName = "FW000120.rpt"
            Case sortDepartment
                ReportName = "FW000121.rpt"
            Case sortLocation
                ReportName = "FW000122.rpt"
            Case sortClassCode
                ReportName = "FW000123.rpt"
            Case sortCostCode
                ReportName = "FW000124.rpt"
            Case sortAltRONumber
                ReportName = "FW000126.rpt"
            Case sortDateComplete
                ReportName = "FW000128.rpt"
            Case sortDateSched
                ReportName = "FW000130.rpt"
            Case sortEstComplete
                ReportName = "FW000134.rpt"
        End Select

        ReportTitle = rptSummaryROList

    End Sub


    ''' <summary>
    ''' Maps the eight sorts handled by SummaryROCostList_SQLCommand to templates, with titles that
    ''' name the sort. A sort outside these eight leaves both ReportName and ReportTitle unchanged.
    ''' </summary>
    Private Sub PrintSummaryROCostLists()

        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FW000135.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY RO NUMBER"
            Case sortUnitID
                ReportName = "FW000136.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY UNIT ID"
            Case sortDepartment
                ReportName = "FW000137.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY DEPARTMENT"
            Case sortLocation
                ReportName = "FW000138.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY LOCATION"
            Case sortClassCode
                ReportName = "FW000139.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY CLASS CODE"
            Case sortDepartmentClass
                ReportName = "FW000140.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY DEPARTMENT/CLASS CODE"
            Case sortDepartmentLocation
                ReportName = "FW000141.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY DEPARTMENT/LOCATION CODE"
            Case sortLocationDepartment
                ReportName = "FW000142.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY LOCATION/DEPARTMENT CODE"
        End Select

    End Sub


    ''' <summary>
    ''' Detail-level templates for the eight cost-list sorts. Their data comes from
    ''' DetailROCostList_SQLCommand, the same query the Standard templates use.
    ''' </summary>
    Private Sub PrintDetailROCostLists()

        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FW000143.rpt"
                ReportTitle = "DETAIL RO COST LIST BY RO NUMBER"
            Case sortUnitID
                ReportName = "FW000144.rpt"
                ReportTitle = "DETAIL RO COST LIST BY UNIT ID"
            Case sortDepartment
                ReportName = "FW000145.rpt"
                ReportTitle = "DETAIL RO COST LIST BY DEPARTMENT"
            Case sortLocation
                ReportName = "FW000146.rpt"
                ReportTitle = "DETAIL RO COST LIST BY LOCATION"
            Case sortClassCode
                ReportName = "FW000147.rpt"
                ReportTitle = "DETAIL RO COST LIST BY CLASS CODE"
            Case sortDepartmentClass
                ReportName = "FW000148.rpt"
                ReportTitle = "DETAIL RO COST LIST BY DEPARTMENT/CLASS CODE"
            Case sortDepartmentLocation
                ReportName = "FW000149.rpt"
                ReportTitle = "DETAIL RO COST LIST BY DEPARTMENT/LOCATION CODE"
            Case sortLocationDepartment
                ReportName = "FW000150.rpt"
                ReportTitle = "DETAIL RO COST LIST BY LOCATION/DEPARTMENT CODE"
        End Select

    End Sub


    ''' <summary>
    ''' Standard-level templates for the eight cost-list sorts. Their data comes from the same
    ''' DetailROCostList_SQLCommand query as the Detail templates.
    ''' </summary>
    Private Sub PrintStandardROCostLists()

        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FW000151.rpt"
                ReportTitle = "STANDARD RO COST LIST BY RO NUMBER"
            Case sortUnitID
                ReportName = "FW000152.rpt"
                ReportTitle = "STANDARD RO COST LIST BY UNIT ID"
            Case sortDepartment
                ReportName = "FW000153.rpt"
                ReportTitle = "STANDARD RO COST LIST BY DEPARTMENT"
            Case sortLocation
                ReportName = "FW000154.rpt"
                ReportTitle = "STANDARD RO COST LIST BY LOCATION"
            Case sortClassCode
                ReportName = "FW000155.rpt"
                ReportTitle = "STANDARD RO COST LIST BY CLASS CODE"
            Case sortDepartmentClass
                ReportName = "FW000156.rpt"
                ReportTitle = "STANDARD RO COST LIST BY DEPARTMENT/CLASS CODE"
            Case sortDepartmentLocation
                ReportName = "FW000157.rpt"
                ReportTitle = "STANDARD RO COST LIST BY DEPARTMENT/LOCATION CODE"
            Case sortLocationDepartment
                ReportName = "FW000158.rpt"
                ReportTitle = "STANDARD RO COST LIST BY LOCATION/DEPARTMENT CODE"
        End Select

    End Sub


    ''' <summary>
    ''' SortOrder is not read here because the labor query always ranges on and orders by unit code.
    ''' Only ReportLevel picks the template, and all three levels are mapped.
    ''' </summary>
    Private Sub PrintLaborAnalysisList()

        Dim strReportDetail As String

        strReportDetail = ReportLevel

        Select Case strReportDetail

            Case typeSummary
                ReportName = "FW000161.rpt"
                ReportTitle = "SUMMARY LABOR ANALYSIS REPORT"
            Case typeStandard
                ReportName = "FW000160.rpt"
                ReportTitle = "STANDARD LABOR ANALYSIS REPORT"
            Case typeDetail
                ReportName = "FW000159.rpt"
                ReportTitle = "DETAIL LABOR ANALYSIS REPORT"

        End Select

    End Sub


    ''' <summary>
    ''' The template depends on both SortOrder and ReportLevel. UNIT ID and CLASS CODE each have
    ''' Summary and Detail templates. Any other sort or a Standard level leaves ReportName and
    ''' ReportTitle unchanged.
    ''' </summary>
    Private Sub PrintDownTimeReport()

        Dim strReportDetail As String

        Select Case SortOrder

            Case sortUnitID

                strReportDetail = ReportLevel

                Select Case strReportDetail

                    Case typeSummary
                        ReportName = "FW000163.rpt"
                        ReportTitle = "SUMMARY DOWNTIME ANALYSIS REPORT"
                    Case typeDetail
                        ReportName = "FW000162.rpt"
                        ReportTitle = "DETAIL DOWNTIME ANALYSIS REPORT"

                End Select

            Case sortClassCode

                strReportDetail = ReportLevel

                Select Case strReportDetail

                    Case typeSummary
                        ReportName = "FW000309.rpt"
                        ReportTitle = "SUMMARY DOWNTIME ANALYSIS REPORT"
                    Case typeDetail
                        ReportName = "FW000308.rpt"
                        ReportTitle = "DETAIL DOWNTIME ANALYSIS REPORT"

                End Select

        End Select


    End Sub


    ''' <summary>
    ''' VENDOR CODE and DEPARTMENT CODE each map to Summary and Detail templates. The query,
    ''' however, ranges by department for every sort other than vendor, so under a third sort it
    ''' builds SQL while this helper selects no template.
    ''' </summary>
    Private Sub PrintOutsideMaintenanceReport()

        Dim strReportDetail As String

        Select Case SortOrder

            Case sortVendorCode

                strReportDetail = ReportLevel

                Select Case strReportDetail

                    Case typeSummary
                        ReportName = "FW000165.rpt"
                        ReportTitle = "SUMMARY OUTSIDE MAINTENANCE REPORT"
                    Case typeDetail
                        ReportName = "FW000164.rpt"
                        ReportTitle = "DETAIL OUTSIDE MAINTENANCE REPORT"

                End Select

            Case sortDepartment

                strReportDetail = ReportLevel

                Select Case strReportDetail

                    Case typeSummary
                        ReportName = "FW000167.rpt"
                        ReportTitle = "SUMMARY OUTSIDE MAINTENANCE REPORT"
                    Case typeDetail
                        ReportName = "FW000166.rpt"
                        ReportTitle = "DETAIL OUTSIDE MAINTENANCE REPORT"

                End Select

        End Select

    End Sub


    ''' <summary>
    ''' Only ReportLevel is read, because the inside query's range and ordering ignore SortOrder.
    ''' Summary and Detail are mapped; Standard leaves the template unchanged.
    ''' </summary>
    Private Sub PrintInsideMaintenanceReport()

        Dim strReportDetail As String

        strReportDetail = ReportLevel

        Select Case strReportDetail

            Case typeSummary
                ReportName = "FW000169.rpt"
                ReportTitle = "SUMMARY INSIDE MAINTENANCE REPORT"
            Case typeDetail
                ReportName = "FW000168.rpt"
                ReportTitle = "DETAIL INSIDE MAINTENANCE REPORT"

        End Select

    End Sub

    ''' <summary>
    ''' Only ReportLevel is read, because the vendor parts query always ranges and orders by vendor
    ''' code. Summary and Detail are mapped.
    ''' </summary>
    Private Sub PrintVendorPartsReport()

        Dim strReportDetail As String

        strReportDetail = ReportLevel

        Select Case strReportDetail

            Case typeSummary
                ReportName = "FW000171.rpt"
                ReportTitle = "SUMMARY VENDOR PARTS REPORT"
            Case typeDetail
                ReportName = "FW000170.rpt"
                ReportTitle = "DETAIL VENDOR PARTS REPORT"

        End Select

    End Sub

    ''' <summary>
    ''' Handles the base FormatSections event. Only the summary RO list at summary level is changed:
    ''' sorted by RO number it suppresses sections 4 and 7 of crReport, and any other sort
    ''' suppresses sections 5 and 8. The indexes refer to the loaded template's section collection,
    ''' so a change to a template's section layout shifts what gets hidden.
    ''' </summary>
    Private Sub clsRepairOrderRpts_FormatSections() Handles MyBase.FormatSections

        Dim crSection As CRAXDRT.Section

        Select Case TypeReport

            Case rptSummaryROList

                Select Case ReportLevel

                    Case typeSummary

                        If SortOrder = sortROHeaderID Then

                            ' Setting Suppress on a CRAXDRT section hides it in the output. The
                            ' crSection variable is reused for each section in turn.
                            crSection = crReport.Sections(4)
                            crSection.Suppress = True

                            crSection = crReport.Sections(7)
                            crSection.Suppress = True

                        Else

                            crSection = crReport.Sections(5)
                            crSection.Suppress = True

                            crSection = crReport.Sections(8)
                            crSection.Suppress = True

                        End If

                End Select

        End Select


    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a '...' SQL literal. For example, AB'C
    ''' becomes AB''C and is read back as AB'C. The builders apply it only to text code bounds, not
    ''' to the numeric RO bounds or to the dates.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function


End Class
