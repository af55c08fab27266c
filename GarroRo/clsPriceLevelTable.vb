' Maps the PriceLevelTable database table onto an in-memory DataTable and a set of public fields,
' supplying the overrides that clsTableStandard declares. The Create* overrides build the
' parameterized insert, update and delete commands, and the text of cmdSQLSelect. The lookup
' overrides replace that text with one-row queries for the next, previous or matching code, or a
' given ID. GetCurrentRow copies drCurrentRow into the fld* fields, and SaveCurrentRow writes them
' back. InitializeClass fills the filter, sort and search lists, sets their defaults and then
' calls InitializeDataTable.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Public Class clsPriceLevelTable
    Inherits clsTableStandard

    ''' <summary>
    ''' TypeCriteria returns numeric criteria only when SortOrder equals sortPriceID, but
    ''' InitializeClass adds only sortPriceCode to colSortOrders.
    ''' </summary>
    Public Const sortPriceCode As String = "PRICE CODE"
    Public Const sortPriceID As String = "PRICE ID"

    ''' <summary>
    ''' GetCurrentRow fills these fields from the current row, and SaveCurrentRow reads them back;
    ''' the initial values match the cleared state GetCurrentRow sets when there is no usable row.
    ''' </summary>
    Public fldIntPriceID As Integer = 0
    Public fldStrPriceCode As String = Space(0)
    Public fldB_Active As Boolean = True
    ''' <summary>
    ''' The DataTable columns are Double and the SQL parameters are Real, so values pass through
    ''' implicit conversions allowed by Option Strict Off.
    ''' </summary>
    Public fldDecPricePartsMarkup As Decimal = 0.0
    Public fldDecPriceLaborRate As Decimal = 0.0

    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            ' Column order matters: GetCurrentRow tests Item(1), which is PriceCode because of
            ' this order.
            .Add("PriceID", Type.GetType("System.Int32"))
            .Add("PriceCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("PricePartsMarkup", Type.GetType("System.Double"))
            .Add("PriceLaborRate", Type.GetType("System.Double"))
        End With
        dtMaster.TableName = "PriceLevelTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The trailing space lets callers append a WHERE clause directly, as the insert, update
        ' and select commands do.
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " * FROM PriceLevelTable "
    End Function
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' Each parameter takes the row's Original version, so the delete matches only if every
            ' column still holds the value that was first read; if any changed, no row is deleted.
            .Add(New SqlParameter("@Original_PriceID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PriceID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PriceCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PriceCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PricePartsMarkup", SqlDbType.Real, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PricePartsMarkup", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PriceLaborRate", SqlDbType.Real, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PriceLaborRate", DataRowVersion.Original, Nothing))
        End With
        cmdSQLDelete.CommandText = "DELETE FROM PriceLevelTable WHERE (PriceID = @Original_PriceID) AND (PriceCode = @Original_PriceCode) AND (Active = @Original_Active) AND (PricePartsMarkup = @Original_PricePartsMarkup) AND (PriceLaborRate = @Original_PriceLaborRate) "
    End Sub
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            ' PriceID is not sent, because the database generates it.
            .Add(New SqlParameter("@PriceCode", SqlDbType.NVarChar, 30, "PriceCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@PricePartsMarkup", SqlDbType.Real, 4, "PricePartsMarkup"))
            .Add(New SqlParameter("@PriceLaborRate", SqlDbType.Real, 4, "PriceLaborRate"))
        End With
        ' The same batch re-reads the new row by @@IDENTITY, so the generated PriceID comes back
        ' with the inserted values.
        cmdSQLInsert.CommandText = "INSERT INTO PriceLevelTable(PriceCode, Active, PricePartsMarkup, PriceLaborRate) VALUES (@PriceCode, @Active, @PricePartsMarkup, @PriceLaborRate); " & _
         GetBasicSelectCommand() & " WHERE (PriceID = @@IDENTITY)"
    End Sub
    Protected Overrides Sub CreateSelectCommand()
        Dim strCriteria As String = Space(0)
        ' FIND FIRST returns codes from the criteria onward in code order: with codes A, B, BASE
        ' and C, criteria "B" returns B, BASE and C. CONTAINS instead matches the text anywhere in
        ' the code.
        If strTypeSearch = "FIND FIRST" Then
            ' Doubling single quotes keeps the criteria inside the SQL literal, so O'Neil becomes
            ' O''Neil.
            strCriteria = "Where PriceLevelTable.PriceCode  >= '" & Replace(Criteria, "'", "''") & "' "
        Else
            strCriteria = "Where PriceLevelTable.PriceCode Like '%" & Replace(Criteria, "'", "''") & "%' "
        End If
        ' Any filter other than ACTIVE, such as NO FILTER, leaves inactive price levels in the
        ' result.
        If Filter = "ACTIVE" Then
            strCriteria &= " AND PriceLevelTable.Active = 1 "
        End If
        cmdSQLSelect.CommandText = Me.GetBasicSelectCommand & strCriteria & " Order By PriceLevelTable.PriceCode;"

    End Sub
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@PriceCode", SqlDbType.NVarChar, 30, "PriceCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@PricePartsMarkup", SqlDbType.Real, 4, "PricePartsMarkup"))
            .Add(New SqlParameter("@PriceLaborRate", SqlDbType.Real, 4, "PriceLaborRate"))
            ' The Original_ parameters give the same all-columns concurrency check as the delete
            ' command.
            .Add(New SqlParameter("@Original_PriceID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PriceID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PriceCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PriceCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PricePartsMarkup", SqlDbType.Real, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PricePartsMarkup", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PriceLaborRate", SqlDbType.Real, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PriceLaborRate", DataRowVersion.Original, Nothing))
            ' @PriceID reads the current version and is used only by the trailing select, which
            ' returns the updated row.
            .Add(New SqlParameter("@PriceID", SqlDbType.Int, 4, "PriceID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE PriceLevelTable " & _
         "SET PriceCode = @PriceCode, Active = @Active, PricePartsMarkup = @PricePartsMarkup, PriceLaborRate = @PriceLaborRate " & _
         "WHERE (PriceID = @Original_PriceID) AND (PriceCode = @Original_PriceCode) AND (Active = @Original_Active) AND (PricePartsMarkup = @Original_PricePartsMarkup) AND (PriceLaborRate = @Original_PriceLaborRate); " & _
         GetBasicSelectCommand() & " WHERE (PriceID = @PriceID)"
    End Sub
    Protected Overrides Sub CreateLookForward()
        ' The strict > with ascending order returns the next active code: with A, B and C,
        ' criteria B gives C.
        cmdSQLSelect.CommandText = "Select Top 1 PriceLevelTable.PriceID, PriceLevelTable.PriceCode From PriceLevelTable " & _
                " Where PriceLevelTable.PriceCode  > '" & Replace(Criteria, "'", "''") & "'" & _
                 " AND PriceLevelTable.Active = 1 " & _
                " Order By PriceLevelTable.PriceCode;"
    End Sub
    Protected Overrides Sub CreateLookBackward()
        ' The < with descending order returns the previous active code: with A, B and C, criteria
        ' B gives A.
        cmdSQLSelect.CommandText = "Select Top 1 PriceLevelTable.PriceID, PriceLevelTable.PriceCode From PriceLevelTable " & _
                " Where PriceLevelTable.PriceCode  < '" & Replace(Criteria, "'", "''") & "' " & _
                 " AND PriceLevelTable.Active = 1 " & _
                " Order By PriceLevelTable.PriceCode DESC;"
    End Sub
    Protected Overrides Sub CreateLookCode()
        ' This builds from strCriteria rather than Criteria; >= returns the exact code or the next
        ' active one after it.
        cmdSQLSelect.CommandText = "Select Top 1 PriceLevelTable.PriceID, PriceLevelTable.PriceCode From PriceLevelTable " & _
                " Where PriceLevelTable.PriceCode  >= '" & Replace(strCriteria, "'", "''") & "' "
        cmdSQLSelect.CommandText = cmdSQLSelect.CommandText & _
         " AND PriceLevelTable.Active = 1 " & _
         " Order By PriceLevelTable.PriceCode;"
    End Sub
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 PriceLevelTable.PriceID, PriceLevelTable.PriceCode From PriceLevelTable " & _
                " Where PriceLevelTable.PriceID  = " & Val(Criteria) & _
                " Order By PriceLevelTable.PriceID;"
    End Sub
    Protected Overrides Sub GetCurrentRow()
        ' A missing row, a deleted row, or a null PriceCode (Item(1)) all count as no row, and
        ' clear the fields to their defaults.
        Dim blnNoRow As Boolean = False

        'If something is wrong with the reocrd, then we need to clear the current data
        If IsNothing(drCurrentRow) Then
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNoRow = True
        End If

        If Not blnNoRow Then
            fldIntPriceID = drCurrentRow.Item("PriceID")
            fldStrPriceCode = drCurrentRow.Item("PriceCode")
            ' During a lookup, only PriceID and PriceCode are copied, matching the two columns the
            ' lookup queries select.
            If Not PerformingLookup Then
                fldB_Active = drCurrentRow.Item("Active")
                fldDecPricePartsMarkup = drCurrentRow.Item("PricePartsMarkup")
                fldDecPriceLaborRate = drCurrentRow.Item("PriceLaborRate")
            End If
        Else
            fldIntPriceID = 0
            fldStrPriceCode = Space(0)
            fldB_Active = True
            fldDecPricePartsMarkup = 0.0
            fldDecPriceLaborRate = 0.0
        End If
    End Sub
    ''' <summary>
    ''' PriceID is not written back, because the database assigns it; drCurrentRow must already
    ''' refer to a row.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow.Item("PriceCode") = Me.fldStrPriceCode
        drCurrentRow.Item("Active") = Me.fldB_Active
        drCurrentRow.Item("PricePartsMarkup") = fldDecPricePartsMarkup
        drCurrentRow.Item("PriceLaborRate") = fldDecPriceLaborRate

    End Sub
    ''' <summary>
    ''' A code chosen in a lookup sets only the code field; the other fields keep their values.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

        fldStrPriceCode = Value

    End Sub
    Public Overrides ReadOnly Property FieldName() As String

        Get
            ' PriceCode is the column that identifies a price level in lookups.
            FieldName = "PriceCode"
        End Get

    End Property
    ''' <summary>
    ''' The defaults set here are the Active filter, price-code sort and FIND FIRST search.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "PriceLevelTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        With colSortOrders
            .Add(sortPriceCode)
        End With

        SortOrder = sortPriceCode

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Reuses the grid's first table style, adds four read-only columns to it, then maps the style
    ''' to PriceLevelTable so the grid applies it to this table.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim gridTableStyle As New System.Windows.Forms.DataGridTableStyle
        Dim strMapName As String = FieldName
        Dim TextBoxColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim boolColumn As System.Windows.Forms.DataGridBoolColumn

        'switch gridTableStyles from standard
        gridTableStyle = dg.TableStyles.Item(0)

        TextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With TextBoxColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PriceCode"
            .HeaderText = "Markup Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 250
        End With
        gridTableStyle.GridColumnStyles.Add(TextBoxColumn)

        boolColumn = New System.Windows.Forms.DataGridBoolColumn
        With boolColumn
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        gridTableStyle.GridColumnStyles.Add(boolColumn)

        TextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With TextBoxColumn
            ' Format "p" multiplies by 100, so a stored markup of 0.25 shows as 25%.
            .Format = "p"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "PricePartsMarkup"
            .HeaderText = "Inventory Markup"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 120
        End With
        gridTableStyle.GridColumnStyles.Add(TextBoxColumn)

        TextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With TextBoxColumn
            ' Format "c" shows the labor rate as currency in the current culture.
            .Format = "c"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "PriceLaborRate"
            .HeaderText = "Labor Rate"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        gridTableStyle.GridColumnStyles.Add(TextBoxColumn)


        gridTableStyle.MappingName = "PriceLevelTable"
        dg.TableStyles.Add(gridTableStyle)

    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' SortOrder selects how criteria are treated: sortPriceID gives numeric criteria, and
            ' any other sort order, including the default sortPriceCode, gives string criteria.
            Select Case SortOrder
                Case sortPriceID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
