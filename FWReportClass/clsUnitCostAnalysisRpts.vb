''' <summary>
''' Picks the report file and title for a family of unit cost, meter and down time reports, and
''' builds the SQL batch that feeds them, on top of clsStandardReport. The constructor fills the
''' base-class choice lists and sets defaults. The GetReport handler maps TypeReport, SortOrder and
''' ReportLevel to a file through one helper per report type. The GetSQLCommand handler builds a
''' single batch in a fixed order. It copies the matching units into a #WorkingData temp table with
''' zeroed totals, fills the month, twelve-month and all-time columns from UnitStatisticsTable, then
''' selects the rows with derived totals in the chosen order and drops the temp tables. That handler
''' reads FirstCode, LastCode, FirstDate, LastDate and SystemID, so they need their values before it
''' runs.
''' </summary>
Public Class clsUnitCostAnalysisRpts
	Inherits FWReportClass.clsStandardReport
	
	'Type of Report Constants
	Public Const typeCostPerMile As String = "COST PER MILE REPORT"
	''' <summary>
	''' These strings are the entries offered in colTypeReport and the exact values TypeReport is
	''' compared against in both handlers; the meter and down time reports also print them as
	''' titles, so editing one changes that title and every Select Case branch that tests it.
	''' </summary>
	Public Const typeCostPerHour As String = "COST PER HOUR REPORT"
	Public Const typeCostPerOther As String = "COST PER OTHER METER REPORT"
	Public Const typeOdometer As String = "ODOMETER REPORT"
	Public Const typeHourMeter As String = "HOUR METER REPORT"
	Public Const typeOtherMeter As String = "OTHER METER REPORT"
	Public Const typeDownTime As String = "UNIT DOWN TIME REPORT"

	' Sort orders
	Public Const sortUnitCode As String = "UNIT ID"
	''' <summary>
	''' SortOrder values choose the cost report file, the code range filter and the ORDER BY; the
	''' SQL builder handles sortUnitCode through Case Else, so an unlisted value there filters and
	''' sorts by unit code.
	''' </summary>
	Public Const sortCustomerCode As String = "CUSTOMER CODE"
	Public Const sortDepartmentCode As String = "DEPARTMENT CODE"
	Public Const sortLocationCode As String = "LOCATION CODE"
	Public Const sortModelCode As String = "MODEL CODE"

	' Report Top Level Constants
	Public Const constTotalsRpt As String = "TOTALS REPORT"
	''' <summary>
	''' ReportLevel only matters for the three cost types sorted by unit ID; every other combination
	''' ignores it.
	''' </summary>
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"

	''' <summary>
	''' With the defaults set here (cost per mile, unit ID order, totals level), a new instance
	''' resolves to FW000217.rpt without any further setting.
	''' </summary>
	Sub New() 
        MyBase.New()
        
		' colTypeReport, colSortOrders and colReportLevels belong to the base class; the values
		' added must be the constants above, since the handlers match them character for
		' character.
		With colTypeReport
			.Add(typeCostPerMile)
			.Add(typeCostPerHour)
			.Add(typeCostPerOther)
			.Add(typeOdometer)
			.Add(typeHourMeter)
			.Add(typeOtherMeter)
			.Add(typeDownTime)
		End With
		Me.TypeReport = typeCostPerMile
		With colSortOrders
			.Add(sortUnitCode)
			.Add(sortDepartmentCode)
			.Add(sortLocationCode)
			.Add(sortModelCode)
			.Add(sortCustomerCode)
		End With

		SortOrder = sortUnitCode
        
		With colReportLevels
			.Add(constTotalsRpt)
			.Add(constSummaryRpt)
			.Add(constDetailRpt)
		End With
		Me.ReportLevel = constTotalsRpt
		' TableName is set for the base class; the SQL built in GetSQLCommand names its tables
		' directly and does not read it.
		Me.TableName = "UnitMasterTable"
	End Sub

	''' <summary>
	''' Runs when the base class raises GetReport and only sets ReportName and ReportTitle. Any
	''' TypeReport outside the six types listed, typeDownTime included, falls to Case Else and gets
	''' the down time file, which ignores sort order and level.
	''' </summary>
	Private Sub clsUnitCostAnalysisRpts_GetReport() Handles MyBase.GetReport
	
		Select Case Me.TypeReport	

			Case typeCostPerHour
				GetCostPerHour()
			Case typeCostPerMile
				GetCostPerMile()
			Case typeCostPerOther
				GetCostPerOther()
			' The three meter types share one helper, so their file choice ignores SortOrder and
			' ReportLevel.
			Case typeOdometer, typeHourMeter, typeOtherMeter
				GetMeterReport()
			Case Else
				ReportName = "FW000241.rpt"
				ReportTitle = typeDownTime
		End Select
			
	End Sub
	''' <summary>
	''' Reached only from the GetReport handler for the three meter types, so one branch always
	''' matches; another TypeReport would leave ReportName and ReportTitle as they were.
	''' </summary>
	Private Sub GetMeterReport() 
		Select Case Me.TypeReport
			Case typeOdometer
				ReportName = "FW000238.rpt"
				ReportTitle = typeOdometer
			Case typeHourMeter
				ReportName = "FW000239.rpt"
				ReportTitle = typeHourMeter
			Case typeOtherMeter
				ReportName = "FW000240.rpt"
				ReportTitle = typeOtherMeter
			End Select
	End Sub
	''' <summary>
	''' Only the unit ID sort splits into three levels; each of the other four sorts has one file
	''' whatever the level. Example: sortLocationCode with constDetailRpt still yields FW000229.rpt.
	''' A SortOrder outside the five constants matches no branch and leaves ReportName and
	''' ReportTitle from any earlier run.
	''' </summary>
	Private Sub GetCostPerMile() 
		
		Select Case Me.SortOrder
			Case sortUnitCode
				' Totals, Detail, Summary
				Select Case Me.ReportLevel
					Case constTotalsRpt
						ReportName = "FW000217.rpt"
						ReportTitle = "COST PER MILE REPORT - TOTALS"
					Case constDetailRpt
						ReportName = "FW000223.rpt"
						ReportTitle = "COST PER MILE REPORT - DETAIL"
					' Any level other than totals or detail, an unrecognised one included, gets
					' the summary file.
					Case Else 'constSummaryRpt
						ReportName = "FW000220.rpt"
						ReportTitle = "COST PER MILE REPORT - SUMMARY"
				End Select
			Case sortDepartmentCode
				ReportName = "FW000226.rpt"
				ReportTitle = "COST PER MILE REPORT - BY DEPARTMENT"
			Case sortLocationCode
				ReportName = "FW000229.rpt"
				ReportTitle = "COST PER MILE REPORT - BY LOCATION"
			Case sortModelCode
				ReportName = "FW000232.rpt"
				ReportTitle = "COST PER MILE REPORT - BY MODEL"
			Case sortCustomerCode
				ReportName = "FW000235.rpt"
				ReportTitle = "COST PER MILE REPORT - BY CUSTOMER"
		End Select
	
	End Sub
	
	''' <summary>
	''' Same branching as GetCostPerMile with the hour files; keeping the three cost methods
	''' parallel is what makes a sort or level behave alike across cost types.
	''' </summary>
	Private Sub GetCostPerHour() 		
		
		Select Case Me.SortOrder
			
			Case sortUnitCode
				'Totals, Detail, Summary
				Select Case Me.ReportLevel
					Case constTotalsRpt
						ReportName = "FW000218.rpt"
						ReportTitle = "COST PER HOUR REPORT - TOTALS"
					Case constDetailRpt
						ReportName = "FW000224.rpt"
						ReportTitle = "COST PER HOUR REPORT - DETAIL"
					Case Else 'constSummaryRpt
						ReportName = "FW000221.rpt"
						ReportTitle = "COST PER HOUR REPORT - SUMMARY"
				End Select
			Case sortDepartmentCode
				ReportName = "FW000227.rpt"
				ReportTitle = "COST PER HOUR REPORT - BY DEPARTMENT"
			Case sortLocationCode
				ReportName = "FW000230.rpt"
				ReportTitle = "COST PER HOUR REPORT - BY LOCATION"
			Case sortModelCode
				ReportName = "FW000233.rpt"
				ReportTitle = "COST PER HOUR REPORT - BY MODEL"
			Case sortCustomerCode
				ReportName = "FW000236.rpt"
				ReportTitle = "COST PER HOUR REPORT - BY CUSTOMER"
		End Select
 	End Sub
 	
 	''' <summary>
 	''' Mirrors the other two cost methods for the other-meter files; its four grouped titles have
 	''' no dash before BY, unlike the mile and hour titles.
 	''' </summary>
 	Private Sub GetCostPerOther() 
 	
 		Select Case Me.SortOrder
 			
 			Case sortUnitCode
 				'Totals, Detail, Summary
 				Select Case Me.ReportLevel
 					Case constTotalsRpt
 						ReportName = "FW000219.rpt"
 						ReportTitle = "COST PER OTHER REPORT - TOTALS"
 					Case constDetailRpt
 						ReportName = "FW000225.rpt"
 						ReportTitle = "COST PER OTHER REPORT - DETAIL"
 					Case Else 'constSummaryRpt
 						ReportName = "FW000222.rpt"
 						ReportTitle = "COST PER OTHER REPORT - SUMMARY"
					
 				End Select
 			Case sortDepartmentCode
 				ReportName = "FW000228.rpt"
 				ReportTitle = "COST PER OTHER REPORT BY DEPARTMENT"
 			Case sortLocationCode
				
 				ReportName = "FW000231.rpt"
 				ReportTitle = "COST PER OTHER REPORT BY LOCATION"
 			Case sortModelCode
				
 				ReportName = "FW000234.rpt"
 				ReportTitle = "COST PER OTHER REPORT BY MODEL"
 			Case sortCustomerCode
				
 				ReportName = "FW000237.rpt"
 				ReportTitle = "COST PER OTHER REPORT BY CUSTOMER"
 		End Select
	
	End Sub
	

	
	''' <summary>
	''' Builds the whole batch as text and hands it to SQLCommand; nothing runs here. The pieces
	''' must keep their order. SELECT INTO creates #WorkingData before any UPDATE targets it, each
	''' aggregate table is created before the UPDATE that reads it, the final SELECT follows all
	''' updates, and the drops come last. Units with no statistics in a window keep zero for that
	''' window, because each UPDATE ... FROM changes only matched rows.
	''' </summary>
	Private Sub clsUnitCostAnalysisRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
		Dim dtFirstDate As Date
		Dim dtLastDate As Date
		Dim dtLTDStartDate As Date
		Dim dtLTDEndDate As Date
		Dim strSelect, strWhere As String
		Dim LTDCriteria As String = Space(0)
        Dim strSQL As String = String.Empty

		strSelect = Space(0)	
		strWhere = Space(0)
        Dim strOrderBy As String = String.Empty
		Dim strTypeReport As String
		' Doubling each single quote keeps a code that contains an apostrophe inside its SQL
		' string literal when it is spliced into the BETWEEN filter.
		Dim strFirstCode As String = Replace(FirstCode, "'", "''")
		Dim strLastCode As String = Replace(LastCode, "'", "''")
		
		'Get The FirstDay of the Month
		dtFirstDate = CDate(Me.FirstDate.Month.ToString & "/01/" & Me.FirstDate.Year.ToString)
		' LastDate is cut to the 1st of its month the same way; that day opens the twelve-month
		' window and is shown as the year beginning in ReportFilterText.
		dtLastDate = CDate(Me.LastDate.Month.ToString & "/01/" & Me.LastDate.Year.ToString)
		'Get The End Of the Month
		dtLTDStartDate = DateAdd(DateInterval.Month,1,dtFirstDate)
		' Twelve months after the first of LastDate's month, less the day taken off below, ends
		' the year-to-date window. That window opens on the first of LastDate's month and ends on
		' the last day of the twelfth month. A LastDate on the 15th gives a window that ends on
		' the last day of the month before the same month a year later.
		dtLTDEndDate = DateAdd(DateInterval.Year,1,dtLastDate)
		' One day back from the 1st of the next month is the last day of FirstDate's month
		' whatever its length: the 1st of a 30-day month plus a month, less a day, is the 30th.
		' dtLTDStartDate therefore closes the month-to-date window.
		dtLTDStartDate = DateAdd(DateInterval.Day,- 1,dtLTDStartDate)
		' The same one-day step closes the twelve-month window that dtLastDate opens.
		dtLTDEndDate = DateAdd(DateInterval.Day,- 1,dtLTDEndDate)
		' Each Cast(0 ...) column is a decimal(18,2) placeholder, so SELECT INTO creates
		' #WorkingData with every MTD, YTD and LTD column already typed and zeroed for the UPDATEs
		' to overwrite. The INNER JOINs leave out any unit whose status, department, location,
		' customer or model ID has no row in its code table.
		strSelect = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitID, UnitMasterTable.UnitCode, " _
              & "UnitMasterTable.Active, UnitMasterTable.VINNumber, UnitMasterTable.ModelYear, UnitMasterTable.LastOdometer, " _
              & "UnitMasterTable.LastHourMeter, UnitMasterTable.LastOtherMeter, UnitMasterTable.LastFuelMeter, " _
              & "ModelCodeTable.ModelCode, LocationCodeTable.LocationCode, CustomerCodeTable.CustomerCode, " _
              & "DepartmentCodeTable.DepartmentCode, UnitStatusCodeTable.UnitStatusCode, " _
              & "Cast(0 as [decimal](18, 2) ) AS PartCostMTD, Cast(0 as [decimal](18, 2) ) AS LaborCostMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OtherCostMTD, Cast(0 as [decimal](18, 2) ) AS AccountingCostMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OilCostMTD, Cast(0 as [decimal](18, 2) ) AS OilQtyMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS FuelCostMTD, Cast(0 as [decimal](18, 2) ) AS FuelQtyMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS TransmissionCostMTD, Cast(0 as [decimal](18, 2) ) AS TransmissionQtyMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS DifferentialCostMTD, Cast(0 as [decimal](18, 2) ) AS DifferentialQtyMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS HydraulicCostMTD, Cast(0 as [decimal](18, 2) ) AS HydraulicQtyMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OtherFluidCostMTD, Cast(0 as [decimal](18, 2) ) AS OtherFluidQtyMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS MilesMTD, Cast(0 as [decimal](18, 2) ) AS HoursMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OtherMTD, Cast(0 as [decimal](18, 2) ) AS DownMinutesMTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS RevenueMTD, Cast(0 as [decimal](18, 2) ) AS PartCostYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS LaborCostYTD, Cast(0 as [decimal](18, 2) ) AS OtherCostYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS AccountingCostYTD, Cast(0 as [decimal](18, 2) ) AS OilCostYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OilQtyYTD, Cast(0 as [decimal](18, 2) ) AS FuelCostYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS FuelQtyYTD, Cast(0 as [decimal](18, 2) ) AS TransmissionCostYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS TransmissionQtyYTD, Cast(0 as [decimal](18, 2) ) AS DifferentialCostYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS DifferentialQtyYTD, Cast(0 as [decimal](18, 2) ) AS HydraulicCostYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS HydraulicQtyYTD, Cast(0 as [decimal](18, 2) ) AS OtherFluidCostYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OtherFluidQtyYTD, Cast(0 as [decimal](18, 2) ) AS MilesYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS HoursYTD, Cast(0 as [decimal](18, 2) ) AS OtherYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS DownMinutesYTD, Cast(0 as [decimal](18, 2) ) AS RevenueYTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS PartCostLTD, Cast(0 as [decimal](18, 2) ) AS LaborCostLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OtherCostLTD, Cast(0 as [decimal](18, 2) ) AS AccountingCostLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OilCostLTD, Cast(0 as [decimal](18, 2) ) AS OilQtyLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS FuelCostLTD, Cast(0 as [decimal](18, 2) ) AS FuelQtyLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS TransmissionCostLTD, Cast(0 as [decimal](18, 2) ) AS TransmissionQtyLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS DifferentialCostLTD, Cast(0 as [decimal](18, 2) ) AS DifferentialQtyLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS HydraulicCostLTD, Cast(0 as [decimal](18, 2) ) AS HydraulicQtyLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OtherFluidCostLTD, Cast(0 as [decimal](18, 2) ) AS OtherFluidQtyLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS MilesLTD, Cast(0 as [decimal](18, 2) ) AS HoursLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS OtherLTD, Cast(0 as [decimal](18, 2) ) AS DownMinutesLTD, " _
              & "Cast(0 as [decimal](18, 2) ) AS RevenueLTD  INTO #WorkingData  " _
              & "FROM UnitMasterTable INNER JOIN UnitStatusCodeTable ON  UnitMasterTable.UnitStatusID " _
              & "= UnitStatusCodeTable.UnitStatusID INNER JOIN DepartmentCodeTable ON  " _
              & "UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " _
              & "LocationCodeTable ON  UnitMasterTable.LocationID = LocationCodeTable.LocationID " _
              & "INNER JOIN CustomerCodeTable ON  UnitMasterTable.CustomerID = " _
              & "CustomerCodeTable.CustomerID INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID " _
              & "= ModelCodeTable.ModelID "
		
 		' SystemID is concatenated without quotes, unlike the codes in the range filter below.
 		strWhere = " WHERE (UnitMasterTable.SystemID = " & SystemID & ") "
		' The range filter follows the sort order, so FirstCode and LastCode are read as customer,
		' department, location, model or unit codes. BETWEEN includes both ends, and no unit
		' matches if FirstCode sorts after LastCode.
		Select Case SortOrder
            Case sortCustomerCode
                strWhere = strWhere + " AND CustomerCodeTable.CustomerCode Between '" & strFirstCode & "' AND '" & strLastCode & "' "
            Case sortDepartmentCode
                strWhere = strWhere + " AND DepartmentCodeTable.DepartmentCode Between '" & strFirstCode & "' AND '" & strLastCode & "' "
            Case sortLocationCode
                strWhere = strWhere + " AND LocationCodeTable.LocationCode Between '" & strFirstCode & "' AND '" & strLastCode & "' "
            Case sortModelCode
                strWhere = strWhere + " AND ModelCodeTable.ModelCode Between '" & strFirstCode & "' AND '" & strLastCode & "' "
            Case Else
                strWhere = strWhere + " AND UnitMasterTable.UnitCode Between '" & strFirstCode & "' AND '" & strLastCode & "' "
        End Select
		 
		' Each cost or meter type keeps units with a positive reading on its own meter, plus units
		' whose other two readings are both zero. Example for the hour types: LastHourMeter 0,
		' LastOdometer 0 and LastOtherMeter 0 is kept, while LastHourMeter 0 with LastOdometer 500
		' is dropped. The down time type has no branch here and gets no meter filter.
		strTypeReport = Me.TypeReport
		Select Case strTypeReport
            Case typeCostPerHour, typeHourMeter
                strWhere = strWhere + " AND (UnitMasterTable.LastHourMeter > 0 OR (UnitMasterTable.LastOdometer = 0 AND UnitMasterTable.LastOtherMeter = 0)); "
            Case typeCostPerMile, typeOdometer
                strWhere = strWhere + " AND (UnitMasterTable.LastOdometer > 0 OR (UnitMasterTable.LastHourMeter = 0 AND UnitMasterTable.LastOtherMeter = 0)); "
            Case typeCostPerOther, typeOtherMeter
                strWhere = strWhere + " AND (UnitMasterTable.LastOtherMeter > 0 OR (UnitMasterTable.LastOdometer = 0 AND UnitMasterTable.LastHourMeter = 0)); "
        End Select
		
		 'Update MonthToDate
		LTDCriteria = strSelect & strWhere
		' The placeholder SELECT and its filter are already stored in LTDCriteria, so strWhere is
		' free to hold the month update. It copies statistics values, without SUM, from rows whose
		' StatDate lies between the first and last day of FirstDate's month, matched on UnitID.
		strWhere = "Update #WorkingData Set #WorkingData.PartCostMTD = UnitStatisticsTable.PartCost, " _
              & "#WorkingData.LaborCostMTD = UnitStatisticsTable.LaborCost, " _
              & "#WorkingData.OtherCostMTD = UnitStatisticsTable.OtherCost, " _
              & "#WorkingData.AccountingCostMTD = UnitStatisticsTable.AccountingCost, " _
              & "#WorkingData.OilCostMTD = UnitStatisticsTable.OilCost, " _
              & "#WorkingData.OilQtyMTD = UnitStatisticsTable.OilQty, " _
              & "#WorkingData.FuelCostMTD = UnitStatisticsTable.FuelCost, " _
              & "#WorkingData.FuelQtyMTD = UnitStatisticsTable.FuelQty, " _
              & "#WorkingData.TransmissionCostMTD = UnitStatisticsTable.TransmissionCost, " _
              & "#WorkingData.TransmissionQtyMTD = UnitStatisticsTable.TransmissionQty, " _
              & "#WorkingData.DifferentialCostMTD = UnitStatisticsTable.DifferentialCost, " _
              & "#WorkingData.DifferentialQtyMTD = UnitStatisticsTable.DifferentialQty, " _
              & "#WorkingData.HydraulicCostMTD = UnitStatisticsTable.HydraulicCost, " _
              & "#WorkingData.HydraulicQtyMTD = UnitStatisticsTable.HydraulicQty, " _
              & "#WorkingData.OtherFluidCostMTD = UnitStatisticsTable.OtherFluidCost, " _
              & "#WorkingData.OtherFluidQtyMTD = UnitStatisticsTable.OtherFluidQty, " _
              & "#WorkingData.MilesMTD = UnitStatisticsTable.Miles, " _
              & "#WorkingData.HoursMTD = UnitStatisticsTable.Hours, " _
              & "#WorkingData.OtherMTD = UnitStatisticsTable.Other, " _
              & "#WorkingData.DownMinutesMTD = UnitStatisticsTable.DownMinutes, " _
              & "#WorkingData.RevenueMTD = UnitStatisticsTable.Revenue " _
              & "From UnitStatisticsTable WHERE UnitStatisticsTable.UnitID =  #WorkingData.UnitID " _
              & "AND UnitStatisticsTable.StatDate BETWEEN '" & dtFirstDate.ToShortDateString _
              & "' AND '" & dtLTDStartDate.ToShortDateString & "'; "
		' LTDCriteria gathers the statements in the order they must run; each later piece is
		' appended to its end.
		LTDCriteria = LTDCriteria & strWhere

		'Update YearToDate
		strSQL = "SELECT UnitID AS UnitID, SUM(PartCost) AS PartCost, " _
              & "SUM(LaborCost) AS LaborCost, " _
              & "SUM(OtherCost) AS OtherCost, " _
              & "SUM(AccountingCost) AS AccountingCost, " _
              & "SUM(OilCost) AS OilCost, SUM(OilQty) AS OilQty, " _
              & "SUM(FuelCost) AS FuelCost, SUM(FuelQty) AS FuelQty, " _
              & "SUM(TransmissionCost) AS TransmissionCost, " _
              & "SUM(TransmissionQty) AS TransmissionQty, " _
              & "SUM(DifferentialCost) AS DifferentialCost, " _
              & "SUM(DifferentialQty) AS DifferentialQty, " _
              & "SUM(HydraulicCost) AS HydraulicCost, " _
              & "SUM(HydraulicQty) AS HydraulicQty, " _
              & "SUM(OtherFluidCost) AS OtherFluidCost, " _
              & "SUM(OtherFluidQty) AS OtherFluidQty, SUM(Miles) AS Miles, " _
              & "SUM(Hours) AS Hours, SUM(Other) AS Other, " _
              & "SUM(DownMinutes) AS DownMinutes, SUM(Revenue) AS Revenue INTO #WorkingYTDData " _
              & "FROM UnitStatisticsTable WHERE (UnitStatisticsTable.SystemID = " & SystemID & ")" _
              & " AND UnitStatisticsTable.StatDate BETWEEN '" & dtLastDate.ToShortDateString() _
              & "' AND '" & dtLTDEndDate.ToShortDateString() & "' GROUP BY UnitID;"
		' #WorkingYTDData holds one summed row per UnitID that has statistics between dtLastDate
		' and dtLTDEndDate for this SystemID. The unit range filter does not apply to it, but the
		' next UPDATE reaches only units already in #WorkingData.
		LTDCriteria = LTDCriteria & strSQL
		
		' Because #WorkingYTDData is grouped by UnitID, each working row matches at most one
		' summed row and gets one set of twelve-month totals.
		strWhere = "Update #WorkingData Set #WorkingData.PartCostYTD = #WorkingYTDData.PartCost, " _
              & "#WorkingData.LaborCostYTD = #WorkingYTDData.LaborCost, " _
              & "#WorkingData.OtherCostYTD = #WorkingYTDData.OtherCost, " _
              & "#WorkingData.AccountingCostYTD = #WorkingYTDData.AccountingCost, " _
              & "#WorkingData.OilCostYTD = #WorkingYTDData.OilCost, " _
              & "#WorkingData.OilQtyYTD = #WorkingYTDData.OilQty, " _
              & "#WorkingData.FuelCostYTD = #WorkingYTDData.FuelCost, " _
              & "#WorkingData.FuelQtyYTD = #WorkingYTDData.FuelQty, " _
              & "#WorkingData.TransmissionCostYTD = #WorkingYTDData.TransmissionCost, " _
              & "#WorkingData.TransmissionQtyYTD = #WorkingYTDData.TransmissionQty, " _
              & "#WorkingData.DifferentialCostYTD = #WorkingYTDData.DifferentialCost, " _
              & "#WorkingData.DifferentialQtyYTD = #WorkingYTDData.DifferentialQty, " _
              & "#WorkingData.HydraulicCostYTD = #WorkingYTDData.HydraulicCost, " _
              & "#WorkingData.HydraulicQtyYTD = #WorkingYTDData.HydraulicQty, " _
              & "#WorkingData.OtherFluidCostYTD = #WorkingYTDData.OtherFluidCost, " _
              & "#WorkingData.OtherFluidQtyYTD = #WorkingYTDData.OtherFluidQty, " _
              & "#WorkingData.MilesYTD = #WorkingYTDData.Miles, " _
              & "#WorkingData.HoursYTD = #WorkingYTDData.Hours, #WorkingData.OtherYTD = #WorkingYTDData.Other, " _
              & "#WorkingData.DownMinutesYTD = #WorkingYTDData.DownMinutes, " _
              & "#WorkingData.RevenueYTD = #WorkingYTDData.Revenue From #WorkingYTDData WHERE #WorkingYTDData.UnitID =  #WorkingData.UnitID; "
				
		LTDCriteria = LTDCriteria & strWhere
		'Update LongTerm
		strSQL = "SELECT UnitID AS UnitID, SUM(PartCost) AS PartCost, SUM(LaborCost) AS LaborCost, " _
              & "SUM(OtherCost) AS OtherCost, SUM(AccountingCost) AS AccountingCost, SUM(OilCost) AS OilCost, " _
              & "SUM(OilQty) AS OilQty, SUM(FuelCost) AS FuelCost, SUM(FuelQty) AS FuelQty, " _
              & "SUM(TransmissionCost) AS TransmissionCost, SUM(TransmissionQty) AS TransmissionQty, " _
              & "SUM(DifferentialCost) AS DifferentialCost, SUM(DifferentialQty) AS DifferentialQty, " _
              & "SUM(HydraulicCost) AS HydraulicCost, SUM(HydraulicQty) AS HydraulicQty, " _
              & "SUM(OtherFluidCost) AS OtherFluidCost, SUM(OtherFluidQty) AS OtherFluidQty, " _
              & "SUM(Miles) AS Miles, SUM(Hours) AS Hours, SUM(Other) AS Other, " _
              & "SUM(DownMinutes) AS DownMinutes, SUM(Revenue) AS Revenue " _
              & "INTO #WorkingLTDData FROM UnitStatisticsTable WHERE (UnitStatisticsTable.SystemID = " & SystemID & ") GROUP BY UnitID;"
		' #WorkingLTDData sums every statistics row for the system with no date bound, so the
		' all-time columns also count rows dated after the twelve-month window.
		LTDCriteria = LTDCriteria & strSQL
		' Same matched-row update as the twelve-month step; a unit with no statistics rows at all
		' keeps zero in every all-time column.
		strWhere = "Update #WorkingData Set #WorkingData.PartCostLTD = #WorkingLTDData.PartCost, " _
              & "#WorkingData.LaborCostLTD = #WorkingLTDData.LaborCost, " _
              & "#WorkingData.OtherCostLTD = #WorkingLTDData.OtherCost, " _
              & "#WorkingData.AccountingCostLTD = #WorkingLTDData.AccountingCost, " _
              & "#WorkingData.OilCostLTD = #WorkingLTDData.OilCost, " _
              & "#WorkingData.OilQtyLTD = #WorkingLTDData.OilQty, " _
              & "#WorkingData.FuelCostLTD = #WorkingLTDData.FuelCost, " _
              & "#WorkingData.FuelQtyLTD = #WorkingLTDData.FuelQty, " _
              & "#WorkingData.TransmissionCostLTD = #WorkingLTDData.TransmissionCost, " _
              & "#WorkingData.TransmissionQtyLTD = #WorkingLTDData.TransmissionQty, " _
              & "#WorkingData.DifferentialCostLTD = #WorkingLTDData.DifferentialCost, " _
              & "#WorkingData.DifferentialQtyLTD = #WorkingLTDData.DifferentialQty, " _
              & "#WorkingData.HydraulicCostLTD = #WorkingLTDData.HydraulicCost, " _
              & "#WorkingData.HydraulicQtyLTD = #WorkingLTDData.HydraulicQty, " _
              & "#WorkingData.OtherFluidCostLTD = #WorkingLTDData.OtherFluidCost, " _
              & "#WorkingData.OtherFluidQtyLTD = #WorkingLTDData.OtherFluidQty, " _
              & "#WorkingData.MilesLTD = #WorkingLTDData.Miles, " _
              & "#WorkingData.HoursLTD = #WorkingLTDData.Hours, " _
              & "#WorkingData.OtherLTD = #WorkingLTDData.Other, " _
              & "#WorkingData.DownMinutesLTD = #WorkingLTDData.DownMinutes, " _
              & "#WorkingData.RevenueLTD = #WorkingLTDData.Revenue From #WorkingLTDData Where #WorkingLTDData.UnitID =  #WorkingData.UnitID; "
		LTDCriteria = LTDCriteria & strWhere
		
		' The derived totals are computed in this final SELECT and not stored. MaintenanceCost is
		' part plus labor plus other cost, TotalOtherCost is accounting plus the oil, fuel,
		' transmission, differential, hydraulic and other fluid costs, and TotalCost is all ten.
		' Example: part 100, labor 50, other 10, fuel 40 and oil 5 give MaintenanceCost 160,
		' TotalOtherCost 45 and TotalCost 205. Quantities, miles, hours, down minutes and revenue
		' enter no total.
		strWhere = "SELECT SystemID, UnitID, UnitCode, Active, VINNumber, ModelYear, ModelCode, " _
              & "LastOdometer, LastHourMeter, LastOtherMeter, LastFuelMeter, LocationCode, " _
              & "CustomerCode, DepartmentCode, UnitStatusCode, PartCostMTD, LaborCostMTD, " _
              & "OtherCostMTD, AccountingCostMTD, OilCostMTD, OilQtyMTD, FuelCostMTD, " _
              & "FuelQtyMTD, TransmissionCostMTD, TransmissionQtyMTD, DifferentialCostMTD, " _
              & "DifferentialQtyMTD, HydraulicCostMTD, HydraulicQtyMTD, OtherFluidCostMTD, " _
              & "OtherFluidQtyMTD, MilesMTD, HoursMTD, OtherMTD, DownMinutesMTD, RevenueMTD, " _
              & "PartCostYTD, LaborCostYTD, OtherCostYTD, AccountingCostYTD, OilCostYTD, OilQtyYTD, " _
              & "FuelCostYTD, FuelQtyYTD, TransmissionCostYTD, TransmissionQtyYTD, " _
              & "DifferentialCostYTD, DifferentialQtyYTD, HydraulicCostYTD, HydraulicQtyYTD, " _
              & "OtherFluidCostYTD, OtherFluidQtyYTD, MilesYTD, HoursYTD, OtherYTD, " _
              & "DownMinutesYTD, RevenueYTD, PartCostLTD, LaborCostLTD, OtherCostLTD, " _
              & "AccountingCostLTD, OilCostLTD, OilQtyLTD, FuelCostLTD, FuelQtyLTD, " _
              & "TransmissionCostLTD, TransmissionQtyLTD, DifferentialCostLTD, DifferentialQtyLTD, " _
              & "HydraulicCostLTD, HydraulicQtyLTD, OtherFluidCostLTD, OtherFluidQtyLTD, MilesLTD, " _
              & "HoursLTD, OtherLTD, DownMinutesLTD, RevenueLTD,  PartCostMTD + LaborCostMTD + " _
              & "OtherCostMTD AS MaintenanceCostMTD, PartCostYTD + LaborCostYTD + OtherCostYTD " _
              & "AS MaintenanceCostYTD, PartCostLTD + LaborCostLTD + OtherCostLTD AS MaintenanceCostLTD, " _
              & "AccountingCostMTD + OilCostMTD + FuelCostMTD + TransmissionCostMTD + " _
              & "DifferentialCostMTD + HydraulicCostMTD + OtherFluidCostMTD AS TotalOtherCostMTD, " _
              & "AccountingCostYTD + OilCostYTD + FuelCostYTD + TransmissionCostYTD + " _
              & "DifferentialCostYTD + HydraulicCostYTD + OtherFluidCostYTD AS TotalOtherCostYTD, " _
              & "AccountingCostLTD + OilCostLTD + FuelCostLTD + TransmissionCostLTD + " _
              & "DifferentialCostLTD + HydraulicCostLTD + OtherFluidCostLTD AS TotalOtherCostLTD, " _
              & "PartCostMTD + LaborCostMTD + OtherCostMTD + AccountingCostMTD + OilCostMTD + " _
              & "FuelCostMTD + TransmissionCostMTD + DifferentialCostMTD + HydraulicCostMTD + " _
              & "OtherFluidCostMTD AS TotalCostMTD, PartCostYTD + LaborCostYTD + OtherCostYTD + " _
              & "AccountingCostYTD + OilCostYTD + FuelCostYTD + TransmissionCostYTD + " _
              & "DifferentialCostYTD + HydraulicCostYTD + " _
              & "OtherFluidCostYTD AS TotalCostYTD, PartCostLTD + LaborCostLTD + OtherCostLTD + " _
              & "AccountingCostLTD + OilCostLTD + FuelCostLTD + TransmissionCostLTD + " _
              & "DifferentialCostLTD + HydraulicCostLTD + OtherFluidCostLTD AS TotalCostLTD " _
              & "FROM #WorkingData  "
		' strSelect now holds the final SELECT; its earlier SELECT INTO text was already copied
		' into LTDCriteria, so reusing it loses nothing.
		strSelect = strWhere
	
	 'Add Order By Clause
		strTypeReport = Me.SortOrder
		' strTypeReport is reused to hold the sort order. Grouped sorts order by the group code
		' and then unit code, so units list in code order inside each group; unit ID order, or any
		' unrecognised value, sorts by unit code alone.
		Select Case strTypeReport
        Case sortCustomerCode
            strOrderBy = " Order BY CustomerCode, UnitCode; "
        Case sortDepartmentCode
            strOrderBy = " Order BY DepartmentCode, UnitCode; "
        Case sortLocationCode
            strOrderBy = " Order BY LocationCode, UnitCode; "
        Case sortModelCode
            strOrderBy = " Order BY ModelCode, UnitCode; "
        Case Else
            strOrderBy = " Order BY UnitCode; "
        End Select

		strSelect = strSelect & strOrderBy
		' The drops follow the final SELECT in the same batch. SELECT INTO fails when its target
		' already exists, so temp tables left behind would break a second run on the same
		' connection.
		strSelect = strSelect & "Drop Table #WorkingData;"
	
		strSelect = strSelect & "Drop Table #WorkingYTDData;"
		strSelect = strSelect & "Drop Table #WorkingLTDData;"
				
		' The setup and update statements come first, then the ordered SELECT and the drops, all
		' sent as one command text.
		SQLCommand = LTDCriteria & strSelect
		' The filter text shows the 1st of FirstDate's month and the 1st of LastDate's month, the
		' starts of the two windows, not FirstDate and LastDate themselves.
		ReportFilterText = "CURRENT MONTH BEGINNING:  " & _
							dtFirstDate.ToShortDateString() & _
							"  -  CURRENT YEAR BEGINNING:  " & _
							dtLastDate.ToShortDateString()
					
	End Sub
	

End Class
