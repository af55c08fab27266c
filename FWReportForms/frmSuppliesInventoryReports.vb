''' <summary>
''' Produces a supplies report for a range of transaction numbers. On load, the form lists the
''' report object's filters and sets the two lookups to the first and last codes in
''' SuppliesHeaderTable. The checkbox sets a description flag on that same object. When the base
''' form raises PrintReport, the form copies the connection, range and filter into the object and
''' generates the report to the given destination, showing any error in a dialog.
''' </summary>
Public Class frmSuppliesInventoryReports
	Inherits FWReportForms.frmRptStandard
	Private clsRpt As New FWReportClass.clsSuppliesRpts

	Private Sub chkIncludeDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
		If chkIncludeDescription.Checked = True Then
			clsRpt.IncludeDescription = True
		Else
			clsRpt.IncludeDescription = False
		End If
	End Sub

	Private Sub frmSuppliesInventoryReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strItem As String = Space(0) 'used as temp varible to dynmacly creat filters
		Me.SuspendLayout()

		' Set the caption of the form
		Me.Text = "Supplies Report"
		'get the filters for the report and put them in the combo box
		For Each strItem In clsRpt.Filters
			cmbFilter.Items.Add(strItem)
			' Setting the text inside the loop leaves the combo showing the report object's
			' current filter once every filter is listed.
			cmbFilter.Text = clsRpt.Filter
		Next

		' Both lookups use the same table and column, so the default range runs from the first
		' code to the last.
		lookFirst.InitializeLookup(SQLConnection, "SuppliesHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
		lookFirst.GetFirstCode()
		lookLast.InitializeLookup(SQLConnection, "SuppliesHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
		lookLast.GetLastCode()

		chkIncludeDescription.Checked = False

		FormMode = FWShared.eFormMode.ReportMode
		Me.ResumeLayout()
	End Sub

	Private Sub frmSuppliesInventoryReports_PrintReport(ByVal strTo As String) Handles MyBase.PrintReport
		Try

			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			clsRpt.SystemID = SystemID
			clsRpt.Company = Company
			clsRpt.SQLConnection = SQLConnection
			clsRpt.FormName = Me.Name
			' These are copied on every print, so changes the user makes between prints reach the
			' report.
			clsRpt.FirstCode = lookFirst.Text
			clsRpt.LastCode = lookLast.Text
			clsRpt.Filter = cmbFilter.Text
			clsRpt.SortOrder = "TRANSACTION #"
			clsRpt.GenerateReport(strTo)

		Catch ex As System.Data.SqlClient.SqlException
			Dim frmError As New FWShared.frmDisplayError
			frmError.SQLError = ex
			frmError.ShowDialog()
			frmError.Dispose()
		Catch ex As Exception
			Dim frmError As New FWShared.frmDisplayError
			frmError.SystemError = ex
			frmError.ShowDialog()
			frmError.Dispose()
		Finally
			' The cursor is restored whether the report succeeds or fails.
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

	End Sub
End Class
