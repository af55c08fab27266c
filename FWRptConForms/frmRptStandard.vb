' A base report window where both the toolbar and the menu end in the same two menu handlers,
' which raise the protected PrintReport event with "cmdPrint" or "cmdPreview" for a derived form
' to handle. Any SqlException or other exception thrown by those handlers is shown in an error
' dialog. InitializeForm hands in the connection and company and enables both menu items, and the
' SQLConnection getter reopens that connection on demand. The window position is restored on load
' and saved on closing, keyed by the form's Name, which the FormName setter rewrites.
Option Strict Off
Option Explicit On
Imports FWRptControls
Imports System.Data.SqlClient
Public Class frmRptStandard
    Protected Event InitializeControls()
    ''' <summary>
    ''' Handlers run synchronously inside RaiseEvent, so an exception from a derived form's handler
    ''' comes back into the caller's Try block and is reported there.
    ''' </summary>
    Protected Event PrintReport(ByVal cmdOutPut As String)
    Protected Event LoadRecordSet()
	Private strReportName As String = Space(0)
	Private strCompany As String = Space(0)
	''' <summary>
	''' Holds the caption exactly as given to FormName, while Me.Name gets a "ReportWindow" prefix.
	''' </summary>
	Private strFormName As String = Space(0)
    Private intFormMode As Integer = 0
	Private intSecurityID As Integer = 0
	Private strHelpPath As String = Space(0)
	Private bHasTracker As Boolean = False
    Private WithEvents cnLocal As New SqlConnection
    Friend WithEvents MainToolBar As New FWRptBar
    ''' <summary>
    ''' Toolbar commands are turned into menu clicks so both paths share one error-handling route.
    ''' </summary>
    Private Sub MainToolBar_ButtonClick(ByVal intCommand As Integer) Handles MainToolBar.ButtonClick
        Select Case intCommand
            Case FWRptShared.eCommands.cmdPrint
                mnuPrint.PerformClick()
            Case FWRptShared.eCommands.cmdPreview
                mnuPreview.PerformClick()
        End Select
    End Sub

    Private Sub frmRptStandard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This local hides the field and takes Me.Name, so the stored position is looked up by the
        ' prefixed window name, not the caption.
        Dim strFormName As String
        strFormName = Me.Name
        Try
            Me.Tag = "frmReport"
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            Me.Top = FWRptShared.modWindowLocation.Top(strFormName)
            Me.Left = FWRptShared.modWindowLocation.Left(strFormName)
            MainToolBar.PrintButtonEnabled = True
            MainToolBar.PreviewButtonEnabled = True

        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, "Error Message", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, _
                        MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub

    Private Sub frmRptStandard_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim strFormName As String = Me.Name
        Try
            ' Position is saved only in the Normal state, so a minimized or maximized window's
            ' coordinates are not stored as its restored position.
            If Me.WindowState = FormWindowState.Normal Then
                FWRptShared.modWindowLocation.Top(strFormName) = Me.Top.ToString
                FWRptShared.modWindowLocation.Left(strFormName) = Me.Left.ToString
            End If
            ' The toolbar buttons are disabled before the form is disposed.
            MainToolBar.PrintButtonEnabled = False
            MainToolBar.PreviewButtonEnabled = False
            Me.Dispose()
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString, "Error Message", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, _
                        MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub

    Private Sub frmRptStandard_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            ' The help file is set on request, so HelpPath can change after the form is created.
            HelpProvider1.HelpNamespace = strHelpPath
        Catch sqlErr As SqlException
            Dim frmTemp As New FWRptShared.frmDisplayError
            frmTemp.SQLError = sqlErr
            frmTemp.ShowDialog()
            frmTemp.Dispose()

        Catch SysErr As Exception
            Dim frmTemp As New FWRptShared.frmDisplayError
            frmTemp.SystemError = SysErr
            frmTemp.ShowDialog()
            frmTemp.Dispose()
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
		' The MDI parent gets first chance at each message; when it reports the message handled,
		' this form skips its own processing.
		If Not IsNothing(MdiParent) AndAlso MdiParent.PreProcessMessage(msg) Then Return True
		Return MyBase.PreProcessMessage(msg)
	End Function

	Public Property SecurityID() As Integer
		Get
			SecurityID = intSecurityID
		End Get
		Set(ByVal Value As Integer)
			intSecurityID = Value
		End Set
	End Property

	Public Property HasTracker() As Boolean
		Get
			HasTracker = bHasTracker
		End Get
		Set(ByVal Value As Boolean)
			bHasTracker = Value
		End Set
	End Property

	Public Property HelpPath() As String
		Get
			HelpPath = strHelpPath
		End Get
		Set(ByVal Value As String)
			strHelpPath = Value
		End Set
	End Property

    ''' <summary>
    ''' Rebuilds the toolbar if MainToolBar has been set to Nothing, so callers always get a bar
    ''' object.
    ''' </summary>
    Public ReadOnly Property FormToolBar() As FWRptBar
        Get
            If IsNothing(MainToolBar) Then
                MainToolBar = New FWRptBar
            End If
            FormToolBar = MainToolBar
        End Get
    End Property

    Protected Property Company() As String
		Get
			Company = strCompany
		End Get
		Set(ByVal Value As String)
			strCompany = Value
		End Set
	End Property

	Public Property FormName() As String
		Get
			FormName = strFormName
		End Get
		Set(ByVal strToolbarCaption As String)
			strFormName = strToolbarCaption
			' For example, a caption of "Sales" gives the Name "ReportWindowSales", and that name
			' becomes the key for the saved window position.
			Me.Name = "ReportWindow" & strToolbarCaption
		End Set
	End Property

	Protected Property ReportName() As String
		Get

		End Get
		Set(ByVal strReportTitle As String)

		End Set
	End Property

    Public Property SQLConnection() As SqlClient.SqlConnection
        Get

            ' The connection is opened only when it has a connection string and its state is
            ' Closed or Broken. Any other state is returned unchanged, and a failing Open throws
            ' out of the getter.
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Broken, ConnectionState.Closed
                        cnLocal.Open()
                End Select
            End If
            SQLConnection = cnLocal
        End Get
        Set(ByVal Value As SqlClient.SqlConnection)
            ' The setter only stores the connection; it is opened on the next read of the
            ' property.
            cnLocal = Value
        End Set
    End Property
    Private Sub tbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        ' Dispatches on the button's Tag string; any other tag does nothing.
        Select Case e.Button.Tag
            Case "cmdPreview"
                mnuPreview.PerformClick()
            Case "cmdPrint"
                mnuPrint.PerformClick()
        End Select
    End Sub
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Try
            RaiseEvent PrintReport("cmdPrint")
        Catch sqlErr As SqlException
            Dim frmTemp As New FWRptShared.frmDisplayError
            frmTemp.SQLError = sqlErr
            frmTemp.ShowDialog()
            frmTemp.Dispose()

        Catch SysErr As Exception
            Dim frmTemp As New FWRptShared.frmDisplayError
            frmTemp.SystemError = SysErr
            frmTemp.ShowDialog()
            frmTemp.Dispose()
        Finally
            ' Resets the cursor even after a failure, in case a handler set a wait cursor and did
            ' not restore it.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub mnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview.Click
        Try
            RaiseEvent PrintReport("cmdPreview")
        Catch sqlErr As SqlException
            Dim frmTemp As New FWRptShared.frmDisplayError
            frmTemp.SQLError = sqlErr
            frmTemp.ShowDialog()
            frmTemp.Dispose()

        Catch SysErr As Exception
            Dim frmTemp As New FWRptShared.frmDisplayError
            frmTemp.SystemError = SysErr
            frmTemp.ShowDialog()
            frmTemp.Dispose()
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Public Sub InitializeForm(ByVal cn As SqlClient.SqlConnection, ByVal strCompany As String)
        ' Going through the properties stores the connection without opening it; Company is only
        ' stored here.
        Me.SQLConnection = cn
        Me.Company = strCompany
        mnuPreview.Enabled = True
        mnuPrint.Enabled = True
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
