' Keeps tire retread records in a local DataTable and builds the SQL commands that the base table
' class runs to load, insert, update and delete them. GetBasicSelectCommand supplies one joined
' SELECT that the select, insert and update commands all reuse, so every row that comes back
' carries the tire's TireCode and the vendor's VendorCode along with the retread columns.
' CreateSelectCommand turns the current sort order, search type and criteria into a WHERE and
' ORDER BY clause limited to the current SystemID. GetCurrentRow copies drCurrentRow into the
' public fld fields, and SaveCurrentRow writes them back before the base class saves.
' InitializeClass must run before TireMiles, because it gives cmdMiles its text and its @TireID
' parameter.
Imports System.Windows.Forms

Public Class clsTireRetreadTable
    Inherits clsTableStandard
    'Purpose:  To maintain the table in the database
    Public Const sortTireCode As String = "TIRE CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"
    ''' <summary>
    ''' Scalar query for one tire's ActualMiles in TireInventoryTable. InitializeClass sets its text
    ''' and parameter, and TireMiles runs it.
    ''' </summary>
    Public cmdMiles As New SqlClient.SqlCommand
    ''' <summary>
    ''' The fld fields mirror the current row: GetCurrentRow fills them and SaveCurrentRow reads
    ''' them. SaveCurrentRow never writes fldStrTireCode or fldStrVendorCode back, because they come
    ''' from the joined tables.
    ''' </summary>
    Public fldIntTireRetreadID As Int32 = 0
    Public fldIntTireID As Int32 = 0
    Public fldStrTireCode As String = Space(0)
    Public fldIntVendorID As Int32 = 0
    Public fldStrVendorCode As String = Space(0)
    ''' <summary>
    ''' CDate(Nothing) is Date's default value. GetCurrentRow and SaveCurrentRow both treat it as
    ''' the marker for "no retread date".
    ''' </summary>
    Public fldDRetreadDate As Date = CDate(Nothing)
    ''' <summary>
    ''' Cost and miles are held as Single here, while the local columns are Double and the database
    ''' parameters are Money.
    ''' </summary>
    Public fldSngRetreadCost As Single = 0
    Public fldSngRetreadMiles As Single = 0
    Public fldStrRetreadInvoice As String = Space(0)
    Public fldStrRetreadNote As String = Space(0)

    ''' <summary>
    ''' TireCode and VendorCode are not declared in this table, yet GetCurrentRow reads them, so the
    ''' filled rows must carry those columns from the joined select.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TireRetreadID", Type.GetType("System.Int32"))
            .Add("TireID", Type.GetType("System.Int32"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("RetreadDate", Type.GetType("System.DateTime"))
            .Add("RetreadCost", Type.GetType("System.Double"))
            .Add("RetreadMiles", Type.GetType("System.Double"))
            .Add("RetreadInvoice", Type.GetType("System.String"))
            .Add("RetreadNote", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        ' This name must match tsMaster.MappingName in SetDataGrid, or the grid column styles will
        ' not apply to this table.
        dtMaster.TableName = "TireRetreadTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP caps the row count at intMaxRecords. The inner joins drop any retread whose TireID
        ' or VendorID has no matching row. The trailing space lets callers append a WHERE clause
        ' directly.
        Return "SELECT TOP " & intMaxRecords.ToString & " TireRetreadTable.TireRetreadID, TireRetreadTable.SystemID, TireRetreadTable.TireID, TireRetreadTable.VendorID, TireRetreadTable.RetreadDate, TireRetreadTable.RetreadCost, TireRetreadTable.RetreadMiles, TireRetreadTable.RetreadInvoice, TireRetreadTable.RetreadNote, TireInventoryTable.TireCode, VendorCodeTable.VendorCode FROM TireRetreadTable INNER JOIN TireInventoryTable ON TireRetreadTable.TireID = TireInventoryTable.TireID INNER JOIN VendorCodeTable ON TireRetreadTable.VendorID = VendorCodeTable.VendorID "
    End Function
    ''' <summary>
    ''' Optimistic concurrency: every column is compared with its Original row version, so if the
    ''' stored row changed since it was loaded, the DELETE matches nothing. Only RetreadDate has a
    ''' NULL-aware test; the other columns use plain equality, which never matches a stored NULL.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TireRetreadID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireRetreadID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadCost", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadInvoice", System.Data.SqlDbType.NVarChar, 15, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadInvoice", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadMiles", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadNote", System.Data.SqlDbType.NVarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadNote", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TireID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_VendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", System.Data.DataRowVersion.Original, Nothing))
        End With
        cmdSQLDelete.CommandText = "DELETE FROM TireRetreadTable WHERE (TireRetreadID = @Original_TireRetreadID) AND (SystemID = @Original_SystemID) AND (RetreadCost = @Original_RetreadCost) AND (RetreadDate = @Original_RetreadDate OR @Original_RetreadDate IS NULL AND RetreadDate IS NULL) AND (RetreadInvoice = @Original_RetreadInvoice) AND (RetreadMiles = @Original_RetreadMiles) AND (RetreadNote = @Original_RetreadNote) AND (TireID = @Original_TireID) AND (VendorID = @Original_VendorID)"
    End Sub
    ''' <summary>
    ''' Binds each insert parameter to the current value of its column; TireRetreadID is left out
    ''' because the database generates it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@TireID", System.Data.SqlDbType.Int, 4, "TireID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@VendorID", System.Data.SqlDbType.Int, 4, "VendorID"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadDate", System.Data.SqlDbType.DateTime, 8, "RetreadDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadCost", System.Data.SqlDbType.Money, 8, "RetreadCost"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadMiles", System.Data.SqlDbType.Money, 8, "RetreadMiles"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadInvoice", System.Data.SqlDbType.NVarChar, 15, "RetreadInvoice"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadNote", System.Data.SqlDbType.NVarChar, 30, "RetreadNote"))
        End With
        ' After the INSERT, the same joined select filtered on @@IDENTITY returns the new row with
        ' its generated TireRetreadID and looked-up codes, so the local row can be refreshed.
        cmdSQLInsert.CommandText = "INSERT INTO TireRetreadTable(TireID, SystemID, VendorID, RetreadDate, RetreadCost, RetreadMiles, RetreadInvoice, RetreadNote) VALUES (@TireID, @SystemID, @VendorID, @RetreadDate, @RetreadCost, @RetreadMiles, @RetreadInvoice, @RetreadNote); " & GetBasicSelectCommand() & " WHERE (TireRetreadID = @@IDENTITY)"
    End Sub
    ''' <summary>
    ''' Single quotes in Criteria are doubled before the value is embedded in quoted literals, so
    ''' O'Neil becomes O''Neil. With the tire-code sort and FIND FIRST, criteria AB gives "Where
    ''' TireInventoryTable.TireCode &gt;= 'AB'", which returns AB, AC and later codes in order.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strSort As String = Space(0)
        Dim strCriteria As String = Replace(Criteria, "'", "''")

        Select Case strSortOrder
            Case sortVendorCode
                strSort = " VendorCodeTable.VendorCode, TireInventoryTable.TireCode "
                Select Case strTypeSearch
                    ' EXACT matches the whole code, and CONTAINS wraps the criteria in % wildcards
                    ' for LIKE.
                    Case "EXACT"
                        strWhere = " Where VendorCodeTable.VendorCode  = '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where VendorCodeTable.VendorCode Like '%" & strCriteria & "%' "
                    ' FIND FIRST, and any search type not named above, returns the codes at or
                    ' after the criteria in sort order.
                    Case Else
                        strWhere = " Where VendorCode  >= '" & strCriteria & "' "
                End Select
            Case Else   'sortTireCode
                strSort = " TireInventoryTable.TireCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where TireInventoryTable.TireCode  = '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where TireInventoryTable.TireCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where TireInventoryTable.TireCode  >= '" & strCriteria & "' "
                End Select
        End Select
        ' Each branch above always sets a WHERE clause, so appending AND here always yields valid
        ' syntax and confines results to the current system.
        strWhere &= " AND (TireRetreadTable.SystemID = " & [SystemID].ToString & ") "
        ' Example: the vendor sort with EXACT and criteria ACME produces the basic select, then
        ' "Where VendorCodeTable.VendorCode = 'ACME' AND (TireRetreadTable.SystemID = n)", then
        ' "Order By VendorCodeTable.VendorCode, TireInventoryTable.TireCode;".
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strSort & ";"
    End Sub
    ''' <summary>
    ''' The update sets every column except the key from current values. Its WHERE clause repeats
    ''' the Original-version concurrency test used by the delete command.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@TireID", System.Data.SqlDbType.Int, 4, "TireID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@VendorID", System.Data.SqlDbType.Int, 4, "VendorID"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadDate", System.Data.SqlDbType.DateTime, 8, "RetreadDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadCost", System.Data.SqlDbType.Money, 8, "RetreadCost"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadMiles", System.Data.SqlDbType.Money, 8, "RetreadMiles"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadInvoice", System.Data.SqlDbType.NVarChar, 15, "RetreadInvoice"))
            .Add(New System.Data.SqlClient.SqlParameter("@RetreadNote", System.Data.SqlDbType.NVarChar, 30, "RetreadNote"))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TireRetreadID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireRetreadID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadCost", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadInvoice", System.Data.SqlDbType.NVarChar, 15, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadInvoice", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadMiles", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RetreadNote", System.Data.SqlDbType.NVarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RetreadNote", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TireID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_VendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", System.Data.DataRowVersion.Original, Nothing))
            ' This is bound to the current TireRetreadID and is used only by the trailing select
            ' that refreshes the updated row.
            .Add(New System.Data.SqlClient.SqlParameter("@TireRetreadID", System.Data.SqlDbType.Int, 4, "TireRetreadID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE TireRetreadTable SET TireID = @TireID, SystemID = @SystemID, VendorID = @VendorID, RetreadDate = @RetreadDate, RetreadCost = @RetreadCost, RetreadMiles = @RetreadMiles, RetreadInvoice = @RetreadInvoice, RetreadNote = @RetreadNote WHERE (TireRetreadID = @Original_TireRetreadID) AND (RetreadCost = @Original_RetreadCost) AND (RetreadDate = @Original_RetreadDate OR @Original_RetreadDate IS NULL AND RetreadDate IS NULL) AND (RetreadInvoice = @Original_RetreadInvoice) AND (RetreadMiles = @Original_RetreadMiles) AND (RetreadNote = @Original_RetreadNote) AND (TireID = @Original_TireID) AND (SystemID = @Original_SystemID) AND (VendorID = @Original_VendorID); " & GetBasicSelectCommand() & " WHERE (TireRetreadID = @TireRetreadID)"
    End Sub
    ''' <summary>
    ''' This table needs no lookup commands, so these overrides are empty.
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
    ''' A row counts as new when drCurrentRow is Nothing, is detached, or holds DBNull at column
    ''' index 1. The index is positional, so reordering the columns changes which field is tested.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        'Get data elements
        Dim blnNewRow As Boolean = False
        If IsNothing(drCurrentRow) Then
            blnNewRow = True
        ElseIf (drCurrentRow.RowState = DataRowState.Detached) Then
            blnNewRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNewRow = True
        End If

        If Not blnNewRow Then
            Me.fldIntTireRetreadID = drCurrentRow.Item("TireRetreadID")
            Me.fldIntTireID = drCurrentRow.Item("TireID")
            Me.fldStrTireCode = drCurrentRow.Item("TireCode")
            Me.fldIntVendorID = drCurrentRow.Item("VendorID")
            Me.fldStrVendorCode = drCurrentRow.Item("VendorCode")
            ' RetreadDate, RetreadInvoice and RetreadNote are checked for DBNull. The other
            ' columns must hold values, or these assignments throw.
            If Not IsDBNull(drCurrentRow.Item("RetreadDate")) Then
                Me.fldDRetreadDate = drCurrentRow.Item("RetreadDate")
            Else
                Me.fldDRetreadDate = CDate(Nothing)
            End If
            Me.fldSngRetreadCost = drCurrentRow.Item("RetreadCost")
            Me.fldSngRetreadMiles = drCurrentRow.Item("RetreadMiles")
            Me.fldStrRetreadInvoice = IIf(IsDBNull(drCurrentRow.Item("RetreadInvoice")), Space(0), drCurrentRow.Item("RetreadInvoice"))
            Me.fldStrRetreadNote = IIf(IsDBNull(drCurrentRow.Item("RetreadNote")), Space(0), drCurrentRow.Item("RetreadNote"))
        Else
            Me.fldIntTireRetreadID = 0
            Me.fldIntTireID = 0
            Me.fldStrTireCode = Space(0)
            Me.fldIntVendorID = 0
            Me.fldStrVendorCode = Space(0)
            ' A new row defaults its retread date to today and every other field to zero or an
            ' empty string.
            Me.fldDRetreadDate = Today
            Me.fldSngRetreadCost = 0.0
            Me.fldSngRetreadMiles = 0.0
            Me.fldStrRetreadInvoice = Space(0)
            Me.fldStrRetreadNote = Space(0)
        End If
    End Sub
    ''' <summary>
    ''' The caller must have set drCurrentRow before this runs. SystemID is stamped from the current
    ''' system so the insert and update parameters bind it.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        'Save row locally
        'Set up new row
        drCurrentRow("SystemID") = [SystemID]
        'Save values into row
        drCurrentRow.Item("TireID") = fldIntTireID
        drCurrentRow.Item("VendorID") = fldIntVendorID
        ' If the date still holds the CDate(Nothing) marker, today's date is stored instead, so a
        ' blank date never reaches the row.
        If fldDRetreadDate <> CDate(Nothing) Then
            drCurrentRow.Item("RetreadDate") = fldDRetreadDate
        Else
            drCurrentRow.Item("RetreadDate") = Today
        End If
        drCurrentRow.Item("RetreadCost") = fldSngRetreadCost
        drCurrentRow.Item("RetreadMiles") = fldSngRetreadMiles
        drCurrentRow.Item("RetreadInvoice") = fldStrRetreadInvoice
        drCurrentRow.Item("RetreadNote") = fldStrRetreadNote
    End Sub
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub
    ''' <summary>
    ''' Returns Nothing, so SetDataGrid's strSort starts as Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Registers the filter, sort and search choices and their defaults, then calls
    ''' InitializeDataTable, then prepares cmdMiles. The search strings must match the cases tested
    ''' in CreateSelectCommand.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "TireRetreadTable"
        colFilters.Add("NO FILTER")
        Filter = "NO FILTER"
        With colSortOrders
            .Add(sortTireCode)
            .Add(sortVendorCode)
        End With
        SortOrder = sortTireCode
        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "EXACT"
        InitializeDataTable()
        ' @TireID names a source column only for form; TireMiles sets its Value directly before
        ' each call.
        cmdMiles.CommandText = "SELECT TireInventoryTable.ActualMiles FROM TireInventoryTable Where TireInventoryTable.TireID = @TireID"
        cmdMiles.Parameters.Add(New System.Data.SqlClient.SqlParameter("@TireID", System.Data.SqlDbType.Int, 4, "TireID"))
        cmdMiles.Connection = SQLConnection
        cmdMiles.CommandTimeout = constIntTimeOut
    End Sub
    ''' <summary>
    ''' Reuses dg.TableStyles(0), so the grid must already have at least one table style. Two
    ''' read-only code columns are appended to it before the style is added to dg.TableStyles under
    ''' this table's name.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsMaster As New DataGridTableStyle
        Dim colX As DataGridTextBoxColumn
        Dim colD As DataGridTextBoxColumn
        Dim strSort As String = Me.FieldName

        'Create a Table Style
        tsMaster = dg.TableStyles(0)

        'ALWAYS Set Criteria types for DataGrid Table Style
        colX = New DataGridTextBoxColumn
        With colX
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireCode"
            .HeaderText = "Tire Code"
            ' The code columns are display-only because they come from the joined tables, and
            ' SaveCurrentRow does not write them.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsMaster.GridColumnStyles.Add(colX)

        colD = New DataGridTextBoxColumn
        With colD
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(colD)

        'Set the MappingName to the table name selected.
        tsMaster.MappingName = "TireRetreadTable"
        dg.TableStyles.Add(tsMaster)
    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        'Purpose:  To return the type of field for table/field.
        '          This is for criteria as we can have AM and PM on Time fields
        Get
            ' Criteria are always treated as text, which matches the quoted literals that
            ' CreateSelectCommand builds for both sort orders.
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
    ''' <summary>
    ''' The connection, timeout and current Transaction are applied again on each call so the query
    ''' runs inside any open transaction. If ExecuteScalar returns Nothing (no such tire) or DBNull,
    ''' IsNumeric is false and the result is 0. A tire whose ActualMiles is 51200 returns 51200.
    ''' </summary>
    Public Function TireMiles(ByVal intTireId As Integer) As Single
        'Purpose:  To return the retreaded tire miles
        Dim objX As Object
        cmdMiles.Connection = SQLConnection
        cmdMiles.CommandTimeout = constIntTimeOut
        cmdMiles.Transaction = Transaction
        cmdMiles.Parameters.Item("@TireID").Value = intTireId

        objX = cmdMiles.ExecuteScalar
        If IsNumeric(objX) Then
            Return (CType(objX, Single))
        Else
            Return (CType(0, Single))
        End If
    End Function
End Class
