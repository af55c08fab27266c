' Loads, edits and saves the received-quantity lines of one purchase-order receipt, keeping one
' current row in public fields for a screen to use. The base class runs the SQL built here; the
' select joins each receive line to its PO detail line, inventory record and part code, so one row
' carries both received values and originally ordered values. GetCurrentRow copies the current
' DataRow into the fields and works out tax and totals from fldSngPartsTaxRate; SaveCurrentRow
' writes only the editable received values back. Criteria and RelatedID supply the lookup
' parameters, and SetDataGrid lays out a read-only grid over the same table.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsReceivePODetailTable
    Inherits clsTableStandard


    Private cmdInsPosted As SqlCommand = New SqlCommand


#Region "   DECLARATIONS"
    ''' <summary>
    ''' The OPEN value is put straight into the CreateLookCode SQL as a literal, so only PO lines
    ''' still in that status are found.
    ''' </summary>
    Public Const statusOpenItem As String = "OPEN"
    Public Const statusReceivedItem As String = "RECEIVED"

    ''' <summary>
    ''' GetCurrentRow fills these fields from the current row. SaveCurrentRow writes back only the
    ''' Rec* values and the back-ordered quantity, so changes to IDs, part code or description are
    ''' never saved.
    ''' </summary>
    Public fldIntReceivePODetailID As Integer = 0
    Public fldIntReceivePOHeaderID As Integer = 0
    Public fldIntPODetailID As Integer = 0
    Public fldIntInventoryID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldSngRecQuantity As Single = 0#
    Public fldSngQtyBackOrdered As Single = 0#
    Public fldSngRecPartCost As Single = 0#
    Public fldSngRecSalesTax As Single = 0#
    Public fldSngRecFreight As Single = 0#
    ''' <summary>
    ''' Calculated in GetCurrentRow as extended cost plus tax plus freight. No column stores it, so
    ''' it is never saved.
    ''' </summary>
    Public fldSngRecItemTotal As Single = 0#
    Public fldBRecTaxable As Boolean = True

    ''' <summary>
    ''' These are read-only copies of the ordered values from the joined PODetailTable. They are
    ''' shown for comparison and are not written back.
    ''' </summary>
    Public fldSngPOQuantity As Single = 0#
    Public fldSngPOPartCost As Single = 0#
    Public fldSngPOSalesTax As Single = 0#
    Public fldSngPOFreight As Single = 0#
    Public fldSngPOItemTotal As Single = 0#
    Public fldBPOTaxable As Boolean = True


    Public fldSngPOQtyReceived As Single = 0

    ''' <summary>
    ''' A fraction multiplied by extended cost. For example, 0.07 * (10 * 2.5) = 1.75. It stays 0
    ''' unless the caller sets it before a row is read, and then every computed tax is 0.
    ''' </summary>
    Public fldSngPartsTaxRate As Single = 0#
#End Region

#Region "  = Manual CREATE TABLE ="
    ''' <summary>
    ''' Builds the table's columns by hand. The column names must match those in the select text so
    ''' a fill lines up. Quantities and money are held as Double here, while the SQL parameters send
    ''' them as Decimal.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("ReceivePODetailID", Type.GetType("System.Int32"))
            .Add("ReceivePOHeaderID", Type.GetType("System.Int32"))
            .Add("PODetailID", Type.GetType("System.Int32"))
            .Add("PartCode", Type.GetType("System.String"))
            .Add("RecQuantity", Type.GetType("System.Double"))
            .Add("QtyBackordered", Type.GetType("System.Double"))
            .Add("RecPartCost", Type.GetType("System.Double"))
            .Add("RecSalesTax", Type.GetType("System.Double"))
            .Add("RecFreight", Type.GetType("System.Double"))
            .Add("RecTaxable", Type.GetType("System.Boolean"))
        End With
        ' SetDataGrid uses this name as the table style's MappingName. Renaming it here means the
        ' grid style must still match it.
        dtMaster.TableName = "PODetailTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
#End Region

#Region "  = Basic select command for GET LookUp Command ="
    ''' <summary>
    ''' Has no WHERE clause, so each caller appends its own. CreateSelectCommand and the refresh at
    ''' the end of the update both use it. Because all joins are INNER, a receive line whose PO
    ''' detail, inventory or part code row is missing is left out. RecItemTotal here is quantity
    ''' times cost plus tax, without freight. For example, 4 * 2.5 + 0.7 = 10.7.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT ReceivePODetailTable.ReceivePODetailID, " _
            & "ReceivePODetailTable.ReceivePOHeaderID, " _
            & "ReceivePODetailTable.PODetailID, " _
            & "ReceivePODetailTable.QtyBackOrdered, " _
            & "ReceivePODetailTable.RecQuantity, " _
            & "ReceivePODetailTable.RecPartCost, " _
            & "ReceivePODetailTable.RecSalesTax, " _
            & "ReceivePODetailTable.RecFreight, " _
            & "(ReceivePODetailTable.RecQuantity * ReceivePODetailTable.RecPartCost) " _
            & "+ ReceivePODetailTable.RecSalesTax AS RecItemTotal, " _
            & "ReceivePODetailTable.RecTaxable, " _
            & "PartCodeTable.PartCode, " _
            & "PartCodeTable.Description, " _
            & "PODetailTable.InventoryID, " _
            & "PODetailTable.Quantity AS POQuantity, " _
            & "PODetailTable.PartCost AS POPartCost, " _
            & "PODetailTable.SalesTax AS POSalesTax, " _
            & "PODetailTable.Freight AS POFreight, " _
            & "PODetailTable.QtyReceived AS POQtyReceived, " _
            & "PODetailTable.Taxable AS POTaxable " _
            & "FROM ReceivePODetailTable " _
            & "INNER JOIN PODetailTable ON ReceivePODetailTable.PODetailID = PODetailTable.PODetailID " _
            & "INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID " _
            & "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

    End Function
#End Region

#Region " xx DELETE command, INSERT, and UPDATE commands not needed with new data manager.   Use SQL Commands Instead =  "
    ''' <summary>
    ''' Optimistic concurrency. The row is deleted only if every listed column still equals the
    ''' value originally loaded. If another user changed any of them, no row matches and nothing is
    ''' deleted.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        ' This method was generated because of an update or delete stored procedure reference in the object.
        ' update the SqlDataAdapter DeleteCommand.
        With cmdSQLDelete
            ' Add the parameters.
            With .Parameters
                ' Each parameter is bound to its source column at DataRowVersion.Original. Scales
                ' follow the stored types: freight has 2 decimals, cost and tax have 4, and
                ' quantities have 1.
                .Add(New SqlParameter("@Original_ReceivePODetailID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, 0, 0, "ReceivePODetailID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_RecFreight", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 2, "RecFreight", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_PODetailID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, 0, 0, "PODetailID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_RecPartCost", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 4, "RecPartCost", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_QtyBackOrdered", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 1, "QtyBackOrdered", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_RecQuantity", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 1, "RecQuantity", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_ReceivePOHeaderID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, 0, 0, "ReceivePOHeaderID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_RecSalesTax", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 4, "RecSalesTax", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_RecTaxable", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, 0, 0, "RecTaxable", DataRowVersion.Original, Nothing))
            End With
            ' Command Text to DELETE all records
            .CommandText = "DELETE FROM ReceivePODetailTable WHERE " _
                & "(ReceivePODetailID = @Original_ReceivePODetailID) " _
                & "AND (RecFreight = @Original_RecFreight) " _
                & "AND (PODetailID = @Original_PODetailID) " _
                & "AND (RecPartCost = @Original_RecPartCost) " _
                & "AND (QtyBackOrdered = @Original_QtyBackOrdered) " _
                & "AND (RecQuantity = @Original_RecQuantity) " _
                & "AND (ReceivePOHeaderID = @Original_ReceivePOHeaderID) " _
                & "AND (RecSalesTax = @Original_RecSalesTax) " _
                & "AND (RecTaxable = @Original_RecTaxable)"
            Return
        End With
    End Sub
    '
    Protected Overrides Sub CreateInsertCommand()
    End Sub
    '
    Protected Overrides Sub CreateUpdateCommand()
        ' This method was generated because of an update or delete stored procedure reference in the object.
        ' update the SqlDataAdapter UpdateCommand.
        With cmdSQLUpdate
            ' Add the parameters.
            With .Parameters
                ' These take the current row version by default.
                .Add(New SqlParameter("@ReceivePOHeaderID", SqlDbType.Int, 4, "ReceivePOHeaderID"))
                .Add(New SqlParameter("@PODetailID", SqlDbType.Int, 4, "PODetailID"))
                .Add(New SqlParameter("@RecQuantity", SqlDbType.Decimal, 9, _
                    ParameterDirection.Input, False, 18, 1, "RecQuantity", DataRowVersion.Current, Nothing))

                .Add(New SqlParameter("@QtyBackOrdered", SqlDbType.Decimal, 9, _
                    ParameterDirection.Input, False, 18, 1, "QtyBackOrdered", DataRowVersion.Current, Nothing))

                .Add(New SqlParameter("@RecPartCost", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 4, "RecPartCost", DataRowVersion.Current, Nothing))

                .Add(New SqlParameter("@RecSalesTax", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 4, "RecSalesTax", DataRowVersion.Current, Nothing))

                .Add(New SqlParameter("@RecFreight", SqlDbType.Decimal, 9, _
                        ParameterDirection.Input, False, 18, 2, "RecFreight", DataRowVersion.Current, Nothing))

                .Add(New SqlParameter("@RecTaxable", SqlDbType.Bit, 1, "RecTaxable"))

                ' The Original_* parameters feed the WHERE clause, so the update is skipped if the
                ' stored row no longer matches what was loaded.
                .Add(New SqlParameter("@Original_ReceivePODetailID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, 0, 0, "ReceivePODetailID", DataRowVersion.Original, Nothing))

                .Add(New SqlParameter("@Original_RecFreight", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 2, "RecFreight", DataRowVersion.Original, Nothing))

                .Add(New SqlParameter("@Original_PODetailID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, 0, 0, "PODetailID", DataRowVersion.Original, Nothing))

                .Add(New SqlParameter("@Original_RecPartCost", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 4, "RecPartCost", DataRowVersion.Original, Nothing))

                .Add(New SqlParameter("@Original_QtyBackOrdered", SqlDbType.Decimal, 9, _
                    ParameterDirection.Input, False, 18, 1, "QtyBackOrdered", DataRowVersion.Original, Nothing))

                .Add(New SqlParameter("@Original_RecQuantity", SqlDbType.Decimal, 9, _
                    ParameterDirection.Input, False, 18, 1, "RecQuantity", DataRowVersion.Original, Nothing))


                .Add(New SqlParameter("@Original_ReceivePOHeaderID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, 0, 0, "ReceivePOHeaderID", DataRowVersion.Original, Nothing))

                .Add(New SqlParameter("@Original_RecSalesTax", SqlDbType.Decimal, 9, _
                ParameterDirection.Input, False, 18, 4, "RecSalesTax", DataRowVersion.Original, Nothing))

                .Add(New SqlParameter("@Original_RecTaxable", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, 0, 0, "RecTaxable", DataRowVersion.Original, Nothing))

                ' Used only by the trailing select, so the adapter can reread the saved row with
                ' its joined columns and the recalculated RecItemTotal.
                .Add(New SqlParameter("@ReceivePODetailID", SqlDbType.Int, 4, "ReceivePODetailID"))
            End With

            ' Update command
            .CommandText = "UPDATE ReceivePODetailTable SET RecQuantity = @RecQuantity, " _
                    & "QtyBackOrdered = @QtyBackOrdered, " _
                    & "RecPartCost = @RecPartCost, " _
                    & "RecSalesTax = @RecSalesTax, " _
                    & "RecFreight = @RecFreight, " _
                    & "RecTaxable = @RecTaxable " _
                    & "WHERE (ReceivePODetailID = @Original_ReceivePODetailID) " _
                    & "AND (PODetailID = @Original_PODetailID) " _
                    & "AND (RecPartCost = @Original_RecPartCost) " _
                    & "AND (QtyBackOrdered = @Original_QtyBackOrdered) " _
                    & "AND (RecQuantity = @Original_RecQuantity) " _
                    & "AND (ReceivePOHeaderID = @Original_ReceivePOHeaderID) " _
                    & "AND (RecSalesTax = @Original_RecSalesTax) " _
                    & "AND (RecTaxable = @Original_RecTaxable); " _
                    & GetBasicSelectCommand() _
                    & " WHERE (ReceivePODetailID = @ReceivePODetailID)"

        End With
    End Sub
#End Region

#Region "   = Manual Lookup Commands =   "
    '
    Protected Overrides Sub CreateSelectCommand()
        ' Command Text to SELECT all records, &
        ' order by Part Code
        With cmdSQLSelect
            ' Criteria holds the receipt header ID, which TypeCriteria marks as numeric. Lines
            ' come back sorted by part code.
            .CommandText = GetBasicSelectCommand() _
                & " Where ReceivePOHeaderID = @ReceivePOHeaderID Order By PartCode;"
            ' CreateLookCode reuses this same command object with other parameters. Clearing first
            ' stops stale or duplicate parameter names from carrying over.
            .Parameters.Clear()
            .Parameters.AddWithValue("@ReceivePOHeaderID", Criteria)
        End With
    End Sub
    '
    Protected Overrides Sub CreateLookForward()
    End Sub
    '
    Protected Overrides Sub CreateLookBackward()
    End Sub
    '
    Protected Overrides Sub CreateLookCode()

        ' Searches PODetailTable rather than the receive table, to find an open line on a given PO
        ' for a part code. RelatedID is the PO header and Criteria is the part code. The result
        ' has only PO columns, with no ReceivePODetailID or Rec* values.
        With cmdSQLSelect
            .CommandText = "SELECT PODetailTable.PODetailID, PartCodeTable.PartCode, " _
                & "PartCodeTable.Description, PODetailTable.Quantity AS POQuantity, " _
                & "PODetailTable.PartCost AS POPartCost, PODetailTable.SalesTax AS POSalesTax, " _
                & "PODetailTable.Freight AS POFreight, PODetailTable.QtyReceived AS POQtyReceived, " _
                & "PODetailTable.Taxable AS POTaxable " _
                & "FROM PODetailTable " _
                & "INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID " _
                & "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " _
                & "Where (PODetailTable.POHeaderID = @POHeaderID) " _
                & "AND (PODetailTable.ItemStatus = '" & statusOpenItem & "') " _
                & "AND (PartCodeTable.PartCode = @PartCode) " _
                & "ORDER BY PartCodeTable.PartCode"
            ' Same reason as in CreateSelectCommand: the shared command may still hold the
            ' previous lookup's parameters.
            .Parameters.Clear()
            .Parameters.AddWithValue("@POHeaderID", RelatedID)
            .Parameters.AddWithValue("@PartCode", Criteria)
        End With

    End Sub
    '
    Protected Overrides Sub CreateLookID()

    End Sub
    '
#End Region

#Region "   = Update Data Fields from Data Row =    "
    '
    ' Get the data from the object, and load them into the relevant fields of 
    ' that specific screen
    Protected Overrides Sub GetCurrentRow()

        ' A missing row, a detached row, or a null second column all load the defaults instead.
        ' Item(1) is ReceivePOHeaderID in both CreateTable's column order and the select list.
        Dim Empty As Boolean = False

        If IsNothing(drCurrentRow) Then
            Empty = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            Empty = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            Empty = True
        End If

        If Empty = False Then

            fldIntReceivePODetailID = CInt(drCurrentRow.Item("ReceivePODetailID"))
            fldIntReceivePOHeaderID = CInt(drCurrentRow.Item("ReceivePOHeaderID"))
            fldIntPODetailID = CInt(drCurrentRow.Item("PODetailID"))
            ' InventoryID, Description and the PO* columns exist only when the row came from the
            ' joined select, not from CreateTable's column list.
            fldIntInventoryID = CInt(drCurrentRow.Item("InventoryID"))

            fldStrPartCode = CStr(drCurrentRow.Item("PartCode"))
            fldStrDescription = CStr(drCurrentRow.Item("Description"))
            ' Values arrive as numbers from the database or Double columns. CDec and then CSng
            ' narrow them to the Single fields.
            fldSngRecQuantity = CSng(CDec(drCurrentRow.Item("RecQuantity")))
            fldSngQtyBackOrdered = CSng(drCurrentRow.Item("QtyBackOrdered"))
            fldSngRecPartCost = CSng(CDec(drCurrentRow.Item("RecPartCost")))
            fldBRecTaxable = CBool(drCurrentRow.Item("RecTaxable"))
            ' Tax is recalculated from the rate rather than read from the stored RecSalesTax
            ' column. For example, rate 0.08, quantity 5, cost 3 gives tax 1.2. Adding freight 2
            ' then gives a total of 15 + 1.2 + 2 = 18.2.
            If fldBRecTaxable Then
                fldSngRecSalesTax = fldSngPartsTaxRate * (fldSngRecQuantity * fldSngRecPartCost)
            Else
                fldSngRecSalesTax = 0
            End If
            fldSngRecFreight = CSng(CDec(drCurrentRow.Item("RecFreight")))
            fldSngRecItemTotal = (fldSngRecPartCost * fldSngRecQuantity) + fldSngRecSalesTax + fldSngRecFreight

            fldSngPOQuantity = CSng(CDec(drCurrentRow.Item("POQuantity")))
            fldSngPOPartCost = CSng(CDec(drCurrentRow.Item("POPartCost")))
            fldBPOTaxable = CBool(drCurrentRow.Item("POTaxable"))
            ' The ordered side uses the same rule with the PO quantity and cost, so both totals
            ' rest on one tax rate.
            If fldBPOTaxable Then
                fldSngPOSalesTax = fldSngPartsTaxRate * (fldSngPOQuantity * fldSngPOPartCost)
            Else
                fldSngPOSalesTax = 0
            End If
            fldSngPOFreight = CSng(CDec(drCurrentRow.Item("POFreight")))
            fldSngPOItemTotal = (fldSngPOPartCost * fldSngPOQuantity) + fldSngPOSalesTax + fldSngPOFreight

            fldSngPOQtyReceived = CSng(CDec(drCurrentRow.Item("POQtyReceived")))

        Else

            ' Resets to the same defaults as the declarations, with both taxable flags True, so a
            ' screen shows a blank line rather than the last row's values.
            fldIntReceivePODetailID = 0
            fldIntReceivePOHeaderID = 0
            fldIntPODetailID = 0
            fldIntInventoryID = 0
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)

            fldSngRecQuantity = 0
            fldSngQtyBackOrdered = 0
            fldSngRecPartCost = 0
            fldBRecTaxable = True
            fldSngRecSalesTax = 0
            fldSngRecFreight = 0
            fldSngRecItemTotal = 0

            fldSngPOQuantity = 0
            fldSngPOPartCost = 0
            fldBPOTaxable = True
            fldSngPOSalesTax = 0
            fldSngPOFreight = 0
            fldSngPOItemTotal = 0

            fldSngPOQtyReceived = 0

        End If

    End Sub
#End Region

#Region "   = Update Data Row from INPUT Var Data =   "
    '
    ' Save data to the DataRow
    Protected Overrides Sub SaveCurrentRow()

        ' drCurrentRow is used with no null check, so a current row must exist. RecSalesTax saves
        ' whatever the field holds, which is the value from GetCurrentRow unless the caller
        ' changed it. The item total is not stored.
        drCurrentRow.Item("RecQuantity") = fldSngRecQuantity
        drCurrentRow.Item("RecPartCost") = fldSngRecPartCost
        drCurrentRow.Item("RecTaxable") = fldBRecTaxable
        drCurrentRow.Item("RecSalesTax") = fldSngRecSalesTax
        drCurrentRow.Item("RecFreight") = fldSngRecFreight

        drCurrentRow.Item("QtyBackOrdered") = fldSngQtyBackOrdered

    End Sub
#End Region

#Region "   = Lookup Criteria =   "
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    ''' <summary>
    ''' Names the key column of the received detail rows.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ReceivePODetailID"
        End Get
    End Property
#End Region

#Region "   = Process Module Methods =  "
    '
    Public Overrides Sub InitializeClass()

        ' The table name is set before InitializeDataTable runs, so it is in place for that call.
        TableName = "ReceivePODetailTable"

        InitializeDataTable()

    End Sub

    '
#End Region

#Region "   = DataGrid Control Settings =    "
    '
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim strTableName As String
        Dim tsDataGrid As New DataGridTableStyle

        strTableName = FieldName

        With dg
            ' Reuses the grid's first existing table style, so the grid must already hold one.
            ' Item(0) on an empty collection raises an error.
            tsDataGrid = .TableStyles.Item(0)
            Dim TextCol As New DataGridTextBoxColumn

            With TextCol
                .Format = ""
                .MappingName = "PartCode"
                .HeaderText = "Part Code"
                ' Every column is read-only with its text box disabled, so the grid is for display
                ' only. Edits go through the public fields and SaveCurrentRow.
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 300
            End With
            tsDataGrid.GridColumnStyles.Add(TextCol)

            TextCol = New DataGridTextBoxColumn
            With TextCol
                ' N1 matches the one-decimal scale that quantities are saved with.
                .Format = "N1"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "RecQuantity"
                .HeaderText = "Qty "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 60
            End With
            tsDataGrid.GridColumnStyles.Add(TextCol)

            TextCol = New DataGridTextBoxColumn
            With TextCol
                ' N4 matches the four-decimal scale used for part cost and sales tax.
                .Format = "N4"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "RecPartCost"
                .HeaderText = "Cost "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            tsDataGrid.GridColumnStyles.Add(TextCol)


            TextCol = New DataGridTextBoxColumn
            With TextCol
                .Format = "N4"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "RecSalesTax"
                .HeaderText = "Tax "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            tsDataGrid.GridColumnStyles.Add(TextCol)


            TextCol = New DataGridTextBoxColumn
            With TextCol
                ' Shows RecItemTotal from the select expression as currency with two decimals.
                ' That value does not include freight.
                .Format = "c2"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "RecItemTotal"
                .HeaderText = "Total "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            tsDataGrid.GridColumnStyles.Add(TextCol)

            ' Must equal dtMaster.TableName, which CreateTable sets to PODetailTable, or the style
            ' does not apply to the bound table.
            tsDataGrid.MappingName = dtMaster.TableName
            .TableStyles.Add(tsDataGrid)
            ' Sorting is turned off, so the grid keeps the part-code order from the select.
            .AllowSorting = False
        End With

    End Sub
#End Region

    ''' <summary>
    ''' Tells the base class that Criteria is a number, which fits the receipt header ID used in
    ''' CreateSelectCommand.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property
End Class
'
