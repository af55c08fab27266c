' Receives goods against an issued purchase order. The vendor-information panel edits the receipt
' header (clsHeader), and a grid plus a part-information panel edit its lines (clsDetail). The
' base form raises InitializeControls, EnableFields, SaveRecord, DeleteRecord, SpecialFunction and
' GenerateReport, and the handlers here branch on the ActivePanel string and act on whichever
' table objTable currently points to. Each save runs in its own SqlTransaction, and then the
' receipt freight is spread over the lines in a separate transaction. Posting (F5) collects
' invoice data in a dialog. In one transaction it then creates the vendor invoice, writes an
' inventory transaction per line, updates the PO and marks the receipt POSTED.
Option Strict Off
Option Explicit On
Imports GarroRo
Imports FWShared
Imports FWReportClass
Imports System.Drawing.Printing

''' <summary>
''' Receiving form with two levels: the header level works on clsHeader and the detail level on
''' clsDetail, switched by btnVendorInfo_Click and btnPartInfo_Click.
''' </summary>
Public Class frmReceivePO
    Inherits TordaNo.frmStandard
    ''' <summary>
    ''' Declared WithEvents so clsHeader_BindRow fills the header controls whenever a header row is
    ''' bound; its fields also supply the tax rate, totals and IDs used by the detail and posting
    ''' code.
    ''' </summary>
    Private WithEvents clsHeader As New clsReceivePOHeaderTable
    ''' <summary>
    ''' Declared WithEvents so clsDetail_BindRow fills the part panel; the grid moves its BindMgr
    ''' position and GetDetail reloads it for the current receipt.
    ''' </summary>
    Private WithEvents clsDetail As New clsReceivePODetailTable
    ''' <summary>
    ''' Shared helper for PO lookup, creating receipt lines from a PO, spreading freight, copying
    ''' lines to invoice detail and supplying the fallback employee ID.
    ''' </summary>
    Private clsRecPOCommon As New clsReceivePOCommon
    Private WithEvents clsInvoiceHeader As New clsInvoiceHeaderTable
    ''' <summary>
    ''' Writes inventory transactions, updates inventory items and PO lines during posting, and
    ''' shares the header's transaction on header saves.
    ''' </summary>
    Private clsInvCommon As New clsInventoryCommonCommands

    ''' <summary>
    ''' Holds the Name of the panel now shown; every save, delete, enable and focus branch compares
    ''' it against a panel's Name, so it must be set whenever panels are swapped.
    ''' </summary>
    Private strActivePanel As String = Space(0)
    Private sngPartsTaxRate As Single = 0

    ''' <summary>
    ''' ID of the invoice header created by the last posting; it is passed to AddInvoiceDetail so
    ''' the receipt lines are copied under that invoice.
    ''' </summary>
    Private intInvoiceNo As Integer = 0
    ''' <summary>
    ''' CreateMenu replaces both menu items with the F7/F8 entries it adds to the File menu; the
    ''' initial instances keep the fields non-null until then.
    ''' </summary>
    Friend mnuNextLevel As MenuItem = New MenuItem
    Friend mnuPreviousLevel As MenuItem = New MenuItem

    ''' <summary>
    ''' Sort name passed to the purchase-order lookup when it is initialized.
    ''' </summary>
    Protected Const sortPONumber As String = "PO NUMBER"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Returns to the header level (also reached by the F7 menu item): shows only the vendor panel,
    ''' points objTable at the header and puts the form back in browse mode.
    ''' </summary>
    Private Sub btnVendorInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVendorInfo.Click
        ' Pending edits are saved first because the save handler branches on ActivePanel; saving
        ' after the switch below would send detail edits down the header branch.
        If FormMode = eFormMode.EditMode Or FormMode = eFormMode.AddMode Then mnuSave.PerformClick()

        With panelPartBrowse
            .SendToBack()
            .Visible = False
            .Enabled = False
        End With

        With panelPartInformation
            .SendToBack()
            .Visible = False
            .Enabled = False
        End With

        With panelVendorInformation
            .BringToFront()
            .Visible = True
            .Enabled = True
        End With

        ActivePanel = panelVendorInformation.Name 'set the active panel property
        ' The grid is unbound at header level; btnPartInfo_Click reloads and rebinds it through
        ' GetDetail.
        dgParts.DataSource = Nothing

        'Set the table object to the header table
        objTable = clsHeader

        ' PO totals are re-read from the header, then summed from the controls' parsed values,
        ' e.g. 100.00 + 8.25 + 12.00 gives 120.25.
        numPOTotalPartCost.Text = clsHeader.fldSngPOPartCost.ToString
        numPOTotalSalesTax.Text = clsHeader.fldSngPOSalesTax.ToString
        numPOTotalFreight.Text = clsHeader.fldSngPOFreight.ToString
        numPOTotal.Text = numPOTotalPartCost.Value + numPOTotalSalesTax.Value + numPOTotalFreight.Value


        ' At header level only moving down is possible, so Vendor Info is disabled and Part Info
        ' enabled.
        btnVendorInfo.Enabled = False
        mnuPreviousLevel.Enabled = False
        btnPartInfo.Enabled = True
        mnuNextLevel.Enabled = True
        DetailLevel = False

        'get the total number of records in the header and detail
        RecordCount = clsHeader.RecordCount
        MainToolBar.RecordCount = clsHeader.RecordCount

        'set form mode to browse
        FormMode = eFormMode.BrowseMode

    End Sub

    ''' <summary>
    ''' Moves to the detail level (also reached by the F8 menu item): shows the part grid, points
    ''' objTable at the detail table and loads the lines of the current receipt.
    ''' </summary>
    Private Sub btnPartInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartInfo.Click

        ' Same save-before-switch rule as for the header level, so an open header edit is saved
        ' while ActivePanel still names the vendor panel.
        If FormMode = eFormMode.EditMode Or FormMode = eFormMode.AddMode Then mnuSave.PerformClick()

        With panelPartInformation
            .BringToFront()
            .Visible = False
            .Enabled = False
        End With

        With panelVendorInformation
            .SendToBack()
            .Visible = False
            .Enabled = False
        End With

        With panelPartBrowse
            .BringToFront()
            .Visible = True
            .Enabled = True
        End With

        'Set the table object to the detail table
        ActivePanel = panelPartBrowse.Name 'set the active panel property
        ' objTable is switched before GetDetail so base-class navigation and the record count
        ' below refer to the reloaded detail rows.
        objTable = clsDetail
        'Get the detail data
        GetDetail()
        ' Copies the header's parts tax rate onto the detail object after the load, so the detail
        ' uses the rate of the receipt it belongs to.
        clsDetail.fldSngPartsTaxRate = clsHeader.fldSngPartsTaxRate

        btnVendorInfo.Enabled = True
        mnuPreviousLevel.Enabled = True
        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
        DetailLevel = True

        'get the total number of records in the header and detail
        RecordCount = clsDetail.RecordCount
        MainToolBar.RecordCount = clsDetail.RecordCount

        FormMode = eFormMode.BrowseMode
        ' New stays disabled at detail level; receipt lines come only from the PO, through
        ' CreateDetail when a header is added.
        MainToolBar.NewButtonEnabled = False
        mnuNew.Enabled = False

        FocusGrid(dgParts)

    End Sub

    ''' <summary>
    ''' Copies the bound header row into the vendor-panel controls. Any status other than exactly
    ''' "OPEN", such as the "POSTED" set by ReceiveEntirePO, marks the record as posted.
    ''' </summary>
    Private Sub clsHeader_BindRow() Handles clsHeader.BindRow
        'Determine through the status flag whether the record is posted
        If clsHeader.fldStrStatus = "OPEN" Then
            Posted = False
        Else
            Posted = True
        End If

        numTranNo.Text = clsHeader.fldIntPOHeaderID.ToString
        txtUserName.Text = clsHeader.fldStrUserName
        lookPurchaseOrders.Text = clsHeader.fldStrPONumber
        lookPurchaseOrders.PrimaryKey = clsHeader.fldIntPOHeaderID
        dPODate.Text = clsHeader.fldDPoDate.ToShortDateString
        txtVendor.Text = clsHeader.fldStrVendorCode
        txtLocation.Text = clsHeader.fldStrLocationCode
        txtNote.Text = clsHeader.fldStrNote
        numPOTotalPartCost.Text = clsHeader.fldSngPOPartCost.ToString
        numPOTotalSalesTax.Text = clsHeader.fldSngPOSalesTax.ToString
        numPOTotalFreight.Text = clsHeader.fldSngPOFreight.ToString
        numPOTotal.Text = numPOTotalPartCost.Value + numPOTotalSalesTax.Value + numPOTotalFreight.Value
        ' The transaction number finally shown is the receipt header ID, replacing the PO header
        ' ID assigned above; the zero test below reads this value.
        numTranNo.Text = clsHeader.fldIntReceivePOHeaderID.ToString
        txtStatus.Text = clsHeader.fldStrStatus
        dReceivedDate.Text = clsHeader.fldDReceiptDate.ToShortDateString
        txtShippingNumber.Text = clsHeader.fldStrShippingNumber
        lookQualityControl.Text = clsHeader.fldStrQC_Code
        lookQualityControl.PrimaryKey = clsHeader.fldIntQC_ID
        lookAssistantManager.Text = clsHeader.fldStrAssistantCode
        lookAssistantManager.PrimaryKey = clsHeader.fldIntAssistantID
        lookManager.Text = clsHeader.fldStrManagerCode
        lookManager.PrimaryKey = clsHeader.fldIntManagerID
        ' The displayed user name is replaced with the form's current UserName, so a later header
        ' save writes the current user rather than the stored one.
        txtUserName.Text = UserName
        txtNote.Text = clsHeader.fldStrNote
        numRecTotalPartCost.Text = clsHeader.fldSngRecTotalPartCost.ToString
        numRecTotalSalesTax.Text = clsHeader.fldSngRecTotalSalesTax.ToString
        numRecTotalFreight.Text = clsHeader.fldSngRecTotalFreight.ToString
        ' Receipt total is the sum of the received part cost, sales tax and freight, e.g. 240.00 +
        ' 16.80 + 12.00 gives 268.80.
        numRecTotal.Text = numRecTotalPartCost.Value + numRecTotalSalesTax.Value + numRecTotalFreight.Value

        ' A receipt ID of 0 means no receipt row is bound, so the grid is cleared instead of
        ' showing stale lines.
        If numTranNo.Value = 0 Then
            dgParts.DataSource = Nothing
        End If

        ' Part Info is offered only when at least one receipt header exists to hold lines.
        If clsHeader.RecordCount > 0 Then
            'Header has records, enable both part and vendor buttons
            btnPartInfo.Enabled = True
            mnuNextLevel.Enabled = True
        Else
            btnPartInfo.Enabled = False
            mnuNextLevel.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Copies the bound detail row into the part-information controls, then calls CalculateSalesTax
    ''' so the receive sales tax and item total are recomputed from quantity, cost and the taxable
    ''' flag rather than shown as stored.
    ''' </summary>
    Private Sub clsDetail_BindRow() Handles clsDetail.BindRow
        txtPartCode.Text = clsDetail.fldStrPartCode
        txtDescription.Text = clsDetail.fldStrDescription
        numPOItemQuantity.Text = clsDetail.fldSngPOQuantity.ToString
        numPOItemPartCost.Text = clsDetail.fldSngPOPartCost.ToString
        numPOItemSalesTax.Text = clsDetail.fldSngPOSalesTax.ToString
        numPOItemTotal.Text = clsDetail.fldSngPOItemTotal.ToString
        numQtyReceived.Text = clsDetail.fldSngPOQtyReceived.ToString
        chkRecTaxable.Checked = clsDetail.fldBRecTaxable
        numQtyBackOrdered.Text = clsDetail.fldSngQtyBackOrdered.ToString
        numRecQuantity.Text = clsDetail.fldSngRecQuantity.ToString
        numRecPartCost.Text = clsDetail.fldSngRecPartCost.ToString
        numRecSalesTax.Text = clsDetail.fldSngRecSalesTax.ToString
        CalculateSalesTax()
    End Sub
    ''' <summary>
    ''' Sets which header controls can be edited. PO-derived values, the transaction number, status,
    ''' user name and computed totals stay read-only. Only the receipt date, shipping number, the
    ''' three employee lookups, note and receipt freight follow bEnabled.
    ''' </summary>
    Private Sub EnableHeader(ByVal bEnabled As Boolean)

        ' The PO can be chosen only while adding, because CreateDetail builds the receipt lines
        ' from that PO once, during the first save.
        If FormMode = eFormMode.AddMode Then
            lookPurchaseOrders.Enabled = True 'select po
        Else
            lookPurchaseOrders.Enabled = False 'select po
        End If

        dPODate.Enabled = False 'po date
        txtVendor.Enabled = False 'vendor
        txtLocation.Enabled = False 'location
        numPOTotalFreight.Enabled = False 'po freight total
        numPOTotalPartCost.Enabled = False 'po part total
        numPOTotalSalesTax.Enabled = False 'po sales tax total
        numPOTotal.Enabled = False 'po total
        numTranNo.Enabled = False 'tran no
        txtStatus.Enabled = False 'status
        dReceivedDate.Enabled = bEnabled 'date received
        txtShippingNumber.Enabled = bEnabled 'shipping number
        lookQualityControl.Enabled = bEnabled 'quality control
        lookAssistantManager.Enabled = bEnabled 'assistant manager
        lookManager.Enabled = bEnabled 'manager
        txtNote.Enabled = bEnabled 'note
        txtUserName.Enabled = False 'user name
        numRecTotalPartCost.Enabled = False 'receive part total
        numRecTotalSalesTax.Enabled = False 'receive sales tax
        numRecTotalFreight.Enabled = bEnabled 'receive freight
        numRecTotal.Enabled = False 'receive total

        ' When editing, focus goes to the PO lookup in add mode and to the receipt date otherwise.
        If bEnabled Then
            If lookPurchaseOrders.Enabled Then
                lookPurchaseOrders.Focus()
            Else
                dReceivedDate.Focus()
            End If

            btnVendorInfo.Enabled = False
            mnuPreviousLevel.Enabled = False
            btnPartInfo.Enabled = True
            mnuNextLevel.Enabled = True
        Else
            ' Leaving edit returns focus to the toolbar criteria, and Part Info is available only
            ' if there are header records to drill into.
            MainToolBar.FocusCriteria()

            If clsHeader.RecordCount > 0 Then
                btnVendorInfo.Enabled = False
                mnuPreviousLevel.Enabled = False
                btnPartInfo.Enabled = True
                mnuNextLevel.Enabled = True
            Else
                btnVendorInfo.Enabled = False
                mnuPreviousLevel.Enabled = False
                btnPartInfo.Enabled = False
                mnuNextLevel.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets which part-information controls can be edited. Posted is recomputed from the header
    ''' status first. Only receive quantity, receive cost, backordered quantity and the taxable flag
    ''' follow bEnabled; the receive sales tax and item total are always derived by
    ''' CalculateSalesTax.
    ''' </summary>
    Private Sub EnableDetail(ByVal bEnabled As Boolean)

        If clsHeader.fldStrStatus = "OPEN" Then
            Posted = False
        Else
            Posted = True
        End If

        txtPartCode.Enabled = False 'part code
        txtDescription.Enabled = False 'part description
        numPOItemQuantity.Enabled = False 'po quantity
        numPOItemPartCost.Enabled = False 'po part cost
        numPOItemSalesTax.Enabled = False 'po sales tax
        numPOItemTotal.Enabled = False 'po total
        numQtyReceived.Enabled = False 'quanitty received
        numRecQuantity.Enabled = bEnabled 'receive item quantity
        numRecPartCost.Enabled = bEnabled 'receive item part cost
        numRecSalesTax.Enabled = False 'receive item sales tax
        numRecItemTotal.Enabled = False 'receive item total
        numQtyBackOrdered.Enabled = bEnabled 'quantity backordered
        chkRecTaxable.Enabled = bEnabled 'receive item taxable

        'Set focus logic
        If ActivePanel = panelPartBrowse.Name Then
            FocusGrid(dgParts)
        ElseIf numRecQuantity.Enabled Then
            numRecQuantity.Focus()
        Else
            MainToolBar.Focus()
        End If

        ' Re-disabled here because base-class mode changes may re-enable New, and detail lines
        ' can't be added by hand.
        MainToolBar.NewButtonEnabled = False
        mnuNew.Enabled = False

    End Sub

    ''' <summary>
    ''' Deletes at header level only. In one transaction it removes the header's related child rows
    ''' and then the header itself, commits, and then reloads the grid with whatever receipt ID the
    ''' header object holds after the delete.
    ''' </summary>
    Private Sub frmReceivePO_DeleteRecord() Handles Me.DeleteRecord
        Dim tnThisTransaction As SqlClient.SqlTransaction

        'decide what you are deleting dependent on which panel is active
        If ActivePanel = panelVendorInformation.Name Then

            'active panel is vendor information - delete the receive header (this will move all child detail to history)
            Try
                ' Every delete call uses this transaction, so a failure in either step rolls back
                ' both.
                tnThisTransaction = SQLConnection.BeginTransaction
                clsHeader.Transaction = tnThisTransaction

                'delete related records in child tables for the header
                clsHeader.DeleteRelatedRecords(clsHeader.fldIntPOHeaderID)

                clsHeader.DeleteRecord()

                tnThisTransaction.Commit()
                GetDetail()
            Catch SQLex As SqlClient.SqlException
                ' After a commit or rollback a SqlTransaction's Connection is Nothing, so this
                ' test rolls back only a transaction that is still live.
                If Not IsNothing(tnThisTransaction) AndAlso Not IsNothing(tnThisTransaction.Connection) Then tnThisTransaction.Rollback()

                Dim frmErrorHandlerSQL As New frmDisplayError

                'display the error information
                frmErrorHandlerSQL.SQLError = SQLex
                frmErrorHandlerSQL.ShowDialog()
            Catch ex As Exception
                If Not IsNothing(tnThisTransaction) AndAlso Not IsNothing(tnThisTransaction.Connection) Then tnThisTransaction.Rollback()

                Dim dlgError As New frmDisplayError
                dlgError.SystemError = ex
                dlgError.ShowDialog()
            Finally
                ' The transaction variable stays Nothing if BeginTransaction throws, hence the
                ' check before Dispose.
                If Not IsNothing(tnThisTransaction) Then tnThisTransaction.Dispose()
            End Try


        Else
            Try

            Catch SQLex As SqlClient.SqlException
                Dim frmErrorHandlerSQL As New frmDisplayError

                'display the error information
                frmErrorHandlerSQL.SQLError = SQLex
                frmErrorHandlerSQL.ShowDialog()
            Catch ex As Exception
                Dim dlgError As New frmDisplayError
                dlgError.SystemError = ex
                dlgError.ShowDialog()
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Base-class hook run on entering or leaving edit. Header edits are allowed only for OPEN
    ''' receipts. At detail level, entering edit from the grid swaps to the part panel, and leaving
    ''' edit from the part panel swaps back. Calls that don't match these cases change nothing.
    ''' </summary>
    Private Sub frmReceivePO_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        Select Case ActivePanel
            Case panelVendorInformation.Name
                If clsHeader.fldStrStatus = "OPEN" Then
                    EnableHeader(bEnabled)
                Else
                    EnableHeader(False)
                End If
            Case panelPartBrowse.Name
                If bEnabled Then
                    ActivePanel = panelPartInformation.Name
                    With panelPartBrowse
                        .SendToBack()
                        .Visible = False
                        .Enabled = False
                    End With

                    With panelPartInformation
                        .BringToFront()
                        .Visible = True
                        .Enabled = True
                    End With
                    ' Unbinding the grid stops dgParts_CurrentCellChanged from moving the detail
                    ' position while a line is being edited.
                    dgParts.DataSource = Nothing
                    ' A non-OPEN receipt still shows the part panel, but with every field
                    ' read-only.
                    If clsHeader.fldStrStatus = "OPEN" Then
                        EnableDetail(bEnabled)
                    Else
                        EnableDetail(False)
                    End If


                End If
            Case panelPartInformation.Name
                If bEnabled = False Then
                    ActivePanel = panelPartBrowse.Name
                    With panelPartBrowse
                        .BringToFront()
                        .Visible = True
                        .Enabled = True
                    End With

                    With panelPartInformation
                        .SendToBack()
                        .Visible = False
                        .Enabled = False
                    End With
                    ' Rebinds the already-loaded DataTable; no reload from the database happens
                    ' here.
                    dgParts.DataSource = clsDetail.DataTable

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Prints the receipt report for the current receipt only: the first and last codes are both
    ''' its receipt ID, so the range holds one receipt. cmdOutput is passed through unchanged to
    ''' PrintReport.
    ''' </summary>
    Private Sub frmReceivePO_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        'create a reference to the purchase order report class
        Dim rptReceivePO As New clsPurchaseOrderRpts

        With rptReceivePO

            'assign the report variables
            .TypeReport = "PRINT INVENTORY RECEIPT REPORT"
            .SortOrder = "RECEIPT #"
            .Filter = "NO FILTER"
            .SystemID = SystemID

            'set the criteria for the datarowview
            .FirstCode = clsHeader.fldIntReceivePOHeaderID.ToString
            .LastCode = clsHeader.fldIntReceivePOHeaderID.ToString

            'print the report
            PrintReport(rptReceivePO, cmdOutput)
        End With

    End Sub

    ''' <summary>
    ''' Points F1 help at a fixed keyword whichever panel is active.
    ''' </summary>
    Private Sub frmReceivePO_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        HelpProvider1.SetHelpKeyword(Me, "Purchase Order - Vendor Information")
    End Sub

    ''' <summary>
    ''' One-time setup run by the base form. Each data object gets the connection, and SystemID
    ''' where used, before its InitializeClass call. Then lookups, number formats and initial
    ''' read-only states are set, and finally the header SQL lists are built.
    ''' </summary>
    Private Sub frmReceivePO_InitializeControls() Handles Me.InitializeControls

        Dim strSpace As String = Space(0)

        Try

            'set the formtext property
            Me.Text = Me.Name

            'set the Header and detail sqlconection property
            clsHeader.SQLConnection = SQLConnection

            'Initialize the Header class (find all controls on form assigned to db and add entries to htcontrol and cordertype)
            clsHeader.InitializeClass()

            'Set the table object to the header table
            objTable = clsHeader

            clsDetail.SQLConnection = SQLConnection

            'Initialize the detail class
            clsDetail.InitializeClass()

            'Initialize the receive PO common file
            clsRecPOCommon.SQLConnection = SQLConnection
            clsRecPOCommon.SystemID = SystemID
            clsRecPOCommon.InitializeClass()

            'Initialize the inventory common file
            clsInvCommon.SQLConnection = SQLConnection
            clsInvCommon.SystemID = SystemID
            clsInvCommon.InitializeClass()

            'Initialize the invoice Header class
            clsInvoiceHeader.SQLConnection = SQLConnection
            clsInvoiceHeader.InitializeClass()

            'initialize the lookups
            lookPurchaseOrders.InitializeLookup(SQLConnection, "POHeaderTable", Me, SecurityID, SystemID, sortPONumber)
            ' Only issued POs can be chosen; lookPurchaseOrders_GotFocus reapplies this filter
            ' each time the lookup is entered.
            lookPurchaseOrders.Filter = "ISSUED"

            'initialize the head and detail controls to their proper number display
            numTranNo.Decimals = 0
            numTranNo.TypeNumber = eTypeNumber.eInteger
            numPOTotalPartCost.Decimals = 2
            numPOTotalPartCost.TypeNumber = eTypeNumber.eCurrency 'money
            numPOTotalSalesTax.Decimals = 2
            numPOTotalSalesTax.TypeNumber = eTypeNumber.eCurrency 'money
            numPOTotalFreight.Decimals = 2
            numPOTotalFreight.TypeNumber = eTypeNumber.eCurrency 'money
            numPOTotal.Decimals = 2
            numPOTotal.TypeNumber = eTypeNumber.eCurrency 'money

            'Masked and FWlookup setups
            lookQualityControl.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
            lookAssistantManager.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
            lookManager.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
            ' Shipping number and note are upper-cased and trimmed to 15 and 80 characters.
            txtShippingNumber.CharacterCasing = CharacterCasing.Upper
            txtShippingNumber.TrimLength = 15
            txtNote.CharacterCasing = CharacterCasing.Upper
            txtNote.TrimLength = 80

            numRecTotalPartCost.Decimals = 2
            numRecTotalPartCost.TypeNumber = eTypeNumber.eCurrency 'money
            numRecTotalSalesTax.Decimals = 2
            numRecTotalSalesTax.TypeNumber = eTypeNumber.eCurrency 'money
            numRecTotalFreight.Decimals = 2
            numRecTotalFreight.TypeNumber = eTypeNumber.eCurrency 'money
            numRecTotal.Decimals = 2
            numRecTotal.TypeNumber = eTypeNumber.eCurrency 'money

            txtPartCode.CharacterCasing = CharacterCasing.Upper
            txtPartCode.TrimLength = 60
            numPOItemQuantity.Decimals = 1
            numPOItemQuantity.TypeNumber = eTypeNumber.eDouble 'amount
            numPOItemPartCost.Decimals = 4
            numPOItemPartCost.TypeNumber = eTypeNumber.eCurrency 'money
            numPOItemSalesTax.Decimals = 4
            numPOItemSalesTax.TypeNumber = eTypeNumber.eCurrency 'money
            numPOItemTotal.Decimals = 2
            numPOItemTotal.TypeNumber = eTypeNumber.eCurrency 'money
            numRecQuantity.Decimals = 1
            numRecQuantity.TypeNumber = eTypeNumber.eDouble 'amount
            numRecPartCost.Decimals = 4
            numRecPartCost.TypeNumber = eTypeNumber.eCurrency 'money
            numRecSalesTax.Decimals = 4
            numRecSalesTax.TypeNumber = eTypeNumber.eCurrency 'money
            numRecItemTotal.Decimals = 2
            numRecItemTotal.TypeNumber = eTypeNumber.eCurrency 'money
            numQtyBackOrdered.Decimals = 1
            numQtyBackOrdered.TypeNumber = eTypeNumber.eDouble 'amount

            ' Everything starts read-only; EnableHeader and EnableDetail open the editable fields
            ' later.
            numTranNo.Enabled = False
            txtUserName.Enabled = False
            dPODate.Enabled = False
            numPOTotalPartCost.Enabled = False
            numPOTotalSalesTax.Enabled = False
            numPOTotalFreight.Enabled = False
            numPOTotal.Enabled = False

            txtPartCode.Enabled = False 'part code
            txtDescription.Enabled = False 'part description
            numPOItemQuantity.Enabled = False 'po quantity
            numPOItemPartCost.Enabled = False 'po part cost
            numPOItemSalesTax.Enabled = False 'po sales tax
            numPOItemTotal.Enabled = False 'po total

            numRecQuantity.Enabled = False
            numRecPartCost.Enabled = False
            numRecSalesTax.Enabled = False
            numRecItemTotal.Enabled = False
            numQtyBackOrdered.Enabled = False
            chkRecTaxable.Enabled = False

            'build the sql list for the header and the detail, if a special
            'stored procedure is being used, use the variant of buildsqllists
            'that allows passing of the stored procedure name
            CreateSQLLists(clsHeader)
            MainToolBar.SpecialButtonToolTip = "Post PO Receipt - F5"

        Catch SQLex As SqlClient.SqlException

            Dim frmErrorHandlerSQL As New frmDisplayError

            'display the error information
            frmErrorHandlerSQL.SQLError = SQLex
            frmErrorHandlerSQL.ShowDialog()
        Catch ex As Exception
            Dim dlgError As New frmDisplayError
            dlgError.SystemError = ex
            dlgError.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the F7/F8 menu, turns on the special (post) button and starts at header level in
    ''' browse mode. Both level buttons start disabled until clsHeader_BindRow or EnableHeader
    ''' enables Part Info.
    ''' </summary>
    Private Sub frmReceivePO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'call the form level routine to add the delete and special functions to menu
        'and toolbars ********ENABLE THIS ONLY IF ACCESS LEVELS ARE NOT ASSIGNED 
        'TO THIS FORM FROM THE SECURITY TABLE********
        CreateMenu()

        'signal the toolbar to fire special Button
        HasSpecialButton = True
        MainToolBar.SpecialButtonToolTip = "Post Inventory Receipt - F5"

        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
        btnVendorInfo.Enabled = False
        mnuPreviousLevel.Enabled = False

        'load the detail recordset and grid only 
        'only needs to be done once
        clsDetail.Criteria = "0"
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        clsDetail.DataGridBasics(dgParts, "NONE")
        clsDetail.SetDataGrid(dgParts)

        ActivePanel = panelVendorInformation.Name 'set the active panel property
        FormMode = eFormMode.BrowseMode
    End Sub

    ''' <summary>
    ''' Saves the active level in one transaction. At header level the form values go onto
    ''' clsHeader; a new receipt also gets its lines from the PO. At detail level the line is saved
    ''' and the header is saved again in the same transaction. In every case the freight is spread
    ''' again afterwards.
    ''' </summary>
    Private Sub frmReceivePO_SaveRecord() Handles Me.SaveRecord
        Dim tnThisTransaction As SqlClient.SqlTransaction

        Try
            'create a new transaction for this purchase order
            tnThisTransaction = SQLConnection.BeginTransaction

            If ActivePanel = panelVendorInformation.Name Then

                'Save form data on the header object
                clsHeader.fldIntPOHeaderID = lookPurchaseOrders.PrimaryKey
                clsHeader.fldDReceiptDate = dReceivedDate.DateValue
                clsHeader.fldStrStatus = txtStatus.Text 'should be 'RECEIVING'
                clsHeader.fldStrShippingNumber = txtShippingNumber.Text
                ' A PrimaryKey of 0 means no employee was picked, so the common object's
                ' unknown-employee ID is stored instead.
                If lookQualityControl.PrimaryKey <> 0 Then
                    clsHeader.fldIntQC_ID = lookQualityControl.PrimaryKey
                Else
                    clsHeader.fldIntQC_ID = clsRecPOCommon.UnknownEmployeeID
                End If
                If lookAssistantManager.PrimaryKey <> 0 Then
                    clsHeader.fldIntAssistantID = lookAssistantManager.PrimaryKey
                Else
                    clsHeader.fldIntAssistantID = clsRecPOCommon.UnknownEmployeeID
                End If
                If lookManager.PrimaryKey <> 0 Then
                    clsHeader.fldIntManagerID = lookManager.PrimaryKey
                Else
                    clsHeader.fldIntManagerID = clsRecPOCommon.UnknownEmployeeID
                End If

                clsHeader.fldStrUserName = txtUserName.Text
                clsHeader.fldStrNote = txtNote.Text
                ' Receipt freight is the only total taken from the form; CalculateFreightFactor
                ' divides it over the received part cost.
                clsHeader.fldSngRecTotalFreight = numRecTotalFreight.Value

                'use transaction table
                clsHeader.Transaction = tnThisTransaction
                clsInvCommon.Transaction = tnThisTransaction

                'save the header information
                clsHeader.SaveRecord()

                ' CreateDetail needs the receipt header ID, which exists only after the first
                ' SaveRecord, so the lines are created between the two header saves.
                If FormMode = eFormMode.AddMode Then
                    clsRecPOCommon.Transaction = tnThisTransaction
                    clsRecPOCommon.CreateDetail(clsHeader.fldIntReceivePOHeaderID, clsHeader.fldIntPOHeaderID)
                    clsHeader.SaveRecord() 'save the header information to update from the purchase order table
                End If

                tnThisTransaction.Commit()
                FormMode = eFormMode.BrowseMode
            Else

                'Set Detail data on the clsDetail object
                clsDetail.Transaction = tnThisTransaction 'so we are seeing uncomitted changes
                clsHeader.Transaction = tnThisTransaction
                clsDetail.fldSngRecQuantity = numRecQuantity.Value
                clsDetail.fldSngRecPartCost = numRecPartCost.Value
                ' The sales tax saved is the value CalculateSalesTax last derived from quantity,
                ' cost and the taxable flag.
                clsDetail.fldSngRecSalesTax = numRecSalesTax.Value
                clsDetail.fldSngQtyBackOrdered = numQtyBackOrdered.Value
                clsDetail.fldBRecTaxable = chkRecTaxable.Checked

                'save the detail
                clsDetail.SaveRecord()

                clsHeader.SaveRecord()

                tnThisTransaction.Commit()
                'recalculate the total cost
                CalculateFreightFactor()
                FormMode = eFormMode.BrowseMode
                MainToolBar.NewButtonEnabled = False
                mnuNew.Enabled = False

                FocusGrid(dgParts)
            End If

        Catch SQLex As SqlClient.SqlException
            If Not IsNothing(tnThisTransaction) AndAlso Not IsNothing(tnThisTransaction.Connection) Then tnThisTransaction.Rollback()

            Dim frmErrorHandlerSQL As New frmDisplayError

            'display the error information
            frmErrorHandlerSQL.SQLError = SQLex
            frmErrorHandlerSQL.ShowDialog()
        Catch ex As Exception
            If Not IsNothing(tnThisTransaction) AndAlso Not IsNothing(tnThisTransaction.Connection) Then tnThisTransaction.Rollback()

            Dim dlgError As New frmDisplayError
            dlgError.SystemError = ex
            dlgError.ShowDialog()
        Finally
            If Not IsNothing(tnThisTransaction) Then tnThisTransaction.Dispose()
            ' Runs after the transaction is disposed, on success and failure alike, since it opens
            ' a new transaction of its own.
            CalculateFreightFactor()
        End Try


    End Sub

    ''' <summary>
    ''' F5 special button: posts the whole receipt, but only when the vendor-information panel is
    ''' active.
    ''' </summary>
    Private Sub frmReceivePO_SpecialFunction() Handles Me.SpecialFunction
        Beep()
        If ActivePanel = panelVendorInformation.Name Then
            ReceiveEntirePO()
        End If
    End Sub


    ''' <summary>
    ''' Reapplies the issued-only filter each time the lookup is entered.
    ''' </summary>
    Private Sub lookPurchaseOrders_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPurchaseOrders.GotFocus
        lookPurchaseOrders.Filter = "ISSUED"
    End Sub

    ''' <summary>
    ''' Loads the selected PO through POLookUP. A status other than "ISSUED" clears the PO fields
    ''' and cancels validation, so focus stays in the lookup. Otherwise the PO date, vendor,
    ''' location and totals are shown, e.g. 100 + 7 + 10 gives a PO total of 117.
    ''' </summary>
    Private Sub lookPurchaseOrders_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles lookPurchaseOrders.Validating
        'find the PO information
        clsRecPOCommon.POLookUP(lookPurchaseOrders.PrimaryKey)

        'Check to insure the purchase order is issued
        If clsRecPOCommon.fldStr_POStatus <> "ISSUED" Then

            dPODate.Text = Space(0)
            txtVendor.Text = Space(0)
            txtLocation.Text = Space(0)
            numPOTotalPartCost.Text = "0"
            numPOTotalSalesTax.Text = "0"
            numPOTotalFreight.Text = "0"
            numPOTotal.Text = "0"
            e.Cancel = True
        Else
            dPODate.Text = clsRecPOCommon.fldD_PODate.ToShortDateString
            txtVendor.Text = clsRecPOCommon.fldStr_POVendor
            txtLocation.Text = clsRecPOCommon.fldStr_POLocation
            numPOTotalPartCost.Text = clsRecPOCommon.fldSng_POPartCost.ToString
            numPOTotalSalesTax.Text = clsRecPOCommon.fldSng_POSalesTax.ToString
            numPOTotalFreight.Text = clsRecPOCommon.fldSng_POFreight.ToString
            ' Receipt freight defaults to the PO freight only for a new receipt; in edit mode the
            ' freight already entered is kept.
            If FormMode = eFormMode.AddMode Then
                numRecTotalFreight.Text = clsRecPOCommon.fldSng_POFreight.ToString
            End If
            numPOTotal.Text = numPOTotalPartCost.Value + numPOTotalSalesTax.Value + numPOTotalFreight.Value
            e.Cancel = False
        End If


    End Sub

    ''' <summary>
    ''' Receive quantity, receive cost and the taxable flag are the inputs of the line tax, so a
    ''' change in any of them recomputes tax and item total.
    ''' </summary>
    Private Sub numRecQuantity_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numRecQuantity.Validated
        CalculateSalesTax()
    End Sub

    Private Sub numRecPartCost_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numRecPartCost.Validated
        CalculateSalesTax()
    End Sub

    Private Sub chkRecTaxable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRecTaxable.CheckedChanged
        CalculateSalesTax()
    End Sub

    ''' <summary>
    ''' Keeps the detail object's current row in step with the grid's selected row; skipped while
    ''' the grid is unbound during editing.
    ''' </summary>
    Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged
        If Not IsNothing(dgParts.DataSource) Then
            clsDetail.BindMgr.Position = dgParts.CurrentRowIndex
        End If

    End Sub


    ''' <summary>
    ''' Double-clicking a row starts editing it; with no current row, New is requested instead.
    ''' </summary>
    Private Sub dgParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.DoubleClick
        If dgParts.CurrentRowIndex >= 0 Then
            'edit mode
            mnuEdit.PerformClick()
        Else
            mnuNew.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Checks the quantity limit when leaving the receive quantity; see ValidateQuantity.
    ''' </summary>
    Private Sub numRecQuantity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles numRecQuantity.Validating

        ValidateQuantity(numRecQuantity.Name)

    End Sub

    ''' <summary>
    ''' Checks the quantity limit when leaving the backordered quantity.
    ''' </summary>
    Private Sub numQtyBackOrdered_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles numQtyBackOrdered.Validating

        ValidateQuantity(numQtyBackOrdered.Name)

    End Sub

    ''' <summary>
    ''' Appends a separator and the F7 "Vendor Info." and F8 "Part Info." items to the File menu,
    ''' wired to the same handlers as the level buttons.
    ''' </summary>
    Private Sub CreateMenu()

        Dim mnuSeparator As New MenuItem
        With mnuSeparator
            .Text = "-"
        End With
        mnuFile.MenuItems.Add(mnuSeparator)

        'add the vendor info menu item
        mnuPreviousLevel = New MenuItem
        With mnuPreviousLevel
            .Text = "Vendor Info."
            .Shortcut = Shortcut.F7
        End With
        mnuFile.MenuItems.Add(mnuPreviousLevel)
        AddHandler mnuPreviousLevel.Click, AddressOf Me.btnVendorInfo_Click

        'add the part info menu item
        mnuNextLevel = New MenuItem
        With mnuNextLevel
            .Text = "Part Info."
            .Shortcut = Shortcut.F8
        End With
        mnuFile.MenuItems.Add(mnuNextLevel)
        AddHandler mnuNextLevel.Click, AddressOf Me.btnPartInfo_Click

    End Sub

    ''' <summary>
    ''' The sum of the receive and backordered quantities may not exceed the quantity still open
    ''' (ordered minus already received). Ordered 10 and received 4 leaves 6 open. Receive 5 with
    ''' backorder 3 is 8, more than 6: the message shows, and the field just left is reset to the
    ''' remainder, receive 3 or backorder 1. A valid receive quantity, such as 5 with backorder 0,
    ''' sets the backorder to 10 - 5 - 4 = 1.
    ''' </summary>
    Private Sub ValidateQuantity(ByVal ctrlName As String)
        'validate the receive quantity plus the backorder quantity is not more than the Qty ordered minus
        'the qty received
        If (numRecQuantity.Value + numQtyBackOrdered.Value) > (numPOItemQuantity.Value - numQtyReceived.Value) Then

            MessageBox.Show("You can not make the quantity received and the quantity backordered more than the quantity on order!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' e.Cancel is never set, so after the correction focus still moves on with the
            ' adjusted value.
            If ctrlName = numRecQuantity.Name Then
                numRecQuantity.Text = numPOItemQuantity.Value - numQtyBackOrdered.Value - numQtyReceived.Value
            Else
                numQtyBackOrdered.Text = numPOItemQuantity.Value - numRecQuantity.Value - numQtyReceived.Value
            End If

        Else
            If ctrlName = numRecQuantity.Name Then
                numQtyBackOrdered.Text = numPOItemQuantity.Value - numRecQuantity.Value - numQtyReceived.Value
            End If
        End If

    End Sub

    ''' <summary>
    ''' Spreads the receipt freight over the lines. The factor is the form's receipt freight divided
    ''' by the header's received part cost, e.g. 12.00 / 240.00 = 0.05, and CalculateReceiveFreight
    ''' applies it to every line of this receipt. A part cost of zero or less gives a factor of 0.
    ''' </summary>
    Private Sub CalculateFreightFactor()

        'declare a variable to hold our freight factor
        Dim dblFreightFactor As Double
        Dim sngRecTotalFreight As Single
        Dim sngRecTotalPartsCost As Single
        Dim tnThisTransaction As SqlClient.SqlTransaction

        sngRecTotalFreight = numRecTotalFreight.Value
        sngRecTotalPartsCost = clsHeader.fldSngRecTotalPartCost

        'make sure the divisor is ok (not 0)
        dblFreightFactor = 0

        Try
            'we have calculated the freight factor, now we should recalculate the 
            'cost to each item on the receive including freight
            If sngRecTotalPartsCost > 0 Then
                dblFreightFactor = sngRecTotalFreight / sngRecTotalPartsCost
            Else
                dblFreightFactor = 0
            End If

            ' A new transaction is begun here, so this method must not be called while another
            ' transaction on SQLConnection is still open.
            tnThisTransaction = SQLConnection.BeginTransaction

            'assign the transaction to the clsRecPOCommon so that it can see
            'unposted changes
            clsRecPOCommon.Transaction = tnThisTransaction

            'configure the clsRecPOCommon object with a connection
            clsRecPOCommon.SQLConnection = SQLConnection

            'have the common component update all the details for this receipt
            clsRecPOCommon.CalculateReceiveFreight(clsHeader.fldIntReceivePOHeaderID, dblFreightFactor)
            tnThisTransaction.Commit()

        Catch SQLex As SqlClient.SqlException
            If Not IsNothing(tnThisTransaction) AndAlso Not IsNothing(tnThisTransaction.Connection) Then tnThisTransaction.Rollback()

            Dim frmErrorHandlerSQL As New frmDisplayError

            'display the error information
            frmErrorHandlerSQL.SQLError = SQLex
            frmErrorHandlerSQL.ShowDialog()
        Catch ex As Exception
            If Not IsNothing(tnThisTransaction) AndAlso Not IsNothing(tnThisTransaction.Connection) Then tnThisTransaction.Rollback()

            Dim dlgError As New frmDisplayError
            dlgError.SystemError = ex
            dlgError.ShowDialog()
        Finally
            If Not IsNothing(tnThisTransaction) Then tnThisTransaction.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Name of the visible panel, compared against panel Names throughout the form.
    ''' </summary>
    Private Property ActivePanel() As String
        Get
            Return strActivePanel
        End Get
        Set(ByVal Value As String)
            strActivePanel = Value
        End Set
    End Property


    ''' <summary>
    ''' Line tax is quantity times cost times the header's parts tax rate when the line is taxable,
    ''' else 0. The item total adds cost times quantity, e.g. 10 × 2.50 = 25.00 plus 25.00 × 0.07 =
    ''' 1.75 tax gives 26.75.
    ''' </summary>
    Private Sub CalculateSalesTax()
        Try
            If chkRecTaxable.Checked Then
                numRecSalesTax.Text = Convert.ToSingle(numRecQuantity.Value * numRecPartCost.Value) * clsHeader.fldSngPartsTaxRate
            Else
                numRecSalesTax.Text = "0"
            End If

            numRecItemTotal.Text = (numRecPartCost.Value * numRecQuantity.Value) + numRecSalesTax.Value

        Catch SQLex As SqlClient.SqlException
            Dim frmErrorHandlerSQL As New frmDisplayError

            'display the error information
            frmErrorHandlerSQL.SQLError = SQLex
            frmErrorHandlerSQL.ShowDialog()
        Catch ex As Exception
            Dim dlgError As New frmDisplayError
            dlgError.SystemError = ex
            dlgError.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the lines of the current receipt into the grid. It uses the header's transaction so
    ''' that rows written but not yet committed in that transaction are included.
    ''' </summary>
    Private Sub GetDetail()

        'Get the detail recordset
        clsDetail.Transaction = clsHeader.Transaction
        clsDetail.Criteria = clsHeader.fldIntReceivePOHeaderID.ToString
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        dgParts.DataSource = clsDetail.DataTable
    End Sub

    ''' <summary>
    ''' Posts the receipt. Freight is spread first, then a dialog collects the due date, vendor
    ''' invoice number and terms, and a cancelled dialog changes nothing. One transaction then
    ''' creates the invoice header and detail, records an inventory transaction for each line,
    ''' updates inventory and PO lines, and marks the receipt POSTED.
    ''' </summary>
    Private Sub ReceiveEntirePO()

        Dim lngID As Integer
        Dim lngDetailRecCount As Integer = 0
        Dim dlgReceiveInventoryPost As frmReceiveInventoryPost
        Dim sngRecCostEach As Single = 0
        Dim sngRecQtyEach As Single = 0
        Dim sngRecTaxEach As Single = 0
        Dim sngRecFreightEach As Single = 0
        Dim strBOStatus As String
        Dim tnThisTransaction As SqlClient.SqlTransaction
        Dim sngInvoiceTotal As Single = 0
        strBOStatus = Space(0)

        ' Initialize variables
        dlgReceiveInventoryPost = New frmReceiveInventoryPost
        ' Called before this method begins its transaction, since it opens and commits its own; it
        ' sets each line's receive freight read in the loop below.
        CalculateFreightFactor()

        'assign system, security and sqlconnection and other information to the
        'dialog box
        dlgReceiveInventoryPost.SystemID = SystemID
        dlgReceiveInventoryPost.SecurityID = SecurityID
        dlgReceiveInventoryPost.SQLConnection = SQLConnection
        dlgReceiveInventoryPost.DueDays = clsHeader.fldIntDueDays
        dlgReceiveInventoryPost.TermsID = clsHeader.fldIntTermsID
        dlgReceiveInventoryPost.TermsCode = clsHeader.fldStrTermsCode
        dlgReceiveInventoryPost.ReceiveDate = clsHeader.fldDReceiptDate

        dlgReceiveInventoryPost.ShowDialog()

        If dlgReceiveInventoryPost.DialogResult = Windows.Forms.DialogResult.OK Then

            ' Repaints the form after the dialog closes and shows the wait cursor for the posting
            ' work.
            Me.Refresh()
            Me.Cursor = Cursors.WaitCursor
            Try
                tnThisTransaction = SQLConnection.BeginTransaction

                'set the transaction for all objects that will be writing to the db under
                'this transaction
                clsRecPOCommon.Transaction = tnThisTransaction
                clsHeader.Transaction = tnThisTransaction
                clsDetail.Transaction = tnThisTransaction
                clsInvCommon.Transaction = tnThisTransaction
                clsInvoiceHeader.SQLConnection = SQLConnection
                clsInvoiceHeader.Transaction = tnThisTransaction

                'save the user name to the header
                clsHeader.fldStrUserName = UserName
                clsHeader.SaveRecord()

                'Use the invoice header object to create the vendor invoice record
                clsInvoiceHeader.NewRecord()
                clsInvoiceHeader.SystemID = SystemID
                clsInvoiceHeader.fldIntPOHeaderID = clsHeader.fldIntPOHeaderID
                clsInvoiceHeader.fldIntReceivePOHeaderID = clsHeader.fldIntReceivePOHeaderID
                clsInvoiceHeader.fldStrUserName = UserName
                clsInvoiceHeader.fldDInvoiceDate = clsHeader.fldDReceiptDate
                clsInvoiceHeader.fldDDueDate = dlgReceiveInventoryPost.dDueDate.DateValue
                clsInvoiceHeader.fldStrVendorInvoiceNumber = dlgReceiveInventoryPost.txtVendorInvoice.Text
                clsInvoiceHeader.fldStrShippingNumber = clsHeader.fldStrShippingNumber
                clsInvoiceHeader.fldIntTermsID = dlgReceiveInventoryPost.lookTermsCode.PrimaryKey
                clsInvoiceHeader.fldSngInvoiceTotalFreight = clsHeader.fldSngRecTotalFreight
                ' SaveRecord assigns the new invoice header ID, which is then used as the parent
                ' of the copied invoice detail.
                clsInvoiceHeader.SaveRecord()
                intInvoiceNo = clsInvoiceHeader.fldIntInvoiceHeaderID

                'Copy the Receipt to the Invoice Detail
                clsRecPOCommon.AddInvoiceDetail(intInvoiceNo, clsHeader.fldIntReceivePOHeaderID)

                'get the data so we can see the PODetail records
                GetDetail()

                'Setup up to process Inventory information
                sngInvoiceTotal = clsHeader.fldSngRecTotalPartCost
                lngDetailRecCount = clsDetail.RecordCount 'get the detail count
                ' The line count is fixed before the loop; each pass reads the current detail row
                ' through its fld properties, and MoveNextRec at the end advances to the next
                ' line.
                For lngID = 1 To lngDetailRecCount
                    sngRecCostEach = 0
                    sngRecQtyEach = 0
                    sngRecTaxEach = 0
                    sngRecFreightEach = 0

                    'get the inventory information this receipt will represent
                    clsInvCommon.SelectInventoryByID(clsDetail.fldIntInventoryID)

                    clsInvCommon.fldIntVendorID = clsHeader.fldIntVendorID 'save the vendor ID in case the receive is the prime vendor
                    clsInvCommon.fldIntEmployeeID = 1 'unknown employee
                    clsInvCommon.fldStrSource = "PURCHASE ORDER"
                    clsInvCommon.fldStrUserName = clsHeader.fldStrUserName
                    sngRecCostEach = clsDetail.fldSngRecPartCost
                    sngRecQtyEach = clsDetail.fldSngRecQuantity
                    If clsDetail.fldBRecTaxable Then
                        ' Tax is recomputed from the stored line values, e.g. 4 × 3.00 × 0.06 =
                        ' 0.72; non-taxable lines keep 0.
                        sngRecTaxEach = sngRecQtyEach * sngRecCostEach * clsHeader.fldSngPartsTaxRate
                    End If
                    ' Per-line freight is the share written by CalculateReceiveFreight earlier.
                    sngRecFreightEach = clsDetail.fldSngRecFreight

                    'save the PO number for later query
                    clsInvCommon.fldStrPONumber = clsHeader.fldStrPONumber

                    clsInvCommon.fldSngTranCost = sngRecCostEach
                    clsInvCommon.fldSngTranQty = sngRecQtyEach
                    clsInvCommon.fldSngTranTax = sngRecTaxEach
                    clsInvCommon.fldSngTranFreight = sngRecFreightEach
                    clsInvCommon.InsertTransaction()

                    'update the inventory item
                    clsInvCommon.UpdateInventory()

                    'Update the PO status to reflect the Receive
                    If clsDetail.fldSngQtyBackOrdered = 0 Then
                        strBOStatus = "RECEIVED"
                    Else
                        strBOStatus = "ISSUED"
                    End If

                    clsInvCommon.ReceivePO(clsDetail.fldIntPODetailID, strBOStatus, clsDetail.fldSngRecQuantity)

                    'Move to the next record
                    clsDetail.MoveNextRec()
                Next 'move on to the next inventory detail item

                'save the status of the receipt
                clsHeader.fldStrStatus = "POSTED"
                clsHeader.SaveRecord()
                clsInvCommon.UpdatePOHeader(clsHeader.fldIntPOHeaderID)

                tnThisTransaction.Commit()

                ' A fresh transaction is begun, assigned to the inventory object and committed at
                ' once, so clsInvCommon no longer refers to the one just committed.
                tnThisTransaction = SQLConnection.BeginTransaction
                clsInvCommon.Transaction = tnThisTransaction
                tnThisTransaction.Commit()
                Me.Refresh()
                Me.Cursor = Cursors.Default
                MessageBox.Show("The receipt was posted successfully!", "DrabeDexVB.NET", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                FormMode = eFormMode.BrowseMode


            Catch SQLex As SqlClient.SqlException
                ' Rolls back the whole posting, including the invoice, inventory transactions and
                ' status changes, if it is still live.
                If Not IsNothing(tnThisTransaction) AndAlso Not IsNothing(tnThisTransaction.Connection) Then tnThisTransaction.Rollback()
                Dim frmErrorHandlerSQL As New frmDisplayError

                'display the error information
                frmErrorHandlerSQL.SQLError = SQLex
                frmErrorHandlerSQL.ShowDialog()
            Catch ex As Exception
                If Not IsNothing(tnThisTransaction) AndAlso Not IsNothing(tnThisTransaction.Connection) Then tnThisTransaction.Rollback()
                Dim dlgError As New frmDisplayError
                dlgError.SystemError = ex
                dlgError.ShowDialog()
            Finally
                If Not IsNothing(tnThisTransaction) Then tnThisTransaction.Dispose()
                ' The cursor is restored here as well, so an error doesn't leave the wait cursor
                ' showing.
                Me.Cursor = Cursors.Default
            End Try

        End If
    End Sub
End Class
