' Gathers invoice report criteria and hands them to a report object. Load binds the four lookups
' to the connection and presets their first and last codes. When the base form raises PrintReport,
' the lookup texts are copied into clsRpt and GenerateReport runs, with any error shown in a
' dialog.
Option Strict Off
Option Explicit On

Imports FWRptControls
Imports AlneTia
Imports System.Data.SqlClient

Partial Public Class frmInvoiceReports
	Inherits frmRptStandard

	''' <summary>
	''' Shared for the form's life: the checkbox sets IncludeDescription at once, while the ranges
	''' are copied in only at print time.
	''' </summary>
	Private clsRpt As New clsInvoiceReports

	Private Sub chkIncludeDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
		If chkIncludeDescription.Checked Then
			clsRpt.IncludeDescription = True
		Else
			clsRpt.IncludeDescription = False
		End If
	End Sub

	Private Sub frmInvoiceReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strTemp As String
		strTemp = Space(0)
		Me.SuspendLayout()
		Me.Text = "Invoice Reports"
		lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookFirstCompany.GetFirstCode()
		lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookLastCompany.GetLastCode()
		lookFirst.InitializeLookup(SQLConnection, "InvoiceHeaderTable", Me, "INVOICE #")
		lookFirst.GetFirstCode()
		lookLast.InitializeLookup(SQLConnection, "InvoiceHeaderTable", Me, "INVOICE #")
		lookLast.GetLastCode()
		chkIncludeDescription.Checked = False
		Me.ResumeLayout()
	End Sub

	Private Sub frmInvoiceReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
		Try
			Me.Cursor = Cursors.WaitCursor
			clsRpt.Company = Company
			clsRpt.SQLConnection = SQLConnection
			clsRpt.FormName = Me.Name
			clsRpt.FirstCompany = lookFirstCompany.Text
			clsRpt.LastCompany = lookLastCompany.Text
			clsRpt.FirstCode = lookFirst.Text
			clsRpt.LastCode = lookLast.Text
			clsRpt.SortOrder = "INVOICE #"
			clsRpt.GenerateReport(cmdOutPut)
		Catch ex As SqlException
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = ex
			frmError.ShowDialog()
			frmError.Dispose()
		Catch ex As Exception
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = ex
			frmError.ShowDialog()
			frmError.Dispose()
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub
End Class
