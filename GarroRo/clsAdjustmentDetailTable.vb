' Keeps adjustment detail lines in step between a SQL Server table, an in-memory DataTable and a
' set of public fields, by overriding the hooks of clsTableStandard. GetBasicSelectCommand is the
' shared join that adds each line's part code, description, on-hand quantity and part cost, and
' the select, insert and update commands all build on it. Insert and update run that same select
' after writing, so the batch returns the saved row. Deletes and updates only match when every
' stored column still holds the value first loaded. GetCurrentRow and SaveCurrentRow copy values
' between drCurrentRow and the fields, and SetDataGrid lays out a read-only grid over the table.
Partial Public Class clsAdjustmentDetailTable
    Inherits clsTableStandard

    Private cmdInsPosted As New SqlClient.SqlCommand

    ''' <summary>
    ''' GetCurrentRow fills these fields, but SaveCurrentRow writes back only the header ID,
    ''' inventory ID, comment, flag, new quantity and new cost. PartID, PartCode and Description are
    ''' only read, and they come from the joined tables.
    ''' </summary>
    Public fldIntAdjustmentDetailID As Integer = 0
    Public fldIntAdjustmentHeaderID As Integer = 0
    Public fldIntInventoryID As Integer = 0
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldStrComment As String = Space(0)
    Public fldBQuantityAdjustment As Boolean = True
    Public fldSngNewQuantity As Single = 0
    Public fldSngNewPartCost As Single = 0

    ''' <summary>
    ''' Taken from InventoryMasterTable.QtyOnHand and PartCost through the join, so they show the
    ''' stock values next to the adjusted ones; no method here ever writes them to a row.
    ''' </summary>
    Public fldSngOldQuantity As Single = 0
    Public fldSngOldPartCost As Single = 0

    Public fldIntBinShelfID As Integer = 1
    Public fldStrBinShelfCode As String = Space(0)

    Public fldIntLowLevel As Integer = 0
    Public fldIntHighLevel As Integer = 0


    ''' <summary>
    ''' Declares only the seven stored columns. PartCode, QtyOnHand and the other joined columns
    ''' read by GetCurrentRow are not declared here.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("AdjustmentDetailID", System.Type.GetType("System.Int32"))
            .Add("AdjustmentHeaderID", System.Type.GetType("System.Int32"))
            .Add("InventoryID", System.Type.GetType("System.Int32"))
            .Add("Comment", System.Type.GetType("System.String"))
            .Add("QuantityAdjustment", System.Type.GetType("System.Boolean"))
            ' Held as Double, while the SQL parameters send Money and GetCurrentRow narrows the
            ' value to Single.
            .Add("NewQuantity", System.Type.GetType("System.Double"))
            .Add("NewPartCost", System.Type.GetType("System.Double"))
        End With

        dtMaster.TableName = "AdjustmentDetailTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub


    ''' <summary>
    ''' Has no WHERE or ORDER BY, so callers can append their own clause. Because both joins are
    ''' INNER, a detail line whose inventory row or part row is missing is never returned.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String

        Return "SELECT AdjustmentDetailTable.AdjustmentDetailID, " & _
                "AdjustmentDetailTable.AdjustmentHeaderID, " & _
                " AdjustmentDetailTable.InventoryID, " & _
                " AdjustmentDetailTable.Comment, " & _
                "AdjustmentDetailTable.QuantityAdjustment, " & _
                "AdjustmentDetailTable.NewQuantity, " & _
                " AdjustmentDetailTable.NewPartCost, " & _
                " InventoryMasterTable.QtyOnHand, " & _
                " InventoryMasterTable.PartCost, " & _
                " PartCodeTable.PartID, " & _
                " PartCodeTable.PartCode, " & _
                " PartCodeTable.Description " & _
                " FROM AdjustmentDetailTable INNER JOIN " & _
                " InventoryMasterTable ON " & _
                " AdjustmentDetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN PartCodeTable" & _
                " ON InventoryMasterTable.PartID = PartCodeTable.PartID "

    End Function

    Protected Overrides Sub CreateDeleteCommand()

        cmdSQLDelete.Parameters.Add(New SqlClient.SqlParameter("@Original_AdjustmentDetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AdjustmentDetailID", DataRowVersion.Original, Nothing))
        cmdSQLDelete.Parameters.Add(New SqlClient.SqlParameter("@Original_AdjustmentHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AdjustmentHeaderID", DataRowVersion.Original, Nothing))
        cmdSQLDelete.Parameters.Add(New SqlClient.SqlParameter("@Original_Comment", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", DataRowVersion.Original, Nothing))
        cmdSQLDelete.Parameters.Add(New SqlClient.SqlParameter("@Original_NewPartCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NewPartCost", DataRowVersion.Original, Nothing))
        cmdSQLDelete.Parameters.Add(New SqlClient.SqlParameter("@Original_NewQuantity", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NewQuantity", DataRowVersion.Original, Nothing))
        cmdSQLDelete.Parameters.Add(New SqlClient.SqlParameter("@Original_QuantityAdjustment", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QuantityAdjustment", DataRowVersion.Original, Nothing))
        cmdSQLDelete.Parameters.Add(New SqlClient.SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
        ' The WHERE compares every stored column against its original row version. If another user
        ' has changed any of them since the row was loaded, no row is deleted.
        cmdSQLDelete.CommandText = "DELETE FROM AdjustmentDetailTable WHERE (AdjustmentDetailID = @Original_AdjustmentDetailID) AND (AdjustmentHeaderID = @Original_AdjustmentHeaderID) AND (QuantityAdjustment = @Original_QuantityAdjustment) AND (Comment = @Original_Comment) AND (NewPartCost = @Original_NewPartCost) AND (NewQuantity = @Original_NewQuantity) AND (InventoryID = @Original_InventoryID)"


    End Sub

    Protected Overrides Sub CreateInsertCommand()

        cmdSQLInsert.Parameters.Add(New SqlClient.SqlParameter("@AdjustmentHeaderID", SqlDbType.Int, 4, "AdjustmentHeaderID"))
        cmdSQLInsert.Parameters.Add(New SqlClient.SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
        cmdSQLInsert.Parameters.Add(New SqlClient.SqlParameter("@Comment", SqlDbType.NVarChar, 60, "Comment"))
        cmdSQLInsert.Parameters.Add(New SqlClient.SqlParameter("@QuantityAdjustment", SqlDbType.Bit, 1, "QuantityAdjustment"))
        cmdSQLInsert.Parameters.Add(New SqlClient.SqlParameter("@NewQuantity", SqlDbType.Money, 8, "NewQuantity"))
        cmdSQLInsert.Parameters.Add(New SqlClient.SqlParameter("@NewPartCost", SqlDbType.Money, 8, "NewPartCost"))
        ' AdjustmentDetailID is left out so the database assigns it. The appended select uses
        ' @@IDENTITY to return the new row, joined columns included, in the same batch.
        cmdSQLInsert.CommandText = "INSERT INTO AdjustmentDetailTable(AdjustmentHeaderID, InventoryID, Comment, QuantityAdjustment, NewQuantity, NewPartCost ) VALUES " & _
             "(@AdjustmentHeaderID, @InventoryID, @Comment, @QuantityAdjustment, @NewQuantity, @NewPartCost); " & GetBasicSelectCommand() & " WHERE (AdjustmentDetailID = @@IDENTITY)"

    End Sub

    Protected Overrides Sub CreateSelectCommand()

        ' Returns every line of one header, sorted by part code; for example, Criteria = 12 yields
        ' all detail lines whose AdjustmentHeaderID is 12.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where AdjustmentHeaderID = @CriteriaHeaderID Order By PartCode;"
        ' Clearing first stops a second call from adding a duplicate @CriteriaHeaderID.
        cmdSQLSelect.Parameters.Clear()
        ' AddWithValue takes the value of Criteria at this moment, so Criteria must be set before
        ' this method runs for a new header.
        cmdSQLSelect.Parameters.AddWithValue("@CriteriaHeaderID", Criteria)

    End Sub

    Protected Overrides Sub CreateUpdateCommand()


        With cmdSQLUpdate.Parameters
            ' Cleared so that rebuilding the command does not stack a second set of parameters.
            .Clear()
            ' The plain parameters take each column's current value for SET. The @Original_ ones
            ' below take the original row version for the WHERE test.
            .Add(New SqlClient.SqlParameter("@AdjustmentHeaderID", SqlDbType.Int, 4, "AdjustmentHeaderID"))
            .Add(New SqlClient.SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlClient.SqlParameter("@Comment", SqlDbType.NVarChar, 60, "Comment"))
            .Add(New SqlClient.SqlParameter("@QuantityAdjustment", SqlDbType.Bit, 1, "QuantityAdjustment"))
            .Add(New SqlClient.SqlParameter("@NewQuantity", SqlDbType.Money, 8, "NewQuantity"))
            .Add(New SqlClient.SqlParameter("@NewPartCost", SqlDbType.Money, 8, "NewPartCost"))
            .Add(New SqlClient.SqlParameter("@Original_AdjustmentDetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AdjustmentDetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_AdjustmentHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AdjustmentHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Comment", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_NewPartCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NewPartCost", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_NewQuantity", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NewQuantity", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_QuantityAdjustment", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QuantityAdjustment", DataRowVersion.Original, Nothing))
            ' Kept apart from @Original_AdjustmentDetailID because it reads the current version,
            ' which the select after the UPDATE uses to return the row.
            .Add(New SqlClient.SqlParameter("@AdjustmentDetailID", SqlDbType.Int, 4, "AdjustmentDetailID"))
        End With

        ' If another edit has changed any stored column, the UPDATE touches no row. The select
        ' that follows still returns the row as the database now holds it.
        cmdSQLUpdate.CommandText = "UPDATE AdjustmentDetailTable SET AdjustmentHeaderID = @AdjustmentHeaderID, Comment = @Comment, InventoryID = @InventoryID, QuantityAdjustment = @QuantityAdjustment, NewQuantity = @NewQuantity, NewPartCost = @NewPartCost WHERE (AdjustmentDetailID = @Original_AdjustmentDetailID) AND (AdjustmentHeaderID = @Original_AdjustmentHeaderID) AND (Comment = @Original_Comment) AND (QuantityAdjustment = @Original_QuantityAdjustment) AND (NewPartCost = @Original_NewPartCost) AND (NewQuantity = @Original_NewQuantity) AND (InventoryID = @Original_InventoryID); " & GetBasicSelectCommand() & " WHERE (AdjustmentDetailID = @AdjustmentDetailID)"

    End Sub

    ''' <summary>
    ''' These lookup hooks are left empty, so this table has no forward, backward, code or ID lookup
    ''' of its own.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()



    End Sub

    Protected Overrides Sub CreateLookBackward()
    End Sub

    Protected Overrides Sub CreateLookCode()
    End Sub

    Protected Overrides Sub CreateLookID()
    End Sub

    ''' <summary>
    ''' Treats the row as new when drCurrentRow is Nothing or detached, or when column 1 is DBNull.
    ''' In that case it loads blank defaults instead of reading the row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim bNewDataRow As Boolean = False

        If IsNothing(drCurrentRow) Then
            bNewDataRow = True
        Else
            If drCurrentRow.RowState = DataRowState.Detached Then
                bNewDataRow = True
            Else
                ' Index 1 is AdjustmentHeaderID only because of the column order in CreateTable,
                ' so reordering those columns changes this test.
                If IsDBNull(drCurrentRow.Item(1)) Then
                    bNewDataRow = True
                End If
            End If
        End If

        If Not bNewDataRow Then

            ' Needs the row to carry the joined columns from the select. A DBNull in any column
            ' read here makes the CType conversion throw.
            fldIntAdjustmentDetailID = CType(drCurrentRow.Item("AdjustmentDetailID"), Integer)
            fldIntAdjustmentHeaderID = CType(drCurrentRow.Item("AdjustmentHeaderID"), Integer)
            fldIntInventoryID = CType(drCurrentRow.Item("InventoryID"), Integer)
            fldIntPartID = CType(drCurrentRow.Item("PartID"), Integer)
            fldStrPartCode = CType(drCurrentRow.Item("PartCode"), String)
            fldStrDescription = CType(drCurrentRow.Item("Description"), String)
            fldStrComment = CType(drCurrentRow.Item("Comment"), String)
            fldBQuantityAdjustment = CType(drCurrentRow.Item("QuantityAdjustment"), Boolean)
            ' The value is converted to Decimal and then narrowed to Single, so digits beyond
            ' Single precision are lost before SaveCurrentRow rounds it again.
            fldSngNewQuantity = CType(drCurrentRow.Item("NewQuantity"), Decimal)
            fldSngNewPartCost = CType(drCurrentRow.Item("NewPartCost"), Decimal)
            fldSngOldPartCost = CType(drCurrentRow.Item("PartCost"), Decimal)
            fldSngOldQuantity = CType(drCurrentRow.Item("QtyOnHand"), Decimal)
        Else
            fldIntAdjustmentDetailID = 0
            fldIntAdjustmentHeaderID = 0
            ' A new row gets InventoryID and PartID of 1, while the field initializers start them
            ' at 0.
            fldIntInventoryID = 1
            fldIntPartID = 1
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldStrComment = Space(0)
            fldBQuantityAdjustment = True
            fldSngNewQuantity = 0.0F
            fldSngNewPartCost = 0.0F
            fldSngOldPartCost = 0.0F
            fldSngOldQuantity = 0.0F
        End If

    End Sub

    ''' <summary>
    ''' Needs drCurrentRow to be set, because it is used without a check. AdjustmentDetailID is not
    ''' written, since the database assigns it on insert.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow.Item("AdjustmentHeaderID") = fldIntAdjustmentHeaderID
        drCurrentRow.Item("InventoryID") = fldIntInventoryID
        drCurrentRow.Item("Comment") = fldStrComment
        drCurrentRow.Item("QuantityAdjustment") = fldBQuantityAdjustment
        ' Rounds to four places, the scale of the Money parameters; for example, 2.123456 is
        ' stored as 2.1235.
        drCurrentRow.Item("NewQuantity") = System.Math.Round(fldSngNewQuantity, 4)
        drCurrentRow.Item("NewPartCost") = System.Math.Round(fldSngNewPartCost, 4)


    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)


    End Sub

    ''' <summary>
    ''' Names the key column of this table.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "AdjustmentDetailID"
        End Get
    End Property

    ''' <summary>
    ''' Uses the same table name that CreateTable gives dtMaster and that the SQL commands use.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "AdjustmentDetailTable"

        InitializeDataTable()

    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim tsAdjustmentGrid As New DataGridTableStyle
        Dim strMappingName As String
        strMappingName = Me.FieldName
        ' The freshly created style is dropped, and the grid's first existing style is reused. The
        ' grid must therefore already hold at least one table style, or this index throws.
        tsAdjustmentGrid = dg.TableStyles(0)

        With tsAdjustmentGrid

            ' Every column is read-only with its text box disabled, so the grid only displays
            ' lines; edits go through the fields and SaveCurrentRow.
            Dim tbTextBoxCol1 As New DataGridTextBoxColumn
            With tbTextBoxCol1
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "PartCode"
                .HeaderText = "Part Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 300
            End With
            .GridColumnStyles.Add(tbTextBoxCol1)

            Dim tbBoolColumn As New DataGridBoolColumn
            With tbBoolColumn
                .MappingName = "QuantityAdjustment"
                .HeaderText = "Qty Adj"
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(tbBoolColumn)


            Dim tbTextBoxCol3 As New DataGridTextBoxColumn
            With tbTextBoxCol3
                .MappingName = "NewQuantity"
                .HeaderText = "New Quantity"
                .TextBox.Enabled = False
                ' "n1" shows one decimal with group separators; for example, 1234.56 shows as
                ' 1,234.6 under a culture that uses commas for thousands.
                .Format = "n1"
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .ReadOnly = True
                .Width = 90
            End With
            .GridColumnStyles.Add(tbTextBoxCol3)

            Dim tbTextBoxCol4 As New DataGridTextBoxColumn
            With tbTextBoxCol4
                .MappingName = "NewPartCost"
                .HeaderText = "New Part Cost"
                .TextBox.Enabled = False
                ' "c4" shows the cost as currency with four decimals, which matches the rounding
                ' in SaveCurrentRow.
                .Format = "c4"
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(tbTextBoxCol4)

            Dim tbTextBoxCol2 As New DataGridTextBoxColumn
            With tbTextBoxCol2
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Comment"
                .TextBox.Enabled = False
                .HeaderText = "Comment"
                .ReadOnly = True
                .Width = 300
            End With
            .GridColumnStyles.Add(tbTextBoxCol2)

            ' Must equal dtMaster.TableName set in CreateTable, or the grid will not apply these
            ' column styles to the bound table.
            .MappingName = "AdjustmentDetailTable"

        End With

        dg.TableStyles.Add(tsAdjustmentGrid)


    End Sub


    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Numeric because Criteria carries an AdjustmentHeaderID that is compared with an
            ' integer column in CreateSelectCommand.
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property
End Class
