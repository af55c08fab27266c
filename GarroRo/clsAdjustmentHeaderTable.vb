' Maps rows of AdjustmentHeaderTable, joined to LocationCodeTable for the location code, to and
' from public fields, and builds every SQL command the inherited table class runs against that
' table. InitializeClass first fills the filter, sort-order and search-type collections and their
' defaults, then calls InitializeDataTable. The chosen sort order, search type, Criteria and
' Filter then drive CreateSelectCommand and the Look commands. GetCurrentRow copies drCurrentRow
' into the fld fields and SaveCurrentRow writes them back. Every read query is limited to the
' current SystemID. Insert and update each re-run the basic select, so the saved row comes back
' with its joined LocationCode.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsAdjustmentHeaderTable
    Inherits clsTableStandard
    ''' <summary>
    ''' These strings are added to colSortOrders and compared against strSortOrder and SortOrder. A
    ''' changed value must stay the same across all of those uses.
    ''' </summary>
    Protected Const sortAdjustmentDate As String = "ADJUSTMENT DATE"
    Protected Const sortLocationCode As String = "LOCATION CODE"
    Protected Const sortAdjustmentID As String = "TRANSACTION #"

    ' Fields
    Public fldIntAdjustmentHeaderID As Integer = 0
    ''' <summary>
    ''' Space(0) is an empty string, so text fields start empty rather than Nothing.
    ''' </summary>
    Public fldStrUserName As String = Space(0)
    ''' <summary>
    ''' CDate(Nothing) gives the default Date value. GetCurrentRow replaces it with Today for new
    ''' rows.
    ''' </summary>
    Public fldDAdjustmentDate As Date = CDate(Nothing)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldStrStatus As String = Space(0)

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. a'b becomes
    ''' a''b.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Val keeps only the leading numeric part, so "12abc" gives 12 and "abc" gives 0. Str puts a
    ''' leading space before positive numbers, which Trim removes, so the result is always a bare
    ''' number.
    ''' </summary>
    Private Function SqlNumber(ByVal Value As String) As String
        Return Trim(Str(Val(Value)))
    End Function

#Region "Abstract Methods"

    ''' <summary>
    ''' Column names must match the source columns named in the SqlParameters and the names read in
    ''' GetCurrentRow. AdjustmentHeaderID sits at index 0, which GetCurrentRow and LookupID test for
    ''' DBNull.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("AdjustmentHeaderID", System.Type.GetType("System.Int32"))
            .Add("Status", System.Type.GetType("System.String"))
            .Add("UserName", System.Type.GetType("System.String"))
            .Add("AdjustmentDate", System.Type.GetType("System.DateTime"))
            .Add("LocationID", System.Type.GetType("System.Int32"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With

        ' The table name must equal the MappingName that SetDataGrid gives the grid style, or the
        ' style is not applied.
        dtMaster.TableName = "AdjustmentHeaderTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' TOP caps the rows at intMaxRecords. The inner join drops any header whose LocationID has no
    ''' match in LocationCodeTable. The trailing space lets callers append a WHERE clause directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString & " AdjustmentHeaderTable.AdjustmentHeaderID, " _
            & "AdjustmentHeaderTable.SystemID, AdjustmentHeaderTable.Status, AdjustmentHeaderTable.UserName, " _
            & "AdjustmentHeaderTable.AdjustmentDate, AdjustmentHeaderTable.LocationID, LocationCodeTable.LocationCode " _
            & "FROM AdjustmentHeaderTable INNER JOIN LocationCodeTable ON " _
            & "AdjustmentHeaderTable.LocationID = LocationCodeTable.LocationID "
    End Function

    ''' <summary>
    ''' Every parameter reads the Original row version, so the delete only hits the row if no column
    ''' has changed since it was loaded; otherwise no rows are affected.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_AdjustmentHeaderID", _
                SqlDbType.Int, 4, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "AdjustmentHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", _
                SqlDbType.Int, 4, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AdjustmentDate", _
                SqlDbType.DateTime, 8, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "AdjustmentDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LocationID", _
                SqlDbType.Int, 4, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", _
                SqlDbType.NVarChar, 30, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", _
                SqlDbType.NVarChar, 10, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "Status", DataRowVersion.Original, Nothing))
        End With

        ' Only AdjustmentDate has a both-null branch. A null Status or UserName makes its equality
        ' test fail, so such a row is not matched.
        cmdSQLDelete.CommandText = _
            "DELETE FROM AdjustmentHeaderTable " _
            & "WHERE (AdjustmentHeaderID = @Original_AdjustmentHeaderID) " _
            & "AND (SystemID = @Original_SystemID) " _
            & "AND (AdjustmentDate = @Original_AdjustmentDate " _
                & "OR @Original_AdjustmentDate IS NULL AND AdjustmentDate IS NULL) " _
            & "AND (LocationID = @Original_LocationID) " _
            & "AND (Status = @Original_Status) AND (UserName = @Original_UserName)"
    End Sub

    ''' <summary>
    ''' These parameters take the current row version, the default when no version is given.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status"))
            .Add(New SqlParameter("@AdjustmentDate", SqlDbType.DateTime, 4, "AdjustmentDate"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
        End With

        ' When ExecuteNonQuery() is called on the Insert, AutoNumber field is not set. This is why 
        ' the @@IDENTITY Select command is needed.
        cmdSQLInsert.CommandText = "INSERT INTO AdjustmentHeaderTable" _
            & "(SystemID, Status, UserName, AdjustmentDate, LocationID) " _
            & "VALUES (@SystemID, @Status, @UserName, @AdjustmentDate, @LocationID); " _
            & GetBasicSelectCommand() & "  WHERE (AdjustmentHeaderID = @@IDENTITY)"
    End Sub

    ''' <summary>
    ''' Example: sort "LOCATION CODE", search "CONTAINS", Criteria A1, SystemID 3, Filter OPEN gives
    ''' " Where LocationCodeTable.LocationCode Like '%A1%'  AND AdjustmentHeaderTable.SystemID = 3
    ''' AND (AdjustmentHeaderTable.Status = 'OPEN') ", ordered by location code, then date.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhereClause As String = Space(0)
        Dim strOrderClause As String = Space(0)

        Select Case strSortOrder
            Case sortAdjustmentDate
                strOrderClause = "AdjustmentHeaderTable.AdjustmentDate, LocationCodeTable.LocationCode"
                Select Case strTypeSearch
                    ' EXACT and FIND FIRST both use >=, so a date search returns headers on or
                    ' after Criteria. The quoted text is left to SQL Server to convert to a date.
                    Case "EXACT"
                        strWhereClause = " Where AdjustmentHeaderTable.AdjustmentDate  >= '" & SqlText(Criteria) & "' "
                    Case "CONTAINS"
                        ' LIKE on a datetime column matches against the server's text form of the
                        ' date, not the Criteria format.
                        strWhereClause = " Where AdjustmentHeaderTable.AdjustmentDate Like '%" & SqlText(Criteria) & "%' "
                    Case Else 'FIND FIRST
                        strWhereClause = " Where AdjustmentHeaderTable.AdjustmentDate  >= '" & SqlText(Criteria) & "' "
                End Select
            Case sortLocationCode
                strOrderClause = "LocationCodeTable.LocationCode, AdjustmentHeaderTable.AdjustmentDate"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where LocationCodeTable.LocationCode  = '" & SqlText(Criteria) & "' "
                    Case "CONTAINS"
                        strWhereClause = " Where LocationCodeTable.LocationCode Like '%" & SqlText(Criteria) & "%' "
                    Case Else 'FIND FIRST
                        strWhereClause = " Where LocationCodeTable.LocationCode  >= '" & SqlText(Criteria) & "' "
                End Select
            ' Any sort order not matched above lands here. Criteria passes through SqlNumber, so
            ' non-numeric text becomes 0 and every ID from 0 up qualifies.
            Case Else 'sortAdjustmentID
                strWhereClause = " Where AdjustmentHeaderTable.AdjustmentHeaderID  >= " & SqlNumber(Criteria) & " "
                strOrderClause = "AdjustmentHeaderTable.AdjustmentHeaderID"
        End Select

        ' Each branch above starts the clause with Where, so this AND always follows a condition.
        strWhereClause = strWhereClause & " AND AdjustmentHeaderTable.SystemID = " & SystemID & " "

        ' "NO FILTER" is the sentinel set in InitializeClass. Any other value must equal Status
        ' exactly.
        If Filter <> "NO FILTER" Then
            strWhereClause &= " AND (AdjustmentHeaderTable.Status = '" & SqlText(Filter) & "') "
        End If

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhereClause _
            & " Order By " & strOrderClause & ";"

    End Sub

    ''' <summary>
    ''' SET uses the current values and WHERE uses the originals, the same concurrency check as the
    ''' delete. The trailing select re-reads the saved row so the DataRow picks up LocationCode for
    ''' a changed LocationID.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status"))
            .Add(New SqlParameter("@AdjustmentDate", SqlDbType.DateTime, 4, "AdjustmentDate"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlParameter("@Original_SystemID", _
                SqlDbType.Int, 4, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AdjustmentHeaderID", _
                SqlDbType.Int, 4, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "AdjustmentHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AdjustmentDate", _
                SqlDbType.DateTime, 4, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "AdjustmentDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LocationID", _
                SqlDbType.Int, 4, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", _
                SqlDbType.NVarChar, 30, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", _
                SqlDbType.NVarChar, 10, ParameterDirection.Input, _
                False, CType(0, Byte), CType(0, Byte), _
                "Status", DataRowVersion.Original, Nothing))
            ' Used only by the trailing SELECT, so the key column itself is never written by SET.
            .Add(New SqlParameter("@AdjustmentHeaderID", SqlDbType.Int, 4, "AdjustmentHeaderID"))
        End With

        cmdSQLUpdate.CommandText = "UPDATE AdjustmentHeaderTable" _
            & " SET" _
            & " SystemID = @SystemID, " _
            & " Status = @Status, " _
            & " UserName = @UserName, " _
            & " AdjustmentDate = @AdjustmentDate, " _
            & " LocationID = @LocationID" _
            & "  WHERE " _
            & " (AdjustmentHeaderID = @Original_AdjustmentHeaderID)" _
            & " AND " _
            & " (SystemID = @Original_SystemID)" _
            & " AND " _
            & " (AdjustmentDate = @Original_AdjustmentDate" _
            & " OR @Original_AdjustmentDate IS NULL AND AdjustmentDate IS NULL)" _
            & " AND " _
            & " (LocationID = @Original_LocationID)" _
            & " AND " _
            & " (Status = @Original_Status)" _
            & " AND (UserName = @Original_UserName); " _
            & GetBasicSelectCommand() & "  WHERE (AdjustmentHeaderID = @AdjustmentHeaderID)"
    End Sub

    ''' <summary>
    ''' Finds the next higher ID in this SystemID, e.g. Criteria 15 returns the first ID above 15.
    ''' strWhere is empty and adds nothing to the text.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        Dim strWhere As String = Space(0)
        cmdSQLSelect.CommandText = "Select Top 1 AdjustmentHeaderID From AdjustmentHeaderTable " _
            & strWhere & " WHERE AdjustmentHeaderID  > " & SqlNumber(Criteria) _
            & " AND (AdjustmentHeaderTable.SystemID = " & SystemID & ")" _
            & "  Order By AdjustmentHeaderID;"
    End Sub

    Protected Overrides Sub CreateLookBackward()
        Dim strWhere As String = Space(0)
        ' Empty, non-numeric or "0" Criteria becomes 999999999, so the search starts from the top
        ' and returns the highest ID below it. Criteria itself is overwritten.
        If Not IsNumeric(Criteria) Or Criteria = "0" Then Criteria = "999999999"

        cmdSQLSelect.CommandText = "Select Top 1 AdjustmentHeaderID From AdjustmentHeaderTable " _
            & strWhere & " WHERE AdjustmentHeaderID  < " & SqlNumber(Criteria) _
            & " AND (AdjustmentHeaderTable.SystemID = " & SystemID & ")" _
            & "  Order By AdjustmentHeaderID DESC;"
    End Sub

    ''' <summary>
    ''' Uses &gt;=, so it returns the ID equal to Criteria if one exists, otherwise the next higher
    ''' one.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        Dim strWhere As String = Space(0)
        cmdSQLSelect.CommandText = "Select Top 1 AdjustmentHeaderID From AdjustmentHeaderTable " _
            & strWhere & " WHERE AdjustmentHeaderID  >= " & SqlNumber(Criteria) _
            & " AND (AdjustmentHeaderTable.SystemID = " & SystemID & ")" _
            & "  Order By AdjustmentHeaderID;"
    End Sub

    ''' <summary>
    ''' LookupID comes from drCurrentRow, so this re-finds the current record. With no row or a null
    ''' ID it searches for ID 0.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        Dim strWhere As String = Space(0)
        cmdSQLSelect.CommandText = "Select Top 1 AdjustmentHeaderID From AdjustmentHeaderTable " _
            & strWhere & " WHERE AdjustmentHeaderID  = " & LookupID.ToString _
            & " AND (AdjustmentHeaderTable.SystemID = " & SystemID & ")" _
            & "  Order By AdjustmentHeaderID;"
    End Sub

    ''' <summary>
    ''' A row counts as new when there is none, when it is detached, or when its ID column (index 0)
    ''' is DBNull. New rows get status OPEN, LocationID 1 and today's date.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnNew As Boolean = False

        ' 08.25.09 modification
        If IsNothing(drCurrentRow) Then
            blnNew = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNew = True
        ElseIf IsDBNull(drCurrentRow(0)) Then
            blnNew = True
        End If

        If Not blnNew Then
            fldIntAdjustmentHeaderID = drCurrentRow.Item("AdjustmentHeaderID")
            ' During a lookup only the ID is copied, leaving the other fields as they were.
            If Not PerformingLookup Then
                ' Status, UserName, LocationID and LocationCode are read without a DBNull check.
                ' Only AdjustmentDate is tested.
                fldStrStatus = drCurrentRow.Item("Status")
                fldStrUserName = drCurrentRow.Item("UserName")
                If Not IsDBNull(drCurrentRow.Item("AdjustmentDate")) Then
                    fldDAdjustmentDate = drCurrentRow.Item("AdjustmentDate")
                Else
                    fldDAdjustmentDate = Today
                End If
                fldIntLocationID = drCurrentRow.Item("LocationID")
                fldStrLocationCode = drCurrentRow.Item("LocationCode")
            End If

        Else 'New Row
            fldIntAdjustmentHeaderID = 0
            fldStrStatus = "OPEN"
            fldStrUserName = Space(0)
            fldDAdjustmentDate = Today
            fldIntLocationID = 1
            fldStrLocationCode = Space(0)
        End If
    End Sub

    ''' <summary>
    ''' The ID is not written because the server assigns it on insert. SystemID comes from the
    ''' class, not a field. LocationCode is not written because it comes from the join and is
    ''' refreshed by the select that follows an insert or update.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("Status") = fldStrStatus
        drCurrentRow("UserName") = fldStrUserName
        drCurrentRow("AdjustmentDate") = fldDAdjustmentDate
        drCurrentRow("LocationID") = fldIntLocationID
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Not Applicable
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Not Applicable
        End Get
    End Property

    ''' <summary>
    ''' Collections and defaults are set before InitializeDataTable runs.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "AdjustmentHeaderTable"

        ' Initialize collection of Filters
        With colFilters
            .Add("OPEN")
            .Add("CLOSED")
            .Add("NO FILTER")
        End With
        ' Matches the sentinel in CreateSelectCommand, so no status condition is added at first.
        Filter = "NO FILTER"

        ' Initialize collection of Sort Orders
        With colSortOrders
            .Add(sortAdjustmentID)
            .Add(sortLocationCode)
            .Add(sortAdjustmentDate)
        End With
        ' The default sort order makes TypeCriteria numeric and CreateSelectCommand search by ID.
        SortOrder = sortAdjustmentID

        ' Initialize collection of Search Types
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Takes the grid's first table style, adds five read-only columns and re-maps it to
    ''' AdjustmentHeaderTable. The grid must already hold at least one table style.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim dgTableStyle As New DataGridTableStyle
        Dim strFieldName As String = FieldName

        dgTableStyle = dg.TableStyles.Item(0)

        Dim colAdjustmentHeaderID As New DataGridTextBoxColumn
        With colAdjustmentHeaderID
            ' "d0" shows the ID as a whole number with no decimals.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "AdjustmentHeaderID"
            .HeaderText = "Tran. No."
            ' Disabling the TextBox as well as setting ReadOnly keeps the cell from being edited.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(colAdjustmentHeaderID)

        Dim colAdjustmentDate As New DataGridTextBoxColumn
        With colAdjustmentDate
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "AdjustmentDate"
            .HeaderText = "Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 130
        End With
        dgTableStyle.GridColumnStyles.Add(colAdjustmentDate)

        Dim colStatus As New DataGridTextBoxColumn
        With colStatus
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Status"
            .HeaderText = "Status"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 130
        End With
        dgTableStyle.GridColumnStyles.Add(colStatus)

        Dim colLocation As New DataGridTextBoxColumn
        colLocation.Format() = ""
        colLocation.FormatInfo = Nothing
        colLocation.Alignment = HorizontalAlignment.Right
        ' LocationCode comes from the joined select, not from the columns added in CreateTable.
        colLocation.MappingName = "LocationCode"
        colLocation.HeaderText = "Location Code"
        colLocation.TextBox.Enabled() = False
        colLocation.ReadOnly() = True
        colLocation.Width = 110
        dgTableStyle.GridColumnStyles.Add(colLocation)

        Dim colUser As New DataGridTextBoxColumn
        colUser.Format() = ""
        colUser.FormatInfo = Nothing
        colUser.Alignment = HorizontalAlignment.Right
        colUser.MappingName = "UserName"
        colUser.HeaderText = "User Name"
        colUser.ReadOnly() = True
        colUser.TextBox.Enabled() = False
        colUser.Width = 110
        dgTableStyle.GridColumnStyles.Add(colUser)

        dgTableStyle.MappingName = "AdjustmentHeaderTable"

        dg.TableStyles.Add(dgTableStyle)

    End Sub

    ''' <summary>
    ''' Deletes every detail row carrying this header ID on cnLocal within Transaction, so the
    ''' deletion commits or rolls back with the caller's work. intID is an Integer, so the
    ''' concatenated text is always a plain number.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)

        Dim cmdSQLDeleteDetail As New SqlCommand
        With cmdSQLDeleteDetail
            .Connection = cnLocal
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
            .CommandText = "Delete From AdjustmentDetailTable Where AdjustmentHeaderID = " _
                & intID.ToString & ";"
        End With

        ' Do not utilize Try Catch block here. The caller reports an error
        ' if this procedure generates one.
        cmdSQLDeleteDetail.ExecuteNonQuery()

    End Sub

#End Region

    ' Properties
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Tells the caller what kind of Criteria the current sort expects, matching the
            ' branches of CreateSelectCommand: date, text, or numeric for any other value.
            Select Case SortOrder
                Case sortAdjustmentDate
                    Return eTypeCriteria.DateCriteria
                Case sortLocationCode
                    Return eTypeCriteria.StringCriteria
                Case Else 'sortAdjustmentID
                    Return eTypeCriteria.NumericCriteria
            End Select
        End Get
    End Property

    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            ' Returns 0 both when there is no current row and when its ID is still null, as for a
            ' new unsaved row.
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow(0)) Then
                    Return drCurrentRow.Item("AdjustmentHeaderID")
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property LookupCode() As String
        Get
            ' AndAlso keeps drCurrentRow(0) from being read when the row is Nothing. The integer
            ' ID is converted to its string form, and an empty string is returned otherwise.
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow(0)) Then
                Return drCurrentRow.Item("AdjustmentHeaderID")
            Else
                Return Space(0)
            End If
        End Get
    End Property

End Class
