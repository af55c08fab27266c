' Selects and prepares one of six payroll, time-tracking, productivity and variance reports on top
' of clsStandardReport. The constructor fills the base class's choice lists and sets defaults; the
' caller then sets TypeReport, SortOrder and ReportLevel along with the company, code and date
' bounds. When the base class raises GetReport, a Get method maps those choices to a report file
' and title. When it raises GetSQLCommand, the matching _SQL method builds the query text and
' filter caption from the same choices. Each query filters on a company-code range and, for the
' sort orders it handles, on a code range and a date range, quoting text bounds through SqlQuote;
' FormatSections hides one report section for summary output.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' The selection properties, the choice collections and the report object come from
''' clsStandardReport; this class supplies the mapping from those choices to files, titles and
''' queries.
''' </summary>
Public Class clsPayrollTimeRpts
	Inherits clsStandardReport
	
	'Type of report selections
	Public Const typePayrollTimeList As String = "PAYROLL TIME LIST"
	Public Const typeTimeTrackerList As String = "TIME TRACKER LIST"
	Public Const typeProductivityReport As String = "EMPLOYEE PRODUCTIVITY REPORT"
	Public Const typeTimeTrackerReports As String = "TIME TRACKER REPORTS"
	Public Const typePayrollTimeVariance As String = "PAYROLL TIME VARIANCE REPORT"
	Public Const typeRepairCodeVarianceReport As String = "REPAIR CODE VARIANCE REPORT"

    'Sort Orders
    Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Public Const sortBeginningDate As String = "BEGINNING DATE"
    Public Const sortTrackDate As String = "TRACK DATE"
    Public Const sortRepairCode As String = "REPAIR CODE"

    ''' <summary>
    ''' Time tracker reports and both variance reports have a separate file for each of the three
    ''' levels; the payroll list, time tracker list and productivity report treat any level other
    ''' than summary as detail.
    ''' </summary>
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"
    Public Const constTotalsRpt As String = "TOTALS REPORT"

    ''' <summary>
    ''' The order of the Add calls is the order of the base collections. The defaults set here
    ''' (payroll time list, employee code sort, summary level) form a combination that both
    ''' GetPayrollList and PayrollTime_SQL handle.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        colTypeReport.Add(typePayrollTimeList)
        colTypeReport.Add(typeTimeTrackerList)
        colTypeReport.Add(typeProductivityReport)
        colTypeReport.Add(typeTimeTrackerReports)
        colTypeReport.Add(typePayrollTimeVariance)
        colTypeReport.Add(typeRepairCodeVarianceReport)

        TypeReport = typePayrollTimeList

        colSortOrders.Add(sortEmployeeCode)
        colSortOrders.Add(sortBeginningDate)
        colSortOrders.Add(sortTrackDate)
        colSortOrders.Add(sortRepairCode)

        SortOrder = sortEmployeeCode

        colReportLevels.Add(constSummaryRpt)
        colReportLevels.Add(constDetailRpt)
        colReportLevels.Add(constTotalsRpt)

        ReportLevel = constSummaryRpt

        TableName = "PayRollTimeTable"

    End Sub
    ''' <summary>
    ''' Runs when the base class raises GetReport and routes to the method that sets ReportName and
    ''' ReportTitle for the current TypeReport; a TypeReport matching none of the constants leaves
    ''' both untouched.
    ''' </summary>
    Private Sub clsPayrollTimeRpts_GetReport() Handles MyBase.GetReport

        Select Case TypeReport
            Case typePayrollTimeList
                GetPayrollList() 'Payroll Time List
            Case typeTimeTrackerList
                GetTimeTrackerList() 'Time Tracker List
            Case typeProductivityReport
                GetProductivityReport() 'Employee Productivity Report
            Case typeTimeTrackerReports
                GetTimeTrackerReport() 'Time Tracker Report
            Case typePayrollTimeVariance
                GetPayrollTimeVarianceReport()
            Case typeRepairCodeVarianceReport
                GetRepairCodeVarianceReport()
        End Select

    End Sub
    ''' <summary>
    ''' Counterpart of the GetReport handler that routes the same TypeReport value to the method
    ''' writing SQLCommand and ReportFilterText. A new report type therefore needs a case in both
    ''' handlers, plus a Get method and an _SQL method.
    ''' </summary>
    Private Sub clsPayrollTimeRpts_GetSQLCommand() Handles MyBase.GetSQLCommand


        Select Case TypeReport
            Case typePayrollTimeList
                PayrollTime_SQL() 'Payroll Time List
            Case typeTimeTrackerList
                TimeTracker_SQL() 'Time Tracker List
            Case typeProductivityReport
                ProductivityReports_SQL() 'Employee Productivity Report
            Case typeTimeTrackerReports
                TimeTrackerReports_SQL() 'Time Tracker Report
            Case typePayrollTimeVariance
                PayrollTimeVarianceReports_SQL() 'Payroll Time Variance Report
            Case typeRepairCodeVarianceReport
                RepairCodeVarianceReports_SQL()
        End Select

    End Sub

    ''' <summary>
    ''' Under either sort, summary and detail share one report file, FWC00189 or FWC00190, and only
    ''' the title tells the levels apart; the totals level gets the detail title. Sort orders other
    ''' than these two assign nothing.
    ''' </summary>
    Private Sub GetPayrollList()

        Select Case SortOrder
            Case sortEmployeeCode
                ReportName = "FWC00189.rpt"
                If Me.ReportLevel = constSummaryRpt Then
                    ReportTitle = "SUMMARY PAYROLL TIME LIST BY EMPLOYEE CODE "
                Else
                    ReportTitle = "DETAIL PAYROLL TIME LIST BY EMPLOYEE CODE "
                End If
            Case sortBeginningDate
                ReportName = "FWC00190.rpt"
                If Me.ReportLevel = constSummaryRpt Then
                    ReportTitle = "SUMMARY PAYROLL TIME LIST BY BEGINNING DATE "
                Else
                    ReportTitle = "DETAIL PAYROLL TIME LIST BY BEGINNING DATE "
                End If
        End Select

    End Sub
    Private Sub GetTimeTrackerList()

        ' Only employee code and track date sorts are handled. Any level other than summary
        ' gets the detail title.
        Select Case SortOrder
            Case sortEmployeeCode
                ReportName = "FWC00191.rpt"
                If Me.ReportLevel = constSummaryRpt Then
                    ReportTitle = "SUMMARY TIME TRACKER LIST BY EMPLOYEE CODE "
                Else
                    ReportTitle = "DETAIL TIME TRACKER LIST BY EMPLOYEE CODE "
                End If
            Case sortTrackDate
                ReportName = "FWC00192.rpt"
                If Me.ReportLevel = constSummaryRpt Then
                    ReportTitle = "SUMMARY TIME TRACKER LIST BY TRACK DATE "
                Else
                    ReportTitle = "DETAIL TIME TRACKER LIST BY TRACK DATE "
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Here the level picks the file as well as the title. Under employee code sort, summary uses
    ''' FWC00194 and any other level, totals included, uses FWC00193. Beginning date and track date
    ''' sorts assign nothing.
    ''' </summary>
    Private Sub GetProductivityReport()

        Select Case SortOrder
            Case sortEmployeeCode
                If Me.ReportLevel = constSummaryRpt Then
                    ReportName = "FWC00194.rpt"
                    ReportTitle = "SUMMARY EMPLOYEE PRODUCTIVITY REPORT BY EMPLOYEE CODE"
                Else
                    ReportName = "FWC00193.rpt"
                    ReportTitle = "DETAIL EMPLOYEE PRODUCTIVITY REPORT BY EMPLOYEE CODE"
                End If
            Case sortRepairCode
                If Me.ReportLevel = constSummaryRpt Then
                    ReportName = "FWC00196.rpt"
                    ReportTitle = "SUMMARY EMPLOYEE PRODUCTIVITY REPORT BY REPAIR CODE"
                Else
                    ReportName = "FWC00195.rpt"
                    ReportTitle = "DETAIL EMPLOYEE PRODUCTIVITY REPORT BY REPAIR CODE"
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Each of the two sorts has three files, one per level, so the six combinations map to
    ''' FWC00197 through FWC00202. A sort or level outside these leaves ReportName and ReportTitle
    ''' as they were.
    ''' </summary>
    Private Sub GetTimeTrackerReport()

        Select Case SortOrder
            Case sortEmployeeCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FWC00197.rpt"
                        ReportTitle = "DETAIL TIME TRACKER REPORT BY EMPLOYEE CODE"
                    Case constSummaryRpt
                        ReportName = "FWC00198.rpt"
                        ReportTitle = "SUMMARY TIME TRACKER REPORT BY EMPLOYEE CODE"
                    Case constTotalsRpt
                        ReportName = "FWC00199.rpt"
                        ReportTitle = "TOTALS TIME TRACKER REPORT BY EMPLOYEE CODE"
                End Select
            Case sortRepairCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FWC00200.rpt"
                        ReportTitle = "DETAIL TIME TRACKER REPORT BY REPAIR CODE"
                    Case constSummaryRpt
                        ReportName = "FWC00201.rpt"
                        ReportTitle = "SUMMARY TIME TRACKER REPORT BY REPAIR CODE"
                    Case constTotalsRpt
                        ReportName = "FWC00202.rpt"
                        ReportTitle = "TOTALS TIME TRACKER REPORT BY REPAIR CODE"
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Only ReportLevel is consulted, because PayrollTimeVarianceReports_SQL builds the same
    ''' employee-ordered query under every sort order. Summary, detail and totals map to FWC00204,
    ''' FWC00203 and FWC00205.
    ''' </summary>
    Private Sub GetPayrollTimeVarianceReport()

        Select Case ReportLevel
            Case constDetailRpt
                ReportName = "FWC00203.rpt"
                ReportTitle = "DETAIL PAYROLL TIME VARIANCE REPORT"
            Case constSummaryRpt
                ReportName = "FWC00204.rpt"
                ReportTitle = "SUMMARY PAYROLL TIME VARIANCE REPORT"
            Case constTotalsRpt
                ReportName = "FWC00205.rpt"
                ReportTitle = "TOTALS PAYROLL TIME VARIANCE REPORT"
        End Select

    End Sub
    ''' <summary>
    ''' File numbers interleave the two sorts. Employee code sort takes FWC00206, FWC00208 and
    ''' FWC00210, and repair code sort takes FWC00207, FWC00209 and FWC00211, for detail, summary
    ''' and totals in that order.
    ''' </summary>
    Private Sub GetRepairCodeVarianceReport()

        Select Case SortOrder
            Case sortEmployeeCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FWC00206.rpt"
                        ReportTitle = "DETAIL REPAIR CODE VARIANCE REPORT BY EMPLOYEE CODE"
                    Case constSummaryRpt
                        ReportName = "FWC00208.rpt"
                        ReportTitle = "SUMMARY REPAIR CODE VARIANCE REPORT BY EMPLOYEE CODE"
                    Case constTotalsRpt
                        ReportName = "FWC00210.rpt"
                        ReportTitle = "TOTALS REPAIR CODE VARIANCE REPORT BY EMPLOYEE CODE"
                End Select
            Case sortRepairCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FWC00207.rpt"
                        ReportTitle = "DETAIL REPAIR CODE VARIANCE REPORT BY REPAIR CODE"
                    Case constSummaryRpt
                        ReportName = "FWC00209.rpt"
                        ReportTitle = "SUMMARY REPAIR CODE VARIANCE REPORT BY REPAIR CODE"
                    Case constTotalsRpt
                        ReportName = "FWC00211.rpt"
                        ReportTitle = "TOTALS REPAIR CODE VARIANCE REPORT BY REPAIR CODE"
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Reads payroll time rows with their company and employee codes; the inner joins drop any
    ''' payroll row whose SystemID or EmployeeID has no matching row. Both sort branches apply
    ''' identical filters and differ only in ORDER BY. Any other sort leaves the query with the
    ''' company filter alone and no ordering.
    ''' </summary>
    Private Sub PayrollTime_SQL()
        Dim strSQL As String
        strSQL = Space(0)

        strSQL = "SELECT SystemControlTable.SystemCode, PayRollTimeTable.PayrollID, " & _
                 "PayRollTimeTable.EmployeeID, PayRollTimeTable.BeginningDate, " & _
                 "PayRollTimeTable.EndingDate, PayRollTimeTable.Hours, " & _
                 "PayRollTimeTable.Comments, EmployeeMasterTable.EmployeeCode, " & _
                 "EmployeeMasterTable.ActiveEmployee " & _
                 "FROM PayRollTimeTable INNER JOIN SystemControlTable ON " & _
                 "PayRollTimeTable.SystemID = SystemControlTable.SystemID " & _
                 "INNER JOIN EmployeeMasterTable ON PayRollTimeTable.EmployeeID = " & _
                 "EmployeeMasterTable.EmployeeID  "

        ' Between includes both ends, so FirstCompany and LastCompany both set to A selects
        ' exactly company A. SqlQuote keeps a quote inside a bound from ending the literal early:
        ' A'B is sent as 'A''B'.
        strSQL = strSQL & " WHERE (SystemControlTable.SystemCode Between '" & _
                 SqlQuote(FirstCompany) & "' AND '" & SqlQuote(LastCompany) & "') "

        Select Case SortOrder
            Case sortEmployeeCode
                strSQL = strSQL & " AND (EmployeeMasterTable.EmployeeCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "') "
                ' Dates are inserted as text through ToShortDateString, which follows the current
                ' culture's short date format, so the database has to read that format. The range
                ' is tested against BeginningDate only, never EndingDate.
                strSQL = strSQL & " AND (PayRollTimeTable.BeginningDate Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "') "
                strSQL = strSQL & " Order by EmployeeMasterTable.EmployeeCode, " & _
                         "PayrollTimeTable.BeginningDate"
            Case sortBeginningDate
                strSQL = strSQL & " AND (EmployeeMasterTable.EmployeeCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "') "
                strSQL = strSQL & " AND (PayRollTimeTable.BeginningDate Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "') "
                ' With the keys swapped, rows are grouped by date first, so two employees with the
                ' same beginning date appear together, ordered by employee code.
                strSQL = strSQL & " Order by PayrollTimeTable.BeginningDate, " & _
                         "EmployeeMasterTable.EmployeeCode"

        End Select
        ' The caption states only the date range; the company and code bounds are in SQLCommand
        ' but not in ReportFilterText.
        SQLCommand = strSQL
        ReportFilterText = "FILTER:  BEGINNING DATE BETWEEN " & _
                           FirstDate.ToShortDateString & " AND " & _
                           LastDate.ToShortDateString
    End Sub
    ''' <summary>
    ''' Reads time tracker entries with their employee and reason codes. Because of the extra inner
    ''' join to ReasonCodeTable, an entry whose ReasonID has no reason row is left out of the list.
    ''' </summary>
    Private Sub TimeTracker_SQL()
        Dim strSQL As String
        strSQL = Space(0)

        strSQL = "SELECT SystemControlTable.SystemCode, TimeTrackerTable.TimeID,  " & _
                 "TimeTrackerTable.EmployeeID,  TimeTrackerTable.TrackDate,  " & _
                 "TimeTrackerTable.ReasonID,  TimeTrackerTable.TrackTime,  " & _
                 "TimeTrackerTable.Notes,  EmployeeMasterTable.EmployeeCode,  " & _
                 "EmployeeMasterTable.ActiveEmployee,  ReasonCodeTable.ReasonCode  " & _
                 "FROM TimeTrackerTable  INNER JOIN SystemControlTable ON  " & _
                 "TimeTrackerTable.SystemID = SystemControlTable.SystemID " & _
                 "INNER JOIN EmployeeMasterTable ON  TimeTrackerTable.EmployeeID = " & _
                 "EmployeeMasterTable.EmployeeID  INNER JOIN ReasonCodeTable ON  " & _
                 "TimeTrackerTable.ReasonID = ReasonCodeTable.ReasonID   "

        strSQL = strSQL & " WHERE (SystemControlTable.SystemCode Between '" & _
                 SqlQuote(FirstCompany) & "' AND '" & SqlQuote(LastCompany) & "') "

        ' Under sortTrackDate this list is filtered and ordered by track date. A sort order not
        ' listed gets only the company filter.
        Select Case SortOrder
            Case sortEmployeeCode
                strSQL = strSQL & " AND EmployeeMasterTable.EmployeeCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
                ' These conditions are not wrapped in parentheses as in the payroll query. Since
                ' every condition is joined by AND after the parenthesised company test, the
                ' meaning is unchanged.
                strSQL = strSQL & " AND TimeTrackerTable.TrackDate Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "' "
                strSQL = strSQL & " Order by EmployeeMasterTable.EmployeeCode, " & _
                         "TimeTrackerTable.TrackDate"
            Case sortTrackDate
                strSQL = strSQL & " AND EmployeeMasterTable.EmployeeCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
                strSQL = strSQL & " AND TimeTrackerTable.TrackDate Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "' "
                strSQL = strSQL & " Order by TimeTrackerTable.TrackDate, " & _
                         "EmployeeMasterTable.EmployeeCode"
        End Select
        SQLCommand = strSQL
        ReportFilterText = "FILTER:  TRACK DATE BETWEEN " & _
                            FirstDate.ToShortDateString & " AND " & _
                            LastDate.ToShortDateString

    End Sub
    ''' <summary>
    ''' Reads the labor lines of repair orders, one row per ROLaborTable entry, joined up through
    ''' detail and header to repair code, unit, employee and department. Every join is inner, so a
    ''' labor line is dropped if its order has no matching unit or department, or its detail has no
    ''' repair code.
    ''' </summary>
    Private Sub ProductivityReports_SQL()
        Dim strSQL As String
        strSQL = Space(0)

        ' RODetailTotal is computed in the query: labor 50, parts 20 and other 5 give 75. Under
        ' standard SQL, a NULL in any of the three makes the sum NULL. The total belongs to the
        ' detail line, so it repeats on every labor row of that line.
        strSQL = "SELECT ROLaborTable.LaborDate, SystemControlTable.SystemCode, " & _
                 "ROHeaderTable.ROHeaderID,  ROHeaderTable.DateCompleted, " & _
                 "ROHeaderTable.Status, ROLaborTable.EmployeeID, " & _
                 "ROLaborTable.RORate, ROLaborTable.ROTime, " & _
                 "RODetailTable.RODetailLabor + RODetailTable.RODetailParts + " & _
                 "RODetailTable.RODetailOther as RODetailTotal, " & _
                 "RepairCodeTable.RepairCode, EmployeeMasterTable.EmployeeCode, " & _
                 "RODetailTable.InsideRepair, UnitMasterTable.UnitCode, " & _
                 "DepartmentCodeTable.DepartmentCode " & _
                 "FROM ROHeaderTable INNER JOIN SystemControlTable ON  " & _
                 "ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                 "INNER JOIN RODetailTable ON " & _
                 "ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID  INNER JOIN " & _
                 "ROLaborTable ON  RODetailTable.RODetailID = ROLaborTable.RODetailID " & _
                 "INNER  JOIN RepairCodeTable ON " & _
                 "RODetailTable.RepairID = RepairCodeTable.RepairID " & _
                 "INNER JOIN UnitMasterTable ON " & _
                 "ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                 "INNER JOIN EmployeeMasterTable ON " & _
                 "ROLaborTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
                 "INNER JOIN DepartmentCodeTable ON " & _
                 "ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID "


        strSQL = strSQL & " WHERE (SystemControlTable.SystemCode Between '" & _
                 SqlQuote(FirstCompany) & "' AND '" & SqlQuote(LastCompany) & "') "

        Select Case SortOrder
            Case sortEmployeeCode
                strSQL = strSQL & " AND EmployeeMasterTable.EmployeeCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
                ' The date range is tested against the order's DateCompleted rather than the labor
                ' line's LaborDate, so a labor row dated earlier still counts if its order was
                ' completed inside the range.
                strSQL = strSQL & " AND ROHeaderTable.DateCompleted Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "' "
                ' Only closed repair orders are counted, in both sort orders.
                strSQL = strSQL & " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL = strSQL & " Order by EmployeeMasterTable.EmployeeCode, " & _
                         "ROHeaderTable.DateCompleted"
            ' Here FirstCode and LastCode bound the repair code instead of the employee code. Rows
            ' are ordered by repair code first.
            Case sortRepairCode
                strSQL = strSQL & " AND RepairCodeTable.RepairCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
                strSQL = strSQL & " AND ROHeaderTable.DateCompleted Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "' "
                strSQL = strSQL & " AND ROHeaderTable.Status = 'CLOSED' "
                strSQL = strSQL & " Order by RepairCodeTable.RepairCode, " & _
                         "EmployeeMasterTable.EmployeeCode, ROHeaderTable.DateCompleted"
        End Select
        SQLCommand = strSQL
        ReportFilterText = "FILTER:  DATE BETWEEN " & _
                           FirstDate.ToShortDateString & " AND " & _
                           LastDate.ToShortDateString
    End Sub
    ''' <summary>
    ''' Takes every column of TimeTrackerReportView with SELECT *, so the fields the report receives
    ''' are whatever the view defines. The view's ItemCode and ItemDate columns carry the code and
    ''' date bounds.
    ''' </summary>
    Private Sub TimeTrackerReports_SQL()
        Dim strSQL As String
        strSQL = Space(0)

        strSQL = "Select * From " & _
                 "TimeTrackerReportView "

        strSQL = strSQL & " WHERE (TimeTrackerReportView.SystemCode Between '" & _
                 SqlQuote(FirstCompany) & "' AND '" & SqlQuote(LastCompany) & "') "

        Select Case SortOrder
            Case sortEmployeeCode
                strSQL = strSQL & " AND TimeTrackerReportView.EmployeeCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
                strSQL = strSQL & " AND TimeTrackerReportView.ItemDate Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "' "
                strSQL = strSQL & " Order by TimeTrackerReportView.EmployeeCode, " & _
                         "TimeTrackerReportView.ItemDate "
            ' Under repair code sort, FirstCode and LastCode bound ItemCode instead of
            ' EmployeeCode, so the same range values mean different things depending on SortOrder.
            Case sortRepairCode
                strSQL = strSQL & " AND TimeTrackerReportView.ItemCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
                strSQL = strSQL & " AND TimeTrackerReportView.ItemDate  Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "' "
                strSQL = strSQL & " Order by TimeTrackerReportView.ItemCode, " & _
                         "TimeTrackerReportView.EmployeeCode, " & _
                         "TimeTrackerReportView.ItemDate"
        End Select
        SQLCommand = strSQL
        ReportFilterText = "FILTER:  DATE BETWEEN " & _
                           FirstDate.ToShortDateString & " AND " & _
                           LastDate.ToShortDateString
    End Sub
    ''' <summary>
    ''' SortOrder is never read. The employee code range, the StartDate range and the
    ''' employee-then-date ordering apply under every sort, which matches
    ''' GetPayrollTimeVarianceReport, since it also ignores sort order.
    ''' </summary>
    Private Sub PayrollTimeVarianceReports_SQL()
        Dim strSQL As String
        strSQL = Space(0)

        strSQL = "Select * From " & _
                 "PayrollTimeVarianceView "

        strSQL = strSQL & " WHERE (PayrollTimeVarianceView.SystemCode Between '" & _
                 SqlQuote(FirstCompany) & "' AND '" & SqlQuote(LastCompany) & "') "

        strSQL = strSQL & " AND PayrollTimeVarianceView.EmployeeCode Between '" & _
                 SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
        strSQL = strSQL & " AND PayrollTimeVarianceView.StartDate Between '" & _
                 FirstDate.ToShortDateString & "' and '" & _
                 LastDate.ToShortDateString & "' "
        strSQL = strSQL & " Order by PayrollTimeVarianceView.EmployeeCode , " & _
                 "PayrollTimeVarianceView.StartDate"
        SQLCommand = strSQL
        ReportFilterText = "FILTER: DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & _
                           LastDate.ToShortDateString
    End Sub
    ''' <summary>
    ''' Reads labor lines together with their repair code's StandardTime. The company range is
    ''' matched through EmployeeMasterTable.SystemID, so rows are picked by the employee's company.
    ''' ProductivityReports_SQL instead matches through the repair order header's SystemID.
    ''' </summary>
    Private Sub RepairCodeVarianceReports_SQL()
        Dim strSQL As String
        strSQL = Space(0)

        strSQL = "SELECT SystemControlTable.SystemCode, EmployeeMasterTable.EmployeeCode, " & _
                 "ROLaborTable.LaborDate, ROLaborTable.ROTime, RepairCodeTable.RepairCode, " & _
                 "ROHeaderTable.ROHeaderID, ROHeaderTable.SystemID, " & _
                 "UnitMasterTable.UnitCode, RepairCodeTable.StandardTime " & _
                 "FROM EmployeeMasterTable INNER JOIN ROLaborTable ON " & _
                 "EmployeeMasterTable.EmployeeID = ROLaborTable.EmployeeID INNER JOIN " & _
                 "SystemControlTable ON EmployeeMasterTable.SystemID = " & _
                 "SystemControlTable.SystemID INNER JOIN RODetailTable " & _
                 "ON ROLaborTable.RODetailID = RODetailTable.RODetailID " & _
                 "INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID = " & _
                 "ROHeaderTable.ROHeaderID INNER JOIN RepairCodeTable ON " & _
                 "RODetailTable.RepairID = RepairCodeTable.RepairID " & _
                 "INNER JOIN UnitMasterTable ON " & _
                 "ROHeaderTable.UnitID = UnitMasterTable.UnitID "

        strSQL = strSQL & " WHERE (SystemControlTable.SystemCode Between '" & _
                 SqlQuote(FirstCompany) & "' AND '" & SqlQuote(LastCompany) & "') "

        Select Case SortOrder
            Case sortEmployeeCode
                strSQL = strSQL & " AND EmployeeMasterTable.EmployeeCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
                ' Dates are filtered on LaborDate, the date of the labor line itself, unlike the
                ' productivity query, which uses the order's completion date. No repair order
                ' status is tested here.
                strSQL = strSQL & " AND ROLaborTable.LaborDate Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "' "
                ' Only repair codes with a nonzero StandardTime are kept, under either sort. Each
                ' appended fragment starts with a space because the one before may not end with
                ' one, as this clause does before Order by.
                strSQL = strSQL & " AND RepairCodeTable.StandardTime <> 0"
                strSQL = strSQL & " Order by EmployeeMasterTable.EmployeeCode, " & _
                         "RepairCodeTable.RepairCode, " & _
                         "ROLaborTable.LaborDate "
            Case sortRepairCode
                strSQL = strSQL & " AND RepairCodeTable.RepairCode Between '" & _
                         SqlQuote(FirstCode) & "' and '" & SqlQuote(LastCode) & "' "
                strSQL = strSQL & " AND ROLaborTable.LaborDate  Between '" & _
                         FirstDate.ToShortDateString & "' and '" & _
                         LastDate.ToShortDateString & "' "
                strSQL = strSQL & " AND RepairCodeTable.StandardTime <> 0"
                strSQL = strSQL & " Order by RepairCodeTable.RepairCode, " & _
                         "EmployeeMasterTable.EmployeeCode, " & _
                         "ROLaborTable.LaborDate"
        End Select
        SQLCommand = strSQL
        ReportFilterText = "FILTER:  DATE BETWEEN " & _
                           FirstDate.ToShortDateString & " AND " & _
                           LastDate.ToShortDateString
    End Sub

    ''' <summary>
    ''' Runs when the base raises FormatSections. At summary level, the section at index 6 of
    ''' crReport is suppressed, whatever the report type; detail and totals leave every section as
    ''' the report file defines it. The index counts positions in the loaded file's sections, so it
    ''' depends on how each .rpt file used here lays out its sections.
    ''' </summary>
    Private Sub clsPayrollTimeRpts_FormatSections() Handles MyBase.FormatSections
        If ReportLevel = constSummaryRpt Then
            crReport.Sections.Item(6).Suppress = True
        End If
    End Sub

    'Doubles single quotes so a value can sit inside a SQL string literal
    Private Function SqlQuote(ByVal value As String) As String
        ' Nothing is returned unchanged rather than calling Replace on it, which would throw.
        If value Is Nothing Then
            Return value
        End If
        ' Each single quote becomes two, so A'B becomes A''B, which SQL reads back as A'B inside a
        ' quoted literal.
        Return value.Replace("'", "''")
    End Function
End Class
