' Saves, undoes and deletes labor or outside-vendor rows on the repair order form, and switches
' each section of the form between a read-only grid and an editable entry panel. The labor
' commands use clsDetail.fldB_InsideRepair to choose between clsLabor and clsVendor, and
' EnableLabor and EnableVendor bind dgLaborVendor to the matching table. As a result, the grid row
' the user picks is a row of the object the commands act on. Each Enable method shows the panel or
' the grid as the caller asks, then forces the inputs off when the form is ReadOnlyForm or Posted,
' then moves focus. ActivePanel stores the chosen section and shows its panel.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

#Region "Imports Statements"

Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports GarroRo
Imports FWShared.GlobalConstants
Imports FWShared.ROConstants
Imports FWShared.Utils
Imports FWControls.ClassModule
Imports FWControls.CustomMessageBox
Imports FWControls.DividerNet
Imports FWControls.Utils2
Imports FWReportClass.ReportClassModule
Imports FWShared.LegalNotice
Imports FWShared.ftp
Imports FWControls.InputLanguage
Imports FWShared.KeyBoardEmulator
Imports TordaNo.ROCommonFunctions
Imports FWControls.PopUpCalendar
Imports GarroRo.clsTableBaseClass


#End Region

Partial Public Class frmRepairOrder
    Inherits frmStandard

#Region "IO Save/Undo/Delete"

#Region "Labor Save/Undo/Delete"
    ''' <summary>
    ''' Saves the current labor-tab row through SaveVendor or SaveLabor and returns the form to
    ''' BrowseMode. If validation fails or any exception is caught, the sub exits before FormMode
    ''' changes, so the form stays in its editing mode with the user's entries intact.
    ''' </summary>
    Private Sub LaborSaveCommand()

        ' The constant lets the Select Case compare the Boolean flag against named True/False
        ' cases. "Not cfIsInsideRepair" is False, so a detail with fldB_InsideRepair = False is an
        ' outside repair and goes to SaveVendor.
        Const cfIsInsideRepair As Boolean = True

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Validate commits the pending edit of the focused control; a False result stops the
            ' save. The Finally block still restores the cursor.
            If Me.Validate = False Then Exit Sub

            Select Case clsDetail.fldB_InsideRepair
                Case Not cfIsInsideRepair
                    SaveVendor()
                Case cfIsInsideRepair
                    SaveLabor()
            End Select

            'Indicate that we are no longer updating/adding a record and set to appropriate value.
            FormMode = eFormMode.BrowseMode
        Catch x_sql As SqlException
            ' SQL errors get their own display path through the SQLError property; every other
            ' exception goes through SystemError below.
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = x_sql
            frmErr.ShowDialog()
            Exit Sub
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = ex
            frmErr.ShowDialog()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Discards pending changes on whichever labor or vendor record matches the detail's
    ''' inside/outside flag, then returns to BrowseMode. On an exception the mode is left unchanged.
    ''' </summary>
    Private Sub LaborUndoCommand()
        Const cfIsInsideRepair As Boolean = True
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case clsDetail.fldB_InsideRepair
                Case Not cfIsInsideRepair
                    clsVendor.UndoRecord()
                Case cfIsInsideRepair
                    clsLabor.UndoRecord()
            End Select

            FormMode = eFormMode.BrowseMode
        Catch x_sql As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = x_sql
            frmErr.ShowDialog()
        Catch x_ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = x_ex
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the labor or vendor row selected in dgLaborVendor after the user confirms.
    ''' </summary>
    Private Sub LaborDeleteCommand()
        Const cfIsInsideRepair As Boolean = True
        Try
            ' Button2 makes "No" the default answer, so pressing Enter does not delete. Exiting
            ' here still runs the Finally block, which is harmless because the wait cursor has not
            ' been set yet.
            If MessageBox.Show("Do you want to delete the current record?", "Warning Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            Select Case clsDetail.fldB_InsideRepair
                Case Not cfIsInsideRepair
                    ' The binding manager is moved to the grid's highlighted row before
                    ' DeleteRecord, so the record removed is the one the user sees selected. For
                    ' example, with CurrentRowIndex = 2 the third vendor row is deleted. This
                    ' depends on the grid being bound to the same table, which EnableVendor or
                    ' EnableLabor arranged.
                    clsVendor.BindMgr.Position = dgLaborVendor.CurrentRowIndex
                    clsVendor.DeleteRecord()
                Case cfIsInsideRepair
                    clsLabor.BindMgr.Position = dgLaborVendor.CurrentRowIndex
                    clsLabor.DeleteRecord()
            End Select

            FormMode = eFormMode.BrowseMode
        Catch x_sql As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = x_sql
            frmErr.ShowDialog()
        Catch x_ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = x_ex
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#End Region

#Region "IO Enable/Disable"

#Region "Header Enable"
    ''' <summary>
    ''' Sets which header fields are editable. Identifiers, computed totals, creation/completion
    ''' dates, down time, user name and customer are always disabled, whatever bEnabled is.
    ''' </summary>
    Public Sub EnableHeader(ByVal bEnabled As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor

            ' A read-only or posted order overrides the caller, so EnableHeader(True) still leaves
            ' every header input disabled.
            If ReadOnlyForm Or Posted Then bEnabled = False

            'They can't change these.
            numRONumber.Enabled = False

            'They can possibly be changed
            lookUnitCode.Enabled = bEnabled
            cmbROStatus.Enabled = bEnabled
            txtAltRONumber.Enabled = bEnabled
            txtRENumber.Enabled = bEnabled
            txtUserName.Enabled = False
            txtRequestor.Enabled = bEnabled
            txtReason.Enabled = bEnabled
            lookDepartment.Enabled = bEnabled
            lookEmployee.Enabled = bEnabled
            lookLocation.Enabled = bEnabled
            lookTaxCode.Enabled = bEnabled
            txtCustomer.Enabled = False
            txtDateCreated.Enabled = False
            dDateScheduled.Enabled = bEnabled
            dEstimatedComplete.Enabled = bEnabled
            dDateComplete.Enabled = False
            txtDownTime.Enabled = False
            numOdometer.Enabled = bEnabled
            numHourMeter.Enabled = bEnabled
            numOtherMeter.Enabled = bEnabled
            txtHeaderMemo.Enabled = bEnabled

            numROLabor.Enabled = False
            numROParts.Enabled = False
            numROOther.Enabled = False
            numROTotal.Enabled = False
            btnDefaultRONote.Enabled = bEnabled

            'Set focus
            If lookUnitCode.Enabled Then
                ' Focus goes to the first editable header field. When the header is locked, it
                ' goes back to the toolbar's criteria so the user can search instead.
                lookUnitCode.Focus()
            Else
                MainToolBar.FocusCriteria()
            End If

        Catch x_sql As SqlException
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = x_sql
            frmErr.ShowDialog()
            Exit Sub

        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = ex
            frmErr.ShowDialog()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "Detail Enable"
    ''' <summary>
    ''' Switches the repair-code section between the dgRepairCodes grid (bEnabled False) and the
    ''' entry panel (bEnabled True), then sets which detail inputs are editable. The panel/grid swap
    ''' runs before the read-only check, so a posted order still shows the entry panel, with its
    ''' inputs disabled.
    ''' </summary>
    Private Sub EnableDetail(ByVal bEnabled As Boolean)

        Try
            Me.Cursor = Cursors.WaitCursor

            If bEnabled Then
                ' The grid is disabled, hidden and sent behind the panel, and its DataSource is
                ' cleared. While the panel is shown, the grid does not display the detail table
                ' being edited.
                With dgRepairCodes
                    .Enabled = False
                    .Visible = False
                    .SendToBack()
                End With

                With panelRepairCodeEntry
                    .BringToFront()
                    .Enabled = True
                    .Visible = True
                End With

                dgRepairCodes.DataSource = Nothing
            Else
                With panelRepairCodeEntry
                    .SendToBack()
                    .Enabled = False
                    .Visible = False
                End With

                With dgRepairCodes
                    .BringToFront()
                    .Visible = True
                    .Enabled = True
                    ' Rebinding to clsDetail.DataTable shows the detail rows again when the
                    ' section returns to browsing.
                    .DataSource = clsDetail.DataTable
                    ' Set the row after binding the DataSource, so the grid reopens on the detail
                    ' record the binding manager points at. An empty detail set has no row to
                    ' select (Mono's grid fails on one), so the position is left alone.
                    If clsDetail.RecordCount > 0 Then .CurrentRowIndex = clsDetail.BindMgr.Position
                End With
                ' FocusGrid is also called by the VisibleChanged handler when the grid becomes
                ' visible.
                FocusGrid(dgRepairCodes)

            End If

            ' The read-only check comes after the panel swap and before any input is enabled.
            If ReadOnlyForm Or Posted Then bEnabled = False

            If ReadOnlyForm Or Posted Then
                chkInsideRepair.Enabled = False
                lookRepairLocation.Enabled = False
            Else
                ' In EditMode, the inside-repair flag and repair location are locked once
                ' DetailHasRelatedRecords reports records for this detail ID and its current
                ' inside/outside flag. The other modes only follow bEnabled.
                If FormMode = eFormMode.EditMode Then
                    If clsROCommon.DetailHasRelatedRecords(clsDetail.fldIntRODetailID, clsDetail.fldB_InsideRepair) Then
                        chkInsideRepair.Enabled = False
                        lookRepairLocation.Enabled = False
                    Else
                        chkInsideRepair.Enabled = bEnabled
                        lookRepairLocation.Enabled = bEnabled
                    End If
                Else
                    chkInsideRepair.Enabled = bEnabled
                    lookRepairLocation.Enabled = bEnabled
                End If
            End If
            lookRepairCode.Enabled = bEnabled
            lookAssemblyCode.Enabled = bEnabled
            lookCostCode.Enabled = bEnabled
            txtDetailComment.Enabled = bEnabled
            txtDetailMemo.Enabled = bEnabled
            numQuantity.Enabled = bEnabled
            ' Labor, parts and total amounts on the detail are always read-only; only the "other"
            ' amount follows bEnabled.
            numDetailLabor.Enabled = False
            numDetailParts.Enabled = False
            numDetailOther.Enabled = bEnabled
            numDetailTotal.Enabled = False
            'Set focus
            If bEnabled Then
                ' Focus goes to the first enabled input in order: inside-repair check, repair
                ' location, then repair code.
                If chkInsideRepair.Enabled Then
                    chkInsideRepair.Focus()
                ElseIf lookRepairLocation.Enabled Then
                    lookRepairLocation.Focus()
                Else
                    lookRepairCode.Focus()
                End If
            Else
                ' When inputs are locked, browsing puts focus on the grid; any other mode falls
                ' back to the toolbar.
                If FormMode = eFormMode.BrowseMode Then
                    FocusGrid(dgRepairCodes)
                Else
                    MainToolBar.Focus()
                End If
            End If
        Catch x_sql As SqlException
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = x_sql
            frmErr.ShowDialog()
            Exit Sub

        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = ex
            frmErr.ShowDialog()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs whenever the grid is shown again, for example from EnableDetail's browse branch.
    ''' </summary>
    Private Sub dgRepairCodes_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgRepairCodes.VisibleChanged
        If dgRepairCodes.Visible Then
            With dgRepairCodes
                FocusGrid(dgRepairCodes)
                ' The shrink-and-restore leaves the net size unchanged. It raises resize passes
                ' that make the grid lay itself out again before Refresh repaints it.
                .Width = .Width - 2
                .Width = .Width + 2
                .Height = .Height - 2
                .Height = .Height + 2
                .Refresh()
            End With
        End If
    End Sub
#End Region

#Region "Labor Enable/Disable"
    ''' <summary>
    ''' Shows the shared labor/vendor grid bound to clsLabor, or the entry panel, for inside
    ''' repairs. Only the labor inputs are set here; txtLaborInvoice and chkLaborTaxable keep
    ''' whatever state they last had.
    ''' </summary>
    Private Sub EnableLabor(ByVal bEnabled As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor

            'Actually Toggle the display of data in the data grid.
            If bEnabled Then
                With dgLaborVendor
                    .SendToBack()
                    .Enabled = False
                    .Visible = False

                End With

                With panelLaborVendorEntry
                    .BringToFront()
                    .Enabled = True
                    .Visible = True
                End With

                ' The grid is unbound while the entry panel is shown, as in EnableDetail.
                dgLaborVendor.DataSource = Nothing
            Else
                With panelLaborVendorEntry
                    .SendToBack()
                    .Enabled = False
                    .Visible = False
                End With

                With dgLaborVendor
                    .BringToFront()
                    .Enabled = True
                    .Visible = True
                End With
                ' dgLaborVendor is shared with EnableVendor; binding it to clsLabor here is what
                ' makes LaborDeleteCommand's row index refer to a labor record.
                dgLaborVendor.DataSource = clsLabor.DataTable

            End If

            ' A read-only or posted order keeps the panel visible but disables every input.
            If ReadOnlyForm Or Posted Then bEnabled = False

            d_LaborDate.Enabled = bEnabled
            lookMechanicVendor.Enabled = bEnabled
            numLaborRate.Enabled = bEnabled
            numLaborTime.Enabled = bEnabled
            txtLaborComment.Enabled = bEnabled

            If bEnabled Then
                ' With inputs enabled, d_LaborDate gets focus.
                d_LaborDate.Focus()
            Else
                If FormMode = eFormMode.BrowseMode Then
                    FocusGrid(dgLaborVendor)
                Else
                    MainToolBar.Focus()
                End If
            End If
        Catch x_sql As SqlException
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = x_sql
            frmErr.ShowDialog()
            Exit Sub

        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = ex
            frmErr.ShowDialog()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Outside Repair Enable/Disable"
    ''' <summary>
    ''' Outside-repair version of EnableLabor. It uses the same grid and panel but binds clsVendor,
    ''' never lets the rate be edited, and enables the vendor invoice and taxable check.
    ''' </summary>
    Private Sub EnableVendor(ByVal bEnabled As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor

            'Actually Toggle the display of data in the data grid.
            If bEnabled Then
                With dgLaborVendor
                    .SendToBack()
                    .Enabled = False
                    .Visible = False
                End With

                With panelLaborVendorEntry
                    .BringToFront()
                    .Enabled = True
                    .Visible = True
                End With

                dgLaborVendor.DataSource = Nothing
            Else
                With panelLaborVendorEntry
                    .SendToBack()
                    .Enabled = False
                    .Visible = False
                End With

                With dgLaborVendor
                    .BringToFront()
                    .Visible = True
                    .Enabled = True
                End With
                ' This binding makes the grid rows line up with clsVendor.BindMgr positions, which
                ' the delete command relies on.
                dgLaborVendor.DataSource = clsVendor.DataTable

            End If

            If ReadOnlyForm Or Posted Then bEnabled = False

            d_LaborDate.Enabled = bEnabled
            lookMechanicVendor.Enabled = bEnabled
            numLaborTime.Enabled = bEnabled
            ' The vendor rate stays disabled even when the panel is editable.
            numLaborRate.Enabled = False
            txtLaborInvoice.Enabled = bEnabled
            txtLaborComment.Enabled = bEnabled
            chkLaborTaxable.Enabled = bEnabled

            If bEnabled Then
                d_LaborDate.Focus()
            Else
                If FormMode = eFormMode.BrowseMode Then
                    FocusGrid(dgLaborVendor)
                Else
                    MainToolBar.Focus()
                End If
            End If
        Catch x_sql As SqlException
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = x_sql
            frmErr.ShowDialog()
            Exit Sub

        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = ex
            frmErr.ShowDialog()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "Parts Enable/Disable"
    ''' <summary>
    ''' Shows the parts grid or entry panel, then decides whether parts may come from inventory and
    ''' which of vendor lookup, markup and quantity-on-hand are visible. The same flags used at
    ''' entry (inside repair, HasInventory, IsInventoryLocation, the saved fldB_InventoryPart)
    ''' decide this.
    ''' </summary>
    Private Sub EnableParts(ByVal bEnabled As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor

            If bEnabled Then
                With dgParts
                    .SendToBack()
                    .Enabled = False
                    .Visible = False
                End With

                With panelPartEntry
                    .BringToFront()
                    .Enabled = True
                    .Visible = True
                End With

                dgParts.DataSource = Nothing
            Else
                With panelPartEntry
                    .SendToBack()
                    .Enabled = False
                    .Visible = False
                End With

                With dgParts
                    .BringToFront()
                    .Enabled = True
                    .Visible = True
                End With

                dgParts.DataSource = clsParts.DataTable
            End If

            If ReadOnlyForm Or Posted Then bEnabled = False

            ' Inventory-only indicators are hidden first; the inventory branch below shows the
            ' quantity-on-hand fields again.
            lblInventoryWarning.Visible = False
            numQtyOnHand.Visible = False
            lblQtyOnHand.Visible = False

            ' The inventory path applies only when the detail is an inside repair and both
            ' HasInventory and IsInventoryLocation are true; every other case takes the
            ' outside-repair branch.
            If clsDetail.fldB_InsideRepair And HasInventory And IsInventoryLocation Then
                lblPartSource.Visible = True
                chkFromInventory.Visible = True

                lblPartVendor.Visible = False
                lookPartVendor.Visible = False

                lblQtyOnHand.Visible = True
                numQtyOnHand.Visible = True

                ' While adding, the source of the part is still open, so the from-inventory check
                ' and markup are editable.
                If FormMode = eFormMode.AddMode Then
                    'This is undecideable which is which during adds.
                    If IsInventoryLocation Then
                        chkFromInventory.Enabled = bEnabled
                        lblMarkUp.Visible = True
                        numMarkUp.Enabled = bEnabled
                        numMarkUp.Visible = True
                        numQtyOnHand.Visible = True
                        numQtyOnHand.Enabled = False
                        lblQtyOnHand.Visible = True
                    Else
                        chkFromInventory.Enabled = False
                        chkFromInventory.Checked = False
                        lblMarkUp.Visible = False
                        numMarkUp.Enabled = False
                        numMarkUp.Visible = False
                        numQtyOnHand.Visible = False
                        numQtyOnHand.Enabled = False
                        lblQtyOnHand.Visible = False
                    End If
                Else
                    ' For an existing part, the saved fldB_InventoryPart fixes the layout.
                    ' Inventory parts show markup and quantity on hand; vendor parts show the
                    ' vendor lookup instead.
                    chkFromInventory.Enabled = False
                    numMarkUp.Enabled = False
                    numMarkUp.Visible = False

                    If clsParts.fldB_InventoryPart Then
                        lblPartVendor.Visible = False
                        lookPartVendor.Visible = False
                        lookPartVendor.Enabled = False

                        lblMarkUp.Visible = True
                        numMarkUp.Enabled = bEnabled
                        numMarkUp.Visible = True
                        numQtyOnHand.Visible = True
                        numQtyOnHand.Enabled = False
                        lblQtyOnHand.Visible = True
                    Else
                        lblPartVendor.Visible = True
                        lookPartVendor.Visible = True
                        lookPartVendor.Enabled = True
                        lblMarkUp.Visible = False
                        numMarkUp.Enabled = False
                        numMarkUp.Visible = False
                        numQtyOnHand.Visible = False
                        numQtyOnHand.Enabled = False
                        lblQtyOnHand.Visible = False
                    End If
                End If

            Else
                'Outside Repair
                lblPartSource.Visible = False
                ' Forcing Checked to False here also means the GetInventory call further down
                ' cannot run for outside repairs.
                chkFromInventory.Visible = False
                chkFromInventory.Enabled = False
                chkFromInventory.Checked = False

                lblPartVendor.Visible = True
                lookPartVendor.Visible = True
                lookPartVendor.Enabled = True

                lblQtyOnHand.Visible = False
                numQtyOnHand.Visible = False

                lblMarkUp.Visible = False
                numMarkUp.Enabled = False
                numMarkUp.Visible = False

                numPartCost.Enabled = bEnabled
            End If

            d_PartDate.Enabled = bEnabled
            ' This runs after both branches, so the final enabled state of the vendor lookup and
            ' part cost follows bEnabled, whatever the branches set.
            lookPartVendor.Enabled = bEnabled
            txtPartDescription.Enabled = bEnabled
            lookPartCode.Enabled = bEnabled
            txtSerialNumber.Enabled = bEnabled
            chkPartTaxable.Enabled = bEnabled
            numPartQty.Enabled = bEnabled
            numPartCost.Enabled = bEnabled
            numPartTax.Enabled = bEnabled
            numPartFreight.Enabled = bEnabled
            d_WarrantyExpires.Enabled = bEnabled
            numWarrantyHours.Enabled = bEnabled
            numWarrantyMiles.Enabled = bEnabled

            'Set focus
            If bEnabled Then
                If HasInventory Then
                    ' When the from-inventory check is already ticked, GetInventory runs before
                    ' focus moves, so entry starts from inventory data.
                    If chkFromInventory.Checked Then
                        GetInventory()
                    End If

                    If chkFromInventory.Enabled Then
                        chkFromInventory.Focus()
                    Else
                        d_PartDate.Focus()
                    End If
                Else
                    d_PartDate.Focus()
                End If

            Else
                If FormMode = eFormMode.BrowseMode Then
                    FocusGrid(dgParts)
                Else
                    MainToolBar.Focus()
                End If
            End If
        Catch x_sql As SqlException
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = x_sql
            frmErr.ShowDialog()
            Exit Sub

        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = ex
            frmErr.ShowDialog()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#End Region

#Region "ActivePanel"
    ''' <summary>
    ''' Stores the number of the visible section in intActivePanel and shows its panel.
    ''' </summary>
    Private Property ActivePanel() As Integer
        Get
            ActivePanel = intActivePanel
        End Get
        Set(ByVal Value As Integer)
            ' The backing field is updated before the Show method runs, so it already holds the
            ' new value during that call. A value matching none of the four cases is stored
            ' without changing the display.
            intActivePanel = Value
            Select Case Value
                Case eActivePanel.GeneralInfo
                    ShowHeaderPanel()
                Case eActivePanel.RepairCodes
                    ShowRepairCodePanel()
                Case eActivePanel.Labor
                    ShowLaborPanel()
                Case eActivePanel.Parts
                    ShowPartsPanel()
            End Select

        End Set
    End Property
#End Region

End Class 'frmRepairOrder
