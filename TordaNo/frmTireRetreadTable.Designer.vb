<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTireRetreadTable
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
    Friend WithEvents lookTireCode As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookVendor As FWControls.FWLookUp
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dRetreadDate As FWControls.FWDate
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numRetreadCost As FWControls.FWNumber
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numRetreadMiles As FWControls.FWNumber
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRetreadInvoice As FWControls.FWTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRetreadNote As FWControls.FWTextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lookTireCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.lookVendor = New FWControls.FWLookUp
        Me.Label3 = New System.Windows.Forms.Label
        Me.dRetreadDate = New FWControls.FWDate
        Me.Label4 = New System.Windows.Forms.Label
        Me.numRetreadCost = New FWControls.FWNumber
        Me.Label5 = New System.Windows.Forms.Label
        Me.numRetreadMiles = New FWControls.FWNumber
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtRetreadInvoice = New FWControls.FWTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRetreadNote = New FWControls.FWTextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tire Code:"
        '
        'lookTireCode
        '
        Me.lookTireCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTireCode.Location = New System.Drawing.Point(104, 20)
        Me.lookTireCode.Name = "lookTireCode"
        Me.lookTireCode.PrimaryKey = 1
        Me.lookTireCode.Size = New System.Drawing.Size(104, 20)
        Me.lookTireCode.TabIndex = 1
        Me.lookTireCode.TableName = ""
        Me.lookTireCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Vendor Code:"
        '
        'lookVendor
        '
        Me.lookVendor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookVendor.Location = New System.Drawing.Point(104, 48)
        Me.lookVendor.Name = "lookVendor"
        Me.lookVendor.PrimaryKey = 1
        Me.lookVendor.Size = New System.Drawing.Size(208, 20)
        Me.lookVendor.TabIndex = 3
        Me.lookVendor.TableName = ""
        Me.lookVendor.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Retread Date:"
        '
        'dRetreadDate
        '
        Me.dRetreadDate.Location = New System.Drawing.Point(104, 76)
        Me.dRetreadDate.Name = "dRetreadDate"
        Me.dRetreadDate.Size = New System.Drawing.Size(70, 20)
        Me.dRetreadDate.TabIndex = 5
        Me.dRetreadDate.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Cost:"
        '
        'numRetreadCost
        '
        Me.numRetreadCost.Decimals = 0
        Me.numRetreadCost.Location = New System.Drawing.Point(104, 104)
        Me.numRetreadCost.Max = CType(999999999, Long)
        Me.numRetreadCost.Min = CType(-999999999, Long)
        Me.numRetreadCost.Name = "numRetreadCost"
        Me.numRetreadCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRetreadCost.Size = New System.Drawing.Size(84, 20)
        Me.numRetreadCost.TabIndex = 7
        Me.numRetreadCost.Text = "0"
        Me.numRetreadCost.TypeNumber = eTypeNumber.eCurrency
        Me.numRetreadCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Miles:"
        '
        'numRetreadMiles
        '
        Me.numRetreadMiles.Decimals = 0
        Me.numRetreadMiles.Location = New System.Drawing.Point(104, 132)
        Me.numRetreadMiles.Max = CType(999999999, Long)
        Me.numRetreadMiles.Min = CType(-999999999, Long)
        Me.numRetreadMiles.Name = "numRetreadMiles"
        Me.numRetreadMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numRetreadMiles.Size = New System.Drawing.Size(84, 20)
        Me.numRetreadMiles.TabIndex = 9
        Me.numRetreadMiles.Text = "0"
        Me.numRetreadMiles.TypeNumber = eTypeNumber.eCurrency
        Me.numRetreadMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Invoice:"
        '
        'txtRetreadInvoice
        '
        Me.txtRetreadInvoice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRetreadInvoice.Enabled = False
        Me.txtRetreadInvoice.Location = New System.Drawing.Point(104, 160)
        Me.txtRetreadInvoice.Name = "txtRetreadInvoice"
        Me.txtRetreadInvoice.Size = New System.Drawing.Size(108, 20)
        Me.txtRetreadInvoice.TabIndex = 11
        Me.txtRetreadInvoice.Text = ""
        Me.txtRetreadInvoice.TrimLength = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Notes:"
        '
        'txtRetreadNote
        '
        Me.txtRetreadNote.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRetreadNote.Enabled = False
        Me.txtRetreadNote.Location = New System.Drawing.Point(104, 188)
        Me.txtRetreadNote.Name = "txtRetreadNote"
        Me.txtRetreadNote.Size = New System.Drawing.Size(352, 20)
        Me.txtRetreadNote.TabIndex = 13
        Me.txtRetreadNote.Text = ""
        Me.txtRetreadNote.TrimLength = 30
        '
        'frmTireRetreadTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(480, 224)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.lookTireCode, Me.lookVendor, Me.dRetreadDate, Me.numRetreadCost, Me.numRetreadMiles, Me.txtRetreadInvoice, Me.txtRetreadNote})
        Me.Name = "frmTireRetreadTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
