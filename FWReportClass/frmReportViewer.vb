' Shows a finished report in a maximized form that hosts a report viewer control. PreviewReport
' turns on the viewer's toolbar buttons, hides the group tree, border and tabs, binds the report,
' and shows the form without blocking. Any failure opens frmDisplayError as a modal dialog, and
' the wait cursor is restored on every path.
Option Strict Off
Option Explicit On

Imports SystemParameterBusiness
Imports FWShared
Public Class frmReportViewer

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Layout is suspended while the viewer properties are set and resumed after Show, so the form
    ''' repaints once with the final settings.
    ''' </summary>
    Public Sub PreviewReport(ByVal cr As CRAXDRT.Report)
        Try

            Cursor = Cursors.WaitCursor
            SuspendLayout()

            'select the command button setting for the report viewer
            With AxCRViewer91
                .DisplayGroupTree = False
                .DisplayBorder = False
                .DisplayTabs = False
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

            'set the selected report.
            AxCRViewer91.ReportSource = cr
            ' ViewReport is called after ReportSource is assigned, because it renders whatever
            ' source is bound at that moment.
            AxCRViewer91.ViewReport()

            ' maximize the screen
            WindowState = System.Windows.Forms.FormWindowState.Maximized

            ' view the report
            Show()
            ResumeLayout()
            Exit Sub
        Catch SQLException As SqlClient.SqlException
            Dim localfrmDisplayError As New frmDisplayError()
            localfrmDisplayError.SQLError = SQLException
            localfrmDisplayError.ShowDialog()
            localfrmDisplayError.Dispose()
            Exit Sub
        Catch except As Exception
            Dim localfrmDisplayError As New frmDisplayError()
            localfrmDisplayError.SystemError = except
            localfrmDisplayError.ShowDialog()
            localfrmDisplayError.Dispose()
            Exit Sub
        Finally
            ' This runs after either Catch block and after the normal Exit Sub as well.
            Cursor = Cursors.Default
        End Try

    End Sub
End Class
