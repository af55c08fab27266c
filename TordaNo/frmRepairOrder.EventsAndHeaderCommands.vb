' Handles navigation between the repair order's panels: general info (the header), repair codes
' (detail), labor or vendor, and parts. It keeps the form's controls in step with the table
' objects behind those panels. Each panel button first validates and saves any pending add or edit
' on the panel being left. It then loads the child table filtered by the parent record's ID,
' points objTable and the grid at that table and puts the form in browse mode. The table objects
' raise BindRow, whose handlers copy fields into controls, and RecordCountChanged, whose handlers
' enable or disable the buttons that lead to child panels.
#Region " Imports "

Imports System.data.SqlClient
Imports FWShared

#End Region

Partial Public Class frmRepairOrder
	Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the BindRow and RecordCountChanged handlers below are wired to them.
    ''' Labor and vendor rows share one panel, grid and set of input controls. The current detail's
    ''' inside-repair flag decides which of the two applies.
    ''' </summary>
    Private WithEvents clsDetail As GarroRo.clsRODetailTable
    Private WithEvents clsLabor As GarroRo.clsROLaborTable
    Private WithEvents clsVendor As GarroRo.clsROVendorTable
    Private WithEvents clsParts As GarroRo.clsROPartsTable

#Region " Sub Forms Click Events"

    ''' <summary>
    ''' Returns to the header panel. Pending edits on the child panel being left are validated and
    ''' saved, and then the header record is saved as well, even when nothing was being edited. If
    ''' Validate fails the panel doesn't change, and the Finally block still restores the cursor.
    ''' </summary>
    Private Sub btnGeneralInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGeneralInfo.Click
        ' Always True, so the inner Case that uses it matches inside repairs, and Case False
        ' matches outside vendor repairs.
        Dim bFXRepairOrder As Boolean = True
        Try

            Cursor = Cursors.WaitCursor
            'don't allow data edit on post tab
            If Not ReadOnlyForm And (Not Posted) Then
                'alert the user to an unsaved edit or new record
                If FormMode = eFormMode.EditMode _
                Or FormMode = eFormMode.AddMode Then
                    'hammer the edits down to the table level object
                    If Not Validate() Then Exit Sub

                    ' ActivePanel still names the panel being left, so this picks the save routine
                    ' for its edits. There is no GeneralInfo case because the header is saved just
                    ' below.
                    Select Case ActivePanel
                        Case eActivePanel.RepairCodes
                            SaveDetail()
                        Case eActivePanel.Labor
                            ' The Labor panel holds either labor or vendor rows. The current
                            ' detail's inside-repair flag tells which table received the edit.
                            Select Case clsDetail.fldB_InsideRepair
                                Case False
                                    SaveVendor()
                                Case bFXRepairOrder
                                    SaveLabor()
                            End Select
                        Case eActivePanel.Parts
                            SavePart()
                    End Select
                End If

                clsHeader.SaveRecord()
            End If

            ' objTable is pointed at the header table while the header panel is shown, and
            ' DetailLevel False marks the top level.
            objTable = clsHeader
            'set this form into a mode
            'that prepares it for display of this level of data
            DetailLevel = False
            FormMode = eFormMode.BrowseMode
            ActivePanel = eActivePanel.GeneralInfo
            'gives the combo box focus
            MainToolBar.FocusCriteria()
        Catch SQLError As SqlException
            ' SQL errors and other exceptions go to the same error dialog through different
            ' properties. In either case the panel switch stops wherever the error was thrown.
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLError
            frmE.ShowDialog()
        Catch SysError As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = SysError
            frmE.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Shows the repair code lines of the current header. While the form is editable, the customer
    ''' markup lookup runs on every entry, before any pending edits are saved.
    ''' </summary>
    Private Sub btnRepairCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepairCodes.Click
        Dim bFXRepairOrder As Boolean = True
        ' Captured before any work because ActivePanel is reassigned below, and the previous panel
        ' decides whether the detail set is reloaded or only saved.
        Dim iPreviousPanel As Integer = ActivePanel
        Try
            Cursor = Cursors.WaitCursor
            'don't allow data edit on post tab
            If Not ReadOnlyForm And (Not Posted) Then

                'customer pricing check
                clsROCommon.GetCustomerPriceMarkup(clsHeader.fldIntUnitID)

                'alert the user to an unsaved edit or new record
                If FormMode = eFormMode.EditMode _
                Or FormMode = eFormMode.AddMode Then
                    'hammer the edits down to the table level object
                    If Not Validate() Then Exit Sub

                    ' Coming from general info the header edits are saved. Coming from labor or
                    ' parts, that panel's row is saved instead.
                    Select Case ActivePanel
                        Case eActivePanel.GeneralInfo
                            SaveHeader()
                        Case eActivePanel.Labor
                            Select Case clsDetail.fldB_InsideRepair
                                Case False
                                    SaveVendor()
                                Case bFXRepairOrder
                                    SaveLabor()
                            End Select
                        Case eActivePanel.Parts
                            SavePart()
                    End Select
                End If
            End If


            ' Only a step down from the header reloads the detail set for the header's ID and
            ' refreshes the tax rates. For example, header ID 1234 becomes the criteria string
            ' "1234". Returning from labor or parts keeps the loaded detail rows and just saves
            ' the current detail record.
            If iPreviousPanel = eActivePanel.GeneralInfo Then
                'add pm checkout time
                If Not Posted And FormMode = eFormMode.BrowseMode Then
                    AddPMs()
                End If

                'header ID drill-down
                clsDetail.Criteria = clsHeader.fldIntROHeaderID.ToString
                clsDetail.LoadRecordSet(eLookType.eBrowse)

                ' Both parts tax rates are cached in form fields here, once per drill-down from
                ' the header, rather than looked up for each part row.
                sngTaxCodePartsTax = clsROCommon.GetTaxCodePartsTaxRate(clsHeader.fldIntTaxID)
                sngUnitPartsTax = clsROCommon.GetUnitPartsTaxRate(clsHeader.fldIntUnitID)
            Else
                clsDetail.SaveRecord()
            End If
            objTable = clsDetail
            ' now set the current data source of this form
            dgRepairCodes.DataSource = clsDetail.DataTable
            ' An empty detail set has no meaningful binding position, so the grid row is synced
            ' only when records exist.
            If clsDetail.RecordCount > 0 Then
                dgRepairCodes.CurrentRowIndex = clsDetail.BindMgr.Position
            End If

            'set this form into a mode
            'that prepares it for display of this level of data
            ActivePanel = eActivePanel.RepairCodes
            DetailLevel = True
            FormMode = eFormMode.BrowseMode
            FocusGrid(dgRepairCodes)
        Catch SQLError As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLError
            frmE.ShowDialog()
        Catch SysError As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = SysError
            frmE.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Shows labor rows for an inside repair or vendor rows for an outside one. Both reuse the same
    ''' grid, lookup and input boxes with changed captions.
    ''' </summary>
    Private Sub btnLaborVendor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLaborVendor.Click
        Dim iPreviousPanel As Integer = ActivePanel
        Try
            Cursor = Cursors.WaitCursor
            'don't allow data edit on post tab
            If Not ReadOnlyForm And (Not Posted) Then
                'alert the user to an unsaved edit or new record
                If FormMode = eFormMode.EditMode _
                Or FormMode = eFormMode.AddMode Then
                    'hammer the edits down to the table level object
                    If Not Validate() Then Exit Sub
                    'store the unsaved data

                    Select Case ActivePanel
                        Case eActivePanel.RepairCodes
                            SaveDetail()
                        Case eActivePanel.Parts
                            SavePart()
                    End Select
                End If
            End If

            ' When leaving the repair codes grid, the detail binding position is moved to the
            ' grid's selected row. That way the inside-repair flag and detail ID read below belong
            ' to the row the user picked.
            If iPreviousPanel = eActivePanel.RepairCodes Then
                'perform a load recordset here also
                clsDetail.BindMgr.Position = dgRepairCodes.CurrentRowIndex
            End If
            ' objTable is set to the same table the panel is about to load and show.
            If clsDetail.fldB_InsideRepair Then
                objTable = clsLabor
            Else
                objTable = clsVendor
            End If
            If clsDetail.fldB_InsideRepair Then
                ' Labor rows are filtered by the current detail ID, and the shared lookup is
                ' pointed at the employee table.
                clsLabor.Criteria = clsDetail.fldIntRODetailID.ToString
                clsLabor.LoadRecordSet(eLookType.eBrowse)
                dgLaborVendor.DataSource = clsLabor.DataTable

                'method call to pass employeeTable information to the lookup user control
                lookMechanicVendor.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")

                ' Inside repairs take a time and an editable rate. The invoice box is hidden and
                ' disabled, and the taxable check is hidden.
                labelEmployeeVendor.Text = "Employee:"
                lblLaborInvoice.Visible = False
                txtLaborInvoice.Visible = False
                txtLaborInvoice.Enabled = False
                lblLaborTime.Text = "Time:"
                numLaborTime.Enabled = True
                lblLaborRate.Text = "Rate:"
                numLaborRate.Enabled = True
                chkLaborTaxable.Visible = False
            Else
                clsVendor.Criteria = clsDetail.fldIntRODetailID.ToString
                clsVendor.LoadRecordSet(eLookType.eBrowse)
                dgLaborVendor.DataSource = clsVendor.DataTable

                'method call to pass vendorTable information to the lookup user control
                lookMechanicVendor.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")

                ' For vendors the time box holds the amount and the rate box shows sales tax,
                ' which can't be edited here. The invoice box and taxable check become visible.
                labelEmployeeVendor.Text = "Vendor:"
                lblLaborInvoice.Visible = True
                txtLaborInvoice.Visible = True
                txtLaborInvoice.Enabled = True
                lblLaborTime.Text = "Amount:"
                numLaborTime.Enabled = True
                lblLaborRate.Text = "Sales Tax:"
                numLaborRate.Enabled = False
                chkLaborTaxable.Visible = True
            End If

            'set this form into a mode
            'that prepares it for display of this level of data
            ActivePanel = eActivePanel.Labor
            DetailLevel = True
            FormMode = eFormMode.BrowseMode
            FocusGrid(dgLaborVendor)
        Catch SQLError As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLError
            frmE.ShowDialog()
        Catch SysError As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = SysError
            frmE.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Shows the parts of the selected repair line. The parts table is reloaded for the current
    ''' detail ID every time, whichever panel the user came from.
    ''' </summary>
    Private Sub btnPartInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartInfo.Click
        Dim bFXRepairOrder As Boolean = True
        Dim iprevPanel As Integer = ActivePanel
        Try

            Cursor = Cursors.WaitCursor
            'don't allow data edit on post tab
            If Not ReadOnlyForm And (Not Posted) Then
                'alert the user to an unsaved edit or new record
                If FormMode = eFormMode.EditMode _
                Or FormMode = eFormMode.AddMode Then
                    'hammer the edits down to the table level object
                    If Not Validate() Then Exit Sub

                    ' Only repair-code and labor/vendor edits are flushed here. The parts panel
                    ' itself has no case.
                    Select Case ActivePanel
                        Case eActivePanel.RepairCodes
                            SaveDetail()
                        Case eActivePanel.Labor
                            Select Case clsDetail.fldB_InsideRepair
                                Case False
                                    SaveVendor()
                                Case bFXRepairOrder
                                    SaveLabor()
                            End Select
                    End Select
                End If


            End If

            objTable = clsParts
            If iprevPanel = eActivePanel.RepairCodes Then
                'perform a load recordset here also
                clsDetail.BindMgr.Position = dgRepairCodes.CurrentRowIndex
            End If

            ' Set before the parts load so that the flag read by clsParts_BindRow matches the
            ' current repair line's location.
            IsInventoryLocation = clsROCommon.IsInventoryLocation(clsDetail.fldIntLocationID)

            clsParts.Criteria = clsDetail.fldIntRODetailID.ToString
            clsParts.LoadRecordSet(eLookType.eBrowse)
            dgParts.DataSource = clsParts.DataTable


            'set this form into a mode
            'that prepares it for display of this level of data
            ActivePanel = eActivePanel.Parts
            DetailLevel = True
            FormMode = eFormMode.BrowseMode
            FocusGrid(dgParts)
        Catch SQLError As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLError
            frmE.ShowDialog()
        Catch SysError As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = SysError
            frmE.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
#End Region



#Region " Sub Form DoubleClick Events "
    ''' <summary>
    ''' Double-clicking a selected row edits it. With no current row, which the grid reports as an
    ''' index below zero, a new row is started instead. The other two grids below behave the same
    ''' way.
    ''' </summary>
    Private Sub dgLaborVendor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLaborVendor.DoubleClick
        If dgLaborVendor.CurrentRowIndex >= 0 Then
            'edit the row
            Me.EditCommand()
        Else
            'add a new row
            Me.NewCommand()
        End If
    End Sub
    Private Sub dgParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.DoubleClick
        If dgParts.CurrentRowIndex >= 0 Then
            'edit the row
            Me.EditCommand()
        Else
            'add a new row
            Me.NewCommand()
        End If
    End Sub
    Private Sub dgRepairCodes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgRepairCodes.DoubleClick
        If dgRepairCodes.CurrentRowIndex >= 0 Then
            'edit the row
            Me.EditCommand()
        Else
            'add a new row
            Me.NewCommand()
        End If
    End Sub
#End Region

#Region " Bind Row Events "
    ''' <summary>
    ''' Copies the current header into the General Info controls. A posted order offers only CLOSED
    ''' and CANCELLED, and the special button then follows the reopen permission. An unposted order
    ''' offers OPEN and SUSPENDED, and the special button follows the close permission.
    ''' </summary>
    Private Sub clsHeader_BindRow() Handles clsHeader.BindRow
        Me.Posted = clsHeader.Posted
        If Me.Posted Then
            Me.HasSpecialButton = Me.bCanReopenRO
        Else
            Me.HasSpecialButton = Me.bCanCloseRO
        End If

        ' Cleared before adding so repeated binds don't pile up entries. The status text is
        ' assigned after the list is rebuilt.
        Me.cmbROStatus.Items.Clear()
        If Me.Posted Then
            With Me.cmbROStatus.Items
                .Add("CLOSED")
                .Add("CANCELLED")
            End With
        Else
            With Me.cmbROStatus.Items
                .Add("OPEN")
                .Add("SUSPENDED")
            End With
        End If

        numRONumber.Text = clsHeader.fldIntROHeaderID.ToString()
        lookUnitCode.PrimaryKey = clsHeader.fldIntUnitID
        lookUnitCode.Text = clsHeader.fldStrUnitCode
        cmbROStatus.Text = clsHeader.fldStrStatus
        txtAltRONumber.Text = clsHeader.fldStrAltRONumber
        txtRENumber.Text = clsHeader.fldStrRENumber
        txtUserName.Text = clsHeader.fldStrUserName
        txtDateCreated.Text = clsHeader.fldD_DateCreated.ToString
        txtRequestor.Text = clsHeader.fldstrRequestor
        txtReason.Text = clsHeader.fldstrReason
        lookDepartment.PrimaryKey = clsHeader.fldIntDepartmentID
        lookDepartment.Text = clsHeader.fldStrDepartmentCode
        lookEmployee.PrimaryKey = clsHeader.fldIntEmployeeID
        lookEmployee.Text = clsHeader.fldStrEmployeeCode
        lookLocation.PrimaryKey = clsHeader.fldIntLocationID
        lookLocation.Text = clsHeader.fldStrLocationCode
        lookTaxCode.PrimaryKey = clsHeader.fldIntTaxID
        lookTaxCode.Text = clsHeader.fldStrTaxCode
        txtCustomer.Text = clsHeader.fldStrCustomerCode
        ' Dates are shown in short date form, so any time part is dropped from the display.
        dDateScheduled.Text = clsHeader.fldD_DateScheduled.ToShortDateString()
        dEstimatedComplete.Text = clsHeader.fldD_EstimatedComplete.ToShortDateString
        dDateComplete.Text = clsHeader.fldD_DateCompleted.ToShortDateString()
        txtDownTime.Text = clsHeader.fldStrDownTime
        numOdometer.Text = clsHeader.fldSngOdometer.ToString
        numHourMeter.Text = clsHeader.fldSngHourMeter.ToString
        numOtherMeter.Text = clsHeader.fldSngOtherMeter.ToString
        numROLabor.Text = clsHeader.fldSngROLabor.ToString
        numROParts.Text = clsHeader.fldSngROParts.ToString
        numROOther.Text = clsHeader.fldSngROOther.ToString
        numROTotal.Text = clsHeader.fldSngROTotal.ToString
        txtHeaderMemo.Text = clsHeader.fldStrHeaderMemo
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' The repair codes button and menu are enabled only when the header set has rows and the
    ''' repair codes panel isn't already active. For example, a count of 3 on the general info panel
    ''' enables them, and a count of 0 disables them on any panel.
    ''' </summary>
    Private Sub clsHeader_RecordCountChanged(ByVal value As Integer) Handles clsHeader.RecordCountChanged
        'set this external property for use in testing whether a delete
        'method can be processed while the form is in Browse mode
        RecordCount = value
        If value > 0 Then
            If ActivePanel <> eActivePanel.RepairCodes Then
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
    End Sub
    ''' <summary>
    ''' The vehicle warranty check runs on record moves only in browse mode, not while a header is
    ''' being added or edited.
    ''' </summary>
    Private Sub clsHeader_MovedRecords() Handles clsHeader.MovedRecords
        If FormMode = eFormMode.BrowseMode Then
            CheckVehicleWarranty()
        End If
    End Sub
    ''' <summary>
    ''' Besides copying the detail fields, this looks up the repair code on every bind. It shows the
    ''' standard time and the tire procedure label from that lookup, then checks component warranty.
    ''' </summary>
    Private Sub clsDetail_BindRow() Handles clsDetail.BindRow
        chkInsideRepair.Checked = clsDetail.fldB_InsideRepair
        lookRepairLocation.PrimaryKey = clsDetail.fldIntLocationID
        lookRepairLocation.Text = clsDetail.fldStrLocationCode
        lookRepairCode.PrimaryKey = clsDetail.fldIntRepairID
        lookRepairCode.Text = clsDetail.fldStrRepairCode
        lookAssemblyCode.PrimaryKey = clsDetail.fldIntAssemblyID
        lookAssemblyCode.Text = clsDetail.fldStrAssemblyCode
        lookCostCode.PrimaryKey = clsDetail.fldIntCostID
        lookCostCode.Text = clsDetail.fldStrCostCode
        txtDetailComment.Text = clsDetail.fldStrComment
        txtDetailMemo.Text = clsDetail.fldStrDetailMemo
        numQuantity.Text = clsDetail.fldIntQuantity.ToString()
        numDetailLabor.Text = clsDetail.fldSngRODetailLabor.ToString
        numDetailParts.Text = clsDetail.fldSngRODetailParts.ToString
        numDetailOther.Text = clsDetail.fldSngRODetailOther.ToString
        numDetailTotal.Text = clsDetail.fldSngRODetailTotal.ToString

        'we maybe able to put this code into an object
        clsROCommon.LookupRepairCode(clsDetail.fldIntRepairID)
        lblCheckTireModule.Visible = clsROCommon.fldTireProcedure
        numStandardTime.Text = clsROCommon.fldStandardTime.ToString

        CheckComponentWarranty()
    End Sub
    ''' <summary>
    ''' Labor and parts buttons are each enabled only when detail rows exist and that button's own
    ''' panel isn't visible. With zero details both buttons and their menus are disabled.
    ''' </summary>
    Private Sub clsDetail_RecordCountChanged(ByVal value As Integer) Handles clsDetail.RecordCountChanged
        If value > 0 Then
            If Not panelLabor.Visible Then
                btnLaborVendor.Enabled = True
                mnuLaborVendor.Enabled = True
            Else
                btnLaborVendor.Enabled = False
                mnuLaborVendor.Enabled = False
            End If
            If Not panelParts.Visible Then
                btnPartInfo.Enabled = True
                mnuPartInfo.Enabled = True
            Else
                btnPartInfo.Enabled = False
                mnuPartInfo.Enabled = False
            End If
        Else
            btnLaborVendor.Enabled = False
            mnuLaborVendor.Enabled = False
            btnPartInfo.Enabled = False
            mnuPartInfo.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills the labor controls from the current labor row, then recomputes the displayed labor
    ''' total.
    ''' </summary>
    Private Sub clsLabor_BindRow() Handles clsLabor.BindRow
        d_LaborDate.Text = clsLabor.fldD_LaborDate.ToShortDateString()
        lookMechanicVendor.PrimaryKey = clsLabor.fldIntEmployeeID
        lookMechanicVendor.Text = clsLabor.fldStrEmployeeCode
        numLaborRate.Text = clsLabor.fldSngRORate.ToString
        numLaborTime.Text = clsLabor.fldSngROTime.ToString
        txtLaborComment.Text = clsLabor.fldStrComment

        CalculateLaborTotal()
    End Sub
    ''' <summary>
    ''' The vendor amount goes into the time box and the vendor tax into the rate box. This matches
    ''' the captions btnLaborVendor_Click sets for vendors.
    ''' </summary>
    Private Sub clsVendor_BindRow() Handles clsVendor.BindRow
        d_LaborDate.Text = clsVendor.fldD_VendorDate.ToShortDateString()
        lookMechanicVendor.PrimaryKey = clsVendor.fldIntVendorID
        lookMechanicVendor.Text = clsVendor.fldStrVendorCode
        numLaborTime.Text = clsVendor.fldSngVendorAmount.ToString
        chkLaborTaxable.Checked = clsVendor.fldBTaxable
        numLaborRate.Text = clsVendor.fldSngROVendorTax.ToString
        txtLaborInvoice.Text = clsVendor.fldStrInvoiceNumber
        txtLaborComment.Text = clsVendor.fldStrComment

        CalculateVendorTotal()
    End Sub
    ''' <summary>
    ''' The from-inventory box shows the stored flag only for an inside repair at an inventory
    ''' location. Otherwise it is shown unchecked whatever the row holds.
    ''' </summary>
    Private Sub clsParts_BindRow() Handles clsParts.BindRow

        If clsDetail.fldB_InsideRepair Then

            If IsInventoryLocation Then
                chkFromInventory.Checked = clsParts.fldB_InventoryPart
            Else
                chkFromInventory.Checked = False
            End If

        Else
            chkFromInventory.Checked = False
        End If

        chkPartTaxable.Checked = clsParts.fldB_Taxable
        lookPartVendor.PrimaryKey = clsParts.fldIntVendorID
        lookPartVendor.Text = clsParts.fldStrVendorCode
        lookPartCode.Text = clsParts.fldStrPartCode
        lookPartCode.PrimaryKey = clsParts.fldIntPartID
        txtPartDescription.Text = clsParts.fldStrDescription
        d_PartDate.Text = clsParts.fldD_PartDate.ToShortDateString()
        txtSerialNumber.Text = clsParts.fldStrSerialNumber
        numPartQty.Text = clsParts.fldSngROQty.ToString
        ' A positive stored markup also replaces the customer parts markup that
        ' GetCustomerPriceMarkup put in clsROCommon. A zero or negative markup leaves that value
        ' unchanged.
        numMarkUp.Text = clsParts.fldSngMarkUp.ToString


        'customer pricing check
        If clsParts.fldSngMarkUp > 0 Then clsROCommon.fldSngCustomerPartsMarkup = clsParts.fldSngMarkUp

        numPartCost.Text = clsParts.fldSngROCost.ToString
        numPartTax.Text = clsParts.fldSngROTax.ToString
        numPartFreight.Text = clsParts.fldSngROFreight.ToString

        d_WarrantyExpires.Text = clsParts.fldD_WarrantyExpires.ToShortDateString()
        numWarrantyHours.Text = clsParts.fldIntWarrantyHours.ToString
        numWarrantyMiles.Text = clsParts.fldIntWarrantyMiles.ToString

        CalculatePartTotal(False)

    End Sub
#End Region

#Region " General Info Tab "
    ''' <summary>
    ''' Replaces the header memo with the default note rather than appending to it.
    ''' </summary>
    Private Sub btnDefaultRONote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultRONote.Click
        txtHeaderMemo.Text = clsROCommon.fldStrDefaultRONote
    End Sub
#End Region

#Region " Header CUD methods "
    ''' <summary>
    ''' Pending header edits are validated and saved first. A new header is started only if the form
    ''' is in browse mode after that, so a save that leaves it in add or edit mode adds no record.
    ''' Either way the repair codes button and menu are enabled afterward.
    ''' </summary>
    Private Sub HeaderNewCommand()
        Try
            Cursor = Cursors.WaitCursor
            If FormMode = eFormMode.EditMode _
            Or FormMode = eFormMode.AddMode Then
                'hammer the edits down to the table level object
                If Not Validate() Then Exit Sub
                'store the unsaved data
                SaveHeader()
            End If
            If FormMode = eFormMode.BrowseMode Then
                clsHeader.NewRecord()
                Posted = False
                FormMode = eFormMode.AddMode
            End If
            btnRepairCodes.Enabled = True
            mnuRepairCodes.Enabled = True
            Cursor = Cursors.Default
        Catch SQLError As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLError
            frmE.ShowDialog()
        Catch SysError As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = SysError
            frmE.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Switches the header table object to edit and the form to edit mode. Finally restores the
    ''' cursor even if EditRecord throws.
    ''' </summary>
    Private Sub HeaderEditCommand()
        Try
            Cursor = Cursors.WaitCursor

            clsHeader.EditRecord()
            FormMode = eFormMode.EditMode
            Cursor = Cursors.Default

        Catch SQLError As SqlException
            Dim frmE As New frmDisplayError
            frmE.SQLError = SQLError
            frmE.ShowDialog()
        Catch SysError As Exception
            Dim frmE As New frmDisplayError
            frmE.SystemError = SysError
            frmE.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Has no error handler of its own, unlike the new and edit commands, so exceptions from
    ''' Validate or SaveHeader reach the caller.
    ''' </summary>
    Private Sub HeaderSaveCommand()
        If Not Validate() Then Exit Sub

        SaveHeader()

    End Sub

#End Region

End Class
