' Routes named menu requests to MDI child windows of the main form and runs startup prompts.
' ShowForm and ShowReportForm first look among the open MDI children for one whose Name equals the
' requested name and bring it forward. Only when none matches do they build a new window; report
' windows come from CreateReportForm, which picks a report form class by name, configures it from
' the main form's settings and names it after the request so the next lookup finds it.
' StartUpCheck clicks menu items for recurring charges, due PMs and the database utility according
' to the form's settings. Errors are shown in a modal dialog and not passed to callers.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared.Utilities
Imports FWShared.StringUtilities
Imports GarroRo
Imports FWControls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Private Members "
    ''' <summary>
    ''' Created together with the form, so the field is never Nothing, but it holds no connection
    ''' settings until something assigns them.
    ''' </summary>
    Private cnMainFormSQL As New SqlConnection 'SQL Connection to SQL Server

    Private strCompany As String = Space(0)
    Private lngSecurityID As Integer = 0
    Private strUserName As String = Space(0)
    Private intSystemID As Integer = 0


    ''' <summary>
    ''' These module and startup flags all start False.
    ''' </summary>
    Private bHasInventory As Boolean = False
    Private bHasTireModule As Boolean = False
    Private bHasTrackerModule As Boolean = False
    Private bHasFuelPumpInterface As Boolean = False
    Private bHasMultiCompany As Boolean = False
    Private bCheckDuePMs As Boolean = False
    Private bCreateRecurringCharges As Boolean = False
    Private bBackupMessage As Boolean = False
    Private bShrinkMessage As Boolean = False

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from finalization; the
        ' base class is called in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

#Region " Private Services "

    ''' <summary>
    ''' Maps a report name to a report window, sets it up and shows it as an MDI child. A name with
    ''' no matching Case opens nothing and returns quietly.
    ''' </summary>
    Private Sub CreateReportForm(ByVal strFormName As String)

        Try

            ' Declared as the shared report type so the setup steps after the Select apply to
            ' whichever report class was picked.
            Dim frmReports As FWReportForms.frmRptStandard

            ' Select Case runs only the first Case whose list holds the name. A name that appears
            ' both in the long list below and in a later Case therefore always gets the form from
            ' the long list.
            Select Case strFormName
                Case "Assembly Code List", _
                   "Bin Shelf Code List", _
                    "Category Code List", _
                    "Class Code List", _
                    "Component Code List", _
                    "Cost Code List", _
                    "Contract Code List", _
                    "Hose Code List", _
                    "Department Code List", _
                    "License Code List", _
                    "Manufacturer Code List", _
                    "Model Code List", _
                    "PM Group Code List", _
                    "PM Group Schedule List", _
                    "Price Level List", _
                    "Reason Code List", _
                    "Tank Code List", _
                    "Tax Code List", _
                    "Terms Code List", _
                    "Tire Definition Code List", _
                    "Tire Loctaion Code List", _
                    "Tire Manufacturer Code List", _
                    "Other Code List", _
                    "Type Fluid Code List", _
                    "Unit Status Code List", _
                    "Unit Statistics Reports"
                    ' One form class serves every name in this list, so it must tell the lists
                    ' apart by the window Name set further down.
                    frmReports = New FWReportForms.frmMasterTableReports

                Case "Adjustment Reports"
                    frmReports = New FWReportForms.frmAdjustmentReports

                Case "Employee Reports"
                    frmReports = New FWReportForms.frmEmployeeReports

                Case "Fluid Ticket Reports"
                    frmReports = New FWReportForms.frmFluidTicketReports

                Case "Inventory Master Reports"
                    frmReports = New FWReportForms.frmInventoryMasterReports

                Case "Inventory Transaction Reports"
                    frmReports = New FWReportForms.frmInventoryTransactionReports

                Case "Invoice Reports"
                    frmReports = New FWReportForms.frmInvoiceReports

                Case "Tank Code List"
                    frmReports = New FWReportForms.frmMasterTableReports

                Case "Location Code List"
                    frmReports = New FWReportForms.frmLocationReports

                Case "Customer Code List"
                    frmReports = New FWReportForms.frmCustomerCodeReports

                Case "Job Code List"
                    frmReports = New FWReportForms.frmJobCodeReports

                Case "Maintenance Analysis Reports"
                    frmReports = New FWReportForms.frmMaintenanceAnalysisReports

                Case "Operating Cost Reports"
                    frmReports = New FWReportForms.frmOperatingCostAnalysisReports

                Case "Part Code List"
                    frmReports = New FWReportForms.frmPartReports

                Case "Part Usage Report"
                    frmReports = New FWReportForms.frmPartUsageReports

                Case "Pre Trip Inspection List"
                    frmReports = New FWReportForms.frmPreTripInspectionReports

                Case "Purchase Order Reports"
                    frmReports = New FWReportForms.frmPurchaseOrderReports

                Case "Quick Receive Inventory Reports"
                    frmReports = New FWReportForms.frmQuickReceiveInventoryReports

                Case "Repair Code List"
                    frmReports = New FWReportForms.frmRepairCodeReports

                Case "Return Inventory Reports"
                    frmReports = New FWReportForms.frmReturnInventoryReports

                Case "Repair Order Reports"
                    frmReports = New FWReportForms.frmRepairOrderReports

                Case "Sales Tax Reports"
                    frmReports = New FWReportForms.frmSalesTaxReports

                Case "Security Master List"
                    frmReports = New FWReportForms.frmMasterTableReports

                Case "Supplies Report"
                    frmReports = New FWReportForms.frmSuppliesInventoryReports

                Case "Time Tracker Reports"
                    frmReports = New FWReportForms.frmTimeTrackerReports

                Case "Tire Inventory Reports"
                    frmReports = New FWReportForms.frmTireInventoryReports

                Case "Type Fluid Code List"
                    frmReports = New FWReportForms.frmMasterTableReports

                Case "Transfer Inventory Reports"
                    frmReports = New FWReportForms.frmTransferInventoryReports

                Case "Unit Component List"
                    frmReports = New FWReportForms.frmUnitComponentReports

                Case "Unit Cost Analysis Reports"
                    frmReports = New FWReportForms.frmUnitCostAnalysisReports

                Case "Unit License & Permit Reports"
                    frmReports = New FWReportForms.frmUnitLicenseReports

                Case "Unit Master List"
                    frmReports = New FWReportForms.frmUnitMasterReports

                Case "Unit Maintenance Record"
                    frmReports = New FWReportForms.frmUnitMaintenanceRecord

                Case "Unit Meter Report"
                    frmReports = New FWReportForms.frmUnitMeterReports

                Case "Unit PM Schedule List"
                    frmReports = New FWReportForms.frmUnitPMReports

                Case "Unit Parts List"
                    frmReports = New FWReportForms.frmUnitPartsReports

                Case "Unit Picture Reports"
                    frmReports = New FWReportForms.frmUnitPictureReports

                Case "Unit Recurring Charge List"
                    frmReports = New FWReportForms.frmUnitRecurringChargeReports

                Case "Unit Tickler List"
                    frmReports = New FWReportForms.frmUnitTicklerReports

                Case "Unit Tracker Reports"
                    frmReports = New FWReportForms.frmUnitTrackerReports

                Case "Unit Status Code List"
                    frmReports = New FWReportForms.frmMasterTableReports

                Case "Unit Warranty Reports"
                    frmReports = New FWReportForms.frmUnitWarrantyReports

                Case "Vendor Code List"
                    frmReports = New FWReportForms.frmVendorReports

                ' Leaving here still runs the Finally block, so the cursor is reset even when
                ' nothing opens.
                Case Else
                    Exit Sub
            End Select

            ' InitializeForm receives the connection and company first; the remaining properties
            ' are set after it and before Show.
            Call frmReports.InitializeForm(SQLConnection, Company)
            frmReports.HasTracker = Me.HasTrackerModule
            frmReports.SystemID = Me.SystemID
            ' ShowReportForm finds an open report by this Name, so setting it to the request
            ' string is what stops a second copy of the same report from opening.
            frmReports.Name = strFormName
            ' Setting MdiParent before Show makes the window an MDI child, which places it in the
            ' MdiChildren collection that the lookups scan.
            frmReports.MdiParent = Me
            frmReports.SecurityID = SecurityID
            frmReports.HelpPath = strHelpPath
            frmReports.Show()

        Catch SQLex As SqlException

            Dim frmError As New FWShared.frmDisplayError

            frmError.SQLError = SQLex
            frmError.ShowDialog()

        Catch Ex As Exception

            Dim frmError As New FWShared.frmDisplayError

            frmError.SystemError = Ex
            frmError.ShowDialog()

        Finally

            ' Resets the cursor even when called from ShowReportForm, so the wait cursor ends
            ' before that caller's own Finally runs.
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Opens a non-report window once per name. If an MDI child with this Name is already open it
    ''' is raised to the front, and no new one is built.
    ''' </summary>
    Private Sub ShowForm(ByVal strFormName As String)
        Try
            Dim frmTmp As Form
            Cursor = Cursors.WaitCursor

            ' The name match is case-sensitive and exact. For example, "Unit Master List" does not
            ' match "unit master list", and a second window would open.
            For Each frmTmp In MdiChildren
                If frmTmp.Name = strFormName Then
                    frmTmp.TopMost = True
                    frmTmp.BringToFront()
                    ' Exit Sub inside Try still runs the Finally block, so the wait cursor set
                    ' above is cleared on this path too.
                    Exit Sub
                End If
            Next

            '************************************************************
            'Create Window
            Call CreateForm(strFormName)

        Catch SQLex As SqlException

            Dim frmError As New FWShared.frmDisplayError

            frmError.SQLError = SQLex
            frmError.ShowDialog()

        Catch Ex As Exception

            Dim frmError As New FWShared.frmDisplayError

            frmError.SystemError = Ex
            frmError.ShowDialog()

        Finally
            Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as ShowForm but hands new windows to CreateReportForm. Errors from that
    ''' method are handled inside it, so the catch blocks here see mainly errors from the lookup
    ''' loop.
    ''' </summary>
    Private Sub ShowReportForm(ByVal strFormName As String)
        Try
            Dim frmTmp As Form
            Cursor = Cursors.WaitCursor

            For Each frmTmp In MdiChildren
                If frmTmp.Name = strFormName Then
                    frmTmp.TopMost = True
                    frmTmp.BringToFront()
                    Exit Sub
                End If
            Next

            '************************************************************
            'Create Window
            Call CreateReportForm(strFormName)

        Catch SQLex As SqlException

            Dim frmError As New FWShared.frmDisplayError

            frmError.SQLError = SQLex
            frmError.ShowDialog()

        Catch Ex As Exception

            Dim frmError As New FWShared.frmDisplayError

            frmError.SystemError = Ex
            frmError.ShowDialog()

        Finally
            Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Runs the startup actions in a fixed order: recurring charges first, then due PMs, then the
    ''' database utility prompt. Each action runs only when its setting is on and its menu item is
    ''' enabled, by simulating a click on that item.
    ''' </summary>
    Private Sub StartUpCheck()

        If CreateRecurringCharges AndAlso mnuCreateRecurringCharges.Enabled Then
            mnuCreateRecurringCharges.PerformClick()
        End If

        If CheckDuePMs AndAlso mnuDuePMs.Enabled Then
            mnuDuePMs.PerformClick()
        End If

        ' Uses And, not AndAlso, so both settings are evaluated; with Booleans the result is the
        ' same. When both are True but the utility menu item is disabled, no message appears,
        ' because the ElseIf branches are then skipped.
        If BackupDatabase And ShrinkDatabase Then
            If mnuDatabaseUtility.Enabled Then
                ' The first button (Yes) is the default, so pressing Enter opens the Database
                ' Utility.
                If MessageBox.Show( _
                "You should backup and shrink your database at the next opportunity. Do you want to display the Database Utility at this time?", _
                "DrabeDexVB.Net", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    mnuDatabaseUtility.PerformClick()
                End If
            End If
        ElseIf BackupDatabase AndAlso mnuDatabaseUtility.Enabled Then
            If MessageBox.Show( _
            "You should backup your database at the next opportunity. Do you want to display the Database Utility at this time?", _
            "DrabeDexVB.Net", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                mnuDatabaseUtility.PerformClick()
            End If
        ElseIf ShrinkDatabase AndAlso mnuDatabaseUtility.Enabled Then
            If MessageBox.Show( _
            "You should shrink your database at the next opportunity. Do you want to display the Database Utility at this time?", _
            "DrabeDexVB.Net", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                mnuDatabaseUtility.PerformClick()
            End If

        End If

    End Sub
#End Region

End Class
