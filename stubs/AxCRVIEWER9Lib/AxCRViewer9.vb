' Stand-in for the Crystal Reports 9 viewer control (an ActiveX control, a renderer that can't be
' had here; Mono's AxHost can't host one). A plain control: ViewReport shows the report source's
' title, header texts and rows as read-only text. The Display*/Enable* settings are kept; it has
' no toolbar, tabs or group tree of its own.
Imports System.ComponentModel

Public Class AxCRViewer9
    Inherits UserControl
    Implements ISupportInitialize

    Private WithEvents txtReport As New TextBox

    Public Sub New()
        txtReport.Multiline = True
        txtReport.ReadOnly = True
        txtReport.WordWrap = False
        txtReport.ScrollBars = ScrollBars.Both
        txtReport.Font = New Font(FontFamily.GenericMonospace, 9)
        txtReport.Dock = DockStyle.Fill
        Controls.Add(txtReport)
    End Sub

    ''' <summary>The saved state of the control from the form's resources; kept as given.</summary>
    Public Property OcxState() As AxHost.State

    Public Property ReportSource() As Object

    Public Property DisplayGroupTree() As Boolean
    Public Property DisplayBorder() As Boolean
    Public Property DisplayTabs() As Boolean
    Public Property DisplayToolbar() As Boolean
    Public Property EnableCloseButton() As Boolean
    Public Property EnableExportButton() As Boolean
    Public Property EnableGroupTree() As Boolean
    Public Property EnableHelpButton() As Boolean
    Public Property EnableNavigationControls() As Boolean
    Public Property EnablePopupMenu() As Boolean
    Public Property EnablePrintButton() As Boolean
    Public Property EnableProgressControl() As Boolean
    Public Property EnableRefreshButton() As Boolean
    Public Property EnableSearchControl() As Boolean
    Public Property EnableStopButton() As Boolean
    Public Property EnableToolbar() As Boolean
    Public Property EnableZoomControl() As Boolean

    ''' <summary>Shows the report set as ReportSource.</summary>
    Public Sub ViewReport()
        txtReport.Lines = CType(ReportSource, CRAXDRT.Report).RenderText.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
