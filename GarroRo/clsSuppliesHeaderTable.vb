' Maps the SuppliesHeaderTable database table onto a DataTable and a set of public field
' variables. As overrides of clsTableStandard, it builds the SQL text and parameters for the
' select, insert, update, delete and record-navigation queries. Browse queries join
' EmployeeMasterTable and LocationCodeTable, so rows carry employee and location codes beside
' their IDs, and every browse and navigation query is limited to the current SystemID.
' GetCurrentRow copies the current DataRow into the fld variables and SaveCurrentRow writes them
' back, so edits pass through those fields between the two calls. InitializeClass sets the filter,
' sort and search choices before building the DataTable, and SetDataGrid lays out the read-only
' grid columns.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsSuppliesHeaderTable
    Inherits clsTableStandard
    Private cmdInsPost As New SqlCommand
    ''' <summary>
    ''' The sort constants are both the text offered in the sort list and the keys that
    ''' CreateSelectCommand and TypeCriteria compare SortOrder against, so changing one string
    ''' changes both.
    ''' </summary>
    Protected Const sortSuppliesDate As String = "SUPPLIES DATE"
    Protected Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Protected Const sortSuppliesID As String = "TRANSACTION #"
    ''' <summary>
    ''' This filter value means no Status condition is added to the select, and it is also one of
    ''' the entries offered in colFilters.
    ''' </summary>
    Protected Const filterNoFilter As String = "NO FILTER"
    ''' <summary>
    ''' These public fields mirror one header row. The employee and location codes come only from
    ''' the joined tables and are read by GetCurrentRow but never written back by SaveCurrentRow.
    ''' </summary>
    Public fldIntSuppliesHeaderID As Integer
    Public fldStrUserName As String
    Public fldDSuppliesDate As Date
    Public fldIntEmployeeID As Integer
    Public fldStrEmployeeCode As String
    Public fldIntLocationID As Integer
    Public fldStrLocationCode As String
    Public fldStrStatus As String
    ''' <summary>
    ''' Starts with empty strings and zero IDs; assigning Nothing to a Date gives the type's default
    ''' value, not a null.
    ''' </summary>
    Sub New()
        MyBase.New()
        fldIntSuppliesHeaderID = 0
        fldStrUserName = Space(0)
        fldDSuppliesDate = Nothing
        fldIntEmployeeID = 0
        fldStrEmployeeCode = Space(0)
        fldIntLocationID = 0
        fldStrLocationCode = Space(0)
        fldStrStatus = Space(0)
    End Sub
    ''' <summary>
    ''' Declares only the columns stored in SuppliesHeaderTable itself. EmployeeCode and
    ''' LocationCode are not declared here, although GetCurrentRow and SetDataGrid read them.
    ''' </summary>
    Protected Overrides Sub CreateTable() 'THIS IS THE MAIN TABLE
        With dtMaster.Columns
            .Add("SuppliesHeaderID", Type.GetType("System.Int32"))
            .Add("Status", Type.GetType("System.String"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("SuppliesDate", Type.GetType("System.DateTime"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "SuppliesHeaderTable"
        ' The table name must match ts.MappingName in SetDataGrid and the table named throughout
        ' the SQL.
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    ''' <summary>
    ''' Returns the shared joined SELECT with TOP intMaxRecords and no WHERE or ORDER BY, so callers
    ''' append their own. With intMaxRecords 50 the text starts SELECT TOP 50. The INNER JOINs drop
    ''' any header whose EmployeeID or LocationID has no match in the lookup tables.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " + intMaxRecords.ToString + " SuppliesHeaderTable.SuppliesHeaderID, SuppliesHeaderTable.SystemID, SuppliesHeaderTable.Status, " & _
            " SuppliesHeaderTable.UserName, " & _
            " SuppliesHeaderTable.SuppliesDate, " & _
            " SuppliesHeaderTable.EmployeeID, " & _
            " EmployeeMasterTable.EmployeeCode," & _
            " SuppliesHeaderTable.LocationID, " & _
            " LocationCodeTable.LocationCode" & _
            " FROM SuppliesHeaderTable INNER JOIN " & _
            " EmployeeMasterTable ON " & _
            " SuppliesHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & _
            " LocationCodeTable ON " & _
            " SuppliesHeaderTable.LocationID = LocationCodeTable.LocationID "

    End Function
    ''' <summary>
    ''' Every parameter reads the row's Original version, so the DELETE matches only if no listed
    ''' column has changed since the row was loaded. SuppliesDate gets an extra IS NULL branch
    ''' because = never matches NULL in SQL.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_SuppliesHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SuppliesHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SuppliesDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SuppliesDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", DataRowVersion.Original, Nothing))
        End With
        cmdSQLDelete.CommandText = "DELETE FROM SuppliesHeaderTable WHERE (SuppliesHeaderID = @Original_SuppliesHeaderID) AND (SystemID = @Original_SystemID) AND (SuppliesDate = @Original_SuppliesDate OR @Original_SuppliesDate IS NULL AND SuppliesDate IS NULL) AND (EmployeeID = @Original_EmployeeID) AND (LocationID = @Original_LocationID) AND (Status = @Original_Status) AND (UserName = @Original_UserName)"
    End Sub
    ''' <summary>
    ''' These parameters take the Current values of their columns. SuppliesHeaderID is left out so
    ''' the database assigns it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@SuppliesDate", SqlDbType.DateTime, 8, "SuppliesDate"))
            .Add(New SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
        End With
        ' After the INSERT, the same batch reruns the joined select for the row identified by
        ' @@IDENTITY, returning the new ID together with its employee and location codes.
        cmdSQLInsert.CommandText = "INSERT INTO SuppliesHeaderTable(UserName, SystemID, Status, SuppliesDate, EmployeeID, LocationID) VALUES (@UserName, @SystemID, @Status, @SuppliesDate, @EmployeeID, @LocationID); " + GetBasicSelectCommand() + _
      "  WHERE (SuppliesHeaderID = @@IDENTITY)"
    End Sub
    ''' <summary>
    ''' Builds the browse query from SortOrder, TypeSearch, Criteria, SystemID and Filter. The sort
    ''' decides which column the criteria is compared with and the ORDER BY; the search type chooses
    ''' between a starting-point comparison and a LIKE match.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhereClause As String
        Dim strOrderClause As String
        Dim strQuotedCriteria As String

        strWhereClause = Space(0)
        strOrderClause = Space(0)
        ' Doubling single quotes keeps the criteria inside its string literal for the date and
        ' employee-code branches. The transaction-number branch passes it through the @Criteria
        ' parameter instead.
        strQuotedCriteria = Replace(Criteria, "'", "''")
        Select Case strSortOrder
            Case sortSuppliesDate
                strOrderClause = "SuppliesHeaderTable.SuppliesDate, EmployeeMasterTable.EmployeeCode"
                ' colSearches offers only FIND FIRST and CONTAINS, so FIND FIRST lands in Case
                ' Else. It lists rows dated on or after the criteria, ordered by date and then
                ' employee code.
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where SuppliesHeaderTable.SuppliesDate  >= '" + strQuotedCriteria + "' "
                    Case "CONTAINS"
                        strWhereClause = " Where SuppliesHeaderTable.SuppliesDate Like '%" + strQuotedCriteria + "%' "
                    Case Else
                        strWhereClause = " Where SuppliesHeaderTable.SuppliesDate  >= '" + strQuotedCriteria + "' "
                End Select
            Case sortEmployeeCode
                strOrderClause = "EmployeeMasterTable.EmployeeCode, SuppliesHeaderTable.SuppliesDate"
                ' Example: criteria AB with CONTAINS gives EmployeeCode Like '%AB%'. With FIND
                ' FIRST it gives EmployeeCode >= 'AB', listing codes from AB onward in code order.
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where EmployeeMasterTable.EmployeeCode  = '" + strQuotedCriteria + "' "
                    Case "CONTAINS"
                        strWhereClause = " Where EmployeeMasterTable.EmployeeCode Like '%" + strQuotedCriteria + "%' "
                    Case Else
                        strWhereClause = " Where EmployeeMasterTable.EmployeeCode  >= '" + strQuotedCriteria + "' "
                End Select
            ' Covers TRANSACTION # and any unrecognised sort, listing rows from the given ID
            ' upward.
            Case Else
                SetCriteriaParameter()
                strWhereClause = " Where SuppliesHeaderTable.SuppliesHeaderID  >= @Criteria "
                strOrderClause = "SuppliesHeaderTable.SuppliesHeaderID"
        End Select
        ' Every variant is confined to the current SystemID. This has to come after the sort
        ' branch, because each branch supplies the leading Where.
        strWhereClause = strWhereClause & " AND (SuppliesHeaderTable.SystemID = " & CStr(SystemID) & ") "
        ' Filter OPEN or CLOSED adds a Status match; NO FILTER adds nothing.
        If Filter <> filterNoFilter Then
            strWhereClause = strWhereClause & " AND (SuppliesHeaderTable.Status = '" & Replace(Filter, "'", "''") & "') "
        End If
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhereClause & " Order By " & strOrderClause & ";"
    End Sub
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@SuppliesDate", SqlDbType.DateTime, 8, "SuppliesDate"))
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@Original_SuppliesHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SuppliesHeaderID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SuppliesDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SuppliesDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@SuppliesHeaderID", SqlDbType.Int, 4, "SuppliesHeaderID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE SuppliesHeaderTable SET UserName = @UserName, " & _
        " SystemID = @SystemID, " & _
        " Status = @Status, " & _
        " SuppliesDate = @SuppliesDate, " & _
        " EmployeeID = @EmployeeID, " & _
        " LocationID = @LocationID " & _
        " WHERE " & _
        " (SuppliesHeaderID = @Original_SuppliesHeaderID) AND " & _
        " (SystemID = @Original_SystemID) AND " & _
        " (SuppliesDate = @Original_SuppliesDate OR @Original_SuppliesDate IS NULL AND SuppliesDate IS NULL) AND " & _
        " (EmployeeID = @Original_EmployeeID) AND " & _
        " (Status = @Original_Status) AND (LocationID = @Original_LocationID) AND " & _
        " (UserName = @Original_UserName); " & GetBasicSelectCommand() & _
        "  WHERE (SuppliesHeaderID = @SuppliesHeaderID)"
    End Sub
    Private Sub SetCriteriaParameter()
        With cmdSQLSelect.Parameters
            If .Contains("@Criteria") Then .RemoveAt("@Criteria")
            .AddWithValue("@Criteria", Criteria)
        End With
    End Sub
    ''' <summary>
    ''' Finds the next ID above Criteria within the SystemID. With IDs 3, 7 and 9 and criteria 7 it
    ''' returns 9, and it returns no row when the criteria is 9.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 SuppliesHeaderID From SuppliesHeaderTable " & _
        " WHERE SuppliesHeaderID  > @Criteria AND (SuppliesHeaderTable.SystemID =  " + CStr(SystemID) + ")  Order By SuppliesHeaderID;"
    End Sub
    ''' <summary>
    ''' Descending order makes TOP 1 the nearest lower ID: with IDs 3, 7 and 9, criteria 7 returns
    ''' 3.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 SuppliesHeaderID From SuppliesHeaderTable " & _
        " WHERE  SuppliesHeaderID  < @Criteria AND (SuppliesHeaderTable.SystemID =  " + CStr(SystemID) + ") Order By SuppliesHeaderID DESC;"
    End Sub
    ''' <summary>
    ''' Returns the nearest ID at or above Criteria: with IDs 3, 7 and 9, criteria 7 returns 7 and
    ''' criteria 8 returns 9.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 SuppliesHeaderID From SuppliesHeaderTable " & _
        " WHERE  SuppliesHeaderID  >= @Criteria AND (SuppliesHeaderTable.SystemID =  " + CStr(SystemID) + ") Order By SuppliesHeaderID;"
    End Sub
    ''' <summary>
    ''' Uses the current row's own ID from LookupID. That value is 0 when there is no current row or
    ''' its first column is null, and then the query matches nothing unless a row with ID 0 exists.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 SuppliesHeaderID From SuppliesHeaderTable Where SuppliesHeaderID  = " + LookupID.ToString + " AND (SuppliesHeaderTable.SystemID =  " + CStr(SystemID) + ") Order By SuppliesHeaderID;"
    End Sub
    ''' <summary>
    ''' Treats a missing, detached or null-keyed row as empty. In that case it loads defaults for a
    ''' new record: status OPEN, today's date, and employee and location ID 1 with blank codes.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim boolEmpty As Boolean = False
        If IsNothing(drCurrentRow) Then
            boolEmpty = True
        Else
            If drCurrentRow.RowState = DataRowState.Detached Then
                boolEmpty = True
            Else
                If IsDBNull(drCurrentRow(0)) Then
                    boolEmpty = True
                End If
            End If
        End If

        If boolEmpty = False Then
            fldIntSuppliesHeaderID = CType(drCurrentRow.Item("SuppliesHeaderID"), Integer)
            ' During a lookup only the ID is refreshed, and the other fields keep their previous
            ' values.
            If Not PerformingLookup Then
                fldStrStatus = CType(drCurrentRow("Status"), String)
                fldStrUserName = CType(drCurrentRow("UserName"), String)
                ' A null SuppliesDate is shown as today instead of being passed to the Date
                ' conversion.
                If Not IsDBNull(drCurrentRow.Item("SuppliesDate")) Then
                    fldDSuppliesDate = CType(drCurrentRow.Item("SuppliesDate"), Date)
                Else
                    fldDSuppliesDate = Today
                End If
                fldIntEmployeeID = CType(drCurrentRow.Item("EmployeeID"), Integer)
                fldStrEmployeeCode = CType(drCurrentRow("EmployeeCode"), String)
                fldIntLocationID = CType(drCurrentRow.Item("LocationID"), Integer)
                fldStrLocationCode = CType(drCurrentRow("LocationCode"), String)

            End If
        Else
            fldIntSuppliesHeaderID = 0
            fldStrStatus = "OPEN"
            fldStrUserName = Space(0)
            fldDSuppliesDate = Today
            fldIntEmployeeID = 1
            fldStrEmployeeCode = Space(0)
            fldIntLocationID = 1
            fldStrLocationCode = Space(0)
        End If
    End Sub
    ''' <summary>
    ''' Writes the editable fields into drCurrentRow and stamps the current SystemID.
    ''' SuppliesHeaderID is left to the database, and the code columns are not written because they
    ''' belong to the joined tables.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("Status") = fldStrStatus
        drCurrentRow.Item("UserName") = fldStrUserName
        drCurrentRow.Item("SuppliesDate") = fldDSuppliesDate
        drCurrentRow.Item("EmployeeID") = fldIntEmployeeID
        drCurrentRow.Item("LocationID") = fldIntLocationID
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
        End Get
    End Property
    ''' <summary>
    ''' Fills the choice lists and sets their starting values, then builds the table. The default
    ''' transaction-number sort sends CreateSelectCommand to its parameterised ID branch.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "SuppliesHeaderTable"
        With colFilters
            .Add("OPEN")
            .Add("CLOSED")
            .Add(filterNoFilter)
        End With
        Filter = filterNoFilter
        With colSortOrders
            .Add(sortSuppliesID)
            .Add(sortEmployeeCode)
            .Add(sortSuppliesDate)
        End With
        SortOrder = sortSuppliesID
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub
    ''' <summary>
    ''' Takes the grid's first existing table style, so dg must already hold at least one. It
    ''' appends six read-only text columns, then sets the style's MappingName and adds it to
    ''' TableStyles.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'Declare ME variables
        Dim strFieldName As String
        Dim ts As DataGridTableStyle = New DataGridTableStyle
        strFieldName = Me.FieldName
        ts = dg.TableStyles.Item(0)
        With ts
            Dim tca As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With tca
                ' Format d0 shows the transaction number as a plain whole number.
                .Format = "d0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "SuppliesHeaderID"
                .HeaderText = "Tran. No."
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            ts.GridColumnStyles.Add(tca)
            tca = New DataGridTextBoxColumn
            With tca
                .Format = ""
                .FormatInfo = Nothing
                ' An empty Format leaves the date in the culture's default form.
                .MappingName = "SuppliesDate"
                .HeaderText = "Date"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 130
            End With
            ts.GridColumnStyles.Add(tca)
            tca = New DataGridTextBoxColumn
            With tca
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Status"
                .HeaderText = "Status"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 130
            End With
            ts.GridColumnStyles.Add(tca)
            tca = New DataGridTextBoxColumn
            With tca
                .Format = ""
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                ' The EmployeeCode and LocationCode columns are filled only by the joined select,
                ' not by CreateTable.
                .MappingName = "EmployeeCode"
                .HeaderText = "Employee Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 110
            End With
            ts.GridColumnStyles.Add(tca)
            tca = New DataGridTextBoxColumn
            With tca
                .Format = ""
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .MappingName = "LocationCode"
                .HeaderText = "Location Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 110
            End With
            ts.GridColumnStyles.Add(tca)
            tca = New DataGridTextBoxColumn
            With tca
                .Format = ""
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .MappingName = "UserName"
                .TextBox.Enabled = False
                .HeaderText = "User Name"
                .ReadOnly = True
                .Width = 110
            End With
            ts.GridColumnStyles.Add(tca)
        End With
        ts.MappingName = "SuppliesHeaderTable"
        dg.TableStyles.Add(ts)
    End Sub
    ''' <summary>
    ''' Deletes every detail row for the given header. It runs on cnLocal inside the shared
    ''' Transaction, so it commits or rolls back together with the other commands enlisted in that
    ''' transaction.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        Dim cmd As New SqlCommand
        With cmd
            .Connection = cnLocal
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
            .CommandText = "Delete From SuppliesDetailTable " & _
                          "Where SuppliesHeaderID = " + intID.ToString + ";"
        End With
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Reports what kind of value Criteria should hold for the current sort: a date for SUPPLIES
    ''' DATE, a number for TRANSACTION #, and text for EMPLOYEE CODE.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortSuppliesDate
                    Return eTypeCriteria.DateCriteria
                Case sortSuppliesID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Tests column 0 for null but reads SuppliesHeaderID by name. CreateTable adds
    ''' SuppliesHeaderID first, so in dtMaster both refer to the same column.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow.Item(0)) Then
                    Return CType(drCurrentRow.Item("SuppliesHeaderID"), Integer)
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the ID as text, so 42 becomes "42". It returns an empty string when there is no
    ''' current row or its ID is null.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow.Item("SuppliesHeaderID")) Then
                    Return CType(drCurrentRow.Item("SuppliesHeaderID"), String)
                Else
                    Return Space(0)
                End If
            Else
                Return Space(0)
            End If
        End Get
    End Property

End Class
