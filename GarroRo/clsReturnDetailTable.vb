''' <summary>
''' Wraps the return detail rows of one return header in a DataTable and keeps them in step with
''' ReturnDetailTable in the database, reading each row's part code and description through joins on
''' InventoryMasterTable and PartCodeTable. CreateSelectCommand loads the rows for the header ID in
''' Criteria. GetCurrentRow copies the current DataRow into the public fld fields, and
''' SaveCurrentRow writes those fields back with sales tax recomputed from fldSngPartsTaxRate. The
''' insert and update commands each run the shared select again after writing, so the saved row
''' comes back with its identity key, joined part data and computed ItemTotal. SetDataGrid lays out
''' a read-only grid over the same table.
''' </summary>
Public Class clsReturnDetailTable
    Inherits clsTableStandard

#Region "Public class variables"
    Public fldIntInventoryID As Integer = 0
    Public fldIntReturnDetailID As Integer = 0
    Public fldIntReturnHeaderID As Integer = 0
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldStrComment As String = Space(0)
    ''' <summary>
    ''' The Single fields are filled from Money/Double columns through Decimal in GetCurrentRow and
    ''' are rounded to 4 decimals only when SaveCurrentRow writes them back.
    ''' </summary>
    Public fldSngQuantity As Single = 0.0
    Public fldSngPartCost As Single = 0.0
    Public fldSngSalesTax As Single = 0.0
    Public fldBTaxable As Boolean = True
    ''' <summary>
    ''' Never read from a row; the caller must set the tax rate before GetCurrentRow or
    ''' SaveCurrentRow, or taxable lines get a tax of zero.
    ''' </summary>
    Public fldSngPartsTaxRate As Single = 0.0
#End Region

    Private cmdInsPosted As New SqlClient.SqlCommand

#Region "Create the datatable and data adapter"
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            ' ReturnDetailID comes first and ReturnHeaderID second; GetCurrentRow tests Item(1),
            ' so this order matters.
            .Add("ReturnDetailID", Type.GetType("System.Int32"))
            .Add("ReturnHeaderID", Type.GetType("System.Int32"))
            .Add("InventoryID", Type.GetType("System.Int32"))
            .Add("Comment", Type.GetType("System.String"))
            .Add("Quantity", Type.GetType("System.Double"))
            .Add("PartCost", Type.GetType("System.Double"))
            .Add("SalesTax", Type.GetType("System.Double"))
            ' ItemTotal is computed only by the select query and is not written by the insert or
            ' update commands.
            .Add("ItemTotal", Type.GetType("System.Double"))
            .Add("Taxable", Type.GetType("System.Boolean"))
        End With

        With dtMaster
            .TableName = "ReturnDetailTable"
        End With

        dsMaster1.Tables.Add(dtMaster)
    End Sub
    'This routine selects the SQL data to fill the data table.
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The inner joins drop any detail row whose InventoryID has no inventory row or whose part
        ' has no PartCodeTable row. ItemTotal is Quantity * PartCost + SalesTax, e.g. 3 * 4.50 +
        ' 0.95 = 14.45. PartID, PartCode and Description come only from this query, not from
        ' CreateTable.
        Return "SELECT ReturnDetailTable.ReturnDetailID, ReturnDetailTable.ReturnHeaderID, ReturnDetailTable.InventoryID, ReturnDetailTable.Comment, ReturnDetailTable.Quantity, " & _
               " ReturnDetailTable.PartCost, ReturnDetailTable.SalesTax, " & _
               " (ReturnDetailTable.Quantity * ReturnDetailTable.PartCost) + ReturnDetailTable.SalesTax AS ItemTotal, " & _
               " ReturnDetailTable.Taxable, " & _
               " PartCodeTable.PartID, PartCodeTable.PartCode, PartCodeTable.Description " & _
               "FROM ReturnDetailTable " & _
               "INNER JOIN InventoryMasterTable ON ReturnDetailTable.InventoryID = InventoryMasterTable.InventoryID " & _
               "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "
    End Function

    ''' <summary>
    ''' The row is deleted only if every stored column still equals the value the row was loaded
    ''' with; if another user changed any of them, the WHERE matches zero rows.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            'Original_ReturnDetailID Parameter
            .Add(New SqlClient.SqlParameter("@Original_ReturnDetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReturnDetailID", DataRowVersion.Original, Nothing))
            'Original_Comment Parameter
            .Add(New SqlClient.SqlParameter("@Original_Comment", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", DataRowVersion.Original, Nothing))
            'Original_ReturnHeaderID Parameter
            .Add(New SqlClient.SqlParameter("@Original_ReturnHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReturnHeaderID", DataRowVersion.Original, Nothing))
            'Original_PartCost Parameter
            .Add(New SqlClient.SqlParameter("@Original_PartCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartCost", DataRowVersion.Original, Nothing))
            'Original_InventoryID Parameter
            .Add(New SqlClient.SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
            'Original_Quantity Parameter
            .Add(New SqlClient.SqlParameter("@Original_Quantity", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", DataRowVersion.Original, Nothing))
            'Original_SalesTax Parameter
            .Add(New SqlClient.SqlParameter("@Original_SalesTax", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SalesTax", DataRowVersion.Original, Nothing))
            'Original_Taxable Parameter
            .Add(New SqlClient.SqlParameter("@Original_Taxable", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Taxable", DataRowVersion.Original, Nothing))
        End With

        With cmdSQLDelete
            .CommandText = "DELETE FROM ReturnDetailTable " & _
                "WHERE (ReturnDetailID = @Original_ReturnDetailID) AND (Comment = @Original_Comment) AND (ReturnHeaderID = @Original_ReturnHeaderID) AND (PartCost = @Original_PartCost) " & _
                "AND (InventoryID = @Original_InventoryID) AND (Quantity = @Original_Quantity) AND (SalesTax = @Original_SalesTax) AND (Taxable = @Original_Taxable)"
        End With
    End Sub
    ''' <summary>
    ''' The insert parameters bind to the current row values; ReturnDetailID is left out because the
    ''' database assigns it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            'ReturnHeaderID Parameter
            .Add(New SqlClient.SqlParameter("@ReturnHeaderID", SqlDbType.Int, 4, "ReturnHeaderID"))
            'InventoryID Parameter
            .Add(New SqlClient.SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            'Comment Parameter
            .Add(New SqlClient.SqlParameter("@Comment", SqlDbType.NVarChar, 60, "Comment"))
            'Quantity Parameter
            .Add(New SqlClient.SqlParameter("@Quantity", SqlDbType.Money, 8, "Quantity"))
            'PartCost Parameter
            .Add(New SqlClient.SqlParameter("@PartCost", SqlDbType.Money, 8, "PartCost"))
            'SalesTax Parameter
            .Add(New SqlClient.SqlParameter("@SalesTax", SqlDbType.Money, 8, "SalesTax"))
            'Taxable Parameter
            .Add(New SqlClient.SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
        End With

        With cmdSQLInsert
            ' The trailing select picks up the new identity through @@IDENTITY and returns the
            ' full joined row, so the DataRow gets its ReturnDetailID, part data and ItemTotal
            ' after the insert.
            .CommandText = "INSERT INTO ReturnDetailTable(ReturnHeaderID, InventoryID, Comment, Quantity, PartCost, SalesTax, Taxable) " & _
            "VALUES (@ReturnHeaderID, @InventoryID, @Comment, @Quantity, @PartCost, @SalesTax, @Taxable); " & _
            GetBasicSelectCommand() & " WHERE (ReturnDetailID = @@IDENTITY)"
        End With
    End Sub
    Protected Overrides Sub CreateSelectCommand()
        ' Criteria holds the return header ID (see TypeCriteria), and the rows come back sorted by
        ' part code.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where ReturnHeaderID = @SelReturnHeaderID Order By PartCode;"
        ' The command object is reused across loads, so an existing parameter only gets a new
        ' value and no second parameter with the same name is added.
        If cmdSQLSelect.Parameters.Contains("@SelReturnHeaderID") Then
            cmdSQLSelect.Parameters("@SelReturnHeaderID").Value = Criteria
        Else
            cmdSQLSelect.Parameters.AddWithValue("@SelReturnHeaderID", Criteria)
        End If
    End Sub


    ''' <summary>
    ''' The SET list uses current row values and the WHERE uses the Original values, so the update
    ''' fails to match when the stored row has changed since loading. This is the same concurrency
    ''' rule as the delete.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters
            'ReturnHeaderID Parameter
            .Add(New SqlClient.SqlParameter("@ReturnHeaderID", SqlDbType.Int, 4, "ReturnHeaderID"))
            'InventoryID Parameter
            .Add(New SqlClient.SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            'Comment Parameter
            .Add(New SqlClient.SqlParameter("@Comment", SqlDbType.NVarChar, 60, "Comment"))
            'Quantity Parameter
            .Add(New SqlClient.SqlParameter("@Quantity", SqlDbType.Money, 8, "Quantity"))
            'PartCost Parameter
            .Add(New SqlClient.SqlParameter("@PartCost", SqlDbType.Money, 8, "PartCost"))
            'SalesTax Parameter
            .Add(New SqlClient.SqlParameter("@SalesTax", SqlDbType.Money, 8, "SalesTax"))
            'Taxable Parameter
            .Add(New SqlClient.SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
            'Original_ReturnDetailID Parameter
            .Add(New SqlClient.SqlParameter("@Original_ReturnDetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReturnDetailID", DataRowVersion.Original, Nothing))
            'Original_Comment Parameter
            .Add(New SqlClient.SqlParameter("@Original_Comment", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", DataRowVersion.Original, Nothing))
            'Original_ReturnHeaderID Parameter
            .Add(New SqlClient.SqlParameter("@Original_ReturnHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReturnHeaderID", DataRowVersion.Original, Nothing))
            'Original_PartCost Parameter
            .Add(New SqlClient.SqlParameter("@Original_PartCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartCost", DataRowVersion.Original, Nothing))
            'Original_InventoryID Parameter
            .Add(New SqlClient.SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
            'Original_Quantity Parameter
            .Add(New SqlClient.SqlParameter("@Original_Quantity", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", DataRowVersion.Original, Nothing))
            'Original_SalesTax Parameter
            .Add(New SqlClient.SqlParameter("@Original_SalesTax", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SalesTax", DataRowVersion.Original, Nothing))
            'Original_Taxable Parameter
            .Add(New SqlClient.SqlParameter("@Original_Taxable", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Taxable", DataRowVersion.Original, Nothing))
            'ReturnDetailID Parameter
            .Add(New SqlClient.SqlParameter("@ReturnDetailID", SqlDbType.Int, 4, "ReturnDetailID"))
        End With

        With cmdSQLUpdate
            .CommandText = "UPDATE ReturnDetailTable SET ReturnHeaderID = @ReturnHeaderID, InventoryID = @InventoryID, Comment = @Comment, Quantity = @Quantity, PartCost = @PartCost, SalesTax = @SalesTax, Taxable = @Taxable " & _
               "WHERE (ReturnDetailID = @Original_ReturnDetailID) AND (Comment = @Original_Comment) AND (ReturnHeaderID = @Original_ReturnHeaderID) AND (PartCost = @Original_PartCost) AND (InventoryID = @Original_InventoryID) AND (Quantity = @Original_Quantity) AND (SalesTax = @Original_SalesTax) AND (Taxable = @Original_Taxable); " & _
               GetBasicSelectCommand() & " " & _
               "WHERE (ReturnDetailID = @ReturnDetailID)"
        End With

    End Sub
    ''' <summary>
    ''' Return detail rows have no lookup navigation, so these four overrides do nothing.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub
#End Region


#Region "Assign the values from the current row of the datatable to the class variables"
    ''' <summary>
    ''' Clears every field to its default when there is no row, when the row is detached, or when
    ''' ReturnHeaderID (column 1) is null, so callers never read values left over from an earlier
    ''' row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim bIsNull As Boolean = False
        If IsNothing(drCurrentRow) Then
            bIsNull = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bIsNull = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bIsNull = True
        End If

        If Not bIsNull Then
            Me.fldIntReturnDetailID = CType(drCurrentRow("ReturnDetailID"), Integer)
            Me.fldIntReturnHeaderID = CType(drCurrentRow("ReturnHeaderID"), Integer)
            Me.fldIntInventoryID = CType(drCurrentRow("InventoryID"), Integer)
            ' PartID, PartCode and Description exist only because the joined select returns them,
            ' so the row must have been loaded through that query.
            Me.fldIntPartID = CType(drCurrentRow("PartID"), Integer)
            Me.fldStrPartCode = CType(drCurrentRow("PartCode"), String)
            Me.fldStrDescription = CType(drCurrentRow("Description"), String)
            Me.fldStrComment = CType(drCurrentRow("Comment"), String)
            Me.fldSngQuantity = CType(drCurrentRow("Quantity"), Decimal)
            Me.fldSngPartCost = CType(drCurrentRow("PartCost"), Decimal)
            Me.fldBTaxable = CType(drCurrentRow("Taxable"), Boolean)
            ' Sales tax is recomputed from the current rate, not read from the stored SalesTax
            ' column, e.g. rate 0.07, quantity 2, cost 10 gives 1.4.
            If fldBTaxable Then
                fldSngSalesTax = fldSngPartsTaxRate * (fldSngQuantity * fldSngPartCost)
            Else
                fldSngSalesTax = 0
            End If

        Else
            Me.fldIntReturnDetailID = 0
            Me.fldIntReturnHeaderID = 0
            Me.fldIntInventoryID = 0
            Me.fldIntPartID = 0
            Me.fldStrPartCode = Space(0)
            Me.fldStrDescription = Space(0)
            Me.fldStrComment = Space(0)
            Me.fldSngQuantity = 0.0
            Me.fldSngPartCost = 0.0
            Me.fldBTaxable = True
            Me.fldSngSalesTax = 0.0
        End If
    End Sub
    ''' <summary>
    ''' ReturnDetailID is not written because the database assigns it, and the insert and update
    ''' commands read it back.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow("ReturnHeaderID") = Me.fldIntReturnHeaderID
        drCurrentRow("InventoryID") = Me.fldIntInventoryID
        drCurrentRow("Comment") = Me.fldStrComment
        drCurrentRow("Quantity") = Math.Round(Me.fldSngQuantity, 4)
        drCurrentRow("PartCost") = Math.Round(Me.fldSngPartCost, 4)
        ' Computes the same tax rule as GetCurrentRow but rounds to 4 places, e.g. 0.0825 * (3 *
        ' 1.99) = 0.492525, stored as 0.4925. A non-taxable line always stores 0.
        If fldBTaxable Then
            drCurrentRow("SalesTax") = Math.Round(fldSngPartsTaxRate * (fldSngQuantity * fldSngPartCost), 4)
        Else
            drCurrentRow("SalesTax") = 0
        End If
        drCurrentRow("Taxable") = Me.fldBTaxable
    End Sub
    ''' <summary>
    ''' Return details are not added by code lookup, so this does nothing.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub
#End Region

#Region "FieldName property - return the name of the first field"
    ''' <summary>
    ''' Names the key column, ReturnDetailID.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ReturnDetailID"
        End Get
    End Property
#End Region

#Region "InitializeClass - Call all of the routines to set up the class"
    Public Overrides Sub InitializeClass()
        ' The table name is set before InitializeDataTable is called.
        TableName = "ReturnDetailTable"
        InitializeDataTable()
    End Sub
#End Region

    ''' <summary>
    ''' Adds six read-only, disabled text columns to the grid's existing first table style, then
    ''' maps that style to ReturnDetailTable.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim dgTableStyleList As New DataGridTableStyle
        Dim strDataSetName As String = FieldName

        ' Reuses the style already at index 0, so the grid must have at least one table style
        ' before this is called.
        dgTableStyleList = CType(dg.TableStyles(0), DataGridTableStyle)

        Dim cs1 As New DataGridTextBoxColumn
        With cs1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 250
        End With
        dgTableStyleList.GridColumnStyles.Add(cs1)

        cs1 = New DataGridTextBoxColumn
        With cs1
            ' N1 shows one decimal place, e.g. 2.5. Quantity is stored to 4 places, so a value
            ' such as 2.25 is shown rounded.
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "Quantity"
            .HeaderText = "Quantity"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyleList.GridColumnStyles.Add(cs1)

        cs1 = New DataGridTextBoxColumn
        With cs1
            ' N4 matches the 4-decimal rounding that SaveCurrentRow applies to PartCost and
            ' SalesTax.
            .Format = "N4"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "PartCost"
            .HeaderText = "Part Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyleList.GridColumnStyles.Add(cs1)

        cs1 = New DataGridTextBoxColumn
        With cs1
            .Format = "N4"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "SalesTax"
            .HeaderText = "Sales Tax"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 80
        End With
        dgTableStyleList.GridColumnStyles.Add(cs1)

        cs1 = New DataGridTextBoxColumn
        With cs1
            ' C2 formats ItemTotal as currency with 2 decimals in the current culture.
            .Format = "C2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ItemTotal"
            .HeaderText = "Total"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyleList.GridColumnStyles.Add(cs1)

        cs1 = New DataGridTextBoxColumn
        With cs1
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "Comment"
            .HeaderText = "Comment"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 300
        End With
        dgTableStyleList.GridColumnStyles.Add(cs1)

        ' The style applies only while this name matches dtMaster.TableName, which CreateTable
        ' sets to ReturnDetailTable.
        dgTableStyleList.MappingName = "ReturnDetailTable"
        dg.TableStyles.Add(dgTableStyleList)

    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Marks Criteria as numeric because the select compares it with the integer
            ' ReturnHeaderID.
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property
End Class
