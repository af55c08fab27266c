' Provides the receiving-inventory header list: it builds SQL text against the header table joined
' to system, vendor and location tables, binds the rows to a DataGrid and copies the current row
' into public field variables. InitializeClass fixes the filters, sort orders and search types and
' their defaults before the data table is set up. The selected sort order drives three things:
' which SQL Where and Order By CreateSelectCommand builds, which column FieldName reports and what
' LookupCode returns. The look routines fetch only the ID and PO number, and GetCurrentRow reads
' just those two columns while PerformingLookup is set.
Option Strict Off
Option Explicit On

Public Class clsReceiveInventoryHeaderTable
    Inherits clsTableStandard

    '---------------------------------------------------------------------------
    'Field variables
    '---------------------------------------------------------------------------
    Public fldIntReceiveInventoryHeaderID As Integer
    ''' <summary>
    ''' GetCurrentRow fills these public fields from the current row, and callers read them directly
    ''' rather than through properties.
    ''' </summary>
    Public fldStrUserName As String
    ''' <summary>
    ''' Status is also the value the OPEN and POSTED filters compare against in SQL, and an empty
    ''' row defaults it to OPEN.
    ''' </summary>
    Public fldStrStatus As String
    Public fldDReceiptDate As Date
    Public fldStrPONumber As String
    Public fldIntVendorID As Integer
    Public fldStrVendorCode As String
    Public fldIntLocationID As Integer
    Public fldStrLocationCode As String
    Public fldStrShippingNumber As String
    Public fldStrNote As String
    ''' <summary>
    ''' The money totals are Single here but Double in the master table, and GetCurrentRow converts
    ''' the row values through Decimal before storing them.
    ''' </summary>
    Public fldSngTotalPartCost As Single
    Public fldSngTotalSalesTax As Single
    Public fldSngTotalFreight As Single
    ''' <summary>
    ''' TotalReceipt is not a stored column; the select computes it as part cost plus sales tax plus
    ''' freight, e.g. 100 + 8.25 + 12 gives 120.25.
    ''' </summary>
    Public fldSngTotalReceipt As Single
    ''' <summary>
    ''' The parts tax rate comes from the joined vendor row, not from the receipt header itself.
    ''' </summary>
    Public fldSngPartsTaxRate As Single

    '---------------------------------------------------------------------------
    'Supported sort orders
    '---------------------------------------------------------------------------
    Protected Const sortPONumber As String = "PO NUMBER"
    ''' <summary>
    ''' The constant text is what SortOrder and strSortOrder hold, so FieldName, LookupCode and
    ''' CreateSelectCommand compare against these exact strings.
    ''' </summary>
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortReceiveInventoryHeaderID As String = "TRANSACTION #"

    '---------------------------------------------------------------------------
    'One time initilization of properties that will not change
    '---------------------------------------------------------------------------
    Public Sub New()
        ' Space(0) yields an empty string, so the string fields start as empty strings rather than
        ' Nothing; CDate(Nothing) gives the default Date value.
        fldIntReceiveInventoryHeaderID = 0
        fldStrUserName = Space(0)
        fldStrStatus = Space(0)
        fldDReceiptDate = CDate(Nothing)
        fldStrPONumber = Space(0)
        fldIntVendorID = 0
        fldStrVendorCode = Space(0)
        fldIntLocationID = 0
        fldStrLocationCode = Space(0)
        fldStrShippingNumber = Space(0)
        fldStrNote = Space(0)
        fldSngTotalPartCost = 0
        fldSngTotalSalesTax = 0
        fldSngTotalFreight = 0
        fldSngTotalReceipt = 0
        fldSngPartsTaxRate = 0
    End Sub

    '---------------------------------------------------------------------------
    'Create the columns of the master table
    '---------------------------------------------------------------------------
    Protected Overrides Sub CreateTable()
        ' The joined code columns (VendorCode, LocationCode, PartsTaxRate) are not defined here;
        ' they arrive only with the select built in GetBasicSelectCommand.
        With dtMaster.Columns
            .Add("ReceiveInventoryHeaderID", System.Type.GetType("System.Int32"))
            .Add("UserName", System.Type.GetType("System.String"))
            .Add("Status", System.Type.GetType("System.String"))
            .Add("ReceiptDate", System.Type.GetType("System.DateTime"))
            .Add("PONumber", System.Type.GetType("System.String"))
            .Add("VendorID", System.Type.GetType("System.Int32"))
            .Add("LocationID", System.Type.GetType("System.Int32"))
            .Add("ShippingNumber", System.Type.GetType("System.String"))
            .Add("Note", System.Type.GetType("System.String"))
            .Add("TotalPartCost", System.Type.GetType("System.Double"))
            .Add("TotalSalesTax", System.Type.GetType("System.Double"))
            .Add("TotalFreight", System.Type.GetType("System.Double"))
            .Add("TotalTotal", System.Type.GetType("System.Double"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With
        ' This name must equal the MappingName given to the table style in SetDataGrid, or the
        ' grid does not apply those column styles.
        dtMaster.TableName = "ReceiveInventoryHeaderTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    '---------------------------------------------------------------------------
    'Default the sort order to ReceiveInventoryHeaderID
    '---------------------------------------------------------------------------
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Only the transaction-number sort maps to the ID column; PO NUMBER and VENDOR CODE
            ' both fall through to PONumber, so a vendor sort still reports PONumber.
            If SortOrder = sortReceiveInventoryHeaderID Then
                Return "ReceiveInventoryHeaderID"
            Else
                Return "PONumber"
            End If
        End Get
    End Property


    '---------------------------------------------------------------------------
    'Initialize Class variables
    '---------------------------------------------------------------------------
    Public Overrides Sub InitializeClass()
        TableName = "ReceiveInventoryHeaderTable"

        '-----------------------------------------------------------------------
        'ADD ALL POSSIBLE FILTERS HERE
        '-----------------------------------------------------------------------
        With colFilters
            ' Filter values are passed unchanged into the Status comparison in
            ' CreateSelectCommand; NO FILTER is the one value that adds no condition.
            .Add("OPEN")
            .Add("POSTED")
            .Add("NO FILTER")
        End With
        Filter = "NO FILTER"

        '-----------------------------------------------------------------------
        'ADD ALL POSSIBLE SORT ORDERS HERE
        '-----------------------------------------------------------------------
        With colSortOrders
            ' The transaction number is added first and made the default below, which sends
            ' CreateSelectCommand to its numeric Case Else branch.
            .Add(sortReceiveInventoryHeaderID)
            .Add(sortPONumber)
            .Add(sortVendorCode)
        End With
        SortOrder = sortReceiveInventoryHeaderID

        '-----------------------------------------------------------------------
        'ADD ALL POSSIBLE TYPE SEARCHES
        '-----------------------------------------------------------------------
        With colSearches
            ' CONTAINS is matched by name in CreateSelectCommand and becomes a Like '%...%' test;
            ' FIND FIRST reaches the Case Else branch and becomes a >= range test.
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        ' All defaults are in place before the data table is initialized right after this.
        TypeSearch = "FIND FIRST"

        '--
        InitializeDataTable()
    End Sub

    '---------------------------------------------------------------------------
    'Sets up tablestyles, columnstyles and bind to the grid
    '---------------------------------------------------------------------------
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        '' Set up a table style, this controls the appearance of the grid
        Dim tsCurrent As New DataGridTableStyle
        ' tsCurrent starts as a new style but is then replaced by the grid's first existing style,
        ' so the column styles below are appended to that one.
        Dim csCurrent As DataGridTextBoxColumn
        Dim strName As String

        '' Determine what the filed name is based on the sort order
        strName = FieldName

        '' Always set the first column style
        tsCurrent = dg.TableStyles(0)

        '' Set up the default style for ReceiveInventoryHeaderID
        csCurrent = New DataGridTextBoxColumn
        ' Each column style binds by MappingName to a column of the bound rows; d0 shows the ID as
        ' a whole number with no decimals.
        With csCurrent
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ReceiveInventoryHeaderID"
            .HeaderText = "Tran #"
            .ReadOnly = True
            .Width = 80
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for status
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Status"
            .HeaderText = "Status"
            .ReadOnly = True
            .Width = 70
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for ponumber
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .ReadOnly = True
            .Width = 70
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for ReceiptDate
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            ' Format d uses the current culture's short date pattern, because FormatInfo is
            ' Nothing.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "ReceiptDate"
            .HeaderText = "Date"
            .ReadOnly = True
            .Width = 70
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for VendorCode
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for TotalPartCost
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            ' N2 shows two decimals with group separators, e.g. 1234.5 displays as 1,234.50 under
            ' en-US.
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalPartCost"
            .HeaderText = "Part Cost"
            .ReadOnly = True
            .Width = 80
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for TotalSalesTax
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalSalesTax"
            .HeaderText = "SalesTax"
            .ReadOnly = True
            .Width = 80
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for TotalFreight
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalFreight"
            .HeaderText = "Freight"
            .ReadOnly = True
            .Width = 80
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for TotalReceipt
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            ' c2 shows the receipt total as currency with two decimals, e.g. 120.25 displays as
            ' $120.25 under en-US.
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalReceipt"
            .HeaderText = "Total"
            .ReadOnly = True
            .Width = 80
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        '' Set up the default style for User Name
        csCurrent = New DataGridTextBoxColumn
        With csCurrent
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .Width = 110
        End With
        tsCurrent.GridColumnStyles.Add(csCurrent)

        ' The style applies only to a bound table named ReceiveInventoryHeaderTable, the same name
        ' set in CreateTable.
        tsCurrent.MappingName = "ReceiveInventoryHeaderTable"
        dg.TableStyles.Add(tsCurrent)
    End Sub

    '---------------------------------------------------------------------------
    ' Specifies whether all records or 1 record is being selected
    '---------------------------------------------------------------------------
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Lookups treat the criteria as a number, which matches the numeric ID comparisons the
            ' look routines build.
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property

    '---------------------------------------------------------------------------
    'Returns the ID of the current row
    '---------------------------------------------------------------------------
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            ' Returns 0 when there is no current row and also when the first column is DBNull;
            ' otherwise it returns the ID column.
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow.Item(0)) Then
                    Return drCurrentRow.Item("ReceiveInventoryHeaderID")
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    '---------------------------------------------------------------------------
    'Returns the code of the current row
    '---------------------------------------------------------------------------
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            ' Both sides are upper-cased, so sort text in any letter case still matches.
            If Not IsNothing(drCurrentRow) Then
                Select Case SortOrder.ToUpper
                    Case sortPONumber.ToUpper
                        If Not IsDBNull(drCurrentRow.Item("PONumber")) Then
                            Return drCurrentRow.Item("PONumber")
                        Else
                            Return Space(0)
                        End If
                    ' The VENDOR CODE and TRANSACTION # sorts both return the ID converted to a
                    ' string, e.g. ID 57 returns "57".
                    Case Else
                        If IsDBNull(drCurrentRow.Item(0)) Then Return Space(0)
                        Return drCurrentRow.Item("ReceiveInventoryHeaderID")
                End Select
            Else
                Return Space(0)
            End If
        End Get
    End Property

    '---------------------------------------------------------------------------
    'Quote a text value for use inside a SQL string literal
    '---------------------------------------------------------------------------
    Private Function SqlText(ByVal value As String) As String
        ' Doubling each single quote keeps the value inside its SQL literal, e.g. O'Neil becomes
        ' O''Neil.
        Return Replace(value, "'", "''")
    End Function

    '---------------------------------------------------------------------------
    'Reduce a value to a plain number for use in SQL
    '---------------------------------------------------------------------------
    Private Function SqlNumber(ByVal value As String) As String
        ' Val reads only the leading numeric part, so "12abc" gives 12 and "abc" or an empty
        ' string gives 0; invariant culture keeps a period as the decimal point on any locale, so
        ' 3.5 stays "3.5".
        Return Val(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    '---------------------------------------------------------------------------
    'Setup SQL statement for selecting
    '---------------------------------------------------------------------------
    Protected Overrides Sub CreateSelectCommand()
        ' Setup the Where Clause
        Dim strWhere As String = Space(0)
        ' Every branch below sets a Where clause, which the status filter relies on because it
        ' appends with AND.
        Dim strOrderBy As String = Space(0)

        Select Case strSortOrder
            Case sortPONumber
                strOrderBy = "ReceiveInventoryHeaderTable.PONumber, ReceiveInventoryHeaderTable.ReceiptDate"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' PO sorts use >= for both EXACT and the default search, so the list
                        ' starts at the first PO number not less than the criteria in text order,
                        ' e.g. criteria 100 lists 100, 1000, 101.
                        strWhere = " Where ReceiveInventoryHeaderTable.PONumber  >= '" & SqlText(Criteria) & "' "
                    Case "CONTAINS"
                        strWhere = " Where ReceiveInventoryHeaderTable.PONumber Like '%" & SqlText(Criteria) & "%' "
                    Case Else
                        strWhere = " Where ReceiveInventoryHeaderTable.PONumber  >= '" & SqlText(Criteria) & "' "
                End Select

            Case sortVendorCode
                strOrderBy = "VendorCodeTable.VendorCode, ReceiveInventoryHeaderTable.PONumber, ReceiveInventoryHeaderTable.ReceiptDate"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' Only the vendor sort uses a true equality test for EXACT.
                        strWhere = " Where VendorCodeTable.VendorCode  = '" & SqlText(Criteria) & "' "
                    Case "CONTAINS"
                        strWhere = " Where VendorCodeTable.VendorCode Like '%" & SqlText(Criteria) & "%' "
                    Case Else
                        strWhere = " Where VendorCodeTable.VendorCode  >= '" & SqlText(Criteria) & "' "
                End Select

            Case Else
                ' This branch covers the transaction-number sort; the criteria is reduced to a
                ' number, e.g. 57 lists the headers with ID 57 and above in ID order.
                strWhere = " Where ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID  >= " & SqlNumber(Criteria) & " "
                strOrderBy = "ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"
        End Select

        ' Example: PO sort, CONTAINS, criteria 12 and filter OPEN give a Where of PONumber Like
        ' '%12%' AND Status = 'OPEN'.
        If Filter <> "NO FILTER" Then
            strWhere = strWhere & " AND (ReceiveInventoryHeaderTable.Status = '" & SqlText(Filter) & "') "
        End If

        ' The command is the basic select, then the Where, then the Order By; the TOP in the basic
        ' select picks its rows from the ordered result.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                                    strWhere & " Order By " & strOrderBy & ";"
    End Sub

    '---------------------------------------------------------------------------
    'Override from clsTableStandard
    '---------------------------------------------------------------------------
    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP caps the result at intMaxRecords rows, and the inner joins leave out any header
        ' without a matching system, vendor or location row.
        Return "SELECT TOP " & intMaxRecords.ToString & " ReceiveInventoryHeaderTable.SystemID, " & _
                "SystemControlTable.SystemCode, " & _
                "ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID, " & _
                "ReceiveInventoryHeaderTable.UserName, " & _
                "ReceiveInventoryHeaderTable.Status, " & _
                "ReceiveInventoryHeaderTable.ReceiptDate, " & _
                "ReceiveInventoryHeaderTable.PONumber, " & _
                "ReceiveInventoryHeaderTable.ShippingNumber, " & _
                "ReceiveInventoryHeaderTable.Note, " & _
                "ReceiveInventoryHeaderTable.VendorID, " & _
                "ReceiveInventoryHeaderTable.LocationID, " & _
                "ReceiveInventoryHeaderTable.TotalPartCost, " & _
                "ReceiveInventoryHeaderTable.TotalSalesTax, " & _
                "ReceiveInventoryHeaderTable.TotalFreight, " & _
                "ReceiveInventoryHeaderTable.TotalPartCost + ReceiveInventoryHeaderTable.TotalSalesTax + ReceiveInventoryHeaderTable.TotalFreight as TotalReceipt, " & _
                "VendorCodeTable.VendorCode, " & _
                "VendorCodeTable.PartsTaxRate, " & _
                "LocationCodeTable.LocationCode " & _
                "FROM ReceiveInventoryHeaderTable " & _
                "INNER JOIN SystemControlTable ON ReceiveInventoryHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN VendorCodeTable ON ReceiveInventoryHeaderTable.VendorID = VendorCodeTable.VendorID " & _
                "INNER JOIN LocationCodeTable ON ReceiveInventoryHeaderTable.LocationID = LocationCodeTable.LocationID "
    End Function

    '---------------------------------------------------------------------------
    'Setup SQL statement for looking forward
    '---------------------------------------------------------------------------
    Protected Overrides Sub CreateLookForward()
        Dim strWhere As String = Space(0)

        ' The look routines select only the ID and PO number, which is all GetCurrentRow reads
        ' while PerformingLookup is set.
        strWhere = "Select Top 1 ReceiveInventoryHeaderID, PONumber From ReceiveInventoryHeaderTable "
        ' Strictly greater finds the next ID after the criteria, e.g. 57 gives the smallest ID
        ' above 57.
        strWhere = strWhere & " WHERE ReceiveInventoryHeaderID  > " & SqlNumber(Criteria) & " "

        strWhere = strWhere & " Order By ReceiveInventoryHeaderID;"

        cmdSQLSelect.CommandText = strWhere
    End Sub

    '---------------------------------------------------------------------------
    'Setup SQL statement for looking backward
    '---------------------------------------------------------------------------
    Protected Overrides Sub CreateLookBackward()
        Dim strWhere As String = Space(0)

        strWhere = "Select Top 1 ReceiveInventoryHeaderID, PONumber From ReceiveInventoryHeaderTable "
        ' A criteria of 0 is replaced by a large number so the descending search starts at the
        ' highest ID below it; the replacement stays in Criteria after this call.
        If Criteria = "0" Then
            Criteria = "999999999"
        End If
        strWhere = strWhere & "  WHERE ReceiveInventoryHeaderID  < " & SqlNumber(Criteria) & " "

        ' Descending order with TOP 1 returns the closest lower ID, e.g. 57 gives the largest ID
        ' below 57.
        strWhere = strWhere & " Order By ReceiveInventoryHeaderID DESC;"

        cmdSQLSelect.CommandText = strWhere
    End Sub

    '---------------------------------------------------------------------------
    'Setup SQL statement for looking a code
    '---------------------------------------------------------------------------
    Protected Overrides Sub CreateLookCode()
        Dim strWhere As String = Space(0)

        strWhere = "Select Top 1 ReceiveInventoryHeaderID, PONumber From ReceiveInventoryHeaderTable "
        ' Using >= returns the criteria ID itself when it exists, and otherwise the next higher
        ' one.
        strWhere = strWhere & "  WHERE ReceiveInventoryHeaderID  >= " & SqlNumber(Criteria) & " "

        strWhere = strWhere & " Order By ReceiveInventoryHeaderID;"

        cmdSQLSelect.CommandText = strWhere
    End Sub

    '---------------------------------------------------------------------------
    'Setup SQL statement for looking up a ID
    '---------------------------------------------------------------------------
    Protected Overrides Sub CreateLookID()
        ' This uses LookupID of the current row rather than Criteria, so with no current row it
        ' searches for ID 0.
        cmdSQLSelect.CommandText = "Select Top 1 ReceiveInventoryHeaderID, PONumber From ReceiveInventoryHeaderTable " & _
                " Where ReceiveInventoryHeaderID  = " & LookupID.ToString & " " & _
                "Order By ReceiveInventoryHeaderID;"
    End Sub

    '---------------------------------------------------------------------------
    'Protected routine
    'Need to gather all the class variables for the current row here
    '---------------------------------------------------------------------------
    Protected Overrides Sub GetCurrentRow()
        ' The row counts as empty when it is missing, detached or has DBNull in column 1; each
        ' case leads to the defaults in the Else branch.
        Dim blnEmpty As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnEmpty = True
        Else
            If drCurrentRow.RowState = DataRowState.Detached Then
                blnEmpty = True
            Else
                If IsDBNull(drCurrentRow.Item(1)) Then
                    blnEmpty = True
                End If
            End If
        End If

        If Not blnEmpty Then
            fldIntReceiveInventoryHeaderID = drCurrentRow.Item("ReceiveInventoryHeaderID")
            fldStrPONumber = drCurrentRow.Item("PONumber")

            ' During a lookup the row holds only the ID and PONumber, so the other fields are not
            ' read and keep their previous values.
            If Not PerformingLookup Then
                'Setup data type=String field variable using db field name
                fldStrUserName = drCurrentRow.Item("UserName")

                'Setup data type=Date field variable using db field name
                If Not IsDBNull(drCurrentRow.Item("ReceiptDate")) Then
                    ' A missing receipt date becomes today's date, so the field never holds
                    ' DBNull.
                    fldDReceiptDate = drCurrentRow.Item("ReceiptDate")
                Else
                    fldDReceiptDate = Today()
                End If
                'Setup data type=String field variable using db field name
                fldStrStatus = drCurrentRow.Item("Status")
                ' The ID fields
                fldIntVendorID = drCurrentRow.Item("VendorID")
                fldStrVendorCode = drCurrentRow.Item("VendorCode")
                fldIntLocationID = drCurrentRow.Item("LocationID")
                fldStrLocationCode = drCurrentRow.Item("LocationCode")

                'Setup data type=String field variable using db field name
                fldStrNote = drCurrentRow.Item("Note")
                fldStrShippingNumber = drCurrentRow.Item("ShippingNumber")
                ' Each value passes through Decimal and is then narrowed to Single on assignment,
                ' which Option Strict Off allows.
                fldSngTotalFreight = CType(drCurrentRow.Item("TotalFreight"), Decimal)
                fldSngTotalPartCost = CType(drCurrentRow.Item("TotalPartCost"), Decimal)
                fldSngTotalSalesTax = CType(drCurrentRow.Item("TotalSalesTax"), Decimal)
                fldSngTotalReceipt = CType(drCurrentRow.Item("TotalReceipt"), Decimal)
                'Setup data type=single field variable using db field name
                fldSngPartsTaxRate = CType(drCurrentRow.Item("PartsTaxRate"), Decimal)
            End If
        Else
            ' The empty branch resets every field except fldDReceiptDate and marks the new header
            ' OPEN.
            fldIntReceiveInventoryHeaderID = 0
            fldStrUserName = Space(0)
            fldStrStatus = "OPEN"
            fldStrPONumber = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldStrNote = Space(0)
            fldStrShippingNumber = Space(0)
            fldSngTotalPartCost = 0
            fldSngTotalSalesTax = 0
            fldSngTotalFreight = 0
            fldSngTotalReceipt = 0
            fldSngPartsTaxRate = 0
        End If
    End Sub

End Class
