Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Xml
Imports FWRptShared.clsLabels
Imports FWRptShared.reportglobals

''' <summary>
''' Employee lookup. The pick-list query reads EmployeeMasterTable alone, with no joins, and does
''' not test Filter, so the listed rows depend only on the search type and criteria.
''' </summary>
Public Class clsEmployeeTable
    Inherits clsTableStandard

    'Sort Order Possibilities.  There are also field name sorts that mimic
    'the field info below.
    Protected Const filterActiveEmployees As String = "ACTIVE ONLY"
    Protected Const sortEmployeeCode As String = "EMPLOYEE CODE"

    'These variables are read from the current row of data.
    Public fldIntEmployeeID As Integer = 0
    Public fldStrEmployeeCode As String = Space(0)
    Public fldBActiveEmployee As Boolean = True

    Private Sub SetCriteriaParameter(ByVal value As Object)
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", If(value, String.Empty))
    End Sub

    Protected Overloads Overrides Sub CreateTable()
        'This procedure creates the table by adding columns.

        With dtMaster.Columns
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("EmployeeCode", Type.GetType("System.String"))
            .Add("ActiveEmployee", Type.GetType("System.Boolean"))
            .Add("Mechanic", Type.GetType("System.Boolean"))
            .Add("EmployeeNumber", Type.GetType("System.String"))
            .Add("FirstName", Type.GetType("System.String"))
            .Add("LastName", Type.GetType("System.String"))
        End With 'Column collection.

        'Give the table a name.
        dtMaster.TableName = "EmployeeMasterTable"

        'Add the table to the dataset.
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        'This function takes the maximum number of records into consideration.
        Return "SELECT TOP " & intMaxRecords.ToString & " " & _
             "EmployeeMasterTable.SystemID, EmployeeMasterTable.EmployeeID, EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.ActiveEmployee, EmployeeMasterTable.Mechanic, EmployeeMasterTable.EmployeeNumber, EmployeeMasterTable.FirstName, EmployeeMasterTable.LastName " & _
             "FROM EmployeeMasterTable "
    End Function

    Protected Overloads Overrides Sub CreateSelectCommand()
        'The create procedures specify the appropriate where clause and modify the
        'current select command.
        'Beware, this command is a duplicate of the call procedure and this one is
        'the one that is actually called when you initialize the table the first time.

        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)
        strOrderBy = "EmployeeMasterTable.EmployeeCode"
        ' Any search type other than "FIND FIRST" uses the contains search. With "SM", find first
        ' lists SM, SMITH, T and so on by EmployeeCode; an empty criteria matches every code.
        If strTypeSearch = "FIND FIRST" Then
            strWhere = " Where EmployeeMasterTable.EmployeeCode  >= @Criteria "
        Else
            ' A % or _ in the criteria acts as a wildcard inside the LIKE pattern.
            strWhere = " Where EmployeeMasterTable.EmployeeCode Like '%' + @Criteria + '%' "
        End If

        'Add a where clause and order by based on the selections.
        SetCriteriaParameter(strCriteria)
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

    End Sub

    Protected Overloads Overrides Sub CreateLookForward()
        'This is an example of the basic kind of implementation.
        'If you want to create your own custom select, you should not implement this
        'procedure.  Instead implement the Basic SQL Select Procedure.
        'If this procedure is called, it is assumed that no special customizations are
        'required for retrieveing the data.  This may not be appropriate in some cases, 
        'for example, if you need to join with another table.

        'This procedure assumes the basic call procedure has been called as well and
        'all that is needed is for the specific lookup for this table.  This should have
        'the most restrictive condition.

        'For this example, avoid sorting by the primary key field to avoid ambiguity.
        'For example, if you sort by EmployeeCodeID, then to look forward you say
        'Where EmployeeCodeID > 'CurrentEmployeeCodeID'.  Suppose, the code changes to BBB.
        'Now BBB will be assigned the last customer code ID.  The next lookup will find
        'the case that is the first EmployeeCodeID > than what it was originally.  This
        'will bypass records by accident.

        'Also, we have to consider the filter possibilities.
        'We should NOT call the CreateSelectCommand procedure because we want just
        'the first one of the records in relation to criteria.

        SetCriteriaParameter(strCriteria)
        ' Strictly greater skips the current code, returning no row when it is the last active
        ' one. The active condition is fixed here.
        cmdSQLSelect.CommandText = "Select Top 1 EmployeeID, EmployeeCode, ActiveEmployee From EmployeeMasterTable " & _
         " Where EmployeeCode  > @Criteria " & _
         " AND ActiveEmployee = 1 " & _
         " Order By EmployeeCode;"

    End Sub

    Protected Overloads Overrides Sub CreateLookBackward()
        SetCriteriaParameter(strCriteria)
        ' DESC with TOP 1 gives the nearest active code below the criteria.
        cmdSQLSelect.CommandText = "Select Top 1 EmployeeID, EmployeeCode, ActiveEmployee From EmployeeMasterTable " & _
         " Where EmployeeCode  < @Criteria " & _
         " AND ActiveEmployee = 1 " & _
         " Order By EmployeeCode DESC;"
    End Sub

    Protected Overloads Overrides Sub CreateLookCode()
        SetCriteriaParameter(strCriteria)
        ' Returns the exact code when active, otherwise the next active code after it.
        cmdSQLSelect.CommandText = "Select Top 1 EmployeeID, EmployeeCode, ActiveEmployee From EmployeeMasterTable " & _
         " Where EmployeeCode  >= @Criteria " & _
         " AND ActiveEmployee = 1 " & _
         " Order By EmployeeCode;"
    End Sub

    Protected Overloads Overrides Sub CreateLookID()
        'An example of a simple command that might return just one row.
        SetCriteriaParameter(Criteria)
        ' No active condition, so an inactive employee can be loaded by ID. The criteria is
        ' compared with the integer EmployeeID, and non-numeric text raises a conversion error in
        ' SQL Server.
        cmdSQLSelect.CommandText = "Select Top 1 EmployeeID, EmployeeCode, ActiveEmployee From EmployeeMasterTable " & _
         " Where EmployeeID  = @Criteria " & _
         " Order By EmployeeID;"

    End Sub

    Protected Overloads Overrides Sub GetCurrentRow()
        'This procedure assigns the values in the current row of data to the
        'variables that support the mapped access to the information.

        'Check to see if we have a reference to a row and if it's mapped.
        'If the First column is Null, we know it's not mapped.
        Dim bDefaults As Boolean = False

        ' Same rule as the customer table: index 1 is EmployeeCode in the order CreateTable adds
        ' columns, so reordering them changes what this tests.
        If IsNothing(drCurrentRow) Then
            bDefaults = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bDefaults = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bDefaults = True
        End If

        If Not bDefaults Then

            ' Only the code column was tested for null, so EmployeeID and ActiveEmployee must be
            ' non-null; the implicit conversions reject DBNull.
            fldIntEmployeeID = drCurrentRow.Item("EmployeeID")
            fldStrEmployeeCode = drCurrentRow.Item("EmployeeCode")
            fldBActiveEmployee = drCurrentRow.Item("ActiveEmployee")

        Else

            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldBActiveEmployee = True

        End If
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            'This property must be overridden to provide the name of 
            'the main identifying field for a record. This is used
            'to get the criteria field for edit.

            Return "EmployeeCode"
        End Get
    End Property

    ''' <summary>
    ''' Defaults are set before InitializeDataTable so its first select uses them; TypeSearch must
    ''' match the "FIND FIRST" literal in CreateSelectCommand.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        'This procedure initializes
        'the search filters and sort order options.
        'Then it calls the InitializeDataTable method that populates the
        'initial values, and connects the data structure with the data table.

        TableName = "EmployeeMasterTable"

        'Add the filters to the collection.
        With colFilters
            .Add(filterActiveEmployees)
            .Add("NO FILTER")
        End With

        'Set the filter to the default.
        Filter = filterActiveEmployees

        'Add the sort orders to the collection.
        With colSortOrders
            .Add(sortEmployeeCode)
        End With

        SortOrder = sortEmployeeCode

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With

        'Set the search type default
        TypeSearch = "FIND FIRST"

        'Allow access to the Table.
        InitializeDataTable()

    End Sub 'InitializeClass

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'A format for a grid that supports selection.

        'These variables are used because the columns may vary and manual
        'formatting ensures that the properties of the columns are correct.
        Dim column As DataGridTextBoxColumn
        Dim boolColumn As DataGridBoolColumn
        Dim tsGrid As New DataGridTableStyle

        Dim strFieldName As String = FieldName

        ' The grid must already hold a table style at index 0, or this indexer throws.
        tsGrid = dg.TableStyles(0)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsGrid.GridColumnStyles.Add(column)

        boolColumn = New DataGridBoolColumn
        With boolColumn
            .MappingName = "ActiveEmployee"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsGrid.GridColumnStyles.Add(boolColumn)

        boolColumn = New DataGridBoolColumn
        With boolColumn
            .MappingName = "Mechanic"
            .HeaderText = "Mechanic"
            .ReadOnly = True
            .Width = 80
        End With
        tsGrid.GridColumnStyles.Add(boolColumn)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeNumber"
            .HeaderText = "Number"
            .ReadOnly = True
            .Width = 100
        End With
        tsGrid.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LastName"
            .HeaderText = "Last Name"
            .ReadOnly = True
            .Width = 100
        End With
        tsGrid.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "FirstName"
            .HeaderText = "FirstName"
            .ReadOnly = True
            .Width = 100
        End With
        tsGrid.GridColumnStyles.Add(column)

        ' Must equal dtMaster.TableName for the style to apply, and every column MappingName must
        ' match a column added in CreateTable.
        tsGrid.MappingName = "EmployeeMasterTable"
        dg.TableStyles.Add(tsGrid)

    End Sub

    ''' <summary>
    ''' Zero is TYPE_STRING in the list below, matching the string comparisons on EmployeeCode.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'TYPE_STRING = 0
            'TYPE_INTEGER = 1
            'TYPE_REAL = 2
            'TYPE_DATE = 3
            'TYPE_BOOLEAN = 4
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
