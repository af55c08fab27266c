Option Strict On
Option Explicit On 

Imports System.Reflection
Imports FWShared

Public Class frmAboutDrabeDex

  Private Sub frmAboutDrabeDex_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim x As String = Assembly.GetExecutingAssembly.Location
    Dim strAppPath As String
    Dim strVersion As String
    Dim strCopywrite As String
    Dim strControlsVersion As String
    Dim strDataClassVersion As String
    Dim strFormsVersion As String
    Dim strReportClassVersion As String
    Dim strReportFormsVersion As String
    Dim strSharedVersion As String

    strVersion = Space(0)
    strControlsVersion = Space(0)
    strDataClassVersion = Space(0)
    strFormsVersion = Space(0)
    strReportClassVersion = Space(0)
    strReportFormsVersion = Space(0)
    strSharedVersion = Space(0)

    ' Uppercasing lets the Replace match however the path is cased, e.g.
    ' "C:\Apps\NorbeVan.exe" becomes "C:\APPS\", the folder with its trailing backslash. If
    ' the exe is renamed, nothing is removed and every lookup below fails.
    x = x.ToUpper
    x = x.Replace("NORBEVAN.EXE", "")
    ' Each file must sit beside the exe. GetVersionInfo throws FileNotFoundException for a missing
    ' one, which ends Load before any label is set.
    strVersion = FileVersionInfo.GetVersionInfo(x & "NorbeVan.EXE").FileVersion.ToString
    strControlsVersion = FileVersionInfo.GetVersionInfo(x & "FWControls.DLL").FileVersion.ToString
    strDataClassVersion = FileVersionInfo.GetVersionInfo(x & "GarroRo.DLL").FileVersion.ToString
    strFormsVersion = FileVersionInfo.GetVersionInfo(x & "TordaNo.DLL").FileVersion.ToString
    strReportClassVersion = FileVersionInfo.GetVersionInfo(x & "FWReportClass.DLL").FileVersion.ToString
    strReportFormsVersion = FileVersionInfo.GetVersionInfo(x & "FWReportForms.DLL").FileVersion.ToString
    strSharedVersion = FileVersionInfo.GetVersionInfo(x & "FWShared.DLL").FileVersion.ToString

    ' Unlike x, this keeps the original case and the exe name.
    strAppPath = Assembly.GetExecutingAssembly.Location
    strCopywrite = FileVersionInfo.GetVersionInfo(x & "NorbeVan.EXE").LegalCopyright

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
    Me.Dispose()
  End Sub

  Private Sub lnkDrabeDex_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDrabeDex.LinkClicked
    Process.Start("IExplore.exe", "http://www.vendor.example/")
  End Sub

End Class
