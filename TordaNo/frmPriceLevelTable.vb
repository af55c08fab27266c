Imports System.Data.SqlClient

''' <summary>
''' Maintenance form for the price levels of clsPriceLevelTable: a code, its parts markup and its
''' labor rate.
''' </summary>
Public Class frmPriceLevelTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the BindRow handler below fills the controls.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsPriceLevelTable

    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtPriceCode.Text = clsTable.fldStrPriceCode
        chkActive.Checked = clsTable.fldB_Active
        numPricePartsMarkup.Text = clsTable.fldDecPricePartsMarkup.ToString
        numPriceLaborRate.Text = clsTable.fldDecPriceLaborRate.ToString
    End Sub

    Private Sub frmPriceLevelTable_DeleteRecord() Handles Me.DeleteRecord
        ' Price ID 1 is the built-in UNKNOWN level, so it is never deleted.
        If clsTable.fldIntPriceID = 1 Then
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

    Private Sub frmPriceLevelTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' The UNKNOWN level keeps its code while it is edited; its rates stay editable.
        If FormMode = eFormMode.EditMode And clsTable.fldIntPriceID = 1 Then
            txtPriceCode.Enabled = False
        Else
            txtPriceCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled
        numPricePartsMarkup.Enabled = bEnabled
        numPriceLaborRate.Enabled = bEnabled
        If bEnabled Then
            txtPriceCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmPriceLevelTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptClass As New FWReportClass.clsBasicTableRpts
        rptClass.ActiveOnly = True
        PrintReport(rptClass, cmdOutput)
    End Sub

    Private Sub frmPriceLevelTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Price Level")
    End Sub

    Private Sub frmPriceLevelTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            txtPriceCode.TrimLength = 30
            txtPriceCode.CharacterCasing = CharacterCasing.Upper
            ' The markup is kept as a fraction (0.25 is 25%), as the class's grid shows it.
            numPricePartsMarkup.TypeNumber = eTypeNumber.ePercent
            numPricePartsMarkup.Decimals = 2
            numPriceLaborRate.TypeNumber = eTypeNumber.eCurrency
            numPriceLaborRate.Decimals = 2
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

    Private Sub frmPriceLevelTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmPriceLevelTable_SaveRecord() Handles Me.SaveRecord
        Try
            clsTable.fldStrPriceCode = txtPriceCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldDecPricePartsMarkup = numPricePartsMarkup.Value
            clsTable.fldDecPriceLaborRate = numPriceLaborRate.Value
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
