Option Strict On
Option Explicit On 

Imports System.Reflection
Imports FWShared

Public Class frmAboutDrabeDex

  Private Sub frmAboutDrabeDex_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Location is the full path of the running executable, file name included; it is cut down to
    ' its folder below.
    Dim strAppFolder As String = Assembly.GetExecutingAssembly.Location
    Dim strAppPath As String
    Dim strVersion As String
    Dim strCopywrite As String
    Dim strControlsVersion As String
    Dim strDataClassVersion As String
    Dim strFormsVersion As String
    Dim strReportClassVersion As String
    Dim strReportFormsVersion As String
    Dim strSharedVersion As String

    ' Each starts as an empty string; the lookups below overwrite all of them before any label is
    ' set.
    strVersion = Space(0)
    strControlsVersion = Space(0)
    strDataClassVersion = Space(0)
    strFormsVersion = Space(0)
    strReportClassVersion = Space(0)
    strReportFormsVersion = Space(0)
    strSharedVersion = Space(0)

    ' This leaves the folder with its trailing separator, e.g. "/opt/app/NorbeVan.exe" becomes
    ' "/opt/app/". The names are written as the build makes them, since a file system may tell case
    ' apart. If the exe is renamed, nothing is removed and every lookup below fails.
    strAppFolder = strAppFolder.Replace("NorbeVan.exe", "")
    ' The path is folder plus file name with no separator added, so it relies on the trailing one
    ' kept above. GetVersionInfo throws when a file is absent, which ends the handler at that
    ' line.
    strVersion = FileVersionInfo.GetVersionInfo(strAppFolder & "NorbeVan.exe").FileVersion.ToString
    strControlsVersion = FileVersionInfo.GetVersionInfo(strAppFolder & "FWControls.dll").FileVersion.ToString
    strDataClassVersion = FileVersionInfo.GetVersionInfo(strAppFolder & "GarroRo.dll").FileVersion.ToString
    strFormsVersion = FileVersionInfo.GetVersionInfo(strAppFolder & "TordaNo.dll").FileVersion.ToString
    strReportClassVersion = FileVersionInfo.GetVersionInfo(strAppFolder & "FWReportClass.dll").FileVersion.ToString
    strReportFormsVersion = FileVersionInfo.GetVersionInfo(strAppFolder & "FWReportForms.dll").FileVersion.ToString
    strSharedVersion = FileVersionInfo.GetVersionInfo(strAppFolder & "FWShared.dll").FileVersion.ToString

    ' Unlike strAppFolder, this keeps the exe name.
    strAppPath = Assembly.GetExecutingAssembly.Location
    strCopywrite = FileVersionInfo.GetVersionInfo(strAppFolder & "NorbeVan.exe").LegalCopyright

    ' Labels are filled only after every lookup has succeeded, so one failure leaves all of them
    ' unchanged.
    lblVersion.Text = strVersion
    lblAppPath.Text = strAppPath
    lblCopywrite.Text = strCopywrite
    lblControlsVersion.Text = strControlsVersion
    lblDataClass.Text = strDataClassVersion
    lblForms.Text = strFormsVersion
    lblReportClass.Text = strReportClassVersion
    lblReportForms.Text = strReportFormsVersion
    lblShared.Text = strSharedVersion

  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Dispose closes the form and releases its window, so this instance cannot be shown again.
    Me.Dispose()
  End Sub

  Private Sub lnkDrabeDex_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDrabeDex.LinkClicked
    ' Starts IExplore.exe by name and passes the page address as its only argument.
    Process.Start("IExplore.exe", "http://www.vendor.example/")
  End Sub

End Class
