#If TARGET_DB <> "INTERNATIONAL" Then
Imports System.ComponentModel

Public Class frmRptStandard
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    'Events
    Protected Event InitializeControls()
    ''' <summary>
    ''' cmdOutPut is "cmdPrint" or "cmdPreview", matching the command that raised it.
    ''' </summary>
    Protected Event PrintReport(ByVal cmdOutPut As String)
    Protected Event LoadRecordSet()

    'Data member declarations
    Private WithEvents cnLocal As New SqlClient.SqlConnection
    Friend WithEvents MainToolBar As New FWControls.FWToolbar
    Dim strReportName As String = Space(0)
    Dim strCompany As String = Space(0)
    Dim strFormName As String = Space(0)
    Dim intFormMode As Integer = FWShared.eFormMode.BrowseMode
    Dim intSecurityID As Integer = 0
    Dim intSystemID As Integer = 0
    Dim strHelpPath As String = Space(0)
    Dim bHasTracker As Boolean = False

#Region "ToolBar"

    ''' <summary>
    ''' Toolbar commands go through the menu items, so they share the menu handlers' error display
    ''' and cursor reset.
    ''' </summary>
    Private Sub MainToolBar_ButtonClick(ByVal intCommand As Integer) Handles MainToolBar.ButtonClick

        Select Case intCommand

            Case FWShared.eCommands.cmdPrint
                mnuPrint.PerformClick()

            Case FWShared.eCommands.cmdPreview
                mnuPreview.PerformClick()

        End Select

    End Sub

#End Region

#Region "Property Procedures"

    Public Property FormMode() As Integer

        Get
            Return intFormMode
        End Get

        Set(ByVal Value As Integer)
            ' Every mode gives the same menu state: record commands off, Preview and Print on. The
            ' designer starts Print and Preview disabled, so their shortcuts do nothing until
            ' FormMode is set.
            intFormMode = Value

            mnuNew.Enabled = False
            mnuEdit.Enabled = False
            mnuDelete.Enabled = False
            mnuBrowse.Enabled = False
            mnuNext.Enabled = False
            mnuPrevious.Enabled = False
            mnuFirst.Enabled = False
            mnuLast.Enabled = False
            mnuSave.Enabled = False
            mnuUndo.Enabled = False
            mnuPreview.Enabled = True
            mnuPrint.Enabled = True
            mnuSpecial.Enabled = False
            mnuLoadSQL.Enabled = False

            MainToolBar.RecordCount = 0
            MainToolBar.FormMode = Value

        End Set

    End Property
#End Region

    Private Sub frmRptStandard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'define the form name
        Dim strFormName As String = Me.Name

        Try
            ' The tag is set before the position is read, so it is applied even when reading the
            ' position fails.
            Me.Tag = "frmReport"
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.SetHelpNavigator(Me, Windows.Forms.HelpNavigator.KeywordIndex)

            'Set window location
            Top = CInt(FWShared.modWindowLocation.Top(strFormName))
            ' If the stored Top value can't be converted, CInt throws, this line is skipped, and
            ' the error is shown in the message box.
            Left = CInt(FWShared.modWindowLocation.Left(strFormName))

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try

    End Sub

    Private Sub frmRptStandard_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing

        'store the location of this form.
        Dim strFormName As String = Me.Name

        Try

            'store the windows settings for this screen
            If Me.WindowState = FormWindowState.Normal Then

                ' The position is saved only in the Normal state, so a minimized or maximized
                ' position never becomes the restore position.
                FWShared.modWindowLocation.Top(strFormName) = Top.ToString
                FWShared.modWindowLocation.Left(strFormName) = Left.ToString
            End If

            'perform cleanup of form
            Me.Dispose()


        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try

    End Sub

    Private Sub frmRptStandard_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        Try
            ' The help file path is read on every help request, so a change to HelpPath takes
            ' effect without reloading the form.
            HelpProvider1.HelpNamespace = strHelpPath
        Catch oSQLException As SqlClient.SqlException
            Dim dg As New Global.fwshared.frmDisplayError()
            dg.SQLError = oSQLException
            dg.ShowDialog()
            dg.Dispose()
        Catch oException As Exception
            Dim dg As New Global.fwshared.frmDisplayError()
            dg.SystemError = oException
            dg.ShowDialog()
            dg.Dispose()
        Finally

            'Return the mouse to the default "pointer" image
            Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Forwarding the message to the MDI parent, when there is one, lets the parent's shortcut
    ''' keys work while focus is inside this window.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean

        'Make sure the shortcut keys active even when the focus isn't set to the MDI container
        If Not IsNothing(MdiParent) AndAlso MdiParent.PreProcessMessage(msg) Then Return True
        Return MyBase.PreProcessMessage(msg)

    End Function

#Region "Properties"

    Public Property SystemID() As Integer

        Get
            Return intSystemID
        End Get

        Set(ByVal Value As Integer)
            intSystemID = Value

        End Set

    End Property


    Public Property SecurityID() As Integer

        Get
            Return intSecurityID
        End Get

        Set(ByVal Value As Integer)
            intSecurityID = Value
        End Set

    End Property

    Public Property HasTracker() As Boolean

        Get
            Return bHasTracker
        End Get

        Set(ByVal Value As Boolean)

            bHasTracker = Value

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

    Public ReadOnly Property FormToolBar() As FWControls.FWToolbar

        Get
            ' If the toolbar is ever cleared, a new one is created. Its WithEvents declaration
            ' reconnects ButtonClick.
            If IsNothing(MainToolBar) Then
                MainToolBar = New FWControls.FWToolbar
            End If

            Return MainToolBar

        End Get

    End Property

    Protected Property Company() As String

        Get

            Return strCompany

        End Get

        Set(ByVal Value As String)

            strCompany = Value

        End Set

    End Property

    Public Property FormName() As String

        Get

            Return strFormName

        End Get

        Set(ByVal Value As String)

            strFormName = Value
            ' Load and Closing use Me.Name as the key for the saved position. For example, a
            ' FormName of "Sales" stores the position under "ReportWindowSales". Set FormName
            ' before the form loads, or the designer name is used.
            Name = "ReportWindow" & Value

        End Set

    End Property


    Protected Property ReportName() As String

        Get

            Return strReportName

        End Get

        Set(ByVal Value As String)

            strReportName = Value

        End Set

    End Property

    ''' <summary>
    ''' Reading this property opens the connection when it is closed or broken, so every caller gets
    ''' a usable connection. Setting it does not open anything; that only happens on the next read.
    ''' </summary>
    Public Property SQLConnection() As SqlClient.SqlConnection

        Get
            'Make sure that the connection string is not an empty string
            'and open the connection when it is closed or broken.
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State

                    Case ConnectionState.Broken, ConnectionState.Closed
                        cnLocal.Open()
                End Select
            End If

            Return cnLocal

        End Get

        Set(ByVal Value As SqlClient.SqlConnection)

            cnLocal = Value

        End Set

    End Property
#End Region

#Region "Toolbar Button Processing Subs"

    Private Sub tbMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

        'Identify which button was clicked and proceed (some buttons might have a dropdown arrow
        'indicating multiple functions that the button performs).
        Select Case e.Button.Tag

            Case "cmdPreview"
                mnuPreview.PerformClick()

            Case "cmdPrint"
                mnuPrint.PerformClick()

        End Select

    End Sub

#End Region

#Region "Menu Processing Subs"
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click

        ' Exceptions thrown by a derived form's PrintReport handler come back through RaiseEvent
        ' and are shown here. SqlException must stay ahead of Exception to get the SQL view of the
        ' error dialog.
        Try

            'Raise the PrintReport event
            RaiseEvent PrintReport("cmdPrint")

        Catch oSQLException As SqlClient.SqlException

            'If an error occurs in the Print Procedure capture the error here and display it to the user
            Dim dg As New Global.fwshared.frmDisplayError()
            dg.SQLError = oSQLException
            dg.ShowDialog()
            dg.Dispose()

        Catch oException As Exception

            Dim dg As New Global.fwshared.frmDisplayError()
            dg.SystemError = oException
            dg.ShowDialog()
            dg.Dispose()

        Finally

            'Return the mouse to the default "pointer" image
            Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub mnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview.Click

        Try

            'Raise the PrintReport event
            RaiseEvent PrintReport("cmdPreview")

        Catch oSQLException As SqlClient.SqlException

            'If an error occurs in the Print Procedure capture the error here and display it to the user
            Dim dg As New Global.fwshared.frmDisplayError()
            dg.SQLError = oSQLException
            dg.ShowDialog()
            dg.Dispose()

        Catch oException As Exception

            Dim dg As New Global.fwshared.frmDisplayError()
            dg.SystemError = oException
            dg.ShowDialog()
            dg.Dispose()

        Finally

            'Return the mouse to the default "pointer" image
            Cursor = Cursors.Default

        End Try

    End Sub

#End Region

    Public Sub InitializeForm(ByVal cn As SqlClient.SqlConnection, ByVal strCompany As String)

        'Set the values to the parameters passed into this function and assign them
        'to the appropriate private variables.
        SQLConnection = cn
        ' The connection is stored through the SQLConnection property, so it is opened on first
        ' use rather than here.
        Company = strCompany

    End Sub


End Class
#End If
