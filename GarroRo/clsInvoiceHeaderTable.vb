' Maps the InvoiceHeaderTable database table into an in-memory DataTable and public field
' variables, building on the shared table base class. The base class picks a Create*Command method
' to build SQL text, fills rows, and then calls GetCurrentRow to copy the current DataRow into the
' fld* fields. SaveCurrentRow copies edited fields back into the row before an insert. Every query
' is limited to the current SystemID. Sorting and search mode choose the WHERE and ORDER BY text,
' and the Look* methods return one InvoiceHeaderID for record navigation.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsInvoiceHeaderTable
	Inherits clsTableStandard

	'UPGRADE_NOTE: Const was upgraded to Protected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8A122F7B-42C5-4DB7-85FD-AED1012B08DB"'
	Protected Const sortPONumber As String = "PO NUMBER"
	'UPGRADE_NOTE: Const was upgraded to Protected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8A122F7B-42C5-4DB7-85FD-AED1012B08DB"'
	Protected Const sortVendorCode As String = "VENDOR CODE"
	'UPGRADE_NOTE: Const was upgraded to Protected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8A122F7B-42C5-4DB7-85FD-AED1012B08DB"'
	Protected Const sortInvoiceHeaderID As String = "TRANSACTION #"
	''' <summary>
	''' Public fields form the record buffer that forms read and write. GetCurrentRow fills them
	''' from drCurrentRow, and SaveCurrentRow writes a subset back.
	''' </summary>
	Public fldIntInvoiceHeaderID As Integer
	Public fldIntPOHeaderID As Integer
	Public fldIntReceivePOHeaderID As Integer
	Public fldStrUserName As String
	Public fldDInvoiceDate As Date
	Public fldDDueDate As Date
	Public fldStrVendorInvoiceNumber As String
	Public fldStrShippingNumber As String
	Public fldIntTermsID As Integer
	Public fldStrTermsCode As String
	''' <summary>
	''' Totals are held as Single, though the database columns are read through Decimal and the
	''' DataTable columns are Double.
	''' </summary>
	Public fldSngInvoiceTotalPartCost As Single
	Public fldSngInvoiceTotalSalesTax As Single
	Public fldSngInvoiceTotalFreight As Single
	Public fldSngInvoiceTotal As Single
	Public fldStrPONumber As String
	Public fldIntVendorID As Integer
	Public fldStrVendorCode As String
	Public fldSngPartsTaxRate As Single
	
	''' <summary>
	''' Starts every field at zero or an empty string; both dates start at Date's default value, not
	''' Today.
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
	''' Column order matters: InvoiceHeaderID at index 0 is tested by LookupID and LookupCode, and
	''' SystemID at index 1 is tested by GetCurrentRow to decide whether a real row is loaded.
	''' </summary>
	Protected Overrides Sub CreateTable()
		With dtMaster.Columns
			.Add("InvoiceHeaderID", System.Type.GetType("System.Int32"))
			.Add("SystemID", System.Type.GetType("System.Int32"))
			.Add("POHeaderID", System.Type.GetType("System.Int32"))
			.Add("ReceivePOHeaderID", System.Type.GetType("System.Int32"))
			.Add("UserName", System.Type.GetType("System.String"))
			.Add("InvoiceDate", System.Type.GetType("System.DateTime"))
			.Add("DueDate", System.Type.GetType("System.DateTime"))
			.Add("VendorInvoiceNumber", System.Type.GetType("System.String"))
			.Add("ShippingNumber", System.Type.GetType("System.String"))
			.Add("TermsID", System.Type.GetType("System.Int32"))
			.Add("VendorID", System.Type.GetType("System.Int32"))
			.Add("InvoiceTotalPartCost", System.Type.GetType("System.Double"))
			.Add("InvoiceTotalSalesTax", System.Type.GetType("System.Double"))
			.Add("InvoiceTotalFreight", System.Type.GetType("System.Double"))
		End With 
		dtMaster.TableName = "InvoiceHeaderTable"
		dsMaster1.Tables.Add(dtMaster)
	End Sub
	
	''' <summary>
	''' The INNER JOINs drop any invoice whose PO, vendor or terms row is absent. The vendor is
	''' found through the PO header's VendorID, not through a column on the invoice. InvoiceTotal is
	''' computed in SQL as part cost plus sales tax plus freight, and the grid shows it under that
	''' alias.
	''' </summary>
	Protected Overrides Function GetBasicSelectCommand() As String
		Return "SELECT InvoiceHeaderTable.InvoiceHeaderID, InvoiceHeaderTable.SystemID, InvoiceHeaderTable.POHeaderID, InvoiceHeaderTable.ReceivePOHeaderID, InvoiceHeaderTable.UserName, InvoiceHeaderTable.InvoiceDate, InvoiceHeaderTable.DueDate, InvoiceHeaderTable.VendorInvoiceNumber, InvoiceHeaderTable.ShippingNumber, InvoiceHeaderTable.TermsID, InvoiceHeaderTable.InvoiceTotalPartCost, InvoiceHeaderTable.InvoiceTotalSalesTax, InvoiceHeaderTable.InvoiceTotalFreight, InvoiceHeaderTable.InvoiceTotalPartCost + InvoiceHeaderTable.InvoiceTotalSalesTax + InvoiceHeaderTable.InvoiceTotalFreight AS InvoiceTotal, POHeaderTable.PONumber, VendorCodeTable.VendorID, VendorCodeTable.VendorCode, VendorCodeTable.VendorName, VendorCodeTable.Address1, VendorCodeTable.Address2, VendorCodeTable.City, VendorCodeTable.State, VendorCodeTable.PostalCode, VendorCodeTable.Country, VendorCodeTable.VendorNumber, TermsCodeTable.TermsCode FROM InvoiceHeaderTable INNER JOIN POHeaderTable ON InvoiceHeaderTable.POHeaderID = POHeaderTable.POHeaderID INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID INNER JOIN TermsCodeTable ON InvoiceHeaderTable.TermsID = TermsCodeTable.TermsID"
	End Function
	
	Protected Overrides Sub CreateDeleteCommand()
		
	End Sub
	
	''' <summary>
	''' Each parameter takes its value from the DataRow column named as its source column. Part cost
	''' and sales tax are not in the INSERT list.
	''' </summary>
	Protected Overrides Sub CreateInsertCommand()
		With cmdSQLInsert.Parameters
			.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
			.Add(New SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
			.Add(New SqlParameter("@ReceivePOHeaderID", SqlDbType.Int, 4, "ReceivePOHeaderID"))
			.Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
			.Add(New SqlParameter("@InvoiceDate", SqlDbType.DateTime, 8, "InvoiceDate"))
			.Add(New SqlParameter("@DueDate", SqlDbType.DateTime, 8, "DueDate"))
			.Add(New SqlParameter("@VendorInvoiceNumber", SqlDbType.NVarChar, 15, "VendorInvoiceNumber"))
			.Add(New SqlParameter("@ShippingNumber", SqlDbType.NVarChar, 15, "ShippingNumber"))
			.Add(New SqlParameter("@TermsID", SqlDbType.Int, 4, "TermsID"))

			.Add(New SqlParameter("@InvoiceTotalFreight", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InvoiceTotalFreight", DataRowVersion.Original, Nothing))
		End With 
		' The trailing SELECT on @@IDENTITY returns the new row with its generated InvoiceHeaderID
		' and joined columns such as PONumber and VendorCode, so the row can be refreshed after
		' the insert.
		cmdSQLInsert.CommandText = "INSERT INTO InvoiceHeaderTable(SystemID, POHeaderID, ReceivePOHeaderID, UserName, InvoiceDate, DueDate, VendorInvoiceNumber, ShippingNumber, InvoiceTotalFreight, TermsID ) VALUES (@SystemID, @POHeaderID, @ReceivePOHeaderID, @UserName, @InvoiceDate, @DueDate, @VendorInvoiceNumber, @ShippingNumber, @InvoiceTotalFreight, @TermsID); " & GetBasicSelectCommand & "  WHERE (InvoiceHeaderID = @@IDENTITY)"
	End Sub
	
	''' <summary>
	''' Builds the full list query from strSortOrder, strTypeSearch, Criteria, Filter and SystemID.
	''' Single quotes in Criteria are doubled before they go into the SQL text. Example: with sort
	''' VENDOR CODE, CONTAINS and criteria AB'C, the clause is Where (VendorCodeTable.VendorCode
	''' Like '%AB''C%') AND (...SystemID = n), ordered by vendor code, PO number, then invoice date.
	''' </summary>
	Protected Overrides Sub CreateSelectCommand()
		Dim strWhereClause As String = Space(0)
		Dim strOrderByClause As String = Space(0)
		
		Select Case strSortOrder
			Case sortPONumber
				strOrderByClause = "POHeaderTable.PONumber, InvoiceHeaderTable.InvoiceDate"
				' For PO number, EXACT and the default mode both produce the same >= comparison.
				Select Case strTypeSearch
					Case "EXACT"
						strWhereClause = " Where (POHeaderTable.PONumber  >= '" & Replace(Criteria, "'", "''") & "') "
					Case "CONTAINS"
						strWhereClause = " Where (POHeaderTable.PONumber Like '%" & Replace(Criteria, "'", "''") & "%') "
					Case Else
						strWhereClause = " Where (POHeaderTable.PONumber  >= '" & Replace(Criteria, "'", "''") & "') "
				End Select
			Case sortVendorCode
				strOrderByClause = "VendorCodeTable.VendorCode, POHeaderTable.PONumber, InvoiceHeaderTable.InvoiceDate"
				Select Case strTypeSearch
					Case "EXACT"
						strWhereClause = " Where (VendorCodeTable.VendorCode  = '" & Replace(Criteria, "'", "''") & "') "
					Case "CONTAINS"
						strWhereClause = " Where (VendorCodeTable.VendorCode Like '%" & Replace(Criteria, "'", "''") & "%') "
					Case Else
						strWhereClause = " Where (VendorCodeTable.VendorCode  >= '" & Replace(Criteria, "'", "''") & "') "
				End Select
			' The transaction-number sort, and any unknown sort value, lists invoices whose ID is
			' at or above the criteria, ordered by ID.
			Case Else
				strWhereClause = " Where (InvoiceHeaderTable.InvoiceHeaderID  >= '" & Replace(Criteria, "'", "''") & "') "
				strOrderByClause = "InvoiceHeaderTable.InvoiceHeaderID"
		End Select
		
		' A Status condition is added only when a filter other than NO FILTER is chosen.
		' InitializeClass registers only NO FILTER.
		If (Filter <> "NO FILTER") Then
			strWhereClause = strWhereClause & " AND (InvoiceHeaderTable.Status = '" & Replace(Filter, "'", "''") & "') "
		End If
		
		' The SystemID condition is always added last, so it applies whichever sort and search
		' were chosen.
		strWhereClause = strWhereClause & " AND (InvoiceHeaderTable.SystemID = " & SystemID & ") "

		cmdSQLSelect.CommandText = GetBasicSelectCommand & strWhereClause & " Order By " & strOrderByClause & ";"
	End Sub
	
	Protected Overrides Sub CreateUpdateCommand()
		
	End Sub
	
	''' <summary>
	''' Steps to the next record: it finds the smallest InvoiceHeaderID strictly greater than
	''' Criteria within this system.
	''' </summary>
	Protected Overrides Sub CreateLookForward()
		Dim strSQL As String = Space(0)
		Dim strWhereClause As String = Space(0)
		
		strSQL = "Select Top 1 InvoiceHeaderID From InvoiceHeaderTable "
		strWhereClause = " WHERE (InvoiceHeaderID  > '" & Replace(Criteria, "'", "''") & "') "
		strSQL = strSQL & strWhereClause & " AND (InvoiceHeaderTable.SystemID = " & SystemID & ") "
		strSQL = strSQL & " Order By InvoiceHeaderID;"
		cmdSQLSelect.CommandText = strSQL
	End Sub
	
	''' <summary>
	''' Steps to the previous record: it finds the largest InvoiceHeaderID below Criteria by
	''' ordering descending and taking the first row.
	''' </summary>
	Protected Overrides Sub CreateLookBackward()
		Dim strSQL As String = Space(0)
		Dim strWhereClause As String = Space(0)
		
		strSQL = "Select Top 1 InvoiceHeaderID From InvoiceHeaderTable "
		' A criteria of 0 means there is no current record. It is replaced with 999999999 so that
		' "less than" matches every ID and backward navigation starts from the highest one. This
		' changes the Criteria property itself.
		If Criteria = "0" Then
			Criteria = "999999999"
		End If
		strWhereClause = "  WHERE (InvoiceHeaderID  < '" & Replace(Criteria, "'", "''") & "') "
		strSQL = strSQL & strWhereClause & " AND (InvoiceHeaderTable.SystemID = " & SystemID & ") "
		strSQL = strSQL & " Order By InvoiceHeaderID DESC;"
		cmdSQLSelect.CommandText = strSQL
	End Sub
	
	''' <summary>
	''' Finds the first InvoiceHeaderID at or above Criteria, the nearest match for a typed
	''' transaction number.
	''' </summary>
	Protected Overrides Sub CreateLookCode()
		Dim strSQL As String = Space(0)
		Dim strWhereClause As String = Space(0)
		
		strSQL = "Select Top 1 InvoiceHeaderID From InvoiceHeaderTable "
		strWhereClause = "  WHERE (InvoiceHeaderID  >= '" & Replace(Criteria, "'", "''") & "') "
		strSQL = strSQL & strWhereClause & " AND (InvoiceHeaderTable.SystemID = " & SystemID & ") "
		strSQL = strSQL & " Order By InvoiceHeaderID;"
		cmdSQLSelect.CommandText = strSQL
	End Sub
	
	''' <summary>
	''' Matches exactly the ID held in the current row, through LookupID, rather than Criteria.
	''' </summary>
	Protected Overrides Sub CreateLookID()
		cmdSQLSelect.CommandText = "Select Top 1 InvoiceHeaderID From InvoiceHeaderTable " & " Where (InvoiceHeaderID  = " & LookupID.ToString & ") " & " AND (InvoiceHeaderTable.SystemID = " & SystemID & ") " & " Order By InvoiceHeaderID;"
	End Sub
	
	''' <summary>
	''' A missing row, a detached row, or a null SystemID (column 1) counts as no row. In that case
	''' the fields are reset to empty values and both dates are set to Today.
	''' </summary>
	Protected Overrides Sub GetCurrentRow()
		Dim blnNoRow As Boolean = False
		If IsNothing(drCurrentRow) Then
			blnNoRow = True
		ElseIf drCurrentRow.RowState = DataRowState.Detached Then 
			blnNoRow = True
		ElseIf IsDBNull(drCurrentRow(1)) Then 
			blnNoRow = True
		End If
		
		If Not blnNoRow Then
			fldIntInvoiceHeaderID = CInt(drCurrentRow("InvoiceHeaderID"))
			fldStrPONumber = CStr(drCurrentRow("PONumber"))
			fldIntPOHeaderID = CInt(drCurrentRow("POHeaderID"))
			' During a lookup, only the ID, PO number and PO header ID are loaded; all other
			' fields keep their previous values.
			If Not PerformingLookup Then
				fldIntReceivePOHeaderID = CInt(drCurrentRow("ReceivePOHeaderID"))
				fldStrUserName = CStr(drCurrentRow("UserName"))
				' A null invoice date or due date is shown as Today instead of failing the Date
				' conversion.
				If IsDBNull(drCurrentRow("InvoiceDate")) = False Then
					fldDInvoiceDate = CDate(drCurrentRow("InvoiceDate"))
				Else
					fldDInvoiceDate = Today
				End If
				If IsDBNull(drCurrentRow("DueDate")) = False Then
					fldDDueDate = CDate(drCurrentRow("DueDate"))
				Else
					fldDDueDate = Today
				End If
				
				fldStrShippingNumber = CStr(drCurrentRow("ShippingNumber"))
				fldStrVendorInvoiceNumber = CStr(drCurrentRow("VendorInvoiceNumber"))
				
				fldIntVendorID = CInt(drCurrentRow("VendorID"))
				fldStrVendorCode = CStr(drCurrentRow("VendorCode"))

				fldIntTermsID = CInt(drCurrentRow("TermsID"))
				fldStrTermsCode = CStr(drCurrentRow("TermsCode"))
				
				fldStrPONumber = CStr(drCurrentRow("PONumber"))
				' Money values pass through Decimal before Single. The total is then summed on the
				' client, for example 100 + 8.25 + 15 = 123.25, which matches the InvoiceTotal
				' expression in the SELECT.
				fldSngInvoiceTotalFreight = CSng(CDec(drCurrentRow("InvoiceTotalFreight")))
				fldSngInvoiceTotalPartCost = CSng(CDec(drCurrentRow("InvoiceTotalPartCost")))
				fldSngInvoiceTotalSalesTax = CSng(CDec(drCurrentRow("InvoiceTotalSalesTax")))
				fldSngInvoiceTotal = fldSngInvoiceTotalPartCost + fldSngInvoiceTotalSalesTax + fldSngInvoiceTotalFreight
				
			End If
		Else
			fldIntInvoiceHeaderID = 0
			fldStrPONumber = Space(0)
			fldIntPOHeaderID = 0
			fldStrUserName = Space(0)
			fldDInvoiceDate = Today
			fldStrShippingNumber = Space(0)
			fldIntTermsID = 0
			fldStrTermsCode = Space(0)
			fldSngInvoiceTotalFreight = 0
			fldSngInvoiceTotalPartCost = 0
			fldSngInvoiceTotalSalesTax = 0
			fldSngInvoiceTotal = 0
			fldDDueDate = Today
			fldStrVendorInvoiceNumber = Space(0)
			fldIntReceivePOHeaderID = 0
			fldIntVendorID = 0
			fldStrVendorCode = Space(0)
		End If
	End Sub
	
	''' <summary>
	''' Of the three totals, only freight is copied back. Part cost and sales tax in the row keep
	''' whatever the query loaded. SystemID comes from the base class, not from a field.
	''' </summary>
	Protected Overrides Sub SaveCurrentRow()
		drCurrentRow("SystemID") = SystemID
		drCurrentRow("ReceivePOHeaderID") = fldIntReceivePOHeaderID
		drCurrentRow("POHeaderID") = fldIntPOHeaderID
		drCurrentRow("UserName") = fldStrUserName
		drCurrentRow("InvoiceDate") = fldDInvoiceDate
		drCurrentRow("DueDate") = fldDDueDate
		drCurrentRow("ShippingNumber") = fldStrShippingNumber
		drCurrentRow("VendorInvoiceNumber") = fldStrVendorInvoiceNumber
		drCurrentRow("TermsID") = fldIntTermsID
		drCurrentRow("InvoiceTotalFreight") = fldSngInvoiceTotalFreight
	End Sub
	
	Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
		
	End Sub
	
	''' <summary>
	''' Returns the column name used for the chosen sort. Both PO number and vendor code sorts
	''' report PONumber.
	''' </summary>
	Public Overrides ReadOnly Property FieldName() As String
		Get
			If SortOrder = sortInvoiceHeaderID Then
				FieldName = "InvoiceHeaderID"
			Else
				FieldName = "PONumber"
			End If
		End Get
	End Property
	''' <summary>
	''' colLocalSorts and colLocalSearches refer to the base class's own ArrayList objects, so these
	''' Add calls fill the base lists. The default search is FIND FIRST, which CreateSelectCommand
	''' handles through its Case Else branches.
	''' </summary>
	Public Overrides Sub InitializeClass()
		Dim colLocalSorts As ArrayList
		Dim colLocalSearches As ArrayList

		TableName = "InvoiceHeaderTable"
		colFilters.Add("NO FILTER")
		Filter = "NO FILTER"

		colLocalSorts = colSortOrders
		colLocalSorts.Add(sortInvoiceHeaderID)
		colLocalSorts.Add(sortPONumber)
		colLocalSorts.Add(sortVendorCode)
		SortOrder = sortInvoiceHeaderID

		colLocalSearches = colSearches
		colLocalSearches.Add("FIND FIRST")
		colLocalSearches.Add("CONTAINS")
		TypeSearch = "FIND FIRST"

		' Runs only after the table name, filter, sort and search defaults are set.
		InitializeDataTable()
	End Sub
	
	''' <summary>
	''' Adds nine read-only text columns to the grid's first existing table style, then maps that
	''' style to InvoiceHeaderTable. The InvoiceTotal column binds to the alias computed in the
	''' SELECT.
	''' </summary>
	Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
		Dim localFieldName As String
		
		Dim dgTableStyle As New DataGridTableStyle
		localFieldName = FieldName
		dgTableStyle = dg.TableStyles.Item(0)
		
		
		Dim colTextColumn As DataGridTextBoxColumn
		colTextColumn = New DataGridTextBoxColumn
		
		With colTextColumn
			' The d0 format shows the transaction number as a whole number with no decimals.
			.Format = "d0"
			.Alignment = HorizontalAlignment.Right
			.FormatInfo = Nothing
			.MappingName = "InvoiceHeaderID"
			.HeaderText = "Tran #"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 80
		End With 
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)
		
		colTextColumn = New DataGridTextBoxColumn

		With colTextColumn
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "PONumber"
			.HeaderText = "PO Number"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 70
		End With
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)
		
		colTextColumn = New DataGridTextBoxColumn
	
		With colTextColumn
			.Format = "d"
			.FormatInfo = Nothing
			.MappingName = "InvoiceDate"
			.HeaderText = "Invoice Date"
			.ReadOnly = True
			.TextBox.Enabled = False
			.Width = 70
		End With
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)
		
		colTextColumn = New DataGridTextBoxColumn

		With colTextColumn
			.Format = "d"
			.FormatInfo = Nothing
			.MappingName = "DueDate"
			.HeaderText = "Due Date"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 70
		End With
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)

		colTextColumn = New DataGridTextBoxColumn

		With colTextColumn
			.Format = ""
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Left
			.MappingName = "VendorCode"
			.HeaderText = "Vendor Code"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 150
		End With
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)
		
		colTextColumn = New DataGridTextBoxColumn
		
		With colTextColumn
			' N2 shows the money columns with two decimals and group separators.
			.Format = "N2"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "InvoiceTotalPartCost"
			.HeaderText = "Part Cost"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 80
		End With
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)
		
		colTextColumn = New DataGridTextBoxColumn

		With colTextColumn
			.Format = "N2"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "InvoiceTotalSalesTax"
			.HeaderText = "SalesTax"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 80
		End With
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)
		
		colTextColumn = New DataGridTextBoxColumn
		
		With colTextColumn
			.Format = "N2"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "InvoiceTotalFreight"
			.HeaderText = "Freight"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 80
		End With
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)
		
		colTextColumn = New DataGridTextBoxColumn
		
		With colTextColumn
			.Format = "N2"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "InvoiceTotal"
			.HeaderText = "Invoice Total"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 80
		End With
		
		dgTableStyle.GridColumnStyles.Add(colTextColumn)
		
		dgTableStyle.MappingName = "InvoiceHeaderTable"
		
		dg.TableStyles.Add(dgTableStyle)
	End Sub

	''' <summary>
	''' Deletes the InvoiceDetailTable rows of the invoice in fldIntInvoiceHeaderID. It runs on the
	''' base class's local connection and current Transaction, so it is part of the same unit of
	''' work as the header change.
	''' </summary>
	Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
		Dim cmdSQL As New SqlCommand
		With cmdSQL
			.CommandTimeout = constIntTimeOut
			.Connection = cnLocal
			.Transaction = Transaction
			.CommandText = "Delete From InvoiceDetailTable Where InvoiceHeaderID = " & fldIntInvoiceHeaderID & ";"
		End With
		cmdSQL.ExecuteNonQuery()
	End Sub
	
	''' <summary>
	''' Only the transaction-number sort treats the criteria as numeric; PO number and vendor code
	''' sorts treat it as a string.
	''' </summary>
	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get
			Select Case SortOrder
				Case sortInvoiceHeaderID
					TypeCriteria = eTypeCriteria.NumericCriteria
				Case Else
					TypeCriteria = eTypeCriteria.StringCriteria
			End Select
		End Get
	End Property
	
	''' <summary>
	''' Returns 0 when there is no current row or its InvoiceHeaderID (column 0) is null.
	''' CreateLookID uses this value.
	''' </summary>
	Public Overrides ReadOnly Property LookupID() As Integer
		Get
			If Not IsNothing(drCurrentRow) Then
				If Not IsDBNull(drCurrentRow(0)) Then
					LookupID = CInt(drCurrentRow("InvoiceHeaderID"))
				Else
					LookupID = 0
				End If
			Else
				LookupID = 0
			End If
		End Get
	End Property
	
	''' <summary>
	''' Returns the same ID as text, or an empty string when no ID is available.
	''' </summary>
	Public Overrides ReadOnly Property LookupCode() As String
		Get
			If Not IsNothing(drCurrentRow) Then
				If Not IsDBNull(drCurrentRow(0)) Then
					LookupCode = CStr(drCurrentRow("InvoiceHeaderID"))
				Else
					LookupCode = Space(0)
				End If
			Else
				LookupCode = Space(0)
			End If
		End Get
	End Property
End Class
