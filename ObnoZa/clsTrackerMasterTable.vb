' Wraps the tracker master table for the shared table-browsing base class. It defines the local
' DataTable schema and builds a SELECT that joins each tracker row to its unit, location,
' customer, job, vendor and other code. It turns the current sort order, search type and criteria
' into a WHERE and ORDER BY clause. InitializeClass registers the sort, search and filter choices
' and their defaults, which CreateSelectCommand later switches on. GetCurrentRow copies
' drCurrentRow into the public fld fields, or blanks them when there is no usable row. SetDataGrid
' lays out read-only grid columns whose mapping names match the query's column names.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsTrackerMasterTable
    Inherits ObnoZa.clsTableStandard

    Private cmdInsertHistory As New SqlCommand
    Private cmdInsertStats As New SqlCommand
    Private cmdUpdateStats As New SqlCommand
    Private cmdSelectStats As New SqlCommand
    ''' <summary>
    ''' Each sort name is both an entry added to colSortOrders in InitializeClass and a Case label
    ''' in CreateSelectCommand. Renaming one changes both the choice offered and the query branch it
    ''' selects.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortLocationType As String = "LOCATION TYPE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortCustomerCode As String = "CUSTOMER CODE"
    Public Const sortJobCode As String = "JOB CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortOtherCode As String = "OTHER CODE"

    ''' <summary>
    ''' GetCurrentRow fills the unit, location, customer, job, vendor, other, comment, start, rate
    ''' and last-meter fields from the current row. The active, cost, count and stop fields are not
    ''' assigned anywhere in this class.
    ''' </summary>
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_ActiveUnit As Boolean = True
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
    Public fldB_OnRent As Boolean = True
    Public fldStrComments As String = Space(0)
    Public fldD_StartDateTime As Date = CType(Nothing, Date)
    Public fldSngStartOdometer As Single = 0.0
    Public fldSngStartHourMeter As Single = 0.0
    Public fldSngStartOtherMeter As Single = 0.0
    Public fldSngHourlyRate As Single = 0.0
    Public fldSngDailyRate As Single = 0.0
    Public fldSngWeeklyRate As Single = 0.0
    Public fldSngMonthlyRate As Single = 0.0
    Public fldSngDiscountPercent As Single = 0.0
    Public fldIntHours As Integer = 0
    Public fldIntDays As Integer = 0
    Public fldIntWeeks As Integer = 0
    Public fldIntMonths As Integer = 0
    Public fldSngHourlyCost As Single = 0.0
    Public fldSngDailyCost As Single = 0.0
    Public fldSngWeeklyCost As Single = 0.0
    Public fldSngMonthlyCost As Single = 0.0
    Public fldSngTotalCost As Single = 0.0
    Public fldSngDiscountCost As Single = 0.0
    Public fldSngNetCost As Single = 0.0

    Public fldSngLastOdometer As Single = 0.0
    Public fldSngLastHourMeter As Single = 0.0
    Public fldSngLastOtherMeter As Single = 0.0

    Dim bBillOnSaturday As Boolean = True
    Dim bBillOnSunday As Boolean = True
    Dim tStartTime As Date = CType(Nothing, Date)
    Dim tStopTime As Date = CType(Nothing, Date)
    Dim intHoursForDailyRate As Short = 0
    Dim intDaysForWeeklyRate As Short = 0
    Dim intWeeksForMonthlyRate As Short = 0

    Public fldDStopDateTime As Date = CType(Nothing, Date)
    Public fldSngStopOdometer As Single = 0.0
    Public fldsngStopHourMeter As Single = 0.0
    Public fldSngStopOtherMeter As Single = 0.0
    Public fldIntNewSelectedID As Integer = 0
    Public fldStrNewLocationType As String = Space(0)

    Protected Overrides Sub CreateTable()

        ' GetCurrentRow and SetDataGrid look these columns up by name, so their order matters only
        ' for index access. With this order, index 1 is UnitCode, the column GetCurrentRow tests
        ' for DBNull.
        With dtMaster.Columns
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("UnitCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("LocationType", Type.GetType("System.String"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("LocationCode", Type.GetType("System.String"))
            .Add("CustomerID", Type.GetType("System.Int32"))
            .Add("CustomerCode", Type.GetType("System.String"))
            .Add("JobID", Type.GetType("System.Int32"))
            .Add("JobCode", Type.GetType("System.String"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("VendorCode", Type.GetType("System.String"))
            .Add("OtherID", Type.GetType("System.Int32"))
            .Add("OtherCode", Type.GetType("System.String"))

            .Add("StartDateTime", Type.GetType("System.DateTime"))
            .Add("StartOdometer", Type.GetType("System.Double"))
            .Add("StartHourMeter", Type.GetType("System.Double"))
            .Add("StartOtherMeter", Type.GetType("System.Double"))

            .Add("HourlyRate", Type.GetType("System.Double"))
            ' WeeklyRate is added before DailyRate. Named lookups don't care, but the ordinals of
            ' every later column depend on this order.
            .Add("WeeklyRate", Type.GetType("System.Double"))
            .Add("DailyRate", Type.GetType("System.Double"))
            .Add("MonthlyRate", Type.GetType("System.Double"))
            .Add("DiscountPercent", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        ' This name must equal the table style MappingName set in SetDataGrid, or the grid will
        ' not apply those column styles to this table.
        dtMaster.TableName = "TrackerMasterTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP caps the result at intMaxRecords rows. Because every join is INNER, a tracker row
        ' whose LocationID, JobID, CustomerID, VendorID, TrackerOtherID or UnitID has no match in
        ' its code table is left out entirely. The query also returns columns that CreateTable
        ' never defines, such as OnRent, Comments, TrackerOtherID and the Last meters, and
        ' GetCurrentRow reads those. The trailing space lets a WHERE clause be appended directly.
        Return "SELECT TOP " & intMaxRecords.ToString & " " & "TrackerMasterTable.SystemID, TrackerMasterTable.UnitID, " & "TrackerMasterTable.LocationType, TrackerMasterTable.LocationID, " & "TrackerMasterTable.CustomerID, TrackerMasterTable.JobID, TrackerMasterTable.VendorID, " & "TrackerMasterTable.TrackerOtherID, TrackerMasterTable.OnRent, TrackerMasterTable.Comments, " & "TrackerMasterTable.StartDateTime, TrackerMasterTable.StartOdometer, " & "TrackerMasterTable.StartHourMeter, TrackerMasterTable.StartOtherMeter, " & "TrackerMasterTable.HourlyRate, TrackerMasterTable.DailyRate, " & "TrackerMasterTable.WeeklyRate, TrackerMasterTable.MonthlyRate, " & "TrackerMasterTable.DiscountPercent, TrackerMasterTable.TotalHours, TrackerMasterTable.TotalDays, " & "TrackerMasterTable.TotalWeeks, TrackerMasterTable.TotalMonths, " & "UnitMasterTable.UnitCode, UnitMasterTable.Active, " & "UnitMasterTable.LastOdometer, UnitMasterTable.LastHourMeter, " & "UnitMasterTable.LastOtherMeter, LocationCodeTable.LocationCode, " & "CustomerCodeTable.CustomerCode, JobCodeTable.JobCode, " & "VendorCodeTable.VendorCode, TrackerOtherCodeTable.TrackerOtherCode " & "FROM TrackerMasterTable INNER JOIN LocationCodeTable ON " & "TrackerMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & "JobCodeTable ON TrackerMasterTable.JobID = JobCodeTable.JobID INNER JOIN " & "CustomerCodeTable ON TrackerMasterTable.CustomerID = CustomerCodeTable.CustomerID " & "INNER JOIN VendorCodeTable ON " & "TrackerMasterTable.VendorID = VendorCodeTable.VendorID INNER JOIN " & "TrackerOtherCodeTable ON TrackerMasterTable.TrackerOtherID = " & "TrackerOtherCodeTable.TrackerOtherID INNER JOIN UnitMasterTable ON " & "TrackerMasterTable.UnitID = UnitMasterTable.UnitID "

    End Function
    Protected Overrides Sub CreateSelectCommand()

        ' Stays empty when no criteria is given, so the query returns all joined rows, up to the
        ' TOP limit, in the chosen order.
        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)
        Dim dtStartDate As Date = CType("01/01/1980", Date)
        ' Doubling single quotes keeps the criteria inside its quoted SQL literal; for example,
        ' O'Neil becomes O''Neil. Only quotes are changed, so % and _ typed by the user still act
        ' as LIKE wildcards in a contains search.
        Dim strCriteriaSql As String = Replace(strCriteria, "'", "''")


        ' Every case follows the same pattern on a different column: FIND FIRST compares with >=,
        ' EXACT with =, and any other search type with Like '%text%'. Each case then sets an ORDER
        ' BY that leads with that column.
        Select Case strSortOrder

            Case sortUnitID

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        ' The >= test returns the first matching code and every code that sorts
                        ' after it. Combined with the ascending ORDER BY, the first row is the
                        ' nearest match rather than a filtered set.
                        strWhere = "Where UnitMasterTable.UnitCode  >= '" & _
                            strCriteriaSql & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where UnitMasterTable.UnitCode  = '" & _
                            strCriteriaSql & "' "
                    Else
                        ' Any search type other than FIND FIRST or EXACT ends up here, including
                        ' the CONTAINS choice registered in InitializeClass.
                        strWhere = "Where UnitMasterTable.UnitCode Like '%" & _
                            strCriteriaSql & "%' "
                    End If
                End If


                strOrderBy = "UnitMasterTable.UnitCode"

            Case sortCustomerCode

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where CustomerCodeTable.CustomerCode  >= '" & _
                            strCriteriaSql & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where CustomerCodeTable.CustomerCode  = '" & _
                            strCriteriaSql & "' "
                    Else
                        strWhere = "Where CustomerCodeTable.CustomerCode Like '%" & _
                            strCriteriaSql & "%' "
                    End If
                End If


                ' Unit code is the secondary key, so rows that share a customer code come out in
                ' unit order.
                strOrderBy = "CustomerCodeTable.CustomerCode, UnitMasterTable.UnitCode"

            Case sortJobCode

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where JobCodeTable.JobCode  >= '" & _
                            strCriteriaSql & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where JobCodeTable.JobCode  = '" & _
                            strCriteriaSql & "' "
                    Else
                        strWhere = "Where JobCodeTable.JobCode Like '%" & _
                            strCriteriaSql & "%' "
                    End If
                End If


                strOrderBy = "JobCodeTable.JobCode, UnitMasterTable.UnitCode"

            Case sortLocationCode

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where LocationCodeTable.LocationCode  >= '" & _
                            strCriteriaSql & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where LocationCodeTable.LocationCode  = '" & _
                            strCriteriaSql & "' "
                    Else
                        strWhere = "Where LocationCodeTable.LocationCode Like '%" & _
                            strCriteriaSql & "%' "
                    End If
                End If
                strOrderBy = "LocationCodeTable.LocationCode, UnitMasterTable.UnitCode"

            Case sortVendorCode

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where VendorCodeTable.VendorCode  >= '" & _
                            strCriteriaSql & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where VendorCodeTable.VendorCode  = '" & _
                            strCriteriaSql & "' "
                    Else
                        strWhere = "Where VendorCodeTable.VendorCode Like '%" & _
                            strCriteriaSql & "%' "
                    End If
                End If
                strOrderBy = "VendorCodeTable.VendorCode, UnitMasterTable.UnitCode"

            Case sortOtherCode

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where TrackerOtherCodeTable.TrackerOtherCode  >= '" & _
                            strCriteriaSql & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where TrackerOtherCodeTable.TrackerOtherCode  = '" & _
                            strCriteriaSql & "' "
                    Else
                        strWhere = "Where TrackerOtherCodeTable.TrackerOtherCode Like '%" & _
                            strCriteriaSql & "%' "
                    End If
                End If
                strOrderBy = "TrackerOtherCodeTable.TrackerOtherCode, UnitMasterTable.UnitCode"

            Case sortLocationType

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        ' LocationType lives on TrackerMasterTable itself, not on a joined code
                        ' table, so this branch filters the tracker column directly.
                        strWhere = "Where TrackerMasterTable.LocationType  >= '" & _
                            strCriteriaSql & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where TrackerMasterTable.LocationType  = '" & _
                            strCriteriaSql & "' "
                    Else
                        strWhere = "Where TrackerMasterTable.LocationType Like '%" & _
                            strCriteriaSql & "%' "
                    End If
                End If
                strOrderBy = "TrackerMasterTable.LocationType, UnitMasterTable.UnitCode"
        End Select

        ' Worked example: sort CUSTOMER CODE, search FIND FIRST and criteria O'Neil give the base
        ' SELECT followed by "Where CustomerCodeTable.CustomerCode >= 'O''Neil'  Order By
        ' CustomerCodeTable.CustomerCode, UnitMasterTable.UnitCode;".
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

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

        ' The fields are blanked when there is no row, when the row has been detached from its
        ' table, or when its second column is null.
        Dim bGoBlank As Boolean = False

        If IsNothing(drCurrentRow) Then
            bGoBlank = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bGoBlank = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bGoBlank = True
        End If

        If Not (bGoBlank) Then

            ' Apart from Item(1), no column is checked for DBNull, so every column read below must
            ' hold a value or CType throws. Double columns are narrowed to Single here, which
            ' Option Strict Off allows.
            fldIntUnitID = CType(drCurrentRow.Item("UnitID"), Integer)
            fldStrUnitCode = CType(drCurrentRow.Item("UnitCode"), String)
            fldStrLocationType = CType(drCurrentRow.Item("LocationType"), String)
            fldIntLocationID = CType(drCurrentRow.Item("LocationID"), Integer)
            fldStrLocationCode = CType(drCurrentRow.Item("LocationCode"), String)
            fldIntCustomerID = CType(drCurrentRow.Item("CustomerID"), Integer)
            fldStrCustomerCode = CType(drCurrentRow.Item("CustomerCode"), String)
            fldIntJobID = CType(drCurrentRow.Item("JobID"), Integer)
            fldStrJobCode = CType(drCurrentRow.Item("JobCode"), String)
            fldIntVendorID = CType(drCurrentRow.Item("VendorID"), Integer)
            fldStrVendorCode = CType(drCurrentRow.Item("VendorCode"), String)
            ' The query names these columns TrackerOtherID and TrackerOtherCode, while the fields
            ' use the shorter Other names.
            fldIntOtherID = CType(drCurrentRow.Item("TrackerOtherID"), Integer)
            fldStrOtherCode = CType(drCurrentRow.Item("TrackerOtherCode"), String)
            fldB_OnRent = CType(drCurrentRow.Item("OnRent"), Boolean)
            fldStrComments = CType(drCurrentRow.Item("Comments"), String)
            fldD_StartDateTime = CType(drCurrentRow.Item("StartDateTime"), Date)
            fldSngStartOdometer = CType(drCurrentRow.Item("StartOdometer"), Single)
            fldSngStartHourMeter = CType(drCurrentRow.Item("StartHourMeter"), Single)
            fldSngStartOtherMeter = CType(drCurrentRow.Item("StartOtherMeter"), Single)
            fldSngHourlyRate = CType(drCurrentRow.Item("HourlyRate"), Single)
            fldSngDailyRate = CType(drCurrentRow.Item("DailyRate"), Single)
            fldSngWeeklyRate = CType(drCurrentRow.Item("WeeklyRate"), Single)
            fldSngMonthlyRate = CType(drCurrentRow.Item("MonthlyRate"), Single)
            fldSngDiscountPercent = CType(drCurrentRow.Item("DiscountPercent"), Single)
            ' The Last meter values come from UnitMasterTable through the join, so they describe
            ' the unit's latest readings rather than this tracker record's start readings.
            fldSngLastHourMeter = CType(drCurrentRow.Item("LastHourMeter"), Single)
            fldSngLastOdometer = CType(drCurrentRow.Item("LastOdometer"), Single)
            fldSngLastOtherMeter = CType(drCurrentRow.Item("LastOtherMeter"), Single)


        Else ' we must be past last record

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
            ' Today gives the current date at midnight rather than an empty date, so a blank
            ' record still carries a usable start value.
            fldD_StartDateTime = Today
            fldSngStartOdometer = 0.0
            fldSngStartHourMeter = 0.0
            fldSngStartOtherMeter = 0.0
            fldSngHourlyRate = 0.0
            fldSngDailyRate = 0.0
            fldSngWeeklyRate = 0.0
            fldSngMonthlyRate = 0.0
            fldSngDiscountPercent = 0.0
            fldSngLastHourMeter = 0.0
            fldSngLastOdometer = 0.0
            fldSngLastOtherMeter = 0.0


        End If


    End Sub
    ''' <summary>
    ''' The Get body is empty, so the property returns Nothing, and SetDataGrid reads that value
    ''' into strFieldName.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property

    Public Overrides Sub InitializeClass()

        ' This value, the table's DataTable name and the grid style MappingName all use the same
        ' string.
        TableName = "TrackerMasterTable"

        With colFilters
            ' NO FILTER is the only filter offered, and CreateSelectCommand never reads a filter.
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
        SortOrder = sortUnitID
        With colSearches
            ' These strings must match exactly the literals compared in CreateSelectCommand. A
            ' changed spelling silently falls through to the contains branch.
            .Add("FIND FIRST")
            .Add("EXACT")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        ' The defaults for sort order and search type are assigned before this call, so they are
        ' already in place when InitializeDataTable runs.
        InitializeDataTable()


    End Sub
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim strFieldName As String
        Dim chkActive As DataGridBoolColumn
        Dim ts As New DataGridTableStyle

        strFieldName = FieldName
        ' The new DataGridTableStyle is replaced by the grid's first existing style, so the grid
        ' must already hold at least one table style or this index throws.
        ts = dg.TableStyles(0)

        Dim txtUnitID As New DataGridTextBoxColumn
        With txtUnitID
            .Format = ""
            .FormatInfo = Nothing
            ' The Unit ID column shows the unit's code, not the numeric UnitID.
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .ReadOnly = True
            .Width = 90
        End With
        ts.GridColumnStyles.Add(txtUnitID)

        Dim txtLocationType As New DataGridTextBoxColumn
        With txtLocationType
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationType"
            .HeaderText = "Location Type"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(txtLocationType)

        Dim txtLocationCode As New DataGridTextBoxColumn
        With txtLocationCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(txtLocationCode)

        Dim txtCustomerCode As New DataGridTextBoxColumn
        With txtCustomerCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerCode"
            .HeaderText = "Customer"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(txtCustomerCode)

        Dim txtJobCode As New DataGridTextBoxColumn
        With txtJobCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "JobCode"
            .HeaderText = "Job"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(txtJobCode)

        Dim txtVendorCode As New DataGridTextBoxColumn
        With txtVendorCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "Vendor"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(txtVendorCode)

        Dim txtOtherCode As New DataGridTextBoxColumn
        With txtOtherCode
            .Format = ""
            .FormatInfo = Nothing
            ' TrackerOtherCode exists only in the query's result columns, not in the CreateTable
            ' schema.
            .MappingName = "TrackerOtherCode"
            .HeaderText = "Other"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(txtOtherCode)

        chkActive = New DataGridBoolColumn()

        With chkActive
            ' Despite the variable's name, this checkbox shows OnRent, not the unit's Active flag.
            .MappingName = "OnRent"
            .HeaderText = "ON RENT"
            .ReadOnly = True
            .Width = 60
        End With
        ts.GridColumnStyles.Add(chkActive)


        Dim txtStartTimeDate As New DataGridTextBoxColumn
        With txtStartTimeDate
            ' The "G" format shows the start as a general date with long time.
            .Format = "G"
            .FormatInfo = Nothing
            .MappingName = "StartDateTime"
            .HeaderText = "Start"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(txtStartTimeDate)

        Dim txtComments As New DataGridTextBoxColumn
        With txtComments
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comments"
            .HeaderText = "Comments"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(txtComments)

        ' This must match the DataTable name TrackerMasterTable for the grid to use these column
        ' styles.
        ts.MappingName = "TrackerMasterTable"
        dg.TableStyles.Add(ts)

    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Every search compares a text code inside a quoted SQL literal, which is consistent
            ' with reporting string criteria.
            Return eTypeCriteria.StringCriteria

        End Get
    End Property
End Class
