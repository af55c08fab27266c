' Keeps fluid type codes in a local DataTable and writes parameterised SQL into cmdSQLSelect to
' list, step through and look up rows of TypeFluidCodeTable. CreateSelectCommand picks a search on
' category or on code, and adds an active-only condition while Filter is "ACTIVE", the default set
' in InitializeClass. The stepping and code lookups move alphabetically through active codes and
' bind their value through the single @Criteria parameter. GetCurrentRow copies the row into the
' public fld fields, and the category and unit lists built in InitializeClass supply the values
' its defaults use.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports FWRptShared
Public Class clsTypeFluidCodeTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Only the code and category keys are added to colSortOrders; TypeCriteria checks the ID key
    ''' for a numeric criteria.
    ''' </summary>
    Public Const sortTypeFluidCode As String = "TYPE FLUID CODE"
    Public Const sortTypeFluidID As String = "TYPE FLUID ID"
    Public Const sortFluidCategory As String = "FLUID CATEGORY CODE"

    ''' <summary>
    ''' These value lists are filled in InitializeClass; "FUEL" and "GALLONS", the first entries,
    ''' are also the defaults in GetCurrentRow.
    ''' </summary>
    Public colFluidCategory As New ArrayList
    Public colUnitOfMeasure As New ArrayList

    Public fldIntTypeFluidID As Integer = 0
    Public fldStrTypeFluidCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldStrFluidCategoryCode As String = Space(0)
    Public fldStrUnitOfMeasureCode As String = Space(0)
    Public fldBFuelTaxReport As Boolean = True
    Public fldBFuelConsumptionReport As Boolean = True

    ''' <summary>
    ''' The table name TypeFluidCodeTable registered here is the MappingName that SetDataGrid
    ''' assigns to the grid's table style.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        'Add columns to table
        With dtMaster.Columns
            .Add("TypeFluidID", Type.GetType("System.Int32"))
            .Add("TypeFluidCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("FluidCategory", Type.GetType("System.String"))
            .Add("UnitOfMeasure", Type.GetType("System.String"))
            .Add("FuelTaxReport", Type.GetType("System.Boolean"))
            .Add("FuelConsumptionReport", Type.GetType("System.Boolean"))
        End With

        dtMaster.TableName = "TypeFluidCodeTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' SELECT * returns columns in database order, and GetCurrentRow's null check reads the column
    ''' at position 1 rather than by name.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString() & " * FROM TypeFluidCodeTable "
    End Function

    Private Sub SetCriteriaParameter()
        With cmdSQLSelect.Parameters
            If .Contains("@Criteria") Then .RemoveAt("@Criteria")
            .AddWithValue("@Criteria", If(strCriteria, Space(0)))
        End With
    End Sub

    ''' <summary>
    ''' Any search type other than "FIND FIRST" becomes a wildcard match. Example: sort "FLUID
    ''' CATEGORY CODE", search "CONTAINS", criteria "OIL" and filter "ACTIVE" give FluidCategory
    ''' Like '%OIL%' AND Active = 1, ordered by FluidCategory.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strOrder As String = Space(0)
        Select Case strSortOrder
            Case sortFluidCategory
                strOrder = "TypeFluidCodeTable.FluidCategory"
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where TypeFluidCodeTable.FluidCategory " & " >= @Criteria "
                Else
                    strWhere = "Where TypeFluidCodeTable.FluidCategory" & " Like '%' + @Criteria + '%' "
                End If
            Case Else
                strOrder = "TypeFluidCodeTable.TypeFluidCode"
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where TypeFluidCodeTable.TypeFluidCode " & " >= @Criteria "
                Else
                    strWhere = "Where TypeFluidCodeTable.TypeFluidCode" & " Like '%' + @Criteria + '%' "
                End If
        End Select

        ' The condition is appended with AND, which relies on the WHERE clause always built above.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND TypeFluidCodeTable.Active = 1 "
        End If

        'Do the SQL statement
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrder & ";"
    End Sub
    ''' <summary>
    ''' Stepping moves alphabetically by code and skips inactive rows. Example: with active codes
    ''' DIESEL, GAS and OIL and criteria "GAS", the result is OIL.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 TypeFluidCodeTable.TypeFluidID, TypeFluidCodeTable.TypeFluidCode" & _
           " From TypeFluidCodeTable " & _
           " Where TypeFluidCodeTable.TypeFluidCode " & " > @Criteria " & _
           " AND TypeFluidCodeTable.Active = 1 " & _
           " Order By TypeFluidCodeTable.TypeFluidCode;"
    End Sub

    ''' <summary>
    ''' With the same codes and criteria "GAS", the descending order makes TOP 1 return DIESEL.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 TypeFluidCodeTable.TypeFluidID, TypeFluidCodeTable.TypeFluidCode" & _
           " From TypeFluidCodeTable " & _
           " Where TypeFluidCodeTable.TypeFluidCode " & " < @Criteria " & _
           " AND TypeFluidCodeTable.Active = 1 " & _
           " Order By TypeFluidCodeTable.TypeFluidCode DESC;"
    End Sub
    ''' <summary>
    ''' The &gt;= test lets an exact code match, so "GAS" returns GAS and "GA" also returns GAS.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 TypeFluidCodeTable.TypeFluidID, TypeFluidCodeTable.TypeFluidCode" & _
            " From TypeFluidCodeTable " & _
            " Where TypeFluidCodeTable.TypeFluidCode " & " >= @Criteria " & _
            " AND TypeFluidCodeTable.Active = 1 " & _
            " Order By TypeFluidCodeTable.TypeFluidCode;"
    End Sub

    Protected Overrides Sub CreateLookID()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 TypeFluidCodeTable.TypeFluidID, TypeFluidCodeTable.TypeFluidCode" & _
           " From TypeFluidCodeTable " & _
           " Where TypeFluidCodeTable.TypeFluidID" & " = @Criteria" & _
           " Order By TypeFluidCodeTable.TypeFluidID" & ";"
    End Sub
    ''' <summary>
    ''' The null check uses position 1, which is TypeFluidCode in the CreateTable schema. The ID and
    ''' code are copied even during a lookup because the lookup queries return both. The remaining
    ''' columns are read without null checks.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnSetDefaults As Boolean = False
        If (IsNothing(drCurrentRow)) Then
            blnSetDefaults = True
        Else
            If drCurrentRow.RowState = DataRowState.Detached Then
                blnSetDefaults = True
            ElseIf IsDBNull(drCurrentRow.Item(1)) Then
                blnSetDefaults = True
            End If
        End If

        If blnSetDefaults = False Then
            fldIntTypeFluidID = drCurrentRow.Item("TypeFluidID")
            fldStrTypeFluidCode = drCurrentRow.Item("TypeFluidCode")
            If PerformingLookup = False Then
                fldB_Active = drCurrentRow.Item("Active")
                fldStrFluidCategoryCode = drCurrentRow.Item("FluidCategory")
                fldStrUnitOfMeasureCode = drCurrentRow.Item("UnitOfMeasure")
                fldBFuelTaxReport = drCurrentRow.Item("FuelTaxReport")
                fldBFuelConsumptionReport = drCurrentRow.Item("FuelConsumptionReport")
            End If
        Else

            ' A new record starts active, as a FUEL type measured in GALLONS, and included in both
            ' fuel reports.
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
    ''' SetDataGrid reads this name into strFieldName.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "TypeFluidCode"
        End Get

    End Property

    ''' <summary>
    ''' Filter defaults to "ACTIVE", so the first listing shows only active types until "NO FILTER"
    ''' is chosen.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "TypeFluidCodeTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        'Add the sort orders to a collection
        With colSortOrders
            .Add(sortTypeFluidCode)
            .Add(sortFluidCategory)

        End With
        SortOrder = sortTypeFluidCode

        'Add the search options to a collection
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
    ''' As in the other table classes, the style at index 0 of dg replaces the new ts1, so the grid
    ''' must already have one. The flag columns use DataGridBoolColumn so they show as check boxes.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim intColumn As Integer
        Dim TextCol7 As DataGridBoolColumn

        Dim strFieldName As String = FieldName
        Dim ts1 As New DataGridTableStyle
        ts1 = dg.TableStyles(intColumn)

        With ts1
            Dim TextCol1 As New DataGridTextBoxColumn()
            With TextCol1
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "TypeFluidCode"
                .HeaderText = "Type Fluid Code"
                .ReadOnly = True
                .Width = 150
            End With
            .GridColumnStyles.Add(TextCol1)
            TextCol7 = New DataGridBoolColumn
            With TextCol7
                .MappingName = "Active"
                .HeaderText = "Active"
                .ReadOnly = True
                .Width = 80
            End With
            .GridColumnStyles.Add(TextCol7)
            TextCol1 = New DataGridTextBoxColumn()
            With TextCol1
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "FluidCategory"
                .HeaderText = "Fluid Category"
                .ReadOnly = True
                .Width = 150
            End With
            .GridColumnStyles.Add(TextCol1)
            TextCol1 = New DataGridTextBoxColumn()
            With TextCol1
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "UnitOfMeasure"
                .HeaderText = "Unit of Measure"
                .ReadOnly = True
                .Width = 150
            End With
            .GridColumnStyles.Add(TextCol1)
            TextCol7 = New DataGridBoolColumn
            With TextCol7
                .MappingName = "FuelTaxReport"
                .HeaderText = "Fuel Tax Rpt"
                .ReadOnly = True
                .Width = 80
            End With
            .GridColumnStyles.Add(TextCol7)
            TextCol7 = New DataGridBoolColumn
            With TextCol7
                .MappingName = "FuelConsumptionReport"
                .HeaderText = "Fuel Consumption Rpt"
                .ReadOnly = True
                .Width = 180
            End With
            .GridColumnStyles.Add(TextCol7)
            .MappingName = "TypeFluidCodeTable"
            ' Contains guards against adding the same table style to the grid twice.
            If Not dg.TableStyles.Contains(ts1) Then dg.TableStyles.Add(ts1)
        End With
    End Sub
    ''' <summary>
    ''' Only the ID sort key asks for a numeric criteria, and every other sort order uses a string
    ''' criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortTypeFluidID : Return eTypeCriteria.NumericCriteria
                Case Else : Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
