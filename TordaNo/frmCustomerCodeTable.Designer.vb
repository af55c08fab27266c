<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerCodeTable
    Inherits TordaNo.frmStandard
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lookTerms As FWControls.FWLookUp
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As FWControls.FWTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFederalID As FWControls.FWTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerNumber As FWControls.FWTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerPO As FWControls.FWTextBox
    Friend WithEvents txtNightPhone As FWControls.FWPhone
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFax As FWControls.FWPhone
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As FWControls.FWPhone
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lookTax As FWControls.FWLookUp
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lookPriceLevel As FWControls.FWLookUp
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
    Friend WithEvents txtCustomerName As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerCode As FWControls.FWTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As FWControls.FWNotes

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label15 = New System.Windows.Forms.Label
        Me.lookTerms = New FWControls.FWLookUp
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtEmail = New FWControls.FWTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtFederalID = New FWControls.FWTextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCustomerNumber = New FWControls.FWTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtCustomerPO = New FWControls.FWTextBox
        Me.txtNightPhone = New FWControls.FWPhone
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFax = New FWControls.FWPhone
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPhone = New FWControls.FWPhone
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lookTax = New FWControls.FWLookUp
        Me.Label6 = New System.Windows.Forms.Label
        Me.lookPriceLevel = New FWControls.FWLookUp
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
        Me.txtCustomerName = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCustomerCode = New FWControls.FWTextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtNotes = New FWControls.FWNotes
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(580, 352)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.lookTerms)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.lookTax)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.lookPriceLevel)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtContact)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtCountry)
        Me.TabPage1.Controls.Add(Me.txtPostalCode)
        Me.TabPage1.Controls.Add(Me.txtState)
        Me.TabPage1.Controls.Add(Me.txtCity)
        Me.TabPage1.Controls.Add(Me.txtAddress2)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtAddress1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtCustomerName)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtCustomerCode)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(572, 326)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General Information"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 296)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 16)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Terms Code:"
        '
        'lookTerms
        '
        Me.lookTerms.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTerms.Filter = ""
        Me.lookTerms.Location = New System.Drawing.Point(100, 292)
        Me.lookTerms.Name = "lookTerms"
        Me.lookTerms.PrimaryKey = 1
        Me.lookTerms.SecurityID = 0
        Me.lookTerms.Size = New System.Drawing.Size(208, 20)
        Me.lookTerms.SortOrder = ""
        Me.lookTerms.SystemID = 0
        Me.lookTerms.TabIndex = 21
        Me.lookTerms.TableName = ""
        Me.lookTerms.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 208)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 16)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Location = New System.Drawing.Point(100, 208)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(208, 20)
        Me.txtEmail.TabIndex = 15
        Me.txtEmail.Text = ""
        Me.txtEmail.TrimLength = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkActive)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtFederalID)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtCustomerNumber)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtCustomerPO)
        Me.GroupBox1.Controls.Add(Me.txtNightPhone)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtFax)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtPhone)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(332, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(228, 236)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Info."
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(88, 24)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 24)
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
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 196)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Federal ID:"
        '
        'txtFederalID
        '
        Me.txtFederalID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFederalID.Location = New System.Drawing.Point(88, 192)
        Me.txtFederalID.Name = "txtFederalID"
        Me.txtFederalID.Size = New System.Drawing.Size(124, 20)
        Me.txtFederalID.TabIndex = 13
        Me.txtFederalID.Text = ""
        Me.txtFederalID.TrimLength = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 16)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Customer #:"
        '
        'txtCustomerNumber
        '
        Me.txtCustomerNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCustomerNumber.Location = New System.Drawing.Point(88, 164)
        Me.txtCustomerNumber.Name = "txtCustomerNumber"
        Me.txtCustomerNumber.Size = New System.Drawing.Size(80, 20)
        Me.txtCustomerNumber.TabIndex = 11
        Me.txtCustomerNumber.Text = ""
        Me.txtCustomerNumber.TrimLength = 30
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 140)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 16)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "PO Number:"
        '
        'txtCustomerPO
        '
        Me.txtCustomerPO.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCustomerPO.Location = New System.Drawing.Point(88, 136)
        Me.txtCustomerPO.Name = "txtCustomerPO"
        Me.txtCustomerPO.Size = New System.Drawing.Size(80, 20)
        Me.txtCustomerPO.TabIndex = 9
        Me.txtCustomerPO.Text = ""
        Me.txtCustomerPO.TrimLength = 30
        '
        'txtNightPhone
        '
        Me.txtNightPhone.Decimals = 0
        Me.txtNightPhone.Location = New System.Drawing.Point(88, 108)
        Me.txtNightPhone.Name = "txtNightPhone"
        Me.txtNightPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtNightPhone.TabIndex = 7
        Me.txtNightPhone.Text = ""
        Me.txtNightPhone.TypeNumber = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Night Phone:"
        '
        'txtFax
        '
        Me.txtFax.Decimals = 0
        Me.txtFax.Location = New System.Drawing.Point(88, 80)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(80, 20)
        Me.txtFax.TabIndex = 5
        Me.txtFax.Text = ""
        Me.txtFax.TypeNumber = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Fax:"
        '
        'txtPhone
        '
        Me.txtPhone.Decimals = 0
        Me.txtPhone.Location = New System.Drawing.Point(88, 52)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtPhone.TabIndex = 3
        Me.txtPhone.Text = ""
        Me.txtPhone.TypeNumber = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Phone:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 268)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Tax Code:"
        '
        'lookTax
        '
        Me.lookTax.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTax.Filter = ""
        Me.lookTax.Location = New System.Drawing.Point(100, 264)
        Me.lookTax.Name = "lookTax"
        Me.lookTax.PrimaryKey = 1
        Me.lookTax.SecurityID = 0
        Me.lookTax.Size = New System.Drawing.Size(208, 20)
        Me.lookTax.SortOrder = ""
        Me.lookTax.SystemID = 0
        Me.lookTax.TabIndex = 19
        Me.lookTax.TableName = ""
        Me.lookTax.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 240)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Price Level:"
        '
        'lookPriceLevel
        '
        Me.lookPriceLevel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPriceLevel.Filter = ""
        Me.lookPriceLevel.Location = New System.Drawing.Point(100, 236)
        Me.lookPriceLevel.Name = "lookPriceLevel"
        Me.lookPriceLevel.PrimaryKey = 1
        Me.lookPriceLevel.SecurityID = 0
        Me.lookPriceLevel.Size = New System.Drawing.Size(208, 20)
        Me.lookPriceLevel.SortOrder = ""
        Me.lookPriceLevel.SystemID = 0
        Me.lookPriceLevel.TabIndex = 17
        Me.lookPriceLevel.TableName = ""
        Me.lookPriceLevel.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Contact:"
        '
        'txtContact
        '
        Me.txtContact.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContact.Location = New System.Drawing.Point(100, 180)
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
        Me.Label4.Size = New System.Drawing.Size(47, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Country:"
        '
        'txtCountry
        '
        Me.txtCountry.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCountry.Location = New System.Drawing.Point(100, 152)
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
        Me.txtState.Location = New System.Drawing.Point(204, 124)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(28, 20)
        Me.txtState.TabIndex = 8
        Me.txtState.Text = ""
        Me.txtState.TrimLength = 30
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Location = New System.Drawing.Point(100, 124)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.TabIndex = 7
        Me.txtCity.Text = ""
        Me.txtCity.TrimLength = 30
        '
        'txtAddress2
        '
        Me.txtAddress2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress2.Location = New System.Drawing.Point(100, 96)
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
        Me.Label3.Size = New System.Drawing.Size(49, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Address:"
        '
        'txtAddress1
        '
        Me.txtAddress1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress1.Location = New System.Drawing.Point(100, 68)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(208, 20)
        Me.txtAddress1.TabIndex = 5
        Me.txtAddress1.Text = ""
        Me.txtAddress1.TrimLength = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name:"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCustomerName.Location = New System.Drawing.Point(100, 40)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(208, 20)
        Me.txtCustomerName.TabIndex = 3
        Me.txtCustomerName.Text = ""
        Me.txtCustomerName.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Customer Code:"
        '
        'txtCustomerCode
        '
        Me.txtCustomerCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCustomerCode.Location = New System.Drawing.Point(100, 12)
        Me.txtCustomerCode.Name = "txtCustomerCode"
        Me.txtCustomerCode.Size = New System.Drawing.Size(208, 20)
        Me.txtCustomerCode.TabIndex = 1
        Me.txtCustomerCode.Text = ""
        Me.txtCustomerCode.TrimLength = 30
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.txtNotes)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(572, 326)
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
        Me.txtNotes.Size = New System.Drawing.Size(524, 296)
        Me.txtNotes.TabIndex = 0
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'frmCustomerCodeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(602, 375)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmCustomerCodeTable"
        Me.Tag = "frmStandard"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
