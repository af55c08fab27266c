' Implements a Windows Forms screen for viewing and maintaining customer code records. The base
' form raises events such as InitializeControls, EnableFields, SaveRecord, DeleteRecord and
' GenerateReport, and this class answers them by working on a single clsTable instance. Record
' data flows from clsTable into the controls in BindRow and back from the controls into clsTable
' in SaveRecord. InitializeControls must give clsTable its connection and initialize it before the
' lookups and SQL lists are built. SQL failures and other failures are each shown in the shared
' error dialog.
Imports System.Math
Public Class frmCustomerCodeTable
    ' Data variables
    Private WithEvents clsTable As New GarroRo.clsCustomerCodeTable

    ''' <summary>
    ''' Outside browse mode, focus moves to the first field of the visible tab: the customer code
    ''' box when TabPage1 is showing, and the notes box for any other tab. In browse mode, focus
    ''' goes back to the toolbar criteria.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If Me.FormMode <> eFormMode.BrowseMode Then
            If TabPage1.Visible = True Then
                txtCustomerCode.Focus()
            Else
                txtNotes.Focus()
            End If
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    ''' <summary>
    ''' Copies each field of the current record into its control. Each lookup gets both its display
    ''' text and its primary key, and SaveRecord reads only PrimaryKey back, so an unchanged lookup
    ''' saves the same ID it was loaded with.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtCustomerCode.Text = clsTable.fldStrCustomerCode
        chkActive.Checked = clsTable.fldB_Active
        txtCustomerNumber.Text = clsTable.fldStrCustomerNumber
        txtCustomerPO.Text = clsTable.fldStrCustomerPO
        txtCustomerName.Text = clsTable.fldStrCustomerName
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
        txtFederalID.Text = clsTable.fldStrFederalID
        lookPriceLevel.Text = clsTable.fldStrPriceCode
        lookPriceLevel.PrimaryKey = clsTable.fldIntPriceID
        lookTax.Text = clsTable.fldStrTaxCode
        lookTax.PrimaryKey = clsTable.fldIntTaxID
        lookTerms.Text = clsTable.fldStrTermsCode
        lookTerms.PrimaryKey = clsTable.fldIntTermsID
        txtNotes.Text = clsTable.fldStrNotes
    End Sub

    Private Sub frmCustomerCodeTable_DeleteRecord() Handles MyBase.DeleteRecord
        ' ID 1 is refused here: the form drops back to browse mode and returns before
        ' clsTable.DeleteRecord is ever called.
        If clsTable.fldIntCustomerID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.FormMode = eFormMode.BrowseMode
            Exit Sub
        End If
        Try
            clsTable.DeleteRecord()
        Catch SqlX As SqlClient.SqlException
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SQLError = SqlX
            ErrorMessage.ShowDialog()
        Catch X As Exception
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SystemError = X
            ErrorMessage.ShowDialog()
        End Try
    End Sub

    Private Sub frmCustomerCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields
        ' While clsTable holds ID 1 in edit mode, the code box stays locked. In every other
        ' case it follows bEnabled like the other fields.
        If Me.FormMode = eFormMode.EditMode And clsTable.fldIntCustomerID = 1 Then
            txtCustomerCode.Enabled = False
        Else
            txtCustomerCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled
        txtCustomerNumber.Enabled = bEnabled
        txtCustomerPO.Enabled = bEnabled
        txtCustomerName.Enabled = bEnabled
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
        txtFederalID.Enabled = bEnabled
        lookPriceLevel.Enabled = bEnabled
        lookTax.Enabled = bEnabled
        lookTerms.Enabled = bEnabled
        txtNotes.Enabled = bEnabled
        ' When fields are enabled, focus goes to the code box; otherwise it returns to the toolbar
        ' criteria, as in the tab click handler.
        If bEnabled = True Then
            txtCustomerCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmCustomerCodeTable_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport
        ' ActiveOnly is set to True unconditionally, and cmdOutput is passed to PrintReport
        ' unchanged.
        Dim clsReport As New FWReportClass.clsCustomerCodeRpts
        clsReport.SystemID = SystemID
        clsReport.ActiveOnly = True
        PrintReport(clsReport, cmdOutput)
    End Sub

    Private Sub frmCustomerCodeTable_InitializeControls() Handles MyBase.InitializeControls
        Dim sMessage As String = Space(0)
        Try
            Me.Text = Me.Name
            ' The connection is assigned before InitializeClass runs. clsTable is then stored in
            ' objTable so the base form works on the same instance.
            clsTable.SQLConnection = Me.SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            ' Each text field gets its own trim length, from 4 for state up to 40 for contact and
            ' federal ID, and is forced to upper case. Phone, fax and night phone are given
            ' neither setting here.
            txtCustomerCode.TrimLength = 30
            txtCustomerCode.CharacterCasing = CharacterCasing.Upper

            txtCustomerNumber.TrimLength = 15
            txtCustomerNumber.CharacterCasing = CharacterCasing.Upper

            txtCustomerPO.TrimLength = 15
            txtCustomerPO.CharacterCasing = CharacterCasing.Upper

            txtCustomerName.TrimLength = 30
            txtCustomerName.CharacterCasing = CharacterCasing.Upper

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

            txtFederalID.TrimLength = 40
            txtFederalID.CharacterCasing = CharacterCasing.Upper

            ' All three lookups share the form's connection, security ID and system ID. They
            ' differ only in the table name passed, and each gets the same trailing "NONE"
            ' argument.
            lookPriceLevel.InitializeLookup(Me.SQLConnection, "PriceLevelTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            lookTax.InitializeLookup(Me.SQLConnection, "TaxCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            lookTerms.InitializeLookup(Me.SQLConnection, "TermsCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")

            txtNotes.CharacterCasing = CharacterCasing.Upper

            ' Runs last, after clsTable has been initialized with its connection.
            CreateSQLLists(clsTable)
        Catch SqlX As SqlClient.SqlException
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SQLError = SqlX
            ErrorMessage.ShowDialog()
        Catch X As Exception
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SystemError = X
            ErrorMessage.ShowDialog()
        End Try
    End Sub

    Private Sub frmCustomerCodeTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tp As TabPage
        ' Every tab page is made visible before CreateTabPages is given the tab control. The form
        ' then opens in browse mode.
        For Each tp In TabControl1.TabPages
            tp.Visible = True
        Next
        CreateTabPages(TabControl1)
        Me.FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmCustomerCodeTable_SaveRecord() Handles MyBase.SaveRecord
        Try
            ' Copies the controls back in the same order that BindRow fills them. Lookups
            ' contribute only their PrimaryKey.
            clsTable.fldStrCustomerCode = txtCustomerCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldStrCustomerNumber = txtCustomerNumber.Text
            clsTable.fldStrCustomerPO = txtCustomerPO.Text
            clsTable.fldStrCustomerName = txtCustomerName.Text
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
            clsTable.fldStrFederalID = txtFederalID.Text
            clsTable.fldIntPriceID = lookPriceLevel.PrimaryKey
            clsTable.fldIntTaxID = lookTax.PrimaryKey
            clsTable.fldIntTermsID = lookTerms.PrimaryKey
            clsTable.fldStrNotes = txtNotes.Text

            clsTable.SaveRecord()
            ' Reached only if SaveRecord returns normally. If it throws, for example with a
            ' SqlException, this line is skipped, the error dialog is shown, and the form keeps
            ' its current mode with the user's entries still in place.
            Me.FormMode = eFormMode.BrowseMode
        Catch SqlX As SqlClient.SqlException
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SQLError = SqlX
            ErrorMessage.ShowDialog()
        Catch X As Exception
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SystemError = X
            ErrorMessage.ShowDialog()
        End Try
    End Sub

End Class
