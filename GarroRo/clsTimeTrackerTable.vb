Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms

''' <summary>
''' Maps rows of TimeTrackerTable, joined to employee and reason codes, onto public fields, and
''' builds the select, insert, update and delete commands that the base class runs; GetCurrentRow
''' copies the current DataRow into the fields and SaveCurrentRow copies them back.
''' </summary>
Public Class clsTimeTrackerTable
	Inherits clsTableStandard


    'Public Fields
    Public fldIntTimeID As Integer
    Public fldIntEmployeeID As Integer
    ''' <summary>
    ''' Filled only from the join with EmployeeMasterTable; SaveCurrentRow never writes it back, so
    ''' fldIntEmployeeID is what decides which employee an entry belongs to.
    ''' </summary>
    Public fldStrEmployeeCode As String
    Public fldDTrackDate As Date
    Public fldIntReasonID As Integer
    ''' <summary>
    ''' Filled only from the join with ReasonCodeTable and never saved; fldIntReasonID is the value
    ''' that is stored.
    ''' </summary>
    Public fldStrReasonCode As String
    ''' <summary>
    ''' Kept as Single, while the DataTable column is Double and the SQL parameters are Decimal with
    ''' two decimal places.
    ''' </summary>
    Public fldSngTrackTime As Single
    Public fldStrNotes As String

    'Public Return Values
    Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
    ''' <summary>
    ''' These texts are the entries offered in colSortOrders and also the keys tested in
    ''' CreateSelectCommand and TypeCriteria, so changing one changes all three places.
    ''' </summary>
    Public Const sortTrackDate As String = "TRACK DATE"


    ''' <summary>
    ''' Starts every field at the same defaults that GetCurrentRow restores when no usable row
    ''' exists: zeros, empty strings and today's date.
    ''' </summary>
    Public Sub New()

        'Public Fields
        fldIntTimeID = 0
        fldIntEmployeeID = 0
        fldStrEmployeeCode = Space(0)
        fldDTrackDate = Today
        fldIntReasonID = 0
        fldStrReasonCode = Space(0)
        fldSngTrackTime = 0
        fldStrNotes = Space(0)

    End Sub


    ''' <summary>
    ''' These column names must match the source columns of the SQL parameters, the names used in
    ''' GetCurrentRow and SaveCurrentRow, and the grid mapping names in SetDataGrid; the table name
    ''' must equal the table style mapping name.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TimeID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("EmployeeCode", Type.GetType("System.String"))
            .Add("TrackDate", Type.GetType("System.DateTime"))
            .Add("ReasonID", Type.GetType("System.Int32"))
            .Add("ReasonCode", Type.GetType("System.String"))
            .Add("TrackTime", Type.GetType("System.Double"))
            .Add("Notes", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "TimeTrackerTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub


    ''' <summary>
    ''' intMaxRecords caps the row count. The joins bring in EmployeeCode and ReasonCode so the grid
    ''' can show codes instead of keys, and entries without a matching employee or reason are not
    ''' returned. The text ends with a space so a WHERE clause can be appended directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        'SqlClient
		Return "SELECT TOP " & intMaxRecords.ToString & " TimeTrackerTable.TimeID, TimeTrackerTable.SystemID, TimeTrackerTable.EmployeeID, TimeTrackerTable.TrackDate, TimeTrackerTable.ReasonID, TimeTrackerTable.TrackTime, TimeTrackerTable.Notes, EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.ActiveEmployee, ReasonCodeTable.ReasonCode FROM TimeTrackerTable INNER JOIN EmployeeMasterTable ON TimeTrackerTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN ReasonCodeTable ON TimeTrackerTable.ReasonID = ReasonCodeTable.ReasonID "

    End Function


    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters
            ' Each parameter reads the Original version of its column, so the delete matches the
            ' row as it was loaded rather than as it was edited.
            .Add(New SqlParameter("@Original_TimeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TimeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TrackDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TrackDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReasonID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReasonID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TrackTime", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "TrackTime", DataRowVersion.Original, Nothing))
        End With
		' Notes is not part of the match. If any other listed column changed in the database after
		' loading, no row matches and nothing is deleted; TrackDate also matches when both sides
		' are NULL.
		cmdSQLDelete.CommandText = "DELETE FROM TimeTrackerTable WHERE (TimeID = @Original_TimeID) AND (SystemID = @Original_SystemID) AND (TrackDate = @Original_TrackDate OR @Original_TrackDate IS NULL AND TrackDate IS NULL) AND (EmployeeID = @Original_EmployeeID) AND (ReasonID = @Original_ReasonID) AND (TrackTime = @Original_TrackTime)"

    End Sub


    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert.Parameters
            ' These short constructors bind to the Current version of each source column. TimeID
            ' is left out because the database generates it.
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@TrackDate", SqlDbType.DateTime, 8, "TrackDate"))
            .Add(New SqlParameter("@ReasonID", SqlDbType.Int, 4, "ReasonID"))
            .Add(New SqlParameter("@TrackTime", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "TrackTime", DataRowVersion.Current, Nothing))
            .Add(New SqlParameter("@Notes", SqlDbType.NVarChar, 60, "Notes"))
        End With
		' The trailing select, filtered on @@IDENTITY, returns the new row in the same batch with
		' its generated TimeID and joined codes, so the inserted DataRow can be refreshed.
		cmdSQLInsert.CommandText = "INSERT INTO TimeTrackerTable(EmployeeID, SystemID, TrackDate, ReasonID, TrackTime, Notes) VALUES (@EmployeeID, @SystemID, @TrackDate, @ReasonID, @TrackTime, @Notes); " & Me.GetBasicSelectCommand() & " WHERE (TimeID = @@IDENTITY)"

    End Sub


	Protected Overrides Sub CreateSelectCommand()
		Dim baseCriteria As String
		Dim sortCriteria As String
		Dim workDate As Date

		'Initialize variables
		baseCriteria = Space(0)
		sortCriteria = Space(0)
		' This fixed fallback date is used whenever the criteria text is not a valid date.
		workDate = CDate("01/01/1980")

		'Create criteria based on currently selected sort order
		Select Case strSortOrder
			Case Me.sortTrackDate
				'Formulate correct working form of date variable
				If IsDate(Me.Criteria) = True Then
					workDate = CDate(Me.Criteria)
				Else
					workDate = CDate("01/01/1980")
				End If

				'Check type of search to be done
				If strTypeSearch = "EXACT" Then
					' The date is placed in the SQL as literal text in the current culture's short
					' date form.
					baseCriteria = "Where TimeTrackerTable.TrackDate  = '" & workDate.ToShortDateString & "' "
				Else
					' Any search type other than EXACT lists entries on or after the date; with
					' invalid criteria, that means every entry from the fallback date onward.
					baseCriteria = "Where TimeTrackerTable.TrackDate  >= '" & workDate.ToShortDateString & "' "
				End If
				sortCriteria = "TimeTrackerTable.TrackDate, EmployeeMasterTable.EmployeeCode"
			Case Else
				'Employee code is the default
				If Me.Criteria <> Space(0) Then
					If strTypeSearch = "FIND FIRST" Then
						' FIND FIRST starts at the first code that sorts at or after the criteria
						' and then continues through all later codes.
						baseCriteria = "Where EmployeeMasterTable.EmployeeCode  >= '" & Replace(Criteria, "'", "''") & "' "
					ElseIf strTypeSearch = "EXACT" Then
						baseCriteria = "Where EmployeeMasterTable.EmployeeCode  = '" & Replace(Criteria, "'", "''") & "' "
					Else
						' Single quotes are doubled so the text stays inside the SQL literal; for
						' example, criteria AB'C with CONTAINS gives Where
						' EmployeeMasterTable.EmployeeCode Like '%AB''C%' .
						baseCriteria = "Where EmployeeMasterTable.EmployeeCode Like '%" & Replace(Criteria, "'", "''") & "%' "
					End If
				End If
				sortCriteria = "EmployeeMasterTable.EmployeeCode, TimeTrackerTable.TrackDate "
		End Select

		'Lists are broken down by the current system in most of these programs
		'This check handles all programs except the Basic Payroll
		If baseCriteria = Space(0) Then
			' Every select is limited to the current SystemID, either as the only condition or
			' appended with AND. For example, criteria AB with EXACT and SystemID 3 gives Where
			' EmployeeMasterTable.EmployeeCode = 'AB'  AND (TimeTrackerTable.SystemID = 3) .
			baseCriteria = "Where (TimeTrackerTable.SystemID = " & SystemID & ") "
		Else
			baseCriteria = baseCriteria & " AND (TimeTrackerTable.SystemID = " & SystemID & ") "
		End If

		' The ordering follows the chosen sort, so a FIND FIRST or on-or-after search puts the
		' first matching entry at the top of the list.
		cmdSQLSelect.CommandText = Me.GetBasicSelectCommand & baseCriteria & " Order By " & sortCriteria & ";"

	End Sub


    Protected Overrides Sub CreateUpdateCommand()

        ' New values use the Current row version and the @Original_ parameters use the Original
        ' version, mirroring the delete command.
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@TrackDate", SqlDbType.DateTime, 8, "TrackDate"))
            .Add(New SqlParameter("@ReasonID", SqlDbType.Int, 4, "ReasonID"))
            .Add(New SqlParameter("@TrackTime", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "TrackTime", DataRowVersion.Current, Nothing))
            .Add(New SqlParameter("@Notes", SqlDbType.NVarChar, 60, "Notes"))
            .Add(New SqlParameter("@Original_TimeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TimeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TrackDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TrackDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReasonID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReasonID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TrackTime", SqlDbType.Decimal, 9, ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "TrackTime", DataRowVersion.Original, Nothing))
            ' Bound to the current TimeID and used only by the trailing select, which returns the
            ' updated row with its joined codes.
            .Add(New SqlParameter("@TimeID", SqlDbType.Int, 4, "TimeID"))
        End With
        ' As in the delete, Notes is not matched, so a concurrent change to notes alone does not
        ' block the update, while a change to any other matched column makes the update affect no
        ' row.
        cmdSQLUpdate.CommandText = "UPDATE TimeTrackerTable SET EmployeeID = @EmployeeID, SystemID = @SystemID, TrackDate = @TrackDate, ReasonID = @ReasonID, TrackTime = @TrackTime, Notes = @Notes WHERE (TimeID = @Original_TimeID) AND (SystemID = @Original_SystemID) AND (TrackDate = @Original_TrackDate OR @Original_TrackDate IS NULL AND TrackDate IS NULL) AND (EmployeeID = @Original_EmployeeID) AND (ReasonID = @Original_ReasonID) AND (TrackTime = @Original_TrackTime);  " & Me.GetBasicSelectCommand() & " WHERE (TimeID = @TimeID)"

    End Sub


    Protected Overrides Sub CreateLookForward()

    End Sub


    Protected Overrides Sub CreateLookBackward()

    End Sub


    Protected Overrides Sub CreateLookCode()

    End Sub


    Protected Overrides Sub CreateLookID()

    End Sub


    ''' <summary>
    ''' Fills the public fields from drCurrentRow, or resets them to the constructor defaults when
    ''' the row is missing, detached, or has a null second column.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnNoRow As Boolean = False

        'Check to see if the row is usable or not
        If IsNothing(drCurrentRow) = True Then
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) = True Then
            blnNoRow = True
        End If

        If blnNoRow = False Then
            'Store and Account for NULL values in the database
            fldIntTimeID = CType(drCurrentRow.Item("TimeID"), Integer)
            ' Each value is converted with CType, so each column read here must hold a value of
            ' the matching type.
            fldIntEmployeeID = CType(drCurrentRow.Item("EmployeeID"), Integer)
            fldStrEmployeeCode = CType(drCurrentRow.Item("EmployeeCode"), String)
            fldDTrackDate = CType(drCurrentRow.Item("TrackDate"), Date)
            fldIntReasonID = CType(drCurrentRow.Item("ReasonID"), Integer)
            fldStrReasonCode = CType(drCurrentRow.Item("ReasonCode"), String)
            ' TrackTime is read from a Double column into a Single field.
            fldSngTrackTime = CType(drCurrentRow.Item("TrackTime"), Single)
            fldStrNotes = CType(drCurrentRow.Item("Notes"), String)
        Else
            'Initialize variables
            fldIntTimeID = 0
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldDTrackDate = Today
            fldIntReasonID = 0
            fldStrReasonCode = Space(0)
            fldSngTrackTime = 0
            fldStrNotes = Space(0)
        End If

    End Sub

    Protected Overrides Sub SaveCurrentRow()
        ' SystemID comes from the current system rather than from a field, so a saved entry
        ' belongs to the system the list is filtered on. TimeID is generated by the database, and
        ' EmployeeCode and ReasonCode come from joins, so none of them is written here.
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("EmployeeID") = fldIntEmployeeID
        drCurrentRow.Item("TrackDate") = fldDTrackDate
        drCurrentRow.Item("ReasonID") = fldIntReasonID
        drCurrentRow.Item("TrackTime") = fldSngTrackTime
        drCurrentRow.Item("Notes") = fldStrNotes
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property

    Public Overrides Sub InitializeClass()


		' The filter, sort and search lists filled below hold the options callers can choose from,
		' with one sort order and one search type set as defaults.
		TableName = "TimeTrackerTable"

		With colFilters
			.Add("NO FILTER")
		End With

		With colSortOrders
			.Add(Me.sortEmployeeCode)
			.Add(Me.sortTrackDate)
		End With
		SortOrder = Me.sortEmployeeCode

		With colSearches
			.Add("FIND FIRST")
			.Add("EXACT")
			.Add("CONTAINS")
		End With
		' These three search texts are the values CreateSelectCommand compares strTypeSearch
		' against; the date sort only separates EXACT from the others.
		TypeSearch = "FIND FIRST"

		' Called last, after the table name, sort order and search type are set.
		InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Adds five read-only text columns to the grid's first table style and maps that style to
    ''' TimeTrackerTable; each MappingName must equal a column name from CreateTable.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsDefault As DataGridTableStyle
        Dim csText As DataGridTextBoxColumn
        Dim strMap As String

        'Instantiate the TableStyle object.
        tsDefault = New DataGridTableStyle
        strMap = Me.FieldName
        '''''''''''''''''''''''''''''''''
        'MappingName values. Retrieve information originally from
        'the TableMappings property of the SqlDataAdapters.
        '
        '''''''''''''''''''''''''''''''''
        '
        ' Retrieve TableStyles Collection from the DataGrid.
        tsDefault = dg.TableStyles.Item(0)

        'Create TextBox Columns and use Add method to add to
        'tableStyle's GridColumnStyles.
        '    Copy property values from tableDefault.
        '    Change key property values.

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Create and setup EmployeeCode Column.
        csText = New DataGridTextBoxColumn
        ' Each column is read-only with its text box disabled, so the grid is used only to display
        ' and select entries.
        With csText
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employe Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200

        End With
        'Add TextBox to GridColumnStyles and it will be displayed.
        tsDefault.GridColumnStyles.Add(csText)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Create and setup TrackDate Column.
        csText = New DataGridTextBoxColumn
        With csText
            ' The d format shows the short date pattern without the time part.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "TrackDate"
            .HeaderText = "Track Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100

        End With
        'Add TextBox to GridColumnStyles and it will be displayed.
        tsDefault.GridColumnStyles.Add(csText)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Create and setup ReasonCode Column.
        csText = New DataGridTextBoxColumn
        With csText
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ReasonCode"
            .HeaderText = "Reason"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150

        End With
        'Add TextBox to GridColumnStyles and it will be displayed.
        tsDefault.GridColumnStyles.Add(csText)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Create and setup TrackTime Column.
        csText = New DataGridTextBoxColumn
        With csText
            ' The n2 format shows two decimal places, in line with the two decimal places of the
            ' SQL parameters, and right alignment lines the numbers up.
            .Format = "n2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TrackTime"
            .HeaderText = "TrackTime"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100

        End With
        'Add TextBox to GridColumnStyles and it will be displayed.
        tsDefault.GridColumnStyles.Add(csText)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Create and setup Notes Column.
        csText = New DataGridTextBoxColumn
        With csText
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Notes"
            .HeaderText = "Notes"
            .ReadOnly = True
            .TextBox.Enabled = False
            ' The wide column lets longer notes remain visible.
            .Width = 1000

        End With
        'Add TextBox to GridColumnStyles and it will be displayed.
        tsDefault.GridColumnStyles.Add(csText)

        'Associate the TableStyle with a particular table.
        tsDefault.MappingName = "TimeTrackerTable"

        'Add the DataGridTableStyle instance to
        'the GridTableStylesCollection.
        dg.TableStyles.Add(tsDefault)


    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
			' Tells callers whether the entered criteria are treated as a date or a string; this
			' must agree with CreateSelectCommand, where only the track date sort parses Criteria
			' with CDate.
			Select Case SortOrder
				Case sortTrackDate
					Return eTypeCriteria.DateCriteria
				Case Else
					Return eTypeCriteria.StringCriteria
			End Select
        End Get
    End Property

End Class
