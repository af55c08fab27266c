<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTankCodeTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents txtTankCode As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookTypeFluidCode As FWControls.FWLookUp
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lookLocationCode As FWControls.FWLookUp
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lookPartCode As FWControls.FWLookUp
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As FWControls.FWTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numQtyOnHand As FWControls.FWNumber
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numPartCost As FWControls.FWNumber

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTankCode = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lookTypeFluidCode = New FWControls.FWLookUp
        Me.Label4 = New System.Windows.Forms.Label
        Me.lookLocationCode = New FWControls.FWLookUp
        Me.Label5 = New System.Windows.Forms.Label
        Me.lookPartCode = New FWControls.FWLookUp
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDescription = New FWControls.FWTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.numQtyOnHand = New FWControls.FWNumber
        Me.Label8 = New System.Windows.Forms.Label
        Me.numPartCost = New FWControls.FWNumber
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tank Code:"
        '
        'txtTankCode
        '
        Me.txtTankCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTankCode.Enabled = False
        Me.txtTankCode.Location = New System.Drawing.Point(132, 20)
        Me.txtTankCode.Name = "txtTankCode"
        Me.txtTankCode.Size = New System.Drawing.Size(208, 20)
        Me.txtTankCode.TabIndex = 1
        Me.txtTankCode.Text = ""
        Me.txtTankCode.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Active:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(132, 44)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(48, 24)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Type Fluid Code:"
        '
        'lookTypeFluidCode
        '
        Me.lookTypeFluidCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTypeFluidCode.Location = New System.Drawing.Point(132, 76)
        Me.lookTypeFluidCode.Name = "lookTypeFluidCode"
        Me.lookTypeFluidCode.PrimaryKey = 1
        Me.lookTypeFluidCode.Size = New System.Drawing.Size(208, 20)
        Me.lookTypeFluidCode.TabIndex = 5
        Me.lookTypeFluidCode.TableName = ""
        Me.lookTypeFluidCode.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Location Code:"
        '
        'lookLocationCode
        '
        Me.lookLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLocationCode.Location = New System.Drawing.Point(132, 104)
        Me.lookLocationCode.Name = "lookLocationCode"
        Me.lookLocationCode.PrimaryKey = 1
        Me.lookLocationCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLocationCode.TabIndex = 7
        Me.lookLocationCode.TableName = ""
        Me.lookLocationCode.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Part Code:"
        '
        'lookPartCode
        '
        Me.lookPartCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPartCode.Location = New System.Drawing.Point(132, 132)
        Me.lookPartCode.Name = "lookPartCode"
        Me.lookPartCode.PrimaryKey = 1
        Me.lookPartCode.Size = New System.Drawing.Size(208, 20)
        Me.lookPartCode.TabIndex = 9
        Me.lookPartCode.TableName = ""
        Me.lookPartCode.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDescription.Enabled = False
        Me.txtDescription.Location = New System.Drawing.Point(132, 160)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(208, 20)
        Me.txtDescription.TabIndex = 11
        Me.txtDescription.Text = ""
        Me.txtDescription.TrimLength = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Qty On Hand:"
        '
        'numQtyOnHand
        '
        Me.numQtyOnHand.Decimals = 0
        Me.numQtyOnHand.Enabled = False
        Me.numQtyOnHand.Location = New System.Drawing.Point(132, 188)
        Me.numQtyOnHand.Max = CType(999999999, Long)
        Me.numQtyOnHand.Min = CType(-999999999, Long)
        Me.numQtyOnHand.Name = "numQtyOnHand"
        Me.numQtyOnHand.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQtyOnHand.Size = New System.Drawing.Size(84, 20)
        Me.numQtyOnHand.TabIndex = 13
        Me.numQtyOnHand.Text = "0"
        Me.numQtyOnHand.TypeNumber = eTypeNumber.eCurrency
        Me.numQtyOnHand.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 220)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Part Cost:"
        '
        'numPartCost
        '
        Me.numPartCost.Decimals = 0
        Me.numPartCost.Enabled = False
        Me.numPartCost.Location = New System.Drawing.Point(132, 216)
        Me.numPartCost.Max = CType(999999999, Long)
        Me.numPartCost.Min = CType(-999999999, Long)
        Me.numPartCost.Name = "numPartCost"
        Me.numPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numPartCost.TabIndex = 15
        Me.numPartCost.Text = "0"
        Me.numPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmTankCodeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(366, 252)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.txtTankCode, Me.chkActive, Me.lookTypeFluidCode, Me.lookLocationCode, Me.lookPartCode, Me.txtDescription, Me.numQtyOnHand, Me.numPartCost})
        Me.Name = "frmTankCodeTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
