Partial Class frmJobCodeTable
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
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As FWControls.FWTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtNightPhone As FWControls.FWPhone
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFax As FWControls.FWPhone
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As FWControls.FWPhone
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtContact As FWControls.FWTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCountry As FWControls.FWTextBox
    Friend WithEvents txtPostalCode As FWControls.FWTextBox
    Friend WithEvents txtState As FWControls.FWTextBox
    Friend WithEvents txtCity As FWControls.FWTextBox
    Friend WithEvents txtAddress2 As FWControls.FWTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddress1 As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As FWControls.FWNotes
    Friend WithEvents lookCustomerCode As FWControls.FWLookUp
    Friend WithEvents txtJobCode As FWControls.FWTextBox
    Friend WithEvents txtCellPhone As FWControls.FWPhone
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numDiscount As FWControls.FWNumber

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtEmail = New FWControls.FWTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCellPhone = New FWControls.FWPhone
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtNightPhone = New FWControls.FWPhone
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFax = New FWControls.FWPhone
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPhone = New FWControls.FWPhone
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lookCustomerCode = New FWControls.FWLookUp
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtContact = New FWControls.FWTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCountry = New FWControls.FWTextBox
        Me.txtPostalCode = New FWControls.FWTextBox
        Me.txtState = New FWControls.FWTextBox
        Me.txtCity = New FWControls.FWTextBox
        Me.txtAddress2 = New FWControls.FWTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAddress1 = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtJobCode = New FWControls.FWTextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtNotes = New FWControls.FWNotes
        Me.Label1 = New System.Windows.Forms.Label
        Me.numDiscount = New FWControls.FWNumber
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2})
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(564, 272)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label13, Me.txtEmail, Me.GroupBox1, Me.Label6, Me.lookCustomerCode, Me.Label5, Me.txtContact, Me.Label4, Me.txtCountry, Me.txtPostalCode, Me.txtState, Me.txtCity, Me.txtAddress2, Me.Label3, Me.txtAddress1, Me.Label2, Me.txtJobCode})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(556, 246)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General Information"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 208)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Location = New System.Drawing.Point(104, 208)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(208, 20)
        Me.txtEmail.TabIndex = 15
        Me.txtEmail.Text = ""
        Me.txtEmail.TrimLength = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.numDiscount, Me.Label1, Me.txtCellPhone, Me.Label10, Me.chkActive, Me.Label16, Me.txtNightPhone, Me.Label9, Me.txtFax, Me.Label8, Me.txtPhone, Me.Label7})
        Me.GroupBox1.Location = New System.Drawing.Point(340, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 220)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Info."
        '
        'txtCellPhone
        '
        Me.txtCellPhone.Decimals = 0
        Me.txtCellPhone.Location = New System.Drawing.Point(96, 136)
        Me.txtCellPhone.Name = "txtCellPhone"
        Me.txtCellPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtCellPhone.TabIndex = 9
        Me.txtCellPhone.Text = ""
        Me.txtCellPhone.TypeNumber = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Cell Phone:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(96, 24)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 24)
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Yes"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Active:"
        '
        'txtNightPhone
        '
        Me.txtNightPhone.Decimals = 0
        Me.txtNightPhone.Location = New System.Drawing.Point(96, 108)
        Me.txtNightPhone.Name = "txtNightPhone"
        Me.txtNightPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtNightPhone.TabIndex = 7
        Me.txtNightPhone.Text = ""
        Me.txtNightPhone.TypeNumber = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Night Phone:"
        '
        'txtFax
        '
        Me.txtFax.Decimals = 0
        Me.txtFax.Location = New System.Drawing.Point(96, 80)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(80, 20)
        Me.txtFax.TabIndex = 5
        Me.txtFax.Text = ""
        Me.txtFax.TypeNumber = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Fax:"
        '
        'txtPhone
        '
        Me.txtPhone.Decimals = 0
        Me.txtPhone.Location = New System.Drawing.Point(96, 52)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtPhone.TabIndex = 3
        Me.txtPhone.Text = ""
        Me.txtPhone.TypeNumber = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Phone:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Customer Code:"
        '
        'lookCustomerCode
        '
        Me.lookCustomerCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookCustomerCode.Filter = ""
        Me.lookCustomerCode.Location = New System.Drawing.Point(104, 40)
        Me.lookCustomerCode.Name = "lookCustomerCode"
        Me.lookCustomerCode.PrimaryKey = 1
        Me.lookCustomerCode.Size = New System.Drawing.Size(208, 20)
        Me.lookCustomerCode.SortOrder = ""
        Me.lookCustomerCode.TabIndex = 3
        Me.lookCustomerCode.TableName = ""
        Me.lookCustomerCode.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Contact:"
        '
        'txtContact
        '
        Me.txtContact.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContact.Location = New System.Drawing.Point(104, 180)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(208, 20)
        Me.txtContact.TabIndex = 13
        Me.txtContact.Text = ""
        Me.txtContact.TrimLength = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Country:"
        '
        'txtCountry
        '
        Me.txtCountry.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCountry.Location = New System.Drawing.Point(104, 152)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(80, 20)
        Me.txtCountry.TabIndex = 11
        Me.txtCountry.Text = ""
        Me.txtCountry.TrimLength = 30
        '
        'txtPostalCode
        '
        Me.txtPostalCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPostalCode.Location = New System.Drawing.Point(244, 124)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(68, 20)
        Me.txtPostalCode.TabIndex = 9
        Me.txtPostalCode.Text = ""
        Me.txtPostalCode.TrimLength = 30
        '
        'txtState
        '
        Me.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtState.Location = New System.Drawing.Point(208, 124)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(28, 20)
        Me.txtState.TabIndex = 8
        Me.txtState.Text = ""
        Me.txtState.TrimLength = 30
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Location = New System.Drawing.Point(104, 124)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.TabIndex = 7
        Me.txtCity.Text = ""
        Me.txtCity.TrimLength = 30
        '
        'txtAddress2
        '
        Me.txtAddress2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress2.Location = New System.Drawing.Point(104, 96)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(208, 20)
        Me.txtAddress2.TabIndex = 6
        Me.txtAddress2.Text = ""
        Me.txtAddress2.TrimLength = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Address:"
        '
        'txtAddress1
        '
        Me.txtAddress1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress1.Location = New System.Drawing.Point(104, 68)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(208, 20)
        Me.txtAddress1.TabIndex = 5
        Me.txtAddress1.Text = ""
        Me.txtAddress1.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Job Code:"
        '
        'txtJobCode
        '
        Me.txtJobCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtJobCode.Location = New System.Drawing.Point(104, 12)
        Me.txtJobCode.Name = "txtJobCode"
        Me.txtJobCode.Size = New System.Drawing.Size(208, 20)
        Me.txtJobCode.TabIndex = 1
        Me.txtJobCode.Text = ""
        Me.txtJobCode.TrimLength = 30
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtNotes})
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(556, 246)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Notes"
        Me.TabPage2.Visible = False
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(16, 12)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(524, 220)
        Me.txtNotes.TabIndex = 0
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Discount:"
        '
        'numDiscount
        '
        Me.numDiscount.Decimals = 0
        Me.numDiscount.Location = New System.Drawing.Point(96, 164)
        Me.numDiscount.Max = CType(999999999, Long)
        Me.numDiscount.Min = CType(-999999999, Long)
        Me.numDiscount.Name = "numDiscount"
        Me.numDiscount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDiscount.Size = New System.Drawing.Size(60, 20)
        Me.numDiscount.TabIndex = 11
        Me.numDiscount.Text = "$0"
        Me.numDiscount.TypeNumber = eTypeNumber.eCurrency
        Me.numDiscount.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmJobCodeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(586, 299)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.Name = "frmJobCodeTable"
        Me.Tag = "frmStandard"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
