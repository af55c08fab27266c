' Provides the table layer for PM group schedule rows, each linking a PM group to a repair code
' with a frequency, a schedule type, a service level and day, hour, mile, fuel and other
' intervals. InitializeClass registers the filter, the sort orders and the search types, then
' calls InitializeDataTable. CreateTable shapes dtMaster. CreateSelectCommand and CreateLookCode
' build SQL text on cmdSQLSelect from GetBasicSelectCommand plus the inherited sort order, search
' type, criteria or LookupID. GetCurrentRow copies drCurrentRow into the public fld fields or
' resets them to new-record values, and SetDataGrid lays out the grid columns, including the
' joined group and repair codes.
Imports FWRptShared
Imports System.Data
Imports System.Data.SqlClient

Public Class clsPMGroupScheduleTable
    Inherits clsTableStandard


    ''' <summary>
    ''' Sort keys are compared as exact strings in CreateSelectCommand and TypeCriteria, so changing
    ''' a value changes which branch runs. Any value other than REPAIR CODE, including PM GROUP
    ''' CODE, takes the PM group code branch of CreateSelectCommand.
    ''' </summary>
    Public Const sortPMGroupCode As String = "PM GROUP CODE"
    Public Const sortRepairCode As String = "REPAIR CODE"
    Public Const sortRepairID As String = "ID"

    ''' <summary>
    ''' This is the single filter registered, and InitializeClass also makes it the default.
    ''' </summary>
    Public Const filterNoFilter As String = "NO FILTER"

    ''' <summary>
    ''' These public fields mirror the current row and are filled by GetCurrentRow. The group and
    ''' repair code strings come from the joined code tables, not from PMGroupScheduleTable itself.
    ''' </summary>
    Public fldIntPMGroupScheduleID As Integer = 0
    Public fldIntPMGroupID As Integer = 0
    Public fldStrPMGroupCode As String = Space(0)
    Public fldIntRepairID As Integer = 0
    Public fldStrRepairCode As String = Space(0)
    Public fldStrFrequency As String = Space(0)
    Public fldStrTypeSchedule As String = Space(0)
    Public fldStrServiceLevel As String = Space(0)
    Public fldIntServiceDays As Integer = 0
    Public fldIntServiceHours As Integer = 0
    Public fldIntServiceMiles As Integer = 0
    Public fldIntServiceFuel As Integer = 0
    Public fldIntServiceOther As Integer = 0

    ''' <summary>
    ''' The declaration order puts PMGroupID at index 1, the column GetCurrentRow tests for DBNull.
    ''' The joined PMGroupCode and RepairCode are not declared here. The table name set below is the
    ''' one SetDataGrid's table style maps to.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("PMGroupScheduleID", Type.GetType("System.Int32"))
            .Add("PMGroupID", Type.GetType("System.Int32"))
            .Add("RepairID", Type.GetType("System.Int32"))
            .Add("Frequency", Type.GetType("System.String"))
            .Add("TypeSchedule", Type.GetType("System.String"))
            .Add("ServiceLevel", Type.GetType("System.String"))
            .Add("ServiceDays", Type.GetType("System.Int32"))
            .Add("ServiceHours", Type.GetType("System.Int32"))
            .Add("ServiceMiles", Type.GetType("System.Int32"))
            .Add("ServiceFuel", Type.GetType("System.Int32"))
            .Add("ServiceOther", Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "PMGroupScheduleTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Returns the shared SELECT head: at most intMaxRecords rows of every schedule column plus the
    ''' PM group and repair codes through inner joins. A schedule whose group or repair ID has no
    ''' match in its code table is therefore not returned. The text ends with a space and has no
    ''' WHERE, so callers append their own WHERE and ORDER BY.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' NOTE: Please do not user "SELECT *" when ACCESS is being used,
        '   list out all the required columns explicitly
        Return "SELECT TOP " & intMaxRecords.ToString & _
        " PMGroupScheduleTable.PMGroupScheduleID, " & _
        " PMGroupScheduleTable.PMGroupID, PMGroupScheduleTable.RepairID, PMGroupScheduleTable.Frequency, PMGroupScheduleTable.TypeSchedule, PMGroupScheduleTable.ServiceLevel, PMGroupScheduleTable.ServiceDays, PMGroupScheduleTable.ServiceHours, PMGroupScheduleTable.ServiceMiles, PMGroupScheduleTable.ServiceFuel, PMGroupScheduleTable.ServiceOther," & _
        " PMGroupCodeTable.PMGroupCode, RepairCodeTable.RepairCode" & _
        " FROM PMGroupScheduleTable INNER JOIN PMGroupCodeTable ON PMGroupScheduleTable.PMGroupID = PMGroupCodeTable.PMGroupID" & _
        " INNER JOIN RepairCodeTable ON PMGroupScheduleTable.RepairID = RepairCodeTable.RepairID "

    End Function

    Protected Overrides Sub CreateSelectCommand()

        ' override the default select command criteria
        ' with a more appropriate one

        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)

        ' With the REPAIR CODE sort and the criterion BRAKE, FIND FIRST gives WHERE RepairCode >=
        ' 'BRAKE', ordered by repair code and then group code, so the list starts at the first
        ' code that sorts at or after BRAKE. Every other search type gives Like '%BRAKE%'.
        ' Doubling single quotes keeps a criterion such as O'NEIL inside the literal as O''NEIL.
        Select Case strSortOrder
            Case sortRepairCode
                strOrderBy = "RepairCodeTable.RepairCode, PMGroupCodeTable.PMGroupCode"
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where RepairCodeTable.RepairCode  >= '" & Replace(strCriteria, "'", "''") & "' "
                Else
                    strWhere = "Where RepairCodeTable.RepairCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                End If

            ' Every other sort key filters and orders on the group code first, with the repair
            ' code as the tiebreaker. An empty criterion gives >= '' or Like '%%', so the WHERE
            ' stays in place but matches every non-null code.
            Case Else
                strOrderBy = "PMGroupCodeTable.PMGroupCode, RepairCodeTable.RepairCode"
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where PMGroupCodeTable.PMGroupCode  >= '" & Replace(strCriteria, "'", "''") & "' "
                Else
                    strWhere = "Where PMGroupCodeTable.PMGroupCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                End If
        End Select

        ' The final text is the head, the WHERE, the ORDER BY and a semicolon. TOP is applied to
        ' the ordered result, so the first intMaxRecords rows in this order are the ones returned.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

    End Sub

    Protected Overrides Sub CreateLookForward()

    End Sub

    Protected Overrides Sub CreateLookBackward()

    End Sub

    Protected Overrides Sub CreateLookCode()
        ' Selects every schedule row of the PM group whose ID is LookupID. The ID is numeric, so
        ' it is appended without quotes, and no ORDER BY is added.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where PMGroupScheduleTable.PMGroupID = " & LookupID.ToString & ";"
    End Sub

    Protected Overrides Sub CreateLookID()
        ' the lookup uses the same criteria as the linking procedures
        CreateLookCode()
    End Sub

    Protected Overrides Sub GetCurrentRow()

        Dim bNewRecord As Boolean = False

        ' A row is treated as new when there is none, when it is detached, or when its second
        ' column is DBNull; in the CreateTable order that column is PMGroupID.
        If IsNothing(drCurrentRow) Then
            bNewRecord = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bNewRecord = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bNewRecord = True
        End If

        If Not bNewRecord Then
            ' Values are read by column name with implicit conversion, so the row must carry the
            ' joined PMGroupCode and RepairCode columns that GetBasicSelectCommand selects.
            fldIntPMGroupScheduleID = drCurrentRow.Item("PMGroupScheduleID")
            fldIntPMGroupID = drCurrentRow.Item("PMGroupID")
            fldStrPMGroupCode = drCurrentRow.Item("PMGroupCode")
            fldIntRepairID = drCurrentRow.Item("RepairID")
            fldStrRepairCode = drCurrentRow.Item("RepairCode")
            fldStrFrequency = drCurrentRow.Item("Frequency")
            fldStrTypeSchedule = drCurrentRow.Item("TypeSchedule")
            fldStrServiceLevel = drCurrentRow.Item("ServiceLevel")
            fldIntServiceDays = drCurrentRow.Item("ServiceDays")
            fldIntServiceHours = drCurrentRow.Item("ServiceHours")
            fldIntServiceMiles = drCurrentRow.Item("ServiceMiles")
            fldIntServiceFuel = drCurrentRow.Item("ServiceFuel")
            fldIntServiceOther = drCurrentRow.Item("ServiceOther")

        Else
            fldIntPMGroupScheduleID = 0
            fldIntPMGroupID = 1 ' set as default 
            fldStrPMGroupCode = Space(0)
            fldIntRepairID = 1
            fldStrRepairCode = Space(0)
            fldStrFrequency = "EACH"
            fldStrTypeSchedule = "FLOATING"
            fldStrServiceLevel = "0 - NO OTHER LEVELS INCLUDED"
            fldIntServiceDays = 0
            fldIntServiceHours = 0
            fldIntServiceMiles = 0
            fldIntServiceFuel = 0
            fldIntServiceOther = 0

        End If

    End Sub


    ' only covering required interface properties and methods
    ' not required for interface: IsBegOfTable, IsEndOfTable, TypeSearch
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Names the joined group code column; SetDataGrid reads this value into strFieldName.
            Return "PMGroupCode"
        End Get

    End Property

    ''' <summary>
    ''' Sets the table name, the NO FILTER filter, two sort orders and the FIND FIRST and CONTAINS
    ''' searches with their defaults, then calls InitializeDataTable after all of these are in
    ''' place. CONTAINS has no branch of its own in CreateSelectCommand; it reaches the Like branch
    ''' because it is not FIND FIRST.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "PMGroupScheduleTable"

        'setup the filters
        With colFilters
            .Add(filterNoFilter)
        End With

        'no filter is the default
        Filter = filterNoFilter

        With colSortOrders
            ' the sort orders will always be added in the same order that they are listed here
            .Add(sortPMGroupCode)
            .Add(sortRepairCode)
        End With

        SortOrder = sortPMGroupCode

        ' add accepted searches to the collection
        With colSearches
            ' the searches will always be listed in this order in the combo box
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With

        ' set the search types
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Appends read-only column styles to the grid's first existing table style, maps that style to
    ''' PMGroupScheduleTable and adds it back, so dtMaster's TableName must stay that string. Each
    ''' MappingName must equal a column name in the bound table, including the two joined codes.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim tsNew As New DataGridTableStyle
        Dim strFieldName As String = FieldName

        tsNew = dg.TableStyles(0)

        With tsNew

            Dim TextCol1 As New DataGridTextBoxColumn

            With TextCol1
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "PMGroupCode"
                .HeaderText = "PM Group Code"
                .ReadOnly = True
                .Width = 200
            End With
            .GridColumnStyles.Add(TextCol1)

            Dim TextColX1 As New DataGridTextBoxColumn

            With TextColX1
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "RepairCode"
                .HeaderText = "Repair Code"
                .ReadOnly = True
                .Width = 200
            End With
            .GridColumnStyles.Add(TextColX1)

            Dim TextCol2 As New DataGridTextBoxColumn

            With TextCol2
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Frequency"
                .HeaderText = "Frequency"
                .ReadOnly = True
                .Width = 75
            End With
            .GridColumnStyles.Add(TextCol2)

            Dim TextCol3 As New DataGridTextBoxColumn

            With TextCol3
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "TypeSchedule"
                .HeaderText = "Type Schedule"
                .ReadOnly = True
                .Width = 75
            End With
            .GridColumnStyles.Add(TextCol3)

            Dim TextCol4 As New DataGridTextBoxColumn

            With TextCol4
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "ServiceLevel"
                .HeaderText = "Service Level"
                .ReadOnly = True
                .Width = 200
            End With
            .GridColumnStyles.Add(TextCol4)

            Dim TextCol5 As New DataGridTextBoxColumn

            With TextCol5
                ' n0 shows whole numbers with group separators and right alignment; under an
                ' English culture, 12500 shows as 12,500. The grid orders these columns as days,
                ' miles, hours, gallons and other, which differs from the select order.
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "ServiceDays"
                .HeaderText = "Days"
                .ReadOnly = True
                .Width = 75
            End With
            .GridColumnStyles.Add(TextCol5)

            Dim TextCol6 As New DataGridTextBoxColumn

            With TextCol6
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "ServiceMiles"
                .HeaderText = "Miles"
                .ReadOnly = True
                .Width = 75
            End With
            .GridColumnStyles.Add(TextCol6)

            Dim TextCol7 As New DataGridTextBoxColumn

            With TextCol7
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "ServiceHours"
                .HeaderText = "Hours"
                .ReadOnly = True
                .Width = 75
            End With
            .GridColumnStyles.Add(TextCol7)

            Dim TextCol8 As New DataGridTextBoxColumn

            With TextCol8
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                ' Fuel values appear under the header Gallons.
                .MappingName = "ServiceFuel"
                .HeaderText = "Gallons"
                .ReadOnly = True
                .Width = 75
            End With
            .GridColumnStyles.Add(TextCol8)

            Dim TextCol9 As New DataGridTextBoxColumn

            With TextCol9
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "ServiceOther"
                .HeaderText = "Other"
                .ReadOnly = True
                .Width = 75
            End With
            .GridColumnStyles.Add(TextCol9)

            .MappingName = "PMGroupScheduleTable"
            dg.TableStyles.Add(tsNew)

        End With

    End Sub

    ''' <summary>
    ''' Tells how the criteria text is typed for the current sort: the ID key gives numeric
    ''' criteria, and every other key, including both sorts that InitializeClass registers, gives
    ''' string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'Specify the data types of each criteria used in combination with the search order
            Select Case SortOrder
                Case sortRepairID
                    Return eTypeCriteria.NumericCriteria

                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select

        End Get

    End Property

End Class
