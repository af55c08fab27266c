' Wraps the inventory transaction history table for browsing: it builds the SQL that lists
' transactions with their vendor, employee, part and location codes, and sets up the grid that
' shows them. InitializeClass fills the base lists of filters, sort orders and search types and
' picks defaults; CreateSelectCommand later reads the chosen sort, search type, criteria and
' filter to build the WHERE and ORDER BY. GetCurrentRow copies the current data row into the
' public fields and derives old, new, current and transaction totals from them. The sort names
' must be identical in InitializeClass, CreateSelectCommand and TypeCriteria, or a sort falls
' through to the part-code default.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports FWRptShared.clsODBC

Public Class clsInventoryTransactionTable
    Inherits clsTableStandard

#Region "Constants"
    ''' <summary>
    ''' Filter values offered in InitializeClass. CreateSelectCommand compares each one with the
    ''' Source column, except TRANSFER, which matches both 'TRANSFER IN' and 'TRANSFER OUT'.
    ''' </summary>
    Public Const typePO As String = "PURCHASE ORDER"
    Public Const typeAdj As String = "ADJUSTMENT"
    Public Const typeReturn As String = "RETURN"
    Public Const typeTransfer As String = "TRANSFER"
    Public Const typeSupplies As String = "SUPPLIES"
    Public Const typeFluidTicket As String = "FLUID TICKET"
    ''' <summary>
    ''' Sort names listed in InitializeClass and matched by Select Case in CreateSelectCommand and
    ''' TypeCriteria. Any text not matched there is searched and ordered by part code.
    ''' </summary>
    Protected Const sortPartCode As String = "PART CODE"
    Protected Const sortLocationCode As String = "LOCATION CODE"
    Protected Const sortUserName As String = "USER NAME"
    Protected Const sortSource As String = "SOURCE"
    Protected Const sortTranNo As String = "TRANSACTION #"
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Protected Const sortTicketID As String = "TICKET ID"
#End Region

#Region "Public Fields"
    ''' <summary>
    ''' Public copies of the current row, filled by GetCurrentRow. Everything is reset to zero,
    ''' empty or Nothing when there is no usable row.
    ''' </summary>
    Public fldIntTransactionID As Integer = 0
    Public fldIntInventoryID As Integer = 0
    Public fldIntTicketID As Integer = 0
    Public fldIntVendorID As Integer = 0
    Public fldStrVendorCode As String = Space(0)
    Public fldIntEmployeeID As Integer = 0
    Public fldStrEmployeeCode As String = Space(0)
    ''' <summary>
    ''' Left as Nothing, which is DateTime.MinValue, when there is no row or TranDate is DBNull.
    ''' </summary>
    Public fldDateTranDate As DateTime = Nothing
    Public fldStrPONumber As String = Space(0)
    Public fldStrSource As String = Space(0)
    Public fldStrUserName As String = Space(0)

    Public fldStrPartCode As String = Space(0)
    Public fldStrLocationCode As String = Space(0)
    ''' <summary>
    ''' The Total fields are not read from the row. GetCurrentRow computes each one as cost times
    ''' quantity.
    ''' </summary>
    Public fldSngOldQtyOnHand As Single = 0
    Public fldSngOldPartCost As Single = 0
    Public fldSngOldTotal As Single = 0
    Public fldSngNewQtyOnHand As Single = 0
    Public fldSngNewPartCost As Single = 0
    Public fldSngNewTotal As Single = 0
    ''' <summary>
    ''' Current values come from the inventory master. The query returns QtyOnHand plus QtyOnRO as
    ''' QtyOnHand, not the transaction's own quantities.
    ''' </summary>
    Public fldSngCurrentQtyOnHand As Single = 0
    Public fldSngCurrentPartCost As Single = 0
    Public fldSngCurrentTotal As Single = 0
    Public fldSngTranQuantity As Single = 0
    Public fldSngTranCost As Single = 0
    Public fldSngTranTax As Single = 0
    Public fldSngTranFreight As Single = 0
    ''' <summary>
    ''' Transaction cost times quantity, plus freight and tax.
    ''' </summary>
    Public fldSngTranTotal As Single = 0
#End Region

#Region "Standard Table Inherited Methods and Properties"
    ''' <summary>
    ''' Quantities and costs are stored as Double columns here, while the public fields are Single.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TransactionID", Type.GetType("System.Int32"))
            .Add("InventoryID", Type.GetType("System.Int32"))
            .Add("TicketID", Type.GetType("System.Int32"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("TranDate", Type.GetType("System.DateTime"))
            .Add("PONumber", Type.GetType("System.String"))
            .Add("Source", Type.GetType("System.String"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("OldQtyOnHand", Type.GetType("System.Double"))
            .Add("OldPartCost", Type.GetType("System.Double"))
            .Add("NewQtyOnHand", Type.GetType("System.Double"))
            .Add("NewPartCost", Type.GetType("System.Double"))
            .Add("TranQty", Type.GetType("System.Double"))
            .Add("TranCost", Type.GetType("System.Double"))
            .Add("TranTax", Type.GetType("System.Double"))
            .Add("TranFreight", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))

        End With
        ' The table name must equal the MappingName set in SetDataGrid; a DataGrid applies a table
        ' style only to a table with that name.
        dtMaster.TableName = "InventoryTransactionTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    ''' <summary>
    ''' TOP intMaxRecords caps how many rows one query returns. Every join is INNER, so a
    ''' transaction with no matching inventory, vendor, employee, part or location row is left out
    ''' of the results. The string ends with a space so CreateSelectCommand can append its WHERE
    ''' clause directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Dim strSQL As String
        strSQL = "SELECT TOP " & intMaxRecords.ToString & " InventoryTransactionTable.TransactionID, " & _
                 "InventoryTransactionTable.SystemID, " & _
                 "InventoryTransactionTable.InventoryID, " & _
                 "InventoryTransactionTable.TicketID, " & _
                 "InventoryTransactionTable.VendorID, " & _
                 "VendorCodeTable.VendorCode, " & _
                 "InventoryTransactionTable.EmployeeID, " & _
                 "EmployeeMasterTable.EmployeeCode, " & _
                 "InventoryTransactionTable.PONumber, " & _
                 "InventoryTransactionTable.Source, " & _
                 "InventoryTransactionTable.UserName, " & _
                 "InventoryTransactionTable.TranDate, " & _
                 "InventoryTransactionTable.OldQtyOnHand, " & _
                 "InventoryTransactionTable.OldPartCost, " & _
                 "InventoryTransactionTable.NewQtyOnHand, " & _
                 "InventoryTransactionTable.NewPartCost, " & _
                 "InventoryTransactionTable.TranQty, " & _
                 "InventoryTransactionTable.TranCost, " & _
                 "InventoryTransactionTable.TranTax, " & _
                 "InventoryTransactionTable.TranFreight, " & _
                 "PartCodeTable.PartCode, LocationCodeTable.LocationCode, " & _
                 "InventoryMasterTable.QtyOnHand + InventoryMasterTable.QtyOnRO AS QtyOnHand, " & _
                 "InventoryMasterTable.PartCost " & _
                  "FROM InventoryTransactionTable " & _
                  "INNER JOIN InventoryMasterTable ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & _
                  "INNER JOIN VendorCodeTable ON InventoryTransactionTable.VendorID = VendorCodeTable.VendorID " & _
                  "INNER JOIN EmployeeMasterTable ON InventoryTransactionTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
                  "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                  "INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID "

        Return strSQL
    End Function
    Protected Overrides Sub CreateSelectCommand()

        Dim searchField As String = Space(0)
        Dim orderBy As String = Space(0)
        ' Quotes are doubled so text criteria stay inside the SQL literal, e.g. O'NEIL becomes
        ' O''NEIL. The numeric cases use strCriteria directly instead.
        Dim criteria As String = Replace(strCriteria, "'", "''")

        Select Case strSortOrder
            Case sortTicketID
                orderBy = "TicketID, TransactionID"
                ' Val takes the leading number and Str turns it back into text. For example,
                ' "12abc" yields " 12", and empty criteria yield 0, so the search starts at
                ' TicketID 0.
                searchField = "Where InventoryTransactionTable.TicketID  >= " + Str(Val(strCriteria)) + " "
            Case sortLocationCode
                orderBy = "LocationCode, PartCode, TransactionID"
                ' FIND FIRST uses >= with the same column as the ORDER BY, so the result starts at
                ' the first code not below the criteria. For example, BRK returns up to
                ' intMaxRecords rows from the first location code at or after BRK. Any other
                ' search type becomes a LIKE '%criteria%' contains match.
                If strTypeSearch = "FIND FIRST" Then
                    searchField = "Where LocationCode  >= '" + criteria + "' "
                Else
                    searchField = "Where LocationCode Like '%" + criteria + "%' "
                End If
            Case sortSource
                orderBy = "Source, PartCode, LocationCode, TransactionID"
                If strTypeSearch = "FIND FIRST" Then
                    searchField = "Where Source  >= '" + criteria + "' "
                Else
                    searchField = "Where Source Like '%" + criteria + "%' "
                End If
            Case sortUserName
                orderBy = "UserName, PartCode, LocationCode, TransactionID"
                If strTypeSearch = "FIND FIRST" Then
                    searchField = "Where UserName  >= '" + criteria + "' "
                Else
                    searchField = "Where UserName Like '%" + criteria + "%' "
                End If
            Case sortTranNo
                orderBy = "TransactionID"
                ' Same Val/Str handling as the ticket case, so non-numeric criteria start the list
                ' at transaction 0.
                searchField = "Where TransactionID  >= " + Str(Val(strCriteria)) + " "
            Case sortVendorCode
                orderBy = "VendorCode, LocationCode, TransactionID"
                If strTypeSearch = "FIND FIRST" Then
                    searchField = "Where VendorCode  >= '" + criteria + "' "
                Else
                    searchField = "Where VendorCode Like '%" + criteria + "%' "
                End If
            Case sortEmployeeCode
                orderBy = "EmployeeCode, LocationCode, TransactionID"
                If strTypeSearch = "FIND FIRST" Then
                    searchField = "Where EmployeeCode  >= '" + criteria + "' "
                Else
                    searchField = "Where EmployeeCode Like '%" + criteria + "%' "
                End If
            ' Part code is both the default sort and the fallback for any unrecognised sort name.
            Case Else
                orderBy = "PartCode, LocationCode, TransactionID"
                If strTypeSearch = "FIND FIRST" Then
                    searchField = "Where PartCode  >= '" + criteria + "' "
                Else
                    searchField = "Where PartCode Like '%" + criteria + "%' "
                End If
        End Select

        'Add in any filtering of data on the query to limit records on select
        If strFilter <> "NO FILTER" Then
            ' Transfers are recorded as two Source values, so this filter accepts either one.
            If strFilter = typeTransfer Then
                searchField &= " AND (Source = 'TRANSFER IN' OR Source = 'TRANSFER OUT') "
            Else
                searchField &= " AND Source = '" & Replace(Filter, "'", "''") & " ' "
            End If
        End If

        ' The ORDER BY columns are unqualified joined names such as PartCode and LocationCode;
        ' this works because those names are unique across the joined tables.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() + searchField + " Order By " + orderBy + ";"

    End Sub
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Dim functionReturnValue As String
            Return functionReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Reads the row by column name, so the query has to return every aliased column used here,
    ''' including VendorCode, EmployeeCode, PartCode, LocationCode, QtyOnHand and PartCost. Any
    ''' other layout raises an error on the missing names.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim noRow As Boolean = False

        ' A missing row, a detached row, or a row whose second column is DBNull all count as no
        ' row and clear every field.
        If IsNothing(drCurrentRow) Then
            noRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            noRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            noRow = True
        End If

        If noRow = False Then
            fldIntTransactionID = drCurrentRow.Item("TransactionID")
            fldIntInventoryID = drCurrentRow.Item("InventoryID")
            fldIntTicketID = drCurrentRow.Item("TicketID")
            fldIntVendorID = drCurrentRow.Item("VendorID")
            fldStrVendorCode = drCurrentRow.Item("VendorCode")
            fldIntEmployeeID = drCurrentRow.Item("EmployeeID")
            fldStrEmployeeCode = drCurrentRow.Item("EmployeeCode")
            ' Only TranDate is checked for DBNull. The other columns are assigned directly and
            ' will throw if they come back DBNull.
            If Not IsDBNull(drCurrentRow.Item("TranDate")) Then
                fldDateTranDate = drCurrentRow.Item("TranDate")
            Else
                fldDateTranDate = Nothing
            End If
            fldStrPONumber = drCurrentRow.Item("PONumber")
            fldStrSource = drCurrentRow.Item("Source")
            fldStrUserName = drCurrentRow.Item("UserName")
            fldStrPartCode = drCurrentRow.Item("PartCode")
            fldStrLocationCode = drCurrentRow.Item("LocationCode")
            ' Each numeric value goes through Decimal and is then narrowed to the Single field, so
            ' large values or values with many decimals lose precision.
            fldSngOldQtyOnHand = CDec(drCurrentRow.Item("OldQtyOnHand"))
            fldSngOldPartCost = CDec(drCurrentRow.Item("OldPartCost"))
            ' Totals are worked out from the already-converted Single values. For example, an old
            ' cost of 2.50 with 4 on hand gives 10.
            fldSngOldTotal = fldSngOldPartCost * fldSngOldQtyOnHand
            fldSngNewQtyOnHand = CDec(drCurrentRow.Item("NewQtyOnHand"))
            fldSngNewPartCost = CDec(drCurrentRow.Item("NewPartCost"))
            fldSngNewTotal = fldSngNewPartCost * fldSngNewQtyOnHand
            fldSngCurrentQtyOnHand = CDec(drCurrentRow.Item("QtyOnHand"))
            fldSngCurrentPartCost = CDec(drCurrentRow.Item("PartCost"))
            fldSngCurrentTotal = fldSngCurrentPartCost * fldSngCurrentQtyOnHand
            fldSngTranQuantity = CDec(drCurrentRow.Item("TranQty"))
            fldSngTranCost = CDec(drCurrentRow.Item("TranCost"))
            fldSngTranTax = CDec(drCurrentRow.Item("TranTax"))
            fldSngTranFreight = CDec(drCurrentRow.Item("TranFreight"))
            ' Cost is multiplied by quantity, then freight and tax are added once. For example,
            ' cost 2.5, quantity 4, freight 1 and tax 0.8 give 10 + 1 + 0.8 = 11.8.
            fldSngTranTotal = CDec(fldSngTranCost * fldSngTranQuantity + fldSngTranFreight + fldSngTranTax)

        Else
            fldIntTransactionID = 0
            fldIntInventoryID = 0
            fldIntTicketID = 0
            fldIntVendorID = 0
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldStrVendorCode = Space(0)
            fldDateTranDate = Nothing
            fldStrPONumber = Space(0)
            fldStrSource = Space(0)
            fldStrUserName = Space(0)
            fldStrPartCode = Space(0)
            fldStrLocationCode = Space(0)
            fldSngOldQtyOnHand = 0
            fldSngOldPartCost = 0
            fldSngOldTotal = 0
            fldSngNewQtyOnHand = 0
            fldSngNewPartCost = 0
            fldSngNewTotal = 0
            fldSngCurrentQtyOnHand = 0
            fldSngCurrentPartCost = 0
            fldSngCurrentTotal = 0
            fldSngTranQuantity = 0
            fldSngTranCost = 0
            fldSngTranTax = 0
            fldSngTranFreight = 0
            fldSngTranTotal = 0
        End If

    End Sub
    ''' <summary>
    ''' Sets the table name, fills the base filter, sort and search lists, sets the defaults, and
    ''' builds the data table last. The strings added here are the exact values that
    ''' CreateSelectCommand tests.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        Dim conCodes As ArrayList
        Dim conSearches As ArrayList
        Dim conSortOrder As ArrayList

        TableName = "InventoryTransactionTable"

        ' conCodes and the other locals are only short names for the base class lists. Setting
        ' them to Nothing afterwards drops the local reference and leaves the filled lists in
        ' place.
        conCodes = colFilters
        With conCodes
            .Add(typeAdj)
            .Add(typePO)
            .Add(typeReturn)
            .Add(typeSupplies)
            .Add(typeTransfer)
            .Add(typeFluidTicket)
            ' NO FILTER is the value CreateSelectCommand checks to skip adding a Source condition.
            .Add("NO FILTER")
        End With
        conCodes = Nothing
        Filter = "NO FILTER"
        conSortOrder = colSortOrders
        With conSortOrder
            .Add(sortPartCode)
            .Add(sortLocationCode)
            .Add(sortSource)
            .Add(sortUserName)
            .Add(sortTranNo)
            .Add(sortVendorCode)
            .Add(sortEmployeeCode)
            .Add(sortTicketID)
        End With
        conSortOrder = Nothing
        ' Part code is the default sort, with FIND FIRST as the default search, so the first query
        ' lists transactions from the lowest part code.
        SortOrder = sortPartCode
        conSearches = colSearches
        With conSearches
            ' These two values select between the >= range search and the LIKE contains search in
            ' CreateSelectCommand.
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        conSearches = Nothing
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub
    ''' <summary>
    ''' Adds one read-only text column per displayed field to the grid's first table style, then
    ''' registers the style under the table's mapping name. Each MappingName must match a column
    ''' name in the loaded table, or that column stays blank.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim gridTableStyle As New DataGridTableStyle
        Dim gridColumn As DataGridTextBoxColumn
        Dim colName As String = FieldName
        gridTableStyle = dg.TableStyles.Item(0)
        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Source"
            .HeaderText = "Source"
            .ReadOnly = True
            .Width = 100
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TicketID"
            .HeaderText = "Ticket ID"
            .ReadOnly = True
            .Width = 75
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .ReadOnly = True
            .Width = 100
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .ReadOnly = True
            .Width = 300
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .ReadOnly = True
            .Width = 150
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .Width = 150
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = ""
            .FormatInfo = Nothing
            ' No format is set, so the date shows in the culture's default DateTime format.
            .MappingName = "TranDate"
            .HeaderText = "Date"
            .ReadOnly = True
            .Width = 70
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            ' N1 shows quantities with one decimal place. c4 shows costs as currency with four
            ' decimals, and c2 is used for tax and freight.
            .Format = ("N1")
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "OldQtyOnHand"
            .HeaderText = "Old Qty On Hand"
            .ReadOnly = True
            .Width = 100
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = ("c4")
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "OldPartCost"
            .HeaderText = "Old Part Cost"
            .ReadOnly = True
            .Width = 110
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Format = "N1"
            .FormatInfo = Nothing
            .MappingName = "NewQtyOnHand"
            .Alignment = HorizontalAlignment.Right
            .HeaderText = "New Qty On Hand"
            .ReadOnly = True
            .Width = 110
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Alignment = HorizontalAlignment.Right
            .Format = ("c4")
            .FormatInfo = Nothing
            .MappingName = "NewPartCost"
            .HeaderText = "New Part Cost"
            .ReadOnly = True
            .Width = 110
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Alignment = HorizontalAlignment.Right
            .Format = "N1"
            .FormatInfo = Nothing
            .MappingName = "TranQty"
            .HeaderText = "Tran. Quantity"
            .ReadOnly = True
            .Width = 110
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Alignment = HorizontalAlignment.Right
            .Format = ("c4")
            .FormatInfo = Nothing
            .MappingName = "TranCost"
            .HeaderText = "Tran. Cost"
            .ReadOnly = True
            .Width = 110
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Alignment = HorizontalAlignment.Right
            .Format = ("c2")
            .FormatInfo = Nothing
            .MappingName = "TranTax"
            .HeaderText = "Tran. Tax"
            .ReadOnly = True
            .Width = 110
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        gridColumn = New DataGridTextBoxColumn
        With gridColumn
            .Alignment = HorizontalAlignment.Right
            .Format = ("c2")
            .FormatInfo = Nothing
            .MappingName = "TranFreight"
            .HeaderText = "Tran. Freight"
            .ReadOnly = True
            .Width = 110
        End With
        gridTableStyle.GridColumnStyles.Add(gridColumn)

        ' Must equal the DataTable name set in CreateTable, otherwise the grid ignores this style.
        gridTableStyle.MappingName = "InventoryTransactionTable"
        dg.TableStyles.Add(gridTableStyle)
    End Sub
    ''' <summary>
    ''' Tells callers whether the current sort takes numeric or text criteria. The two numeric sorts
    ''' are the ones CreateSelectCommand parses with Val.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortTranNo, sortTicketID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
#End Region

End Class
