<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitStatisticsTable
    Inherits TordaNo.frmStandard

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numLaborCost As FWControls.FWNumber
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numPartCost As FWControls.FWNumber
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents numOtherFluidQty As FWControls.FWNumber
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents numOtherFluidCost As FWControls.FWNumber
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents numHydraulicQty As FWControls.FWNumber
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numHydraulicCost As FWControls.FWNumber
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numDifferentialQty As FWControls.FWNumber
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents numDifferentialCost As FWControls.FWNumber
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numTransmissionQty As FWControls.FWNumber
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numTransmissionCost As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numOilQty As FWControls.FWNumber
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents numOilCost As FWControls.FWNumber
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numFuelQty As FWControls.FWNumber
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numFuelCost As FWControls.FWNumber
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents numRevenue As FWControls.FWNumber
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents numDownMinutes As FWControls.FWNumber
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents numOther As FWControls.FWNumber
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents numHours As FWControls.FWNumber
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents numMiles As FWControls.FWNumber
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dFirstofMonth As FWControls.FWDate
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numAccountingCost As FWControls.FWNumber
    Friend WithEvents numOtherCost As FWControls.FWNumber

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lookUnitID = New FWControls.FWLookUp
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.numOtherCost = New FWControls.FWNumber
        Me.Label3 = New System.Windows.Forms.Label
        Me.numLaborCost = New FWControls.FWNumber
        Me.Label14 = New System.Windows.Forms.Label
        Me.numPartCost = New FWControls.FWNumber
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label23 = New System.Windows.Forms.Label
        Me.numOtherFluidQty = New FWControls.FWNumber
        Me.Label24 = New System.Windows.Forms.Label
        Me.numOtherFluidCost = New FWControls.FWNumber
        Me.Label16 = New System.Windows.Forms.Label
        Me.numHydraulicQty = New FWControls.FWNumber
        Me.Label17 = New System.Windows.Forms.Label
        Me.numHydraulicCost = New FWControls.FWNumber
        Me.Label13 = New System.Windows.Forms.Label
        Me.numDifferentialQty = New FWControls.FWNumber
        Me.Label15 = New System.Windows.Forms.Label
        Me.numDifferentialCost = New FWControls.FWNumber
        Me.Label11 = New System.Windows.Forms.Label
        Me.numTransmissionQty = New FWControls.FWNumber
        Me.Label12 = New System.Windows.Forms.Label
        Me.numTransmissionCost = New FWControls.FWNumber
        Me.Label9 = New System.Windows.Forms.Label
        Me.numOilQty = New FWControls.FWNumber
        Me.Label10 = New System.Windows.Forms.Label
        Me.numOilCost = New FWControls.FWNumber
        Me.Label8 = New System.Windows.Forms.Label
        Me.numFuelQty = New FWControls.FWNumber
        Me.Label7 = New System.Windows.Forms.Label
        Me.numFuelCost = New FWControls.FWNumber
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label6 = New System.Windows.Forms.Label
        Me.numAccountingCost = New FWControls.FWNumber
        Me.Label22 = New System.Windows.Forms.Label
        Me.numRevenue = New FWControls.FWNumber
        Me.Label21 = New System.Windows.Forms.Label
        Me.numDownMinutes = New FWControls.FWNumber
        Me.Label20 = New System.Windows.Forms.Label
        Me.numOther = New FWControls.FWNumber
        Me.Label18 = New System.Windows.Forms.Label
        Me.numHours = New FWControls.FWNumber
        Me.Label19 = New System.Windows.Forms.Label
        Me.numMiles = New FWControls.FWNumber
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Label25 = New System.Windows.Forms.Label
        Me.chkActiveUnit = New FWControls.FWCheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dFirstofMonth = New FWControls.FWDate
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Filter = ""
        Me.lookUnitID.Location = New System.Drawing.Point(152, 12)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = CType(1, Long)
        Me.lookUnitID.Size = New System.Drawing.Size(104, 20)
        Me.lookUnitID.SortOrder = ""
        Me.lookUnitID.TabIndex = 1
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.numOtherCost, Me.Label3, Me.numLaborCost, Me.Label14, Me.numPartCost})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(460, 214)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "RO Costs"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(136, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Other Cost:"
        '
        'numOtherCost
        '
        Me.numOtherCost.Decimals = 0
        Me.numOtherCost.Location = New System.Drawing.Point(216, 88)
        Me.numOtherCost.Max = CType(999999999, Long)
        Me.numOtherCost.Min = CType(-999999999, Long)
        Me.numOtherCost.Name = "numOtherCost"
        Me.numOtherCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOtherCost.Size = New System.Drawing.Size(84, 20)
        Me.numOtherCost.TabIndex = 7
        Me.numOtherCost.Text = "$0"
        Me.numOtherCost.TypeNumber = eTypeNumber.eCurrency
        Me.numOtherCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(136, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Labor Cost:"
        '
        'numLaborCost
        '
        Me.numLaborCost.Decimals = 0
        Me.numLaborCost.Location = New System.Drawing.Point(216, 52)
        Me.numLaborCost.Max = CType(999999999, Long)
        Me.numLaborCost.Min = CType(-999999999, Long)
        Me.numLaborCost.Name = "numLaborCost"
        Me.numLaborCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLaborCost.Size = New System.Drawing.Size(84, 20)
        Me.numLaborCost.TabIndex = 3
        Me.numLaborCost.Text = "$0"
        Me.numLaborCost.TypeNumber = eTypeNumber.eCurrency
        Me.numLaborCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(136, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Part Cost:"
        '
        'numPartCost
        '
        Me.numPartCost.Decimals = 0
        Me.numPartCost.Location = New System.Drawing.Point(216, 16)
        Me.numPartCost.Max = CType(999999999, Long)
        Me.numPartCost.Min = CType(-999999999, Long)
        Me.numPartCost.Name = "numPartCost"
        Me.numPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numPartCost.TabIndex = 1
        Me.numPartCost.Text = "$0"
        Me.numPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label23, Me.numOtherFluidQty, Me.Label24, Me.numOtherFluidCost, Me.Label16, Me.numHydraulicQty, Me.Label17, Me.numHydraulicCost, Me.Label13, Me.numDifferentialQty, Me.Label15, Me.numDifferentialCost, Me.Label11, Me.numTransmissionQty, Me.Label12, Me.numTransmissionCost, Me.Label9, Me.numOilQty, Me.Label10, Me.numOilCost, Me.Label8, Me.numFuelQty, Me.Label7, Me.numFuelCost})
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(460, 214)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Fluid Costs"
        Me.TabPage2.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(244, 180)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(84, 13)
        Me.Label23.TabIndex = 22
        Me.Label23.Text = "Other Fluid Qty:"
        '
        'numOtherFluidQty
        '
        Me.numOtherFluidQty.Decimals = 0
        Me.numOtherFluidQty.Location = New System.Drawing.Point(340, 176)
        Me.numOtherFluidQty.Max = CType(999999999, Long)
        Me.numOtherFluidQty.Min = CType(-999999999, Long)
        Me.numOtherFluidQty.Name = "numOtherFluidQty"
        Me.numOtherFluidQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOtherFluidQty.Size = New System.Drawing.Size(84, 20)
        Me.numOtherFluidQty.TabIndex = 23
        Me.numOtherFluidQty.Text = "$0"
        Me.numOtherFluidQty.TypeNumber = eTypeNumber.eCurrency
        Me.numOtherFluidQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(16, 180)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 13)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "Other Fluid Cost:"
        '
        'numOtherFluidCost
        '
        Me.numOtherFluidCost.Decimals = 0
        Me.numOtherFluidCost.Location = New System.Drawing.Point(120, 176)
        Me.numOtherFluidCost.Max = CType(999999999, Long)
        Me.numOtherFluidCost.Min = CType(-999999999, Long)
        Me.numOtherFluidCost.Name = "numOtherFluidCost"
        Me.numOtherFluidCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOtherFluidCost.Size = New System.Drawing.Size(84, 20)
        Me.numOtherFluidCost.TabIndex = 21
        Me.numOtherFluidCost.Text = "$0"
        Me.numOtherFluidCost.TypeNumber = eTypeNumber.eCurrency
        Me.numOtherFluidCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(244, 148)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Hydraulic Qty:"
        '
        'numHydraulicQty
        '
        Me.numHydraulicQty.Decimals = 0
        Me.numHydraulicQty.Location = New System.Drawing.Point(340, 144)
        Me.numHydraulicQty.Max = CType(999999999, Long)
        Me.numHydraulicQty.Min = CType(-999999999, Long)
        Me.numHydraulicQty.Name = "numHydraulicQty"
        Me.numHydraulicQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHydraulicQty.Size = New System.Drawing.Size(84, 20)
        Me.numHydraulicQty.TabIndex = 19
        Me.numHydraulicQty.Text = "$0"
        Me.numHydraulicQty.TypeNumber = eTypeNumber.eCurrency
        Me.numHydraulicQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 148)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(81, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Hydraulic Cost:"
        '
        'numHydraulicCost
        '
        Me.numHydraulicCost.Decimals = 0
        Me.numHydraulicCost.Location = New System.Drawing.Point(120, 144)
        Me.numHydraulicCost.Max = CType(999999999, Long)
        Me.numHydraulicCost.Min = CType(-999999999, Long)
        Me.numHydraulicCost.Name = "numHydraulicCost"
        Me.numHydraulicCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHydraulicCost.Size = New System.Drawing.Size(84, 20)
        Me.numHydraulicCost.TabIndex = 17
        Me.numHydraulicCost.Text = "$0"
        Me.numHydraulicCost.TypeNumber = eTypeNumber.eCurrency
        Me.numHydraulicCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(244, 116)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Differential Qty:"
        '
        'numDifferentialQty
        '
        Me.numDifferentialQty.Decimals = 0
        Me.numDifferentialQty.Location = New System.Drawing.Point(340, 112)
        Me.numDifferentialQty.Max = CType(999999999, Long)
        Me.numDifferentialQty.Min = CType(-999999999, Long)
        Me.numDifferentialQty.Name = "numDifferentialQty"
        Me.numDifferentialQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDifferentialQty.Size = New System.Drawing.Size(84, 20)
        Me.numDifferentialQty.TabIndex = 15
        Me.numDifferentialQty.Text = "$0"
        Me.numDifferentialQty.TypeNumber = eTypeNumber.eCurrency
        Me.numDifferentialQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 116)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Differential Cost:"
        '
        'numDifferentialCost
        '
        Me.numDifferentialCost.Decimals = 0
        Me.numDifferentialCost.Location = New System.Drawing.Point(120, 112)
        Me.numDifferentialCost.Max = CType(999999999, Long)
        Me.numDifferentialCost.Min = CType(-999999999, Long)
        Me.numDifferentialCost.Name = "numDifferentialCost"
        Me.numDifferentialCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDifferentialCost.Size = New System.Drawing.Size(84, 20)
        Me.numDifferentialCost.TabIndex = 13
        Me.numDifferentialCost.Text = "$0"
        Me.numDifferentialCost.TypeNumber = eTypeNumber.eCurrency
        Me.numDifferentialCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(244, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Transmission Qty:"
        '
        'numTransmissionQty
        '
        Me.numTransmissionQty.Decimals = 0
        Me.numTransmissionQty.Location = New System.Drawing.Point(340, 80)
        Me.numTransmissionQty.Max = CType(999999999, Long)
        Me.numTransmissionQty.Min = CType(-999999999, Long)
        Me.numTransmissionQty.Name = "numTransmissionQty"
        Me.numTransmissionQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTransmissionQty.Size = New System.Drawing.Size(84, 20)
        Me.numTransmissionQty.TabIndex = 11
        Me.numTransmissionQty.Text = "$0"
        Me.numTransmissionQty.TypeNumber = eTypeNumber.eCurrency
        Me.numTransmissionQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Transmission Cost:"
        '
        'numTransmissionCost
        '
        Me.numTransmissionCost.Decimals = 0
        Me.numTransmissionCost.Location = New System.Drawing.Point(120, 80)
        Me.numTransmissionCost.Max = CType(999999999, Long)
        Me.numTransmissionCost.Min = CType(-999999999, Long)
        Me.numTransmissionCost.Name = "numTransmissionCost"
        Me.numTransmissionCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTransmissionCost.Size = New System.Drawing.Size(84, 20)
        Me.numTransmissionCost.TabIndex = 9
        Me.numTransmissionCost.Text = "$0"
        Me.numTransmissionCost.TypeNumber = eTypeNumber.eCurrency
        Me.numTransmissionCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(244, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Oil Qty:"
        '
        'numOilQty
        '
        Me.numOilQty.Decimals = 0
        Me.numOilQty.Location = New System.Drawing.Point(340, 48)
        Me.numOilQty.Max = CType(999999999, Long)
        Me.numOilQty.Min = CType(-999999999, Long)
        Me.numOilQty.Name = "numOilQty"
        Me.numOilQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOilQty.Size = New System.Drawing.Size(84, 20)
        Me.numOilQty.TabIndex = 7
        Me.numOilQty.Text = "$0"
        Me.numOilQty.TypeNumber = eTypeNumber.eCurrency
        Me.numOilQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Oil Cost:"
        '
        'numOilCost
        '
        Me.numOilCost.Decimals = 0
        Me.numOilCost.Location = New System.Drawing.Point(120, 48)
        Me.numOilCost.Max = CType(999999999, Long)
        Me.numOilCost.Min = CType(-999999999, Long)
        Me.numOilCost.Name = "numOilCost"
        Me.numOilCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOilCost.Size = New System.Drawing.Size(84, 20)
        Me.numOilCost.TabIndex = 5
        Me.numOilCost.Text = "$0"
        Me.numOilCost.TypeNumber = eTypeNumber.eCurrency
        Me.numOilCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(244, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Fuel Qty:"
        '
        'numFuelQty
        '
        Me.numFuelQty.Decimals = 0
        Me.numFuelQty.Location = New System.Drawing.Point(340, 16)
        Me.numFuelQty.Max = CType(999999999, Long)
        Me.numFuelQty.Min = CType(-999999999, Long)
        Me.numFuelQty.Name = "numFuelQty"
        Me.numFuelQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFuelQty.Size = New System.Drawing.Size(84, 20)
        Me.numFuelQty.TabIndex = 3
        Me.numFuelQty.Text = "$0"
        Me.numFuelQty.TypeNumber = eTypeNumber.eCurrency
        Me.numFuelQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Fuel Cost:"
        '
        'numFuelCost
        '
        Me.numFuelCost.Decimals = 0
        Me.numFuelCost.Location = New System.Drawing.Point(120, 16)
        Me.numFuelCost.Max = CType(999999999, Long)
        Me.numFuelCost.Min = CType(-999999999, Long)
        Me.numFuelCost.Name = "numFuelCost"
        Me.numFuelCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFuelCost.Size = New System.Drawing.Size(84, 20)
        Me.numFuelCost.TabIndex = 1
        Me.numFuelCost.Text = "$0"
        Me.numFuelCost.TypeNumber = eTypeNumber.eCurrency
        Me.numFuelCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.numAccountingCost, Me.Label22, Me.numRevenue, Me.Label21, Me.numDownMinutes, Me.Label20, Me.numOther, Me.Label18, Me.numHours, Me.Label19, Me.numMiles})
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(460, 214)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Other Stats"
        Me.TabPage3.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(132, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Accounting:"
        '
        'numAccountingCost
        '
        Me.numAccountingCost.Decimals = 0
        Me.numAccountingCost.Location = New System.Drawing.Point(212, 12)
        Me.numAccountingCost.Max = CType(999999999, Long)
        Me.numAccountingCost.Min = CType(-999999999, Long)
        Me.numAccountingCost.Name = "numAccountingCost"
        Me.numAccountingCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numAccountingCost.Size = New System.Drawing.Size(84, 20)
        Me.numAccountingCost.TabIndex = 1
        Me.numAccountingCost.Text = "$0"
        Me.numAccountingCost.TypeNumber = eTypeNumber.eCurrency
        Me.numAccountingCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(132, 176)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 13)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Revenue:"
        '
        'numRevenue
        '
        Me.numRevenue.Decimals = 0
        Me.numRevenue.Location = New System.Drawing.Point(212, 172)
        Me.numRevenue.Max = CType(999999999, Long)
        Me.numRevenue.Min = CType(-999999999, Long)
        Me.numRevenue.Name = "numRevenue"
        Me.numRevenue.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRevenue.Size = New System.Drawing.Size(84, 20)
        Me.numRevenue.TabIndex = 11
        Me.numRevenue.Text = "$0"
        Me.numRevenue.TypeNumber = eTypeNumber.eCurrency
        Me.numRevenue.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(132, 144)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(79, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Down Minutes:"
        '
        'numDownMinutes
        '
        Me.numDownMinutes.Decimals = 0
        Me.numDownMinutes.Location = New System.Drawing.Point(212, 140)
        Me.numDownMinutes.Max = CType(999999999, Long)
        Me.numDownMinutes.Min = CType(-999999999, Long)
        Me.numDownMinutes.Name = "numDownMinutes"
        Me.numDownMinutes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDownMinutes.Size = New System.Drawing.Size(84, 20)
        Me.numDownMinutes.TabIndex = 9
        Me.numDownMinutes.Text = "$0"
        Me.numDownMinutes.TypeNumber = eTypeNumber.eCurrency
        Me.numDownMinutes.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(132, 112)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Other:"
        '
        'numOther
        '
        Me.numOther.Decimals = 0
        Me.numOther.Location = New System.Drawing.Point(212, 108)
        Me.numOther.Max = CType(999999999, Long)
        Me.numOther.Min = CType(-999999999, Long)
        Me.numOther.Name = "numOther"
        Me.numOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOther.Size = New System.Drawing.Size(84, 20)
        Me.numOther.TabIndex = 7
        Me.numOther.Text = "$0"
        Me.numOther.TypeNumber = eTypeNumber.eCurrency
        Me.numOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(132, 80)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Hours:"
        '
        'numHours
        '
        Me.numHours.Decimals = 0
        Me.numHours.Location = New System.Drawing.Point(212, 76)
        Me.numHours.Max = CType(999999999, Long)
        Me.numHours.Min = CType(-999999999, Long)
        Me.numHours.Name = "numHours"
        Me.numHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHours.Size = New System.Drawing.Size(84, 20)
        Me.numHours.TabIndex = 5
        Me.numHours.Text = "$0"
        Me.numHours.TypeNumber = eTypeNumber.eCurrency
        Me.numHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(132, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(34, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Miles:"
        '
        'numMiles
        '
        Me.numMiles.Decimals = 0
        Me.numMiles.Location = New System.Drawing.Point(212, 44)
        Me.numMiles.Max = CType(999999999, Long)
        Me.numMiles.Min = CType(-999999999, Long)
        Me.numMiles.Name = "numMiles"
        Me.numMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMiles.Size = New System.Drawing.Size(84, 20)
        Me.numMiles.TabIndex = 3
        Me.numMiles.Text = "$0"
        Me.numMiles.TypeNumber = eTypeNumber.eCurrency
        Me.numMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3})
        Me.TabControl1.ItemSize = New System.Drawing.Size(57, 18)
        Me.TabControl1.Location = New System.Drawing.Point(16, 76)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(468, 240)
        Me.TabControl1.TabIndex = 8
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(292, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(61, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Active Unit:"
        '
        'chkActiveUnit
        '
        Me.chkActiveUnit.Location = New System.Drawing.Point(356, 12)
        Me.chkActiveUnit.Name = "chkActiveUnit"
        Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
        Me.chkActiveUnit.TabIndex = 3
        Me.chkActiveUnit.Text = "Yes"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(76, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "First of Month:"
        '
        'dFirstofMonth
        '
        Me.dFirstofMonth.Location = New System.Drawing.Point(152, 40)
        Me.dFirstofMonth.Name = "dFirstofMonth"
        Me.dFirstofMonth.Size = New System.Drawing.Size(70, 20)
        Me.dFirstofMonth.TabIndex = 5
        Me.dFirstofMonth.Text = "FwDate1"
        '
        'frmUnitStatisticsTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(502, 331)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dFirstofMonth, Me.Label2, Me.Label25, Me.Label1, Me.chkActiveUnit, Me.TabControl1, Me.lookUnitID})
        Me.Name = "frmUnitStatisticsTable"
        Me.Tag = "frmStandard"
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
