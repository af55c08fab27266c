Imports GarroRo
Imports FWReportClass

''' <summary>
''' Review of the inventory transactions the posting forms write through
''' clsInventoryCommonCommands.InsertTransaction: stock and cost before and after each one, the
''' transaction itself and the item's stock now. Nothing here is written.
''' </summary>
Public Class frmInventoryTransactionTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so clsTable_BindRow runs when the class binds a row; InitializeControls
    ''' also makes this same instance objTable, so frmStandard's navigation moves through its rows.
    ''' </summary>
    Private WithEvents clsTable As New clsInventoryTransactionTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each value of the current transaction is copied into its control as text; the numeric
    ''' controls take their Decimals and TypeNumber from InitializeControls.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        numTransactionID.Text = clsTable.fldIntTransactionID.ToString
        ' An empty set leaves the class's "no date" value (1/1/0001), shown blank.
        If clsTable.fldDateTranDate = CDate(Nothing) Then
            dTranDate.Text = Space(0)
        Else
            dTranDate.Text = clsTable.fldDateTranDate.ToShortDateString
        End If
        txtSource.Text = clsTable.fldStrSource
        txtPONumber.Text = clsTable.fldStrPONumber
        txtPartCode.Text = clsTable.fldStrPartCode
        txtLocationCode.Text = clsTable.fldStrLocationCode
        txtUserName.Text = clsTable.fldStrUserName
        txtVendorCode.Text = clsTable.fldStrVendorCode
        txtEmployeeCode.Text = clsTable.fldStrEmployeeCode
        numTicketID.Text = clsTable.fldIntTicketID.ToString
        numOldQtyOnHand.Text = clsTable.fldSngOldQtyOnHand.ToString
        numOldPartCost.Text = clsTable.fldSngOldPartCost.ToString
        numOldTotal.Text = clsTable.fldSngOldTotal.ToString
        numNewQtyOnHand.Text = clsTable.fldSngNewQtyOnHand.ToString
        numNewPartCost.Text = clsTable.fldSngNewPartCost.ToString
        numNewTotal.Text = clsTable.fldSngNewTotal.ToString
        numCurrentQtyOnHand.Text = clsTable.fldSngCurrentQtyOnHand.ToString
        numCurrentPartCost.Text = clsTable.fldSngCurrentPartCost.ToString
        numCurrentTotal.Text = clsTable.fldSngCurrentTotal.ToString
        numTranQuantity.Text = clsTable.fldSngTranQuantity.ToString
        numTranCost.Text = clsTable.fldSngTranCost.ToString
        numTranTax.Text = clsTable.fldSngTranTax.ToString
        numTranFreight.Text = clsTable.fldSngTranFreight.ToString
        numTranTotal.Text = clsTable.fldSngTranTotal.ToString
    End Sub

    ''' <summary>
    ''' Rpt is typed as clsStandardReport so that the quick receipt case can swap in a different
    ''' report class while the settings after the Select stay shared.
    ''' </summary>
    Private Sub frmInventoryTransactionTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim Rpt As clsStandardReport = New FWReportClass.clsInventoryTransactionRpts

        ' The transaction list of the shown transaction's kind, for its date and every code.
        Select Case clsTable.fldStrSource
            Case clsInventoryTransactionTable.typeAdj
                Rpt.TypeReport = clsInventoryTransactionRpts.typeAdjustmentList
            Case clsInventoryTransactionTable.typeFluidTicket
                Rpt.TypeReport = clsInventoryTransactionRpts.typeFluidTicketList
            Case clsInventoryTransactionTable.typeRepairOrder
                Rpt.TypeReport = clsInventoryTransactionRpts.typeRepairOrderTransactionList
            Case clsInventoryTransactionTable.typeReturn
                Rpt.TypeReport = clsInventoryTransactionRpts.typeReturnTransactionList
            Case clsInventoryTransactionTable.typeSupplies
                Rpt.TypeReport = clsInventoryTransactionRpts.typeSuppliesTransactionList
            ' Both transfer directions go to one transfer list; these two sources are matched as
            ' literal strings rather than class constants.
            Case "TRANSFER IN", "TRANSFER OUT"
                Rpt.TypeReport = clsInventoryTransactionRpts.typeTransferTransactionList
            Case clsInventoryTransactionTable.typePO
                Rpt.TypeReport = clsInventoryTransactionRpts.typePurchaseOrderList
            Case clsInventoryTransactionTable.typeQuickReceipt
                ' A quick receipt is in the list of the quick receipts of its date.
                Rpt = New clsQuickReceiptInventoryReports
                Rpt.TypeReport = clsQuickReceiptInventoryReports.typeReceiptList
            ' Any source not matched above falls through to the vendor purchase report.
            Case Else
                Rpt.TypeReport = clsInventoryTransactionRpts.typeVendorPurchaseReport
        End Select
        ' The report takes its SystemID from this form.
        Rpt.SystemID = Me.SystemID
        ' FirstDate and LastDate are both the transaction's own date, so the report covers that
        ' single day.
        Rpt.FirstDate = clsTable.fldDateTranDate
        Rpt.LastDate = clsTable.fldDateTranDate
        ' The code range runs from an empty code to thirty Z's, which covers every upper-case code
        ' of up to thirty characters, so no code is filtered out.
        Rpt.FirstCode = Space(0)
        Rpt.LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
        Me.PrintReport(Rpt, cmdOutput)
    End Sub

    ''' <summary>
    ''' Every help request from this form opens the same keyword.
    ''' </summary>
    Private Sub frmInventoryTransactionTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Inventory Transaction Table")
    End Sub

    ''' <summary>
    ''' The order matters: the connection is set before InitializeClass, objTable is assigned only
    ''' after the class is initialized, and CreateSQLLists runs last on the ready class.
    ''' </summary>
    Private Sub frmInventoryTransactionTable_InitializeControls() Handles Me.InitializeControls
        Try
            ' The caption is the form's Name.
            Me.Text = Me.Name
            clsTable.SQLConnection = Me.SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            ' Transaction and ticket IDs are whole numbers, shown with no decimals.
            numTransactionID.Decimals = 0
            numTransactionID.TypeNumber = eTypeNumber.eInteger
            numTicketID.Decimals = 0
            numTicketID.TypeNumber = eTypeNumber.eInteger
            ' Quantities take one decimal, unit costs four and totals two.
            For Each numQty As FWControls.FWNumber In New FWControls.FWNumber() {numOldQtyOnHand, numNewQtyOnHand, numCurrentQtyOnHand, numTranQuantity}
                numQty.Decimals = 1
                numQty.TypeNumber = eTypeNumber.eDouble
            Next
            For Each numCost As FWControls.FWNumber In New FWControls.FWNumber() {numOldPartCost, numNewPartCost, numCurrentPartCost, numTranCost}
                numCost.Decimals = 4
                numCost.TypeNumber = eTypeNumber.eCurrency
            Next
            For Each numTotal As FWControls.FWNumber In New FWControls.FWNumber() {numOldTotal, numNewTotal, numCurrentTotal, numTranTax, numTranFreight, numTranTotal}
                numTotal.Decimals = 2
                numTotal.TypeNumber = eTypeNumber.eCurrency
            Next

            ' Every field stays disabled: transactions are only read here.
            For Each ctlField As Control In Me.Controls
                ' Only the form's direct children are walked; disabling a container also disables
                ' what it holds. Labels are skipped so they keep their normal look.
                If Not TypeOf ctlField Is Label Then ctlField.Enabled = False
            Next

            CreateSQLLists(clsTable)
        Catch SQLError As SqlClient.SqlException
            Dim Dlg As New FWShared.frmDisplayError
            Dlg.SQLError = SQLError
            Dlg.ShowDialog()
        Catch SystemError As System.Exception
            Dim Dlg As New FWShared.frmDisplayError
            Dlg.SystemError = SystemError
            Dlg.ShowDialog()
        End Try
    End Sub

    Private Sub frmInventoryTransactionTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The class offers no save of its own rows, and frmStandard keeps this name read-only.
        ReadOnlyForm = True
        ' The form opens in browse mode and is set read-only just before it, so the records can be
        ' moved through but not entered.
        FormMode = eFormMode.BrowseMode
    End Sub
End Class
