' Exposes one SQL Server table of contract codes through an in-memory DataTable and the command
' hooks of clsTableStandard. CreateTable defines the columns, and the Create*Command and
' CreateLook* methods build the SQL text for filtered lists, for stepping to the next or previous
' code, and for concurrency-checked saves and deletes. The public fld fields are shared state that
' mirror one row. GetCurrentRow fills them from drCurrentRow, and SaveCurrentRow writes them back.
' InitializeClass sets the filter, sort and search choices before calling InitializeDataTable, and
' SetDataGrid lays out a read-only grid over the same column names.
Imports System.Windows.Forms
Imports System.Data.SqlClient


Public Class clsContractCodeTable
    Inherits clsTableStandard

#Region "Class Constants"

    ''' <summary>
    ''' Sort keys that TypeCriteria compares with SortOrder. InitializeClass only adds
    ''' sortContractCode to colSortOrders, so the numeric branch runs only when SortOrder is set to
    ''' "ID" some other way.
    ''' </summary>
    Public Const sortContractCode As String = "CONTRACT CODE"
    Public Const sortContractID As String = "ID"

#End Region

#Region "Class Variables"

    ''' <summary>
    ''' Each field holds one column of the current row. The defaults here match the blank values
    ''' that GetCurrentRow assigns when there is no usable row.
    ''' </summary>
    Public fldIntContractID As Integer = 0
    Public fldStrContractCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldSngAllocation As Single = 0.0!
    Public fldStrNotes As String = Space(0)

#End Region


#Region "Creation"

    ''' <summary>
    ''' The column order matters: GetCurrentRow tests Item(1) for DBNull, and index 1 is
    ''' ContractCode, so reordering these columns changes which value marks a row as empty.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("ContractID", Type.GetType("System.Int32"))
            .Add("ContractCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("Allocation", Type.GetType("System.Double"))
            .Add("Notes", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "ContractCodeTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' TOP intMaxRecords caps the rows fetched. The trailing space lets callers append a WHERE
    ''' clause directly, and the insert and update commands reuse this text to read their row back.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString & " ContractCodeTable.SystemID, ContractCodeTable.ContractID, ContractCodeTable.ContractCode, ContractCodeTable.Active, ContractCodeTable.Allocation, ContractCodeTable.Notes FROM ContractCodeTable "
    End Function

    ''' <summary>
    ''' Deletes only if ContractID, SystemID, Active, ContractCode and Allocation still hold the
    ''' values originally read. If another user changed any of them, no row matches. Notes is not
    ''' compared, so an edit to Notes alone does not block the delete.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_ContractID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ContractID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Allocation", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "Allocation", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ContractCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ContractCode", DataRowVersion.Original, Nothing))
        End With

        cmdSQLDelete.CommandText = "DELETE FROM ContractCodeTable WHERE (ContractID = @Original_ContractID) AND (SystemID = @Original_SystemID) AND (Active = @Original_Active) AND (ContractCode = @Original_ContractCode) AND (Allocation = @Original_Allocation)"

    End Sub

    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert.Parameters

            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))

            .Add(New SqlParameter("@ContractCode", SqlDbType.NVarChar, 30, "ContractCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@Allocation", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "Allocation", DataRowVersion.Current, Nothing))
            .Add(New SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))

        End With

        cmdSQLInsert.CommandText = "INSERT INTO ContractCodeTable(SystemID, ContractCode, Active, Allocation, Notes) " & _
                                   "VALUES (@SystemID, @ContractCode, @Active, @Allocation, @Notes); " & Me.GetBasicSelectCommand & " WHERE (ContractID = @@IDENTITY)"

    End Sub

    ''' <summary>
    ''' With "FIND FIRST", criteria "B" returns "B", "BA" and "C" onward in code order. Any other
    ''' search type returns codes that contain the criteria. Single quotes are doubled, so "O'Neil"
    ''' becomes 'O''Neil'.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        Dim strFilter As String = Space(0)

        If Me.strTypeSearch = "FIND FIRST" Then
            strFilter = "Where ContractCodeTable.ContractCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
        Else
            strFilter = "Where ContractCodeTable.ContractCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If

        ' Only the "ACTIVE" filter hides inactive codes. "NO FILTER" adds nothing, so inactive
        ' rows show too.
        If Me.Filter = "ACTIVE" Then
            strFilter &= " AND ContractCodeTable.Active = 1 "
        End If

        ' Every list is limited to the current SystemID, whichever search and filter are chosen.
        strFilter &= " AND ContractCodeTable.SystemID = " & Me.SystemID & " "

        cmdSQLSelect.CommandText = Me.GetBasicSelectCommand() & strFilter & " Order By ContractCode;"

    End Sub

    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@ContractID", SqlDbType.Int, 4, "ContractID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@ContractCode", SqlDbType.NVarChar, 30, "ContractCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@Allocation", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "Allocation", DataRowVersion.Current, Nothing))
            .Add(New SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))

            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ContractID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ContractID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Allocation", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "Allocation", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ContractCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ContractCode", DataRowVersion.Original, Nothing))
        End With
        cmdSQLUpdate.CommandText = "UPDATE ContractCodeTable SET SystemID = @SystemID, " & _
                                  " ContractCode = @ContractCode, Active = @Active, Allocation = @Allocation, Notes = @Notes WHERE (SystemID = @Original_SystemID) AND " & _
                                  " (ContractID = @Original_ContractID) AND (Active = @Original_Active) AND (Allocation = @Original_Allocation) AND " & _
                                  "(ContractCode = @Original_ContractCode);" & Me.GetBasicSelectCommand() & " WHERE (ContractID = @ContractID)"

    End Sub

    ''' <summary>
    ''' Finds the single active code strictly after the criteria in ascending order. For codes A, B,
    ''' C and criteria "B", the result is C.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

        cmdSQLSelect.CommandText = "Select Top 1 ContractID, ContractCode From ContractCodeTable " & _
                                   " Where ContractCode  > '" & Replace(Me.Criteria, "'", "''") & "' " & _
                                   " AND ContractCodeTable.Active = 1 AND ContractCodeTable.SystemID = " & Me.SystemID & _
                                   "  Order By ContractCode;"

    End Sub
    ''' <summary>
    ''' Strict less-than combined with DESC ordering yields the nearest earlier active code. For
    ''' codes A, B, C and criteria "B", the result is A.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        cmdSQLSelect.CommandText = "Select Top 1 ContractID, ContractCode From ContractCodeTable " & _
                                   " Where ContractCode  < '" & Replace(Me.Criteria, "'", "''") & "' " & _
                                   " AND ContractCodeTable.Active = 1 AND ContractCodeTable.SystemID = " & Me.SystemID & _
                                   "  Order By ContractCode DESC;"

    End Sub
    ''' <summary>
    ''' Uses &gt;= so an exact match returns that code itself. Otherwise it returns the next active
    ''' code above the criteria.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        cmdSQLSelect.CommandText = "Select Top 1 ContractID, ContractCode From ContractCodeTable " & _
                                   " Where ContractCode  >= '" & Replace(Me.Criteria, "'", "''") & "' " & _
                                   " AND ContractCodeTable.Active = 1 AND ContractCodeTable.SystemID = " & Me.SystemID & _
                                   "  Order By ContractCode;"
    End Sub
    ''' <summary>
    ''' Val turns the criteria into a number: "12abc" gives 12 and "abc" gives 0. Unlike the other
    ''' lookups, this one does not require Active = 1.
    ''' </summary>
    Protected Overrides Sub CreateLookID()

        cmdSQLSelect.CommandText = "Select Top 1 ContractID, ContractCode From ContractCodeTable " & _
                                   " Where ContractID  = " & Val(Me.Criteria) & " AND ContractCodeTable.SystemID = " & Me.SystemID & _
                                   "  Order By ContractID;"
    End Sub

#End Region

#Region "Use"

    ''' <summary>
    ''' Falls back to blank values when there is no row, the row is detached, or ContractCode
    ''' (column 1) is DBNull.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim blnUseNull As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnUseNull = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnUseNull = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnUseNull = True
        End If

        If Not blnUseNull Then
            Me.fldIntContractID = drCurrentRow.Item("ContractID")
            Me.fldStrContractCode = drCurrentRow.Item("ContractCode")
            ' The lookup queries return only ContractID and ContractCode, so the other fields are
            ' left untouched during a lookup.
            If Not PerformingLookup Then
                Me.fldB_Active = drCurrentRow.Item("Active")
                Me.fldSngAllocation = drCurrentRow.Item("Allocation")
                Me.fldStrNotes = drCurrentRow.Item("Notes")
            End If
        Else
            Me.fldIntContractID = 0
            Me.fldB_Active = True
            Me.fldStrContractCode = Space(0)
            Me.fldSngAllocation = 0.0!
            Me.fldStrNotes = Space(0)
        End If

    End Sub

    ''' <summary>
    ''' ContractID is never written because the server assigns it. SystemID is stamped from the
    ''' current system, so a saved row always belongs to Me.SystemID.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow.Item("SystemID") = Me.SystemID
        drCurrentRow.Item("ContractCode") = Me.fldStrContractCode
        drCurrentRow.Item("Active") = Me.fldB_Active
        drCurrentRow.Item("Allocation") = Me.fldSngAllocation
        drCurrentRow.Item("Notes") = Me.fldStrNotes

    End Sub

    ''' <summary>
    ''' Only the code is set. The other fields keep whatever values they already held.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        Me.fldStrContractCode = Value
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ContractCode"
        End Get
    End Property

    ''' <summary>
    ''' Starts with the ACTIVE filter, contract-code sort and FIND FIRST search. These are all set
    ''' before InitializeDataTable runs.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        Me.TableName = "ContractCodeTable"
        With Me.colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With

        Me.Filter = "ACTIVE"

        With Me.colSortOrders
            .Add(sortContractCode)
        End With

        Me.SortOrder = sortContractCode
        With Me.colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        Me.TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Takes the grid's first existing table style and appends four read-only columns, each mapped
    ''' by the same column name as in CreateTable.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim dgts As New DataGridTableStyle
        Dim strFieldName As String = Me.FieldName
        Dim dgtc As DataGridTextBoxColumn
        Dim dgbc As DataGridBoolColumn

        dgts = dg.TableStyles.Item(0)

        dgtc = New DataGridTextBoxColumn
        With dgtc
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ContractCode"
            .HeaderText = "Contract Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 208
        End With

        dgts.GridColumnStyles.Add(dgtc)

        dgbc = New DataGridBoolColumn
        With dgbc
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 60
        End With

        dgts.GridColumnStyles.Add(dgbc)

        dgtc = New DataGridTextBoxColumn
        With dgtc
            .Alignment = HorizontalAlignment.Right
            ' "n2" shows Allocation with two decimals and group separators, for example 1234.5 as
            ' 1,234.50.
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "Allocation"
            .HeaderText = "Allocation"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 90
        End With

        dgts.GridColumnStyles.Add(dgtc)

        dgtc = New DataGridTextBoxColumn
        With dgtc
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Notes"
            .HeaderText = "Notes"
            .ReadOnly = True
            .TextBox.Enabled = False
            ' The 3000-pixel width lets long Notes run far to the right of the other columns.
            .Width = 3000
        End With

        dgts.GridColumnStyles.Add(dgtc)

        ' The style applies only because this MappingName equals dtMaster.TableName, which is
        ' "ContractCodeTable".
        dgts.MappingName = "ContractCodeTable"
        dg.TableStyles.Add(dgts)

    End Sub

    ''' <summary>
    ''' Reports whether the search criteria should be treated as a number or as text for the current
    ''' sort. Any sort other than "ID" is treated as string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case Me.SortOrder
                Case sortContractID
                    Return eTypeCriteria.NumericCriteria
                Case Else '  sortContractCode
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

#End Region

End Class
