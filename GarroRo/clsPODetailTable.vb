''' <summary>
''' Maps purchase order detail lines between a SQL Server table and an in-memory DataTable, building
''' the select, lookup, insert, update and delete command texts held by the inherited base class.
''' Every read uses one joined SELECT that adds part, location, bin/shelf and inventory columns plus
''' a computed ItemTotal, and the insert and update batches end with that same SELECT so the saved
''' row comes back in the joined shape. GetCurrentRow copies the current DataRow into the public fld
''' fields, or resets them when there is no usable row, and SaveCurrentRow writes the editable ones
''' back, with sales tax worked out from fldSngPartsTaxRate in both directions. Update and delete
''' compare every stored column with its original value, so a row changed elsewhere since it was
''' loaded is not touched. SortOrder, Criteria and RelatedID decide which SELECT or lookup text is
''' built.
''' </summary>
Public Class clsPODetailTable
    Inherits GarroRo.clsTableStandard

    Private cmdInsPosted As New SqlClient.SqlCommand
    ''' <summary>
    ''' Status text stored in ItemStatus; the part-code select and lookups below return only lines
    ''' with the open status, and a blank row defaults to it.
    ''' </summary>
    Public Const statusOpenItem As String = "OPEN"
    Public Const statusReceivedItem As String = "RECEIVED"
    Public Const statusVoid As String = "VOID"
    ' Table Fields
    Public fldIntPODetailID As Integer = 0
    Public fldIntPOHeaderID As Integer = 0
    Public fldIntInventoryID As Integer = 0
    ''' <summary>
    ''' LocationID, LocationCode, PartID, PartCode and Description come from the joined inventory,
    ''' location and part tables, and SaveCurrentRow never writes them back.
    ''' </summary>
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldStrItemStatus As String = Space(0)
    Public fldStrComment As String = Space(0)
    Public fldSngQuantity As Single = 0.0
    Public fldSngPartCost As Single = 0.0
    Public fldSngSalesTax As Single = 0.0
    Public fldSngFreight As Single = 0.0
    ''' <summary>
    ''' Derived value set in GetCurrentRow as cost times quantity plus tax and freight; it is not
    ''' saved to the row.
    ''' </summary>
    Public fldSngItemTotal As Single = 0.0
    ''' <summary>
    ''' Starts as taxable, the same default GetCurrentRow restores for a blank row.
    ''' </summary>
    Public fldBTaxable As Boolean = True
    ''' <summary>
    ''' Rate applied to quantity times cost on taxable lines; no code in this class assigns it, so
    ''' it stays 0 unless a caller sets it before GetCurrentRow or SaveCurrentRow. Example: 0.08
    ''' with quantity 3 and cost 2.50 gives 0.60.
    ''' </summary>
    Public fldSngPartsTaxRate As Single = 0.0
    Public fldSngQtyReceived As Single = 0.0
    ' Create Table
    Protected Overrides Sub CreateTable()
        ' Declares only the columns stored in PODetailTable; the numeric ones are Double to match
        ' the SqlDbType.Float parameters used below.
        With dtMaster.Columns
            .Add("PODetailID", Type.GetType("System.Int32"))
            .Add("POHeaderID", Type.GetType("System.Int32"))
            .Add("ItemStatus", Type.GetType("System.String"))
            .Add("InventoryID", Type.GetType("System.Int32"))
            .Add("Comment", Type.GetType("System.String"))
            .Add("Quantity", Type.GetType("System.Double"))
            .Add("PartCost", Type.GetType("System.Double"))
            .Add("SalesTax", Type.GetType("System.Double"))
            .Add("Freight", Type.GetType("System.Double"))
            .Add("Taxable", Type.GetType("System.Boolean"))
            .Add("QtyReceived", Type.GetType("System.Double"))

        End With

        ' This name is also the MappingName that SetDataGrid gives its table style, which is how
        ' the grid pairs the style with this table.
        dtMaster.TableName = "PODetailTable"

        ' Add To Type Dataset
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Shared SELECT with no WHERE clause; each caller appends its own filter and order, and the
    ''' trailing space keeps an appended "Where" separate. ItemTotal example: quantity 3, cost 2.50,
    ''' tax 0.60, freight 1.00 gives 7.50 + 0.60 + 1.00 = 9.10. The INNER JOINs leave out any detail
    ''' line without a matching inventory, location, part or bin/shelf record.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' Override the table name with an appropriate join.
        Return "SELECT PODetailTable.PODetailID, " & _
           "PODetailTable.POHeaderID, PODetailTable.ItemStatus, " & _
           "PODetailTable.InventoryID, PODetailTable.Comment, " & _
           "PODetailTable.Quantity, PODetailTable.PartCost, " & _
           "PODetailTable.SalesTax, PODetailTable.Freight, " & _
           "(PODetailTable.Quantity * PODetailTable.PartCost) + " & _
           "PODetailTable.SalesTax  + PODetailTable.Freight " & _
           "AS ItemTotal, PODetailTable.QtyReceived, PODetailTable.Taxable, " & _
           "PartCodeTable.PartCode, " & _
           "PartCodeTable.Description, LocationCodeTable.LocationCode, " & _
           "InventoryMasterTable.LocationID, " & _
           "InventoryMasterTable.PartID, " & _
            "InventoryMasterTable.BinShelfID, " & _
            "BinShelfCodeTable.BinShelfCode, " & _
           "InventoryMasterTable.LowLevel, " & _
           "InventoryMasterTable.HighLevel, InventoryMasterTable.QtyOnHand, " & _
           "InventoryMasterTable.PartCost AS InventoryCost " & _
           "FROM PODetailTable " & _
           "INNER JOIN InventoryMasterTable " & _
           "ON PODetailTable.InventoryID = " & _
           "InventoryMasterTable.InventoryID " & _
           "INNER JOIN LocationCodeTable " & _
           "ON InventoryMasterTable.LocationID = " & _
           "LocationCodeTable.LocationID " & _
           "INNER JOIN PartCodeTable " & _
           "ON InventoryMasterTable.PartID = " & _
           "PartCodeTable.PartID " & _
           "INNER JOIN BinShelfCodeTable " & _
           "ON InventoryMasterTable.BinShelfID = " & _
           "BinShelfCodeTable.BinShelfID "
    End Function

    '' Create Delete Command
    Protected Overrides Sub CreateDeleteCommand()
        ' Each parameter reads the DataRowVersion.Original value, the value as it was loaded
        ' before any edit, so the WHERE below matches only if the database row still holds those
        ' values.
        With cmdSQLDelete.Parameters
            .Add(New SqlClient.SqlParameter("@Original_PODetailID", _
                    SqlDbType.Int, 4, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), "PODetailID", _
                    DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Comment", _
                    SqlDbType.NVarChar, 60, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), "Comment", _
                    DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ItemStatus", _
                SqlDbType.NVarChar, 15, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "ItemStatus", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_POHeaderID", _
                SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "POHeaderID", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PartCost", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "PartCost", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_InventoryID", _
                SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "InventoryID", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Quantity", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Quantity", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SalesTax", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "SalesTax", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Freight", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Freight", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_QtyReceived", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "QtyReceived", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Taxable", _
                SqlDbType.Bit, 1, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Taxable", _
                DataRowVersion.Original, Nothing))
        End With

        ' The key alone would find the row; the other equality tests make the delete match nothing
        ' when any of these columns changed in the database after the row was loaded.
        cmdSQLDelete.CommandText = "DELETE FROM PODetailTable" & _
            " WHERE (PODetailID = @Original_PODetailID) " & _
            "AND (Comment = @Original_Comment) " & _
            "AND (ItemStatus = @Original_ItemStatus) " & _
            "AND (POHeaderID = @Original_POHeaderID) " & _
            "AND (PartCost = @Original_PartCost) " & _
            "AND (InventoryID = @Original_InventoryID) " & _
            "AND (Quantity = @Original_Quantity) " & _
            "AND (SalesTax = @Original_SalesTax) " & _
            "AND (Freight = @Original_Freight) " & _
            "AND (QtyReceived = @Original_QtyReceived) " & _
            "AND (Taxable = @Original_Taxable)"
    End Sub

    '' Create Insert Command
    Protected Overrides Sub CreateInsertCommand()
        Dim strSQL As String
        ' These parameters use the four-argument constructor, so they read the row's current
        ' values from the named source columns; PODetailID is not among them because the database
        ' assigns it.
        With cmdSQLInsert.Parameters
            .Add(New SqlClient.SqlParameter("@POHeaderID", _
                SqlDbType.Int, 4, "POHeaderID"))
            .Add(New SqlClient.SqlParameter("@ItemStatus", _
                SqlDbType.NVarChar, 15, "ItemStatus"))
            .Add(New SqlClient.SqlParameter("@InventoryID", _
                SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlClient.SqlParameter("@Comment", _
                SqlDbType.NVarChar, 60, "Comment"))
            .Add(New SqlClient.SqlParameter("@Quantity", _
                SqlDbType.Float, 8, "Quantity"))
            .Add(New SqlClient.SqlParameter("@PartCost", _
                SqlDbType.Float, 8, "PartCost"))
            .Add(New SqlClient.SqlParameter("@SalesTax", _
                SqlDbType.Float, 8, "SalesTax"))
            .Add(New SqlClient.SqlParameter("@Freight", _
                SqlDbType.Float, 8, "Freight"))
            .Add(New SqlClient.SqlParameter("@QtyReceived", _
                SqlDbType.Float, 8, "QtyReceived"))
            .Add(New SqlClient.SqlParameter("@Taxable", _
                SqlDbType.Bit, 1, "Taxable"))
        End With

        ' The batch inserts the line and then reruns the joined SELECT for the new key through
        ' @@IDENTITY, so its result holds the assigned PODetailID, the joined codes and the
        ' computed ItemTotal of the row just saved.
        strSQL = "INSERT INTO PODetailTable(POHeaderID, " & _
            "ItemStatus, InventoryID, Comment, Quantity, PartCost, " & _
            "SalesTax, Freight, QtyReceived, Taxable) " & _
            "VALUES (@POHeaderID, @ItemStatus, @InventoryID, " & _
            "@Comment, @Quantity, @PartCost, @SalesTax, " & _
            "@Freight, @QtyReceived, @Taxable); " & _
            GetBasicSelectCommand() & _
            " WHERE (PODetailID = @@IDENTITY)"

        cmdSQLInsert.CommandText = strSQL
    End Sub

    '' Create Select Command
    Protected Overrides Sub CreateSelectCommand()
        '   PODetail List by Part Code
        If SortOrder = "PART CODE" Then
            ' Under PART CODE this lists the open lines of the header given by RelatedID, starting
            ' at the first part code not below Criteria, with single quotes doubled so O'RING
            ' stays inside the literal as O''RING. Any other SortOrder lists every line of the
            ' header numbered Val(Criteria), whatever its status: "42" gives 42, "12abc" gives 12,
            ' and text with no leading digits gives 0.
            cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                "Where (PODetailTable.POHeaderID = " & RelatedID & ") " & _
                "AND (PODetailTable.ItemStatus = '" & statusOpenItem & "') " & _
                "AND (PartCodeTable.PartCode >= '" & _
                Replace(Criteria, "'", "''") & "') ORDER BY PartCodeTable.PartCode"
        Else
            '   PODetail Fields by POHeaderID
            cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                " Where POHeaderID = " & CStr(Val(Criteria)) & " Order By PartCode;"
        End If
    End Sub

    '' Create Update Command
    Protected Overrides Sub CreateUpdateCommand()
        Dim strSQL As String
        ' New values come from the current row version, the @Original_ values from the original
        ' version for the concurrency WHERE, and @PODetailID, also from the current version, keys
        ' the SELECT that follows.
        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@POHeaderID", _
                SqlDbType.Int, 4, "POHeaderID"))
            .Add(New SqlClient.SqlParameter("@ItemStatus", _
                SqlDbType.NVarChar, 15, "ItemStatus"))
            .Add(New SqlClient.SqlParameter("@InventoryID", _
                SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlClient.SqlParameter("@Comment", _
                SqlDbType.NVarChar, 60, "Comment"))
            .Add(New SqlClient.SqlParameter("@Quantity", _
                SqlDbType.Float, 8, "Quantity"))
            .Add(New SqlClient.SqlParameter("@PartCost", _
                SqlDbType.Float, 8, "PartCost"))
            .Add(New SqlClient.SqlParameter("@SalesTax", _
                SqlDbType.Float, 8, "SalesTax"))
            .Add(New SqlClient.SqlParameter("@Freight", _
                SqlDbType.Float, 8, "Freight"))
            .Add(New SqlClient.SqlParameter("@QtyReceived", _
                SqlDbType.Float, 8, "QtyReceived"))
            .Add(New SqlClient.SqlParameter("@Taxable", _
                SqlDbType.Bit, 1, "Taxable"))
            .Add(New SqlClient.SqlParameter("@Original_PODetailID", _
                SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "PODetailID", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Comment", _
                SqlDbType.NVarChar, 60, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Comment", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ItemStatus", _
                SqlDbType.NVarChar, 15, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "ItemStatus", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_QtyReceived", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "QtyReceived", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_POHeaderID", _
                SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "POHeaderID", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PartCost", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "PartCost", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_InventoryID", _
                SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "InventoryID", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Quantity", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Quantity", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SalesTax", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "SalesTax", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Freight", _
                SqlDbType.Float, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Freight", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Taxable", _
                SqlDbType.Bit, 1, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Taxable", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@PODetailID", _
                SqlDbType.Int, 4, "PODetailID"))
        End With

        ' When the WHERE matches nothing because the row changed elsewhere, the UPDATE changes
        ' nothing; the trailing SELECT then returns the row for that key in joined form, with
        ' ItemTotal computed from whatever values it holds.
        strSQL = "UPDATE PODetailTable SET POHeaderID = @POHeaderID, " & _
            "ItemStatus = @ItemStatus, InventoryID = @InventoryID, " & _
            "Comment = @Comment, Quantity = @Quantity, PartCost = @PartCost, " & _
            "SalesTax = @SalesTax, Freight = @Freight, " & _
            "QtyReceived = @QtyReceived, Taxable = @Taxable " & _
            "WHERE (PODetailID = @Original_PODetailID) " & _
            "AND (Comment = @Original_Comment) " & _
            "AND (ItemStatus = @Original_ItemStatus) " & _
            "AND (QtyReceived = @Original_QtyReceived) " & _
            "AND (POHeaderID = @Original_POHeaderID) " & _
            "AND (PartCost = @Original_PartCost) " & _
            "AND (InventoryID = @Original_InventoryID) " & _
            "AND (Quantity = @Original_Quantity) " & _
            "AND (SalesTax = @Original_SalesTax) " & _
            "AND (Freight = @Original_Freight) " & _
            "AND (Taxable = @Original_Taxable); " & _
            GetBasicSelectCommand() & _
            " WHERE (PODetailID = @PODetailID)"

        cmdSQLUpdate.CommandText = strSQL

    End Sub

    '' Create Lookup Forward Command
    Protected Overrides Sub CreateLookForward()
        ' Next open line after Criteria: the strict > skips the current code and ascending order
        ' puts the nearest following code first. With codes A10, B20, C30 and Criteria B20 the
        ' first row is C30.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
            "Where (PODetailTable.POHeaderID = " & RelatedID & _
            ") AND (PODetailTable.ItemStatus = '" & statusOpenItem & _
            "') AND (PartCodeTable.PartCode > '" & _
            Replace(Criteria, "'", "''") & "') ORDER BY PartCodeTable.PartCode"
    End Sub

    '' Create Lookup Backward Command
    Protected Overrides Sub CreateLookBackward()
        ' The < test with DESC order puts the nearest preceding code first: with the same codes
        ' and Criteria B20 the first row is A10.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
            "Where (PODetailTable.POHeaderID = " & RelatedID & _
            ") AND (PODetailTable.ItemStatus = '" & statusOpenItem & _
            "') AND (PartCodeTable.PartCode < '" & _
            Replace(Criteria, "'", "''") & "') ORDER BY PartCodeTable.PartCode DESC"
    End Sub

    '' Create Lookup Code Command
    Protected Overrides Sub CreateLookCode()
        ' The >= test lets an exact match come first: Criteria B20 returns B20 first, and B15 also
        ' starts at B20. The text is the same as the PART CODE branch of CreateSelectCommand.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
            "Where (PODetailTable.POHeaderID = " & RelatedID & _
            ") AND (PODetailTable.ItemStatus = '" & statusOpenItem & _
            "') AND (PartCodeTable.PartCode >= '" & _
            Replace(Criteria, "'", "''") & "') ORDER BY PartCodeTable.PartCode"
    End Sub

    '' Create lookup ID Command
    Protected Overrides Sub CreateLookID()

    End Sub

    '' Get Current Row
    Protected Overrides Sub GetCurrentRow()
        ' A row counts as unusable when there is none, when it is Detached from its table, or when
        ' its second column is null.
        Dim bDeleted As Boolean = False
        If IsNothing(drCurrentRow) Then
            bDeleted = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bDeleted = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            ' Item(1) is POHeaderID both in the declared columns and in the SELECT, so a row whose
            ' POHeaderID is null gets the blank defaults below.
            bDeleted = True
        End If

        If Not bDeleted Then
            ' Joined names such as LocationID and PartCode must exist in the row, or Item throws,
            ' so the current row has to come from the joined SELECT.
            fldIntPODetailID = CType(drCurrentRow.Item("PODetailID"), Integer)
            fldIntPOHeaderID = CType(drCurrentRow.Item("POHeaderID"), Integer)
            fldStrItemStatus = CType(drCurrentRow.Item("ItemStatus"), String)
            fldIntInventoryID = CType(drCurrentRow.Item("InventoryID"), Integer)
            fldIntLocationID = CType(drCurrentRow.Item("LocationID"), Integer)
            fldStrLocationCode = CType(drCurrentRow.Item("LocationCode"), String)
            fldIntPartID = CType(drCurrentRow.Item("PartID"), Integer)
            fldStrPartCode = CType(drCurrentRow.Item("PartCode"), String)
            fldStrDescription = CType(drCurrentRow.Item("Description"), String)
            fldStrComment = CType(drCurrentRow.Item("Comment"), String)
            fldSngQuantity = CSng(CType(drCurrentRow.Item("Quantity"), Decimal))
            fldSngPartCost = CSng(CType(drCurrentRow.Item("PartCost"), Decimal))
            fldBTaxable = CType(drCurrentRow.Item("Taxable"), Boolean)
            ' Tax is worked out from the rate instead of being read from the stored SalesTax
            ' column: rate 0.08, quantity 3, cost 2.50 gives 0.08 * 7.5 = 0.60; an untaxed line
            ' gets 0.
            If fldBTaxable Then
                fldSngSalesTax = fldSngPartsTaxRate * (fldSngQuantity * fldSngPartCost)
            Else
                fldSngSalesTax = 0
            End If
            fldSngFreight = CSng(CType(drCurrentRow.Item("Freight"), Decimal))
            ' Same formula as the SELECT's ItemTotal but with the tax worked out above, so the two
            ' differ when the stored SalesTax came from another rate.
            fldSngItemTotal = fldSngPartCost * fldSngQuantity + fldSngSalesTax + fldSngFreight
            fldSngQtyReceived = CSng(CType(drCurrentRow.Item("QtyReceived"), Decimal))
        Else
            ' Resets to a blank open, taxable line with zero amounts; fldSngPartsTaxRate keeps its
            ' value because it never comes from the row.
            fldIntPODetailID = 0
            fldIntPOHeaderID = 0
            fldStrItemStatus = statusOpenItem
            fldIntInventoryID = 0
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntPartID = 0
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldStrComment = Space(0)
            fldSngQuantity = 0.0
            fldSngPartCost = 0.0
            fldBTaxable = True
            fldSngSalesTax = 0.0
            fldSngFreight = 0.0
            fldSngItemTotal = 0.0
            fldSngQtyReceived = 0.0
        End If
    End Sub

    '' Save Current Row

    Protected Overrides Sub SaveCurrentRow()
        ' PODetail Table Save
        drCurrentRow.Item("POHeaderID") = fldIntPOHeaderID
        ' Expects drCurrentRow to be set. PODetailID is left to the database and ItemTotal is not
        ' stored, since the SELECT computes it.
        drCurrentRow.Item("ItemStatus") = fldStrItemStatus
        drCurrentRow.Item("InventoryID") = fldIntInventoryID
        drCurrentRow.Item("Comment") = fldStrComment
        drCurrentRow.Item("Quantity") = fldSngQuantity
        drCurrentRow.Item("PartCost") = fldSngPartCost
        ' SalesTax is stored as rate times extended cost and fldSngSalesTax is ignored: rate 0.05,
        ' quantity 10, cost 1.20 stores 0.60; untaxed lines store 0.
        If fldBTaxable Then
            drCurrentRow.Item("SalesTax") = fldSngPartsTaxRate * _
                (fldSngQuantity * fldSngPartCost)
        Else
            drCurrentRow.Item("SalesTax") = 0
        End If
        drCurrentRow.Item("Freight") = fldSngFreight
        drCurrentRow.Item("Taxable") = fldBTaxable
        drCurrentRow.Item("QtyReceived") = fldSngQtyReceived
    End Sub

#Region "Class Procedures and Methods"
    ' Key Field Name
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Name of the key column, the same column LookupID reads.
            Return "PODetailID"
        End Get
    End Property

    ' Initialize Class
    Public Overrides Sub InitializeClass()
        ' The table name is set before the inherited InitializeDataTable runs.
        TableName = "PODetailTable"
        InitializeDataTable()
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    ' Set DataGrid
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim grid As New DataGridTableStyle
        Dim strMap As String = FieldName
        ' The grid must already hold at least one table style. Item(0) is changed in place here,
        ' its column styles are built again, and it is added below only if not already present.
        grid = dg.TableStyles.Item(0)
        ' Clearing first keeps repeated calls from adding a second set of columns to the reused
        ' style.
        grid.GridColumnStyles.Clear()


        ' PODetail Setup Data Grid
        With grid
            ' Every column below is read-only with its edit box disabled, so the grid only
            ' displays lines.
            Dim txtStatus As New DataGridTextBoxColumn
            With txtStatus
                .Format = ""
                .MappingName = "ItemStatus"
                .HeaderText = "Status"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 60
            End With
            .GridColumnStyles.Add(txtStatus)
            Dim txtPart As New DataGridTextBoxColumn
            With txtPart
                .Format = ""
                .MappingName = "PartCode"
                .HeaderText = "Part Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 160
            End With
            .GridColumnStyles.Add(txtPart)
            Dim txtQty As New DataGridTextBoxColumn
            With txtQty
                ' N1 shows one decimal, so a quantity of 12 appears as 12.0.
                .Format = "N1"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "Quantity"
                .HeaderText = "Qty "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 60
            End With
            .GridColumnStyles.Add(txtQty)
            Dim txtCost As New DataGridTextBoxColumn
            With txtCost
                ' N4 keeps four decimals for unit cost, so 0.125 appears as 0.1250.
                .Format = "N4"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "PartCost"
                .HeaderText = "Cost "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(txtCost)
            Dim txtTax As New DataGridTextBoxColumn
            With txtTax
                .Format = "N4"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "SalesTax"
                .HeaderText = "Tax "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(txtTax)
            Dim txtFreight As New DataGridTextBoxColumn
            With txtFreight
                .Format = "N2"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "Freight"
                .HeaderText = "Freight "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 60
            End With
            .GridColumnStyles.Add(txtFreight)
            Dim txtTotal As New DataGridTextBoxColumn
            With txtTotal
                ' c2 shows ItemTotal, the column the SELECT computes, as currency with two
                ' decimals.
                .Format = "c2"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "ItemTotal"
                .HeaderText = "Total "
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(txtTotal)
            Dim txtQtyReceived As New DataGridTextBoxColumn
            With txtQtyReceived
                .Format = "N1"
                .Alignment = HorizontalAlignment.Right
                .MappingName = "QtyReceived"
                .HeaderText = "Qty. Received"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(txtQtyReceived)
            Dim txtComment As New DataGridTextBoxColumn
            With txtComment
                .Format = ""
                .Alignment = HorizontalAlignment.Left
                .MappingName = "Comment"
                .HeaderText = "Comment"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 300
            End With
            .GridColumnStyles.Add(txtComment)
            ' Sorting is switched off on the style here and on the grid below, so rows stay in the
            ' ORDER BY of the last SELECT.
            .AllowSorting = False
            ' The style applies only while the grid shows the table named in CreateTable.
            .MappingName = dtMaster.TableName
        End With
        ' The collection does not accept the same style twice, so it is added only on the first
        ' call.
        If Not dg.TableStyles.Contains(grid) Then
            dg.TableStyles.Add(grid)
        End If

        ' PODetail Data Grid Security
        dg.AllowSorting = False
    End Sub

    ''' <summary>
    ''' Tells callers to treat Criteria as text under PART CODE and as a number otherwise, matching
    ''' the two branches of CreateSelectCommand.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            If SortOrder = "PART CODE" Then
                Return eTypeCriteria.StringCriteria
            Else
                Return eTypeCriteria.NumericCriteria
            End If
        End Get
    End Property

    ' Return Current Field ID
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            ' Returns 0 when there is no current row or its PODetailID is still null.
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow.Item("PODetailID")) Then
                    Return CType(drCurrentRow.Item("PODetailID"), Integer)
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    ' Return Lookup Code
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            ' Returns the joined PartCode of the current row, or an empty string when there is no
            ' row.
            If Not IsNothing(drCurrentRow) Then
                Return CStr(drCurrentRow.Item("PartCode"))
            Else
                Return Space(0)
            End If
        End Get
    End Property


#End Region

End Class
