' Edits repair code records. A table object raises BindRow to push its current values into the
' controls, and the SaveRecord handler copies the control values back before asking that object to
' save. InitializeControls must run its steps in order: pass the connection, initialize the table
' object, hand it to the base form through objTable, then set up lookups and lists. Record ID 1 is
' a protected system entry: it cannot be deleted and its code text cannot be edited. Failures
' during delete, save and setup are shown in an error dialog, with SQL errors passed separately
' from other exceptions.
#Region " Imports Statements "

Option Explicit On
Option Strict On

Imports System.Data.SqlClient

#End Region

Partial Public Class frmRepairCodeTable
	Inherits TordaNo.frmStandard

#Region " Private Members "

	''' <summary>
	''' WithEvents lets this form handle BindRow from the table object. The same instance is
	''' assigned to objTable during setup, so the base form and this form work on one record.
	''' </summary>
	Private WithEvents clsTable As New GarroRo.clsRepairCodeTable

#End Region

#Region " Private Methods "

	''' <summary>
	''' Copies the table object's current fields into the controls. Each lookup gets both its key
	''' and its display text, so SaveRecord can later read PrimaryKey back.
	''' </summary>
	Private Sub clsTable_BindRow() Handles clsTable.BindRow

		Me.txtRepairCode.Text = Me.clsTable.fldStrRepairCode
		Me.chkActive.Checked = Me.clsTable.fldB_Active
		Me.lookCostCode.PrimaryKey = Me.clsTable.fldIntCostID
		Me.lookCostCode.Text = Me.clsTable.fldStrCostCode
		Me.lookAssemblyCode.PrimaryKey = Me.clsTable.fldIntAssemblyID
		Me.lookAssemblyCode.Text = Me.clsTable.fldStrAssemblyCode
		Me.numStandardTime.Text = Me.clsTable.fldSngStandardTime.ToString
		Me.chkTireProcedure.Checked = Me.clsTable.fldBTireProcedure
		Me.txtNotes.Text = Me.clsTable.fldStrNotes

	End Sub

	Private Sub frmRepairCodeTable_DeleteRecord() Handles Me.DeleteRecord

		' This is a system constant and can not be deleted.
		' Make sure that an ID of 1 (UNKNOWN) is not on this table to start with!!!
		If Me.clsTable.fldIntRepairID = 1 Then
			' ID 1 is refused before any database call. The form is put back in browse mode and
			' the handler returns.
			MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
			Me.FormMode = eFormMode.BrowseMode
			Return
		End If

		Try
			' SqlException is caught first so database errors go to SQLError, and every other
			' exception goes to SystemError.
			Me.clsTable.DeleteRecord()

		Catch eSQL As SqlException
			Dim frmError As New FWShared.frmDisplayError
			frmError.SQLError = eSQL
			frmError.ShowDialog()

		Catch E As Exception
			Dim frmError As New FWShared.frmDisplayError
			frmError.SystemError = E
			frmError.ShowDialog()

		End Try

	End Sub

	Private Sub frmRepairCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

		' In edit mode the ID 1 record keeps its code text locked even when the other fields are
		' enabled. Other records, and other modes, follow bEnabled.
		If Me.FormMode = eFormMode.EditMode And Me.clsTable.fldIntRepairID = 1 Then
			Me.txtRepairCode.Enabled = False
		Else
			Me.txtRepairCode.Enabled = bEnabled
		End If

		Me.chkActive.Enabled = bEnabled
		Me.lookCostCode.Enabled = bEnabled
		Me.lookCostCode.Enabled = bEnabled
		Me.lookAssemblyCode.Enabled = bEnabled
		Me.lookAssemblyCode.Enabled = bEnabled
		Me.numStandardTime.Enabled = bEnabled
		Me.chkTireProcedure.Enabled = bEnabled
		Me.txtNotes.Enabled = bEnabled

		' Focus moves to the code box when editing starts, and back to the toolbar criteria
		' otherwise.
		If bEnabled = True Then
			Me.txtRepairCode.Focus()
		Else
			MainToolBar.FocusCriteria()
		End If

	End Sub

	Private Sub frmRepairCodeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

		Dim rpt As New FWReportClass.clsRepairCodeRpts

		rpt.SystemID = Me.SystemID
		' The report is limited to active codes no matter which record is showing.
		rpt.ActiveOnly = True

		Me.PrintReport(rpt, cmdOutput)

	End Sub

	Private Sub frmRepairCodeTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

		Me.HelpProvider1.SetHelpKeyword(Me, "Repair Code")

	End Sub

	Private Sub frmRepairCodeTable_InitializeControls() Handles Me.InitializeControls

		Try

			' Assign the text to the form's caption.
			Me.Text = Me.Name

			' Assign the SQLConnection.
			Me.clsTable.SQLConnection = Me.SQLConnection

			' Initialize the base class. Required.
			Me.clsTable.InitializeClass()

			' Assign the base class. Required.
			Me.objTable = Me.clsTable

			' Set copy fields.
			Me.txtRepairCode.TrimLength = 30

			' Set control case
			Me.txtRepairCode.CharacterCasing = CharacterCasing.Upper
			Me.txtNotes.CharacterCasing = CharacterCasing.Upper

			' Standard time is entered as a double with two decimals and is read back through
			' Value in SaveRecord.
			Me.numStandardTime.TypeNumber = eTypeNumber.eDouble
			Me.numStandardTime.Decimals = 2

			' Lookup table support for other non standard fields.
			Me.lookCostCode.InitializeLookup(Me.SQLConnection, "CostCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
			' Both lookups get this form's connection, security ID and system ID.
			Me.lookAssemblyCode.InitializeLookup(Me.SQLConnection, "AssemblyCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")

			' Create any lists.
			Me.CreateSQLLists(Me.clsTable)

		Catch eSQL As SqlException
			Dim frmError As New FWShared.frmDisplayError
			frmError.SQLError = eSQL
			frmError.ShowDialog()

		Catch E As Exception
			Dim frmError As New FWShared.frmDisplayError
			frmError.SystemError = E
			frmError.ShowDialog()

		End Try

	End Sub

	Private Sub frmRepairCodeTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' The form always opens in browse mode.
		Me.FormMode = eFormMode.BrowseMode

	End Sub

	Private Sub frmRepairCodeTable_SaveRecord() Handles Me.SaveRecord

		Try

			Me.clsTable.fldStrRepairCode = Me.txtRepairCode.Text
			Me.clsTable.fldB_Active = Me.chkActive.Checked
			Me.clsTable.fldIntCostID = Me.lookCostCode.PrimaryKey
			Me.clsTable.fldIntAssemblyID = Me.lookAssemblyCode.PrimaryKey
			Me.clsTable.fldSngStandardTime = Me.numStandardTime.Value
			Me.clsTable.fldBTireProcedure = Me.chkTireProcedure.Checked
			Me.clsTable.fldStrNotes = Me.txtNotes.Text

			Me.clsTable.SaveRecord()

			' The form returns to browse mode only after SaveRecord succeeds. If it throws, the
			' form stays in its current mode with the user's input still in place.
			Me.FormMode = eFormMode.BrowseMode

		Catch eSQL As SqlException
			Dim frmError As New FWShared.frmDisplayError
			frmError.SQLError = eSQL
			frmError.ShowDialog()

		Catch E As Exception
			Dim frmError As New FWShared.frmDisplayError
			frmError.SystemError = E
			frmError.ShowDialog()

		End Try

	End Sub

#End Region

#Region " Public Methods "

	Public Sub New()

		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

#End Region

End Class
