' Collects the parameters for two quick-receipt reports and passes them to a report object.
' Picking a report fills the sort-order list. Picking a sort order points the first/last code
' lookups at the matching table and presets them to that table's first and last codes. Printing
' copies every current control value into clsRpt, calls GenerateReport, and shows SQL or other
' errors in an error dialog.
Option Strict Off
Option Explicit On
Imports AlneTia
Public Class frmQuickReceiveInventoryReports
	Inherits frmRptStandard
	''' <summary>
	''' The same report object is kept for the life of the form. PrintReport refreshes most of its
	''' settings on each print, but IncludeDescription is set only by the checkbox handler.
	''' </summary>
	Private clsRpt As New clsQuickReceiptInventoryReports
	Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged
		Dim strSortOrder As String
		strSortOrder = cmbSortOrder.Text
		Select Case strSortOrder
			Case "LOCATION CODE"
				lookFirst.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
				lookLast.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
				lookFirst.Width = 206
				lookLast.Width = 206
			Case "VENDOR CODE"
				lookFirst.InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
				lookLast.InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
				lookFirst.Width = 206
				lookLast.Width = 206
			' This branch handles "RECEIPT #" and any other or empty sort text. It binds the
			' lookups to the receipt header column and uses a narrower width.
			Case Else
				lookFirst.InitializeLookup(SQLConnection, "ReceiveInventoryHeaderTable", Me, "RECEIPT #")
				lookLast.InitializeLookup(SQLConnection, "ReceiveInventoryHeaderTable", Me, "RECEIPT #")
				lookFirst.Width = 100
				lookLast.Width = 100
		End Select
		' After rebinding, the range starts out covering the whole table: the first code in
		' lookFirst and the last code in lookLast.
		lookFirst.GetFirstCode()
		lookLast.GetLastCode()
	End Sub
	
	Private Sub cmbSelectRpt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectRpt.SelectedIndexChanged
		Dim strReport As String
		' The list is cleared first so sort options from a previously chosen report don't pile up.
		' A report name that matches no case leaves the list empty.
		cmbSortOrder.Items.Clear()
		strReport = cmbSelectRpt.Text
		With cmbSortOrder
			Select Case strReport
				Case "QUICK RECEIPT"
					.Items.Add("RECEIPT #")
					.Text = "RECEIPT #"
				Case "QUICK RECEIVE LIST"
					.Items.Add("LOCATION CODE")
					.Items.Add("RECEIPT #")
					.Items.Add("VENDOR CODE")
					.Text = "LOCATION CODE"
			End Select
		End With
	End Sub
	
	''' <summary>
	''' PrintReport does not read this checkbox, so this handler is the only path by which the
	''' choice reaches clsRpt.
	''' </summary>
	Private Sub chkIncludeDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
		If chkIncludeDescription.Checked Then
			clsRpt.IncludeDescription = True
		Else
			clsRpt.IncludeDescription = False
		End If
	End Sub
	
	Private Sub frmQuickReceiveInventoryReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strOrder As String
		strOrder = Space(0)
		
		Me.SuspendLayout()
		
		With cmbSelectRpt.Items
			.Add("QUICK RECEIPT")
			.Add("QUICK RECEIVE LIST")
		End With
		cmbSelectRpt.Text = "QUICK RECEIPT"
		
		lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		Call lookFirstCompany.GetFirstCode()
		
		lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		Call lookLastCompany.GetLastCode()
		
		Me.Text = "Quick Receive Inventory Reports"
		' By default the date range runs from this fixed early date through today.
		dFirstDate.Text = "01/01/1990"
		dLastDate.Text = Today.ToShortDateString
		
		chkIncludeDescription.Checked = False
		Me.ResumeLayout()
	End Sub
	
	Private Sub frmQuickReceiveInventoryReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
		Try
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			clsRpt.Company = Company
			clsRpt.SQLConnection = SQLConnection
			clsRpt.FormName = Me.Name
			clsRpt.TypeReport = cmbSelectRpt.Text
			clsRpt.SortOrder = cmbSortOrder.Text
			clsRpt.FirstCompany = lookFirstCompany.Text
			clsRpt.LastCompany = lookLastCompany.Text
			clsRpt.FirstCode = lookFirst.Text
			clsRpt.LastCode = lookLast.Text
			clsRpt.FirstDate = dFirstDate.DateValue
			clsRpt.LastDate = dLastDate.DateValue
			
			' The extra parentheses pass cmdOutPut by value, so GenerateReport cannot change the
			' caller's variable.
			clsRpt.GenerateReport((cmdOutPut))
		Catch ex As System.Data.SqlClient.SqlException
			Dim SQLError As New FWRptShared.frmDisplayError
			SQLError.SQLError = ex
			SQLError.ShowDialog()
			SQLError.Dispose()
		Catch ex As Exception
			Dim SystemError As New FWRptShared.frmDisplayError
			SystemError.SystemError = ex
			SystemError.ShowDialog()
			SystemError.Dispose()
		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub
End Class
