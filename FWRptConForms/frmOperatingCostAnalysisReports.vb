' Report-selection form that fills its report-type and sort-order combos from clsRpt, defaults the
' company and date ranges, and rebinds the first/last code lookups to the table matching the
' chosen sort order. When the base form raises PrintReport, each selection is copied onto clsRpt,
' which then generates the output.
Option Strict Off
Option Explicit On

Public Class frmOperatingCostAnalysisReports
	Inherits frmRptStandard

	''' <summary>
	''' One report object serves the form's lifetime: Load reads its lists, PrintReport sets its
	''' properties before each GenerateReport.
	''' </summary>
	Private clsRpt As New AlneTia.clsOperatingCostAnalysisRpts

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
		Me.SuspendLayout()

		' Any other sort text leaves the lookups bound as before, resuming layout to balance
		' SuspendLayout.
		Select Case cmbSortOrder.Text
			Case "UNIT ID"
				lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
			Case "DEPARTMENT CODE"
				lookFirstCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
				lookLastCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
			Case Else
				Me.ResumeLayout()
				Exit Sub
		End Select

		' After rebinding, the range defaults to the table's first and last codes.
		lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()

		Me.ResumeLayout()

	End Sub

	Private Sub frmOperatingCostAnalysisReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strItem As String = Space(0)
		Me.SuspendLayout()

		Me.Text = "Operating Cost Reports"

		'FILL IN THE COMBO
		With cmbTypeReport
			.Sorted = False

			For Each strItem In clsRpt.TypeReports
				.Items.Add(strItem)
			Next

			.SelectedIndex = 0
			.Enabled = True
		End With

		With cmbSortOrder
			.Sorted = False

			For Each strItem In clsRpt.SortOrders
				.Items.Add(strItem)
			Next

			' Selecting index 0 raises SelectedValueChanged, binding the code lookups during Load;
			' an empty list would throw here.
			.SelectedIndex = 0
			.Enabled = True
		End With

		lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookFirstCompany.GetFirstCode()
		lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookLastCompany.GetLastCode()

		dFirstDate.Text = "01/01/1980"
		dLastDate.Text = Today.ToShortDateString

		Me.ResumeLayout()

	End Sub

	Private Sub frmOperatingCostAnalysisReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
		Try
			Me.Cursor = Cursors.WaitCursor

			With clsRpt
				.Company = Company
				.SQLConnection = SQLConnection
				.FormName = Me.Name
				.FirstCompany = lookFirstCompany.Text
				.LastCompany = lookLastCompany.Text
				.FirstCode = lookFirstCode.Text
				.LastCode = lookLastCode.Text
				.FirstDate = dFirstDate.DateValue
				.LastDate = dLastDate.DateValue
				.TypeReport = cmbTypeReport.Text
				.SortOrder = cmbSortOrder.Text
				.GenerateReport(cmdOutPut)
			End With

		Catch exSQL As System.Data.SqlClient.SqlException
			' SQL errors use SQLError; other exceptions use SystemError below.
			Dim rptError As New FWRptShared.frmDisplayError
			rptError.SQLError = exSQL
			rptError.ShowDialog()
			rptError.Dispose()

		Catch ex As Exception
			Dim rptError As New FWRptShared.frmDisplayError
			rptError.SystemError = ex
			rptError.ShowDialog()
			rptError.Dispose()

		Finally
			' Restores the cursor whether generation succeeded or failed.
			Me.Cursor = Cursors.Default

		End Try

	End Sub

End Class
