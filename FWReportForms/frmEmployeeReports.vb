' Employee report selection form. On load it fills the report-type, report-level and sort-order
' combo boxes from a report object, and later changes to those combos re-point the code-range
' lookups and rebuild the filter choices. When the base form raises PrintReport, the handler
' copies the selections and connection settings into that same object and asks it to generate
' output, showing any failure in an error dialog. The report object is the state shared by all
' handlers.
Imports FWReportClass
Imports FWShared

Public Class frmEmployeeReports
	Inherits FWReportForms.frmRptStandard

#Region "  Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()


		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region

#Region " Declarations "
	''' <summary>
	''' One report object lives for the form's lifetime. Load reads its lists and current values,
	''' and PrintReport overwrites its properties before each run.
	''' </summary>
	Dim clsRpt As New clsEmployeeRpts

#End Region

	Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
		SuspendLayout()
		' Each known sort order points both lookups at the matching table. Any other text leaves
		' the lookups untouched, so layout must be resumed before exiting.
		Select Case cmbSortOrder.Text
			Case "BY EMPLOYEE CODE"
				Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "EmployeeMasterTable", Me, Me.SecurityID, Me.SystemID, "NONE")
				Me.lookLastCode.InitializeLookup(Me.SQLConnection, "EmployeeMasterTable", Me, Me.SecurityID, Me.SystemID, "NONE")
			Case "BY DEPARTMENT CODE"
				Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "DepartmentCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
				Me.lookLastCode.InitializeLookup(Me.SQLConnection, "DepartmentCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
			Case "BY LOCATION CODE"
				Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
				Me.lookLastCode.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
			Case Else
				ResumeLayout()
				Exit Sub
		End Select

		' This is reached only after a table was assigned above. Each range boundary is then
		' seeded and enabled.
		Me.lookFirstCode.GetFirstCode()
		Me.lookFirstCode.Enabled = True

		Me.lookLastCode.GetLastCode()
		Me.lookLastCode.Enabled = True
		ResumeLayout()

	End Sub

	Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
		Dim strItem As String = Space(0)
		Dim cmb As FWControls.FWComboBox

		SuspendLayout()
		' The filter list is rebuilt on every change of report type. Expiry date starts disabled
		' and report level enabled, and the Else branch may flip both.
		cmbFilter.Items.Clear()
		cmbReportLevel.Enabled = True
		dExpireDate.Enabled = False
		Select Case cmbSelectReport.Text
			Case "EMPLOYEE MASTER REPORTS"
				cmb = cmbFilter
				cmb.Sorted = False
				For Each strItem In clsRpt.Filters
					cmb.Items.Add(strItem)
				Next
				' Index 0 is selected first, then the report object's stored filter is written
				' into the text.
				cmb.SelectedIndex = 0
				cmb.Enabled = True
				cmb.Text = clsRpt.Filter
				cmb = Nothing
			' Every other report type gets a fixed two-item filter and no report level. Only the
			' license and certification expiration report enables the expiry date.
			Case Else
				cmb = cmbFilter
				cmb.Items.Add("ALL EMPLOYEES")
				cmb.Items.Add("MECHANICS ONLY")
				cmb.SelectedIndex = 0
				cmb.Enabled = True
				cmb = Nothing
				If cmbSelectReport.Text = "LICENSE & CERTIFICATION EXPIRATION" Then
					dExpireDate.Enabled = True
				End If
				cmbReportLevel.Enabled = False
		End Select
		ResumeLayout()

	End Sub

	Private Sub frmEmployeeReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strItem As String = Space(0)
		Dim cmb As FWControls.FWComboBox

		SuspendLayout()
		Me.Text = "Employee Table Reports"
		Me.chkActiveOnly.Checked = True
		' The default expiry cutoff is one month ahead; loaded on 15 Jan, it shows 15 Feb.
		Me.dExpireDate.Text = DateAdd(DateInterval.Month, 1, Today)

		'Get combo items from Class and populate combo box.

		cmb = Me.cmbSelectReport
		' Each combo is filled unsorted from the report object's list, defaulted to its first
		' item, then given the object's current value.
		cmb.Sorted = False
		For Each strItem In clsRpt.TypeReports
			cmb.Items.Add(strItem)
		Next
		cmb.SelectedIndex = 0
		cmb.Enabled = True
		cmb.Text = clsRpt.TypeReport
		cmb = Nothing

		cmb = Me.cmbReportLevel
		cmb.Sorted = False
		For Each strItem In clsRpt.ReportLevels
			cmb.Items.Add(strItem)
		Next
		cmb.SelectedIndex = 0
		cmb.Enabled = True
		cmb.Text = clsRpt.ReportLevel
		cmb = Nothing

		cmb = Me.cmbSortOrder
		cmb.Sorted = False
		For Each strItem In clsRpt.SortOrders
			cmb.Items.Add(strItem)
		Next
		cmb.SelectedIndex = 0
		cmb.Enabled = True
		cmb.Text = clsRpt.SortOrder
		cmb = Nothing

		Me.FormMode = eFormMode.ReportMode
		ResumeLayout()
	End Sub


	Private Sub frmEmployeeReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
		Try
			Me.Cursor = Cursors.WaitCursor

			' Connection and identity values are copied on every print, so the report object
			' always uses the form's current settings.
			clsRpt.Company = Me.Company
			clsRpt.SQLConnection = Me.SQLConnection
			clsRpt.FormName = Me.Name
			clsRpt.SystemID = Me.SystemID

			clsRpt.FirstCode = Me.lookFirstCode.Text
			clsRpt.LastCode = Me.lookLastCode.Text
			clsRpt.SortOrder = Me.cmbSortOrder.Text
			clsRpt.ReportLevel = Me.cmbReportLevel.Text
			clsRpt.Filter = Me.cmbFilter.Text
			clsRpt.ActiveOnly = Me.chkActiveOnly.Checked
			clsRpt.TypeReport = Me.cmbSelectReport.Text
			' Expiry text that is not a date falls back to one month from today, the same default
			' used at load.
			If IsDate(Me.dExpireDate.Text) Then
				clsRpt.LastDate = CDate(Me.dExpireDate.Text)
			Else
				clsRpt.LastDate = DateAdd(DateInterval.Month, 1, Today)
			End If
			clsRpt.GenerateReport(cmdOutPut)

		Catch gstrExcept As SqlClient.SqlException
			' SqlException is caught before the general handler, which would otherwise take it.
			' The modal dialog is disposed once closed.
			Dim frmErrorMessage As New frmDisplayError
			frmErrorMessage.SQLError = gstrExcept
			frmErrorMessage.ShowDialog()
			frmErrorMessage.Dispose()

		Catch exError As Exception
			Dim frmErrorMessage As New frmDisplayError
			frmErrorMessage.SystemError = exError
			frmErrorMessage.ShowDialog()
			frmErrorMessage.Dispose()

		Finally
			' The cursor is restored whether generation succeeded or failed.
			Me.Cursor = Cursors.Default
		End Try
	End Sub

End Class
