' Collects a company range and a transaction range from four lookups, plus a description option,
' and hands them to a transfer report object that builds the output. The load handler fills each
' range's two ends from the same table. A print request copies the current lookup text into the
' report object and calls GenerateReport. Any failure is shown in an error dialog.
Imports AlneTia

Public Class frmTransferInventoryReports
    Inherits FWRptConForms.frmRptStandard

    ''' <summary>
    ''' One instance lives as long as the form, so the description flag set by clicks carries over
    ''' to every later print.
    ''' </summary>
    Private clsRpt As New clsTransferRpts


    Private Sub chkIncludeDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked = True Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If

    End Sub

    Private Sub frmTransferInventoryReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strMinimumTime As String

        strMinimumTime = Space(0)

        Me.SuspendLayout()
        Me.Text = "Transfer Inventory Reports"

        lookFirstCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        lookFirst.InitializeLookup(Me.SQLConnection, "TransferHeaderTable", Me, "TRANSACTION #")
        lookFirst.GetFirstCode()
        lookLast.InitializeLookup(Me.SQLConnection, "TransferHeaderTable", Me, "TRANSACTION #")
        lookLast.GetLastCode()

        ' Setting Checked in code does not raise Click, so clsRpt.IncludeDescription is not
        ' changed here.
        chkIncludeDescription.Checked = False
        Me.ResumeLayout()

    End Sub

    Private Sub frmTransferInventoryReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try

            Me.Cursor = Cursors.WaitCursor
            Me.Text = "Transfer Inventory Reports"

            ' Values are read from the lookups at print time, so edits made after loading are
            ' used, while the sort order is fixed.
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text
            clsRpt.SortOrder = "TRANSACTION #"
            clsRpt.GenerateReport(cmdOutPut)


        Catch ex As SqlClient.SqlException

            ' This Catch comes before the general one because the first matching Catch wins, so
            ' SQL errors go to the SQLError property.
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
            frmError.Dispose()

        Catch ex As System.Exception

            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()

        Finally

            ' This runs even after an error dialog closes, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default

        End Try


    End Sub
End Class
