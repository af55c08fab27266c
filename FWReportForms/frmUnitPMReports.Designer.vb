Partial Class frmUnitPMReports

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lookFirstCode = New FWControls.FWLookUp
        Me.lookLastCode = New FWControls.FWLookUp
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.lblSelectReport = New System.Windows.Forms.Label
        Me.cmbReportLevel = New FWControls.FWComboBox
        Me.lblSortOrder = New System.Windows.Forms.Label
        Me.cmbSortOrder = New FWControls.FWComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSelectReport = New FWControls.FWComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbFilter = New FWControls.FWComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.numMiles = New FWControls.FWNumber
        Me.numHours = New FWControls.FWNumber
        Me.Label4 = New System.Windows.Forms.Label
        Me.numGallons = New FWControls.FWNumber
        Me.Label5 = New System.Windows.Forms.Label
        Me.numDays = New FWControls.FWNumber
        Me.Label6 = New System.Windows.Forms.Label
        Me.numOther = New FWControls.FWNumber
        Me.Label7 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(104, 144)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.SecurityID = 0
        Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.SystemID = 0
        Me.lookFirstCode.TabIndex = 9
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(104, 172)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.SecurityID = 0
        Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.SystemID = 0
        Me.lookLastCode.TabIndex = 11
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(20, 148)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 8
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(20, 176)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 10
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(20, 52)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
        Me.lblSelectReport.TabIndex = 2
        Me.lblSelectReport.Text = "Report Level:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportLevel.Location = New System.Drawing.Point(104, 48)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(292, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 3
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(20, 84)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
        Me.lblSortOrder.TabIndex = 4
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(104, 80)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(292, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select Report:"
        '
        'cmbSelectReport
        '
        Me.cmbSelectReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectReport.Location = New System.Drawing.Point(104, 16)
        Me.cmbSelectReport.Name = "cmbSelectReport"
        Me.cmbSelectReport.Size = New System.Drawing.Size(292, 21)
        Me.cmbSelectReport.Sorted = True
        Me.cmbSelectReport.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(20, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Filter:"
        '
        'cmbFilter
        '
        Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter.Location = New System.Drawing.Point(104, 112)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(292, 21)
        Me.cmbFilter.Sorted = True
        Me.cmbFilter.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Miles Till Due:"
        '
        'numMiles
        '
        Me.numMiles.Decimals = 0
        Me.numMiles.Location = New System.Drawing.Point(104, 204)
        Me.numMiles.Max = CType(999999999, Long)
        Me.numMiles.Min = CType(-999999999, Long)
        Me.numMiles.Name = "numMiles"
        Me.numMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMiles.Size = New System.Drawing.Size(68, 20)
        Me.numMiles.TabIndex = 13
        Me.numMiles.Text = "$0"
        Me.numMiles.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numHours
        '
        Me.numHours.Decimals = 0
        Me.numHours.Location = New System.Drawing.Point(104, 236)
        Me.numHours.Max = CType(999999999, Long)
        Me.numHours.Min = CType(-999999999, Long)
        Me.numHours.Name = "numHours"
        Me.numHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHours.Size = New System.Drawing.Size(68, 20)
        Me.numHours.TabIndex = 15
        Me.numHours.Text = "$0"
        Me.numHours.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Hours Till Due:"
        '
        'numGallons
        '
        Me.numGallons.Decimals = 0
        Me.numGallons.Location = New System.Drawing.Point(104, 300)
        Me.numGallons.Max = CType(999999999, Long)
        Me.numGallons.Min = CType(-999999999, Long)
        Me.numGallons.Name = "numGallons"
        Me.numGallons.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numGallons.Size = New System.Drawing.Size(68, 20)
        Me.numGallons.TabIndex = 19
        Me.numGallons.Text = "$0"
        Me.numGallons.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numGallons.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 304)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Gallons Till Due:"
        '
        'numDays
        '
        Me.numDays.Decimals = 0
        Me.numDays.Location = New System.Drawing.Point(104, 268)
        Me.numDays.Max = CType(999999999, Long)
        Me.numDays.Min = CType(-999999999, Long)
        Me.numDays.Name = "numDays"
        Me.numDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays.Size = New System.Drawing.Size(68, 20)
        Me.numDays.TabIndex = 17
        Me.numDays.Text = "$0"
        Me.numDays.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 272)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Days Till Due:"
        '
        'numOther
        '
        Me.numOther.Decimals = 0
        Me.numOther.Location = New System.Drawing.Point(104, 332)
        Me.numOther.Max = CType(999999999, Long)
        Me.numOther.Min = CType(-999999999, Long)
        Me.numOther.Name = "numOther"
        Me.numOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numOther.Size = New System.Drawing.Size(68, 20)
        Me.numOther.TabIndex = 21
        Me.numOther.Text = "$0"
        Me.numOther.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 336)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 16)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Other Till Due:"
        '
        'frmUnitPMReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(414, 387)
        Me.Controls.Add(Me.numOther)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.numGallons)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.numDays)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.numHours)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.numMiles)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbFilter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lblSelectReport)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.cmbSelectReport)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Controls.Add(Me.cmbReportLevel)
        Me.Controls.Add(Me.lookLastCode)
        Me.Controls.Add(Me.lookFirstCode)
        Me.Name = "frmUnitPMReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents cmbReportLevel As FWControls.FWComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSelectReport As FWControls.FWComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFilter As FWControls.FWComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numMiles As FWControls.FWNumber
    Friend WithEvents numHours As FWControls.FWNumber
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numGallons As FWControls.FWNumber
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numDays As FWControls.FWNumber
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numOther As FWControls.FWNumber
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
