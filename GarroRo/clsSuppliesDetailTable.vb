' Maps SuppliesDetailTable lines between the database and the public fld fields; each line ties
' one inventory item, a quantity and a comment to a supplies header. The select joins
' InventoryMasterTable and PartCodeTable, so each loaded row also carries the part's cost, ID,
' code and description. The insert, update and delete commands touch only the detail table's own
' columns. Through the base class, CreateSelectCommand loads one header's lines, GetCurrentRow
' copies the current row into the fields, SaveCurrentRow writes the editable ones back, and
' SetDataGrid adds display columns to the grid's first table style.
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared.Strings

Public Class clsSuppliesDetailTable
	Inherits GarroRo.clsTableStandard

	Private cmdInsPosted As New SqlClient.SqlCommand


	''' <summary>
	''' Identity key generated by the database; it is read into this field but never written by
	''' SaveCurrentRow.
	''' </summary>
	Public fldIntSuppliesDetailID As Integer
	Public fldIntSuppliesHeaderID As Integer
    Public fldIntInventoryID As Integer
    ''' <summary>
    ''' PartID, PartCode, Description and PartCost come from the joined tables and are display-only;
    ''' SaveCurrentRow doesn't write them back.
    ''' </summary>
    Public fldIntPartID As Integer
    Public fldStrPartCode As String
    Public fldStrDescription As String
    Public fldStrComment As String
    ''' <summary>
    ''' Quantity is SQL money in the database and a Double in dtMaster, but it is held here as a
    ''' Single.
    ''' </summary>
    Public fldSngQuantity As Single
    Public fldSngPartCost As Single


    Public Sub New()
        MyBase.New()

        fldIntSuppliesDetailID = 0
        fldIntSuppliesHeaderID = 0
        fldIntInventoryID = 0
        fldIntPartID = 0
        fldStrPartCode = Space(0)
        fldStrDescription = Space(0)
        fldStrComment = Space(0)
        fldSngQuantity = 0
        fldSngPartCost = 0
    End Sub

    ''' <summary>
    ''' PartID, PartCode and Description get no column here, yet GetCurrentRow reads them from rows
    ''' loaded by the joined select. Item(1) is SuppliesHeaderID, which GetCurrentRow tests for
    ''' null.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("SuppliesDetailID", System.Type.GetType("System.Int32"))
            .Add("SuppliesHeaderID", System.Type.GetType("System.Int32"))
            .Add("InventoryID", System.Type.GetType("System.Int32"))
            .Add("Comment", System.Type.GetType("System.String"))
            .Add("Quantity", System.Type.GetType("System.Double"))
            .Add("PartCost", System.Type.GetType("System.Double"))
        End With

        dtMaster.TableName = "SuppliesDetailTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' The inner joins skip any detail line whose InventoryID has no inventory row, or whose
        ' inventory PartID has no part code, so such lines never load.
        Return "SELECT SuppliesDetailTable.SuppliesDetailID, SuppliesDetailTable.SuppliesHeaderID, " & _
        " SuppliesDetailTable.InventoryID, " & _
        " SuppliesDetailTable.Comment, SuppliesDetailTable.Quantity, " & _
        " InventoryMasterTable.PartCost, " & _
        " PartCodeTable.PartID, " & _
        " PartCodeTable.PartCode, " & _
        " PartCodeTable.Description " & _
        " FROM SuppliesDetailTable INNER JOIN InventoryMasterTable ON " & _
        " SuppliesDetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON " & _
        " InventoryMasterTable.PartID = PartCodeTable.PartID "
    End Function

    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_SuppliesDetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SuppliesDetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SuppliesHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SuppliesHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comment", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
        End With

        ' A line is deleted only if its key and every original editable value still match, so a
        ' line changed elsewhere since loading is left in place.
        cmdSQLDelete.CommandText = "DELETE FROM SuppliesDetailTable WHERE (SuppliesDetailID = @Original_SuppliesDetailID) AND (SuppliesHeaderID" & _
        " = @Original_SuppliesHeaderID) AND (Comment = @Original_Comment) AND (Quantity = @Original_Quantity" & _
        ") AND (InventoryID = @Original_InventoryID)"

    End Sub

    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@SuppliesHeaderID", SqlDbType.Int, 4, "SuppliesHeaderID"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlParameter("@Comment", SqlDbType.NVarChar, 60, "Comment"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Money, 8, "Quantity"))
        End With

        ' The trailing select, joined like every load, returns the new line by @@IDENTITY, so the
        ' row receives its key and the joined part fields.
        cmdSQLInsert.CommandText = "INSERT INTO SuppliesDetailTable(SuppliesHeaderID, InventoryID, Comment, " & _
            "Quantity ) VALUES (@SuppliesHeaderID, @InventoryID, @Comment, @Quantity); " & _
            GetBasicSelectCommand & " WHERE (SuppliesDetailID = @@IDENTITY)"
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        ' Criteria is a header ID inserted unquoted, as TypeCriteria implies; for Criteria 12,
        ' every line of header 12 loads, ordered by part code.
        cmdSQLSelect.CommandText = GetBasicSelectCommand & " Where SuppliesHeaderID = " & Me.Criteria & " Order By PartCode;"
    End Sub

    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            ' Clear drops parameters left from an earlier call, so the ten added below are the
            ' command's only ones.
            .Clear()
            .Add(New SqlParameter("@SuppliesHeaderID", SqlDbType.Int, 4, "SuppliesHeaderID"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlParameter("@Comment", SqlDbType.NVarChar, 60, "Comment"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Money, 8, "Quantity"))
            .Add(New SqlParameter("@Original_SuppliesDetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SuppliesDetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SuppliesHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SuppliesHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comment", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@SuppliesDetailID", SqlDbType.Int, 4, "SuppliesDetailID"))
        End With

        ' Sets the four editable columns only where the key and all four original values still
        ' match. The trailing select uses the current SuppliesDetailID to return the updated row
        ' with its joined part fields.
        cmdSQLUpdate.CommandText = "UPDATE SuppliesDetailTable SET SuppliesHeaderID = @SuppliesHeaderID, Comment = " & _
        "@Comment, InventoryID = @InventoryID, Quantity = @Quantity WHERE (SuppliesDetailID = @Original_Suppli" & _
        "esDetailID) AND (SuppliesHeaderID = @Original_SuppliesHeaderID) AND (Comment = @Original_Comment) AND" & _
        " (Quantity = @Original_Quantity) AND (InventoryID = @Original_InventoryID); " & _
            GetBasicSelectCommand & " WHERE (SuppliesDetailID = @SuppliesDetailID)"
    End Sub

    Protected Overrides Sub CreateLookForward()
    End Sub

    Protected Overrides Sub CreateLookBackward()
    End Sub

    Protected Overrides Sub CreateLookCode()
    End Sub

    Protected Overrides Sub CreateLookID()
    End Sub

    ''' <summary>
    ''' Copies the current row, including the joined part fields, into the fields. When there is no
    ''' row, the row is detached, or SuppliesHeaderID is null, it resets them instead, setting
    ''' InventoryID and PartID to 1 where the constructor uses 0.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnNoRow As Boolean

        blnNoRow = False
        If IsNothing(drCurrentRow) Then
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNoRow = True
        End If

        'Verify the record still exists
        If Not blnNoRow Then
            fldIntSuppliesDetailID = drCurrentRow.Item("SuppliesDetailID")
            fldIntSuppliesHeaderID = drCurrentRow.Item("SuppliesHeaderID")
            fldIntInventoryID = drCurrentRow.Item("InventoryID")
            fldIntPartID = drCurrentRow.Item("PartID")
            fldStrPartCode = drCurrentRow.Item("PartCode")
            fldStrDescription = drCurrentRow.Item("Description")
            fldStrComment = drCurrentRow.Item("Comment")
            fldSngQuantity = CDec(drCurrentRow.Item("Quantity"))
            fldSngPartCost = CDec(drCurrentRow.Item("PartCost"))
        Else
            fldIntSuppliesDetailID = 0
            fldIntSuppliesHeaderID = 0
            fldIntInventoryID = 1
            fldIntPartID = 1
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldStrComment = Space(0)
            fldSngQuantity = 0
            fldSngPartCost = 0
        End If

    End Sub

    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow.Item("SuppliesHeaderID") = fldIntSuppliesHeaderID
        drCurrentRow.Item("InventoryID") = fldIntInventoryID
        drCurrentRow.Item("Comment") = fldStrComment
        ' Rounds to four decimals, the scale of SQL money, so 2.123456 is stored as about 2.1235;
        ' PartCost and the part fields belong to other tables and are not written.
        drCurrentRow.Item("Quantity") = System.Math.Round(fldSngQuantity, 4)

    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "SuppliesDetailID"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        Me.TableName = "SuppliesDetailTable"
        Me.InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        '=========================================================================================
        'Description: Establishes a defualt DataGridTableStyle for displaying results from the table
        '             in a data grid.  The user can set this property or create a customized table
        '             style for the grid depending on the application.
        'Parameter: dg: A System.Windows.Forms.DataGrid that will be linked to the table for
        '               display.
        '=========================================================================================

        Const conFieldWidth As Short = 8

        Dim tsDefault As New DataGridTableStyle
        Dim strName As String
        Dim ColText As DataGridTextBoxColumn

        strName = FieldName
        ' The grid must already hold a table style: its first one receives the four columns below,
        ' and the style created on the declaration line is discarded.
        tsDefault = dg.TableStyles.Item(0)


        ColText = New DataGridTextBoxColumn()
        With ColText
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' Widths are fixed pixel values, except Quantity, which is 10 × 8 = 80.
            .Width = 300
        End With
        tsDefault.GridColumnStyles.Add(ColText)

        ColText = New DataGridTextBoxColumn()
        With ColText
            ' N1 shows one decimal, so a quantity of 2.1235 displays as 2.1.
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "Quantity"
            .HeaderText = "Quantity"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 10 * conFieldWidth
        End With
        tsDefault.GridColumnStyles.Add(ColText)

        ColText = New DataGridTextBoxColumn()
        With ColText
            ' c4 shows currency with four decimals, the precision that money keeps.
            .Format = "c4"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "PartCost"
            .HeaderText = "Part Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        tsDefault.GridColumnStyles.Add(ColText)

        ColText = New DataGridTextBoxColumn()
        With ColText
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comment"
            .HeaderText = "Comment"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 350
        End With
        tsDefault.GridColumnStyles.Add(ColText)

        'Tell the Style which table it is for
        tsDefault.MappingName = "SuppliesDetailTable"

        'Add this table style to the Grid's table styles
        dg.TableStyles.Add(tsDefault)

    End Sub

    ''' <summary>
    ''' NumericCriteria matches CreateSelectCommand's unquoted use of Criteria as a header ID.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'Integer Value
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property


End Class
