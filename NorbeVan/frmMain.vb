' Acts as the MDI main window. On load it reads the company name for the caption, connects four
' security table objects to the shared SQL connection, applies security and runs start-up checks.
' On close it deletes this workstation's row from UserTable and closes the connection. Whenever
' the active child changes, the child's own toolbar is moved into Panel1, with the child's Tag
' choosing how. Toolbar buttons and lookup messages whose ids match eTableLookups values are both
' routed by calling PerformClick on existing menu items, and report menu items each pass a fixed
' title to ShowReportForm. Several properties are read during Load, so they must be set before the
' form is shown.
#Region " Imports "

Imports System.Math
Imports System.ComponentModel
Imports GarroRo
Imports FWShared.Utility
Imports FWControls.UtilityControls

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here. The system control table is read through the SQLConnection property,
    ''' whose getter opens the connection when it is closed. Only afterwards are the four security
    ''' objects handed the raw cnMainFormSQL field, which is the same connection object the getter
    ''' has just tried to open. SystemID and SQLConnection therefore have to be assigned before the
    ''' form loads.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsForm As New clsSystemControlTable
        With clsForm
            .SQLConnection = Me.SQLConnection
            .SystemID = Me.SystemID
            .InitializeClass()
            ' The record set is loaded in browse mode and fldStrCompanyName is read from it
            ' straight after, so the caption and the Company property reflect the company stored
            ' in the system control table at load time.
            .LoadRecordSet(FWShared.eLookType.eBrowse)
            strCompany = .fldStrCompanyName
            Me.Text = "DrabeDex VB.Net - " & strCompany
            ' The main toolbar starts with zero records and in disabled mode, since no child form
            ' is open yet; MdiChildActivate later replaces it with each child's own toolbar.
            MainToolBar.RecordCount = 0
            MainToolBar.FormMode = FWShared.eFormMode.DisabledMode
        End With
        'Get some smaller classes created
        With clsReports
            ' Each of the four security table objects already exists from its field initializer,
            ' so Load only supplies the connection and calls InitializeClass, the same pattern
            ' repeated for the other three below.
            .SQLConnection = cnMainFormSQL
            .InitializeClass()
        End With

        'Create the class.
        With clsPermission
            .SQLConnection = cnMainFormSQL
            .InitializeClass()
        End With

        'Create the class.
        With clsUtilities
            .SQLConnection = cnMainFormSQL
            .InitializeClass()
        End With
        'Create the class.
        With clsOther
            .SQLConnection = cnMainFormSQL
            .InitializeClass()
        End With
        ' This is evaluated once, during Load, so HasFuelPumpInterface has to be True before the
        ' form loads for fluid ticket import to be enabled; setting the property later does not
        ' change the menu item from here.
        mnuImportFluidTickets.Enabled = HasFuelPumpInterface
        ' SetSecurity runs only after all four security objects have been initialized, and
        ' PreProcessMessage calls it again when the security-change message arrives.
        SetSecurity()

        'Just to get the focus and to check for Backups or Shrink the database
        MainToolBar.Focus()
        StartUpCheck()
    End Sub

    ''' <summary>
    ''' The form removes this workstation from UserTable and then closes the connection. SQL errors
    ''' and other exceptions are shown in an error dialog rather than rethrown, and e.Cancel is
    ''' never set, so the form still closes. The Finally block restores the cursor and closes the
    ''' connection if a failure happened before it was released.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim cmdLogOffUser As New SqlClient.SqlCommand
        Dim ChildControl As Object
        Dim ActiveChild As Form

        'Remove the user from the user table
        Try
            ' Going through the SQLConnection getter rather than the field means a closed or
            ' broken connection is reopened before the delete runs.
            cmdLogOffUser.Connection = SQLConnection
            cmdLogOffUser.CommandText = "Delete From UserTable Where Workstation = @Workstation"
            ' SqlConnection.WorkstationId comes from the connection string's Workstation ID or,
            ' failing that, the local computer name. As a result, every UserTable row carrying
            ' that workstation value is deleted, not only the current user's row.
            cmdLogOffUser.Parameters.AddWithValue("@Workstation", SQLConnection.WorkstationId)
            cmdLogOffUser.ExecuteNonQuery()
            ' The field is cleared after closing so that the IsNothing check in Finally skips a
            ' second Close on the normal path.
            cnMainFormSQL.Close()
            cnMainFormSQL = Nothing

            For Each ActiveChild In Me.MdiChildren
                ActiveChild = Nothing
            Next
            For Each ChildControl In Me.Controls
                ChildControl = Nothing
            Next
        Catch SQLEx As SqlClient.SqlException
            Dim dlg As New FWShared.frmDisplayError
            dlg.SQLError = SQLEx
            dlg.ShowDialog()
        Catch ex As Exception
            Dim dlg As New FWShared.frmDisplayError
            dlg.SystemError = ex
            dlg.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
            ' This branch finds a live connection only when an exception was thrown before the
            ' field was cleared, for example when the delete itself fails, and the connection is
            ' closed here instead.
            If IsNothing(cnMainFormSQL) = False Then
                cnMainFormSQL.Close()
            End If
        End Try
    End Sub


#Region " Form Level Declarations "
    ''' <summary>
    ''' All four objects are created when the form is constructed, so they exist before Load runs;
    ''' Load then connects and initializes them, and WithEvents lets this form handle any events
    ''' they raise.
    ''' </summary>
    Private WithEvents clsPermission As New clsSecurityPermissionTable
    Private WithEvents clsOther As New clsSecurityOtherTable
    Private WithEvents clsReports As New clsSecurityReportsTable
    Private WithEvents clsUtilities As New clsSecurityUtilitiesTable

#End Region

#Region " Form Event Handlers "

    ''' <summary>
    ''' The child's Tag string, not its type, selects the branch. A child whose Tag matches neither
    ''' case leaves Panel1 holding whatever toolbar it already had. When no child is active, a
    ''' fresh, empty FWToolbar is docked instead so the panel is never left with a stale child's
    ''' toolbar.
    ''' </summary>
    Private Sub frmMain_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        'On Child form switch, remove the toolbar from the panel
        '  and add the appropriate tool bar back in
        Dim frmChild As TordaNo.frmStandard
        Dim iCount As Integer
        Dim rptChild As FWReportForms.frmRptStandard
        Dim rptCount As Integer
        Dim Toolbar As FWControls.FWToolbar
        Dim strType As Object

        'go through the toolbar objects individually and set custom buttons
        If IsNothing(ActiveMdiChild) = False Then
            ' Tag is held as Object and compared with the string cases below, so an untagged child
            ' (Tag Nothing) matches neither case.
            strType = ActiveMdiChild.Tag
            Select Case strType
                Case "frmStandard"
                    iCount = Panel1.Controls.Count
                    ' CType throws if a form is tagged "frmStandard" but is not an
                    ' TordaNo.frmStandard, so the Tag and the form's type must agree.
                    frmChild = CType(ActiveMdiChild, TordaNo.frmStandard)
                    With frmChild
                        'First clear all the dockable trash
                        Panel1.Controls.Clear()
                        'Add the toolbar to the form
                        Panel1.Controls.Add(frmChild.FormToolBar)
                        'dock it, no delete from the panel
                        .FormToolBar.Dock = DockStyle.Top
                        ' Standard forms get FocusCriteria on their toolbar, while report forms
                        ' instead refocus their own ActiveControl further down.
                        .FormToolBar.FocusCriteria()
                    End With
                Case "frmReport"
                    rptCount = Panel1.Controls.Count
                    ' As with standard forms, a child tagged "frmReport" must really be an
                    ' FWReportForms.frmRptStandard, or this CType throws.
                    rptChild = CType(ActiveMdiChild, FWReportForms.frmRptStandard)
                    With rptChild
                        'First clear all the dockable trash
                        Panel1.Controls.Clear()
                        'Add the toolbar to the form
                        Panel1.Controls.Add(rptChild.FormToolBar)
                        'dock it, no delete from the panel
                        .FormToolBar.Dock = DockStyle.Top
                        ' A report child may not have an active control yet, so focus is restored
                        ' only when one exists.
                        If IsNothing(rptChild.ActiveControl) = False Then
                            rptChild.ActiveControl.Focus()
                        End If
                    End With
            End Select
            'Get a blank toolbar on the form
        Else
            ' A new toolbar is created on every activation with no active child; the earlier one
            ' is only detached from the panel by Clear below.
            Toolbar = New FWControls.FWToolbar
            Panel1.Controls.Clear()
            Panel1.Controls.Add(Toolbar)
            Toolbar.Dock = DockStyle.Top
            Toolbar.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Each button is matched by its Tag and reuses the matching menu item's Click handler through
    ''' PerformClick, so a button and its menu item open the same form by the same code path. Any
    ''' tag not listed, including a button with no tag at all, falls through to Case Else.
    ''' </summary>
    Private Sub tbDisplayForms_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbDisplayForms.ButtonClick

        Select Case e.Button.Tag
            Case "cmdUnitMaster"
                'Display the selected menu
                mnuUnitMasterTable.PerformClick()

            Case "cmdRepairOrders"
                'Display the Tool Box
                mnuRepairOrders.PerformClick()

            Case "cmdFluidTickets"
                mnuFluidTicketEntry.PerformClick()

            Case "cmdInventory"
                mnuInventoryMasterTable.PerformClick()

            Case "cmdTires"
                mnuTireInventoryTable.PerformClick()

            Case "cmdMaintenanceHistory"
                mnuMaintenanceHistory.PerformClick()

            Case Else
                ' Due PMs is the default target, so a new button added without a matching case
                ' here will open Due PMs.
                mnuDuePMs.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' The handler configures HelpProvider1 on each help request (F1): the help file comes from the
    ''' HelpPath property, lookup goes through the keyword index, and the keyword is "Desktop". An
    ''' error while setting these is shown as a message box, and the cursor is reset in every case.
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
            Cursor = Cursors.Default
        End Try
    End Sub


#End Region

#Region " Toolbar Event Handlers "

    ''' <summary>
    ''' Messages are matched by their numeric id. The fixed id refreshes security, and each
    ''' eTableLookups value opens the matching table form by clicking its menu item, but only while
    ''' that item is enabled, so a lookup request cannot open a form whose menu item is currently
    ''' disabled. No return value is ever assigned, so the function returns False, the Boolean
    ''' default, for every message, handled or not.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean

        Select Case msg.Msg
            ' This case is tested before the lookup cases; any id that matches neither it nor an
            ' eTableLookups value below is ignored.
            Case 12345678
                'Global message id posted to ALL forms and apps when a security setting has changed
                SetSecurity()

            ' From here on msg.Msg is compared with the integer values of eTableLookups, so those
            ' enum values serve as message ids for this form.
            Case FWShared.eTableLookups.eAssemblyCodeTable
                If mnuAssemblyCodeTable.Enabled Then
                    mnuAssemblyCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eBinShelfTable
                If mnuBinShelfCodeTable.Enabled Then
                    mnuBinShelfCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eCategoryCodeTable
                If mnuCategoryCodeTable.Enabled Then
                    mnuCategoryCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eClassCodeTable
                If mnuClassCodeTable.Enabled Then
                    mnuClassCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eComponentCodeTable
                If mnuComponentCodeTable.Enabled Then
                    mnuComponentCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eCostCodeTable
                If mnuCostCodeTable.Enabled Then
                    mnuCostCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eCustomerCodeTable
                If mnuCustomerCodeTable.Enabled Then
                    mnuCustomerCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eDepartmentCodeTable
                If mnuDepartmentCodeTable.Enabled Then
                    mnuDepartmentCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eEmployeeMasterTable
                If mnuEmployeeMasterTable.Enabled Then
                    mnuEmployeeMasterTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eJobCodeTable
                If mnuJobCodeTable.Enabled Then
                    mnuJobCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eLicenseTypeCodeTable
                If mnuLicenseTypeCodeTable.Enabled Then
                    mnuLicenseTypeCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eLocationCodeTable
                If mnuLocationCodeTable.Enabled Then
                    mnuLocationCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eManufacturerCodeTable
                If mnuManufacturerCodeTable.Enabled Then
                    mnuManufacturerCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eModelCodeTable
                If mnuModelCodeTable.Enabled Then
                    mnuModelCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.ePartCodeTable
                If mnuPartCodeTable.Enabled Then
                    mnuPartCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.ePMGroupCodeTable
                If mnuPMGroupCodeTable.Enabled Then
                    mnuPMGroupCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.ePriceLevelTable
                If mnuPriceLevelTable.Enabled Then
                    mnuPriceLevelTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eReasonCodeTable
                If mnuReasonCodeTable.Enabled Then
                    mnuReasonCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eRepairCodeTable
                If mnuRepairCodeTable.Enabled Then
                    mnuRepairCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eTankCodeTable
                If mnuTankCodeTable.Enabled Then
                    mnuTankCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eTaxCodeTable
                If mnuTaxCodeTable.Enabled Then
                    mnuTaxCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eTermsCodeTable
                If mnuTermsCodeTable.Enabled Then
                    mnuTermsCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eTireDefinitionTable
                If mnuTireDefinitionCodeTable.Enabled Then
                    mnuTireDefinitionCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eTireLocationTable
                If mnuTireLocationCodeTable.Enabled Then
                    mnuTireLocationCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eTireManufacturerTable
                If mnuTireManufactuerCodeTable.Enabled Then
                    mnuTireManufactuerCodeTable.PerformClick()
                End If

            ' The tire master lookup opens the tire inventory table form, the same menu item that
            ' the toolbar's cmdTires button clicks.
            Case FWShared.eTableLookups.eTireMasterTable
                If mnuTireInventoryTable.Enabled Then
                    mnuTireInventoryTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eTrackerOtherCodeTable
                If mnuTrackerOtherCodeTable.Enabled Then
                    mnuTrackerOtherCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eTypeFluidCodeTable
                If mnuTypeFluidCodeTable.Enabled Then
                    mnuTypeFluidCodeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eUnitMasterTable
                If mnuUnitMasterTable.Enabled Then
                    mnuUnitMasterTable.PerformClick()
                End If

            ' The unit status lookup maps to mnuUnitStatusTable, whose name drops the word Code
            ' used by the enum value.
            Case FWShared.eTableLookups.eUnitStatusCodeTable
                If mnuUnitStatusTable.Enabled Then
                    mnuUnitStatusTable.PerformClick()
                End If

            ' The unit detail lookups from here down (charges, components, licenses, meters,
            ' parts, pictures, PM schedule, ticklers) each open the matching unit sub-table form;
            ' eUnitCharges, for example, opens the recurring charge table.
            Case FWShared.eTableLookups.eUnitCharges
                If mnuUnitRecurringChargeTable.Enabled Then
                    mnuUnitRecurringChargeTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eUnitComponents
                If mnuUnitComponentTable.Enabled Then
                    mnuUnitComponentTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eUnitLicenses
                If mnuUnitLicenseTable.Enabled Then
                    mnuUnitLicenseTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eUnitMeters
                If mnuUnitMeterTable.Enabled Then
                    mnuUnitMeterTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eUnitParts
                If mnuUnitPartsTable.Enabled Then
                    mnuUnitPartsTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eUnitPictures
                If mnuUnitPictureTable.Enabled Then
                    mnuUnitPictureTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eUnitPMSched
                If mnuUnitPMScheduleTable.Enabled Then
                    mnuUnitPMScheduleTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eUnitTicklers
                If mnuUnitTicklerTable.Enabled Then
                    mnuUnitTicklerTable.PerformClick()
                End If

            Case FWShared.eTableLookups.eVendorCodeTable
                If mnuVendorCodeTable.Enabled Then
                    mnuVendorCodeTable.PerformClick()
                End If

        End Select

    End Function

#End Region

#Region " Utility Routines "
    ''' <summary>
    ''' Maps a menu item's text to a table name prefix for the basic code table forms. The text must
    ''' match exactly, including the leading ampersand accelerator. For example, "&amp;Cost Code
    ''' Table" gives "Cost", while "Cost Code Table" or a table not listed here, such as Customer,
    ''' Job or Vendor, gives a zero-length string, so an empty result means the text matched none of
    ''' the fifteen cases.
    ''' </summary>
    Private Function GetBasicMasterTableFieldName(ByVal strMenuText As String) As String
        'With these forms we can base the table name off of the menu's text
        Select Case strMenuText
            Case "&Assembly Code Table"
                Return ("Assembly")
            Case "&Bin Shelf Code Table"
                Return ("BinShelf")
            Case "&Category Code Table"
                Return ("Category")
            Case "&Class Code Table"
                Return ("Class")
            Case "&Component Code Table"
                Return ("Component")
            Case "&Cost Code Table"
                Return ("Cost")
            Case "&Department Code Table"
                Return ("Department")
            Case "&License Type Code Table"
                Return ("LicenseType")
            Case "&Manufacturer Code Table"
                Return ("Manufacturer")
            Case "&Model Code Table"
                Return ("Model")
            Case "&PM Group Code Table"
                Return ("PMGroup")
            Case "&Reason Code Table"
                Return ("Reason")
            Case "&Terms Code Table"
                Return ("Terms")
            ' Multi-word names collapse to one word without spaces: "&Tire Definition Code Table"
            ' gives "TireDefinition" and "&PM Group Code Table" gives "PMGroup".
            Case "&Tire Definition Code Table"
                Return ("TireDefinition")
            Case "&Tire Manufacturer Code Table"
                Return ("TireManufacturer")
            Case Else
                Return (Space(0))
        End Select
    End Function
#End Region

#Region " Menu Arranging "
    ''' <summary>
    ''' The windows are always cascaded; this handler offers no tile or icon layout.
    ''' </summary>
    Private Sub mnuArrangeWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuArrangeWindows.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

#End Region

    ''' <summary>
    ''' This property and those after it are plain wrappers over fields, with no validation or
    ''' change notification, so a new value only takes effect wherever the form next reads the
    ''' field.
    ''' </summary>
    Public Property HasInventoryModule() As Boolean
        Get
            Return (bHasInventory)
        End Get
        Set(ByVal Value As Boolean)
            bHasInventory = Value
        End Set
    End Property

    Public Property HasTireModule() As Boolean
        Get
            Return (bHasTireModule)
        End Get
        Set(ByVal Value As Boolean)
            bHasTireModule = Value
        End Set
    End Property

    Public Property HasTrackerModule() As Boolean
        Get
            Return (bHasTrackerModule)
        End Get
        Set(ByVal Value As Boolean)
            bHasTrackerModule = Value
        End Set
    End Property

    ''' <summary>
    ''' Read once in Load to enable fluid ticket import, so it has to be set before the form is
    ''' shown.
    ''' </summary>
    Public Property HasFuelPumpInterface() As Boolean
        Get
            Return (bHasFuelPumpInterface)
        End Get
        Set(ByVal Value As Boolean)
            bHasFuelPumpInterface = Value
        End Set
    End Property

    Public Property HasMultiCompany() As Boolean
        Get
            Return (bHasMultiCompany)
        End Get
        Set(ByVal Value As Boolean)
            bHasMultiCompany = Value
        End Set
    End Property

    ''' <summary>
    ''' Read into HelpProvider1 on each help request, so a change takes effect at the next F1.
    ''' </summary>
    Public Property HelpPath() As String
        Get
            Return (strHelpPath)
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return (strUserName)
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Public Property SecurityID() As Integer
        Get
            Return (lngSecurityID)
        End Get
        Set(ByVal Value As Integer)
            lngSecurityID = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed to the system control table in Load, so it must be set before the form loads for the
    ''' company name to come from the right system.
    ''' </summary>
    Public Property SystemID() As Integer
        Get
            Return (intSystemID)
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter opens the connection on demand when a connection string is set and the state is
    ''' Closed or Broken; in any other state, such as Open, it returns the connection unchanged. The
    ''' setter only stores the reference, so Load, the security objects and Closing all share this
    ''' one connection object, and Closing is where it is closed and the field cleared.
    ''' </summary>
    Public Property SQLConnection() As SqlClient.SqlConnection
        Get
            If cnMainFormSQL.ConnectionString <> Space(0) Then
                Select Case cnMainFormSQL.State
                    Case ConnectionState.Broken, ConnectionState.Closed
                        cnMainFormSQL.Open()
                End Select
            End If
            Return (cnMainFormSQL)
        End Get
        Set(ByVal Value As SqlClient.SqlConnection)
            cnMainFormSQL = Value
        End Set
    End Property

    ''' <summary>
    ''' This property is Protected, so only this form and derived classes can use it; Load fills its
    ''' backing field from the system control table.
    ''' </summary>
    Protected Property Company() As String
        Get
            Return strCompany
        End Get
        Set(ByVal Value As String)
            strCompany = Value
        End Set
    End Property

    Public Property CheckDuePMs() As Boolean
        Get
            Return (bCheckDuePMs)
        End Get
        Set(ByVal Value As Boolean)
            bCheckDuePMs = Value
        End Set
    End Property

    Public Property CreateRecurringCharges() As Boolean
        Get
            Return (bCreateRecurringCharges)
        End Get
        Set(ByVal Value As Boolean)
            bCreateRecurringCharges = Value
        End Set
    End Property

    ''' <summary>
    ''' BackupDatabase reads and writes bBackupMessage and ShrinkDatabase below uses bShrinkMessage,
    ''' so code that reads those fields directly sees the same values.
    ''' </summary>
    Public Property BackupDatabase() As Boolean
        Get
            Return (bBackupMessage)
        End Get
        Set(ByVal Value As Boolean)
            bBackupMessage = Value
        End Set
    End Property

    Public Property ShrinkDatabase() As Boolean
        Get
            Return (bShrinkMessage)
        End Get
        Set(ByVal Value As Boolean)
            bShrinkMessage = Value
        End Set
    End Property
#Region "Menu Handlers"
    ''' <summary>
    ''' The report handlers differ only in the title passed to ShowReportForm; that string is the
    ''' only thing identifying the report, so it must stay exactly as ShowReportForm expects it.
    ''' </summary>
    Private Sub mnuAssemblyCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAssemblyCodeList.Click
        ShowReportForm("Assembly Code List")
    End Sub

    Private Sub mnuBinShelfCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBinShelfCodeList.Click
        ShowReportForm("Bin Shelf Code List")
    End Sub

    Private Sub mnuCategoryCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCategoryCodeList.Click
        ShowReportForm("Category Code List")
    End Sub

    Private Sub mnuClassCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClassCodeList.Click
        ShowReportForm("Class Code List")
    End Sub

    Private Sub mnuComponentCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComponentCodeList.Click
        ShowReportForm("Component Code List")
    End Sub

    Private Sub mnuCostCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCostCodeList.Click
        ShowReportForm("Cost Code List")
    End Sub

    Private Sub mnuDepartmentCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDepartmentCodeList.Click
        ShowReportForm("Department Code List")
    End Sub

    Private Sub mnuEmployeeReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployeeReports.Click
        ShowReportForm("Employee Reports")
    End Sub

    Private Sub mnuLicenseCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicenseCodeList.Click
        ShowReportForm("License Code List")
    End Sub

    ''' <summary>
    ''' The location menu passes "Location Code List" rather than a reports title, so a menu item's
    ''' name and the title it passes need not match.
    ''' </summary>
    Private Sub mnuLocationReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLocationReports.Click
        ShowReportForm("Location Code List")
    End Sub

    Private Sub mnuManufacturerCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManufacturerCodeList.Click
        ShowReportForm("Manufacturer Code List")
    End Sub

    Private Sub mnuModelCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModelCodeList.Click
        ShowReportForm("Model Code List")
    End Sub

    Private Sub mnuCustomerCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustomerCodeList.Click
        ShowReportForm("Customer Code List")
    End Sub

    Private Sub mnuPartCodeReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPartCodeReports.Click
        ShowReportForm("Part Code List")
    End Sub

    Private Sub mnuPMGroupCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPMGroupCodeList.Click
        ShowReportForm("PM Group Code List")
    End Sub

    Private Sub mnuPMGroupScheduleList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPMGroupScheduleList.Click
        ShowReportForm("PM Group Schedule List")
    End Sub

    Private Sub mnuPriceLevelList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriceLevelList.Click
        ShowReportForm("Price Level List")
    End Sub

    Private Sub mnuReasonCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReasonCodeList.Click
        ShowReportForm("Reason Code List")
    End Sub

    Private Sub mnuRepairCodeReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepairCodeReports.Click
        ShowReportForm("Repair Code List")
    End Sub

    Private Sub mnuSecurityList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSecurityList.Click
        ShowReportForm("Security Master List")
    End Sub

    Private Sub mnuTaxCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaxCodeList.Click
        ShowReportForm("Tax Code List")
    End Sub

    Private Sub mnuTankCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTankCodeList.Click
        ShowReportForm("Tank Code List")
    End Sub

    Private Sub mnuTermsCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTermsCodeList.Click
        ShowReportForm("Terms Code List")
    End Sub

    Private Sub mnuTypeFluidList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTypeFluidList.Click
        ShowReportForm("Type Fluid Code List")
    End Sub

    ''' <summary>
    ''' Likewise, the tracker other-code menu passes "Other Code List", without the Tracker prefix
    ''' its menu name carries.
    ''' </summary>
    Private Sub mnuTrackerOtherCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrackerOtherCodeList.Click
        ShowReportForm("Other Code List")
    End Sub

    Private Sub mnuUnitStatusList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitStatusList.Click
        ShowReportForm("Unit Status Code List")
    End Sub

    Private Sub mnuVendorCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVendorCodeList.Click
        ShowReportForm("Vendor Code List")
    End Sub
    '********************************************************
    '********************************************************
    ' Inventory Reports
    Private Sub mnuInventoryMasterList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInventoryMasterList.Click
        ' The inventory report titles use the same ShowReportForm call as the code lists above;
        ' only the strings differ.
        ShowReportForm("Inventory Master Reports")
    End Sub

    Private Sub mnuPurchaseOrderReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPurchaseOrderReports.Click
        ShowReportForm("Purchase Order Reports")
    End Sub

    Private Sub mnuAdjustmentReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdjustmentReports.Click
        ShowReportForm("Adjustment Reports")
    End Sub

    Private Sub mnuReturnInventoryReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReturnInventoryReports.Click
        ShowReportForm("Return Inventory Reports")
    End Sub

    Private Sub mnuTransferReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransferReports.Click
        ShowReportForm("Transfer Inventory Reports")
    End Sub

    Private Sub mnuSuppliesReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSuppliesReports.Click
        ShowReportForm("Supplies Report")
    End Sub

    Private Sub mnuInventoryTransactionReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInventoryTransactionReports.Click
        ShowReportForm("Inventory Transaction Reports")
    End Sub

    Private Sub mnuInvoiceRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInvoiceRpt.Click
        ShowReportForm("Invoice Reports")
    End Sub

    Private Sub mnuQuickReceiptInventoryReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickReceiptInventoryReports.Click
        ShowReportForm("Quick Receive Inventory Reports")
    End Sub
    '********************************************************
    '********************************************************
    ' Tire Reports
    Private Sub mnuTireInventoryReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireInventoryReports.Click
        ' Tire reports follow the same pattern, one fixed title per menu item.
        ShowReportForm("Tire Inventory Reports")
    End Sub

    Private Sub mnuTireDefinitionList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireDefinitionList.Click
        ShowReportForm("Tire Definition Code List")
    End Sub

    Private Sub mnuTireLocationList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireLocationList.Click
        ShowReportForm("Tire Loctaion Code List")
    End Sub

    Private Sub mnuTireManufacturerList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireManufacturerList.Click
        ShowReportForm("Tire Manufacturer Code List")
    End Sub
    '********************************************************
    '********************************************************
    ' Unit Reports
    Private Sub mnuUnitComponentReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitComponentReports.Click
        ' The unit report titles mix "List", "Report" and "Reports" endings, and each is passed
        ' exactly as written.
        ShowReportForm("Unit Component List")
    End Sub

    Private Sub mnuUnitMasterReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitMasterReports.Click
        ShowReportForm("Unit Master List")
    End Sub

    Private Sub mnuUnitMeterReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitMeterReport.Click
        ShowReportForm("Unit Meter Report")
    End Sub

    Private Sub mnuUnitPMScheduleReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPMScheduleReports.Click
        ShowReportForm("Unit PM Schedule List")
    End Sub

    Private Sub mnuUnitPartsReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPartsReports.Click
        ShowReportForm("Unit Parts List")
    End Sub

    Private Sub mnuUnitPictureList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPictureList.Click
        ShowReportForm("Unit Picture Reports")
    End Sub

    Private Sub mnuUnitRecurringChargeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitRecurringChargeList.Click
        ShowReportForm("Unit Recurring Charge List")
    End Sub

    Private Sub mnuUnitLicenseReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitLicenseReports.Click
        ' This title contains a literal ampersand, passed to ShowReportForm as part of the string
        ' like every other character.
        ShowReportForm("Unit License & Permit Reports")
    End Sub

    Private Sub mnuUnitStatisticsReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitStatisticsReport.Click
        ShowReportForm("Unit Statistics Reports")
    End Sub

    Private Sub mnuUnitTicklerList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitTicklerList.Click
        ShowReportForm("Unit Tickler List")
    End Sub
    '********************************************************
    '********************************************************

    '********************************************************
    '********************************************************
    ' Fuel Reports
    Private Sub mnuContractCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContractCodeList.Click
        ' The fuel group covers contract codes, hose codes and fluid tickets, each through its own
        ' fixed title.
        ShowReportForm("Contract Code List")
    End Sub

    Private Sub mnuHoseCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHoseCodeList.Click
        ShowReportForm("Hose Code List")
    End Sub

    Private Sub mnuFluidTicketReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFluidTicketReports.Click
        ShowReportForm("Fluid Ticket Reports")
    End Sub
    '********************************************************
    '********************************************************

    '********************************************************
    '********************************************************
    'Repair Reports
    Private Sub mnuRepairOrderReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepairOrderReports.Click
        ' The repair group also holds the time tracker and unit tracker reports and the job code
        ' list.
        ShowReportForm("Repair Order Reports")
    End Sub

    Private Sub mnuTimeTrackerRpts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimeTrackerRpts.Click
        ShowReportForm("Time Tracker Reports")
    End Sub

    Private Sub mnuTrackerReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrackerReports.Click
        ShowReportForm("Unit Tracker Reports")
    End Sub

    Private Sub mnuJobCodeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobCodeList.Click
        ShowReportForm("Job Code List")
    End Sub
    '********************************************************
    '********************************************************

    '********************************************************
    '********************************************************
    'Accounting Reports
    Private Sub mnuOperatingCostReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOperatingCostReports.Click
        ' The accounting report titles, through the end of the region, go to ShowReportForm in the
        ' same way.
        ShowReportForm("Operating Cost Reports")
    End Sub

    Private Sub mnuUnitCostAnalysisRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitCostAnalysisRpt.Click
        ShowReportForm("Unit Cost Analysis Reports")
    End Sub

    Private Sub mnuMaintenanceAnalysisReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMaintenanceAnalysisReports.Click
        ShowReportForm("Maintenance Analysis Reports")
    End Sub

    Private Sub mnuPartUsageReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPartUsageReport.Click
        ShowReportForm("Part Usage Report")
    End Sub

    Private Sub mnuSalesTaxReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSalesTaxReport.Click
        ShowReportForm("Sales Tax Reports")
    End Sub

    Private Sub mnuUnitMaintenanceRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitMaintenanceRecord.Click
        ShowReportForm("Unit Maintenance Record")
    End Sub

    Private Sub mnuPreTripInspectionReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreTripInspectionReport.Click
        ' The pre-trip inspection menu item passes a title ending in "List", even though its menu
        ' name ends in "Report".
        ShowReportForm("Pre Trip Inspection List")
    End Sub

    Private Sub mnuUnitWarrantyReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitWarrantyReports.Click
        ShowReportForm("Unit Warranty Reports")
    End Sub
#End Region

End Class
