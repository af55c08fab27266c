Imports System.Data.SqlClient
Imports FWShared

Partial Public Class frmDuePMs

    'Due PM data class
    Private clsDue As New GarroRo.clsDuePMs

    'Used for the Print form via general class settings
    Private strUserName As String = Space(0) 'Holds the user name
    Private strCompany As String = Space(0)  'Holds the company name for the client

    'Connection
    Private WithEvents cnLocal As New SqlConnection

    'Data information used throughout the form
    Private intUnitID As Integer = 0
    ''' <summary>
    ''' Only read when SpecificUnit is non-zero. It names the Repair Order that PMs are added to.
    ''' </summary>
    Private intHeaderID As Integer = 0


    'Help form file
    Private strHelpPath As String = Space(0)

    'Transaction object
    Private sqlTran As SqlTransaction

    'Current system ID
    Private intSystemID As Integer = 0

    'Form is read only do not allow edit
    Private bReadOnlyForm As Boolean = False

#Region "Control Events"
    'Forms button events
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' The command string selects printing rather than preview inside the report class.
        Call GenerateRpt("cmdPrint")
        btnCancel.Focus()

    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        Call GenerateRpt("cmdPreview")
        btnCancel.Focus()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

#End Region

    ''' <summary>
    ''' Reloads the due list from the database and rebinds the grid.
    ''' </summary>
    Private Sub btnLoadSQL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadSQL.Click
        Call LoadRecordSet()
    End Sub
    'Button to generate RO's for all
    Private Sub btnAllPMs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllPMs.Click
        'Setup a transaction for updates
        Dim tran As SqlTransaction = SQLConnection.BeginTransaction
        ' Copies the current SystemID into the class before the batch work runs.
        clsDue.SystemID = SystemID
        ' The transaction is started before the prompt. If the user cancels, the commit below
        ' still runs on a transaction that holds no work.
        Try

            'Check for specific unit to configure the button
            If SpecificUnit = 0 Then

                'Prompt before updating
                If MessageBox.Show("Do you want to create Repair Orders for ALL Due PM's?", "DrabeDex VB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.OK Then

                    'Update the values
                    Me.Refresh()
                    Me.Cursor = Cursors.WaitCursor

                    'Call the class and update tables
                    clsDue.Transaction = tran
                    clsDue.CreateAllROs()

                    'Display the message
                    MessageBox.Show("The Repair Orders were created for all Due PM's.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                End If

            Else

                'Prompt before updating
                If MessageBox.Show("Do you want to Add ALL Due PM's to the current Repair Order?", "DrabeDex VB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.OK Then

                    'Update the values
                    Me.Refresh()

                    'Call the class to add to the existing RO
                    clsDue.Transaction = tran
                    ' Adds to the Repair Order given by ROHeaderID. That property must be set
                    ' together with SpecificUnit before the form is opened.
                    clsDue.AddAllPMsToCurrentRO(SpecificUnit, ROHeaderID)

                    'Display the message
                    MessageBox.Show("The all Due PM's were added to the current Repair Order.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                End If
            End If

            'Commit and show completed
            tran.Commit()
            tran.Dispose()

            Me.Cursor = Cursors.Default

            ' On success the form is disposed right after the commit, so the grid is not reloaded
            ' here as it is in the selected-unit handler.
            Me.Close()
            Me.Dispose()

        Catch SQLExcept As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLExcept
            frmE.ShowDialog()
        Catch sysExcept As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = sysExcept
            frmE.ShowDialog()
        Finally
            ' If an exception skipped the commit, disposing the uncommitted transaction rolls back
            ' any work done under it. After a commit, this second dispose runs as well.
            tran.Dispose()
            Me.Cursor = Cursors.Default
        End Try

        btnCancel.Focus()
    End Sub

    'Button to generate RO's for selected unit only
    Private Sub btnSelectedUnit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectedUnit.Click
        'Setup a transaction for updates
        Dim tran As SqlTransaction = SQLConnection.BeginTransaction
        Try

            'Check for specific unit to configure the button
            If SpecificUnit = 0 Then

                'Prompt before updating
                If MessageBox.Show("Do you want to create a Repair Order for the selected Unit?", "DrabeDex VB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.OK Then

                    Me.Refresh()
                    Me.Cursor = Cursors.WaitCursor

                    'Call the class and update tables
                    clsDue.Transaction = tran
                    ' The class acts on its binding position, not on the grid. The highlighted
                    ' grid row must be copied over before the create call.
                    clsDue.BindMgr.Position = DataGrid1.CurrentRowIndex
                    clsDue.CreateROforSelectedUnit()

                    'Reset the grid
                    LoadRecordSet()

                    'Display the message
                    MessageBox.Show("The Repair Order was created for the selected Unit.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                End If
            Else

                'Prompt before updating
                If MessageBox.Show("Do you want to add the Selected PM to the the Current Repair Order?", "DrabeDex VB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.OK Then

                    Me.Refresh()
                    Me.Cursor = Cursors.WaitCursor

                    clsDue.Transaction = tran

                    'Set the current row to the appropriate manager position
                    clsDue.BindMgr.Position = DataGrid1.CurrentRowIndex

                    'Call the class to add to the existing RO
                    clsDue.AddSelectedPMToCurrentRO(SpecificUnit, ROHeaderID)

                    'Reset the grid has one of the PMs is now active and should be removed
                    LoadRecordSet()
                    'Display the message
                    MessageBox.Show("The selected PM was added to the Repair Order.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                End If

            End If

            'Commit and show completed
            tran.Commit()
            tran.Dispose()
            Me.Cursor = Cursors.Default

        Catch SQLExcept As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLExcept
            frmE.ShowDialog()
        Catch sysExcept As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = sysExcept
            frmE.ShowDialog()
        Finally
            tran.Dispose()
            Me.Cursor = Cursors.Default
        End Try

        btnCancel.Focus()
    End Sub

    'Use this if no context help from controls
    Private Sub frmDuePMs_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The help settings are applied on each help request. HelpPath must already be set for
            ' the help file to be found.
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Due PM's")
        Catch SQLExcept As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLExcept
            frmE.ShowDialog()
        Catch sysExcept As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = sysExcept
            frmE.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmDuePMs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strFormName As String = Me.Name
        Try
            Me.Text = Me.Name

            Me.WindowState = FWShared.modWindowLocation.State(strFormName)
            Me.StartPosition = FormStartPosition.CenterScreen

            'Setup the class and call the initialization routines
            clsDue.SQLConnection = SQLConnection
            ' The caller's transaction may be Nothing. The two create handlers replace it with
            ' their own transaction before doing any work.
            clsDue.Transaction = Transaction
            clsDue.UserName = UserName
            clsDue.SystemID = SystemID
            ' Zero means the form creates new Repair Orders. A non-zero unit means due PMs are
            ' added to the open Repair Order given by ROHeaderID.
            clsDue.SpecificUnit = SpecificUnit

            'Change some button text
            If SpecificUnit <> 0 Then
                ' The captions follow SpecificUnit. The handlers branch on the same value, so
                ' captions and actions stay matched.
                btnAllPMs.Text = "Add all PM's to Repair Order"
                btnSelectedUnit.Text = "Add Selected PM to Repair Order"
            End If

            'Use class to initialize
            clsDue.InitializeClass()

            'Load up the grid
            clsDue.SetDataGrid(DataGrid1)

            'Disable the buttons if not in edit mode
            If bReadOnlyForm = True Then
                ' ReadOnlyForm is only checked during Load, so it must be set before the form is
                ' shown to take effect.
                btnAllPMs.Enabled = False
                btnSelectedUnit.Enabled = False
            End If
            ' The grid is bound after SetDataGrid and InitializeClass, so it shows the class's
            ' loaded table.
            DataGrid1.DataSource = clsDue.DataTable

            Me.Refresh()

        Catch SQLExcept As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLExcept
            frmE.ShowDialog()
        Catch sysExcept As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = sysExcept
            frmE.ShowDialog()
        End Try

        btnCancel.Focus()

    End Sub

    ''' <summary>
    ''' Whenever the grid receives focus, focus moves to Cancel, which keeps keyboard focus on the
    ''' button panel.
    ''' </summary>
    Private Sub DataGrid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Enter
        btnCancel.Focus()
    End Sub

#Region "Form Properties"
    Public Property ReadOnlyForm() As Boolean
        Get
            Return bReadOnlyForm
        End Get
        Set(ByVal Value As Boolean)
            bReadOnlyForm = Value
        End Set
    End Property


    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    Public Property Transaction() As SqlTransaction
        Get
            Return sqlTran
        End Get
        Set(ByVal Value As SqlTransaction)
            sqlTran = Value
        End Set
    End Property

    'Retrieves the help file path to pass to whatever forms are launched from this one
    Public Property HelpPath() As String
        Get
            Return strHelpPath
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property

    'Holds the company name for use throughout the application
    Public Property Company() As String
        Get
            Return strCompany
        End Get
        Set(ByVal Value As String)
            strCompany = Value
        End Set
    End Property

    Public Property SQLConnection() As SqlConnection
        Get
            ' Reading this property opens the connection when it is Closed or Broken. Each
            ' handler's BeginTransaction goes through this getter, so it always gets an opened
            ' connection.
            Select Case cnLocal.State
                Case ConnectionState.Broken, ConnectionState.Closed
                    cnLocal.Open()
                Case Else

            End Select
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            ' Replacing the connection also replaces the one the getter opens and the report uses.
            cnLocal = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Public Property SpecificUnit() As Integer
        Get
            Return intUnitID
        End Get
        Set(ByVal Value As Integer)
            intUnitID = Value
        End Set
    End Property

    Public Property ROHeaderID() As Integer
        Get
            Return intHeaderID
        End Get
        Set(ByVal Value As Integer)
            intHeaderID = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' cmdOutput is "cmdPrint" or "cmdPreview" and is passed unchanged to GenerateReport. Errors
    ''' are shown in the error dialog and are not rethrown.
    ''' </summary>
    Private Sub GenerateRpt(ByVal cmdOutput As String)

        'Create new class from the report utility, set values and call routine
        Dim clsRpts As New FWReportClass.clsUnitPMScheduleRpts
        Try
            'Reset the cursor
            Me.Cursor = Cursors.WaitCursor

            'Set class values
            clsRpts.Company = Company
            ' The report gets the cnLocal field directly rather than the SQLConnection property,
            ' so it receives the connection in whatever state it is in.
            clsRpts.SystemID = SystemID

            'Open the connection
            clsRpts.SQLConnection = cnLocal

            'Call class method to get button caption values and setup print buttons
            Call clsRpts.GetBufferValues()

            'Call the class and generate the report
            clsRpts.FormName = Me.Name
            ' These report settings are fixed for this form: a summary due-PM list sorted by unit
            ' ID, active PMs only.
            clsRpts.TypeReport = "DUE PM LIST"
            clsRpts.SortOrder = "BY UNIT ID"
            clsRpts.Filter = "ACTIVE PM'S ONLY"
            clsRpts.ReportLevel = "SUMMARY REPORT"
            clsRpts.GenerateReport(cmdOutput)

        Catch SQLExcept As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLExcept
            frmE.ShowDialog()
            Exit Sub
        Catch sysExcept As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = sysExcept
            frmE.ShowDialog()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub LoadRecordSet()
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Both arguments are zero whatever SpecificUnit holds. The grid is then rebound to the
            ' class's refreshed DataTable.
            clsDue.LoadRecordSet(0, 0)
            DataGrid1.DataSource = clsDue.DataTable
        Catch SQLExcept As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLExcept
            frmE.ShowDialog()
            Exit Sub
        Catch sysExcept As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = sysExcept
            frmE.ShowDialog()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
