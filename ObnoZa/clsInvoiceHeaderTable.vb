' Builds the SQL text and grid layout for browsing invoice headers, as a subclass of
' clsTableStandard whose base members (dtMaster, cmdSQLSelect, Criteria, Filter, SortOrder,
' drCurrentRow) it fills in and reads. InitializeClass registers the sort orders, filter and
' search types and then calls InitializeDataTable. CreateSelectCommand appends to
' GetBasicSelectCommand a WHERE and ORDER BY chosen by sort order and search type. The CreateLook
' methods each write a single-row query that returns only an InvoiceHeaderID, stepping forward,
' backward or to a given number. GetCurrentRow copies the current DataRow into the public fld
' fields, and SetDataGrid lays out the columns a DataGrid shows.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class clsInvoiceHeaderTable
	Inherits clsTableStandard

    ''' <summary>
    ''' Sort-order keys: the same strings are added to colSortOrders in InitializeClass, matched
    ''' against strSortOrder in CreateSelectCommand and against SortOrder in FieldName, so all three
    ''' places read these constants.
    ''' </summary>
    Protected Const sortPONumber As String = "PO NUMBER"
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortInvoiceHeaderID As String = "TRANSACTION #"

	''' <summary>
	''' Public copies of the current row's values, filled by GetCurrentRow; the money values are
	''' Single here while CreateTable declares the matching columns as Double.
	''' </summary>
	Public fldIntInvoiceHeaderID As Integer ' fldInt
	Public fldIntPOHeaderID As Integer
	Public fldIntReceivePOHeaderID As Integer
	Public fldStrUserName As String '  fldSt
	Public fldDInvoiceDate As Date ' fldD
    Public fldDDueDate As Date
	Public fldStrVendorInvoiceNumber As String '  fldSt
	Public fldStrShippingNumber As String
	Public fldIntTermsID As Integer
	Public fldStrTermsCode As String
	Public fldSngInvoiceTotalPartCost As Single ' fldSng
	Public fldSngInvoiceTotalSalesTax As Single '  fldSng
	Public fldSngInvoiceTotalFreight As Single
	''' <summary>
	''' Not read from a column: GetCurrentRow sets it to part cost plus sales tax plus freight, the
	''' same sum the SELECT returns as InvoiceTotal.
	''' </summary>
	Public fldSngInvoiceTotal As Single '  fldSng
	Public fldStrPONumber As String
	Public fldIntVendorID As Integer
	Public fldStrVendorCode As String
	''' <summary>
	''' Only the constructor sets this; GetCurrentRow never touches it, so it keeps whatever value a
	''' caller last gave it.
	''' </summary>
	Public fldSngPartsTaxRate As Single 
	
	
	
	''' <summary>
	''' Puts every field in its empty state: numbers and money at zero, strings empty, and both
	''' dates at CDate(Nothing), which is the default Date value.
	''' </summary>
	Public Sub New()
	    
	    MyBase.New()
	    
	    fldIntInvoiceHeaderID = 0
	    fldIntPOHeaderID = 0
	    fldIntReceivePOHeaderID = 0
        fldStrUserName = Space(0)
        fldDInvoiceDate = CDate(Nothing)
        fldDDueDate = CDate(Nothing)
        fldStrVendorInvoiceNumber = Space(0)
        fldStrShippingNumber = Space(0)
        fldIntTermsID = 0
		fldStrTermsCode = Space(0)
		fldSngInvoiceTotalPartCost = 0
		fldSngInvoiceTotalSalesTax = 0
		fldSngInvoiceTotalFreight = 0
		fldSngInvoiceTotal = 0
        fldStrPONumber = Space(0)
        fldIntVendorID = 0
        fldStrVendorCode = Space(0)
		fldSngPartsTaxRate = 0
		
	End Sub
	
	
	''' <summary>
	''' Defines the in-memory columns of dtMaster and adds it to dsMaster1 as InvoiceHeaderTable;
	''' SetDataGrid's table style maps to that same name, so the two must change together.
	''' </summary>
	Protected Overrides Sub CreateTable()
		
		Dim colColumn As DataColumnCollection
		
		colColumn = dtMaster.Columns
		
		colColumn.Add("InvoiceHeaderID", Type.GetType("System.Int32"))
        colColumn.Add("SystemID", Type.GetType("System.Int32"))
		colColumn.Add("POHeaderID", Type.GetType("System.Int32"))
		colColumn.Add("ReceivePOHeaderID", Type.GetType("System.Int32"))
		colColumn.Add("UserName", Type.GetType("System.String"))
        colColumn.Add("InvoiceDate", Type.GetType("System.DateTime"))
        colColumn.Add("DueDate", Type.GetType("System.DateTime"))
        colColumn.Add("VendorInvoiceNumber", Type.GetType("System.String"))
        colColumn.Add("ShippingNumber", Type.GetType("System.String"))
        colColumn.Add("TermsID", Type.GetType("System.Int32"))
		colColumn.Add("VendorID", Type.GetType("System.Int32"))
		' The three money columns are Double in the table; GetCurrentRow narrows them into the
		' Single fields.
		colColumn.Add("InvoiceTotalPartCost", Type.GetType("System.Double"))
		colColumn.Add("InvoiceTotalSalesTax", Type.GetType("System.Double"))
		colColumn.Add("InvoiceTotalFreight", Type.GetType("System.Double"))
        colColumn = Nothing
		dtMaster.TableName = "InvoiceHeaderTable"
		dsMaster1.Tables.Add(dtMaster)
		
	End Sub
	
	
	
	''' <summary>
	''' Returns the shared SELECT and FROM part, to which CreateSelectCommand appends WHERE and
	''' ORDER BY. The INNER JOINs return an invoice only when its PO, that PO's vendor and its terms
	''' code all exist. InvoiceTotal is summed in SQL, so part cost 100, tax 7.25 and freight 12.50
	''' give 119.75.
	''' </summary>
	Protected Overrides Function GetBasicSelectCommand() As String
		' You can limit the number of records here
        Return "SELECT InvoiceHeaderTable.InvoiceHeaderID, " & _
            "InvoiceHeaderTable.SystemID, " & _
         "InvoiceHeaderTable.POHeaderID, " & _
         "InvoiceHeaderTable.ReceivePOHeaderID, " & _
         "InvoiceHeaderTable.UserName, " & _
         "InvoiceHeaderTable.InvoiceDate, " & _
         "InvoiceHeaderTable.DueDate, " & _
         "InvoiceHeaderTable.VendorInvoiceNumber, " & _
         "InvoiceHeaderTable.ShippingNumber, " & _
         "InvoiceHeaderTable.TermsID, " & _
         "InvoiceHeaderTable.InvoiceTotalPartCost, " & _
         "InvoiceHeaderTable.InvoiceTotalSalesTax, " & _
         "InvoiceHeaderTable.InvoiceTotalFreight, " & _
         "InvoiceHeaderTable.InvoiceTotalPartCost + InvoiceHeaderTable.InvoiceTotalSalesTax + InvoiceHeaderTable.InvoiceTotalFreight AS InvoiceTotal, " & _
         "POHeaderTable.PONumber, " & _
         "VendorCodeTable.VendorID, " & _
         "VendorCodeTable.VendorCode, " & _
         "VendorCodeTable.VendorName, " & _
         "VendorCodeTable.Address1, " & _
         "VendorCodeTable.Address2, " & _
         "VendorCodeTable.City, " & _
         "VendorCodeTable.State, " & _
         "VendorCodeTable.PostalCode, " & _
         "VendorCodeTable.Country, " & _
         "VendorCodeTable.VendorNumber, " & _
        "TermsCodeTable.TermsCode " & _
        "FROM InvoiceHeaderTable INNER JOIN " & _
            "POHeaderTable ON InvoiceHeaderTable.POHeaderID = POHeaderTable.POHeaderID INNER JOIN " & _
            "VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID INNER JOIN " & _
            "TermsCodeTable ON InvoiceHeaderTable.TermsID = TermsCodeTable.TermsID"

        End Function
	
	
	''' <summary>
	''' Builds the full query from the current sort order, search type, criteria and filter, and
	''' only stores it in cmdSQLSelect.CommandText; nothing is run here.
	''' </summary>
	Protected Overrides Sub CreateSelectCommand()

        ' Format SQL Select Criteria Clause
        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)

        ' Any sort order other than PO NUMBER and VENDOR CODE, including TRANSACTION #, falls to
        ' Case Else and searches by InvoiceHeaderID.
        Select Case strSortOrder

            Case sortPONumber
                strOrderBy = "InvoiceHeaderTable.PONumber, " & _
                             "InvoiceHeaderTable.InvoiceDate"
                ' Only EXACT and CONTAINS are named, so the FIND FIRST type that InitializeClass
                ' sets as the default reaches Case Else and gets a from-this-value-onward
                ' comparison.
                Select Case strTypeSearch

                    Case "EXACT"
                        ' Replace doubles each single quote so the criteria stays inside the SQL
                        ' string literal, e.g. AB'C becomes AB''C.
                        strWhere = " Where (InvoiceHeaderTable.PONumber  >= '" & Replace(Criteria, "'", "''") & "') "

                    Case "CONTAINS"
                        ' LIKE with % on both sides matches the criteria anywhere in the value,
                        ' e.g. 12 matches 4120.
                        strWhere = " Where (InvoiceHeaderTable.PONumber Like '%" & Replace(Criteria, "'", "''") & "%') "

                    Case Else
                        strWhere = " Where (InvoiceHeaderTable.PONumber  >= '" & Replace(Criteria, "'", "''") & "') "

                End Select

            Case sortVendorCode
                strOrderBy = "VendorCodeTable.VendorCode, " & _
                             "InvoiceHeaderTable.PONumber, " & _
                             "InvoiceHeaderTable.InvoiceDate"
                ' For vendor code, EXACT is an equality test while the default is >=, so FIND
                ' FIRST with ACM returns ACME and every later code, ordered by code, PO number and
                ' date.
                Select Case strTypeSearch

                    Case "EXACT"
                        strWhere = " Where (VendorCodeTable.VendorCode  = '" & Replace(Criteria, "'", "''") & "') "

                    Case "CONTAINS"
                        strWhere = " Where (VendorCodeTable.VendorCode Like '%" & Replace(Criteria, "'", "''") & "%') "

                    Case Else
                        strWhere = " Where (VendorCodeTable.VendorCode  >= '" & Replace(Criteria, "'", "''") & "') "

                End Select


            Case Else 'sortID
                ' Val keeps only the leading number of Criteria, so 42abc gives 42, and an empty
                ' or non-numeric value gives 0, which returns every invoice with an ID of 0 or
                ' more.
                strWhere = " Where (InvoiceHeaderTable.InvoiceHeaderID  >= " & CStr(Val(Criteria)) & ") "
                strOrderBy = "InvoiceHeaderTable.InvoiceHeaderID"

        End Select

        ' Every branch above sets strWhere, so the status clause can always be joined with AND;
        ' the default NO FILTER adds no clause.
        If Filter <> "NO FILTER" Then
            strWhere = strWhere & " AND (InvoiceHeaderTable.Status = '" & Replace(Filter, "'", "''") & "') "
        End If

        ' Tell the select command what the select statement is
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                                        strWhere & _
                                        " Order By " & _
                                        strOrderBy & ";"

    End Sub


    ''' <summary>
    ''' Writes a query for the first InvoiceHeaderID strictly above Criteria, e.g. Criteria 42
    ''' yields the next ID after 42; strWhere stays empty and adds nothing.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

        Dim strCommand As String = Space(0)
        Dim strWhere As String = Space(0)

        strCommand = "Select Top 1 InvoiceHeaderID From InvoiceHeaderTable "

        strCommand = strCommand & strWhere & _
                                         " WHERE (InvoiceHeaderID  > " & CStr(Val(Criteria)) & ") "

        strCommand = strCommand & " Order By InvoiceHeaderID;"

        cmdSQLSelect.CommandText = strCommand
    End Sub

    ''' <summary>
    ''' Writes a query for the nearest InvoiceHeaderID strictly below Criteria, found by sorting
    ''' descending and keeping the top row.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        Dim strCommand As String = Space(0)
        Dim strWhere As String = Space(0)

        strCommand = "Select Top 1 InvoiceHeaderID From InvoiceHeaderTable "

        ' With 0 the < test would match only negative IDs, so 0 becomes a very large number and
        ' the query returns the highest ID; this assignment changes Criteria itself, not just the
        ' query text.
        If Criteria = "0" Then
            Criteria = "999999999"
        End If

        strCommand = strCommand & strWhere & _
                                    "  WHERE (InvoiceHeaderID  < " & CStr(Val(Criteria)) & ") "

        strCommand = strCommand & " Order By InvoiceHeaderID DESC;"

        cmdSQLSelect.CommandText = strCommand
    End Sub

    ''' <summary>
    ''' Like CreateLookForward but with &gt;=, so an existing ID returns itself and a missing one
    ''' returns the next higher ID.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        Dim strCommand As String = Space(0)
        Dim strWhere As String = Space(0)

        strCommand = "Select Top 1 InvoiceHeaderID From InvoiceHeaderTable "

        strCommand = strCommand & strWhere & _
                                     "  WHERE (InvoiceHeaderID  >= " & CStr(Val(Criteria)) & ") "

        strCommand = strCommand & " Order By InvoiceHeaderID;"

        cmdSQLSelect.CommandText = strCommand
    End Sub

    ''' <summary>
    ''' Takes the ID of the current row through LookupID rather than Criteria, so with no current
    ''' row it asks for ID 0.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 InvoiceHeaderID From InvoiceHeaderTable " & _
                                        " Where (InvoiceHeaderID  = " & Me.LookupID.ToString & ") " & _
                                      " Order By InvoiceHeaderID;"
    End Sub

    ''' <summary>
    ''' Copies the current DataRow into the fld fields, or resets them when there is no usable row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim blnNoRow As Boolean = False

        ' A row counts as missing when it is Nothing, detached from its table, or has a null
        ' second column; the ElseIf order keeps the later checks from touching a Nothing row.
        If IsNothing(drCurrentRow) Then
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNoRow = True
        End If

        If Not blnNoRow Then
            ' Get the fields' values from datarow in memory
            Me.fldIntInvoiceHeaderID = CType(drCurrentRow("InvoiceHeaderID"), Integer)
            Me.fldStrPONumber = drCurrentRow("PONumber")
            Me.fldIntPOHeaderID = CType(drCurrentRow("POHeaderID"), Integer)
            ' During a lookup only the ID, PO number and PO header ID are loaded; the other fields
            ' keep their previous values.
            If Not PerformingLookup Then
                Me.fldStrUserName = CType(drCurrentRow("UserName"), String)
                ' A null date becomes today instead of raising a cast error.
                If Not IsDBNull(drCurrentRow("InvoiceDate")) Then
                    Me.fldDInvoiceDate = CType(drCurrentRow("InvoiceDate"), Date)
                Else
                    Me.fldDInvoiceDate = Today
                End If
                If Not IsDBNull(drCurrentRow("DueDate")) Then
                    Me.fldDDueDate = CType(drCurrentRow("DueDate"), Date)
                Else
                    Me.fldDDueDate = Today
                End If
                Me.fldStrShippingNumber = CType(drCurrentRow("ShippingNumber"), String)
                Me.fldStrVendorInvoiceNumber = CType(drCurrentRow("VendorInvoiceNumber"), String)
                Me.fldIntVendorID = drCurrentRow("VendorID")
                Me.fldStrVendorCode = drCurrentRow("VendorCode")
                Me.fldIntTermsID = drCurrentRow("TermsID")
                Me.fldStrTermsCode = drCurrentRow("TermsCode")
                Me.fldStrPONumber = drCurrentRow("PONumber")
                ' Each Decimal conversion is narrowed to Single on assignment, and the total is
                ' re-summed from these three values rather than read from the row's InvoiceTotal
                ' column.
                Me.fldSngInvoiceTotalFreight = CType(drCurrentRow("InvoiceTotalFreight"), Decimal)
                Me.fldSngInvoiceTotalPartCost = CType(drCurrentRow("InvoiceTotalPartCost"), Decimal)
                Me.fldSngInvoiceTotalSalesTax = CType(drCurrentRow("InvoiceTotalSalesTax"), Decimal)
                Me.fldSngInvoiceTotal = Me.fldSngInvoiceTotalPartCost + Me.fldSngInvoiceTotalSalesTax + Me.fldSngInvoiceTotalFreight
            End If
        Else
            ' The no-row state differs from the constructor's: both dates become today instead of
            ' the default Date value.
            Me.fldIntInvoiceHeaderID = 0
            Me.fldStrPONumber = Space(0)
            Me.fldIntPOHeaderID = 0
            Me.fldStrUserName = Space(0)
            Me.fldDInvoiceDate = Today
            Me.fldStrShippingNumber = Space(0)
            Me.fldIntTermsID = 0
            Me.fldStrTermsCode = Space(0)
            Me.fldSngInvoiceTotalFreight = 0
            Me.fldSngInvoiceTotalPartCost = 0
            Me.fldSngInvoiceTotalSalesTax = 0
            Me.fldSngInvoiceTotal = 0
            Me.fldDInvoiceDate = Today
            Me.fldDDueDate = Today
            Me.fldStrVendorInvoiceNumber = Space(0)
            Me.fldIntVendorID = 0
            Me.fldStrVendorCode = Space(0)

        End If

    End Sub

    ''' <summary>
    ''' Returns the column that matches the active sort order; VENDOR CODE also gives PONumber,
    ''' since only TRANSACTION # is tested.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            If SortOrder = sortInvoiceHeaderID Then
                Return "InvoiceHeaderID"
            Else
                Return "PONumber"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Registers the choices the base class offers and their defaults, then calls
    ''' InitializeDataTable last, after all those defaults are set.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "InvoiceHeaderTable"

        ' Initial Filter if desired
        colFilters.Add("NO FILTER")
        Filter = "NO FILTER"

        ' Initial Sort Order Required
        colSortOrders.Add(sortInvoiceHeaderID)
        colSortOrders.Add(sortPONumber)
        colSortOrders.Add(sortVendorCode)
        SortOrder = sortInvoiceHeaderID

        ' Initial Search Types Available
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Defines nine read-only columns in display order; each MappingName names a column returned by
    ''' GetBasicSelectCommand, including the computed InvoiceTotal.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim dgTableStyle As New DataGridTableStyle

        Dim strColTitle As String

        strColTitle = FieldName
        ' This reuses the grid's first table style in place of the new one when dg already
        ' has at least one style.
        If dg.TableStyles.Count > 0 Then
            dgTableStyle = dg.TableStyles(0)
            ' Clearing the reused style's columns keeps a second call from appending a duplicate
            ' set.
            dgTableStyle.GridColumnStyles.Clear()
        End If

        Dim dgTextBoxColumn As New DataGridTextBoxColumn
        With dgTextBoxColumn
            ' d0 shows the ID as a whole number; the N2 columns below show money with two decimals
            ' and group separators.
            .Format = "d0"
            .Alignment = Windows.Forms.HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "InvoiceHeaderID"
            .HeaderText = "Tran #"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .ReadOnly = True
            .Width = 70
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "InvoiceDate"
            .HeaderText = "Invoice Date"
            .ReadOnly = True
            .Width = 70
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)


        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "DueDate"
            .HeaderText = "Due Date"
            .ReadOnly = True
            .Width = 70
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)


        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = Windows.Forms.HorizontalAlignment.Left
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = Windows.Forms.HorizontalAlignment.Right
            .MappingName = "InvoiceTotalPartCost"
            .HeaderText = "Part Cost"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = Windows.Forms.HorizontalAlignment.Right
            .MappingName = "InvoiceTotalSalesTax"
            .HeaderText = "SalesTax"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = Windows.Forms.HorizontalAlignment.Right
            .MappingName = "InvoiceTotalFreight"
            .HeaderText = "Freight"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = Windows.Forms.HorizontalAlignment.Right
            .MappingName = "InvoiceTotal"
            .HeaderText = "Invoice Total"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        ' The style applies only to a table whose name matches this MappingName, which is the name
        ' CreateTable gives dtMaster.
        dgTableStyle.MappingName = "InvoiceHeaderTable"
        ' The Contains check stops a reused style from being added a second time.
        If Not dg.TableStyles.Contains(dgTableStyle) Then
            dg.TableStyles.Add(dgTableStyle)
        End If

    End Sub


    ''' <summary>
    ''' Numeric criteria fits the Val conversions applied to Criteria in the ID searches above.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' 0 = Alpha Criteria, 1 = Number Criteria
            TypeCriteria = eTypeCriteria.NumericCriteria
        End Get
    End Property

    ''' <summary>
    ''' Reads the ID straight from the current row and gives 0 when there is no row or its first
    ''' column is null; CreateLookID builds its query from this value.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow(0)) Then
                    Return CType(drCurrentRow("InvoiceHeaderID"), Integer)
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same checks as LookupID, but returns the ID as text, or an empty string.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow(0)) Then
                    Return CType(drCurrentRow("InvoiceHeaderID"), String)
                Else
                    Return Space(0)
                End If
            Else
                Return Space(0)
            End If
        End Get
    End Property

End Class
