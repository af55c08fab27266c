' Provides a maintenance form for a terms code table, where each record has a code, an active flag
' and a due-days count. The frmStandard base raises events for setup, enabling fields, saving,
' deleting and reporting, and this form handles them by moving values between three controls and
' clsTable. clsTable raises BindRow to copy its current record back into the controls.
' InitializeControls has to run first, because it connects and initializes clsTable before handing
' it to the base as objTable. The record with ID 1 cannot be deleted, and its code cannot be
' edited.
Imports System.Windows.Forms.Control
Imports System.Data.SqlClient

Public Class frmTermsCodeTable
	Inherits frmStandard
#Region "Upgrade Support "
	''' <summary>
	''' WithEvents lets clsTable's BindRow event reach clsTable_BindRow, and this same instance
	''' becomes the base form's objTable.
	''' </summary>
	Private WithEvents clsTable As New GarroRo.clsTermsCodeTable
#End Region
#Region "Form Event Handlers"
	Private Sub frmTermsCodeTable_DeleteRecord() Handles Me.DeleteRecord
        ' ID 1 is the UNKNOWN system constant, so the delete is refused and the form goes back to
        ' browse mode without calling the table.
        If clsTable.fldIntTermsID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.FormMode = eFormMode.BrowseMode
        Else
            ' SqlException is caught before Exception, so database errors show through SQLError
            ' and any other error through SystemError.
            Try
                clsTable.DeleteRecord()
            Catch excSQL As SqlException
                Dim frmError As FWShared.frmDisplayError
                frmError = New FWShared.frmDisplayError
                frmError.SQLError = excSQL
                frmError.ShowDialog()
            Catch exc As Exception
                Dim frmError As FWShared.frmDisplayError
                frmError = New FWShared.frmDisplayError
                frmError.SystemError = exc
                frmError.ShowDialog()
            End Try
        End If
	End Sub
	Private Sub frmTermsCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
		' The code box stays disabled when editing while the loaded record has ID 1. The other
		' fields always follow bEnabled.
		If Me.FormMode = eFormMode.EditMode And Me.clsTable.fldIntTermsID = 1 Then
            Me.txtTermsCode.Enabled = False
		Else
            Me.txtTermsCode.Enabled = bEnabled
		End If
        Me.chkActive.Enabled = bEnabled
        Me.numDueDays.Enabled = bEnabled
        Me.txtTermsCode.Focus()

	End Sub
	Private Sub frmTermsCodeTable_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport
		Dim clsRpt As New FWReportClass.clsBasicTableRpts
        ' The report is restricted to active rows, and cmdOutput is passed through to PrintReport
        ' unchanged.
        clsRpt.Filter = "ACTIVE"

        PrintReport(clsRpt, cmdOutput)
    End Sub
    Private Sub frmTermsCodeTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Tire Location Table")
    End Sub
	Private Sub frmTermsCodeTable_InitializeControls() Handles Me.InitializeControls
		Try
			Me.Text = Me.Name
			' The connection is set before InitializeClass and CreateSQLLists, which both work
			' through clsTable.
			clsTable.SQLConnection = Me.SQLConnection

			clsTable.InitializeClass()
			objTable = clsTable
			' Codes are limited to 30 characters and forced to upper case.
			txtTermsCode.TrimLength = 30
            txtTermsCode.CharacterCasing = CharacterCasing.Upper
            ' Due days are set up as a whole number with no decimals.
            numDueDays.TypeNumber = eTypeNumber.eInteger
            numDueDays.Decimals = 0
			CreateSQLLists(clsTable)
		Catch eException As System.Data.SqlClient.SqlException
			Dim frmError As FWShared.frmDisplayError
			frmError = New FWShared.frmDisplayError
			frmError.SQLError = eException
			frmError.ShowDialog()
		Catch eException As Exception
			Dim frmError As FWShared.frmDisplayError
			frmError = New FWShared.frmDisplayError
			frmError.SystemError = eException
			frmError.ShowDialog()
		End Try
	End Sub

	Private Sub frmTermsCodeTable_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.FormMode = eFormMode.BrowseMode
	End Sub
	Private Sub frmTermsCodeTable_SaveRecord() Handles Me.SaveRecord
		Try
			' All three control values are copied into clsTable before SaveRecord. Browse mode is
			' restored only if the save does not throw, so after an error the user stays in the
			' current mode.
			clsTable.fldStrTermsCode = txtTermsCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldIntDueDays = numDueDays.Value

			clsTable.SaveRecord()
			FormMode = eFormMode.BrowseMode

		Catch eException As SqlException
			Dim frmError As FWShared.frmDisplayError
			frmError = New FWShared.frmDisplayError
			frmError.SQLError = eException
			frmError.ShowDialog()
		Catch eException As Exception
			Dim frmError As FWShared.frmDisplayError
			frmError = New FWShared.frmDisplayError
			frmError.SystemError = eException
			frmError.ShowDialog()
		End Try
	End Sub
	Private Sub clsTable_BindRow() Handles clsTable.BindRow
		txtTermsCode.Text = clsTable.fldStrTermsCode
        chkActive.Checked = clsTable.fldB_Active
        ' The due-days control is filled through its Text property, using the integer's string
        ' form.
        numDueDays.Text = clsTable.fldIntDueDays.ToString()
	End Sub

	Private Sub frmTermsCodeTable_UndoLookupFields() Handles Me.UndoLookupFields
	End Sub
#End Region

End Class
