Imports System.Data.SqlClient
Imports FWControls
Imports FWShared
Imports FWReportClass
Public Class frmTransferInventoryReports

	''' <summary>
	''' One report object lasts as long as the form, so settings from earlier prints carry over
	''' unless they are set again.
	''' </summary>
	Private clsRpt As New clsTransferRpts

	''' <summary>
	''' Only this handler sets IncludeDescription, and PrintReport leaves it as it is, so the
	''' checkbox state at the last click is what the report uses.
	''' </summary>
	Private Sub chkIncludeDescription_Click(sender As System.Object, e As System.EventArgs) Handles chkIncludeDescription.Click
		If chkIncludeDescription.Checked = True Then
			clsRpt.IncludeDescription = True
		Else
			clsRpt.IncludeDescription = False
		End If
	End Sub

	Private Sub frmTransferInventoryReports_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		Dim strFilter As String = Space(0)
		Dim filter

		Me.SuspendLayout()

		Me.Text = "Transfer Inventory Reports"

		' Each untyped item is turned into a String when it is assigned to strFilter.
		For Each filter In clsRpt.Filters
			strFilter = filter
			cmbFilter.Items.Add(strFilter)
			' cmbFilter is a DropDownList, so Text only accepts an existing item; setting it
			' each pass selects the current filter once that entry is added.
			cmbFilter.Text = clsRpt.Filter
		Next filter

		' Both lookups bind to the transfer header table first, so the first and last codes they
		' fetch come from that table.
		lookFirst.InitializeLookup(SQLConnection, "TransferHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")

		lookFirst.GetFirstCode()
		lookLast.InitializeLookup(SQLConnection, "TransferHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
		lookLast.GetLastCode()
		chkIncludeDescription.Checked = False
		FormMode = eFormMode.ReportMode
		Me.ResumeLayout()

	End Sub

	Private Sub frmTransferInventoryReports_PrintReport(cmdOutPut As String) Handles Me.PrintReport
		Try
			Me.Cursor = Cursors.WaitCursor
			Me.Text = "Transfer Inventory Reports"
			clsRpt.SystemID = SystemID
			clsRpt.Company = Company
			clsRpt.SQLConnection = Me.SQLConnection

			clsRpt.FormName = Me.Name

			' Bounds are read at print time, so edits made after load are used.
			clsRpt.FirstCode = lookFirst.Text
			clsRpt.LastCode = lookLast.Text

			clsRpt.Filter = cmbFilter.Text
			' The sort is fixed to the same column the lookups use.
			clsRpt.SortOrder = "TRANSACTION #"

			clsRpt.GenerateReport(cmdOutPut)
		Catch excpt As SqlException
			Dim e As New frmDisplayError
			e.SQLError = excpt
			e.ShowDialog()
			e.Dispose()
		Catch excpt As Exception
			Dim e As New frmDisplayError
			e.SystemError = excpt
			e.ShowDialog()
			e.Dispose()
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

End Class
