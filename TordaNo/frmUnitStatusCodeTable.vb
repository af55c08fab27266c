' Edits the unit status code table: the form raises framework events, and each handler moves data
' between its three controls and the clsTable record object. At initialization clsTable gets the
' form's SQL connection, is initialized, and is registered as the form's objTable, so every later
' handler works on that same shared record. BindRow fills the controls from the current record,
' and SaveRecord copies them back and saves. The record with unit status ID 1 cannot be deleted,
' and its code text cannot be changed.
Option Strict Off
Option Explicit On

Imports GarroRo.clsUnitStatusCodeTable
Imports FWShared
Imports FWShared.ADOClass
Imports FWShared.Utils
Imports System.Data.SqlClient
Imports FWShared.Utils.PrintNoData
Imports FWReportClass.clsBasicTableRpts
Imports FWShared.frmDisplayError
Imports FWShared.DBRoutines
Public Class frmUnitStatusCodeTable
    Inherits frmStandard

    ''' <summary>
    ''' WithEvents lets clsTable_BindRow handle this object's BindRow event, and every handler in
    ''' the form shares this one instance.
    ''' </summary>
    Dim WithEvents clsTable As New GarroRo.clsUnitStatusCodeTable

    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtUnitStatusCode.Text = clsTable.fldStrUnitStatusCode
        chkActive.Checked = clsTable.fldB_Active
        chkActivePMs.Checked = clsTable.fldBActivePMs
    End Sub

    Private Sub frmUnitStatusCodeTable_DeleteRecord() Handles Me.DeleteRecord

        ' ID 1 is the system UNKNOWN code, so the delete is refused and the form goes back to
        ' browse mode before any database call.
        If clsTable.fldIntUnitStatusID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.FormMode = eFormMode.BrowseMode
            Exit Sub
        End If

        Try
            ' Database failures arrive as SqlException and are shown through SQLError, and any
            ' other exception is shown through SystemError.
            clsTable.DeleteRecord()
        Catch oExcept As SqlException
            'unhandled errors will be intercepted and displayed by the frmDisplayError form
            Dim iForm = New frmDisplayError
            iForm.SQLError = oExcept
            iForm.ShowDialog()
        Catch oExcept As Exception
            'unhandled errors will be intercepted and displayed by the frmDisplayError form
            Dim iForm = New frmDisplayError
            iForm.SystemError = oExcept
            iForm.ShowDialog()
        End Try
    End Sub

    Private Sub frmUnitStatusCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' The code box of record ID 1 stays locked only in edit mode, even when bEnabled is True,
        ' while its two check boxes still follow bEnabled.
        If ((Me.FormMode = eFormMode.EditMode) And (clsTable.fldIntUnitStatusID = 1)) Then
            txtUnitStatusCode.Enabled = False
        Else
            txtUnitStatusCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled

        chkActivePMs.Enabled = bEnabled

        ' When fields are enabled for editing, focus goes to the code box, otherwise it goes back
        ' to the toolbar criteria.
        If bEnabled Then
            txtUnitStatusCode.Focus()
        Else
            Me.MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmUnitStatusCodeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim iReport As New FWReportClass.clsBasicTableRpts
        ' The report lists only active rows.
        iReport.ActiveOnly = True
        Me.PrintReport(iReport, cmdOutput)
    End Sub

    Private Sub frmUnitStatusCodeTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Unit Status")
    End Sub

    Private Sub frmUnitStatusCodeTable_InitializeControls() Handles Me.InitializeControls
        Dim strMsg As String = Space(0)

        Try
            Me.Text = Me.Name
            ' clsTable is given the form's connection first, then initialized, then handed to the
            ' form as objTable and used to build its SQL lists.
            clsTable.SQLConnection = Me.SQLConnection
            clsTable.InitializeClass()
            Me.objTable = clsTable
            ' Codes are cut to 30 characters and typed in upper case.
            txtUnitStatusCode.TrimLength = 30
            txtUnitStatusCode.CharacterCasing = CharacterCasing.Upper
            Me.CreateSQLLists(clsTable)
        Catch oExcept As SqlException
            'unhandled errors will be intercepted and displayed by the frmDisplayError form
            Dim iForm = New frmDisplayError
            iForm.SQLError = oExcept
            iForm.ShowDialog()
        Catch oExcept As Exception
            'unhandled errors will be intercepted and displayed by the frmDisplayError form
            Dim iForm = New frmDisplayError
            iForm.SystemError = oExcept
            iForm.ShowDialog()
        End Try
    End Sub

    Private Sub frmUnitStatusCodeTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmUnitStatusCodeTable_SaveRecord() Handles Me.SaveRecord

        Try
            ' The control values are copied into the record fields before SaveRecord. Browse mode
            ' is set only when the save throws no exception, so a failed save keeps the form's
            ' current mode and the user's input.
            clsTable.fldStrUnitStatusCode = txtUnitStatusCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldBActivePMs = chkActivePMs.Checked
            clsTable.SaveRecord()
            Me.FormMode = eFormMode.BrowseMode
        Catch oExcept As SqlException
            'unhandled errors will be intercepted and displayed by the frmDisplayError form
            Dim iForm = New frmDisplayError
            iForm.SQLError = oExcept
            iForm.ShowDialog()
        Catch oExcept As Exception
            'unhandled errors will be intercepted and displayed by the frmDisplayError form
            Dim iForm = New frmDisplayError
            iForm.SystemError = oExcept
            iForm.ShowDialog()
        End Try
    End Sub
End Class
