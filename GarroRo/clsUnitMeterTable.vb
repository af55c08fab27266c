' Moves unit meter records between a SQL Server table and an in-memory DataTable, plugging into
' the base table class through overrides. CreateSelectCommand, CreateInsertCommand,
' CreateUpdateCommand and CreateDeleteCommand build the SQL. All but the delete reuse
' GetBasicSelectCommand, which joins each meter to its unit so the unit code and active flag come
' along. GetCurrentRow copies the current DataRow into the public fields, or fills defaults for a
' new row, and SaveCurrentRow writes those fields back, so callers edit the fields between the two
' calls. InitializeClass registers the filter, sort and search strings that CreateSelectCommand
' matches, and SetDataGrid lays out a read-only grid over the joined columns.
Imports FWShared.clsEnumerations
Imports System.Data.SqlClient

Public Class clsUnitMeterTable
    Inherits clsTableStandard

    ''' <summary>
    ''' This is the only sort order registered in InitializeClass. CreateSelectCommand always orders
    ''' by unit code, meter type and meter number, whatever SortOrder holds.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT CODE"

    ''' <summary>
    ''' These public fields hold the current row between GetCurrentRow and SaveCurrentRow.
    ''' fldStrUnitCode and fldB_Active come from the joined UnitMasterTable and are never written
    ''' back. For the date fields, Nothing means Date.MinValue, which both methods treat as "no
    ''' date".
    ''' </summary>
    Public fldIntUnitMeterID As Integer = 0
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldStrMeterType As String = Space(0)
    Public fldIntMeterNumber As Integer = 0
    Public fldDStartDate As Date = Nothing
    Public fldDStopDate As Date = Nothing
    Public fldStrDescription As String = Space(0)
    Public fldSngReading As Single = 0

    ''' <summary>
    ''' Only the meter table's own columns are declared here. UnitCode and Active are not declared,
    ''' although every select built from GetBasicSelectCommand returns them through the join. The
    ''' table name set below matches the grid style mapping name in SetDataGrid.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("UnitMeterID", System.Type.GetType("System.Int32"))
            .Add("UnitID", System.Type.GetType("System.Int32"))
            .Add("MeterNumber", System.Type.GetType("System.String"))
            .Add("MeterType", System.Type.GetType("System.String"))
            .Add("StartDate", System.Type.GetType("System.DateTime"))
            .Add("StopDate", System.Type.GetType("System.DateTime"))
            .Add("Description", System.Type.GetType("System.String"))
            .Add("Reading", System.Type.GetType("System.Double"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "UnitMeterTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Callers append a WHERE clause directly, which the trailing space allows. With intMaxRecords
    ''' at 500, the text starts "SELECT TOP 500", capping the rows returned. The INNER JOIN drops
    ''' any meter whose UnitID has no UnitMasterTable row.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString _
            & " UnitMeterTable.SystemID, UnitMeterTable.UnitMeterID, UnitMeterTable.UnitID, UnitMeterTable.MeterNumber, UnitMeterTable.MeterType, UnitMeterTable.StartDate, " _
            & "UnitMeterTable.StopDate, UnitMeterTable.Description, UnitMeterTable.Reading" _
            & ", UnitMasterTable.UnitCode" _
            & ", UnitMasterTable.Active" _
            & " FROM UnitMeterTable INNER JOIN UnitMasterTable ON UnitMeterTable.UnitID = UnitMasterTable.UnitID "
    End Function

    ''' <summary>
    ''' Each parameter reads the row's Original version, the values as loaded, so the delete removes
    ''' the row only if none of those columns changed in the database since then. Otherwise zero
    ''' rows are affected.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitMeterID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitMeterID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Description", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterNumber", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterType", SqlDbType.NVarChar, 11, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterType", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Reading", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Reading", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_StartDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_StopDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StopDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
        End With

        ' In SQL, NULL = NULL is not true, so each date test adds an IS NULL pair. That lets a row
        ' whose original date was null still match.
        cmdSQLDelete.CommandText = "DELETE FROM UnitMeterTable WHERE (SystemID = @Original_SystemID) AND (UnitMeterID = @Original_UnitMeterID) AND (Description = @Original_Description) AND (MeterNumber = @Original_MeterNumber) AND (MeterType = @Original_MeterType) AND (Reading = @Original_Reading) AND (StartDate = @Original_StartDate OR @Original_StartDate IS NULL AND StartDate IS NULL) AND (StopDate = @Original_StopDate OR @Original_StopDate IS NULL AND StopDate IS NULL) AND (UnitID = @Original_UnitID)"

    End Sub

    ''' <summary>
    ''' The parameters read the row's current values. UnitMeterID is not inserted, because the
    ''' database assigns it as an identity.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@MeterType", SqlDbType.NVarChar, 11, "MeterType"))
            .Add(New SqlParameter("@MeterNumber", SqlDbType.Int, 4, "MeterNumber"))
            .Add(New SqlParameter("@StartDate", SqlDbType.DateTime, 8, "StartDate"))
            .Add(New SqlParameter("@StopDate", SqlDbType.DateTime, 8, "StopDate"))
            .Add(New SqlParameter("@Description", SqlDbType.NVarChar, 60, "Description"))
            .Add(New SqlParameter("@Reading", SqlDbType.Money, 8, "Reading"))
        End With

        ' The appended select returns the row just inserted, found by @@IDENTITY, the last
        ' identity value made in the session. The result carries the new UnitMeterID plus the
        ' joined UnitCode and Active.
        cmdSQLInsert.CommandText = "INSERT INTO UnitMeterTable" _
            & "(SystemID, UnitID, MeterType, MeterNumber, StartDate, StopDate, Description, Reading) VALUES (@SystemID, @UnitID, @MeterType, @MeterNumber, @StartDate, @StopDate, @Description, @Reading); " & GetBasicSelectCommand() & " WHERE (UnitMeterID = @@IDENTITY)"
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        Dim strFilterClause As String = Space(0)
        Dim strSortClause As String = Space(0)

        strSortClause = "UnitMasterTable.UnitCode, UnitMeterTable.MeterType, UnitMeterTable.MeterNumber"

        ' Criteria has each quote doubled before it is embedded, so for EXACT, O'Brien becomes
        ' UnitCode = 'O''Brien'. CONTAINS wraps the criteria in % wildcards. FIND FIRST falls to
        ' Case Else and becomes a >= range, so "T1" returns codes T1, T2, X and so on, in order,
        ' up to the TOP limit.
        Select Case strTypeSearch
            Case "EXACT"
                strFilterClause = " Where UnitMasterTable.UnitCode  = '" & Replace(Criteria, "'", "''") & "' "
            Case "CONTAINS"
                strFilterClause = " Where UnitMasterTable.UnitCode Like '%" & Replace(Criteria, "'", "''") & "%' "
            Case Else
                strFilterClause = " Where UnitMasterTable.UnitCode  >= '" & Replace(Criteria, "'", "''") & "' "
        End Select

        ' Only the exact string ACTIVE adds the clause, so NO FILTER, or any other value, returns
        ' active and inactive units alike.
        If Filter = "ACTIVE" Then
            strFilterClause = strFilterClause & " AND UnitMasterTable.Active = 1 "
        End If

        ' Every search is limited to this instance's SystemID, concatenated as a number.
        strFilterClause = strFilterClause & " AND (UnitMeterTable.SystemID = " & Me.SystemID & ") "

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strFilterClause & " Order By " & strSortClause & ";"


    End Sub

    ''' <summary>
    ''' The SET values come from the row's current version, and the WHERE clause compares every
    ''' column against its Original version, as the delete does. An update made in the database
    ''' since loading therefore leaves zero rows affected.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@MeterType", SqlDbType.NVarChar, 11, "MeterType"))
            .Add(New SqlParameter("@MeterNumber", SqlDbType.Int, 4, "MeterNumber"))
            .Add(New SqlParameter("@StartDate", SqlDbType.DateTime, 8, "StartDate"))
            .Add(New SqlParameter("@StopDate", SqlDbType.DateTime, 8, "StopDate"))
            .Add(New SqlParameter("@Description", SqlDbType.NVarChar, 60, "Description"))
            .Add(New SqlParameter("@Reading", SqlDbType.Money, 8, "Reading"))

            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitMeterID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitMeterID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Description", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterNumber", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MeterType", SqlDbType.NVarChar, 11, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterType", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Reading", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Reading", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_StartDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_StopDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StopDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            ' This current-version UnitMeterID is used only by the trailing select, to return the
            ' updated row with its joined unit columns.
            .Add(New SqlParameter("@UnitMeterID", SqlDbType.Int, 4, "UnitMeterID"))
        End With

        cmdSQLUpdate.CommandText = "UPDATE UnitMeterTable SET SystemID = @SystemID, UnitID = @UnitID, MeterType = @MeterType, MeterNumber = @MeterNumber, StartDate = @StartDate, StopDate = @StopDate, Description = @Description, Reading = @Reading WHERE (SystemID = @Original_SystemID) AND (UnitMeterID = @Original_UnitMeterID) AND (Description = @Original_Description) AND (MeterNumber = @Original_MeterNumber) AND (MeterType = @Original_MeterType) AND (Reading = @Original_Reading) AND (StartDate = @Original_StartDate OR @Original_StartDate IS NULL AND StartDate IS NULL) AND (StopDate = @Original_StopDate OR @Original_StopDate IS NULL AND StopDate IS NULL) AND (UnitID = @Original_UnitID);  " _
            & GetBasicSelectCommand() & " WHERE (UnitMeterID = @UnitMeterID)"
    End Sub

    ''' <summary>
    ''' These lookup overrides build no commands for this table.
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
    ''' The row counts as new when there is none, or when it is deleted, since a deleted row's
    ''' current values cannot be read. It also counts as new when the column at index 1 is null,
    ''' which is UnitID in the order CreateTable adds columns.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnIsNew As Boolean = False
        If IsNothing(drCurrentRow) Then
            blnIsNew = True
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnIsNew = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnIsNew = True
        End If

        If Not blnIsNew Then
            fldIntUnitMeterID = drCurrentRow("UnitMeterID")
            fldIntUnitID = drCurrentRow("UnitID")

            ' UnitCode comes from the joined table and may be null, so it falls back to an empty
            ' string.
            If Not IsDBNull(drCurrentRow("UnitCode")) Then
                fldStrUnitCode = drCurrentRow("UnitCode")
            Else
                fldStrUnitCode = Space(0)
            End If


            fldB_Active = drCurrentRow("Active")

            fldStrMeterType = drCurrentRow("MeterType")
            fldIntMeterNumber = drCurrentRow("MeterNumber")
            ' A null date becomes Nothing, that is Date.MinValue, which SaveCurrentRow later reads
            ' as unset.
            If Not IsDBNull(drCurrentRow("StartDate")) Then
                fldDStartDate = drCurrentRow("StartDate")
            Else
                fldDStartDate = Nothing
            End If

            If Not IsDBNull(drCurrentRow("StopDate")) Then
                fldDStopDate = drCurrentRow("StopDate")
            Else
                fldDStopDate = Nothing
            End If

            fldStrDescription = drCurrentRow("Description")
            fldSngReading = drCurrentRow("Reading")

        Else
            ' New rows get UnitID 1, meter type ODOMETER, today as both dates, and zero for the
            ' numbers.
            fldIntUnitMeterID = 0
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldB_Active = True
            fldStrMeterType = "ODOMETER"
            fldDStartDate = Today
            fldDStopDate = Today
            fldIntMeterNumber = 0
            fldStrDescription = Space(0)
            fldSngReading = 0
        End If
    End Sub

    ''' <summary>
    ''' UnitMeterID is not written, because the database assigns it. UnitCode and Active are not
    ''' written either, because they belong to UnitMasterTable. SystemID comes from the instance,
    ''' not from a field.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()

        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("UnitID") = fldIntUnitID
        drCurrentRow.Item("MeterType") = fldStrMeterType
        drCurrentRow.Item("MeterNumber") = fldIntMeterNumber
        ' A date left at Nothing (Date.MinValue) is stored as today, so this method never writes a
        ' null date.
        If fldDStartDate <> Nothing Then
            drCurrentRow.Item("StartDate") = fldDStartDate
        Else
            drCurrentRow.Item("StartDate") = Today
        End If

        If fldDStopDate <> Nothing Then
            drCurrentRow.Item("StopDate") = fldDStopDate
        Else
            drCurrentRow.Item("StopDate") = Today
        End If

        drCurrentRow.Item("Description") = fldStrDescription
        ' The Single reading widens into the column's Double type, and the update commands send it
        ' as Money.
        drCurrentRow.Item("Reading") = fldSngReading

    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    ''' <summary>
    ''' Returns the joined UnitCode column, the same column every search branch in
    ''' CreateSelectCommand compares against.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' These strings must match the literals tested in CreateSelectCommand: ACTIVE adds the
    ''' active-only clause, and EXACT and CONTAINS pick their branches. FIND FIRST, the default,
    ''' reaches the &gt;= range branch. InitializeDataTable runs only after these choices are set.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "UnitMeterTable"

        colFilters.Add("ACTIVE")
        colFilters.Add("NO FILTER")
        Filter = "ACTIVE"

        colSortOrders.Add(sortUnitCode)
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
    ''' Extends the grid's first existing table style rather than building a new one. The style is
    ''' then re-added with the mapping name UnitMeterTable, matching dtMaster's TableName. Every
    ''' column is read-only with its text box disabled, so the grid only displays rows.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim dgSkin As New DataGridTableStyle
        Dim str As String = Me.FieldName
        dgSkin = dg.TableStyles.Item(0)
        Dim col1 As New DataGridTextBoxColumn
        With col1
            .Format = ""
            .FormatInfo = Nothing
            ' UnitCode and, next, Active are columns of the joined UnitMasterTable, present only
            ' because GetBasicSelectCommand selects them.
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With

        dgSkin.GridColumnStyles.Add(col1)

        Dim col1a As New DataGridBoolColumn
        With col1a
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With

        dgSkin.GridColumnStyles.Add(col1a)

        col1 = New DataGridTextBoxColumn
        With col1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "MeterType"
            .HeaderText = "Meter Type"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200
        End With

        dgSkin.GridColumnStyles.Add(col1)

        col1 = New DataGridTextBoxColumn
        With col1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "MeterNumber"
            .HeaderText = "Meter Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200
        End With

        dgSkin.GridColumnStyles.Add(col1)

        col1 = New DataGridTextBoxColumn
        With col1
            .Format = ""
            .FormatInfo = Nothing
            ' An empty NullText shows a null start date as a blank cell. The stop date column
            ' below does the same.
            .NullText = Space(0)
            .MappingName = "StartDate"
            .HeaderText = "Start Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With

        dgSkin.GridColumnStyles.Add(col1)

        Dim col2 As New DataGridTextBoxColumn
        With col2
            .Format = ""
            .NullText = Space(0)
            .FormatInfo = Nothing
            .MappingName = "StopDate"
            .HeaderText = "Stop Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With

        dgSkin.GridColumnStyles.Add(col2)

        col1 = New DataGridTextBoxColumn
        With col1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Reading"
            .HeaderText = "Reading"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With

        dgSkin.GridColumnStyles.Add(col1)

        Dim col3 As New DataGridTextBoxColumn
        With col3
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Description"
            .HeaderText = "Description"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' The description column is the last and widest, at 1000, taking the remaining space
            ' to the right.
            .Width = 1000
        End With

        dgSkin.GridColumnStyles.Add(col3)

        dgSkin.MappingName = "UnitMeterTable"
        dg.TableStyles.Add(dgSkin)
    End Sub

    ''' <summary>
    ''' StringCriteria fits CreateSelectCommand, which embeds Criteria as a quoted string literal
    ''' against UnitCode.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get

    End Property

End Class
