' Maps rows of the ROVendorTable database table, joined to VendorCodeTable for each vendor's code,
' onto a DataTable and a set of public fields for one row at a time. The base class's hooks are
' overridden to build the table schema and the SQL commands for select, insert, update and delete.
' GetCurrentRow copies the current DataRow into the fields, and SaveCurrentRow writes the fields
' back. Rows are selected by repair-order detail ID, passed as numeric criteria. SetDataGrid lays
' out a read-only grid view of the same columns, including the vendor code and a computed total
' that exist only in query results.
Imports System.Data.SqlClient

Public Class clsROVendorTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Working copy of the current row, filled by GetCurrentRow and written back by SaveCurrentRow;
    ''' amounts and tax are held as Single although the DataTable columns are Double.
    ''' </summary>
    Public fldIntROVendorID As Integer, fldIntRODetailID As Integer, fldD_VendorDate As Date, fldIntVendorID As Integer, _
    fldStrVendorCode As String, fldStrInvoiceNumber As String, fldStrComment As String, fldSngVendorAmount As Single, _
    fldBTaxable As Boolean, fldSngROVendorTax As Single

    ''' <summary>
    ''' Defaults for a class with no row loaded: Taxable starts True, and VendorDate is Nothing,
    ''' which for a Date is its minimum value rather than today's date.
    ''' </summary>
    Public Sub New()

        fldIntROVendorID = 0
        fldIntRODetailID = 0
        fldD_VendorDate = Nothing
        fldIntVendorID = 0
        fldStrVendorCode = Space(0)
        fldStrInvoiceNumber = Space(0)
        fldStrComment = Space(0)
        fldSngVendorAmount = 0
        fldBTaxable = True
        fldSngROVendorTax = 0

    End Sub

    ''' <summary>
    ''' Declares nine stored columns, with ROVendorID first so GetCurrentRow can test Item(0) for
    ''' it; VendorCode and ROVendorTotal are not declared here and come only from the SELECT's join
    ''' and computed column.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("ROVendorID", Type.GetType("System.Int32"))
            .Add("RODetailID", Type.GetType("System.Int32"))
            .Add("VendorDate", Type.GetType("System.DateTime"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("InvoiceNumber", Type.GetType("System.String"))
            .Add("VendorAmount", Type.GetType("System.Double"))
            .Add("Taxable", Type.GetType("System.Boolean"))
            .Add("ROVendorTax", Type.GetType("System.Double"))
            .Add("Comment", Type.GetType("System.String"))
        End With

        dtMaster.TableName = "ROVendorTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Shared by the select, insert and update commands, so any column added here appears in all
    ''' three result sets; ROVendorTotal is computed by the server as amount plus tax, e.g. 100 plus
    ''' 8.25 gives 108.25.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = "SELECT ROVendorTable.ROVendorID, ROVendorTable.RODetailID, ROVendorTable.VendorDate, ROVendorTable.VendorID, ROVendorTable.InvoiceNumber, ROVendorTable.Comment, ROVendorTable.VendorAmount, ROVendorTable.Taxable, ROVendorTable.ROVendorTax, ROVendorTable.VendorAmount  + ROVendorTable.ROVendorTax AS ROVendorTotal, VendorCodeTable.VendorCode FROM ROVendorTable INNER JOIN VendorCodeTable ON ROVendorTable.VendorID = VendorCodeTable.VendorID "
    End Function
    ''' <summary>
    ''' Optimistic-concurrency delete: each parameter reads the row's Original version, so the row
    ''' is removed only if every listed column still holds the value that was loaded.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete
            With .Parameters
                .Add(New SqlClient.SqlParameter("@Original_ROVendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROVendorID", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_InvoiceNumber", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InvoiceNumber", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_Comment", System.Data.SqlDbType.NVarChar, 60, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_RODetailID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailID", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_VendorAmount", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorAmount", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_ROVendorTax", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROVendorTax", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_Taxable", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Taxable", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_VendorDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorDate", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_VendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", System.Data.DataRowVersion.Original, Nothing))
            End With
            ' Only VendorDate has an IS NULL branch, so a NULL original date still matches a NULL
            ' stored date; the other columns are matched by equality alone.
            .CommandText = "DELETE FROM ROVendorTable WHERE (ROVendorID = @Original_ROVendorID) AND (InvoiceNumber = @Original_InvoiceNumber) AND (Comment = @Original_Comment) AND (RODetailID = @Original_RODetailID) AND (VendorAmount = @Original_VendorAmount) AND (Taxable = @Original_Taxable) AND (ROVendorTax = @Original_ROVendorTax) AND (VendorDate = @Original_VendorDate OR @Original_VendorDate IS NULL AND VendorDate IS NULL) AND (VendorID = @Original_VendorID)"
        End With
    End Sub

    ''' <summary>
    ''' ROVendorID has no parameter because the server assigns it; each remaining column binds by
    ''' name to the current row value.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert
            With .Parameters
                .Add(New SqlClient.SqlParameter("@RODetailID", System.Data.SqlDbType.Int, 4, "RODetailID"))
                .Add(New SqlClient.SqlParameter("@VendorDate", System.Data.SqlDbType.DateTime, 8, "VendorDate"))
                .Add(New SqlClient.SqlParameter("@VendorID", System.Data.SqlDbType.Int, 4, "VendorID"))
                .Add(New SqlClient.SqlParameter("@InvoiceNumber", System.Data.SqlDbType.NVarChar, 20, "InvoiceNumber"))
                .Add(New SqlClient.SqlParameter("@VendorAmount", System.Data.SqlDbType.Money, 8, "VendorAmount"))
                .Add(New SqlClient.SqlParameter("@Taxable", System.Data.SqlDbType.Bit, 1, "Taxable"))
                .Add(New SqlClient.SqlParameter("@ROVendorTax", System.Data.SqlDbType.Money, 8, "ROVendorTax"))
                .Add(New SqlClient.SqlParameter("@Comment", System.Data.SqlDbType.NVarChar, 60, "Comment"))
            End With

            ' After the insert, the same SELECT is run for the new identity value, so the returned
            ' row carries the generated ROVendorID plus the joined VendorCode and computed
            ' ROVendorTotal.
            .CommandText = "INSERT INTO ROVendorTable(RODetailID, VendorDate, VendorID, InvoiceNumber, Comment, " + _
            "VendorAmount, Taxable, ROVendorTax) VALUES (@RODetailID, @VendorDate, @VendorID, @InvoiceNumber, @Comment, @VendorAmount, @Taxable, @ROVendorTax); " + _
            Me.GetBasicSelectCommand() + "  WHERE (ROVendorID = @@IDENTITY)"

        End With

    End Sub

    ''' <summary>
    ''' Criteria is placed in the SQL unquoted, as TypeCriteria declares it numeric; with Criteria
    ''' "42" the command ends "Where ROVendorTable.RODetailID = 42 Order By
    ''' ROVendorTable.VendorDate, VendorCodeTable.VendorCode;".
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        cmdSQLSelect.CommandText = Me.GetBasicSelectCommand + " Where ROVendorTable.RODetailID = " + Me.Criteria + " Order By ROVendorTable.VendorDate, VendorCodeTable.VendorCode;"

    End Sub

    ''' <summary>
    ''' New values come from the current row version and the WHERE values from the Original version,
    ''' so the update changes nothing if another user has altered any compared column since loading.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate
            With .Parameters
                .Add(New SqlClient.SqlParameter("@RODetailID", System.Data.SqlDbType.Int, 4, "RODetailID"))
                .Add(New SqlClient.SqlParameter("@VendorDate", System.Data.SqlDbType.DateTime, 8, "VendorDate"))
                .Add(New SqlClient.SqlParameter("@VendorID", System.Data.SqlDbType.Int, 4, "VendorID"))
                .Add(New SqlClient.SqlParameter("@InvoiceNumber", System.Data.SqlDbType.NVarChar, 20, "InvoiceNumber"))
                .Add(New SqlClient.SqlParameter("@Comment", System.Data.SqlDbType.NVarChar, 60, "Comment"))
                .Add(New SqlClient.SqlParameter("@VendorAmount", System.Data.SqlDbType.Money, 8, "VendorAmount"))
                .Add(New SqlClient.SqlParameter("@Taxable", System.Data.SqlDbType.Bit, 1, "Taxable"))
                .Add(New SqlClient.SqlParameter("@ROVendorTax", System.Data.SqlDbType.Money, 8, "ROVendorTax"))
                .Add(New SqlClient.SqlParameter("@Original_ROVendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROVendorID", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_InvoiceNumber", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InvoiceNumber", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_RODetailID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailID", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_Comment", System.Data.SqlDbType.NVarChar, 60, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comment", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_VendorAmount", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorAmount", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_Taxable", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Taxable", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_ROVendorTax", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROVendorTax", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_VendorDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorDate", System.Data.DataRowVersion.Original, Nothing))
                .Add(New SqlClient.SqlParameter("@Original_VendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", System.Data.DataRowVersion.Original, Nothing))
                ' Bound to the current ROVendorID for the trailing SELECT; ROVendorID is never in
                ' the SET list, so its current value equals the original one used in the WHERE.
                .Add(New SqlClient.SqlParameter("@ROVendorID", System.Data.SqlDbType.Int, 4, "ROVendorID"))
            End With

            ' The trailing SELECT returns the updated row with a recomputed ROVendorTotal and the
            ' VendorCode for a possibly changed VendorID.
            .CommandText = "UPDATE ROVendorTable SET RODetailID = @RODetailID, VendorDate = @VendorDate, VendorID = @VendorID, InvoiceNumber = @InvoiceNumber, " + _
            "Comment = @Comment, VendorAmount = @VendorAmount, Taxable = @Taxable, ROVendorTax = @ROVendorTax " + _
            "WHERE (ROVendorID = @Original_ROVendorID) AND (InvoiceNumber = @Original_InvoiceNumber) AND (RODetailID = @Original_RODetailID) AND " + _
            "(VendorAmount = @Original_VendorAmount) AND (Taxable = @Original_Taxable) AND (ROVendorTax = @Original_ROVendorTax) AND (VendorDate = @Original_VendorDate " + _
            "OR @Original_VendorDate IS NULL AND VendorDate IS NULL) AND (Comment = @Original_Comment) AND (VendorID = @Original_VendorID); " + Me.GetBasicSelectCommand() + " WHERE (ROVendorID = @ROVendorID)"
        End With

    End Sub

    ''' <summary>
    ''' This override and the three after it are empty, so these base hooks do nothing for this
    ''' table.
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
    ''' A row counts as missing when there is no row, when it is detached, or when its first column
    ''' (ROVendorID) is DBNull, as with a new row whose ID has not yet been assigned.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim bNoRow As Boolean
        bNoRow = False
        If IsNothing(drCurrentRow) Then
            bNoRow = True
        Else
            If drCurrentRow.RowState = DataRowState.Detached Then
                bNoRow = True
            Else
                ' Item(0) is ROVendorID because CreateTable adds that column first; reordering the
                ' columns would change what this test checks.
                If IsDBNull(drCurrentRow.Item(0)) Then
                    bNoRow = True
                End If
            End If
        End If

        If Not bNoRow Then
            fldIntROVendorID = drCurrentRow("ROVendorID")
            fldIntRODetailID = drCurrentRow("RODetailID")
            fldD_VendorDate = CDate(drCurrentRow("VendorDate"))
            fldIntVendorID = drCurrentRow("VendorID")
            ' Reading VendorCode needs that column on the row, which the joined SELECT provides; a
            ' row without it would raise an error here.
            fldStrVendorCode = drCurrentRow("VendorCode")
            fldStrInvoiceNumber = drCurrentRow("InvoiceNumber")
            fldStrComment = drCurrentRow("Comment")
            fldSngVendorAmount = drCurrentRow("VendorAmount")
            fldBTaxable = CBool(drCurrentRow("Taxable"))
            fldSngROVendorTax = drCurrentRow("ROVendorTax")
        Else
            fldIntROVendorID = 0
            fldIntRODetailID = 0
            ' Unlike the constructor, the no-row case sets the date to today, so a new entry
            ' starts dated on the current day.
            fldD_VendorDate = Today
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldStrInvoiceNumber = Space(0)
            fldStrComment = Space(0)
            fldSngVendorAmount = 0
            fldBTaxable = True
            fldSngROVendorTax = 0
        End If

    End Sub

    ''' <summary>
    ''' ROVendorID is never written, so the server-assigned key and the row's original values stay
    ''' untouched.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow("RODetailID") = fldIntRODetailID
        drCurrentRow("VendorDate") = fldD_VendorDate
        drCurrentRow("VendorID") = fldIntVendorID
        drCurrentRow("InvoiceNumber") = fldStrInvoiceNumber
        drCurrentRow("Comment") = fldStrComment
        ' The amount is written only when the stored value is DBNull or differs after conversion
        ' to Single. For example, a stored Double of 12.1 and a field of 12.1F compare equal, so
        ' the Double is kept instead of being replaced by the Single's slightly different value,
        ' and the column does not look changed.
        If IsDBNull(drCurrentRow("VendorAmount")) OrElse CSng(drCurrentRow("VendorAmount")) <> fldSngVendorAmount Then
            drCurrentRow("VendorAmount") = fldSngVendorAmount
        End If
        drCurrentRow("Taxable") = fldBTaxable
        ' Same Single comparison as VendorAmount, so an unchanged tax value keeps its stored
        ' Double.
        If IsDBNull(drCurrentRow("ROVendorTax")) OrElse CSng(drCurrentRow("ROVendorTax")) <> fldSngROVendorTax Then
            drCurrentRow("ROVendorTax") = fldSngROVendorTax
        End If
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    ''' <summary>
    ''' Names the key column; SetDataGrid reads it into a local but uses its own literal column
    ''' names.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ROVendorID"
        End Get
    End Property

    ''' <summary>
    ''' TableName is set first so it is in place when InitializeDataTable runs.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "ROVendorTable"
        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Adds display columns to the "ROVendorTable" style held by the grid, or to a new one when it
    ''' holds none. Every column is read-only, so edits go through the fields and SaveCurrentRow
    ''' rather than the grid.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim dt As String
        Dim ts As New DataGridTableStyle
        dt = FieldName
        ' Reuses the grid's existing style of this name so its settings are kept; otherwise the
        ' new empty style created above is filled in.
        If dg.TableStyles.Contains("ROVendorTable") Then ts = dg.TableStyles("ROVendorTable")

        Dim tcName As New DataGridTextBoxColumn

        With tcName
            ' Format "d" shows the short date pattern of the current culture.
            .Format = "d"
            .MappingName = "VendorDate"
            .HeaderText = "Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tcName)

        tcName = New DataGridTextBoxColumn
        With tcName
            .FormatInfo = Nothing
            ' VendorCode comes from the joined SELECT, not from the stored table columns.
            .MappingName = "VendorCode"
            .HeaderText = "Vendor"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 180
        End With
        ts.GridColumnStyles.Add(tcName)

        tcName = New DataGridTextBoxColumn
        With tcName
            .FormatInfo = Nothing
            .MappingName = "InvoiceNumber"
            .HeaderText = "Invoice"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 120
        End With
        ts.GridColumnStyles.Add(tcName)

        tcName = New DataGridTextBoxColumn
        With tcName
            ' Format "c2" shows the current culture's currency with two decimals, e.g. 1234.5 as
            ' $1,234.50 in a US culture.
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "VendorAmount"
            .HeaderText = "Amount"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tcName)

        tcName = New DataGridTextBoxColumn
        With tcName
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROVendorTax"
            .HeaderText = "Sales Tax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(tcName)

        tcName = New DataGridTextBoxColumn
        With tcName
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            ' ROVendorTotal exists only in query results, where the SELECT computes it as amount
            ' plus tax.
            .MappingName = "ROVendorTotal"
            .TextBox.Enabled = False
            .HeaderText = "Total"
            .ReadOnly = True
            .Width = 110
        End With
        ts.GridColumnStyles.Add(tcName)

        tcName = New DataGridTextBoxColumn
        With tcName
            .FormatInfo = Nothing
            .MappingName = "Comment"
            .HeaderText = "Comment"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 650
        End With
        ts.GridColumnStyles.Add(tcName)

        ' The mapping name must equal the DataTable name set in CreateTable, or the grid will not
        ' apply this style.
        ts.MappingName = "ROVendorTable"
        ' Added only when the style came from New, because a reused style is already in the
        ' collection.
        If Not dg.TableStyles.Contains(ts) Then dg.TableStyles.Add(ts)
        dg.Refresh()

    End Sub

    ''' <summary>
    ''' Empty override, so vendor rows delete nothing else when this is called.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)

    End Sub

    ''' <summary>
    ''' NumericCriteria matches CreateSelectCommand, which inserts Criteria without quotes.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property
End Class
