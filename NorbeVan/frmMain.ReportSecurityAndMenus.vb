' Enables or disables main-window menu items from permission rows loaded for the current security
' ID, and opens screens when menu items are clicked. SetReportSecurity and SetUtilitySecurity
' follow the same path: they put lngSecurityID into a data object's Criteria, load its rows in
' browse mode, turn each row's Granted column into a Boolean, and match its SecurityItem text to
' one menu item whose Enabled it sets. Each click handler passes one fixed title string to
' ShowForm, so that string is the only thing telling the screens apart. lngSecurityID must be set
' before either security routine runs, because it becomes the load criteria. Option Strict Off
' lets the row values, typed Object, be compared late-bound against string literals.
Option Strict Off
Option Explicit On

Imports GarroRo
Imports GarroRo.modValidate
Imports GarroRo.modDatabase
Imports GarroRo.modErrorHandler
Imports GarroRo.modProgSetting
Imports GarroRo.modAppSetting
Imports GarroRo.modSecurity
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies report permissions to the report menu items. Only items that have a matching row and
    ''' a matching Case are changed. Any menu item with no row, or whose row text matches no Case,
    ''' keeps whatever Enabled state it already had, so it stays enabled if the designer left it
    ''' enabled.
    ''' </summary>
    Private Sub SetReportSecurity()
        ' Set again for every row before use, so no grant value carries over from one row to the
        ' next.
        Dim blnGranted As Boolean = False

        ' The security ID is turned into text because Criteria takes a string. It must be assigned
        ' before LoadRecordSet, which reads it when it loads the rows.
        clsReports.Criteria = lngSecurityID.ToString
        ' Browse mode is passed in. After this call, DataTable holds the permission rows for this
        ' security ID, and the loop below reads them from there.
        clsReports.LoadRecordSet(FWShared.eLookType.eBrowse)

        ' Rows are handled in table order. When two rows drive the same menu item, the later row
        ' decides its final state.
        For Each rdrData As DataRow In clsReports.DataTable.Rows
            ' IsNumeric is false for DBNull and for non-numeric text, so a missing or unreadable
            ' grant is treated as denied in the Else branch rather than raising an error.
            If IsNumeric(rdrData.Item("Granted")) Then
                ' CByte converts numeric text or numbers to a byte. Worked values: "0" gives
                ' False, "1" gives True, and 0.4 rounds to 0 and gives False. A value outside 0 to
                ' 255, such as 300 or -1, passes IsNumeric but makes CByte raise an overflow
                ' error, which this method does not catch.
                If CByte(rdrData.Item("Granted")) = 0 Then
                    blnGranted = False
                Else
                    blnGranted = True
                End If
            Else
                ' Non-numeric grant value, so the item is denied.
                blnGranted = False
            End If

            ' The cell is an Object compared late-bound against each literal. The match is exact
            ' text, so each Case literal must be spelled exactly as the stored SecurityItem value,
            ' including spaces and ampersands. Only the first Case that matches runs.
            Select Case rdrData.Item("SecurityItem")
                Case "Adjustment Reports"
                    mnuAdjustmentReports.Enabled = blnGranted
                Case "Assembly Code List"
                    mnuAssemblyCodeList.Enabled = blnGranted
                Case "Bin Shelf Code List"
                    mnuBinShelfCodeList.Enabled = blnGranted
                Case "Category Code List"
                    mnuCategoryCodeList.Enabled = blnGranted
                Case "Class Code List"
                    mnuClassCodeList.Enabled = blnGranted
                Case "Component Code List"
                    mnuComponentCodeList.Enabled = blnGranted
                Case "Contract Code List"
                    mnuContractCodeList.Enabled = blnGranted
                Case "Cost Code List"
                    mnuCostCodeList.Enabled = blnGranted
                Case "Customer Code List"
                    mnuCustomerCodeList.Enabled = blnGranted
                Case "Department Code List"
                    mnuDepartmentCodeList.Enabled = blnGranted
                Case "Employee Reports"
                    mnuEmployeeReports.Enabled = blnGranted
                ' This item and "Time Tracker Reports" further down both set mnuTimeTrackerRpts.
                ' If one row grants and the other denies, the row read last wins. For example,
                ' Granted 1 here and then 0 for Time Tracker leaves the menu disabled.
                Case "Employee Payroll & Productivity Reports"
                    mnuTimeTrackerRpts.Enabled = blnGranted
                Case "Fluid Ticket Reports"
                    mnuFluidTicketReports.Enabled = blnGranted
                Case "Hose Code List"
                    mnuHoseCodeList.Enabled = blnGranted
                Case "Inventory Master Reports"
                    mnuInventoryMasterList.Enabled = blnGranted
                Case "Inventory Transaction Reports"
                    mnuInventoryTransactionReports.Enabled = blnGranted
                Case "Invoice Reports"
                    mnuInvoiceRpt.Enabled = blnGranted
                Case "Job Code List"
                    mnuJobCodeList.Enabled = blnGranted
                Case "License Code List"
                    mnuLicenseCodeList.Enabled = blnGranted
                Case "Location Code List"
                    mnuLocationReports.Enabled = blnGranted
                Case "Maintenance Analysis Reports"
                    mnuMaintenanceAnalysisReports.Enabled = blnGranted
                Case "Manufacturer Code List"
                    mnuManufacturerCodeList.Enabled = blnGranted
                Case "Model Code List"
                    mnuModelCodeList.Enabled = blnGranted
                Case "Operating Cost Reports"
                    mnuOperatingCostReports.Enabled = blnGranted
                Case "Part Code List"
                    mnuPartCodeReports.Enabled = blnGranted
                Case "Part Usage Report"
                    mnuPartUsageReport.Enabled = blnGranted
                Case "PM Group Code List"
                    mnuPMGroupCodeList.Enabled = blnGranted
                Case "PM Group Schedule List"
                    mnuPMGroupScheduleList.Enabled = blnGranted
                Case "Pre Trip Inspection List"
                    mnuPreTripInspectionReport.Enabled = blnGranted
                Case "Price Level List"
                    mnuPriceLevelList.Enabled = blnGranted
                Case "Purchase Order Reports"
                    mnuPurchaseOrderReports.Enabled = blnGranted
                Case "Quick Receive Inventory Reports"
                    mnuQuickReceiptInventoryReports.Enabled = blnGranted
                Case "Reason Code List"
                    mnuReasonCodeList.Enabled = blnGranted
                Case "Repair Code List"
                    mnuRepairCodeReports.Enabled = blnGranted
                Case "Repair Order Reports"
                    mnuRepairOrderReports.Enabled = blnGranted
                Case "Return Inventory Reports"
                    mnuReturnInventoryReports.Enabled = blnGranted
                Case "Sales Tax Reports"
                    mnuSalesTaxReport.Enabled = blnGranted
                Case "Security Master List"
                    mnuSecurityList.Enabled = blnGranted
                Case "Supplies Report"
                    mnuSuppliesReports.Enabled = blnGranted
                Case "Tax Code List"
                    mnuTaxCodeList.Enabled = blnGranted
                Case "Tank Code List"
                    mnuTankCodeList.Enabled = blnGranted
                Case "Terms Code List"
                    mnuTermsCodeList.Enabled = blnGranted
                ' Second source for mnuTimeTrackerRpts. See the note on "Employee Payroll &
                ' Productivity Reports" for how the order of the rows decides the result.
                Case "Time Tracker Reports"
                    mnuTimeTrackerRpts.Enabled = blnGranted
                Case "Tire Definition Code List"
                    mnuTireDefinitionList.Enabled = blnGranted
                Case "Tire Inventory Reports"
                    mnuTireInventoryReports.Enabled = blnGranted
                ' The literal must equal the stored SecurityItem text character for character, or
                ' this menu item is never changed.
                Case "Tire Loctaion Code List"
                    mnuTireLocationList.Enabled = blnGranted
                Case "Tire Inventory Reports"
                    mnuTireInventoryReports.Enabled = blnGranted
                Case "Tire Manufacturer Code List"
                    mnuTireManufacturerList.Enabled = blnGranted
                ' The item text "Other Code List" drives the tracker menu item, so here the row
                ' text and the menu name do not share a prefix.
                Case "Other Code List"
                    mnuTrackerOtherCodeList.Enabled = blnGranted
                Case "Transfer Inventory Reports"
                    mnuTransferReports.Enabled = blnGranted
                Case "Type Fluid Code List"
                    mnuTypeFluidList.Enabled = blnGranted
                Case "Unit Tracker Reports"
                    mnuTrackerReports.Enabled = blnGranted
                Case "Unit Component List"
                    mnuUnitComponentReports.Enabled = blnGranted
                Case "Unit Cost Analysis Reports"
                    mnuUnitCostAnalysisRpt.Enabled = blnGranted
                Case "Unit Master List"
                    mnuUnitMasterReports.Enabled = blnGranted
                Case "Unit Meter Report"
                    mnuUnitMeterReport.Enabled = blnGranted
                Case "Unit PM Schedule List"
                    mnuUnitPMScheduleReports.Enabled = blnGranted
                Case "Unit License & Permit Reports"
                    mnuUnitLicenseReports.Enabled = blnGranted
                Case "Unit Maintenance Record"
                    mnuUnitMaintenanceRecord.Enabled = blnGranted
                Case "Unit Meter Report"
                    mnuUnitMeterReport.Enabled = blnGranted
                Case "Unit Parts List"
                    mnuUnitPartsReports.Enabled = blnGranted
                Case "Unit Picture Reports"
                    mnuUnitPictureList.Enabled = blnGranted
                Case "Unit Recurring Charge List"
                    mnuUnitRecurringChargeList.Enabled = blnGranted
                Case "Unit Statistics Reports"
                    mnuUnitStatisticsReport.Enabled = blnGranted
                Case "Unit Tickler List"
                    mnuUnitTicklerList.Enabled = blnGranted
                Case "Unit Status Code List"
                    mnuUnitStatusList.Enabled = blnGranted
                Case "Unit Warranty Reports"
                    mnuUnitWarrantyReports.Enabled = blnGranted
                Case "Vendor Code List"
                    mnuVendorCodeList.Enabled = blnGranted
            End Select
        Next rdrData
    End Sub

    ''' <summary>
    ''' Same pattern as SetReportSecurity, but it reads clsUtilities rows and covers only the six
    ''' utility menu items. Menu items with no matching row keep their current Enabled state.
    ''' </summary>
    Private Sub SetUtilitySecurity()
        '**********************************************************************************
        'Description:  This procedure will set utilities security
        '**********************************************************************************
        Dim blnGranted As Boolean = False

        ' Criteria must be in place before the load below, in the same way as for the report rows.
        clsUtilities.Criteria = lngSecurityID.ToString
        clsUtilities.LoadRecordSet(FWShared.eLookType.eBrowse)

        ' The rows come from clsUtilities.DataTable, which the previous call fills.
        For Each rdrData As DataRow In clsUtilities.DataTable.Rows
            ' A DBNull or non-numeric grant falls through to denied. A numeric value outside the
            ' byte range makes CByte raise an overflow error.
            If IsNumeric(rdrData.Item("Granted")) Then
                If CByte(rdrData.Item("Granted")) = 0 Then
                    blnGranted = False
                Else
                    blnGranted = True
                End If
            Else
                blnGranted = False
            End If

            ' The match is exact and late-bound on the stored text. A row text that matches no
            ' Case is skipped without an error.
            Select Case rdrData.Item("SecurityItem")
                Case "Create New Meter"
                    mnuCreateNewMeter.Enabled = blnGranted
                Case "Create Recurring Charges"
                    mnuCreateRecurringCharges.Enabled = blnGranted
                Case "Database Utility"
                    mnuDatabaseUtility.Enabled = blnGranted
                Case "Purge Tables"
                    mnuPurgeTables.Enabled = blnGranted
                Case "Create Revenue Records"
                    mnuCreateRevenueRecords.Enabled = blnGranted
                ' This item also gates mnuImportFluidTickets, whose click handler below opens the
                ' "Import Fluid Tickets" screen, so denying it here stops that screen from being
                ' reached through this menu.
                Case "Import Fluid Tickets"
                    mnuImportFluidTickets.Enabled = blnGranted
            End Select
        Next rdrData
    End Sub

    ''' <summary>
    ''' The handlers from here on each pass one literal title to ShowForm and do nothing else. The
    ''' literal, not the menu name, is what ShowForm receives, so changing a string changes which
    ''' screen is asked for.
    ''' </summary>
    Private Sub mnuContractCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContractCodeTable.Click
        ShowForm("Contract Code Table")
    End Sub
    Private Sub mnuHoseCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHoseCodeTable.Click
        ShowForm("Hose Code Table")
    End Sub
    ''' <summary>
    ''' The title has "Table" appended, so it does not match the menu item's name word for word.
    ''' </summary>
    Private Sub mnuFluidTicketEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFluidTicketEntry.Click
        ShowForm("Fluid Ticket Entry Table")
    End Sub

    Private Sub mnuTankCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTankCodeTable.Click
        ShowForm("Tank Code Table")
    End Sub
    Private Sub mnuTypeFluidCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTypeFluidCodeTable.Click
        ShowForm("Type Fluid Code Table")
    End Sub
    Private Sub mnuPostedFluidTicketTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPostedFluidTicketTable.Click
        ShowForm("Posted Fluid Ticket Table")
    End Sub
    Private Sub mnuPostFluidTicketProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPostFluidTicketProcess.Click
        ShowForm("Post Fluid Ticket Process")
    End Sub
    ''' <summary>
    ''' Reached only while SetUtilitySecurity has left mnuImportFluidTickets enabled, because a
    ''' disabled menu item raises no Click event.
    ''' </summary>
    Private Sub mnuImportFluidTickets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportFluidTickets.Click
        ShowForm("Import Fluid Tickets")
    End Sub
    ''' <summary>
    ''' Inventory screens. The titles sent by this group mostly end in "Table", and some differ from
    ''' the menu names, for example the transfer entry item sends "Transfer Inventory Table".
    ''' </summary>
    Private Sub mnuInventoryMasterTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInventoryMasterTable.Click
        ShowForm("Inventory Master Table")
    End Sub
    Private Sub mnuAutomatedPurchaseOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutomatedPurchaseOrder.Click
        ShowForm("Automated Purchase Order")
    End Sub
    Private Sub mnuPurchaseOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPurchaseOrder.Click
        ShowForm("Purchase Order")
    End Sub
    Private Sub mnuInventoryTransactionTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInventoryTransactionTable.Click
        ShowForm("Inventory Transaction Table")
    End Sub
    ''' <summary>
    ''' Sends "Adjustment Entry Table", not the menu name.
    ''' </summary>
    Private Sub mnuAdjustmentEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdjustmentEntry.Click
        ShowForm("Adjustment Entry Table")
    End Sub
    Private Sub mnuReturnInventoryTransaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReturnInventoryTransaction.Click
        ShowForm("Return Inventory Table")
    End Sub
    Private Sub mnuTransferEntryForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransferEntryForm.Click
        ShowForm("Transfer Inventory Table")
    End Sub
    Private Sub mnuSuppliesEntryForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSuppliesEntryForm.Click
        ShowForm("Supplies Table")
    End Sub
    Private Sub mnuReceivePOForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReceivePOForm.Click
        ShowForm("Receive PO Table")
    End Sub
    Private Sub mnuInvoicePOForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInvoicePOForm.Click
        ShowForm("Invoice PO Table")
    End Sub
    ''' <summary>
    ''' Sends "Quick Receive Inventory", which matches neither the menu name nor the report security
    ''' text "Quick Receive Inventory Reports".
    ''' </summary>
    Private Sub mnuReceiveInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReceiveInventory.Click
        ShowForm("Quick Receive Inventory")
    End Sub
    Private Sub mnuAssemblyCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAssemblyCodeTable.Click
        ShowForm("Assembly Code Table")
    End Sub
    Private Sub mnuBinShelfCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBinShelfCodeTable.Click
        ShowForm("Bin Shelf Code Table")
    End Sub
    Private Sub mnuCategoryCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCategoryCodeTable.Click
        ShowForm("Category Code Table")
    End Sub

    Private Sub mnuClassCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClassCodeTable.Click
        ShowForm("Class Code Table")
    End Sub
    Private Sub mnuComponentCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComponentCodeTable.Click
        ShowForm("Component Code Table")
    End Sub
    Private Sub mnuCostCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCostCodeTable.Click
        ShowForm("Cost Code Table")
    End Sub
    Private Sub mnuDepartmentCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDepartmentCodeTable.Click
        ShowForm("Department Code Table")
    End Sub
    ''' <summary>
    ''' The title includes "&amp; Certification", which the menu name does not have.
    ''' </summary>
    Private Sub mnuEmployeeLicenseTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployeeLicenseTable.Click
        ShowForm("Employee License & Certification Table")
    End Sub
    Private Sub mnuEmployeeMasterTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployeeMasterTable.Click
        ShowForm("Employee Master Table")
    End Sub
    ''' <summary>
    ''' The menu is named License Type, but the title sent is "License Code Table".
    ''' </summary>
    Private Sub mnuLicenseTypeCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicenseTypeCodeTable.Click
        ShowForm("License Code Table")
    End Sub
    Private Sub mnuLocationCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLocationCodeTable.Click
        ShowForm("Location Code Table")
    End Sub
    Private Sub mnuManufacturerCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManufacturerCodeTable.Click
        ShowForm("Manufacturer Code Table")
    End Sub
    Private Sub mnuModelCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModelCodeTable.Click
        ShowForm("Model Code Table")
    End Sub
    Private Sub mnuCustomerCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustomerCodeTable.Click
        ShowForm("Customer Code Table")
    End Sub
    Private Sub mnuPartCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPartCodeTable.Click
        ShowForm("Part Code Table")
    End Sub
    Private Sub mnuPMGroupCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPMGroupCodeTable.Click
        ShowForm("PM Group Code Table")
    End Sub
    Private Sub mnuPMGroupScheduleTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPMGroupScheduleTable.Click
        ShowForm("PM Group Schedule Table")
    End Sub
    Private Sub mnuPriceLevelTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriceLevelTable.Click
        ShowForm("Price Level Table")
    End Sub
    Private Sub mnuReasonCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReasonCodeTable.Click
        ShowForm("Reason Code Table")
    End Sub
    Private Sub mnuRepairCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepairCodeTable.Click
        ShowForm("Repair Code Table")
    End Sub
    Private Sub mnuTaxCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaxCodeTable.Click
        ShowForm("Tax Code Table")
    End Sub
    Private Sub mnuTermsCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTermsCodeTable.Click
        ShowForm("Terms Code Table")
    End Sub
    Private Sub mnuTireDefinitionCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireDefinitionCodeTable.Click
        ShowForm("Tire Definition Code Table")
    End Sub
    ''' <summary>
    ''' The handler name is spelled as declared and has to stay that way so that its Handles clause
    ''' still refers to the same menu field.
    ''' </summary>
    Private Sub mnuTireManufactuerCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireManufactuerCodeTable.Click
        ShowForm("Tire Manufacturer Code Table")
    End Sub
    Private Sub mnuTrackerOtherCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrackerOtherCodeTable.Click
        ShowForm("Other Code Table")
    End Sub
    Private Sub mnuUnitStatusTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitStatusTable.Click
        ShowForm("Unit Status Code Table")
    End Sub
    Private Sub mnuVendorCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVendorCodeTable.Click
        ShowForm("Vendor Code Table")
    End Sub
    ''' <summary>
    ''' The title carries a "Menu Option" suffix, unlike the other titles.
    ''' </summary>
    Private Sub mnuDuePMs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDuePMs.Click
        ShowForm("Due PMs Table Menu Option")
    End Sub
    Private Sub mnuRepairOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepairOrders.Click
        ShowForm("Repair Order Table")
    End Sub
    Private Sub mnuMaintenanceHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMaintenanceHistory.Click
        ' Sends a "Review" title instead of a "Table" title.
        ShowForm("Maintenance History Review")
    End Sub
    ''' <summary>
    ''' Opens the security master screen. SetReportSecurity only gates the matching report item,
    ''' mnuSecurityList, not this entry.
    ''' </summary>
    Private Sub mnuSecurityTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSecurityTable.Click
        ShowForm("Security Master Table")
    End Sub
    Private Sub mnuSystemControlTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSystemControlTable.Click
        ShowForm("System Control Table")
    End Sub
    Private Sub mnuPreTripInspections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreTripInspections.Click
        ShowForm("Pre Trip Inspection Table")
    End Sub
    Private Sub mnuVendorHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVendorHistory.Click
        ShowForm("Vendor History Table")
    End Sub

    ''' <summary>
    ''' Tire screens. The location, inventory, retread and flat titles are sent as written here.
    ''' </summary>
    Private Sub mnuTireLocationCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireLocationCodeTable.Click
        ShowForm("Tire Location Code Table")
    End Sub
    Private Sub mnuTireInventoryTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireInventoryTable.Click
        ShowForm("Tire Inventory Table")
    End Sub
    Private Sub mnuTireRetreadTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireRetreadTable.Click
        ShowForm("Tire Retread Table")
    End Sub
    Private Sub mnuTireFlatTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTireFlatTable.Click
        ShowForm("Tire Flat Table")
    End Sub

    ''' <summary>
    ''' Unit screens. Each title mirrors its menu name, and the license item adds "&amp; Permit".
    ''' </summary>
    Private Sub mnuUnitMasterTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitMasterTable.Click
        ShowForm("Unit Master Table")
    End Sub
    Private Sub mnuUnitPMScheduleTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPMScheduleTable.Click
        ShowForm("Unit PM Schedule Table")
    End Sub
    Private Sub mnuUnitComponentTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitComponentTable.Click
        ShowForm("Unit Component Table")
    End Sub
    Private Sub mnuUnitLicenseTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitLicenseTable.Click
        ShowForm("Unit License & Permit Table")
    End Sub
    Private Sub mnuUnitMeterTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitMeterTable.Click
        ShowForm("Unit Meter Table")
    End Sub
    Private Sub mnuUnitPartsTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPartsTable.Click
        ShowForm("Unit Parts Table")
    End Sub

    Private Sub mnuUnitRecurringChargeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitRecurringChargeTable.Click
        ShowForm("Unit Recurring Charge Table")
    End Sub
    Private Sub mnuUnitTicklerTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitTicklerTable.Click
        ShowForm("Unit Tickler Table")
    End Sub
    Private Sub mnuUnitPictureTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitPictureTable.Click
        ShowForm("Unit Picture Table")
    End Sub
    Private Sub mnuUnitStatisticsTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitStatisticsTable.Click
        ShowForm("Unit Statistics Table")
    End Sub
    ''' <summary>
    ''' Payroll and time tracking screens. None of these entry menus is gated by the two security
    ''' routines above.
    ''' </summary>
    Private Sub mnuPayrollEntryTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPayrollEntryTable.Click
        ShowForm("Payroll Entry Table")
    End Sub
    Private Sub mnuTimeTrackerTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimeTrackerTable.Click
        ShowForm("Time Tracker Table")
    End Sub
    Private Sub mnuTrackerMasterTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrackerMasterTable.Click
        ShowForm("Tracker Master Table")
    End Sub
    Private Sub mnuJobCodeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobCodeTable.Click
        ShowForm("Job Code Table")
    End Sub
    Private Sub mnuTrackerHistoryTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrackerHistoryTable.Click
        ShowForm("Tracker History Table")
    End Sub
    ''' <summary>
    ''' The utility handlers from here through Purge Tables open the items that SetUtilitySecurity
    ''' enables or disables. Their titles match the SecurityItem texts used there.
    ''' </summary>
    Private Sub mnuCreateRevenueRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateRevenueRecords.Click
        ShowForm("Create Revenue Records")
    End Sub
    Private Sub mnuCreateNewMeter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateNewMeter.Click
        ShowForm("Create New Meter")
    End Sub

    Private Sub mnuCreateRecurringCharges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateRecurringCharges.Click
        ShowForm("Create Recurring Charges")
    End Sub
    ''' <summary>
    ''' Reached only if the "Database Utility" row granted access, or if no row existed and the item
    ''' was already enabled.
    ''' </summary>
    Private Sub mnuDatabaseUtility_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabaseUtility.Click
        ShowForm("Database Utility")
    End Sub
    Private Sub mnuPurgeTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPurgeTables.Click
        ShowForm("Purge Tables")
    End Sub
    ''' <summary>
    ''' This method has no Handles clause, so its declaration alone does not bind it to any menu
    ''' item's Click event.
    ''' </summary>
    Private Sub mnuChangeSoftwareKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowForm("Change Software Key")
    End Sub
    ''' <summary>
    ''' The title literal is passed exactly as written, so ShowForm receives this string.
    ''' </summary>
    Private Sub mnuAboutDrabeDex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutDrabeDex.Click
        ShowForm("About DrabeDex VB.Net")
    End Sub
End Class
