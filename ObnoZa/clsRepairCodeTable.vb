' Wraps the RepairCodeTable rows, joined to their cost and assembly codes, as a searchable,
' sortable list built on clsTableStandard. InitializeClass fills the filter, sort and search
' choices, sets their defaults and then builds dtMaster. The overridden Create methods each write
' SQL into the shared cmdSQLSelect, using strSortOrder, strCriteria, strTypeSearch and Filter.
' GetCurrentRow copies drCurrentRow into the public fld fields, and SetDataGrid lays out a
' read-only grid whose mapping names match dtMaster's table and columns.
Imports System.data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Public Class clsRepairCodeTable
    Inherits clsTableStandard

    ''' <summary>
    ''' These names are the keys matched in CreateSelectCommand and TypeCriteria. sortRepairID is
    ''' not added to colSortOrders in InitializeClass, but TypeCriteria still tests for it.
    ''' </summary>
    Public Const sortRepairCode = "REPAIR CODE"
    Public Const sortRepairID As String = "REPAIR ID"
    Public Const sortCostCode As String = "COST CODE"
    Public Const sortAssemblyCode As String = "ASSEMBLY CODE"
    ''' <summary>
    ''' The fld fields hold the current row's values as set by GetCurrentRow. The cost and assembly
    ''' codes come from the joined tables, not from RepairCodeTable itself.
    ''' </summary>
    Public fldIntRepairID As Integer = 0
    Public fldStrRepairCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldIntCostID As Integer = 0
    Public fldStrCostCode As String = Space(0)
    Public fldIntAssemblyID As Integer = 0
    Public fldStrAssemblyCode As String = Space(0)
    Public fldBTireProcedure As Boolean = False
    Public fldStrNotes As String = Space(0)
    Public fldSngStandardTime As Single = 0

    'Routine to create a table (populated via database)
    Protected Overloads Overrides Sub CreateTable()
        ' StandardTime is typed Double here, while fldSngStandardTime is Single, so GetCurrentRow
        ' narrows the value when it copies it.
        With dtMaster.Columns
            .Add("RepairID", Type.GetType("System.Int32"))
            .Add("RepairCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("CostID", Type.GetType("System.Int32"))
            .Add("AssemblyID", Type.GetType("System.Int32"))
            .Add("TireProcedure", Type.GetType("System.Boolean"))
            .Add("Notes", Type.GetType("System.String"))
            .Add("StandardTime", Type.GetType("System.Double"))
        End With

        dtMaster.TableName = "RepairCodeTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub
    Protected Overloads Overrides Function GetBasicSelectCommand() As String
        ' TOP caps the result at intMaxRecords rows. The inner joins drop any repair code whose
        ' CostID or AssemblyID has no matching row. The trailing space lets a WHERE clause be
        ' appended directly.
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " RepairCodeTable.RepairID, RepairCodeTable.RepairCode" _
            & ", RepairCodeTable.Active, RepairCodeTable.CostID, RepairCodeTable.AssemblyID, RepairCodeTable.TireProcedure" _
            & ", RepairCodeTable.StandardTime, RepairCodeTable.Notes" _
            & ", AssemblyCodeTable.AssemblyCode, CostCodeTable.CostCode" _
            & " FROM RepairCodeTable" _
            & " INNER JOIN CostCodeTable ON RepairCodeTable.CostID = CostCodeTable.CostID" _
            & " INNER JOIN AssemblyCodeTable ON RepairCodeTable.AssemblyID = AssemblyCodeTable.AssemblyID "
    End Function
    Protected Overloads Overrides Sub CreateSelectCommand()

        Dim strWhereClause As String = Space(0)
        Dim strSortByClause As String = Space(0)
        ' Each branch chooses the column that the criteria are matched against and the ORDER BY.
        ' Case Else covers sortRepairCode and any other value. For example, sortCostCode with
        ' CONTAINS and criteria O'B gives Where CostCodeTable.CostCode Like '%O''B%', with the
        ' quote doubled.
        Select Case strSortOrder
            Case sortCostCode
                If strCriteria <> Space(0) Then
                    ' FIND FIRST uses >= so the list starts at the first code at or after the
                    ' criteria in sort order. Any other search type does a substring Like match
                    ' instead.
                    If strTypeSearch = "FIND FIRST" Then
                        strWhereClause = "Where CostCodeTable.CostCode " & " >= " & "'" & Replace(strCriteria, "'", "''") & "' "
                    Else
                        strWhereClause = "Where CostCodeTable.CostCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    End If
                End If
                strSortByClause = "CostCodeTable.CostCode, RepairCodeTable.RepairCode"
            Case sortAssemblyCode
                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhereClause = "Where AssemblyCodeTable.AssemblyCode " & " >= " & "'" & Replace(strCriteria, "'", "''") & "' "
                    Else
                        strWhereClause = "Where AssemblyCodeTable.AssemblyCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    End If
                End If
                strSortByClause = "AssemblyCodeTable.AssemblyCode, RepairCodeTable.RepairCode"
            Case Else
                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhereClause = "Where RepairCodeTable.RepairCode " & " >= " & "'" & Replace(strCriteria, "'", "''") & "' "
                    Else
                        strWhereClause = "Where RepairCodeTable.RepairCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    End If
                End If
                strSortByClause = "RepairCodeTable.RepairCode"
        End Select
        ' The Active test is appended with AND to whatever clause the Select Case built.
        If Filter = "ACTIVE" Then
            strWhereClause &= " AND RepairCodeTable.Active = 1 "
        End If
        cmdSQLSelect.CommandText = GetBasicSelectCommand() _
        & strWhereClause _
        & " Order By " & strSortByClause & ";"
    End Sub
    ''' <summary>
    ''' The Look commands select only the ID and the code of one row, which is why GetCurrentRow
    ''' copies just those two fields during a lookup. Forward uses a strict &gt; so it returns the
    ''' next active code after the criteria.
    ''' </summary>
    Protected Overloads Overrides Sub CreateLookForward()

        cmdSQLSelect.CommandText = "Select Top 1 RepairCodeTable.RepairID, RepairCodeTable.RepairCode" _
        & " From RepairCodeTable " _
        & " Where RepairCodeTable.RepairCode " _
        & " > " & "'" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND RepairCodeTable.Active = 1 " _
        & " Order By RepairCodeTable.RepairCode;"

    End Sub
    Protected Overloads Overrides Sub CreateLookBackward()

        ' The < together with DESC makes TOP 1 the nearest active code below the criteria.
        cmdSQLSelect.CommandText = "Select Top 1 RepairCodeTable.RepairID, RepairCodeTable.RepairCode" _
        & " From RepairCodeTable " _
        & " Where RepairCodeTable.RepairCode " _
        & " < " & "'" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND RepairCodeTable.Active = 1 " _
        & " Order By RepairCodeTable.RepairCode DESC;"

    End Sub
    Protected Overloads Overrides Sub CreateLookCode()

        ' Because of >=, an exact active match is returned if one exists; otherwise the next
        ' active code is returned.
        cmdSQLSelect.CommandText = "Select Top 1 RepairCodeTable.RepairID, RepairCodeTable.RepairCode" _
        & " From RepairCodeTable " _
        & " Where RepairCodeTable.RepairCode " _
        & " >= " & "'" & Replace(strCriteria, "'", "''") _
        & "' " _
        & " AND RepairCodeTable.Active = 1 " _
        & " Order By RepairCodeTable.RepairCode;"

    End Sub
    Protected Overloads Overrides Sub CreateLookID()

        ' Val reads only the leading number, so 12abc gives 12 and text with no number gives 0.
        ' Str puts a leading space before non-negative numbers. This query has no Active test, so
        ' inactive repair codes can still be found by ID.
        cmdSQLSelect.CommandText = "Select Top 1 RepairCodeTable.RepairID, RepairCodeTable.RepairCode" _
        & " From RepairCodeTable " _
        & " Where RepairCodeTable.RepairID " _
        & " = " & Str(Val(strCriteria)) _
        & " Order By RepairCodeTable.RepairID;"

    End Sub
    Protected Overloads Overrides Sub GetCurrentRow()

        ' The row is treated as absent when it is Nothing, when it is detached, or when column 1,
        ' which is RepairCode in CreateTable's order, is DBNull.
        Dim blnNoCurrentRow As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnNoCurrentRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNoCurrentRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNoCurrentRow = True
        End If

        If Not blnNoCurrentRow Then
            fldIntRepairID = drCurrentRow.Item("RepairID")
            fldStrRepairCode = drCurrentRow.Item("RepairCode")
            ' During a lookup, only the ID and the code exist in the row, so the other columns
            ' must not be read.
            If Not PerformingLookup Then
                fldB_Active = drCurrentRow.Item("Active")
                fldIntCostID = drCurrentRow.Item("CostID")
                fldStrCostCode = drCurrentRow.Item("CostCode")
                fldIntAssemblyID = drCurrentRow.Item("AssemblyID")
                fldStrAssemblyCode = drCurrentRow.Item("AssemblyCode")
                ' The item is compared with the string False. A value that reads as False gives
                ' False, and anything else gives True.
                If drCurrentRow.Item("TireProcedure") = "False" Then
                    fldBTireProcedure = False
                Else
                    fldBTireProcedure = True
                End If
                fldStrNotes = drCurrentRow.Item("Notes")
                fldSngStandardTime = drCurrentRow.Item("StandardTime")
            End If
        Else
            ' The blank state uses 1, not 0, for the cost and assembly IDs.
            fldIntRepairID = 0
            fldStrRepairCode = Space(0)
            fldB_Active = True
            fldIntCostID = 1
            fldStrCostCode = Space(0)
            fldIntAssemblyID = 1
            fldStrAssemblyCode = Space(0)
            fldBTireProcedure = False
            fldStrNotes = Space(0)
            fldSngStandardTime = 0

        End If
    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
            FieldName = "RepairCode"
        End Get
    End Property
    Public Overrides Sub InitializeClass()
        ' The collections are filled before Filter, SortOrder and TypeSearch are set, and
        ' InitializeDataTable runs last, after all choices exist.
        TableName = "RepairCodeTable"
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"

        With colSortOrders
            .Add(sortRepairCode)
            .Add(sortCostCode)
            .Add(sortAssemblyCode)
        End With
        SortOrder = sortRepairCode

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()
    End Sub
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        ' The columns are rebuilt from scratch on every call. The style's MappingName must equal
        ' dtMaster.TableName, RepairCodeTable, for the grid to apply it.
        Dim gcsStyle As New DataGridTableStyle
        Dim strFieldname As String = FieldName
        ' When a table style exists, the first one is reused, so the new instance created above is
        ' discarded.
        If dg.TableStyles.Count > 0 Then
            gcsStyle = dg.TableStyles(0)
            gcsStyle.GridColumnStyles.Clear()
        End If

        'Repair Code
        Dim tbcStyle As New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .ReadOnly = True
            .Width = 208
        End With
        gcsStyle.GridColumnStyles.Add(tbcStyle)

        Dim bcActive As New DataGridBoolColumn
        With bcActive
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        gcsStyle.GridColumnStyles.Add(bcActive)

        'Cost Code
        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CostCode"
            .HeaderText = "Cost Code"
            .ReadOnly = True
            .Width = 208
        End With
        gcsStyle.GridColumnStyles.Add(tbcStyle)

        'Assembly Code
        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "AssemblyCode"
            .HeaderText = "Assembly Code"
            .ReadOnly = True
            .Width = 208
        End With
        gcsStyle.GridColumnStyles.Add(tbcStyle)

        bcActive = New DataGridBoolColumn
        ' bcTireProcedure refers to the same object as bcActive, so the bcActive added below is
        ' the TireProcedure column.
        Dim bcTireProcedure As DataGridBoolColumn = bcActive
        With bcTireProcedure
            .Alignment = HorizontalAlignment.Center
            .MappingName = "TireProcedure"
            .HeaderText = "Tire"
            .ReadOnly = True
            .Width = 80
        End With
        gcsStyle.GridColumnStyles.Add(bcActive)

        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            ' n2 shows two decimals, so a StandardTime of 1.5 is shown as 1.50.
            .Format = "n2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "StandardTime"
            .HeaderText = "Time "
            .ReadOnly = True
            .Width = 95
        End With
        gcsStyle.GridColumnStyles.Add(tbcStyle)

        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Notes"
            .HeaderText = "Notes"
            .ReadOnly = True
            .Width = 5000
        End With
        gcsStyle.GridColumnStyles.Add(tbcStyle)

        gcsStyle.MappingName = "RepairCodeTable"
        ' When the existing first style was reused, it is already in the collection, so this check
        ' keeps it from being added twice.
        If Not dg.TableStyles.Contains(gcsStyle) Then dg.TableStyles.Add(gcsStyle)

    End Sub


    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Only sortRepairID gives numeric criteria. Every other sort order, including the
            ' three offered in InitializeClass, gives string criteria.
            Select Case SortOrder
                Case sortRepairID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select

        End Get
    End Property

End Class
