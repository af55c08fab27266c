' Maps the TypeFluidCodeTable database table onto an ADO.NET DataTable and a set of public field
' variables, and builds the SQL commands the base class uses to read and write it. InitializeClass
' sets the table name, filter, sort and search choices and the category and unit picklists, then
' calls InitializeDataTable. The Create*Command methods build parameterised insert, update and
' delete statements. CreateSelectCommand and the Look* methods build their WHERE text from the
' shared Criteria, SortOrder, TypeSearch and Filter state. GetCurrentRow copies drCurrentRow into
' the fld* variables, and SaveCurrentRow copies them back before the row is saved.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports fwshared.DBHelper

Public Class clsTypeFluidCodeTable
	Inherits clsTableStandard
	
	''' <summary>
	''' Sort keys compared against strSortOrder and SortOrder. sortTypeFluidID only changes
	''' TypeCriteria; CreateSelectCommand treats it like any non-category sort and orders by code.
	''' </summary>
	Public Const sortTypeFluidCode As String = "TYPE FLUID CODE"
    Public Const sortTypeFluidID As String = "TYPE FLUID ID"
    Public Const sortFluidCategory As String = "FLUID CATEGORY CODE"
	
	''' <summary>
	''' Picklist values for the FluidCategory and UnitOfMeasure columns, filled in InitializeClass.
	''' </summary>
	Public colFluidCategory As New System.Collections.ArrayList
	Public colUnitOfMeasure As New System.Collections.ArrayList
	
	''' <summary>
	''' Editing buffers for one row. GetCurrentRow overwrites them, and on an empty row it resets
	''' the category and unit to FUEL and GALLONS rather than these blank starting values.
	''' </summary>
	Public fldIntTypeFluidID As Integer = 0
	Public fldStrTypeFluidCode As String = Space(0)
	Public fldB_Active As Boolean = True
	Public fldStrFluidCategoryCode As String = Space(0)
	Public fldStrUnitOfMeasureCode As String = Space(0)
	Public fldBFuelTaxReport As Boolean = True
	Public fldBFuelConsumptionReport As Boolean = True
	
	''' <summary>
	''' Column order matters: GetCurrentRow tests Item(1) for DBNull, and index 1 is TypeFluidCode
	''' in this order. The table name must also match the grid style MappingName set in SetDataGrid.
	''' </summary>
	Protected Overrides Sub CreateTable()
		With dtMaster.Columns
			.Add("TypeFluidID", System.Type.GetType("System.Int32"))
			.Add("TypeFluidCode", System.Type.GetType("System.String"))
			.Add("Active", System.Type.GetType("System.Boolean"))
			.Add("FluidCategory", System.Type.GetType("System.String"))
			.Add("UnitOfMeasure", System.Type.GetType("System.String"))
            .Add("FuelTaxReport", System.Type.GetType("System.Boolean"))
            .Add("FuelConsumptionReport", System.Type.GetType("System.Boolean"))
		End With 
		dtMaster.TableName = "TypeFluidCodeTable"
		dsMaster1.Tables.Add(dtMaster)
	End Sub
	
	
	Protected Overrides Function GetBasicSelectCommand() As String
		' The trailing space lets callers append a WHERE clause directly. With intMaxRecords = 100
		' this yields "SELECT TOP 100 * FROM TypeFluidCodeTable ".
		Return "SELECT TOP " & CStr(intMaxRecords) & " * FROM TypeFluidCodeTable "
	End Function
	
	
	''' <summary>
	''' The delete uses optimistic concurrency. Every column is compared with its
	''' DataRowVersion.Original value, so if another user changed any field after the row was
	''' loaded, the statement matches no row.
	''' </summary>
	Protected Overrides Sub CreateDeleteCommand()
		With cmdSQLDelete.Parameters
			.Add(New SqlParameter( _
				"@Original_TypeFluidID", SqlDbType.Int, 4, ParameterDirection.Input, _
				False, 0, 0, _
				"TypeFluidID", DataRowVersion.Original, Nothing))
			.Add(New SqlParameter( _
				"@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, _
				False, 0, 0, _
				"Active", DataRowVersion.Original, Nothing))
			' Sizes here (20 and 30 characters) match those in the insert and update commands, so
			' all three statements send values the same way.
			.Add(New SqlParameter( _
				"@Original_FluidCategory", SqlDbType.VarChar, 20, ParameterDirection.Input, _
                     False, 0, 0, "FluidCategory", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
              "@Original_FuelConsumptionReport", SqlDbType.Bit, 1, ParameterDirection.Input, _
                   False, 0, 0, "FuelConsumptionReport", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
              "@Original_FuelTaxReport", SqlDbType.Bit, 1, ParameterDirection.Input, _
                   False, 0, 0, "FuelTaxReport", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
				"@Original_TypeFluidCode", SqlDbType.VarChar, 30, ParameterDirection.Input, _
				False, 0, 0, _
				"TypeFluidCode", DataRowVersion.Original, Nothing))
			.Add(New SqlParameter( _
				"@Original_UnitOfMeasure", SqlDbType.VarChar, 20, ParameterDirection.Input, _
				False, 0, 0, _
				"UnitOfMeasure", DataRowVersion.Original, Nothing))
		End With
		
		cmdSQLDelete.CommandText = "DELETE FROM TypeFluidCodeTable WHERE (TypeFluidID = @Original_TypeFluidID) AND" & _
		 " (Active = @Original_Active) AND (FluidCategory = @Original_FluidCategory) AND (F" & _
                                   "uelConsumptionReport = @Original_FuelConsumptionReport) AND (F" & _
                                   "uelTaxReport = @Original_FuelTaxReport) AND (TypeFluidCode = @Original_TypeFluidCod" & _
                                   "e) AND (UnitOfMeasure = @Original_UnitOfMeasure)"

    End Sub
	
	
	Protected Overrides Sub CreateInsertCommand()
		With cmdSQLInsert.Parameters
			.Add(New SqlParameter("@TypeFluidCode", SqlDbType.VarChar, 30, "TypeFluidCode"))
			.Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
			.Add(New SqlParameter("@FluidCategory", SqlDbType.VarChar, 20, "FluidCategory"))
            .Add(New SqlParameter("@UnitOfMeasure", SqlDbType.VarChar, 20, "UnitOfMeasure"))
            .Add(New SqlParameter("@FuelTaxReport", SqlDbType.Bit, 1, "FuelTaxReport"))
            .Add(New SqlParameter("@FuelConsumptionReport", SqlDbType.Bit, 1, "FuelConsumptionReport"))
        End With
		
		cmdSQLInsert.CommandText = "INSERT INTO TypeFluidCodeTable(TypeFluidCode, Active, FluidCategory, UnitOfMeasu" & _
                                   "re, FuelTaxReport, FuelConsumptionReport) VALUES (@TypeFluidCode, @A" & _
                                   "ctive, @FluidCategory, @UnitOfMeasure, @FuelTaxReport, @FuelConsumptionReport); " & Me.GetBasicSelectCommand & " WHERE (TypeFluidID = @@IDENTITY)"
	End Sub
	
	
	''' <summary>
	''' Builds the browse query. A category sort filters and orders on FluidCategory, and every
	''' other sort uses TypeFluidCode. FIND FIRST uses &gt;=, returning rows from the criterion
	''' onward in order, while CONTAINS uses LIKE '%x%'. Quotes in Criteria are doubled, so O'IL
	''' becomes 'O''IL'.
	''' </summary>
	Protected Overrides Sub CreateSelectCommand()
		Dim strWhere As String = Space(0)
		Dim strOrder As String = Space(0)
		
		Select Case strSortOrder
			Case sortFluidCategory
				strOrder = "TypeFluidCodeTable.FluidCategory"
				If strTypeSearch = "FIND FIRST" Then
					strWhere = "Where TypeFluidCodeTable.FluidCategory " & " >= " & "'" & Replace(Criteria, "'", "''") & "' "
				Else
					strWhere = "Where TypeFluidCodeTable.FluidCategory" & " Like " & "'%" & Replace(Criteria, "'", "''") & "%' "
				End If
			Case Else
				strOrder = "TypeFluidCodeTable.TypeFluidCode"
				If strTypeSearch = "FIND FIRST" Then 
					strWhere = "Where TypeFluidCodeTable.TypeFluidCode " & " >= " & "'" & Replace(Criteria, "'", "''") & "' "
				Else
					strWhere = "Where TypeFluidCodeTable.TypeFluidCode" & " Like " & "'%" & Replace(Criteria, "'", "''") & "%' "
				End If
		End Select 
		
		' Every branch above sets a WHERE clause, so strWhere is never empty and appending with
		' AND is always valid. For example, code sort, FIND FIRST, Criteria DIE and 50 records
		' give: SELECT TOP 50 * ... Where TypeFluidCodeTable.TypeFluidCode >= 'DIE' AND
		' TypeFluidCodeTable.Active = 1 Order By TypeFluidCodeTable.TypeFluidCode;
		If Filter = "ACTIVE" Then 
			strWhere = strWhere & " AND TypeFluidCodeTable.Active = 1 "
		End If 
		
		cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrder & ";"
	End Sub
	
	
	Protected Overrides Sub CreateUpdateCommand()
		With cmdSQLUpdate.Parameters
			.Add(New SqlParameter("@TypeFluidCode", SqlDbType.VarChar, 30, "TypeFluidCode"))
			.Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
			.Add(New SqlParameter("@FluidCategory", SqlDbType.VarChar, 20, "FluidCategory"))
            .Add(New SqlParameter("@UnitOfMeasure", SqlDbType.VarChar, 20, "UnitOfMeasure"))
            .Add(New SqlParameter("@FuelTaxReport", SqlDbType.Bit, 1, "FuelTaxReport"))
            .Add(New SqlParameter("@FuelConsumptionReport", SqlDbType.Bit, 1, "FuelConsumptionReport"))
            .Add(New SqlParameter( _
              "@Original_TypeFluidID", SqlDbType.Int, 4, ParameterDirection.Input, _
              False, 0, 0, _
              "TypeFluidID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
              "@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, _
              False, 0, 0, _
              "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
              "@Original_FluidCategory", SqlDbType.VarChar, 20, ParameterDirection.Input, _
              False, 0, 0, _
              "FluidCategory", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
              "@Original_FuelConsumptionReport", SqlDbType.Bit, 1, ParameterDirection.Input, _
                   False, 0, 0, _
                   "FuelConsumptionReport", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
              "@Original_FuelTaxReport", SqlDbType.Bit, 1, ParameterDirection.Input, _
                   False, 0, 0, _
                   "FuelTaxReport", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
              "@Original_TypeFluidCode", SqlDbType.VarChar, 30, ParameterDirection.Input, _
              False, 0, 0, _
              "TypeFluidCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter( _
              "@Original_UnitOfMeasure", SqlDbType.VarChar, 20, ParameterDirection.Input, _
              False, 0, 0, _
              "UnitOfMeasure", DataRowVersion.Original, Nothing))
            ' This takes the current TypeFluidID so the SELECT appended after the UPDATE returns
            ' the refreshed row.
            .Add(New SqlParameter("@TypeFluidID", SqlDbType.Int, 4, "TypeFluidID"))
		End With
		
        cmdSQLUpdate.CommandText = "UPDATE TypeFluidCodeTable SET TypeFluidCode = @TypeFluidCode, Active = @Active, " & _
                                   "FluidCategory = @FluidCategory, UnitOfMeasure = @UnitOfMeasure, FuelTaxRep" & _
                                   "ort = @FuelTaxReport, FuelConsumptionReport = @FuelConsumptionReport W" & _
                                   "HERE (TypeFluidID = @Original_TypeFluidID) AND (FluidCategory = @Origina" & _
                                   "l_FluidCategory) AND (Active = @Original_Active) AND (FuelConsumptionReport = @" & _
                                   "Original_FuelConsumptionReport) AND (FuelTaxReport = @Original_FuelTaxReport" & _
                                   ") AND (TypeFluidCode = @Original_TypeFluidCode) AND (UnitOfMeasure = @Original" & _
                                   "_UnitOfMeasure); " & GetBasicSelectCommand() & " WHERE (TypeFluidID = @TypeFluidID)"


    End Sub
	
	
	''' <summary>
	''' Steps to the next active code strictly after Criteria. The ascending order makes TOP 1 the
	''' nearest following code.
	''' </summary>
	Protected Overrides Sub CreateLookForward()
		cmdSQLSelect.CommandText = "Select Top 1 TypeFluidCodeTable.TypeFluidID, TypeFluidCodeTable.TypeFluidCode" & _
		 " From TypeFluidCodeTable " & " Where TypeFluidCodeTable.TypeFluidCode " & " > " & "'" & Replace(Criteria, "'", "''") & "' " & " AND TypeFluidCodeTable.Active = 1 " & " Order By TypeFluidCodeTable.TypeFluidCode;"
	End Sub
	
	
	''' <summary>
	''' Mirror of CreateLookForward: strictly less than Criteria, with DESC ordering, so TOP 1 is
	''' the nearest preceding active code.
	''' </summary>
	Protected Overrides Sub CreateLookBackward()
		cmdSQLSelect.CommandText = "Select Top 1 TypeFluidCodeTable.TypeFluidID, TypeFluidCodeTable.TypeFluidCode" & _
		 " From TypeFluidCodeTable " & " Where TypeFluidCodeTable.TypeFluidCode " & " < " & "'" & Replace(Criteria, "'", "''") & "' " & " AND TypeFluidCodeTable.Active = 1 " & " Order By TypeFluidCodeTable.TypeFluidCode DESC;"
	End Sub
	
	
	''' <summary>
	''' Unlike the forward step this uses &gt;=, so an exact code match is returned itself;
	''' otherwise the next active code after it is returned.
	''' </summary>
	Protected Overrides Sub CreateLookCode()
		cmdSQLSelect.CommandText = "Select Top 1 TypeFluidCodeTable.TypeFluidID, TypeFluidCodeTable.TypeFluidCode" & _
		 " From TypeFluidCodeTable " & " Where TypeFluidCodeTable.TypeFluidCode " & " >= " & "'" & Replace(Criteria, "'", "''") & "' " & " AND TypeFluidCodeTable.Active = 1 " & " Order By TypeFluidCodeTable.TypeFluidCode;"
	End Sub
	
	
	Protected Overrides Sub CreateLookID()
        ' Val reads only the leading number, so "12abc" gives 12, and non-numeric text gives 0.
        ' The lookup by ID has no Active test, so inactive codes can still be found.
        cmdSQLSelect.CommandText = "Select Top 1 TypeFluidCodeTable.TypeFluidID, TypeFluidCodeTable.TypeFluidCode" & " From TypeFluidCodeTable " & " Where TypeFluidCodeTable.TypeFluidID " & " = " & CStr(Val(Criteria)) & " Order By TypeFluidCodeTable.TypeFluidID;"
	End Sub
	
	
	''' <summary>
	''' Copies the current DataRow into the field buffers. A missing row, a deleted row, or a null
	''' code (Item(1)) counts as no row, and the defaults are loaded instead.
	''' </summary>
	Protected Overrides Sub GetCurrentRow()
        Dim boolBof As Boolean = False
		
		With drCurrentRow
			If IsNothing(drCurrentRow) Then 
				boolBof = True
			ElseIf drCurrentRow.RowState = DataRowState.Deleted Then 
				boolBof = True
			ElseIf IsDBNull(drCurrentRow.Item(1)) Then 
				boolBof = True
			Else
				fldIntTypeFluidID = .Item("TypeFluidID")
				fldStrTypeFluidCode = .Item("TypeFluidCode")
				' The Look* queries select only TypeFluidID and TypeFluidCode. During a lookup,
				' reading the other columns would fail because those rows do not contain them.
				If Not PerformingLookup Then 
					fldB_Active = .Item("Active")
					fldStrFluidCategoryCode = .Item("FluidCategory")
					fldStrUnitOfMeasureCode = .Item("UnitOfMeasure")
					fldBFuelTaxReport = .Item("FuelTaxReport")
					fldBFuelConsumptionReport = .Item("FuelConsumptionReport")
				End If 
			End If 
		End With 
		
		' The defaults for a blank record are FUEL and GALLONS, the first entries of
		' colFluidCategory and colUnitOfMeasure, and both report flags are set on.
		If boolBof Then 
			fldIntTypeFluidID = 0
			fldStrTypeFluidCode = Space(0)
			fldB_Active = True
            fldStrFluidCategoryCode = "FUEL"
            fldStrUnitOfMeasureCode = "GALLONS"
			fldBFuelTaxReport = True
			fldBFuelConsumptionReport = True
		End If 
	End Sub
	
	
	''' <summary>
	''' TypeFluidID is never written here because the database assigns it on insert. drCurrentRow
	''' must exist and must not be deleted when this runs.
	''' </summary>
	Protected Overrides Sub SaveCurrentRow()
		With drCurrentRow
			.Item("TypeFluidCode") = fldStrTypeFluidCode
			.Item("Active") = fldB_Active
			.Item("FluidCategory") = fldStrFluidCategoryCode
			.Item("UnitOfMeasure") = fldStrUnitOfMeasureCode
			.Item("FuelTaxReport") = fldBFuelTaxReport
			.Item("FuelConsumptionReport") = fldBFuelConsumptionReport
		End With 
	End Sub
	
	
	''' <summary>
	''' Only the code is taken from a lookup selection; the other buffers keep their values.
	''' </summary>
	Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
		fldStrTypeFluidCode = Value
	End Sub
	
	
	''' <summary>
	''' Names the column that holds the code value shown for this table.
	''' </summary>
	Public Overrides ReadOnly Property FieldName() As String
		Get
            Return "TypeFluidCode"
		End Get
	End Property
	
	
	''' <summary>
	''' Filter, SortOrder and TypeSearch are each set to one of the values just added.
	''' InitializeDataTable runs last so these choices are in place first.
	''' </summary>
	Public Overrides Sub InitializeClass()
		TableName = "TypeFluidCodeTable"
		With colFilters
			.Add("ACTIVE")
			.Add("NO FILTER")
		End With 
		
		Filter = "ACTIVE"
		
		With colSortOrders
            .Add(sortTypeFluidCode)
            .Add(sortFluidCategory)
		End With 
		SortOrder = sortTypeFluidCode
		
		With colSearches
			.Add("FIND FIRST")
			.Add("CONTAINS")
		End With 
		TypeSearch = "FIND FIRST"
		
		With colFluidCategory
            .Add("FUEL")
            .Add("DIFFERENTIAL FLUID")
            .Add("HYDRAULIC FLUID")
            .Add("MOTOR OIL")
            .Add("NONE")
            .Add("OTHER FLUID")
            .Add("TRANSMISSION FLUID")
		End With 
		
		With colUnitOfMeasure
            .Add("GALLONS")
            .Add("LITERS")
            .Add("QUARTS")
		End With 
		
		InitializeDataTable()
	End Sub

    ''' <summary>
    ''' Reuses the grid's first table style when one exists, and otherwise starts a new one. It then
    ''' appends one column style per DataTable column, all read-only.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim myTableStyle As DataGridTableStyle = New DataGridTableStyle()
        Dim strFieldName As String = FieldName

        Dim txtColumn As DataGridTextBoxColumn
        Dim boolColumn As DataGridBoolColumn

        'Setup Grid TableStyle
        If dg.TableStyles.Count > 0 Then myTableStyle = dg.TableStyles(0)

        'Setup each Field mapping, header text and width
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TypeFluidCode"
            .HeaderText = "Type Fluid Code"
            ' Disabling the inner TextBox together with ReadOnly keeps cells display-only, so
            ' edits go through the field buffers instead of the grid.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        myTableStyle.GridColumnStyles.Add(txtColumn)

        boolColumn = New DataGridBoolColumn
        With boolColumn
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        myTableStyle.GridColumnStyles.Add(boolColumn)

        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "FluidCategory"
            .HeaderText = "Fluid Category"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        myTableStyle.GridColumnStyles.Add(txtColumn)

        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitOfMeasure"
            .HeaderText = "Unit of Measure"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        myTableStyle.GridColumnStyles.Add(txtColumn)

        boolColumn = New DataGridBoolColumn
        With boolColumn
            .MappingName = "FuelTaxReport"
            .HeaderText = "Fuel Tax Rpt"
            .ReadOnly = True
            .Width = 80
        End With
        myTableStyle.GridColumnStyles.Add(boolColumn)

        boolColumn = New DataGridBoolColumn
        With boolColumn
            .MappingName = "FuelConsumptionReport"
            .HeaderText = "Fuel Consumption Rpt"
            .ReadOnly = True
            .Width = 180
        End With
        myTableStyle.GridColumnStyles.Add(boolColumn)

        'Name table style
        myTableStyle.MappingName = "TypeFluidCodeTable"

        With dg
            'Set grid table style
            If Not .TableStyles.Contains(myTableStyle) Then .TableStyles.Add(myTableStyle)
        End With
    End Sub
	
	
	''' <summary>
	''' Only the ID sort asks for numeric criteria, matching CreateLookID's use of Val. Every other
	''' sort order is treated as string input.
	''' </summary>
	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get
			Select Case SortOrder
				Case sortTypeFluidID
					TypeCriteria = eTypeCriteria.NumericCriteria
				Case Else
					TypeCriteria = eTypeCriteria.StringCriteria
			End Select 
		End Get
	End Property
End Class
