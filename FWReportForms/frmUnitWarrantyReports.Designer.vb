<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitWarrantyReports
    Inherits FWReportForms.frmRptStandard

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

    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSelectReport As FWControls.FWComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numMiles As FWControls.FWNumber
    Friend WithEvents numHours As FWControls.FWNumber
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numDays As FWControls.FWNumber

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lookFirstCode = New FWControls.FWLookUp()
        Me.lookLastCode = New FWControls.FWLookUp()
        Me.lblFirstCode = New System.Windows.Forms.Label()
        Me.lblLastCode = New System.Windows.Forms.Label()
        Me.lblSortOrder = New System.Windows.Forms.Label()
        Me.cmbSortOrder = New FWControls.FWComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbSelectReport = New FWControls.FWComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.numMiles = New FWControls.FWNumber()
        Me.numHours = New FWControls.FWNumber()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numDays = New FWControls.FWNumber()
        Me.SuspendLayout()
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(116, 80)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.SecurityID = 0
        Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.SystemID = 0
        Me.lookFirstCode.TabIndex = 5
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(116, 112)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.SecurityID = 0
        Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.SystemID = 0
        Me.lookLastCode.TabIndex = 7
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(20, 84)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 4
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(20, 116)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 6
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(20, 52)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
        Me.lblSortOrder.TabIndex = 2
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(116, 48)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(292, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 3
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
        Me.cmbSelectReport.Location = New System.Drawing.Point(116, 16)
        Me.cmbSelectReport.Name = "cmbSelectReport"
        Me.cmbSelectReport.Size = New System.Drawing.Size(292, 21)
        Me.cmbSelectReport.Sorted = True
        Me.cmbSelectReport.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 180)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Miles Till Expire:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Days Till Expire:"
        '
        'numMiles
        '
        Me.numMiles.Decimals = 0
        Me.numMiles.Location = New System.Drawing.Point(116, 176)
        Me.numMiles.Max = CType(999999999, Long)
        Me.numMiles.Min = CType(-999999999, Long)
        Me.numMiles.Name = "numMiles"
        Me.numMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMiles.Size = New System.Drawing.Size(68, 20)
        Me.numMiles.TabIndex = 11
        Me.numMiles.Text = "$0"
        Me.numMiles.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numHours
        '
        Me.numHours.Decimals = 0
        Me.numHours.Location = New System.Drawing.Point(116, 208)
        Me.numHours.Max = CType(999999999, Long)
        Me.numHours.Min = CType(-999999999, Long)
        Me.numHours.Name = "numHours"
        Me.numHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHours.Size = New System.Drawing.Size(68, 20)
        Me.numHours.TabIndex = 13
        Me.numHours.Text = "$0"
        Me.numHours.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Hours Till Expire:"
        '
        'numDays
        '
        Me.numDays.Decimals = 0
        Me.numDays.Location = New System.Drawing.Point(116, 144)
        Me.numDays.Max = CType(999999999, Long)
        Me.numDays.Min = CType(-999999999, Long)
        Me.numDays.Name = "numDays"
        Me.numDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays.Size = New System.Drawing.Size(68, 20)
        Me.numDays.TabIndex = 9
        Me.numDays.Text = "$0"
        Me.numDays.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmUnitWarrantyReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(450, 267)
        Me.Controls.Add(Me.numDays)
        Me.Controls.Add(Me.numHours)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.numMiles)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.lookLastCode)
        Me.Controls.Add(Me.lookFirstCode)
        Me.Controls.Add(Me.cmbSelectReport)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Name = "frmUnitWarrantyReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
