Option Strict On
''' <summary>
''' Data access for receipt headers: builds the list, search, step, insert, update and delete
''' commands and moves the current row to and from the fld fields.
''' </summary>
Public Class clsReceIveInventoryHeaderTable
    Inherits clsTableStandard

    'Sort Orders
    Protected Const sortPONumber As String = "PO NUMBER"
    ''' <summary>
    ''' Each sort constant is both the text listed in colSortOrders and the value compared in
    ''' CreateSelectCommand, FieldName, TypeCriteria and LookupCode. Only LookupCode compares in
    ''' upper case; the others need an exact match.
    ''' </summary>
    Protected Const sortVendorCode As String = "VENDOR CODE"
    ''' <summary>
    ''' Default sort set in InitializeClass. It is the only sort whose criteria are read as numbers,
    ''' and CreateSelectCommand treats any SortOrder that matches no constant the same way.
    ''' </summary>
    Protected Const sortReceiveInventoryHeaderID As String = "TRANSACTION #"

    ''' <summary>
    ''' The fld fields hold the current row in plain types: GetCurrentRow fills them from
    ''' drCurrentRow and SaveCurrentRow copies the editable ones back. This ID is never copied back;
    ''' for a new receipt the value comes from the database through the select that follows the
    ''' insert.
    ''' </summary>
    Public fldIntReceiveInventoryHeaderID As Integer = 0
    Public fldStrUserName As String = Space(0)
    Public fldStrStatus As String = Space(0)
    ''' <summary>
    ''' Nothing for a Date is its minimum value, midnight of 1 January of year 1. GetCurrentRow
    ''' replaces it with the stored date, today, or LastAddDate.
    ''' </summary>
    Public fldDReceiptDate As Date = Nothing
    Public fldStrPONumber As String = Space(0)
    Public fldIntVendorID As Integer = 0
    ''' <summary>
    ''' Read from VendorCodeTable through the join. SaveCurrentRow writes only fldIntVendorID, so
    ''' this text is updated only by a later select, such as the one that follows the update.
    ''' </summary>
    Public fldStrVendorCode As String = Space(0)
    Public fldIntLocationID As Integer = 0
    ''' <summary>
    ''' Like the vendor code, the location code is display-only and is looked up from
    ''' LocationCodeTable by LocationID.
    ''' </summary>
    Public fldStrLocationCode As String = Space(0)
    Public fldStrShippingNumber As String = Space(0)
    Public fldStrNote As String = Space(0)
    ''' <summary>
    ''' TotalReceipt is not a stored column: the select computes it as part cost plus sales tax plus
    ''' freight, e.g. 100.00 + 8.25 + 12.50 = 120.75. Changing fldSngTotalFreight therefore leaves
    ''' fldSngTotalReceipt unchanged until the row is read again.
    ''' </summary>
    Public fldSngTotalPartCost As Single = 0
    Public fldSngTotalSalesTax As Single = 0
    Public fldSngTotalFreight As Single = 0
    Public fldSngTotalReceipt As Single = 0
    ''' <summary>
    ''' The vendor's parts tax rate, from VendorCodeTable; it is loaded with the row and never
    ''' saved.
    ''' </summary>
    Public fldSngPartsTaxRate As Single = 0

    ''' <summary>
    ''' Date of the last receipt added; new blank records default to it.
    ''' </summary>
    Private dLastAddDate As Date = Today()

    ''' <summary>
    ''' Defines the columns of dtMaster under the stored table's names and adds it to dsMaster1.
    ''' VendorCode, LocationCode, PartsTaxRate and TotalReceipt, which GetCurrentRow reads, are not
    ''' defined here; they exist only as columns of GetBasicSelectCommand.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("ReceiveInventoryHeaderID", Type.GetType("System.Int32"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("Status", Type.GetType("System.String"))
            .Add("ReceiptDate", Type.GetType("System.DateTime"))
            .Add("PONumber", Type.GetType("System.String"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("ShippingNumber", Type.GetType("System.String"))
            .Add("Note", Type.GetType("System.String"))
            .Add("TotalPartCost", Type.GetType("System.Double"))
            .Add("TotalSalesTax", Type.GetType("System.Double"))
            .Add("TotalFreight", Type.GetType("System.Double"))
            .Add("TotalTotal", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "ReceiveInventoryHeaderTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Shared head of every full-row query. CreateSelectCommand appends its WHERE and ORDER BY, and
    ''' the insert and update commands append a WHERE on the header ID to read the saved row back.
    ''' TOP intMaxRecords caps how many rows a list returns. Both joins are INNER, so a receipt
    ''' whose VendorID or LocationID has no row in its code table is left out of every result,
    ''' including the read-back.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String

        'Select Statement
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " " & _
           "ReceiveInventoryHeaderTable.SystemID, ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID, " & _
           "ReceiveInventoryHeaderTable.UserName, ReceiveInventoryHeaderTable.Status, " & _
           "ReceiveInventoryHeaderTable.ReceiptDate, ReceiveInventoryHeaderTable.PONumber, " & _
           "ReceiveInventoryHeaderTable.ShippingNumber, " & _
           "ReceiveInventoryHeaderTable.Note, ReceiveInventoryHeaderTable.VendorID, " & _
           "ReceiveInventoryHeaderTable.LocationID, ReceiveInventoryHeaderTable.TotalPartCost, " & _
           "ReceiveInventoryHeaderTable.TotalSalesTax, ReceiveInventoryHeaderTable.TotalFreight, " & _
           "ReceiveInventoryHeaderTable.TotalPartCost + " & _
           "ReceiveInventoryHeaderTable.TotalSalesTax + ReceiveInventoryHeaderTable.TotalFreight as TotalReceipt, " & _
           "VendorCodeTable.VendorCode, VendorCodeTable.PartsTaxRate, " & _
           "LocationCodeTable.LocationCode " & _
           "FROM ReceiveInventoryHeaderTable INNER JOIN VendorCodeTable " & _
           "ON ReceiveInventoryHeaderTable.VendorID = VendorCodeTable.VendorID " & _
           "INNER JOIN LocationCodeTable " & _
           "ON ReceiveInventoryHeaderTable.LocationID = LocationCodeTable.LocationID "

    End Function

    ''' <summary>
    ''' Optimistic concurrency: each parameter takes the value the row held when loaded
    ''' (DataRowVersion.Original), and the DELETE matches only if every listed column still holds
    ''' that value. If another user changed any of them, no row matches and nothing is deleted.
    ''' TotalPartCost and TotalSalesTax are not compared. Only ReceiptDate has an IS NULL
    ''' alternative; the other columns match with plain =, which never holds for NULL.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, _
              False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ReceiveInventoryHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, _
             False, CType(0, Byte), CType(0, Byte), "ReceiveInventoryHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ShippingNumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, _
             False, CType(0, Byte), CType(0, Byte), "ShippingNumber", DataRowVersion.Original, Nothing))

            .Add(New SqlClient.SqlParameter("@Original_Status", SqlDbType.NVarChar, 10, ParameterDirection.Input,
             False, CType(0, Byte), CType(0, Byte), "Status", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Note", SqlDbType.NVarChar, 80, ParameterDirection.Input,
             False, CType(0, Byte), CType(0, Byte), "Note", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TotalFreight", SqlDbType.Money, 4, ParameterDirection.Input, _
              False, CType(0, Byte), CType(0, Byte), "TotalFreight", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ReceiptDate", SqlDbType.DateTime, 8, ParameterDirection.Input, _
             False, CType(0, Byte), CType(0, Byte), "ReceiptDate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PONumber", SqlDbType.NVarChar, 15, ParameterDirection.Input,
             False, CType(0, Byte), CType(0, Byte), "PONumber", DataRowVersion.Original, Nothing))

            .Add(New SqlClient.SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input,
             False, CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input,
            False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input,
            False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
        End With

        'Delete Statement
        cmdSQLDelete.CommandText = "DELETE FROM ReceiveInventoryHeaderTable " & _
         "WHERE (SystemID = @Original_SystemID) " & _
         "AND (ReceiveInventoryHeaderID = @Original_ReceiveInventoryHeaderID) " & _
         "AND (TotalFreight = @Original_TotalFreight) " & _
          "AND (ReceiptDate = @Original_ReceiptDate OR @Original_ReceiptDate IS NULL AND ReceiptDate IS NULL) " & _
           "AND (PONumber = @Original_PONumber) " & _
         "AND (ShippingNumber = @Original_ShippingNumber) " & _
         "AND (Status = @Original_Status) " & _
         "AND (Note = @Original_Note) " & _
          "AND (UserName = @Original_UserName) " & _
        "AND (VendorID = @Original_VendorID) " & _
        "AND (LocationID = @Original_LocationID)"

    End Sub

    Protected Overrides Sub CreateInsertCommand()

        'Insert Parameters
        With cmdSQLInsert.Parameters
            ' The fourth argument is the source column, from which a data adapter fills the
            ' parameter for each row. SqlClient matches parameters by name, so their order need
            ' not follow the column list.
            .Add(New SqlClient.SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlClient.SqlParameter("@ReceiptDate", SqlDbType.DateTime, 8, "ReceiptDate"))
            .Add(New SqlClient.SqlParameter("@PONumber", SqlDbType.NVarChar, 15, "PONumber"))
            .Add(New SqlClient.SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status"))
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlClient.SqlParameter("@Note", SqlDbType.NVarChar, 80, "Note"))
            .Add(New SqlClient.SqlParameter("@ShippingNumber", SqlDbType.NVarChar, 15, "ShippingNumber"))
            .Add(New SqlClient.SqlParameter("@TotalFreight", SqlDbType.Money, 4, "TotalFreight"))
        End With

        'Insert Statement
        cmdSQLInsert.CommandText = "INSERT INTO ReceiveInventoryHeaderTable" & _
            "(SystemID, UserName, ReceiptDate, PONumber, Status, " & _
            "ShippingNumber, Note, VendorID, LocationID, " & _
            "TotalFreight )" & _
            " VALUES " & _
            "(@SystemID, @UserName, @ReceiptDate, @PONumber, @Status, " & _
            "@ShippingNumber, @Note, @VendorID, @LocationID, " & _
            "@TotalFreight " & _
            "); " & GetBasicSelectCommand & " " & _
            " WHERE (ReceiveInventoryHeaderID = @@IDENTITY)"

    End Sub

    ''' <summary>
    ''' Builds the list query from strSortOrder, strTypeSearch, Criteria, Filter and SystemID. For
    ''' example, sort VENDOR CODE, search CONTAINS, criteria AB and filter OPEN give WHERE
    ''' VendorCode Like '%AB%' AND (Status = 'OPEN') AND (SystemID = n) Order By VendorCode,
    ''' PONumber, ReceiptDate.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        'Create  Where 
        Dim strWhere As String = Space(0)
        Dim strSortOrderBy As String = Space(0)
        ' The sort order decides both the ORDER BY and which column the criteria is matched
        ' against.
        Select Case strSortOrder
            ' Rows are ordered by PO number, then by ascending receipt date, so receipts that
            ' share a PO number list oldest first.
            Case sortPONumber
                strSortOrderBy = "ReceiveInventoryHeaderTable.PONumber, ReceiveInventoryHeaderTable.ReceiptDate"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' With the PO number sort this finds the first PO at or after the typed
                        ' text rather than an equal match.
                        strWhere = " Where ReceiveInventoryHeaderTable.PONumber  >= '" & SqlText(Criteria) & "' "
                    Case "CONTAINS"
                        ' Single quotes are doubled by SqlText, but % and _ in the criteria still
                        ' act as LIKE wildcards.
                        strWhere = " Where ReceiveInventoryHeaderTable.PONumber Like '%" & SqlText(Criteria) & "%' "
                    ' This is a text comparison, not a numeric one: with typed text 12, PO numbers
                    ' 12, 120 and 2 qualify and 11 does not.
                    Case Else 'Find First
                        strWhere = " Where ReceiveInventoryHeaderTable.PONumber  >= '" & SqlText(Criteria) & "' "
                End Select
            ' The vendor sort orders by the joined vendor code, then PO number and date. Its
            ' searches test VendorCode rather than any column of the receipt table.
            Case sortVendorCode
                strSortOrderBy = "VendorCodeTable.VendorCode, ReceiveInventoryHeaderTable.PONumber, " & _
                  "ReceiveInventoryHeaderTable.ReceiptDate"
                Select Case strTypeSearch
                    ' Unlike the PO number sort, EXACT here requires an equal vendor code.
                    Case "EXACT"
                        strWhere = " Where VendorCodeTable.VendorCode  = '" & SqlText(Criteria) & "' "
                    Case "CONTAINS"
                        strWhere = " Where VendorCodeTable.VendorCode Like '%" & SqlText(Criteria) & "%' "
                    Case Else 'Find First
                        strWhere = " Where VendorCodeTable.VendorCode  >= '" & SqlText(Criteria) & "' "
                End Select
            ' Any other sort, including TRANSACTION #, searches by ID. Val reads the leading
            ' number of Criteria, so 125abc gives 125 and abc gives 0, which lists from the lowest
            ' ID. Str renders 125 as " 125" with a leading space, which SQL ignores.
            Case Else
                'Find First
                strWhere = " Where ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID  >= " & Str(Val(Criteria)) & " "
                strSortOrderBy = "ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID"
        End Select
        'Filter for Status
        If Filter <> "NO FILTER" Then
            ' Filter holds a Status value from colFilters and is quoted through SqlText like the
            ' text criteria.
            strWhere = strWhere & " AND (ReceiveInventoryHeaderTable.Status = '" & SqlText(Filter) & "') "
        End If
        'Filter for System
        strWhere = strWhere & " AND (ReceiveInventoryHeaderTable.SystemID = " & SystemID & ") "
        ' Every branch above starts strWhere with Where, so the filter clauses can always be
        ' joined with AND.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strSortOrderBy & ";"

    End Sub

    ''' <summary>
    ''' Writes the editable columns back under the same concurrency test as the delete: the WHERE
    ''' compares each column's original value, and if another user changed one, no row is updated.
    ''' The trailing select is keyed on the current ID and returns the saved row with refreshed
    ''' joined codes and TotalReceipt. SaveCurrentRow never changes the ID, so the current and
    ''' original IDs are equal.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()

        'Update Parameters
        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlClient.SqlParameter("@ReceiptDate", SqlDbType.DateTime, 8, "ReceiptDate"))
            .Add(New SqlClient.SqlParameter("@PONumber", SqlDbType.NVarChar, 15, "PONumber"))
            .Add(New SqlClient.SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status"))
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlClient.SqlParameter("@ShippingNumber", SqlDbType.NVarChar, 15, "ShippingNumber"))
            .Add(New SqlClient.SqlParameter("@Note", SqlDbType.NVarChar, 80, "Note"))
            .Add(New SqlClient.SqlParameter("@TotalFreight", SqlDbType.Money, 4, "TotalFreight"))
            .Add(New SqlClient.SqlParameter("@Original_ReceiveInventoryHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, _
              False, CType(0, Byte), CType(0, Byte), "ReceiveInventoryHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, _
               False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TotalFreight", SqlDbType.Money, 4, ParameterDirection.Input, _
              False, CType(0, Byte), CType(0, Byte), "TotalFreight", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ShippingNumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, _
             False, CType(0, Byte), CType(0, Byte), "ShippingNumber", DataRowVersion.Original, Nothing))

            .Add(New SqlClient.SqlParameter("@Original_Status", SqlDbType.NVarChar, 10, ParameterDirection.Input,
 False, CType(0, Byte), CType(0, Byte), "Status", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Note", SqlDbType.NVarChar, 80, ParameterDirection.Input,
             False, CType(0, Byte), CType(0, Byte), "Note", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ReceiptDate", SqlDbType.DateTime, 8, ParameterDirection.Input, _
             False, CType(0, Byte), CType(0, Byte), "ReceiptDate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PONumber", SqlDbType.NVarChar, 15, ParameterDirection.Input,
False, CType(0, Byte), CType(0, Byte), "PONumber", DataRowVersion.Original, Nothing))

            .Add(New SqlClient.SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input,
            False, CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input,
           False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input,
          False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))

            ' Current-version ID used only by the read-back select, not by SET.
            .Add(New SqlClient.SqlParameter("@ReceiveInventoryHeaderID", SqlDbType.Int, 4, "ReceiveInventoryHeaderID"))

        End With

        'Update Statement
        cmdSQLUpdate.CommandText = "UPDATE ReceiveInventoryHeaderTable SET " & _
    "SystemID = @SystemID, UserName = @UserName, ReceiptDate = @ReceiptDate, " & _
    "PONumber = @PONumber, Status = @Status, " & _
    "ShippingNumber = @ShippingNumber, Note = @Note, " & _
    "VendorID = @VendorID, LocationID = @LocationID, " & _
    "TotalFreight = @TotalFreight " & _
    "WHERE (ReceiveInventoryHeaderID = @Original_ReceiveInventoryHeaderID) " & _
    "AND (SystemID = @Original_SystemID) " & _
    "AND (ShippingNumber = @Original_ShippingNumber) " & _
    "AND (TotalFreight = @Original_TotalFreight) " & _
    "AND (ReceiptDate = @Original_ReceiptDate OR @Original_ReceiptDate IS NULL AND ReceiptDate IS NULL) " & _
    "AND (PONumber = @Original_PONumber) " & _
    "AND (Status = @Original_Status) " & _
    "AND (Note = @Original_Note) " & _
    "AND (UserName = @Original_UserName) " & _
    "AND (VendorID = @Original_VendorID) " & _
    "AND (LocationID = @Original_LocationID); " & _
    GetBasicSelectCommand & " WHERE (ReceiveInventoryHeaderID = @ReceiveInventoryHeaderID)"

    End Sub

    ''' <summary>
    ''' Finds the next receipt after Criteria in the current system. For Criteria 125, the WHERE
    ''' keeps IDs above 125 and TOP 1 with ORDER BY returns the lowest of them. That is 130 if IDs
    ''' 126 to 129 are absent or belong to another system. No row means there is no next record.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

        Dim strSelect As String = Space(0)
        Dim strWhere As String = Space(0)

        strSelect = "Select Top 1 ReceiveInventoryHeaderID, PONumber From ReceiveInventoryHeaderTable "

        ' Steps by transaction number whatever sort order or status filter is chosen; only
        ' SystemID limits the step.
        strWhere = " WHERE ReceiveInventoryHeaderID  > " & Str(Val(Criteria)) & " "

        'Filter
        strWhere = strWhere & " AND (ReceiveInventoryHeaderTable.SystemID = " & SystemID & ") "

        strSelect = strSelect & strWhere & " Order By ReceiveInventoryHeaderID;"
        cmdSQLSelect.CommandText = strSelect

    End Sub

    ''' <summary>
    ''' Mirror of CreateLookForward: it keeps IDs below Criteria and returns the highest first. For
    ''' Criteria 125 it returns the greatest ID under 125 in this system.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        Dim strSelect As String = Space(0)
        Dim strWhere As String = Space(0)

        strSelect = "Select Top 1 ReceiveInventoryHeaderID, PONumber From ReceiveInventoryHeaderTable "

        ' Only the exact text "0" is replaced; stepping back from no record then finds the highest
        ' transaction number below 999999999.
        If Criteria = "0" Then
            Criteria = "999999999"
        End If
        ' Other text that Val reads as 0, such as an empty string, searches below 0 and finds
        ' nothing.
        strWhere = "  WHERE ReceiveInventoryHeaderID  < " & Str(Val(Criteria)) & " "

        'Filter
        strWhere = strWhere & " AND (ReceiveInventoryHeaderTable.SystemID = " & SystemID & ") "

        strSelect = strSelect & strWhere & " Order By ReceiveInventoryHeaderID DESC;"
        cmdSQLSelect.CommandText = strSelect

    End Sub

    ''' <summary>
    ''' Positions on a typed transaction number: it returns the first ID equal to or above it. So
    ''' 125 finds 125 itself if present, otherwise the next higher ID in this system.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        Dim strSelect As String = Space(0)
        Dim strWhere As String = Space(0)

        strSelect = "Select Top 1 ReceiveInventoryHeaderID, PONumber From ReceiveInventoryHeaderTable "

        strWhere = "  WHERE ReceiveInventoryHeaderID  >= " & Str(Val(Criteria)) & " "

        'Filter
        strWhere = strWhere & " AND (ReceiveInventoryHeaderTable.SystemID = " & SystemID & ") "

        strSelect = strSelect & strWhere & " Order By ReceiveInventoryHeaderID;"
        cmdSQLSelect.CommandText = strSelect

    End Sub

    ''' <summary>
    ''' Re-finds the current row by its own ID through LookupID. When drCurrentRow is Nothing or its
    ''' first column is null, LookupID is 0 and the query asks for ID 0.
    ''' </summary>
    Protected Overrides Sub CreateLookID()

        cmdSQLSelect.CommandText = "Select Top 1 ReceiveInventoryHeaderID, PONumber From ReceiveInventoryHeaderTable " & _
                                    " Where ReceiveInventoryHeaderID  = " & LookupID.ToString & _
                                    " AND (ReceiveInventoryHeaderTable.SystemID = " & SystemID & ") " & _
                                    " Order By ReceiveInventoryHeaderID;"

    End Sub

    ''' <summary>
    ''' Copies drCurrentRow into the fld fields, or resets them to a blank record. The row counts as
    ''' missing when it is Nothing, detached from its table, or null at position 1. Each test runs
    ''' only when the previous one passed, so RowState is never read on Nothing.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim bNoRowFound As Boolean = False

        If IsNothing(drCurrentRow) Then
            bNoRowFound = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bNoRowFound = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            bNoRowFound = True
        End If

        If bNoRowFound = False Then
            'get the current row into the class variables
            fldIntReceiveInventoryHeaderID = CInt(drCurrentRow("ReceiveInventoryHeaderID"))
            fldStrPONumber = CStr(drCurrentRow("PONumber"))
            ' The Look queries select only ReceiveInventoryHeaderID and PONumber, so only those
            ' two may be read while a lookup is running.
            If Not PerformingLookup Then
                fldStrUserName = CStr(drCurrentRow("UserName"))
                If Not IsDBNull(drCurrentRow("ReceiptDate")) Then
                    fldDReceiptDate = CDate(drCurrentRow("ReceiptDate"))
                Else
                    ' A receipt with no stored date shows today rather than failing the
                    ' conversion.
                    fldDReceiptDate = Today()
                End If
                ' Apart from ReceiptDate, these columns are converted without a null test, so each
                ' must hold a value or CStr and CInt throw an InvalidCastException.
                fldStrStatus = CStr(drCurrentRow("Status"))
                fldIntVendorID = CInt(drCurrentRow("VendorID"))
                fldStrVendorCode = CStr(drCurrentRow("VendorCode"))
                fldIntLocationID = CInt(drCurrentRow("LocationID"))
                fldStrLocationCode = CStr(drCurrentRow("LocationCode"))
                fldStrNote = CStr(drCurrentRow("Note"))
                fldStrShippingNumber = CStr(drCurrentRow("ShippingNumber"))

                ' CDec accepts the numeric value the column holds; the result is then narrowed to
                ' Single, which keeps about seven significant digits.
                fldSngTotalFreight = Convert.ToSingle(CDec(drCurrentRow("TotalFreight")))
                fldSngTotalPartCost = Convert.ToSingle(CDec(drCurrentRow("TotalPartCost")))
                fldSngTotalSalesTax = Convert.ToSingle(CDec(drCurrentRow("TotalSalesTax")))
                fldSngTotalReceipt = Convert.ToSingle(CDec(drCurrentRow("TotalReceipt")))
                fldSngPartsTaxRate = Convert.ToSingle(CDec(drCurrentRow("PartsTaxRate")))
            End If
        Else
            ' Blank-record defaults: zeros and empty text, so no value from the previously shown
            ' row survives.
            fldIntReceiveInventoryHeaderID = 0
            fldStrUserName = Space(0)
            ' A blank record starts on the date of the last receipt added and with status OPEN.
            fldDReceiptDate = LastAddDate
            fldStrStatus = "OPEN"
            fldStrPONumber = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldStrNote = Space(0)
            fldStrShippingNumber = Space(0)

            fldSngTotalPartCost = 0
            fldSngTotalSalesTax = 0
            fldSngTotalFreight = 0
            fldSngTotalReceipt = 0
            fldSngPartsTaxRate = 0

        End If

    End Sub

    ''' <summary>
    ''' Copies the fld fields into drCurrentRow, whose columns the insert and update parameters name
    ''' as their sources. The copy covers SystemID, the text and ID fields, ReceiptDate and
    ''' TotalFreight. The header ID, the computed totals and the joined codes are not written.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        ' Remember the receipt date only when adding, so the next new receipt defaults to the same
        ' date.
        If bAddMode Then
            If IsDate(fldDReceiptDate) Then
                LastAddDate = fldDReceiptDate
            Else
                LastAddDate = Today()
            End If
        End If
        ' SystemID always comes from the current system, so a saved receipt cannot move to another
        ' system from here.
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("UserName") = fldStrUserName
        drCurrentRow("ReceiptDate") = fldDReceiptDate
        drCurrentRow("Status") = fldStrStatus
        drCurrentRow("PONumber") = fldStrPONumber
        drCurrentRow("VendorID") = fldIntVendorID
        drCurrentRow("LocationID") = fldIntLocationID
        drCurrentRow("Note") = fldStrNote
        ' TotalPartCost and TotalSalesTax are not written here; the insert and update commands do
        ' not set them either.
        drCurrentRow("ShippingNumber") = fldStrShippingNumber

        ' Rounded to the four decimals a money column keeps, e.g. 12.345678 is stored as 12.3457.
        drCurrentRow("TotalFreight") = Math.Round(fldSngTotalFreight, 4)

    End Sub
    ''' <summary>
    ''' Receipts are never created from typed lookup text.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        'do nothing
    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' This gives the column for DataView sorting: the transaction number for its own sort,
            ' PONumber for both the PO and vendor sorts.
            If SortOrder = sortReceiveInventoryHeaderID Then
                Return "ReceiveInventoryHeaderID"
            Else
                Return "PONumber"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Sets TableName, the filter, sort and search lists, and their defaults, then calls
    ''' InitializeDataTable last. TypeSearch FIND FIRST has no Case of its own in
    ''' CreateSelectCommand and is handled by each Case Else there.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        'Initialize Class
        TableName = "ReceiveInventoryHeaderTable"
        'provide all the collections
        With colFilters
            ' OPEN and POSTED are Status values; OPEN is also the status GetCurrentRow gives a
            ' blank receipt.
            .Add("OPEN")
            .Add("POSTED")
            .Add("NO FILTER")
        End With
        ' The filter list entries are Status values, apart from the "NO FILTER" entry checked in
        ' CreateSelectCommand.
        Filter = "NO FILTER"
        With colSortOrders
            ' These constants must match the Case values in CreateSelectCommand and FieldName, or
            ' the selection falls to the transaction number branch.
            .Add(sortReceiveInventoryHeaderID)
            .Add(sortPONumber)
            .Add(sortVendorCode)
        End With
        ' With this default, TypeCriteria reports numeric criteria until SortOrder changes.
        SortOrder = sortReceiveInventoryHeaderID
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        'Created Data Table
        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Adds read-only display columns to the grid's first table style. The MappingName of each
    ''' column names a column of the loaded rows.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim StrFieldName As String

        Dim ts1 As New DataGridTableStyle
        'For sorting we use the DatatView FieldName
        StrFieldName = FieldName

        ' Reuses the grid's first table style, so the grid must already hold one, and adds the
        ' columns below to it.
        ts1 = dg.TableStyles(0)
        Dim TextCol As New DataGridTextBoxColumn
        With TextCol
            ' d0 shows the ID as a plain integer, e.g. 1234 as 1234, right-aligned like the money
            ' columns.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ReceiveInventoryHeaderID"
            .HeaderText = "Tran #"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With

        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Status"
            .HeaderText = "Status"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            ' d is the current culture's short date pattern, so the time part of ReceiptDate is
            ' not shown.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "ReceiptDate"
            .HeaderText = "Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            ' VendorCode and TotalReceipt are columns of the joined select, not of the stored
            ' receipt table.
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            ' N2 gives two decimals with group separators, e.g. 1234.5 shows as 1,234.50 under a
            ' culture that groups with commas.
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalPartCost"
            .HeaderText = "Part Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalSalesTax"
            .HeaderText = "SalesTax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalFreight"
            .HeaderText = "Freight"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            ' c2 adds the current culture's currency symbol to two decimals, e.g. $120.75 under a
            ' US culture.
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalReceipt"
            .TextBox.Enabled = False
            .HeaderText = "Total"
            .ReadOnly = True
            .Width = 80
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 110
        End With
        ts1.GridColumnStyles.Add(TextCol)

        ' Must equal dtMaster.TableName so the grid applies this style to the receipt table.
        ts1.MappingName = "ReceiveInventoryHeaderTable"

        dg.TableStyles.Add(ts1)

    End Sub
    ''' <summary>
    ''' Deletes every detail line of one receipt by header ID. intID is an Integer, so the text
    ''' added to the SQL is only digits and a possible minus sign. The row count from
    ''' ExecuteNonQuery is not used, so a receipt with no detail lines is not an error.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)

        Dim cmdSQL As New SqlClient.SqlCommand
        With cmdSQL
            ' Allows up to 60 seconds for deleting the detail lines.
            .CommandTimeout = constIntTimeOut
            .Connection = cnLocal
            ' Runs on the caller's connection and transaction, so the detail delete commits or
            ' rolls back together with the header delete.
            .Transaction = Transaction
            .CommandText = "Delete From ReceiveInventoryDetailTable " & _
                        "Where ReceiveInventoryHeaderID = " & intID.ToString & ";"

        End With
        cmdSQL.ExecuteNonQuery()

    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortReceiveInventoryHeaderID
                    ' 1 when the sort is by transaction number, whose criteria are read as numbers
                    ' with Val; 0 for the text sorts.
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                ' Tests position 0 for null but reads the value by name.
                If Not IsDBNull(drCurrentRow(0)) Then
                    Return CInt(drCurrentRow("ReceiveInventoryHeaderID"))
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the current row's key in the form the active sort searches on: the PO number for the
    ''' PO sort, otherwise the ID as text, e.g. 125. A null value gives an empty string.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If Not IsNothing(drCurrentRow) Then
                Select Case SortOrder.ToUpper
                    Case sortPONumber.ToUpper
                        If Not IsDBNull(drCurrentRow("PONumber")) Then
                            Return CStr(drCurrentRow("PONumber"))
                        Else
                            Return Space(0)
                        End If
                    ' The vendor code sort also falls here and returns the transaction number.
                    Case Else
                        If IsDBNull(drCurrentRow(0)) Then Return Space(0)
                        Return CStr(drCurrentRow("ReceiveInventoryHeaderID"))
                End Select
            Else
                Return Space(0)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns True when any receipt already uses this PO number; there is no SystemID condition,
    ''' so a PO number used in another system also counts.
    ''' </summary>
    Public Function DuplicatePONumber(ByVal strPONumber As String) As Boolean

        ' No CommandTimeout is set, so SqlCommand's default of 30 seconds applies, unlike
        ' DeleteRelatedRecords.
        Dim cmdSQL As New SqlClient.SqlCommand
        'lookup duplicate
        With cmdSQL
            .Connection = cnLocal
            ' Runs inside the caller's transaction, so PO numbers inserted earlier in that
            ' uncommitted transaction also count.
            .Transaction = Transaction

            ' An existing receipt's own row matches too, so checking the unchanged PO number of
            ' the record being edited returns True.
            .CommandText = "SELECT PONumber FROM  ReceiveInventoryHeaderTable Where PONumber = @PONumber;"
            ' A null PO number is sent as an empty string.
            .Parameters.Add("@PONumber", SqlDbType.NVarChar).Value = If(strPONumber, Space(0))
            Dim oTemp As Object
            ' ExecuteScalar returns the first column of the first row, so several matching
            ' receipts still yield one value.
            oTemp = .ExecuteScalar
            ' ExecuteScalar returns Nothing when no row matches; a match can't be NULL because =
            ' never matches NULL.
            If IsNothing(oTemp) Then
                Return False
            Else
                Return True
            End If
        End With

    End Function

    ''' <summary>
    ''' Shared by SaveCurrentRow, which sets it when adding, and GetCurrentRow, which uses it for a
    ''' blank record. It lasts as long as this instance and starts as the date the instance was
    ''' created.
    ''' </summary>
    Private Property LastAddDate() As Date
        Get
            'see if this is a date
            If Not IsDate(dLastAddDate) Then
                Return Today()
            End If
            Return dLastAddDate
        End Get
        Set(ByVal Value As Date)
            dLastAddDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Used for every text criterion and for the status filter in CreateSelectCommand; the numeric
    ''' branches use Str(Val()) instead.
    ''' </summary>
    Private Function SqlText(ByVal strValue As String) As String
        ' Doubles single quotes so the value stays inside its SQL literal, e.g. 12'A becomes
        ' 12''A.
        Return Replace(strValue, "'", "''")
    End Function

End Class
