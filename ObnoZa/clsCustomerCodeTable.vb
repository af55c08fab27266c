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

'Table that retrieves the customer codes used in the f4 procedure.
Public Class clsCustomerCodeTable
    Inherits clsTableStandard

    'Sort Order Possibilities.  There are also field name sorts that mimic
    'the field info below.
    Public Const sortCustomerCode As String = "CUSTOMER CODE"

    'These variables are read from the current row of data.
    Public fldIntCustomerID As Integer = 0
    Public fldStrCustomerCode As String = Space(0)
    Public fldB_Active As Boolean = True

    Private Sub SetCriteriaParameter(ByVal value As Object)
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", If(value, String.Empty))
    End Sub

    Protected Overloads Overrides Sub CreateTable()
        'This procedure creates the table by adding columns.

        With dtMaster.Columns
            .Add("CustomerID", Type.GetType("System.Int32"))
            .Add("CustomerCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("CustomerNumber", Type.GetType("System.String"))
            .Add("CustomerPO", Type.GetType("System.String"))
            .Add("CustomerName", Type.GetType("System.String"))
            .Add("Phone", Type.GetType("System.String"))
            .Add("Fax", Type.GetType("System.String"))
        End With 'Column collection.

        'Give the table a name.
        dtMaster.TableName = "CustomerCodeTable"

        'Add the table to the dataset.
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' TOP caps the pick list at intMaxRecords rows. The inner joins leave out any customer
    ''' without a matching tax, terms and price row, so such a customer can be reached by the
    ''' Look queries, which do not join, yet never shows in the list.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        'This function takes the maximum number of records into consideration.
        Return "SELECT TOP " & intMaxRecords.ToString & " " & _
            "CustomerCodeTable.SystemID, CustomerCodeTable.CustomerID, CustomerCodeTable.CustomerCode, CustomerCodeTable.Active, CustomerCodeTable.CustomerNumber, CustomerCodeTable.CustomerPO, CustomerCodeTable.CustomerName, CustomerCodeTable.Phone, CustomerCodeTable.Fax " & _
            "FROM CustomerCodeTable INNER JOIN TaxCodeTable ON CustomerCodeTable.TaxID = TaxCodeTable.TaxID INNER JOIN TermsCodeTable ON CustomerCodeTable.TermsID = TermsCodeTable.TermsID INNER JOIN PriceLevelTable ON CustomerCodeTable.PriceID = PriceLevelTable.PriceID "
    End Function

    Protected Overloads Overrides Sub CreateSelectCommand()
        'The create procedures specify the appropriate where clause and modify the
        'current select command.
        'Beware, this command is a duplicate of the call procedure and this one is
        'the one that is actually called when you initialize the table the first time.

        Dim strWhere As String = Space(0)

        ' Any search type other than "FIND FIRST" falls to the contains search. With criteria
        ' "BR", find first returns BR, BRX, C and so on in code order, and an empty criteria
        ' matches every code.
        If strTypeSearch = "FIND FIRST" Then
            strWhere = "Where CustomerCodeTable.CustomerCode  >= @Criteria "
        Else
            ' The criteria sits inside the LIKE pattern, so a % or _ in it acts as a wildcard.
            strWhere = "Where CustomerCodeTable.CustomerCode Like '%' + @Criteria + '%' "
        End If

        ' Only the exact string "ACTIVE" adds this condition; "NO FILTER" or any other value
        ' lists inactive codes too.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND CustomerCodeTable.Active = 1 "
        End If

        'Add a where clause and order by based on the selections.
        SetCriteriaParameter(strCriteria)
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By CustomerCode;"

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
        'For example, if you sort by CustomerCodeID, then to look forward you say
        'Where CustomerCodeID > 'CurrentCustomerCodeID'.  Suppose, the code changes to BBB.
        'Now BBB will be assigned the last customer code ID.  The next lookup will find
        'the case that is the first CustomerCodeID > than what it was originally.  This
        'will bypass records by accident.

        'Also, we have to consider the filter possibilities.
        'We should NOT call the CreateSelectCommand procedure because we want just
        'the first one of the records in relation to criteria.

        SetCriteriaParameter(strCriteria)
        ' Strictly greater, so the current code is skipped. From "BR" this returns the next
        ' active code after BR, and no row when BR is the last one. The active condition is
        ' fixed here and does not follow Filter.
        cmdSQLSelect.CommandText = "Select Top 1 CustomerID, CustomerCode, Active From CustomerCodeTable " & _
        " Where CustomerCode  > @Criteria " & _
        " AND CustomerCodeTable.Active = 1  " & _
        " Order By CustomerCode;"

    End Sub

    Protected Overloads Overrides Sub CreateLookBackward()
        SetCriteriaParameter(strCriteria)
        ' DESC with TOP 1 picks the nearest active code below the criteria, not the first in
        ' the table.
        cmdSQLSelect.CommandText = "Select Top 1 CustomerID, CustomerCode, Active From CustomerCodeTable " & _
        " Where CustomerCode  < @Criteria " & _
        " AND CustomerCodeTable.Active = 1  " & _
        " Order By CustomerCode DESC;"
    End Sub

    Protected Overloads Overrides Sub CreateLookCode()
        SetCriteriaParameter(strCriteria)
        ' Greater-or-equal returns the exact code when it is active, otherwise the next active
        ' code after it.
        cmdSQLSelect.CommandText = "Select Top 1 CustomerID, CustomerCode, Active From CustomerCodeTable " & _
        " Where CustomerCode  >= @Criteria " & _
        " AND CustomerCodeTable.Active = 1  " & _
        " Order By CustomerCode;"
    End Sub

    Protected Overloads Overrides Sub CreateLookID()
        'An example of a simple command that might return just one row.
        SetCriteriaParameter(strCriteria)
        ' No active condition, so an inactive customer can still be loaded by ID. The criteria
        ' is compared with the integer CustomerID; SQL Server converts text for the
        ' comparison, and non-numeric text raises a conversion error.
        cmdSQLSelect.CommandText = "Select Top 1 CustomerID, CustomerCode, Active From CustomerCodeTable " & _
        " Where CustomerID  = @Criteria " & _
        " Order By CustomerID;"

    End Sub

    Protected Overloads Overrides Sub GetCurrentRow()
        'This procedure assigns the values in the current row of data to the
        'variables that support the mapped access to the information.

        'Check to see if we have a reference to a row and if it's mapped.
        'If the First column is Null, we know it's not mapped.
        Dim bDefaults As Boolean = False

        ' A missing row, a detached row, or a row whose column at index 1 is null all fall to
        ' the defaults. Index 1 is CustomerCode in the order CreateTable adds columns, so
        ' reordering those columns changes what this tests.
        If IsNothing(drCurrentRow) Then
            bDefaults = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bDefaults = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bDefaults = True
        End If

        If Not bDefaults Then

            ' Only the code column was tested for null, so ID and Active must be non-null
            ' here; the implicit conversions allowed by Option Strict Off reject DBNull.
            fldIntCustomerID = drCurrentRow.Item("CustomerID")
            fldStrCustomerCode = drCurrentRow.Item("CustomerCode")
            fldB_Active = drCurrentRow.Item("Active")

        Else

            ' The same values the fields are declared with, so an unmapped row reads like a
            ' new instance.
            fldIntCustomerID = 0
            fldB_Active = True
            fldStrCustomerCode = Space(0)

        End If
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            'This property must be overridden to provide the name of 
            'the main identifying field for a record. This is used
            'to get the criteria field for edit.

            Return "CustomerCode"
        End Get
    End Property

    ''' <summary>
    ''' Filter, search and sort defaults are set before InitializeDataTable so the first select
    ''' it builds already uses them. These strings must match the literals tested in
    ''' CreateSelectCommand.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        'This procedure initializes
        'the search filters and sort order options.
        'Then it calls the InitializeDataTable method that populates the
        'initial values, and connects the data structure with the data table.

        TableName = "CustomerCodeTable"

        'Add the filters to the collection.
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With

        'Set the filter to the default.
        Filter = "ACTIVE"

        'Add the sort orders to the collection.
        With colSortOrders
            .Add(sortCustomerCode)
        End With

        SortOrder = sortCustomerCode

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
            .MappingName = "CustomerCode"
            .HeaderText = "Customer Code"
            .ReadOnly = True
            .Width = 208
        End With
        tsGrid.GridColumnStyles.Add(column)

        boolColumn = New DataGridBoolColumn
        With boolColumn
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 60
        End With
        tsGrid.GridColumnStyles.Add(boolColumn)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerPO"
            .HeaderText = "Customer PO"
            .ReadOnly = True
            .Width = 80
        End With

        tsGrid.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerNumber"
            .HeaderText = "Number"
            .ReadOnly = True
            .Width = 80
        End With
        tsGrid.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerName"
            .HeaderText = "Name"
            .ReadOnly = True
            .Width = 208
        End With
        tsGrid.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Phone"
            .HeaderText = "Phone"
            .ReadOnly = True
            .Width = 90
        End With
        tsGrid.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        With column
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Fax"
            .HeaderText = "Fax"
            .ReadOnly = True
            .Width = 90
        End With
        tsGrid.GridColumnStyles.Add(column)

        ' A style applies only when its MappingName equals dtMaster.TableName, and each column
        ' MappingName must equal a column added in CreateTable.
        tsGrid.MappingName = "CustomerCodeTable"
        dg.TableStyles.Add(tsGrid)

    End Sub

    ''' <summary>
    ''' Zero is TYPE_STRING in the list below, matching the string comparisons on CustomerCode.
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
