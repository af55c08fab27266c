' Lets the user replace the software key held by the ini-file object. A key is saved and the form
' closed only when it passes ValidateKey; otherwise the previous key is put back. The HelpPath
' property must be set before F1 help is requested, because the help handler reads it.
Imports System.Data.SqlClient
Public Class frmChangeSoftwareKey
    Inherits System.Windows.Forms.Form
    Private clsKey As New FWRptShared.clsIniFile
    Private strHelpPath As String = Space(0)
    ''' <summary>
    ''' Field initializers run in declaration order, so clsKey exists here and this captures the key
    ''' as loaded, for display and for restoring after a rejected entry.
    ''' </summary>
    Private strOriginalKey As String = clsKey.SoftwareKey
    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        clsKey.SoftwareKey = TextBox1.Text
        If clsKey.ValidateKey Then
            clsKey.WriteINI()
            Me.Close()
            Me.Dispose()
        Else
            MessageBox.Show("You must enter a valid software key!", "DrabeDexVB.Net - Consolidated Reporting", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            ' Revert so clsKey does not keep the rejected key in memory.
            clsKey.SoftwareKey = strOriginalKey
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub frmChangeSoftwareKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = strOriginalKey
        TextBox1.CharacterCasing = CharacterCasing.Upper
        btnCancel.Focus()
    End Sub
    Private Sub frmChangeSoftwareKey_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            ' The Finally block resets the cursor whether or not configuring help throws.
            Me.Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            ' Uses whatever HelpPath held when help was requested.
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Change Software Key")
        Catch excpt As SqlException
            Dim frmErr As New FWRptShared.frmDisplayError
            frmErr.SQLError = excpt
            frmErr.ShowDialog()
        Catch excpt As Exception
            Dim frmErr As New FWRptShared.frmDisplayError
            frmErr.SystemError = excpt
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Public Property HelpPath() As String
        Get
            HelpPath = strHelpPath
        End Get
        Set(others As String)
            strHelpPath = others
        End Set
    End Property

End Class
