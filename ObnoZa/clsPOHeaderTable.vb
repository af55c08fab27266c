' Wraps the purchase-order header table for the clsTableStandard base: it defines the in-memory
' DataTable schema, builds SQL text for list loads and for one-row moves forward, backward, by
' code and by ID, copies the current row into the public fld fields, and adds grid columns. The
' sort-order string (strSortOrder / SortOrder) decides which column every query filters and orders
' on. User criteria are never put into SQL raw: text passes through SqlText and numbers through
' SqlNumber. InitializeClass registers the sort orders and search types and ends by calling
' InitializeDataTable.
Imports System.Windows.Forms

Public Class clsPOHeaderTable
    Inherits clsTableStandard

#Region "Table Fields"

    ''' <summary>
    ''' Public fields mirror the current row; GetCurrentRow fills them, or resets them to zero,
    ''' empty or today's date when there is no usable row.
    ''' </summary>
    Public fldIntPOHeaderID As Integer = 0
    Public fldStrUserName As String = Space(0)
    Public fldDPODate As Date = Nothing
    Public fldStrPONumber As String = Space(0)
    Public fldIntVendorID As Integer = 0
    Public fldStrVendorCode As String = Space(0)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldStrContact As String = Space(0)
    Public fldSngPOPartCost As Single = 0
    Public fldSngPOSalesTax As Single = 0
    Public fldSngPOFreight As Single = 0
    Public fldSngPOTotal As Single = 0
    Public fldSngPartsTaxRate As Single = 0

#End Region

#Region "Constants"

    ''' <summary>
    ''' These sort keys are added to colSortOrders and compared with strSortOrder, so the text must
    ''' match exactly in both places.
    ''' </summary>
    Protected Const sortPONumber As String = "PO NUMBER"
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortPOHeaderID As String = "TRANSACTION #"

#End Region

    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            ' Money columns are Double here even though the matching public fields are Single.
            .Add("POHeaderID", System.Type.GetType("System.Int32"))
            .Add("UserName", System.Type.GetType("System.String"))
            .Add("PODate", System.Type.GetType("System.DateTime"))
            .Add("PONumber", System.Type.GetType("System.String"))
            .Add("VendorID", System.Type.GetType("System.Int32"))
            .Add("LocationID", System.Type.GetType("System.Int32"))
            .Add("Contact", System.Type.GetType("System.String"))
            .Add("POPartCost", System.Type.GetType("System.Double"))
            .Add("POSalesTax", System.Type.GetType("System.Double"))
            .Add("POFreight", System.Type.GetType("System.Double"))
            .Add("POTotal", System.Type.GetType("System.Double"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With
        ' The table name must equal the MappingName given to the grid table style in SetDataGrid,
        ' or the grid will not apply those column styles.
        dtMaster.TableName = "POHeaderTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String

        ' TOP caps the rows returned at intMaxRecords. POTotal is computed as the sum of part
        ' cost, tax and freight: 100 + 8.25 + 15 gives 123.25. The inner joins drop any PO whose
        ' VendorID or LocationID has no matching code row.
        Return "SELECT TOP " & intMaxRecords.ToString & _
        " POHeaderTable.SystemID, POHeaderTable.POHeaderID, POHeaderTable.UserName, POHeaderTable.PODate, POHeaderTable.PONumber," & _
        " POHeaderTable.Contact, POHeaderTable.VendorID, POHeaderTable.LocationID, POHeaderTable.POPartCost," & _
        " POHeaderTable.POSalesTax, POHeaderTable.POFreight, POHeaderTable.POPartCost + POHeaderTable.POSalesTax + POHeaderTable.POFreight as POTotal," & _
        " VendorCodeTable.VendorCode, VendorCodeTable.PartsTaxRate, LocationCodeTable.LocationCode" & _
        " FROM POHeaderTable INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID" & _
        " INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID "

    End Function
    Protected Overrides Sub CreateSelectCommand()

        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)

        ' The WHERE clause and ORDER BY are chosen together, so the first rows returned begin at
        ' the criteria in the chosen sort order.
        Select Case strSortOrder
            Case sortPONumber
                strOrderBy = "POHeaderTable.PONumber, POHeaderTable.PODate"

                Select Case strTypeSearch
                    Case "EXACT" ' Exact
                        strWhere = " Where POHeaderTable.PONumber  >= '" & SqlText(strCriteria) & "' "
                    Case "CONTAINS" ' Contains
                        ' CONTAINS wraps the escaped text in % wildcards, so "12" matches "A120"
                        ' and "3412".
                        strWhere = " Where POHeaderTable.PONumber Like '%" & SqlText(strCriteria) & "%' "
                    Case Else ' Find First
                        strWhere = " Where POHeaderTable.PONumber  >= '" & SqlText(strCriteria) & "' "
                End Select

            Case sortVendorCode
                strOrderBy = "VendorCodeTable.VendorCode, POHeaderTable.PONumber, POHeaderTable.PODate"

                Select Case strTypeSearch
                    Case "EXACT" ' Exact
                        strWhere = " Where VendorCodeTable.VendorCode  = '" & SqlText(strCriteria) & "' "
                    Case "CONTAINS" ' Contains
                        strWhere = " Where VendorCodeTable.VendorCode Like '%" & SqlText(strCriteria) & "%' "
                    Case Else ' Find First
                        strWhere = " Where VendorCodeTable.VendorCode  >= '" & SqlText(strCriteria) & "' "
                End Select

            ' Covers the transaction-number sort and any unrecognised sort key; the search type is
            ' ignored. Non-numeric criteria such as "abc" become 0 through Val, so every ID >= 0
            ' is listed.
            Case Else

                strWhere = " Where POHeaderTable.POHeaderID  >= " & SqlNumber(strCriteria) & " "
                strOrderBy = "POHeaderTable.POHeaderID"

        End Select

        ' The base select ends with a trailing space, so the appended " Where" clause stays
        ' separated from the join text.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

    End Sub

    Protected Overrides Sub CreateLookForward()
        Dim strQueryString2 As String = Space(0)
        Dim strWhere As String = Space(0)

        ' Navigation queries read only POHeaderTable and return just the ID and PO number;
        ' GetCurrentRow copies only those two fields while PerformingLookup is true.
        strQueryString2 = "Select Top 1 POHeaderID, PONumber From POHeaderTable "

        If strSortOrder = sortPONumber.ToUpper Then
            ' Strict > with ascending order returns the single record right after the criteria
            ' value. Vendor-code sorting falls to the ID branch here.
            strWhere = strQueryString2 & strWhere & " WHERE  PONumber  > '" & SqlText(strCriteria) & "' "
            strWhere = strWhere & " Order By PONumber;"
        Else
            strWhere = strQueryString2 & strWhere & " WHERE POHeaderID  > " & SqlNumber(strCriteria) & " "
            strWhere = strWhere & " Order By POHeaderID;"
        End If

        cmdSQLSelect.CommandText = strWhere

    End Sub
    Protected Overrides Sub CreateLookBackward()

        Dim strQueryString2 As String = Space(0)
        Dim strWhere As String = Space(0)

        strQueryString2 = "Select Top 1 POHeaderID, PONumber From POHeaderTable "

        If strSortOrder = sortPONumber.ToUpper Then
            ' Strict < with DESC order returns the record just before the criteria.
            strWhere = strQueryString2 & strWhere & "  WHERE PONumber < '" & SqlText(strCriteria) & "' "
            strWhere = strWhere & " Order By PONumber DESC;"
        Else
            ' With criteria "0", "< 0" would match nothing, so the value is raised to a large
            ' number and the query returns the highest POHeaderID, the last record.
            If strCriteria = "0" Then strCriteria = "999999999"
            strWhere = strQueryString2 & strWhere & "  WHERE POHeaderID  < " & SqlNumber(strCriteria) & " "
            strWhere = strWhere & " Order By POHeaderID DESC;"
        End If

        cmdSQLSelect.CommandText = strWhere
    End Sub
    Protected Overrides Sub CreateLookCode()

        Dim strQueryString2 As String = Space(0)
        Dim strWhere As String = Space(0)

        strQueryString2 = "Select Top 1 POHeaderID, PONumber From POHeaderTable "

        If strSortOrder = sortPONumber Then
            ' >= returns the criteria record itself if it exists, otherwise the next one after it.
            strWhere = strQueryString2 & strWhere & "  WHERE PONumber  >= '" & SqlText(strCriteria) & "' "
            strWhere = strWhere & " Order By PONumber;"
        Else
            strWhere = strQueryString2 & strWhere & "  WHERE POHeaderID  >= " & SqlNumber(strCriteria) & " "
            strWhere = strWhere & " Order By POHeaderID;"
        End If

        cmdSQLSelect.CommandText = strWhere

    End Sub
    Protected Overrides Sub CreateLookID()
        ' LookupID reads the ID from drCurrentRow, so this re-fetches the current record; it gives
        ' 0 when no row is current.
        cmdSQLSelect.CommandText = "Select Top 1 POHeaderID, PONumber From POHeaderTable " & _
            " Where POHeaderID  = " & LookupID.ToString & " Order By POHeaderID;"
    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim blnNOTFOUND As Boolean = False

        ' A missing, detached, or DBNull-in-column-1 row counts as not found, and the fields are
        ' reset instead.
        If IsNothing(drCurrentRow) Then
            blnNOTFOUND = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNOTFOUND = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNOTFOUND = True
        End If

        If blnNOTFOUND = False Then
            fldIntPOHeaderID = drCurrentRow("POHeaderID")
            fldStrPONumber = drCurrentRow("PONumber")
            If PerformingLookup = False Then
                fldStrUserName = drCurrentRow("UserName")
                ' A null PODate falls back to today's date rather than leaving Nothing in the
                ' field.
                If IsDBNull(drCurrentRow("PODate")) = False Then
                    fldDPODate = drCurrentRow("PODate")
                Else
                    fldDPODate = Today
                End If
                fldIntVendorID = drCurrentRow("VendorID")
                ' VendorCode, LocationCode and PartsTaxRate come only from the joined full select,
                ' which is why they are read only when not performing a lookup.
                fldStrVendorCode = drCurrentRow("VendorCode")
                fldIntLocationID = drCurrentRow("LocationID")
                fldStrLocationCode = drCurrentRow("LocationCode")
                fldStrContact = drCurrentRow("Contact")
                fldSngPOFreight = CDec(drCurrentRow("POFreight"))
                fldSngPOPartCost = CDec(drCurrentRow("POPartCost"))
                fldSngPOSalesTax = CDec(drCurrentRow("POSalesTax"))
                fldSngPOTotal = CDec(drCurrentRow("POTotal"))
                fldSngPartsTaxRate = CDec(drCurrentRow("PartsTaxRate"))
            End If
        Else
            fldIntPOHeaderID = 0
            fldStrUserName = Space(0)
            fldDPODate = Today
            fldStrPONumber = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldStrContact = Space(0)
            fldSngPOPartCost = 0
            fldSngPOSalesTax = 0
            fldSngPOFreight = 0
            fldSngPOTotal = 0
            fldSngPartsTaxRate = 0
        End If

    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Only the transaction sort maps to POHeaderID. The vendor-code sort still reports
            ' PONumber.
            If SortOrder = sortPOHeaderID Then
                Return "POHeaderID"
            Else
                Return "PONumber"
            End If
        End Get
    End Property

    Public Overrides Sub InitializeClass()

        TableName = "POHeaderTable"

        ' Only one filter exists, so Filter is fixed at "NO FILTER".
        colFilters.Add("NO FILTER")

        Filter = "NO FILTER"

        ' The order of Add calls sets the order of sort choices; the default is the transaction
        ' number.
        colSortOrders.Add(sortPOHeaderID)
        colSortOrders.Add(sortPONumber)
        colSortOrders.Add(sortVendorCode)

        SortOrder = sortPOHeaderID

        ' Only FIND FIRST and CONTAINS are offered, and FIND FIRST is the default.
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")

        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim TableStyleMD1 As New DataGridTableStyle
        Dim TextBoxColumnMD As DataGridTextBoxColumn
        Dim strFieldName As String = FieldName

        ' The grid must already hold at least one table style; this reuses index 0, appends
        ' columns to it, and then re-adds it to the grid.
        TableStyleMD1 = dg.TableStyles(0)
        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            ' "d0" shows the integer ID with no padding; later formats are "d" for a short date,
            ' "N2" for two-decimal numbers and "c2" for currency.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "POHeaderID"
            .HeaderText = "Tran #"
            .ReadOnly = True
            ' Widths are in pixels and columns appear in the order they are added.
            .Width = 80
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .ReadOnly = True
            .Width = 70
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "PODate"
            .HeaderText = "Date"
            .ReadOnly = True
            .Width = 70
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .ReadOnly = True
            .Width = 150
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "POPartCost"
            .HeaderText = "Part Cost"
            .ReadOnly = True
            .Width = 80
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "POSalesTax"
            .HeaderText = "SalesTax"
            .ReadOnly = True
            .Width = 80
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "POFreight"
            .HeaderText = "Freight"
            .ReadOnly = True
            .Width = 80
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "POTotal"
            .HeaderText = "Total"
            .ReadOnly = True
            .Width = 80
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        TextBoxColumnMD = New DataGridTextBoxColumn

        With TextBoxColumnMD
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .Width = 110
        End With

        TableStyleMD1.GridColumnStyles.Add(TextBoxColumnMD)

        ' Binds the style to the DataTable named in CreateTable.
        TableStyleMD1.MappingName = "POHeaderTable"
        dg.TableStyles.Add(TableStyleMD1)

    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Only the transaction sort takes numeric criteria; PO number and vendor code take
            ' strings.
            Select Case SortOrder
                Case sortPOHeaderID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property


    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If IsNothing(drCurrentRow) = False Then
                ' Column 0 is checked for DBNull but the value is read by name. In the navigation
                ' queries, column 0 is POHeaderID.
                If IsDBNull(drCurrentRow(0)) = False Then
                    Return drCurrentRow("POHeaderID")
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If IsNothing(drCurrentRow) = False Then
                ' Both sides are upper-cased, so the match ignores the case of the stored sort
                ' key.
                Select Case SortOrder.ToUpper
                    Case sortPONumber.ToUpper
                        If IsDBNull(drCurrentRow("PONumber")) = False Then
                            Return drCurrentRow("PONumber")
                        Else
                            Return Space(0)
                        End If
                    ' For transaction and vendor-code sorts the code returned is the POHeaderID,
                    ' converted to a string by the return type.
                    Case Else
                        If IsDBNull(drCurrentRow(0)) Then Return Space(0)
                        Return drCurrentRow("POHeaderID")
                End Select

            Else
                Return Space(0)
            End If
        End Get
    End Property

    Private Function SqlText(ByVal strValue As String) As String
        ' Doubles each apostrophe so the value stays inside the SQL quotes: O'Neil becomes
        ' O''Neil.
        Return Replace(strValue, "'", "''")
    End Function

    Private Function SqlNumber(ByVal strValue As String) As String
        ' Val reads the leading number and stops at the first character it cannot parse, so "12x"
        ' gives 12 and "" gives 0. The invariant culture keeps "." as the decimal separator in the
        ' SQL.
        Return Val(strValue).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
