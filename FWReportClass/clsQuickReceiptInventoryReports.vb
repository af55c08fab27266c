''' <summary>
''' Builds the quick receipt inventory report and the quick receive list on top of clsStandardReport
''' by answering its GetReport, GetSQLCommand and FormatSections events. TypeReport picks the branch
''' in every handler: the single receipt type reads header, detail, vendor, location and part rows,
''' while the list type reads only header rows with their vendor and location codes. For the list,
''' SortOrder chooses both the .rpt file and the column that FirstCode and LastCode filter on, while
''' the single receipt query always filters and orders by transaction number. Both queries limit
''' rows to SystemID and the FirstDate to LastDate range, and pass their SQL text and a date caption
''' out through SQLCommand and ReportFilterText.
''' </summary>
Public Class clsQuickReceiptInventoryReports
    Inherits clsStandardReport

    ''' <summary>
    ''' TypeReport values recognised by each handler; any other value sets no report file, title or
    ''' SQL in this class.
    ''' </summary>
    Public Const typeReceiptList As String = "QUICK RECEIVE LIST"
    Public Const typeReceipt As String = "QUICK RECEIPT"

    ''' <summary>
    ''' SortOrder values; only the list report branches on them, and the single receipt query always
    ''' uses the transaction number range.
    ''' </summary>
    Public Const sortReceiveInventoryHeaderID As String = "TRANSACTION #"
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"

    'Create report event here
    Private Sub clsQuickReceiptInventoryReports_GetReport() Handles Me.GetReport
        Select Case TypeReport

            Case typeReceipt
                Me.ReportName = "FW000320.rpt"
                Me.ReportTitle = "QUICK RECEIPT INVENTORY REPORT"
            ' For the list, a SortOrder other than location or vendor, including the transaction #
            ' default, falls through to the receipt # layout FW000323.
            Case typeReceiptList
                Select Case Me.SortOrder
                    Case sortLocationCode
                        Me.ReportName = "FW000321.rpt"
                        Me.ReportTitle = "QUICK RECEIPT LIST BY LOCATION"
                    Case sortVendorCode
                        Me.ReportName = "FW000322.rpt"
                        Me.ReportTitle = "QUICK RECEIPT LIST BY VENDOR"
                    Case Else
                        Me.ReportName = "FW000323.rpt"
                        Me.ReportTitle = "QUICK RECEIPT LIST BY RECEIPT #"
                End Select
        End Select

    End Sub

    'Create SQL command event here
    Private Sub clsQuickReceiptInventoryReports_GetSQLCommand() Handles Me.GetSQLCommand
        Select Case TypeReport

            Case typeReceipt
                SQL_QuickRecipt()
            Case typeReceiptList
                SQL_QuickList()

        End Select
    End Sub

    ''' <summary>
    ''' Registers only the transaction # sort and makes it the default; ToUpper leaves the already
    ''' upper-case constant unchanged, so SortOrder still matches sortReceiveInventoryHeaderID in
    ''' the Select Case tests.
    ''' </summary>
    Public Sub New()
        'Set report defaults
        MyBase.New()

        '** Need to have GetReport, GetSQLCommand, and optional FormatSections events
        '** to make this class work with the other Windows forms 

        'Set available sort sortOrder
        Me.colSortOrders.Add(sortReceiveInventoryHeaderID.ToUpper)

        'Set Index (usually done in derived class)
        Me.SortOrder = sortReceiveInventoryHeaderID.ToUpper

        Me.TableName = "ReceiveInventoryHeaderTable"

    End Sub

    ''' <summary>
    ''' Only the single receipt layout is changed, and only when IncludeDescription is False;
    ''' Sections.Item(6) assumes the loaded layout has at least six sections.
    ''' </summary>
    Private Sub clsQuickReceiptInventoryReports_FormatSections() Handles MyBase.FormatSections
        'do formatting of sections here
        Dim secHide As CRAXDRT.Section

        Select Case Me.TypeReport

            Case typeReceipt
                If Not Me.IncludeDescription Then
                    secHide = crReport.Sections.Item(6)
                    secHide.Suppress = True
                End If
            Case typeReceiptList
        End Select

    End Sub


    'Put your user defined code here.  
    Private bIncludeDescription As Boolean = False
    ''' <summary>
    ''' Defaults to False, so section 6 of the single receipt layout stays suppressed unless a
    ''' caller sets this before the sections are formatted.
    ''' </summary>
    Public Property IncludeDescription() As Boolean
        Get
            Return Me.bIncludeDescription
        End Get
        Set(ByVal Value As Boolean)
            Me.bIncludeDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Yields one row per receipt detail line with the header columns repeated on each; the inner
    ''' joins drop any header with no detail line and any line whose vendor, location, inventory
    ''' item or part code row is missing.
    ''' </summary>
    Private Sub SQL_QuickRecipt()
        Dim SQLCommand As String = Space(0)

        ' ReceiptTotal adds the header's stored totals, while DetailItemTotal is computed per
        ' line, e.g. quantity 3 at cost 2.50 with tax 0.40 and freight 1.00 gives 7.50 + 0.40 +
        ' 1.00 = 8.90.
        SQLCommand = "SELECT " & _
        "ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID, " & _
        "ReceiveInventoryHeaderTable.SystemID, " & _
        "ReceiveInventoryHeaderTable.UserName, " & _
        "ReceiveInventoryHeaderTable.Status, " & _
        "ReceiveInventoryHeaderTable.ReceiptDate, " & _
        "ReceiveInventoryHeaderTable.PONumber, " & _
        "ReceiveInventoryHeaderTable.ShippingNumber, " & _
        "ReceiveInventoryHeaderTable.VendorID, " & _
        "ReceiveInventoryHeaderTable.LocationID, " & _
        "ReceiveInventoryHeaderTable.Note, " & _
        "ReceiveInventoryHeaderTable.TotalPartCost, " & _
        "ReceiveInventoryHeaderTable.TotalSalesTax, " & _
        "ReceiveInventoryHeaderTable.TotalFreight, " & _
        "ReceiveInventoryHeaderTable.TotalPartCost + ReceiveInventoryHeaderTable.TotalSalesTax + ReceiveInventoryHeaderTable.TotalFreight AS ReceiptTotal, " & _
        "VendorCodeTable.VendorCode, " & _
        "LocationCodeTable.LocationCode, " & _
        "ReceiveInventoryDetailTable.ReceiveInventoryDetailID, " & _
        "ReceiveInventoryDetailTable.InventoryID, " & _
        "ReceiveInventoryDetailTable.Comment, " & _
        "ReceiveInventoryDetailTable.Quantity, " & _
        "ReceiveInventoryDetailTable.PartCost, " & _
        "ReceiveInventoryDetailTable.SalesTax, " & _
        "ReceiveInventoryDetailTable.Freight, " & _
        "(ReceiveInventoryDetailTable.Quantity *  ReceiveInventoryDetailTable.PartCost) + ReceiveInventoryDetailTable.SalesTax + ReceiveInventoryDetailTable.Freight  AS DetailItemTotal, " & _
        "ReceiveInventoryDetailTable.Taxable, " & _
        "PartCodeTable.PartCode, " & _
        "PartCodeTable.Description " & _
        "FROM ReceiveInventoryHeaderTable " & _
        "INNER JOIN ReceiveInventoryDetailTable ON ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID = ReceiveInventoryDetailTable.ReceiveInventoryHeaderID " & _
        "INNER JOIN VendorCodeTable ON ReceiveInventoryHeaderTable.VendorID = VendorCodeTable.VendorID " & _
        "INNER JOIN LocationCodeTable ON ReceiveInventoryHeaderTable.LocationID = LocationCodeTable.LocationID " & _
        "INNER JOIN InventoryMasterTable ON ReceiveInventoryDetailTable.InventoryID = InventoryMasterTable.InventoryID " & _
        "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

        ' The transaction # range goes into the SQL unquoted, so blank or non-numeric input is
        ' replaced and written back to FirstCode and LastCode: FirstCode "A12" becomes 0 and a
        ' blank LastCode becomes 999999999.
        If (FirstCode = Space(0)) Or Not IsNumeric(FirstCode) Then FirstCode = "0"
        If (LastCode = Space(0)) Or Not IsNumeric(LastCode) Then LastCode = "999999999"

        SQLCommand &= " WHERE (ReceiveInventoryHeaderTable.SystemID = " & SystemID & ") " & " AND "
        ' FirstDate and LastDate are Date values turned into text by concatenation, so the literal
        ' follows the current culture's date format; BETWEEN includes both end dates.
        SQLCommand &= " (ReceiveInventoryHeaderTable.ReceiptDate Between '" & FirstDate & "' and '" & LastDate & "') AND "
        SQLCommand &= " (ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID Between " & FirstCode & " and " & LastCode & ") "
        SQLCommand &= " Order By ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"

        ' The caption names only the date range, not the transaction # bounds.
        Me.ReportFilterText = "FIRST DATE:  " & FirstDate.ToShortDateString & "  --  LAST DATE:  " & LastDate.ToShortDateString

        Me.SQLCommand = SQLCommand

    End Sub

    ''' <summary>
    ''' Yields one row per receipt header with its vendor and location codes; inner joins drop
    ''' headers whose vendor or location row is missing.
    ''' </summary>
    Private Sub SQL_QuickList()
        Dim SQLCommand As String = Space(0)

        SQLCommand = "SELECT " & _
        "ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID, " & _
        "ReceiveInventoryHeaderTable.SystemID, " & _
        "ReceiveInventoryHeaderTable.UserName, " & _
        "ReceiveInventoryHeaderTable.Status, " & _
        "ReceiveInventoryHeaderTable.ReceiptDate, " & _
        "ReceiveInventoryHeaderTable.PONumber, " & _
        "ReceiveInventoryHeaderTable.ShippingNumber, " & _
        "ReceiveInventoryHeaderTable.VendorID, " & _
        "ReceiveInventoryHeaderTable.LocationID, " & _
        "ReceiveInventoryHeaderTable.TotalPartCost, " & _
        "ReceiveInventoryHeaderTable.TotalSalesTax, " & _
        "ReceiveInventoryHeaderTable.TotalFreight, " & _
        "ReceiveInventoryHeaderTable.TotalPartCost + ReceiveInventoryHeaderTable.TotalSalesTax + ReceiveInventoryHeaderTable.TotalFreight AS ReceiptTotal, " & _
        "VendorCodeTable.VendorCode, " & _
        "LocationCodeTable.LocationCode " & _
        "FROM ReceiveInventoryHeaderTable " & _
        " INNER JOIN VendorCodeTable ON ReceiveInventoryHeaderTable.VendorID = VendorCodeTable.VendorID " & _
        " INNER JOIN LocationCodeTable ON ReceiveInventoryHeaderTable.LocationID = LocationCodeTable.LocationID "

        SQLCommand &= " WHERE (ReceiveInventoryHeaderTable.SystemID = " & SystemID & ") "
        SQLCommand &= " AND (ReceiveInventoryHeaderTable.ReceiptDate BETWEEN '" & FirstDate & "' AND '" & LastDate & "') "

        ' SortOrder picks both the column filtered by FirstCode and LastCode and the first ORDER
        ' BY key, with transaction # breaking ties; a value matching none of the three adds
        ' neither a code filter nor an ordering.
        Select Case Me.SortOrder
            Case sortReceiveInventoryHeaderID
                ' Same numeric defaults as the single receipt query, because this ID range is also
                ' spliced in unquoted.
                If (FirstCode = Space(0)) Or Not IsNumeric(FirstCode) Then FirstCode = "0"
                If (LastCode = Space(0)) Or Not IsNumeric(LastCode) Then LastCode = "999999999"

                SQLCommand &= " AND (ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID Between " & FirstCode & " and " & LastCode & ") "
                SQLCommand &= " Order By ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"
            Case sortVendorCode
                ' Vendor and location codes are text, so they are quoted with any apostrophe
                ' doubled, e.g. O'NEIL becomes 'O''NEIL'; no default range is applied to them.
                SQLCommand &= " AND (VendorCodeTable.VendorCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                SQLCommand &= " Order By VendorCodeTable.VendorCode, ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"
            Case sortLocationCode
                SQLCommand &= " AND (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                SQLCommand &= " Order By LocationCodeTable.LocationCode, ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"
        End Select

        Me.ReportFilterText = "FIRST DATE:  " & FirstDate.ToShortDateString & "  --  LAST DATE:  " & LastDate.ToShortDateString

        Me.SQLCommand = SQLCommand

    End Sub

End Class
