' Collects report options and hands them to a job code report object for output. On load it fills
' the company range lookups, the report level list and the sort order list. The sort order chooses
' which table the code range lookups read from. On print, every selection is copied onto the
' report object before it generates output, and any exception is shown in an error dialog.
#Region "Imports statements"
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System
#End Region

Public Class frmJobCodeReports
    Inherits frmRptStandard

#Region "Private Declarations"
	''' <summary>
	''' One instance lives for the form's lifetime: it supplies the list choices at load and
	''' receives the settings on every print.
	''' </summary>
	Private clsRpt As New AlneTia.clsJobCodeRpts
#End Region
	
#Region "Control Events"
	Private Sub cmbSortOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSortOrder.SelectedIndexChanged

		' Only the exact text "BY JOB CODE" uses job codes; any other text, including an empty
		' one, uses customer codes.
		Select Case cmbSortOrder.Text
			Case "BY JOB CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "JobCodeTable", Me, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "JobCodeTable", Me, "NONE")

			Case Else
                lookFirstCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, "NONE")
		End Select

		' After re-initializing, the range is reset to span the whole chosen table, from first
		' code to last.
		lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()

	End Sub

	Private Sub frmJobCodeReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strTemp As String = Space(0)
		Me.SuspendLayout()

        Me.Text = "Job Code Reports"
        chkActiveOnly.Checked = True

        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()

        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        With cmbReportLevel
            .Sorted = False
            For Each strTemp In clsRpt.ReportLevels
                .Items.Add(strTemp)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

		With cmbSortOrder
			.Sorted = False
            For Each strTemp In clsRpt.SortOrders
                .Items.Add(strTemp)
            Next
			' Moving from -1 to 0 raises SelectedIndexChanged, which is what first sets up the
			' code range lookups; an empty SortOrders list would make this line throw.
			.SelectedIndex = 0
			.Enabled = True
		End With
		Me.ResumeLayout()
	End Sub
#End Region
#Region "Custom Event"
    Private Sub frmJobCodeReports_PrintReport(cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name()
            clsRpt.FirstCompany = Me.lookFirstCompany.Text
            clsRpt.LastCompany = Me.lookLastCompany.Text
            clsRpt.FirstCode = Me.lookFirstCode.Text
            clsRpt.LastCode = Me.lookLastCode.Text
            clsRpt.SortOrder = Me.cmbSortOrder.Text
            clsRpt.ReportLevel = Me.cmbReportLevel.Text
            clsRpt.ActiveOnly = Me.chkActiveOnly.Checked

            clsRpt.GenerateReport(cmdOutPut)

        Catch SQLCtrlError As SqlException

            ' SqlException is caught before Exception because it derives from it; reversing the
            ' order would route SQL errors to the general handler.
            Dim frmError As New FWRptShared.frmDisplayError

            frmError.SQLError = SQLCtrlError
            frmError.ShowDialog()
            frmError.Dispose()

        Catch SystemError As Exception

            Dim frmError As New FWRptShared.frmDisplayError

            frmError.SystemError = SystemError
            frmError.ShowDialog()
            frmError.Dispose()

        Finally
            ' In Finally so a failed report never leaves the wait cursor showing.
            Me.Cursor = Cursors.Default

        End Try
    End Sub
#End Region
End Class
