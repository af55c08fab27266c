' Drives a unit cost analysis report form: the user picks a report type, a report level, a sort
' order, company and code ranges, and two dates, and the form hands these to the report object
' when the inherited PrintReport event fires. The three combo boxes depend on each other: the
' report type decides which levels and sort orders exist, and the level narrows the sort orders
' again. The sort order decides which table the two code lookups read. Load fills the type list
' first, and selecting its first entry sets off the other handlers in turn.
Imports AlneTia
Imports FWRptShared
Imports FWRptControls
Public Class frmUnitCostAnalysisReports
    Inherits frmRptStandard
    ''' <summary>
    ''' Report object that holds the selections and builds the output; the same instance is reused
    ''' for every print from this form.
    ''' </summary>
    Private clsRpt As New clsUnitCostAnalysisRpts
#Region "EVENTS"
    ''' <summary>
    ''' Points both code lookups at the table that matches the chosen sort order, then fills them
    ''' with the first and last codes so the range covers everything by default.
    ''' </summary>
    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Me.SuspendLayout()
        Select Case Me.cmbSortOrder.Text
            Case "UNIT ID"
                Me.lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
            Case "DEPARTMENT CODE"
                Me.lookFirstCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
            Case "LOCATION CODE"
                Me.lookFirstCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
            Case "MODEL CODE"
                Me.lookFirstCode.InitializeLookup(SQLConnection, "ModelCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(SQLConnection, "ModelCodeTable", Me, "NONE")
            Case "CUSTOMER CODE"
                Me.lookFirstCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, "NONE")
            ' An empty or unknown sort order leaves the lookups as they were, so layout is resumed
            ' here to keep SuspendLayout and ResumeLayout paired on this early exit.
            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select
        Me.lookFirstCode.GetFirstCode()
        Me.lookLastCode.GetLastCode()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Both dependent lists are cleared before refilling, so switching report type never leaves
    ''' entries from the previous type behind.
    ''' </summary>
    Private Sub cmbTypeReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedIndexChanged
        Me.cmbSortOrder.Items.Clear()
        Me.cmbReportLevel.Items.Clear()

        Select Case Me.cmbTypeReport.Text
            ' Cost-per reports offer five sort orders and three levels; setting SelectedIndex to 0
            ' raises the sort order and level handlers, which rebind the lookups.
            Case "COST PER MILE REPORT", "COST PER HOUR REPORT", "COST PER OTHER METER REPORT"
                With Me.cmbSortOrder
                    .Sorted = False
                    .Items.Add("UNIT ID")
                    .Items.Add("DEPARTMENT CODE")
                    .Items.Add("LOCATION CODE")
                    .Items.Add("MODEL CODE")
                    .Items.Add("CUSTOMER CODE")
                    .SelectedIndex = 0
                End With
                With Me.cmbReportLevel
                    .Sorted = False
                    .Items.Add("TOTALS REPORT")
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
            ' Meter and down time reports support only a UNIT ID sort and a SUMMARY level.
            Case "ODOMETER REPORT", "HOUR METER REPORT", "OTHER METER REPORT", "UNIT DOWN TIME REPORT"
                With Me.cmbSortOrder
                    .Sorted = False
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                End With
                With Me.cmbReportLevel
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the sort order list whenever the level changes; reselecting index 0 raises the sort
    ''' order handler again, so the lookups end up bound to unit IDs or to the first listed sort.
    ''' </summary>
    Private Sub cmbReportLevel_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReportLevel.SelectedValueChanged
        Me.cmbSortOrder.Items.Clear()
        Select Case Me.cmbTypeReport.Text
            Case "COST PER MILE REPORT", "COST PER HOUR REPORT", "COST PER OTHER METER REPORT"
                Select Case Me.cmbReportLevel.Text
                    Case "TOTALS REPORT"
                        With Me.cmbSortOrder
                            .Sorted = False
                            .Items.Add("UNIT ID")
                            .Items.Add("DEPARTMENT CODE")
                            .Items.Add("LOCATION CODE")
                            .Items.Add("MODEL CODE")
                            .Items.Add("CUSTOMER CODE")
                            .SelectedIndex = 0
                        End With
                    ' SUMMARY and DETAIL cost reports can only be sorted by UNIT ID; only TOTALS
                    ' keeps the grouping choices.
                    Case Else
                        With Me.cmbSortOrder
                            .Sorted = False
                            .Items.Add("UNIT ID")
                            .SelectedIndex = 0
                        End With
                End Select
            Case "ODOMETER REPORT", "HOUR METER REPORT", "OTHER METER REPORT", "UNIT DOWN TIME REPORT"
                With Me.cmbSortOrder
                    .Sorted = False
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Space(0) is an empty string; strTemp only serves as the loop variable.
    ''' </summary>
    Private Sub frmUnitCostAnalysisReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTemp As String = Space(0)
        Me.SuspendLayout()
        Me.Text = "Unit Cost Analysis Reports"
        With Me.cmbTypeReport
            .Sorted = False
            ' TypeReports must yield at least one entry, or setting SelectedIndex to 0 below
            ' throws; that selection raises cmbTypeReport_SelectedIndexChanged and fills the
            ' dependent lists.
            For Each strTemp In Me.clsRpt.TypeReports
                .Items.Add(strTemp)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With
        Me.lookFirstCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        Me.lookFirstCompany.GetFirstCode()
        Me.lookLastCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        Me.lookLastCompany.GetLastCode()
        ' Builds month/day/year text without zero padding, e.g. month 3 of year Y gives "3/01/Y";
        ' the next line gives "01/01/Y".
        Me.dFirstDayMonth.Text = CStr(Today.Month) & "/01/" & CStr(Today.Year)
        Me.dFirstDayYear.Text = "01/01/" & CStr(Today.Year)
        Me.ResumeLayout()
    End Sub
#End Region

    ''' <summary>
    ''' Copies every selection into the report object just before generating, so it always reflects
    ''' the form's current state; SqlException is caught ahead of the general Exception so database
    ''' errors reach the error dialog through its SQL-specific property.
    ''' </summary>
    Private Sub frmUnitCostAnalysisReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.clsRpt.Company = Me.Company
            Me.clsRpt.SQLConnection = Me.SQLConnection
            Me.clsRpt.FormName = Me.Name
            Me.clsRpt.FirstCompany = Me.lookFirstCompany.Text
            Me.clsRpt.LastCompany = Me.lookLastCompany.Text
            Me.clsRpt.FirstCode = Me.lookFirstCode.Text
            Me.clsRpt.LastCode = Me.lookLastCode.Text
            Me.clsRpt.FirstDate = Me.dFirstDayMonth.DateValue
            Me.clsRpt.LastDate = Me.dFirstDayYear.DateValue
            Me.clsRpt.TypeReport = Me.cmbTypeReport.Text
            Me.clsRpt.SortOrder = Me.cmbSortOrder.Text
            Me.clsRpt.ReportLevel = Me.cmbReportLevel.Text
            Me.clsRpt.GenerateReport(cmdOutPut)
        Catch SQLError As SqlClient.SqlException
            Dim dlgErr As New frmDisplayError
            dlgErr.SQLError = SQLError
            dlgErr.ShowDialog()
            dlgErr.Dispose()
        Catch Excep As Exception
            Dim dlgErr As New frmDisplayError
            dlgErr.SystemError = Excep
            dlgErr.ShowDialog()
            dlgErr.Dispose()
        Finally
            ' Runs on success and on both error paths, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
