<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeTable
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabEmployees As System.Windows.Forms.TabControl
    Friend WithEvents tabInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As FWControls.FWNotes
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As FWControls.FWTextBox
    Friend WithEvents lookLocation As FWControls.FWLookUp
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lookDepartmentCode As FWControls.FWLookUp
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtCountry As FWControls.FWTextBox
    Friend WithEvents txtPostalCode As FWControls.FWTextBox
    Friend WithEvents txtState As FWControls.FWTextBox
    Friend WithEvents txtCity As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As FWControls.FWTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As FWControls.FWTextBox
    Friend WithEvents txtLastName As FWControls.FWTextBox
    Friend WithEvents txtMiddleInitial As FWControls.FWTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As FWControls.FWTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeCode As FWControls.FWTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkActiveEmployee As FWControls.FWCheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeNumber As FWControls.FWTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPagerPhone As FWControls.FWPhone
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneExtension As FWControls.FWTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCellPhone As FWControls.FWPhone
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWorkPhone As FWControls.FWPhone
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHomePhone As FWControls.FWPhone
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dDateTerminated As FWControls.FWDate
    Friend WithEvents dDateHired As FWControls.FWDate
    Friend WithEvents numROBillingRate As FWControls.FWNumber
    Friend WithEvents dBirthDate As FWControls.FWDate
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSocialSecurityNumber As FWControls.FWTextBox
    Friend WithEvents chkMechanic As FWControls.FWCheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEmergencyContact As FWControls.FWTextBox
    Friend WithEvents txtEmergencyPhone As FWControls.FWPhone
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabEmployees = New System.Windows.Forms.TabControl()
        Me.tabInfo = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dDateTerminated = New FWControls.FWDate()
        Me.dDateHired = New FWControls.FWDate()
        Me.dBirthDate = New FWControls.FWDate()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtSocialSecurityNumber = New FWControls.FWTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEmployeeNumber = New FWControls.FWTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPagerPhone = New FWControls.FWPhone()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPhoneExtension = New FWControls.FWTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCellPhone = New FWControls.FWPhone()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWorkPhone = New FWControls.FWPhone()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtHomePhone = New FWControls.FWPhone()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkActiveEmployee = New FWControls.FWCheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEmail = New FWControls.FWTextBox()
        Me.lookLocation = New FWControls.FWLookUp()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lookDepartmentCode = New FWControls.FWLookUp()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCountry = New FWControls.FWTextBox()
        Me.txtPostalCode = New FWControls.FWTextBox()
        Me.txtState = New FWControls.FWTextBox()
        Me.txtCity = New FWControls.FWTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAddress = New FWControls.FWTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTitle = New FWControls.FWTextBox()
        Me.txtLastName = New FWControls.FWTextBox()
        Me.txtMiddleInitial = New FWControls.FWTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFirstName = New FWControls.FWTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEmployeeCode = New FWControls.FWTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.numROBillingRate = New FWControls.FWNumber()
        Me.chkMechanic = New FWControls.FWCheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.txtNotes = New FWControls.FWNotes()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEmergencyContact = New FWControls.FWTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEmergencyPhone = New FWControls.FWPhone()
        Me.tabEmployees.SuspendLayout()
        Me.tabInfo.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabNotes.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabEmployees
        '
        Me.tabEmployees.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabInfo, Me.tabNotes})
        Me.tabEmployees.Location = New System.Drawing.Point(8, 8)
        Me.tabEmployees.Name = "tabEmployees"
        Me.tabEmployees.SelectedIndex = 0
        Me.tabEmployees.Size = New System.Drawing.Size(564, 316)
        Me.tabEmployees.TabIndex = 0
        Me.tabEmployees.TabStop = False
        '
        'tabInfo
        '
        Me.tabInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox3, Me.Label21, Me.chkActiveEmployee, Me.Label2, Me.txtEmail, Me.lookLocation, Me.Label20, Me.lookDepartmentCode, Me.Label14, Me.txtCountry, Me.txtPostalCode, Me.txtState, Me.txtCity, Me.Label6, Me.txtAddress, Me.Label5, Me.txtTitle, Me.txtLastName, Me.txtMiddleInitial, Me.Label4, Me.txtFirstName, Me.Label1, Me.txtEmployeeCode, Me.Label19, Me.numROBillingRate, Me.chkMechanic, Me.Label22})
        Me.tabInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabInfo.Name = "tabInfo"
        Me.tabInfo.Size = New System.Drawing.Size(556, 290)
        Me.tabInfo.TabIndex = 0
        Me.tabInfo.Text = "Employee Information"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label18, Me.Label17, Me.Label16, Me.dDateTerminated, Me.dDateHired, Me.dBirthDate, Me.Label15, Me.txtSocialSecurityNumber, Me.Label3, Me.txtEmployeeNumber, Me.Label13, Me.txtPagerPhone, Me.Label12, Me.txtPhoneExtension, Me.Label11, Me.txtCellPhone, Me.Label10, Me.txtWorkPhone, Me.Label9, Me.txtHomePhone})
        Me.GroupBox3.Location = New System.Drawing.Point(332, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(208, 268)
        Me.GroupBox3.TabIndex = 26
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Phone Numbers"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 240)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 13)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Terminated:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 216)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Date Hired:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 192)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Birth Date:"
        '
        'dDateTerminated
        '
        Me.dDateTerminated.Location = New System.Drawing.Point(92, 236)
        Me.dDateTerminated.Name = "dDateTerminated"
        Me.dDateTerminated.Size = New System.Drawing.Size(70, 20)
        Me.dDateTerminated.TabIndex = 19
        Me.dDateTerminated.Text = ""
        '
        'dDateHired
        '
        Me.dDateHired.Location = New System.Drawing.Point(92, 212)
        Me.dDateHired.Name = "dDateHired"
        Me.dDateHired.Size = New System.Drawing.Size(70, 20)
        Me.dDateHired.TabIndex = 17
        Me.dDateHired.Text = ""
        '
        'dBirthDate
        '
        Me.dBirthDate.Location = New System.Drawing.Point(92, 188)
        Me.dBirthDate.Name = "dBirthDate"
        Me.dBirthDate.Size = New System.Drawing.Size(70, 20)
        Me.dBirthDate.TabIndex = 15
        Me.dBirthDate.Text = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 168)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Soc. Sec. #:"
        '
        'txtSocialSecurityNumber
        '
        Me.txtSocialSecurityNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSocialSecurityNumber.Location = New System.Drawing.Point(92, 164)
        Me.txtSocialSecurityNumber.Name = "txtSocialSecurityNumber"
        Me.txtSocialSecurityNumber.TabIndex = 13
        Me.txtSocialSecurityNumber.Text = ""
        Me.txtSocialSecurityNumber.TrimLength = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Employee #:"
        '
        'txtEmployeeNumber
        '
        Me.txtEmployeeNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeNumber.Location = New System.Drawing.Point(92, 20)
        Me.txtEmployeeNumber.Name = "txtEmployeeNumber"
        Me.txtEmployeeNumber.Size = New System.Drawing.Size(80, 20)
        Me.txtEmployeeNumber.TabIndex = 1
        Me.txtEmployeeNumber.Text = ""
        Me.txtEmployeeNumber.TrimLength = 30
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 144)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Pager:"
        '
        'txtPagerPhone
        '
        Me.txtPagerPhone.Decimals = 0
        Me.txtPagerPhone.Location = New System.Drawing.Point(92, 140)
        Me.txtPagerPhone.Name = "txtPagerPhone"
        Me.txtPagerPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtPagerPhone.TabIndex = 11
        Me.txtPagerPhone.Text = ""
        Me.txtPagerPhone.TypeNumber = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 96)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Extension:"
        '
        'txtPhoneExtension
        '
        Me.txtPhoneExtension.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPhoneExtension.Location = New System.Drawing.Point(92, 92)
        Me.txtPhoneExtension.Name = "txtPhoneExtension"
        Me.txtPhoneExtension.Size = New System.Drawing.Size(80, 20)
        Me.txtPhoneExtension.TabIndex = 7
        Me.txtPhoneExtension.Text = ""
        Me.txtPhoneExtension.TrimLength = 30
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Cell Phone:"
        '
        'txtCellPhone
        '
        Me.txtCellPhone.Decimals = 0
        Me.txtCellPhone.Location = New System.Drawing.Point(92, 116)
        Me.txtCellPhone.Name = "txtCellPhone"
        Me.txtCellPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtCellPhone.TabIndex = 9
        Me.txtCellPhone.Text = ""
        Me.txtCellPhone.TypeNumber = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Work Phone:"
        '
        'txtWorkPhone
        '
        Me.txtWorkPhone.Decimals = 0
        Me.txtWorkPhone.Location = New System.Drawing.Point(92, 68)
        Me.txtWorkPhone.Name = "txtWorkPhone"
        Me.txtWorkPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtWorkPhone.TabIndex = 5
        Me.txtWorkPhone.Text = ""
        Me.txtWorkPhone.TypeNumber = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Home Phone:"
        '
        'txtHomePhone
        '
        Me.txtHomePhone.Decimals = 0
        Me.txtHomePhone.Location = New System.Drawing.Point(92, 44)
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.Size = New System.Drawing.Size(80, 20)
        Me.txtHomePhone.TabIndex = 3
        Me.txtHomePhone.Text = ""
        Me.txtHomePhone.TypeNumber = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(38, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Active:"
        '
        'chkActiveEmployee
        '
        Me.chkActiveEmployee.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkActiveEmployee.Location = New System.Drawing.Point(100, 40)
        Me.chkActiveEmployee.Name = "chkActiveEmployee"
        Me.chkActiveEmployee.Size = New System.Drawing.Size(48, 16)
        Me.chkActiveEmployee.TabIndex = 3
        Me.chkActiveEmployee.Text = "Yes"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Location = New System.Drawing.Point(100, 228)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(208, 20)
        Me.txtEmail.TabIndex = 21
        Me.txtEmail.Text = ""
        Me.txtEmail.TrimLength = 30
        '
        'lookLocation
        '
        Me.lookLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLocation.Filter = ""
        Me.lookLocation.Location = New System.Drawing.Point(100, 204)
        Me.lookLocation.Name = "lookLocation"
        Me.lookLocation.PrimaryKey = CType(1, Short)
        Me.lookLocation.Size = New System.Drawing.Size(208, 20)
        Me.lookLocation.SortOrder = ""
        Me.lookLocation.TabIndex = 19
        Me.lookLocation.TableName = ""
        Me.lookLocation.Text = ""
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(12, 208)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 13)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Location:"
        '
        'lookDepartmentCode
        '
        Me.lookDepartmentCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookDepartmentCode.Filter = ""
        Me.lookDepartmentCode.Location = New System.Drawing.Point(100, 180)
        Me.lookDepartmentCode.Name = "lookDepartmentCode"
        Me.lookDepartmentCode.PrimaryKey = CType(1, Short)
        Me.lookDepartmentCode.Size = New System.Drawing.Size(208, 20)
        Me.lookDepartmentCode.SortOrder = ""
        Me.lookDepartmentCode.TabIndex = 17
        Me.lookDepartmentCode.TableName = ""
        Me.lookDepartmentCode.Text = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(12, 184)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Department:"
        '
        'txtCountry
        '
        Me.txtCountry.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCountry.Location = New System.Drawing.Point(100, 156)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(104, 20)
        Me.txtCountry.TabIndex = 15
        Me.txtCountry.Text = ""
        Me.txtCountry.TrimLength = 30
        '
        'txtPostalCode
        '
        Me.txtPostalCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPostalCode.Location = New System.Drawing.Point(244, 132)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(64, 20)
        Me.txtPostalCode.TabIndex = 14
        Me.txtPostalCode.Text = ""
        Me.txtPostalCode.TrimLength = 30
        '
        'txtState
        '
        Me.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtState.Location = New System.Drawing.Point(204, 132)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(32, 20)
        Me.txtState.TabIndex = 13
        Me.txtState.Text = ""
        Me.txtState.TrimLength = 30
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Location = New System.Drawing.Point(100, 132)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(96, 20)
        Me.txtCity.TabIndex = 12
        Me.txtCity.Text = ""
        Me.txtCity.TrimLength = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(12, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Address:"
        '
        'txtAddress
        '
        Me.txtAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress.Location = New System.Drawing.Point(100, 108)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(208, 20)
        Me.txtAddress.TabIndex = 11
        Me.txtAddress.Text = ""
        Me.txtAddress.TrimLength = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(12, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTitle.Location = New System.Drawing.Point(100, 84)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(208, 20)
        Me.txtTitle.TabIndex = 9
        Me.txtTitle.Text = ""
        Me.txtTitle.TrimLength = 30
        '
        'txtLastName
        '
        Me.txtLastName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLastName.Location = New System.Drawing.Point(216, 60)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(92, 20)
        Me.txtLastName.TabIndex = 7
        Me.txtLastName.Text = ""
        Me.txtLastName.TrimLength = 30
        '
        'txtMiddleInitial
        '
        Me.txtMiddleInitial.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMiddleInitial.Location = New System.Drawing.Point(180, 60)
        Me.txtMiddleInitial.Name = "txtMiddleInitial"
        Me.txtMiddleInitial.Size = New System.Drawing.Size(28, 20)
        Me.txtMiddleInitial.TabIndex = 6
        Me.txtMiddleInitial.Text = ""
        Me.txtMiddleInitial.TrimLength = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(12, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Name:"
        '
        'txtFirstName
        '
        Me.txtFirstName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFirstName.Location = New System.Drawing.Point(100, 60)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(76, 20)
        Me.txtFirstName.TabIndex = 5
        Me.txtFirstName.Text = ""
        Me.txtFirstName.TrimLength = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Employee Code:"
        '
        'txtEmployeeCode
        '
        Me.txtEmployeeCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeCode.Location = New System.Drawing.Point(100, 12)
        Me.txtEmployeeCode.Name = "txtEmployeeCode"
        Me.txtEmployeeCode.Size = New System.Drawing.Size(208, 20)
        Me.txtEmployeeCode.TabIndex = 1
        Me.txtEmployeeCode.Text = ""
        Me.txtEmployeeCode.TrimLength = 30
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(188, 256)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(51, 13)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "RO Rate:"
        '
        'numROBillingRate
        '
        Me.numROBillingRate.Decimals = 0
        Me.numROBillingRate.Location = New System.Drawing.Point(244, 252)
        Me.numROBillingRate.Max = 999999999
        Me.numROBillingRate.Min = -999999999
        Me.numROBillingRate.Name = "numROBillingRate"
        Me.numROBillingRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numROBillingRate.Size = New System.Drawing.Size(64, 20)
        Me.numROBillingRate.TabIndex = 25
        Me.numROBillingRate.Text = "$0"
        Me.numROBillingRate.TypeNumber = eTypeNumber.eCurrency
        Me.numROBillingRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'chkMechanic
        '
        Me.chkMechanic.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkMechanic.Location = New System.Drawing.Point(100, 256)
        Me.chkMechanic.Name = "chkMechanic"
        Me.chkMechanic.Size = New System.Drawing.Size(52, 16)
        Me.chkMechanic.TabIndex = 23
        Me.chkMechanic.Text = "Yes"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 256)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 13)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "Mechanic:"
        '
        'tabNotes
        '
        Me.tabNotes.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabNotes.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.txtNotes})
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Size = New System.Drawing.Size(556, 290)
        Me.tabNotes.TabIndex = 1
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.Visible = False
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(16, 92)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(524, 184)
        Me.txtNotes.TabIndex = 1
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label8, Me.txtEmergencyPhone, Me.Label7, Me.txtEmergencyContact})
        Me.GroupBox1.Location = New System.Drawing.Point(48, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(468, 60)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Emergency Contact Information"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(20, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Contact:"
        '
        'txtEmergencyContact
        '
        Me.txtEmergencyContact.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmergencyContact.Location = New System.Drawing.Point(68, 24)
        Me.txtEmergencyContact.Name = "txtEmergencyContact"
        Me.txtEmergencyContact.Size = New System.Drawing.Size(208, 20)
        Me.txtEmergencyContact.TabIndex = 1
        Me.txtEmergencyContact.Text = ""
        Me.txtEmergencyContact.TrimLength = 30
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Phone:"
        '
        'txtEmergencyPhone
        '
        Me.txtEmergencyPhone.Decimals = 0
        Me.txtEmergencyPhone.Location = New System.Drawing.Point(364, 24)
        Me.txtEmergencyPhone.Name = "txtEmergencyPhone"
        Me.txtEmergencyPhone.Size = New System.Drawing.Size(80, 20)
        Me.txtEmergencyPhone.TabIndex = 3
        Me.txtEmergencyPhone.Text = ""
        Me.txtEmergencyPhone.TypeNumber = 0
        '
        'frmEmployeeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(578, 331)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabEmployees})
        Me.Name = "frmEmployeeTable"
        Me.Tag = "frmStandard"
        Me.tabEmployees.ResumeLayout(False)
        Me.tabInfo.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tabNotes.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
