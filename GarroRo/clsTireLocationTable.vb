' Maps the TireLocationTable database table onto a DataTable and a set of public field variables,
' as a subclass of clsTableStandard. The overrides supply the column layout, the SQL text and
' parameters for listing, inserting, updating and deleting rows, and single-row lookups by code or
' ID. GetCurrentRow copies the current DataRow into the fld fields and SaveCurrentRow writes them
' back, so values are edited in the fields between those two calls. InitializeClass sets the
' filter, sort and search choices and their defaults, and SetDataGrid adds three read-only display
' columns to a grid.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsTireLocationTable
	Inherits clsTableStandard

    ''' <summary>
    ''' The only sort order offered; InitializeClass registers it and makes it the default.
    ''' </summary>
    Public Const sortTireLocationCode As String = "TIRE LOCATION"

    ''' <summary>
    ''' These starting values match the ones GetCurrentRow restores when there is no usable current
    ''' row.
    ''' </summary>
    Public fldIntTireLocationID As Integer = 0
    Public fldStrTireLocationCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldBMounted As Boolean = True

    ''' <summary>
    ''' Column order matters: GetCurrentRow tests Item(1) for DBNull, which is TireLocationCode in
    ''' this layout.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TireLocationID", System.Type.GetType("System.Int32"))
            .Add("TireLocationCode", System.Type.GetType("System.String"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("Mounted", System.Type.GetType("System.Boolean"))
        End With
        dtMaster.TableName = "TireLocationTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' intMaxRecords caps the row count, and the trailing space lets callers append a WHERE
        ' clause directly.
        Return "SELECT TOP " & intMaxRecords.ToString & " * From TireLocationTable "
    End Function

    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlClient.SqlParameter("@Original_TireLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TireLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Mounted", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Mounted", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TireLocationCode", SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, "TireLocationCode", DataRowVersion.Original, Nothing))
        End With
        ' Every original column value must still match, so if another user changed or removed the
        ' row after it was read, nothing matches and zero rows are deleted.
        cmdSQLDelete.CommandText = "DELETE FROM TireLocationTable WHERE (TireLocationID = @Original_TireLocationID) AND (Active = @Original_Active) AND (Mounted = @Original_Mounted) AND (TireLocationCode = @Original_TireLocationCode)"
    End Sub


    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            ' TireLocationID is not inserted because the database assigns it.
            .Add(New SqlClient.SqlParameter("@TireLocationCode", SqlDbType.VarChar, 30, "TireLocationCode"))
            .Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlClient.SqlParameter("@Mounted", SqlDbType.Bit, 1, "Mounted"))
        End With
        ' The appended SELECT rereads the new row by @@IDENTITY, so the server-assigned ID can
        ' flow back into the DataRow.
        cmdSQLInsert.CommandText = "INSERT INTO TireLocationTable(TireLocationCode, Active, Mounted) VALUES (@TireLocationCode, @Active, @Mounted);" & GetBasicSelectCommand() & " WHERE (TireLocationID = @@IDENTITY)"
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)

        ' "FIND FIRST" and any other unknown value use the Case Else branch. For example, criteria
        ' "RF" lists codes from "RF" onward in code order, such as "RF" and then "RR", up to
        ' intMaxRecords rows.
        Select Case strTypeSearch
            Case "CONTAINS"
                ' Single quotes are doubled so the criteria stays inside the SQL string literal;
                ' for example, O'B becomes O''B.
                strWhere = " Where TireLocationTable.TireLocationCode Like '%" & Replace(Criteria, "'", "''") & "%' "
            Case Else
                strWhere = " Where TireLocationTable.TireLocationCode  >= '" & Replace(Criteria, "'", "''") & "' "
        End Select

        ' Only "ACTIVE" adds a condition, so "NO FILTER" or any other value leaves inactive rows
        ' in the list.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND TireLocationTable.Active = 1 "
        End If
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By TireLocationTable.TireLocationCode;"
    End Sub

    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@TireLocationCode", SqlDbType.VarChar, 30, "TireLocationCode"))
            .Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlClient.SqlParameter("@Mounted", SqlDbType.Bit, 1, "Mounted"))
            ' The WHERE clause uses the Original_ values for the concurrency check, while
            ' @TireLocationID carries the current ID for the trailing reread.
            .Add(New SqlClient.SqlParameter("@Original_TireLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TireLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Mounted", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Mounted", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TireLocationCode", SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, "TireLocationCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@TireLocationID", SqlDbType.Int, 4, "TireLocationID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE TireLocationTable SET TireLocationCode = @TireLocationCode, Active = @Active, Mounted = @Mounted WHERE (TireLocationID = @Original_TireLocationID) AND (Active = @Original_Active) AND (Mounted = @Original_Mounted) AND (TireLocationCode = @Original_TireLocationCode); " & GetBasicSelectCommand() & " WHERE (TireLocationID = @TireLocationID)"
    End Sub

    Protected Overrides Sub CreateLookForward()
        ' Returns the first active code strictly after the criteria, which steps one record
        ' forward; unlike CreateSelectCommand, it ignores Filter.
        cmdSQLSelect.CommandText = "Select Top 1 * From TireLocationTable Where TireLocationTable.TireLocationCode  > '" & Replace(Criteria, "'", "''") & "' " & " AND TireLocationTable.Active = 1 " & "Order By TireLocationTable.TireLocationCode;"
    End Sub

    Protected Overrides Sub CreateLookBackward()
        ' Uses less-than with DESC ordering, so TOP 1 is the nearest active code before the
        ' criteria.
        cmdSQLSelect.CommandText = "Select Top 1 * From TireLocationTable Where TireLocationTable.TireLocationCode  < '" & Replace(Criteria, "'", "''") & "' " & " AND TireLocationTable.Active = 1 " & "Order By TireLocationTable.TireLocationCode DESC;"
    End Sub

    Protected Overrides Sub CreateLookCode()
        ' Uses greater-than-or-equal, so an exact match wins; otherwise the next active code is
        ' returned.
        cmdSQLSelect.CommandText = "Select Top 1 * From TireLocationTable Where TireLocationTable.TireLocationCode  >= '" & Replace(Criteria, "'", "''") & "' " & " AND TireLocationTable.Active = 1 " & "Order By TireLocationTable.TireLocationCode;"
    End Sub

    Protected Overrides Sub CreateLookID()
        ' Val reads only the leading number, so "12abc" gives 12 and text with no leading digits
        ' gives 0.
        cmdSQLSelect.CommandText = "Select Top 1 * From TireLocationTable Where TireLocationTable.TireLocationID  = " & CLng(Val(Criteria)) & "Order By TireLocationTable.TireLocationID;"
    End Sub

    Protected Overrides Sub GetCurrentRow()
        ' The row counts as missing when it is Nothing, detached from a table, or has a null code.
        ' In that case the fields are reset to their defaults.
        Dim bMiss As Boolean = False
        If IsNothing(drCurrentRow) Then
            bMiss = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bMiss = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bMiss = True
        End If
        If Not bMiss Then
            fldIntTireLocationID = drCurrentRow.Item("TireLocationID")
            fldStrTireLocationCode = drCurrentRow.Item("TireLocationCode")
            fldB_Active = drCurrentRow.Item("Active")
            fldBMounted = drCurrentRow.Item("Mounted")
        Else
            fldIntTireLocationID = 0
            fldStrTireLocationCode = Space(0)
            fldB_Active = True
            fldBMounted = True
        End If
    End Sub

    ''' <summary>
    ''' The ID is not written here because it comes from the database. drCurrentRow must already
    ''' refer to a row before this is called.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow.Item("TireLocationCode") = fldStrTireLocationCode
        drCurrentRow.Item("Active") = fldB_Active
        drCurrentRow.Item("Mounted") = fldBMounted
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Only the field changes here; the DataRow stays the same until SaveCurrentRow runs.
        fldStrTireLocationCode = Value
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "TireLocationCode"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        TableName = "TireLocationTable"
        ' These strings must match the literal "ACTIVE" that CreateSelectCommand tests.
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"
        With colSortOrders

            .Add(sortTireLocationCode)
        End With
        SortOrder = sortTireLocationCode
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        ' Called last, after the filter, sort and search defaults are in place.
        InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim strMap As String
        Dim ts As New DataGridTableStyle
        Dim colB As DataGridBoolColumn

        strMap = Me.FieldName

        ' dg must already have a table style at index 0; the new columns are appended to that
        ' existing style.
        ts = dg.TableStyles.Item(0)
        Dim colT As New DataGridTextBoxColumn()
        With colT
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireLocationCode"
            .HeaderText = "Tire Location Code"
            ' The text box is disabled and the column is read-only, so the grid is used only to
            ' display and pick rows.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(colT)

        colB = New DataGridBoolColumn

        With colB
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(colB)

        colB = New DataGridBoolColumn

        With colB
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Mounted"
            .HeaderText = "Mounted"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(colB)


        ' This must equal dtMaster.TableName for the grid to apply the style to this table.
        ts.MappingName = "TireLocationTable"
        dg.TableStyles.Add(ts)
    End Sub


    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Criteria are handled as text because most lookups compare codes; CreateLookID
            ' converts its criteria to a number itself.
            Return eTypeCriteria.StringCriteria
        End Get
    End Property

End Class
