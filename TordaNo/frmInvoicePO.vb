Option Explicit On
Imports System.Data.SqlClient
Imports FWShared
''' <summary>
''' Vendor invoices of received purchase orders. frmReceivePO writes each invoice and its lines when
''' it posts a receipt (clsInvoiceHeaderTable, clsReceivePOCommon.AddInvoiceDetail); here they are
''' looked up, browsed line by line and printed. The invoice classes offer no update or delete, so
''' the form is read-only.
''' </summary>
Public Class frmInvoicePO
    Inherits frmStandard

    Private WithEvents clsHeader As New GarroRo.clsInvoiceHeaderTable
    Private WithEvents clsDetail As New GarroRo.clsInvoiceDetailTable

    ''' <summary>
    ''' Holds a panel Name and is compared against the panels' Name properties.
    ''' </summary>
    Private strActivePanel As String = Space(0)

    Friend mnuNextLevel As New MenuItem
    Friend mnuPreviousLevel As New MenuItem

#Region " Control Events "
    Private Sub btnVendorInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVendorInfo.Click
        If FormMode = eFormMode.EditMode Or FormMode = eFormMode.AddMode Then mnuUndo.PerformClick()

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
        numTranNo.Text = clsHeader.fldIntInvoiceHeaderID.ToString
        numReceiptNo.Text = clsHeader.fldIntReceivePOHeaderID.ToString
        txtUserName.Text = clsHeader.fldStrUserName
        txtPONumber.Text = clsHeader.fldStrPONumber
        txtVendorCode.Text = clsHeader.fldStrVendorCode
        txtVendorInvoiceNumber.Text = clsHeader.fldStrVendorInvoiceNumber
        txtShippingNumber.Text = clsHeader.fldStrShippingNumber
        txtTermsCode.Text = clsHeader.fldStrTermsCode
        dInvoiceDate.Text = clsHeader.fldDInvoiceDate.ToShortDateString()
        dDueDate.Text = clsHeader.fldDDueDate.ToShortDateString()
        numInvoicePartCost.Text = clsHeader.fldSngInvoiceTotalPartCost.ToString
        numInvoiceSalesTax.Text = clsHeader.fldSngInvoiceTotalSalesTax.ToString
        numInvoiceFreight.Text = clsHeader.fldSngInvoiceTotalFreight.ToString
        numInvoiceTotal.Text = clsHeader.fldSngInvoiceTotal.ToString

        'Prevents the error from crashing when no invoice is shown.
        If numTranNo.Value = 0 Then dgParts.DataSource = Nothing

        If DetailLevel = False Then
            btnPartInfo.Enabled = clsHeader.RecordCount > 0
            mnuNextLevel.Enabled = clsHeader.RecordCount > 0
        End If
    End Sub

    Private Sub clsDetail_BindRow() Handles clsDetail.BindRow
        txtPartCode.Text = clsDetail.fldStrPartCode
        txtPartDescription.Text = clsDetail.fldStrDescription
        numQuantity.Text = clsDetail.fldSngInvoiceQuantity.ToString
        numPartCost.Text = clsDetail.fldSngInvoicePartCost.ToString
        chkTaxable.Checked = clsDetail.fldBInvoiceTaxable
        numSalesTax.Text = clsDetail.fldSngInvoiceSalesTax.ToString
        numFreight.Text = clsDetail.fldSngInvoiceFreight.ToString
        numItemTotal.Text = clsDetail.fldSngInvoiceItemTotal.ToString
    End Sub
#End Region

#Region " Form Events "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmInvoicePO_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' Nothing here is entered: fields stay disabled and only the panels follow the mode, so a
        ' line opened from the grid (Edit) shows in the entry panel and Undo brings the grid back.
        If ActivePanel = panelVendorInformation.Name Then
            btnVendorInfo.Enabled = False
            mnuPreviousLevel.Enabled = False
            btnPartInfo.Enabled = clsHeader.RecordCount > 0
            mnuNextLevel.Enabled = clsHeader.RecordCount > 0
            MainToolBar.FocusCriteria()
        ElseIf bEnabled And ActivePanel = panelPartBrowse.Name Then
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
            dgParts.DataSource = Nothing
        ElseIf Not bEnabled And ActivePanel = panelPartInformation.Name Then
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
            dgParts.DataSource = clsDetail.DataTable
            FocusParts()
        End If
    End Sub

    Private Sub frmInvoicePO_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim clsReports As New FWReportClass.clsInvoiceReports

        ' The invoice shown.
        clsReports.SystemID = SystemID
        clsReports.FirstCode = clsHeader.fldIntInvoiceHeaderID.ToString
        clsReports.LastCode = clsHeader.fldIntInvoiceHeaderID.ToString

        PrintReport(clsReports, cmdOutput)
    End Sub

    Private Sub frmInvoicePO_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Invoice PO - Vendor Information")
    End Sub

    Private Sub frmInvoicePO_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name

            clsHeader.SQLConnection = SQLConnection
            clsHeader.InitializeClass()
            objTable = clsHeader

            clsDetail.SQLConnection = SQLConnection
            clsDetail.InitializeClass()

            numTranNo.Decimals = 0
            numTranNo.TypeNumber = eTypeNumber.eInteger
            numReceiptNo.Decimals = 0
            numReceiptNo.TypeNumber = eTypeNumber.eInteger
            ' Totals show two decimals, unit costs and line tax four, quantities one.
            For Each numTotal As FWControls.FWNumber In New FWControls.FWNumber() {numInvoicePartCost, numInvoiceSalesTax, numInvoiceFreight, numInvoiceTotal, numFreight, numItemTotal}
                numTotal.Decimals = 2
                numTotal.TypeNumber = eTypeNumber.eCurrency
            Next
            numPartCost.Decimals = 4
            numPartCost.TypeNumber = eTypeNumber.eCurrency
            numSalesTax.Decimals = 4
            numSalesTax.TypeNumber = eTypeNumber.eCurrency
            numQuantity.Decimals = 1
            numQuantity.TypeNumber = eTypeNumber.eDouble

            ' Every field stays disabled: invoices are only read here.
            For Each pnlFields As Panel In New Panel() {panelVendorInformation, panelPartInformation}
                For Each ctlField As Control In pnlFields.Controls
                    If Not TypeOf ctlField Is Label Then ctlField.Enabled = False
                Next
            Next

            CreateSQLLists(clsHeader)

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

    Private Sub frmInvoicePO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateMenu()
        ' The invoice classes have no update or delete command, so nothing can be saved here.
        ReadOnlyForm = True
        HasDeleteButton = False

        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
        btnVendorInfo.Enabled = False
        mnuPreviousLevel.Enabled = False

        ' Criteria "0" loads the lines of invoice 0, so the grid can be formatted before any
        ' invoice is chosen.
        clsDetail.Criteria = "0"
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        clsDetail.DataGridBasics(dgParts, "NONE")
        clsDetail.SetDataGrid(dgParts)

        ActivePanel = panelVendorInformation.Name
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged
        ' With no data source the grid index does not match clsDetail rows, so the position is
        ' left alone.
        If IsNothing(dgParts.DataSource) = False Then
            clsDetail.BindMgr.Position = dgParts.CurrentRowIndex
        End If
    End Sub

    Private Sub dgParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.DoubleClick
        ' A double-click on a line opens it in the entry panel.
        If dgParts.CurrentRowIndex >= 0 Then mnuEdit.PerformClick()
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
        'Fill datatable with the lines of the invoice shown.
        clsDetail.Criteria = clsHeader.fldIntInvoiceHeaderID.ToString
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        dgParts.DataSource = clsDetail.DataTable
    End Sub

End Class
