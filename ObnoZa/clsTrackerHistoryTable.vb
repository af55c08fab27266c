' Loads, searches and displays tracker history records for units: where each unit was placed, its
' start and stop meter readings, and its rental rates and periods, joined to the unit, location,
' customer, job, vendor and other-code lookup tables. InitializeClass registers the sort orders
' and search types that CreateSelectCommand later compares against. CreateSelectCommand reads the
' chosen sort order, search type and criteria from base-class fields and turns them into one SQL
' statement, capped at intMaxRecords rows. GetCurrentRow copies the row in drCurrentRow into the
' public fld fields and derives the period costs from totals and rates. SetDataGrid builds grid
' column styles under the table name that CreateTable gives dtMaster.
Option Strict Off
Option Explicit On
Imports FWShared.ADOConnection
Imports FWShared.StringFunctions
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Windows.Forms

Public Class clsTrackerHistoryTable
    Inherits clsTableStandard

    ''' <summary>
    ''' These strings are added to colSortOrders in InitializeClass and matched against strSortOrder
    ''' in CreateSelectCommand, so any text change reaches both places through the constant.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortLocationType As String = "LOCATION TYPE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortCustomerCode As String = "CUSTOMER CODE"
    Public Const sortJobCode As String = "JOB CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortOtherCode As String = "OTHER CODE"

    ''' <summary>
    ''' Public copy of the current record, filled by GetCurrentRow; the cost fields further down are
    ''' computed there rather than read from the row.
    ''' </summary>
    Public fldIntUnitID As Integer
    Public fldStrUnitCode As String
    Public fldB_ActiveUnit As Boolean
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
    ''' Holds the TrackerOtherID column, and fldStrOtherCode holds TrackerOtherCode; the names
    ''' differ from the database columns.
    ''' </summary>
    Public fldIntOtherID As Integer
    Public fldStrOtherCode As String
    Public fldB_OnRent As Boolean
    Public fldStrComments As String
    Public fldD_StartDateTime As Date
    Public fldD_StopDateTime As Date
    Public fldSngStartOdometer As Single
    Public fldSngStopOdometer As Single
    Public fldSngStartHourMeter As Single
    Public fldSngStopHourMeter As Single
    Public fldSngStartOtherMeter As Single
    Public fldSngStopOtherMeter As Single
    Public fldSngHourlyRate As Single
    Public fldSngDailyRate As Single
    Public fldSngWeeklyRate As Single
    Public fldSngMonthlyRate As Single
    Public fldSngDiscountPercent As Single
    Public fldIntTotalHours As Integer
    Public fldIntTotalDays As Integer
    Public fldIntTotalWeeks As Integer
    Public fldIntTotalMonths As Integer
    ''' <summary>
    ''' Derived values: each period cost is the period total times its rate, and net is total minus
    ''' discount (see GetCurrentRow).
    ''' </summary>
    Public fldSngHourlyCost As Single
    Public fldSngDailyCost As Single
    Public fldSngWeeklyCost As Single
    Public fldSngMonthlyCost As Single
    Public fldSngTotalCost As Single
    Public fldSngDiscountCost As Single
    Public fldSngNetCost As Single

    ''' <summary>
    ''' Assigning Nothing to a value-type field gives its default: 0 for the numeric fields and
    ''' DateTime.MinValue for the two dates. Active and on-rent start as True, unlike the False that
    ''' GetCurrentRow uses when it finds no row.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        fldIntUnitID = Nothing
        fldStrUnitCode = Space(0)
        fldB_ActiveUnit = True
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
        fldB_OnRent = True
        fldStrComments = Space(0)
        fldD_StartDateTime = Nothing
        fldD_StopDateTime = Nothing
        fldSngStartOdometer = Nothing
        fldSngStopOdometer = Nothing
        fldSngStartHourMeter = Nothing
        fldSngStopHourMeter = Nothing
        fldSngStartOtherMeter = Nothing
        fldSngStopOtherMeter = Nothing
        fldSngHourlyRate = Nothing
        fldSngDailyRate = Nothing
        fldSngWeeklyRate = Nothing
        fldSngMonthlyRate = Nothing
        fldSngDiscountPercent = Nothing
        fldIntTotalHours = Nothing
        fldIntTotalDays = Nothing
        fldIntTotalWeeks = Nothing
        fldIntTotalMonths = Nothing
        fldSngHourlyCost = Nothing
        fldSngDailyCost = Nothing
        fldSngWeeklyCost = Nothing
        fldSngMonthlyCost = Nothing
        fldSngTotalCost = Nothing
        fldSngDiscountCost = Nothing
        fldSngNetCost = Nothing

    End Sub

    ''' <summary>
    ''' Defines the in-memory schema and names the table "TrackerHistoryTable". SetDataGrid sets
    ''' tsMaster.MappingName to the same name, and that match is how the grid applies the style to
    ''' this table. Meters and rates are Double columns, while the fields are Single; GetCurrentRow
    ''' narrows them with CSng.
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
            .Add("StopDateTime", System.Type.GetType("System.DateTime"))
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
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "TrackerHistoryTable"

        'add the table to our dataset
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Returns only the SELECT and FROM part. TOP intMaxRecords caps the row count, and because all
    ''' six joins are INNER, a history row is dropped whenever any one of its lookup IDs has no
    ''' match. The trailing space lets CreateSelectCommand append a WHERE clause directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Dim sSelect As String

        sSelect = "SELECT TOP " & intMaxRecords.ToString & " TrackerHistoryTable.SystemID, " & _
            "TrackerHistoryTable.UnitID, " & _
            "TrackerHistoryTable.LocationType, " & _
            "TrackerHistoryTable.LocationID, " & _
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
            "TrackerHistoryTable.DiscountPercent, " & _
            "TrackerHistoryTable.TotalHours, " & _
            "TrackerHistoryTable.TotalDays, " & _
            "TrackerHistoryTable.TotalWeeks, " & _
            "TrackerHistoryTable.TotalMonths, " & _
            "UnitMasterTable.UnitCode, " & _
            "UnitMasterTable.Active, " & _
            "LocationCodeTable.LocationCode, " & _
            "CustomerCodeTable.CustomerCode, " & _
            "JobCodeTable.JobCode, " & _
            "VendorCodeTable.VendorCode, " & _
            "TrackerOtherCodeTable.TrackerOtherCode " & _
            "FROM TrackerHistoryTable " & _
            "INNER JOIN LocationCodeTable ON TrackerHistoryTable.LocationID = LocationCodeTable.LocationID " & _
            "INNER JOIN JobCodeTable ON TrackerHistoryTable.JobID = JobCodeTable.JobID " & _
            "INNER JOIN CustomerCodeTable ON TrackerHistoryTable.CustomerID = CustomerCodeTable.CustomerID " & _
            "INNER JOIN VendorCodeTable ON TrackerHistoryTable.VendorID = VendorCodeTable.VendorID " & _
            "INNER JOIN TrackerOtherCodeTable ON TrackerHistoryTable.TrackerOtherID = TrackerOtherCodeTable.TrackerOtherID " & _
            "INNER JOIN UnitMasterTable ON TrackerHistoryTable.UnitID = UnitMasterTable.UnitID "

        GetBasicSelectCommand = sSelect

    End Function

    ''' <summary>
    ''' Each sort key picks both the filter column and the ordering. Every order after the first key
    ''' falls back to unit code, then newest start and stop times first.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        Dim sWhere As String = Space(0)
        Dim sOrder As String = Space(0)
        Dim dDefaultStartDate As Date = CDate("01/01/1980")
        ' Doubling single quotes keeps the criteria inside the quoted SQL literal. For example,
        ' O'Neil becomes O''Neil.
        Dim sCriteria As String = Replace(Me.strCriteria, "'", "''")

        Select Case Me.strSortOrder
            Case sortUnitID
                ' A WHERE clause is added only when criteria text was supplied; otherwise all rows
                ' (up to the TOP limit) come back in the chosen order.
                If Me.strCriteria <> Space(0) Then
                    ' "FIND FIRST" uses >=, so criteria "B" returns "B", "BX" and "C" but not
                    ' "AZ", in collation order. "EXACT" uses equality. Any other search type,
                    ' including "CONTAINS", falls to the LIKE '%text%' branch.
                    If Me.strTypeSearch = "FIND FIRST" Then
                        sWhere = "Where UnitMasterTable.UnitCode  >= '" & sCriteria & "' "
                    ElseIf Me.strTypeSearch = "EXACT" Then
                        sWhere = "Where UnitMasterTable.UnitCode  = '" & sCriteria & "' "
                    Else
                        sWhere = "Where UnitMasterTable.UnitCode Like '%" & sCriteria & "%' "
                    End If
                End If
                ' Within one unit, the most recent history rows appear first.
                sOrder = "UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortCustomerCode
                If Me.strCriteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        sWhere = "Where CustomerCodeTable.CustomerCode  >= '" & sCriteria & "' "
                    ElseIf Me.strTypeSearch = "EXACT" Then
                        sWhere = "Where CustomerCodeTable.CustomerCode  = '" & sCriteria & "' "
                    Else
                        sWhere = "Where CustomerCodeTable.CustomerCode Like '%" & sCriteria & "%' "
                    End If
                End If
                sOrder = "CustomerCodeTable.CustomerCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortJobCode
                If Me.strCriteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        sWhere = "Where JobCodeTable.JobCode  >= '" & sCriteria & "' "
                    ElseIf Me.strTypeSearch = "EXACT" Then
                        sWhere = "Where JobCodeTable.JobCode  = '" & sCriteria & "' "
                    Else
                        sWhere = "Where JobCodeTable.JobCode Like '%" & sCriteria & "%' "
                    End If
                End If
                sOrder = "JobCodeTable.JobCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortLocationCode
                If Me.strCriteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        sWhere = "Where LocationCodeTable.LocationCode  >= '" & sCriteria & "' "
                    ElseIf Me.strTypeSearch = "EXACT" Then
                        sWhere = "Where LocationCodeTable.LocationCode  = '" & sCriteria & "' "
                    Else
                        sWhere = "Where LocationCodeTable.LocationCode Like '%" & sCriteria & "%' "
                    End If
                End If
                sOrder = "LocationCodeTable.LocationCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortVendorCode
                If Me.strCriteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        sWhere = "Where VendorCodeTable.VendorCode  >= '" & sCriteria & "' "
                    ElseIf Me.strTypeSearch = "EXACT" Then
                        sWhere = "Where VendorCodeTable.VendorCode  = '" & sCriteria & "' "
                    Else
                        sWhere = "Where VendorCodeTable.VendorCode Like '%" & sCriteria & "%' "
                    End If
                End If
                sOrder = "VendorCodeTable.VendorCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            Case sortOtherCode
                If Me.strCriteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        sWhere = "Where TrackerOtherCodeTable.TrackerOtherCode  >= '" & sCriteria & "' "
                    ElseIf Me.strTypeSearch = "EXACT" Then
                        sWhere = "Where TrackerOtherCodeTable.TrackerOtherCode  = '" & sCriteria & "' "
                    Else
                        sWhere = "Where TrackerOtherCodeTable.TrackerOtherCode Like '%" & sCriteria & "%' "
                    End If
                End If
                sOrder = "TrackerOtherCodeTable.TrackerOtherCode, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
            ' Location type is a column of the history table itself, so this filter needs no
            ' lookup table.
            Case sortLocationType
                If Me.strCriteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        sWhere = "Where TrackerHistoryTable.LocationType  >= '" & sCriteria & "' "
                    ElseIf Me.strTypeSearch = "EXACT" Then
                        sWhere = "Where TrackerHistoryTable.LocationType  = '" & sCriteria & "' "
                    Else
                        sWhere = "Where TrackerHistoryTable.LocationType Like '%" & sCriteria & "%' "
                    End If
                End If
                sOrder = "TrackerHistoryTable.LocationType, UnitMasterTable.UnitCode, TrackerHistoryTable.StartDateTime DESC, TrackerHistoryTable.StopDateTime DESC"
        End Select

        ' Each sWhere already ends in a space, so the pieces join into a valid statement. The
        ' result is stored on cmdSQLSelect rather than executed here.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & sWhere & " Order By " & sOrder & ";"

    End Sub

    ''' <summary>
    ''' These four overrides have no body, so calling them does nothing for this table.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
    End Sub

    Protected Overrides Sub CreateLookBackward()
    End Sub

    Protected Overrides Sub CreateLookCode()
    End Sub

    Protected Overrides Sub CreateLookID()
    End Sub

    ''' <summary>
    ''' Copies the current row into the fld fields, or resets them all when there is no usable row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim bIsBad As Boolean = False

        'probably should never happen, but if no current row was found
        'just zero everything out
        If IsNothing(drCurrentRow) = True Then
            bIsBad = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bIsBad = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bIsBad = True
        End If

        If bIsBad = False Then
            ' Columns are read by name, so they must exist in the row's table with non-null
            ' values. CInt, CStr and the other conversions fail on DBNull.
            fldIntUnitID = CInt(drCurrentRow.Item("UnitID"))
            fldStrUnitCode = CStr(drCurrentRow.Item("UnitCode"))
            fldStrLocationType = CStr(drCurrentRow.Item("LocationType"))
            fldIntLocationID = CInt(drCurrentRow.Item("LocationID"))
            fldStrLocationCode = CStr(drCurrentRow.Item("LocationCode"))
            fldIntCustomerID = CInt(drCurrentRow.Item("CustomerID"))
            fldStrCustomerCode = CStr(drCurrentRow.Item("CustomerCode"))
            fldIntJobID = CInt(drCurrentRow.Item("JobID"))
            fldStrJobCode = CStr(drCurrentRow.Item("JobCode"))
            fldIntVendorID = CInt(drCurrentRow.Item("VendorID"))
            fldStrVendorCode = CStr(drCurrentRow.Item("VendorCode"))
            fldIntOtherID = CInt(drCurrentRow.Item("TrackerOtherID"))
            fldStrOtherCode = CStr(drCurrentRow.Item("TrackerOtherCode"))
            fldB_OnRent = CBool(drCurrentRow.Item("OnRent"))
            fldStrComments = CStr(drCurrentRow.Item("Comments"))
            fldD_StartDateTime = CDate(drCurrentRow.Item("StartDateTime"))
            fldD_StopDateTime = CDate(drCurrentRow.Item("StopDateTime"))
            fldSngStartOdometer = CSng(drCurrentRow.Item("StartOdometer"))
            fldSngStopOdometer = CSng(drCurrentRow.Item("StopOdometer"))
            fldSngStartHourMeter = CSng(drCurrentRow.Item("StartHourMeter"))
            fldSngStopHourMeter = CSng(drCurrentRow.Item("StopHourMeter"))
            fldSngStartOtherMeter = CSng(drCurrentRow.Item("StartOtherMeter"))
            fldSngStopOtherMeter = CSng(drCurrentRow.Item("StopOtherMeter"))
            fldSngHourlyRate = CSng(drCurrentRow.Item("HourlyRate"))
            fldSngDailyRate = CSng(drCurrentRow.Item("DailyRate"))
            fldSngWeeklyRate = CSng(drCurrentRow.Item("WeeklyRate"))
            fldSngMonthlyRate = CSng(drCurrentRow.Item("MonthlyRate"))
            ' The totals are whole numbers taken straight from the row, not computed from the
            ' start and stop dates or meters.
            fldIntTotalHours = CInt(drCurrentRow.Item("TotalHours"))
            fldIntTotalDays = CInt(drCurrentRow.Item("TotalDays"))
            fldIntTotalWeeks = CInt(drCurrentRow.Item("TotalWeeks"))
            fldIntTotalMonths = CInt(drCurrentRow.Item("TotalMonths"))
            fldSngDiscountPercent = CSng(drCurrentRow.Item("DiscountPercent"))
            ' The example figures that follow are traced through the lines below. With TotalHours
            ' 10 at HourlyRate 25, HourlyCost is 250. With TotalDays 2 at DailyRate 100, DailyCost
            ' is 200, so TotalCost is 450 if weeks and months are zero.
            fldSngHourlyCost = (fldIntTotalHours * fldSngHourlyRate)
            fldSngDailyCost = (fldIntTotalDays * fldSngDailyRate)
            fldSngWeeklyCost = (fldIntTotalWeeks * fldSngWeeklyRate)
            fldSngMonthlyCost = (fldIntTotalMonths * fldSngMonthlyRate)
            fldSngTotalCost = (fldSngHourlyCost + fldSngDailyCost + fldSngWeeklyCost + fldSngMonthlyCost)
            ' DiscountPercent is multiplied in directly, so it acts as a fraction. With 0.1 and
            ' TotalCost 450, DiscountCost is 45 and NetCost is 405.
            fldSngDiscountCost = (fldSngTotalCost * fldSngDiscountPercent)
            fldSngNetCost = (fldSngTotalCost - fldSngDiscountCost)
        Else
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
            fldD_StartDateTime = Today
            fldD_StopDateTime = Today
            fldSngStartOdometer = 0
            fldSngStopOdometer = 0
            fldSngStartHourMeter = 0
            fldSngStopHourMeter = 0
            fldSngStartOtherMeter = 0
            fldSngStopOtherMeter = 0
            fldSngHourlyRate = 0
            fldSngDailyRate = 0
            fldSngWeeklyRate = 0
            fldSngMonthlyRate = 0
            fldIntTotalHours = 0
            fldIntTotalDays = 0
            fldIntTotalWeeks = 0
            fldIntTotalMonths = 0
            fldSngDiscountPercent = 0
            fldSngHourlyCost = 0
            fldSngDailyCost = 0
            fldSngWeeklyCost = 0
            fldSngMonthlyCost = 0
            fldSngTotalCost = 0
            fldSngDiscountCost = 0
            fldSngNetCost = 0
        End If

    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property

    ''' <summary>
    ''' Sets up the lists and defaults before the data table is initialised. TypeSearch values must
    ''' spell exactly "FIND FIRST" or "EXACT" for CreateSelectCommand to pick those branches. Only
    ''' "NO FILTER" is offered, and CreateSelectCommand reads no filter.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "TrackerHistoryTable"

        With colFilters
            .Add("NO FILTER")
        End With

        With colSortOrders
            .Add(sortUnitID)
            .Add(sortLocationType)
            .Add(sortCustomerCode)
            .Add(sortJobCode)
            .Add(sortLocationCode)
            .Add(sortVendorCode)
            .Add(sortOtherCode)
        End With
        ' The default is to sort by unit code, searching with FIND FIRST, as set just below.
        SortOrder = sortUnitID

        With colSearches
            .Add("FIND FIRST")
            .Add("EXACT")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Styles a read-only grid of unit, location, customer, job, vendor, other code, on-rent flag,
    ''' start, last post and comments. Each MappingName must equal a column name in the bound data,
    ''' or that column is not shown.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        'variable to hold the dataset table name to match with the
        'datagrid table name
        Dim MasterTableName As String
        Dim cbcActive As DataGridBoolColumn
        Dim tsMaster As DataGridTableStyle = New DataGridTableStyle

        MasterTableName = FieldName()
        ' If the grid already holds a table style, this replaces the style created above with the
        ' grid's first existing style, whose columns are rebuilt below.
        If dg.TableStyles.Count > 0 Then
            tsMaster = dg.TableStyles.Item(0)
            tsMaster.GridColumnStyles.Clear()
        End If

        'unit id column
        Dim csMaster As DataGridTextBoxColumn = New DataGridTextBoxColumn
        With csMaster
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .ReadOnly = True
            .Width = 90
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        'Location Type column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationType"
            .HeaderText = "Location Type"
            .ReadOnly = True
            .Width = 100
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        'Location Code column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        'Customer Code column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerCode"
            .HeaderText = "Customer"
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        'Job Code column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "JobCode"
            .HeaderText = "Job"
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        'Vendor Code column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "Vendor"
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        'Tracker Other Code column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TrackerOtherCode"
            .HeaderText = "Other"
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        ' A boolean column shows OnRent as a check box.
        cbcActive = New DataGridBoolColumn
        With cbcActive
            .MappingName = "OnRent"
            .HeaderText = "ON RENT"
            .ReadOnly = True
            .Width = 60
        End With
        tsMaster.GridColumnStyles.Add(cbcActive)

        'Start Date column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            ' The "G" format shows the general date pattern with the long time, so both date and
            ' time of day appear.
            .Format = "G"
            .FormatInfo = Nothing
            .MappingName = "StartDateTime"
            .HeaderText = "Start"
            .ReadOnly = True
            .Width = 100
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        'Stop Date column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            .Format = "G"
            .FormatInfo = Nothing
            .MappingName = "StopDateTime"
            ' StopDateTime is labelled "Last Post" in the grid.
            .HeaderText = "Last Post"
            .ReadOnly = True
            .Width = 100
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        'Comments column
        csMaster = New DataGridTextBoxColumn
        With csMaster
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comments"
            .HeaderText = "Comments"
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(csMaster)

        ' The name must match dtMaster.TableName from CreateTable for the grid to use this style.
        tsMaster.MappingName = "TrackerHistoryTable"
        ' When the style came from the grid's own collection, it is already present and is not
        ' added a second time.
        If Not dg.TableStyles.Contains(tsMaster) Then
            dg.TableStyles.Add(tsMaster)
        End If
    End Sub

    ''' <summary>
    ''' Reports that criteria are text, which matches the quoted literals that CreateSelectCommand
    ''' builds for every sort key.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get
    End Property

End Class
