' Lets the user replace the stored software key. The key loaded from the INI object is shown on
' load. A new key is written back only when it passes validation against the product name;
' otherwise the object is reset to the key it held when the form was built.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared
Imports FWShared.clsGlobalVariables
Public Class frmChangeSoftwareKey : Inherits System.Windows.Forms.Form
	
	Dim clsKey As New FWShared.clsIniFile
	Dim strHelpPath As String = Space(0)
	''' <summary>
	''' This works only because clsKey is declared above it: field initializers run in order while
	''' the form is constructed, so the original key is captured once, before any edit.
	''' </summary>
	Private strOriginalKey As String = clsKey.SoftwareKey
	
	
	Private Sub btnChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnChange.Click
		clsKey.SoftwareKey = TextBox1.Text
        ' ValidateKey receives only the product name, so the typed key has to be placed on the INI
        ' object before the check runs.
        If clsKey.ValidateKey("DrabeDexVB.Net") Then
            ' Only a key that passed validation reaches the INI file, and the dialog ends right
            ' after writing it.
            clsKey.WriteINI()
            Me.Close()
            Me.Dispose()
        Else
            MessageBox.Show("You must enter a valid software key!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            'Set value back to what was there originally
            clsKey.SoftwareKey = strOriginalKey
        End If
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.Close()
		Me.Dispose()
	End Sub
	
	
    Private Sub frmChangeSoftwareKey_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The box starts with the key captured at construction, not with any value rejected in
        ' this session, because a rejected key is reset before the user sees the box again.
        TextBox1.Text = strOriginalKey
        TextBox1.CharacterCasing = CharacterCasing.Upper
        btnCancel.Focus()
	End Sub

    Private Sub frmChangeSoftwareKey_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            ' The caller must assign HelpPath before F1 is pressed, since the help file path is
            ' applied to the provider only inside this handler.
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Change Software Key")
        Catch SQLErr As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLErr
            frmError.ShowDialog()
        Catch Err As Exception
            Dim frmError As New frmDisplayError()
            frmError.SystemError = Err
            frmError.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Property HelpPath() As String
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
        Get
            HelpPath = strHelpPath
        End Get
    End Property

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
    End Sub
End Class
