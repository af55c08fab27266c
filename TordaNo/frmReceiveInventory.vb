Option Explicit On
Imports System.Data.SqlClient
Imports FWShared
''' <summary>
''' Quick receipt of stock from a vendor without a purchase order: a header panel for the receipt
''' and a detail panel that toggles between the parts grid and the part entry fields. Posting adds
''' every line to stock at the receipt's location through clsInventoryCommonCommands.
''' </summary>
Public Class frmReceiveInventory
    Inherits frmStandard

    Private WithEvents clsHeader As New GarroRo.clsReceIveInventoryHeaderTable
    Private WithEvents clsDetail As New GarroRo.clsReceiveInventoryDetailTable
    Private clsInvCommon As New GarroRo.clsInventoryCommonCommands

    ''' <summary>
    ''' Holds a panel Name and is compared against the panels' Name properties.
    ''' </summary>
    Private strActivePanel As String = Space(0)
    ''' <summary>
    ''' Freight divided by header part cost. It is shared by CalculateSalesTax and PostReceipt.
    ''' </summary>
    Private sngFreightFactor As Single = 0.0!

    Friend mnuNextLevel As New MenuItem
    Friend mnuPreviousLevel As New MenuItem

#Region " Control Events "
    Private Sub btnVendorInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVendorInfo.Click
        ' Unsaved edits are saved before the panel changes.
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

        ActivePanel = panelVendorInformation.Name
        ' Detaches the detail grid so that header navigation does not move the detail binding.
        dgParts.DataSource = Nothing
        MainToolBar.SpecialButtonToolTip = "Post the entire Receipt."

        objTable = clsHeader

        btnPartInfo.Enabled = True
        mnuNextLevel.Enabled = True
        btnVendorInfo.Enabled = False
        mnuPreviousLevel.Enabled = False
        DetailLevel = False

        RecordCount = clsHeader.RecordCount
        MainToolBar.RecordCount = clsHeader.RecordCount

        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub btnPartInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPartInfo.Click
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

        ActivePanel = panelPartBrowse.Name

        ' The detail class needs the vendor's tax rate to compute line tax, before the lines are
        ' read.
        clsDetail.fldSngPartsTaxRate = clsHeader.fldSngPartsTaxRate
        objTable = clsDetail
        GetDetail()

        btnVendorInfo.Enabled = True
        mnuPreviousLevel.Enabled = True
        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
        DetailLevel = True

        RecordCount = clsDetail.RecordCount
        MainToolBar.RecordCount = clsDetail.RecordCount
        FormMode = eFormMode.BrowseMode
        FocusParts()
    End Sub

    Private Sub clsHeader_BindRow() Handles clsHeader.BindRow
        ' Only an OPEN receipt is changed here; a POSTED one is locked and cannot be deleted.
        If clsHeader.fldStrStatus = "OPEN" Then
            Posted = False
        Else
            Posted = True
        End If

        numTranNo.Text = clsHeader.fldIntReceiveInventoryHeaderID.ToString
        txtStatus.Text = clsHeader.fldStrStatus
        txtUserName.Text = clsHeader.fldStrUserName
        txtPONumber.Text = clsHeader.fldStrPONumber
        dReceiptDate.Text = clsHeader.fldDReceiptDate.ToShortDateString()
        lookVendorCode.PrimaryKey = clsHeader.fldIntVendorID
        lookVendorCode.Text = clsHeader.fldStrVendorCode
        lookLocationCode.PrimaryKey = clsHeader.fldIntLocationID
        lookLocationCode.Text = clsHeader.fldStrLocationCode
        txtShippingNumber.Text = clsHeader.fldStrShippingNumber
        txtNote.Text = clsHeader.fldStrNote
        numTotalPartCost.Text = clsHeader.fldSngTotalPartCost.ToString
        numTotalSalesTax.Text = clsHeader.fldSngTotalSalesTax.ToString
        numTotalFreight.Text = clsHeader.fldSngTotalFreight.ToString
        numTotalReceipt.Text = CStr(numTotalPartCost.Value + numTotalSalesTax.Value + numTotalFreight.Value)
        clsDetail.fldSngPartsTaxRate = clsHeader.fldSngPartsTaxRate

        'Prevents the error from crashing after the delete.
        If numTranNo.Value = 0 Then dgParts.DataSource = Nothing

        If DetailLevel = False Then
            If clsHeader.RecordCount > 0 Then
                btnPartInfo.Enabled = True
                mnuNextLevel.Enabled = True
            Else
                btnPartInfo.Enabled = False
                mnuNextLevel.Enabled = False
            End If
        End If
    End Sub

    Private Sub clsDetail_BindRow() Handles clsDetail.BindRow
        lookPartCode.PrimaryKey = clsDetail.fldIntPartID
        lookPartCode.Text = clsDetail.fldStrPartCode
        txtPartDescription.Text = clsDetail.fldStrDescription
        txtComment.Text = clsDetail.fldStrComment
        chkTaxable.Checked = clsDetail.fldBTaxable
        numQuantity.Text = clsDetail.fldSngQuantity.ToString
        numPartCost.Text = clsDetail.fldSngPartCost.ToString
        GetInventory()
        CalculateSalesTax()
    End Sub
#End Region

#Region " Form Events "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmReceiveInventory_DeleteRecord() Handles Me.DeleteRecord
        Dim trnReceipt As SqlTransaction

        ' On the header panel a delete removes the whole receipt. On the detail panels it removes
        ' only the current line.
        If ActivePanel = panelVendorInformation.Name Then
            If Posted = True Then
                MessageBox.Show("You can not delete a posted receipt!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Exit Sub
            End If
            Try
                trnReceipt = SQLConnection.BeginTransaction()
                clsHeader.Transaction = trnReceipt
                ' The lines are deleted before the header inside the same transaction, so a
                ' failure leaves neither deleted.
                clsHeader.DeleteRelatedRecords(clsHeader.fldIntReceiveInventoryHeaderID)
                clsHeader.DeleteRecord()
                trnReceipt.Commit()
                GetDetail()
            Catch SQLError As SqlException
                If Not IsNothing(trnReceipt) AndAlso Not IsNothing(trnReceipt.Connection) Then trnReceipt.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SQLError = SQLError
                frmError.ShowDialog()
            Catch SystemError As Exception
                If Not IsNothing(trnReceipt) AndAlso Not IsNothing(trnReceipt.Connection) Then trnReceipt.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SystemError = SystemError
                frmError.ShowDialog()
            Finally
                If Not IsNothing(trnReceipt) Then trnReceipt.Dispose()
            End Try
        Else
            Try
                ' A line delete runs without a transaction.
                clsDetail.DeleteRecord()
            Catch SQLError As SqlException
                Dim frmError As New frmDisplayError
                frmError.SQLError = SQLError
                frmError.ShowDialog()
            Catch SystemError As Exception
                Dim frmError As New frmDisplayError
                frmError.SystemError = SystemError
                frmError.ShowDialog()
            End Try
        End If
    End Sub

    Private Sub frmReceiveInventory_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        Select Case ActivePanel
            Case panelVendorInformation.Name
                'Enables or Disables all controls in the Header panel.
                If ReadOnlyForm Or Posted Then bEnabled = False
                txtStatus.Enabled = False
                numTranNo.Enabled = False
                txtUserName.Enabled = False
                txtPONumber.Enabled = bEnabled
                dReceiptDate.Enabled = bEnabled
                lookVendorCode.Enabled = bEnabled
                ' The lines hold inventory of this location, so it is chosen only while adding.
                If FormMode = eFormMode.AddMode Then
                    lookLocationCode.Enabled = bEnabled
                Else
                    lookLocationCode.Enabled = False
                End If
                txtShippingNumber.Enabled = bEnabled
                txtNote.Enabled = bEnabled
                numTotalPartCost.Enabled = False
                numTotalSalesTax.Enabled = False
                numTotalFreight.Enabled = bEnabled
                numTotalReceipt.Enabled = False
                If bEnabled = True Then
                    txtPONumber.Focus()
                    btnVendorInfo.Enabled = False
                    mnuPreviousLevel.Enabled = False
                    btnPartInfo.Enabled = True
                    mnuNextLevel.Enabled = True
                Else
                    MainToolBar.FocusCriteria()
                    btnVendorInfo.Enabled = False
                    mnuPreviousLevel.Enabled = False
                    btnPartInfo.Enabled = clsHeader.RecordCount > 0
                    mnuNextLevel.Enabled = clsHeader.RecordCount > 0
                End If
            Case Else ' Part Detail
                ' Entering edit mode from the grid swaps in the entry panel. Leaving edit mode
                ' swaps the grid back.
                If bEnabled = False Then
                    If ActivePanel = panelPartInformation.Name Then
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
                        ActivePanel = panelPartBrowse.Name
                    End If
                ElseIf ActivePanel = panelPartBrowse.Name Then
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
                    ActivePanel = panelPartInformation.Name
                End If

                ' Lines of a posted receipt stay read-only even in edit mode.
                If ReadOnlyForm Or Posted Then bEnabled = False

                lookPartCode.Enabled = bEnabled
                txtPartDescription.Enabled = False
                txtComment.Enabled = bEnabled
                numQuantity.Enabled = bEnabled
                numPartCost.Enabled = bEnabled
                chkTaxable.Enabled = bEnabled
                numSalesTax.Enabled = False
                numFreight.Enabled = False
                numPartTotal.Enabled = False
                numItemTotal.Enabled = False

                ' While editing, the grid is detached so that CurrentCellChanged cannot move the
                ' bound row. It is reattached when editing ends.
                If bEnabled = True Then
                    lookPartCode.Focus()
                    dgParts.DataSource = Nothing
                ElseIf dgParts.Visible Then
                    dgParts.DataSource = clsDetail.DataTable
                    FocusParts()
                Else
                    MainToolBar.Focus()
                End If
        End Select
    End Sub

    Private Sub frmReceiveInventory_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim clsReports As New FWReportClass.clsQuickReceiptInventoryReports

        ' The receipt shown, with its lines.
        clsReports.SystemID = SystemID
        clsReports.TypeReport = FWReportClass.clsQuickReceiptInventoryReports.typeReceipt
        clsReports.FirstCode = clsHeader.fldIntReceiveInventoryHeaderID.ToString
        clsReports.LastCode = clsHeader.fldIntReceiveInventoryHeaderID.ToString
        clsReports.FirstDate = clsHeader.fldDReceiptDate
        clsReports.LastDate = clsHeader.fldDReceiptDate

        PrintReport(clsReports, cmdOutput)
    End Sub

    Private Sub frmReceiveInventory_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Quick Receive Inventory - Vendor Information")
    End Sub

    Private Sub frmReceiveInventory_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name

            clsHeader.SQLConnection = SQLConnection
            clsHeader.InitializeClass()
            objTable = clsHeader

            clsDetail.SQLConnection = SQLConnection
            clsDetail.InitializeClass()

            clsInvCommon.SQLConnection = SQLConnection
            clsInvCommon.SystemID = SystemID
            clsInvCommon.InitializeClass()

            'Initialize header controls.
            txtStatus.CharacterCasing = CharacterCasing.Upper
            txtStatus.TrimLength = 10
            txtPONumber.CharacterCasing = CharacterCasing.Upper
            txtPONumber.TrimLength = 15
            txtShippingNumber.CharacterCasing = CharacterCasing.Upper
            txtShippingNumber.TrimLength = 15
            txtNote.CharacterCasing = CharacterCasing.Upper
            txtNote.TrimLength = 80
            lookVendorCode.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLocationCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
            numTranNo.Decimals = 0
            numTranNo.TypeNumber = eTypeNumber.eInteger
            numTotalPartCost.Decimals = 2
            numTotalPartCost.TypeNumber = eTypeNumber.eCurrency
            numTotalSalesTax.Decimals = 2
            numTotalSalesTax.TypeNumber = eTypeNumber.eCurrency
            numTotalFreight.Decimals = 2
            numTotalFreight.TypeNumber = eTypeNumber.eCurrency
            numTotalReceipt.Decimals = 2
            numTotalReceipt.TypeNumber = eTypeNumber.eCurrency

            'Initialize detail controls.
            lookPartCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
            txtPartDescription.TrimLength = 120
            txtComment.CharacterCasing = CharacterCasing.Upper
            txtComment.TrimLength = 60
            ' Part cost keeps 4 decimals and quantity 1, so line totals may carry fractions of a
            ' cent before the 2-decimal totals.
            numQuantity.Decimals = 1
            numQuantity.TypeNumber = eTypeNumber.eDouble
            numPartCost.Decimals = 4
            numPartCost.TypeNumber = eTypeNumber.eCurrency
            numSalesTax.Decimals = 4
            numSalesTax.TypeNumber = eTypeNumber.eCurrency
            numFreight.Decimals = 2
            numFreight.TypeNumber = eTypeNumber.eCurrency
            numPartTotal.Decimals = 2
            numPartTotal.TypeNumber = eTypeNumber.eCurrency
            numItemTotal.Decimals = 2
            numItemTotal.TypeNumber = eTypeNumber.eCurrency
            numQtyOnHand.Decimals = 1
            numQtyOnHand.TypeNumber = eTypeNumber.eDouble
            numAvgCost.Decimals = 4
            numAvgCost.TypeNumber = eTypeNumber.eCurrency
            numQtyOnHand.Enabled = False
            numAvgCost.Enabled = False

            CreateSQLLists(clsHeader)

            MainToolBar.SpecialButtonToolTip = "Post Inventory Receipt - F5"

        Catch SQLError As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLError
            frmError.ShowDialog()
        Catch SystemError As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemError
            frmError.ShowDialog()
        End Try
    End Sub

    Private Sub frmReceiveInventory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateMenu()
        HasSpecialButton = True

        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
        btnVendorInfo.Enabled = False
        mnuPreviousLevel.Enabled = False

        ' Criteria "0" loads the lines of header ID 0, so the grid can be formatted before any
        ' receipt is chosen.
        clsDetail.Criteria = "0"
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        clsDetail.DataGridBasics(dgParts, "NONE")
        clsDetail.SetDataGrid(dgParts)

        ActivePanel = panelVendorInformation.Name
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmReceiveInventory_SaveRecord() Handles Me.SaveRecord
        Dim trnReceipt As SqlTransaction

        ' A PO number is received once: one already on another receipt is refused and the form
        ' stays in its mode with the values entered.
        If ActivePanel = panelVendorInformation.Name AndAlso txtPONumber.Text <> Space(0) _
                AndAlso txtPONumber.Text <> clsHeader.fldStrPONumber Then
            If clsHeader.DuplicatePONumber(txtPONumber.Text) Then
                MessageBox.Show("This PO Number has already been received!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                txtPONumber.Focus()
                Exit Sub
            End If
        End If

        Try
            trnReceipt = SQLConnection.BeginTransaction()
            If ActivePanel = panelVendorInformation.Name Then
                'Save members of the header record; a new receipt keeps the OPEN status it starts
                'with.
                clsHeader.fldStrUserName = UserName
                clsHeader.fldStrPONumber = txtPONumber.Text
                clsHeader.fldDReceiptDate = dReceiptDate.DateValue
                clsHeader.fldIntVendorID = lookVendorCode.PrimaryKey
                clsHeader.fldIntLocationID = lookLocationCode.PrimaryKey
                clsHeader.fldStrShippingNumber = txtShippingNumber.Text
                clsHeader.fldStrNote = txtNote.Text
                clsHeader.fldSngTotalFreight = CSng(numTotalFreight.Value)
                clsHeader.Transaction = trnReceipt
                clsHeader.SaveRecord()
                trnReceipt.Commit()
                FormMode = eFormMode.BrowseMode
            Else
                'Save members of the detail record.
                clsDetail.Transaction = trnReceipt
                clsInvCommon.Transaction = trnReceipt

                ' A line receives stock of the receipt's location. With no inventory row yet for
                ' this part there, one is inserted and its ID is stored on the line.
                clsInvCommon.SelectInventory(clsHeader.fldIntLocationID, lookPartCode.PrimaryKey)
                If clsInvCommon.fldIntInventoryID = 0 Then
                    clsInvCommon.fldIntLocationID = clsHeader.fldIntLocationID
                    clsInvCommon.fldIntPartID = lookPartCode.PrimaryKey
                    clsInvCommon.InsertInventory()
                End If

                clsDetail.fldIntReceiveInventoryHeaderID = clsHeader.fldIntReceiveInventoryHeaderID
                clsDetail.fldIntInventoryID = clsInvCommon.fldIntInventoryID
                clsDetail.fldStrComment = txtComment.Text
                clsDetail.fldSngQuantity = CSng(numQuantity.Value)
                clsDetail.fldSngPartCost = CSng(numPartCost.Value)
                clsDetail.fldSngFreight = CSng(numFreight.Value)
                clsDetail.fldBTaxable = chkTaxable.Checked
                ' The line tax is stored from the vendor's rate.
                clsDetail.fldSngPartsTaxRate = clsHeader.fldSngPartsTaxRate
                clsDetail.SaveRecord()
                ' Saving the header reads back the totals the database keeps over the lines.
                clsHeader.Transaction = trnReceipt
                clsHeader.SaveRecord()
                trnReceipt.Commit()
                FormMode = eFormMode.BrowseMode

                CalculateFreightFactor()
                CalculateSalesTax()
                FocusParts()
            End If
        Catch SQLError As SqlException
            If Not IsNothing(trnReceipt) AndAlso Not IsNothing(trnReceipt.Connection) Then trnReceipt.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLError
            frmError.ShowDialog()
        Catch SystemError As Exception
            If Not IsNothing(trnReceipt) AndAlso Not IsNothing(trnReceipt.Connection) Then trnReceipt.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemError
            frmError.ShowDialog()
        Finally
            If Not IsNothing(trnReceipt) Then trnReceipt.Dispose()
        End Try
    End Sub

    Private Sub frmReceiveInventory_SpecialFunction() Handles Me.SpecialFunction
        Dim intAnswer As Integer
        Beep()
        ' Posting is only offered from the header panel. The prompt defaults to No.
        If ActivePanel = panelVendorInformation.Name Then
            intAnswer = MessageBox.Show("Do you want to Post the entire Receipt?", "DrabeDex VB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly)
            If intAnswer = DialogResult.Yes Then
                Refresh()
                PostReceipt()
            End If
        End If
    End Sub

    Private Sub lookPartCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.Validated
        Try
            GetInventory()
            clsInvCommon.PartLookup(lookPartCode.PrimaryKey)
            txtPartDescription.Text = clsInvCommon.fldStrDescription
        Catch SQLError As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLError
            frmError.ShowDialog()
        Catch SystemError As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemError
            frmError.ShowDialog()
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub numQuantity_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numQuantity.Validated
        CalculateSalesTax()
    End Sub

    Private Sub numPartCost_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPartCost.Validated
        CalculateSalesTax()
    End Sub

    Private Sub chkTaxable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTaxable.CheckedChanged
        CalculateSalesTax()
    End Sub

    Private Sub numTotalFreight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTotalFreight.TextChanged, numTotalPartCost.TextChanged
        ' Either total changes the freight factor, so the item freight is recomputed after it.
        CalculateFreightFactor()
        CalculateSalesTax()
    End Sub

    Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged
        ' With no data source the grid index does not match clsDetail rows, so the position is
        ' left alone.
        If IsNothing(dgParts.DataSource) = False Then
            clsDetail.BindMgr.Position = dgParts.CurrentRowIndex
        End If
    End Sub

    Private Sub dgParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.DoubleClick
        ' An empty grid gives a row index of -1, so the double-click starts a new line instead of
        ' editing.
        If dgParts.CurrentRowIndex >= 0 Then
            mnuEdit.PerformClick()
        Else
            mnuNew.PerformClick()
        End If
    End Sub
#End Region

    Private Sub CreateMenu()

        Dim mnuSpacer As New MenuItem
        With mnuSpacer
            .Text = "-"
        End With
        mnuFile.MenuItems.Add(mnuSpacer)

        mnuPreviousLevel = New MenuItem
        With mnuPreviousLevel
            .Text = "Vendor Info."
            .Shortcut = Shortcut.F7
        End With
        mnuFile.MenuItems.Add(mnuPreviousLevel)
        ' The menu items are new instances, not WithEvents fields, so their clicks are wired here
        ' to the button handlers.
        AddHandler mnuPreviousLevel.Click, AddressOf btnVendorInfo_Click

        mnuNextLevel = New MenuItem
        With mnuNextLevel
            .Text = "Part Info."
            .Shortcut = Shortcut.F8
        End With
        mnuFile.MenuItems.Add(mnuNextLevel)
        AddHandler mnuNextLevel.Click, AddressOf btnPartInfo_Click

    End Sub

    ''' <summary>
    ''' Posts every line as a QUICK RECEIPT inventory transaction, which adds its quantity to stock
    ''' and averages its cost, tax and freight share into the part cost, and then marks the receipt
    ''' POSTED, all in one SQL transaction. Any failure rolls back every line and leaves the status
    ''' unchanged.
    ''' </summary>
    Private Sub PostReceipt()
        Dim trnReceipt As SqlTransaction
        Dim iCounter As Integer = 0
        Dim Count As Integer = 0
        Dim sngPartCost As Single = 0
        Dim sngQty As Single = 0
        Dim sngPartTax As Single = 0
        Dim sngFreight As Single = 0

        Try
            ' The transaction is given to all three classes before GetDetail, because GetDetail
            ' copies clsHeader.Transaction to clsDetail.
            trnReceipt = SQLConnection.BeginTransaction()
            clsHeader.Transaction = trnReceipt
            clsDetail.Transaction = trnReceipt
            clsInvCommon.Transaction = trnReceipt

            GetDetail()
            ' Saving the header first reads back its part total, by which the freight is spread.
            clsHeader.fldStrUserName = UserName
            clsHeader.SaveRecord()
            CalculateFreightFactor()

            clsDetail.MoveFirstRec()
            ' The count is taken once, and the loop steps with MoveNextRec, so rows must not be
            ' added or removed while posting.
            iCounter = clsDetail.RecordCount
            For Count = 1 To iCounter
                sngPartCost = 0 : sngQty = 0 : sngPartTax = 0 : sngFreight = 0

                clsInvCommon.SelectInventoryByID(clsDetail.fldIntInventoryID)
                clsInvCommon.fldIntVendorID = clsHeader.fldIntVendorID
                clsInvCommon.fldIntEmployeeID = 1     ' unknown employee
                clsInvCommon.fldStrSource = GarroRo.clsInventoryTransactionTable.typeQuickReceipt
                clsInvCommon.fldStrUserName = UserName
                clsInvCommon.fldStrPONumber = clsHeader.fldStrPONumber

                sngPartCost = clsDetail.fldSngPartCost
                sngQty = clsDetail.fldSngQuantity
                If clsDetail.fldBTaxable = True Then
                    ' Tax is quantity x cost x vendor rate, so qty 4, cost 25 and rate 0.06 give 6.
                    sngPartTax = sngQty * sngPartCost * clsHeader.fldSngPartsTaxRate
                End If
                ' The line's share of the receipt freight, in proportion to its part cost.
                sngFreight = sngQty * sngPartCost * sngFreightFactor

                clsInvCommon.fldSngTranCost = sngPartCost
                clsInvCommon.fldSngTranQty = sngQty
                clsInvCommon.fldSngTranTax = sngPartTax
                clsInvCommon.fldSngTranFreight = sngFreight
                clsInvCommon.InsertTransaction()

                clsInvCommon.UpdateInventory()
                ' The line keeps the freight share it was posted with.
                clsDetail.fldSngFreight = sngFreight
                clsDetail.SaveRecord()
                clsDetail.MoveNextRec()
            Next
            ' POSTED is set only after every line posted. Any status other than OPEN makes BindRow
            ' treat the receipt as posted.
            clsHeader.fldStrStatus = "POSTED"
            clsHeader.SaveRecord()
            trnReceipt.Commit()

            MessageBox.Show("The Receipt was posted successfully!", "DrabeDexVB.NET", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

            FormMode = eFormMode.BrowseMode

        Catch SQLError As SqlException
            If Not IsNothing(trnReceipt) AndAlso Not IsNothing(trnReceipt.Connection) Then trnReceipt.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLError
            frmError.ShowDialog()
        Catch SystemError As Exception
            If Not IsNothing(trnReceipt) AndAlso Not IsNothing(trnReceipt.Connection) Then trnReceipt.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemError
            frmError.ShowDialog()
        Finally
            If Not IsNothing(trnReceipt) Then trnReceipt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the ratio of receipt freight to receipt part cost, used to spread freight over lines in
    ''' proportion to their cost. Example: freight 20 over parts 400 gives 0.05. A part cost of zero
    ''' or less gives 0, so there is no division by zero and no freight is spread.
    ''' </summary>
    Private Sub CalculateFreightFactor()
        If clsHeader.fldSngTotalPartCost > 0 Then
            sngFreightFactor = CSng(numTotalFreight.Value) / clsHeader.fldSngTotalPartCost
        Else
            sngFreightFactor = 0
        End If
    End Sub

    ' Gets and sets the activepanel
    Private Property ActivePanel() As String
        Get
            Return strActivePanel
        End Get
        Set(ByVal Value As String)
            strActivePanel = Value
        End Set
    End Property

    ''' <summary>
    ''' Recomputes the line totals from quantity, cost, the vendor's rate and the freight factor.
    ''' Example: qty 2 x cost 10.5 = 21; rate 0.06 gives tax 1.26; factor 0.05 gives freight 1.05;
    ''' item total 23.31.
    ''' </summary>
    Private Sub CalculateSalesTax()
        Dim current As Single = CSng(numQuantity.Value * numPartCost.Value)

        If chkTaxable.Checked = True Then
            numSalesTax.Text = CStr(current * clsHeader.fldSngPartsTaxRate)
        Else
            numSalesTax.Text = "0"
        End If
        numFreight.Text = CStr(current * sngFreightFactor)
        numPartTotal.Text = current.ToString
        numItemTotal.Text = CStr(current + CSng(numSalesTax.Value) + CSng(numFreight.Value))
    End Sub

    ''' <summary>
    ''' The grid takes the focus only when it shows lines: with none, or with no data source, Mono's
    ''' DataGrid starts editing a row 0 it does not have and throws.
    ''' </summary>
    Private Sub FocusParts()
        If clsDetail.RecordCount > 0 Then
            dgParts.Focus()
        Else
            MainToolBar.Focus()
        End If
    End Sub

    Private Sub GetDetail()
        'Fill datatable with the lines of the receipt shown.
        clsDetail.Transaction = clsHeader.Transaction
        clsDetail.Criteria = clsHeader.fldIntReceiveInventoryHeaderID.ToString
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        dgParts.DataSource = clsDetail.DataTable
    End Sub

    Private Sub GetInventory()
        ' Stock of the chosen part at the receipt's location.
        clsInvCommon.Transaction = clsDetail.Transaction
        clsInvCommon.SelectInventory(clsHeader.fldIntLocationID, lookPartCode.PrimaryKey)
        numAvgCost.Text = clsInvCommon.fldSngOldPartCost.ToString
        numQtyOnHand.Text = clsInvCommon.fldSngOldQtyOnHand.ToString
    End Sub

End Class
