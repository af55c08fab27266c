Partial Public Class frmUnitPMScheduleTable
    Inherits frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
    Friend WithEvents chkActivePMs As FWControls.FWCheckBox
    Friend WithEvents txtStatusCode As FWControls.FWTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents groupNextService As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents numNextOther As FWControls.FWNumber
    Friend WithEvents numNextGallons As FWControls.FWNumber
    Friend WithEvents dNextDate As FWControls.FWDate
    Friend WithEvents numNextHours As FWControls.FWNumber
    Friend WithEvents numNextMiles As FWControls.FWNumber
    Friend WithEvents groupLastService As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numLastOther As FWControls.FWNumber
    Friend WithEvents numLastGallons As FWControls.FWNumber
    Friend WithEvents dLastDate As FWControls.FWDate
    Friend WithEvents numLastHours As FWControls.FWNumber
    Friend WithEvents numLastMiles As FWControls.FWNumber
    Friend WithEvents groupServiceInterval As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numServiceOther As FWControls.FWNumber
    Friend WithEvents numServiceGallons As FWControls.FWNumber
    Friend WithEvents numServiceDays As FWControls.FWNumber
    Friend WithEvents numServiceHours As FWControls.FWNumber
    Friend WithEvents numServiceMiles As FWControls.FWNumber
    Friend WithEvents cmbServiceLevel As FWControls.FWComboBox
    Friend WithEvents cmbTypeSchedule As FWControls.FWComboBox
    Friend WithEvents cmbFrequency As FWControls.FWComboBox
    Friend WithEvents lookRepairCode As FWControls.FWLookUp
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents Label23 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkActiveUnit = New FWControls.FWCheckBox
        Me.chkActivePMs = New FWControls.FWCheckBox
        Me.txtStatusCode = New FWControls.FWTextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.groupNextService = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.numNextOther = New FWControls.FWNumber
        Me.numNextGallons = New FWControls.FWNumber
        Me.dNextDate = New FWControls.FWDate
        Me.numNextHours = New FWControls.FWNumber
        Me.numNextMiles = New FWControls.FWNumber
        Me.groupLastService = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.numLastOther = New FWControls.FWNumber
        Me.numLastGallons = New FWControls.FWNumber
        Me.dLastDate = New FWControls.FWDate
        Me.numLastHours = New FWControls.FWNumber
        Me.numLastMiles = New FWControls.FWNumber
        Me.groupServiceInterval = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.numServiceOther = New FWControls.FWNumber
        Me.numServiceGallons = New FWControls.FWNumber
        Me.numServiceDays = New FWControls.FWNumber
        Me.numServiceHours = New FWControls.FWNumber
        Me.numServiceMiles = New FWControls.FWNumber
        Me.cmbServiceLevel = New FWControls.FWComboBox
        Me.cmbTypeSchedule = New FWControls.FWComboBox
        Me.cmbFrequency = New FWControls.FWComboBox
        Me.lookRepairCode = New FWControls.FWLookUp
        Me.lookUnitID = New FWControls.FWLookUp
        Me.Label23 = New System.Windows.Forms.Label
        Me.groupNextService.SuspendLayout()
        Me.groupLastService.SuspendLayout()
        Me.groupServiceInterval.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(324, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Active Unit:"
        '
        'chkActiveUnit
        '
        Me.chkActiveUnit.Location = New System.Drawing.Point(416, 12)
        Me.chkActiveUnit.Name = "chkActiveUnit"
        Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
        Me.chkActiveUnit.TabIndex = 3
        Me.chkActiveUnit.Text = "Yes"
        '
        'chkActivePMs
        '
        Me.chkActivePMs.Enabled = False
        Me.chkActivePMs.Location = New System.Drawing.Point(416, 48)
        Me.chkActivePMs.Name = "chkActivePMs"
        Me.chkActivePMs.Size = New System.Drawing.Size(48, 16)
        Me.chkActivePMs.TabIndex = 7
        Me.chkActivePMs.Text = "Yes"
        '
        'txtStatusCode
        '
        Me.txtStatusCode.Location = New System.Drawing.Point(108, 44)
        Me.txtStatusCode.Name = "txtStatusCode"
        Me.txtStatusCode.Size = New System.Drawing.Size(206, 20)
        Me.txtStatusCode.TabIndex = 5
        Me.txtStatusCode.Text = ""
        Me.txtStatusCode.TrimLength = 30
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(24, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 13)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Status Code:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Service Level:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(324, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Type Schedule:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Frequency:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Repair Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'groupNextService
        '
        Me.groupNextService.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label20, Me.Label19, Me.Label18, Me.Label17, Me.Label16, Me.numNextOther, Me.numNextGallons, Me.dNextDate, Me.numNextHours, Me.numNextMiles})
        Me.groupNextService.Location = New System.Drawing.Point(396, 168)
        Me.groupNextService.Name = "groupNextService"
        Me.groupNextService.Size = New System.Drawing.Size(169, 164)
        Me.groupNextService.TabIndex = 18
        Me.groupNextService.TabStop = False
        Me.groupNextService.Text = "Next Service"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(20, 136)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "Other:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(20, 108)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Gallons:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 80)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Date:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(20, 52)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Hours:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(20, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Miles:"
        '
        'numNextOther
        '
        Me.numNextOther.Decimals = 0
        Me.numNextOther.Location = New System.Drawing.Point(76, 132)
        Me.numNextOther.Max = 999999999
        Me.numNextOther.Min = -999999999
        Me.numNextOther.Name = "numNextOther"
        Me.numNextOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNextOther.Size = New System.Drawing.Size(76, 20)
        Me.numNextOther.TabIndex = 9
        Me.numNextOther.Text = "0"
        Me.numNextOther.TypeNumber = eTypeNumber.eGeneral
        Me.numNextOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numNextGallons
        '
        Me.numNextGallons.Decimals = 0
        Me.numNextGallons.Location = New System.Drawing.Point(76, 104)
        Me.numNextGallons.Max = 999999999
        Me.numNextGallons.Min = -999999999
        Me.numNextGallons.Name = "numNextGallons"
        Me.numNextGallons.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNextGallons.Size = New System.Drawing.Size(76, 20)
        Me.numNextGallons.TabIndex = 7
        Me.numNextGallons.Text = "0"
        Me.numNextGallons.TypeNumber = eTypeNumber.eGeneral
        Me.numNextGallons.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dNextDate
        '
        Me.dNextDate.Location = New System.Drawing.Point(76, 76)
        Me.dNextDate.Name = "dNextDate"
        Me.dNextDate.Size = New System.Drawing.Size(70, 20)
        Me.dNextDate.TabIndex = 5
        Me.dNextDate.Text = ""
        '
        'numNextHours
        '
        Me.numNextHours.Decimals = 0
        Me.numNextHours.Location = New System.Drawing.Point(76, 48)
        Me.numNextHours.Max = 999999999
        Me.numNextHours.Min = -999999999
        Me.numNextHours.Name = "numNextHours"
        Me.numNextHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNextHours.Size = New System.Drawing.Size(76, 20)
        Me.numNextHours.TabIndex = 3
        Me.numNextHours.Text = "0"
        Me.numNextHours.TypeNumber = eTypeNumber.eGeneral
        Me.numNextHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numNextMiles
        '
        Me.numNextMiles.Decimals = 0
        Me.numNextMiles.Location = New System.Drawing.Point(76, 20)
        Me.numNextMiles.Max = 999999999
        Me.numNextMiles.Min = -999999999
        Me.numNextMiles.Name = "numNextMiles"
        Me.numNextMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNextMiles.Size = New System.Drawing.Size(76, 20)
        Me.numNextMiles.TabIndex = 1
        Me.numNextMiles.Text = "0"
        Me.numNextMiles.TypeNumber = eTypeNumber.eGeneral
        Me.numNextMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'groupLastService
        '
        Me.groupLastService.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label15, Me.Label14, Me.Label13, Me.Label12, Me.Label11, Me.numLastOther, Me.numLastGallons, Me.dLastDate, Me.numLastHours, Me.numLastMiles})
        Me.groupLastService.Location = New System.Drawing.Point(208, 168)
        Me.groupLastService.Name = "groupLastService"
        Me.groupLastService.Size = New System.Drawing.Size(169, 164)
        Me.groupLastService.TabIndex = 17
        Me.groupLastService.TabStop = False
        Me.groupLastService.Text = "Last Service"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Other:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 108)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Gallons:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Date:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Hours:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Miles:"
        '
        'numLastOther
        '
        Me.numLastOther.Decimals = 0
        Me.numLastOther.Location = New System.Drawing.Point(72, 132)
        Me.numLastOther.Max = 999999999
        Me.numLastOther.Min = -999999999
        Me.numLastOther.Name = "numLastOther"
        Me.numLastOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastOther.Size = New System.Drawing.Size(76, 20)
        Me.numLastOther.TabIndex = 9
        Me.numLastOther.Text = "0"
        Me.numLastOther.TypeNumber = eTypeNumber.eGeneral
        Me.numLastOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numLastGallons
        '
        Me.numLastGallons.Decimals = 0
        Me.numLastGallons.Location = New System.Drawing.Point(72, 104)
        Me.numLastGallons.Max = 999999999
        Me.numLastGallons.Min = -999999999
        Me.numLastGallons.Name = "numLastGallons"
        Me.numLastGallons.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastGallons.Size = New System.Drawing.Size(76, 20)
        Me.numLastGallons.TabIndex = 7
        Me.numLastGallons.Text = "0"
        Me.numLastGallons.TypeNumber = eTypeNumber.eGeneral
        Me.numLastGallons.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(72, 76)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 5
        Me.dLastDate.Text = ""
        '
        'numLastHours
        '
        Me.numLastHours.Decimals = 0
        Me.numLastHours.Location = New System.Drawing.Point(72, 48)
        Me.numLastHours.Max = 999999999
        Me.numLastHours.Min = -999999999
        Me.numLastHours.Name = "numLastHours"
        Me.numLastHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastHours.Size = New System.Drawing.Size(76, 20)
        Me.numLastHours.TabIndex = 3
        Me.numLastHours.Text = "0"
        Me.numLastHours.TypeNumber = eTypeNumber.eGeneral
        Me.numLastHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numLastMiles
        '
        Me.numLastMiles.Decimals = 0
        Me.numLastMiles.Location = New System.Drawing.Point(72, 20)
        Me.numLastMiles.Max = 999999999
        Me.numLastMiles.Min = -999999999
        Me.numLastMiles.Name = "numLastMiles"
        Me.numLastMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLastMiles.Size = New System.Drawing.Size(76, 20)
        Me.numLastMiles.TabIndex = 1
        Me.numLastMiles.Text = "0"
        Me.numLastMiles.TypeNumber = eTypeNumber.eGeneral
        Me.numLastMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'groupServiceInterval
        '
        Me.groupServiceInterval.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label10, Me.Label9, Me.Label8, Me.Label7, Me.Label6, Me.numServiceOther, Me.numServiceGallons, Me.numServiceDays, Me.numServiceHours, Me.numServiceMiles})
        Me.groupServiceInterval.Location = New System.Drawing.Point(24, 168)
        Me.groupServiceInterval.Name = "groupServiceInterval"
        Me.groupServiceInterval.Size = New System.Drawing.Size(169, 164)
        Me.groupServiceInterval.TabIndex = 16
        Me.groupServiceInterval.TabStop = False
        Me.groupServiceInterval.Text = "Service Interval"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Other:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 108)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Gallons:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Days:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Hours:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Miles:"
        '
        'numServiceOther
        '
        Me.numServiceOther.Decimals = 0
        Me.numServiceOther.Location = New System.Drawing.Point(72, 132)
        Me.numServiceOther.Max = 999999999
        Me.numServiceOther.Min = -999999999
        Me.numServiceOther.Name = "numServiceOther"
        Me.numServiceOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceOther.Size = New System.Drawing.Size(76, 20)
        Me.numServiceOther.TabIndex = 9
        Me.numServiceOther.Text = "0"
        Me.numServiceOther.TypeNumber = eTypeNumber.eGeneral
        Me.numServiceOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numServiceGallons
        '
        Me.numServiceGallons.Decimals = 0
        Me.numServiceGallons.Location = New System.Drawing.Point(72, 104)
        Me.numServiceGallons.Max = 999999999
        Me.numServiceGallons.Min = -999999999
        Me.numServiceGallons.Name = "numServiceGallons"
        Me.numServiceGallons.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceGallons.Size = New System.Drawing.Size(76, 20)
        Me.numServiceGallons.TabIndex = 7
        Me.numServiceGallons.Text = "0"
        Me.numServiceGallons.TypeNumber = eTypeNumber.eGeneral
        Me.numServiceGallons.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numServiceDays
        '
        Me.numServiceDays.Decimals = 0
        Me.numServiceDays.Location = New System.Drawing.Point(72, 76)
        Me.numServiceDays.Max = 999999999
        Me.numServiceDays.Min = -999999999
        Me.numServiceDays.Name = "numServiceDays"
        Me.numServiceDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceDays.Size = New System.Drawing.Size(76, 20)
        Me.numServiceDays.TabIndex = 5
        Me.numServiceDays.Text = "0"
        Me.numServiceDays.TypeNumber = eTypeNumber.eGeneral
        Me.numServiceDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numServiceHours
        '
        Me.numServiceHours.Decimals = 0
        Me.numServiceHours.Location = New System.Drawing.Point(72, 48)
        Me.numServiceHours.Max = 999999999
        Me.numServiceHours.Min = -999999999
        Me.numServiceHours.Name = "numServiceHours"
        Me.numServiceHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceHours.Size = New System.Drawing.Size(76, 20)
        Me.numServiceHours.TabIndex = 3
        Me.numServiceHours.Text = "0"
        Me.numServiceHours.TypeNumber = eTypeNumber.eGeneral
        Me.numServiceHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numServiceMiles
        '
        Me.numServiceMiles.Decimals = 0
        Me.numServiceMiles.Location = New System.Drawing.Point(72, 20)
        Me.numServiceMiles.Max = 999999999
        Me.numServiceMiles.Min = -999999999
        Me.numServiceMiles.Name = "numServiceMiles"
        Me.numServiceMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceMiles.Size = New System.Drawing.Size(76, 20)
        Me.numServiceMiles.TabIndex = 1
        Me.numServiceMiles.Text = "0"
        Me.numServiceMiles.TypeNumber = eTypeNumber.eGeneral
        Me.numServiceMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'cmbServiceLevel
        '
        Me.cmbServiceLevel.Location = New System.Drawing.Point(108, 132)
        Me.cmbServiceLevel.Name = "cmbServiceLevel"
        Me.cmbServiceLevel.Size = New System.Drawing.Size(284, 21)
        Me.cmbServiceLevel.TabIndex = 15
        '
        'cmbTypeSchedule
        '
        Me.cmbTypeSchedule.Location = New System.Drawing.Point(416, 100)
        Me.cmbTypeSchedule.Name = "cmbTypeSchedule"
        Me.cmbTypeSchedule.Size = New System.Drawing.Size(148, 21)
        Me.cmbTypeSchedule.TabIndex = 13
        '
        'cmbFrequency
        '
        Me.cmbFrequency.Location = New System.Drawing.Point(108, 100)
        Me.cmbFrequency.Name = "cmbFrequency"
        Me.cmbFrequency.Size = New System.Drawing.Size(148, 21)
        Me.cmbFrequency.TabIndex = 11
        '
        'lookRepairCode
        '
        Me.lookRepairCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookRepairCode.Location = New System.Drawing.Point(108, 72)
        Me.lookRepairCode.Name = "lookRepairCode"
        Me.lookRepairCode.PrimaryKey = 1
        Me.lookRepairCode.Size = New System.Drawing.Size(206, 20)
        Me.lookRepairCode.TabIndex = 9
        Me.lookRepairCode.TableName = ""
        Me.lookRepairCode.Text = ""
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Location = New System.Drawing.Point(108, 16)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.Size = New System.Drawing.Size(103, 20)
        Me.lookUnitID.TabIndex = 1
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(324, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(66, 13)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Active PM's:"
        '
        'frmUnitPMScheduleTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(586, 343)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label23, Me.Label21, Me.chkActiveUnit, Me.chkActivePMs, Me.txtStatusCode, Me.Label22, Me.Label5, Me.Label4, Me.Label3, Me.Label2, Me.Label1, Me.groupNextService, Me.groupLastService, Me.groupServiceInterval, Me.cmbServiceLevel, Me.cmbTypeSchedule, Me.cmbFrequency, Me.lookRepairCode, Me.lookUnitID})
        Me.Name = "frmUnitPMScheduleTable"
        Me.Tag = "frmStandard"
        Me.groupNextService.ResumeLayout(False)
        Me.groupLastService.ResumeLayout(False)
        Me.groupServiceInterval.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
