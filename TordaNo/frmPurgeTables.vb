Imports System.Data.SqlClient
Imports GarroRo

''' <summary>
''' Dialog that removes old records through clsPurgeTables: each ticked table is purged of the
''' records dated before the purge date, in its own transaction. The class shows its own success
''' message or error window for each table, and the dialog closes when all are done.
''' </summary>
Public Class frmPurgeTables

#Region "Variable Declarations"
    ''' <summary>
    ''' The form never opens or closes this connection; whatever the SQLConnection property holds is
    ''' passed to clsPurge as it stands when Purge is clicked.
    ''' </summary>
    Private cnLocal As New SqlConnection
    ''' <summary>
    ''' Stays empty until HelpPath is set, and is read only when help is requested, as the help
    ''' provider's namespace.
    ''' </summary>
    Private strHelpPath As String = Space(0)
    ''' <summary>
    ''' Copied to clsPurge together with the connection at the start of each purge run.
    ''' </summary>
    Private intSystemID As Integer = 0
    ''' <summary>
    ''' One instance serves the form's lifetime; its connection and SystemID are reassigned on every
    ''' Purge click, so property changes made after load still reach it.
    ''' </summary>
    Private clsPurge As New clsPurgeTables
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

    ''' <summary>
    ''' Must be open before Purge is clicked, because each purge begins a transaction on it.
    ''' </summary>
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
    Private Sub frmPurgeTables_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblInstructions.Text = "This program will remove the records of the tables checked below that are dated before the purge date.  "
        lblInstructions.Text &= "Orders, receipts, returns, supplies and transfers are removed only when closed or posted, repair orders only for inactive units." & vbNewLine & vbNewLine
        lblInstructions.Text &= "Click on Purge to proceed." & vbNewLine
        lblInstructions.Text &= "Click on the Cancel button to close this window."

        ' The date defaults to today, so purging without changing it removes the ticked tables'
        ' records dated before today.
        dPurgeDate.Text = Today.ToShortDateString
        btnCancel.Focus()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close followed by Dispose releases the form at once; the purge handler ends the same
        ' way.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnPurge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurge.Click
        ' The date is read once, so every ticked table is purged against the same cutoff.
        Dim dPurge As Date = dPurgeDate.DateValue

        Try
            Me.Cursor = Cursors.WaitCursor

            clsPurge.SQLConnection = SQLConnection
            clsPurge.SystemID = SystemID

            ' Each purge commits or rolls back on its own, so a failure in one table leaves the
            ' tables purged before it purged.
            If chkFluidTickets.Checked Then clsPurge.PurgeFluidTickets(dPurge)
            ' The tables run in this fixed order, and an exception from any purge jumps to the
            ' handlers, skipping every ticked table after it.
            If chkInventoryTransactions.Checked Then clsPurge.PurgeInventoryTransactions(dPurge)
            If chkTrackerHistory.Checked Then clsPurge.PurgeTrackerTransactions(dPurge)
            If chkRepairOrders.Checked Then clsPurge.PurgeRepairOrders(dPurge)
            If chkAdjustments.Checked Then clsPurge.PurgeAdjustmentTransactions(dPurge)
            If chkPurchaseOrders.Checked Then clsPurge.PurgePurchaseOrderTransactions(dPurge)
            If chkReceiveInventory.Checked Then clsPurge.PurgeReceiveInventoryTransactions(dPurge)
            If chkReturns.Checked Then clsPurge.PurgeReturnTransactions(dPurge)
            If chkSupplies.Checked Then clsPurge.PurgeSuppliesTransactions(dPurge)
            If chkTransfers.Checked Then clsPurge.PurgeTransferTransactions(dPurge)

        Catch SQLExcept As SqlException
            ' SqlException is caught before the general Exception, so database errors reach the
            ' error window through its SQLError property rather than SystemError.
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
            ' The dialog closes whether the run finished or stopped on an error, so tables skipped
            ' by an error need the dialog opened again.
            Me.Close()
            Me.Dispose()
        End Try

    End Sub
#End Region

#Region "Help and Error Handler"
    Private Sub frmPurgeTables_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The provider is set up on every request rather than at load, so it uses the HelpPath
            ' value current at that moment and opens the keyword index at the Purge Tables entry.
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Purge Tables")

        Catch SQLExcept As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            ' Restores the cursor even when the help setup fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
