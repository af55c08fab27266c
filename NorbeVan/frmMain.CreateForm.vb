' Opens the screen chosen by a menu caption. CreateForm first works out whether the user gets
' read-only access, then matches the caption. Some captions build and show their own form
' directly, either as a modal dialog or as a modeless window, and leave early. The others only
' pick a TordaNo.frmStandard subclass, which then goes through one shared setup block and opens as
' an MDI child of this window. A SqlException and any other exception each get their own
' frmDisplayError, and the cursor is reset on the way out.
Imports FWShared.clsTableNames
Imports TordaNo.GenericStrings

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private Variables"

#End Region

    ''' <summary>
    ''' strFormName must match one of the captions below exactly. Any other value reaches Case Else,
    ''' and nothing is opened.
    ''' </summary>
    Private Sub CreateForm(ByVal strFormName As String)

        ' Both branches of the If below replace this starting value before it is used.
        Dim bIsReadOnly As Boolean = True

        Try

            ' A SecurityID of zero or below skips the permission lookup and gives full access. For
            ' example, SecurityID = 0 gives bIsReadOnly = False, while SecurityID = 5 takes
            ' whatever CheckIsReadOnly returns for this caption.
            If SecurityID > 0 Then 'Added for Sec Level, to prevent error message
                bIsReadOnly = clsPermission.CheckIsReadOnly(SecurityID, strFormName)
            Else
                bIsReadOnly = False
            End If

            ''This switch will assign frm to the standard form type variable
            Dim frm As TordaNo.frmStandard
            ' Cases that finish with Exit Sub set up their own form. Cases that only assign frm
            ' fall through to the shared setup after End Select.
            Select Case strFormName
                ' All of these captions share the frmMasterTable class. The only per-caption value
                ' it gets here is its Name, which is set to strFormName after the Select.
                Case "Assembly Code Table", "Bin Shelf Code Table", "Category Code Table", _
                     "Class Code Table", "Component Code Table", "Cost Code Table", "Department Code Table", "License Code Table", _
                     "Manufacturer Code Table", "Model Code Table", "PM Group Code Table", "Reason Code Table", _
                     "Tire Definition Code Table", "Tire Manufacturer Code Table", "Other Code Table"
                    frm = New TordaNo.frmMasterTable
                ' This opens as a modal dialog with no owner argument. It is disposed once the
                ' user closes it.
                Case "About DrabeDex VB.Net"
                    Dim frmAbout As New frmAboutDrabeDex
                    frmAbout.ShowDialog()
                    frmAbout.Dispose()
                    Exit Sub
                ' This opens as a modeless MDI child with the read-only flag applied. Clearing
                ' frmAPO afterwards only drops the local reference, and the window stays open.
                Case "Automated Purchase Order"
                    Dim frmAPO As New TordaNo.frmAutomatedPO()
                    frmAPO.SystemID = Me.SystemID
                    frmAPO.SQLConnection = Me.SQLConnection
                    frmAPO.Name = strFormName
                    frmAPO.MdiParent = Me
                    frmAPO.UserName = Me.UserName
                    frmAPO.Company = Me.Company
                    frmAPO.HelpPath = strHelpPath

                    'enable security for this form
                    frmAPO.ReadOnlyForm = bIsReadOnly
                    frmAPO.Show()
                    frmAPO = Nothing
                    Exit Sub
                ' This opens as a modal dialog owned by this form. It gets no UserName and no
                ' ReadOnlyForm setting.
                Case "Create Recurring Charges"
                    Dim frmRC As New TordaNo.frmCreateRecurringCharges
                    frmRC.SQLConnection = SQLConnection
                    frmRC.SystemID = SystemID
                    frmRC.Name = strFormName
                    frmRC.HelpPath = strHelpPath
                    frmRC.ShowDialog(Me)
                    frmRC.Dispose()
                    frmRC = Nothing
                    Exit Sub
                ' This opens as a modal dialog centred on the screen. It is one of the few
                ' direct-open cases that receives the read-only flag.
                Case "Due PMs Table Menu Option"
                    Dim frmUpcomingPMs As New TordaNo.frmDuePMs
                    frmUpcomingPMs.SQLConnection = SQLConnection
                    frmUpcomingPMs.Name = strFormName
                    frmUpcomingPMs.SystemID = SystemID
                    frmUpcomingPMs.UserName = UserName
                    frmUpcomingPMs.Company = Company
                    frmUpcomingPMs.HelpPath = strHelpPath
                    frmUpcomingPMs.StartPosition = FormStartPosition.CenterScreen
                    frmUpcomingPMs.ReadOnlyForm = bIsReadOnly
                    frmUpcomingPMs.ShowDialog(Me)
                    frmUpcomingPMs.Dispose()
                    frmUpcomingPMs = Nothing
                    Exit Sub
                ' Only one copy of this window is kept. If an owned form already carries this
                ' name, it is made TopMost and brought forward instead of a new one being built.
                Case "Maintenance History Review"
                    Dim frm2 As Form
                    For Each frm2 In Me.OwnedForms
                        If frm2.Name = strFormName Then
                            frm2.TopMost = True
                            frm2.BringToFront()
                            Exit Sub
                        End If
                    Next

                    Dim frmMHR As New TordaNo.frmMaintenanceHistory
                    frmMHR.Name = strFormName
                    frmMHR.SystemID = Me.SystemID
                    ' The connection string is copied only when a connection exists. Otherwise
                    ' SQLConnectionString is left unset.
                    If Me.SQLConnection IsNot Nothing Then frmMHR.SQLConnectionString = Me.SQLConnection.ConnectionString
                    ' This window is owned rather than an MDI child, so the OwnedForms search
                    ' above can find it next time. It gets SecurityID rather than ReadOnlyForm.
                    frmMHR.Owner = Me
                    frmMHR.SystemID = Me.SystemID
                    frmMHR.SecurityID = SecurityID
                    frmMHR.HelpPath = strHelpPath
                    frmMHR.Show()
                    frmMHR = Nothing
                    Exit Sub
                ' This uses the same single-instance search over OwnedForms by Name as Maintenance
                ' History Review.
                Case "Vendor History Table"
                    Dim frm2 As Form
                    For Each frm2 In Me.OwnedForms
                        If frm2.Name = strFormName Then
                            frm2.TopMost = True
                            frm2.BringToFront()
                            Exit Sub
                        End If
                    Next

                    Dim frmVHT As New TordaNo.frmVendorHistory
                    frmVHT.Name = strFormName
                    frmVHT.SystemID = Me.SystemID
                    frmVHT.SQLConnectionString = Me.SQLConnection.ConnectionString
                    ' Setting Owner puts this window in OwnedForms, which the search above relies
                    ' on when the caption is picked again.
                    frmVHT.Owner = Me
                    frmVHT.SecurityID = SecurityID
                    frmVHT.HelpPath = strHelpPath
                    frmVHT.Show()
                    frmVHT = Nothing
                    Exit Sub
                ' This opens as a modeless MDI child centred on the screen, with no read-only or
                ' security value passed.
                Case "Post Fluid Ticket Process"

                    Dim frmPostFluidTickets As TordaNo.frmPostFluidTicketsProcess
                    frmPostFluidTickets = New TordaNo.frmPostFluidTicketsProcess
                    frmPostFluidTickets = New TordaNo.frmPostFluidTicketsProcess
                    frmPostFluidTickets.Name = strFormName
                    frmPostFluidTickets.SQLConnection = Me.SQLConnection
                    frmPostFluidTickets.SystemID = Me.SystemID
                    frmPostFluidTickets.StartPosition = FormStartPosition.CenterScreen
                    frmPostFluidTickets.MdiParent = Me
                    frmPostFluidTickets.HelpPath = strHelpPath
                    frmPostFluidTickets.Show()
                    Exit Sub
                ' This is set up the same way as Post Fluid Ticket Process: a centred, modeless
                ' MDI child.
                Case "Import Fluid Tickets"
                    Dim frmImportFluidTics As New TordaNo.frmImportFluidTicketsProcess
                    frmImportFluidTics.Name = strFormName
                    frmImportFluidTics.SystemID = Me.SystemID
                    frmImportFluidTics.SQLConnection = Me.SQLConnection
                    frmImportFluidTics.StartPosition = FormStartPosition.CenterScreen
                    frmImportFluidTics.MdiParent = Me
                    frmImportFluidTics.HelpPath = strHelpPath
                    frmImportFluidTics.Show()
                    Exit Sub
                ' This modal dialog receives only the connection and help path, with no SystemID
                ' or security setting.
                Case "Database Utility"
                    Dim frmDU As New TordaNo.frmDatabaseUtility
                    frmDU.Name = strFormName
                    frmDU.SQLConnection = Me.SQLConnection
                    frmDU.HelpPath = strHelpPath
                    frmDU.ShowDialog(Me)
                    frmDU.Dispose()
                    Exit Sub
                ' BasicSystem is set to True here, matching what the shared block gives every
                ' standard form.
                Case "Create New Meter"
                    Dim frmNewMeter As New TordaNo.frmNewMeter
                    frmNewMeter.Name = strFormName
                    frmNewMeter.SystemID = SystemID
                    frmNewMeter.SQLConnection = SQLConnection
                    frmNewMeter.BasicSystem = True
                    frmNewMeter.HelpPath = strHelpPath
                    frmNewMeter.SecurityID = Me.SecurityID
                    frmNewMeter.ShowDialog(Me)
                    frmNewMeter.Dispose()
                    Exit Sub
                ' SetSecurity runs only after the modal dialog has closed, so it sees whatever
                ' state the dialog left behind.
                Case "Change Software Key"
                    Dim frmChangeSoftwareKey As New TordaNo.frmChangeSoftwareKey
                    frmChangeSoftwareKey.Name = strFormName
                    frmChangeSoftwareKey.HelpPath = strHelpPath
                    frmChangeSoftwareKey.ShowDialog(Me)
                    frmChangeSoftwareKey.Dispose()
                    SetSecurity()
                    Exit Sub
                Case "Create Revenue Records"
                    Dim frmCreateRevenueRecords As New TordaNo.frmCreateRevenueRecords
                    frmCreateRevenueRecords.Name = strFormName
                    frmCreateRevenueRecords.SystemID = Me.SystemID
                    frmCreateRevenueRecords.SQLConnection = Me.SQLConnection
                    frmCreateRevenueRecords.HelpPath = strHelpPath
                    frmCreateRevenueRecords.ShowDialog(Me)
                    frmCreateRevenueRecords.Dispose()
                    Exit Sub
                Case "Purge Tables"
                    Dim frmPurgeTables As New TordaNo.frmPurgeTables
                    frmPurgeTables.Name = strFormName
                    frmPurgeTables.SystemID = Me.SystemID
                    frmPurgeTables.SQLConnection = Me.SQLConnection
                    frmPurgeTables.HelpPath = strHelpPath
                    frmPurgeTables.ShowDialog(Me)
                    frmPurgeTables.Dispose()
                    Exit Sub
                Case "Adjustment Entry Table"
                    ' From here down, each case only chooses the frmStandard subclass. All
                    ' remaining configuration happens after End Select.
                    frm = New TordaNo.frmAdjustmentEntry
                Case "System Control Table"
                    frm = New TordaNo.frmSystemControlTable
                Case "Contract Code Table"
                    frm = New TordaNo.frmContractCodeTable
                Case "Employee License & Certification Table"
                    frm = New TordaNo.frmEmployeeLicenseTable
                Case "Employee Master Table"
                    frm = New TordaNo.frmEmployeeTable
                Case "Fluid Ticket Entry Table"
                    frm = New TordaNo.frmFluidTicketEntryForm
                Case "Hose Code Table"
                    frm = New TordaNo.frmHoseCodeTable
                Case "Inventory Master Table"
                    frm = New TordaNo.frmInventoryMasterTable
                Case "Tank Code Table"
                    frm = New TordaNo.frmTankCodeTable
                    ' The shared block below assigns HasInventory again from bHasInventory, and
                    ' that later value is the one the form keeps.
                    frm.HasInventory = HasInventoryModule
                Case "Terms Code Table"
                    frm = New TordaNo.frmTermsCodeTable
                Case "Inventory Transaction Table"
                    frm = New TordaNo.frmInventoryTransactionTable
                Case "Invoice PO Table"
                    frm = New TordaNo.frmInvoicePO
                Case "Job Code Table"
                    frm = New TordaNo.frmJobCodeTable
                Case "Location Code Table"
                    frm = New TordaNo.frmLocationTable
                Case "Customer Code Table"
                    frm = New TordaNo.frmCustomerCodeTable
                Case "Part Code Table"
                    frm = New TordaNo.frmPartTable
                Case "Payroll Entry Table"
                    frm = New TordaNo.frmPayrollTimeTable
                Case "PM Group Schedule Table"
                    frm = New TordaNo.frmPMGroupScheduleTable
                Case "Price Level Table"
                    frm = New TordaNo.frmPriceLevelTable
                Case "Purchase Order"
                    frm = New TordaNo.frmPurchaseOrder
                Case "Posted Fluid Ticket Table"
                    frm = New TordaNo.frmPostedFluidTicketForm
                Case "Pre Trip Inspection Table"
                    frm = New TordaNo.frmPreTripInspectionTable
                Case "Quick Receive Inventory"
                    frm = New TordaNo.frmReceiveInventory
                Case "Receive PO Table"
                    frm = New TordaNo.frmReceivePO
                Case "Repair Code Table"
                    frm = New TordaNo.frmRepairCodeTable
                Case "Repair Order Table"
                    frm = New TordaNo.frmRepairOrder
                Case "Return Inventory Table"
                    frm = New TordaNo.frmReturnInventory
                Case "Security Master Table"
                    frm = New TordaNo.frmSecurityTable
                Case "Supplies Table"
                    frm = New TordaNo.frmSuppliesEntry
                Case "Tax Code Table"
                    frm = New TordaNo.frmTaxCodeTable
                Case "Time Tracker Table"
                    frm = New TordaNo.frmTimeTrackerTable
                Case "Tire Flat Table"
                    frm = New TordaNo.frmTireFlatTable
                Case "Tire Inventory Table"
                    frm = New TordaNo.frmTireInventoryTable
                Case "Tire Location Code Table"
                    frm = New TordaNo.frmTireLocationTable
                Case "Tire Retread Table"
                    frm = New TordaNo.frmTireRetreadTable
                Case "Tracker Master Table"
                    frm = New TordaNo.frmTrackerMasterTable
                Case "Tracker History Table"
                    frm = New TordaNo.frmTrackerHistoryTable
                Case "Transfer Inventory Table"
                    frm = New TordaNo.frmTransferEntry
                Case "Type Fluid Code Table"
                    frm = New TordaNo.frmTypeFluidCodeTable
                Case "Unit Component Table"
                    frm = New TordaNo.frmUnitComponentTable
                Case "Unit License & Permit Table"
                    frm = New TordaNo.frmUnitLicenseTable
                Case "Unit Master Table"
                    frm = New TordaNo.frmUnitMasterTable
                Case "Unit Meter Table"
                    frm = New TordaNo.frmUnitMeterTable
                Case "Unit Parts Table"
                    frm = New TordaNo.frmUnitPartsTable
                    ' This overrides the permission result. Even when CheckIsReadOnly returned
                    ' False, the Unit Parts Table opens read-only through the ReadOnlyForm
                    ' assignment below.
                    bIsReadOnly = True
                Case "Unit PM Schedule Table"
                    frm = New TordaNo.frmUnitPMScheduleTable
                Case "Unit Recurring Charge Table"
                    frm = New TordaNo.frmUnitRecurringChargeTable
                Case "Unit Picture Table"
                    frm = New TordaNo.frmUnitPictureTable
                Case "Unit Statistics Table"
                    frm = New TordaNo.frmUnitStatisticsTable
                Case "Unit Tickler Table"
                    frm = New TordaNo.frmUnitTicklerTable
                Case "Unit Status Code Table"
                    frm = New TordaNo.frmUnitStatusCodeTable
                Case "Vendor Code Table"
                    frm = New TordaNo.frmVendorCodeTable
                ' For an unrecognised caption nothing opens, but the Finally block still resets
                ' the cursor.
                Case Else
                    Exit Sub

            End Select

            ' The form's Name is set to the caption before InitializeForm is called. This is the
            ' only thing that tells the many captions sharing frmMasterTable apart.
            frm.Name = strFormName
            ' InitializeForm receives the connection and company first. SecurityID, ReadOnlyForm
            ' and the module flags are all assigned after it returns.
            frm.InitializeForm(SQLConnection, Company)
            frm.SecurityID = lngSecurityID
            frm.SystemID = SystemID
            frm.UserName = UserName
            frm.PermissionClass = clsPermission
            ' This carries either the permission lookup from the top of the method or the forced
            ' True for the Unit Parts Table.
            frm.ReadOnlyForm = bIsReadOnly 'Checks the flag and changes accordingly
            frm.HelpPath = strHelpPath
            frm.HasMultiCompany = HasMultiCompany
            frm.HasInventory = bHasInventory
            frm.HasTracker = bHasTrackerModule
            ' Every form that reaches this shared block gets BasicSystem set to True.
            frm.BasicSystem = True

            ' MdiParent is set before Show, so the form opens inside this window. Clearing frm
            ' afterwards does not close it.
            frm.MdiParent = Me
            frm.Show()
            frm = Nothing

            ' Only the frmStandard cases reach this call. Every direct-open case leaves with Exit
            ' Sub before it.
            MainToolBar.FocusCriteria()

        Catch SQLError As SqlClient.SqlException
            Dim frmDE As New FWShared.frmDisplayError
            frmDE.SQLError = SQLError
            frmDE.ShowDialog()
            Exit Sub
        Catch ex As Exception
            Dim frmDE As New FWShared.frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
            Exit Sub
        Finally
            ' Finally also runs on every Exit Sub inside the Try, so the cursor is reset on the
            ' early returns as well as on errors.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class 'frmMain
