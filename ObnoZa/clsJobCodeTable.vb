' Supplies the queries and grid layout for picking a job code, as a clsTableStandard subclass.
' GetBasicSelectCommand joins each job to its customer and caps the rows at intMaxRecords, and
' CreateSelectCommand adds a WHERE built from strCriteria, the search type and the ACTIVE filter.
' The CreateLook methods write single-row queries that step through active job codes in text
' order, or find a job by its number. GetCurrentRow copies JobID and JobCode into the public
' fields.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class clsJobCodeTable
	Inherits clsTableStandard

    ''' <summary>
    ''' The only sort order this class registers; CreateSelectCommand ignores sort order and always
    ''' orders by job code, then customer code.
    ''' </summary>
    Public Const sortJobCode As String = "JOB CODE"

    Public fldIntJobID As Integer ' fldInt
	Public fldStrJobCode As String '  fldSt

    Public Sub New()

        MyBase.New()

        fldIntJobID = 0
        fldStrJobCode = Space(0)

    End Sub

    ''' <summary>
    ''' The table is named JobCodeTable so that the style built in SetDataGrid maps onto it.
    ''' </summary>
    Protected Overrides Sub CreateTable()

        Dim colColumn As DataColumnCollection

        colColumn = dtMaster.Columns

        colColumn.Add("JobID", Type.GetType("System.Int32"))
        colColumn.Add("JobCode", Type.GetType("System.String"))
        colColumn.Add("CustomerCode", Type.GetType("System.String"))
        colColumn.Add("Active", Type.GetType("System.Boolean"))
        colColumn.Add("Phone", Type.GetType("System.String"))
        colColumn.Add("Fax", Type.GetType("System.String"))
        colColumn = Nothing

        dtMaster.TableName = "JobCodeTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' The INNER JOIN leaves out jobs whose CustomerID has no row in CustomerCodeTable. TOP uses
    ''' intMaxRecords, so if it is 50, at most 50 jobs come back.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' You can limit the number of records here
        Return "SELECT TOP " & intMaxRecords.ToString & " JobCodeTable.JobID, JobCodeTable.Active, JobCodeTable.JobCode, JobCodeTable.Phone, JobCodeTable.Fax, CustomerCodeTable.CustomerCode " & _
                "FROM JobCodeTable INNER JOIN " & _
                "CustomerCodeTable ON JobCodeTable.CustomerID = CustomerCodeTable.CustomerID "
    End Function

    Protected Overrides Sub CreateSelectCommand()

        ' Format SQL Select
        Dim strWhere As String = Space(0)
        ' FIND FIRST returns jobs from the criteria onward, e.g. B returns BETA and every later
        ' code; any other type, such as CONTAINS, matches the text anywhere. Doubling single
        ' quotes keeps the criteria inside the SQL literal.
        If strTypeSearch = "FIND FIRST" Then
            strWhere = "Where JobCodeTable.JobCode  >= '" & Replace(strCriteria, "'", "''") & "' "
        Else
            strWhere = "Where JobCodeTable.JobCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
        End If
        ' Only the ACTIVE filter adds a clause; NO FILTER and any other value add nothing.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND JobCodeTable.Active = 1 "
        End If

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & _
                                    " Order By JobCodeTable.JobCode, CustomerCodeTable.CustomerCode;"

    End Sub


    ''' <summary>
    ''' The look queries always require Active = 1 whatever the current filter, so stepping skips
    ''' inactive jobs; the comparison is on the code text, not on JobID.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

        cmdSQLSelect.CommandText = "Select Top 1 JobID, JobCode From JobCodeTable " & _
                                        " Where JobCode  > '" & Replace(strCriteria, "'", "''") & "' " & _
                                        " AND JobCodeTable.Active = 1 " & _
                                        " Order By JobCode;"

    End Sub

    ''' <summary>
    ''' A strictly-below comparison with descending order returns the nearest earlier active code.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        cmdSQLSelect.CommandText = "Select Top 1 JobID, JobCode From JobCodeTable " & _
                                        " Where JobCode  < '" & Replace(strCriteria, "'", "''") & "' " & _
                                        " AND JobCodeTable.Active = 1 " & _
                                        " Order By JobCode DESC;"

    End Sub

    ''' <summary>
    ''' With &gt;=, an exact active match returns itself; otherwise the next active code comes back.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        cmdSQLSelect.CommandText = "Select Top 1 JobID, JobCode From JobCodeTable " & _
                                        " Where JobCode  >= '" & Replace(strCriteria, "'", "''") & "' " & _
                                        " AND JobCodeTable.Active = 1 " & _
                                        " Order By JobCode;"

    End Sub

    ''' <summary>
    ''' Looks up by JobID through Val of strCriteria, so 15 gives JobID = 15 and a non-numeric value
    ''' gives 0; unlike the other look queries it does not check Active.
    ''' </summary>
    Protected Overrides Sub CreateLookID()

        cmdSQLSelect.CommandText = "Select Top 1 JobID, JobCode From JobCodeTable " & _
                                        " Where JobID  = " & CStr(Val(strCriteria)) & _
                                        "  Order By JobID;"

    End Sub

    Protected Overrides Sub GetCurrentRow()

        Dim blnNoRow As Boolean = False

        ' A row counts as missing when it is Nothing, detached, or has a null second column; the
        ' ElseIf order keeps the later checks off a Nothing row.
        If IsNothing(drCurrentRow) Then
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNoRow = True
        End If

        If Not blnNoRow Then
            ' Get the fields' values from datarow in memory
            fldIntJobID = CType(drCurrentRow("JobID"), Integer)
            fldStrJobCode = CType(drCurrentRow("JobCode"), String)
        Else
            fldIntJobID = 0
            fldStrJobCode = Space(0)
        End If

    End Sub

    ''' <summary>
    ''' Returns a fixed label rather than a column name, whatever the sort order.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "Job"
        End Get
    End Property

    Public Overrides Sub InitializeClass()

        TableName = "JobCodeTable"

        ' Initial Filter if desired
        colFilters.Add("ACTIVE")
        colFilters.Add("NO FILTER")
        Filter = "ACTIVE"

        ' Initial Sort Order Required
        colSortOrders.Add(sortJobCode)
        SortOrder = sortJobCode

        ' Initial Search Types Available
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' Adds five read-only columns; a reused first style keeps any columns it already had, and
    ''' these are added after them.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim dgBoolColumn As DataGridBoolColumn
        Dim dgTableStyle As New DataGridTableStyle

        Dim strColTitle As String

        strColTitle = FieldName
        ' This reuses the grid's first table style when it has one.
        If dg.TableStyles.Count > 0 Then dgTableStyle = dg.TableStyles(0)

        Dim dgTextBoxColumn As New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "JobCode"
            .HeaderText = "Job Code"
            .ReadOnly = True
            .Width = 208
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerCode"
            .HeaderText = "Customer Code"
            .ReadOnly = True
            .Width = 208
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgBoolColumn = New DataGridBoolColumn
        With dgBoolColumn
            .Alignment = Windows.Forms.HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 60
        End With
        dgTableStyle.GridColumnStyles.Add(dgBoolColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Phone"
            .HeaderText = "Phone"
            .ReadOnly = True
            .Width = 90
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTextBoxColumn = New DataGridTextBoxColumn
        With dgTextBoxColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Fax"
            .HeaderText = "Fax"
            .ReadOnly = True
            .Width = 90
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextBoxColumn)

        dgTableStyle.MappingName = "JobCodeTable"
        ' The Contains check stops a reused style from being added twice.
        If Not dg.TableStyles.Contains(dgTableStyle) Then dg.TableStyles.Add(dgTableStyle)

    End Sub


    ''' <summary>
    ''' String criteria fits the quoted text comparisons on JobCode in the queries above.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' 0 = Alpha Criteria, 1 = Number Criteria
            TypeCriteria = eTypeCriteria.StringCriteria
        End Get
    End Property

End Class
