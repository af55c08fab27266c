' Reads and lists unit status codes from UnitStatusCodeTable, each with an active flag and an
' active-PMs flag. InitializeClass registers the filters, the code sort and two search types, then
' builds the DataTable. The Create methods each fill the shared cmdSQLSelect with SQL and an
' @Criteria parameter from strCriteria, either for a list search or for a one-row step to the
' next, previous, matching or by-ID code. GetCurrentRow copies the current row into the public
' fields or resets them, and SetDataGrid lays out the grid columns.
Option Strict Off
Option Explicit On
Public Class clsUnitStatusCodeTable
        Inherits clsTableStandard
    Public Const sortUnitStatusCode As String = "UNIT STATUS CODE"
    Public Const sortUnitStatusID As String = "UNIT STATUS ID"

    Public fldIntUnitStatusID As Integer
    Public fldStrUnitStatusCode As String
    Public fldB_Active As Boolean
    Public fldBActivePMs As Boolean

    Sub New()
        MyBase.New()

        'Initialize all public variables
        fldIntUnitStatusID = 0
        fldStrUnitStatusCode = Space(0)
        fldB_Active = True
        fldBActivePMs = True
    End Sub

    Protected Overrides Sub CreateTable()
        'Add columns to table
        With dtMaster.Columns
            .Add("UnitStatusID", Type.GetType("System.Int32"))
            .Add("UnitStatusCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("ActivePMs", Type.GetType("System.Boolean"))
        End With

        'Add table to the data set.
        dtMaster.TableName = "UnitStatusCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' SELECT * returns the table's own columns, and callers add WHERE and ORDER BY after the
        ' trailing space.
        Return "SELECT TOP " & intMaxRecords.ToString & " * FROM UnitStatusCodeTable "
    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String

        'Add WHERE to command if necessary
        strWhere = Space(0)
        ' FIND FIRST lists codes from the criteria upward, and any other search type, here
        ' CONTAINS, matches the criteria anywhere in the code. This table has no EXACT case.
        If strTypeSearch = "FIND FIRST" Then
            strWhere = "Where UnitStatusCodeTable.UnitStatusCode  >= " & _
                "@Criteria "
        Else
            strWhere = "Where UnitStatusCodeTable.UnitStatusCode Like '%' + " & _
                "@Criteria + '%' "
        End If

        'Add Active if necessary
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND UnitStatusCodeTable.Active = 1 "
        End If

        'Add ORDER BY
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & _
            " Order By UnitStatusCodeTable.UnitStatusCode;"
    End Sub

    Protected Overrides Sub CreateLookForward()
        ' Steps to the next active code strictly after the criteria. For example, with active
        ' codes A, C and E and criteria C, this returns E, the backward lookup returns A and the
        ' code lookup returns C; criteria B gives C from the code lookup. These one-row lookups
        ' ignore intMaxRecords and require Active = 1 whatever the filter is.
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
        cmdSQLSelect.CommandText = _
            "Select Top 1 * From UnitStatusCodeTable " & _
            " Where  UnitStatusCodeTable.UnitStatusCode  > @Criteria " & _
            " And UnitStatusCodeTable.Active = 1 " & _
            " Order By UnitStatusCodeTable.UnitStatusCode;"
    End Sub

    Protected Overrides Sub CreateLookBackward()
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
        ' Descending order makes TOP 1 the nearest code below the criteria rather than the lowest
        ' code.
        cmdSQLSelect.CommandText = _
            "Select Top 1 * From UnitStatusCodeTable " & _
            " Where UnitStatusCodeTable.UnitStatusCode  < @Criteria " & _
            " And UnitStatusCodeTable.Active = 1 " & _
            " Order By UnitStatusCodeTable.UnitStatusCode DESC;"
    End Sub

    Protected Overrides Sub CreateLookCode()
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
        cmdSQLSelect.CommandText = _
            "Select Top 1 * From UnitStatusCodeTable " & _
            " Where UnitStatusCodeTable.UnitStatusCode  >= @Criteria " & _
            " And UnitStatusCodeTable.Active = 1 " & _
            " Order By UnitStatusCodeTable.UnitStatusCode;"
    End Sub

    Protected Overrides Sub CreateLookID()
        ' Matches by UnitStatusID without the Active condition, so an inactive code can still be
        ' found by its ID, which arrives as the criteria string.
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
        cmdSQLSelect.CommandText = _
            "Select Top 1 * From UnitStatusCodeTable " & _
            " Where UnitStatusCodeTable.UnitStatusID  = @Criteria" & _
            " Order By UnitStatusCodeTable.UnitStatusID;"
    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim blnNewRecord As Boolean

        'Set variables to CurrentRow
        blnNewRecord = False

        ' In CreateTable's column order the second column is UnitStatusCode, so a row with no code
        ' is treated as new.
        If IsNothing(drCurrentRow) Then
            blnNewRecord = True
        ElseIf drCurrentRow.RowState = DataRowState.Added Then
            blnNewRecord = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNewRecord = True
        End If

        'Set the public fields to either default or values from the row
        If Not blnNewRecord Then
            fldIntUnitStatusID = drCurrentRow.Item("UnitStatusID")
            fldStrUnitStatusCode = drCurrentRow.Item("UnitStatusCode")
            fldB_Active = drCurrentRow.Item("Active")
            fldBActivePMs = drCurrentRow.Item("ActivePMs")
        Else
            fldIntUnitStatusID = 0
            fldStrUnitStatusCode = Space(0)
            fldB_Active = True
            fldBActivePMs = True
        End If
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitStatusCode"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        'Set table name
        TableName = "UnitStatusCodeTable"

        'Add filters
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        'Add sort orders
        With colSortOrders
            .Add(sortUnitStatusCode)
        End With
        SortOrder = sortUnitStatusCode

        'Add searches
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        'Create the DataTable
        InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim ts As New DataGridTableStyle
        Dim strField As String
        strField = FieldName
        ' The grid must already hold a table style at index 0, because that style is reused in
        ' place of the new one.
        ts = dg.TableStyles.Item(0)

        'TextBox
        'start
        Dim tc0 As New DataGridTextBoxColumn
        With tc0
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitStatusCode"
            .HeaderText = "Unit Status Code"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(tc0)
        'end

        'Bool
        'start
        Dim tc1 As New DataGridBoolColumn
        With tc1
            .MappingName = "Active"
            .HeaderText = "Active Unit"
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(tc1)
        'end

        'Bool
        'start
        Dim tc2 As New DataGridBoolColumn
        With tc2
            .MappingName = "ActivePMs"
            .HeaderText = "Active PMs"
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(tc2)
        'end

        'The MappingName must be to the database TableName
        ts.MappingName = "UnitStatusCodeTable"

        'Finally add the tablestyle to the datagrid
        dg.TableStyles.Add(ts)
    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Numeric criteria are returned only when SortOrder is the ID sort; InitializeClass
            ' registers and selects the code sort, which gives string criteria.
            Select Case SortOrder
                Case sortUnitStatusID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
