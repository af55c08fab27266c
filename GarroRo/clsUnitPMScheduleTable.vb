' Keeps the schedule rows that link a unit to a repair code, with their service intervals and
' last-service readings, in step with the UnitPMScheduleTable database table and a read-only
' Windows Forms grid. CreateTable declares the local DataTable, and GetBasicSelectCommand supplies
' one joined SELECT that the select, insert, update and look-up commands all reuse. Search state
' inherited from clsTableStandard (Criteria, strSortOrder, strTypeSearch, Filter, SystemID)
' decides the WHERE and ORDER BY that CreateSelectCommand builds. GetCurrentRow copies
' drCurrentRow into the public fld fields, and SaveCurrentRow copies the editable fields back, so
' callers edit the fields between those two calls. InitializeClass fills the filter, sort, search
' and lookup lists before it calls InitializeDataTable.
Imports System.Data.SqlClient
Imports System.Windows.Forms

'' ***************************************************************************************
'Class Name: clsUnitPMScheduleTable
'Purpose: Used to define the UnitPMScheduleTable for the Fleet Wrench Database
' ***************************************************************************************
Public Class clsUnitPMScheduleTable
    Inherits clsTableStandard

#Region " Variable Declarations and Assignments "

    '
    '   Special Lookup Table
    '
    Public colFrequency, colTypeSchedule, colServiceLevel As New ArrayList

    '
    ' Sort Order Constants
    '
    Public Const sortUnitCode As String = "UNIT CODE"
    Public Const sortRepairCode As String = "REPAIR CODE"
    ''' <summary>
    ''' sortUnitID and sortScheduleID are never added to colSortOrders by InitializeClass, yet
    ''' CreateSelectCommand and TypeCriteria both handle them as searches on the schedule table's
    ''' own numeric keys.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortScheduleID As String = "SCHEDULE ID"
    '
    '   Local Variables
    '
    Public fldIntScheduleID As Integer = 0
    ''' <summary>
    ''' With fldIntScheduleID above, these fields mirror the current row. GetCurrentRow fills all of
    ''' them, but SaveCurrentRow writes back only the schedule table's own columns, so changes to
    ''' ScheduleID, UnitCode, Active, UnitStatusCode, ActivePMs or RepairCode never reach the
    ''' DataRow.
    ''' </summary>
    Public fldIntUnitID As Integer = 0
    Public fldB_Active As Boolean = True
    Public fldStrUnitStatusCode As String = Space(0)
    Public fldBActivePMs As Boolean = True
    Public fldStrUnitCode As String = Space(0)
    Public fldIntRepairID As Integer = 0
    Public fldStrRepairCode As String = Space(0)
    ''' <summary>
    ''' These three defaults are the first entries of colFrequency, colTypeSchedule and
    ''' colServiceLevel, and GetCurrentRow resets to the same text when it finds no usable row.
    ''' </summary>
    Public fldStrFrequency As String = "EACH"
    Public fldStrTypeSchedule As String = "FLOATING"
    Public fldStrServiceLevel As String = "0 - NO OTHER LEVELS INCLUDED"
    Public fldIntServiceMiles As Integer = 0
    Public fldIntServiceHours As Integer = 0
    Public fldIntServiceDays As Integer = 0
    Public fldIntServiceGallons As Integer = 0
    Public fldIntServiceOther As Integer = 0
    Public fldIntLastMiles As Integer = 0
    Public fldIntLastHours As Integer = 0
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue, which SaveCurrentRow treats as "no date"
    ''' and replaces with today.
    ''' </summary>
    Public fldDateLastDate As Date = Nothing
    Public fldIntLastGallons As Integer = 0
    Public fldIntLastOther As Integer = 0

#End Region

#Region " Table Specific Functionality "
    ''' <summary>
    ''' Declares only the schedule table's own columns. The joined columns that
    ''' GetBasicSelectCommand returns (UnitCode, Active, ModelCode, RepairCode, UnitStatusCode,
    ''' ActivePMs) are not declared here, although GetCurrentRow and SetDataGrid read them by name.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        '
        ' ScheduleID, UnitID, RepairID, Frequency, TypeSchedule, ServiceMiles, ServiceHours, ServiceDays, ServiceGallons, ServiceOther, LastMiles, LastHours, LastDate, LastGallons, LastOther
        '
        With dtMaster.Columns
            ' Column order matters: GetCurrentRow tests drCurrentRow(1), which with this order is
            ' UnitID, because ScheduleID sits at index 0.
            .Add("ScheduleID", System.Type.GetType("System.Int32"))
            .Add("UnitID", System.Type.GetType("System.Int32"))
            .Add("RepairID", System.Type.GetType("System.Int32"))
            .Add("Frequency", System.Type.GetType("System.String"))
            .Add("TypeSchedule", System.Type.GetType("System.String"))
            .Add("ServiceLevel", System.Type.GetType("System.String"))
            .Add("ServiceMiles", System.Type.GetType("System.Int32"))
            .Add("ServiceHours", System.Type.GetType("System.Int32"))
            .Add("ServiceDays", System.Type.GetType("System.Int32"))
            .Add("ServiceGallons", System.Type.GetType("System.Int32"))
            .Add("ServiceOther", System.Type.GetType("System.Int32"))
            .Add("LastMiles", System.Type.GetType("System.Int32"))
            .Add("LastHours", System.Type.GetType("System.Int32"))
            .Add("LastDate", System.Type.GetType("System.DateTime"))
            .Add("LastGallons", System.Type.GetType("System.Int32"))
            .Add("LastOther", System.Type.GetType("System.Int32"))
            .Add("SystemID", System.Type.GetType("System.Int32"))

        End With
        ' The grid only applies a table style whose MappingName matches the table name, so this
        ' must stay equal to the ts.MappingName that SetDataGrid sets.
        dtMaster.TableName = "UnitPMScheduleTable"
        '
        ' Add the table to the dsMaster dataset
        '
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Returns the shared SELECT without a WHERE clause, so every caller appends its own. For
    ''' example, intMaxRecords = 500 starts the text with "SELECT TOP 500". Because all four joins
    ''' are INNER, a schedule row is left out if its unit, repair code, unit status or model has no
    ''' match.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return ("SELECT TOP " & intMaxRecords.ToString & " " & _
                "UnitPMScheduleTable.SystemID, " & _
                "UnitPMScheduleTable.ScheduleID, " & _
                "UnitPMScheduleTable.UnitID, " & _
                "UnitPMScheduleTable.RepairID, " & _
                "UnitPMScheduleTable.Frequency, " & _
                "UnitPMScheduleTable.TypeSchedule, " & _
                "UnitPMScheduleTable.ServiceLevel, " & _
                "UnitPMScheduleTable.ServiceMiles, " & _
                "UnitPMScheduleTable.ServiceDays, " & _
                "UnitPMScheduleTable.ServiceGallons, " & _
                "UnitPMScheduleTable.ServiceHours, " & _
                "UnitPMScheduleTable.ServiceOther, " & _
                "UnitPMScheduleTable.LastMiles, " & _
                "UnitPMScheduleTable.LastHours, " & _
                "UnitPMScheduleTable.LastDate, " & _
                "UnitPMScheduleTable.LastGallons, " & _
                "UnitPMScheduleTable.LastOther, " & _
                 "UnitMasterTable.UnitCode, " & _
                 "UnitMasterTable.Active, " & _
                 "ModelCodeTable.ModelCode, " & _
                 "RepairCodeTable.RepairCode, " & _
                  "UnitStatusCodeTable.UnitStatusCode, " & _
                 "UnitStatusCodeTable.ActivePMs " & _
                 "FROM UnitPMScheduleTable " & _
                 "INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " & _
                  "INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID " & _
                  "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
                  "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID ")
    End Function

    ''' <summary>
    ''' Every parameter reads the Original version of its column, so the DELETE matches the row only
    ''' if no column has changed in the database since the row was loaded; otherwise it affects zero
    ''' rows.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        '
        '   Please note that we are deleting on all fields versus the ID to be sure that we are deleting
        '   the current record displayed
        '
        With cmdSQLDelete.Parameters
            ' The full constructor form is needed to pick DataRowVersion.Original; the short form
            ' used in CreateInsertCommand binds the current value instead.
            .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ScheduleID", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ScheduleID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Frequency", SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Frequency", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LastDate", SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LastGallons", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastGallons", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LastHours", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LastMiles", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LastOther", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastOther", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RepairID", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepairID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceDays", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceDays", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceGallons", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceGallons", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceHours", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceLevel", SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceLevel", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceMiles", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ServiceOther", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceOther", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_TypeSchedule", SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeSchedule", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", System.Data.DataRowVersion.Original, Nothing))
        End With

        ' The LastDate test has an extra IS NULL branch because NULL = NULL is not true in SQL;
        ' without it, a row loaded with a NULL LastDate could never match.
        cmdSQLDelete.CommandText = ("DELETE FROM UnitPMScheduleTable " & _
            "WHERE (SystemID = @Original_SystemID) " & _
            "AND (ScheduleID = @Original_ScheduleID) " & _
            "AND (Frequency = @Original_Frequency) " & _
            "AND (LastDate = @Original_LastDate OR @Original_LastDate IS NULL AND LastDate IS NULL) " & _
            "AND (LastGallons = @Original_LastGallons) AND (LastHours = @Original_LastHours) " & _
            "AND (LastMiles = @Original_LastMiles) AND (LastOther = @Original_LastOther) " & _
            "AND (RepairID = @Original_RepairID) " & _
            "AND (ServiceDays = @Original_ServiceDays) " & _
            "AND (ServiceGallons = @Original_ServiceGallons) " & _
            "AND (ServiceHours = @Original_ServiceHours) " & _
            "AND (ServiceLevel = @Original_ServiceLevel) " & _
            "AND (ServiceMiles = @Original_ServiceMiles) " & _
            "AND (ServiceOther = @Original_ServiceOther) " & _
            "AND (TypeSchedule = @Original_TypeSchedule) " & _
            "AND (UnitID = @Original_UnitID)")
    End Sub

    ''' <summary>
    ''' Binds each parameter to its DataRow column by the source-column name, and the current value
    ''' of that column is sent.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        '
        '   Set up the parameters which correspond to the fields the user can change
        '   The InsertCommand sets the parameters with the values from the current DataRow
        '   for each of the Fields in the Insert Command
        '
        With cmdSQLInsert.Parameters
            ' ScheduleID has no parameter because the server assigns it; the SELECT appended to
            ' the INSERT reads it back through @@IDENTITY.
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlClient.SqlParameter("@RepairID", SqlDbType.Int, 4, "RepairID"))
            .Add(New SqlClient.SqlParameter("@Frequency", SqlDbType.NVarChar, 8, "Frequency"))
            .Add(New SqlClient.SqlParameter("@TypeSchedule", SqlDbType.NVarChar, 8, "TypeSchedule"))
            .Add(New SqlClient.SqlParameter("@ServiceLevel", SqlDbType.NVarChar, 50, "ServiceLevel"))
            .Add(New SqlClient.SqlParameter("@ServiceMiles", SqlDbType.Int, 4, "ServiceMiles"))
            .Add(New SqlClient.SqlParameter("@ServiceHours", SqlDbType.Int, 4, "ServiceHours"))
            .Add(New SqlClient.SqlParameter("@ServiceDays", SqlDbType.Int, 4, "ServiceDays"))
            .Add(New SqlClient.SqlParameter("@ServiceGallons", SqlDbType.Int, 4, "ServiceGallons"))
            .Add(New SqlClient.SqlParameter("@ServiceOther", SqlDbType.Int, 4, "ServiceOther"))
            .Add(New SqlClient.SqlParameter("@LastMiles", SqlDbType.Int, 4, "LastMiles"))
            .Add(New SqlClient.SqlParameter("@LastHours", SqlDbType.Int, 4, "LastHours"))
            .Add(New SqlClient.SqlParameter("@LastDate", SqlDbType.DateTime, 8, "LastDate"))
            .Add(New SqlClient.SqlParameter("@LastGallons", SqlDbType.Int, 4, "LastGallons"))
            .Add(New SqlClient.SqlParameter("@LastOther", SqlDbType.Int, 4, "LastOther"))
        End With

        ' Sends a two-statement batch: the INSERT, then the shared joined SELECT for the identity
        ' value just created. This returns the new ScheduleID and the joined codes, such as
        ' UnitCode and RepairCode, which the inserted columns alone do not hold.
        cmdSQLInsert.CommandText = ("INSERT INTO UnitPMScheduleTable" & _
            "(SystemID, UnitID, RepairID, Frequency, TypeSchedule, ServiceLevel, ServiceMiles, ServiceHours, " & _
            "ServiceDays, ServiceGallons, ServiceOther, LastMiles, LastHours, LastDate, LastGallons, LastOther " & _
            ") " & _
            "VALUES (@SystemID, @UnitID, @RepairID, @Frequency, @TypeSchedule, @ServiceLevel, @ServiceMiles, @ServiceHours, @ServiceDays, " & _
            "@ServiceGallons, @ServiceOther, @LastMiles, @LastHours, @LastDate, @LastGallons, @LastOther); " & _
            GetBasicSelectCommand() & _
            " WHERE (ScheduleID = @@IDENTITY)")
    End Sub

    ''' <summary>
    ''' Chooses ORDER BY and WHERE from the sort order, then picks the comparison from the search
    ''' type within that sort. For example, UNIT CODE with FIND FIRST and Criteria T10 produces
    ''' WHERE UnitCode &gt;= 'T10' ORDER BY UnitCode, RepairCode, so the list starts at the first
    ''' unit code that sorts at or after T10.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)

        Select Case strSortOrder
            Case sortUnitID
                strOrderBy = "UnitPMScheduleTable.UnitID, RepairCode"
                ' Replace doubles each apostrophe, so a criteria value like O'NEIL stays inside
                ' one quoted SQL literal.
                strWhere = " Where UnitPMScheduleTable.UnitID  = '" & Replace(Criteria, "'", "''") & "' "
            Case sortRepairCode
                strOrderBy = "RepairCodeTable.RepairCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where RepairCodeTable.RepairCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strWhere = " Where RepairCodeTable.RepairCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        ' Any search type other than EXACT or CONTAINS, including the default FIND
                        ' FIRST, becomes a >= range that returns everything from the criteria
                        ' onward in sort order.
                        strWhere = " Where RepairCodeTable.RepairCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
            ' The ScheduleID branch ignores strTypeSearch and always compares for equality.
            Case sortScheduleID
                strWhere = " Where UnitPMScheduleTable.ScheduleID   = '" & Replace(Criteria, "'", "''") & "' "
                strOrderBy = "UnitPMScheduleTable.ScheduleID"
            ' The UNIT CODE sort, and any unrecognised sort order, fall through to this branch.
            Case Else                        '   by UnitCode
                strOrderBy = "UnitMasterTable.UnitCode, RepairCodeTable.RepairCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitMasterTable.UnitCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strWhere = " Where UnitMasterTable.UnitCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strWhere = " Where UnitMasterTable.UnitCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
        End Select
        '
        '   See if the user wants all or just a partial list
        '   Add Search Criteria
        '
        If Filter = "ACTIVE" Then
            ' This filter uses the unit's Active flag from UnitMasterTable, not
            ' UnitStatusCodeTable.ActivePMs. Every branch above has already opened the WHERE
            ' clause, so the appended AND always has something to join.
            strWhere = strWhere & " AND UnitMasterTable.Active = 1 "
        End If
        '
        '   Add SystemID  
        '
        strWhere = strWhere & " AND (UnitPMScheduleTable.SystemID = " & SystemID & ") "

        ' The SystemID clause is added whatever the filter or sort, so a select never returns
        ' schedules from another system.
        cmdSQLSelect.CommandText = (GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";")
    End Sub


    Protected Overrides Sub CreateUpdateCommand()
        '
        '   Set up the parameters which correspond to the fields the user can change
        '   The UpdateCommand sets the parameters with the values from the current DataRow
        '   for each of the Fields in the Update Command
        '
        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlClient.SqlParameter("@RepairID", SqlDbType.Int, 4, "RepairID"))
            .Add(New SqlClient.SqlParameter("@Frequency", SqlDbType.NVarChar, 8, "Frequency"))
            .Add(New SqlClient.SqlParameter("@TypeSchedule", SqlDbType.NVarChar, 8, "TypeSchedule"))
            .Add(New SqlClient.SqlParameter("@ServiceLevel", SqlDbType.NVarChar, 50, "ServiceLevel"))
            .Add(New SqlClient.SqlParameter("@ServiceMiles", SqlDbType.Int, 4, "ServiceMiles"))
            .Add(New SqlClient.SqlParameter("@ServiceHours", SqlDbType.Int, 4, "ServiceHours"))
            .Add(New SqlClient.SqlParameter("@ServiceDays", SqlDbType.Int, 4, "ServiceDays"))
            .Add(New SqlClient.SqlParameter("@ServiceGallons", SqlDbType.Int, 4, "ServiceGallons"))
            .Add(New SqlClient.SqlParameter("@ServiceOther", SqlDbType.Int, 4, "ServiceOther"))
            .Add(New SqlClient.SqlParameter("@LastMiles", SqlDbType.Int, 4, "LastMiles"))
            .Add(New SqlClient.SqlParameter("@LastHours", SqlDbType.Int, 4, "LastHours"))
            .Add(New SqlClient.SqlParameter("@LastDate", SqlDbType.DateTime, 8, "LastDate"))
            .Add(New SqlClient.SqlParameter("@LastGallons", SqlDbType.Int, 4, "LastGallons"))
            .Add(New SqlClient.SqlParameter("@LastOther", SqlDbType.Int, 4, "LastOther"))
            '
            '  Parameters for the Where Clause
            '
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ScheduleID", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ScheduleID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Frequency", SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Frequency", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastDate", SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastGallons", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastGallons", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastHours", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastMiles", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastOther", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastOther", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RepairID", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepairID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ServiceDays", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceDays", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ServiceGallons", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceGallons", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ServiceHours", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ServiceLevel", SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceLevel", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ServiceMiles", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ServiceOther", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ServiceOther", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TypeSchedule", SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeSchedule", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", System.Data.DataRowVersion.Original, Nothing))
            ' ScheduleID is not in the SET list, so the value bound here equals the original one
            ' and lets the trailing SELECT find the row that was just updated.
            .Add(New SqlClient.SqlParameter("@ScheduleID", SqlDbType.Int, 4, "ScheduleID"))


        End With

        ' The WHERE repeats the delete command's all-column check. If another user changed any
        ' column, zero rows are updated, and a DataAdapter reports that as a concurrency
        ' violation. Otherwise the appended SELECT returns the updated row together with its
        ' joined columns.
        cmdSQLUpdate.CommandText = ("UPDATE UnitPMScheduleTable SET SystemID = @SystemID, UnitID = @UnitID, " & _
            "RepairID = @RepairID, Frequency = @Frequency, TypeSchedule = @TypeSchedule, " & _
            "ServiceLevel = @ServiceLevel, ServiceMiles = @ServiceMiles, ServiceHours = @ServiceHours, " & _
            "ServiceDays = @ServiceDays, ServiceGallons = @ServiceGallons, ServiceOther = @ServiceOther, " & _
            "LastMiles = @LastMiles, LastHours = @LastHours, LastDate = @LastDate, LastGallons = @LastGallons, " & _
            "LastOther = @LastOther " & _
            "WHERE (SystemID = @Original_SystemID) AND (ScheduleID = @Original_ScheduleID) " & _
            "AND (Frequency = @Original_Frequency) " & _
            "AND (LastDate = @Original_LastDate OR @Original_LastDate IS NULL AND LastDate IS NULL) " & _
            "AND (LastGallons = @Original_LastGallons) AND (LastHours = @Original_LastHours) " & _
            "AND (LastMiles = @Original_LastMiles) AND (LastOther = @Original_LastOther) " & _
            "AND (RepairID = @Original_RepairID) " & _
            "AND (ServiceDays = @Original_ServiceDays) " & _
            "AND (ServiceGallons = @Original_ServiceGallons) " & _
            "AND (ServiceHours = @Original_ServiceHours) " & _
            "AND (ServiceLevel = @Original_ServiceLevel) " & _
            "AND (ServiceMiles = @Original_ServiceMiles) " & _
            "AND (ServiceOther = @Original_ServiceOther) " & _
            "AND (TypeSchedule = @Original_TypeSchedule) " & _
            "AND (UnitID = @Original_UnitID); " & _
             GetBasicSelectCommand() & _
            " WHERE (ScheduleID = @ScheduleID)")
    End Sub

    ''   
    ''   Specific to the Look Ups for UnitPMScheduleTable
    ''      
    Protected Overrides Sub CreateLookForward()


    End Sub

    ''' <summary>
    ''' Has no body, so it does not touch any command for this table.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

    End Sub

    ''' <summary>
    ''' Replaces the select text with a UnitID &gt;= criteria range limited to the current SystemID.
    ''' Unlike CreateSelectCommand, it adds no ORDER BY and does not apply the ACTIVE filter.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        cmdSQLSelect.CommandText = (GetBasicSelectCommand & " Where (UnitPMScheduleTable.UnitID  >= '" & Replace(Criteria, "'", "''") & "')  AND (UnitPMScheduleTable.SystemID  = " & CStr(SystemID) & ") ")
    End Sub

    ''' <summary>
    ''' Has no body, so cmdSQLSelect keeps whatever text it had before.
    ''' </summary>
    Protected Overrides Sub CreateLookID()

    End Sub
    '   
    '     These are fields which are read from the current row into local variables
    Protected Overrides Sub GetCurrentRow()
        ' A missing row, a detached row, or a DBNull in column 1 (UnitID) all lead to the default
        ' values below rather than to reading fields.
        Dim blnDeletedRow As Boolean = False

        '
        '   If entire Row is missing or detached then flag it and do
        '   not try to read the fields
        '
        If IsNothing(drCurrentRow) Then
            blnDeletedRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnDeletedRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            ' A row just added to the table has no UnitID yet, so it takes the reset branch and
            ' the user starts from defaults.
            blnDeletedRow = True
        End If
        '
        '   Read in the fields from the current DataRow and
        '   put them into local variables
        '
        If Not blnDeletedRow Then
            ' CInt and CBool throw on DBNull. Only UnitCode, UnitStatusCode, RepairCode and
            ' LastDate are checked, so every other column read here must hold a value.
            fldIntScheduleID = CInt(drCurrentRow("ScheduleID"))
            fldIntUnitID = CInt(drCurrentRow("UnitID"))
            If Not IsDBNull(drCurrentRow("UnitCode")) Then
                fldStrUnitCode = CStr(drCurrentRow("UnitCode"))
            Else
                fldStrUnitCode = Space(0)
            End If
            fldB_Active = CBool(drCurrentRow("Active"))
            If Not IsDBNull(drCurrentRow("UnitStatusCode")) Then
                fldStrUnitStatusCode = CStr(drCurrentRow("UnitStatusCode"))
            Else
                fldStrUnitStatusCode = Space(0)
            End If
            fldBActivePMs = CBool(drCurrentRow("ActivePMs"))
            fldIntRepairID = CInt(drCurrentRow("RepairID"))
            If Not IsDBNull(drCurrentRow("RepairCode")) Then
                fldStrRepairCode = CStr(drCurrentRow("RepairCode"))
            Else
                fldStrRepairCode = Space(0)
            End If
            fldStrFrequency = CStr(drCurrentRow("Frequency"))
            fldStrTypeSchedule = CStr(drCurrentRow("TypeSchedule"))
            fldStrServiceLevel = CStr(drCurrentRow("ServiceLevel"))
            fldIntServiceMiles = CInt(drCurrentRow("ServiceMiles"))
            fldIntServiceHours = CInt(drCurrentRow("ServiceHours"))
            fldIntServiceDays = CInt(drCurrentRow("ServiceDays"))
            fldIntServiceGallons = CInt(drCurrentRow("ServiceGallons"))
            fldIntServiceOther = CInt(drCurrentRow("ServiceOther"))
            fldIntLastMiles = CInt(drCurrentRow("LastMiles"))
            fldIntLastHours = CInt(drCurrentRow("LastHours"))
            If Not IsDBNull(drCurrentRow("LastDate")) Then
                fldDateLastDate = CDate(drCurrentRow("LastDate"))
            Else
                ' Nothing gives Date.MinValue; SaveCurrentRow later replaces that value with
                ' today.
                fldDateLastDate = Nothing
            End If
            fldIntLastGallons = CInt(drCurrentRow("LastGallons"))
            fldIntLastOther = CInt(drCurrentRow("LastOther"))

            '
            '  If we are going to a new Add row then preset the fields
            '
        Else
            ' Matches the field initialisers except RepairID, which becomes 1 rather than 0, and
            ' LastDate, which becomes today rather than Date.MinValue.
            fldIntScheduleID = 0
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldB_Active = True
            fldStrUnitStatusCode = Space(0)
            fldBActivePMs = True
            fldIntRepairID = 1
            fldStrRepairCode = Space(0)
            fldStrFrequency = "EACH"
            fldStrTypeSchedule = "FLOATING"
            fldStrServiceLevel = "0 - NO OTHER LEVELS INCLUDED"
            fldIntServiceMiles = 0
            fldIntServiceHours = 0
            fldIntServiceDays = 0
            fldIntServiceGallons = 0
            fldIntServiceOther = 0
            fldIntLastMiles = 0
            fldIntLastHours = 0
            ' The short date string converts back to a Date implicitly using the current culture,
            ' so the value is today at midnight.
            fldDateLastDate = Today.ToShortDateString
            fldIntLastGallons = 0
            fldIntLastOther = 0


        End If

    End Sub

    '   
    '     These are fields which are specific to this table
    Protected Overrides Sub SaveCurrentRow()

        ' A Date variable cannot hold DBNull, so only the Date.MinValue test can fire here. As a
        ' result, an empty date is written as today and never as NULL.
        If fldDateLastDate = Nothing Or IsDBNull(fldDateLastDate) Then
            fldDateLastDate = Today.ToShortDateString
        End If

        ' SystemID comes from the class rather than from a field, so each saved row is stamped
        ' with the system in use; ScheduleID and the joined columns are left alone.
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("UnitID") = fldIntUnitID
        drCurrentRow("RepairID") = fldIntRepairID
        drCurrentRow("Frequency") = fldStrFrequency
        drCurrentRow("TypeSchedule") = fldStrTypeSchedule
        drCurrentRow("ServiceLevel") = fldStrServiceLevel
        drCurrentRow("ServiceMiles") = fldIntServiceMiles
        drCurrentRow("ServiceHours") = fldIntServiceHours
        drCurrentRow("ServiceDays") = fldIntServiceDays
        drCurrentRow("ServiceGallons") = fldIntServiceGallons
        drCurrentRow("ServiceOther") = fldIntServiceOther
        drCurrentRow("LastMiles") = fldIntLastMiles
        drCurrentRow("LastHours") = fldIntLastHours
        drCurrentRow("LastDate") = fldDateLastDate
        drCurrentRow("LastGallons") = fldIntLastGallons
        drCurrentRow("LastOther") = fldIntLastOther

    End Sub

    ''' <summary>
    ''' Has no body, so a code returned from a lookup changes nothing in this table.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub
#End Region

#Region " Overrides of clsTableStandard "

    '
    '   Properties
    '
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Reports UnitCode as this table's key field name; SetDataGrid copies it into
            ' strMappingName.
            Return "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' Fills each option list, sets its default, and calls InitializeDataTable last. ArrayList.Add
    ''' does not check for duplicates, so this is expected to run once per instance.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "UnitPMScheduleTable"
        ' 
        ' Initialize Valid Filters
        '
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        ' The defaults (ACTIVE, UNIT CODE, FIND FIRST) are each the first entry in their list and
        ' lead CreateSelectCommand to its active-only unit-code range search.
        Filter = "ACTIVE"
        '
        ' Initialize Valid Sort Orders
        '
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortRepairCode)
        End With
        SortOrder = sortUnitCode
        '
        ' Initialize Valid Searches
        '
        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        '
        '   Initialize Special Lookup Arrays
        '
        With colFrequency
            ' The Frequency and TypeSchedule parameters are NVarChar of size 8; the longest
            ' entries, INACTIVE and FLOATING, are exactly 8 characters.
            .Add("EACH")
            .Add("AT")
            .Add("INACTIVE")
        End With
        '
        '   Initialize Special Lookup Arrays
        '
        With colTypeSchedule
            .Add("FLOATING")
            .Add("REGULAR")
        End With
        '
        '   Initialize Special Lookup Arrays
        '
        With colServiceLevel
            ' Each entry is stored whole as ServiceLevel text. The longest one is 30 characters,
            ' which fits the NVarChar 50 parameters.
            .Add("0 - NO OTHER LEVELS INCLUDED")
            .Add("1 - INCLUDES ALL 2 - 5 PM'S")
            .Add("2 - INCLUDES ALL 3 - 5 PM'S")
            .Add("3 - INCLUDES ALL 4 & 5 PM'S")
            .Add("4 - INCLUDES ALL 5 PM'S")
            .Add("5 - INCLUDED IN LEVEL 1-5 PM'S")
        End With
        '
        '   Initialize dtMaster
        '
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Builds one display-only column style for each column shown, in left-to-right order, and
    ''' attaches the style to the grid keyed to UnitPMScheduleTable.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim strMappingName As String = FieldName
        Dim ts As New DataGridTableStyle
        Dim TextCol As DataGridTextBoxColumn
        Dim NumberCol As DataGridTextBoxColumn
        Dim BoolCol As DataGridBoolColumn

        ' The first existing table style, if any, is reused and the columns below are added to it,
        ' so the grid shows only these columns in this order.
        If dg.TableStyles.Count > 0 Then
            ts = dg.TableStyles(0)
        End If

        '
        '  UnitCode
        '
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            ' With the embedded TextBox disabled and ReadOnly set, the grid cell cannot be edited.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        ts.GridColumnStyles.Add(TextCol)
        '
        ' Active
        '
        BoolCol = New DataGridBoolColumn
        With BoolCol
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(BoolCol)
        '
        ' UnitStatusCode
        '
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitStatusCode"
            .HeaderText = "Status Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 125
        End With
        ts.GridColumnStyles.Add(TextCol)
        '
        ' ActivePMs
        '
        BoolCol = New DataGridBoolColumn
        With BoolCol
            .MappingName = "ActivePMs"
            .HeaderText = "Active PM"
            .ReadOnly = True
            .Width = 90
        End With
        ts.GridColumnStyles.Add(BoolCol)
        '
        '  RepairCode
        '

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 175
        End With
        ts.GridColumnStyles.Add(TextCol)
        '
        '  Frequency
        '
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Frequency"
            .HeaderText = "Frequency"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(TextCol)
        '
        '  TypeSchedule
        '
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TypeSchedule"
            .HeaderText = "Type Schedule"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(TextCol)
        '
        '  ServiceLevel
        '
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ServiceLevel"
            .HeaderText = "Service Level"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 175
        End With
        ts.GridColumnStyles.Add(TextCol)
        '
        '   ServiceMiles
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            ' "n0" adds group separators and no decimals, so 12500 displays as 12,500 under an
            ' en-US culture.
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ServiceMiles"
            .HeaderText = "Service Miles"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 85
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  ServiceHours
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "ServiceHours"
            .HeaderText = "Service Hours"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 85
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  ServiceDays
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            ' "d" on an integer prints the plain digits with no separators, so 90 displays as 90.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "ServiceDays"
            .HeaderText = "Service Days"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  ServiceGallons
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "ServiceGallons"
            .HeaderText = "Service Gallons"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 85
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  ServiceOther
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "ServiceOther"
            .HeaderText = "Service Other"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 85
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  LastMiles
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "LastMiles"
            .HeaderText = "Last Miles"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  LastHours
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "LastHours"
            .HeaderText = "Last Hours"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  LastDate
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            ' On a DateTime, "d" is the culture's short date pattern; NullText set to an empty
            ' string makes a NULL LastDate show blank instead of the grid's default null text.
            .Format = "d"
            .NullText = Space(0)
            .FormatInfo = Nothing
            .MappingName = "LastDate"
            .HeaderText = "Last Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  LastGallons
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "LastGallons"
            .HeaderText = "Last Gallons"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        ts.GridColumnStyles.Add(NumberCol)
        '
        '  LastOther
        '
        NumberCol = New DataGridTextBoxColumn
        With NumberCol
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "LastOther"
            .HeaderText = "Last Other"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        ts.GridColumnStyles.Add(NumberCol)

        ' Must match dtMaster.TableName set in CreateTable, or the grid ignores this style.
        ts.MappingName = "UnitPMScheduleTable"

        ' When the grid's first style was reused, it is already in the collection, so it is not
        ' added a second time.
        If Not dg.TableStyles.Contains(ts) Then
            dg.TableStyles.Add(ts)
        End If
    End Sub

    ''' <summary>
    ''' Tells callers whether the current sort expects a numeric or a string criteria value; only
    ''' the UNIT ID and SCHEDULE ID sorts are numeric.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortUnitID, sortScheduleID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

#End Region

End Class
