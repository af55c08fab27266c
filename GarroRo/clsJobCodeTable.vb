' Maps the JobCodeTable database table onto a DataTable and a set of public fields, joining
' CustomerCodeTable to get each job's customer code, and fills in the hooks that clsTableStandard
' overrides. InitializeClass sets the table name, the filter, sort and search choices and their
' defaults, then calls InitializeDataTable. CreateTable builds the in-memory columns, and the
' Create methods build the SQL text and parameters for searching, inserting, updating, deleting
' and single-row look-ups. GetCurrentRow copies drCurrentRow into the fld fields and
' SaveCurrentRow copies them back, so callers edit a row through those fields between the two
' calls. Searches and look-ups filter on the SystemID property, and SaveCurrentRow stamps that
' property on each saved row.
Option Strict Off
Option Explicit On 
Imports System.Data
Imports System.Data.SqlClient

Public Class clsJobCodeTable
  Inherits clsTableStandard
    ''' <summary>
    ''' Sort-order names offered through colSortOrders; CreateSelectCommand compares SortOrder only
    ''' to sortJobCode, and any other value, this one included, searches and sorts by customer code.
    ''' </summary>
    Public Const sortJobCode As String = "JOB CODE"
    Public Const sortCustomerCode As String = "CUSTOMER CODE"

  ''' <summary>
  ''' The public fields hold one job row for the caller: GetCurrentRow loads them from drCurrentRow
  ''' and SaveCurrentRow writes them back. fldIntJobID and fldStrCustomerCode are read in but never
  ''' saved, since the insert leaves JobID to the database and CustomerCode comes from the joined
  ''' CustomerCodeTable.
  ''' </summary>
  Public fldIntJobID As Int32
    Public fldStrJobCode As String
  Public fldIntCustomerID As Int32
  Public fldStrCustomerCode As String
  Public fldB_Active As Boolean
  Public fldStrAddress1 As String
  Public fldStrAddress2 As String
  Public fldStrCity As String
  Public fldStrState As String
  Public fldStrPostalCode As String
  Public fldStrCountry As String
  Public fldStrContact As String
  Public fldStrPhone As String
  Public fldStrFax As String
  Public fldStrCellPhone As String
  Public fldStrNightPhone As String
  Public fldStrEmail As String
  ''' <summary>
  ''' Held as Single although the DataTable column is Double and the SQL parameters are decimal;
  ''' with Option Strict Off, GetCurrentRow and SaveCurrentRow convert between them implicitly.
  ''' </summary>
  Public fldSngDiscount As Single
  Public fldStrNotes As String

  ''' <summary>
  ''' Starts with an empty job: zero IDs, empty strings, zero discount and Active set to True, the
  ''' same defaults GetCurrentRow applies when there is no usable row.
  ''' </summary>
  Public Sub New()
    fldIntJobID = 0
    fldStrJobCode = Space(0)
    fldIntCustomerID = 0
    fldStrCustomerCode = Space(0)
    fldB_Active = True
    fldStrAddress1 = Space(0)
    fldStrAddress2 = Space(0)
    fldStrCity = Space(0)
    fldStrState = Space(0)
    fldStrPostalCode = Space(0)
    fldStrCountry = Space(0)
    fldStrContact = Space(0)
    fldStrPhone = Space(0)
    fldStrFax = Space(0)
    fldStrCellPhone = Space(0)
    fldStrNightPhone = Space(0)
    fldStrEmail = Space(0)
    fldSngDiscount = 0
    fldStrNotes = Space(0)
  End Sub

  ''' <summary>
  ''' These column names are the ones GetCurrentRow, SaveCurrentRow, the parameter source columns
  ''' and SetDataGrid look up. JobCode must stay at index 1, because GetCurrentRow tests Item(1) for
  ''' DBNull to detect a new row.
  ''' </summary>
  Protected Overrides Sub CreateTable()
    With dtMaster.Columns
      .Add("JobID", Type.GetType("System.Int32"))
        .Add("JobCode", Type.GetType("System.String"))
      .Add("CustomerID", Type.GetType("System.Int32"))
      .Add("CustomerCode", Type.GetType("System.String"))
      .Add("Active", Type.GetType("System.Boolean"))
      .Add("Address1", Type.GetType("System.String"))
      .Add("Address2", Type.GetType("System.String"))
      .Add("City", Type.GetType("System.String"))
      .Add("State", Type.GetType("System.String"))
      .Add("PostalCode", Type.GetType("System.String"))
      .Add("Country", Type.GetType("System.String"))
      .Add("Contact", Type.GetType("System.String"))
      .Add("Phone", Type.GetType("System.String"))
      .Add("Fax", Type.GetType("System.String"))
      .Add("NightPhone", Type.GetType("System.String"))
      .Add("CellPhone", Type.GetType("System.String"))
      .Add("Email", Type.GetType("System.String"))
      .Add("Discount", Type.GetType("System.Double"))
      .Add("Notes", Type.GetType("System.String"))
      ' SystemID is kept in the row so SaveCurrentRow can stamp it and the insert, update and
      ' delete parameters can read it.
      .Add("SystemID", Type.GetType("System.Int32"))
    End With

    ' Must equal the MappingName set on the grid style in SetDataGrid, or the grid will not apply
    ' those column styles to this table.
    dtMaster.TableName = "JobCodeTable"
    dsMaster1.Tables.Add(dtMaster)

  End Sub

  ''' <summary>
  ''' Shared SELECT used for searches and for re-reading a row after insert and update. TOP
  ''' intMaxRecords caps the row count, and the inner join means a job whose CustomerID has no match
  ''' in CustomerCodeTable is not returned. The text ends after the join with a trailing space and
  ''' no WHERE, so callers append their own WHERE clause.
  ''' </summary>
  Protected Overrides Function GetBasicSelectCommand() As String
    Return "SELECT TOP " & intMaxRecords.ToString & " JobCodeTable.JobID, JobCodeTable.SystemID, JobCodeTable.CustomerID, JobCodeTable.Active, JobCodeTable.JobCode, JobCodeTable.Address1, JobCodeTable.Address2, JobCodeTable.City, JobCodeTable.State, JobCodeTable.PostalCode, JobCodeTable.Country, JobCodeTable.Contact, JobCodeTable.Phone, JobCodeTable.Fax, JobCodeTable.NightPhone, JobCodeTable.CellPhone, JobCodeTable.EMail, JobCodeTable.Discount, JobCodeTable.Notes, CustomerCodeTable.CustomerCode " & _
           "FROM JobCodeTable INNER JOIN CustomerCodeTable ON JobCodeTable.CustomerID = CustomerCodeTable.CustomerID "
  End Function

  Protected Overrides Sub CreateDeleteCommand()
    With cmdSQLDelete.Parameters
      .Add(New SqlParameter("@Original_JobID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "JobID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Address1", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address1", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Address2", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address2", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_CellPhone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CellPhone", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_City", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Contact", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Country", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Country", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_CustomerID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerID", DataRowVersion.Original, Nothing))
      ' Decimal with precision 18 and scale 4; the insert and update commands declare Discount the
      ' same way.
      .Add(New SqlParameter("@Original_Discount", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "Discount", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_EMail", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EMail", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Fax", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Fax", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_JobCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "JobCode", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_NightPhone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NightPhone", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Phone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phone", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_PostalCode", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PostalCode", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_State", SqlDbType.NVarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", DataRowVersion.Original, Nothing))
    End With
    cmdSQLDelete.CommandText = "DELETE FROM JobCodeTable WHERE (JobID = @Original_JobID) AND (SystemID = @Original_SystemID) AND (Active = @Original_Active) AND (Address1 = @Original_Address1) AND (Address2 = @Original_Address2) AND (CellPhone = @Original_CellPhone) AND (City = @Original_City) AND (Contact = @Original_Contact) AND (Country = @Original_Country) AND (CustomerID = @Original_CustomerID) AND (Discount = @Original_Discount) AND (EMail = @Original_EMail) AND (Fax = @Original_Fax) AND (JobCode = @Original_JobCode) AND (NightPhone = @Original_NightPhone) AND (Phone = @Original_Phone) AND (PostalCode = @Original_PostalCode) AND (State = @Original_State)"
  End Sub

  ''' <summary>
  ''' Insert parameters read the Current row version. JobID is left out because the database assigns
  ''' it.
  ''' </summary>
  Protected Overrides Sub CreateInsertCommand()
    With cmdSQLInsert.Parameters
      .Add(New SqlParameter("@CustomerID", SqlDbType.Int, 4, "CustomerID"))
      .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
      .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
      .Add(New SqlParameter("@JobCode", SqlDbType.NVarChar, 30, "JobCode"))
      .Add(New SqlParameter("@Address1", SqlDbType.NVarChar, 30, "Address1"))
      .Add(New SqlParameter("@Address2", SqlDbType.NVarChar, 30, "Address2"))
      .Add(New SqlParameter("@City", SqlDbType.NVarChar, 20, "City"))
      .Add(New SqlParameter("@State", SqlDbType.NVarChar, 4, "State"))
      .Add(New SqlParameter("@PostalCode", SqlDbType.NVarChar, 10, "PostalCode"))
      .Add(New SqlParameter("@Country", SqlDbType.NVarChar, 30, "Country"))
      .Add(New SqlParameter("@Contact", SqlDbType.NVarChar, 40, "Contact"))
      .Add(New SqlParameter("@Phone", SqlDbType.NVarChar, 14, "Phone"))
      .Add(New SqlParameter("@Fax", SqlDbType.NVarChar, 14, "Fax"))
      .Add(New SqlParameter("@NightPhone", SqlDbType.NVarChar, 14, "NightPhone"))
      .Add(New SqlParameter("@CellPhone", SqlDbType.NVarChar, 14, "CellPhone"))
      .Add(New SqlParameter("@EMail", SqlDbType.NVarChar, 30, "EMail"))
      .Add(New SqlParameter("@Discount", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "Discount", DataRowVersion.Current, Nothing))
      ' Notes is sent as non-Unicode varchar at the maximum size, unlike the nvarchar fields
      ' above.
      .Add(New SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
    End With
        ' After the INSERT, the same batch runs the basic SELECT for the row whose JobID is
        ' @@IDENTITY, the identity value just generated in this session. The new JobID and the
        ' joined CustomerCode therefore come back in the same call.
        cmdSQLInsert.CommandText = "INSERT INTO JobCodeTable(SystemID, CustomerID, Active, JobCode, Address1, Address2, City, State, PostalCode, Country, Contact, Phone, Fax, NightPhone, CellPhone, EMail, Discount, Notes) VALUES (@SystemID, @CustomerID, @Active, @JobCode, @Address1, @Address2, @City, @State, @PostalCode, @Country, @Contact, @Phone, @Fax, @NightPhone, @CellPhone, @EMail, @Discount, @Notes);" & GetBasicSelectCommand() & " WHERE (JobID = @@IDENTITY)"
  End Sub

  ''' <summary>
  ''' Builds the search SELECT from SortOrder, strTypeSearch, Criteria, Filter and SystemID.
  ''' Criteria is spliced into the text with each single quote doubled, so AB'C becomes 'AB''C'.
  ''' Example: sort JOB CODE, FIND FIRST, Criteria B12, Filter ACTIVE and SystemID 3 give Where
  ''' JobCodeTable.JobCode &gt;= 'B12' AND JobCodeTable.Active = 1 AND JobCodeTable.SystemID = 3,
  ''' ordered by job code and then customer code.
  ''' </summary>
  Protected Overrides Sub CreateSelectCommand()
    Dim strWhere As String = Space(0)

        If (SortOrder = sortJobCode) Then
            ' FIND FIRST returns codes at or after Criteria in sort order. Any other search type,
            ' such as CONTAINS, matches Criteria anywhere in the code with LIKE.
            If (strTypeSearch = "FIND FIRST") Then
                strWhere = "Where JobCodeTable.JobCode  >= '" & Replace(Criteria, "'", "''") & "' "
            Else
                strWhere = "Where JobCodeTable.JobCode Like '%" & Replace(Criteria, "'", "''") & "%' "
            End If

            ' Only the exact value ACTIVE limits the results to active jobs; NO FILTER or any
            ' other value adds no clause.
            If (Filter = "ACTIVE") Then
                strWhere = strWhere & " AND JobCodeTable.Active = 1 "
            End If
            ' SystemID is concatenated into the text rather than passed as a parameter, and it
            ' limits the results to the current system.
            strWhere = strWhere + " AND JobCodeTable.SystemID = " & SystemID & " "

            cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By JobCodeTable.JobCode, CustomerCodeTable.CustomerCode;"

        Else
            ' The same two search types, applied to the joined customer code; results are ordered
            ' by customer code and then by job code.
            If (strTypeSearch = "FIND FIRST") Then
                strWhere = "Where CustomerCodeTable.CustomerCode  >= '" & Replace(Criteria, "'", "''") & "' "
            Else
                strWhere = "Where CustomerCodeTable.CustomerCode Like '%" & Replace(Criteria, "'", "''") & "%' "
            End If

            If (Filter = "ACTIVE") Then
                strWhere = strWhere & " AND JobCodeTable.Active = 1 "
            End If
            strWhere = strWhere + " AND JobCodeTable.SystemID = " & SystemID & " "
            cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By CustomerCodeTable.CustomerCode, JobCodeTable.JobCode;"

        End If

    End Sub


  Protected Overrides Sub CreateUpdateCommand()
    With cmdSQLUpdate.Parameters
      .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
      .Add(New SqlParameter("@CustomerID", SqlDbType.Int, 4, "CustomerID"))
      .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
      .Add(New SqlParameter("@JobCode", SqlDbType.NVarChar, 30, "JobCode"))
      .Add(New SqlParameter("@Address1", SqlDbType.NVarChar, 30, "Address1"))
      .Add(New SqlParameter("@Address2", SqlDbType.NVarChar, 30, "Address2"))
      .Add(New SqlParameter("@City", SqlDbType.NVarChar, 20, "City"))
      .Add(New SqlParameter("@State", SqlDbType.NVarChar, 4, "State"))
      .Add(New SqlParameter("@PostalCode", SqlDbType.NVarChar, 10, "PostalCode"))
      .Add(New SqlParameter("@Country", SqlDbType.NVarChar, 30, "Country"))
      .Add(New SqlParameter("@Contact", SqlDbType.NVarChar, 40, "Contact"))
      .Add(New SqlParameter("@Phone", SqlDbType.NVarChar, 14, "Phone"))
      .Add(New SqlParameter("@Fax", SqlDbType.NVarChar, 14, "Fax"))
      .Add(New SqlParameter("@NightPhone", SqlDbType.NVarChar, 14, "NightPhone"))
      .Add(New SqlParameter("@CellPhone", SqlDbType.NVarChar, 14, "CellPhone"))
      .Add(New SqlParameter("@EMail", SqlDbType.NVarChar, 30, "EMail"))
      .Add(New SqlParameter("@Discount", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "Discount", DataRowVersion.Current, Nothing))
      .Add(New SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
      .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_JobID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "JobID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Address1", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address1", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Address2", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address2", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_CellPhone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CellPhone", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_City", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Contact", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Contact", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Country", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Country", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_CustomerID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomerID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Discount", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(4, Byte), "Discount", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_EMail", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EMail", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Fax", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Fax", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_JobCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "JobCode", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_NightPhone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NightPhone", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Phone", SqlDbType.NVarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phone", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_PostalCode", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PostalCode", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_State", SqlDbType.NVarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@JobID", SqlDbType.Int, 4, "JobID"))
        End With
        ' The UPDATE changes no row if any compared column has changed in the database since the
        ' row was read. The trailing SELECT returns the saved row together with its joined
        ' CustomerCode.
        cmdSQLUpdate.CommandText = "UPDATE JobCodeTable SET CustomerID = @CustomerID, SystemID = @SystemID, Active = @Active, JobCode = @JobCode, Address1 = @Address1, Address2 = @Address2, City = @City, State = @State, PostalCode = @PostalCode, Country = @Country, Contact = @Contact, Phone = @Phone, Fax = @Fax, NightPhone = @NightPhone, CellPhone = @CellPhone, EMail = @EMail, Discount = @Discount, Notes = @Notes WHERE (JobID = @Original_JobID) AND (SystemID = @Original_SystemID) AND (Active = @Original_Active) AND (Address1 = @Original_Address1) AND (Address2 = @Original_Address2) AND (CellPhone = @Original_CellPhone) AND (City = @Original_City) AND (Contact = @Original_Contact) AND (Country = @Original_Country) AND (CustomerID = @Original_CustomerID) AND (Discount = @Original_Discount) AND (EMail = @Original_EMail) AND (Fax = @Original_Fax) AND (JobCode = @Original_JobCode) AND (NightPhone = @Original_NightPhone) AND (Phone = @Original_Phone) AND (PostalCode = @Original_PostalCode) AND (State = @Original_State);" & GetBasicSelectCommand() & " WHERE (JobID = @JobID)"
  End Sub

  ''' <summary>
  ''' Each look-up fetches only the JobID and JobCode of one active job in the current system.
  ''' Forward takes the first code strictly after Criteria: with codes A05, A10 and A20, Criteria
  ''' A10 gives A20.
  ''' </summary>
  Protected Overrides Sub CreateLookForward()
        cmdSQLSelect.CommandText = "Select Top 1 JobID, JobCode From JobCodeTable " & _
 " Where JobCodeTable.SystemID = " & SystemID & " AND JobCode  > '" & Replace(Criteria, "'", "''") & "' " & _
 " AND JobCodeTable.Active = 1 " & _
 " Order By JobCode;"
    End Sub

  ''' <summary>
  ''' Backward takes the code strictly before Criteria, and sorting DESC with TOP 1 picks the
  ''' nearest one: A10 gives A05 in the same example.
  ''' </summary>
  Protected Overrides Sub CreateLookBackward()
        cmdSQLSelect.CommandText = "Select Top 1 JobID, JobCode From JobCodeTable " & _
 " Where JobCodeTable.SystemID = " & SystemID & " AND JobCode  < '" & Replace(Criteria, "'", "''") & "' " & _
 " AND JobCodeTable.Active = 1 " & _
 " Order By JobCode DESC;"
    End Sub

  ''' <summary>
  ''' Takes Criteria itself if that code exists, otherwise the next code after it: A10 gives A10,
  ''' and A12 gives A20.
  ''' </summary>
  Protected Overrides Sub CreateLookCode()
        cmdSQLSelect.CommandText = "Select Top 1 JobID, JobCode From JobCodeTable " & _
 " Where JobCodeTable.SystemID = " & SystemID & " AND JobCode  >= '" & Replace(Criteria, "'", "''") & "' " & _
 " AND JobCodeTable.Active = 1 " & _
 " Order By JobCode;"
    End Sub

  ''' <summary>
  ''' Looks up by ID. Val reads the leading number in Criteria, so 12abc gives 12 and text with no
  ''' leading number gives 0. Unlike the other look-ups, this one does not require the job to be
  ''' active.
  ''' </summary>
  Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 JobID, JobCode From JobCodeTable " & _
  " Where JobCodeTable.SystemID = " & SystemID & " AND JobID  = " & Val(Criteria) & " " & _
  " Order By JobID;"
    End Sub

  ''' <summary>
  ''' Copies drCurrentRow into the public fields. It resets them to the defaults instead when there
  ''' is no row, when the row is detached, or when its JobCode (Item(1)) is DBNull, as on a newly
  ''' created row.
  ''' </summary>
  Protected Overrides Sub GetCurrentRow()
    Dim blnFlag As Boolean = False

    If IsNothing(drCurrentRow) Then
      blnFlag = True
      '   no current row, set to true so we set the default values
    ElseIf drCurrentRow.RowState = DataRowState.Detached Then 'detached row set to true so we set the default values
      blnFlag = True
    ElseIf IsDBNull(drCurrentRow.Item(1)) Then 'Creating new row so get the default values
      blnFlag = True
    End If

    If Not blnFlag Then
      fldIntJobID = drCurrentRow.Item("JobID")
      fldStrJobCode = drCurrentRow.Item("JobCode")
      ' During a look-up only JobID and JobCode are read, the two columns the look-up queries
      ' return; the other fields keep their previous values.
      If Not PerformingLookup Then
        fldIntCustomerID = drCurrentRow.Item("CustomerID")
        fldStrCustomerCode = drCurrentRow.Item("CustomerCode")
        fldB_Active = drCurrentRow.Item("Active")
        fldStrAddress1 = drCurrentRow.Item("Address1")
        fldStrAddress2 = drCurrentRow.Item("Address2")
        fldStrCity = drCurrentRow.Item("City")
        fldStrState = drCurrentRow.Item("State")
        fldStrPostalCode = drCurrentRow.Item("PostalCode")
        fldStrCountry = drCurrentRow.Item("Country")
        fldStrContact = drCurrentRow.Item("Contact")
        fldStrPhone = drCurrentRow.Item("Phone")
        fldStrFax = drCurrentRow.Item("Fax")
        fldStrNightPhone = drCurrentRow.Item("NightPhone")
        fldStrCellPhone = drCurrentRow.Item("CellPhone")
        fldStrEmail = drCurrentRow.Item("Email")
        fldSngDiscount = drCurrentRow.Item("Discount")
        fldStrNotes = drCurrentRow.Item("Notes")
      End If
    Else
      ' These are the same defaults the constructor sets, so a field added to one list belongs in
      ' the other too.
      fldIntJobID = 0
      fldStrJobCode = Space(0)
      fldIntCustomerID = 0
      fldStrCustomerCode = Space(0)
      fldB_Active = True
      fldStrAddress1 = Space(0)
      fldStrAddress2 = Space(0)
      fldStrCity = Space(0)
      fldStrState = Space(0)
      fldStrPostalCode = Space(0)
      fldStrCountry = Space(0)
      fldStrContact = Space(0)
      fldStrPhone = Space(0)
      fldStrFax = Space(0)
      fldStrNightPhone = Space(0)
      fldStrCellPhone = Space(0)
      fldStrEmail = Space(0)
      fldSngDiscount = 0
      fldStrNotes = Space(0)

    End If

  End Sub

  ''' <summary>
  ''' Writes the fields into drCurrentRow, which must already be set. SystemID comes from the
  ''' property rather than from a field, so each saved row belongs to the current system. JobID and
  ''' CustomerCode are not written.
  ''' </summary>
  Protected Overrides Sub SaveCurrentRow()
    drCurrentRow.Item("SystemID") = SystemID
    drCurrentRow.Item("JobCode") = fldStrJobCode
    drCurrentRow.Item("CustomerID") = fldIntCustomerID
    drCurrentRow.Item("Active") = fldB_Active
    drCurrentRow.Item("Address1") = fldStrAddress1
    drCurrentRow.Item("Address2") = fldStrAddress2
    drCurrentRow.Item("City") = fldStrCity
    drCurrentRow.Item("State") = fldStrState
    drCurrentRow.Item("PostalCode") = fldStrPostalCode
    drCurrentRow.Item("Country") = fldStrCountry
    drCurrentRow.Item("Contact") = fldStrContact
    drCurrentRow.Item("Phone") = fldStrPhone
    drCurrentRow.Item("Fax") = fldStrFax
    drCurrentRow.Item("NightPhone") = fldStrNightPhone
    drCurrentRow.Item("CellPhone") = fldStrCellPhone
    drCurrentRow.Item("Email") = fldStrEmail
    drCurrentRow.Item("Discount") = fldSngDiscount
    drCurrentRow.Item("Notes") = fldStrNotes

  End Sub

  ''' <summary>
  ''' Only the job code is set from the look-up text; the other fields keep their current values.
  ''' </summary>
  Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    fldStrJobCode = Value

  End Sub

  Public Overrides ReadOnly Property FieldName() As String
    Get
      Return "Job"
    End Get
  End Property

  ''' <summary>
  ''' Sets the table name and the filter, sort and search choices, with ACTIVE, JOB CODE and FIND
  ''' FIRST as defaults. These strings must match exactly the literals CreateSelectCommand compares
  ''' against. InitializeDataTable is called last, after the defaults are in place.
  ''' </summary>
  Public Overrides Sub InitializeClass()

    TableName = "JobCodeTable"

    With colFilters
      .Add("ACTIVE")
      .Add("NO FILTER")
    End With
    Filter = "ACTIVE"

    With colSortOrders
      .Add(sortJobCode)
      .Add(sortCustomerCode)
    End With
    SortOrder = sortJobCode

    With colSearches
      .Add("FIND FIRST")
      .Add("CONTAINS")
    End With
    TypeSearch = "FIND FIRST"

    InitializeDataTable()

  End Sub

  ''' <summary>
  ''' Rebuilds the column styles of the grid's first table style to show job code, customer code,
  ''' the active flag, phone and fax, all read-only. Each MappingName must match a column name from
  ''' CreateTable.
  ''' </summary>
  Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
    Dim dgTs As New DataGridTableStyle
    Dim dgtcCol As DataGridTextBoxColumn
    Dim strCaption As String
    Dim dgcbcCol As DataGridBoolColumn

    strCaption = FieldName
    ' The grid must already hold a table style at index 0. Its column styles are replaced by the
    ' ones below.
    dgTs = dg.TableStyles(0)
    dgTs.GridColumnStyles.Clear()

    dgtcCol = New DataGridTextBoxColumn
    With dgtcCol
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "JobCode"
      .HeaderText = "Job Code"
      ' Besides ReadOnly, the cell's text box is disabled, so clicking a cell does not open it for
      ' editing.
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 208
    End With
    dgTs.GridColumnStyles.Add(dgtcCol)

    dgtcCol = New DataGridTextBoxColumn
    With dgtcCol
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "CustomerCode"
      .HeaderText = "Customer Code"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 208
    End With
    dgTs.GridColumnStyles.Add(dgtcCol)

    dgcbcCol = New DataGridBoolColumn
    With dgcbcCol
      .Alignment = HorizontalAlignment.Center
      .MappingName = "Active"
      .HeaderText = "Active"
      .ReadOnly = True
      .Width = 60
    End With
    dgTs.GridColumnStyles.Add(dgcbcCol)

    dgtcCol = New DataGridTextBoxColumn
    With dgtcCol
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "Phone"
      .HeaderText = "Phone"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 90
    End With
    dgTs.GridColumnStyles.Add(dgtcCol)

    dgtcCol = New DataGridTextBoxColumn
    With dgtcCol
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "Fax"
      .HeaderText = "Fax"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 90
    End With
    dgTs.GridColumnStyles.Add(dgtcCol)

    ' Ties the style to the DataTable named in CreateTable.
    dgTs.MappingName = "JobCodeTable"
    ' dgTs was taken from the grid's own collection, so it is already contained and is not added a
    ' second time.
    If Not dg.TableStyles.Contains(dgTs) Then
      dg.TableStyles.Add(dgTs)
    End If

  End Sub

  ''' <summary>
  ''' Reports string criteria; the searches and code look-ups compare Criteria as quoted text.
  ''' </summary>
  Public Overrides ReadOnly Property TypeCriteria() As Int32
    Get
      TypeCriteria = eTypeCriteria.StringCriteria
    End Get
  End Property

End Class
