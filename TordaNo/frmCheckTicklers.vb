''' <summary>
''' Shows the ticklers recorded for one unit in a grid and lets the user add either the highlighted
''' tickler or all ticklers to a repair order. The caller sets UnitID, ROHeaderID, LocationID, the
''' connection and the transaction before the form loads. Load passes the connection and transaction
''' to the tickler table object, sets up the grid and fills it for UnitID. Both add buttons pass the
''' current transaction to that object again before writing. Window position and size are restored
''' from, and saved to, the shared window-location store under the form's Name. The load, close,
''' help and add handlers show errors in the shared error dialog instead of letting them propagate.
''' </summary>
Public Class frmCheckTicklers

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The single tickler table object used by Load and both add buttons; it receives the
    ''' connection and transaction, drives the grid and supplies its DataTable.
    ''' </summary>
    Private clsTickler As New GarroRo.clsUnitTicklerTable
    Private WithEvents cnLocal As New SqlClient.SqlConnection
    Private strUserName As String = Space(0)
    Private strCompany As String = Space(0)
    Private intUnitID As Integer = 0
    Private intHeaderID As Integer = 0
    Private intLocationID As Integer = 0
    Private strHelpPath As String = Space(0)
    Private sqlTran As SqlClient.SqlTransaction
#Region "Setup Functions"

    ''' <summary>
    ''' The value is read once at Load and copied to clsTickler again before each add, so a
    ''' transaction set after the form has loaded is still used for the writes.
    ''' </summary>
    Public Property Transaction() As SqlClient.SqlTransaction
        Get
            Return sqlTran
        End Get
        Set(ByVal Value As SqlClient.SqlTransaction)
            sqlTran = Value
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

    Public Property Company() As String
        Get
            Return strCompany
        End Get
        Set(ByVal Value As String)
            strCompany = Value
        End Set
    End Property

    ' setup local server connection object as a property
    Public Property SQLConnection() As SqlClient.SqlConnection
        Get
            ' Reading the property opens the connection if it is Closed or Broken, so the read in
            ' Load hands clsTickler an open connection; in any other state the connection is
            ' returned as it is.
            Select Case cnLocal.State
                Case ConnectionState.Broken, ConnectionState.Closed
                    cnLocal.Open()
            End Select
            Return cnLocal
        End Get
        Set(ByVal Value As SqlClient.SqlConnection)
            ' The connection passed in is stored as it is; it is opened on the next read of this
            ' property if it is closed.
            cnLocal = Value
        End Set
    End Property

    ' setup UserName property
    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Public Property UnitID() As Integer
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
    Public Property LocationID() As Integer
        Get
            Return intLocationID
        End Get
        Set(ByVal Value As Integer)
            intLocationID = Value
        End Set
    End Property
#End Region

#Region "Form Level Functions"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAllTicklers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllTicklers.Click
        Try
            ' Cancel (Button2) is the default button, so pressing Enter alone adds nothing.
            If MessageBox.Show("Do you want to add all ticklers to this Repair Orders?", "DrabeDex VB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.OK Then
                Me.Refresh()
                Me.Cursor = Cursors.WaitCursor
                clsTickler.Transaction = sqlTran

                ' Only the header and location IDs are passed; UnitID is not used on this path.
                clsTickler.AddAllTicklers(Me.ROHeaderID, Me.LocationID)
                MessageBox.Show("The Repair Orders were created for all Due PM's.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If

            ' The form closes and is disposed after both OK and Cancel, but only if no exception
            ' occurred; after an error the form stays open.
            Me.Close()
            Me.Dispose()
        Catch SQLexc As SqlClient.SqlException
            Dim fwError As New FWShared.frmDisplayError
            fwError.SQLError = SQLexc
            fwError.ShowDialog()
        Catch exc As Exception
            Dim fwError As New FWShared.frmDisplayError
            fwError.SystemError = exc
            fwError.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' This check is needed because the successful path has already disposed the form; after an
        ' error the form is still alive and focus goes back to Cancel.
        If Not Me.IsDisposed Then btnCancel.Focus()
    End Sub

    Private Sub btnSelectedTickler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectedTickler.Click
        Try
            If MessageBox.Show("Do you want add the selected tickler to the current Repair Order?", "DrabeDex VB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.OK Then
                Me.Refresh()
                Me.Cursor = Cursors.WaitCursor
                clsTickler.Transaction = sqlTran

                ' The binding position is moved to the grid's current row so that
                ' AddSelectedTickler acts on the row the user highlighted.
                clsTickler.BindMgr.Position = DataGrid1.CurrentRowIndex
                clsTickler.AddSelectedTickler(Me.ROHeaderID, Me.LocationID)
                ' The ticklers are queried again so that the grid shows the state after the
                ' addition.
                clsTickler.GetTicklers(Me.UnitID)
                MessageBox.Show("The Tickler was added to the repair order.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
            ' This line is outside the If, so the grid is rebound even when the user chooses
            ' Cancel.
            DataGrid1.DataSource = clsTickler.DataTable
        Catch SQLexc As SqlClient.SqlException
            Dim fwError As New FWShared.frmDisplayError
            fwError.SQLError = SQLexc
            fwError.ShowDialog()
        Catch exc As Exception
            Dim fwError As New FWShared.frmDisplayError
            fwError.SystemError = exc
            fwError.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
        btnCancel.Focus()
    End Sub

    Private Sub frmCheckTicklers_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The help settings are applied each time help is requested, using whatever HelpPath
            ' holds at that moment and a fixed keyword looked up in the keyword index.
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Sign On Window")
        Catch SQLexc As SqlClient.SqlException
            Dim fwError As New FWShared.frmDisplayError
            fwError.SQLError = SQLexc
            fwError.ShowDialog()
        Catch exc As Exception
            Dim fwError As New FWShared.frmDisplayError
            fwError.SystemError = exc
            fwError.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmCheckTicklers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim strFormName As String = Me.Name
        Try
            ' Each value is stored under the form's Name, so every form keeps its own saved
            ' geometry; the size values are stored as strings and WindowState as its enum value.
            FWShared.modWindowLocation.Top(strFormName) = Me.Top.ToString
            FWShared.modWindowLocation.Left(strFormName) = Me.Left.ToString
            FWShared.modWindowLocation.Height(strFormName) = Me.Height.ToString
            FWShared.modWindowLocation.Width(strFormName) = Me.Width.ToString
            FWShared.modWindowLocation.State(strFormName) = Me.WindowState

        Catch SQLexc As SqlClient.SqlException
            Dim fwError As New FWShared.frmDisplayError
            fwError.SQLError = SQLexc
            fwError.ShowDialog()
        Catch exc As Exception
            Dim fwError As New FWShared.frmDisplayError
            fwError.SystemError = exc
            fwError.ShowDialog()
        End Try
    End Sub

    Private Sub frmCheckTicklers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strFormName As String = Me.Name
        Try
            Me.Text = Me.Name
            ' Position and size are restored before WindowState, so the saved normal bounds are in
            ' place before any saved maximized or minimized state is applied.
            Me.Top = FWShared.modWindowLocation.Top(strFormName)
            Me.Left = FWShared.modWindowLocation.Left(strFormName)
            Me.Height = FWShared.modWindowLocation.Height(strFormName)
            Me.Width = FWShared.modWindowLocation.Width(strFormName)
            Me.WindowState = FWShared.modWindowLocation.State(strFormName)
            ' The connection and transaction are assigned before InitializeClass and GetTicklers
            ' are called.
            clsTickler.SQLConnection = Me.SQLConnection
            clsTickler.Transaction = Me.Transaction
            clsTickler.InitializeClass()
            clsTickler.DataGridBasics(DataGrid1, "NONE")
            ' Column setup and grid binding are done before GetTicklers fills the DataTable that
            ' becomes the grid's source.
            clsTickler.SetDataGrid(DataGrid1)
            clsTickler.GetTicklers(Me.UnitID)
            DataGrid1.DataSource = clsTickler.DataTable
            Me.Refresh()
        Catch SQLexc As SqlClient.SqlException
            Dim fwError As New FWShared.frmDisplayError
            fwError.SQLError = SQLexc
            fwError.ShowDialog()
        Catch exc As Exception
            Dim fwError As New FWShared.frmDisplayError
            fwError.SystemError = exc
            fwError.ShowDialog()
        End Try
        ' Focus is moved to Cancel whether or not Load succeeded.
        btnCancel.Focus()
    End Sub
#End Region
    ''' <summary>
    ''' The grid never keeps input focus; whenever it gains focus, focus is moved to Cancel.
    ''' </summary>
    Private Sub DataGrid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Enter
        btnCancel.Focus()
    End Sub
End Class
