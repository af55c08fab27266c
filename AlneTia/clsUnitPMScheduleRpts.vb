''' <summary>
''' Builds the PM schedule reports: a plain schedule list, a due list, and a tracker due list
''' grouped by each unit's location. The handlers answer the base class's GetReport, GetSQLCommand
''' and FormatSections events. They choose the report file and title, build the SQL text into
''' SQLCommand, and hide a section in summary output, all keyed on TypeReport, SortOrder,
''' ReportLevel and Filter, which the constructor seeds. Both SQL builders call GetBufferValues
''' first, because the due condition embeds the buffer fields that call loads.
''' </summary>
Public Class clsUnitPMScheduleRpts
	Inherits clsStandardReport

	''' <summary>
	''' These strings are both the choices shown to the user and the values matched in the Select
	''' Case blocks, so changing a string changes both.
	''' </summary>
	Public Const rptPMList As String = "PM SCHEDULE LIST"
	Public Const rptPMDue As String = "DUE PM LIST"
	Public Const rptTrackerPM As String = "TRACKER PM SCHEDULE LIST"

	''' <summary>
	''' sortUnitCode's text says unit ID, but the range test and the ordering it selects use
	''' UnitCode.
	''' </summary>
	Public Const sortUnitCode As String = "BY UNIT ID"
	Public Const sortRepairCode As String = "BY REPAIR CODE"

	''' <summary>
	''' In GetReport, any level other than summary or medium falls to the detailed title, and the
	''' list and tracker types treat medium as detailed too.
	''' </summary>
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constMediumRpt As String = "MEDIUM REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"

	''' <summary>
	''' Only filterActivePMsOnly changes the SQL. filterAllPMs, or any other value, adds no
	''' condition.
	''' </summary>
	Public Const filterActivePMsOnly As String = "ACTIVE PM'S ONLY"
	Public Const filterAllPMs As String = "ALL PM'S"

    ''' <summary>
    ''' Sets ReportName and ReportTitle from the current choices. An unmatched SortOrder on the list
    ''' or due types leaves both unchanged. The due list's medium and detail levels reuse the
    ''' schedule list files with a different title, and only its summary level gets its own file.
    ''' </summary>
    Private Sub clsUnitPMScheduleRpts_GetReport() Handles Me.GetReport

		' Any TypeReport other than the list or tracker values, rptPMDue included, lands in Case
		' Else.
		Select Case TypeReport
			Case rptPMList
				Select Case SortOrder
					Case sortUnitCode
						ReportName = "FWC00080.rpt"
						Select Case ReportLevel
							Case constSummaryRpt
								ReportTitle = "SUMMARY UNIT PM SCHEDULE LIST BY UNIT CODE"
							Case Else
								ReportTitle = "DETAILED UNIT PM SCHEDULE LIST BY UNIT CODE"
						End Select
					Case sortRepairCode
						ReportName = "FWC00081.rpt"
						Select Case ReportLevel
							Case constSummaryRpt
								ReportTitle = "SUMMARY UNIT PM SCHEDULE LIST BY REPAIR CODE"
							Case Else
								ReportTitle = "DETAILED UNIT PM SCHEDULE LIST BY REPAIR CODE"
						End Select
				End Select
			' The tracker report ignores SortOrder. Its SQL always orders by location, then unit
			' and repair code.
			Case rptTrackerPM
				ReportName = "FWC00298.rpt"
				Select Case ReportLevel
					Case constSummaryRpt
						ReportTitle = "SUMMARY TRACKER PM SCHEDULE LIST BY UNIT CODE"
					Case Else
						ReportTitle = "DETAILED TRACKER PM SCHEDULE LIST BY UNIT CODE"
				End Select
			Case Else
				Select Case SortOrder
					Case sortUnitCode
						Select Case ReportLevel
							Case constSummaryRpt
								ReportName = "FWC00315.rpt"
								ReportTitle = "SUMMARY DUE PM LIST BY UNIT CODE"
							Case constMediumRpt
								ReportName = "FWC00080.rpt"
								ReportTitle = "MEDIUM DUE PM LIST BY UNIT CODE"
							Case Else
								ReportName = "FWC00080.rpt"
								ReportTitle = "DETAILED DUE PM LIST BY UNIT CODE"
						End Select
					Case sortRepairCode
						Select Case ReportLevel
							Case constSummaryRpt
								ReportName = "FWC00316.rpt"
								ReportTitle = "SUMMARY DUE PM LIST BY REPAIR CODE"
							Case constMediumRpt
								ReportName = "FWC00081.rpt"
								ReportTitle = "MEDIUM DUE PM LIST BY REPAIR CODE"
							Case Else
								ReportName = "FWC00081.rpt"
								ReportTitle = "DETAILED DUE PM LIST BY REPAIR CODE"
						End Select
				End Select
		End Select

	End Sub
    ''' <summary>
    ''' The tracker type needs a temp-table batch of its own. The list and due types share
    ''' PMScheduleSQL, which branches on TypeReport again.
    ''' </summary>
    Private Sub clsUnitPMScheduleRpts_GetSQLCommand() Handles Me.GetSQLCommand

		Select Case TypeReport
			Case rptTrackerPM
				TrackerScheduleSQL()
			Case Else
				PMScheduleSQL()
		End Select

	End Sub
	''' <summary>
	''' Builds one SELECT joining each schedule row to its unit, repair code, unit status and model,
	''' limited to the company range. Text values are embedded in literals with quotes doubled: a
	''' company of O'Neil becomes 'O''Neil'.
	''' </summary>
	Private Sub PMScheduleSQL()

		Dim SQLBuffy As String = Space(0)

		'Start with the "Get the buffer values" part
		GetBufferValues()

		'Now that we got our buffer values, Let's get our main SELECT
		SQLBuffy = "SELECT SystemControlTable.SystemCode, " _
				 & "UnitPMScheduleTable.ScheduleID, " _
				 & "UnitPMScheduleTable.UnitID, " _
				 & "UnitPMScheduleTable.RepairID, " _
				 & "UnitPMScheduleTable.Frequency, " _
				 & "UnitPMScheduleTable.TypeSchedule, " _
				 & "UnitPMScheduleTable.ServiceLevel, " _
				 & "UnitPMScheduleTable.ServiceMiles, " _
				 & "UnitPMScheduleTable.ServiceDays, " _
				 & "UnitPMScheduleTable.ServiceGallons, " _
				 & "UnitPMScheduleTable.ServiceHours, " _
				 & "UnitPMScheduleTable.ServiceOther, " _
				 & "UnitPMScheduleTable.LastMiles, " _
				 & "UnitPMScheduleTable.LastHours, " _
				 & "UnitPMScheduleTable.LastDate, " _
				 & "UnitPMScheduleTable.LastGallons, " _
				 & "UnitPMScheduleTable.LastOther, " _
				 & "UnitMasterTable.UnitCode, " _
				 & "UnitMasterTable.Active, " _
				 & "UnitMasterTable.LastFuelMeter, " _
				 & "UnitMasterTable.LastOdometer, " _
				 & "UnitMasterTable.LastHourMeter, " _
				 & "UnitMasterTable.LastOtherMeter, " _
				 & "ModelCodeTable.ModelCode, " _
				 & "RepairCodeTable.RepairCode, " _
				 & "UnitStatusCodeTable.UnitStatusCode, " _
				 & "UnitStatusCodeTable.ActivePMs "

		'add the from
		SQLBuffy += "FROM UnitPMScheduleTable " _
				  & "INNER JOIN SystemControlTable ON UnitPMScheduleTable.SystemID = SystemControlTable.SystemID " _
				  & "INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " _
				  & "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID " _
				  & "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " _
				  & "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "

		'add a WHERE  clause to retrieve only selected company
		SQLBuffy += " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

		' A TypeReport matching neither case here keeps only the company filter, with no code
		' range and no ORDER BY.
		Select Case TypeReport
			Case rptPMList
				Select Case SortOrder
					Case sortUnitCode
						SQLBuffy += " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
						' ActivePMs comes from UnitStatusCodeTable, so this filters on the unit's
						' status code rather than on the schedule row.
						If Filter = filterActivePMsOnly Then
							SQLBuffy += " AND ActivePMs = 1 "
						End If
						SQLBuffy += " Order By UnitCode, RepairCode"
					Case sortRepairCode
						SQLBuffy += " AND RepairCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
						If Filter = filterActivePMsOnly Then
							SQLBuffy += " AND ActivePMs = 1 "
						End If
						SQLBuffy += " Order By RepairCode, UnitCode"

				End Select
			' A row is due if any meter with a nonzero interval, reading plus buffer, reaches the
			' last service reading plus the interval. For example, LastOdometer 14600 plus a
			' buffer of 500 gives 15100, which is at least LastMiles 10000 plus ServiceMiles 5000,
			' so the row is due. The "> 0" tests keep a zero interval from marking every row due.
			Case rptPMDue
				'Add some more logic to the WHERE clause that gets all the units that turn out to be due
				'with respect to the 'buffer' added to the current date
				SQLBuffy += " AND ((LastOdometer + " & intBufferMiles & " >= (LastMiles + ServiceMiles) AND ServiceMiles > 0) OR (LastHourMeter + " & intBufferHours & " >= (LastHours + ServiceHours) AND ServiceHours > 0) OR (LastFuelMeter + " & intBufferGallons & "  >= (LastGallons + ServiceGallons) AND ServiceGallons > 0) OR (LastOtherMeter + " & intBufferOther & "  >= (LastOther + ServiceOther) AND ServiceOther > 0) OR (@DueDate >= DateAdd(day, ServiceDays, LastDate) AND ServiceDays > 0)) "
				' @DueDate is today plus BufferDays. With a 7-day buffer, a LastDate 80 days ago
				' and ServiceDays 90 give a due date 10 days ahead, so that row is not yet due by
				' days.
				AddSQLParameter("@DueDate", DateAdd(DateInterval.Day, intBufferDays, Today))

				Select Case SortOrder
					Case sortUnitCode
						SQLBuffy += " AND (UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
						If Filter = filterActivePMsOnly Then
							SQLBuffy += " AND ActivePMs = 1 "
						End If
						SQLBuffy += " Order By UnitCode, RepairCode"
					Case sortRepairCode
						SQLBuffy += " AND (RepairCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
						If Filter = filterActivePMsOnly Then
							SQLBuffy += " AND ActivePMs = 1 "
						End If
						SQLBuffy += " Order By RepairCode, UnitCode"

				End Select
		End Select

		' SQLCommand is assigned only here, so it never holds a partly built string.
		SQLCommand = SQLBuffy

	End Sub
	''' <summary>
	''' Builds a multi-statement batch. It fills a #WorkingData temp table with each tracker row's
	''' unit and LocationType, sets MasterCode from the code table that matches the type, selects
	''' the due schedule rows joined to it, and drops the table. Every statement goes into the one
	''' SQLCommand string.
	''' </summary>
	Private Sub TrackerScheduleSQL()

		Dim SQLBuffy As String = Space(0)

		'Start with the "Get the buffer values" part
		GetBufferValues()

		'Now that we got our buffer values, Let's get our main SELECT
		SQLBuffy = "Select SystemControlTable.SystemCode, " _
				  & "TrackerMasterTable.UnitID, " _
				  & "TrackerMasterTable.LocationType, " _
				  & "Space(30) AS MasterCode " _
				  & "Into #WorkingData " _
				  & "From TrackerMasterTable " _
				  & "INNER JOIN SystemControlTable ON TrackerMasterTable.SystemID = SystemControlTable.SystemID "

		'add a WHERE clause to retrieve only selected company
		SQLBuffy += " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

		' Space(30) gives MasterCode a 30-character column whose value starts blank. GARAGE and
		' MAINTENANCE rows take the location code here.
		SQLBuffy += "Update #WorkingData " _
				   & "Set MasterCode = LocationCodeTable.LocationCode " _
				   & "From TrackerMasterTable " _
				   & "Inner Join LocationCodeTable ON TrackerMasterTable.LocationID = LocationCodeTable.LocationID " _
				   & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID " _
				   & "AND (TrackerMasterTable.LocationType = 'GARAGE' " _
				   & "OR TrackerMasterTable.LocationType = 'MAINTENANCE');"


		' CUSTOMER rows take the customer code. Each update matches the tracker row by UnitID and
		' type, so the order of the updates does not matter.
		SQLBuffy += "Update #WorkingData " _
				   & "Set MasterCode = CustomerCodeTable.CustomerCode " _
				   & "From TrackerMasterTable " _
				   & "Inner Join CustomerCodeTable ON TrackerMasterTable.CustomerID = CustomerCodeTable.CustomerID " _
				   & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID " _
				   & "AND (TrackerMasterTable.LocationType = 'CUSTOMER');"


		SQLBuffy += "Update #WorkingData " _
			 & "Set MasterCode = JobCodeTable.JobCode " _
			 & "From TrackerMasterTable " _
			 & "Inner Join JobCodeTable ON TrackerMasterTable.JobID = JobCodeTable.JobID " _
			 & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID " _
 & "AND (TrackerMasterTable.LocationType = 'JOB');"

		' OUTSIDE MAINTENANCE is kept apart from the MAINTENANCE case above and takes the vendor
		' code.
		SQLBuffy += "Update #WorkingData " _
				   & "Set MasterCode = VendorCodeTable.VendorCode " _
				   & "From TrackerMasterTable " _
				   & "Inner Join VendorCodeTable ON TrackerMasterTable.VendorID = VendorCodeTable.VendorID " _
				   & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID " _
			   & "AND (TrackerMasterTable.LocationType = 'OUTSIDE MAINTENANCE');"


		' After this update, a LocationType matching none of the six literals keeps the blank
		' MasterCode.
		SQLBuffy += "Update #WorkingData " _
				   & "Set MasterCode = TrackerOtherCodeTable.TrackerOtherCode " _
				   & "From TrackerMasterTable " _
				   & "Inner Join TrackerOtherCodeTable ON TrackerMasterTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID " _
				   & "Where TrackerMasterTable.UnitID = #WorkingData.UnitID " _
				   & "AND (TrackerMasterTable.LocationType = 'OTHER');"


		' The inner join to #WorkingData drops schedule rows whose unit has no tracker row in the
		' company range. It repeats them when the unit has several tracker rows.
		SQLBuffy += "SELECT SystemControlTable.SystemCode, " _
				  & "UnitPMScheduleTable.ScheduleID, " _
				  & "UnitPMScheduleTable.UnitID, " _
				  & "UnitPMScheduleTable.RepairID, " _
				  & "UnitPMScheduleTable.Frequency, " _
				  & "UnitPMScheduleTable.TypeSchedule, " _
				  & "UnitPMScheduleTable.ServiceLevel, " _
				  & "UnitPMScheduleTable.ServiceMiles, " _
				  & "UnitPMScheduleTable.ServiceDays, " _
				  & "UnitPMScheduleTable.ServiceGallons, " _
				  & "UnitPMScheduleTable.ServiceHours, " _
				  & "UnitPMScheduleTable.ServiceOther, " _
				  & "UnitPMScheduleTable.LastMiles, " _
				  & "UnitPMScheduleTable.LastHours, " _
				  & "UnitPMScheduleTable.LastDate, " _
				  & "UnitPMScheduleTable.LastGallons, " _
				  & "UnitPMScheduleTable.LastOther, " _
				  & "UnitMasterTable.UnitCode, " _
				  & "UnitMasterTable.Active, " _
				  & "UnitMasterTable.LastFuelMeter, " _
				  & "UnitMasterTable.LastOdometer, " _
				  & "UnitMasterTable.LastHourMeter, " _
				  & "UnitMasterTable.LastOtherMeter, " _
				  & "ModelCodeTable.ModelCode, " _
				  & "RepairCodeTable.RepairCode, " _
				  & "UnitStatusCodeTable.UnitStatusCode, " _
				  & "UnitStatusCodeTable.ActivePMs, " _
				  & "#WorkingData.LocationType, " _
				  & "#WorkingData.MasterCode " _
				  & "FROM UnitPMScheduleTable " _
				  & "INNER JOIN SystemControlTable ON UnitPMScheduleTable.SystemID = SystemControlTable.SystemID " _
				  & "INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " _
				  & "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID " _
				  & "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " _
				  & "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " _
				  & "INNER JOIN #WorkingData ON UnitPMScheduleTable.UnitID = #WorkingData.UnitID "

		'add a WHERE clause to retrieve only selected company
		SQLBuffy += " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

		'Add some more logic to the WHERE clause that gets all the units that turn out to be due
		'with respect to the 'buffer' added to the current date
		SQLBuffy += " AND (((LastOdometer + " & intBufferMiles & " >= (LastMiles + ServiceMiles) AND ServiceMiles > 0) OR (LastHourMeter + " & intBufferHours & " >= (LastHours + ServiceHours) AND ServiceHours > 0) OR (LastFuelMeter + " & intBufferGallons & "  >= (LastGallons + ServiceGallons) AND ServiceGallons > 0) OR (LastOtherMeter + " & intBufferOther & "  >= (LastOther + ServiceOther) AND ServiceOther > 0) OR (@DueDate >= DateAdd(day, ServiceDays, LastDate) AND ServiceDays > 0))) "
		' This is the same @DueDate rule as the due list. Unlike PMScheduleSQL, there is no code
		' range and no SortOrder branch here.
		AddSQLParameter("@DueDate", DateAdd(DateInterval.Day, intBufferDays, Today))

		'Active PM's Selection
		If Filter = filterActivePMsOnly Then
			' Only this filter is applied, with no code range, and the ordering below is fixed.
			SQLBuffy += " AND (UnitStatusCodeTable.ActivePMs = 1) "
		End If
		'Sort Order
		SQLBuffy += "Order By #WorkingData.LocationType, #WorkingData.MasterCode, UnitCode, RepairCode;"

		'Cleanup after working Data
		SQLBuffy += "DROP Table #WorkingData;"

		SQLCommand = SQLBuffy

	End Sub

	''' <summary>
	''' Registers the offered choices in the base collections and sets defaults: schedule list, by
	''' unit, summary, active PMs only.
	''' </summary>
	Public Sub New()

		MyBase.New()

		' Report Type
		With colTypeReport
			.Add(rptPMList)
			.Add(rptPMDue)
			.Add(rptTrackerPM)
		End With
		TypeReport = rptPMList

		' Sort Order
		With colSortOrders
			.Add(sortUnitCode)
			.Add(sortRepairCode)
		End With
		SortOrder = sortUnitCode

		' Report Level
		With colReportLevels
			.Add(constSummaryRpt)
			.Add(constDetailRpt)
		End With
		ReportLevel = constSummaryRpt

		'List of Filters"
		With colFilters
			.Add(filterActivePMsOnly)
			.Add(filterAllPMs)
		End With
		Filter = filterActivePMsOnly

		'Table Name
		TableName = "UnitPMScheduleTable"

	End Sub
    ''' <summary>
    ''' At summary level, hides one section by its position in crReport.Sections. The tracker report
    ''' file uses index 9 and the others index 7, so the index must match whatever report file
    ''' GetReport loaded.
    ''' </summary>
    Private Sub clsUnitMasterRpts_FormatSections() Handles Me.FormatSections

		Select Case ReportLevel
			Case constSummaryRpt
				Select Case TypeReport
					Case rptTrackerPM
						With crReport.Sections(9)
							.Suppress = True
						End With
					Case Else
						With crReport.Sections(7)
							.Suppress = True
						End With
				End Select
			Case Else
		End Select

	End Sub

	''' <summary>
	''' Reads the buffer settings from one SystemControlTable row into the fields below. CInt throws
	''' if a buffer column is null.
	''' </summary>
	Private Sub GetBufferValues()

		Dim obj_DataAdapter As New SqlClient.SqlDataAdapter()
		Dim dt_returned As DataTable = New DataTable()

		Dim db_command As New SqlClient.SqlCommand()
		db_command.Connection = SQLConnection
		' The timeout comes from a shared constant, the same for every report.
		db_command.CommandTimeout = FWRptShared.constIntTimeOut

		db_command.CommandText = "Select Top 1 * From SystemControlTable;"

		obj_DataAdapter.SelectCommand = db_command
		obj_DataAdapter.Fill(dt_returned)

		' With no SystemControlTable row, the fields keep their previous values, which start at 0.
		If dt_returned.Rows.Count > 0 Then
			intBufferMiles = CInt(dt_returned.Rows(0)("BufferMiles"))
			intBufferHours = CInt(dt_returned.Rows(0)("BufferHours"))
			intBufferDays = CInt(dt_returned.Rows(0)("BufferDays"))
			intBufferGallons = CInt(dt_returned.Rows(0)("BufferGallons"))
			intBufferOther = CInt(dt_returned.Rows(0)("BufferOther"))
		End If

		obj_DataAdapter = Nothing
		dt_returned = Nothing

	End Sub

	''' <summary>
	''' These buffers are added to the current meter readings in the due condition and the
	''' BufferDays date offset. They persist across calls on one instance.
	''' </summary>
	Dim intBufferMiles As Integer = 0
	Dim intBufferHours As Integer = 0
	Dim intBufferDays As Integer = 0
	Dim intBufferGallons As Integer = 0
	Dim intBufferOther As Integer = 0


End Class
