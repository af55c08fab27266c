' A form for browsing and editing time tracker rows. It gives clsTimeTrackerTable the form's SQL
' connection, initializes it and registers it as the base form's objTable, then responds to the
' base form's events. When the table raises BindRow, the current row's fields are copied into the
' controls. SaveRecord copies the control values back before saving. Errors from delete,
' initialization and save are shown in an error dialog and are not rethrown.
Option Explicit On

Imports GarroRo
Imports FWReportClass

Public Class frmTimeTrackerTable
    Inherits TordaNo.frmStandard

#Region "Dimensions"
    ''' <summary>
    ''' WithEvents lets clsTable_BindRow handle the table's BindRow event. This one instance backs
    ''' every handler on the form.
    ''' </summary>
    Dim WithEvents clsTable As New clsTimeTrackerTable
#End Region

#Region "User Properties and Methods"
    ''' <summary>
    ''' Each lookup gets both its code text and its primary key, so the visible code and the stored
    ''' ID stay paired. The date uses the current culture's short date format.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        lookEmployeeCode.Text = clsTable.fldStrEmployeeCode
        lookEmployeeCode.PrimaryKey = clsTable.fldIntEmployeeID
        dTrackDate.Text = clsTable.fldDTrackDate.ToShortDateString
        lookReasonCode.PrimaryKey = clsTable.fldIntReasonID
        lookReasonCode.Text = clsTable.fldStrReasonCode
        txtNotes.Text = clsTable.fldStrNotes
        numSngTrackTime.Text = clsTable.fldSngTrackTime.ToString
    End Sub
#End Region

#Region "Form Code"
    Private Sub frmTimeTrackerTable_DeleteRecord() Handles Me.DeleteRecord
        Try
            clsTable.DeleteRecord()
        Catch SQLError As SqlClient.SqlException
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SQLError = SQLError
            ErrorMessage.ShowDialog()
        Catch SystemError As Exception
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SystemError = SystemError
            ErrorMessage.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' When editing is enabled, focus moves to the employee lookup. When it is disabled, focus
    ''' returns to the toolbar's criteria.
    ''' </summary>
    Private Sub frmTimeTrackerTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        lookEmployeeCode.Enabled = bEnabled
        txtNotes.Enabled = bEnabled
        dTrackDate.Enabled = bEnabled
        lookReasonCode.Enabled = bEnabled
        numSngTrackTime.Enabled = bEnabled

        If bEnabled Then
            lookEmployeeCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    ''' <summary>
    ''' The report spans every code and date. The empty first code and the run of Z characters act
    ''' as the open ends of the code range, and the dates run from 1980 to today.
    ''' </summary>
    Private Sub frmTimeTrackerTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim clsPayrollTimeRpts As New clsPayrollTimeRpts

        clsPayrollTimeRpts.SystemID = SystemID
        clsPayrollTimeRpts.TypeReport = "TIME TRACKER LIST"
        clsPayrollTimeRpts.FirstCode = Space(0)
        clsPayrollTimeRpts.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
        clsPayrollTimeRpts.FirstDate = "01/01/1980"
        clsPayrollTimeRpts.LastDate = Today
        PrintReport(clsPayrollTimeRpts, cmdOutput)
    End Sub

    Private Sub frmTimeTrackerTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Time Tracker Table")
    End Sub

    Private Sub frmTimeTrackerTable_InitializeControls() Handles Me.InitializeControls

        Try
            Me.Text = Me.Name
            ' The connection must be set before InitializeClass, and objTable is assigned
            ' afterwards so the base form works with an initialized table.
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            Me.objTable = clsTable

            txtNotes.CharacterCasing = CharacterCasing.Upper

            ' The control accepts a double with two decimals, but SaveRecord narrows the value to
            ' Single.
            numSngTrackTime.TypeNumber = eTypeNumber.eDouble
            numSngTrackTime.Decimals = 2

            lookEmployeeCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
            lookReasonCode.InitializeLookup(SQLConnection, "ReasonCodeTable", Me, SecurityID, SystemID, "NONE")

            ' This receives the same instance that was just registered as objTable.
            CreateSQLLists(clsTable)

        Catch SQLError As SqlClient.SqlException
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SQLError = SQLError
            ErrorMessage.ShowDialog()
        Catch SystemError As Exception
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SystemError = SystemError
            ErrorMessage.ShowDialog()
        End Try

    End Sub

    Private Sub frmTimeTrackerTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmTimeTrackerTable_SaveRecord() Handles Me.SaveRecord
        Try
            ' Only the lookups' primary keys are stored. The code text is filled in again by
            ' BindRow.
            clsTable.fldIntEmployeeID = lookEmployeeCode.PrimaryKey
            clsTable.fldStrNotes = txtNotes.Text
            clsTable.fldDTrackDate = dTrackDate.DateValue
            clsTable.fldIntReasonID = lookReasonCode.PrimaryKey
            clsTable.fldSngTrackTime = CType(numSngTrackTime.Value, Single)

            clsTable.SaveRecord()

            ' The form returns to browse mode only after a successful save. If an exception
            ' occurs, the form stays in its current mode with the entered values still in place.
            FormMode = eFormMode.BrowseMode

        Catch SQLError As SqlClient.SqlException
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SQLError = SQLError
            ErrorMessage.ShowDialog()
        Catch SystemError As Exception
            Dim ErrorMessage As New FWShared.frmDisplayError
            ErrorMessage.SystemError = SystemError
            ErrorMessage.ShowDialog()
        End Try
    End Sub
#End Region

End Class
