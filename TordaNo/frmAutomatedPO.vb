' Shows low-stock items in a grid, prints or previews a low-stock report, and creates purchase
' orders either for all items or for the vendor and location in the selected grid row. The host
' sets the public properties before the form loads. The Load handler copies the connection, user
' name and system ID into clsAuto, initializes it and binds its DataTable to the grid. Each
' purchase-order action starts a transaction on the connection and gives it to clsAuto before
' clsAuto does the work. Every handler catches SQL and general exceptions separately and shows
' them in frmDisplayError.
Option Strict On
Option Explicit On
Imports GarroRo
Imports FWShared
Imports FWReportClass
Imports System.Data.SqlClient

Public Class frmAutomatedPO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every handler. It holds the grid's data and creates the purchase orders, and it
    ''' only works after Load has configured and initialized it.
    ''' </summary>
    Private clsAuto As clsAutomatedPurchaseOrder = New clsAutomatedPurchaseOrder
    ''' <summary>
    ''' Backing field for SQLConnection. GenerateRpt reads this field directly, so the report gets
    ''' the connection in whatever state it is in.
    ''' </summary>
    Private WithEvents cnLocal As SqlConnection = New SqlConnection
    ''' <summary>
    ''' Space(0) makes these start as empty strings rather than Nothing.
    ''' </summary>
    Private strUserName As String = Space(0)
    Private strCompany As String = Space(0)
    Private strHelpPath As String = Space(0)
    Private intSystemID As Integer = 0
    ''' <summary>
    ''' Defaults to True, so both purchase-order buttons are disabled unless the host sets
    ''' ReadOnlyForm to False before Load.
    ''' </summary>
    Private bReadOnly As Boolean = True

    ''' <summary>
    ''' The command string passed to GenerateRpt picks the output: "cmdPrint" here and "cmdPreview"
    ''' for the preview button.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        GenerateRpt("cmdPrint")
        btnCancel.Focus()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        GenerateRpt("cmdPreview")
        btnCancel.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads the grid from the database.
    ''' </summary>
    Private Sub btnLoadSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadSQL.Click
        LoadRecordSet()
    End Sub


    Private Sub btnAllVendors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllVendors.Click
        Dim sqlTran As SqlTransaction = Nothing
        Beep()
        ' Button2, which is Cancel, is the default, so pressing Enter does not create orders.
        If MessageBox.Show( _
            "Do you want to create Purchase Orders for ALL items?", _
             "DrabeDex VB.Net", MessageBoxButtons.OKCancel, _
              MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = _
                DialogResult.OK Then
            Try
                Me.Refresh()
                Me.Cursor = Cursors.WaitCursor

                ' Reading SQLConnection opens the connection if it is closed or broken, so
                ' BeginTransaction gets an open connection.
                sqlTran = SQLConnection.BeginTransaction()
                ' clsAuto must hold the transaction before CreateAllPOs runs.
                clsAuto.Transaction = sqlTran
                clsAuto.CreateAllPOs()

                Beep()
                MessageBox.Show( _
                    "The purchase orders were created for all low stock items.", _
                     "DrabeDex VB.Net", MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

                sqlTran.Dispose()
                Me.Cursor = Cursors.Default
                ' On success the form disposes itself, which closes it. The Finally block still
                ' runs afterwards and disposes the transaction again, which Dispose permits.
                Me.Dispose()
            Catch excSQL As SqlException 'SQL Error
                Dim frmDE As New frmDisplayError
                frmDE.SQLError = excSQL
                frmDE.ShowDialog()
            Catch excSystem As Exception 'General Error
                Dim frmDE As New frmDisplayError
                frmDE.SystemError = excSystem
                frmDE.ShowDialog()
            Finally
                ' sqlTran is still Nothing if BeginTransaction threw.
                If sqlTran IsNot Nothing Then
                    sqlTran.Dispose()
                End If
                Me.Cursor = Cursors.Default
            End Try
        End If
        btnCancel.Focus()
    End Sub

    Private Sub btnSelectedVendor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectedVendor.Click
        Dim sqlTran As SqlTransaction = Nothing
        Beep()
        If MessageBox.Show( _
            "Do you want to create a Purchase Order for this vendor and location?", _
             "DrabeDex VB.Net", MessageBoxButtons.OKCancel, _
              MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = _
                DialogResult.OK Then
            Try
                Me.Refresh()
                Me.Cursor = Cursors.WaitCursor

                sqlTran = SQLConnection.BeginTransaction()
                clsAuto.Transaction = sqlTran
                ' Moves clsAuto's binding position to the grid's current row, so CreatePOForVendor
                ' acts on the row the user has selected.
                clsAuto.BindMgr.Position = DataGrid1.CurrentRowIndex
                clsAuto.CreatePOForVendor()
                ' Reloads the grid before the success message, so the list reflects the new order.
                LoadRecordSet()

                Beep()
                MessageBox.Show( _
                    "The purchase order was created for the selected location/vendor.", _
                     "DrabeDex VB.Net", MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

            Catch excSQL As SqlException 'SQL Error
                Dim frmDE As New frmDisplayError
                frmDE.SQLError = excSQL
                frmDE.ShowDialog()
            Catch excSystem As Exception 'General Error
                Dim frmDE As New frmDisplayError
                frmDE.SystemError = excSystem
                frmDE.ShowDialog()
            Finally
                If sqlTran IsNot Nothing Then
                    sqlTran.Dispose()
                End If
                Me.Cursor = Cursors.Default
            End Try
        End If
        btnCancel.Focus()
    End Sub

    ''' <summary>
    ''' The host must set all properties before showing the form, because this handler reads them
    ''' once.
    ''' </summary>
    Private Sub frmAutomatedPO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strFormName As String

        strFormName = Me.Name
        Try
            ' Restores the window position saved under this form's name.
            Me.Top = CInt(FWShared.modWindowLocation.Top(strFormName))
            Me.Left = CInt(FWShared.modWindowLocation.Left(strFormName))

            clsAuto.SQLConnection = Me.SQLConnection
            clsAuto.UserName = Me.UserName
            clsAuto.SystemID = Me.SystemID
            ' InitializeClass runs only after the connection, user name and system ID are set.
            clsAuto.InitializeClass()

            ' A read-only form can still print and preview. Only order creation is blocked.
            If Me.ReadOnlyForm = True Then
                btnAllVendors.Enabled = False
                btnSelectedVendor.Enabled = False
            End If
            ' The grid is configured by clsAuto before its DataTable is bound.
            clsAuto.SetDataGrid(DataGrid1)
            DataGrid1.DataSource = clsAuto.DataTable
        Catch excSQL As SqlException 'SQL Error
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = excSQL
            frmDE.ShowDialog()
        Catch excSystem As Exception 'General Error
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = excSystem
            frmDE.ShowDialog()
        End Try

        btnCancel.Focus()
    End Sub

    ''' <summary>
    ''' Keyboard focus never stays in the grid, because entering it sends focus to Cancel.
    ''' </summary>
    Private Sub DataGrid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Enter
        btnCancel.Focus()
    End Sub

    ''' <summary>
    ''' Each help request reconfigures the help provider to open the HelpPath file at the "Automated
    ''' Purchase Order" keyword in the index.
    ''' </summary>
    Private Sub frmAutomatedPO_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Automated Purchase Order")
        Catch excSQL As SqlException 'SQL Error
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = excSQL
            frmDE.ShowDialog()
        Catch excSystem As Exception 'General Error
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = excSystem
            frmDE.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "Properties"
    ''' <summary>
    ''' This value is read only in Load, so changing it after the form has loaded has no effect on
    ''' the buttons.
    ''' </summary>
    Public Property ReadOnlyForm() As Boolean
        Get
            Return bReadOnly
        End Get
        Set(ByVal Value As Boolean)
            bReadOnly = Value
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

    ''' <summary>
    ''' Each read of this property opens the connection if it is Closed or Broken, so callers get it
    ''' opened as a side effect. The setter replaces the connection without closing the previous
    ''' one.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            ' Check current state of connection
            With cnLocal
                If .State = ConnectionState.Broken OrElse _
                    .State = ConnectionState.Closed Then
                    'Open the connection if state is closed
                    .Open()
                End If
            End With
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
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
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Builds a low-stock report sorted by location code. cmdOutput is passed through unchanged to
    ''' GenerateReport.
    ''' </summary>
    Private Sub GenerateRpt(ByVal cmdOutput As String)
        Dim objReport As clsPurchaseOrderRpts

        objReport = New clsPurchaseOrderRpts
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Set Report properties
            objReport.Company = Me.Company
            ' Uses the field rather than the property, so the connection is not opened here.
            objReport.SQLConnection = cnLocal
            objReport.FormName = Me.Name
            objReport.TypeReport = "LOW STOCK REPORT"
            objReport.SortOrder = "LOCATION CODE"
            objReport.SystemID = Me.SystemID
            objReport.GenerateReport(cmdOutput)
        Catch excSQL As SqlException 'SQL Error
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = excSQL
            frmDE.ShowDialog()
        Catch excSystem As Exception 'General Error
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = excSystem
            frmDE.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the Load SQL button and by btnSelectedVendor_Click after an order is created.
    ''' </summary>
    Private Sub LoadRecordSet()
        Try
            Me.Cursor = Cursors.WaitCursor
            DataGrid1.Refresh()
            ' Both arguments are passed as zero. The grid is rebound afterwards so it shows
            ' clsAuto's current DataTable.
            clsAuto.LoadRecordSet(0, 0)
            DataGrid1.DataSource = clsAuto.DataTable
        Catch excSQL As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = excSQL
            frmDE.ShowDialog()
        Catch excSystem As Exception 'General Error
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = excSystem
            frmDE.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
