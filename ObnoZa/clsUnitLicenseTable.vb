' Queries unit license records joined to their unit, tax-code and license-type lookups, then
' filters and sorts them, copies the current row into public fields and styles a grid to show the
' result. InitializeClass fills the filter, sort and search lists, sets their defaults and then
' calls InitializeDataTable. CreateSelectCommand turns strSortOrder, strTypeSearch, strCriteria
' and Filter into SQL on cmdSQLSelect. GetCurrentRow copies drCurrentRow into the fld fields. The
' class shares dtMaster, dsMaster1, drCurrentRow, cmdSQLSelect and the criteria strings with
' clsTableStandard.
Imports System.Data.SqlClient

Public Class clsUnitLicenseTable
	Inherits clsTableStandard
	'=========================================================
	Public Const sortUnitCode As String = "UNIT CODE"
	Public Const sortTaxCode As String = "TAX CODE"
	Public Const sortLicenseTypeCode As String = "LICENSE TYPE CODE"
	Public Const sortUnitID As String = "UNIT ID"
	Public Const sortLicenseNumber As String = "LICENSE NUMBER"
	' These records store the current data of this row
	Public fldIntUnitLicenseID As Integer = 0
	Public fldIntUnitID As Integer = 0
	Public fldStrUnitCode As String = Space(0)
	Public fldB_Active As Boolean = True
	Public fldIntTaxID As Integer = 0
	Public fldStrTaxCode As String = Space(0)
	Public fldIntLicenseTypeID As Integer = 0
	Public fldStrLicenseTypeCode As String = Space(0)
	Public fldDateExpirationDate As Date = Nothing
	Public fldSngAmount As Single = 0
	Public fldStrLicenseNumber As String = Space(0)
	Public fldStrNotes As String = Space(0)

	''' <summary>
	''' Only the license table's own columns are declared here. UnitCode, Active, TaxCode and
	''' LicenseTypeCode come from the joins in GetBasicSelectCommand. Amount is Double here, and
	''' GetCurrentRow converts it to Single.
	''' </summary>
	Protected Overrides Sub CreateTable()
		' create the codes table
		With dtMaster.Columns
			.Add("UnitLicenseID", System.Type.GetType("System.Int32"))
			.Add("UnitID", System.Type.GetType("System.Int32"))
			.Add("TaxID", System.Type.GetType("System.Int32"))
			.Add("LicenseTypeID", System.Type.GetType("System.Int32"))
			.Add("ExpirationDate", System.Type.GetType("System.DateTime"))
			.Add("Amount", System.Type.GetType("System.Double"))
			.Add("LicenseNumber", System.Type.GetType("System.String"))
			.Add("Notes", System.Type.GetType("System.String"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With
		dtMaster.TableName = "UnitLicenseTable"
		dsMaster1.Tables.Add(dtMaster)
	End Sub

	Protected Overrides Function GetBasicSelectCommand() As String
		' TOP intMaxRecords caps the row count. Because the joins are INNER, a license whose
		' UnitID, TaxID or LicenseTypeID has no match in its lookup table is left out. The
		' trailing space lets the WHERE text be appended directly.
		Return "SELECT TOP " & intMaxRecords.ToString & " UnitLicenseTable.SystemID, UnitLicenseTable.UnitLicenseID, UnitLicenseTable.UnitID, UnitLicenseTable.TaxID, UnitLicenseTable.LicenseTypeID, UnitLicenseTable.Notes, UnitLicenseTable.LicenseNumber, UnitLicenseTable.ExpirationDate, UnitLicenseTable.Amount, UnitMasterTable.UnitCode, UnitMasterTable.Active, TaxCodeTable.TaxCode, LicenseTypeCodeTable.LicenseTypeCode FROM UnitLicenseTable INNER JOIN UnitMasterTable ON UnitLicenseTable.UnitID = UnitMasterTable.UnitID INNER JOIN TaxCodeTable ON UnitLicenseTable.TaxID = TaxCodeTable.TaxID INNER JOIN LicenseTypeCodeTable ON UnitLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID "
	End Function

	Protected Overrides Sub CreateSelectCommand()
		Dim strWhere As String
		Dim strOrderBy As String
		' Doubling single quotes keeps the criteria inside the quoted SQL literal, so O'Brien
		' becomes O''Brien. The sortUnitID branch uses strCriteria through Val instead.
		Dim strSafeCriteria As String = Replace(strCriteria, "'", "''")
		strWhere = Space(0)
		strOrderBy = Space(0)
		' The sort choice sets both the ORDER BY and the column searched. EXACT uses =, CONTAINS
		' uses Like '%x%', and any other search type, such as FIND FIRST, uses >=. For example,
		' FIND FIRST "B" over unit codes A1, B2 and C3 returns B2 and C3 in that order.
		Select Case strSortOrder
			Case sortTaxCode
				strOrderBy = "TaxCodeTable.TaxCode, UnitMasterTable.UnitCode, LicenseTypeCodeTable.LicenseTypeCode"
				Select Case strTypeSearch
					Case "EXACT"
						strWhere = " Where TaxCodeTable.TaxCode  = '" & strSafeCriteria & "' "
					Case "CONTAINS"
						strWhere = " Where TaxCodeTable.TaxCode Like '%" & strSafeCriteria & "%' "
					Case Else
						strWhere = " Where TaxCodeTable.TaxCode  >= '" & strSafeCriteria & "' "
				End Select
			Case sortLicenseTypeCode
                strOrderBy = "LicenseTypeCodeTable.LicenseTypeCode, UnitMasterTable.UnitCode, TaxCodeTable.TaxCode"
                Select Case strTypeSearch
					Case "EXACT"
						strWhere = " Where LicenseTypeCodeTable.LicenseTypeCode  = '" & strSafeCriteria & "' "
					Case "CONTAINS"
						strWhere = " Where LicenseTypeCodeTable.LicenseTypeCode Like '%" & strSafeCriteria & "%' "
					Case Else
                        strWhere = " Where LicenseTypeCodeTable.LicenseTypeCode  >= '" & strSafeCriteria & "' "
                End Select
			Case sortUnitID
                ' This branch ignores strTypeSearch and matches one unit by number. Val("12abc")
                ' gives 12 and Val("abc") gives 0. The invariant culture keeps any decimal point
                ' as '.' in the SQL.
                strWhere = " Where UnitLicenseTable.UnitID  = " & Val(strCriteria).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
                strOrderBy = "UnitLicenseTable.UnitID, TaxCodeTable.TaxCode"
            Case sortLicenseNumber
				Select Case strTypeSearch
					Case "EXACT"
						strWhere = " Where UnitLicenseTable.LicenseNumber  = '" & strSafeCriteria & "' "
					Case "CONTAINS"
						strWhere = " Where UnitLicenseTable.LicenseNumber Like '%" & strSafeCriteria & "%' "
					Case Else
						strWhere = " Where UnitLicenseTable.LicenseNumber  >= '" & strSafeCriteria & "' "
				End Select
                strOrderBy = "UnitLicenseTable.LicenseNumber, UnitLicenseTable.UnitID, TaxCodeTable.TaxCode"
            ' This branch covers sortUnitCode and any unrecognised sort order.
            Case Else
                ' order by UnitCode, TaxCode, LicenseCode
                strOrderBy = "UnitMasterTable.UnitCode, TaxCodeTable.TaxCode, LicenseTypeCodeTable.LicenseTypeCode"
                Select Case strTypeSearch
                    Case "EXACT"
						strWhere = " Where UnitMasterTable.UnitCode  = '" & strSafeCriteria & "' "
					Case "CONTAINS"
						strWhere = " Where UnitMasterTable.UnitCode Like '%" & strSafeCriteria & "%' "
					Case Else
						strWhere = " Where UnitMasterTable.UnitCode  >= '" & strSafeCriteria & "' "
				End Select
		End Select
		' Appending AND works because every branch above sets a WHERE clause. With "NO FILTER",
		' inactive units are kept.
		If Filter = "ACTIVE" Then
			strWhere = strWhere & " AND UnitMasterTable.Active = 1 "
		End If
		' add all this to the command
		cmdSQLSelect.CommandText = GetBasicSelectCommand & strWhere & " Order By " & strOrderBy & ";"
	End Sub

	''' <summary>
	''' The Look overrides add no behaviour for this table.
	''' </summary>
	Protected Overrides Sub CreateLookForward()
	End Sub

	Protected Overrides Sub CreateLookBackward()
	End Sub

	Protected Overrides Sub CreateLookCode()
	End Sub

	Protected Overrides Sub CreateLookID()
	End Sub

	''' <summary>
	''' The row counts as missing when it is Nothing, detached, or the item at index 1 is DBNull. In
	''' that case the fields get blank defaults.
	''' </summary>
	Protected Overrides Sub GetCurrentRow()
		Dim boolNoRows As Boolean = False
		' clear the class variables
		If IsNothing(drCurrentRow) Then 
			boolNoRows = True
		ElseIf drCurrentRow.RowState = DataRowState.Detached Then 
			boolNoRows = True
		ElseIf IsDBNull(drCurrentRow.Item(1)) Then 
			boolNoRows = True
		End If
		If Not boolNoRows Then
			' Only UnitCode, TaxCode, LicenseTypeCode and ExpirationDate are checked for DBNull.
			' The other columns must hold values, or the CType conversions fail.
			fldIntUnitLicenseID = CType(drCurrentRow("UnitLicenseID"), Int32)
			fldIntUnitID = CType(drCurrentRow("UnitID"), Int32)
			If Not IsDBNull(drCurrentRow("UnitCode")) Then
				fldStrUnitCode = CType(drCurrentRow("UnitCode"), String)
			Else
				fldStrUnitCode = Space(0)
			End If
			fldB_Active = CType(drCurrentRow("Active"), Boolean)
			fldIntTaxID = CType(drCurrentRow("TaxID"), Int32)
			If Not IsDBNull(drCurrentRow("TaxCode")) Then
				fldStrTaxCode = CType(drCurrentRow("TaxCode"), String)
			Else
				fldStrTaxCode = Space(0)
			End If
			fldIntLicenseTypeID = CType(drCurrentRow("LicenseTypeID"), Int32)
			If Not IsDBNull(drCurrentRow("LicenseTypeCode")) Then
				fldStrLicenseTypeCode = CType(drCurrentRow("LicenseTypeCode"), String)
			Else
				fldStrLicenseTypeCode = Space(0)
			End If
			If Not IsDBNull(drCurrentRow("ExpirationDate")) Then
				fldDateExpirationDate = CType(drCurrentRow("ExpirationDate"), Date)
			Else
				' Nothing as a Date is DateTime.MinValue, so a missing expiration date reads as
				' that value.
				fldDateExpirationDate = Nothing
			End If
			fldSngAmount = CType(drCurrentRow("Amount"), Single)
			fldStrLicenseNumber = CType(drCurrentRow("LicenseNumber"), String)
			fldStrNotes = CType(drCurrentRow("Notes"), String)
		Else
			' The defaults use 1, not 0, for the unit, tax and license type IDs. The license ID
			' itself stays 0.
			fldIntUnitLicenseID = 0
			fldIntUnitID = 1
			fldStrUnitCode = Space(0)
			fldB_Active = True
			fldIntTaxID = 1
			fldStrTaxCode = Space(0)
			fldIntLicenseTypeID = 1
			fldStrLicenseTypeCode = Space(0)
			fldDateExpirationDate = Nothing
			fldSngAmount = 0
			fldStrLicenseNumber = Space(0)
			fldStrNotes = Space(0)
		End If
	End Sub

	Public Overrides ReadOnly Property FieldName() As String
		Get
			' "UnitCode" names the joined unit code column, not a column of dtMaster.
			Return "UnitCode"
		End Get
	End Property
	''' <summary>
	''' The lists must be filled and the defaults set before InitializeDataTable runs. Their first
	''' values (ACTIVE, UNIT CODE, FIND FIRST) are the starting choices.
	''' </summary>
	Public Overrides Sub InitializeClass()
		TableName = "UnitLicenseTable"
		' load up the filter list
		With colFilters
			.Add("ACTIVE")
			.Add("NO FILTER")
		End With
		Filter = "ACTIVE"
		' load up the sort order list
		With colSortOrders
			.Add(sortUnitCode)
			.Add(sortLicenseNumber)
			.Add(sortTaxCode)
			.Add(sortLicenseTypeCode)
		End With
		SortOrder = sortUnitCode
		' load up the search list
		With colSearches
			.Add("EXACT")
			.Add("FIND FIRST")
			.Add("CONTAINS")
		End With
		TypeSearch = "FIND FIRST"

		InitializeDataTable()
	End Sub

	''' <summary>
	''' dg.TableStyles(0) must already exist, so the New style is replaced at once. Column styles
	''' are added to it, and it is added back mapped to "UnitLicenseTable", matching
	''' dtMaster.TableName. Each MappingName must equal a column name returned by the query.
	''' </summary>
	Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
		' MappingName  must match what we are binding the table to.
		Dim ts As New DataGridTableStyle
		Dim f As String = FieldName
		'I'm not sure why a table style is being created here.  If one exists, that one should be used
		ts = dg.TableStyles(0)	'created default datagrid tablestyle and columnstyles from dataview; clear, reset to custom columnstyles
		Dim tcUnitCode As New DataGridTextBoxColumn
		With tcUnitCode
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "UnitCode"
			.HeaderText = "Unit Code"
			.ReadOnly = True
			.Width = 100
		End With
		ts.GridColumnStyles.Add(tcUnitCode)
		Dim tcActive As New DataGridBoolColumn
		With tcActive
			.MappingName = "Active"
			.HeaderText = "Active"
			.ReadOnly = True
			.Width = 80
		End With
		ts.GridColumnStyles.Add(tcActive)
		' tcUnitCode is reused as a fresh column for the tax code, license type and license
		' number.
		tcUnitCode = New DataGridTextBoxColumn
		With tcUnitCode
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "TaxCode"
			.HeaderText = "Tax Code"
			.ReadOnly = True
			.Width = 200
		End With
		ts.GridColumnStyles.Add(tcUnitCode)
		tcUnitCode = New DataGridTextBoxColumn
		With tcUnitCode
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "LicenseTypeCode"
			.HeaderText = "License Type Code"
			.ReadOnly = True
			.Width = 200
		End With
		ts.GridColumnStyles.Add(tcUnitCode)
		tcUnitCode = New DataGridTextBoxColumn
		With tcUnitCode
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "LicenseNumber"
			.HeaderText = "License Number"
			.ReadOnly = True
			.Width = 125
		End With
		ts.GridColumnStyles.Add(tcUnitCode)

		Dim tcExpirationDate As New DataGridTextBoxColumn
		With tcExpirationDate
			.Alignment = HorizontalAlignment.Right
			' "d" shows the short date. The empty NullText leaves a null expiration date blank.
			.Format = "d"
			.NullText = Space(0)
			.FormatInfo = Nothing
			.MappingName = "ExpirationDate"
			.HeaderText = "Expiration Date"
			.ReadOnly = True
			.Width = 90
		End With
		ts.GridColumnStyles.Add(tcExpirationDate)
		Dim tcAmount As New DataGridTextBoxColumn
		With tcAmount
			.Alignment = HorizontalAlignment.Right
			' "n0" shows group separators and no decimals, so 1234.56 displays as "1,235".
			.Format = "n0"
			.FormatInfo = Nothing
			.MappingName = "Amount"
			.HeaderText = "Amount"
			.ReadOnly = True
			.Width = 100
		End With
		ts.GridColumnStyles.Add(tcAmount)
		Dim tcNotes As New DataGridTextBoxColumn
		With tcNotes
			.FormatInfo = Nothing
			.MappingName = "Notes"
			.HeaderText = "Notes"
			.ReadOnly = True
			.Width = 1000
		End With
		ts.GridColumnStyles.Add(tcNotes)
		ts.MappingName = "UnitLicenseTable"
		dg.TableStyles.Add(ts)
	End Sub

	''' <summary>
	''' Numeric criteria apply only under sortUnitID, which matches the Val conversion in
	''' CreateSelectCommand. Every other sort uses string criteria.
	''' </summary>
	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get
			Select Case SortOrder
				Case sortUnitID
					Return eTypeCriteria.NumericCriteria
				Case Else
					Return eTypeCriteria.StringCriteria
			End Select
		End Get
	End Property
End Class
