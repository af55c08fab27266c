''' <summary>
''' Builds the inventory transaction reports: the selected report type decides which report file and
''' title are used, which SQL query is built, and which report section is hidden. The constructor
''' fills the base class lists of report types and sort orders and sets defaults. When the base
''' class raises GetReport, GetSQLCommand and FormatSections, each handler here branches on
''' TypeReport. The query builders read SystemID, FirstDate, LastDate, FirstCode and LastCode, so
''' those must be set before GetSQLCommand is raised. Each builder writes its query to SQLCommand
''' and a date-range caption to ReportFilterText, and IncludeDescription is read only when sections
''' are formatted.
''' </summary>
Public Class clsInventoryTransactionRpts
    Inherits clsStandardReport

#Region "Report Types"
    ''' <summary>
    ''' Each value is added to colTypeReport and compared with TypeReport in all three handlers
    ''' below. The handlers compare against these constants rather than repeating the text, so
    ''' editing a value here keeps them consistent.
    ''' </summary>
    Public Const typeAdjustmentList As String = "ADJUSTMENT TRANSACTION LIST"
    Public Const typeFluidTicketList As String = "FLUID TICKET TRANSACTION LIST"
    Public Const typePurchaseOrderList As String = "PURCHASE ORDER TRANSACTION LIST"
    Public Const typeRepairOrderTransactionList As String = "REPAIR ORDER TRANSACTION LIST"
    Public Const typeReturnTransactionList As String = "RETURN TRANSACTION LIST"
    Public Const typeSuppliesTransactionList As String = "SUPPLIES TRANSACTION LIST"
    Public Const typeTransferTransactionList As String = "TRANSFER TRANSACTION LIST"
    Public Const typeVendorPurchaseReport As String = "VENDOR PURCHASE REPORT"
#End Region

#Region "Sort Constants"
    ''' <summary>
    ''' These values are offered through colSortOrders, and the constructor makes VENDOR CODE the
    ''' starting SortOrder.
    ''' </summary>
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Public Const sortPartCode As String = "PART CODE"
#End Region

    ''' <summary>
    ''' Backing field for IncludeDescription. It starts False, so unless a caller opts in,
    ''' FormatSections hides the description section for the six report types it handles.
    ''' </summary>
    Private bIncludeDescription As Boolean = False


    ''' <summary>
    ''' Maps TypeReport to the report file name and title used by the base class. There is no Case
    ''' Else, so a TypeReport matching none of the constants leaves ReportName and ReportTitle
    ''' holding whatever they held before.
    ''' </summary>
    Private Sub clsInventoryTransactionRpts_GetReport() Handles MyBase.GetReport
        Select Case TypeReport
            Case typeAdjustmentList
                ReportName = "FW000302.rpt"
                ReportTitle = "ADJUSTMENT TRANSACTION REPORT"
            Case typeFluidTicketList
                ReportName = "FW000312.rpt"
                ReportTitle = "FLUID TICKET TRANSACTION REPORT"
            Case typePurchaseOrderList
                ReportName = "FW000303.rpt"
                ReportTitle = "PO TRANSACTION REPORT"
            Case typeRepairOrderTransactionList
                ReportName = "FW000307.rpt"
                ReportTitle = "REPAIR ORDER TRANSACTION REPORT"
            Case typeReturnTransactionList
                ReportName = "FW000304.rpt"
                ReportTitle = "RETURN TRANSACTION REPORT"
            Case typeSuppliesTransactionList
                ReportName = "FW000305.rpt"
                ReportTitle = "SUPPLIES TRANSACTION REPORT"
            Case typeTransferTransactionList
                ReportName = "FW000306.rpt"
                ReportTitle = "TRANSFER TRANSACTION REPORT"
            Case typeVendorPurchaseReport
                ReportName = "FW000300.rpt"
                ' This report reuses its type constant as its title, so changing that constant
                ' also changes the title.
                ReportTitle = typeVendorPurchaseReport
        End Select

    End Sub

    ''' <summary>
    ''' Dispatches to one query builder per report type, and each builder sets both SQLCommand and
    ''' ReportFilterText. As in GetReport, a TypeReport matching no case leaves SQLCommand
    ''' unchanged.
    ''' </summary>
    Private Sub clsInventoryTransactionRpts_GetSQLCommand() Handles MyBase.GetSQLCommand

        ' Get SQL command
        Select Case TypeReport
            Case typeAdjustmentList
                AdjustmentTransactionSQL()
            Case typeFluidTicketList
                FluidTicketTransactionSQL()
            Case typePurchaseOrderList
                PurchaseTransactionSQL()
            Case typeRepairOrderTransactionList
                RepairOrderTransactionSQL()
            Case typeReturnTransactionList
                ReturnTransactionSQL()
            Case typeSuppliesTransactionList
                SuppliesTransactionSQL()
            Case typeTransferTransactionList
                TransferTransactionSQL()
            Case typeVendorPurchaseReport
                VendorPurchaseSQL()
        End Select
    End Sub

    ''' <summary>
    ''' Sets defaults so that a new object already has a usable TypeReport, SortOrder and TableName
    ''' before any caller changes them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        With Me.colTypeReport
            .Add(typeAdjustmentList)
            .Add(typeFluidTicketList)
            .Add(typePurchaseOrderList)
            .Add(typeRepairOrderTransactionList)
            .Add(typeReturnTransactionList)
            .Add(typeSuppliesTransactionList)
            .Add(typeTransferTransactionList)
            .Add(typeVendorPurchaseReport)
        End With
        ' The list is sorted after all the adds, so its final order does not depend on the order
        ' of the Add calls. TypeReport is assigned afterwards by value, so the sort has no effect
        ' on which type is the default.
        Me.colTypeReport.Sort()
        Me.TypeReport = typeAdjustmentList

        With Me.colSortOrders
            .Add(sortVendorCode)
            .Add(sortLocationCode)
            .Add(sortEmployeeCode)
            .Add(sortPartCode)
        End With
        Me.colSortOrders.Sort()
        ' The constant is already upper case, so ToUpper returns the same text and SortOrder ends
        ' up equal to sortVendorCode.
        Me.SortOrder = sortVendorCode.ToUpper
        ' InventoryTransactionTable is the FROM table of every query built here, except the repair
        ' order branch of the vendor purchase union.
        Me.TableName = "InventoryTransactionTable"
    End Sub

    ''' <summary>
    ''' Hides the description section when IncludeDescription is False, using a section index that
    ''' differs between the two groups of report types. Fluid ticket and repair order reports match
    ''' neither case, so their sections are never suppressed here, whatever the flag holds. crReport
    ''' is read directly, so the report document must already be loaded when the base raises this
    ''' event.
    ''' </summary>
    Private Sub clsInventoryTransactionRpts_FormatSections() Handles MyBase.FormatSections
        ' Description
        Dim objSection As CRAXDRT.Section

        Select Case TypeReport
            Case typePurchaseOrderList, typeReturnTransactionList, typeSuppliesTransactionList, typeTransferTransactionList

                ' Nothing here ever clears Suppress, so the flag can only hide the section.
                ' Setting IncludeDescription to True just skips the suppression.
                If Not Me.IncludeDescription Then
                    ' Sections is indexed by position in the loaded report. If the section order
                    ' in these report files changes, this index must change with it.
                    objSection = Me.crReport.Sections(6)
                    objSection.Suppress = True
                End If

            Case typeVendorPurchaseReport, typeAdjustmentList
                If Not Me.IncludeDescription Then
                    ' The vendor purchase and adjustment reports use index 5 instead of 6.
                    objSection = Me.crReport.Sections(5)
                    objSection.Suppress = True
                End If
        End Select
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Only FormatSections reads this flag, and only for six of the eight report types.
    ''' </summary>
    Public Property IncludeDescription() As Boolean
        Get
            Return bIncludeDescription
        End Get
        Set(ByVal Value As Boolean)
            bIncludeDescription = Value
        End Set
    End Property
#End Region

#Region "SQL Queries"
    ''' <summary>
    ''' Selects ADJUSTMENT rows for one SystemID whose date falls in FirstDate..LastDate and whose
    ''' location code falls in FirstCode..LastCode. BETWEEN makes both ranges inclusive. Each
    ''' transaction reaches its part and location through InventoryMasterTable, so the inner joins
    ''' drop any transaction whose inventory record lacks a matching location or part row.
    ''' </summary>
    Private Sub AdjustmentTransactionSQL()
        ' Adjustment transaction report
        Dim strSQLCommand As String = Space(0)
        ' Codes are embedded as literals with every single quote doubled, so a FirstCode of O'NEIL
        ' becomes 'O''NEIL' and cannot end the literal early. Dates are inserted as
        ' ToShortDateString text, so the database must be able to parse the short date format of
        ' the current culture. SystemID is inserted without quotes.
        strSQLCommand = "SELECT InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.TransactionID, " & _
                        "InventoryTransactionTable.InventoryID, " & _
                        "InventoryTransactionTable.TranDate, " & _
                        "InventoryTransactionTable.PONumber, " & _
                        "InventoryTransactionTable.Source, " & _
                        "InventoryTransactionTable.UserName, " & _
                        "InventoryTransactionTable.OldQtyOnHand, " & _
                        "InventoryTransactionTable.OldPartCost, " & _
                        "InventoryTransactionTable.NewQtyOnHand, " & _
                        "InventoryTransactionTable.NewPartCost, " & _
                        "InventoryTransactionTable.TranQty, " & _
                        "InventoryTransactionTable.TranCost, " & _
                        "InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, " & _
                        "InventoryTransactionTable.VendorID, " & _
                        "InventoryTransactionTable.EmployeeID, " & _
                        "PartCodeTable.PartCode, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "PartCodeTable.Description " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "InventoryMasterTable ON " & _
                        "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "LocationCodeTable ON " & _
                        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                        "PartCodeTable ON " & _
                        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        " WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "(InventoryTransactionTable.Source = '" & "ADJUSTMENT" & "') AND " & _
                        "(InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & _
                        LastDate.ToShortDateString & "') AND " & _
                        "(LocationCodeTable.LocationCode BETWEEN '" & Replace(FirstCode, "'", "''") & _
                        "' AND '" & Replace(LastCode, "'", "''") & "');"
        ' The caption shows only the date range. The location code range that also filters the
        ' rows is not included in it.
        Me.ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Me.SQLCommand = strSQLCommand
    End Sub

    ''' <summary>
    ''' Same columns, joins and filters as the adjustment query. Only the Source literal differs
    ''' (FLUID TICKET), and FirstCode..LastCode again limits location codes.
    ''' </summary>
    Private Sub FluidTicketTransactionSQL()
        ' Fluid Ticket transaction report
        Dim strSQLCommand As String = Space(0)
        strSQLCommand = "SELECT InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.TransactionID, " & _
                        "InventoryTransactionTable.InventoryID, " & _
                        "InventoryTransactionTable.TranDate, " & _
                        "InventoryTransactionTable.PONumber, " & _
                        "InventoryTransactionTable.Source, " & _
                        "InventoryTransactionTable.UserName, " & _
                        "InventoryTransactionTable.OldQtyOnHand, " & _
                        "InventoryTransactionTable.OldPartCost, " & _
                        "InventoryTransactionTable.NewQtyOnHand, " & _
                        "InventoryTransactionTable.NewPartCost, " & _
                        "InventoryTransactionTable.TranQty, " & _
                        "InventoryTransactionTable.TranCost, " & _
                        "InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, " & _
                        "InventoryTransactionTable.VendorID, " & _
                        "InventoryTransactionTable.EmployeeID, " & _
                        "PartCodeTable.PartCode, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "PartCodeTable.Description " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "InventoryMasterTable ON " & _
                        "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "LocationCodeTable ON " & _
                        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                        "PartCodeTable ON " & _
                        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        " WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "(InventoryTransactionTable.Source = '" & "FLUID TICKET" & "') AND " & _
                        "(InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & _
                        LastDate.ToShortDateString & "') AND " & _
                        "(LocationCodeTable.LocationCode BETWEEN '" & Replace(FirstCode, "'", "''") & _
                        "' AND '" & Replace(LastCode, "'", "''") & "');"
        Me.ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Me.SQLCommand = strSQLCommand
    End Sub

    ''' <summary>
    ''' Besides the inventory, location and part joins, this query inner-joins EmployeeMasterTable
    ''' and VendorCodeTable. A purchase order transaction is therefore returned only when both its
    ''' EmployeeID and its VendorID match existing rows.
    ''' </summary>
    Private Sub PurchaseTransactionSQL()
        ' Purchase transaction report
        Dim strSQLCommand As String = Space(0)
        ' FirstCode..LastCode filters vendor codes here, not location codes. For example, a range
        ' of A100 to B999 keeps vendor B200 at any location. Location code is selected only for
        ' display.
        strSQLCommand = "SELECT InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.TransactionID, " & _
                        "InventoryTransactionTable.InventoryID, " & _
                        "InventoryTransactionTable.TranDate, " & _
                        "InventoryTransactionTable.PONumber, " & _
                        "InventoryTransactionTable.Source, " & _
                        "InventoryTransactionTable.UserName, " & _
                        "InventoryTransactionTable.OldQtyOnHand, " & _
                        "InventoryTransactionTable.OldPartCost, " & _
                        "InventoryTransactionTable.NewQtyOnHand, " & _
                        "InventoryTransactionTable.NewPartCost, " & _
                        "InventoryTransactionTable.TranQty, " & _
                        "InventoryTransactionTable.TranCost, " & _
                        "InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, " & _
                        "InventoryTransactionTable.VendorID, " & _
                        "InventoryTransactionTable.EmployeeID, " & _
                        "VendorCodeTable.VendorCode, " & _
                        "EmployeeMasterTable.EmployeeCode, " & _
                        "PartCodeTable.PartCode, " & _
                        "PartCodeTable.Description, " & _
                        "LocationCodeTable.LocationCode " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "EmployeeMasterTable ON " & _
                        "InventoryTransactionTable.EmployeeID = " & _
                        "EmployeeMasterTable.EmployeeID INNER JOIN " & _
                        "VendorCodeTable ON " & _
                        "InventoryTransactionTable.VendorID = " & _
                        "VendorCodeTable.VendorID INNER JOIN " & _
                        "InventoryMasterTable ON " & _
                        "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "LocationCodeTable ON " & _
                        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                        "PartCodeTable ON " & _
                        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        "WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "(InventoryTransactionTable.Source = '" & "PURCHASE ORDER" & "') AND " & _
                        "(InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & _
                        "' AND '" & LastDate.ToShortDateString & "') AND (VendorCodeTable.VendorCode " & _
                        "BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "');"
        Me.ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Me.SQLCommand = strSQLCommand
    End Sub

    ''' <summary>
    ''' Same shape as the adjustment query with Source REPAIR ORDER. There is no vendor or employee
    ''' join, so VendorID and EmployeeID come back as raw ids, and the code range applies to
    ''' location codes.
    ''' </summary>
    Private Sub RepairOrderTransactionSQL()
        ' RO transaction report
        Dim strSQLCommand As String = Space(0)
        strSQLCommand = "SELECT InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.TransactionID, " & _
                        "InventoryTransactionTable.InventoryID, " & _
                        "InventoryTransactionTable.TranDate, " & _
                        "InventoryTransactionTable.PONumber, " & _
                        "InventoryTransactionTable.Source, " & _
                        "InventoryTransactionTable.UserName, " & _
                        "InventoryTransactionTable.OldQtyOnHand, " & _
                        "InventoryTransactionTable.OldPartCost, " & _
                        "InventoryTransactionTable.NewQtyOnHand, " & _
                        "InventoryTransactionTable.NewPartCost, " & _
                        "InventoryTransactionTable.TranQty, " & _
                        "InventoryTransactionTable.TranCost, " & _
                        "InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, " & _
                        "InventoryTransactionTable.VendorID, " & _
                        "InventoryTransactionTable.EmployeeID, " & _
                        "PartCodeTable.PartCode, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "PartCodeTable.Description " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "InventoryMasterTable ON " & _
                        "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "LocationCodeTable ON " & _
                        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                        "PartCodeTable ON " & _
                        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        " WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "(InventoryTransactionTable.Source = '" & "REPAIR ORDER" & "') AND " & _
                        "(InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & _
                        LastDate.ToShortDateString & "') AND " & _
                        "(LocationCodeTable.LocationCode BETWEEN '" & Replace(FirstCode, "'", "''") & _
                        "' AND '" & Replace(LastCode, "'", "''") & "');"
        Me.ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Me.SQLCommand = strSQLCommand
    End Sub

    ''' <summary>
    ''' Mirrors PurchaseTransactionSQL with Source RETURN. It keeps the vendor code range filter and
    ''' still requires matching employee and vendor rows.
    ''' </summary>
    Private Sub ReturnTransactionSQL()
        ' Return transaction report
        Dim strSQLCommand As String = Space(0)
        strSQLCommand = "SELECT InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.TransactionID, " & _
                        "InventoryTransactionTable.InventoryID, " & _
                        "InventoryTransactionTable.TranDate, " & _
                        "InventoryTransactionTable.PONumber, " & _
                        "InventoryTransactionTable.Source, " & _
                        "InventoryTransactionTable.UserName, " & _
                        "InventoryTransactionTable.OldQtyOnHand, " & _
                        "InventoryTransactionTable.OldPartCost, " & _
                        "InventoryTransactionTable.NewQtyOnHand, " & _
                        "InventoryTransactionTable.NewPartCost, " & _
                        "InventoryTransactionTable.TranQty, " & _
                        "InventoryTransactionTable.TranCost, " & _
                        "InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, " & _
                        "InventoryTransactionTable.VendorID, " & _
                        "InventoryTransactionTable.EmployeeID, " & _
                        "VendorCodeTable.VendorCode, " & _
                        "EmployeeMasterTable.EmployeeCode, " & _
                        "PartCodeTable.PartCode, " & _
                        "PartCodeTable.Description, " & _
                        "LocationCodeTable.LocationCode " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "EmployeeMasterTable ON " & _
                        "InventoryTransactionTable.EmployeeID = " & _
                        "EmployeeMasterTable.EmployeeID INNER JOIN " & _
                        "VendorCodeTable ON " & _
                        "InventoryTransactionTable.VendorID = " & _
                        "VendorCodeTable.VendorID INNER JOIN " & _
                        "InventoryMasterTable ON " & _
                        "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "LocationCodeTable ON " & _
                        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                        "PartCodeTable ON " & _
                        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        "WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "(InventoryTransactionTable.Source = '" & "RETURN" & "') AND " & _
                        "(InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & _
                        "' AND '" & LastDate.ToShortDateString & "') AND (VendorCodeTable.VendorCode " & _
                        "BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "');"
        Me.ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Me.SQLCommand = strSQLCommand
    End Sub

    ''' <summary>
    ''' Joins EmployeeMasterTable, and FirstCode..LastCode is compared with employee codes. The
    ''' inner join excludes supplies rows with no matching employee row.
    ''' </summary>
    Private Sub SuppliesTransactionSQL()
        ' Supplies transaction report
        Dim strSQLCommand As String = Space(0)
        ' Location code and part code are selected for display only. The only code filter in this
        ' query is the employee code range.
        strSQLCommand = "SELECT InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.TransactionID, " & _
                        "InventoryTransactionTable.InventoryID, " & _
                        "InventoryTransactionTable.TranDate, " & _
                        "InventoryTransactionTable.PONumber, " & _
                        "InventoryTransactionTable.Source, " & _
                        "InventoryTransactionTable.UserName, " & _
                        "InventoryTransactionTable.OldQtyOnHand, " & _
                        "InventoryTransactionTable.OldPartCost, " & _
                        "InventoryTransactionTable.NewQtyOnHand, " & _
                        "InventoryTransactionTable.NewPartCost, " & _
                        "InventoryTransactionTable.TranQty, " & _
                        "InventoryTransactionTable.TranCost, " & _
                        "InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, " & _
                        "InventoryTransactionTable.VendorID, " & _
                        "InventoryTransactionTable.EmployeeID, " & _
                        "EmployeeMasterTable.EmployeeCode, " & _
                        "PartCodeTable.PartCode, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "PartCodeTable.Description " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "InventoryMasterTable ON " & _
                        "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "LocationCodeTable ON " & _
                        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                        "EmployeeMasterTable ON " & _
                        "InventoryTransactionTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & _
                        "PartCodeTable ON " & _
                        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        " WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "(InventoryTransactionTable.Source = '" & "SUPPLIES" & "') AND " & _
                        "(InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & _
                        LastDate.ToShortDateString & "') AND " & _
                        "(EmployeeMasterTable.EmployeeCode BETWEEN '" & Replace(FirstCode, "'", "''") & _
                        "' AND '" & Replace(LastCode, "'", "''") & "');"
        Me.ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Me.SQLCommand = strSQLCommand
    End Sub

    ''' <summary>
    ''' Returns transfers in both directions. The OR is wrapped in its own parentheses so that the
    ''' SystemID and date conditions apply to TRANSFER IN and TRANSFER OUT rows alike. No code range
    ''' is applied, so FirstCode and LastCode have no effect on this report.
    ''' </summary>
    Private Sub TransferTransactionSQL()
        ' Transfer transaction report
        Dim strSQLCommand As String = Space(0)
        strSQLCommand = "SELECT InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.TransactionID, " & _
                        "InventoryTransactionTable.InventoryID, " & _
                        "InventoryTransactionTable.TranDate, " & _
                        "InventoryTransactionTable.PONumber, " & _
                        "InventoryTransactionTable.Source, " & _
                        "InventoryTransactionTable.UserName, " & _
                        "InventoryTransactionTable.OldQtyOnHand, " & _
                        "InventoryTransactionTable.OldPartCost, " & _
                        "InventoryTransactionTable.NewQtyOnHand, " & _
                        "InventoryTransactionTable.NewPartCost, " & _
                        "InventoryTransactionTable.TranQty, " & _
                        "InventoryTransactionTable.TranCost, " & _
                        "InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, " & _
                        "InventoryTransactionTable.VendorID, " & _
                        "InventoryTransactionTable.EmployeeID, " & _
                        "PartCodeTable.PartCode, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "PartCodeTable.Description " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "InventoryMasterTable ON " & _
                        "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "LocationCodeTable ON " & _
                        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                        "PartCodeTable ON " & _
                        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        " WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "((InventoryTransactionTable.Source = '" & "TRANSFER IN" & "') OR " & _
                        "(InventoryTransactionTable.Source = '" & "TRANSFER OUT" & _
                        "')) AND (InventoryTransactionTable.TranDate BETWEEN '" & FirstDate.ToShortDateString & _
                        "' AND '" & LastDate.ToShortDateString & "');"
        ' The caption has the same date-only form as the other reports, matching this query, which
        ' filters only by system and date.
        Me.ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Me.SQLCommand = strSQLCommand
    End Sub
    ''' <summary>
    ''' Merges three sources with UNION ALL into one vendor spending list: outside parts charged on
    ''' repair orders, purchase order receipts, and vendor returns. UNION ALL keeps duplicate rows.
    ''' The result takes its column names from the first SELECT, so every row's date appears under
    ''' PartDate and its quantity under ROQty. The return branch negates TranQty and subtracts tax
    ''' and freight, so a return of 3 at 10.00 with 2.00 tax and 5.00 freight gives -37.00, which
    ''' offsets the matching purchase in any vendor total.
    ''' </summary>
    Private Sub VendorPurchaseSQL()
        ' Vendor Purchase Report

        Dim strSQLCommand As String = Space(0)
        ' All three SELECTs must keep the same thirteen columns in the same order. PONumber is
        ' cast to NChar(30) in every branch so that the repair order header id and the stored PO
        ' number share one column type. The first branch labels its rows with the literal source
        ' RO. TotalCost is quantity times cost plus tax plus freight: 3 at 10.00 with 2.00 tax and
        ' 5.00 freight gives 37.00. The repair order branch filters on ROHeaderTable.SystemID, and
        ' all branches concatenate FirstDate and LastDate directly rather than through
        ' ToShortDateString.
        strSQLCommand = "SELECT VendorCodeTable.VendorID, VendorCodeTable.VendorCode, ROOutsidePartsTable.PartDate, " & _
                        "Cast(ROHeaderTable.ROHeaderID AS NChar(30)) AS PONumber, ROHeaderTable.SystemID, 'RO' as Source, " & _
                        "PartCodeTable.PartCode, PartCodeTable.Description, ROOutsidePartsTable.ROQty, ROOutsidePartsTable.ROCost, " & _
                        "ROOutsidePartsTable.ROTax, ROOutsidePartsTable.ROFreight, " & _
                        "(ROOutsidePartsTable.ROQty  * ROOutsidePartsTable.ROCost) + ROOutsidePartsTable.ROTax +  " & _
                        "ROOutsidePartsTable.ROFreighT  AS TotalCost " & _
                        "FROM ROOutsidePartsTable INNER JOIN VendorCodeTable ON ROOutsidePartsTable.VendorID = VendorCodeTable.VendorID " & _
                        "INNER JOIN  PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID " & _
                        "INNER JOIN RODetailTable ON ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID " & _
                        "INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                        "WHERE (ROHeaderTable.SystemID = " & SystemID & " ) " & _
                        "AND (ROOutsidePartsTable.PartDate Between '" & FirstDate & "' AND '" & LastDate & "') " & _
                        "AND (VendorCodeTable.VendorCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') " & _
                        "Union ALL " & _
                        "SELECT InventoryTransactionTable.VendorID, VendorCodeTable.VendorCode, InventoryTransactionTable.TranDate, " & _
                        "Cast(InventoryTransactionTable.PONumber AS NChar(30)), InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.Source, PartCodeTable.PartCode, PartCodeTable.Description, " & _
                        "InventoryTransactionTable.TranQty, InventoryTransactionTable.TranCost, InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, (InventoryTransactionTable.TranQty * InventoryTransactionTable.TranCost) + " & _
                        "InventoryTransactionTable.TranTax +  InventoryTransactionTable.TranFreight AS TotalCost " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "InventoryMasterTable ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID INNER  JOIN " & _
                        "VendorCodeTable ON InventoryTransactionTable.VendorID = VendorCodeTable.VendorID " & _
                        "WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "(InventoryTransactionTable.Source = N'PURCHASE ORDER')  " & _
                        "AND (InventoryTransactionTable.TranDate Between '" & FirstDate & "' AND '" & LastDate & "') " & _
                        "AND (VendorCodeTable.VendorCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') " & _
                        "Union All " & _
                        "SELECT InventoryTransactionTable.VendorID, VendorCodeTable.VendorCode, InventoryTransactionTable.TranDate, " & _
                        "Cast(InventoryTransactionTable.PONumber AS NChar(30)), InventoryTransactionTable.SystemID, " & _
                        "InventoryTransactionTable.Source, PartCodeTable.PartCode, PartCodeTable.Description, " & _
                        "-InventoryTransactionTable.TranQty, InventoryTransactionTable.TranCost, InventoryTransactionTable.TranTax, " & _
                        "InventoryTransactionTable.TranFreight, (-InventoryTransactionTable.TranQty * InventoryTransactionTable.TranCost) - " & _
                        "InventoryTransactionTable.TranTax -  InventoryTransactionTable.TranFreight AS TotalCost " & _
                        "FROM InventoryTransactionTable INNER JOIN " & _
                        "InventoryMasterTable ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                        "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID INNER  JOIN " & _
                        "VendorCodeTable ON InventoryTransactionTable.VendorID = VendorCodeTable.VendorID " & _
                        "WHERE (InventoryTransactionTable.SystemID = " & SystemID & ") AND " & _
                        "(InventoryTransactionTable.Source = N'RETURN') AND (InventoryTransactionTable.TranDate Between '" & _
                        FirstDate & "' AND '" & LastDate & "') AND " & _
                        "(VendorCodeTable.VendorCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "


        ' The caption is built with ToShortDateString, even though the query above concatenates
        ' the dates directly. The vendor code range is again left out of the caption.
        Me.ReportFilterText = "TRAN DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Me.SQLCommand = strSQLCommand

    End Sub
#End Region
End Class
