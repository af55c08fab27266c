Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Resources
Imports System.Reflection

Public Class frmAboutDrabeDex
    Inherits System.Windows.Forms.Form

    Private Sub frmAboutDrabeDex_Load( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles MyBase.Load

        Dim AppPath As String = Assembly.GetExecutingAssembly().Location  'holds application path
        Dim ProductVersion As String
        Dim ProductCopyright As String
        Dim strControlsVersion As String
        Dim strDataClassVersion As String
        Dim strConClassVersion As String
        Dim strConformsVersion As String
        Dim strSharedVersion As String
        Dim strJustPath As String       'JUST contains the PATH and NOT the application name.
        Dim strAppPathAndName As String

        ' Space(0) gives a zero-length string, so each value has a start before it is read below.
        ProductVersion = Space(0)
        strControlsVersion = Space(0)
        strDataClassVersion = Space(0)
        strConClassVersion = Space(0)
        strConformsVersion = Space(0)
        strSharedVersion = Space(0)
        'Get the full path to the app.
        strAppPathAndName = Assembly.GetExecutingAssembly().Location
        ProductCopyright = Space(0)

        ' Replace strips every occurrence, so this needs the executable to keep the name
        ' FWConDemo.exe. The names are written as the build makes them, since a file system may
        ' tell case apart.
        strJustPath = AppPath.Replace("FWConDemo.exe", "")  'Remove application name
        ' If a named file is missing from that folder, GetVersionInfo throws
        ' FileNotFoundException. The handler then leaves before any label is set, because every
        ' label is filled only after all six reads.
        ProductCopyright = FileVersionInfo.GetVersionInfo(strJustPath & "FWConDemo.exe").LegalCopyright

        ' A file without a version resource gives Nothing for FileVersion, and ToString on it then
        ' throws.
        ProductVersion = FileVersionInfo.GetVersionInfo(strJustPath & "FWConDemo.exe").FileVersion.ToString
        strControlsVersion = FileVersionInfo.GetVersionInfo(strJustPath & "FWRptControls.dll").FileVersion.ToString
        strDataClassVersion = FileVersionInfo.GetVersionInfo(strJustPath & "ObnoZa.dll").FileVersion.ToString
        strConClassVersion = FileVersionInfo.GetVersionInfo(strJustPath & "AlneTia.dll").FileVersion.ToString
        strConformsVersion = FileVersionInfo.GetVersionInfo(strJustPath & "FWRptConForms.dll").FileVersion.ToString
        strSharedVersion = FileVersionInfo.GetVersionInfo(strJustPath & "FWRptShared.dll").FileVersion.ToString
        lblVersion.Text = ProductVersion
        ' Unlike strJustPath, the shown path keeps the executable's file name.
        lblAppPath.Text = strAppPathAndName
        lblCopywrite.Text = ProductCopyright

        lblControlsVersion.Text = strControlsVersion
        lblDataClass.Text = strDataClassVersion
        lblReportClass.Text = strConClassVersion
        lblReportForms.Text = strConformsVersion

        lblShared.Text = strSharedVersion


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Dispose closes the form and frees its controls, so this instance can't be shown again.
        Me.Dispose()

    End Sub

    Private Sub lnkDrabeDex_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDrabeDex.LinkClicked
        ' The browser runs as its own process, and the form stays open.
        Process.Start("IExplore.exe", "http://www.vendor.example/")
    End Sub
End Class
