' Keeps locations in the LocationCodeTable SQL table and exposes the current one through the
' public fld fields, by overriding the table, command, row and grid hooks of clsTableStandard.
' Rows come into dtMaster through the select command built from the search type, filter, Criteria
' and SystemID. GetCurrentRow copies the current DataRow into the fld fields, and SaveCurrentRow
' writes edited fields back into it before the insert, update or delete commands send it. Those
' commands compare every original column value, and insert and update re-read the affected row in
' the same batch. InitializeClass must run before any of this, because it registers the filter,
' sort and search names that the SQL builders compare against.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
''' <summary>
''' Every query and every saved row is limited to one SystemID. Nearly all other state (Criteria,
''' strFilter, strTypeSearch, drCurrentRow, the commands) is inherited and shared with the base
''' class.
''' </summary>
Public Class clsLocationTable
	Inherits clsTableStandard
    ''' <summary>
    ''' Serves both as the entry added to colFilters and as the Case label in CreateSelectCommand,
    ''' so changing it here keeps the two in step.
    ''' </summary>
    Protected Const filterInventory As String = "INVENTORY ONLY"
    ''' <summary>
    ''' Registered as the only sort order in InitializeClass and set as the starting SortOrder.
    ''' </summary>
    Protected Const sortLocationCode As String = "LOCATION CODE"
    ''' <summary>
    ''' Only TypeCriteria compares against this; when SortOrder equals "ID" the criteria are treated
    ''' as numeric.
    ''' </summary>
    Protected Const sortLocationID As String = "ID"
    ''' <summary>
    ''' The fld fields hold the values of the current row. Their starting values match the defaults
    ''' GetCurrentRow restores when there is no usable row, so a new location starts active,
    ''' inventory and shop.
    ''' </summary>
    Public fldIntLocationID As Integer = 0
    ''' <summary>
    ''' Space(0) gives an empty string, not Nothing, so string fields can be concatenated or
    ''' compared before any row is loaded.
    ''' </summary>
    Public fldStrLocationCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldBInventory As Boolean = True
    Public fldBShop As Boolean = True
    Public fldStrCompanyName As String = Space(0)
    Public fldStrAddress As String = Space(0)
    Public fldStrPhoneNumber As String = Space(0)
    Public fldStrFaxNumber As String = Space(0)
    Public fldStrContact As String = Space(0)
    Public fldStrEmail As String = Space(0)

    '************************************************************************************************
    ' Procedure : 	CreateTable
    ' Purpose   :   This routine defines the columns for the datatable
    '************************************************************************************************
    Protected Overrides Sub CreateTable()
        ' These column names are the ones the command parameters, GetCurrentRow, SaveCurrentRow
        ' and SetDataGrid refer to, so renaming one here means renaming it in all of them.
        With dtMaster.Columns
            'Fields
            .Add("LocationID", System.Type.GetType("System.Int32"))
            ' LocationCode must stay the second column: GetCurrentRow tests Item(1) for DBNull to
            ' detect an empty added row.
            .Add("LocationCode", System.Type.GetType("System.String"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("Inventory", System.Type.GetType("System.Boolean"))
            .Add("Shop", System.Type.GetType("System.Boolean"))
            .Add("CompanyName", System.Type.GetType("System.String"))
            .Add("Address", System.Type.GetType("System.String"))
            .Add("PhoneNumber", System.Type.GetType("System.String"))
            .Add("FaxNumber", System.Type.GetType("System.String"))
            .Add("Contact", System.Type.GetType("System.String"))
            .Add("Email", System.Type.GetType("System.String"))

            'Key(s)
            .Add("SystemID", System.Type.GetType("System.Int32"))

        End With
        ' The name must stay "LocationCodeTable", because SetDataGrid uses the same text as the
        ' table style MappingName to bind its columns.
        dtMaster.TableName = "LocationCodeTable"
        ' Adding the same DataTable to the DataSet a second time raises an error, so this method
        ' should only run once per dtMaster.
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    '************************************************************************************************
    ' Procedure : 	GetBasicSelectCommand
    ' Purpose   :   This routine selects all values from the primary table
    '************************************************************************************************
    Protected Overrides Function GetBasicSelectCommand() As String
        ' intMaxRecords caps the row count; for example, 500 gives "SELECT TOP 500 * FROM
        ' LocationCodeTable ". The trailing space lets callers append a WHERE clause directly, and
        ' the insert and update batches reuse this text to re-read their row.
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " * FROM LocationCodeTable "
    End Function


    '************************************************************************************************
    ' Procedure : 	CreateDeleteCommand
    ' Purpose   :   This routine adds values to the Delete SQL command
    '************************************************************************************************
    Protected Overrides Sub CreateDeleteCommand()
        'Delete SQL Command
        With cmdSQLDelete.Parameters
            ' Each @Original_ parameter takes the DataRowVersion.Original value of its column,
            ' meaning the value as loaded, before any local edits, so the delete only matches a
            ' row still holding exactly what was read.
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            ' Column sizes (code 30, names 40, address 120, phone and fax 14) are repeated
            ' identically in the insert and update commands and must be changed together.
            .Add(New SqlClient.SqlParameter("@Original_Address", SqlDbType.NVarChar, 120, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_CompanyName", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CompanyName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Contact", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EMail", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EMail", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_FaxNumber", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FaxNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Inventory", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Inventory", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PhoneNumber", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PhoneNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Shop", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Shop", DataRowVersion.Original, Nothing))
        End With
        ' Every column, not just the key, is compared. If another user changed any value since the
        ' load, no row is affected, and the data adapter reports that as a concurrency error
        ' rather than deleting silently.
        cmdSQLDelete.CommandText = "DELETE FROM LocationCodeTable WHERE (LocationID = @Original_LocationID) AND " & _
        "(SystemID = @Original_SystemID) AND (Active = @Original_Active) AND (Address = @Original_Address) AND (CompanyName = @Original_CompanyName) AND " & _
        "(Contact = @Original_Contact) AND (EMail = @Original_EMail) AND (FaxNumber = @Original_FaxNumber) AND " & _
        "(Inventory = @Original_Inventory) AND (LocationCode = @Original_LocationCode) AND (PhoneNumber = @Original_PhoneNumber) AND " & _
        "(Shop = @Original_Shop)"
    End Sub


    '************************************************************************************************
    ' Procedure : 	CreateInsertCommand
    ' Purpose   :   This routine adds values to the Insert SQL command
    '************************************************************************************************
    Protected Overrides Sub CreateInsertCommand()
        'Insert SQL Command
        With cmdSQLInsert.Parameters
            ' These parameters take the current value of their source column. LocationID is absent
            ' because the database generates it, which the @@IDENTITY lookup below depends on.
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@LocationCode", SqlDbType.NVarChar, 30, "LocationCode"))
            .Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlClient.SqlParameter("@Inventory", SqlDbType.Bit, 1, "Inventory"))
            .Add(New SqlClient.SqlParameter("@Shop", SqlDbType.Bit, 1, "Shop"))
            .Add(New SqlClient.SqlParameter("@CompanyName", SqlDbType.NVarChar, 40, "CompanyName"))
            .Add(New SqlClient.SqlParameter("@Address", SqlDbType.NVarChar, 120, "Address"))
            .Add(New SqlClient.SqlParameter("@PhoneNumber", SqlDbType.NVarChar, 14, "PhoneNumber"))
            .Add(New SqlClient.SqlParameter("@FaxNumber", SqlDbType.NVarChar, 14, "FaxNumber"))
            .Add(New SqlClient.SqlParameter("@EMail", SqlDbType.NVarChar, 40, "EMail"))
            .Add(New SqlClient.SqlParameter("@Contact", SqlDbType.NVarChar, 40, "Contact"))
        End With
        ' The trailing SELECT runs in the same batch and fetches the new row through @@IDENTITY,
        ' so the DataRow can pick up the generated LocationID. It reuses GetBasicSelectCommand,
        ' which includes the TOP limit.
        cmdSQLInsert.CommandText = "INSERT INTO LocationCodeTable" & _
        "(LocationCode, SystemID, Active, Inventory, Shop, CompanyName, Address, PhoneNumber, FaxNumber, EMail, Contact) " & _
        "VALUES (@LocationCode, @SystemID, @Active, @Inventory, @Shop, @CompanyName, @Address, @PhoneNumber, @FaxNumber, @EMail, @Contact); " & _
        GetBasicSelectCommand() & "  WHERE (LocationID = @@IDENTITY)"
    End Sub


    '************************************************************************************************
    ' Procedure : 	CreateSelectCommand
    ' Purpose   :   This routine adds values to the Select SQL command
    '************************************************************************************************
    Protected Overrides Sub CreateSelectCommand()
        'Select SQL Command
        Dim strWhere, orderField As String
        ' Both strings start empty so the concatenations below never work on Nothing.
        strWhere = Space(0)
        ' Overwritten on the next step, so the order does not depend on SortOrder.
        orderField = Space(0)

        ' Results are always ordered by code, which is what lets FIND FIRST behave as a positioned
        ' search.
        orderField = "LocationCode"

        'All tables will be searched using the LIKE statement with wildcards
        If strTypeSearch = "FIND FIRST" Then
            ' FIND FIRST returns every code at or after the criteria in sort order. For example,
            ' "B" returns "B1", "C7" and so on, and an empty criteria returns everything. Replace
            ' doubles single quotes, so O'Hare becomes O''Hare inside the literal.
            strWhere = "Where LocationCode  >= '" & Replace(Criteria, "'", "''") & "' "
        Else
            ' Any other search type, including CONTAINS, matches the criteria anywhere in the
            ' code. For example, "ST" gives "Like '%ST%'", and an empty criteria gives '%%'.
            strWhere = "Where LocationCode Like '%" & Replace(Criteria, "'", "''") & "%' "
        End If

        ' Only the two listed filter names add a condition; "NO FILTER" and any unknown value
        ' leave the WHERE clause with just the search and system conditions.
        Select Case strFilter
            Case filterInventory
                ' The leading AND is safe because strWhere always already holds a WHERE clause
                ' from the search step.
                strWhere = strWhere & " AND (Inventory = 1) "
            Case "ACTIVE"
                strWhere = strWhere & " AND Active = 1 "
        End Select
        ' SystemID is concatenated as a number, so it needs no quoting.
        strWhere = strWhere & " AND LocationCodeTable.SystemID = " & SystemID & " "

        ' For example, FIND FIRST with Criteria "A", filter ACTIVE, SystemID 2 and 500 records
        ' gives "SELECT TOP 500 * FROM LocationCodeTable Where LocationCode >= 'A' AND Active = 1
        ' AND LocationCodeTable.SystemID = 2 Order By LocationCode;".
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & orderField & ";"
    End Sub

    '************************************************************************************************
    ' Procedure : 	CreateUpdateCommand
    ' Purpose   :   This routine adds values to the Update SQL command
    '************************************************************************************************
    Protected Overrides Sub CreateUpdateCommand()

        'Update SQL Command
        With cmdSQLUpdate.Parameters
            ' The unprefixed parameters supply new values from the current row version for the SET
            ' list, while the @Original_ ones below supply loaded values for the WHERE match.
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@LocationCode", SqlDbType.NVarChar, 30, "LocationCode"))
            .Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlClient.SqlParameter("@Inventory", SqlDbType.Bit, 1, "Inventory"))
            .Add(New SqlClient.SqlParameter("@Shop", SqlDbType.Bit, 1, "Shop"))
            .Add(New SqlClient.SqlParameter("@CompanyName", SqlDbType.NVarChar, 40, "CompanyName"))
            .Add(New SqlClient.SqlParameter("@Address", SqlDbType.NVarChar, 120, "Address"))
            .Add(New SqlClient.SqlParameter("@PhoneNumber", SqlDbType.NVarChar, 14, "PhoneNumber"))
            .Add(New SqlClient.SqlParameter("@FaxNumber", SqlDbType.NVarChar, 14, "FaxNumber"))
            .Add(New SqlClient.SqlParameter("@EMail", SqlDbType.NVarChar, 40, "EMail"))
            .Add(New SqlClient.SqlParameter("@Contact", SqlDbType.NVarChar, 40, "Contact"))
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Address", SqlDbType.NVarChar, 120, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_CompanyName", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CompanyName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Contact", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EMail", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EMail", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_FaxNumber", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FaxNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Inventory", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Inventory", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PhoneNumber", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PhoneNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Shop", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Shop", DataRowVersion.Original, Nothing))
            ' This takes the current LocationID and is used only by the trailing SELECT, which
            ' re-reads the updated row.
            .Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
        End With
        ' Like the delete, the WHERE compares every original column. A row changed elsewhere
        ' affects zero rows, and the data adapter treats that as a concurrency failure instead of
        ' overwriting it.
        cmdSQLUpdate.CommandText = "UPDATE LocationCodeTable" & _
        " SET LocationCode = @LocationCode, " & _
        " SystemID = @SystemID, Active = @Active, Inventory = @Inventory, Shop = @Shop, CompanyName = @CompanyName, Address = @Address, PhoneNumber = @PhoneNumber, FaxNumber = @FaxNumber, EMail = @EMail, Contact = @Contact" & _
        " WHERE (LocationID = @Original_LocationID) AND (SystemID = @Original_SystemID) AND (Active = @Original_Active) AND " & _
        "(Address = @Original_Address) AND (CompanyName = @Original_CompanyName) AND (Contact = @Original_Contact) AND (EMail = @Original_EMail) AND (FaxNumber = @Original_FaxNumber) AND " & _
        "(Inventory = @Original_Inventory) AND (LocationCode = @Original_LocationCode) AND (PhoneNumber = @Original_PhoneNumber) AND (Shop = @Original_Shop); " & _
        GetBasicSelectCommand() & " WHERE (LocationID = @LocationID)"
    End Sub

    '************************************************************************************************
    ' Procedure : 	CreateLookForward
    ' Purpose   :   This routine creates the look forward sql code  for the table
    '************************************************************************************************
    Protected Overrides Sub CreateLookForward()
        'Look Forward SQL Command
        cmdSQLSelect.CommandText = "Select Top 1 LocationID, LocationCode From LocationCodeTable " & _
        " Where LocationCodeTable.SystemID = " & SystemID & " AND LocationCode  > '" & Replace(Criteria, "'", "''") & "' " & _
         " AND Active = 1 " & _
        " Order By LocationCode;"
    End Sub

    '************************************************************************************************
    ' Procedure : 	CreateLookBackward
    ' Purpose   :   This routine creates the look backward sql code  for the table
    '************************************************************************************************
    Protected Overrides Sub CreateLookBackward()
        'Look Backward SQL Command
        cmdSQLSelect.CommandText = "Select Top 1 LocationID, LocationCode From LocationCodeTable " & _
        " Where LocationCodeTable.SystemID = " & SystemID & " AND LocationCode  < '" & Replace(Criteria, "'", "''") & "' " & _
         " AND Active = 1 " & _
        " Order By LocationCode DESC;"
    End Sub

    '************************************************************************************************
    ' Procedure : 	CreateLookCode
    ' Purpose   :   This routine creates the look for code sql code  for the table
    '************************************************************************************************
    Protected Overrides Sub CreateLookCode()
        'Look for Code SQL Command
        cmdSQLSelect.CommandText = "Select Top 1 LocationID, LocationCode From LocationCodeTable " & _
        " Where LocationCodeTable.SystemID = " & SystemID & " AND LocationCode  >= '" & Replace(Criteria, "'", "''") & "' " & _
         " AND Active = 1 " & _
        " Order By LocationCode;"
    End Sub

    '************************************************************************************************
    ' Procedure : 	CreateLookID
    ' Purpose   :   This routine creates the look for ID sql code  for the table
    '************************************************************************************************
    Protected Overrides Sub CreateLookID()
        'Look for ID SQL Command
        cmdSQLSelect.CommandText = "Select Top 1 LocationID, LocationCode From LocationCodeTable " & _
        " Where LocationCodeTable.SystemID = " & SystemID & _
        " AND LocationID  = " & CStr(Val(Criteria)) & " Order By LocationID;"
    End Sub

    '************************************************************************************************
    ' Procedure : 	GetCurrentRow
    ' Purpose   :   This routine will fill the data from the current data row into the global variables.
    '               This allows the coder to use the global variable, instead of having to go
    '               through the datarow to gain access to the data.
    '************************************************************************************************
    Protected Overrides Sub GetCurrentRow()
        ' Any of the three conditions below sends the method to the reset branch instead of
        ' reading the row.
        Dim bClearFields As Boolean = False

        'Check to see if current row is detached.
        'Also check for a row without data.  If you hit 'ADD' on the menu
        'system and did not enter any data, the row exists, but the datarowstate would be
        ''added' and the values for each field will be, DBNull. This will cause problem
        'in populating global variables that are not declared As Strings.
        If IsNothing(drCurrentRow) Then
            ' No row is selected, for example on an empty result.
            bClearFields = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            ' A detached row is no longer in the table, so its values are not read.
            bClearFields = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            ' Item(1) is LocationCode by the column order in CreateTable. A row added but never
            ' filled has DBNull there, and reading it into typed fields would fail.
            bClearFields = True
        End If

        ' This branch assumes the remaining columns hold values; under Option Strict Off each
        ' assignment converts the Object implicitly.
        If bClearFields = False Then
            fldIntLocationID = drCurrentRow("LocationID")
            fldStrLocationCode = drCurrentRow("LocationCode")
            ' The look commands in this class select only LocationID and LocationCode, so during a
            ' lookup only those two columns are read and the other fields keep their values.
            If Not PerformingLookup Then
                fldB_Active = drCurrentRow("Active")
                fldBInventory = drCurrentRow("Inventory")
                fldBShop = drCurrentRow("Shop")
                fldStrCompanyName = drCurrentRow("CompanyName")
                fldStrAddress = drCurrentRow("Address")
                fldStrPhoneNumber = drCurrentRow("PhoneNumber")
                fldStrFaxNumber = drCurrentRow("FaxNumber")
                fldStrContact = drCurrentRow("Contact")
                fldStrEmail = drCurrentRow("Email")
            End If
        Else
            ' Resets to the same defaults as the field declarations, so an empty or missing row
            ' looks like a new location.
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldB_Active = True
            fldBInventory = True
            fldBShop = True
            fldStrCompanyName = Space(0)
            fldStrAddress = Space(0)
            fldStrPhoneNumber = Space(0)
            fldStrFaxNumber = Space(0)
            fldStrContact = Space(0)
            fldStrEmail = Space(0)

        End If
    End Sub

    '************************************************************************************************
    ' Procedure 	:	SaveCurrentRow
    ' Description	:	Save global values into the current row for the datatable.
    '************************************************************************************************
    Protected Overrides Sub SaveCurrentRow()
        'Save Data to table
        drCurrentRow("SystemID") = SystemID
        ' SystemID above is stamped from the current system rather than a field, and LocationID is
        ' not written because the database assigns it.
        drCurrentRow("LocationCode") = fldStrLocationCode
        drCurrentRow("Active") = fldB_Active
        drCurrentRow("Inventory") = fldBInventory
        drCurrentRow("Shop") = fldBShop
        drCurrentRow("CompanyName") = fldStrCompanyName
        drCurrentRow("Address") = fldStrAddress
        drCurrentRow("PhoneNumber") = fldStrPhoneNumber
        drCurrentRow("FaxNumber") = fldStrFaxNumber
        drCurrentRow("Contact") = fldStrContact
        drCurrentRow("Email") = fldStrEmail
    End Sub

    '************************************************************************************************
    ' Procedure 	:	AddCodeFromLookup
    ' Description	:   Place the lookup value into the appropriate field depending on what table or
    '                   object was looked up.
    '************************************************************************************************
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Only the code is set; fldIntLocationID is left as it was.
        fldStrLocationCode = Value
    End Sub

    '************************************************************************************************
    ' Procedure 	:	FieldName
    ' Description	:	This property returns the primary table field.
    '************************************************************************************************
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' SetDataGrid reads this as the primary column name.
            FieldName = "LocationCode"
        End Get
    End Property


    '************************************************************************************************
    ' Procedure 	:	InitializeClass
    ' Purpose	    :	This routine sets the initial values for the class
    '************************************************************************************************
    Public Overrides Sub InitializeClass()
        'Primary Table (Notice use of lowercase "s" on [Table]Name property)
        TableName = "LocationCodeTable"

        ' Filters and Orders Initialization
        With colFilters
            ' These texts must match the Case labels in CreateSelectCommand. "ACTIVE" and
            ' filterInventory add conditions, while "NO FILTER" reaches no case and so adds none.
            .Add("ACTIVE")
            .Add(filterInventory)
            .Add("NO FILTER")
        End With
        'Initially set Filter to Active for now
        Filter = "ACTIVE"

        With colSortOrders
            ' Only one sort order is registered, and CreateSelectCommand orders by LocationCode
            ' regardless of the choice.
            .Add(sortLocationCode)
        End With
        SortOrder = sortLocationCode 'Initial Order

        ' Search Types Initialization
        With colSearches
            ' "FIND FIRST" must match the text tested in CreateSelectCommand; "CONTAINS" is
            ' handled by its Else branch.
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        ' The starting search type selects the >= comparison in CreateSelectCommand.
        TypeSearch = "FIND FIRST"  'Initial Search Type

        ' Runs last, after the table name, filter, sort order and search type are all set.
        InitializeDataTable()
    End Sub

    '************************************************************************************************
    ' Procedure : 	SetDataGrid
    ' Purpose   :   This routine defines the columns for the related datagrid
    '************************************************************************************************
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strColumnMapping As String
        Dim dgTextColumnStyle As DataGridTextBoxColumn
        Dim dgBoolColumnStyle As DataGridBoolColumn
        ' A new style is used only when the grid has none. Otherwise the grid's first existing
        ' style is reused and the columns below are added to it.
        Dim dgMainTableStyle As New DataGridTableStyle

        ' FieldName gives "LocationCode", the primary column.
        strColumnMapping = FieldName
        'This will ensure that only our settings set the table style for this grid
        If dg.TableStyles.Count > 0 Then dgMainTableStyle = dg.TableStyles(0)

        ' Text columns are read-only with their edit box disabled, so the grid only displays rows
        ' and edits go through the fld fields.
        dgTextColumnStyle = New DataGridTextBoxColumn
        With dgTextColumnStyle
            .Format = ""
            .FormatInfo = Nothing
            ' Each MappingName must equal a dtMaster column name from CreateTable for the column
            ' to show data.
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgMainTableStyle.GridColumnStyles.Add(dgTextColumnStyle)

        ' Bool columns display the bit columns Active, Inventory and Shop as check boxes.
        dgBoolColumnStyle = New DataGridBoolColumn
        With dgBoolColumnStyle
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        dgMainTableStyle.GridColumnStyles.Add(dgBoolColumnStyle)
        ' A fresh column object is needed for each grid column, because one style object cannot be
        ' added to the collection twice.
        dgBoolColumnStyle = New DataGridBoolColumn
        With dgBoolColumnStyle
            .MappingName = "Inventory"
            .HeaderText = "Inventory"
            .ReadOnly = True
            .Width = 80
        End With
        dgMainTableStyle.GridColumnStyles.Add(dgBoolColumnStyle)
        dgBoolColumnStyle = New DataGridBoolColumn
        With dgBoolColumnStyle
            .MappingName = "Shop"
            .HeaderText = "Shop"
            .ReadOnly = True
            .Width = 80
        End With
        dgMainTableStyle.GridColumnStyles.Add(dgBoolColumnStyle)
        ' Address and Email are not given grid columns; only the columns added here appear,
        ' because the grid uses this table style.
        dgTextColumnStyle = New DataGridTextBoxColumn
        With dgTextColumnStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CompanyName"
            .HeaderText = "Company Name"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        dgMainTableStyle.GridColumnStyles.Add(dgTextColumnStyle)
        dgTextColumnStyle = New DataGridTextBoxColumn
        With dgTextColumnStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PhoneNumber"
            .HeaderText = "Phone Number"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 100
        End With
        dgMainTableStyle.GridColumnStyles.Add(dgTextColumnStyle)
        dgTextColumnStyle = New DataGridTextBoxColumn
        With dgTextColumnStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "FaxNumber"
            .HeaderText = "Fax Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgMainTableStyle.GridColumnStyles.Add(dgTextColumnStyle)
        dgTextColumnStyle = New DataGridTextBoxColumn
        With dgTextColumnStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Contact"
            .HeaderText = "Contact"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 250
        End With
        dgMainTableStyle.GridColumnStyles.Add(dgTextColumnStyle)
        ' The DataGrid applies a table style whose MappingName matches the bound table's name,
        ' which must be the dtMaster TableName set in CreateTable.
        dgMainTableStyle.MappingName = "LocationCodeTable"
        ' The Contains check keeps a reused style from being added to the grid a second time.
        If Not dg.TableStyles.Contains(dgMainTableStyle) Then dg.TableStyles.Add(dgMainTableStyle)
    End Sub
    ''' <summary>
    ''' Tells callers whether Criteria is numeric or text. With the sort order set in
    ''' InitializeClass ("LOCATION CODE"), it returns StringCriteria; it returns NumericCriteria
    ''' only when SortOrder is "ID".
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortLocationID
                    TypeCriteria = eTypeCriteria.NumericCriteria
                Case Else
                    TypeCriteria = eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
End Class
