' Lists units together with their parts, model code and warranty terms, searchable by unit, part
' or model code. The query starts from the unit table and outer-joins the parts view and model
' codes, so a unit with no parts or no model still yields a row whose joined columns are null.
' InitializeClass sets up three sort orders plus the filter and search choices before
' InitializeDataTable runs. CreateSelectCommand lets the sort order pick both the searched column
' and the ordering. GetCurrentRow null-checks every column when filling the fld fields, and
' SetDataGrid shows nulls as blanks or zeros.
Imports System.Data.SqlClient

Public Class clsUnitPartsTable
    Inherits clsTableStandard

    ''' <summary>
    ''' Each sort order name selects both the ORDER BY and the column searched in
    ''' CreateSelectCommand. InitializeClass offers all three, with UNIT CODE as the default.
    ''' </summary>
    Protected Const sortUnitCode As String = "UNIT CODE"
    Protected Const sortPartCode As String = "PART CODE"
    Protected Const sortModelCode As String = "MODEL CODE"
    Public fldStrUnitCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldStrPartCode As String = Space(0)
    Public fldStrModelCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldIntWarrantyDays As Integer = 0
    Public fldIntWarrantyMiles As Integer = 0
    Public fldIntWarrantyHours As Integer = 0
    Public fldStrCategoryCode As String = Space(0)


    ''' <summary>
    ''' Defines the in-memory columns and registers the table as UnitPartsTable, the name
    ''' SetDataGrid maps its style to.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("UnitCode", Type.GetType("System.String"))
            .Add("ModelCode", Type.GetType("System.String"))
            .Add("PartCode", Type.GetType("System.String"))
            .Add("CategoryCode", Type.GetType("System.String"))
            .Add("Description", Type.GetType("System.String"))
            .Add("WarrantyDays", Type.GetType("System.Int32"))
            .Add("WarrantyMiles", Type.GetType("System.Int32"))
            .Add("WarrantyHours", Type.GetType("System.Int32"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "UnitPartsTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Builds the base query without WHERE or ORDER BY. DISTINCT drops duplicate result rows, TOP
    ''' caps the count at intMaxRecords, and UnitPartsView.* adds every column of the parts view,
    ''' including the PartCode used for searching.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Dim strT As String

        ' The left outer joins keep every unit even when no part row or model matches; the missing
        ' columns come back as nulls.
        strT = "SELECT DISTINCT TOP " & intMaxRecords.ToString & " " & _
            "UnitMasterTable.SystemID, " & _
            "UnitMasterTable.UnitCode, " & _
            "ModelCodeTable.ModelCode, " & _
            "UnitMasterTable.Active, " & _
            "UnitPartsView.* " & _
            "From UnitMasterTable " & _
            "Left Outer Join UnitPartsView ON UnitMasterTable.UnitID = UnitPartsView.UnitID " & _
            "Left Outer Join ModelCodeTable ON ModelCodeTable.ModelID = UnitMasterTable.ModelID "
        GetBasicSelectCommand = strT

    End Function
    ''' <summary>
    ''' Builds the select in three steps: the sort order picks the ORDER BY and the column to
    ''' search, the search type picks the comparison, and the ACTIVE filter appends a condition on
    ''' the unit's Active flag.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String
        Dim strOrderBy As String
        Dim strSafeCriteria As String

        strWhere = Space(0)
        strOrderBy = Space(0)
        ' Single quotes are doubled so the criteria stays inside its SQL literal. For example, A'B
        ' becomes A''B.
        strSafeCriteria = Replace(strCriteria, "'", "''")

        Select Case strSortOrder
            ' When searching by part code, units without parts have a null PartCode. A null fails
            ' the =, Like and >= comparisons, so those units are left out of these results.
            Case sortPartCode
                strOrderBy = "UnitPartsView.PartCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitPartsView.PartCode  = '" & strSafeCriteria & "' "

                    Case "CONTAINS"
                        strWhere = " Where UnitPartsView.PartCode Like '%" & strSafeCriteria & "%' "

                    Case Else
                        strWhere = " Where UnitPartsView.PartCode  >= '" & strSafeCriteria & "' "

                End Select
            ' Model code search orders by model, then part, then unit, so all parts of one model
            ' appear together.
            Case sortModelCode
                strOrderBy = "ModelCodeTable.ModelCode, UnitPartsView.PartCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where ModelCodeTable.ModelCode  = '" & strSafeCriteria & "' "

                    Case "CONTAINS"
                        strWhere = " Where ModelCodeTable.ModelCode Like '%" & strSafeCriteria & "%' "

                    Case Else
                        strWhere = " Where ModelCodeTable.ModelCode  >= '" & strSafeCriteria & "' "

                End Select
            ' UNIT CODE and any unrecognised sort order land here.
            Case Else
                strOrderBy = "UnitMasterTable.UnitCode, UnitPartsView.PartCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitMasterTable.UnitCode  = '" & strSafeCriteria & "' "

                    Case "CONTAINS"
                        strWhere = " Where UnitMasterTable.UnitCode Like '%" & strSafeCriteria & "%' "

                    ' FIND FIRST and any other search type use >=, returning codes from the
                    ' criteria onward in sorted order.
                    Case Else
                        strWhere = " Where UnitMasterTable.UnitCode  >= '" & strSafeCriteria & "' "

                End Select
        End Select
        ' A WHERE clause is always present after the branches above, so the filter is joined with
        ' AND. NO FILTER adds nothing.
        If Filter = "ACTIVE" Then
            strWhere &= " AND UnitMasterTable.Active = 1 "
        End If

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

    End Sub

    ''' <summary>
    ''' The look-up steps declared by the base class are empty here.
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
    ''' Every column is null-checked because the outer joins can leave the part, model and warranty
    ''' columns null. Missing text becomes an empty string, missing numbers become 0, and a missing
    ''' Active flag becomes False. There is no blank-row check, so drCurrentRow must refer to a row
    ''' before this runs.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        If Not IsDBNull(drCurrentRow("UnitCode")) Then
            fldStrUnitCode = drCurrentRow("UnitCode")
        Else
            fldStrUnitCode = Space(0)
        End If
        If Not IsDBNull(drCurrentRow("Active")) Then
            fldB_Active = drCurrentRow("Active")
        Else
            fldB_Active = False
        End If

        If Not IsDBNull(drCurrentRow("ModelCode")) Then
            fldStrModelCode = drCurrentRow("ModelCode")
        Else
            fldStrModelCode = Space(0)
        End If


        If Not IsDBNull(drCurrentRow("PartCode")) Then
            fldStrPartCode = drCurrentRow("PartCode")
        Else
            fldStrPartCode = Space(0)
        End If

        If Not IsDBNull(drCurrentRow("Description")) Then
            fldStrDescription = drCurrentRow("Description")
        Else
            fldStrDescription = Space(0)
        End If

        If Not IsDBNull(drCurrentRow("WarrantyDays")) Then
            fldIntWarrantyDays = drCurrentRow("WarrantyDays")
        Else
            fldIntWarrantyDays = 0
        End If
        If Not IsDBNull(drCurrentRow("WarrantyMiles")) Then
            fldIntWarrantyMiles = drCurrentRow("WarrantyMiles")
        Else
            fldIntWarrantyMiles = 0
        End If
        If Not IsDBNull(drCurrentRow("WarrantyHours")) Then
            fldIntWarrantyHours = drCurrentRow("WarrantyHours")
        Else
            fldIntWarrantyHours = 0
        End If
        If Not IsDBNull(drCurrentRow("CategoryCode")) Then
            fldStrCategoryCode = drCurrentRow("CategoryCode")
        Else
            fldStrCategoryCode = Space(0)
        End If

    End Sub

    ''' <summary>
    ''' Returns UnitCode, the column searched under the default sort order.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            FieldName = "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' Fills the filter, sort and search lists and sets their defaults, with InitializeDataTable
    ''' running last. The list strings must match the literals and constants tested in
    ''' CreateSelectCommand.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        Dim colS As System.Collections.ArrayList
        Dim colF As System.Collections.ArrayList
        Dim colT As System.Collections.ArrayList

        TableName = "UnitPartsTable"

        'initialize filter collection
        colF = Me.colFilters
        colF.Add("ACTIVE")
        colF.Add("NO FILTER")
        colF = Nothing

        Filter = "ACTIVE"

        colT = Me.colSortOrders
        colT.Add(sortUnitCode)
        colT.Add(sortPartCode)
        colT.Add(sortModelCode)
        colT = Nothing

        SortOrder = sortUnitCode

        'initialize search collection
        colS = Me.colSearches
        colS.Add("EXACT")
        colS.Add("FIND FIRST")
        colS.Add("CONTAINS")
        colS = Nothing

        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Adds read-only columns to the grid's first table style, then maps that style to
    ''' UnitPartsTable. Each MappingName must match a column name returned by the query.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim gridTableStyle As New System.Windows.Forms.DataGridTableStyle
        Dim gridTextColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim gridBoolColumn As System.Windows.Forms.DataGridBoolColumn

        Dim strFieldName As String
        strFieldName = FieldName

        ' The grid must already hold a table style, because the new style created in the
        ' declaration is replaced here.
        gridTableStyle = dg.TableStyles.Item(0)
        'Create a new DataGridTextBoxColumn.
        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 75
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ModelCode"
            .HeaderText = "Model Code"
            .ReadOnly = True
            .Width = 120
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
            .NullText = Space(0)
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .ReadOnly = True
            .Width = 200
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .NullText = Space(0)
            .MappingName = "CategoryCode"
            .HeaderText = "Category Code"
            .ReadOnly = True
            .Width = 120
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            ' Null warranty values from units without parts show as 0, matching the 0 that
            ' GetCurrentRow assigns for them.
            .NullText = "0"
            .MappingName = "WarrantyDays"
            .HeaderText = "Warranty Days"
            .ReadOnly = True
            .Width = 100
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .NullText = "0"
            .MappingName = "WarrantyMiles"
            .HeaderText = "Warranty Miles"
            .ReadOnly = True
            .Width = 100
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .NullText = "0"
            .MappingName = "WarrantyHours"
            .HeaderText = "Warranty Hours"
            .ReadOnly = True
            .Width = 100
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        gridTextColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With gridTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .NullText = Space(0)
            .MappingName = "Description"
            .HeaderText = "Description"
            .ReadOnly = True
            .Width = 1000
        End With

        gridTableStyle.GridColumnStyles.Add(gridTextColumn)

        ' This matches the table name set in CreateTable, so the style applies to this data table.
        gridTableStyle.MappingName = "UnitPartsTable"
        dg.TableStyles.Add(gridTableStyle)

    End Sub

    ''' <summary>
    ''' String criteria fit the quoted literals built in CreateSelectCommand.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            TypeCriteria = eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
