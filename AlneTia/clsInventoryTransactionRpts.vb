' Builds eight inventory-related Crystal reports on top of clsStandardReport by answering its
' GetReport, GetSQLCommand and FormatSections events. The constructor registers the report type
' names and sort names in the base class lists and chooses defaults. After that, the current
' TypeReport drives three parallel Select Case blocks: one picks the .rpt file and title, one
' calls the private builder that writes the SQL text, and one hides a description section when
' IncludeDescription is False. Each builder reads the inherited company, date and code ranges and
' writes SQLCommand and ReportFilterText. Adding a report type means adding a constant, a
' constructor entry and a case in each of the three handlers.
Option Strict Off
Option Explicit On

''' <summary>
''' Most state lives in inherited members; the only field of its own is the description flag, and
''' every query is rebuilt from the current range properties each time GetSQLCommand is handled.
''' </summary>
Public Class clsInventoryTransactionRpts
       Inherits clsStandardReport
	
	''' <summary>
	''' Report type names. Each one is added to colTypeReport and is also the exact value matched by
	''' the Select Case blocks, so the text must stay identical everywhere it is compared. These are
	''' not the Source values used in the SQL; those are separate literals inside each builder.
	''' </summary>
	Public Const typeAdjustmentList As String = "ADJUSTMENT TRANSACTION LIST"
	Public Const typeFluidTicketList As String = "FLUID TICKET TRANSACTION LIST"
	Public Const typePurchaseOrderList As String = "PURCHASE ORDER TRANSACTION LIST"
	Public Const typeRepairOrderTransactionList As String = "REPAIR ORDER TRANSACTION LIST"
	Public Const typeReturnTransactionList As String = "RETURN TRANSACTION LIST"
	Public Const typeSuppliesTransactionList As String = "SUPPLIES TRANSACTION LIST"
	Public Const typeTransferTransactionList As String = "TRANSFER TRANSACTION LIST"
	Public Const typeVendorPurchaseReport As String = "VENDOR PURCHASE REPORT"
	''' <summary>
	''' Sort order names offered through colSortOrders; the constructor makes VENDOR CODE the
	''' default.
	''' </summary>
	Public Const sortVendorCode As String = "VENDOR CODE"
	Public Const sortLocationCode As String = "LOCATION CODE"
	Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
	Public Const sortPartCode As String = "PART CODE"
	
	''' <summary>
	''' Backs IncludeDescription. It is False by default, so the description section is suppressed
	''' unless a caller sets the property to True first.
	''' </summary>
	Private bIncludeDescription As Boolean = False
	
	''' <summary>
	''' Maps the current TypeReport to a report file and a title. A TypeReport outside the eight
	''' constants matches no case and leaves ReportName and ReportTitle unchanged. The vendor
	''' purchase title reuses the type constant, so renaming that constant also changes the printed
	''' title.
	''' </summary>
	Private Sub clsPurchaseOrderRpts_GetReport() Handles MyBase.GetReport
		Select Case TypeReport
			Case typeAdjustmentList
				ReportName = "FWC00302.rpt"
				ReportTitle = "ADJUSTMENT TRANSACTION REPORT"
			Case typeFluidTicketList
				ReportName = "FWC00312.rpt"
				ReportTitle = "FLUID TICKET TRANSACTION REPORT"
			Case typePurchaseOrderList
				ReportName = "FWC00303.rpt"
				ReportTitle = "PO TRANSACTION REPORT"
			Case typeRepairOrderTransactionList
				ReportName = "FWC00307.rpt"
				ReportTitle = "REPAIR ORDER TRANSACTION REPORT"
			Case typeReturnTransactionList
				ReportName = "FWC00304.rpt"
				ReportTitle = "RETURN TRANSACTION REPORT"
			Case typeSuppliesTransactionList
				ReportName = "FWC00305.rpt"
				ReportTitle = "SUPPLIES TRANSACTION REPORT"
			Case typeTransferTransactionList
				ReportName = "FWC00306.rpt"
				ReportTitle = "TRANSFER TRANSACTION REPORT"
               Case typeVendorPurchaseReport
                   ReportName = "FWC00300.rpt"
                   ReportTitle = typeVendorPurchaseReport

           End Select
       End Sub
	
	''' <summary>
	''' Dispatches to the builder for the current TypeReport. Each builder sets SQLCommand and
	''' ReportFilterText itself, so nothing is returned here, and an unrecognised type leaves
	''' SQLCommand as it was.
	''' </summary>
	Private Sub clsPurchaseOrderRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
		'------------------------------------------------------------------
		'The following is the required variable to store the SQLCommand
		'before execution or during cleanup.
		'
		Dim SpaceString As String = Space(0)
		
		Select Case TypeReport
			Case typeAdjustmentList
				Call AdjustmentTransactionSQL()
			Case typeFluidTicketList
				Call FluidTicketTransactionSQL()
			Case typePurchaseOrderList
				Call PurchaseTransactionSQL()
			Case typeRepairOrderTransactionList
				Call RepairOrderTransactionSQL()
			Case typeReturnTransactionList
				Call ReturnTransactionSQL()
			Case typeSuppliesTransactionList
				Call SuppliesTransactionSQL()
			Case typeTransferTransactionList
				Call TransferTransactionSQL()
               Case typeVendorPurchaseReport
                   Call VendorPurchaseSQL()
           End Select
       End Sub
	
	''' <summary>
	''' Fills the inherited choice lists and sets the defaults the base class starts from.
	''' </summary>
	Public Sub New()
		MyBase.New()
		With colTypeReport
			.Add(typeAdjustmentList)
			.Add(typeFluidTicketList)
			.Add(typePurchaseOrderList)
			.Add(typeRepairOrderTransactionList)
			.Add(typeReturnTransactionList)
			.Add(typeSuppliesTransactionList)
			.Add(typeTransferTransactionList)
               .Add(typeVendorPurchaseReport)
           End With
           ' Sorting reorders the list alphabetically, so display order is not the Add order; for
           ' example, VENDOR PURCHASE REPORT ends up last. The default ADJUSTMENT TRANSACTION LIST
           ' also sorts first.
           colTypeReport.Sort()
		TypeReport = typeAdjustmentList
		
		With colSortOrders
			.Add(sortVendorCode)
			.Add(sortLocationCode)
			.Add(sortEmployeeCode)
               .Add(sortPartCode)

           End With
           colSortOrders.Sort()
		' After sorting, the list reads EMPLOYEE CODE, LOCATION CODE, PART CODE, VENDOR CODE; the
		' default is the last entry.
		SortOrder = sortVendorCode.ToUpper()
		TableName = "InventoryTransactionTable"
	End Sub
	
	''' <summary>
	''' Hides the part description section when IncludeDescription is False. Sections are found by
	''' position in crReport.Sections, so the index depends on each .rpt layout. The purchase order,
	''' return, supplies and transfer reports use item 7, while the vendor purchase, adjustment and
	''' fluid ticket reports use item 6. The repair order report has no case here, so its section is
	''' never suppressed by this handler.
	''' </summary>
	Private Sub clsPurchaseOrderRpts_FormatSections() Handles MyBase.FormatSections
		Dim Section As CRAXDRT.Section
		Dim SpaceString As String = Space(0)
		
		Select Case TypeReport
			Case typePurchaseOrderList, typeReturnTransactionList, typeSuppliesTransactionList, typeTransferTransactionList
				' Suppression is only ever switched on. With IncludeDescription True, the section
				' keeps whatever Suppress setting the .rpt file defines.
				If Not IncludeDescription Then
					Section = crReport.Sections.Item(7)
					Section.Suppress = True
				End If
               Case typeVendorPurchaseReport, typeAdjustmentList, typeFluidTicketList
                   If Not IncludeDescription Then
                       Section = crReport.Sections.Item(6)
                       Section.Suppress = True
                   End If
           End Select
       End Sub
	
	Public Property IncludeDescription() As Boolean
		Get
			IncludeDescription = bIncludeDescription
		End Get
		Set(ByVal Value As Boolean)
			bIncludeDescription = Value
		End Set
	End Property
	
	''' <summary>
	''' Makes a value fit inside a single-quoted SQL literal by doubling each apostrophe; for
	''' example, 10' HOSE becomes 10'' HOSE, so the quote no longer ends the literal early. Only the
	''' company and code bounds pass through here, while the dates come from Date values.
	''' </summary>
	Private Function SqlValue(ByVal Value As String) As String
		SqlValue = Replace(Value, "'", "''")
	End Function
	
	''' <summary>
	''' Adjustment list: transactions whose Source is ADJUSTMENT, linked to part and location
	''' through their inventory master row. The FirstCode/LastCode range filters LocationCode.
	''' </summary>
	Private Sub AdjustmentTransactionSQL()
		Dim SpaceString As String = Space(0)
		' Because these are inner joins, a transaction is listed only when its system, inventory
		' master, location and part rows all exist.
		SpaceString = "SELECT SystemControlTable.SystemCode, InventoryTransactionTable.TransactionID, " & "InventoryTransactionTable.InventoryID, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.Source, " & "InventoryTransactionTable.UserName, InventoryTransactionTable.OldQtyOnHand, " & "InventoryTransactionTable.OldPartCost, InventoryTransactionTable.NewQtyOnHand, " & "InventoryTransactionTable.NewPartCost, InventoryTransactionTable.TranQty, " & "InventoryTransactionTable.TranCost, InventoryTransactionTable.TranTax, " & "InventoryTransactionTable.TranFreight, InventoryTransactionTable.VendorID, " & "InventoryTransactionTable.EmployeeID, PartCodeTable.PartCode, " & "LocationCodeTable.LocationCode, PartCodeTable.Description " & "FROM InventoryTransactionTable INNER JOIN SystemControlTable " & "ON InventoryTransactionTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN InventoryMasterTable " & "ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN LocationCodeTable " & "ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID  "
		
		' BETWEEN includes both ends, so FirstCode = LastCode = A1 selects location A1 alone. The
		' dates are written in the current culture's short date format and are not passed through
		' SqlValue.
		SpaceString = SpaceString & "WHERE (SystemControlTable.SystemCode BETWEEN '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (InventoryTransactionTable.Source = '" & "ADJUSTMENT" & "') " & "AND (InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & "AND (LocationCodeTable.LocationCode BETWEEN '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "');"
		' Only the date range is described in the filter text; the company and code ranges are
		' applied in the query but not shown.
		ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
		SQLCommand = SpaceString
	End Sub
	
	''' <summary>
	''' Fluid ticket list: same joins and columns as the adjustment query, but with Source FLUID
	''' TICKET; the code range again filters LocationCode.
	''' </summary>
	Private Sub FluidTicketTransactionSQL()
		Dim SpaceString As String = Space(0)
		SpaceString = "SELECT SystemControlTable.SystemCode, InventoryTransactionTable.TransactionID, " & "InventoryTransactionTable.InventoryID, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.Source, " & "InventoryTransactionTable.UserName, " & "InventoryTransactionTable.OldQtyOnHand, " & "InventoryTransactionTable.OldPartCost, " & "InventoryTransactionTable.NewQtyOnHand, " & "InventoryTransactionTable.NewPartCost, " & "InventoryTransactionTable.TranQty, InventoryTransactionTable.TranCost, " & "InventoryTransactionTable.TranTax, InventoryTransactionTable.TranFreight, " & "InventoryTransactionTable.VendorID, InventoryTransactionTable.EmployeeID, " & "PartCodeTable.PartCode, LocationCodeTable.LocationCode, " & "PartCodeTable.Description " & "FROM InventoryTransactionTable " & "INNER JOIN SystemControlTable " & "ON InventoryTransactionTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN InventoryMasterTable " & "ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN LocationCodeTable " & "ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID  "
		
		SpaceString = SpaceString & "WHERE (SystemControlTable.SystemCode BETWEEN '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (InventoryTransactionTable.Source = '" & "FLUID TICKET" & "') " & "AND (InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & "AND (LocationCodeTable.LocationCode BETWEEN '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "');"
		ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
		SQLCommand = SpaceString
	End Sub
	
	''' <summary>
	''' Purchase order list: adds inner joins to EmployeeMasterTable and VendorCodeTable, so a
	''' transaction appears only when both its EmployeeID and its VendorID match a row. The code
	''' range filters VendorCode here, not location.
	''' </summary>
	Private Sub PurchaseTransactionSQL()
		Dim SpaceString As String = Space(0)
		SpaceString = "SELECT SystemControlTable.SystemCode, InventoryTransactionTable.TransactionID, " & "InventoryTransactionTable.InventoryID, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.Source, " & "InventoryTransactionTable.UserName, " & "InventoryTransactionTable.OldQtyOnHand, " & "InventoryTransactionTable.OldPartCost, " & "InventoryTransactionTable.NewQtyOnHand, " & "InventoryTransactionTable.NewPartCost, " & "InventoryTransactionTable.TranQty, InventoryTransactionTable.TranCost, " & "InventoryTransactionTable.TranTax, InventoryTransactionTable.TranFreight, " & "InventoryTransactionTable.VendorID, InventoryTransactionTable.EmployeeID, " & "VendorCodeTable.VendorCode, EmployeeMasterTable.EmployeeCode, " & "PartCodeTable.PartCode, PartCodeTable.Description, " & "LocationCodeTable.LocationCode " & "FROM InventoryTransactionTable " & "INNER JOIN SystemControlTable " & "ON InventoryTransactionTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN EmployeeMasterTable " & "ON InventoryTransactionTable.EmployeeID = EmployeeMasterTable.EmployeeID " & "INNER JOIN VendorCodeTable " & "ON InventoryTransactionTable.VendorID = VendorCodeTable.VendorID " & "INNER JOIN InventoryMasterTable " & "ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN LocationCodeTable " & "ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID "
		
		SpaceString = SpaceString & "WHERE (SystemControlTable.SystemCode BETWEEN '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (InventoryTransactionTable.Source = '" & "PURCHASE ORDER" & "') " & "AND (InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & "AND (VendorCodeTable.VendorCode BETWEEN '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "');"
		ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
		SQLCommand = SpaceString
	End Sub
	
	''' <summary>
	''' Repair order list: same shape as the adjustment query, with Source REPAIR ORDER and the code
	''' range applied to LocationCode.
	''' </summary>
	Private Sub RepairOrderTransactionSQL()
		Dim SpaceString As String = Space(0)
		SpaceString = "SELECT SystemControlTable.SystemCode, InventoryTransactionTable.TransactionID, " & "InventoryTransactionTable.InventoryID, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.Source, " & "InventoryTransactionTable.UserName, InventoryTransactionTable.OldQtyOnHand, " & "InventoryTransactionTable.OldPartCost, InventoryTransactionTable.NewQtyOnHand, " & "InventoryTransactionTable.NewPartCost, InventoryTransactionTable.TranQty, " & "InventoryTransactionTable.TranCost, InventoryTransactionTable.TranTax, " & "InventoryTransactionTable.TranFreight, InventoryTransactionTable.VendorID, " & "InventoryTransactionTable.EmployeeID, PartCodeTable.PartCode, " & "LocationCodeTable.LocationCode, PartCodeTable.Description " & "FROM InventoryTransactionTable INNER JOIN SystemControlTable " & "ON InventoryTransactionTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN InventoryMasterTable " & "ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN LocationCodeTable " & "ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID  "
		
		SpaceString = SpaceString & "WHERE (SystemControlTable.SystemCode BETWEEN '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (InventoryTransactionTable.Source = '" & "REPAIR ORDER" & "') " & "AND (InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & "AND (LocationCodeTable.LocationCode BETWEEN '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "');"
		ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
		SQLCommand = SpaceString
	End Sub
	
	''' <summary>
	''' Return list: same joins and columns as the purchase order query, with Source RETURN and the
	''' code range applied to VendorCode.
	''' </summary>
	Private Sub ReturnTransactionSQL()
		Dim SpaceString As String = Space(0)
		SpaceString = "SELECT SystemControlTable.SystemCode, InventoryTransactionTable.TransactionID, " & "InventoryTransactionTable.InventoryID, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.Source, " & "InventoryTransactionTable.UserName, " & "InventoryTransactionTable.OldQtyOnHand, " & "InventoryTransactionTable.OldPartCost, " & "InventoryTransactionTable.NewQtyOnHand, " & "InventoryTransactionTable.NewPartCost, " & "InventoryTransactionTable.TranQty, InventoryTransactionTable.TranCost, " & "InventoryTransactionTable.TranTax, InventoryTransactionTable.TranFreight, " & "InventoryTransactionTable.VendorID, InventoryTransactionTable.EmployeeID, " & "VendorCodeTable.VendorCode, EmployeeMasterTable.EmployeeCode, " & "PartCodeTable.PartCode, PartCodeTable.Description, " & "LocationCodeTable.LocationCode " & "FROM InventoryTransactionTable " & "INNER JOIN SystemControlTable " & "ON InventoryTransactionTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN EmployeeMasterTable " & "ON InventoryTransactionTable.EmployeeID = EmployeeMasterTable.EmployeeID " & "INNER JOIN VendorCodeTable " & "ON InventoryTransactionTable.VendorID = VendorCodeTable.VendorID " & "INNER JOIN InventoryMasterTable " & "ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN LocationCodeTable " & "ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID "
		
		SpaceString = SpaceString & "WHERE (SystemControlTable.SystemCode BETWEEN '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (InventoryTransactionTable.Source = '" & "RETURN" & "') " & "AND (InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & "AND (VendorCodeTable.VendorCode BETWEEN '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "');"
		ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
		SQLCommand = SpaceString
	End Sub
	
	''' <summary>
	''' Supplies list: joins employees but not vendors, keeps Source SUPPLIES, and applies the code
	''' range to EmployeeCode, so a transaction without a matching employee row is left out.
	''' </summary>
	Private Sub SuppliesTransactionSQL()
		Dim SpaceString As String = Space(0)
		SpaceString = "SELECT SystemControlTable.SystemCode, InventoryTransactionTable.TransactionID, " & "InventoryTransactionTable.InventoryID, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.Source, " & "InventoryTransactionTable.UserName, " & "InventoryTransactionTable.OldQtyOnHand, " & "InventoryTransactionTable.OldPartCost, " & "InventoryTransactionTable.NewQtyOnHand, " & "InventoryTransactionTable.NewPartCost, " & "InventoryTransactionTable.TranQty, InventoryTransactionTable.TranCost, " & "InventoryTransactionTable.TranTax, InventoryTransactionTable.TranFreight, " & "InventoryTransactionTable.VendorID, InventoryTransactionTable.EmployeeID, " & "EmployeeMasterTable.EmployeeCode, PartCodeTable.PartCode, " & "LocationCodeTable.LocationCode, PartCodeTable.Description " & "FROM InventoryTransactionTable " & "INNER JOIN SystemControlTable " & "ON InventoryTransactionTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN InventoryMasterTable " & "ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN LocationCodeTable " & "ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN EmployeeMasterTable " & "ON InventoryTransactionTable.EmployeeID = EmployeeMasterTable.EmployeeID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID  "
		
		SpaceString = SpaceString & "WHERE (SystemControlTable.SystemCode BETWEEN '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (InventoryTransactionTable.Source = '" & "SUPPLIES" & "') " & "AND (InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & "AND (EmployeeMasterTable.EmployeeCode BETWEEN '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "');"
		ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
		SQLCommand = SpaceString
	End Sub
	
	''' <summary>
	''' Transfer list: matches both TRANSFER IN and TRANSFER OUT rows. Its WHERE clause has no code
	''' condition, so FirstCode and LastCode do not affect this report.
	''' </summary>
	Private Sub TransferTransactionSQL()
		Dim SpaceString As String = Space(0)
		SpaceString = "SELECT SystemControlTable.SystemCode, InventoryTransactionTable.TransactionID, " & "InventoryTransactionTable.InventoryID, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.Source, " & "InventoryTransactionTable.UserName, " & "InventoryTransactionTable.OldQtyOnHand, " & "InventoryTransactionTable.OldPartCost, " & "InventoryTransactionTable.NewQtyOnHand, " & "InventoryTransactionTable.NewPartCost, " & "InventoryTransactionTable.TranQty, InventoryTransactionTable.TranCost, " & "InventoryTransactionTable.TranTax, InventoryTransactionTable.TranFreight, " & "InventoryTransactionTable.VendorID, InventoryTransactionTable.EmployeeID, " & "PartCodeTable.PartCode, LocationCodeTable.LocationCode, " & "PartCodeTable.Description " & "FROM InventoryTransactionTable INNER JOIN SystemControlTable " & "ON InventoryTransactionTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN InventoryMasterTable " & "ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN LocationCodeTable " & "ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID  "
		
		' The two Source tests sit inside their own outer parentheses. Without them, AND would
		' bind tighter than OR, and the company and date limits would apply to only one of the two
		' transfer directions.
		SpaceString = SpaceString & "WHERE (SystemControlTable.SystemCode BETWEEN '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND ((InventoryTransactionTable.Source = '" & "TRANSFER IN" & "') " & "OR (InventoryTransactionTable.Source = '" & "TRANSFER OUT" & "')) " & "AND (InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "');"
		ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
		SQLCommand = SpaceString
	End Sub
	
	''' <summary>
	''' Vendor purchase report: three SELECTs joined by UNION ALL, each returning the same 14
	''' columns in the same order, as UNION ALL requires. Result column names come from the first
	''' SELECT, so the date column is called PartDate and the repair order header ID appears as
	''' PONumber. The branches cover outside parts bought for repair orders (Source fixed to 'RO'),
	''' PURCHASE ORDER transactions, and RETURN transactions.
	''' </summary>
	Private Sub VendorPurchaseSQL()
		Dim SpaceString As String = Space(0)
		
		' TotalCost is qty × cost + tax + freight; for example, qty 3, cost 10, tax 2 and freight
		' 5 give 37. In the return branch the same figures give (-3 × 10) - 2 - 5 = -37, so a
		' return offsets an equal purchase, although that row's tax and freight columns stay
		' positive. The repair order branch reaches the company through ROHeaderTable.SystemID.
		' Unlike the other builders, FirstDate and LastDate are concatenated as Date values, which
		' Option Strict Off turns into strings with the default conversion.
		SpaceString = "SELECT SystemControlTable.SystemCode, VendorCodeTable.VendorID, " & "VendorCodeTable.VendorCode, ROOutsidePartsTable.PartDate, " & "ROHeaderTable.ROHeaderID AS PONumber, ROHeaderTable.SystemID, " & "'RO' as Source, PartCodeTable.PartCode, PartCodeTable.Description, " & "ROOutsidePartsTable.ROQty, ROOutsidePartsTable.ROCost, " & "ROOutsidePartsTable.ROTax, ROOutsidePartsTable.ROFreight, " & "(ROOutsidePartsTable.ROQty  * ROOutsidePartsTable.ROCost) + " & "ROOutsidePartsTable.ROTax +  ROOutsidePartsTable.ROFreighT  AS TotalCost " & "FROM ROOutsidePartsTable INNER JOIN VendorCodeTable ON " & "ROOutsidePartsTable.VendorID = VendorCodeTable.VendorID INNER JOIN " & " PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID " & "INNER JOIN RODetailTable ON ROOutsidePartsTable.RODetailID = " & "RODetailTable.RODetailID INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID " & "= ROHeaderTable.ROHeaderID INNER JOIN SystemControlTable ON ROHeaderTable.SystemID " & "= SystemControlTable.SystemID " & "WHERE (SystemControlTable.SystemCode Between '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (ROOutsidePartsTable.PartDate Between '" & FirstDate & "' AND '" & LastDate & "') " & "AND (VendorCodeTable.VendorCode Between '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "') " & "Union ALL " & "SELECT SystemControlTable.SystemCode, InventoryTransactionTable.VendorID, " & "VendorCodeTable.VendorCode, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.SystemID, " & "InventoryTransactionTable.Source, PartCodeTable.PartCode, " & "PartCodeTable.Description, InventoryTransactionTable.TranQty, " & "InventoryTransactionTable.TranCost, InventoryTransactionTable.TranTax, " & "InventoryTransactionTable.TranFreight, " & "(InventoryTransactionTable.TranQty * InventoryTransactionTable.TranCost) + " & "InventoryTransactionTable.TranTax +  InventoryTransactionTable.TranFreight AS TotalCost " & "FROM InventoryTransactionTable INNER JOIN " & "SystemControlTable ON InventoryTransactionTable.SystemID = " & "SystemControlTable.SystemID INNER JOIN InventoryMasterTable ON " & "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & "INNER  JOIN VendorCodeTable ON InventoryTransactionTable.VendorID = " & "VendorCodeTable.VendorID WHERE (SystemControlTable.SystemCode Between '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (InventoryTransactionTable.Source = N'PURCHASE ORDER')  AND " & "(InventoryTransactionTable.TranDate Between '" & FirstDate & "' AND '" & LastDate & "') " & "AND (VendorCodeTable.VendorCode Between '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "') " & "Union All" & " SELECT SystemControlTable.SystemCode, InventoryTransactionTable.VendorID, " & "VendorCodeTable.VendorCode, InventoryTransactionTable.TranDate, " & "InventoryTransactionTable.PONumber, InventoryTransactionTable.SystemID, " & "InventoryTransactionTable.Source, PartCodeTable.PartCode, " & "PartCodeTable.Description, -InventoryTransactionTable.TranQty, " & "InventoryTransactionTable.TranCost, InventoryTransactionTable.TranTax, " & "InventoryTransactionTable.TranFreight, " & "(-InventoryTransactionTable.TranQty * InventoryTransactionTable.TranCost) - " & "InventoryTransactionTable.TranTax -  InventoryTransactionTable.TranFreight AS TotalCost " & "FROM InventoryTransactionTable INNER JOIN SystemControlTable ON InventoryTransactionTable.SystemID = SystemControlTable.SystemID INNER JOIN InventoryMasterTable ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & "INNER  JOIN VendorCodeTable ON InventoryTransactionTable.VendorID = VendorCodeTable.VendorID WHERE (SystemControlTable.SystemCode Between '" & SqlValue(FirstCompany) & "' AND '" & SqlValue(LastCompany) & "') " & "AND (InventoryTransactionTable.Source = N'RETURN') AND (InventoryTransactionTable.TranDate Between '" & FirstDate & "' AND '" & LastDate & "') " & "AND (VendorCodeTable.VendorCode Between '" & SqlValue(FirstCode) & "' AND '" & SqlValue(LastCode) & "') "
		
		' The filter text still formats the dates with ToShortDateString, so its wording can
		' differ from the date text inside the query above.
		ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
		SQLCommand = SpaceString
	End Sub
End Class
