' Lets the user choose a time tracker report, its sort order, detail level and a code and date
' range, then hands those choices to a shared report object for output. Loading fills the report
' types and selects the first one. That selection fills the sort order and level lists. Selecting
' a sort order then points both code lookups at the matching table and sets them to its first and
' last codes. Printing copies every control value into the report object before generating.
Option Strict Off
Option Explicit On

Imports GarroRo
Imports FWControls

Partial Public Class frmTimeTrackerReports
	Inherits frmRptStandard
	
#Region "Global Variable"
	''' <summary>
	''' One report object serves every print from this form; each print overwrites all of its inputs
	''' before generating.
	''' </summary>
	Dim clsRpt As New FWReportClass.clsPayrollTimeRpts
#End Region
	Private Sub cmbSortOrder_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
		' Every path out of this handler must call ResumeLayout to balance this SuspendLayout,
		' including the early exit below.
		Me.SuspendLayout()
		Select Case cmbSortOrder.Text
			' Date sort orders still bound the range by employee code, so they share the employee
			' lookup.
			Case "EMPLOYEE CODE", "BEGINNING DATE", "TRACK DATE"
				lookFirstCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
			Case "REPAIR CODE"
				lookFirstCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")
			' Any other text, such as an empty one, leaves the lookups untouched.
			Case Else
				Me.ResumeLayout()
				Exit Sub
		End Select
		' The range starts out covering every code, from the table's first code to its last.
		lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()
		Me.ResumeLayout()
	End Sub
	
	Private Sub cmbTypeReport_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTypeReport.SelectedIndexChanged
        ' Both lists are rebuilt from scratch, so a report type not matched below leaves them
        ' empty.
        cmbSortOrder.Items.Clear()
        cmbReportLevel.Items.Clear()
		Select Case cmbTypeReport.Text
            Case "PAYROLL TIME LIST"
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("EMPLOYEE CODE")
                    .Items.Add("BEGINNING DATE")
                    ' Setting the index raises the sort order change handler, which reloads the
                    ' code lookups for this choice.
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
            ' These two report types share their sort orders and add a totals level.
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
            ' Only employee code sorting is offered here, so the lookups always use the employee
            ' table.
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
	
	Private Sub frmTimeTrackerReports_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
		Dim strTypeReport As String
		
		' Space(0) gives an empty string.
		strTypeReport = Space(0)
		Me.SuspendLayout()
		Me.Text = "Time Tracker Reports"
		
		With cmbTypeReport
			.Sorted = False
            For Each strTypeReport In clsRpt.TypeReports
				.Items.Add(strTypeReport)
			Next
			' Assumes TypeReports yields at least one entry; selecting it runs the report type
			' handler, which fills the other lists.
			.SelectedIndex = 0
			.Enabled = True
		End With
		' The default date range runs from 01/01/1980 through today.
		dFirstDate.Text = "01/01/1980"
		dLastDate.Text = Today.ToShortDateString 
		
		Me.ResumeLayout()
		FormMode = FWShared.eFormMode.ReportMode

	End Sub
	
	''' <summary>
	''' The output command is passed unchanged to GenerateReport.
	''' </summary>
	Private Sub frmTimeTrackerReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
		Try
			Me.Cursor = Cursors.WaitCursor
			
			' pass in parameters
			
			clsRpt.SystemID = SystemID
			clsRpt.Company = Company
			clsRpt.SQLConnection = SQLConnection
			clsRpt.FormName = Me.Name
			' The codes come from the lookups' text, so they match whichever table the sort order
			' selected.
			clsRpt.FirstCode = lookFirstCode.Text
			clsRpt.LastCode = lookLastCode.Text
			clsRpt.FirstDate = dFirstDate.DateValue
			clsRpt.LastDate = dLastDate.DateValue
			clsRpt.TypeReport = cmbTypeReport.Text
			clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
			clsRpt.GenerateReport(cmdOutPut)

		Catch ex As System.Data.SqlClient.SqlException
            Dim x As New FWShared.frmDisplayError With {
                .SQLError = ex
            }
            x.ShowDialog()
            x.Dispose()
        Catch ex As Exception
            Dim x As New FWShared.frmDisplayError
            x.SystemError = ex
			x.ShowDialog()
			x.Dispose()
		Finally
			' The default cursor comes back whether the report succeeds or fails.
			Me.Cursor = Cursors.Default
		End Try
	End Sub
End Class
