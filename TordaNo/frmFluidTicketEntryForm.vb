' Runs a data-entry screen for fluid tickets on top of frmStandard, reacting to the base form's
' BindRow, SaveRecord, DeleteRecord, EnableFields and InitializeControls events. The current
' record lives in clsTable: BindRow copies its fields into the controls, and SaveRecord copies the
' controls back before calling clsTable.SaveRecord. clsGetMeter is a shared lookup object, and the
' form reads its fields right after each GetUnit, GetTank, GetTypeFluid or GetTracker call, so
' each read depends on the call just before it. Three check boxes each pick which field of a pair
' is typed in and which is derived: outside purchase, cost per unit and meter reading.
' CalculateCost, CalculateMPG and ValidateReading then recompute the derived side from the typed
' one.
Imports FWControls
Imports FWShared
Imports FWReportClass
Imports GarroRo
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows.Forms
Public Class frmFluidTicketEntryForm
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so clsTable_BindRow can handle its BindRow event; InitializeControls
    ''' also hands it to the base form through objTable.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsFluidTicketEntryTable
    ''' <summary>
    ''' Lookup object whose fld/str/int/sng fields are only meaningful right after the matching Get
    ''' call; several handlers reload it, so a value read later may come from a different unit, tank
    ''' or fluid than expected.
    ''' </summary>
    Dim clsGetMeter As New GarroRo.clsGetLastMeter
    ''' <summary>
    ''' Fluid category from the last tank or fluid lookup, or from the bound record; ValidateReading
    ''' only shows meter warnings when it equals "FUEL", and SaveRecord stores it.
    ''' </summary>
    Dim StrFluidCategory As String = Space(0)
    Dim StrFluidUnitOfMeasure As String = Space(0)
    Dim intOdometerID As Integer = 0
    Dim sngLastOdometer As Single = 0
    Dim intHourMeterID As Integer = 0
    Dim sngLastHourMeter As Single = 0
    Dim intOtherMeterID As Integer = 0
    Dim sngLastOtherMeter As Single = 0
    ''' <summary>
    ''' Meter ID chosen by ValidateReading for the selected meter type; SaveRecord writes it to
    ''' fldIntMeterNumber, which is why SaveRecord calls ValidateReading first.
    ''' </summary>
    Dim intMeterID As Integer = 0
    ''' <summary>
    ''' The unit's last stored reading for the selected meter type, set in ValidateReading; it is
    ''' the fallback last reading and the threshold for the "less than" and "equals" warnings.
    ''' </summary>
    Dim sngMaxMeter As Single = 0
    ''' <summary>
    ''' Largest allowed reading change for the selected meter type, taken from clsTable's max hours,
    ''' miles or other limit in ValidateReading.
    ''' </summary>
    Dim sngMaxForMeter As Single = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs only while the check box is enabled, so setting Checked while it is disabled leaves the
    ''' lookup and cost fields as they are.
    ''' </summary>
    Private Sub chkOutsidePurchase_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOutsidePurchase.CheckedChanged
        Dim blnOutsidePurchase As Boolean = True

        If chkOutsidePurchase.Enabled Then
            ' Clears the tank/vendor selection, because the lookup is about to be pointed at a
            ' different table and the old key would belong to the wrong one.
            lookTankVendor.PrimaryKey = 1
            lookTankVendor.Text = Space(0)
            ' With blnOutsidePurchase fixed at True, the second Case works as Case True; the same
            ' pattern appears in the other check box handlers.
            Select Case chkOutsidePurchase.Checked
                Case False
                    lookTankVendor.InitializeLookup(SQLConnection, "TankCodeTable", Me, SecurityID, SystemID, "NONE")
                    lblTankVendor.Text = "Tank Code:"
                    lookTypeFluid.Enabled = False
                    ' For tank tickets the cost always comes from the tank's price per unit, so
                    ' cost-per-unit mode is forced on and neither cost box can be typed in.
                    chkCostPerUnit.Checked = True
                    chkCostPerUnit.Enabled = False
                    numUnitCost.Enabled = False
                    numTotalCost.Enabled = False
                Case blnOutsidePurchase
                    lookTankVendor.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                    lblTankVendor.Text = "Vendor Code:"
                    lookTypeFluid.Enabled = True
                    lookTypeFluid.Text = clsGetMeter.fldStrUnitFluidCode
                    lookTypeFluid.PrimaryKey = clsGetMeter.fldIntUnitFluidID
                    ' Called directly so StrFluidCategory and StrFluidUnitOfMeasure follow the
                    ' unit's default fluid that was just put in the lookup.
                    lookTypeFluid_Validated(lookTypeFluid, EventArgs.Empty)
                    chkCostPerUnit.Enabled = True
                    If chkCostPerUnit.Checked Then
                        numUnitCost.Enabled = True
                        numTotalCost.Enabled = False
                    Else
                        numUnitCost.Enabled = False
                        numTotalCost.Enabled = True
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Cost-per-unit mode makes unit cost the input and total cost the derived value; the other
    ''' mode swaps them. In browse mode both stay disabled.
    ''' </summary>
    Private Sub chkCostPerUnit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCostPerUnit.CheckedChanged
        Dim blnCostPerUnit As Boolean = True

        If FormMode <> eFormMode.BrowseMode Then
            Select Case chkCostPerUnit.Checked
                Case False
                    numTotalCost.Enabled = True
                    numUnitCost.Enabled = False
                Case blnCostPerUnit
                    numTotalCost.Enabled = False
                    numUnitCost.Enabled = True
            End Select
        Else
            numTotalCost.Enabled = False
            numUnitCost.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Checked means the user types the new reading and the change is derived; unchecked means the
    ''' change is typed and the new reading is derived by ValidateReading.
    ''' </summary>
    Private Sub chkMeterReading_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMeterReading.CheckedChanged
        Dim blnMeter As Boolean = True

        If FormMode <> eFormMode.BrowseMode Then
            Select Case chkMeterReading.Checked
                Case False
                    numNewReading.Enabled = False
                    numReadingChange.Enabled = True
                Case blnMeter
                    numNewReading.Enabled = True
                    numReadingChange.Enabled = False
            End Select
        Else
            numNewReading.Enabled = False
            numReadingChange.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only tank selections fill in fluid and cost; in vendor mode the fluid type and cost stay
    ''' with the user.
    ''' </summary>
    Private Sub lookTankVendor_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookTankVendor.Validated
        If lookTankVendor.Enabled Then
            If lookTankVendor.TableName = "TankCodeTable" Then
                clsGetMeter.GetTank(lookTankVendor.PrimaryKey)
                lookTypeFluid.PrimaryKey = clsGetMeter.fldIntTypeFluidID
                lookTypeFluid.Text = clsGetMeter.fldStrTypeFluidCode
                StrFluidCategory = clsGetMeter.fldStrFluidCategoryCode
                ' numUnitCost is disabled in tank mode, so its TextChanged handler skips
                ' CalculateCost; the explicit call below is what refreshes the total cost.
                ' Example: part cost 3.5 and quantity 20 give a total of 70.
                numUnitCost.Text = clsGetMeter.fldSngPartCost.ToString
                CalculateCost()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the category and unit of measure from the chosen fluid type, but only while the
    ''' lookup is enabled, which EnableFields allows only for outside purchases.
    ''' </summary>
    Private Sub lookTypeFluid_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookTypeFluid.Validated
        If lookTypeFluid.Enabled Then
            clsGetMeter.GetTypeFluid(lookTypeFluid.PrimaryKey)
            StrFluidCategory = clsGetMeter.fldStrFluidCategoryCode
            StrFluidUnitOfMeasure = clsGetMeter.fldStrUnitOfMeasureCode
        End If

    End Sub

    ''' <summary>
    ''' Only a changed unit key triggers the reload, so revisiting the field without changing it
    ''' keeps any department, tax, employee or fluid values the user has edited.
    ''' </summary>
    Private Sub lookUnitID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookUnitID.Validated
        If lookUnitID.OriginalPrimaryKey <> lookUnitID.PrimaryKey Then
            If lookUnitID.Enabled Then
                clsGetMeter.GetUnit(lookUnitID.PrimaryKey)
                GetTrackerLocation()
                lookDepartment.PrimaryKey = clsGetMeter.intDepartmentID
                lookDepartment.Text = clsGetMeter.strDepartmentCode
                lookTaxCode.PrimaryKey = clsGetMeter.intTaxID
                lookTaxCode.Text = clsGetMeter.strTaxCode
                lookEmployee.PrimaryKey = clsGetMeter.intEmployeeID
                lookEmployee.Text = clsGetMeter.strEmployeeCode
                ' Unit defaults for road use and primary meter type are copied into the combo
                ' boxes, whose texts drive the meter logic in CalculateMPG and ValidateReading.
                cmbNormalUse.Text = clsGetMeter.strOnOffRoadUse
                cmbMeterType.Text = clsGetMeter.strPrimaryMeter
                intHourMeterID = clsGetMeter.intHourMeterID
                sngLastHourMeter = clsGetMeter.sngLastHourMeter
                intOdometerID = clsGetMeter.intOdometerID
                sngLastOdometer = clsGetMeter.sngLastOdometer
                intOtherMeterID = clsGetMeter.intOtherMeterID
                sngLastOtherMeter = clsGetMeter.sngLastOtherMeter
                If lookUnitID.PrimaryKey <> lookUnitID.OriginalPrimaryKey Then
                    lookTypeFluid.Text = clsGetMeter.fldStrUnitFluidCode
                    lookTypeFluid.PrimaryKey = clsGetMeter.fldIntUnitFluidID
                    ' Called directly so the category and unit of measure match the unit's default
                    ' fluid set just above.
                    lookTypeFluid_Validated(lookTypeFluid, EventArgs.Empty)
                    lookContractNo.Text = clsGetMeter.fldStrContractCode
                    lookContractNo.PrimaryKey = clsGetMeter.fldIntContractID
                End If
            End If
            ' Keeps the record's unit ID in step with the lookup whenever the key changes, even if
            ' the lookup is disabled.
            clsTable.fldIntUnitID = lookUnitID.PrimaryKey
        End If
    End Sub

    ''' <summary>
    ''' Only the field that is the input side of the reading pair runs ValidateReading, which then
    ''' fills in the other field.
    ''' </summary>
    Private Sub numNewReading_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numNewReading.Validated
        If numNewReading.Enabled Then
            If chkMeterReading.Checked Then
                ValidateReading()
            End If
        End If
    End Sub

    Private Sub numReadingChange_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numReadingChange.Validated
        If numReadingChange.Enabled Then
            If Not chkMeterReading.Checked Then
                ValidateReading()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Quantity feeds both the cost and the usage rate, so both are recomputed on every change.
    ''' </summary>
    Private Sub numQuantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numQuantity.TextChanged
        CalculateCost()
        CalculateMPG()
    End Sub

    Private Sub numUnitCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numUnitCost.TextChanged
        ' The Enabled check stops a loop: CalculateCost writes into whichever cost box is
        ' disabled, and that box's own TextChanged handler then skips CalculateCost.
        If numUnitCost.Enabled Then
            CalculateCost()
        End If
        CalculateMPG()
    End Sub

    Private Sub numTotalCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTotalCost.TextChanged
        If numTotalCost.Enabled Then
            CalculateCost()
        End If
        CalculateMPG()
    End Sub

    Private Sub numReadingChange_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numReadingChange.TextChanged
        CalculateCost()
        CalculateMPG()
    End Sub

    ''' <summary>
    ''' Only the caption changes here; numMilesPerGallon keeps its value until CalculateMPG runs
    ''' again. The three texts must match the items added in InitializeControls.
    ''' </summary>
    Private Sub cmbMeterType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMeterType.SelectedIndexChanged
        Select Case cmbMeterType.Text
            Case "HOUR METER"
                lblMilesPerGallon.Text = "GPH:"
            Case "ODOMETER"
                lblMilesPerGallon.Text = "MPG:"
            Case "OTHER METER"
                lblMilesPerGallon.Text = "OPG:"
        End Select
    End Sub

    ''' <summary>
    ''' The tax code lookup stays enabled either way; only whether Tab stops on it changes.
    ''' </summary>
    Private Sub chkFuelTaxReport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFuelTaxReport.CheckedChanged
        If chkFuelTaxReport.Checked Then
            lookTaxCode.TabStop = True
        Else
            lookTaxCode.TabStop = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the current record into the controls. Setting control texts here raises their
    ''' TextChanged handlers: CalculateCost does nothing in browse mode, while CalculateMPG runs
    ''' regardless.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        numTicketID.Text = clsTable.fldIntTicketID.ToString
        chkTagged.Checked = clsTable.fldBTagged
        txtTranNo.Text = clsTable.fldStrPumpTransactionNo
        dReadingDate.Text = clsTable.fldDReadingDate.ToShortDateString
        dTicketDate.Text = clsTable.fldDTicketDate.ToShortDateString
        lookUnitID.PrimaryKey = clsTable.fldIntUnitID
        lookUnitID.Text = clsTable.fldStrUnitCode
        ' The lookup is pointed at the tank or vendor table that matches the record's
        ' outside-purchase flag before its key and text are set, so the key is read against the
        ' right table.
        If Not clsTable.fldBOutSidePurchase Then
            lookTankVendor.InitializeLookup(SQLConnection, "TankCodeTable", Me, SecurityID, SystemID, "NONE")
            lookTankVendor.PrimaryKey = clsTable.fldIntTankID
            lookTankVendor.Text = clsTable.fldStrTankCode
        Else
            lookTankVendor.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
            lookTankVendor.PrimaryKey = clsTable.fldIntVendorID
            lookTankVendor.Text = clsTable.fldStrVendorCode
        End If
        cmbNormalUse.Text = clsTable.fldStrOnOffRoadUse
        lookTypeFluid.PrimaryKey = clsTable.fldIntTypeFluidID
        lookTypeFluid.Text = clsTable.fldStrTypeFluidCode
        lookTaxCode.PrimaryKey = clsTable.fldIntTaxID
        lookTaxCode.Text = clsTable.fldStrTaxCode
        lookDepartment.PrimaryKey = clsTable.fldIntDepartmentID
        lookDepartment.Text = clsTable.fldStrDepartmentCode
        lookEmployee.PrimaryKey = clsTable.fldIntEmployeeID
        lookEmployee.Text = clsTable.fldStrEmployeeCode
        chkFuelTaxReport.Checked = clsTable.fldBFuelTaxReport
        ' Setting this raises chkOutsidePurchase_CheckedChanged; that handler acts only while the
        ' check box is enabled, and then it clears the tank/vendor lookup filled above.
        chkOutsidePurchase.Checked = clsTable.fldBOutSidePurchase

        If chkOutsidePurchase.Checked Then
            lblTankVendor.Text = "Vendor Code:"
        Else
            lblTankVendor.Text = "Tank Code:"
        End If
        ' Stored cost, quantity and reading values are put back as saved; the check boxes set
        ' after them decide which cost and reading fields are input or derived.
        numUnitCost.Text = clsTable.fldSngCostPerUnit.ToString
        numTotalCost.Text = clsTable.fldSngTotalCost.ToString
        numQuantity.Text = clsTable.fldSngQuantity.ToString
        chkCostPerUnit.Checked = clsTable.fldBCostPerUnitEntered
        chkMeterReading.Checked = clsTable.fldBMeterReading
        cmbMeterType.Text = clsTable.fldStrMeterType
        numNewReading.Text = clsTable.fldSngNewReading.ToString
        numLastReading.Text = clsTable.fldSngLastReading.ToString
        numReadingChange.Text = clsTable.fldSngReadingChange.ToString
        StrFluidCategory = clsTable.fldStrFluidCategory
        StrFluidUnitOfMeasure = clsTable.fldStrFluidUnitOfMeasure
        lookContractNo.PrimaryKey = clsTable.fldIntContractID
        lookContractNo.Text = clsTable.fldStrContractCode
        ' Recomputes the derived readings and warnings for the shown record. This also fills an
        ' empty type-use text with the unit's current value.
        ValidateReading()
        ' Refreshes the tracker location label for the bound unit; GetTrackerLocation does nothing
        ' when HasTracker is off.
        GetTrackerLocation()
    End Sub

    ''' <summary>
    ''' F2 sends the MDI parent a message whose Msg is the eTableLookups value for the unit table;
    ''' the other lookups below do the same with their own table values.
    ''' </summary>
    Private Sub lookUnitID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lookUnitID.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim ms As New System.Windows.Forms.Message
            ms.Msg = eTableLookups.eUnitMasterTable
            MdiParent.PreProcessMessage(ms)
        End If
    End Sub

    Private Sub lookTypeFluid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lookTypeFluid.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim ms As New System.Windows.Forms.Message
            ms.Msg = eTableLookups.eTypeFluidCodeTable
            MdiParent.PreProcessMessage(ms)
        End If
    End Sub

    ''' <summary>
    ''' The table value sent follows the outside-purchase flag, the same way the lookup itself is
    ''' switched between tank and vendor tables.
    ''' </summary>
    Private Sub lookTankVendor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lookTankVendor.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim ms As New System.Windows.Forms.Message
            If chkOutsidePurchase.Checked = False Then
                ms.Msg = eTableLookups.eTankCodeTable
            Else
                ms.Msg = eTableLookups.eVendorCodeTable
            End If
            MdiParent.PreProcessMessage(ms)
        End If
    End Sub

    Private Sub lookEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lookEmployee.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim ms As New System.Windows.Forms.Message
            ms.Msg = eTableLookups.eEmployeeMasterTable
            MdiParent.PreProcessMessage(ms)
        End If
    End Sub

    Private Sub lookDepartment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lookDepartment.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim ms As New System.Windows.Forms.Message
            ms.Msg = eTableLookups.eDepartmentCodeTable
            MdiParent.PreProcessMessage(ms)
        End If
    End Sub

    Private Sub lookTaxCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lookTaxCode.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim ms As New System.Windows.Forms.Message
            ms.Msg = eTableLookups.eTaxCodeTable
            MdiParent.PreProcessMessage(ms)
        End If
    End Sub

    ''' <summary>
    ''' Errors from the delete are shown in frmDisplayError; SQL errors and all other exceptions go
    ''' to separate properties of the dialog.
    ''' </summary>
    Private Sub frmFluidTicketEntryForm_DeleteRecord() Handles MyBase.DeleteRecord

        Try
            clsTable.DeleteRecord()

        Catch SQLException As SqlException
            Dim SQLErrorDialog As New FWShared.frmDisplayError
            SQLErrorDialog.SQLError = SQLException
            SQLErrorDialog.ShowDialog()

        Catch SystemException As Exception
            Dim GeneralErrorDialog As New FWShared.frmDisplayError
            GeneralErrorDialog.SystemError = SystemException
            GeneralErrorDialog.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables the editable controls together, but the ticket ID, usage rate and last
    ''' reading are always disabled because they are filled by code.
    ''' </summary>
    Private Sub frmFluidTicketEntryForm_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields
        Dim blnOutsidePurchase As Boolean = True

        chkTagged.Enabled = bEnabled
        numTicketID.Enabled = False 'The meaning is to disable the auto number field
        txtTranNo.Enabled = bEnabled
        dReadingDate.Enabled = bEnabled
        dTicketDate.Enabled = bEnabled
        lookUnitID.Enabled = bEnabled
        lookTankVendor.Enabled = bEnabled

        ' Fluid type can only be chosen for outside purchases; for tank tickets it comes from the
        ' tank in lookTankVendor_Validated.
        Select Case chkOutsidePurchase.Checked
            Case False
                lookTypeFluid.Enabled = False
            Case blnOutsidePurchase
                lookTypeFluid.Enabled = bEnabled
        End Select

        lookTaxCode.Enabled = bEnabled
        lookDepartment.Enabled = bEnabled
        lookEmployee.Enabled = bEnabled
        chkFuelTaxReport.Enabled = bEnabled
        chkOutsidePurchase.Enabled = bEnabled

        ' Repeats the cost-field rules of the outside-purchase and cost-per-unit handlers, so
        ' toggling edit mode gives the same enabled pattern as clicking the check boxes.
        If chkOutsidePurchase.Checked Then
            chkCostPerUnit.Enabled = bEnabled
            If chkCostPerUnit.Checked Then
                numUnitCost.Enabled = bEnabled
                numTotalCost.Enabled = False
            Else
                numUnitCost.Enabled = False
                numTotalCost.Enabled = bEnabled
            End If
        Else
            chkCostPerUnit.Enabled = False
            numUnitCost.Enabled = False
            numTotalCost.Enabled = False
        End If

        numQuantity.Enabled = bEnabled
        numMilesPerGallon.Enabled = False
        chkMeterReading.Enabled = bEnabled
        numLastReading.Enabled = False
        cmbMeterType.Enabled = bEnabled
        cmbNormalUse.Enabled = bEnabled
        ' Only the input side of the reading pair is enabled, matching
        ' chkMeterReading_CheckedChanged.
        If chkMeterReading.Checked Then
            numNewReading.Enabled = bEnabled
            numReadingChange.Enabled = False
        Else
            numNewReading.Enabled = False
            numReadingChange.Enabled = bEnabled
        End If
        lookContractNo.Enabled = bEnabled

        ' Focus is only moved when the form itself is enabled.
        If Me.Enabled = True Then
            dTicketDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Report parameters are fixed values rather than taken from the current record; ticket ID
    ''' order at summary level.
    ''' </summary>
    Private Sub frmFluidTicketEntryForm_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport

        Dim rptReport As New FWReportClass.clsFluidTicketRpts
        'set properties
        rptReport.SystemID = SystemID
        rptReport.SortOrder = "TICKET ID"
        rptReport.ReportLevel = "SUMMARY REPORT"
        rptReport.FirstCode = "0"
        rptReport.LastCode = "999999999"
        rptReport.FirstDate = CDate("01/01/1980")
        rptReport.LastDate = CDate("01/01/2030")

        'show report
        PrintReport(rptReport, cmdOutput)
    End Sub

    ''' <summary>
    ''' Sets the help keyword for the form on each help request.
    ''' </summary>
    Private Sub frmFluidTicketEntryForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Fluid Ticket Entry Table")
    End Sub

    Private Sub frmFluidTicketEntryForm_InitializeControls() Handles MyBase.InitializeControls
        '*** Create Combo Box Lists that are not linked via a table... 
        '*** Because each table that you create in your database may have multiple
        '*** custom created lists that are not linked to a table in the database and manually created
        '*** within this procedure.

        Try
            '*** Set the Form Caption to the Form Name.
            Me.Text = Me.Name

            ' Connection and system ID are assigned before InitializeClass for both the table and
            ' lookup objects, and both objects must be ready before any handler calls them.
            clsTable.SQLConnection = SQLConnection
            clsTable.SystemID = SystemID
            clsTable.InitializeClass()
            objTable = clsTable    'Set the Table Class that the ancestor Forms object will use.

            clsGetMeter.SQLConnection = SQLConnection
            clsGetMeter.SystemID = SystemID
            clsGetMeter.InitializeClass()

            'Hide the Error Panel
            panelError.Visible = False

            With cmbNormalUse
                .Sorted = False
                .Items.Add("ROAD")
                .Items.Add("OFF ROAD")
                .DropDownStyle = ComboBoxStyle.DropDownList
            End With

            ' These item texts are compared literally in cmbMeterType_SelectedIndexChanged,
            ' CalculateMPG and ValidateReading, so they must stay identical there.
            With cmbMeterType
                .Sorted = False
                .Items.Add("ODOMETER")
                .Items.Add("HOUR METER")
                .Items.Add("OTHER METER")
                .DropDownStyle = ComboBoxStyle.DropDownList
            End With

            ' The location labels are only visible when HasTracker is on, matching the HasTracker
            ' check in GetTrackerLocation.
            If HasTracker Then
                lblLocation.Visible = True
                lblTrackerLocation.Visible = True
            Else
                lblLocation.Visible = False
                lblTrackerLocation.Visible = False
            End If

            numTicketID.Decimals = 0
            numTicketID.TypeNumber = eTypeNumber.eInteger

            txtTranNo.CharacterCasing = CharacterCasing.Upper
            txtTranNo.TrimLength = 15

            '********************************************************************
            '* Initialize Function Buttons
            '********************************************************************
            lookUnitID.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            lookTypeFluid.InitializeLookup(SQLConnection, "TypeFluidCodeTable", Me, SecurityID, SystemID, "NONE")
            lookContractNo.InitializeLookup(SQLConnection, "ContractCodeTable", Me, SecurityID, SystemID, "NONE")
            lookTaxCode.InitializeLookup(SQLConnection, "TaxCodeTable", Me, SecurityID, SystemID, "NONE")
            lookDepartment.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
            lookEmployee.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")

            ' Decimal places set here control how the derived cost, quantity, reading and rate
            ' values show once the calculations write them back as text.
            numUnitCost.Decimals = 4
            numUnitCost.TypeNumber = eTypeNumber.eCurrency
            numTotalCost.Decimals = 4
            numTotalCost.TypeNumber = eTypeNumber.eCurrency
            numQuantity.Decimals = 2
            numQuantity.TypeNumber = eTypeNumber.eDouble
            numNewReading.Decimals = 1
            numNewReading.TypeNumber = eTypeNumber.eDouble
            numLastReading.Decimals = 1
            numLastReading.TypeNumber = eTypeNumber.eDouble
            numReadingChange.Decimals = 1
            numReadingChange.TypeNumber = eTypeNumber.eDouble
            numMilesPerGallon.Decimals = 4
            numMilesPerGallon.TypeNumber = eTypeNumber.eDouble

            CreateSQLLists(clsTable)

        Catch SQLException As SqlException
            Dim SQLErrorDialog As New FWShared.frmDisplayError
            SQLErrorDialog.SQLError = SQLException
            SQLErrorDialog.ShowDialog()

        Catch SystemException As Exception
            Dim GeneralErrorDialog As New FWShared.frmDisplayError
            GeneralErrorDialog.SystemError = SystemException
            GeneralErrorDialog.ShowDialog()

        End Try
    End Sub

    ''' <summary>
    ''' A newly opened form starts in browse mode, which also keeps CalculateCost and the check box
    ''' handlers from changing fields until editing begins.
    ''' </summary>
    Private Sub frmFluidTicketEntryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        panelError.Visible = False
        FormMode = eFormMode.BrowseMode  'For a new Form set its mode to ReadOnly
        HasSpecialButton = True
    End Sub

    ''' <summary>
    ''' Copies the controls into clsTable and saves it. Any failure in the Try block is shown in
    ''' frmDisplayError, and the form then stays in its current mode.
    ''' </summary>
    Private Sub frmFluidTicketEntryForm_SaveRecord() Handles MyBase.SaveRecord
        Dim intMeterNumber As Integer = 0


        ' Runs first so intMeterID, the last reading and the derived reading or change are current
        ' before they are saved; it runs outside the Try block below.
        ValidateReading()

        Try
            'Set class properties for each control
            clsTable.fldBTagged = chkTagged.Checked
            clsTable.fldIntUnitID = lookUnitID.PrimaryKey
            clsTable.fldStrPumpTransactionNo = txtTranNo.Text
            clsTable.fldDReadingDate = dReadingDate.DateValue
            clsTable.fldDTicketDate = dTicketDate.DateValue
            clsTable.fldStrOnOffRoadUse = cmbNormalUse.Text

            ' Only one of tank and vendor comes from the lookup; the other ID is set to 1.
            If chkOutsidePurchase.Checked = False Then

                clsTable.fldIntTankID = lookTankVendor.PrimaryKey
                clsTable.fldIntVendorID = 1
            Else

                clsTable.fldIntVendorID = lookTankVendor.PrimaryKey
                clsTable.fldIntTankID = 1
            End If

            clsTable.fldIntTypeFluidID = lookTypeFluid.PrimaryKey
            clsTable.fldStrFluidCategory = StrFluidCategory
            clsTable.fldStrFluidUnitOfMeasure = StrFluidUnitOfMeasure
            clsTable.fldIntTaxID = lookTaxCode.PrimaryKey
            clsTable.fldIntDepartmentID = lookDepartment.PrimaryKey
            clsTable.fldIntEmployeeID = lookEmployee.PrimaryKey
            clsTable.fldBFuelTaxReport = chkFuelTaxReport.Checked
            clsTable.fldBOutSidePurchase = chkOutsidePurchase.Checked

            clsTable.fldSngCostPerUnit = CSng(numUnitCost.Value)
            clsTable.fldSngTotalCost = CSng(numTotalCost.Value)
            clsTable.fldSngQuantity = CSng(numQuantity.Value)
            clsTable.fldBCostPerUnitEntered = chkCostPerUnit.Checked
            clsTable.fldBMeterReading = chkMeterReading.Checked
            clsTable.fldStrMeterType = cmbMeterType.Text
            ' intMeterID was just set by ValidateReading from the selected meter type.
            clsTable.fldIntMeterNumber = intMeterID
            clsTable.fldIntContractID = lookContractNo.PrimaryKey
            clsTable.fldSngNewReading = CSng(numNewReading.Value)
            clsTable.fldSngLastReading = CSng(numLastReading.Value)
            clsTable.fldSngReadingChange = CSng(numReadingChange.Value)

            clsTable.SaveRecord()
            ' Return to read-only mode when the save completes
            FormMode = eFormMode.BrowseMode

        Catch SQLException As SqlException
            Dim SQLErrorDialog As New FWShared.frmDisplayError
            SQLErrorDialog.SQLError = SQLException
            SQLErrorDialog.ShowDialog()

        Catch SystemException As Exception
            Dim GeneralErrorDialog As New FWShared.frmDisplayError
            GeneralErrorDialog.SystemError = SystemException
            GeneralErrorDialog.ShowDialog()

        End Try
    End Sub

    ''' <summary>
    ''' Flips the tagged flag and saves at once through SaveCommand.
    ''' </summary>
    Private Sub frmFluidTicketEntryForm_SpecialFunction() Handles MyBase.SpecialFunction
        If chkTagged.Checked = True Then
            chkTagged.Checked = False
        Else
            chkTagged.Checked = True
        End If
        SaveCommand()
    End Sub

    ''' <summary>
    ''' Derives one cost from the other in edit mode only. Cost-per-unit mode: quantity 20 at 3.5
    ''' gives a total of 70. Otherwise: total 50 over quantity 20 gives a unit cost of 2.5.
    ''' </summary>
    Private Sub CalculateCost()
        Dim blnCostPerUnit As Boolean
        Dim sngTotalCost As Single
        Dim sngCostPerUnit As Single
        Dim sngQuantity As Single

        If FormMode <> eFormMode.BrowseMode Then
            blnCostPerUnit = chkCostPerUnit.Checked
            sngCostPerUnit = CSng(numUnitCost.Value)
            sngTotalCost = CSng(numTotalCost.Value)
            sngQuantity = CSng(numQuantity.Value)
            If blnCostPerUnit = True Then
                numTotalCost.Text = CStr(sngQuantity * sngCostPerUnit)
            Else
                ' A zero or negative quantity sets unit cost to 0 instead of dividing.
                If sngQuantity > 0 Then
                    numUnitCost.Text = CStr(sngTotalCost / sngQuantity)
                Else
                    numUnitCost.Text = "0"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rate shown in numMilesPerGallon: for an hour meter it is fluid per unit of change, for other
    ''' meters it is change per unit of fluid. Example: hour meter, quantity 20, change 5 gives 4;
    ''' odometer, change 300, quantity 20 gives 15.
    ''' </summary>
    Private Sub CalculateMPG()
        Dim sngQuantity As Single
        Dim sngReadingChange As Single

        sngQuantity = CSng(numQuantity.Value)
        sngReadingChange = CSng(numReadingChange.Value)
        ' Each branch guards its own divisor and shows 0 when that divisor is zero or negative.
        If cmbMeterType.Text = "HOUR METER" Then
            If sngReadingChange > 0 Then
                numMilesPerGallon.Text = CStr(sngQuantity / sngReadingChange)
            Else
                numMilesPerGallon.Text = "0"
            End If
        Else
            If sngQuantity > 0 Then
                numMilesPerGallon.Text = CStr(sngReadingChange / sngQuantity)
            Else
                numMilesPerGallon.Text = "0"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the unit, works out the last reading for the chosen meter, fills the derived side of
    ''' the new reading and change pair, and sets the warning panel. It runs on reading edits, on
    ''' BindRow and before each save.
    ''' </summary>
    Private Sub ValidateReading()
        Dim sngLastReading As Single = 0
        Dim intTicketID As Integer = 0
        Dim sngNewReading As Single = 0

        ' GetUnit refreshes the unit's last readings and meter IDs, so the limits below use
        ' current values rather than those loaded when the unit was picked.
        clsGetMeter.GetUnit(lookUnitID.PrimaryKey)
        ' There is no Case Else, so with any other meter type text the three fields keep their
        ' values from the previous call.
        Select Case cmbMeterType.Text
            Case "HOUR METER"
                sngMaxForMeter = clsTable.fldIntMaxHoursOnTicket
                sngMaxMeter = clsGetMeter.sngLastHourMeter
                intMeterID = clsGetMeter.intHourMeterID
            Case "ODOMETER"
                sngMaxForMeter = clsTable.fldIntMaxMilesOnTicket
                sngMaxMeter = clsGetMeter.sngLastOdometer
                intMeterID = clsGetMeter.intOdometerID
            Case "OTHER METER"
                sngMaxForMeter = clsTable.fldIntMaxOtherOnTicket
                sngMaxMeter = clsGetMeter.sngLastOtherMeter
                intMeterID = clsGetMeter.intOtherMeterID
        End Select
        If cmbNormalUse.Text.Length = 0 Then
            cmbNormalUse.Text = clsGetMeter.strOnOffRoadUse
        End If

        ' A ticket ID of 0 is passed to GetMeterReading as 999999999; a saved ticket passes its
        ' own ID.
        If numTicketID.Value = 0 Then
            intTicketID = 999999999
        Else
            intTicketID = CInt(numTicketID.Value)
        End If

        ' When the change is the typed field, the new reading passed to GetMeterReading is fixed
        ' at 1000000000 instead of the field's value.
        If chkMeterReading.Checked Then
            sngNewReading = CSng(numNewReading.Value)
        Else
            sngNewReading = 1000000000
        End If

        ' A missing reading date, or one equal to CDate("12:00:00 AM"), is replaced with today's
        ' date before the lookup uses it.
        If Not IsDate(dReadingDate.DateValue) Or dReadingDate.DateValue = CDate("12:00:00 AM") Then
            dReadingDate.Text = Now.ToShortDateString
        End If
        sngLastReading = clsGetMeter.GetMeterReading(intTicketID, lookUnitID.PrimaryKey, dReadingDate.DateValue, cmbMeterType.Text, intMeterID, sngNewReading)
        ' A positive result from GetMeterReading becomes the last reading; zero or less falls back
        ' to the unit's stored last reading for this meter.
        If sngLastReading > 0 Then
            numLastReading.Text = sngLastReading.ToString
        Else
            numLastReading.Text = sngMaxMeter.ToString
        End If

        ' Example: last 12200 and new 12500 give a change of 300; when unchecked, last 12200 plus
        ' a typed change of 300 gives a new reading of 12500.
        If chkMeterReading.Checked Then
            numReadingChange.Text = CStr(numNewReading.Value - numLastReading.Value)
        Else
            numNewReading.Text = CStr(numLastReading.Value + numReadingChange.Value)
        End If

        'Turn off Error Panels
        panelError.Visible = False
        lblError.Text = Space(0)

        'Display Error Panels if condition is met
        If StrFluidCategory = "FUEL" Then
            ' Warnings apply only to FUEL tickets with a positive new reading. The "less than" and
            ' "equals" messages cannot both apply, so each replaces the text, while the change
            ' message is appended.
            If numNewReading.Value > 0 Then
                If CSng(numNewReading.Value) < sngMaxMeter Then
                    lblError.Text = "The new reading is less than the highest recorded reading of " + sngMaxMeter.ToString + "!" + vbCrLf + vbCrLf
                    panelError.Visible = True
                End If
                If CSng(numNewReading.Value) = sngMaxMeter Then
                    lblError.Text = "The new reading equals the highest recorded reading of " + sngMaxMeter.ToString + "!" + vbCrLf + vbCrLf
                    panelError.Visible = True
                End If
                ' Example: a change of 300 against a limit of 250 adds this message after any
                ' reading message above.
                If CSng(numReadingChange.Value) > sngMaxForMeter Then
                    lblError.Text += "The change in the meter is greater than the maximum change of " + sngMaxForMeter.ToString + "!"
                    panelError.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the tracker location label for the current unit, but only when HasTracker is on.
    ''' </summary>
    Private Sub GetTrackerLocation()
        If HasTracker Then
            clsGetMeter.GetTracker(lookUnitID.PrimaryKey)
            lblTrackerLocation.Text = clsGetMeter.fldStrTrackerLocation
        End If

    End Sub

End Class
