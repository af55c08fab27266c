' Keeps the current placement of each tracked unit (its location type and the customer, job,
' location, vendor or other ID it is linked to) and loads those rows, with their code and meter
' values, through a joined select. It also prices the time that has passed since each placement
' started. InitializeClass sets up the sort and search choices, reads the billing rules for the
' current SystemID and prepares the history and statistics commands, so it must run before
' anything else. GetCurrentRow copies the loaded row into the public fld fields and calls
' CalculateTime, which turns those fields and the billing rules into hour, day, week and month
' counts and costs. CreateRevenueRecord and CreateAllRevenueRecords open one transaction and call
' DoRevenueRecord, which writes the finished period to TrackerHistoryTable, adds on-rent revenue
' to the unit's monthly statistics row, then rewrites the fld fields to start the next period and
' saves them.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared


''' <summary>
''' Table class for TrackerMasterTable built on clsTableStandard. The overrides supply the schema,
''' the select and update SQL, and the copying between data row and fields that the base class
''' calls. The public methods add time pricing and period closing.
''' </summary>
Public Class clsTrackerMasterTable
    Inherits clsTableStandard
    ''' <summary>
    ''' Each sort constant is both a choice in colSortOrders and a Case label in
    ''' CreateSelectCommand, where it picks the column that the criteria filter and the ORDER BY. A
    ''' new value must be added in both places, with the same spelling.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortLocationType As String = "LOCATION TYPE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortCustomerCode As String = "CUSTOMER CODE"
    Public Const sortJobCode As String = "JOB CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortOtherCode As String = "OTHER CODE"
    ''' <summary>
    ''' These are built once by CreateInsertHistoryCommand and CreateStatsCommand during
    ''' InitializeClass, so their parameters exist before DoRevenueRecord fills in values and
    ''' attaches the open transaction on each call.
    ''' </summary>
    Private cmdInsertHistory As New SqlCommand
    Private cmdInsertStats As New SqlCommand
    Private cmdUpdateStats As New SqlCommand
    ''' <summary>
    ''' Unlike the other three, its CommandText is rebuilt on every DoRevenueRecord call with the
    ''' unit, month and system written in as literals, and its connection and timeout are set there
    ''' too.
    ''' </summary>
    Private cmdSelectStats As New SqlCommand

    ''' <summary>
    ''' The public fld fields hold the current row in memory: GetCurrentRow fills them from
    ''' drCurrentRow, SaveCurrentRow writes them back, and CalculateTime and DoRevenueRecord read
    ''' and change them between those two steps.
    ''' </summary>
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_ActiveUnit As Boolean = True
    ''' <summary>
    ''' The location type decides which of the five ID links below is meaningful: DoRevenueRecord
    ''' and CreateAllRevenueRecords branch on CUSTOMER, GARAGE, JOB, MAINTENANCE, OTHER and OUTSIDE
    ''' MAINTENANCE.
    ''' </summary>
    Public fldStrLocationType As String = Space(0)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldIntCustomerID As Integer = 0
    Public fldStrCustomerCode As String = Space(0)
    Public fldIntJobID As Integer = 0
    Public fldStrJobCode As String = Space(0)
    Public fldIntVendorID As Integer = 0
    Public fldStrVendorCode As String = Space(0)
    Public fldIntOtherID As Integer = 0
    Public fldStrOtherCode As String = Space(0)
    ''' <summary>
    ''' Decides whether DoRevenueRecord posts the period's net cost to the monthly statistics;
    ''' DoRevenueRecord sets it again for each new location type.
    ''' </summary>
    Public fldB_OnRent As Boolean = True
    Public fldStrComments As String = Space(0)
    ''' <summary>
    ''' Origin of the running period: CalculateTime measures the elapsed time from here, and
    ''' DoRevenueRecord moves it to the stop time when it starts the next period.
    ''' </summary>
    Public fldD_StartDateTime As Date = Nothing
    Public fldSngStartOdometer As Single = 0
    Public fldSngStartHourMeter As Single = 0
    Public fldSngStartOtherMeter As Single = 0
    ''' <summary>
    ''' Per-unit prices that CalculateTime multiplies by the matching counts; the update command
    ''' stores them with two decimal places.
    ''' </summary>
    Public fldSngHourlyRate As Single = 0
    Public fldSngDailyRate As Single = 0
    Public fldSngWeeklyRate As Single = 0
    Public fldSngMonthlyRate As Single = 0
    ''' <summary>
    ''' Applied by CalculateTime as a plain multiplier of the total, so 0.1 takes 10% off; the
    ''' update command keeps four decimal places for it.
    ''' </summary>
    Public fldSngDiscountPercent As Single = 0
    ''' <summary>
    ''' Counts produced by CalculateTime. SaveCurrentRow stores them as TotalHours, TotalDays,
    ''' TotalWeeks and TotalMonths, and DoRevenueRecord copies them into the history row.
    ''' </summary>
    Public fldIntHours As Integer = 0
    Public fldIntDays As Integer = 0
    Public fldIntWeeks As Integer = 0
    Public fldIntMonths As Integer = 0
    ''' <summary>
    ''' Costs derived by CalculateTime; fldSngNetCost, the total less the discount, is the amount
    ''' DoRevenueRecord adds to the monthly revenue.
    ''' </summary>
    Public fldSngHourlyCost As Single = 0
    Public fldSngDailyCost As Single = 0
    Public fldSngWeeklyCost As Single = 0
    Public fldSngMonthlyCost As Single = 0
    Public fldSngTotalCost As Single = 0
    Public fldSngDiscountCost As Single = 0
    Public fldSngNetCost As Single = 0
    ''' <summary>
    ''' Latest meter readings, taken from UnitMasterTable through the join. SaveCurrentRow never
    ''' writes them back; CreateAllRevenueRecords uses them as the stop readings.
    ''' </summary>
    Public fldSngLastOdometer As Single = 0
    Public fldSngLastHourMeter As Single = 0
    Public fldSngLastOtherMeter As Single = 0

    ''' <summary>
    ''' Billing rules for the current system, loaded by InitializeControlVariables. If
    ''' SystemControlTable has no row, these defaults stay in place: weekends are billed and every
    ''' roll-up threshold is zero.
    ''' </summary>
    Private bBillOnSaturday As Boolean = True
    Private bBillOnSunday As Boolean = True
    ''' <summary>
    ''' CalculateTime measures hours from this time when it is nearer to dNow than the running start
    ''' date is.
    ''' </summary>
    Private tStartTime As Date = Nothing
    Private tStopTime As Date = Nothing
    ''' <summary>
    ''' Roll-up thresholds used by CalculateTime: this many hours count as a day, days as a week,
    ''' weeks as a month. A zero turns that roll-up off.
    ''' </summary>
    Private intHoursForDailyRate As Short = 0
    Private intDaysForWeeklyRate As Short = 0
    Private intWeeksForMonthlyRate As Short = 0


    '***public variables for historical purposes nameley Revenue

    Public fldDStopDateTime As Date = Nothing
    ''' <summary>
    ''' Together with fldDStopDateTime, these stop readings must be set before a period is closed.
    ''' DoRevenueRecord writes them to history and then copies them into the start readings of the
    ''' next period.
    ''' </summary>
    Public fldSngStopOdometer As Single = 0
    Public fldsngStopHourMeter As Single = 0
    Public fldSngStopOtherMeter As Single = 0
    ''' <summary>
    ''' Where the unit moves when its period closes: DoRevenueRecord stores this ID in the link that
    ''' matches fldStrNewLocationType and sets the other links to 1.
    ''' </summary>
    Public fldIntNewSelectedID As Integer = 0
    Public fldStrNewLocationType As String = Space(0)
    ''' <summary>
    ''' Defines the local DataTable schema. The table name set here must match the MappingName that
    ''' SetDataGrid gives its table style, or the grid columns will not bind.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("UnitID", System.Type.GetType("System.Int32"))
            .Add("UnitCode", System.Type.GetType("System.String"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("LocationType", System.Type.GetType("System.String"))
            .Add("LocationID", System.Type.GetType("System.Int32"))
            .Add("LocationCode", System.Type.GetType("System.String"))
            .Add("CustomerID", System.Type.GetType("System.Int32"))
            .Add("CustomerCode", System.Type.GetType("System.String"))
            .Add("JobID", System.Type.GetType("System.Int32"))
            .Add("JobCode", System.Type.GetType("System.String"))
            .Add("VendorID", System.Type.GetType("System.Int32"))
            .Add("VendorCode", System.Type.GetType("System.String"))
            .Add("OtherID", System.Type.GetType("System.Int32"))
            .Add("OtherCode", System.Type.GetType("System.String"))
            .Add("StartDateTime", System.Type.GetType("System.DateTime"))
            .Add("StartOdometer", System.Type.GetType("System.Double"))
            .Add("StartHourMeter", System.Type.GetType("System.Double"))
            .Add("StartOtherMeter", System.Type.GetType("System.Double"))
            .Add("HourlyRate", System.Type.GetType("System.Double"))
            .Add("WeeklyRate", System.Type.GetType("System.Double"))
            .Add("DailyRate", System.Type.GetType("System.Double"))
            .Add("MonthlyRate", System.Type.GetType("System.Double"))
            .Add("DiscountPercent", System.Type.GetType("System.Double"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With
        ' The name must also match the table used elsewhere in this class, such as the grid style,
        ' so it is fixed here rather than taken from TableName.
        dtMaster.TableName = "TrackerMasterTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub
    ''' <summary>
    ''' Shared SELECT used both for browsing and after an update. Because every join is INNER, a
    ''' tracker row appears only if each code table holds a row with the referenced ID, including
    ''' the value 1 that DoRevenueRecord gives unused links. TOP limits the result to intMaxRecords
    ''' rows. The text ends with a space so callers can append WHERE and ORDER BY directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString & " TrackerMasterTable.SystemID, " & _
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
            "TrackerMasterTable.DiscountPercent, " & _
            "TrackerMasterTable.TotalHours, " & _
            "TrackerMasterTable.TotalDays, " & _
            "TrackerMasterTable.TotalWeeks, " & _
            "TrackerMasterTable.TotalMonths, " & _
            "UnitMasterTable.UnitCode, " & _
            "UnitMasterTable.Active, " & _
            "UnitMasterTable.LastOdometer, " & _
            "UnitMasterTable.LastHourMeter, " & _
            "UnitMasterTable.LastOtherMeter, " & _
            "LocationCodeTable.LocationCode, " & _
            "CustomerCodeTable.CustomerCode, " & _
            "JobCodeTable.JobCode, " & _
            "VendorCodeTable.VendorCode, " & _
            "TrackerOtherCodeTable.TrackerOtherCode " & _
            "FROM TrackerMasterTable " & _
            "INNER JOIN LocationCodeTable ON TrackerMasterTable.LocationID = LocationCodeTable.LocationID " & _
            "INNER JOIN JobCodeTable ON TrackerMasterTable.JobID = JobCodeTable.JobID " & _
            "INNER JOIN CustomerCodeTable ON TrackerMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
            "INNER JOIN VendorCodeTable ON TrackerMasterTable.VendorID = VendorCodeTable.VendorID " & _
            "INNER JOIN TrackerOtherCodeTable ON TrackerMasterTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID " & _
            "INNER JOIN UnitMasterTable ON TrackerMasterTable.UnitID = UnitMasterTable.UnitID "
    End Function
    Protected Overrides Sub CreateDeleteCommand()
    End Sub
    Protected Overrides Sub CreateInsertCommand()
    End Sub
    ''' <summary>
    ''' Builds the browse query from SystemID, the chosen sort order, the search type and the
    ''' criteria, and stores it in cmdSQLSelect for the base class to run.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String
        Dim strOrderBy As String

        strWhere = Space(0)
        strOrderBy = Space(0)

        Dim sDateFrom As Date = "01/01/1980"
        ' Each single quote in the criteria is doubled so the text can sit inside a quoted SQL
        ' literal; O'Neil becomes O''Neil.
        Dim strCriteria As String = Replace(Criteria, "'", "''")


        ' The system condition always comes first, so each condition added later can start with
        ' "And".
        strWhere = strWhere & " WHERE (TrackerMasterTable.SystemID = " & SystemID & ") "


        ' The sort order picks both the column to filter and the ORDER BY; every choice after unit
        ' ID sorts by unit code second, so units are grouped under each code.
        Select Case strSortOrder
            Case Is = sortUnitID
                ' Empty criteria adds no filter, so only the system condition and the ordering
                ' apply.
                If Criteria <> Space(0) Then
                    ' FIND FIRST uses >=, which returns rows from the criteria onward in sort
                    ' order; for example "T10" returns T10, T11 and U01. EXACT needs an exact
                    ' match, and any other search type, such as CONTAINS, wraps the text in %
                    ' wildcards.
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = strWhere & "And UnitMasterTable.UnitCode  >= '" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = strWhere & "And UnitMasterTable.UnitCode  = '" & strCriteria & "' "
                    Else
                        strWhere = strWhere & "And UnitMasterTable.UnitCode Like '%" & strCriteria & "%' "
                    End If
                End If

                ' For unit ID the unit code alone sets the order.
                strOrderBy = "UnitMasterTable.UnitCode"

            Case Is = sortCustomerCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = strWhere & "And CustomerCodeTable.CustomerCode  >= '" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = strWhere & "And CustomerCodeTable.CustomerCode  = '" & strCriteria & "' "
                    Else

                        strWhere = strWhere & "And CustomerCodeTable.CustomerCode Like '%" & strCriteria & "%' "
                    End If
                End If
                strOrderBy = "CustomerCodeTable.CustomerCode, UnitMasterTable.UnitCode"

            Case Is = sortJobCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = strWhere & "And JobCodeTable.JobCode  >= '" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = strWhere & "And JobCodeTable.JobCode  = '" & strCriteria & "' "
                    Else

                        strWhere = strWhere & "And JobCodeTable.JobCode Like '%" & strCriteria & "%' "
                    End If
                End If
                strOrderBy = "JobCodeTable.JobCode, UnitMasterTable.UnitCode"
            Case Is = sortLocationCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = strWhere & "And LocationCodeTable.LocationCode  >= '" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = strWhere & "And LocationCodeTable.LocationCode  = '" & strCriteria & "' "
                    Else

                        strWhere = strWhere & "And LocationCodeTable.LocationCode Like '%" & strCriteria & "%' "
                    End If
                End If
                strOrderBy = "LocationCodeTable.LocationCode, UnitMasterTable.UnitCode"
            Case Is = sortVendorCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = strWhere & "And VendorCodeTable.VendorCode  >= '" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = strWhere & "And VendorCodeTable.VendorCode  = '" & strCriteria & "' "
                    Else
                        strWhere = strWhere & "And VendorCodeTable.VendorCode Like '%" & strCriteria & "%' "
                    End If
                End If
                strOrderBy = "VendorCodeTable.VendorCode, UnitMasterTable.UnitCode"
            Case Is = sortOtherCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = strWhere & "And TrackerOtherCodeTable.TrackerOtherCode  >= '" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = strWhere & "And TrackerOtherCodeTable.TrackerOtherCode  = '" & strCriteria & "' "
                    Else

                        strWhere = strWhere & "And TrackerOtherCodeTable.TrackerOtherCode Like '%" & strCriteria & "%' "
                    End If
                End If
                strOrderBy = "TrackerOtherCodeTable.TrackerOtherCode, UnitMasterTable.UnitCode"
            Case Is = sortLocationType
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = strWhere & "And TrackerMasterTable.LocationType  >= '" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = strWhere & "And TrackerMasterTable.LocationType  = '" & strCriteria & "' "
                    Else
                        strWhere = strWhere & "And TrackerMasterTable.LocationType Like '%" & strCriteria & "%' "
                    End If
                End If
                strOrderBy = "TrackerMasterTable.LocationType, UnitMasterTable.UnitCode"
        End Select

        ' Joins the shared select, the WHERE clause and the ORDER BY into one statement ended with
        ' a semicolon.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"
    End Sub
    ''' <summary>
    ''' Builds the update used when changed rows are saved. Each parameter names its DataTable
    ''' source column, so the adapter fills it from the row: the Current version feeds SET and the
    ''' Original version feeds WHERE.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@LocationType", System.Data.SqlDbType.VarChar, 30, "LocationType"))
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@LocationID", System.Data.SqlDbType.Int, 4, "LocationID"))
            .Add(New System.Data.SqlClient.SqlParameter("@CustomerID", System.Data.SqlDbType.Int, 4, "CustomerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@JobID", System.Data.SqlDbType.Int, 4, "JobID"))
            .Add(New System.Data.SqlClient.SqlParameter("@VendorID", System.Data.SqlDbType.Int, 4, "VendorID"))
            .Add(New System.Data.SqlClient.SqlParameter("@TrackerOtherID", System.Data.SqlDbType.Int, 4, "TrackerOtherID"))
            .Add(New System.Data.SqlClient.SqlParameter("@OnRent", System.Data.SqlDbType.Bit, 1, "OnRent"))
            .Add(New System.Data.SqlClient.SqlParameter("@Comments", System.Data.SqlDbType.VarChar, 80, "Comments"))
            .Add(New System.Data.SqlClient.SqlParameter("@StartDateTime", System.Data.SqlDbType.DateTime, 8, "StartDateTime"))
            ' Meter values use precision 18 and scale 1, so one decimal place is kept; rates
            ' further down keep two places.
            .Add(New System.Data.SqlClient.SqlParameter("@StartOdometer", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOdometer", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@StartHourMeter", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartHourMeter", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@StartOtherMeter", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOtherMeter", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@HourlyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "HourlyRate", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@DailyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "DailyRate", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@WeeklyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "WeeklyRate", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@MonthlyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "MonthlyRate", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@TotalHours", System.Data.SqlDbType.Int, 4, "TotalHours"))
            .Add(New System.Data.SqlClient.SqlParameter("@TotalDays", System.Data.SqlDbType.Int, 4, "TotalDays"))
            .Add(New System.Data.SqlClient.SqlParameter("@TotalWeeks", System.Data.SqlDbType.Int, 4, "TotalWeeks"))
            .Add(New System.Data.SqlClient.SqlParameter("@TotalMonths", System.Data.SqlDbType.Int, 4, "TotalMonths"))
            .Add(New System.Data.SqlClient.SqlParameter("@DiscountPercent", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "DiscountPercent", System.Data.DataRowVersion.Current, Nothing))
            ' The Original_ parameters hold the values as they were loaded, so the WHERE below
            ' matches only a row that nobody has changed since then.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Comments", System.Data.SqlDbType.VarChar, 80, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comments", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CustomerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DailyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "DailyRate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DiscountPercent", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "DiscountPercent", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HourlyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "HourlyRate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_JobID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "JobID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LocationID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LocationType", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationType", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_MonthlyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "MonthlyRate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OnRent", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OnRent", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_StartDateTime", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartDateTime", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_StartHourMeter", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartHourMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_StartOdometer", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOdometer", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_StartOtherMeter", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOtherMeter", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TrackerOtherID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TrackerOtherID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_VendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WeeklyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "WeeklyRate", System.Data.DataRowVersion.Original, Nothing))


            .Add(New System.Data.SqlClient.SqlParameter("@Original_TotalHours", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TotalDays", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalDays", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TotalWeeks", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalWeeks", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TotalMonths", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalMonths", System.Data.DataRowVersion.Original, Nothing))

        End With
        ' UnitID is in WHERE but not in SET, so an update never moves a row to another unit.
        ' StartDateTime is the only column whose comparison also matches when both sides are NULL.
        ' The SELECT that follows re-reads the row by UnitID, so the adapter gets the joined code
        ' columns back.
        cmdSQLUpdate.CommandText = "UPDATE TrackerMasterTable SET " & _
            "LocationType = @LocationType, SystemID = @SystemID, " & _
            "LocationID = @LocationID, " & _
            "CustomerID = @CustomerID, JobID = @JobID, VendorID = @VendorID, " & _
            "TrackerOtherID = @TrackerOtherID, " & _
            "OnRent = @OnRent, Comments = @Comments, " & _
            "StartDateTime = @StartDateTime, StartOdometer = @StartOdometer, " & _
            "StartHourMeter = @StartHourMeter, " & _
            "StartOtherMeter = @StartOtherMeter, HourlyRate = @HourlyRate, " & _
            "DailyRate = @DailyRate, WeeklyRate = @WeeklyRate, " & _
            "MonthlyRate = @MonthlyRate, " & _
            "TotalHours = @TotalHours, " & _
            "TotalDays = @TotalDays, " & _
            "TotalWeeks = @TotalWeeks, " & _
            "TotalMonths = @TotalMonths, " & _
            "DiscountPercent = @DiscountPercent " & _
            "WHERE (SystemID = @Original_SystemID) AND " & _
            "(UnitID = @Original_UnitID) AND " & _
            "(Comments = @Original_Comments) AND " & _
            "(CustomerID = @Original_CustomerID) AND " & _
            "(DailyRate = @Original_DailyRate) AND " & _
            "(DiscountPercent = @Original_DiscountPercent) AND " & _
            "(HourlyRate = @Original_HourlyRate) AND " & _
            "(JobID = @Original_JobID) AND " & _
            "(LocationID = @Original_LocationID) AND " & _
            "(LocationType = @Original_LocationType) AND " & _
            "(MonthlyRate = @Original_MonthlyRate) AND " & _
            "(OnRent = @Original_OnRent) AND " & _
            "(StartDateTime = @Original_StartDateTime OR " & _
            "@Original_StartDateTime IS NULL AND StartDateTime IS NULL) AND " & _
            "(StartHourMeter = @Original_StartHourMeter) AND " & _
            "(StartOdometer = @Original_StartOdometer) AND " & _
            "(StartOtherMeter = @Original_StartOtherMeter) AND " & _
            "(TrackerOtherID = @Original_TrackerOtherID) AND " & _
            "(VendorID = @Original_VendorID) AND " & _
            "(TotalHours = @Original_TotalHours) AND " & _
            "(TotalDays = @Original_TotalDays) AND " & _
            "(TotalWeeks = @Original_TotalWeeks) AND " & _
            "(TotalMonths = @Original_TotalMonths) AND " & _
            "(WeeklyRate = @Original_WeeklyRate); " & _
             GetBasicSelectCommand() & " WHERE (TrackerMasterTable.UnitID = @Original_UnitID)"
    End Sub
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub
    Protected Overrides Sub GetCurrentRow()
        'common method of moving data from a data row
        'to memory -- it is called from movefirstrec(), and movelastrec()
        ' as well as the search functions.

        Dim bDRIsNull As Boolean

        ' Any one of the three tests below is enough to treat the row as empty and reset the
        ' fields.
        bDRIsNull = False     'the default is that there is something in the record

        'check for a null data row. This will indicate whether we
        'have a legitimate data row, or are simply dealing with an
        'empty table
        If IsNothing(drCurrentRow) Then
            bDRIsNull = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bDRIsNull = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            ' Column index 1 is UnitCode in the order CreateTable defines, so a row without a unit
            ' code counts as empty.
            bDRIsNull = True
        End If

        'Now -- move the data from the data row to the
        ' client side variables

        If Not bDRIsNull Then
            'The row isn't null, so this is a bona-fide
            'client side variables
            fldIntUnitID = drCurrentRow.Item("UnitID")
            ' Option Strict Off lets these boxed values convert to the field types without casts;
            ' they must not be DBNull, since only column 1 is tested above.
            fldStrUnitCode = drCurrentRow.Item("UnitCode")
            fldStrLocationType = drCurrentRow.Item("LocationType")
            fldIntLocationID = drCurrentRow.Item("LocationID")
            fldStrLocationCode = drCurrentRow.Item("LocationCode")
            fldIntCustomerID = drCurrentRow.Item("CustomerID")
            fldStrCustomerCode = drCurrentRow.Item("CustomerCode")
            fldIntJobID = drCurrentRow.Item("JobID")
            fldStrJobCode = drCurrentRow.Item("JobCode")
            fldIntVendorID = drCurrentRow.Item("VendorID")
            fldStrVendorCode = drCurrentRow.Item("VendorCode")
            fldIntOtherID = drCurrentRow.Item("TrackerOtherID")
            fldStrOtherCode = drCurrentRow.Item("TrackerOtherCode")
            fldB_OnRent = drCurrentRow.Item("OnRent")
            fldStrComments = drCurrentRow.Item("Comments")

            fldD_StartDateTime = drCurrentRow.Item("StartDateTime")
            fldSngStartOdometer = drCurrentRow.Item("StartOdometer")
            fldSngStartHourMeter = drCurrentRow.Item("StartHourMeter")
            fldSngStartOtherMeter = drCurrentRow.Item("StartOtherMeter")
            fldSngHourlyRate = drCurrentRow.Item("HourlyRate")
            fldSngDailyRate = drCurrentRow.Item("DailyRate")
            fldSngWeeklyRate = drCurrentRow.Item("WeeklyRate")
            fldSngMonthlyRate = drCurrentRow.Item("MonthlyRate")
            fldSngDiscountPercent = drCurrentRow.Item("DiscountPercent")

            ' The last meter readings come from the UnitMasterTable join; CreateAllRevenueRecords
            ' later uses them as stop readings.
            fldSngLastHourMeter = drCurrentRow.Item("LastHourMeter")
            fldSngLastOdometer = drCurrentRow.Item("LastOdometer")
            fldSngLastOtherMeter = drCurrentRow.Item("LastOtherMeter")

        Else
            'we do have a Null data row; initialize the 
            ' client-side variables
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldStrLocationType = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntCustomerID = 0
            fldStrCustomerCode = Space(0)
            fldIntJobID = 0
            fldStrJobCode = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldIntOtherID = 0
            fldStrOtherCode = Space(0)
            fldB_OnRent = False
            fldStrComments = Space(0)
            ' An empty row starts at midnight today, so the CalculateTime call below measures only
            ' the time since then.
            fldD_StartDateTime = Today
            fldSngStartOdometer = 0
            fldSngStartHourMeter = 0
            fldSngStartOtherMeter = 0
            fldSngHourlyRate = 0
            fldSngDailyRate = 0
            fldSngWeeklyRate = 0
            fldSngMonthlyRate = 0
            fldSngDiscountPercent = 0
            fldSngLastHourMeter = 0
            fldSngLastOdometer = 0
            fldSngLastOtherMeter = 0
        End If
        ' Recomputes the counts and costs up to the current moment each time a row is loaded, so
        ' the fields always show the running charge, and SaveCurrentRow has fresh totals to store.
        Me.CalculateTime(Date.Now)
    End Sub
    ''' <summary>
    ''' Writes only the columns that the update command sets, plus UnitID and UnitCode. The code
    ''' strings other than UnitCode and the last meter readings are never written back.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        'takes the client side variables associated
        ' with the detail table and saves them to 
        ' a data row in the data table
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("UnitID") = fldIntUnitID
        drCurrentRow.Item("UnitCode") = fldStrUnitCode
        drCurrentRow.Item("LocationType") = fldStrLocationType
        drCurrentRow.Item("LocationID") = fldIntLocationID
        drCurrentRow.Item("CustomerID") = fldIntCustomerID
        drCurrentRow.Item("JobID") = fldIntJobID
        drCurrentRow.Item("VendorID") = fldIntVendorID
        drCurrentRow.Item("TrackerOtherID") = fldIntOtherID
        drCurrentRow.Item("OnRent") = fldB_OnRent
        drCurrentRow.Item("Comments") = fldStrComments
        drCurrentRow.Item("StartDateTime") = fldD_StartDateTime
        drCurrentRow.Item("StartOdometer") = fldSngStartOdometer
        drCurrentRow.Item("StartHourMeter") = fldSngStartHourMeter
        drCurrentRow.Item("StartOtherMeter") = fldSngStartOtherMeter
        drCurrentRow.Item("HourlyRate") = fldSngHourlyRate
        drCurrentRow.Item("DailyRate") = fldSngDailyRate
        drCurrentRow.Item("WeeklyRate") = fldSngWeeklyRate
        drCurrentRow.Item("MonthlyRate") = fldSngMonthlyRate
        drCurrentRow.Item("DiscountPercent") = fldSngDiscountPercent

        ' These totals are not recalculated here; they hold whatever the most recent CalculateTime
        ' call left in the fields.
        drCurrentRow.Item("TotalHours") = fldIntHours
        drCurrentRow.Item("TotalDays") = fldIntDays
        drCurrentRow.Item("TotalWeeks") = fldIntWeeks
        drCurrentRow.Item("TotalMonths") = fldIntMonths

    End Sub
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub
    ''' <summary>
    ''' The Get body is empty, so the property returns Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String

        Get
        End Get
    End Property
    ''' <summary>
    ''' The order matters here. The sort, filter and search values and their defaults are set before
    ''' InitializeDataTable. InitializeControlVariables needs SystemID and cnLocal to be ready. The
    ''' two command builders bind SQLConnection as it is at this moment.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        'set up class level information things.
        ' Fill the collection of search options
        ' and sort orders
        TableName = "TrackerMasterTable"

        ' NO FILTER is the only filter; CreateAllRevenueRecords selects it by name.
        With colFilters
            .Add("NO FILTER")
        End With
        With colSortOrders
            ' Every value added here must match a Case in CreateSelectCommand, or no WHERE or
            ' ORDER BY is built for it.
            .Add(sortUnitID)
            .Add(sortLocationType)
            .Add(sortCustomerCode)
            .Add(sortJobCode)
            .Add(sortLocationCode)
            .Add(sortVendorCode)
            .Add(sortOtherCode)

        End With
        ' The default sort is by unit code.
        SortOrder = sortUnitID

        ' colSearches
        With colSearches
            ' CreateSelectCommand compares these strings literally: FIND FIRST and EXACT have
            ' their own branches, and CONTAINS falls to the wildcard branch.
            .Add("FIND FIRST")
            .Add("EXACT")
            .Add("CONTAINS")

        End With
        ' The default search is FIND FIRST, so typed criteria start a range at that code.
        TypeSearch = "FIND FIRST"
        ' The data table and control settings come before the two command builders, which need no
        ' row data.
        Call InitializeDataTable()
        Call InitializeControlVariables()
        Call CreateInsertHistoryCommand()
        Call CreateStatsCommand()

    End Sub
    ''' <summary>
    ''' Adds read-only browse columns to the grid's first table style and maps that style to
    ''' TrackerMasterTable. Each MappingName must match a column in the loaded data, such as
    ''' TrackerOtherCode, OnRent or Comments.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim dgTableStyle As New DataGridTableStyle
        Dim strTable As String = FieldName

        ' The style taken here is the grid's first existing one; the new instance created above is
        ' replaced by it.
        dgTableStyle = dg.TableStyles.Item(0)

        Dim TextColumn As New DataGridTextBoxColumn
        Dim OnRentColumn As DataGridBoolColumn

        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            ' Every text column is disabled and read-only, so the grid is for browsing and changes
            ' go through the fld fields.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)
        TextColumn = New DataGridTextBoxColumn


        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationType"
            .HeaderText = "Location Type"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)
        TextColumn = New DataGridTextBoxColumn

        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)
        TextColumn = New DataGridTextBoxColumn

        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerCode"
            .HeaderText = "Customer"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)
        TextColumn = New DataGridTextBoxColumn

        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "JobCode"
            .HeaderText = "Job"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)
        TextColumn = New DataGridTextBoxColumn

        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "Vendor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)
        TextColumn = New DataGridTextBoxColumn

        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TrackerOtherCode"
            .HeaderText = "Other"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)

        ' OnRent is shown as a check box instead of text.
        OnRentColumn = New DataGridBoolColumn
        With OnRentColumn
            .MappingName = "OnRent"
            .HeaderText = "ON RENT"
            .ReadOnly = True
            .Width = 60
        End With
        dgTableStyle.GridColumnStyles.Add(OnRentColumn)

        TextColumn = New DataGridTextBoxColumn
        With TextColumn
            ' Format "G" shows both the date and the time of the start.
            .Format = "G"
            .FormatInfo = Nothing
            .MappingName = "StartDateTime"
            .HeaderText = "Start"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)

        TextColumn = New DataGridTextBoxColumn
        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comments"
            .HeaderText = "Comments"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(TextColumn)
        ' The mapping name must equal the DataTable name set in CreateTable for these column
        ' styles to apply.
        dgTableStyle.MappingName = "TrackerMasterTable"
        dg.TableStyles.Add(dgTableStyle)

    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer

        Get
            ' Tells the base class that the criteria are text, which matches the quoted
            ' comparisons in CreateSelectCommand.
            TypeCriteria = eTypeCriteria.StringCriteria
        End Get
    End Property

    ''' <summary>
    ''' Closes the current period and opens the next one. It expects a loaded current row, the stop
    ''' time and stop meters, the new location type and ID, and an open SQLTran. First it prices the
    ''' period up to the stop time, then writes history, then posts revenue if the unit is on rent,
    ''' and last rewrites the fields and saves them.
    ''' </summary>
    Private Sub DoRevenueRecord()
        Dim lngUnitStatID As Integer = 0
        Dim objUnitStatID As Object
        Dim dStatDate As Date = Nothing
        ' Statistics are kept per month: a stop at 14:30 on the 17th gives midnight on the 1st of
        ' that month, so all revenue for the period goes to the month in which it stops.
        dStatDate = New Date(fldDStopDateTime.Year, fldDStopDateTime.Month, 1)
        ' SqlClient rejects a command run on a connection that has an open local transaction
        ' unless the command is enlisted in it, so each command gets SQLTran before use.
        cmdSelectStats.Transaction = SQLTran
        cmdInsertStats.Transaction = SQLTran
        cmdUpdateStats.Transaction = SQLTran
        cmdInsertHistory.Transaction = SQLTran
        ' **** CALCULATE REVENUE In The Class
        Me.CalculateTime(fldDStopDateTime)

        'fill stop information and actual record in history table
        With cmdInsertHistory.Parameters
            ' The history row records the placement as it was during the period, before the fields
            ' are switched to the new location further down.
            .Item("@SystemID").Value = Me.SystemID
            .Item("@UnitID").Value = fldIntUnitID
            .Item("@LocationType").Value = fldStrLocationType
            .Item("@LocationID").Value = fldIntLocationID
            .Item("@CustomerID").Value = fldIntCustomerID
            .Item("@JobID").Value = fldIntJobID
            .Item("@VendorID").Value = fldIntVendorID
            .Item("@TrackerOtherID").Value = fldIntOtherID
            .Item("@OnRent").Value = fldB_OnRent
            .Item("@Comments").Value = fldStrComments
            .Item("@StartDateTime").Value = fldD_StartDateTime
            .Item("@StopDateTime").Value = fldDStopDateTime
            .Item("@StartOdometer").Value = fldSngStartOdometer
            .Item("@StopOdometer").Value = fldSngStopOdometer
            .Item("@StartHourMeter").Value = fldSngStartHourMeter
            .Item("@StopHourMeter").Value = fldsngStopHourMeter
            .Item("@StartOtherMeter").Value = fldSngStartOtherMeter
            .Item("@StopOtherMeter").Value = fldSngStopOtherMeter

            .Item("@HourlyRate").Value = fldSngHourlyRate
            .Item("@DailyRate").Value = fldSngDailyRate
            .Item("@WeeklyRate").Value = fldSngWeeklyRate
            .Item("@MonthlyRate").Value = fldSngMonthlyRate
            .Item("@TotalHours").Value = fldIntHours
            .Item("@TotalDays").Value = fldIntDays
            .Item("@TotalWeeks").Value = fldIntWeeks
            .Item("@TotalMonths").Value = fldIntMonths
            .Item("@DiscountPercent").Value = fldSngDiscountPercent
        End With
        ' Only have revenue record if on rent
        cmdInsertHistory.ExecuteNonQuery()
        ' fldB_OnRent still describes the period just closed here, because it is not reset until
        ' after this block.
        If fldB_OnRent Then
            '****pull the statistics record for that month if it exists
            cmdSelectStats.CommandText = "SELECT UnitStatisticsID FROM UnitStatisticsTable " & _
                "WHERE UnitID = " & CStr(fldIntUnitID) & " AND StatDate = " _
                & "'" & dStatDate & "'" & " AND SystemID = " & SystemID & ";"
            ' The connection and timeout are set on each call because this command is not prepared
            ' in CreateStatsCommand.
            cmdSelectStats.Connection = SQLConnection
            cmdSelectStats.CommandTimeout = constIntTimeOut
            ' ExecuteScalar returns the first column of the first row, or Nothing when the unit
            ' has no statistics row for that month.
            objUnitStatID = cmdSelectStats.ExecuteScalar
            '****if there is a UnitStatisticsID were there is just going to update with current Revenue
            If IsNumeric(objUnitStatID) Then
                With cmdUpdateStats.Parameters
                    .Item("@UnitStatisticsID").Value = CInt(objUnitStatID)
                    ' The net cost comes from the CalculateTime call at the stop time above.
                    .Item("@Revenue").Value = fldSngNetCost
                End With
                cmdUpdateStats.ExecuteNonQuery()
            Else
                '****since the record does not exist for the stats just going to add it
                With cmdInsertStats.Parameters
                    .Item("@SystemID").Value = SystemID
                    .Item("@UnitID").Value = fldIntUnitID
                    .Item("@StatDate").Value = dStatDate
                    .Item("@Revenue").Value = fldSngNetCost

                End With
                '**LETS PUT IT IN THE DATABASE
                cmdInsertStats.ExecuteNonQuery()
            End If

        End If

        '****Now lets set up for the next period
        fldStrLocationType = fldStrNewLocationType
        ' The new type's ID field receives the selected ID and every other link is set to 1. Only
        ' CUSTOMER and JOB start an on-rent period. Any other type string changes
        ' fldStrLocationType but leaves the IDs and fldB_OnRent as they were.
        Select Case fldStrNewLocationType

            Case Is = "CUSTOMER"
                fldIntCustomerID = fldIntNewSelectedID
                fldIntJobID = 1
                fldIntLocationID = 1
                fldIntOtherID = 1
                fldIntVendorID = 1
                fldB_OnRent = True
            Case Is = "GARAGE"
                ' GARAGE and MAINTENANCE both store their ID in the location link.
                fldIntLocationID = fldIntNewSelectedID
                fldIntJobID = 1
                fldIntCustomerID = 1
                fldIntOtherID = 1
                fldIntVendorID = 1
                fldB_OnRent = False
            Case Is = "JOB"
                fldIntJobID = fldIntNewSelectedID
                fldIntCustomerID = 1
                fldIntLocationID = 1
                fldIntOtherID = 1
                fldIntVendorID = 1
                fldB_OnRent = True
            Case Is = "MAINTENANCE"
                fldIntLocationID = fldIntNewSelectedID
                fldIntJobID = 1
                fldIntCustomerID = 1
                fldIntOtherID = 1
                fldIntVendorID = 1
                fldB_OnRent = False
            Case Is = "OTHER"
                fldIntOtherID = fldIntNewSelectedID
                fldIntJobID = 1
                fldIntLocationID = 1
                fldIntCustomerID = 1
                fldIntVendorID = 1
                fldB_OnRent = False
            Case Is = "OUTSIDE MAINTENANCE"
                ' OUTSIDE MAINTENANCE stores its ID in the vendor link.
                fldIntVendorID = fldIntNewSelectedID
                fldIntJobID = 1
                fldIntCustomerID = 1
                fldIntOtherID = 1
                fldIntLocationID = 1
                fldB_OnRent = False
        End Select
        ' The stop values become the start of the next period, so consecutive history rows join
        ' without a gap in time or meter readings.
        fldD_StartDateTime = fldDStopDateTime
        fldSngStartHourMeter = fldsngStopHourMeter
        fldSngStartOdometer = fldSngStopOdometer
        fldSngStartOtherMeter = fldSngStopOtherMeter
        ' Saves the new period after the history and statistics commands have run on the same
        ' transaction.
        Call SaveRecord()

    End Sub

    ''' <summary>
    ''' Closes one unit's period inside its own transaction, using the stop fields and new-location
    ''' fields the caller has already set.
    ''' </summary>
    Public Sub CreateRevenueRecord()
        Try
            ' BeginTransaction needs SQLConnection to be open; the same transaction is handed to
            ' the base class through Transaction.
            SQLTran = SQLConnection.BeginTransaction
            Transaction = SQLTran

            Call DoRevenueRecord()

            ' Save the revenue record.
            SQLTran.Commit()
        Catch SQLExcept As SqlException
            ' A committed or rolled-back SqlTransaction has no Connection, so the rollback runs
            ' only while the transaction is still pending. The error is shown in a dialog and not
            ' raised again, so the caller returns normally either way.
            If Not IsNothing(SQLTran) AndAlso Not IsNothing(SQLTran.Connection) Then SQLTran.Rollback()
            Dim frmDisplay As New frmDisplayError
            frmDisplay.SQLError = SQLExcept
            frmDisplay.ShowDialog()
            Exit Sub
        Catch e As Exception
            If Not IsNothing(SQLTran) AndAlso Not IsNothing(SQLTran.Connection) Then SQLTran.Rollback()
            Dim frmDisplay As New frmDisplayError
            frmDisplay.SystemError = e
            frmDisplay.ShowDialog()
            Exit Sub
        Finally
            ' The transaction is disposed on every path, including after a commit.
            If Not IsNothing(SQLTran) Then SQLTran.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Closes and reopens the period of every loaded unit at its current placement, in one
    ''' transaction, so history and monthly revenue are brought up to the same stop time for all
    ''' units.
    ''' </summary>
    Public Sub CreateAllRevenueRecords()
        Try
            ' One transaction covers every unit, so an error in any of them rolls back the whole
            ' batch.
            SQLTran = SQLConnection.BeginTransaction
            Transaction = SQLTran
            'load current transfer records to the amounts will be in the history table from the current date and time of being transferred

            MaxRecords = 999999999
            Filter = "NO FILTER"
            SortOrder = sortUnitID
            'load current transfer records to the amounts will be in the history table from the current date and time of being transferred
            LoadRecordSet(eLookType.eBrowse)

            ' Moving to the first record loads it through GetCurrentRow, which also reprices it up
            ' to now.
            Call MoveFirstRec()

            Do While EOF = False

                ' The stop readings are the unit's last recorded meters. fldDStopDateTime is not
                ' set in this loop, so each unit is closed at the stop time the caller set before
                ' the call.
                fldSngStopOdometer = fldSngLastOdometer
                fldsngStopHourMeter = fldSngLastHourMeter
                fldSngStopOtherMeter = fldSngLastOtherMeter
                ' need to put current location information into the history table
                ' so need the field name and it's corresponding id to insert into 
                ' the table

                fldStrNewLocationType = fldStrLocationType

                ' The current link is copied as the selected ID, so DoRevenueRecord puts the unit
                ' back in the same place. For example, a JOB unit with JobID 42 reopens at job 42,
                ' with its other links set to 1.
                Select Case fldStrNewLocationType
                    Case Is = "CUSTOMER"
                        fldIntNewSelectedID = fldIntCustomerID
                    Case Is = "GARAGE"
                        fldIntNewSelectedID = fldIntLocationID
                    Case Is = "JOB"
                        fldIntNewSelectedID = fldIntJobID
                    Case Is = "MAINTENANCE"
                        fldIntNewSelectedID = fldIntLocationID
                    Case Is = "OTHER"
                        fldIntNewSelectedID = fldIntOtherID
                    Case Is = "OUTSIDE MAINTENANCE"
                        fldIntNewSelectedID = fldIntVendorID
                End Select

                ' DoRevenueRecord saves the reopened period before the cursor moves on.
                Call DoRevenueRecord()
                Call MoveNextRec()

            Loop

            ' Commits only after every record has been processed.
            SQLTran.Commit()
        Catch SQLExcept As SqlException
            If Not IsNothing(SQLTran) AndAlso Not IsNothing(SQLTran.Connection) Then SQLTran.Rollback()
            Dim frmDisplay As New frmDisplayError
            frmDisplay.SQLError = SQLExcept
            frmDisplay.ShowDialog()
            Exit Sub
        Catch e As Exception
            If Not IsNothing(SQLTran) AndAlso Not IsNothing(SQLTran.Connection) Then SQLTran.Rollback()
            Dim frmDisplay As New frmDisplayError
            frmDisplay.SystemError = e
            frmDisplay.ShowDialog()
            Exit Sub
        Finally
            If Not IsNothing(SQLTran) Then SQLTran.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the billing rules for the current system into the private control fields. It uses
    ''' cnLocal rather than SQLConnection, and SqlDataAdapter.Fill opens and closes that connection
    ''' itself if it is closed.
    ''' </summary>
    Private Sub InitializeControlVariables()
        ' Obtains control variable settings for the rule
        ' of tracking time-based rentals.
        Dim cmdToUse As New SqlCommand
        Dim daToUse As New SqlDataAdapter
        Dim dtToUse As New DataTable

        cmdToUse.Connection = cnLocal
        cmdToUse.CommandTimeout = constIntTimeOut
        cmdToUse.CommandText = "SELECT TOP 1 " & _
            "BillOnSaturday, BillOnSunday, TrackerStartTime, TrackerStopTime, " & _
            "HoursForDailyRate, DaysForWeeklyRate, WeeksForMonthlyRate " & _
            "FROM SystemControlTable Where SystemControlTable.SystemID = " & _
            CStr(Me.SystemID) & ";"

        daToUse.SelectCommand = cmdToUse
        daToUse.Fill(dtToUse)

        ' With no control row the defaults stay: weekends are billed and all roll-up thresholds
        ' are zero, so counts never roll up.
        If dtToUse.Rows.Count > 0 Then
            bBillOnSaturday = dtToUse.Rows(0).Item("BillOnSaturday")
            bBillOnSunday = dtToUse.Rows(0).Item("BillOnSunday")
            tStartTime = dtToUse.Rows(0).Item("TrackerStartTime")
            tStopTime = dtToUse.Rows(0).Item("TrackerStopTime")
            intHoursForDailyRate = dtToUse.Rows(0).Item("HoursForDailyRate")
            intDaysForWeeklyRate = dtToUse.Rows(0).Item("DaysForWeeklyRate")
            intWeeksForMonthlyRate = dtToUse.Rows(0).Item("WeeksForMonthlyRate")

        End If

        ' Only the local references are cleared; the command and connection are left as they are.
        daToUse = Nothing
        dtToUse = Nothing
    End Sub
    ''' <summary>
    ''' Splits the time from fldD_StartDateTime to dNow into months, weeks, days and hours, rolling
    ''' each unit up when it reaches its threshold, then prices them. With weekends billed,
    ''' thresholds of 8 hours, 5 days and 4 weeks, a start on day 1 at 08:00 and dNow on day 10 at
    ''' 15:00 of the same month gives 0 months, 1 week, 2 days and 7 hours. At hourly 10, daily 60
    ''' and weekly 250 that costs 70 + 120 + 250 = 440, and a 0.1 discount leaves a net of 396.
    ''' </summary>
    Public Sub CalculateTime(ByVal dNow As Date)
        Dim nA As Long = 0
        Dim dTempBeginDate As Date = fldD_StartDateTime
        Dim iCounter As Long
        Dim nDiffHours As Long = 0
        Dim nDiffMinutes As Long = 0
        Dim nDiffDays As Long = 0
        Dim nDiffWeeks As Long = 0
        Dim nDiffMonths As Long = 0
        Dim nExcessHours As Double = 0
        Dim nExcessMinutes As Double = 0
        Dim iDiffMonths As Long = 0
        Dim iDiffWeeks As Long = 0
        Dim iDiffDays As Integer = 0
        Dim iDiffHours As Integer = 0

        ' Determine the time difference in months, first
        iDiffMonths = DateDiff(DateInterval.Month, dTempBeginDate, dNow) - 1
        If iDiffMonths > 0 Then
            dTempBeginDate = dTempBeginDate.AddMonths(iDiffMonths)
        Else
            iDiffMonths = 0
        End If

        ' Now, determine the leftover weeks and days.
        nDiffDays = DateDiff(DateInterval.Day, dTempBeginDate, dNow)
        ' DateDiff by day counts whole elapsed days, and Int truncates the weeks: 9 days give 1
        ' week. A dNow earlier than the start gives a negative value, which is clamped to zero.
        nExcessHours = nDiffDays / 7
        iDiffWeeks = Int(nExcessHours)
        If iDiffWeeks < 0 Then
            iDiffWeeks = 0
        End If

        ' Once the weeks reach WeeksForMonthlyRate, they become one more month, and the running
        ' start moves a calendar month instead of by the counted weeks.
        If (iDiffWeeks <> 0) And (intWeeksForMonthlyRate <> 0) And (iDiffWeeks >= intWeeksForMonthlyRate) Then
            iDiffMonths += 1
            iDiffWeeks = 0
            dTempBeginDate = dTempBeginDate.AddMonths(1)
        ElseIf iDiffWeeks > 0 Then
            ' Otherwise the running start moves past the whole weeks; in the example it moves from
            ' day 1 to day 8 at 08:00.
            dTempBeginDate = dTempBeginDate.AddDays(7 * iDiffWeeks)
        End If

        ' Now, loop through to determine days and hours
        For iCounter = 0 To DateDiff(DateInterval.Day, dTempBeginDate.Date, dNow.Date)
            nDiffDays = DateDiff(DateInterval.Day, dTempBeginDate.Date, dNow.Date)
            If nDiffDays > 0 Then
                ' A Saturday or Sunday that is not billed is stepped over without being counted,
                ' since the running start still advances one day below.
                If Not ((bBillOnSaturday = False) And (dTempBeginDate.DayOfWeek = DayOfWeek.Saturday)) Then
                    If Not ((bBillOnSunday = False) And (dTempBeginDate.DayOfWeek = DayOfWeek.Sunday)) Then
                        ' Only increment if weekdays are OK.
                        iDiffDays += 1
                    End If
                End If

                dTempBeginDate = dTempBeginDate.AddDays(1)

                ' When the counted days reach DaysForWeeklyRate they become one week and the loop
                ' stops at once, so no further days or hours are counted in this call.
                If Not ((iDiffDays <> 0) And (intDaysForWeeklyRate <> 0) And (iDiffDays >= intDaysForWeeklyRate)) Then
                    Continue For
                End If
                iDiffWeeks += 1
                iDiffDays = 0

                Exit For
            End If

            ' If we're on the last day, then we cannot be at the full monty day,
            '  so let's calculate the hours based on the times of the start, end,
            '  and current.
            If (DateDiff(DateInterval.Hour, tStartTime, dNow) < DateDiff(DateInterval.Hour, dTempBeginDate, dNow)) Then
                nDiffHours = DateDiff(DateInterval.Hour, tStartTime, dNow)
                nDiffMinutes = DateDiff(DateInterval.Minute, tStartTime, dNow)
            Else
                nDiffHours = DateDiff(DateInterval.Hour, dTempBeginDate, dNow)
                nDiffMinutes = DateDiff(DateInterval.Minute, dTempBeginDate, dNow)
            End If

            ' A part hour rounds up: 440 minutes is 7.33 hours, which is more than the 7 whole
            ' hours, so 8 are charged.
            nExcessMinutes = nDiffMinutes / 60
            If nExcessMinutes > nDiffHours Then
                nDiffHours = nDiffHours + 1
            End If
            iDiffHours = nDiffHours

            ' Once the hours reach HoursForDailyRate they become one more day; in the example, a
            ' dNow of 15:20 would turn 8 hours into a third day with 0 hours.
            If (nDiffHours <> 0) And (intHoursForDailyRate <> 0) And (nDiffHours >= intHoursForDailyRate) Then
                iDiffDays += 1
                iDiffHours = 0
                Exit For
            End If

        Next iCounter

        fldIntHours = iDiffHours
        fldIntDays = iDiffDays
        fldIntWeeks = iDiffWeeks
        fldIntMonths = iDiffMonths

        ' Computes the cost based on the times and the total
        fldSngHourlyCost = (fldIntHours * fldSngHourlyRate)
        fldSngDailyCost = (fldIntDays * fldSngDailyRate)
        fldSngWeeklyCost = (fldIntWeeks * fldSngWeeklyRate)
        fldSngMonthlyCost = (fldIntMonths * fldSngMonthlyRate)
        fldSngTotalCost = fldSngHourlyCost + fldSngDailyCost + fldSngWeeklyCost + fldSngMonthlyCost
        fldSngDiscountCost = (fldSngTotalCost * fldSngDiscountPercent)
        fldSngNetCost = fldSngTotalCost - fldSngDiscountCost
    End Sub
    ''' <summary>
    ''' Prepares the history insert once. The column list and the VALUES list follow the same order,
    ''' and the parameters are matched by name, so their order in the collection does not affect the
    ''' result. The connection is bound now, so SQLConnection must already be set when
    ''' InitializeClass runs.
    ''' </summary>
    Private Sub CreateInsertHistoryCommand()
        cmdInsertHistory.CommandText = "INSERT INTO TrackerHistoryTable(" & _
            "SystemID, UnitID, LocationType, LocationID, CustomerID, " & _
            "JobID, VendorID, TrackerOtherID, " & _
            "OnRent, Comments, " & _
            "StartDateTime, StopDateTime, " & _
            "StartOdometer, StopOdometer, " & _
            "StartHourMeter, StopHourMeter, " & _
            "StartOtherMeter, StopOtherMeter, " & _
            "HourlyRate, DailyRate, WeeklyRate, " & _
            "MonthlyRate, TotalHours, " & _
            "TotalWeeks, TotalDays, " & _
            "TotalMonths, DiscountPercent) VALUES (" & _
            "@SystemID, @UnitID, @LocationType, @LocationID, " & _
            "@CustomerID, @JobID, @VendorID, @TrackerOtherID, " & _
            "@OnRent, @Comments, @StartDateTime, @StopDateTime, " & _
            "@StartOdometer, @StopOdometer, @StartHourMeter, @StopHourMeter, " & _
            "@StartOtherMeter, @StopOtherMeter, @HourlyRate, @DailyRate, " & _
            "@WeeklyRate, @MonthlyRate, @TotalHours, @TotalWeeks, @TotalDays, " & _
            "@TotalMonths, @DiscountPercent);"
        cmdInsertHistory.Connection = SQLConnection
        cmdInsertHistory.CommandTimeout = constIntTimeOut

        ' Set up the parameters for this command for the revenue record

        With cmdInsertHistory.Parameters
            ' DoRevenueRecord assigns every value directly before each run, so the source column
            ' names here affect nothing unless the command is used by a data adapter.
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitID", System.Data.SqlDbType.Int, 4, "UnitID"))
            .Add(New System.Data.SqlClient.SqlParameter("@LocationType", System.Data.SqlDbType.VarChar, 30, "LocationType"))
            .Add(New System.Data.SqlClient.SqlParameter("@LocationID", System.Data.SqlDbType.Int, 4, "LocationID"))
            .Add(New System.Data.SqlClient.SqlParameter("@CustomerID", System.Data.SqlDbType.Int, 4, "CustomerID"))
            .Add(New System.Data.SqlClient.SqlParameter("@JobID", System.Data.SqlDbType.Int, 4, "JobID"))
            .Add(New System.Data.SqlClient.SqlParameter("@VendorID", System.Data.SqlDbType.Int, 4, "VendorID"))
            .Add(New System.Data.SqlClient.SqlParameter("@TrackerOtherID", System.Data.SqlDbType.Int, 4, "TrackerOtherID"))
            .Add(New System.Data.SqlClient.SqlParameter("@OnRent", System.Data.SqlDbType.Bit, 1, "OnRent"))
            .Add(New System.Data.SqlClient.SqlParameter("@Comments", System.Data.SqlDbType.VarChar, 80, "Comments"))
            .Add(New System.Data.SqlClient.SqlParameter("@StartDateTime", System.Data.SqlDbType.DateTime, 8, "StartDateTime"))
            .Add(New System.Data.SqlClient.SqlParameter("@StopDateTime", System.Data.SqlDbType.DateTime, 8, "StopDateTime"))
            .Add(New System.Data.SqlClient.SqlParameter("@StartOdometer", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOdometer", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@StopOdometer", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopOdometer", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@StartHourMeter", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartHourMeter", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@StopHourMeter", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopHourMeter", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@StartOtherMeter", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOtherMeter", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@StopOtherMeter", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopOtherMeter", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@HourlyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "HourlyRate", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@DailyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "DailyRate", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@WeeklyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "WeeklyRate", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@MonthlyRate", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "MonthlyRate", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@TotalHours", System.Data.SqlDbType.Int, 4, "TotalHours"))
            .Add(New System.Data.SqlClient.SqlParameter("@TotalWeeks", System.Data.SqlDbType.Int, 4, "TotalWeeks"))
            .Add(New System.Data.SqlClient.SqlParameter("@TotalDays", System.Data.SqlDbType.Int, 4, "TotalDays"))
            .Add(New System.Data.SqlClient.SqlParameter("@TotalMonths", System.Data.SqlDbType.Int, 4, "TotalMonths"))
            .Add(New System.Data.SqlClient.SqlParameter("@DiscountPercent", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "DiscountPercent", System.Data.DataRowVersion.Current, Nothing))
        End With

    End Sub
    ''' <summary>
    ''' Prepares the two monthly statistics commands: the insert creates a row for a unit and month,
    ''' and the update adds to an existing row.
    ''' </summary>
    Private Sub CreateStatsCommand()
        ' Command for inserting the statistical record...
        cmdInsertStats.CommandText = "INSERT INTO UnitStatisticsTable(" & _
            "SystemID, UnitID, StatDate, Revenue) VALUES (" & _
            "@SystemID, @UnitID, @StatDate, @Revenue);"
        cmdInsertStats.Connection = SQLConnection
        cmdInsertStats.CommandTimeout = constIntTimeOut

        ' Set up the parameters for this command for the revenue record
        With cmdInsertStats.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitID", System.Data.SqlDbType.Int, 4, "UnitID"))
            .Add(New System.Data.SqlClient.SqlParameter("@StatDate", System.Data.SqlDbType.DateTime, 8, "StatDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@Revenue", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "Revenue", System.Data.DataRowVersion.Current, Nothing))
        End With

        ' Command for updating the statistical record...
        cmdUpdateStats.CommandText = "UPDATE UnitStatisticsTable " & _
            "SET Revenue = Revenue + @Revenue WHERE (UnitStatisticsID = @UnitStatisticsID);"
        cmdUpdateStats.Connection = SQLConnection
        cmdUpdateStats.CommandTimeout = constIntTimeOut

        ' Set up the parameters for this command for the revenue record
        With cmdUpdateStats.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@Revenue", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "Revenue", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitStatisticsID", System.Data.SqlDbType.Int, 4, "UnitStatisticsID"))
        End With


    End Sub


End Class
