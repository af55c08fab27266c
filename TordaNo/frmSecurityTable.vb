Imports System.Data.SqlClient
Imports FWShared


''' <summary>
''' The users who sign on (clsSecurityCodeTable) and, on the tabs, their rights: each table with
''' read-only (clsSecurityPermissionTable), each report (clsSecurityReportsTable), each utility
''' (clsSecurityUtilitiesTable) and the other rights (clsSecurityOtherTable). Sign-on checks the
''' user name and password; frmMain enables its menu items from the rights, and opens a table
''' read-only from the read-only flag. A new user gets a row for every item, all granted, when it is
''' saved; the rows are then changed with the check boxes under each grid while the user is edited.
''' </summary>
Public Class frmSecurityTable
    Inherits TordaNo.frmStandard

    Private WithEvents clsTable As GarroRo.clsSecurityCodeTable
    Private WithEvents clsPermission As GarroRo.clsSecurityPermissionTable
    Private WithEvents clsReports As GarroRo.clsSecurityReportsTable
    Private WithEvents clsUtilities As GarroRo.clsSecurityUtilitiesTable
    Private WithEvents clsOther As GarroRo.clsSecurityOtherTable

    ' True while a save or delete holds its transaction, so binding the user does not reload the
    ' grids with commands outside it.
    Private bSaving As Boolean = False
    ' True while the check boxes are filled from the current row of a grid.
    Private bBinding As Boolean = False

    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        txtUserName.Text = clsTable.fldStrUserName
        txtPassword.Text = clsTable.fldStrPassword

        If Not bSaving Then
            LoadPermissions()
        End If

    End Sub

    ''' <summary>
    ''' Loads the four lists of rights of the user on screen (none for a new user).
    ''' </summary>
    Private Sub LoadPermissions()

        DetachGrids()

        clsPermission.Criteria = clsTable.fldIntSecurityID.ToString
        clsPermission.LoadRecordSet(eLookType.eBrowse)
        dgPermissions.DataSource = clsPermission.DataTable

        clsReports.Criteria = clsTable.fldIntSecurityID.ToString
        clsReports.LoadRecordSet(eLookType.eBrowse)
        dgReports.DataSource = clsReports.DataTable

        clsUtilities.Criteria = clsTable.fldIntSecurityID.ToString
        clsUtilities.LoadRecordSet(eLookType.eBrowse)
        dgUtilities.DataSource = clsUtilities.DataTable

        clsOther.Criteria = clsTable.fldIntSecurityID.ToString
        clsOther.LoadRecordSet(eLookType.eBrowse)
        dgOther.DataSource = clsOther.DataTable

    End Sub

#Region " Rights grids "
    ''' <summary>
    ''' The grids are detached while their lists are reloaded or written and bound again after, so
    ''' that a grid never follows rows it has not laid out.
    ''' </summary>
    Private Sub DetachGrids()
        dgPermissions.DataSource = Nothing
        dgReports.DataSource = Nothing
        dgUtilities.DataSource = Nothing
        dgOther.DataSource = Nothing
    End Sub

    Private Sub clsPermission_BindRow() Handles clsPermission.BindRow
        bBinding = True
        chkTableGranted.Checked = clsPermission.fldB_Granted
        chkTableReadOnly.Checked = clsPermission.fldB_ReadOnly
        bBinding = False
    End Sub

    Private Sub clsReports_BindRow() Handles clsReports.BindRow
        bBinding = True
        chkReportGranted.Checked = clsReports.fldB_Granted
        bBinding = False
    End Sub

    Private Sub clsUtilities_BindRow() Handles clsUtilities.BindRow
        bBinding = True
        chkUtilityGranted.Checked = clsUtilities.fldB_Granted
        bBinding = False
    End Sub

    Private Sub clsOther_BindRow() Handles clsOther.BindRow
        bBinding = True
        chkOtherGranted.Checked = clsOther.fldB_Granted
        bBinding = False
    End Sub

    ''' <summary>
    ''' The classes act on their binding position, so the highlighted row of each grid is copied
    ''' over.
    ''' </summary>
    Private Sub dgPermissions_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgPermissions.CurrentCellChanged
        If dgPermissions.CurrentRowIndex >= 0 Then clsPermission.BindMgr.Position = dgPermissions.CurrentRowIndex
    End Sub

    Private Sub dgReports_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgReports.CurrentCellChanged
        If dgReports.CurrentRowIndex >= 0 Then clsReports.BindMgr.Position = dgReports.CurrentRowIndex
    End Sub

    Private Sub dgUtilities_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgUtilities.CurrentCellChanged
        If dgUtilities.CurrentRowIndex >= 0 Then clsUtilities.BindMgr.Position = dgUtilities.CurrentRowIndex
    End Sub

    Private Sub dgOther_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgOther.CurrentCellChanged
        If dgOther.CurrentRowIndex >= 0 Then clsOther.BindMgr.Position = dgOther.CurrentRowIndex
    End Sub

    ''' <summary>
    ''' A check box changes the highlighted row in the grid and in the class's fields; the row is
    ''' written when the user is saved, and Undo reloads the rows as they were.
    ''' </summary>
    Private Sub chkTable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTableGranted.CheckedChanged, chkTableReadOnly.CheckedChanged
        If bBinding Or clsPermission.RecordCount = 0 Then Exit Sub
        clsPermission.fldB_Granted = chkTableGranted.Checked
        clsPermission.fldB_ReadOnly = chkTableReadOnly.Checked
        ChangeRow(clsPermission, "Granted", chkTableGranted.Checked)
        ChangeRow(clsPermission, "ReadOnly", chkTableReadOnly.Checked)
    End Sub

    Private Sub chkReportGranted_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReportGranted.CheckedChanged
        If bBinding Or clsReports.RecordCount = 0 Then Exit Sub
        clsReports.fldB_Granted = chkReportGranted.Checked
        ChangeRow(clsReports, "Granted", chkReportGranted.Checked)
    End Sub

    Private Sub chkUtilityGranted_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUtilityGranted.CheckedChanged
        If bBinding Or clsUtilities.RecordCount = 0 Then Exit Sub
        clsUtilities.fldB_Granted = chkUtilityGranted.Checked
        ChangeRow(clsUtilities, "Granted", chkUtilityGranted.Checked)
    End Sub

    Private Sub chkOtherGranted_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOtherGranted.CheckedChanged
        If bBinding Or clsOther.RecordCount = 0 Then Exit Sub
        clsOther.fldB_Granted = chkOtherGranted.Checked
        ChangeRow(clsOther, "Granted", chkOtherGranted.Checked)
    End Sub

    Private Sub ChangeRow(ByVal clsRights As GarroRo.clsTableStandard, ByVal strColumn As String, ByVal bValue As Boolean)
        CType(clsRights.BindMgr.Current, DataRowView).Row(strColumn) = bValue
    End Sub

    ''' <summary>
    ''' Writes the rows changed on one grid (SaveRecord sends every changed row of the class).
    ''' </summary>
    Private Sub SaveRights(ByVal clsRights As GarroRo.clsTableStandard)
        If Not IsNothing(clsRights.DataTable.GetChanges) Then
            clsRights.SaveRecord()
        End If
    End Sub
#End Region

    Private Sub frmSecurityTable_DeleteRecord() Handles Me.DeleteRecord

        Dim tsSQL As SqlTransaction = SQLConnection.BeginTransaction
        bSaving = True
        DetachGrids()

        Try

            ' The user's rights go with the user.
            clsTable.Transaction = tsSQL
            clsTable.DeleteRelatedRecords(clsTable.fldIntSecurityID)
            clsTable.DeleteRecord()
            tsSQL.Commit()

        Catch SQLError As SqlException

            tsSQL.Rollback()
            Dim DisplayErrorForm As New frmDisplayError
            DisplayErrorForm.SQLError = SQLError
            DisplayErrorForm.ShowDialog()

        Catch SystemError As Exception

            tsSQL.Rollback()
            Dim DisplayErrorForm As New frmDisplayError
            DisplayErrorForm.SystemError = SystemError
            DisplayErrorForm.ShowDialog()

        Finally

            clsTable.Transaction = Nothing
            bSaving = False
            tsSQL.Dispose()

        End Try

        LoadPermissions()

    End Sub

    Private Sub frmSecurityTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        txtUserName.Enabled = bEnabled
        txtPassword.Enabled = bEnabled
        chkTableGranted.Enabled = bEnabled
        chkTableReadOnly.Enabled = bEnabled
        chkReportGranted.Enabled = bEnabled
        chkUtilityGranted.Enabled = bEnabled
        chkOtherGranted.Enabled = bEnabled

        If bEnabled Then
            txtUserName.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The Security List: every user with each right.
    ''' </summary>
    Private Sub frmSecurityTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        Dim rptSecurity As New FWReportClass.clsBasicTableRpts
        rptSecurity.SystemID = SystemID
        Me.PrintReport(rptSecurity, cmdOutput)

    End Sub

    Private Sub frmSecurityTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Security Master Table")
    End Sub

    Private Sub frmSecurityTable_InitializeControls() Handles Me.InitializeControls

        Try

            Me.Text = Me.Name

            clsTable.SQLConnection = SQLConnection
            clsTable.SystemID = SystemID
            clsTable.InitializeClass()
            objTable = clsTable

            clsPermission.SQLConnection = SQLConnection
            clsPermission.InitializeClass()
            clsPermission.DataGridBasics(dgPermissions, "NONE")
            clsPermission.SetDataGrid(dgPermissions)

            clsReports.SQLConnection = SQLConnection
            clsReports.InitializeClass()
            clsReports.DataGridBasics(dgReports, "NONE")
            clsReports.SetDataGrid(dgReports)

            clsUtilities.SQLConnection = SQLConnection
            clsUtilities.InitializeClass()
            clsUtilities.DataGridBasics(dgUtilities, "NONE")
            clsUtilities.SetDataGrid(dgUtilities)

            clsOther.SQLConnection = SQLConnection
            clsOther.InitializeClass()
            clsOther.DataGridBasics(dgOther, "NONE")
            clsOther.SetDataGrid(dgOther)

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

    Private Sub frmSecurityTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Make All Tab Pages Visible So Controls Can Be Anchored Properly
        Dim objTab As TabPage

        For Each objTab In tabPermissions.TabPages
            objTab.Visible = True
        Next objTab

        LoadPermissions()

        FormMode = eFormMode.BrowseMode

    End Sub

    Private Sub frmSecurityTable_SaveRecord() Handles Me.SaveRecord

        Dim bSaved As Boolean = False

        ' Sign-on looks the user up by name, so a user without one could never be told apart.
        If txtUserName.Text = Space(0) Then
            MessageBox.Show("You must enter a valid User Name!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Exit Sub
        End If

        Dim tsSQL As SqlTransaction = SQLConnection.BeginTransaction
        bSaving = True
        DetachGrids()

        Try

            ' Every class writes inside the one transaction, so the user and all its rights commit
            ' or roll back together.
            clsTable.Transaction = tsSQL
            clsPermission.Transaction = tsSQL
            clsReports.Transaction = tsSQL
            clsUtilities.Transaction = tsSQL
            clsOther.Transaction = tsSQL

            SaveRights(clsPermission)
            SaveRights(clsReports)
            SaveRights(clsUtilities)
            SaveRights(clsOther)

            clsTable.fldStrUserName = txtUserName.Text
            clsTable.fldStrPassword = txtPassword.Text
            clsTable.SaveRecord()

            ' A new user gets a row for every table, report, utility and other right, all
            ' granted; a user saved before an item existed gets that item.
            clsPermission.CheckAllPermissionsExist(clsTable.fldIntSecurityID)
            clsReports.CheckAllPermissionsExist(clsTable.fldIntSecurityID)
            clsUtilities.CheckAllPermissionsExist(clsTable.fldIntSecurityID)
            clsOther.CheckAllPermissionsExist(clsTable.fldIntSecurityID)

            tsSQL.Commit()
            bSaved = True

        Catch SQLError As SqlException

            tsSQL.Rollback()
            Dim DisplayErrorForm As New frmDisplayError
            DisplayErrorForm.SQLError = SQLError
            DisplayErrorForm.ShowDialog()

        Catch SystemError As Exception

            tsSQL.Rollback()
            Dim DisplayErrorForm As New frmDisplayError
            DisplayErrorForm.SystemError = SystemError
            DisplayErrorForm.ShowDialog()

        Finally

            clsTable.Transaction = Nothing
            clsPermission.Transaction = Nothing
            clsReports.Transaction = Nothing
            clsUtilities.Transaction = Nothing
            clsOther.Transaction = Nothing
            bSaving = False
            tsSQL.Dispose()

        End Try

        ' Browse mode comes back only after the save succeeds; on an error the form stays in add
        ' or edit mode with the user's input kept, and the rights as they are stored.
        LoadPermissions()
        If bSaved Then
            FormMode = eFormMode.BrowseMode
        End If

    End Sub

    Public Sub New()

        MyBase.New()

        ' The classes are created before InitializeComponent so their BindRow handlers are wired
        ' before any record is bound.
        clsTable = New GarroRo.clsSecurityCodeTable
        clsPermission = New GarroRo.clsSecurityPermissionTable
        clsReports = New GarroRo.clsSecurityReportsTable
        clsUtilities = New GarroRo.clsSecurityUtilitiesTable
        clsOther = New GarroRo.clsSecurityOtherTable

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
