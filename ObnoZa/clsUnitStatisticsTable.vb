' Loads and lists per-unit statistics rows (costs, fluid quantities, miles, hours, down minutes,
' revenue), joined to the unit master so that each row also carries its unit code and active flag.
' InitializeClass registers the filters, sort and search types, then builds the DataTable.
' CreateSelectCommand and CreateLookID then fill the shared cmdSQLSelect with SQL and parameters,
' using the criteria, search type and filter held by the base class. GetCurrentRow copies the
' current DataRow into the public fld fields, or resets them to new-record defaults. SetDataGrid
' maps the listed columns onto a WinForms DataGrid.
Option Strict Off
Option Explicit On
Public Class clsUnitStatisticsTable
        Inherits clsTableStandard

    Public Const sortUnitCode As String = "UNIT CODE"

	''' <summary>
	''' The public fields hold the current row's values for callers, and GetCurrentRow overwrites
	''' all of them on each call. The cost, quantity and meter fields are Single while their columns
	''' are Double, so values are narrowed to Single when copied in.
	''' </summary>
	Public fldIntUnitStatisticsID As Integer
    Public fldIntUnitID As Integer
	Public fldStrUnitCode As String
    Public fldB_Active As Boolean
    Public fldDStatDate As Date
    Public fldSngPartCost As Single
    Public fldSngLaborCost As Single
    Public fldSngOtherCost As Single
    Public fldSngAccountingCost As Single
    Public fldSngOilCost As Single
    Public fldSngOilQty As Single
    Public fldSngFuelCost As Single
    Public fldSngFuelQty As Single
    Public fldSngTransmissionCost As Single
    Public fldSngTransmissionQty As Single
    Public fldSngDifferentialCost As Single
    Public fldSngDifferentialQty As Single
    Public fldSngHydraulicCost As Single
    Public fldSngHydraulicQty As Single
    Public fldSngOtherFluidCost As Single
    Public fldSngOtherFluidQty As Single
    Public fldSngMiles As Single
    Public fldSngHours As Single
    Public fldSngOther As Single
    Public fldSngDownMinutes As Single
    Public fldSngRevenue As Single

    Sub New()
        MyBase.New()

        'Initialize all public variables
        fldIntUnitStatisticsID = 0
        fldIntUnitID = 0
        ' Space(0) is a zero-length string, so the unit code starts as an empty string rather than
        ' Nothing.
        fldStrUnitCode = Space(0)
        fldB_Active = True
        ' Nothing gives the Date type's default value here, whereas a new record set up through
        ' GetCurrentRow gets the first of the current month.
        fldDStatDate = Nothing
        fldSngPartCost = 0
        fldSngLaborCost = 0
        fldSngOtherCost = 0
        fldSngAccountingCost = 0
        fldSngOilCost = 0
        fldSngOilQty = 0
        fldSngFuelCost = 0
        fldSngFuelQty = 0
        fldSngTransmissionCost = 0
        fldSngTransmissionQty = 0
        fldSngDifferentialCost = 0
        fldSngDifferentialQty = 0
        fldSngHydraulicCost = 0
        fldSngHydraulicQty = 0
        fldSngOtherFluidCost = 0
        fldSngOtherFluidQty = 0
        fldSngMiles = 0
        fldSngHours = 0
        fldSngOther = 0
        fldSngDownMinutes = 0
        fldSngRevenue = 0
    End Sub

    Protected Overrides Sub CreateTable()
        'Add columns to table
        With dtMaster.Columns
            ' GetCurrentRow reads these columns by name, so each name must match the SELECT column
            ' that fills it.
            .Add("UnitStatisticsID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("StatDate", Type.GetType("System.DateTime"))
            .Add("PartCost", Type.GetType("System.Double"))
            .Add("LaborCost", Type.GetType("System.Double"))
            .Add("OtherCost", Type.GetType("System.Double"))
            .Add("AccountingCost", Type.GetType("System.Double"))
            .Add("OilCost", Type.GetType("System.Double"))
            .Add("OilQty", Type.GetType("System.Double"))
            .Add("OtherFluidCost", Type.GetType("System.Double"))
            .Add("OtherFluidQty", Type.GetType("System.Double"))
            .Add("FuelCost", Type.GetType("System.Double"))
            .Add("FuelQty", Type.GetType("System.Double"))
            .Add("TransmissionCost", Type.GetType("System.Double"))
            .Add("TransmissionQty", Type.GetType("System.Double"))
            .Add("DifferentialCost", Type.GetType("System.Double"))
            .Add("DifferentialQty", Type.GetType("System.Double"))
            .Add("HydraulicCost", Type.GetType("System.Double"))
            .Add("HydraulicQty", Type.GetType("System.Double"))
            .Add("Miles", Type.GetType("System.Double"))
            .Add("Hours", Type.GetType("System.Double"))
            .Add("Other", Type.GetType("System.Double"))
            .Add("DownMinutes", Type.GetType("System.Double"))
            .Add("Revenue", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        'Add table to the data set.
        dtMaster.TableName = "UnitStatisticsTable"
        ' The DataTable is registered in dsMaster1 under the same name that SetDataGrid uses as
        ' the table style's MappingName, which is how the grid ties its column styles to this
        ' table.
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP limits the result to intMaxRecords rows. The INNER JOIN adds UnitCode and Active
        ' from UnitMasterTable, so statistics rows whose UnitID has no unit master row are left
        ' out. SystemID is selected first, which makes UnitStatisticsID the second column of this
        ' result. Callers append their own WHERE and ORDER BY, which is why the string ends with a
        ' space.
        Return "SELECT TOP " & intMaxRecords.ToString & " UnitStatisticsTable.SystemID, " & _
               "UnitStatisticsTable.UnitStatisticsID, " & _
               "UnitStatisticsTable.UnitID, " & _
               "UnitStatisticsTable.StatDate, " & _
               "UnitStatisticsTable.PartCost, " & _
               "UnitStatisticsTable.LaborCost, " & _
               "UnitStatisticsTable.OtherCost, " & _
               "UnitStatisticsTable.AccountingCost, " & _
               "UnitStatisticsTable.OilCost, " & _
               "UnitStatisticsTable.OilQty, " & _
               "UnitStatisticsTable.FuelCost, " & _
               "UnitStatisticsTable.FuelQty, " & _
               "UnitStatisticsTable.TransmissionCost, " & _
               "UnitStatisticsTable.TransmissionQty, " & _
               "UnitStatisticsTable.DifferentialCost, " & _
               "UnitStatisticsTable.DifferentialQty, " & _
               "UnitStatisticsTable.HydraulicCost, " & _
               "UnitStatisticsTable.HydraulicQty, " & _
               "UnitStatisticsTable.OtherFluidCost, " & _
               "UnitStatisticsTable.OtherFluidQty, " & _
               "UnitStatisticsTable.Miles, " & _
               "UnitStatisticsTable.Hours, " & _
               "UnitStatisticsTable.Other, " & _
               "UnitStatisticsTable.DownMinutes, " & _
               "UnitStatisticsTable.Revenue, " & _
               "UnitMasterTable.UnitCode, " & _
               "UnitMasterTable.Active " & _
               "FROM UnitStatisticsTable " & _
               "INNER JOIN UnitMasterTable ON UnitStatisticsTable.UnitID = UnitMasterTable.UnitID "
    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String

        'Add WHERE to command if necessary
        strWhere = Space(0)
        ' The case labels must match the strings InitializeClass adds to colSearches: EXACT
        ' compares for equality, CONTAINS matches anywhere in the code, and FIND FIRST falls to
        ' Case Else. For example, criteria TR finds only TR under EXACT, finds TR-12 and XTR under
        ' CONTAINS, and finds every code from TR upward under FIND FIRST.
        Select Case strTypeSearch
            Case "EXACT"
                strWhere = " Where UnitMasterTable.UnitCode  = @Criteria "

            Case "CONTAINS"
                strWhere = " Where UnitMasterTable.UnitCode Like '%' + @Criteria + '%' "

            Case Else
                strWhere = " Where UnitMasterTable.UnitCode  >= @Criteria "

        End Select

        'Add Active if necessary
        If Filter = "ACTIVE" Then
            ' Only the ACTIVE filter adds this condition, while NO FILTER lists units of any
            ' status. The clause is ANDed onto the search clause, which every branch above starts
            ' with Where.
            strWhere = strWhere & " AND UnitMasterTable.Active = 1 "
        End If

        'Add ORDER BY
        cmdSQLSelect.Parameters.Clear()
        ' Concatenating an empty string makes the parameter a String even when strCriteria is
        ' Nothing.
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
        ' Rows come grouped by unit code with each unit's newest StatDate first, so the first row
        ' for a unit is its latest statistics.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By UnitMasterTable.UnitCode, UnitStatisticsTable.StatDate DESC;"
    End Sub

    ''' <summary>
    ''' This table builds no forward, backward or code lookup command; CreateLookID is its only
    ''' single-row lookup.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

    End Sub

    Protected Overrides Sub CreateLookBackward()

    End Sub

    Protected Overrides Sub CreateLookCode()

    End Sub

    Protected Overrides Sub CreateLookID()
        ' fldIntUnitID and fldDStatDate must be set first, because this finds the statistics row
        ' for that unit on exactly that StatDate. The unit ID goes into the SQL text as an integer
        ' literal, while the date goes through @StatDate so that it is never formatted as text.
        ' Because the comparison is equality, the time part must match as well; the new-record
        ' default, the first of the month, has a midnight time.
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@StatDate", fldDStatDate)
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
            " Where (UnitStatisticsTable.UnitID  = " & fldIntUnitID.ToString & ")  AND (UnitStatisticsTable.StatDate = " & _
            "@StatDate" & ") " & _
            " Order By UnitStatisticsTable.UnitID, UnitStatisticsTable.StatDate ;"

    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim blnNewRecord As Boolean

        'Set variables to CurrentRow
        blnNewRecord = False

        ' A row counts as new when there is none, when it was added but not yet accepted (RowState
        ' Added), or when its second column by position is DBNull. In each of these cases the
        ' fields take defaults instead of row values.
        If IsNothing(drCurrentRow) Then
            blnNewRecord = True
        ElseIf drCurrentRow.RowState = DataRowState.Added Then
            blnNewRecord = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNewRecord = True
        End If

        'Set the public fields to either default or values from the row
        If Not blnNewRecord Then
            ' Item returns Object, and Option Strict Off lets these assignments convert it to
            ' Integer, String, Boolean, Date or Single at run time. UnitCode and Active come from
            ' the UnitMasterTable join in the SELECT.
            fldIntUnitStatisticsID = drCurrentRow.Item("UnitStatisticsID")
            fldIntUnitID = drCurrentRow.Item("UnitID")
            fldStrUnitCode = drCurrentRow.Item("UnitCode")
            fldB_Active = drCurrentRow.Item("Active")
            fldDStatDate = drCurrentRow.Item("StatDate")
            fldSngPartCost = drCurrentRow.Item("PartCost")
            fldSngLaborCost = drCurrentRow.Item("LaborCost")
            fldSngOtherCost = drCurrentRow.Item("OtherCost")
            fldSngAccountingCost = drCurrentRow.Item("AccountingCost")
            fldSngOilCost = drCurrentRow.Item("OilCost")
            fldSngOilQty = drCurrentRow.Item("OilQty")
            fldSngOtherFluidCost = drCurrentRow.Item("OtherFluidCost")
            fldSngOtherFluidQty = drCurrentRow.Item("OtherFluidQty")
            fldSngFuelCost = drCurrentRow.Item("FuelCost")
            fldSngFuelQty = drCurrentRow.Item("FuelQty")
            fldSngTransmissionCost = drCurrentRow.Item("TransmissionCost")
            fldSngTransmissionQty = drCurrentRow.Item("TransmissionQty")
            fldSngDifferentialCost = drCurrentRow.Item("DifferentialCost")
            fldSngDifferentialQty = drCurrentRow.Item("DifferentialQty")
            fldSngHydraulicCost = drCurrentRow.Item("HydraulicCost")
            fldSngHydraulicQty = drCurrentRow.Item("HydraulicQty")
            fldSngMiles = drCurrentRow.Item("Miles")
            fldSngHours = drCurrentRow.Item("Hours")
            fldSngOther = drCurrentRow.Item("Other")
            fldSngDownMinutes = drCurrentRow.Item("DownMinutes")
            fldSngRevenue = drCurrentRow.Item("Revenue")
        Else
            ' These defaults match the constructor's values, except for StatDate.
            fldIntUnitStatisticsID = 0
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldB_Active = True
            ' The default date is the first of the current month, built from the year and month
            ' numbers, so the current culture does not affect it.
            fldDStatDate = New Date(Today.Year, Today.Month, 1)
            fldSngPartCost = 0
            fldSngLaborCost = 0
            fldSngOtherCost = 0
            fldSngAccountingCost = 0
            fldSngOilCost = 0
            fldSngOilQty = 0
            fldSngOtherFluidCost = 0
            fldSngOtherFluidQty = 0

            fldSngFuelCost = 0
            fldSngFuelQty = 0
            fldSngTransmissionCost = 0
            fldSngTransmissionQty = 0
            fldSngDifferentialCost = 0
            fldSngDifferentialQty = 0
            fldSngHydraulicCost = 0
            fldSngHydraulicQty = 0
            fldSngMiles = 0
            fldSngHours = 0
            fldSngOther = 0
            fldSngDownMinutes = 0
            fldSngRevenue = 0
        End If
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' UnitCode is the column that every search in CreateSelectCommand compares against.
            Return "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' Registers the filter, sort and search strings that the select code tests for, and picks
    ''' ACTIVE, UNIT CODE and EXACT as the defaults. InitializeDataTable runs last, after the table
    ''' name and these settings are in place.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        'Set table name
        TableName = "UnitStatisticsTable"

        'Add filters
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        'Add sort orders
        With colSortOrders
            .Add(sortUnitCode)
        End With
        SortOrder = sortUnitCode

        'Add searches
        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "EXACT"

        'Create the DataTable
        InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim ts As New DataGridTableStyle
        Dim strField As String
        strField = FieldName
        ' The grid's first existing table style replaces the newly created one, so the grid must
        ' already hold at least one table style.
        ts = dg.TableStyles.Item(0)

        'TextBox
        'start
        Dim tc0 As New DataGridTextBoxColumn
        With tc0
            .Format = ""
            .FormatInfo = Nothing
            ' Each MappingName must equal a column name in the bound table, or the column style is
            ' not tied to any data.
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tc0)
        'end

        'Bool
        'start
        Dim tc1 As New DataGridBoolColumn
        With tc1
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(tc1)
        'end

        'DateTime
        'start
        Dim tc8 As New DataGridTextBoxColumn
        With tc8
            ' Format d shows StatDate as a short date in the current culture.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "StatDate"
            .HeaderText = "Date"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tc8)
        'end

        'TextBox
        'start
        Dim tc2 As New DataGridTextBoxColumn
        With tc2
            .Format = ""
            .FormatInfo = Nothing
            ' Setting NullText to an empty string shows DBNull costs as blank cells instead of the
            ' grid's default null text.
            .NullText = Space(0)
            .MappingName = "PartCost"
            .HeaderText = "Parts"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tc2)
        'end

        'TextBox
        'start
        Dim tc3 As New DataGridTextBoxColumn
        With tc3
            .Format = ""
            .NullText = Space(0)
            .FormatInfo = Nothing
            .MappingName = "LaborCost"
            .HeaderText = "Labor"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tc3)
        'end

        'TextBox
        'start
        Dim tc7 As New DataGridTextBoxColumn
        With tc7
            ' Format c shows OtherCost as currency in the current culture, under the header Tax.
            .Format = "c"
            .FormatInfo = Nothing
            .MappingName = "OtherCost"
            .HeaderText = "Tax"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tc7)
        'end

        'The MappingName must be to the database TableName
        ts.MappingName = "UnitStatisticsTable"

        'Finally add the tablestyle to the datagrid
        dg.TableStyles.Add(ts)
    End Sub

    ''' <summary>
    ''' Always reports string criteria, since every search compares UnitCode text.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get
    End Property

End Class
