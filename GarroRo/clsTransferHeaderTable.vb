' Maps transfer header records between the SQL Server table TransferHeaderTable and a local
' DataTable shown in a data grid, by filling in the overridable hooks of clsTableStandard.
' InitializeClass registers the filters, sort orders and search types, then builds the data table.
' The Create methods turn the base's current sort order, search type, Criteria, Filter and
' SystemID into SQL for selecting, stepping through IDs, inserting, updating and deleting.
' GetCurrentRow copies the current DataRow into the public fld fields for the screen, and
' SaveCurrentRow writes them back before the insert or update commands send the row to the
' database. The insert and update batches end by re-reading the row through the joined query in
' GetBasicSelectCommand, so the DataRow also receives the generated ID and both location codes.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsTransferHeaderTable
    Inherits clsTableStandard

    Private cmdInsPost As New SqlCommand

    ' Sort constants
    Protected Const sortTransferDate As String = "TRANSFER DATE"
    ''' <summary>
    ''' These strings are both the labels added to colSortOrders in InitializeClass and the keys
    ''' matched in CreateSelectCommand and TypeCriteria, so a change must be made in all three
    ''' places at once.
    ''' </summary>
    Protected Const sortFromLocationCode As String = "FROM LOCATION"
    Protected Const sortTransferID As String = "TRANSACTION #"

    ' Filter constants 
    Protected Const filterNoFilter As String = "NO FILTER"

    ' Fields
    Public fldIntTransferHeaderID As Int32 = 0
    ''' <summary>
    ''' Screen-side copies of the current row, filled by GetCurrentRow and written back by
    ''' SaveCurrentRow; the two location codes come only from the joined SELECT and are never
    ''' written back.
    ''' </summary>
    Public fldStrUserName As String = Space(0)
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue, not a null; GetCurrentRow replaces it with
    ''' a real date or Today.
    ''' </summary>
    Public fldDTransferDate As Date = Nothing
    Public fldIntFromLocationID As Int32 = 0
    Public fldStrFromLocationCode As String = Space(0)
    Public fldIntToLocationID As Int32 = 0
    Public fldStrToLocationCode As String = Space(0)
    Public fldStrStatus As String = Space(0)

    ' Override the empty CreateTable procedure
    Protected Overrides Sub CreateTable()
        ' Create the columns and rows for the data table

        ' Add Columns
        With dtMaster.Columns
            ' GetCurrentRow, LookupID and LookupCode test Item(0) for DBNull, which relies on
            ' TransferHeaderID staying the first column declared here.
            .Add("TransferHeaderID", Type.GetType("System.Int32"))
            .Add("Status", Type.GetType("System.String"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("TransferDate", Type.GetType("System.DateTime"))
            .Add("FromLocationID", Type.GetType("System.Int32"))
            .Add("ToLocationID", Type.GetType("System.Int32"))
            ' FromLocationCode and ToLocationCode are not declared here; they arrive as extra
            ' columns when the joined SELECT fills this table.
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        ' Name the Table
        dtMaster.TableName = "TransferHeaderTable"

        ' Add data tables to the dataset
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ' Override the empty GetBasicSelectCommand procedure
    Protected Overrides Function GetBasicSelectCommand() As String
        ' Return the command
        Return "SELECT TOP " & intMaxRecords.ToString & _
               " TransferHeaderTable.SystemID, " & _
               "TransferHeaderTable.TransferHeaderID, " & _
               "TransferHeaderTable.Status,  " & _
               "TransferHeaderTable.UserName,  " & _
               "TransferHeaderTable.TransferDate,  " & _
               "TransferHeaderTable.FromLocationID,  " & _
               "FromLocationCodeTable.LocationCode AS FromLocationCode, " & _
               "TransferHeaderTable.ToLocationID,  " & _
               "ToLocationCodeTable.LocationCode AS ToLocationCode " & _
                "FROM TransferHeaderTable INNER JOIN  " & _
                "LocationCodeTable AS FromLocationCodeTable ON  " & _
                "TransferHeaderTable.FromLocationID = FromLocationCodeTable.LocationID INNER JOIN " & _
                "LocationCodeTable AS ToLocationCodeTable ON  " & _
                "TransferHeaderTable.ToLocationID = ToLocationCodeTable.LocationID "
    End Function


    ''' <summary>
    ''' Optimistic concurrency delete: the row is removed only if every column still holds the value
    ''' it had when it was read, so a row changed by someone else in the meantime is left alone.
    ''' TransferDate is the only column whose NULL original value still matches a NULL in the table.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' DataRowVersion.Original makes each parameter read the value as loaded, not the value
            ' after any edits in the DataRow.
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TransferHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TransferHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TransferDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "TransferDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FromLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "FromLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ToLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "ToLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, "Status", DataRowVersion.Original, Nothing))
        End With
        cmdSQLDelete.CommandText = "DELETE FROM TransferHeaderTable WHERE (SystemID = @Original_SystemID) AND (TransferHeaderID = @Original_TransferHeaderID) AND (TransferDate = @Original_TransferDate OR @Original_TransferDate IS NULL AND TransferDate IS NULL) AND (FromLocationID = @Original_FromLocationID) AND (ToLocationID = @Original_ToLocationID) AND (Status = @Original_Status) AND (UserName = @Original_UserName)"
    End Sub

    ' Override the empty CreateInsertCommand procedure
    Protected Overrides Sub CreateInsertCommand()
        ' Return the command

        With cmdSQLInsert.Parameters
            ' TransferHeaderID is not inserted; the database assigns it, and the SELECT appended
            ' below reads it back.
            .Add(New SqlParameter("@UserName", SqlDbType.VarChar, 30, "UserName"))
            .Add(New SqlParameter("@TransferDate", SqlDbType.DateTime, 8, "TransferDate"))
            .Add(New SqlParameter("@Status", SqlDbType.VarChar, 10, "Status"))
            .Add(New SqlParameter("@FromLocationID", SqlDbType.Int, 4, "FromLocationID"))
            .Add(New SqlParameter("@ToLocationID", SqlDbType.Int, 4, "ToLocationID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
        End With

        ' After the insert, the same batch re-reads the new row through the joined query filtered
        ' on @@IDENTITY, so the DataRow gets its generated TransferHeaderID and the From and To
        ' location codes that the INSERT itself cannot supply.
        cmdSQLInsert.CommandText = "INSERT INTO TransferHeaderTable(" & _
                                   "SystemID, Status, UserName, TransferDate, FromLocationID, ToLocationID) " & _
                                   "VALUES (@SystemID, @Status, @UserName, @TransferDate, @FromLocationID, @ToLocationID); " & _
                                    GetBasicSelectCommand() & _
                                    "  WHERE (TransferHeaderID = @@IDENTITY)"

    End Sub

    ' Override the empty CreateSelectCommand procedure
    Protected Overrides Sub CreateSelectCommand()
        ' Return the command

        Dim strWhere As String = Space(0)
        ' The sort order chooses both the ORDER BY and the column that Criteria is compared with,
        ' and the search type chooses the operator. For example, sort FROM LOCATION with search
        ' CONTAINS and Criteria WH gives Where FromLocationCodeTable.LocationCode Like '%WH%'
        ' ordered by location code, then date.
        Dim strOrderBy As String = Space(0)

        Select Case strSortOrder
            Case sortTransferDate
                strOrderBy = "TransferHeaderTable.TransferDate, FromLocationCodeTable.LocationCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' Replace doubles each single quote so the criteria stays inside the SQL
                        ' string literal; O'Neil becomes 'O''Neil'.
                        strWhere = " Where TransferHeaderTable.TransferDate  >= '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strWhere = " Where TransferHeaderTable.TransferDate Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strWhere = " Where TransferHeaderTable.TransferDate  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select

            ' The FIND FIRST search registered in InitializeClass is not matched by name here and
            ' takes Case Else, the >= comparison, so Criteria M returns codes from M onward in
            ' code order.
            Case sortFromLocationCode
                strOrderBy = "FromLocationCodeTable.LocationCode, TransferHeaderTable.TransferDate"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where FromLocationCodeTable.LocationCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strWhere = " Where FromLocationCodeTable.LocationCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strWhere = " Where FromLocationCodeTable.LocationCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select

            Case Else
                ' The transaction number sort compares numerically: Val reads the leading number
                ' of Criteria, so 12abc gives 12 and a blank or non-numeric Criteria gives 0,
                ' which lists from the lowest ID.
                strWhere = " Where TransferHeaderTable.TransferHeaderID  >= " & Val(Criteria).ToString & " "
                strOrderBy = "TransferHeaderTable.TransferHeaderID"
        End Select

        ' Always add the systemID
        strWhere &= " AND (TransferHeaderTable.SystemID = " & SystemID & ") "

        ' Add filter condition
        If Not Filter = filterNoFilter Then
            ' Every sort branch above has already opened a WHERE clause, so the SystemID clause
            ' and this Status clause can simply be appended with AND. Filter OPEN adds Status =
            ' 'OPEN'; the NO FILTER value adds nothing.
            strWhere &= " AND (TransferHeaderTable.Status = '" & Replace(Filter, "'", "''") & "') "
        End If

        ' Build the rest of the command statements
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                                   strWhere & _
                                   " Order By " & strOrderBy & ";"
    End Sub

    ' Override the empty CreateUpdateCommand procedure
    Protected Overrides Sub CreateUpdateCommand()
        ' Return the command

        With cmdSQLUpdate.Parameters
            ' The plain parameters carry the edited values for SET, the Original_ ones carry the
            ' values as read for the concurrency check in WHERE.
            .Add(New SqlParameter("@UserName", SqlDbType.VarChar, 30, "UserName"))
            .Add(New SqlParameter("@TransferDate", SqlDbType.DateTime, 8, "TransferDate"))
            .Add(New SqlParameter("@FromLocationID", SqlDbType.Int, 4, "FromLocationID"))
            .Add(New SqlParameter("@Status", SqlDbType.VarChar, 10, "Status"))
            .Add(New SqlParameter("@ToLocationID", SqlDbType.Int, 4, "ToLocationID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TransferHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TransferHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TransferDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "TransferDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, "Status", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FromLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "FromLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ToLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "ToLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Original, Nothing))
            ' This current-version ID is used only by the trailing SELECT that re-reads the
            ' updated row.
            .Add(New SqlParameter("@TransferHeaderID", SqlDbType.Int, 4, "TransferHeaderID"))
        End With
        ' If any original value no longer matches, the UPDATE affects no rows and the DataAdapter
        ' reports a concurrency error rather than overwriting the other change. SystemID is in the
        ' SET list, so SaveCurrentRow's value is written on every update.
        cmdSQLUpdate.CommandText = "UPDATE TransferHeaderTable SET SystemID = @SystemID,  " & _
                                   "Status = @Status,  " & _
                                   "UserName = @UserName,  " & _
                                   "TransferDate = @TransferDate,  " & _
                                   "FromLocationID = @FromLocationID,  " & _
                                   "ToLocationID = @ToLocationID  " & _
                                   "WHERE  (SystemID = @Original_SystemID) AND  " & _
                                           "(TransferHeaderID = @Original_TransferHeaderID) AND  " & _
                                           "(TransferDate = @Original_TransferDate OR @Original_TransferDate IS NULL AND TransferDate IS NULL) AND  " & _
                                           "(FromLocationID = @Original_FromLocationID) AND  " & _
                                           "(Status = @Original_Status) AND " & _
                                           "(ToLocationID = @Original_ToLocationID) AND  " & _
                                           "(UserName = @Original_UserName); " & GetBasicSelectCommand() & _
                                           "  WHERE (TransferHeaderID = @TransferHeaderID)"
    End Sub

    ' Override the empty CreateLookForward procedure
    Protected Overrides Sub CreateLookForward()
        ' Return the command

        ' Build the rest of the command statements
        cmdSQLSelect.CommandText = "Select Top 1 TransferHeaderID From TransferHeaderTable " & _
                                   " WHERE TransferHeaderID  > " & Val(Criteria).ToString & " AND " & _
                                   "(TransferHeaderTable.SystemID = " & SystemID & ") " & _
                                   " Order By TransferHeaderID;"
    End Sub

    ' Override the empty CreateLookBackward procedure
    Protected Overrides Sub CreateLookBackward()
        ' Return the command

        ' Build the rest of the command statements
        cmdSQLSelect.CommandText = "Select Top 1 TransferHeaderID From TransferHeaderTable " & _
                                   " WHERE TransferHeaderID  < " & Val(Criteria).ToString & " AND " & _
                                   "(TransferHeaderTable.SystemID = " & SystemID & ") " & _
                                   "Order By TransferHeaderID DESC;"
    End Sub

    ' Override the empty CreateLookCode procedure
    Protected Overrides Sub CreateLookCode()
        ' Return the command

        ' Build the rest of the command statements
        cmdSQLSelect.CommandText = "Select Top 1 TransferHeaderID From TransferHeaderTable " & _
                                   " WHERE TransferHeaderID  >= " & Val(Criteria).ToString & " AND " & _
                                   "(TransferHeaderTable.SystemID = " & SystemID & ") " & _
                                   "Order By TransferHeaderID;"

    End Sub

    ' Override the empty Create Look ID procedure
    Protected Overrides Sub CreateLookID()
        ' Return the command

        ' Build the rest of the command statements
        cmdSQLSelect.CommandText = "Select Top 1 TransferHeaderID From TransferHeaderTable" & _
                                   " Where TransferHeaderID  = " & LookupID.ToString & " AND " & _
                                   "(TransferHeaderTable.SystemID = " & SystemID & ") " & _
                                   "Order By TransferHeaderID;"

    End Sub

    ' Override the empty GetCurrentRow procedure
    Protected Overrides Sub GetCurrentRow()
        ' Get the current data for the screen
        Dim blnIsNew As Boolean = False

        ' If this is new then 
        If IsNothing(drCurrentRow) Then
            ' A row counts as new when there is none, when it was created but not yet added to the
            ' table (Detached), or when its ID in column 0 is still DBNull before the database
            ' assigns one.
            blnIsNew = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnIsNew = True
        ElseIf IsDBNull(drCurrentRow.Item(0)) Then
            blnIsNew = True
        End If

        ' get the fields
        If Not blnIsNew Then
            ' If this is not a new record then get the data
            ' from the data row
            fldIntTransferHeaderID = drCurrentRow("TransferHeaderID")

            ' During a lookup only the ID is refreshed, and the other fld fields keep their
            ' current values.
            If Not PerformingLookup Then
                ' Get the fields since we are not looking up the record
                fldStrStatus = drCurrentRow("Status")
                fldStrUserName = drCurrentRow("UserName")
                ' A NULL transfer date shows on screen as today's date; SaveCurrentRow then stores
                ' that date.
                If Not IsDBNull(drCurrentRow("TransferDate")) Then
                    fldDTransferDate = drCurrentRow("TransferDate")
                Else
                    fldDTransferDate = Today
                End If
                fldIntFromLocationID = drCurrentRow("FromLocationID")
                ' These codes come from the FromLocationCode and ToLocationCode aliases in
                ' GetBasicSelectCommand's join.
                fldStrFromLocationCode = drCurrentRow("FromLocationCode")
                fldIntToLocationID = drCurrentRow("ToLocationID")
                fldStrToLocationCode = drCurrentRow("ToLocationCode")
            End If
        Else
            ' If this is a new record then set the fields
            ' to their default value

            ' Set the defaults for this row
            fldIntTransferHeaderID = 0
            ' New records start as OPEN, dated today, with both location IDs set to 1 and blank
            ' codes until the screen fills them in.
            fldStrUserName = Space(0)
            fldStrStatus = "OPEN"
            fldDTransferDate = Today
            fldIntFromLocationID = 1
            fldStrFromLocationCode = Space(0)
            fldIntToLocationID = 1
            fldStrToLocationCode = Space(0)
        End If

    End Sub

    ' Override the empty SaveCurrentRow procedure
    Protected Overrides Sub SaveCurrentRow()
        ' SystemID is always taken from the base class, so saved rows land in the current system.
        ' TransferHeaderID and the location codes are not written: the ID comes from the database
        ' and the codes only from the join.
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("Status") = fldStrStatus
        drCurrentRow.Item("UserName") = fldStrUserName
        drCurrentRow.Item("TransferDate") = fldDTransferDate
        drCurrentRow.Item("FromLocationID") = fldIntFromLocationID
        drCurrentRow.Item("ToLocationID") = fldIntToLocationID
    End Sub

    ' Override the empty AddCodeFromLookup procedure
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    ' Override the virtual FieldName property
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Return the field name
            Return Nothing

        End Get
    End Property

    ' Override the empty InitializeClass
    Public Overrides Sub InitializeClass()

        ' Set the master table
        TableName = "TransferHeaderTable"

        ' Add the filters 
        With colFilters
            ' OPEN and CLOSED are used as the Status value in CreateSelectCommand's filter clause,
            ' so they must match what the Status column stores.
            .Add("OPEN")
            .Add("CLOSED")
            .Add(filterNoFilter)
        End With

        ' set the default filter
        Filter = filterNoFilter

        ' ADD THE SORT ORDERS, THE FIRST ONE IN THE LIST WILL GO INTO EFFECT UPON
        ' INITIALIZATION
        With colSortOrders
            ' TRANSACTION # is the starting sort, and it takes CreateSelectCommand's Case Else
            ' branch, which compares IDs numerically.
            .Add(sortTransferID)
            .Add(sortFromLocationCode)
            .Add(sortTransferDate)
        End With

        ' Set the sort order
        SortOrder = sortTransferID

        ' Add Searches
        With colSearches
            ' CONTAINS is matched by name in CreateSelectCommand, while FIND FIRST falls to its >=
            ' branches.
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With

        ' Set the defualt search
        TypeSearch = "FIND FIRST"

        ' Initialize the data table
        InitializeDataTable()
    End Sub

    ' Override the empty SetDataGrid procedure
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        ' Create the style tables, 
        Dim dgTable As New DataGridTableStyle
        Dim strFieldName As String = FieldName

        ' Set the datagrid object at the first style table
        ' the object is shared so you can not just access one object
        dgTable = dg.TableStyles.Item(0)

        ' Each column style binds to a DataTable column by MappingName; the two location code
        ' styles depend on the joined SELECT having added those columns.
        Dim dgColumn As New DataGridTextBoxColumn

        ' Transfer ID Column
        With dgColumn
            ' The d0 format shows the ID as a whole number with no decimals.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "TransferHeaderID"
            .HeaderText = "Tran. No."
            ' Every column is read-only with a disabled text box, so the grid only displays rows,
            ' and edits go through the fld fields.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        dgTable.GridColumnStyles.Add(dgColumn)

        ' Transfer Date column
        dgColumn = New DataGridTextBoxColumn
        With dgColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TransferDate"
            .HeaderText = "Date"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 70
        End With
        dgTable.GridColumnStyles.Add(dgColumn)

        ' Status Column
        dgColumn = New DataGridTextBoxColumn
        With dgColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Status"
            .HeaderText = "Status"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 130
        End With
        dgTable.GridColumnStyles.Add(dgColumn)

        ' From Location Code
        dgColumn = New DataGridTextBoxColumn
        With dgColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "FromLocationCode"
            .HeaderText = "From Location Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTable.GridColumnStyles.Add(dgColumn)

        ' To Location Code
        dgColumn = New DataGridTextBoxColumn
        With dgColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ToLocationCode"
            .HeaderText = "To Location Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgTable.GridColumnStyles.Add(dgColumn)

        ' User Name column
        dgColumn = New DataGridTextBoxColumn
        With dgColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 10000
        End With
        dgTable.GridColumnStyles.Add(dgColumn)


        ' Add the table style to the Datagrid's Table Styles collection 
        dgTable.MappingName = "TransferHeaderTable"
        ' The style's MappingName matches dtMaster.TableName, which is what lets the grid apply
        ' these column styles to this table.
        dg.TableStyles.Add(dgTable)

    End Sub

    ' Override the emtpy DeleteRelatedRecords procedure
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        ' Removes the TransferDetailTable lines of a header on cnLocal under the base class's
        ' Transaction, so the deletion commits or rolls back with the other commands run under
        ' that transaction. intID is an Integer, so the concatenated SQL holds only a number.
        Dim cmdDelete As New SqlCommand

        ' Delete the details
        With cmdDelete
            .Connection = cnLocal
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
            .CommandText = "Delete From TransferDetailTable Where TransferHeaderID = " & intID.ToString & ";"
        End With
        cmdDelete.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Tells the caller what kind of Criteria the current sort expects. It mirrors
    ''' CreateSelectCommand: a date for TRANSFER DATE, a number for TRANSACTION #, which is read
    ''' with Val, and text for FROM LOCATION.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Return the type of criteria based on the sort order
            ' Return 0 for anything not provided for
            Select Case SortOrder
                Case sortTransferDate
                    Return eTypeCriteria.DateCriteria
                Case sortTransferID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Gives the current row's TransferHeaderID, or 0 when there is no row or the row has no ID
    ''' yet; CreateLookID uses this value to select the row again.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow.Item(0)) Then
                    Return drCurrentRow("TransferHeaderID")
                Else
                    Return 0
                End If
            Else
                Return 0
            End If

        End Get
    End Property

    ''' <summary>
    ''' Returns the current ID converted to text, so an ID of 42 gives 42 as a string, or an empty
    ''' string when there is no row or no ID yet.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            ' Return the lookup code, which is the transfer header ID
            ' of the current row
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow.Item(0)) Then
                Return drCurrentRow("TransferHeaderID")
            Else
                Return Space(0)
            End If
        End Get
    End Property
End Class
