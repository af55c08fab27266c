' Maps purchase-order header rows between SQL Server tables, a DataTable, the public fld* fields
' and a read-only DataGrid, by overriding the hooks of clsTableStandard. The Create* methods build
' the SQL text for listing, inserting, updating and deleting headers, and for the one-row Look*
' queries used to step through them. GetCurrentRow copies the selected DataRow into the fld*
' fields, and SaveCurrentRow writes them back before the base class saves. Every query is limited
' to the current SystemID. The Filter, SortOrder, TypeSearch and Criteria values set up in
' InitializeClass decide which WHERE and ORDER BY clauses are built.
Imports System.Windows.Forms

Public Class clsPOHeaderTable
    Inherits clsTableStandard

#Region " Class Constants "
    ''' <summary>
    ''' Sort order names that appear in colSortOrders and are compared with strSortOrder and
    ''' SortOrder when queries and lookups are built.
    ''' </summary>
    Protected Const sortPONumber As String = "PO NUMBER"
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortPOHeaderID As String = "TRANSACTION #"
#End Region

#Region " Class Fields "
    ''' <summary>
    ''' Working copy of the current header row, filled by GetCurrentRow and written back by
    ''' SaveCurrentRow; forms read and edit these fields directly.
    ''' </summary>
    Public fldIntPOHeaderID As Integer = 0
    Public fldStrUserName As String = Space(0)
    Public fldDPODate As Date = Nothing
    Public fldStrPONumber As String = Space(0)
    Public fldIntVendorID As Integer = 0
    ''' <summary>
    ''' Vendor and location codes come from the joined tables and are only read, so SaveCurrentRow
    ''' writes back the IDs and never these codes.
    ''' </summary>
    Public fldStrVendorCode As String = Space(0)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldStrContact As String = Space(0)
    Public fldStrNote As String = Space(0)
    Public fldStrStatus As String = Space(0)
    ''' <summary>
    ''' Cost and tax figures come from Decimal columns and are narrowed to Single when loaded; only
    ''' freight is written back.
    ''' </summary>
    Public fldSngPOPartCost As Single = 0.0
    Public fldSngPOSalesTax As Single = 0.0
    Public fldSngPOFreight As Single = 0.0
    Public fldSngPOTotal As Single = 0.0
    Public fldSngPartsTaxRate As Single = 0.0
    ''' <summary>
    ''' Holds the PO date of the last row added, so a new blank row starts with that date instead of
    ''' today.
    ''' </summary>
    Private dLastAddDate As Date = Today
#End Region

#Region " Class Methods "
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL string literal, e.g.
    ''' O'Brien becomes O''Brien.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function
    ''' <summary>
    ''' Turns free text into a plain number for numeric SQL comparisons: Val reads leading digits
    ''' ("12abc" gives 12, "" gives 0), Str adds a leading space for positive values, and Trim
    ''' removes it, giving "12".
    ''' </summary>
    Private Function SqlNumber(ByVal Value As String) As String
        Return Trim(Str(Val(Value)))
    End Function
    ''' <summary>
    ''' Defines the in-memory columns for the header table; the joined VendorCode, LocationCode and
    ''' PartsTaxRate columns are not declared here.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("POHeaderID", Type.GetType("System.Int32"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("PODate", Type.GetType("System.DateTime"))
            .Add("PONumber", Type.GetType("System.String"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("Contact", Type.GetType("System.String"))
            .Add("Note", Type.GetType("System.String"))
            .Add("Status", Type.GetType("System.String"))
            .Add("POPartCost", Type.GetType("System.Double"))
            .Add("POSalesTax", Type.GetType("System.Double"))
            .Add("POFreight", Type.GetType("System.Double"))
            .Add("POTotal", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        ' The table name must match the MappingName set in SetDataGrid, or the grid's column
        ' styles will not bind to this table.
        dtMaster.TableName = "POHeaderTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    ''' <summary>
    ''' Shared SELECT used by the list query and by the insert and update refresh queries; TOP
    ''' limits the rows to intMaxRecords. POTotal is computed in SQL as part cost plus sales tax
    ''' plus freight, e.g. 100 + 8.25 + 15 = 123.25. Because both joins are INNER, a header whose
    ''' vendor or location ID has no matching code row is left out of every result.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString & " POHeaderTable.SystemID, POHeaderTable.POHeaderID, POHeaderTable.UserName, " & _
                "POHeaderTable.PODate, POHeaderTable.PONumber, POHeaderTable.Contact, POHeaderTable.Note, POHeaderTable.Status, POHeaderTable.VendorID, " & _
                "POHeaderTable.LocationID, POHeaderTable.POPartCost, POHeaderTable.POSalesTax, POHeaderTable.POFreight, " & _
                "POHeaderTable.POPartCost + POHeaderTable.POSalesTax + POHeaderTable.POFreight as POTotal, VendorCodeTable.VendorCode, " & _
                "VendorCodeTable.PartsTaxRate, " & _
                "LocationCodeTable.LocationCode " & _
                "FROM POHeaderTable INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID " & _
                "INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID "
    End Function
    ''' <summary>
    ''' Delete parameters all read the Original version of the row, so the DELETE matches only if
    ''' the stored row still holds the values that were first loaded.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_POHeaderID", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "POHeaderID", _
                DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Contact", SqlDbType.VarChar, 20, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Note", SqlDbType.VarChar, 80, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Note", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Status", SqlDbType.VarChar, 15, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Status", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_POFreight", SqlDbType.Real, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "POFreight", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PODate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "PODate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PONumber", SqlDbType.VarChar, 15, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "PONumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UserName", SqlDbType.VarChar, 30, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
        End With
        ' Each column must still equal its loaded value; if another user changed the row, nothing
        ' matches and no row is deleted. PODate alone also matches when both the stored and
        ' original values are NULL.
        cmdSQLDelete.CommandText = "DELETE FROM POHeaderTable WHERE (SystemID = @Original_SystemID) AND (POHeaderID = @Original_POHeaderID) AND " & _
            "(POFreight = @Original_POFreight) AND (PODate = @Original_PODate OR @Original_PODate IS NULL AND PODate IS NULL) AND (PONumber = " & _
            "@Original_PONumber) AND (Contact = @Original_Contact) AND (Note = @Original_Note) AND (Status = @Original_Status) AND (UserName = " & _
            "@Original_UserName) AND (VendorID = @Original_VendorID) AND (LocationID = @Original_LocationID)"
    End Sub
    ''' <summary>
    ''' Insert parameters read the current row values; POHeaderID is not sent because the database
    ''' assigns it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlClient.SqlParameter("@UserName", SqlDbType.VarChar, 30, "UserName"))
            .Add(New SqlClient.SqlParameter("@PODate", SqlDbType.DateTime, 8, "PODate"))
            .Add(New SqlClient.SqlParameter("@PONumber", SqlDbType.VarChar, 15, "PONumber"))
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlClient.SqlParameter("@Contact", SqlDbType.VarChar, 20, "Contact"))
            .Add(New SqlClient.SqlParameter("@Note", SqlDbType.VarChar, 80, "Note"))
            .Add(New SqlClient.SqlParameter("@Status", SqlDbType.VarChar, 15, "Status"))
            .Add(New SqlClient.SqlParameter("@POFreight", SqlDbType.Real, 4, "POFreight"))
        End With
        ' POPartCost and POSalesTax are not in the column list, so a new header is stored without
        ' them. The trailing SELECT reads back the new row by @@IDENTITY, returning its generated
        ' POHeaderID, the computed total and the joined codes.
        cmdSQLInsert.CommandText = "INSERT INTO POHeaderTable(SystemID, UserName, PODate, PONumber, Contact, Note, Status, VendorID, LocationID, POFreight ) " & _
            "VALUES (@SystemID, @UserName, @PODate, @PONumber, @Contact, @Note, @Status, @VendorID, @LocationID, @POFreight ); " & _
            GetBasicSelectCommand() & "  WHERE (POHeaderID = @@IDENTITY)"
    End Sub
    ''' <summary>
    ''' Builds the list query from the sort order and search type. Each branch starts the WHERE
    ''' clause, so the status and SystemID conditions below can always be joined with AND. For
    ''' example, sort PO NUMBER, search CONTAINS, Criteria 12 and filter OPEN give PONumber Like
    ''' '%12%' AND Status = 'OPEN' AND SystemID = n, ordered by PONumber then PODate.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim WhereClause As String = Space(0)
        Dim OrderByClause As String = Space(0)
        Select Case strSortOrder
            Case sortPONumber
                OrderByClause = "POHeaderTable.PONumber, POHeaderTable.PODate"
                Select Case strTypeSearch
                    Case "EXACT"
                        WhereClause = " Where (POHeaderTable.PONumber  >= '" & SqlText(Criteria) & "') "
                    Case "CONTAINS"
                        WhereClause = " Where (POHeaderTable.PONumber Like '%" & SqlText(Criteria) & "%') "
                    Case Else
                        ' FIND FIRST and any other search type list PO numbers at or after the
                        ' criteria in sort order.
                        WhereClause = " Where (POHeaderTable.PONumber  >= '" & SqlText(Criteria) & "') "
                End Select
            Case sortVendorCode
                OrderByClause = "VendorCodeTable.VendorCode, POHeaderTable.PONumber, POHeaderTable.PODate"
                Select Case strTypeSearch
                    Case "EXACT"
                        WhereClause = " Where (VendorCodeTable.VendorCode  = '" & SqlText(Criteria) & "') "
                    Case "CONTAINS"
                        WhereClause = " Where (VendorCodeTable.VendorCode Like '%" & SqlText(Criteria) & "%') "
                    Case Else
                        ' With a vendor code sort, FIND FIRST starts the list at the first vendor
                        ' code at or after the criteria.
                        WhereClause = " Where (VendorCodeTable.VendorCode  >= '" & SqlText(Criteria) & "') "
                End Select
            ' Transaction # and any unknown sort order use the numeric ID; non-numeric criteria
            ' become 0 through SqlNumber, which lists every ID from 0 upward.
            Case Else
                WhereClause = " Where (POHeaderTable.POHeaderID  >= " & SqlNumber(Criteria) & ") "
                OrderByClause = "POHeaderTable.POHeaderID"
        End Select
        ' "NO FILTER" is the one filter value that adds no status condition; every other entry in
        ' colFilters is matched exactly against Status.
        If Filter <> "NO FILTER" Then
            WhereClause += " AND (POHeaderTable.Status = '" & SqlText(Filter) & "') "
        End If
        WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & WhereClause & " Order By " & OrderByClause & ";"
    End Sub
    ''' <summary>
    ''' Same optimistic check as the delete command: the SET values come from the current row, while
    ''' the WHERE values come from the Original row version.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@UserName", SqlDbType.VarChar, 30, "UserName"))
            .Add(New SqlClient.SqlParameter("@PODate", SqlDbType.DateTime, 8, "PODate"))
            .Add(New SqlClient.SqlParameter("@PONumber", SqlDbType.VarChar, 15, "PONumber"))
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlClient.SqlParameter("@Contact", SqlDbType.VarChar, 20, "Contact"))
            .Add(New SqlClient.SqlParameter("@Note", SqlDbType.VarChar, 80, "Note"))
            .Add(New SqlClient.SqlParameter("@Status", SqlDbType.VarChar, 15, "Status"))
            .Add(New SqlClient.SqlParameter("@POFreight", SqlDbType.Real, 4, "POFreight"))
            .Add(New SqlClient.SqlParameter("@Original_POHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "POHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_POFreight", SqlDbType.Real, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "POFreight", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Contact", SqlDbType.VarChar, 20, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Note", SqlDbType.VarChar, 80, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Note", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Status", SqlDbType.VarChar, 15, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "Status", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PODate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "PODate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PONumber", SqlDbType.VarChar, 15, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "PONumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UserName", SqlDbType.VarChar, 30, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            ' Reads the current POHeaderID so the refresh SELECT after the UPDATE can fetch the
            ' saved row again.
            .Add(New SqlClient.SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
        End With
        ' Like the insert, the update never changes POPartCost or POSalesTax. The final SELECT
        ' returns the updated row with its recomputed total and joined codes.
        cmdSQLUpdate.CommandText = "UPDATE POHeaderTable SET SystemID = @SystemID, UserName = @UserName, PODate = @PODate, PONumber = @PONumber, " & _
            "Contact = @Contact, Note = @Note, Status = @Status, VendorID = @VendorID, LocationID = @LocationID, POFreight = @POFreight " & _
            "WHERE (POHeaderID = @Original_POHeaderID) AND (SystemID = @Original_SystemID) AND (POFreight = @Original_POFreight) AND " & _
            "(PODate = @Original_PODate OR @Original_PODate IS NULL AND PODate IS NULL) AND (PONumber = @Original_PONumber) AND " & _
            "(Contact = @Original_Contact) AND (Note = @Original_Note) AND (Status = @Original_Status) AND (UserName = @Original_UserName) AND " & _
            "(VendorID = @Original_VendorID) AND (LocationID = @Original_LocationID); " & _
            GetBasicSelectCommand() & " WHERE (POHeaderID = @POHeaderID)"
    End Sub
    ''' <summary>
    ''' Builds a query that returns the ID and PO number of the next header after Criteria, for
    ''' stepping forward one record.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        Dim WhereClause As String = Space(0)
        WhereClause = "Select Top 1 POHeaderID, PONumber From POHeaderTable "
        ' With the ISSUED filter, the step always moves by PO number among issued headers,
        ' whatever the sort order.
        If Filter = "ISSUED" Then
            WhereClause += " WHERE  (PONumber > '" & SqlText(Criteria) & "') "
            WhereClause += " AND (POHeaderTable.Status = 'ISSUED') "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By PONumber;"
        ElseIf strSortOrder = sortPONumber.ToUpper Then
            WhereClause += " WHERE  PONumber  > '" & SqlText(Criteria) & "' "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By PONumber;"
        Else
            WhereClause += " WHERE POHeaderID  > " & SqlNumber(Criteria) & " "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By POHeaderID;"
        End If
        cmdSQLSelect.CommandText = WhereClause
    End Sub
    ''' <summary>
    ''' Mirror of CreateLookForward: takes the highest key below Criteria by sorting in descending
    ''' order and keeping the top row.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        Dim WhereClause As String = Space(0)
        Dim OrderByClause As String = Space(0)
        WhereClause = "Select Top 1 POHeaderID, PONumber From POHeaderTable "
        If Filter = "ISSUED" Then
            WhereClause += "  WHERE (PONumber < '" & SqlText(Criteria) & "') "
            WhereClause += " AND (POHeaderTable.Status = 'ISSUED') "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By PONumber DESC;"
        ElseIf strSortOrder = sortPONumber.ToUpper Then
            WhereClause += "  WHERE PONumber < '" & SqlText(Criteria) & "' "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By PONumber DESC;"
        Else
            ' A criteria of 0, as on an empty record, is raised to a very large ID so the step
            ' back lands on the highest existing POHeaderID.
            If Criteria = "0" Then
                Criteria = "999999999"
            End If

            WhereClause += "  WHERE POHeaderID  < " & SqlNumber(Criteria) & " "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By POHeaderID DESC;"
        End If

        cmdSQLSelect.CommandText = WhereClause
    End Sub
    ''' <summary>
    ''' Finds the first header whose key is at or after Criteria, so a partial PO number or ID jumps
    ''' to the nearest match.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        Dim WhereClause As String = Space(0)
        Dim OrderByClause As String = Space(0)
        WhereClause = "Select Top 1 POHeaderID, PONumber From POHeaderTable "
        If Filter = "ISSUED" Then
            WhereClause += "  WHERE (PONumber  >= '" & SqlText(Criteria) & "') "
            WhereClause += " AND (POHeaderTable.Status = 'ISSUED') "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By PONumber;"
        ElseIf strSortOrder = sortPONumber Then
            WhereClause += "  WHERE PONumber  >= '" & SqlText(Criteria) & "' "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By PONumber;"
        Else
            WhereClause += "  WHERE POHeaderID  >= " & SqlNumber(Criteria) & " "
            WhereClause += " AND (POHeaderTable.SystemID = " & SystemID & ") "
            WhereClause += " Order By POHeaderID;"
        End If
        cmdSQLSelect.CommandText = WhereClause
    End Sub
    ''' <summary>
    ''' Re-finds the current row by its own POHeaderID within this SystemID, using LookupID, which
    ''' is 0 when there is no current row.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 POHeaderID, PONumber From POHeaderTable  Where POHeaderID  = " & _
           Me.LookupID.ToString & " AND (POHeaderTable.SystemID = " & SystemID & ")  Order By POHeaderID;"
    End Sub
    ''' <summary>
    ''' Loads the fld* fields from drCurrentRow. A missing row, a deleted row, or a null second
    ''' column all count as empty, and the fields are reset to new-record defaults.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnIsRowEmpty As Boolean = False
        'If no rows in table then initialize
        If IsNothing(drCurrentRow) Then
            blnIsRowEmpty = True
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnIsRowEmpty = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnIsRowEmpty = True
        End If

        If Not blnIsRowEmpty Then
            fldIntPOHeaderID = CType(drCurrentRow("POHeaderID"), Integer)
            fldStrPONumber = CType(drCurrentRow("PONumber"), String)
            ' During a lookup the Look* queries return only POHeaderID and PONumber, so reading
            ' any other column would fail.
            If Not PerformingLookup Then
                fldStrUserName = CType(drCurrentRow("UserName"), String)
                If Not IsDBNull(drCurrentRow("PODate")) Then
                    fldDPODate = CDate(drCurrentRow("PODate"))
                Else
                    ' A stored header without a date shows today's date.
                    fldDPODate = Today
                End If
                fldIntVendorID = CType(drCurrentRow("VendorID"), Integer)
                fldStrVendorCode = CType(drCurrentRow("VendorCode"), String)
                fldIntLocationID = CType(drCurrentRow("LocationID"), Integer)
                fldStrLocationCode = CType(drCurrentRow("LocationCode"), String)
                fldStrContact = CType(drCurrentRow("Contact"), String)
                fldStrNote = CType(drCurrentRow("Note"), String)
                fldStrStatus = CType(drCurrentRow("Status"), String)
                ' Each cast yields a Decimal that is narrowed to the Single field, so digits
                ' beyond Single precision are lost.
                fldSngPOFreight = CType(drCurrentRow("POFreight"), Decimal)
                fldSngPOPartCost = CType(drCurrentRow("POPartCost"), Decimal)
                fldSngPOSalesTax = CType(drCurrentRow("POSalesTax"), Decimal)
                fldSngPOTotal = CType(drCurrentRow("POTotal"), Decimal)
                fldSngPartsTaxRate = CType(drCurrentRow("PartsTaxRate"), Decimal)
            End If
        Else
            ' Defaults for a new header: status OPEN, the date of the previous add, and zero for
            ' every ID and amount.
            fldIntPOHeaderID = 0
            fldStrUserName = Space(0)
            fldDPODate = LastAddDate
            fldStrPONumber = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldStrContact = Space(0)
            fldStrNote = Space(0)
            fldStrStatus = "OPEN"
            fldSngPOPartCost = 0
            fldSngPOSalesTax = 0
            fldSngPOFreight = 0
            fldSngPOTotal = 0
            fldSngPartsTaxRate = 0
        End If
    End Sub
    ''' <summary>
    ''' Copies the edited fields into drCurrentRow. Only columns the insert and update commands send
    ''' are written; cost, tax, total and the joined codes stay as loaded.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        ' In add mode the date just entered is remembered, so the next new row starts on the same
        ' date.
        If bAddMode Then
            If IsDate(fldDPODate) Then
                LastAddDate = fldDPODate
            Else
                LastAddDate = Today
            End If
        End If
        ' SystemID always comes from the instance, not from a field, so saved rows belong to the
        ' current system.
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("UserName") = fldStrUserName
        drCurrentRow("PODate") = fldDPODate
        drCurrentRow("PONumber") = fldStrPONumber
        drCurrentRow("VendorID") = fldIntVendorID
        drCurrentRow("LocationID") = fldIntLocationID
        drCurrentRow("Contact") = fldStrContact
        drCurrentRow("Note") = fldStrNote
        drCurrentRow("Status") = fldStrStatus
        ' Freight is rounded to four decimals before saving, e.g. 12.34567 becomes 12.3457.
        drCurrentRow("POFreight") = Math.Round(fldSngPOFreight, 4)
    End Sub
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub
#End Region

#Region " Class Properties "
    ''' <summary>
    ''' Name of the key column for the current sort: POHeaderID for transaction order, and PONumber
    ''' for both the PO number and vendor code sorts.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            If SortOrder = sortPOHeaderID Then
                Return "POHeaderID"
            Else
                Return "PONumber"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Sets the table name, the allowed filters, sort orders and search types, and their starting
    ''' values, then calls InitializeDataTable once these are in place.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "POHeaderTable"

        ' Set Filters for the Class
        With colFilters
            .Add("OPEN")
            .Add("ISSUED")
            .Add("CLOSED")
            .Add("VOID")
            ' "NO FILTER" must stay spelled exactly as CreateSelectCommand tests it, or every
            ' query will add a status condition.
            .Add("NO FILTER")
        End With
        Filter = "NO FILTER"

        ' Set Sort Orders for the Class
        With colSortOrders
            .Add(sortPOHeaderID)
            .Add(sortPONumber)
            .Add(sortVendorCode)
        End With
        SortOrder = sortPOHeaderID

        ' Set Value Searches to do
        With colSearches
            ' The search names here are matched against strTypeSearch in CreateSelectCommand; FIND
            ' FIRST falls to its Case Else branch.
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Adds read-only text columns to the grid's first table style in display order, then registers
    ''' the style under the POHeaderTable mapping name.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim ts As New DataGridTableStyle
        Dim SortCode As String = FieldName
        ts = dg.TableStyles.Item(0)

        'Create Column Styles
        Dim POHeaderID As New DataGridTextBoxColumn
        ' Format d0 shows the transaction number as a whole number with no separators.
        With POHeaderID
            .Format = "d0"
            .Alignment = HorizontalAlignment.Center
            .FormatInfo = Nothing
            .MappingName = "POHeaderID"
            .HeaderText = "Tran #"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        'add column to table style
        ts.GridColumnStyles.Add(POHeaderID)

        Dim PONumber As New DataGridTextBoxColumn
        With PONumber
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        'add column to table style
        ts.GridColumnStyles.Add(PONumber)

        Dim dgtxtPOHStatus As New DataGridTextBoxColumn
        With dgtxtPOHStatus
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Status"
            .HeaderText = "Status"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        'add column to table style
        ts.GridColumnStyles.Add(dgtxtPOHStatus)

        Dim PODate As New DataGridTextBoxColumn
        With PODate
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "PODate"
            .HeaderText = "Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        ts.GridColumnStyles.Add(PODate)

        Dim VendorCode As New DataGridTextBoxColumn
        With VendorCode
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        'add column to table style
        ts.GridColumnStyles.Add(VendorCode)

        Dim POPartCost As New DataGridTextBoxColumn
        With POPartCost
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Center
            .MappingName = "POPartCost"
            .HeaderText = "Part Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        'add column to table style
        ts.GridColumnStyles.Add(POPartCost)

        Dim POSalesTax As New DataGridTextBoxColumn
        With POSalesTax
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Center
            .MappingName = "POSalesTax"
            .HeaderText = "SalesTax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        'add column to table style
        ts.GridColumnStyles.Add(POSalesTax)

        Dim POFreight As New DataGridTextBoxColumn
        With POFreight
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Center
            .MappingName = "POFreight"
            .HeaderText = "Freight"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        'add column to table style
        ts.GridColumnStyles.Add(POFreight)

        Dim POTotal As New DataGridTextBoxColumn
        With POTotal
            ' Only the total uses currency format; the part cost, tax and freight columns use N2,
            ' two decimals with group separators.
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Center
            .MappingName = "POTotal"
            .HeaderText = "Total"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        'add column to table style
        ts.GridColumnStyles.Add(POTotal)

        Dim UserName As New DataGridTextBoxColumn
        With UserName
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Center
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 110
        End With
        'add column to table style
        ts.GridColumnStyles.Add(UserName)

        ' Must equal dtMaster.TableName so the grid applies these column styles to the header
        ' table.
        ts.MappingName = "POHeaderTable"
        'add grid table style
        dg.TableStyles.Add(ts)
    End Sub
    ''' <summary>
    ''' Deletes every detail line of the given header. It uses the shared connection and the current
    ''' Transaction, so it commits or rolls back together with the caller's other work.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        ' Create a new SqlCommand object using the Connection object
        Dim myCommand As New SqlClient.SqlCommand
        With myCommand
            .CommandTimeout = constIntTimeOut
            .Connection = cnLocal
            .Transaction = Transaction
            ' Delete all detail rows that belong to the header
            .CommandText = "Delete From PODetailTable Where POHeaderID = " & intID.ToString & ";"
        End With

        ' Execute the SQL statement.  The “ExecuteNonQuery” method executes SQL statement 
        ' against the database and returns the number of rows that are
        ' affected (in this case the number rows deleted).
        myCommand.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Tells the base class how to treat search criteria: numeric for the transaction sort, text
    ''' for PO number and vendor code.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortPOHeaderID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
    ''' <summary>
    ''' POHeaderID of the current row, or 0 when there is no row or its first column is null.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow(0)) Then
                    Return CType(drCurrentRow("POHeaderID"), Integer)
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Key text of the current row for the active sort. The vendor code sort falls to Case Else and
    ''' returns the ID as text, not the vendor code.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If Not IsNothing(drCurrentRow) Then
                Select Case SortOrder.ToUpper
                    Case sortPONumber.ToUpper
                        If Not IsDBNull(drCurrentRow("PONumber")) Then
                            Return CType(drCurrentRow("PONumber"), String)
                        Else
                            Return Space(0)
                        End If
                    Case Else
                        ' sortPOHeaderID
                        If IsDBNull(drCurrentRow(0)) Then Return Space(0)
                        Return CType(drCurrentRow("POHeaderID"), String)
                End Select
            Else
                Return Space(0)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Date of the previous add. Before any add it returns the value the field was set to when the
    ''' instance was created.
    ''' </summary>
    Private Property LastAddDate() As Date
        Get
            If IsDate(dLastAddDate) Then
                Return dLastAddDate
            Else
                Return Today
            End If
        End Get
        Set(ByVal Value As Date)
            dLastAddDate = Value
        End Set
    End Property
#End Region

End Class
