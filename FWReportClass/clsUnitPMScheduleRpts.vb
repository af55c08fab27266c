' Picks the report file and title for preventive maintenance schedule reports, builds the SQL
' Server query that feeds them and hides report sections for the shorter levels. It is driven by
' the GetReport, GetSQLCommand and FormatSections events of clsStandardReport. TypeReport,
' SortOrder, ReportLevel and Filter, which New gives defaults, choose the branch in each handler.
' GetSQLCommand sends each report type to one private builder. Each builder leaves its text in
' SQLCommand and adds the @DueDate value to SQLParameters. The due tests compare each unit's
' current meters and today's date with the last service plus the service interval, widened by the
' public buffer fields.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class clsUnitPMScheduleRpts
	Inherits clsStandardReport

	'types of reports
	Public Const rptPMList As String = "PM SCHEDULE LIST"
	''' <summary>
	''' The due list has no Case of its own in GetReport or GetSQLCommand; it is served by their
	''' Case Else branches, along with any other TypeReport value not listed there.
	''' </summary>
	Public Const rptPMDue As String = "DUE PM LIST"
    Public Const rptTrackerPM As String = "TRACKER PM SCHEDULE LIST"
    ''' <summary>
    ''' Each of these four lists tests one meter together with the day interval. All four ignore
    ''' ReportLevel and accept only the unit, location and department sort orders.
    ''' </summary>
    Public Const rptPmMileList As String = "DUE PM LIST - BY DATE OR ODOMETER"
    Public Const rptPmHourList As String = "DUE PM LIST - BY DATE OR HOUR METER"
    Public Const rptPmOtherList As String = "DUE PM LIST - BY DATE OR OTHER METER"
    Public Const rptPmFuelList As String = "DUE PM LIST - BY DATE OR FUEL METER"


	'sort orders
	Public Const sortUnitCode As String = "BY UNIT ID"
	''' <summary>
	''' The repair code sort is handled only for the PM schedule list and the due list; the by-meter
	''' lists have no branch for it.
	''' </summary>
	Public Const sortRepairCode As String = "BY REPAIR CODE"
    Public Const sortLocationCode As String = "BY LOCATION CODE"
    Public Const sortDepartmentCode As String = "BY DEPARTMENT CODE"

	'report levels
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	''' <summary>
	''' New does not add this level to colReportLevels, so the medium branches run only when
	''' ReportLevel is set to this value directly.
	''' </summary>
	Public Const constMediumRpt As String = "MEDIUM REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"

	'filters
	Public Const filterActivePMsOnly As String = "ACTIVE PM'S ONLY"
	''' <summary>
	''' Only filterActivePMsOnly adds a condition to the queries; any other Filter value leaves
	''' units of every status in the result.
	''' </summary>
	Public Const filterAllPMs As String = "ALL PM'S"

    ''' <summary>
    ''' Each buffer is added to the unit's current reading (or, for days, to today) before the due
    ''' comparison, so a PM that comes due within the buffer is listed early. They start at 0 and
    ''' are public, so a caller can set them; only GetBufferValues loads them from the database.
    ''' </summary>
    Public intBufferMiles As Integer = 0
    Public intBufferHours As Integer = 0
    Public intBufferDays As Integer = 0
    Public intBufferGallons As Integer = 0
    Public intBufferOther As Integer = 0

    ''' <summary>
    ''' Maps TypeReport, then SortOrder, then ReportLevel to a report file and a title. A
    ''' combination with no matching Case leaves ReportName and ReportTitle with the values they
    ''' already had.
    ''' </summary>
    Private Sub clsUnitPMScheduleRpts_GetReport() Handles Me.GetReport

        Select Case TypeReport
            Case rptPMList
                ' For the PM schedule list only the unit and repair sorts choose a file; location
                ' and department sorts fall through without setting anything.
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FW000080.rpt"
                        ' The summary and detailed lists open the same file and differ only in
                        ' title; FormatSections hides the extra section for the summary level.
                        Select Case ReportLevel
                            Case constSummaryRpt
                                ReportTitle = "SUMMARY UNIT PM SCHEDULE LIST BY UNIT CODE"
                            Case Else
                                ReportTitle = "DETAILED UNIT PM SCHEDULE LIST BY UNIT CODE"
                        End Select
                    Case sortRepairCode
                        ReportName = "FW000081.rpt"
                        Select Case ReportLevel
                            Case constSummaryRpt
                                ReportTitle = "SUMMARY UNIT PM SCHEDULE LIST BY REPAIR CODE"
                            Case Else
                                ReportTitle = "DETAILED UNIT PM SCHEDULE LIST BY REPAIR CODE"
                        End Select
                End Select
            ' The tracker list has one file for every sort order; its query groups by tracker
            ' location instead, so SortOrder is not read here.
            Case rptTrackerPM
                ReportName = "FW000298.rpt"
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportTitle = "SUMMARY TRACKER PM SCHEDULE LIST BY UNIT CODE"
                    Case Else
                        ReportTitle = "DETAILED TRACKER PM SCHEDULE LIST BY UNIT CODE"
                End Select
            Case rptPmMileList
                ' The title is the same for all three sorts; only the file changes, matching the
                ' grouping that the query's Order By produces.
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FW000339.rpt"
                        ReportTitle = "PM'S DUE BY MILES OR DATE"
                    Case sortLocationCode
                        ReportName = "FW000340.rpt"
                        ReportTitle = "PM'S DUE BY MILES OR DATE"
                    Case sortDepartmentCode
                        ReportName = "FW000347.rpt"
                        ReportTitle = "PM'S DUE BY MILES OR DATE"
                End Select
            Case rptPmHourList
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FW000341.rpt"
                        ReportTitle = "PM'S DUE BY HOURS OR DATE"
                    Case sortLocationCode
                        ReportName = "FW000342.rpt"
                        ReportTitle = "PM'S DUE BY HOURS OR DATE"
                    Case sortDepartmentCode
                        ReportName = "FW000348.rpt"
                        ReportTitle = "PM'S DUE BY HOURS OR DATE"
                End Select
            Case rptPmOtherList
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FW000343.rpt"
                        ReportTitle = "PM'S DUE BY OTHER METER OR DATE"
                    Case sortLocationCode
                        ReportName = "FW000344.rpt"
                        ReportTitle = "PM'S DUE BY OTHER METER OR DATE"
                    Case sortDepartmentCode
                        ReportName = "FW000349.rpt"
                        ReportTitle = "PM'S DUE BY OTHER METER OR DATE"
                End Select
            Case rptPmFuelList
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FW000345.rpt"
                        ReportTitle = "PM'S DUE BY FUEL METER OR DATE"
                    Case sortLocationCode
                        ReportName = "FW000346.rpt"
                        ReportTitle = "PM'S DUE BY FUEL METER OR DATE"
                    Case sortDepartmentCode
                        ReportName = "FW000350.rpt"
                        ReportTitle = "PM'S DUE BY FUEL METER OR DATE"
                End Select
            ' Reached for the due list. The summary level has its own file for each sort. Medium
            ' and detailed share a file and differ only by the section FormatSections hides at the
            ' medium level.
            Case Else
                Select Case SortOrder
                    Case sortUnitCode
                        Select Case ReportLevel
                            Case constSummaryRpt
                                ReportName = "FW000315.rpt"
                                ReportTitle = "SUMMARY DUE PM LIST BY UNIT CODE"
                            ' Medium reuses the PM schedule list file; FormatSections suppresses
                            ' section 6 of it for the due list at this level.
                            Case constMediumRpt
                                ReportName = "FW000080.rpt"
                                ReportTitle = "MEDIUM DUE PM LIST BY UNIT CODE"
                            Case Else
                                ReportName = "FW000080.rpt"
                                ReportTitle = "DETAILED DUE PM LIST BY UNIT CODE"
                        End Select
                    Case sortRepairCode
                        Select Case ReportLevel
                            Case constSummaryRpt
                                ReportName = "FW000316.rpt"
                                ReportTitle = "SUMMARY DUE PM LIST BY REPAIR CODE"
                            Case constMediumRpt
                                ReportName = "FW000081.rpt"
                                ReportTitle = "MEDIUM DUE PM LIST BY REPAIR CODE"
                            Case Else
                                ReportName = "FW000081.rpt"
                                ReportTitle = "DETAILED DUE PM LIST BY REPAIR CODE"
                        End Select
                    Case sortLocationCode
                        Select Case ReportLevel
                            Case constSummaryRpt
                                ReportName = "FW000337.rpt"
                                ReportTitle = "SUMMARY DUE PM LIST BY LOCATION CODE"
                            Case constMediumRpt
                                ReportName = "FW000335.rpt"
                                ReportTitle = "MEDIUM DUE PM LIST BY LOCATION CODE"
                            Case Else
                                ReportName = "FW000335.rpt"
                                ReportTitle = "DETAILED DUE PM LIST BY LOCATION CODE"
                        End Select
                    Case sortDepartmentCode
                        Select Case ReportLevel
                            Case constSummaryRpt
                                ReportName = "FW000338.rpt"
                                ReportTitle = "SUMMARY DUE PM LIST BY DEPARTMENT CODE"
                            Case constMediumRpt
                                ReportName = "FW000336.rpt"
                                ReportTitle = "MEDIUM DUE PM LIST BY DEPARTMENT CODE"
                            Case Else
                                ReportName = "FW000336.rpt"
                                ReportTitle = "DETAILED DUE PM LIST BY DEPARTMENT CODE"
                        End Select
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Sends each report type to the builder that writes SQLCommand; the builders share no text, so
    ''' a change to the common joins or due test must be made in each one.
    ''' </summary>
    Private Sub clsUnitPMScheduleRpts_GetSQLCommand() Handles Me.GetSQLCommand

        'get the type of report
        Select Case TypeReport
            Case rptPmMileList
                Call PMDueMileSQL()
            Case rptPmHourList
                Call PMDueHourSQL()
            Case rptPmOtherList
                Call PMDueOtherSQL()
            Case rptPmFuelList
                Call PMDueFuelSQL()
            Case rptTrackerPM
                Call TrackerScheduleSQL()
            ' Covers both the PM schedule list and the due list; PMScheduleSQL branches on
            ' TypeReport again to add the due test only for the due list.
            Case Else
                Call PMScheduleSQL()
        End Select

    End Sub


	''' <summary>
	''' Fills the option lists held by the base class and sets a default for each choice, so a
	''' report can run before any option is changed.
	''' </summary>
	Public Sub New()
		MyBase.New()

		Dim colTypeReport As System.Collections.ArrayList
		Dim colSortOrders As System.Collections.ArrayList
		Dim colReportLevels As System.Collections.ArrayList
		Dim colFilters As System.Collections.ArrayList

        ' The local variable is only an alias for the base class list. Setting it to Nothing
        ' afterwards drops the alias, and the added items stay in Me.colTypeReport.
        colTypeReport = Me.colTypeReport
		colTypeReport.Add(rptPMList)
		colTypeReport.Add(rptPMDue)
        colTypeReport.Add(rptTrackerPM)
        colTypeReport.Add(rptPmMileList)
        colTypeReport.Add(rptPmHourList)
        colTypeReport.Add(rptPmFuelList)
        colTypeReport.Add(rptPmOtherList)
        colTypeReport = Nothing
		' Defaults: PM schedule list, sorted by unit, summary level, active PMs only.
		TypeReport = rptPMList

        colSortOrders = Me.colSortOrders
		colSortOrders.Add(sortUnitCode)
        colSortOrders.Add(sortRepairCode)
		colSortOrders.Add(sortLocationCode)
		colSortOrders.Add(sortDepartmentCode)
		colSortOrders = Nothing
		SortOrder = sortUnitCode

        colReportLevels = Me.colReportLevels
		colReportLevels.Add(constSummaryRpt)
		colReportLevels.Add(constDetailRpt)
        colReportLevels = Nothing
		' Only summary and detail are listed here, so constMediumRpt is never among the offered
		' levels.
		ReportLevel = constSummaryRpt

        colFilters = Me.colFilters
		colFilters.Add(filterActivePMsOnly)
		colFilters.Add(filterAllPMs)
        colFilters = Nothing
        Filter = filterActivePMsOnly

        ' Names the main table for the base class; the builders name their tables explicitly in
        ' the SQL text.
        TableName = "UnitPMScheduleTable"

    End Sub

    ''' <summary>
    ''' Hides sections of the loaded report according to the level. The section indices refer to the
    ''' layout of the files GetReport chooses, so a change to a file's section order must be matched
    ''' here.
    ''' </summary>
    Private Sub clsUnitPMScheduleRpts_FormatSections() Handles Me.FormatSections
        Dim crSection As CRAXDRT.Section

        ' The summary due lists are not handled here because GetReport gives them their own files;
        ' only the types that share a file between levels need a section hidden.
        If ReportLevel = constSummaryRpt Then
            'suppress the details section for the summary report
            Select Case TypeReport
                Case rptTrackerPM
                    ' The tracker file has a different layout from the PM list file, so its
                    ' section is hidden by index 8 instead of 6.
                    crSection = crReport.Sections.Item(8)
                    crSection.Suppress = True
                Case rptPMList
                    crSection = crReport.Sections.Item(6)
                    crSection.Suppress = True
            End Select
        ElseIf ReportLevel = constMediumRpt Then
            ' At the medium level only the due list hides a section; the by-meter lists have no
            ' level handling.
            Select Case TypeReport
                Case rptPMDue
                    crSection = crReport.Sections.Item(6)
                    crSection.Suppress = True
            End Select
        End If

    End Sub

	''' <summary>
	''' Builds the query for the PM schedule list and the due list: one row per schedule, joined to
	''' the unit, repair code, status, model, location and department. Because these are inner
	''' joins, a schedule whose unit lacks any of those codes is left out.
	''' </summary>
	Private Sub PMScheduleSQL()
		Dim strSQL As String = VB.Space(0)
		strSQL = "SELECT UnitPMScheduleTable.SystemID, UnitPMScheduleTable.ScheduleID, UnitPMScheduleTable.UnitID, UnitPMScheduleTable.RepairID, UnitPMScheduleTable.Frequency, UnitPMScheduleTable.TypeSchedule, UnitPMScheduleTable.ServiceLevel, UnitPMScheduleTable.ServiceMiles, UnitPMScheduleTable.ServiceDays, UnitPMScheduleTable.ServiceGallons, UnitPMScheduleTable.ServiceHours, UnitPMScheduleTable.ServiceOther, UnitPMScheduleTable.LastMiles, UnitPMScheduleTable.LastHours, UnitPMScheduleTable.LastDate, UnitPMScheduleTable.LastGallons, UnitPMScheduleTable.LastOther, UnitMasterTable.UnitCode, UnitMasterTable.Active, UnitMasterTable.LastFuelMeter, UnitMasterTable.LastOdometer, UnitMasterTable.LastHourMeter, UnitMasterTable.LastOtherMeter, ModelCodeTable.ModelCode, LocationCodeTable.LocationCode, DepartmentCodeTable.DepartmentCode, RepairCodeTable.RepairCode, UnitStatusCodeTable.UnitStatusCode, UnitStatusCodeTable.ActivePMs FROM UnitPMScheduleTable INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID INNER JOIN LocationCodeTable ON UnitMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID "

        ' SystemID is written into the text, so every result is limited to the current system
        ' before any other condition.
        strSQL = strSQL & " WHERE (UnitPMScheduleTable.SystemID = " & SystemID & ") "

        Select Case TypeReport
            Case rptPMList
                Select Case SortOrder
                    Case sortUnitCode
                        ' Between includes both ends and compares as text under the database
                        ' collation, so FirstCode "A100" and LastCode "A199" take A100 through
                        ' A199. Replace doubles each single quote so a code such as O'NEIL becomes
                        ' O''NEIL inside the literal.
                        strSQL = strSQL & " AND (UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                        If Filter = filterActivePMsOnly Then
                            ' ActivePMs comes from the unit's status code; with this filter, units
                            ' whose status has ActivePMs off are left out.
                            strSQL = strSQL & " AND ActivePMs = 1 "
                        End If
                        strSQL = strSQL & " Order By UnitCode, RepairCode"
                    Case sortRepairCode
                        strSQL = strSQL & " AND (RepairCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                        If Filter = filterActivePMsOnly Then
                            strSQL = strSQL & " AND ActivePMs = 1 "
                        End If
                        strSQL = strSQL & " Order By RepairCode, UnitCode"
                End Select

            ' A schedule is due when any measure with a positive interval has been reached. The
            ' interval > 0 check keeps unused measures out; without it a zero interval would match
            ' as soon as the meter equals the last service reading.
            Case rptPMDue
                ' Example: LastOdometer 9,950 plus intBufferMiles 100 gives 10,050, which is at
                ' least LastMiles 5,000 plus ServiceMiles 5,000, so the row is due 50 miles before
                ' the meter reaches 10,000.
                strSQL = strSQL & " AND ((LastOdometer + " & intBufferMiles & " >= (LastMiles + ServiceMiles) AND ServiceMiles > 0) OR " & _
                          "(LastHourMeter + " & intBufferHours & " >= (LastHours + ServiceHours) AND ServiceHours > 0) OR " & _
                          "(LastFuelMeter + " & intBufferGallons & "  >= (LastGallons + ServiceGallons) AND ServiceGallons > 0) OR " & _
                          "(LastOtherMeter + " & intBufferOther & "  >= (LastOther + ServiceOther) AND ServiceOther > 0) OR " & _
                          "(@DueDate >= DateAdd(day, ServiceDays, LastDate) AND ServiceDays > 0)) "
                ' @DueDate is today plus intBufferDays. With a 7-day buffer, a PM last done 85
                ' days ago on a 90-day interval comes due in 5 days and is listed, because the due
                ' date falls on or before @DueDate.
                SQLParameters.Add(New SqlClient.SqlParameter("@DueDate", DateAdd(DateInterval.Day, intBufferDays, Today)))

                ' The due list accepts all four sorts; location and department use the qualified
                ' code columns and also order by unit and repair code within each group.
                Select Case SortOrder
                    Case sortUnitCode
                        strSQL = strSQL & " AND (UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                        If Filter = filterActivePMsOnly Then
                            strSQL = strSQL & " AND ActivePMs = 1 "
                        End If
                        strSQL = strSQL & " Order By UnitCode, RepairCode"
                    Case sortRepairCode
                        strSQL = strSQL & " AND (RepairCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                        If Filter = filterActivePMsOnly Then
                            strSQL = strSQL & " AND ActivePMs = 1 "
                        End If
                        strSQL = strSQL & " Order By RepairCode, UnitCode"
                    Case sortLocationCode
                        strSQL = strSQL & " AND (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                        If Filter = filterActivePMsOnly Then
                            strSQL = strSQL & " AND ActivePMs = 1 "
                        End If
                        strSQL = strSQL & " Order By LocationCode, UnitCode, RepairCode"
                    Case sortDepartmentCode
                        strSQL = strSQL & " AND (DepartmentCodeTable.DepartmentCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                        If Filter = filterActivePMsOnly Then
                            strSQL = strSQL & " AND ActivePMs = 1 "
                        End If
                        strSQL = strSQL & " Order By DepartmentCode, UnitCode, RepairCode"
                End Select
        End Select

		' The base class reads SQLCommand together with the parameters added to SQLParameters, so
		' both must be set by the same builder.
		SQLCommand = strSQL

    End Sub

    ''' <summary>
    ''' Sends one batch of statements. It copies each tracker row of the system into a temp table,
    ''' fills MasterCode from the code table that matches its location type, selects due schedules
    ''' joined to that table, then drops the table.
    ''' </summary>
    Private Sub TrackerScheduleSQL()
        Dim strSQL As String = VB.Space(0)

        ' Loads the buffers from the system control row before they are written into the SQL. The
        ' other builders use whatever values the buffer fields hold when they run.
        Call GetBufferValues()

        'create a temp table with the working data
        strSQL = "Select TrackerMasterTable.SystemID, TrackerMasterTable.UnitID, TrackerMasterTable.LocationType, "
        ' Space(30) creates a 30-character blank column that the updates below overwrite. A row
        ' whose LocationType matches none of the five updates keeps the blanks and sorts with
        ' them.
        strSQL = strSQL & "Space(30) AS MasterCode "
        strSQL = strSQL & "Into #WorkingData "
        strSQL = strSQL & "From TrackerMasterTable "
        strSQL = strSQL & "WHERE (TrackerMasterTable.SystemID = " & SystemID & ");"

        '------------------------------------------------------------------------------------------
        'update the table depending on the location type
        strSQL = strSQL & "Update #WorkingData "
        ' Each update joins back to TrackerMasterTable on UnitID and writes the code for one
        ' location type. Garage and maintenance both take the location code.
        strSQL = strSQL & "Set MasterCode = LocationCodeTable.LocationCode "
        strSQL = strSQL & "From TrackerMasterTable "
        strSQL = strSQL & "Inner Join LocationCodeTable ON "
        strSQL = strSQL & "TrackerMasterTable.LocationID = LocationCodeTable.LocationID "
        strSQL = strSQL & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID "
        strSQL = strSQL & "AND (TrackerMasterTable.LocationType = 'GARAGE' OR TrackerMasterTable.LocationType = 'MAINTENANCE');"

        'update customer location type
        strSQL = strSQL & "Update #WorkingData "
        strSQL = strSQL & "Set MasterCode = CustomerCodeTable.CustomerCode "
        strSQL = strSQL & "From TrackerMasterTable "
        strSQL = strSQL & "Inner Join CustomerCodeTable ON "
        strSQL = strSQL & "TrackerMasterTable.CustomerID = CustomerCodeTable.CustomerID "
        strSQL = strSQL & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID "
        strSQL = strSQL & "AND (TrackerMasterTable.LocationType = 'CUSTOMER');"

        'update job location type
        strSQL = strSQL & "Update #WorkingData "
        strSQL = strSQL & "Set MasterCode = JobCodeTable.JobCode "
        strSQL = strSQL & "From TrackerMasterTable "
        strSQL = strSQL & "Inner Join JobCodeTable ON "
        strSQL = strSQL & "TrackerMasterTable.JobID = JobCodeTable.JobID "
        strSQL = strSQL & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID "
        strSQL = strSQL & "AND (TrackerMasterTable.LocationType = 'JOB');"

        'update outside maintenance
        strSQL = strSQL & "Update #WorkingData "
        strSQL = strSQL & "Set MasterCode = VendorCodeTable.VendorCode "
        strSQL = strSQL & "From TrackerMasterTable "
        strSQL = strSQL & "Inner Join VendorCodeTable ON "
        strSQL = strSQL & "TrackerMasterTable.VendorID = VendorCodeTable.VendorID "
        strSQL = strSQL & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID "
        strSQL = strSQL & "AND (TrackerMasterTable.LocationType = 'OUTSIDE MAINTENANCE');"

        strSQL = strSQL & "Update #WorkingData "
        strSQL = strSQL & "Set MasterCode = TrackerOtherCodeTable.TrackerOtherCode "
        strSQL = strSQL & "From TrackerMasterTable "
        strSQL = strSQL & "Inner Join TrackerOtherCodeTable ON "
        strSQL = strSQL & "TrackerMasterTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID "
        strSQL = strSQL & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID "
        strSQL = strSQL & "AND (TrackerMasterTable.LocationType = 'OTHER');"
        '--------------------------------------------------------------------------------------------

        'create the select statement
        strSQL = strSQL & "SELECT UnitPMScheduleTable.SystemID, UnitPMScheduleTable.ScheduleID, UnitPMScheduleTable.UnitID, "
        strSQL = strSQL & "UnitPMScheduleTable.RepairID, UnitPMScheduleTable.Frequency, UnitPMScheduleTable.TypeSchedule, UnitPMScheduleTable.ServiceLevel, "
        strSQL = strSQL & "UnitPMScheduleTable.ServiceMiles, UnitPMScheduleTable.ServiceDays, UnitPMScheduleTable.ServiceGallons, UnitPMScheduleTable.ServiceHours, "
        strSQL = strSQL & "UnitPMScheduleTable.ServiceOther, UnitPMScheduleTable.LastMiles, UnitPMScheduleTable.LastHours, "
        strSQL = strSQL & "UnitPMScheduleTable.LastDate, UnitPMScheduleTable.LastGallons, UnitPMScheduleTable.LastOther, UnitMasterTable.UnitCode, "
        strSQL = strSQL & "UnitMasterTable.Active, UnitMasterTable.LastFuelMeter, UnitMasterTable.LastOdometer, UnitMasterTable.LastHourMeter, "
        strSQL = strSQL & "UnitMasterTable.LastOtherMeter, ModelCodeTable.ModelCode, RepairCodeTable.RepairCode, UnitStatusCodeTable.UnitStatusCode, "
        strSQL = strSQL & "UnitStatusCodeTable.ActivePMs, #WorkingData.LocationType, #WorkingData.MasterCode "
        strSQL = strSQL & "FROM UnitPMScheduleTable "
        strSQL = strSQL & "INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID "
        strSQL = strSQL & "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID "
        strSQL = strSQL & "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID "
        strSQL = strSQL & "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "
        ' The inner join keeps only units that have a tracker row, so units without one never
        ' appear on this list.
        strSQL = strSQL & "INNER JOIN #WorkingData ON UnitPMScheduleTable.UnitID = #WorkingData.UnitID "

        ' Uses the same five-measure due test as the due list. FirstCode, LastCode and SortOrder
        ' are not read, so every tracked unit of the system is tested.
        strSQL = strSQL & " WHERE (UnitPMScheduleTable.SystemID = " & SystemID & ") " & _
                          " AND (((LastOdometer + " & intBufferMiles & " >= (LastMiles + ServiceMiles) AND ServiceMiles > 0) OR " & _
                          "(LastHourMeter + " & intBufferHours & " >= (LastHours + ServiceHours) AND ServiceHours > 0) OR " & _
                          "(LastFuelMeter + " & intBufferGallons & "  >= (LastGallons + ServiceGallons) AND ServiceGallons > 0) OR " & _
                          "(LastOtherMeter + " & intBufferOther & "  >= (LastOther + ServiceOther) AND ServiceOther > 0) OR " & _
                          "(@DueDate >= DateAdd(day, ServiceDays, LastDate) AND ServiceDays > 0))) "
        SQLParameters.Add(New SqlClient.SqlParameter("@DueDate", DateAdd(DateInterval.Day, intBufferDays, Today)))
        ' The filter goes after the due test and before the Order By, which must come last in the
        ' SELECT.
        If Filter = filterActivePMsOnly Then
            strSQL = strSQL & " AND (UnitStatusCodeTable.ActivePMs = 1) "
        End If
        ' Groups by location type, then by the code filled in above, then by unit and repair code,
        ' matching the tracker report's layout.
        strSQL = strSQL & "Order By #WorkingData.LocationType, #WorkingData.MasterCode, UnitCode, RepairCode;"
        
        ' The drop runs in the same batch, so #WorkingData exists for the whole query and is
        ' removed before the command ends.
        strSQL = strSQL & "DROP Table #WorkingData;"

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Builds the due query for the odometer list: only the odometer test or the day test can make
    ''' a row due, and only the mile and day columns of the schedule are returned with the unit,
    ''' location, department and repair codes.
    ''' </summary>
    Private Sub PMDueMileSQL()
        Dim strSQL As String = VB.Space(0)

        strSQL = "SELECT UnitPMScheduleTable.ScheduleID, UnitPMScheduleTable.UnitID, UnitPMScheduleTable.RepairID, UnitPMScheduleTable.LastMiles, " & _
                 "UnitPMScheduleTable.ServiceMiles,  UnitPMScheduleTable.LastDate, UnitPMScheduleTable.ServiceDays, UnitMasterTable.UnitCode, " & _
                 "UnitMasterTable.Active, UnitMasterTable.LastOdometer, UnitMasterTable.LocationID, LocationCodeTable.LocationCode, " & _
                 "UnitMasterTable.DepartmentID, DepartmentCodeTable.DepartmentCode, RepairCodeTable.RepairCode, UnitStatusCodeTable.UnitStatusCode, " & _
                 "UnitStatusCodeTable.ActivePMs FROM UnitPMScheduleTable INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " & _
                 "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID INNER JOIN UnitStatusCodeTable ON " & _
                 "UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN LocationCodeTable ON " & _
                 "UnitMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN DepartmentCodeTable ON " & _
                 "UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID "

        strSQL = strSQL & " WHERE (UnitPMScheduleTable.SystemID = " & SystemID & ") "

        ' Example: LastOdometer 24,900 plus intBufferMiles 200 is 25,100, which reaches LastMiles
        ' 20,000 plus ServiceMiles 5,000, so the PM is listed 100 miles before 25,000.
        strSQL = strSQL & " AND ((LastOdometer + " & intBufferMiles & " >= (LastMiles + ServiceMiles) AND ServiceMiles > 0) OR " & _
                      "(@DueDate >= DateAdd(day, ServiceDays, LastDate) AND ServiceDays > 0)) "
        SQLParameters.Add(New SqlClient.SqlParameter("@DueDate", DateAdd(DateInterval.Day, intBufferDays, Today)))

        ' A repair code sort matches no Case, so the query then has no code range, active filter
        ' or Order By.
        Select Case SortOrder
            Case sortUnitCode
                strSQL = strSQL & " AND (UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By UnitCode, RepairCode"
            Case sortDepartmentCode
                strSQL = strSQL & " AND (DepartmentCodeTable.DepartmentCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By DepartmentCode, UnitCode, RepairCode"
            Case sortLocationCode
                strSQL = strSQL & " AND (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By LocationCode, UnitCode, RepairCode"
        End Select

        SQLCommand = strSQL
    End Sub

    Private Sub PMDueHourSQL()
        Dim strSQL As String = VB.Space(0)

        strSQL = "SELECT UnitPMScheduleTable.ScheduleID, UnitPMScheduleTable.UnitID, UnitPMScheduleTable.RepairID, UnitPMScheduleTable.LastHours, " & _
                  "UnitPMScheduleTable.ServiceHours,  UnitPMScheduleTable.LastDate, UnitPMScheduleTable.ServiceDays, UnitMasterTable.UnitCode, " & _
                  "UnitMasterTable.Active, UnitMasterTable.LastHourMeter, UnitMasterTable.LocationID, LocationCodeTable.LocationCode, " & _
                  "UnitMasterTable.DepartmentID, DepartmentCodeTable.DepartmentCode, RepairCodeTable.RepairCode, UnitStatusCodeTable.UnitStatusCode, " & _
                  "UnitStatusCodeTable.ActivePMs FROM UnitPMScheduleTable INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " & _
                  "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID INNER JOIN UnitStatusCodeTable ON " & _
                  "UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN LocationCodeTable ON " & _
                  "UnitMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN DepartmentCodeTable ON " & _
                  "UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID "

        strSQL = strSQL & " WHERE (UnitPMScheduleTable.SystemID = " & SystemID & ") "

        ' Example: LastHourMeter 480 plus intBufferHours 25 is 505, at least LastHours 250 plus
        ' ServiceHours 250, so the row is due.
        strSQL = strSQL & " AND ((LastHourMeter + " & intBufferHours & " >= (LastHours + ServiceHours) AND ServiceHours > 0) OR " & _
                      "(@DueDate >= DateAdd(day, ServiceDays, LastDate) AND ServiceDays > 0)) "
        SQLParameters.Add(New SqlClient.SqlParameter("@DueDate", DateAdd(DateInterval.Day, intBufferDays, Today)))

        Select Case SortOrder
            Case sortUnitCode
                strSQL = strSQL & " AND (UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By UnitCode, RepairCode"
            Case sortDepartmentCode
                strSQL = strSQL & " AND (DepartmentCodeTable.DepartmentCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By DepartmentCode, UnitCode, RepairCode"
            Case sortLocationCode
                strSQL = strSQL & " AND (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By LocationCode, UnitCode, RepairCode"
        End Select

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Same shape as PMDueMileSQL, with the other meter and its LastOther and ServiceOther columns.
    ''' </summary>
    Private Sub PMDueOtherSQL()
        Dim strSQL As String = VB.Space(0)

        strSQL = "SELECT UnitPMScheduleTable.ScheduleID, UnitPMScheduleTable.UnitID, UnitPMScheduleTable.RepairID, UnitPMScheduleTable.LastOther, " & _
                  "UnitPMScheduleTable.ServiceOther,  UnitPMScheduleTable.LastDate, UnitPMScheduleTable.ServiceDays, UnitMasterTable.UnitCode, " & _
                  "UnitMasterTable.Active, UnitMasterTable.LastOtherMeter, UnitMasterTable.LocationID, LocationCodeTable.LocationCode, " & _
                  "UnitMasterTable.DepartmentID, DepartmentCodeTable.DepartmentCode, RepairCodeTable.RepairCode, UnitStatusCodeTable.UnitStatusCode, " & _
                  "UnitStatusCodeTable.ActivePMs FROM UnitPMScheduleTable INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " & _
                  "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID INNER JOIN UnitStatusCodeTable ON " & _
                  "UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN LocationCodeTable ON " & _
                  "UnitMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN DepartmentCodeTable ON " & _
                  "UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID "

        strSQL = strSQL & " WHERE (UnitPMScheduleTable.SystemID = " & SystemID & ") "

        strSQL = strSQL & " AND ((LastOtherMeter + " & intBufferOther & " >= (LastOther + ServiceOther) AND ServiceOther > 0) OR " & _
                         "(@DueDate >= DateAdd(day, ServiceDays, LastDate) AND ServiceDays > 0)) "
        SQLParameters.Add(New SqlClient.SqlParameter("@DueDate", DateAdd(DateInterval.Day, intBufferDays, Today)))

        Select Case SortOrder
            Case sortUnitCode
                strSQL = strSQL & " AND (UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By UnitCode, RepairCode"
            Case sortDepartmentCode
                strSQL = strSQL & " AND (DepartmentCodeTable.DepartmentCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By DepartmentCode, UnitCode, RepairCode"
            Case sortLocationCode
                strSQL = strSQL & " AND (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By LocationCode, UnitCode, RepairCode"
        End Select

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Same shape as PMDueMileSQL, using the fuel meter and gallons columns with the gallon buffer.
    ''' </summary>
    Private Sub PMDueFuelSQL()
        Dim strSQL As String = VB.Space(0)

        strSQL = "SELECT UnitPMScheduleTable.ScheduleID, UnitPMScheduleTable.UnitID, UnitPMScheduleTable.RepairID, UnitPMScheduleTable.LastGallons, " & _
                  "UnitPMScheduleTable.ServiceGallons,  UnitPMScheduleTable.LastDate, UnitPMScheduleTable.ServiceDays, UnitMasterTable.UnitCode, " & _
                  "UnitMasterTable.Active, UnitMasterTable.LastFuelMeter, UnitMasterTable.LocationID, LocationCodeTable.LocationCode, " & _
                  "UnitMasterTable.DepartmentID, DepartmentCodeTable.DepartmentCode, RepairCodeTable.RepairCode, UnitStatusCodeTable.UnitStatusCode, " & _
                  "UnitStatusCodeTable.ActivePMs FROM UnitPMScheduleTable INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " & _
                  "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID INNER JOIN UnitStatusCodeTable ON " & _
                  "UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN LocationCodeTable ON " & _
                  "UnitMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN DepartmentCodeTable ON " & _
                  "UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID "

        strSQL = strSQL & " WHERE (UnitPMScheduleTable.SystemID = " & SystemID & ") "

        ' Example: LastFuelMeter 1,950 plus intBufferGallons 60 is 2,010, reaching LastGallons
        ' 1,000 plus ServiceGallons 1,000, so the PM is due.
        strSQL = strSQL & " AND ((LastFuelMeter + " & intBufferGallons & " >= (LastGallons + ServiceGallons) AND ServiceGallons > 0) OR " & _
                         "(@DueDate >= DateAdd(day, ServiceDays, LastDate) AND ServiceDays > 0)) "
        SQLParameters.Add(New SqlClient.SqlParameter("@DueDate", DateAdd(DateInterval.Day, intBufferDays, Today)))

        Select Case SortOrder
            Case sortUnitCode
                strSQL = strSQL & " AND (UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By UnitCode, RepairCode"
            Case sortDepartmentCode
                strSQL = strSQL & " AND (DepartmentCodeTable.DepartmentCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By DepartmentCode, UnitCode, RepairCode"
            Case sortLocationCode
                strSQL = strSQL & " AND (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                If Filter = filterActivePMsOnly Then
                    strSQL = strSQL & " AND ActivePMs = 1 "
                End If
                strSQL = strSQL & " Order By LocationCode, UnitCode, RepairCode"
        End Select

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Reads the five buffer values from the first row of SystemControlTable into the public
    ''' fields. It is public, so a caller can load the buffers before the due lists, which do not
    ''' call it themselves.
    ''' </summary>
    Public Sub GetBufferValues()
        'set the buffer values from the system control table
        Dim daBuffer As SqlClient.SqlDataAdapter
        Dim dtBuffer As DataTable
        Dim cmdToExecute As New SqlClient.SqlCommand

        daBuffer = New SqlClient.SqlDataAdapter
        dtBuffer = New DataTable

        ' Uses the base class connection. Fill opens a closed connection for the read and closes
        ' it again, and leaves an open one open.
        cmdToExecute.Connection = SQLConnection
        cmdToExecute.CommandTimeout = FWShared.constIntTimeOut
        cmdToExecute.CommandText = "Select Top 1 * From SystemControlTable;"

        daBuffer.SelectCommand = cmdToExecute
        daBuffer.Fill(dtBuffer)

        ' With no row in the table the fields keep their current values, which are 0 unless
        ' something set them.
        If dtBuffer.Rows.Count > 0 Then
            ' Option Strict Off lets each column value convert to Integer implicitly; a DBNull in
            ' any buffer column makes that conversion throw.
            intBufferMiles = dtBuffer.Rows(0).Item("BufferMiles")
            intBufferHours = dtBuffer.Rows(0).Item("BufferHours")
            intBufferDays = dtBuffer.Rows(0).Item("BufferDays")
            intBufferGallons = dtBuffer.Rows(0).Item("BufferGallons")
            intBufferOther = dtBuffer.Rows(0).Item("BufferOther")
        End If

        daBuffer = Nothing
        dtBuffer = Nothing

    End Sub
End Class
