' Maps one vendor record between public fields and a row of an ADO.NET DataTable, and fills in the
' SQL Server commands that the inherited clsTableStandard members run against VendorCodeTable.
' CreateTable defines the in-memory layout. GetBasicSelectCommand supplies one shared SELECT that
' the list, insert and update commands reuse, while the look commands fetch only ID and code to
' step between active vendors. GetCurrentRow copies drCurrentRow into the fields and
' SaveCurrentRow copies them back, so the fields serve as the edit buffer between a form and the
' row. InitializeClass sets the table name and the filter, sort and search lists with their
' defaults before calling InitializeDataTable, and SetDataGrid lays out how the rows are shown.
Option Strict Off
Option Explicit On

''' <summary>
''' Each public field mirrors one column. A field, its DataTable column, its SQL column and its
''' command parameter must be renamed or retyped together, because GetCurrentRow, SaveCurrentRow,
''' the parameters and the grid all find columns by name string.
''' </summary>
Public Class clsVendorCodeTable
    Inherits clsTableStandard

    '---------------------------------------------------------
    'CLASS:    clsVendorCodeTable
    'Date:     1/17/02
    'Comments: Contains basic database maintenance routines
    '---------------------------------------------------------

    'member variables for vendor code collection public
    Public fldIntVendorID As Integer
    ''' <summary>
    ''' This is the display and search key. The FIND FIRST and CONTAINS criteria, the look commands
    ''' and the fixed list sort all compare against this column, and AddCodeFromLookup writes only
    ''' this field.
    ''' </summary>
    Public fldStrVendorCode As String
    ''' <summary>
    ''' Starts as True in the constructor and in the blank record built by GetCurrentRow. With the
    ''' ACTIVE filter, only rows stored with Active = 1 are listed, and the look-forward,
    ''' look-backward and look-code commands also skip inactive rows.
    ''' </summary>
    Public fldB_Active As Boolean
    Public fldStrVendorPO As String
    Public fldStrVendorNumber As String
    Public fldStrVendorName As String
    Public fldStrAddress1 As String
    Public fldStrAddress2 As String
    Public fldStrCity As String
    Public fldStrState As String
    Public fldStrPostalCode As String
    Public fldStrCountry As String

    ''' <summary>
    ''' This is the link to TermsCodeTable. The basic select joins on it with INNER JOIN, so a
    ''' vendor comes back from any select here only when this ID exists in TermsCodeTable.
    ''' </summary>
    Public fldIntTermsID As Integer
    ''' <summary>
    ''' Companion to fldIntTermsID, read from the joined TermsCodeTable. SaveCurrentRow and the
    ''' insert and update commands never send it, so changing the terms means changing
    ''' fldIntTermsID.
    ''' </summary>
    Public fldStrTermsCode As String
    Public fldStrContact As String
    Public fldStrPhone As String
    Public fldStrFax As String
    Public fldStrNightPhone As String
    Public fldStrEmail As String
    Public fldStrFederalID As String
    ''' <summary>
    ''' The three rate fields are Single, while their DataTable columns are Double and their
    ''' parameters are Money or Decimal. Each value is therefore converted when copied in either
    ''' direction, and Single precision limits what survives a round trip.
    ''' </summary>
    Public fldSngLaborRate As Single
    Public fldSngPartsTaxRate As Single
    Public fldSngLaborTaxRate As Single

    ''' <summary>
    ''' Notes is sent as VarChar with the largest size. Unlike every other column, it is left out of
    ''' the WHERE comparisons of the update and delete commands, so a change to Notes alone by
    ''' someone else does not stop either command.
    ''' </summary>
    Public fldStrNotes As String


    'sort order constants
    Public Const sortVendorCode As String = "VENDOR CODE"
    ''' <summary>
    ''' Only TypeCriteria tests for this value; when SortOrder equals it, the criteria is reported
    ''' as numeric. InitializeClass registers only sortVendorCode in colSortOrders.
    ''' </summary>
    Public Const sortVendorID As String = "VENDOR ID"


    '------------------------------
    'Initialize public rowstructure  
    '------------------------------
    Sub New()

        'Initialize your variables here
        fldIntVendorID = 0
        ' Space(0) gives a zero-length string, so every String field starts as non-Nothing. IDs
        ' and rates start at zero and Active at True. This matches the blank record in
        ' GetCurrentRow, except that GetCurrentRow sets the terms ID to 1.
        fldStrVendorCode = Space(0)
        fldB_Active = True
        fldStrVendorPO = Space(0)
        fldStrVendorNumber = Space(0)
        fldStrVendorName = Space(0)
        fldStrAddress1 = Space(0)
        fldStrAddress2 = Space(0)
        fldStrCity = Space(0)
        fldStrState = Space(0)
        fldStrPostalCode = Space(0)
        fldStrCountry = Space(0)
        fldIntTermsID = 0
        fldStrTermsCode = Space(0)
        fldStrContact = Space(0)
        fldStrPhone = Space(0)
        fldStrFax = Space(0)
        fldStrNightPhone = Space(0)
        fldStrEmail = Space(0)
        fldStrFederalID = Space(0)
        fldSngLaborRate = 0.0
        fldSngPartsTaxRate = 0.0
        fldSngLaborTaxRate = 0.0
        fldStrNotes = Space(0)

    End Sub

    '--------------------------------------------------------------------------
    'DESC:  This creates the layout for the datatable.
    '       Note that all columns are created to allow null
    ' CUSTOMIZE :    Change column type and sizes, rename table column names
    '                delete or add columns for your primary database table
    '--------------------------------------------------------------------------
    Protected Overrides Sub CreateTable()

        ' Column names here must match the names used by GetCurrentRow, SaveCurrentRow, the
        ' parameter source columns and the SetDataGrid mappings. Column order also matters:
        ' GetCurrentRow checks index 1, which is VendorCode in this layout.
        With dtMaster.Columns
            .Add("VendorID", System.Type.GetType("System.Int32"))
            .Add("VendorCode", System.Type.GetType("System.String"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("VendorPO", System.Type.GetType("System.String"))
            .Add("VendorNumber", System.Type.GetType("System.String"))
            .Add("VendorName", System.Type.GetType("System.String"))
            .Add("Address1", System.Type.GetType("System.String"))
            .Add("Address2", System.Type.GetType("System.String"))
            .Add("City", System.Type.GetType("System.String"))
            .Add("State", System.Type.GetType("System.String"))
            .Add("PostalCode", System.Type.GetType("System.String"))
            .Add("Country", System.Type.GetType("System.String"))
            .Add("TermsID", System.Type.GetType("System.Int32"))
            .Add("Contact", System.Type.GetType("System.String"))
            .Add("Phone", System.Type.GetType("System.String"))
            .Add("Fax", System.Type.GetType("System.String"))
            .Add("NightPhone", System.Type.GetType("System.String"))
            .Add("Email", System.Type.GetType("System.String"))
            .Add("FederalID", System.Type.GetType("System.String"))
            .Add("LaborRate", System.Type.GetType("System.Double"))
            .Add("PartsTaxRate", System.Type.GetType("System.Double"))
            .Add("LaborTaxRate", System.Type.GetType("System.Double"))
            .Add("Notes", System.Type.GetType("System.String"))

        End With

        ' DO NOT REMOVE THESE TWO LINES
        dtMaster.TableName = "VendorCodeTable"
        ' The name set just above must match TableName in InitializeClass and the table-style
        ' MappingName in SetDataGrid. Adding the table to dsMaster1 places it in the inherited
        ' DataSet that the other members work through.
        dsMaster1.Tables.Add(dtMaster)
    End Sub


    '-----------------------------
    'returns the select statement
    '----------------------------- 
    Protected Overrides Function GetBasicSelectCommand() As String
        'CUSTOMIZE: Add fields
        Return "SELECT TOP " & intMaxRecords.ToString() & " " & _
            "VendorCodeTable.VendorID, " & _
            "VendorCodeTable.VendorCode, " & _
            "VendorCodeTable.Active, " & _
            "VendorCodeTable.VendorNumber, " & _
            "VendorCodeTable.VendorPO, " & _
            "VendorCodeTable.VendorName, " & _
            "VendorCodeTable.Address1, " & _
            "VendorCodeTable.Address2, " & _
            "VendorCodeTable.City, " & _
            "VendorCodeTable.State, " & _
            "VendorCodeTable.PostalCode, " & _
            "VendorCodeTable.Country, " & _
            "VendorCodeTable.TermsID, " & _
            " VendorCodeTable.Contact, " & _
            "VendorCodeTable.Phone, " & _
            "VendorCodeTable.Fax, " & _
            "VendorCodeTable.NightPhone, " & _
            "VendorCodeTable.EMail, " & _
            "VendorCodeTable.FederalID, " & _
            "VendorCodeTable.LaborRate, " & _
            "VendorCodeTable.PartsTaxRate, " & _
            "VendorCodeTable.LaborTaxRate, " & _
            "VendorCodeTable.Notes, TermsCodeTable.TermsCode " & _
            "FROM VendorCodeTable INNER JOIN " & _
            "TermsCodeTable ON " & _
            "VendorCodeTable.TermsID = TermsCodeTable.TermsID "

    End Function

    '----------------------------------------------------------------------
    'builds the delete cmd for the database with appropriate parameters
    'User should only have the laws to inactivate a record not delete
    'However a supervisor should be able to delete
    'CUSTOMIZE : CHANGE PARAMETER LIST AND SQL COMMAND
    '----------------------------------------------------------------------
    Protected Overrides Sub CreateDeleteCommand()

        ' Each parameter reads DataRowVersion.Original, the value as first loaded rather than any
        ' local edit, so the WHERE clause checks that the database row is still what the user saw.
        ' SqlClient binds parameters by name, so their order here need not follow the SQL text.
        With cmdSQLDelete.Parameters
            .Add(New SqlClient.SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Address1", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address1", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Address2", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address2", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_City", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Contact", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Country", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Country", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TermsID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TermsID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EMail", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EMail", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Fax", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Fax", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_FederalID", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FederalID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LaborRate", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LaborRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_NightPhone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NightPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Phone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PostalCode", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PostalCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_State", SqlDbType.NVarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PartsTaxRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartsTaxRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LaborTaxRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LaborTaxRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorNumber", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorPO", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorPO", DataRowVersion.Original, Nothing))
        End With

        ' This is optimistic concurrency: a row is deleted only when every listed column still
        ' equals its loaded value. If another session changed any of them, the DELETE affects zero
        ' rows, which a DataAdapter reports as a concurrency violation. Because = never matches
        ' NULL in SQL, a row with NULL in any compared column is not matched either.
        cmdSQLDelete.CommandText = "DELETE FROM VendorCodeTable WHERE (VendorID = @Original_VendorID) AND (Active = @Original_Active) AND (Address1 = @Original_Address1) AND (Address2 = @Original_Address2) AND (City = @Original_City) AND (Contact = @Original_Contact) AND (Country = @Original_Country) AND (TermsID = @Original_TermsID) AND (EMail = @Original_EMail) AND (Fax = @Original_Fax) AND (FederalID = @Original_FederalID) AND (LaborRate = @Original_LaborRate) AND (NightPhone = @Original_NightPhone) AND (Phone = @Original_Phone) AND (PostalCode = @Original_PostalCode) AND (State = @Original_State) AND (PartsTaxRate = @Original_PartsTaxRate) AND (LaborTaxRate = @Original_LaborTaxRate) AND (VendorCode = @Original_VendorCode) AND (VendorName = @Original_VendorName) AND (VendorNumber = @Original_VendorNumber) AND (VendorPO = @Original_VendorPO)"

    End Sub

    '-------------------------------------------------------------------- 
    'builds the insert cmd for the database with appropriate parameters
    'CUSTOMIZE : CHANGE PARAMETER LIST AND SQL COMMAND
    '-------------------------------------------------------------------- 
    Protected Overrides Sub CreateInsertCommand()

        'Build the parameters
        With cmdSQLInsert.Parameters
            ' There is no VendorID parameter, because the database assigns the ID on insert. Each
            ' parameter names its source column, so it takes the current value of the row being
            ' inserted when the command runs.
            .Add(New SqlClient.SqlParameter("@VendorCode", SqlDbType.NVarChar, 30, "VendorCode"))
            .Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlClient.SqlParameter("@VendorNumber", SqlDbType.NVarChar, 12, "VendorNumber"))
            .Add(New SqlClient.SqlParameter("@VendorPO", SqlDbType.NVarChar, 12, "VendorPO"))
            .Add(New SqlClient.SqlParameter("@VendorName", SqlDbType.NVarChar, 30, "VendorName"))
            .Add(New SqlClient.SqlParameter("@Address1", SqlDbType.NVarChar, 30, "Address1"))
            .Add(New SqlClient.SqlParameter("@Address2", SqlDbType.NVarChar, 30, "Address2"))
            .Add(New SqlClient.SqlParameter("@City", SqlDbType.NVarChar, 20, "City"))
            .Add(New SqlClient.SqlParameter("@State", SqlDbType.NVarChar, 4, "State"))
            .Add(New SqlClient.SqlParameter("@PostalCode", SqlDbType.NVarChar, 10, "PostalCode"))
            .Add(New SqlClient.SqlParameter("@Country", SqlDbType.NVarChar, 30, "Country"))
            .Add(New SqlClient.SqlParameter("@TermsID", SqlDbType.Int, 4, "TermsID"))
            .Add(New SqlClient.SqlParameter("@Contact", SqlDbType.NVarChar, 40, "Contact"))
            .Add(New SqlClient.SqlParameter("@Phone", SqlDbType.NVarChar, 14, "Phone"))
            .Add(New SqlClient.SqlParameter("@Fax", SqlDbType.NVarChar, 14, "Fax"))
            .Add(New SqlClient.SqlParameter("@NightPhone", SqlDbType.NVarChar, 14, "NightPhone"))
            .Add(New SqlClient.SqlParameter("@EMail", SqlDbType.NVarChar, 30, "EMail"))
            .Add(New SqlClient.SqlParameter("@FederalID", SqlDbType.NVarChar, 15, "FederalID"))
            .Add(New SqlClient.SqlParameter("@LaborRate", SqlDbType.Money, 8, "LaborRate"))
            .Add(New SqlClient.SqlParameter("@PartsTaxRate", SqlDbType.Decimal, 9, "PartsTaxRate"))
            .Add(New SqlClient.SqlParameter("@LaborTaxRate", SqlDbType.Decimal, 9, "LaborTaxRate"))
            ' 2147483647 is Int32.MaxValue, so the declared size does not cut off long Notes text.
            .Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
        End With

        ' The batch holds two statements: the INSERT, then the shared SELECT narrowed to the new
        ' row through @@IDENTITY. The returned row carries the assigned VendorID and the joined
        ' TermsCode back to the DataTable row. With intMaxRecords at 100, the second part reads
        ' SELECT TOP 100 ... INNER JOIN TermsCodeTable ON ... WHERE (VendorID = @@IDENTITY). If
        ' the new TermsID has no TermsCodeTable row, the join returns nothing.
        cmdSQLInsert.CommandText = "INSERT INTO VendorCodeTable(VendorCode, Active, VendorNumber, VendorPO, VendorName, Address1, Address2, City, State, PostalCode, Country, TermsID, Contact, Phone, Fax, NightPhone, EMail, FederalID, LaborRate, PartsTaxRate, LaborTaxRate, Notes) " & _
                                    "VALUES (@VendorCode, @Active, @VendorNumber, @VendorPO, @VendorName, @Address1, @Address2, @City, @State, @PostalCode, @Country, @TermsID, @Contact, @Phone, @Fax, @NightPhone, @EMail, @FederalID, @LaborRate, @PartsTaxRate, @LaborTaxRate, @Notes); " & _
            GetBasicSelectCommand() & " WHERE (VendorID = @@IDENTITY)"

    End Sub

    '----------------------------------------------------------------------
    'builds the select cmd for the database with appropriate parameters 
    'CUSTOMIZE : CHANGE SQL COMMAND and sorting and filtering constants
    '----------------------------------------------------------------------
    Protected Overrides Sub CreateSelectCommand()

        Dim strCriteria As String
        strCriteria = Space(0)

        'Create criteria
        If strTypeSearch = "FIND FIRST" Then
            ' Only the exact string FIND FIRST takes this branch; any other value falls to the
            ' Else. With Criteria SM, >= 'SM' returns every code that sorts at or after SM, and
            ' the Order By below puts the nearest match first. Replace doubles each single quote
            ' so a typed quote stays inside the literal: O'Brien becomes 'O''Brien'.
            strCriteria = "Where VendorCodeTable.VendorCode  >= '" & Replace(Criteria, "'", "''") & "' "
        Else
            ' CONTAINS wraps the text in % wildcards, so Criteria ac matches both PACIFIC and ACME
            ' anywhere in the code.
            strCriteria = "Where VendorCodeTable.VendorCode Like '%" & Replace(Criteria, "'", "''") & "%' "
        End If

        'Create Filter
        'do not have to remove other filters because
        '               user cannot filter on both
        'By default filter on active only
        If Filter = "ACTIVE" Then
            ' Both branches above begin with a Where, so appending AND is valid. With NO FILTER or
            ' any other value, no clause is added and inactive vendors are listed too.
            strCriteria = strCriteria & " AND VendorCodeTable.Active = 1 "
        End If

        ' The Order By is fixed to VendorCode whatever SortOrder holds. Example: Criteria SM,
        ' search FIND FIRST and filter ACTIVE give the basic select, then Where
        ' VendorCodeTable.VendorCode >= 'SM' AND VendorCodeTable.Active = 1, then Order By
        ' VendorCodeTable.VendorCode. The trailing space at the end of the basic select keeps
        ' Where separate from the join.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                                    strCriteria & _
                                    " Order By VendorCodeTable.VendorCode;"

    End Sub

    '-------------------------------------------------------------------- 
    'builds the update cmd for the database with appropriate parameters
    'CUSTOMIZE : CHANGE PARAMETER LIST AND SQL COMMAND
    '-------------------------------------------------------------------- 
    Protected Overrides Sub CreateUpdateCommand()

        'Build the parameters
        With cmdSQLUpdate.Parameters
            ' The parameters before the @Original_ group read current row values and feed the SET
            ' list, so whatever SaveCurrentRow last wrote into the row is what gets stored.
            .Add(New SqlClient.SqlParameter("@VendorCode", SqlDbType.NVarChar, 30, "VendorCode"))
            .Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlClient.SqlParameter("@VendorNumber", SqlDbType.NVarChar, 12, "VendorNumber"))
            .Add(New SqlClient.SqlParameter("@VendorPO", SqlDbType.NVarChar, 12, "VendorPO"))
            .Add(New SqlClient.SqlParameter("@VendorName", SqlDbType.NVarChar, 30, "VendorName"))
            .Add(New SqlClient.SqlParameter("@Address1", SqlDbType.NVarChar, 30, "Address1"))
            .Add(New SqlClient.SqlParameter("@Address2", SqlDbType.NVarChar, 30, "Address2"))
            .Add(New SqlClient.SqlParameter("@City", SqlDbType.NVarChar, 20, "City"))
            .Add(New SqlClient.SqlParameter("@State", SqlDbType.NVarChar, 4, "State"))
            .Add(New SqlClient.SqlParameter("@PostalCode", SqlDbType.NVarChar, 10, "PostalCode"))
            .Add(New SqlClient.SqlParameter("@Country", SqlDbType.NVarChar, 30, "Country"))
            .Add(New SqlClient.SqlParameter("@TermsID", SqlDbType.Int, 4, "TermsID"))
            .Add(New SqlClient.SqlParameter("@Contact", SqlDbType.NVarChar, 40, "Contact"))
            .Add(New SqlClient.SqlParameter("@Phone", SqlDbType.NVarChar, 14, "Phone"))
            .Add(New SqlClient.SqlParameter("@Fax", SqlDbType.NVarChar, 14, "Fax"))
            .Add(New SqlClient.SqlParameter("@NightPhone", SqlDbType.NVarChar, 14, "NightPhone"))
            .Add(New SqlClient.SqlParameter("@EMail", SqlDbType.NVarChar, 30, "EMail"))
            .Add(New SqlClient.SqlParameter("@FederalID", SqlDbType.NVarChar, 15, "FederalID"))
            .Add(New SqlClient.SqlParameter("@LaborRate", SqlDbType.Money, 8, "LaborRate"))
            .Add(New SqlClient.SqlParameter("@PartsTaxRate", SqlDbType.Decimal, 9, "PartsTaxRate"))
            .Add(New SqlClient.SqlParameter("@LaborTaxRate", SqlDbType.Decimal, 9, "LaborTaxRate"))
            .Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
            ' From here on, each parameter reads the value as loaded and feeds the WHERE check.
            ' These must cover the same columns, names and types as the delete command, because
            ' both commands use the same comparison.
            .Add(New SqlClient.SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Address1", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address1", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Address2", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address2", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_City", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Contact", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Country", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Country", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EMail", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EMail", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Fax", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Fax", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_FederalID", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FederalID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TermsID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TermsID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LaborRate", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LaborRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_NightPhone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NightPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Phone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PostalCode", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PostalCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_State", SqlDbType.NVarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PartsTaxRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartsTaxRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LaborTaxRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LaborTaxRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorNumber", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_VendorPO", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorPO", DataRowVersion.Original, Nothing))
            ' This current-version ID is used only by the trailing refresh SELECT. VendorID is not
            ' in the SET list, so the refresh finds the row by the same key the UPDATE matched,
            ' unless the key was changed locally.
            .Add(New SqlClient.SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
        End With

        ' This uses the same all-columns check as the delete command, so zero rows are updated
        ' when any compared column changed since loading. The appended SELECT returns the saved
        ' row, including the TermsCode for a changed TermsID, so the DataTable row shows what the
        ' database now holds. If the join finds no terms row, nothing is returned.
        cmdSQLUpdate.CommandText = "UPDATE VendorCodeTable SET VendorCode = @VendorCode, Active = @Active, VendorNumber = @VendorNumber, VendorPO = @VendorPO, VendorName = @VendorName, Address1 = @Address1, Address2 = @Address2, City = @City, State = @State, PostalCode = @PostalCode, Country = @Country, TermsID = @TermsID, Contact = @Contact, Phone = @Phone, Fax = @Fax, NightPhone = @NightPhone, EMail = @EMail, FederalID = @FederalID, LaborRate = @LaborRate, PartsTaxRate = @PartsTaxRate, LaborTaxRate = @LaborTaxRate, Notes = @Notes " & _
                                        "WHERE (VendorID = @Original_VendorID) AND (Active = @Original_Active) AND (Address1 = @Original_Address1) AND (Address2 = @Original_Address2) AND (City = @Original_City) AND (Contact = @Original_Contact) AND (Country = @Original_Country) AND (TermsID = @Original_TermsID) AND (EMail = @Original_EMail) AND (Fax = @Original_Fax) AND (FederalID = @Original_FederalID) AND (LaborRate = @Original_LaborRate) AND (NightPhone = @Original_NightPhone) AND (Phone = @Original_Phone) AND (PostalCode = @Original_PostalCode) AND (State = @Original_State) AND (PartsTaxRate = @Original_PartsTaxRate) AND (LaborTaxRate = @Original_LaborTaxRate) AND (VendorCode = @Original_VendorCode) AND (VendorName = @Original_VendorName) AND (VendorNumber = @Original_VendorNumber) AND (VendorPO = @Original_VendorPO); " & _
                GetBasicSelectCommand() & " WHERE (VendorID = @VendorID)"

    End Sub

    '------------------------------------------------------- 
    'builds the lookforward cmd for the database 
    'CUSTOMIZE : CHANGE SQL COMMAND
    '-------------------------------------------------------
    Protected Overrides Sub CreateLookForward()

        'Create command to Get Primary Key
        cmdSQLSelect.CommandText = "Select Top 1 VendorCodeTable.VendorID, VendorCodeTable.VendorCode " & _
                                "From VendorCodeTable " & _
                                " Where VendorCodeTable.VendorCode  > '" & Replace(Criteria, "'", "''") & "' " & _
                                " AND VendorCodeTable.Active = 1 " & _
                                " Order By VendorCodeTable.VendorCode;"

    End Sub

    '------------------------------------------------------- 
    'builds the lookbackward cmd for the database 
    'CUSTOMIZE : CHANGE SQL COMMAND
    '-------------------------------------------------------
    Protected Overrides Sub CreateLookBackward()

        ' This mirrors the look-forward command: strict < with a descending sort returns the
        ' nearest active code before Criteria. With active codes ALPHA, BETA and GAMMA and
        ' Criteria BETA, this returns ALPHA and the forward command returns GAMMA; with Criteria
        ' ALPHA, nothing comes back. Both select only VendorID and VendorCode, the two fields
        ' GetCurrentRow copies when PerformingLookup is True.
        cmdSQLSelect.CommandText = "Select Top 1 VendorCodeTable.VendorID, VendorCodeTable.VendorCode " & _
                                "From VendorCodeTable " & _
                                " Where VendorCodeTable.VendorCode  < '" & Replace(Criteria, "'", "''") & "' " & _
                                " AND VendorCodeTable.Active = 1 " & _
                                " Order By VendorCodeTable.VendorCode DESC;"

    End Sub

    '--------------------------------------------------------------
    'builds the look cmd for the database when you press check box
    'CUSTOMIZE : CHANGE SQL COMMAND
    '-------------------------------------------------------------
    Protected Overrides Sub CreateLookCode()
        ' Using >= returns Criteria itself when that code exists and is active, and otherwise the
        ' next active code. With the codes above, BETA returns BETA and BETX returns GAMMA, so a
        ' row coming back does not prove an exact match.
        cmdSQLSelect.CommandText = "Select Top 1 VendorCodeTable.VendorID, VendorCodeTable.VendorCode " & _
                                "From VendorCodeTable " & _
                                " Where VendorCodeTable.VendorCode  >= '" & Replace(Criteria, "'", "''") & "' " & _
                                " AND VendorCodeTable.Active = 1 " & _
                                " Order By VendorCodeTable.VendorCode;"
    End Sub

    '-------------------------------------------------------------- 
    'builds the look cmd for the database when looking up by  ID
    'CUSTOMIZE : CHANGE SQL COMMAND
    '--------------------------------------------------------------
    Protected Overrides Sub CreateLookID()

        ' Val reads the leading number from Criteria and gives 0 when there is none, so 12abc
        ' looks up ID 12 and abc looks up ID 0. Unlike the code lookups, this command has no
        ' Active condition, so an inactive vendor is still found by its ID.
        cmdSQLSelect.CommandText = "Select Top 1 VendorCodeTable.VendorID, VendorCodeTable.VendorCode " & _
                                    "From VendorCodeTable " & _
                                        " Where VendorCodeTable.VendorID  = " & Val(Criteria) & _
                                    " Order By VendorCodeTable.VendorID;"

    End Sub

    '--------------------------------------------------------------- 
    'Used by the insertcurrentrow and update commands
    'This procedure puts the current record into the row of the datatable object
    'Extra processing can be added via the IF statement or Event handler
    'NOTE : DO NOT REMOVE THE IF STATEMENT
    'CUSTOMIZE: Change rowid and memeber variables
    '----------------------------------------------------------------
    Protected Overrides Sub GetCurrentRow()

        ' bNoData becomes True when there is no row, when the row is detached (created but not yet
        ' in the table), or when column index 1, VendorCode in the CreateTable layout, holds
        ' DBNull.
        Dim bNoData As Boolean = False

        If IsNothing(drCurrentRow) Then
            bNoData = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bNoData = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            bNoData = True
        End If

        If bNoData = False Then

            ' Option Strict Off lets each Object value convert implicitly to the field's type.
            ' Every copied column must therefore hold a value, because a DBNull cannot convert to
            ' String, Integer, Boolean or Single, and the assignment would throw.
            fldIntVendorID = drCurrentRow("VendorID")
            fldStrVendorCode = drCurrentRow("VendorCode")

            ' During a lookup, only ID and code are copied and every other field keeps its
            ' previous value, which fits the look commands that return just those two columns.
            If PerformingLookup = False Then
                fldB_Active = drCurrentRow("Active")
                fldStrVendorPO = drCurrentRow("VendorPO")
                fldStrVendorNumber = drCurrentRow("VendorNumber")
                fldStrVendorName = drCurrentRow("VendorName")
                fldStrAddress1 = drCurrentRow("Address1")
                fldStrAddress2 = drCurrentRow("Address2")
                fldStrCity = drCurrentRow("City")
                fldStrState = drCurrentRow("State")
                fldStrPostalCode = drCurrentRow("PostalCode")
                fldStrCountry = drCurrentRow("Country")
                fldIntTermsID = drCurrentRow("TermsID")
                ' TermsCode is read here but never written back. It exists in the row only because
                ' the select commands join TermsCodeTable.
                fldStrTermsCode = drCurrentRow("TermsCode")
                fldStrContact = drCurrentRow("Contact")
                fldStrPhone = drCurrentRow("Phone")
                fldStrFax = drCurrentRow("Fax")
                fldStrNightPhone = drCurrentRow("NightPhone")
                fldStrEmail = drCurrentRow("Email")
                fldStrFederalID = drCurrentRow("FederalID")
                fldSngLaborRate = drCurrentRow("LaborRate")
                ' The rate is converted to Decimal, then narrowed implicitly into the Single
                ' field, so the field holds at most Single precision of the stored rate.
                fldSngPartsTaxRate = CType(drCurrentRow("PartsTaxRate"), Decimal)
                fldSngLaborTaxRate = CType(drCurrentRow("LaborTaxRate"), Decimal)
                fldStrNotes = drCurrentRow("Notes")
            End If
        Else
            ' This builds a blank record when the row is missing, detached or has no code, so a
            ' form bound to these fields shows an empty vendor instead of stale values.
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldB_Active = True
            fldStrVendorPO = Space(0)
            fldStrVendorNumber = Space(0)
            fldStrVendorName = Space(0)
            fldStrAddress1 = Space(0)
            fldStrAddress2 = Space(0)
            fldStrCity = Space(0)
            fldStrState = Space(0)
            fldStrPostalCode = Space(0)
            fldStrCountry = Space(0)
            ' The terms ID defaults to 1 here but to 0 in the constructor. Because every select
            ' joins on TermsID, a vendor saved with an ID that has no TermsCodeTable row does not
            ' come back from the list query.
            fldIntTermsID = 1
            fldStrTermsCode = Space(0)
            fldStrContact = Space(0)
            fldStrPhone = Space(0)
            fldStrFax = Space(0)
            fldStrNightPhone = Space(0)
            fldStrEmail = Space(0)
            fldStrFederalID = Space(0)
            fldSngLaborRate = 0.0
            fldSngPartsTaxRate = 0.0
            fldSngLaborTaxRate = 0.0
            fldStrNotes = Space(0)
        End If
    End Sub

    '-------------------------------------------------------- 
    'Inserts / Updates record of the database
    'This function gets called when the user does a 
    '   insert, update or UPSERT
    'CUSTOMIZE : EDIT ROW FIELDS
    '--------------------------------------------------------- 
    Protected Overrides Sub SaveCurrentRow()

        'map the members to the row 
        drCurrentRow("VendorCode") = fldStrVendorCode
        ' drCurrentRow must already point to a row. VendorID is not written because the database
        ' assigns it on insert, and TermsCode is not written because it comes only from the join.
        drCurrentRow("Active") = fldB_Active
        drCurrentRow("VendorPO") = fldStrVendorPO
        drCurrentRow("VendorNumber") = fldStrVendorNumber
        drCurrentRow("VendorName") = fldStrVendorName
        drCurrentRow("Address1") = fldStrAddress1
        drCurrentRow("Address2") = fldStrAddress2
        drCurrentRow("City") = fldStrCity
        drCurrentRow("State") = fldStrState
        drCurrentRow("PostalCode") = fldStrPostalCode
        drCurrentRow("Country") = fldStrCountry
        drCurrentRow("TermsID") = fldIntTermsID
        drCurrentRow("Contact") = fldStrContact
        drCurrentRow("Phone") = fldStrPhone
        drCurrentRow("Fax") = fldStrFax
        drCurrentRow("NightPhone") = fldStrNightPhone
        drCurrentRow("Email") = fldStrEmail
        drCurrentRow("FederalID") = fldStrFederalID
        ' Single values widen into the Double columns without loss. Precision is lost only on the
        ' way back in GetCurrentRow.
        drCurrentRow("LaborRate") = fldSngLaborRate
        drCurrentRow("PartsTaxRate") = fldSngPartsTaxRate
        drCurrentRow("LaborTaxRate") = fldSngLaborTaxRate
        drCurrentRow("Notes") = fldStrNotes

    End Sub

    '--------------------------------------------------------- 
    'Takes value from the name lookup and 
    '    passes it back to the calling form based on the 
    '   primary key you are wanting to return
    'CUSTOMIZE : CHANGE ROWID variables
    '---------------------------------------------------------
    Overrides Sub AddCodeFromLookup(ByVal Value As String)

        ' Only the code is set; fldIntVendorID keeps whatever it held and is not derived from
        ' Value here.
        fldStrVendorCode = Value

    End Sub

    ''' <summary>
    ''' The returned name must exist as a column in the CreateTable layout. VendorCode is also the
    ''' column that fldStrVendorCode mirrors.
    ''' </summary>
    Overrides ReadOnly Property FieldName() As String
        Get
            'CUSTOMIZE THIS FUNCTION FOR THE ROW YOU WOULD LIKE DISPLAYED IN
            'THE COMBO BOXES
            Return "VendorCode"
        End Get
    End Property

    '------------------------------------------------------------- 
    'Sets tables name and default sort
    'CUSTOMIZE : CHANGE SORT ORDERS
    '-------------------------------------------------------------
    Overrides Sub InitializeClass()

        'must set the tablename
        TableName = "VendorCodeTable"

        'Add Filters
        With colFilters
            ' These strings are the exact values CreateSelectCommand compares Filter against, and
            ' only ACTIVE adds a clause. Filter is set only after the list is filled, and
            ' InitializeDataTable is called only after every list and default below is in place.
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With

        'Set default filter
        Filter = "ACTIVE"

        'Add Sort Orders
        With colSortOrders
            ' Only the VendorCode order is registered, which matches the fixed Order By in
            ' CreateSelectCommand. With this default, TypeCriteria reports string criteria.
            .Add(sortVendorCode)
        End With

        'Set default sort order
        SortOrder = sortVendorCode

        'Add Searches
        With colSearches
            ' These must match the search-type test in CreateSelectCommand, where FIND FIRST uses
            ' >= and every other value is treated as CONTAINS.
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With

        'Set default search
        TypeSearch = "FIND FIRST"

        'call parents initialize
        InitializeDataTable()

    End Sub

    '-------------------------------------------------------------- 
    'Sets Displayed Columns in same order as written here
    'CUSTOMIZE : Add columns, set header text and width
    '--------------------------------------------------------------
    Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'Use the first DataGridTableStyle of the grid

        Dim strFieldName As String

        strFieldName = FieldName

        Dim ts1 As New DataGridTableStyle
        ' The method reuses the grid's first table style, so the grid must already hold at least
        ' one. Clear removes earlier columns before the eight below are added, in the order they
        ' are displayed.
        ts1 = dg.TableStyles(0)
        ts1.GridColumnStyles.Clear()

        'Column styles for the grid
        Dim TextCol As DataGridTextBoxColumn

        Dim BoolCol As DataGridBoolColumn

        'Build each column. Establish the mapping, the header text and
        'the width of the column. All columns are read only

        TextCol = New DataGridTextBoxColumn
        ' Every column is read-only, and disabling the embedded TextBox also keeps the cell editor
        ' from accepting input.
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts1.GridColumnStyles.Add(TextCol)

        ' DataGridBoolColumn shows Active as a check box. It maps to the Boolean Active column
        ' defined in CreateTable.
        BoolCol = New DataGridBoolColumn
        With BoolCol
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ts1.GridColumnStyles.Add(BoolCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorPO"
            .HeaderText = "Vendor PO"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorNumber"
            .HeaderText = "Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorName"
            .HeaderText = "Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Phone"
            .HeaderText = "Phone"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Fax"
            .HeaderText = "Fax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        ts1.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            ' Mapping to TermsCode, the column filled from TermsCodeTable by the joined select,
            ' makes the grid show the terms code instead of the numeric TermsID.
            .MappingName = "TermsCode"
            .HeaderText = "Terms"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        ts1.GridColumnStyles.Add(TextCol)

        'This line causes the table style to be associated with 
        '     the DataGrid
        ts1.MappingName = "VendorCodeTable"
        ' ts1 was taken from dg.TableStyles, so Contains finds it and it is not added a second
        ' time. The MappingName set just above ties the style to the DataTable named in
        ' CreateTable.
        If Not dg.TableStyles.Contains(ts1) Then dg.TableStyles.Add(ts1)
    End Sub

    'UPDATE THIS IF YOUR UNIQUE KEY IS NOT A STRING
    '0 means unique identifier is string
    '1 means unique identifier is integer
    Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' The result depends on SortOrder: sortVendorID gives NumericCriteria, and every other
            ' value, including the default sortVendorCode, gives StringCriteria. StringCriteria
            ' fits the quoted comparisons built from Criteria.
            Select Case SortOrder
                Case sortVendorID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
