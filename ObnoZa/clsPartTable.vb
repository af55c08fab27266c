' Supports browsing and lookup of part codes, each joined to its category code, on the shared
' table-class pattern. CreateTable defines the local columns, GetBasicSelectCommand supplies the
' joined SELECT, and the Create* overrides write cmdSQLSelect.CommandText from strCriteria,
' strTypeSearch, strSortOrder and Filter. The chosen sort order also decides which column a search
' matches, and TypeCriteria reports whether criteria are numeric or text. GetCurrentRow copies the
' current row's ID and code into public fields, SetDataGrid rebuilds a read-only grid layout, and
' InitializeClass registers the choices and defaults before calling InitializeDataTable.
Option Strict Off
Option Explicit On
Public Class clsPartTable

	Inherits clsTableStandard

	''' <summary>
	''' Sort names shared by colSortOrders, CreateSelectCommand and TypeCriteria, so the text must
	''' match in all three places.
	''' </summary>
	Public Const sortPartCode As String = "PART CODE"
	Public Const sortDescription As String = "DESCRIPTION"
	Public Const sortCategory As String = "CATEGORY CODE"
	Public Const sortID As String = "ID"

    ''' <summary>
    ''' Set by GetCurrentRow; 0 and an empty string mean there is no valid row.
    ''' </summary>
    Public fldIntPartID As Integer
    Public fldStrPartCode As String

    Public Sub New()

        MyBase.New()

        fldIntPartID = 0
        fldStrPartCode = Space(0)

    End Sub

    ''' <summary>
    ''' PartCode is second, which GetCurrentRow relies on when it tests drCurrentRow(1) by position.
    ''' Description is added without a type, so it takes the DataColumn default of String.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            .Add("PartID", System.Type.GetType("System.Int32"))
            .Add("PartCode", System.Type.GetType("System.String"))
            .Add("CategoryID", System.Type.GetType("System.Int32"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("WarrantyDays", System.Type.GetType("System.Int32"))
            .Add("WarrantyMiles", System.Type.GetType("System.Int32"))
            .Add("WarrantyHours", System.Type.GetType("System.Int32"))
            .Add("Description")

        End With

        ' This name matches the MappingName that SetDataGrid gives the grid style, so the style
        ' binds to this table.
        dtMaster.TableName = "PartCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub


    Protected Overrides Function GetBasicSelectCommand() As String

        ' The inner join brings in each part's CategoryCode for display and for category searches.
        ' A part whose CategoryID has no row in CategoryCodeTable is left out of every result.
        Return "SELECT TOP " & intMaxRecords.ToString & " " _
& "PartCodeTable.PartID, " _
& "PartCodeTable.PartCode, " _
& " PartCodeTable.Description, " _
& " PartCodeTable.CategoryID, " _
& " CategoryCodeTable.CategoryCode, " _
& " PartCodeTable.Active, " _
& "PartCodeTable.WarrantyDays, " _
& "PartCodeTable.WarrantyMiles, " _
& "PartCodeTable.WarrantyHours " _
& "FROM PartCodeTable INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID "

    End Function

    ''' <summary>
    ''' The sort order picks both the search column and the Order By. DESCRIPTION searches
    ''' Description, CATEGORY CODE searches CategoryCode, and any other value, including PART CODE
    ''' and ID, searches PartCode. The secondary sort on PartCode orders parts that share a
    ''' description or category.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        Dim strCriteriaString As String = Space(0)
        Dim strSortOrderString As String = Space(0)

        Select Case strSortOrder
            Case sortDescription
                ' Empty criteria add no Where clause, so the list starts at the top of the chosen
                ' order. FIND FIRST uses >= to begin at the criteria, so BR over BOLT, BRAKE and
                ' CLIP returns BRAKE and CLIP; CONTAINS matches the text anywhere. Quotes are
                ' doubled so they stay inside the literal.
                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteriaString = "Where PartCodeTable.Description  >= '" & Replace(strCriteria, "'", "''") & "' "

                    Else
                        strCriteriaString = "Where PartCodeTable.Description Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    End If

                End If


                strSortOrderString = "PartCodeTable.Description, PartCodeTable.PartCode"

            Case sortCategory

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteriaString = "Where CategoryCodeTable.CategoryCode  >= '" & Replace(strCriteria, "'", "''") & "' "

                    Else
                        strCriteriaString = "Where CategoryCodeTable.CategoryCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    End If

                End If


                strSortOrderString = "CategoryCode, PartCodeTable.PartCode"

            Case Else

                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strCriteriaString = "Where PartCodeTable.PartCode  >= '" & Replace(strCriteria, "'", "''") & "' "

                    Else
                        strCriteriaString = "Where PartCodeTable.PartCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    End If

                End If

                strSortOrderString = "PartCodeTable.PartCode"
        End Select


        ' This reads the Filter property rather than a field. ACTIVE appends the active test,
        ' while NO FILTER or any other value adds nothing.
        Select Case Filter
            Case "ACTIVE"
                strCriteriaString = strCriteriaString & " AND PartCodeTable.Active = 1 "
            Case Else

        End Select


        cmdSQLSelect.CommandText = GetBasicSelectCommand() _
& strCriteriaString _
& " Order By " _
& strSortOrderString _
& ";"

    End Sub

    ''' <summary>
    ''' Next active part code strictly after the criteria, so BRAKE over BOLT, BRAKE and CLIP gives
    ''' CLIP. These look-ups always step by PartCode, whatever sort order is set.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

        Dim strSQL As String

        strSQL = "Select Top 1 PartID, PartCode " _
        & "From PartCodeTable " _
        & " Where PartCodeTable.PartCode  > '" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND PartCodeTable.Active = 1 " _
        & " Order By PartCodeTable.PartCode;"

        cmdSQLSelect.CommandText = strSQL

    End Sub


    ''' <summary>
    ''' Previous active code, using strictly less and descending order, so BRAKE gives BOLT.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        Dim strSQL As String

        strSQL = "Select Top 1 PartID, PartCode " _
        & "From PartCodeTable " _
        & " Where PartCodeTable.PartCode  < '" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND PartCodeTable.Active = 1 " _
        & " Order By PartCodeTable.PartCode DESC;"

        cmdSQLSelect.CommandText = strSQL

    End Sub


    ''' <summary>
    ''' Returns an exact match if one exists, otherwise the next active code, so BR lands on BRAKE.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        Dim strSQL As String

        strSQL = "Select Top 1 PartID, PartCode " _
        & "From PartCodeTable " _
        & " Where PartCodeTable.PartCode  >= '" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND PartCodeTable.Active = 1 " _
        & " Order By PartCodeTable.PartCode;"

        cmdSQLSelect.CommandText = strSQL

    End Sub

    ''' <summary>
    ''' Val takes only the leading number, so 42x finds ID 42 and text with no leading digits finds
    ''' 0. Active is not tested here.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        Dim strSQL As String

        strSQL = "Select Top 1 PartID, PartCode " _
        & "From PartCodeTable " _
        & " Where PartCodeTable.PartID  = " & Val(strCriteria) _
        & " Order By PartCodeTable.PartID;"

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
            fldIntPartID = drCurrentRow("PartID")
            fldStrPartCode = drCurrentRow("PartCode")

        Else
            fldIntPartID = 0
            fldStrPartCode = Space(0)
        End If


    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "PartCode"

        End Get
    End Property

    ''' <summary>
    ''' Each collection is filled before its default is assigned, and InitializeDataTable runs last,
    ''' once all defaults are set.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "PartCodeTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        With colSortOrders
            .Add(sortPartCode)
            .Add(sortDescription)
            .Add(sortCategory)
        End With

        SortOrder = sortPartCode

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With

        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub


    ''' <summary>
    ''' Takes the grid's first existing table style, so at least one must be present. Its column
    ''' styles are cleared first, so repeated calls rebuild the layout instead of appending
    ''' duplicate columns.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim tsTable As New DataGridTableStyle
        Dim tbColumn As DataGridTextBoxColumn
        Dim blColumn As DataGridBoolColumn
        Dim strField As String

        strField = Me.FieldName

        tsTable = dg.TableStyles.Item(0)

        With tsTable

            .GridColumnStyles.Clear()

            'Field name column

            tbColumn = New DataGridTextBoxColumn

            With tbColumn

                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "PartCode"
                .HeaderText = "Part Code"
                .ReadOnly = True
                .Width = 300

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

            'Parent Category column

            tbColumn = New DataGridTextBoxColumn

            With tbColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "CategoryCode"
                .HeaderText = "Category Code"
                .ReadOnly = True
                .Width = 150

            End With

            .GridColumnStyles.Add(tbColumn)

            tbColumn = New DataGridTextBoxColumn

            'Warranty Day column

            With tbColumn
                ' n0 shows whole numbers with group separators and no decimals, so 36000 appears
                ' as 36,000 in an English culture. Right alignment lines the digits up.
                .Format = "n0"
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .MappingName = "WarrantyDays"
                .HeaderText = "Warr. Days"
                .ReadOnly = True
                .Width = 100

            End With

            .GridColumnStyles.Add(tbColumn)

            tbColumn = New DataGridTextBoxColumn

            'Warranty Miles column

            With tbColumn
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "WarrantyMiles"
                .HeaderText = "Warr. Miles"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(tbColumn)


            tbColumn = New DataGridTextBoxColumn



            'Warranty Hours column

            With tbColumn

                .Format = "n0"
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .MappingName = "WarrantyHours"
                .HeaderText = "Warr. Hours"
                .ReadOnly = True
                .Width = 100

            End With

            .GridColumnStyles.Add(tbColumn)

            'Description column

            tbColumn = New DataGridTextBoxColumn

            With tbColumn

                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Description"
                .HeaderText = "Description"
                .ReadOnly = True
                ' The last column is made very wide to leave room for long descriptions.
                .Width = 5000

            End With

            .GridColumnStyles.Add(tbColumn)

            ' Binds the style to the DataTable named in CreateTable.
            .MappingName = "PartCodeTable"

        End With

        ' The style came from the grid itself, so it is added only when the collection does not
        ' already contain it.
        If Not dg.TableStyles.Contains(tsTable) Then
            dg.TableStyles.Add(tsTable)
        End If

    End Sub

    ''' <summary>
    ''' Returns NumericCriteria only when SortOrder is ID. Every other sort, including the default
    ''' PART CODE, takes string criteria, which fits the quoted comparisons in the select commands.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get

    End Property


End Class
