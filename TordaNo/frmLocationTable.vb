' Maintains the location table through a standard record form. One location record object holds
' the current row: its BindRow event copies the fields onto the controls, and SaveRecord copies
' the controls back before saving. InitializeControls gives that object the form's SQL connection
' and passes it to objTable and CreateSQLLists. The row with ID 1 cannot be deleted, and its code
' box stays locked in edit mode. SQL errors and other errors are shown through the shared error
' dialog.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Imports FWReportClass

Partial Public Class frmLocationTable
    Inherits TordaNo.frmStandard

    ''' <summary>
    ''' WithEvents lets BindRow be handled below. This single instance serves the form for its whole
    ''' life and is also assigned to objTable.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsLocationTable

    ''' <summary>
    ''' Runs whenever the record object raises BindRow. It mirrors the assignments in SaveRecord, so
    ''' a new field must be added to both.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtLocationCode.Text = clsTable.fldStrLocationCode
        chkActive.Checked = clsTable.fldB_Active
        txtCompanyName.Text = clsTable.fldStrCompanyName
        chkShop.Checked = clsTable.fldBShop
        chkInventory.Checked = clsTable.fldBInventory
        txtAddress.Text = clsTable.fldStrAddress
        txtContact.Text = clsTable.fldStrContact
        txtEmail.Text = clsTable.fldStrEmail
        txtPhone.Text = clsTable.fldStrPhoneNumber
        txtFax.Text = clsTable.fldStrFaxNumber
    End Sub
    Private Sub frmLocationTable_DeleteRecord() Handles Me.DeleteRecord
        ' ID 1 is the system UNKNOWN code, so deletion is refused and the form returns to browse
        ' mode instead.
        If clsTable.fldIntLocationID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
            Me.FormMode = eFormMode.BrowseMode
        Else
            Try
                clsTable.DeleteRecord()
            Catch ex As SqlException
                Dim frm As New FWShared.frmDisplayError()
                frm.SQLError = ex
                frm.ShowDialog()
            Catch ex As Exception
                Dim frm As New FWShared.frmDisplayError()
                frm.SystemError = ex
                frm.ShowDialog()
            End Try
        End If
    End Sub

    Private Sub frmLocationTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' In edit mode the ID 1 row keeps its code box disabled even when fields are enabled, so
        ' the system code cannot be renamed. Every other control follows bEnabled.
        If FormMode = eFormMode.EditMode And clsTable.fldIntLocationID = 1 Then
            txtLocationCode.Enabled = False
        Else
            txtLocationCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled
        txtCompanyName.Enabled = bEnabled
        chkShop.Enabled = bEnabled
        chkInventory.Enabled = bEnabled
        txtAddress.Enabled = bEnabled
        txtContact.Enabled = bEnabled
        txtEmail.Enabled = bEnabled
        txtPhone.Enabled = bEnabled
        txtFax.Enabled = bEnabled
        ' Enabling puts focus on the code box, and disabling moves it to the toolbar's criteria
        ' field.
        If bEnabled Then
            txtLocationCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmLocationTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            ' Trim lengths and upper casing are set here for code, name, address, contact and
            ' email. Phone and fax keep their designer settings.
            txtLocationCode.TrimLength = 30
            txtLocationCode.CharacterCasing = CharacterCasing.Upper
            txtCompanyName.TrimLength = 40
            txtCompanyName.CharacterCasing = CharacterCasing.Upper
            txtAddress.TrimLength = 120
            txtAddress.Multiline = True
            txtAddress.CharacterCasing = CharacterCasing.Upper
            txtContact.TrimLength = 40
            txtContact.CharacterCasing = CharacterCasing.Upper
            txtEmail.TrimLength = 40
            txtEmail.CharacterCasing = CharacterCasing.Upper
            CreateSQLLists(clsTable)
        Catch ex As SqlException
            Dim frm As New FWShared.frmDisplayError()
            frm.SQLError = ex
            frm.ShowDialog()
        Catch ex As Exception
            Dim frm As New FWShared.frmDisplayError()
            frm.SystemError = ex
            frm.ShowDialog()
        End Try
    End Sub

    Private Sub frmLocationTable_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmLocationTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptClass As New FWReportClass.clsLocationRpts
        rptClass.SystemID = Me.SystemID
        ' The report covers active locations only.
        rptClass.ActiveOnly = True
        PrintReport(rptClass, cmdOutput)
    End Sub

    Private Sub frmLocationTable_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Location")
    End Sub

    Private Sub frmLocationTable_SaveRecord() Handles Me.SaveRecord

        Try
            ' Copies each control back into the record object in the same order as BindRow before
            ' calling SaveRecord.
            clsTable.fldStrLocationCode = txtLocationCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldStrCompanyName = txtCompanyName.Text
            clsTable.fldBShop = chkShop.Checked
            clsTable.fldBInventory = chkInventory.Checked
            clsTable.fldStrAddress = txtAddress.Text
            clsTable.fldStrContact = txtContact.Text
            clsTable.fldStrEmail = txtEmail.Text
            clsTable.fldStrPhoneNumber = txtPhone.Text
            clsTable.fldStrFaxNumber = txtFax.Text
            clsTable.SaveRecord()
            ' Reached only when SaveRecord succeeds. On an exception the mode is left unchanged,
            ' so the entered values stay on screen.
            Me.FormMode = eFormMode.BrowseMode
        Catch ex As SqlException
            Dim frm As New FWShared.frmDisplayError()
            frm.SQLError = ex
            frm.ShowDialog()
        Catch ex As Exception
            Dim frm As New FWShared.frmDisplayError()
            frm.SystemError = ex
            frm.ShowDialog()
        End Try

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
End Class
