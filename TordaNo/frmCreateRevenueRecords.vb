' Collects a revenue date and time from the user and has a tracker master table object create
' revenue records for one system at that moment. The caller sets SystemID, SQLConnection and
' HelpPath before showing the form. Load passes the connection and system ID to clsMaster and
' initializes it, then the Create button stamps the chosen date-time on it and runs the creation.
' Errors from either step are shown in an error dialog, and the form closes after one attempt
' whether it worked or failed.
Option Strict On
Imports GarroRo


Public Class frmCreateRevenueRecords
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"
    Private cnLocal As New SqlClient.SqlConnection
    Private strHelpPath As String = Space(0)
    ''' <summary>
    ''' One instance lives as long as the form; Load configures and initializes it, and the Create
    ''' click reuses that same object.
    ''' </summary>
    Private clsMaster As New clsTrackerMasterTable
    Private intSystemID As Integer = 0
#End Region

#Region "Public Properties"
    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property
    Public Property SQLConnection() As SqlClient.SqlConnection
        Get
            Return cnLocal
        End Get

        Set(ByVal Value As SqlClient.SqlConnection)
            cnLocal = Value
        End Set
    End Property
    Public Property HelpPath() As String
        Get
            Return strHelpPath
        End Get

        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property
#End Region

#Region "Form Events"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel disposes the form directly, so nothing is created.
        Dispose()
    End Sub

    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim dtRevenueDateTime As Date = CDate(Nothing)

        Try
            Cursor = Cursors.WaitCursor

            ' The date's short-date string and the time's string are joined with a space and
            ' parsed back with CDate. If the two controls render values that CDate can't read in
            ' the current culture, it throws, and the general handler below reports it.
            dtRevenueDateTime = CDate(CStr(dRevenueDate.DateValue) & " " & CStr(dRevenueTime.TimeValue))

            ' The stop date-time, system ID and record limit are all set on clsMaster before
            ' CreateAllRevenueRecords runs, so the creation call sees the values chosen on this
            ' form.
            clsMaster.fldDStopDateTime = dtRevenueDateTime
            clsMaster.SystemID = SystemID()
            clsMaster.MaxRecords = 9999999
            clsMaster.CreateAllRevenueRecords()

            Cursor = Cursors.Default
        Catch SQLExcept As SqlClient.SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            ' The Finally block runs on success and on error, so the cursor is reset even when the
            ' reset after the creation call was skipped. The form is then always closed.
            Cursor = Cursors.Default
            Me.Close()
            Me.Dispose()
        End Try

    End Sub

    Private Sub frmCreateRevenueRecords_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblInstructions.Text = "This program will create revenue records in the Tracker History Table for all units in the Tracker Master Table.  "
        lblInstructions.Text &= "The date and time entered below will be used to create the records." & vbNewLine & vbNewLine
        lblInstructions.Text &= "Click on the Create Records to proceed." & vbNewLine
        lblInstructions.Text &= "Click on the Cancel button to close this window.." & vbNewLine

        ' The pickers default to today's date and the current time, so pressing Create at once
        ' uses the present moment.
        dRevenueDate.Text = Today.ToShortDateString
        dRevenueTime.Text = Date.Now.ToShortTimeString
        ' The caller must set SQLConnection before the form loads. Otherwise the default
        ' connection, which has no connection string, is handed on. It and the SystemID must also
        ' be set before InitializeClass runs, which reads the company's billing rules.
        clsMaster.SQLConnection = SQLConnection()
        clsMaster.SystemID = SystemID()
        clsMaster.InitializeClass()

    End Sub

#End Region

#Region "Help and Error Handler"
    Private Sub frmCreateRevenueRecords_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Cursor = Cursors.WaitCursor

            'Help Provider
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
            HelpProvider1.SetHelpKeyword(Me, "Create Unit Tracker Revenue Records")
            Help.ShowHelp(Me, strHelpPath, HelpNavigator.Topic, "Create Unit Tracker Revenue Records")
            ' Marking the event handled stops the F1 request from also going to the parent
            ' control.
            hlpevent.Handled = True

        Catch SQLExcept As SqlClient.SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
#End Region

End Class
