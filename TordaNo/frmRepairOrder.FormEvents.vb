' Runs the repair-order form's lifecycle and panel navigation. InitializeControls creates one data
' class per repair-order table on the shared SQL connection, then sets up the controls of each
' panel. Load reads the user's permissions and opens on the General Info panel with every
' navigation button off. ActivePanel drives field enabling, help keywords and the Show*Panel
' routines. Those routines keep the nav buttons and menu items in step so that only panels
' reachable from the current record can be chosen. The header and current detail row (clsHeader,
' clsDetail) are shared by all of them.
Option Strict Off
Option Explicit On


Imports GarroRo
Imports FWShared
Imports FWReportClass
Partial Public Class frmRepairOrder
	Inherits frmStandard
#Region "Form Events"
       ''' <summary>
       ''' Enables or disables the editable controls of whichever panel is active. The Labor panel
       ''' uses the current detail row: outside repairs get the vendor fields and inside repairs get
       ''' the labor fields.
       ''' </summary>
       Private Sub frmRepairOrder_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
           Dim bResult As Boolean
           bResult = True

           Select Case ActivePanel
               Case eActivePanel.GeneralInfo
                   EnableHeader(bEnabled)
               Case eActivePanel.RepairCodes
                   EnableDetail(bEnabled)
               Case eActivePanel.Labor
                   Select Case clsDetail.fldB_InsideRepair
                       Case False
                           EnableVendor(bEnabled)
                       ' bResult is set to True above, so this branch handles inside repairs.
                       Case bResult
                           EnableLabor(bEnabled)
                   End Select
               Case eActivePanel.Parts
                   EnableParts(bEnabled)
           End Select

       End Sub

       ''' <summary>
       ''' Builds the repair-order report for the record shown on screen and sends it to the
       ''' requested output.
       ''' </summary>
       Private Sub frmRepairOrder_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
           Dim rptROs As New clsRepairOrderRpts

           rptROs.Company = Company
           rptROs.SystemID = SystemID
           rptROs.SortOrder = "RO NUMBER"
           rptROs.FirstDate = Nothing
           ' First and last code are both the current header ID, so the range covers one repair
           ' order, e.g. ID 1042 gives range 1042 to 1042.
           rptROs.FirstCode = clsHeader.fldIntROHeaderID.ToString
           rptROs.LastCode = clsHeader.fldIntROHeaderID.ToString

           PrintReport(rptROs, cmdOutput)

       End Sub

       ''' <summary>
       ''' Chooses the help keyword for the active panel before help opens. The Labor panel splits
       ''' on the current detail row's inside-repair flag, and any other ActivePanel value falls
       ''' back to the system topic.
       ''' </summary>
       Private Sub frmRepairOrder_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
           Select Case ActivePanel
               Case eActivePanel.GeneralInfo
                   Me.HelpProvider1.SetHelpKeyword(Me, "General Information - Repair Order")
               Case eActivePanel.RepairCodes
                   Me.HelpProvider1.SetHelpKeyword(Me, "Repair Codes - Repair Order")
               Case eActivePanel.Labor
                   If clsDetail.fldB_InsideRepair Then
                       Me.HelpProvider1.SetHelpKeyword(Me, "Labor/Vendor - Inside Repair Order")
                   Else
                       Me.HelpProvider1.SetHelpKeyword(Me, "Labor/Vendor - Outside Repair Order")
                   End If
               Case eActivePanel.Parts
                   Me.HelpProvider1.SetHelpKeyword(Me, "Part Information - Repair Order")
               Case Else
                   Me.HelpProvider1.SetHelpKeyword(Me, "Repair Order System")
           End Select
       End Sub

       ''' <summary>
       ''' Builds every data class before the panel routines run. InitializeDetail and
       ''' InitializeLaborVendor call grid setup on clsDetail, clsLabor and clsVendor, so those
       ''' objects must exist first.
       ''' </summary>
       Private Sub frmRepairOrder_InitializeControls() Handles Me.InitializeControls
           Dim W As String

           W = Space(0)

           Try
               Me.Text = Me.Name

               clsROCommon = New clsROCommon
               clsROCommon.SQLConnection = SQLConnection
               clsROCommon.UserName = UserName
               clsROCommon.SystemID = SystemID
               ' Each class gets its connection and SystemID before InitializeClass, which relies
               ' on them already being set.
               clsROCommon.InitializeClass()

               clsHeader = New clsROHeaderTable
               clsHeader.SQLConnection = SQLConnection
               clsHeader.SystemID = SystemID
               clsHeader.InitializeClass()

               ' objTable points at the header class, so the base form's generic record handling
               ' works on the repair-order header.
               objTable = clsHeader

               clsDetail = New clsRODetailTable
               clsDetail.SQLConnection = SQLConnection
               clsDetail.SystemID = SystemID
               clsDetail.InitializeClass()

               clsLabor = New clsROLaborTable
               clsLabor.SQLConnection = SQLConnection
               clsLabor.SystemID = SystemID
               clsLabor.InitializeClass()

               clsVendor = New clsROVendorTable
               clsVendor.SQLConnection = SQLConnection
               clsVendor.SystemID = SystemID
               clsVendor.InitializeClass()

               clsParts = New clsROPartsTable
               clsParts.SQLConnection = SQLConnection
               clsParts.SystemID = SystemID
               clsParts.InitializeClass()

               clsInvCommon = New clsInventoryCommonCommands
               clsInvCommon.SQLConnection = SQLConnection
               clsInvCommon.SystemID = SystemID
               clsInvCommon.InitializeClass()

               InitializeHeader()
               InitializeDetail()
               InitializeLaborVendor()
               InitializeParts()

               ' SQL lists are built from the header table only, after all controls are
               ' initialized.
               CreateSQLLists(clsHeader)

           Catch exSQL As SqlClient.SqlException
               Dim frmErr As New frmDisplayError

               frmErr.SQLError = exSQL
               frmErr.ShowDialog()

           Catch exError As Exception
               Dim frmErr As New frmDisplayError

               frmErr.SystemError = exError
               frmErr.ShowDialog()

           End Try
       End Sub

       ''' <summary>
       ''' Reads permissions, sizes the form and sets the initial navigation state. Browse mode is
       ''' set last, after every panel and button is in place.
       ''' </summary>
       Private Sub frmRepairOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
           Dim clsSecurity As New clsSecurityOtherTable

           clsSecurity.SQLConnection = SQLConnection
           clsSecurity.SystemID = SystemID
           clsSecurity.InitializeClass()

           ' Each permission is checked against the user's SecurityID and stored in a form field.
           bCanCloseRO = clsSecurity.CheckPermission(SecurityID, "Can Close Repair Order")
           bCanReopenRO = clsSecurity.CheckPermission(SecurityID, "Can Reopen Repair Order")
           bShowDuePMsOnRO = clsSecurity.CheckPermission(SecurityID, "Automatically Show Due PMs on ROs")

           Me.Width = 790
           Me.Height = 430

           ActivePanel = eActivePanel.GeneralInfo
           DetailLevel = False
           Posted = False

           CreateMenu()

           ' All navigation is off at start. No record is loaded yet, so no panel besides General
           ' Info has data to show.
           btnGeneralInfo.Enabled = False
           mnuGeneralInfo.Enabled = False
           btnRepairCodes.Enabled = False
           mnuRepairCodes.Enabled = False
           btnLaborVendor.Enabled = False
           mnuLaborVendor.Enabled = False
           btnPartInfo.Enabled = False
           mnuPartInfo.Enabled = False

           With panelGeneralInfo
               .BringToFront()
               .Enabled = True
               .Visible = True
           End With
           With panelRepairCodes
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With
           With panelLabor
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With
           With panelParts
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With

           ' Takes the navigation buttons out of the tab order so tabbing moves only through data
           ' fields.
           panelButtons.TabStop = False
           btnGeneralInfo.TabStop = False
           btnRepairCodes.TabStop = False
           btnLaborVendor.TabStop = False
           btnPartInfo.TabStop = False

           FormMode = eFormMode.BrowseMode
       End Sub


	''' <summary>
	''' F5 / special button: toggles the current repair order between posted and open.
	''' </summary>
	Private Sub frmRepairOrder_SpecialFunction() Handles Me.SpecialFunction
		Beep()
		
		' For a posted order, reopening needs a Yes answer. Button2 (No) is the default, so
		' pressing Enter leaves the order closed.
		If Posted Then
			If MessageBox.Show("Do you want to re-open the selected repair order?", "DrabeDexVB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = System.Windows.Forms.DialogResult.Yes Then
				clsROCommon.OpenRO(clsHeader)
			End If
		Else
			' For an open order, the close dialog gets the shared common class and header so it
			' can work on the same record. It is shown modally, owned by the MDI parent.
			Dim frmClose As New frmROClose
			
			frmClose.UserName = UserName
			frmClose.clsCommon = clsROCommon
			frmClose.clsHeader = clsHeader
			frmClose.HelpPath = HelpPath
			frmClose.ShowDialog(Me.MdiParent)
		End If
		
		' Whatever the user chose, the form goes back to header level in browse mode.
		DetailLevel = False
		FormMode = eFormMode.BrowseMode
	End Sub
#End Region

#Region "General Info Routines"
	''' <summary>
	''' Sets up the General Info controls: number formats, upper-case text with trim lengths, and
	''' lookups bound to their master tables on the shared connection.
	''' </summary>
	Private Sub InitializeHeader()
           numRONumber.TypeNumber = eTypeNumber.eInteger
           numRONumber.Decimals = 0

           lookUnitCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")

           txtAltRONumber.TrimLength = 15
           txtAltRONumber.CharacterCasing = CharacterCasing.Upper

           txtRENumber.TrimLength = 15
           txtRENumber.CharacterCasing = CharacterCasing.Upper

           txtRequestor.TrimLength = 40
           txtRequestor.CharacterCasing = CharacterCasing.Upper

           txtReason.TrimLength = 40
           txtReason.CharacterCasing = CharacterCasing.Upper

           lookDepartment.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")

           lookEmployee.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")

           lookLocation.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")

           lookTaxCode.InitializeLookup(SQLConnection, "TaxCodeTable", Me, SecurityID, SystemID, "NONE")

           txtCustomer.CharacterCasing = CharacterCasing.Upper
           txtHeaderMemo.CharacterCasing = CharacterCasing.Upper

           numHourMeter.Decimals = 1
           numHourMeter.TypeNumber = eTypeNumber.eDouble

           numOdometer.Decimals = 1
           numOdometer.TypeNumber = eTypeNumber.eDouble

           numOtherMeter.Decimals = 1
           numOtherMeter.TypeNumber = eTypeNumber.eDouble

           txtDownTime.CharacterCasing = CharacterCasing.Upper

           ' The labor, parts, other and total amounts are display-only. They are disabled so the
           ' user cannot type over them.
           numROLabor.Decimals = 2
           numROLabor.TypeNumber = eTypeNumber.eDouble
           numROLabor.Enabled = False

           numROParts.Decimals = 2
           numROParts.TypeNumber = eTypeNumber.eDouble
           numROParts.Enabled = False

           numROOther.Decimals = 2
           numROOther.TypeNumber = eTypeNumber.eDouble
           numROOther.Enabled = False

           numROTotal.Decimals = 2
           numROTotal.TypeNumber = eTypeNumber.eCurrency
           numROTotal.Enabled = False

           lblWarrantyMessage.Visible = False
           MainToolBar.SpecialButtonToolTip = "Close/Open Repair Order - F5"
       End Sub
#End Region

#Region "RepairCode Routines"

	''' <summary>
	''' Sets up the Repair Codes panel. Its controls start disabled, and the RO number, unit and
	''' status are display copies of the header. The detail grid is bound to RODetailTable.
	''' </summary>
	Private Sub InitializeDetail()
           RC_RONumber.Decimals = 0
           RC_RONumber.TypeNumber = eTypeNumber.eInteger
           RC_RONumber.Enabled = False

           lblCheckTireModule.Visible = False
           RC_Status.Enabled = False
           RC_UnitID.Enabled = False

           chkInsideRepair.Enabled = False

           lookRepairLocation.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
           lookRepairLocation.Enabled = False

           lookRepairCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")
           lookRepairCode.Enabled = False

           lookAssemblyCode.InitializeLookup(SQLConnection, "AssemblyCodeTable", Me, SecurityID, SystemID, "NONE")
           lookAssemblyCode.Enabled = False

           lookCostCode.InitializeLookup(SQLConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")
           lookCostCode.Enabled = False

           txtDetailComment.CharacterCasing = CharacterCasing.Upper
           txtDetailComment.TrimLength = 40
           txtDetailComment.Enabled = False

           txtDetailMemo.CharacterCasing = CharacterCasing.Upper
           txtDetailMemo.Enabled = False

           numStandardTime.Decimals = 2
           numStandardTime.TypeNumber = eTypeNumber.eDouble
           numStandardTime.Enabled = False

           numQuantity.Decimals = 0
           numQuantity.TypeNumber = eTypeNumber.eInteger
           numQuantity.Enabled = False

           numDetailLabor.Decimals = 2
           numDetailLabor.TypeNumber = eTypeNumber.eDouble
           numDetailLabor.Enabled = False

           numDetailParts.Decimals = 2
           numDetailParts.TypeNumber = eTypeNumber.eDouble
           numDetailParts.Enabled = False

           numDetailOther.Decimals = 2
           numDetailOther.TypeNumber = eTypeNumber.eDouble
           numDetailOther.Enabled = False

           numDetailTotal.Decimals = 2
           numDetailTotal.TypeNumber = eTypeNumber.eCurrency
           numDetailTotal.Enabled = False

           clsDetail.DataGridBasics(dgRepairCodes, "RODetailTable")

           clsDetail.SetDataGrid(dgRepairCodes)

           lblComponentWarranty.Visible = False
	End Sub
#End Region
	
#Region "Labor Routines"

	''' <summary>
	''' Sets up the Labor/Vendor panel. The labor and vendor tables are both configured against the
	''' same grid, dgLaborVendor, with the vendor setup applied last.
	''' </summary>
	Private Sub InitializeLaborVendor()
           Labor_RONumber.Decimals = 0
           Labor_RONumber.TypeNumber = eTypeNumber.eInteger
           Labor_RONumber.Enabled = False

           Labor_UnitID.Enabled = False

           Labor_Status.Enabled = False

           Labor_InsideRepair.Enabled = False

           Labor_AssemblyCode.Enabled = False

           Labor_RepairCode.Enabled = False

           numLaborRate.Decimals = 2
           numLaborRate.TypeNumber = eTypeNumber.eCurrency

           numLaborTime.Decimals = 2
           numLaborTime.TypeNumber = eTypeNumber.eDouble

           numLaborTotal.Decimals = 2
           numLaborTotal.TypeNumber = eTypeNumber.eCurrency

           txtLaborComment.CharacterCasing = CharacterCasing.Upper
           txtLaborComment.TrimLength = 60

           txtLaborInvoice.CharacterCasing = CharacterCasing.Upper
           txtLaborInvoice.TrimLength = 20

           clsLabor.DataGridBasics(dgLaborVendor, "ROLaborTable")

           clsLabor.SetDataGrid(dgLaborVendor)

           clsVendor.DataGridBasics(dgLaborVendor, "ROVendorTable")

           clsVendor.SetDataGrid(dgLaborVendor)

           ' Entry controls start disabled and are enabled later through EnableFields for the
           ' active panel.
           lookMechanicVendor.Enabled = False
           numLaborRate.Enabled = False
           numLaborTime.Enabled = False
           numLaborTotal.Enabled = False
           txtLaborComment.Enabled = False
           txtLaborInvoice.Enabled = False
       End Sub
#End Region


#Region "Dynamic Visible Routines"

	''' <summary>
	''' When the labor/vendor grid becomes visible, it takes focus and is resized down by 2 pixels
	''' and back. The net size is unchanged, but the grid goes through its resize handling again
	''' before Refresh repaints it.
	''' </summary>
	Private Sub dgLaborVendor_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLaborVendor.VisibleChanged
		If dgLaborVendor.Visible Then
			With dgLaborVendor
				FocusGrid(dgLaborVendor)
				.Width = .Width - 2
				.Width = .Width + 2
				.Height = .Height - 2
				.Height = .Height + 2
				.Refresh()
			End With
		End If
	End Sub

	''' <summary>
	''' Same visibility handling as the labor/vendor grid, applied to the parts grid.
	''' </summary>
	Private Sub dgParts_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.VisibleChanged
		If dgParts.Visible Then
			With dgParts
				FocusGrid(dgParts)
				.Width = .Width - 2
				.Width = .Width + 2
				.Height = .Height - 2
				.Height = .Height + 2
				.Refresh()
			End With
		End If
	End Sub
	
	''' <summary>
	''' Returns to General Info. The Repair Codes button is offered only when the header has records
	''' and ActivePanel is already GeneralInfo; every other nav button is off.
	''' </summary>
	Private Sub ShowHeaderPanel()
		btnGeneralInfo.Enabled = False
		mnuGeneralInfo.Enabled = False
		
		If clsHeader.RecordCount > 0 Then
			If ActivePanel = eActivePanel.GeneralInfo Then
				btnRepairCodes.Enabled = True
				mnuRepairCodes.Enabled = True
			Else
				btnRepairCodes.Enabled = False
				mnuRepairCodes.Enabled = False
			End If
		Else
			btnRepairCodes.Enabled = False
			mnuRepairCodes.Enabled = False
		End If
		
		btnLaborVendor.Enabled = False
		mnuLaborVendor.Enabled = False
		
		btnPartInfo.Enabled = False
		mnuPartInfo.Enabled = False
		
		With panelGeneralInfo
			.BringToFront()
			.Enabled = True
			.Visible = True
		End With
		With panelLabor
			.SendToBack()
			.Enabled = False
			.Visible = False
		End With
		' The parts grid is unbound here. Its DataSource is cleared after focus is moved off it.
		With dgParts
			.BringToFront()
			.Enabled = True
			.Visible = True
			' Mono's grid fails to give up the focus once unbound, so it gives it up first.
			If ActiveControl Is dgParts Then SelectNextControl(dgParts, True, False, True, True)
			.DataSource = Nothing
		End With
		With panelRepairCodes
			.SendToBack()
			.Enabled = False
			.Visible = False
		End With
		With panelLabor
			.SendToBack()
			.Enabled = False
			.Visible = False
		End With
		With panelParts
			.SendToBack()
			.Enabled = False
			.Visible = False
		End With
	End Sub
	
	''' <summary>
	''' Shows the Repair Codes list for the current header. The header's RO number, unit and status
	''' are copied into read-only fields first.
	''' </summary>
	Private Sub ShowRepairCodePanel()
		RC_RONumber.Text = clsHeader.fldIntROHeaderID.ToString
		RC_UnitID.Text = clsHeader.fldStrUnitCode
		RC_Status.Text = clsHeader.fldStrStatus
		
		btnRepairCodes.Enabled = False
		mnuRepairCodes.Enabled = False
		
		btnGeneralInfo.Enabled = True
		mnuGeneralInfo.Enabled = True
		
		' Labor/Vendor and Parts need a current detail row, so they are enabled only when the
		' detail table has records. For example, zero repair codes leaves both off.
		If clsDetail.RecordCount > 0 Then
			btnLaborVendor.Enabled = True
			mnuLaborVendor.Enabled = True
			
			btnPartInfo.Enabled = True
			mnuPartInfo.Enabled = True
		Else
			btnLaborVendor.Enabled = False
			mnuLaborVendor.Enabled = False
			
			btnPartInfo.Enabled = False
			mnuPartInfo.Enabled = False
		End If
		
		With panelGeneralInfo
			.SendToBack()
			.Enabled = False
			.Visible = False
		End With
		With panelRepairCodes
			.BringToFront()
			.Enabled = True
			.Visible = True
		End With
		With dgRepairCodes
			.BringToFront()
			.Enabled = True
			.Visible = True
		End With
		' The list grid is shown and the entry panel is hidden, so the panel opens in list view
		' rather than editing a row.
		With panelRepairCodeEntry
			.SendToBack()
			.Enabled = False
			.Visible = False
		End With
		With panelLabor
			.SendToBack()
			.Enabled = False
			.Visible = False
		End With
		With panelParts
			.SendToBack()
			.Enabled = False
			.Visible = False
		End With
	End Sub
	
	''' <summary>
	''' Shows the Labor/Vendor panel in list view, with its grid in front and the entry panel
	''' hidden.
	''' </summary>
	Private Sub ShowLaborPanel()
           With panelGeneralInfo
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With

           With panelRepairCodes
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With

           With panelLabor
               .BringToFront()
               .Enabled = True
               .Visible = True
           End With

           With panelLabor
               With dgLaborVendor
                   .BringToFront()
                   .Enabled = True
                   .Visible = True
               End With

               With panelLaborVendorEntry
                   .SendToBack()
                   .Enabled = False
                   .Visible = False
               End With
           End With

           With panelParts
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With

           btnRepairCodes.Enabled = True
           mnuRepairCodes.Enabled = True

           btnGeneralInfo.Enabled = True
           mnuGeneralInfo.Enabled = True

           ' The Labor/Vendor button is disabled because it is the panel now shown; the other
           ' three stay reachable.
           btnLaborVendor.Enabled = False
           mnuLaborVendor.Enabled = False

           btnPartInfo.Enabled = True
           mnuPartInfo.Enabled = True

           ' Header fields and the current detail row's repair code, assembly and inside-repair
           ' flag are copied into the panel's read-only fields so the user can see which repair
           ' line the list belongs to.
           Labor_RONumber.Text = clsHeader.fldIntROHeaderID.ToString
           Labor_UnitID.Text = clsHeader.fldStrUnitCode
           Labor_Status.Text = clsHeader.fldStrStatus
           Labor_InsideRepair.Checked = clsDetail.fldB_InsideRepair
           Labor_RepairCode.Text = clsDetail.fldStrRepairCode
           Labor_AssemblyCode.Text = clsDetail.fldStrAssemblyCode
       End Sub

	''' <summary>
	''' Shows the Parts panel in list view. The pattern matches ShowLaborPanel, with the Parts
	''' button being the one disabled.
	''' </summary>
	Private Sub ShowPartsPanel()
           With panelGeneralInfo
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With

           With panelRepairCodes
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With

           With panelParts
               .BringToFront()
               .Enabled = True
               .Visible = True
           End With

           With panelParts
               With dgParts
                   .BringToFront()
                   .Enabled = True
                   .Visible = True
               End With

               With panelPartEntry
                   .SendToBack()
                   .Enabled = False
                   .Visible = False
               End With
           End With

           With panelLabor
               .SendToBack()
               .Enabled = False
               .Visible = False
           End With

           btnRepairCodes.Enabled = True
           mnuRepairCodes.Enabled = True

           btnGeneralInfo.Enabled = True
           mnuGeneralInfo.Enabled = True

           btnLaborVendor.Enabled = True
           mnuLaborVendor.Enabled = True

           btnPartInfo.Enabled = False
           mnuPartInfo.Enabled = False

           ' Copies the same header and current detail values into the Parts panel's read-only
           ' fields.
           Parts_RONumber.Text = clsHeader.fldIntROHeaderID.ToString
           Parts_UnitID.Text = clsHeader.fldStrUnitCode
           Parts_Status.Text = clsHeader.fldStrStatus
           Parts_InsideRepair.Checked = clsDetail.fldB_InsideRepair
           Parts_RepairCode.Text = clsDetail.fldStrRepairCode
           Parts_AssemblyCode.Text = clsDetail.fldStrAssemblyCode
       End Sub
#End Region
End Class
