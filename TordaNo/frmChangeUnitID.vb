' Changes a unit's code. The caller hands in a unit-master table object through TableClass, and
' the form shows its current code read-only. On confirm, the form writes the typed code into that
' object and saves it inside a transaction on the object's own connection. On success it commits
' and closes; on failure it rolls back, shows the error dialog and stays open so the user can
' retry or cancel. Closing clears the form's reference to the table object.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared
Imports FWShared.clsGlobalVariables
Imports GarroRo
Public Class frmChangeUnitID : Inherits System.Windows.Forms.Form
	
	Private WithEvents clsTable As GarroRo.clsUnitMasterTable
	Dim strHelpPath As String = Space(0)
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
	End Sub
	
	Private Sub btnChangeID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnChangeID.Click

        Dim SQLTransaction As SqlTransaction = Nothing

        ' Only an empty box is rejected here; any non-empty text is passed on to the table object
        ' without further checks in this form.
        If txtNewUnitID.Text <> Space(0) Then
            ' The new code is assigned before the transaction starts and is not restored if the
            ' save fails, so the object keeps the typed value after an error.
            clsTable.fldStrUnitCode = txtNewUnitID.Text
            Try
                ' BeginTransaction needs the table's connection to be open already. On a closed
                ' connection it throws, the general catch shows the error, and SQLTransaction is
                ' still Nothing, so no rollback is tried.
                SQLTransaction = clsTable.SQLConnection.BeginTransaction
                ' Handing the transaction to the table object lets its save be committed or rolled
                ' back here as a single unit.
                clsTable.Transaction = SQLTransaction
                clsTable.SaveRecord()
                SQLTransaction.Commit()
                Me.Refresh()
                Me.Close()
                Me.Dispose()
            Catch SQLErr As SqlException
                If SQLTransaction IsNot Nothing Then SQLTransaction.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SQLError = SQLErr
                frmError.ShowDialog()
            Catch Err As Exception
                If SQLTransaction IsNot Nothing Then SQLTransaction.Rollback()
                Dim frmError As New frmDisplayError()
                frmError.SystemError = Err
                frmError.ShowDialog()
            Finally
                ' Disposal runs on every path: after a commit, after a rollback, or when the
                ' transaction was never created.
                If SQLTransaction IsNot Nothing Then SQLTransaction.Dispose()
            End Try

        Else
            MessageBox.Show("You must enter a valid New Unit ID!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End If
	End Sub
	
	
	Private Sub frmChangeUnitID_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtOldUnitID.Enabled = False
        ' TableClass must be set before the form loads; with no table object assigned, this line
        ' throws.
        txtOldUnitID.Text = clsTable.fldStrUnitCode
        txtNewUnitID.CharacterCasing = CharacterCasing.Upper
        txtNewUnitID.TrimLength = 12
        txtNewUnitID.Focus()
	End Sub

    Private Sub frmChangeUnitID_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Sign On Window")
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

    Private Sub frmChangeUnitID_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only the form's own reference is cleared; the object the caller passed in is left
        ' untouched.
        clsTable = Nothing
    End Sub

    Public Property TableClass() As GarroRo.clsUnitMasterTable
        Get
            TableClass = clsTable
        End Get
        Set(ByVal Value As GarroRo.clsUnitMasterTable)
            clsTable = Value
        End Set
    End Property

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
