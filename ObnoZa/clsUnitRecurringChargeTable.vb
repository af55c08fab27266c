Public Class clsUnitRecurringChargeTable
    Inherits clsTableStandard

    Protected Const sortUnitCode As String = "UNIT CODE"
    Protected Const sortCostCode As String = "COST CODE"
    Public Const sortUnitID As String = "UNIT ID"

    'each field in UnitRecurringChargeTable
    Public fldIntUnitRecurringChargeID As Integer = 0
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldIntCostID As Integer = 0
    'added to make screen easier to read
    Public fldStrCostCode As String = Space(0)
    ''' <summary>
    ''' CDate(Nothing) is Date.MinValue (1 Jan 0001). GetCurrentRow uses it for a DBNull date as
    ''' well.
    ''' </summary>
    Public fldDStartDate As Date = CDate(Nothing)  '***missing as of 8/31/01
    Public fldDStopDate As Date = CDate(Nothing)
    Public fldStrDescription As String = Space(0)
    Public fldSngAmount As Single = 0

    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("UnitRecurringChargeID", System.Type.GetType("System.Int32"))
            .Add("UnitID", System.Type.GetType("System.Int32"))
            .Add("CostID", System.Type.GetType("System.Int32"))
            .Add("StartDate", System.Type.GetType("System.DateTime"))
            .Add("StopDate", System.Type.GetType("System.DateTime"))
            .Add("Description", System.Type.GetType("System.String"))
            .Add("Amount", System.Type.GetType("System.Double"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "UnitRecurringChargeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        'unitMasterTable
        '****Note: this gets more information than the table is able to contain and display
        'and is used for several programs, but this function should give what is needed
        Return "SELECT TOP " & intMaxRecords.ToString & " UnitRecurringChargeTable.SystemID, UnitRecurringChargeTable.UnitRecurringChargeID, UnitRecurringChargeTable.UnitID, UnitRecurringChargeTable.CostID, UnitRecurringChargeTable.StartDate, UnitRecurringChargeTable.StopDate, UnitRecurringChargeTable.Description, UnitRecurringChargeTable.Amount, UnitMasterTable.UnitCode, UnitMasterTable.Active, CostCodeTable.CostCode FROM UnitRecurringChargeTable INNER JOIN UnitMasterTable ON UnitRecurringChargeTable.UnitID = UnitMasterTable.UnitID INNER JOIN CostCodeTable ON UnitRecurringChargeTable.CostID = CostCodeTable.CostID "
    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim search As String = Space(0)
        Dim orderBy As String = Space(0)
        ' Doubling each single quote keeps the criteria inside the SQL string literal, so a code
        ' like O'Hara is sent as O''Hara and the statement still parses.
        Dim criteria As String = Replace(strCriteria, "'", "''")
        Select Case strSortOrder
            Case sortCostCode
                orderBy = "CostCodeTable.CostCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch      'Code for EXACT and Code for CONTAINS
                    Case "EXACT"
                        search = " Where CostCodeTable.CostCode  = '" & criteria & "' "
                    Case "CONTAINS"
                        search = " Where CostCodeTable.CostCode Like '%" & criteria & "%' "
                    Case Else
                        'seem to scroll from the far left instead of the criteria at left count
                        'need full criteria to get to match entry, not just one letter
                        search = " Where CostCodeTable.CostCode  >= '" & criteria & "' "
                End Select
            Case sortUnitID
                ' Only this branch reads strCriteria through Val instead of the quoted copy, and
                ' it ignores strTypeSearch. Val("12abc") gives 12 and an empty criteria gives 0.
                ' InvariantCulture keeps a "." decimal separator in the SQL whatever the machine
                ' culture.
                search = " Where UnitRecurringChargeTable.UnitID  = " & Val(strCriteria).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
                orderBy = "UnitRecurringChargeTable.UnitID, CostCodeTable.CostCode"
            Case Else
                'sortUnitCode
                orderBy = "UnitMasterTable.UnitCode, CostCodeTable.CostCode"
                Select Case strTypeSearch      'Code for EXACT and Code for CONTAINS
                    Case "EXACT"
                        search = " Where UnitMasterTable.UnitCode  = '" & criteria & "' "
                    Case "CONTAINS"
                        search = " Where UnitMasterTable.UnitCode Like '%" & criteria & "%' "
                    Case Else
                        'seem to scroll from the far left instead of the criteria at left count
                        'need full criteria to get to match entry, not just one letter
                        search = " Where UnitMasterTable.UnitCode  >= '" & criteria & "' "
                End Select
        End Select

        If Filter = "ACTIVE" Then
            ' The AND clause is valid only because every branch above sets search to a Where
            ' clause. A new branch that leaves search empty would produce an AND with no WHERE.
            search = search & " AND UnitMasterTable.Active = 1 "
        End If

        ' TOP intMaxRecords is applied after the ORDER BY, so the sort order decides which rows
        ' survive the row limit.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & search & " Order By " & orderBy & ";"
    End Sub

    Protected Overrides Sub CreateLookForward()
        'not in table
    End Sub

    Protected Overrides Sub CreateLookBackward()
        'not in table
    End Sub

    Protected Overrides Sub CreateLookCode()
        'not in table
    End Sub

    Protected Overrides Sub CreateLookID()
        'not in table
    End Sub


    Protected Overrides Sub GetCurrentRow()

        ' traps for a detached row, a null row, a non-loaded row
        Dim boolNull As Boolean = False
        If IsNothing(drCurrentRow) Then
            boolNull = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            boolNull = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            boolNull = True
        End If

        If Not boolNull Then
            fldIntUnitRecurringChargeID = CInt(drCurrentRow("UnitRecurringChargeID"))
            fldIntUnitID = CInt(drCurrentRow("UnitID"))
            If Not IsDBNull(drCurrentRow("UnitCode")) Then
                fldStrUnitCode = CStr(drCurrentRow("UnitCode"))
            Else
                fldStrUnitCode = Space(0)
            End If
            ' Active and the Description and Amount columns below are read without a DBNull check,
            ' so those columns must hold values. UnitCode, Active and CostCode come from the
            ' joins, not from the columns CreateTable defines.
            fldB_Active = CBool(drCurrentRow("Active"))

            fldIntCostID = CInt(drCurrentRow("CostID"))
            If Not IsDBNull(drCurrentRow("CostCode")) Then
                fldStrCostCode = CStr(drCurrentRow("CostCode"))
            Else
                fldStrCostCode = Space(0)
            End If

            If Not IsDBNull(drCurrentRow("StartDate")) Then
                fldDStartDate = CDate(drCurrentRow("StartDate"))
            Else
                fldDStartDate = CDate(Nothing)
            End If
            If Not IsDBNull(drCurrentRow("StopDate")) Then
                fldDStopDate = CDate(drCurrentRow("StopDate"))
            Else
                fldDStopDate = CDate(Nothing)
            End If

            fldStrDescription = CStr(drCurrentRow("Description"))
            ' Amount is a Double in the table but Single here, so large amounts lose precision.
            ' For example, 1234567.89 is stored as 1234567.875.
            fldSngAmount = CSng(drCurrentRow("Amount"))
        Else
            'create a blank,  unused entry
            fldIntUnitRecurringChargeID = 0
            ' A blank entry has UnitRecurringChargeID 0, while UnitID and CostID are set to 1, not
            ' 0.
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldB_Active = True
            fldIntCostID = 1
            fldDStartDate = CDate(Nothing)
            fldDStopDate = CDate(Nothing)
            fldStrCostCode = Space(0)
            fldStrDescription = Space(0)
            fldSngAmount = 0
        End If
    End Sub


    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitCode"
        End Get
    End Property


    Public Overrides Sub InitializeClass()
        TableName = "UnitRecurringChargeTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        ' sortUnitID is not offered in this list. It takes effect only when SortOrder is set to it
        ' directly.
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortCostCode)
        End With
        ' These defaults select the active unit-code list using FIND FIRST until the user changes
        ' them.
        SortOrder = sortUnitCode    'UnitCode

        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        'call to make the select sql statement for the functions, creates dtInfo
        InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'purpose: Sets the property of a datagrid to show the fields of the
        '         UnitRecurringChargeTable.  It will show all of the records in dtinfo
        'Used by: universal class
        'Needs:   A DataGrid, (already created on the form)
        'Returns: Nothing.
        'Calls:   Nothing.
        'Written: 1/20/03

        Dim ts1 As New DataGridTableStyle

        ' mappingname is the database table fieldname
        Dim strField As String
        strField = FieldName

        ' The grid must already have at least one table style, or Item(0) fails.
        ts1 = dg.TableStyles.Item(0)
        Dim StringNullReplaceCol As New DataGridTextBoxColumn
        With StringNullReplaceCol
            .Format = ""
            .FormatInfo = Nothing
            ' format is a special way of implementing numeric and text values
            ' examples are the monetary description for different countries
            ' and the date displays - the FormatInfo has to be Nothing

            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 100
        End With
        ts1.GridColumnStyles.Add(StringNullReplaceCol)

        'Create the Boolean Column  (May be in next version of dataGrid)
        Dim bColumn As New DataGridBoolColumn()
        With bColumn
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ts1.GridColumnStyles.Add(bColumn)

        StringNullReplaceCol = New DataGridTextBoxColumn
        With StringNullReplaceCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CostCode"
            .HeaderText = "Cost Code"
            .ReadOnly = True
            .Width = 200
        End With
        ts1.GridColumnStyles.Add(StringNullReplaceCol)

        StringNullReplaceCol = New DataGridTextBoxColumn
        With StringNullReplaceCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "StartDate"
            .HeaderText = "Start Date"
            .ReadOnly = True
            .Width = 100
        End With
        ts1.GridColumnStyles.Add(StringNullReplaceCol)

        StringNullReplaceCol = New DataGridTextBoxColumn
        With StringNullReplaceCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "StopDate"
            .HeaderText = "Stop Date"
            .ReadOnly = True
            .Width = 100
        End With
        ts1.GridColumnStyles.Add(StringNullReplaceCol)

        StringNullReplaceCol = New DataGridTextBoxColumn
        With StringNullReplaceCol
            ' format is a special way of implementing numeric and text values
            ' examples are the monetary description for different countries
            ' and the date displays - the FormatInfo has to be Nothing
            .Format = "c"
            .FormatInfo = Nothing

            .MappingName = "Amount"
            .HeaderText = "Amount"
            .ReadOnly = True
            .Width = 100
        End With
        ts1.GridColumnStyles.Add(StringNullReplaceCol)

        StringNullReplaceCol = New DataGridTextBoxColumn
        With StringNullReplaceCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Description"
            .HeaderText = "Description"
            .ReadOnly = True
            'least important information
            .Width = 1000
        End With
        ts1.GridColumnStyles.Add(StringNullReplaceCol)

        ' This must match dtMaster.TableName set in CreateTable, or the grid will not apply these
        ' column styles.
        ts1.MappingName = "UnitRecurringChargeTable"
        dg.TableStyles.Add(ts1)
    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'purpose: Give the format to the MainForm so it knows 
            '         if the criteria for SortOrder is a string or an Integer.
            'Used by: MainForm
            'Needs:
            'Returns: Integer: 0=text,  1=number
            'Calls:   Nothing. Nothing.
            'Written: 1/20/03
            'Revised: 4/1/06 - added between types - integers
            Select Case SortOrder
                ' Only the UnitID sort reports numeric criteria, matching the Val parsing in
                ' CreateSelectCommand.
                Case sortUnitID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
