' Enables and disables the main form's menu items and toolbar buttons in three layers: a key
' check, per-group permission rows, and module flags. SetSecurity drives the process. After the
' key check it sets the module flags and calls SetTableSecurity, SetReportSecurity and
' SetUtilitySecurity to apply the stored grants. It then disables whole groups of items for any
' module whose flag is off, and finally rebuilds the display toolbar from the menu items that
' ended up enabled. The steps share the form's menu items, buttons, module flags, lngSecurityID
' and clsPermission, and each step reads the Enabled states left by the step before it.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	'------------------------------------------------------------------------
	' Module Name : frmMain
	' Created Date: 7/29/2009
	'
	'------------------------------------------------------------------------
	
	Private Sub SetSecurity()
		
		Dim CanAccess As Boolean
		Dim I As Integer
		' Only used for the key check below; no file values are read from it in this method.
		Dim FWIniFile As New FWShared.clsIniFile
		Dim AppPath As String
		
		'We need to loop through the table security on this form
		'and turn off those items that this security level
		'does not have access to.
		
		I = 0
		CanAccess = False
		AppPath = Reflection.Assembly.GetExecutingAssembly.Location
		
		
		' When the key does not validate, the method returns before any permission pass or toolbar
		' rebuild, so every menu item and button keeps whatever state it already had.
		If FWIniFile.ValidateKey("DrabeDexVB.Net") = False Then
			Exit Sub
		End If
		
		'LOGIC TO ENABLE FUNCIONALITY BY CUSTOMER
		HasFuelPumpInterface = True
		HasInventoryModule = True
		HasTireModule = True
		HasTrackerModule = True
		HasMultiCompany = True
		' The permission passes run before the module blocks below, so a module switched off
		' overrides any row that grants one of its items.
		SetTableSecurity()
		SetReportSecurity()
		SetUtilitySecurity()
		
		' With every flag set to True above, none of these blocks runs; setting a flag to False is
		' what disables that module's items regardless of the permission rows.
		If Not HasFuelPumpInterface Then
			mnuImportFluidTickets.Enabled = False
		End If
		
		' Turning inventory off reaches beyond the inventory tables: it also disables purchase
		' orders, bin shelf codes, supplies, transfers, returns, quick receive and their reports.
		If Not HasInventoryModule Then
			
			' Inventory Table Items
			mnuInventoryMasterList.Enabled = False
			mnuInventoryMasterTable.Enabled = False
			mnuInventoryTransactionTable.Enabled = False
			
			mnuAdjustmentEntry.Enabled = False
			mnuAutomatedPurchaseOrder.Enabled = False
			
			' Inventory Report Items
			mnuReturnInventoryReports.Enabled = False
			mnuAdjustmentReports.Enabled = False
			
			' Inventory Form Items
			mnuReturnInventoryTransaction.Enabled = False
			mnuSuppliesEntryForm.Enabled = False
			mnuSuppliesReports.Enabled = False
			mnuTransferEntryForm.Enabled = False
			mnuTransferReports.Enabled = False
			
			' Purchase Order Form Items
			mnuPurchaseOrder.Enabled = False
			mnuPurchaseOrderReports.Enabled = False
			
			' Bin Shelf Code Table Items
			mnuBinShelfCodeList.Enabled = False
			mnuBinShelfCodeTable.Enabled = False
			
			'Quick Receive Inventory Items
			mnuReceiveInventory.Enabled = False
			mnuInvoicePOForm.Enabled = False
			mnuReceivePOForm.Enabled = False
			mnuInvoiceRpt.Enabled = False
			mnuQuickReceiptInventoryReports.Enabled = False
			
			mnuInventoryTransactionReports.Enabled = False
			
		End If
		
		' Only tire menu items are disabled here, but btnTires still drops off the toolbar because
		' the rebuild below checks mnuTireInventoryTable.
		If Not HasTireModule Then
			
			' Tire Table Items
			mnuTireDefinitionCodeTable.Enabled = False
			mnuTireDefinitionList.Enabled = False
			mnuTireFlatTable.Enabled = False
			mnuTireInventoryReports.Enabled = False
			mnuTireInventoryTable.Enabled = False
			mnuTireLocationCodeTable.Enabled = False
			mnuTireLocationList.Enabled = False
			mnuTireManufactuerCodeTable.Enabled = False
			mnuTireManufacturerList.Enabled = False
			mnuTireRetreadTable.Enabled = False
			
		End If
		
		' Job codes and revenue record creation are tied to the tracker module, so they are
		' disabled along with the tracker tables.
		If  Not HasTrackerModule Then
			' Tracker Table Items
			mnuTrackerHistoryTable.Enabled = False
			mnuTrackerMasterTable.Enabled = False
			mnuTrackerOtherCodeList.Enabled = False
			mnuTrackerOtherCodeTable.Enabled = False
			mnuTrackerReports.Enabled = False
			
			' Job Code Table
			
			mnuJobCodeList.Enabled = False
			mnuJobCodeTable.Enabled = False
			
			' Create Revenue Table
			
			mnuCreateRevenueRecords.Enabled = False
			
		End If
		
		'Set Toolbar Buttons
		tbDisplayForms.Buttons.Clear()
		' The toolbar is cleared first and rebuilt from the final menu states, so the Add order
		' fixes the buttons' left-to-right order. For example, a "Repair Order Table" row with
		' Granted False disables mnuRepairOrders, and btnRepairOrders is then left off the
		' toolbar.
		If mnuUnitMasterTable.Enabled = True Then tbDisplayForms.Buttons.Add(btnUnitMaster)
		If mnuRepairOrders.Enabled = True Then tbDisplayForms.Buttons.Add(btnRepairOrders)
		If mnuFluidTicketEntry.Enabled = True Then tbDisplayForms.Buttons.Add(btnFluidTickets)
		If mnuInventoryMasterTable.Enabled = True Then tbDisplayForms.Buttons.Add(btnInventory)
		If mnuTireInventoryTable.Enabled = True Then tbDisplayForms.Buttons.Add(btnTires)
		If mnuMaintenanceHistory.Enabled = True Then tbDisplayForms.Buttons.Add(btnMaintenanceHistory)
		If mnuDuePMs.Enabled = True Then tbDisplayForms.Buttons.Add(btnDuePMs)
	End Sub
	
	
	''' <summary>
	''' Applies each permission row for the current security group to its matching menu item, and to
	''' the toolbar button where there is one. An item with no row keeps its current state. If two
	''' rows name the same item, the later one wins.
	''' </summary>
	Private Sub SetTableSecurity()
		Dim blnGranted As Boolean
		Dim objRow As DataRow
		Dim objData As Object
		
		blnGranted = False
		
		'We are going to loop through the permissions table for
		'this user group and set the appropriate values.
		
		'Set the criteria --- the only record we want is the one
		'pertaining to this user security.
		clsPermission.Criteria = lngSecurityID.ToString
		' Criteria is assigned before this load, so the rows looped over below are the ones
		' fetched for lngSecurityID in browse mode.
		clsPermission.LoadRecordSet(FWShared.eLookType.eBrowse)
		For	Each objRow In clsPermission.DataTable.Rows
			' CBool turns a non-zero number or the text "True" into True; a database null cannot
			' be converted and raises an exception instead of counting as denied.
			blnGranted = CBool(objRow("Granted"))
			objData = objRow("SecurityItem")
			
			' With Option Strict Off, the Object value is compared late-bound against each string
			' label. A SecurityItem that matches no label falls through without changing anything.
			Select Case objData
				Case "Adjustment Entry Table"
					mnuAdjustmentEntry.Enabled = blnGranted
				Case "Assembly Code Table"
					mnuAssemblyCodeTable.Enabled = blnGranted
				Case "Automated Purchase Order"
					mnuAutomatedPurchaseOrder.Enabled = blnGranted
				Case "Bin Shelf Code Table"
					mnuBinShelfCodeTable.Enabled = blnGranted
				Case "Category Code Table"
					mnuCategoryCodeTable.Enabled = blnGranted
				Case "Class Code Table"
					mnuClassCodeTable.Enabled = blnGranted
				Case "Component Code Table"
					mnuComponentCodeTable.Enabled = blnGranted
				Case "Contract Code Table"
					mnuContractCodeTable.Enabled = blnGranted
				Case "Cost Code Table"
					mnuCostCodeTable.Enabled = blnGranted
				Case "Customer Code Table"
					mnuCustomerCodeTable.Enabled = blnGranted
				Case "Department Code Table"
					mnuDepartmentCodeTable.Enabled = blnGranted
				' Items that also have a toolbar button set both controls from the same grant; the
				' toolbar rebuild in SetSecurity checks only the menu item.
				Case "Due PMs Table Menu Option"
					mnuDuePMs.Enabled = blnGranted
					btnDuePMs.Enabled = blnGranted
				Case "Employee License & Certification Table"
					mnuEmployeeLicenseTable.Enabled = blnGranted
				Case "Employee Master Table"
					mnuEmployeeMasterTable.Enabled = blnGranted
				Case "Hose Code Table"
					mnuHoseCodeTable.Enabled = blnGranted
				Case "Fluid Ticket Entry Table"
					mnuFluidTicketEntry.Enabled = blnGranted
					btnFluidTickets.Enabled = blnGranted
				Case "Inventory Master Table"
					mnuInventoryMasterTable.Enabled = blnGranted
					btnInventory.Enabled = blnGranted
				Case "Inventory Transaction Table"
					mnuInventoryTransactionTable.Enabled = blnGranted
				Case "Invoice PO Table"
					mnuInvoicePOForm.Enabled = blnGranted
				Case "Receive PO Table"
					mnuReceivePOForm.Enabled = blnGranted
				Case "Quick Receive Inventory"
					mnuReceiveInventory.Enabled = blnGranted
				Case "Job Code Table"
					mnuJobCodeTable.Enabled = blnGranted
				Case "License Code Table"
					mnuLicenseTypeCodeTable.Enabled = blnGranted
				Case "Location Code Table"
					mnuLocationCodeTable.Enabled = blnGranted
				Case "Manufacturer Code Table"
					mnuManufacturerCodeTable.Enabled = blnGranted
				Case "Model Code Table"
					mnuModelCodeTable.Enabled = blnGranted
				Case "Maintenance History Review"
					mnuMaintenanceHistory.Enabled = blnGranted
					btnMaintenanceHistory.Enabled = blnGranted
				Case "Other Code Table"
					' The generic label "Other Code Table" controls the tracker's other-code menu
					' item, not a general code table.
					mnuTrackerOtherCodeTable.Enabled = blnGranted
				Case "Part Code Table"
					mnuPartCodeTable.Enabled = blnGranted
				Case "Payroll Entry Table"
					mnuPayrollEntryTable.Enabled = blnGranted
				Case "PM Group Code Table"
					mnuPMGroupCodeTable.Enabled = blnGranted
				Case "PM Group Schedule Table"
					mnuPMGroupScheduleTable.Enabled = blnGranted
				Case "Pre Trip Inspection Table"
					mnuPreTripInspections.Enabled = blnGranted
				Case "Purchase Order"
					mnuPurchaseOrder.Enabled = blnGranted
				Case "Posted Fluid Ticket Table"
					mnuPostedFluidTicketTable.Enabled = blnGranted
				Case "Post Fluid Ticket Process"
					mnuPostFluidTicketProcess.Enabled = blnGranted
				Case "Price Level Table"
					mnuPriceLevelTable.Enabled = blnGranted
				Case "Reason Code Table"
					mnuReasonCodeTable.Enabled = blnGranted
				Case "Repair Code Table"
					mnuRepairCodeTable.Enabled = blnGranted
				Case "Repair Order Table"
					mnuRepairOrders.Enabled = blnGranted
					btnRepairOrders.Enabled = blnGranted
				Case "Return Inventory Table"
					mnuReturnInventoryTransaction.Enabled = blnGranted
				Case "Security Master Table"
					mnuSecurityTable.Enabled = blnGranted
				Case "Supplies Table"
					mnuSuppliesEntryForm.Enabled = blnGranted
				Case "System Control Table"
					mnuSystemControlTable.Enabled = blnGranted
				Case "Tax Code Table"
					mnuTaxCodeTable.Enabled = blnGranted
				Case "Tank Code Table"
					mnuTankCodeTable.Enabled = blnGranted
				Case "Terms Code Table"
					mnuTermsCodeTable.Enabled = blnGranted
				Case "Time Tracker Table"
					mnuTimeTrackerTable.Enabled = blnGranted
				Case "Tire Definition Code Table"
					mnuTireDefinitionCodeTable.Enabled = blnGranted
				Case "Tire Flat Table"
					mnuTireFlatTable.Enabled = blnGranted
				Case "Tire Inventory Table"
					mnuTireInventoryTable.Enabled = blnGranted
					btnTires.Enabled = blnGranted
				Case "Tire Location Code Table"
					mnuTireLocationCodeTable.Enabled = blnGranted
				Case "Tire Manufacturer Code Table"
					mnuTireManufactuerCodeTable.Enabled = blnGranted
				Case "Tire Retread Table"
					mnuTireRetreadTable.Enabled = blnGranted
				Case "Transfer Inventory Table"
					mnuTransferEntryForm.Enabled = blnGranted
				Case "Tracker Master Table"
					mnuTrackerMasterTable.Enabled = blnGranted
				Case "Tracker History Table"
					mnuTrackerHistoryTable.Enabled = blnGranted
				Case "Type Fluid Code Table"
					mnuTypeFluidCodeTable.Enabled = blnGranted
				Case "Unit Component Table"
					mnuUnitComponentTable.Enabled = blnGranted
				Case "Unit Master Table"
					mnuUnitMasterTable.Enabled = blnGranted
					btnUnitMaster.Enabled = blnGranted
				Case "Unit PM Schedule Table"
					mnuUnitPMScheduleTable.Enabled = blnGranted
				Case "Unit Picture Table"
					mnuUnitPictureTable.Enabled = blnGranted
				Case "Unit License & Permit Table"
					mnuUnitLicenseTable.Enabled = blnGranted
				Case "Unit Meter Table"
					mnuUnitMeterTable.Enabled = blnGranted
				Case "Unit Parts Table"
					mnuUnitPartsTable.Enabled = blnGranted
				Case "Unit Recurring Charge Table"
					mnuUnitRecurringChargeTable.Enabled = blnGranted
				Case "Unit Statistics Table"
					mnuUnitStatisticsTable.Enabled = blnGranted
				Case "Unit Tickler Table"
					mnuUnitTicklerTable.Enabled = blnGranted
				' The label text differs from the menu name here (Status Code versus
				' mnuUnitStatusTable), so a change must keep the stored label string, not the
				' control name.
				Case "Unit Status Code Table"
					mnuUnitStatusTable.Enabled = blnGranted
				Case "Vendor Code Table"
					mnuVendorCodeTable.Enabled = blnGranted
				Case "Vendor History Table"
					mnuVendorHistory.Enabled = blnGranted
			End Select
		Next objRow
	End Sub
End Class
