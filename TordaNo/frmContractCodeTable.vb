''' <summary>
''' Maintains the contract code table through a standard data-entry form, where the inherited form
''' raises events that this class handles and clsTable holds the current record. Rows flow from
''' clsTable into the controls when it raises BindRow, and flow back into clsTable on save.
''' InitializeControls must run first, because it gives clsTable its connection and defaults before
''' handing it to the base form as objTable. Contract ID 1 is protected against deletion and against
''' changes to its code.
''' </summary>
Public Class frmContractCodeTable
    Inherits TordaNo.frmStandard

    ''' <summary>
    ''' WithEvents lets this instance's BindRow reach clsTable_BindRow, and the same instance is
    ''' shared with the base form through objTable.
    ''' </summary>
    Dim WithEvents clsTable As New GarroRo.clsContractCodeTable

    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtContractCode.Text = clsTable.fldStrContractCode
        chkActive.Checked = clsTable.fldB_Active
        ' The allocation is written to the control as text here but read back through Value on
        ' save.
        numAllocation.Text = clsTable.fldSngAllocation.ToString
        txtNotes.Text = clsTable.fldStrNotes
    End Sub

    Private Sub frmContractCodeTable_DeleteRecord() Handles Me.DeleteRecord
        ' ID 1 is the built-in UNKNOWN code, so deleting it is refused and the form returns to
        ' browse mode without calling the table object.
        If clsTable.fldIntContractID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            FormMode = eFormMode.BrowseMode
            Return
        End If
        ' SqlException is caught before the general Exception so database errors reach the
        ' dialog's SQLError view, and the general catch would otherwise take both.
        Try
            clsTable.DeleteRecord()
        Catch SQLerror As SqlClient.SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLerror
            frmErr.ShowDialog()
        Catch Syserror As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Syserror
            frmErr.ShowDialog()
        End Try
    End Sub

    Private Sub frmContractCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' While record 1 is being edited, the code box stays locked even when the other fields
        ' open, so only its active flag, allocation and notes can change.
        If FormMode = eFormMode.EditMode And clsTable.fldIntContractID = 1 Then
            txtContractCode.Enabled = False
        Else
            txtContractCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled
        numAllocation.Enabled = bEnabled
        txtNotes.Enabled = bEnabled
        ' Focus goes to the code box when fields open and back to the toolbar's criteria when they
        ' close.
        If bEnabled = True Then
            txtContractCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmContractCodeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptBasic As New FWReportClass.clsBasicTableRpts
        ' The report object is only told to limit itself to active rows, and PrintReport handles
        ' the output named by cmdOutput.
        rptBasic.ActiveOnly = True
        PrintReport(rptBasic, cmdOutput)
    End Sub

    Private Sub frmContractCodeTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Contract Code")
    End Sub

    Private Sub frmContractCodeTable_InitializeControls() Handles Me.InitializeControls
        Try
            'Set the visible text of the form
            Me.Text = Me.Name
            'Assign the connection string
            clsTable.SQLConnection = SQLConnection
            'Fill the class with default values
            clsTable.InitializeClass()
            ' Assign the class to the standard form objTable variable
            objTable = clsTable

            '*** Set maximum lengths on the input fields ***
            txtContractCode.TrimLength = 30

            '*** Force data format such as Upper case  ***
            txtContractCode.CharacterCasing = CharacterCasing.Upper

            '*** Set the number format of the allocation field ***
            numAllocation.TypeNumber = eTypeNumber.eCurrency
            numAllocation.Decimals = 2

            '*** Force data format such as Upper case  ***
            txtNotes.CharacterCasing = CharacterCasing.Upper

            'Populate the fields that have dropdown lists
            CreateSQLLists(clsTable)
        Catch SQLerror As SqlClient.SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLerror
            frmErr.ShowDialog()
        Catch Syserror As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Syserror
            frmErr.ShowDialog()
        End Try
    End Sub

    Private Sub frmContractCodeTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting in browse mode means no record is being edited when the form first appears.
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmContractCodeTable_SaveRecord() Handles Me.SaveRecord
        Try
            clsTable.fldStrContractCode = txtContractCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldSngAllocation = numAllocation.Value
            clsTable.fldStrNotes = txtNotes.Text
            clsTable.SaveRecord()
            ' Browse mode is set only after SaveRecord succeeds, so if it throws, the form keeps
            ' its mode and the entered values remain for correction.
            FormMode = eFormMode.BrowseMode
        Catch SQLerror As SqlClient.SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLerror
            frmErr.ShowDialog()
        Catch Syserror As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Syserror
            frmErr.ShowDialog()
        End Try
    End Sub

End Class
