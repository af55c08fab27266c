Imports System.Data.SqlClient

''' <summary>
''' Maintenance form for the tire locations of clsTireLocationTable: a code, its Active flag and
''' whether a tire at that location is mounted on a unit.
''' </summary>
Public Class frmTireLocationTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the BindRow handler below fills the controls.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsTireLocationTable

    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtTireLocationCode.Text = clsTable.fldStrTireLocationCode
        chkActive.Checked = clsTable.fldB_Active
        chkMounted.Checked = clsTable.fldBMounted
    End Sub

    Private Sub frmTireLocationTable_DeleteRecord() Handles Me.DeleteRecord
        ' Tire location ID 1 is the built-in UNKNOWN code, so it is never deleted.
        If clsTable.fldIntTireLocationID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            FormMode = eFormMode.BrowseMode
            Exit Sub
        End If
        Try
            clsTable.DeleteRecord()
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch Err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Err
            frmErr.ShowDialog()
        End Try
    End Sub

    Private Sub frmTireLocationTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' The UNKNOWN location keeps its code while it is edited.
        If FormMode = eFormMode.EditMode And clsTable.fldIntTireLocationID = 1 Then
            txtTireLocationCode.Enabled = False
        Else
            txtTireLocationCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled
        chkMounted.Enabled = bEnabled
        If bEnabled Then
            txtTireLocationCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmTireLocationTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptClass As New FWReportClass.clsBasicTableRpts
        rptClass.ActiveOnly = True
        PrintReport(rptClass, cmdOutput)
    End Sub

    Private Sub frmTireLocationTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Tire Location")
    End Sub

    Private Sub frmTireLocationTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            txtTireLocationCode.TrimLength = 30
            txtTireLocationCode.CharacterCasing = CharacterCasing.Upper
            CreateSQLLists(clsTable)
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch Err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Err
            frmErr.ShowDialog()
        End Try
    End Sub

    Private Sub frmTireLocationTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmTireLocationTable_SaveRecord() Handles Me.SaveRecord
        Try
            clsTable.fldStrTireLocationCode = txtTireLocationCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldBMounted = chkMounted.Checked
            clsTable.SaveRecord()
            ' Browse mode comes back only after a successful save, so a failed one keeps the entry.
            FormMode = eFormMode.BrowseMode
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch Err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Err
            frmErr.ShowDialog()
        End Try
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
