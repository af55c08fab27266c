' Maps return-header records between a SQL Server table and an in-memory DataTable for a
' grid-driven maintenance screen. The overrides define the DataTable columns, the SELECT, INSERT,
' UPDATE and DELETE commands, and several one-row navigation queries, each limited to the current
' SystemID. GetCurrentRow copies the current DataRow into the public fld fields, and
' SaveCurrentRow writes them back, so a form edits the fields rather than the row. Every read goes
' through the select text from GetBasicSelectCommand, which joins the location and vendor code
' tables. That join adds codes, part cost, sales tax and the vendor tax rate, none of which is
' ever written back.
Imports System
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsReturnHeaderTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Public fields hold one row. GetCurrentRow fills them and SaveCurrentRow reads them back. The
    ''' two codes, part cost, sales tax and tax rate are read from the joined select only.
    ''' </summary>
    Public fldIntReturnHeaderID As Integer
    Public fldStrUserName As String
    Public fldDReturnDate As Date
    Public fldStrStatus As String
    Public fldStrPONumber As String
    Public fldIntVendorID As Integer
    Public fldStrVendorCode As String
    Public fldIntLocationID As Integer
    Public fldStrLocationCode As String
    Public fldStrContact As String
    ''' <summary>
    ''' ReturnPartCost and ReturnSalesTax are loaded but never saved, so changes made to these two
    ''' fields are not stored.
    ''' </summary>
    Public fldSngReturnPartCost As Single
    Public fldSngReturnSalesTax As Single
    Public fldSngReturnFreight As Single
    Public fldSngPartsTaxRate As Single

    ''' <summary>
    ''' These labels are also the entries in colSortOrders. CreateSelectCommand and TypeCriteria
    ''' compare strSortOrder against these exact strings, so renaming a label changes which branch
    ''' runs.
    ''' </summary>
    Protected Const sortPONumber As String = "PO NUMBER"
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortLocationCode As String = "LOCATION CODE"
    Protected Const sortReturnHeaderID As String = "TRANSACTION #"

    ''' <summary>
    ''' Clears every field. GetCurrentRow uses different defaults (status OPEN, today's date) when
    ''' there is no valid row, so a new object and a cleared one do not hold the same values.
    ''' </summary>
    Public Sub New()
        fldIntReturnHeaderID = 0
        fldStrUserName = Space(0)
        fldDReturnDate = Nothing
        fldStrStatus = Space(0)
        fldStrPONumber = Space(0)
        fldIntVendorID = 0
        fldStrVendorCode = Space(0)
        fldIntLocationID = 0
        fldStrLocationCode = Space(0)
        fldStrContact = Space(0)
        fldSngReturnPartCost = 0
        fldSngReturnSalesTax = 0
        fldSngReturnFreight = 0
        fldSngPartsTaxRate = 0

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; O'Brien becomes
    ''' O''Brien.
    ''' </summary>
    Private Function SqlText(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function

    ''' <summary>
    ''' Declares the key and the writable columns in the same order the grid and commands use.
    ''' Item(0) in GetCurrentRow and the lookup properties therefore reads ReturnHeaderID. The table
    ''' name must match the MappingName set in SetDataGrid.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("ReturnHeaderID", Type.GetType("System.Int32"))
            .Add("Status", Type.GetType("System.String"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("ReturnDate", Type.GetType("System.DateTime"))
            .Add("PONumber", Type.GetType("System.String"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("Contact", Type.GetType("System.String"))
            .Add("ReturnFreight", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "ReturnHeaderTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' TOP with intMaxRecords caps the rows read. Because both joins are inner joins, a header
    ''' whose VendorID or LocationID has no match in its code table is not returned. The text ends
    ''' with a space and no WHERE, so callers append their own clauses.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = _
            "SELECT TOP " & intMaxRecords.ToString() & " ReturnHeaderTable.ReturnHeaderID, " & _
                "ReturnHeaderTable.SystemID, " & _
                "ReturnHeaderTable.Status, " & _
                "ReturnHeaderTable.UserName, " & _
                "ReturnHeaderTable.ReturnDate, " & _
                "ReturnHeaderTable.PONumber, " & _
                "ReturnHeaderTable.Contact, " & _
                "ReturnHeaderTable.VendorID, " & _
                "ReturnHeaderTable.LocationID, " & _
                "ReturnHeaderTable.ReturnPartCost, " & _
                "ReturnHeaderTable.ReturnSalesTax, " & _
                "ReturnHeaderTable.ReturnFreight, " & _
                "LocationCodeTable.LocationCode, " & _
                "VendorCodeTable.VendorCode, " & _
                "VendorCodeTable.PartsTaxRate " & _
            "FROM ReturnHeaderTable INNER JOIN LocationCodeTable ON ReturnHeaderTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                "VendorCodeTable ON ReturnHeaderTable.VendorID = VendorCodeTable.VendorID "
    End Function

    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_Status", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, 0, 0, "Status", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReturnHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "ReturnHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Contact", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, 0, 0, "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReturnFreight", SqlDbType.Money, 4, ParameterDirection.Input, False, 0, 0, "ReturnFreight", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReturnDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "ReturnDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PONumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, 0, 0, "PONumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "VendorID", DataRowVersion.Original, Nothing))
        End With
        cmdSQLDelete.CommandText = "DELETE FROM ReturnHeaderTable WHERE (ReturnHeaderID = @Original_ReturnHeaderID) AND (SystemID = @Original_SystemID) AND " & _
            "(ReturnFreight = @Original_ReturnFreight) AND (ReturnDate = @Original_ReturnDate OR @Original_ReturnDate IS NULL AND ReturnDate IS NULL) AND " & _
            "(PONumber = @Original_PONumber) AND (Contact = @Original_Contact) AND (UserName = @Original_UserName) AND (Status = @Original_Status) AND " & _
            "(LocationID = @Original_LocationID) AND (VendorID = @Original_VendorID)"
    End Sub

    Protected Overrides Sub CreateInsertCommand()
        'Insert Command
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status"))
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@ReturnDate", SqlDbType.DateTime, 8, "ReturnDate"))
            .Add(New SqlParameter("@PONumber", SqlDbType.NVarChar, 15, "PONumber"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlParameter("@Contact", SqlDbType.NVarChar, 20, "Contact"))
            .Add(New SqlParameter("@ReturnFreight", SqlDbType.Money, 4, "ReturnFreight"))
        End With

        cmdSQLInsert.CommandText = _
            "INSERT INTO ReturnHeaderTable(UserName, SystemID, Status, ReturnDate, PONumber, Contact, LocationID, " & _
                "VendorID, ReturnFreight ) " & _
                "VALUES (@UserName, @SystemID, @Status, @ReturnDate, @PONumber, @Contact, @LocationID, @VendorID, " & _
                "@ReturnFreight ); " & _
                GetBasicSelectCommand() & "  WHERE (ReturnHeaderID = @@IDENTITY)"
    End Sub

    ''' <summary>
    ''' Builds the WHERE and ORDER BY from strSortOrder, strTypeSearch and Criteria. Every branch
    ''' sets a WHERE clause, which is what allows the SystemID condition to be appended with a
    ''' leading AND.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        Dim strWhereClause As String
        Dim strOrderClause As String

        strWhereClause = Space(0)
        strOrderClause = Space(0)

        Select Case strSortOrder
            ' Each case also lists the ToUpper form of its label; the constants are already upper
            ' case, so both forms match the same text.
            Case sortPONumber, sortPONumber.ToUpper()
                'sort by number
                strOrderClause = " Order By ReturnHeaderTable.PONumber, ReturnHeaderTable.ReturnDate"

                'now create WHERE clause
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where ReturnHeaderTable.PONumber  >= '" & SqlText(Me.Criteria) & "' "
                    ' Wraps the criteria in % for a substring match, so criteria 12 finds PO
                    ' A1234.
                    Case "CONTAINS"
                        strWhereClause = " Where ReturnHeaderTable.PONumber Like '%" & SqlText(Me.Criteria) & "%' "
                    Case Else
                        ' A >= comparison gives a find-first search: the list starts at the first
                        ' PO number not less than the criteria in string order. For example,
                        ' criteria 500 starts at 500, or at 5001 if no 500 exists.
                        strWhereClause = " Where ReturnHeaderTable.PONumber  >= '" & SqlText(Me.Criteria) & "' "
                End Select

            Case sortVendorCode, sortVendorCode.ToUpper()
                'sort by vendor code
                strOrderClause = " Order By VendorCodeTable.VendorCode, ReturnHeaderTable.PONumber, ReturnHeaderTable.ReturnDate"

                'now create WHERE clause
                Select Case strTypeSearch
                    Case "EXACT"
                        ' An exact vendor match uses equality, unlike the PO branch.
                        strWhereClause = " Where VendorCodeTable.VendorCode  = '" & SqlText(Me.Criteria) & "' "
                    Case "CONTAINS"
                        strWhereClause = " Where VendorCodeTable.VendorCode Like '%" & SqlText(Me.Criteria) & "%' "
                    Case Else
                        strWhereClause = " Where VendorCodeTable.VendorCode  >= '" & SqlText(Me.Criteria) & "' "
                End Select

            Case sortLocationCode, sortLocationCode.ToUpper()
                'sort by location code
                strOrderClause = " Order By LocationCodeTable.LocationCode, ReturnHeaderTable.PONumber, ReturnHeaderTable.ReturnDate"
                ' This branch binds Criteria as a parameter instead of building a literal. The
                ' parameters are cleared first so that repeated builds do not add @Criteria twice.
                ' Appending an empty string turns a Nothing criteria into an empty string.
                cmdSQLSelect.Parameters.Clear()
                cmdSQLSelect.Parameters.AddWithValue("@Criteria", Me.Criteria & "")

                'now create WHERE clause
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where LocationCodeTable.LocationCode  = @Criteria "
                    Case "CONTAINS"
                        ' The % signs are joined on the server, so the bound value itself needs no
                        ' wildcards.
                        strWhereClause = " Where LocationCodeTable.LocationCode Like '%' + @Criteria + '%' "
                    Case Else
                        strWhereClause = " Where LocationCodeTable.LocationCode  >= @Criteria "
                End Select

            ' Any sort without a case of its own lands here and lists by transaction number.
            Case Else
                'sort by ID
                strWhereClause = " Where ReturnHeaderTable.ReturnHeaderID  >= " & Str(Val(Me.Criteria)) & " "
                ' Ordering by the numeric key matches the >= start point, so the list begins at
                ' the first transaction number not less than Val of the criteria.
                strOrderClause = " Order By ReturnHeaderTable.ReturnHeaderID"

        End Select

        'add SystemID and Filter to WHERE CLAUSE
        strWhereClause = strWhereClause & " AND (ReturnHeaderTable.SystemID = " & SystemID & ") "
        ' Filter holds one of the labels set in InitializeClass. NO FILTER skips the status
        ' condition, while OPEN or CLOSED is compared to Status as a literal.
        If Me.Filter <> "NO FILTER" Then
            strWhereClause = strWhereClause & " AND (ReturnHeaderTable.Status = '" & Me.Filter & "') "
        End If

        'now create SELECT command
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhereClause & strOrderClause & ";"
    End Sub

    ''' <summary>
    ''' Sets every writable column from the Current version and guards with each column's Original
    ''' value, as the delete does, so a concurrent change makes the update affect no row. The
    ''' trailing select re-reads the row, which refreshes the joined codes after a VendorID or
    ''' LocationID change.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()

        'here's the Update Command
        With cmdSQLUpdate.Parameters

            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@ReturnDate", SqlDbType.DateTime, 8, "ReturnDate"))
            .Add(New SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status"))
            .Add(New SqlParameter("@PONumber", SqlDbType.NVarChar, 15, "PONumber"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlParameter("@Contact", SqlDbType.NVarChar, 20, "Contact"))
            .Add(New SqlParameter("@ReturnFreight", SqlDbType.Money, 4, "ReturnFreight"))
            .Add(New SqlParameter("@Original_ReturnHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "ReturnHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReturnFreight", SqlDbType.Money, 4, ParameterDirection.Input, False, 0, 0, "ReturnFreight", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Contact", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, 0, 0, "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReturnDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "ReturnDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PONumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, 0, 0, "PONumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, 0, 0, "Status", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "VendorID", DataRowVersion.Original, Nothing))
            ' This parameter takes the current version and feeds only the trailing select; the SET
            ' list never changes the key.
            .Add(New SqlParameter("@ReturnHeaderID", SqlDbType.Int, 4, "ReturnHeaderID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE ReturnHeaderTable SET UserName = @UserName, SystemID = @SystemID, ReturnDate = @ReturnDate, " & _
            "PONumber = @PONumber, Status = @Status,  Contact = @Contact, LocationID = @LocationID, VendorID = @VendorID, " & _
            "ReturnFreight = @ReturnFreight WHERE (ReturnHeaderID = @Original_ReturnHeaderID) AND (SystemID = @Original_SystemID) AND " & _
            "(ReturnFreight = @Original_ReturnFreight) AND (ReturnDate = @Original_ReturnDate OR @Original_ReturnDate IS NULL AND ReturnDate IS NULL) AND " & _
            "(PONumber = @Original_PONumber) AND (Contact = @Original_Contact) AND (LocationID = @Original_LocationID) AND " & _
            "(Status = @Original_Status) AND (UserName = @Original_UserName) AND (VendorID = @Original_VendorID); " & _
            GetBasicSelectCommand() & " WHERE (ReturnHeaderID = @ReturnHeaderID)"
    End Sub

    ''' <summary>
    ''' Finds the next transaction number above Criteria within this SystemID. Val reads the leading
    ''' number of the criteria and Str turns it back into text, so a non-numeric criteria becomes 0;
    ''' for example, 'abc' gives &gt; 0 and lands on the lowest ID.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        cmdSQLSelect.CommandText = "Select Top 1 ReturnHeaderID From ReturnHeaderTable " & _
            " WHERE  ReturnHeaderTable.SystemID = " & SystemID & " AND " & _
            "ReturnHeaderID  > " & Str(Val(Criteria)) & " Order By ReturnHeaderID;"
    End Sub

    ''' <summary>
    ''' Reverse of CreateLookForward: it takes strictly lower IDs in descending order, so Top 1 is
    ''' the nearest earlier transaction. At the lowest ID no row comes back.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        cmdSQLSelect.CommandText = "Select Top 1 ReturnHeaderID From ReturnHeaderTable " & _
            " WHERE  ReturnHeaderTable.SystemID = " & SystemID & " AND  " & _
            " ReturnHeaderID  < " & Str(Val(Criteria)) & " Order By ReturnHeaderID DESC;"
    End Sub

    ''' <summary>
    ''' The &gt;= comparison includes the criteria itself, so an exact ID returns that row;
    ''' otherwise it returns the next higher one.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        cmdSQLSelect.CommandText = "Select Top 1 ReturnHeaderID From ReturnHeaderTable " & _
            " WHERE   ReturnHeaderTable.SystemID = " & SystemID & " AND " & _
            " ReturnHeaderID  >= " & Str(Val(Criteria)) & " Order By ReturnHeaderID;"
    End Sub

    ''' <summary>
    ''' Uses LookupID, which reads the current row, rather than Criteria. With no current row or a
    ''' null key, LookupID is 0 and the query looks for ID 0.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 ReturnHeaderID From ReturnHeaderTable " & _
            " Where  ReturnHeaderTable.SystemID = " & SystemID & " AND" & _
            " ReturnHeaderID  = " & LookupID.ToString() & " Order By ReturnHeaderID;"
    End Sub

    ''' <summary>
    ''' A missing, detached or key-less row loads defaults for a new return: status OPEN and today's
    ''' date. While PerformingLookup is set, only the ID is copied and the other fields keep their
    ''' earlier values.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnRowError As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnRowError = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnRowError = True
        ElseIf IsDBNull(drCurrentRow.Item(0)) Then
            blnRowError = True
        End If

        'stuff current row into fields
        If blnRowError Then
            fldIntReturnHeaderID = 0
            fldStrUserName = Space(0)
            fldStrStatus = "OPEN"
            fldDReturnDate = Today()
            fldStrPONumber = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldStrContact = Space(0)
            fldSngReturnPartCost = 0
            fldSngReturnSalesTax = 0
            fldSngReturnFreight = 0
            fldSngPartsTaxRate = 0
        Else
            With drCurrentRow
                fldIntReturnHeaderID = .Item("ReturnHeaderID")
                If Not PerformingLookup Then
                    fldStrPONumber = .Item("PONumber")
                    fldStrStatus = .Item("Status")
                    fldStrUserName = .Item("UserName")
                    ' A null ReturnDate shows as today; the update and delete commands still match
                    ' the stored NULL through their IS NULL test.
                    If Not IsDBNull(.Item("ReturnDate")) Then
                        fldDReturnDate = .Item("ReturnDate")
                    Else
                        fldDReturnDate = Today()
                    End If
                    fldIntVendorID = .Item("VendorID")
                    fldStrVendorCode = .Item("VendorCode")
                    fldIntLocationID = .Item("LocationID")
                    fldStrLocationCode = .Item("LocationCode")
                    fldStrContact = .Item("Contact")
                    ' These four values come from the joined select. CDec converts whatever
                    ' numeric type the reader returns before the value is stored in a Single
                    ' field.
                    fldSngReturnPartCost = CDec(.Item("ReturnPartCost"))
                    fldSngReturnSalesTax = CDec(.Item("ReturnSalesTax"))
                    fldSngReturnFreight = CDec(.Item("ReturnFreight"))
                    fldSngPartsTaxRate = CDec(.Item("PartsTaxRate"))
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Writes only the columns that the insert and update commands send. SystemID is always set to
    ''' the current system, so a saved row stays in the system being viewed.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        With drCurrentRow
            .Item("SystemID") = SystemID
            .Item("Status") = fldStrStatus
            .Item("UserName") = fldStrUserName
            .Item("ReturnDate") = fldDReturnDate
            .Item("PONumber") = fldStrPONumber
            .Item("VendorID") = fldIntVendorID
            .Item("LocationID") = fldIntLocationID
            .Item("Contact") = fldStrContact
            ' Rounds to four decimal places to match the scale of the money column; 12.34567
            ' becomes 12.3457.
            .Item("ReturnFreight") = Round(fldSngReturnFreight, 4)
        End With
    End Sub
    ''' <summary>
    ''' Does nothing for return headers; the value passed in is ignored.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    ''' <summary>
    ''' Names the key column; SetDataGrid reads it into strCurrentField.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ReturnHeaderID"
        End Get
    End Property

    ''' <summary>
    ''' Sets the filter, sort and search choices and their defaults before InitializeDataTable. FIND
    ''' FIRST has no case of its own in CreateSelectCommand, so it takes each branch's &gt;=
    ''' default.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "ReturnHeaderTable"

        'set up Filters
        With colFilters
            .Add("OPEN")
            .Add("CLOSED")
            .Add("NO FILTER")
        End With
        Filter = "NO FILTER"

        'set up sort array
        With colSortOrders
            ' The first entry is also the default set below, which TypeCriteria treats as numeric.
            .Add(sortReturnHeaderID)
            .Add(sortPONumber)
            .Add(sortVendorCode)
            .Add(sortLocationCode)
        End With
        SortOrder = sortReturnHeaderID

        'set up search array
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        'now initialize datatable
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Adds column styles to the grid's existing first table style, then adds that style back with
    ''' MappingName ReturnHeaderTable so it binds to dtMaster by name. The grid must already have at
    ''' least one table style.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        'This signature is for the OLD datagrid

        'to set up new datagrid structure
        Dim strCurrentField As String
        Dim myTableStyle As DataGridTableStyle

        strCurrentField = FieldName

        myTableStyle = New System.Windows.Forms.DataGridTableStyle
        myTableStyle = dg.TableStyles(0)

        Dim Col1 As New System.Windows.Forms.DataGridTextBoxColumn
        With Col1
            ' d0 shows the ID as a whole number with no thousands separators.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ReturnHeaderID"
            .HeaderText = "Tran #"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        myTableStyle.GridColumnStyles.Add(Col1)

        Dim col2 As New System.Windows.Forms.DataGridTextBoxColumn
        With col2
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        myTableStyle.GridColumnStyles.Add(col2)

        Dim col3 As New System.Windows.Forms.DataGridTextBoxColumn
        With col3
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ReturnDate"
            .HeaderText = "Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        myTableStyle.GridColumnStyles.Add(col3)

        Dim col4 As New System.Windows.Forms.DataGridTextBoxColumn
        With col4
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Status"
            .HeaderText = "Status"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 130
        End With
        myTableStyle.GridColumnStyles.Add(col4)

        Dim col5 As New System.Windows.Forms.DataGridTextBoxColumn
        With col5
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            ' VendorCode and LocationCode are not among the columns CreateTable declares; they
            ' come from the joined select text.
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        myTableStyle.GridColumnStyles.Add(col5)

        Dim col6 As New System.Windows.Forms.DataGridTextBoxColumn
        With col6
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        myTableStyle.GridColumnStyles.Add(col6)

        Dim col7 As New System.Windows.Forms.DataGridTextBoxColumn
        With col7
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 110
        End With
        myTableStyle.GridColumnStyles.Add(col7)

        myTableStyle.MappingName = "ReturnHeaderTable"
        dg.TableStyles.Add(myTableStyle)
    End Sub

    ''' <summary>
    ''' Deletes the detail lines of one header on the same connection and Transaction, so the detail
    ''' delete commits or rolls back with the rest of that transaction. Because intID is an Integer,
    ''' it enters the SQL text as a plain number.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)

        'do NOT assume that parent was deleted - just delete child is easier to code and understand
        Dim cmdSQLDeleteDetail As New SqlCommand
        With cmdSQLDeleteDetail
            .Connection = cnLocal
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
            .CommandText = "Delete From ReturnDetailTable Where ReturnHeaderID = " & intID.ToString() & ";"
        End With
        cmdSQLDeleteDetail.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Only the transaction-number sort treats the criteria as a number, which matches the Val and
    ''' Str handling in that branch and in the Look queries. The PO, vendor and location sorts
    ''' compare text.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortReturnHeaderID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns the current row's key, or 0 when there is no row or the key is null; CreateLookID
    ''' builds its query from this value.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(Me.drCurrentRow.Item(0)) Then
                    Return Me.drCurrentRow.Item("ReturnHeaderID")
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' AndAlso keeps Item(0) from being read when there is no row. The integer key is returned as
    ''' text, and an empty string stands for no row.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(Me.drCurrentRow.Item(0)) Then
                Return Me.drCurrentRow.Item("ReturnHeaderID")
            Else
                Return Space(0)
            End If
        End Get
    End Property

End Class
