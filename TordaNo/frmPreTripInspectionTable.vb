Imports System.Data.SqlClient

''' <summary>
''' Maintenance form for the pre trip inspections of clsPreTripInspectionTable: which unit was
''' inspected, by which employee, when, whether it passed, and comments.
''' </summary>
Public Class frmPreTripInspectionTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the BindRow handler below fills the controls.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsPreTripInspectionTable

    ''' <summary>
    ''' Each lookup gets both the stored ID, which SaveRecord reads back from PrimaryKey, and the
    ''' code text that the user sees.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        lookUnit.PrimaryKey = clsTable.fldIntUnitID
        lookUnit.Text = clsTable.fldStrUnitCode
        lookEmployee.PrimaryKey = clsTable.fldIntEmployeeID
        lookEmployee.Text = clsTable.fldStrEmployeeCode
        ' One date and time in the table, shown in a date box and a time box.
        dInspectionDate.Text = clsTable.fld_DInspectionDateTime.ToShortDateString
        ' The time box gets the time part of the same value, and SaveRecord joins the two boxes
        ' back into one value.
        tInspectionTime.Text = clsTable.fld_DInspectionDateTime.ToShortTimeString
        chkPassedInspection.Checked = clsTable.fldBPassedInspection
        txtComments.Text = clsTable.fldStrComments
    End Sub

    Private Sub frmPreTripInspectionTable_DeleteRecord() Handles Me.DeleteRecord
        Try
            ' Errors from the delete are shown in the error dialog here and go no further.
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
    ''' All six entry controls follow bEnabled together. Focus then goes to the unit lookup for
    ''' entry, or back to the toolbar criteria.
    ''' </summary>
    Private Sub frmPreTripInspectionTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        lookUnit.Enabled = bEnabled
        lookEmployee.Enabled = bEnabled
        dInspectionDate.Enabled = bEnabled
        tInspectionTime.Enabled = bEnabled
        chkPassedInspection.Enabled = bEnabled
        txtComments.Enabled = bEnabled
        If bEnabled Then
            lookUnit.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmPreTripInspectionTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        ' The report class gets only the system ID from this form, not the inspection shown.
        Dim rptClass As New FWReportClass.clsPreTripInspectionRpts
        rptClass.SystemID = SystemID
        PrintReport(rptClass, cmdOutput)
    End Sub

    Private Sub frmPreTripInspectionTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Pre Trip Inspection")
    End Sub

    Private Sub frmPreTripInspectionTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            ' The connection is set before InitializeClass, and objTable points at the same
            ' clsTable object that these handlers fill and save.
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            ' Both lookups open on the same connection, security ID and system ID as the table.
            lookUnit.InitializeLookup(SQLConnection, tUnitMasterTable, Me, SecurityID, SystemID, "NONE")
            lookEmployee.InitializeLookup(SQLConnection, tEmployeeMasterTable, Me, SecurityID, SystemID, "NONE")
            txtComments.CharacterCasing = CharacterCasing.Upper
            ' Comments are upper-cased and trimmed to 60 characters.
            txtComments.TrimLength = 60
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

    Private Sub frmPreTripInspectionTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form always opens in browse mode.
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmPreTripInspectionTable_SaveRecord() Handles Me.SaveRecord
        Try
            ' Only the IDs are stored. The unit and employee codes come back from the table on the
            ' next bind.
            clsTable.fldIntUnitID = lookUnit.PrimaryKey
            clsTable.fldIntEmployeeID = lookEmployee.PrimaryKey
            ' The date box supplies only the day and the time box only the time of day. A date box
            ' on day D and a time box at 2:30 PM give D at 14:30, whatever time the date box or
            ' day the time box holds.
            clsTable.fld_DInspectionDateTime = dInspectionDate.DateValue.Date.Add(tInspectionTime.TimeValue.TimeOfDay)
            clsTable.fldBPassedInspection = chkPassedInspection.Checked
            clsTable.fldStrComments = txtComments.Text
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
    ''' InitializeComponent must run before any handler touches the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
