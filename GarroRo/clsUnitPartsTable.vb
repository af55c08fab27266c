' Builds a read-only listing of units joined to their parts, model codes and warranty figures,
' with search, sort and filter choices and grid styling for the list. InitializeClass fills the
' choice lists, sets the defaults and prepares the data table. CreateSelectCommand turns the
' chosen sort order, search type, filter, criteria and system into one SQL statement.
' GetCurrentRow then copies whichever row is current into the public fields, and SetDataGrid lays
' out the columns for display. Only the select path is built here.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient

Public Class clsUnitPartsTable
	Inherits clsTableStandard
	
	
	''' <summary>
	''' These texts are both the entries offered in colSortOrders and the values CreateSelectCommand
	''' compares strSortOrder against, so a change to one text must hold for both.
	''' </summary>
	Protected Const sortUnitCode As String = "UNIT CODE"
	Protected Const sortPartCode As String = "PART CODE"
	Protected Const sortModelCode As String = "MODEL CODE"
	
    Public fldStrUnitCode As String = Space(0)
    ''' <summary>
    ''' Starts True, but GetCurrentRow sets it to False when there is no row or the Active column is
    ''' null.
    ''' </summary>
    Public fldB_Active As Boolean = True
	
	
	Public fldStrPartCode As String = Space(0)
	Public fldStrModelCode As String = Space(0)
	Public fldStrDescription As String = Space(0)
    ''' <summary>
    ''' The three warranty figures fall back to 0 when the column is null, which matches the "0"
    ''' NullText the grid shows for them.
    ''' </summary>
    Public fldIntWarrantyDays As Integer = 0
    Public fldIntWarrantyMiles As Integer = 0
    Public fldIntWarrantyHours As Integer = 0

    Public fldStrCategoryCode As String = Space(0)


    ''' <summary>
    ''' Column names here must match the names the query returns and the grid MappingNames; the
    ''' table name must equal the table style MappingName set in SetDataGrid, or the grid ignores
    ''' that style.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add(New DataColumn("UnitCode", Type.GetType("System.String")))
            .Add(New DataColumn("ModelCode", Type.GetType("System.String")))
            .Add(New DataColumn("PartCode", Type.GetType("System.String")))
            .Add(New DataColumn("CategoryCode", Type.GetType("System.String")))
            .Add(New DataColumn("Description", Type.GetType("System.String")))
            .Add(New DataColumn("WarrantyDays", Type.GetType("System.Int32")))
            .Add(New DataColumn("WarrantyMiles", Type.GetType("System.Int32")))
            .Add(New DataColumn("WarrantyHours", Type.GetType("System.Int32")))
            .Add(New DataColumn("SystemID", Type.GetType("System.Int32")))
        End With

        dtMaster.TableName = "UnitPartsTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
	
    ''' <summary>
    ''' TOP caps the list at intMaxRecords rows. The left outer joins keep units that have no parts
    ''' or no model, with those columns null. CreateSelectCommand appends the WHERE and ORDER BY
    ''' text to this string.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT DISTINCT TOP " & intMaxRecords.ToString() & " UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ModelCodeTable.ModelCode, UnitMasterTable.Active, UnitPartsView.* " & _
                        "From UnitMasterTable " & _
                            "Left Outer Join UnitPartsView ON UnitMasterTable.UnitID = UnitPartsView.UnitID " & _
                            "Left Outer Join ModelCodeTable ON ModelCodeTable.ModelID = UnitMasterTable.ModelID "
    End Function
	
	
    Protected Overrides Sub CreateDeleteCommand()

    End Sub
	
    Protected Overrides Sub CreateInsertCommand()

    End Sub
	
    Protected Overrides Sub CreateSelectCommand()

        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)
        ' Doubling single quotes keeps criteria such as O'Ring inside the SQL string literal: it
        ' becomes O''Ring.
        Dim strCriteria As String = Replace(Criteria, "'", "''")

        ' The sort order picks both the column searched and the ordering, so the column being
        ' searched always leads the sort.
        Select Case strSortOrder
            Case sortPartCode
                strOrderBy = "UnitPartsView.PartCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitPartsView.PartCode  = '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where UnitPartsView.PartCode Like '%" & strCriteria & "%' "
                    ' FIND FIRST, and any other search type, uses >=. Together with the ORDER BY
                    ' this starts the list at the first matching code: criteria B under UNIT CODE
                    ' lists B100, then C200, and so on, up to the TOP limit.
                    Case Else
                        strWhere = " Where UnitPartsView.PartCode  >= '" & strCriteria & "' "
                End Select
            Case sortModelCode
                strOrderBy = "ModelCodeTable.ModelCode, UnitPartsView.PartCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where ModelCodeTable.ModelCode  = '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where ModelCodeTable.ModelCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where ModelCodeTable.ModelCode  >= '" & strCriteria & "' "
                End Select
            ' Any sort order other than part code or model code, including UNIT CODE, searches and
            ' sorts by unit code.
            Case Else   ' sortUnitCode
                strOrderBy = "UnitMasterTable.UnitCode, UnitPartsView.PartCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitMasterTable.UnitCode  = '" & strCriteria & "' "
                    Case "CONTAINS"
                        strWhere = " Where UnitMasterTable.UnitCode Like '%" & strCriteria & "%' "
                    Case Else
                        strWhere = " Where UnitMasterTable.UnitCode  >= '" & strCriteria & "' "
                End Select
        End Select

        ' NO FILTER adds no condition, so inactive units are listed as well.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND UnitMasterTable.Active = 1 "
        End If

        ' Every branch above starts strWhere with a Where clause, so these AND conditions always
        ' follow a condition. The list is also limited to the current SystemID.
        strWhere = strWhere & " AND (UnitMasterTable.SystemID = " & SystemID & ") "

        ' Example: sort PART CODE, search CONTAINS, criteria O'Ring, filter ACTIVE and SystemID 3
        ' produce the base select followed by Where UnitPartsView.PartCode Like '%O''Ring%' AND
        ' UnitMasterTable.Active = 1 AND (UnitMasterTable.SystemID = 3) Order By
        ' UnitPartsView.PartCode, UnitMasterTable.UnitCode;
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

    End Sub
	
    Protected Overrides Sub CreateUpdateCommand()

    End Sub
	
    Protected Overrides Sub CreateLookForward()

    End Sub
	
    Protected Overrides Sub CreateLookBackward()

    End Sub
	
    Protected Overrides Sub CreateLookCode()

    End Sub
	
    Protected Overrides Sub CreateLookID()

    End Sub
	
    Protected Overrides Sub GetCurrentRow()

        ' An empty record set (as while a reload clears the table) leaves no current row: the
        ' fields are blank, as for a unit without parts.
        If IsNothing(drCurrentRow) Then
            fldStrUnitCode = Space(0)
            fldB_Active = False
            fldStrModelCode = Space(0)
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldIntWarrantyDays = 0
            fldIntWarrantyMiles = 0
            fldIntWarrantyHours = 0
            fldStrCategoryCode = Space(0)
            Return
        End If
        ' Each column is checked for DBNull because the outer joins leave part and model columns
        ' null for a unit with no parts. Null strings become empty, numbers become 0 and Active
        ' becomes False.
        If Not IsDBNull(drCurrentRow.Item("UnitCode")) Then
            fldStrUnitCode = drCurrentRow.Item("UnitCode")
        Else
            fldStrUnitCode = Space(0)
        End If
        ' Active comes from the query's UnitMasterTable.Active column, not from one of the columns
        ' declared in CreateTable.
        If Not IsDBNull(drCurrentRow.Item("Active")) Then
            fldB_Active = drCurrentRow.Item("Active")
        Else
            fldB_Active = False
        End If

        If Not IsDBNull(drCurrentRow.Item("ModelCode")) Then
            fldStrModelCode = drCurrentRow.Item("ModelCode")
        Else
            fldStrModelCode = Space(0)
        End If
        If Not IsDBNull(drCurrentRow.Item("PartCode")) Then
            fldStrPartCode = drCurrentRow.Item("PartCode")
        Else
            fldStrPartCode = Space(0)
        End If
        If Not IsDBNull(drCurrentRow.Item("Description")) Then
            fldStrDescription = drCurrentRow.Item("Description")
        Else
            fldStrDescription = Space(0)
        End If
        If Not IsDBNull(drCurrentRow.Item("WarrantyDays")) Then
            fldIntWarrantyDays = drCurrentRow.Item("WarrantyDays")
        Else
            fldIntWarrantyDays = 0
        End If
        If Not IsDBNull(drCurrentRow.Item("WarrantyMiles")) Then
            fldIntWarrantyMiles = drCurrentRow.Item("WarrantyMiles")
        Else
            fldIntWarrantyMiles = 0
        End If
        If Not IsDBNull(drCurrentRow.Item("WarrantyHours")) Then
            fldIntWarrantyHours = drCurrentRow.Item("WarrantyHours")
        Else
            fldIntWarrantyHours = 0
        End If
        If Not IsDBNull(drCurrentRow.Item("CategoryCode")) Then
            fldStrCategoryCode = drCurrentRow.Item("CategoryCode")
        Else
            fldStrCategoryCode = Space(0)
        End If
    End Sub
	
    Protected Overrides Sub SaveCurrentRow()

    End Sub
	
	Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
		
		
	End Sub
	
	''' <summary>
	''' SetDataGrid reads this property. It names the unit code column.
	''' </summary>
	Public Overrides ReadOnly Property FieldName() As String
		Get
			FieldName = "UnitCode"
		End Get
    End Property
	
	''' <summary>
	''' The defaults are the ACTIVE filter, the UNIT CODE sort and the FIND FIRST search, so the
	''' first load lists active units ordered by unit code, starting from the criteria. Each default
	''' is one of the entries added to its list just before it. InitializeDataTable comes last,
	''' after all the choices are set.
	''' </summary>
	Public Overrides Sub InitializeClass()
        
		MyBase.TableName = "UnitPartsTable"
        
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
		
		MyBase.Filter = "ACTIVE"
        
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortPartCode)
            .Add(sortModelCode)
        End With

        MyBase.SortOrder = sortUnitCode
        
        
        ' These texts must match the EXACT and CONTAINS cases in CreateSelectCommand; FIND FIRST
        ' reaches the >= branch through Case Else.
        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        MyBase.TypeSearch = "FIND FIRST"
        
        InitializeDataTable()
        
    End Sub
	
	
	''' <summary>
	''' Builds one read-only column style per displayed field, in the order the grid shows them,
	''' which differs from the column order in the data table. SystemID has no style, so it is not
	''' shown.
	''' </summary>
	Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim MyTableStyle As New DataGridTableStyle
        Dim strName As String
        Dim IconColumn As DataGridBoolColumn

        strName = FieldName

        ' A table style the grid already has is reused and these columns are appended to it;
        ' otherwise the new style created above is used.
        If dg.TableStyles.Count > 0 Then MyTableStyle = dg.TableStyles.Item(0)
        Dim FormatColumn As New DataGridTextBoxColumn

        With FormatColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            ' Disabling the text box together with ReadOnly stops any cell from being edited in
            ' the grid.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        MyTableStyle.GridColumnStyles.Add(FormatColumn)

        FormatColumn = New DataGridTextBoxColumn
        With FormatColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ModelCode"
            .HeaderText = "Model Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 120
        End With
        MyTableStyle.GridColumnStyles.Add(FormatColumn)

        

        'Active
        IconColumn = New DataGridBoolColumn
        ' A bool column shows Active as a check box instead of text.
        With IconColumn
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        MyTableStyle.GridColumnStyles.Add(IconColumn)


        'PartCode
        FormatColumn = New DataGridTextBoxColumn
        With FormatColumn
            .Format = ""
            .FormatInfo = Nothing
            ' Blank NullText shows the null part columns of a unit without parts as empty cells,
            ' not as the default null text.
            .NullText = Space(0)
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200
        End With
        'Add the column style to the grid table style.
        MyTableStyle.GridColumnStyles.Add(FormatColumn)

        'Category
        FormatColumn = New DataGridTextBoxColumn
        With FormatColumn
            .Format = ""
            .FormatInfo = Nothing
            .NullText = Space(0)
            .MappingName = "CategoryCode"
            .HeaderText = "Category Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 120
        End With
        'Add the column style to the grid table style.
        MyTableStyle.GridColumnStyles.Add(FormatColumn)

        'WarrantyDays
        FormatColumn = New DataGridTextBoxColumn
        With FormatColumn
            .Format = ""
            .FormatInfo = Nothing
            ' A null warranty figure is shown as 0, the same value GetCurrentRow puts in the
            ' field.
            .NullText = "0"
            .MappingName = "WarrantyDays"
            .HeaderText = "Warranty Days"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        'Add the column style to the grid table style.
        MyTableStyle.GridColumnStyles.Add(FormatColumn)

        'WarrantyMiles
        FormatColumn = New DataGridTextBoxColumn
        With FormatColumn
            .Format = ""
            .FormatInfo = Nothing
            .NullText = "0"
            .MappingName = "WarrantyMiles"
            .HeaderText = "Warranty Miles"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        'Add the column style to the grid table style.
        MyTableStyle.GridColumnStyles.Add(FormatColumn)

        'WarrantyHours
        FormatColumn = New DataGridTextBoxColumn
        With FormatColumn
            .Format = ""
            .FormatInfo = Nothing
            .NullText = "0"
            .MappingName = "WarrantyHours"
            .HeaderText = "Warranty Hours"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        'Add the column style to the grid table style.
        MyTableStyle.GridColumnStyles.Add(FormatColumn)

        'Description
        FormatColumn = New DataGridTextBoxColumn
        With FormatColumn
            .Format = ""
            .FormatInfo = Nothing
            .NullText = Space(0)
            .MappingName = "Description"
            .HeaderText = "Description"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' The wide last column lets long descriptions show without wrapping, and the grid can
            ' scroll sideways to read them.
            .Width = 1000
        End With
        'Add the column style to the grid table style.
        MyTableStyle.GridColumnStyles.Add(FormatColumn)

        ' This must equal the dtMaster.TableName set in CreateTable so the grid applies this style
        ' to the bound table.
        MyTableStyle.MappingName = "UnitPartsTable"
        ' The Contains check keeps the grid from receiving a second copy of a style it already
        ' holds, as happens when the style was taken from the grid above.
        If Not dg.TableStyles.Contains(MyTableStyle) Then dg.TableStyles.Add(MyTableStyle)

    End Sub
	
	''' <summary>
	''' String criteria fits the select, which compares the search text as quoted SQL string
	''' literals.
	''' </summary>
	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get
			TypeCriteria = eTypeCriteria.StringCriteria
		End Get
	End Property
	
End Class
