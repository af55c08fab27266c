''' <summary>
''' Presents unit-component records as a searchable, sortable table shown in a read-only grid. Each
''' record ties a unit to a component and an assembly, with a serial number and warranty data.
''' InitializeClass registers the filter, sort and search choices, sets their starting values and
''' then calls InitializeDataTable. CreateSelectCommand reads the current sort order, search type,
''' criteria and filter, and appends a WHERE and ORDER BY to the joined query from
''' GetBasicSelectCommand. GetCurrentRow copies drCurrentRow into the public fld fields, or resets
''' them when there is no usable row. SetDataGrid lays out the grid columns for the joined result.
''' </summary>
Public Class clsUnitComponentTable
    Inherits clsTableStandard

    ''' <summary>
    ''' CreateSelectCommand compares these sort keys with strSortOrder, and TypeCriteria compares
    ''' them with SortOrder. InitializeClass offers only the first three in colSortOrders.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT CODE"
    Public Const sortComponentCode As String = "COMPONENT CODE"
    Public Const sortAssemblyCode As String = "ASSEMBLY CODE"
    Public Const sortUnitID As String = "UNIT ID"

    Public fldIntUnitComponentID As Int32
    Public fldIntUnitID As Int32
    ''' <summary>
    ''' The unit code, its Active flag, the assembly code and the component code come from the
    ''' joined master and code tables, not from UnitComponentTable itself.
    ''' </summary>
    Public fldStrUnitCode As String
    Public fldB_ActiveUnit As Boolean
    Public fldIntComponentID As Int32
    Public fldStrComponentCode As String
    Public fldIntAssemblyID As Int32
    Public fldStrAssemblyCode As String
    Public fldStrSerialNumber As String
    ''' <summary>
    ''' Nothing on a Date gives its default value, midnight of 1 January year 1. GetCurrentRow uses
    ''' that same value when the stored warranty date is DBNull.
    ''' </summary>
    Public fldDateWarrantyDate As Date
    Public fldIntWarrantyMiles As Int32
    Public fldIntWarrantyHours As Int32
    Public fldStrNotes As String

    Public Sub New()
        MyBase.New()

        'Initialize any field variables
        fldIntUnitComponentID = 0
        fldIntUnitID = 0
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

    ''' <summary>
    ''' Declares only UnitComponentTable's own columns. The joined code and Active columns are not
    ''' added here. The table is named and added to dsMaster1 under the same name that SetDataGrid
    ''' uses as the table style MappingName.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        Dim colNewColumns As DataColumnCollection
        colNewColumns = dtMaster.Columns

        colNewColumns.Add("UnitComponentID", Type.GetType("System.Int32"))
        colNewColumns.Add("UnitID", Type.GetType("System.Int32"))
        colNewColumns.Add("ComponentID", Type.GetType("System.Int32"))
        colNewColumns.Add("AssemblyID", Type.GetType("System.Int32"))
        colNewColumns.Add("SerialNumber", Type.GetType("System.String"))
        colNewColumns.Add("WarrantyDate", Type.GetType("System.DateTime"))
        colNewColumns.Add("WarrantyMiles", Type.GetType("System.Int32"))
        colNewColumns.Add("WarrantyHours", Type.GetType("System.Int32"))
        colNewColumns.Add("Notes", Type.GetType("System.String"))
        colNewColumns.Add("SystemID", Type.GetType("System.Int32"))

        dtMaster.TableName = "UnitComponentTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub
    ''' <summary>
    ''' TOP caps the row count at intMaxRecords, so 500 gives SELECT TOP 500. The inner joins drop
    ''' any component row that lacks a matching unit, assembly or component code. Each fragment
    ''' keeps a trailing space so tokens stay apart when joined. The text stops before any WHERE so
    ''' the caller can append its own clause.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String

        'Returns basic select string used in table creation
        '  and record location procedures.  Override

        GetBasicSelectCommand = _
            "SELECT TOP " & intMaxRecords.ToString & " " & _
            "UnitComponentTable.SystemID, " & _
            "UnitComponentTable.UnitComponentID, " & _
            "UnitComponentTable.UnitID,  " & _
            "UnitComponentTable.AssemblyID,  " & _
            "UnitComponentTable.ComponentID,  " & _
            "UnitComponentTable.SerialNumber,  " & _
            "UnitComponentTable.WarrantyDate,  " & _
            "UnitComponentTable.WarrantyHours,  " & _
            "UnitComponentTable.WarrantyMiles,  " & _
            "UnitComponentTable.Notes,  " & _
            "UnitMasterTable.UnitCode,  " & _
            "UnitMasterTable.Active,  " & _
            "AssemblyCodeTable.AssemblyCode,  " & _
            "ComponentCodeTable.ComponentCode  " & _
            "FROM UnitComponentTable " & _
            " INNER JOIN  " & _
            "UnitMasterTable ON  " & _
            "UnitComponentTable.UnitID = UnitMasterTable.UnitID " & _
            " INNER JOIN  " & _
            "AssemblyCodeTable ON  " & _
            "UnitComponentTable.AssemblyID = AssemblyCodeTable.AssemblyID " & _
            " INNER JOIN  " & _
            "ComponentCodeTable ON  " & _
            "UnitComponentTable.ComponentID = ComponentCodeTable.ComponentID "

    End Function


    Protected Overrides Sub CreateSelectCommand()
        'Sub to create select command

        Dim strWhereClause As String = Space(0)
        Dim strOrderByClause As String = Space(0)
        ' Doubling single quotes keeps the criteria inside its SQL literal, so A'12 becomes A''12.
        Dim strSafeCriteria As String = Replace(strCriteria, "'", "''")

        ' Every branch sets both a WHERE and an ORDER BY clause, so the ACTIVE filter below can
        ' always begin with AND.
        Select Case strSortOrder

            Case sortComponentCode

                strOrderByClause = "ComponentCodeTable.ComponentCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where ComponentCodeTable.ComponentCode  = '" & strSafeCriteria & "' "
                    Case "CONTAINS"
                        ' CONTAINS wraps the criteria in % wildcards, so the criteria X matches
                        ' any code that has X anywhere in it.
                        strWhereClause = " Where ComponentCodeTable.ComponentCode Like '%" & strSafeCriteria & "%' "
                    Case Else
                        ' FIND FIRST, and any unrecognized search type, uses >=. With the ORDER
                        ' BY, results then start at the first code at or after the criteria. For
                        ' example, B12 yields B12, B13, C01 and so on.
                        strWhereClause = " Where ComponentCodeTable.ComponentCode  >= '" & strSafeCriteria & "' "
                End Select

            Case sortAssemblyCode

                strOrderByClause = "AssemblyCodeTable.AssemblyCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where AssemblyCodeTable.AssemblyCode  = '" & strSafeCriteria & "' "
                    Case "CONTAINS"
                        strWhereClause = " Where AssemblyCodeTable.AssemblyCode Like '%" & strSafeCriteria & "%' "
                    Case Else
                        strWhereClause = " Where AssemblyCodeTable.AssemblyCode  >= '" & strSafeCriteria & "' "
                End Select

            Case sortUnitID

                ' UNIT ID ignores the search type and always matches one unit exactly. The
                ' criteria is written as a quoted literal.
                strWhereClause = " Where UnitComponentTable.UnitID  = '" & strSafeCriteria & "' "
                strOrderByClause = "UnitComponentTable.UnitID, ComponentCodeTable.ComponentCode"

            ' Any other sort order, including UNIT CODE or an empty one, searches and sorts on the
            ' unit code first.
            Case Else

                strOrderByClause = "UnitMasterTable.UnitCode, ComponentCodeTable.ComponentCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where UnitMasterTable.UnitCode  = '" & strSafeCriteria & "' "
                    Case "CONTAINS"
                        strWhereClause = " Where UnitMasterTable.UnitCode Like '%" & strSafeCriteria & "%' "
                    Case Else
                        strWhereClause = " Where UnitMasterTable.UnitCode  >= '" & strSafeCriteria & "' "
                End Select

        End Select

        ' Only the exact string ACTIVE adds this restriction. With NO FILTER or any other value,
        ' inactive units are returned too.
        If Filter = "ACTIVE" Then
            strWhereClause = strWhereClause + " AND UnitMasterTable.Active = 1 "
        End If

        ' For example, FIND FIRST on unit code with criteria T1 and the ACTIVE filter produces
        ' text ending in: Where UnitMasterTable.UnitCode >= 'T1' AND UnitMasterTable.Active = 1
        ' Order By UnitMasterTable.UnitCode, ComponentCodeTable.ComponentCode;
        cmdSQLSelect.CommandText = GetBasicSelectCommand() + _
                                   strWhereClause + _
                                   " Order By " + strOrderByClause + ";"

    End Sub

    ''' <summary>
    ''' The four lookup builders have empty bodies, so a call to any of them builds no command for
    ''' this table.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim blnEmpty As Boolean = False

        ' A missing row, a detached row, or a row whose second column is DBNull counts as empty.
        ' In that case the fields are reset instead of read.
        If IsNothing(drCurrentRow) Then
            blnEmpty = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnEmpty = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnEmpty = True
        End If

        If Not blnEmpty Then

            ' Only the three code columns and WarrantyDate are checked for DBNull. The IDs,
            ' Active, SerialNumber, miles, hours and Notes are assigned directly, so the row must
            ' hold values in them and must carry the joined columns from the select query.
            fldIntUnitComponentID = drCurrentRow("UnitComponentID")
            fldIntUnitID = drCurrentRow("UnitID")
            If Not IsDBNull(drCurrentRow("UnitCode")) Then
                fldStrUnitCode = drCurrentRow("UnitCode")
            Else
                fldStrUnitCode = Space(0)
            End If

            fldB_ActiveUnit = drCurrentRow("Active")
            fldIntComponentID = drCurrentRow("ComponentID")
            If Not IsDBNull(drCurrentRow("ComponentCode")) Then
                fldStrComponentCode = drCurrentRow("ComponentCode")
            Else
                fldStrComponentCode = Space(0)
            End If

            fldIntAssemblyID = drCurrentRow("AssemblyID")
            If Not IsDBNull(drCurrentRow("AssemblyCode")) Then
                fldStrAssemblyCode = drCurrentRow("AssemblyCode")
            Else
                fldStrAssemblyCode = Space(0)
            End If

            fldStrSerialNumber = drCurrentRow("SerialNumber")
            If Not IsDBNull(drCurrentRow("WarrantyDate")) Then
                fldDateWarrantyDate = drCurrentRow("WarrantyDate")
            Else
                fldDateWarrantyDate = Nothing
            End If

            fldIntWarrantyMiles = drCurrentRow("WarrantyMiles")
            fldIntWarrantyHours = drCurrentRow("WarrantyHours")
            fldStrNotes = drCurrentRow("Notes")

        Else
            'Temporary table had nothing in it
            '  Initialize local variables

            fldIntUnitComponentID = 0
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldB_ActiveUnit = True
            ' Unlike the constructor, the empty-row path sets ComponentID and AssemblyID to 1
            ' rather than 0.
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

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' Fills the inherited colFilters, colSortOrders and colSearches lists. It then picks ACTIVE,
    ''' UNIT CODE and FIND FIRST as the starting filter, sort and search, the values
    ''' CreateSelectCommand branches on. InitializeDataTable runs last, after TableName and these
    ''' defaults are set.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        Dim colFilters As ArrayList
        Dim colSortOrders As ArrayList
        Dim colSearches As ArrayList

        TableName = "UnitComponentTable"

        ' The lists are appended to without being cleared, so calling this method twice would list
        ' every choice twice.
        colFilters = Me.colFilters
        colFilters.Add("ACTIVE")
        colFilters.Add("NO FILTER")
        Filter = "ACTIVE"

        colSortOrders = Me.colSortOrders
        colSortOrders.Add(sortUnitCode)
        colSortOrders.Add(sortComponentCode)
        colSortOrders.Add(sortAssemblyCode)
        SortOrder = sortUnitCode

        colSearches = Me.colSearches
        colSearches.Add("EXACT")
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        TypeSearch = "FIND FIRST"

        InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim strMapName As String = FieldName
        Dim tsInvoice As New DataGridTableStyle

        ' The grid must already hold a table style at index 0, and the new columns replace that
        ' style's columns.
        tsInvoice = dg.TableStyles(0)
        ' Clearing first means repeated calls rebuild the same nine columns instead of stacking
        ' duplicates on the reused style.
        tsInvoice.GridColumnStyles.Clear()

        Dim txtUnitCode As New DataGridTextBoxColumn
        With txtUnitCode
            .Format = ""
            .FormatInfo = Nothing
            ' Each MappingName must equal a column name in the bound result. UnitCode, Active,
            ' ComponentCode and AssemblyCode exist only through the joins in
            ' GetBasicSelectCommand.
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 100
        End With
        tsInvoice.GridColumnStyles.Add(txtUnitCode)

        ' A bool column shows the unit's Active value as a check box instead of text.
        Dim txtActive As New DataGridBoolColumn()
        With txtActive
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsInvoice.GridColumnStyles.Add(txtActive)

        Dim txtComponentCode As New DataGridTextBoxColumn
        With txtComponentCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ComponentCode"
            .HeaderText = "Component Code"
            .ReadOnly = True
            .Width = 200
        End With
        tsInvoice.GridColumnStyles.Add(txtComponentCode)

        Dim txtAssemblyCode As New DataGridTextBoxColumn
        With txtAssemblyCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "AssemblyCode"
            .HeaderText = "Assembly Code"
            .ReadOnly = True
            .Width = 200
        End With
        tsInvoice.GridColumnStyles.Add(txtAssemblyCode)

        Dim txtSerialNumber As New DataGridTextBoxColumn
        With txtSerialNumber
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "SerialNumber"
            .HeaderText = "Serial Number"
            .ReadOnly = True
            .Width = 125
        End With
        tsInvoice.GridColumnStyles.Add(txtSerialNumber)

        Dim txtWarrantyDate As New DataGridTextBoxColumn
        With txtWarrantyDate
            .Alignment = HorizontalAlignment.Right
            ' The d format is the current culture's short date pattern. A blank NullText shows a
            ' DBNull warranty date as an empty cell.
            .Format = "d"
            .NullText = Space(0)
            .FormatInfo = Nothing
            .MappingName = "WarrantyDate"
            .HeaderText = "Warranty Date"
            .ReadOnly = True
            .Width = 85
        End With
        tsInvoice.GridColumnStyles.Add(txtWarrantyDate)

        Dim txtWarrantyMiles As New DataGridTextBoxColumn
        With txtWarrantyMiles
            .Alignment = HorizontalAlignment.Right
            ' The n0 format shows whole numbers with group separators and no decimals, so 12345
            ' appears as 12,345 under a comma-grouping culture.
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "WarrantyMiles"
            .HeaderText = "Warranty Miles"
            .ReadOnly = True
            .Width = 100
        End With
        tsInvoice.GridColumnStyles.Add(txtWarrantyMiles)

        Dim txtWarrantyHours As New DataGridTextBoxColumn
        With txtWarrantyHours
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "WarrantyHours"
            .HeaderText = "Warranty Hours"
            .ReadOnly = True
            .Width = 100
        End With
        tsInvoice.GridColumnStyles.Add(txtWarrantyHours)

        Dim txtNotes As New DataGridTextBoxColumn
        With txtNotes
            .FormatInfo = Nothing
            .MappingName = "Notes"
            .HeaderText = "Notes"
            .ReadOnly = True
            .Width = 1000
        End With
        tsInvoice.GridColumnStyles.Add(txtNotes)

        ' The style binds by table name, matching the name CreateTable gives dtMaster. Because the
        ' style was taken from the grid at index 0, the Contains check keeps it from being added a
        ' second time.
        tsInvoice.MappingName = "UnitComponentTable"
        If Not dg.TableStyles.Contains(tsInvoice) Then
            dg.TableStyles.Add(tsInvoice)
        End If

    End Sub

    ''' <summary>
    ''' Only the UNIT ID sort reports numeric criteria. Every other sort, unit code included,
    ''' reports string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Dim intTypeCriteria As Integer

            Select Case SortOrder
                Case sortUnitID
                    intTypeCriteria = eTypeCriteria.NumericCriteria
                Case Else
                    intTypeCriteria = eTypeCriteria.StringCriteria
            End Select

            Return intTypeCriteria

        End Get
    End Property

End Class
