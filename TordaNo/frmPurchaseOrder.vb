Option Explicit On
Imports System.Data.SqlClient
Imports FWShared
''' <summary>
''' Purchase order entry: a header panel for the order and a detail panel that toggles between the
''' parts grid and the part entry fields. The special command issues an OPEN order, which makes it
''' ready for frmReceivePO, or voids it; after that the order is no longer changed here.
''' </summary>
Public Class frmPurchaseOrder
    Inherits frmStandard

    Private WithEvents clsHeader As New GarroRo.clsPOHeaderTable
    Private WithEvents clsDetail As New GarroRo.clsPODetailTable
    Private clsInvCommon As New GarroRo.clsInventoryCommonCommands

    ''' <summary>
    ''' Holds a panel Name and is compared against the panels' Name properties.
    ''' </summary>
    Private strActivePanel As String = Space(0)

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
        MainToolBar.SpecialButtonToolTip = "Change the Purchase Order Status - F5"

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
        ' Only an OPEN order is changed here. Issued, closed and void orders count as posted,
        ' which locks their fields and blocks delete.
        If clsHeader.fldStrStatus = "OPEN" Then
            Posted = False
        Else
            Posted = True
        End If

        numTranNo.Text = clsHeader.fldIntPOHeaderID.ToString
        txtStatus.Text = clsHeader.fldStrStatus
        txtUserName.Text = clsHeader.fldStrUserName
        txtPONumber.Text = clsHeader.fldStrPONumber
        dPODate.Text = clsHeader.fldDPODate.ToShortDateString()
        lookVendorCode.PrimaryKey = clsHeader.fldIntVendorID
        lookVendorCode.Text = clsHeader.fldStrVendorCode
        lookLocationCode.PrimaryKey = clsHeader.fldIntLocationID
        lookLocationCode.Text = clsHeader.fldStrLocationCode
        txtContact.Text = clsHeader.fldStrContact
        txtNote.Text = clsHeader.fldStrNote
        numPOPartCost.Text = clsHeader.fldSngPOPartCost.ToString
        numPOSalesTax.Text = clsHeader.fldSngPOSalesTax.ToString
        numPOFreight.Text = clsHeader.fldSngPOFreight.ToString
        numPOTotal.Text = CStr(numPOPartCost.Value + numPOSalesTax.Value + numPOFreight.Value)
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
        txtItemStatus.Text = clsDetail.fldStrItemStatus
        chkTaxable.Checked = clsDetail.fldBTaxable
        numQuantity.Text = clsDetail.fldSngQuantity.ToString
        numPartCost.Text = clsDetail.fldSngPartCost.ToString
        numFreight.Text = clsDetail.fldSngFreight.ToString
        numQtyReceived.Text = clsDetail.fldSngQtyReceived.ToString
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

    Private Sub frmPurchaseOrder_DeleteRecord() Handles Me.DeleteRecord
        Dim trnPO As SqlTransaction

        ' On the header panel a delete removes the whole order. On the detail panels it removes
        ' only the current line.
        If ActivePanel = panelVendorInformation.Name Then
            If Posted = True Then
                MessageBox.Show("You can not delete an issued purchase order!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Exit Sub
            End If
            Try
                trnPO = SQLConnection.BeginTransaction()
                clsHeader.Transaction = trnPO
                ' The lines are deleted before the header inside the same transaction, so a
                ' failure leaves neither deleted.
                clsHeader.DeleteRelatedRecords(clsHeader.fldIntPOHeaderID)
                clsHeader.DeleteRecord()
                trnPO.Commit()
                GetDetail()
            Catch SQLError As SqlException
                If Not IsNothing(trnPO) AndAlso Not IsNothing(trnPO.Connection) Then trnPO.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SQLError = SQLError
                frmError.ShowDialog()
            Catch SystemError As Exception
                If Not IsNothing(trnPO) AndAlso Not IsNothing(trnPO.Connection) Then trnPO.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SystemError = SystemError
                frmError.ShowDialog()
            Finally
                If Not IsNothing(trnPO) Then trnPO.Dispose()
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

    Private Sub frmPurchaseOrder_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        Select Case ActivePanel
            Case panelVendorInformation.Name
                'Enables or Disables all controls in the Header panel.
                If ReadOnlyForm Or Posted Then bEnabled = False
                txtStatus.Enabled = False
                numTranNo.Enabled = False
                txtUserName.Enabled = False
                txtPONumber.Enabled = bEnabled
                dPODate.Enabled = bEnabled
                lookVendorCode.Enabled = bEnabled
                ' The lines hold inventory of this location, so it is chosen only while adding.
                If FormMode = eFormMode.AddMode Then
                    lookLocationCode.Enabled = bEnabled
                Else
                    lookLocationCode.Enabled = False
                End If
                txtContact.Enabled = bEnabled
                txtNote.Enabled = bEnabled
                numPOPartCost.Enabled = False
                numPOSalesTax.Enabled = False
                numPOFreight.Enabled = bEnabled
                numPOTotal.Enabled = False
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

                ' Lines of an issued order stay read-only even in edit mode.
                If ReadOnlyForm Or Posted Then bEnabled = False

                lookPartCode.Enabled = bEnabled
                txtComment.Enabled = bEnabled
                numQuantity.Enabled = bEnabled
                numPartCost.Enabled = bEnabled
                numFreight.Enabled = bEnabled
                chkTaxable.Enabled = bEnabled
                txtPartDescription.Enabled = False
                txtItemStatus.Enabled = False
                numSalesTax.Enabled = False
                numItemTotal.Enabled = False
                numQtyReceived.Enabled = False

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

    Private Sub frmPurchaseOrder_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim clsReports As New FWReportClass.clsPurchaseOrderRpts

        ' The printed purchase order of the order shown.
        clsReports.SystemID = SystemID
        clsReports.TypeReport = FWReportClass.clsPurchaseOrderRpts.typePrintPurchaseOrder
        clsReports.SortOrder = FWReportClass.clsPurchaseOrderRpts.sortPOHeaderID
        clsReports.Filter = "NO FILTER"
        clsReports.FirstCode = clsHeader.fldIntPOHeaderID.ToString
        clsReports.LastCode = clsHeader.fldIntPOHeaderID.ToString
        clsReports.FirstDate = clsHeader.fldDPODate
        clsReports.LastDate = clsHeader.fldDPODate

        PrintReport(clsReports, cmdOutput)
    End Sub

    Private Sub frmPurchaseOrder_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Purchase Order - Vendor Information")
    End Sub

    Private Sub frmPurchaseOrder_InitializeControls() Handles Me.InitializeControls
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
            txtStatus.TrimLength = 15
            txtPONumber.CharacterCasing = CharacterCasing.Upper
            txtPONumber.TrimLength = 15
            txtContact.CharacterCasing = CharacterCasing.Upper
            txtContact.TrimLength = 20
            txtNote.CharacterCasing = CharacterCasing.Upper
            txtNote.TrimLength = 80
            lookVendorCode.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLocationCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
            numTranNo.Decimals = 0
            numTranNo.TypeNumber = eTypeNumber.eInteger
            numPOPartCost.Decimals = 2
            numPOPartCost.TypeNumber = eTypeNumber.eCurrency
            numPOSalesTax.Decimals = 2
            numPOSalesTax.TypeNumber = eTypeNumber.eCurrency
            numPOFreight.Decimals = 2
            numPOFreight.TypeNumber = eTypeNumber.eCurrency
            numPOTotal.Decimals = 2
            numPOTotal.TypeNumber = eTypeNumber.eCurrency

            'Initialize detail controls.
            lookPartCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
            txtPartDescription.TrimLength = 120
            txtComment.CharacterCasing = CharacterCasing.Upper
            txtComment.TrimLength = 60
            ' Quantities take one decimal and unit costs four, as the detail grid shows them.
            numQuantity.Decimals = 1
            numQuantity.TypeNumber = eTypeNumber.eDouble
            numPartCost.Decimals = 4
            numPartCost.TypeNumber = eTypeNumber.eCurrency
            numSalesTax.Decimals = 4
            numSalesTax.TypeNumber = eTypeNumber.eCurrency
            numFreight.Decimals = 2
            numFreight.TypeNumber = eTypeNumber.eCurrency
            numItemTotal.Decimals = 2
            numItemTotal.TypeNumber = eTypeNumber.eCurrency
            numQtyReceived.Decimals = 1
            numQtyReceived.TypeNumber = eTypeNumber.eDouble
            numQtyOnHand.Decimals = 1
            numQtyOnHand.TypeNumber = eTypeNumber.eDouble
            numAvgCost.Decimals = 4
            numAvgCost.TypeNumber = eTypeNumber.eCurrency
            numQtyOnHand.Enabled = False
            numAvgCost.Enabled = False

            CreateSQLLists(clsHeader)

            MainToolBar.SpecialButtonToolTip = "Change the Purchase Order Status - F5"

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

    Private Sub frmPurchaseOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateMenu()
        HasSpecialButton = True

        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
        btnVendorInfo.Enabled = False
        mnuPreviousLevel.Enabled = False

        ' Criteria "0" loads the lines of header ID 0, so the grid can be formatted before any
        ' order is chosen.
        clsDetail.Criteria = "0"
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        clsDetail.DataGridBasics(dgParts, "NONE")
        clsDetail.SetDataGrid(dgParts)

        ActivePanel = panelVendorInformation.Name
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmPurchaseOrder_SaveRecord() Handles Me.SaveRecord
        Dim trnPO As SqlTransaction

        Try
            trnPO = SQLConnection.BeginTransaction()
            If ActivePanel = panelVendorInformation.Name Then
                'Save members of the header record; a new order keeps the OPEN status it starts
                'with.
                clsHeader.fldStrUserName = UserName
                clsHeader.fldStrPONumber = txtPONumber.Text
                clsHeader.fldDPODate = dPODate.DateValue
                clsHeader.fldIntVendorID = lookVendorCode.PrimaryKey
                clsHeader.fldIntLocationID = lookLocationCode.PrimaryKey
                clsHeader.fldStrContact = txtContact.Text
                clsHeader.fldStrNote = txtNote.Text
                clsHeader.fldSngPOFreight = CSng(numPOFreight.Value)
                clsHeader.Transaction = trnPO
                clsHeader.SaveRecord()
                trnPO.Commit()
                FormMode = eFormMode.BrowseMode
            Else
                'Save members of the detail record.
                clsDetail.Transaction = trnPO
                clsInvCommon.Transaction = trnPO

                ' A line orders stock of the order's location. With no inventory row yet for this
                ' part there, one is inserted and its ID is stored on the line.
                clsInvCommon.SelectInventory(clsHeader.fldIntLocationID, lookPartCode.PrimaryKey)
                If clsInvCommon.fldIntInventoryID = 0 Then
                    clsInvCommon.fldIntLocationID = clsHeader.fldIntLocationID
                    clsInvCommon.fldIntPartID = lookPartCode.PrimaryKey
                    clsInvCommon.InsertInventory()
                End If

                clsDetail.fldIntPOHeaderID = clsHeader.fldIntPOHeaderID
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
                clsHeader.Transaction = trnPO
                clsHeader.SaveRecord()
                trnPO.Commit()
                FormMode = eFormMode.BrowseMode
                FocusParts()
            End If
        Catch SQLError As SqlException
            If Not IsNothing(trnPO) AndAlso Not IsNothing(trnPO.Connection) Then trnPO.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLError
            frmError.ShowDialog()
        Catch SystemError As Exception
            If Not IsNothing(trnPO) AndAlso Not IsNothing(trnPO.Connection) Then trnPO.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemError
            frmError.ShowDialog()
        Finally
            If Not IsNothing(trnPO) Then trnPO.Dispose()
        End Try
    End Sub

    Private Sub frmPurchaseOrder_SpecialFunction() Handles Me.SpecialFunction
        Dim dlgStatus As frmPOStatus
        Beep()
        ' The status is changed only from the header panel, in the Change PO Status dialog (ISSUED
        ' or VOID); Cancel leaves the order as it is.
        If ActivePanel = panelVendorInformation.Name Then
            dlgStatus = New frmPOStatus
            If dlgStatus.ShowDialog() = DialogResult.OK Then
                Refresh()
                ChangeStatus(dlgStatus.cmbNewStatus.Text)
            End If
        End If
    End Sub

    Private Sub lookPartCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.Validated
        Try
            GetInventory()
            clsInvCommon.PartLookup(lookPartCode.PrimaryKey)
            txtPartDescription.Text = clsInvCommon.fldStrDescription
            ' A new line is priced at the part's current cost at this location until the user
            ' enters the vendor's price.
            If FormMode = eFormMode.AddMode And numPartCost.Value = 0 Then
                numPartCost.Text = numAvgCost.Text
            End If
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

    Private Sub numFreight_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numFreight.Validated
        CalculateSalesTax()
    End Sub

    Private Sub chkTaxable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTaxable.CheckedChanged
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
    ''' Gives the order its new status in one SQL transaction: ISSUED makes every line ISSUED
    ''' (clsInventoryCommonCommands.IssuePurchaseOrder), so that frmReceivePO offers it for receiving;
    ''' VOID makes every line VOID with nothing left on order (VoidPurchaseOrder).
    ''' </summary>
    Private Sub ChangeStatus(ByVal strStatus As String)
        Dim trnPO As SqlTransaction

        Try
            trnPO = SQLConnection.BeginTransaction()
            clsHeader.Transaction = trnPO
            clsInvCommon.Transaction = trnPO

            If strStatus = GarroRo.clsPODetailTable.statusVoid Then
                clsInvCommon.VoidPurchaseOrder(clsHeader.fldIntPOHeaderID)
            Else
                clsInvCommon.IssuePurchaseOrder(clsHeader.fldIntPOHeaderID)
            End If
            clsHeader.fldStrUserName = UserName
            clsHeader.fldStrStatus = strStatus
            clsHeader.SaveRecord()
            trnPO.Commit()

            MessageBox.Show("The Purchase Order is now " & strStatus & "!", "DrabeDexVB.NET", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

            FormMode = eFormMode.BrowseMode

        Catch SQLError As SqlException
            If Not IsNothing(trnPO) AndAlso Not IsNothing(trnPO.Connection) Then trnPO.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLError
            frmError.ShowDialog()
        Catch SystemError As Exception
            If Not IsNothing(trnPO) AndAlso Not IsNothing(trnPO.Connection) Then trnPO.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemError
            frmError.ShowDialog()
        Finally
            If Not IsNothing(trnPO) Then trnPO.Dispose()
        End Try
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
    ''' Line tax and total from quantity, cost, the vendor's rate and the line freight. Example: qty 2
    ''' x cost 10.50 = 21.00; rate 0.06 gives tax 1.26; freight 1.00 gives a total of 23.26.
    ''' </summary>
    Private Sub CalculateSalesTax()
        Dim current As Single = CSng(numQuantity.Value * numPartCost.Value)

        If chkTaxable.Checked = True Then
            numSalesTax.Text = CStr(current * clsHeader.fldSngPartsTaxRate)
        Else
            numSalesTax.Text = "0"
        End If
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
        'Fill datatable with the lines of the order shown.
        clsDetail.Transaction = clsHeader.Transaction
        clsDetail.Criteria = clsHeader.fldIntPOHeaderID.ToString
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        dgParts.DataSource = clsDetail.DataTable
    End Sub

    Private Sub GetInventory()
        ' Stock of the chosen part at the order's location.
        clsInvCommon.Transaction = clsDetail.Transaction
        clsInvCommon.SelectInventory(clsHeader.fldIntLocationID, lookPartCode.PrimaryKey)
        numAvgCost.Text = clsInvCommon.fldSngOldPartCost.ToString
        numQtyOnHand.Text = clsInvCommon.fldSngOldQtyOnHand.ToString
    End Sub

End Class
