' Maps a chosen report type, sort order and status filter to a Crystal Reports layout file, a
' title and a SQL command for four purchasing reports: printed purchase orders, a purchase order
' listing, a low stock list and an inventory receipt list. The class inherits clsStandardReport
' and responds to its GetReport, FormatSections and GetSQLCommand events. Each handler branches
' first on TypeReport and then on SortOrder, reading the shared FirstCode, LastCode, FirstCompany,
' LastCompany and Filter values and sometimes writing defaults back into them. GetSQLCommand sends
' the work to one of three private builders that each leave their result in SQLCommand.
' FormatSections hides a section of crReport by index when IncludeDescription is False.
Imports CRAXDRT

Public Class clsPurchaseOrderRpts

    Inherits clsStandardReport

    ' Types of Reports
    Public Const typePrintPurchaseOrder As String = "PRINT PURCHASE ORDERS"
    ''' <summary>
    ''' These strings are both the entries placed in colTypeReport and the values TypeReport is
    ''' compared with, so their text must match exactly in both places.
    ''' </summary>
    Public Const typePurchaseOrderReport As String = "PURCHASE ORDER REPORT"
    Public Const typeLowStockReport As String = "LOW STOCK REPORT"
    Public Const typeReceiptList As String = "PRINT INVENTORY RECEIPT REPORT"

    ' Sorting Order
    Public Const sortReceivePOHeaderID As String = "RECEIPT #"
    ''' <summary>
    ''' The sort constants are already upper case, so the ToUpper calls made on them elsewhere leave
    ''' them unchanged.
    ''' </summary>
    Public Const sortPOHeaderID As String = "TRANSACTION #"
    Public Const sortPONumber As String = "PO NUMBER"
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortPartCode As String = "PART CODE"

    ''' <summary>
    ''' Backing field for IncludeDescription; while it stays False, FormatSections suppresses a
    ''' section of the purchase order and low stock layouts.
    ''' </summary>
    Private bIncludeDescription As Boolean = False

    ''' <summary>
    ''' Chooses the .rpt file and title from TypeReport, SortOrder and Filter; a combination with no
    ''' branch here leaves ReportName and ReportTitle untouched by this handler.
    ''' </summary>
    Private Sub clsPurchaseOrderRpts_GetReport() Handles Me.GetReport
        Dim sSortOrder As String
        Dim sTypeReport As String

        sTypeReport = TypeReport
        Select Case sTypeReport
            ' For the receipt list only the receipt-number sort sets a layout file and title here.
            Case typeReceiptList
                sSortOrder = SortOrder
                Select Case sSortOrder
                    Case sortReceivePOHeaderID
                        ReportName = "FWC00318.rpt"
                        ' Filter is matched against fixed words; OPEN and POSTED prefix the title,
                        ' NO FILTER gives the plain title, and any other value leaves the title as
                        ' it was.
                        Select Case Filter
                            Case "OPEN"
                                ReportTitle = "OPEN INVENTORY RECEIPT REPORT BY RECEIPT #"
                            Case "POSTED"
                                ReportTitle = "POSTED INVENTORY RECEIPT REPORT BY RECEIPT #"
                            Case "NO FILTER"
                                ReportTitle = "INVENTORY RECEIPT REPORT BY RECEIPT #"
                            Case Else

                        End Select

                End Select

            ' Printed purchase orders use one layout and one title whatever the sort order or
            ' filter.
            Case typePrintPurchaseOrder
                ReportName = "FWC00109.rpt"
                ReportTitle = "OPEN PURCHASE ORDER"

            Case typePurchaseOrderReport
                ' SortOrder is upper-cased before the comparison, so a lower-case sort value still
                ' selects a layout for this report type.
                Select Case SortOrder.ToUpper
                    Case sortPOHeaderID
                        ReportName = "FWC00110.rpt"

                        ' Each sort has its own layout, and the filter only picks the title
                        ' prefix; Case Else covers NO FILTER and any other value with an
                        ' unprefixed title.
                        Select Case Filter
                            Case "OPEN"
                                ReportTitle = "OPEN PURCHASE ORDER REPORT BY TRANSACTION #"
                            Case "ISSUED"
                                ReportTitle = "ISSUED PURCHASE ORDER REPORT BY TRANSACTION #"
                            Case "CLOSED"
                                ReportTitle = "CLOSED PURCHASE ORDER REPORT BY TRANSACTION #"
                            Case Else
                                ReportTitle = "PURCHASE ORDER REPORT BY TRANSACTION #"
                        End Select

                    Case sortPONumber
                        ReportName = "FWC00317.rpt"

                        Select Case Filter
                            Case "OPEN"
                                ReportTitle = "OPEN PURCHASE ORDER REPORT BY PO NUMBER"
                            Case "ISSUED"
                                ReportTitle = "ISSUED PURCHASE ORDER REPORT BY PO NUMBER"
                            Case "CLOSED"
                                ReportTitle = "CLOSED PURCHASE ORDER REPORT BY PO NUMBER"
                            Case Else
                                ReportTitle = "PURCHASE ORDER REPORT BY PO NUMBER"
                        End Select

                    Case sortLocationCode
                        ReportName = "FWC00111.rpt"

                        Select Case Filter
                            Case "OPEN"
                                ReportTitle = "OPEN PURCHASE ORDER REPORT BY LOCATION"
                            Case "ISSUED"
                                ReportTitle = "ISSUED PURCHASE ORDER REPORT BY LOCATION"
                            Case "CLOSED"
                                ReportTitle = "CLOSED PURCHASE ORDER REPORT BY LOCATION"
                            Case Else
                                ReportTitle = "PURCHASE ORDER REPORT BY LOCATION"
                        End Select

                    Case sortVendorCode
                        ReportName = "FWC00112.rpt"

                        Select Case Filter
                            Case "OPEN"
                                ReportTitle = "OPEN PURCHASE ORDER REPORT BY VENDOR"
                            Case "ISSUED"
                                ReportTitle = "ISSUED PURCHASE ORDER REPORT BY VENDOR"
                            Case "CLOSED"
                                ReportTitle = "CLOSED PURCHASE ORDER REPORT BY VENDOR"
                            Case Else
                                ReportTitle = "PURCHASE ORDER REPORT BY VENDOR"
                        End Select

                End Select
            ' The low stock report has a location layout and a vendor layout; any other sort sets
            ' nothing here.
            Case typeLowStockReport
                sSortOrder = SortOrder
                Select Case sSortOrder
                    Case sortLocationCode
                        ReportName = "FWC00113.rpt"
                        ReportTitle = "LOW STOCK REPORT BY LOCATION CODE"
                    Case sortVendorCode
                        ReportName = "FWC00114.rpt"
                        ReportTitle = "LOW STOCK REPORT BY VENDOR CODE"

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Section indexes refer to the loaded crReport layout, so they have to change whenever those
    ''' .rpt files gain or lose sections.
    ''' </summary>
    Private Sub clsPurchaseOrderRpts_FormatSections() Handles Me.FormatSections
        Dim sTypeReport As String
        Dim crSec As CRAXDRT.Section
        Dim SpacingString As String = Space(0)
        Dim sSortOrder As String

        sTypeReport = TypeReport
        Select Case sTypeReport
            Case typeLowStockReport
                If IncludeDescription = False Then
                    ' In the low stock layouts section 7 is hidden when descriptions are not
                    ' wanted.
                    crSec = crReport.Sections(7)
                    crSec.Suppress = True
                End If
            Case typePurchaseOrderReport
                If IncludeDescription = False Then
                    sSortOrder = SortOrder
                    ' Suppress the second received header because it is does not pertain to the report
                    ' by Transaction number or PO number 
                    Select Case sSortOrder
                        ' The transaction and PO-number layouts keep the section to hide at index
                        ' 6, while the location and vendor layouts keep it at index 7.
                        Case sortPOHeaderID, sortPONumber
                            crSec = crReport.Sections(6)
                            crSec.Suppress = True

                        Case Else
                            crSec = crReport.Sections(7)
                            crSec.Suppress = True
                    End Select
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Both purchase order report types share one builder, which branches on TypeReport again; a
    ''' type with no case here leaves SQLCommand unassigned by this handler.
    ''' </summary>
    Private Sub clsPurchaseOrderRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim SpacingString As String = Space(0)
        Dim sTypeReport As String

        sTypeReport = TypeReport
        Select Case sTypeReport
            Case typePrintPurchaseOrder
                Call POReportSQLCommands()
            Case typePurchaseOrderReport
                Call POReportSQLCommands()
            Case typeLowStockReport
                Call LowStockReportSQLCommands()
            Case typeReceiptList
                Call ReceivePOSQLCommands()
        End Select
    End Sub

    ''' <summary>
    ''' colTypeReport and colSortOrders belong to the base class; setting colItems to Nothing only
    ''' drops the local reference, so the filled lists stay in place.
    ''' </summary>
    Public Sub New()
        Dim colItems As Collections.ArrayList

        ' The order of the Add calls is the order the report types take in the list.
        colItems = colTypeReport
        colItems.Add(typePrintPurchaseOrder)
        colItems.Add(typeReceiptList)
        colItems.Add(typeLowStockReport)
        colItems.Add(typePurchaseOrderReport)

        colItems = Nothing

        ' set default values for options
        TypeReport = typePrintPurchaseOrder

        ' fill report sort by collection
        colItems = colSortOrders
        ' A single list holds the sorts for every report type; handlers simply skip sorts they
        ' have no branch for.
        colItems.Add(sortPOHeaderID.ToUpper)
        colItems.Add(sortReceivePOHeaderID)
        colItems.Add(sortVendorCode)
        colItems.Add(sortLocationCode)
        colItems.Add(sortPartCode)
        colItems = Nothing

        ' Defaults select printed purchase orders sorted by transaction number.
        SortOrder = sortPOHeaderID.ToUpper
        TableName = "POHeaderTable"    ' default table

    End Sub

    ' Doubles single quotes so a value can be placed inside a quoted SQL literal
    Private Function SqlText(ByVal sValue As String) As String
        ' For example, it's becomes it''s, which the server reads back as it's inside the quotes.
        SqlText = Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Builds one SELECT that returns a row per purchase order detail line, with header, vendor,
    ''' location, terms and company fields repeated on each line. POTotal sums the header's part
    ''' cost, freight and sales tax, and ItemTotal is PartCost times Quantity, e.g. 2.50 times 4
    ''' gives 10.00. Because every join is an INNER JOIN, a line whose order lacks a matching
    ''' vendor, location, terms, inventory or part row is left out.
    ''' </summary>
    Private Sub POReportSQLCommands()
        Dim sWhereString As String
        Dim sSortOrder As String
        Dim sTypeReport As String
        Dim SpacingString As String = Space(0)

        sWhereString = SpacingString

        sWhereString = "SELECT " _
         & "SystemControlTable.SystemCode, " _
         & "SystemControlTable.CompanyName AS SystemName, " _
         & "SystemControlTable.Address1 AS SystemAddress1, " _
         & "SystemControlTable.Address2 AS SystemAddress2, " _
         & "SystemControlTable.Address3 AS SystemAddress3, " _
         & "SystemControlTable.PhoneNumber AS SystemPhone, " _
         & "POHeaderTable.POHeaderID, " _
         & "POHeaderTable.UserName, " _
         & "POHeaderTable.PODate, " _
         & "POHeaderTable.Status, " _
         & "POHeaderTable.PONumber, " _
         & "POHeaderTable.VendorID, " _
         & "POHeaderTable.Contact, " _
         & "POHeaderTable.POPartCost, " _
         & "POHeaderTable.POFreight, " _
         & "POHeaderTable.POSalesTax, " _
         & "POHeaderTable.POPartCost + POHeaderTable.POFreight + POHeaderTable.POSalesTax AS  POTotal, " _
         & "VendorCodeTable.VendorCode, " _
         & "VendorCodeTable.VendorNumber, " _
         & "VendorCodeTable.VendorPO, " _
         & "VendorCodeTable.VendorName, " _
         & "VendorCodeTable.Address1, " _
         & "VendorCodeTable.Address2, " _
         & "VendorCodeTable.City, " _
         & "VendorCodeTable.State, " _
         & "VendorCodeTable.PostalCode, " _
         & "VendorCodeTable.Country, " _
         & "VendorCodeTable.TermsID, " _
         & "VendorCodeTable.Phone, " _
         & "VendorCodeTable.Fax, " _
         & "PODetailTable.PODetailID, " _
         & "PODetailTable.POHeaderID AS DetailHeaderID, " _
         & "PODetailTable.ItemStatus, " _
         & "PODetailTable.InventoryID, " _
         & "PODetailTable.Comment, " _
         & "PODetailTable.Quantity, " _
         & "PODetailTable.PartCost, " _
         & "PODetailTable.SalesTax, " _
         & "(PODetailTable.PartCost * PODetailTable.Quantity)as ItemTotal, " _
         & "PODetailTable.QtyReceived, " _
         & "PODetailTable.Taxable, " _
         & "LocationCodeTable.LocationCode, " _
         & "LocationCodeTable.CompanyName, " _
         & "LocationCodeTable.Address, " _
         & "LocationCodeTable.PhoneNumber, " _
         & "LocationCodeTable.FaxNumber, " _
         & "PartCodeTable.PartCode, " _
         & "PartCodeTable.Description, " _
         & "LocationCodeTable.Inventory, " _
         & "TermsCodeTable.TermsCode " _
         & "FROM " _
         & "POHeaderTable " _
         & "INNER JOIN PODetailTable ON POHeaderTable.POHeaderID = PODetailTable.POHeaderID " _
         & "INNER JOIN SystemControlTable ON POHeaderTable.SystemID = SystemControlTable.SystemID " _
         & "INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID " _
         & "INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID " _
         & "INNER JOIN InventoryMasterTable ON  PODetailTable.InventoryID = InventoryMasterTable.InventoryID " _
         & "INNER JOIN PartCodeTable ON  InventoryMasterTable.PartID = PartCodeTable.PartID " _
         & "INNER JOIN TermsCodeTable ON VendorCodeTable.TermsID = TermsCodeTable.TermsID "


        ' The company range is always applied and Between is inclusive at both ends.
        sWhereString = sWhereString & " WHERE " _
        & "(SystemControlTable.SystemCode Between '" & SqlText(FirstCompany) & "' AND '" & SqlText(LastCompany) & "') "

        ' Only the exact text NO FILTER skips the status test; any other value, the empty string
        ' included, is compared with POHeaderTable.Status after quote escaping.
        If Filter <> "NO FILTER" Then
            sWhereString = sWhereString & " AND " _
            & "(POHeaderTable.Status = '" & SqlText(Filter) & "') "
        End If

        sTypeReport = TypeReport
        Select Case sTypeReport
            Case typePrintPurchaseOrder

                ' Transaction numbers go into the SQL unquoted, so a blank or non-numeric
                ' FirstCode or LastCode is replaced and written back to the shared property. A
                ' Nothing value also counts as blank, because VB compares Nothing equal to an
                ' empty string. For example, FirstCode "" and LastCode "abc" give Between 0 and
                ' 999999999.
                If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then
                    FirstCode = "0"
                End If
                If LastCode = Space(0) Or Not IsNumeric(LastCode) Then
                    LastCode = "999999999"
                End If

                sWhereString = sWhereString & " AND " _
                       & "POHeaderTable.POHeaderID Between " & FirstCode & " and " & LastCode & " "
                sWhereString = sWhereString & " Order By POHeaderTable.POHeaderID"
            ' Each sort adds its own code range and ORDER BY; a sort with no case here adds
            ' neither.
            Case typePurchaseOrderReport
                sSortOrder = SortOrder
                Select Case sSortOrder
                    Case sortPOHeaderID
                        If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then
                            FirstCode = "0"
                        End If
                        If LastCode = Space(0) Or Not IsNumeric(LastCode) Then
                            LastCode = "999999999"
                        End If

                        sWhereString = sWhereString & " AND " _
                         & "POHeaderTable.POHeaderID Between " & FirstCode & " and " & LastCode & " "
                        sWhereString = sWhereString & " Order By POHeaderTable.POHeaderID"

                    ' Location codes are text, so they are quoted and escaped; a blank LastCode is
                    ' replaced by a run of Z characters so that the upper bound sorts after
                    ' ordinary codes, while FirstCode is used as given.
                    Case sortLocationCode
                        If LastCode = Space(0) Then
                            LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                        End If
                        sWhereString = sWhereString & " AND " _
                            & "LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                        ' Ordering by POHeaderID after the location keeps each order's lines
                        ' together within a location.
                        sWhereString = sWhereString & " Order By LocationCodeTable.LocationCode, POHeaderTable.POHeaderID"
                    Case sortVendorCode
                        If LastCode = Space(0) Then
                            LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                        End If
                        sWhereString = sWhereString & " AND " _
                            & "VendorCodeTable.VendorCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                        ' Ordering by POHeaderID after the vendor keeps each order's lines
                        ' together within a vendor.
                        sWhereString = sWhereString & " Order By VendorCodeTable.VendorCode, POHeaderTable.POHeaderID"
                End Select
        End Select
        SQLCommand = sWhereString
    End Sub

    Public ReadOnly Property GetLowStockSQL() As String
        Get
            GetLowStockSQL = GetLowStockSQL

        End Get
    End Property

    ''' <summary>
    ''' Sends a single batch that works through temporary tables. Active items below a nonzero
    ''' LowLevel go into #AutomatedPOQuery, open and issued order quantities are totalled per item,
    ''' rows already covered by stock on order are removed, and the quantity and cost needed to
    ''' reach HighLevel are filled in. Example: QtyOnHand 3, LowLevel 10, QtyOnOrder 4 gives 7,
    ''' which is under 10, so the row stays with QtyToOrder 25 - 3 - 4 = 18 for a HighLevel of 25;
    ''' at PartCost 2.00, CostToOrder is 36.00.
    ''' </summary>
    Private Sub LowStockReportSQLCommands()
        Dim sWhereString As String
        Dim sSortOrder As String
        Dim SpacingString As String = Space(0)

        sWhereString = SpacingString


        ' Casting zero to Decimal(18, 4) gives the three computed columns a decimal type in the
        ' SELECT INTO, so later updates can store fractional amounts; the zero stays for items
        ' with no open order lines.
        sWhereString = "SELECT " _
        & "InventoryMasterTable.InventoryID, " _
        & "SystemControlTable.SystemCode, " _
        & "InventoryMasterTable.SystemID, " _
        & "InventoryMasterTable.Active, " _
        & "InventoryMasterTable.PartID, " _
        & "PartCodeTable.PartCode, " _
        & "PartCodeTable.Description, " _
        & "InventoryMasterTable.LocationID, " _
        & "LocationCodeTable.LocationCode, " _
        & "InventoryMasterTable.BinShelfID, " _
        & "BinShelfCodeTable.BinShelfCode, " _
        & "InventoryMasterTable.QtyOnHand, " _
        & "InventoryMasterTable.PartCost, " _
        & "InventoryMasterTable.LowLevel, " _
        & "InventoryMasterTable.HighLevel, " _
        & "Cast(0 as Decimal(18, 4)) AS QtyOnOrder, " _
        & "Cast(0 as Decimal(18, 4)) AS QtyToOrder, " _
        & "Cast(0 as Decimal(18, 4)) AS CostToOrder, " _
        & "InventoryMasterTable.PrimaryVendorID, " _
        & "VendorCodeTable.VendorCode, " _
        & "VendorCodeTable.PartsTaxRate " _
        & "INTO #AutomatedPOQuery " _
        & "FROM InventoryMasterTable " _
        & "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " _
        & "INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " _
        & "INNER JOIN VendorCodeTable ON InventoryMasterTable.PrimaryVendorID = VendorCodeTable.VendorID " _
        & "INNER JOIN BinShelfCodeTable ON InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID " _
        & "INNER JOIN SystemControlTable ON InventoryMasterTable.SystemID = SystemControlTable.SystemID " _
        & "WHERE " _
        & "(InventoryMasterTable.Active = 1) " _
        & "AND (InventoryMasterTable.QtyOnHand < InventoryMasterTable.LowLevel) " _
        & " AND (InventoryMasterTable.LowLevel <> 0) " _
        & " AND (SystemControlTable.SystemCode Between '" & SqlText(FirstCompany) & "' AND '" & SqlText(LastCompany) _
        & "') ORDER BY LocationCode, VendorCode, PartCode;"


        ' Outstanding quantity is ordered minus received, summed per item over OPEN or ISSUED
        ' lines. For example, lines of 10 ordered with 6 received and 5 ordered with none received
        ' give 9.
        sWhereString = sWhereString & "Select " _
        & "InventoryID, " _
        & "Sum(Quantity - QtyReceived) as QtyOnOrder " _
        & "INTO #OnOrderQuery " _
        & "FROM PODetailTable " _
        & "Where ItemStatus = 'OPEN' OR ItemStatus = 'ISSUED' " _
        & "GROUP BY InventoryID;"

        ' Items with no open lines have no row in #OnOrderQuery, so the inner join leaves their
        ' QtyOnOrder at zero.
        sWhereString = sWhereString & "Update #AutomatedPOQuery " _
        & "Set #AutomatedPOQuery.QtyOnOrder = #OnOrderQuery.QtyOnOrder " _
        & "From #OnOrderQuery " _
        & "INNER JOIN #AutomatedPOQuery ON #OnOrderQuery.InventoryID = #AutomatedPOQuery.InventoryID;"

        ' An item whose stock plus open orders already reaches LowLevel needs no reorder, e.g. 3
        ' on hand plus 8 on order is 11, which is at least 10, so the row is deleted.
        sWhereString = sWhereString & "Delete From #AutomatedPOQuery " _
        & "Where ((QtyOnHand + QtyOnOrder) >= LowLevel);"

        ' This runs after the delete, so QtyToOrder is only computed for rows that still need
        ' stock, and it tops the item up to HighLevel.
        sWhereString = sWhereString & "Update #AutomatedPOQuery " _
        & "Set QtyToOrder = (HighLevel - QtyOnHand - QtyOnOrder);"

        sWhereString = sWhereString & "Update #AutomatedPOQuery " _
        & "Set CostToOrder = QtyToOrder * PartCost;"

        sWhereString = sWhereString & "Select * From #AutomatedPOQuery "

        ' FirstCode and LastCode are used as given here, with no defaults; the location sort
        ' filters and orders by location, and every other sort uses the vendor code.
        sSortOrder = SortOrder
        Select Case sSortOrder
            Case sortLocationCode
                sWhereString = sWhereString & " WHERE LocationCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                sWhereString = sWhereString & " Order By LocationCode, VendorCode, PartCode;"
            Case Else
                sWhereString = sWhereString & " WHERE VendorCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                sWhereString = sWhereString & " Order By VendorCode, LocationCode, PartCode;"
        End Select

        ' Both temporary tables are dropped at the end because SELECT INTO fails when the table
        ' name already exists, so the next run on the same connection needs them gone.
        sWhereString = sWhereString & "Drop Table #AutomatedPOQuery;"
        sWhereString = sWhereString & "Drop Table #OnOrderQuery;"
        SQLCommand = sWhereString
    End Sub

    ''' <summary>
    ''' Builds the receipt list query, with one row per received detail line. PODetailTable is
    ''' joined on both PODetailID and POHeaderID, so the detail line must belong to the same order
    ''' as the receipt header. EmployeeMasterTable is joined three times under different aliases to
    ''' return the QC, assistant and manager codes, and as those are INNER JOINs, a receipt without
    ''' all three matching employees is left out.
    ''' </summary>
    Private Sub ReceivePOSQLCommands()
        Dim sWhereString As String
        Dim sSortOrder As String
        Dim SpacingString As String = Space(0)

        sWhereString = SpacingString

        sWhereString = "SELECT " _
         & "ReceivePOHeaderTable.ReceivePOHeaderID, " _
         & "ReceivePOHeaderTable.SystemID, " _
         & "SystemControlTable.SystemCode, " _
         & "ReceivePOHeaderTable.POHeaderID, " _
         & "ReceivePOHeaderTable.UserName, " _
         & "ReceivePOHeaderTable.Status, " _
         & "ReceivePOHeaderTable.ReceiptDate, " _
         & "ReceivePOHeaderTable.ShippingNumber, " _
         & "EmployeeMasterTable.EmployeeCode AS QC_Manager, " _
         & "EmployeeMasterTable_1.EmployeeCode AS AssistantManager, " _
         & "EmployeeMasterTable_2.EmployeeCode AS Manager, " _
         & "ReceivePOHeaderTable.Note, " _
         & "ReceivePOHeaderTable.RecTotalPartCost, " _
         & "ReceivePOHeaderTable.RecTotalSalesTax, " _
         & "ReceivePOHeaderTable.RecTotalFreight, " _
         & "POHeaderTable.PONumber, " _
         & "LocationCodeTable.LocationCode, " _
         & "VendorCodeTable.VendorCode, " _
         & "ReceivePODetailTable.ReceivePODetailID, " _
         & "ReceivePODetailTable.PODetailID, " _
         & "ReceivePODetailTable.RecQuantity, " _
         & "ReceivePODetailTable.QtyBackOrdered, " _
         & "ReceivePODetailTable.RecPartCost, " _
         & "ReceivePODetailTable.RecSalesTax, " _
         & "ReceivePODetailTable.RecFreight, " _
         & "ReceivePODetailTable.RecTaxable, " _
         & "PartCodeTable.PartCode, " _
         & "PartCodeTable.Description " _
        & "FROM ReceivePOHeaderTable " _
        & "INNER JOIN ReceivePODetailTable ON ReceivePOHeaderTable.ReceivePOHeaderID = ReceivePODetailTable.ReceivePOHeaderID " _
        & "INNER JOIN SystemControlTable ON ReceivePOHeaderTable.SystemID = SystemControlTable.SystemID " _
        & "INNER JOIN POHeaderTable ON ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID " _
        & "INNER JOIN PODetailTable ON ReceivePODetailTable.PODetailID = PODetailTable.PODetailID AND POHeaderTable.POHeaderID = PODetailTable.POHeaderID " _
        & "INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID " _
        & "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " _
        & "INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID " _
        & "INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID " _
        & "INNER JOIN EmployeeMasterTable ON ReceivePOHeaderTable.QC_ID = EmployeeMasterTable.EmployeeID " _
        & "INNER JOIN EmployeeMasterTable EmployeeMasterTable_1 ON ReceivePOHeaderTable.AssistantID = EmployeeMasterTable_1.EmployeeID " _
        & "INNER JOIN EmployeeMasterTable EmployeeMasterTable_2 ON ReceivePOHeaderTable.ManagerID = EmployeeMasterTable_2.EmployeeID "

        sWhereString = sWhereString & " WHERE " _
        & "(SystemControlTable.SystemCode Between '" & SqlText(FirstCompany) & "' AND '" & SqlText(LastCompany) & "') "

        ' Here both NO FILTER and an empty Filter skip the status test.
        If Filter <> "NO FILTER" And Filter <> Space(0) Then
            sWhereString = sWhereString & " AND " _
            & "(ReceivePOHeaderTable.Status = '" & SqlText(Filter) & "') "
        End If

        sSortOrder = SortOrder
        Select Case sSortOrder
            Case sortReceivePOHeaderID

                ' Receipt numbers are embedded unquoted, so blank or non-numeric bounds fall back
                ' to 0 and 999999999 and are written back to the shared properties.
                If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then
                    FirstCode = "0"
                End If
                If LastCode = Space(0) Or Not IsNumeric(LastCode) Then
                    LastCode = "999999999"
                End If

                sWhereString = sWhereString & " AND " _
                       & "ReceivePOHeaderTable.ReceivePOHeaderID Between " & FirstCode & " and " & LastCode & " "
                sWhereString = sWhereString & " Order By ReceivePOHeaderTable.ReceivePOHeaderID"
            Case sortPONumber
                ' PO numbers are compared as text, so a range of "100" to "200" also matches
                ' "1500"; blank bounds become "0" and a run of Z characters.
                If FirstCode = Space(0) Then
                    FirstCode = "0"
                End If
                If LastCode = Space(0) Then
                    LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                End If
                sWhereString = sWhereString & " AND " _
                    & "POHeaderTable.PONumber Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                sWhereString = sWhereString & " Order By POHeaderTable.PONumber"

            Case sortLocationCode
                If LastCode = Space(0) Then
                    LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                End If
                sWhereString = sWhereString & " AND " _
                    & "LocationCodeTable.LocationCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                ' Ordering by receipt number after the location keeps each receipt's lines
                ' together.
                sWhereString = sWhereString & " Order By LocationCodeTable.LocationCode, ReceivePOHeaderTable.ReceivePOHeaderID"
            Case sortVendorCode
                If LastCode = Space(0) Then
                    LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                End If
                sWhereString = sWhereString & " AND " _
                    & "VendorCodeTable.VendorCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                ' Ordering by receipt number after the vendor keeps each receipt's lines together.
                sWhereString = sWhereString & " Order By VendorCodeTable.VendorCode, ReceivePOHeaderTable.ReceivePOHeaderID"
        End Select

        SQLCommand = sWhereString
    End Sub

    ''' <summary>
    ''' FormatSections reads this value; it starts False, so the section stays hidden unless the
    ''' caller sets it to True before the report is formatted.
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
