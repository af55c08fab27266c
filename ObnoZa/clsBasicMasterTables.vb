' Serves many single-code lookup tables with one class. The instance's TableName picks, through
' FieldName, the column names used everywhere, so "CategoryCodeTable" gives CategoryID,
' CategoryCode and Active. SortName and GetFieldCaption likewise turn the table name into the sort
' label and the grid header. The Create... overrides build SQL into cmdSQLSelect from strCriteria,
' doubling single quotes in code text. List queries honour the ACTIVE filter, while next, previous
' and first-match lookups only return active rows. TableName needs to be set before
' InitializeClass, because SortName reads it there.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Convert
Imports System.Windows.Forms
Public Class clsBasicMasterTables
    Inherits ObnoZa.clsTableStandard


    '************************** CLASSES FIELD LENGTHS***********************
    Public fldIntId As Integer = 0              'Not Used
    ''' <summary>
    ''' Holds the code of the current row, filled by GetCurrentRow from column position 1; it is
    ''' empty when there is no usable row.
    ''' </summary>
    Public fldStrCode As String = Space(0)
    Const constSortCode As String = "CODE"      'SORTORDER
    Public fldB_Active As Boolean = True
    Dim strFormName As String = Space(0)


    ''' <summary>
    ''' The code column sits at position 1. If FieldName has no case for TableName, it returns
    ''' Nothing and the columns become plain "ID" and "Code".
    ''' </summary>
    Protected Overrides Sub CreateTable()
        Dim dcMaster As DataColumnCollection = dtMaster.Columns
        dcMaster.Add(FieldName & "ID", System.Type.GetType("System.Int32"))
        dcMaster.Add(FieldName & "Code", System.Type.GetType("System.String"))
        dcMaster.Add("Active", System.Type.GetType("System.Boolean"))
        dcMaster = Nothing
        dtMaster.TableName = TableName
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    ''' <summary>
    ''' SELECT * returns columns in the database table's order, so GetCurrentRow takes whichever
    ''' column is second there as the code.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        'PUT IN CURRENT CUSTOM QUERY HERE
        Return "SELECT TOP " & intMaxRecords.ToString & "  * FROM " & TableName
    End Function
    ''' <summary>
    ''' For example, TableName "ReasonCodeTable", criteria "AB", FIND FIRST and ACTIVE give "...
    ''' FROM ReasonCodeTable Where ReasonCode &gt;= 'AB' AND ReasonCodeTable.Active = 1 Order By
    ''' ReasonCode;". An empty criteria matches every non-null code with either search type.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        'STANDARD CODE
        Dim strOptions As String
        Dim strSortField As String
        strSortField = FieldName
        strOptions = Space(0)

        ' Quotes are doubled, so O'Neil becomes 'O''Neil' and stays inside the literal. The
        ' comparison is on text, so ">= '9'" leaves out "10".
        If strTypeSearch = "FIND FIRST" Then

            'SET DEFAULT
            strOptions = " Where " & strSortField & "Code  >= '" & Replace(strCriteria, "'", "''") & "' "
        Else
            ' Any search type other than FIND FIRST falls here. Only quotes are doubled, so a % or
            ' _ typed by the user still acts as a LIKE wildcard.
            strOptions = " Where " & strSortField & "Code Like '%" & Replace(strCriteria, "'", "''") & "%' "
        End If
        '**********FILTER**********************************************
        'PUT IN CUSTOM FILTERS
        '**************************************************************
        If Filter = "ACTIVE" Then
            ' Only the ACTIVE filter narrows the list; NO FILTER or any other value keeps inactive
            ' rows.
            strOptions = strOptions & " AND " & TableName & ".Active = 1 "
        End If

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strOptions & " Order By " & strSortField & "Code;"
    End Sub
    ''' <summary>
    ''' Returns the next code strictly after strCriteria among active rows; inactive records are
    ''' skipped even when the list filter is NO FILTER.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        Dim strSortField As String
        strSortField = FieldName

        cmdSQLSelect.CommandText = "SELECT Top 1 * FROM " & TableName & " Where " & strSortField & "Code  > '" &
            Replace(strCriteria, "'", "''") & "'  AND " & TableName & ".Active = 1  Order By " & strSortField & "Code;"
    End Sub
    ''' <summary>
    ''' The descending order with TOP 1 returns the nearest smaller active code. Unlike the numeric
    ''' adjustment lookup, there is no substitute value here for a blank criteria.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        Dim strSortField As String
        strSortField = FieldName

        cmdSQLSelect.CommandText = "SELECT Top 1 * FROM " & TableName & " Where " & strSortField & "Code  < '" &
            Replace(strCriteria, "'", "''") & "'  AND " & TableName & ".Active = 1  Order By " & strSortField & "Code DESC;"
    End Sub

    ''' <summary>
    ''' Returns the first active code at or after the typed text; for example, "CA" lands on "CAR"
    ''' when "BUS" and "CAR" exist.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        'Find what is typed
        Dim strSortField As String
        strSortField = FieldName

        cmdSQLSelect.CommandText = "SELECT Top 1 * FROM " & TableName & " Where " & strSortField & "Code  >= '" &
            Replace(strCriteria, "'", "''") & "'  AND " & TableName & ".Active = 1  Order By " & strSortField & "Code;"
    End Sub
    ''' <summary>
    ''' Takes the ID from strCriteria through Val rather than from LookupID, and has no Active
    ''' condition, so an inactive record can still be found by its ID.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        'Find what is typed
        Dim strSortField As String
        strSortField = FieldName

        cmdSQLSelect.CommandText = "SELECT Top 1 * FROM " & TableName & " Where " & strSortField & "ID = " & CLng(Val(strCriteria)).ToString & "  Order By " & strSortField & "ID;"
    End Sub

    ''' <summary>
    ''' Deleted is tested before reading because a deleted DataRow throws when its values are read.
    ''' The code comes from position 1, not from a named column.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnIsNothing As Boolean = False
        If IsNothing(drCurrentRow) Then
            blnIsNothing = True
            'Might want to make sure row is not marked to be deleted
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnIsNothing = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnIsNothing = True
        End If

        If Not blnIsNothing Then
            fldStrCode = drCurrentRow(1)
        Else
            fldStrCode = Space(0)
        End If
    End Sub
    ''' <summary>
    ''' A table name with no case here, such as CustomerCodeTable, which SortName does list, returns
    ''' Nothing. PriceLevelTable maps to "Price", so its columns are PriceID and PriceCode.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Select Case TableName
                Case "AssemblyCodeTable"
                    Return "Assembly"
                Case "BinShelfCodeTable"
                    Return "BinShelf"
                Case "CategoryCodeTable"
                    Return "Category"
                Case "ClassCodeTable"
                    Return "Class"
                Case "ComponentCodeTable"
                    Return "Component"
                Case "CostCodeTable"
                    Return "Cost"
                Case "DepartmentCodeTable"
                    Return "Department"
                Case "LicenseTypeCodeTable"
                    Return "LicenseType"
                Case "ManufacturerCodeTable"
                    Return "Manufacturer"
                Case "ModelCodeTable"
                    Return "Model"
                Case "PMGroupCodeTable"
                    Return "PMGroup"
                Case "PriceLevelTable"
                    Return "Price"
                Case "ReasonCodeTable"
                    Return "Reason"
                Case "TermsCodeTable"
                    Return "Terms"
                Case "TireDefinitionCodeTable"
                    Return "TireDefinition"
                Case "TireManufacturerCodeTable"
                    Return "TireManufacturer"
                Case "TrackerOtherCodeTable"
                    Return "TrackerOther"
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Builds only the sort label, and ManufacturerCodeTable and TireManufacturerCodeTable both
    ''' give MANUFACTURER. The queries sort by the code column whatever this returns.
    ''' </summary>
    ReadOnly Property SortName() As String
        Get
            Select Case TableName
                Case "AssemblyCodeTable"
                    Return "ASSEMBLY"
                Case "BinShelfCodeTable"
                    Return "BIN SHELF"
                Case "CategoryCodeTable"
                    Return "CATEGORY"
                Case "ClassCodeTable"
                    Return "CLASS"
                Case "ComponentCodeTable"
                    Return "COMPONENT"
                Case "CostCodeTable"
                    Return "COST"
                Case "CustomerCodeTable"
                    Return "CUSTOMER"
                Case "DepartmentCodeTable"
                    Return "DEPARTMENT"
                Case "LicenseTypeCodeTable"
                    Return "LICENSE TYPE"
                Case "ManufacturerCodeTable"
                    Return "MANUFACTURER"
                Case "ModelCodeTable"
                    Return "MODEL"
                Case "PMGroupCodeTable"
                    Return "PMGROUP"
                Case "PriceLevelTable"
                    Return "PRICE"
                Case "ReasonCodeTable"
                    Return "REASON"
                Case "TermsCodeTable"
                    Return "TERMS"
                Case "TireDefinitionCodeTable"
                    Return "DEFINITION"
                Case "TireManufacturerCodeTable"
                    Return "MANUFACTURER"
                Case "TrackerOtherCodeTable"
                    Return "OTHER"
            End Select
        End Get
    End Property 'sortName
    ''' <summary>
    ''' ACTIVE is the default filter, so lists start with only active rows.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        'SetUp Master Table
        'Filters and sort order to control what records show
        colFilters.Add("ACTIVE")
        colFilters.Add("NO FILTER")
        'SET DEFAULT
        Filter = "ACTIVE"
        colSortOrders.Add(SortName & " CODE")
        'SET DEFAULT
        SortOrder = SortName & " CODE"
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        TypeSearch = "FIND FIRST"
        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Reuses the grid's first existing table style, so dg must already have at least one. The code
    ''' column takes the grid width less 157; a 500-pixel grid gives 343, and the Active column
    ''' takes 100 of the rest.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strChoice As String
        Dim ts1 As New DataGridTableStyle                   'Fix columns
        Dim boolCol1 As DataGridBoolColumn
        strChoice = FieldName
        'Note: set format property...Gen UP/Down 'd' Proc d0
        ts1 = dg.TableStyles.Item(0)                    'lightgray--correct as is-storage..temp
        'Constant Name----------------------------------------------
        Dim TextCol1 As New DataGridTextBoxColumn
        With TextCol1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = strChoice & "Code"
            .HeaderText = GetFieldCaption(strChoice)
            .ReadOnly = True
            .Width = dg.Width - 157
        End With
        ts1.GridColumnStyles.Add(TextCol1)


        boolCol1 = New DataGridBoolColumn
        With boolCol1
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 100
        End With

        ts1.GridColumnStyles.Add(boolCol1)
        ts1.MappingName = TableName
        dg.TableStyles.Add(ts1)
    End Sub
    ''' <summary>
    ''' Appending "CodeTable" rebuilds the table name so that multi-word codes get spaced captions.
    ''' Anything else falls back to the name plus " Code", so "Price" gives "Price Code".
    ''' </summary>
    Private Function GetFieldCaption(ByVal strCurrentName As String) As String
        Select Case strCurrentName & "CodeTable"
            Case "BinShelfCodeTable"
                Return "Bin Shelf Code"
            Case "LicenseTypeCodeTable"
                Return "License Type Code"
            Case "PMGroupCodeTable"
                Return "PM Group Code"
            Case "TireDefinitionCodeTable"
                Return "Tire Definition Code"
            Case "TireManufacturerCodeTable"
                Return "Tire Manufacturer Code"
            Case "TrackerOtherCodeTable"
                Return "Other Code"
            Case Else
                Return strCurrentName & " Code"
        End Select
    End Function
    ''' <summary>
    ''' Reports string criteria, which matches the quoted text comparisons in the queries.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get
    End Property

End Class
