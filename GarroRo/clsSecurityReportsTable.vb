' Keeps one row per security group and report name in SecurityReportsTable, recording whether that
' group may run the report. The inherited table machinery reads and writes rows through the public
' fields: GetCurrentRow copies the current row into them and SaveCurrentRow copies them back. The
' parameterized commands built here do the actual SQL work. InitializeClass must run first,
' because it sets the table name and fills the sorted list of report names before the data table
' is set up. CheckAllPermissionsExist adds a granted row for each listed name a group lacks, and
' CheckPermission answers for a single name, allowing it when no row is stored.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsSecurityReportsTable
    Inherits clsTableStandard

    ''' <summary>
    ''' These fields mirror the current row, and their initial values are the same blank-record
    ''' defaults that GetCurrentRow restores.
    ''' </summary>
    Public fldIntReportID As Integer = 0
    Public fldIntSecurityID As Integer = 0
    Public fldStrSecurityItem As String = Space(0)
    Public fldB_Granted As Boolean = True

    'Security Report reports information
    Public colSecurityItems As New ArrayList

    ''' <summary>
    ''' The column names here must match the source columns of the command parameters and the grid
    ''' MappingNames, or values will not bind.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("ReportID", System.Type.GetType("System.Int32"))
            .Add("SecurityID", System.Type.GetType("System.Int32"))
            .Add("SecurityItem", System.Type.GetType("System.String"))
            .Add("Granted", System.Type.GetType("System.Boolean"))
        End With
        ' SetDataGrid gives its table style this same MappingName, so the style only applies while
        ' the two names agree.
        dtMaster.TableName = "SecurityReportsTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String

        ' The trailing space lets the callers append a WHERE clause directly.
        GetBasicSelectCommand = "SELECT * FROM SecurityReportsTable "

    End Function

    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' The Original row version is used so the stored row is still found even if ReportID
            ' was changed in memory.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ReportID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReportID", System.Data.DataRowVersion.Original, Nothing))
        End With
        ' This deletes the one report row keyed by its original ReportID.
        cmdSQLDelete.CommandText = "DELETE FROM SecurityReportsTable WHERE (ReportID = @Original_ReportID)"
    End Sub
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@SecurityID", System.Data.SqlDbType.Int, 4, "SecurityID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SecurityItem", System.Data.SqlDbType.VarChar, 40, "SecurityItem"))
            .Add(New System.Data.SqlClient.SqlParameter("@Granted", System.Data.SqlDbType.Bit, 1, "Granted"))
        End With
        ' The batch re-selects the inserted row by @@IDENTITY so the adapter can refresh the
        ' in-memory row with the server-assigned ReportID.
        cmdSQLInsert.CommandText = "INSERT INTO SecurityReportsTable(SecurityID, SecurityItem, Granted ) VALUES (@SecurityID, @SecurityItem, @Granted); " & GetBasicSelectCommand() & " WHERE (ReportID = @@IDENTITY)"

    End Sub
    Protected Overrides Sub CreateSelectCommand()
        MaxRecords = 0
        ' The same command object is rebuilt on every call, so the old @SecurityID is dropped
        ' first and only one copy holds the current Criteria.
        If cmdSQLSelect.Parameters.Contains("@SecurityID") Then
            cmdSQLSelect.Parameters.RemoveAt("@SecurityID")
        End If
        cmdSQLSelect.Parameters.Add("@SecurityID", System.Data.SqlDbType.Int).Value = Criteria
        ' Every returned row shares one SecurityID, so in practice the rows come back in
        ' alphabetical order by SecurityItem.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where SecurityID  = @SecurityID Order By SecurityID, SecurityItem;"
    End Sub
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@SecurityID", System.Data.SqlDbType.Int, 4, "SecurityID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SecurityItem", System.Data.SqlDbType.VarChar, 40, "SecurityItem"))
            .Add(New System.Data.SqlClient.SqlParameter("@Granted", System.Data.SqlDbType.Bit, 1, "Granted"))
            ' The Original_ values make the update optimistic: the row changes only if every
            ' stored value still matches what was loaded, so a row edited elsewhere meanwhile
            ' matches zero rows.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ReportID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReportID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Granted", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Granted", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SecurityID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SecurityID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SecurityItem", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SecurityItem", System.Data.DataRowVersion.Original, Nothing))
            ' This takes the current ReportID, which the trailing SELECT uses to return the
            ' updated row.
            .Add(New System.Data.SqlClient.SqlParameter("@ReportID", System.Data.SqlDbType.Int, 4, "ReportID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE SecurityReportsTable SET SecurityID = @SecurityID, SecurityItem = @SecurityItem" & _
            ", Granted = @Granted WHERE (ReportID = @Original_ReportID) AND (Granted = @Original_Granted) AND (SecurityID = @Original_SecurityID) AND " & _
            "(SecurityItem = @Original_SecurityItem);" & GetBasicSelectCommand() & " WHERE (ReportID = @ReportID)"
    End Sub
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub

    ''' <summary>
    ''' A row counts as new when it is missing, detached, or has no SecurityID yet, for example a
    ''' row added but never saved; the fields are then reset to their defaults.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim blnNew As Boolean = False
        If IsNothing(drCurrentRow) Then
            blnNew = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNew = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNew = True
        End If

        If blnNew = False Then

            ' These assignments convert from Object implicitly, so a DBNull in any of these
            ' columns would throw here rather than fall back to a default.
            fldIntReportID = drCurrentRow("ReportID")
            fldIntSecurityID = drCurrentRow("SecurityID")
            fldStrSecurityItem = drCurrentRow("SecurityItem")
            fldB_Granted = drCurrentRow("Granted")

        Else


            fldIntReportID = 0
            fldIntSecurityID = 0
            fldStrSecurityItem = Space(0)
            fldB_Granted = True

        End If

    End Sub
    ''' <summary>
    ''' ReportID is not written back because the server assigns it. This method needs drCurrentRow
    ''' to be set.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow("SecurityID") = fldIntSecurityID
        drCurrentRow("SecurityItem") = fldStrSecurityItem
        drCurrentRow("Granted") = fldB_Granted
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ''nothing to add to the lookup control...all done in table
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "SecurityItem"
        End Get
    End Property

    ''' <summary>
    ''' The report list is filled before InitializeDataTable runs.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "SecurityReportsTable"
        CreateSecurityCollection()
        InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsForSetup As New DataGridTableStyle
        Dim strDisplayField As String = Me.FieldName

        ' The newly created style is replaced by the grid's first existing style, so the grid must
        ' already hold at least one.
        tsForSetup = dg.TableStyles.Item(0)
        With tsForSetup
            ' The style is left editable, but both columns are read-only, so the grid only
            ' displays the permissions.
            .ReadOnly = False
        End With

        Dim txtTextBoxColumn1 As New DataGridTextBoxColumn
        With txtTextBoxColumn1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "SecurityItem"
            .HeaderText = "Security Item"
            ' Disabling the cell's text box as well keeps the report names from being typed over.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 240
        End With
        tsForSetup.GridColumnStyles.Add(txtTextBoxColumn1)


        Dim chkGranted As New DataGridBoolColumn
        With chkGranted
            .MappingName = "Granted"
            .HeaderText = "Granted"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
            .Width = 120
        End With
        tsForSetup.GridColumnStyles.Add(chkGranted)

        tsForSetup.MappingName = "SecurityReportsTable"
        dg.TableStyles.Add(tsForSetup)

    End Sub

    ''' <summary>
    ''' Criteria is reported as numeric because CreateSelectCommand binds it as the integer
    ''' SecurityID.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property

    ''' <summary>
    ''' The longest name, "Employee Payroll &amp; Productivity Reports", has 39 characters, which
    ''' fits the 40-character SecurityItem parameter; any new name must stay within that length.
    ''' </summary>
    Private Sub CreateSecurityCollection()
        With colSecurityItems
            .Clear()
            .Add("Adjustment Reports")
            .Add("Assembly Code List")
            .Add("Bin Shelf Code List")
            .Add("Category Code List")
            .Add("Class Code List")
            .Add("Component Code List")
            .Add("Contract Code List")
            .Add("Cost Code List")
            .Add("Customer Code List")
            .Add("Department Code List")
            .Add("Employee Reports")
            .Add("Employee Payroll & Productivity Reports")
            .Add("Fluid Ticket Reports")
            .Add("Hose Code List")
            .Add("Inventory Master Reports")
            .Add("Inventory Transaction Reports")
            .Add("Invoice Reports")
            .Add("Job Code List")
            .Add("License Code List")
            .Add("Location Code List")
            .Add("Model Code List")
            .Add("Manufacturer Code List")
            .Add("Maintenance Analysis Reports")
            .Add("Operating Cost Reports")
            .Add("Part Code List")
            .Add("Part Usage Report")
            .Add("PM Group Code List")
            .Add("PM Group Schedule List")
            .Add("Pre Trip Inspection List")
            .Add("Purchase Order Reports")
            .Add("Price Level List")
            .Add("Quick Receive Inventory Reports")
            .Add("Reason Code List")
            .Add("Repair Code List")
            .Add("Return Inventory Reports")
            .Add("Repair Order Reports")
            .Add("Sales Tax Reports")
            .Add("Security Master List")
            .Add("Supplies Report")
            .Add("Tax Code List")
            .Add("Tank Code List")
            .Add("Terms Code List")
            .Add("Tire Definition Code List")
            .Add("Tire Manufacturer Code List")
            .Add("Tire Loctaion Code List")
            .Add("Tire Inventory Reports")
            .Add("Transfer Inventory Reports")
            .Add("Type Fluid Code List")
            .Add("Other Code List")
            .Add("Unit Maintenance Record")
            .Add("Unit Component List")
            .Add("Unit Cost Analysis Reports")
            .Add("Unit Master List")
            .Add("Unit License & Permit Reports")
            .Add("Unit Meter Report")
            .Add("Unit Parts List")
            .Add("Unit Picture Reports")
            .Add("Unit PM Schedule List")
            .Add("Unit Recurring Charge List")
            .Add("Unit Statistics Reports")
            .Add("Unit Tickler List")
            .Add("Unit Tracker Reports")
            .Add("Unit Warranty Reports")
            .Add("Unit Status Code List")
            .Add("Vendor Code List")
            ' Sorting after the adds means the order of the Add lines does not matter.
            .Sort()
        End With
    End Sub

    ''' <summary>
    ''' For the group given, each listed report name with no stored row gets a new row granting
    ''' access. A zero ID does nothing.
    ''' </summary>
    Public Sub CheckAllPermissionsExist(ByVal lngSecurityID As Integer)

        'check to see if this group has permission set for all items listed here
        'if not...grant all access and store the permission record...

        Dim cmdMaster As New SqlClient.SqlCommand
        Dim strMaster As String = Space(0)
        Dim intFound As Integer = 0

        If lngSecurityID = 0 Then Exit Sub

        cmdMaster.Connection = SQLConnection
        cmdMaster.CommandTimeout = constIntTimeOut
        cmdMaster.Transaction = Transaction

        ' Rows.Clear removes the cached rows without marking them deleted, so no stored rows are
        ' deleted; the in-memory table then holds only what this loop adds.
        DataTable.Rows.Clear()

        For Each strMaster In colSecurityItems
            cmdMaster.CommandText = "Select * From SecurityReportsTable Where SecurityID = @SecurityID AND SecurityItem = @SecurityItem"
            ' The one command object is reused for every name, so its parameters are cleared each
            ' time before they are added again.
            cmdMaster.Parameters.Clear()
            cmdMaster.Parameters.AddWithValue("@SecurityID", lngSecurityID)
            cmdMaster.Parameters.AddWithValue("@SecurityItem", strMaster)
            ' ExecuteScalar returns Nothing when no row matches, and that converts to 0. A match
            ' yields the first column of the first row instead.
            intFound = cmdMaster.ExecuteScalar
            If intFound = 0 Then
                ' A missing name is filled in through the inherited NewRecord/SaveRecord cycle
                ' using the public fields, so CheckAllPermissionsExist follows the same save path
                ' as an edit.
                NewRecord()
                fldIntSecurityID = lngSecurityID
                fldStrSecurityItem = strMaster
                fldB_Granted = True
                SaveRecord()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads the stored row for one group and report name. The result is True unless a row exists
    ''' with Granted false, so a name with no row is allowed.
    ''' </summary>
    Public Function CheckPermission(ByVal lngSecurityID As Integer, ByVal strText As String) As Boolean

        Dim cmdMaster As New SqlClient.SqlCommand
        Dim cmdAdapt As New SqlClient.SqlDataAdapter
        Dim drGranted As System.Data.DataRow
        Dim dtGranted As New System.Data.DataTable

        cmdMaster.Connection = SQLConnection
        cmdMaster.CommandTimeout = constIntTimeOut
        cmdMaster.Transaction = Transaction

        cmdMaster.CommandText = "Select * From SecurityReportsTable Where SecurityID = @SecurityID AND SecurityItem = @SecurityItem"
        cmdMaster.Parameters.AddWithValue("@SecurityID", lngSecurityID)
        ' A Nothing text is sent as an empty string, so the parameter always carries a value.
        cmdMaster.Parameters.AddWithValue("@SecurityItem", If(strText, String.Empty))

        cmdAdapt.SelectCommand = cmdMaster
        cmdAdapt.Fill(dtGranted)

        ' If duplicate rows exist, only the first one returned decides the answer.
        If dtGranted.Rows.Count > 0 Then
            drGranted = dtGranted.Rows(0)
            ' CStr of a Boolean False gives "False", so this test picks out rows that deny access.
            If CStr(drGranted("Granted")) = "False" Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

End Class
