''' <summary>
''' Builds operating-cost reports that compare each unit's fuel use and closed repair-order cost,
''' split by which meter the unit reports: odometer, hour meter or other meter. The constructor
''' registers the three report types and two sort orders, and sets the defaults the base class
''' starts with. When the base class raises GetReport, the handler picks a report file and title
''' from the type and sort order. When it raises GetSQLCommand, the handler stores one
''' multi-statement batch in SQLCommand. That batch fills a temporary table of units, adds fuel and
''' repair-order totals from two more temporary tables, selects the result and drops all three
''' tables.
''' </summary>
Public Class clsOperatingCostAnalysisRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' These type strings are added to colTypeReport and compared against TypeReport. Each one
    ''' decides which meter a unit must report to be included in the SQL built below.
    ''' </summary>
    Public Const typeOperatingMile As String = "OPERATING COST REPORT - BY MILE"
    Public Const typeOperatingHour As String = "OPERATING COST REPORT - BY HOUR"
    Public Const typeOperatingOther As String = "OPERATING COST REPORT - BY OTHER"

    ''' <summary>
    ''' Values stored in SortOrder. They choose both the code column the FirstCode/LastCode range is
    ''' applied to and the ORDER BY of the final select.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT ID"
    Public Const sortDepartmentCode As String = "DEPARTMENT CODE"

    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Registers the selectable types and sort orders with the base collections, then sets defaults
    ''' so that a new instance describes the by-mile report sorted by unit ID.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        colTypeReport.Add(typeOperatingMile)
        colTypeReport.Add(typeOperatingHour)
        colTypeReport.Add(typeOperatingOther)
        TypeReport = typeOperatingMile

        colSortOrders.Add(sortUnitCode)
        colSortOrders.Add(sortDepartmentCode)
        SortOrder = sortUnitCode

        ' The report is driven by UnitMasterTable, since each output row is one unit.
        TableName = "UnitMasterTable"

    End Sub

    ''' <summary>
    ''' Runs when the base class raises GetReport. Only the three operating types are handled; any
    ''' other TypeReport leaves ReportName and ReportTitle as they were.
    ''' </summary>
    Private Sub clsOperatingCostAnalysisRpts_GetReport() Handles MyBase.GetReport

        Select Case TypeReport
            Case typeOperatingHour, typeOperatingMile, typeOperatingOther

                GetOperatingCostReport()

            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Maps the six type and sort combinations to separate report files. Each meter type uses one
    ''' title for both sorts, so only the file tells the unit-code layout from the department-code
    ''' layout. A SortOrder that matches neither constant leaves the previous name in place.
    ''' </summary>
    Private Sub GetOperatingCostReport()

        Select Case TypeReport
            Case typeOperatingMile
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FW000243.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY MILE"
                    Case sortDepartmentCode
                        ReportName = "FW000245.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY MILE"
                End Select
            Case typeOperatingOther
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FW000247.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY OTHER METER"
                    Case sortDepartmentCode
                        ReportName = "FW000249.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY OTHER METER"
                End Select
            Case typeOperatingHour
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FW000251.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY HOUR METER"
                    Case sortDepartmentCode
                        ReportName = "FW000253.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY HOUR METER"
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Runs when the base class raises GetSQLCommand. As with GetReport, only the three operating
    ''' types produce SQL.
    ''' </summary>
    Private Sub clsOperatingCostAnalysisRpts_GetSQLCommand() Handles MyBase.GetSQLCommand

        Select Case TypeReport
            Case typeOperatingHour, typeOperatingMile, typeOperatingOther
                OperatingCostAnalysisSQL()
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' The batch has to run as a whole on one connection, because the temp tables exist only in
    ''' that session. #WorkingData starts every cost column at 0, and the two UPDATEs overwrite rows
    ''' only where a UnitID matches. A unit with no fuel tickets or closed repair orders in the date
    ''' range therefore reports 0 rather than being dropped. #FuelData and #ROData sum across all
    ''' units and dates in range; only rows already in #WorkingData receive their totals.
    ''' </summary>
    Private Sub OperatingCostAnalysisSQL()
        Dim strSQL As String = Space(0)


        'Create the working table
        strSQL = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitID, UnitMasterTable.UnitCode, UnitMasterTable.Active, UnitMasterTable.ModelYear, UnitMasterTable.LastOdometer, UnitMasterTable.LastHourMeter, UnitMasterTable.LastOtherMeter, DepartmentCodeTable.DepartmentCode, ModelCodeTable.ModelCode, Cast(0 as [decimal](18, 2) ) AS FuelQty, Cast(0 as [decimal](18, 2) ) AS Miles, Cast(0 as [decimal](18, 2) ) AS FluidCost, Cast(0 as [decimal](18, 2) ) AS ROCost INTO #WorkingData From UnitMasterTable INNER JOIN DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "

        'Add the where clause
        Select Case TypeReport
            ' A unit qualifies if it has this meter, or if it has no meter at all. Example:
            ' LastHourMeter 0, LastOdometer 0, LastOtherMeter 0 appears in all three reports.
            ' LastOdometer 500 with the other two at 0 appears only in the mile report. A unit
            ' with both LastOdometer 500 and LastHourMeter 20 appears in the mile and hour
            ' reports.
            Case typeOperatingHour

                strSQL = strSQL & "WHERE (UnitMasterTable.SystemID = " & SystemID & ") AND " & _
                                                  "(UnitMasterTable.LastHourMeter > 0 OR " & _
                                                      "(UnitMasterTable.LastOdometer = 0 AND " & _
                                                         "UnitMasterTable.LastOtherMeter = 0)) "

            Case typeOperatingMile
                strSQL = strSQL & "WHERE (UnitMasterTable.SystemID = " & SystemID & ") AND " & _
                                                   "(UnitMasterTable.LastOdometer > 0 OR " & _
                                                       "(UnitMasterTable.LastHourMeter = 0 AND " & _
                                                          "UnitMasterTable.LastOtherMeter = 0)) "
            Case typeOperatingOther
                strSQL = strSQL & "WHERE (UnitMasterTable.SystemID = " & SystemID & ") AND " & _
                                                  "(UnitMasterTable.LastOtherMeter > 0 OR " & _
                                                      "(UnitMasterTable.LastHourMeter = 0 AND " & _
                                                         "UnitMasterTable.LastOdometer = 0)) "
            Case Else
        End Select

        ' The code range is applied to unit code or department code to match the sort. Single
        ' quotes are doubled so that a code like O'NEIL stays inside the SQL literal as O''NEIL.
        ' BETWEEN includes both ends of the range.
        Select Case SortOrder
            Case sortUnitCode
                strSQL = strSQL & " AND (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
            Case Else
                ' Any sort other than unit code falls here, so it filters on department code.
                strSQL = strSQL & " AND (DepartmentCodeTable.DepartmentCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        End Select

        'add the order - UnitID
        strSQL = strSQL & "Order By UnitID;"
        'Select the sum of quantity and the sum of total cost for each unit id present in the working data.
        strSQL = strSQL & "Select UnitID, " & _
                                   "Sum(Quantity) AS FuelQty, " & _
                                   "Sum(TotalCost) AS FluidCost, " & _
                                   "Sum(ReadingChange) AS Miles " & _
                                   "INTO #FuelData " & _
                           "From PostedFluidTicketTable  " & _
                           "WHERE FluidCategory = '" & "FUEL" & "' AND (PostedFluidTicketTable.ReadingDate Between '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & _
                           "Group By UnitID " & _
                           "Order By UnitID;"

        'update the total fuel qty and total fuel cost in the #WorkingData table, based on matching UnitID's
        strSQL = strSQL & "Update #WorkingData " & _
                          "Set #WorkingData.FuelQty = #FuelData.FuelQty, " & _
                               "#WorkingData.FluidCost = #FuelData.FluidCost, " & _
                               "#WorkingData.Miles = #FuelData.Miles " & _
                          "From #FuelData " & _
                          "Where (#FuelData.UnitID = #WorkingData.UnitID);"

        'Select the sum of ro cost grouped by unit id present in the working data.
        strSQL = strSQL & "Select UnitID, " & _
                                   "Sum(ROLabor + ROParts + ROOther) as ROCost " & _
                                   "INTO #ROData " & _
                           "From ROHeaderTable " & _
                           "Where (ROHeaderTable.Status = '" & "CLOSED" & "') AND (ROHeaderTable.DateCompleted Between '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & _
                           "Group By UnitID " & _
                           "Order By UnitID;"

        'Update the total RO cost in the #WorkingData table, based on matching UnitID's
        strSQL = strSQL & "Update #WorkingData " & _
                          "Set #WorkingData.ROCost = #ROData.ROCost " & _
                          "From #ROData " & _
                          "Where (#ROData.UnitID = #WorkingData.UnitID);"

        ' This select has to follow both UPDATEs so that it returns the filled-in totals, and it
        ' has to precede the DROPs below.
        strSQL = strSQL & "Select * From #WorkingData "

        ' There is no Case Else, so a sort order outside these two produces no ORDER BY.
        Select Case SortOrder
                Case sortUnitCode
                    strSQL = strSQL & "Order By UnitCode;"
                Case sortDepartmentCode
                    ' Department sort keeps units in unit-code order within each department.
                    strSQL = strSQL & "Order By DepartmentCode, UnitCode;"
            End Select

        ' Dropping the temp tables at the end of the batch means a second run on the same
        ' connection can use SELECT INTO with the same names again.
        strSQL = strSQL & "Drop Table #WorkingData; "
        strSQL = strSQL & "Drop Table #FuelData;"
        strSQL = strSQL & "Drop Table #ROData;"

        'Set the SQLCommand to the strSQL
        SQLCommand = strSQL

        ' The filter text shows only the date range, in the current culture's short-date format.
        ' This is the same format used for the date literals in the SQL.
        ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

End Class
