' Maintains employee records through a form bound to one employee table object, clsTable, which
' holds the current row and is shared by every handler. When clsTable raises BindRow, the row's
' fields are copied into the controls; the SaveRecord handler copies them back and saves. The base
' form raises the InitializeControls, EnableFields, DeleteRecord and GenerateReport events handled
' here. clsTable gets its SQL connection and is initialized only in the InitializeControls
' handler, so that handler has to run before any record is read, saved or deleted. The employee
' with ID 1 cannot be deleted, and its code cannot be edited.
Imports GarroRo
Imports FWShared

Public Class frmEmployeeTable
    Inherits TordaNo.frmStandard
    ''' <summary>
    ''' The one instance that holds the current record. WithEvents lets its BindRow event reach the
    ''' handler below, and the same object is handed to the base form through objTable and
    ''' CreateSQLLists.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsEmployeeTable

#Region " Sub clsTable_BindRow"
    ''' <summary>
    ''' Copies the current row into the controls and mirrors the SaveRecord handler field for field,
    ''' so a new column has to be added to both.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtEmployeeCode.Text = clsTable.fldStrEmployeeCode
        chkActiveEmployee.Checked = clsTable.fldBActiveEmployee
        chkMechanic.Checked = clsTable.fldBMechanic
        txtEmployeeNumber.Text = clsTable.fldStrEmployeeNumber
        txtFirstName.Text = clsTable.fldStrFirstName
        txtMiddleInitial.Text = clsTable.fldStrMiddleInitial
        txtLastName.Text = clsTable.fldStrLastName
        txtTitle.Text = clsTable.fldStrTitle

        txtAddress.Text = clsTable.fldStrAddress
        txtCity.Text = clsTable.fldStrCity
        txtState.Text = clsTable.fldStrState
        txtPostalCode.Text = clsTable.fldStrPostalCode
        txtCountry.Text = clsTable.fldStrCountry

        txtEmergencyContact.Text = clsTable.fldStrEmergencyContact
        txtEmergencyPhone.Text = clsTable.fldStrEmergencyPhone

        txtEmail.Text = clsTable.fldStrEmail
        txtHomePhone.Text = clsTable.fldStrHomePhone
        txtWorkPhone.Text = clsTable.fldStrWorkPhone
        txtPhoneExtension.Text = clsTable.fldStrPhoneExtension
        txtCellPhone.Text = clsTable.fldStrCellPhone
        txtPagerPhone.Text = clsTable.fldStrPagerPhone

        txtSocialSecurityNumber.Text = clsTable.fldStrSocialSecurityNumber
        ' Dates are shown as text in the current culture's short date format. On save they are
        ' read back through DateValue, not through Text.
        dBirthDate.Text = clsTable.fldDateBirthDate.ToShortDateString
        dDateHired.Text = clsTable.fldDateHired.ToShortDateString
        dDateTerminated.Text = clsTable.fldDateTerminated.ToShortDateString
        ' The rate is shown with the default ToString formatting. The control is set to two
        ' currency decimals during initialization.
        numROBillingRate.Text = clsTable.fldSngROBillingRate.ToString

        txtNotes.Text = clsTable.fldStrNotes

        ' Each lookup gets both its display code and its key. SaveRecord reads back only
        ' PrimaryKey, so setting the key here is what keeps the department and location links when
        ' the record is saved.
        lookDepartmentCode.Text = clsTable.fldStrDepartmentCode
        lookDepartmentCode.PrimaryKey = clsTable.fldIntDepartmentID

        lookLocation.Text = clsTable.fldStrLocationCode
        lookLocation.PrimaryKey = clsTable.fldIntLocationID
    End Sub
#End Region
#Region " Sub chkMechanic_CheckedChanged"
    ''' <summary>
    ''' Acts only while the checkbox is enabled, so binding a row in browse mode, where fields are
    ''' disabled, leaves the rate box alone. Unchecking clears the rate to 0.00, so a non-mechanic
    ''' is saved with a zero rate.
    ''' </summary>
    Private Sub chkMechanic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMechanic.CheckedChanged
        If chkMechanic.Enabled Then
            If chkMechanic.Checked Then
                numROBillingRate.Enabled = True
            Else
                numROBillingRate.Enabled = False
                numROBillingRate.Text = "0.00"
            End If
        End If
    End Sub
#End Region
#Region "Sub tabEmployees_Click"
    ''' <summary>
    ''' Outside browse mode, a tab click moves focus to the first field of the page that is showing:
    ''' the employee code on the info page, otherwise the emergency contact. In browse mode it goes
    ''' back to the toolbar criteria.
    ''' </summary>
    Private Sub tabEmployees_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabEmployees.Click
        If FormMode <> eFormMode.BrowseMode Then
            If tabInfo.Visible Then
                txtEmployeeCode.Focus()
            Else
                txtEmergencyContact.Focus()
            End If
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub
#End Region
#Region " Sub frmEmployeeTable_DeleteRecord"
    Private Sub frmEmployeeTable_DeleteRecord() Handles Me.DeleteRecord
        ' ID 1 is the fixed UNKNOWN record, so it is refused with a message instead of being
        ' deleted.
        If clsTable.fldIntEmployeeID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            FormMode = eFormMode.BrowseMode    'Put form back to maintain mode.
        Else
            ' Related records are removed before the employee row itself. Both calls share one
            ' Try, so an error in either is reported in the error dialog and nothing further runs.
            Try
                'Delete related records
                clsTable.DeleteRelatedRecords(clsTable.fldIntEmployeeID)
                'Delete the record.
                clsTable.DeleteRecord()
            Catch SQLError As SqlClient.SqlException
                ' SqlException is caught ahead of the general Exception. Because it derives from
                ' Exception, the reverse order would let the general catch take SQL errors as
                ' well.
                Dim SQLErrorDisplay As New frmDisplayError
                SQLErrorDisplay.SQLError = SQLError
                SQLErrorDisplay.ShowDialog()
            Catch SystemError As System.Exception
                Dim SystemErrorDisplay As New frmDisplayError
                SystemErrorDisplay.SystemError = SystemError
                SystemErrorDisplay.ShowDialog()
            End Try
        End If
    End Sub
#End Region
#Region " Sub frmEmployeeTable_EnableFields"
    Private Sub frmEmployeeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' The code box stays disabled only when the form is in Edit mode and the loaded ID is 1. In
        ' every other case it follows bEnabled.
        If FormMode = eFormMode.EditMode And clsTable.fldIntEmployeeID = 1 Then
            'Leave disabled
            txtEmployeeCode.Enabled = False
        Else
            ' For any record other than ID 1, or outside edit mode, the code box follows bEnabled
            ' like the other fields.
            txtEmployeeCode.Enabled = bEnabled
        End If
        chkActiveEmployee.Enabled = bEnabled
        chkMechanic.Enabled = bEnabled
        txtEmployeeNumber.Enabled = bEnabled
        txtFirstName.Enabled = bEnabled
        txtMiddleInitial.Enabled = bEnabled
        txtLastName.Enabled = bEnabled
        txtTitle.Enabled = bEnabled

        txtAddress.Enabled = bEnabled
        txtCity.Enabled = bEnabled
        txtState.Enabled = bEnabled
        txtPostalCode.Enabled = bEnabled
        txtCountry.Enabled = bEnabled

        txtEmail.Enabled = bEnabled
        txtEmergencyContact.Enabled = bEnabled
        txtEmergencyPhone.Enabled = bEnabled

        txtHomePhone.Enabled = bEnabled
        txtWorkPhone.Enabled = bEnabled
        txtPhoneExtension.Enabled = bEnabled
        txtCellPhone.Enabled = bEnabled
        txtPagerPhone.Enabled = bEnabled

        txtSocialSecurityNumber.Enabled = bEnabled
        dBirthDate.Enabled = bEnabled
        dDateHired.Enabled = bEnabled
        dDateTerminated.Enabled = bEnabled
        ' The rate box is enabled along with every other field, whatever the mechanic checkbox
        ' shows. The CheckedChanged rule applies only to changes made after this point.
        numROBillingRate.Enabled = bEnabled

        txtNotes.Enabled = bEnabled

        lookDepartmentCode.Enabled = bEnabled
        lookLocation.Enabled = bEnabled

        'If not Enabling Fields set focus on criteria area.
        If bEnabled Then
            txtEmployeeCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub
#End Region
#Region " Sub frmEmployeeTable_GenerateReport"
    ''' <summary>
    ''' Builds the employee report for the current system, always limited to active employees, and
    ''' passes cmdOutput unchanged to PrintReport.
    ''' </summary>
    Private Sub frmEmployeeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim objReport As New FWReportClass.clsEmployeeRpts
        objReport.SystemID = SystemID   'Sets the system
        objReport.ActiveOnly = True     'Marks report as active only employees.
        PrintReport(objReport, cmdOutput)
    End Sub
#End Region
#Region " Sub frmEmployeeTable_HelpRequested"
    Private Sub frmEmployeeTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' The help keyword is set again each time help is requested, before the help provider
        ' shows the employee page.
        HelpProvider1.SetHelpKeyword(Me, "Employee Master")
    End Sub
#End Region
#Region " Sub frmEmployeeTable_InitializeControls"
    Private Sub frmEmployeeTable_InitializeControls() Handles Me.InitializeControls
        Try
            ' The window title is taken from the form's Name property.
            Me.Text = Me.Name
            clsTable.SQLConnection = SQLConnection          'Sets the connection
            ' The connection has to be assigned before InitializeClass, and both come before
            ' CreateSQLLists below, which uses the class.
            clsTable.InitializeClass()
            objTable = clsTable                             'Set Class to the delete for wizard to use.

            ' TrimLength and CharacterCasing are set for each text field that needs them. Email is
            ' forced to lower case and the others to upper case. The phone fields and the
            ' emergency phone get neither setting here.
            txtEmployeeCode.TrimLength = 30
            txtEmployeeCode.CharacterCasing = CharacterCasing.Upper
            txtEmployeeNumber.TrimLength = 10
            txtEmployeeNumber.CharacterCasing = CharacterCasing.Upper
            txtFirstName.TrimLength = 15
            txtFirstName.CharacterCasing = CharacterCasing.Upper
            txtMiddleInitial.TrimLength = 1
            txtMiddleInitial.CharacterCasing = CharacterCasing.Upper
            txtLastName.TrimLength = 20
            txtLastName.CharacterCasing = CharacterCasing.Upper
            txtTitle.TrimLength = 30
            txtTitle.CharacterCasing = CharacterCasing.Upper

            txtAddress.TrimLength = 50
            txtAddress.CharacterCasing = CharacterCasing.Upper
            txtCity.TrimLength = 20
            txtCity.CharacterCasing = CharacterCasing.Upper
            txtState.TrimLength = 10
            txtState.CharacterCasing = CharacterCasing.Upper
            txtPostalCode.TrimLength = 10
            txtPostalCode.CharacterCasing = CharacterCasing.Upper
            txtCountry.TrimLength = 20
            txtCountry.CharacterCasing = CharacterCasing.Upper

            txtEmail.TrimLength = 40
            txtEmail.CharacterCasing = CharacterCasing.Lower
            txtEmergencyContact.TrimLength = 30
            txtEmergencyContact.CharacterCasing = CharacterCasing.Upper
            txtPhoneExtension.TrimLength = 5
            txtPhoneExtension.CharacterCasing = CharacterCasing.Upper
            txtSocialSecurityNumber.TrimLength = 15
            txtSocialSecurityNumber.CharacterCasing = CharacterCasing.Upper

            ' Two decimals in currency form, matching the 0.00 written when the mechanic box is
            ' cleared.
            numROBillingRate.Decimals = 2
            numROBillingRate.TypeNumber = eTypeNumber.eCurrency

            ' Both lookups share the form's connection and its security and system IDs. They
            ' differ only in the code table they read.
            lookDepartmentCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLocation.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")

            txtNotes.CharacterCasing = CharacterCasing.Upper
            CreateSQLLists(clsTable)
        Catch SQLError As SqlClient.SqlException
            Dim SQLErrorDisplay As New frmDisplayError
            SQLErrorDisplay.SQLError = SQLError
            SQLErrorDisplay.ShowDialog()
        Catch SystemError As System.Exception
            Dim SystemErrorDisplay As New frmDisplayError
            SystemErrorDisplay.SystemError = SystemError
            SystemErrorDisplay.ShowDialog()
        End Try
    End Sub
#End Region
#Region " Sub frmEmployeeTable_Load"
    Private Sub frmEmployeeTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Loop through tabs and make visible
        For Each objTab As TabPage In tabEmployees.TabPages
            objTab.Visible = True
        Next
        CreateTabPages(tabEmployees)

        'Set the form mode
        FormMode = eFormMode.BrowseMode
    End Sub
#End Region
#Region " Sub frmEmployeeTable_SaveRecord"
    ''' <summary>
    ''' Copies each control back into clsTable and then saves. The form returns to browse mode only
    ''' after SaveRecord succeeds; on any error the dialog is shown and the form stays in its
    ''' current mode, so the user can correct the entry and retry.
    ''' </summary>
    Private Sub frmEmployeeTable_SaveRecord() Handles Me.SaveRecord
        Try
            clsTable.fldStrEmployeeCode = txtEmployeeCode.Text
            clsTable.fldBActiveEmployee = chkActiveEmployee.Checked
            clsTable.fldBMechanic = chkMechanic.Checked
            clsTable.fldStrEmployeeNumber = txtEmployeeNumber.Text
            clsTable.fldStrFirstName = txtFirstName.Text
            clsTable.fldStrMiddleInitial = txtMiddleInitial.Text
            clsTable.fldStrLastName = txtLastName.Text
            clsTable.fldStrTitle = txtTitle.Text

            clsTable.fldStrAddress = txtAddress.Text
            clsTable.fldStrCity = txtCity.Text
            clsTable.fldStrState = txtState.Text
            clsTable.fldStrPostalCode = txtPostalCode.Text
            clsTable.fldStrCountry = txtCountry.Text

            clsTable.fldStrEmail = txtEmail.Text
            clsTable.fldStrEmergencyContact = txtEmergencyContact.Text
            clsTable.fldStrEmergencyPhone = txtEmergencyPhone.Text
            clsTable.fldStrHomePhone = txtHomePhone.Text
            clsTable.fldStrWorkPhone = txtWorkPhone.Text
            clsTable.fldStrPhoneExtension = txtPhoneExtension.Text
            clsTable.fldStrCellPhone = txtCellPhone.Text
            clsTable.fldStrPagerPhone = txtPagerPhone.Text

            clsTable.fldStrSocialSecurityNumber = txtSocialSecurityNumber.Text
            clsTable.fldDateBirthDate = dBirthDate.DateValue
            clsTable.fldDateHired = dDateHired.DateValue
            clsTable.fldDateTerminated = dDateTerminated.DateValue
            ' The control's value is narrowed to Single, so 45.50 is stored as 45.5 and very
            ' precise values may be rounded.
            clsTable.fldSngROBillingRate = CSng(numROBillingRate.Value)

            clsTable.fldStrNotes = txtNotes.Text

            ' Only the lookup keys are saved. The department and location code text in clsTable is
            ' not assigned here.
            clsTable.fldIntDepartmentID = lookDepartmentCode.PrimaryKey

            clsTable.fldIntLocationID = lookLocation.PrimaryKey

            clsTable.SaveRecord()
            FormMode = eFormMode.BrowseMode
        Catch SQLError As SqlClient.SqlException
            Dim SQLErrorDisplay As New frmDisplayError
            SQLErrorDisplay.SQLError = SQLError
            SQLErrorDisplay.ShowDialog()
        Catch SystemError As System.Exception
            Dim SystemErrorDisplay As New frmDisplayError
            SystemErrorDisplay.SystemError = SystemError
            SystemErrorDisplay.ShowDialog()
        End Try
    End Sub
#End Region
End Class
