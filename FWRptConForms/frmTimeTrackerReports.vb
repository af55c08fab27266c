' Lets the user pick a time-tracking report type, sort order, detail level, company range, code
' range and date range, then passes them to a report generator. Choosing a report type refills the
' sort-order and level lists. Setting the sort order's first item then raises the sort-order
' handler, which points both code lookups at the employee or repair-code table. On print, every
' current selection is copied onto one shared generator object before it builds the report.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class frmTimeTrackerReports
	Inherits FWRptConForms.frmRptStandard
	
	
	''' <summary>
	''' Created once with the form and reused for every print; each print overwrites all of its
	''' properties before generating.
	''' </summary>
	Private clsRpt As New AlneTia.clsPayrollTimeRpts
	
	Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
		Dim cmbTemp As String
		' Layout is suspended while both lookups reload, and every exit path resumes it so the
		' calls stay balanced.
		Me.SuspendLayout()
		cmbTemp = cmbSortOrder.Text
		Select Case cmbTemp
			' Sorting by either date option still ranges over employees, so these share the
			' employee table with the employee-code sort.
			Case "EMPLOYEE CODE", "BEGINNING DATE", "TRACK DATE"
				lookFirstCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
			Case "REPAIR CODE"
				lookFirstCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, "NONE")
			' An empty or unrecognised sort order leaves the lookups as they were.
			Case Else
				Me.ResumeLayout()
				Exit Sub
		End Select
		' Defaults the range to span the whole table, from its first code to its last.
		lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()
		Me.ResumeLayout()
	End Sub
	
	Private Sub cmbTypeReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedIndexChanged
		Dim cmbTemp As String
		' Both lists are emptied first so a report type with no matching case leaves them blank
		' rather than stale.
		cmbSortOrder.Items.Clear()
		cmbReportLevel.Items.Clear()
		cmbTemp = cmbTypeReport.Text
		Select Case cmbTemp
			Case "PAYROLL TIME LIST"
				With cmbSortOrder
					.Sorted = False
					.Items.Add("EMPLOYEE CODE")
					.Items.Add("BEGINNING DATE")
					' Setting the index raises the sort-order change handler, so the code lookups
					' are rebuilt for the new first sort option.
					.SelectedIndex = 0
				End With
				With cmbReportLevel
					.Sorted = False
					.Items.Add("SUMMARY REPORT")
					.Items.Add("DETAIL REPORT")
					.SelectedIndex = 0
					.Enabled = True
				End With
			Case "TIME TRACKER LIST"
				With cmbSortOrder
					.Sorted = False
					.Items.Add("EMPLOYEE CODE")
					.Items.Add("TRACK DATE")
					.SelectedIndex = 0
				End With
				With cmbReportLevel
					.Sorted = False
					.Items.Add("SUMMARY REPORT")
					.Items.Add("DETAIL REPORT")
					.SelectedIndex = 0
					.Enabled = True
				End With
			Case "EMPLOYEE PRODUCTIVITY REPORT"
				With cmbSortOrder
					.Sorted = False
					.Items.Add("REPAIR CODE")
					.Items.Add("EMPLOYEE CODE")
					.SelectedIndex = 0
				End With
				With cmbReportLevel
					.Sorted = False
					.Items.Add("SUMMARY REPORT")
					.Items.Add("DETAIL REPORT")
					.SelectedIndex = 0
					.Enabled = True
				End With
			' These two types alone, with the payroll variance report, offer a third totals level.
			Case "TIME TRACKER REPORTS", "REPAIR CODE VARIANCE REPORT"
				With cmbSortOrder
					.Sorted = False
					.Items.Add("EMPLOYEE CODE")
					.Items.Add("REPAIR CODE")
					.SelectedIndex = 0
				End With
				With cmbReportLevel
					.Sorted = False
					.Items.Add("SUMMARY REPORT")
					.Items.Add("DETAIL REPORT")
					.Items.Add("TOTALS REPORT")
					.SelectedIndex = 0
					.Enabled = True
				End With
			Case "PAYROLL TIME VARIANCE REPORT"
				With cmbSortOrder
					.Sorted = False
					.Items.Add("EMPLOYEE CODE")
					.SelectedIndex = 0
				End With
				With cmbReportLevel
					.Sorted = False
					.Items.Add("SUMMARY REPORT")
					.Items.Add("DETAIL REPORT")
					.Items.Add("TOTALS REPORT")
					.SelectedIndex = 0
					.Enabled = True
				End With
		End Select
	End Sub
	Private Sub frmTimeTrackerReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim strReports As String = Space(0)
		Me.SuspendLayout()
		Me.Text = "Time Tracker Reports"
		With cmbTypeReport
			.Sorted = False
			For Each strReports In clsRpt.TypeReports
				.Items.Add(strReports)
			Next 
			' Selecting the first type raises the type handler, which fills the sort and level
			' lists before the company lookups below are set up.
			.SelectedIndex = 0
			.Enabled = True
		End With
		lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookFirstCompany.GetFirstCode()
		lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookLastCompany.GetLastCode()
		' The date range defaults from a fixed early start through today, so all history is
		' included unless narrowed.
		dFirstDate.Text = "01/01/1980"
		dLastDate.Text = Today.ToShortDateString
		Me.ResumeLayout()
	End Sub
	
	Private Sub frmTimeTrackerReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
		Try 
			
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			' All criteria are read from the controls at print time, so whatever is on screen when
			' print is requested is what gets reported.
			clsRpt.Company = Company
			clsRpt.SQLConnection = SQLConnection
			clsRpt.FormName = Me.Name
			clsRpt.FirstCompany = lookFirstCompany.Text
			clsRpt.LastCompany = lookLastCompany.Text
			clsRpt.FirstCode = lookFirstCode.Text
			clsRpt.LastCode = lookLastCode.Text
			clsRpt.FirstDate = dFirstDate.DateValue
			clsRpt.LastDate = dLastDate.DateValue
			clsRpt.TypeReport = cmbTypeReport.Text
			clsRpt.SortOrder = cmbSortOrder.Text
			clsRpt.ReportLevel = cmbReportLevel.Text
			clsRpt.GenerateReport(cmdOutPut)
		Catch ex As System.Data.SqlClient.SqlException
			Dim dispError As New FWRptShared.frmDisplayError
			dispError.SQLError = ex
			dispError.ShowDialog()
			dispError.Dispose()
		Catch ex As Exception
			Dim dispError As New FWRptShared.frmDisplayError
			dispError.SystemError = ex
			dispError.ShowDialog()
			dispError.Dispose()
		Finally
			' Restores the cursor whether generation succeeded or an error dialog was shown.
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub
End Class
