Partial Class frmVendorCodeTable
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

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lookTermsCode As FWControls.FWLookUp
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtVendorNumber As FWControls.FWTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtVendorPO As FWControls.FWTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numLaborRate As FWControls.FWNumber
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFederalID As FWControls.FWTextBox
    Friend WithEvents txtNightPhone As FWControls.FWPhone
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFax As FWControls.FWPhone
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As FWControls.FWPhone
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As FWControls.FWTextBox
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVendorName As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVendorCode As FWControls.FWTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As FWControls.FWNotes
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents numPartsTaxRate As FWControls.FWNumber
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numLaborTaxRate As FWControls.FWNumber
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label15 = New System.Windows.Forms.Label
        Me.lookTermsCode = New FWControls.FWLookUp
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtVendorNumber = New FWControls.FWTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtVendorPO = New FWControls.FWTextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.numPartsTaxRate = New FWControls.FWNumber
        Me.Label11 = New System.Windows.Forms.Label
        Me.numLaborRate = New FWControls.FWNumber
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtFederalID = New FWControls.FWTextBox
        Me.txtNightPhone = New FWControls.FWPhone
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFax = New FWControls.FWPhone
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPhone = New FWControls.FWPhone
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtEmail = New FWControls.FWTextBox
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtVendorName = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtVendorCode = New FWControls.FWTextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtNotes = New FWControls.FWNotes
        Me.Label17 = New System.Windows.Forms.Label
        Me.numLaborTaxRate = New FWControls.FWNumber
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
        Me.TabControl1.Size = New System.Drawing.Size(580, 348)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label15, Me.lookTermsCode, Me.GroupBox1, Me.Label6, Me.txtEmail, Me.Label5, Me.txtContact, Me.Label4, Me.txtCountry, Me.txtPostalCode, Me.txtState, Me.txtCity, Me.txtAddress2, Me.Label3, Me.txtAddress1, Me.Label1, Me.txtVendorName, Me.Label2, Me.txtVendorCode})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(572, 322)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Vendor"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 280)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 13)
        Me.Label15.TabIndex = 16
        Me.Label15.Text = "Terms:"
        '
        'lookTermsCode
        '
        Me.lookTermsCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTermsCode.Filter = ""
        Me.lookTermsCode.Location = New System.Drawing.Point(92, 276)
        Me.lookTermsCode.Name = "lookTermsCode"
        Me.lookTermsCode.PrimaryKey = 1
        Me.lookTermsCode.SecurityID = 0
        Me.lookTermsCode.Size = New System.Drawing.Size(208, 20)
        Me.lookTermsCode.SortOrder = ""
        Me.lookTermsCode.TabIndex = 17
        Me.lookTermsCode.TableName = ""
        Me.lookTermsCode.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label17, Me.numLaborTaxRate, Me.Label16, Me.chkActive, Me.Label14, Me.txtVendorNumber, Me.Label13, Me.txtVendorPO, Me.Label12, Me.numPartsTaxRate, Me.Label11, Me.numLaborRate, Me.Label10, Me.txtFederalID, Me.txtNightPhone, Me.Label9, Me.txtFax, Me.Label8, Me.txtPhone, Me.Label7})
        Me.GroupBox1.Location = New System.Drawing.Point(332, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 304)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Misc."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Active:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(108, 24)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 16)
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Yes"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 140)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Vendor #:"
        '
        'txtVendorNumber
        '
        Me.txtVendorNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorNumber.Location = New System.Drawing.Point(108, 136)
        Me.txtVendorNumber.Name = "txtVendorNumber"
        Me.txtVendorNumber.Size = New System.Drawing.Size(108, 20)
        Me.txtVendorNumber.TabIndex = 9
        Me.txtVendorNumber.Text = ""
        Me.txtVendorNumber.TrimLength = 30
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 196)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Vendor PO:"
        '
        'txtVendorPO
        '
        Me.txtVendorPO.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorPO.Location = New System.Drawing.Point(108, 192)
        Me.txtVendorPO.Name = "txtVendorPO"
        Me.txtVendorPO.Size = New System.Drawing.Size(108, 20)
        Me.txtVendorPO.TabIndex = 13
        Me.txtVendorPO.Text = ""
        Me.txtVendorPO.TrimLength = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 252)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Parts Tax  Rate:"
        '
        'numPartsTaxRate
        '
        Me.numPartsTaxRate.Decimals = 0
        Me.numPartsTaxRate.Location = New System.Drawing.Point(108, 248)
        Me.numPartsTaxRate.Max = 999999999
        Me.numPartsTaxRate.Min = -999999999
        Me.numPartsTaxRate.Name = "numPartsTaxRate"
        Me.numPartsTaxRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPartsTaxRate.Size = New System.Drawing.Size(68, 20)
        Me.numPartsTaxRate.TabIndex = 17
        Me.numPartsTaxRate.Text = "$0"
        Me.numPartsTaxRate.TypeNumber = eTypeNumber.eGeneral
        Me.numPartsTaxRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 224)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Labor Rate:"
        '
        'numLaborRate
        '
        Me.numLaborRate.Decimals = 0
        Me.numLaborRate.Location = New System.Drawing.Point(108, 220)
        Me.numLaborRate.Max = 999999999
        Me.numLaborRate.Min = -999999999
        Me.numLaborRate.Name = "numLaborRate"
        Me.numLaborRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLaborRate.Size = New System.Drawing.Size(68, 20)
        Me.numLaborRate.TabIndex = 15
        Me.numLaborRate.Text = "$0"
        Me.numLaborRate.TypeNumber = eTypeNumber.eGeneral
        Me.numLaborRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Federal ID:"
        '
        'txtFederalID
        '
        Me.txtFederalID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFederalID.Location = New System.Drawing.Point(108, 164)
        Me.txtFederalID.Name = "txtFederalID"
        Me.txtFederalID.Size = New System.Drawing.Size(108, 20)
        Me.txtFederalID.TabIndex = 11
        Me.txtFederalID.Text = ""
        Me.txtFederalID.TrimLength = 30
        '
        'txtNightPhone
        '
        Me.txtNightPhone.Decimals = 0
        Me.txtNightPhone.Location = New System.Drawing.Point(108, 108)
        Me.txtNightPhone.Name = "txtNightPhone"
        Me.txtNightPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtNightPhone.TabIndex = 7
        Me.txtNightPhone.Text = ""
        Me.txtNightPhone.TypeNumber = eTypeNumber.eGeneral
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Night Phone:"
        '
        'txtFax
        '
        Me.txtFax.Decimals = 0
        Me.txtFax.Location = New System.Drawing.Point(108, 80)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(80, 20)
        Me.txtFax.TabIndex = 5
        Me.txtFax.Text = ""
        Me.txtFax.TypeNumber = eTypeNumber.eGeneral
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Fax:"
        '
        'txtPhone
        '
        Me.txtPhone.Decimals = 0
        Me.txtPhone.Location = New System.Drawing.Point(108, 52)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtPhone.TabIndex = 3
        Me.txtPhone.Text = ""
        Me.txtPhone.TypeNumber = eTypeNumber.eGeneral
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Phone:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 244)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Location = New System.Drawing.Point(92, 240)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(208, 20)
        Me.txtEmail.TabIndex = 15
        Me.txtEmail.Text = ""
        Me.txtEmail.TrimLength = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Contact:"
        '
        'txtContact
        '
        Me.txtContact.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContact.Location = New System.Drawing.Point(92, 208)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(208, 20)
        Me.txtContact.TabIndex = 13
        Me.txtContact.Text = ""
        Me.txtContact.TrimLength = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 172)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Country:"
        '
        'txtCountry
        '
        Me.txtCountry.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCountry.Location = New System.Drawing.Point(92, 168)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(96, 20)
        Me.txtCountry.TabIndex = 11
        Me.txtCountry.Text = ""
        Me.txtCountry.TrimLength = 30
        '
        'txtPostalCode
        '
        Me.txtPostalCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPostalCode.Location = New System.Drawing.Point(232, 140)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(68, 20)
        Me.txtPostalCode.TabIndex = 9
        Me.txtPostalCode.Text = ""
        Me.txtPostalCode.TrimLength = 30
        '
        'txtState
        '
        Me.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtState.Location = New System.Drawing.Point(196, 140)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(28, 20)
        Me.txtState.TabIndex = 8
        Me.txtState.Text = ""
        Me.txtState.TrimLength = 30
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Location = New System.Drawing.Point(92, 140)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(96, 20)
        Me.txtCity.TabIndex = 7
        Me.txtCity.Text = ""
        Me.txtCity.TrimLength = 30
        '
        'txtAddress2
        '
        Me.txtAddress2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress2.Location = New System.Drawing.Point(92, 112)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(208, 20)
        Me.txtAddress2.TabIndex = 6
        Me.txtAddress2.Text = ""
        Me.txtAddress2.TrimLength = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Address:"
        '
        'txtAddress1
        '
        Me.txtAddress1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress1.Location = New System.Drawing.Point(92, 84)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(208, 20)
        Me.txtAddress1.TabIndex = 5
        Me.txtAddress1.Text = ""
        Me.txtAddress1.TrimLength = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name:"
        '
        'txtVendorName
        '
        Me.txtVendorName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorName.Location = New System.Drawing.Point(92, 48)
        Me.txtVendorName.Name = "txtVendorName"
        Me.txtVendorName.Size = New System.Drawing.Size(208, 20)
        Me.txtVendorName.TabIndex = 3
        Me.txtVendorName.Text = ""
        Me.txtVendorName.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Vendor Code:"
        '
        'txtVendorCode
        '
        Me.txtVendorCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorCode.Location = New System.Drawing.Point(92, 16)
        Me.txtVendorCode.Name = "txtVendorCode"
        Me.txtVendorCode.Size = New System.Drawing.Size(208, 20)
        Me.txtVendorCode.TabIndex = 1
        Me.txtVendorCode.Text = ""
        Me.txtVendorCode.TrimLength = 30
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtNotes})
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(572, 318)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Notes"
        Me.TabPage2.Visible = False
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(16, 16)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(540, 284)
        Me.txtNotes.TabIndex = 0
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 280)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 13)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Labor Tax  Rate:"
        '
        'numLaborTaxRate
        '
        Me.numLaborTaxRate.Decimals = 0
        Me.numLaborTaxRate.Location = New System.Drawing.Point(108, 276)
        Me.numLaborTaxRate.Max = 999999999
        Me.numLaborTaxRate.Min = -999999999
        Me.numLaborTaxRate.Name = "numLaborTaxRate"
        Me.numLaborTaxRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLaborTaxRate.Size = New System.Drawing.Size(68, 20)
        Me.numLaborTaxRate.TabIndex = 19
        Me.numLaborTaxRate.Text = "$0"
        Me.numLaborTaxRate.TypeNumber = eTypeNumber.eGeneral
        Me.numLaborTaxRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmVendorCodeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(602, 371)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.Name = "frmVendorCodeTable"
        Me.Tag = "frmStandard"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
