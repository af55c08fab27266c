' Handles the parts and labor entry on the repair order form. Validated and changed events on
' lookups, checkboxes and numeric boxes fill fields from clsROCommon and clsInvCommon and then
' recompute the part and labor totals. For parts, GetInventory feeds InventoryFlags and
' CalculatePartTotal, and the tax-rate fields of the form carry values between those calls.
' Setting chkPartTaxable from code fires chkPartTaxable_CheckedChanged, which recalculates the
' part tax. Labor events send the total to CalculateLaborTotal or CalculateVendorTotal, depending
' on clsDetail.fldB_InsideRepair.
#Region " Imports "

Imports System.Drawing.Printing

Imports GarroRo
Imports FWReportClass

Imports FWControls.FWDate
Imports FWControls.FWNumber
Imports FWControls.FWLookup

#End Region

Partial Public Class frmRepairOrder
    Inherits frmStandard

#Region " Private Fields "

    ''' <summary>
    ''' The form starts on the GeneralInfo panel of eActivePanel.
    ''' </summary>
    Private intActivePanel As Integer = eActivePanel.GeneralInfo
    ''' <summary>
    ''' These four instances are replaced by new ones in CreateMenu, and only those new ones are
    ''' added to the File menu and wired to click handlers.
    ''' </summary>
    Private mnuGeneralInfo As New MenuItem
    Private mnuRepairCodes As New MenuItem
    Private mnuLaborVendor As New MenuItem
    Private mnuPartInfo As New MenuItem
    Private bCanCloseRO As Boolean = False
    Private bCanReopenRO As Boolean = False
    ''' <summary>
    ''' AddPMs offers the PM and tickler dialogs only while this flag is True.
    ''' </summary>
    Private bShowDuePMsOnRO As Boolean = True
    ''' <summary>
    ''' Inventory part tax rates, multiplied by cost × quantity in CalculatePartTotal;
    ''' fldB_UseUnitTaxRate picks which one applies. With a rate of 0.07, cost 10 and quantity 3,
    ''' the tax is 2.1.
    ''' </summary>
    Private sngUnitPartsTax As Single = 0
    Private sngTaxCodePartsTax As Single = 0
    ''' <summary>
    ''' CalculatePartTotal overwrites this from GetVendorPartTaxRate on every tax recalculation of a
    ''' taxable non-inventory part, so it only holds the rate of the last vendor looked up.
    ''' </summary>
    Private sngVendorPartsTax As Single = 0
    ''' <summary>
    ''' CalculateVendorTotal overwrites this on every call where labor is taxable, from the
    ''' currently selected mechanic/vendor.
    ''' </summary>
    Private sngVendorLaborTax As Single = 0
    Private bIsInventoryLocation As Boolean = True
    ''' <summary>
    ''' lookUnitCode_Validated copies these from clsROCommon when the unit changes, but the
    ''' calculations below read clsROCommon.fldSngCustomerLaborRate and fldSngCustomerPartsMarkup
    ''' directly, not these copies.
    ''' </summary>
    Private sngCustomerLaborRate As Single = 0
    Private sngCustomerPartsMarkup As Single = 0

#End Region

#Region " Controls "

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Builds only the designer controls; the extra File menu entries come from CreateMenu, not
    ''' from here.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The designer components are released only on an explicit dispose, not from a finalizer, and
    ''' the base class is always told afterwards.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)

    End Sub

#End Region

#Region " Private Methods "

#Region " Windows Methods "

#Region " Add PM's "

    ''' <summary>
    ''' Runs only when due PMs are enabled, the order is not posted and fldIntROHeaderID is nonzero.
    ''' It checks PM's first and then ticklers, and each check asks OK/Cancel before opening its
    ''' modal dialog. Both dialogs get the form's connection and the header's transaction, so their
    ''' reads run in the same transaction as the open order. Any error is shown in frmDisplayError
    ''' rather than thrown to the caller.
    ''' </summary>
    Private Sub AddPMs()

        Try

            ' The whole check is skipped when the header ID is 0, so neither question is asked.
            If Me.bShowDuePMsOnRO = True AndAlso (Me.Posted = False And Not Me.clsHeader.fldIntROHeaderID = 0) Then

                If Me.clsHeader.HasPMs() Then
                    If MessageBox.Show("There are PM's due on this vehicle.  Click OK to display the PM's.  Otherwise Click Cancel.", _
                        "DrabeDexVB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.OK Then

                        ' The dialog receives the connection, the header transaction, the unit and
                        ' the order ID before ShowDialog, because it reads them when it opens.
                        Dim frmDue As New frmDuePMs
                            frmDue.SystemID = Me.SystemID
                            frmDue.SpecificUnit = Me.clsHeader.fldIntUnitID
                            frmDue.ROHeaderID = Me.clsHeader.fldIntROHeaderID
                            frmDue.SQLConnection = Me.SQLConnection
                            frmDue.Transaction = Me.clsHeader.Transaction
                            frmDue.Name = "Due PMs Table Menu Option"
                            frmDue.UserName = Me.UserName
                            frmDue.Company = Me.Company
                            frmDue.StartPosition = FormStartPosition.CenterScreen
                            frmDue.ShowDialog(Me)
                        frmDue = Nothing

                    End If
                End If


                ' clsROCommon has to share the header's transaction before HasTicklers runs, so
                ' that the tickler query sees the same transactional state as the PM check above.
                Me.clsROCommon.Transaction = Me.clsHeader.Transaction
                If Me.clsROCommon.HasTicklers(Me.clsHeader.fldIntUnitID) Then

                    If MessageBox.Show("There are Ticklers due on this vehicle.  Click OK to display the Ticklers.  Otherwise Click Cancel.", _
                        "DrabeDexVB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.OK Then

                        ' Unlike the PM dialog, this one also receives the location of the order.
                        Dim frmDue As New frmCheckTicklers
                            frmDue.UnitID = Me.clsHeader.fldIntUnitID
                            frmDue.LocationID = Me.clsHeader.fldIntLocationID
                            frmDue.ROHeaderID = Me.clsHeader.fldIntROHeaderID
                            frmDue.SQLConnection = Me.SQLConnection
                            frmDue.Transaction = Me.clsHeader.Transaction
                            frmDue.Name = "Due Ticklers"
                            frmDue.UserName = Me.UserName
                            frmDue.Company = Me.Company
                            frmDue.StartPosition = FormStartPosition.CenterScreen
                            frmDue.ShowDialog(Me)
                        frmDue = Nothing

                    End If

                End If

            End If

        Catch SQLErr As SqlClient.SqlException

            ' SqlException is caught before the general Exception because it derives from it; in
            ' the reverse order this branch would never be reached.
            Dim Display As New FWShared.frmDisplayError

            Display.SQLError = SQLErr
            Display.ShowDialog()

        Catch Ex As Exception

            Dim Display As New FWShared.frmDisplayError

            Display.SystemError = Ex
            Display.ShowDialog()

        Finally

            ' The cursor is reset on every path, including after an error dialog.
            Me.Cursor = Cursors.Default

        End Try

    End Sub

#End Region

#Region " Create Menu "

    ''' <summary>
    ''' Appends a separator and four panel items (F7 to F10) to the File menu. Each item starts
    ''' disabled and routes its click to the same handler as the matching panel button. Calling this
    ''' more than once would add duplicate items and attach handlers again.
    ''' </summary>
    Private Sub CreateMenu()

        Dim mnuSeparator As New MenuItem

        With mnuSeparator
            .Text = "-"
        End With

        Me.mnuFile.MenuItems.Add(mnuSeparator)

        ' A fresh MenuItem replaces the one created with the field, and this new instance is the
        ' one that gets enabled and clicked later.
        Me.mnuGeneralInfo = New MenuItem
        With Me.mnuGeneralInfo
            .Text = "General Info."
            .Shortcut = Shortcut.F7
            .Enabled = False
        End With

        Me.mnuFile.MenuItems.Add(Me.mnuGeneralInfo)
        AddHandler Me.mnuGeneralInfo.Click, AddressOf btnGeneralInfo_Click

        Me.mnuRepairCodes = New MenuItem
        With Me.mnuRepairCodes
            .Text = "Repair Codes"
            .Shortcut = Shortcut.F8
            .Enabled = False
        End With

        Me.mnuFile.MenuItems.Add(Me.mnuRepairCodes)
        AddHandler Me.mnuRepairCodes.Click, AddressOf btnRepairCodes_Click

        Me.mnuLaborVendor = New MenuItem
        With Me.mnuLaborVendor
            .Text = "Labor/Vendor"
            .Shortcut = Shortcut.F9
            .Enabled = False
        End With

        Me.mnuFile.MenuItems.Add(Me.mnuLaborVendor)
        AddHandler Me.mnuLaborVendor.Click, AddressOf btnLaborVendor_Click

        Me.mnuPartInfo = New MenuItem
        With Me.mnuPartInfo
            .Text = "Parts Info."
            .Shortcut = Shortcut.F10
            .Enabled = False
        End With

        Me.mnuFile.MenuItems.Add(Me.mnuPartInfo)
        AddHandler Me.mnuPartInfo.Click, AddressOf btnPartInfo_Click

    End Sub

#End Region

#End Region

#Region " Special Procedures "

#Region " Inventory "

    ''' <summary>
    ''' Shows the stock warning and decides whether cost, freight and tax can be typed. Out of stock
    ''' opens those fields only when the requested quantity exceeds on hand plus fldSngROQty. For
    ''' example, quantity 5 with 2 on hand and 1 already on the order gives 5 &gt; 3, so the fields
    ''' are enabled; quantity 3 keeps them locked.
    ''' </summary>
    Private Sub InventoryFlags()

        If Me.ReadOnlyForm = True Or Not Me.chkFromInventory.Checked Then
            Me.lblInventoryWarning.Visible = False
            Me.lblQtyOnHand.Visible = False
            Me.numQtyOnHand.Visible = False
        Else

            ' Out of stock is tested before low stock, so if both flags are set the red warning
            ' wins.
            If Me.clsInvCommon.fldB_OutOfStock Then
                Me.lblInventoryWarning.BackColor = Color.Red
                Me.lblInventoryWarning.Text = "Out of Stock"
                Me.lblInventoryWarning.Visible = True
                If CType(Me.numQuantity.Value, Single) > Me.numQtyOnHand.Value + Me.clsParts.fldSngROQty Then
                    '// Enable Cost, Freight & Tax to allow for the ordering of out of stock items.
                    Me.numPartCost.Enabled = True
                    Me.numPartFreight.Enabled = True
                    Me.numPartTax.Enabled = True
                Else
                    '// Disable Cost, Freight & Tax because I have enough parts on order for the requested quantity.
                    Me.numPartCost.Enabled = False
                    Me.numPartFreight.Enabled = False
                    Me.numPartTax.Enabled = False
                End If
            ElseIf Me.clsInvCommon.fldB_LowStock Then
                Me.lblInventoryWarning.BackColor = Color.Yellow
                Me.lblInventoryWarning.Text = "Low Stock"
                Me.lblInventoryWarning.Visible = True
                '// Disable Cost, Freight & Tax because we are getting items from stock.
                Me.numPartCost.Enabled = False
                Me.numPartFreight.Enabled = False
                Me.numPartTax.Enabled = False
            Else
                Me.lblInventoryWarning.Visible = False
                '// Disable Cost, Freight & Tax because we are not ordering anything.
                Me.numPartCost.Enabled = False
                Me.numPartFreight.Enabled = False
                Me.numPartTax.Enabled = False
            End If

        End If

    End Sub

#End Region

#Region " Parts "

    ''' <summary>
    ''' Read-only forms only hide the stock fields, and no total is computed. A known inventory part
    ''' gets cost = new part cost × (1 + markup), so 20 with a markup of 0.25 gives 25. A code with
    ''' no inventory record at the detail's location is flagged Non Inventory Part, and its cost is
    ''' zeroed and opened for typing. A blank code zeros cost and on-hand.
    ''' </summary>
    Private Sub GetInventory()

        Dim sngPartCost As Single

        If Me.ReadOnlyForm Then
            Me.lblInventoryWarning.Visible = False
            Me.lblQtyOnHand.Visible = False
            Me.numQtyOnHand.Visible = False
        Else
            If Me.lookPartCode.Text <> Space(0) Then
                ' The lookup is keyed by the detail's location, so the same part can be found at
                ' one location and be non-inventory at another.
                Me.clsInvCommon.SelectInventory(Me.clsDetail.fldIntLocationID, Me.lookPartCode.PrimaryKey)
                ' An InventoryID of 0 means no inventory record came back.
                If Me.clsInvCommon.fldIntInventoryID <> 0 Then
                    '// Show Part Cost
                    sngPartCost = Me.clsInvCommon.fldSngNewPartCost + (Me.clsInvCommon.fldSngNewPartCost * Me.clsROCommon.fldSngCustomerPartsMarkup)
                    Me.numQtyOnHand.Text = clsInvCommon.fldSngQtyOnHand.ToString
                    Me.numPartCost.Text = sngPartCost.ToString
                    InventoryFlags()
                Else
                    Me.lblInventoryWarning.BackColor = Color.Red
                    Me.lblInventoryWarning.Text = "Non Inventory Part"
                    Me.lblInventoryWarning.Visible = True
                    Me.numQtyOnHand.Text = "0"
                    Me.numPartCost.Text = "0"
                    Me.numPartCost.Enabled = True
                End If
            Else
                Me.lblInventoryWarning.Visible = False
                Me.numQtyOnHand.Text = "0"
                Me.numPartCost.Text = "0"
                ' With a blank code, cost stays locked in inventory mode and is typed by hand
                ' otherwise.
                If Me.chkFromInventory.Checked Then Me.numPartCost.Enabled = False Else Me.numPartCost.Enabled = True
            End If
            ' False keeps the current tax amount; only the total is refreshed with the new cost.
            CalculatePartTotal(False)
        End If

    End Sub

    ''' <summary>
    ''' Tax is recomputed only when the quantity box is enabled and bRecalculateTax is True. The
    ''' total is always rewritten as cost × quantity + freight + tax, even when the section is
    ''' disabled. A part that is not taxable gets 0. An inventory part is taxed only if
    ''' fldB_TaxOnInventory is set, and otherwise stays 0. A non-inventory part uses its vendor's
    ''' rate only if fldB_TaxNonStock is set. For example, cost 10, quantity 3, freight 2 and tax
    ''' 2.1 give a total of 34.1.
    ''' </summary>
    Private Sub CalculatePartTotal(ByVal bRecalculateTax As Boolean)

        Dim dblTaxes As Double = 0

        '// Check to see if the part section is enabled.
        If Me.numPartQty.Enabled Then

            '// Check to see if I need to calculate the taxes.
            If bRecalculateTax = True Then

                If Me.chkPartTaxable.Checked = True Then
                    If Me.chkFromInventory.Checked Then
                        '// Get the unit taxable status.
                        If clsROCommon.fldB_TaxOnInventory Then
                            '// Get the tax rate value for the parts of the unit.
                            If Me.clsROCommon.fldB_UseUnitTaxRate Then

                                ' Freight is left out of the tax base; only cost × quantity is
                                ' taxed.
                                dblTaxes = Me.numPartCost.Value * Me.numPartQty.Value * Me.sngUnitPartsTax

                            Else

                                dblTaxes = Me.numPartCost.Value * Me.numPartQty.Value * Me.sngTaxCodePartsTax

                            End If
                        End If
                    Else

                        ' Check to see if non stock items are taxable (Company based).
                        If clsROCommon.fldB_TaxNonStock Then

                            ' The rate is fetched fresh each time, so changing the vendor changes
                            ' the tax on the next recalculation.
                            Me.sngVendorPartsTax = Me.clsROCommon.GetVendorPartTaxRate(Me.lookPartVendor.PrimaryKey)

                            dblTaxes = Me.numPartCost.Value * Me.numPartQty.Value * Me.sngVendorPartsTax

                        Else

                            dblTaxes = 0

                        End If

                    End If
                Else
                    dblTaxes = 0
                End If

                ' The tax is written back before the total line below, so the total reads the new
                ' amount.
                Me.numPartTax.Text = dblTaxes.ToString

            End If

        End If
        '// Calculate the parts total.
        Me.numPartTotal.Text = ((Me.numPartCost.Value * Me.numPartQty.Value) + Me.numPartFreight.Value + Me.numPartTax.Value)

    End Sub

#End Region

#Region " Vendors/Mechanics "

    ''' <summary>
    ''' When labor time is enabled, numLaborRate is overwritten with labor time × vendor labor tax
    ''' rate (0 when not taxable), and the total is time + that value. Time 4 with a rate of 0.06
    ''' puts 0.24 in numLaborRate and 4.24 in the total. When time is disabled, numLaborRate is left
    ''' as is, and the total is still time + numLaborRate.
    ''' </summary>
    Private Sub CalculateVendorTotal()

        Dim dblTaxes As Double = 0

        If Me.numLaborTime.Enabled = True Then

            If Me.chkLaborTaxable.Checked = True Then

                ' The rate is looked up on every call from the currently selected mechanic/vendor
                ' key.
                Me.sngVendorLaborTax = Me.clsROCommon.GetVendorLaborTaxRate(Me.lookMechanicVendor.PrimaryKey)

                dblTaxes = Me.numLaborTime.Value * sngVendorLaborTax

            Else
                dblTaxes = 0
            End If

            Me.numLaborRate.Text = dblTaxes.ToString

        Else

            dblTaxes = 0

        End If

        Me.numLaborTotal.Text = (Me.numLaborTime.Value + Me.numLaborRate.Value)

    End Sub

#End Region

#Region " Repair Orders "

    ''' <summary>
    ''' The form is refilled from LookupUnit only when the unit key differs from its original. It
    ''' then gets department, location, employee, tax code, customer, last meters and customer
    ''' rates. This overwrites any of those the user had changed by hand. The vehicle warranty check
    ''' runs on every validation, even when the unit did not change.
    ''' </summary>
    Private Sub lookUnitCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookUnitCode.Validated

        If Me.lookUnitCode.Enabled AndAlso Me.lookUnitCode.PrimaryKey <> Me.lookUnitCode.OriginalPrimaryKey Then

            Me.clsROCommon.LookupUnit(Me.lookUnitCode.PrimaryKey)

            Me.lookDepartment.PrimaryKey = Me.clsROCommon.fldDepartmentID
            Me.lookDepartment.Text = Me.clsROCommon.fldDepartmentCode

            Me.lookLocation.PrimaryKey = Me.clsROCommon.fldLocationID
            Me.lookLocation.Text = Me.clsROCommon.fldLocationCode

            Me.lookEmployee.PrimaryKey = Me.clsROCommon.fldEmployeeID
            Me.lookEmployee.Text = Me.clsROCommon.fldEmployeeCode

            Me.lookTaxCode.PrimaryKey = Me.clsROCommon.fldTaxID
            Me.lookTaxCode.Text = Me.clsROCommon.fldTaxCode

            Me.txtCustomer.Text = Me.clsROCommon.fldCustomerCode

            ' These last meter readings are also the base that lookPartCode_Validated adds part
            ' warranty hours and miles to.
            Me.numOdometer.Text = Me.clsROCommon.fldLastOdometer.ToString
            Me.numHourMeter.Text = Me.clsROCommon.fldLastHourMeter.ToString
            Me.numOtherMeter.Text = Me.clsROCommon.fldLastOtherMeter.ToString

            Me.sngCustomerLaborRate = Me.clsROCommon.fldSngCustomerLaborRate
            Me.sngCustomerPartsMarkup = Me.clsROCommon.fldSngCustomerPartsMarkup

        End If

        '// Check Warranty.
        CheckVehicleWarranty()

    End Sub

    ''' <summary>
    ''' Defaults from LookupRepairCode are applied only when the repair code key changed. The
    ''' component warranty check runs whenever the lookup is enabled, even with an unchanged key.
    ''' </summary>
    Private Sub lookRepairCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookRepairCode.Validated

        If Me.lookRepairCode.Enabled Then

            If Me.lookRepairCode.PrimaryKey <> Me.lookRepairCode.OriginalPrimaryKey Then

                Me.clsROCommon.LookupRepairCode(Me.lookRepairCode.PrimaryKey)

                Me.lookAssemblyCode.PrimaryKey = Me.clsROCommon.fldAssemblyID
                Me.lookAssemblyCode.Text = Me.clsROCommon.fldAssemblyCode

                Me.lookCostCode.PrimaryKey = Me.clsROCommon.fldCostID
                Me.lookCostCode.Text = Me.clsROCommon.fldCostCode

                ' This replaces whatever memo was typed before the repair code changed.
                Me.txtDetailMemo.Text = Me.clsROCommon.fldRepairNotes

                '// Check for a tire procedure.  If so show the Check Tire button.
                Me.lblCheckTireModule.Visible = Me.clsROCommon.fldTireProcedure

                '// Show the standard labor time.
                Me.numStandardTime.Text = Me.clsROCommon.fldStandardTime.ToString

            End If
            '// Check Warranty.
            CheckComponentWarranty()

        End If

    End Sub

    ''' <summary>
    ''' Changing the assembly alone can change component warranty coverage, so the check is repeated
    ''' here.
    ''' </summary>
    Private Sub lookAssemblyCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookAssemblyCode.Validated

        '// Check Warranty.
        CheckComponentWarranty()

    End Sub

    Private Sub lookRepairLocation_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookRepairLocation.Validated

    End Sub

#End Region

#Region " Labor "

    ''' <summary>
    ''' Unchecking taxable zeros numLaborRate before the recalculation. For an inside repair this
    ''' makes the total 0 × time = 0; for a vendor, CalculateVendorTotal then writes 0 as the tax.
    ''' </summary>
    Private Sub chkLaborTaxable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLaborTaxable.Click

        If Not Me.chkLaborTaxable.Checked Then Me.numLaborRate.Text = "0.00"

        '// Recalculate the total based on inside/outside the company.
        If Me.clsDetail.fldB_InsideRepair = True Then
            CalculateLaborTotal()
        Else
            CalculateVendorTotal()
        End If

    End Sub

    ''' <summary>
    ''' Applies only to inside repairs whose mechanic key changed. The employee's rate fills
    ''' numLaborRate only when the customer labor rate is 0, so a customer rate always takes
    ''' precedence. The total is not recomputed here; the labor time and rate Validated handlers do
    ''' that.
    ''' </summary>
    Private Sub lookMechanicVendor_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookMechanicVendor.Validated

        If Me.lookMechanicVendor.Enabled = True Then
            If Me.clsDetail.fldB_InsideRepair = True Then

                If Me.lookMechanicVendor.PrimaryKey <> Me.lookMechanicVendor.OriginalPrimaryKey Then

                    If Me.clsROCommon.fldSngCustomerLaborRate = 0 Then

                        Me.clsROCommon.LookupEmployee(Me.lookMechanicVendor.PrimaryKey)

                        '// Only use the Employee's Labor rate if the Customer's Labor rate is not specified.
                        Me.numLaborRate.Text = Me.clsROCommon.fldEmployeeRORate.ToString

                    End If

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Every labor time change recomputes the total through the same inside/vendor split as the
    ''' taxable checkbox.
    ''' </summary>
    Private Sub numLaborTime_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLaborTime.Validated

        '// Recalculate the total based on inside/outside the company.
        If Me.clsDetail.fldB_InsideRepair = True Then
            CalculateLaborTotal()
        Else
            CalculateVendorTotal()
        End If

    End Sub

    ''' <summary>
    ''' Same split as above, so a typed rate for an inside repair gives rate × time.
    ''' </summary>
    Private Sub numLaborRate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLaborRate.Validated

        '// Recalculate the total based on inside/outside the company.
        If Me.clsDetail.fldB_InsideRepair = True Then
            CalculateLaborTotal()
        Else
            CalculateVendorTotal()
        End If

    End Sub

#End Region

#Region " Inside Labor "

    ''' <summary>
    ''' For example, a rate of 45 and a time of 2.5 give 112.5; the product is converted to text on
    ''' assignment.
    ''' </summary>
    Private Sub CalculateLaborTotal()

        Me.numLaborTotal.Text = Me.numLaborRate.Value * Me.numLaborTime.Value

    End Sub


#End Region

#Region " Parts "

    ''' <summary>
    ''' TextChanged fires on every keystroke, so the cost is recalculated as the markup is typed.
    ''' The Nothing check keeps it from running before clsROCommon is set. Requiring Visible and
    ''' Enabled limits it to inventory mode, where chkFromInventory_Click shows the box.
    ''' </summary>
    Private Sub numMarkUp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMarkUp.TextChanged

        If Not IsNothing(Me.clsROCommon) AndAlso (Me.numMarkUp.Enabled And Me.numMarkUp.Visible) Then
            Me.clsROCommon.fldSngCustomerPartsMarkup = Me.numMarkUp.Value
            GetInventory()
        End If

    End Sub

    ''' <summary>
    ''' Without inventory, for vendor repairs, or for parts not taken from inventory, cost, tax and
    ''' freight are opened for typing. Only an inside, from-inventory part goes through
    ''' GetInventory. When the key changed, warranty limits are the current meter plus the part's
    ''' allowance. An odometer of 50000 with 12000 warranty miles gives 62000, and warranty days are
    ''' added to the part date. A zero allowance clears that limit.
    ''' </summary>
    Private Sub lookPartCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.Validated

        If Me.lookPartCode.Enabled = True Then
            If Me.HasInventory Then
                If Me.clsDetail.fldB_InsideRepair = True Then
                    If Me.chkFromInventory.Checked Then
                        GetInventory()
                    Else
                        Me.numPartCost.Enabled = True
                        Me.numPartTax.Enabled = True
                        Me.numPartFreight.Enabled = True
                    End If
                Else
                    Me.numPartCost.Enabled = True
                    Me.numPartTax.Enabled = True
                    Me.numPartFreight.Enabled = True
                End If
            Else
                Me.numPartCost.Enabled = True
                Me.numPartTax.Enabled = True
                Me.numPartFreight.Enabled = True
            End If

            If Me.lookPartCode.PrimaryKey <> Me.lookPartCode.OriginalPrimaryKey Then
                Me.clsInvCommon.PartLookup(Me.lookPartCode.PrimaryKey)
                Me.txtPartDescription.Text = Me.clsInvCommon.fldStrDescription

                If Not Me.clsInvCommon.fldIntWarrantyHours = 0 Then
                    Me.numWarrantyHours.Text = Me.numHourMeter.Value + Me.clsInvCommon.fldIntWarrantyHours
                Else
                    Me.numWarrantyHours.Text = "0.00"
                End If

                If Not Me.clsInvCommon.fldIntWarrantyMiles = 0 Then
                    Me.numWarrantyMiles.Text = Me.numOdometer.Value + Me.clsInvCommon.fldIntWarrantyMiles
                Else
                    Me.numWarrantyMiles.Text = "0.00"
                End If

                If Not Me.clsInvCommon.fldIntWarrantyDays = 0 Then
                    Me.d_WarrantyExpires.Text = DateAdd(DateInterval.Day, Me.clsInvCommon.fldIntWarrantyDays, Me.d_PartDate.DateValue)
                Else
                    Me.d_WarrantyExpires.Text = Space(0)
                End If
            End If
        Else
            ' A disabled lookup still refreshes the description, but leaves the costs and warranty
            ' fields alone.
            If Me.lookPartCode.PrimaryKey <> Me.lookPartCode.OriginalPrimaryKey Then
                Me.clsInvCommon.PartLookup(Me.lookPartCode.PrimaryKey)
                Me.txtPartDescription.Text = Me.clsInvCommon.fldStrDescription
            End If
        End If

    End Sub

    ''' <summary>
    ''' Switches between inventory mode (markup and on-hand shown, vendor hidden, cost/tax/freight
    ''' locked) and vendor mode (vendor shown, cost/tax/freight typed).
    ''' </summary>
    Private Sub chkFromInventory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFromInventory.Click

        If Me.chkFromInventory.Checked Then
            '// Hide and disable the Employee Vendor option.
            Me.numMarkUp.Visible = True
            Me.numMarkUp.Enabled = True
            Me.lblMarkUp.Visible = True
            Me.lblQtyOnHand.Visible = True
            Me.numQtyOnHand.Visible = True

            Me.lblPartVendor.Visible = False
            Me.lookPartVendor.Visible = False
            Me.lookPartVendor.Enabled = False

            Me.numPartCost.Enabled = False
            Me.numPartTax.Enabled = False
            Me.numPartFreight.Enabled = False
            ' Freight is zeroed because the field is locked in this mode, and CalculatePartTotal
            ' would otherwise keep adding an amount the user can no longer edit.
            Me.numPartFreight.Text = "0"

        Else

            Me.numMarkUp.Visible = False
            Me.numMarkUp.Enabled = False
            Me.lblMarkUp.Visible = False
            Me.lblQtyOnHand.Visible = False
            Me.numQtyOnHand.Visible = False

            Me.lblPartVendor.Visible = True
            Me.lookPartVendor.Visible = True

            Me.lookPartVendor.Enabled = True
            Me.numPartCost.Enabled = True
            Me.numPartTax.Enabled = True
            Me.numPartFreight.Enabled = True

            ' The stock warning only applies to inventory parts, so it is hidden in vendor mode.
            Me.lblInventoryWarning.Visible = False

        End If

    End Sub

    Private Sub chkFromInventory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFromInventory.CheckedChanged

        ' Without inventory, the taxable flag follows the checkbox only while the checkbox is
        ' enabled. With inventory, it always follows the checkbox. Changing it fires
        ' chkPartTaxable_CheckedChanged, which recalculates the tax.
        If Me.HasInventory OrElse Me.chkFromInventory.Enabled = True Then
            If Me.chkFromInventory.Checked Then
                '// Use the Unit taxable status.
                Me.chkPartTaxable.Checked = clsROCommon.fldB_TaxOnInventory
            Else
                '// Check the vendor tax status.
                Me.chkPartTaxable.Checked = clsROCommon.fldB_TaxNonStock
            End If
        End If

    End Sub

    ''' <summary>
    ''' The quantity feeds both the tax base and the stock comparison, so tax and total are
    ''' recomputed first, and then InventoryFlags decides again whether cost, freight and tax can be
    ''' edited.
    ''' </summary>
    Private Sub numPartQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPartQty.Validated

        '// Calculate the Part charges and taxes.
        CalculatePartTotal(True)

        '// Recalculate the inventory.
        InventoryFlags()

    End Sub

    ''' <summary>
    ''' Cost is part of the tax base, so the tax is recalculated too.
    ''' </summary>
    Private Sub numPartCost_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPartCost.Validated

        '// Calculate the Part charges and taxes.
        CalculatePartTotal(True)

    End Sub

    ''' <summary>
    ''' Freight is not taxed, so the existing tax is kept and only the total changes.
    ''' </summary>
    Private Sub numPartFreight_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPartFreight.Validated

        CalculatePartTotal(False)

    End Sub

    ''' <summary>
    ''' In inventory mode, each keystroke in the part code clears and locks cost, freight and tax
    ''' until the code is validated and GetInventory fills them. The taxable box is reset to the
    ''' mode's default. That fires a recalculation only if its checked state actually changes.
    ''' </summary>
    Private Sub lookPartCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.TextChanged

        If Me.lookPartCode.Enabled = True Then

            If Me.chkFromInventory.Checked = True Then
                Me.lblInventoryWarning.Visible = False
                Me.numPartCost.Text = "0"
                Me.numPartFreight.Text = "0"
                Me.numPartTax.Text = "0"
                Me.numPartCost.Enabled = False
                Me.numPartFreight.Enabled = False
                Me.numPartTax.Enabled = False
            End If

            If Me.chkFromInventory.Checked Then
                '// Use the Unit taxable status.
                Me.chkPartTaxable.Checked = clsROCommon.fldB_TaxOnInventory
            Else
                '// Check the vendor tax status.
                Me.chkPartTaxable.Checked = clsROCommon.fldB_TaxNonStock
            End If

        End If

    End Sub

    ''' <summary>
    ''' Changes made while the checkbox is disabled do not recalculate, so the stored tax stays
    ''' untouched for a locked section.
    ''' </summary>
    Private Sub chkPartTaxable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPartTaxable.CheckedChanged

        If Me.chkPartTaxable.Enabled = True Then
            '// Recalculate the total based on taxes.
            CalculatePartTotal(True)
        End If

    End Sub

#End Region

#End Region

#End Region

End Class
