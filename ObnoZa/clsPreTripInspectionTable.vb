''' <summary>
''' Loads pre-trip inspection records, each tying a unit and an employee to a date and a pass or
''' fail result, into a local DataTable and builds the SQL the base class runs to search them.
''' CreateSelectCommand turns the chosen sort order, search type and criteria into a where clause on
''' unit code or employee code, then appends the pass/fail filter. GetCurrentRow copies the
''' resulting current row into the public fld fields. The select joins the unit and employee master
''' tables to return the codes used for searching and display. InitializeClass registers the
''' filters, sort orders and search types with their defaults, and SetDataGrid lays out grid columns
''' for the same table name.
''' </summary>
Public Class clsPreTripInspectionTable
    Inherits clsTableStandard

    'DECLARE THE COLUMNS
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortEmployeeID As String = "EMPLOYEE ID"
    ''' <summary>
    ''' These are the filter names; the all-records filter adds nothing to the where clause.
    ''' </summary>
    Public Const filterAllRecords As String = "ALL RECORDS"
    Public Const filterFailedInspections As String = "FAILED INSPECTIONS"
    Public Const filterPassedInspections As String = "PASSED INSPECTIONS"

    ''' <summary>
    ''' GetCurrentRow fills these current-row values; when no row is loaded they fall back to ID 0,
    ''' unit and employee 1, empty text and today's date.
    ''' </summary>
    Public fldIntInspectionID As Int32 = 0
    Public fldIntUnitID As Int32 = 0
    Public fldStrUnitCode As String = Strings.Space(0)
    Public fldIntEmployeeID As Int32 = 0
    Public fldStrEmployeeCode As String = Strings.Space(0)
    Public fldBPassedInspection As Boolean = False
    Public fldStrComments As String = Strings.Space(0)
    ''' <summary>
    ''' Nothing for a DateTime is its minimum value, which this field holds until a row is read.
    ''' </summary>
    Public fld_DInspectionDateTime As DateTime = Nothing


    Public Sub New()
        MyBase.New()

    End Sub

    ' Ties Table Object with SQL Table.
    Protected Overrides Sub CreateTable()
        ' UnitCode and EmployeeCode are declared beside the key columns because the select returns
        ' them from the joined master tables.
        With dtMaster.Columns
            .Add("InspectionID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("UnitCode", Type.GetType("System.String"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("EmployeeCode", Type.GetType("System.String"))
            .Add("InspectionDateTime", Type.GetType("System.DateTime"))
            .Add("PassedInspection", Type.GetType("System.Boolean"))
            .Add("Comments", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "PreTripInspectionTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub
    ' Used to restart the Select Command.
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The inner joins keep only inspections whose unit and employee exist in their master
        ' tables; no where clause or order is included, so callers append them.
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & _
                               " PreTripInspectionTable.InspectionID, PreTripInspectionTable.SystemID, PreTripInspectionTable.UnitID, PreTripInspectionTable.EmployeeID, PreTripInspectionTable.InspectionDateTime, " & _
                               "PreTripInspectionTable.PassedInspection, PreTripInspectionTable.Comments, UnitMasterTable.UnitCode, EmployeeMasterTable.EmployeeCode " & _
                               "FROM PreTripInspectionTable INNER JOIN UnitMasterTable ON PreTripInspectionTable.UnitID = UnitMasterTable.UnitID INNER JOIN " & _
                              "EmployeeMasterTable ON PreTripInspectionTable.EmployeeID = EmployeeMasterTable.EmployeeID "

    End Function
    ' Sets the Select Parameters.
    Protected Overrides Sub CreateSelectCommand()
        Dim StrWhere As String = Strings.Space(0)
        Dim strOrder As String = Strings.Space(0)
        ' Doubling single quotes keeps a criteria such as AB'C inside the quoted literal used by
        ' the FIND FIRST and CONTAINS branches.
        Dim strSafeCriteria As String = Replace(strCriteria, "'", "''")

        ' The where clause is built only when the criteria is non-empty; for unit sort and
        ' criteria "T1", FIND FIRST gives UnitCode >= 'T1', CONTAINS gives Like '%T1%', and EXACT
        ' compares against the @Criteria parameter.
        Select Case strSortOrder
            Case sortUnitID
                If strCriteria <> Strings.Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        StrWhere = "Where UnitMasterTable.UnitCode  >= '" & strSafeCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        StrWhere = "Where UnitMasterTable.UnitCode = @Criteria "
                    Else
                        StrWhere = "Where UnitMasterTable.UnitCode Like '%" & strSafeCriteria & "%' "
                    End If
                End If
                ' Ordering by code and then inspection time lists each unit's inspections in date
                ' order.
                strOrder = "UnitMasterTable.UnitCode, PreTripInspectionTable.InspectionDateTime"
            Case sortEmployeeID
                If strCriteria <> Strings.Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        StrWhere = "Where EmployeeMasterTable.EmployeeCode  >= '" & strSafeCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        StrWhere = "Where EmployeeMasterTable.EmployeeCode = @Criteria "
                    Else
                        StrWhere = "Where EmployeeMasterTable.EmployeeCode Like '%" & strSafeCriteria & "%' "
                    End If
                End If
                strOrder = "EmployeeMasterTable.EmployeeCode, PreTripInspectionTable.InspectionDateTime"
        End Select

        ' The filter condition joins with AND after a search condition, or opens the where clause
        ' itself when there is none; an empty criteria with FAILED INSPECTIONS gives Where
        ' PreTripInspectionTable.PassedInspection = 0.
        Dim strJoin As String = " AND "
        If StrWhere = Strings.Space(0) Then
            strJoin = "Where "
        End If
        Select Case Filter
            Case filterFailedInspections
                StrWhere = StrWhere & strJoin & "PreTripInspectionTable.PassedInspection = 0 "
            Case filterPassedInspections
                StrWhere = StrWhere & strJoin & "PreTripInspectionTable.PassedInspection = 1 "
        End Select
        ' Parameters are cleared first so repeated calls never add a second @Criteria; it is added
        ' even when the text does not use it, and a Nothing criteria becomes an empty string.
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", If(strCriteria, Space(0)))
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & StrWhere & " Order By " & strOrder & ";"
    End Sub
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub
    ' Assigns the datarows columns to class variables.
    Protected Overrides Sub GetCurrentRow()
        ' A missing or deleted row, or a null second column, resets all fields to their defaults.
        Dim blnError As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnError = True
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnError = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnError = True
        End If

        If blnError = False Then
            fldIntInspectionID = drCurrentRow("InspectionID")
            ' During a lookup only the inspection ID is refreshed, and the other fields keep their
            ' previous values.
            If Not PerformingLookup Then
                fldIntUnitID = drCurrentRow("UnitID")
                fldStrUnitCode = drCurrentRow("UnitCode")
                fldIntEmployeeID = drCurrentRow("EmployeeID")
                fldStrEmployeeCode = drCurrentRow("EmployeeCode")
                ' This compares the value's text, so only a value reading "False" counts as failed
                ' and any other value counts as passed.
                If CStr(drCurrentRow("PassedInspection")) = "False" Then
                    fldBPassedInspection = False
                Else
                    fldBPassedInspection = True
                End If
                ' ToString turns a null comment into an empty string instead of failing the
                ' assignment.
                fldStrComments = drCurrentRow("Comments").ToString
                fld_DInspectionDateTime = drCurrentRow("InspectionDateTime")
            End If
        Else
            fldIntInspectionID = 0
            ' The defaults point a blank record at unit and employee ID 1 and today's date.
            fldIntUnitID = 1
            fldStrUnitCode = Strings.Space(0)
            fldIntEmployeeID = 1
            fldStrEmployeeCode = Strings.Space(0)
            fldBPassedInspection = False
            fldStrComments = Strings.Space(0)
            fld_DInspectionDateTime = Today
        End If
    End Sub
    ' FieldName Property.
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' No field name is returned; SetDataGrid reads it but does not use it.
            Return Nothing

        End Get

    End Property
    ' Initialize clsClass Variables for each type of table.
    ' Filter, SortOrder, TypeSearch
    Public Overrides Sub InitializeClass()
        TableName = "PreTripInspectionTable"

        With colFilters
            .Add(filterAllRecords)
            .Add(filterFailedInspections)
            .Add(filterPassedInspections)
        End With
        ' The defaults are all records, sorted by unit code, with FIND FIRST searching.
        Filter = filterAllRecords

        With colSortOrders
            .Add(sortUnitID)
            .Add(sortEmployeeID)
        End With
        SortOrder = sortUnitID

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
            .Add("EXACT")
        End With
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub
    ' Set the DataGrid Table Style and Columns.
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim strFieldName As String
        ' This style is discarded in favour of the grid's first table style, which must already
        ' exist and receives the columns below.
        Dim tsMaster As New DataGridTableStyle

        ' Field name and format
        strFieldName = Me.FieldName

        ' Get the Grid Table Style
        tsMaster = dg.TableStyles(0)

        Dim TextColumn As New DataGridTextBoxColumn
        ' grid column.

        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 208
        End With
        tsMaster.GridColumnStyles.Add(TextColumn)

        ' grid column.
        TextColumn = New DataGridTextBoxColumn
        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee Code"
            .ReadOnly = True
            .Width = 208
        End With
        tsMaster.GridColumnStyles.Add(TextColumn)

        ' grid column.
        Dim BooleanColumn As New DataGridBoolColumn
        ' PassedInspection shows as a read-only check box.
        With BooleanColumn
            .Alignment = HorizontalAlignment.Center
            .MappingName = "PassedInspection"
            .HeaderText = "Tire"
            .ReadOnly = True
            .Width = 80
        End With
        tsMaster.GridColumnStyles.Add(BooleanColumn)

        ' grid column.
        TextColumn = New DataGridTextBoxColumn
        With TextColumn
            .Format = ""
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            ' With an empty format the inspection date and time show in the default DateTime text
            ' form.
            .MappingName = "InspectionDateTime"
            .HeaderText = "Time "
            .ReadOnly = True
            .Width = 95
        End With
        tsMaster.GridColumnStyles.Add(TextColumn)

        ' grid column.
        TextColumn = New DataGridTextBoxColumn
        With TextColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comments"
            .HeaderText = "Comments"
            .ReadOnly = True
            .Width = 5000
        End With
        tsMaster.GridColumnStyles.Add(TextColumn)
        ' Matches dtMaster.TableName so the style binds to this table.
        tsMaster.MappingName = "PreTripInspectionTable"
        dg.TableStyles.Add(tsMaster)
    End Sub
    ' Returns Type of Criteria Used By Table.
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' String criteria are used because searches compare unit or employee codes.
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
