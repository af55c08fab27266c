' Chooses a Crystal Reports file and title, and builds the matching SQL query, for six payroll,
' time-tracking, productivity and variance reports. Three inherited selections drive everything:
' TypeReport, SortOrder and ReportLevel. The constructor registers the allowed values and sets the
' defaults. The handlers for the base class's GetReport and GetSQLCommand events both dispatch on
' TypeReport. One routine sets ReportName and ReportTitle, and a parallel one sets SQLCommand and
' ReportFilterText, so the same SortOrder and ReportLevel keep the chosen .rpt file and the
' query's row order paired; FormatSections then hides one section for summary output.
Imports CRAXDRT
Imports GarroRo
Imports FWShared
Imports System.Windows.Forms

Public Class clsPayrollTimeRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' The type strings are matched by exact value in both dispatch handlers and in the Add calls
    ''' below, so a change to one of these constants flows through to all three places at once.
    ''' </summary>
    Public Const typePayrollTimeList As String = "PAYROLL TIME LIST"
    Public Const typeTimeTrackerList As String = "TIME TRACKER LIST"
    Public Const typeProductivityReport As String = "EMPLOYEE PRODUCTIVITY REPORT"
    Public Const typeTimeTrackerReports As String = "TIME TRACKER REPORTS"
    Public Const typePayrollTimeVariance As String = "PAYROLL TIME VARIANCE REPORT"
    Public Const typeRepairCodeVarianceReport As String = "REPAIR CODE VARIANCE REPORT"

    ''' <summary>
    ''' Not every sort applies to every type. The payroll list accepts employee code or beginning
    ''' date, and the time tracker list accepts employee code or track date. Productivity, time
    ''' tracker reports and repair code variance accept employee code or repair code, and payroll
    ''' time variance ignores the sort.
    ''' </summary>
    Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Public Const sortBeginningDate As String = "BEGINNING DATE"
    Public Const sortTrackDate As String = "TRACK DATE"
    Public Const sortRepairCode As String = "REPAIR CODE"

    ''' <summary>
    ''' Only the time tracker reports, payroll time variance and repair code variance routines have
    ''' a separate totals branch. The payroll list, time tracker list and productivity routines
    ''' treat any level other than summary as detail.
    ''' </summary>
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"
    Public Const constTotalsRpt As String = "TOTALS REPORT"

    Sub New()
        MyBase.New()

        ' Each Add appends one allowed value to the inherited collection, and these choices are
        ' later compared against the Case labels in the handlers.
        With colTypeReport
            .Add(typePayrollTimeList)
            .Add(typeTimeTrackerList)
            .Add(typeProductivityReport)
            .Add(typeTimeTrackerReports)
            .Add(typePayrollTimeVariance)
            .Add(typeRepairCodeVarianceReport)
        End With

        ' The defaults are payroll time list, employee code sort and summary level, which
        ' GetPayrollList maps to FW000189.rpt with the summary title.
        Me.TypeReport = typePayrollTimeList

        With Me.colSortOrders
            .Add(sortEmployeeCode)
            .Add(sortBeginningDate)
            .Add(sortTrackDate)
            .Add(sortRepairCode)
        End With

        Me.SortOrder = sortEmployeeCode

        With Me.colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
            .Add(constTotalsRpt)
        End With

        Me.ReportLevel = constSummaryRpt

        ' This sets the inherited TableName. The SQL routines below write their own FROM clauses
        ' and do not read this value.
        TableName = "PayRollTimeTable"

    End Sub

    ''' <summary>
    ''' Handles the base GetReport event and only sets ReportName and ReportTitle. A TypeReport
    ''' outside the six constants matches no Case and leaves both unchanged.
    ''' </summary>
    Private Sub clsPayrollTimeRpts_GetReport() Handles Me.GetReport
        'Creates the crReport object to run reports or invoices
        'It fills the ReportTitle and the ReportFileName
        Select Case Me.TypeReport
            Case typePayrollTimeList
                GetPayrollList()

            Case typeTimeTrackerList
                GetTimeTrackerList()

            Case typeProductivityReport
                GetProductivityReport()

            Case typeTimeTrackerReports
                GetTimeTrackerReport()

            Case typePayrollTimeVariance
                GetPayrollTimeVarianceReport()

            Case typeRepairCodeVarianceReport
                GetRepairCodeVarianceReport()

        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the GetReport dispatch case for case, so the query is built for the same report type
    ''' whose file was chosen. Each target routine writes both SQLCommand and ReportFilterText.
    ''' </summary>
    Private Sub clsPayrollTimeRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Select Case TypeReport
            Case typePayrollTimeList
                PayrollTime_SQL()

            Case typeTimeTrackerList
                TimeTracker_SQL()

            Case typeProductivityReport
                ProductivityReports_SQL()

            Case typeTimeTrackerReports
                TimeTrackerReports_SQL()

            Case typePayrollTimeVariance
                PayrollTimeVarianceReports_SQL()

            Case typeRepairCodeVarianceReport
                RepairCodeVarianceReports_SQL()

        End Select

    End Sub

    ''-------------------------- Payroll Time List -----------------------------------------------

    Private Sub GetPayrollList()

        ' Each sort has one file for every level, and the level only changes the title. Any other
        ' SortOrder, such as TRACK DATE, matches no Case and leaves ReportName and ReportTitle as
        ' they were.
        Select Case SortOrder
            Case sortEmployeeCode
                ReportName = "FW000189.rpt"
                ' DETAIL and TOTALS both reach the Else branch, so a TOTALS request prints
                ' FW000189.rpt under the DETAIL title.
                If ReportLevel = constSummaryRpt Then
                    ReportTitle = "SUMMARY PAYROLL TIME LIST BY EMPLOYEE CODE "
                Else
                    ReportTitle = "DETAIL PAYROLL TIME LIST BY EMPLOYEE CODE "
                End If

            Case sortBeginningDate
                ReportName = "FW000190.rpt"
                If ReportLevel = constSummaryRpt Then
                    ReportTitle = "SUMMARY PAYROLL TIME LIST BY BEGINNING DATE "
                Else
                    ReportTitle = "DETAIL PAYROLL TIME LIST BY BEGINNING DATE "
                End If

        End Select
    End Sub

    ''-------------------------- Time Tracker List -----------------------------------------------

    Private Sub GetTimeTrackerList()

        ' Same pattern as the payroll list: employee code picks FW000191.rpt, track date picks
        ' FW000192.rpt, and the level changes only the title.
        Select Case SortOrder
            Case sortEmployeeCode
                ReportName = "FW000191.rpt"
                If ReportLevel = constSummaryRpt Then
                    ReportTitle = "SUMMARY TIME TRACKER LIST BY EMPLOYEE CODE "
                Else
                    ReportTitle = "DETAIL TIME TRACKER LIST BY EMPLOYEE CODE "
                End If

            Case sortTrackDate
                ReportName = "FW000192.rpt"
                If ReportLevel = constSummaryRpt Then
                    ReportTitle = "SUMMARY TIME TRACKER LIST BY TRACK DATE "
                Else
                    ReportTitle = "DETAIL TIME TRACKER LIST BY TRACK DATE "
                End If

        End Select

    End Sub

    ''---------------------------------------- Productivity Reports ------------------------------------------------

    Private Sub GetProductivityReport()

        ' Here the level picks the file as well as the title. Summary takes the even-numbered file
        ' and any other level takes the odd one, so REPAIR CODE at DETAIL gives FW000195.rpt.
        Select Case SortOrder
            Case sortEmployeeCode
                If ReportLevel = constSummaryRpt Then
                    ReportName = "FW000194.rpt"
                    ReportTitle = "SUMMARY EMPLOYEE PRODUCTIVITY REPORT BY EMPLOYEE CODE"
                Else
                    ReportName = "FW000193.rpt"
                    ReportTitle = "DETAIL EMPLOYEE PRODUCTIVITY REPORT BY EMPLOYEE CODE"
                End If

            Case sortRepairCode
                If ReportLevel = constSummaryRpt Then
                    ReportName = "FW000196.rpt"
                    ReportTitle = "SUMMARY EMPLOYEE PRODUCTIVITY REPORT BY REPAIR CODE"
                Else
                    ReportName = "FW000195.rpt"
                    ReportTitle = "DETAIL EMPLOYEE PRODUCTIVITY REPORT BY REPAIR CODE"
                End If

        End Select

    End Sub

    ''-------------------------- Time Tracker Reports-----------------------------------------------

    Private Sub GetTimeTrackerReport()

        ' Sort and level together pick one of six files, and a level outside the three constants
        ' leaves ReportName unchanged. For example, REPAIR CODE at TOTALS gives FW000202.rpt.
        Select Case SortOrder
            Case sortEmployeeCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FW000197.rpt"
                        ReportTitle = "DETAIL TIME TRACKER REPORT BY EMPLOYEE CODE"

                    Case constSummaryRpt
                        ReportName = "FW000198.rpt"
                        ReportTitle = "SUMMARY TIME TRACKER REPORT BY EMPLOYEE CODE"

                    Case constTotalsRpt
                        ReportName = "FW000199.rpt"
                        ReportTitle = "TOTALS TIME TRACKER REPORT BY EMPLOYEE CODE"

                End Select

            Case sortRepairCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FW000200.rpt"
                        ReportTitle = "DETAIL TIME TRACKER REPORT BY REPAIR CODE"

                    Case constSummaryRpt
                        ReportName = "FW000201.rpt"
                        ReportTitle = "SUMMARY TIME TRACKER REPORT BY REPAIR CODE"

                    Case constTotalsRpt
                        ReportName = "FW000202.rpt"
                        ReportTitle = "TOTALS TIME TRACKER REPORT BY REPAIR CODE"

                End Select

        End Select

    End Sub

    ''-------------------------- Payroll Time Variance Reports-----------------------------------------------

    Private Sub GetPayrollTimeVarianceReport()
        ' Only the level is read, and SortOrder has no effect. This agrees with
        ' PayrollTimeVarianceReports_SQL, which has no sort branch.
        Select Case ReportLevel
            Case constDetailRpt
                ReportName = "FW000203.rpt"
                ReportTitle = "DETAIL PAYROLL TIME VARIANCE REPORT"

            Case constSummaryRpt
                ReportName = "FW000204.rpt"
                ReportTitle = "SUMMARY PAYROLL TIME VARIANCE REPORT"

            Case constTotalsRpt
                ReportName = "FW000205.rpt"
                ReportTitle = "TOTALS PAYROLL TIME VARIANCE REPORT"

        End Select
    End Sub

    ''-------------------------- Repair Code Variance Reports-----------------------------------------------

    Private Sub GetRepairCodeVarianceReport()

        ' Files alternate by sort within each level. Employee code takes FW000206, 208 and 210,
        ' and repair code takes 207, 209 and 211, for detail, summary and totals respectively.
        Select Case SortOrder
            Case sortEmployeeCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FW000206.rpt"
                        ReportTitle = "DETAIL REPAIR CODE VARIANCE REPORT BY EMPLOYEE CODE"

                    Case constSummaryRpt
                        ReportName = "FW000208.rpt"
                        ReportTitle = "SUMMARY REPAIR CODE VARIANCE REPORT BY EMPLOYEE CODE"

                    Case constTotalsRpt
                        ReportName = "FW000210.rpt"
                        ReportTitle = "TOTALS REPAIR CODE VARIANCE REPORT BY EMPLOYEE CODE"

                End Select

            Case sortRepairCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FW000207.rpt"
                        ReportTitle = "DETAIL REPAIR CODE VARIANCE REPORT BY REPAIR CODE"

                    Case constSummaryRpt
                        ReportName = "FW000209.rpt"
                        ReportTitle = "SUMMARY REPAIR CODE VARIANCE REPORT BY REPAIR CODE"

                    Case constTotalsRpt
                        ReportName = "FW000211.rpt"
                        ReportTitle = "TOTALS REPAIR CODE VARIANCE REPORT BY REPAIR CODE"

                End Select

        End Select

    End Sub

    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ''Doubles the single quotes of a value that is placed inside a quoted SQL literal
    Private Function QuoteSQL(ByVal value As String) As String
        ' Doubling each quote keeps the value inside its literal. For example, the code A'B
        ' becomes A''B, which SQL reads back as the single value A'B instead of ending the string
        ' after A.
        Return Replace(value, "'", "''")
    End Function

    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ''This routine is used to create the SQLCommand for the WHERE clause of the report to print
    ''------------------------------------- SQLCommand for Payroll list------------------------------------------

    Private Sub PayrollTime_SQL()
        Dim strSQL As String

        strSQL = Space(0)

        ' Joining to the employee master lets the filter and sort use EmployeeCode instead of the
        ' EmployeeID key. A time row whose EmployeeID has no employee record is dropped by the
        ' inner join.
        strSQL = "SELECT PayRollTimeTable.SystemID, PayRollTimeTable.PayrollID, " & _
                 "PayRollTimeTable.EmployeeID, PayRollTimeTable.BeginningDate, " & _
                 "PayRollTimeTable.EndingDate, PayRollTimeTable.Hours, " & _
                 "PayRollTimeTable.Comments, EmployeeMasterTable.EmployeeCode, " & _
                 "EmployeeMasterTable.ActiveEmployee " & _
                 "FROM PayRollTimeTable INNER JOIN EmployeeMasterTable " & _
                 "ON PayRollTimeTable.EmployeeID = EmployeeMasterTable.EmployeeID  "

        ' Both branches apply the same system, code and date filters and differ only in ORDER BY.
        ' A SortOrder not listed appends nothing, so SQLCommand becomes the bare join.
        Select Case SortOrder()
            Case sortEmployeeCode
                ' The first part of the WHERE clause is the system ID.  This is required, so it is not checked.
                strSQL = strSQL & _
                         " WHERE (PayRollTimeTable.SystemID = " & SystemID & ") "

                ' BETWEEN includes both ends. FirstCode equal to LastCode selects one employee
                ' code, and a FirstCode that sorts after LastCode selects no rows.
                strSQL = strSQL & _
                         " AND (EmployeeMasterTable.EmployeeCode Between " & _
                         "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "') "


                ' Dates are inserted as quoted ToShortDateString text, so the database receives
                ' them in the client's short date format as string literals.
                strSQL = strSQL & _
                          " AND (PayRollTimeTable.BeginningDate Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "') "

                ' Rows are ordered by employee and then by period start, matching the employee
                ' code sort chosen for FW000189.rpt.
                strSQL = strSQL & " Order by EmployeeMasterTable.EmployeeCode, " & _
                         "PayrollTimeTable.BeginningDate"

            Case sortBeginningDate
                ' The first part of the WHERE clause is the system ID.  This is required, so it is not checked.
                strSQL = strSQL & _
                         " WHERE (PayRollTimeTable.SystemID = " & SystemID & ") "

                strSQL = strSQL & _
                         " AND (EmployeeMasterTable.EmployeeCode Between " & _
                         "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "') "


                strSQL = strSQL & _
                          " AND (PayRollTimeTable.BeginningDate Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "') "

                ' The key order is reversed for the beginning date sort that selects FW000190.rpt,
                ' so every employee's time for one start date is adjacent.
                strSQL = strSQL & " Order by PayrollTimeTable.BeginningDate, " & _
                         "EmployeeMasterTable.EmployeeCode"

        End Select

        ' The finished query goes to the inherited SQLCommand. The filter text below repeats only
        ' the date range, not the code range.
        SQLCommand = strSQL

        ReportFilterText = "FILTER:  BEGINNING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''------------------------------------- SQLCommand for Time Tracker list ------------------------------------------

    Private Sub TimeTracker_SQL()

        Dim strSQL As String

        strSQL = Space(0)

        ' The second join to ReasonCodeTable adds ReasonCode to each entry. An entry whose
        ' ReasonID has no reason row is left out by the inner join.
        strSQL = "SELECT TimeTrackerTable.SystemID,  TimeTrackerTable.TimeID,  " & _
                 "TimeTrackerTable.EmployeeID,  TimeTrackerTable.TrackDate,  " & _
                 "TimeTrackerTable.ReasonID,  TimeTrackerTable.TrackTime,  " & _
                 "TimeTrackerTable.Notes,  EmployeeMasterTable.EmployeeCode,  " & _
                 "EmployeeMasterTable.ActiveEmployee,  ReasonCodeTable.ReasonCode " & _
                 " FROM TimeTrackerTable  INNER JOIN EmployeeMasterTable ON " & _
                 " TimeTrackerTable.EmployeeID = EmployeeMasterTable.EmployeeID  INNER JOIN " & _
                 "ReasonCodeTable ON  TimeTrackerTable.ReasonID = ReasonCodeTable.ReasonID   "

        ' Both branches filter alike, including the employee code range even under the track date
        ' sort; only the ORDER BY differs.
        Select Case SortOrder()
            Case sortEmployeeCode
                ' The first part of the WHERE clause is the system ID.  This is required, so it is not checked.
                strSQL = strSQL & _
                         " WHERE (TimeTrackerTable.SystemID = " & SystemID & ") "

                strSQL = strSQL & _
                         " AND EmployeeMasterTable.EmployeeCode Between " & _
                         "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "


                strSQL = strSQL & _
                          " AND TimeTrackerTable.TrackDate Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

                strSQL = strSQL & " Order by EmployeeMasterTable.EmployeeCode, " & _
                         "TimeTrackerTable.TrackDate"

            ' This list is filtered and sorted by date under sortTrackDate, the same constant
            ' GetTimeTrackerList uses to pick FW000192.rpt.
            Case sortTrackDate
                ' The first part of the WHERE clause is the system ID.  This is required, so it is not checked.
                strSQL = strSQL & _
                         " WHERE (TimeTrackerTable.SystemID = " & SystemID & ") "

                strSQL = strSQL & _
                         " AND EmployeeMasterTable.EmployeeCode Between " & _
                         "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "


                strSQL = strSQL & _
                          " AND TimeTrackerTable.TrackDate Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

                ' Ordering by date first, then employee, groups each day's entries together, as
                ' the track date file FW000192.rpt is chosen for.
                strSQL = strSQL & " Order by TimeTrackerTable.TrackDate, " & _
                         "EmployeeMasterTable.EmployeeCode"

        End Select

        SQLCommand = strSQL

        ' This reflects the TrackDate column used above, unlike the payroll list, which filters on
        ' BeginningDate.
        ReportFilterText = "FILTER:  TRACK DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''------------------------------------- SQLCommand for Productivity Reports -------------------------------------------------

    Private Sub ProductivityReports_SQL()

        Dim strSQL As String

        strSQL = Space(0)

        ' Each row is one labor line of a repair order, with its header, repair code, unit,
        ' employee and department. RODetailTotal adds the detail's labor, parts and other amounts,
        ' so 120 + 45.50 + 10 gives 175.50. Under standard SQL arithmetic, a NULL in any of the
        ' three makes the sum NULL.
        strSQL = "SELECT ROLaborTable.LaborDate, ROHeaderTable.SystemID,  " & _
                 "ROHeaderTable.ROHeaderID,  ROHeaderTable.DateCompleted, " & _
                 "ROHeaderTable.Status, ROLaborTable.EmployeeID, ROLaborTable.RORate, " & _
                 "ROLaborTable.ROTime, RODetailTable.RODetailLabor + " & _
                 "RODetailTable.RODetailParts + RODetailTable.RODetailOther as RODetailTotal, " & _
                 "RepairCodeTable.RepairCode, EmployeeMasterTable.EmployeeCode, " & _
                 "RODetailTable.InsideRepair, UnitMasterTable.UnitCode, " & _
                 "DepartmentCodeTable.DepartmentCode " & _
                 "FROM ROHeaderTable INNER JOIN RODetailTable ON " & _
                 "ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID  INNER JOIN " & _
                 "ROLaborTable ON  RODetailTable.RODetailID = ROLaborTable.RODetailID INNER " & _
                 " JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID INNER JOIN " & _
                 "UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER " & _
                 "JOIN EmployeeMasterTable ON ROLaborTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
                 "INNER JOIN DepartmentCodeTable ON ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID "


        ' The first part of the WHERE clause is the system ID.  This is required, so it is not checked.
        strSQL = strSQL & _
                 " WHERE (ROHeaderTable.SystemID = " & SystemID & ") "


        ' The WHERE clause is opened before the Select, so both branches only append AND
        ' conditions. The code range is applied to EmployeeCode under the employee sort and to
        ' RepairCode under the repair code sort.
        Select Case SortOrder()
            Case sortEmployeeCode

                strSQL = strSQL & _
                         " AND EmployeeMasterTable.EmployeeCode Between " & _
                        "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "

                ' The range is tested on the order's DateCompleted, not on the labor line's
                ' LaborDate. Labor recorded earlier on an order completed inside the range is
                ' therefore included.
                strSQL = strSQL & _
                         " AND ROHeaderTable.DateCompleted Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

                ' Only headers whose Status equals CLOSED are counted, so work on open orders
                ' never appears here.
                strSQL = strSQL & _
                         " AND ROHeaderTable.Status = 'CLOSED' "

                strSQL = strSQL & _
                         " Order by EmployeeMasterTable.EmployeeCode, " & _
                                  "ROHeaderTable.DateCompleted"

            Case sortRepairCode

                strSQL = strSQL & _
                         " AND RepairCodeTable.RepairCode Between " & _
                            "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "


                strSQL = strSQL & _
                         " AND ROHeaderTable.DateCompleted Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

                strSQL = strSQL & _
                         " AND ROHeaderTable.Status = 'CLOSED' "

                ' The repair code order sorts first by repair code, then by employee and
                ' completion date.
                strSQL = strSQL & " Order by RepairCodeTable.RepairCode, " & _
                                            "EmployeeMasterTable.EmployeeCode, ROHeaderTable.DateCompleted"

        End Select

        SQLCommand = strSQL

        ReportFilterText = "FILTER:  DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''---------------------------------------- SQLCommand for Time Tracker Reports ------------------------------------------------

    Private Sub TimeTrackerReports_SQL()
        Dim strSQL As String

        strSQL = Space(0)

        ' Every column comes from the view. The filters and sort below rely on it exposing
        ' SystemID, EmployeeCode, ItemCode and ItemDate.
        strSQL = "Select * From TimeTrackerReportView "

        ' The first part of the WHERE clause is the system ID.  This is required, so it is not checked.
        strSQL = strSQL & _
                 " WHERE (TimeTrackerReportView.SystemID = " & SystemID & ") "

        ' Under the repair code sort, the code range is matched against the view's ItemCode column
        ' instead of EmployeeCode, and ItemDate is the date filter in both branches.
        Select Case SortOrder()
            Case sortEmployeeCode

                strSQL = strSQL & _
                         " AND TimeTrackerReportView.EmployeeCode Between " & _
                         "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "


                strSQL = strSQL & _
                          " AND TimeTrackerReportView.ItemDate Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

                strSQL = strSQL & " Order by TimeTrackerReportView.EmployeeCode, " & _
                         "TimeTrackerReportView.ItemDate "

            Case sortRepairCode

                strSQL = strSQL & _
                         " AND TimeTrackerReportView.ItemCode Between " & _
                         "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "


                strSQL = strSQL & _
                         " AND TimeTrackerReportView.ItemDate  Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

                strSQL = strSQL & " Order by TimeTrackerReportView.ItemCode, " & _
                                "TimeTrackerReportView.EmployeeCode, TimeTrackerReportView.ItemDate"

        End Select

        SQLCommand = strSQL

        ReportFilterText = "FILTER:  DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''---------------------------------------- SQLCommand for Payroll Time Variance Reports ------------------------------------------------

    Private Sub PayrollTimeVarianceReports_SQL()
        Dim strSQL As String

        strSQL = Space(0)

        ' There is no trailing space after the view name. The next fragment begins with a space,
        ' which keeps the name and WHERE apart.
        strSQL = "Select * From PayrollTimeVarianceView"

        ' The first part of the WHERE clause is the system ID.  This is required, so it is not checked.
        strSQL = strSQL & _
                 " WHERE (PayrollTimeVarianceView.SystemID = " & SystemID & ") "


        ' No Select on SortOrder appears here. The code range always applies to EmployeeCode, and
        ' rows are always ordered by employee and then StartDate, whatever sort was chosen.
        strSQL = strSQL & _
                 " AND PayrollTimeVarianceView.EmployeeCode Between " & _
                 "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "


        strSQL = strSQL & _
                 " AND PayrollTimeVarianceView.StartDate Between " & _
                  "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

        strSQL = strSQL & " Order by PayrollTimeVarianceView.EmployeeCode , " & _
                 "PayrollTimeVarianceView.StartDate"

        SQLCommand = strSQL

        ReportFilterText = "FILTER: DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''---------------------------------------- SQLCommand for Repair Code Variance report ------------------------------------------------

    Private Sub RepairCodeVarianceReports_SQL()

        Dim strSQL As String

        strSQL = Space(0)


        ' StandardTime is computed per line as the detail Quantity times the repair code's
        ' standard time and selected alongside the actual ROTime. For example, quantity 3 at 0.5
        ' gives 1.5.
        strSQL = "SELECT EmployeeMasterTable.EmployeeCode, ROLaborTable.LaborDate, " & _
                 "ROLaborTable.ROTime, RepairCodeTable.RepairCode, ROHeaderTable.ROHeaderID, " & _
                 "ROHeaderTable.SystemID, UnitMasterTable.UnitCode, RODetailTable.Quantity, " & _
                 "RODetailTable.Quantity * RepairCodeTable.StandardTime As StandardTime " & _
                 "FROM EmployeeMasterTable INNER JOIN ROLaborTable ON " & _
                 "EmployeeMasterTable.EmployeeID = ROLaborTable.EmployeeID INNER JOIN " & _
                 "RODetailTable ON ROLaborTable.RODetailID = RODetailTable.RODetailID INNER " & _
                 "JOIN ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                 "INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable." & _
                 "RepairID INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = " & _
                 "UnitMasterTable.UnitID "


        ' The first part of the WHERE clause is the system ID.  This is required, so it is not checked.
        strSQL = strSQL & _
                 " WHERE (ROHeaderTable.SystemID = " & SystemID & ") "

        ' Dates are filtered on LaborDate, and unlike the productivity query there is no Status
        ' condition, so labor on orders that are not closed is included.
        Select Case SortOrder()
            Case sortEmployeeCode

                strSQL = strSQL & _
                         " AND EmployeeMasterTable.EmployeeCode Between " & _
                         "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "


                strSQL = strSQL & _
                         " AND ROLaborTable.LaborDate Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

                ' Repair codes whose standard time is zero are excluded, so every line returned
                ' has a nonzero standard in StandardTime.
                strSQL = strSQL & _
                         " AND RepairCodeTable.StandardTime <> 0"

                ' Rows are ordered by employee, then repair code, then labor date, so one
                ' employee's lines for the same code sit together in date order.
                strSQL = strSQL & " Order by EmployeeMasterTable.EmployeeCode, " & _
                          "RepairCodeTable.RepairCode, ROLaborTable.LaborDate "

            Case sortRepairCode


                strSQL = strSQL & _
                         " AND RepairCodeTable.RepairCode Between " & _
                         "'" & QuoteSQL(FirstCode) & "' and '" & QuoteSQL(LastCode) & "' "


                strSQL = strSQL & _
                         " AND ROLaborTable.LaborDate  Between " & _
                          "'" & FirstDate.ToShortDateString & "' and '" & LastDate.ToShortDateString & "' "

                strSQL = strSQL & _
                         " AND RepairCodeTable.StandardTime <> 0"

                strSQL = strSQL & " Order by RepairCodeTable.RepairCode, " & _
                                "EmployeeMasterTable.EmployeeCode, ROLaborTable.LaborDate"

        End Select

        SQLCommand = strSQL

        ReportFilterText = "FILTER:  DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''' <summary>
    ''' Handles the base FormatSections event by working on crReport, so the report object must
    ''' already be loaded when this event is raised.
    ''' </summary>
    Private Sub clsPayrollTimeRpts_FormatSections() Handles Me.FormatSections
        Dim Sect As Section

        ' Only the summary level changes formatting, by suppressing index 5 of crReport's Sections
        ' collection. The same index is used for whichever summary file was chosen, so each of
        ' those files must hold the intended section at that position; detail and totals print
        ' every section as designed.
        Select Case ReportLevel

            Case constSummaryRpt
                Sect = crReport.Sections(5)
                Sect.Suppress = True

        End Select

    End Sub

End Class
