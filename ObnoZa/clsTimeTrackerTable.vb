' Lists employee time entries, each joined to its employee code and reason code, for the shared
' table framework. The chosen SortOrder decides how CreateSelectCommand reads the criterion and
' what TypeCriteria reports: a TRACK DATE sort treats it as a date, and any other sort treats it
' as text matched against the employee code. GetCurrentRow copies the current row into the public
' fields and resets them when no row is usable. SetDataGrid lays out five read-only columns for
' employee, date, reason, time and notes.
Option Explicit On
Imports System.Data.SqlClient
Public Class clsTimeTrackerTable
    Inherits clsTableStandard

    '	Class designed to manipulate TimeTrackerTable database table.
    '	Also manipulates EmployeeMasterTable and ReasonCodeTable.

#Region "Public Declarations"
    ''' <summary>
    ''' The employee sort is the default chosen in InitializeClass.
    ''' </summary>
    Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Public Const sortTrackDate As String = "TRACK DATE"
#End Region

#Region "Local Variables to hold column data for the current row."
    Public fldIntTimeID As Integer
    Public fldIntEmployeeID As Integer
    Public fldStrEmployeeCode As String
    ''' <summary>
    ''' Defaults to today's date, both here and when GetCurrentRow finds no row.
    ''' </summary>
    Public fldDTrackDate As Date
    Public fldIntReasonID As Integer
    Public fldStrReasonCode As String
    ''' <summary>
    ''' Filled from a Double column, and narrowed to Single when copied.
    ''' </summary>
    Public fldSngTrackTime As Single
    Public fldStrNotes As String
#End Region

    ' Constructor for class
    '------------------------------------------------------------------
    Public Sub New()

        fldIntTimeID = 0
        fldIntEmployeeID = 0
        fldStrEmployeeCode = Space(0)
        fldDTrackDate = Today
        fldIntReasonID = 0
        fldStrReasonCode = Space(0)
        fldSngTrackTime = 0
        fldStrNotes = Space(0)

    End Sub

#Region "Abstract Methods"
    ' The following are implemenation of MustOverride procedures
    ' in clsTableStandard class.
    Protected Overrides Sub CreateTable()
        Dim DC As DataColumnCollection

        DC = dtMaster.Columns

        ' EmployeeID sits at index 1, so the DBNull test in GetCurrentRow looks at EmployeeID.
        DC.Add("TimeID", Type.GetType("System.Int32"))
        DC.Add("EmployeeID", Type.GetType("System.Int32"))
        DC.Add("EmployeeCode", Type.GetType("System.String"))
        DC.Add("TrackDate", Type.GetType("System.DateTime"))
        DC.Add("ReasonID", Type.GetType("System.Int32"))
        DC.Add("ReasonCode", Type.GetType("System.String"))
        DC.Add("TrackTime", Type.GetType("System.Double"))
        DC.Add("Notes", Type.GetType("System.String"))
        DC.Add("SystemID", Type.GetType("System.Int32"))

        dtMaster.TableName = "TimeTrackerTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Employee and reason codes come from INNER JOINs, so an entry whose employee or reason row is
    ''' missing does not appear. ActiveEmployee is selected, but no Where clause here tests it.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = "SELECT TOP " _
         & intMaxRecords.ToString() & " TimeTrackerTable.TimeID, TimeTrackerTable.SystemID, " _
         & "TimeTrackerTable.EmployeeID, TimeTrackerTable.TrackDate, " _
         & "TimeTrackerTable.ReasonID, TimeTrackerTable.TrackTime, TimeTrackerTable.Notes, " _
         & "EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.ActiveEmployee, " _
         & "ReasonCodeTable.ReasonCode FROM TimeTrackerTable INNER JOIN " _
         & "EmployeeMasterTable ON TimeTrackerTable.EmployeeID = " _
         & "EmployeeMasterTable.EmployeeID INNER JOIN ReasonCodeTable ON " _
         & "TimeTrackerTable.ReasonID = ReasonCodeTable.ReasonID "
    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String
        Dim strOrderBy As String
        Dim dtUseDate As Date

        strWhere = Space(0)
        strOrderBy = Space(0)
        ' This fallback date is used when the criterion is not a date. It is still bound under the
        ' employee sort, where no clause refers to it.
        dtUseDate = "01/01/1980"

        ' The sort order, not the search type, picks the branch. Each branch sets both the Where
        ' clause and the Order By.
        Select Case strSortOrder
            Case sortTrackDate
                ' A criterion that does not parse as a date falls back to the fixed date above, so
                ' the list starts from that early date instead of failing.
                If IsDate(strCriteria) Then
                    dtUseDate = CDate(strCriteria)
                Else
                    dtUseDate = "01/01/1980"
                End If
                ' EXACT keeps only entries on the given day. FIND FIRST and CONTAINS both fall to
                ' >=, which lists that day and every later one.
                If strTypeSearch = "EXACT" Then
                    ' The date is passed as a typed parameter, so the server reads it the same way
                    ' whatever the local date order.
                    strWhere = "Where TimeTrackerTable.TrackDate " _
                             & " = @TrackDate "
                Else
                    strWhere = "Where TimeTrackerTable.TrackDate " _
                             & " >= @TrackDate "
                End If

                ' Ordering by date first, then employee code, keeps each day's entries together.
                strOrderBy = "TimeTrackerTable.TrackDate, EmployeeMasterTable.EmployeeCode"

            Case Else
                ' Without a criterion, the employee sort adds no Where clause and lists every
                ' entry up to the TOP limit.
                If strCriteria <> Space(0) Then
                    ' FIND FIRST runs on from the criterion and EXACT matches one employee code.
                    ' Any other search type matches the criterion anywhere in the code: SM matches
                    ' both SMITH and ASMUS.
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where EmployeeMasterTable.EmployeeCode  >= " _
                                  & "@Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where EmployeeMasterTable.EmployeeCode  = " _
                                 & "@Criteria "
                    Else
                        strWhere = "Where EmployeeMasterTable.EmployeeCode Like '%' + " _
                                 & "@Criteria + '%' "
                    End If
                End If
                ' Ordering by employee first, then date, lists each employee's entries in date
                ' order.
                strOrderBy = "EmployeeMasterTable.EmployeeCode, TimeTrackerTable.TrackDate "
        End Select

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere _
        & " Order By " & strOrderBy & ";"
        ' Both parameters are bound every time, whichever branch ran; the query text uses at most
        ' one of them. .Date drops any time of day from the parsed criterion.
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
        cmdSQLSelect.Parameters.AddWithValue("@TrackDate", dtUseDate.Date)
    End Sub

    Protected Overrides Sub CreateLookForward()
    End Sub

    Protected Overrides Sub CreateLookBackward()

    End Sub

    Protected Overrides Sub CreateLookCode()

    End Sub

    Protected Overrides Sub CreateLookID()

    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim blnNoRows As Boolean

        blnNoRows = False
        ' The deleted state is tested before any column is read, because a deleted DataRow has no
        ' current values. Item(1) is EmployeeID here.
        If IsNothing(drCurrentRow) Then
            ' No row information.
            blnNoRows = True

        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            ' Row was deleted.
            blnNoRows = True

        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            ' No data present.
            blnNoRows = True

        End If

        If Not blnNoRows Then
            fldIntTimeID = drCurrentRow("TimeID")
            fldIntEmployeeID = drCurrentRow("EmployeeID")
            fldStrEmployeeCode = drCurrentRow("EmployeeCode")
            fldDTrackDate = drCurrentRow("TrackDate")
            fldIntReasonID = drCurrentRow("ReasonID")
            fldStrReasonCode = drCurrentRow("ReasonCode")
            ' TrackTime arrives as Double and is narrowed into the Single field.
            fldSngTrackTime = drCurrentRow("TrackTime")
            fldStrNotes = drCurrentRow("Notes")

        Else
            ' No data.
            fldIntTimeID = 0
            ' Every field returns to its constructor default, including today's date.
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldDTrackDate = Today
            fldIntReasonID = 0
            fldStrReasonCode = Space(0)
            fldSngTrackTime = 0
            fldStrNotes = Space(0)

        End If
    End Sub
#End Region

#Region "Properties Set During Initialization"
    ' Purpose : Returns name of field being encoded.
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return Nothing
        End Get
    End Property

    ' Purpose : Initializes variables and objects in class.
    '-----------------------------------------------------------------
#End Region

    ''' <summary>
    ''' Only NO FILTER is offered, so no active test is ever added. The three search types match the
    ''' branches in CreateSelectCommand.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        Me.TableName = "TimeTrackerTable"

        ' No filters.
        With colFilters
            .Add("NO FILTER")
        End With

        ' Set sort columns
        With colSortOrders
            .Add(sortEmployeeCode)
            .Add(sortTrackDate)
        End With
        Me.SortOrder = sortEmployeeCode

        ' Set search columns.
        With colSearches
            .Add("FIND FIRST")
            .Add("EXACT")
            .Add("CONTAINS")
        End With
        Me.TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Column styles are cleared only on a reused first style; a fresh style starts empty. Either
    ''' way, repeat calls do not duplicate columns.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsGrid As DataGridTableStyle
        Dim strMappingName As String
        Dim dgTextBoxColEmployeeCode As DataGridTextBoxColumn
        Dim dgTextBoxColTrackDate As DataGridTextBoxColumn
        Dim dgTextBoxColReasonCode As DataGridTextBoxColumn
        Dim dgTextBoxColTrackTime As DataGridTextBoxColumn
        Dim dgTextBoxColNotes As DataGridTextBoxColumn

        tsGrid = New DataGridTableStyle
        strMappingName = Me.FieldName
        ' Get Table Style from DataGrid
        ' Retrieve the TableStyles object.
        If dg.TableStyles.Count > 0 Then
            tsGrid = dg.TableStyles(0)
            tsGrid.GridColumnStyles.Clear()
        End If

        ' ID column
        dgTextBoxColEmployeeCode = New DataGridTextBoxColumn
        With dgTextBoxColEmployeeCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employe Code"
            .ReadOnly = True
            .Width = 200
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColEmployeeCode)

        ' ID column
        dgTextBoxColTrackDate = New DataGridTextBoxColumn
        With dgTextBoxColTrackDate
            ' Format d shows the current culture's short date with no time.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "TrackDate"
            .HeaderText = "Track Date"
            .ReadOnly = True
            .Width = 100
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTrackDate)

        ' ID column
        dgTextBoxColReasonCode = New DataGridTextBoxColumn
        With dgTextBoxColReasonCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ReasonCode"
            .HeaderText = "Reason"
            .ReadOnly = True
            .Width = 150
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColReasonCode)

        ' ID column
        dgTextBoxColTrackTime = New DataGridTextBoxColumn
        With dgTextBoxColTrackTime
            ' Format n2 shows two decimals, so 7.5 displays as 7.50, right aligned so the values
            ' line up.
            .Format = "n2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TrackTime"
            .HeaderText = "TrackTime"
            .ReadOnly = True
            .Width = 100
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTrackTime)

        ' ID column
        dgTextBoxColNotes = New DataGridTextBoxColumn
        With dgTextBoxColNotes
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Notes"
            .HeaderText = "Notes"
            .ReadOnly = True
            .Width = 1000
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColNotes)

        ' Add our datagridcolumn to DatagridTableStyle
        tsGrid.MappingName = "TimeTrackerTable"
        ' The mapping name ties the style to the TimeTrackerTable table that CreateTable names.
        ' Contains stops a reused style from being added twice.
        If Not dg.TableStyles.Contains(tsGrid) Then dg.TableStyles.Add(tsGrid)

    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Reports date criteria only under TRACK DATE, the sort whose branch in
            ' CreateSelectCommand parses the criterion as a date.
            Select Case SortOrder
                Case sortTrackDate : Return eTypeCriteria.DateCriteria
                Case Else : Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
End Class
