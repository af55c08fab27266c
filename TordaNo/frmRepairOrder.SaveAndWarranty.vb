' Sets up the Parts tab of the repair-order form, saves header, repair-code detail, labor, vendor
' and part records, routes toolbar commands to the active panel and shows warranty notices. Every
' save first checks that the form is neither read-only nor posted and that Validate passes.
' Detail, labor, vendor and part saves share one SqlTransaction on SQLConnection, which is handed
' to every record class involved. The child record is saved first, then clsDetail, then clsHeader,
' and only then is the transaction committed. Errors roll the transaction back and appear in
' frmDisplayError, and the cursor is reset in Finally.
#Region " Imports "

Imports System.Data.SqlClient
Imports GarroRo
Imports FWControls
Imports FWShared

#End Region

Partial Public Class frmRepairOrder
	Inherits frmStandard

#Region " Page 3 - Parts Logic "

#Region " Initialize Tab Control "

	''' <summary>
	''' Gives the Parts panel its starting state. Every entry control is disabled and only the grid
	''' is enabled and brought to the front, so a later edit or new command has to enable the fields
	''' it needs. The two lookups are bound to SQLConnection here, so the connection must already
	''' exist when this runs. Number formats are fixed here too: quantity has 1 decimal, cost has 4,
	''' and tax, freight and total have 2.
	''' </summary>
	Private Sub InitializeParts()
		With Parts_RONumber
			.Decimals = 0
			.TypeNumber = eTypeNumber.eInteger
			.Enabled = False
		End With
		With Parts_UnitID
			.Enabled = False
		End With
		With Parts_Status
			.Enabled = False
		End With
		With Parts_InsideRepair
			.Enabled = False
		End With
		With Parts_AssemblyCode
			.Enabled = False
		End With
		With Parts_RepairCode
			.Enabled = False
		End With
		' The grid is bound to "ROInventoryPartsTable" before SetDataGrid attaches it to clsParts,
		' and this order is kept.
		clsParts.DataGridBasics(dgParts, "ROInventoryPartsTable")
		clsParts.SetDataGrid(dgParts)
		With dgParts
			.BringToFront()
			.Enabled = True
			.Visible = True
		End With
		With d_PartDate
			.Enabled = False
		End With
		lookPartCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
		With lookPartCode
			.Enabled = False
		End With

		lookPartVendor.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
		With lookPartVendor
			.Enabled = False
		End With
		' Text is forced to upper case and trimmed to 120 characters for the description and 20
		' for the serial number.
		With txtPartDescription
			.CharacterCasing = CharacterCasing.Upper
			.TrimLength = 120
			.Enabled = False
		End With
		With txtSerialNumber
			.CharacterCasing = CharacterCasing.Upper
			.TrimLength = 20
			.Enabled = False
		End With
		With numMarkUp
			.TypeNumber = eTypeNumber.ePercent
			.Decimals = 2
			.Enabled = False
		End With
		With numPartQty
			.TypeNumber = eTypeNumber.eDouble
			.Decimals = 1
			.Enabled = False
		End With
		With numPartCost
			.TypeNumber = eTypeNumber.eDouble
			.Decimals = 4
			.Enabled = False
		End With
		With numPartTax
			.TypeNumber = eTypeNumber.eDouble
			.Decimals = 2
			.Enabled = False
		End With
		With numPartFreight
			.TypeNumber = eTypeNumber.eDouble
			.Decimals = 2
			.Enabled = False
		End With
		With numPartTotal
			.TypeNumber = eTypeNumber.eDouble
			.Decimals = 2
			.Enabled = False
		End With
		With d_WarrantyExpires
			.Enabled = False
		End With
		With numWarrantyHours
			.TypeNumber = eTypeNumber.eInteger
			.Decimals = 0
			.Enabled = False
		End With
		With numWarrantyMiles
			.TypeNumber = eTypeNumber.eInteger
			.Decimals = 0
			.Enabled = False
		End With
		With numQtyOnHand
			.Decimals = 1
			.TypeNumber = eTypeNumber.eDouble
			.Enabled = False
		End With
	End Sub

#End Region

	''' <summary>
	''' Private pass-through to the bIsInventoryLocation field, with no extra logic in either
	''' accessor.
	''' </summary>
	Private Property IsInventoryLocation() As Boolean
		Get
			Return bIsInventoryLocation
		End Get
		Set(ByVal Value As Boolean)
			bIsInventoryLocation = Value
		End Set
	End Property

#Region " Save Header "

	''' <summary>
	''' Saves only the repair-order header, with no transaction of its own. Any Exit Sub inside the
	''' Try still runs Finally, so the cursor is restored. An early exit skips the reset to
	''' BrowseMode, so the form stays in its current mode for the user to correct.
	''' </summary>
	Private Sub SaveHeader()
		Dim intDupROID As Integer = 0
		Try

			If Not (Me.ReadOnlyForm = True) And Not (Me.Posted = True) Then
				Me.Cursor = Cursors.WaitCursor
				'verify validate is True before we process.
				If Validate() = False Then
					Exit Sub
				End If

				' The duplicate check runs only when an alternate RO number was typed. The prompt
				' defaults to No, and answering No leaves without saving anything.
				If txtAltRONumber.Text <> Space(0) Then
					intDupROID = clsROCommon.IsDuplicateRO(txtAltRONumber.Text, CInt(numRONumber.Value))
					If intDupROID > 0 Then
						'IsDuplicateRO returns the RoHeaderID of the repair order where the duplicate alternate RO number was found
						If MessageBox.Show("This Alternate RO Number has already been entered on RO Number " & intDupROID.ToString & ".  Click Yes to save the repair order.  Click NO to return to the repair order.", _
						 "DrabeDexVB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2, _
						 MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.No Then
							Exit Sub
						End If
					End If
				End If
				' LookupUnit runs with the selected unit's key before the header fields are
				' filled, and the fallback values read from clsROCommon below are taken after that
				' call.
				clsROCommon.LookupUnit(lookUnitCode.PrimaryKey)

				With clsHeader
					.fldIntUnitID = lookUnitCode.PrimaryKey
					.fldStrUnitCode = lookUnitCode.Text
					.fldStrStatus = cmbROStatus.Text
					.fldStrAltRONumber = txtAltRONumber.Text
					.fldStrRENumber = txtRENumber.Text
					.fldStrUserName = Me.UserName
					.fldstrRequestor = txtRequestor.Text
					.fldstrReason = txtReason.Text
					' A lookup key of 1 is treated as "not chosen", and the matching value from
					' clsROCommon is used instead. The same rule applies to department, employee,
					' location and tax code.
					If lookDepartment.PrimaryKey <> 1 Then
						.fldIntDepartmentID = lookDepartment.PrimaryKey
					Else
						clsHeader.fldIntDepartmentID = clsROCommon.fldDepartmentID
					End If
					If lookEmployee.PrimaryKey <> 1 Then
						.fldIntEmployeeID = lookEmployee.PrimaryKey
					Else
						clsHeader.fldIntEmployeeID = clsROCommon.fldEmployeeID
					End If
					If lookLocation.PrimaryKey <> 1 Then
						.fldIntLocationID = lookLocation.PrimaryKey
					Else
						clsHeader.fldIntLocationID = clsROCommon.fldLocationID
					End If
					If lookTaxCode.PrimaryKey <> 1 Then
						.fldIntTaxID = lookTaxCode.PrimaryKey
					Else
						.fldIntTaxID = clsROCommon.fldTaxID
					End If
					.fldD_DateScheduled = dDateScheduled.DateValue
					.fldD_EstimatedComplete = dEstimatedComplete.DateValue
					.fldD_DateCompleted = dDateComplete.DateValue
					' Meter readings can't go backwards. A value below the last recorded reading
					' is replaced by that reading, so with a last odometer of 50000 and an entry
					' of 49500, 50000 is saved. Hour and other meters follow the same rule.
					If CType(numOdometer.Value, Single) >= clsROCommon.fldLastOdometer Then
						.fldSngOdometer = CType(numOdometer.Value, Single)
					Else
						.fldSngOdometer = clsROCommon.fldLastOdometer
					End If
					If CType(numHourMeter.Value, Single) >= clsROCommon.fldLastHourMeter Then
						.fldSngHourMeter = CType(numHourMeter.Value, Single)
					Else
						.fldSngHourMeter = clsROCommon.fldLastHourMeter
					End If
					If CType(numOtherMeter.Value, Single) >= clsROCommon.fldLastOtherMeter Then
						.fldSngOtherMeter = CType(numOtherMeter.Value, Single)
					Else
						.fldSngOtherMeter = clsROCommon.fldLastOtherMeter
					End If
					.fldStrHeaderMemo = txtHeaderMemo.Text
				End With

				' The customer labor rate and parts markup are copied into form fields from
				' clsROCommon before the header is written.
				sngCustomerLaborRate = clsROCommon.fldSngCustomerLaborRate
				sngCustomerPartsMarkup = clsROCommon.fldSngCustomerPartsMarkup
				clsHeader.SaveRecord()
			End If

			'reset formmode
			Me.FormMode = eFormMode.BrowseMode

		Catch SQLError As SqlException
			Dim Display As New frmDisplayError
			Display.SQLError = SQLError
			Display.ShowDialog()
		Catch SystemError As Exception
			Dim Display As New frmDisplayError
			Display.SystemError = SystemError
			Display.ShowDialog()
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

#End Region

#Region " Save  Detail "

	''' <summary>
	''' Writes the current repair-code line and then re-saves the header inside one transaction, so
	''' the two rows commit or roll back together.
	''' </summary>
	Private Sub SaveDetail()

		'Set up the transaction
		Dim tranRO As SqlTransaction

		Try

			If Not (Me.ReadOnlyForm = True) And Not (Me.Posted = True) Then

				Me.Cursor = Cursors.WaitCursor

				'verify validate is True before we process.
				If Validate() = False Then
					Exit Sub
				End If

				'network transaction
				tranRO = SQLConnection.BeginTransaction

				' clsROCommon gets the transaction as well, so any queries it runs during these
				' saves use the same connection transaction.
				clsHeader.Transaction = tranRO
				clsDetail.Transaction = tranRO
				clsROCommon.Transaction = tranRO

				'repair order
				clsDetail.fldIntROHeaderID = clsHeader.fldIntROHeaderID

				'detail
				clsDetail.fldB_InsideRepair = chkInsideRepair.Checked
				clsDetail.fldIntLocationID = lookRepairLocation.PrimaryKey
				clsDetail.fldIntRepairID = lookRepairCode.PrimaryKey
				clsDetail.fldIntAssemblyID = lookAssemblyCode.PrimaryKey
				clsDetail.fldIntCostID = lookCostCode.PrimaryKey
				clsDetail.fldStrComment = txtDetailComment.Text
				clsDetail.fldStrDetailMemo = txtDetailMemo.Text
				clsDetail.fldSngRODetailOther = numDetailOther.Value
				clsDetail.fldIntQuantity = numQuantity.Value

				'save after all props are set
				clsDetail.SaveRecord()

				'save header for changed
				clsHeader.SaveRecord()

				'commit
				tranRO.Commit()
			End If

			'reset formmode
			Me.FormMode = eFormMode.BrowseMode

		Catch SQLError As SqlException
			' Connection is Nothing once a SqlTransaction has been committed or rolled back, so
			' this check skips Rollback on a transaction that already finished. tranRO itself is
			' Nothing if the failure came before BeginTransaction.
			If Not IsNothing(tranRO) AndAlso Not IsNothing(tranRO.Connection) Then tranRO.Rollback()
			Dim Display As New frmDisplayError
			Display.SQLError = SQLError
			Display.ShowDialog()
		Catch SystemError As Exception
			If Not IsNothing(tranRO) AndAlso Not IsNothing(tranRO.Connection) Then tranRO.Rollback()
			Dim Display As New frmDisplayError
			Display.SystemError = SystemError
			Display.ShowDialog()
		Finally
			If Not IsNothing(tranRO) Then
				tranRO.Dispose()
			End If
			' This runs in Finally, so the repair-code grid is re-synced to the binding position
			' even after a failed or skipped save.
			Me.dgRepairCodes.CurrentRowIndex = clsDetail.BindMgr.Position
			Me.Cursor = Cursors.Default
		End Try

	End Sub

#End Region

#Region " Save Labor "

	''' <summary>
	''' Saves a labor line under the current detail record, then re-saves detail and header in the
	''' same transaction so their rows are written along with the labor row.
	''' </summary>
	Private Sub SaveLabor()
		Dim tranRO As SqlTransaction

		' The labor total is calculated outside the Try, so it runs even on a read-only or posted
		' form, and any error it raises is not handled here.
		CalculateLaborTotal()

		Try

			If Not (Me.ReadOnlyForm = True) And Not (Me.Posted = True) Then

				'verify validate is True before we process.
				If Validate() = False Then
					Exit Sub
				End If

				'network transaction
				tranRO = SQLConnection.BeginTransaction

				clsDetail.Transaction = tranRO
				clsHeader.Transaction = tranRO
				clsLabor.Transaction = tranRO
				clsROCommon.Transaction = tranRO

				'repair order detail for labor
				clsLabor.fldIntRODetailID = clsDetail.fldIntRODetailID
				clsLabor.fldD_LaborDate = d_LaborDate.DateValue
				clsLabor.fldIntEmployeeID = lookMechanicVendor.PrimaryKey
				clsLabor.fldSngRORate = numLaborRate.Value
				clsLabor.fldSngROTime = numLaborTime.Value
				clsLabor.fldStrComment = txtLaborComment.Text
				clsLabor.SaveRecord()

				'save detail after new labor record
				clsDetail.SaveRecord()

				'save header after new detail and labor
				clsHeader.SaveRecord()

				tranRO.Commit()
			End If
			'reset formmode
			Me.FormMode = eFormMode.BrowseMode

			' The grid row is re-synced only on the success path, unlike SaveDetail, which does it
			' in Finally.
			Me.dgLaborVendor.CurrentRowIndex = clsLabor.BindMgr.Position

		Catch SQLError As SqlException
			If Not IsNothing(tranRO) AndAlso Not IsNothing(tranRO.Connection) Then tranRO.Rollback()
			Dim Display As New frmDisplayError
			Display.SQLError = SQLError
			Display.ShowDialog()
		Catch SystemError As Exception
			If Not IsNothing(tranRO) AndAlso Not IsNothing(tranRO.Connection) Then tranRO.Rollback()
			Dim Display As New frmDisplayError
			Display.SystemError = SystemError
			Display.ShowDialog()
		Finally
			If Not IsNothing(tranRO) Then
				tranRO.Dispose()
			End If
			Me.Cursor = Cursors.Default
		End Try
	End Sub

#End Region

#Region " Save Vendor "

	''' <summary>
	''' Saves a vendor charge against the current detail using the same panel controls as labor. The
	''' date, invoice and comment come from the labor fields, the vendor key comes from
	''' lookMechanicVendor, the amount from numLaborTime and the tax from numLaborRate. Detail and
	''' header are then re-saved in the same transaction.
	''' </summary>
	Private Sub SaveVendor()
		Dim tranRO As SqlTransaction

		' Like the labor total, the vendor total is calculated before the Try and regardless of
		' read-only or posted state.
		CalculateVendorTotal()

		Try

			If Not (Me.ReadOnlyForm = True) And Not (Me.Posted = True) Then

				'verify validate is True before we process.
				If Validate() = False Then
					Exit Sub
				End If

				'network transaction
				tranRO = SQLConnection.BeginTransaction

				'set transaction to the classes in the transaction
				clsDetail.Transaction = tranRO
				clsHeader.Transaction = tranRO
				clsVendor.Transaction = tranRO
				clsROCommon.Transaction = tranRO

				'repair order vendor record
				clsVendor.fldIntRODetailID = clsDetail.fldIntRODetailID
				clsVendor.fldD_VendorDate = d_LaborDate.DateValue
				clsVendor.fldIntVendorID = lookMechanicVendor.PrimaryKey
				clsVendor.fldSngVendorAmount = numLaborTime.Value
				clsVendor.fldBTaxable = chkLaborTaxable.Checked
				clsVendor.fldSngROVendorTax = numLaborRate.Value
				clsVendor.fldStrInvoiceNumber = txtLaborInvoice.Text
				clsVendor.fldStrComment = txtLaborComment.Text
				'update and save
				clsVendor.SaveRecord()

				'save detail after new vendor
				clsDetail.SaveRecord()

				'save repair after new detail and vendor
				clsHeader.SaveRecord()

				'commit all
				tranRO.Commit()
			End If

			'reset formmode
			Me.FormMode = eFormMode.BrowseMode

			Me.dgLaborVendor.CurrentRowIndex = clsVendor.BindMgr.Position

		Catch SQLError As SqlException
			If Not IsNothing(tranRO) AndAlso Not IsNothing(tranRO.Connection) Then tranRO.Rollback()
			Dim Display As New frmDisplayError
			Display.SQLError = SQLError
			Display.ShowDialog()
		Catch SystemError As Exception
			If Not IsNothing(tranRO) AndAlso Not IsNothing(tranRO.Connection) Then tranRO.Rollback()
			Dim Display As New frmDisplayError
			Display.SystemError = SystemError
			Display.ShowDialog()
		Finally
			If Not IsNothing(tranRO) Then
				tranRO.Dispose()
			End If
			Me.Cursor = Cursors.Default
		End Try

	End Sub

#End Region

#Region " Save Part "

	''' <summary>
	''' Saves a part line. When the part comes from inventory for an inside repair, a stock
	''' transaction is also posted in the same SQL transaction before the part, detail and header
	''' rows are saved.
	''' </summary>
	Private Sub SavePart()
		Dim intInventoryID As Integer = 0
		' The part key is captured before any save so that CheckPartWarranty can be given the key
		' that was selected on entry.
		Dim intOldPartID As Integer = lookPartCode.PrimaryKey
		Dim intParts_ROPartID As Integer = 0
		Dim strMessage As String

		' Totals are recalculated before the Try, using False as the argument.
		CalculatePartTotal(False)

		'Set up the transaction
		Dim tranRO As SqlTransaction

		Try

			If Not (Me.ReadOnlyForm = True) And Not (Me.Posted = True) Then

				'verify validate is True before we process.
				If Validate() = False Then
					Exit Sub
				End If

				'network transaction
				tranRO = SQLConnection.BeginTransaction

				clsDetail.Transaction = tranRO
				clsHeader.Transaction = tranRO
				clsROCommon.Transaction = tranRO
				clsInvCommon.Transaction = tranRO
				clsParts.Transaction = tranRO

				'update the part description
				clsInvCommon.UpdatePartDescription(txtPartDescription.Text, lookPartCode.PrimaryKey)

				'just need to record parts in Inventory if the InventoryPart chkbox is checked
				If clsDetail.fldB_InsideRepair = True And chkFromInventory.Checked = True Then

					'check for existing inventory record
					clsInvCommon.SelectInventory(clsDetail.fldIntLocationID, lookPartCode.PrimaryKey)

					'if no inventory record create one
					If clsInvCommon.fldIntInventoryID = 0 Then
						clsInvCommon.fldIntPartID = lookPartCode.PrimaryKey
						clsInvCommon.fldIntLocationID = clsDetail.fldIntLocationID
						clsInvCommon.InsertInventory()
					End If

					'capture the new inventoryID
					intInventoryID = clsInvCommon.fldIntInventoryID

					'save the inventory transaction for inventory part only
					clsInvCommon.fldStrSource = "REPAIR ORDER"
					' The RO header ID, converted to text, is stored in the PO number field of the
					' inventory transaction.
					clsInvCommon.fldStrPONumber = clsHeader.fldIntROHeaderID.ToString
					clsInvCommon.fldStrUserName = Me.UserName
					clsInvCommon.fldIntEmployeeID = 1
					clsInvCommon.fldIntVendorID = 1

					clsInvCommon.fldSngTranCost = numPartCost.Value
					clsInvCommon.fldSngTranTax = numPartTax.Value
					clsInvCommon.fldSngTranFreight = numPartFreight.Value
					' Only the change in quantity is posted. It is the entered quantity minus
					' whatever clsParts held before it is reassigned below. For example, a line
					' saved earlier with 2 and now changed to 5 posts 3, and a change from 2 to 1
					' posts -1.
					clsInvCommon.fldSngTranQty = CSng(numPartQty.Value) - clsParts.fldSngROQty
					' The transaction row is inserted before UpdateInventory runs.
					clsInvCommon.InsertTransaction()
					clsInvCommon.UpdateInventory()
				End If

				'repair order detail for parts
				clsParts.fldB_InventoryPart = chkFromInventory.Checked
				clsParts.fldIntRODetailID = clsDetail.fldIntRODetailID
				clsParts.fldIntInventoryID = intInventoryID
				clsParts.fldIntPartID = lookPartCode.PrimaryKey
				clsParts.fldIntVendorID = lookPartVendor.PrimaryKey
				clsParts.fldD_PartDate = d_PartDate.DateValue
				clsParts.fldStrSerialNumber = txtSerialNumber.Text
				clsParts.fldB_Taxable = chkPartTaxable.Checked
				clsParts.fldSngMarkUp = numMarkUp.Value
				clsParts.fldSngROQty = numPartQty.Value
				clsParts.fldSngROCost = numPartCost.Value
				clsParts.fldSngROTax = numPartTax.Value
				clsParts.fldSngROFreight = numPartFreight.Value
				clsParts.fldD_WarrantyExpires = d_WarrantyExpires.DateValue
				clsParts.fldIntWarrantyHours = numWarrantyHours.Value
				clsParts.fldIntWarrantyMiles = numWarrantyMiles.Value
				' SetCommands runs after every field is assigned and before SaveRecord.
				clsParts.SetCommands()

				clsParts.SaveRecord()
				' The part row's ID is read after SaveRecord and passed to the warranty check
				' below.
				intParts_ROPartID = clsParts.fldIntROPartID

				'save detail after new part
				clsDetail.SaveRecord()
				'save repair after new detail and part
				clsHeader.SaveRecord()

				'Warn user for warranty issue
				If clsROCommon.CheckPartWarranty(clsHeader.fldIntUnitID, intOldPartID, intParts_ROPartID) Then
					strMessage = Space(0)
					strMessage = "This part is under warranty." & ControlChars.Cr & ControlChars.Cr
					strMessage = strMessage & "It was used on RO Number:  " & clsROCommon.fldWarrantyRONumber & ControlChars.Cr
					strMessage = strMessage & "The warranty expires on:  " & clsROCommon.fldWarrantyDate.ToShortDateString & ControlChars.Cr
					strMessage = strMessage & "The warrranty expires at :  " & clsROCommon.fldWarrantyMile.ToString & " Miles" & ControlChars.Cr
					strMessage = strMessage & "The warrranty expires at :  " & clsROCommon.fldWarrantyHour.ToString & " Hours" & ControlChars.Cr
					MessageBox.Show(strMessage, "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
				End If

				tranRO.Commit()

			End If
			'reset formmode
			Me.FormMode = eFormMode.BrowseMode
			Me.dgParts.CurrentRowIndex = clsParts.BindMgr.Position

		Catch SQLError As SqlException
			' The same rollback guard as in SaveDetail applies, covering a transaction that was
			' never started or has already finished.
			If Not IsNothing(tranRO) AndAlso Not IsNothing(tranRO.Connection) Then tranRO.Rollback()
			Dim Display As New frmDisplayError
			Display.SQLError = SQLError
			Display.ShowDialog()
		Catch SystemError As Exception
			If Not IsNothing(tranRO) AndAlso Not IsNothing(tranRO.Connection) Then tranRO.Rollback()
			Dim Display As New frmDisplayError
			Display.SystemError = SystemError
			Display.ShowDialog()
		Finally
			If Not IsNothing(tranRO) Then
				tranRO.Dispose()
			End If
			Me.Cursor = Cursors.Default
		End Try
	End Sub

#End Region

#Region " Button Commands "

	''' <summary>
	''' All five toolbar overrides dispatch the same way: ActivePanel picks the header, repair-code,
	''' labor or parts handler. Any other panel value matches no case, so the command does nothing.
	''' </summary>
	Protected Overrides Sub NewCommand()
		Select Case Me.ActivePanel
			Case eActivePanel.GeneralInfo
				HeaderNewCommand()
			Case eActivePanel.RepairCodes
				DetailNewCommand()
			Case eActivePanel.Labor
				LaborNewCommand()
			Case eActivePanel.Parts
				PartNewCommand()
		End Select
	End Sub

	Protected Overrides Sub EditCommand()
		Select Case Me.ActivePanel
			Case eActivePanel.GeneralInfo
				HeaderEditCommand()
			Case eActivePanel.RepairCodes
				DetailEditCommand()
			Case eActivePanel.Labor
				LaborEditCommand()
			Case eActivePanel.Parts
				PartEditCommand()
		End Select
	End Sub

	Protected Overrides Sub SaveCommand()
		Select Case Me.ActivePanel
			Case eActivePanel.GeneralInfo
				HeaderSaveCommand()
			Case eActivePanel.RepairCodes
				DetailSaveCommand()
			Case eActivePanel.Labor
				LaborSaveCommand()
			Case eActivePanel.Parts
				PartSaveCommand()
		End Select
	End Sub

	Protected Overrides Sub UndoCommand()
		Select Case Me.ActivePanel
			Case eActivePanel.GeneralInfo
				HeaderUndoCommand()
			Case eActivePanel.RepairCodes
				DetailUndoCommand()
			Case eActivePanel.Labor
				LaborUndoCommand()
			Case eActivePanel.Parts
				PartUndoCommand()
		End Select
	End Sub

	Protected Overrides Sub DeleteCommand()
		Select Case Me.ActivePanel
			Case eActivePanel.GeneralInfo
				HeaderDeleteCommand()
			Case eActivePanel.RepairCodes
				DetailDeleteCommand()
			Case eActivePanel.Labor
				LaborDeleteCommand()
			Case eActivePanel.Parts
				PartDeleteCommand()
		End Select
	End Sub

#End Region

#Region " Check Vehicle Warranty "

	''' <summary>
	''' Sets the vehicle warranty label only while the header status is OPEN or SUSPENDED and hides
	''' it otherwise. It reuses whatever transaction clsHeader currently holds for the HasWarranty
	''' lookup.
	''' </summary>
	Private Sub CheckVehicleWarranty()
		Try
			If clsHeader.fldStrStatus = "OPEN" Or clsHeader.fldStrStatus = "SUSPENDED" Then
				'we just need to set the transaction, lookup warranty and then report
				clsROCommon.Transaction = clsHeader.Transaction
				clsROCommon.HasWarranty(lookUnitCode.PrimaryKey)
				' The combined case is tested first. Otherwise both flags being True would show
				' only the standard-warranty text.
				If clsROCommon.fldBStandardWarranty = True And clsROCommon.fldBExtendedWarranty = True Then
					lblWarrantyMessage.Text = "COVERED BY STANDARD AND EXTENDED WARRANTY"
					lblWarrantyMessage.Visible = True
				ElseIf clsROCommon.fldBStandardWarranty = True Then
					lblWarrantyMessage.Text = "COVERED BY STANDARD WARRANTY"
					lblWarrantyMessage.Visible = True
				ElseIf clsROCommon.fldBExtendedWarranty = True Then
					lblWarrantyMessage.Text = "COVERED BY EXTENDED WARRANTY"
					lblWarrantyMessage.Visible = True
				Else
					lblWarrantyMessage.Visible = False
				End If
			Else
				lblWarrantyMessage.Visible = False
			End If
			' Refresh repaints the label at once instead of waiting for the next paint message.
			lblWarrantyMessage.Refresh()

		Catch SQLError As SqlException
			Dim Display As New frmDisplayError
			Display.SQLError = SQLError
			Display.ShowDialog()
		Catch SystemError As Exception
			Dim Display As New frmDisplayError
			Display.SystemError = SystemError
			Display.ShowDialog()
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

#End Region

#Region " Check Component Warranty  "

	''' <summary>
	''' Shows the component-warranty label only when the RO is unposted, CheckComponentWarranty
	''' returns True for this unit and assembly, and no limit has been passed. The result starts
	''' True and any failed condition clears it.
	''' </summary>
	Private Sub CheckComponentWarranty()
		Dim bHasWarranty As Boolean = True

		If Posted = False Then
			If clsROCommon.CheckComponentWarranty(clsHeader.fldIntUnitID, lookAssemblyCode.PrimaryKey) Then
				' A limit of 0 means no hour limit. For example, with a limit of 2000 hours and a
				' meter reading of 2100 the warranty is lost, but with a limit of 0 it never is.
				' The odometer test below follows the same rule.
				If (clsHeader.fldSngHourMeter > clsROCommon.fldComponentWarrantyHour) And Not clsROCommon.fldComponentWarrantyHour = 0 Then
					bHasWarranty = False
				End If
				If (clsHeader.fldSngOdometer > clsROCommon.fldComponentWarrantyMile) And Not clsROCommon.fldComponentWarrantyMile = 0 Then
					bHasWarranty = False
				End If
				' The expiry date is compared with Today, so the warranty ends on the day after
				' the stored date.
				If (Today > clsROCommon.fldComponentWarrantyDate) And Not IsNothing(clsROCommon.fldComponentWarrantyDate) Then
					bHasWarranty = False
				End If
			Else
				bHasWarranty = False
			End If
		Else
			bHasWarranty = False
		End If

		lblComponentWarranty.Visible = bHasWarranty
	End Sub

#End Region

	''' <summary>
	''' FocusCriteria is called on every repaint of the general-info panel, not just the first one.
	''' </summary>
	Private Sub panelGeneralInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelGeneralInfo.Paint
		MainToolBar.FocusCriteria()
	End Sub

#End Region

End Class
