' A report form for supplies transactions. On load it sets up two range pairs, one for companies
' and one for transaction numbers. When PrintReport is raised it copies those ranges, the
' connection and the company into a form-level report object and asks it to generate output.
' Errors are shown in a dialog, and the cursor is always restored.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmSuppliesInventoryReports
    Inherits frmRptStandard
	Dim clsRpt As New AlneTia.clsSuppliesRpts

	Private Sub chkIncludeDescription_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIncludeDescription.Click
		If chkIncludeDescription.Checked Then
			clsRpt.IncludeDescription = True
		Else
			clsRpt.IncludeDescription = False
		End If

	End Sub

    Private Sub frmSuppliesInventoryReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strCompany As String = Space(000)

        Me.SuspendLayout()
        Me.Text = "Supplies Report"

        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        lookFirst.InitializeLookup(SQLConnection, "SuppliesHeaderTable", Me, "TRANSACTION #")
        lookFirst.GetFirstCode()
        lookLast.InitializeLookup(SQLConnection, "SuppliesHeaderTable", Me, "TRANSACTION #")
        lookLast.GetLastCode()

        ' Setting Checked in code raises CheckedChanged, not Click, so the report's description
        ' flag is left untouched here.
        chkIncludeDescription.Checked = False
        Me.ResumeLayout()
    End Sub

    Private Sub frmSuppliesInventoryReports_PrintReport(ByVal cmdOutPut As String) Handles MyClass.PrintReport
        Dim ex As SqlException
        Dim sysEx As System.Exception
        Try

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text
            ' The sort is fixed to the same key the transaction lookups use.
            clsRpt.SortOrder = "TRANSACTION #"
            clsRpt.GenerateReport(cmdOutPut)

        Catch ex
            Dim eMsg As New FWRptShared.frmDisplayError
            eMsg.SQLError = ex
            eMsg.ShowDialog()
            eMsg.Dispose()
        Catch sysEx
            Dim eMsg As New FWRptShared.frmDisplayError
            eMsg.SystemError = sysEx
            eMsg.ShowDialog()
            eMsg.Dispose()
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class
