' Event handlers for the unit master maintenance form, which shows one unit record held in
' clsTable and lets the user edit, delete or report on it. BindRow copies the loaded record into
' the controls, and EnableFields switches them between read-only and editable according to
' FormMode. The company-owned check box and the four last-meter readings react to edits against
' the values last bound from clsTable. Deletion removes the unit's related rows and then the unit
' inside one transaction on the shared SQLConnection.
Option Strict Off
Option Explicit On

Imports GarroRo
Imports FWReportClass
Imports FWShared

Partial Public Class frmUnitMasterTable
    Inherits TordaNo.frmStandard

    ''' <summary>
    ''' Copies every field of the current clsTable record into its control. Lookup controls get both
    ''' the display code (Text) and the row ID (PrimaryKey), so a lookup's visible code and saved
    ''' key stay paired. Numeric and date fields are turned into strings, with dates in the current
    ''' culture's short date format.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        Me.txtUnitID.Text = clsTable.fldStrUnitCode
        Me.chkActive.Checked = clsTable.fldB_Active
        Me.lookUnitStatus.Text = clsTable.fldStrUnitStatusCode
        Me.lookUnitStatus.PrimaryKey = clsTable.fldIntUnitStatusID
        ' Setting Checked here can raise chkCompanyOwned_CheckedChanged. If the box is enabled and
        ' becomes checked, that handler writes UNKNOWN and key 1 into lookCustomer. The customer
        ' values bound further down then overwrite them, so the stored customer is what shows.
        Me.chkCompanyOwned.Checked = clsTable.fldBCompanyOwned
        Me.txtVINNumber.Text = clsTable.fldStrVinNumber
        Me.lookManufacturerCode.Text = clsTable.fldStrManufacturerCode
        Me.lookManufacturerCode.PrimaryKey = clsTable.fldIntManufacturerID
        Me.lookModelCode.Text = clsTable.fldStrModelCode
        Me.lookModelCode.PrimaryKey = clsTable.fldIntModelID
        Me.txtModelYear.Text = clsTable.fldStrModelYear
        Me.lookClassCode.Text = clsTable.fldStrClassCode
        Me.lookClassCode.PrimaryKey = clsTable.fldIntClassID
        Me.lookEmployeeCode.Text = clsTable.fldStrEmployeeCode
        Me.lookEmployeeCode.PrimaryKey = clsTable.fldIntEmployeeID
        Me.lookDepartmentCode.Text = clsTable.fldStrDepartmentCode
        Me.lookDepartmentCode.PrimaryKey = clsTable.fldIntDepartmentID
        Me.lookLocationCode.Text = clsTable.fldStrLocationCode
        Me.lookLocationCode.PrimaryKey = clsTable.fldIntLocationID
        Me.lookPMGroupCode.Text = clsTable.fldStrPMGroupCode
        Me.lookPMGroupCode.PrimaryKey = clsTable.fldIntPMGroupID
        Me.lookTaxCode.Text = clsTable.fldStrTaxCode
        Me.lookTaxCode.PrimaryKey = clsTable.fldIntTaxID
        Me.lookCustomer.Text = clsTable.fldStrCustomerCode
        Me.lookCustomer.PrimaryKey = clsTable.fldIntCustomerID
        Me.lookTypeFuel.Text = clsTable.fldStrTypeFluidCode
        Me.lookTypeFuel.PrimaryKey = clsTable.fldIntTypeFluidID
        Me.lookContractNo.Text = clsTable.fldStrContractCode
        Me.lookContractNo.PrimaryKey = clsTable.fldIntContractID
        Me.cmbPrimaryMeter.Text = clsTable.fldStrPrimaryMeter
        Me.txtFuelCard.Text = clsTable.fldStrFuelCard
        Me.cmbNormalUse.Text = clsTable.fldStrOnOffRoadUse
        Me.chkFuelTaxReport.Checked = clsTable.fldBFuelTaxReport

        ' The meter ID and reading-date fields are shown for reference only, because EnableFields
        ' always disables them. Only the last-reading fields can be edited.
        Me.numFuelMeterID.Text = clsTable.fldIntFuelMeterID.ToString
        Me.dFuelMeterDate.Text = clsTable.fldDFuelMeterDate.ToShortDateString
        Me.numLastFuelMeter.Text = clsTable.fldSngLastFuelMeter.ToString
        Me.numHourMeterID.Text = clsTable.fldIntHourMeterID.ToString
        Me.dHourMeterDate.Text = clsTable.fldDHourMeterDate.ToShortDateString
        Me.numLastHourMeter.Text = clsTable.fldSngLastHourMeter.ToString
        Me.numOdometerID.Text = clsTable.fldIntOdometerID.ToString
        Me.dOdometerDate.Text = clsTable.fldDOdometerDate.ToShortDateString
        Me.numLastOdometer.Text = clsTable.fldSngLastOdometer.ToString
        Me.numOtherMeterID.Text = clsTable.fldIntOtherMeterID.ToString
        Me.dOtherMeterDate.Text = clsTable.fldDOtherMeterDate.ToShortDateString
        Me.numLastOtherMeter.Text = clsTable.fldSngLastOtherMeter.ToString

        Me.txtTitleNumber.Text = clsTable.fldStrTitleNumber
        Me.txtTitleState.Text = clsTable.fldStrTitleState
        Me.numGVW.Text = clsTable.fldIntGrossVehicleWeight.ToString
        Me.numNVW.Text = clsTable.fldIntNetVehicleWeight.ToString
        Me.numFrontAxleGVW.Text = clsTable.fldIntGVWFrontAxle.ToString
        Me.numRearAxleGVW.Text = clsTable.fldIntGVWRearAxle.ToString
        Me.lookFrontTireSize.Text = clsTable.fldStrFrontTireDefinitionCode
        Me.lookFrontTireSize.PrimaryKey = clsTable.fldIntFrontTireDefinitionID
        Me.lookRearTireSize.Text = clsTable.fldStrRearTireDefinitionCode
        Me.lookRearTireSize.PrimaryKey = clsTable.fldIntRearTireDefinitionID
        Me.numUnitHeight.Text = clsTable.fldSngUnitHeight.ToString
        Me.numUnitLength.Text = clsTable.fldSngUnitLength.ToString
        Me.numUnitWidth.Text = clsTable.fldSngUnitWidth.ToString

        Me.chkLeased.Checked = clsTable.fldBLeased
        Me.dPurchaseDate.Text = clsTable.fldDatePurchaseDate.ToShortDateString
        Me.numPurchasePrice.Text = clsTable.fldSngPurchaseCost.ToString
        Me.numTerm.Text = clsTable.fldIntTerm.ToString
        Me.numPayment.Text = clsTable.fldSngPayment.ToString
        Me.numResidualValue.Text = clsTable.fldSngResidualValue.ToString
        Me.lookDealer.Text = clsTable.fldStrDealerCode
        Me.lookDealer.PrimaryKey = clsTable.fldIntDealerID
        Me.numOrigionalMeter.Text = clsTable.fldIntOriginalOdometer.ToString
        Me.numMarketValue.Text = clsTable.fldSngMarketValue.ToString
        Me.dSaleDate.Text = clsTable.fldDateSaleDate.ToShortDateString
        Me.numSalePrice.Text = clsTable.fldSngSalePrice.ToString

        Me.lookInsurance.Text = clsTable.fldStrInsuranceCode
        Me.lookInsurance.PrimaryKey = clsTable.fldIntInsuranceID
        Me.txtPolicyNumber.Text = clsTable.fldStrInsurancePolicy
        Me.dInsuranceExpiration.Text = clsTable.fldDateInsuranceExpiration.ToShortDateString
        Me.numInsurancePremium.Text = clsTable.fldSngInsuranceAmount.ToString

        Me.dStandardWarrantyExpiration.Text = clsTable.fldDateWarrantyEndDate.ToShortDateString
        Me.numStandardWarrantyOdometer.Text = clsTable.fldIntWarrantyEndMile.ToString
        Me.numStandardWarrantyHourMeter.Text = clsTable.fldIntWarrantyEndHour.ToString
        Me.dExtendedWarrantyExpiration.Text = clsTable.fldDateExtendedWarrantyEndDate.ToShortDateString
        Me.numExtendedWarrantyOdometer.Text = clsTable.fldIntExtendedWarrantyEndMile.ToString
        Me.numExtendedWarrantyHourMeter.Text = clsTable.fldIntExtendedWarrantyEndHour.ToString

        Me.txtUserDefined1.Text = clsTable.fldStrUserDefined1
        Me.txtUserDefined2.Text = clsTable.fldStrUserDefined2
        Me.txtUserDefined3.Text = clsTable.fldStrUserDefined3
        Me.txtUserDefined4.Text = clsTable.fldStrUserDefined4
        Me.txtUserDefined5.Text = clsTable.fldStrUserDefined5
        Me.txtUserDefined6.Text = clsTable.fldStrUserDefined6
        Me.txtUserDefined7.Text = clsTable.fldStrUserDefined7
        Me.txtUserDefined8.Text = clsTable.fldStrUserDefined8
        Me.txtUserDefined9.Text = clsTable.fldStrUserDefined9
        Me.txtNotes.Text = clsTable.fldStrNotes

    End Sub

    ''' <summary>
    ''' Each click on the tab strip hands focus back to the main toolbar's criteria entry through
    ''' FocusCriteria.
    ''' </summary>
    Private Sub tabUnitMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabUnitMaster.Click
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Keeps the customer lookup consistent with company ownership. When the box is enabled and
    ''' checked, the customer is forced to key 1 with code UNKNOWN and locked. Unchecking only
    ''' re-enables the lookup and leaves UNKNOWN in place until the user picks another customer.
    ''' When the box is disabled (read-only form), the customer stays disabled, matching the rule in
    ''' EnableFields.
    ''' </summary>
    Private Sub chkCompanyOwned_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompanyOwned.CheckedChanged
        If Me.chkCompanyOwned.Enabled = True Then
            If Me.chkCompanyOwned.Checked = True Then
                Me.lookCustomer.PrimaryKey = 1
                Me.lookCustomer.Text = "UNKNOWN"
                Me.lookCustomer.Enabled = False
            Else
                Me.lookCustomer.Enabled = True
            End If
        Else
            Me.lookCustomer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Warns, but does not block or revert, when the odometer reading differs from the value last
    ''' loaded into clsTable. For example, with 12000 loaded, typing 12500 and leaving the field
    ''' shows the warning, while typing 12000 back shows nothing. The warning appears on every
    ''' validation while the values differ. The Enabled test keeps it silent when the form is
    ''' read-only.
    ''' </summary>
    Private Sub numLastOdometer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastOdometer.Validated
        If Me.numLastOdometer.Enabled = True Then
            If Me.numLastOdometer.Value <> Me.clsTable.fldSngLastOdometer Then
                MessageBox.Show("If you change the meter, you should check the Unit PM Schedule.  Adjustments to the schedule may be required.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hour meter counterpart of the odometer check. The comparison is against fldSngLastHourMeter
    ''' as last bound.
    ''' </summary>
    Private Sub numLastHourMeter_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastHourMeter.Validated
        If Me.numLastHourMeter.Enabled = True Then
            If Me.numLastHourMeter.Value <> Me.clsTable.fldSngLastHourMeter Then
                MessageBox.Show("If you change the meter, you should check the Unit PM Schedule.  Adjustments to the schedule may be required.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fuel meter counterpart of the odometer check, compared against fldSngLastFuelMeter.
    ''' </summary>
    Private Sub numLastFuelMeter_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastFuelMeter.Validated
        If Me.numLastFuelMeter.Enabled = True Then
            If Me.numLastFuelMeter.Value <> Me.clsTable.fldSngLastFuelMeter Then
                MessageBox.Show("If you change the meter, you should check the Unit PM Schedule.  Adjustments to the schedule may be required.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of the odometer check for the other meter, compared against
    ''' fldSngLastOtherMeter.
    ''' </summary>
    Private Sub numLastOtherMeter_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastOtherMeter.Validated
        If Me.numLastOtherMeter.Enabled = True Then
            If Me.numLastOtherMeter.Value <> Me.clsTable.fldSngLastOtherMeter Then
                MessageBox.Show("If you change the meter, you should check the Unit PM Schedule.  Adjustments to the schedule may be required.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the current unit and everything related to it as one unit of work.
    ''' </summary>
    Private Sub frmUnitMasterTable_DeleteRecord() Handles Me.DeleteRecord
        Dim SQLError As Data.SqlClient.SqlException
        Dim SystemError As System.Exception
        Dim newError As frmDisplayError
        Dim objTransAct As Data.SqlClient.SqlTransaction

        ' Unit ID 1 is the reserved UNKNOWN unit. The handler refuses to delete it and returns the
        ' form to BrowseMode without touching the database.
        If clsTable.fldIntUnitID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            FormMode = eFormMode.BrowseMode
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The transaction is begun on the shared connection and handed to clsTable. Both delete
        ' calls then run inside it and commit or fail together.
        objTransAct = SQLConnection.BeginTransaction
        Try
            clsTable.Transaction = objTransAct

            'Delete all related records first
            clsTable.DeleteRelatedRecords(clsTable.fldIntUnitID)

            clsTable.DeleteRecord()
            objTransAct.Commit()
        Catch SQLError
            newError = New frmDisplayError
            newError.SQLError = SQLError
            newError.ShowDialog()
        Catch SystemError
            newError = New frmDisplayError
            newError.SystemError = SystemError
            newError.ShowDialog()
        Finally
            ' Dispose runs on every path. If Commit was never reached, disposing the uncommitted
            ' SqlTransaction rolls it back. The wait cursor is restored here even after an error.
            objTransAct.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Applies the edit state in bEnabled to every control. The unit code is an exception: it is
    ''' editable only in AddMode, whatever bEnabled says, so a unit's code is fixed once the unit
    ''' exists.
    ''' </summary>
    Private Sub frmUnitMasterTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        If FormMode = eFormMode.AddMode Then
            Me.txtUnitID.Enabled = True
        Else
            Me.txtUnitID.Enabled = False
        End If

        Me.chkActive.Enabled = bEnabled
        Me.lookUnitStatus.Enabled = bEnabled
        Me.txtVINNumber.Enabled = bEnabled
        Me.txtTitleNumber.Enabled = bEnabled
        Me.txtTitleState.Enabled = bEnabled
        Me.lookManufacturerCode.Enabled = bEnabled
        Me.lookModelCode.Enabled = bEnabled
        Me.txtModelYear.Enabled = bEnabled
        Me.lookClassCode.Enabled = bEnabled
        Me.lookEmployeeCode.Enabled = bEnabled
        Me.lookDepartmentCode.Enabled = bEnabled
        Me.lookLocationCode.Enabled = bEnabled
        Me.lookPMGroupCode.Enabled = bEnabled
        Me.lookTaxCode.Enabled = bEnabled
        Me.chkCompanyOwned.Enabled = bEnabled
        ' Mirrors chkCompanyOwned_CheckedChanged. Changing Enabled does not raise CheckedChanged,
        ' so the customer's state has to be worked out here: an editable form with a company-owned
        ' unit still keeps the customer locked.
        Me.lookCustomer.Enabled = bEnabled AndAlso Not Me.chkCompanyOwned.Checked

        ' The meter ID and reading-date fields stay disabled in every mode. Only the four
        ' last-reading values follow bEnabled, and those are the fields that raise the PM schedule
        ' warning.
        Me.numFuelMeterID.Enabled = False
        Me.dFuelMeterDate.Enabled = False
        Me.numLastFuelMeter.Enabled = bEnabled
        Me.numHourMeterID.Enabled = False
        Me.dHourMeterDate.Enabled = False
        Me.numLastHourMeter.Enabled = bEnabled
        Me.numOdometerID.Enabled = False
        Me.dOdometerDate.Enabled = False
        Me.numLastOdometer.Enabled = bEnabled
        Me.numOtherMeterID.Enabled = False
        Me.dOtherMeterDate.Enabled = False
        Me.numLastOtherMeter.Enabled = bEnabled

        Me.lookTypeFuel.Enabled = bEnabled
        Me.cmbPrimaryMeter.Enabled = bEnabled
        Me.txtFuelCard.Enabled = bEnabled
        Me.cmbNormalUse.Enabled = bEnabled
        Me.chkFuelTaxReport.Enabled = bEnabled

        Me.lookContractNo.Enabled = bEnabled
        Me.numGVW.Enabled = bEnabled
        Me.numNVW.Enabled = bEnabled
        Me.numFrontAxleGVW.Enabled = bEnabled
        Me.numRearAxleGVW.Enabled = bEnabled
        Me.lookFrontTireSize.Enabled = bEnabled
        Me.lookFrontTireSize.Enabled = bEnabled
        Me.lookRearTireSize.Enabled = bEnabled
        Me.lookRearTireSize.Enabled = bEnabled
        Me.numUnitHeight.Enabled = bEnabled
        Me.numUnitLength.Enabled = bEnabled
        Me.numUnitWidth.Enabled = bEnabled

        Me.chkLeased.Enabled = bEnabled
        Me.dPurchaseDate.Enabled = bEnabled
        Me.numPurchasePrice.Enabled = bEnabled
        Me.numTerm.Enabled = bEnabled
        Me.numPayment.Enabled = bEnabled
        Me.numResidualValue.Enabled = bEnabled
        Me.lookDealer.Enabled = bEnabled
        Me.numOrigionalMeter.Enabled = bEnabled
        Me.numMarketValue.Enabled = bEnabled
        Me.dSaleDate.Enabled = bEnabled
        Me.numSalePrice.Enabled = bEnabled

        Me.lookInsurance.Enabled = bEnabled
        Me.txtPolicyNumber.Enabled = bEnabled
        Me.dInsuranceExpiration.Enabled = bEnabled
        Me.numInsurancePremium.Enabled = bEnabled
        Me.dStandardWarrantyExpiration.Enabled = bEnabled
        Me.numStandardWarrantyOdometer.Enabled = bEnabled
        Me.numStandardWarrantyHourMeter.Enabled = bEnabled
        Me.dExtendedWarrantyExpiration.Enabled = bEnabled
        Me.numExtendedWarrantyOdometer.Enabled = bEnabled
        Me.numExtendedWarrantyHourMeter.Enabled = bEnabled

        Me.txtUserDefined1.Enabled = bEnabled
        Me.txtUserDefined2.Enabled = bEnabled
        Me.txtUserDefined3.Enabled = bEnabled
        Me.txtUserDefined4.Enabled = bEnabled
        Me.txtUserDefined5.Enabled = bEnabled
        Me.txtUserDefined6.Enabled = bEnabled
        Me.txtUserDefined7.Enabled = bEnabled
        Me.txtUserDefined8.Enabled = bEnabled
        Me.txtUserDefined9.Enabled = bEnabled
        Me.txtNotes.Enabled = bEnabled

        ' Focus goes to the unit code when it can be typed (add mode). Otherwise it goes to the
        ' Active check box, the first field that follows bEnabled.
        If Me.txtUnitID.Enabled = True Then
            Me.txtUnitID.Focus()
        Else
            Me.chkActive.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds the unit master report object, scopes it to this form's SystemID and passes it to
    ''' PrintReport with the output choice given in cmdOutput.
    ''' </summary>
    Private Sub frmUnitMasterTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptObj As New clsUnitMasterRpts
        rptObj.SystemID = SystemID
        PrintReport(rptObj, cmdOutput)
    End Sub

    ''' <summary>
    ''' Each help request points the help provider at the Unit Master Table keyword for this form.
    ''' </summary>
    Private Sub frmUnitMasterTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Me.HelpProvider1.SetHelpKeyword(Me, "Unit Master Table")
    End Sub

End Class
