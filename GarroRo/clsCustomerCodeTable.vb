' Keeps one customer-code record in public fields and moves it to and from a DataTable row,
' building all of the SQL that reads and writes the customer table. The select joins each customer
' to its tax, terms and price-level rows. Insert, update and delete run through parameters bound
' to DataTable columns, while searches and lookups splice the escaped criteria text into the SQL.
' GetCurrentRow copies the current row into the fields and SaveCurrentRow copies them back, so the
' fields only hold a row's values between those two calls. InitializeClass registers the filter,
' sort and search choices and their defaults, then builds the data table through the inherited
' InitializeDataTable.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Public Class clsCustomerCodeTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Sort-order names compared against SortOrder; TypeCriteria treats sortCustomerID as a numeric
    ''' search, and every other value as text.
    ''' </summary>
    Public Const sortCustomerCode As String = "CUSTOMER CODE"
    Public Const sortCustomerID As String = "ID"

#Region "  Public Data Fields "
    ''' <summary>
    ''' CustomerID is assigned by the database on insert and is never written back by
    ''' SaveCurrentRow.
    ''' </summary>
    Public fldIntCustomerID As Integer
    Public fldStrCustomerCode As String
    Public fldB_Active As Boolean
    Public fldStrCustomerNumber As String
    Public fldStrCustomerPO As String
    Public fldStrCustomerName As String
    Public fldStrAddress1 As String
    Public fldStrAddress2 As String
    Public fldStrCity As String
    Public fldStrState As String
    Public fldStrPostalCode As String
    Public fldStrCountry As String
    Public fldIntPriceID As Integer
    ''' <summary>
    ''' PriceCode, TaxCode and TermsCode come only from the joined lookup tables in the select;
    ''' SaveCurrentRow never stores them, so they are display copies of the codes for PriceID, TaxID
    ''' and TermsID.
    ''' </summary>
    Public fldStrPriceCode As String
    Public fldIntTaxID As Integer
    Public fldStrTaxCode As String
    Public fldIntTermsID As Integer
    Public fldStrTermsCode As String
    Public fldStrContact As String
    Public fldStrPhone As String
    Public fldStrFax As String
    Public fldStrNightPhone As String
    Public fldStrEmail As String
    Public fldStrFederalID As String
    Public fldStrNotes As String
#End Region


    ''' <summary>
    ''' Starts with an empty record: IDs are 0, strings are empty and Active is True.
    ''' GetCurrentRow's blank case uses 1 for the lookup IDs instead.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        fldIntCustomerID = 0
        fldStrCustomerCode = Space(0)
        fldB_Active = True
        fldStrCustomerNumber = Space(0)
        fldStrCustomerPO = Space(0)
        fldStrCustomerName = Space(0)
        fldStrAddress1 = Space(0)
        fldStrAddress2 = Space(0)
        fldStrCity = Space(0)
        fldStrState = Space(0)
        fldStrPostalCode = Space(0)
        fldStrCountry = Space(0)
        fldIntPriceID = 0
        fldStrPriceCode = Space(0)
        fldIntTaxID = 0
        fldStrTaxCode = Space(0)
        fldIntTermsID = 0
        fldStrTermsCode = Space(0)
        fldStrContact = Space(0)
        fldStrPhone = Space(0)
        fldStrFax = Space(0)
        fldStrNightPhone = Space(0)
        fldStrEmail = Space(0)
        fldStrFederalID = Space(0)
        fldStrNotes = Space(0)
    End Sub

    ''' <summary>
    ''' The columns declared here are the table columns only. The joined TermsCode, TaxCode,
    ''' PriceCode, PricePartsMarkup and PriceLaborRate are not declared, yet GetCurrentRow reads
    ''' three of them, so rows it reads outside lookups must come from the joined select.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("CustomerID", Type.GetType("System.Int32"))
            .Add("CustomerCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("CustomerNumber", Type.GetType("System.String"))
            .Add("CustomerPO", Type.GetType("System.String"))
            .Add("CustomerName", Type.GetType("System.String"))
            .Add("Address1", Type.GetType("System.String"))
            .Add("Address2", Type.GetType("System.String"))
            .Add("City", Type.GetType("System.String"))
            .Add("State", Type.GetType("System.String"))
            .Add("PostalCode", Type.GetType("System.String"))
            .Add("Country", Type.GetType("System.String"))
            .Add("PriceID", Type.GetType("System.Int32"))
            .Add("TaxID", Type.GetType("System.Int32"))
            .Add("TermsID", Type.GetType("System.Int32"))
            .Add("Contact", Type.GetType("System.String"))
            .Add("Phone", Type.GetType("System.String"))
            .Add("Fax", Type.GetType("System.String"))
            .Add("NightPhone", Type.GetType("System.String"))
            .Add("Email", Type.GetType("System.String"))
            .Add("FederalID", Type.GetType("System.String"))
            .Add("Notes", Type.GetType("System.String"))
            ' SystemID is declared last, but the select returns it first; columns are matched by
            ' name, so the order here only sets index positions, such as CustomerCode at index 1,
            ' which GetCurrentRow tests.
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        ' The table name must match the grid style MappingName in SetDataGrid for the grid to pick
        ' up the column styles.
        dtMaster.TableName = "CustomerCodeTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Shared head of every full select, also appended after the insert and update so they return
    ''' the saved row. The TOP count is read from intMaxRecords when the string is built, so a
    ''' command built earlier keeps the old limit. Because all three joins are INNER, a customer
    ''' whose TaxID, TermsID or PriceID has no matching row is left out of every result. For
    ''' example, a customer with TaxID 7 and no TaxID 7 in TaxCodeTable is never listed.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " + intMaxRecords.ToString + " CustomerCodeTable.SystemID, CustomerCodeTable.CustomerID, CustomerCodeTable.CustomerCode, " + _
        "CustomerCodeTable.Active, CustomerCodeTable.CustomerNumber, CustomerCodeTable.CustomerPO, " + _
        "CustomerCodeTable.CustomerName, CustomerCodeTable.Address1, CustomerCodeTable.Address2, " + _
        "CustomerCodeTable.City, CustomerCodeTable.State, CustomerCodeTable.PostalCode, " + _
        "CustomerCodeTable.Country, CustomerCodeTable.TermsID, CustomerCodeTable.PriceID, " + _
        "CustomerCodeTable.TaxID, CustomerCodeTable.Contact, CustomerCodeTable.Phone, " + _
        "CustomerCodeTable.Fax, CustomerCodeTable.NightPhone, CustomerCodeTable.EMail, " + _
        "CustomerCodeTable.FederalID, CustomerCodeTable.Notes, TermsCodeTable.TermsCode, " + _
        "TaxCodeTable.TaxCode, PriceLevelTable.PriceCode, PriceLevelTable.PricePartsMarkup, " + _
        "PriceLevelTable.PriceLaborRate " + _
        "FROM CustomerCodeTable INNER JOIN TaxCodeTable ON CustomerCodeTable.TaxID = TaxCodeTable.TaxID " + _
        "INNER JOIN TermsCodeTable ON CustomerCodeTable.TermsID = TermsCodeTable.TermsID " + _
        "INNER JOIN PriceLevelTable ON CustomerCodeTable.PriceID = PriceLevelTable.PriceID "
    End Function

    ''' <summary>
    ''' Builds an optimistic delete: every parameter takes the row's Original version, so the row is
    ''' removed only if each compared column still holds the value it had when read. If another user
    ''' changed any of them, the statement matches no row. Notes is not compared.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_CustomerID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Address1", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address1", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Address2", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address2", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_City", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Contact", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Country", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Country", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerNumber", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerPO", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerPO", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EMail", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EMail", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Fax", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Fax", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FederalID", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FederalID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_NightPhone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NightPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Phone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phone", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PostalCode", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PostalCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PriceID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PriceID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_State", SqlDbType.NVarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TermsID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TermsID", DataRowVersion.Original, Nothing))
        End With

        'Delete Command
        cmdSQLDelete.CommandText = "DELETE FROM CustomerCodeTable WHERE (CustomerID = @Original_CustomerID) AND (SystemID = @Original_SystemID) " + _
                "AND (Active = @Original_Active) AND (Address1 = @Original_Address1) AND (Address2 = @Original_Address2) AND (City = @Original_City) " + _
                "AND (Contact = @Original_Contact) AND (Country = @Original_Country) AND (CustomerCode = @Original_CustomerCode) " + _
                "AND (CustomerName = @Original_CustomerName) AND (CustomerNumber = @Original_CustomerNumber) AND (CustomerPO = @Original_CustomerPO) " + _
                "AND (EMail = @Original_EMail) AND (Fax = @Original_Fax) AND (FederalID = @Original_FederalID) AND (NightPhone = @Original_NightPhone) " + _
                "AND (Phone = @Original_Phone) AND (PostalCode = @Original_PostalCode) AND (PriceID = @Original_PriceID) AND (State = @Original_State) " + _
                "AND (TaxID = @Original_TaxID) AND (TermsID = @Original_TermsID)"
    End Sub

    ''' <summary>
    ''' Each parameter is bound by source column to the row's current values. CustomerID is left out
    ''' because the database generates it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        ' Insert Command
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@CustomerCode", SqlDbType.NVarChar, 30, "CustomerCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@CustomerNumber", SqlDbType.NVarChar, 12, "CustomerNumber"))
            .Add(New SqlParameter("@CustomerPO", SqlDbType.NVarChar, 12, "CustomerPO"))
            .Add(New SqlParameter("@CustomerName", SqlDbType.NVarChar, 30, "CustomerName"))
            .Add(New SqlParameter("@Address1", SqlDbType.NVarChar, 30, "Address1"))
            .Add(New SqlParameter("@Address2", SqlDbType.NVarChar, 30, "Address2"))
            .Add(New SqlParameter("@City", SqlDbType.NVarChar, 20, "City"))
            .Add(New SqlParameter("@State", SqlDbType.NVarChar, 4, "State"))
            .Add(New SqlParameter("@PostalCode", SqlDbType.NVarChar, 10, "PostalCode"))
            .Add(New SqlParameter("@Country", SqlDbType.NVarChar, 30, "Country"))
            .Add(New SqlParameter("@TermsID", SqlDbType.Int, 4, "TermsID"))
            .Add(New SqlParameter("@PriceID", SqlDbType.Int, 4, "PriceID"))
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlParameter("@Contact", SqlDbType.NVarChar, 40, "Contact"))
            .Add(New SqlParameter("@Phone", SqlDbType.NVarChar, 14, "Phone"))
            .Add(New SqlParameter("@Fax", SqlDbType.NVarChar, 14, "Fax"))
            .Add(New SqlParameter("@NightPhone", SqlDbType.NVarChar, 14, "NightPhone"))
            .Add(New SqlParameter("@EMail", SqlDbType.NVarChar, 30, "EMail"))
            .Add(New SqlParameter("@FederalID", SqlDbType.NVarChar, 15, "FederalID"))
            ' Notes is mapped as VarChar with the largest size, unlike the NVarChar columns, and
            ' is never part of a concurrency check.
            .Add(New SqlParameter("@Notes", SqlDbType.VarChar, Integer.MaxValue, "Notes"))
        End With
        ' After inserting, the same batch re-reads the new row through the full joined select,
        ' keyed by @@IDENTITY. This returns the generated CustomerID and the joined codes to the
        ' caller. @@IDENTITY returns the last identity made on the connection, including any made
        ' by a trigger during the insert.
        cmdSQLInsert.CommandText = "INSERT INTO CustomerCodeTable(SystemID, CustomerCode, Active, CustomerNumber, " + _
        "CustomerPO, CustomerName, Address1, Address2, City, State, PostalCode, Country, " + _
        "TermsID, PriceID, TaxID, Contact, Phone, Fax, NightPhone, EMail, FederalID, Notes) VALUES " + _
        "(@SystemID, @CustomerCode, @Active, @CustomerNumber, @CustomerPO, @CustomerName, @Address1, @Address2, " + _
        "@City, @State, @PostalCode, @Country, @TermsID, @PriceID, @TaxID, @Contact, @Phone, @Fax, @NightPhone, " + _
        "@EMail, @FederalID, @Notes); " + GetBasicSelectCommand() + _
        " WHERE (CustomerID = @@IDENTITY)"
    End Sub

    ''' <summary>
    ''' Rebuilds the list query from Criteria, strTypeSearch, Filter and SystemID, so it must run
    ''' again after any of them changes. Single quotes in Criteria are doubled, so O'NEIL becomes
    ''' 'O''NEIL' in the SQL.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String
        strWhere = Space(0)

        ' FIND FIRST lists codes at or after the criteria in code order. For example, criteria SM
        ' returns SM, SMITH, TAYLOR and so on, up to the TOP limit. An empty criteria matches
        ' every non-null code.
        If strTypeSearch = "FIND FIRST" Then
            strWhere = "Where CustomerCodeTable.CustomerCode  >= '" & Replace(Criteria, "'", "''") & "' "
        Else
            strWhere = "Where CustomerCodeTable.CustomerCode Like '%" & Replace(Criteria, "'", "''") & "%' "
        End If
        ' Only the exact filter ACTIVE hides inactive customers; NO FILTER or any other value
        ' lists both.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND CustomerCodeTable.Active = 1 "
        End If
        ' SystemID is spliced in as text, so every list, lookup and save is limited to the current
        ' system's rows.
        strWhere = strWhere & " AND CustomerCodeTable.SystemID = " & SystemID & " "
        ' The sort is always by CustomerCode, whatever SortOrder holds.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() + strWhere + " Order By CustomerCode;"
    End Sub

    ''' <summary>
    ''' Builds an optimistic update: SET takes the current values, and WHERE requires every original
    ''' value, except Notes, to be unchanged. If another user edited the row first, the update
    ''' matches no row.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        ' Update Command
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@CustomerCode", SqlDbType.NVarChar, 30, "CustomerCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@CustomerNumber", SqlDbType.NVarChar, 12, "CustomerNumber"))
            .Add(New SqlParameter("@CustomerPO", SqlDbType.NVarChar, 12, "CustomerPO"))
            .Add(New SqlParameter("@CustomerName", SqlDbType.NVarChar, 30, "CustomerName"))
            .Add(New SqlParameter("@Address1", SqlDbType.NVarChar, 30, "Address1"))
            .Add(New SqlParameter("@Address2", SqlDbType.NVarChar, 30, "Address2"))
            .Add(New SqlParameter("@City", SqlDbType.NVarChar, 20, "City"))
            .Add(New SqlParameter("@State", SqlDbType.NVarChar, 4, "State"))
            .Add(New SqlParameter("@PostalCode", SqlDbType.NVarChar, 10, "PostalCode"))
            .Add(New SqlParameter("@Country", SqlDbType.NVarChar, 30, "Country"))
            .Add(New SqlParameter("@TermsID", SqlDbType.Int, 4, "TermsID"))
            .Add(New SqlParameter("@PriceID", SqlDbType.Int, 4, "PriceID"))
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlParameter("@Contact", SqlDbType.NVarChar, 40, "Contact"))
            .Add(New SqlParameter("@Phone", SqlDbType.NVarChar, 14, "Phone"))
            .Add(New SqlParameter("@Fax", SqlDbType.NVarChar, 14, "Fax"))
            .Add(New SqlParameter("@NightPhone", SqlDbType.NVarChar, 14, "NightPhone"))
            .Add(New SqlParameter("@EMail", SqlDbType.NVarChar, 30, "EMail"))
            .Add(New SqlParameter("@FederalID", SqlDbType.NVarChar, 15, "FederalID"))
            .Add(New SqlParameter("@Notes", SqlDbType.VarChar, Integer.MaxValue, "Notes"))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Address1", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address1", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Address2", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address2", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_City", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Contact", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Country", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Country", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerNumber", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_CustomerPO", SqlDbType.NVarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerPO", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EMail", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EMail", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Fax", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Fax", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FederalID", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FederalID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_NightPhone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NightPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Phone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phone", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PostalCode", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PostalCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PriceID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PriceID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_State", SqlDbType.NVarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TermsID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TermsID", DataRowVersion.Original, Nothing))
            ' @CustomerID takes the current version and is used only by the trailing re-select.
            ' SaveCurrentRow never changes CustomerID, so it equals the original key.
            .Add(New SqlParameter("@CustomerID", SqlDbType.Int, 4, "CustomerID"))
        End With
        ' The batch ends with the joined select for the same customer, so the caller gets back
        ' fresh joined codes after PriceID, TaxID or TermsID change.
        cmdSQLUpdate.CommandText = "UPDATE CustomerCodeTable SET SystemID = @SystemID, " + _
        " CustomerCode = @CustomerCode, Active = @Active, CustomerNumber = @CustomerNumber, " + _
        "CustomerPO = @CustomerPO, CustomerName = @CustomerName, Address1 = @Address1, Address2 = @Address2, City = @City, State = @State, PostalCode = @PostalCode, Country = @Country, TermsID = @TermsID, " + _
        "PriceID = @PriceID, TaxID = @TaxID, Contact = @Contact, Phone = @Phone, Fax = @Fax, NightPhone = @NightPhone, EMail = @EMail, FederalID = @FederalID, Notes = @Notes " + _
        "WHERE (SystemID = @Original_SystemID) AND  (CustomerID = @Original_CustomerID) " + _
                "AND (Active = @Original_Active) AND (Address1 = @Original_Address1) AND (Address2 = @Original_Address2) AND (City = @Original_City) " + _
                "AND (Contact = @Original_Contact) AND (Country = @Original_Country) AND (CustomerCode = @Original_CustomerCode) " + _
                "AND (CustomerName = @Original_CustomerName) AND (CustomerNumber = @Original_CustomerNumber) AND (CustomerPO = @Original_CustomerPO) " + _
                "AND (EMail = @Original_EMail) AND (Fax = @Original_Fax) AND (FederalID = @Original_FederalID) AND (NightPhone = @Original_NightPhone) " + _
                "AND (Phone = @Original_Phone) AND (PostalCode = @Original_PostalCode) AND (PriceID = @Original_PriceID) AND (State = @Original_State) " + _
                "AND (TaxID = @Original_TaxID) AND (TermsID = @Original_TermsID);" + _
        GetBasicSelectCommand() + _
        " WHERE (CustomerID = @CustomerID)"
    End Sub

    ''' <summary>
    ''' Next-record lookup: the first active code strictly greater than Criteria. For example, from
    ''' SMITH it returns the next active code such as SMYTHE, and it returns no row at the last
    ''' code. It replaces the select text and returns only CustomerID and CustomerCode.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        cmdSQLSelect.CommandText = "Select Top 1 CustomerID, CustomerCode From CustomerCodeTable " & _
         " Where CustomerCode  > '" & Replace(Criteria, "'", "''") & "' " & _
         " AND CustomerCodeTable.Active = 1 AND CustomerCodeTable.SystemID = " & SystemID & " " & _
         " Order By CustomerCode;"
    End Sub

    ''' <summary>
    ''' Previous-record lookup: it sorts descending and takes TOP 1, so it returns the nearest
    ''' active code strictly below Criteria, and no row at the first code.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        cmdSQLSelect.CommandText = "Select Top 1 CustomerID, CustomerCode From CustomerCodeTable " & _
                " Where CustomerCode  < '" & Replace(Criteria, "'", "''") & "' " & _
                " AND CustomerCodeTable.Active = 1 AND CustomerCodeTable.SystemID = " & SystemID & " " & _
                " Order By CustomerCode DESC;"
    End Sub

    ''' <summary>
    ''' Code lookup: it returns the exact code if one is active, or otherwise the next active code
    ''' after it. For example, criteria SM returns SMITH when there is no SM.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        cmdSQLSelect.CommandText = "Select Top 1 CustomerID, CustomerCode From CustomerCodeTable " & _
                        " Where CustomerCode  >= '" & Replace(Criteria, "'", "''") & "' " & _
                " AND CustomerCodeTable.Active = 1 AND CustomerCodeTable.SystemID = " & SystemID & " " & _
                        " Order By CustomerCode;"
    End Sub

    ''' <summary>
    ''' ID lookup: Val reads the leading number of Criteria, so 12abc gives 12 and abc gives 0.
    ''' Unlike the code lookups, this one does not skip inactive customers.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 CustomerID, CustomerCode From CustomerCodeTable " & _
                        " Where CustomerID  = " & CLng(Val(Criteria)) & " AND CustomerCodeTable.SystemID = " & SystemID & " " & _
                        " Order By CustomerID;"
    End Sub

    ''' <summary>
    ''' Loads the fields from drCurrentRow. A missing row, a detached row, or one whose column 1
    ''' (CustomerCode in the table built by CreateTable) is null counts as no row and resets the
    ''' fields to blank.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnNothingRow As Boolean
        blnNothingRow = False
        If IsNothing(drCurrentRow) Then
            blnNothingRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNothingRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNothingRow = True
        End If
        If blnNothingRow = False Then
            ' CustomerID and CustomerCode are the only columns the lookup queries return, which is
            ' why they are the only ones copied while PerformingLookup is True.
            fldIntCustomerID = drCurrentRow("CustomerID")
            fldStrCustomerCode = drCurrentRow("CustomerCode")
            If PerformingLookup = True Then
            Else
                ' Outside a lookup, every listed column must be non-null in the row: assigning
                ' DBNull to a String, Integer or Boolean field throws an InvalidCastException.
                fldB_Active = drCurrentRow("Active")
                fldStrCustomerNumber = drCurrentRow("CustomerNumber")
                fldStrCustomerPO = drCurrentRow("CustomerPO")
                fldStrCustomerName = drCurrentRow("CustomerName")
                fldStrAddress1 = drCurrentRow("Address1")
                fldStrAddress2 = drCurrentRow("Address2")
                fldStrCity = drCurrentRow("City")
                fldStrState = drCurrentRow("State")
                fldStrPostalCode = drCurrentRow("PostalCode")
                fldStrCountry = drCurrentRow("Country")
                fldIntPriceID = drCurrentRow("PriceID")
                fldStrPriceCode = drCurrentRow("PriceCode")
                fldIntTaxID = drCurrentRow("TaxID")
                fldStrTaxCode = drCurrentRow("TaxCode")
                fldIntTermsID = drCurrentRow("TermsID")
                fldStrTermsCode = drCurrentRow("TermsCode")
                fldStrContact = drCurrentRow("Contact")
                fldStrPhone = drCurrentRow("Phone")
                fldStrFax = drCurrentRow("Fax")
                fldStrNightPhone = drCurrentRow("NightPhone")
                fldStrEmail = drCurrentRow("Email")
                fldStrFederalID = drCurrentRow("FederalID")
                fldStrNotes = drCurrentRow("Notes")

            End If
        Else
            ' The blank record defaults PriceID, TaxID and TermsID to 1. A new row saved with
            ' these values only appears in the joined selects if ID 1 exists in each of those
            ' lookup tables.
            fldIntCustomerID = 0
            fldB_Active = True
            fldStrCustomerCode = Space(0)
            fldStrCustomerNumber = Space(0)
            fldStrCustomerPO = Space(0)
            fldStrCustomerName = Space(0)
            fldStrAddress1 = Space(0)
            fldStrAddress2 = Space(0)
            fldStrCity = Space(0)
            fldStrState = Space(0)
            fldStrPostalCode = Space(0)
            fldStrCountry = Space(0)
            fldIntPriceID = 1
            fldStrTaxCode = Space(0)
            fldIntTaxID = 1
            fldStrTermsCode = Space(0)
            fldIntTermsID = 1
            fldStrPriceCode = Space(0)
            fldStrContact = Space(0)
            fldStrPhone = Space(0)
            fldStrFax = Space(0)
            fldStrNightPhone = Space(0)
            fldStrEmail = Space(0)
            fldStrFederalID = Space(0)
            fldStrNotes = Space(0)
        End If
    End Sub

    ''' <summary>
    ''' Writes the fields into drCurrentRow, which must already exist. SystemID always comes from
    ''' the current system, so a saved row moves into it. CustomerID and the joined code fields are
    ''' not written, because the database and the lookup tables own them.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("CustomerCode") = fldStrCustomerCode
        drCurrentRow("Active") = fldB_Active
        drCurrentRow("CustomerNumber") = fldStrCustomerNumber
        drCurrentRow("CustomerPO") = fldStrCustomerPO
        drCurrentRow("CustomerName") = fldStrCustomerName
        drCurrentRow("Address1") = fldStrAddress1
        drCurrentRow("Address2") = fldStrAddress2
        drCurrentRow("City") = fldStrCity
        drCurrentRow("State") = fldStrState
        drCurrentRow("PostalCode") = fldStrPostalCode
        drCurrentRow("Country") = fldStrCountry
        drCurrentRow("PriceID") = fldIntPriceID
        drCurrentRow("TaxID") = fldIntTaxID
        drCurrentRow("TermsID") = fldIntTermsID
        drCurrentRow("Contact") = fldStrContact
        drCurrentRow("Phone") = fldStrPhone
        drCurrentRow("Fax") = fldStrFax
        drCurrentRow("NightPhone") = fldStrNightPhone
        drCurrentRow("Email") = fldStrEmail
        drCurrentRow("FederalID") = fldStrFederalID
        drCurrentRow("Notes") = fldStrNotes
    End Sub

    ''' <summary>
    ''' Sets only the code chosen in a lookup; the rest of the record keeps its current values.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        fldStrCustomerCode = Value
    End Sub

    ''' <summary>
    ''' Names the column that holds the code shown in lookups and searches.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "CustomerCode"
        End Get
    End Property

    ''' <summary>
    ''' Registers the filters, sort orders and search types with their defaults before
    ''' InitializeDataTable. Only the code sort order is registered, so TypeCriteria's numeric case
    ''' is reached only if SortOrder is set to sortCustomerID from elsewhere.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "CustomerCodeTable"
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        ' These defaults must match the literals tested in CreateSelectCommand (ACTIVE and FIND
        ' FIRST) for the filter and search to take effect.
        Filter = "ACTIVE"
        With colSortOrders
            .Add(sortCustomerCode)
        End With
        SortOrder = sortCustomerCode
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Adds read-only column styles to the grid's first existing table style, then maps that style
    ''' to CustomerCodeTable. The grid must already have at least one table style, or TableStyles(0)
    ''' fails.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        ' Set up master Table Style
        Dim strFieldName As String
        Dim gridCustomerCodeTableStyle As DataGridTableStyle
        Dim tsCustomerCode As DataGridTextBoxColumn
        Dim tsActive As DataGridBoolColumn
        Dim tsCustomerNumber As DataGridTextBoxColumn
        Dim tsCustomerPO As DataGridTextBoxColumn
        Dim tsCustomerName As DataGridTextBoxColumn
        Dim tsPhone As DataGridTextBoxColumn
        Dim tsFax As DataGridTextBoxColumn

        strFieldName = FieldName
        gridCustomerCodeTableStyle = New DataGridTableStyle
        ' The style made on the line above is replaced at once, so the columns are added to the
        ' grid's existing style.
        gridCustomerCodeTableStyle = dg.TableStyles(0)

        tsCustomerCode = New DataGridTextBoxColumn()
        With tsCustomerCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerCode"
            .HeaderText = "Customer Code"
            ' Each column is set to ReadOnly and its edit TextBox is disabled, so the grid can
            ' only be browsed.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 208
        End With
        ' Columns appear in the order they are added: code, active, PO, number, name, phone, fax.
        ' Widths are in pixels.
        gridCustomerCodeTableStyle.GridColumnStyles.Add(tsCustomerCode)

        tsActive = New DataGridBoolColumn
        With tsActive
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 60
        End With
        gridCustomerCodeTableStyle.GridColumnStyles.Add(tsActive)

        tsCustomerPO = New DataGridTextBoxColumn()
        With tsCustomerPO
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerPO"
            .HeaderText = "Customer PO"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        gridCustomerCodeTableStyle.GridColumnStyles.Add(tsCustomerPO)

        tsCustomerNumber = New DataGridTextBoxColumn()
        With tsCustomerNumber
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerNumber"
            .HeaderText = "Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        gridCustomerCodeTableStyle.GridColumnStyles.Add(tsCustomerNumber)

        tsCustomerName = New DataGridTextBoxColumn()
        With tsCustomerName
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerName"
            .HeaderText = "Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 208
        End With
        gridCustomerCodeTableStyle.GridColumnStyles.Add(tsCustomerName)

        tsPhone = New DataGridTextBoxColumn()
        With tsPhone
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Phone"
            .HeaderText = "Phone"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        gridCustomerCodeTableStyle.GridColumnStyles.Add(tsPhone)

        tsFax = New DataGridTextBoxColumn()
        With tsFax
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Fax"
            .HeaderText = "Fax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        gridCustomerCodeTableStyle.GridColumnStyles.Add(tsFax)

        ' Add new TableStyles to DataGrid
        gridCustomerCodeTableStyle.MappingName = "CustomerCodeTable"
        ' The style is found through MappingName, which must equal the DataTable's TableName set
        ' in CreateTable.
        dg.TableStyles.Add(gridCustomerCodeTableStyle)
    End Sub

    ''' <summary>
    ''' Tells the caller whether the criteria for the current sort order is numeric or text. Only
    ''' sortCustomerID gives NumericCriteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortCustomerID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

 End Class
