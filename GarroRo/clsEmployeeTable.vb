' Moves employee records between a SQL Server table, the in-memory dtMaster table and a set of
' public field variables for one current row, filling in the hooks its base class calls.
' InitializeClass sets the filter, sort and search choices. CreateTable lays out dtMaster. The
' Create...Command methods build the select, look, insert, update and delete SQL from the shared
' Criteria, SystemID, sort, filter and search state. GetCurrentRow copies drCurrentRow into the
' fld fields, and SaveCurrentRow writes them back, stamping the current SystemID each time. Update
' and delete compare every original column except Notes, and SetDataGrid shows the loaded rows in
' read-only grid columns.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports GlobalSettings

Public Class clsEmployeeTable
	Inherits clsTableStandard

#Region "Constants"
	''' <summary>
	''' Filter names. CreateSelectCommand compares strFilter against these exact strings, and
	''' InitializeClass offers the same strings as choices, so the text must match character for
	''' character. A filter value with no match here, such as NO FILTER, adds no activity or
	''' mechanic condition to the query.
	''' </summary>
	Protected Const filterActiveEmployees As String = "ACTIVE ONLY"
	Protected Const filterInActiveEmployees As String = "INACTIVE ONLY"
	Protected Const filterActiveMechanic As String = "ACTIVE MECHANIC"
	Protected Const filterInActiveMechanic As String = "INACTIVE MECHANIC"
	''' <summary>
	''' Sort names. CreateSelectCommand matches strSortOrder against these strings to pick both the
	''' searched column and the ORDER BY list. An unmatched name falls into its Case Else and
	''' behaves like EMPLOYEE CODE.
	''' </summary>
	Protected Const sortEmployeeCode As String = "EMPLOYEE CODE"
	Protected Const sortDepartmentCode As String = "DEPARTMENT CODE"
	Protected Const sortLocationCode As String = "LOCATION CODE"
	Protected Const sortEmployeeNumber As String = "EMPLOYEE NUMBER"
	Protected Const sortLastName As String = "LAST NAME"
#End Region

#Region "Field Variables"
	Public fldIntEmployeeID As Integer = 0
	Public fldStrEmployeeCode As String = Space(0)
	''' <summary>
	''' New employees start active and not a mechanic, which passes the default ACTIVE ONLY filter
	''' set in InitializeClass.
	''' </summary>
	Public fldBActiveEmployee As Boolean = True
	Public fldBMechanic As Boolean = False
	Public fldStrEmployeeNumber As String = Space(0)
	Public fldStrFirstName As String = Space(0)
	Public fldStrMiddleInitial As String = Space(0)
	Public fldStrLastName As String = Space(0)
	Public fldStrTitle As String = Space(0)
	Public fldStrAddress As String = Space(0)
	Public fldStrCity As String = Space(0)
	Public fldStrState As String = Space(0)
	Public fldStrPostalCode As String = Space(0)
	Public fldStrCountry As String = Space(0)
	Public fldStrEmail As String = Space(0)
	Public fldStrEmergencyContact As String = Space(0)
	Public fldStrEmergencyPhone As String = Space(0)
	Public fldStrHomePhone As String = Space(0)
	Public fldStrWorkPhone As String = Space(0)
	Public fldStrPhoneExtension As String = Space(0)
	Public fldStrCellPhone As String = Space(0)
	Public fldStrPagerPhone As String = Space(0)
	Public fldStrSocialSecurityNumber As String = Space(0)
	''' <summary>
	''' DepartmentID and LocationID start at 1 rather than 0. The select uses inner joins on these
	''' IDs, so a row whose ID has no match in DepartmentCodeTable or LocationCodeTable does not
	''' come back from any select.
	''' </summary>
	Public fldIntDepartmentID As Integer = 1
	''' <summary>
	''' The code strings come only from the joined code tables. SaveCurrentRow does not write them,
	''' so changing one of these strings does not change the stored department or location; the ID
	''' fields are what get saved.
	''' </summary>
	Public fldStrDepartmentCode As String = Space(0)
	Public fldIntLocationID As Integer = 1
	Public fldStrLocationCode As String = Space(0)
	''' <summary>
	''' Date fields use Nothing, the default Date, to mean "no date". SaveCurrentRow stores that as
	''' DBNull, and GetCurrentRow turns DBNull back into Nothing.
	''' </summary>
	Public fldDateBirthDate As Date = Nothing
	Public fldDateHired As Date = Nothing
	Public fldDateTerminated As Date = Nothing
	''' <summary>
	''' Held as Single, while the DataTable column is Double and the SQL parameters are Money.
	''' GetCurrentRow narrows the Double value to Single when reading, and SaveCurrentRow widens it
	''' back.
	''' </summary>
	Public fldSngROBillingRate As Single = 0
	Public fldStrNotes As String = Space(0)
#End Region

#Region "Create Cursor"
	''' <summary>
	''' Defines the dtMaster columns and adds the table to dsMaster1 as EmployeeMasterTable. Column
	''' order matters: GetCurrentRow tests Item(1), which is EmployeeCode only because EmployeeID is
	''' added first and EmployeeCode second.
	''' </summary>
	Protected Overrides Sub CreateTable()

		With dtMaster.Columns

			.Add("EmployeeID", System.Type.GetType("System.Int32"))
			.Add("EmployeeCode", System.Type.GetType("System.String"))
			.Add("ActiveEmployee", System.Type.GetType("System.Boolean"))
			.Add("Mechanic", System.Type.GetType("System.Boolean"))
			.Add("EmployeeNumber", System.Type.GetType("System.String"))
			.Add("FirstName", System.Type.GetType("System.String"))
			.Add("MiddleInitial", System.Type.GetType("System.String"))
			.Add("LastName", System.Type.GetType("System.String"))
			.Add("Title", System.Type.GetType("System.String"))
			.Add("Address", System.Type.GetType("System.String"))
			.Add("City", System.Type.GetType("System.String"))
			.Add("State", System.Type.GetType("System.String"))
			.Add("PostalCode", System.Type.GetType("System.String"))
			.Add("Country", System.Type.GetType("System.String"))
			.Add("Email", System.Type.GetType("System.String"))
			.Add("EmergencyContact", System.Type.GetType("System.String"))
			.Add("EmergencyPhone", System.Type.GetType("System.String"))
			.Add("HomePhone", System.Type.GetType("System.String"))
			.Add("WorkPhone", System.Type.GetType("System.String"))
			.Add("PhoneExtension", System.Type.GetType("System.String"))
			.Add("CellPhone", System.Type.GetType("System.String"))
			.Add("PagerPhone", System.Type.GetType("System.String"))
			.Add("SocialSecurityNumber", System.Type.GetType("System.String"))
			.Add("DepartmentID", System.Type.GetType("System.Int32"))
			.Add("LocationID", System.Type.GetType("System.Int32"))
			.Add("BirthDate", System.Type.GetType("System.DateTime"))
			.Add("DateHired", System.Type.GetType("System.DateTime"))
			.Add("DateTerminated", System.Type.GetType("System.DateTime"))
			' Double here, while insert, update and delete send it as SqlDbType.Money and
			' GetCurrentRow reads it into a Single.
			.Add("ROBillingRate", System.Type.GetType("System.Double"))
			.Add("Notes", System.Type.GetType("System.String"))

            ' SaveCurrentRow sets SystemID on every save, and every select and look query filters
            ' on it, so one system's employees are not returned for another.
            .Add("SystemID", System.Type.GetType("System.Int32"))

        End With

        ' This name must equal the SQL table name and the MappingName set in SetDataGrid, because
        ' the grid's column styles bind to the table by this name.
        dtMaster.TableName = "EmployeeMasterTable"

        ' Once added, the table belongs to dsMaster1. Running CreateTable twice on the same
        ' dtMaster would try to add columns whose names already exist, so it runs once per table.
        dsMaster1.Tables.Add(dtMaster)

    End Sub
#End Region

#Region "Create Queries"

    ''' <summary>
    ''' Returns the shared SELECT ... FROM ... JOIN prefix with no WHERE clause. CreateSelectCommand
    ''' uses it, and so does the re-read at the end of the insert and update commands. TOP caps the
    ''' rows: with intMaxRecords at 100 the text starts SELECT TOP 100. The string ends in a space
    ''' so callers can append WHERE directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String

        ' The inner joins pull DepartmentCode and LocationCode by ID. An employee whose
        ' DepartmentID or LocationID is missing from the code tables is left out of every result
        ' built on this text.
        Return "SELECT TOP " & intMaxRecords.ToString & " " & _
                        "EmployeeMasterTable.SystemID, " & _
                        "EmployeeMasterTable.EmployeeID, " & _
                        "EmployeeMasterTable.EmployeeCode, " & _
                        "EmployeeMasterTable.ActiveEmployee, " & _
                        "EmployeeMasterTable.Mechanic, " & _
                        "EmployeeMasterTable.EmployeeNumber, " & _
                        "EmployeeMasterTable.FirstName, " & _
                        "EmployeeMasterTable.MiddleInitial, " & _
                        "EmployeeMasterTable.LastName, " & _
                        "EmployeeMasterTable.Title, " & _
                        "EmployeeMasterTable.Address, " & _
                        "EmployeeMasterTable.City, " & _
                        "EmployeeMasterTable.State, " & _
                        "EmployeeMasterTable.PostalCode, " & _
                        "EmployeeMasterTable.Country, " & _
                        "EmployeeMasterTable.Email, " & _
                        "EmployeeMasterTable.EmergencyContact, " & _
                        "EmployeeMasterTable.EmergencyPhone, " & _
                        "EmployeeMasterTable.HomePhone, " & _
                        "EmployeeMasterTable.WorkPhone, " & _
                        "EmployeeMasterTable.PhoneExtension, " & _
                        "EmployeeMasterTable.CellPhone, " & _
                        "EmployeeMasterTable.PagerPhone, " & _
                        "EmployeeMasterTable.DepartmentID, " & _
                        "DepartmentCodeTable.DepartmentCode, " & _
                        "EmployeeMasterTable.LocationID, " & _
                        "LocationCodeTable.LocationCode, " & _
                        "EmployeeMasterTable.SocialSecurityNumber, " & _
                        "EmployeeMasterTable.Notes, " & _
                        "EmployeeMasterTable.BirthDate, " & _
                        "EmployeeMasterTable.DateHired, " & _
                        "EmployeeMasterTable.DateTerminated, " & _
                        "EmployeeMasterTable.ROBillingRate " & _
                    "FROM EmployeeMasterTable " & _
                    "INNER JOIN DepartmentCodeTable ON EmployeeMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                    "INNER JOIN LocationCodeTable ON EmployeeMasterTable.LocationID = LocationCodeTable.LocationID "

    End Function


    ''' <summary>
    ''' Builds the delete with a concurrency check. Every parameter reads DataRowVersion.Original,
    ''' so a row is deleted only while its stored values still equal the values as loaded, before
    ''' any local edits. If another user changed any compared column, the WHERE matches nothing and
    ''' zero rows are affected.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()

        ' Parameter order here does not have to follow the WHERE text, since SqlClient binds
        ' parameters by name.
        With cmdSQLDelete.Parameters

            ' After the type come size, direction, nullability, precision, scale, source column,
            ' row version and value. The value stays Nothing because SourceColumn and
            ' SourceVersion say which row value each parameter takes.
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ActiveEmployee", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActiveEmployee", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Address", SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address", DataRowVersion.Original, Nothing))
            ' The three date parameters can carry DBNull. The WHERE text handles that case
            ' separately for BirthDate, DateHired and DateTerminated.
            .Add(New SqlClient.SqlParameter("@Original_BirthDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BirthDate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_CellPhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CellPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_City", SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Country", SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Country", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Email", SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Email", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_DateHired", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateHired", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_DateTerminated", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateTerminated", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_DepartmentID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DepartmentID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmergencyContact", SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmergencyContact", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmergencyPhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmergencyPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmployeeCode", SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmployeeNumber", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_FirstName", SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FirstName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_HomePhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HomePhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LastName", SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Mechanic", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mechanic", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_MiddleInitial", SqlDbType.VarChar, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MiddleInitial", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PagerPhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PagerPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PhoneExtension", SqlDbType.VarChar, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PhoneExtension", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PostalCode", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PostalCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ROBillingRate", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROBillingRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SocialSecurityNumber", SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SocialSecurityNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_State", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Title", SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Title", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_WorkPhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WorkPhone", DataRowVersion.Original, Nothing))

        End With

        ' AND binds tighter than OR, so each date test reads (column = original) OR (original IS
        ' NULL AND column IS NULL). Example: BirthDate was null when loaded and is still null. The
        ' test column = NULL is unknown, but the second branch is true, so the row still matches.
        ' The other columns use plain equality, and Notes is not compared at all.
        cmdSQLDelete.CommandText = "DELETE FROM EmployeeMasterTable WHERE " & _
                                    "(EmployeeMasterTable.EmployeeID = @Original_EmployeeID) AND " & _
                                    "(EmployeeMasterTable.SystemID = @Original_SystemID) AND " & _
                                    "(EmployeeMasterTable.ActiveEmployee = @Original_ActiveEmployee) AND " & _
                                    "(EmployeeMasterTable.Address = @Original_Address) AND " & _
                                    "(EmployeeMasterTable.BirthDate = @Original_BirthDate OR @Original_BirthDate IS NULL AND EmployeeMasterTable.BirthDate IS NULL) AND" & _
                                    " (EmployeeMasterTable.CellPhone = @Original_CellPhone) AND " & _
                                    "(EmployeeMasterTable.City = @Original_City) AND " & _
                                    "(EmployeeMasterTable.Country = @Original_Country) AND " & _
                                    "(EmployeeMasterTable.EMail = @Original_Email) AND " & _
                                    "(EmployeeMasterTable.DateHired = @Original_DateHired OR @Original_DateHired IS NULL AND EmployeeMasterTable.DateHired IS NULL) AND " & _
                                    "(DateTerminated = @Original_DateTerminated OR @Original_DateTerminated IS NULL AND EmployeeMasterTable.DateTerminated IS NULL) AND " & _
                                    "(EmployeeMasterTable.DepartmentID = @Original_DepartmentID) AND " & _
                                    "(EmployeeMasterTable.LocationID = @Original_LocationID) AND " & _
                                    "(EmployeeMasterTable.EmergencyContact = @Original_EmergencyContact) AND " & _
                                    "(EmployeeMasterTable.EmergencyPhone = @Original_EmergencyPhone) AND " & _
                                    "(EmployeeMasterTable.EmployeeCode = @Original_EmployeeCode) AND " & _
                                    "(EmployeeMasterTable.EmployeeNumber = @Original_EmployeeNumber) AND " & _
                                    "(EmployeeMasterTable.FirstName = @Original_FirstName) AND " & _
                                    "(EmployeeMasterTable.HomePhone = @Original_HomePhone) AND " & _
                                    "(EmployeeMasterTable.LastName = @Original_LastName) AND " & _
                                    "(EmployeeMasterTable.Mechanic = @Original_Mechanic) AND " & _
                                    "(EmployeeMasterTable.MiddleInitial = @Original_MiddleInitial) AND " & _
                                    "(EmployeeMasterTable.PagerPhone = @Original_PagerPhone) AND " & _
                                    "(EmployeeMasterTable.PhoneExtension = @Original_PhoneExtension) AND " & _
                                    "(EmployeeMasterTable.PostalCode = @Original_PostalCode) AND " & _
                                    "(EmployeeMasterTable.ROBillingRate = @Original_ROBillingRate) AND" & _
                                    " (EmployeeMasterTable.SocialSecurityNumber = @Original_SocialSecurityNumber) AND " & _
                                    "(EmployeeMasterTable.State = @Original_State) AND " & _
                                    "(Title = @Original_Title) AND " & _
                                    "(EmployeeMasterTable.WorkPhone = @Original_WorkPhone)"

    End Sub

    Protected Overrides Sub CreateInsertCommand()

        ' Parameters built with this short constructor use the row's Current version, so they send
        ' the values SaveCurrentRow wrote.
        With cmdSQLInsert.Parameters

            .Add(New SqlClient.SqlParameter("@EmployeeCode", SqlDbType.VarChar, 30, "EmployeeCode"))
            .Add(New SqlClient.SqlParameter("@ActiveEmployee", SqlDbType.Bit, 1, "ActiveEmployee"))
            .Add(New SqlClient.SqlParameter("@Mechanic", SqlDbType.Bit, 1, "Mechanic"))
            .Add(New SqlClient.SqlParameter("@EmployeeNumber", SqlDbType.VarChar, 10, "EmployeeNumber"))
            .Add(New SqlClient.SqlParameter("@FirstName", SqlDbType.VarChar, 15, "FirstName"))
            .Add(New SqlClient.SqlParameter("@MiddleInitial", SqlDbType.VarChar, 1, "MiddleInitial"))
            .Add(New SqlClient.SqlParameter("@LastName", SqlDbType.VarChar, 20, "LastName"))
            .Add(New SqlClient.SqlParameter("@Title", SqlDbType.VarChar, 30, "Title"))
            .Add(New SqlClient.SqlParameter("@Address", SqlDbType.VarChar, 50, "Address"))
            .Add(New SqlClient.SqlParameter("@City", SqlDbType.VarChar, 20, "City"))
            .Add(New SqlClient.SqlParameter("@State", SqlDbType.VarChar, 10, "State"))
            .Add(New SqlClient.SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode"))
            .Add(New SqlClient.SqlParameter("@Country", SqlDbType.VarChar, 20, "Country"))
            .Add(New SqlClient.SqlParameter("@Email", SqlDbType.VarChar, 40, "Email"))
            .Add(New SqlClient.SqlParameter("@EmergencyContact", SqlDbType.VarChar, 30, "EmergencyContact"))
            .Add(New SqlClient.SqlParameter("@EmergencyPhone", SqlDbType.VarChar, 14, "EmergencyPhone"))
            .Add(New SqlClient.SqlParameter("@HomePhone", SqlDbType.VarChar, 14, "HomePhone"))
            .Add(New SqlClient.SqlParameter("@WorkPhone", SqlDbType.VarChar, 14, "WorkPhone"))
            .Add(New SqlClient.SqlParameter("@PhoneExtension", SqlDbType.VarChar, 5, "PhoneExtension"))
            .Add(New SqlClient.SqlParameter("@CellPhone", SqlDbType.VarChar, 14, "CellPhone"))
            .Add(New SqlClient.SqlParameter("@PagerPhone", SqlDbType.VarChar, 14, "PagerPhone"))
            .Add(New SqlClient.SqlParameter("@DepartmentID", SqlDbType.Int, 4, "DepartmentID"))
            ' SystemID comes from the row, which SaveCurrentRow has stamped with the current
            ' SystemID.
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlClient.SqlParameter("@SocialSecurityNumber", SqlDbType.VarChar, 15, "SocialSecurityNumber"))
            ' Sized Integer.MaxValue so the parameter does not cut Notes text to a fixed length.
            .Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, Integer.MaxValue, "Notes"))
            ' Date parameters carry DBNull when SaveCurrentRow stored no date, so NULL is
            ' inserted.
            .Add(New SqlClient.SqlParameter("@BirthDate", SqlDbType.DateTime, 8, "BirthDate"))
            .Add(New SqlClient.SqlParameter("@DateHired", SqlDbType.DateTime, 8, "DateHired"))
            .Add(New SqlClient.SqlParameter("@DateTerminated", SqlDbType.DateTime, 8, "DateTerminated"))
            .Add(New SqlClient.SqlParameter("@ROBillingRate", SqlDbType.Money, 8, "ROBillingRate"))

        End With

        ' Two statements run in one batch: the INSERT, then GetBasicSelectCommand filtered to
        ' EmployeeID = @@IDENTITY. @@IDENTITY is the last identity value produced on this
        ' connection, so the select returns the row just inserted, joined to its codes. If its
        ' DepartmentID or LocationID has no code row, the inner joins return nothing.
        cmdSQLInsert.CommandText = "INSERT INTO EmployeeMasterTable( " & _
                                        "EmployeeMasterTable.SystemID, " & _
                                        " EmployeeMasterTable.EmployeeCode, " & _
                                        " EmployeeMasterTable.ActiveEmployee, " & _
                                        " EmployeeMasterTable.Mechanic, " & _
                                        " EmployeeMasterTable.EmployeeNumber, " & _
                                        " EmployeeMasterTable.FirstName, " & _
                                        " EmployeeMasterTable.MiddleInitial, " & _
                                        " EmployeeMasterTable.LastName, " & _
                                        " EmployeeMasterTable.Title, " & _
                                        " EmployeeMasterTable.Address, " & _
                                        " EmployeeMasterTable.City, " & _
                                        " EmployeeMasterTable.State, " & _
                                        " EmployeeMasterTable.PostalCode, " & _
                                        " EmployeeMasterTable.Country, " & _
                                        " EmployeeMasterTable.Email, " & _
                                        " EmployeeMasterTable.EmergencyContact, " & _
                                        " EmployeeMasterTable.EmergencyPhone, " & _
                                        " EmployeeMasterTable.HomePhone, " & _
                                        " EmployeeMasterTable.WorkPhone, " & _
                                        " EmployeeMasterTable.PhoneExtension, " & _
                                        " EmployeeMasterTable.CellPhone, " & _
                                        " EmployeeMasterTable.PagerPhone, " & _
                                        " EmployeeMasterTable.DepartmentID, " & _
                                        " EmployeeMasterTable.LocationID, " & _
                                        " EmployeeMasterTable.SocialSecurityNumber, " & _
                                        " EmployeeMasterTable.Notes, " & _
                                        " EmployeeMasterTable.BirthDate, " & _
                                        " EmployeeMasterTable.DateHired, " & _
                                        " EmployeeMasterTable.DateTerminated, " & _
                                        " EmployeeMasterTable.ROBillingRate) " & _
                                    " VALUES ( " & _
                                        "@SystemID, " & _
                                        " @EmployeeCode, " & _
                                        " @ActiveEmployee, " & _
                                        " @Mechanic, " & _
                                        " @EmployeeNumber, " & _
                                        " @FirstName, " & _
                                        " @MiddleInitial, " & _
                                        " @LastName, " & _
                                        " @Title, " & _
                                        " @Address, " & _
                                        " @City, " & _
                                        " @State, " & _
                                        " @PostalCode, " & _
                                        " @Country, " & _
                                        " @Email, " & _
                                        " @EmergencyContact, " & _
                                        " @EmergencyPhone, " & _
                                        " @HomePhone, " & _
                                        " @WorkPhone, " & _
                                        " @PhoneExtension, " & _
                                        " @CellPhone, " & _
                                        " @PagerPhone, " & _
                                        " @DepartmentID, " & _
                                        " @LocationID, " & _
                                        " @SocialSecurityNumber, " & _
                                        " @Notes, " & _
                                        " @BirthDate, " & _
                                        " @DateHired, " & _
                                        " @DateTerminated, " & _
                                        " @ROBillingRate);  " & _
                                    GetBasicSelectCommand() & " WHERE (EmployeeID = @@IDENTITY)"

    End Sub

    ''' <summary>
    ''' Builds the main search query in three steps. First, the sort choice sets ORDER BY and starts
    ''' the WHERE with a test on the sorted column. Next, the filter appends an activity or mechanic
    ''' condition. Last, the SystemID condition is appended. The sort step has to come first because
    ''' it alone writes the word WHERE; the later pieces all begin with AND.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        Dim strCriteria As String = Space(0)
        Dim strSortString As String = Space(0)
        ' Single quotes are doubled so the criterion stays inside its SQL string literal; for
        ' example O'Neil becomes O''Neil.
        Dim strSafeCriteria As String = Replace(Criteria, "'", "''")

        ' Each branch picks the column to search and a second sort key for ties. FIND FIRST uses
        ' >=, giving every row from the criterion onward in sort order; any other search type uses
        ' LIKE '%x%'. Example: criterion SM on LAST NAME with FIND FIRST returns SMITH and also
        ' later names such as TAYLOR. With CONTAINS it returns names holding SM anywhere, such as
        ' ASMUS.
        Select Case strSortOrder
            Case sortEmployeeNumber
                strSortString = "EmployeeMasterTable.EmployeeNumber, EmployeeMasterTable.EmployeeCode"
                ' strTypeSearch must equal FIND FIRST exactly; any other value, CONTAINS included,
                ' takes the LIKE branch.
                If strTypeSearch = "FIND FIRST" Then
                    strCriteria = " Where EmployeeMasterTable.EmployeeNumber  >= '" & strSafeCriteria & "' "
                Else
                    strCriteria = " Where EmployeeMasterTable.EmployeeNumber Like '%" & strSafeCriteria & "%' "
                End If
            Case sortLastName
                strSortString = "EmployeeMasterTable.LastName, EmployeeMasterTable.FirstName"
                If strTypeSearch = "FIND FIRST" Then
                    strCriteria = " Where EmployeeMasterTable.LastName  >= '" & strSafeCriteria & "' "
                Else
                    strCriteria = " Where EmployeeMasterTable.LastName Like '%" & strSafeCriteria & "%' "
                End If
            ' Department and location searches test the joined code tables, so they compare code
            ' text, not the numeric ID stored on the employee.
            Case sortDepartmentCode
                ' The unqualified DepartmentCode in ORDER BY resolves to the joined code table
                ' column, the only column with that name in the query.
                strSortString = "DepartmentCode, EmployeeMasterTable.EmployeeCode"
                If strTypeSearch = "FIND FIRST" Then
                    strCriteria = " Where DepartmentCodeTable.DepartmentCode  >= '" & strSafeCriteria & "' "
                Else
                    strCriteria = " Where DepartmentCodeTable.DepartmentCode Like '%" & strSafeCriteria & "%' "
                End If
            Case sortLocationCode
                strSortString = "LocationCode, EmployeeMasterTable.EmployeeCode"
                If strTypeSearch = "FIND FIRST" Then
                    strCriteria = " Where LocationCodeTable.LocationCode  >= '" & strSafeCriteria & "' "
                Else
                    strCriteria = " Where LocationCodeTable.LocationCode Like '%" & strSafeCriteria & "%' "
                End If
            ' Covers EMPLOYEE CODE and any unknown sort name. An empty criterion gives >= '' or
            ' LIKE '%%', and both match every non-null code.
            Case Else
                strSortString = "EmployeeMasterTable.EmployeeCode"
                If strTypeSearch = "FIND FIRST" Then
                    strCriteria = " Where EmployeeMasterTable.EmployeeCode  >= '" & strSafeCriteria & "' "
                Else
                    strCriteria = " Where EmployeeMasterTable.EmployeeCode Like '%" & strSafeCriteria & "%' "
                End If
        End Select

        ' Only these four names add a condition; NO FILTER and any other value leave activity and
        ' mechanic unfiltered. The mechanic filters combine both flags: ACTIVE MECHANIC keeps rows
        ' with ActiveEmployee = 1 and Mechanic = 1.
        Select Case strFilter
            Case filterActiveEmployees
                ' Each added condition is wrapped in parentheses so it joins the AND chain as one
                ' unit.
                strCriteria &= " AND (ActiveEmployee = 1) "
            Case filterActiveMechanic
                strCriteria &= " AND (ActiveEmployee = 1 AND Mechanic = 1) "
            Case filterInActiveEmployees
                strCriteria &= " AND (ActiveEmployee = 0 ) "
            Case filterInActiveMechanic
                strCriteria &= " AND (ActiveEmployee = 0 AND Mechanic = 1) "
        End Select


        ' SystemID is concatenated as a number, so every result is limited to the current system.
        strCriteria = strCriteria & " AND " & _
                                "(EmployeeMasterTable.SystemID = " & SystemID & ") "

        ' Example: sort LAST NAME, FIND FIRST, criterion B and filter ACTIVE ONLY give the basic
        ' select, then WHERE EmployeeMasterTable.LastName >= 'B' AND (ActiveEmployee = 1) AND
        ' (EmployeeMasterTable.SystemID = the current SystemID), ordered by LastName, then
        ' FirstName.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                                strCriteria & _
                                " Order By " & strSortString & ";"

    End Sub

    ''' <summary>
    ''' Builds the update with a concurrency check. The SET list takes current values, the WHERE
    ''' compares the same columns as the delete against their Original versions, and the trailing
    ''' select re-reads the row by its current EmployeeID. If any compared column changed in the
    ''' database since loading, no row is updated, and the trailing select still returns the row as
    ''' stored.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters

            .Add(New SqlClient.SqlParameter("@EmployeeCode", SqlDbType.VarChar, 30, "EmployeeCode"))
            .Add(New SqlClient.SqlParameter("@ActiveEmployee", SqlDbType.Bit, 1, "ActiveEmployee"))
            .Add(New SqlClient.SqlParameter("@Mechanic", SqlDbType.Bit, 1, "Mechanic"))
            .Add(New SqlClient.SqlParameter("@EmployeeNumber", SqlDbType.VarChar, 10, "EmployeeNumber"))
            .Add(New SqlClient.SqlParameter("@FirstName", SqlDbType.VarChar, 15, "FirstName"))
            .Add(New SqlClient.SqlParameter("@MiddleInitial", SqlDbType.VarChar, 1, "MiddleInitial"))
            .Add(New SqlClient.SqlParameter("@LastName", SqlDbType.VarChar, 20, "LastName"))
            .Add(New SqlClient.SqlParameter("@Title", SqlDbType.VarChar, 30, "Title"))
            .Add(New SqlClient.SqlParameter("@Address", SqlDbType.VarChar, 50, "Address"))
            .Add(New SqlClient.SqlParameter("@City", SqlDbType.VarChar, 20, "City"))
            .Add(New SqlClient.SqlParameter("@State", SqlDbType.VarChar, 10, "State"))
            .Add(New SqlClient.SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode"))
            .Add(New SqlClient.SqlParameter("@Country", SqlDbType.VarChar, 20, "Country"))
            .Add(New SqlClient.SqlParameter("@Email", SqlDbType.VarChar, 40, "Email"))
            .Add(New SqlClient.SqlParameter("@EmergencyContact", SqlDbType.VarChar, 30, "EmergencyContact"))
            .Add(New SqlClient.SqlParameter("@EmergencyPhone", SqlDbType.VarChar, 14, "EmergencyPhone"))
            .Add(New SqlClient.SqlParameter("@HomePhone", SqlDbType.VarChar, 14, "HomePhone"))
            .Add(New SqlClient.SqlParameter("@WorkPhone", SqlDbType.VarChar, 14, "WorkPhone"))
            .Add(New SqlClient.SqlParameter("@PhoneExtension", SqlDbType.VarChar, 5, "PhoneExtension"))
            .Add(New SqlClient.SqlParameter("@CellPhone", SqlDbType.VarChar, 14, "CellPhone"))
            .Add(New SqlClient.SqlParameter("@PagerPhone", SqlDbType.VarChar, 14, "PagerPhone"))
            ' SystemID is written back in SET, so saving a row also sets it to the SystemID that
            ' SaveCurrentRow stamped.
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@DepartmentID", SqlDbType.Int, 4, "DepartmentID"))
            .Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlClient.SqlParameter("@SocialSecurityNumber", SqlDbType.VarChar, 15, "SocialSecurityNumber"))
            .Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, Integer.MaxValue, "Notes"))
            .Add(New SqlClient.SqlParameter("@BirthDate", SqlDbType.DateTime, 8, "BirthDate"))
            .Add(New SqlClient.SqlParameter("@DateHired", SqlDbType.DateTime, 8, "DateHired"))
            .Add(New SqlClient.SqlParameter("@DateTerminated", SqlDbType.DateTime, 8, "DateTerminated"))
            .Add(New SqlClient.SqlParameter("@ROBillingRate", SqlDbType.Money, 8, "ROBillingRate"))
            ' Original-version parameters for the concurrency check. They hold the values as
            ' loaded and are not affected by edits made through SaveCurrentRow.
            .Add(New SqlClient.SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ActiveEmployee", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActiveEmployee", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Address", SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_BirthDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BirthDate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_CellPhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CellPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_City", SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Country", SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Country", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Email", SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Email", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_DateHired", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateHired", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_DateTerminated", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateTerminated", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_DepartmentID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DepartmentID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmergencyContact", SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmergencyContact", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmergencyPhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmergencyPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmployeeCode", SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmployeeNumber", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_FirstName", SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FirstName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_HomePhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HomePhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LastName", SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastName", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Mechanic", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mechanic", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_MiddleInitial", SqlDbType.VarChar, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MiddleInitial", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PagerPhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PagerPhone", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PhoneExtension", SqlDbType.VarChar, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PhoneExtension", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PostalCode", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PostalCode", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ROBillingRate", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROBillingRate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_SocialSecurityNumber", SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SocialSecurityNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_State", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Title", SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Title", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_WorkPhone", SqlDbType.VarChar, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WorkPhone", DataRowVersion.Original, Nothing))
            ' Current EmployeeID, used only by the trailing select to fetch the updated row.
            .Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))

        End With

        ' The SET list includes Notes but the WHERE does not, so a Notes change made elsewhere
        ' does not stop this update, while a change to any other compared column does. The date
        ' tests use the same (equal OR both null) form as the delete.
        cmdSQLUpdate.CommandText = "UPDATE EmployeeMasterTable SET " & _
                                        "EmployeeMasterTable.SystemID = @SystemID, " & _
                                        " EmployeeMasterTable.EmployeeCode = @EmployeeCode, " & _
                                        " EmployeeMasterTable.ActiveEmployee = @ActiveEmployee, " & _
                                        " EmployeeMasterTable.Mechanic = @Mechanic, " & _
                                        " EmployeeMasterTable.EmployeeNumber = @EmployeeNumber, " & _
                                        " EmployeeMasterTable.FirstName = @FirstName, " & _
                                        " EmployeeMasterTable.MiddleInitial = @MiddleInitial, " & _
                                        " EmployeeMasterTable.LastName = @LastName, " & _
                                        " EmployeeMasterTable.Title = @Title, " & _
                                        " EmployeeMasterTable.Address = @Address, " & _
                                        " EmployeeMasterTable.City = @City, " & _
                                        " EmployeeMasterTable.State = @State, " & _
                                        " EmployeeMasterTable.PostalCode = @PostalCode," & _
                                        " EmployeeMasterTable.Country = @Country, " & _
                                        " EmployeeMasterTable.Email = @Email, " & _
                                        " EmployeeMasterTable.EmergencyContact = @EmergencyContact, " & _
                                        " EmployeeMasterTable.EmergencyPhone = @EmergencyPhone, " & _
                                        " EmployeeMasterTable.HomePhone = @HomePhone, " & _
                                        " EmployeeMasterTable.WorkPhone = @WorkPhone, " & _
                                        " EmployeeMasterTable.PhoneExtension = @PhoneExtension, " & _
                                        " EmployeeMasterTable.CellPhone = @CellPhone, " & _
                                        " EmployeeMasterTable.PagerPhone = @PagerPhone, " & _
                                        " EmployeeMasterTable.DepartmentID = @DepartmentID, " & _
                                        " EmployeeMasterTable.LocationID = @LocationID, " & _
                                        " EmployeeMasterTable.SocialSecurityNumber = @SocialSecurityNumber, " & _
                                        " EmployeeMasterTable.Notes = @Notes, " & _
                                        " EmployeeMasterTable.BirthDate = @BirthDate, " & _
                                        " EmployeeMasterTable.DateHired = @DateHired, " & _
                                        " EmployeeMasterTable.DateTerminated = @DateTerminated, " & _
                                        " EmployeeMasterTable.ROBillingRate = @ROBillingRate " & _
                                    " WHERE  " & _
                                        "(EmployeeMasterTable.EmployeeID = @Original_EmployeeID) AND " & _
                                        "(EmployeeMasterTable.SystemID = @Original_SystemID) AND " & _
                                        "(EmployeeMasterTable.ActiveEmployee = @Original_ActiveEmployee) AND " & _
                                        "(EmployeeMasterTable.Address = @Original_Address) AND " & _
                                        "(EmployeeMasterTable.BirthDate = @Original_BirthDate OR @Original_BirthDate IS NULL AND" & _
                                        " EmployeeMasterTable.BirthDate IS NULL) AND " & _
                                        "(EmployeeMasterTable.CellPhone = @Original_CellPhone) AND " & _
                                        "(EmployeeMasterTable.City = @Original_City) AND " & _
                                        "(EmployeeMasterTable.Country = @Original_Country) AND " & _
                                        "(EmployeeMasterTable.Email = @Original_Email) AND " & _
                                        "(EmployeeMasterTable.DateHired = @Original_DateHired OR @Original_DateHired IS NULL AND" & _
                                        " EmployeeMasterTable.DateHired IS NULL) AND " & _
                                        "(EmployeeMasterTable.DateTerminated = @Original_DateTerminated OR" & _
                                        " @Original_DateTerminated IS NULL AND EmployeeMasterTable.DateTerminated IS NULL) AND " & _
                                        "(EmployeeMasterTable.DepartmentID = @Original_DepartmentID) AND " & _
                                        "(EmployeeMasterTable.LocationID = @Original_LocationID) AND " & _
                                        "(EmployeeMasterTable.EmergencyContact = @Original_EmergencyContact) AND " & _
                                        "(EmployeeMasterTable.EmergencyPhone = @Original_EmergencyPhone) AND " & _
                                        "(EmployeeMasterTable.EmployeeCode = @Original_EmployeeCode) AND " & _
                                        "(EmployeeMasterTable.EmployeeNumber = @Original_EmployeeNumber) AND " & _
                                        "(EmployeeMasterTable.FirstName = @Original_FirstName) AND " & _
                                        "(EmployeeMasterTable.HomePhone = @Original_HomePhone) AND " & _
                                        "(EmployeeMasterTable.LastName = @Original_LastName) AND " & _
                                        "(EmployeeMasterTable.Mechanic = @Original_Mechanic) AND " & _
                                        "(EmployeeMasterTable.MiddleInitial = @Original_MiddleInitial) AND " & _
                                        "(EmployeeMasterTable.PagerPhone = @Original_PagerPhone) AND " & _
                                        "(EmployeeMasterTable.PhoneExtension = @Original_PhoneExtension) AND " & _
                                        "(PostalCode = @Original_PostalCode) AND " & _
                                        "(EmployeeMasterTable.ROBillingRate = @Original_ROBillingRate) AND " & _
                                        "(EmployeeMasterTable.SocialSecurityNumber = @Original_SocialSecurityNumber) AND " & _
                                        "(EmployeeMasterTable.State = @Original_State) AND " & _
                                        "(EmployeeMasterTable.Title = @Original_Title) AND " & _
                                        "(EmployeeMasterTable.WorkPhone = @Original_WorkPhone); " & _
                                    GetBasicSelectCommand() & " WHERE (EmployeeID = @EmployeeID)"

    End Sub


    ''' <summary>
    ''' Look queries share cmdSQLSelect with CreateSelectCommand and return only EmployeeID and
    ''' EmployeeCode. This one finds the next active code strictly after the criterion. With codes
    ''' ADAMS, BAKER and COLE, criterion BAKER returns COLE; after the last code it returns no row.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

        cmdSQLSelect.CommandText = "Select Top 1 " & _
                                            "EmployeeID, " & _
                                            "EmployeeCode " & _
                                        "From EmployeeMasterTable  " & _
                                        "Where EmployeeMasterTable.SystemID = " & SystemID & " AND " & _
                                        "EmployeeCode  > '" & Replace(Criteria, "'", "''") & "' " & _
                                        " AND ActiveEmployee = 1 " & _
                                        " Order By EmployeeCode;"
    End Sub

    ''' <summary>
    ''' The reverse of CreateLookForward: &lt; with descending order gives the closest active code
    ''' before the criterion, so BAKER gives ADAMS. Before the first code it returns nothing.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        cmdSQLSelect.CommandText = "Select Top 1 " & _
                                            "EmployeeID, " & _
                                            "EmployeeCode " & _
                                        "From EmployeeMasterTable  " & _
                                        "Where EmployeeMasterTable.SystemID = " & SystemID & " AND " & _
                                        "EmployeeCode  < '" & Replace(Criteria, "'", "''") & "' " & _
                                        " AND ActiveEmployee = 1 " & _
                                        " Order By EmployeeCode DESC;"
    End Sub

    ''' <summary>
    ''' Returns the first active code equal to or after the criterion, so a partial code such as BA
    ''' lands on BAKER.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        cmdSQLSelect.CommandText = "Select Top 1 " & _
                                            "EmployeeID, " & _
                                            "EmployeeCode " & _
                                        "From EmployeeMasterTable  " & _
                                        "Where EmployeeMasterTable.SystemID = " & SystemID & " AND " & _
                                        "EmployeeCode  >= '" & Replace(Criteria, "'", "''") & "' " & _
                                        " AND ActiveEmployee = 1 " & _
                                        " Order By EmployeeCode;"
    End Sub

    ''' <summary>
    ''' Looks up by ID rather than code. Val turns the criterion into a number, so 12 and 12abc both
    ''' search for 12, and text without a leading number searches for 0. Unlike the other look
    ''' queries it does not require ActiveEmployee = 1, so an inactive employee can be found by ID.
    ''' </summary>
    Protected Overrides Sub CreateLookID()

        cmdSQLSelect.CommandText = "Select Top 1 " & _
                                            "EmployeeID, " & _
                                            "EmployeeCode " & _
                                        "From EmployeeMasterTable  " & _
                                        "Where EmployeeMasterTable.SystemID = " & SystemID & " AND " & _
                                        "EmployeeID  = " & Val(Criteria) & " " & _
                                        " Order By EmployeeID;"
    End Sub

    ''' <summary>
    ''' Deletes the employee's EmployeeLicenseTable rows. It runs on the shared SQLConnection inside
    ''' the current Transaction, so the connection must already be open, and these deletes commit or
    ''' roll back with the rest of that transaction. An ID with no license rows deletes nothing.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)

        Dim cmdLocal As New SqlCommand

        ' intID is an Integer, so the concatenated text can only be digits with an optional minus
        ' sign.
        cmdLocal.CommandText = "Delete From EmployeeLicenseTable " & _
                                        "Where EmployeeID = " & intID & ";"

        cmdLocal.CommandTimeout = constIntTimeOut

        cmdLocal.Connection = SQLConnection
        cmdLocal.Transaction = Transaction
        ' Runs at once; the count of removed rows that ExecuteNonQuery returns is not used.
        cmdLocal.ExecuteNonQuery()

    End Sub

#End Region

#Region "Current Row Functions"
    ''' <summary>
    ''' Loads drCurrentRow into the field variables. When there is no usable row, it resets them to
    ''' their initial values instead. A row is unusable when it is Nothing, detached, or has a null
    ''' EmployeeCode (index 1 as laid out by CreateTable).
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim blnIsNothing As Boolean = False

        ' The checks run in this order so a Nothing row is never dereferenced and a detached row
        ' is never read.
        If IsNothing(drCurrentRow) Then
            blnIsNothing = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnIsNothing = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnIsNothing = True
        End If

        If blnIsNothing = False Then

            ' ID and code are read whenever a row is loaded, whether or not a lookup is running.
            fldIntEmployeeID = CType(drCurrentRow("EmployeeID"), Integer)
            fldStrEmployeeCode = CType(drCurrentRow("EmployeeCode"), String)

            ' During a lookup only ID and code are read, because the look queries return only
            ' those two columns. The other fields keep their previous values.
            If PerformingLookup = False Then
                fldBActiveEmployee = CType(drCurrentRow("ActiveEmployee"), Boolean)
                fldBMechanic = CType(drCurrentRow("Mechanic"), Boolean)
                ' These string columns must be non-null in the row, since CType of DBNull to
                ' String fails. Only the three date columns are tested for DBNull.
                fldStrEmployeeNumber = CType(drCurrentRow("EmployeeNumber"), String)
                fldStrFirstName = CType(drCurrentRow("FirstName"), String)
                fldStrMiddleInitial = CType(drCurrentRow("MiddleInitial"), String)
                fldStrLastName = CType(drCurrentRow("LastName"), String)
                fldStrTitle = CType(drCurrentRow("Title"), String)
                fldStrAddress = CType(drCurrentRow("Address"), String)
                fldStrCity = CType(drCurrentRow("City"), String)
                fldStrState = CType(drCurrentRow("State"), String)
                fldStrPostalCode = CType(drCurrentRow("PostalCode"), String)
                fldStrCountry = CType(drCurrentRow("Country"), String)
                fldStrEmail = CType(drCurrentRow("Email"), String)
                fldStrEmergencyContact = CType(drCurrentRow("EmergencyContact"), String)
                fldStrEmergencyPhone = CType(drCurrentRow("EmergencyPhone"), String)
                fldStrHomePhone = CType(drCurrentRow("HomePhone"), String)
                fldStrWorkPhone = CType(drCurrentRow("WorkPhone"), String)
                fldStrPhoneExtension = CType(drCurrentRow("PhoneExtension"), String)
                fldStrCellPhone = CType(drCurrentRow("CellPhone"), String)
                fldStrPagerPhone = CType(drCurrentRow("PagerPhone"), String)
                fldStrSocialSecurityNumber = CType(drCurrentRow("SocialSecurityNumber"), String)
                fldIntDepartmentID = CType(drCurrentRow("DepartmentID"), Integer)
                ' DepartmentCode and LocationCode come from the joined code tables in the select,
                ' not from the employee's own columns.
                fldStrDepartmentCode = CType(drCurrentRow("DepartmentCode"), String)
                fldIntLocationID = CType(drCurrentRow("LocationID"), Integer)
                fldStrLocationCode = CType(drCurrentRow("LocationCode"), String)
                ' A null date becomes Nothing, which SaveCurrentRow turns back into DBNull, so an
                ' empty date survives a load and save.
                If IsDBNull(drCurrentRow("BirthDate")) = False Then
                    fldDateBirthDate = CType(drCurrentRow("BirthDate"), Date)
                Else
                    fldDateBirthDate = Nothing
                End If
                If IsDBNull(drCurrentRow("DateHired")) = False Then
                    fldDateHired = CType(drCurrentRow("DateHired"), Date)
                Else
                    fldDateHired = Nothing
                End If
                If IsDBNull(drCurrentRow("DateTerminated")) = False Then
                    fldDateTerminated = CType(drCurrentRow("DateTerminated"), Date)
                Else
                    fldDateTerminated = Nothing
                End If
                ' The Double column value is narrowed to Single here.
                fldSngROBillingRate = CType(drCurrentRow("ROBillingRate"), Single)
                fldStrNotes = CType(drCurrentRow("Notes"), String)
            End If

        Else

            ' Same values as the field initializers, so a missing row looks like a new, empty
            ' employee: active, not a mechanic, with DepartmentID and LocationID of 1.
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldBActiveEmployee = True
            fldBMechanic = False
            fldStrEmployeeNumber = Space(0)
            fldStrFirstName = Space(0)
            fldStrMiddleInitial = Space(0)
            fldStrLastName = Space(0)
            fldStrTitle = Space(0)
            fldStrAddress = Space(0)
            fldStrCity = Space(0)
            fldStrState = Space(0)
            fldStrPostalCode = Space(0)
            fldStrCountry = Space(0)
            fldStrEmail = Space(0)
            fldStrEmergencyContact = Space(0)
            fldStrEmergencyPhone = Space(0)
            fldStrHomePhone = Space(0)
            fldStrWorkPhone = Space(0)
            fldStrPhoneExtension = Space(0)
            fldStrCellPhone = Space(0)
            fldStrPagerPhone = Space(0)
            fldStrSocialSecurityNumber = Space(0)
            fldIntDepartmentID = 1
            fldStrDepartmentCode = Space(0)
            fldIntLocationID = 1
            fldStrLocationCode = Space(0)
            fldDateBirthDate = Nothing
            fldDateHired = Nothing
            fldDateTerminated = Nothing
            fldSngROBillingRate = CDbl(0)
            fldStrNotes = Space(0)
        End If

    End Sub

    ''' <summary>
    ''' Copies the field variables into drCurrentRow, which must be a valid row because it is not
    ''' checked here. EmployeeID, DepartmentCode and LocationCode are not written: the ID comes from
    ''' the database and the codes from the joins.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        ' Every save stamps the current SystemID, which the insert and update then send to the
        ' database.
        drCurrentRow("SystemID") = SystemID

        drCurrentRow("EmployeeCode") = fldStrEmployeeCode
        drCurrentRow("ActiveEmployee") = fldBActiveEmployee
        drCurrentRow("Mechanic") = fldBMechanic
        drCurrentRow("EmployeeNumber") = fldStrEmployeeNumber
        drCurrentRow("FirstName") = fldStrFirstName
        drCurrentRow("MiddleInitial") = fldStrMiddleInitial
        drCurrentRow("LastName") = fldStrLastName
        drCurrentRow("Title") = fldStrTitle
        drCurrentRow("Address") = fldStrAddress
        drCurrentRow("City") = fldStrCity
        drCurrentRow("State") = fldStrState
        drCurrentRow("PostalCode") = fldStrPostalCode
        drCurrentRow("Country") = fldStrCountry
        drCurrentRow("Email") = fldStrEmail
        drCurrentRow("EmergencyContact") = fldStrEmergencyContact
        drCurrentRow("EmergencyPhone") = fldStrEmergencyPhone
        drCurrentRow("HomePhone") = fldStrHomePhone
        drCurrentRow("WorkPhone") = fldStrWorkPhone
        drCurrentRow("PhoneExtension") = fldStrPhoneExtension
        drCurrentRow("CellPhone") = fldStrCellPhone
        drCurrentRow("PagerPhone") = fldStrPagerPhone
        drCurrentRow("SocialSecurityNumber") = fldStrSocialSecurityNumber
        ' Only the IDs are stored. The matching code strings change only when a select re-reads
        ' the row, such as the one that ends the insert and update commands.
        drCurrentRow("DepartmentID") = fldIntDepartmentID
        drCurrentRow("LocationID") = fldIntLocationID
        ' Comparing with Nothing checks for the default Date, so a date never set is stored as
        ' DBNull rather than as the year-1 date.
        If fldDateBirthDate <> Nothing Then
            drCurrentRow("BirthDate") = fldDateBirthDate
        Else
            drCurrentRow("BirthDate") = DBNull.Value
        End If
        If fldDateHired <> Nothing Then
            drCurrentRow("DateHired") = fldDateHired
        Else
            drCurrentRow("DateHired") = DBNull.Value
        End If
        If fldDateTerminated <> Nothing Then
            drCurrentRow("DateTerminated") = fldDateTerminated
        Else
            drCurrentRow("DateTerminated") = DBNull.Value
        End If
        ' The Single field widens into the Double column.
        drCurrentRow("ROBillingRate") = fldSngROBillingRate
        drCurrentRow("Notes") = fldStrNotes

    End Sub

#End Region

#Region "Other Procedures"
    ''' <summary>
    ''' Takes a code picked in a lookup as the new EmployeeCode; no other field changes.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

        fldStrEmployeeCode = Value

    End Sub

    ''' <summary>
    ''' Names the column that CreateLookForward, CreateLookBackward and CreateLookCode compare
    ''' against Criteria.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "EmployeeCode"
        End Get
    End Property

#End Region

#Region "Initialization Procedures"

    ''' <summary>
    ''' Fills the filter, sort and search lists and picks their defaults, then builds the DataTable
    ''' last, after TableName is set.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        ' Same name as dtMaster.TableName and the grid MappingName.
        TableName = "EmployeeMasterTable"

        With colFilters

            ' NO FILTER has no constant, and CreateSelectCommand's filter Select Case passes over
            ' it without adding a condition.
            .Add(filterActiveEmployees)
            .Add(filterActiveMechanic)
            .Add(filterInActiveEmployees)
            .Add(filterInActiveMechanic)
            .Add("NO FILTER")

        End With

        ' By default the list shows active employees only.
        Filter = filterActiveEmployees

        With colSortOrders

            .Add(sortEmployeeCode)
            .Add(sortDepartmentCode)
            .Add(sortLocationCode)
            .Add(sortEmployeeNumber)
            .Add(sortLastName)

        End With

        ' By default rows are searched and ordered by employee code.
        SortOrder = sortEmployeeCode

        ' These are the two search types CreateSelectCommand tells apart: FIND FIRST uses >=, and
        ' CONTAINS falls to the LIKE branch.
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With

        ' With FIND FIRST as the default, the default query lists codes from the criterion onward.
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Reports string criteria, which matches the queries quoting Criteria as text.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
#End Region

#Region "Grid Routine"
    ''' <summary>
    ''' Adds read-only column styles for the list view to the grid's first table style, so dg must
    ''' already hold at least one table style. Columns appear in the order added: code, active,
    ''' mechanic, number, last name, first name, department code and location code.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim dgTableStyle As New DataGridTableStyle()
        Dim strColName As String = FieldName

        dgTableStyle = dg.TableStyles(0)

        ' Each text column sets ReadOnly and disables its editing TextBox, so cells cannot be
        ' edited in place; widths are in pixels.
        Dim dtbTxtColEmployeeCode As New DataGridTextBoxColumn
        With dtbTxtColEmployeeCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        dgTableStyle.GridColumnStyles.Add(dtbTxtColEmployeeCode)

        ' Boolean columns show as check boxes. The same variable is reused for Mechanic once the
        ' Active style has been added.
        Dim bolColActive As New DataGridBoolColumn()
        With bolColActive
            .MappingName = "ActiveEmployee"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(bolColActive)

        bolColActive = New DataGridBoolColumn()
        With bolColActive
            .MappingName = "Mechanic"
            .HeaderText = "Mechanic"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(bolColActive)

        Dim dtbTxtColEmployeeNumber As New DataGridTextBoxColumn
        With dtbTxtColEmployeeNumber
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeNumber"
            .HeaderText = "Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(dtbTxtColEmployeeNumber)

        Dim dtbTxtColLastName As New DataGridTextBoxColumn
        With dtbTxtColLastName
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LastName"
            .HeaderText = "Last Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(dtbTxtColLastName)

        Dim dtbTxtColFirstName As New DataGridTextBoxColumn
        With dtbTxtColFirstName
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "FirstName"
            .HeaderText = "FirstName"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(dtbTxtColFirstName)

        Dim dtbTxtColDepartmentCode As New DataGridTextBoxColumn
        With dtbTxtColDepartmentCode
            .Format = ""
            .FormatInfo = Nothing
            ' DepartmentCode and LocationCode exist in the rows only because the select joins them
            ' in.
            .MappingName = "DepartmentCode"
            .HeaderText = "Department Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 250
        End With
        dgTableStyle.GridColumnStyles.Add(dtbTxtColDepartmentCode)

        Dim dtbTxtColLocationCode As New DataGridTextBoxColumn
        With dtbTxtColLocationCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 250
        End With
        dgTableStyle.GridColumnStyles.Add(dtbTxtColLocationCode)


        ' Must equal dtMaster.TableName, EmployeeMasterTable, for the grid to apply these styles
        ' to the table.
        dgTableStyle.MappingName = "EmployeeMasterTable"

        dg.TableStyles.Add(dgTableStyle)

    End Sub

#End Region

End Class
