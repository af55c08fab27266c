' Wraps the tax code table, where each code carries a labor rate and a parts rate, for the shared
' table framework. CreateTable defines the in-memory columns. The Create* methods rebuild
' cmdSQLSelect with one @Criteria parameter, either to list codes or to step to one. GetCurrentRow
' copies the current row into the public fields, skipping the active flag and the rates while a
' look-up is running. InitializeClass sets the ACTIVE filter, the TAX CODE sort and the FIND FIRST
' search before InitializeDataTable runs. SetDataGrid shows both rates as percentages.
Option Explicit On
Imports System.Data.SqlClient
Public Class clsTaxCodeTable
    Inherits clsTableStandard

#Region "Public Declarations"
    Public Const sortTaxCode As String = "TAX CODE"
    ''' <summary>
    ''' TypeCriteria is the only member that tests this key; InitializeClass registers TAX CODE
    ''' alone.
    ''' </summary>
    Public Const sortTaxID As String = "TAX ID"
#End Region

#Region "Local Variables to hold column data for the current row."
    Public fldIntTaxID As Integer
    Public fldStrTaxCode As String
    Public fldB_Active As Boolean
    ''' <summary>
    ''' Filled from the rate columns only when PerformingLookup is off; see GetCurrentRow.
    ''' </summary>
    Public fldDecTaxLaborRate As Decimal
    Public fldDecTaxPartsRate As Decimal
#End Region

    ' Constructor for class
    '------------------------------------------------------------------
    Public Sub New()

        ' Initialize values.
        fldIntTaxID = 0
        fldStrTaxCode = Space(0)
        fldB_Active = True
        fldDecTaxLaborRate = 0
        fldDecTaxPartsRate = 0
    End Sub

#Region "Abstract Methods"
    ' The following are implemenation of MustOverride procedures
    ' in clsTableStandard class.
    Protected Overrides Sub CreateTable()
        Dim DC As DataColumnCollection

        DC = dtMaster.Columns

        ' TaxCode sits at index 1, the column GetCurrentRow tests for DBNull. The rates are held
        ' as Double here and are converted when copied into the Decimal fields.
        DC.Add("TaxID", Type.GetType("System.Int32"))
        DC.Add("TaxCode", Type.GetType("System.String"))
        DC.Add("Active", Type.GetType("System.Boolean"))
        DC.Add("TaxLaborRate", Type.GetType("System.Double"))
        DC.Add("TaxPartsRate", Type.GetType("System.Double"))
        dtMaster.TableName = "TaxCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Selects every column with *, so Active and both rates come straight from TaxCodeTable with
    ''' no joins. Rows are capped at intMaxRecords.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = "SELECT TOP " _
         & intMaxRecords.ToString() & " * " & "FROM TaxCodeTable "

    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String

        strWhere = Space(0)

        ' If search is on code then:
        If strTypeSearch = "FIND FIRST" Then
            ' FIND FIRST returns every code from the criterion onward in code order. Any other
            ' search type matches the criterion anywhere in the code: ST matches both ST1 and GST.
            strWhere = "Where TaxCodeTable.TaxCode  >= @Criteria "
        Else
            strWhere = "Where TaxCodeTable.TaxCode Like '%' + @Criteria + '%' "
        End If

        ' Inactive codes are dropped only under the ACTIVE filter.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND TaxCodeTable.Active = 1 "
        End If

        ' Full select command.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere _
            & " Order By TaxCodeTable.TaxCode;"
        ' The command is shared by every Create* method, so old parameters are cleared before the
        ' one @Criteria is bound.
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    ''' <summary>
    ''' With codes A, B and C and criterion B, Top 1 in ascending order returns C; past the last
    ''' active code it returns nothing.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        ' Select next code after strCriteria.

        cmdSQLSelect.CommandText = "Select Top 1 TaxCodeTable.TaxID, TaxCodeTable.TaxCode " _
                 & "From TaxCodeTable  Where TaxCode  > @Criteria " _
                 & " AND TaxCodeTable.Active = 1 " _
                 & " Order By TaxCodeTable.TaxCode;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    ''' <summary>
    ''' With A, B and C and criterion B, descending order makes Top 1 return A.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        ' Select next code before strCriteria.

        cmdSQLSelect.CommandText = "Select Top 1 TaxCodeTable.TaxID, TaxCodeTable.TaxCode " _
                  & "From TaxCodeTable  Where TaxCodeTable.TaxCode  < @Criteria " _
                  & " AND TaxCodeTable.Active = 1 " _
                  & " Order By TaxCodeTable.TaxCode DESC;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    ''' <summary>
    ''' Because the test is &gt;= rather than =, a criterion with no exact match falls through to
    ''' the next higher active code.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        ' Select Code that equals strCriteria.

        cmdSQLSelect.CommandText = "Select Top 1 TaxCodeTable.TaxID, TaxCodeTable.TaxCode " _
                 & "From TaxCodeTable  Where TaxCode  >= " _
                 & "@Criteria " _
                 & " AND TaxCodeTable.Active = 1 " _
                 & " Order By TaxCodeTable.TaxCode;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    ''' <summary>
    ''' Matches on ID alone, without the active test the other look-ups apply.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        ' Select Code that equals strCriteria.

        cmdSQLSelect.CommandText = "Select Top 1 TaxCodeTable.TaxID, TaxCodeTable.TaxCode " _
                 & "From TaxCodeTable  Where TaxCodeTable.TaxID  =  @Criteria Order By TaxCodeTable.TaxID;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim blnNoRows As Boolean

        blnNoRows = False
        ' The deleted state is tested before any column is read, because a deleted DataRow has no
        ' current values.
        If IsNothing(drCurrentRow) Then
            ' No row information.
            blnNoRows = True

        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            ' Row was deleted.
            blnNoRows = True

        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            ' No data present.
            blnNoRows = True

        End If

        If Not blnNoRows Then
            fldIntTaxID = drCurrentRow("TaxID")
            fldStrTaxCode = drCurrentRow("TaxCode")
            ' While PerformingLookup is set, only ID and code are copied, matching the two columns
            ' the Look queries select. Active and the rates keep their earlier values.
            If Not PerformingLookup Then
                fldB_Active = drCurrentRow("Active")
                fldDecTaxLaborRate = drCurrentRow("TaxLaborRate")
                fldDecTaxPartsRate = drCurrentRow("TaxPartsRate")
            End If
        Else
            ' No data.
            fldIntTaxID = 0
            fldStrTaxCode = Space(0)
            fldB_Active = True
            fldDecTaxLaborRate = 0
            fldDecTaxPartsRate = 0
        End If
    End Sub
#End Region

#Region "Properties Set During Initialization"
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "TaxCode"
        End Get
    End Property

    ' Purpose : Initializes variables and objects in class.
    '-----------------------------------------------------------------
#End Region

    ''' <summary>
    ''' Each default set below is one of the entries just added to its collection. All are in place
    ''' before InitializeDataTable runs.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "TaxCodeTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With

        ' Set active filter.
        Filter = "ACTIVE"

        ' Set sort columns
        With colSortOrders
            .Add(sortTaxCode)
        End With
        SortOrder = sortTaxCode

        ' Set search columns.
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Reads the grid's first table style unconditionally, so the grid must already hold one. New
    ''' column styles are appended after any it already has.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsGrid As DataGridTableStyle
        Dim strMappingName As String
        Dim dgTextBoxColTaxCode As DataGridTextBoxColumn
        Dim dgTextBoxColTaxDiscount As DataGridTextBoxColumn
        Dim dgTextBoxColTaxRate As DataGridTextBoxColumn
        Dim dgBoolColActive As DataGridBoolColumn

        tsGrid = New DataGridTableStyle
        strMappingName = Me.FieldName
        ' Get Table Style from DataGrid
        ' Retrieve the TableStyles object.
        tsGrid = dg.TableStyles(0)

        ' ID column
        dgTextBoxColTaxCode = New DataGridTextBoxColumn
        With dgTextBoxColTaxCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TaxCode"
            .HeaderText = "Tax Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTaxCode)

        ' Value column
        dgBoolColActive = New DataGridBoolColumn
        With dgBoolColActive
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsGrid.GridColumnStyles.Add(dgBoolColActive)

        ' Value column
        dgTextBoxColTaxRate = New DataGridTextBoxColumn
        With dgTextBoxColTaxRate
            ' Format p multiplies the value by 100 for display, so a stored 0.075 appears as 7.50
            ' %.
            .Format = "p"
            .FormatInfo = Nothing
            .MappingName = "TaxLaborRate"
            .HeaderText = "Labor Rate"
            .ReadOnly = True
            .Width = 100
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTaxRate)

        ' Value column
        dgTextBoxColTaxDiscount = New DataGridTextBoxColumn
        With dgTextBoxColTaxDiscount
            .Format = "p"
            .FormatInfo = Nothing
            .MappingName = "TaxPartsRate"
            .HeaderText = "Parts Rate"
            .ReadOnly = True
            .Width = 100
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTaxDiscount)


        ' Add our datagridcolumn to DatagridTableStyle
        tsGrid.MappingName = "TaxCodeTable"
        ' The mapping name ties the style to the TaxCodeTable table that CreateTable names.
        dg.TableStyles.Add(tsGrid)

    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Criteria are numeric only when SortOrder is TAX ID; every other sort, including the
            ' default TAX CODE, uses strings.
            Select Case SortOrder
                Case sortTaxID : Return eTypeCriteria.NumericCriteria
                Case Else : Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
End Class
