' Hosts the MDI desktop of the consolidated reporting program. It opens one shared SQL connection,
' reads the company name from the system control table, and enables or disables report menu items
' from the module flags in the ini file. Each report menu item passes a fixed report name to
' ShowReportForm. ShowReportForm either brings an open child of that name forward or asks
' CreateReportForm to build the matching frmRptStandard subclass, hand it the shared connection
' and settings, and show it as a child. When a report child becomes active, its toolbar is moved
' into Panel1, and on closing this workstation's UserTable rows are deleted and the connection is
' closed.
Option Explicit On 

Imports System.Security
Imports FWRptControls
Imports AlneTia
Imports System.Data.SqlClient
Imports FWRptShared
Imports FWRptControls.FWRptBar
Imports FWRptConForms
Imports ObnoZa
Imports System.Windows.Forms

Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Declarations "

    ''' <summary>
    ''' Single connection object shared by this form and every report form it creates. It is created
    ''' empty here and opened on demand by the SQLConnection getter. Closing closes it and sets the
    ''' field to Nothing, so nothing may read SQLConnection after that point.
    ''' </summary>
    Private cnMainFormSQL As New SqlConnection
    ''' <summary>
    ''' Company name taken from the system control record in Load and passed to each report form's
    ''' InitializeForm.
    ''' </summary>
    Private strCompany As String = Space(0)

    ''' <summary>
    ''' Security ID supplied from outside through SecurityID and copied onto each report form before
    ''' it is shown.
    ''' </summary>
    Protected lngSecurityID As Integer = 0
    Protected strUserName As String = Space(0)

    ''' <summary>
    ''' Security reports table object that Load gives the shared connection and initializes right
    ''' after the system control record has been read.
    ''' </summary>
    Private WithEvents clsReports As New clsSecurityReportsTable

    ''' <summary>
    ''' Module flags start False and are replaced in SetSecurity only when the ini key validates.
    ''' The inventory, tire and tracker flags decide which report menu items stay enabled.
    ''' </summary>
    Private bHasInventory As Boolean = False
    Private bHasTireModule As Boolean = False
    Private bHasTrackerModule As Boolean = False
    ''' <summary>
    ''' Help file path set from outside through HelpPath. It is used by HelpRequested and handed to
    ''' every report form that is created.
    ''' </summary>
    Private strHelpPath As String

#End Region

#Region " Component Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Order matters here. Reading SQLConnection first opens cnMainFormSQL when a connection string
    ''' is set, so clsReports below gets that same already opened object even though it is given the
    ''' field directly. SetSecurity runs last because it only changes the Enabled state of menu
    ''' items that already exist.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clssysControl As New clsSystemControlTable

        clssysControl.SQLConnection = SQLConnection
        clssysControl.InitializeClass()

        ' Browse load of the system control record. Only the company name is kept, cached in
        ' strCompany for the report forms created later.
        clssysControl.LoadRecordSet(eLookType.eBrowse)
        strCompany = clssysControl.fldStrCompanyName

        ' The caption is fixed here rather than built from the company name that was just read.
        Me.Text = "DrabeDex VB.Net - Consolidated Reporting"

        clsReports.SQLConnection = cnMainFormSQL
        clsReports.InitializeClass()

        Call SetSecurity()

    End Sub

    ''' <summary>
    ''' Cleanup on closing. The workstation's UserTable rows are removed through the SQLConnection
    ''' getter, which reopens the connection if it is closed or broken, and only then is the
    ''' connection closed. Any error is shown in frmDisplayError, and the close still goes ahead
    ''' because e.Cancel is never set.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim clsCommand As New SqlCommand
        Dim clsForm As Form
        Dim cntControl As Object
        Try

            'Delete this for this workstation.
            clsCommand.Connection = SQLConnection
            ' The delete is parameterized on the connection's WorkstationId, so only rows for this
            ' machine are removed. When there are none, ExecuteNonQuery simply affects zero rows.
            clsCommand.CommandText = "Delete From UserTable Where Workstation = @Workstation"
            clsCommand.Parameters.AddWithValue("@Workstation", SQLConnection.WorkstationId)
            clsCommand.ExecuteNonQuery()

            'Close the Form Connection
            cnMainFormSQL.Close()
            ' From here on the field is Nothing. The SQLConnection getter reads ConnectionString
            ' on it, so it must not be used after this line.
            cnMainFormSQL = Nothing

            'Free the Forms Resources
            For Each clsForm In MdiChildren
                clsForm = Nothing
            Next
            For Each cntControl In Me.Controls
                cntControl = Nothing
            Next
        Catch SQLEx As SqlException
            ' SQL errors go to frmDisplayError through SQLError, and any other exception through
            ' SystemError below. CreateReportForm and ShowReportForm use the same pattern.
            Dim frmDisplayError As New frmDisplayError

            frmDisplayError.SQLError = SQLEx
            frmDisplayError.ShowDialog()

        Catch ex As Exception
            Dim frmDisplayError As New frmDisplayError

            frmDisplayError.SystemError = ex
            frmDisplayError.ShowDialog()
        Finally
            ' Restores the normal cursor whether or not the Try block failed.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Keeps Panel1 in step with the active MDI child. A child whose Tag is "frmReport" is treated
    ''' as frmRptStandard and its FormToolBar is moved into Panel1. A child with any other tag
    ''' leaves Panel1 as it is. When the last child closes, ActiveMdiChild is Nothing and a fresh
    ''' empty FWRptBar is docked instead.
    ''' </summary>
    Private Sub frmMain_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MdiChildActivate
        Dim clsReport As frmRptStandard
        Dim intControlCount As Integer

        Dim tbrControlBar As FWRptBar
        If Not IsNothing(ActiveMdiChild) Then
            Select Case ActiveMdiChild.Tag
                Case "frmReport"
                    intControlCount = Panel1.Controls.Count
                    ' Assigning the active child to a frmRptStandard variable relies on the Tag
                    ' check above. Every form built by CreateReportForm is of that base type.
                    clsReport = ActiveMdiChild
                    ' Clearing first leaves exactly one toolbar in Panel1. A WinForms control has
                    ' only one parent, so the Add below takes FormToolBar out of the report's own
                    ' control collection.
                    Panel1.Controls.Clear()
                    Panel1.Controls.Add(clsReport.FormToolBar)
                    clsReport.FormToolBar.Dock = DockStyle.Top
                    ' Focus is returned to the report's active control when it has one. A report
                    ' with no active control leaves focus where it is.
                    If Not IsNothing(clsReport.ActiveControl) Then
                        clsReport.ActiveControl.Focus()
                    End If
            End Select
        Else
            ' A new bar is created on every activation with no child, and the old one is removed
            ' from Panel1 by Clear.
            tbrControlBar = New FWRptBar
            Panel1.Controls.Clear()
            Panel1.Controls.Add(tbrControlBar)
            tbrControlBar.Dock = DockStyle.Top
            tbrControlBar.Focus()
        End If
    End Sub

#End Region

#Region " Procedures "

    ''' <summary>
    ''' Maps a menu caption, including its ampersand accelerator marker, to a master table field
    ''' name. The match is exact. For example, "&amp;Assembly Code Table" gives "Assembly", while
    ''' "Assembly Code Table" without the ampersand falls through to Case Else and gets Space(0).
    ''' </summary>
    Private Function GetBasicMasterTableFieldName(ByVal strMenuText As String) As String

        Select Case strMenuText
            Case "&Assembly Code Table"
                Return "Assembly"
            Case "&Bin Shelf Code Table"
                Return "BinShelf"
            Case "&Category Code Table"
                Return "Category"
            Case "&Class Code Table"
                Return "Class"
            Case "&Component Code Table"
                Return "Component"
            Case "&Cost Code Table"
                Return "Cost"
            Case "&Department Code Table"
                Return "Department"
            Case "&License Type Code Table"
                Return "LicenseType"
            Case "&Manufacturer Code Table"
                Return "Manufacturer"
            Case "&Model Code Table"
                Return "Model"
            Case "&PM Group Code Table"
                Return "PMGroup"
            Case "&Reason Code Table"
                Return "Reason"
            Case "&Terms Code Table"
                Return "Terms"
            Case "&Tire Definition Code Table"
                Return "TireDefinition"
            Case "&Tire Manufacturer Code Table"
                Return "TireManufacturer"
            Case Else
                Return Space(0)
        End Select


    End Function

#Region " Toolbar Procedures "

    ''' <summary>
    ''' Arranges all open report windows in a cascade.
    ''' </summary>
    Private Sub mnuArrangeWindows_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuArrangeWindows.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    ''' <summary>
    ''' The about box is modal, so the desktop is blocked until it is closed.
    ''' </summary>
    Private Sub mnuAboutDrabeDex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAboutDrabeDex.Click
        Dim dlgAbout As New frmAboutDrabeDex
        dlgAbout.ShowDialog()
    End Sub

#End Region


#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Set by SetSecurity from the ini file. When False, the inventory-related report menu items
    ''' are disabled.
    ''' </summary>
    Public Property HasInventoryModule() As Boolean
        Get
            Return bHasInventory
        End Get
        Set(ByVal value As Boolean)
            bHasInventory = value
        End Set
    End Property

    ''' <summary>
    ''' Set by SetSecurity. When False, the four tire report menu items are disabled.
    ''' </summary>
    Public Property HasTireModule() As Boolean
        Get
            Return bHasTireModule
        End Get
        Set(ByVal value As Boolean)
            bHasTireModule = value
        End Set
    End Property

    ''' <summary>
    ''' Set by SetSecurity. CreateReportForm also copies it into each report form's HasTracker.
    ''' </summary>
    Public Property HasTrackerModule() As Boolean
        Get
            Return bHasTrackerModule
        End Get
        Set(ByVal value As Boolean)
            bHasTrackerModule = value
        End Set
    End Property

    ''' <summary>
    ''' Read when help is requested and copied onto every report form as it is created. A report
    ''' form that is already open keeps the value it was given.
    ''' </summary>
    Public Property HelpPath() As String
        Get
            Return strHelpPath
        End Get
        Set(ByVal value As String)
            strHelpPath = value
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned only. Nothing in this form reads it.
    ''' </summary>
    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property
    ''' <summary>
    ''' Copied onto each report form in CreateReportForm.
    ''' </summary>
    Public Property SecurityID() As Integer
        Get
            Return lngSecurityID
        End Get
        Set(ByVal Value As Integer)
            lngSecurityID = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the shared connection, opening it first when it is Closed or Broken. If no
    ''' connection string has been assigned, the object is returned unopened. Other states, such as
    ''' Open or Connecting, are returned untouched.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            If cnMainFormSQL.ConnectionString <> Space(0) Then
                'Ensure that the connection is Open
                Select Case cnMainFormSQL.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        cnMainFormSQL.Open()
                End Select
            End If
            Return cnMainFormSQL
        End Get
        Set(ByVal Value As SqlConnection)
            ' Replaces the object that Load, later report forms and Closing will use.
            cnMainFormSQL = Value
        End Set
    End Property
    ''' <summary>
    ''' Filled in Load from the system control record and passed to each report form's
    ''' InitializeForm.
    ''' </summary>
    Protected Property Company() As String
        Get
            Return strCompany
        End Get
        Set(ByVal Value As String)
            strCompany = Value
        End Set
    End Property

#End Region

#Region " Report Menu Procedures "

    ''' <summary>
    ''' Each menu handler passes a fixed report name to ShowReportForm. The text must match a Case
    ''' label in CreateReportForm exactly, or nothing opens; it also becomes the child window's
    ''' Name, so a second click reuses the window.
    ''' </summary>
    Private Sub mnuAssemblyCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAssemblyCodeList.Click
        Call ShowReportForm("Assembly Code List")
    End Sub

    Private Sub mnuBinShelfCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBinShelfCodeList.Click
        Call ShowReportForm("Bin Shelf Code List")
    End Sub

    Private Sub mnuCategoryCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCategoryCodeList.Click
        Call ShowReportForm("Category Code List")
    End Sub

    Private Sub mnuClassCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClassCodeList.Click
        Call ShowReportForm("Class Code List")
    End Sub

    Private Sub mnuComponentCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComponentCodeList.Click
        Call ShowReportForm("Component Code List")
    End Sub

    Private Sub mnuCostCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCostCodeList.Click
        Call ShowReportForm("Cost Code List")
    End Sub

    Private Sub mnuDepartmentCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDepartmentCodeList.Click
        Call ShowReportForm("Department Code List")
    End Sub

    ''' <summary>
    ''' "Employee Reports" has its own form class, frmEmployeeReports, rather than the shared master
    ''' table form.
    ''' </summary>
    Private Sub mnuEmployeeReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployeeReports.Click
        Call ShowReportForm("Employee Reports")
    End Sub

    Private Sub mnuLicenseCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicenseCodeList.Click
        Call ShowReportForm("License Code List")
    End Sub

    ''' <summary>
    ''' The menu is named for location reports but passes "Location Code List", which
    ''' CreateReportForm maps to frmLocationReports.
    ''' </summary>
    Private Sub mnuLocationReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLocationReports.Click
        Call ShowReportForm("Location Code List")
    End Sub

    Private Sub mnuManufacturerCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManufacturerCodeList.Click
        Call ShowReportForm("Manufacturer Code List")
    End Sub

    Private Sub mnuModelCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModelCodeList.Click
        Call ShowReportForm("Model Code List")
    End Sub

    Private Sub mnuCustomerCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustomerCodeList.Click
        Call ShowReportForm("Customer Code List")
    End Sub

    Private Sub mnuPartCodeReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPartCodeReports.Click
        Call ShowReportForm("Part Code List")
    End Sub

    Private Sub mnuPMGroupCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPMGroupCodeList.Click
        Call ShowReportForm("PM Group Code List")
    End Sub

    Private Sub mnuPMGroupScheduleList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPMGroupScheduleList.Click
        Call ShowReportForm("PM Group Schedule List")
    End Sub

    Private Sub mnuPriceLevelList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriceLevelList.Click
        Call ShowReportForm("Price Level List")
    End Sub

    Private Sub mnuReasonCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReasonCodeList.Click
        Call ShowReportForm("Reason Code List")
    End Sub

    Private Sub mnuRepairCodeReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepairCodeReports.Click
        Call ShowReportForm("Repair Code List")
    End Sub

    Private Sub mnuSecurityList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSecurityList.Click
        ' "Security Master List" opens a frmMasterTableReports, like the plain code lists.
        Call ShowReportForm("Security Master List")
    End Sub

    Private Sub mnuTaxCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaxCodeList.Click
        Call ShowReportForm("Tax Code List")
    End Sub

    Private Sub mnuTankCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTankCodeList.Click
        Call ShowReportForm("Tank Code List")
    End Sub

    Private Sub mnuTermsCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTermsCodeList.Click
        Call ShowReportForm("Terms Code List")
    End Sub

    Private Sub mnuTypeFluidList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTypeFluidList.Click
        Call ShowReportForm("Type Fluid Code List")
    End Sub

    Private Sub mnuTrackerOtherCodeList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrackerOtherCodeList.Click
        Call ShowReportForm("Other Code List")
    End Sub

    Private Sub mnuUnitStatusList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitStatusList.Click
        Call ShowReportForm("Unit Status Code List")
    End Sub

    Private Sub mnuVendorCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVendorCodeList.Click
        Call ShowReportForm("Vendor Code List")
    End Sub

    Private Sub mnuInventoryMasterList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInventoryMasterList.Click
        Call ShowReportForm("Inventory Master Reports")
    End Sub

    Private Sub mnuPurchaseOrderReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPurchaseOrderReports.Click
        Call ShowReportForm("Purchase Order Reports")
    End Sub

    Private Sub mnuAdjustmentReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdjustmentReports.Click
        Call ShowReportForm("Adjustment Reports")
    End Sub

    Private Sub mnuReturnInventoryReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReturnInventoryReports.Click
        Call ShowReportForm("Return Inventory Reports")
    End Sub

    Private Sub mnuTransferReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransferReports.Click
        Call ShowReportForm("Transfer Inventory Reports")
    End Sub

    Private Sub mnuSuppliesReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSuppliesReports.Click
        ' "Supplies Report" is singular here and in CreateReportForm's Case label, which maps it
        ' to frmSuppliesInventoryReports.
        Call ShowReportForm("Supplies Report")
    End Sub

    Private Sub mnuInventoryTransactionReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInventoryTransactionReports.Click
        Call ShowReportForm("Inventory Transaction Reports")
    End Sub

    Private Sub mnuQuickReceiptInventoryReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickReceiptInventoryReports.Click
        Call ShowReportForm("Quick Receive Inventory Reports")
    End Sub

    Private Sub mnuInvoiceReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInvoiceReports.Click
        Call ShowReportForm("Invoice Reports")
    End Sub

    Private Sub mnuTireInventoryReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireInventoryReports.Click
        Call ShowReportForm("Tire Inventory Reports")
    End Sub

    Private Sub mnuTireDefinitionList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireDefinitionList.Click
        Call ShowReportForm("Tire Definition Code List")
    End Sub

    Private Sub mnuTireLocationList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireLocationList.Click
        ' The string is passed as written and must equal CreateReportForm's Case label character
        ' for character.
        Call ShowReportForm("Tire Loctaion Code List")
    End Sub

    Private Sub mnuTireManufacturerList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireManufacturerList.Click
        Call ShowReportForm("Tire Manufacturer Code List")
    End Sub

    Private Sub mnuUnitComponentReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitComponentReports.Click
        Call ShowReportForm("Unit Component List")
    End Sub

    Private Sub mnuUnitMasterReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitMasterReports.Click
        Call ShowReportForm("Unit Master List")
    End Sub

    Private Sub mnuUnitMeterReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitMeterReport.Click
        Call ShowReportForm("Unit Meter Report")
    End Sub

    Private Sub mnuUnitPMScheduleReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPMScheduleReports.Click
        Call ShowReportForm("Unit PM Schedule List")
    End Sub

    Private Sub mnuUnitPartsReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPartsReports.Click
        Call ShowReportForm("Unit Parts List")
    End Sub

    Private Sub mnuUnitPictureList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPictureList.Click
        Call ShowReportForm("Unit Picture Reports")
    End Sub

    Private Sub mnuUnitRecurringChargeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitRecurringChargeList.Click
        Call ShowReportForm("Unit Recurring Charge List")
    End Sub

    Private Sub mnuUnitLicenseReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitLicenseReports.Click
        ' The ampersand is part of the report name and of the child's Name, not a menu
        ' accelerator. CreateReportForm maps it to frmUnitLicenseReports.
        Call ShowReportForm("Unit License & Permit Reports")
    End Sub

    Private Sub mnuUnitStatisticsReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitStatisticsReport.Click
        ' "Unit Statistics Reports" is listed with the master code lists in CreateReportForm, so
        ' it opens a frmMasterTableReports.
        Call ShowReportForm("Unit Statistics Reports")
    End Sub

    Private Sub mnuUnitTicklerList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitTicklerList.Click
        Call ShowReportForm("Unit Tickler List")
    End Sub

    Private Sub mnuFluidTicketReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFluidTicketReports.Click
        Call ShowReportForm("Fluid Ticket Reports")
    End Sub

    Private Sub mnuRepairOrderReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepairOrderReports.Click
        Call ShowReportForm("Repair Order Reports")
    End Sub


    Private Sub mnuTimeTrackerRpts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTimeTrackerRpts.Click
        Call ShowReportForm("Time Tracker Reports")
    End Sub

    Private Sub mnuTrackerReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrackerReports.Click
        Call ShowReportForm("Unit Tracker Reports")
    End Sub

    Private Sub mnuJobCodeList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuJobCodeList.Click
        Call ShowReportForm("Job Code List")
    End Sub

    Private Sub mnuOperatingCostReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOperatingCostReports.Click
        Call ShowReportForm("Operating Cost Reports")
    End Sub

    Private Sub mnuUnitCostAnalysisRpt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnitCostAnalysisRpt.Click
        Call ShowReportForm("Unit Cost Analysis Reports")
    End Sub

    Private Sub mnuMaintenanceAnalysisReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMaintenanceAnalysisReports.Click
        Call ShowReportForm("Maintenance Analysis Reports")
    End Sub

    Private Sub mnuPartUsageReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPartUsageReport.Click
        Call ShowReportForm("Part Usage Report")
    End Sub

    Private Sub mnuSalesTaxReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesTaxReport.Click
        Call ShowReportForm("Sales Tax Reports")
    End Sub

    Private Sub mnuUnitMaintenanceRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnitMaintenanceRecord.Click
        Call ShowReportForm("Unit Maintenance Record")
    End Sub

    ''' <summary>
    ''' Maps to frmPreTripInspectionReports.
    ''' </summary>
    Private Sub mnuPreTripInspectionReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreTripInspectionReport.Click
        Call ShowReportForm("Pre Trip Inspection List")
    End Sub
    ''' <summary>
    ''' Maps to frmUnitWarrantyReports.
    ''' </summary>
    Private Sub mnuUnitWarrantyReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnitWarrantyReport.Click
        Call ShowReportForm("Unit Warranty Reports")
    End Sub
#End Region

#Region " Form General Procedures "
    ''' <summary>
    ''' Reads the module flags from the ini file and disables the report menu items of modules that
    ''' are not present. It is called once from Load, after the menus have been built.
    ''' </summary>
    Private Sub SetSecurity()
        Dim lngErrCode As Integer = 0
        Dim blnHasPrint As Boolean = False
        Dim clsIniFile As clsIniFile
        Dim strFilePath As String

        clsIniFile = New clsIniFile
        strFilePath = System.Reflection.Assembly.GetExecutingAssembly.Location

        ' When the key fails to validate, nothing in this block runs. The module flags keep their
        ' False defaults, but no menu item is disabled.
        If clsIniFile.ValidateKey Then

            'Set the Global Options
            Me.HasInventoryModule = clsIniFile.HasInventory
            Me.HasTireModule = clsIniFile.HasTireModule
            Me.HasTrackerModule = clsIniFile.HasTrackerModule
            ' Without inventory, seven inventory-related menu items are disabled, including the
            ' bin shelf code list.
            If Not Me.HasInventoryModule Then
                mnuInventoryMasterList.Enabled = False
                mnuReturnInventoryReports.Enabled = False
                mnuAdjustmentReports.Enabled = False
                mnuSuppliesReports.Enabled = False
                mnuTransferReports.Enabled = False
                mnuPurchaseOrderReports.Enabled = False
                mnuBinShelfCodeList.Enabled = False
            End If
            ' Without the tire module, the tire definition, inventory, location and manufacturer
            ' reports are disabled.
            If Not Me.HasTireModule Then
                mnuTireDefinitionList.Enabled = False
                mnuTireInventoryReports.Enabled = False
                mnuTireLocationList.Enabled = False
                mnuTireManufacturerList.Enabled = False
            End If
            ' Without the tracker module, the tracker other code list, unit tracker reports and
            ' job code list are disabled.
            If Not Me.HasTrackerModule Then
                mnuTrackerOtherCodeList.Enabled = False
                mnuTrackerReports.Enabled = False
                mnuJobCodeList.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds one report window for a report name. It picks the form class, initializes it with the
    ''' shared connection and company, copies the tracker flag, name, security ID and help path onto
    ''' it, makes it an MDI child and shows it. Errors are shown in frmDisplayError and do not
    ''' propagate to ShowReportForm.
    ''' </summary>
    Private Sub CreateReportForm(ByVal strFormName As String)
        Dim clsProjectForm As frmRptStandard

        Try

            ' Select Case takes the first Case that matches. An unknown name reaches Case Else and
            ' leaves without creating a form.
            Select Case strFormName
                ' All of these names share the frmMasterTableReports class. Each still gets its
                ' own window, because ShowReportForm looks windows up by the Name assigned below.
                Case "Assembly Code List", _
                     "Bin Shelf Code List", _
                     "Category Code List", _
                     "Class Code List", _
                     "Component Code List", _
                     "Cost Code List", _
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

                    clsProjectForm = New frmMasterTableReports

                Case "Adjustment Reports"
                    clsProjectForm = New frmAdjustmentReports

                Case "Employee Reports"
                    clsProjectForm = New frmEmployeeReports

                Case "Fluid Ticket Reports"
                    clsProjectForm = New frmFluidTicketReports

                Case "Inventory Master Reports"
                    clsProjectForm = New frmInventoryMasterReports

                Case "Invoice Reports"
                    clsProjectForm = New frmInvoiceReports

                Case "Inventory Transaction Reports"
                    clsProjectForm = New frmInventoryTransactionReports

                Case "Tank Code List"
                    clsProjectForm = New frmMasterTableReports

                Case "Location Code List"
                    clsProjectForm = New frmLocationReports

                Case "Customer Code List"

                    clsProjectForm = New frmCustomerCodeReports
                Case "Job Code List"
                    clsProjectForm = New frmJobCodeReports

                Case "Maintenance Analysis Reports"
                    clsProjectForm = New frmMaintenanceAnalysisReports

                Case "Operating Cost Reports"
                    clsProjectForm = New frmOperatingCostAnalysisReports

                Case "Part Code List"
                    clsProjectForm = New frmPartReports

                Case "Part Usage Report"
                    clsProjectForm = New frmPartUsageReports

                Case "Pre Trip Inspection List"
                    clsProjectForm = New frmPreTripInspectionReports

                Case "Purchase Order Reports"
                    clsProjectForm = New frmPurchaseOrderReports

                Case "Quick Receive Inventory Reports"
                    clsProjectForm = New frmQuickReceiveInventoryReports

                Case "Repair Code List"
                    clsProjectForm = New frmRepairCodeReports

                Case "Return Inventory Reports"
                    clsProjectForm = New frmReturnInventoryReports

                Case "Repair Order Reports"
                    clsProjectForm = New frmRepairOrderReports

                Case "Sales Tax Reports"
                    clsProjectForm = New frmSalesTaxReports

                Case "Security Master List"
                    clsProjectForm = New frmMasterTableReports

                Case "Supplies Report"
                    clsProjectForm = New frmSuppliesInventoryReports

                Case "Time Tracker Reports"
                    clsProjectForm = New frmTimeTrackerReports

                Case "Tire Inventory Reports"
                    clsProjectForm = New frmTireInventoryReports

                Case "Type Fluid Code List"
                    clsProjectForm = New frmMasterTableReports

                Case "Transfer Inventory Reports"
                    clsProjectForm = New frmTransferInventoryReports

                Case "Unit Component List"
                    clsProjectForm = New frmUnitComponentReports

                Case "Unit Cost Analysis Reports"
                    clsProjectForm = New frmUnitCostAnalysisReports

                Case "Unit License & Permit Reports"
                    clsProjectForm = New frmUnitLicenseReports

                Case "Unit Master List"
                    clsProjectForm = New frmUnitMasterReports

                Case "Unit Maintenance Record"
                    clsProjectForm = New frmUnitMaintenanceRecord

                Case "Unit Meter Report"
                    clsProjectForm = New frmUnitMeterReports

                Case "Unit PM Schedule List"
                    clsProjectForm = New frmUnitPMReports

                Case "Unit Parts List"
                    clsProjectForm = New frmUnitPartsReports

                Case "Unit Picture Reports"
                    clsProjectForm = New frmUnitPictureReports

                Case "Unit Recurring Charge List"
                    clsProjectForm = New frmUnitRecurringChargeReports

                Case "Unit Tickler List"
                    clsProjectForm = New frmUnitTicklerReports

                Case "Unit Tracker Reports"
                    clsProjectForm = New frmUnitTrackerReports

                Case "Unit Status Code List"
                    clsProjectForm = New frmMasterTableReports

                Case "Unit Warranty Reports"
                    clsProjectForm = New frmUnitWarrantyReports

                Case "Vendor Code List"
                    clsProjectForm = New frmVendorReports

                Case Else
                    ' Exit Sub inside Try still runs Finally, so the cursor is reset even when the
                    ' name is unknown.
                    Exit Sub

            End Select

            ' The connection arrives through the SQLConnection getter, so it is opened if it is
            ' Closed or Broken. The company name is the one cached in Load. This happens before
            ' the form has an MDI parent or is shown.
            clsProjectForm.InitializeForm(SQLConnection, Company)
            clsProjectForm.HasTracker = Me.HasTrackerModule

            ' Name is the key ShowReportForm compares against, so it must equal the requested
            ' report name exactly for the window to be reused.
            clsProjectForm.Name = strFormName
            ' The form must be an MDI child before Show so that it opens inside this desktop.
            clsProjectForm.MdiParent = Me
            clsProjectForm.SecurityID = SecurityID

            clsProjectForm.HelpPath = strHelpPath

            ' Showing the child activates it, which raises MdiChildActivate and moves its toolbar
            ' into Panel1.
            clsProjectForm.Show()

        Catch SQLEx As SqlException
            ' Failures from the constructor, InitializeForm or Show are caught here, so
            ' ShowReportForm does not see them.
            Dim frmDisplayError As New frmDisplayError

            frmDisplayError.SQLError = SQLEx
            frmDisplayError.ShowDialog()

        Catch ex As Exception
            Dim frmDisplayError As New frmDisplayError

            frmDisplayError.SystemError = ex
            frmDisplayError.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Keeps at most one window per report name. An open child whose Name equals strFormName is
    ''' brought forward and the method returns; otherwise CreateReportForm builds a new one. For
    ''' example, choosing Vendor Code List twice creates frmVendorReports once, and the second click
    ''' only brings that window to the front.
    ''' </summary>
    Private Sub ShowReportForm(ByVal strFormName As String)
        Dim objWork As Form

        Try

            ' The wait cursor covers the search and the form creation. It is reset both here in
            ' Finally and in CreateReportForm's Finally.
            Cursor = Cursors.WaitCursor

            For Each objWork In MdiChildren

                ' The comparison is against the Name that CreateReportForm set. A child with a
                ' different Name never matches.
                If objWork.Name = strFormName Then
                    ' TopMost together with BringToFront puts the existing window above the
                    ' others.
                    objWork.TopMost = True
                    objWork.BringToFront()
                    ' Leaving from inside Try still runs Finally, so the wait cursor is cleared.
                    Exit Sub
                End If
            Next
            Call CreateReportForm(strFormName)

        Catch SQLEx As SqlException
            ' CreateReportForm handles its own errors, so these handlers cover failures in the
            ' search over MdiChildren.
            Dim frmDisplayError As New frmDisplayError

            frmDisplayError.SQLError = SQLEx
            frmDisplayError.ShowDialog()

        Catch Ex As Exception
            Dim frmDisplayError As New frmDisplayError

            frmDisplayError.SystemError = Ex
            frmDisplayError.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


#End Region

#Region " Help Procedures"

    ''' <summary>
    ''' Reconfigures HelpProvider1 for this form on every help request from the current HelpPath.
    ''' Help is switched on, the namespace is set to that path, and navigation is set to the keyword
    ''' index at the "Desktop" keyword. Any exception is shown as a plain message box rather than
    ''' through frmDisplayError.
    ''' </summary>
    Private Sub frmMain_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try

            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Desktop")
        Catch ex As System.Exception

            MessageBox.Show(ex.Message)

        Finally
            ' Resets the cursor even though this handler never sets a wait cursor.
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
