' Provides the shared machinery for a read-only, grid-browsable table backed by SQL Server: one
' DataSet holding one DataTable, one select command with its adapter, and a binding manager that
' tracks the current row. Subclasses supply the table layout, the SQL for browse and lookup loads,
' and the copying of the current row into their own fields. LoadRecordSet lets the subclass set
' the command, fills at most MaxRecords rows, rebinds and raises events. After that, navigation
' moves the binding position, and the position change event reloads the current row through
' GetCurrentRow. Criteria, sort, filter and search settings are kept as state for subclasses and
' callers.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Public MustInherit Class clsTableStandard

#Region "Events"
	''' <summary>
	''' LoadRecordSet raises RecordCountChanged, BindRow and MovedRecords. BindRow is also raised on
	''' every binding position change, and MovedRecords by each Move method.
	''' </summary>
	Event RecordCountChanged(ByVal value As Integer)
	Event BindRow()
	Public Event TypeCriteriaChanged(ByVal Value As Integer)
	Event MovedRecords()
#End Region

#Region "Class Variables"
	''' <summary>
	''' The row under the binding position, set by GetRow. It is Nothing when the loaded table is
	''' empty.
	''' </summary>
	Protected drCurrentRow As DataRow
	''' <summary>
	''' Replaced by CreateBinding on each load. WithEvents lets dataBM_PositionChanged follow
	''' whichever manager is current.
	''' </summary>
	Protected WithEvents dataBM As BindingManagerBase
	Protected strCriteria As String = Space(0)
	Protected WithEvents dsMaster1 As New DataSet
	Protected WithEvents dtMaster As New DataTable
	Protected WithEvents daMaster As New SqlDataAdapter
	Protected WithEvents cnLocal As New SqlConnection
	Protected strFilter As String = "NO FILTER"
	Protected colFilters As New ArrayList
	Protected WithEvents cmdSQLSelect As New SqlCommand
	''' <summary>
	''' Row cap passed to Fill. A value of 0 loads all rows, which GetPosition then shows as All.
	''' </summary>
	Protected intMaxRecords As Integer = 100
	Protected intRecordCount As Integer = 0
	Protected intPosition As Integer = 0
	Protected strSortOrder As String = Space(0)
	Protected colSortOrders As New ArrayList
	Protected intTypeCriteria As Integer = 0
	Protected strTypeSearch As String = "FIND FIRST"
	Protected colSearches As New ArrayList
	Protected bAddMode As Boolean = True
	Protected SQLTran As SqlTransaction
	Protected strTableName As String = Space(0)
#End Region


#Region "Properties"
	Public MustOverride ReadOnly Property FieldName() As String
	Public MustOverride ReadOnly Property TypeCriteria() As Integer
	''' <summary>
	''' True while a lookup load is current. Subclasses read it in GetCurrentRow to skip columns
	''' that lookup queries do not select.
	''' </summary>
	Private bPerformingLookup As Boolean = False
	Private bPosted As Boolean = True
	Private sngSQLTime As Single = 0.0

#End Region

#Region "Methods"
	Protected MustOverride Sub GetCurrentRow()
	Public MustOverride Sub InitializeClass()
	Public MustOverride Sub SetDataGrid(ByVal dg As DataGrid)
	Protected MustOverride Sub CreateTable()
	Protected MustOverride Function GetBasicSelectCommand() As String
	Protected MustOverride Sub CreateSelectCommand()
	Protected MustOverride Sub CreateLookForward()
	Protected MustOverride Sub CreateLookBackward()
	Protected MustOverride Sub CreateLookCode()
	Protected MustOverride Sub CreateLookID()

#End Region


#Region "Properties"
	Public Property BindMgr() As BindingManagerBase
		Set (Value As BindingManagerBase)
			dataBM = Value
		End Set
		Get
			If IsNothing(dataBM) Then
				CreateBinding()
			End If
			Return dataBM
		End Get
	End Property
#End Region


#Region "Methods"
	''' <summary>
	''' Each call builds a new BindingContext, so every load gets its own manager. Setting it
	''' through BindMgr moves the WithEvents handler to that new manager.
	''' </summary>
	Private Sub CreateBinding()
		'************************
		'* Purpose: Create new DataBinding for DataTable
		'************************
		Dim bmProgram As New BindingContext
		BindMgr = bmProgram(DataTable)
	End Sub
	''' <summary>
	''' Keeps subclass fields in step with navigation: every position change reloads the row and
	''' tells listeners to rebind.
	''' </summary>
	Private Sub dataBM_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dataBM.PositionChanged
		'************************
		'* Purpose: Triggered when position in dataBM Bindingmanager changes
		'************************
		GetRow()
		RaiseEvent BindRow()
	End Sub


	Public Property Criteria() As String
		'************************
		'* Purpose: set the criteria field
		'************************

		Get
			Return strCriteria

		End Get
		Set (Value As String)
			' Normalizes the value by TypeCriteria. A date that does not parse becomes today, and
			' a date outside 01/01/1900 to 06/01/2079 is clamped to the nearer bound. A non-number
			' becomes "0". Anything else has single quotes turned into spaces and is uppercased,
			' so " ab'cd " becomes "AB CD".
			Dim strT As String = Value.Trim
			Select Case Me.TypeCriteria
				Case eTypeCriteria.DateCriteria
					Dim dtT As Date
					If Not IsDate(strT) Then
						strT = Today.ToShortDateString
					Else
						dtT = CDate(strT)
						If dtT < CDate("01/01/1900") Then
							strT = "01/01/1900"
						ElseIf dtT > CDate("06/01/2079") Then
							strT = "06/01/2079"
						Else
							' leave it
						End If
					End If
				Case eTypeCriteria.NumericCriteria
					If Not IsNumeric(strT) Then
						strT = "0"
					End If
				Case Else
					If strT <> Space(0) Then strT = Replace(strT, "'", " ")
					strT = strT.ToUpper
			End Select
			strCriteria = strT
		End Set

	End Property

	''' <summary>
	''' Must run before a subclass's SetDataGrid, which takes TableStyles(0) as the style to fill.
	''' The grid is made read-only, with sorting allowed and navigation to child tables turned off.
	''' </summary>
	Public Sub DataGridBasics(ByVal dg As DataGrid, Optional ByVal strTableName As String = "NONE")
		'************************
		'* Purpose: Sets up the DataGrid Space
		'************************
		Dim dgs As New DataGridTableStyle
		With dg
			.AlternatingBackColor = Color.FromArgb(190, 205, 255)
			.BackColor = Color.WhiteSmoke
			.BackgroundColor = Color.LightGray
			.BorderStyle = BorderStyle.Fixed3D
			.CaptionBackColor = Color.LightSteelBlue
			.CaptionForeColor = Color.MidnightBlue
			.CaptionVisible = False
			.FlatMode = True
			.Font = New Font("Tahoma", 8.0!)
			.ForeColor = Color.MidnightBlue
			.DataMember = ""
			.GridLineColor = Color.Gray
			.GridLineStyle = DataGridLineStyle.Solid
			.HeaderBackColor = Color.MidnightBlue
			.HeaderFont = New Font("Tahoma", 8.0!, FontStyle.Bold)
			.HeaderForeColor = Color.WhiteSmoke
			.LinkColor = Color.Teal
			.ParentRowsBackColor = Color.Gainsboro
			.ParentRowsForeColor = Color.MidnightBlue
			.SelectionBackColor = Color.CadetBlue
			.SelectionForeColor = Color.WhiteSmoke
			.ReadOnly = True
			.TableStyles.AddRange(New DataGridTableStyle() {dgs})
			.AllowSorting = True
			.AllowNavigation = False
		End With
		With dgs
			.AlternatingBackColor = Color.FromArgb(190, 205, 255)
			.BackColor = Color.WhiteSmoke
			.ForeColor = Color.MidnightBlue
			.DataGrid = dg
			.GridLineColor = Color.Gray
			.GridLineStyle = DataGridLineStyle.Solid
			.HeaderBackColor = Color.MidnightBlue
			.HeaderFont = New Font("Tahoma", 8.0!, FontStyle.Bold)
			.HeaderForeColor = Color.WhiteSmoke
			.LinkColor = Color.Teal
			.SelectionBackColor = Color.CadetBlue
			.SelectionForeColor = Color.WhiteSmoke
			.ReadOnly = True
			.AllowSorting = True
			.GridColumnStyles.Clear()
			If strTableName <> "NONE" Then
				.MappingName = strTableName
			End If
		End With
		' SetDataGrid fills this style with its columns and adds it to the grid again. Mono's grid
		' refuses a style whose mapping name it holds, even that same style (the .NET grid takes it),
		' so the style leaves the grid with its first column, and that add puts it back.
		Dim hFirstColumn As System.ComponentModel.CollectionChangeEventHandler = Nothing
		hFirstColumn = Sub()
						   RemoveHandler dgs.GridColumnStyles.CollectionChanged, hFirstColumn
						   dg.TableStyles.Remove(dgs)
					   End Sub
		AddHandler dgs.GridColumnStyles.CollectionChanged, hFirstColumn
	End Sub

	Public ReadOnly Property DataSet() As DataSet
		Get
			Return dsMaster1
		End Get
	End Property

	Public ReadOnly Property DataTable() As DataTable
		Get
			If Not IsNothing(dtMaster) Then Return dtMaster
			dtMaster = New DataTable
			Return dtMaster
		End Get
	End Property


	''' <summary>
	''' Criteria that IsNumeric accepts go into the SQL as a plain number. Anything else becomes
	''' "0", so a blank or text criterion still yields valid SQL.
	''' </summary>
	Protected Function SqlNumber(ByVal strValue As String) As String
		If IsNumeric(strValue) Then
			' Formatting with the invariant culture keeps a dot as the decimal separator whatever
			' the current culture, so 12.5 is written as "12.5".
			Return CDbl(strValue).ToString(System.Globalization.CultureInfo.InvariantCulture)
		Else
			Return "0"
		End If
	End Function

	''' <summary>
	''' Reads the row behind the binding's current position, then lets the subclass copy it into its
	''' fields. With no rows, drCurrentRow becomes Nothing and subclasses reset their fields.
	''' </summary>
	Protected Function GetRow() As DataRow
		If IsNothing(dataBM) Then
			CreateBinding()
		End If
		If dataBM.Count > 0 Then
			Dim drv As DataRowView
			drv = CType(dataBM.Current, DataRowView)
			drCurrentRow = drv.Row
		Else
			drCurrentRow = Nothing
		End If
		GetCurrentRow()
		Return drCurrentRow
	End Function

	Protected Sub InitializeDataTable()
		'************************
		'* Purpose: Create a new database table
		'************************
		CreateTable()
		' The command keeps the connection object returned here, so a connection assigned to
		' SQLConnection later does not reach it.
		With cmdSQLSelect
			.CommandType = CommandType.Text
			.Connection = SQLConnection
			.CommandTimeout = constIntTimeOut
		End With
		daMaster.SelectCommand = cmdSQLSelect
	End Sub

	''' <summary>
	''' The lookup cases set PerformingLookup so that GetCurrentRow reads only the ID and code.
	''' eBrowse and any unknown value load the full select.
	''' </summary>
	Public Sub LoadRecordSet(ByVal intTypeRecordSet As Integer)
		Dim dtStart As DateTime = DateTime.Now
		sngSQLTime = 0.0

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
			Case eLookType.eBrowse
				PerformingLookup = False
				CreateSelectCommand()
			Case Else
				PerformingLookup = False
				CreateSelectCommand()
		End Select

		' Clearing first matters because Fill appends rows, so a reload would otherwise stack on
		' top of the earlier rows. Fill targets TableName, which must match dtMaster's name so the
		' rows land in the table the binding uses.
		dtMaster.Clear()
		daMaster.Fill(dsMaster1, 0, MaxRecords, TableName)
		dtMaster = dsMaster1.Tables(strTableName)
		' A fresh binding is built after every fill. Position 0 is set and GetRow is called
		' directly, so the fields show the first row even if no PositionChanged fires.
		CreateBinding()

		If Not IsNothing(dataBM) Then
			intRecordCount = dtMaster.Rows.Count
			dataBM.Position = 0
			GetRow()
			RaiseEvent BindRow()
			RaiseEvent RecordCountChanged(intRecordCount)
			RaiseEvent MovedRecords()
		End If
		' DateDiff in seconds counts whole seconds, so a fast load reports 0.
		sngSQLTime = DateDiff(DateInterval.Second, dtStart, DateTime.Now)

	End Sub
	Public Property SQLConnection() As SqlConnection
		Get
			' Opens the connection on demand when a connection string is set and the state is
			' Closed or Broken. An open connection is returned as it is.
			If cnLocal.ConnectionString <> Space(0) Then
				Select Case cnLocal.State
					Case ConnectionState.Broken, ConnectionState.Closed
						cnLocal.Open()
				End Select
			End If
			Return cnLocal
		End Get
		Set (Value As SqlConnection)
			cnLocal = Value
		End Set
	End Property

	Public Property Transaction() As SqlTransaction
		Get
			Return SQLTran
		End Get
		Set (Value As SqlTransaction)
			SQLTran = Value
			' The select command must share the transaction, because SqlClient rejects a command
			' on a connection with a pending local transaction unless the command is enlisted in
			' it.
			cmdSQLSelect.Transaction = Value
		End Set
	End Property

	Public Property FilterList() As ArrayList
		Get
			' An empty list is seeded with "NONE", which also becomes the current filter.
			If colFilters.Count = 0 Then
				colFilters.Add("NONE")
				Filter = "NONE"
			End If
			Return colFilters
		End Get
		Set (Value As ArrayList)
			colFilters = Value
		End Set
	End Property

	Public Property Filter() As String
		Get
			' A blank filter falls back to the first entry in the list.
			If strFilter = Space(0) And colFilters.Count > 0 Then strFilter = CStr(colFilters.Item(0))
			Return strFilter
		End Get
		Set (Value As String)
			strFilter = Value
		End Set
	End Property

	Protected Property PerformingLookup() As Boolean
		Set (bValue As Boolean)
			bPerformingLookup = bValue
		End Set
		Get
			Return bPerformingLookup
		End Get
	End Property

	Public Overridable ReadOnly Property LookupID() As Integer
		Get
			' Item 0 is the table's first column. A null value or no row gives 0.
			If Not IsNothing(drCurrentRow) Then
				If Not IsDBNull(drCurrentRow.Item(0)) Then
					Return CInt(drCurrentRow.Item(0))
				End If
				Return 0
			Else
				Return 0
			End If
		End Get
	End Property
	Public Overridable ReadOnly Property LookupCode() As String
		Get
			If Not IsNothing(drCurrentRow) Then
				If Not IsDBNull(drCurrentRow.Item(1)) Then
					Return CStr(drCurrentRow.Item(1))
				Else
					Return Space(0)
				End If
			Else
				Return Space(0)
			End If
		End Get
	End Property
	''' <summary>
	''' Zero means inactive. Any other number, a non-numeric or null value, or no row at all counts
	''' as active.
	''' </summary>
	Public Overridable ReadOnly Property LookupActive() As Boolean
		Get
			Dim dblActive As Double = 0.0
			If Not IsNothing(drCurrentRow) Then
				If IsNumeric(drCurrentRow.Item(2)) Then
					dblActive = CDbl(drCurrentRow.Item(2))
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
		If Not IsNothing(dataBM) Then
			If dataBM.Count > 0 Then dataBM.Position = 0
			RaiseEvent MovedRecords()
		End If
	End Sub
	Public Sub MovePreviousRec()
		If Not IsNothing(dataBM) Then
			' At the first row the position stays where it is, but MovedRecords is still raised. A
			' real move also fires PositionChanged, which refreshes the fields.
			If dataBM.Position > 0 Then dataBM.Position -= 1
			RaiseEvent MovedRecords()
		End If
	End Sub
	Public Sub MoveNextRec()
		If Not IsNothing(dataBM) Then
			If dataBM.Position < dataBM.Count - 1 Then dataBM.Position += 1
			RaiseEvent MovedRecords()
		End If
	End Sub
	Public Sub MoveLastRec()
		If Not IsNothing(dataBM) Then
			If dataBM.Position < dataBM.Count - 1 Then dataBM.Position = dataBM.Count - 1
			RaiseEvent MovedRecords()
		End If
	End Sub

	Public Overridable Sub SetCommands()

	End Sub

	Public Property MaxRecords() As Integer
		Get
			Return intMaxRecords
		End Get
		Set (Value As Integer)
			intMaxRecords = Value
		End Set
	End Property
	Public ReadOnly Property GetPosition() As String
		Get
			' This property returns a string for a user to see the
			' current (and maybe total) records in the recordset
			Dim intValue1 As Integer = BindMgr.Position
			' Shows the one-based position over the loaded rows. At position 4 of 37 rows with
			' MaxRecords 100 it gives "5 of 37". At position 99 of 100 rows it gives "100 of 100
			' Max", and with MaxRecords 0 it adds "All".
			Dim intValue2 As Integer = dtMaster.Rows.Count
			Dim iMax As Integer = MaxRecords
			If intValue2 > 0 Then
				If iMax = 0 Then
					Return (intValue1 + 1).ToString & " of " & intValue2.ToString & " All"
				Else
					If intValue2 < iMax Then
						Return (intValue1 + 1).ToString & " of " & intValue2.ToString
					Else
						Return (intValue1 + 1).ToString & " of " & intValue2.ToString & " Max"
					End If
				End If
			Else
				Return "0 of 0"
			End If
		End Get
	End Property

	Public ReadOnly Property RecordCount() As Integer
		Get
			Return intRecordCount
		End Get
	End Property
	Public Property SortOrderList() As ArrayList
		Get
			' Seeding "NONE" goes through the SortOrder setter, so the criteria reset and
			' TypeCriteriaChanged also happen.
			If colSortOrders.Count = 0 Then
				colSortOrders.Add("NONE")
				SortOrder = "NONE"
			End If
			Return colSortOrders
		End Get
		Set (Value As ArrayList)
			colSortOrders = Value
		End Set
	End Property

	Public Property SortOrder() As String
		Get
			If strSortOrder = Space(0) And colSortOrders.Count > 0 Then strSortOrder = CStr(colSortOrders.Item(0))
			Return strSortOrder
		End Get
		Set (Value As String)
			' Changing the sort resets Criteria to the default for TypeCriteria (01/01/1980, 0 or
			' empty). It then raises TypeCriteriaChanged so callers can adjust their input.
			strSortOrder = Value
			Select Case TypeCriteria
				Case eTypeCriteria.DateCriteria
					Criteria = "01/01/1980"
					RaiseEvent TypeCriteriaChanged(eTypeCriteria.DateCriteria)
				Case eTypeCriteria.NumericCriteria
					Criteria = "0"
					RaiseEvent TypeCriteriaChanged(eTypeCriteria.NumericCriteria)
				Case Else
					Criteria = Space(0)
					RaiseEvent TypeCriteriaChanged(eTypeCriteria.StringCriteria)
			End Select
		End Set
	End Property


	Public Property TypeSearchList() As ArrayList
		Get
			If colSearches.Count = 0 Then
				colSearches.Add("NONE")
				TypeSearch = "NONE"
			End If
			Return colSearches
		End Get
		Set (Value As ArrayList)
			colSearches = Value
		End Set
	End Property

	Public Property TypeSearch() As String
		Get
			Return strTypeSearch
		End Get
		Set (Value As String)
			strTypeSearch = Value
		End Set
	End Property
	Public ReadOnly Property SQLTime() As Single
		Get
			Return sngSQLTime
		End Get
	End Property
	Public Property Posted() As Boolean
		Set (bValue As Boolean)
			bPosted = bValue
		End Set
		Get
			Return bPosted
		End Get
	End Property
	Public ReadOnly Property BOF() As Boolean
		Get
			With BindMgr
				' Position is -1 when there are no rows, so BOF is true for an empty set.
				If .Position <= 0 Then
					Return True
				Else
					Return False
				End If
			End With
		End Get
	End Property
	Public ReadOnly Property EOF() As Boolean
		Get
			With BindMgr
				' For an empty set, Position -1 equals Count - 1, so this first test already
				' returns true.
				If .Position = .Count - 1 Then
					Return True
				ElseIf .Count = 0 Then
					Return True
				Else
					Return False
				End If
			End With
		End Get
	End Property

	Public Property TableName() As String
		Get
			Return strTableName
		End Get
		Set (Value As String)
			strTableName = Value
		End Set
	End Property

#End Region

End Class
