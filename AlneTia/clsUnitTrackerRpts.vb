' Supplies three rental tracker reports on top of a shared standard report base: a location list,
' a revenue report across locations, and a revenue report per unit. The constructor registers the
' report types and the summary and detail levels with the base. Three handlers for events raised
' by the base do the work: one picks the .rpt file and title, one builds the SQL text and its date
' parameters into SQLCommand, and one hides report sections for summary revenue output. All three
' dispatch on TypeReport. The SQL builders read the inherited Filter, company range, code range
' and date range, and every property value joined into the SQL text passes through SqlText first.
Imports ObnoZa
Imports CRAXDRT

''' <summary>
''' Adds no public members beyond the constants. Everything it sets or reads (TypeReport,
''' ReportLevel, Filter, the First/Last ranges, SQLCommand, crReport) is inherited, so it works only
''' through the base's properties and events.
''' </summary>
Public Class clsUnitTrackerRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' These strings are registered in colTypeReport and compared by Select Case in every handler,
    ''' so renaming one changes both the offered choice and the branch that matches it.
    ''' </summary>
    Public Const typeLocationList As String = "LOCATION LIST"
    Public Const typeRevenueReport As String = "TRACKER REVENUE REPORT"
    Public Const typeUnitRevenueReport As String = "UNIT REVENUE REPORT"

    ''' <summary>
    ''' These are the two values offered for ReportLevel. Only the revenue titles and FormatSections
    ''' read them, so the location list looks the same at either level.
    ''' </summary>
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"


    ''' <summary>
    ''' The base constructor runs first, and only then are colTypeReport and colReportLevels filled
    ''' and the defaults assigned.
    ''' </summary>
    Public Sub New()

        MyBase.New()
        ' Type order here is the order the choices are added to the inherited collection.
        With colTypeReport
            .Add(typeLocationList)
            .Add(typeRevenueReport)
            .Add(typeUnitRevenueReport)
        End With
        ' The defaults are the location list at summary level, so a caller that changes nothing
        ' gets that report.
        TypeReport = typeLocationList

        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        ' TableName is set for the base to use. The SQL builders below name their tables directly
        ' and do not read it.
        TableName = "TrackerMasterTable"

    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value stays inside the quoted SQL literal it is joined into.
    ''' For example, AB'C becomes AB''C, which the server reads back as AB'C. Every FirstCompany,
    ''' LastCompany, FirstCode, LastCode and Filter value joined into SQL below goes through here.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Runs when the base raises GetReport. It sets only ReportName and ReportTitle, and a
    ''' TypeReport matching none of the three constants leaves both unchanged.
    ''' </summary>
    Private Sub clsUnitTrackerRpts_GetReport() Handles Me.GetReport

        Select Case TypeReport
            Case typeLocationList
                Call GetTrackerLocation()
            Case typeRevenueReport
                Call GetTrackerRevenue()
            Case typeUnitRevenueReport
                Call GetUnitRevenue()
        End Select

    End Sub

    ''' <summary>
    ''' Runs when the base raises GetSQLCommand. Both revenue types share one builder, which
    ''' branches on TypeReport again inside to choose its filters.
    ''' </summary>
    Private Sub clsUnitTrackerRpts_GetSQLCommand() Handles Me.GetSQLCommand

        Select Case TypeReport
            Case typeLocationList
                Call TrackerLocation_SQL()
            Case typeRevenueReport, typeUnitRevenueReport
                Call TrackerRevenue_SQL()
        End Select

    End Sub

    ''' <summary>
    ''' The location list has a single title, whatever ReportLevel is.
    ''' </summary>
    Private Sub GetTrackerLocation()

        ReportName = "FWC00214.rpt"
        ReportTitle = "SUMMARY TRACKER LOCATION LIST "

    End Sub

    ''' <summary>
    ''' The report file is the same for both levels. Only the title changes, and FormatSections does
    ''' the visible summary/detail difference.
    ''' </summary>
    Private Sub GetTrackerRevenue()

        ReportName = "FWC00215.rpt"

        If ReportLevel = constSummaryRpt Then
            ReportTitle = "SUMMARY TRACKER REVENUE REPORT "
        Else
            ReportTitle = "DETAIL TRACKER REVENUE REPORT"
        End If

    End Sub

    ''' <summary>
    ''' This follows the same pattern as GetTrackerRevenue, with its own report file and titles.
    ''' </summary>
    Private Sub GetUnitRevenue()

        ReportName = "FWC00216.rpt"

        If ReportLevel = constSummaryRpt Then
            ReportTitle = "SUMMARY UNIT REVENUE REPORT "
        Else
            ReportTitle = "DETAIL UNIT REVENUE REPORT"
        End If

    End Sub

    ''' <summary>
    ''' Lists the current TrackerMasterTable rows, one per tracked unit placement, with their code
    ''' lookups. It filters by company range and, for known Filter values, by location type and code
    ''' range, then stores the text in SQLCommand.
    ''' </summary>
    Private Sub TrackerLocation_SQL()

        Dim strSQL As String = Space(0)

        ' All joins are INNER, so a tracker row appears only when its system, unit, customer, job,
        ' location, other, vendor and the unit's model IDs all match rows in their tables, even
        ' though the location type uses only one of them.
        strSQL = "SELECT " & _
                        "SystemControlTable.SystemCode, " & _
                        "TrackerMasterTable.UnitID, " & _
                        "TrackerMasterTable.LocationType, " & _
                        "TrackerMasterTable.LocationID, " & _
                        "TrackerMasterTable.CustomerID, " & _
                        "TrackerMasterTable.JobID, " & _
                        "TrackerMasterTable.VendorID, " & _
                        "TrackerMasterTable.TrackerOtherID, " & _
                        "TrackerMasterTable.OnRent, " & _
                        "TrackerMasterTable.Comments, " & _
                        "TrackerMasterTable.StartDateTime, " & _
                        "TrackerMasterTable.StartOdometer, " & _
                        "TrackerMasterTable.StartHourMeter, " & _
                        "TrackerMasterTable.StartOtherMeter, " & _
                        "TrackerMasterTable.HourlyRate, " & _
                        "TrackerMasterTable.DailyRate, " & _
                        "TrackerMasterTable.WeeklyRate, " & _
                        "TrackerMasterTable.MonthlyRate, " & _
                        "TrackerMasterTable.TotalHours, " & _
                        "TrackerMasterTable.TotalWeeks, " & _
                        "TrackerMasterTable.TotalDays, " & _
                        "TrackerMasterTable.TotalMonths, " & _
                        "TrackerMasterTable.DiscountPercent, " & _
                        "UnitMasterTable.UnitCode, " & _
                        "UnitMasterTable.Active, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "CustomerCodeTable.CustomerCode, " & _
                        "JobCodeTable.JobCode, " & _
                        "VendorCodeTable.VendorCode, " & _
                        "TrackerOtherCodeTable.TrackerOtherCode, " & _
                        "ModelCodeTable.ModelCode " & _
                     "FROM TrackerMasterTable " & _
                        "INNER JOIN SystemControlTable " & _
                         "ON TrackerMasterTable.SystemID = SystemControlTable.SystemID " & _
                        "INNER JOIN UnitMasterTable " & _
                         "ON TrackerMasterTable.UnitID = UnitMasterTable.UnitID " & _
                        "INNER JOIN CustomerCodeTable " & _
                         "ON TrackerMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
                        "INNER JOIN JobCodeTable " & _
                         "ON TrackerMasterTable.JobID = JobCodeTable.JobID " & _
                        "INNER JOIN LocationCodeTable " & _
                         "ON TrackerMasterTable.LocationID = LocationCodeTable.LocationID " & _
                        "INNER JOIN TrackerOtherCodeTable " & _
                         "ON TrackerMasterTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID  " & _
                        "INNER JOIN VendorCodeTable " & _
                         "ON TrackerMasterTable.VendorID = VendorCodeTable.VendorID " & _
                        "INNER JOIN ModelCodeTable " & _
                         "ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "

        'add where clause to SQL statement
        strSQL = strSQL & " WHERE" & _
                    " (SystemControlTable.SystemCode" & _
                    " Between '" & SqlText(FirstCompany) & "' AND '" & SqlText(LastCompany) & "') "

        ' Each known Filter value adds two conditions: the matching LocationType literal, and a
        ' FirstCode..LastCode range on the code table for that type. Any other Filter value, such
        ' as ALL LOCATIONS, adds nothing, leaving only the company range.
        Select Case Filter

            Case "CUSTOMER"
                strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'CUSTOMER' "

                strSQL = strSQL & " AND CustomerCodeTable.CustomerCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


            ' GARAGE and MAINTENANCE both range over LocationCodeTable.LocationCode and differ
            ' only in the LocationType they require.
            Case "GARAGE"
                strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'GARAGE' "

                strSQL = strSQL & " AND LocationCodeTable.LocationCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


            Case "JOB"
                strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'JOB' "

                strSQL = strSQL & " AND JobCodeTable.JobCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


            Case "MAINTENANCE"
                strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'MAINTENANCE' "

                strSQL = strSQL & " AND LocationCodeTable.LocationCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

            Case "OTHER"
                strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'OTHER' "

                strSQL = strSQL & " AND TrackerOtherCodeTable.TrackerOtherCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


            ' OUTSIDE MAINTENANCE ranges over vendor codes, not location codes.
            Case "OUTSIDE MAINTENANCE"
                strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'OUTSIDE MAINTENANCE' "

                strSQL = strSQL & " AND VendorCodeTable.VendorCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

        End Select

        ' Rows come back in unit code order. The trailing semicolon ends the statement.
        strSQL = strSQL & " Order By " & _
                    "UnitMasterTable.UnitCode;"


        SQLCommand = strSQL

        ' This text is built from FirstDate and LastDate in the local short date format, though
        ' this query has no date condition.
        ReportFilterText = "FILTER:  BEGINNING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''' <summary>
    ''' Builds a UNION ALL of two SELECTs. The first gives the open rentals in TrackerMasterTable,
    ''' marked ACTIVE RENTAL, and the second gives closed ones in TrackerHistoryTable, marked
    ''' HISTORY. Both parts get the same company, filter and date conditions, and the result goes to
    ''' SQLCommand.
    ''' </summary>
    Private Sub TrackerRevenue_SQL()

        Dim strSQL As String = Space(0)

        ' UNION ALL pairs columns by position, so this list must match the history SELECT column
        ' for column. For an open rental, GetDate() fills the StopDateTime slot and the unit's
        ' LastOdometer, LastHourMeter and LastOtherMeter fill the stop meter slots.
        strSQL = "SELECT " & _
                        "SystemControlTable.SystemCode, " & _
                        "TrackerMasterTable.UnitID, " & _
                        "TrackerMasterTable.LocationType, " & _
                        "TrackerMasterTable.LocationID, " & _
                        "'ACTIVE RENTAL' AS TrackerStatus, " & _
                        "TrackerMasterTable.CustomerID, " & _
                        "TrackerMasterTable.JobID, " & _
                        "TrackerMasterTable.VendorID, " & _
                        "TrackerMasterTable.TrackerOtherID, " & _
                        "TrackerMasterTable.OnRent, " & _
                        "TrackerMasterTable.Comments, " & _
                        "TrackerMasterTable.StartDateTime, " & _
                        "GetDate() as StopDateTime, " & _
                        "TrackerMasterTable.StartOdometer, " & _
                        "UnitMasterTable.LastOdometer, " & _
                        "TrackerMasterTable.StartHourMeter, " & _
                        "UnitMasterTable.LastHourMeter, " & _
                        "TrackerMasterTable.StartOtherMeter, " & _
                        "UnitMasterTable.LastOtherMeter, " & _
                        "TrackerMasterTable.HourlyRate, " & _
                        "TrackerMasterTable.DailyRate, " & _
                        "TrackerMasterTable.WeeklyRate, " & _
                        "TrackerMasterTable.MonthlyRate, " & _
                        "TrackerMasterTable.TotalHours, " & _
                        "TrackerMasterTable.TotalWeeks, " & _
                        "TrackerMasterTable.TotalDays, " & _
                        "TrackerMasterTable.TotalMonths, " & _
                        "TrackerMasterTable.DiscountPercent, " & _
                        "UnitMasterTable.UnitCode, " & _
                        "UnitMasterTable.ModelYear, " & _
                        "UnitMasterTable.Active, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "CustomerCodeTable.CustomerCode, " & _
                        "JobCodeTable.JobCode, " & _
                        "VendorCodeTable.VendorCode, " & _
                        "TrackerOtherCodeTable.TrackerOtherCode, " & _
                        "ModelCodeTable.ModelCode " & _
                    "FROM TrackerMasterTable " & _
                        "INNER JOIN SystemControlTable " & _
                         "ON TrackerMasterTable.SystemID = SystemControlTable.SystemID " & _
                        "INNER JOIN UnitMasterTable " & _
                         "ON TrackerMasterTable.UnitID = UnitMasterTable.UnitID " & _
                        "INNER JOIN CustomerCodeTable " & _
                         "ON TrackerMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
                        "INNER JOIN JobCodeTable " & _
                         "ON TrackerMasterTable.JobID = JobCodeTable.JobID " & _
                        "INNER JOIN LocationCodeTable " & _
                         "ON TrackerMasterTable.LocationID = LocationCodeTable.LocationID " & _
                        "INNER JOIN TrackerOtherCodeTable " & _
                         "ON TrackerMasterTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID  " & _
                        "INNER JOIN VendorCodeTable " & _
                         "ON TrackerMasterTable.VendorID = VendorCodeTable.VendorID " & _
                        "INNER JOIN ModelCodeTable " & _
                         "ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "

        'add where clause to SQL statement
        strSQL = strSQL & " WHERE" & _
                    " (SystemControlTable.SystemCode" & _
                    " Between '" & SqlText(FirstCompany) & "' AND '" & SqlText(LastCompany) & "') "

        ' TypeReport is either revenue type here, because GetSQLCommand sends only those two to
        ' this method.
        Select Case TypeReport

            Case typeRevenueReport
                Select Case Filter
                    Case "CUSTOMER"
                        strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'CUSTOMER' "

                        strSQL = strSQL & " AND CustomerCodeTable.CustomerCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


                    Case "GARAGE"
                        strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'GARAGE' "

                        strSQL = strSQL & " AND LocationCodeTable.LocationCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


                    Case "JOB"
                        strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'JOB' "

                        strSQL = strSQL & " AND JobCodeTable.JobCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


                    Case "MAINTENANCE"
                        strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'MAINTENANCE' "

                        strSQL = strSQL & " AND LocationCodeTable.LocationCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

                    Case "OTHER"
                        strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'OTHER' "

                        strSQL = strSQL & " AND TrackerOtherCodeTable.TrackerOtherCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


                    Case "OUTSIDE MAINTENANCE"
                        strSQL = strSQL & " AND TrackerMasterTable.LocationType =  'OUTSIDE MAINTENANCE' "

                        strSQL = strSQL & " AND VendorCodeTable.VendorCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

                End Select

            ' The per unit report always limits UnitCode to FirstCode..LastCode. Here Filter names
            ' the location type itself, except ALL LOCATIONS, which adds no type condition. For
            ' example, Filter JOB adds LocationType = 'JOB' with no job code range.
            Case typeUnitRevenueReport
                strSQL = strSQL & " AND UnitMasterTable.UnitCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

                Select Case Filter
                    Case "ALL LOCATIONS"
                    Case Else
                        strSQL = strSQL & " AND TrackerMasterTable.LocationType =  '" & SqlText(Filter) & "' "
                End Select

        End Select

        ' Active rentals have no stop date, so they are kept or dropped as a block by the server's
        ' current time. They are included only if the report runs between FirstDate 12:00 AM and
        ' LastDate 11:59 PM. The dates go as parameters, so no culture's date format is involved.
        strSQL = strSQL & " AND GetDate() Between @FirstDate AND @LastDate "
        AddSQLParameter("@FirstDate", FirstDate.Date)
        ' Worked example: with FirstDate 3/1 and LastDate 3/31, the window runs from 3/1 00:00 to
        ' 3/31 23:59:00. Between is inclusive, so a time of 3/31 23:59:00 is in range and 3/31
        ' 23:59:30 is not. The history part reuses these same two parameters, so they are added
        ' only once.
        AddSQLParameter("@LastDate", LastDate.Date.AddHours(23).AddMinutes(59))

        'TRACKER HISTORY
        strSQL = strSQL & " UNION ALL "

        ' The history part selects the stored stop time and stop meter readings from the row
        ' itself, in the same column positions the active part fills from GetDate() and the unit's
        ' last readings.
        strSQL = strSQL & "SELECT " & _
                        "SystemControlTable.SystemCode, " & _
                        "TrackerHistoryTable.UnitID, " & _
                        "TrackerHistoryTable.LocationType, " & _
                        "TrackerHistoryTable.LocationID, " & _
                        "'HISTORY' AS TrackerStatus, " & _
                        "TrackerHistoryTable.CustomerID, " & _
                        "TrackerHistoryTable.JobID, " & _
                        "TrackerHistoryTable.VendorID, " & _
                        "TrackerHistoryTable.TrackerOtherID, " & _
                        "TrackerHistoryTable.OnRent, " & _
                        "TrackerHistoryTable.Comments, " & _
                        "TrackerHistoryTable.StartDateTime, " & _
                        "TrackerHistoryTable.StopDateTime, " & _
                        "TrackerHistoryTable.StartOdometer, " & _
                        "TrackerHistoryTable.StopOdometer, " & _
                        "TrackerHistoryTable.StartHourMeter, " & _
                        "TrackerHistoryTable.StopHourMeter, " & _
                        "TrackerHistoryTable.StartOtherMeter, " & _
                        "TrackerHistoryTable.StopOtherMeter, " & _
                        "TrackerHistoryTable.HourlyRate, " & _
                        "TrackerHistoryTable.DailyRate, " & _
                        "TrackerHistoryTable.WeeklyRate, " & _
                        "TrackerHistoryTable.MonthlyRate, " & _
                        "TrackerHistoryTable.TotalHours, " & _
                        "TrackerHistoryTable.TotalWeeks, " & _
                        "TrackerHistoryTable.TotalDays, " & _
                        "TrackerHistoryTable.TotalMonths, " & _
                        "TrackerHistoryTable.DiscountPercent, " & _
                        "UnitMasterTable.UnitCode, " & _
                        "UnitMasterTable.ModelYear, " & _
                        "UnitMasterTable.Active, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "CustomerCodeTable.CustomerCode, " & _
                        "JobCodeTable.JobCode, " & _
                        "VendorCodeTable.VendorCode, " & _
                        "TrackerOtherCodeTable.TrackerOtherCode, " & _
                        "ModelCodeTable.ModelCode " & _
                    "FROM TrackerHistoryTable " & _
                        "INNER JOIN SystemControlTable " & _
                         "ON TrackerHistoryTable.SystemID = SystemControlTable.SystemID " & _
                        "INNER JOIN UnitMasterTable " & _
                         "ON TrackerHistoryTable.UnitID = UnitMasterTable.UnitID " & _
                        "INNER JOIN CustomerCodeTable " & _
                         "ON TrackerHistoryTable.CustomerID = CustomerCodeTable.CustomerID " & _
                        "INNER JOIN JobCodeTable " & _
                         "ON TrackerHistoryTable.JobID = JobCodeTable.JobID " & _
                        "INNER JOIN LocationCodeTable " & _
                         "ON TrackerHistoryTable.LocationID = LocationCodeTable.LocationID " & _
                        "INNER JOIN TrackerOtherCodeTable " & _
                         "ON TrackerHistoryTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID  " & _
                        "INNER JOIN VendorCodeTable " & _
                         "ON TrackerHistoryTable.VendorID = VendorCodeTable.VendorID " & _
                        "INNER JOIN ModelCodeTable " & _
                         "ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "

        'add where clause to SQL statement
        strSQL = strSQL & " WHERE" & _
                    " (SystemControlTable.SystemCode" & _
                    " Between '" & SqlText(FirstCompany) & "' AND '" & SqlText(LastCompany) & "') "

        ' Repeats the filter logic of the active part with TrackerHistoryTable columns, so the two
        ' halves select the same kind of rows. A filter change made in one half has to be made in
        ' the other as well.
        Select Case TypeReport

            Case typeRevenueReport
                Select Case Filter

                    Case "CUSTOMER"
                        strSQL = strSQL & " AND TrackerHistoryTable.LocationType =  'CUSTOMER' "

                        strSQL = strSQL & " AND CustomerCodeTable.CustomerCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

                    Case "GARAGE"
                        strSQL = strSQL & " AND TrackerHistoryTable.LocationType =  'GARAGE' "

                        strSQL = strSQL & " AND LocationCodeTable.LocationCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


                    Case "JOB"
                        strSQL = strSQL & " AND TrackerHistoryTable.LocationType =  'JOB' "

                        strSQL = strSQL & " AND JobCodeTable.JobCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "


                    Case "MAINTENANCE"
                        strSQL = strSQL & " AND TrackerHistoryTable.LocationType =  'MAINTENANCE' "

                        strSQL = strSQL & " AND LocationCodeTable.LocationCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

                    Case "OTHER"
                        strSQL = strSQL & " AND TrackerHistoryTable.LocationType =  'OTHER' "

                        strSQL = strSQL & " AND TrackerOtherCodeTable.TrackerOtherCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

                    Case "OUTSIDE MAINTENANCE"
                        strSQL = strSQL & " AND TrackerHistoryTable.LocationType =  'OUTSIDE MAINTENANCE' "

                        strSQL = strSQL & " AND VendorCodeTable.VendorCode" & _
                                    " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

                End Select

            ' As in the active part, Filter is used as the LocationType value here unless it is
            ' ALL LOCATIONS.
            Case typeUnitRevenueReport

                strSQL = strSQL & " AND UnitMasterTable.UnitCode" & _
                            " Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "

                Select Case Filter
                    Case "ALL LOCATIONS"
                    Case Else
                        strSQL = strSQL & " AND TrackerHistoryTable.LocationType =  '" & SqlText(Filter) & "' "
                End Select


        End Select

        ' History rows are kept when StopDateTime falls in the same 12:00 AM to 11:59 PM window.
        strSQL = strSQL & " AND StopDateTime Between @FirstDate AND @LastDate "

        ' Placed after the whole UNION ALL, this ORDER BY sorts the combined active and history
        ' rows together by unit code, so each unit's open rental and past rentals come out
        ' adjacent.
        strSQL = strSQL & " Order By " & _
                    "UnitMasterTable.UnitCode;"


        ' Only the text is stored here. The @FirstDate and @LastDate values were already handed to
        ' the base by AddSQLParameter before this point.
        SQLCommand = strSQL

        ReportFilterText = "FILTER:  BEGINNING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''' <summary>
    ''' Runs when the base raises FormatSections, after crReport is available for use. Only the two
    ''' revenue types at summary level change anything. Detail level and the location list keep
    ''' every section visible.
    ''' </summary>
    Private Sub clsUnitTrackerRpts_FormatSections() Handles Me.FormatSections

        Dim objSec As Section

        Select Case TypeReport

            Case typeRevenueReport, typeUnitRevenueReport
                Select Case ReportLevel
                    Case constSummaryRpt
                        ' Sections are picked by position in the loaded report, so indexes 8 and 9
                        ' must exist in both revenue report files. Setting Suppress hides those
                        ' sections from the summary output without changing the query.
                        objSec = crReport.Sections(8)
                        objSec.Suppress = True

                        objSec = crReport.Sections(9)
                        objSec.Suppress = True

                End Select

        End Select

    End Sub


End Class
