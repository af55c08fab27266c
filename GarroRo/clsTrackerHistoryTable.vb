' Loads, shows and saves rental history periods for tracked units, with each row tied to a
' location, customer, job, vendor and other code. InitializeClass sets the sort, filter and search
' choices and their defaults. CreateSelectCommand turns the chosen sort order, search type and
' Criteria into a query built on GetBasicSelectCommand, limited to the current SystemID.
' GetCurrentRow copies the current data row into the public fld fields and works out costs from
' the totals and rates; SaveCurrentRow writes the fields back into that row. CreateUpdateCommand
' builds the parameterised UPDATE for edited rows, and SetDataGrid lays out a read-only grid of
' the results.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
''' <summary>
''' Works through dtMaster, dsMaster1, drCurrentRow, cmdSQLSelect, cmdSQLUpdate, SystemID and the
''' search settings reached via clsTableStandard, and fills in that class's table-specific
''' overrides.
''' </summary>
Public Class clsTrackerHistoryTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Sort order names are added to colSortOrders in InitializeClass and tested again in the
    ''' Select Case of CreateSelectCommand, so the text must match exactly in both places; a sort
    ''' order not tested there gets no WHERE or ORDER BY text from that method.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortLocationType As String = "LOCATION TYPE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortCustomerCode As String = "CUSTOMER CODE"
    Public Const sortJobCode As String = "JOB CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortOtherCode As String = "OTHER CODE"

    'local copy
    Public fldIntUnitID As Integer
    ''' <summary>
    ''' Code fields hold the display codes from the joined lookup tables, while the matching Int
    ''' fields hold the IDs that the update command actually sends.
    ''' </summary>
    Public fldStrUnitCode As String
    Public fldB_ActiveUnit As Boolean
    ''' <summary>
    ''' Location type is stored on the history row itself rather than in a joined table, and it has
    ''' its own sort and search in CreateSelectCommand.
    ''' </summary>
    Public fldStrLocationType As String
    Public fldIntLocationID As Integer
    Public fldStrLocationCode As String
    Public fldIntCustomerID As Integer
    Public fldStrCustomerCode As String
    Public fldIntJobID As Integer
    Public fldStrJobCode As String
    Public fldIntVendorID As Integer
    Public fldStrVendorCode As String
    ''' <summary>
    ''' The Other ID and code map to the TrackerOtherID and TrackerOtherCode columns, not to columns
    ''' named Other.
    ''' </summary>
    Public fldIntOtherID As Integer
    Public fldStrOtherCode As String
    Public fldB_OnRent As Boolean
    Public fldStrComments As String
    ''' <summary>
    ''' Start and stop of the history period; the grid labels StopDateTime as Last Post.
    ''' </summary>
    Public fldD_StartDateTime As Date
    Public fldD_StopDateTime As Date
    ''' <summary>
    ''' Meter readings at the start and stop of the period, held as Single here and as Double in the
    ''' data table.
    ''' </summary>
    Public fldSngStartOdometer As Single
    Public fldSngStopOdometer As Single
    Public fldSngStartHourMeter As Single
    Public fldSngStopHourMeter As Single
    Public fldSngStartOtherMeter As Single
    Public fldSngStopOtherMeter As Single
    ''' <summary>
    ''' Rates per hour, day, week and month; GetCurrentRow multiplies each one by the matching total
    ''' count below.
    ''' </summary>
    Public fldSngHourlyRate As Single
    Public fldSngDailyRate As Single
    Public fldSngWeeklyRate As Single
    Public fldSngMonthlyRate As Single
    ''' <summary>
    ''' DiscountPercent is used as a plain multiplier on the total cost, so 0.1 takes off a tenth;
    ''' its update parameter keeps four decimal places.
    ''' </summary>
    Public fldSngDiscountPercent As Single
    ''' <summary>
    ''' Counts of billed hours, days, weeks and months, read from the row and written back unchanged
    ''' by SaveCurrentRow.
    ''' </summary>
    Public fldIntTotalHours As Integer
    Public fldIntTotalDays As Integer
    Public fldIntTotalWeeks As Integer
    Public fldIntTotalMonths As Integer

    ''' <summary>
    ''' Derived costs are filled only by GetCurrentRow and are never written to the data row or sent
    ''' to the database.
    ''' </summary>
    Public fldSngHourlyCost As Single
    Public fldSngDailyCost As Single
    Public fldSngWeeklyCost As Single
    Public fldSngMonthlyCost As Single
    Public fldSngTotalCost As Single
        Public fldSngDiscountCost As Single
        Public fldSngNetCost As Single


    ''' <summary>
    ''' Sets a blank record before any row is loaded; Space(0) yields an empty string, and
    ''' CDate(Nothing) yields the default Date, midnight of 1 January in year 1.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        fldIntUnitID = 0
        fldStrUnitCode = Space(0)
        ' New records start as active and on rent; fldB_ActiveUnit is assigned nowhere else in
        ' this class.
        fldB_ActiveUnit = True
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
        fldB_OnRent = True
        fldStrComments = Space(0)
        fldD_StartDateTime = CDate(Nothing)
        fldD_StopDateTime = CDate(Nothing)
        fldSngStartOdometer = 0.0#
        fldSngStopOdometer = 0.0#
        fldSngStartHourMeter = 0.0#
        fldSngStopHourMeter = 0.0#
        fldSngStartOtherMeter = 0.0#
        fldSngStopOtherMeter = 0.0#
        fldSngHourlyRate = 0.0#
        fldSngDailyRate = 0.0#
        fldSngWeeklyRate = 0.0#
        fldSngMonthlyRate = 0.0#
        fldSngDiscountPercent = 0.0#
        fldIntTotalHours = 0
        fldIntTotalDays = 0
        fldIntTotalWeeks = 0
        fldIntTotalMonths = 0

        fldSngHourlyCost = 0.0#
        fldSngDailyCost = 0.0#
        fldSngWeeklyCost = 0.0#
        fldSngMonthlyCost = 0.0#
        fldSngTotalCost = 0.0#
        fldSngDiscountCost = 0.0#
        fldSngNetCost = 0.0#

    End Sub

    ''' <summary>
    ''' Defines the in-memory columns of dtMaster, then names the table TrackerHistoryTable and adds
    ''' it to dsMaster1, so the grid style mapping in SetDataGrid finds it by that name.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            ' UnitID is added first and UnitCode second, so column index 1 is UnitCode, which
            ' GetCurrentRow tests for null.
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
            .Add("StopDateTime", System.Type.GetType("System.DateTime"))
            ' Meters and rates are Double columns; GetCurrentRow narrows them to Single with CSng,
            ' and the update parameters send them as decimals.
            .Add("StartOdometer", System.Type.GetType("System.Double"))
            .Add("StopOdometer", System.Type.GetType("System.Double"))
            .Add("StartHourMeter", System.Type.GetType("System.Double"))
            .Add("StopHourMeter", System.Type.GetType("System.Double"))
            .Add("StartOtherMeter", System.Type.GetType("System.Double"))
            .Add("StopOtherMeter", System.Type.GetType("System.Double"))
            .Add("HourlyRate", System.Type.GetType("System.Double"))
            .Add("WeeklyRate", System.Type.GetType("System.Double"))
            .Add("DailyRate", System.Type.GetType("System.Double"))
            .Add("MonthlyRate", System.Type.GetType("System.Double"))
            .Add("DiscountPercent", System.Type.GetType("System.Double"))
            ' SystemID is kept on every row so SaveCurrentRow can stamp the current system onto
            ' each edited row.
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "TrackerHistoryTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Returns the shared column list and joins with no WHERE or ORDER BY, so CreateSelectCommand
    ''' and CreateUpdateCommand each append their own clauses.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP caps the result at intMaxRecords rows in the chosen order, so with 500 only the
        ' first 500 come back. Every join is INNER, so a history row with no match in any one of
        ' the six code tables is left out. The joins supply the code columns that GetCurrentRow
        ' reads.
        Return "SELECT TOP " & intMaxRecords.ToString & " TrackerHistoryTable.SystemID, TrackerHistoryTable.UnitID, TrackerHistoryTable.LocationType, TrackerHistoryTable.LocationID, TrackerHistoryTable.CustomerID, TrackerHistoryTable.JobID, TrackerHistoryTable.VendorID, TrackerHistoryTable.TrackerOtherID, TrackerHistoryTable.OnRent, TrackerHistoryTable.Comments, TrackerHistoryTable.StartDateTime, TrackerHistoryTable.StopDateTime, TrackerHistoryTable.StartOdometer, TrackerHistoryTable.StopOdometer, TrackerHistoryTable.StartHourMeter, TrackerHistoryTable.StopHourMeter, TrackerHistoryTable.StartOtherMeter, TrackerHistoryTable.StopOtherMeter, TrackerHistoryTable.HourlyRate, TrackerHistoryTable.DailyRate, TrackerHistoryTable.WeeklyRate, TrackerHistoryTable.MonthlyRate, TrackerHistoryTable.DiscountPercent, TrackerHistoryTable.TotalHours, TrackerHistoryTable.TotalDays, TrackerHistoryTable.TotalWeeks, TrackerHistoryTable.TotalMonths, UnitMasterTable.UnitCode, UnitMasterTable.Active, LocationCodeTable.LocationCode, CustomerCodeTable.CustomerCode, JobCodeTable.JobCode, VendorCodeTable.VendorCode, TrackerOtherCodeTable.TrackerOtherCode FROM TrackerHistoryTable INNER JOIN LocationCodeTable ON TrackerHistoryTable.LocationID = LocationCodeTable.LocationID INNER JOIN JobCodeTable ON TrackerHistoryTable.JobID = JobCodeTable.JobID INNER JOIN CustomerCodeTable ON TrackerHistoryTable.CustomerID = CustomerCodeTable.CustomerID INNER JOIN VendorCodeTable ON TrackerHistoryTable.VendorID = VendorCodeTable.VendorID INNER JOIN TrackerOtherCodeTable ON TrackerHistoryTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID INNER JOIN UnitMasterTable ON TrackerHistoryTable.UnitID = UnitMasterTable.UnitID "
    End Function

    Protected Overrides Sub CreateDeleteCommand()
        'each table myst have one
    End Sub


    Protected Overrides Sub CreateInsertCommand()

    End Sub


    ''' <summary>
    ''' Rebuilds the select text on each call from strSortOrder, strTypeSearch and Criteria: the
    ''' sort order picks the code column that is searched and sorted first, and the search type
    ''' picks the comparison.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        Dim strCriteria As String = Space(0)
        Dim strSortNames As String = Space(0)
        Dim datParam As Date

        datParam = CDate("01/01/1980")

        Select Case strSortOrder
            Case sortUnitID
                ' A WHERE clause is built only when Criteria holds text; otherwise every row for
                ' the system is listed in this sort order.
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        ' FIND FIRST uses >=, so with Criteria TR the list starts at the first
                        ' unit code equal to or after TR alphabetically and runs on from there.
                        strCriteria = "Where UnitMasterTable.UnitCode  >= @Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        ' EXACT needs the whole code to equal Criteria.
                        strCriteria = "Where UnitMasterTable.UnitCode  = @Criteria "
                    Else
                        ' Any other search type, such as CONTAINS, falls to this branch. The
                        ' percent signs are joined to the parameter on the server, so wildcard
                        ' characters typed into Criteria still act as wildcards.
                        strCriteria = "Where UnitMasterTable.UnitCode Like '%' + @Criteria + '%' "
                    End If
                End If
                ' Within one unit the newest periods come first, because both dates sort in
                ' descending order.
                strSortNames = "UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"

            Case sortCustomerCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteria = "Where CustomerCodeTable.CustomerCode  >= @Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        strCriteria = "Where CustomerCodeTable.CustomerCode  = @Criteria "
                    Else
                        strCriteria = "Where CustomerCodeTable.CustomerCode Like '%' + @Criteria + '%' "
                    End If
                End If
                ' The other sorts group by their own code first, then by unit, then list the
                ' newest period first.
                strSortNames = "CustomerCodeTable.CustomerCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortJobCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteria = "Where JobCodeTable.JobCode  >= @Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        strCriteria = "Where JobCodeTable.JobCode  = @Criteria "
                    Else
                        strCriteria = "Where JobCodeTable.JobCode Like '%' + @Criteria + '%' "
                    End If
                End If
                strSortNames = "JobCodeTable.JobCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortLocationCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteria = "Where LocationCodeTable.LocationCode  >= @Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        strCriteria = "Where LocationCodeTable.LocationCode  = @Criteria "
                    Else
                        strCriteria = "Where LocationCodeTable.LocationCode Like '%' + @Criteria + '%' "
                    End If
                End If
                strSortNames = "LocationCodeTable.LocationCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortVendorCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteria = "Where VendorCodeTable.VendorCode  >= @Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        strCriteria = "Where VendorCodeTable.VendorCode  = @Criteria "
                    Else
                        strCriteria = "Where VendorCodeTable.VendorCode Like '%' + @Criteria + '%' "
                    End If
                End If
                strSortNames = "VendorCodeTable.VendorCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortOtherCode
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteria = "Where TrackerOtherCodeTable.TrackerOtherCode  >= @Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        strCriteria = "Where TrackerOtherCodeTable.TrackerOtherCode  = @Criteria "
                    Else
                        strCriteria = "Where TrackerOtherCodeTable.TrackerOtherCode Like '%' + @Criteria + '%' "
                    End If
                End If
                strSortNames = "TrackerOtherCodeTable.TrackerOtherCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"

            ' This search compares the history table's own LocationType column, so it does not
            ' depend on a joined table.
            Case sortLocationType
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteria = "Where TrackerHistoryTable.LocationType  >= @Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        strCriteria = "Where TrackerHistoryTable.LocationType  = @Criteria "
                    Else
                        strCriteria = "Where TrackerHistoryTable.LocationType Like '%' + @Criteria + '%' "
                    End If
                End If
                strSortNames = "TrackerHistoryTable.LocationType, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
        End Select

        ' Any old @Criteria is removed before a new one is added, so repeated rebuilds leave at
        ' most one in the collection. It is added only when text is present, matching the clauses
        ' above, which reference it only then. Criteria reaches the server as a parameter value,
        ' not as SQL text.
        With cmdSQLSelect.Parameters
            If .Contains("@Criteria") Then .RemoveAt("@Criteria")
            If Criteria <> Space(0) Then .AddWithValue("@Criteria", Criteria)
        End With

        ' With no search clause, the always-true Where (1 = 1) gives the SystemID condition below
        ' a WHERE to join with AND.
        If strCriteria = Space(0) Then
            strCriteria = "Where (1 = 1) "
        End If

        'adds on the system ID criteria
        strCriteria &= " AND (TrackerHistoryTable.SystemID = " & CStr(SystemID) & ") "

        ' For the UNIT ID sort with no criteria and SystemID 3, the text ends with Where (1 = 1)
        ' AND (TrackerHistoryTable.SystemID = 3) Order By UnitMasterTable.UnitCode, then both
        ' dates descending, then a semicolon.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strCriteria & " Order By " & strSortNames & ";"
    End Sub

    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@LocationType", SqlDbType.NVarChar, 30, "LocationType"))
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlClient.SqlParameter("@CustomerID", SqlDbType.Int, 4, "CustomerID"))
            .Add(New SqlClient.SqlParameter("@JobID", SqlDbType.Int, 4, "JobID"))
            .Add(New SqlClient.SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlClient.SqlParameter("@TrackerOtherID", SqlDbType.Int, 4, "TrackerOtherID"))
            .Add(New SqlClient.SqlParameter("@OnRent", SqlDbType.Bit, 1, "OnRent"))
            .Add(New SqlClient.SqlParameter("@Comments", SqlDbType.NVarChar, 80, "Comments"))
            .Add(New SqlClient.SqlParameter("@StartDateTime", SqlDbType.DateTime, 8, "StartDateTime"))
            .Add(New SqlClient.SqlParameter("@StopDateTime", SqlDbType.DateTime, 8, "StopDateTime"))
            ' Decimal parameters use precision 18. Meters are declared with one decimal place,
            ' rates with two and DiscountPercent with four.
            .Add(New SqlClient.SqlParameter("@StartOdometer", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOdometer", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@StopOdometer", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopOdometer", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@StartHourMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartHourMeter", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@StopHourMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopHourMeter", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@StartOtherMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOtherMeter", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@StopOtherMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopOtherMeter", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@HourlyRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "HourlyRate", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@DailyRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "DailyRate", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@WeeklyRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "WeeklyRate", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@MonthlyRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "MonthlyRate", DataRowVersion.Current, Nothing))
            .Add(New SqlClient.SqlParameter("@TotalHours", SqlDbType.Int, 4, "TotalHours"))
            .Add(New SqlClient.SqlParameter("@TotalDays", SqlDbType.Int, 4, "TotalDays"))
            .Add(New SqlClient.SqlParameter("@TotalWeeks", SqlDbType.Int, 4, "TotalWeeks"))
            .Add(New SqlClient.SqlParameter("@TotalMonths", SqlDbType.Int, 4, "TotalMonths"))
            .Add(New SqlClient.SqlParameter("@DiscountPercent", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "DiscountPercent", DataRowVersion.Current, Nothing))
            ' All of these Original parameters are referenced by the WHERE clause below, so adding
            ' or removing a compared column means changing both the parameter list and the command
            ' text.
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Comments", SqlDbType.NVarChar, 80, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comments", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_CustomerID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_DailyRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "DailyRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_DiscountPercent", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "DiscountPercent", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_HourlyRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "HourlyRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_JobID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "JobID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StopDateTime", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StopDateTime", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StopHourMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopHourMeter", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StopOdometer", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopOdometer", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StopOtherMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StopOtherMeter", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationType", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationType", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_MonthlyRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "MonthlyRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_OnRent", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OnRent", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StartDateTime", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartDateTime", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StartHourMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartHourMeter", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StartOdometer", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOdometer", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StartOtherMeter", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(1, Byte), "StartOtherMeter", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TrackerOtherID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TrackerOtherID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_WeeklyRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "WeeklyRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TotalHours", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalHours", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TotalDays", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalDays", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TotalWeeks", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalWeeks", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TotalMonths", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalMonths", DataRowVersion.Original, Nothing))

        End With

        ' Optimistic concurrency: the WHERE clause needs every compared column to still hold the
        ' value it had when the row was loaded (Original row version). If another user changed any
        ' of them, no row is updated and the data adapter reports a concurrency error instead of
        ' overwriting. Only the two date columns let a NULL original match. The other compared
        ' columns must be non-null in the database for the row to be found. The trailing SELECT
        ' reuses the base query to read the saved period back with its joined codes; a unit has
        ' many periods, so it is found by its start and stop as well as the unit.
        cmdSQLUpdate.CommandText = "UPDATE TrackerHistoryTable SET LocationType = @LocationType, LocationID = @LocationID, SystemID = @SystemID, CustomerID = @CustomerID, JobID = @JobID, VendorID = @VendorID, TrackerOtherID = @TrackerOtherID, OnRent = @OnRent, Comments = @Comments, StartDateTime = @StartDateTime, StopDateTime = @StopDateTime, StartOdometer = @StartOdometer, StopOdometer = @StopOdometer, StartHourMeter = @StartHourMeter, StopHourMeter = @StopHourMeter, StartOtherMeter = @StartOtherMeter, StopOtherMeter = @StopOtherMeter, HourlyRate = @HourlyRate, DailyRate = @DailyRate, WeeklyRate = @WeeklyRate, MonthlyRate = @MonthlyRate, TotalHours = @TotalHours, TotalDays = @TotalDays, TotalWeeks = @TotalWeeks, TotalMonths = @TotalMonths, DiscountPercent = @DiscountPercent WHERE (UnitID = @Original_UnitID) AND (SystemID = @Original_SystemID) AND (Comments = @Original_Comments) AND (CustomerID = @Original_CustomerID) AND (DailyRate = @Original_DailyRate) AND (DiscountPercent = @Original_DiscountPercent) AND (HourlyRate = @Original_HourlyRate) AND (JobID = @Original_JobID) AND (StopDateTime = @Original_StopDateTime OR @Original_StopDateTime IS NULL AND StopDateTime IS NULL) AND (StopHourMeter = @Original_StopHourMeter) AND (StopOdometer = @Original_StopOdometer) AND (StopOtherMeter = @Original_StopOtherMeter) AND (LocationID = @Original_LocationID) AND (LocationType = @Original_LocationType) AND (MonthlyRate = @Original_MonthlyRate) AND (OnRent = @Original_OnRent) AND (StartDateTime = @Original_StartDateTime OR @Original_StartDateTime IS NULL AND StartDateTime IS NULL) AND (StartHourMeter = @Original_StartHourMeter) AND (StartOdometer = @Original_StartOdometer) AND (StartOtherMeter = @Original_StartOtherMeter) AND (TrackerOtherID = @Original_TrackerOtherID) AND (VendorID = @Original_VendorID) AND (TotalHours = @Original_TotalHours) AND (TotalDays = @Original_TotalDays) AND (TotalWeeks = @Original_TotalWeeks) AND (TotalMonths = @Original_TotalMonths) AND (WeeklyRate = @Original_WeeklyRate); " & GetBasicSelectCommand() & " WHERE (TrackerHistoryTable.UnitID = @Original_UnitID) AND (TrackerHistoryTable.StartDateTime = @StartDateTime) AND (TrackerHistoryTable.StopDateTime = @StopDateTime)"

    End Sub

    Protected Overrides Sub CreateLookForward()

    End Sub

    Protected Overrides Sub CreateLookBackward()

    End Sub

    Protected Overrides Sub CreateLookCode()

    End Sub

    Protected Overrides Sub CreateLookID()

    End Sub

    ''' <summary>
    ''' Copies the current data row into the fld fields and works out the costs. If the row is
    ''' unusable, it resets every field it would have read to empty, zero or today's date.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnBadRow As Boolean = False

        ' A row is unusable when none is selected, when it has been detached from its table, or
        ' when its second column (UnitCode in the layout from CreateTable) is null. All three are
        ' checked before any conversion below runs.
        If IsNothing(drCurrentRow) Then
            blnBadRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnBadRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnBadRow = True
        End If

        If blnBadRow = False Then
            ' The code columns come from the joins in GetBasicSelectCommand; TrackerOtherID and
            ' TrackerOtherCode feed the Other fields.
            fldIntUnitID = CInt(drCurrentRow("UnitID"))
            fldStrUnitCode = CStr(drCurrentRow("UnitCode"))
            fldStrLocationType = CStr(drCurrentRow("LocationType"))
            fldIntLocationID = CInt(drCurrentRow("LocationID"))
            fldStrLocationCode = CStr(drCurrentRow("LocationCode"))
            fldIntCustomerID = CInt(drCurrentRow("CustomerID"))
            fldStrCustomerCode = CStr(drCurrentRow("CustomerCode"))
            fldIntJobID = CInt(drCurrentRow("JobID"))
            fldStrJobCode = CStr(drCurrentRow("JobCode"))
            fldIntVendorID = CInt(drCurrentRow("VendorID"))
            fldStrVendorCode = CStr(drCurrentRow("VendorCode"))
            fldIntOtherID = CInt(drCurrentRow("TrackerOtherID"))
            fldStrOtherCode = CStr(drCurrentRow("TrackerOtherCode"))
            fldB_OnRent = CBool(drCurrentRow("OnRent"))
            fldStrComments = CStr(drCurrentRow("Comments"))
            ' The dates are converted directly, so a null StartDateTime or StopDateTime in a row
            ' that passed the check above makes CDate throw.
            fldD_StartDateTime = CDate(drCurrentRow("StartDateTime"))
            fldD_StopDateTime = CDate(drCurrentRow("StopDateTime"))
            fldSngStartOdometer = CSng(drCurrentRow("StartOdometer"))
            fldSngStartHourMeter = CSng(drCurrentRow("StartHourMeter"))
            fldSngStartOtherMeter = CSng(drCurrentRow("StartOtherMeter"))
            fldSngStopOdometer = CSng(drCurrentRow("StopOdometer"))
            fldSngStopHourMeter = CSng(drCurrentRow("StopHourMeter"))
            fldSngStopOtherMeter = CSng(drCurrentRow("StopOtherMeter"))
            fldSngHourlyRate = CSng(drCurrentRow("HourlyRate"))
            fldSngDailyRate = CSng(drCurrentRow("DailyRate"))
            fldSngWeeklyRate = CSng(drCurrentRow("WeeklyRate"))
            fldSngMonthlyRate = CSng(drCurrentRow("MonthlyRate"))
            fldIntTotalHours = CInt(drCurrentRow("TotalHours"))

            fldIntTotalDays = CInt(drCurrentRow("TotalDays"))
            fldIntTotalWeeks = CInt(drCurrentRow("TotalWeeks"))
            fldIntTotalMonths = CInt(drCurrentRow("TotalMonths"))
            fldSngDiscountPercent = CSng(drCurrentRow("DiscountPercent"))

            ' Each cost is a count times a rate. For example, 10 hours at 12.50 and 2 days at 80
            ' give 125 + 160 = 285 in total; a DiscountPercent of 0.1 then takes off 28.5, leaving
            ' a net cost of 256.5.
            fldSngHourlyCost = fldIntTotalHours * fldSngHourlyRate
            fldSngDailyCost = fldIntTotalDays * fldSngDailyRate
            fldSngWeeklyCost = fldIntTotalWeeks * fldSngWeeklyRate
            fldSngMonthlyCost = fldIntTotalMonths * fldSngMonthlyRate
            fldSngTotalCost = fldSngHourlyCost + fldSngDailyCost + fldSngWeeklyCost + fldSngMonthlyCost
            ' The discount applies to the sum of all four period costs, not to each cost
            ' separately.
            fldSngDiscountCost = fldSngTotalCost * fldSngDiscountPercent
            fldSngNetCost = fldSngTotalCost - fldSngDiscountCost

        Else
            ' Assigning Nothing to the numeric fields gives 0. These values therefore match the
            ' constructor defaults, except that OnRent becomes False and both dates become today
            ' rather than the default Date.
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldStrLocationType = Space(0)
            fldIntLocationID = Nothing
            fldStrLocationCode = Space(0)
            fldIntCustomerID = Nothing
            fldStrCustomerCode = Space(0)
            fldIntJobID = Nothing
            fldStrJobCode = Space(0)
            fldIntVendorID = Nothing
            fldStrVendorCode = Space(0)
            fldIntOtherID = Nothing
            fldStrOtherCode = Space(0)
            fldB_OnRent = False
            fldStrComments = Space(0)
            fldD_StartDateTime = Today
            fldD_StopDateTime = Today
            fldSngStartOdometer = Nothing
            fldSngStartHourMeter = Nothing
            fldSngStartOtherMeter = Nothing
            fldSngStopOdometer = Nothing
            fldSngStopHourMeter = Nothing
            fldSngStopOtherMeter = Nothing
            fldSngHourlyRate = Nothing
            fldSngDailyRate = Nothing
            fldSngWeeklyRate = Nothing
            fldSngMonthlyRate = Nothing
            fldIntTotalHours = Nothing
            fldIntTotalDays = Nothing
            fldIntTotalWeeks = Nothing
            fldIntTotalMonths = Nothing
            fldSngDiscountPercent = Nothing
            fldSngHourlyCost = Nothing
            fldSngDailyCost = Nothing
            fldSngWeeklyCost = Nothing
            fldSngMonthlyCost = Nothing
            fldSngTotalCost = Nothing
            fldSngDiscountCost = Nothing
            fldSngNetCost = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes the fld fields into drCurrentRow, which must already be set, and leaves the derived
    ''' costs out. The code columns are written as well, so the grid shows the new codes at once,
    ''' although the update command sends only the IDs.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        ' SystemID comes from the table object rather than a field, so each saved row carries the
        ' same system that the select query filters on.
        drCurrentRow("SystemID") = Me.SystemID
        drCurrentRow("UnitID") = fldIntUnitID
        drCurrentRow("UnitCode") = fldStrUnitCode
        drCurrentRow("LocationType") = fldStrLocationType
        drCurrentRow("LocationID") = fldIntLocationID
        drCurrentRow("LocationCode") = fldStrLocationCode
        drCurrentRow("CustomerID") = fldIntCustomerID
        drCurrentRow("CustomerCode") = fldStrCustomerCode
        drCurrentRow("JobID") = fldIntJobID
        drCurrentRow("JobCode") = fldStrJobCode
        drCurrentRow("VendorID") = fldIntVendorID
        drCurrentRow("VendorCode") = fldStrVendorCode
        drCurrentRow("TrackerOtherID") = fldIntOtherID
        drCurrentRow("TrackerOtherCode") = fldStrOtherCode
        drCurrentRow("OnRent") = fldB_OnRent
        drCurrentRow("Comments") = fldStrComments
        drCurrentRow("StartDateTime") = fldD_StartDateTime
        drCurrentRow("StopDateTime") = fldD_StopDateTime
        drCurrentRow("StartOdometer") = fldSngStartOdometer
        drCurrentRow("StopOdometer") = fldSngStopOdometer
        drCurrentRow("StartHourMeter") = fldSngStartHourMeter
        drCurrentRow("StopHourMeter") = fldSngStopHourMeter
        drCurrentRow("StartOtherMeter") = fldSngStartOtherMeter
        drCurrentRow("StopOtherMeter") = fldSngStopOtherMeter
        drCurrentRow("HourlyRate") = fldSngHourlyRate
        drCurrentRow("DailyRate") = fldSngDailyRate
        drCurrentRow("WeeklyRate") = fldSngWeeklyRate
        drCurrentRow("MonthlyRate") = fldSngMonthlyRate
        drCurrentRow("DiscountPercent") = fldSngDiscountPercent
        drCurrentRow("TotalHours") = fldIntTotalHours
        drCurrentRow("TotalDays") = fldIntTotalDays
        drCurrentRow("TotalWeeks") = fldIntTotalWeeks
        drCurrentRow("TotalMonths") = fldIntTotalMonths

    End Sub

    Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub


    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Sets the filter, sort and search choices a caller can pick from, with UNIT ID and FIND FIRST
    ''' as defaults, and then calls InitializeDataTable once those are in place.
    ''' </summary>
    Overrides Sub InitializeClass()

        TableName = "TrackerHistoryTable"

        With colFilters
            ' Only one filter is offered, and CreateSelectCommand never reads a filter value.
            .Add("NO FILTER")
        End With

        'set default sort
        With colSortOrders
            .Add(sortUnitID)
            .Add(sortLocationType)
            .Add(sortCustomerCode)
            .Add(sortJobCode)
            .Add(sortLocationCode)
            .Add(sortVendorCode)
            .Add(sortOtherCode)
        End With
        ' The default sort must be one of the names tested in CreateSelectCommand, or the query
        ' gets no ORDER BY column list.
        SortOrder = sortUnitID

        'set search type
        With colSearches
            ' FIND FIRST and EXACT must equal the literals tested in CreateSelectCommand. CONTAINS
            ' is not tested by name and reaches the LIKE branch as the fallback.
            .Add("FIND FIRST")
            .Add("EXACT")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Adds read-only column styles for the codes, the rent flag, the two dates and the comments,
    ''' then registers the style for TrackerHistoryTable. IDs, meters, rates, totals and costs are
    ''' not shown.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim tsAll As New DataGridTableStyle
        Dim strName As String
        Dim col0 As DataGridTextBoxColumn
        Dim col1 As DataGridTextBoxColumn
        Dim col2 As DataGridTextBoxColumn
        Dim col3 As DataGridTextBoxColumn
        Dim col4 As DataGridTextBoxColumn
        Dim col5 As DataGridTextBoxColumn
        Dim col6 As DataGridTextBoxColumn
        Dim col7 As DataGridTextBoxColumn
        Dim col8 As DataGridTextBoxColumn
        Dim col11 As DataGridBoolColumn
        Dim col12 As DataGridTextBoxColumn

        'pobably should get this from the data table itself.
        strName = FieldName

        ' Reads the grid's first existing table style rather than creating one, so the grid must
        ' already hold at least one; the new column styles are added to that style.
        tsAll = dg.TableStyles.Item(0)

        col0 = New DataGridTextBoxColumn
        With col0
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .TextBox.Enabled = False
            ' Every column is set read-only, so this grid only displays history and edits go
            ' through the fld fields and SaveCurrentRow.
            .ReadOnly = True
            .Width = 90
        End With
        tsAll.GridColumnStyles.Add(col0)

        col1 = New DataGridTextBoxColumn
        With col1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationType"
            .HeaderText = "Location Type"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsAll.GridColumnStyles.Add(col1)

        col2 = New DataGridTextBoxColumn
        With col2
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsAll.GridColumnStyles.Add(col2)

        col3 = New DataGridTextBoxColumn
        With col3
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerCode"
            .HeaderText = "Customer"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsAll.GridColumnStyles.Add(col3)

        col4 = New DataGridTextBoxColumn
        With col4
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "JobCode"
            .HeaderText = "Job"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsAll.GridColumnStyles.Add(col4)

        col5 = New DataGridTextBoxColumn
        With col5
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .TextBox.Enabled = False
            .HeaderText = "Vendor"
            .ReadOnly = True
            .Width = 150
        End With
        tsAll.GridColumnStyles.Add(col5)

        col6 = New DataGridTextBoxColumn
        With col6
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TrackerOtherCode"
            .HeaderText = "Other"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsAll.GridColumnStyles.Add(col6)

        ' OnRent appears as a check box column rather than as text.
        col11 = New DataGridBoolColumn()
        With col11
            .MappingName = "OnRent"
            .HeaderText = "ON RENT"
            .ReadOnly = True
            .Width = 60
        End With
        tsAll.GridColumnStyles.Add(col11)


        col7 = New DataGridTextBoxColumn
        With col7
            ' Format G shows the general date and time pattern, so both the date and the time of
            ' the period's start appear.
            .Format = "G"
            .FormatInfo = Nothing
            .MappingName = "StartDateTime"
            .TextBox.Enabled = False
            .HeaderText = "Start"
            .ReadOnly = True
            .Width = 100
        End With
        tsAll.GridColumnStyles.Add(col7)

        col12 = New DataGridTextBoxColumn
        With col12
            .Format = "G"
            .FormatInfo = Nothing
            .MappingName = "StopDateTime"
            .TextBox.Enabled = False
            ' StopDateTime is shown under the heading Last Post.
            .HeaderText = "Last Post"
            .ReadOnly = True
            .Width = 100
        End With
        tsAll.GridColumnStyles.Add(col12)

        col8 = New DataGridTextBoxColumn
        With col8
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comments"
            .HeaderText = "Comments"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsAll.GridColumnStyles.Add(col8)

        ' The MappingName must equal the TableName set in CreateTable for the grid to apply these
        ' column styles.
        tsAll.MappingName = "TrackerHistoryTable"
        dg.TableStyles.Add(tsAll)


    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            '1 = integer
            '2 = string
            '3 = boolean
            '4 = date
            '5 = single
            Return eTypeCriteria.StringCriteria
        End Get
    End Property

End Class
