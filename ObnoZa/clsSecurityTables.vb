Imports System.Windows.Forms

Public Class clsSecurityCodeTable
    Inherits clsTableStandard

    Public fldIntSecurityID As Integer = 0 'the current record's code in the repository
    Public fldStrPassword As String = Space(0)
    Public fldStrUserName As String = Space(0)

    'sortorder enumerations
    Public Const sortName As String = "USER NAME"
    Public Const sortSecurityID As String = "SECURITY ID"

    Protected Overrides Sub CreateTable()
        'this function will fill the columns of the class level table and add the table to 
        'the typed dataset.  It will be called once upon initialization of the DAL object
        'and will never be called again
        With dtMaster.Columns
            .Add("SecurityID", GetType(System.Int32))
            .Add("UserName", GetType(System.String))
            .Add("Password", GetType(System.String))
            .Add("SystemID", GetType(System.Int32))
        End With

        dtMaster.TableName = "SecurityCodeTable"

        dsMaster1.Tables.Add(dtMaster)

    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT * FROM SecurityCodeTable "

    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strSelect As String = Space(0)
        Dim strOrderBy As String = Space(0)

        If strCriteria = Space(0) Then
            'default - no selection
        Else
            'Search for Code=Criteria
            If strTypeSearch = "FIND FIRST" Then
                'exact
                strSelect = " Where SecurityCodeTable.UserName  >= '" & Replace(strCriteria, "'", "''") & "' "
            Else
                'type contains
                strSelect = " Where SecurityCodeTable.UserName Like '%" & Replace(strCriteria, "'", "''") & "%' "
            End If
        End If

        'always order by code
        strOrderBy = "SecurityCodeTable.UserName"

        Me.cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSelect & " Order By " & strOrderBy & ";"

    End Sub

    Protected Overrides Sub CreateLookForward()

        Me.cmdSQLSelect.CommandText = "Select Top 1 SecurityCodeTable.SecurityID, SecurityCodeTable.UserName " & _
                                      "From SecurityCodeTable  " & _
                                      "Where SecurityCodeTable.UserName > '" & Replace(Me.strCriteria, "'", "''") & "' " & _
                                      "Order By SecurityCodeTable.UserName"
    End Sub

    Protected Overrides Sub CreateLookBackward()

        Me.cmdSQLSelect.CommandText = "Select Top 1 SecurityCodeTable.SecurityID, SecurityCodeTable.UserName " & _
                                      "From SecurityCodeTable  " & _
                                      "Where SecurityCodeTable.UserName < '" & Replace(Me.strCriteria, "'", "''") & "' " & _
                                      "Order By SecurityCodeTable.UserName DESC"
    End Sub

    Protected Overrides Sub CreateLookCode()

        Me.cmdSQLSelect.CommandText = "Select Top 1 SecurityCodeTable.SecurityID, SecurityCodeTable.UserName " & _
                                      "From SecurityCodeTable  " & _
                                      "Where SecurityCodeTable.UserName >= '" & Replace(Me.strCriteria, "'", "''") & "' " & _
                                      "Order By SecurityCodeTable.UserName"
        Return

    End Sub
    Protected Overrides Sub CreateLookID()

        Me.cmdSQLSelect.CommandText = "Select Top 1 SecurityCodeTable.SecurityID, SecurityCodeTable.UserName " & _
                                      "From SecurityCodeTable  " & _
                                      "Where SecurityCodeTable.SecurityID >= " & Me.LookupID.ToString() & " " & _
                                      "Order By SecurityID"

    End Sub
    Protected Overrides Sub GetCurrentRow()
        Dim blnEmptyTable As Boolean = False
        'this function will get the field level members from the current row of the dataset.
        'subclasses should override this to get additional fields
        If IsNothing(Me.drCurrentRow) Then
            blnEmptyTable = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnEmptyTable = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnEmptyTable = True
        End If

        If blnEmptyTable = False Then
            fldIntSecurityID = CInt(Me.drCurrentRow.Item("SecurityID"))
            fldStrUserName = CStr(Me.drCurrentRow.Item("UserName"))

            If Not PerformingLookup Then
                fldStrPassword = CStr(drCurrentRow.Item("Password"))
            End If
        Else
            fldIntSecurityID = 0
            fldStrPassword = Space(0)
            fldStrUserName = Space(0)
        End If

    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UserName"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        'run when the DAL is first created to set the properties that are used for this object

        'name the table that is used in updating
        Me.TableName = "SecurityCodeTable"

        'set the filterlist
        Me.colFilters.Add("NO FILTER")
        'set the current filter
        Me.Filter = "NO FILTER"

        'set the sort orders avaiable
        Me.colSortOrders.Add(sortName)
        'set the current sort order
        Me.SortOrder = sortName

        Me.colSearches.Add("FIND FIRST")
        Me.colSearches.Add("CONTAINS")
        Me.TypeSearch = "FIND FIRST"
        Me.InitializeDataTable()


    End Sub
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'this sub will set the output columns of the data grid and other visual
        'elements required
        Dim strField As String = Me.FieldName
        Dim tsTableStyle As New DataGridTableStyle

        tsTableStyle = dg.TableStyles.Item(0)

        Dim tscName As New DataGridTextBoxColumn
        With tscName
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .Width = 450
        End With

        tsTableStyle.GridColumnStyles.Add(tscName)

        Dim tscPassword As New DataGridTextBoxColumn
        With tscPassword
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Password"
            .HeaderText = "Password"
            .ReadOnly = True
            .Width = 250
        End With

        tsTableStyle.GridColumnStyles.Add(tscPassword)

        tsTableStyle.MappingName = "SecurityCodeTable"

        dg.TableStyles.Add(tsTableStyle)

    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'code type
            Return eTypeCriteria.StringCriteria
        End Get
    End Property


End Class ''END CLASS DEFINITION clsSecurityCodeTable


Public Class clsSecurityReportsTable
    Inherits clsTableStandard

    Public fldIntReportID As Integer = 0
    Public fldIntSecurityID As Integer = 0
    Public fldStrSecurityItem As String = Space(0)
    Public fldB_Granted As Boolean = True

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'combined lists of security items, used for checking for missing elements and autofilling
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public colSecurityItems As New System.Collections.ArrayList




    Protected Overrides Sub CreateTable()
        'this function will fill the columns of the class level table and add the table to 
        'the typed dataset.  It will be called once upon initialization of the DAL object
        'and will never be called again
        With dtMaster.Columns
            .Add("ReportID", GetType(System.Int32))
            .Add("SecurityID", GetType(System.Int32))
            .Add("SecurityItem", GetType(System.String))
            .Add("Granted", GetType(System.Boolean))
        End With

        dtMaster.TableName = "SecurityReportsTable"

        dsMaster1.Tables.Add(dtMaster)

    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT * FROM SecurityReportsTable "

    End Function

    Protected Overrides Sub CreateSelectCommand()
        'the criteria is the security code to show
        Me.MaxRecords = 0
        Me.cmdSQLSelect.CommandText = Me.GetBasicSelectCommand() & " Where SecurityID  = " & Me.CriteriaParameter() & " Order By SecurityID, SecurityItem;"

    End Sub

    Private Function CriteriaParameter() As String
        Me.cmdSQLSelect.Parameters.Clear()
        Me.cmdSQLSelect.Parameters.AddWithValue("@Criteria", If(Me.strCriteria, Space(0)))
        Return "@Criteria"
    End Function

    Protected Overrides Sub CreateLookForward()
        Return

    End Sub

    Protected Overrides Sub CreateLookBackward()
        Return

    End Sub

    Protected Overrides Sub CreateLookCode()
        Return

    End Sub
    Protected Overrides Sub CreateLookID()
        Return

    End Sub
    Protected Overrides Sub GetCurrentRow()
        Dim blnEmptyTable As Boolean = False
        'this function will get the field level members from the current row of the dataset.
        'subclasses should override this to get additional fields
        If IsNothing(Me.drCurrentRow) Then
            blnEmptyTable = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnEmptyTable = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnEmptyTable = True
        End If

        If blnEmptyTable = False Then
            Me.fldIntReportID = CInt(Me.drCurrentRow.Item("ReportID"))
            Me.fldIntSecurityID = CInt(Me.drCurrentRow.Item("SecurityID"))
            fldStrSecurityItem = CStr(Me.drCurrentRow.Item("SecurityItem"))
            fldB_Granted = CBool(drCurrentRow.Item("Granted"))
        Else
            Me.fldIntReportID = 0
            Me.fldIntSecurityID = 0
            fldStrSecurityItem = Space(0)
            fldB_Granted = True
        End If

    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "SecurityItem"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        'run when the DAL is first created to set the properties that are used for this object

        'name the table that is used in updating
        Me.TableName = "SecurityReportsTable"

        'create the collection of all possible security items only during initialization
        Me.CreateSecurityCollection()

        Me.InitializeDataTable()

    End Sub
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'this sub will set the output columns of the data grid and other visual
        'elements required
        Dim strField As String = Me.FieldName
        Dim tsTableStyle As New DataGridTableStyle

        tsTableStyle = dg.TableStyles.Item(0)
        tsTableStyle.ReadOnly = False


        Dim tscSecurityItem As New DataGridTextBoxColumn
        With tscSecurityItem
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "SecurityItem"
            .HeaderText = "Security Item"
            .ReadOnly = True
            .Width = 240

        End With

        tsTableStyle.GridColumnStyles.Add(tscSecurityItem)

        Dim tscGranted As New DataGridBoolColumn
        With tscGranted
            .MappingName = "Granted"
            .HeaderText = "Granted"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
            .Width = 120

        End With

        tsTableStyle.GridColumnStyles.Add(tscGranted)


        tsTableStyle.MappingName = "SecurityReportsTable"

        dg.TableStyles.Add(tsTableStyle)

    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'code type
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property
    Private Sub CreateSecurityCollection()
        Dim colItems As System.Collections.ArrayList = Me.colSecurityItems
        colItems.Clear()

        colItems.Add("Adjustment Reports")
        colItems.Add("Assembly Code List")
        colItems.Add("Bin Shelf Code List")
        colItems.Add("Category Code List")
        colItems.Add("Class Code List")
        colItems.Add("Component Code List")
        colItems.Add("Cost Code List")
        colItems.Add("Customer Code List")
        colItems.Add("Department Code List")
        colItems.Add("Employee Reports")
        colItems.Add("Fluid Ticket Reports")
        colItems.Add("Inventory Master Reports")
        colItems.Add("License Code List")
        colItems.Add("Location Code List")
        colItems.Add("Model Code List")
        colItems.Add("Manufacturer Code List")
        colItems.Add("Maintenance Analysis Reports")
        colItems.Add("Operating Cost Reports")
        colItems.Add("Part Code List")
        colItems.Add("Part Usage Report")
        colItems.Add("PM Group Code List")
        colItems.Add("PM Group Schedule List")
        colItems.Add("Pre Trip Inspection List")
        colItems.Add("Purchase Order Reports")
        colItems.Add("Price Level List")
        colItems.Add("Reason Code List")
        colItems.Add("Repair Code List")
        colItems.Add("Return Inventory Reports")
        colItems.Add("Repair Order Reports")
        colItems.Add("Sales Tax Reports")
        colItems.Add("Security Master List")
        colItems.Add("Supplies Report")
        colItems.Add("Tax Code List")
        colItems.Add("Tank Code List")
        colItems.Add("Terms Code List")
        colItems.Add("Tire Definition Code List")
        colItems.Add("Tire Manufacturer Code List")
        colItems.Add("Tire Loctaion Code List")
        colItems.Add("Transfer Inventory Reports")
        colItems.Add("Type Fluid Code List")
        colItems.Add("Other Code List")
        colItems.Add("Unit Maintenance Record")
        colItems.Add("Unit Component List")
        colItems.Add("Unit Cost Analysis Reports")
        colItems.Add("Unit Master List")
        colItems.Add("Unit License & Permit Reports")
        colItems.Add("Unit Meter Report")
        colItems.Add("Unit Parts List")
        colItems.Add("Unit Picture Reports")
        colItems.Add("Unit PM Schedule List")
        colItems.Add("Unit Recurring Charge List")
        colItems.Add("Unit Statistics Reports")
        colItems.Add("Unit Tickler List")
        colItems.Add("Unit Tracker Reports")
        colItems.Add("Unit Status Code List")
        colItems.Add("Vendor Code List")

        colItems.Sort()
    End Sub

    Public Sub CheckAllPermissionsExist(ByVal lngSecurityID As Integer)
        'this function will check each current possible security item
        'against the security table for the passed id

        Dim strText As String = Space(0)
        Dim cmdCheck As New SqlClient.SqlCommand
        Dim intReturnValue As Integer = 0

        If lngSecurityID = 0 Then Exit Sub

        cmdCheck.Connection = Me.SQLConnection
        cmdCheck.CommandTimeout = constIntTimeOut
        cmdCheck.Transaction = Me.Transaction
        With Me.DataTable
            'first clear the datatable
            .Rows.Clear()
        End With

        For Each strText In Me.colSecurityItems
            cmdCheck.CommandText = "Select * From SecurityReportsTable Where SecurityID = " & lngSecurityID & " AND SecurityItem = '" & strText & "'"
            intReturnValue = CInt(cmdCheck.ExecuteScalar())
        Next

    End Sub
    Public Function CheckPermission(ByVal lngSecurityID As Integer, ByVal strText As String) As Boolean
        'this function will check the db for a record with these two parameters
        'if there is no record then return true
        Dim cmdCheck As New SqlClient.SqlCommand
        Dim datCheck As New SqlClient.SqlDataAdapter
        Dim drCheck As DataRow
        Dim dtCheck As New DataTable

        cmdCheck.Connection = Me.SQLConnection
        cmdCheck.CommandTimeout = constIntTimeOut
        cmdCheck.Transaction = Me.Transaction
        cmdCheck.CommandText = "Select * From SecurityReportsTable Where SecurityID = " & lngSecurityID & " AND SecurityItem = @SecurityItem"
        cmdCheck.Parameters.AddWithValue("@SecurityItem", If(strText, Space(0)))

        datCheck.SelectCommand = cmdCheck
        datCheck.Fill(dtCheck)

        If dtCheck.Rows.Count > 0 Then
            'they do have a record
            'check the item for permission

            drCheck = dtCheck.Rows(0)
            If CStr(drCheck.Item("Granted")) = "False" Then
                'they do not
                Return False

            Else
                Return True
            End If
        Else
            Return True
        End If


    End Function
End Class ''END CLASS DEFINITION clsSecurityReportsTable
