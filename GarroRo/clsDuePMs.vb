' Finds the preventive-maintenance schedules that are due for a system's units and turns them into
' repair orders. InitializeClass reads the buffer values, builds the insert and per-unit commands,
' and fills the DuePMs table through LoadRecordSet. A BindingManagerBase over that table tracks
' the current row for grids and forms. CreateAllROs and CreateROforSelectedUnit insert one
' ROHeaderTable row per unit. AddPMForUnit then re-reads all of that unit's schedules, inserts an
' RODetailTable row for each one due by meter, date or service level, and passes the schedule to
' clsUpdatePMSchedule. SystemID, SQLConnection and Transaction must be set first, because they are
' copied into commands and SQL text.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Public Class clsDuePMs

#Region "  Class Data/ Properties  "
    ''' <summary>
    ''' Name given to the filled table in dsMaster1. SetDataGrid's table style maps to this same
    ''' name, so the grid column styles apply only when both agree.
    ''' </summary>
    Private Const constTableName As String = "DuePMs"

    '   private data for object dependencies
    Protected WithEvents daMaster As New SqlDataAdapter
    ''' <summary>
    ''' Parameterised insert into ROHeaderTable built by CreateHeaderCommand; it returns the new
    ''' header's identity through ExecuteScalar.
    ''' </summary>
    Private cmdH As New SqlCommand
    ''' <summary>
    ''' Parameterised insert into RODetailTable built by CreateDetailCommand; each added schedule is
    ''' one execution with fresh parameter values.
    ''' </summary>
    Private cmdD As New SqlCommand

    ''' <summary>
    ''' A single instance reused for every schedule update. Its properties are overwritten before
    ''' each UpdatePMSchedule call, and its connection and transaction come from this class.
    ''' </summary>
    Private clsUpdatePM As New clsUpdatePMSchedule

    'Event properties
    Private WithEvents dataBM As BindingManagerBase

    'Data management properties
    Protected WithEvents cmdSQLSelect As New SqlCommand
    Protected WithEvents cmdAllSelect As New SqlCommand
    Protected WithEvents dsMaster1 As New DataSet
    ''' <summary>
    ''' Rows of the due list after LoadRecordSet; read by the RO methods, the binding manager and
    ''' GetPosition.
    ''' </summary>
    Protected WithEvents dtMaster As New DataTable
    Protected WithEvents daAll As New SqlDataAdapter
    ''' <summary>
    ''' Scratch table that AddPMForUnit clears and refills for each unit.
    ''' </summary>
    Protected WithEvents dtAll As New DataTable
    ''' <summary>
    ''' Set from outside through SQLConnection. cmdH and cmdD keep a reference to whichever object
    ''' this field held when InitializeClass ran.
    ''' </summary>
    Protected WithEvents cnLocal As New SqlConnection

    'sort order
    Protected colSortOrders As New ArrayList
    ''' <summary>
    ''' Last row returned by GetRow, or Nothing when the binding manager is empty.
    ''' </summary>
    Protected drCurrentRow As DataRow
    ''' <summary>
    ''' Transaction shared by every command this class runs; assigned through the Transaction
    ''' property.
    ''' </summary>
    Private SQLTran As SqlTransaction

    'record count and position
    Private intRecordCount As Integer = 0
    Private intPosition As Integer = 0

    'data elements
    Private strUserName As String = Space(0)

    ''' <summary>
    ''' Buffers widen the due window: a schedule counts as due when its next value is below the
    ''' current meter plus the buffer, so it is listed before the meter actually reaches it. All
    ''' stay 0 when SystemControlTable has no row for SystemID.
    ''' </summary>
    Private intBufferMiles As Integer = 0
    Private intBufferHours As Integer = 0
    Private intBufferDays As Integer = 0
    Private intBufferGallons As Integer = 0
    Private intBufferOther As Integer = 0
    ''' <summary>
    ''' 0 means every unit whose status has ActivePMs set; any other value restricts the due list to
    ''' that unit ID.
    ''' </summary>
    Private intSpecificUnitID As Integer = 0
    ''' <summary>
    ''' Concatenated straight into the SQL text of every query, so it must be set before
    ''' InitializeClass and before any reload.
    ''' </summary>
    Private intSystemID As Integer = 0

    'constants to repeatedly use
    Private Const constReasonCode As String = "DUE PM SCHEDULE"
    Private Const constRequestorCode As String = "CREATE PM REPAIR ORDER PROCESS"
#End Region

#Region "  Private Methods  "

    ''' <summary>
    ''' Keeps drCurrentRow in step with the bound position whenever the user moves through the list.
    ''' </summary>
    Private Sub dataBM_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataBM.PositionChanged
        GetRow()

    End Sub

    ''' <summary>
    ''' Reads the five buffer columns from the first SystemControlTable row for SystemID.
    ''' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards. This
    ''' must run before CreateSelectCommand and UnitHasDuePMs, which embed the buffer values in
    ''' their SQL.
    ''' </summary>
    Private Sub GetBufferValues()
        Dim cmd As New SqlCommand
        Dim sdaTemp As SqlDataAdapter
        Dim dtBuffers As New DataTable

        sdaTemp = New SqlDataAdapter

        'get buffer values
        cmd.Connection = cnLocal
        cmd.CommandTimeout = constIntTimeOut
        ' Joins the caller's transaction when one is active, since a command on a connection with
        ' an open transaction has to enlist in it.
        cmd.Transaction = Me.Transaction
        cmd.CommandText = "Select * From SystemControlTable " & _
                    "Where SystemID = " & SystemID & ";"
        sdaTemp.SelectCommand = cmd
        sdaTemp.Fill(dtBuffers)

        ' With no row the buffers keep their previous values, which are 0 on a fresh instance.
        If dtBuffers.Rows.Count > 0 Then

            intBufferMiles = CInt(dtBuffers.Rows(0).Item("BufferMiles"))
            intBufferHours = CInt(dtBuffers.Rows(0).Item("BufferHours"))
            intBufferDays = CInt(dtBuffers.Rows(0).Item("BufferDays"))
            intBufferGallons = CInt(dtBuffers.Rows(0).Item("BufferGallons"))
            intBufferOther = CInt(dtBuffers.Rows(0).Item("BufferOther"))

        End If

        dtBuffers = Nothing
        sdaTemp = Nothing
    End Sub

    ''' <summary>
    ''' A new BindingContext is created on each call, so every reload replaces dataBM with a new
    ''' manager over the current dtMaster. Because dataBM is declared WithEvents, the
    ''' PositionChanged handler follows the new manager.
    ''' </summary>
    Private Sub CreateBinding()
        Dim bmTemp As New BindingContext     'this object only has create form method

        BindMgr = bmTemp.Item(DataTable)

    End Sub

    ''' <summary>
    ''' Builds the due-list query. A schedule is due when any meter type with a positive service
    ''' interval has Service plus Last below the unit's current meter plus the buffer. Example:
    ''' ServiceMiles 5000 and LastMiles 20000 give NextMiles 25000; with LastOdometer 24600 and
    ''' BufferMiles 500, 25000 &lt; 25100, so the row is listed.
    ''' </summary>
    Private Sub CreateSelectCommand()
        ' In the column list, adding an integer to a datetime in SQL Server adds that many days,
        ' which is how NextDate is formed. The Next columns are what SetDataGrid shows beside the
        ' last meter readings.
        Dim strSql As String = Space(0)

        'create sql statement
        strSql = "SELECT UnitPMScheduleTable.ScheduleID, " & _
        " UnitPMScheduleTable.SystemID, " & _
        " UnitPMScheduleTable.UnitID, " & _
        " UnitPMScheduleTable.RepairID, " & _
        " UnitPMScheduleTable.Frequency, " & _
        " UnitPMScheduleTable.TypeSchedule, " & _
        " UnitPMScheduleTable.ServiceLevel, " & _
        " UnitPMScheduleTable.ServiceMiles, " & _
        "  UnitPMScheduleTable.LastMiles ," & _
        " UnitPMScheduleTable.ServiceHours , " & _
        " UnitPMScheduleTable.LastHours ," & _
        " UnitPMScheduleTable.ServiceDays , " & _
        " UnitPMScheduleTable.LastDate ," & _
        " UnitPMScheduleTable.ServiceGallons , " & _
        "  UnitPMScheduleTable.LastGallons ," & _
        " UnitPMScheduleTable.ServiceOther , " & _
        " UnitPMScheduleTable.LastOther ," & _
        " UnitMasterTable.LastOdometer, " & _
        " UnitPMScheduleTable.ServiceMiles + UnitPMScheduleTable.LastMiles AS NextMiles," & _
        " UnitMasterTable.LastOdometer, " & _
        " UnitPMScheduleTable.ServiceHours + UnitPMScheduleTable.LastHours as NextHours, " & _
        " UnitMasterTable.LastHourMeter, " & _
        " UnitPMScheduleTable.ServiceDays + UnitPMScheduleTable.LastDate as NextDate, " & _
        " UnitPMScheduleTable.ServiceGallons + UnitPMScheduleTable.LastGallons as NextGallons, " & _
        " UnitMasterTable.LastFuelMeter, " & _
        " UnitPMScheduleTable.ServiceOther + UnitPMScheduleTable.LastOther AS NextOther, " & _
        " UnitMasterTable.LastOtherMeter, " & _
        " UnitMasterTable.UnitCode, " & _
        " UnitMasterTable.DepartmentID, " & _
        " UnitMasterTable.LocationID, " & _
        " UnitMasterTable.EmployeeID, " & _
        " UnitMasterTable.TaxID, " & _
        " UnitMasterTable.LastHourMeter, " & _
        " UnitMasterTable.LastOdometer, " & _
        " UnitMasterTable.LastOtherMeter, " & _
        " UnitMasterTable.LastFuelMeter, " & _
        " RepairCodeTable.AssemblyID, " & _
        " RepairCodeTable.CostID, " & _
        " RepairCodeTable.Notes, " & _
        " RepairCodeTable.RepairCode " & _
        " FROM UnitPMScheduleTable " & _
        " INNER JOIN UnitMasterTable ON " & _
        " UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " & _
        " INNER" & _
        " JOIN RepairCodeTable ON " & _
        " UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID " & _
        "	 INNER JOIN UnitStatusCodeTable ON " & _
        "	 UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
        " Where " & _
        " UnitPMScheduleTable.SystemID = " & SystemID & " AND "
        ' With no specific unit, only units whose status code has ActivePMs = 1 are listed; a
        ' specific unit is listed whatever its status.
        If SpecificUnit = 0 Then
            strSql &= "(UnitStatusCodeTable.ActivePMs = 1) and  "
        Else
            strSql &= "(UnitPMScheduleTable.UnitID = " & SpecificUnit.ToString & ") AND "
        End If

        strSql &= " (UnitPMScheduleTable.Frequency <> 'INACTIVE') AND "
        ' The day test uses DATEADD on LastDate. A NULL LastDate makes that comparison unknown, so
        ' such a row can only qualify through another meter here.
        strSql &= "(((UnitPMScheduleTable.ServiceMiles > 0) AND (UnitPMScheduleTable.ServiceMiles + UnitPMScheduleTable.LastMiles  < UnitMasterTable.LastOdometer + " & _
        intBufferMiles.ToString & ")) OR " & _
        "((UnitPMScheduleTable.ServiceHours > 0) AND (UnitPMScheduleTable.ServiceHours + UnitPMScheduleTable.LastHours  < UnitMasterTable.LastHourMeter + " & _
        intBufferHours.ToString & ")) OR " & _
        "((UnitPMScheduleTable.ServiceDays > 0) AND (DATEADD(day, UnitPMScheduleTable.ServiceDays,UnitPMScheduleTable.LastDate) < DATEADD(day, " & _
        intBufferDays.ToString & ", GetDate())  )) OR " & _
        "((UnitPMScheduleTable.ServiceGallons > 0) AND (UnitPMScheduleTable.ServiceGallons + UnitPMScheduleTable.LastGallons <UnitMasterTable.LastFuelMeter + " & _
        intBufferGallons.ToString & ")) OR " & _
        "((UnitPMScheduleTable.ServiceOther > 0) AND (UnitPMScheduleTable.ServiceOther + UnitPMScheduleTable.LastOther < UnitMasterTable.LastOtherMeter + " & _
        intBufferOther.ToString & ")))" & _
        " ORDER BY UnitMasterTable.UnitCode, RepairCodeTable.RepairCode;"

        ' Parameters are cleared because this query carries all its values as literals and the
        ' command object is reused on every reload.
        With cmdSQLSelect
            .Parameters.Clear()
            .CommandType = CommandType.Text
            .CommandText = strSql
        End With

        ' Assigned on each reload, so the next Fill uses the freshly built text.
        daMaster.SelectCommand = cmdSQLSelect
    End Sub

    ''' <summary>
    ''' This query has no due filter; AddPMForUnit applies the due tests in code. Like the due list,
    ''' it leaves out INACTIVE schedules. It orders by ServiceLevel so the level rules see each unit's
    ''' levels in ascending order.
    ''' </summary>
    Private Sub CreateAllSelectCommand()

        Dim strSql As String = Space(0)
        ' The level strings each start with a single digit from 0 to 5, so sorting on the text
        ' gives the same order as the level numbers.
        strSql = "SELECT UnitPMScheduleTable.ScheduleID, " & _
                " UnitPMScheduleTable.SystemID, " & _
                " UnitPMScheduleTable.UnitID, " & _
                " UnitPMScheduleTable.RepairID, " & _
                " UnitPMScheduleTable.Frequency, " & _
                " UnitPMScheduleTable.TypeSchedule, " & _
                " UnitPMScheduleTable.ServiceLevel, " & _
                " UnitPMScheduleTable.LastMiles ," & _
            " UnitPMScheduleTable.LastHours ," & _
            " UnitPMScheduleTable.LastDate ," & _
            " UnitPMScheduleTable.LastGallons ," & _
            " UnitPMScheduleTable.LastOther ," & _
                " UnitPMScheduleTable.ServiceMiles, " & _
                "  UnitPMScheduleTable.ServiceHours , " & _
            " UnitPMScheduleTable.ServiceDays , " & _
            " UnitPMScheduleTable.ServiceGallons , " & _
            "  UnitPMScheduleTable.ServiceOther , " & _
                " UnitPMScheduleTable.ServiceMiles + UnitPMScheduleTable.LastMiles AS NextMiles," & _
                " UnitPMScheduleTable.ServiceHours + UnitPMScheduleTable.LastHours as NextHours, " & _
                " UnitPMScheduleTable.ServiceDays + UnitPMScheduleTable.LastDate as NextDate, " & _
                " UnitPMScheduleTable.ServiceGallons + UnitPMScheduleTable.LastGallons as NextGallons, " & _
                " UnitPMScheduleTable.ServiceOther + UnitPMScheduleTable.LastOther AS NextOther, " & _
                " UnitMasterTable.UnitCode, " & _
                " UnitMasterTable.DepartmentID, " & _
                " UnitMasterTable.LocationID, " & _
                " UnitMasterTable.EmployeeID, " & _
                " UnitMasterTable.TaxID, " & _
                " UnitMasterTable.LastHourMeter, " & _
                " UnitMasterTable.LastOdometer, " & _
                " UnitMasterTable.LastOtherMeter, " & _
                " UnitMasterTable.LastFuelMeter, " & _
                " RepairCodeTable.AssemblyID, " & _
                " RepairCodeTable.CostID, " & _
                " RepairCodeTable.Notes, " & _
                " RepairCodeTable.RepairCode " & _
                " FROM UnitPMScheduleTable " & _
                " INNER JOIN UnitMasterTable ON " & _
                " UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " & _
                " INNER" & _
                " JOIN RepairCodeTable ON " & _
                " UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID " & _
        "	 INNER JOIN UnitStatusCodeTable ON " & _
        "	 UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
                " Where UnitPMScheduleTable.SystemID = " & SystemID & _
                " AND UnitPMScheduleTable.UnitID = @UnitID AND UnitPMScheduleTable.Frequency <> 'INACTIVE'" & _
                " ORDER BY UnitMasterTable.UnitCode, UnitPMScheduleTable.ServiceLevel, RepairCodeTable.RepairCode;"
        With cmdAllSelect
            ' The parameter is added once here; AddPMForUnit only changes its value for each unit.
            .Parameters.Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .CommandType = CommandType.Text
            .CommandTimeout = constIntTimeOut
            .CommandText = strSql
            ' Reading SQLConnection opens the connection when it has a connection string and is
            ' closed or broken.
            .Connection = SQLConnection
        End With
        daAll.SelectCommand = cmdAllSelect

    End Sub

    ''' <summary>
    ''' Reads the current DataRowView from the binding manager and caches its row.
    ''' CreateROforSelectedUnit and AddSelectedPMToCurrentRO act on this row, so the selected grid
    ''' row decides which unit or schedule is used.
    ''' </summary>
    Private Function GetRow() As DataRow
        Dim drvCurrent As DataRowView

        If IsNothing(dataBM) Then
            CreateBinding()
        End If

        If dataBM.Count > 0 Then
            drvCurrent = dataBM.Current
            drCurrentRow = drvCurrent.Row
        Else
            drCurrentRow = Nothing
        End If

        Return drCurrentRow

    End Function

    ''' <summary>
    ''' Runs the same due test as the list query for one unit and returns True when at least one
    ''' schedule row comes back. ExecuteScalar yields the first ScheduleID, or Nothing when no row
    ''' matches, and IsNumeric turns that into the result. Unlike the list query, it does not check
    ''' the unit's status flag.
    ''' </summary>
    Public Function UnitHasDuePMs(ByVal intUnitID As Integer) As Boolean
        Dim strSql As String = Space(0)
        Dim cmd As New SqlCommand
        Dim objResult As Object
        strSql = "SELECT UnitPMScheduleTable.ScheduleID" & _
               " FROM UnitPMScheduleTable " & _
               " INNER JOIN UnitMasterTable ON " & _
               " UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID " & _
               " Where " & _
               " UnitPMScheduleTable.SystemID = " & SystemID & _
               " AND (UnitPMScheduleTable.UnitID = " & intUnitID.ToString & _
               ") And (UnitPMScheduleTable.Frequency <> '" & "INACTIVE" & _
               "') AND ( " & _
               "((UnitPMScheduleTable.ServiceMiles > 0) AND (UnitPMScheduleTable.ServiceMiles + UnitPMScheduleTable.LastMiles  < UnitMasterTable.LastOdometer + " & _
               intBufferMiles.ToString & ")) OR " & _
               "((UnitPMScheduleTable.ServiceHours > 0) AND (UnitPMScheduleTable.ServiceHours + UnitPMScheduleTable.LastHours  < UnitMasterTable.LastHourMeter + " & _
               intBufferHours.ToString & ")) OR " & _
               "((UnitPMScheduleTable.ServiceDays > 0) AND (DATEADD(day, UnitPMScheduleTable.ServiceDays,UnitPMScheduleTable.LastDate) < DATEADD(day, " & _
               intBufferDays.ToString & ", GetDate())  )) OR " & _
               "((UnitPMScheduleTable.ServiceGallons > 0) AND (UnitPMScheduleTable.ServiceGallons + UnitPMScheduleTable.LastGallons <UnitMasterTable.LastFuelMeter + " & _
               intBufferGallons.ToString & ")) OR " & _
               "((UnitPMScheduleTable.ServiceOther > 0) AND (UnitPMScheduleTable.ServiceOther + UnitPMScheduleTable.LastOther < UnitMasterTable.LastOtherMeter + " & _
               intBufferOther.ToString & "))) ;"
        'set command object properties
        With cmd
            .Connection = Me.SQLConnection
            .CommandTimeout = constIntTimeOut
            .Transaction = Me.Transaction
            .CommandText = strSql
            objResult = .ExecuteScalar()
        End With
        cmd = Nothing
        If IsNumeric(objResult) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' CreateSelectCommand reads this on every LoadRecordSet, but cmdAllSelect keeps the value it
    ''' had when InitializeClass ran.
    ''' </summary>
    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by CreateSelectCommand, so a change takes effect at the next LoadRecordSet.
    ''' </summary>
    Public Property SpecificUnit() As Integer
        Get
            Return intSpecificUnitID
        End Get
        Set(ByVal Value As Integer)
            intSpecificUnitID = Value
        End Set
    End Property
    ''' <summary>
    ''' Created on first read if nothing has been assigned; LoadRecordSet replaces it after each
    ''' fill.
    ''' </summary>
    Public Property BindMgr() As BindingManagerBase
        Get
            If IsNothing(dataBM) Then
                CreateBinding()
            End If

            Return dataBM
        End Get
        Set(ByVal Value As BindingManagerBase)
            dataBM = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns dtMaster. If that field is Nothing, this call only reloads it from dsMaster1 and
    ''' returns Nothing, and the next call returns the table.
    ''' </summary>
    Public ReadOnly Property DataTable() As DataTable
        Get

            If Not IsNothing(dtMaster) Then
                Return dtMaster
            Else
                dtMaster = dsMaster1.Tables(constTableName)
                Return Nothing
            End If

        End Get

    End Property
    ''' <summary>
    ''' Position is zero-based, so position 2 of 10 rows shows as "3 of 10"; an empty table gives "0
    ''' of 0".
    ''' </summary>
    Public ReadOnly Property GetPosition() As String
        Get
            Dim intPosition As Integer
            Dim intRows As Integer

            'get the current binding context position
            intPosition = BindMgr.Position

            'get the number of rows
            intRows = dtMaster.Rows.Count

            If intRows > 0 Then
                Return CStr(intPosition + 1) & " of " & CStr(intRows)
            Else
                Return "0 of 0"
            End If

        End Get

    End Property
    ''' <summary>
    ''' Set from the row count at the end of each LoadRecordSet; it does not follow later changes to
    ''' the table.
    ''' </summary>
    Public ReadOnly Property RecordCount() As Integer
        Get
            Return intRecordCount
        End Get

    End Property
    ''' <summary>
    ''' Opens the connection on read when it has a connection string and is closed or broken, so
    ''' callers receive an open connection. A connection in any other state is returned as is.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        cnLocal.Open()
                End Select
            End If
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            cnLocal = Value
        End Set
    End Property
    ''' <summary>
    ''' Also set on cmdSQLSelect at once. cmdH, cmdD, cmdAllSelect and clsUpdatePM pick it up only
    ''' when one of the RO methods runs.
    ''' </summary>
    Public Property Transaction() As SqlTransaction
        Get
            Return SQLTran
        End Get
        Set(ByVal Value As SqlTransaction)
            SQLTran = Value
            cmdSQLSelect.Transaction = Value
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Order matters. Buffers come first because the due queries embed them, then the insert and
    ''' per-unit commands are built, then the update helper gets the connection, and finally the due
    ''' list is loaded. Run this once per instance, since the Create methods add parameters to the
    ''' same command objects.
    ''' </summary>
    Public Sub InitializeClass()
        'get buffers
        GetBufferValues()
        'make sure the dataset exists so the table schema can be created
        Me.dsMaster1 = New DataSet
        ' The new dataset has no tables yet, so dtMaster is Nothing until LoadRecordSet fills it.
        Me.dtMaster = dsMaster1.Tables(constTableName)

        CreateHeaderCommand()
        CreateDetailCommand()
        CreateAllSelectCommand()
        clsUpdatePM.SQLConnection = SQLConnection

        LoadRecordSet(0, 0)
    End Sub
    ''' <summary>
    ''' Clears the dataset, rebuilds the query from the current SystemID, SpecificUnit and buffers,
    ''' refills DuePMs and rebinds. Any position held by the previous binding manager is lost.
    ''' </summary>
    Public Sub LoadRecordSet(ByVal intLocation As Integer, ByVal intVendor As Integer)


        ' Reset drops both rows and schema, so the columns come back from the new query result.
        dsMaster1.Reset()
        If Not IsNothing(dtMaster) Then
            dtMaster.Reset()
        End If

        'create the select command and fill the dataset
        CreateSelectCommand()

        cmdSQLSelect.Connection = SQLConnection
        cmdSQLSelect.Transaction = Transaction
        cmdSQLSelect.CommandTimeout = constIntTimeOut

        ' A start record of 0 and a maximum record count of 0 load every row into the table named
        ' DuePMs.
        daMaster.Fill(dsMaster1, 0, 0, constTableName)
        dtMaster = dsMaster1.Tables(constTableName)


        ' Rebinds after the fill because dtMaster now refers to a new table object.
        CreateBinding()

        intRecordCount = dtMaster.Rows.Count

    End Sub
    ''' <summary>
    ''' Styles the grid as read-only and adds one table style whose columns map by name onto the
    ''' aliases from the due query, such as NextMiles and LastOdometer.
    ''' </summary>
    Public Sub SetDataGrid(ByVal dg As DataGrid)
        Dim tsTemp As New DataGridTableStyle
        Dim tbTemp As DataGridTextBoxColumn

        With dg
            .AlternatingBackColor = Color.FromArgb(190, 205, 255)
            .BackColor = Color.WhiteSmoke
            .BackgroundColor = Color.LightGray
            .BorderStyle = BorderStyle.Fixed3D
            .CaptionBackColor = Color.LightSteelBlue
            .CaptionForeColor = Color.MidnightBlue
            .CaptionVisible = False
            .FlatMode = True
            .Font = New Font("Tahoma", 8)
            .ForeColor = Color.MidnightBlue
            .DataMember = ""
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .ParentRowsBackColor = Color.Gainsboro
            .ParentRowsForeColor = Color.MidnightBlue
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = True
            .AllowNavigation = False

        End With

        With tsTemp
            .AlternatingBackColor = Color.FromArgb(190, 205, 255)
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = Color.Gray
            .GridLineStyle = DataGridLineStyle.Solid
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = True
            .GridColumnStyles.Clear()
        End With
        'Unit Code
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'First Repair Code
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Next Miles
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            ' "n0" shows whole numbers with group separators; the Next Date column below uses "d"
            ' for the short date.
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "NextMiles"
            .HeaderText = "Next Miles"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Last Odometer
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "LastOdometer"
            .TextBox.Enabled = False
            .HeaderText = "Last Odometer"
            .ReadOnly = True
            .Width = 100
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Next Hours
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "NextHours"
            .HeaderText = "Next Hours"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Last Hour Meter
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "LastHourMeter"
            .HeaderText = "Last Hour Meter"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Next Date
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = "d"
            .Alignment = HorizontalAlignment.Left
            .FormatInfo = Nothing
            .MappingName = "NextDate"
            .HeaderText = "Next Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Next Gallons
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "NextGallons"
            .HeaderText = "Next Gallons"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Last Fuel Meter
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "LastFuelMeter"
            .HeaderText = "Last Fuel Meter"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 100
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Next Other
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "NextOther"
            .HeaderText = "Next Other Meter"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Last Other
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = "n0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "LastOther"
            .HeaderText = "Last Other Meter"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Frequency
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Frequency"
            .HeaderText = "Frequency"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)


        'TypeSchedule
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TypeSchedule"
            .HeaderText = "Type Schedule"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        'Service Level
        tbTemp = New DataGridTextBoxColumn
        With tbTemp
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ServiceLevel"
            .HeaderText = "Service Level"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With

        tsTemp.GridColumnStyles.Add(tbTemp)

        ' The table style only takes effect when the grid's bound table has the same name, DuePMs.
        tsTemp.MappingName = constTableName
        dg.TableStyles.Add(tsTemp)

    End Sub
    ''' <summary>
    ''' Walks the due list in its UnitCode order and inserts a header each time UnitID differs from
    ''' the previous row, starting from 0. AddPMForUnit then re-reads the unit instead of using the
    ''' later rows of dtMaster, so those rows are only skipped here. Example: rows for units 7, 7, 9
    ''' give two headers, one for 7 and one for 9.
    ''' </summary>
    Public Sub CreateAllROs()
        Dim blnDuePM As Boolean = True
        Dim intHeaderID As Integer = 0
        Dim intLastUnit As Integer = 0
        Dim intScheduledUnit As Integer = 0
        Dim objReturn As Object
        Dim drCurrent As DataRow
        Dim parHtemp As SqlParameterCollection
        Dim parDtemp As SqlParameterCollection


        'set the transaction object for the sql commands
        cmdH.Transaction = Transaction
        cmdD.Transaction = Transaction
        clsUpdatePM.Transaction = Transaction
        cmdAllSelect.Transaction = Transaction

        For Each drCurrent In dtMaster.Rows
            If intLastUnit <> CInt(drCurrent.Item("UnitID")) Then
                intLastUnit = CInt(drCurrent.Item("UnitID"))

                'not the same so create new ro for this unit
                parHtemp = cmdH.Parameters
                With parHtemp
                    .Item("@SystemID").Value = SystemID
                    .Item("@DateScheduled").Value = Today
                    .Item("@EstimatedCompletion").Value = Today
                    .Item("@UnitID").Value = intLastUnit
                    .Item("@Status").Value = "OPEN"
                    .Item("@Reason").Value = constReasonCode
                    .Item("@Requestor").Value = constRequestorCode
                    ' Department, location, employee, tax and meter readings come from the first
                    ' due row of the unit; CInt and CDbl throw if any of them is NULL.
                    .Item("@DepartmentID").Value = CInt(drCurrent.Item("DepartmentID"))
                    .Item("@LocationID").Value = CInt(drCurrent.Item("LocationID"))
                    .Item("@EmployeeID").Value = CInt(drCurrent.Item("EmployeeID"))
                    .Item("@TaxID").Value = CInt(drCurrent.Item("TaxID"))
                    .Item("@HourMeter").Value = CDbl(drCurrent.Item("LastHourMeter"))
                    .Item("@Odometer").Value = CDbl(drCurrent.Item("LastOdometer"))
                    .Item("@OtherMeter").Value = CDbl(drCurrent.Item("LastOtherMeter"))
                End With


                ' The insert ends with Select @@Identity, so ExecuteScalar returns the new header
                ' ID. A non-numeric result leaves the ID at 0, and the details are then inserted
                ' with 0.
                objReturn = cmdH.ExecuteScalar()
                If IsNumeric(objReturn) Then
                    intHeaderID = CInt(objReturn)
                Else
                    intHeaderID = 0
                End If

                AddPMForUnit(intLastUnit, intHeaderID)

            End If

        Next

    End Sub
    ''' <summary>
    ''' Performs the same header insert as CreateAllROs, but only for the unit of the row currently
    ''' selected in the binding manager. AddPMForUnit then adds every due schedule of that unit, not
    ''' just the selected one. Nothing happens when the list is empty.
    ''' </summary>
    Public Sub CreateROforSelectedUnit()
        Dim blnDuePM As Boolean = True
        Dim intHeaderID As Integer = 0
        Dim intLastUnit As Integer = 0
        Dim intScheduledUnit As Integer = 0
        Dim objReturn As Object
        Dim drCurrent As DataRow
        Dim parHtemp As SqlParameterCollection
        Dim parDtemp As SqlParameterCollection


        'set the transaction object for the sql commands
        cmdH.Transaction = Transaction
        cmdD.Transaction = Transaction
        clsUpdatePM.Transaction = Transaction
        cmdAllSelect.Transaction = Transaction

        If dtMaster.Rows.Count > 0 Then
            ' GetRow follows the binding position, so the selected grid row decides the unit.
            drCurrent = GetRow()
            intLastUnit = CInt(drCurrent.Item("UnitID"))
        Else
            Exit Sub
        End If
        'create new ro for this unit
        parHtemp = cmdH.Parameters
        With parHtemp
            .Item("@SystemID").Value = SystemID
            .Item("@DateScheduled").Value = Today
            .Item("@EstimatedCompletion").Value = Today
            .Item("@UnitID").Value = intLastUnit
            .Item("@Status").Value = "OPEN"
            .Item("@Reason").Value = constReasonCode
            .Item("@Requestor").Value = constRequestorCode
            .Item("@DepartmentID").Value = CInt(drCurrent.Item("DepartmentID"))
            .Item("@LocationID").Value = CInt(drCurrent.Item("LocationID"))
            .Item("@EmployeeID").Value = CInt(drCurrent.Item("EmployeeID"))
            .Item("@TaxID").Value = CInt(drCurrent.Item("TaxID"))
            .Item("@HourMeter").Value = CDbl(drCurrent.Item("LastHourMeter"))
            .Item("@Odometer").Value = CDbl(drCurrent.Item("LastOdometer"))
            .Item("@OtherMeter").Value = CDbl(drCurrent.Item("LastOtherMeter"))
        End With


        objReturn = cmdH.ExecuteScalar()
        If IsNumeric(objReturn) Then
            intHeaderID = CInt(objReturn)
        Else
            intHeaderID = 0
        End If

        blnDuePM = False
        AddPMForUnit(intLastUnit, intHeaderID)


    End Sub
    ''' <summary>
    ''' Returns True when at least one detail row was inserted. Rows come from dtAll in ServiceLevel
    ''' order, and strlevelDone holds the level of the last schedule added. A schedule not due by
    ''' any meter is therefore still added when its level is above that one. Example: a level 2
    ''' schedule due by miles sets strlevelDone; a later level 4 schedule not due by meters gives 2
    ''' &gt; 0 and 2 &lt; 4, so it is added too.
    ''' </summary>
    Public Function AddPMForUnit(ByVal intUnit As Integer, ByVal intHeaderID As Integer) As Boolean
        Dim blnReturn As Boolean
        Dim dtLast As Date

        Dim strlevelDone As String = Space(0)
        Dim drCurrent As DataRow
        Dim parDtemp As SqlParameterCollection
        Dim cmdU As clsUpdatePMSchedule
        'the purpose of this function is to create new unit/repair details
        '   for the unit passed.  The return value is used to determine
        '   if a purchase order should be  prepared

        'set variables
        blnReturn = False
        dtLast = CDate(Nothing)
        Dim blnDuePM As Boolean = False

        'select records
        cmdAllSelect.Parameters("@UnitID").Value = intUnit

        ' Clear keeps the columns from the first fill, so later fills for other units only replace
        ' the rows.
        dtAll.Clear()
        daAll.Fill(dtAll)
        For Each drCurrent In dtAll.Rows
            blnDuePM = False
            ' A missing LastDate is treated as 1 January 1980, so a day-based schedule with no
            ' history counts as due. Example: ServiceDays 90 gives 31 March 1980, which is before
            ' today plus the buffer.
            If IsDBNull(drCurrent.Item("LastDate")) Then
                dtLast = CDate("01/01/1980")
            Else
                dtLast = CDate(drCurrent.Item("LastDate"))
            End If
            'can't use a select case because have to use complex in elements

            If CInt(drCurrent.Item("ServiceMiles")) > 0 And _
              CInt(drCurrent.Item("ServiceMiles")) + CInt(drCurrent.Item("LastMiles")) < CInt(drCurrent.Item("LastOdometer")) + intBufferMiles Then

                blnDuePM = True

            ElseIf CInt(drCurrent.Item("ServiceHours")) > 0 And _
             CInt(drCurrent.Item("ServiceHours")) + CInt(drCurrent.Item("LastHours")) < CInt(drCurrent.Item("LastHourMeter")) + intBufferHours Then

                blnDuePM = True

            ElseIf CInt(drCurrent.Item("ServiceDays")) > 0 And _
                DateAdd(DateInterval.Day, CDbl(drCurrent.Item("ServiceDays")), dtLast) <= _
                DateAdd(DateInterval.Day, intBufferDays, Today) Then

                blnDuePM = True

            ElseIf CInt(drCurrent.Item("ServiceGallons")) > 0 And _
    CInt(drCurrent.Item("ServiceGallons")) + CInt(drCurrent.Item("LastGallons")) < CInt(drCurrent.Item("LastFuelMeter")) + intBufferGallons Then

                blnDuePM = True

            ElseIf CInt(drCurrent.Item("ServiceOther")) > 0 And _
     CInt(drCurrent.Item("ServiceOther")) + CInt(drCurrent.Item("LastOther")) < CInt(drCurrent.Item("LastOtherMeter")) + intBufferOther Then

                blnDuePM = True
            ElseIf CStr(drCurrent.Item("ServiceLevel")) = "0 - NO OTHER LEVELS INCLUDED" Then
                blnDuePM = False
            ElseIf GetServiceLevel(strlevelDone) > 0 AndAlso GetServiceLevel(strlevelDone) < GetServiceLevel(CStr(drCurrent.Item("ServiceLevel"))) Then
                blnDuePM = True
            End If

            If Not blnDuePM Then
                'do nothing
            Else

                blnReturn = True
                'get current service level 
                strlevelDone = CStr(drCurrent.Item("ServiceLevel"))

                'not the same so create new ro
                parDtemp = cmdD.Parameters
                With parDtemp
                    .Item("@ROHeaderID").Value = intHeaderID
                    .Item("@InsideRepair").Value = True
                    .Item("@LocationID").Value = CInt(drCurrent.Item("LocationID"))
                    .Item("@RepairID").Value = CInt(drCurrent.Item("RepairID"))
                    .Item("@AssemblyID").Value = CInt(drCurrent.Item("AssemblyID"))
                    .Item("@CostID").Value = CInt(drCurrent.Item("CostID"))
                    .Item("@DetailMemo").Value = drCurrent.Item("Notes").ToString
                End With

                ' One detail row per added schedule, each pointing at intHeaderID.
                cmdD.ExecuteNonQuery()

                'update pm
                cmdU = clsUpdatePM
                cmdU.SystemID = Me.SystemID
                'now update with the latest meter values

                cmdU.fldD_LastHours = CInt(drCurrent.Item("LastHourMeter"))
                cmdU.fldD_LastMiles = CInt(drCurrent.Item("LastOdometer"))
                cmdU.fldD_LastOther = CInt(drCurrent.Item("LastOtherMeter"))
                cmdU.fldD_LastDate = Today
                cmdU.fldD_LastGallons = CInt(drCurrent.Item("LastFuelMeter"))
                cmdU.UpdatePMSchedule(CInt(drCurrent.Item("ScheduleID")))

                ' Only clears the local reference; clsUpdatePM itself stays and is reused for the
                ' next schedule.
                cmdU = Nothing

            End If

        Next
        Return blnReturn


    End Function
    ''' <summary>
    ''' Adds the unit's due schedules to an existing header, so no header is inserted here.
    ''' AddPMForUnit runs once for intUnitID when dtMaster has rows.
    ''' </summary>
    Public Sub AddAllPMsToCurrentRO(ByVal intUnitID As Integer, ByVal intROHeaderID As Integer)

        cmdD.Transaction = Me.Transaction
        clsUpdatePM.Transaction = Me.Transaction
        cmdAllSelect.Transaction = Me.Transaction

        If dtMaster.Rows.Count > 0 Then AddPMForUnit(intUnitID, intROHeaderID)

    End Sub
    ''' <summary>
    ''' Adds only the schedule of the currently selected row to the given header, with no due test
    ''' and no level rules, then passes that schedule to clsUpdatePM as AddPMForUnit does. GetRow
    ''' returns Nothing on an empty list, so a row must be selected.
    ''' </summary>
    Public Sub AddSelectedPMToCurrentRO(ByVal intUnitID As Integer, ByVal intROHeaderID As Integer)
        Dim drCurrent As DataRow
        Dim parDtemp As SqlParameterCollection
        Dim cmdU As clsUpdatePMSchedule

        cmdD.Transaction = Me.Transaction
        clsUpdatePM.Transaction = Me.Transaction
        cmdAllSelect.Transaction = Me.Transaction
        drCurrent = GetRow()
        parDtemp = cmdD.Parameters
        With parDtemp
            .Item("@ROHeaderID").Value = intROHeaderID
            .Item("@InsideRepair").Value = True
            .Item("@LocationID").Value = CInt(drCurrent.Item("LocationID"))
            .Item("@RepairID").Value = CInt(drCurrent.Item("RepairID"))
            .Item("@AssemblyID").Value = CInt(drCurrent.Item("AssemblyID"))
            .Item("@CostID").Value = CInt(drCurrent.Item("CostID"))
            .Item("@DetailMemo").Value = drCurrent.Item("Notes").ToString
        End With

        cmdD.ExecuteNonQuery()

        'update pm
        cmdU = clsUpdatePM
        cmdU.SystemID = Me.SystemID
        'now update with the latest meter values

        cmdU.fldD_LastHours = CInt(drCurrent.Item("LastHourMeter"))
        cmdU.fldD_LastMiles = CInt(drCurrent.Item("LastOdometer"))
        cmdU.fldD_LastOther = CInt(drCurrent.Item("LastOtherMeter"))
        cmdU.fldD_LastDate = Today
        cmdU.fldD_LastGallons = CInt(drCurrent.Item("LastFuelMeter"))
        cmdU.UpdatePMSchedule(CInt(drCurrent.Item("ScheduleID")))

        cmdU = Nothing

    End Sub
#End Region

#Region "  Private Methods  "
    ''' <summary>
    ''' The parameters carry source column names, but the command is executed directly, with values
    ''' set by name before each call.
    ''' </summary>
    Private Sub CreateDetailCommand()

        With cmdD.Parameters
            .Add(New SqlParameter("@ROHeaderID", SqlDbType.Int, 4, "ROHeaderID"))
            .Add(New SqlParameter("@InsideRepair", SqlDbType.Bit, 1, "InsideRepair"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlParameter("@RepairID", SqlDbType.Int, 4, "RepairID"))
            .Add(New SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
            .Add(New SqlParameter("@CostID", SqlDbType.Int, 4, "CostID"))
            ' A size of Integer.MaxValue maps the memo to varchar(max), so the full Notes text is
            ' sent.
            .Add(New SqlParameter("@DetailMemo", SqlDbType.VarChar, Integer.MaxValue, "DetailMemo"))
        End With

        'ithe sql
        cmdD.CommandText = "INSERT INTO RODetailTable(ROHeaderID, InsideRepair, LocationID, RepairID, AssemblyID, CostID, DetailMemo) " & _
                         "VALUES (@ROHeaderID, @InsideRepair, @LocationID, @RepairID, @AssemblyID, @CostID, @DetailMemo); "

        'set the other sql properties
        cmdD.Connection = cnLocal
        cmdD.CommandTimeout = constIntTimeOut

    End Sub

    ''' <summary>
    ''' The parameter order here differs from the column order in the SQL text; SqlClient binds
    ''' parameters by name, so only the names must match.
    ''' </summary>
    Private Sub CreateHeaderCommand()


        With cmdH.Parameters
            .Add(New SqlParameter("@DateScheduled", SqlDbType.DateTime, 8, "DateScheduled"))
            .Add(New SqlParameter("@EstimatedCompletion", SqlDbType.DateTime, 8, "EstimatedCompletion"))
            .Add(New SqlParameter("@Status", SqlDbType.NVarChar, 15, "Status"))
            .Add(New SqlParameter("@Reason", SqlDbType.NVarChar, 40, "Reason"))
            .Add(New SqlParameter("@Requestor", SqlDbType.NVarChar, 40, "Requestor"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@DepartmentID", SqlDbType.Int, 4, "DepartmentID"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            ' Meter readings are sent as Money, so the fractional part of the CDbl values set by
            ' the callers is kept.
            .Add(New SqlParameter("@HourMeter", SqlDbType.Money, 8, "HourMeter"))
            .Add(New SqlParameter("@Odometer", SqlDbType.Money, 8, "Odometer"))
            .Add(New SqlParameter("@OtherMeter", SqlDbType.Money, 8, "OtherMeter"))
        End With


        'ithe sql
        cmdH.CommandText = "INSERT INTO ROHeaderTable(SystemID, DateScheduled, EstimatedCompletion, Status, Reason, Requestor, " & _
                            "UnitID, DepartmentID, LocationID, EmployeeID, TaxID, HourMeter, Odometer, OtherMeter " & _
                            ") VALUES (@SystemID, @DateScheduled, @EstimatedCompletion, @Status, @Reason, @Requestor, @UnitID, " & _
                            "@DepartmentID, @LocationID, @EmployeeID, @TaxID, @HourMeter, @Odometer, @OtherMeter); Select @@Identity"

        'set the other sql properties
        cmdH.Connection = cnLocal
        cmdH.CommandTimeout = constIntTimeOut

    End Sub

    ''' <summary>
    ''' Turns a ServiceLevel text into its number by exact match. Any other text gives 0, which the
    ''' level rule in AddPMForUnit treats as no level.
    ''' </summary>
    Private Function GetServiceLevel(ByVal strServiceLevel As String) As Int16
        Select Case strServiceLevel
            Case "0 - NO OTHER LEVELS INCLUDED"
                Return 0
            Case "1 - INCLUDES ALL 2 - 5 PM'S"
                Return 1
            Case "2 - INCLUDES ALL 3 - 5 PM'S"
                Return 2
            Case "3 - INCLUDES ALL 4 & 5 PM'S"
                Return 3
            Case "4 - INCLUDES ALL 5 PM'S"
                Return 4
            Case "5 - INCLUDED IN LEVEL 1-5 PM'S"
                Return 5
            Case Else
                Return 0
        End Select
    End Function
#End Region


End Class
