' Edits payroll time entries on a form whose base class raises record events, and these handlers
' answer them. Each handler works on the one clsTable instance declared below. InitializeControls
' gives it the connection and exposes it to the base form through objTable. BindRow copies its
' current row into the controls, and SaveRecord copies the controls back before saving. Database
' and general errors during initialize, save and delete are shown in frmDisplayError instead of
' propagating.
Imports FWShared

Partial Public Class frmPayrollTimeTable
#Region "Windows Form frmPayrollTimeTable code "

    ''' <summary>
    ''' WithEvents lets the BindRow handler below receive the row event this instance raises.
    ''' </summary>
    Dim WithEvents clsTable As New GarroRo.clsPayrollTimeTable

    ''' <summary>
    ''' Dates show in short date format, and the lookup gets both the visible code and the employee
    ''' ID key, which SaveRecord later reads back.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        lookEmployeeCode.Text = clsTable.fldStrEmployeeCode
        lookEmployeeCode.PrimaryKey = clsTable.fldIntEmployeeID
        dBeginningDate.Text = clsTable.fldDBeginningDate.ToShortDateString
        dEndingDate.Text = clsTable.fldDEndingDate.ToShortDateString
        txtComments.Text = clsTable.fldStrComments
        numSngHours.Text = clsTable.fldSngHours.ToString
    End Sub

    Private Sub frmPayrollTimeTable_DeleteRecord() Handles MyBase.DeleteRecord
        ' SqlException is caught before the general Exception, so database errors reach the SQL
        ' view of the error form.
        Try
            clsTable.DeleteRecord()
        Catch SQLErr As SqlClient.SqlException
            Dim frmTemp As New frmDisplayError
            frmTemp.SQLError() = SQLErr
            frmTemp.ShowDialog()
        Catch Err As Exception
            Dim frmTemp As New frmDisplayError
            frmTemp.SystemError() = Err
            frmTemp.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Enabling moves focus to the employee lookup for entry; disabling returns focus to the
    ''' toolbar's criteria field.
    ''' </summary>
    Private Sub frmPayrollTimeTable_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields
        lookEmployeeCode.Enabled = bEnabled
        txtComments.Enabled = bEnabled
        dBeginningDate.Enabled = bEnabled
        dEndingDate.Enabled = bEnabled
        numSngHours.Enabled = bEnabled
        If bEnabled = True Then
            lookEmployeeCode.Focus()
        Else
            Call MainToolBar.FocusCriteria()
        End If
    End Sub
    ''' <summary>
    ''' Lists payroll time over a fixed start date up to today, then passes the report and the
    ''' output command to PrintReport.
    ''' </summary>
    Private Sub frmPayrollTimeTable_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport
        Dim rptReport As New FWReportClass.clsPayrollTimeRpts
        rptReport.SystemID = SystemID
        rptReport.TypeReport = "PAYROLL TIME LIST"
        rptReport.FirstCode = Space(0)
        rptReport.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
        rptReport.FirstDate = "01/01/1980"
        rptReport.LastDate = Today
        PrintReport(rptReport, cmdOutput)

    End Sub
    Private Sub frmPayrollTimeTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Payroll Entry Table")
    End Sub

    Private Sub frmPayrollTimeTable_InitializeControls() Handles MyBase.InitializeControls
        Try
            'Set the text of the form to the name of the form
            Me.Text = Me.Name

            'Set the database connection and initialize class
            clsTable.SQLConnection = SQLConnection
            ' The connection is assigned first so InitializeClass can use it; objTable then hands
            ' the same object to the base form.
            clsTable.InitializeClass()
            objTable = clsTable
            'Set the trim length for the text box class
            txtComments.TrimLength = 60
            ' Comments are trimmed to 60 characters and entered in upper case.
            txtComments.CharacterCasing = CharacterCasing.Upper
            'Set the rules for numbers (type and decimals)
            numSngHours.TypeNumber = eTypeNumber.eDouble
            ' Hours are entered as a double with two decimals and narrowed to Single on save.
            numSngHours.Decimals = 2
            lookEmployeeCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")


            'Run the procedure to create lists
            Call CreateSQLLists(clsTable)

        Catch SQLErr As SqlClient.SqlException
            Dim frmTemp As New frmDisplayError
            frmTemp.SQLError() = SQLErr
            frmTemp.ShowDialog()
        Catch Err As Exception
            Dim frmTemp As New frmDisplayError
            frmTemp.SystemError() = Err
            frmTemp.ShowDialog()
        End Try
    End Sub

    Private Sub frmPayrollTimeTable_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The form always opens in browse mode, with fields left to the base form's enabling.
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmPayrollTimeTable_SaveRecord() Handles MyBase.SaveRecord
        Try
            'Save the values to the database
            clsTable.fldIntEmployeeID = lookEmployeeCode.PrimaryKey
            clsTable.fldStrComments = txtComments.Text
            clsTable.fldDBeginningDate = dBeginningDate.DateValue
            clsTable.fldDEndingDate = dEndingDate.DateValue
            clsTable.fldSngHours = CType(numSngHours.Value, Single)
            clsTable.SaveRecord()
            ' Browse mode is restored only when SaveRecord returns without throwing, so a failed
            ' save leaves the form in its current mode.
            FormMode = eFormMode.BrowseMode
        Catch SQLErr As SqlClient.SqlException
            Dim frmTemp As New frmDisplayError
            frmTemp.SQLError() = SQLErr
            frmTemp.ShowDialog()
        Catch Err As Exception
            Dim frmTemp As New frmDisplayError
            frmTemp.SystemError() = Err
            frmTemp.ShowDialog()
        End Try
    End Sub

    Public Sub New()
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region
End Class
