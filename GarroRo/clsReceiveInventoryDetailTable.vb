' Maps one receive-inventory detail line between SQL Server and an in-memory DataTable, on top of
' the table plumbing inherited from clsTableStandard. The query text from GetBasicSelectCommand is
' reused three ways: as the base of the filtered select, and to re-read the row after each insert
' and update so the joined part, location and bin columns come back with it. GetCurrentRow copies
' the current DataRow into the public fld fields and SaveCurrentRow writes them back. Both
' recompute sales tax from fldSngPartsTaxRate, so that rate must be set before either is called.
' SetDataGrid styles a DataGrid to show the same rows read-only.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class clsReceiveInventoryDetailTable
    Inherits clsTableStandard

    ' list of statuses

    Public Const statusOpenItem As String = "OPEN"
    Public Const statusReceivedItem As String = "RECEIVED"

    ' These variables correspond to lookup tables.
    ' They are added here for read only use to populate
    ' data grids or combo boxes.

    Public fldIntReceiveInventoryDetailID As Integer = 0
    ''' <summary>
    ''' Parent receipt header; the select and all stored rows are filtered by this value.
    ''' </summary>
    Public fldIntReceiveInventoryHeaderID As Integer = 0
    ''' <summary>
    ''' Key into InventoryMasterTable; location, part and bin values are reached only through this
    ''' ID.
    ''' </summary>
    Public fldIntInventoryID As Integer = 0
    ''' <summary>
    ''' LocationID, LocationCode, PartID, PartCode and Description are filled only from joined
    ''' select columns and are never written back by SaveCurrentRow.
    ''' </summary>
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldStrComment As String = Space(0)
    ''' <summary>
    ''' Quantity, cost, tax and freight are held as Single here, while the DataTable columns are
    ''' Double and the SQL parameters are Float.
    ''' </summary>
    Public fldSngQuantity As Single = 0
    Public fldSngPartCost As Single = 0
    ''' <summary>
    ''' A money amount, not a rate; GetCurrentRow and SaveCurrentRow derive it as fldSngPartsTaxRate
    ''' * Quantity * PartCost when the line is taxable.
    ''' </summary>
    Public fldSngSalesTax As Single = 0
    Public fldSngFreight As Single = 0
    ''' <summary>
    ''' Line total including tax and freight, set only by GetCurrentRow; it differs from the
    ''' ItemTotal column in the select, which is Quantity * PartCost alone.
    ''' </summary>
    Public fldSngItemTotal As Single = 0
    ''' <summary>
    ''' Defaults to True, and GetCurrentRow also resets it to True when there is no row, so a fresh
    ''' line counts as taxable.
    ''' </summary>
    Public fldBTaxable As Boolean = True
    ''' <summary>
    ''' Used as a plain multiplier, so a 7% rate must be stored as 0.07. No code here loads it, and
    ''' GetCurrentRow's reset branch leaves it as it is, so it carries over between rows.
    ''' </summary>
    Public fldSngPartsTaxRate As Single = 0

    Dim cmdInsPosted As New SqlCommand

    Protected Overrides Sub CreateTable()

        ' Declares only the columns stored in ReceiveInventoryDetailTable. The joined columns,
        ' such as PartCode, LocationID and ItemTotal, are not declared here, yet GetCurrentRow and
        ' SetDataGrid read them by name.
        Dim myDataColumnCollection As System.Data.DataColumnCollection = dtMaster.Columns

        ' The column order matters: GetCurrentRow tests drCurrentRow(1), which is
        ' ReceiveInventoryHeaderID in this layout.
        myDataColumnCollection.Add("ReceiveInventoryDetailID", Type.GetType("System.Int32"))
        myDataColumnCollection.Add("ReceiveInventoryHeaderID", Type.GetType("System.Int32"))
        myDataColumnCollection.Add("InventoryID", Type.GetType("System.Int32"))
        myDataColumnCollection.Add("Comment", Type.GetType("System.String"))
        myDataColumnCollection.Add("Quantity", Type.GetType("System.Double"))
        myDataColumnCollection.Add("PartCost", Type.GetType("System.Double"))
        myDataColumnCollection.Add("SalesTax", Type.GetType("System.Double")) ' holds value not percent
        myDataColumnCollection.Add("Freight", Type.GetType("System.Double"))
        myDataColumnCollection.Add("Taxable", Type.GetType("System.Boolean"))
        myDataColumnCollection = Nothing

        ' The table name set here is reused by SetDataGrid as the grid style's MappingName, so the
        ' two must stay equal.
        dtMaster.TableName = "ReceiveInventoryDetailTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub ' CreateTable

    Protected Overrides Function GetBasicSelectCommand() As String
        ' The INNER JOINs mean a detail line appears only when its inventory record and that
        ' record's location, part and bin/shelf rows all exist. For example, a line whose
        ' inventory record has an unmatched BinShelfID is not returned. The query has no WHERE
        ' clause, so each caller appends its own.
        Return "SELECT ReceiveInventoryDetailTable.ReceiveInventoryDetailID, " & _
                            "ReceiveInventoryDetailTable.ReceiveInventoryHeaderID, " & _
                            "ReceiveInventoryDetailTable.InventoryID, " & _
                            "ReceiveInventoryDetailTable.Comment, " & _
                            "ReceiveInventoryDetailTable.Quantity, " & _
                            "ReceiveInventoryDetailTable.PartCost, " & _
                            "ReceiveInventoryDetailTable.SalesTax, " & _
                            "ReceiveInventoryDetailTable.Freight, " & _
                            "(ReceiveInventoryDetailTable.Quantity * ReceiveInventoryDetailTable.PartCost) " & _
                                "AS ItemTotal, " & _
                            "ReceiveInventoryDetailTable.Taxable, " & _
                            "PartCodeTable.PartCode, " & _
                            "PartCodeTable.Description, " & _
                            "LocationCodeTable.LocationCode, " & _
                            "InventoryMasterTable.LocationID, " & _
                            "InventoryMasterTable.PartID, " & _
                            "InventoryMasterTable.BinShelfID, " & _
                            "BinShelfCodeTable.BinShelfCode, " & _
                            "InventoryMasterTable.LowLevel, " & _
                            "InventoryMasterTable.HighLevel, " & _
                            "InventoryMasterTable.QtyOnHand, " & _
                            "InventoryMasterTable.PartCost AS InventoryCost " & _
                        "FROM ReceiveInventoryDetailTable INNER JOIN InventoryMasterTable " & _
                            "ON ReceiveInventoryDetailTable.InventoryID = InventoryMasterTable.InventoryID " & _
                        "INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
                        "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        "INNER JOIN BinShelfCodeTable ON InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID"
    End Function

    Protected Overrides Sub CreateDeleteCommand()
        ' Create Delete Command
        '
        ' Used only if developer wants to make data permanent immediately
        ' i.e. Not saved in a Detail Table until Finalize (Close) is selected 
        '     on the appropriate Master Form.
        With cmdSQLDelete.Parameters
            ' Every parameter takes the row's Original version, so the DELETE matches only if all
            ' nine columns still hold the values first loaded. If another change altered any of
            ' them, no row is removed.
            .Add(New SqlParameter("@Original_ReceiveInventoryDetailID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "ReceiveInventoryDetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comment", SqlDbType.VarChar, 60, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReceiveInventoryHeaderID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "ReceiveInventoryHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartCost", SqlDbType.Float, 8, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "PartCost", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "InventoryID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", SqlDbType.Float, 8, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "Quantity", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SalesTax", SqlDbType.Float, 8, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "SalesTax", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Freight", SqlDbType.Float, 8, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "Freight", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Taxable", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "Taxable", DataRowVersion.Original, Nothing))
        End With
        ' Optimistic concurrency: the WHERE compares every stored column against its original
        ' value rather than the key alone.
        Me.cmdSQLDelete.CommandText = "DELETE FROM ReceiveInventoryDetailTable WHERE " & _
                                "(ReceiveInventoryDetailID = @Original_ReceiveInventoryDetailID) AND " & _
                                "(Comment = @Original_Comment) AND " & _
                                "(ReceiveInventoryHeaderID = @Original_ReceiveInventoryHeaderID) AND " & _
                                "(PartCost = @Original_PartCost) AND " & _
                                "(InventoryID = @Original_InventoryID) AND " & _
                                "(Quantity = @Original_Quantity) AND " & _
                                "(SalesTax = @Original_SalesTax) AND " & _
                                "(Freight = @Original_Freight) AND " & _
                                "(Taxable = @Original_Taxable)"

    End Sub ' CreateDeleteCommand

    Protected Overrides Sub CreateInsertCommand()
        ' Create Insert Command
        '
        ' Used only if developer wants to make data permanent immediately
        ' i.e. Not saved in a Detail Table until Finalize (Close) is selected 
        '     on the appropriate Master Form.
        With cmdSQLInsert.Parameters
            ' Each parameter is bound to its DataTable column by source-column name. The detail ID
            ' is left out because the database generates it.
            .Add(New SqlParameter("@ReceiveInventoryHeaderID", SqlDbType.Int, 4, "ReceiveInventoryHeaderID"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlParameter("@Comment", SqlDbType.VarChar, 60, "Comment"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Float, 8, "Quantity"))
            .Add(New SqlParameter("@PartCost", SqlDbType.Float, 8, "PartCost"))
            .Add(New SqlParameter("@SalesTax", SqlDbType.Float, 8, "SalesTax"))
            .Add(New SqlParameter("@Freight", SqlDbType.Float, 8, "Freight"))
            .Add(New SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
        End With
        ' The trailing select re-reads the new row by @@IDENTITY in the same batch, which returns
        ' its generated ReceiveInventoryDetailID and joined columns to the caller.
        Me.cmdSQLInsert.CommandText = "INSERT INTO ReceiveInventoryDetailTable(ReceiveInventoryHeaderID, InventoryID, Comment, " & _
                    "Quantity, PartCost, SalesTax, Freight, Taxable) " & _
                    "VALUES (@ReceiveInventoryHeaderID, @InventoryID, @Comment, @Quantity, @PartCost, @SalesTax, @Freight, @Taxable); " & _
                    GetBasicSelectCommand() & " WHERE (ReceiveInventoryDetailID = @@IDENTITY)"

    End Sub ' CreateInsertCommand

    Protected Overrides Sub CreateSelectCommand()
        ' Criteria is placed into the SQL unquoted, which is why TypeCriteria reports numeric
        ' criteria. For example, a Criteria of 17 selects the lines of header 17, sorted by
        ' PartCode.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where ReceiveInventoryHeaderID = " & _
                                        Criteria & " Order By PartCode;"
    End Sub ' CreateSelectCommand

    Protected Overrides Sub CreateUpdateCommand()
        ' Create Update Command
        With cmdSQLUpdate.Parameters
            ' The first eight parameters carry the new (current) values for the SET clause. The
            ' @Original_ ones after them bind the Original row version for the concurrency check.
            .Add(New SqlParameter("@ReceiveInventoryHeaderID", SqlDbType.Int, 4, "ReceiveInventoryHeaderID"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlParameter("@Comment", SqlDbType.VarChar, 60, "Comment"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Float, 8, "Quantity"))
            .Add(New SqlParameter("@PartCost", SqlDbType.Float, 8, "PartCost"))
            .Add(New SqlParameter("@SalesTax", SqlDbType.Float, 8, "SalesTax"))
            .Add(New SqlParameter("@Freight", SqlDbType.Float, 8, "Freight"))
            .Add(New SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
            .Add(New SqlParameter("@Original_ReceiveInventoryDetailID", SqlDbType.Int, 4, _
         ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
         "ReceiveInventoryDetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comment", SqlDbType.VarChar, 60, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReceiveInventoryHeaderID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "ReceiveInventoryHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartCost", SqlDbType.Float, 8, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "PartCost", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "InventoryID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", SqlDbType.Float, 8, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "Quantity", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SalesTax", SqlDbType.Float, 8, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "SalesTax", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Freight", SqlDbType.Float, 8, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "Freight", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Taxable", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                "Taxable", DataRowVersion.Original, Nothing))
            ' Bound to the current version of the ID and used only by the trailing select that
            ' re-reads the updated row.
            .Add(New SqlParameter("@ReceiveInventoryDetailID", SqlDbType.Int, 4, "ReceiveInventoryDetailID"))
        End With
        ' Every SET column is also checked in the WHERE against its original value, so an update
        ' that matches no row leaves the database unchanged.
        cmdSQLUpdate.CommandText = "UPDATE ReceiveInventoryDetailTable SET ReceiveInventoryHeaderID = @ReceiveInventoryHeaderID, " & _
                "InventoryID = @InventoryID, Comment = @Comment, " & _
                "Quantity = @Quantity, PartCost = @PartCost, " & _
                "SalesTax = @SalesTax, Freight = @Freight, Taxable = @Taxable WHERE (ReceiveInventoryDetailID = @Original_ReceiveInventoryDetailID) AND " & _
                "(Comment = @Original_Comment) AND " & _
                "(ReceiveInventoryHeaderID = @Original_ReceiveInventoryHeaderID) AND " & _
                "(PartCost = @Original_PartCost) AND " & _
                "(InventoryID = @Original_InventoryID) AND " & _
                "(Quantity = @Original_Quantity) AND " & _
                "(SalesTax = @Original_SalesTax) AND " & _
                "(Freight = @Original_Freight) AND " & _
                "(Taxable = @Original_Taxable); " & _
                GetBasicSelectCommand() & " WHERE (ReceiveInventoryDetailID = @ReceiveInventoryDetailID)"
    End Sub

    Protected Overrides Sub CreateLookForward()
        ' Not implemented.
    End Sub ' CreateLookForward

    Protected Overrides Sub CreateLookBackward()
        ' Not implemented.
    End Sub ' CreateLookBackward

    Protected Overrides Sub CreateLookCode()
        ' Not implemented.
    End Sub ' CreateLookCode

    Protected Overrides Sub CreateLookID()
        ' Not implemented.
    End Sub ' CreateLookID

    Protected Overrides Sub GetCurrentRow()
        ' Three cases count as no row: no current row, a row marked deleted, or a row whose
        ' ReceiveInventoryHeaderID (column 1) is null. A deleted row's values cannot be read
        ' through the default version, so that case has to be caught before any field is read.
        Dim bNoRow As Boolean = False
        If IsNothing(drCurrentRow) Then
            bNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            bNoRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            bNoRow = True
        End If

        If Not bNoRow Then
            fldIntReceiveInventoryDetailID = CType(drCurrentRow("ReceiveInventoryDetailID"), Integer)
            fldIntReceiveInventoryHeaderID = CType(drCurrentRow("ReceiveInventoryHeaderID"), Integer)
            fldIntInventoryID = CType(drCurrentRow("InventoryID"), Integer)
            ' These lookups only succeed when drCurrentRow holds the joined select columns; the
            ' columns declared in CreateTable do not include them.
            fldIntLocationID = CType(drCurrentRow("LocationID"), Integer)
            fldStrLocationCode = CType(drCurrentRow("LocationCode"), String)
            fldIntPartID = CType(drCurrentRow("PartID"), Integer)
            fldStrPartCode = CType(drCurrentRow("PartCode"), String)
            fldStrDescription = CType(drCurrentRow("Description"), String)
            fldStrComment = CType(drCurrentRow("Comment"), String)
            ' The Double column value is converted to Decimal and then narrowed into the Single
            ' field.
            fldSngQuantity = CType(drCurrentRow("Quantity"), Decimal)
            fldSngPartCost = CType(drCurrentRow("PartCost"), Decimal)
            fldBTaxable = CType(drCurrentRow("Taxable"), Boolean)
            ' Tax is recomputed from the current rate rather than read from the stored SalesTax
            ' column. If the rate has changed since the row was saved, the shown tax follows the
            ' new rate.
            If fldBTaxable Then
                fldSngSalesTax = fldSngPartsTaxRate * (fldSngQuantity * fldSngPartCost)
            Else
                fldSngSalesTax = 0
            End If
            fldSngFreight = CType(drCurrentRow("Freight"), Decimal)
            ' Worked example: rate 0.06, quantity 4 and cost 10 give tax 0.06 * 40 = 2.40; with
            ' freight 5 the total is 40 + 2.40 + 5 = 47.40.
            fldSngItemTotal = (fldSngPartCost * fldSngQuantity) + fldSngSalesTax + fldSngFreight

        Else
            ' Blank state for an empty or deleted position; the tax rate is kept so the next real
            ' row is taxed the same way.
            fldIntReceiveInventoryDetailID = 0
            fldIntReceiveInventoryHeaderID = 0
            fldIntInventoryID = 0
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntPartID = 0
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldStrComment = Space(0)
            fldSngQuantity = 0
            fldSngPartCost = 0
            fldBTaxable = True
            fldSngSalesTax = 0
            fldSngFreight = 0
            fldSngItemTotal = 0
        End If
    End Sub ' GetCurrentRow

    Protected Overrides Sub SaveCurrentRow()
        ' drCurrentRow must already reference a row. The detail ID is not assigned because the
        ' database generates it on insert.
        drCurrentRow("ReceiveInventoryHeaderID") = fldIntReceiveInventoryHeaderID
        drCurrentRow("InventoryID") = fldIntInventoryID
        drCurrentRow("Comment") = fldStrComment
        drCurrentRow("Quantity") = fldSngQuantity
        drCurrentRow("PartCost") = fldSngPartCost
        If fldBTaxable Then
            ' The stored SalesTax is the computed amount. Saving is therefore the point at which a
            ' rate change becomes permanent for this line.
            drCurrentRow("SalesTax") = fldSngPartsTaxRate * (fldSngQuantity * fldSngPartCost)
        Else
            ' A non-taxable line stores zero tax whatever the rate.
            drCurrentRow("SalesTax") = 0
        End If
        drCurrentRow("Freight") = fldSngFreight
        drCurrentRow("Taxable") = fldBTaxable

    End Sub ' SaveCurrentRow

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Not implemented.
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' The key column name this table reports to the base class.
            Return "ReceiveInventoryDetailID"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        ' TableName is assigned before InitializeDataTable runs, the order this method keeps.
        TableName = "ReceiveInventoryDetailTable"
        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' dg must already hold at least one table style, because item 0 is taken and extended instead
    ''' of a new style being built.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strFieldName As String
        ' The new style created here is replaced on the next statement by the grid's existing
        ' first style.
        Dim dgTableStyle As New Windows.Forms.DataGridTableStyle
        strFieldName = Me.FieldName
        ' NOTE: if your property method returns an object reference then insure that
        ' you set it to something first, otherwise your will get a NullReference error
        dgTableStyle = dg.TableStyles.Item(0)

        ' Add custom table handlers
        With dgTableStyle
            ' Object
            Dim txtPartCodeCol As New DataGridTextBoxColumn
            ' Every column is read-only with its text box disabled, so the grid only displays
            ' lines; edits go through the fld fields and SaveCurrentRow.
            With txtPartCodeCol
                .Format = ""
                ' MappingName must equal a column name in the bound table; PartCode exists only
                ' through the joined select.
                .MappingName = "PartCode"
                .HeaderText = "Part Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 250
            End With
            .GridColumnStyles.Add(txtPartCodeCol)

            Dim txtQuantityCol As New DataGridTextBoxColumn
            With txtQuantityCol
                ' N1 shows quantity with one decimal place, so 2.25 is displayed as 2.3 while the
                ' stored value is unchanged.
                .Format = "N1"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "Quantity"
                .HeaderText = "Qty "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 60
            End With
            .GridColumnStyles.Add(txtQuantityCol)

            Dim txtPartCostCol As New DataGridTextBoxColumn
            With txtPartCostCol
                ' N4 keeps four decimals so fractional unit costs stay visible.
                .Format = "N4"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "PartCost"
                .HeaderText = "Cost "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(txtPartCostCol)

            Dim txtItemTotalCol As New DataGridTextBoxColumn
            With txtItemTotalCol
                ' c2 formats as currency with two decimals. ItemTotal is the select's Quantity *
                ' PartCost, so tax and freight are not included in this column.
                .Format = "c2"
                .Alignment = HorizontalAlignment.Right
                ' ItemTotal is not declared in CreateTable; it is present only when the grid is
                ' bound to rows from the select.
                .MappingName = "ItemTotal"
                .HeaderText = "Total "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(txtItemTotalCol)

            Dim txtCommentCol As New DataGridTextBoxColumn
            With txtCommentCol
                .Format = ""
                .Alignment = HorizontalAlignment.Left
                .MappingName = "Comment"
                .HeaderText = "Comment"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 300
            End With
            .GridColumnStyles.Add(txtCommentCol)

            ' Sorting is turned off on both the style and the grid, so rows keep the select's
            ' PartCode order.
            .AllowSorting = False
            ' Binds this style to the table by the name set in CreateTable; if they differ, the
            ' grid falls back to default column styles.
            .MappingName = dtMaster.TableName
        End With

        ' Add new table handelers
        dg.TableStyles.Add(dgTableStyle)

        ' NOTE: if your property method returns an object reference then insure that
        ' you set it to something first, otherwise your will get a NullReference error
        dg.AllowSorting = False
    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Numeric, matching the unquoted Criteria in CreateSelectCommand, which expects a
            ' header ID.
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property

End Class
