' Picks the report file and title for a set of unit cost and meter reports, and builds the SQL
' batch that supplies their data. The constructor fills the lists of report types, sort orders and
' report levels and sets defaults. The GetReport handler maps the chosen type, sort order and
' level to a report file name and title through three cost helpers and one meter helper. The
' GetSQLCommand handler copies unit rows into a temporary table, fills in their month, year and
' life-to-date statistics, selects them with derived cost totals in the chosen order, and drops
' the temporary tables, all in one command string. Both handlers read the same TypeReport and
' SortOrder values, so the data filter and the chosen report stay matched.
Imports ObnoZa
Imports FWRptSharedLib.clsReportObject

''' <summary>
''' Declares no fields of its own; it fills members reached through Me and MyBase (choice lists,
''' selected values, date, company and code ranges, report name, title, SQL command and filter
''' text).
''' </summary>
Public Class clsUnitCostAnalysisRpts
    Inherits clsStandardReport


    ''' <summary>
    ''' Each type constant is both the text added to colTypeReport and the key matched in the Select
    ''' Case blocks of both handlers, so changing a value changes what is matched everywhere. The
    ''' meter and down-time reports also use these strings as their report titles.
    ''' </summary>
    Public Const typeCostPerMile As String = "COST PER MILE REPORT"
    Public Const typeCostPerHour As String = "COST PER HOUR REPORT"
    Public Const typeCostPerOther As String = "COST PER OTHER METER REPORT"
    Public Const typeOdometer As String = "ODOMETER REPORT"
    Public Const typeHourMeter As String = "HOUR METER REPORT"
    Public Const typeOtherMeter As String = "OTHER METER REPORT"
    Public Const typeDownTime As String = "UNIT DOWN TIME REPORT"

    ''' <summary>
    ''' A sort constant picks the report file for the cost reports, the code column that the
    ''' FirstCode to LastCode range filters, and the column the output is ordered by.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT ID"
    Public Const sortCustomerCode As String = "CUSTOMER CODE"
    Public Const sortDepartmentCode As String = "DEPARTMENT CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortModelCode As String = "MODEL CODE"

    ''' <summary>
    ''' Report levels only matter for cost reports sorted by unit ID; every other combination of
    ''' type and sort ignores ReportLevel.
    ''' </summary>
    Public Const constTotalsRpt As String = "TOTALS REPORT"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"


    Public Sub New()
        MyBase.new()

        ' Type choices are added in this order. The Select Case blocks below need a case for any
        ' type added here, or it falls through to the down-time report.
        With Me.colTypeReport
            .Add(typeCostPerMile)
            .Add(typeCostPerHour)
            .Add(typeCostPerOther)
            .Add(typeOdometer)
            .Add(typeHourMeter)
            .Add(typeOtherMeter)
            .Add(typeDownTime)
        End With

        ' These defaults give a cost per mile totals report by unit ID until the caller changes
        ' them.
        Me.TypeReport = typeCostPerMile

        ' Sort choices are added in a different order from the constant declarations, with
        ' customer code last.
        With Me.colSortOrders
            .Add(sortUnitCode)
            .Add(sortDepartmentCode)
            .Add(sortLocationCode)
            .Add(sortModelCode)
            .Add(sortCustomerCode)
        End With

        Me.SortOrder = sortUnitCode

        With Me.colReportLevels
            .Add(constTotalsRpt)
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With

        Me.ReportLevel = constTotalsRpt
        ' The SQL built here reads UnitMasterTable as its main table.
        MyBase.TableName = "UnitMasterTable"

    End Sub

    ''' <summary>
    ''' Chooses the report file and title from TypeReport; the three cost types also depend on
    ''' SortOrder and ReportLevel inside their helpers.
    ''' </summary>
    Private Sub clsUnitCostAnalysisRpts_GetReport() Handles Me.GetReport
        Select Case Me.TypeReport
            Case typeCostPerHour
                GetCostPerHour()
            Case typeCostPerMile
                GetCostPerMile()
            Case typeCostPerOther
                GetCostPerOther()
            ' The three meter types share one helper, which matches TypeReport again to tell them
            ' apart.
            Case typeOdometer, typeHourMeter, typeOtherMeter
                GetMeterReport()
            Case Else
                ' Any TypeReport value not matched above gets the down-time file and title, not
                ' only typeDownTime itself.
                Me.ReportName = "FWC00241.rpt"
                Me.ReportTitle = typeDownTime
        End Select
    End Sub


    ''' <summary>
    ''' Called only for the three meter types, so each call matches exactly one case. The title is
    ''' the type constant itself, not a composed string.
    ''' </summary>
    Private Sub GetMeterReport()
        Select Case TypeReport

            Case typeOdometer
                Me.ReportName = "FWC00238.rpt"
                Me.ReportTitle = typeOdometer

            Case typeHourMeter
                Me.ReportName = "FWC00239.rpt"
                Me.ReportTitle = typeHourMeter

            Case typeOtherMeter
                Me.ReportName = "FWC00240.rpt"
                Me.ReportTitle = typeOtherMeter

        End Select
    End Sub


    ''' <summary>
    ''' Only the unit ID sort branches on ReportLevel; the other four sorts each use one file
    ''' whatever the level. A SortOrder outside the five constants matches no case and leaves
    ''' ReportName and ReportTitle as they were.
    ''' </summary>
    Private Sub GetCostPerMile()
        Select Case Me.SortOrder

            Case sortUnitCode
                Select Case Me.ReportLevel
                    Case constTotalsRpt
                        Me.ReportName = "FWC00217.rpt"
                        Me.ReportTitle = "COST PER MILE REPORT - TOTALS"

                    Case constDetailRpt
                        Me.ReportName = "FWC00223.rpt"
                        Me.ReportTitle = "COST PER MILE REPORT - DETAIL"

                    ' Case Else covers the summary level and any other level value, so only totals
                    ' and detail need exact matches. For example, a ReportLevel of SUMMARY REPORT
                    ' reaches this branch.
                    Case Else
                        Me.ReportName = "FWC00220.rpt"
                        Me.ReportTitle = "COST PER MILE REPORT - SUMMARY"

                End Select


            Case sortDepartmentCode
                Me.ReportName = "FWC00226.rpt"
                Me.ReportTitle = "COST PER MILE REPORT - BY DEPARTMENT"

            Case sortLocationCode
                Me.ReportName = "FWC00229.rpt"
                Me.ReportTitle = "COST PER MILE REPORT - BY LOCATION"

            Case sortModelCode
                Me.ReportName = "FWC00232.rpt"
                Me.ReportTitle = "COST PER MILE REPORT - BY MODEL"

            Case sortCustomerCode
                Me.ReportName = "FWC00235.rpt"
                Me.ReportTitle = "COST PER MILE REPORT - BY CUSTOMER"

        End Select
    End Sub


    ''' <summary>
    ''' Same layout as GetCostPerMile, with its own file for each sort order and level. When a sort
    ''' order or level is added, the mile, hour and other helpers must be kept in step.
    ''' </summary>
    Private Sub GetCostPerHour()
        Select Case Me.SortOrder

            Case sortUnitCode
                Select Case Me.ReportLevel
                    Case constTotalsRpt
                        Me.ReportName = "FWC00218.rpt"
                        Me.ReportTitle = "COST PER HOUR REPORT - TOTALS"

                    Case constDetailRpt
                        Me.ReportName = "FWC00224.rpt"
                        Me.ReportTitle = "COST PER HOUR REPORT - DETAIL"

                    Case Else
                        Me.ReportName = "FWC00221.rpt"
                        Me.ReportTitle = "COST PER HOUR REPORT - SUMMARY"

                End Select

            Case sortDepartmentCode
                Me.ReportName = "FWC00227.rpt"
                Me.ReportTitle = "COST PER HOUR REPORT - BY DEPARTMENT"

            Case sortLocationCode
                Me.ReportName = "FWC00230.rpt"
                Me.ReportTitle = "COST PER HOUR REPORT - BY LOCATION"

            Case sortModelCode
                Me.ReportName = "FWC00233.rpt"
                Me.ReportTitle = "COST PER HOUR REPORT - BY MODEL"

            Case sortCustomerCode
                Me.ReportName = "FWC00236.rpt"
                Me.ReportTitle = "COST PER HOUR REPORT - BY CUSTOMER"

        End Select
    End Sub


    ''' <summary>
    ''' Titles here differ in form from the mile and hour titles: they read COST PER OTHER REPORT
    ''' without METER, and the sort titles have no dash.
    ''' </summary>
    Private Sub GetCostPerOther()
        Select Case Me.SortOrder

            Case sortUnitCode
                Select Case Me.ReportLevel
                    Case constTotalsRpt
                        Me.ReportName = "FWC00219.rpt"
                        Me.ReportTitle = "COST PER OTHER REPORT - TOTALS"

                    Case constDetailRpt
                        Me.ReportName = "FWC00225.rpt"
                        Me.ReportTitle = "COST PER OTHER REPORT - DETAIL"

                    Case Else
                        Me.ReportName = "FWC00222.rpt"
                        Me.ReportTitle = "COST PER OTHER REPORT - SUMMARY"

                End Select

            Case sortDepartmentCode
                Me.ReportName = "FWC00228.rpt"
                Me.ReportTitle = "COST PER OTHER REPORT BY DEPARTMENT"

            Case sortLocationCode
                Me.ReportName = "FWC00231.rpt"
                Me.ReportTitle = "COST PER OTHER REPORT BY LOCATION"

            Case sortModelCode
                Me.ReportName = "FWC00234.rpt"
                Me.ReportTitle = "COST PER OTHER REPORT BY MODEL"

            Case sortCustomerCode
                Me.ReportName = "FWC00237.rpt"
                Me.ReportTitle = "COST PER OTHER REPORT BY CUSTOMER"

        End Select
    End Sub

    ''' <summary>
    ''' Builds the whole data query as one batch string of statements and stores it in SQLCommand;
    ''' nothing is run here. Later statements read the # temporary tables made by earlier ones. The
    ''' statements must therefore stay in this order and the batch must run in one session, since
    ''' SQL Server temporary tables belong to the session that creates them.
    ''' </summary>
    Private Sub clsUnitCostAnalysisRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim SQLFrom As String = Space(0)
        Dim SQLJoin As String = Space(0)
        Dim SQLMonthBeg As Date
        Dim SQLMonthEnd As Date
        Dim SQLYTDBeg As Date
        Dim SQLYTDEnd As Date

        'Set Starting Dates.
        SQLMonthBeg = CDate(FirstDate.Month.ToString & "/01/" & FirstDate.Year.ToString)
        ' The year range starts on the 1st of LastDate's month, not FirstDate's. It ends one year
        ' after that 1st, less a day. For example, a LastDate on the 15th of a month gives the 1st
        ' of that month through the last day of the month before it a year later.
        SQLYTDBeg = CDate(LastDate.Month.ToString & "/01/" & LastDate.Year.ToString)
        ' The month range is the calendar month of FirstDate. For a FirstDate on the 17th of a
        ' 31-day month, SQLMonthBeg is the 1st; adding one month gives the 1st of the next month,
        ' and the day subtracted below makes SQLMonthEnd the 31st.
        SQLMonthEnd = DateAdd(DateInterval.Month, 1, SQLMonthBeg)
        SQLYTDEnd = DateAdd(DateInterval.Year, 1, SQLYTDBeg)
        ' Subtracting a day after adding the month or year keeps each range inclusive for BETWEEN,
        ' so it ends on the period's last day rather than the first day of the next period.
        SQLMonthEnd = DateAdd(DateInterval.Day, -1, SQLMonthEnd)
        SQLYTDEnd = DateAdd(DateInterval.Day, -1, SQLYTDEnd)
        'Select the required data from the database.

        SQLJoin = "SELECT SystemControlTable.SystemCode, UnitMasterTable.SystemID, UnitMasterTable.UnitID, UnitMasterTable.UnitCode, " & _
                "UnitMasterTable.Active, UnitMasterTable.VINNumber, UnitMasterTable.ModelYear, UnitMasterTable.LastOdometer, " & _
                "UnitMasterTable.LastHourMeter, UnitMasterTable.LastOtherMeter, UnitMasterTable.LastFuelMeter, ModelCodeTable.ModelCode, " & _
                "LocationCodeTable.LocationCode, CustomerCodeTable.CustomerCode, DepartmentCodeTable.DepartmentCode, UnitStatusCodeTable.UnitStatusCode, " & _
                "Cast(0 as [decimal](18, 2) ) AS PartCostMTD, Cast(0 as [decimal](18, 2) ) AS LaborCostMTD, Cast(0 as [decimal](18, 2) ) AS OtherCostMTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS AccountingCostMTD, Cast(0 as [decimal](18, 2) ) AS OilCostMTD, Cast(0 as [decimal](18, 2) ) AS OilQtyMTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS FuelCostMTD, Cast(0 as [decimal](18, 2) ) AS FuelQtyMTD, Cast(0 as [decimal](18, 2) ) AS TransmissionCostMTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS TransmissionQtyMTD, Cast(0 as [decimal](18, 2) ) AS DifferentialCostMTD, Cast(0 as [decimal](18, 2) ) AS DifferentialQtyMTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS HydraulicCostMTD, Cast(0 as [decimal](18, 2) ) AS HydraulicQtyMTD, Cast(0 as [decimal](18, 2) ) AS OtherFluidCostMTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS OtherFluidQtyMTD, Cast(0 as [decimal](18, 2) ) AS MilesMTD, Cast(0 as [decimal](18, 2) ) AS HoursMTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS OtherMTD, Cast(0 as [decimal](18, 2) ) AS DownMinutesMTD, Cast(0 as [decimal](18, 2) ) AS RevenueMTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS PartCostYTD, Cast(0 as [decimal](18, 2) ) AS LaborCostYTD, Cast(0 as [decimal](18, 2) ) AS OtherCostYTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS AccountingCostYTD, Cast(0 as [decimal](18, 2) ) AS OilCostYTD, Cast(0 as [decimal](18, 2) ) AS OilQtyYTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS FuelCostYTD, Cast(0 as [decimal](18, 2) ) AS FuelQtyYTD, Cast(0 as [decimal](18, 2) ) AS TransmissionCostYTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS TransmissionQtyYTD, Cast(0 as [decimal](18, 2) ) AS DifferentialCostYTD, Cast(0 as [decimal](18, 2) ) AS DifferentialQtyYTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS HydraulicCostYTD, Cast(0 as [decimal](18, 2) ) AS HydraulicQtyYTD, Cast(0 as [decimal](18, 2) ) AS OtherFluidCostYTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS OtherFluidQtyYTD, Cast(0 as [decimal](18, 2) ) AS MilesYTD, Cast(0 as [decimal](18, 2) ) AS HoursYTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS OtherYTD, Cast(0 as [decimal](18, 2) ) AS DownMinutesYTD, Cast(0 as [decimal](18, 2) ) AS RevenueYTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS PartCostLTD, Cast(0 as [decimal](18, 2) ) AS LaborCostLTD, Cast(0 as [decimal](18, 2) ) AS OtherCostLTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS AccountingCostLTD, Cast(0 as [decimal](18, 2) ) AS OilCostLTD, Cast(0 as [decimal](18, 2) ) AS OilQtyLTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS FuelCostLTD, Cast(0 as [decimal](18, 2) ) AS FuelQtyLTD, Cast(0 as [decimal](18, 2) ) AS TransmissionCostLTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS TransmissionQtyLTD, Cast(0 as [decimal](18, 2) ) AS DifferentialCostLTD, Cast(0 as [decimal](18, 2) ) AS DifferentialQtyLTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS HydraulicCostLTD, Cast(0 as [decimal](18, 2) ) AS HydraulicQtyLTD, Cast(0 as [decimal](18, 2) ) AS OtherFluidCostLTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS OtherFluidQtyLTD, Cast(0 as [decimal](18, 2) ) AS MilesLTD, Cast(0 as [decimal](18, 2) ) AS HoursLTD, " & _
                "Cast(0 as [decimal](18, 2) ) AS OtherLTD, Cast(0 as [decimal](18, 2) ) AS DownMinutesLTD, Cast(0 as [decimal](18, 2) ) AS RevenueLTD  " & _
                "INTO #WorkingData  " & _
                "FROM UnitMasterTable " & _
                "INNER JOIN SystemControlTable ON UnitMasterTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN UnitStatusCodeTable ON  UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
                "INNER JOIN DepartmentCodeTable ON  UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                "INNER JOIN LocationCodeTable ON  UnitMasterTable.LocationID = LocationCodeTable.LocationID " & _
                "INNER JOIN CustomerCodeTable ON  UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
                "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "

        ' The SELECT INTO above copies each unit, joined to its company, status, department,
        ' location, customer and model codes, into #WorkingData. It creates every month, year and
        ' life statistic column as a decimal(18,2) zero, so a unit with no statistics keeps zeros.
        ' Because the joins are inner, a unit with no matching row in any one of those code tables
        ' is left out. This WHERE keeps units whose company code lies between FirstCompany and
        ' LastCompany.
        SQLJoin = SQLJoin & " WHERE (SystemControlTable.SystemCode Between '" & Replace(Me.FirstCompany, "'", "''") & _
                  "' AND '" & Replace(Me.LastCompany, "'", "''") & "') "

        ' The FirstCode to LastCode range applies to the code column named by SortOrder, so the
        ' same two values mean customer codes in one report and unit codes in another. Each value
        ' has its single quotes doubled so it stays one SQL string literal; for example, AB'C is
        ' written as 'AB''C'.
        Select Case Me.SortOrder
            Case sortCustomerCode
                SQLJoin = SQLJoin & " AND CustomerCodeTable.CustomerCode Between '" & Replace(Me.FirstCode, "'", "''") & _
                          "' AND '" & Replace(Me.LastCode, "'", "''") & "' "

            Case sortDepartmentCode
                SQLJoin = SQLJoin & " AND DepartmentCodeTable.DepartmentCode Between '" & Replace(Me.FirstCode, "'", "''") & _
                          "' AND '" & Replace(Me.LastCode, "'", "''") & "' "

            Case sortLocationCode
                SQLJoin = SQLJoin & " AND LocationCodeTable.LocationCode Between '" & Replace(Me.FirstCode, "'", "''") & _
                          "' AND '" & Replace(Me.LastCode, "'", "''") & "' "

            Case sortModelCode
                SQLJoin = SQLJoin & " AND ModelCodeTable.ModelCode Between '" & Replace(Me.FirstCode, "'", "''") & _
                          "' AND '" & Replace(Me.LastCode, "'", "''") & "' "

            Case Else
                SQLJoin = SQLJoin & " AND UnitMasterTable.UnitCode Between '" & Replace(Me.FirstCode, "'", "''") & _
                          "' AND '" & Replace(Me.LastCode, "'", "''") & "' "

        End Select

        ' Each meter-based type keeps units whose matching meter reading is positive, plus units
        ' whose other two meters are both zero. For example, a unit with LastOdometer 5000 and
        ' both other meters at 0 appears only in mile and odometer reports, while a unit with all
        ' three at 0 appears in every meter-based report. The down-time type matches no case and
        ' adds no meter condition.
        Select Case Me.TypeReport
            Case typeCostPerHour, typeHourMeter
                SQLJoin = SQLJoin & " AND (UnitMasterTable.LastHourMeter > 0 OR (UnitMasterTable.LastOdometer = 0 " & _
                          "AND UnitMasterTable.LastOtherMeter = 0)); "

            Case typeCostPerMile, typeOdometer
                SQLJoin = SQLJoin & " AND (UnitMasterTable.LastOdometer > 0 OR (UnitMasterTable.LastHourMeter = 0 " & _
                          "AND UnitMasterTable.LastOtherMeter = 0)); "

            Case typeCostPerOther, typeOtherMeter
                SQLJoin = SQLJoin & " AND (UnitMasterTable.LastOtherMeter > 0 OR (UnitMasterTable.LastOdometer = 0 " & _
                          "AND UnitMasterTable.LastHourMeter = 0)); "

        End Select

        ' SQLFrom collects the finished statements in run order; SQLJoin is reused as the scratch
        ' string for each next statement.
        SQLFrom = SQLJoin

        'Set the Month to Date, Year to Date, and Life to Date Statistics.        
        'Set the Month to Date values
        SQLJoin = "Update #WorkingData Set #WorkingData.PartCostMTD = UnitStatisticsTable.PartCost, " & _
                  "#WorkingData.LaborCostMTD = UnitStatisticsTable.LaborCost, " & _
                  "#WorkingData.OtherCostMTD = UnitStatisticsTable.OtherCost, " & _
                  "#WorkingData.AccountingCostMTD = UnitStatisticsTable.AccountingCost, " & _
                  "#WorkingData.OilCostMTD = UnitStatisticsTable.OilCost, " & _
                  "#WorkingData.OilQtyMTD = UnitStatisticsTable.OilQty, " & _
                  "#WorkingData.FuelCostMTD = UnitStatisticsTable.FuelCost, " & _
                  "#WorkingData.FuelQtyMTD = UnitStatisticsTable.FuelQty, " & _
                  "#WorkingData.TransmissionCostMTD = UnitStatisticsTable.TransmissionCost, " & _
                  "#WorkingData.TransmissionQtyMTD = UnitStatisticsTable.TransmissionQty, " & _
                  "#WorkingData.DifferentialCostMTD = UnitStatisticsTable.DifferentialCost, " & _
                  "#WorkingData.DifferentialQtyMTD = UnitStatisticsTable.DifferentialQty, " & _
                  "#WorkingData.HydraulicCostMTD = UnitStatisticsTable.HydraulicCost, " & _
                  "#WorkingData.HydraulicQtyMTD = UnitStatisticsTable.HydraulicQty, " & _
                  "#WorkingData.OtherFluidCostMTD = UnitStatisticsTable.OtherFluidCost, " & _
                  "#WorkingData.OtherFluidQtyMTD = UnitStatisticsTable.OtherFluidQty, " & _
                  "#WorkingData.MilesMTD = UnitStatisticsTable.Miles, " & _
                  "#WorkingData.HoursMTD = UnitStatisticsTable.Hours, " & _
                  "#WorkingData.OtherMTD = UnitStatisticsTable.Other, " & _
                  "#WorkingData.DownMinutesMTD = UnitStatisticsTable.DownMinutes, " & _
                  "#WorkingData.RevenueMTD = UnitStatisticsTable.Revenue " & _
                  "From UnitStatisticsTable " & _
                  "WHERE UnitStatisticsTable.UnitID =  #WorkingData.UnitID AND " & _
                  "UnitStatisticsTable.StatDate BETWEEN '" & SQLMonthBeg.ToShortDateString & "' AND '" & _
                  SQLMonthEnd.ToShortDateString & "'; "
        ' The update above copies month values directly from the UnitStatisticsTable rows for the
        ' unit dated inside the month range, with no summing, unlike the year and life passes,
        ' which total rows first. Dates are written with ToShortDateString, so each date literal
        ' takes the current culture's short date form.
        SQLFrom = SQLFrom & SQLJoin

        'Set the Year to Date values.
        SQLJoin = "SELECT UnitID AS UnitID, SUM(PartCost) AS PartCost, SUM(LaborCost) AS LaborCost, " & _
                  "SUM(OtherCost) AS OtherCost, SUM(AccountingCost) AS AccountingCost, SUM(OilCost) AS OilCost, " & _
                  "SUM(OilQty) AS OilQty, SUM(FuelCost) AS FuelCost, SUM(FuelQty) AS FuelQty, " & _
                  "SUM(TransmissionCost) AS TransmissionCost, SUM(TransmissionQty) AS TransmissionQty, " & _
                  "SUM(DifferentialCost) AS DifferentialCost, SUM(DifferentialQty) AS DifferentialQty, " & _
                  "SUM(HydraulicCost) AS HydraulicCost, SUM(HydraulicQty) AS HydraulicQty, " & _
                  "SUM(OtherFluidCost) AS OtherFluidCost, SUM(OtherFluidQty) AS OtherFluidQty, " & _
                  "SUM(Miles) AS Miles, SUM(Hours) AS Hours, SUM(Other) AS Other, SUM(DownMinutes) AS DownMinutes, " & _
                  "SUM(Revenue) AS Revenue " & _
                  "INTO #WorkingYTDData " & _
                  "FROM UnitStatisticsTable " & _
                  "INNER JOIN SystemControlTable ON UnitStatisticsTable.SystemID = SystemControlTable.SystemID " & _
                  "WHERE (SystemControlTable.SystemCode Between '" & Replace(Me.FirstCompany, "'", "''") & "' AND '" & _
                  Replace(Me.LastCompany, "'", "''") & "') AND (UnitStatisticsTable.StatDate BETWEEN '" & _
                   SQLYTDBeg.ToShortDateString & "' AND '" & SQLYTDEnd.ToShortDateString & "') " & _
                 "GROUP BY UnitID;"
        ' The year pass sums each unit's statistics within the company range and the year range
        ' into #WorkingYTDData, one row per UnitID, before the update below copies them across.
        ' Units with no rows in that range keep their zero year values.
        SQLFrom = SQLFrom & SQLJoin

        SQLJoin = "Update #WorkingData Set #WorkingData.PartCostYTD = #WorkingYTDData.PartCost, " & _
                  "#WorkingData.LaborCostYTD = #WorkingYTDData.LaborCost, " & _
                  "#WorkingData.OtherCostYTD = #WorkingYTDData.OtherCost, " & _
                  "#WorkingData.AccountingCostYTD = #WorkingYTDData.AccountingCost, " & _
                  "#WorkingData.OilCostYTD = #WorkingYTDData.OilCost, " & _
                  "#WorkingData.OilQtyYTD = #WorkingYTDData.OilQty, " & _
                  "#WorkingData.FuelCostYTD = #WorkingYTDData.FuelCost, " & _
                  "#WorkingData.FuelQtyYTD = #WorkingYTDData.FuelQty, " & _
                  "#WorkingData.TransmissionCostYTD = #WorkingYTDData.TransmissionCost, " & _
                  "#WorkingData.TransmissionQtyYTD = #WorkingYTDData.TransmissionQty, " & _
                  "#WorkingData.DifferentialCostYTD = #WorkingYTDData.DifferentialCost, " & _
                  "#WorkingData.DifferentialQtyYTD = #WorkingYTDData.DifferentialQty, " & _
                  "#WorkingData.HydraulicCostYTD = #WorkingYTDData.HydraulicCost, " & _
                  "#WorkingData.HydraulicQtyYTD = #WorkingYTDData.HydraulicQty, " & _
                  "#WorkingData.OtherFluidCostYTD = #WorkingYTDData.OtherFluidCost, " & _
                  "#WorkingData.OtherFluidQtyYTD = #WorkingYTDData.OtherFluidQty, " & _
                  "#WorkingData.MilesYTD = #WorkingYTDData.Miles, " & _
                  "#WorkingData.HoursYTD = #WorkingYTDData.Hours, " & _
                  "#WorkingData.OtherYTD = #WorkingYTDData.Other, " & _
                  "#WorkingData.DownMinutesYTD = #WorkingYTDData.DownMinutes, " & _
                  "#WorkingData.RevenueYTD = #WorkingYTDData.Revenue " & _
                  "From #WorkingYTDData WHERE #WorkingYTDData.UnitID =  #WorkingData.UnitID; "

        ' The update matches on UnitID only; the company filter was already applied when
        ' #WorkingYTDData was built.
        SQLFrom = SQLFrom & SQLJoin

        'Set the Life to Date values.
        SQLJoin = "SELECT UnitID AS UnitID, SUM(PartCost) AS PartCost, SUM(LaborCost) AS LaborCost, " & _
                  "SUM(OtherCost) AS OtherCost, SUM(AccountingCost) AS AccountingCost, SUM(OilCost) AS OilCost, " & _
                  "SUM(OilQty) AS OilQty, SUM(FuelCost) AS FuelCost, SUM(FuelQty) AS FuelQty, " & _
                  "SUM(TransmissionCost) AS TransmissionCost, SUM(TransmissionQty) AS TransmissionQty, " & _
                  "SUM(DifferentialCost) AS DifferentialCost, SUM(DifferentialQty) AS DifferentialQty, " & _
                  "SUM(HydraulicCost) AS HydraulicCost, SUM(HydraulicQty) AS HydraulicQty, " & _
                  "SUM(OtherFluidCost) AS OtherFluidCost, SUM(OtherFluidQty) AS OtherFluidQty, " & _
                  "SUM(Miles) AS Miles, SUM(Hours) AS Hours, SUM(Other) AS Other, SUM(DownMinutes) AS DownMinutes, " & _
                  "SUM(Revenue) AS Revenue " & _
                  "INTO #WorkingLTDData " & _
                  "FROM UnitStatisticsTable INNER JOIN SystemControlTable ON " & _
                  "UnitStatisticsTable.SystemID = SystemControlTable.SystemID " & _
                  "WHERE (SystemControlTable.SystemCode Between '" & Replace(Me.FirstCompany, "'", "''") & _
                  "' AND '" & Replace(Me.LastCompany, "'", "''") & "') " & _
                  "GROUP BY  UnitID;"
        ' The life pass is the year pass without the date condition, so it totals every statistics
        ' row of the unit within the company range.
        SQLFrom = SQLFrom & SQLJoin

        SQLJoin = "Update #WorkingData Set #WorkingData.PartCostLTD = #WorkingLTDData.PartCost, " & _
                  "#WorkingData.LaborCostLTD = #WorkingLTDData.LaborCost, " & _
                  "#WorkingData.OtherCostLTD = #WorkingLTDData.OtherCost, " & _
                  "#WorkingData.AccountingCostLTD = #WorkingLTDData.AccountingCost, " & _
                  "#WorkingData.OilCostLTD = #WorkingLTDData.OilCost, " & _
                  "#WorkingData.OilQtyLTD = #WorkingLTDData.OilQty, " & _
                  "#WorkingData.FuelCostLTD = #WorkingLTDData.FuelCost, " & _
                  "#WorkingData.FuelQtyLTD = #WorkingLTDData.FuelQty, " & _
                  "#WorkingData.TransmissionCostLTD = #WorkingLTDData.TransmissionCost, " & _
                  "#WorkingData.TransmissionQtyLTD = #WorkingLTDData.TransmissionQty, " & _
                  "#WorkingData.DifferentialCostLTD = #WorkingLTDData.DifferentialCost, " & _
                  "#WorkingData.DifferentialQtyLTD = #WorkingLTDData.DifferentialQty, " & _
                  "#WorkingData.HydraulicCostLTD = #WorkingLTDData.HydraulicCost, " & _
                  "#WorkingData.HydraulicQtyLTD = #WorkingLTDData.HydraulicQty, " & _
                  "#WorkingData.OtherFluidCostLTD = #WorkingLTDData.OtherFluidCost, " & _
                  "#WorkingData.OtherFluidQtyLTD = #WorkingLTDData.OtherFluidQty, " & _
                  "#WorkingData.MilesLTD = #WorkingLTDData.Miles, " & _
                  "#WorkingData.HoursLTD = #WorkingLTDData.Hours, " & _
                  "#WorkingData.OtherLTD = #WorkingLTDData.Other, " & _
                  "#WorkingData.DownMinutesLTD = #WorkingLTDData.DownMinutes, " & _
                  "#WorkingData.RevenueLTD = #WorkingLTDData.Revenue " & _
                  "From #WorkingLTDData Where #WorkingLTDData.UnitID =  #WorkingData.UnitID; "

        ' After this statement, #WorkingData holds month, year and life values, which is why the
        ' final select has to come after all three updates.
        SQLFrom = SQLFrom & SQLJoin

        'Final pass to create a full working table only containing required collumns.      
        SQLJoin = "SELECT SystemCode, UnitID, UnitCode, Active, VINNumber, ModelYear, ModelCode, LastOdometer, " & _
                  "LastHourMeter, LastOtherMeter, LastFuelMeter, LocationCode, CustomerCode, DepartmentCode, " & _
                  "UnitStatusCode, PartCostMTD, LaborCostMTD, OtherCostMTD, AccountingCostMTD, OilCostMTD, OilQtyMTD, " & _
                  "FuelCostMTD, FuelQtyMTD, TransmissionCostMTD, TransmissionQtyMTD, DifferentialCostMTD, " & _
                  "DifferentialQtyMTD, HydraulicCostMTD, HydraulicQtyMTD, OtherFluidCostMTD, OtherFluidQtyMTD, " & _
                  "MilesMTD, HoursMTD, OtherMTD, DownMinutesMTD, RevenueMTD, PartCostYTD, LaborCostYTD, OtherCostYTD, " & _
                  "AccountingCostYTD, OilCostYTD, OilQtyYTD, FuelCostYTD, FuelQtyYTD, TransmissionCostYTD, " & _
                  "TransmissionQtyYTD, DifferentialCostYTD, DifferentialQtyYTD, HydraulicCostYTD, HydraulicQtyYTD, " & _
                  "OtherFluidCostYTD, OtherFluidQtyYTD, MilesYTD, HoursYTD, OtherYTD, DownMinutesYTD, RevenueYTD, " & _
                  "PartCostLTD, LaborCostLTD, OtherCostLTD, AccountingCostLTD, OilCostLTD, OilQtyLTD, FuelCostLTD, " & _
                  "FuelQtyLTD, TransmissionCostLTD, TransmissionQtyLTD, DifferentialCostLTD, DifferentialQtyLTD, " & _
                  "HydraulicCostLTD, HydraulicQtyLTD, OtherFluidCostLTD, OtherFluidQtyLTD, MilesLTD, HoursLTD, " & _
                  "OtherLTD, DownMinutesLTD, RevenueLTD, " & _
                  " PartCostMTD + LaborCostMTD + OtherCostMTD AS MaintenanceCostMTD, " & _
                  "PartCostYTD + LaborCostYTD + OtherCostYTD AS MaintenanceCostYTD, " & _
                  "PartCostLTD + LaborCostLTD + OtherCostLTD AS MaintenanceCostLTD, " & _
                  "AccountingCostMTD + OilCostMTD + FuelCostMTD + TransmissionCostMTD + DifferentialCostMTD + " & _
                  "HydraulicCostMTD + OtherFluidCostMTD AS TotalOtherCostMTD, " & _
                  "AccountingCostYTD + OilCostYTD + FuelCostYTD + TransmissionCostYTD + DifferentialCostYTD + " & _
                  "HydraulicCostYTD + OtherFluidCostYTD AS TotalOtherCostYTD, " & _
                  "AccountingCostLTD + OilCostLTD + FuelCostLTD + TransmissionCostLTD + DifferentialCostLTD + " & _
                  "HydraulicCostLTD + OtherFluidCostLTD AS TotalOtherCostLTD, " & _
                  "PartCostMTD + LaborCostMTD + OtherCostMTD + AccountingCostMTD + OilCostMTD + FuelCostMTD + " & _
                  "TransmissionCostMTD + DifferentialCostMTD + HydraulicCostMTD + OtherFluidCostMTD AS TotalCostMTD, " & _
                  "PartCostYTD + LaborCostYTD + OtherCostYTD + AccountingCostYTD + OilCostYTD + FuelCostYTD + " & _
                  "TransmissionCostYTD + DifferentialCostYTD + HydraulicCostYTD + OtherFluidCostYTD AS TotalCostYTD, " & _
                  "PartCostLTD + LaborCostLTD + OtherCostLTD + AccountingCostLTD + OilCostLTD + FuelCostLTD + " & _
                  "TransmissionCostLTD + DifferentialCostLTD + HydraulicCostLTD + OtherFluidCostLTD AS TotalCostLTD " & _
                  "FROM #WorkingData  "

        ' The final select derives three totals for each period. MaintenanceCost adds part, labor
        ' and other cost; TotalOtherCost adds accounting, oil, fuel, transmission, differential,
        ' hydraulic and other fluid cost; TotalCost adds all ten. For example, part 100, labor 50,
        ' other 10, fuel 200 and accounting 5 give maintenance 160, total other 205 and total cost
        ' 365. Quantities, meters, down minutes and revenue are in no total.
        Select Case Me.SortOrder
            Case sortCustomerCode
                SQLJoin = SQLJoin & " Order BY CustomerCode, UnitCode; "

            Case sortDepartmentCode
                SQLJoin = SQLJoin & " Order BY DepartmentCode, UnitCode; "

            Case sortLocationCode
                SQLJoin = SQLJoin & " Order BY LocationCode, UnitCode; "

            Case sortModelCode
                SQLJoin = SQLJoin & " Order BY ModelCode, UnitCode; "

            ' Unit ID and any sort not listed order by UnitCode alone; the other cases put their
            ' sort code first and UnitCode second.
            Case Else
                SQLJoin = SQLJoin & " Order BY UnitCode; "
        End Select

        'Clean up the temp tables.
        SQLJoin = SQLJoin & "Drop Table #WorkingData;"
        ' The drops follow the final select in the same batch. That select is the only statement
        ' in the batch that returns rows, since SELECT INTO and UPDATE return none. Each temporary
        ' table is removed after the select has read it.
        SQLJoin = SQLJoin & "Drop Table #WorkingYTDData;"
        SQLJoin = SQLJoin & "Drop Table #WorkingLTDData;"

        SQLFrom = SQLFrom & SQLJoin
        ' SQLCommand receives the whole batch as text, in the order the statements were appended.
        Me.SQLCommand = SQLFrom

        ' The filter text shows only where the month and year ranges start, not the company or
        ' code ranges; the month start comes from FirstDate and the year start from LastDate.
        Me.ReportFilterText = "CURRENT MONTH BEGINNING:  " & SQLMonthBeg.ToShortDateString & "  -  CURRENT YEAR BEGINNING:  " & _
                            SQLYTDBeg.ToShortDateString

    End Sub

End Class
