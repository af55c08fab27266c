' Builds the query and layout settings for one fixed invoice printout by handling three events of
' the base report class. The GetReport handler names the report file and title. The GetSQLCommand
' handler assembles a SELECT over one system's invoices within a numeric header-ID range. The
' FormatSections handler hides the description section when IncludeDescription is False. The
' constructor registers a single sort order and the table name the base class uses.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

Public Class clsInvoiceReports
    Inherits clsStandardReport

    ''' <summary>
    ''' Defaults to True, so the description section prints unless a caller clears
    ''' IncludeDescription before the sections are formatted.
    ''' </summary>
    Private bIncludeDescription As Boolean = True
#Region "Sort and Report Level Constants"
    Public Const sortInvoiceHeaderID As String = "TRANSACTION #"
#End Region

    Private Sub clsInvoiceReports_GetReport() Handles Me.GetReport

        ' The same file and title are used whatever SortOrder or ReportLevel hold, since only one
        ' sort order is ever registered.
        ReportName = "FW000319.rpt"
        ReportTitle = "PRINT INVOICE"

    End Sub

    ''' <summary>
    ''' Every join is INNER, so an invoice lacking any linked row (terms, PO, vendor, location,
    ''' receipt, part) drops out. The receipt header must also match the invoice, its PO and the
    ''' receipt detail at the same time.
    ''' </summary>
    Private Sub clsInvoiceReports_GetSQLCommand() Handles Me.GetSQLCommand

        'Purpose: Assembles Report SQLCommand into query command
        '   created to eliminate copying of query in designer.

        'Declare local working variables.
        Dim strSQLCommand As String

        'First, "Build" the command using a string of our design.

        strSQLCommand = Space(0)

        'Get current InvoiceDetailTable elements from InvoiceHeaderTable for current InvoiceHeaderID
        strSQLCommand = "SELECT InvoiceHeaderTable.InvoiceHeaderID, InvoiceHeaderTable.SystemID, InvoiceHeaderTable.POHeaderID, InvoiceHeaderTable.ReceivePOHeaderID, InvoiceHeaderTable.Imported, InvoiceHeaderTable.UserName, InvoiceHeaderTable.InvoiceDate, InvoiceHeaderTable.DueDate, InvoiceHeaderTable.VendorInvoiceNumber, InvoiceHeaderTable.ShippingNumber, InvoiceHeaderTable.TermsID, InvoiceHeaderTable.InvoiceTotalPartCost, InvoiceHeaderTable.InvoiceTotalSalesTax, InvoiceHeaderTable.InvoiceTotalFreight, TermsCodeTable.TermsCode, POHeaderTable.PODate, POHeaderTable.PONumber, VendorCodeTable.VendorCode, VendorCodeTable.VendorNumber, VendorCodeTable.VendorName, VendorCodeTable.Address1, VendorCodeTable.Address2, VendorCodeTable.City, VendorCodeTable.State, VendorCodeTable.PostalCode, VendorCodeTable.Country, VendorCodeTable.Phone, VendorCodeTable.Fax, LocationCodeTable.LocationCode, LocationCodeTable.CompanyName, LocationCodeTable.Address, LocationCodeTable.PhoneNumber, LocationCodeTable.FaxNumber, InvoiceDetailTable.ReceivePODetailID, InvoiceDetailTable.InvoiceQuantity, InvoiceDetailTable.InvoicePartCost, InvoiceDetailTable.InvoiceSalesTax, InvoiceDetailTable.InvoiceFreight, InvoiceDetailTable.InvoiceTaxable, PartCodeTable.PartCode, PartCodeTable.Description, ReceivePOHeaderTable.ReceiptDate " & _
                        "FROM InvoiceHeaderTable INNER JOIN InvoiceDetailTable ON InvoiceHeaderTable.InvoiceHeaderID = InvoiceDetailTable.InvoiceHeaderID INNER JOIN TermsCodeTable ON InvoiceHeaderTable.TermsID = TermsCodeTable.TermsID INNER JOIN POHeaderTable ON InvoiceHeaderTable.POHeaderID = POHeaderTable.POHeaderID INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID INNER JOIN ReceivePODetailTable ON InvoiceDetailTable.ReceivePODetailID = ReceivePODetailTable.ReceivePODetailID INNER JOIN PODetailTable ON ReceivePODetailTable.PODetailID = PODetailTable.PODetailID INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN ReceivePOHeaderTable ON InvoiceHeaderTable.ReceivePOHeaderID = ReceivePOHeaderTable.ReceivePOHeaderID AND  POHeaderTable.POHeaderID = ReceivePOHeaderTable.POHeaderID AND ReceivePODetailTable.ReceivePOHeaderID = ReceivePOHeaderTable.ReceivePOHeaderID "

        ' Blank or non-numeric input becomes 0. Numeric input is reparsed with CDbl and written in
        ' invariant culture, so text like "00042" becomes "42" and only number text reaches the
        ' unquoted BETWEEN.
        If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then
            ' set FirstCode to zero
            FirstCode = "0"
        Else
            FirstCode = CDbl(FirstCode).ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        ' A blank or non-numeric upper bound widens to 999999999, so FirstCode "" with LastCode ""
        ' selects header IDs 0 through 999999999.
        If LastCode = Space(0) Or Not IsNumeric(LastCode) Then
            ' set LastCode to 999999999
            LastCode = "999999999"
        Else
            LastCode = CDbl(LastCode).ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        strSQLCommand = strSQLCommand & " WHERE (InvoiceHeaderTable.SystemID = " & SystemID.ToString & ")  AND "
        strSQLCommand = strSQLCommand & " (InvoiceHeaderTable.InvoiceHeaderID" & " Between " & FirstCode & " and " & LastCode & ") "
        ' Ordering by header ID keeps each invoice's detail rows adjacent.
        strSQLCommand = strSQLCommand & " Order By InvoiceHeaderTable.InvoiceHeaderID"

        'Finally, set the SQLCommand property for the RecordClerk to use.
        SQLCommand = strSQLCommand

    End Sub

    Public Sub New()
        MyBase.New()

        ' The constant is stored upper-cased and SortOrder gets the same upper-cased text, so the
        ' two stay equal.
        With Me.colSortOrders
            .Add(sortInvoiceHeaderID.ToUpper)
        End With
        SortOrder = sortInvoiceHeaderID.ToUpper

        'defines Table Name to be use in report table location method
        TableName = "InvoiceHeaderTable"

    End Sub

    Private Sub clsInvoiceReports_FormatSections() Handles Me.FormatSections
        Dim crSection As CRAXDRT.Section


        ' Index 9 is a position in the FW000319.rpt section collection, so this index must follow
        ' any reordering of that layout's sections.
        If Not IncludeDescription Then
            ' this optional line is not on the form; therefore, suppress the section
            crSection = crReport.Sections(9)
            crSection.Suppress = True
        End If

    End Sub

    ''' <summary>
    ''' Read in the FormatSections handler to decide whether section 9 is hidden.
    ''' </summary>
    Public Property IncludeDescription() As Boolean
        Get
            IncludeDescription = bIncludeDescription
        End Get
        Set(ByVal Value As Boolean)
            bIncludeDescription = Value
        End Set
    End Property

End Class
