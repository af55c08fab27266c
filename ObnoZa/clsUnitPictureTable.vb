' Lists unit pictures joined to their unit code, unit active flag and assembly code, using the
' list machinery inherited from clsTableStandard. InitializeClass registers the filters, sort
' orders and search types, sets their defaults and then calls InitializeDataTable.
' CreateSelectCommand turns the current sort order, search type, criteria and filter into a WHERE
' and ORDER BY clause, and appends them to GetBasicSelectCommand. GetCurrentRow copies
' drCurrentRow into the public fld fields, and SetDataGrid adds the display columns to the grid.
Imports FWShared.MiscFunctions
Imports FWRptShared
Imports System.Data.SqlClient
Imports System.Windows.Forms


Public Class clsUnitPictureTable
	Inherits clsTableStandard



    '/ Declarations
    '/ Sort Fields -----------------------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Const sortUnitCode As String = "UNIT CODE"
    Protected Const sortAssemblyCode As String = "ASSEMBLY CODE"
    ''' <summary>
    ''' Public, unlike the other two sort keys, and it is not added to colSortOrders in
    ''' InitializeClass.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    '/ Unit Picture Table ----------------------------------------------------------------------------------------------------------------------------------------------------------
    Public fldIntUnitPictureID As Integer = 0
    Public fldIntUnitID As Integer = 0															'/ Unit ID
    Public fldStrUnitCode As String = Space$(0)							'/ Unit Code
    Public fldB_Active As Boolean = True
    Public fldIntAssemblyID As Integer = 0
    Public fldStrAssemblyCode As String = Space$(0)
    Public fldStrDescription As String = Space$(0)
    Public fldStrFileName As String = Space$(0)


    '/ Create Table
    '/--------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Overrides Sub CreateTable()
        ' Column order matters here: GetCurrentRow reads index 1, which is UnitID in this order.
        With dtMaster.Columns
            '/pictureTable
            .Add("UnitPictureID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("AssemblyID", Type.GetType("System.Int32"))
            .Add("Description", Type.GetType("System.String"))
            .Add("FileName", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        '/ Name The Table
        dtMaster.TableName = "UnitPictureTable"
        '/ Add The Table To The DataSet
        dsMaster1.Tables.Add(dtMaster)
    End Sub


	Protected Overrides Function GetBasicSelectCommand() As String

		' TOP caps the rows at intMaxRecords. Both joins are inner, so a picture whose unit or
		' assembly has no matching row is not returned. The trailing space lets a WHERE clause be
		' appended directly.
		Return "SELECT TOP " & intMaxRecords.ToString & " UnitPictureTable.SystemID, " & _
			"UnitPictureTable.UnitPictureID, " & _
			"UnitPictureTable.UnitID, " & _
			"UnitPictureTable.AssemblyID, " & _
			"UnitPictureTable.Description, " & _
			"UnitPictureTable.FileName, " & _
			"UnitMasterTable.UnitCode, " & _
			"UnitMasterTable.Active, " & _
			"AssemblyCodeTable.AssemblyCode " & _
			"FROM UnitPictureTable " & _
			"INNER JOIN UnitMasterTable " & _
			"ON UnitPictureTable.UnitID = UnitMasterTable.UnitID " & _
			"INNER JOIN AssemblyCodeTable " & _
			"ON UnitPictureTable.AssemblyID = AssemblyCodeTable.AssemblyID "
	End Function


	'/ Create Select Command
    '/--------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space$(0)
        Dim strOrderBy As String = Space$(0)

        ' Every branch assigns both strWhere and strOrderBy, so a WHERE clause always exists by
        ' the time the ACTIVE filter appends its AND.
        Select Case strSortOrder



            Case sortAssemblyCode
                ' UnitCode is the second key, so units under the same assembly code come out in a
                ' stable order.
                strOrderBy = "AssemblyCodeTable.AssemblyCode, UnitMasterTable.UnitCode"

				Select Case strTypeSearch

              		Case "EXACT"
                 		 ' Single quotes are doubled so the criteria stays inside the SQL literal;
                 		 ' for example, AB'C becomes AB''C.
                 		 strWhere = " Where AssemblyCodeTable.AssemblyCode  = '" & Replace(strCriteria, "'", "''") & "' "
					Case "CONTAINS"
             		    strWhere = " Where AssemblyCodeTable.AssemblyCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
					Case Else
                     ' FIND FIRST falls here. With >=, criteria M returns codes from M onward, so
                     ' the list starts at the first match instead of showing only exact hits.
                     strWhere = " Where AssemblyCodeTable.AssemblyCode  >= '" & Replace(strCriteria, "'", "''") & "' "
				End Select



            Case sortUnitID
                ' Val reads only the leading number, so 12abc gives 12. The result is a Double,
                ' which goes in unquoted, and the invariant culture keeps any decimal point as a
                ' period.
                strWhere = " Where UnitPictureTable.UnitID  = " & Val(strCriteria).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
                strOrderBy = "UnitPictureTable.UnitID, AssemblyCodeTable.AssemblyCode"

			Case Else
                ' Unit code ordering is the default for sortUnitCode and any unrecognised sort
                ' order.
                strOrderBy = "UnitMasterTable.UnitCode, AssemblyCodeTable.AssemblyCode"

				Select Case strTypeSearch

					Case "EXACT"
                     strWhere = " Where UnitMasterTable.UnitCode  = '" & Replace(strCriteria, "'", "''") & "' "
					Case "CONTAINS"
                     strWhere = " Where UnitMasterTable.UnitCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
					Case Else
                     strWhere = " Where UnitMasterTable.UnitCode  >= '" & Replace(strCriteria, "'", "''") & "' "
				End Select

        End Select

        ' The ACTIVE filter uses the unit's Active flag from UnitMasterTable, not any flag on the
        ' picture row.
        If Filter = "ACTIVE" Then

            strWhere = strWhere & " AND UnitMasterTable.Active = 1 "

        End If


        ' The finished text is the basic select, then the WHERE clause, then the ORDER BY clause
        ' and a terminating semicolon.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                                    strWhere & _
                                    " Order By " & _
                                    strOrderBy & _
                                    ";"

    End Sub


	'/Create Look Forward
	'/--------------------------------------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub CreateLookForward()

	End Sub


	'/ Create Look Backward
	'/--------------------------------------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub CreateLookBackward()

	End Sub


	'/ Create Look Code
	'/--------------------------------------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub CreateLookCode()

	End Sub


	'/ Create Look ID
	'/--------------------------------------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub CreateLookID()

	End Sub


    '/ Get Current Row
    '/--------------------------------------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub GetCurrentRow()

		Dim blnNoRecord As Boolean = false

          ' A row counts as missing when there is none, when it is marked deleted, or when its
          ' UnitID column is null. Reading items of a deleted row would throw.
          If IsNothing(drCurrentRow) Then

            blnNoRecord = true

          ElseIf drCurrentRow.RowState = DataRowState.Deleted Then

            blnNoRecord = true



		ElseIf IsDBNull(drCurrentRow.Item(1)) Then

			blnNoRecord = true

		End If


		If Not blnNoRecord Then
			fldIntUnitPictureID = drCurrentRow.Item("UnitPictureID")
			fldIntUnitID = drCurrentRow.Item("UnitID")

			' UnitCode and AssemblyCode come from joined tables, so they are checked for DBNull
			' and fall back to an empty string.
			If Not IsDBNull(drCurrentRow.Item("UnitCode")) Then
				fldStrUnitCode = drCurrentRow.Item("UnitCode")
			Else
				fldStrUnitCode = Space(0)
			End If

			' Active is assigned straight to a Boolean; it comes from the unit master row, not
			' from UnitPictureTable.
			fldB_Active = drCurrentRow.Item("Active")
			fldIntAssemblyID = drCurrentRow.Item("AssemblyID")

			If Not IsDBNull(drCurrentRow.Item("AssemblyCode")) Then
				fldStrAssemblyCode = drCurrentRow.Item("AssemblyCode")
			Else
				fldStrAssemblyCode = Space(0)
			End If

			fldStrDescription = drCurrentRow.Item("Description")
			fldStrFileName = drCurrentRow.Item("FileName")

		Else

            ' With no row, the picture ID resets to 0, while the unit and assembly IDs are set to
            ' 1 rather than 0.
            fldIntUnitPictureID = 0
            fldIntUnitID = 1
            fldStrUnitCode = Space$(0)
            fldB_Active = True
            fldIntAssemblyID = 1
            fldStrAssemblyCode = Space$(0)
            fldStrDescription = Space$(0)
            fldStrFileName = Space$(0)

		End If

	End Sub


    '/Field Name
    '/--------------------------------------------------------------------------------------------------------------------------------------------------
	Public Overrides ReadOnly Property FieldName() As String
		Get
            ' SetDataGrid reads this value into strAvoid.
            FieldName = "UnitCode"
		End Get
    End Property


    '/ Initialize Class
    '/--------------------------------------------------------------------------------------------------------------------------------------------------
	Public Overrides Sub InitializeClass()
        '/ Variables
        TableName = "UnitPictureTable"
        '/ Define Filters
        colFilters.Add("ACTIVE")
        colFilters.Add("NO FILTER")
        ' Filter takes one of the strings just added; CreateSelectCommand compares against ACTIVE.
        Filter = "ACTIVE"
		'/ Define Sort Orders
        colSortOrders.Add(sortUnitCode)
		colSortOrders.Add(sortAssemblyCode)

        ' The list opens in unit code order; sortUnitID is not offered as a choice here.
        SortOrder = sortUnitCode
		'/ Define Searches
		colSearches.Add("EXACT")
		colSearches.Add("FIND FIRST")
		colSearches.Add("CONTAINS")
        ' FIND FIRST has no explicit Case in CreateSelectCommand; it reaches the >= comparison
        ' through Case Else.
        TypeSearch = "FIND FIRST"
        '/ Initialize Data Table including DataSet
        InitializeDataTable()
    End Sub


    '/ Set Data Grid
    '/--------------------------------------------------------------------------------------------------------------------------------------------------
	Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim dgts As New DataGridTableStyle
        Dim strAvoid As String
		Dim dgtc As DataGridTextBoxColumn
		Dim dgtcBool As DataGridBoolColumn

		strAvoid = Me.FieldName
		' Reuses the grid's first existing table style, so dg must already hold at least one.
		dgts = dg.TableStyles(0)

		'/Unit Code
        dgtc = New DataGridTextBoxColumn
        With dgtc
            ' An empty Format with no FormatInfo shows the value's plain text.
            .Format = ""
			.FormatInfo = Nothing
			.MappingName = "UnitCode"
			.HeaderText = "Unit Code"
			.ReadOnly = True
            .Width = 100
        End With
		' Columns appear in the order they are added: Unit Code, Active, Assembly Code,
		' Description.
		dgts.GridColumnStyles.Add(dgtc)

		'/Active 
		dgtcBool = New DataGridBoolColumn
		With dgtcBool
            ' Active is a column of the query result, so the bool column binds to it by name.
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
		dgts.GridColumnStyles.Add(dgtcBool)

		'/Assembly Code
        dgtc = New DataGridTextBoxColumn


		With dgtc

			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "AssemblyCode"
			.HeaderText = "Assembly Code"
            .ReadOnly = True
            .Width = 200
        End With
		dgts.GridColumnStyles.Add(dgtc)

		dgtc = New DataGridTextBoxColumn


		With dgtc


            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Description"
            .HeaderText = "Description"
            .ReadOnly = True
            ' The Description column is very wide so long descriptions are not cut off. FileName
            ' is not shown in the grid.
            .Width = 1000
		End With
		dgts.GridColumnStyles.Add(dgtc)


        ' The mapping name must equal dtMaster.TableName, UnitPictureTable, for the grid to apply
        ' these column styles to the bound table.
        dgts.MappingName = "UnitPictureTable"
        dg.TableStyles.Add(dgts)
    End Sub


	Public Overrides ReadOnly  Property TypeCriteria() As Integer
        Get
            ' Criteria are numeric only for the unit ID sort, matching the unquoted Val criteria
            ' in CreateSelectCommand. Every other sort uses quoted string criteria.
            Select Case SortOrder
				Case sortUnitID
                TypeCriteria = eTypeCriteria.NumericCriteria

				Case Else
                TypeCriteria = eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
