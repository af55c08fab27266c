' Loads unit tickler records from SQL Server into a DataTable, joined to each record's unit code,
' unit active flag and repair code, and exposes the selected row through public field variables.
' InitializeClass registers the filter, sort order and search choices and their defaults, then
' calls the shared InitializeDataTable. CreateSelectCommand turns the current sort order, search
' type, filter and criterion into the WHERE and ORDER BY text that follows GetBasicSelectCommand.
' GetCurrentRow copies drCurrentRow into the fld variables, or fills them with blank-record
' defaults. SetDataGrid adds read-only column styles whose mapping names must match the query's
' column names.
Option Strict Off

Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FWRptSharedLibrary

Public Class clsUnitTicklerTable

    Inherits clsTableStandard

    'sort orders
    Protected Const sortUnitCode As String = "UNIT CODE"
    Protected Const sortRepairCode As String = "REPAIR CODE"
    ''' <summary>
    ''' Not registered in colSortOrders by InitializeClass, so this order is used only when a caller
    ''' sets it directly; TypeCriteria reports numeric criteria for it.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"

    ' general objects
    Private cmdGetTicklers As New System.Data.SqlClient.SqlCommand
    Private cmdRODetail As New System.Data.SqlClient.SqlCommand

    ' Local Field Variables
    Public fldIntUnitTicklerID As Integer = 0
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldIntRepairID As Integer = 0
    Public fldStrRepairCode As String = Space(0)
    Public fldDEnteredDate As Date = Nothing
    Public fldDScheduledDate As Date = Nothing
    Public fldStrNotes As String = Space(0)
    ''' <summary>
    ''' The matching columns are Double, and Option Strict Off lets GetCurrentRow assign them here
    ''' with an implicit CInt, which rounds half to even (12345.5 gives 12346, 12344.5 gives 12344)
    ''' and throws on values beyond the Integer range.
    ''' </summary>
    Public fldIntOdometer As Integer = 0
    Public fldIntHourMeter As Integer = 0
    Public fldIntOtherMeter As Integer = 0

    ' Create the table object.  Strict data typing can be enforced for individual
    ' field data by providing a class type to use.
    Protected Overrides Sub CreateTable()
        ' UnitCode, Active and RepairCode are read by GetCurrentRow and mapped in SetDataGrid but
        ' are not declared here, so they must come in with the query results.
        With dtMaster.Columns
            .Add("UnitTicklerID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("RepairID", Type.GetType("System.Int32"))
            .Add("EnteredDate", Type.GetType("System.DateTime"))
            .Add("ScheduledDate", Type.GetType("System.DateTime"))
            ' With no type given, Notes becomes a String column.
            .Add("Notes")
            .Add("Odometer", Type.GetType("System.Double"))
            .Add("HourMeter", Type.GetType("System.Double"))
            .Add("OtherMeter", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        ' Must stay equal to the table style MappingName set in SetDataGrid, or the grid will not
        ' apply the column styles to this table.
        dtMaster.TableName = "UnitTicklerTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP caps the result at intMaxRecords rows, and the INNER JOINs drop any tickler whose
        ' UnitID or RepairID has no match. The trailing space is needed because the WHERE text is
        ' appended directly.
        Return "SELECT TOP " & intMaxRecords.ToString & " UnitTicklerTable.SystemID, UnitTicklerTable.UnitTicklerID, UnitTicklerTable.UnitID, UnitTicklerTable.RepairID, UnitTicklerTable.EnteredDate, UnitTicklerTable.ScheduledDate, UnitTicklerTable.Notes, UnitTicklerTable.Odometer, UnitTicklerTable.HourMeter, UnitTicklerTable.OtherMeter, UnitMasterTable.UnitCode, UnitMasterTable.Active, RepairCodeTable.RepairCode, RepairCodeTable.CostID, RepairCodeTable.AssemblyID FROM UnitTicklerTable INNER JOIN UnitMasterTable ON UnitTicklerTable.UnitID = UnitMasterTable.UnitID INNER JOIN RepairCodeTable ON UnitTicklerTable.RepairID = RepairCodeTable.RepairID "
    End Function

    ' Create the select command for the data adapter.
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhereClause As String = Space(0)
        Dim strOrderByClause As String = Space(0)

        ' For UNIT CODE or REPAIR CODE, EXACT uses =, CONTAINS wraps the criterion in % wildcards,
        ' and any other type, including FIND FIRST, uses >=. With the ordering, that returns rows
        ' starting at the first code not below the criterion: criterion T10 with FIND FIRST yields
        ' T10, T11 and so on, up to intMaxRecords rows.
        Select Case strSortOrder
            Case sortRepairCode
                strOrderByClause = "RepairCodeTable.RepairCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where RepairCodeTable.RepairCode  = @Criteria "
                    Case "CONTAINS"
                        strWhereClause = " Where RepairCodeTable.RepairCode Like '%' + @Criteria + '%' "
                    Case Else
                        strWhereClause = " Where RepairCodeTable.RepairCode  >= @Criteria "
                End Select
            Case sortUnitID
                ' A unit ID lookup is always an exact match, whatever the search type.
                strWhereClause = " Where UnitTicklerTable.UnitID  = @Criteria "
                strOrderByClause = "UnitTicklerTable.UnitID, RepairCodeTable.RepairCode"
            Case sortUnitCode
                strOrderByClause = "UnitMasterTable.UnitCode, RepairCodeTable.RepairCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereClause = " Where UnitMasterTable.UnitCode  = @Criteria "
                    Case "CONTAINS"
                        strWhereClause = " Where UnitMasterTable.UnitCode Like '%' + @Criteria + '%' "
                    Case Else
                        strWhereClause = " Where UnitMasterTable.UnitCode  >= @Criteria "
                End Select
        End Select
        ' The active condition is joined with Where when no clause exists yet, otherwise with And.
        ' For example, UNIT CODE with EXACT gives " Where UnitMasterTable.UnitCode  = @Criteria
        ' And UnitMasterTable.Active = 1 ". NO FILTER adds nothing.
        If Filter = "ACTIVE" Then
            strWhereClause = strWhereClause & If(strWhereClause.Trim.Length = 0, " Where ", " And ") & "UnitMasterTable.Active = 1 "
        End If
        ' Clearing first keeps repeated calls from adding @Criteria more than once to the same
        ' command.
        cmdSQLSelect.Parameters.Clear()
        ' A Nothing criterion is replaced with a zero-length string, so the parameter always has a
        ' value.
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", If(strCriteria, Space(0)))
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhereClause & " Order By " & strOrderByClause & ";"
    End Sub

    Protected Overrides Sub CreateLookForward()
    End Sub

    Protected Overrides Sub CreateLookBackward()
    End Sub

    Protected Overrides Sub CreateLookCode()
    End Sub

    Protected Overrides Sub CreateLookID()
    End Sub

    ' Transfer data from Data Row to individual field variables.
    Protected Overrides Sub GetCurrentRow()
        ' A row counts as missing when it is Nothing, detached, or has a null value at index 1,
        ' which is UnitID in the column order set by CreateTable.
        Dim blnIsNull As Boolean = False
        If IsNothing(drCurrentRow) Then
            blnIsNull = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnIsNull = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnIsNull = True
        End If
        If blnIsNull = False Then
            ' These columns are assigned without a DBNull check, so a null value in them raises a
            ' cast error. UnitCode and Active come through the INNER JOIN on UnitMasterTable.
            fldIntUnitTicklerID = drCurrentRow.Item("UnitTicklerID")
            fldIntUnitID = drCurrentRow.Item("UnitID")
            If Not IsDBNull(drCurrentRow.Item("UnitCode")) Then
                fldStrUnitCode = drCurrentRow.Item("UnitCode")
            Else
                fldStrUnitCode = Space(0)
            End If
            fldB_Active = drCurrentRow.Item("Active")
            fldIntRepairID = drCurrentRow.Item("RepairID")
            If Not IsDBNull(drCurrentRow.Item("RepairCode")) Then
                fldStrRepairCode = drCurrentRow.Item("RepairCode")
            Else
                fldStrRepairCode = Space(0)
            End If
            If Not IsDBNull(drCurrentRow.Item("EnteredDate")) Then
                fldDEnteredDate = drCurrentRow.Item("EnteredDate")
            Else
                fldDEnteredDate = Nothing
            End If
            If Not IsDBNull(drCurrentRow.Item("ScheduledDate")) Then
                fldDScheduledDate = drCurrentRow.Item("ScheduledDate")
            Else
                fldDScheduledDate = Nothing
            End If
            If Not IsDBNull(drCurrentRow.Item("Notes")) Then
                fldStrNotes = drCurrentRow.Item("Notes")
            Else
                fldStrNotes = Space(0)
            End If
            ' Meter values are converted from Double to Integer here; see the note on the meter
            ' fields.
            fldIntOdometer = drCurrentRow.Item("Odometer")
            fldIntHourMeter = drCurrentRow.Item("HourMeter")
            fldIntOtherMeter = drCurrentRow.Item("OtherMeter")
        Else
            ' These are the blank-record defaults, used when there is no usable current row.
            fldIntUnitTicklerID = 0
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldB_Active = True
            fldIntRepairID = 1
            fldDEnteredDate = Today
            fldDScheduledDate = Today
            fldStrRepairCode = Space(0)
            fldStrNotes = Space(0)
            fldIntOdometer = 0
            fldIntHourMeter = 0
            fldIntOtherMeter = 0

        End If
    End Sub

    ''' <summary>
    ''' The code column this table is identified by; SetDataGrid reads it before building the
    ''' columns.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' The filter, sort and search strings registered here must match the Case labels in
    ''' CreateSelectCommand exactly. FIND FIRST has no label of its own there and falls to the &gt;=
    ''' branch.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "UnitTicklerTable"
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortRepairCode)
        End With
        SortOrder = sortUnitCode

        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Modifies the grid's first existing table style, so the grid must already have at least one.
    ''' Every column is read-only, and each MappingName must match a column name returned by the
    ''' query.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim dgTabStyle As New DataGridTableStyle
        Dim strHeader As String

        strHeader = FieldName
        dgTabStyle = dg.TableStyles(0)

        Dim dgtcFldRNewID As New System.Windows.Forms.DataGridTextBoxColumn
        With dgtcFldRNewID
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 100
        End With
        dgTabStyle.GridColumnStyles.Add(dgtcFldRNewID)

        Dim dgBoolFldR_Active As New System.Windows.Forms.DataGridBoolColumn
        With dgBoolFldR_Active
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        dgTabStyle.GridColumnStyles.Add(dgBoolFldR_Active)

        Dim dgtcFldRRepairCode As New System.Windows.Forms.DataGridTextBoxColumn
        With dgtcFldRRepairCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .ReadOnly = True
            .Width = 200
        End With
        dgTabStyle.GridColumnStyles.Add(dgtcFldRRepairCode)

        ' Add Date column.
        Dim dgTxtFldBDateEntered As New System.Windows.Forms.DataGridTextBoxColumn
        With dgTxtFldBDateEntered
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EnteredDate"
            .HeaderText = "Entered Date"
            .ReadOnly = True
            .Width = 130
        End With
        dgTabStyle.GridColumnStyles.Add(dgTxtFldBDateEntered)

        ' Add Date column.
        Dim dgTxtFldBDateScheduled As New System.Windows.Forms.DataGridTextBoxColumn
        With dgTxtFldBDateScheduled
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ScheduledDate"
            .HeaderText = "Scheduled Date"
            .ReadOnly = True
            .Width = 130
        End With
        dgTabStyle.GridColumnStyles.Add(dgTxtFldBDateScheduled)

        Dim dgtcFldRIntOdometer As New System.Windows.Forms.DataGridTextBoxColumn
        With dgtcFldRIntOdometer
            ' "n0" shows the meter with group separators and no decimals; under a culture such as
            ' en-US, 12345.6 appears as 12,346.
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "Odometer"
            .HeaderText = "Odometer"
            .ReadOnly = True
            .Width = 110
        End With
        dgTabStyle.GridColumnStyles.Add(dgtcFldRIntOdometer)

        Dim dgtcFldRIntHourMeter As New System.Windows.Forms.DataGridTextBoxColumn
        With dgtcFldRIntHourMeter
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "HourMeter"
            .HeaderText = "Hour Meter"
            .ReadOnly = True
            .Width = 110
        End With
        dgTabStyle.GridColumnStyles.Add(dgtcFldRIntHourMeter)

        Dim dgtcFldRIntOtherMeter As New System.Windows.Forms.DataGridTextBoxColumn
        With dgtcFldRIntOtherMeter
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "OtherMeter"
            .HeaderText = "Other Meter"
            .ReadOnly = True
            .Width = 110
        End With
        dgTabStyle.GridColumnStyles.Add(dgtcFldRIntOtherMeter)

        Dim dgtcFldRStrNotes As New System.Windows.Forms.DataGridTextBoxColumn
        With dgtcFldRStrNotes
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Notes"
            .HeaderText = "Notes"
            .ReadOnly = True
            .Width = 1000
        End With
        dgTabStyle.GridColumnStyles.Add(dgtcFldRStrNotes)

        dgTabStyle.MappingName = "UnitTicklerTable"
        dg.TableStyles.Add(dgTabStyle)
    End Sub

    ''' <summary>
    ''' Only the UNIT ID order asks callers for a numeric criterion; every other order, including
    ''' one that matches no label, reports string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortUnitID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
