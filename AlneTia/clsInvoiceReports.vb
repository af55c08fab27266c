' Builds the invoice print report. The GetReport handler names the report file and title. The
' GetSQLCommand handler assembles a query that returns one row per invoice detail line within a
' company range and an invoice number range. The FormatSections handler hides one report section
' when descriptions are turned off. The constructor registers the single sort order and the source
' table, and IncludeDescription is the one switch callers set.
Option Strict Off
Option Explicit On
Public Class clsInvoiceReports
	Inherits clsStandardReport
	
	Public Const sortInvoiceHeaderID As String = "INVOICE #"
	
	''' <summary>
	''' Backs IncludeDescription; starting True means the description section prints unless a caller
	''' turns it off.
	''' </summary>
	Private bIncludeDescription As Boolean = True

	Private Sub clsInvoiceReports_GetReport() Handles MyBase.GetReport
        ReportName = "FWC00319.rpt"
        ReportTitle = "PRINT INVOICE"
	End Sub
	
	Private Sub clsInvoiceReports_GetSQLCommand() Handles MyBase.GetSQLCommand
		Dim strSQL As String
        strSQL = Space(0)
		
        ' Each inner join drops detail lines that lack a matching receipt, PO, vendor, location or
        ' part row. The receipt header join checks three keys, so the receipt must belong to both
        ' the invoice's receipt header and its PO, and must own the receipt detail line.
        strSQL = "SELECT " & "InvoiceHeaderTable.InvoiceHeaderID, " & "SystemControlTable.SystemCode, " & "InvoiceHeaderTable.POHeaderID, " & "InvoiceHeaderTable.ReceivePOHeaderID, " & "InvoiceHeaderTable.Imported, " & "InvoiceHeaderTable.UserName, " & "InvoiceHeaderTable.InvoiceDate, " & "InvoiceHeaderTable.DueDate, " & "InvoiceHeaderTable.VendorInvoiceNumber, " & "InvoiceHeaderTable.ShippingNumber, " & "InvoiceHeaderTable.TermsID, " & "InvoiceHeaderTable.InvoiceTotalPartCost, " & "InvoiceHeaderTable.InvoiceTotalSalesTax, " & "InvoiceHeaderTable.InvoiceTotalFreight, " & "TermsCodeTable.TermsCode, " & "POHeaderTable.PODate, " & "POHeaderTable.PONumber, " & "VendorCodeTable.VendorCode, " & "VendorCodeTable.VendorNumber, " & "VendorCodeTable.VendorName, " & "VendorCodeTable.Address1, " & "VendorCodeTable.Address2, " & "VendorCodeTable.City, " & "VendorCodeTable.State, " & "VendorCodeTable.PostalCode, " & "VendorCodeTable.Country, " & "VendorCodeTable.Phone, " & "VendorCodeTable.Fax, " & "LocationCodeTable.LocationCode, " & "LocationCodeTable.CompanyName, " & "LocationCodeTable.Address, " & "LocationCodeTable.PhoneNumber, " & "LocationCodeTable.FaxNumber, " & "InvoiceDetailTable.ReceivePODetailID, " & "InvoiceDetailTable.InvoiceQuantity, " & "InvoiceDetailTable.InvoicePartCost, " & "InvoiceDetailTable.InvoiceSalesTax, " & "InvoiceDetailTable.InvoiceFreight, " & "InvoiceDetailTable.InvoiceTaxable, " & "PartCodeTable.PartCode, " & "PartCodeTable.Description, " & "ReceivePOHeaderTable.ReceiptDate " & "FROM InvoiceHeaderTable " & "INNER JOIN SystemControlTable ON InvoiceHeaderTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN InvoiceDetailTable ON InvoiceHeaderTable.InvoiceHeaderID = InvoiceDetailTable.InvoiceHeaderID " & "INNER JOIN TermsCodeTable ON InvoiceHeaderTable.TermsID = TermsCodeTable.TermsID " & "INNER JOIN POHeaderTable ON InvoiceHeaderTable.POHeaderID = POHeaderTable.POHeaderID " & "INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID " & "INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN ReceivePODetailTable ON InvoiceDetailTable.ReceivePODetailID = ReceivePODetailTable.ReceivePODetailID " & "INNER JOIN PODetailTable ON ReceivePODetailTable.PODetailID = PODetailTable.PODetailID " & "INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & "INNER JOIN ReceivePOHeaderTable ON InvoiceHeaderTable.ReceivePOHeaderID = ReceivePOHeaderTable.ReceivePOHeaderID AND  POHeaderTable.POHeaderID = ReceivePOHeaderTable.POHeaderID AND ReceivePODetailTable.ReceivePOHeaderID = ReceivePOHeaderTable.ReceivePOHeaderID "
		
        ' InvoiceHeaderID is compared as a number and inserted unquoted, so the bounds must be
        ' numeric text. An empty or non-numeric start such as "abc" becomes 0, while "12" passes
        ' through CDbl and is written with the invariant culture, so any decimal separator is a
        ' period rather than a comma.
        If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then
            FirstCode = "0"
        Else
            FirstCode = CDbl(FirstCode).ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        ' A missing or non-numeric end defaults to 999999999, so leaving both bounds empty covers
        ' every invoice number from 0 to 999999999.
        If LastCode = Space(0) Or Not IsNumeric(LastCode) Then
            LastCode = "999999999"
        Else
            LastCode = CDbl(LastCode).ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        ' Company codes are text, so apostrophes are doubled to keep the literal intact, e.g.
        ' O'Neil becomes 'O''Neil'.
        strSQL = strSQL & " WHERE " & "(SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " & " AND "

        strSQL = strSQL & " (InvoiceHeaderTable.InvoiceHeaderID Between " & FirstCode & " and " & LastCode & ") "

        strSQL = strSQL & " Order By InvoiceHeaderTable.InvoiceHeaderID"

        SQLCommand = strSQL
	End Sub
	
    Public Sub New()
		MyBase.New()
        colSortOrders.Add(sortInvoiceHeaderID.ToUpper)
        SortOrder = sortInvoiceHeaderID.ToUpper
        TableName = "InvoiceHeaderTable"
    End Sub
	
	Private Sub clsInvoiceReports_FormatSections() Handles MyBase.FormatSections
        Dim objSection As CRAXDRT.Section
        Dim strFormula As String
		
		strFormula = Space(0)
		
		' When IncludeDescription is False, the section at index 10 of the loaded report is
		' suppressed. The index depends on the layout of the report file named in GetReport, so
		' replacing that file may require changing it.
		If Not IncludeDescription Then
			objSection = crReport.Sections(10)
            With objSection
                .Suppress = True
            End With
		End If
	End Sub
	
	Public Property IncludeDescription() As Boolean
		Get
			IncludeDescription = bIncludeDescription
		End Get
		Set(ByVal Value As Boolean)
			bIncludeDescription = Value
		End Set
	End Property
End Class
