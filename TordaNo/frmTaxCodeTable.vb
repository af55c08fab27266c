' Edits tax code rows through one clsTable instance. The table pushes its current row into the
' controls through BindRow, and the base form's events drive enabling, saving, deleting and
' reporting. InitializeControls must run first, because it gives the table its SQL connection and
' registers it as objTable. The row with tax ID 1 is a fixed system code: it cannot be deleted,
' and its code text is locked in edit mode. Errors are shown in an error dialog rather than
' rethrown.
Imports GarroRo
Imports FWShared
Imports FWReportClass

Public Class frmTaxCodeTable
	Inherits frmStandard

	''' <summary>
	''' WithEvents lets clsTable_BindRow receive this table's BindRow event.
	''' </summary>
	Private WithEvents clsTable As New clsTaxCodeTable

	Private Sub clsTable_BindRow() Handles clsTable.BindRow
		txtTaxCode.Text = clsTable.fldStrTaxCode
		chkActive.Checked = clsTable.fldB_Active
		numTaxLaborRate.Text = clsTable.fldDecTaxLaborRate.ToString
		numTaxPartsRate.Text = clsTable.fldDecTaxPartsRate.ToString
	End Sub


	Private Sub frmTaxCodeTable_DeleteRecord() Handles Me.DeleteRecord
		' ID 1 is refused, and the form returns to browse mode instead of deleting.
		If clsTable.fldIntTaxID = 1 Then
			MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
			FormMode = eFormMode.BrowseMode
		Else
			Try
				clsTable.DeleteRecord()
			Catch SQLErr As SqlClient.SqlException
				Dim frmErr As New frmDisplayError
				frmErr.SQLError = SQLErr
				frmErr.ShowDialog()
			Catch Err As Exception
				Dim frmErr As New frmDisplayError
				frmErr.SystemError = Err
				frmErr.ShowDialog()
			End Try
		End If
	End Sub

	Private Sub frmTaxCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
		' In edit mode on ID 1, the code box stays disabled even when bEnabled is True, while the
		' other fields still follow bEnabled.
		If FormMode = eFormMode.EditMode And clsTable.fldIntTaxID = 1 Then
			txtTaxCode.Enabled = False
		Else
			txtTaxCode.Enabled = bEnabled
		End If

		chkActive.Enabled = bEnabled
		numTaxLaborRate.Enabled = bEnabled
		numTaxPartsRate.Enabled = bEnabled

		If bEnabled Then
			txtTaxCode.Focus()
		Else
			MainToolBar.FocusCriteria()
		End If
	End Sub

	Private Sub frmTaxCodeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
		Dim rptClass As New clsBasicTableRpts
		' The report is limited to active rows.
		rptClass.ActiveOnly = True
		PrintReport(rptClass, cmdOutput)

	End Sub

	Private Sub frmTaxCodeTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		HelpProvider1.SetHelpKeyword(Me, "Tax Code")
	End Sub

	Private Sub frmTaxCodeTable_InitializeControls() Handles Me.InitializeControls
		Try
			Me.Text = Me.Name
			clsTable.SQLConnection = SQLConnection
			clsTable.InitializeClass()
			objTable = clsTable

			' Codes are cut to 30 characters and forced to upper case, and both rates use the
			' currency type with four decimals, such as 0.0825.
			txtTaxCode.TrimLength = 30
			txtTaxCode.CharacterCasing = CharacterCasing.Upper
			numTaxLaborRate.TypeNumber = eTypeNumber.eCurrency
			numTaxLaborRate.Decimals = 4
			numTaxPartsRate.TypeNumber = eTypeNumber.eCurrency
			numTaxPartsRate.Decimals = 4
			CreateSQLLists(clsTable)

		Catch SQLErr As SqlClient.SqlException
			Dim frmErr As New frmDisplayError
			frmErr.SQLError = SQLErr
			frmErr.ShowDialog()
		Catch Err As Exception
			Dim frmErr As New frmDisplayError
			frmErr.SystemError = Err
			frmErr.ShowDialog()
		End Try
	End Sub

	Private Sub frmTaxCodeTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		FormMode = eFormMode.BrowseMode
	End Sub

	Private Sub frmTaxCodeTable_SaveRecord() Handles Me.SaveRecord
		Try
			clsTable.fldStrTaxCode = txtTaxCode.Text
			clsTable.fldB_Active = chkActive.Checked
			clsTable.fldDecTaxLaborRate = numTaxLaborRate.Value
			clsTable.fldDecTaxPartsRate = numTaxPartsRate.Value
			clsTable.SaveRecord()
			' Browse mode is set only after a successful save, so on an exception the form keeps
			' its mode and the user can correct the input.
			FormMode = eFormMode.BrowseMode
		Catch SQLErr As SqlClient.SqlException
			Dim frmErr As New frmDisplayError
			frmErr.SQLError = SQLErr
			frmErr.ShowDialog()
		Catch Err As Exception
			Dim frmErr As New frmDisplayError
			frmErr.SystemError = Err
			frmErr.ShowDialog()
		End Try
	End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

End Class
