' Reads and lists preventive-maintenance schedule rows from UnitPMScheduleTable as a subclass of
' clsTableStandard, with each row joined to its unit, repair code, unit status and model.
' InitializeClass sets the filter, sort and search choices and the pick lists, then builds the
' data table laid out by CreateTable. CreateSelectCommand combines strSortOrder, strTypeSearch,
' strCriteria and Filter into a WHERE and ORDER BY clause and appends it to the shared SELECT from
' GetBasicSelectCommand. GetCurrentRow copies drCurrentRow into the public fld fields, or loads
' defaults when there is no usable row. SetDataGrid shows the same columns in a read-only grid
' bound by the table name.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient


Public Class clsUnitPMScheduleTable

    Inherits clsTableStandard

    ''' <summary>
    ''' Pick lists filled in InitializeClass for the three text columns. The first entry of each
    ''' list ("EACH", "FLOATING", "0 - NO OTHER LEVELS INCLUDED") is the value GetCurrentRow gives a
    ''' new row.
    ''' </summary>
    Public colFrequency As New ArrayList
    Public colTypeSchedule As New ArrayList
    Public colServiceLevel As New ArrayList

    ''' <summary>
    ''' Sort keys compared against strSortOrder in CreateSelectCommand and SortOrder in
    ''' TypeCriteria. Only the unit code and repair code keys are added to colSortOrders. Both
    ''' methods also handle the unit ID and schedule ID keys, which take a numeric criteria.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT CODE"
    '^^^3
    Public Const sortRepairCode As String = "REPAIR CODE"
    '^^^3
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortScheduleID As String = "SCHEDULE ID"
    '=========================================================================
    '
    ' file clsUnitPMScheduleTable.cls
    '
    ' description    non-UI class
    '
    ' This code supports the following table:
    '
    '   UnitPMScheduleTable
    '
    ' This code provides the following:
    '
    ' Create all fields in the table
    ' Create all queries
    ' Provide a method to get each field individually
    ' To set a criteria
    '=========================================================================
    ' Local variables to hold the data value
    Public fldIntScheduleID As Integer = 0
    Public fldIntUnitID As Integer = 0
    ''' <summary>
    ''' These two flags come from the joined UnitMasterTable.Active and
    ''' UnitStatusCodeTable.ActivePMs columns, so they describe the unit and its status rather than
    ''' the schedule row.
    ''' </summary>
    Public fldB_Active As Boolean = True
    Public fldStrUnitStatusCode As String = Space(0)
    '^^^3
    Public fldBActivePMs As Boolean = True
    ''' <summary>
    ''' UnitCode and RepairCode are read from the joined master tables. UnitID and RepairID are the
    ''' keys actually stored in the schedule row.
    ''' </summary>
    Public fldStrUnitCode As String = Space(0)
    Public fldIntRepairID As Integer = 0
    Public fldStrRepairCode As String = Space(0)
    Public fldStrFrequency As String = "EACH"
    '^^^
    Public fldStrTypeSchedule As String = "FLOATING"
    '^^^3
    Public fldStrServiceLevel As String = "0 - NO OTHER LEVELS INCLUDED"
    '^^^3
    Public fldIntServiceMiles As Integer = 0
    Public fldIntServiceHours As Integer = 0
    Public fldIntServiceDays As Integer = 0
    Public fldIntServiceGallons As Integer = 0
    Public fldIntServiceOther As Integer = 0
    Public fldIntLastMiles As Integer = 0
    Public fldIntLastHours As Integer = 0
    ''' <summary>
    ''' Holds Nothing when the stored LastDate is DBNull. A new row gets today's date instead.
    ''' </summary>
    Public fldDateLastDate As Date = Nothing
    Public fldIntLastGallons As Integer = 0
    Public fldIntLastOther As Integer = 0

    ''' <summary>
    ''' Declares only the columns stored in UnitPMScheduleTable. The table name assigned below must
    ''' equal the MappingName that SetDataGrid gives its table style, or the grid layout will not
    ''' apply to this table.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        '
        ' Build columns for table
        '
        With dtMaster.Columns
            .Add("ScheduleID", System.Type.GetType("System.Int32"))
            .Add("UnitID", System.Type.GetType("System.Int32"))
            .Add("RepairID", System.Type.GetType("System.Int32"))
            .Add("Frequency", System.Type.GetType("System.String"))
            .Add("TypeSchedule", System.Type.GetType("System.String"))
            .Add("ServiceLevel", System.Type.GetType("System.String"))
            .Add("ServiceMiles", System.Type.GetType("System.Int32"))
            .Add("ServiceHours", System.Type.GetType("System.Int32"))
            .Add("ServiceDays", System.Type.GetType("System.Int32"))
            .Add("ServiceGallons", System.Type.GetType("System.Int32"))
            .Add("ServiceOther", System.Type.GetType("System.Int32"))
            .Add("LastMiles", System.Type.GetType("System.Int32"))
            .Add("LastHours", System.Type.GetType("System.Int32"))
            .Add("LastDate", System.Type.GetType("System.DateTime"))
            .Add("LastGallons", System.Type.GetType("System.Int32"))
            .Add("LastOther", System.Type.GetType("System.Int32"))
            '
            ' This should be the last field
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With

        '
        ' Name table
        '
        dtMaster.TableName = "UnitPMScheduleTable"
        '
        ' Add table to data set
        '
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Returns the shared SELECT with no WHERE or ORDER BY, so callers append those; the trailing
    ''' space keeps the appended text separate. TOP caps the row count, so an intMaxRecords of 500
    ''' gives "SELECT TOP 500 ...". Because all four joins are INNER, a schedule row is returned
    ''' only when its unit, repair code, unit status and model rows all exist.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        '
        ' also add join here for joining to other tables
        ' should be in form Inner Join OtherTable on MainTable.Field = OtherTable.Field
        '
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " " &
                    "UnitPMScheduleTable.SystemID, " &
                   "UnitPMScheduleTable.ScheduleID, " &
                   "UnitPMScheduleTable.UnitID, " &
                   "UnitPMScheduleTable.RepairID, " &
                   "UnitPMScheduleTable.Frequency, " &
                   "UnitPMScheduleTable.TypeSchedule, " &
                   "UnitPMScheduleTable.ServiceLevel, " &
                   "UnitPMScheduleTable.ServiceMiles, " &
                   "UnitPMScheduleTable.ServiceDays, " &
                   "UnitPMScheduleTable.ServiceGallons, " &
                   "UnitPMScheduleTable.ServiceHours, " &
                   "UnitPMScheduleTable.ServiceOther, " &
                   "UnitPMScheduleTable.LastMiles, " &
                   "UnitPMScheduleTable.LastHours, " &
                   "UnitPMScheduleTable.LastDate, " &
                   "UnitPMScheduleTable.LastGallons, " &
                   "UnitPMScheduleTable.LastOther, " &
                   "UnitMasterTable.UnitCode, " &
                   "UnitMasterTable.Active, " &
                   "ModelCodeTable.ModelCode, " &
                   "RepairCodeTable.RepairCode, " &
                   "UnitStatusCodeTable.UnitStatusCode, " &
                   "UnitStatusCodeTable.ActivePMs " &
                   "FROM UnitPMScheduleTable " &
                   "INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " &
                   "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID " &
                   "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " &
                   "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "
    End Function

    ''' <summary>
    ''' Chooses the WHERE and ORDER BY clauses from the sort key, then the match style from
    ''' strTypeSearch, and finally adds the active filter. Each branch sets both clauses, so the
    ''' command always has a WHERE.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)

        Select Case strSortOrder
            Case sortUnitID
                strOrderBy = "UnitPMScheduleTable.UnitID, RepairCode"
                ' Val keeps only the leading number and Str adds a leading space for positive
                ' values. For example, "42abc" becomes " 42" and gives "UnitID  =  42". An empty
                ' criteria gives Val 0, which matches UnitID 0.
                strWhere = " Where UnitPMScheduleTable.UnitID  = " & Str(Val(strCriteria)) & " "
            Case sortRepairCode
                ' Within one repair code, rows are listed by unit code.
                strOrderBy = "RepairCodeTable.RepairCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' Single quotes are doubled to keep the criteria inside the SQL literal,
                        ' so O'NEIL becomes 'O''NEIL'.
                        strWhere = " Where RepairCodeTable.RepairCode  = '" & Replace(strCriteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strWhere = " Where RepairCodeTable.RepairCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    Case Else
                        ' "FIND FIRST" and any unlisted search type fall here. With the ascending
                        ' ORDER BY, the first row returned is the first repair code equal to or
                        ' after the criteria; for example, "OIL" starts at "OIL" or the next code
                        ' above it.
                        strWhere = " Where RepairCodeTable.RepairCode  >= '" & Replace(strCriteria, "'", "''") & "' "
                End Select
                '^^^
            Case sortScheduleID
                ' Works like the unit ID case: the criteria is reduced through Val and Str before
                ' it is compared with ScheduleID.
                strWhere = " Where UnitPMScheduleTable.ScheduleID   = " & Str(Val(strCriteria)) & " "
                strOrderBy = "UnitPMScheduleTable.ScheduleID"
            Case Else
                ' Handles sortUnitCode and any unrecognised sort key. It searches on
                ' UnitMasterTable.UnitCode with the same EXACT, CONTAINS and default ">=" forms as
                ' the repair code branch.
                strOrderBy = "UnitMasterTable.UnitCode, RepairCodeTable.RepairCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitMasterTable.UnitCode  = '" & Replace(strCriteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strWhere = " Where UnitMasterTable.UnitCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    Case Else
                        strWhere = " Where UnitMasterTable.UnitCode  >= '" & Replace(strCriteria, "'", "''") & "' "
                End Select
        End Select
        ' Uses AND because every branch above has already opened a WHERE. The test reads
        ' UnitMasterTable.Active, so units are filtered, not schedules. "NO FILTER" and any other
        ' value add nothing.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND UnitMasterTable.Active = 1 "
        End If

        With cmdSQLSelect
            ' For example, with the default sort and "FIND FIRST", criteria "T1" and the ACTIVE
            ' filter give: basic select + "Where UnitMasterTable.UnitCode >= 'T1' AND
            ' UnitMasterTable.Active = 1 Order By UnitMasterTable.UnitCode,
            ' RepairCodeTable.RepairCode;".
            .CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"
        End With

    End Sub

    Protected Overrides Sub CreateLookForward()

    End Sub

    Protected Overrides Sub CreateLookBackward()

    End Sub

    Protected Overrides Sub CreateLookCode()
        ' Replaces the command text with all schedules whose UnitID is at least the numeric
        ' criteria. Unlike CreateSelectCommand, it adds no ORDER BY and no active filter.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where (UnitPMScheduleTable.UnitID  >= " & Str(Val(strCriteria)) & ") "

    End Sub

    Protected Overrides Sub CreateLookID()

    End Sub

    ''' <summary>
    ''' Treats the current row as new when drCurrentRow is Nothing, is Detached (created but not yet
    ''' added to a table), or has a DBNull second column. In a row with the CreateTable layout, that
    ''' second column is UnitID.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnNewRow As Boolean

        blnNewRow = False
        If IsNothing(drCurrentRow) Then
            blnNewRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNewRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNewRow = True
        End If
        If Not blnNewRow Then
            ' The ID, Active, ActivePMs, Frequency, TypeSchedule, ServiceLevel and numeric columns
            ' are assigned without a DBNull check, so this code expects them to hold values. Only
            ' the joined code columns and LastDate fall back on null.
            fldIntScheduleID = drCurrentRow.Item("ScheduleID")
            fldIntUnitID = drCurrentRow.Item("UnitID")

            If Not IsDBNull(drCurrentRow.Item("UnitCode")) Then
                fldStrUnitCode = drCurrentRow.Item("UnitCode")
            Else
                fldStrUnitCode = Space(0)
            End If

            ' Late-bound conversions under Option Strict Off turn the database bit into Boolean
            ' and the Int32 columns into Integer.
            fldB_Active = drCurrentRow.Item("Active")

            If Not IsDBNull(drCurrentRow.Item("UnitStatusCode")) Then
                fldStrUnitStatusCode = drCurrentRow.Item("UnitStatusCode")
            Else
                fldStrUnitStatusCode = Space(0)
            End If

            '^^^
            fldBActivePMs = drCurrentRow.Item("ActivePMs")
            '^^^3
            fldIntRepairID = drCurrentRow.Item("RepairID")
            If Not IsDBNull(drCurrentRow.Item("RepairCode")) Then
                fldStrRepairCode = drCurrentRow.Item("RepairCode")
            Else
                fldStrRepairCode = Space(0)
            End If
            fldStrFrequency = drCurrentRow.Item("Frequency")
            '^^^
            fldStrTypeSchedule = drCurrentRow.Item("TypeSchedule")
            '^^^3
            fldStrServiceLevel = drCurrentRow.Item("ServiceLevel")
            '^^^3
            fldIntServiceMiles = drCurrentRow.Item("ServiceMiles")
            fldIntServiceHours = drCurrentRow.Item("ServiceHours")
            fldIntServiceDays = drCurrentRow.Item("ServiceDays")
            fldIntServiceGallons = drCurrentRow.Item("ServiceGallons")
            fldIntServiceOther = drCurrentRow.Item("ServiceOther")
            fldIntLastMiles = drCurrentRow.Item("LastMiles")
            fldIntLastHours = drCurrentRow.Item("LastHours")
            If Not IsDBNull(drCurrentRow.Item("LastDate")) Then
                fldDateLastDate = drCurrentRow.Item("LastDate")
            Else
                fldDateLastDate = Nothing
            End If
            fldIntLastGallons = drCurrentRow.Item("LastGallons")
            fldIntLastOther = drCurrentRow.Item("LastOther")

        Else
            ' The unit status code and ActivePMs fields are reset to the same values as their
            ' initializers.
            fldIntScheduleID = 0
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldB_Active = True
            fldStrUnitStatusCode = Space(0)
            fldBActivePMs = True
            fldIntRepairID = 1
            fldStrRepairCode = Space(0)
            fldStrFrequency = "EACH"
            '^^^
            fldStrTypeSchedule = "FLOATING"
            '^^^3
            fldStrServiceLevel = "0 - NO OTHER LEVELS INCLUDED"
            '^^^3
            fldIntServiceMiles = 0
            fldIntServiceHours = 0
            fldIntServiceDays = 0
            fldIntServiceGallons = 0
            fldIntServiceOther = 0
            fldIntLastMiles = 0
            fldIntLastHours = 0
            ' Converted back to a Date under Option Strict Off, this gives today's date at
            ' midnight, so a new schedule starts with today as its last service date.
            fldDateLastDate = Today.ToShortDateString
            fldIntLastGallons = 0
            fldIntLastOther = 0
        End If

    End Sub

    ''' <summary>
    ''' Reports "UnitCode" as the column name for this class, matching the default unit code sort.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' Must run before queries are built. It fills the choice lists that CreateSelectCommand and
    ''' TypeCriteria compare against, sets the defaults, and calls InitializeDataTable only after
    ''' every list is in place.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "UnitPMScheduleTable"
        '
        ' Add supported search types
        '
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        ' With these defaults, the first search is an active-only, unit-code "FIND FIRST": units
        ' from the criteria upward, in unit code order.
        Filter = "ACTIVE"
        '
        ' Add supported sort orders
        '
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortRepairCode)
        End With
        SortOrder = sortUnitCode
        '
        '   Add supported types of searches
        '
        With colSearches
            ' These strings must match the literals tested in CreateSelectCommand: "EXACT" and
            ' "CONTAINS" have their own cases, and "FIND FIRST" falls through to the ">=" form.
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        With colFrequency
            .Add("EACH")
            .Add("AT")
            .Add("INACTIVE")
        End With

        With colTypeSchedule
            .Add("FLOATING")
            .Add("REGULAR")
        End With
        '^^^

        '^^^3
        With colServiceLevel
            ' The whole label, number prefix included, is what GetCurrentRow assigns to
            ' fldStrServiceLevel, so changing a label changes the text that field holds.
            .Add("0 - NO OTHER LEVELS INCLUDED")
            .Add("1 - INCLUDES ALL 2 - 5 PM'S")
            .Add("2 - INCLUDES ALL 3 - 5 PM'S")
            .Add("3 - INCLUDES ALL 4 & 5 PM'S")
            .Add("4 - INCLUDES ALL 5 PM'S")
            .Add("5 - INCLUDED IN LEVEL 1-5 PM'S")
        End With
        '^^^3
        '
        ' Subroutine to build a datatable
        '
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Appends one read-only column style per displayed field to the grid's first table style, then
    ''' adds that style back to dg.TableStyles. dg must already contain at least one table style, or
    ''' Item(0) fails. The columns appear in the order they are added here, not the order of the
    ''' SELECT.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strFieldName As String
        Dim tsTableStyle As DataGridTableStyle
        tsTableStyle = New DataGridTableStyle

        strFieldName = Me.FieldName

        ' Reuses the existing style object, so any column styles it already has stay in front of
        ' the ones added below.
        tsTableStyle = CType(dg.TableStyles.Item(0), DataGridTableStyle)

        '
        ' Build text column
        '
        Dim tbColumn As DataGridTextBoxColumn
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 90
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        ' Build Boolean column
        '
        Dim bColumn As DataGridBoolColumn
        bColumn = New DataGridBoolColumn
        With bColumn
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With

        tsTableStyle.GridColumnStyles.Add(bColumn)
        '
        ' Build text column
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitStatusCode"
            .HeaderText = "Status Code"
            .ReadOnly = True
            .Width = 125
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        ' Build Boolean column
        '
        bColumn = New DataGridBoolColumn
        With bColumn
            .MappingName = "ActivePMs"
            .HeaderText = "Active PM"
            .ReadOnly = True
            .Width = 90
        End With

        tsTableStyle.GridColumnStyles.Add(bColumn)
        '
        ' Build text column
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .ReadOnly = True
            .Width = 175
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)

        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Frequency"
            .HeaderText = "Frequency"
            .ReadOnly = True
            .Width = 100
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TypeSchedule"
            .HeaderText = "Type Schedule"
            .ReadOnly = True
            .Width = 100
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '^^^
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ServiceLevel"
            .HeaderText = "Service Level"
            .ReadOnly = True
            .Width = 175
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '^^^

        '============================================
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            ' "n0" shows a whole number with group separators and no decimals, so 12345 appears as
            ' "12,345" under the current culture.
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ServiceMiles"
            .HeaderText = "Service Miles"
            .ReadOnly = True
            .Width = 85
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "ServiceHours"
            .HeaderText = "Service Hours"
            .ReadOnly = True
            .Width = 85
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            ' On an Int32 column, "d" prints plain digits with no separators, so 1200 days shows
            ' as "1200". On LastDate below, the same format string gives the short date form.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "ServiceDays"
            .HeaderText = "Service Days"
            .ReadOnly = True
            .Width = 80
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "ServiceGallons"
            .HeaderText = "Service Gallons"
            .ReadOnly = True
            .Width = 85
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "ServiceOther"
            .HeaderText = "Service Other"
            .ReadOnly = True
            .Width = 85
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "LastMiles"
            .HeaderText = "Last Miles"
            .ReadOnly = True
            .Width = 75
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "LastHours"
            .HeaderText = "Last Hours"
            .ReadOnly = True
            .Width = 75
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '

        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "d"
            ' Shows a DBNull LastDate as a blank cell instead of the grid's default null text.
            .NullText = Space(0)
            .FormatInfo = Nothing
            .MappingName = "LastDate"
            .HeaderText = "Last Date"
            .ReadOnly = True
            .Width = 75
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "LastGallons"
            .HeaderText = "Last Gallons"
            .ReadOnly = True
            .Width = 75
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)
        '
        '
        tbColumn = New DataGridTextBoxColumn
        With tbColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "LastOther"
            .HeaderText = "Last Other"
            .ReadOnly = True
            .Width = 75
        End With

        tsTableStyle.GridColumnStyles.Add(tbColumn)

        ' Binds this style to the DataTable named in CreateTable. A different name leaves the grid
        ' with its default columns.
        tsTableStyle.MappingName = "UnitPMScheduleTable"

        dg.TableStyles.Add(tsTableStyle)
    End Sub

    ''' <summary>
    ''' Tells the caller whether strCriteria should be numeric or text. The unit ID and schedule ID
    ''' sorts return numeric because CreateSelectCommand passes their criteria through Val; every
    ''' other sort compares quoted strings.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortUnitID, sortScheduleID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select

        End Get
    End Property
End Class
