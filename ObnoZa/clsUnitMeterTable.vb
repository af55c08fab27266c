' Loads unit meter records for browsing: a SQL query joins each meter row to its unit's code and
' active flag, filters by the user's criteria and shows the result in a read-only grid.
' InitializeClass fills the filter, sort and search choice lists and sets their defaults before
' InitializeDataTable runs. CreateSelectCommand later turns the chosen search type and filter into
' the WHERE clause. GetCurrentRow copies the selected row into the public fld fields, or fills
' them with new-record defaults when there is no usable row.
Imports System.Data.SqlClient

Public Class clsUnitMeterTable
    Inherits clsTableStandard


    ''' <summary>
    ''' This is the only sort order offered here. InitializeClass adds it and makes it the default,
    ''' and CreateSelectCommand always orders by unit code whatever sort order is set.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT CODE"
    ''' <summary>
    ''' The public fld fields hold the current row's values and are refreshed by GetCurrentRow. A
    ''' Date field set to Nothing holds the Date type's default value, not a null.
    ''' </summary>
    Public fldIntUnitMeterID As Integer = 0
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldStrMeterType As String = Space(0)
    Public fldIntMeterNumber As Int32 = 0
    Public fldDStartDate As Date = Nothing
    Public fldDStopDate As Date = Nothing
    Public fldStrDescription As String = Space(0)
    Public fldSngReading As Single = 0



    ''' <summary>
    ''' Defines the in-memory columns and registers the table in the data set as UnitMeterTable, the
    ''' same name SetDataGrid maps its table style to.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            '   column name                 column type
            .Add("UnitMeterID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("MeterNumber", Type.GetType("System.String"))
            .Add("MeterType", Type.GetType("System.String"))
            .Add("StartDate", Type.GetType("System.DateTime"))
            .Add("StopDate", Type.GetType("System.DateTime"))
            .Add("Description", Type.GetType("System.String"))
            .Add("Reading", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "UnitMeterTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Builds the shared SELECT without WHERE or ORDER BY. TOP caps the row count at intMaxRecords.
    ''' The inner join keeps only meters whose UnitID matches a unit and adds that unit's UnitCode
    ''' and Active columns for searching, filtering and the grid.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " " & _
         "UnitMeterTable.SystemID, " & _
         "UnitMeterTable.UnitMeterID, " & _
         "UnitMeterTable.UnitID, " & _
         "UnitMeterTable.MeterNumber, " & _
         "UnitMeterTable.MeterType, " & _
         "UnitMeterTable.StartDate, " & _
         "UnitMeterTable.StopDate, " & _
         "UnitMeterTable.Description, " & _
         "UnitMeterTable.Reading, " & _
         "UnitMasterTable.UnitCode, " & _
         "UnitMasterTable.Active " & _
         "FROM UnitMeterTable " & _
         "INNER JOIN UnitMasterTable ON UnitMeterTable.UnitID = UnitMasterTable.UnitID "
    End Function
    ''' <summary>
    ''' Composes the full select from the basic query, a WHERE on unit code chosen by the search
    ''' type, an optional active filter, and a fixed order by unit code, meter type and meter
    ''' number.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String
        Dim strOrderBy As String
        Dim strSafeCriteria As String
        strWhere = Space(0)
        strOrderBy = Space(0)
        strOrderBy = "UnitMasterTable.UnitCode, UnitMeterTable.MeterType, UnitMeterTable.MeterNumber"
        ' Doubling single quotes keeps the criteria inside its quoted SQL literal. For example,
        ' A'B becomes A''B, which still matches the stored text A'B.
        strSafeCriteria = Replace(strCriteria, "'", "''")
        Select Case strTypeSearch
            Case "EXACT"
                strWhere = " Where UnitMasterTable.UnitCode  = '" & strSafeCriteria & "' "
            Case "CONTAINS"
                strWhere = " Where UnitMasterTable.UnitCode Like '%" & strSafeCriteria & "%' "
            ' FIND FIRST and any other search type fall here. The >= comparison returns codes from
            ' the criteria onward, so with ordering by code the first row is either the exact
            ' match or the next code after it.
            Case Else
                strWhere = " Where UnitMasterTable.UnitCode  >= '" & strSafeCriteria & "' "
        End Select
        ' A WHERE clause always exists by this point, so the filter can simply be joined with AND.
        ' NO FILTER matches no branch and adds nothing.
        If Filter = "ACTIVE" Then
            strWhere &= " AND UnitMasterTable.Active = 1 "
        End If

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"
    End Sub

    ''' <summary>
    ''' The look-up steps declared by the base class do nothing for this table.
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
    ''' Copies the current data row into the fld fields. When there is no row, the row is detached,
    ''' or its second column is null, the fields get new-record defaults instead.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnBlankRow As Boolean

        blnBlankRow = False
        If IsNothing(drCurrentRow) Then
            blnBlankRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnBlankRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            ' After all CRUD OPerations there will be a null
            blnBlankRow = True
        End If


        If Not blnBlankRow Then

            ' UnitMeterID, UnitID, Active, MeterType, MeterNumber, Description and Reading are
            ' read without null checks, so these columns must hold values. Only UnitCode and the
            ' two dates are checked for null.
            fldIntUnitMeterID = drCurrentRow("UnitMeterID")
            fldIntUnitID = drCurrentRow("UnitID")
            If Not IsDBNull(drCurrentRow("UnitCode")) Then
                fldStrUnitCode = drCurrentRow("UnitCode")
            Else
                fldStrUnitCode = Space(0)
            End If
            fldB_Active = drCurrentRow("Active")
            fldStrMeterType = drCurrentRow("MeterType")
            fldIntMeterNumber = drCurrentRow("MeterNumber")
            If Not IsDBNull(drCurrentRow("StartDate")) Then
                fldDStartDate = drCurrentRow("StartDate")
            Else
                fldDStartDate = Nothing
            End If
            If Not IsDBNull(drCurrentRow("StopDate")) Then
                fldDStopDate = drCurrentRow("StopDate")
            Else
                fldDStopDate = Nothing
            End If
            fldStrDescription = drCurrentRow("Description")
            fldSngReading = drCurrentRow("Reading")

        Else
            ' New-record defaults: UnitID 1, type ODOMETER, both dates set to today, zero meter
            ' number and zero reading.
            fldIntUnitMeterID = 0
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldB_Active = True
            fldStrMeterType = "ODOMETER"
            fldDStartDate = Today
            fldDStopDate = Today
            fldIntMeterNumber = 0
            fldStrDescription = Space(0)
            fldSngReading = 0

        End If

    End Sub

    ''' <summary>
    ''' Returns UnitCode, the same column that CreateSelectCommand searches on.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            FieldName = "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' Order matters here: the choice lists and the defaults (ACTIVE filter, UNIT CODE sort, FIND
    ''' FIRST search) are set first, and InitializeDataTable runs last.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        Dim colS As System.Collections.ArrayList
        Dim colF As System.Collections.ArrayList
        Dim colT As System.Collections.ArrayList

        TableName = "UnitMeterTable"

        'initialize filter collection
        colF = Me.colFilters
        ' These strings must match the literals tested in CreateSelectCommand. Only ACTIVE adds a
        ' condition to the query.
        colF.Add("ACTIVE")
        colF.Add("NO FILTER")
        colF = Nothing

        Filter = "ACTIVE"

        colT = Me.colSortOrders
        colT.Add(sortUnitCode)
        colT = Nothing

        SortOrder = sortUnitCode

        'initialize search collection
        colS = Me.colSearches
        ' EXACT and CONTAINS have their own branches in CreateSelectCommand, while FIND FIRST
        ' takes the Case Else branch.
        colS.Add("EXACT")
        colS.Add("FIND FIRST")
        colS.Add("CONTAINS")
        colS = Nothing

        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Adds read-only columns to the grid's first existing table style and maps that style to
    ''' UnitMeterTable. Each MappingName must match a column name returned by the query, including
    ''' UnitCode and Active from the joined unit table.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim gridTableStyle As New System.Windows.Forms.DataGridTableStyle
        Dim gridTextColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim gridBoolColumn As System.Windows.Forms.DataGridBoolColumn

        Dim strFieldName As String
        strFieldName = FieldName

        ' The new style created in the declaration is replaced by the grid's first style, so the
        ' grid must already hold at least one table style.
        gridTableStyle = dg.TableStyles.Item(0)
        'Create a new DataGridTextBoxColumn.
        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 100
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)


        gridBoolColumn = New System.Windows.Forms.DataGridBoolColumn
        With gridBoolColumn
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With

        gridTableStyle.GridColumnStyles.Add(gridBoolColumn)


        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "MeterType"
            .HeaderText = "Meter Type"
            .ReadOnly = True
            .Width = 200
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)


        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "MeterNumber"
            .HeaderText = "Meter Number"
            .ReadOnly = True
            .Width = 200
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            ' An empty NullText shows a null date as a blank cell rather than the grid's default
            ' null text.
            .NullText = Space(0)
            .MappingName = "StartDate"
            .HeaderText = "Start Date"
            .ReadOnly = True
            .Width = 100
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .NullText = Space(0)
            .FormatInfo = Nothing
            .MappingName = "StopDate"
            .HeaderText = "Stop Date"
            .ReadOnly = True
            .Width = 100
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Reading"
            .HeaderText = "Reading"
            .ReadOnly = True
            .Width = 100
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Description"
            .HeaderText = "Description"
            .ReadOnly = True
            .Width = 1000
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        ' This mapping name ties the style to the data table named in CreateTable.
        gridTableStyle.MappingName = "UnitMeterTable"
        dg.TableStyles.Add(gridTableStyle)

    End Sub

    ''' <summary>
    ''' Criteria are treated as strings, which fits the quoted literals built in
    ''' CreateSelectCommand.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            TypeCriteria = eTypeCriteria.StringCriteria
        End Get
    End Property

End Class
