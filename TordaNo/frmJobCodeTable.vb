' Form for browsing, editing, deleting and reporting job code records, each holding a customer
' link, an address, contact numbers, a discount and notes. The base form raises
' InitializeControls, EnableFields, SaveRecord, DeleteRecord and GenerateReport, and the handlers
' here answer them. Data moves between the controls and clsTable in both directions: clsTable
' raises BindRow to fill the controls, and SaveRecord copies the controls back before calling
' clsTable.SaveRecord. Job ID 1 is protected: it cannot be deleted, and its job code cannot be
' edited.
Imports System.Data.SqlClient
Imports FWShared


Public Class frmJobCodeTable
    Inherits TordaNo.frmStandard

    ''' <summary>
    ''' Declared WithEvents so that clsTable_BindRow is wired to it. The instance is created in the
    ''' constructor and connected to the database in InitializeControls.
    ''' </summary>
    Private WithEvents clsTable As GarroRo.clsJobCodeTable

    ''' <summary>
    ''' Moves focus to the first field of whichever tab is showing: the job code on TabPage1, and
    ''' otherwise the notes.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabPage1.Visible Then
            txtJobCode.Focus()
        Else
            txtNotes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs each time clsTable raises BindRow and fills every control from the current row. This
    ''' list must mirror the assignments in frmJobCodeTable_SaveRecord, so a new column has to be
    ''' added to both places.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        txtJobCode.Text = clsTable.fldStrJobCode
        lookCustomerCode.PrimaryKey = clsTable.fldIntCustomerID
        lookCustomerCode.Text = clsTable.fldStrCustomerCode
        chkActive.Checked = clsTable.fldB_Active
        txtAddress1.Text = clsTable.fldStrAddress1
        txtAddress2.Text = clsTable.fldStrAddress2
        txtCity.Text = clsTable.fldStrCity
        txtState.Text = clsTable.fldStrState
        txtPostalCode.Text = clsTable.fldStrPostalCode
        txtCountry.Text = clsTable.fldStrCountry
        txtContact.Text = clsTable.fldStrContact
        txtEmail.Text = clsTable.fldStrEmail
        txtPhone.Text = clsTable.fldStrPhone
        txtFax.Text = clsTable.fldStrFax
        txtNightPhone.Text = clsTable.fldStrNightPhone
        txtCellPhone.Text = clsTable.fldStrCellPhone
        numDiscount.Text = clsTable.fldSngDiscount.ToString
        txtNotes.Text = clsTable.fldStrNotes


    End Sub

    ''' <summary>
    ''' Refuses the delete for job ID 1 and returns the form to browse mode without calling
    ''' clsTable. Any other ID goes to clsTable.DeleteRecord.
    ''' </summary>
    Private Sub frmJobCodeTable_DeleteRecord() Handles Me.DeleteRecord
        'Check for SYSTEM constant of UNKNOWN and dont let them kill it.

        If clsTable.fldIntJobID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            FormMode = eFormMode.BrowseMode
            Exit Sub
        End If

        ' SqlException is caught before Exception because Visual Basic uses the first Catch that
        ' matches. If the order were swapped, the SQL error display would never be reached.
        Try

            clsTable.DeleteRecord()

        Catch SQLError As SqlException

            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SQLError = SQLError
                .ShowDialog()
            End With

        Catch SystemError As Exception

            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SystemError = SystemError
                .ShowDialog()
            End With

        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables all editable controls as one group. For example, editing job ID 1 with
    ''' bEnabled True leaves txtJobCode disabled, while adding a new record or editing job ID 2
    ''' enables it.
    ''' </summary>
    Private Sub frmJobCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        ' While editing, if the loaded record is job ID 1, the job code stays disabled even when
        ' other fields are enabled.
        If Me.FormMode = eFormMode.EditMode And clsTable.fldIntJobID = 1 Then
            txtJobCode.Enabled = False
        Else
            txtJobCode.Enabled = bEnabled
        End If

        lookCustomerCode.Enabled = bEnabled
        chkActive.Enabled = bEnabled
        txtAddress1.Enabled = bEnabled
        txtAddress2.Enabled = bEnabled
        txtCity.Enabled = bEnabled
        txtState.Enabled = bEnabled
        txtPostalCode.Enabled = bEnabled
        txtCountry.Enabled = bEnabled
        txtContact.Enabled = bEnabled
        txtEmail.Enabled = bEnabled
        txtPhone.Enabled = bEnabled
        txtFax.Enabled = bEnabled
        txtNightPhone.Enabled = bEnabled
        txtCellPhone.Enabled = bEnabled
        numDiscount.Enabled = bEnabled
        txtNotes.Enabled = bEnabled

        ' Focus goes to the job code only when fields are being enabled. In the locked edit case
        ' this focuses a disabled control.
        If bEnabled Then
            txtJobCode.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Builds a fixed report of active job codes, sorted by job code at summary level. cmdOutput is
    ''' passed through unchanged to PrintReport.
    ''' </summary>
    Private Sub frmJobCodeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        Dim rptJobCodeAddresses As New FWReportClass.clsJobCodeRpts
        With rptJobCodeAddresses
            .SystemID = SystemID
            .SortOrder = "BY JOB CODE"
            .ReportLevel = "SUMMARY REPORT"
            .Filter = "ACTIVE"
        End With
        Me.PrintReport(rptJobCodeAddresses, cmdOutput)

    End Sub

    Private Sub frmJobCodeTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Sets the help keyword so a help request from this form opens the "Job Code Table" topic.
        HelpProvider1.SetHelpKeyword(Me, "Job Code Table")
    End Sub

    ''' <summary>
    ''' The connection must be set before clsTable.InitializeClass, and objTable is assigned
    ''' afterwards so the base form works with the initialized table. Failures are shown in a dialog
    ''' and are not rethrown.
    ''' </summary>
    Private Sub frmJobCodeTable_InitializeControls() Handles Me.InitializeControls

        Try

            Me.Text = Me.Name

            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            '<Optional code for initializing Look Up Objects and any special control properties>
            txtJobCode.TrimLength = 30
            ' Each text field gets its own trim length and upper casing. The phone and fax fields
            ' keep their defaults, and notes get upper casing but no trim length.
            txtJobCode.CharacterCasing = CharacterCasing.Upper
            ' The customer lookup reads from "CustomerCodeTable" over the same connection, and its
            ' selected key is read back during save.
            lookCustomerCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")
            txtAddress1.TrimLength = 30
            txtAddress1.CharacterCasing = CharacterCasing.Upper
            txtAddress2.TrimLength = 30
            txtAddress2.CharacterCasing = CharacterCasing.Upper
            txtCity.TrimLength = 20
            txtCity.CharacterCasing = CharacterCasing.Upper
            txtState.TrimLength = 4
            txtState.CharacterCasing = CharacterCasing.Upper
            txtPostalCode.TrimLength = 10
            txtPostalCode.CharacterCasing = CharacterCasing.Upper
            txtCountry.TrimLength = 30
            txtCountry.CharacterCasing = CharacterCasing.Upper
            txtEmail.TrimLength = 30
            txtEmail.CharacterCasing = CharacterCasing.Upper
            txtContact.TrimLength = 40
            txtContact.CharacterCasing = CharacterCasing.Upper
            ' The discount is shown as a percentage with two decimals.
            numDiscount.Decimals = 2
            numDiscount.TypeNumber = eTypeNumber.ePercent

            txtNotes.CharacterCasing = CharacterCasing.Upper

            ' Runs last, after clsTable has been connected and initialized.
            CreateSQLLists(clsTable)

        Catch SQLError As SqlException

            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SQLError = SQLError
                .ShowDialog()
            End With

        Catch SystemError As Exception

            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SystemError = SystemError
                .ShowDialog()
            End With

        End Try

    End Sub

    Private Sub frmJobCodeTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Make All Tab Pages Visible So Controls Can Be Anchored Properly
        Dim objTab As TabPage

        ' All tab pages are made visible first so that anchoring lays out controls on the hidden
        ' pages. Only then are the tab pages created and the form put into browse mode.
        For Each objTab In TabControl1.TabPages
            objTab.Visible = True
        Next objTab
        CreateTabPages(TabControl1)

        FormMode = eFormMode.BrowseMode

    End Sub

    Private Sub frmJobCodeTable_SaveRecord() Handles Me.SaveRecord

        Try

            ' When no customer is chosen, the lookup is set to "UNKNOWN" and validated, so
            ' PrimaryKey is resolved before it is read a few lines below.
            If lookCustomerCode.Text = Space(0) Then

                lookCustomerCode.Text = "UNKNOWN"
                lookCustomerCode.Validate()

            End If

            clsTable.fldStrJobCode = txtJobCode.Text
            clsTable.fldIntCustomerID = lookCustomerCode.PrimaryKey
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldStrAddress1 = txtAddress1.Text
            clsTable.fldStrAddress2 = txtAddress2.Text
            clsTable.fldStrCity = txtCity.Text
            clsTable.fldStrState = txtState.Text
            clsTable.fldStrPostalCode = txtPostalCode.Text
            clsTable.fldStrCountry = txtCountry.Text
            clsTable.fldStrContact = txtContact.Text
            clsTable.fldStrEmail = txtEmail.Text
            clsTable.fldStrPhone = txtPhone.Text
            clsTable.fldStrFax = txtFax.Text
            clsTable.fldStrNightPhone = txtNightPhone.Text
            clsTable.fldStrCellPhone = txtCellPhone.Text
            ' The lookup's decimal Value is narrowed with CSng to match the single-precision
            ' field.
            clsTable.fldSngDiscount = CSng(numDiscount.Value)
            clsTable.fldStrNotes = txtNotes.Text

            clsTable.SaveRecord()
            ' Browse mode is set only after a successful save. If the save fails, the form keeps
            ' its mode so the user can correct the data and retry.
            FormMode = eFormMode.BrowseMode

        Catch SQLError As SqlException

            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SQLError = SQLError
                .ShowDialog()
            End With

        Catch SystemError As Exception

            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SystemError = SystemError
                .ShowDialog()
            End With

        End Try

    End Sub

    Public Sub New()

        MyBase.New()

        ' clsTable is created here so it exists before Load, InitializeControls or any other
        ' handler uses it.
        clsTable = New GarroRo.clsJobCodeTable

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
