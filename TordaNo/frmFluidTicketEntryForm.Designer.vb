Imports System.Windows.Forms

Partial Class frmFluidTicketEntryForm
    Inherits TordaNo.frmStandard

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer generated code
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelError = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblError = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.dTicketDate = New FWControls.FWDate
        Me.Label9 = New System.Windows.Forms.Label
        Me.dReadingDate = New FWControls.FWDate
        Me.lookUnitID = New FWControls.FWLookUp
        Me.Label3 = New System.Windows.Forms.Label
        Me.numTicketID = New FWControls.FWNumber
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTranNo = New FWControls.FWTextBox
        Me.lookTypeFluid = New FWControls.FWLookUp
        Me.numTotalCost = New FWControls.FWNumber
        Me.Label5 = New System.Windows.Forms.Label
        Me.numUnitCost = New FWControls.FWNumber
        Me.Label7 = New System.Windows.Forms.Label
        Me.numQuantity = New FWControls.FWNumber
        Me.Label21 = New System.Windows.Forms.Label
        Me.lookTankVendor = New FWControls.FWLookUp
        Me.lblTankVendor = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbNormalUse = New FWControls.FWComboBox
        Me.numMilesPerGallon = New FWControls.FWNumber
        Me.lblMilesPerGallon = New System.Windows.Forms.Label
        Me.numReadingChange = New FWControls.FWNumber
        Me.Label17 = New System.Windows.Forms.Label
        Me.numLastReading = New FWControls.FWNumber
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbMeterType = New FWControls.FWComboBox
        Me.numNewReading = New FWControls.FWNumber
        Me.Label6 = New System.Windows.Forms.Label
        Me.lookEmployee = New FWControls.FWLookUp
        Me.Label24 = New System.Windows.Forms.Label
        Me.lookDepartment = New FWControls.FWLookUp
        Me.Label23 = New System.Windows.Forms.Label
        Me.lookTaxCode = New FWControls.FWLookUp
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkCostPerUnit = New FWControls.FWCheckBox
        Me.chkOutsidePurchase = New FWControls.FWCheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkMeterReading = New FWControls.FWCheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkFuelTaxReport = New FWControls.FWCheckBox
        Me.lblTrackerLocation = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lookContractNo = New FWControls.FWLookUp
        Me.Label19 = New System.Windows.Forms.Label
        Me.chkTagged = New FWControls.FWCheckBox
        Me.panelError.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelError
        '
        Me.panelError.BackColor = System.Drawing.Color.Red
        Me.panelError.Controls.Add(Me.Label18)
        Me.panelError.Controls.Add(Me.lblError)
        Me.panelError.Location = New System.Drawing.Point(352, 308)
        Me.panelError.Name = "panelError"
        Me.panelError.Size = New System.Drawing.Size(348, 88)
        Me.panelError.TabIndex = 41
        Me.panelError.Visible = False
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(4, 4)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(340, 20)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "WARNING"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblError
        '
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.Location = New System.Drawing.Point(4, 28)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(340, 60)
        Me.lblError.TabIndex = 1
        Me.lblError.Text = "Label19"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 16)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Ticket Date:"
        '
        'dTicketDate
        '
        Me.dTicketDate.Location = New System.Drawing.Point(104, 88)
        Me.dTicketDate.Name = "dTicketDate"
        Me.dTicketDate.Size = New System.Drawing.Size(70, 20)
        Me.dTicketDate.TabIndex = 6
        Me.dTicketDate.TabStop = False
        Me.dTicketDate.Text = "FwDate2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(352, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 16)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Reading Date:"
        '
        'dReadingDate
        '
        Me.dReadingDate.Location = New System.Drawing.Point(428, 88)
        Me.dReadingDate.Name = "dReadingDate"
        Me.dReadingDate.Size = New System.Drawing.Size(70, 20)
        Me.dReadingDate.TabIndex = 8
        Me.dReadingDate.Text = "FwDate1"
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Filter = ""
        Me.lookUnitID.Location = New System.Drawing.Point(104, 116)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.SecurityID = 0
        Me.lookUnitID.Size = New System.Drawing.Size(120, 20)
        Me.lookUnitID.SortOrder = ""
        Me.lookUnitID.SystemID = 0
        Me.lookUnitID.TabIndex = 10
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Unit ID:"
        '
        'numTicketID
        '
        Me.numTicketID.Decimals = 0
        Me.numTicketID.Location = New System.Drawing.Point(104, 60)
        Me.numTicketID.Max = 999999999
        Me.numTicketID.Min = -999999999
        Me.numTicketID.Name = "numTicketID"
        Me.numTicketID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTicketID.Size = New System.Drawing.Size(72, 20)
        Me.numTicketID.TabIndex = 2
        Me.numTicketID.TabStop = False
        Me.numTicketID.Text = "$0"
        Me.numTicketID.TypeNumber = eTypeNumber.eCurrency
        Me.numTicketID.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Ticket ID:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(352, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Tran. #:"
        '
        'txtTranNo
        '
        Me.txtTranNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTranNo.Enabled = False
        Me.txtTranNo.Location = New System.Drawing.Point(428, 60)
        Me.txtTranNo.Name = "txtTranNo"
        Me.txtTranNo.Size = New System.Drawing.Size(136, 20)
        Me.txtTranNo.TabIndex = 4
        Me.txtTranNo.TabStop = False
        Me.txtTranNo.Text = ""
        Me.txtTranNo.TrimLength = 30
        '
        'lookTypeFluid
        '
        Me.lookTypeFluid.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTypeFluid.Filter = ""
        Me.lookTypeFluid.Location = New System.Drawing.Point(104, 144)
        Me.lookTypeFluid.Name = "lookTypeFluid"
        Me.lookTypeFluid.PrimaryKey = 1
        Me.lookTypeFluid.SecurityID = 0
        Me.lookTypeFluid.Size = New System.Drawing.Size(207, 20)
        Me.lookTypeFluid.SortOrder = ""
        Me.lookTypeFluid.SystemID = 0
        Me.lookTypeFluid.TabIndex = 12
        Me.lookTypeFluid.TableName = ""
        Me.lookTypeFluid.Text = ""
        '
        'numTotalCost
        '
        Me.numTotalCost.Decimals = 0
        Me.numTotalCost.Location = New System.Drawing.Point(604, 172)
        Me.numTotalCost.Max = 999999999
        Me.numTotalCost.Min = -999999999
        Me.numTotalCost.Name = "numTotalCost"
        Me.numTotalCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalCost.Size = New System.Drawing.Size(72, 20)
        Me.numTotalCost.TabIndex = 20
        Me.numTotalCost.Text = "$0"
        Me.numTotalCost.TypeNumber = eTypeNumber.eCurrency
        Me.numTotalCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(544, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Total Cost:"
        '
        'numUnitCost
        '
        Me.numUnitCost.Decimals = 0
        Me.numUnitCost.Location = New System.Drawing.Point(428, 172)
        Me.numUnitCost.Max = 999999999
        Me.numUnitCost.Min = -999999999
        Me.numUnitCost.Name = "numUnitCost"
        Me.numUnitCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numUnitCost.Size = New System.Drawing.Size(72, 20)
        Me.numUnitCost.TabIndex = 18
        Me.numUnitCost.Text = "$0"
        Me.numUnitCost.TypeNumber = eTypeNumber.eCurrency
        Me.numUnitCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(352, 176)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 16)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Unit Cost:"
        '
        'numQuantity
        '
        Me.numQuantity.Decimals = 0
        Me.numQuantity.Location = New System.Drawing.Point(104, 172)
        Me.numQuantity.Max = 999999999
        Me.numQuantity.Min = -999999999
        Me.numQuantity.Name = "numQuantity"
        Me.numQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQuantity.Size = New System.Drawing.Size(72, 20)
        Me.numQuantity.TabIndex = 16
        Me.numQuantity.Text = "$0"
        Me.numQuantity.TypeNumber = eTypeNumber.eCurrency
        Me.numQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(24, 176)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 16)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "Quantity:"
        '
        'lookTankVendor
        '
        Me.lookTankVendor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTankVendor.Filter = ""
        Me.lookTankVendor.Location = New System.Drawing.Point(428, 144)
        Me.lookTankVendor.Name = "lookTankVendor"
        Me.lookTankVendor.PrimaryKey = 1
        Me.lookTankVendor.SecurityID = 0
        Me.lookTankVendor.Size = New System.Drawing.Size(207, 20)
        Me.lookTankVendor.SortOrder = ""
        Me.lookTankVendor.SystemID = 0
        Me.lookTankVendor.TabIndex = 14
        Me.lookTankVendor.TableName = ""
        Me.lookTankVendor.Text = ""
        '
        'lblTankVendor
        '
        Me.lblTankVendor.AutoSize = True
        Me.lblTankVendor.Location = New System.Drawing.Point(352, 148)
        Me.lblTankVendor.Name = "lblTankVendor"
        Me.lblTankVendor.Size = New System.Drawing.Size(63, 16)
        Me.lblTankVendor.TabIndex = 13
        Me.lblTankVendor.Text = "Tank Code:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 148)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 16)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Type Fluid:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(352, 204)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Type Use:"
        '
        'cmbNormalUse
        '
        Me.cmbNormalUse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNormalUse.Location = New System.Drawing.Point(428, 200)
        Me.cmbNormalUse.Name = "cmbNormalUse"
        Me.cmbNormalUse.Size = New System.Drawing.Size(168, 21)
        Me.cmbNormalUse.TabIndex = 24
        Me.cmbNormalUse.TabStop = False
        '
        'numMilesPerGallon
        '
        Me.numMilesPerGallon.Decimals = 0
        Me.numMilesPerGallon.Location = New System.Drawing.Point(428, 260)
        Me.numMilesPerGallon.Max = 999999999
        Me.numMilesPerGallon.Min = -999999999
        Me.numMilesPerGallon.Name = "numMilesPerGallon"
        Me.numMilesPerGallon.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMilesPerGallon.Size = New System.Drawing.Size(72, 20)
        Me.numMilesPerGallon.TabIndex = 32
        Me.numMilesPerGallon.Text = "$0"
        Me.numMilesPerGallon.TypeNumber = eTypeNumber.eCurrency
        Me.numMilesPerGallon.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lblMilesPerGallon
        '
        Me.lblMilesPerGallon.AutoSize = True
        Me.lblMilesPerGallon.Location = New System.Drawing.Point(352, 264)
        Me.lblMilesPerGallon.Name = "lblMilesPerGallon"
        Me.lblMilesPerGallon.Size = New System.Drawing.Size(33, 16)
        Me.lblMilesPerGallon.TabIndex = 31
        Me.lblMilesPerGallon.Text = "MPG:"
        '
        'numReadingChange
        '
        Me.numReadingChange.Decimals = 0
        Me.numReadingChange.Location = New System.Drawing.Point(104, 260)
        Me.numReadingChange.Max = 999999999
        Me.numReadingChange.Min = -999999999
        Me.numReadingChange.Name = "numReadingChange"
        Me.numReadingChange.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numReadingChange.Size = New System.Drawing.Size(72, 20)
        Me.numReadingChange.TabIndex = 30
        Me.numReadingChange.Text = "$0"
        Me.numReadingChange.TypeNumber = eTypeNumber.eCurrency
        Me.numReadingChange.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(24, 264)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 16)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Change:"
        '
        'numLastReading
        '
        Me.numLastReading.Decimals = 0
        Me.numLastReading.Location = New System.Drawing.Point(428, 232)
        Me.numLastReading.Max = 999999999
        Me.numLastReading.Min = -999999999
        Me.numLastReading.Name = "numLastReading"
        Me.numLastReading.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastReading.Size = New System.Drawing.Size(72, 20)
        Me.numLastReading.TabIndex = 28
        Me.numLastReading.Text = "$0"
        Me.numLastReading.TypeNumber = eTypeNumber.eCurrency
        Me.numLastReading.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(352, 236)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 16)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "Last Reading:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 204)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 16)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Type Reading:"
        '
        'cmbMeterType
        '
        Me.cmbMeterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeterType.Location = New System.Drawing.Point(104, 200)
        Me.cmbMeterType.Name = "cmbMeterType"
        Me.cmbMeterType.Size = New System.Drawing.Size(168, 21)
        Me.cmbMeterType.TabIndex = 22
        Me.cmbMeterType.TabStop = False
        '
        'numNewReading
        '
        Me.numNewReading.Decimals = 0
        Me.numNewReading.Location = New System.Drawing.Point(104, 232)
        Me.numNewReading.Max = 999999999
        Me.numNewReading.Min = -999999999
        Me.numNewReading.Name = "numNewReading"
        Me.numNewReading.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNewReading.Size = New System.Drawing.Size(72, 20)
        Me.numNewReading.TabIndex = 26
        Me.numNewReading.Text = "$0"
        Me.numNewReading.TypeNumber = eTypeNumber.eCurrency
        Me.numNewReading.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 236)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 16)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "New Reading:"
        '
        'lookEmployee
        '
        Me.lookEmployee.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookEmployee.Filter = ""
        Me.lookEmployee.Location = New System.Drawing.Point(104, 372)
        Me.lookEmployee.Name = "lookEmployee"
        Me.lookEmployee.PrimaryKey = 1
        Me.lookEmployee.SecurityID = 0
        Me.lookEmployee.Size = New System.Drawing.Size(207, 20)
        Me.lookEmployee.SortOrder = ""
        Me.lookEmployee.SystemID = 0
        Me.lookEmployee.TabIndex = 40
        Me.lookEmployee.TableName = ""
        Me.lookEmployee.TabStop = False
        Me.lookEmployee.Text = ""
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(24, 376)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(58, 16)
        Me.Label24.TabIndex = 39
        Me.Label24.Text = "Employee:"
        '
        'lookDepartment
        '
        Me.lookDepartment.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookDepartment.Filter = ""
        Me.lookDepartment.Location = New System.Drawing.Point(104, 344)
        Me.lookDepartment.Name = "lookDepartment"
        Me.lookDepartment.PrimaryKey = 1
        Me.lookDepartment.SecurityID = 0
        Me.lookDepartment.Size = New System.Drawing.Size(207, 20)
        Me.lookDepartment.SortOrder = ""
        Me.lookDepartment.SystemID = 0
        Me.lookDepartment.TabIndex = 38
        Me.lookDepartment.TableName = ""
        Me.lookDepartment.TabStop = False
        Me.lookDepartment.Text = ""
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(24, 348)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(66, 16)
        Me.Label23.TabIndex = 37
        Me.Label23.Text = "Department:"
        '
        'lookTaxCode
        '
        Me.lookTaxCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTaxCode.Filter = ""
        Me.lookTaxCode.Location = New System.Drawing.Point(104, 316)
        Me.lookTaxCode.Name = "lookTaxCode"
        Me.lookTaxCode.PrimaryKey = 1
        Me.lookTaxCode.SecurityID = 0
        Me.lookTaxCode.Size = New System.Drawing.Size(207, 20)
        Me.lookTaxCode.SortOrder = ""
        Me.lookTaxCode.SystemID = 0
        Me.lookTaxCode.TabIndex = 36
        Me.lookTaxCode.TableName = ""
        Me.lookTaxCode.TabStop = False
        Me.lookTaxCode.Text = ""
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(24, 320)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 16)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "Tax Code:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.chkTagged)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkCostPerUnit)
        Me.GroupBox1.Controls.Add(Me.chkOutsidePurchase)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.chkMeterReading)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.chkFuelTaxReport)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(704, 44)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(568, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Cost Per Unit:"
        '
        'chkCostPerUnit
        '
        Me.chkCostPerUnit.Location = New System.Drawing.Point(644, 20)
        Me.chkCostPerUnit.Name = "chkCostPerUnit"
        Me.chkCostPerUnit.Size = New System.Drawing.Size(44, 16)
        Me.chkCostPerUnit.TabIndex = 9
        Me.chkCostPerUnit.TabStop = False
        Me.chkCostPerUnit.Text = "Yes"
        '
        'chkOutsidePurchase
        '
        Me.chkOutsidePurchase.Location = New System.Drawing.Point(504, 20)
        Me.chkOutsidePurchase.Name = "chkOutsidePurchase"
        Me.chkOutsidePurchase.Size = New System.Drawing.Size(44, 16)
        Me.chkOutsidePurchase.TabIndex = 7
        Me.chkOutsidePurchase.TabStop = False
        Me.chkOutsidePurchase.Text = "Yes"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(404, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(97, 16)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "Outside Purchase:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(256, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 16)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Meter Reading:"
        '
        'chkMeterReading
        '
        Me.chkMeterReading.Location = New System.Drawing.Point(340, 20)
        Me.chkMeterReading.Name = "chkMeterReading"
        Me.chkMeterReading.Size = New System.Drawing.Size(44, 16)
        Me.chkMeterReading.TabIndex = 5
        Me.chkMeterReading.TabStop = False
        Me.chkMeterReading.Text = "Yes"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(120, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Fuel Tax Rpt:"
        '
        'chkFuelTaxReport
        '
        Me.chkFuelTaxReport.Location = New System.Drawing.Point(192, 20)
        Me.chkFuelTaxReport.Name = "chkFuelTaxReport"
        Me.chkFuelTaxReport.Size = New System.Drawing.Size(44, 16)
        Me.chkFuelTaxReport.TabIndex = 3
        Me.chkFuelTaxReport.TabStop = False
        Me.chkFuelTaxReport.Text = "Yes"
        '
        'lblTrackerLocation
        '
        Me.lblTrackerLocation.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrackerLocation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrackerLocation.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblTrackerLocation.Location = New System.Drawing.Point(428, 116)
        Me.lblTrackerLocation.Name = "lblTrackerLocation"
        Me.lblTrackerLocation.Size = New System.Drawing.Size(208, 20)
        Me.lblTrackerLocation.TabIndex = 40
        Me.lblTrackerLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(352, 120)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(50, 16)
        Me.lblLocation.TabIndex = 41
        Me.lblLocation.Text = "Location:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(24, 292)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 16)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Contract #:"
        '
        'lookContractNo
        '
        Me.lookContractNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookContractNo.Filter = ""
        Me.lookContractNo.Location = New System.Drawing.Point(104, 288)
        Me.lookContractNo.Name = "lookContractNo"
        Me.lookContractNo.PrimaryKey = 1
        Me.lookContractNo.SecurityID = 0
        Me.lookContractNo.Size = New System.Drawing.Size(207, 20)
        Me.lookContractNo.SortOrder = ""
        Me.lookContractNo.SystemID = 0
        Me.lookContractNo.TabIndex = 34
        Me.lookContractNo.TableName = ""
        Me.lookContractNo.TabStop = False
        Me.lookContractNo.Text = ""
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Tagged:"
        '
        'chkTagged
        '
        Me.chkTagged.Location = New System.Drawing.Point(56, 20)
        Me.chkTagged.Name = "chkTagged"
        Me.chkTagged.Size = New System.Drawing.Size(44, 16)
        Me.chkTagged.TabIndex = 1
        Me.chkTagged.TabStop = False
        Me.chkTagged.Text = "Yes"
        '
        'frmFluidTicketEntryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(726, 415)
        Me.Controls.Add(Me.lookContractNo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lookEmployee)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.lookDepartment)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.lookTaxCode)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.numMilesPerGallon)
        Me.Controls.Add(Me.lblMilesPerGallon)
        Me.Controls.Add(Me.numReadingChange)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.numLastReading)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.numNewReading)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lookTypeFluid)
        Me.Controls.Add(Me.numTotalCost)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.numUnitCost)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.numQuantity)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.lookTankVendor)
        Me.Controls.Add(Me.lblTankVendor)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dTicketDate)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.dReadingDate)
        Me.Controls.Add(Me.lookUnitID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numTicketID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTranNo)
        Me.Controls.Add(Me.lblTrackerLocation)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmbNormalUse)
        Me.Controls.Add(Me.cmbMeterType)
        Me.Controls.Add(Me.panelError)
        Me.Name = "frmFluidTicketEntryForm"
        Me.Tag = "frmStandard"
        Me.panelError.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelError As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dTicketDate As FWControls.FWDate
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dReadingDate As FWControls.FWDate
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numTicketID As FWControls.FWNumber
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTranNo As FWControls.FWTextBox
    Friend WithEvents lookTypeFluid As FWControls.FWLookUp
    Friend WithEvents numTotalCost As FWControls.FWNumber
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numUnitCost As FWControls.FWNumber
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numQuantity As FWControls.FWNumber
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lookTankVendor As FWControls.FWLookUp
    Friend WithEvents lblTankVendor As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbNormalUse As FWControls.FWComboBox
    Friend WithEvents numMilesPerGallon As FWControls.FWNumber
    Friend WithEvents lblMilesPerGallon As System.Windows.Forms.Label
    Friend WithEvents numReadingChange As FWControls.FWNumber
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numLastReading As FWControls.FWNumber
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbMeterType As FWControls.FWComboBox
    Friend WithEvents numNewReading As FWControls.FWNumber
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lookEmployee As FWControls.FWLookUp
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lookDepartment As FWControls.FWLookUp
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lookTaxCode As FWControls.FWLookUp
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkMeterReading As FWControls.FWCheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkFuelTaxReport As FWControls.FWCheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkCostPerUnit As FWControls.FWCheckBox
    Friend WithEvents chkOutsidePurchase As FWControls.FWCheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblTrackerLocation As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lookContractNo As FWControls.FWLookUp
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkTagged As FWControls.FWCheckBox

End Class
