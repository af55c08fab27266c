' Loads, searches, edits and saves rows of the RepairCodeTable database table, joined to
' CostCodeTable and AssemblyCodeTable so each repair code comes with its cost code and assembly
' code names. InitializeClass sets up the filters, sort orders and search types, then calls
' InitializeDataTable. CreateSelectCommand turns the chosen sort order, search type, criteria and
' filter into the SELECT text. GetCurrentRow copies the current DataRow into the public fld*
' fields, and SaveCurrentRow writes those fields back before the insert, update and delete
' commands send changes to the database. SetDataGrid lays out a read-only grid for the loaded
' table.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsRepairCodeTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Sort-order names. SortOrder and strSortOrder are compared against these strings in
    ''' CreateSelectCommand and TypeCriteria, so the text must match exactly.
    ''' </summary>
    Public Const sortRepairCode As String = "REPAIR CODE"
    Public Const sortRepairID As String = "REPAIR ID"
    Public Const sortCostCode As String = "COST CODE"
    Public Const sortAssemblyCode As String = "ASSEMBLY CODE"
    ''' <summary>
    ''' The fld* fields hold the current row's values. GetCurrentRow fills them and SaveCurrentRow
    ''' copies them back into drCurrentRow. The cost and assembly code names are only read, never
    ''' saved.
    ''' </summary>
    Public fldIntRepairID As Integer = 0
    Public fldStrRepairCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldIntCostID As Integer = 0
    Public fldStrCostCode As String = Space(0)
    Public fldIntAssemblyID As Integer = 0
    Public fldStrAssemblyCode As String = Space(0)
    Public fldBTireProcedure As Boolean = False
    Public fldStrNotes As String = Space(0)
    Public fldSngStandardTime As Decimal = 0.0

    ''' <summary>
    ''' Doubles each single quote so a criteria value stays inside its quoted SQL literal. For
    ''' example, AB'1 becomes AB''1.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    Protected Overrides Sub CreateTable()
        ' These column names must match the names used in the command parameters and in
        ' GetCurrentRow and SaveCurrentRow.
        With dtMaster.Columns
            .Add("RepairID", Type.GetType("System.Int32"))
            .Add("RepairCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("CostID", Type.GetType("System.Int32"))
            .Add("AssemblyID", Type.GetType("System.Int32"))
            .Add("TireProcedure", Type.GetType("System.Boolean"))
            .Add("Notes", Type.GetType("System.String"))
            .Add("StandardTime", Type.GetType("System.Decimal"))
        End With
        ' This name must equal the MappingName that SetDataGrid gives the grid table style.
        Me.dtMaster.TableName = "RepairCodeTable"
        Me.dsMaster1.Tables.Add(Me.dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP caps the row count at intMaxRecords. Because both joins are inner joins, a repair
        ' code whose CostID or AssemblyID has no matching row is not returned. Callers append
        ' their own WHERE and ORDER BY clauses after the trailing space.
        Return "SELECT TOP " & intMaxRecords.ToString() & " RepairCodeTable.RepairID, RepairCodeTable.RepairCode, RepairCodeTable.Active, RepairCodeTable.CostID, RepairCodeTable.AssemblyID, RepairCodeTable.TireProcedure, RepairCodeTable.StandardTime, RepairCodeTable.Notes, AssemblyCodeTable.AssemblyCode, CostCodeTable.CostCode FROM RepairCodeTable INNER JOIN CostCodeTable ON RepairCodeTable.CostID = CostCodeTable.CostID INNER JOIN AssemblyCodeTable ON RepairCodeTable.AssemblyID = AssemblyCodeTable.AssemblyID "
    End Function

    Protected Overrides Sub CreateDeleteCommand()
        With Me.cmdSQLDelete.Parameters
            ' Each parameter reads the Original version of its column, so the row is deleted only
            ' if it still holds the values first loaded. If another user changed any of them, no
            ' row matches. Notes is not compared.
            .Add(New SqlClient.SqlParameter("@Original_RepairID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "RepairID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_AssemblyID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "AssemblyID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_CostID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "CostID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RepairCode", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, 0, 0, "RepairCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StandardTime", SqlDbType.Money, 4, ParameterDirection.Input, False, 0, 0, "StandardTime", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TireProcedure", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "TireProcedure", DataRowVersion.Original, Nothing))
        End With
        Me.cmdSQLDelete.CommandText = "DELETE FROM RepairCodeTable WHERE (RepairID = @Original_RepairID) AND (Active = @Original_Active) AND (AssemblyID = @Original_AssemblyID) AND (CostID = @Original_CostID) AND (RepairCode = @Original_RepairCode) AND (StandardTime = @Original_StandardTime) AND (TireProcedure = @Original_TireProcedure)"
    End Sub

    Protected Overrides Sub CreateInsertCommand()
        With Me.cmdSQLInsert.Parameters
            ' The parameters are bound to DataTable columns by name, so each value comes from the
            ' row being inserted. RepairID is left out because the database assigns it.
            .Add(New SqlClient.SqlParameter("@RepairCode", SqlDbType.NVarChar, 60, "RepairCode"))
            .Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlClient.SqlParameter("@CostID", SqlDbType.Int, 4, "CostID"))
            .Add(New SqlClient.SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
            .Add(New SqlClient.SqlParameter("@TireProcedure", SqlDbType.Bit, 1, "TireProcedure"))
            .Add(New SqlClient.SqlParameter("@StandardTime", SqlDbType.Money, 4, "StandardTime"))
            .Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
        End With
        ' After the insert, the basic select is run again for the row with the new identity value.
        ' This returns the generated RepairID and the joined CostCode and AssemblyCode for the
        ' saved row.
        Me.cmdSQLInsert.CommandText = "INSERT INTO RepairCodeTable(RepairCode, Active, CostID, AssemblyID, TireProcedure, StandardTime, Notes) VALUES (@RepairCode, @Active, @CostID, @AssemblyID, @TireProcedure, @StandardTime, @Notes);" & Me.GetBasicSelectCommand() & " WHERE (RepairID = @@IDENTITY)"
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strOrder As String = Space(0)
        'Set Where Condition         
        Select Case Me.strSortOrder
            Case sortCostCode
                ' An empty Criteria adds no WHERE clause. With FIND FIRST, the >= test plus the
                ' ordering starts the list at the first cost code equal to or after the criteria.
                ' Any other search type matches the criteria anywhere in the code.
                If Me.Criteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where CostCodeTable.CostCode  >= '" & EscapeSql(Me.Criteria) & "' "
                    Else
                        strWhere = "Where CostCodeTable.CostCode Like '%" & EscapeSql(Me.Criteria) & "%' "
                    End If
                End If
                strOrder = "CostCodeTable.CostCode, RepairCodeTable.RepairCode"
            ' This is the same pattern as the cost code branch, applied to the assembly code name.
            Case sortAssemblyCode
                If Me.Criteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where AssemblyCodeTable.AssemblyCode  >= '" & EscapeSql(Me.Criteria) & "' "
                    Else
                        strWhere = "Where AssemblyCodeTable.AssemblyCode Like '%" & EscapeSql(Me.Criteria) & "%' "
                    End If
                End If
                strOrder = "AssemblyCodeTable.AssemblyCode, RepairCodeTable.RepairCode"
            ' Any sort order not matched above falls here, so it filters and orders by repair
            ' code. For example, FIND FIRST with BR over BA, BRAKE and CL lists BRAKE first.
            Case Else
                If Me.Criteria <> Space(0) Then
                    If Me.strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where RepairCodeTable.RepairCode  >= '" & EscapeSql(Me.Criteria) & "' "
                    Else
                        strWhere = "Where RepairCodeTable.RepairCode Like '%" & EscapeSql(Me.Criteria) & "%' "
                    End If
                End If
                strOrder = "RepairCodeTable.RepairCode"
        End Select

        ' Under the ACTIVE filter, only rows with Active set are kept.
        If Me.Filter = "ACTIVE" Then
            strWhere &= " AND RepairCodeTable.Active = 1 "
        End If

        'Define the Select Command        
        Me.cmdSQLSelect.CommandText = Me.GetBasicSelectCommand() & strWhere & " Order By " & strOrder & ";"
    End Sub

    ''' <summary>
    ''' New values come from the current row version. The WHERE clause compares the Original
    ''' versions, so the update touches nothing if another user changed any of those columns first.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With Me.cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@RepairCode", SqlDbType.NVarChar, 60, "RepairCode"))
            .Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlClient.SqlParameter("@CostID", SqlDbType.Int, 4, "CostID"))
            .Add(New SqlClient.SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
            .Add(New SqlClient.SqlParameter("@TireProcedure", SqlDbType.Bit, 1, "TireProcedure"))
            .Add(New SqlClient.SqlParameter("@StandardTime", SqlDbType.Money, 4, "StandardTime"))
            .Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
            .Add(New SqlClient.SqlParameter("@Original_RepairID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "RepairID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_AssemblyID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "AssemblyID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_CostID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "CostID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RepairCode", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, 0, 0, "RepairCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_StandardTime", SqlDbType.Money, 4, ParameterDirection.Input, False, 0, 0, "StandardTime", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TireProcedure", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "TireProcedure", DataRowVersion.Original, Nothing))
            ' @RepairID is bound to the current RepairID. It is used by the trailing select that
            ' re-reads the updated row with its joined codes.
            .Add(New SqlClient.SqlParameter("@RepairID", SqlDbType.Int, 4, "RepairID"))
        End With
        Me.cmdSQLUpdate.CommandText = "UPDATE RepairCodeTable SET RepairCode = @RepairCode, Active = @Active, CostID = @CostID, AssemblyID = @AssemblyID, TireProcedure = @TireProcedure, StandardTime = @StandardTime, Notes = @Notes WHERE (RepairID = @Original_RepairID) AND (Active = @Original_Active) AND (AssemblyID = @Original_AssemblyID) AND (CostID = @Original_CostID) AND (RepairCode = @Original_RepairCode) AND (StandardTime = @Original_StandardTime) AND (TireProcedure = @Original_TireProcedure); " & Me.GetBasicSelectCommand() & " WHERE (RepairID = @RepairID)"
    End Sub

    Protected Overrides Sub CreateLookForward()
        ' Finds the next active repair code strictly after Criteria in ascending order. Only
        ' RepairID and RepairCode are selected.
        Me.cmdSQLSelect.CommandText = "Select Top 1 RepairCodeTable.RepairID, RepairCodeTable.RepairCode From RepairCodeTable " & " Where RepairCodeTable.RepairCode  > '" & EscapeSql(Me.Criteria) & "' " & " AND RepairCodeTable.Active = 1 " & " Order By RepairCodeTable.RepairCode;"
    End Sub

    Protected Overrides Sub CreateLookBackward()
        ' Finds the previous active code. It uses a strictly-less test and descending order, so
        ' TOP 1 gives the nearest code below Criteria.
        Me.cmdSQLSelect.CommandText = "Select Top 1 RepairCodeTable.RepairID, RepairCodeTable.RepairCode From RepairCodeTable " & " Where RepairCodeTable.RepairCode  < '" & EscapeSql(Me.Criteria) & "' " & " AND RepairCodeTable.Active = 1 " & " Order By RepairCodeTable.RepairCode DESC;"
    End Sub

    Protected Overrides Sub CreateLookCode()
        ' Finds the first active code equal to or after Criteria, so a partial entry such as BR
        ' lands on the first code starting at BR or later.
        Me.cmdSQLSelect.CommandText = "Select Top 1 RepairCodeTable.RepairID, RepairCodeTable.RepairCode From RepairCodeTable " & " Where RepairCodeTable.RepairCode  >= '" & EscapeSql(Me.Criteria) & "' " & " AND RepairCodeTable.Active = 1 " & " Order By RepairCodeTable.RepairCode;"
    End Sub

    Protected Overrides Sub CreateLookID()
        ' Val keeps the leading number of Criteria. For example, 12abc gives 12, and an empty
        ' string gives 0. Invariant formatting keeps a decimal point out of the locale's hands.
        ' This lookup does not test Active.
        Me.cmdSQLSelect.CommandText = "Select Top 1 RepairCodeTable.RepairID, RepairCodeTable.RepairCode From RepairCodeTable " & " Where RepairCodeTable.RepairID  = " & Val(Me.Criteria).ToString(Globalization.CultureInfo.InvariantCulture) & " Order By RepairCodeTable.RepairID;"
    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim BlnEOF As Boolean = False
        ' A row that is missing, detached, or has a null RepairCode (column 1) is treated as no
        ' row, and the fields are reset to defaults.
        If IsNothing(Me.drCurrentRow) Then
            BlnEOF = True
        ElseIf (Me.drCurrentRow.RowState = DataRowState.Detached) Then
            BlnEOF = True
        ElseIf IsDBNull(Me.drCurrentRow(1)) Then
            BlnEOF = True
        End If

        If Not BlnEOF Then
            'Fill class properties from Current Row of Data        
            Me.fldIntRepairID = CType(Me.drCurrentRow("RepairID"), Integer)
            Me.fldStrRepairCode = CType(Me.drCurrentRow("RepairCode"), String)
            ' The look commands fetch only RepairID and RepairCode, so during a lookup the method
            ' stops before reading columns such as Active, which such a row would not have.
            If PerformingLookup Then Exit Sub
            Me.fldB_Active = CType(Me.drCurrentRow("Active"), Boolean)
            Me.fldIntCostID = CType(Me.drCurrentRow("CostID"), Integer)
            Me.fldStrCostCode = CType(Me.drCurrentRow("CostCode"), String)
            Me.fldIntAssemblyID = CType(Me.drCurrentRow("AssemblyID"), Integer)
            Me.fldStrAssemblyCode = CType(Me.drCurrentRow("AssemblyCode"), String)
            ' Converting a Boolean column to String yields True or False, so any value other than
            ' the text False sets the flag.
            If CType(Me.drCurrentRow("TireProcedure"), String) = "False" Then
                Me.fldBTireProcedure = False
            Else
                Me.fldBTireProcedure = True
            End If
            Me.fldStrNotes = CType(Me.drCurrentRow("Notes"), String)
            Me.fldSngStandardTime = CDec(Me.drCurrentRow("StandardTime"))
        Else
            ' The blank-record defaults set CostID and AssemblyID to 1, not the 0 used by the
            ' field initializers. This gives a new record those IDs unless the user picks others.
            Me.fldIntRepairID = 0
            Me.fldStrRepairCode = Space(0)
            Me.fldB_Active = True
            Me.fldIntCostID = 1
            Me.fldStrCostCode = Space(0)
            Me.fldIntAssemblyID = 1
            Me.fldStrAssemblyCode = Space(0)
            Me.fldBTireProcedure = False
            Me.fldStrNotes = Space(0)
            Me.fldSngStandardTime = 0.0
        End If
    End Sub

    Protected Overrides Sub SaveCurrentRow()
        ' RepairID is not written because the database generates it. CostCode and AssemblyCode are
        ' not written because only the IDs are stored in RepairCodeTable.
        Me.drCurrentRow.Item("RepairCode") = Me.fldStrRepairCode
        Me.drCurrentRow.Item("Active") = Me.fldB_Active
        Me.drCurrentRow.Item("CostID") = Me.fldIntCostID
        Me.drCurrentRow.Item("AssemblyID") = Me.fldIntAssemblyID
        Me.drCurrentRow.Item("TireProcedure") = Me.fldBTireProcedure
        Me.drCurrentRow.Item("Notes") = Me.fldStrNotes
        Me.drCurrentRow.Item("StandardTime") = Me.fldSngStandardTime
    End Sub

    ''' <summary>
    ''' A code typed into a lookup is kept as the repair code for a new record; nothing is saved
    ''' here.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        Me.fldStrRepairCode = Value
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' This names the column that lookups and grid mapping treat as the table's code.
            Return "RepairCode"
        End Get
    End Property

    ''' <summary>
    ''' The filter, sort and search lists are filled and given defaults (ACTIVE, REPAIR CODE, FIND
    ''' FIRST) before InitializeDataTable runs, so the first load uses these settings.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        Me.TableName = "RepairCodeTable"

        Me.colFilters.Add("ACTIVE")
        Me.colFilters.Add("NO FILTER")
        Me.Filter = "ACTIVE"

        Me.colSortOrders.Add(sortRepairCode)
        Me.colSortOrders.Add(sortCostCode)
        Me.colSortOrders.Add(sortAssemblyCode)
        Me.SortOrder = sortRepairCode

        Me.colSearches.Add("FIND FIRST")
        Me.colSearches.Add("CONTAINS")
        Me.TypeSearch = "FIND FIRST"
        Me.InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strMappingName As String = Me.FieldName
        'Build Data Grid Table
        Dim aColumnStyle As New DataGridTableStyle
        ' Uses the grid's first existing table style and adds the column styles to it, so dg must
        ' already hold at least one table style.
        Dim tsRepairCode As DataGridTableStyle = dg.TableStyles.Item(0)
        'Repair Code
        Dim dgt As New DataGridTextBoxColumn
        ' Every column is read-only with its text box disabled, so the grid is for viewing and
        ' choosing rows, not for editing them.
        With dgt
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 208
        End With
        tsRepairCode.GridColumnStyles.Add(dgt)
        Dim dgc As New DataGridBoolColumn
        With dgc
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsRepairCode.GridColumnStyles.Add(dgc)
        dgt = New DataGridTextBoxColumn
        With dgt
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CostCode"
            .HeaderText = "Cost Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 208
        End With
        tsRepairCode.GridColumnStyles.Add(dgt)
        dgt = New DataGridTextBoxColumn
        With dgt
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "AssemblyCode"
            .HeaderText = "Assembly Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 208
        End With
        tsRepairCode.GridColumnStyles.Add(dgt)
        dgc = New DataGridBoolColumn
        With dgc
            .Alignment = HorizontalAlignment.Center
            .MappingName = "TireProcedure"
            .HeaderText = "Tire"
            .ReadOnly = True
            .Width = 80
        End With
        tsRepairCode.GridColumnStyles.Add(dgc)
        dgt = New DataGridTextBoxColumn
        With dgt
            ' The n2 format shows two decimals. For example, a StandardTime of 1.5 displays as
            ' 1.50.
            .Format = "n2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "StandardTime"
            .HeaderText = "Time "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 95
        End With
        tsRepairCode.GridColumnStyles.Add(dgt)
        dgt = New DataGridTextBoxColumn
        With dgt
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Notes"
            .HeaderText = "Notes"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' The very wide Notes column lets long notes show without being cut off.
            .Width = 5000
        End With
        tsRepairCode.GridColumnStyles.Add(dgt)

        ' The mapping name must equal dtMaster.TableName for the grid to apply this style to the
        ' loaded table.
        tsRepairCode.MappingName = "RepairCodeTable"
        dg.TableStyles.Add(tsRepairCode)
    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Only the REPAIR ID sort asks for numeric criteria. Every other sort order, including
            ' the three offered in InitializeClass, uses string criteria.
            Select Case Me.SortOrder
                Case clsRepairCodeTable.sortRepairID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
