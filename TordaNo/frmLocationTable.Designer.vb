Partial Class frmLocationTable

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFax As FWControls.FWPhone
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As FWControls.FWPhone
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtContact As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As FWControls.FWTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLocationCode As FWControls.FWTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkShop As FWControls.FWCheckBox
    Friend WithEvents chkInventory As FWControls.FWCheckBox
    Friend WithEvents txtAddress As FWControls.FWNotes
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFax = New FWControls.FWPhone()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPhone = New FWControls.FWPhone()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEmail = New FWControls.FWTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtContact = New FWControls.FWTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCompanyName = New FWControls.FWTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLocationCode = New FWControls.FWTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkActive = New FWControls.FWCheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkShop = New FWControls.FWCheckBox()
        Me.chkInventory = New FWControls.FWCheckBox()
        Me.txtAddress = New FWControls.FWNotes()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 16)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Fax Number:"
        '
        'txtFax
        '
        Me.txtFax.Decimals = 0
        Me.txtFax.Enabled = False
        Me.txtFax.Location = New System.Drawing.Point(100, 136)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(80, 20)
        Me.txtFax.TabIndex = 9
        Me.txtFax.Text = ""
        Me.txtFax.TypeNumber = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Phone Number:"
        '
        'txtPhone
        '
        Me.txtPhone.Decimals = 0
        Me.txtPhone.Enabled = False
        Me.txtPhone.Location = New System.Drawing.Point(100, 108)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtPhone.TabIndex = 7
        Me.txtPhone.Text = ""
        Me.txtPhone.TypeNumber = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Enabled = False
        Me.txtEmail.Location = New System.Drawing.Point(112, 172)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(208, 20)
        Me.txtEmail.TabIndex = 9
        Me.txtEmail.Text = ""
        Me.txtEmail.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Contact:"
        '
        'txtContact
        '
        Me.txtContact.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContact.Enabled = False
        Me.txtContact.Location = New System.Drawing.Point(112, 144)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(208, 20)
        Me.txtContact.TabIndex = 7
        Me.txtContact.Text = ""
        Me.txtContact.TrimLength = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Address:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Company Name:"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCompanyName.Enabled = False
        Me.txtCompanyName.Location = New System.Drawing.Point(112, 52)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(208, 20)
        Me.txtCompanyName.TabIndex = 3
        Me.txtCompanyName.Text = ""
        Me.txtCompanyName.TrimLength = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Location Code:"
        '
        'txtLocationCode
        '
        Me.txtLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLocationCode.Enabled = False
        Me.txtLocationCode.Location = New System.Drawing.Point(112, 20)
        Me.txtLocationCode.Name = "txtLocationCode"
        Me.txtLocationCode.Size = New System.Drawing.Size(208, 20)
        Me.txtLocationCode.TabIndex = 1
        Me.txtLocationCode.Text = ""
        Me.txtLocationCode.TrimLength = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.chkActive)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.chkShop)
        Me.GroupBox1.Controls.Add(Me.chkInventory)
        Me.GroupBox1.Controls.Add(Me.txtPhone)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtFax)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Location = New System.Drawing.Point(340, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 176)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Status"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Inventory:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Shop:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(100, 28)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 16)
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Yes"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Active:"
        '
        'chkShop
        '
        Me.chkShop.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkShop.Location = New System.Drawing.Point(100, 56)
        Me.chkShop.Name = "chkShop"
        Me.chkShop.Size = New System.Drawing.Size(52, 16)
        Me.chkShop.TabIndex = 3
        Me.chkShop.Text = "Yes"
        '
        'chkInventory
        '
        Me.chkInventory.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkInventory.Location = New System.Drawing.Point(100, 84)
        Me.chkInventory.Name = "chkInventory"
        Me.chkInventory.Size = New System.Drawing.Size(52, 16)
        Me.chkInventory.TabIndex = 5
        Me.chkInventory.Text = "Yes"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(112, 80)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddress.Size = New System.Drawing.Size(208, 56)
        Me.txtAddress.TabIndex = 5
        Me.txtAddress.Text = ""
        Me.txtAddress.TrimLength = 120
        '
        'frmLocationTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(566, 219)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtLocationCode)
        Me.Name = "frmLocationTable"
        Me.Tag = "frmStandard"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
