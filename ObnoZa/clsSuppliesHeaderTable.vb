Imports System.Windows.Forms

''' <summary>
''' Data-access class for supplies transaction headers, built on clsTableStandard; each record joins
''' its employee and location so the grid can show their codes. Navigation between records is keyed
''' by SuppliesHeaderID, whichever sort order is active.
''' </summary>
Public Class clsSuppliesHeaderTable
    Inherits clsTableStandard

    Private cmdInsPost As New SqlClient.SqlCommand
    ''' <summary>
    ''' Set by GetCurrentRow from column 0 of the current row, and reset to 0 when there is no
    ''' usable row.
    ''' </summary>
    Public fldIntSuppliesHeaderID As Integer = 0   'the current record's code in the repository
    Public fldStrUserName As String = Space(0)
    ''' <summary>
    ''' CDate(Nothing) gives Date.MinValue, but GetCurrentRow replaces it with Today on an empty row
    ''' and with Today on a null SuppliesDate.
    ''' </summary>
    Public fldDSuppliesDate As Date = CDate(Nothing)
    Public fldIntEmployeeID As Integer = 0
    Public fldStrEmployeeCode As String = Space(0)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)

    'sortorder enumerations
    Protected Const sortSuppliesDate As String = "SUPPLIES DATE"
    Protected Const sortEmployeeCode As String = "EMPLOYEE CODE"
    ''' <summary>
    ''' Default sort order set in InitializeClass; CreateSelectCommand and TypeCriteria reach it
    ''' through their Case Else and sortSuppliesID branches.
    ''' </summary>
    Protected Const sortSuppliesID As String = "TRANSACTION #"

    Protected Const filterNoFilter As String = "NO FILTER"
    Protected Overrides Sub CreateTable()
        'this function will fill the columns of the class level table and add the table to 
        'the typed dataset.  It will be called once upon initialization of the DAL object
        'and will never be called again
        With dtMaster.Columns
            ' Column 0 must stay SuppliesHeaderID, because GetCurrentRow, LookupID and LookupCode
            ' test Item(0) for DBNull before reading the ID by name.
            .Add("SuppliesHeaderID", GetType(System.Int32))
            .Add("UserName", GetType(System.String))
            .Add("SuppliesDate", GetType(System.DateTime))
            .Add("EmployeeID", GetType(System.Int32))
            .Add("LocationID", GetType(System.Int32))
            .Add("SystemID", GetType(System.Int32))
        End With

        dtMaster.TableName = "SuppliesHeaderTable"

        dsMaster1.Tables.Add(dtMaster)

    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The row count is capped by intMaxRecords, so with 50 the text starts "SELECT TOP 50".
        ' The inner joins keep only headers whose EmployeeID and LocationID both match a row in
        ' the joined tables.
        GetBasicSelectCommand = "SELECT TOP " & Me.intMaxRecords.ToString & " SuppliesHeaderTable.SuppliesHeaderID," & _
                " SuppliesHeaderTable.SystemID, SuppliesHeaderTable.UserName,  SuppliesHeaderTable.SuppliesDate, " & _
                " SuppliesHeaderTable.EmployeeID,  EmployeeMasterTable.EmployeeCode, SuppliesHeaderTable.LocationID, " & _
                " LocationCodeTable.LocationCode FROM SuppliesHeaderTable INNER JOIN " & _
                " EmployeeMasterTable ON  SuppliesHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & _
                " LocationCodeTable ON  SuppliesHeaderTable.LocationID = LocationCodeTable.LocationID "

    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strSelect As String = Space(0)
        Dim strOrderBy As String = Space(0)
        ' The sort order picks the ORDER BY and the column the criteria filters on, and
        ' strTypeSearch picks the comparison. With sort EMPLOYEE CODE, search FIND FIRST and
        ' criteria O'Neil, Case Else builds EmployeeCode >= 'O''Neil'. The list therefore starts
        ' at the first code at or after the input, ordered by code and then date.
        Select Case Me.strSortOrder
            Case sortSuppliesDate
                strOrderBy = "SuppliesHeaderTable.SuppliesDate, EmployeeMasterTable.EmployeeCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' Doubling single quotes keeps the criteria inside one SQL string literal.
                        strSelect = " Where SuppliesHeaderTable.SuppliesDate  >= '" & Replace(Me.strCriteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strSelect = " Where SuppliesHeaderTable.SuppliesDate Like '%" & Replace(Me.strCriteria, "'", "''") & "%' "
                    Case Else
                        strSelect = " Where SuppliesHeaderTable.SuppliesDate  >= '" & Replace(Me.strCriteria, "'", "''") & "' "
                End Select
            Case sortEmployeeCode
                strOrderBy = "EmployeeMasterTable.EmployeeCode, SuppliesHeaderTable.SuppliesDate"
                Select Case strTypeSearch
                    Case "EXACT"
                        strSelect = " Where EmployeeMasterTable.EmployeeCode  = '" & Replace(Me.strCriteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strSelect = " Where EmployeeMasterTable.EmployeeCode Like '%" & Replace(Me.strCriteria, "'", "''") & "%' "
                    Case Else
                        strSelect = " Where EmployeeMasterTable.EmployeeCode  >= '" & Replace(Me.strCriteria, "'", "''") & "' "
                End Select
            Case Else
                ' Transaction # order compares the ID against the @Criteria parameter, so a value
                ' such as 17 lists headers 17 and up in ID order.
                strSelect = " Where SuppliesHeaderTable.SuppliesHeaderID  >= " & Me.CriteriaParameter() & " "
                strOrderBy = "SuppliesHeaderTable.SuppliesHeaderID"
        End Select

        ' Order By always follows the WHERE text, and when strSelect is empty it follows the joins
        ' directly.
        Me.cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSelect & " Order By " & strOrderBy & ";"

    End Sub

    ''' <summary>
    ''' The criteria holds the current ID. The &gt; comparison with ascending order returns the next
    ''' header, so 17 yields the smallest ID above 17.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        Me.cmdSQLSelect.CommandText = "Select Top 1 SuppliesHeaderID From SuppliesHeaderTable  " & _
                                       "WHERE SuppliesHeaderID  > " & Me.CriteriaParameter() & " " & _
                                       "Order By SuppliesHeaderID;"

    End Sub

    ''' <summary>
    ''' The &lt; comparison with DESC order returns the nearest lower ID, which is the previous
    ''' header.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        Me.cmdSQLSelect.CommandText = "Select Top 1 SuppliesHeaderID From SuppliesHeaderTable  " & _
                                        "WHERE  SuppliesHeaderID  < " & Me.CriteriaParameter() & " Order By SuppliesHeaderID DESC;"

    End Sub

    ''' <summary>
    ''' The &gt;= comparison returns the given ID if it exists, otherwise the next higher one.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        Me.cmdSQLSelect.CommandText = "Select Top 1 SuppliesHeaderID From SuppliesHeaderTable  " & _
                                        "WHERE  SuppliesHeaderID  >= " & Me.CriteriaParameter() & " Order By SuppliesHeaderID;"
        Return

    End Sub

    Private Function CriteriaParameter() As String
        Me.cmdSQLSelect.Parameters.Clear()
        Me.cmdSQLSelect.Parameters.AddWithValue("@Criteria", If(Me.strCriteria, Space(0)))
        Return "@Criteria"
    End Function
    ''' <summary>
    ''' Matches the ID exactly, using the value LookupID reads from the current row.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        Me.cmdSQLSelect.CommandText = "Select Top 1 SuppliesHeaderID From SuppliesHeaderTable Where SuppliesHeaderID  = " & Me.LookupID.ToString() & "Order By SuppliesHeaderID;"

    End Sub
    ''' <summary>
    ''' Copies the current DataRow into the fld members. A missing, detached or null-ID row counts
    ''' as empty.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnEmptyTable As Boolean = False

        If IsNothing(Me.drCurrentRow) Then
            blnEmptyTable = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnEmptyTable = True
        ElseIf IsDBNull(drCurrentRow.Item(0)) Then
            blnEmptyTable = True
        End If

        ' Lookup queries return only SuppliesHeaderID, so during a lookup only the ID is read. The
        ' other columns exist only in rows from GetBasicSelectCommand.
        If blnEmptyTable = False Then
            fldIntSuppliesHeaderID = CInt(Me.drCurrentRow.Item("SuppliesHeaderID"))

            If Not PerformingLookup Then
                fldStrUserName = CStr(Me.drCurrentRow.Item("UserName"))
                ' A null date falls back to Today instead of failing in CDate.
                If Not IsDBNull(drCurrentRow.Item("SuppliesDate")) Then
                    fldDSuppliesDate = CDate(Me.drCurrentRow.Item("SuppliesDate"))
                Else
                    fldDSuppliesDate = Today
                End If
                fldIntEmployeeID = CInt(Me.drCurrentRow.Item("EmployeeID"))
                fldStrEmployeeCode = CStr(Me.drCurrentRow.Item("EmployeeCode"))
                fldIntLocationID = CInt(Me.drCurrentRow.Item("LocationID"))
                fldStrLocationCode = CStr(Me.drCurrentRow.Item("LocationCode"))

            End If
        Else
            ' An empty row yields ID 0, today's date and employee and location IDs of 1, which are
            ' the starting values for a new header.
            fldIntSuppliesHeaderID = 0
            fldStrUserName = Space(0)
            fldDSuppliesDate = Today
            fldIntEmployeeID = 1
            fldStrEmployeeCode = Space(0)
            fldIntLocationID = 1
            fldStrLocationCode = Space(0)

        End If

    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property

    ''' <summary>
    ''' Sets the update table name, filter, sort and search lists before InitializeDataTable runs
    ''' last. The search list offers FIND FIRST and CONTAINS, and CreateSelectCommand sends FIND
    ''' FIRST to its Case Else branches.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        'run when the DAL is first created to set the properties that are used for this object

        'name the table that is used in updating
        Me.TableName = "SuppliesHeaderTable"

        'set the filterlist
        Me.colFilters.Add(filterNoFilter)
        'set the current filter
        Me.Filter = filterNoFilter

        'set the sort orders avaiable
        Me.colSortOrders.Add(sortSuppliesID)
        Me.colSortOrders.Add(sortEmployeeCode)
        Me.colSortOrders.Add(sortSuppliesDate)

        'set the current sort order
        Me.SortOrder = sortSuppliesID

        Me.colSearches.Add("FIND FIRST")
        Me.colSearches.Add("CONTAINS")
        Me.TypeSearch = "FIND FIRST"
        Me.InitializeDataTable()


    End Sub
    ''' <summary>
    ''' Adds five read-only columns: transaction number, date, employee code, location code and user
    ''' name. Each MappingName must equal a column name from GetBasicSelectCommand for the data to
    ''' appear.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'this sub will set the output columns of the data grid and other visual
        'elements required
        Dim strField As String = Me.FieldName
        Dim tsTableStyle As New DataGridTableStyle

        ' The grid's first style is reused when one exists; otherwise the new style created above
        ' receives the columns.
        If dg.TableStyles.Count > 0 Then
            tsTableStyle = dg.TableStyles.Item(0)
        End If

        Dim tscPermitID As New DataGridTextBoxColumn
        With tscPermitID
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "SuppliesHeaderID"
            .HeaderText = "Tran. No."
            .ReadOnly = True
            .Width = 100
        End With
        tsTableStyle.GridColumnStyles.Add(tscPermitID)


        Dim tscIssueDate As New DataGridTextBoxColumn
        With tscIssueDate
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "SuppliesDate"
            .HeaderText = "Date"
            .ReadOnly = True
            .Width = 130
        End With
        tsTableStyle.GridColumnStyles.Add(tscIssueDate)

        Dim tscEmployeeCode As New DataGridTextBoxColumn
        With tscEmployeeCode
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right

            .MappingName = "EmployeeCode"
            .HeaderText = "Employee Code"
            .ReadOnly = True
            .Width = 110
        End With
        tsTableStyle.GridColumnStyles.Add(tscEmployeeCode)

        Dim tscLocationCode As New DataGridTextBoxColumn
        With tscLocationCode
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right

            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .ReadOnly = True
            .Width = 110
        End With
        tsTableStyle.GridColumnStyles.Add(tscLocationCode)

        Dim tscUserName As New DataGridTextBoxColumn
        With tscUserName
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .Width = 110
        End With
        tsTableStyle.GridColumnStyles.Add(tscUserName)


        tsTableStyle.MappingName = "SuppliesHeaderTable"

        ' A reused style is already in the collection, so it is added only when it is the newly
        ' created one.
        If Not dg.TableStyles.Contains(tsTableStyle) Then
            dg.TableStyles.Add(tsTableStyle)
        End If

    End Sub
    ''' <summary>
    ''' The result tells the caller which kind of criteria input to gather. Date order gives a date,
    ''' transaction order gives a number, and employee-code order falls to string.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'depends on the sort order - date sort orders must show a date selection form
            Select Case Me.SortOrder
                Case sortSuppliesDate
                    Return eTypeCriteria.DateCriteria
                Case sortSuppliesID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    'all other sort orders are string selections
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Column 0 is SuppliesHeaderID in both the full and the lookup queries, so the ID is available
    ''' whichever query filled the row. It returns 0 when there is no row or the ID is null.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            'always returns the current record's ID
            'id is allways in position 1 of the fields collection
            'if there is no current record then return 0
            If Not IsNothing(Me.drCurrentRow) Then

                If Not IsDBNull(drCurrentRow.Item(0)) Then
                    LookupID = CInt(Me.drCurrentRow.Item("SuppliesHeaderID"))
                Else
                    LookupID = 0
                End If
            Else
                LookupID = 0
            End If

        End Get
    End Property

    ''' <summary>
    ''' The code used for lookups is the ID as text, so header 17 returns "17", and with no current
    ''' row the result is an empty string.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String

        Get


            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow.Item(0)) Then
                Return CStr(Me.drCurrentRow.Item("SuppliesHeaderID"))
            Else
                Return Space(0)
            End If
        End Get
    End Property

End Class ''END CLASS DEFINITION


#Region "Supplies	Details"


#End Region

#Region "Supplies Available Details Archives"


#End Region

#Region " Code Names Class Definitions"


#End Region
