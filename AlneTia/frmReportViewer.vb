' Shows a Crystal Reports document in a maximized viewer form and reports any failure through the
' shared error dialog.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient

Public Class frmReportViewer

	'--- Crystal Reports
	Public Sub PreviewReport(ByVal cr As CRAXDRT.Report)

        ' The wait cursor set here is restored in Finally whether the preview succeeds or fails.
        Try

			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			SuspendLayout()

            ' Tabs, border and group tree are hidden, while the toolbar keeps its print, export,
            ' search and zoom controls.
            With Me.AxCRViewer91
                .DisplayGroupTree = False       '--- Turn off Group Tree
                .DisplayBorder = False          '--- Turn off Border
                .DisplayTabs = False            '--- Turn off Tabs
                .DisplayToolbar = True
                .EnableCloseButton = True
                .EnableExportButton = True
                .EnableGroupTree = True
                .EnableHelpButton = True
                .EnableNavigationControls = True
                .EnablePopupMenu = True
                .EnablePrintButton = True
                .EnableProgressControl = True
                .EnableRefreshButton = True
                .EnableSearchControl = True
                .EnableStopButton = True
                .EnableToolbar = True
                .EnableZoomControl = True
            End With

			Me.AxCRViewer91.ReportSource = cr
			Me.AxCRViewer91.ViewReport()
			Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
			Me.Show()
			ResumeLayout()

		Catch excptSQL As SqlException
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excptSQL
			frmError.ShowDialog()
			frmError.Dispose()

		Catch excptSys As Exception
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excptSys
			frmError.ShowDialog()
			frmError.Dispose()

		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default

		End Try

	End Sub
End Class
