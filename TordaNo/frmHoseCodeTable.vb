Imports System.Data.SqlClient

''' <summary>
''' Maintenance form for the hoses of clsHoseCodeTable: each hose number of the company and the
''' tank it draws from.
''' </summary>
Public Class frmHoseCodeTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the BindRow handler below fills the controls.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsHoseCodeTable

    ''' <summary>
    ''' Copies the current record of clsTable into the controls. The lookup gets both the tank key
    ''' and its code, so the ID that SaveRecord later reads from PrimaryKey matches the code shown.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        lookTankCode.PrimaryKey = clsTable.fldIntTankID
        lookTankCode.Text = clsTable.fldStrTankCode
        numHoseNo.Text = clsTable.fldIntHoseNo.ToString
    End Sub

    ''' <summary>
    ''' Errors from the table class are shown in the shared error window and not passed on.
    ''' SqlException is caught before Exception because the general branch would otherwise take it
    ''' and lose the SQL details.
    ''' </summary>
    Private Sub frmHoseCodeTable_DeleteRecord() Handles Me.DeleteRecord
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

    ''' <summary>
    ''' Both entry fields follow bEnabled. When editing opens, focus goes to the tank lookup;
    ''' otherwise it returns to the toolbar's criteria box.
    ''' </summary>
    Private Sub frmHoseCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        lookTankCode.Enabled = bEnabled
        numHoseNo.Enabled = bEnabled
        If bEnabled Then
            lookTankCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    ''' <summary>
    ''' The basic table report class is used, and SystemID is the only setting passed before
    ''' printing.
    ''' </summary>
    Private Sub frmHoseCodeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptClass As New FWReportClass.clsBasicTableRpts
        rptClass.SystemID = SystemID
        PrintReport(rptClass, cmdOutput)
    End Sub

    Private Sub frmHoseCodeTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Hose Code")
    End Sub

    Private Sub frmHoseCodeTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            ' The connection is assigned before InitializeClass and before the tank lookup and
            ' CreateSQLLists, which all take SQLConnection. objTable then points at the same table
            ' object.
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            lookTankCode.InitializeLookup(SQLConnection, tTankCodeTable, Me, SecurityID, SystemID, "NONE")
            ' The hose number is a whole number with no decimals, so the CInt in SaveRecord has no
            ' fraction to round. If one did reach it, CInt rounds halves to even, so 2.5 would
            ' become 2.
            numHoseNo.TypeNumber = eTypeNumber.eInteger
            numHoseNo.Decimals = 0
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

    Private Sub frmHoseCodeTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form always opens in browse mode.
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmHoseCodeTable_SaveRecord() Handles Me.SaveRecord
        Try
            ' The tank ID and code come from the same lookup, so the two stay in step in the
            ' record.
            clsTable.fldIntTankID = lookTankCode.PrimaryKey
            clsTable.fldStrTankCode = lookTankCode.Text
            clsTable.fldIntHoseNo = CInt(numHoseNo.Value)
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
