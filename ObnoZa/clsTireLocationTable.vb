' Maps TireLocationTable for browsing and lookup. It defines an in-memory table of ID, code,
' Active and Mounted columns. It builds SQL text for list searches and single-row lookups keyed on
' the location code or ID, copies the current row into public fields, and styles a grid. The
' overrides share state that this class does not declare (dtMaster, cmdSQLSelect, strCriteria,
' strTypeSearch, Filter, intMaxRecords, drCurrentRow). InitializeClass sets the filter, sort and
' search choices before calling InitializeDataTable, and each Create method only writes
' cmdSQLSelect.CommandText.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FWRptShared.clsGeneralView

Public Class clsTireLocationTable
    Inherits ObnoZa.clsTableStandard
    ''' <summary>
    ''' Sole entry in colSortOrders and the default SortOrder; CreateSelectCommand always orders by
    ''' code whatever the sort order.
    ''' </summary>
    Public Const sortTireLocationCode As String = "TIRE LOCATION"

    ''' <summary>
    ''' Public copies of the current row, filled by GetCurrentRow; these initial values match the
    ''' ones it sets when there is no row.
    ''' </summary>
    Public fldIntTireLocationID As Integer = 0
    Public fldStrTireLocationCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldBMounted As Boolean = True

    ''' <summary>
    ''' Doubles each single quote so the criteria can sit inside a SQL string literal, e.g. O'Brien
    ''' becomes O''Brien; Nothing yields an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal strValue As String) As String
        If strValue Is Nothing Then Return Space(0)
        Return strValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Column names here must match those GetCurrentRow reads and SetDataGrid maps; the table name
    ''' matches the grid style's MappingName.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TireLocationID", Type.GetType("System.Int32"))
            .Add("TireLocationCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("Mounted", Type.GetType("System.Boolean"))
        End With
        dtMaster.TableName = "TireLocationTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String

        ' TOP limits the list to intMaxRecords rows; the trailing space lets the WHERE clause be
        ' appended directly.
        Return "SELECT TOP " & intMaxRecords.ToString & " * From TireLocationTable "


    End Function

    ''''
    Protected Overrides Sub CreateSelectCommand()
        Dim sWhere As String = Space(0)

        ' CONTAINS with criteria FR gives Like '%FR%'; any other search type lists codes from FR
        ' upward alphabetically.
        Select Case strTypeSearch

            Case "CONTAINS"
            sWhere = " Where TireLocationTable.TireLocationCode Like '%" & SqlText(strCriteria) & "%' "

            Case Else
            sWhere = " Where TireLocationTable.TireLocationCode  >= '" & SqlText(strCriteria) & "' "

        End Select
        ' The clause always begins with Where, so AND is valid here; NO FILTER adds nothing and
        ' includes inactive locations.
        If Filter = "ACTIVE" Then
            sWhere &= " AND TireLocationTable.Active = 1 "
        End If
        ' finally finish the query

        cmdSQLSelect.CommandText = GetBasicSelectCommand() _
           & sWhere & " Order By TireLocationTable.TireLocationCode;"


    End Sub
    ''' <summary>
    ''' Next active code strictly after the criteria: with codes A, B, C and criteria B, this
    ''' returns C.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        cmdSQLSelect.CommandText = "Select Top 1 * From TireLocationTable Where TireLocationTable.TireLocationCode  > '" & SqlText(strCriteria) _
                & "'  AND TireLocationTable.Active = 1 Order By TireLocationTable.TireLocationCode;"


    End Sub
    ''' <summary>
    ''' Descending order with TOP 1 picks the nearest active code before the criteria: criteria B
    ''' returns A.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        cmdSQLSelect.CommandText = "Select Top 1 * From TireLocationTable Where TireLocationTable.TireLocationCode  < '" & SqlText(strCriteria) _
              & "'  AND TireLocationTable.Active = 1 Order By TireLocationTable.TireLocationCode DESC;"

    End Sub
    ''' <summary>
    ''' Exact match if one exists, otherwise the first active code after it; unlike
    ''' CreateSelectCommand, the filter is fixed to active rows.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        cmdSQLSelect.CommandText = "Select Top 1 * From TireLocationTable Where TireLocationTable.TireLocationCode  >= '" & SqlText(strCriteria) & "'  AND TireLocationTable.Active = 1 Order By TireLocationTable.TireLocationCode;"


    End Sub
    Protected Overrides Sub CreateLookID()
        ' Val and Str turn the criteria into a number, so 12 becomes " 12" and non-numeric text
        ' becomes 0.
        cmdSQLSelect.CommandText = "Select Top 1 * From TireLocationTable Where TireLocationTable.TireLocationID  = " & Str(Val(strCriteria)) _
                & "Order By TireLocationTable.TireLocationID;"


    End Sub
    ''''''''''
    Protected Overrides Sub GetCurrentRow()
        ' A missing row, a deleted row (whose items cannot be read normally) or a null second
        ' column all count as no row.
        Dim blnNoRow As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNoRow = True
        End If
        If blnNoRow = False Then
            fldIntTireLocationID = drCurrentRow.Item("TireLocationID")
            fldStrTireLocationCode = drCurrentRow("TireLocationCode")
            fldB_Active = drCurrentRow("Active")
            fldBMounted = drCurrentRow("Mounted")
        Else
            ' Empty-row values are the same as the field declarations, so callers see a blank,
            ' active, mounted location.
            fldIntTireLocationID = 0
            fldStrTireLocationCode = Space(0)
            fldB_Active = True
            fldBMounted = True
        End If
    End Sub
    ''''''''''''
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Names the code column as this table's key text field.
            Return "TireLocationCode"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        ' now set up the specific variables for this class
        TableName = "TireLocationTable"
        ' ACTIVE is listed first and is the default, so lists hide inactive locations until NO
        ' FILTER is chosen.
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"
        With colSortOrders
            .Add(sortTireLocationCode)
        End With
        SortOrder = sortTireLocationCode
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        ' Runs after the filter, sort and search settings are in place.
        InitializeDataTable()
    End Sub
    ''''
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strTemp As String
        Dim tsDriver As New DataGridTableStyle

        ' set up the format for datagrid
        strTemp = FieldName

        ' Reuses the grid's first table style, so dg must already hold at least one.
        tsDriver = dg.TableStyles(0)
        Dim tboxTireLocationCode As New DataGridTextBoxColumn
        With tboxTireLocationCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireLocationCode"
            .HeaderText = "Tire Location Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsDriver.GridColumnStyles.Add(tboxTireLocationCode)
        Dim tboxActive As New DataGridBoolColumn
        With tboxActive
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsDriver.GridColumnStyles.Add(tboxActive)
        Dim tboxMounted As New DataGridBoolColumn
        With tboxMounted
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Mounted"
            .HeaderText = "Mounted"
            .ReadOnly = True
            .Width = 100
        End With
        tsDriver.GridColumnStyles.Add(tboxMounted)

        ' Must equal dtMaster.TableName for the grid to apply these column styles.
        tsDriver.MappingName = "TireLocationTable"

        ' add the table style to the grid
        dg.TableStyles.Add(tsDriver)

    End Sub


    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Criteria are compared as text, consistent with the quoted code comparisons above.
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
