Partial Class frmTrackerHistoryTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUnitID As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLocationType As FWControls.FWTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLocationCode As FWControls.FWTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerCode As FWControls.FWTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtJobCode As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtVendorCode As FWControls.FWTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOtherCode As FWControls.FWTextBox
    Friend WithEvents chkOnRent As FWControls.FWCheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtComments As FWControls.FWTextBox
    Friend WithEvents grpPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dStartDate As FWControls.FWDate
    Friend WithEvents tStartTime As FWControls.FWTime
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dStopDate As FWControls.FWDate
    Friend WithEvents tStopTime As FWControls.FWTime
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numStartOdometer As FWControls.FWNumber
    Friend WithEvents numStopOdometer As FWControls.FWNumber
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numStartHourMeter As FWControls.FWNumber
    Friend WithEvents numStopHourMeter As FWControls.FWNumber
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents numStartOtherMeter As FWControls.FWNumber
    Friend WithEvents numStopOtherMeter As FWControls.FWNumber
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents numHourlyRate As FWControls.FWNumber
    Friend WithEvents numTotalHours As FWControls.FWNumber
    Friend WithEvents numHourlyCost As FWControls.FWNumber
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents numDailyRate As FWControls.FWNumber
    Friend WithEvents numTotalDays As FWControls.FWNumber
    Friend WithEvents numDailyCost As FWControls.FWNumber
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents numWeeklyRate As FWControls.FWNumber
    Friend WithEvents numTotalWeeks As FWControls.FWNumber
    Friend WithEvents numWeeklyCost As FWControls.FWNumber
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents numMonthlyRate As FWControls.FWNumber
    Friend WithEvents numTotalMonths As FWControls.FWNumber
    Friend WithEvents numMonthlyCost As FWControls.FWNumber
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents numTotalCost As FWControls.FWNumber
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents numDiscountPercent As FWControls.FWNumber
    Friend WithEvents numDiscountCost As FWControls.FWNumber
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents numNetCost As FWControls.FWNumber

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUnitID = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLocationType = New FWControls.FWTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtLocationCode = New FWControls.FWTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCustomerCode = New FWControls.FWTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtJobCode = New FWControls.FWTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtVendorCode = New FWControls.FWTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtOtherCode = New FWControls.FWTextBox
        Me.chkOnRent = New FWControls.FWCheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtComments = New FWControls.FWTextBox
        Me.grpPeriod = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.dStartDate = New FWControls.FWDate
        Me.tStartTime = New FWControls.FWTime
        Me.Label10 = New System.Windows.Forms.Label
        Me.dStopDate = New FWControls.FWDate
        Me.tStopTime = New FWControls.FWTime
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.numStartOdometer = New FWControls.FWNumber
        Me.numStopOdometer = New FWControls.FWNumber
        Me.Label14 = New System.Windows.Forms.Label
        Me.numStartHourMeter = New FWControls.FWNumber
        Me.numStopHourMeter = New FWControls.FWNumber
        Me.Label15 = New System.Windows.Forms.Label
        Me.numStartOtherMeter = New FWControls.FWNumber
        Me.numStopOtherMeter = New FWControls.FWNumber
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.numHourlyRate = New FWControls.FWNumber
        Me.numTotalHours = New FWControls.FWNumber
        Me.numHourlyCost = New FWControls.FWNumber
        Me.Label20 = New System.Windows.Forms.Label
        Me.numDailyRate = New FWControls.FWNumber
        Me.numTotalDays = New FWControls.FWNumber
        Me.numDailyCost = New FWControls.FWNumber
        Me.Label21 = New System.Windows.Forms.Label
        Me.numWeeklyRate = New FWControls.FWNumber
        Me.numTotalWeeks = New FWControls.FWNumber
        Me.numWeeklyCost = New FWControls.FWNumber
        Me.Label22 = New System.Windows.Forms.Label
        Me.numMonthlyRate = New FWControls.FWNumber
        Me.numTotalMonths = New FWControls.FWNumber
        Me.numMonthlyCost = New FWControls.FWNumber
        Me.Label23 = New System.Windows.Forms.Label
        Me.numTotalCost = New FWControls.FWNumber
        Me.Label24 = New System.Windows.Forms.Label
        Me.numDiscountPercent = New FWControls.FWNumber
        Me.numDiscountCost = New FWControls.FWNumber
        Me.Label25 = New System.Windows.Forms.Label
        Me.numNetCost = New FWControls.FWNumber
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpPeriod.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'txtUnitID
        '
        Me.txtUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUnitID.Location = New System.Drawing.Point(110, 16)
        Me.txtUnitID.Name = "txtUnitID"
        Me.txtUnitID.Size = New System.Drawing.Size(120, 20)
        Me.txtUnitID.TabIndex = 1
        Me.txtUnitID.Text = ""
        Me.txtUnitID.TrimLength = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Location Type:"
        '
        'txtLocationType
        '
        Me.txtLocationType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLocationType.Location = New System.Drawing.Point(110, 44)
        Me.txtLocationType.Name = "txtLocationType"
        Me.txtLocationType.Size = New System.Drawing.Size(160, 20)
        Me.txtLocationType.TabIndex = 3
        Me.txtLocationType.Text = ""
        Me.txtLocationType.TrimLength = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Location:"
        '
        'txtLocationCode
        '
        Me.txtLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLocationCode.Location = New System.Drawing.Point(110, 72)
        Me.txtLocationCode.Name = "txtLocationCode"
        Me.txtLocationCode.Size = New System.Drawing.Size(180, 20)
        Me.txtLocationCode.TabIndex = 5
        Me.txtLocationCode.Text = ""
        Me.txtLocationCode.TrimLength = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Customer:"
        '
        'txtCustomerCode
        '
        Me.txtCustomerCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCustomerCode.Location = New System.Drawing.Point(110, 100)
        Me.txtCustomerCode.Name = "txtCustomerCode"
        Me.txtCustomerCode.Size = New System.Drawing.Size(180, 20)
        Me.txtCustomerCode.TabIndex = 7
        Me.txtCustomerCode.Text = ""
        Me.txtCustomerCode.TrimLength = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Job:"
        '
        'txtJobCode
        '
        Me.txtJobCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtJobCode.Location = New System.Drawing.Point(110, 128)
        Me.txtJobCode.Name = "txtJobCode"
        Me.txtJobCode.Size = New System.Drawing.Size(180, 20)
        Me.txtJobCode.TabIndex = 9
        Me.txtJobCode.Text = ""
        Me.txtJobCode.TrimLength = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Vendor:"
        '
        'txtVendorCode
        '
        Me.txtVendorCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorCode.Location = New System.Drawing.Point(110, 156)
        Me.txtVendorCode.Name = "txtVendorCode"
        Me.txtVendorCode.Size = New System.Drawing.Size(180, 20)
        Me.txtVendorCode.TabIndex = 11
        Me.txtVendorCode.Text = ""
        Me.txtVendorCode.TrimLength = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 188)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Other:"
        '
        'txtOtherCode
        '
        Me.txtOtherCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOtherCode.Location = New System.Drawing.Point(110, 184)
        Me.txtOtherCode.Name = "txtOtherCode"
        Me.txtOtherCode.Size = New System.Drawing.Size(180, 20)
        Me.txtOtherCode.TabIndex = 13
        Me.txtOtherCode.Text = ""
        Me.txtOtherCode.TrimLength = 30
        '
        'chkOnRent
        '
        Me.chkOnRent.Location = New System.Drawing.Point(110, 212)
        Me.chkOnRent.Name = "chkOnRent"
        Me.chkOnRent.Size = New System.Drawing.Size(73, 24)
        Me.chkOnRent.TabIndex = 14
        Me.chkOnRent.Text = "On Rent"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 244)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Comments:"
        '
        'txtComments
        '
        Me.txtComments.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtComments.Location = New System.Drawing.Point(110, 240)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(420, 20)
        Me.txtComments.TabIndex = 16
        Me.txtComments.Text = ""
        Me.txtComments.TrimLength = 80
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Start:"
        '
        'dStartDate
        '
        Me.dStartDate.Location = New System.Drawing.Point(90, 20)
        Me.dStartDate.Name = "dStartDate"
        Me.dStartDate.Size = New System.Drawing.Size(70, 20)
        Me.dStartDate.TabIndex = 1
        Me.dStartDate.Text = ""
        '
        'tStartTime
        '
        Me.tStartTime.Location = New System.Drawing.Point(166, 20)
        Me.tStartTime.Name = "tStartTime"
        Me.tStartTime.Size = New System.Drawing.Size(60, 20)
        Me.tStartTime.TabIndex = 2
        Me.tStartTime.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Stop:"
        '
        'dStopDate
        '
        Me.dStopDate.Location = New System.Drawing.Point(90, 48)
        Me.dStopDate.Name = "dStopDate"
        Me.dStopDate.Size = New System.Drawing.Size(70, 20)
        Me.dStopDate.TabIndex = 4
        Me.dStopDate.Text = ""
        '
        'tStopTime
        '
        Me.tStopTime.Location = New System.Drawing.Point(166, 48)
        Me.tStopTime.Name = "tStopTime"
        Me.tStopTime.Size = New System.Drawing.Size(60, 20)
        Me.tStopTime.TabIndex = 5
        Me.tStopTime.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(90, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Start"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(166, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Stop"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Odometer:"
        '
        'numStartOdometer
        '
        Me.numStartOdometer.Decimals = 1
        Me.numStartOdometer.Location = New System.Drawing.Point(90, 96)
        Me.numStartOdometer.Max = CType(999999999, Long)
        Me.numStartOdometer.Min = CType(0, Long)
        Me.numStartOdometer.Name = "numStartOdometer"
        Me.numStartOdometer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStartOdometer.Size = New System.Drawing.Size(70, 20)
        Me.numStartOdometer.TabIndex = 9
        Me.numStartOdometer.Text = "0"
        Me.numStartOdometer.TypeNumber = eTypeNumber.eGeneral
        Me.numStartOdometer.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numStopOdometer
        '
        Me.numStopOdometer.Decimals = 1
        Me.numStopOdometer.Location = New System.Drawing.Point(166, 96)
        Me.numStopOdometer.Max = CType(999999999, Long)
        Me.numStopOdometer.Min = CType(0, Long)
        Me.numStopOdometer.Name = "numStopOdometer"
        Me.numStopOdometer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStopOdometer.Size = New System.Drawing.Size(70, 20)
        Me.numStopOdometer.TabIndex = 10
        Me.numStopOdometer.Text = "0"
        Me.numStopOdometer.TypeNumber = eTypeNumber.eGeneral
        Me.numStopOdometer.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 126)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Hour Meter:"
        '
        'numStartHourMeter
        '
        Me.numStartHourMeter.Decimals = 1
        Me.numStartHourMeter.Location = New System.Drawing.Point(90, 122)
        Me.numStartHourMeter.Max = CType(999999999, Long)
        Me.numStartHourMeter.Min = CType(0, Long)
        Me.numStartHourMeter.Name = "numStartHourMeter"
        Me.numStartHourMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStartHourMeter.Size = New System.Drawing.Size(70, 20)
        Me.numStartHourMeter.TabIndex = 12
        Me.numStartHourMeter.Text = "0"
        Me.numStartHourMeter.TypeNumber = eTypeNumber.eGeneral
        Me.numStartHourMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numStopHourMeter
        '
        Me.numStopHourMeter.Decimals = 1
        Me.numStopHourMeter.Location = New System.Drawing.Point(166, 122)
        Me.numStopHourMeter.Max = CType(999999999, Long)
        Me.numStopHourMeter.Min = CType(0, Long)
        Me.numStopHourMeter.Name = "numStopHourMeter"
        Me.numStopHourMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStopHourMeter.Size = New System.Drawing.Size(70, 20)
        Me.numStopHourMeter.TabIndex = 13
        Me.numStopHourMeter.Text = "0"
        Me.numStopHourMeter.TypeNumber = eTypeNumber.eGeneral
        Me.numStopHourMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 152)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Other Meter:"
        '
        'numStartOtherMeter
        '
        Me.numStartOtherMeter.Decimals = 1
        Me.numStartOtherMeter.Location = New System.Drawing.Point(90, 148)
        Me.numStartOtherMeter.Max = CType(999999999, Long)
        Me.numStartOtherMeter.Min = CType(0, Long)
        Me.numStartOtherMeter.Name = "numStartOtherMeter"
        Me.numStartOtherMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStartOtherMeter.Size = New System.Drawing.Size(70, 20)
        Me.numStartOtherMeter.TabIndex = 15
        Me.numStartOtherMeter.Text = "0"
        Me.numStartOtherMeter.TypeNumber = eTypeNumber.eGeneral
        Me.numStartOtherMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numStopOtherMeter
        '
        Me.numStopOtherMeter.Decimals = 1
        Me.numStopOtherMeter.Location = New System.Drawing.Point(166, 148)
        Me.numStopOtherMeter.Max = CType(999999999, Long)
        Me.numStopOtherMeter.Min = CType(0, Long)
        Me.numStopOtherMeter.Name = "numStopOtherMeter"
        Me.numStopOtherMeter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numStopOtherMeter.Size = New System.Drawing.Size(70, 20)
        Me.numStopOtherMeter.TabIndex = 16
        Me.numStopOtherMeter.Text = "0"
        Me.numStopOtherMeter.TypeNumber = eTypeNumber.eGeneral
        Me.numStopOtherMeter.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'grpPeriod
        '
        Me.grpPeriod.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label9, Me.dStartDate, Me.tStartTime, Me.Label10, Me.dStopDate, Me.tStopTime, Me.Label11, Me.Label12, Me.Label13, Me.numStartOdometer, Me.numStopOdometer, Me.Label14, Me.numStartHourMeter, Me.numStopHourMeter, Me.Label15, Me.numStartOtherMeter, Me.numStopOtherMeter})
        Me.grpPeriod.Location = New System.Drawing.Point(320, 8)
        Me.grpPeriod.Name = "grpPeriod"
        Me.grpPeriod.Size = New System.Drawing.Size(240, 176)
        Me.grpPeriod.TabIndex = 17
        Me.grpPeriod.TabStop = False
        Me.grpPeriod.Text = "Period"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtUnitID, Me.Label2, Me.txtLocationType, Me.Label3, Me.txtLocationCode, Me.Label4, Me.txtCustomerCode, Me.Label5, Me.txtJobCode, Me.Label6, Me.txtVendorCode, Me.Label7, Me.txtOtherCode, Me.chkOnRent, Me.Label8, Me.txtComments, Me.grpPeriod})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(568, 282)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General Information"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(110, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(24, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Rate"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(200, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(30, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Count"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(280, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Charge"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(16, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(42, 13)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "Hourly:"
        '
        'numHourlyRate
        '
        Me.numHourlyRate.Decimals = 2
        Me.numHourlyRate.Location = New System.Drawing.Point(110, 32)
        Me.numHourlyRate.Max = CType(999999999, Long)
        Me.numHourlyRate.Min = CType(0, Long)
        Me.numHourlyRate.Name = "numHourlyRate"
        Me.numHourlyRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHourlyRate.Size = New System.Drawing.Size(80, 20)
        Me.numHourlyRate.TabIndex = 4
        Me.numHourlyRate.Text = "0"
        Me.numHourlyRate.TypeNumber = eTypeNumber.eCurrency
        Me.numHourlyRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numTotalHours
        '
        Me.numTotalHours.Decimals = 0
        Me.numTotalHours.Location = New System.Drawing.Point(200, 32)
        Me.numTotalHours.Max = CType(999999999, Long)
        Me.numTotalHours.Min = CType(0, Long)
        Me.numTotalHours.Name = "numTotalHours"
        Me.numTotalHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalHours.Size = New System.Drawing.Size(60, 20)
        Me.numTotalHours.TabIndex = 5
        Me.numTotalHours.Text = "0"
        Me.numTotalHours.TypeNumber = 5
        Me.numTotalHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numHourlyCost
        '
        Me.numHourlyCost.Decimals = 2
        Me.numHourlyCost.Location = New System.Drawing.Point(280, 32)
        Me.numHourlyCost.Max = CType(999999999, Long)
        Me.numHourlyCost.Min = CType(0, Long)
        Me.numHourlyCost.Name = "numHourlyCost"
        Me.numHourlyCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHourlyCost.Size = New System.Drawing.Size(90, 20)
        Me.numHourlyCost.TabIndex = 6
        Me.numHourlyCost.Text = "0"
        Me.numHourlyCost.TypeNumber = eTypeNumber.eCurrency
        Me.numHourlyCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Daily:"
        '
        'numDailyRate
        '
        Me.numDailyRate.Decimals = 2
        Me.numDailyRate.Location = New System.Drawing.Point(110, 60)
        Me.numDailyRate.Max = CType(999999999, Long)
        Me.numDailyRate.Min = CType(0, Long)
        Me.numDailyRate.Name = "numDailyRate"
        Me.numDailyRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDailyRate.Size = New System.Drawing.Size(80, 20)
        Me.numDailyRate.TabIndex = 8
        Me.numDailyRate.Text = "0"
        Me.numDailyRate.TypeNumber = eTypeNumber.eCurrency
        Me.numDailyRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numTotalDays
        '
        Me.numTotalDays.Decimals = 0
        Me.numTotalDays.Location = New System.Drawing.Point(200, 60)
        Me.numTotalDays.Max = CType(999999999, Long)
        Me.numTotalDays.Min = CType(0, Long)
        Me.numTotalDays.Name = "numTotalDays"
        Me.numTotalDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalDays.Size = New System.Drawing.Size(60, 20)
        Me.numTotalDays.TabIndex = 9
        Me.numTotalDays.Text = "0"
        Me.numTotalDays.TypeNumber = 5
        Me.numTotalDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numDailyCost
        '
        Me.numDailyCost.Decimals = 2
        Me.numDailyCost.Location = New System.Drawing.Point(280, 60)
        Me.numDailyCost.Max = CType(999999999, Long)
        Me.numDailyCost.Min = CType(0, Long)
        Me.numDailyCost.Name = "numDailyCost"
        Me.numDailyCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDailyCost.Size = New System.Drawing.Size(90, 20)
        Me.numDailyCost.TabIndex = 10
        Me.numDailyCost.Text = "0"
        Me.numDailyCost.TypeNumber = eTypeNumber.eCurrency
        Me.numDailyCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 92)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(42, 13)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "Weekly:"
        '
        'numWeeklyRate
        '
        Me.numWeeklyRate.Decimals = 2
        Me.numWeeklyRate.Location = New System.Drawing.Point(110, 88)
        Me.numWeeklyRate.Max = CType(999999999, Long)
        Me.numWeeklyRate.Min = CType(0, Long)
        Me.numWeeklyRate.Name = "numWeeklyRate"
        Me.numWeeklyRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWeeklyRate.Size = New System.Drawing.Size(80, 20)
        Me.numWeeklyRate.TabIndex = 12
        Me.numWeeklyRate.Text = "0"
        Me.numWeeklyRate.TypeNumber = eTypeNumber.eCurrency
        Me.numWeeklyRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numTotalWeeks
        '
        Me.numTotalWeeks.Decimals = 0
        Me.numTotalWeeks.Location = New System.Drawing.Point(200, 88)
        Me.numTotalWeeks.Max = CType(999999999, Long)
        Me.numTotalWeeks.Min = CType(0, Long)
        Me.numTotalWeeks.Name = "numTotalWeeks"
        Me.numTotalWeeks.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalWeeks.Size = New System.Drawing.Size(60, 20)
        Me.numTotalWeeks.TabIndex = 13
        Me.numTotalWeeks.Text = "0"
        Me.numTotalWeeks.TypeNumber = 5
        Me.numTotalWeeks.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numWeeklyCost
        '
        Me.numWeeklyCost.Decimals = 2
        Me.numWeeklyCost.Location = New System.Drawing.Point(280, 88)
        Me.numWeeklyCost.Max = CType(999999999, Long)
        Me.numWeeklyCost.Min = CType(0, Long)
        Me.numWeeklyCost.Name = "numWeeklyCost"
        Me.numWeeklyCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWeeklyCost.Size = New System.Drawing.Size(90, 20)
        Me.numWeeklyCost.TabIndex = 14
        Me.numWeeklyCost.Text = "0"
        Me.numWeeklyCost.TypeNumber = eTypeNumber.eCurrency
        Me.numWeeklyCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(16, 120)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 13)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "Monthly:"
        '
        'numMonthlyRate
        '
        Me.numMonthlyRate.Decimals = 2
        Me.numMonthlyRate.Location = New System.Drawing.Point(110, 116)
        Me.numMonthlyRate.Max = CType(999999999, Long)
        Me.numMonthlyRate.Min = CType(0, Long)
        Me.numMonthlyRate.Name = "numMonthlyRate"
        Me.numMonthlyRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMonthlyRate.Size = New System.Drawing.Size(80, 20)
        Me.numMonthlyRate.TabIndex = 16
        Me.numMonthlyRate.Text = "0"
        Me.numMonthlyRate.TypeNumber = eTypeNumber.eCurrency
        Me.numMonthlyRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numTotalMonths
        '
        Me.numTotalMonths.Decimals = 0
        Me.numTotalMonths.Location = New System.Drawing.Point(200, 116)
        Me.numTotalMonths.Max = CType(999999999, Long)
        Me.numTotalMonths.Min = CType(0, Long)
        Me.numTotalMonths.Name = "numTotalMonths"
        Me.numTotalMonths.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalMonths.Size = New System.Drawing.Size(60, 20)
        Me.numTotalMonths.TabIndex = 17
        Me.numTotalMonths.Text = "0"
        Me.numTotalMonths.TypeNumber = 5
        Me.numTotalMonths.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numMonthlyCost
        '
        Me.numMonthlyCost.Decimals = 2
        Me.numMonthlyCost.Location = New System.Drawing.Point(280, 116)
        Me.numMonthlyCost.Max = CType(999999999, Long)
        Me.numMonthlyCost.Min = CType(0, Long)
        Me.numMonthlyCost.Name = "numMonthlyCost"
        Me.numMonthlyCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMonthlyCost.Size = New System.Drawing.Size(90, 20)
        Me.numMonthlyCost.TabIndex = 18
        Me.numMonthlyCost.Text = "0"
        Me.numMonthlyCost.TypeNumber = eTypeNumber.eCurrency
        Me.numMonthlyCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 148)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(36, 13)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Total:"
        '
        'numTotalCost
        '
        Me.numTotalCost.Decimals = 2
        Me.numTotalCost.Location = New System.Drawing.Point(280, 144)
        Me.numTotalCost.Max = CType(999999999, Long)
        Me.numTotalCost.Min = CType(0, Long)
        Me.numTotalCost.Name = "numTotalCost"
        Me.numTotalCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalCost.Size = New System.Drawing.Size(90, 20)
        Me.numTotalCost.TabIndex = 20
        Me.numTotalCost.Text = "0"
        Me.numTotalCost.TypeNumber = eTypeNumber.eCurrency
        Me.numTotalCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(16, 176)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(54, 13)
        Me.Label24.TabIndex = 21
        Me.Label24.Text = "Discount:"
        '
        'numDiscountPercent
        '
        Me.numDiscountPercent.Decimals = 2
        Me.numDiscountPercent.Location = New System.Drawing.Point(110, 172)
        Me.numDiscountPercent.Max = CType(999999999, Long)
        Me.numDiscountPercent.Min = CType(0, Long)
        Me.numDiscountPercent.Name = "numDiscountPercent"
        Me.numDiscountPercent.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDiscountPercent.Size = New System.Drawing.Size(80, 20)
        Me.numDiscountPercent.TabIndex = 22
        Me.numDiscountPercent.Text = "0"
        Me.numDiscountPercent.TypeNumber = eTypeNumber.ePercent
        Me.numDiscountPercent.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numDiscountCost
        '
        Me.numDiscountCost.Decimals = 2
        Me.numDiscountCost.Location = New System.Drawing.Point(280, 172)
        Me.numDiscountCost.Max = CType(999999999, Long)
        Me.numDiscountCost.Min = CType(0, Long)
        Me.numDiscountCost.Name = "numDiscountCost"
        Me.numDiscountCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDiscountCost.Size = New System.Drawing.Size(90, 20)
        Me.numDiscountCost.TabIndex = 23
        Me.numDiscountCost.Text = "0"
        Me.numDiscountCost.TypeNumber = eTypeNumber.eCurrency
        Me.numDiscountCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 204)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 13)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "Net:"
        '
        'numNetCost
        '
        Me.numNetCost.Decimals = 2
        Me.numNetCost.Location = New System.Drawing.Point(280, 200)
        Me.numNetCost.Max = CType(999999999, Long)
        Me.numNetCost.Min = CType(0, Long)
        Me.numNetCost.Name = "numNetCost"
        Me.numNetCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNetCost.Size = New System.Drawing.Size(90, 20)
        Me.numNetCost.TabIndex = 25
        Me.numNetCost.Text = "0"
        Me.numNetCost.TypeNumber = eTypeNumber.eCurrency
        Me.numNetCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.numHourlyRate, Me.numTotalHours, Me.numHourlyCost, Me.Label20, Me.numDailyRate, Me.numTotalDays, Me.numDailyCost, Me.Label21, Me.numWeeklyRate, Me.numTotalWeeks, Me.numWeeklyCost, Me.Label22, Me.numMonthlyRate, Me.numTotalMonths, Me.numMonthlyCost, Me.Label23, Me.numTotalCost, Me.Label24, Me.numDiscountPercent, Me.numDiscountCost, Me.Label25, Me.numNetCost})
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(568, 282)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Charges"
        Me.TabPage2.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2})
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(576, 308)
        Me.TabControl1.TabIndex = 0
        '
        'frmTrackerHistoryTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 332)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.Name = "frmTrackerHistoryTable"
        Me.Tag = "frmStandard"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grpPeriod.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
