' Supports browsing and lookup of location codes on the shared table-class pattern. It defines the
' local DataTable columns, builds SQL text that lists, searches and steps through
' LocationCodeTable, copies the current row into two public fields and lays out a read-only grid.
' InitializeClass is the setup entry: it registers the filter, sort and search choices, picks
' defaults and then calls InitializeDataTable. The Create* overrides only write
' cmdSQLSelect.CommandText from the shared strCriteria, strTypeSearch and strFilter values, and
' nothing here runs that command. GetCurrentRow then reads drCurrentRow into fldIntLocationID and
' fldStrLocationCode.
Option Strict Off
Option Explicit On
Public Class clsLocationTable
	Inherits clsTableStandard

    ''' <summary>
    ''' Filter text used both when filling colFilters in InitializeClass and in the Select Case of
    ''' CreateSelectCommand, so the two must keep matching.
    ''' </summary>
    Protected Const filterInventory As String = "INVENTORY ONLY"
    Protected Const sortLocationCode As String = "LOCATION CODE"

    ''' <summary>
    ''' Current-row values set by GetCurrentRow; 0 and an empty string mean there is no valid row.
    ''' </summary>
    Public fldIntLocationID As Integer
    Public fldStrLocationCode As String

    Public Sub New()

        MyBase.New()

        fldIntLocationID = 0
        fldStrLocationCode = Space(0)

    End Sub

    ''' <summary>
    ''' Column order matters: GetCurrentRow tests drCurrentRow(1) by position, and that is
    ''' LocationCode here.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("LocationID", System.Type.GetType("System.Int32"))
            .Add("LocationCode", System.Type.GetType("System.String"))
            .Add("Active", System.Type.GetType("System.Boolean"))
        End With

        ' This name matches the MappingName that SetDataGrid gives the grid style, which is how
        ' the style binds to this table.
        dtMaster.TableName = "LocationCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub


    Protected Overrides Function GetBasicSelectCommand() As String

        ' intMaxRecords caps the row count, and the text ends in a space because
        ' CreateSelectCommand appends a Where and an Order By clause to it.
        Return "SELECT TOP " & intMaxRecords.ToString & " " _
& "* " _
& "FROM LocationCodeTable "

    End Function


    Protected Overrides Sub CreateSelectCommand()

        Dim strCriteriaString As String = Space(0)
        Dim strSortOrderString As String = Space(0)

        ' Only one sort is offered, so the order is LocationCode whatever SortOrder holds.
        strSortOrderString = "LocationCode"

        ' FIND FIRST returns codes from the criteria onward, so criteria B over A1, B2 and C3
        ' yields B2 and C3; any other search type matches the text anywhere in the code. Single
        ' quotes are doubled so a value like O'Neil stays inside one SQL literal.
        If strTypeSearch = "FIND FIRST" Then
            strCriteriaString = "Where LocationCode  >= '" & Replace(strCriteria, "'", "''") & "' "

        Else
            strCriteriaString = "Where LocationCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
        End If

        ' Each filter adds to the Where clause. NO FILTER, or any unlisted value, matches no case
        ' and adds nothing.
        Select Case strFilter
            Case filterInventory
                strCriteriaString = strCriteriaString & " AND (Inventory = 1) "
            Case "ACTIVE"
                strCriteriaString = strCriteriaString & " AND Active = 1 "
        End Select


        cmdSQLSelect.CommandText = GetBasicSelectCommand() _
& strCriteriaString _
& " Order By " _
& strSortOrderString _
& ";"

    End Sub

    ''' <summary>
    ''' Steps to the next active code: strictly greater, ascending, top 1. Criteria B2 over A1, B2
    ''' and C3 gives C3, and past the last code no row comes back.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

        Dim strSQL As String

        strSQL = "Select Top 1 LocationID, LocationCode " _
        & "From LocationCodeTable " _
        & " Where LocationCode  > '" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND Active = 1 " _
        & " Order By LocationCode;"

        cmdSQLSelect.CommandText = strSQL

    End Sub


    ''' <summary>
    ''' Mirror of CreateLookForward: strictly less and descending, so criteria B2 gives A1.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        Dim strSQL As String

        strSQL = "Select Top 1 LocationID, LocationCode " _
        & "From LocationCodeTable " _
        & " Where LocationCode  < '" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND Active = 1 " _
        & " Order By LocationCode DESC;"

        cmdSQLSelect.CommandText = strSQL

    End Sub


    ''' <summary>
    ''' Uses &gt;= so an exact match wins, otherwise the next active code; a partial entry such as B
    ''' lands on B2.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        Dim strSQL As String

        strSQL = "Select Top 1 LocationID, LocationCode " _
        & "From LocationCodeTable " _
        & " Where LocationCode  >= '" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND Active = 1 " _
        & " Order By LocationCode;"

        cmdSQLSelect.CommandText = strSQL

    End Sub

    ''' <summary>
    ''' Val reads only the leading number, so 12abc looks up ID 12 and plain text looks up 0. Unlike
    ''' the code lookups, this one does not test Active.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        Dim strSQL As String

        strSQL = "Select Top 1 LocationID, LocationCode " _
        & "From LocationCodeTable " _
        & " Where LocationID  = " & Val(strCriteria) _
        & " Order By LocationID;"

        cmdSQLSelect.CommandText = strSQL

    End Sub

    ''' <summary>
    ''' A missing, detached or null-code row resets both fields to 0 and empty, so values from an
    ''' earlier row are not kept.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnWasError As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnWasError = True

        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnWasError = True

        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnWasError = True

        End If

        If Not blnWasError Then
            fldIntLocationID = drCurrentRow("LocationID")
            fldStrLocationCode = drCurrentRow("LocationCode")

        Else
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
        End If


    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "LocationCode"

        End Get
    End Property

    ''' <summary>
    ''' Each collection is filled before its default is assigned, and InitializeDataTable runs last,
    ''' once every default is in place.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "LocationCodeTable"

        With colFilters
            .Add("ACTIVE")
            .Add(filterInventory)
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        With colSortOrders
            .Add(sortLocationCode)
        End With

        SortOrder = sortLocationCode

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With

        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub


    ''' <summary>
    ''' Reuses the grid's first table style, so the grid must already hold one. Column styles are
    ''' appended to it, and all columns are read-only, with Boolean fields shown as check boxes.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim tsTable As New DataGridTableStyle
        Dim tbColumn As DataGridTextBoxColumn
        Dim blColumn As DataGridBoolColumn
        Dim strField As String

        strField = Me.FieldName

        tsTable = dg.TableStyles.Item(0)

        With tsTable

            'Field name column

            tbColumn = New DataGridTextBoxColumn

            With tbColumn

                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "LocationCode"
                .HeaderText = "Location Code"
                .ReadOnly = True
                .Width = 150

            End With

            .GridColumnStyles.Add(tbColumn)

            blColumn = New DataGridBoolColumn

            With blColumn
                .MappingName = "Active"
                .HeaderText = "Active"
                .ReadOnly = True
                .Width = 80
            End With

            .GridColumnStyles.Add(blColumn)


            blColumn = New DataGridBoolColumn

            With blColumn
                .MappingName = "Inventory"
                .HeaderText = "Inventory"
                .ReadOnly = True
                .Width = 80
            End With

            .GridColumnStyles.Add(blColumn)


            blColumn = New DataGridBoolColumn

            With blColumn
                .MappingName = "Shop"
                .HeaderText = "Shop"
                .ReadOnly = True
                .Width = 80
            End With

            .GridColumnStyles.Add(blColumn)

            tbColumn = New DataGridTextBoxColumn

            'Company Name column

            With tbColumn

                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "CompanyName"
                .HeaderText = "Company Name"
                .ReadOnly = True
                .Width = 150

            End With

            .GridColumnStyles.Add(tbColumn)

            tbColumn = New DataGridTextBoxColumn

            'Phone number column

            With tbColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "PhoneNumber"
                .HeaderText = "Phone Number"
                .ReadOnly = True
                .Width = 100

            End With

            .GridColumnStyles.Add(tbColumn)

            tbColumn = New DataGridTextBoxColumn

            'Fax Number column

            With tbColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "FaxNumber"
                .HeaderText = "Fax Number"
                .ReadOnly = True
                .Width = 100

            End With

            .GridColumnStyles.Add(tbColumn)

            tbColumn = New DataGridTextBoxColumn

            'Contact column

            With tbColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Contact"
                .HeaderText = "Contact"
                .ReadOnly = True
                .Width = 250

            End With

            .GridColumnStyles.Add(tbColumn)

            .MappingName = "LocationCodeTable"
        End With

        ' The style was taken from the grid itself, so it is added only if it is not already in
        ' the collection.
        If Not dg.TableStyles.Contains(tsTable) Then
            dg.TableStyles.Add(tsTable)
        End If

    End Sub

    ''' <summary>
    ''' Lookups here always take string criteria, because the table has a single code sort.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get

    End Property

End Class
