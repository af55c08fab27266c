Imports FWShared
Imports FWControls
Imports GarroRo
Imports FWReportClass
Imports System.Data.SqlClient

Public Class frmPostedFluidTicketForm : Inherits frmStandard

    Private WithEvents clsTable As New GarroRo.clsPostedFluidTicketTable

    ''' <summary>
    ''' Any other meter type leaves the label as it was.
    ''' </summary>
    Private Sub txtMeterType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMeterType.TextChanged

        Select Case txtMeterType.Text
            Case "HOUR METER"
                lblMilesPerGallon.Text = "GPH:"
            Case "ODOMETER"
                lblMilesPerGallon.Text = "MPG:"
            Case "OTHER METER"
                lblMilesPerGallon.Text = "OPG:"
        End Select

    End Sub

    ''' <summary>
    ''' Change = new − last, e.g. 1250.5 − 1000.0 = 250.5. The change is then fed into the usage
    ''' figure.
    ''' </summary>
    Private Sub numNewReading_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numNewReading.Validated

        If numNewReading.Enabled = True Then

            numReadingChange.Text = CType((numNewReading.Value - numLastReading.Value), String)
            CalculateMPG()

        End If

    End Sub

    Private Sub numLastReading_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastReading.Validated

        If numLastReading.Enabled = True Then

            numReadingChange.Text = CType((numNewReading.Value - numLastReading.Value), String)
            CalculateMPG()

        End If

    End Sub

    ''' <summary>
    ''' This is the reverse of the new-reading rule: new = change + last. EnableFields enables
    ''' either new reading or change, never both, depending on the meter reading flag.
    ''' </summary>
    Private Sub numReadingChange_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numReadingChange.Validated

        If numReadingChange.Enabled = True Then

            numNewReading.Text = CType((numReadingChange.Value + numLastReading.Value), String)
            CalculateMPG()

        End If

    End Sub

    ''' <summary>
    ''' The Enabled test means only a user-editable field starts a recalculation. EnableFields never
    ''' enables the field that CalculateCost writes, so setting its Text does not re-enter here.
    ''' </summary>
    Private Sub numQuantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numQuantity.TextChanged

        If numQuantity.Enabled = True Then

            Me.CalculateCost()
            Me.CalculateMPG()

        End If

    End Sub

    Private Sub numUnitCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numUnitCost.TextChanged

        If numUnitCost.Enabled = True Then

            Me.CalculateCost()
            Me.CalculateMPG()

        End If

    End Sub

    Private Sub numTotalCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTotalCost.TextChanged

        If numTotalCost.Enabled = True Then

            Me.CalculateCost()
            Me.CalculateMPG()

        End If

    End Sub

    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        'Bind all values from the Table to the Form
        numTicketID.Text = clsTable.fldIntTicketID.ToString
        txtTranNo.Text = clsTable.fldStrPumpTransactionNo
        dReadingDate.Text = clsTable.fldDReadingDate.ToShortDateString
        dTicketDate.Text = clsTable.fldDTicketDate.ToShortDateString
        txtUnitID.Text = clsTable.fldStrUnitCode

        ' Outside purchases carry a vendor code and all others a tank code, and both share one
        ' box.
        If (clsTable.fldBOutSidePurchase = False) Then
            txtTankVendor.Text = clsTable.fldStrTankCode
        Else
            txtTankVendor.Text = clsTable.fldStrVendorCode
        End If

        txtNormalUse.Text = clsTable.fldStrOnOffRoadUse
        txtTypeFluid.Text = clsTable.fldStrTypeFluidCode
        lookTaxCode.PrimaryKey = clsTable.fldIntTaxID
        lookTaxCode.Text = clsTable.fldStrTaxCode
        lookDepartment.PrimaryKey = clsTable.fldIntDepartmentID
        lookDepartment.Text = clsTable.fldStrDepartmentCode
        lookEmployee.PrimaryKey = clsTable.fldIntEmployeeID
        lookEmployee.Text = clsTable.fldStrEmployeeCode
        chkFuelTaxReport.Checked = clsTable.fldBFuelTaxReport
        chkOutsidePurchase.Checked = clsTable.fldBOutSidePurchase
        numUnitCost.Text = clsTable.fldSngCostPerUnit.ToString
        numTotalCost.Text = clsTable.fldSngTotalCost.ToString
        numQuantity.Text = clsTable.fldSngQuantity.ToString
        chkCostPerUnit.Checked = clsTable.fldBCostPerUnitEntered
        chkMeterReading.Checked = clsTable.fldBMeterReading
        lookContractNo.Text = clsTable.fldStrContractCode
        lookContractNo.PrimaryKey = clsTable.fldIntContractID
        ' The meter type is set before the readings, so the usage label is correct when
        ' CalculateMPG runs below.
        txtMeterType.Text = clsTable.fldStrMeterType
        numNewReading.Text = clsTable.fldSngNewReading.ToString
        numLastReading.Text = clsTable.fldSngLastReading.ToString
        numReadingChange.Text = clsTable.fldSngReadingChange.ToString
        numMeterNumber.Text = clsTable.fldIntMeterNumber.ToString

        'Update Cost information (Total Cost, etc.)
        CalculateCost()
        CalculateMPG()

    End Sub

    ''' <summary>
    ''' Deleting a posted ticket has no effect from this form.
    ''' </summary>
    Private Sub frmPostedFluidTicketForm_DeleteRecord() Handles MyBase.DeleteRecord

        'Do nothing

    End Sub

    ''' <summary>
    ''' Identity, tank or vendor, fluid, and meter-setup fields stay read-only in every mode. Only
    ''' the fields copied in SaveRecord can become editable.
    ''' </summary>
    Private Sub frmPostedFluidTicketForm_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields

        'Set all fields to Read-Only
        numTicketID.Enabled = False
        txtTranNo.Enabled = False
        dReadingDate.Enabled = False
        dTicketDate.Enabled = False
        txtUnitID.Enabled = False
        txtTankVendor.Enabled = False
        txtTypeFluid.Enabled = False
        lookTaxCode.Enabled = bEnabled
        lookDepartment.Enabled = bEnabled
        lookEmployee.Enabled = bEnabled
        chkFuelTaxReport.Enabled = bEnabled
        chkOutsidePurchase.Enabled = False
        chkCostPerUnit.Enabled = False

        'Set Cost fields Read-Only
        If chkOutsidePurchase.Checked = True Then

            If chkCostPerUnit.Checked = True Then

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
        chkMeterReading.Enabled = False
        numLastReading.Enabled = False
        numMeterNumber.Enabled = False
        txtMeterType.Enabled = False
        txtNormalUse.Enabled = False


        'Set meter reading fields Read-Only
        If chkMeterReading.Checked = True Then

            numNewReading.Enabled = bEnabled
            numReadingChange.Enabled = False

        Else

            numNewReading.Enabled = False
            numReadingChange.Enabled = bEnabled

        End If

        numLastReading.Enabled = bEnabled
        lookContractNo.Enabled = bEnabled

        ' Focus is moved only when the form can take it.
        If Me.Enabled = True Then

            numQuantity.Focus()

        End If

    End Sub

    Private Sub frmPostedFluidTicketForm_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport

        'Declare a new Master Report Object
        Dim clsRpt As New FWReportClass.clsFluidTicketRpts

        'Set the System ID
        clsRpt.SystemID = Me.SystemID

        '**************************************************************
        'Enter the Report ID that will be passed to the FWReports.vbproj

        clsRpt.TypeReport = "POSTED FLUID TICKET LIST"

        '**************************************************************
        'Sort Order
        clsRpt.SortOrder = "TICKET ID"

        '**************************************************************
        '*** Standard Code

        clsRpt.FirstCode = "0"
        ' This range spans every ticket ID the number controls accept (Max 999999999), so the list
        ' covers all tickets.
        clsRpt.LastCode = "999999999"
        Me.PrintReport(clsRpt, cmdOutput)

    End Sub

    Private Sub frmPostedFluidTicketForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        'Sets the Help file to display the appropriate Topic for this screen
        HelpProvider1.SetHelpKeyword(Me, "Posted Fluid Ticket Table")

    End Sub

    Private Sub frmPostedFluidTicketForm_InitializeControls() Handles MyBase.InitializeControls

        Try

            'Sets the title bar caption
            Me.Text = Me.Name

            'Gets the Connection String
            clsTable.SQLConnection = Me.SQLConnection

            'Initializes the clsTable Class
            clsTable.InitializeClass()

            'Sets the Form's Table Object to the clsTable object.
            objTable = clsTable

            'Formats controls displaying numeric information
            numTicketID.Decimals = 0
            numTicketID.TypeNumber = eTypeNumber.eInteger

            'Sets the Text Case for alphabetic character fields displaying Text.
            txtTranNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper

            'Sets the length of fields displaying text (can also be set in the properties window)
            txtTranNo.TrimLength = 15

            'Sets the Text Case for alphabetic character fields displaying Text.
            txtUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper

            'Sets the length of fields displaying text (can also be set in the properties window)
            txtUnitID.TrimLength = 12

            'Sets the Text Case for alphabetic character fields displaying Text.
            txtTypeFluid.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper

            'Sets the length of fields displaying text (can also be set in the properties window)
            txtTypeFluid.TrimLength = 30

            'Initializes the Code Lookup (can also be set in the properties window)
            lookContractNo.InitializeLookup(Me.SQLConnection, "ContractCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")

            '******************************************************
            'Initializes Other Table Code Lookups
            '******************************************************
            lookTaxCode.InitializeLookup(Me.SQLConnection, "TaxCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            lookDepartment.InitializeLookup(Me.SQLConnection, "DepartmentCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            lookEmployee.InitializeLookup(Me.SQLConnection, "EmployeeMasterTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            '******************************************************
            'Format numbers 
            '******************************************************
            numUnitCost.Decimals = 4
            numUnitCost.TypeNumber = eTypeNumber.eCurrency
            numTotalCost.Decimals = 4
            numTotalCost.TypeNumber = eTypeNumber.eCurrency
            ' Quantity keeps 2 decimals and costs keep 4 decimals, so a derived unit cost is
            ' displayed to 4 places.
            numQuantity.Decimals = 2
            numQuantity.TypeNumber = eTypeNumber.eDouble
            numNewReading.Decimals = 1
            numNewReading.TypeNumber = eTypeNumber.eDouble
            numLastReading.Decimals = 1
            numLastReading.TypeNumber = eTypeNumber.eDouble
            numMeterNumber.Decimals = 0
            numMeterNumber.TypeNumber = eTypeNumber.eInteger
            numReadingChange.Decimals = 1
            numReadingChange.TypeNumber = eTypeNumber.eDouble
            numMilesPerGallon.Decimals = 4
            numMilesPerGallon.TypeNumber = eTypeNumber.eDouble

            'Generates the SQL List Box Columns and creates and populates
            'the clsSQLList object with table field info.
            CreateSQLLists(clsTable)

        Catch ex As SqlException

            ' Errors are shown and not rethrown, so the form still opens after a failed setup
            ' step.
            Dim frmErrorHandler As New FWShared.frmDisplayError

            'Passes the SQL Error information to the global Error Handler.
            frmErrorHandler.SQLError = ex

            frmErrorHandler.ShowDialog()

        Catch ex As Exception

            Dim frmErrorHandler As New FWShared.frmDisplayError

            'Passes non-SQL error information to the global Error Handler.
            frmErrorHandler.SystemError = ex

            frmErrorHandler.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' 0 is browse mode, which also suppresses CalculateCost during the first bind.
    ''' </summary>
    Private Sub frmPostedFluidTicketForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Start in browse mode
        Me.FormMode = eFormMode.BrowseMode

    End Sub

    Private Sub frmPostedFluidTicketForm_SaveRecord() Handles MyBase.SaveRecord

        Dim strSave As String

        ' The warning lists the tables that are not adjusted by this save.
        strSave = "The changes you make in this table may require you to change information in other tables." & vbNewLine & vbNewLine
        strSave &= "1.  Unit Master Table - Last Meter Information" & vbNewLine
        strSave &= "2.  Unit Statistics Table - Fuel Qty, Fuel Cost, Miles, Hours, Other Meter information." & vbNewLine
        strSave &= "3.  Unit PM Schedule Table - PM Schedules that may have been updated incorrectly." & vbNewLine & vbNewLine
        strSave &= "Do you want to Save you changes?"

        ' The default button is No, so pressing Enter does not save.
        If (MessageBox.Show(strSave, "DrabeDexVB.Net", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.No) Then

            ' Nothing is written, and the form stays in its current mode with the edits on screen.
            Exit Sub

        End If

        '******************************************************************
        'Saves the new/edited record to the database.
        '******************************************************************
        Try

            '************************************************************************
            'The following fields can be edited and have to be saved to the database.
            '************************************************************************

            'Set the ID parameter of the Lookup fields
            clsTable.fldIntTaxID = lookTaxCode.PrimaryKey
            ' Only these fields are copied back. Everything else keeps the values loaded in
            ' clsTable_BindRow.
            clsTable.fldIntDepartmentID = lookDepartment.PrimaryKey
            clsTable.fldIntEmployeeID = lookEmployee.PrimaryKey
            clsTable.fldBFuelTaxReport = chkFuelTaxReport.Checked
            clsTable.fldSngCostPerUnit = Me.numUnitCost.Value
            clsTable.fldSngTotalCost = Me.numTotalCost.Value
            clsTable.fldSngQuantity = Me.numQuantity.Value
            clsTable.fldStrMeterType = txtMeterType.Text
            clsTable.fldIntContractID = lookContractNo.PrimaryKey
            clsTable.fldSngNewReading = Me.numNewReading.Value
            clsTable.fldSngLastReading = Me.numLastReading.Value
            clsTable.fldSngReadingChange = Me.numReadingChange.Value

            clsTable.SaveRecord()

            'Sets the Mode to BROWSE
            Me.FormMode = eFormMode.BrowseMode

            'Catches and displays SQL Exceptions if any Database errors occur.
        Catch ex As SqlException

            Dim frmErrorHandler As New FWShared.frmDisplayError

            'Passes the SQL Error information to the global Error Handler.
            frmErrorHandler.SQLError = ex

            frmErrorHandler.ShowDialog()

            'Catches and displays non-SQL Exceptions if any errors occur.
        Catch ex As Exception

            Dim frmErrorHandler As New FWShared.frmDisplayError

            'Passes non-SQL error information to the global Error Handler.
            frmErrorHandler.SystemError = ex

            frmErrorHandler.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' Recalculates only outside browse mode, so binding a posted ticket shows the stored costs
    ''' unchanged. With cost per unit entered, total = quantity × unit cost, e.g. 10.5 × 3.2 = 33.6.
    ''' Otherwise unit cost = total ÷ quantity.
    ''' </summary>
    Private Sub CalculateCost()

        If Me.FormMode <> eFormMode.BrowseMode Then

            Dim bCostPerUnit As Boolean
            ' The math is done in Single, so values beyond about seven significant digits are
            ' rounded before display.
            Dim singCostPerUnit, singTotalCost, singQty As Single

            bCostPerUnit = chkCostPerUnit.Checked
            singCostPerUnit = Me.numUnitCost.Value
            singTotalCost = Me.numTotalCost.Value
            singQty = Me.numQuantity.Value

            If bCostPerUnit = True Then

                numTotalCost.Text = CType(singQty * singCostPerUnit, String)

            Else

                ' A zero or negative quantity gives a unit cost of 0 rather than a division by
                ' zero.
                If singQty > 0 Then

                    numUnitCost.Text = CType(singTotalCost / singQty, String)

                Else

                    numUnitCost.Text = "0"

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Usage figure is never stored; it is recomputed on every bind and edit. An hour meter gives
    ''' quantity per reading change, e.g. 6 gallons over 4.0 hours = 1.5 GPH. Other meters give
    ''' reading change per quantity, e.g. 300 miles on 12 gallons = 25 MPG.
    ''' </summary>
    Private Sub CalculateMPG()

        Dim singQty, singRdg As Single

        singQty = Me.numQuantity.Value
        singRdg = Me.numReadingChange.Value

        ' This text must match exactly what txtMeterType_TextChanged tests, or the label and the
        ' formula disagree.
        If Me.txtMeterType.Text = "HOUR METER" Then

            ' A zero or negative reading change shows 0 instead of dividing by it.
            If singRdg > 0 Then

                numMilesPerGallon.Text = CType(singQty / singRdg, String)

            Else

                numMilesPerGallon.Text = "0"

            End If

        Else

            ' A zero or negative quantity shows 0 instead of dividing by it.
            If singQty > 0 Then

                numMilesPerGallon.Text = CType(singRdg / singQty, String)

            Else

                numMilesPerGallon.Text = "0"

            End If

        End If

    End Sub

End Class
