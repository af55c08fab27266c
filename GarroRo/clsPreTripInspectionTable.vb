' Reads and writes pre-trip inspection records in SQL Server, joined to the unit and employee
' master tables for their codes, through an in-memory DataTable and a set of public fields that a
' form edits. InitializeClass registers the filter, sort and search choices and sets their
' defaults, then calls InitializeDataTable. The overridden Create methods build the table's
' columns and its select, insert, update and delete commands from the current sort order, search
' type, criteria, filter and SystemID. GetCurrentRow copies the current DataRow into the public
' fields, and SaveCurrentRow writes them back. SetDataGrid adds column styles to a grid's first
' table style.
Imports System.Data.SqlClient
Public Class clsPreTripInspectionTable
    Inherits clsTableStandard

    ''' <summary>
    ''' CreateSelectCommand compares the sort order with these exact strings, and InitializeClass
    ''' offers them as choices, so both places must use the same text.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortEmployeeID As String = "EMPLOYEE ID"
    ''' <summary>
    ''' The filter strings work the same way; ALL RECORDS has no Case in CreateSelectCommand, so it
    ''' adds no condition.
    ''' </summary>
    Public Const filterAllRecords As String = "ALL RECORDS"
    Public Const filterFailedInspections As String = "FAILED INSPECTIONS"
    Public Const filterPassedInspections As String = "PASSED INSPECTIONS"

    ''' <summary>
    ''' The form reads and edits the current row through these fields. The unit and employee codes
    ''' come only from the joins, so SaveCurrentRow never writes them back.
    ''' </summary>
    Public fldIntInspectionID As Int32
    Public fldIntUnitID As Int32
    Public fldStrUnitCode As String
    Public fldIntEmployeeID As Int32
    Public fldStrEmployeeCode As String
    Public fldBPassedInspection As Boolean
    Public fldStrComments As String
    Public fld_DInspectionDateTime As Date

    ''' <summary>
    ''' Nothing gives 0 for the Int32 fields, False for the Boolean and Date.MinValue for the date,
    ''' while the strings start empty.
    ''' </summary>
    Sub New()
        fldIntInspectionID = Nothing
        fldIntUnitID = Nothing
        fldStrUnitCode = Space(0)
        fldIntEmployeeID = Nothing
        fldStrEmployeeCode = Space(0)
        fldBPassedInspection = Nothing
        fldStrComments = Space(0)
        fld_DInspectionDateTime = Nothing
    End Sub

    ''' <summary>
    ''' The column names must match the names returned by the select and the source columns named in
    ''' the SqlParameters, or the fill and the updates will not line up. SystemID is kept for
    ''' saving, although the grid does not show it.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("InspectionID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("UnitCode", Type.GetType("System.String"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("EmployeeCode", Type.GetType("System.String"))
            .Add("InspectionDateTime", Type.GetType("System.DateTime"))
            .Add("PassedInspection", Type.GetType("System.Boolean"))
            .Add("Comments", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "PreTripInspectionTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    ''' <summary>
    ''' TOP caps the number of rows at intMaxRecords; for example, 100 gives "SELECT TOP 100 ...".
    ''' The inner joins drop any inspection whose UnitID or EmployeeID has no master row. The text
    ''' ends with a space so that callers can append a WHERE clause directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " PreTripInspectionTable.InspectionID, PreTripInspectionTable.SystemID, PreTripInspectionTable.UnitID, PreTripInspectionTable.EmployeeID, PreTripInspectionTable.InspectionDateTime, PreTripInspectionTable.PassedInspection, PreTripInspectionTable.Comments, UnitMasterTable.UnitCode, EmployeeMasterTable.EmployeeCode FROM PreTripInspectionTable INNER JOIN UnitMasterTable ON PreTripInspectionTable.UnitID = UnitMasterTable.UnitID INNER JOIN EmployeeMasterTable ON PreTripInspectionTable.EmployeeID = EmployeeMasterTable.EmployeeID "
    End Function

    ''' <summary>
    ''' Delete uses optimistic concurrency. The row is removed only if every original value still
    ''' matches, so a row changed by someone else in the meantime affects zero rows, and a data
    ''' adapter reports that as a concurrency violation.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' DataRowVersion.Original binds each value as it was loaded, not as it was edited.
            .Add(New SqlParameter("@Original_InspectionID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InspectionID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comments", SqlDbType.VarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comments", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InspectionDateTime", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InspectionDateTime", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PassedInspection", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PassedInspection", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
        End With
        cmdSQLDelete.CommandText = "DELETE FROM PreTripInspectionTable WHERE (InspectionID = @Original_InspectionID) AND (SystemID = @Original_SystemID) AND (Comments = @Original_Comments) AND (EmployeeID = @Original_EmployeeID) AND (InspectionDateTime = @Original_InspectionDateTime OR @Original_InspectionDateTime IS NULL AND InspectionDateTime IS NULL) AND (PassedInspection = @Original_PassedInspection) AND (UnitID = @Original_UnitID)"
    End Sub
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@InspectionDateTime", SqlDbType.DateTime, 8, "InspectionDateTime"))
            .Add(New SqlParameter("@PassedInspection", SqlDbType.Bit, 1, "PassedInspection"))
            .Add(New SqlParameter("@Comments", SqlDbType.VarChar, 60, "Comments"))
        End With
        cmdSQLInsert.CommandText = "INSERT INTO PreTripInspectionTable(UnitID, SystemID, EmployeeID, InspectionDateTime, PassedInspection, Comments) VALUES (@UnitID, @SystemID, @EmployeeID, @InspectionDateTime, @PassedInspection, @Comments); " & GetBasicSelectCommand() & " WHERE (InspectionID = @@IDENTITY)"
    End Sub
    ''' <summary>
    ''' The sort order picks both the column that the criteria search and the order of the rows.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strSearchSyntax As String
        Dim strSortSyntax As String
        Dim strCriteria As String

        strSearchSyntax = Space(0)
        strSortSyntax = Space(0)
        ' Single quotes are doubled so the criteria stay inside the SQL literal, for example
        ' O'Neil becomes O''Neil.
        strCriteria = Replace(Criteria, "'", "''")
        Select Case strSortOrder
            Case sortUnitID
                ' With empty criteria, no search condition is added and only the ordering applies.
                If Criteria <> Space(0) Then
                    ' FIND FIRST uses >=, so the list starts at the first code at or after the
                    ' criteria. For example, "T5" returns T5, T6, U1 and so on, and none of the
                    ' earlier codes.
                    If strTypeSearch = "FIND FIRST" Then
                        strSearchSyntax = "Where UnitMasterTable.UnitCode  >= " & "'" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strSearchSyntax = "Where UnitMasterTable.UnitCode = '" & strCriteria & "' "
                    Else
                        ' Any search type other than FIND FIRST and EXACT matches the criteria
                        ' anywhere in the code.
                        strSearchSyntax = "Where UnitMasterTable.UnitCode Like '%" & strCriteria & "%' "
                    End If
                End If
                ' Within a single unit code, rows are ordered by inspection time.
                strSortSyntax = "UnitMasterTable.UnitCode, PreTripInspectionTable.InspectionDateTime"
            Case sortEmployeeID
                If Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strSearchSyntax = "Where EmployeeMasterTable.EmployeeCode  >= " & "'" & strCriteria & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strSearchSyntax = "Where EmployeeMasterTable.EmployeeCode = '" & strCriteria & "' "
                    Else
                        strSearchSyntax = "Where EmployeeMasterTable.EmployeeCode Like '%" & strCriteria & "%' "
                    End If
                End If
                strSortSyntax = "EmployeeMasterTable.EmployeeCode, PreTripInspectionTable.InspectionDateTime"
        End Select

        ' The "1 = 1" placeholder lets the filter and SystemID conditions always begin with AND.
        If strSearchSyntax = Space(0) Then
            strSearchSyntax = "Where (1 = 1) "
        End If

        ' PassedInspection is a bit column, so failed is 0 and passed is 1.
        Select Case Filter
            Case filterFailedInspections
                strSearchSyntax = strSearchSyntax & " AND PreTripInspectionTable.PassedInspection = 0 "
            Case filterPassedInspections
                strSearchSyntax = strSearchSyntax & " AND PreTripInspectionTable.PassedInspection = 1 "
        End Select

        ' Every select is limited to the current SystemID, which is appended as a bare number.
        strSearchSyntax = strSearchSyntax & " AND (PreTripInspectionTable.SystemID = " & SystemID & ") "
        ' Example: sort UNIT ID, search EXACT, criteria "T5", filter FAILED INSPECTIONS and
        ' SystemID 3 give the base select followed by "Where UnitMasterTable.UnitCode = 'T5'  AND
        ' PreTripInspectionTable.PassedInspection = 0  AND (PreTripInspectionTable.SystemID = 3)
        ' Order By UnitMasterTable.UnitCode, PreTripInspectionTable.InspectionDateTime;".
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSearchSyntax & " Order By " & strSortSyntax & ";"
    End Sub
    ''' <summary>
    ''' SET takes the current values, and WHERE checks the original values with the same concurrency
    ''' test as delete. The trailing select then returns the saved row with its refreshed codes.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@InspectionDateTime", SqlDbType.DateTime, 8, "InspectionDateTime"))
            .Add(New SqlParameter("@PassedInspection", SqlDbType.Bit, 1, "PassedInspection"))
            .Add(New SqlParameter("@Comments", SqlDbType.VarChar, 60, "Comments"))
            .Add(New SqlParameter("@Original_InspectionID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InspectionID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comments", SqlDbType.VarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comments", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InspectionDateTime", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InspectionDateTime", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PassedInspection", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PassedInspection", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            ' The current InspectionID is used only by the trailing select that re-reads the row.
            .Add(New SqlParameter("@InspectionID", SqlDbType.Int, 4, "InspectionID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE PreTripInspectionTable SET UnitID = @UnitID, SystemID = @SystemID, EmployeeID = @EmployeeID, InspectionDateTime = @InspectionDateTime, PassedInspection = @PassedInspection, Comments = @Comments WHERE (InspectionID = @Original_InspectionID) AND (SystemID = @Original_SystemID) AND (Comments = @Original_Comments) AND (EmployeeID = @Original_EmployeeID) AND (InspectionDateTime = @Original_InspectionDateTime OR @Original_InspectionDateTime IS NULL AND InspectionDateTime IS NULL) AND (PassedInspection = @Original_PassedInspection) AND (UnitID = @Original_UnitID); " & GetBasicSelectCommand() & " WHERE (InspectionID = @InspectionID)"
    End Sub
    ''' <summary>
    ''' These lookup builders have no body, so this class creates no lookup commands.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub

    ''' <summary>
    ''' A row counts as empty if it is Nothing, is detached, or has DBNull in column index 1, which
    ''' is UnitID by the order in CreateTable. Reordering those columns changes what is checked
    ''' here.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim bEmpty As Boolean

        bEmpty = False
        If IsNothing(drCurrentRow) Then
            bEmpty = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bEmpty = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bEmpty = True
        End If
        If bEmpty = False Then
            fldIntInspectionID = drCurrentRow.Item("InspectionID")
            ' During a lookup, only the ID is loaded and the other fields keep their values.
            If PerformingLookup = False Then
                fldIntUnitID = drCurrentRow.Item("UnitID")
                fldStrUnitCode = drCurrentRow.Item("UnitCode")
                fldIntEmployeeID = drCurrentRow.Item("EmployeeID")
                fldStrEmployeeCode = drCurrentRow.Item("EmployeeCode")
                ' CStr of a Boolean gives "True" or "False", so any value other than "False"
                ' counts as passed.
                If CStr(drCurrentRow.Item("PassedInspection")) = "False" Then
                    fldBPassedInspection = False
                Else
                    fldBPassedInspection = True
                End If
                fldStrComments = drCurrentRow.Item("Comments")
                fld_DInspectionDateTime = drCurrentRow.Item("InspectionDateTime")
            End If
        Else
            ' An empty row gets defaults ready for a new entry: unit and employee ID 1, and
            ' today's date at midnight.
            fldIntInspectionID = Nothing
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldIntEmployeeID = 1
            fldStrEmployeeCode = Space(0)
            fldBPassedInspection = Nothing
            fldStrComments = Space(0)
            fld_DInspectionDateTime = Today
        End If
    End Sub
    ''' <summary>
    ''' The row is stamped with the class's SystemID, not with a field. InspectionID and the codes
    ''' are not written here; they come back from the select that follows the insert or update.
    ''' drCurrentRow must already be set.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("UnitID") = fldIntUnitID
        drCurrentRow.Item("EmployeeID") = fldIntEmployeeID
        drCurrentRow.Item("PassedInspection") = fldBPassedInspection
        drCurrentRow.Item("Comments") = fldStrComments
        drCurrentRow.Item("InspectionDateTime") = fld_DInspectionDateTime
    End Sub
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property
    ''' <summary>
    ''' The filter, sort and search defaults are set before InitializeDataTable runs. CONTAINS
    ''' matches no literal in CreateSelectCommand, so it reaches the Like branch there.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "PreTripInspectionTable"
        With colFilters
            .Add(filterAllRecords)
            .Add(filterFailedInspections)
            .Add(filterPassedInspections)
        End With
        Filter = filterAllRecords
        With colSortOrders
            .Add(sortUnitID)
            .Add(sortEmployeeID)
        End With
        SortOrder = sortUnitID
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
            .Add("EXACT")
        End With
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' The columns are appended to the grid's existing first table style, so the grid needs at
    ''' least one style. They appear in the order they are added here.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim dgBoolStyle As DataGridBoolColumn
        Dim dgTextStyle As DataGridTextBoxColumn
        Dim strFieldName As String

        Dim dgTable2 As New DataGridTableStyle
        strFieldName = Me.FieldName
        dgTable2 = dg.TableStyles(0)
        dgTextStyle = New DataGridTextBoxColumn
        With dgTextStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 208
        End With
        dgTable2.GridColumnStyles.Add(dgTextStyle)

        dgTextStyle = New DataGridTextBoxColumn
        With dgTextStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 208
        End With
        dgTable2.GridColumnStyles.Add(dgTextStyle)

        ' The check-box column is bound to the PassedInspection column.
        dgBoolStyle = New System.Windows.Forms.DataGridBoolColumn
        With dgBoolStyle
            .Alignment = HorizontalAlignment.Center
            .MappingName = "PassedInspection"
            .HeaderText = "Tire"
            .ReadOnly = True
            .Width = 80
        End With
        dgTable2.GridColumnStyles.Add(dgBoolStyle)

        dgTextStyle = New DataGridTextBoxColumn
        With dgTextStyle
            .Format = ""
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "InspectionDateTime"
            .HeaderText = "Time "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 95
        End With
        dgTable2.GridColumnStyles.Add(dgTextStyle)

        dgTextStyle = New DataGridTextBoxColumn
        With dgTextStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comments"
            .HeaderText = "Comments"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 5000
        End With
        dgTable2.GridColumnStyles.Add(dgTextStyle)
        ' The mapping name must equal the DataTable's name, "PreTripInspectionTable", for the grid
        ' to apply this style.
        dgTable2.MappingName = "PreTripInspectionTable"
        ' dgTable2 came from dg.TableStyles(0), so it is already in the collection and nothing is
        ' added; the columns above were added to it in place.
        If Not dg.TableStyles.Contains(dgTable2) Then
            dg.TableStyles.Add(dgTable2)
        End If
    End Sub

    ''' <summary>
    ''' Tells the base class that criteria are strings, which matches the quoted literals that
    ''' CreateSelectCommand builds.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            TypeCriteria = eTypeCriteria.StringCriteria
        End Get
    End Property

End Class
