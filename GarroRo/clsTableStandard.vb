Option Strict On
Option Explicit On

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data
Imports System.Windows.Forms
Imports GarroRo.clsUtilities
Imports FWShared.SharedMessage

''' <summary>
''' Base class for a screen that works with one table. Subclasses supply the SQL commands and move
''' values between the current DataRow and their own buffers.
''' </summary>
Public MustInherit Class clsTableStandard
    Public MustOverride ReadOnly Property FieldName() As String

    Public MustOverride ReadOnly Property TypeCriteria() As Integer


    'Declare variables for the class
    Protected drCurrentRow As DataRow
    Protected strCriteria As String = Space(0)
    Protected intTypeCriteria As Integer = 0
    Protected strFilter As String = "NO FILTER"
    Protected colFilters As New ArrayList
    Protected intMaxRecords As Integer = 100
    Protected intRecordCount As Integer = 0
    Protected intPosition As Integer = 0
    Protected strSortOrder As String = Space(0)
    Protected colSortOrders As New ArrayList
    Protected strTypeSearch As String = "FIND FIRST"
    Protected colSearches As New ArrayList
    Protected bAddMode As Boolean = True
    Protected SQLTran As SqlTransaction
    Protected strTableName As String = Space(0)
    Private bPerformingLookup As Boolean = False
    Private bPosted As Boolean = True
    Private sngSQLTime As Single = 0
    Private intSystemID As Integer = 0
    Private intRelatedID As Integer = 0
    Private bLoadingRecordset As Boolean = False
    Private ReadOnly colGrids As New List(Of DataGrid)

    'Is this a basic system, default is 0, full system, all other systems are Basic.
    Private bBasicSystem As Boolean = False

    'Dataset, datatable, and sqldataadapter
    Protected WithEvents dsMaster1 As DataSet
    Protected WithEvents dtMaster As DataTable	'master datatable for primary table selected
    Protected WithEvents daMaster As SqlDataAdapter	'sqldataadapter that interfaces between datatable and database

    'Connection to server database
    Protected WithEvents cnLocal As SqlConnection

    'Declare commands to add\update\delete\select from Server
    Protected WithEvents cmdSQLDelete As SqlClient.SqlCommand
    Protected WithEvents cmdSQLInsert As SqlClient.SqlCommand
    Protected WithEvents cmdSQLSelect As SqlClient.SqlCommand
    Protected WithEvents cmdSQLUpdate As SqlClient.SqlCommand

    'define an event to alert the form that the buffers should rebind to the database
    Public Event MovedRecords()
    Public Event BindRow()
    Public Event RecordCountChanged(ByVal value As Integer)
    Public Event TypeCriteriaChanged(ByVal Value As Integer)

    'create a binding that forms should use instead of created their own...
    Protected WithEvents dataBM As BindingManagerBase
    Public Property BindMgr() As BindingManagerBase
        Get
            'Purpose: Delivers the collection that will be binded to the data on form.
            'Accepts: nothing.
            'Returns: current data collection.
            If IsNothing(dataBM) Then CreateBinding()
            Return dataBM
        End Get
        Set(ByVal Value As BindingManagerBase)
            'Purpose: Property mutator that assignes the binding collection from parameter p_BindMgr.
            'Accepts: new binding.
            'Returns: nothing.
            dataBM = Value
        End Set
    End Property

    Private Sub CreateBinding()
        'Purpose: Creates a new binding to the datatable without using a dataset.
        'Accepts: nothing.
        'Returns: nothing.
        Dim objBM As New BindingContext
        BindMgr = objBM.Item(DataTable) 'set the binding to the datatable
    End Sub

    ''' <summary>
    ''' GetRow runs first so the subclass buffers already hold the new row when BindRow handlers
    ''' read them.
    ''' </summary>
    Private Sub dataBM_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataBM.PositionChanged
        'Run GetRow since the row in the buffer has changed.
        GetRow()

        'Purpose: Rebinds the buffer variables to the database variables when the record is moved.
        'Raise an event to indicate a new row is being bound
        If Not bLoadingRecordset Then
            RaiseEvent BindRow()
        End If
    End Sub

    Public Property Criteria() As String
        'Purpose: Returns the current criteria being used by the search routines.
        'Accepts: New criteria value.
        'Returns: Current criteria value.
        'checks the value of the criteria property based on the field and type of
        'fiedl being searched on.  Numeric and date based fields are validated.
        Get
            ' The getter writes the fallback back into strCriteria. After reading, a bad date
            ' becomes today's date and a bad number becomes "0".
            Select Case TypeCriteria
                Case eTypeCriteria.DateCriteria
                    'Purpose: Returns the current criteria being used by the search routines.
                    'If the date was entered in improper format set the criteria to todays date
                    'then return the property.
                    If Not IsDate(strCriteria) Then
                        strCriteria = Today.ToShortDateString
                    End If
                Case eTypeCriteria.NumericCriteria
                    'Ensure the value return is a numeric value.
                    If Not IsNumeric(strCriteria) Then
                        strCriteria = "0"
                    End If
                Case Else
            End Select
            'Return the criteria.
            Return strCriteria
        End Get
        Set(ByVal Value As String)
            'Validate the incoming criteria data and then update the internal variable.
            Dim strAdjCriteria As String = Value.Trim
            Select Case TypeCriteria
                Case eTypeCriteria.DateCriteria  'Date Validation
                    'set local date to null to prevent issues
                    Dim cvtDate As Date = CType(Nothing, Date)
                    If Not IsDate(strAdjCriteria) Then
                        strAdjCriteria = Today.ToShortDateString
                    Else
                        'convert criteria back to date value
                        cvtDate = CType(strAdjCriteria, Date)

                        'check date to see if it meets the sql date limits
                        If cvtDate < CType("01/01/1900", Date) Then
                            strAdjCriteria = "01/01/1900"
                        ElseIf cvtDate > CType("06/01/2079", Date) Then
                            strAdjCriteria = "06/01/2079"
                        End If
                    End If
                Case eTypeCriteria.NumericCriteria  'Numeric Validation
                    'ensure the data is numeric.
                    If Not IsNumeric(strAdjCriteria) Then
                        strAdjCriteria = "0"
                    End If
                Case Else   'String Validation
                    'Restricts certain criteria values.
                    If strAdjCriteria <> Space(0) Then
                        ' Single quotes become spaces and the text is upper-cased, so "o'brien" is
                        ' stored as "O BRIEN".
                        strAdjCriteria = Replace(strAdjCriteria, "'", " ")
                    End If
                    strAdjCriteria = strAdjCriteria.ToUpper
            End Select

            strCriteria = strAdjCriteria
        End Set
    End Property

    ''' <summary>
    ''' Sets a common look for a grid and makes it read-only, with sorting on and navigation off.
    ''' </summary>
    Public Sub DataGridBasics(ByVal dg As DataGrid, Optional ByVal strTableName As String = "NONE")
        'Purpose: Standard setup for each grid to create automatically without having to do it in each form.
        'Accepts: Name of the grid instance to set the properties for the form.
        'Returns: None.

        dg.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(190, Byte), CType(205, Byte), CType(255, Byte))
        dg.BackColor = System.Drawing.Color.WhiteSmoke
        dg.BackgroundColor = System.Drawing.Color.LightGray
        dg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        dg.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        dg.CaptionForeColor = System.Drawing.Color.MidnightBlue
        dg.CaptionVisible = False
        dg.FlatMode = True
        dg.Font = New System.Drawing.Font("Tahoma", 8.0!)
        dg.ForeColor = System.Drawing.Color.MidnightBlue
        dg.DataMember = ""
        dg.GridLineColor = System.Drawing.Color.Gray
        dg.GridLineStyle = System.Windows.Forms.DataGridLineStyle.Solid
        dg.HeaderBackColor = System.Drawing.Color.MidnightBlue
        dg.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        dg.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        dg.LinkColor = System.Drawing.Color.Teal
        dg.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        dg.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        dg.SelectionBackColor = System.Drawing.Color.CadetBlue
        dg.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        dg.ReadOnly = True

        ' Each call adds another table style to the grid.
        Dim objDGS As New DataGridTableStyle()
        dg.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {objDGS})
        dg.AllowSorting = True
        dg.AllowNavigation = False

        With objDGS
            .AlternatingBackColor = System.Drawing.Color.FromArgb(CType(190, Byte), CType(205, Byte), CType(255, Byte))
            .BackColor = System.Drawing.Color.WhiteSmoke
            .ForeColor = System.Drawing.Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = System.Drawing.Color.Gray
            .GridLineStyle = System.Windows.Forms.DataGridLineStyle.Solid
            .HeaderBackColor = System.Drawing.Color.MidnightBlue
            .HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            .HeaderForeColor = System.Drawing.Color.WhiteSmoke
            .LinkColor = System.Drawing.Color.Teal
            .SelectionBackColor = System.Drawing.Color.CadetBlue
            .SelectionForeColor = System.Drawing.Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = True

            .GridColumnStyles.Clear()
            ' Here strTableName is the parameter, not the class field. A table style applies only
            ' when its MappingName matches the bound table's name.
            If strTableName <> "NONE" Then .MappingName = strTableName
        End With
        ' SetDataGrid fills this style with its columns and adds it to the grid again. Mono's grid
        ' refuses a style whose mapping name it holds, even that same style (the .NET grid takes it),
        ' so the style leaves the grid with its first column, and that add puts it back.
        Dim hFirstColumn As System.ComponentModel.CollectionChangeEventHandler = Nothing
        hFirstColumn = Sub()
                           RemoveHandler objDGS.GridColumnStyles.CollectionChanged, hFirstColumn
                           dg.TableStyles.Remove(objDGS)
                       End Sub
        AddHandler objDGS.GridColumnStyles.CollectionChanged, hFirstColumn
        ' Mono's DataGrid fails where .NET's does not: a row added under it leaves it unable to move
        ' its current row (NewRecord adds the row with the grid unbound, and off the focus;
        ' LoadRecordSet reads the rows with it unbound), and it fails to give up the focus once
        ' unbound, so it gives it up when it is hidden or disabled, as .NET's does at once.
        colGrids.Add(dg)
        AddHandler dg.VisibleChanged, Sub() If Not dg.Visible Then LeaveGrid(dg)
        AddHandler dg.EnabledChanged, Sub() If Not dg.Enabled Then LeaveGrid(dg)
    End Sub

    ''' <summary>Moves the focus on from a grid that has it (see DataGridBasics) to the next control
    ''' that is no grid (an empty one fails to take it) and not part of one.</summary>
    Private Sub LeaveGrid(ByVal dg As DataGrid)
        Dim ctlContainer As ContainerControl = TryCast(dg.GetContainerControl(), ContainerControl)
        If ctlContainer Is Nothing OrElse Not (ctlContainer.ActiveControl Is dg OrElse dg.Contains(ctlContainer.ActiveControl)) Then Return
        Dim ctlNext As Control = ctlContainer.GetNextControl(dg, True)
        Dim bWrapped As Boolean = False
        Do Until ctlNext Is dg
            If ctlNext Is Nothing Then
                If bWrapped Then Return
                bWrapped = True
                ctlNext = ctlContainer.GetNextControl(Nothing, True)
            ElseIf ctlNext.CanSelect AndAlso Not TypeOf ctlNext Is DataGrid AndAlso Not TypeOf ctlNext.Parent Is DataGrid Then
                ctlNext.Select()
                Return
            Else
                ctlNext = ctlContainer.GetNextControl(ctlNext, True)
            End If
        Loop
    End Sub


    Public ReadOnly Property DataSet() As DataSet
        'Purpose: Returns the DataSet object from within the class to forms
        'that need to access it.
        'Accepts: Nothing.
        'Returns: DataSet variable.
        Get
            Return dsMaster1
        End Get
    End Property

    Public ReadOnly Property DataTable() As DataTable
        'Purpose: Returns the datatable object from within the class to forms
        'that need to access it.
        'Accepts: Nothing.
        'Returns: DataTable variable.
        Get
            ' When no table exists, a new one is created and returned.
            If Not IsNothing(dtMaster) Then
                Return dtMaster
            Else
                dtMaster = New DataTable
                Return dtMaster
            End If
        End Get
    End Property

    'MUST DEFINE THE FAMILIAR GETCURRENTROW AND SAVECURRENTROW FUNCTIONS IN ALL CLASSES USING THIS OBJECT.
    'THEY MOVE RESPECTIVELY FROM THE SQL COMMAND TO VARIABLES AND FROM VARIABLES TO THE SQL COMMAND FOR UPDATING
    Protected Function GetRow() As DataRow
        'Purpose: Moves records from the Sql server into the datarow variable.
        'Accepts: Nothing.
        'Returns: DataRow object with columns/values for the currently bound row.
        If IsNothing(dataBM) Then CreateBinding()
        ' Current cannot be read when the list is empty, so an empty set leaves drCurrentRow as
        ' Nothing, and GetCurrentRow must accept that.
        If dataBM.Count > 0 Then
            ' The binding is made on a DataTable, whose items are DataRowViews, so this cast holds
            ' for any row.
            Dim obj As DataRowView = CType(dataBM.Current, DataRowView)
            drCurrentRow = obj.Row
        Else
            drCurrentRow = Nothing
        End If
        'must execute a GetCurrentRow function to complete this process, will do self in each class.
        GetCurrentRow()
        Return drCurrentRow
    End Function

    'MUST DEFINE ALL THE FOLLOWING FUNCTIONS IN ALL CLASSES USING THIS OBJECT
    Protected MustOverride Sub GetCurrentRow()

    Protected MustOverride Sub SaveCurrentRow()

    Public MustOverride Sub AddCodeFromLookup(ByVal Value As String)

    Public MustOverride Sub InitializeClass()

    Public MustOverride Sub SetDataGrid(ByVal dg As DataGrid)

    'MUST DEFINE THE FOLLOWING METHODS IN ALL CLASSES USING THIS TOOL
    Protected MustOverride Sub CreateTable()

    Protected MustOverride Function GetBasicSelectCommand() As String

    Protected Sub InitializeDataTable()
        'Create the table and set up the commands used by the data adapter.
        CreateTable()
        CreateDeleteCommand()
        CreateInsertCommand()
        CreateUpdateCommand()

        With cmdSQLDelete
            .CommandType = CommandType.Text
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        With cmdSQLInsert
            .CommandType = CommandType.Text
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        ' The select command text is not built here. LoadRecordSet builds it on every load through
        ' the lookup or select creators.
        With cmdSQLSelect
            .CommandType = CommandType.Text
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        With cmdSQLUpdate
            .CommandType = CommandType.Text
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        With daMaster
            .DeleteCommand = cmdSQLDelete
            .InsertCommand = cmdSQLInsert
            .SelectCommand = cmdSQLSelect
            .UpdateCommand = cmdSQLUpdate
        End With
    End Sub

    Public Sub LoadRecordSet(ByVal intTypeRecordSet As Integer)
        'Purpose:  This function actually sends the instructions through SQL to the server
        'database.  The instructions vary based on the table information contained in the 
        'subclasses created to handle each table.

        'Criteria:  None
        'Parameters:  None

        'Returns:  Nothing (All changes are made to variables created in the main sub class
        'and to the SQL server database.

        Dim dtmStart As DateTime = Date.Now

        ' While this flag is set, PositionChanged does not raise BindRow, so each load raises
        ' BindRow only once, below, after the count and position are final.
        bLoadingRecordset = True
        Try
        sngSQLTime = 0
        ' Type 1 looks forward, 0 looks backward, 2 looks by code and 4 by ID. Any other value,
        ' including 3, runs the full select and clears PerformingLookup.
        Select Case intTypeRecordSet
            Case eLookType.eForward
                PerformingLookup = True
                CreateLookForward()
            Case eLookType.eBackWard
                PerformingLookup = True
                CreateLookBackward()
            Case eLookType.eCode
                PerformingLookup = True
                CreateLookCode()
            Case eLookType.eValidID
                PerformingLookup = True
                CreateLookID()
            Case Else
                PerformingLookup = False
                CreateSelectCommand()
        End Select
        ' The grids that show the table are unbound while it is read again (see DataGridBasics).
        Dim colBound As List(Of DataGrid) = colGrids.FindAll(Function(dg) dg.DataSource Is dtMaster)
        colBound.ForEach(Sub(dg) dg.DataSource = Nothing)
        ' After the first load dtMaster is the dataset's own table, so clearing it here keeps
        ' repeated loads from adding rows on top of the previous set.
        dtMaster.Clear()
        ' Fill with start 0 reads at most MaxRecords rows, and a MaxRecords of 0 reads every row.
        ' The rows go into the dataset table named TableName, which is then reread into dtMaster
        ' on the next line.
        daMaster.Fill(dsMaster1, 0, MaxRecords, TableName)
        dtMaster = dsMaster1.Tables(strTableName)
        colBound.ForEach(Sub(dg) dg.DataSource = dtMaster)

        ' A new BindingContext is created on every load, so the binding manager is replaced. Forms
        ' must read BindMgr again after a load rather than keep the old one.
        CreateBinding() 'bind the datatable variable

        If IsNothing(dataBM) = False Then
            intRecordCount = dtMaster.Rows.Count
            dataBM.Position = 0
            GetRow()

            'Once the first record is populated make a call to any BindRow eventhandlers.
            RaiseEvent BindRow()

            'Once the records are loaded, reset the record count in the forms frmBaseDataEntry usercontrol.
            RaiseEvent RecordCountChanged(intRecordCount)

            'Reset the position indicator in frmBaseDataEntry every time the record set is loaded.
            RaiseEvent MovedRecords()
        End If

        ' The load time is kept in whole seconds, so a load shorter than a second is reported as
        ' 0.
        sngSQLTime = DateDiff(DateInterval.Second, dtmStart, System.DateTime.Now)
        Finally
            bLoadingRecordset = False
        End Try
    End Sub

    Public Property SQLConnection() As SqlConnection
        'Purpose: When requested, check the connectionString property to see if it has been
        'set and open the connection if needed, then return the connection.
        'Accepts: SqlConnection object.
        'Returns: The current SqlConnection object.
        Get
            ' An empty connection string returns the connection unopened. Otherwise a closed or
            ' broken connection is opened on every read, so InitializeDataTable opens it when it
            ' assigns the commands.
            If cnLocal.ConnectionString <> Space(0) Then
                'make sure the connection is open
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

    Public Property Transaction() As SqlTransaction
        'PURPOSE: To set the current transaction on all Sql commands
        'ACCEPTS: SqlTransaction object
        'RETURNS: The current SqlTransaction object

        Get
            Return SQLTran
        End Get
        Set(ByVal Value As SqlTransaction)
            ' While a local transaction is pending on the connection, ADO.NET requires each
            ' command to carry it. Set this back to Nothing after a commit or rollback.
            SQLTran = Value
            cmdSQLDelete.Transaction = Value
            cmdSQLInsert.Transaction = Value
            cmdSQLSelect.Transaction = Value
            cmdSQLUpdate.Transaction = Value
        End Set
    End Property

    Public Property FilterList() As ArrayList
        Get
            'Purpose: Delivers the list of filters available to search the current data collection.
            'Accepts: nothing.
            'Returns: current filter collection.
            Return colFilters
        End Get
        Set(ByVal Value As ArrayList)
            'Purpose: Property mutator that assignes the filter collection.
            'Accepts: new filter collection.
            'Returns: nothing.
            colFilters = Value
        End Set
    End Property

    Public Property Filter() As String
        Get
            'Purpose: Delivers the name of the filter being used to search the current data collection.
            'Accepts: nothing.
            'Returns: current filter value.
            Return strFilter
        End Get
        Set(ByVal Value As String)
            'Purpose: Property mutator that assignes the current filter value.
            'Accepts: new filter value.
            'Returns: nothing.
            strFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty hook. Subclasses override it to remove child rows.
    ''' </summary>
    Public Overridable Sub DeleteRelatedRecords(ByVal intID As Integer)
    End Sub

    Public Sub New()
        dsMaster1 = New DataSet

        dtMaster = New DataTable	'master datatable for primary table selected
        daMaster = New SqlDataAdapter	'sqldataadapter that interfaces between datatable and database
        ' A new connection has an empty connection string, so SQLConnection does not open it until
        ' one is set.
        cnLocal = New SqlConnection

        cmdSQLDelete = New SqlCommand
        cmdSQLInsert = New SqlCommand
        cmdSQLSelect = New SqlCommand
        cmdSQLUpdate = New SqlCommand
    End Sub
    Protected MustOverride Sub CreateDeleteCommand()

    Protected MustOverride Sub CreateInsertCommand()

    Protected MustOverride Sub CreateSelectCommand()

    Protected MustOverride Sub CreateUpdateCommand()

    Protected MustOverride Sub CreateLookForward()

    Protected MustOverride Sub CreateLookBackward()

    Protected MustOverride Sub CreateLookCode()

    Protected MustOverride Sub CreateLookID()


    Public Property RelatedID() As Integer
        Get
            'Purpose: Delivers the current related ID value being used to limit recordsets to general tables.
            'Accepts: nothing.
            'Returns: current related ID value from p_ID.
            Return intRelatedID
        End Get
        Set(ByVal Value As Integer)
            'Purpose: Property mutator that assignes In the related ID value to create a working recordset limit.
            'Accepts: new related ID value From p_ID.
            'Returns: nothing.
            intRelatedID = Value
        End Set
    End Property

    ''' <summary>
    ''' This is set by LoadRecordSet: True for the lookup load types, False for the full select.
    ''' </summary>
    Protected Property PerformingLookup() As Boolean
        'Purpose: Delivers whether the current recordset is being loaded by a lookup.
        'Accepts: nothing.
        'Returns: True if a lookup is being performed.
        Get
            Return bPerformingLookup
        End Get
        Set(ByVal Value As Boolean)
            'Purpose: Property mutator that sets whether a lookup is being performed.
            'Accepts: new lookup flag.
            'Returns: nothing.
            bPerformingLookup = Value
        End Set
    End Property

    Public Overridable ReadOnly Property LookupID() As Integer
        Get
            ' By default column 0 is the ID, column 1 the code and column 2 the active flag, so
            ' subclass tables must keep that column order or override these properties.
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow(0)) Then
                    Return CType(drCurrentRow(0), Integer)
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    Public Overridable ReadOnly Property LookupCode() As String
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow(1)) Then
                    Return CType(drCurrentRow(1), String)
                Else
                    Return Space(0)
                End If
            Else
                Return Space(0)
            End If
        End Get
    End Property

    Public Overridable ReadOnly Property LookupActive() As Boolean
        Get
            Dim dblActive As Double = 0
            ' A missing row or a non-numeric or null flag counts as active. 0 is inactive, and any
            ' other number, such as 1 or -1, is active.
            If Not IsNothing(drCurrentRow) Then
                If IsNumeric(drCurrentRow(2)) Then
                    dblActive = CType(drCurrentRow(2), Double)
                    Select Case dblActive
                        Case 0
                            Return False
                        Case Else
                            Return True
                    End Select
                Else
                    Return True
                End If
            Else
                Return True
            End If
        End Get
    End Property

    Public Sub MoveFirstRec()
        'Purpose: To move the cursor to the first record in the recordset.
        'Accepts: Nothing.
        'Returns: Nothing.
        If IsNothing(dataBM) = False Then
            If dataBM.Count > 0 Then
                dataBM.Position = 0
            End If
            RaiseEvent MovedRecords()
        End If
    End Sub

    Public Sub MovePreviousRec()
        'Purpose: Moves the pointer to the previous record in the recordset.
        'Accepts: Nothing.
        'Returns: Nothing.
        If IsNothing(dataBM) = False Then
            ' MovedRecords is raised even when the position cannot change, for example MoveNext on
            ' the last row. A real move raises BindRow through PositionChanged.
            If dataBM.Position > 0 Then dataBM.Position -= 1
            RaiseEvent MovedRecords()
        End If
    End Sub

    Public Sub MoveNextRec()
        'Purpose: To move the cursor to the next record in the record set.
        'Accepts: Nothing.
        'Returns: Nothing.
        If IsNothing(dataBM) = False Then
            If dataBM.Position < dataBM.Count - 1 Then dataBM.Position += 1
            RaiseEvent MovedRecords()
        End If
    End Sub

    Public Sub MoveLastRec()
        'Purpose: To move the cursor to the last record of recordset.
        'Accepts: Nothing.
        'Returns: Nothing.
        If IsNothing(dataBM) = False Then
            If dataBM.Position < dataBM.Count - 1 Then
                dataBM.Position = dataBM.Count - 1
            End If
            RaiseEvent MovedRecords()
        End If
    End Sub

    ''' <summary>
    ''' Empty hook for subclasses.
    ''' </summary>
    Public Overridable Sub SetCommands()
        'Purpose: Set the command objects in the class for the sqlDataAdapter.
        'Accepts: Nothing.
        'Returns: Nothing.
        'THIS FUNCTION WILL BE DEFINED ON AN INDIVIDUAL CLASS LEVEL.
    End Sub

    ''' <summary>
    ''' Limits how many rows a load reads. 0 means all rows. Set it before LoadRecordSet, which
    ''' passes it to Fill.
    ''' </summary>
    Public Property MaxRecords() As Integer
        Get
            'Purpose: Returns the property value of the current Maxrecords settings that is limiting 
            'the recordset returned to the database.
            'Accepts: New MaxRecords value.
            'Returns: Current MaxRecords setting for the class.
            Return intMaxRecords
        End Get
        Set(ByVal Value As Integer)
            intMaxRecords = Value
        End Set
    End Property

    Public ReadOnly Property GetPosition() As String
        'Purpose: Returns current postition in the recordset based on the number of records pulled from SQL.  If
        'records is less than maxrecords, then recordcount is returned, otherwise, maxrecords is displayed with an
        'additional message indicating that there are additional records available.
        'Accepts: Nothing.
        'Returns: A formatted string with the position and possibly more information about the recordset.
        Get
            Dim intIndex, intCount, intMax As Integer
            intIndex = BindMgr.Position
            ' The count is taken from the table itself, not from RecordCount.
            intCount = dtMaster.Rows.Count
            intMax = intMaxRecords
            ' Position is zero-based, hence the +1. With MaxRecords 100 and 100 rows at position 4
            ' this gives "5 of 100 Max". With 37 rows it gives "5 of 37", and with MaxRecords 0 it
            ' adds "All".
            If intCount > 0 Then
                If intMax = 0 Then
                    'All Records
                    Return (intIndex + 1).ToString & " of " & intCount.ToString & " All"
                Else
                    If intCount < intMax Then
                        'Less than MAX records
                        Return (intIndex + 1).ToString & " of " & intCount.ToString
                    Else
                        'More than MAX records
                        Return (intIndex + 1).ToString & " of " & intCount.ToString & " Max"
                    End If
                End If
            Else
                Return "0 of 0"
            End If
        End Get
    End Property

    ''' <summary>
    ''' RecordCount is updated only by load, save, undo and delete, so it does not include a new row
    ''' that has not been saved.
    ''' </summary>
    Public ReadOnly Property RecordCount() As Integer
        'Purpose: Returns the record count for the current record set.
        'accepts: Nothing.
        'returns: The current record count for the class.
        Get
            Return intRecordCount
        End Get
    End Property

    Public Sub NewRecord()
        'Purpose: Adds a new record to the current recordset for user input on the selected form.
        'Accepts: Nothing.
        'Returns:Nothing.
        If IsNothing(dataBM) Then dataBM = BindMgr
        ' Any pending edit on the current row is discarded before AddNew appends a blank row and
        ' moves the position onto it.
        dataBM.CancelCurrentEdit()
        Dim colBound As New List(Of DataGrid)
        For Each dg As DataGrid In colGrids
            LeaveGrid(dg)
            If dg.DataSource Is dtMaster Then
                colBound.Add(dg)
                dg.DataSource = Nothing
            End If
        Next
        dataBM.AddNew()
        For Each dg As DataGrid In colBound
            dg.DataSource = dtMaster
        Next
        bAddMode = True
    End Sub

    Public Sub EditRecord()
        'Purpose: To begin editing the current record selected on-screen.
        'Accepts: Nothing.
        'Returns: Nothing.
        If IsNothing(dataBM) Then dataBM = BindMgr
        ' The pending edit is discarded first so GetCurrentRow reloads the buffers from the stored
        ' row values.
        dataBM.CancelCurrentEdit()
        GetCurrentRow()
        bAddMode = False
    End Sub

    Public Sub UndoRecord()
        'Purpose: To undo changes being made to the current record, while editing.
        'Accepts: Nothing.
        'Returns: Nothing.
        If IsNothing(dataBM) Then dataBM = BindMgr
        dataBM.CancelCurrentEdit()
        ' RejectChanges reverts every uncommitted change in the whole table and drops rows that
        ' were added but not saved, not just the current one.
        dtMaster.RejectChanges()
        ' The row is read again from the binding: an undone new row has left the table, and the
        ' record shown is the one the binding is back on.
        GetRow()
        RaiseEvent BindRow()
        RaiseEvent RecordCountChanged(dtMaster.Rows.Count)
        intRecordCount = dtMaster.Rows.Count
    End Sub

    Public Sub SaveRecord()
        'Purpose: Saves a new or modified record to the database.  Uses sqlDataAdapter.
        'Accepts: nothing.
        'Returns: nothing.

        If IsNothing(dataBM) Then dataBM = BindMgr
        ' The subclass copies its buffers into the row before the edit is ended, so the values it
        ' committed are the ones Update sends.
        SaveCurrentRow()
        dataBM.EndCurrentEdit()
        ' Update sends every pending row in the table, not just the current one. If it throws,
        ' AcceptChanges is skipped and the rows keep their pending state.
        daMaster.Update(dtMaster)
        dtMaster.AcceptChanges()

        RaiseEvent RecordCountChanged(dtMaster.Rows.Count)
        intRecordCount = dtMaster.Rows.Count
        GetCurrentRow()
        'Alert the form that the record has changed and to refresh the buffers back to this dataset
        'to keep it updated as the recordset changes in memory.
        RaiseEvent BindRow()
        ' MovedRecords is raised only after an add. bAddMode is then cleared, so saving the same
        ' row again goes through the edit path.
        If bAddMode = True Then
            RaiseEvent MovedRecords()
        End If
        bAddMode = False
    End Sub

    Public Sub DeleteRecord()
        'Purpose: Removes the current record from the database.  Uses sqlDataAdapter rather than sqlRecordset.
        'Accepts: nothing.
        'Returns: nothing.
        ' Off the focus first: Mono's grid fails to give it up once it shows no rows (DataGridBasics).
        For Each dg As DataGrid In colGrids
            LeaveGrid(dg)
        Next
        If dataBM.Count > 0 Then CType(dataBM.Current, DataRowView).Row.Delete()
        daMaster.Update(dtMaster)
        dtMaster.AcceptChanges()
        ' AcceptChanges detaches the deleted row. These branches move the buffers to row 0, or
        ' back one row, before the count is refreshed.
        If IsNothing(drCurrentRow) Then
            GetCurrentRow()
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Or drCurrentRow.RowState = DataRowState.Detached Then
            If dataBM.Position = 0 Then
                drCurrentRow = dtMaster.Rows(0)
                GetCurrentRow()
            ElseIf dataBM.Position > 0 Then
                dataBM.Position -= 1
            Else
                GetCurrentRow()
            End If
        End If

        RaiseEvent BindRow()

        intRecordCount = dataBM.Count
        RaiseEvent RecordCountChanged(intRecordCount)

        RaiseEvent MovedRecords()
    End Sub

    Public Property SortOrderList() As ArrayList
        Get
            'Purpose: Delivers the list of sort order columns used to sort the records.
            'Accepts: nothing.
            'Returns: list of sort order columns.
            Return colSortOrders
        End Get
        Set(ByVal Value As ArrayList)
            'Purpose: Property mutator that assignes the list of sort order columns.
            'Accepts: new list of sort order columns.
            'Returns: nothing.
            colSortOrders = Value
        End Set
    End Property

    Public Property SortOrder() As String
        Get
            'Purpose: Delivers the name of the sort order column used to sort the records.
            'Accepts: nothing.
            'Returns: name of sorted column in RecordSet.
            Return strSortOrder
        End Get
        Set(ByVal Value As String)
            'Purpose: Property mutator that assignes a new sort order on column to be sorted.
            'Accepts: new sort order column name.
            'Returns: nothing.
            strSortOrder = Value
            ' Every assignment resets Criteria to the default for the current criteria type, even
            ' if the sort order has not changed. 01/01/1980 passes the date clamp unchanged.
            Select Case TypeCriteria
                Case eTypeCriteria.DateCriteria  'Default value is 01/01/1980
                    Criteria = "01/01/1980"
                    RaiseEvent TypeCriteriaChanged(eTypeCriteria.DateCriteria)
                Case eTypeCriteria.NumericCriteria  'Default value is 0 (zero)
                    Criteria = "0"
                    RaiseEvent TypeCriteriaChanged(eTypeCriteria.NumericCriteria)
                Case Else  'Default value is Blanks (spaces)
                    Criteria = Space(0)
                    RaiseEvent TypeCriteriaChanged(eTypeCriteria.StringCriteria)
            End Select
        End Set
    End Property

    Public Property TypeSearchList() As ArrayList
        Get
            'Purpose: Delivers the list of search methods used in the recordset.
            'Accepts: nothing.
            'Returns: list of search methods.
            Return colSearches
        End Get
        Set(ByVal Value As ArrayList)
            'Purpose: Property mutator that assignes the list of search methods.
            'Accepts: new list of search methods.
            'Returns: nothing.
            colSearches = Value
        End Set
    End Property

    Public Property TypeSearch() As String
        Get
            'Purpose: Delivers the name of the search method used in the recordset.
            'Accepts: nothing.
            'Returns: name of type of search method used.
            Return strTypeSearch
        End Get
        Set(ByVal Value As String)
            'Purpose: Property mutator that assignes a new method to search by in the recordset.
            'Accepts: new method to search the recordset.
            'Returns: nothing.
            strTypeSearch = Value
        End Set
    End Property

    Public Property BasicSystem() As Boolean
        'Purpose: To set and return whether the system is a basic system or not.

        'Criteria:  p_IsBasic -The vlaue to set the property to.
        'Parameters:  none

        'Returns:  bBasicSystem -Whether the system is a basic system.

        Get
            'Purpose: Return the boolean value.
            'Accepts: Nothing
            'Returns: bBasicSystem -Whether the system is a BS or FS.
            Return bBasicSystem
        End Get
        Set(ByVal Value As Boolean)
            'Purpose: Set the boolean value and return the new property.
            'Accepts: p_IsBasic -Boolean value to set the property to for
            '         the valid SQL commands.
            'Returns: bBasicSystem -Class variable.
            bBasicSystem = Value
        End Set
    End Property

    Public Property SystemID() As Integer
        'Purpose: To set and return what system is performing the commands.

        'Criteria:  p_intSystemID -The vlaue to set the property to.
        'Parameters:  none

        'Returns:  intSystemID -The value of the system to pass on.

        Get
            'Purpose: Return the System value.
            'Accepts: Nothing
            'Returns: intSystemID -Class variable.
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            'Purpose: Set the system value and return the new property.
            'Accepts: p_intSystemID -Integer value to set the property to for
            '         the valid SQL commands.
            'Returns: intSystemID -Class variable.
            intSystemID = Value
        End Set
    End Property

    Public ReadOnly Property SQLTime() As Single
        'Purpose: Returns the seconds it took to load records from the database.
        'Accepts: Nothing.
        'Returns: time in seconds.
        Get
            Return sngSQLTime
        End Get
    End Property

    Public Property Posted() As Boolean
        'Purpose: Delivers whether the record has been posted.
        'Accepts: nothing.
        'Returns: posted flag.
        Get
            Return bPosted
        End Get
        Set(ByVal Value As Boolean)
            'Purpose: Property mutator that sets the posted flag.
            'Accepts: new posted flag.
            'Returns: nothing.
            bPosted = Value
        End Set
    End Property

    Public ReadOnly Property BOF() As Boolean
        'Purpose: Tests the current location in the recordset to see it is at the beginning of the recordset.
        'Accepts: Nothing.
        'Returns: True/false.  True if at beginning, false if not.
        Get
            If BindMgr.Position <= 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property EOF() As Boolean
        'Purpose: Tests the location in the position of the recordset to see if it is at the end of the recordset.
        'Accepts: Nothing.
        'Returns: True/False.  True if at the end, False if it is not.
        Get
            ' An empty set counts as end of file, and BOF uses <= 0 to cover the position of -1
            ' that an empty list reports.
            If BindMgr.Position = BindMgr.Count - 1 Then
                Return True
            ElseIf BindMgr.Count = 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public Property TableName() As String
        'Purpose: To set and return the DBTable to set the class to.

        'Criteria:  p_TableName - The Database Tablename to set to.
        'Parameters:  none

        'Returns:  strTableName -The table name to pass on.

        Get
            'Purpose: Return the Table value.
            'Accepts: Nothing
            'Returns: strTableName -Class variable.
            Return strTableName
        End Get
        Set(ByVal Value As String)
            'Purpose: Set the Table value.
            'Accepts: p_TableName -String value to set the property to for
            '         the valid SQL commands.
            'Returns: strTableName -Class variable.
            strTableName = Value
        End Set
    End Property
End Class
