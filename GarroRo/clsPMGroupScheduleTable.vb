''' <summary>
''' Keeps the preventive-maintenance schedule lines of each PM group, one row per group and repair
''' code, in PMGroupScheduleTable, and hands the shared clsTableStandard machinery a DataTable, its
''' SQL commands and a set of public fld fields. InitializeClass registers the filter, the sort
''' orders and the search types before InitializeDataTable runs. CreateSelectCommand, CreateLookCode
''' and the insert and update batches all build on GetBasicSelectCommand, which joins in the group
''' code and repair code for display. GetCurrentRow copies drCurrentRow into the fld fields, and
''' SaveCurrentRow copies the editable ones back. The update and delete commands match every
''' original column, so a row changed elsewhere since it was loaded is not touched.
''' CreateUnitPMSchedules copies each schedule line onto the matching unit PM schedules of every
''' unit in the current system, inside the caller's connection and transaction.
''' </summary>
Public Class clsPMGroupScheduleTable
    Inherits clsTableStandard

    ''' <summary>
    ''' These strings are compared literally against strSortOrder and SortOrder, so a caller must
    ''' pass exactly this text; CreateSelectCommand sends anything other than sortRepairCode to the
    ''' PM group code ordering.
    ''' </summary>
    Public Const sortPMGroupCode As String = "PM GROUP CODE"
    Public Const sortRepairCode As String = "REPAIR CODE"
    ''' <summary>
    ''' Only TypeCriteria tests this value, where it is the one sort order reported as numeric.
    ''' </summary>
    Public Const sortRepairID As String = "ID"

    ''' <summary>
    ''' The only entry InitializeClass puts in colFilters; CreateSelectCommand builds its WHERE from
    ''' the sort order and Criteria alone, whatever Filter holds.
    ''' </summary>
    Public Const filterNoFilter As String = "NO FILTER"

    ''' <summary>
    ''' The fld fields hold one record while it is edited: GetCurrentRow fills them from
    ''' drCurrentRow and SaveCurrentRow writes all but the ID and the two code fields back.
    ''' </summary>
    Public fldIntPMGroupScheduleID As Integer
    Public fldIntPMGroupID As Integer
    ''' <summary>
    ''' Filled from the joined PMGroupCodeTable column; SaveCurrentRow never writes it back, so
    ''' changing it alone has no effect on the database.
    ''' </summary>
    Public fldStrPMGroupCode As String
    Public fldIntRepairID As Integer
    ''' <summary>
    ''' Like fldStrPMGroupCode, this comes from the RepairCodeTable join and is display-only.
    ''' </summary>
    Public fldStrRepairCode As String
    Public fldStrFrequency As String
    Public fldStrTypeSchedule As String
    Public fldStrServiceLevel As String
    Public fldIntServiceDays As Integer
    Public fldIntServiceHours As Integer
    Public fldIntServiceMiles As Integer
    Public fldIntServiceFuel As Integer
    Public fldIntServiceOther As Integer

    ''' <summary>
    ''' Starts every field at zero or an empty string; GetCurrentRow later replaces these with
    ''' either the row's values or the new-record defaults.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        fldIntPMGroupScheduleID = 0
        fldIntPMGroupID = 0
        fldStrPMGroupCode = Space(0)
        fldIntRepairID = 0
        fldStrRepairCode = Space(0)
        fldStrFrequency = Space(0)
        fldStrTypeSchedule = Space(0)
        fldStrServiceLevel = Space(0)
        fldIntServiceDays = 0
        fldIntServiceHours = 0
        fldIntServiceMiles = 0
        fldIntServiceFuel = 0
        fldIntServiceOther = 0

    End Sub

    ''' <summary>
    ''' Declares only the PMGroupScheduleTable columns; PMGroupCode and RepairCode, which
    ''' GetCurrentRow and the grid read, are not declared here and have to arrive with the joined
    ''' result of the select.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        With dtMaster.Columns
            ' Column order matters: GetCurrentRow tests Item(1), which is PMGroupID because it is
            ' the second column added here.
            .Add("PMGroupScheduleID", Type.GetType("System.Int32"))
            .Add("PMGroupID", Type.GetType("System.Int32"))
            .Add("RepairID", Type.GetType("System.Int32"))
            .Add("Frequency", Type.GetType("System.String"))
            .Add("TypeSchedule", Type.GetType("System.String"))
            .Add("ServiceLevel", Type.GetType("System.String"))
            .Add("ServiceDays", Type.GetType("System.Int32"))
            .Add("ServiceHours", Type.GetType("System.Int32"))
            .Add("ServiceMiles", Type.GetType("System.Int32"))
            .Add("ServiceFuel", Type.GetType("System.Int32"))
            .Add("ServiceOther", Type.GetType("System.Int32"))
        End With  'dtMaster.Columns

        ' This name must equal the MappingName given to the grid table style in SetDataGrid, or
        ' the styled columns will not apply to this table.
        dtMaster.TableName = "PMGroupScheduleTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Returns the shared SELECT without a WHERE or ORDER BY, so each caller appends its own; it
    ''' ends in a space so an appended clause joins cleanly. With intMaxRecords of 100 it begins
    ''' "SELECT TOP 100", capping every query built on it. The inner joins drop any schedule row
    ''' whose PMGroupID or RepairID has no match in its code table.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String

        Return "SELECT TOP " + intMaxRecords.ToString + " PMGroupScheduleTable.PMGroupScheduleID, " + _
                " PMGroupScheduleTable.PMGroupID, PMGroupScheduleTable.RepairID, " + _
                "PMGroupScheduleTable.Frequency, " + _
                "PMGroupScheduleTable.TypeSchedule, PMGroupScheduleTable.ServiceLevel, " + _
                "PMGroupScheduleTable.ServiceDays, " + _
                "PMGroupScheduleTable.ServiceHours, PMGroupScheduleTable.ServiceMiles, " + _
                "PMGroupScheduleTable.ServiceFuel, " + _
                "PMGroupScheduleTable.ServiceOther, " + _
                "PMGroupCodeTable.PMGroupCode, " + _
                "RepairCodeTable.RepairCode " + _
                "FROM PMGroupScheduleTable " + _
                "INNER JOIN PMGroupCodeTable " + _
                "ON PMGroupScheduleTable.PMGroupID = PMGroupCodeTable.PMGroupID " + _
                "INNER JOIN RepairCodeTable " + _
                "ON PMGroupScheduleTable.RepairID = RepairCodeTable.RepairID "

    End Function

    ''' <summary>
    ''' Every parameter reads the Original version of its column, so the DELETE only removes the row
    ''' if the database still holds exactly the values loaded into the DataTable; otherwise it
    ''' affects no rows.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters
            ' Each parameter name must match a placeholder in the command text below; the size
            ' arguments (4 for Int, 20 or 50 for VarChar) bound the value sent for that column.
            .Add(New SqlClient.SqlParameter("@Original_PMGroupScheduleID", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "PMGroupScheduleID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Frequency", SqlDbType.VarChar, 20, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "Frequency", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PMGroupID", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "PMGroupID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RepairID", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "RepairID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceDays", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceDays", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceFuel", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceFuel", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceHours", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceHours", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceLevel", SqlDbType.VarChar, 50, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceLevel", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceMiles", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceOther", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceOther", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TypeSchedule", SqlDbType.VarChar, 20, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "TypeSchedule", DataRowVersion.Original, Nothing))

        End With  'cmdSQLDelete.Parameters

        ' The WHERE repeats every column, not just the key, which is what turns a concurrent edit
        ' into a zero-row delete.
        cmdSQLDelete.CommandText = "DELETE FROM PMGroupScheduleTable " + _
                                   "WHERE (PMGroupScheduleID = @Original_PMGroupScheduleID) " + _
                                   "AND (Frequency = @Original_Frequency) " + _
                                   "AND (PMGroupID = @Original_PMGroupID) " + _
                                   "AND (RepairID = @Original_RepairID) " + _
                                   "AND (ServiceDays = @Original_ServiceDays) " + _
                                   "AND (ServiceFuel = @Original_ServiceFuel) " + _
                                   "AND (ServiceHours = @Original_ServiceHours) " + _
                                   "AND (ServiceLevel = @Original_ServiceLevel) " + _
                                   "AND (ServiceMiles = @Original_ServiceMiles) " + _
                                   "AND (ServiceOther = @Original_ServiceOther) " + _
                                   "AND (TypeSchedule = @Original_TypeSchedule)"

    End Sub 'CreateDeleteCommand

    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert.Parameters
            .Add(New SqlClient.SqlParameter("@PMGroupID", SqlDbType.Int, 4, _
             "PMGroupID"))
            .Add(New SqlClient.SqlParameter("@RepairID", SqlDbType.Int, 4, _
             "RepairID"))
            .Add(New SqlClient.SqlParameter("@Frequency", SqlDbType.VarChar, 20, _
             "Frequency"))
            .Add(New SqlClient.SqlParameter("@TypeSchedule", SqlDbType.VarChar, 20, _
             "TypeSchedule"))
            .Add(New SqlClient.SqlParameter("@ServiceLevel", SqlDbType.VarChar, 50, _
             "ServiceLevel"))
            .Add(New SqlClient.SqlParameter("@ServiceDays", SqlDbType.Int, 4, _
             "ServiceDays"))
            .Add(New SqlClient.SqlParameter("@ServiceHours", SqlDbType.Int, 4, _
             "ServiceHours"))
            .Add(New SqlClient.SqlParameter("@ServiceMiles", SqlDbType.Int, 4, _
             "ServiceMiles"))
            .Add(New SqlClient.SqlParameter("@ServiceFuel", SqlDbType.Int, 4, _
             "ServiceFuel"))
            .Add(New SqlClient.SqlParameter("@ServiceOther", SqlDbType.Int, 4, _
              "ServiceOther"))

        End With  'cmdSQLInsert.Parameters


        ' After the INSERT the same batch runs the basic select for the new identity, so the
        ' inserted row comes back with its server ID and its joined PMGroupCode and RepairCode.
        ' GetBasicSelectCommand is evaluated here, so the TOP value is fixed when this command is
        ' built.
        cmdSQLInsert.CommandText = "INSERT INTO PMGroupScheduleTable( " + _
                                   "PMGroupID, " + _
                                   " RepairID, " + _
                                   " Frequency, " + _
                                   " TypeSchedule, " + _
                                    " ServiceLevel, " + _
                                   " ServiceDays, " + _
                                   " ServiceHours, " + _
                                   " ServiceMiles, " + _
                                   " ServiceFuel, " + _
                                   " ServiceOther) " + _
                                   "VALUES ( " + _
                                   "@PMGroupID, " + _
                                   " @RepairID, " + _
                                   " @Frequency, " + _
                                   " @TypeSchedule, " + _
                                   " @ServiceLevel, " + _
                                   " @ServiceDays, " + _
                                   " @ServiceHours, " + _
                                   " @ServiceMiles, " + _
                                   " @ServiceFuel, " + _
                                   " @ServiceOther);  " + _
                                    GetBasicSelectCommand() + _
                                  " WHERE (PMGroupScheduleID = @@IDENTITY)"

    End Sub 'CreateInsertCommand

    ''' <summary>
    ''' The sort order picks both the ORDER BY and the column searched. For FIND FIRST the WHERE is
    ''' "&gt;=", so results start at the first code at or after Criteria in sort order; any other
    ''' search type uses LIKE with wildcards on both sides. Example: sort PM GROUP CODE, FIND FIRST,
    ''' Criteria "B" gives WHERE PMGroupCode &gt;= 'B' ORDER BY PMGroupCode, RepairCode, so a group
    ''' "A1" is skipped while "B2" and "C3" are returned, at most intMaxRecords rows.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()

        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)
        Select Case strSortOrder
            Case sortRepairCode
                strOrderBy = "RepairCodeTable.RepairCode, PMGroupCodeTable.PMGroupCode"
                ' The literal must match the "FIND FIRST" entry added to colSearches in
                ' InitializeClass; "CONTAINS" and any other value take the LIKE branch.
                If strTypeSearch = "FIND FIRST" Then
                    ' Single quotes are doubled so the text stays inside the SQL string literal;
                    ' Criteria "O'B" becomes 'O''B'.
                    strWhere = "Where RepairCodeTable.RepairCode  >= '" + Replace(Criteria, "'", "''") + "' "
                Else
                    strWhere = "Where RepairCodeTable.RepairCode Like '%" + Replace(Criteria, "'", "''") + "%' "
                End If 'If strTypeSearch = "FIND FIRST"
            ' Covers sortPMGroupCode, sortRepairID and any unrecognised sort order, each searching
            ' and ordering by PM group code with repair code as the tiebreaker.
            Case Else
                strOrderBy = "PMGroupCodeTable.PMGroupCode, RepairCodeTable.RepairCode"
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where PMGroupCodeTable.PMGroupCode  >= '" + Replace(Criteria, "'", "''") + "' "
                Else
                    strWhere = "Where PMGroupCodeTable.PMGroupCode Like '%" + Replace(Criteria, "'", "''") + "%' "
                End If 'If strTypeSearch = "FIND FIRST"

        End Select 'Select Case strSortOrder

        ' Built as base select, then WHERE, then ORDER BY; the WHERE text ends in a space and the
        ' ORDER BY text begins with one, so the pieces concatenate cleanly.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() + strWhere + _
                                   " Order By " + strOrderBy + ";"

    End Sub 'CreateSelectCommand

    ''' <summary>
    ''' New values come from the current row version and the WHERE from the original version, so the
    ''' update applies only if no column changed in the database since loading.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@PMGroupID", SqlDbType.Int, 4, _
             "PMGroupID"))
            .Add(New SqlClient.SqlParameter("@RepairID", SqlDbType.Int, 4, _
             "RepairID"))
            .Add(New SqlClient.SqlParameter("@Frequency", SqlDbType.VarChar, 20, _
             "Frequency"))
            .Add(New SqlClient.SqlParameter("@TypeSchedule", SqlDbType.VarChar, 20, _
             "TypeSchedule"))
            .Add(New SqlClient.SqlParameter("@ServiceLevel", SqlDbType.VarChar, 50, _
             "ServiceLevel"))
            .Add(New SqlClient.SqlParameter("@ServiceDays", SqlDbType.Int, 4, _
             "ServiceDays"))
            .Add(New SqlClient.SqlParameter("@ServiceHours", SqlDbType.Int, 4, _
             "ServiceHours"))
            .Add(New SqlClient.SqlParameter("@ServiceMiles", SqlDbType.Int, 4, _
             "ServiceMiles"))
            .Add(New SqlClient.SqlParameter("@ServiceFuel", SqlDbType.Int, 4, _
             "ServiceFuel"))
            .Add(New SqlClient.SqlParameter("@ServiceOther", SqlDbType.Int, 4, _
             "ServiceOther"))
            ' These Original_ parameters mirror the delete command's and must stay in step with
            ' the WHERE clause below.
            .Add(New SqlClient.SqlParameter("@Original_PMGroupScheduleID", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "PMGroupScheduleID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Frequency", SqlDbType.VarChar, 20, _
            ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
            "Frequency", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_PMGroupID", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "PMGroupID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RepairID", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "RepairID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceDays", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceDays", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceFuel", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceFuel", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceHours", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceHours", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceLevel", SqlDbType.VarChar, 50, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceLevel", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceMiles", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceOther", SqlDbType.Int, 4, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "ServiceOther", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TypeSchedule", SqlDbType.VarChar, 20, _
             ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
             "TypeSchedule", DataRowVersion.Original, Nothing))
            ' Reads the current version of the ID; since the SET list never changes
            ' PMGroupScheduleID, this equals the original and lets the trailing select fetch the
            ' row just updated.
            .Add(New SqlClient.SqlParameter("@PMGroupScheduleID", SqlDbType.Int, 4, _
             "PMGroupScheduleID"))

        End With 'cmdSQLUpdate.Parameters

        ' After the UPDATE the batch reselects the row through the basic select, returning it with
        ' its current joined PMGroupCode and RepairCode.
        cmdSQLUpdate.CommandText = "UPDATE PMGroupScheduleTable " + _
                                   "SET " + _
                                   "PMGroupID = @PMGroupID, " + _
                                   " RepairID = @RepairID, " + _
                                   " Frequency = @Frequency, " + _
                                   " TypeSchedule = @TypeSchedule, " + _
                                   " ServiceLevel = @ServiceLevel, " + _
                                   "ServiceDays = @ServiceDays, " + _
                                   " ServiceHours = @ServiceHours, " + _
                                   " ServiceMiles = @ServiceMiles, " + _
                                   " ServiceFuel = @ServiceFuel, " + _
                                   " ServiceOther = @ServiceOther " + _
                                   " WHERE (PMGroupScheduleID = @Original_PMGroupScheduleID) " + _
                                   "AND " + _
                                   " (Frequency = @Original_Frequency) " + _
                                   "AND " + _
                                   " (PMGroupID = @Original_PMGroupID) " + _
                                   "AND " + _
                                   " (RepairID = @Original_RepairID) " + _
                                   "AND  (ServiceDays = @Original_ServiceDays) " + _
                                   "AND " + _
                                   " (ServiceFuel = @Original_ServiceFuel) " + _
                                   "AND " + _
                                   " (ServiceHours = @Original_ServiceHours) " + _
                                   "AND " + _
                                   " (ServiceLevel = @Original_ServiceLevel) " + _
                                   "AND " + _
                                   " (ServiceMiles = @Original_ServiceMiles) " + _
                                   "AND " + _
                                   " (ServiceOther = @Original_ServiceOther) " + _
                                   "AND " + _
                                   " (TypeSchedule = @Original_TypeSchedule); " + _
                                   " " + GetBasicSelectCommand() + " WHERE (PMGroupScheduleID = @PMGroupScheduleID)"

    End Sub 'CreateUpdateCommand

    Protected Overrides Sub CreateLookForward()

    End Sub 'CreateLookForward

    Protected Overrides Sub CreateLookBackward()

    End Sub 'CreateLookBackward

    ''' <summary>
    ''' Filters by PMGroupID, not by schedule ID, so it returns every schedule line of one PM group.
    ''' LookupID is a number concatenated without quotes: LookupID 7 gives "... Where
    ''' PMGroupScheduleTable.PMGroupID = 7;".
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        cmdSQLSelect.CommandText = GetBasicSelectCommand() + _
                                   " Where PMGroupScheduleTable.PMGroupID = " + _
                                   LookupID.ToString + ";"

    End Sub 'CreateLookCode

    ''' <summary>
    ''' Delegates so that a lookup by ID and a lookup by code produce the same PM group query.
    ''' </summary>
    Protected Overrides Sub CreateLookID()

        CreateLookCode()

    End Sub 'CreateLookID

    ''' <summary>
    ''' Chooses between loading the current row and presenting new-record defaults. A missing row, a
    ''' deleted row or a row with a null PMGroupID all count as a new record.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim bAddRow As Boolean = False

        If IsNothing(drCurrentRow) Then
            bAddRow = True
        Else
            ' RowState is tested before any Item access because reading a field of a deleted
            ' DataRow throws; the order of these tests prevents that.
            If drCurrentRow.RowState = DataRowState.Deleted Then
                bAddRow = True
            ElseIf IsDBNull(drCurrentRow.Item(1)) Then
                bAddRow = True
            End If 'If drCurrentRow.RowState = DataRowState.Deleted Then
        End If 'If IsNothing(drCurrentRow) 

        If Not (bAddRow) Then
            ' Only PMGroupID is tested for null, so a loaded row with a null in any other column
            ' makes its CType conversion throw an InvalidCastException.
            fldIntPMGroupScheduleID = CType(drCurrentRow.Item("PMGroupScheduleID"), Integer)
            fldIntPMGroupID = CType(drCurrentRow.Item("PMGroupID"), Integer)
            fldStrPMGroupCode = CType(drCurrentRow.Item("PMGroupCode"), String)
            fldIntRepairID = CType(drCurrentRow.Item("RepairID"), Integer)
            fldStrRepairCode = CType(drCurrentRow.Item("RepairCode"), String)
            fldStrFrequency = CType(drCurrentRow.Item("Frequency"), String)
            fldStrTypeSchedule = CType(drCurrentRow.Item("TypeSchedule"), String)
            fldStrServiceLevel = CType(drCurrentRow.Item("ServiceLevel"), String)
            fldIntServiceDays = CType(drCurrentRow.Item("ServiceDays"), Integer)
            fldIntServiceHours = CType(drCurrentRow.Item("ServiceHours"), Integer)
            fldIntServiceMiles = CType(drCurrentRow.Item("ServiceMiles"), Integer)
            fldIntServiceFuel = CType(drCurrentRow.Item("ServiceFuel"), Integer)
            fldIntServiceOther = CType(drCurrentRow.Item("ServiceOther"), Integer)
        Else
            ' Defaults for a new schedule line: ID 0, group and repair IDs of 1, and fixed text
            ' for frequency, schedule type and service level, with every service interval at 0.
            fldIntPMGroupScheduleID = 0
            fldIntPMGroupID = 1
            fldStrPMGroupCode = Space(0)
            fldIntRepairID = 1
            fldStrRepairCode = Space(0)
            fldStrFrequency = "EACH"
            fldStrTypeSchedule = "FLOATING"
            fldStrServiceLevel = "0 - NO OTHER LEVELS INCLUDED"
            fldIntServiceDays = 0
            fldIntServiceHours = 0
            fldIntServiceMiles = 0
            fldIntServiceFuel = 0
            fldIntServiceOther = 0

        End If 'If Not (bAddRow)

    End Sub 'GetCurrentRow

    ''' <summary>
    ''' Writes back only the editable columns; PMGroupScheduleID stays as the server assigned it and
    ''' the joined PMGroupCode and RepairCode keep their loaded values here. drCurrentRow must
    ''' already exist, since nothing here creates it.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow.Item("PMGroupID") = fldIntPMGroupID
        drCurrentRow.Item("RepairID") = fldIntRepairID
        drCurrentRow.Item("Frequency") = fldStrFrequency
        drCurrentRow.Item("TypeSchedule") = fldStrTypeSchedule
        drCurrentRow.Item("ServiceLevel") = fldStrServiceLevel
        drCurrentRow.Item("ServiceDays") = fldIntServiceDays
        drCurrentRow.Item("ServiceHours") = fldIntServiceHours
        drCurrentRow.Item("ServiceMiles") = fldIntServiceMiles
        drCurrentRow.Item("ServiceFuel") = fldIntServiceFuel
        drCurrentRow.Item("ServiceOther") = fldIntServiceOther

    End Sub 'SaveCurrentRow

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)


    End Sub 'AddCodeFromLookup

    ''' <summary>
    ''' Names the joined PMGroupCode column, the same column SetDataGrid shows first and the default
    ''' sort searches.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "PMGroupCode"
        End Get
    End Property

    ''' <summary>
    ''' Sets table name, filter, sort order and search type, in that order, before
    ''' InitializeDataTable runs, so those defaults are in place when it does. The defaults give a
    ''' FIND FIRST search on PM group code.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "PMGroupScheduleTable"

        colFilters.Add(filterNoFilter)
        Filter = filterNoFilter

        colSortOrders.Add(sortPMGroupCode)
        colSortOrders.Add(sortRepairCode)
        SortOrder = sortPMGroupCode

        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub 'InitializeClass

    ''' <summary>
    ''' Adds ten read-only column styles to the grid's first existing table style; dg must already
    ''' hold at least one table style, or TableStyles(0) throws.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim tsPMGroupSchedule As New DataGridTableStyle
        Dim strFieldName As String = FieldName
        ' Replaces the style created in the declaration above, so all column styles land on the
        ' grid's own first style.
        tsPMGroupSchedule = dg.TableStyles(0)
        With tsPMGroupSchedule

            Dim tbTextColumn As New DataGridTextBoxColumn
            With tbTextColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "PMGroupCode"
                .HeaderText = "PM Group Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 200
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "RepairCode"
                .HeaderText = "Repair Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 200
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Frequency"
                .HeaderText = "Frequency"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 75
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)


            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "TypeSchedule"
                .HeaderText = "Type Schedule"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 75
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "ServiceLevel"
                .HeaderText = "Service Level"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 200
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                ' "n0" shows whole numbers with group separators and no decimals, so 12000 appears
                ' as "12,000" under the current culture.
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "ServiceDays"
                .HeaderText = "Days"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 75
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            ' Columns appear in the order added, so Miles sits between Days and Hours regardless
            ' of the table's column order.
            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "ServiceMiles"
                .TextBox.Enabled = False
                .HeaderText = "Miles"
                .ReadOnly = True
                .Width = 75
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "ServiceHours"
                .HeaderText = "Hours"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 75
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                ' ServiceFuel is headed "Gallons", the same value CreateUnitPMSchedules copies
                ' into fldIntServiceGallons.
                .MappingName = "ServiceFuel"
                .HeaderText = "Gallons"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 75
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            tbTextColumn = New DataGridTextBoxColumn
            With tbTextColumn
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "ServiceOther"
                .HeaderText = "Other"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 75
            End With  'With tbTextColumn
            .GridColumnStyles.Add(tbTextColumn)

            ' Ties the style to the DataTable named "PMGroupScheduleTable" in CreateTable.
            .MappingName = "PMGroupScheduleTable"
        End With 'With tsPMGroupSchedule
        ' The style was taken from dg.TableStyles itself, so Contains finds it and the Add is
        ' skipped for that style.
        If Not dg.TableStyles.Contains(tsPMGroupSchedule) Then
            dg.TableStyles.Add(tsPMGroupSchedule)
        End If 'If Not dg.TableStyles.Contains(tsPMGroupSchedule)

    End Sub 'SetDataGrid

    ''' <summary>
    ''' Reports numeric criteria only for sortRepairID; the two sort orders InitializeClass
    ''' registers both give string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortRepairID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select 'Select Case SortOrder
        End Get
    End Property

    ''' <summary>
    ''' Copies every PM group schedule line onto each unit of the current SystemID whose PMGroupID
    ''' matches. The left outer join pairs each unit and repair with any existing unit schedule, so
    ''' an existing one is loaded and overwritten while a missing one is created. Example: a unit in
    ''' a group with lines for repairs 3 and 5 that already has ScheduleID 40 for repair 3 gets
    ''' record 40 updated and a new record for repair 5.
    ''' </summary>
    Public Sub CreateUnitPMSchedules()

        Dim cmdUnit As New SqlClient.SqlCommand
        Dim adpUnit As New SqlClient.SqlDataAdapter
        Dim drUnit As DataRow
        Dim dtUnit As New DataTable
        Dim tblUnitPMSchedule As New clsUnitPMScheduleTable

        ' The helper shares this object's connection and transaction, so its loads and saves run
        ' in the same transaction as the select below. SortOrder is set to "SCHEDULE ID" before
        ' the loop puts a ScheduleID into Criteria.
        With tblUnitPMSchedule
            .SQLConnection = SQLConnection
            .SystemID = SystemID
            .InitializeClass()
            .Transaction = Transaction
            .SortOrder = "SCHEDULE ID"
        End With 'With tblUnitPMSchedule

        ' SystemID is concatenated into the text unquoted; the inner joins skip units without a PM
        ' group, groups without schedule lines and lines whose repair code is missing.
        cmdUnit.CommandText = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitID, " & _
                                  "UnitMasterTable.UnitCode, PMGroupScheduleTable.PMGroupScheduleID, " & _
                                  "PMGroupScheduleTable.RepairID, PMGroupScheduleTable.TypeSchedule, " & _
                                  "PMGroupScheduleTable.Frequency, PMGroupScheduleTable.ServiceLevel, " & _
                                  "PMGroupScheduleTable.ServiceDays, PMGroupScheduleTable.ServiceHours, " & _
                                  "PMGroupScheduleTable.ServiceMiles, PMGroupScheduleTable.ServiceFuel, " & _
                                  "PMGroupScheduleTable.ServiceOther, UnitPMScheduleTable.ScheduleID " & _
                                  "FROM UnitMasterTable INNER JOIN PMGroupCodeTable " + _
                                  "ON UnitMasterTable.PMGroupID = PMGroupCodeTable.PMGroupID " + _
                                  "INNER JOIN PMGroupScheduleTable " + _
                                  "ON PMGroupCodeTable.PMGroupID = PMGroupScheduleTable.PMGroupID " + _
                                  "INNER JOIN RepairCodeTable " + _
                                  "ON PMGroupScheduleTable.RepairID = RepairCodeTable.RepairID " & _
                                  "Left Outer Join UnitPMScheduleTable " & _
                                  "ON UnitMasterTable.UnitID = UnitPMScheduleTable.UnitID " & _
                                  "AND RepairCodeTable.RepairID = UnitPMScheduleTable.RepairID " & _
                                  "WHERE UnitMasterTable.SystemID = " & SystemID & ";"

        cmdUnit.Connection = SQLConnection
        cmdUnit.Transaction = Transaction

        adpUnit.SelectCommand = cmdUnit

        ' All matching rows are read into dtUnit before any save, so records written in the loop
        ' do not change the rows being iterated.
        adpUnit.Fill(dtUnit)

        For Each drUnit In dtUnit.Rows
            ' A ScheduleID means the unit already has a schedule for this repair, so that record
            ' is loaded and edited; a null means none exists and a new record is started.
            If Not IsDBNull(drUnit.Item("ScheduleID")) Then
                tblUnitPMSchedule.Criteria = CType(drUnit.Item("ScheduleID"), String)
                tblUnitPMSchedule.Filter = filterNoFilter
                tblUnitPMSchedule.LoadRecordSet(eLookType.eBrowse)
            Else
                tblUnitPMSchedule.NewRecord()
            End If 'If Not IsDBNull(drUnit.Item("ScheduleID")) Then
            ' The same field copy follows either branch, so existing and new unit schedules end
            ' with identical values from the group line.
            tblUnitPMSchedule.fldIntUnitID = CType(drUnit.Item("UnitID"), Integer)
            tblUnitPMSchedule.fldIntRepairID = CType(drUnit.Item("RepairID"), Integer)
            tblUnitPMSchedule.fldStrFrequency = CType(drUnit.Item("Frequency"), String)
            tblUnitPMSchedule.fldStrTypeSchedule = CType(drUnit.Item("TypeSchedule"), String)
            tblUnitPMSchedule.fldStrServiceLevel = CType(drUnit.Item("ServiceLevel"), String)
            tblUnitPMSchedule.fldIntServiceMiles = CType(drUnit.Item("ServiceMiles"), Integer)
            tblUnitPMSchedule.fldIntServiceHours = CType(drUnit.Item("ServiceHours"), Integer)
            tblUnitPMSchedule.fldIntServiceDays = CType(drUnit.Item("ServiceDays"), Integer)
            ' The group's ServiceFuel column feeds the unit schedule's gallons field.
            tblUnitPMSchedule.fldIntServiceGallons = CType(drUnit.Item("ServiceFuel"), Integer)
            tblUnitPMSchedule.fldIntServiceOther = CType(drUnit.Item("ServiceOther"), Integer)
            ' One save per joined row; if the unit already has two schedules for the same repair,
            ' the join returns both and each is overwritten.
            tblUnitPMSchedule.SaveRecord()
        Next 'For Each drUnit In dtUnit.Rows

    End Sub 'CreateUnitPMSchedules


End Class 'clsPMGroupScheduleTable
