' Collects a maintenance analysis report's settings (company, unit and code ranges, date range,
' report type, sort order and level) and hands them to one report object that builds the output.
' Picking a report type refills the sort-order list. Picking a sort order points both code-range
' lookups at the matching code table. On PrintReport every setting is copied into the report
' object before GenerateReport runs, and errors are shown in an error dialog.
#Region "Imports"

Imports System.Data.SqlClient
Imports AlneTia
Imports FWRptShared
Imports FWRptControls

#End Region

Public Class frmMaintenanceAnalysisReports

#Region "Variables"
	''' <summary>
	''' One instance serves the whole form: Load reads its TypeReports and ReportLevels lists, and
	''' each print overwrites its properties before generating.
	''' </summary>
	Dim clsRpt As New clsMaintenanceAnalysisRpts
#End Region

#Region "Combo Box Events"

	Private Sub cmbTypeReport_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedValueChanged
		Me.SuspendLayout()
		cmbSortOrder.Items.Clear()
		' Only these three types fill the sort list; any other type leaves it empty. For example,
		' "COST CODE REPORT" gives COST CODE, DEPARTMENT CODE, UNIT ID, with COST CODE selected.
		Select Case cmbTypeReport.Text
			Case "ASSEMBLY CODE REPORT"
				With cmbSortOrder
					.Sorted = False
					.Items.Add("ASSEMBLY CODE")
					.Items.Add("DEPARTMENT CODE")
					.Items.Add("UNIT ID")
					' Setting SelectedIndex raises cmbSortOrder's SelectedValueChanged, so the
					' code lookups are bound to the report's own code table at once.
					.SelectedIndex = 0
					.Enabled = True
				End With

			Case "COST CODE REPORT"
				With cmbSortOrder
					.Sorted = False
					.Items.Add("COST CODE")
					.Items.Add("DEPARTMENT CODE")
					.Items.Add("UNIT ID")
					.SelectedIndex = 0
					.Enabled = True
				End With

			Case "REPAIR CODE REPORT"
				With cmbSortOrder
					.Sorted = False
					.Items.Add("REPAIR CODE")
					.Items.Add("DEPARTMENT CODE")
					.Items.Add("UNIT ID")
					.SelectedIndex = 0
					.Enabled = True
				End With

		End Select
		Me.ResumeLayout()
	End Sub

	Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
		Me.SuspendLayout()
		lookFirstCode.Enabled = True
		lookLastCode.Enabled = True

		' "UNIT ID" or an empty selection reaches Case Else, which disables both code lookups and
		' skips GetFirstCode/GetLastCode. Their current text is still sent as FirstCode/LastCode
		' at print time.
		Select Case cmbSortOrder.Text
			Case "DEPARTMENT CODE"
				lookFirstCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
			Case "ASSEMBLY CODE"
				lookFirstCode.InitializeLookup(SQLConnection, "AssemblyCodeTable", Me, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "AssemblyCodeTable", Me, "NONE")
			Case "COST CODE"
				lookFirstCode.InitializeLookup(SQLConnection, "CostCodeTable", Me, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "CostCodeTable", Me, "NONE")
			Case "REPAIR CODE"
				lookFirstCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, "NONE")
			Case Else
				lookFirstCode.Enabled = False
				lookLastCode.Enabled = False
				' The early exit must resume layout itself to balance the SuspendLayout above.
				Me.ResumeLayout()
				Exit Sub
		End Select
		' By default the range runs from the table's first code to its last.
		lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()
		Me.ResumeLayout()
	End Sub

#End Region

#Region "Form Events"

	Private Sub frmMaintenanceAnalysisReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strReportTypes As String = Space(0)

		Me.SuspendLayout()

		Me.Text = "Maintenance Analysis Reports"	'Set form Caption

		'set up the type report combo box
		With Me.cmbTypeReport
			.Sorted = False
			For Each strReportTypes In clsRpt.TypeReports
				.Items.Add(strReportTypes)
			Next
			' Selecting index 0 starts the type handler, which fills the sort order and then the
			' code lookups. An empty TypeReports list would make this assignment throw.
			.SelectedIndex = 0
			.Enabled = True
		End With

		With cmbReportLevel
			.Sorted = False
			For Each strReportTypes In clsRpt.ReportLevels
				.Items.Add(strReportTypes)
			Next
			.SelectedIndex = 0
			.Enabled = True
		End With

		lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookFirstCompany.GetFirstCode()
		lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookLastCompany.GetLastCode()

		lookFirstUnit.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
		lookLastUnit.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
		lookFirstUnit.GetFirstCode()
		lookLastUnit.GetLastCode()

		' By default the dates run from a fixed start up to today.
		dFirstDate.Text = "01/01/1980"
		dLastDate.Text = Today.ToShortDateString

		Me.ResumeLayout()
	End Sub
#End Region

#Region "Print"
	Private Sub frmMaintenanceAnalysisReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
		Try
			Cursor = Cursors.WaitCursor
			clsRpt.Company = Company
			clsRpt.SQLConnection = SQLConnection
			clsRpt.FormName = Me.Name
			clsRpt.FirstCompany = lookFirstCompany.Text
			clsRpt.LastCompany = lookLastCompany.Text
			clsRpt.FirstCode = lookFirstCode.Text
			clsRpt.LastCode = lookLastCode.Text
			' FirstCode2/LastCode2 carry the unit range.
			clsRpt.FirstCode2 = lookFirstUnit.Text
			clsRpt.LastCode2 = lookLastUnit.Text
			clsRpt.FirstDate = dFirstDate.DateValue
			clsRpt.LastDate = dLastDate.DateValue
			clsRpt.TypeReport = cmbTypeReport.Text
			clsRpt.SortOrder = cmbSortOrder.Text
			clsRpt.ReportLevel = cmbReportLevel.Text

			clsRpt.GenerateReport(cmdOutPut)

		Catch ex As SqlException
			' SqlException is caught before the general Exception, so database errors reach the
			' dialog's SQLError property rather than SystemError.
			Dim frmE As New frmDisplayError
			frmE.SQLError = ex
			frmE.ShowDialog()
			frmE.Dispose()
		Catch ex As Exception
			Dim frmE As New frmDisplayError
			frmE.SystemError = ex
			frmE.ShowDialog()
			frmE.Dispose()
		Finally
			' The cursor is restored whether generation succeeds or fails.
			Cursor = Cursors.Default
		End Try
	End Sub
#End Region

End Class
