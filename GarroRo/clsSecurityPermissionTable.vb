Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
''' <summary>
''' Keeps one row per security group and screen or process name in SecurityPermissionTable, each
''' with a Granted flag and a ReadOnly flag. GetCurrentRow and SaveCurrentRow move the current
''' DataRow into and out of the fld* fields, and the commands below move dtMaster rows to and from
''' the database. CheckPermission and CheckIsReadOnly query the database directly and do not use
''' dtMaster.
''' </summary>
Public Class clsSecurityPermissionTable
    Inherits clsTableStandard


    ''' <summary>
    ''' Identity key of the row. It is read in GetCurrentRow and never written back, because the
    ''' database assigns it on insert.
    ''' </summary>
    Public fldIntPermissionID As Integer
    Public fldIntSecurityID As Integer
    Public fldStrSecurityItem As String
    Public fldB_Granted As Boolean
    ''' <summary>
    ''' False after construction, but GetCurrentRow sets it to True when there is no usable row, so
    ''' the empty-row value differs from the constructor's.
    ''' </summary>
    Public fldB_ReadOnly As Boolean
    ''' <summary>
    ''' Names of every screen or process covered. It is rebuilt as a new list by
    ''' CreateSecurityCollection during InitializeClass and walked by CheckAllPermissionsExist.
    ''' </summary>
    Public colSecurityItems As ArrayList

    Public Sub New()

        '================================================================
        ' Assign values to Field Variables
        '================================================================

        fldIntPermissionID = 0
        fldIntSecurityID = 0
        fldStrSecurityItem = Space(0)
        fldB_Granted = True
        fldB_ReadOnly = False

        colSecurityItems = New ArrayList

    End Sub

    '================================================================
    ' Create the Table for data storage
    '================================================================
    Protected Overrides Sub CreateTable()

        ' The names must match the database columns and the parameter source columns below. The
        ' order also matters, because GetCurrentRow tests index 1, SecurityID, for DBNull.
        With dtMaster.Columns
            .Add("PermissionID", Type.GetType("System.Int32"))
            .Add("SecurityID", Type.GetType("System.Int32"))
            .Add("SecurityItem", Type.GetType("System.String"))
            .Add("Granted", Type.GetType("System.Boolean"))
            .Add("ReadOnly", Type.GetType("System.Boolean"))
        End With

        ' CreateSelectCommand and SetDataGrid use the same table name, so the three must stay in
        ' step.
        dtMaster.TableName = "SecurityPermissionTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub


    '================================================================
    ' Table Specific Commands
    '================================================================
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The trailing space lets a WHERE clause follow directly; the insert batch, the update
        ' batch and CreateSelectCommand extend this text.
        Return "SELECT * FROM SecurityPermissionTable "
    End Function

    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters

            ' Uses the Original version because a deleted DataRow keeps only its original values.
            .Add(New SqlClient.SqlParameter("@Original_PermissionID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PermissionID", DataRowVersion.Original, Nothing))

        End With

        ' Deletes by key alone, without checking the flags or the item name.
        cmdSQLDelete.CommandText = "DELETE FROM SecurityPermissionTable WHERE (PermissionID = @Original_PermissionID)"

    End Sub

    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert.Parameters
            ' Values come from the same-named dtMaster columns of each inserted row. PermissionID
            ' is left out so the database identity supplies it.
            .Add(New SqlClient.SqlParameter("@SecurityID", SqlDbType.Int, 4, "SecurityID"))
            .Add(New SqlClient.SqlParameter("@SecurityItem", SqlDbType.NVarChar, 40, "SecurityItem"))
            .Add(New SqlClient.SqlParameter("@Granted", SqlDbType.Bit, 1, "Granted"))
            .Add(New SqlClient.SqlParameter("@ReadOnly", SqlDbType.Bit, 1, "ReadOnly"))

        End With

        ' The SELECT after the INSERT returns the new row by @@IDENTITY, so the adapter can copy
        ' the assigned PermissionID back into the DataRow.
        cmdSQLInsert.CommandText = "INSERT INTO SecurityPermissionTable(SecurityID, SecurityItem, Granted, ReadOnly) " & _
                            "VALUES (@SecurityID, @SecurityItem, @Granted, @ReadOnly); " & GetBasicSelectCommand() & _
                            " WHERE (PermissionID = @@IDENTITY)"

    End Sub

    Protected Overrides Sub CreateSelectCommand()

        ' Set before the command text is built, on every call.
        MaxRecords = 0
        ' Criteria is appended without quotes and must hold a plain number. Example: Criteria "7"
        ' selects every permission row of group 7, ordered by item name.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where SecurityID  = " & Criteria & _
                                    " Order By SecurityID, SecurityItem;"

    End Sub

    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters
            ' The current values supply the SET list; the Original_ parameters below supply the
            ' WHERE.
            .Add(New SqlClient.SqlParameter("@SecurityID", SqlDbType.Int, 4, "SecurityID"))
            .Add(New SqlClient.SqlParameter("@SecurityItem", SqlDbType.NVarChar, 40, "SecurityItem"))
            .Add(New SqlClient.SqlParameter("@Granted", SqlDbType.Bit, 1, "Granted"))
            .Add(New SqlClient.SqlParameter("@ReadOnly", SqlDbType.Bit, 1, "ReadOnly"))

            ' The WHERE compares all five original values. An edit made elsewhere since the row
            ' was loaded makes the UPDATE affect zero rows, and the adapter then reports a
            ' concurrency failure instead of overwriting it.
            .Add(New SqlClient.SqlParameter("@Original_PermissionID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PermissionID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Granted", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Granted", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SecurityID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SecurityID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SecurityItem", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SecurityItem", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ReadOnly", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReadOnly", DataRowVersion.Original, Nothing))

            ' Takes the current PermissionID, which the follow-up SELECT uses to return the
            ' updated row and refresh the DataRow.
            .Add(New SqlClient.SqlParameter("@PermissionID", SqlDbType.Int, 4, "PermissionID"))
        End With

        cmdSQLUpdate.CommandText = "UPDATE SecurityPermissionTable " & _
                                    "SET SecurityID = @SecurityID, " & _
                                    "SecurityItem = @SecurityItem, " & _
                                    "Granted = @Granted, " & _
                                    "ReadOnly = @ReadOnly " & _
                                "WHERE (PermissionID = @Original_PermissionID) AND " & _
                                    "(Granted = @Original_Granted) AND " & _
                                    "(SecurityID = @Original_SecurityID) AND " & _
                                    "(SecurityItem = @Original_SecurityItem) AND " & _
                                    "(ReadOnly = @Original_ReadOnly); " & _
                                    GetBasicSelectCommand() & _
                                " WHERE (PermissionID = @PermissionID)"

    End Sub


    '================================================================
    ' Lookup Commands
    '================================================================

    Protected Overrides Sub CreateLookForward()


    End Sub


    Protected Overrides Sub CreateLookBackward()

    End Sub

    Protected Overrides Sub CreateLookCode()

    End Sub
    Protected Overrides Sub CreateLookID()


    End Sub


    '*******************************************************
    ' Code below this line is standard as well but should 
    ' not have to be changed if the TableDefinition is done correctly.
    '*******************************************************

    Protected Overrides Sub GetCurrentRow()
        '================================================================
        ' Assign Current Row Values
        ' Warning - Row(1) should be the 1st Field after PK
        '================================================================

        Dim boolIsNothing As Boolean = False

        ' No data means no current row, a detached row, or a DBNull SecurityID at index 1. The key
        ' is not tested because a new row's PermissionID may still be null.
        If IsNothing(drCurrentRow) Then
            boolIsNothing = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            boolIsNothing = True
        ElseIf IsDBNull(drCurrentRow(1)) Then   ' Can be the 1st field after PK, but do not use PK because it might be null.
            boolIsNothing = True
        End If


        If boolIsNothing = False Then
            ' Implicit conversions from Object under Option Strict Off. They expect non-null
            ' values in these columns.
            fldIntPermissionID = drCurrentRow("PermissionID")
            fldIntSecurityID = drCurrentRow("SecurityID")
            fldStrSecurityItem = drCurrentRow("SecurityItem")
            fldB_Granted = drCurrentRow("Granted")
            fldB_ReadOnly = drCurrentRow("ReadOnly")
        Else
            ' Resets the fields for callers when there is no current row; ReadOnly becomes True
            ' here, unlike its value in the constructor.
            fldIntPermissionID = 0
            fldIntSecurityID = 0
            fldStrSecurityItem = Space(0)
            fldB_Granted = True
            fldB_ReadOnly = True
        End If
    End Sub


    Protected Overrides Sub SaveCurrentRow()
        ' Writes every field except PermissionID, whose value belongs to the database.
        drCurrentRow("SecurityID") = fldIntSecurityID
        drCurrentRow("SecurityItem") = fldStrSecurityItem
        drCurrentRow("Granted") = fldB_Granted
        drCurrentRow("ReadOnly") = fldB_ReadOnly
    End Sub


    '*****************************************************
    ' Permission to Undo Complete Delete is based on the 
    ' Lookup list as well. If lookup displays more than 1 field
    ' then this routine should add all the additional fields to the collection
    '*****************************************************
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    ''' <summary>
    ''' Names the column used as the record's display text.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            'Place name of field used for display here.
            FieldName = "SecurityItem"
        End Get
    End Property
    '*******************************************************************************
    '   InitializeClass
    '
    '   This routine sets the Table name and sets up the select and update SQL
    '*******************************************************************************
    Public Overrides Sub InitializeClass()
        '================================================================
        ' Assign Table Name
        '================================================================
        TableName = "SecurityPermissionTable"
        ' Builds the item list on each InitializeClass.
        CreateSecurityCollection()
        '================================================================
        ' Initialize Class
        '================================================================
        InitializeDataTable()
    End Sub


    '*******************************************************************************
    '   SetDataGrid
    '
    '   This routine returns the table style
    '*******************************************************************************
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        '================================================================
        ' Setup Datagrid
        '================================================================

        Dim tsSQL As New DataGridTableStyle
        Dim column As DataGridBoolColumn
        Dim textColumn As DataGridTextBoxColumn
        Dim strMap As String

        strMap = FieldName

        ' get the existing table style
        tsSQL = dg.TableStyles.Item(0)

        ' The style itself stays editable while each added column is read-only.
        With tsSQL
            .ReadOnly = False
        End With

        ' Item names are shown in a read-only column with a disabled TextBox, so they cannot be
        ' typed over in the grid.
        textColumn = New DataGridTextBoxColumn
        With textColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "SecurityItem"
            .HeaderText = "Security Item"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 230
        End With
        tsSQL.GridColumnStyles.Add(textColumn)

        ' Check-box column for Granted, read-only in this grid.
        column = New DataGridBoolColumn
        With column
            .MappingName = "Granted"
            .HeaderText = "Granted"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
            .Width = 60
        End With
        tsSQL.GridColumnStyles.Add(column)

        ' Check-box column for ReadOnly, bound by MappingName to the dtMaster column of that name
        ' and also read-only here.
        column = New DataGridBoolColumn
        With column
            .Alignment = HorizontalAlignment.Center
            .MappingName = "ReadOnly"
            .HeaderText = "Read Only"
            .ReadOnly = True
            .Width = 70
        End With
        tsSQL.GridColumnStyles.Add(column)

        ' Must match dtMaster.TableName, or the grid will not apply this style.
        tsSQL.MappingName = "SecurityPermissionTable"

        dg.TableStyles.Add(tsSQL)

    End Sub
    '*******************************************************************************
    'Table Type:
    '   0 = tlngTypeKey                 - code is full key
    '   1 = tlngTypeNormal              - code is full key and table is type coded
    '   2 = tlngTypeParent              - code is Key and table requires children records
    '   3 = tlngTypeChild               - code is full key, but table is children and
    '       parent code is required to make full key.  Load from tblPR_GeneralLabels
    '       where strCode = 'tblPR_WCCodes' and strType = Parent Code
    '       sample is tblPRWC
    '*******************************************************************************
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Marks Criteria as numeric, which fits CreateSelectCommand embedding it without
            ' quotes.
            TypeCriteria = eTypeCriteria.NumericCriteria
        End Get
    End Property


    Private Sub CreateSecurityCollection()

        '===================================================
        'Must be listed in Page before data will load
        '===================================================
        colSecurityItems = New ArrayList

        With colSecurityItems

            .Clear()

            ' Each name is stored as SecurityItem, and callers of CheckPermission and
            ' CheckIsReadOnly must pass exactly the same text to find its row.
            .Add("Adjustment Entry Table")
            .Add("Assembly Code Table")
            .Add("Automated Purchase Order")
            .Add("Bin Shelf Code Table")
            .Add("Category Code Table")
            .Add("Class Code Table")
            .Add("Component Code Table")
            .Add("Cost Code Table")
            .Add("Contract Code Table")
            .Add("Customer Code Table")
            .Add("Department Code Table")
            .Add("Due PMs Table Menu Option")
            .Add("Employee License & Certification Table")
            .Add("Employee Master Table")
            .Add("Fluid Ticket Entry Table")
            .Add("Hose Code Table")
            .Add("Inventory Master Table")
            .Add("Inventory Transaction Table")
            .Add("Invoice PO Table")
            .Add("Job Code Table")
            .Add("License Code Table")
            .Add("Location Code Table")
            .Add("Maintenance History Review")
            .Add("Model Code Table")
            .Add("Manufacturer Code Table")
            .Add("Other Code Table")
            .Add("Part Code Table")
            .Add("Payroll Entry Table")
            .Add("PM Group Code Table")
            .Add("PM Group Schedule Table")
            .Add("Purchase Order")
            .Add("Posted Fluid Ticket Table")
            .Add("Post Fluid Ticket Process")
            .Add("Pre Trip Inspection Table")
            .Add("Price Level Table")
            .Add("Reason Code Table")
            .Add("Repair Code Table")
            .Add("Return Inventory Table")
            .Add("Repair Order Table")
            .Add("Receive PO Table")
            .Add("Quick Receive Inventory")
            .Add("Security Master Table")
            .Add("System Control Table")
            .Add("Supplies Table")
            .Add("Tank Code Table")
            .Add("Tax Code Table")
            .Add("Terms Code Table")
            .Add("Time Tracker Table")
            .Add("Tire Definition Code Table")
            .Add("Tire Manufacturer Code Table")
            .Add("Type Fluid Code Table")
            .Add("Tire Flat Table")
            .Add("Tire Inventory Table")
            .Add("Tire Location Code Table")
            .Add("Tire Retread Table")
            .Add("Transfer Inventory Table")
            .Add("Tracker History Table")
            .Add("Tracker Master Table")
            ' This name is also added earlier in the list, so after Sort it appears twice and
            ' CheckAllPermissionsExist looks it up twice.
            .Add("Other Code Table")
            .Add("Unit Component Table")
            .Add("Unit License & Permit Table")
            .Add("Unit Parts Table")
            .Add("Unit Master Table")
            .Add("Unit Meter Table")
            .Add("Unit Picture Table")
            .Add("Unit PM Schedule Table")
            .Add("Unit Recurring Charge Table")
            .Add("Unit Status Code Table")
            .Add("Unit Tickler Table")
            .Add("Unit Statistics Table")
            .Add("Vendor History Table")
            .Add("Vendor Code Table")
            ' The default string comparison orders the list alphabetically, which sets the order
            ' in which missing rows are created.
            .Sort()
        End With

    End Sub

    ''' <summary>
    ''' Adds a row for each listed item the group does not yet have, as granted and not read-only.
    ''' colSecurityItems is filled only by InitializeClass, so that must run first.
    ''' </summary>
    Public Sub CheckAllPermissionsExist(ByVal lngSecurityID As Integer)

        'check the count on all pages.  
        'if count < 1, then copy all records to this group's permissions
        Dim strItem As String = Space(0)
        Dim objSQLCmd As New SqlClient.SqlCommand
        Dim lngResult As Integer = 0

        ' Zero is taken to mean no group, and nothing is created.
        If lngSecurityID = 0 Then
            Exit Sub
        End If

        With objSQLCmd
            ' The lookups use the class's own connection and current transaction.
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
        End With

        For Each strItem In colSecurityItems
            With objSQLCmd
                .CommandText = "Select * From SecurityPermissionTable Where SecurityID = @SecurityID" _
                                        & " AND SecurityItem = @SecurityItem"
                ' One command object is reused, so the previous item's parameters are cleared
                ' before the new ones are added.
                .Parameters.Clear()
                .Parameters.AddWithValue("@SecurityID", lngSecurityID)
                .Parameters.AddWithValue("@SecurityItem", strItem)
            End With

            ' ExecuteScalar yields the first column of the first matching row, or Nothing when
            ' there is none. Nothing converts to 0 under Option Strict Off, which marks the item
            ' as missing.
            lngResult = objSQLCmd.ExecuteScalar
            If lngResult = 0 Then
                ' The fields are set after NewRecord and before SaveRecord; SaveCurrentRow copies
                ' them into drCurrentRow. Example: group 5 missing "Tax Code Table" gets the row
                ' (5, "Tax Code Table", True, False).
                NewRecord()
                fldIntSecurityID = lngSecurityID
                fldStrSecurityItem = strItem
                fldB_Granted = True
                fldB_ReadOnly = False
                SaveRecord()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Reports whether the group may only view the named screen. With no matching row it returns
    ''' True, so unknown items are read-only, the opposite default to CheckPermission.
    ''' </summary>
    Public Function CheckIsReadOnly(ByVal lngSecurityID As Integer, ByVal strText As String) As Boolean
        Dim objSQLCmd As New SqlClient.SqlCommand
        Dim objSQLDA As New SqlClient.SqlDataAdapter
        Dim dt As New DataTable
        Dim dr As DataRow

        With objSQLCmd
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
            ' Only the ReadOnly column is needed. If several rows match, only the first one is
            ' used.
            .CommandText = "Select ReadOnly From SecurityPermissionTable Where SecurityID = @SecurityID" _
                                & " AND SecurityItem = @SecurityItem"
            .Parameters.AddWithValue("@SecurityID", lngSecurityID)
            ' A Nothing strText becomes an empty string, so the parameter always carries a value.
            .Parameters.AddWithValue("@SecurityItem", If(strText, String.Empty))
        End With

        objSQLDA.SelectCommand = objSQLCmd
        objSQLDA.Fill(dt)

        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            ' CStr of a Boolean gives "True" or "False". Example: ReadOnly stored as 0 returns
            ' False and the screen is editable; stored as 1 returns True.
            If CStr(dr("ReadOnly")) = "False" Then
                Return False
            Else
                Return True
            End If

        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reports whether the group may use the named screen. With no matching row it returns True, so
    ''' only a stored Granted of False denies.
    ''' </summary>
    Public Function CheckPermission(ByVal lngSecurityID As Integer, ByVal strText As String) As Boolean
        Dim objSQLCmd As New SqlClient.SqlCommand
        Dim objSQLDA As New SqlClient.SqlDataAdapter
        Dim dt As New DataTable
        Dim dr As DataRow

        With objSQLCmd
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            .Transaction = Transaction
            .CommandText = "Select * From SecurityPermissionTable Where SecurityID = @SecurityID" _
                                & " AND SecurityItem = @SecurityItem"
            .Parameters.AddWithValue("@SecurityID", lngSecurityID)
            ' A Nothing strText becomes an empty string, so the parameter always carries a value.
            .Parameters.AddWithValue("@SecurityItem", If(strText, String.Empty))
        End With

        objSQLDA.SelectCommand = objSQLCmd
        objSQLDA.Fill(dt)

        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            ' CStr of the Boolean compared with "False" tests the stored bit. Example: Granted
            ' stored as 0 returns False; any other stored value, or a missing row, returns True.
            If CStr(dr("Granted")) = "False" Then
                Return False
            Else
                Return True
            End If

        Else
            Return True
        End If
    End Function
End Class
