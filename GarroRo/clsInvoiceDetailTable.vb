' Holds one invoice line item in public fields and moves it between those fields and the rows of a
' DataTable filled from the invoice detail table. It does this through overrides of
' clsTableStandard. The select command takes each detail row through its received purchase-order
' line, the purchase-order line and the inventory record to reach the part code and description,
' and it filters by invoice header ID. GetCurrentRow copies the current row into the fields,
' SaveCurrentRow writes the editable amounts back, and SetDataGrid shows the loaded rows in a
' read-only grid whose columns map to names the query produces.
Option Strict Off
Option Explicit On
Public Class clsInvoiceDetailTable
	Inherits clsTableStandard
	
    Public fldIntInvoiceDetailID As Integer
	Public fldIntInvoiceHeaderID As Integer
    ''' <summary>
    ''' Join key to the received purchase-order line; the select query reaches the part code and
    ''' description through it.
    ''' </summary>
    Public fldIntReceivePODetailID As Integer
    Public fldIntInventoryID As Integer
	Public fldStrPartCode As String
    Public fldStrDescription As String
    ''' <summary>
    ''' The Single amount fields are filled from Double columns through CDec in GetCurrentRow, so
    ''' they hold Single precision, not the column's precision.
    ''' </summary>
    Public fldSngInvoiceQuantity As Single
    Public fldSngInvoicePartCost As Single
	Public fldSngInvoiceSalesTax As Single
	Public fldSngInvoiceFreight As Single
	''' <summary>
	''' Set only in GetCurrentRow, as quantity times cost plus tax plus freight. The query's
	''' InvoiceDetailTotal column leaves out freight: with quantity 2, cost 5, tax 0.8 and freight
	''' 3, this field is 13.8 but the grid total is 10.8.
	''' </summary>
	Public fldSngInvoiceItemTotal As Single
	Public fldBInvoiceTaxable As Boolean
	
	Public Sub New()
		
		fldIntInvoiceDetailID = 0
		fldIntInvoiceHeaderID = 0
		fldIntReceivePODetailID = 0
		fldIntInventoryID = 0
        ' Space(0) gives a zero-length string, so the text fields start empty rather than Nothing.
        fldStrPartCode = Space(0)
        fldStrDescription = Space(0)
        fldSngInvoiceQuantity = 0
        fldSngInvoicePartCost = 0
		fldSngInvoiceSalesTax = 0
		fldSngInvoiceFreight = 0
		fldSngInvoiceItemTotal = 0
		fldBInvoiceTaxable = True
	End Sub
	
	''' <summary>
	''' Builds the typed schema of the master table and registers it in dsMaster1. The table name
	''' set below is the one that SetDataGrid later uses as the grid style's mapping name.
	''' </summary>
	Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("InvoiceDetailID", Type.GetType("System.Int32"))
            .Add("InvoiceHeaderID", Type.GetType("System.Int32"))
            .Add("ReceivePODetailID", Type.GetType("System.Int32"))
            .Add("PartCode", Type.GetType("System.String"))
            .Add("InvoiceQuantity", Type.GetType("System.Double"))
            .Add("InvoicePartCost", Type.GetType("System.Double"))
            .Add("InvoiceSalesTax", Type.GetType("System.Double"))
            .Add("InvoiceFreight", Type.GetType("System.Double"))
            .Add("InvoiceTaxable", Type.GetType("System.Boolean"))
        End With

		' ** Table name |table.
		dtMaster.TableName = "InvoiceDetailTable"
		
		dsMaster1.Tables.Add(dtMaster)

	End Sub
	
	Protected Overrides Function GetBasicSelectCommand() As String

        ' Every join is an INNER JOIN, so a detail row is returned only when its received line,
        ' purchase-order line, inventory record and part code all exist. InvoiceDetailTotal is
        ' computed here as quantity times cost plus sales tax.
        Return "SELECT InvoiceDetailTable.InvoiceDetailID, InvoiceDetailTable.InvoiceHeaderID, " & _
            "InvoiceDetailTable.ReceivePODetailID, InvoiceDetailTable.InvoiceQuantity, " & _
            "InvoiceDetailTable.InvoicePartCost, InvoiceDetailTable.InvoiceSalesTax, " & _
            "InvoiceDetailTable.InvoiceFreight, (InvoiceDetailTable.InvoiceQuantity * " & _
            "InvoiceDetailTable.InvoicePartCost) + InvoiceDetailTable.InvoiceSalesTax AS " & _
            "InvoiceDetailTotal, InvoiceDetailTable.InvoiceTaxable, PartCodeTable.PartCode, " & _
            "PartCodeTable.Description FROM InvoiceDetailTable INNER JOIN ReceivePODetailTable " & _
            "ON InvoiceDetailTable.ReceivePODetailID = ReceivePODetailTable.ReceivePODetailID " & _
            "INNER JOIN PODetailTable ON ReceivePODetailTable.PODetailID = " & _
            "PODetailTable.PODetailID INNER JOIN InventoryMasterTable ON " & _
            "PODetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
            "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

        ' ** Fields list |table.
    End Function
	
	Protected Overrides Sub CreateDeleteCommand()
		
	End Sub
	
	Protected Overrides Sub CreateInsertCommand()
		
	End Sub
	
	Protected Overrides Sub CreateSelectCommand()
        
        ' The basic select gets a filter on the invoice header and is ordered by part code.
        ' Parameters are cleared before the add, so repeated calls keep exactly one
        ' @InvoiceHeaderID parameter, and its value is Criteria.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where InvoiceHeaderID = @InvoiceHeaderID Order By PartCode;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@InvoiceHeaderID", Criteria)
 
	End Sub
	
	Protected Overrides Sub CreateUpdateCommand()
		
	End Sub
	
	Protected Overrides Sub CreateLookForward()
	End Sub
	
	Protected Overrides Sub CreateLookBackward()
	End Sub
	
	Protected Overrides Sub CreateLookCode()
	End Sub
	
	Protected Overrides Sub CreateLookID()
		
	End Sub
	
	Protected Overrides Sub GetCurrentRow()
		
        
		' A row counts as new when there is none, when it is detached from its table, or when
		' column 1 (InvoiceHeaderID, second in both the schema and the query) is DBNull.
		Dim blnNewItem As Boolean
		
		blnNewItem = False
		
		If IsNothing(drCurrentRow) Then
			blnNewItem = True
		ElseIf drCurrentRow.RowState = DataRowState.Detached Then
			blnNewItem = True
		ElseIf IsDBNull(drCurrentRow.Item(1)) Then
			blnNewItem = True
		End If
        
		If Not blnNewItem Then
            ' Values are read by column name with implicit conversions (Option Strict Off). A
            ' DBNull in any of these columns would throw on assignment. The query has no
            ' InventoryID, so fldIntInventoryID keeps its earlier value here.
            fldIntInvoiceDetailID = drCurrentRow("InvoiceDetailID")
            fldIntInvoiceHeaderID = drCurrentRow("InvoiceHeaderID")
            fldIntReceivePODetailID = drCurrentRow("ReceivePODetailID")
            fldStrPartCode = drCurrentRow("PartCode")
            fldStrDescription = drCurrentRow("Description")
            ' CDec turns the Double into Decimal, which is then narrowed implicitly into the
            ' Single field.
            fldSngInvoiceQuantity = CDec(drCurrentRow("InvoiceQuantity"))
            fldSngInvoicePartCost = CDec(drCurrentRow("InvoicePartCost"))
            fldBInvoiceTaxable = drCurrentRow("InvoiceTaxable")
            fldSngInvoiceSalesTax = CDec(drCurrentRow("InvoiceSalesTax"))
            fldSngInvoiceFreight = CDec(drCurrentRow("InvoiceFreight"))
            fldSngInvoiceItemTotal = (fldSngInvoicePartCost * fldSngInvoiceQuantity) + _
                fldSngInvoiceSalesTax + fldSngInvoiceFreight
        Else
            ' A new row resets every field to the same defaults as the constructor, including
            ' Taxable = True.
            fldIntInvoiceDetailID = 0
            fldIntInvoiceHeaderID = 0
            fldIntReceivePODetailID = 0
            fldIntInventoryID = 0
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldSngInvoiceQuantity = 0
            fldSngInvoicePartCost = 0
            fldBInvoiceTaxable = True
            fldSngInvoiceSalesTax = 0
            fldSngInvoiceFreight = 0
            fldSngInvoiceItemTotal = 0
        End If
        

	End Sub
	
	Protected Overrides Sub SaveCurrentRow()
        ' Only the five amount and flag columns are written back; the keys, part code and
        ' description are left as loaded. drCurrentRow must refer to a row, because there is no
        ' Nothing check.
        drCurrentRow("InvoiceQuantity") = fldSngInvoiceQuantity
        drCurrentRow("InvoicePartCost") = fldSngInvoicePartCost
        drCurrentRow("InvoiceTaxable") = fldBInvoiceTaxable
        drCurrentRow("InvoiceSalesTax") = fldSngInvoiceSalesTax
        drCurrentRow("InvoiceFreight") = fldSngInvoiceFreight
	End Sub
	
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' ** This function is only for lookup tables.

    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' The primary key column name, which SetDataGrid reads through Me.FieldName.
            FieldName = "InvoiceDetailID"
        End Get
    End Property
	
    Public Overrides Sub InitializeClass()
        ' TableName is set before InitializeDataTable is called.
        TableName = "InvoiceDetailTable"
        InitializeDataTable()
    End Sub


    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsDataGridTableStyle As New DataGridTableStyle
        Dim cs As DataGridTextBoxColumn

        ' ** Set the Primary key info |table.
        Dim strPrimaryKey As String
        With Me
            strPrimaryKey = .FieldName
        End With

        ' The grid must already have a table style at index 0, or Item(0) throws. The columns
        ' below are appended to that style.
        tsDataGridTableStyle = dg.TableStyles.Item(0)

        ' ** Part Code column.
        cs = New DataGridTextBoxColumn
        With cs
            ' Formats: N1, N4 and N2 give fixed decimal places, and c2 formats the total as
            ' currency in the current culture.
            .Format = ""
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 300
        End With
        tsDataGridTableStyle.GridColumnStyles.Add(cs)

        ' ** Quantity column.
        cs = New DataGridTextBoxColumn
        With cs
            .Format = "N1"
            .Alignment = HorizontalAlignment.Right
            .MappingName = "InvoiceQuantity"
            .HeaderText = "Qty "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 60
        End With
        tsDataGridTableStyle.GridColumnStyles.Add(cs)

        ' ** Cost column.
        cs = New DataGridTextBoxColumn
        With cs
            .Format = "N4"
            .Alignment = HorizontalAlignment.Right
            .MappingName = "InvoicePartCost"
            .HeaderText = "Cost "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsDataGridTableStyle.GridColumnStyles.Add(cs)

        ' ** Tax column.
        cs = New DataGridTextBoxColumn
        With cs
            .Format = "N2"
            .Alignment = HorizontalAlignment.Right
            .MappingName = "InvoiceSalesTax"
            .HeaderText = "Tax "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsDataGridTableStyle.GridColumnStyles.Add(cs)

        ' ** Total column.
        cs = New DataGridTextBoxColumn
        With cs
            .Format = "c2"
            .Alignment = HorizontalAlignment.Right
            ' InvoiceDetailTotal exists only as a computed column of the select query, so this
            ' column shows values only for tables filled by that query.
            .MappingName = "InvoiceDetailTotal"
            .HeaderText = "Total "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsDataGridTableStyle.GridColumnStyles.Add(cs)

        ' ** Set all the other info for the table.
        With tsDataGridTableStyle
            ' The style binds to the grid only when its mapping name equals the table name set in
            ' CreateTable.
            .MappingName = dtMaster.TableName
        End With
        dg.TableStyles.Add(tsDataGridTableStyle)

        ' ** Do not allow sorting.
        dg.AllowSorting = False

    End Sub


    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Numeric, because Criteria is bound as the integer invoice header ID in
            ' CreateSelectCommand.
            TypeCriteria = eTypeCriteria.NumericCriteria
        End Get
    End Property

End Class
