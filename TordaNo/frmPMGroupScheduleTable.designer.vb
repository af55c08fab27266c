<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPMGroupScheduleTable
    Inherits TordaNo.frmStandard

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

    Friend WithEvents numServiceOther As FWControls.FWNumber
    Friend WithEvents numServiceGallons As FWControls.FWNumber
    Friend WithEvents numServiceHours As FWControls.FWNumber
    Friend WithEvents numServiceMiles As FWControls.FWNumber
    Friend WithEvents numServiceDays As FWControls.FWNumber
    Friend WithEvents cmbServiceLevel As FWControls.FWComboBox
    Friend WithEvents cmbTypeSchedule As FWControls.FWComboBox
    Friend WithEvents cmbFrequency As FWControls.FWComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookRepairCode As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookPMGroupCode As FWControls.FWLookUp
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.numServiceOther = New FWControls.FWNumber
        Me.numServiceGallons = New FWControls.FWNumber
        Me.numServiceHours = New FWControls.FWNumber
        Me.numServiceMiles = New FWControls.FWNumber
        Me.numServiceDays = New FWControls.FWNumber
        Me.cmbServiceLevel = New FWControls.FWComboBox
        Me.cmbTypeSchedule = New FWControls.FWComboBox
        Me.cmbFrequency = New FWControls.FWComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lookRepairCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.lookPMGroupCode = New FWControls.FWLookUp
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'numServiceOther
        '
        Me.numServiceOther.Decimals = 0
        Me.numServiceOther.Location = New System.Drawing.Point(124, 268)
        Me.numServiceOther.Max = 999999999
        Me.numServiceOther.Min = -999999999
        Me.numServiceOther.Name = "numServiceOther"
        Me.numServiceOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceOther.Size = New System.Drawing.Size(64, 20)
        Me.numServiceOther.TabIndex = 19
        Me.numServiceOther.Text = "0"
        Me.numServiceOther.TypeNumber = eTypeNumber.eDouble
        Me.numServiceOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numServiceGallons
        '
        Me.numServiceGallons.Decimals = 0
        Me.numServiceGallons.Location = New System.Drawing.Point(124, 240)
        Me.numServiceGallons.Max = 999999999
        Me.numServiceGallons.Min = -999999999
        Me.numServiceGallons.Name = "numServiceGallons"
        Me.numServiceGallons.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceGallons.Size = New System.Drawing.Size(64, 20)
        Me.numServiceGallons.TabIndex = 17
        Me.numServiceGallons.Text = "0"
        Me.numServiceGallons.TypeNumber = eTypeNumber.eDouble
        Me.numServiceGallons.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numServiceHours
        '
        Me.numServiceHours.Decimals = 0
        Me.numServiceHours.Location = New System.Drawing.Point(124, 212)
        Me.numServiceHours.Max = 999999999
        Me.numServiceHours.Min = -999999999
        Me.numServiceHours.Name = "numServiceHours"
        Me.numServiceHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceHours.Size = New System.Drawing.Size(64, 20)
        Me.numServiceHours.TabIndex = 15
        Me.numServiceHours.Text = "0"
        Me.numServiceHours.TypeNumber = eTypeNumber.eDouble
        Me.numServiceHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numServiceMiles
        '
        Me.numServiceMiles.Decimals = 0
        Me.numServiceMiles.Location = New System.Drawing.Point(124, 184)
        Me.numServiceMiles.Max = 999999999
        Me.numServiceMiles.Min = -999999999
        Me.numServiceMiles.Name = "numServiceMiles"
        Me.numServiceMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceMiles.Size = New System.Drawing.Size(64, 20)
        Me.numServiceMiles.TabIndex = 13
        Me.numServiceMiles.Text = "0"
        Me.numServiceMiles.TypeNumber = eTypeNumber.eDouble
        Me.numServiceMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numServiceDays
        '
        Me.numServiceDays.Decimals = 0
        Me.numServiceDays.Location = New System.Drawing.Point(124, 156)
        Me.numServiceDays.Max = 999999999
        Me.numServiceDays.Min = -999999999
        Me.numServiceDays.Name = "numServiceDays"
        Me.numServiceDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numServiceDays.Size = New System.Drawing.Size(64, 20)
        Me.numServiceDays.TabIndex = 11
        Me.numServiceDays.Text = "0"
        Me.numServiceDays.TypeNumber = eTypeNumber.eDouble
        Me.numServiceDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'cmbServiceLevel
        '
        Me.cmbServiceLevel.Location = New System.Drawing.Point(124, 128)
        Me.cmbServiceLevel.Name = "cmbServiceLevel"
        Me.cmbServiceLevel.Size = New System.Drawing.Size(208, 21)
        Me.cmbServiceLevel.TabIndex = 9
        '
        'cmbTypeSchedule
        '
        Me.cmbTypeSchedule.Location = New System.Drawing.Point(124, 100)
        Me.cmbTypeSchedule.Name = "cmbTypeSchedule"
        Me.cmbTypeSchedule.Size = New System.Drawing.Size(208, 21)
        Me.cmbTypeSchedule.TabIndex = 7
        '
        'cmbFrequency
        '
        Me.cmbFrequency.Location = New System.Drawing.Point(124, 72)
        Me.cmbFrequency.Name = "cmbFrequency"
        Me.cmbFrequency.Size = New System.Drawing.Size(208, 21)
        Me.cmbFrequency.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 272)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Service Other:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 244)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Service Gallons:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 216)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Service Hours:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Service Days:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Service Level:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Type Schedule:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Frequency:"
        '
        'lookRepairCode
        '
        Me.lookRepairCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookRepairCode.Location = New System.Drawing.Point(124, 44)
        Me.lookRepairCode.Name = "lookRepairCode"
        Me.lookRepairCode.PrimaryKey = 1
        Me.lookRepairCode.Size = New System.Drawing.Size(208, 20)
        Me.lookRepairCode.TabIndex = 3
        Me.lookRepairCode.TableName = ""
        Me.lookRepairCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Repair Code:"
        '
        'lookPMGroupCode
        '
        Me.lookPMGroupCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPMGroupCode.Location = New System.Drawing.Point(124, 16)
        Me.lookPMGroupCode.Name = "lookPMGroupCode"
        Me.lookPMGroupCode.PrimaryKey = 1
        Me.lookPMGroupCode.Size = New System.Drawing.Size(208, 20)
        Me.lookPMGroupCode.TabIndex = 1
        Me.lookPMGroupCode.TableName = ""
        Me.lookPMGroupCode.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PM Group Code:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 188)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Service Miles:"
        '
        'frmPMGroupScheduleTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(362, 307)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.numServiceOther, Me.numServiceGallons, Me.numServiceHours, Me.numServiceMiles, Me.numServiceDays, Me.cmbServiceLevel, Me.cmbTypeSchedule, Me.cmbFrequency, Me.Label10, Me.Label9, Me.Label8, Me.Label6, Me.Label5, Me.Label4, Me.Label3, Me.lookRepairCode, Me.Label2, Me.lookPMGroupCode, Me.Label1, Me.Label7})
        Me.Name = "frmPMGroupScheduleTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub
End Class
