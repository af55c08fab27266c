' Picks the report layout and builds the SQL for two quick-receipt reports by handling the base
' report's GetReport, GetSQLCommand and FormatSections events. One is a single-receipt report with
' detail lines and the other is a header-only receipt list. TypeReport chooses the report in all
' three handlers, and for the list SortOrder also chooses the layout, the extra filter and the
' ordering. Callers set TypeReport, SortOrder, the company, date and code ranges, and
' IncludeDescription before those events fire, because each handler reads them when it runs. When
' the receipt-number range is used, the SQL builders overwrite FirstCode and LastCode with
' defaults.
Option Strict Off
Option Explicit On
Imports CRAXDRT
Imports FWRptShared
Imports ObnoZa

Public Class clsQuickReceiptInventoryReports
	Inherits clsStandardReport

	''' <summary>
	''' These are the TypeReport values the three handlers compare against; matching is exact and
	''' case-sensitive, so any other value leaves the report name, title and SQL untouched here.
	''' </summary>
	Public Const typeReceiptList As String = "QUICK RECEIVE LIST"
	Public Const typeReceipt As String = "QUICK RECEIPT"
	''' <summary>
	''' These are the SortOrder values; only the list report uses vendor and location, and the
	''' receipt-number sort also drives a numeric range filter.
	''' </summary>
	Public Const sortReceiveInventoryHeaderID As String = "RECEIPT #"
	Public Const sortVendorCode As String = "VENDOR CODE"
	Public Const sortLocationCode As String = "LOCATION CODE"

	''' <summary>
	''' Backs IncludeDescription; False makes FormatSections suppress Sections(7) of the
	''' single-receipt layout.
	''' </summary>
	Private bIncludeDescription As Boolean = False
	Private Sub clsQuickReceiptInventoryReports_GetReport() Handles MyBase.GetReport
		Dim tempSortOrderText As String

		' If TypeReport matches neither constant, ReportName and ReportTitle keep whatever values
		' they already had.
		Select Case TypeReport

			Case typeReceipt
				ReportName = "FWC00320.rpt"
				ReportTitle = "QUICK RECEIPT INVENTORY REPORT"

			Case typeReceiptList
				tempSortOrderText = SortOrder
				Select Case tempSortOrderText
					Case sortLocationCode
						ReportName = "FWC00321.rpt"
						ReportTitle = "QUICK RECEIPT LIST BY LOCATION"
					Case sortVendorCode
						ReportName = "FWC00322.rpt"
						ReportTitle = "QUICK RECEIPT LIST BY VENDOR"
					' Any sort order other than location or vendor, including the default
					' receipt-number sort, uses the receipt-number layout.
					Case Else
						ReportName = "FWC00323.rpt"
						ReportTitle = "QUICK RECEIPT LIST BY RECEIPT #"
				End Select

		End Select

	End Sub
	Private Sub clsQuickReceiptInventoryReports_GetSQLCommand() Handles MyBase.GetSQLCommand
		Dim tempTypeReportText As String
		tempTypeReportText = TypeReport
		' Dispatches to the builder for the current report type; an unknown type leaves SQLCommand
		' unset by this class.
		Select Case tempTypeReportText
			Case typeReceipt
				SQL_QuickRecipt()
			Case typeReceiptList
				SQL_QuickList()
		End Select

	End Sub
	Public Sub New()
		MyBase.New()

		' Only the receipt-number sort is registered in colSortOrders; ToUpper leaves the already
		' upper-case constant unchanged, so SortOrder still matches the Select Case labels.
		colSortOrders.Add(sortReceiveInventoryHeaderID.ToUpper)
		SortOrder = sortReceiveInventoryHeaderID.ToUpper
		TableName = "ReceiveInventoryHeaderTable"
	End Sub
	Private Sub clsQuickReceiptInventoryReports_FormatSections() Handles MyBase.FormatSections
		Dim tempSpacer As String
		tempSpacer = Space(0)

		Select Case TypeReport
			Case typeReceipt
				' Only the single-receipt report has this optional section; the list report gets
				' no section formatting.
				If Not IncludeDescription Then
					With crReport.Sections(7)
						.Suppress = True
					End With
				End If
			Case typeReceiptList

		End Select
	End Sub

	Public Property IncludeDescription() As Boolean
		Get
			Return bIncludeDescription
		End Get
		Set(ByVal Value As Boolean)
			bIncludeDescription = Value
		End Set
	End Property

	Private Sub SQL_QuickRecipt()

		Dim tempSpacer As String
		Dim tempSQL As String
		tempSpacer = Space(0)

		' Returns one row per receipt detail line, joined to its header, company, vendor, location
		' and part, so header fields repeat on each row. ReceiptTotal adds header cost, tax and
		' freight (100 + 6 + 10 = 116). DetailItemTotal is quantity times part cost plus line tax
		' and freight (3 × 20 + 1.2 + 5 = 66.2). All joins are inner, so a receipt with no detail
		' lines yields no rows.
		tempSQL = "SELECT ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID, " & "SystemControlTable.SystemCode, ReceiveInventoryHeaderTable.UserName, ReceiveInventoryHeaderTable.Status, ReceiveInventoryHeaderTable.ReceiptDate, ReceiveInventoryHeaderTable.PONumber, ReceiveInventoryHeaderTable.ShippingNumber, ReceiveInventoryHeaderTable.VendorID, ReceiveInventoryHeaderTable.LocationID, ReceiveInventoryHeaderTable.Note, ReceiveInventoryHeaderTable.TotalPartCost, ReceiveInventoryHeaderTable.TotalSalesTax, ReceiveInventoryHeaderTable.TotalFreight, ReceiveInventoryHeaderTable.TotalPartCost + ReceiveInventoryHeaderTable.TotalSalesTax + ReceiveInventoryHeaderTable.TotalFreight AS ReceiptTotal, VendorCodeTable.VendorCode, LocationCodeTable.LocationCode, ReceiveInventoryDetailTable.ReceiveInventoryDetailID, ReceiveInventoryDetailTable.InventoryID, ReceiveInventoryDetailTable.Comment, ReceiveInventoryDetailTable.Quantity, ReceiveInventoryDetailTable.PartCost, ReceiveInventoryDetailTable.SalesTax, ReceiveInventoryDetailTable.Freight, (ReceiveInventoryDetailTable.Quantity *  ReceiveInventoryDetailTable.PartCost) + ReceiveInventoryDetailTable.SalesTax + ReceiveInventoryDetailTable.Freight  AS DetailItemTotal, ReceiveInventoryDetailTable.Taxable, PartCodeTable.PartCode, PartCodeTable.Description " & "FROM ReceiveInventoryHeaderTable INNER JOIN SystemControlTable ON ReceiveInventoryHeaderTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN ReceiveInventoryDetailTable ON ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID = ReceiveInventoryDetailTable.ReceiveInventoryHeaderID INNER JOIN VendorCodeTable ON ReceiveInventoryHeaderTable.VendorID = VendorCodeTable.VendorID INNER JOIN LocationCodeTable ON ReceiveInventoryHeaderTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN InventoryMasterTable ON ReceiveInventoryDetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

		' A non-numeric FirstCode widens the range to start at 0, and a non-numeric LastCode ends
		' it at 999999999. For example, "abc" to blank becomes 0 to 999999999, covering every
		' receipt in the company and date ranges. The defaults are written back to the properties.
		If FirstCode = tempSpacer Or Not IsNumeric(FirstCode) Then
			FirstCode = "0"
		End If
		If LastCode = tempSpacer Or Not IsNumeric(LastCode) Then
			LastCode = "999999999"
		End If

		' Doubling single quotes keeps a company code that contains an apostrophe inside its SQL
		' string literal.
		tempSQL = tempSQL & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
		' The dates are referenced by name in the text and supplied through AddSQLParameter under
		' the same names.
		tempSQL = tempSQL & " AND (ReceiveInventoryHeaderTable.ReceiptDate BETWEEN @FirstDate AND @LastDate) "
		AddSQLParameter("@FirstDate", FirstDate)
		AddSQLParameter("@LastDate", LastDate)
		' The codes are inserted unquoted because the header ID is numeric; the checks above
		' ensure both are numeric text.
		tempSQL = tempSQL & " AND (ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID Between " & FirstCode & " and " & LastCode & ") "
		tempSQL = tempSQL & " Order By ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"

		' The filter caption shows only the date range, not the company or receipt-number range.
		ReportFilterText = "FIRST DATE:  " & FirstDate.ToShortDateString & "  --  LAST DATE:  " & LastDate.ToShortDateString
		SQLCommand = tempSQL

	End Sub
	Private Sub SQL_QuickList()

		Dim tempSpacer As String
		Dim tempSQL As String
		Dim tmpSortOrder As String
		tempSpacer = Space(0)

		' This header-only query returns one row per receipt, with the same ReceiptTotal sum as
		' the single-receipt query and no detail or part joins.
		tempSQL = "SELECT ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID, " & "SystemControlTable.SystemCode, ReceiveInventoryHeaderTable.UserName, ReceiveInventoryHeaderTable.Status, ReceiveInventoryHeaderTable.ReceiptDate, ReceiveInventoryHeaderTable.PONumber, ReceiveInventoryHeaderTable.ShippingNumber, ReceiveInventoryHeaderTable.VendorID, ReceiveInventoryHeaderTable.LocationID, ReceiveInventoryHeaderTable.TotalPartCost, ReceiveInventoryHeaderTable.TotalSalesTax, ReceiveInventoryHeaderTable.TotalFreight, ReceiveInventoryHeaderTable.TotalPartCost + ReceiveInventoryHeaderTable.TotalSalesTax + ReceiveInventoryHeaderTable.TotalFreight AS ReceiptTotal, VendorCodeTable.VendorCode, LocationCodeTable.LocationCode " & "FROM ReceiveInventoryHeaderTable  INNER JOIN SystemControlTable ON ReceiveInventoryHeaderTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN VendorCodeTable ON ReceiveInventoryHeaderTable.VendorID = VendorCodeTable.VendorID  INNER JOIN LocationCodeTable ON ReceiveInventoryHeaderTable.LocationID = LocationCodeTable.LocationID "

		tempSQL = tempSQL & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
		' The dates are concatenated as quoted text using VB's default Date-to-String conversion,
		' rather than passed as parameters as in the single-receipt query.
		tempSQL = tempSQL & " AND (ReceiveInventoryHeaderTable.ReceiptDate BETWEEN '" & FirstDate & "' AND '" & LastDate & "') "
		tmpSortOrder = SortOrder
		' For the receipt-number sort, FirstCode and LastCode are a numeric receipt-number range;
		' for the other two sorts they are a text vendor or location code range. A SortOrder
		' matching none of these adds no code filter and no ORDER BY, though GetReport still picks
		' the receipt-number layout.
		Select Case tmpSortOrder

			Case sortReceiveInventoryHeaderID
				If FirstCode = tempSpacer Or Not IsNumeric(FirstCode) Then
					FirstCode = "0"
				End If
				If LastCode = tempSpacer Or Not IsNumeric(LastCode) Then
					LastCode = "999999999"
				End If
				tempSQL = tempSQL & " AND (ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID Between " & FirstCode & " and " & LastCode & ") "
				tempSQL = tempSQL & " Order By ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"

			Case sortVendorCode
				tempSQL = tempSQL & " AND (VendorCodeTable.VendorCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
				' Ordering by the code and then the receipt number groups receipts by vendor,
				' matching the by-vendor layout.
				tempSQL = tempSQL & " Order By VendorCodeTable.VendorCode, ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"

			Case sortLocationCode
				tempSQL = tempSQL & " AND (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
				tempSQL = tempSQL & " Order By LocationCodeTable.LocationCode, ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"

		End Select
		ReportFilterText = "FIRST DATE:  " & FirstDate.ToShortDateString & "  --  LAST DATE:  " & LastDate.ToShortDateString
		SQLCommand = tempSQL

	End Sub
End Class
