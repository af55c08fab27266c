' Maps rows of the PartCodeTable database table, joined to CategoryCodeTable for each part's
' category code, onto an in-memory DataTable and a set of public field variables, by overriding
' hooks of clsTableStandard. The Create methods compose SQL text and parameter lists on the
' inherited command objects, and the search and lookup queries read the shared Criteria,
' strSortOrder, strTypeSearch and Filter values. GetCurrentRow copies drCurrentRow into the fld
' fields and SaveCurrentRow copies them back, so callers edit the fields between those two calls.
' InitializeClass sets the table name and the filter, sort and search choices, then calls
' InitializeDataTable.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Public Class clsPartTable
    Inherits clsTableStandard
    ''' <summary>
    ''' Sort names compared against strSortOrder in CreateSelectCommand. sortID is not offered in
    ''' InitializeClass and is only checked by TypeCriteria.
    ''' </summary>
    Public Const sortPartCode As String = "PART CODE"
    Public Const sortDescription As String = "DESCRIPTION"
    Public Const sortCategory As String = "CATEGORY CODE"
    Public Const sortID As String = "ID"
    ''' <summary>
    ''' Public fields mirror one part row. GetCurrentRow fills them and SaveCurrentRow writes them
    ''' back. Space(0) is simply an empty string.
    ''' </summary>
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldbActive As Boolean = True
    Public fldIntCategoryID As Integer = 0
    Public fldStrCategoryCode As String = Space(0)
    Public fldIntWarrantyDays As Integer = 0
    Public fldIntWarrantyMiles As Integer = 0
    Public fldIntWarrantyHours As Integer = 0
    Public fldStrDescription As String = Space(0)

    ''' <summary>
    ''' Builds the column layout of dtMaster and registers it in dsMaster1 under the database
    ''' table's name, so the name matches the grid style mapping set in SetDataGrid.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("PartID", System.Type.GetType("System.Int32"))
            .Add("PartCode", System.Type.GetType("System.String"))
            .Add("CategoryID", System.Type.GetType("System.Int32"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("WarrantyDays", System.Type.GetType("System.Int32"))
            .Add("WarrantyMiles", System.Type.GetType("System.Int32"))
            .Add("WarrantyHours", System.Type.GetType("System.Int32"))
            ' No type is given here, so the Description column defaults to String.
            .Add("Description")
        End With
        dtMaster.TableName = "PartCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    ''' <summary>
    ''' Shared base query: the TOP clause caps row count at intMaxRecords (for example 500 gives
    ''' "SELECT TOP 500"). The trailing space lets callers append WHERE and ORDER BY text directly,
    ''' as the select, insert and update builders do.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The inner join drops any part whose CategoryID has no matching row in CategoryCodeTable,
        ' and it supplies CategoryCode, which PartCodeTable itself does not hold.
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " PartCodeTable.PartID, PartCodeTable.PartCode, " & _
                                " PartCodeTable.Description, " & _
                                " PartCodeTable.CategoryID, " & _
                                " CategoryCodeTable.CategoryCode, " & _
                                " PartCodeTable.Active," & _
                                " PartCodeTable.WarrantyDays," & _
                                " PartCodeTable.WarrantyMiles," & _
                                " PartCodeTable.WarrantyHours" & _
                                " FROM PartCodeTable" & _
                                " INNER JOIN CategoryCodeTable" & _
                                " ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID "
    End Function
    ''' <summary>
    ''' Delete uses every original column value in its WHERE clause, so the row is removed only if
    ''' nothing changed in the database since it was read. A data adapter reports zero affected rows
    ''' as a concurrency error.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' DataRowVersion.Original binds each parameter to the value the row had when loaded,
            ' not to any pending edit.
            .Add(New SqlParameter("@Original_PartID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartCode", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CategoryID", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CategoryID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Description", SqlDbType.NVarChar, 120, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyDays", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyDays", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyMiles", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyHours", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyHours", DataRowVersion.Original, Nothing))
        End With
        cmdSQLDelete.CommandText = "DELETE FROM PartCodeTable WHERE (PartID = @Original_PartID)" & _
                                   " AND (PartCode = @Original_PartCode)" & _
                                   " AND (CategoryID = @Original_CategoryID)" & _
                                   " AND (Description = @Original_Description)" & _
                                   " AND (Active = @Original_Active)" & _
                                   " AND (WarrantyDays = @Original_WarrantyDays)" & _
                                   " AND (WarrantyMiles = @Original_WarrantyMiles)" & _
                                   " AND (WarrantyHours = @Original_WarrantyHours)"

    End Sub
    ''' <summary>
    ''' Insert omits PartID because the database assigns it. The parameters read the current row
    ''' values by source column name.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@PartCode", SqlDbType.NVarChar, 60, "PartCode"))
            .Add(New SqlParameter("@Description", SqlDbType.NVarChar, 120, "Description"))
            .Add(New SqlParameter("@CategoryID", SqlDbType.Int, 4, "CategoryID"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@WarrantyDays", SqlDbType.Int, 4, "WarrantyDays"))
            .Add(New SqlParameter("@WarrantyMiles", SqlDbType.Int, 4, "WarrantyMiles"))
            .Add(New SqlParameter("@WarrantyHours", SqlDbType.Int, 4, "WarrantyHours"))
        End With
        ' The trailing select re-reads the new row by @@IDENTITY, which lets the adapter copy the
        ' assigned PartID and the joined CategoryCode back into the DataRow after the insert.
        cmdSQLInsert.CommandText = "INSERT INTO PartCodeTable(PartCodeTable.PartCode, PartCodeTable.Description, PartCodeTable.CategoryID, " & _
                                  "PartCodeTable.Active, PartCodeTable.WarrantyDays, PartCodeTable.WarrantyMiles, PartCodeTable.WarrantyHours) " & _
                                  "VALUES (@PartCode, @Description, @CategoryID, @Active, @WarrantyDays, @WarrantyMiles, @WarrantyHours); " & _
                                   GetBasicSelectCommand() & " WHERE (PartID = @@IDENTITY)"
    End Sub
    ''' <summary>
    ''' Composes the search query from the chosen sort order, search type and filter. FIND FIRST
    ''' uses "&gt;=" so results start at the first value at or after the criteria; any other search
    ''' type uses LIKE with wildcards on both sides.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strCriteria As String = Space(0)
        Dim strNewSortOrder As String = Space(0)

        ' Example: sort DESCRIPTION, FIND FIRST, Criteria "Bolt" gives "Where
        ' PartCodeTable.Description >= 'Bolt'" ordered by Description then PartCode. CONTAINS
        ' gives "Like '%Bolt%'" instead.
        Select Case strSortOrder
            Case sortDescription
                ' With empty Criteria no WHERE clause is built and all rows up to the TOP limit
                ' are returned.
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        ' Single quotes are doubled so text such as O'Brien becomes 'O''Brien'
                        ' inside the SQL literal.
                        strCriteria = "Where PartCodeTable.Description  >= '" & _
                        Replace(Criteria, "'", "''") & "' "
                    Else
                        strCriteria = "Where PartCodeTable.Description Like '%" & Replace(Criteria, "'", "''") & "%' "
                    End If
                End If
                ' PartCode is the secondary key so parts sharing a description come out in a
                ' stable order.
                strNewSortOrder = "PartCodeTable.Description, PartCodeTable.PartCode"
            Case sortCategory
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteria = "Where CategoryCodeTable.CategoryCode  >= '" & _
                        Replace(Criteria, "'", "''") & "' "
                    Else
                        strCriteria = "Where CategoryCodeTable.CategoryCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    End If
                End If
                strNewSortOrder = "CategoryCode, PartCodeTable.PartCode"
            ' Any sort value other than DESCRIPTION or CATEGORY CODE, including PART CODE,
            ' searches and orders by PartCode.
            Case Else


                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteria = "Where PartCodeTable.PartCode  >= '" & _
                        Replace(Criteria, "'", "''") & "' "
                    Else
                        strCriteria = "Where PartCodeTable.PartCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    End If
                End If
                strNewSortOrder = "PartCodeTable.PartCode"
        End Select
        ' Only the ACTIVE filter restricts rows; NO FILTER adds nothing.
        If Filter = "ACTIVE" Then

            ' When a WHERE clause was built this extends it. When it was not, the AND follows the
            ' inner join's ON condition in the base query, which for an inner join also limits
            ' results to active parts.
            strCriteria = strCriteria & " AND PartCodeTable.Active = 1 "
        End If
        ' Final text is base query, optional criteria, then ORDER BY, for example "... Where
        ' PartCodeTable.PartCode >= 'A1' AND PartCodeTable.Active = 1 Order By
        ' PartCodeTable.PartCode;".
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
        strCriteria & _
        " Order By " & strNewSortOrder & ";"
    End Sub
    ''' <summary>
    ''' Update writes the current values but matches on every original value, so a row changed by
    ''' someone else since loading is left untouched and zero rows are affected.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@PartID", SqlDbType.Int, 40, "PartID"))
            .Add(New SqlParameter("@PartCode", SqlDbType.NVarChar, 60, "PartCode"))
            .Add(New SqlParameter("@Description", SqlDbType.NVarChar, 120, "Description"))
            .Add(New SqlParameter("@CategoryID", SqlDbType.Int, 4, "CategoryID"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@WarrantyDays", SqlDbType.Int, 4, "WarrantyDays"))
            .Add(New SqlParameter("@WarrantyMiles", SqlDbType.Int, 4, "WarrantyMiles"))
            .Add(New SqlParameter("@WarrantyHours", SqlDbType.Int, 4, "WarrantyHours"))
            ' Parameters prefixed Original_ take the values as first loaded; the unprefixed ones
            ' take the edited values.
            .Add(New SqlParameter("@Original_PartID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CategoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CategoryID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Description", SqlDbType.NVarChar, 120, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyDays", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyDays", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyMiles", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyHours", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyHours", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartCode", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartCode", DataRowVersion.Original, Nothing))
        End With
        ' The select after the update re-reads the row by @PartID so the joined CategoryCode
        ' reflects a changed CategoryID.
        cmdSQLUpdate.CommandText = "UPDATE PartCodeTable " & _
                                   "SET PartCodeTable.PartCode = @PartCode, " & _
                                   " PartCodeTable.Description = @Description, " & _
                                   "PartCodeTable.CategoryID = @CategoryID, " & _
                                   "PartCodeTable.Active = @Active, " & _
                                   "PartCodeTable.WarrantyDays = @WarrantyDays, " & _
                                   "PartCodeTable.WarrantyMiles = @WarrantyMiles, " & _
                                   "PartCodeTable.WarrantyHours = @WarrantyHours " & _
                                   "WHERE (PartCodeTable.PartID = @Original_PartID) " & _
                                   "AND (PartCodeTable.CategoryID = @Original_CategoryID) " & _
                                   "AND (PartCodeTable.Description = @Original_Description) " & _
                                   "AND (PartCodeTable.Active = @Original_Active) " & _
                                   "AND (PartCodeTable.WarrantyDays = @Original_WarrantyDays) " & _
                                   "AND (PartCodeTable.WarrantyMiles = @Original_WarrantyMiles) " & _
                                   "AND (PartCodeTable.WarrantyHours = @Original_WarrantyHours) " & _
                                   "AND (PartCodeTable.PartCode = @Original_PartCode); " & _
                                   GetBasicSelectCommand() & " WHERE (PartID = @PartID)"
    End Sub
    ''' <summary>
    ''' Finds the next active part after Criteria in PartCode order. With codes A100 and A200 and
    ''' Criteria "A100", the strict "&gt;" returns A200.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        ' Only PartID and PartCode are selected, which is why GetCurrentRow reads just those two
        ' during a lookup.
        cmdSQLSelect.CommandText = "Select Top 1 PartID, PartCode " & _
        "From PartCodeTable " & _
        " Where PartCodeTable.PartCode  > '" & _
        Replace(Criteria, "'", "''") & _
        "' " & _
        " AND PartCodeTable.Active = 1 " & _
        " Order By PartCodeTable.PartCode" & ";"

    End Sub
    ''' <summary>
    ''' Mirror of CreateLookForward: "&lt;" with descending order returns the largest active code
    ''' below Criteria, for example A100 when Criteria is "A200".
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        cmdSQLSelect.CommandText = "Select Top 1 PartID, PartCode " & _
        "From PartCodeTable " & _
        " Where PartCodeTable.PartCode  < '" & _
        Replace(Criteria, "'", "''") & _
        "' " & _
        " AND PartCodeTable.Active = 1 " & _
        " Order By PartCodeTable.PartCode DESC" & ";"
    End Sub
    ''' <summary>
    ''' Returns the exact active code or, failing that, the next one after it, because the
    ''' comparison is "&gt;=".
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        cmdSQLSelect.CommandText = "Select Top 1 PartID, PartCode " & _
        "From PartCodeTable " & _
        " Where PartCodeTable.PartCode  >= '" & _
        Replace(Criteria, "'", "''") & _
        "' " & _
        " AND PartCodeTable.Active = 1 " & _
        " Order By PartCodeTable.PartCode" & ";"
    End Sub
    ''' <summary>
    ''' Val takes the leading number from Criteria: "12abc" gives 12 and an empty Criteria gives 0.
    ''' Unlike the other lookups, this one does not require the part to be active.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 PartID, PartCode " & _
        "From PartCodeTable " & _
        " Where PartCodeTable.PartID  = " & _
        Val(Criteria) & _
        " Order By PartCodeTable.PartID" & ";"

    End Sub
    ''' <summary>
    ''' Copies drCurrentRow into the fields, or resets them to defaults when there is no usable row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnReturnDefaults As Boolean = False
        If IsNothing(drCurrentRow) Then
            blnReturnDefaults = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnReturnDefaults = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) = True Then
            blnReturnDefaults = True
        End If
        If blnReturnDefaults = False Then
            fldIntPartID = drCurrentRow.Item("PartID")
            fldStrPartCode = drCurrentRow.Item("PartCode")
            ' During a lookup the row holds only PartID and PartCode, so reading the other columns
            ' would fail.
            If PerformingLookup = False Then
                fldbActive = drCurrentRow.Item("Active")
                fldIntCategoryID = drCurrentRow.Item("CategoryID")
                fldStrCategoryCode = drCurrentRow.Item("CategoryCode")
                fldIntWarrantyDays = drCurrentRow.Item("WarrantyDays")
                fldIntWarrantyMiles = drCurrentRow.Item("WarrantyMiles")
                fldIntWarrantyHours = drCurrentRow.Item("WarrantyHours")
                fldStrDescription = drCurrentRow.Item("Description")
            End If
        Else
            ' Defaults for a blank or new part. CategoryID is reset to 1 here, unlike the field's
            ' initial value of 0.
            fldIntPartID = 0
            fldStrPartCode = Space(0)
            fldbActive = True
            fldIntCategoryID = 1
            fldStrCategoryCode = Space(0)
            fldIntWarrantyDays = 0
            fldIntWarrantyMiles = 0
            fldIntWarrantyHours = 0
            fldStrDescription = Space(0)
        End If
    End Sub
    ''' <summary>
    ''' Writes the fields into drCurrentRow. PartID is not written because the database assigns it
    ''' on insert and it does not change on update. CategoryCode is not written either, since the
    ''' update and insert commands read it back through the join.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow.Item("PartCode") = fldStrPartCode
        drCurrentRow.Item("Active") = fldbActive
        drCurrentRow.Item("CategoryID") = fldIntCategoryID
        drCurrentRow.Item("WarrantyDays") = fldIntWarrantyDays
        drCurrentRow.Item("WarrantyMiles") = fldIntWarrantyMiles
        drCurrentRow.Item("WarrantyHours") = fldIntWarrantyHours
        drCurrentRow.Item("Description") = fldStrDescription
    End Sub
    ''' <summary>
    ''' A code chosen in a lookup becomes the current part code.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        fldStrPartCode = Value
    End Sub
    ''' <summary>
    ''' Column name used as this table's key code; SetDataGrid reads it as a header.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "PartCode"
        End Get
    End Property
    ''' <summary>
    ''' Filter, sort and search lists are filled before their current values are set, and each
    ''' default set here is one of the listed entries.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "PartCodeTable"
        colFilters.Add("ACTIVE")
        colFilters.Add("NO FILTER")
        Filter = "ACTIVE"
        colSortOrders.Add(sortPartCode)
        colSortOrders.Add(sortDescription)
        colSortOrders.Add(sortCategory)
        SortOrder = sortPartCode
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        TypeSearch = "FIND FIRST"
        ' Called last, after TableName and the option lists are in place.
        InitializeDataTable()
    End Sub
    ''' <summary>
    ''' Adds one column style per displayed field to the grid's first table style and re-adds that
    ''' style. All columns are read-only with their text boxes disabled, so the grid is for viewing
    ''' and selecting only.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim dts As New System.Windows.Forms.DataGridTableStyle
        Dim strHeader As String = FieldName

        dts = dg.TableStyles.Item(0)
        With dts
            Dim tbc As New DataGridTextBoxColumn
            With tbc
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "PartCode"
                .HeaderText = "Part Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 300
            End With
            .GridColumnStyles.Add(tbc)
            Dim blc As New DataGridBoolColumn
            With blc
                .MappingName = "Active"
                .HeaderText = "Active"
                .ReadOnly = True
                .Width = 80
            End With
            .GridColumnStyles.Add(blc)
            tbc = New DataGridTextBoxColumn
            With tbc
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "CategoryCode"
                .HeaderText = "Category Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 150
            End With
            .GridColumnStyles.Add(tbc)
            tbc = New DataGridTextBoxColumn
            With tbc
                ' "n0" shows whole numbers with group separators, for example 12345 as "12,345"
                ' under an English culture.
                .Format = "n0"
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .MappingName = "WarrantyDays"
                .HeaderText = "Warr. Days"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(tbc)
            tbc = New DataGridTextBoxColumn
            With tbc
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "WarrantyMiles"
                .HeaderText = "Warr. Miles"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(tbc)
            tbc = New DataGridTextBoxColumn
            With tbc
                .Format = "n0"
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .MappingName = "WarrantyHours"
                .HeaderText = "Warr. Hours"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(tbc)
            tbc = New DataGridTextBoxColumn
            With tbc
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Description"
                .HeaderText = "Description"
                .ReadOnly = True
                .TextBox.Enabled = False
                ' The large width lets the last column take the remaining space of the grid.
                .Width = 5000
            End With
            .GridColumnStyles.Add(tbc)
            ' A table style applies only to a DataTable with the same name, so this must equal the
            ' name set on dtMaster in CreateTable.
            .MappingName = "PartCodeTable"
        End With
        dg.TableStyles.Add(dts)
    End Sub
    ''' <summary>
    ''' Tells callers how to treat Criteria: numeric only when SortOrder is ID; every sort order
    ''' listed in InitializeClass gives string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
