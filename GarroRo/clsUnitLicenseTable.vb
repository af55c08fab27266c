' Maps one license-per-unit table between SQL Server and an in-memory DataTable, and shows it in a
' WinForms DataGrid. CreateTable defines the local columns. The select, insert, update and delete
' commands share GetBasicSelectCommand, which joins each license row to its unit, tax code and
' license type so that the display codes come back with it. Insert and update append that select,
' so the adapter gets the stored row back after the write. Public fld* fields are a buffer for the
' current row: GetCurrentRow fills them from drCurrentRow, and SaveCurrentRow writes them back
' before the row is saved.
Imports System.Windows.Forms

Public Class clsUnitLicenseTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Sort-order keys compared as plain strings by CreateSelectCommand and TypeCriteria.
    ''' InitializeClass offers every key except sortUnitID in colSortOrders, yet both of those
    ''' methods still handle it.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT CODE"
    Public Const sortTaxCode As String = "TAX CODE"
    Public Const sortLicenseTypeCode As String = "LICENSE TYPE CODE"
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortLicenseNumber As String = "LICENSE NUMBER"

    ''' <summary>
    ''' Buffer for the current row. UnitCode, Active, TaxCode and LicenseTypeCode come from the
    ''' joined tables and are only read here, so SaveCurrentRow never writes them back.
    ''' </summary>
    Public fldIntUnitLicenseID As Integer = 0
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldIntTaxID As Integer = 0
    Public fldStrTaxCode As String = Space(0)
    Public fldIntLicenseTypeID As Integer = 0
    Public fldStrLicenseTypeCode As String = Space(0)
    ''' <summary>
    ''' Holds the Date default when no expiration is set; SaveCurrentRow turns that default into
    ''' DBNull, and GetCurrentRow turns DBNull back into it.
    ''' </summary>
    Public fldDateExpirationDate As Date = Nothing
    ''' <summary>
    ''' Kept as Single, while the DataTable column is Double and the SQL parameters are Real, so a
    ''' value widens when saved and narrows when read.
    ''' </summary>
    Public fldSngAmount As Single = 0
    Public fldStrLicenseNumber As String = Space(0)
    Public fldStrNotes As String = Space(0)

    ''' <summary>
    ''' Declares only the columns of UnitLicenseTable itself. GetCurrentRow and SetDataGrid also
    ''' read UnitCode, Active, TaxCode and LicenseTypeCode, so those columns must arrive with the
    ''' query results.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        Dim colMasterColumns As DataColumnCollection

        colMasterColumns = dtMaster.Columns

        With colMasterColumns
            .Add("UnitLicenseID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("TaxID", Type.GetType("System.Int32"))
            .Add("LicenseTypeID", Type.GetType("System.Int32"))
            .Add("ExpirationDate", Type.GetType("System.DateTime"))
            ' Amount is stored locally as Double, although the commands send it to SQL as Real (4
            ' bytes).
            .Add("Amount", Type.GetType("System.Double"))
            .Add("LicenseNumber", Type.GetType("System.String"))
            .Add("Notes", Type.GetType("System.String"))
            ' SystemID is added last, so index 1 stays UnitID; GetCurrentRow depends on that
            ' index.
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        ' This name must match the MappingName that SetDataGrid gives the table style, or the grid
        ' ignores the column styles.
        dtMaster.TableName = "UnitLicenseTable"
        ' The table joins dsMaster1 under that name.
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Shared column list and joins with no WHERE or ORDER BY; callers append those. TOP caps the
    ''' result at intMaxRecords rows. Because every join is INNER, a license row whose UnitID, TaxID
    ''' or LicenseTypeID has no match in its lookup table is not returned.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString & " UnitLicenseTable.SystemID, UnitLicenseTable.UnitLicenseID, " & _
            "UnitLicenseTable.UnitID, UnitLicenseTable.TaxID, UnitLicenseTable.LicenseTypeID, UnitLicenseTable.Notes, " & _
            "UnitLicenseTable.LicenseNumber, UnitLicenseTable.ExpirationDate, UnitLicenseTable.Amount, " & _
            "UnitMasterTable.UnitCode, UnitMasterTable.Active, TaxCodeTable.TaxCode, LicenseTypeCodeTable.LicenseTypeCode " & _
            "FROM UnitLicenseTable INNER JOIN UnitMasterTable ON UnitLicenseTable.UnitID = UnitMasterTable.UnitID " & _
            "INNER JOIN TaxCodeTable ON UnitLicenseTable.TaxID = TaxCodeTable.TaxID " & _
            "INNER JOIN LicenseTypeCodeTable ON UnitLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID "
    End Function

    ''' <summary>
    ''' Each parameter reads the Original version of its column, so the DELETE matches only if the
    ''' database row still equals what was loaded. When any column has changed, zero rows are
    ''' affected.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' Arguments in order: input direction, not nullable, precision 0, scale 0, source
            ' column, and the original row version.
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitLicenseID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitLicenseID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Amount", SqlDbType.Real, 4, ParameterDirection.Input, False, 0, 0, "Amount", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ExpirationDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "ExpirationDate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LicenseTypeID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "LicenseTypeID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Notes", SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, "Notes", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LicenseNumber", SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, "LicenseNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitID", DataRowVersion.Original, Nothing))
        End With

        ' ExpirationDate uses the "= or both NULL" form, because in SQL a plain equality with NULL
        ' is never true. The other columns are compared with plain equality only.
        cmdSQLDelete.CommandText = "DELETE FROM UnitLicenseTable WHERE (SystemID = @Original_SystemID) AND (UnitLicenseID = @Original_UnitLicenseID) AND (Amount = @Original_Amount) AND (ExpirationDate = @Original_ExpirationDate OR @Original_ExpirationDate IS NULL AND ExpirationDate IS NULL) AND (LicenseTypeID = @Original_LicenseTypeID) AND (Notes = @Original_Notes) AND (LicenseNumber = @Original_LicenseNumber) AND (TaxID = @Original_TaxID) AND (UnitID = @Original_UnitID)"
    End Sub

    ''' <summary>
    ''' UnitLicenseID is left out of the column list, so the database assigns it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert.Parameters
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlClient.SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlClient.SqlParameter("@LicenseTypeID", SqlDbType.Int, 4, "LicenseTypeID"))
            .Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 100, "Notes"))
            .Add(New SqlClient.SqlParameter("@LicenseNumber", SqlDbType.VarChar, 50, "LicenseNumber"))
            .Add(New SqlClient.SqlParameter("@ExpirationDate", SqlDbType.DateTime, 8, "ExpirationDate"))
            .Add(New SqlClient.SqlParameter("@Amount", SqlDbType.Real, 4, "Amount"))
        End With

        ' The batch then reselects the new row by @@IDENTITY. That lets the adapter copy the
        ' generated UnitLicenseID and the joined codes back into the DataRow.
        cmdSQLInsert.CommandText = "INSERT INTO UnitLicenseTable(SystemID, UnitID, TaxID, LicenseTypeID, Notes, LicenseNumber, " & _
            "ExpirationDate, Amount) VALUES (@SystemID, @UnitID, @TaxID, @LicenseTypeID, @Notes, @LicenseNumber, @ExpirationDate, " & _
            "@Amount); " & GetBasicSelectCommand() & " WHERE (UnitLicenseID = @@IDENTITY)"

    End Sub

    Protected Overrides Sub CreateSelectCommand()

        ' Both start empty; every Select Case branch below assigns both of them.
        Dim strWhereClause As String = Space(0)
        Dim strOrderBy As String = Space(0)
        ' Single quotes are doubled so the criteria stays inside its SQL literal; for example,
        ' O'Neil becomes O''Neil.
        Dim strCriteria As String = Replace(Criteria, "'", "''")

        ' The sort key picks the column searched and the ORDER BY list; the search type picks the
        ' operator. Example: TAX CODE, CONTAINS and "AB" give Where TaxCodeTable.TaxCode Like
        ' '%AB%'.
        Select Case strSortOrder
        Case sortTaxCode
            strOrderBy = "TaxCodeTable.TaxCode, UnitMasterTable.UnitCode, LicenseTypeCodeTable.LicenseTypeCode"
            Select Case strTypeSearch
                Case "EXACT"
                    strWhereClause = " Where TaxCodeTable.TaxCode  = '" & strCriteria & "' "
                Case "CONTAINS"
                    strWhereClause = " Where TaxCodeTable.TaxCode Like '%" & strCriteria & "%' "
                ' Any search type other than EXACT or CONTAINS, including FIND FIRST, uses >=. The
                ' result then starts at the first code not below the criteria and runs on in sort
                ' order.
                Case Else
                    strWhereClause = " Where TaxCodeTable.TaxCode  >= '" & strCriteria & "' "
            End Select
        Case sortLicenseTypeCode
            strOrderBy = "LicenseTypeCodeTable.LicenseTypeCode, UnitMasterTable.UnitCode, TaxCodeTable.TaxCode"
            Select Case strTypeSearch
                Case "EXACT"
                    strWhereClause = " Where LicenseTypeCodeTable.LicenseTypeCode  = '" & strCriteria & "' "
                Case "CONTAINS"
                    strWhereClause = " Where LicenseTypeCodeTable.LicenseTypeCode Like '%" & strCriteria & "%' "
                Case Else
                    strWhereClause = " Where LicenseTypeCodeTable.LicenseTypeCode  >= '" & strCriteria & "' "
            End Select
        ' A numeric search on the unit ID, the one sort for which TypeCriteria reports
        ' NumericCriteria.
        Case sortUnitID
            ' Val reads the leading number of the raw Criteria: "12abc" gives 12, and "abc" gives
            ' 0. No quoting is needed because the result is numeric.
            strWhereClause = " Where UnitLicenseTable.UnitID  = " & CStr(Val(Criteria)) & " "
            strOrderBy = "UnitLicenseTable.UnitID, TaxCodeTable.TaxCode"
        ' Unlike the other branches, this one sets the WHERE clause before ORDER BY; the order has
        ' no effect.
        Case sortLicenseNumber
            Select Case strTypeSearch
                Case "EXACT"
                    strWhereClause = " Where UnitLicenseTable.LicenseNumber  = '" & strCriteria & "' "
                Case "CONTAINS"
                    strWhereClause = " Where UnitLicenseTable.LicenseNumber Like '%" & strCriteria & "%' "
                Case Else
                    strWhereClause = " Where UnitLicenseTable.LicenseNumber  >= '" & strCriteria & "' "
            End Select
            strOrderBy = "UnitLicenseTable.LicenseNumber, UnitLicenseTable.UnitID, TaxCodeTable.TaxCode"
        ' Handles sortUnitCode and any sort string not matched above.
        Case Else
            strOrderBy = "UnitMasterTable.UnitCode, TaxCodeTable.TaxCode, LicenseTypeCodeTable.LicenseTypeCode"
            Select Case strTypeSearch
                Case "EXACT"
                    strWhereClause = " Where UnitMasterTable.UnitCode  = '" & strCriteria & "' "
                Case "CONTAINS"
                    strWhereClause = " Where UnitMasterTable.UnitCode Like '%" & strCriteria & "%' "
                Case Else
                    strWhereClause = " Where UnitMasterTable.UnitCode  >= '" & strCriteria & "' "
            End Select
        End Select

        ' Every branch above opens a Where clause, so these conditions can always be appended with
        ' AND. Only the filter "ACTIVE" limits the results to active units; "NO FILTER" or any
        ' other value adds nothing.
        If Filter = "ACTIVE" Then
            strWhereClause &= " AND UnitMasterTable.Active = 1 "
        End If
        ' Every query is limited to rows whose SystemID equals the class's SystemID.
        strWhereClause &= " AND (UnitLicenseTable.SystemID = " & SystemID & ") "

        ' Example with the defaults and criteria "A": SELECT TOP n ... Where
        ' UnitMasterTable.UnitCode >= 'A' AND UnitMasterTable.Active = 1 AND
        ' (UnitLicenseTable.SystemID = s) Order By UnitMasterTable.UnitCode, TaxCodeTable.TaxCode,
        ' LicenseTypeCodeTable.LicenseTypeCode;
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhereClause & " Order By " & strOrderBy & ";"

    End Sub

    ''' <summary>
    ''' New values go into SET, and the same original-value match as in CreateDeleteCommand guards
    ''' the WHERE. UnitLicenseID is never in SET.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlClient.SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlClient.SqlParameter("@LicenseTypeID", SqlDbType.Int, 4, "LicenseTypeID"))
            .Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 100, "Notes"))
            .Add(New SqlClient.SqlParameter("@LicenseNumber", SqlDbType.VarChar, 50, "LicenseNumber"))
            .Add(New SqlClient.SqlParameter("@ExpirationDate", SqlDbType.DateTime, 8, "ExpirationDate"))
            .Add(New SqlClient.SqlParameter("@Amount", SqlDbType.Real, 4, "Amount"))
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitLicenseID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitLicenseID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Amount", SqlDbType.Real, 4, ParameterDirection.Input, False, 0, 0, "Amount", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ExpirationDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "ExpirationDate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LicenseTypeID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "LicenseTypeID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Notes", SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, "Notes", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LicenseNumber", SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, "LicenseNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitID", DataRowVersion.Original, Nothing))
            ' Current-version key used only by the trailing select, which reloads the updated row
            ' and its joined codes.
            .Add(New SqlClient.SqlParameter("@UnitLicenseID", SqlDbType.Int, 4, "UnitLicenseID"))
        End With

        cmdSQLUpdate.CommandText = "UPDATE UnitLicenseTable SET SystemID = @SystemID, UnitID = @UnitID, TaxID = @TaxID, LicenseTypeID = " & _
            "@LicenseTypeID, Notes = @Notes, LicenseNumber = @LicenseNumber, ExpirationDate = @ExpirationDate, Amount = " & _
            "@Amount WHERE (SystemID = @Original_SystemID) AND (UnitLicenseID = @Original_UnitLicenseID) AND (Amount = " & _
            "@Original_Amount) AND (ExpirationDate = @Original_ExpirationDate OR @Original_ExpirationDate IS NULL AND " & _
            "ExpirationDate IS NULL) AND (LicenseTypeID = @Original_LicenseTypeID) AND (Notes = @Original_Notes) AND " & _
            "(LicenseNumber = @Original_LicenseNumber) AND (TaxID = @Original_TaxID) AND (UnitID = @Original_UnitID); " & GetBasicSelectCommand() & "  WHERE (UnitLicenseID = @UnitLicenseID)"

    End Sub

    ''' <summary>
    ''' For this table the look-forward, look-backward, look-code and look-ID overrides are left
    ''' empty.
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
    ''' Fills the fld* buffer from drCurrentRow. When there is no usable row, it loads the defaults
    ''' for a new record instead.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim blnGetNewCurrentRow As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnGetNewCurrentRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnGetNewCurrentRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnGetNewCurrentRow = True
        End If

        ' Only the three joined code columns and ExpirationDate are checked for DBNull. The other
        ' columns are read directly, so they must hold values.
        If blnGetNewCurrentRow = False Then
            fldIntUnitLicenseID = drCurrentRow("UnitLicenseID")
            fldIntUnitID = drCurrentRow("UnitID")
            If Not IsDBNull(drCurrentRow("UnitCode")) Then
                fldStrUnitCode = drCurrentRow("UnitCode")
            Else
                fldStrUnitCode = Space(0)
            End If
            fldB_Active = drCurrentRow("Active")
            fldIntTaxID = drCurrentRow("TaxID")
            If Not IsDBNull(drCurrentRow("TaxCode")) Then
                fldStrTaxCode = drCurrentRow("TaxCode")
            Else
                fldStrTaxCode = Space(0)
            End If
            fldIntLicenseTypeID = drCurrentRow("LicenseTypeID")
            If Not IsDBNull(drCurrentRow("LicenseTypeCode")) Then
                fldStrLicenseTypeCode = drCurrentRow("LicenseTypeCode")
            Else
                fldStrLicenseTypeCode = Space(0)
            End If
            If Not IsDBNull(drCurrentRow("ExpirationDate")) Then
                fldDateExpirationDate = drCurrentRow("ExpirationDate")
            Else
                fldDateExpirationDate = Nothing
            End If
            fldSngAmount = drCurrentRow("Amount")
            fldStrLicenseNumber = drCurrentRow("LicenseNumber")
            fldStrNotes = drCurrentRow("Notes")
        Else
            ' A new record starts with UnitLicenseID 0 and with IDs of 1 for unit, tax and license
            ' type.
            fldIntUnitLicenseID = 0
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldB_Active = True
            fldIntTaxID = 1
            fldStrTaxCode = Space(0)
            fldIntLicenseTypeID = 1
            fldStrLicenseTypeCode = Space(0)
            fldDateExpirationDate = Nothing
            fldSngAmount = 0
            fldStrLicenseNumber = Space(0)
            fldStrNotes = Space(0)
        End If

    End Sub

    ''' <summary>
    ''' Copies the buffer back into drCurrentRow; drCurrentRow must already exist. UnitLicenseID is
    ''' left alone because the database owns it. SystemID comes from the class's SystemID, not from
    ''' a field.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow("SystemID") = SystemID
        drCurrentRow("UnitID") = fldIntUnitID
        drCurrentRow("TaxID") = fldIntTaxID
        drCurrentRow("LicenseTypeID") = fldIntLicenseTypeID
        ' Comparing with Nothing compares with the Date default, so the default stands for no
        ' expiration and is stored as DBNull.
        If fldDateExpirationDate <> Nothing Then
            drCurrentRow("ExpirationDate") = fldDateExpirationDate
        Else
            drCurrentRow("ExpirationDate") = DBNull.Value
        End If
        ' The Single value is widened into the Double column.
        drCurrentRow("Amount") = fldSngAmount
        drCurrentRow("LicenseNumber") = fldStrLicenseNumber
        drCurrentRow("Notes") = fldStrNotes

    End Sub

    ''' <summary>
    ''' Lookup codes are not added for this table.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    ''' <summary>
    ''' The column name this class reports through FieldName is UnitCode.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitCode"
        End Get

    End Property

    ''' <summary>
    ''' Fills the filter, sort and search lists and sets their defaults before InitializeDataTable
    ''' runs. The default state is the active-only filter, the UNIT CODE sort and the FIND FIRST
    ''' search, which together build a &gt;= search on UnitCode.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "UnitLicenseTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortLicenseNumber)
            .Add(sortTaxCode)
            .Add(sortLicenseTypeCode)
        End With
        SortOrder = sortUnitCode

        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Builds read-only column styles for the grid in a fixed order: unit code, active, tax code,
    ''' license type, license number, expiration, amount and notes.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim tsTA As DataGridTableStyle = New DataGridTableStyle
        Dim colColumn As DataGridColumnStyle
        Dim strFieldName As String

        strFieldName = FieldName
        ' When the grid already has a table style, the first one replaces the new one created
        ' above and its columns are rebuilt.
        If dg.TableStyles.Count > 0 Then
            tsTA = dg.TableStyles.Item(0)
            tsTA.GridColumnStyles.Clear()
        End If

        With tsTA
            colColumn = New DataGridTextBoxColumn
            With CType(colColumn, DataGridTextBoxColumn)
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "UnitCode"
                .HeaderText = "Unit Code"
                ' The cell editor is disabled as well as marked read-only, so the grid cannot be
                ' used to edit the data.
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(colColumn)

            ' Active comes from the joined unit master and is shown as a check box.
            colColumn = New DataGridBoolColumn
            With CType(colColumn, DataGridBoolColumn)
                .MappingName = "Active"
                .HeaderText = "Active"
                .ReadOnly = True
                .Width = 80
            End With
            .GridColumnStyles.Add(colColumn)

            colColumn = New DataGridTextBoxColumn
            With CType(colColumn, DataGridTextBoxColumn)
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "TaxCode"
                .HeaderText = "Tax Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 200
            End With
            .GridColumnStyles.Add(colColumn)

            colColumn = New DataGridTextBoxColumn
            With CType(colColumn, DataGridTextBoxColumn)
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "LicenseTypeCode"
                .HeaderText = "License Type Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 200
            End With
            .GridColumnStyles.Add(colColumn)

            colColumn = New DataGridTextBoxColumn
            With CType(colColumn, DataGridTextBoxColumn)
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "LicenseNumber"
                .HeaderText = "License Number"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 125
            End With
            .GridColumnStyles.Add(colColumn)

            colColumn = New DataGridTextBoxColumn
            With CType(colColumn, DataGridTextBoxColumn)
                .Alignment = HorizontalAlignment.Right
                ' "d" shows a short date. NullText is empty, so a NULL expiration shows as a blank
                ' cell.
                .Format = "d"
                .NullText = Space(0)
                .FormatInfo = Nothing
                .MappingName = "ExpirationDate"
                .HeaderText = "Expiration Date"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 90
            End With
            .GridColumnStyles.Add(colColumn)

            colColumn = New DataGridTextBoxColumn
            With CType(colColumn, DataGridTextBoxColumn)
                .Alignment = HorizontalAlignment.Right
                ' "n0" shows a grouped number with no decimals; for example, 1234.56 appears as
                ' 1,235 under the current culture.
                .Format = "n0"
                .FormatInfo = Nothing
                .MappingName = "Amount"
                .HeaderText = "Amount"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(colColumn)

            colColumn = New DataGridTextBoxColumn
            With CType(colColumn, DataGridTextBoxColumn)
                .FormatInfo = Nothing
                .MappingName = "Notes"
                .HeaderText = "Notes"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 1000
            End With
            .GridColumnStyles.Add(colColumn)

            ' Must equal dtMaster.TableName so the grid binds these styles to the table.
            .MappingName = "UnitLicenseTable"

        End With

        ' A style taken from the grid above is already in its collection, so only a newly created
        ' style gets added.
        If Not dg.TableStyles.Contains(tsTA) Then
            dg.TableStyles.Add(tsTA)
        End If

    End Sub

    ''' <summary>
    ''' Tells callers how to read Criteria. Only UNIT ID is numeric, which matches
    ''' CreateSelectCommand, where only that branch parses Criteria with Val.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case clsUnitLicenseTable.sortUnitID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
