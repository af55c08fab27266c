<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTypeFluidCodeTable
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkFluidConsumptionRpt As FWControls.FWCheckBox
    Friend WithEvents chkFuelTaxRpt As FWControls.FWCheckBox
    Friend WithEvents cmbUnitOfMeasure As FWControls.FWComboBox
    Friend WithEvents cmbFluidCategory As FWControls.FWComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTypeFluidCode As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkActive As FWControls.FWCheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkFluidConsumptionRpt = New FWControls.FWCheckBox
        Me.chkFuelTaxRpt = New FWControls.FWCheckBox
        Me.cmbUnitOfMeasure = New FWControls.FWComboBox
        Me.cmbFluidCategory = New FWControls.FWComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTypeFluidCode = New FWControls.FWTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Fluid Consumption Report:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Fuel Tax Report:"
        '
        'chkFluidConsumptionRpt
        '
        Me.chkFluidConsumptionRpt.Location = New System.Drawing.Point(164, 176)
        Me.chkFluidConsumptionRpt.Name = "chkFluidConsumptionRpt"
        Me.chkFluidConsumptionRpt.Size = New System.Drawing.Size(48, 20)
        Me.chkFluidConsumptionRpt.TabIndex = 11
        Me.chkFluidConsumptionRpt.Text = "Yes"
        '
        'chkFuelTaxRpt
        '
        Me.chkFuelTaxRpt.Location = New System.Drawing.Point(164, 144)
        Me.chkFuelTaxRpt.Name = "chkFuelTaxRpt"
        Me.chkFuelTaxRpt.Size = New System.Drawing.Size(48, 20)
        Me.chkFuelTaxRpt.TabIndex = 9
        Me.chkFuelTaxRpt.Text = "Yes"
        '
        'cmbUnitOfMeasure
        '
        Me.cmbUnitOfMeasure.Location = New System.Drawing.Point(164, 112)
        Me.cmbUnitOfMeasure.Name = "cmbUnitOfMeasure"
        Me.cmbUnitOfMeasure.Size = New System.Drawing.Size(208, 21)
        Me.cmbUnitOfMeasure.TabIndex = 7
        '
        'cmbFluidCategory
        '
        Me.cmbFluidCategory.Location = New System.Drawing.Point(164, 80)
        Me.cmbFluidCategory.Name = "cmbFluidCategory"
        Me.cmbFluidCategory.Size = New System.Drawing.Size(208, 21)
        Me.cmbFluidCategory.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Fluid Category"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Unit of Measure:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Type Fluid Code:"
        '
        'txtTypeFluidCode
        '
        Me.txtTypeFluidCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTypeFluidCode.Enabled = False
        Me.txtTypeFluidCode.Location = New System.Drawing.Point(164, 16)
        Me.txtTypeFluidCode.Name = "txtTypeFluidCode"
        Me.txtTypeFluidCode.Size = New System.Drawing.Size(208, 20)
        Me.txtTypeFluidCode.TabIndex = 1
        Me.txtTypeFluidCode.Text = ""
        Me.txtTypeFluidCode.TrimLength = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Active:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(164, 48)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(48, 20)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'frmTypeFluidCodeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(402, 219)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.chkActive, Me.Label5, Me.Label4, Me.chkFluidConsumptionRpt, Me.chkFuelTaxRpt, Me.cmbUnitOfMeasure, Me.cmbFluidCategory, Me.Label3, Me.Label2, Me.Label1, Me.txtTypeFluidCode})
        Me.Name = "frmTypeFluidCodeTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
