' Maps the detail lines of a stock transfer, each moving a quantity from one inventory record to
' another, between TransferDetailTable and a set of public fields, and supplies the SQL commands
' and grid layout that the clsTableStandard base class works with. Rows are loaded for one
' transfer header at a time, with the header ID taken from Criteria. Insert and update each end
' with the shared SELECT, so the affected row comes back with its joined part code, description
' and cost. GetCurrentRow copies drCurrentRow into the fields, and SaveCurrentRow writes the
' editable ones back before the base class runs its commands.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsTransferDetailTable
    Inherits clsTableStandard

    Private cmdInsPosted As New SqlCommand

    ''' <summary>
    ''' Mirror the current row and hold 0 or an empty string when there is none; the four IDs are
    ''' the only keys that tie a line to its header and to both inventory records.
    ''' </summary>
    Public fldIntTransferDetailID As Integer = 0
    Public fldIntTransferHeaderID As Integer = 0
    Public fldIntFromInventoryID As Integer = 0
    Public fldIntToInventoryID As Integer = 0

    ''' <summary>
    ''' Part ID, code, description and cost come only from the joins in the SELECT, so
    ''' SaveCurrentRow never writes them back.
    ''' </summary>
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldStrComment As String = Space(0)
    Public fldSngQuantity As Single = 0
    Public fldSngPartCost As Single = 0

    ''' <summary>
    ''' Quantity and PartCost are held as Double in the DataTable, while the SQL parameters send
    ''' them as Money; the table name must match the grid style's MappingName set in SetDataGrid.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TransferDetailID", System.Type.GetType("System.Int32"))
            .Add("TransferHeaderID", System.Type.GetType("System.Int32"))
            .Add("FromInventoryID", System.Type.GetType("System.Int32"))
            .Add("ToInventoryID", System.Type.GetType("System.Int32"))
            .Add("Comment", System.Type.GetType("System.String"))
            .Add("Quantity", System.Type.GetType("System.Double"))
            .Add("PartCost", System.Type.GetType("System.Double"))
        End With
        dtMaster.TableName = "TransferDetailTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Joins InventoryMasterTable twice under the From and To aliases, and the part is resolved
    ''' through the To record's PartID. Because every join is INNER, a detail row whose inventory or
    ''' part has no match is left out. The statement has no WHERE clause, so each caller appends its
    ''' own filter.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TransferDetailTable.TransferDetailID, TransferDetailTable.TransferHeaderID, " & _
            " TransferDetailTable.FromInventoryID, " & _
            " TransferDetailTable.ToInventoryID, " & _
            " TransferDetailTable.Comment, TransferDetailTable.Quantity, " & _
            " FromInventoryMasterTable.PartCost, " & _
            " ToInventoryMasterTable.PartCost, " & _
            " PartCodeTable.PartID, " & _
            " PartCodeTable.PartCode, " & _
            " PartCodeTable.Description " & _
            " FROM TransferDetailTable INNER JOIN InventoryMasterTable AS FromInventoryMasterTable ON " & _
            " TransferDetailTable.FromInventoryID = FromInventoryMasterTable.InventoryID INNER JOIN InventoryMasterTable AS ToInventoryMasterTable ON " & _
            " TransferDetailTable.ToInventoryID = ToInventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON " & _
            " ToInventoryMasterTable.PartID = PartCodeTable.PartID "
    End Function

    ''' <summary>
    ''' Deletes only if every original column value still matches the database; if another user
    ''' changed any of them first, zero rows are affected.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_TransferDetailID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransferDetailID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TransferHeaderID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransferHeaderID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comment", System.Data.SqlDbType.NVarChar, 60, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", System.Data.DataRowVersion.Original, Nothing))
            ' Money keeps four decimal places, and SaveCurrentRow rounds Quantity to four places
            ' to match that scale.
            .Add(New SqlParameter("@Original_Quantity", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FromInventoryID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FromInventoryID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ToInventoryID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToInventoryID", System.Data.DataRowVersion.Original, Nothing))
        End With
        cmdSQLDelete.CommandText = "DELETE FROM TransferDetailTable WHERE (TransferDetailID = @Original_TransferDetailID) AND" & _
            " (TransferHeaderID = @Original_TransferHeaderID) AND (Comment = @Original_Comment) AND" & _
            " (Quantity = @Original_Quantity) AND (FromInventoryID = @Original_FromInventoryID)" & _
            " AND (ToInventoryID = @Original_ToInventoryID);"
    End Sub

    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@TransferHeaderID", System.Data.SqlDbType.Int, 4, "TransferHeaderID"))
            .Add(New SqlParameter("@FromInventoryID", System.Data.SqlDbType.Int, 4, "FromInventoryID"))
            .Add(New SqlParameter("@ToInventoryID", System.Data.SqlDbType.Int, 4, "ToInventoryID"))
            .Add(New SqlParameter("@Comment", System.Data.SqlDbType.NVarChar, 60, "Comment"))
            .Add(New SqlParameter("@Quantity", System.Data.SqlDbType.Money, 8, "Quantity"))
        End With
        cmdSQLInsert.CommandText = "INSERT INTO TransferDetailTable(TransferHeaderID, FromInventoryID, ToInventoryID," & _
            " Comment, Quantity ) VALUES (@TransferHeaderID, @FromInventoryID, @ToInventoryID," & _
            " @Comment, @Quantity); " & GetBasicSelectCommand() & _
            " WHERE (TransferDetailID = @@IDENTITY)"

    End Sub

    Protected Overrides Sub CreateSelectCommand()
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where TransferDetailTable.TransferHeaderID = @TransferHeaderID" & _
            " Order By PartCodeTable.PartCode;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@TransferHeaderID", Criteria)
    End Sub

    ''' <summary>
    ''' New values bind to the current row version and the WHERE clause binds to the original
    ''' version, so an update made elsewhere in the meantime makes this one match nothing. The
    ''' trailing SELECT re-reads the row afterwards.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Clear()
            .Add(New SqlParameter("@TransferHeaderID", System.Data.SqlDbType.Int, 4, "TransferHeaderID"))
            .Add(New SqlParameter("@FromInventoryID", System.Data.SqlDbType.Int, 4, "FromInventoryID"))
            .Add(New SqlParameter("@ToInventoryID", System.Data.SqlDbType.Int, 4, "ToInventoryID"))
            .Add(New SqlParameter("@Comment", System.Data.SqlDbType.NVarChar, 60, "Comment"))
            .Add(New SqlParameter("@Quantity", System.Data.SqlDbType.Money, 8, "Quantity"))
            .Add(New SqlParameter("@Original_TransferDetailID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransferDetailID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TransferHeaderID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransferHeaderID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comment", System.Data.SqlDbType.NVarChar, 60, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FromInventoryID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FromInventoryID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ToInventoryID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToInventoryID", System.Data.DataRowVersion.Original, Nothing))
            ' Bound to the current TransferDetailID and used only by the trailing SELECT that
            ' returns the updated row.
            .Add(New SqlParameter("@TransferDetailID", System.Data.SqlDbType.Int, 4, "TransferDetailID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE TransferDetailTable SET TransferHeaderID = @TransferHeaderID, Comment = @Comment," & _
            " FromInventoryID = @FromInventoryID, ToInventoryID = @ToInventoryID, Quantity =" & _
            " @Quantity WHERE (TransferDetailID = @Original_TransferDetailID) AND (TransferHeaderID" & _
            " = @Original_TransferHeaderID) AND (Comment = @Original_Comment) AND (Quantity =" & _
            " @Original_Quantity) AND (FromInventoryID = @Original_FromInventoryID) AND (ToInventoryID =" & _
            " @Original_ToInventoryID); " & GetBasicSelectCommand() & " WHERE (TransferDetailID = @TransferDetailID)"

    End Sub

    ''' <summary>
    ''' The forward, backward, code and ID lookups do nothing for this table.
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
    ''' Falls back to the default values when there is no row, when the row is detached, or when
    ''' column 1 (TransferHeaderID in CreateTable's order) is null; a newly created row that has not
    ''' yet been added to the table, for example, shows the defaults.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnUseEmptyRow As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnUseEmptyRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnUseEmptyRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnUseEmptyRow = True
        End If

        If Not blnUseEmptyRow Then

            ' Only column 1 is checked for null, so a DBNull in any other column read here makes
            ' its conversion throw.
            fldIntTransferDetailID = drCurrentRow("TransferDetailID")
            fldIntTransferHeaderID = drCurrentRow("TransferHeaderID")
            fldIntFromInventoryID = drCurrentRow("FromInventoryID")
            fldIntToInventoryID = drCurrentRow("ToInventoryID")

            fldIntPartID = drCurrentRow("PartID")
            fldStrPartCode = drCurrentRow("PartCode")
            fldStrDescription = drCurrentRow("Description")
            fldStrComment = drCurrentRow("Comment")
            fldSngQuantity = CDec(drCurrentRow("Quantity"))
            fldSngPartCost = CDec(drCurrentRow("PartCost"))
        Else
            fldIntTransferDetailID = 0
            fldIntTransferHeaderID = 0

            ' In the empty state the inventory and part IDs are 1 rather than 0, so a test for 0
            ' will not treat them as unset.
            fldIntFromInventoryID = 1
            fldIntToInventoryID = 1
            fldIntPartID = 1

            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldStrComment = Space(0)
            fldSngQuantity = 0
            fldSngPartCost = 0
        End If
    End Sub

    ''' <summary>
    ''' Writes back only the five columns the user can change, leaving TransferDetailID to the
    ''' server and the joined part columns to the SELECT; drCurrentRow must already be set before
    ''' this is called.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow("TransferHeaderID") = fldIntTransferHeaderID
        drCurrentRow("FromInventoryID") = fldIntFromInventoryID
        drCurrentRow("ToInventoryID") = fldIntToInventoryID
        drCurrentRow("Comment") = fldStrComment
        ' Rounds to the four decimal places Money holds, for example 1.23456 becomes 1.2346.
        drCurrentRow("Quantity") = Math.Round(fldSngQuantity, 4)

    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)


    End Sub

    ''' <summary>
    ''' The key column name for this table.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "TransferDetailID"
        End Get
    End Property


    ''' <summary>
    ''' This name matches dtMaster.TableName in CreateTable and the MappingName of the grid style.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "TransferDetailTable"
        InitializeDataTable()
    End Sub
    ''' <summary>
    ''' Reuses the grid's first existing table style, so the grid must already have one or the index
    ''' throws. Three read-only, disabled columns are added, and the style is then mapped to
    ''' TransferDetailTable and added back to the grid.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim ts1 As New DataGridTableStyle
        Dim field1 As String

        field1 = FieldName


        ts1 = dg.TableStyles(0)

        Dim tbcPartCode As New DataGridTextBoxColumn
        Dim tbcQuantity As New DataGridTextBoxColumn
        Dim tbcPartCost As New DataGridTextBoxColumn

        With tbcPartCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 350
        End With
        ts1.GridColumnStyles.Add(tbcPartCode)

        With tbcQuantity
            ' Shows one decimal place, for example 12.34 is displayed as 12.3.
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right

            .MappingName = "Quantity"
            .HeaderText = "Quantity"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        ts1.GridColumnStyles.Add(tbcQuantity)

        With tbcPartCost
            ' Currency format with four decimals in the current culture, for example 3.5 is shown
            ' as 3.5000 with the currency symbol.
            .Format = "c4"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right

            .MappingName = "PartCost"
            .TextBox.Enabled = False
            .HeaderText = "Part Cost"
            .ReadOnly = True
            .Width = 100

        End With
        ts1.GridColumnStyles.Add(tbcPartCost)

        ts1.MappingName = "TransferDetailTable"
        dg.TableStyles.Add(ts1)
    End Sub


    ''' <summary>
    ''' Marks Criteria as numeric, because the SELECT compares it with the integer TransferHeaderID.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property
End Class
