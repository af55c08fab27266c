Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports ObnoZa.clsRptSQLDataClass

''' <summary>
''' Builds the query text and picks the layout file and title for eight repair order reports, chosen
''' by TypeReport, ReportLevel, SortOrder and Filter, which the constructor registers along with
''' their defaults. The base class's GetReport event is answered by a dispatcher that calls one
''' Print method to set ReportName and ReportTitle. GetSQLCommand is answered by a dispatcher that
''' calls one _SQLCommand method to set SQLCommand and, in all but the print query,
''' ReportFilterText. FormatSections hides group sections in one family of layouts. Each query is a
''' single concatenated string: a company range, then a code or date range chosen by the sort order,
''' then a status and date condition chosen by the filter, then an ORDER BY chosen again by the sort
''' order, so changing one sort order usually means touching the layout choice, the WHERE condition
''' and the ORDER BY together.
''' </summary>
Public Class clsRepairOrderRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' The report type strings are matched exactly in both dispatchers, so a value stored in
    ''' TypeReport that is not one of these eight leaves ReportName, ReportTitle and SQLCommand
    ''' untouched. This value and the next are also assigned as the printed title by
    ''' PrintRepairOrders and PrintSummaryLists, so editing either text changes what appears on
    ''' those reports.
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
    ''' Report levels. The cost list has a distinct layout and title for each of the three; the
    ''' labor analysis also uses all three. Down time, outside, inside and vendor parts reports
    ''' assign a layout only for summary and detail, so standard leaves ReportName as it was for
    ''' them.
    ''' </summary>
    Public Const typeSummary As String = "SUMMARY REPORT"
    Public Const typeDetail As String = "DETAIL REPORT"
    Public Const typeStandard As String = "STANDARD REPORT"

    ''' <summary>
    ''' Sort order strings held in SortOrder. Each query builder and each Print method handles its
    ''' own subset: the three two-part orders near the end are handled only by the cost lists, and
    ''' the vendor code order only by the outside maintenance report.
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
    ''' Fills the base class collections that list the choices for this report family and sets a
    ''' default for each: print repair orders, summary level, no filter, sorted by RO number. The
    ''' collection strings must match the constants and filter literals used in the Select Case
    ''' blocks below, because every choice is recognised by exact string comparison.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        With colTypeReport
            .Add(rptPrintRO)
            .Add(rptSummaryROList)
            .Add(rptCostList)
            .Add(rptLaborAnalysis)
            .Add(rptDownTime)
            .Add(rptOutsideMaintenance)
            .Add(rptInsideMaintenance)
            .Add(rptVendorPartsReport)
        End With

        TypeReport = rptPrintRO

        'Set up the collection of available breakdown levels to report at
        With colReportLevels
            .Add(typeSummary)
            .Add(typeStandard)
            .Add(typeDetail)
        End With

        ReportLevel = typeSummary

        'Set up the collection of available filters to be used on the report
        With colFilters
            ' These filter strings are compared as literals in every query builder; NO FILTER
            ' matches none of the named cases and so falls to each Case Else branch, which adds no
            ' status condition.
            .Add("NO FILTER")
            .Add("OPEN")
            .Add("CLOSED")
            .Add("CANCELLED")
            .Add("SUSPENDED")
        End With

        Filter = "NO FILTER"

        'Set up the collection of choices to sort by
        With colSortOrders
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

        SortOrder = sortROHeaderID
        ' Default table name. LaborCostAnalysis_SQLCommand replaces it with the temporary table
        ' name, and no other method here assigns it again.
        TableName = "ROHeaderTable"
    End Sub

    ''' <summary>
    ''' Doubles every single quote so a code typed by the user stays inside its quoted SQL literal.
    ''' For example, O'NEIL becomes O''NEIL, which the database reads back as O'NEIL. Every text
    ''' range in this class passes through here; numeric RO ranges and dates do not.
    ''' </summary>
    Private Function SQLText(ByVal pValue As String) As String
        Return Replace(pValue, "'", "''")
    End Function

    ''' <summary>
    ''' Chooses layout and title only. The cost list is the only type whose dispatch depends on
    ''' ReportLevel here; the labor, down time, outside, inside and vendor parts methods read the
    ''' level themselves. A level outside the three constants under the cost list sets nothing.
    ''' </summary>
    Private Sub clsRepairOrderRpts_GetReport() Handles Me.GetReport

        Select Case TypeReport
            Case rptPrintRO
                PrintRepairOrders()
            Case rptSummaryROList
                PrintSummaryLists()
            Case rptCostList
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
    ''' Pairs each report type with its query. Standard and detail cost lists share
    ''' DetailROCostList_SQLCommand, while GetReport gives them different layouts, so those two
    ''' layouts read the same columns. The other types map one to one onto the Print methods in
    ''' GetReport.
    ''' </summary>
    Private Sub clsRepairOrderRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Select Case TypeReport
            Case rptPrintRO
                PrintRepairOrder_SQLCommand()
            Case rptSummaryROList
                SummaryROList_SQLCommand()
            Case rptCostList
                Select Case ReportLevel
                    Case typeSummary
                        SummaryROCostList_SQLCommand()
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
    ''' Query for printing full repair orders: one row per detail line with header, unit, customer,
    ''' department, employee, tax and location data repeated on each. Every join after the company
    ''' table is a left outer join, so a repair order with no detail lines or with missing lookups
    ''' still appears, with nulls in those columns. RODetailTotal is labor plus parts plus other for
    ''' the line, for example 80 + 35.25 + 5 = 120.25. LocationCodeTable is joined twice, once for
    ''' the header location and once under the alias LocationCodeTable1 for the repair location of
    ''' each detail line.
    ''' </summary>
    Private Sub PrintRepairOrder_SQLCommand()
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        'Print RO Report SQL Command
        pSQLCmd = "SELECT SystemControlTable.SystemCode, " & _
                "SystemControlTable.CompanyName, " & _
                "ROHeaderTable.ROHeaderID, " & _
                "ROHeaderTable.UserName, " & _
                "ROHeaderTable.AlternateRONumber, " & _
                "ROHeaderTable.DateCreated, " & _
                "ROHeaderTable.DateScheduled, " & _
                "ROHeaderTable.EstimatedCompletion, " & _
                "ROHeaderTable.DateCompleted, " & _
                "ROHeaderTable.DownTime, " & _
                "ROHeaderTable.Status, " & _
                "ROHeaderTable.UnitID, " & _
                "ROHeaderTable.RENumber, " & _
                "ROHeaderTable.DepartmentID, " & _
                "ROHeaderTable.LocationID, " & _
                "ROHeaderTable.EmployeeID, " & _
                "ROHeaderTable.TaxID, " & _
                "ROHeaderTable.HeaderMemo, " & _
                "ROHeaderTable.HourMeter, " & _
                "ROHeaderTable.Odometer, " & _
                "ROHeaderTable.OtherMeter, " & _
                "ROHeaderTable.Reason, " & _
                "ROHeaderTable.Requestor, " & _
                "ROHeaderTable.ROLabor, " & _
                "ROHeaderTable.ROParts, " & _
                "ROHeaderTable.ROOther, " & _
                "ROHeaderTable.ROLabor + " & _
                "ROHeaderTable.ROParts + " & _
                "ROHeaderTable.ROOther AS ROTotal, " & _
                "UnitMasterTable.UnitCode, " & _
                "UnitMasterTable.VINNumber, " & _
                "UnitMasterTable.CompanyOwned, " & _
                "CustomerCodeTable.CustomerCode, " & _
                "DepartmentCodeTable.DepartmentCode, " & _
                "LocationCodeTable.LocationCode, " & _
                "EmployeeMasterTable.EmployeeCode, " & _
                "TaxCodeTable.TaxCode, " & _
                "RODetailTable.RODetailID, " & _
                "RODetailTable.InsideRepair, " & _
                "RODetailTable.LocationID AS RepairLocationID, " & _
                "RODetailTable.RepairID, " & _
                "RODetailTable.AssemblyID, " & _
                "RODetailTable.CostID, " & _
                "RODetailTable.Comment, " & _
                "RODetailTable.DetailMemo, " & _
                "RODetailTable.RODetailLabor, " & _
                "RODetailTable.RODetailParts, " & _
                "RODetailTable.RODetailOther, " & _
                "RODetailTable.RODetailLabor + " & _
                "RODetailTable.RODetailParts + " & _
                "RODetailTable.RODetailOther AS RODetailTotal, " & _
                "LocationCodeTable1.LocationCode AS RepairLocationCode, " & _
                "RepairCodeTable.RepairCode, " & _
                "AssemblyCodeTable.AssemblyCode, " & _
                "CostCodeTable.CostCode " & _
            "FROM ROHeaderTable " & _
            "INNER JOIN SystemControlTable " & _
            "ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
            "LEFT OUTER JOIN RODetailTable " & _
            "ON  RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
            "LEFT OUTER JOIN UnitMasterTable " & _
            "ON  ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
            "LEFT OUTER JOIN DepartmentCodeTable " & _
            "ON  ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
            "LEFT OUTER JOIN EmployeeMasterTable " & _
            "ON  ROHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
            "LEFT OUTER JOIN CustomerCodeTable " & _
            "ON  UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
            "LEFT OUTER JOIN TaxCodeTable " & _
            "ON  ROHeaderTable.TaxID = TaxCodeTable.TaxID " & _
            "LEFT OUTER JOIN LocationCodeTable " & _
            "ON  ROHeaderTable.LocationID = LocationCodeTable.LocationID " & _
            "LEFT OUTER JOIN AssemblyCodeTable " & _
            " ON AssemblyCodeTable.AssemblyID = RODetailTable.AssemblyID " & _
            "LEFT OUTER JOIN CostCodeTable " & _
            "ON  RODetailTable.CostID = CostCodeTable.CostID " & _
            "LEFT OUTER JOIN LocationCodeTable LocationCodeTable1 " & _
            "ON  RODetailTable.LocationID = LocationCodeTable1.LocationID " & _
            "LEFT OUTER JOIN RepairCodeTable " & _
            "ON RODetailTable.RepairID = RepairCodeTable.RepairID "

        ' The WHERE clause ends in AND, so a following sort case must append the condition that
        ' completes it. This query handles only the RO number, unit, department and location sort
        ' orders, the same four that PrintRepairOrders maps to layouts.
        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        Select Case SortOrder
            Case sortROHeaderID
                ' RO numbers are compared unquoted, so a blank or non-numeric code is widened to 0
                ' or 999999999 and written back into FirstCode and LastCode. For example,
                ' FirstCode "" and LastCode "A12" give Between 0 and 999999999, which covers every
                ' RO number up to nine digits.
                If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then FirstCode = "0"
                If LastCode = Space(0) Or Not IsNumeric(LastCode) Then LastCode = "999999999"
                pSQLCmd = pSQLCmd + " ROHeaderTable.ROHeaderID Between " & FirstCode & _
                        " and " & LastCode & " "
            ' Unit, department and location codes are compared as quoted text and get no defaults;
            ' they are matched against the header's unit and location, not the detail line's
            ' repair location.
            Case sortUnitID
                pSQLCmd = pSQLCmd + " UnitMasterTable.UnitCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortDepartment
                pSQLCmd = pSQLCmd + " DepartmentCodeTable.DepartmentCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortLocation
                pSQLCmd = pSQLCmd + " LocationCodeTable.LocationCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
        End Select

        ' The filter adds a status test and picks which date the FirstDate to LastDate range
        ' applies to: DateCompleted for closed orders and DateScheduled for the rest. The dates go
        ' into quoted literals using their default string conversion. This method leaves
        ' ReportFilterText as it was, unlike the other query builders.
        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
            ' NO FILTER, or any filter string not listed above, adds no status condition.
            Case Else
                If Not IsNothing(FirstDate) Then
                    pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                            FirstDate & "' and '" & LastDate & "' "
                End If
        End Select

        ' RO number, repair location and repair code are the trailing keys in every branch, so
        ' within each first key the detail lines of one repair order stay together, grouped by
        ' repair location and then by repair code.
        Select Case SortOrder
            Case sortROHeaderID
                pSQLCmd = pSQLCmd & " Order By ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortUnitID
                pSQLCmd = pSQLCmd & " Order By UnitMasterTable.UnitCode, " & _
                        "ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortDepartment
                pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                        "ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortLocation
                pSQLCmd = pSQLCmd & " Order By LocationCodeTable.LocationCode, " & _
                        "ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
        End Select

        SQLCommand = pSQLCmd
    End Sub

    ''' <summary>
    ''' Query for the summary RO list: one row per detail line, carrying unit, status, customer,
    ''' class and repair information. The detail table and its repair, assembly, cost and repair
    ''' location lookups are left joined, so an order with no detail lines still gives one row with
    ''' nulls there. The header lookups are inner joins, so an order missing a unit, department,
    ''' employee, customer, unit status, class, tax or location row is dropped.
    ''' </summary>
    Private Sub SummaryROList_SQLCommand()
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        'Summary RO List SQL Command
        pSQLCmd = "SELECT SystemControlTable.SystemCode, " & _
                "ROHeaderTable.ROHeaderID, " & _
                "ROHeaderTable.AlternateRONumber, " & _
                "ROHeaderTable.DateScheduled, " & _
                "ROHeaderTable.EstimatedCompletion, " & _
                "ROHeaderTable.DateCompleted, " & _
                "ROHeaderTable.Status, " & _
                "ROHeaderTable.UnitID, " & _
                "ROHeaderTable.HourMeter, " & _
                "ROHeaderTable.Odometer, " & _
                "ROHeaderTable.OtherMeter, " & _
                "ROHeaderTable.Reason, " & _
                "ROHeaderTable.Requestor, " & _
                "UnitMasterTable.UnitCode, " & _
                "UnitMasterTable.CompanyOwned, " & _
                "UnitStatusCodeTable.UnitStatusCode, " & _
                "CustomerCodeTable.CustomerCode, " & _
                "DepartmentCodeTable.DepartmentCode, " & _
                "LocationCodeTable.LocationCode, " & _
                "EmployeeMasterTable.EmployeeCode, " & _
                "TaxCodeTable.TaxCode, " & _
                "ClassCodeTable.ClassCode, " & _
                "RODetailTable.RODetailID, " & _
                "RODetailTable.InsideRepair, " & _
                "RODetailTable.DetailMemo, " & _
                "LocationCodeTable1.LocationCode AS RepairLocationCode, " & _
                "RepairCodeTable.RepairCode, " & _
                "AssemblyCodeTable.AssemblyCode, " & _
                "CostCodeTable.CostCode " & _
            "FROM ROHeaderTable " & _
            "INNER JOIN SystemControlTable " & _
            "ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
            "LEFT OUTER JOIN RODetailTable " & _
            "ON  RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
            "INNER JOIN UnitMasterTable " & _
            "ON  ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
            "INNER " & _
            " JOIN DepartmentCodeTable " & _
            "ON  ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
            "INNER JOIN EmployeeMasterTable " & _
            "ON  ROHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
            "INNER JOIN CustomerCodeTable " & _
            "ON  UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
            "INNER JOIN UnitStatusCodeTable " & _
            "ON  UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
            "INNER JOIN ClassCodeTable " & _
            "ON  UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
            "INNER JOIN TaxCodeTable " & _
            "ON  ROHeaderTable.TaxID = TaxCodeTable.TaxID " & _
            "INNER JOIN LocationCodeTable " & _
            "ON  ROHeaderTable.LocationID = LocationCodeTable.LocationID " & _
            "LEFT OUTER JOIN AssemblyCodeTable " & _
            " ON AssemblyCodeTable.AssemblyID = RODetailTable.AssemblyID " & _
            "LEFT OUTER JOIN CostCodeTable " & _
            "ON  RODetailTable.CostID = CostCodeTable.CostID " & _
            "LEFT OUTER JOIN LocationCodeTable LocationCodeTable1 " & _
            "ON  RODetailTable.LocationID = LocationCodeTable1.LocationID " & _
            "LEFT OUTER JOIN RepairCodeTable " & _
            "ON RODetailTable.RepairID = RepairCodeTable.RepairID "

        ' The WHERE clause ends in AND; each of the ten sort orders handled below supplies the
        ' condition that completes it.
        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        Select Case SortOrder
            Case sortROHeaderID
                If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then FirstCode = "0"
                If LastCode = Space(0) Or Not IsNumeric(LastCode) Then LastCode = "999999999"
                ' Same 0 to 999999999 defaults as the print query, needed because the RO numbers
                ' here are also compared unquoted.
                pSQLCmd = pSQLCmd + " ROHeaderTable.ROHeaderID Between " & FirstCode & _
                        " and " & LastCode & " "
            Case sortUnitID
                pSQLCmd = pSQLCmd + " UnitMasterTable.UnitCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortDepartment
                pSQLCmd = pSQLCmd + " DepartmentCodeTable.DepartmentCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortLocation
                pSQLCmd = pSQLCmd + " LocationCodeTable.LocationCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortClassCode
                pSQLCmd = pSQLCmd + " ClassCodeTable.ClassCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            ' Cost code belongs to the detail line, so this range keeps only lines whose cost code
            ' falls inside it, and orders with no detail lines, whose cost code is null, drop out.
            Case sortCostCode
                pSQLCmd = pSQLCmd + " CostCodeTable.CostCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            ' The alternate RO number is compared as text, so the order is by characters: "100"
            ' falls between "1" and "2".
            Case sortAltRONumber
                pSQLCmd = pSQLCmd + " ROHeaderTable.AlternateRONumber Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            ' The three date sorts filter on their own date column with FirstDate and LastDate
            ' instead of the codes. The filter below adds a second date range, so with NO FILTER
            ' and date complete sorting a row needs both DateCompleted and DateScheduled inside
            ' the range.
            Case sortDateComplete
                pSQLCmd = pSQLCmd + " ROHeaderTable.DateCompleted Between '" & FirstDate & _
                        "' and '" & LastDate & "' "
            Case sortDateSched
                pSQLCmd = pSQLCmd + " ROHeaderTable.DateScheduled Between '" & FirstDate & _
                        "' and '" & LastDate & "' "
            Case sortEstComplete
                pSQLCmd = pSQLCmd + " ROHeaderTable.EstimatedCompletion Between '" & FirstDate & _
                        "' and '" & LastDate & "' "
        End Select

        ' Each branch also fills ReportFilterText with the status and the date column the range
        ' applies to, formatted with ToShortDateString for printing on the report.
        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString

            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
        End Select

        ' Each branch leads with the column its sort filters on, then RO number, repair location
        ' and repair code, so the detail lines of one order stay together under each leading
        ' value.
        Select Case SortOrder
            Case sortROHeaderID
                pSQLCmd = pSQLCmd & " Order By ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortUnitID
                pSQLCmd = pSQLCmd & " Order By UnitMasterTable.UnitCode, " & _
                        "ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortDepartment
                pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                        "ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortLocation
                pSQLCmd = pSQLCmd & " Order By LocationCodeTable.LocationCode, " & _
                        "ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortClassCode
                pSQLCmd = pSQLCmd & " Order By ClassCodeTable.ClassCode, " & _
                        "ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortCostCode
                pSQLCmd = pSQLCmd & " Order By CostCodeTable.CostCode, " & _
                        "ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortAltRONumber
                pSQLCmd = pSQLCmd & " Order By ROHeaderTable.AlternateRONumber, " & _
                        " ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortDateComplete
                pSQLCmd = pSQLCmd & " Order By ROHeaderTable.DateCompleted, " & _
                        " ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortDateSched
                pSQLCmd = pSQLCmd & " Order By ROHeaderTable.DateScheduled, " & _
                        " ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
            Case sortEstComplete
                pSQLCmd = pSQLCmd & " Order By ROHeaderTable.EstimatedCompletion, " & _
                        " ROHeaderTable.ROHeaderID, " & _
                        "LocationCodeTable1.LocationCode, " & _
                        " RepairCodeTable.RepairCode;"
        End Select

        SQLCommand = pSQLCmd
    End Sub

    ''' <summary>
    ''' Query for the summary cost list: header columns only, so one row per repair order. ROTotal
    ''' is computed in SQL as labor plus parts plus other; for example 120 + 45.50 + 10 gives
    ''' 175.50. All lookups are inner joins, so an order without a matching unit, department, class,
    ''' location or unit status row is left out.
    ''' </summary>
    Private Sub SummaryROCostList_SQLCommand()
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        'Summary RO Cost List SQL Command
        pSQLCmd = "SELECT SystemControlTable.SystemCode, " & _
                "ROHeaderTable.ROHeaderID, " & _
                "ROHeaderTable.AlternateRONumber, " & _
                "ROHeaderTable.DateScheduled, " & _
                "ROHeaderTable.EstimatedCompletion, " & _
                "ROHeaderTable.DateCompleted, " & _
                "ROHeaderTable.Status, " & _
                "ROHeaderTable.ROLabor, " & _
                "ROHeaderTable.ROParts, " & _
                "ROHeaderTable.ROOther, " & _
                "ROHeaderTable.ROLabor + " & _
                "ROHeaderTable.ROParts + " & _
                "ROHeaderTable.ROOther AS ROTotal, " & _
                "UnitMasterTable.UnitCode, " & _
                "UnitStatusCodeTable.UnitStatusCode, " & _
                "DepartmentCodeTable.DepartmentCode, " & _
                "LocationCodeTable.LocationCode, " & _
                "ClassCodeTable.ClassCode " & _
                "FROM ROHeaderTable " & _
                "INNER JOIN SystemControlTable " & _
                "ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN UnitMasterTable " & _
                "ON  ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                "INNER " & _
                " JOIN DepartmentCodeTable " & _
                "ON  ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                "INNER JOIN ClassCodeTable " & _
                "ON  UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                "INNER JOIN LocationCodeTable " & _
                "ON  ROHeaderTable.LocationID = LocationCodeTable.LocationID " & _
                "INNER JOIN UnitStatusCodeTable " & _
                "ON  UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID "

        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        ' The two-part sort orders filter on their first part only. Department/class and
        ' department/location restrict the department code range, location/department restricts
        ' the location code range, and the second part only affects ORDER BY.
        Select Case SortOrder
            Case sortROHeaderID
                ' Unquoted RO number range; blank or non-numeric input becomes 0 or 999999999 and
                ' is written back into FirstCode and LastCode.
                If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then FirstCode = "0"
                If LastCode = Space(0) Or Not IsNumeric(LastCode) Then LastCode = "999999999"
                pSQLCmd = pSQLCmd + " ROHeaderTable.ROHeaderID Between " & FirstCode & _
                        " and " & LastCode & " "
            Case sortUnitID
                pSQLCmd = pSQLCmd + " UnitMasterTable.UnitCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortDepartment, sortDepartmentClass, sortDepartmentLocation
                pSQLCmd = pSQLCmd + " DepartmentCodeTable.DepartmentCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortLocation, sortLocationDepartment
                pSQLCmd = pSQLCmd + " LocationCodeTable.LocationCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortClassCode
                pSQLCmd = pSQLCmd + " ClassCodeTable.ClassCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
        End Select

        ' Same status and date filter as the other list queries; CLOSED ranges on DateCompleted,
        ' every other choice on DateScheduled.
        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
        End Select

        ' RO number is the last key in every branch, so orders sharing the leading codes list in
        ' ascending RO number. For department/class, department code A with classes 2 and 1 lists
        ' class 1 first, then class 2.
        Select Case SortOrder
            Case sortROHeaderID
                pSQLCmd = pSQLCmd & " Order By ROHeaderTable.ROHeaderID;"
            Case sortUnitID
                pSQLCmd = pSQLCmd & " Order By UnitMasterTable.UnitCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortDepartment
                pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortLocation
                pSQLCmd = pSQLCmd & " Order By LocationCodeTable.LocationCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortClassCode
                pSQLCmd = pSQLCmd & " Order By ClassCodeTable.ClassCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortDepartmentClass
                pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                        "ClassCodeTable.ClassCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortDepartmentLocation
                pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortLocationDepartment
                pSQLCmd = pSQLCmd & " Order By LocationCodeTable.LocationCode, " & _
                        "DepartmentCodeTable.DepartmentCode, " & _
                        "ROHeaderTable.ROHeaderID;"
        End Select

        SQLCommand = pSQLCmd
    End Sub

    ''' <summary>
    ''' Query for both the standard and the detail cost lists: one row per detail line, with header
    ''' and unit data repeated. RODetailTotal is labor plus parts plus other for the line, for
    ''' example 60 + 22.75 + 0 = 82.75. The detail table is left joined, so an order with no lines
    ''' gives one row with null detail columns; the header lookups are inner joins and drop orders
    ''' missing a unit, department, class, customer or location row.
    ''' </summary>
    Private Sub DetailROCostList_SQLCommand()
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        'Detail RO Cost List SQL Command
        pSQLCmd = "SELECT SystemControlTable.SystemCode, " & _
                "ROHeaderTable.ROHeaderID, " & _
                "ROHeaderTable.AlternateRONumber, " & _
                "ROHeaderTable.DateScheduled, " & _
                "ROHeaderTable.EstimatedCompletion, " & _
                "ROHeaderTable.DateCompleted, " & _
                "ROHeaderTable.DownTime, " & _
                "ROHeaderTable.Status, " & _
                "ROHeaderTable.RENumber, " & _
                "ROHeaderTable.HourMeter, " & _
                "ROHeaderTable.Odometer, " & _
                "ROHeaderTable.OtherMeter, " & _
                "UnitMasterTable.UnitCode, " & _
                "UnitMasterTable.CompanyOwned, " & _
                "CustomerCodeTable.CustomerCode, " & _
                "DepartmentCodeTable.DepartmentCode, " & _
                "LocationCodeTable.LocationCode, " & _
                "ClassCodeTable.ClassCode, " & _
                "RODetailTable.RODetailID, " & _
                "RODetailTable.InsideRepair, " & _
                "RODetailTable.RODetailLabor, " & _
                "RODetailTable.RODetailParts, " & _
                "RODetailTable.RODetailOther, " & _
                "RODetailTable.RODetailLabor + " & _
                "RODetailTable.RODetailParts + " & _
                "RODetailTable.RODetailOther AS RODetailTotal, " & _
                "LocationCodeTable1.LocationCode AS RepairLocationCode, " & _
                "RepairCodeTable.RepairCode, " & _
                "AssemblyCodeTable.AssemblyCode, " & _
                "CostCodeTable.CostCode " & _
                "FROM ROHeaderTable " & _
                "INNER JOIN SystemControlTable " & _
                "ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "LEFT OUTER JOIN RODetailTable " & _
                "ON  RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                "INNER JOIN UnitMasterTable " & _
                "ON  ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                "INNER " & _
                " JOIN DepartmentCodeTable " & _
                "ON  ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                "INNER JOIN ClassCodeTable " & _
                "ON  UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                "INNER JOIN CustomerCodeTable " & _
                "ON  UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
                "INNER JOIN LocationCodeTable " & _
                "ON  ROHeaderTable.LocationID = LocationCodeTable.LocationID " & _
            "LEFT OUTER JOIN AssemblyCodeTable " & _
            " ON AssemblyCodeTable.AssemblyID = RODetailTable.AssemblyID " & _
            "LEFT OUTER JOIN CostCodeTable " & _
            "ON  RODetailTable.CostID = CostCodeTable.CostID " & _
                "LEFT OUTER JOIN LocationCodeTable LocationCodeTable1 " & _
                "ON  RODetailTable.LocationID = LocationCodeTable1.LocationID " & _
                "LEFT OUTER JOIN RepairCodeTable " & _
                "ON RODetailTable.RepairID = RepairCodeTable.RepairID "

        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        ' Same code filtering as the summary cost list: two-part sorts restrict on their first
        ' part only, and RO numbers get the 0 to 999999999 defaults.
        Select Case SortOrder
            Case sortROHeaderID
                If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then FirstCode = "0"
                If LastCode = Space(0) Or Not IsNumeric(LastCode) Then LastCode = "999999999"
                pSQLCmd = pSQLCmd + " ROHeaderTable.ROHeaderID Between " & FirstCode & _
                        " and " & LastCode & " "
            Case sortUnitID
                pSQLCmd = pSQLCmd + " UnitMasterTable.UnitCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortDepartment, sortDepartmentClass, sortDepartmentLocation
                pSQLCmd = pSQLCmd + " DepartmentCodeTable.DepartmentCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortLocation, sortLocationDepartment
                pSQLCmd = pSQLCmd + " LocationCodeTable.LocationCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
            Case sortClassCode
                pSQLCmd = pSQLCmd + " ClassCodeTable.ClassCode Between '" & SQLText(FirstCode) & _
                        "' and '" & SQLText(LastCode) & "' "
        End Select

        ' ReportFilterText is written alongside each status and date condition, so the printed
        ' text matches the date column that was filtered.
        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
        End Select

        ' Orders by the same keys as the summary cost list; the detail lines of one order follow
        ' in whatever order the database returns them, since no detail column is sorted on.
        Select Case SortOrder
            Case sortROHeaderID
                pSQLCmd = pSQLCmd & " Order By ROHeaderTable.ROHeaderID;"
            Case sortUnitID
                pSQLCmd = pSQLCmd & " Order By UnitMasterTable.UnitCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortDepartment
                pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortLocation
                pSQLCmd = pSQLCmd & " Order By LocationCodeTable.LocationCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortClassCode
                pSQLCmd = pSQLCmd & " Order By ClassCodeTable.ClassCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortDepartmentClass
                pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                        "ClassCodeTable.ClassCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortDepartmentLocation
                pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "ROHeaderTable.ROHeaderID;"
            Case sortLocationDepartment
                pSQLCmd = pSQLCmd & " Order By LocationCodeTable.LocationCode, " & _
                        "DepartmentCodeTable.DepartmentCode, " & _
                        "ROHeaderTable.ROHeaderID;"
        End Select

        SQLCommand = pSQLCmd
    End Sub

    ''' <summary>
    ''' Builds a multi-statement batch for the labor analysis. The first SELECT copies one row per
    ''' detail line into the temporary table #WorkingData, with four amount columns cast to
    ''' decimal(18, 2) and set to 0. Four UPDATE statements then fill those columns from the vendor,
    ''' labor, inside parts and outside parts tables, the rows are returned, and the table is
    ''' dropped. All of it is one text assigned to SQLCommand, so the statements run in order as a
    ''' single batch.
    ''' </summary>
    Private Sub LaborCostAnalysis_SQLCommand()
        Dim pLocalCommand As SqlCommand = New SqlCommand
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        ' The detail table is left joined, but the inner join on RepairCodeTable.RepairID that
        ' follows needs a detail row, so orders with no detail lines produce no rows here.
        pSQLCmd = "Select SystemControlTable.SystemCode, ROHeaderTable.ROHeaderID, " & _
                " UnitMasterTable.UnitCode, " & _
                " ROHeaderTable.DateCompleted, ROHeaderTable.Status, RODetailTable.RODetailID, " & _
                "  RODetailTable.InsideRepair, " & _
                "  RepairCodeTable.RepairCode, RODetailOther, " & _
                " Cast(0 as [decimal](18, 2) ) AS VendorAmount, " & _
                " Cast(0 as [decimal](18, 2) ) AS LaborAmount,  " & _
                "Cast(0 as [decimal](18, 2) ) AS InsideParts, " & _
                " Cast(0 as [decimal](18, 2) ) AS VendorParts " & _
                " INTO #WorkingData " & _
                " From ROHeaderTable INNER JOIN SystemControlTable ON ROHeaderTable.SystemID = SystemControlTable.SystemID" & _
                " Left Outer Join RODetailTable ON  " & _
                "ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                "Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID" & _
                " Inner Join RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "

        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        ' This report always restricts on unit code, whatever SortOrder holds, and never uses the
        ' RO number defaults.
        pSQLCmd = pSQLCmd + "(UnitMasterTable.UnitCode Between '" & _
                SQLText(FirstCode) & "' AND '" & _
                SQLText(LastCode) & "') "

        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
        End Select

        ' The ORDER BY belongs to the SELECT INTO that fills the temporary table; the final SELECT
        ' that returns the rows has no ORDER BY of its own.
        pSQLCmd = pSQLCmd & " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID, " & _
                "RepairCodeTable.RepairCode;"
        ' Vendor cost per detail line is the sum of amount plus tax over its vendor rows. For
        ' example, rows of 100 + 8 and 50 + 4 give 162. ISNULL turns a line with no vendor rows
        ' into 0 instead of null.
        pSQLCmd = pSQLCmd & "Update #WorkingData Set VendorAmount = ISNull((Select Sum(ROVendorTable.VendorAmount + ROVendorTable.ROVendorTax) " & _
                "From ROVendorTable Where ROVendorTable.RODetailID = #WorkingData.RODetailID), 0);"

        ' Labor per detail line is the sum of time times rate. For example, 2.5 hours at 40 and 1
        ' hour at 60 give 100 + 60 = 160; no labor rows gives 0.
        pSQLCmd = pSQLCmd & "Update #WorkingData " & _
                " Set LaborAmount = ISNull((Select Sum(ROLaborTable.ROTime * ROLaborTable.RORate) " & _
                "From ROLaborTable Where ROLaborTable.RODetailID = #WorkingData.RODetailID), 0);"

        ' Inside parts are the sum of quantity times cost plus tax. For example, 3 at 10.00 with
        ' tax 2.40 gives 32.40. The amount is added to the column's starting 0, so this statement
        ' must run once per batch.
        pSQLCmd = pSQLCmd & "Update #WorkingData " & _
                " Set InsideParts = InsideParts + ISNULL((Select Sum((ROInventoryPartsTable.ROQty * ROInventoryPartsTable.ROCost) + ROInventoryPartsTable.ROTax) " & _
                "From ROInventoryPartsTable Where ROInventoryPartsTable.RODetailID = #WorkingData.RODetailID), 0);"

        ' Outside parts also include freight: 2 at 15.00 with tax 2.10 and freight 5.00 gives
        ' 30.00 + 2.10 + 5.00 = 37.10. No rows leaves the starting 0.
        pSQLCmd = pSQLCmd & "Update #WorkingData " & _
                "Set VendorParts = VendorParts + ISNull((Select Sum((ROOutsidePartsTable.ROQty * ROOutsidePartsTable.ROCost) +  " & _
                "ROOutsidePartsTable.ROTax  +  " & _
                "ROOutsidePartsTable.ROFreight) " & _
                "From ROOutsidePartsTable Where ROOutsidePartsTable.RODetailID = #WorkingData.RODetailID), 0);"

        ' Returning the rows before dropping the table keeps the result set available to the
        ' caller; moving the DROP earlier would make this SELECT fail.
        pSQLCmd = pSQLCmd & "Select * From #WorkingData;"
        pSQLCmd = pSQLCmd & "Drop Table #WorkingData;"

        SQLCommand = pSQLCmd
        ' TableName stays set to the temporary table for any later report run on the same
        ' instance, since the constructor is the only other place that assigns it.
        TableName = "#WorkingData"

        pLocalCommand = Nothing

    End Sub

    ''' <summary>
    ''' Query for the down time analysis: header rows only, one per repair order, with DownTime,
    ''' ROTotal (labor plus parts plus other) and the unit's class, model and model year. All joins
    ''' are inner, so an order without a matching unit, model or class row is left out.
    ''' </summary>
    Private Sub DownTime_SQLCommand()
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        'Down Time Report SQL Command
        pSQLCmd = "Select SystemControlTable.SystemCode, ROHeaderTable.ROHeaderID, " & _
                " ROHeaderTable.DateCompleted, ROHeaderTable.DateScheduled, ROHeaderTable.Status, ROHeaderTable.DownTime, ROHeaderTable.ROLabor + " & _
                " ROHeaderTable.ROParts + " & _
                " ROHeaderTable.ROOther AS ROTotal, " & _
                " UnitMasterTable.UnitCode, UnitMasterTable.ModelYear, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode" & _
                " From ROHeaderTable INNER JOIN SystemControlTable ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID Inner Join ModelCodeTable ON" & _
                " UnitMasterTable.ModelID = ModelCodeTable.ModelID" & _
                " Inner Join ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID "

        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        ' Only the unit and class sort orders complete the WHERE clause that ends in AND, matching
        ' PrintDownTimeReport, which assigns layouts for these two sorts only.
        Select Case SortOrder
            Case sortUnitID
                pSQLCmd = pSQLCmd + " UnitMasterTable.UnitCode Between '" & _
                        SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
            Case sortClassCode
                pSQLCmd = pSQLCmd + " ClassCodeTable.ClassCode Between '" & _
                        SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
        End Select

        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
        End Select

        ' Class order sorts by unit within each class, then by RO number, so each unit's orders
        ' stay together inside its class.
        Select Case SortOrder
            Case sortUnitID
                pSQLCmd = pSQLCmd & " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"
            Case sortClassCode
                pSQLCmd = pSQLCmd & " Order By ClassCodeTable.ClassCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"
        End Select

        SQLCommand = pSQLCmd
    End Sub

    ''' <summary>
    ''' Query for the outside maintenance report: one row per vendor row on a detail line. The inner
    ''' join on ROVendorTable keeps only detail lines with at least one vendor row, and a line with
    ''' two vendors appears twice, repeating its labor, parts and other amounts.
    ''' </summary>
    Private Sub OutsideMaintenance_SQLCommand()
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        'Outside Maintenance Report SQL Command

        pSQLCmd = "SELECT SystemControlTable.SystemCode, " & _
                "ROHeaderTable.ROHeaderID, " & _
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
                "FROM ROHeaderTable " & _
                "INNER JOIN SystemControlTable " & _
                "ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN RODetailTable " & _
                "ON  ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                "INNER JOIN UnitMasterTable " & _
                "ON  ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                "INNER JOIN RepairCodeTable " & _
                "ON  RODetailTable.RepairID = RepairCodeTable.RepairID " & _
                "INNER JOIN ModelCodeTable " & _
                "ON  UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                "INNER JOIN DepartmentCodeTable " & _
                "ON  ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                "INNER JOIN ROVendorTable " & _
                "ON  RODetailTable.RODetailID = ROVendorTable.RODetailID " & _
                "INNER JOIN VendorCodeTable " & _
                "ON  ROVendorTable.VendorID = VendorCodeTable.VendorID "

        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        ' Both branches keep only outside repairs, InsideRepair = 0. Vendor code sorting filters
        ' on the vendor range; every other sort order, not only department, filters on the
        ' department code range.
        If SortOrder = sortVendorCode Then
            pSQLCmd = pSQLCmd + " RODetailTable.InsideRepair = 0 AND " & _
                    "VendorCodeTable.VendorCode Between '" & _
                    SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
        Else
            pSQLCmd = pSQLCmd + " RODetailTable.InsideRepair = 0 AND " & _
                    "DepartmentCodeTable.DepartmentCode Between '" & _
                    SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "
        End If

        ' The status filter and ReportFilterText follow the same pattern as the other queries,
        ' applying the range to DateCompleted only for CLOSED.
        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
        End Select

        ' The non-vendor branch orders by department, then vendor, then RO number, so within one
        ' department the rows group by vendor.
        If SortOrder = sortVendorCode Then
            pSQLCmd = pSQLCmd & " Order By VendorCodeTable.VendorCode, " & _
                    "ROHeaderTable.ROHeaderID;"
        Else
            pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                    "VendorCodeTable.VendorCode, " & _
                    "ROHeaderTable.ROHeaderID;"
        End If

        SQLCommand = pSQLCmd
    End Sub

    ''' <summary>
    ''' Query for the inside maintenance report: one row per detail line marked as an inside repair.
    ''' Every join is inner, so lines without a matching repair, unit, model or department row are
    ''' left out.
    ''' </summary>
    Private Sub InsideMaintenance_SQLCommand()
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        'Inside Maintenance Report SQL Command

        pSQLCmd = "SELECT SystemControlTable.SystemCode, " & _
                "ROHeaderTable.ROHeaderID, " & _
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
                " RepairCodeTable.RepairCode " & _
                "FROM ROHeaderTable " & _
                "INNER JOIN SystemControlTable " & _
                "ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN RODetailTable " & _
                "ON  ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                "INNER JOIN UnitMasterTable " & _
                "ON  ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                "INNER JOIN RepairCodeTable " & _
                "ON  RODetailTable.RepairID = RepairCodeTable.RepairID " & _
                "INNER JOIN ModelCodeTable " & _
                "ON  UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                "INNER JOIN DepartmentCodeTable " & _
                "ON ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID "

        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        ' Inside repairs only, and the code range always applies to department code whatever
        ' SortOrder holds, matching the single department ordering below.
        pSQLCmd = pSQLCmd + "RODetailTable.InsideRepair = 1 AND " & _
                "DepartmentCodeTable.DepartmentCode Between '" & _
                SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "

        ' Status and date conditions and the printed filter text follow the same rules as in the
        ' other queries.
        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
        End Select

        pSQLCmd = pSQLCmd & " Order By DepartmentCodeTable.DepartmentCode, " & _
                "ROHeaderTable.ROHeaderID;"

        SQLCommand = pSQLCmd
    End Sub

    ''' <summary>
    ''' Query for the vendor parts report: one row per outside part line, with quantity, cost, tax
    ''' and freight left for the layout to total. The joins are all inner, so a part line whose part
    ''' or vendor row is missing drops out.
    ''' </summary>
    Private Sub VendorParts_SQLCommand()
        Dim pSQLCmd As String

        pSQLCmd = Space(0)

        'Vendor Parts Report SQL Command

        pSQLCmd = "SELECT SystemControlTable.SystemCode, " & _
                "ROHeaderTable.ROHeaderID, " & _
                " ROHeaderTable.DateCompleted, " & _
                " UnitMasterTable.UnitCode, " & _
                " RODetailTable.InsideRepair, " & _
                " VendorCodeTable.VendorCode, " & _
                " PartCodeTable.PartCode, " & _
                " ROOutsidePartsTable.ROQty, " & _
                " ROOutsidePartsTable.ROCost, " & _
                " ROOutsidePartsTable.ROTax, " & _
                " ROOutsidePartsTable.ROFreight " & _
                "FROM ROHeaderTable " & _
                "INNER JOIN RODetailTable " & _
                "ON  ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                "INNER JOIN SystemControlTable " & _
                "ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN UnitMasterTable " & _
                "ON  ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                " INNER JOIN ROOutsidePartsTable " & _
                "ON  RODetailTable.RODetailID = ROOutsidePartsTable.RODetailID " & _
                "INNER JOIN PartCodeTable " & _
                "ON  ROOutsidePartsTable.PartID = PartCodeTable.PartID " & _
                " INNER JOIN VendorCodeTable " & _
                "ON  ROOutsidePartsTable.VendorID = VendorCodeTable.VendorID "

        pSQLCmd = pSQLCmd + " WHERE (SystemControlTable.SystemCode Between '" & _
                SQLText(FirstCompany) & "' AND '" & _
                SQLText(LastCompany) & "') AND "

        ' The code range always applies to the vendor on the part line, regardless of SortOrder.
        pSQLCmd = pSQLCmd + "VendorCodeTable.VendorCode Between '" & _
                SQLText(FirstCode) & "' AND '" & SQLText(LastCode) & "' "

        Select Case Filter
            Case "OPEN"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'OPEN' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Open, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CLOSED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CLOSED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateCompleted Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Closed, Date Completed Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "CANCELLED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'CANCELLED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Cancelled, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case "SUSPENDED"
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.Status = 'SUSPENDED' "
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Status Suspended, Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
            Case Else
                pSQLCmd = pSQLCmd & " AND ROHeaderTable.DateScheduled Between '" & _
                        FirstDate & "' and '" & LastDate & "' "
                ReportFilterText = "Date Scheduled Between " & FirstDate.ToShortDateString & " and " & LastDate.ToShortDateString
        End Select

        ' Rows group by vendor, then by part code within a vendor, then by RO number.
        pSQLCmd = pSQLCmd & " Order By VendorCodeTable.VendorCode, " & _
                "PartCodeTable.PartCode, " & _
                "ROHeaderTable.ROHeaderID;"

        SQLCommand = pSQLCmd
    End Sub

    ''' <summary>
    ''' Picks one of four layouts by sort order, the same four that PrintRepairOrder_SQLCommand
    ''' filters and orders by. Any other sort order leaves ReportName as it was, while the title is
    ''' set to the report type text in every case.
    ''' </summary>
    Private Sub PrintRepairOrders()
        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FWC00083.rpt"
            Case sortUnitID
                ReportName = "FWC00087.rpt"
            Case sortDepartment
                ReportName = "FWC00088.rpt"
            Case sortLocation
                ReportName = "FWC00089.rpt"
        End Select

        ReportTitle = rptPrintRO
    End Sub

    ''' <summary>
    ''' Ten sort orders each have their own layout; the two-part sort orders and vendor code set
    ''' nothing. The report level is not read, so the summary list uses the same layout at every
    ''' level, and only FormatSections reacts to the level.
    ''' </summary>
    Private Sub PrintSummaryLists()
        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FWC00116.rpt"
            Case sortUnitID
                ReportName = "FWC00120.rpt"
            Case sortDepartment
                ReportName = "FWC00121.rpt"
            Case sortLocation
                ReportName = "FWC00122.rpt"
            Case sortClassCode
                ReportName = "FWC00123.rpt"
            Case sortCostCode
                ReportName = "FWC00124.rpt"
            Case sortAltRONumber
                ReportName = "FWC00126.rpt"
            Case sortDateComplete
                ReportName = "FWC00128.rpt"
            Case sortDateSched
                ReportName = "FWC00130.rpt"
            Case sortEstComplete
                ReportName = "FWC00134.rpt"
        End Select

        ReportTitle = rptSummaryROList
    End Sub

    ''' <summary>
    ''' Summary cost list layouts, one per sort order handled by SummaryROCostList_SQLCommand. A
    ''' sort order outside these eight leaves both name and title unchanged.
    ''' </summary>
    Private Sub PrintSummaryROCostLists()
        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FWC00135.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY RO NUMBER"
            Case sortUnitID
                ReportName = "FWC00136.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY UNIT ID"
            Case sortDepartment
                ReportName = "FWC00137.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY DEPARTMENT"
            Case sortLocation
                ReportName = "FWC00138.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY LOCATION"
            Case sortClassCode
                ReportName = "FWC00139.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY CLASS CODE"
            Case sortDepartmentClass
                ReportName = "FWC00140.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY DEPARTMENT/CLASS CODE"
            Case sortDepartmentLocation
                ReportName = "FWC00141.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY DEPARTMENT/LOCATION CODE"
            Case sortLocationDepartment
                ReportName = "FWC00142.rpt"
                ReportTitle = "SUMMARY RO COST LIST BY LOCATION/DEPARTMENT CODE"
        End Select
    End Sub

    ''' <summary>
    ''' Detail cost list layouts. They read the same query as the standard layouts, from
    ''' DetailROCostList_SQLCommand.
    ''' </summary>
    Private Sub PrintDetailROCostLists()
        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FWC00143.rpt"
                ReportTitle = "DETAIL RO COST LIST BY RO NUMBER"
            Case sortUnitID
                ReportName = "FWC00144.rpt"
                ReportTitle = "DETAIL RO COST LIST BY UNIT ID"
            Case sortDepartment
                ReportName = "FWC00145.rpt"
                ReportTitle = "DETAIL RO COST LIST BY DEPARTMENT"
            Case sortLocation
                ReportName = "FWC00146.rpt"
                ReportTitle = "DETAIL RO COST LIST BY LOCATION"
            Case sortClassCode
                ReportName = "FWC00147.rpt"
                ReportTitle = "DETAIL RO COST LIST BY CLASS CODE"
            Case sortDepartmentClass
                ReportName = "FWC00148.rpt"
                ReportTitle = "DETAIL RO COST LIST BY DEPARTMENT/CLASS CODE"
            Case sortDepartmentLocation
                ReportName = "FWC00149.rpt"
                ReportTitle = "DETAIL RO COST LIST BY DEPARTMENT/LOCATION CODE"
            Case sortLocationDepartment
                ReportName = "FWC00150.rpt"
                ReportTitle = "DETAIL RO COST LIST BY LOCATION/DEPARTMENT CODE"
        End Select
    End Sub

    ''' <summary>
    ''' Standard cost list layouts, one per sort order, fed by the same detail-line query as the
    ''' detail layouts.
    ''' </summary>
    Private Sub PrintStandardROCostLists()
        Select Case SortOrder
            Case sortROHeaderID
                ReportName = "FWC00151.rpt"
                ReportTitle = "STANDARD RO COST LIST BY RO NUMBER"
            Case sortUnitID
                ReportName = "FWC00152.rpt"
                ReportTitle = "STANDARD RO COST LIST BY UNIT ID"
            Case sortDepartment
                ReportName = "FWC00153.rpt"
                ReportTitle = "STANDARD RO COST LIST BY DEPARTMENT"
            Case sortLocation
                ReportName = "FWC00154.rpt"
                ReportTitle = "STANDARD RO COST LIST BY LOCATION"
            Case sortClassCode
                ReportName = "FWC00155.rpt"
                ReportTitle = "STANDARD RO COST LIST BY CLASS CODE"
            Case sortDepartmentClass
                ReportName = "FWC00156.rpt"
                ReportTitle = "STANDARD RO COST LIST BY DEPARTMENT/CLASS CODE"
            Case sortDepartmentLocation
                ReportName = "FWC00157.rpt"
                ReportTitle = "STANDARD RO COST LIST BY DEPARTMENT/LOCATION CODE"
            Case sortLocationDepartment
                ReportName = "FWC00158.rpt"
                ReportTitle = "STANDARD RO COST LIST BY LOCATION/DEPARTMENT CODE"
        End Select
    End Sub

    ''' <summary>
    ''' The labor analysis chooses its layout by level alone; SortOrder plays no part, matching the
    ''' query, which always filters and orders by unit code.
    ''' </summary>
    Private Sub PrintLaborAnalysisList()
        Select Case ReportLevel
            Case typeSummary
                ReportName = "FWC00161.rpt"
                ReportTitle = "SUMMARY LABOR ANALYSIS REPORT"
            Case typeStandard
                ReportName = "FWC00160.rpt"
                ReportTitle = "STANDARD LABOR ANALYSIS REPORT"
            Case typeDetail
                ReportName = "FWC00159.rpt"
                ReportTitle = "DETAIL LABOR ANALYSIS REPORT"
        End Select
    End Sub

    ''' <summary>
    ''' Down time layouts depend on both sort order and level. Only unit and class sorting at
    ''' summary or detail level set a layout; any other combination, including standard level,
    ''' leaves ReportName and ReportTitle as they were.
    ''' </summary>
    Private Sub PrintDownTimeReport()
        Select Case SortOrder
            Case sortUnitID
                Select Case ReportLevel
                    Case typeSummary
                        ReportName = "FWC00163.rpt"
                        ReportTitle = "SUMMARY DOWNTIME ANALYSIS REPORT"
                    Case typeDetail
                        ReportName = "FWC00162.rpt"
                        ReportTitle = "DETAIL DOWNTIME ANALYSIS REPORT"
                End Select
            Case sortClassCode
                Select Case ReportLevel
                    Case typeSummary
                        ReportName = "FWC00309.rpt"
                        ReportTitle = "SUMMARY DOWNTIME ANALYSIS REPORT"
                    Case typeDetail
                        ReportName = "FWC00308.rpt"
                        ReportTitle = "DETAIL DOWNTIME ANALYSIS REPORT"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Vendor and department sorts each have a summary and a detail layout. The titles match across
    ''' the two sorts, so only the layout file tells them apart.
    ''' </summary>
    Private Sub PrintOutsideMaintenanceReport()
        Select Case SortOrder
            Case sortVendorCode
                Select Case ReportLevel
                    Case typeSummary
                        ReportName = "FWC00165.rpt"
                        ReportTitle = "SUMMARY OUTSIDE MAINTENANCE REPORT"
                    Case typeDetail
                        ReportName = "FWC00164.rpt"
                        ReportTitle = "DETAIL OUTSIDE MAINTENANCE REPORT"
                End Select
            Case sortDepartment
                Select Case ReportLevel
                    Case typeSummary
                        ReportName = "FWC00167.rpt"
                        ReportTitle = "SUMMARY OUTSIDE MAINTENANCE REPORT"
                    Case typeDetail
                        ReportName = "FWC00166.rpt"
                        ReportTitle = "DETAIL OUTSIDE MAINTENANCE REPORT"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Inside maintenance has a summary and a detail layout; standard level sets nothing.
    ''' </summary>
    Private Sub PrintInsideMaintenanceReport()
        Select Case ReportLevel
            Case typeSummary
                ReportName = "FWC00169.rpt"
                ReportTitle = "SUMMARY INSIDE MAINTENANCE REPORT"
            Case typeDetail
                ReportName = "FWC00168.rpt"
                ReportTitle = "DETAIL INSIDE MAINTENANCE REPORT"
        End Select
    End Sub

    ''' <summary>
    ''' Vendor parts has a summary and a detail layout; standard level sets nothing.
    ''' </summary>
    Private Sub PrintVendorPartsReport()
        Select Case ReportLevel
            Case typeSummary
                ReportName = "FWC00171.rpt"
                ReportTitle = "SUMMARY VENDOR PARTS REPORT"
            Case typeDetail
                ReportName = "FWC00170.rpt"
                ReportTitle = "DETAIL VENDOR PARTS REPORT"
        End Select
    End Sub

    ''' <summary>
    ''' Only the summary RO list at summary level changes any section; every other report, and this
    ''' list at standard or detail level, is printed with its sections as the layout defines them.
    ''' The sections are addressed by their position in the layout, so reordering sections in those
    ''' files changes which ones are hidden.
    ''' </summary>
    Private Sub clsSuppliesRpts_FormatSections() Handles Me.FormatSections
        Dim pSectionName As CRAXDRT.Section
        Dim stmp As String

        stmp = Space(0)

        Select Case TypeReport
            Case rptSummaryROList
                Select Case ReportLevel
                    Case typeSummary
                        Select Case SortOrder
                            ' Sorted by RO number, sections 5 and 8 are hidden, which the layout
                            ' comments mark as the location code group header and footer.
                            Case sortROHeaderID
                                'Suppress the Location Code Group
                                pSectionName = crReport.Sections(5)
                                pSectionName.Suppress = True
                                'Suppress the Location Code Group Footer
                                pSectionName = crReport.Sections(8)
                                pSectionName.Suppress = True
                            ' Every other sort order hides sections 6 and 9, the RO number group
                            ' header and footer. This covers all nine other summary list layouts
                            ' chosen in PrintSummaryLists, so each must hold that group at those
                            ' same positions.
                            Case Else
                                'Suppress the RO Header ID Group
                                pSectionName = crReport.Sections(6)
                                pSectionName.Suppress = True
                                'Suppress the RO Header ID GroupFooter
                                pSectionName = crReport.Sections(9)
                                pSectionName.Suppress = True

                        End Select
                End Select
        End Select

    End Sub

End Class
