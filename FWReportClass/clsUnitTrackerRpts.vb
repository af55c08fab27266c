' Builds tracker reports for one system: a location list of current tracker records, and two
' revenue reports that cover both open and closed rentals. The base report class raises GetReport,
' GetSQLCommand and FormatSections, and each handler here routes by TypeReport. GetReport sets the
' report file and title. GetSQLCommand writes SQLCommand, ReportFilterText and, for revenue, the
' date parameters. FormatSections hides two sections on summary revenue reports. Filter,
' FirstCode, LastCode, FirstDate, LastDate and ReportLevel are read from the base class at the
' moment those events run.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CRAXDRT

Public Class clsUnitTrackerRpts
Inherits clsStandardReport

    'Report Type Settings
    Public Const typeLocationList As String = "LOCATION LIST"
    Public Const typeRevenueReport As String = "TRACKER REVENUE REPORT"
    Public Const typeUnitRevenueReport As String = "UNIT REVENUE REPORT"

    ' Report Level Settings
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Fills the choice lists from the constants above, which are also the values the Select Case
    ''' blocks compare against. It starts as a summary location list over TrackerMasterTable.
    ''' </summary>
    Sub New()
        MyBase.New()

        With colTypeReport
            .Add(typeLocationList)
            .Add(typeRevenueReport)
            .Add(typeUnitRevenueReport)
        End With
        TypeReport = typeLocationList

        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        TableName = "TrackerMasterTable"
    End Sub

    ''' <summary>
    ''' A TypeReport outside the three constants sets no report file and no title.
    ''' </summary>
    Private Sub clsUnitTrackerRpts_GetReport() Handles Me.GetReport
        Select Case TypeReport
            Case typeLocationList
                GetTrackerLocation()
            Case typeRevenueReport
                GetTrackerRevenue()
            Case typeUnitRevenueReport
                GetUnitRevenue()

        End Select

    End Sub

    ''' <summary>
    ''' Both revenue types share one query builder, which tells them apart only in the filter part,
    ''' so their rows have the same columns.
    ''' </summary>
    Private Sub clsUnitTrackerRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Select Case TypeReport
            Case typeLocationList
                TrackerLocation_SQL()
            Case typeRevenueReport, typeUnitRevenueReport
                TrackerRevenue_SQL()
        End Select
    End Sub

    ''' <summary>
    ''' Doubles each apostrophe, so a value such as O'NEIL goes into its quoted literal as O''NEIL.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' The title is fixed to summary whatever ReportLevel holds, and FormatSections leaves this
    ''' report's sections unchanged.
    ''' </summary>
    Private Sub GetTrackerLocation()
        ReportName = "FW000214.rpt"
        ReportTitle = "SUMMARY TRACKER LOCATION LIST "

    End Sub
    ''' <summary>
    ''' Summary and detail use the same report file; the summary form comes from FormatSections
    ''' hiding sections 7 and 8.
    ''' </summary>
    Private Sub GetTrackerRevenue()
        ReportName = "FW000215.rpt"

        ' Any level other than the summary constant gets the detail title, not only DETAIL REPORT.
        If ReportLevel = constSummaryRpt Then
            ReportTitle = "SUMMARY TRACKER REVENUE REPORT "
        Else
            ReportTitle = "DETAIL TRACKER REVENUE REPORT"
        End If

    End Sub
    ''' <summary>
    ''' As with the tracker revenue report, the level changes only the title and the sections, while
    ''' the rows come from the shared revenue query.
    ''' </summary>
    Private Sub GetUnitRevenue()
        ReportName = "FW000216.rpt"

        If ReportLevel = constSummaryRpt Then
            ReportTitle = "SUMMARY UNIT REVENUE REPORT "
        Else
            ReportTitle = "DETAIL UNIT REVENUE REPORT"
        End If
    End Sub
    ''' <summary>
    ''' Lists current tracker records with all their codes, optionally narrowed to one location type
    ''' and a code range. Every join is INNER. A tracker row appears only when its customer, job,
    ''' location, other and vendor IDs, and its unit's model, each match a row in the joined table.
    ''' </summary>
    Private Sub TrackerLocation_SQL()

        Dim sSQL As String

        sSQL = Space(0)
        sSQL = "SELECT " & _
                "TrackerMasterTable.SystemID, " & _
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


        ' SystemID is joined in unquoted and read as a number.
        sSQL = sSQL & " WHERE (TrackerMasterTable.SystemID = " & SystemID & ") "


        ' Filter must equal one of these uppercase strings exactly. Any other value adds neither a
        ' location type nor a code range, so every tracker row of the system is listed.
        Select Case Filter
            Case "CUSTOMER"
                sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'CUSTOMER' "
                ' Each location type ranges over its own table's code: GARAGE and MAINTENANCE both
                ' use LocationCode, and OUTSIDE MAINTENANCE uses VendorCode. Between is inclusive
                ' and textual, so FirstCode A through LastCode M keeps M but not M100.
                sSQL = sSQL & " AND CustomerCodeTable.CustomerCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
            Case "GARAGE"
                sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'GARAGE' "
                sSQL = sSQL & " AND LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
            Case "JOB"
                sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'JOB' "
                sSQL = sSQL & " AND JobCodeTable.JobCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
            Case "MAINTENANCE"
                sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'MAINTENANCE' "
                sSQL = sSQL & " AND LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
            Case "OTHER"
                sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'OTHER' "
                sSQL = sSQL & " AND TrackerOtherCodeTable.TrackerOtherCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
            Case "OUTSIDE MAINTENANCE"
                sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'OUTSIDE MAINTENANCE' "
                sSQL = sSQL & " AND VendorCodeTable.VendorCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
        End Select

        sSQL = sSQL & " Order By UnitMasterTable.UnitCode;"

        SQLCommand = sSQL
        ' The filter text is written after SQLCommand and shows FirstDate and LastDate in the
        ' current culture's short date format.
        ReportFilterText = "FILTER:  BEGINNING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''' <summary>
    ''' Builds one query from two SELECTs joined by UNION ALL: open rentals from TrackerMasterTable
    ''' and closed rentals from TrackerHistoryTable. UNION ALL pairs columns by position, so both
    ''' column lists must keep the same count and order. For example, the unit's LastOdometer in the
    ''' first branch lines up with StopOdometer in the second.
    ''' </summary>
    Private Sub TrackerRevenue_SQL()

        Dim sSQL As String

        sSQL = Space(0)
        ' For open rentals the query reports the current server time as StopDateTime and the
        ' unit's last meter readings as the stop readings. The TrackerStatus literal ACTIVE RENTAL
        ' tells these rows from the HISTORY rows of the second branch.
        sSQL = "SELECT " & _
                "TrackerMasterTable.SystemID, " & _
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


        ' Each branch carries its own SystemID condition, because a WHERE applies to only one
        ' SELECT of a union.
        sSQL = sSQL & " WHERE (TrackerMasterTable.SystemID = " & SystemID & ") "

        ' For the tracker revenue report the filter mirrors the location list: a location type
        ' plus a code range on that type's table. A Filter matching no case adds nothing.
        Select Case TypeReport
            Case typeRevenueReport
                Select Case Filter
                    Case "CUSTOMER"
                        sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'CUSTOMER' "
                        sSQL = sSQL & " AND CustomerCodeTable.CustomerCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "GARAGE"
                        sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'GARAGE' "
                        sSQL = sSQL & " AND LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "JOB"
                        sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'JOB' "
                        sSQL = sSQL & " AND JobCodeTable.JobCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "MAINTENANCE"
                        sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'MAINTENANCE' "
                        sSQL = sSQL & " AND LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "OTHER"
                        sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'OTHER' "
                        sSQL = sSQL & " AND TrackerOtherCodeTable.TrackerOtherCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "OUTSIDE MAINTENANCE"
                        sSQL = sSQL & " AND TrackerMasterTable.LocationType =  'OUTSIDE MAINTENANCE' "
                        sSQL = sSQL & " AND VendorCodeTable.VendorCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                End Select

            ' The unit revenue report always ranges on UnitCode. It then passes Filter in as the
            ' location type unless Filter is ALL LOCATIONS, going through SqlText because that
            ' text lands inside a literal.
            Case typeUnitRevenueReport
                sSQL = sSQL & " AND UnitMasterTable.UnitCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                ' ALL LOCATIONS is the only value that skips the location type; a Filter equal to
                ' no stored LocationType leaves this branch without rows.
                If Filter <> "ALL LOCATIONS" Then
                    sSQL = sSQL & " AND TrackerMasterTable.LocationType =  '" & SqlText(Filter) & "' "
                End If
        End Select

        'Current Tracker Details
        sSQL = sSQL & " AND GetDate() Between @FirstDate AND @LastDate "
        ' One pair of parameters serves both SELECTs, because the second branch refers to the same
        ' @FirstDate and @LastDate names.
        SQLParameters.Add(New SqlClient.SqlParameter("@FirstDate", FirstDate))
        ' Adding 23 hours and 59 minutes to a LastDate at midnight, such as 3/31 00:00, gives 3/31
        ' 23:59:00, so a time of 23:59:30 lies past the bound. A LastDate that carries a time of
        ' day moves the bound by the same amount.
        SQLParameters.Add(New SqlClient.SqlParameter("@LastDate", LastDate.AddHours(23).AddMinutes(59)))
        ' Open rentals above are kept only when the current time falls between 12:00 AM on
        ' FirstDate and 11:59 PM on LastDate. A run at noon on FirstDate keeps them. The dates go
        ' as parameters, so no culture's date format is involved. UNION ALL keeps every row from
        ' both branches without removing duplicates.
        sSQL = sSQL & " UNION ALL "

        'All Tracker History Records OR Closed Master Records
        sSQL = sSQL & "SELECT " & _
                "TrackerHistoryTable.SystemID, " & _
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


        ' Repeats the first branch's conditions against TrackerHistoryTable, so the open and
        ' closed halves of one report cover the same units and locations.
        sSQL = sSQL & " WHERE (TrackerHistoryTable.SystemID = " & SystemID & ") "

        Select Case TypeReport
            Case typeRevenueReport
                Select Case Filter
                    Case "CUSTOMER"
                        sSQL = sSQL & " AND TrackerHistoryTable.LocationType =  'CUSTOMER' "
                        sSQL = sSQL & " AND CustomerCodeTable.CustomerCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "GARAGE"
                        sSQL = sSQL & " AND TrackerHistoryTable.LocationType =  'GARAGE' "
                        sSQL = sSQL & " AND LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "JOB"
                        sSQL = sSQL & " AND TrackerHistoryTable.LocationType =  'JOB' "
                        sSQL = sSQL & " AND JobCodeTable.JobCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "MAINTENANCE"
                        sSQL = sSQL & " AND TrackerHistoryTable.LocationType =  'MAINTENANCE' "
                        sSQL = sSQL & " AND LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "OTHER"
                        sSQL = sSQL & " AND TrackerHistoryTable.LocationType =  'OTHER' "
                        sSQL = sSQL & " AND TrackerOtherCodeTable.TrackerOtherCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                    Case "OUTSIDE MAINTENANCE"
                        sSQL = sSQL & " AND TrackerHistoryTable.LocationType =  'OUTSIDE MAINTENANCE' "
                        sSQL = sSQL & " AND VendorCodeTable.VendorCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                End Select

            Case typeUnitRevenueReport
                sSQL = sSQL & " AND UnitMasterTable.UnitCode Between '" & SqlText(FirstCode) & "' AND '" & SqlText(LastCode) & "' "
                If Filter <> "ALL LOCATIONS" Then
                    sSQL = sSQL & " AND TrackerHistoryTable.LocationType =  '" & SqlText(Filter) & "' "
                End If
        End Select


        ' Closed rentals are picked by stop time, from 12:00 AM on FirstDate through 11:59 PM on
        ' LastDate. A rental stopped at noon on FirstDate is included.
        sSQL = sSQL & " AND StopDateTime Between @FirstDate AND @LastDate "

        sSQL = sSQL & " Order By UnitMasterTable.UnitCode;"

        SQLCommand = sSQL
        ' The filter text shows FirstDate and LastDate as entered, without the 23 hours 59 minutes
        ' added to the @LastDate parameter.
        ReportFilterText = "FILTER:  BEGINNING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub

    ''' <summary>
    ''' Only the summary level of the two revenue types hides sections 7 and 8. Detail levels, and
    ''' the location list at any level, keep every section.
    ''' </summary>
    Private Sub clsUnitTrackerRpts_FormatSections() Handles Me.FormatSections
        Dim mySection As Section

        If TypeReport = typeRevenueReport Or TypeReport = typeUnitRevenueReport Then
            If ReportLevel = constSummaryRpt Then
                mySection = crReport.Sections(7)
                mySection.Suppress = True
                mySection = crReport.Sections(8)
                mySection.Suppress = True
            End If
        End If

    End Sub


End Class
