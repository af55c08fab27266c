' Builds the settings for four Crystal Reports purchasing reports: printed purchase orders, the
' purchase order report, the low stock report and the inventory receipt list. The constructor
' registers the report types and sort options in the inherited collections. Three handlers respond
' to events raised by clsStandardReport. GetReport picks the .rpt file and title. GetSQLCommand
' builds the query text into SQLCommand. FormatSections hides sections of crReport. All three
' branch on the inherited TypeReport, SortOrder and Filter values, and the SQL builders may also
' write default range values back into FirstCode and LastCode.
Imports CRAXDRT

''' <summary>
''' Every branch in this class reads only inherited properties (TypeReport, SortOrder, Filter,
''' FirstCode, LastCode, FirstDate, LastDate, SystemID) and fills ReportName, ReportTitle and
''' SQLCommand, so these values must be set before the base class raises its events.
''' </summary>
Public Class clsPurchaseOrderRpts
    Inherits clsStandardReport

    'class-level declarations for report control info
    'report type defaults to print purchase orders
    Public Const typePrintPurchaseOrder As String = "PRINT PURCHASE ORDERS"
    ''' <summary>
    ''' The report type text is stored in colTypeReport and compared verbatim in every Select Case
    ''' below, so changing one of these strings changes both the list entry and the branch it
    ''' selects.
    ''' </summary>
    Public Const typePurchaseOrderReport As String = "PURCHASE ORDER REPORT"
    Public Const typeLowStockReport As String = "LOW STOCK REPORT"
    Public Const typeReceiptList As String = "PRINT INVENTORY RECEIPT REPORT"
    'sort order options for purchase order reports
    Public Const sortReceivePOHeaderID As String = "RECEIPT #"
    ''' <summary>
    ''' "TRANSACTION #" ranges and orders by POHeaderID, while "RECEIPT #" ranges and orders by
    ''' ReceivePOHeaderID; each builder below only handles the sort values listed in its own Select
    ''' Case.
    ''' </summary>
    Public Const sortPOHeaderID As String = "TRANSACTION #"
    Public Const sortPONumber As String = "PO NUMBER"
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortPartCode As String = "PART CODE"

    'class-level declarations for report format info
    Private bIncludeDescription As Boolean = False

    ''' <summary>
    ''' Registers the four report types and five sort options, then sets the defaults the handlers
    ''' fall back on: printed purchase orders, sorted by transaction number, against POHeaderTable.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'add the available report types and sort orders
        With Me.colTypeReport
            ' The Add order is the order in which the types appear in colTypeReport.
            .Add(typePrintPurchaseOrder)
            .Add(typeReceiptList)
            .Add(typeLowStockReport)
            .Add(typePurchaseOrderReport)
        End With
        'initial report type is print purchase orders
        Me.TypeReport = typePrintPurchaseOrder
        'add sort orders for report type
        With Me.colSortOrders
            ' ToUpper leaves this value unchanged because the constant is already upper case, so
            ' it still equals the Case labels that test sortPOHeaderID.
            .Add(sortPOHeaderID.ToUpper)
            .Add(sortReceivePOHeaderID)
            .Add(sortVendorCode)
            .Add(sortLocationCode)
            .Add(sortPartCode)
        End With
        'sort order defaults to transaction number
        Me.SortOrder = sortPOHeaderID.ToUpper
        'table name
        Me.TableName = "POHeaderTable"

    End Sub

    ''' <summary>
    ''' Chooses the .rpt file and title from the report type, then the sort order, then the filter;
    ''' a combination with no matching Case leaves ReportName and ReportTitle as they were before
    ''' the event.
    ''' </summary>
    Private Sub clsPurchaseOrderRpts_GetReport() Handles MyBase.GetReport

        Dim strFilter As String
        Dim strSortOrder As String
        Dim strTypeReport As String
        Dim strStockSortOrder As String

        Select Case Me.TypeReport
            ' Only the "RECEIPT #" sort has a report file for the receipt list; any other sort
            ' order sets neither the name nor the title here.
            Case typeReceiptList
                'build the report name from report type and sort order
                strSortOrder = Me.SortOrder
                Select Case strSortOrder
                    Case sortReceivePOHeaderID
                        'select the report
                        Me.ReportName = "FW000318.rpt"
                        'title report according to filter
                        strFilter = Me.Filter
                        ' The receipt filter recognises OPEN, POSTED and "NO FILTER"; there is no
                        ' Case Else, so any other filter keeps the previous title.
                        Select Case strFilter
                            Case "OPEN"
                                Me.ReportTitle = "OPEN INVENTORY RECEIPT REPORT BY RECEIPT #"
                            Case "POSTED"
                                Me.ReportTitle = "POSTED INVENTORY RECEIPT REPORT BY RECEIPT #"
                            Case "NO FILTER"
                                Me.ReportTitle = "INVENTORY RECEIPT REPORT BY RECEIPT #"
                        End Select
                End Select

            ' Printed purchase orders use one file and one title whatever the sort order or
            ' filter.
            Case typePrintPurchaseOrder
                Me.ReportName = "FW000109.rpt"
                Me.ReportTitle = "OPEN PURCHASE ORDER"

            Case typePurchaseOrderReport
                ' The sort order is upper-cased before matching, so a lower-case value such as "po
                ' number" still reaches the upper-case Case labels.
                strTypeReport = Me.SortOrder.ToUpper
                Select Case strTypeReport
                    Case sortPOHeaderID
                        Me.ReportName = "FW000110.rpt"
                        'title report according to filter
                        strFilter = Me.Filter
                        ' OPEN, ISSUED and CLOSED are the purchase order statuses that name the
                        ' title; any other filter, including "NO FILTER", falls to the unqualified
                        ' title.
                        Select Case strFilter
                            Case "OPEN"
                                Me.ReportTitle = "OPEN PURCHASE ORDER REPORT BY TRANSACTION #"
                            Case "ISSUED"
                                Me.ReportTitle = "ISSUED PURCHASE ORDER REPORT BY TRANSACTION #"
                            Case "CLOSED"
                                Me.ReportTitle = "CLOSED PURCHASE ORDER REPORT BY TRANSACTION #"
                            Case Else
                                Me.ReportTitle = "PURCHASE ORDER REPORT BY TRANSACTION #"
                        End Select
                    ' Sorting by PO number uses its own report file, FW000317.rpt, with the same
                    ' filter-to-title pattern as the transaction # branch.
                    Case sortPONumber
                        'if sort by PO number
                        'select the report
                        Me.ReportName = "FW000317.rpt"
                        'title report according to filter
                        strFilter = Me.Filter
                        Select Case strFilter
                            Case "OPEN"
                                Me.ReportTitle = "OPEN PURCHASE ORDER REPORT BY PO NUMBER"
                            Case "ISSUED"
                                Me.ReportTitle = "ISSUED PURCHASE ORDER REPORT BY PO NUMBER"
                            Case "CLOSED"
                                Me.ReportTitle = "CLOSED PURCHASE ORDER REPORT BY PO NUMBER"
                            Case Else
                                Me.ReportTitle = "PURCHASE ORDER REPORT BY PO NUMBER"
                        End Select
                    Case sortLocationCode
                        Me.ReportName = "FW000111.rpt"
                        'title report according to filter
                        strFilter = Me.Filter
                        Select Case strFilter
                            Case "OPEN"
                                Me.ReportTitle = "OPEN PURCHASE ORDER REPORT BY LOCATION"
                            Case "ISSUED"
                                Me.ReportTitle = "ISSUED PURCHASE ORDER REPORT BY LOCATION"
                            Case "CLOSED"
                                Me.ReportTitle = "CLOSED PURCHASE ORDER REPORT BY LOCATION"
                            Case Else
                                Me.ReportTitle = "PURCHASE ORDER REPORT BY LOCATION"
                        End Select
                    Case sortVendorCode
                        Me.ReportName = "FW000112.rpt"
                        'title report according to filter
                        strFilter = Me.Filter
                        Select Case strFilter
                            Case "OPEN"
                                Me.ReportTitle = "OPEN PURCHASE ORDER REPORT BY VENDOR"
                            Case "ISSUED"
                                Me.ReportTitle = "ISSUED PURCHASE ORDER REPORT BY VENDOR"
                            Case "CLOSED"
                                Me.ReportTitle = "CLOSED PURCHASE ORDER REPORT BY VENDOR"
                            Case Else
                                Me.ReportTitle = "PURCHASE ORDER REPORT BY VENDOR"
                        End Select
                End Select

            ' The low stock report only has files for location and vendor sorts; other sort orders
            ' leave the name and title unchanged.
            Case typeLowStockReport
                strStockSortOrder = Me.SortOrder
                Select Case strStockSortOrder
                    Case sortLocationCode
                        Me.ReportName = "FW000113.rpt"
                        Me.ReportTitle = "LOW STOCK REPORT BY LOCATION CODE"
                    Case sortVendorCode
                        Me.ReportName = "FW000114.rpt"
                        Me.ReportTitle = "LOW STOCK REPORT BY VENDOR CODE"
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Routes the event to the SQL builder for the current report type; each builder assigns
    ''' SQLCommand itself, and an unknown type leaves SQLCommand as it was.
    ''' </summary>
    Private Sub clsPurchaseOrderRpts_GetSQLCommand() Handles MyBase.GetSQLCommand

        'set the command
        Dim strTypeReport As String

        'switch on the report type to determine the SQL statement to use
        strTypeReport = Me.TypeReport
        Select Case strTypeReport
            Case typeReceiptList
                ReceivePOSQLCommands()
            ' Printing purchase orders and the purchase order report share one builder, whose
            ' inner Select Case on TypeReport accepts both types.
            Case typePrintPurchaseOrder
                'call the routine to build the SQL statement
                Me.POReportSQLCommands()
            Case typePurchaseOrderReport
                'call the routine to build the SQL statement
                Me.POReportSQLCommands()
            Case typeLowStockReport
                LowStockReportSQLCommands()
        End Select

    End Sub

    ''' <summary>
    ''' Hides report sections when IncludeDescription is False; the section indexes refer to the
    ''' layout of whichever .rpt file GetReport selected, so they must be changed together with
    ''' those files.
    ''' </summary>
    Private Sub clsPurchaseOrderRpts_FormatSections() Handles MyBase.FormatSections

        Dim Section5 As CRAXDRT.Section
        Dim Section6 As CRAXDRT.Section
        Dim strSortOrder As String
        Dim strTypeReport As String

        strTypeReport = Me.TypeReport
        Select Case strTypeReport
            Case typeLowStockReport
                ' IncludeDescription starts False, so the section stays hidden unless the caller
                ' sets the property to True before formatting.
                If Me.IncludeDescription = False Then
                    'Section6 is the part code description in details
                    Section6 = Me.crReport.Sections(6)
                    Section6.Suppress = True
                End If
            ' For the receipt list, the "RECEIPT #" sort does not match the first Case below, so
            ' it takes Case Else and hides section 6.
            Case typePurchaseOrderReport, _
                 typeReceiptList
                If Me.IncludeDescription = False Then
                    'by transaction # or PONumber
                    strSortOrder = Me.SortOrder
                    Select Case strSortOrder

                        ' Transaction # and PO number layouts hide section 5 instead of section 6.
                        Case sortPOHeaderID, sortPONumber
                            'Section5 is the group header level 1 for PO Header ID
                            Section5 = Me.crReport.Sections(5)
                            Section5.Suppress = True
                        Case Else
                            'Section6 is the part code description in details
                            Section6 = Me.crReport.Sections(6)
                            Section6.Suppress = True
                    End Select

                End If
        End Select

    End Sub

    ReadOnly Property GetLowStockSQL() As String
        Get
            GetLowStockSQL = GetLowStockSQL
        End Get
    End Property

    ''' <summary>
    ''' Read by FormatSections to decide whether description sections are suppressed; setting it has
    ''' no effect on the SQL.
    ''' </summary>
    Public Property IncludeDescription() As Boolean
        Get
            IncludeDescription = bIncludeDescription
        End Get
        Set(ByVal Value As Boolean)
            bIncludeDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds one SELECT over purchase order headers and their detail lines, joined to system,
    ''' vendor, location, inventory, part and terms rows. It then adds the system, status, date and
    ''' code-range conditions and an ORDER BY chosen by SortOrder, and stores the text in
    ''' SQLCommand.
    ''' </summary>
    Private Sub POReportSQLCommands()

        'build the SQL command
        Dim strCommand As String = Space(0)
        ' Because every join below is INNER, a header without detail lines, or a vendor without a
        ' terms row, drops out. POTotal adds part cost, freight and tax per header, for example
        ' 100 + 10 + 8.25 = 118.25. ItemTotal multiplies cost by quantity per line, for example
        ' 2.5 × 4 = 10.
        Dim strSort As String

        'build preliminary sql statement
        strCommand = "SELECT SystemControlTable.SystemID, SystemControlTable.SystemCode, " & _
                     "SystemControlTable.CompanyName AS SystemName, " & _
                     "SystemControlTable.Address1 AS SystemAddress1, SystemControlTable.Address2 AS SystemAddress2, SystemControlTable.Address3 AS SystemAddress3, SystemControlTable.PhoneNumber AS SystemPhone, " & _
                     "POHeaderTable.POHeaderID, POHeaderTable.UserName, POHeaderTable.PODate, POHeaderTable.PONumber, " & _
                     "POHeaderTable.VendorID, POHeaderTable.Contact, POHeaderTable.Status, " & _
                     "POHeaderTable.Note, " & _
                     "POHeaderTable.POPartCost, POHeaderTable.POFreight, POHeaderTable.POSalesTax, " & _
                     "POHeaderTable.POPartCost + POHeaderTable.POFreight + POHeaderTable.POSalesTax AS  POTotal, " & _
                     "VendorCodeTable.VendorCode, VendorCodeTable.VendorNumber, VendorCodeTable.VendorPO, VendorCodeTable.VendorName, " & _
                     "VendorCodeTable.Address1, VendorCodeTable.Address2, " & _
                     "VendorCodeTable.City, VendorCodeTable.State, VendorCodeTable.PostalCode, VendorCodeTable.Country, " & _
                     "VendorCodeTable.TermsID, " & _
                     "VendorCodeTable.Phone, VendorCodeTable.Fax, " & _
                     "PODetailTable.PODetailID, PODetailTable.POHeaderID AS DetailHeaderID, PODetailTable.ItemStatus, " & _
                     "PODetailTable.InventoryID, PODetailTable.Comment, " & _
                     "PODetailTable.Quantity, PODetailTable.PartCost, PODetailTable.SalesTax, " & _
                     "(PODetailTable.PartCost * PODetailTable.Quantity) as ItemTotal, " & _
                     "PODetailTable.QtyReceived, PODetailTable.Taxable, " & _
                     "LocationCodeTable.LocationCode, LocationCodeTable.CompanyName, " & _
                     "LocationCodeTable.Address, LocationCodeTable.PhoneNumber, LocationCodeTable.FaxNumber, " & _
                     "PartCodeTable.PartCode, PartCodeTable.Description, LocationCodeTable.Inventory, " & _
                     "TermsCodeTable.TermsCode " & _
                     "FROM POHeaderTable INNER JOIN PODetailTable ON POHeaderTable.POHeaderID = PODetailTable.POHeaderID " & _
                     "INNER JOIN SystemControlTable ON POHeaderTable.SystemID = SystemControlTable.SystemID " & _
                     "INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID " & _
                     "INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID " & _
                     "INNER JOIN InventoryMasterTable ON  " & _
                          "PODetailTable.InventoryID = InventoryMasterTable.InventoryID " & _
                     "INNER JOIN PartCodeTable ON  " & _
                          "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                     "INNER JOIN TermsCodeTable ON VendorCodeTable.TermsID = TermsCodeTable.TermsID "


        'build where condition based on specified parameter
        strCommand = strCommand & " WHERE (POHeaderTable.SystemID = " & Me.SystemID & ") "

        'build where condition based on specified parameter
        If Me.Filter <> "NO FILTER" And Me.Filter <> Space(0) Then
            ' The status condition is skipped for "NO FILTER" and for an empty filter. Any other
            ' filter text becomes a status match, with single quotes doubled so the value stays
            ' inside the SQL literal.
            strCommand = strCommand & " AND (POHeaderTable.Status = '" & Replace(Me.Filter, "'", "''") & "') "
        End If

        ' This builder is only called for these two types, so this Case always matches; both types
        ' share the same range and sort rules.
        Select Case Me.TypeReport
            Case typePurchaseOrderReport, typePrintPurchaseOrder
                'build the sort order according to the sort option
                strSort = Me.SortOrder
                Select Case strSort
                    Case sortPOHeaderID
                        ' An empty or non-numeric FirstCode becomes "0" and LastCode becomes
                        ' "999999999", and these defaults are written back into the properties.
                        ' For example, FirstCode "abc" turns into 0. CDbl with invariant
                        ' formatting puts a dot as the decimal separator in the SQL, whatever the
                        ' current culture.
                        If Me.FirstCode = Space(0) Or Not IsNumeric(Me.FirstCode) Then _
                                                                                  Me.FirstCode = "0"
                        If Me.LastCode = Space(0) Or Not IsNumeric(Me.LastCode) Then _
                                                                                  Me.LastCode = "999999999"
                        'build condition based on date
                        strCommand = strCommand & " AND (POHeaderTable.PODate Between '" & Replace(CStr(Me.FirstDate), "'", "''") & "' and '" & Replace(CStr(Me.LastDate), "'", "''") & "') "
                        'build condition based on PO header id
                        strCommand = strCommand & " AND (POHeaderTable.POHeaderID Between " & CDbl(Me.FirstCode).ToString(Globalization.CultureInfo.InvariantCulture) & " and " & CDbl(Me.LastCode).ToString(Globalization.CultureInfo.InvariantCulture) & ") "
                        'ORDER BY clause
                        strCommand = strCommand & " Order By POHeaderTable.POHeaderID"

                    ' PO numbers are compared as text, so an empty FirstCode becomes "0" and an
                    ' empty LastCode becomes a run of Z characters, giving a wide text range; the
                    ' defaults are written back to the properties.
                    Case sortPONumber
                        If Me.FirstCode = Space(0) Then _
                                                   Me.FirstCode = "0"
                        If Me.LastCode = Space(0) Then _
                                                  Me.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                        'build condition based on date
                        strCommand = strCommand & " AND (POHeaderTable.PODate Between '" & Replace(CStr(Me.FirstDate), "'", "''") & "' and '" & Replace(CStr(Me.LastDate), "'", "''") & "') "
                        'build condition based on PO number
                        strCommand = strCommand & " AND (POHeaderTable.PONumber Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "') "
                        'ORDER BY clause
                        strCommand = strCommand & " Order By POHeaderTable.PONumber"
                    ' Only LastCode gets a default for location and vendor ranges; an empty
                    ' FirstCode stays as an empty string, which already sorts before every
                    ' non-empty code.
                    Case sortLocationCode
                        If Me.LastCode = Space(0) Then _
                                                  Me.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                        'build condition based on date
                        strCommand = strCommand & " AND (POHeaderTable.PODate Between '" & Replace(CStr(Me.FirstDate), "'", "''") & "' and '" & Replace(CStr(Me.LastDate), "'", "''") & "') "
                        'build condition based on Location Code
                        strCommand = strCommand & " AND (LocationCodeTable.LocationCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "') "
                        'ORDER BY clause
                        strCommand = strCommand & " Order By LocationCodeTable.LocationCode, POHeaderTable.POHeaderID"

                    ' Vendor sort orders by vendor code first, then by POHeaderID, so the detail
                    ' lines of each order stay together within a vendor.
                    Case sortVendorCode
                        If Me.LastCode = Space(0) Then _
                                                  Me.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                        'build condition based on date
                        strCommand = strCommand & " AND (POHeaderTable.PODate Between '" & Replace(CStr(Me.FirstDate), "'", "''") & "' and '" & Replace(CStr(Me.LastDate), "'", "''") & "') "
                        'build condition based on Vendor Code
                        strCommand = strCommand & " AND (VendorCodeTable.VendorCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "') "
                        'ORDER BY clause
                        strCommand = strCommand & " Order By VendorCodeTable.VendorCode, POHeaderTable.POHeaderID"
                End Select

        End Select

        ' Sort orders not handled above, such as "RECEIPT #" or "PART CODE", reach this point with
        ' no date range, no code range and no ORDER BY.
        Me.SQLCommand = strCommand

    End Sub

    ''' <summary>
    ''' Produces one semicolon-separated batch rather than a single query. It copies the low stock
    ''' inventory rows into a temporary table, works out the outstanding order quantity, removes
    ''' covered items, computes the quantity and cost to reorder, and returns the filtered, sorted
    ''' rows before dropping both temporary tables.
    ''' </summary>
    Private Sub LowStockReportSQLCommands()

        ' Only active items whose QtyOnHand is below a non-zero LowLevel for this SystemID enter
        ' #AutomatedPOQuery. The three zero Decimal(18,4) columns are placeholders that the later
        ' UPDATE statements fill in.
        Dim strCommand As String = Space(0)
        Dim strSort As String

        'Create a temp SQL table for the purchase order query
        strCommand = "SELECT InventoryMasterTable.InventoryID, " & _
                        "InventoryMasterTable.SystemID, " & _
                        "InventoryMasterTable.Active, " & _
                        "InventoryMasterTable.PartID, " & _
                        "PartCodeTable.PartCode, " & _
                        "PartCodeTable.Description, " & _
                        "InventoryMasterTable.LocationID, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "InventoryMasterTable.BinShelfID, " & _
                        "BinShelfCodeTable.BinShelfCode, " & _
                        "InventoryMasterTable.QtyOnHand, " & _
                        "InventoryMasterTable.PartCost, " & _
                        "InventoryMasterTable.LowLevel, " & _
                        "InventoryMasterTable.HighLevel, " & _
                        "Cast(0 as Decimal(18, 4)) AS QtyOnOrder, " & _
                        "Cast(0 as Decimal(18, 4)) AS QtyToOrder, " & _
                        "Cast(0 as Decimal(18, 4)) AS CostToOrder, " & _
                        "InventoryMasterTable.PrimaryVendorID, " & _
                        "VendorCodeTable.VendorCode, " & _
                        "VendorCodeTable.PartsTaxRate " & _
                        "INTO #AutomatedPOQuery " & _
                        "FROM InventoryMasterTable " & _
                        "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        "INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
                        "INNER JOIN VendorCodeTable ON InventoryMasterTable.PrimaryVendorID = VendorCodeTable.VendorID " & _
                        "INNER JOIN BinShelfCodeTable ON InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID " & _
                        "WHERE (InventoryMasterTable.Active = 1) " & _
                        " AND (InventoryMasterTable.QtyOnHand < InventoryMasterTable.LowLevel) " & _
                        " AND (InventoryMasterTable.LowLevel <> 0) " & _
                        " AND (InventoryMasterTable.SystemID = " & Me.SystemID & ") " & _
                        "ORDER BY LocationCode, VendorCode, PartCode;"


        'create a temp table for the open & issued POs for this system id
        'Qty on order is (Quantity - QtyReceived)
        strCommand = strCommand & "Select InventoryID, Sum(Quantity - QtyReceived) as QtyOnOrder " & _
                                    "INTO #OnOrderQuery " & _
                                    "FROM PODetailTable " & _
                                    "Where ItemStatus = 'OPEN' OR ItemStatus = 'ISSUED' " & _
                                    "GROUP BY InventoryID;"

        'fill in the QtyOnOrder column from the on order query
        strCommand = strCommand & "Update #AutomatedPOQuery " & _
                                    "Set #AutomatedPOQuery.QtyOnOrder = #OnOrderQuery.QtyOnOrder " & _
                                    "From #OnOrderQuery " & _
                               "INNER JOIN #AutomatedPOQuery " & _
                                       "ON #OnOrderQuery.InventoryID = #AutomatedPOQuery.InventoryID;"

        'delete all the records that have enough parts on hand and parts on order
        strCommand = strCommand & "Delete From #AutomatedPOQuery " & _
                                    "Where ((QtyOnHand + QtyOnOrder) >= LowLevel);"

        'update the detail table and fill in the QtyToOrder column
        strCommand = strCommand & "Update #AutomatedPOQuery Set QtyToOrder = (HighLevel - QtyOnHand - QtyOnOrder);"

        'update the detail table and fill in the CostToOrder column
        strCommand = strCommand & "Update #AutomatedPOQuery Set CostToOrder = QtyToOrder * PartCost;"

        'build the select statement for the final result
        strCommand = strCommand & "Select * From #AutomatedPOQuery "

        'build the sort order according to the sort option
        strSort = Me.SortOrder
        ' Neither FirstCode nor LastCode gets a default here, so the final range comes straight
        ' from the properties. An empty LastCode makes an empty string the upper bound.
        Select Case strSort
            ' Within the batch, the outstanding quantity is the sum of (Quantity − QtyReceived)
            ' over OPEN or ISSUED detail lines per inventory item. Items with no such lines keep
            ' QtyOnOrder at 0. A row is then deleted when QtyOnHand + QtyOnOrder ≥ LowLevel. For
            ' example, with LowLevel 10, HighLevel 25, OnHand 4 and OnOrder 3, the row stays,
            ' QtyToOrder is 25 − 4 − 3 = 18, and at PartCost 2.50 CostToOrder is 45.00.
            Case sortLocationCode
                strCommand = strCommand & " WHERE LocationCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                strCommand = strCommand & " Order By LocationCode, VendorCode, PartCode;"
            ' Every sort order other than location, including the default transaction #, filters
            ' and orders by vendor code first.
            Case Else
                strCommand = strCommand & " WHERE VendorCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                strCommand = strCommand & " Order By VendorCode, LocationCode, PartCode;"
        End Select

        ' The temporary tables are dropped at the end of the batch, after the final SELECT has
        ' produced its rows. Without the drops, a second run on the same connection would fail
        ' when SELECT INTO tries to create tables that already exist.
        strCommand = strCommand & "Drop Table #AutomatedPOQuery;"
        strCommand = strCommand & "Drop Table #OnOrderQuery;"

        Me.SQLCommand = strCommand

    End Sub

    ''' <summary>
    ''' Builds the inventory receipt query: receipt headers and detail lines joined to their
    ''' invoice, purchase order, part, location, vendor and three employee roles. It then adds
    ''' system, status, date and range conditions by sort order and stores the text in SQLCommand.
    ''' </summary>
    Private Sub ReceivePOSQLCommands()

        'build the SQL command
        Dim strCommand As String = Space(0)
        ' Because every join below is INNER, a receipt appears only when it has an invoice header
        ' row and when its QC, assistant and manager IDs each match an employee.
        ' EmployeeMasterTable is joined three times under different aliases, one for each role.
        Dim strSort As String

        strCommand = "SELECT ReceivePOHeaderTable.ReceivePOHeaderID, ReceivePOHeaderTable.SystemID, " & _
                            "ReceivePOHeaderTable.POHeaderID, ReceivePOHeaderTable.UserName, " & _
                            "ReceivePOHeaderTable.Status, ReceivePOHeaderTable.ReceiptDate, " & _
                            "ReceivePOHeaderTable.ShippingNumber, " & _
                            "EmployeeMasterTable.EmployeeCode AS QC_Manager, " & _
                            "EmployeeMasterTable_1.EmployeeCode AS AssistantManager, " & _
                            "EmployeeMasterTable_2.EmployeeCode AS Manager, " & _
                            "ReceivePOHeaderTable.Note, " & _
                            "ReceivePOHeaderTable.RecTotalPartCost, " & _
                            "ReceivePOHeaderTable.RecTotalSalesTax, " & _
                            "ReceivePOHeaderTable.RecTotalFreight, " & _
                            "POHeaderTable.PONumber, " & _
                            "LocationCodeTable.LocationCode, " & _
                            "VendorCodeTable.VendorCode, " & _
                            "ReceivePODetailTable.ReceivePODetailID, ReceivePODetailTable.PODetailID, " & _
                            "ReceivePODetailTable.RecQuantity, ReceivePODetailTable.QtyBackOrdered, " & _
                            "ReceivePODetailTable.RecPartCost, ReceivePODetailTable.RecSalesTax, " & _
                            "ReceivePODetailTable.RecFreight, ReceivePODetailTable.RecTaxable, " & _
                            "PartCodeTable.PartCode, PartCodeTable.Description, " & _
                            "InvoiceHeaderTable.VendorInvoiceNumber " & _
                            "FROM ReceivePOHeaderTable " & _
                            "INNER JOIN ReceivePODetailTable ON ReceivePOHeaderTable.ReceivePOHeaderID = ReceivePODetailTable.ReceivePOHeaderID " & _
                            "INNER JOIN InvoiceHeaderTable ON ReceivePOHeaderTable.ReceivePOHeaderID = InvoiceHeaderTable.ReceivePOHeaderID  " & _
                            "INNER JOIN POHeaderTable ON ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID " & _
                            "INNER JOIN PODetailTable ON ReceivePODetailTable.PODetailID = PODetailTable.PODetailID AND POHeaderTable.POHeaderID = PODetailTable.POHeaderID " & _
                            "INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID " & _
                            "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                            "INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID " & _
                            "INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID " & _
                            "INNER JOIN EmployeeMasterTable ON ReceivePOHeaderTable.QC_ID = EmployeeMasterTable.EmployeeID " & _
                            "INNER JOIN EmployeeMasterTable EmployeeMasterTable_1 ON ReceivePOHeaderTable.AssistantID = EmployeeMasterTable_1.EmployeeID " & _
                            "INNER JOIN EmployeeMasterTable EmployeeMasterTable_2 ON ReceivePOHeaderTable.ManagerID = EmployeeMasterTable_2.EmployeeID "

        'build where condition based on specified parameter
        strCommand = strCommand & " WHERE (ReceivePOHeaderTable.SystemID = " & Me.SystemID & ") "

        'build where condition based on specified parameter
        If Me.Filter <> "NO FILTER" And Me.Filter <> Space(0) Then
            ' As with purchase orders, "NO FILTER" and an empty filter add no status condition.
            ' Here the filter is matched against the receipt status, for example OPEN or POSTED.
            strCommand = strCommand & " AND (ReceivePOHeaderTable.Status = '" & Replace(Me.Filter, "'", "''") & "') "
        End If


        'build the sort order according to the sort option
        strSort = Me.SortOrder
        ' "TRANSACTION #" (the class default) and "PART CODE" have no Case here, so they produce a
        ' query with no date range, no code range and no ORDER BY.
        Select Case strSort
            Case sortReceivePOHeaderID
                ' Receipt numbers follow the numeric pattern: an empty or non-numeric code is
                ' replaced by 0 or 999999999 and written back, and the bounds are emitted with
                ' invariant formatting.
                If Me.FirstCode = Space(0) Or Not IsNumeric(Me.FirstCode) Then _
                                                                          Me.FirstCode = "0"
                If Me.LastCode = Space(0) Or Not IsNumeric(Me.LastCode) Then _
                                                                          Me.LastCode = "999999999"
                'build condition based on date
                strCommand = strCommand & " AND (ReceivePOHeaderTable.ReceiptDate Between '" & Replace(CStr(Me.FirstDate), "'", "''") & "' and '" & Replace(CStr(Me.LastDate), "'", "''") & "') "
                'build condition based on receipt header id
                strCommand = strCommand & " AND (ReceivePOHeaderTable.ReceivePOHeaderID Between " & CDbl(Me.FirstCode).ToString(Globalization.CultureInfo.InvariantCulture) & " and " & CDbl(Me.LastCode).ToString(Globalization.CultureInfo.InvariantCulture) & ") "
                'ORDER BY clause
                strCommand = strCommand & " Order By ReceivePOHeaderTable.ReceivePOHeaderID"

            ' For receipts, the PO number range is applied to the joined purchase order header,
            ' and the date range uses ReceiptDate rather than PODate.
            Case sortPONumber
                If Me.FirstCode = Space(0) Then _
                                           Me.FirstCode = "0"
                If Me.LastCode = Space(0) Then _
                                          Me.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                'build condition based on date
                strCommand = strCommand & " AND (ReceivePOHeaderTable.ReceiptDate Between '" & Replace(CStr(Me.FirstDate), "'", "''") & "' and '" & Replace(CStr(Me.LastDate), "'", "''") & "') "
                'build condition based on PO number
                strCommand = strCommand & " AND (POHeaderTable.PONumber Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "') "
                'ORDER BY clause
                strCommand = strCommand & " Order By POHeaderTable.PONumber"
            ' The location and vendor branches default only LastCode and break ties by
            ' ReceivePOHeaderID, so the lines of each receipt stay grouped.
            Case sortLocationCode
                If Me.LastCode = Space(0) Then _
                                          Me.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                'build condition based on date
                strCommand = strCommand & " AND (ReceivePOHeaderTable.ReceiptDate Between '" & Replace(CStr(Me.FirstDate), "'", "''") & "' and '" & Replace(CStr(Me.LastDate), "'", "''") & "') "
                'build condition based on Location Code
                strCommand = strCommand & " AND (LocationCodeTable.LocationCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "') "
                'ORDER BY clause
                strCommand = strCommand & " Order By LocationCodeTable.LocationCode, ReceivePOHeaderTable.ReceivePOHeaderID"

            Case sortVendorCode
                If Me.LastCode = Space(0) Then _
                                          Me.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
                'build condition based on date
                strCommand = strCommand & " AND (ReceivePOHeaderTable.ReceiptDate Between '" & Replace(CStr(Me.FirstDate), "'", "''") & "' and '" & Replace(CStr(Me.LastDate), "'", "''") & "') "
                'build condition based on Vendor Code
                strCommand = strCommand & " AND (VendorCodeTable.VendorCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "') "
                'ORDER BY clause
                strCommand = strCommand & " Order By VendorCodeTable.VendorCode, ReceivePOHeaderTable.ReceivePOHeaderID"
        End Select

        ' SQLCommand holds the finished statement; FirstCode and LastCode may now hold the
        ' defaults substituted above.
        Me.SQLCommand = strCommand

    End Sub

End Class
