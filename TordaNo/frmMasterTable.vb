Imports System.Data.SqlClient

''' <summary>
''' One maintenance form for the simple code tables of clsBasicMasterTables (a code and an Active
''' flag). CreateForm opens it for each of those menu items and gives it the menu name as Name
''' after construction, so the table is chosen from Name when the form loads.
''' </summary>
Public Class frmMasterTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the BindRow handler below fills the controls.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsBasicMasterTables

    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtCode.Text = clsTable.fldStrCode
        chkActive.Checked = clsTable.fldB_Active
    End Sub

    Private Sub frmMasterTable_DeleteRecord() Handles Me.DeleteRecord
        ' ID 1 of every code table is the built-in UNKNOWN code, so it is never deleted.
        If clsTable.fldIntId = 1 Then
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

    Private Sub frmMasterTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' The UNKNOWN code keeps its name while it is edited.
        If FormMode = eFormMode.EditMode And clsTable.fldIntId = 1 Then
            txtCode.Enabled = False
        Else
            txtCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled
        If bEnabled Then
            txtCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmMasterTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        ' clsBasicTableRpts picks the table from the form's Name, as it does for the code lists.
        Dim rptClass As New FWReportClass.clsBasicTableRpts
        rptClass.ActiveOnly = True
        PrintReport(rptClass, cmdOutput)
    End Sub

    Private Sub frmMasterTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, Me.Name)
    End Sub

    Private Sub frmMasterTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            ' clsBasicMasterTables builds its columns and commands from TableName, so it is set
            ' before InitializeClass.
            clsTable.TableName = GetTableName(Me.Name)
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            ' "Assembly Code Table" labels its field "Assembly Code:".
            lblCode.Text = Me.Name.Replace(" Table", ":")
            txtCode.TrimLength = 30
            txtCode.CharacterCasing = CharacterCasing.Upper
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

    Private Sub frmMasterTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmMasterTable_SaveRecord() Handles Me.SaveRecord
        Try
            clsTable.fldStrCode = txtCode.Text
            clsTable.fldB_Active = chkActive.Checked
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

    ''' <summary>
    ''' The table of each menu name (FWShared modSecurity to modConstants); the names are the
    ''' Cases of CreateForm that open this form.
    ''' </summary>
    Private Function GetTableName(ByVal strFormName As String) As String
        Select Case strFormName
            Case cAssemblyCodeTable
                Return tAssemblyCodeTable
            Case cBinShelfCodeTable
                Return tBinShelfCodeTable
            Case cCategoryCodeTable
                Return tCategoryCodeTable
            Case cClassCodeTable
                Return tClassCodeTable
            Case cComponentCodeTable
                Return tComponentCodeTable
            Case cCostCodeTable
                Return tCostCodeTable
            Case cDepartmentCodeTable
                Return tDepartmentCodeTable
            Case cLicenseCodeTable
                Return tLicenseCodeTable
            Case cManufacturerCodeTable
                Return tManufacturerCodeTable
            Case cModelCodeTable
                Return tModelCodeTable
            Case cPMGroupCodeTable
                Return tPMGroupCodeTable
            Case cReasonCodeTable
                Return tReasonCodeTable
            Case cTireDefinitionTable
                Return tTireDefinitionTable
            Case cTireManufacturerTable
                Return tTireManufacturerTable
            Case cOtherCodeTable
                Return tTrackerOtherCodeTable
        End Select
        Return Space(0)
    End Function

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
