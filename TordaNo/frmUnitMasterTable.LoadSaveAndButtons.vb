' Maintains one unit master record in a tabbed form backed by the clsTable object on the form's
' shared SQL connection. At initialization it loads nine captions from the system control record,
' sets up the table object, and configures each input: upper casing, trim lengths, numeric types
' and decimals, code-table lookups and fixed combo lists. On load it reads two permissions that
' decide whether the special and delete buttons are offered, then starts in browse mode. Saving
' copies every control into clsTable inside one transaction, and in add mode also creates the PM
' schedule and tracker rows before committing, so a failure anywhere rolls all of it back. The
' special buttons ask the MDI parent to open related unit screens.
#Region "Option Statements and Imports"
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports GarroRo.clsGlobalDataFunctions
#End Region

Partial Public Class frmUnitMasterTable
    Inherits TordaNo.frmStandard

    ''' <summary>
    ''' InitializeComponent builds the designer controls that every handler in this class reads or
    ''' configures.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components container is released only on an explicit dispose, but the base Dispose runs
    ''' in both cases so the standard form can release its own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "startup"
    ''' <summary>
    ''' Runs on the form's InitializeControls event. The order matters: clsTable gets its connection
    ''' and is initialized before CreateSQLLists receives it at the end. Any SQL or other exception
    ''' stops the remaining setup and is shown in an error dialog instead of propagating, so a
    ''' failure can leave later controls unconfigured.
    ''' </summary>
    Private Sub frmUnitMasterTable_InitializeControls() Handles Me.InitializeControls

        Try
            ' cnntSQL is only a local name for the form's connection and is the one every lookup
            ' below is bound to.
            Dim cnntSQL As SqlConnection
            cnntSQL = SQLConnection
            'Setup Toolbar and Form Controls
            Dim clsSystemControl As New GarroRo.clsSystemControlTable

            'Fill in the username labels
            Me.Text = Name

            ' The connection and SystemID must be set before InitializeClass and LoadRecordSet,
            ' because the browse load reads the system control row that supplies the nine user
            ' name captions.
            clsSystemControl.SQLConnection = SQLConnection
            clsSystemControl.SystemID = SystemID
            clsSystemControl.InitializeClass()
            clsSystemControl.LoadRecordSet(eLookType.eBrowse)
            lblUserName1.Text = clsSystemControl.fldUserName1
            lblUserName2.Text = clsSystemControl.fldUserName2
            lblUserName3.Text = clsSystemControl.fldUserName3
            lblUserName4.Text = clsSystemControl.fldUserName4
            lblUserName5.Text = clsSystemControl.fldUserName5
            lblUserName6.Text = clsSystemControl.fldUserName6
            lblUserName7.Text = clsSystemControl.fldUserName7
            lblUserName8.Text = clsSystemControl.fldUserName8
            lblUserName9.Text = clsSystemControl.fldUserName9

            ' The table object needs its connection before InitializeClass, and objTable is given
            ' this same object only after it is initialized.
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            'Fill in the display fields
            txtUnitID.TrimLength = 12
            ' Unit IDs are upper-cased as typed and limited by TrimLength to 12 characters; other
            ' text boxes follow the same pattern with their own limits.
            txtUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper

            'Page 1 - Unit
            lookUnitStatus.InitializeLookup(cnntSQL, "UnitStatusCodeTable", Me, SecurityID, SystemID, "NONE")

            ' VIN, title number and title state are capped at 45, 30 and 10 characters
            ' respectively.
            txtVINNumber.TrimLength = 45
            txtVINNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
            txtTitleNumber.TrimLength = 30
            txtTitleNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
            txtTitleState.TrimLength = 10
            txtTitleState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper


            ' Each lookup is bound to a code table by name, with this form, the security ID and
            ' the system ID. The trailing comment names the clsTable field that the lookup's
            ' PrimaryKey is copied into during SaveRecord.
            lookManufacturerCode.InitializeLookup(cnntSQL, "ManufacturerCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntManufacturerID
            lookModelCode.InitializeLookup(cnntSQL, "ModelCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntModelID
            txtModelYear.TrimLength = 4
            txtModelYear.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper 'fldStrModelYear
            lookClassCode.InitializeLookup(cnntSQL, "ClassCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntClassID
            lookEmployeeCode.InitializeLookup(cnntSQL, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE") 'fldIntEmployeeID
            lookDepartmentCode.InitializeLookup(cnntSQL, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntDepartmentID
            lookLocationCode.InitializeLookup(cnntSQL, "LocationCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntLocationID
            lookPMGroupCode.InitializeLookup(cnntSQL, "PMGroupCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntPMGroupID
            lookTaxCode.InitializeLookup(cnntSQL, "TaxCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntTaxID

            'Page 2 - Meters
            'TypeNumber is that enum thing wherein int=1, single=2 and so on
            numOdometerID.Decimals = 0 : numOdometerID.TypeNumber = eTypeNumber.eInteger
            ' Meter IDs are whole numbers with no decimals, while last readings are doubles shown
            ' to one decimal, for example 48213.7. At save time the IDs go through Convert.ToInt32
            ' and the readings through Convert.ToSingle.
            numLastOdometer.Decimals = 1 : numLastOdometer.TypeNumber = eTypeNumber.eDouble
            numHourMeterID.Decimals = 0 : numHourMeterID.TypeNumber = eTypeNumber.eInteger
            numLastHourMeter.Decimals = 1 : numLastHourMeter.TypeNumber = eTypeNumber.eDouble
            numOtherMeterID.Decimals = 0 : numOtherMeterID.TypeNumber = eTypeNumber.eInteger
            numLastOtherMeter.Decimals = 1 : numLastOtherMeter.TypeNumber = eTypeNumber.eDouble
            numFuelMeterID.Decimals = 0 : numFuelMeterID.TypeNumber = eTypeNumber.eInteger

            ' The fuel meter reading is set up the same way as the other last readings.
            numLastFuelMeter.Decimals = 1 : numLastFuelMeter.TypeNumber = eTypeNumber.eDouble

            lookContractNo.InitializeLookup(cnntSQL, "ContractCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntContractID
            lookTypeFuel.InitializeLookup(cnntSQL, "TypeFluidCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntTypeFluidID
            txtFuelCard.TrimLength = 15
            txtFuelCard.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper 'fldStrFuelCard

            ' DropDownList limits Text to one of the listed items or empty, and Sorted False keeps
            ' ROAD ahead of OFF ROAD. The chosen Text is stored as-is in fldStrOnOffRoadUse, so
            ' these strings are the values saved to the record.
            With cmbNormalUse 'fldStrOnOffRoadUse
                .Sorted = False
                .Items.Add("ROAD")
                .Items.Add("OFF ROAD")
                .DropDownStyle = ComboBoxStyle.DropDownList
            End With

            ' Same pattern for the primary meter; the selected text, such as HOUR METER, is saved
            ' verbatim into fldStrPrimaryMeter.
            With cmbPrimaryMeter 'fldStrPrimaryMeter
                .Sorted = False
                .Items.Add("ODOMETER")
                .Items.Add("HOUR METER")
                .Items.Add("OTHER METER")
                .DropDownStyle = ComboBoxStyle.DropDownList
            End With

            'Page 3 - Licensing


            'Page 4 - Capacity
            numGVW.TypeNumber = eTypeNumber.eInteger
            ' The weight fields are integers with no Decimals set; each is saved through
            ' Convert.ToInt32 into its own weight field.
            numNVW.TypeNumber = eTypeNumber.eInteger
            numFrontAxleGVW.TypeNumber = eTypeNumber.eInteger
            numRearAxleGVW.TypeNumber = eTypeNumber.eInteger


            ' Front and rear tire sizes use the same code table but save to separate fields,
            ' fldIntFrontTireDefinitionID and fldIntRearTireDefinitionID.
            lookFrontTireSize.InitializeLookup(cnntSQL, "TireDefinitionCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntFrontTireDefinitionID
            lookRearTireSize.InitializeLookup(cnntSQL, "TireDefinitionCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntRearTireDefinitionID
            ' Dimensions are doubles with two decimals and are stored as Single values.
            numUnitHeight.TypeNumber = eTypeNumber.eDouble : numUnitHeight.Decimals = 2 'fldSngUnitHeight
            numUnitLength.TypeNumber = eTypeNumber.eDouble : numUnitLength.Decimals = 2 'fldSngUnitLength
            numUnitWidth.TypeNumber = eTypeNumber.eDouble : numUnitWidth.Decimals = 2 'fldSngUnitWidth

            'Page 5 - Financial
            numPurchasePrice.TypeNumber = eTypeNumber.eCurrency : numPurchasePrice.Decimals = 2
            ' The term is a whole number, while the payment is currency with two decimals.
            numTerm.TypeNumber = eTypeNumber.eInteger
            numPayment.TypeNumber = eTypeNumber.eCurrency : numPayment.Decimals = 2
            ' The residual value is currency, but unlike the neighbouring money fields no Decimals
            ' value is set here.
            numResidualValue.TypeNumber = eTypeNumber.eCurrency
            ' The dealer lookup and the insurance lookup further down both read VendorCodeTable,
            ' so the same vendor list feeds two different fields.
            lookDealer.InitializeLookup(cnntSQL, "VendorCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntDealerID

            ' numOrigionalMeter feeds fldIntOriginalOdometer at save time.
            numOrigionalMeter.TypeNumber = eTypeNumber.eInteger 'fldIntOriginalOdometer
            numMarketValue.TypeNumber = eTypeNumber.eCurrency : numMarketValue.Decimals = 2 'fldSngMarketValue
            lookCustomer.InitializeLookup(cnntSQL, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntCustomerID
            numSalePrice.TypeNumber = eTypeNumber.eCurrency : numSalePrice.Decimals = 2


            ' The insurer is chosen from vendors; the policy number is upper case and capped at 50
            ' characters.
            lookInsurance.InitializeLookup(cnntSQL, "VendorCodeTable", Me, SecurityID, SystemID, "NONE") 'fldIntInsuranceID
            txtPolicyNumber.TrimLength = 50
            txtPolicyNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper 'fldStrInsurancePolicy
            numInsurancePremium.TypeNumber = eTypeNumber.eCurrency : numInsurancePremium.Decimals = 2 'fldSngInsuranceAmount

            'Page 7 - Warranty Information
            numStandardWarrantyOdometer.TypeNumber = eTypeNumber.eInteger : numStandardWarrantyOdometer.Decimals = 0 'fldIntWarrantyEndMile
            ' Warranty limits are whole-number integers for both the standard and extended
            ' coverage.
            numStandardWarrantyHourMeter.TypeNumber = eTypeNumber.eInteger : numStandardWarrantyHourMeter.Decimals = 0 'fldIntWarrantyEndHour
            numExtendedWarrantyOdometer.TypeNumber = eTypeNumber.eInteger : numExtendedWarrantyOdometer.Decimals = 0 'fldIntExtendedWarrantyEndMile
            numExtendedWarrantyHourMeter.TypeNumber = eTypeNumber.eInteger : numExtendedWarrantyHourMeter.Decimals = 0 'fldIntExtendedWarrantyEndHour


            'Page 9 - User Interface
            txtUserDefined1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined1.TrimLength = 45
            ' All nine user-defined text boxes share the same rule of upper case and at most 45
            ' characters.
            txtUserDefined2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined2.TrimLength = 45
            txtUserDefined3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined3.TrimLength = 45
            txtUserDefined4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined4.TrimLength = 45
            txtUserDefined5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined5.TrimLength = 45
            txtUserDefined6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined6.TrimLength = 45
            txtUserDefined7.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined7.TrimLength = 45
            txtUserDefined8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined8.TrimLength = 45
            txtUserDefined9.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper : txtUserDefined9.TrimLength = 45

            'Page 10 - Notes
            txtNotes.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper

            ' This runs last, after clsTable has been initialized, and is passed the object cast
            ' to its standard table base type.
            CreateSQLLists(CType(clsTable, GarroRo.clsTableStandard))
            'Setup MainToolBar
            MainToolBar.SpecialButtonToolTip = "Change Unit ID - F5"

        Catch excpError As SqlException
            ' Display errors directly from SQL Server.
            Dim frmErr As New FWShared.frmDisplayError
            ' SqlException is caught before the general Exception so SQL Server errors reach the
            ' dialog through its SQLError property.
            frmErr.SQLError = excpError
            frmErr.ShowDialog()
        Catch excpError As Exception
            ' Every other failure is handed to the same dialog through SystemError.
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = excpError
            frmErr.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Runs on Load, after control setup, and decides which toolbar actions this user gets.
    ''' </summary>
    Private Sub frmUnitMasterTable_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' The permission check uses its own table object on the form's connection and must be
        ' initialized before CheckPermission is called.
        Dim clsSOT As New GarroRo.clsSecurityOtherTable
        clsSOT.SQLConnection = SQLConnection
        clsSOT.InitializeClass()

        ' Each permission is looked up by its exact name for the form's SecurityID; the results
        ' drive HasSpecialButton and HasDeleteButton.
        HasSpecialButton = clsSOT.CheckPermission(SecurityID, "Can Change Unit ID")
        HasDeleteButton = clsSOT.CheckPermission(SecurityID, "Can Delete Units")
        Dim Tab As TabPage
        ' Every tab page is marked visible before CreateTabPages processes tabUnitMaster.
        For Each Tab In tabUnitMaster.TabPages
            Tab.Visible = True
        Next Tab
        CreateTabPages(tabUnitMaster)

        'Synchronise the toolbar constant and the mode
        FormMode = eFormMode.BrowseMode

    End Sub
#End Region
#Region "saving"


    ''' <summary>
    ''' Runs on the form's SaveRecord event. Blank customer, employee and location lookups are first
    ''' defaulted, then every control is copied into clsTable and written inside one transaction.
    ''' </summary>
    Private Sub frmUnitMasterTable_SaveRecord() Handles Me.SaveRecord

        ' A blank customer becomes UNKNOWN, and Validate is called so the lookup resolves that
        ' text before its PrimaryKey is read below; the employee and location lookups get the same
        ' default.
        If Me.lookCustomer.Text = Space(0) Then
            Me.lookCustomer.Text = "UNKNOWN"
            Me.lookCustomer.Validate()
        End If
        If Me.lookEmployeeCode.Text = Space(0) Then
            Me.lookEmployeeCode.Text = "UNKNOWN"
            Me.lookEmployeeCode.Validate()
        End If
        If Me.lookLocationCode.Text = Space(0) Then
            Me.lookLocationCode.Text = "UNKNOWN"
            Me.lookLocationCode.Validate()
        End If

        ' The transaction begins before the Try so both catch blocks can roll it back and Finally
        ' can dispose it. An exception thrown by BeginTransaction itself, for example on a closed
        ' connection, is not caught by this handler.
        Dim tsSQL As SqlTransaction = SQLConnection.BeginTransaction

        Try

            ' SqlClient requires commands on a connection with a pending local transaction to
            ' carry that transaction, so the table object is handed it before anything is written.
            clsTable.Transaction = tsSQL

            ' From here every field is copied in turn: lookups contribute their PrimaryKey, text
            ' boxes their Text, check boxes Checked, date controls DateValue, and numeric controls
            ' a value converted to Int32 or Single.
            clsTable.fldB_Active = Me.chkActive.Checked
            clsTable.fldStrUnitCode = Me.txtUnitID.Text
            clsTable.fldIntUnitStatusID = Me.lookUnitStatus.PrimaryKey
            clsTable.fldBCompanyOwned = Me.chkCompanyOwned.Checked
            clsTable.fldStrVinNumber = Me.txtVINNumber.Text
            clsTable.fldIntManufacturerID = Me.lookManufacturerCode.PrimaryKey
            clsTable.fldIntModelID = Me.lookModelCode.PrimaryKey
            clsTable.fldStrModelYear = Me.txtModelYear.Text
            clsTable.fldIntClassID = Me.lookClassCode.PrimaryKey
            clsTable.fldIntEmployeeID = Me.lookEmployeeCode.PrimaryKey
            clsTable.fldIntDepartmentID = Me.lookDepartmentCode.PrimaryKey
            clsTable.fldIntLocationID = Me.lookLocationCode.PrimaryKey
            clsTable.fldIntPMGroupID = Me.lookPMGroupCode.PrimaryKey
            clsTable.fldIntTaxID = Me.lookTaxCode.PrimaryKey
            clsTable.fldIntCustomerID = Me.lookCustomer.PrimaryKey
            clsTable.fldIntTypeFluidID = Me.lookTypeFuel.PrimaryKey
            ' An empty Text is saved if no item is selected in the drop-down list.
            clsTable.fldStrPrimaryMeter = cmbPrimaryMeter.Text
            clsTable.fldStrFuelCard = Me.txtFuelCard.Text
            clsTable.fldStrOnOffRoadUse = Me.cmbNormalUse.Text
            clsTable.fldBFuelTaxReport = Me.chkFuelTaxReport.Checked
            clsTable.fldIntContractID = Me.lookContractNo.PrimaryKey
            ' Each meter has an ID, a reading date and a last reading; fuel, hour, odometer and
            ' other meters are handled alike.
            clsTable.fldIntFuelMeterID = Convert.ToInt32(Me.numFuelMeterID.Value)
            clsTable.fldDFuelMeterDate = Me.dFuelMeterDate.DateValue
            clsTable.fldSngLastFuelMeter = Convert.ToSingle(Me.numLastFuelMeter.Value)
            clsTable.fldIntHourMeterID = Convert.ToInt32(Me.numHourMeterID.Value)
            clsTable.fldDHourMeterDate = Me.dHourMeterDate.DateValue
            clsTable.fldSngLastHourMeter = Convert.ToSingle(Me.numLastHourMeter.Value)
            clsTable.fldIntOdometerID = Convert.ToInt32(Me.numOdometerID.Value)
            clsTable.fldDOdometerDate = Me.dOdometerDate.DateValue
            clsTable.fldSngLastOdometer = Convert.ToSingle(Me.numLastOdometer.Value)
            clsTable.fldIntOtherMeterID = Convert.ToInt32(Me.numOtherMeterID.Value)
            clsTable.fldDOtherMeterDate = Me.dOtherMeterDate.DateValue
            clsTable.fldSngLastOtherMeter = Convert.ToSingle(Me.numLastOtherMeter.Value)
            clsTable.fldSngLastFuelMeter = Convert.ToSingle(Me.numLastFuelMeter.Value)
            clsTable.fldSngLastHourMeter = Convert.ToSingle(Me.numLastHourMeter.Value)
            clsTable.fldSngLastOdometer = Convert.ToSingle(Me.numLastOdometer.Value)
            clsTable.fldSngLastOtherMeter = Convert.ToSingle(Me.numLastOtherMeter.Value)
            clsTable.fldIntUnitID = clsTable.fldIntUnitID
            clsTable.fldStrTitleNumber = Me.txtTitleNumber.Text
            clsTable.fldStrTitleState = Me.txtTitleState.Text
            clsTable.fldIntGrossVehicleWeight = Convert.ToInt32(Me.numGVW.Value)
            clsTable.fldIntNetVehicleWeight = Convert.ToInt32(Me.numNVW.Value)
            clsTable.fldIntGVWFrontAxle = Convert.ToInt32(Me.numFrontAxleGVW.Value)
            clsTable.fldIntGVWRearAxle = Convert.ToInt32(Me.numRearAxleGVW.Value)
            clsTable.fldIntFrontTireDefinitionID = Me.lookFrontTireSize.PrimaryKey
            clsTable.fldIntRearTireDefinitionID = Me.lookRearTireSize.PrimaryKey
            clsTable.fldSngUnitHeight = Convert.ToSingle(Me.numUnitHeight.Value)
            clsTable.fldSngUnitLength = Convert.ToSingle(Me.numUnitLength.Value)
            clsTable.fldSngUnitWidth = Convert.ToSingle(Me.numUnitWidth.Value)
            clsTable.fldBLeased = Me.chkLeased.Checked
            clsTable.fldDatePurchaseDate = Me.dPurchaseDate.DateValue
            clsTable.fldSngPurchaseCost = Convert.ToSingle(Me.numPurchasePrice.Value)
            clsTable.fldIntTerm = Convert.ToInt32(Me.numTerm.Value)
            clsTable.fldSngPayment = Convert.ToSingle(Me.numPayment.Value)
            clsTable.fldSngResidualValue = Convert.ToSingle(Me.numResidualValue.Value)
            clsTable.fldIntDealerID = Me.lookDealer.PrimaryKey
            clsTable.fldIntOriginalOdometer = Convert.ToInt32(Me.numOrigionalMeter.Value)
            clsTable.fldSngMarketValue = Convert.ToSingle(Me.numMarketValue.Value)
            clsTable.fldDateSaleDate = Me.dSaleDate.DateValue
            clsTable.fldSngSalePrice = Convert.ToSingle(Me.numSalePrice.Value)
            clsTable.fldIntInsuranceID = Me.lookInsurance.PrimaryKey
            clsTable.fldStrInsurancePolicy = Me.txtPolicyNumber.Text
            clsTable.fldDateInsuranceExpiration = Me.dInsuranceExpiration.DateValue
            clsTable.fldSngInsuranceAmount = Convert.ToSingle(Me.numInsurancePremium.Value)
            clsTable.fldDateWarrantyEndDate = Me.dStandardWarrantyExpiration.DateValue
            clsTable.fldIntWarrantyEndMile = Convert.ToInt32(Me.numStandardWarrantyOdometer.Value)
            clsTable.fldIntWarrantyEndHour = Convert.ToInt32(Me.numStandardWarrantyHourMeter.Value)
            clsTable.fldDateExtendedWarrantyEndDate = Me.dExtendedWarrantyExpiration.DateValue
            clsTable.fldIntExtendedWarrantyEndMile = Convert.ToInt32(Me.numExtendedWarrantyOdometer.Value)
            clsTable.fldIntExtendedWarrantyEndHour = Convert.ToInt32(Me.numExtendedWarrantyHourMeter.Value)
            clsTable.fldStrUserDefined1 = Me.txtUserDefined1.Text
            clsTable.fldStrUserDefined2 = Me.txtUserDefined2.Text
            clsTable.fldStrUserDefined3 = Me.txtUserDefined3.Text
            clsTable.fldStrUserDefined4 = Me.txtUserDefined4.Text
            clsTable.fldStrUserDefined5 = Me.txtUserDefined5.Text
            clsTable.fldStrUserDefined6 = Me.txtUserDefined6.Text
            clsTable.fldStrUserDefined7 = Me.txtUserDefined7.Text
            clsTable.fldStrUserDefined8 = Me.txtUserDefined8.Text
            clsTable.fldStrUserDefined9 = Me.txtUserDefined9.Text
            clsTable.fldStrNotes = Me.txtNotes.Text

            ' The main row is written first. The follow-up calls read fldIntUnitID and
            ' fldIntPMGroupID from clsTable as they stand after SaveRecord.
            clsTable.SaveRecord()

            ' Only a new unit gets a PM schedule and tracker master, and both are created in the
            ' same transaction as the unit row, so they are committed or rolled back together with
            ' it.
            If FormMode = eFormMode.AddMode Then
                clsTable.CreatePMSchedule(clsTable.fldIntUnitID, clsTable.fldIntPMGroupID)
                clsTable.CreateTrackerMaster(clsTable.fldIntUnitID)
            End If

            ' The commit happens only after every step succeeds. The form then returns to browse
            ' mode and Refresh redraws it.
            tsSQL.Commit()
            FormMode = eFormMode.BrowseMode
            Me.Refresh()
        Catch excpError As SqlException
            ' Display errors directly from SQL Server.
            tsSQL.Rollback()
            ' After rollback the mode is left unchanged, because it is switched only after a
            ' commit, so the user can correct the entry and save again.
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = excpError
            frmErr.ShowDialog()
        Catch excpError As Exception
            tsSQL.Rollback()
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = excpError
            frmErr.ShowDialog()
        Finally
            ' Finally disposes the transaction on success and on failure alike.
            tsSQL.Dispose()
        End Try

    End Sub
#End Region
#Region " Special Buttons "

    ''' <summary>
    ''' Each special button builds a Message whose Msg is a table lookup code and passes it to the
    ''' MDI parent's PreProcessMessage to open the related unit screen. Focus then returns to the
    ''' toolbar criteria. The form must have an MdiParent, or the call fails.
    ''' </summary>
    Private Sub btnComponents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComponents.Click
        Dim msg As New System.Windows.Forms.Message
        msg.Msg = eTableLookups.eUnitComponents
        Me.MdiParent.PreProcessMessage(msg)
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Sends the unit licenses lookup code.
    ''' </summary>
    Private Sub btnLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicense.Click
        Dim msg As New System.Windows.Forms.Message
        msg.Msg = eTableLookups.eUnitLicenses
        Me.MdiParent.PreProcessMessage(msg)
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Sends the unit meters lookup code.
    ''' </summary>
    Private Sub btnMeters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeters.Click
        Dim msg As New System.Windows.Forms.Message
        msg.Msg = eTableLookups.eUnitMeters
        Me.MdiParent.PreProcessMessage(msg)
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Sends the unit parts lookup code.
    ''' </summary>
    Private Sub btnParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParts.Click
        Dim msg As New System.Windows.Forms.Message
        msg.Msg = eTableLookups.eUnitParts
        Me.MdiParent.PreProcessMessage(msg)
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Sends the unit pictures lookup code.
    ''' </summary>
    Private Sub btnPictures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPictures.Click
        Dim msg As New System.Windows.Forms.Message
        msg.Msg = eTableLookups.eUnitPictures
        Me.MdiParent.PreProcessMessage(msg)
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Sends the unit PM schedule lookup code.
    ''' </summary>
    Private Sub btnPMSched_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPMSched.Click
        Dim msg As New System.Windows.Forms.Message
        msg.Msg = eTableLookups.eUnitPMSched
        Me.MdiParent.PreProcessMessage(msg)
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Sends the unit charges lookup code.
    ''' </summary>
    Private Sub btnCharges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCharges.Click
        Dim msg As New System.Windows.Forms.Message
        msg.Msg = eTableLookups.eUnitCharges
        Me.MdiParent.PreProcessMessage(msg)
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Sends the unit ticklers lookup code.
    ''' </summary>
    Private Sub btnTickler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTickler.Click
        Dim msg As New System.Windows.Forms.Message
        msg.Msg = eTableLookups.eUnitTicklers
        Me.MdiParent.PreProcessMessage(msg)
        MainToolBar.FocusCriteria()
    End Sub
#End Region
End Class
