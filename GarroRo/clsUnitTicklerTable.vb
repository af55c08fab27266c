' Wraps tickler rows from UnitTicklerTable, each tying a unit to a repair code with entered and
' scheduled dates, three meter readings and notes, in the clsTableStandard pattern. The overrides
' supply the DataTable schema, the select, insert, update and delete SQL, and the mapping between
' the current DataRow and the public fld* fields: GetCurrentRow loads the fields and
' SaveCurrentRow writes them back. InitializeClass must run before anything else. It sets the
' filter, sort and search lists, builds the data table and prepares two extra commands.
' GetTicklers reloads dtMaster with one unit's ticklers. AddAllTicklers or AddSelectedTickler then
' copies those rows into RODetailTable as repair-order details and deletes them through the
' adapter.
Imports System.Windows.Forms

Public Class clsUnitTicklerTable
    Inherits clsTableStandard

    'Constants for the sort order strings.
    Protected Const sortUnitCode As String = "UNIT CODE"
    Protected Const sortRepairCode As String = "REPAIR CODE"
    ''' <summary>
    ''' UNIT ID is public and is not added to colSortOrders by InitializeClass, unlike the two
    ''' protected orders. When it is the sort order, CreateSelectCommand filters on an exact numeric
    ''' UnitID, and TypeCriteria reports numeric criteria.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"

    'Private  variables for the object.
    Private cmdGetTicklers As New SqlClient.SqlCommand
    ''' <summary>
    ''' cmdGetTicklers is the per-unit select used by GetTicklers, and cmdRODetail inserts one
    ''' RODetailTable row per tickler in the two Add routines. CreateSpecialCommands configures both
    ''' once; only their parameter values and transaction change per call.
    ''' </summary>
    Private cmdRODetail As New SqlClient.SqlCommand

    'Properties for the object.
    Public fldIntUnitTicklerID As Integer = 0
    ''' <summary>
    ''' These public fields mirror the current row. UnitTicklerID, UnitCode, Active and RepairCode
    ''' are filled from the database or the joins, and SaveCurrentRow never writes them back, so
    ''' changing them here has no effect on saved data.
    ''' </summary>
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldIntRepairID As Integer = 0
    Public fldStrRepairCode As String = Space(0)
    ''' <summary>
    ''' A Date set to Nothing holds Date.MinValue, and SaveCurrentRow stores that value as DBNull,
    ''' so Nothing stands for "no date" in both date fields.
    ''' </summary>
    Public fldDEnteredDate As Date = Nothing
    Public fldDScheduledDate As Date = Nothing
    Public fldStrNotes As String = Space(0)
    Public fldIntOdometer As Integer = 0
    Public fldIntHourMeter As Integer = 0
    Public fldIntOtherMeter As Integer = 0
    '***************************************************************************************
    'Routine to create the data table.
    '***************************************************************************************
    Protected Overrides Sub CreateTable()
        ' Only the UnitTicklerTable columns are declared here. UnitCode, Active, RepairCode,
        ' CostID and AssemblyID, returned by the joins in GetBasicSelectCommand, are added by the
        ' adapter when it fills, under its default missing-schema handling. Column order matters,
        ' because GetCurrentRow tests Item(1), which is UnitID in this order.
        With dtMaster.Columns
            .Add("UnitTicklerID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("RepairID", Type.GetType("System.Int32"))
            .Add("EnteredDate", Type.GetType("System.DateTime"))
            .Add("ScheduledDate", Type.GetType("System.DateTime"))
            ' With no type given, Notes becomes a String column.
            .Add("Notes")
            ' The meters are held as Double in the table, while the fld fields and the SQL
            ' parameters use Int. CType in GetCurrentRow therefore rounds, for example 1234.6
            ' becomes 1235.
            .Add("Odometer", Type.GetType("System.Double"))
            .Add("HourMeter", Type.GetType("System.Double"))
            .Add("OtherMeter", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        'Set the table name before we add it to the dataset.
        dtMaster.TableName = "UnitTicklerTable"
        ' The table name must match the MappingName that SetDataGrid gives the table style;
        ' otherwise the grid does not apply those column styles to this table.
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    '***************************************************************************************
    'Routine to return the basic command string, which is a standard select statement
    'without a where clause.
    '***************************************************************************************
    Protected Overrides Function GetBasicSelectCommand() As String
        ' Both joins are INNER, so a tickler whose UnitID or RepairID has no match in
        ' UnitMasterTable or RepairCodeTable is never returned. TOP takes intMaxRecords at the
        ' moment of each call, for example 500 gives "SELECT TOP 500 ...". The string ends with a
        ' space so callers can append a WHERE clause directly, as CreateSpecialCommands does.
        Return "SELECT TOP " & intMaxRecords.ToString() & " UnitTicklerTable.SystemID, UnitTicklerTable.UnitTicklerID, UnitTicklerTable.UnitID, " & _
            "UnitTicklerTable.RepairID, UnitTicklerTable.EnteredDate, UnitTicklerTable.ScheduledDate, " & _
            "UnitTicklerTable.Notes, UnitTicklerTable.Odometer, UnitTicklerTable.HourMeter, " & _
            "UnitTicklerTable.OtherMeter, UnitMasterTable.UnitCode, UnitMasterTable.Active, " & _
            "RepairCodeTable.RepairCode, RepairCodeTable.CostID, RepairCodeTable.AssemblyID " & _
            "FROM UnitTicklerTable INNER JOIN UnitMasterTable ON UnitTicklerTable.UnitID = " & _
            "UnitMasterTable.UnitID INNER JOIN RepairCodeTable ON UnitTicklerTable.RepairID " & _
            "= RepairCodeTable.RepairID "
    End Function
    '***************************************************************************************
    'Routine to create the Delete command.
    '***************************************************************************************
    Protected Overrides Sub CreateDeleteCommand()
        'Parameters.
        With cmdSQLDelete.Parameters
            ' Every parameter reads the row's Original version, so the DELETE removes the record
            ' only if the database still holds the values that were loaded. If no row matches,
            ' DataAdapter.Update reports a concurrency error for that row. Only the two dates use
            ' the IS NULL pairing, so a null original can match a stored null only in those
            ' columns. Notes and UnitCode are not compared.
            .Add(New SqlClient.SqlParameter("@Original_SystemID", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "SystemID", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitTicklerID", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
               False, 0, 0, "UnitTicklerID", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EnteredDate", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, _
                False, 0, 0, "EnteredDate", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_HourMeter", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "HourMeter", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Odometer", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "Odometer", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_OtherMeter", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "OtherMeter", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RepairID", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "RepairID", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ScheduledDate", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, _
                False, 0, 0, "ScheduledDate", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitID", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "UnitID", Data.DataRowVersion.Original, Nothing))
        End With
        'SQL command.
        cmdSQLDelete.CommandText = "DELETE FROM UnitTicklerTable " & _
            "WHERE (SystemID = @Original_SystemID) AND (UnitTicklerID = @Original_UnitTicklerID) " & _
            "AND (EnteredDate = @Original_EnteredDate OR @Original_EnteredDate IS NULL AND " & _
            "EnteredDate IS NULL) AND (HourMeter = @Original_HourMeter) " & _
            "AND (Odometer = @Original_Odometer) AND (OtherMeter = @Original_OtherMeter) " & _
            "AND (RepairID = @Original_RepairID) AND (ScheduledDate = @Original_ScheduledDate " & _
            "OR @Original_ScheduledDate IS NULL AND ScheduledDate IS NULL) AND (UnitID = " & _
            "@Original_UnitID)"
    End Sub
    '***************************************************************************************
    'Routine to create the Insert command.
    '***************************************************************************************
    Protected Overrides Sub CreateInsertCommand()
        'Parameters.
        With cmdSQLInsert.Parameters
            ' UnitTicklerID is not inserted because the database assigns it. The trailing select,
            ' filtered on @@IDENTITY, returns the new row with its generated ID and the joined
            ' UnitCode, Active, RepairCode, CostID and AssemblyID. The adapter copies these back
            ' into the DataRow, so a new row becomes readable by GetCurrentRow after Update.
            .Add(New SqlClient.SqlParameter("@SystemID", Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@UnitID", Data.SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlClient.SqlParameter("@RepairID", Data.SqlDbType.Int, 4, "RepairID"))
            .Add(New SqlClient.SqlParameter("@EnteredDate", Data.SqlDbType.DateTime, 8, "EnteredDate"))
            .Add(New SqlClient.SqlParameter("@ScheduledDate", Data.SqlDbType.DateTime, 8, "ScheduledDate"))
            .Add(New SqlClient.SqlParameter("@Notes", Data.SqlDbType.VarChar, Integer.MaxValue, "Notes"))
            .Add(New SqlClient.SqlParameter("@Odometer", Data.SqlDbType.Int, 4, "Odometer"))
            .Add(New SqlClient.SqlParameter("@HourMeter", Data.SqlDbType.Int, 4, "HourMeter"))
            .Add(New SqlClient.SqlParameter("@OtherMeter", Data.SqlDbType.Int, 4, "OtherMeter"))

        End With
        'SQL command.
        cmdSQLInsert.CommandText = "INSERT INTO UnitTicklerTable(SystemID, UnitID, RepairID, EnteredDate, ScheduledDate, " & _
            "Notes, Odometer, HourMeter, OtherMeter) " & _
            "VALUES (@SystemID, @UnitID, @RepairID, @EnteredDate, @ScheduledDate, @Notes, @Odometer, " & _
            "@HourMeter, @OtherMeter); " & _
            GetBasicSelectCommand() & _
            " WHERE (UnitTicklerID = @@IDENTITY)"
    End Sub
    '***************************************************************************************
    'Routine to create the Select command.
    '***************************************************************************************
    Protected Overrides Sub CreateSelectCommand()
        ' Builds the WHERE and ORDER BY clauses from strSortOrder and strTypeSearch. For both text
        ' keys, EXACT uses =, and CONTAINS wraps Criteria in % for LIKE. Any other search,
        ' including the default FIND FIRST, uses >=, so the list starts at the first code not
        ' below Criteria in sort order. Single quotes are doubled before being embedded, for
        ' example AB'C becomes 'AB''C'.
        Dim strWhere As String = Space(0)
        Dim strOrder As String = Space(0)

        'Determine where we are heading and how.
        Select Case strSortOrder
            Case sortRepairCode
                ' The repair-code order breaks ties by unit code, and the unit-code order below
                ' breaks ties by repair code, so rows sharing a key still come back in a stable
                ' order.
                strOrder = "RepairCodeTable.RepairCode, UnitMasterTable.UnitCode"
                'Determine the type of search we are doing.
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where RepairCodeTable.RepairCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strWhere = " Where RepairCodeTable.RepairCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strWhere = " Where RepairCodeTable.RepairCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
            Case sortUnitID
                ' Val keeps only the leading number, so "42A" gives 42 and text with no leading
                ' digits gives 0. The search type is ignored in this branch; it is always an exact
                ' match.
                strWhere = " Where UnitTicklerTable.UnitID  = " & Val(Criteria) & " "
                strOrder = "UnitTicklerTable.UnitID, RepairCodeTable.RepairCode"
            Case sortUnitCode
                strOrder = "UnitMasterTable.UnitCode, RepairCodeTable.RepairCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitMasterTable.UnitCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strWhere = " Where UnitMasterTable.UnitCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strWhere = " Where UnitMasterTable.UnitCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
        End Select
        ' Both additions start with AND, so they depend on one of the sort branches above having
        ' opened a WHERE clause. ACTIVE keeps only units whose Active flag is 1. The SystemID
        ' condition is appended on every call, confining results to the current system.
        If Filter = "ACTIVE" Then strWhere &= " AND UnitMasterTable.Active = 1 "
        strWhere &= " AND (UnitTicklerTable.SystemID = " & SystemID & ") "
        'Build the command.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrder & ";"
    End Sub
    '***************************************************************************************
    'Routine to create the Update command.
    '***************************************************************************************
    Protected Overrides Sub CreateUpdateCommand()
        'Parameters.
        With cmdSQLUpdate.Parameters
            ' The first nine parameters carry the current values for SET. The @Original_
            ' parameters read the Original row version, giving the same concurrency match as the
            ' delete command. @UnitTicklerID reads the current key for the trailing select, which
            ' refreshes the row, joined columns included, after the update. SET never changes
            ' UnitTicklerID itself.
            .Add(New SqlClient.SqlParameter("@SystemID", Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@UnitID", Data.SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlClient.SqlParameter("@RepairID", Data.SqlDbType.Int, 4, "RepairID"))
            .Add(New SqlClient.SqlParameter("@EnteredDate", Data.SqlDbType.DateTime, 8, "EnteredDate"))
            .Add(New SqlClient.SqlParameter("@ScheduledDate", Data.SqlDbType.DateTime, 8, "ScheduledDate"))
            .Add(New SqlClient.SqlParameter("@Notes", Data.SqlDbType.VarChar, Integer.MaxValue, "Notes"))
            .Add(New SqlClient.SqlParameter("@Odometer", Data.SqlDbType.Int, 4, "Odometer"))
            .Add(New SqlClient.SqlParameter("@HourMeter", Data.SqlDbType.Int, 4, "HourMeter"))
            .Add(New SqlClient.SqlParameter("@OtherMeter", Data.SqlDbType.Int, 4, "OtherMeter"))

            .Add(New SqlClient.SqlParameter("@Original_SystemID", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "SystemID", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitTicklerID", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
               False, 0, 0, "UnitTicklerID", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EnteredDate", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, _
                False, 0, 0, "EnteredDate", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_HourMeter", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "HourMeter", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Odometer", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "Odometer", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_OtherMeter", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "OtherMeter", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RepairID", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "RepairID", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ScheduledDate", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, _
                False, 0, 0, "ScheduledDate", Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitID", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, _
                False, 0, 0, "UnitID", Data.DataRowVersion.Original, Nothing))

            .Add(New SqlClient.SqlParameter("@UnitTicklerID", Data.SqlDbType.Int, 4, "UnitTicklerID"))

        End With
        'SQL command.
        cmdSQLUpdate.CommandText = "UPDATE UnitTicklerTable SET SystemID = @SystemID, UnitID = @UnitID, " & _
            "RepairID = @RepairID, EnteredDate = @EnteredDate, ScheduledDate = @ScheduledDate, " & _
            "Notes = @Notes, Odometer = @Odometer, HourMeter = @HourMeter, OtherMeter = " & _
            "@OtherMeter WHERE (SystemID = @Original_SystemID) AND (UnitTicklerID = @Original_UnitTicklerID) " & _
            "AND (EnteredDate = @Original_EnteredDate OR @Original_EnteredDate IS NULL AND " & _
            "EnteredDate IS NULL) AND (HourMeter = @Original_HourMeter) " & _
            "AND (Odometer = @Original_Odometer) AND (OtherMeter = @Original_OtherMeter) " & _
            "AND (RepairID = @Original_RepairID) AND (ScheduledDate = @Original_ScheduledDate " & _
            "OR @Original_ScheduledDate IS NULL AND ScheduledDate IS NULL) AND (UnitID = " & _
            "@Original_UnitID);  " & _
           GetBasicSelectCommand() & _
           " WHERE (UnitTicklerID = @UnitTicklerID)"

    End Sub
    '***************************************************************************************
    'Routines to Add, Move backward, Forwards, the ability to Look up a specific
    'ID, a "Blank Look" and a way to look up a specific code.  For simplicity
    'they all should call a GetRow() routine which moves the pointer to the
    'Row we want and sets the key.  (Not used often but if you want to make your
    'Database programmers life easy, include these routines. (Indeed, if  you
    'are the DB programmer, include these routines.))
    '***************************************************************************************
    Protected Overrides Sub CreateLookForward()
    End Sub

    Protected Overrides Sub CreateLookBackward()
    End Sub

    Protected Overrides Sub CreateLookCode()
    End Sub

    Protected Overrides Sub CreateLookID()
    End Sub
    '***************************************************************************************
    'Routine to set the properties based on the current datarow.  In this routine, the 
    'properties are set to either the contents of the the table or, if we are adding a
    'new one, to some sensible initial value.  (For example, if the object had a
    'BoolActive property, we would probably set it to true in this routine for a new record.
    '***************************************************************************************
    Protected Overrides Sub GetCurrentRow()
        ' A row counts as new when there is no current row, when it is Detached (created but not
        ' yet added to dtMaster), or when its second column is DBNull. In CreateTable's column
        ' order that column is UnitID, which a blank row leaves empty.
        Dim blnAddRecord As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnAddRecord = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnAddRecord = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnAddRecord = True
        End If

        'Load the current property values based on the current data row.
        If blnAddRecord = False Then
            ' Only UnitCode, RepairCode, the dates and Notes are checked for DBNull. UnitTicklerID,
            ' Active and the meters must hold values, since CType of DBNull throws
            ' InvalidCastException.
            fldIntUnitTicklerID = CType(drCurrentRow("UnitTicklerID"), Integer)
            fldIntUnitID = CType(drCurrentRow("UnitID"), Integer)
            If IsDBNull(drCurrentRow("UnitCode")) = False Then
                fldStrUnitCode = CType(drCurrentRow("UnitCode"), String)
            Else
                fldStrUnitCode = Space(0)
            End If
            ' Active comes from UnitMasterTable through the join, so it reflects the unit's flag,
            ' not anything stored on the tickler itself.
            fldB_Active = CType(drCurrentRow("Active"), Boolean)
            fldIntRepairID = CType(drCurrentRow("RepairID"), Integer)
            If IsDBNull(drCurrentRow("RepairCode")) = False Then
                fldStrRepairCode = CType(drCurrentRow("RepairCode"), String)
            Else
                fldStrRepairCode = Space(0)
            End If
            If IsDBNull(drCurrentRow("EnteredDate")) = False Then
                fldDEnteredDate = CType(drCurrentRow("EnteredDate"), Date)
            Else
                fldDEnteredDate = Nothing
            End If
            If IsDBNull(drCurrentRow("ScheduledDate")) = False Then
                fldDScheduledDate = CType(drCurrentRow("ScheduledDate"), Date)
            Else
                fldDScheduledDate = Nothing
            End If
            If IsDBNull(drCurrentRow("Notes")) = False Then
                fldStrNotes = CType(drCurrentRow("Notes"), String)
            Else
                fldStrNotes = Space(0)
            End If
            fldIntOdometer = CType(drCurrentRow("Odometer"), Integer)
            fldIntHourMeter = CType(drCurrentRow("HourMeter"), Integer)
            fldIntOtherMeter = CType(drCurrentRow("OtherMeter"), Integer)
        Else
            'An added record or a blank record will pass through this section.
            fldIntUnitTicklerID = 0
            ' A new record starts with UnitID and RepairID set to 1 and both dates set to today,
            ' not to 0 or Nothing. An untouched new record saved through SaveCurrentRow therefore
            ' points at ID 1 in both lookup tables and carries today's dates.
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
    '***************************************************************************************
    'Routine to save the current row back to the table.
    '***************************************************************************************
    Protected Overrides Sub SaveCurrentRow()
        ' Writes only UnitTicklerTable columns into drCurrentRow, which must already exist.
        ' SystemID comes from the object rather than from any field, so every saved row belongs to
        ' the current system.
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("UnitID") = fldIntUnitID
        drCurrentRow("RepairID") = fldIntRepairID
        ' Date.MinValue, the value of Nothing, is stored as DBNull. A null date therefore
        ' round-trips: DBNull loads as Nothing in GetCurrentRow and saves back as DBNull.
        If fldDEnteredDate <> Nothing Then
            drCurrentRow("EnteredDate") = fldDEnteredDate
        Else
            drCurrentRow("EnteredDate") = System.DBNull.Value
        End If
        If fldDScheduledDate <> Nothing Then
            drCurrentRow("ScheduledDate") = fldDScheduledDate
        Else
            drCurrentRow("ScheduledDate") = System.DBNull.Value
        End If
        ' Notes is written as is, so a null Notes that GetCurrentRow loaded as Space(0) is saved
        ' back as an empty string rather than DBNull.
        drCurrentRow("Notes") = fldStrNotes
        drCurrentRow("Odometer") = fldIntOdometer
        drCurrentRow("HourMeter") = fldIntHourMeter
        drCurrentRow("OtherMeter") = fldIntOtherMeter
    End Sub
    '***************************************************************************************
    'Routine to add a specific new item from a lookup where we have to check to see that 
    'we have not already look up that value.
    '***************************************************************************************
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub
    '***************************************************************************************
    'Routine to return the FieldName to sort on.
    '***************************************************************************************
    Public Overrides ReadOnly Property FieldName() As String
        Get
            'We really don't use this routine in this table.  But it will return the
            'unitcode field.
            Return "UnitCode"
        End Get
    End Property
    '***************************************************************************************
    'Routine to perform initialization for the class.  This routine is very important. If
    'you skip this step, nothing will work.
    '***************************************************************************************
    Public Overrides Sub InitializeClass()
        'Set the table name.
        TableName = "UnitTicklerTable"
        'Set the filters.
        colFilters.Add("ACTIVE")
        ' Order matters here. The filter, sort and search lists and their defaults are set before
        ' InitializeDataTable. CreateSpecialCommands runs last, which fixes the current
        ' intMaxRecords into cmdGetTicklers and binds the commands to the SQLConnection and
        ' cnLocal objects as they stand at this point.
        colFilters.Add("NO FILTER")
        'Set the default filter.
        Filter = "ACTIVE"
        'Set the sort orders.
        colSortOrders.Add(sortUnitCode)
        colSortOrders.Add(sortRepairCode)
        'Set the default sort order.
        SortOrder = sortUnitCode
        'Set the sort definitions.
        colSearches.Add("EXACT")
        ' FIND FIRST, the default search set below, has no case of its own in CreateSelectCommand;
        ' it falls into the Case Else branch as a >= match.
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        'Set the default one.
        TypeSearch = "FIND FIRST"
        'Initialize the data table.
        InitializeDataTable()
        'Create the special commands.
        CreateSpecialCommands()
    End Sub
    '***************************************************************************************
    'Routine to set up the grid.
    '***************************************************************************************
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        'Create the table style object.
        Dim dgTableStyle As New DataGridTableStyle
        ' Reuses the grid's first table style, so dg must already have one at index 0; the New
        ' style created above is replaced before it is used. The columns are appended in display
        ' order. All are read-only with their editing text boxes disabled, and each MappingName
        ' must equal a dtMaster column name, including the joined UnitCode, Active and RepairCode.
        Dim strField As String = FieldName
        'Get the current table styles.
        dgTableStyle = dg.TableStyles(0)
        'Create each column.
        Dim txttextcolumn As New DataGridTextBoxColumn
        With txttextcolumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(txttextcolumn)

        ' Active is shown as a check box column, read from the joined unit flag.
        Dim blncolumn As New DataGridBoolColumn
        With blncolumn
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        dgTableStyle.GridColumnStyles.Add(blncolumn)

        txttextcolumn = New DataGridTextBoxColumn
        With txttextcolumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200
        End With
        dgTableStyle.GridColumnStyles.Add(txttextcolumn)

        txttextcolumn = New DataGridTextBoxColumn
        With txttextcolumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EnteredDate"
            .HeaderText = "Entered Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 130
        End With
        dgTableStyle.GridColumnStyles.Add(txttextcolumn)

        txttextcolumn = New DataGridTextBoxColumn
        With txttextcolumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ScheduledDate"
            .HeaderText = "Scheduled Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 130
        End With
        dgTableStyle.GridColumnStyles.Add(txttextcolumn)

        txttextcolumn = New DataGridTextBoxColumn
        With txttextcolumn
            ' n0 shows whole numbers with group separators and no decimals, for example 12345.0
            ' appears as 12,345 under a culture that groups with commas.
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "Odometer"
            .HeaderText = "Odometer"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 110
        End With
        dgTableStyle.GridColumnStyles.Add(txttextcolumn)

        txttextcolumn = New DataGridTextBoxColumn
        With txttextcolumn
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "HourMeter"
            .HeaderText = "Hour Meter"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 110
        End With
        dgTableStyle.GridColumnStyles.Add(txttextcolumn)

        txttextcolumn = New DataGridTextBoxColumn
        With txttextcolumn
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "OtherMeter"
            .HeaderText = "Other Meter"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 110
        End With
        dgTableStyle.GridColumnStyles.Add(txttextcolumn)

        txttextcolumn = New DataGridTextBoxColumn
        With txttextcolumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Notes"
            .HeaderText = "Notes"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 1000
        End With
        dgTableStyle.GridColumnStyles.Add(txttextcolumn)

        'Set the mapping name.
        dgTableStyle.MappingName = "UnitTicklerTable"
        'Add the table style to the datagrid.
        dg.TableStyles.Add(dgTableStyle)
    End Sub
    '***************************************************************************************
    'Routine to return the quick criteria based on the SortOrder.  (For example: If we are
    'brining up a table with a purpose of pulling a stock number from another screen, we
    'may want to restrict this list of numbers to just "male" numbers, or we may only want
    'to bring up a list of numbers with they key "4001".  In this case, we would use the
    'overridable TypeCriteria routine.
    '***************************************************************************************
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Only UNIT ID yields numeric criteria, matching the Val conversion in
            ' CreateSelectCommand. Every other sort order, including an unrecognised one, yields
            ' string criteria.
            Select Case SortOrder
                Case sortUnitID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select


        End Get
    End Property
    '***************************************************************************************
    'Routine to create specific commands for the class.
    '***************************************************************************************
    Private Sub CreateSpecialCommands()

        'Get the basic select command.
        cmdGetTicklers.CommandText = GetBasicSelectCommand() & _
        "WHERE UnitTicklerTable.UnitID = @UnitID Order By RepairCodeTable.RepairCode;"
        ' The select relies on GetBasicSelectCommand ending in a space before WHERE. It filters by
        ' UnitID alone, without the SystemID or Active conditions that CreateSelectCommand adds.
        ' GetTicklers sets the @UnitID value on each call.
        cmdGetTicklers.Parameters.Add(New SqlClient.SqlParameter("@UnitID", Data.SqlDbType.Int, 4, "UnitID"))
        cmdGetTicklers.Connection = SQLConnection
        cmdGetTicklers.CommandTimeout = constIntTimeOut
        With cmdRODetail.Parameters
            ' The source column names on these parameters are unused in this class, because
            ' cmdRODetail is executed directly, never through an adapter. AddAllTicklers and
            ' AddSelectedTickler assign every value before each execution.
            .Add(New SqlClient.SqlParameter("@ROHeaderID", Data.SqlDbType.Int, 4, "ROHeaderID"))
            .Add(New SqlClient.SqlParameter("@InsideRepair", Data.SqlDbType.Bit, 1, "InsideRepair"))
            .Add(New SqlClient.SqlParameter("@LocationID", Data.SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlClient.SqlParameter("@RepairID", Data.SqlDbType.Int, 4, "RepairID"))
            .Add(New SqlClient.SqlParameter("@AssemblyID", Data.SqlDbType.Int, 4, "AssemblyID"))
            .Add(New SqlClient.SqlParameter("@CostID", Data.SqlDbType.Int, 4, "CostID"))
            .Add(New SqlClient.SqlParameter("@DetailMemo", Data.SqlDbType.VarChar, Integer.MaxValue, "DetailMemo"))
        End With
        cmdRODetail.CommandText = "INSERT INTO RODetailTable(ROHeaderID, InsideRepair, LocationID, RepairID, AssemblyID, " & _
            "CostID, DetailMemo) VALUES (@ROHeaderID, @InsideRepair, @LocationID, @RepairID, @AssemblyID, " & _
            "@CostID, @DetailMemo); "
        cmdRODetail.CommandTimeout = constIntTimeOut
        ' cmdRODetail runs on cnLocal, while cmdGetTicklers uses SQLConnection. Both take the
        ' object's Transaction at call time, and SqlClient requires that transaction to belong to
        ' the connection the command uses.
        cmdRODetail.Connection = cnLocal

    End Sub
    '***************************************************************************************
    'Routine to get the ticklers for a specific unit.
    '***************************************************************************************
    Public Sub GetTicklers(ByVal intUnitID As Integer)
        ' Temporarily points the adapter at cmdGetTicklers and clears dtMaster, so the unit's
        ' ticklers replace whatever was loaded. It then restores cmdSQLSelect so later refreshes
        ' use the normal search. If Fill throws, the restore line is not reached and the adapter
        ' stays on cmdGetTicklers.
        cmdGetTicklers.Transaction = Transaction
        daMaster.SelectCommand = cmdGetTicklers
        cmdGetTicklers.Parameters("@UnitID").Value = intUnitID
        dtMaster.Clear()
        daMaster.Fill(dtMaster)
        daMaster.SelectCommand = cmdSQLSelect
    End Sub
    '***************************************************************************************
    'Routine to move all ticklers in a datatable to an ROHeader and then delete them.
    '***************************************************************************************
    Public Sub AddAllTicklers(ByVal intROHeaderID As Integer, ByVal intLocationID As Integer)
        ' For each row in dtMaster, inserts an RODetailTable record flagged as an inside repair,
        ' carrying the tickler's RepairID, AssemblyID, CostID and Notes, and then marks the row
        ' Deleted. Rows loaded by Fill are only flagged by Delete, not removed, so the loop still
        ' visits each one. Every row must have non-null AssemblyID, CostID and Notes, because CInt
        ' and CStr throw on DBNull.
        cmdRODetail.Transaction = Transaction
        For Each drWork As DataRow In dtMaster.Rows
            'Note: This will be the active row so we don't need to perform a "Look"
            With cmdRODetail.Parameters
                .Item("@ROHeaderID").Value = intROHeaderID
                .Item("@InsideRepair").Value = True
                .Item("@LocationID").Value = intLocationID
                .Item("@RepairID").Value = CInt(drWork.Item("RepairID"))
                .Item("@AssemblyID").Value = CInt(drWork.Item("AssemblyID"))
                .Item("@CostID").Value = CInt(drWork.Item("CostID"))
                .Item("@DetailMemo").Value = CStr(drWork.Item("Notes"))
            End With
            ' Each detail insert is sent at once, row by row. If a later row fails, the earlier
            ' inserts stay in place unless the caller rolls back Transaction.
            cmdRODetail.ExecuteNonQuery()
            drWork.Delete()
        Next
        ' Update sends the tickler deletes with their original values as concurrency checks.
        ' AcceptChanges then discards the deleted rows, leaving dtMaster empty after a full run.
        daMaster.Update(dtMaster)
        dtMaster.AcceptChanges()
    End Sub
    '***************************************************************************************
    'Routine to move the active tickler to an ROHeader and then delete it.
    '***************************************************************************************
    Public Sub AddSelectedTickler(ByVal intROHeaderID As Integer, ByVal intLocationID As Integer)

        ' Performs the same transfer as AddAllTicklers, but only for the row GetRow returns. The
        ' same non-null rule applies to AssemblyID, CostID and Notes. daMaster.Update still sends
        ' any other pending changes in dtMaster along with this delete.
        Dim drWork As DataRow

        drWork = GetRow()
        cmdRODetail.Transaction = Transaction
        With cmdRODetail.Parameters
            .Item("@ROHeaderID").Value = intROHeaderID
            .Item("@InsideRepair").Value = True
            .Item("@LocationID").Value = intLocationID
            .Item("@RepairID").Value = CInt(drWork.Item("RepairID"))
            .Item("@AssemblyID").Value = CInt(drWork.Item("AssemblyID"))
            .Item("@CostID").Value = CInt(drWork.Item("CostID"))
            .Item("@DetailMemo").Value = CStr(drWork.Item("Notes"))
        End With
        cmdRODetail.ExecuteNonQuery()
        drWork.Delete()
        daMaster.Update(dtMaster)
        dtMaster.AcceptChanges()

    End Sub

End Class
