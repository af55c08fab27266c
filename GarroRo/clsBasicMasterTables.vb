''' <summary>
''' Maps a simple code table (an integer ID, a string code and an Active flag) onto the base table
''' machinery, building its DataTable, SQL commands and grid layout from the table name. FieldName
''' turns TableName into the column prefix, so "CostCodeTable" yields the columns CostID, CostCode
''' and Active, and every command and grid column reuses that prefix. InitializeClass fills the
''' filter, sort and search choices and then calls InitializeDataTable. GetCurrentRow copies the
''' current DataRow into the public fields and SaveCurrentRow writes code and Active back, so edits
''' go through those fields between the two calls. The select builders read Criteria, Filter and the
''' search type as they stand when they run.
''' </summary>
Public Class clsBasicMasterTables
    Inherits clsTableStandard

    ''' <summary>
    ''' Mirrors column 0 of the current row; GetCurrentRow sets it, but SaveCurrentRow never writes
    ''' it back because the database assigns the ID on insert.
    ''' </summary>
    Public fldIntId As Integer  'Used by lookup classes
    ''' <summary>
    ''' Mirrors column 1 of the current row; it is written back by SaveCurrentRow and filled
    ''' directly by AddCodeFromLookup.
    ''' </summary>
    Public fldStrCode As String     'Used by lookup classes
    ''' <summary>
    ''' Appended to FieldName to form the ID column and parameter names, and compared with SortOrder
    ''' in TypeCriteria to pick numeric criteria.
    ''' </summary>
    Private Const constSortID As String = "ID"
    Private Const constSortCode As String = "CODE"
    ''' <summary>
    ''' Starts True so a new or blank record is treated as active.
    ''' </summary>
    Public fldB_Active As Boolean

    Private strFormName As String    'Name of form to call when adding a record

    '****************************************************************************************************************
    Public Sub New()
        'Default Constructor
        MyBase.New()
        ' These defaults match the values GetCurrentRow uses for a blank row, so a fresh object
        ' and an empty row look the same to callers.
        fldIntId = 0
        fldStrCode = Space(0)
        fldB_Active = True
        strFormName = Space(0)
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub CreateTable()
        'Creates the dataTable and adds it to the dataset
        With dtMaster.Columns
            ' Column order matters: GetCurrentRow and SaveCurrentRow reach the ID and code by
            ' index 0 and 1, so ID must stay first and Code second.
            .Add(FieldName & constSortID, Type.GetType("System.Int32"))
            .Add(FieldName & "Code", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
        End With
        ' The table is named after TableName so SetDataGrid's style mapping and the dataset lookup
        ' refer to the same table.
        dtMaster.TableName = TableName
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Function GetBasicSelectCommand() As String
        ' Returns a capped query with no WHERE clause; callers append their own, e.g. "SELECT TOP
        ' 100  * FROM CostCodeTable" followed by " WHERE (CostID = ...)".
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & "  * FROM " & TableName
    End Function

    ' *********************************************************************************************************
    Protected Overrides Sub CreateDeleteCommand()
        'Creates the delete sql command
        Dim strTargetField As String = FieldName

        With cmdSQLDelete
            ' The row is deleted only if ID, Code and Active in the database still equal the
            ' values originally read; if another user changed any of them, no row is affected,
            ' which a data adapter reports as a concurrency failure.
            .CommandText = "DELETE FROM " & TableName & _
                " WHERE (" & strTargetField & "ID = @Original_" & strTargetField & constSortID & ") " & _
                "AND (" & strTargetField & "Code = @Original_" & strTargetField & "Code)" & _
                " AND (Active = @Original_Active);"

            ' Each parameter is bound to its source column with DataRowVersion.Original, so the
            ' WHERE clause uses the values as loaded, not the user's edits.
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & strTargetField & constSortID, System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), strTargetField & constSortID, System.Data.DataRowVersion.Original, Nothing))
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & strTargetField & "Code", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), strTargetField & "Code", System.Data.DataRowVersion.Original, Nothing))
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Active", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", System.Data.DataRowVersion.Original, Nothing))
        End With
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub CreateInsertCommand()
        Dim strTargetField As String = FieldName

        'Creates the insert sql command that will insert a record in the dbase with values provided in the dataset
        With cmdSQLInsert
            ' The ID is left out so the database assigns it; the trailing select with @@IDENTITY
            ' returns the new row, letting the adapter refresh the generated ID into the DataRow,
            ' e.g. "... WHERE (CostID = @@IDENTITY)".
            .CommandText = "INSERT INTO " & TableName & _
                               "(" & strTargetField & "Code, Active) VALUES (@Code, @Active); " _
                               & GetBasicSelectCommand() & " WHERE (" & strTargetField & "ID = @@IDENTITY)"
            ' These parameter names are fixed rather than prefixed; the source column mapping is
            ' what ties them to the row's CostCode and Active values.
            .Parameters.Add("@Code", System.Data.SqlDbType.VarChar, 30, strTargetField & "Code")
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active"))
        End With
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String
        Dim strField As String = FieldName
        strWhere = Space(0)

        ' FIND FIRST returns every code at or after Criteria, e.g. "B" gives B, BA, C...; any
        ' other search type matches Criteria anywhere in the code. Single quotes are doubled so a
        ' code like O'Neil stays one literal.
        If strTypeSearch = "FIND FIRST" Then
            strWhere = " Where " & strField & "Code" & "  >= '" & Replace(Criteria, "'", "''") & "' "
        Else
            strWhere = " Where " & strField & "Code" & " Like '%" & Replace(Criteria, "'", "''") & "%' "
        End If
        ' Only the exact value "ACTIVE" restricts to active rows; "NO FILTER" or any other value
        ' includes inactive ones.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND " & TableName & ".Active = 1 "
        End If

        ' Results are always ordered by code, whatever SortOrder holds.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strField & "Code;"
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub CreateUpdateCommand()
        Dim strField As String = FieldName & "Code"
        Dim strMasterField As String = FieldName & constSortID
        With cmdSQLUpdate
            ' Applies the edit only if ID, code and Active still hold their original values, then
            ' reselects the row by its current ID so the DataRow picks up what the database
            ' stored.
            .CommandText = "UPDATE " & TableName & " SET " & strField & " = @" & strField & _
                                    ", Active = @Active " & _
                                    " WHERE (" & strMasterField & " = @Original_" & strMasterField & _
                                    ") AND (" & strField & " = @Original_" & strField & ") AND (Active = @Original_Active); " _
                               & GetBasicSelectCommand() & " WHERE (" & strMasterField & " = @" & strMasterField & ")"


            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & strField, System.Data.SqlDbType.VarChar, 30, strField))
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active"))
            ' These three Original-version parameters feed the concurrency check in the WHERE
            ' clause.
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & strMasterField, System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), strMasterField, System.Data.DataRowVersion.Original, Nothing))
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & strField, System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), strField, System.Data.DataRowVersion.Original, Nothing))
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Active", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", System.Data.DataRowVersion.Original, Nothing))
            ' Uses the current ID value for the trailing select that refreshes the row.
            .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & strMasterField, System.Data.SqlDbType.Int, 4, strMasterField))
        End With
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub CreateLookForward()
        'Creates a sql statement that will look for the next code
        Dim strField As String = FieldName

        ' Finds the next active code strictly after Criteria: with codes A, B, C and Criteria "B"
        ' it returns C; past the last code the result is empty.
        cmdSQLSelect.CommandText = "SELECT Top 1 * FROM " & TableName & _
                                        " Where " & strField & "Code" & "  > '" & Replace(Criteria, "'", "''") & _
                                        "'  AND " & TableName & ".Active = 1  Order By " & strField & "Code;"
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub CreateLookBackward()
        'Creates the  sql statement that will look for the previous code
        Dim strField As String = FieldName

        ' Strictly before Criteria, sorted descending so TOP 1 is the nearest one: Criteria "B"
        ' over A, B, C returns A.
        cmdSQLSelect.CommandText = "SELECT Top 1 * FROM " & TableName & _
                                        " Where " & strField & "Code" & "  < '" & Replace(Criteria, "'", "''") & _
                                        "'  AND " & TableName & ".Active = 1  Order By " & strField & "Code DESC;"
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub CreateLookCode()
        Dim strField As String = FieldName

        ' Uses >= so an exact match wins; otherwise the next active code, e.g. "BR" over A, B, C
        ' returns C.
        cmdSQLSelect.CommandText = "SELECT Top 1 * FROM " & TableName & _
                                        " Where " & strField & "Code" & "  >= '" & Replace(Criteria, "'", "''") & _
                                        "'  AND " & TableName & ".Active = 1  Order By " & strField & "Code;"
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub CreateLookID()
        Dim strField As String = FieldName

        ' Val reads the leading number of Criteria, so "12abc" searches ID 12 and non-numeric text
        ' searches ID 0. No Active filter applies here, so an inactive row can still be found by
        ' ID.
        cmdSQLSelect.CommandText = "SELECT Top 1 * FROM " & TableName & _
                                        " Where " & strField & "ID" & " = " & Val(Criteria).ToString & _
                                        "  Order By " & strField & "ID;"
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub GetCurrentRow()
        ' A row counts as blank when it is missing, detached (created but not yet added to the
        ' table) or has a null code.
        Dim blnBlankRow As Boolean = False

        ' Checked first because the later tests dereference drCurrentRow.
        If IsNothing(drCurrentRow) Then
            blnBlankRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnBlankRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnBlankRow = True
        End If

        If Not blnBlankRow Then
            ' Read by position, which relies on the column order set in CreateTable.
            fldIntId = drCurrentRow(0)
            fldStrCode = drCurrentRow(1)
            fldB_Active = drCurrentRow("Active")
        Else
            fldIntId = 0
            fldStrCode = Space(0)
            fldB_Active = True
        End If
    End Sub

    ' *********************************************************************************************************
    Protected Overrides Sub SaveCurrentRow()
        ' Requires drCurrentRow to be set; the ID column is left untouched because the database
        ' owns it.
        drCurrentRow(1) = fldStrCode
        drCurrentRow("Active") = fldB_Active
    End Sub

    ' *********************************************************************************************************
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Only sets the field; the value reaches the row when SaveCurrentRow runs.
        fldStrCode = Value
    End Sub

    ' *********************************************************************************************************
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Maps each supported table name to its column prefix; PriceLevelTable breaks the
            ' pattern and gives "Price". An unlisted name leaves the result as Nothing.
            Select Case TableName
                Case "AssemblyCodeTable"
                    FieldName = "Assembly"
                Case "BinShelfCodeTable"
                    FieldName = "BinShelf"
                Case "CategoryCodeTable"
                    FieldName = "Category"
                Case "ClassCodeTable"
                    FieldName = "Class"
                Case "ComponentCodeTable"
                    FieldName = "Component"
                Case "CostCodeTable"
                    FieldName = "Cost"
                Case "DepartmentCodeTable"
                    FieldName = "Department"
                Case "LicenseTypeCodeTable"
                    FieldName = "LicenseType"
                Case "ManufacturerCodeTable"
                    FieldName = "Manufacturer"
                Case "ModelCodeTable"
                    FieldName = "Model"
                Case "PMGroupCodeTable"
                    FieldName = "PMGroup"
                Case "PriceLevelTable"
                    FieldName = "Price"
                Case "ReasonCodeTable"
                    FieldName = "Reason"
                Case "TermsCodeTable"
                    FieldName = "Terms"
                Case "TireDefinitionCodeTable"
                    FieldName = "TireDefinition"
                Case "TireManufacturerCodeTable"
                    FieldName = "TireManufacturer"
                Case "TrackerOtherCodeTable"
                    FieldName = "TrackerOther"
            End Select
        End Get
    End Property
    '*************************************************************************************
    ReadOnly Property SortName() As String
        Get
            ' Supplies the label used to build the sort order text, e.g. "COST CODE". It also
            ' covers CustomerCodeTable, which FieldName does not, and both manufacturer tables
            ' share "MANUFACTURER".
            Select Case TableName
                Case "AssemblyCodeTable"
                    SortName = "ASSEMBLY"
                Case "BinShelfCodeTable"
                    SortName = "BIN SHELF"
                Case "CategoryCodeTable"
                    SortName = "CATEGORY"
                Case "ClassCodeTable"
                    SortName = "CLASS"
                Case "ComponentCodeTable"
                    SortName = "COMPONENT"
                Case "CostCodeTable"
                    SortName = "COST"
                Case "CustomerCodeTable"
                    SortName = "CUSTOMER"
                Case "DepartmentCodeTable"
                    SortName = "DEPARTMENT"
                Case "LicenseTypeCodeTable"
                    SortName = "LICENSE TYPE"
                Case "ManufacturerCodeTable"
                    SortName = "MANUFACTURER"
                Case "ModelCodeTable"
                    SortName = "MODEL"
                Case "PMGroupCodeTable"
                    SortName = "PMGROUP"
                Case "PriceLevelTable"
                    SortName = "PRICE"
                Case "ReasonCodeTable"
                    SortName = "REASON"
                Case "TermsCodeTable"
                    SortName = "TERMS"
                Case "TireDefinitionCodeTable"
                    SortName = "DEFINITION"
                Case "TireManufacturerCodeTable"
                    SortName = "MANUFACTURER"
                Case "TrackerOtherCodeTable"
                    SortName = "OTHER"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The filter, sort and search defaults are set before InitializeDataTable runs. With Filter at
    ''' "ACTIVE", selects show only active rows until a caller changes it.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        With colSortOrders
            .Add(SortName & " CODE")
        End With
        ' Yields e.g. "COST CODE", which is not "ID", so TypeCriteria reports string criteria
        ' under this default.
        SortOrder = SortName & " CODE"

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ' *********************************************************************************************************
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'Sets up the datagrid and the required columns.
        Dim grid As New System.Windows.Forms.DataGridTableStyle()
        Dim strField As String = Me.FieldName
        ' Reuses the grid's first table style, so the grid must already hold at least one.
        grid = dg.TableStyles.Item(0)
        Dim txtColumn As New System.Windows.Forms.DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = strField & "Code"
            .HeaderText = GetFieldCaption(strField)
            .TextBox.Enabled = False
            .ReadOnly = True
            ' The code column takes the grid width less 157 pixels, e.g. a 600-wide grid gives
            ' 443, leaving room for the 100-wide Active column.
            .Width = dg.Width - 157
        End With
        grid.GridColumnStyles.Add(txtColumn)
        Dim boolColumn As New System.Windows.Forms.DataGridBoolColumn
        With boolColumn
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 100
        End With
        grid.GridColumnStyles.Add(boolColumn)
        ' Ties the style to the DataTable named TableName in CreateTable, so the columns appear
        ' only when that table is bound.
        grid.MappingName = TableName
        dg.TableStyles.Add(grid)
    End Sub
    '*************************************************************************************
    Private Function GetFieldCaption(ByVal strCurrentName As String) As String
        ' Rebuilds a table key from the prefix so multiword names get spaced captions; anything
        ' else becomes prefix plus " Code", e.g. "Cost" gives "Cost Code", and PriceLevelTable's
        ' "Price" gives "Price Code".
        Select Case strCurrentName & "CodeTable"
            Case "BinShelfCodeTable"
                GetFieldCaption = "Bin Shelf Code"
            Case "LicenseTypeCodeTable"
                GetFieldCaption = "License Type Code"
            Case "PMGroupCodeTable"
                GetFieldCaption = "PM Group Code"
            Case "TireDefinitionCodeTable"
                GetFieldCaption = "Tire Definition Code"
            Case "TireManufacturerCodeTable"
                GetFieldCaption = "Tire Manufacturer Code"
            Case "TrackerOtherCodeTable"
                GetFieldCaption = "Other Code"
            Case Else
                GetFieldCaption = strCurrentName & " Code"
        End Select
    End Function
    '*************************************************************************************
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Numeric criteria are chosen only when SortOrder is exactly "ID"; every other sort
            ' order is treated as a string search.
            Select Case SortOrder
                Case constSortID
                    TypeCriteria = eTypeCriteria.NumericCriteria
                Case Else
                    TypeCriteria = eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
End Class
