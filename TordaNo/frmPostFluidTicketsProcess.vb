Imports System.Data.SqlClient
Imports GarroRo

''' <summary>
''' Process window that posts the tagged fluid tickets through clsPostFluidTicketProcess: unit
''' meters, tire miles, monthly statistics and tank inventory are updated and each ticket moves to
''' the posted table. The class reports its progress through events; a failed ticket stops the run
''' after the class has shown the error, with that ticket and the later ones left to post again.
''' </summary>
Public Class frmPostFluidTicketsProcess

#Region "Variable Declarations"
    Private cnLocal As New SqlConnection
    Private strHelpPath As String = Space(0)
    Private intSystemID As Integer = 0
    ''' <summary>
    ''' A new object is made for every run, because the class adds its command parameters each
    ''' time it posts.
    ''' </summary>
    Private WithEvents clsPost As clsPostFluidTicketProcess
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

    Public Property SQLConnection() As SqlConnection
        Get
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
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
    Private Sub frmPostFluidTicketsProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblInstructions.Text = "This program will post all of the tagged tickets in the Fluid Ticket Entry Table.  "
        lblInstructions.Text &= "The unit meters, statistics, tire miles and tank inventory are updated and the tickets are moved to the Posted Fluid Ticket Table." & vbNewLine & vbNewLine
        lblInstructions.Text &= "Click on Post Tickets to proceed." & vbNewLine
        lblInstructions.Text &= "Click on the Close button to close this window."
        lblRecordCount.Text = Space(0)
        btnClose.Focus()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Dispose()
    End Sub

    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            btnPost.Enabled = False

            clsPost = New clsPostFluidTicketProcess
            ' Both must be set before PostTransactions, which binds them into its commands.
            clsPost.SQLConnection = SQLConnection
            clsPost.SystemID = SystemID
            clsPost.PostTransactions()

        Catch SQLExcept As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
            If Not Me.IsDisposed Then btnPost.Enabled = True
        End Try
    End Sub
#End Region

#Region "Posting Events"
    Private Sub clsPost_RecordCount(ByVal Value As Integer) Handles clsPost.RecordCount
        ProgressBar1.Maximum = Value
        ProgressBar1.Value = 0
        lblRecordCount.Text = "0 of " & Value.ToString & " tickets posted."
        lblRecordCount.Refresh()
    End Sub

    Private Sub clsPost_CurrentRecord(ByVal Value As Integer) Handles clsPost.CurrentRecord
        ProgressBar1.Value = Math.Min(Value, ProgressBar1.Maximum)
        lblRecordCount.Text = Value.ToString & " of " & ProgressBar1.Maximum.ToString & " tickets posted."
        lblRecordCount.Refresh()
    End Sub

    ''' <summary>
    ''' On failure the class has already shown the error and rolled the failed ticket back, so the
    ''' window stays open for another run.
    ''' </summary>
    Private Sub clsPost_PostComplete(ByVal Value As Boolean) Handles clsPost.PostComplete
        If Value Then
            Me.Cursor = Cursors.Default
            MessageBox.Show("Fluid tickets posted sucessfully.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.Dispose()
        End If
    End Sub
#End Region

#Region "Help and Error Handler"
    Private Sub frmPostFluidTicketsProcess_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor

            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Post Fluid Ticket Process")

        Catch SQLExcept As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
