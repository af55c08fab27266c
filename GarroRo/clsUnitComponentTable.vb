' Maps UnitComponentTable records, each linking a unit to an assembly and a component with a
' serial number and warranty terms, onto public fields and SQL commands for the shared table base
' class. CreateTable defines the local columns. GetBasicSelectCommand supplies a joined query that
' adds the unit code, the unit's active flag, the assembly code and the component code, and the
' select, insert and update commands all reuse it. CreateSelectCommand builds WHERE and ORDER BY
' clauses from the current sort order, search type, filter and criteria, always limited to the
' current SystemID. GetCurrentRow copies the current data row into the fields and SaveCurrentRow
' writes them back, so edits to the fields reach the row only through SaveCurrentRow. SetDataGrid
' adds read-only column styles for browsing the joined results.
Option Strict Off
Option Explicit On

Imports FWShared

Public Class clsUnitComponentTable : Inherits clsTableStandard
	
	'Constants for sorting
    Public Const sortUnitCode As String = "UNIT CODE"
    Public Const sortComponentCode As String = "COMPONENT CODE"
    Public Const sortAssemblyCode As String = "ASSEMBLY CODE"
    ''' <summary>
    ''' CreateSelectCommand and TypeCriteria handle this sort, but InitializeClass does not add it
    ''' to the offered sort orders, so it is chosen by setting SortOrder to it directly rather than
    ''' from that list.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"

	'Fields in this table
	Public fldIntUnitComponentID As Integer
	Public fldIntUnitID As Integer
    ''' <summary>
    ''' UnitCode, the active flag, ComponentCode and AssemblyCode come from the joined lookup
    ''' tables. GetCurrentRow fills them, but SaveCurrentRow never writes them, so changing them
    ''' here does not change what is stored.
    ''' </summary>
    Public fldStrUnitCode As String
    Public fldB_ActiveUnit As Boolean
	Public fldIntComponentID As Integer
	Public fldStrComponentCode As String
	Public fldIntAssemblyID As Integer
	Public fldStrAssemblyCode As String
	Public fldStrSerialNumber As String
	''' <summary>
	''' A Date holding Nothing is the minimum date value. SaveCurrentRow stores it as NULL, and
	''' GetCurrentRow produces it from NULL.
	''' </summary>
	Public fldDateWarrantyDate As Date
	Public fldIntWarrantyMiles As Integer
	Public fldIntWarrantyHours As Integer
	Public fldStrNotes As String

	Public Sub New()

		MyBase.New()

		'Set Fields in this table
		fldIntUnitComponentID = 0
		fldIntUnitID = 0
		' Space(0) yields an empty string, so the string fields start empty rather than as
		' Nothing.
		fldStrUnitCode = Space(0)
        fldB_ActiveUnit = True
		fldIntComponentID = 0
        fldStrComponentCode = Space(0)
        fldIntAssemblyID = 0
		fldStrAssemblyCode = Space(0)
        fldStrSerialNumber = Space(0)
        fldDateWarrantyDate = Nothing
        fldIntWarrantyMiles = 0
        fldIntWarrantyHours = 0
        fldStrNotes = Space(0)

	End Sub

	Protected Overrides Sub CreateTable()

		'Set the columns for the table

		With dtMaster.Columns
			' Column names must match the names the select query returns, because GetCurrentRow
			' and SaveCurrentRow address columns by these names. The joined lookup columns
			' UnitCode, Active, ComponentCode and AssemblyCode are not declared here and must
			' arrive with the query results before GetCurrentRow reads them.
			.Add("UnitComponentID", System.Type.GetType("System.Int32"))
			.Add("UnitID", System.Type.GetType("System.Int32"))
			.Add("ComponentID", System.Type.GetType("System.Int32"))
			.Add("AssemblyID", System.Type.GetType("System.Int32"))
			.Add("SerialNumber", System.Type.GetType("System.String"))
			.Add("WarrantyDate", System.Type.GetType("System.DateTime"))
			.Add("WarrantyMiles", System.Type.GetType("System.Int32"))
			.Add("WarrantyHours", System.Type.GetType("System.Int32"))
			.Add("Notes", System.Type.GetType("System.String"))
			' SystemID is set on every save by SaveCurrentRow, and the select, insert, update and
			' delete commands all use it to keep one system's records apart.
			.Add("SystemID", System.Type.GetType("System.Int32"))
		End With

		'Set the table name
		dtMaster.TableName = "UnitComponentTable"

		'Add this table to the dataset
		dsMaster1.Tables.Add(dtMaster)

	End Sub

	Protected Overrides Function GetBasicSelectCommand() As String

		'Returns the basic select command that will be used for this table
        'All fields and the necessary joins to create lookup fields
		'The WHERE clauses will be added to this basic select command

		GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " " & _
                                "UnitComponentTable.SystemID, " & _
                                "UnitComponentTable.UnitComponentID, " & _
                                "UnitComponentTable.UnitID, " & _
                                " " & _
                                "UnitComponentTable.AssemblyID, " & _
                                " UnitComponentTable.ComponentID, " & _
                                " " & _
                                "UnitComponentTable.SerialNumber, " & _
                                " UnitComponentTable.WarrantyDate, " & _
                                " UnitComponentTable.WarrantyHours, " & _
                                " UnitComponentTable.WarrantyMiles, " & _
                                " UnitComponentTable.Notes, " & _
                                " " & _
                                "UnitMasterTable.UnitCode, " & _
                                " UnitMasterTable.Active, " & _
                                " " & _
                                "AssemblyCodeTable.AssemblyCode, " & _
                                " " & _
                                "ComponentCodeTable.ComponentCode " & _
                                " " & _
                                "FROM UnitComponentTable " & _
                                " " & _
                                "INNER JOIN " & _
                                " UnitMasterTable ON " & _
                                " UnitComponentTable.UnitID = UnitMasterTable.UnitID " & _
                                " " & _
                                "INNER JOIN " & _
                                " AssemblyCodeTable ON " & _
                                " UnitComponentTable.AssemblyID = AssemblyCodeTable.AssemblyID " & _
                                " " & _
                                "INNER JOIN " & _
                                " ComponentCodeTable ON " & _
                                " UnitComponentTable.ComponentID = ComponentCodeTable.ComponentID "

	End Function

	Protected Overrides Sub CreateDeleteCommand()

		'Creates SQL statement to be used when deleting a record in this table

		With cmdSQLDelete.Parameters
			' Every parameter takes the row's Original version. The delete therefore removes the
			' record only while the stored values still equal those loaded; if another user
			' changed any compared column in the meantime, no row matches.
			.Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_UnitComponentID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitComponentID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_AssemblyID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "AssemblyID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_ComponentID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "ComponentID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_SerialNumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, 0, 0, "SerialNumber", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_WarrantyDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "WarrantyDate", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_WarrantyHours", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "WarrantyHours", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_WarrantyMiles", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "WarrantyMiles", DataRowVersion.Original, Nothing))
		End With

		' WarrantyDate needs the extra IS NULL test because NULL = NULL is not true in SQL, so
		' without it a record with no warranty date could never match. Notes is not compared.
		cmdSQLDelete.CommandText = "DELETE FROM UnitComponentTable WHERE (SystemID = @Original_SystemID) AND (UnitComponentID = @Original_UnitComponentID) AND (AssemblyID = @Original_AssemblyID) AND (ComponentID = @Original_ComponentID) AND (SerialNumber = @Original_SerialNumber) AND (UnitID = @Original_UnitID) AND (WarrantyDate = @Original_WarrantyDate OR @Original_WarrantyDate IS NULL AND WarrantyDate IS NULL) AND (WarrantyHours = @Original_WarrantyHours) AND (WarrantyMiles = @Original_WarrantyMiles) "

	End Sub

	Protected Overrides Sub CreateInsertCommand()

		'Creates SQL statement to be used when adding a record to this table

		'Create the parameters for this SQL command

		With cmdSQLInsert.Parameters

			' Each parameter takes the current value of the named column when the row is sent.
			' UnitComponentID is not inserted, so its value is produced by the database.
			.Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
			.Add(New SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
			.Add(New SqlClient.SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
			.Add(New SqlClient.SqlParameter("@ComponentID", SqlDbType.Int, 4, "ComponentID"))
			.Add(New SqlClient.SqlParameter("@SerialNumber", SqlDbType.NVarChar, 15, "SerialNumber"))
			' Size 2147483647 is the largest Int32, letting Notes pass text up to that many
			' characters.
			.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
			.Add(New SqlClient.SqlParameter("@WarrantyDate", SqlDbType.DateTime, 8, "WarrantyDate"))
			.Add(New SqlClient.SqlParameter("@WarrantyMiles", SqlDbType.Int, 4, "WarrantyMiles"))
			.Add(New SqlClient.SqlParameter("@WarrantyHours", SqlDbType.Int, 4, "WarrantyHours"))
			
		End With

		'Command to insert a new row into the Unit Component table
		cmdSQLInsert.CommandText = "INSERT INTO UnitComponentTable(SystemID, UnitID, AssemblyID, ComponentID, SerialNumber, Notes, WarrantyDate, WarrantyMiles, WarrantyHours) " & _
								   "VALUES (@SystemID, @UnitID, @AssemblyID, @ComponentID, @SerialNumber, @Notes, @WarrantyDate, @WarrantyMiles, @WarrantyHours); " & _
								   GetBasicSelectCommand() & " WHERE (UnitComponentID = @@IDENTITY)"

	End Sub

	Protected Overrides Sub CreateSelectCommand()

		' Every branch of the Select Case below starts strWhere with a Where clause, so the active
		' filter and SystemID restriction appended afterwards can begin with AND. Example: FIND
		' FIRST on unit code TR with the ACTIVE filter for system 3 gives Where
		' UnitMasterTable.UnitCode >= 'TR' AND UnitMasterTable.Active = 1 AND
		' (UnitComponentTable.SystemID = 3).
		Dim strWhere As String = Space(0)
		Dim strOrderBy As String = Space(0)
		Dim strSort As String = strSortOrder
		Dim strType As String
		' Single quotes are doubled so that a criterion such as O'Neil becomes O''Neil and stays
		' inside the quoted SQL literal in the text searches below.
		Dim strCriteria As String = Replace(Criteria, "'", "''")

		'Set the WHERE and ORDER BY statements based on the SortOrder

		Select Case strSort
			' For each text sort, the search type picks the WHERE form. EXACT matches the whole
			' code, and CONTAINS wraps the criterion in % wildcards for LIKE. Anything else,
			' including the FIND FIRST default, returns codes at or after the criterion, so with
			' the matching ORDER BY a criterion of TR lists TR01 first, followed by later codes
			' such as TX9.
			Case sortComponentCode
				strOrderBy = "ComponentCodeTable.ComponentCode, UnitMasterTable.UnitCode"
				strType = strTypeSearch
				If strType = "EXACT" Then
					strWhere = " Where ComponentCodeTable.ComponentCode  = '" & strCriteria & "' "
				ElseIf strType = "CONTAINS" Then
					strWhere = " Where ComponentCodeTable.ComponentCode Like '%" & strCriteria & "%' "
				Else
					strWhere = " Where ComponentCodeTable.ComponentCode  >= '" & strCriteria & "' "
				End If
			Case sortAssemblyCode
				' The second ORDER BY column breaks ties, so several components sharing one
				' assembly code are listed by unit code.
				strOrderBy = "AssemblyCodeTable.AssemblyCode, UnitMasterTable.UnitCode"
				strType = strTypeSearch
				If strType = "EXACT" Then
					strWhere = " Where AssemblyCodeTable.AssemblyCode  = '" & strCriteria & "' "
				ElseIf strType = "CONTAINS" Then
					strWhere = " Where AssemblyCodeTable.AssemblyCode Like '%" & strCriteria & "%' "
				Else
					strWhere = " Where AssemblyCodeTable.AssemblyCode  >= '" & strCriteria & "' "
				End If
            ' Val reads the leading number of the raw Criteria, so 12abc gives 12 and an empty or
            ' non-numeric criterion gives 0. The number is placed unquoted in the SQL, and the
            ' search type is ignored for this sort.
            Case sortUnitID
                strWhere = " Where UnitComponentTable.UnitID  = " & Val(Criteria) & " "
                strOrderBy = "UnitComponentTable.UnitID, ComponentCodeTable.ComponentCode"
            ' Any other sort order, including UNIT CODE and an empty sort, searches and sorts by
            ' unit code.
            Case Else
				strOrderBy = "UnitMasterTable.UnitCode, ComponentCodeTable.ComponentCode"
				strType = strTypeSearch
				If strType = "EXACT" Then
					strWhere = " Where UnitMasterTable.UnitCode  = '" & strCriteria & "' "
				ElseIf strType = "CONTAINS" Then
					strWhere = " Where UnitMasterTable.UnitCode Like '%" & strCriteria & "%' "
				Else
					strWhere = " Where UnitMasterTable.UnitCode  >= '" & strCriteria & "' "
				End If
		End Select

		'Added handling for ACTIVE/INACTIVE filter when filters are added
		If Filter = "ACTIVE" Then strWhere &= " AND UnitMasterTable.Active = 1 "

		'ALWAYS SORT ON SYSTEM ID
		strWhere &= " AND (UnitComponentTable.SystemID = " & SystemID & ") "

		'Command to search the Unit Component Table
		cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
									strWhere & _
									" Order By " & strOrderBy & ";"

	End Sub

	Protected Overrides Sub CreateUpdateCommand()

		'Creates SQL statement to be used when updating a record in this table

		'Create the parameters for this SQL command

		With cmdSQLUpdate.Parameters

			' The unprefixed parameters carry the row's current values for the SET list. The
			' @Original_ parameters carry the values as loaded, for the same concurrency match the
			' delete command uses.
			.Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
			.Add(New SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
			.Add(New SqlClient.SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
			.Add(New SqlClient.SqlParameter("@ComponentID", SqlDbType.Int, 4, "ComponentID"))
			.Add(New SqlClient.SqlParameter("@SerialNumber", SqlDbType.NVarChar, 15, "SerialNumber"))
			.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 2147483647, "Notes"))
			.Add(New SqlClient.SqlParameter("@WarrantyDate", SqlDbType.DateTime, 8, "WarrantyDate"))
			.Add(New SqlClient.SqlParameter("@WarrantyMiles", SqlDbType.Int, 4, "WarrantyMiles"))
			.Add(New SqlClient.SqlParameter("@WarrantyHours", SqlDbType.Int, 4, "WarrantyHours"))

			.Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_UnitComponentID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitComponentID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_AssemblyID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "AssemblyID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_ComponentID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "ComponentID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_SerialNumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, 0, 0, "SerialNumber", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_WarrantyDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "WarrantyDate", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_WarrantyHours", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "WarrantyHours", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_WarrantyMiles", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "WarrantyMiles", DataRowVersion.Original, Nothing))
			' @UnitComponentID takes the current key value only to locate the record for the
			' select appended after the UPDATE. The key is not in the SET list, so an update never
			' changes it.
			.Add(New SqlClient.SqlParameter("@UnitComponentID", SqlDbType.Int, 4, "UnitComponentID"))

		End With

		'Command to update the Unit Component table
		cmdSQLUpdate.CommandText = "UPDATE UnitComponentTable " & _
									"SET SystemID = @SystemID, UnitID = @UnitID, AssemblyID = @AssemblyID, " & _
									"ComponentID = @ComponentID, SerialNumber = @SerialNumber, " & _
									"Notes = @Notes, WarrantyDate = @WarrantyDate, " & _
									"WarrantyMiles = @WarrantyMiles, WarrantyHours = @WarrantyHours " & _
									"WHERE (SystemID = @Original_SystemID) AND (UnitComponentID = @Original_UnitComponentID) AND (AssemblyID = @Original_AssemblyID) AND (ComponentID = @Original_ComponentID) AND (SerialNumber = @Original_SerialNumber) AND (UnitID = @Original_UnitID) AND (WarrantyDate = @Original_WarrantyDate OR @Original_WarrantyDate IS NULL AND WarrantyDate IS NULL) AND (WarrantyHours = @Original_WarrantyHours) AND (WarrantyMiles = @Original_WarrantyMiles); " & _
									GetBasicSelectCommand() & " WHERE (UnitComponentID = @UnitComponentID)"

	End Sub

	Protected Overrides Sub CreateLookForward()

		'Not needed

	End Sub

	Protected Overrides Sub CreateLookBackward()

		'Not Needed

	End Sub

	Protected Overrides Sub CreateLookCode()

		'Does not apply

	End Sub

	Protected Overrides Sub CreateLookID()

		'Not needed

	End Sub

	Protected Overrides Sub GetCurrentRow()

		' A missing row, a detached row (one created but not added to a table) and a row whose
		' second column is null are all treated as having no record. In the column order
		' CreateTable sets, that second column is UnitID.
		Dim blnNewRow As Boolean = False

		'Get the values from the current data row and put them into the
		'indivdual fields.  If drCurrentRow is set to Nothing, then
		'a record was not available, so set the individual fields to
		'the appropriate values.

		If IsNothing(drCurrentRow) Then
			blnNewRow = True
		ElseIf drCurrentRow.RowState = DataRowState.Detached Then
			blnNewRow = True
		ElseIf IsDBNull(drCurrentRow(1)) Then
			blnNewRow = True
		End If

		'Initialize Fields
		If blnNewRow = False Then

			fldIntUnitComponentID = drCurrentRow("UnitComponentID")
			fldIntUnitID = drCurrentRow("UnitID")
			' The three lookup codes are checked for null, but the ID columns, Active,
			' SerialNumber, WarrantyMiles, WarrantyHours and Notes are converted directly. A null
			' in any of those raises a conversion error here.
			If Not (IsDBNull(drCurrentRow("UnitCode"))) Then
				fldStrUnitCode = drCurrentRow("UnitCode")
			Else
				fldStrUnitCode = Space(0)
			End If
            fldB_ActiveUnit = drCurrentRow("Active")
			fldIntComponentID = drCurrentRow("ComponentID")
            If Not (IsDBNull(drCurrentRow("ComponentCode"))) Then
                fldStrComponentCode = drCurrentRow("ComponentCode")
            Else
                fldStrComponentCode = Space(0)
            End If
            fldIntAssemblyID = drCurrentRow("AssemblyID")
            If Not (IsDBNull(drCurrentRow("AssemblyCode"))) Then
                fldStrAssemblyCode = drCurrentRow("AssemblyCode")
            Else
                fldStrAssemblyCode = Space(0)
            End If
            fldStrSerialNumber = drCurrentRow("SerialNumber")
            If Not (IsDBNull(drCurrentRow("WarrantyDate"))) Then
                ' A null warranty date becomes Nothing, matching the test in SaveCurrentRow, so an
                ' empty date survives a read and save unchanged.
                fldDateWarrantyDate = drCurrentRow("WarrantyDate")
            Else
                fldDateWarrantyDate = Nothing
            End If
            fldIntWarrantyMiles = drCurrentRow("WarrantyMiles")
            fldIntWarrantyHours = drCurrentRow("WarrantyHours")
            fldStrNotes = drCurrentRow("Notes")

        Else

			' With no record, the fields get blank values, but ComponentID and AssemblyID start at
			' 1 here, while the constructor sets them to 0.
			fldIntUnitComponentID = 0
			fldIntUnitID = 0
			fldStrUnitCode = Space(0)
            fldB_ActiveUnit = True
            fldIntComponentID = 1
            fldStrComponentCode = Space(0)
            fldIntAssemblyID = 1
			fldStrAssemblyCode = Space(0)
            fldStrSerialNumber = Space(0)
            fldDateWarrantyDate = Nothing
            fldIntWarrantyMiles = 0
            fldIntWarrantyHours = 0
            fldStrNotes = Space(0)

        End If

	End Sub

	Protected Overrides Sub SaveCurrentRow()

		'Update the current row with the values in the individual fields

		drCurrentRow("SystemID") = SystemID
		' SystemID, written just above, comes from the current system on every save.
		' UnitComponentID and the joined lookup columns are not written, so the key and display
		' codes in the row stay as they were read.
		drCurrentRow("UnitID") = fldIntUnitID
		drCurrentRow("ComponentID") = fldIntComponentID
		drCurrentRow("AssemblyID") = fldIntAssemblyID
		drCurrentRow("SerialNumber") = fldStrSerialNumber
		' A Date equal to Nothing, the minimum date value, is stored as DBNull. A blank warranty
		' date is therefore saved as NULL rather than as that minimum date, and the delete and
		' update commands compare it with their IS NULL branch.
		If fldDateWarrantyDate <> Nothing Then
			drCurrentRow("WarrantyDate") = fldDateWarrantyDate
		Else
			drCurrentRow("WarrantyDate") = DBNull.Value
		End If
		drCurrentRow("WarrantyMiles") = fldIntWarrantyMiles
		drCurrentRow("WarrantyHours") = fldIntWarrantyHours
		drCurrentRow("Notes") = fldStrNotes

	End Sub

	Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

	End Sub

	Public Overrides ReadOnly Property FieldName() As String
		Get

			' SetDataGrid copies this name into strDataMember.
			FieldName = "UnitCode"

		End Get
	End Property
	Public Overrides Sub InitializeClass()

		MyBase.TableName = "UnitComponentTable"

        'Set the possible filters
        With colFilters
            ' These names must match the literal strings CreateSelectCommand compares. ACTIVE adds
            ' the active-unit condition, and NO FILTER simply leaves it out because only ACTIVE is
            ' tested.
            .Add("ACTIVE")
            .Add("NO FILTER")

        End With

        'Set the default filter
        Filter = "ACTIVE"


        'Set the possible order bys
        With colSortOrders
			' Each entry is one of the constants CreateSelectCommand and TypeCriteria test. Any
			' sort not matched there falls back to unit code.
			.Add(sortUnitCode)
			.Add(sortComponentCode)
			.Add(sortAssemblyCode)
		End With

		'Set the default sort order
		MyBase.SortOrder = sortUnitCode

		'Set the possible searches
		With colSearches
			' The search names are compared as literals in CreateSelectCommand, and FIND FIRST has
			' no case of its own, so it takes the at-or-after branch.
			.Add("EXACT")
			.Add("FIND FIRST")
			.Add("CONTAINS")
		End With

		'Set the default type of search
		MyBase.TypeSearch = "FIND FIRST"

		'Initialize the data table
		InitializeDataTable()

	End Sub


	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get
	        '0 is NOT Optional (Text Type Fields)
	        '1 Is Optional (Number Type Fields)
	        Select Case SortOrder
	            ' Only the unit ID sort expects a number, matching the Val conversion in
	            ' CreateSelectCommand; every other sort takes text criteria.
	            Case sortUnitID
	                Return eTypeCriteria.NumericCriteria
	            Case Else
	                Return eTypeCriteria.StringCriteria
	        End Select
		End Get
    End Property

	Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

		Dim dtsMapping As DataGridTableStyle = New DataGridTableStyle
		Dim tscTextColumn As DataGridTextBoxColumn
		Dim tscBoolColumn As DataGridBoolColumn
		Dim strDataMember As String


		'Set the table style to this table
		strDataMember = FieldName
		' Columns are added to the grid's first existing table style rather than to the style
		' created in the declaration. That style is then mapped to UnitComponentTable and added to
		' the grid's styles, so the grid must already hold at least one table style before this
		' call.
		dtsMapping = dg.TableStyles(0)


		'*****UNIT CODE *****

		tscTextColumn = New DataGridTextBoxColumn
		With tscTextColumn
			.Format = ""
			.FormatInfo = Nothing
			' MappingName must equal a column name in the bound table. UnitCode, Active,
			' ComponentCode and AssemblyCode come from the joins in GetBasicSelectCommand rather
			' than from CreateTable.
			.MappingName = "UnitCode"
			.HeaderText = "Unit Code"
			' Every column in this grid is read-only with its text box disabled, so the grid is
			' used for browsing and selecting rather than for editing values in place.
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 100
		End With
		dtsMapping.GridColumnStyles.Add(tscTextColumn)

		'*****ACTIVE*****

        tscBoolColumn = New DataGridBoolColumn
        With tscBoolColumn
            ' Active, from UnitMasterTable, shows as a check box. It reflects the unit, not the
            ' component link.
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        dtsMapping.GridColumnStyles.Add(tscBoolColumn)

		'*****COMPONENT CODE *****

		tscTextColumn = New DataGridTextBoxColumn
		With tscTextColumn
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "ComponentCode"
			.HeaderText = "Component Code"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 200
		End With
		dtsMapping.GridColumnStyles.Add(tscTextColumn)

		'*****ASSEMBLY CODE *****

		tscTextColumn = New DataGridTextBoxColumn
		With tscTextColumn
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "AssemblyCode"
			.HeaderText = "Assembly Code"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 200
		End With
		dtsMapping.GridColumnStyles.Add(tscTextColumn)

		'*****SERIAL NUMBER *****

		tscTextColumn = New DataGridTextBoxColumn
		With tscTextColumn
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "SerialNumber"
			.HeaderText = "Serial Number"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 125
		End With
		dtsMapping.GridColumnStyles.Add(tscTextColumn)

		'*****WARRANTY DATE *****

		tscTextColumn = New DataGridTextBoxColumn
		With tscTextColumn
			.Alignment = HorizontalAlignment.Right
			' Format d shows the current culture's short date pattern. The empty NullText leaves
			' rows with no warranty date blank.
			.Format = "d"
			.NullText = Space(0)
			.FormatInfo = Nothing
			.MappingName = "WarrantyDate"
			.HeaderText = "Warranty Date"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 85
		End With
		dtsMapping.GridColumnStyles.Add(tscTextColumn)

		'*****WARRANTY MILES *****

		tscTextColumn = New DataGridTextBoxColumn
		With tscTextColumn
			.Alignment = HorizontalAlignment.Right
			' Format n0 shows whole numbers with group separators, so 12500 shows as 12,500 under
			' a culture that groups digits with commas.
			.Format = "n0"
			.FormatInfo = Nothing
			.MappingName = "WarrantyMiles"
			.HeaderText = "Warranty Miles"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 100
		End With
		dtsMapping.GridColumnStyles.Add(tscTextColumn)

		'*****WARRANTY HOURS *****

		tscTextColumn = New DataGridTextBoxColumn
		With tscTextColumn
			.Alignment = HorizontalAlignment.Right
			.Format = "n0"
			.FormatInfo = Nothing
			.MappingName = "WarrantyHours"
			.HeaderText = "Warranty Hours"
			.ReadOnly = True
            .TextBox.Enabled = False
			.Width = 100
		End With
		dtsMapping.GridColumnStyles.Add(tscTextColumn)

		'*****NOTES *****

		tscTextColumn = New DataGridTextBoxColumn
		With tscTextColumn
			.FormatInfo = Nothing
			.MappingName = "Notes"
            .HeaderText = "Notes"
            .ReadOnly = True
            .TextBox.Enabled = False
			.Width = 1000
		End With
		dtsMapping.GridColumnStyles.Add(tscTextColumn)

		'Set the mapping to this table
		dtsMapping.MappingName = "UnitComponentTable"

		'Add the table mapping to the datagrid
		dg.TableStyles.Add(dtsMapping)

	End Sub

End Class
