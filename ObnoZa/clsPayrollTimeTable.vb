' Provides the table layer for payroll time entries, each holding an employee, a beginning and an
' ending date, hours and comments, joined to the employee master for the employee code.
' InitializeClass registers one filter, the employee code and beginning date sorts, and the FIND
' FIRST, EXACT and CONTAINS searches before calling InitializeDataTable. CreateSelectCommand turns
' the inherited sort order, search type and criteria into SQL on cmdSQLSelect. GetCurrentRow
' copies drCurrentRow into the public fld fields or sets new-entry values, and SetDataGrid lays
' out the display columns.
Imports System.Data
Imports System.Data.SqlClient

Imports FWRptShared

Public Class clsPayrollTimeTable
    Inherits clsTableStandard


    ''' <summary>
    ''' Sort keys are compared as exact strings in CreateSelectCommand and TypeCriteria; any value
    ''' other than BEGINNING DATE takes the employee code branch.
    ''' </summary>
    Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Public Const sortBeginningDate As String = "BEGINNING DATE"


    ''' <summary>
    ''' These public fields mirror the current row and are filled by GetCurrentRow. Both date fields
    ''' start at today, and the hours field is a Single even though the table column is Double.
    ''' </summary>
    Public fldIntPayrollID As Integer = 0
    Public fldIntEmployeeID As Integer = 0
    Public fldStrEmployeeCode As String = Space(0)
    Public fldDBeginningDate As Date = Today
    Public fldDEndingDate As Date = Today
    Public fldSngHours As Single = 0
    Public fldStrComments As String = Space(0)

    ''' <summary>
    ''' The column order puts EmployeeID at index 1, the column GetCurrentRow tests for DBNull.
    ''' Hours is a Double here, so values read into fldSngHours are narrowed to Single.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("PayrollID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("EmployeeCode", Type.GetType("System.String"))
            .Add("BeginningDate", Type.GetType("System.DateTime"))
            .Add("EndingDate", Type.GetType("System.DateTime"))
            .Add("Hours", Type.GetType("System.Double"))
            .Add("Comments", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "PayRollTimeTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Shared SELECT head: up to intMaxRecords time rows, with the employee code and active flag
    ''' from an inner join on EmployeeID, so entries whose employee is absent from the master are
    ''' not returned. The text ends with a space for the WHERE and ORDER BY that callers append.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String

        ' NOTE: Please do not user "SELECT *" when ACCESS is being used,
        '   list out all the required columns explicitly
        Return "SELECT TOP " & intMaxRecords.ToString & _
        " PayRollTimeTable.PayrollID, PayRollTimeTable.SystemID, PayRollTimeTable.EmployeeID, PayRollTimeTable.BeginningDate," & _
        " PayRollTimeTable.EndingDate, PayRollTimeTable.Hours, PayRollTimeTable.Comments, EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.ActiveEmployee" & _
        " FROM PayRollTimeTable INNER JOIN EmployeeMasterTable ON PayRollTimeTable.EmployeeID = EmployeeMasterTable.EmployeeID "

    End Function

    Protected Overrides Sub CreateSelectCommand()

        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)
        ' Holds the date used by the beginning date search. Criteria text that IsDate rejects
        ' falls back to a fixed early date, so a >= search then returns entries from that date on.
        Dim dBeginningDate As Date = "01/01/1980"

        Select Case strSortOrder
            Case sortBeginningDate
                If IsDate(strCriteria) Then
                    dBeginningDate = CDate(strCriteria)
                Else
                    dBeginningDate = CDate("01/01/1980")
                End If
                ' The date is written as a quoted short-date string in the current culture's
                ' format and is compared by the database. EXACT uses =, while FIND FIRST and
                ' CONTAINS both use >=.
                If strTypeSearch = "EXACT" Then
                    strWhere = "Where PayRollTimeTable.BeginningDate  = '" & dBeginningDate.ToShortDateString & "' "
                Else
                    strWhere = "Where PayRollTimeTable.BeginningDate  >= '" & dBeginningDate.ToShortDateString & "' "
                End If

                strOrderBy = "PayRollTimeTable.BeginningDate, EmployeeMasterTable.EmployeeCode"

            Case Else
                ' An empty criterion adds no WHERE, so every row up to the TOP limit is returned
                ' in employee code order. Otherwise, the criterion ABC gives >= 'ABC' for FIND
                ' FIRST, = 'ABC' for EXACT and Like '%ABC%' for any other search type, with single
                ' quotes doubled in each case.
                If strCriteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strWhere = "Where EmployeeMasterTable.EmployeeCode  >= '" & Replace(strCriteria, "'", "''") & "' "
                    ElseIf strTypeSearch = "EXACT" Then
                        strWhere = "Where EmployeeMasterTable.EmployeeCode  = '" & Replace(strCriteria, "'", "''") & "' "
                    Else
                        strWhere = "Where EmployeeMasterTable.EmployeeCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
                    End If
                End If

                strOrderBy = "EmployeeMasterTable.EmployeeCode, PayRollTimeTable.BeginningDate "

        End Select

        ' The command is the head, the optional WHERE, the ORDER BY and a semicolon. When there is
        ' no WHERE, the head's trailing space separates the join from Order By.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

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
    ''' The row is treated as new when it is missing, detached, deleted or its second column is null. The
    ''' fields then get blank defaults.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()

        Dim bNewRecord As Boolean = False

        If IsNothing(drCurrentRow) Then
            bNewRecord = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached OrElse drCurrentRow.RowState = DataRowState.Deleted Then
            bNewRecord = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            bNewRecord = True
        End If

        If Not bNewRecord Then
            fldIntPayrollID = drCurrentRow.Item("PayrollID")
            fldIntEmployeeID = drCurrentRow.Item("EmployeeID")
            fldStrEmployeeCode = drCurrentRow.Item("EmployeeCode")
            fldDBeginningDate = drCurrentRow.Item("BeginningDate")
            fldDEndingDate = drCurrentRow.Item("EndingDate")
            fldSngHours = drCurrentRow.Item("Hours")
            fldStrComments = drCurrentRow.Item("Comments")

        Else
            fldIntPayrollID = 0
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldDBeginningDate = Today
            fldDEndingDate = DateAdd(DateInterval.Day, 7, Today) ' default ending date is one week from today
            fldSngHours = 0
            fldStrComments = Space(0)

        End If

    End Sub


    ' only covering required interface properties and methods
    ' not required for interface: IsBegOfTable, IsEndOfTable, TypeSearch
    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get

    End Property

    ''' <summary>
    ''' Reuses the grid's first table style, appends read-only columns for the code, both dates, the
    ''' hours and the comments, then maps the style to PayRollTimeTable and adds it back, matching
    ''' dtMaster's TableName.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim tsNew As New DataGridTableStyle
        Dim strFieldName As String = FieldName

        tsNew = dg.TableStyles(0)

        With tsNew

            Dim TextCol1 As New DataGridTextBoxColumn

            With TextCol1
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "EmployeeCode"
                .HeaderText = "Employe Code"
                .ReadOnly = True
                .Width = 200
            End With
            .GridColumnStyles.Add(TextCol1)

            Dim TextCol2 As New DataGridTextBoxColumn

            With TextCol2
                ' The d format shows only the short date, so any time of day is hidden.
                .Format = "d"
                .FormatInfo = Nothing
                .MappingName = "BeginningDate"
                .HeaderText = "Beginning Date"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(TextCol2)

            Dim TextCol6 As New DataGridTextBoxColumn

            With TextCol6
                .Format = "d"
                .FormatInfo = Nothing
                .MappingName = "EndingDate"
                .HeaderText = "Ending Date"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(TextCol6)

            Dim TextCol3 As New DataGridTextBoxColumn

            With TextCol3
                ' The n2 format right-aligns hours with two decimals, so 7.5 shows as 7.50.
                .Format = "n2"
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .MappingName = "Hours"
                .HeaderText = "Hours"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(TextCol3)


            Dim TextCol5 As New DataGridTextBoxColumn

            With TextCol5
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Comments"
                .HeaderText = "Comments"
                .ReadOnly = True
                .Width = 1000

            End With
            .GridColumnStyles.Add(TextCol5)

            .MappingName = "PayRollTimeTable"
            dg.TableStyles.Add(tsNew)

        End With

    End Sub

    ''' <summary>
    ''' Sets the table name, the single filter, both sorts and the three search types, and defaults
    ''' to employee code and FIND FIRST. InitializeDataTable is called once these are in place. In
    ''' the employee code branch, CONTAINS is handled as any search type other than FIND FIRST and
    ''' EXACT.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "PayRollTimeTable"

        'setup the filters
        With colFilters
            .Add("NO FILTER")
        End With

        With colSortOrders
            ' the sort orders will always be added in the same order that they are listed here
            .Add(sortEmployeeCode)
            .Add(sortBeginningDate)
        End With

        SortOrder = sortEmployeeCode

        ' add accepted searches to the collection
        With colSearches
            ' the searches will always be listed in this order in the combo box
            .Add("FIND FIRST")
            .Add("EXACT")
            .Add("CONTAINS")
        End With

        ' set the search types
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' The beginning date sort makes the criteria a date and every other sort makes it a string;
    ''' this matches the IsDate parsing in CreateSelectCommand.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'Specify the data types of each criteria used in combination with the search order
            Select Case SortOrder
                Case sortBeginningDate
                    Return eTypeCriteria.DateCriteria

                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get

    End Property

End Class
