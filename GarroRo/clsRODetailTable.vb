' Keeps repair-order detail lines in step between the RODetailTable database table, the in-memory
' dtMaster DataTable and a set of public fld* variables, by overriding the hooks of
' clsTableStandard. GetBasicSelectCommand is the single joined query behind the select, insert and
' update commands, so every load and save returns rows carrying lookup codes and a computed total.
' GetCurrentRow copies drCurrentRow into the fld* variables, or into new-line defaults when there
' is no usable row, and SaveCurrentRow writes the editable ones back. SetDataGrid builds a
' read-only grid layout, and DeleteRelatedRecords clears a detail line's child rows inside the
' shared transaction.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsRODetailTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Key of the detail line. SaveCurrentRow never writes it: the insert command's re-select
    ''' supplies it from the identity value.
    ''' </summary>
    Public fldIntRODetailID As Integer = 0
    Public fldIntROHeaderID As Integer = 0
    Public fldB_InsideRepair As Boolean = False
    Public fldIntLocationID As Integer = 0
    ''' <summary>
    ''' Space(0) yields a zero-length string, so every string field starts out non-Nothing.
    ''' </summary>
    Public fldStrLocationCode As String = Space(0)
    Public fldIntRepairID As Integer = 0
    Public fldStrRepairCode As String = Space(0)
    Public fldIntAssemblyID As Integer = 0
    Public fldStrAssemblyCode As String = Space(0)
    Public fldIntCostID As Integer = 0
    Public fldStrCostCode As String = Space(0)
    Public fldStrComment As String = Space(0)
    Public fldStrDetailMemo As String = Space(0)
    Public fldIntQuantity As Integer = 0
    ''' <summary>
    ''' Labor, parts and total are only read from the database here, and the columns are Double, so
    ''' each value is narrowed to Single when GetCurrentRow copies it.
    ''' </summary>
    Public fldSngRODetailLabor As Single = 0.0!
    Public fldSngRODetailParts As Single = 0.0!
    Public fldSngRODetailOther As Single = 0.0!
    ''' <summary>
    ''' Mirror of the computed RODetailTotal column (labor + parts + other). SaveCurrentRow never
    ''' writes it back.
    ''' </summary>
    Public fldSngRODetailTotal As Single = 0.0!

    Protected Overrides Sub CreateTable()
        ' Column order matters: GetCurrentRow tests Item(0), which is RODetailID, to decide
        ' whether the row is real.
        With dtMaster.Columns
            .Add("RODetailID", Type.GetType("System.Int32"))
            .Add("ROHeaderID", Type.GetType("System.Int32"))
            .Add("InsideRepair", Type.GetType("System.Boolean"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("RepairID", Type.GetType("System.Int32"))
            .Add("AssemblyID", Type.GetType("System.Int32"))
            .Add("CostID", Type.GetType("System.Int32"))
            .Add("Comment", Type.GetType("System.String"))
            .Add("DetailMemo", Type.GetType("System.String"))
            .Add("Quantity", Type.GetType("System.Int32"))
            ' Money columns are held as Double locally, while the SQL parameters for RODetailOther
            ' use SqlDbType.Money.
            .Add("RODetailLabor", Type.GetType("System.Double"))
            .Add("RODetailParts", Type.GetType("System.Double"))
            .Add("RODetailOther", Type.GetType("System.Double"))
            .Add("RODetailTotal", Type.GetType("System.Double"))
        End With
        dtMaster.TableName = "RODetailTable"
        ' A DataTable can belong to only one DataSet and names must be unique, so this must run
        ' once per dtMaster.
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' The inner joins drop any detail line whose LocationID, AssemblyID, CostID or RepairID
        ' has no matching code row. RODetailTotal is computed on each read: labor 50, parts 20.5
        ' and other 10 give 80.5. The string has no WHERE clause and ends in a space, so callers
        ' append their own filter.
        Return "SELECT RODetailTable.RODetailID, RODetailTable.ROHeaderID, RODetailTable.InsideRepair, RODetailTable.LocationID, RODetailTable.RepairID, RODetailTable.AssemblyID, RODetailTable.CostID, RODetailTable.Comment, RODetailTable.DetailMemo, RODetailTable.Quantity, RODetailTable.RODetailLabor, RODetailTable.RODetailParts, RODetailTable.RODetailOther, RODetailTable.RODetailLabor + RODetailTable.RODetailParts + RODetailTable.RODetailOther AS RODetailTotal, LocationCodeTable.LocationCode, AssemblyCodeTable.AssemblyCode, CostCodeTable.CostCode, RepairCodeTable.RepairCode, RepairCodeTable.TireProcedure, RepairCodeTable.StandardTime, RepairCodeTable.Notes  FROM RODetailTable INNER JOIN LocationCodeTable ON RODetailTable.LocationID = LocationCodeTable.LocationID INNER JOIN AssemblyCodeTable ON RODetailTable.AssemblyID = AssemblyCodeTable.AssemblyID INNER JOIN CostCodeTable ON RODetailTable.CostID = CostCodeTable.CostID INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "
    End Function

    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' Each parameter reads the row's Original version, so the delete matches the values as
            ' they were loaded, not as they were edited.
            .Add(New SqlParameter("@Original_RODetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AssemblyID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AssemblyID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comment", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CostID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CostID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InsideRepair", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InsideRepair", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RepairID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepairID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RODetailOther", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailOther", DataRowVersion.Original, Nothing))
        End With
        ' Optimistic check: the delete matches only if every listed column still equals its loaded
        ' value. If another user changed any of them, zero rows are affected. DetailMemo, labor
        ' and parts are not compared.
        cmdSQLDelete.CommandText = "DELETE FROM RODetailTable WHERE (RODetailID = @Original_RODetailID) AND (AssemblyID = @Original_AssemblyID) AND (Comment = @Original_Comment) AND (CostID = @Original_CostID) AND (Quantity = @Original_Quantity) AND (InsideRepair = @Original_InsideRepair) AND (LocationID = @Original_LocationID) AND (ROHeaderID = @Original_ROHeaderID) AND (RODetailOther = @Original_RODetailOther) AND (RepairID = @Original_RepairID)"
    End Sub

    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@ROHeaderID", SqlDbType.Int, 4, "ROHeaderID"))
            .Add(New SqlParameter("@InsideRepair", SqlDbType.Bit, 1, "InsideRepair"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlParameter("@RepairID", SqlDbType.Int, 4, "RepairID"))
            .Add(New SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
            .Add(New SqlParameter("@CostID", SqlDbType.Int, 4, "CostID"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Int, 4, "Quantity"))
            .Add(New SqlParameter("@Comment", SqlDbType.NVarChar, 40, "Comment"))
            ' 2147483647 is Int32.MaxValue, the size used for an unbounded varchar value.
            .Add(New SqlParameter("@DetailMemo", SqlDbType.VarChar, 2147483647, "DetailMemo"))
            .Add(New SqlParameter("@RODetailOther", SqlDbType.Money, 8, "RODetailOther"))
        End With
        ' Only RODetailOther among the money columns is inserted; labor and parts are never
        ' written by this class. The appended select, filtered on @@IDENTITY, returns the new row
        ' with its key, joined codes and total in the same batch.
        cmdSQLInsert.CommandText = "INSERT INTO RODetailTable(ROHeaderID, InsideRepair, LocationID, RepairID, AssemblyID, CostID, Quantity, Comment, RODetailOther, DetailMemo ) VALUES (@ROHeaderID, @InsideRepair, @LocationID, @RepairID, @AssemblyID, @CostID, @Quantity, @Comment, @RODetailOther, @DetailMemo); " & GetBasicSelectCommand() & "  WHERE (RODetailID = @@IDENTITY)"
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        ' Criteria is concatenated unquoted, which matches the numeric TypeCriteria. For example,
        ' Criteria 12 gives "... Where ROHeaderID = 12 Order By InsideRepair, LocationCode,
        ' RepairCode;". Sorting on the bit column lists lines with InsideRepair false (0) before
        ' true (1).
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where ROHeaderID = " & Criteria & " Order By InsideRepair, LocationCode, RepairCode;"
    End Sub

    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            ' The unprefixed parameters take the row's current values for SET. The @Original_ ones
            ' further down take the loaded values for the concurrency check.
            .Add(New SqlParameter("@ROHeaderID", SqlDbType.Int, 4, "ROHeaderID"))
            .Add(New SqlParameter("@InsideRepair", SqlDbType.Bit, 1, "InsideRepair"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlParameter("@RepairID", SqlDbType.Int, 4, "RepairID"))
            .Add(New SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
            .Add(New SqlParameter("@CostID", SqlDbType.Int, 4, "CostID"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Int, 4, "Quantity"))
            .Add(New SqlParameter("@Comment", SqlDbType.NVarChar, 40, "Comment"))
            .Add(New SqlParameter("@DetailMemo", SqlDbType.VarChar, 2147483647, "DetailMemo"))
            .Add(New SqlParameter("@RODetailOther", SqlDbType.Money, 8, "RODetailOther"))
            .Add(New SqlParameter("@Original_RODetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AssemblyID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AssemblyID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comment", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CostID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CostID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Quantity", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InsideRepair", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InsideRepair", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RepairID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepairID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RODetailOther", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailOther", DataRowVersion.Original, Nothing))
            ' Current RODetailID, used only by the refreshing select after the update. The key
            ' itself is never in the SET list.
            .Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
        End With
        ' The WHERE clause carries the same all-columns concurrency test as the delete command.
        ' The trailing select returns the updated row so the joined codes and the recomputed total
        ' reach dtMaster.
        cmdSQLUpdate.CommandText = "UPDATE RODetailTable SET ROHeaderID = @ROHeaderID, InsideRepair = @InsideRepair, LocationID = @LocationID, RepairID = @RepairID, AssemblyID = @AssemblyID, CostID = @CostID, Quantity = @Quantity, Comment = @Comment, RODetailOther = @RODetailOther, DetailMemo = @DetailMemo WHERE (RODetailID = @Original_RODetailID) AND (AssemblyID = @Original_AssemblyID) AND (Comment = @Original_Comment) AND (CostID = @Original_CostID) AND (Quantity = @Original_Quantity) AND (InsideRepair = @Original_InsideRepair) AND (LocationID = @Original_LocationID) AND (ROHeaderID = @Original_ROHeaderID) AND (RODetailOther = @Original_RODetailOther) AND (RepairID = @Original_RepairID); " & GetBasicSelectCommand() & " WHERE (RODetailID = @RODetailID)"
    End Sub

    ''' <summary>
    ''' No lookup commands are built for detail lines; these four overrides are intentionally empty.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
    End Sub

    Protected Overrides Sub CreateLookBackward()
    End Sub

    Protected Overrides Sub CreateLookCode()

    End Sub

    Protected Overrides Sub CreateLookID()
    End Sub

    Protected Overrides Sub GetCurrentRow()
        ' A row counts as absent when it is Nothing, detached from its table, or has a null
        ' RODetailID, as with a freshly created row not yet saved.
        Dim bNoRow As Boolean = False
        If IsNothing(drCurrentRow) Then
            bNoRow = True
        Else
            If drCurrentRow.RowState = DataRowState.Detached Then
                bNoRow = True
            Else
                If IsDBNull(drCurrentRow.Item(0)) Then
                    bNoRow = True
                End If
            End If
        End If
        If Not bNoRow Then
            ' Each assignment converts from Object implicitly. Every column read here must
            ' therefore be non-null, since converting DBNull to these types throws an
            ' InvalidCastException.
            fldIntRODetailID = drCurrentRow.Item("RODetailID")
            fldIntROHeaderID = drCurrentRow.Item("ROHeaderID")
            fldB_InsideRepair = drCurrentRow.Item("InsideRepair")
            fldIntLocationID = drCurrentRow.Item("LocationID")
            fldStrLocationCode = drCurrentRow.Item("LocationCode")
            fldIntRepairID = drCurrentRow.Item("RepairID")
            fldStrRepairCode = drCurrentRow.Item("RepairCode")
            fldIntAssemblyID = drCurrentRow.Item("AssemblyID")
            fldStrAssemblyCode = drCurrentRow.Item("AssemblyCode")
            fldIntCostID = drCurrentRow.Item("CostID")
            fldStrCostCode = drCurrentRow.Item("CostCode")
            fldStrComment = drCurrentRow.Item("Comment")
            fldStrDetailMemo = drCurrentRow.Item("DetailMemo")
            fldIntQuantity = drCurrentRow.Item("Quantity")
            fldSngRODetailLabor = drCurrentRow.Item("RODetailLabor")
            fldSngRODetailParts = drCurrentRow.Item("RODetailParts")
            fldSngRODetailOther = drCurrentRow.Item("RODetailOther")
            fldSngRODetailTotal = drCurrentRow.Item("RODetailTotal")
        Else
            ' Defaults for a new line differ from the field initializers: InsideRepair becomes
            ' True and Quantity becomes 1, not False and 0.
            fldIntRODetailID = 0
            fldIntROHeaderID = 0
            fldB_InsideRepair = True
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntRepairID = 0
            fldStrRepairCode = Space(0)
            fldIntAssemblyID = 0
            fldStrAssemblyCode = Space(0)
            fldIntCostID = 0
            fldStrCostCode = Space(0)
            fldStrComment = Space(0)
            fldStrDetailMemo = Space(0)
            fldIntQuantity = 1
            fldSngRODetailLabor = 0.0!
            fldSngRODetailParts = 0.0!
            fldSngRODetailOther = 0.0!
            fldSngRODetailTotal = 0.0!
        End If
    End Sub

    ''' <summary>
    ''' Requires drCurrentRow to be a live row. Only user-editable values and their display codes
    ''' are copied; the key, labor, parts and total are left for the database and the post-save
    ''' select to fill.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow.Item("ROHeaderID") = fldIntROHeaderID
        drCurrentRow.Item("InsideRepair") = fldB_InsideRepair
        drCurrentRow.Item("LocationID") = fldIntLocationID
        drCurrentRow.Item("LocationCode") = fldStrLocationCode
        drCurrentRow.Item("RepairID") = fldIntRepairID
        drCurrentRow.Item("RepairCode") = fldStrRepairCode
        drCurrentRow.Item("AssemblyID") = fldIntAssemblyID
        drCurrentRow.Item("AssemblyCode") = fldStrAssemblyCode
        drCurrentRow.Item("CostID") = fldIntCostID
        drCurrentRow.Item("Quantity") = fldIntQuantity
        drCurrentRow.Item("CostCode") = fldStrCostCode
        drCurrentRow.Item("Comment") = fldStrComment
        drCurrentRow.Item("DetailMemo") = fldStrDetailMemo
        drCurrentRow.Item("RODetailOther") = fldSngRODetailOther
    End Sub

    ''' <summary>
    ''' Names the column that the select command filters on with Criteria.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ROHeaderID"
        End Get
    End Property

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    ''' <summary>
    ''' TableName is set before InitializeDataTable runs, so it is in place for that call.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "RODetailTable"
        InitializeDataTable()
    End Sub
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsMaster As New DataGridTableStyle
        Dim strFieldName As String = Me.FieldName
        ' The style is fetched by the name given to dtMaster in CreateTable, and columns are then
        ' appended in the order they will appear on screen.
        tsMaster = dg.TableStyles("RODetailTable")

        ' Every column in this layout is read-only, so the grid only displays detail lines.
        Dim ts As New DataGridBoolColumn
        With ts
            .MappingName = "InsideRepair"
            .HeaderText = "Inside Repair"
            .ReadOnly = True
            .Width = 80
        End With
        tsMaster.GridColumnStyles.Add(ts)


        Dim tbcColumn As DataGridTextBoxColumn
        'Location
        tbcColumn = New DataGridTextBoxColumn
        With tbcColumn
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 140
        End With
        tsMaster.GridColumnStyles.Add(tbcColumn)

        'Code
        tbcColumn = New DataGridTextBoxColumn
        With tbcColumn
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 140
        End With
        tsMaster.GridColumnStyles.Add(tbcColumn)
        'Assembly
        tbcColumn = New DataGridTextBoxColumn
        With tbcColumn
            .FormatInfo = Nothing
            .MappingName = "AssemblyCode"
            .HeaderText = "Assembly Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 140
        End With
        tsMaster.GridColumnStyles.Add(tbcColumn)

        'Cost Code
        tbcColumn = New DataGridTextBoxColumn
        With tbcColumn
            .FormatInfo = Nothing
            .MappingName = "CostCode"
            .HeaderText = "Cost Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 140
        End With
        tsMaster.GridColumnStyles.Add(tbcColumn)
        'Comment
        tbcColumn = New DataGridTextBoxColumn
        With tbcColumn
            .FormatInfo = Nothing
            .MappingName = "Comment"
            .HeaderText = "Comment"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 250
        End With
        tsMaster.GridColumnStyles.Add(tbcColumn)

        Dim ts2 As New DataGridTextBoxColumn
        With ts2
            ' "N2" shows two decimals with group separators, so 1234.5 appears as 1,234.50.
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "RODetailLabor"
            .HeaderText = "Labor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsMaster.GridColumnStyles.Add(ts2)

        Dim ts1 As New DataGridTextBoxColumn
        With ts1
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "RODetailParts"
            .HeaderText = "Parts"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsMaster.GridColumnStyles.Add(ts1)

        Dim ts0 As New DataGridTextBoxColumn
        With ts0
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "RODetailOther"
            .HeaderText = "Other"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsMaster.GridColumnStyles.Add(ts0)

        Dim ts3 As New DataGridTextBoxColumn
        With ts3
            ' "c2" formats the total as currency in the current culture, e.g. 1234.5 becomes
            ' $1,234.50 under en-US.
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "RODetailTotal"
            .HeaderText = "Total"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsMaster.GridColumnStyles.Add(ts3)
        Dim tsInstructions As New DataGridTextBoxColumn
        With tsInstructions
            .FormatInfo = Nothing
            .MappingName = "DetailMemo"
            .HeaderText = "Instructions"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' The wide final column leaves room for long DetailMemo text on a single grid line.
            .Width = 1200
        End With
        tsMaster.GridColumnStyles.Add(tsInstructions)

        tsMaster.AllowSorting = False
        ' The mapping name ties this style to the DataTable named "RODetailTable".
        tsMaster.MappingName = dtMaster.TableName
        dg.TableStyles.Add(tsMaster)
        ' Sorting is turned off on both the style and the grid so the rows keep the InsideRepair,
        ' location, repair-code order from the select.
        dg.AllowSorting = False
    End Sub
    ''' <summary>
    ''' Runs on the class's own connection and transaction, so these deletes commit or roll back
    ''' with the caller's other work.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        Dim cmd As New SqlCommand
        cmd.Transaction = Transaction
        cmd.Connection = SQLConnection
        cmd.CommandTimeout = constIntTimeOut
        ' Each delete joins back to RODetailTable, so the child rows in all four tables match only
        ' while the detail line itself still exists. This must therefore run before the detail row
        ' is deleted. intID is an Integer, so the concatenated text is always a plain number.
        cmd.CommandText = "Delete ROInventoryPartsTable From ROInventoryPartsTable Inner Join RODetailTable " & _
        "ON ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID Where ROInventoryPartsTable.RODetailID = " & intID & "; " & _
        "Delete ROOutsidePartsTable From ROOutsidePartsTable Inner Join RODetailTable " & _
        "ON ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID Where ROOutsidePartsTable.RODetailID = " & intID & "; " & _
        "Delete ROLaborTable From ROLaborTable Inner Join RODetailTable " & _
        "ON ROLaborTable.RODetailID = RODetailTable.RODetailID Where ROLaborTable.RODetailID = " & intID & "; " & _
        "Delete ROVendorTable From ROVendorTable Inner Join RODetailTable " & _
        "ON ROVendorTable.RODetailID = RODetailTable.RODetailID Where ROVendorTable.RODetailID = " & intID & ";"
        ' All four deletes go as one batch in a single round trip, and no row count is checked.
        cmd.ExecuteNonQuery()
    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Declares the criteria numeric, which is why CreateSelectCommand inserts it without
            ' quotes.
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property

End Class
