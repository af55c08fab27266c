Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FWShared

Public Class clsUnitStatusCodeTable

    Inherits clsTableStandard

    ''' <summary>
    ''' These strings are stored in SortOrder and compared in TypeCriteria, so changing one
    ''' changes which criterion type is reported.
    ''' </summary>
    Public Const sortUnitStatusCode As String = "UNIT STATUS CODE"
    Public Const sortUnitStatusID As String = "UNIT STATUS ID"
    '*** Bind the text box of UnitStatusID of the current record. (Text Box in Integer) ***
    Public fldIntUnitStatusID As Integer
    '*** Bind the text box of UnitStatusCode of the current record. (Text Box in String) ***
    Public fldStrUnitStatusCode As String
    '*** Bind the check box of Active of the current record. (Check Box in Boolean) ***
    Public fldB_Active As Boolean
    '*** Bind the check box of ActivePMs of the current record. (Check Box in Boolean) ***
    Public fldBActivePMs As Boolean


#Region " Class Methods "
    Public Sub New()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Assign the initial values.
        '------------------------------------------------------------------------------ 

        MyBase.New()

        '*** Assign the initial values. ***
        fldIntUnitStatusID = 0
        fldStrUnitStatusCode = Space(0)
        ' New records start as active for both units and PMs.
        fldB_Active = True
        fldBActivePMs = True

    End Sub
    Protected Overrides Sub CreateTable()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create the programmer field.
        '------------------------------------------------------------------------------ 

        With dtMaster.Columns
            ' The order of these columns matters: GetCurrentRow checks column 1 by index.
            .Add("UnitStatusID", System.Type.GetType("System.Int32"))
            .Add("UnitStatusCode", System.Type.GetType("System.String"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("ActivePMs", System.Type.GetType("System.Boolean"))
        End With

        ' This name must equal the grid style MappingName in SetDataGrid, or the grid ignores
        ' that style.
        dtMaster.TableName = "UnitStatusCodeTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub
    ''' <summary>
    ''' Callers append their own WHERE and ORDER BY, and the trailing space separates them from
    ''' the table name.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Declare the SELECT statement.
        '------------------------------------------------------------------------------ 
        '*** Modify it to reflect the table. 
        '*** Don't include a "WHERE..." or "ORDER BY..." portion of the statement,

        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " * FROM UnitStatusCodeTable "

    End Function
    Protected Overrides Sub CreateDeleteCommand()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create delete command.
        '+++++++++++ Do NOT modify this routine. +++++++++++
        '------------------------------------------------------------------------------ 
        '*** Modify it for delete command parameters. ***

        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_UnitStatusID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitStatusID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ActivePMs", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActivePMs", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitStatusCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitStatusCode", DataRowVersion.Original, Nothing))
        End With

        '*** Modify it for delete command. ***
        cmdSQLDelete.CommandText = "DELETE FROM UnitStatusCodeTable WHERE (UnitStatusID = @Original_UnitStatusID) AND (Active = @Original_Active) AND (ActivePMs = @Original_ActivePMs) AND (UnitStatusCode = @Original_UnitStatusCode)"

    End Sub
    Protected Overrides Sub CreateInsertCommand()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create insert command.
        '+++++++++++ Do NOT modify this routine. +++++++++++
        '------------------------------------------------------------------------------ 

        '*** Modify it for insert command parameters. ***
        With cmdSQLInsert.Parameters
            ' UnitStatusID is not inserted because the database assigns it. The SELECT
            ' appended to the insert reads the new row back so its assigned ID reaches the
            ' row.
            .Add(New SqlParameter("@UnitStatusCode", SqlDbType.NVarChar, 30, "UnitStatusCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@ActivePMs", SqlDbType.Bit, 1, "ActivePMs"))
        End With

        '*** Modify it for insert command. ***

        cmdSQLInsert.CommandText = "INSERT INTO UnitStatusCodeTable(UnitStatusCode, Active, ActivePMs) VALUES (@UnitStatusCode, @Active, @ActivePMs); " _
            & GetBasicSelectCommand() _
            & " WHERE (UnitStatusID = @@IDENTITY)"

    End Sub
    Protected Overrides Sub CreateSelectCommand()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create the select command.
        '------------------------------------------------------------------------------ 

        Dim strWhereClause As String = Space(0)

        '*** Create the where clause depending upon the type of search ***
        If strTypeSearch = "FIND FIRST" Then
            ' FIND FIRST returns every code from the criterion onward rather than exact
            ' matches, e.g. criterion "B" returns "B", "BX", "C" and so on in code order.
            ' Doubling single quotes keeps a criterion such as O'Neil inside the string
            ' literal. An empty criterion matches every non-null code.
            strWhereClause = "Where UnitStatusCodeTable.UnitStatusCode  >= '" & Replace(Criteria, "'", "''") & "' "
        Else
            ' Any search type other than "FIND FIRST", including "CONTAINS", takes this branch
            ' and matches the criterion anywhere in the code.
            strWhereClause = "Where UnitStatusCodeTable.UnitStatusCode Like '%" & Replace(Criteria, "'", "''") & "%' "
        End If

        '*** Create the filter for active records only
        If Filter = "ACTIVE" Then
            ' The filter is added only for the exact string "ACTIVE". "NO FILTER" or any other
            ' value leaves inactive records in the result.
            strWhereClause = strWhereClause & " AND UnitStatusCodeTable.Active = 1 "
        End If

        ' GetBasicSelectCommand ends in a space, so the where clause can be appended directly.
        ' Its TOP limit applies after this ordering, so at most intMaxRecords codes are
        ' returned in code order.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhereClause & " Order By UnitStatusCodeTable.UnitStatusCode;"

    End Sub
    Protected Overrides Sub CreateUpdateCommand()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create update command.
        '+++++++++++ Do NOT modify this routine. +++++++++++
        '------------------------------------------------------------------------------ 

        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@UnitStatusCode", SqlDbType.NVarChar, 30, "UnitStatusCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@ActivePMs", SqlDbType.Bit, 1, "ActivePMs"))
            ' The Original_ parameters take the values from when the row was loaded, so the
            ' update matches only an unchanged database row. @UnitStatusID takes the current
            ' value and is used only to read the row back.
            .Add(New SqlParameter("@Original_UnitStatusID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitStatusID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ActivePMs", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActivePMs", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitStatusCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitStatusCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@UnitStatusID", SqlDbType.Int, 4, "UnitStatusID"))
        End With

        '*** Modify it for update command. ***
        cmdSQLUpdate.CommandText = "UPDATE UnitStatusCodeTable SET UnitStatusCode = @UnitStatusCode, Active = @Active, ActivePMs = @ActivePMs WHERE (UnitStatusID = @Original_UnitStatusID) AND (Active = @Original_Active) AND (ActivePMs = @Original_ActivePMs) AND (UnitStatusCode = @Original_UnitStatusCode); " _
            & GetBasicSelectCommand() _
            & " WHERE (UnitStatusID = @UnitStatusID)"

    End Sub
    ''' <summary>
    ''' The strict greater-than skips the current code, so this steps to the next active code.
    ''' Inactive codes are always skipped here, whatever Filter is set to.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create the select command.
        '------------------------------------------------------------------------------ 

        cmdSQLSelect.CommandText = "Select Top 1 * From UnitStatusCodeTable " _
            & " Where  UnitStatusCodeTable.UnitStatusCode  > '" & Replace(Criteria, "'", "''") & "' " _
            & " And UnitStatusCodeTable.Active = 1 " _
            & " Order By UnitStatusCodeTable.UnitStatusCode;"

    End Sub
    ''' <summary>
    ''' The descending order makes TOP 1 the nearest active code before the criterion, not the
    ''' first code in the table.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create the Look Backward command.
        '------------------------------------------------------------------------------ 

        cmdSQLSelect.CommandText = "Select Top 1 * From UnitStatusCodeTable " _
            & " Where UnitStatusCodeTable.UnitStatusCode  < '" & Replace(Criteria, "'", "''") & "' " _
            & " And UnitStatusCodeTable.Active = 1 " _
            & " Order By UnitStatusCodeTable.UnitStatusCode DESC;"

    End Sub
    ''' <summary>
    ''' Greater-or-equal returns the criterion itself when it exists, else the next active code
    ''' after it.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create the Look_Code logic.
        '------------------------------------------------------------------------------ 

        cmdSQLSelect.CommandText = "Select Top 1 * From UnitStatusCodeTable " _
            & " Where UnitStatusCodeTable.UnitStatusCode  >= '" & Replace(Criteria, "'", "''") & "' " _
            & " And UnitStatusCodeTable.Active = 1 " _
            & " Order By UnitStatusCodeTable.UnitStatusCode;"

    End Sub
    ''' <summary>
    ''' Val reads only the leading number, so "12abc" looks up 12, and text that is not a number
    ''' looks up 0. Unlike the other lookups, this one does not require Active = 1.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Create the Look_ID logic.
        '------------------------------------------------------------------------------ 

        cmdSQLSelect.CommandText = "Select Top 1 * From UnitStatusCodeTable " _
            & " Where UnitStatusCodeTable.UnitStatusID  = " & CLng(Val(Criteria)) _
            & " Order By UnitStatusCodeTable.UnitStatusID;"

    End Sub
    Protected Overrides Sub GetCurrentRow()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Get current row field element.
        '------------------------------------------------------------------------------ 
        Dim blnNonRowExists As Boolean = False

        ' Index 1 is UnitStatusCode, by the column order in CreateTable. A row with a null
        ' code is treated as no row and gets the defaults below, so reordering those columns
        ' changes this test.
        If IsNothing(drCurrentRow) Then
            blnNonRowExists = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNonRowExists = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNonRowExists = True
        End If

        'Is there a row?
        If Not blnNonRowExists Then

            '*** Bind the current row field to the data element ***
            fldIntUnitStatusID = CInt(drCurrentRow.Item("UnitStatusID"))
            fldStrUnitStatusCode = CStr(drCurrentRow.Item("UnitStatusCode"))
            fldB_Active = CBool(drCurrentRow.Item("Active"))
            fldBActivePMs = CBool(drCurrentRow.Item("ActivePMs"))

        Else

            '*** No, assign the defaults
            fldIntUnitStatusID = 0
            fldStrUnitStatusCode = Space(0)
            fldB_Active = True
            fldBActivePMs = True

        End If

    End Sub
    ''' <summary>
    ''' UnitStatusID is not written because the database owns it. The three values written here
    ''' are the same three fields that the insert and update commands send.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Save the current record with new values modified by user inputting.
        '------------------------------------------------------------------------------ 

        '*** Set all the fields that need saving into the row ***
        drCurrentRow("UnitStatusCode") = fldStrUnitStatusCode
        drCurrentRow("Active") = fldB_Active
        drCurrentRow("ActivePMs") = fldBActivePMs

    End Sub
    ''' <summary>
    ''' Only the code is set. Both flags keep their current values when the record is saved.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        '------------------------------------------------------------------------------
        ' Description:
        '     Add the only key of the table from the lookup directly. Then save it as
        '     a new record.
        '------------------------------------------------------------------------------

        '***************************************************************
        '*** Add the only keys that get used in "Save Add Record".  ****
        '*** You may have to modify this for compound key tables.    ****
        '***************************************************************

        fldStrUnitStatusCode = Value

    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Set the field name.
        '------------------------------------------------------------------------------ 
        Get
            FieldName = "UnitStatusCode"
        End Get
    End Property
    Public Overrides Sub InitializeClass()
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Set all the class member fields.
        '------------------------------------------------------------------------------ 

        TableName = "UnitStatusCodeTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        ' This must match the "ACTIVE" string tested in CreateSelectCommand exactly.
        Filter = "ACTIVE"

        With colSortOrders
            .Add(sortUnitStatusCode)
        End With
        ' Only the code sort is offered, so TypeCriteria returns 0 unless SortOrder is set to
        ' sortUnitStatusID from elsewhere.
        SortOrder = sortUnitStatusCode

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        ''Searches Set the default search is current find
        TypeSearch = "FIND FIRST"

        'Initial the class and set the table name.
        InitializeDataTable()

    End Sub
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        '------------------------------------------------------------------------------ 
        ' Description:
        '     Modify the data grid table style.
        '+++++++++++ Since the fields on all the tables that FW works with are different
        '            this module is a template that needs to be modified for the
        '            given table. +++++++++++
        '------------------------------------------------------------------------------ 
        Dim grTableStyle As New DataGridTableStyle
        Dim strField As String
        Dim dgcBoxColumn As DataGridBoolColumn

        strField = FieldName
        ' The grid must already hold at least one table style. The new style declared above is
        ' replaced by that existing one.
        grTableStyle = dg.TableStyles.Item(0)
        grTableStyle.GridColumnStyles.Clear()

        With grTableStyle

            'Initial the UnitStatusCode column
            '------------------------------------------------------
            Dim dgcStrColumnUnitStatusCode As New DataGridTextBoxColumn
            With dgcStrColumnUnitStatusCode
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "UnitStatusCode"
                .HeaderText = "Unit Status Code"
                ' The grid only displays data. Edits go through the fld fields and
                ' SaveCurrentRow.
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 150
            End With
            grTableStyle.GridColumnStyles.Add(dgcStrColumnUnitStatusCode)

            'Initial the Active column
            '------------------------------------------------------
            dgcBoxColumn = New DataGridBoolColumn
            With dgcBoxColumn
                .MappingName = "Active"
                .HeaderText = "Active Unit"
                .ReadOnly = True
                .Width = 80
            End With
            grTableStyle.GridColumnStyles.Add(dgcBoxColumn)

            'Initial the ActivePMs column
            '------------------------------------------------------
            dgcBoxColumn = New DataGridBoolColumn
            With dgcBoxColumn
                .MappingName = "ActivePMs"
                .HeaderText = "Active PMs"
                .ReadOnly = True
                .Width = 80
            End With
            grTableStyle.GridColumnStyles.Add(dgcBoxColumn)

            ' Must equal dtMaster.TableName so the DataGrid applies these column styles to the
            ' loaded table.
            .MappingName = "UnitStatusCodeTable"
        End With

        If Not dg.TableStyles.Contains(grTableStyle) Then
            dg.TableStyles.Add(grTableStyle)
        End If

    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            '------------------------------------------------------------------------------ 
            ' Description:
            '     Get the type of the Criteria for the sort order.
            '------------------------------------------------------------------------------ 
            Select Case SortOrder

                ' Returns 1 (number, no quotes) only for the ID sort. Every other sort is
                ' treated as text that needs quotes.
                Case sortUnitStatusID

                    '*** The Criteria type will be a number.  We do not need delimiter
                    '*** single quotes
                    TypeCriteria = eTypeCriteria.NumericCriteria

                Case Else

                    '*** The Criteria type will be a string.  We need delimiter
                    '*** single quotes
                    TypeCriteria = eTypeCriteria.StringCriteria

            End Select
        End Get

    End Property

#End Region

End Class
