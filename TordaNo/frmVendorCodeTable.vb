Imports FWShared
Imports FWShared.Utilities
Imports System.Data.SqlClient
Imports GarroRo
Imports FWReportClass

Public Class frmVendorCodeTable

#Region "Form Code"
    ''' <summary>
    ''' Declared WithEvents so that its BindRow event reaches clsTable_BindRow below. This one
    ''' instance holds the current record for binding, saving and deleting.
    ''' </summary>
    Dim WithEvents clsTable As New clsVendorCodeTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Copies every field of the current record into its control, the reverse of
    ''' frmVendorCodeTable_SaveRecord. A field added to one of the two should be added to the other.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtVendorCode.Text = clsTable.fldStrVendorCode
        chkActive.Checked = clsTable.fldB_Active
        txtVendorName.Text = clsTable.fldStrVendorName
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
        txtVendorPO.Text = clsTable.fldStrVendorPO
        txtVendorNumber.Text = clsTable.fldStrVendorNumber
        ' The three rates are shown as text via ToString and are read back through each control's
        ' Value when saving.
        numLaborRate.Text = clsTable.fldSngLaborRate.ToString
        numPartsTaxRate.Text = clsTable.fldSngPartsTaxRate.ToString
        numLaborTaxRate.Text = clsTable.fldSngLaborTaxRate.ToString
        txtNotes.Text = clsTable.fldStrNotes
        ' Both the key and the display text are set. SaveRecord reads PrimaryKey back, so the key
        ' must match the shown terms code.
        lookTermsCode.PrimaryKey = clsTable.fldIntTermsID
        lookTermsCode.Text = clsTable.fldStrTermsCode
    End Sub

    ''' <summary>
    ''' When the tab is clicked in any mode but browse, focus goes to the first editable field of
    ''' the page now showing. In browse mode focus returns to the toolbar criteria.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If FormMode <> eFormMode.BrowseMode Then
            ' TabPage1.Visible tells which page is in front; every other page is handled as the
            ' notes page.
            If TabPage1.Visible Then
                txtVendorCode.Focus()
            Else ' vendors notes
                txtNotes.Focus()
            End If
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmVendorCodeTable_DeleteRecord() Handles MyBase.DeleteRecord
        ' Vendor ID 1 is the UNKNOWN system code, so it is never passed to clsTable.DeleteRecord.
        If clsTable.fldIntVendorID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            ' Sets the form back to browse mode before returning, since no delete takes place.
            FormMode = eFormMode.BrowseMode
            Exit Sub
        End If
        ' Database errors and other errors both appear in frmDisplayError. The SqlException catch
        ' must come first, because the general Exception catch would also match it.
        Try
            clsTable.DeleteRecord()
        Catch SQLError As SqlException
            Dim SQLMsg As New frmDisplayError
            SQLMsg.SQLError = SQLError
            SQLMsg.ShowDialog()
        Catch SystemError As Exception
            Dim SystemMsg As New frmDisplayError
            SystemMsg.SystemError = SystemError
            SystemMsg.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Turns every input control on or off together. After that, focus goes to the vendor code when
    ''' enabling, or to the toolbar criteria when disabling.
    ''' </summary>
    Private Sub frmVendorCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields
        ' While editing, if the current record is ID 1, the vendor code stays locked whatever
        ' bEnabled says.
        If FormMode = eFormMode.EditMode And clsTable.fldIntVendorID = 1 Then
            txtVendorCode.Enabled = False
        Else
            txtVendorCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled
        txtVendorName.Enabled = bEnabled
        txtAddress1.Enabled = bEnabled
        txtAddress2.Enabled = bEnabled
        txtCity.Enabled = bEnabled
        txtState.Enabled = bEnabled
        txtPostalCode.Enabled = bEnabled
        txtCountry.Enabled = bEnabled
        txtContact.Enabled = bEnabled
        txtEmail.Enabled = bEnabled
        lookTermsCode.Enabled = bEnabled
        txtPhone.Enabled = bEnabled
        txtFax.Enabled = bEnabled
        txtNightPhone.Enabled = bEnabled
        txtFederalID.Enabled = bEnabled
        txtVendorPO.Enabled = bEnabled
        txtVendorNumber.Enabled = bEnabled
        numLaborRate.Enabled = bEnabled
        numPartsTaxRate.Enabled = bEnabled
        numLaborTaxRate.Enabled = bEnabled
        txtNotes.Enabled = bEnabled

        If bEnabled Then
            txtVendorCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    ''' <summary>
    ''' Builds the vendor report with ActiveOnly set to True and passes the requested output command
    ''' straight to PrintReport.
    ''' </summary>
    Private Sub frmVendorCodeTable_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport
        Dim vendorRpt As New clsVendorRpts
        vendorRpt.ActiveOnly = True
        PrintReport(vendorRpt, cmdOutput)
    End Sub

    ''' <summary>
    ''' Points HelpProvider1 at the "Vendor" keyword for this form whenever help is requested.
    ''' </summary>
    Private Sub frmVendorCodeTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Vendor")
    End Sub

    Private Sub frmVendorCodeTable_InitializeControls() Handles MyBase.InitializeControls
        Dim strFilter As String = Space(0)

        Try
            ' The caption is set to the form's Name.
            Text = Me.Name
            ' Steps run in this order: hand over the connection, initialise the table class,
            ' register it as objTable, and only at the end build the SQL lists from it.
            clsTable.SQLConnection = SQLConnection  'init db connection
            clsTable.InitializeClass()              'init table
            objTable = clsTable                     'set base class object
            'setup the controls
            txtVendorCode.TrimLength = 30
            txtVendorCode.CharacterCasing = CharacterCasing.Upper
            txtVendorName.TrimLength = 30
            txtVendorName.CharacterCasing = CharacterCasing.Upper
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
            txtContact.TrimLength = 40
            txtContact.CharacterCasing = CharacterCasing.Upper
            txtEmail.TrimLength = 30
            txtEmail.CharacterCasing = CharacterCasing.Lower
            txtFederalID.TrimLength = 15
            txtFederalID.CharacterCasing = CharacterCasing.Upper
            ' The labor rate is a general number with 2 decimals. The two tax rates are
            ' percent-typed with 4 decimals.
            numLaborRate.TypeNumber = eTypeNumber.eGeneral
            numLaborRate.Decimals = 2
            numPartsTaxRate.TypeNumber = eTypeNumber.ePercent
            numPartsTaxRate.Decimals = 4
            numLaborTaxRate.TypeNumber = eTypeNumber.ePercent
            numLaborTaxRate.Decimals = 4
            txtNotes.CharacterCasing = CharacterCasing.Upper

            ' The terms lookup is bound to TermsCodeTable on the same connection, with this form's
            ' security and system IDs passed along.
            lookTermsCode.InitializeLookup(SQLConnection, "TermsCodeTable", Me, SecurityID, SystemID, "NONE")
            CreateSQLLists(clsTable)
        Catch SQLError As SqlException
            Dim SQLMsg As New frmDisplayError
            SQLMsg.SQLError = SQLError
            SQLMsg.ShowDialog()
        Catch SystemError As Exception
            Dim SystemMsg As New frmDisplayError
            SystemMsg.SystemError = SystemError
            SystemMsg.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Makes every tab page visible before CreateTabPages runs, then opens the form in browse mode.
    ''' </summary>
    Private Sub frmVendorCodeTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tabPage As TabPage
        For Each tabPage In TabControl1.TabPages
            tabPage.Visible = True
        Next
        CreateTabPages(TabControl1)
        FormMode = eFormMode.BrowseMode
    End Sub

    ''' <summary>
    ''' Copies each control back into its clsTable field, the reverse of clsTable_BindRow, and then
    ''' saves.
    ''' </summary>
    Private Sub frmVendorCodeTable_SaveRecord() Handles MyBase.SaveRecord
        Try
            clsTable.fldStrVendorCode = txtVendorCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldStrVendorName = txtVendorName.Text
            clsTable.fldStrAddress1 = txtAddress1.Text
            clsTable.fldStrAddress2 = txtAddress2.Text
            clsTable.fldStrCity = txtCity.Text
            clsTable.fldStrState = txtState.Text
            clsTable.fldStrPostalCode = txtPostalCode.Text
            clsTable.fldStrCountry = txtCountry.Text
            clsTable.fldStrContact = txtContact.Text
            ' The terms ID comes from the lookup's PrimaryKey, not from its text.
            clsTable.fldIntTermsID = lookTermsCode.PrimaryKey
            clsTable.fldStrEmail = txtEmail.Text
            clsTable.fldStrPhone = txtPhone.Text
            clsTable.fldStrFax = txtFax.Text
            clsTable.fldStrNightPhone = txtNightPhone.Text
            clsTable.fldStrFederalID = txtFederalID.Text
            clsTable.fldStrVendorPO = txtVendorPO.Text
            clsTable.fldStrVendorNumber = txtVendorNumber.Text
            ' The rates are taken from each numeric control's Value, not from its Text.
            clsTable.fldSngLaborRate = numLaborRate.Value
            clsTable.fldSngPartsTaxRate = numPartsTaxRate.Value
            clsTable.fldSngLaborTaxRate = numLaborTaxRate.Value
            clsTable.fldStrNotes = txtNotes.Text

            ' The form goes back to browse mode only after SaveRecord succeeds. If anything
            ' throws, the error is displayed and FormMode is left unchanged, so the entries can be
            ' corrected and saved again.
            clsTable.SaveRecord()
            FormMode = eFormMode.BrowseMode
        Catch SQLError As SqlException
            Dim SQLMsg As New frmDisplayError
            SQLMsg.SQLError = SQLError
            SQLMsg.ShowDialog()
        Catch SystemError As Exception
            Dim SystemMsg As New frmDisplayError
            SystemMsg.SystemError = SystemError
            SystemMsg.ShowDialog()
        End Try
    End Sub
#End Region

End Class
