' Maps the price level table onto the standard table base class. It defines the in-memory
' DataTable columns and builds the SQL text for searches and for the one-row forward, backward,
' code and ID lookups. It also copies the current row into public fields and styles a WinForms
' DataGrid. InitializeClass registers the filter, sort and search choices with their defaults,
' then calls InitializeDataTable. Criteria text has its quotes escaped before it enters SQL, and
' ID lookups accept only whole numbers.
Imports System.Windows.Forms


Public Class clsPriceLevelTable
    Inherits ObnoZa.clsTableStandard

    ''' <summary>
    ''' Only sortPriceCode is registered as a sort order in InitializeClass; sortPriceID is checked
    ''' only by TypeCriteria to switch to numeric criteria.
    ''' </summary>
    Public Const sortPriceCode As String = "PRICE CODE"
    Public Const sortPriceID As String = "PRICE ID"

    ''' <summary>
    ''' These public fields mirror the current row and are reset to these same defaults by
    ''' GetCurrentRow when there is no usable row.
    ''' </summary>
    Public fldIntPriceID As Int32 = 0
    Public fldStrPriceCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldDecPricePartsMarkup As Decimal = 0
    Public fldDecPriceLaborRate As Decimal = 0

    ''' <summary>
    ''' Doubling single quotes keeps the criteria inside its SQL string literal, so O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Returns invariant-culture digits only when the whole value parses as a Long: "42" gives 42,
    ''' but "4x" or "" gives NULL, and PriceID = NULL matches no row under standard SQL null
    ''' comparison.
    ''' </summary>
    Private Function SqlNumber(ByVal value As String) As String
        Dim number As Long
        If Long.TryParse(value, number) Then
            Return number.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("PriceID", System.Type.GetType("System.Int32"))
            .Add("PriceCode", System.Type.GetType("System.String"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            ' These columns are Double, while the matching fields are Decimal, so GetCurrentRow
            ' converts implicitly when it copies them.
            .Add("PricePartsMarkup", System.Type.GetType("System.Double"))
            .Add("PriceLaborRate", System.Type.GetType("System.Double"))
        End With

        dtMaster.TableName = "PriceLevelTable"
        ' The table name must stay PriceLevelTable so that the DataGrid table style in SetDataGrid
        ' maps onto it.
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' TOP caps the result at intMaxRecords rows; the trailing space lets the WHERE clause be
    ''' appended directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        'Overridden
        Return ("SELECT TOP " & intMaxRecords.ToString & " * FROM PriceLevelTable ")

    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String

        strWhere = Space(0)

        'Build where criteria
        If strTypeSearch = "FIND FIRST" Then

            ' FIND FIRST returns every code at or after the criteria in code order, so the first
            ' row is the nearest match; criteria "B" returns "B", "BA", "C" and so on. Any other
            ' search type, including CONTAINS, uses the substring match below.
            strWhere = "Where PriceLevelTable.PriceCode  >= '" & SqlText(strCriteria) & "' "

        Else

            strWhere = "Where PriceLevelTable.PriceCode Like '%" & SqlText(strCriteria) & "%' "

        End If

        ' "NO FILTER", or any value other than ACTIVE, adds no Active condition.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND PriceLevelTable.Active = 1 "
        End If

        cmdSQLSelect.CommandText = GetBasicSelectCommand & strWhere & " Order By PriceLevelTable.PriceCode;"

    End Sub

    ''' <summary>
    ''' Fetches the next active code strictly after the criteria, in ascending order.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        'Overridden
        cmdSQLSelect.CommandText = "Select Top 1 PriceLevelTable.PriceID, PriceLevelTable.PriceCode " & _
                                        "From PriceLevelTable " & _
                                        " Where PriceLevelTable.PriceCode  > '" & SqlText(strCriteria) & "' " & _
                                        "AND PriceLevelTable.Active = 1 " & _
                                        " Order By PriceLevelTable.PriceCode;"

    End Sub

    ''' <summary>
    ''' Sorting DESC makes TOP 1 the active code just before the criteria rather than the first code
    ''' in the table.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        'Overridden
        cmdSQLSelect.CommandText = "Select Top 1 PriceLevelTable.PriceID, PriceLevelTable.PriceCode " & _
                                       "From PriceLevelTable " & _
                                       " Where PriceLevelTable.PriceCode  < '" & SqlText(strCriteria) & "' " & _
                                       " AND PriceLevelTable.Active = 1 " & _
                                       " Order By PriceLevelTable.PriceCode DESC;"

    End Sub

    ''' <summary>
    ''' Unlike the forward lookup, &gt;= lets an exact code match return itself.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        'Overridden
        cmdSQLSelect.CommandText = "Select Top 1 PriceLevelTable.PriceID, PriceLevelTable.PriceCode " & _
                                        "From PriceLevelTable " & _
                                        " Where PriceLevelTable.PriceCode  >= '" & SqlText(strCriteria) & "' " & _
                                        " AND PriceLevelTable.Active = 1 " & _
                                        " Order By PriceLevelTable.PriceCode;"

    End Sub

    ''' <summary>
    ''' The match is on ID alone with no Active condition, so an inactive price level can still be
    ''' found by its ID.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        'Overridden
        cmdSQLSelect.CommandText = "Select Top 1 PriceLevelTable.PriceID, PriceLevelTable.PriceCode " & _
                                        "From PriceLevelTable " & _
                                        " Where PriceLevelTable.PriceID  = " & SqlNumber(strCriteria) & _
                                        " Order By PriceLevelTable.PriceID;"

    End Sub

    ''' <summary>
    ''' A row counts as missing when it is Nothing, detached, or has a null PriceCode (column 1); in
    ''' that case every field goes back to its default.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim boolNoRows As Boolean = False

        'Setting values equal to columns on current iRowPointer
        If IsNothing(drCurrentRow) Then
            boolNoRows = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            boolNoRows = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            boolNoRows = True
        End If
        'Set values on current iRowPointer
        If Not boolNoRows Then
            fldIntPriceID = drCurrentRow("PriceID")
            fldStrPriceCode = drCurrentRow("PriceCode")
            ' The lookup queries fill only PriceID and PriceCode, so the remaining columns are
            ' left unread during a lookup.
            If Not PerformingLookup Then
                fldB_Active = drCurrentRow("Active")
                fldDecPricePartsMarkup = drCurrentRow("PricePartsMarkup")
                fldDecPriceLaborRate = drCurrentRow("PriceLaborRate")
            End If
        Else
            fldIntPriceID = 0
            fldStrPriceCode = Space(0)
            fldB_Active = True
            fldDecPricePartsMarkup = 0
            fldDecPriceLaborRate = 0
        End If
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            FieldName = "PriceCode"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        TableName = "PriceLevelTable"
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"
        With colSortOrders
            .Add(sortPriceCode)
        End With
        SortOrder = sortPriceCode
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Reuses the grid's first table style when one exists, then adds the code, active, markup and
    ''' rate column styles.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim tsGrid As New System.Windows.Forms.DataGridTableStyle
        Dim tcGrid As System.Windows.Forms.DataGridTextBoxColumn
        Dim tcBool As System.Windows.Forms.DataGridBoolColumn
        Dim strFirstColumn As String

        strFirstColumn = FieldName

        ' The grid's first table style is reused when there is one.
        If dg.TableStyles.Count > 0 Then tsGrid = dg.TableStyles(0)

        tcGrid = New System.Windows.Forms.DataGridTextBoxColumn
        With tcGrid
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PriceCode"
            .HeaderText = "Markup Code"
            .ReadOnly = True
            .Width = 250
        End With
        tsGrid.GridColumnStyles.Add(tcGrid)

        tcBool = New System.Windows.Forms.DataGridBoolColumn
        With tcBool
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsGrid.GridColumnStyles.Add(tcBool)
        tcGrid = New System.Windows.Forms.DataGridTextBoxColumn
        With tcGrid
            ' "p" shows the markup as a percentage, so 0.25 displays as 25%; the labor rate below
            ' uses "c" for currency in the current culture.
            .Format = "p"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "PricePartsMarkup"
            .HeaderText = "Inventory Markup"
            .ReadOnly = True
            .Width = 120
        End With
        tsGrid.GridColumnStyles.Add(tcGrid)

        tcGrid = New System.Windows.Forms.DataGridTextBoxColumn
        With tcGrid
            .Format = "c"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "PriceLaborRate"
            .HeaderText = "Labor Rate"
            .ReadOnly = True
            .Width = 100
        End With
        tsGrid.GridColumnStyles.Add(tcGrid)

        tsGrid.MappingName = "PriceLevelTable"
        ' A reused style is already in the collection, so it is added only when it was newly
        ' created.
        If Not dg.TableStyles.Contains(tsGrid) Then dg.TableStyles.Add(tsGrid)

    End Sub

    ''' <summary>
    ''' Numeric criteria are reported only when SortOrder is sortPriceID; every other sort order
    ''' uses string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortPriceID
                    TypeCriteria = eTypeCriteria.NumericCriteria
                Case Else
                    TypeCriteria = eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
End Class
