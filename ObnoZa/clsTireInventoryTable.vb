' Keeps one tire inventory record and its list screen in step with the database. The overrides
' build SQL text into cmdSQLSelect from the shared sort order, search type, criteria and filter
' that InitializeClass sets up. GetCurrentRow copies the current data row into the public fld
' fields, or loads defaults for a new record. SetDataGrid lays out the grid columns that show the
' table named TireInventoryTable, which CreateTable registers in the data set.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class clsTireInventoryTable
	Inherits clsTableStandard
	
	''' <summary>
	''' These sort strings are matched in CreateSelectCommand and TypeCriteria. The chosen one picks
	''' both the ORDER BY columns and the column that the search criteria is compared against.
	''' </summary>
	Public Const sortTireCode As String = "TIRE CODE"
	Public Const sortUnitCode As String = "UNIT CODE"
	Public Const sortDefinitionCode As String = "DEFINITION CODE"
	Public Const sortLocationCode As String = "LOCATION CODE"
	Public Const sortManufacturerCode As String = "MANUFACTURER CODE"
	Public Const sortTireID As String = "TIRE INVENTORY ID"
	Public Const sortUnitID As String = "UNIT ID"
	
	''' <summary>
	''' With this filter, only active tires are kept whose share of usable tread worn is larger than
	''' their share of anticipated miles run.
	''' </summary>
	Public Const filterExcessWear As String = "ACTIVE/EXCESS WEAR"
	
	'table structure
	Public fldIntTireID As Integer = 0
	''' <summary>
	''' The fields hold the current record as GetCurrentRow fills it.
	''' </summary>
	Public fldStrTireCode As String = Space(0)
	Public fldB_Active As Boolean = True
	Public fldIntTireDefinitionID As Integer = 0
	Public fldStrTireDefinitionCode As String = Space(0)
	Public fldIntTireLocationID As Integer = 0
	Public fldStrTireLocationCode As String = Space(0)
	Public fldBMounted As Boolean = True
	Public fldIntTireManufacturerID As Integer = 0
	Public fldStrTireManufacturerCode As String = Space(0)
	Public fldIntUnitID As Integer = 0
	Public fldStrUnitCode As String = Space(0)
	Public fldStrUnitStatusCode As String = Space(0)
	''' <summary>
	''' CDate(Nothing) is DateTime.MinValue, and GetCurrentRow also uses it for a date that is null
	''' in the database.
	''' </summary>
	Public fldDPurchaseDate As Date = CDate(Nothing)
	Public fldSngPurchasePrice As Single = 0
	Public fldSngAnticipatedMiles As Single = 0
	Public fldSngActualMiles As Single = 0
	Public fldSngTreadDepth As Integer = 0
	Public fldSngStartDepth As Integer = 0
	Public fldSngEndDepth As Integer = 0
	Public fldDDateScrapped As Date = CDate(Nothing)
	Public fldDLastUpdate As Date = CDate(Nothing)
	Public fldDWarrantyDate As Date = CDate(Nothing)
	Public fldSngWarrantyMiles As Single = 0
	Public fldIntNumberOfFlats As Integer = 0
	Public fldSngFlatCost As Single = 0
	Public fldIntNumberOfRetreads As Integer = 0
	Public fldSngRetreadCost As Single = 0
	
	''' <summary>
	''' Doubles every single quote so the value can sit inside a quoted SQL literal, for example
	''' O'Neil becomes O''Neil.
	''' </summary>
	Private Function SqlText(ByVal strValue As String) As String
		Return Replace(strValue, "'", "''")
	End Function
	
	''' <summary>
	''' Val reads only the leading number, so "12abc" gives 12 and "" or "abc" give 0. The invariant
	''' culture keeps a period as the decimal separator in the SQL text.
	''' </summary>
	Private Function SqlNumber(ByVal strValue As String) As String
		Return Val(strValue).ToString(Globalization.CultureInfo.InvariantCulture)
	End Function
	
	''' <summary>
	''' The table name set here matches the MappingName of the grid style in SetDataGrid and the
	''' table named in each query. PercentMiles and PercentDepth are the columns the grid shows as
	''' percentages.
	''' </summary>
	Protected Overrides Sub CreateTable()
		Dim dcTable As DataColumnCollection
		
		dcTable = dtMaster.Columns
		dcTable.Add("TireID", Type.GetType("System.Int32"))
		dcTable.Add("TireCode", Type.GetType("System.String"))
		dcTable.Add("Active", Type.GetType("System.Boolean"))
		dcTable.Add("TireDefinitionID", Type.GetType("System.Int32"))
		dcTable.Add("TireLocationID", Type.GetType("System.Int32"))
		dcTable.Add("TireManufacturerID", Type.GetType("System.Int32"))
		dcTable.Add("UnitID", Type.GetType("System.Int32"))
		dcTable.Add("PurchaseDate", Type.GetType("System.DateTime"))
		dcTable.Add("PurchasePrice", Type.GetType("System.Double"))
		dcTable.Add("AnticipatedMiles", Type.GetType("System.Double"))
		dcTable.Add("ActualMiles", Type.GetType("System.Double"))
		dcTable.Add("TreadDepth", Type.GetType("System.Double"))
		dcTable.Add("StartDepth", Type.GetType("System.Double"))
		dcTable.Add("EndDepth", Type.GetType("System.Double"))
		dcTable.Add("DateScrapped", Type.GetType("System.DateTime"))
		dcTable.Add("LastUpdate", Type.GetType("System.DateTime"))
		dcTable.Add("WarrantyDate", Type.GetType("System.DateTime"))
		dcTable.Add("WarrantyMiles", Type.GetType("System.Double"))
		dcTable.Add("PercentMiles", Type.GetType("System.Double"))
		dcTable.Add("PercentDepth", Type.GetType("System.Double"))
		dcTable.Add("SystemID", Type.GetType("System.Int32"))
		dcTable = Nothing
		
		dtMaster.TableName = "TireInventoryTable"
		dsMaster1.Tables.Add(dtMaster)
	End Sub
	
	''' <summary>
	''' TOP caps the rows at intMaxRecords. Every join is an INNER JOIN, so a tire without a
	''' matching definition, location, manufacturer, unit or unit status is left out. The joins
	''' supply the code texts and Mounted that GetCurrentRow reads.
	''' </summary>
	Protected Overrides Function GetBasicSelectCommand() As String
		Return "SELECT TOP " & intMaxRecords.ToString & " TireInventoryTable.TireID, " & "TireInventoryTable.SystemID, TireInventoryTable.TireCode, " & "TireInventoryTable.Active, TireInventoryTable.TireDefinitionID, " & "TireInventoryTable.TireLocationID, TireInventoryTable.TireManufacturerID, " & "TireInventoryTable.UnitID, TireInventoryTable.PurchaseDate, TireInventoryTable.PurchasePrice, " & "TireInventoryTable.NumberFlats, TireInventoryTable.FlatCost, " & "TireInventoryTable.NumberRetreads, TireInventoryTable.RetreadCost, " & "TireInventoryTable.AnticipatedMiles, " & "TireInventoryTable.ActualMiles, TireInventoryTable.TreadDepth, " & "TireInventoryTable.StartDepth, TireInventoryTable.EndDepth, " & "TireInventoryTable.DateScrapped, TireInventoryTable.LastUpdate, " & "TireInventoryTable.WarrantyDate, TireInventoryTable.WarrantyMiles, " & "TireDefinitionCodeTable.TireDefinitionCode, " & "TireLocationTable.TireLocationCode, TireLocationTable.Mounted, TireManufacturerCodeTable.TireManufacturerCode, " & "UnitMasterTable.UnitCode, UnitStatusCodeTable.UnitStatusCode " & "FROM TireInventoryTable " & "INNER JOIN TireDefinitionCodeTable ON " & "TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID " & "INNER JOIN TireLocationTable ON " & "TireInventoryTable.TireLocationID = TireLocationTable.TireLocationID " & "INNER JOIN TireManufacturerCodeTable ON " & "TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID " & "INNER JOIN UnitMasterTable ON " & "TireInventoryTable.UnitID = UnitMasterTable.UnitID " & "INNER JOIN UnitStatusCodeTable ON " & "UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID"
	End Function
	
	''' <summary>
	''' Each sort branch sets a WHERE clause, so the filter below can always append with AND.
	''' </summary>
	Protected Overrides Sub CreateSelectCommand()
		Dim strWhereClause As String = Space(0)
		Dim strSort As String = Space(0)
		' For the code sorts, EXACT uses =, CONTAINS wraps the criteria in % wildcards, and any
		' other type, including FIND FIRST, uses >=. With >=, the list starts at the criteria and
		' runs on in sort order up to the TOP limit.
		Select Case strSortOrder
			Case sortUnitCode
				strSort = " UnitMasterTable.UnitCode, TireInventoryTable.TireCode, TireLocationTable.TireLocationCode "
				Select Case strTypeSearch
					Case "EXACT"
						strWhereClause = " Where UnitMasterTable.UnitCode  = '" & SqlText(strCriteria) & "' "
					Case "CONTAINS"
						strWhereClause = " Where UnitMasterTable.UnitCode Like '%" & SqlText(strCriteria) & "%' "
					Case Else
						strWhereClause = " Where UnitMasterTable.UnitCode  >= '" & SqlText(strCriteria) & "' "
				End Select
			Case sortDefinitionCode
				strSort = " TireDefinitionCodeTable.TireDefinitionCode, TireInventoryTable.TireCode "
				Select Case strTypeSearch
					Case "EXACT"
						strWhereClause = " Where TireDefinitionCodeTable.TireDefinitionCode  = '" & SqlText(strCriteria) & "' "
					Case "CONTAINS"
						strWhereClause = " Where TireDefinitionCodeTable.TireDefinitionCode Like '%" & SqlText(strCriteria) & "%' "
					Case Else
						strWhereClause = " Where TireDefinitionCodeTable.TireDefinitionCode  >= '" & SqlText(strCriteria) & "' "
				End Select
			Case sortLocationCode
				strSort = " TireLocationTable.TireLocationCode, TireInventoryTable.TireCode "
				Select Case strTypeSearch
					Case "EXACT"
						strWhereClause = " Where TireLocationTable.TireLocationCode  = '" & SqlText(strCriteria) & "' "
					Case "CONTAINS"
						strWhereClause = " Where TireLocationTable.TireLocationCode Like '%" & SqlText(strCriteria) & "%' "
					Case Else
						strWhereClause = " Where TireLocationTable.TireLocationCode  >= '" & SqlText(strCriteria) & "' "
				End Select
			Case sortManufacturerCode
				strSort = " TireManufacturerCodeTable.TireManufacturerCode, TireInventoryTable.TireCode "
				Select Case strTypeSearch
					Case "EXACT"
						strWhereClause = " Where TireManufacturerCodeTable.TireManufacturerCode  = '" & SqlText(strCriteria) & "' "
					Case "CONTAINS"
						strWhereClause = " Where TireManufacturerCodeTable.TireManufacturerCode Like '%" & SqlText(strCriteria) & "%' "
					Case Else
						strWhereClause = " Where TireManufacturerCodeTable.TireManufacturerCode  >= '" & SqlText(strCriteria) & "' "
				End Select
			Case sortTireID
				strSort = " TireInventoryTable.TireID "
				' The ID sorts compare numbers, so the criteria goes through SqlNumber instead of
				' quoting. This matches the NumericCriteria that TypeCriteria reports for these
				' sorts.
				strWhereClause = " Where TireInventoryTable.TireID = " & SqlNumber(strCriteria) & " "
			Case sortUnitID
				strSort = " UnitMasterTable.UnitID "
				strWhereClause = " Where UnitMasterTable.UnitID = " & SqlNumber(strCriteria) & " "
			Case Else
				strSort = " TireInventoryTable.TireCode, TireLocationTable.TireLocationCode "
				Select Case strTypeSearch
					Case "EXACT"
						strWhereClause = " Where TireInventoryTable.TireCode  = '" & SqlText(strCriteria) & "' "
					Case "CONTAINS"
						strWhereClause = " Where TireInventoryTable.TireCode Like '%" & SqlText(strCriteria) & "%' "
					Case Else
						strWhereClause = " Where TireInventoryTable.TireCode  >= '" & SqlText(strCriteria) & "' "
				End Select
		End Select
		' Only "ACTIVE" and the excess-wear filter change the query, and "NO FILTER" adds nothing.
		If Filter = "ACTIVE" Then
			strWhereClause = strWhereClause & " AND TireInventoryTable.Active = 1 "
		ElseIf Filter = filterExcessWear Then
			' The tiny constant keeps a denominator from being zero when start and end depth are
			' equal or anticipated miles is 0. Example: start depth 10, tread 6 and end depth 2
			' give 4/8 = 0.5 of the tread used. Actual 20000 of 50000 anticipated miles gives 0.4,
			' so 0.5 > 0.4 and the tire is listed.
			strWhereClause = strWhereClause & " AND TireInventoryTable.Active = 1 AND " & "(((TireInventoryTable.StartDepth - TireInventoryTable.TreadDepth) /" & "(TireInventoryTable.StartDepth - TireInventoryTable.EndDepth + .0000000000000000001)) > " & "(TireInventoryTable.ActualMiles / (TireInventoryTable.AnticipatedMiles + .0000000000000000001))) "
		End If
		' The statement is the base select, then the WHERE and filter, then the sort columns.
		cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhereClause & " Order By " & strSort & ";"
	End Sub
	
	''' <summary>
	''' Takes the first tire code strictly after the criteria. With codes A100, A200 and A300 and
	''' criteria A200, it returns A300.
	''' </summary>
	Protected Overrides Sub CreateLookForward()
		cmdSQLSelect.CommandText = "Select Top 1 TireInventoryTable.TireID, TireInventoryTable.TireCode From TireInventoryTable " & " Where TireInventoryTable.TireCode  > '" & SqlText(strCriteria) & "' " & " Order By TireInventoryTable.TireCode;"
	End Sub
	
	''' <summary>
	''' Uses &lt; with descending order, so TOP 1 is the nearest code below. With the same codes,
	''' criteria A200 returns A100.
	''' </summary>
	Protected Overrides Sub CreateLookBackward()
		cmdSQLSelect.CommandText = "Select Top 1 TireInventoryTable.TireID, TireInventoryTable.TireCode From TireInventoryTable " & " Where TireInventoryTable.TireCode  < '" & SqlText(strCriteria) & "' " & " Order By TireInventoryTable.TireCode DESC;"
	End Sub
	
	''' <summary>
	''' Uses &gt;=, so an exact match wins. Otherwise the next higher code is returned, so criteria
	''' A150 returns A200.
	''' </summary>
	Protected Overrides Sub CreateLookCode()
		cmdSQLSelect.CommandText = "Select Top 1 TireInventoryTable.TireID, TireInventoryTable.TireCode From TireInventoryTable" & " Where TireInventoryTable.TireCode  >= '" & SqlText(strCriteria) & "'" & " Order By TireInventoryTable.TireCode;"
	End Sub
	
	''' <summary>
	''' Criteria is inserted as it stands, with no SqlNumber.
	''' </summary>
	Protected Overrides Sub CreateLookID()
		cmdSQLSelect.CommandText = "Select Top 1 TireInventoryTable.TireID, TireInventoryTable.TireCode From TireInventoryTable " & " Where TireInventoryTable.TireID  = " & Criteria.ToString & " Order By TireInventoryTable.TireID;"
	End Sub
	
	''' <summary>
	''' A row counts as drafted, meaning new, when there is none, when it is detached from its
	''' table, or when its second column is null. In those cases defaults are loaded in place of row
	''' values.
	''' </summary>
	Protected Overrides Sub GetCurrentRow()
		Dim boolDrafted As Boolean = False
		
		If IsNothing(drCurrentRow) Then
			boolDrafted = True
		ElseIf drCurrentRow.RowState = DataRowState.Detached Then
			boolDrafted = True
		ElseIf IsDBNull(drCurrentRow.Item(1)) Then
			boolDrafted = True
		End If
		If Not boolDrafted Then
			'fields mapped to the tbasetable
			fldIntTireID = CInt(drCurrentRow.Item("TireID"))
			fldStrTireCode = CStr(drCurrentRow.Item("TireCode"))
			' The look queries return only TireID and TireCode, so during a lookup the other
			' columns are not read.
			If Not PerformingLookup Then
				fldB_Active = CBool(drCurrentRow("Active"))
				fldIntTireDefinitionID = CInt(drCurrentRow("TireDefinitionID"))
				fldStrTireDefinitionCode = CStr(drCurrentRow("TireDefinitionCode"))
				fldIntTireLocationID = CInt(drCurrentRow("TireLocationID"))
				fldStrTireLocationCode = CStr(drCurrentRow("TireLocationCode"))
				fldBMounted = CBool(drCurrentRow("Mounted"))
				fldIntTireManufacturerID = CInt(drCurrentRow("TireManufacturerID"))
				fldStrTireManufacturerCode = CStr(drCurrentRow("TireManufacturerCode"))
				fldIntUnitID = CInt(drCurrentRow("UnitID"))
				fldStrUnitCode = CStr(drCurrentRow("UnitCode"))
				fldStrUnitStatusCode = CStr(drCurrentRow("UnitStatusCode"))
				' A null date maps to DateTime.MinValue, the same value the fields start with.
				If Not IsDBNull(drCurrentRow("PurchaseDate")) Then
					fldDPurchaseDate = CDate(drCurrentRow("PurchaseDate"))
				Else
					fldDPurchaseDate = CDate(Nothing)
				End If
				fldSngPurchasePrice = CSng(drCurrentRow("PurchasePrice"))
				fldIntNumberOfFlats = CInt(drCurrentRow("NumberFlats"))
				fldSngFlatCost = CSng(drCurrentRow("FlatCost"))
				fldIntNumberOfRetreads = CInt(drCurrentRow("NumberRetreads"))
				fldSngRetreadCost = CSng(drCurrentRow("RetreadCost"))
				fldSngAnticipatedMiles = CSng(drCurrentRow("AnticipatedMiles"))
				fldSngActualMiles = CSng(drCurrentRow("ActualMiles"))
				' The depth columns are Double but the fields are Integer. CInt rounds half to
				' even, so 6.5 becomes 6 and 7.5 becomes 8.
				fldSngTreadDepth = CInt(drCurrentRow("TreadDepth"))
				fldSngStartDepth = CInt(drCurrentRow("StartDepth"))
				fldSngEndDepth = CInt(drCurrentRow("EndDepth"))
				If Not IsDBNull(drCurrentRow("DateScrapped")) Then
					fldDDateScrapped = CDate(drCurrentRow("DateScrapped"))
				Else
					fldDDateScrapped = CDate(Nothing)
				End If
				If Not IsDBNull(drCurrentRow("LastUpdate")) Then
					fldDLastUpdate = CDate(drCurrentRow("LastUpdate"))
				Else
					fldDLastUpdate = CDate(Nothing)
				End If
				If Not IsDBNull(drCurrentRow("WarrantyDate")) Then
					fldDWarrantyDate = CDate(drCurrentRow("WarrantyDate"))
				Else
					fldDWarrantyDate = CDate(Nothing)
				End If
				fldSngWarrantyMiles = CSng(drCurrentRow("WarrantyMiles"))
			End If
		Else
			fldIntTireID = 0
			fldStrTireCode = Space(0)
			fldB_Active = True
			' The foreign-key IDs of a new record start at 1, not 0. Purchase and last-update
			' dates start as today.
			fldIntTireDefinitionID = 1
			fldStrTireDefinitionCode = Space(0)
			fldIntTireLocationID = 1
			fldStrTireLocationCode = Space(0)
			fldBMounted = True
			fldIntTireManufacturerID = 1
			fldStrTireManufacturerCode = Space(0)
			fldIntUnitID = 1
			fldStrUnitCode = Space(0)
			fldStrUnitStatusCode = Space(0)
			fldDPurchaseDate = Today
			fldSngPurchasePrice = 0
			fldSngAnticipatedMiles = 0
			fldSngActualMiles = 0
			fldSngTreadDepth = 0
			fldSngStartDepth = 0
			fldSngEndDepth = 0
			fldDDateScrapped = CDate(Nothing)
			fldDLastUpdate = Today
			fldDWarrantyDate = CDate(Nothing)
			fldSngWarrantyMiles = 0
			fldIntNumberOfFlats = 0
			fldSngFlatCost = 0
			fldIntNumberOfRetreads = 0
			fldSngRetreadCost = 0
		End If
	End Sub
	
	Public Overrides ReadOnly Property FieldName() As String
		Get
			Return "TireCode"
		End Get
	End Property
	
	''' <summary>
	''' The filter, sort and search lists and their defaults are filled before InitializeDataTable
	''' runs.
	''' </summary>
	Public Overrides Sub InitializeClass()
		TableName = "TireInventoryTable"
		
		With colFilters
			.Add("ACTIVE")
			.Add(filterExcessWear)
			.Add("NO FILTER")
		End With
		Filter = "ACTIVE"
		With colSortOrders
			.Add(sortUnitCode)
			.Add(sortTireCode)
			.Add(sortDefinitionCode)
			.Add(sortLocationCode)
			.Add(sortManufacturerCode)
		End With
		SortOrder = sortUnitCode
		
		With colSearches
			.Add("EXACT")
			.Add("FIND FIRST")
			.Add("CONTAINS")
		End With
		TypeSearch = "EXACT"
		InitializeDataTable()
	End Sub
	
	''' <summary>
	''' The grid must already have at least one table style. The first one is reused and its columns
	''' are rebuilt, and the style created by New is replaced by it.
	''' </summary>
	Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
		Dim theTextCol As DataGridTextBoxColumn
		Dim theBoolCol As DataGridBoolColumn
		
		Dim tsTable As DataGridTableStyle = New DataGridTableStyle
		Dim strTable As String = FieldName
		
		tsTable = dg.TableStyles.Item(0)
		tsTable.GridColumnStyles.Clear()
		
		theTextCol = New DataGridTextBoxColumn
		With theTextCol
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "TireCode"
			.HeaderText = "Tire Code"
			.ReadOnly = True
			.Width = 100
		End With
		tsTable.GridColumnStyles.Add(theTextCol)
		
		theBoolCol = New DataGridBoolColumn
		With theBoolCol
			.MappingName = "Active"
			.HeaderText = "Active"
			.ReadOnly = True
			.Width = 80
		End With
		tsTable.GridColumnStyles.Add(theBoolCol)
		
		theTextCol = New DataGridTextBoxColumn
		With theTextCol
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "UnitCode"
			.HeaderText = "Unit Code"
			.ReadOnly = True
			.Width = 100
		End With
		tsTable.GridColumnStyles.Add(theTextCol)
		
		theTextCol = New DataGridTextBoxColumn
		With theTextCol
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "UnitStatusCode"
			.HeaderText = "Unit Status Code"
			.ReadOnly = True
			.Width = 100
		End With
		tsTable.GridColumnStyles.Add(theTextCol)
		
		theTextCol = New DataGridTextBoxColumn
		With theTextCol
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "TireLocationCode"
			.HeaderText = "Tire Location Code"
			.ReadOnly = True
			.Width = 200
		End With
		tsTable.GridColumnStyles.Add(theTextCol)
		
		theBoolCol = New DataGridBoolColumn
		With theBoolCol
			.Alignment = HorizontalAlignment.Center
			.MappingName = "Mounted"
			.HeaderText = "Mounted"
			.ReadOnly = True
			.Width = 55
		End With
		tsTable.GridColumnStyles.Add(theBoolCol)
		
		theTextCol = New DataGridTextBoxColumn
		With theTextCol
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "TireManufacturerCode"
			.HeaderText = "Tire Manufacturer Code"
			.ReadOnly = True
			.Width = 200
		End With
		tsTable.GridColumnStyles.Add(theTextCol)
		
		theTextCol = New DataGridTextBoxColumn
		With theTextCol
			' The format "p2" shows a fraction as a percent with two decimals, so 0.5 displays as
			' 50.00 with a percent sign, placed as the culture sets it.
			.Format = "p2"
			.FormatInfo = Nothing
			.MappingName = "PercentDepth"
			.Alignment = HorizontalAlignment.Right
			.HeaderText = "% Depth Used"
			.ReadOnly = True
			.Width = 100
		End With
		tsTable.GridColumnStyles.Add(theTextCol)
		theTextCol = New DataGridTextBoxColumn
		With theTextCol
			.Format = "p2"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "PercentMiles"
			.HeaderText = "% Miles Used"
			.ReadOnly = True
			.Width = 100
		End With
		tsTable.GridColumnStyles.Add(theTextCol)
		
		theTextCol = New DataGridTextBoxColumn
		With theTextCol
			.Format = "d"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "LastUpdate"
			.HeaderText = "Last Update"
			.ReadOnly = True
			.Width = 100
		End With
		tsTable.GridColumnStyles.Add(theTextCol)
		
		tsTable.MappingName = "TireInventoryTable"
		' The style was taken from the grid's own collection, so this check keeps it from being
		' added twice.
		If Not dg.TableStyles.Contains(tsTable) Then dg.TableStyles.Add(tsTable)
		
	End Sub
	
	''' <summary>
	''' The two ID sorts, which InitializeClass does not offer in its sort list, are the only
	''' numeric ones. Every other sort order reports string criteria.
	''' </summary>
	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get
			Select Case SortOrder
				Case sortTireID, sortUnitID
					TypeCriteria = eTypeCriteria.NumericCriteria
				Case Else
					TypeCriteria = eTypeCriteria.StringCriteria
			End Select
		End Get
	End Property
End Class
