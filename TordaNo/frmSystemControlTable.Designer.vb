Partial Class frmSystemControlTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tabSystemControl As System.Windows.Forms.TabControl
    Friend WithEvents tabCompany As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSystemCode As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As FWControls.FWTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddress1 As FWControls.FWTextBox
    Friend WithEvents txtAddress2 As FWControls.FWTextBox
    Friend WithEvents txtAddress3 As FWControls.FWTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNumber As FWControls.FWPhone
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFaxNumber As FWControls.FWPhone
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboCountryCode As FWControls.FWComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPictureFilePath As FWControls.FWTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboDefaultPartLabel As FWControls.FWComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDBVersion As FWControls.FWTextBox
    Friend WithEvents tabStartUp As System.Windows.Forms.TabPage
    Friend WithEvents grpStartUp As System.Windows.Forms.GroupBox
    Friend WithEvents chkCheckPMs As FWControls.FWCheckBox
    Friend WithEvents chkCheckRecurringCharges As FWControls.FWCheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dLastRecurringCharges As FWControls.FWDate
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numBackupDays As FWControls.FWNumber
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dLastBackup As FWControls.FWDate
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numCompactDays As FWControls.FWNumber
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dLastCompact As FWControls.FWDate
    Friend WithEvents grpBuffers As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents numBufferDays As FWControls.FWNumber
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents numBufferMiles As FWControls.FWNumber
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numBufferHours As FWControls.FWNumber
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents numBufferGallons As FWControls.FWNumber
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents numBufferOther As FWControls.FWNumber
    Friend WithEvents tabTaxFuel As System.Windows.Forms.TabPage
    Friend WithEvents grpTax As System.Windows.Forms.GroupBox
    Friend WithEvents chkTaxInventory As FWControls.FWCheckBox
    Friend WithEvents chkTaxNonStock As FWControls.FWCheckBox
    Friend WithEvents chkUseUnitTaxRate As FWControls.FWCheckBox
    Friend WithEvents grpFuel As System.Windows.Forms.GroupBox
    Friend WithEvents chkFuelOutsidePurchase As FWControls.FWCheckBox
    Friend WithEvents chkFuelCostPerUnit As FWControls.FWCheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents numFuelMaxMiles As FWControls.FWNumber
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents numFuelMaxHours As FWControls.FWNumber
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents numFuelMaxOther As FWControls.FWNumber
    Friend WithEvents tabTracker As System.Windows.Forms.TabPage
    Friend WithEvents chkBillOnSaturday As FWControls.FWCheckBox
    Friend WithEvents chkBillOnSunday As FWControls.FWCheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tTrackerStart As FWControls.FWTime
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents tTrackerStop As FWControls.FWTime
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents numHoursDailyRate As FWControls.FWNumber
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents numDaysWeeklyRate As FWControls.FWNumber
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents numWeeksMonthlyRate As FWControls.FWNumber
    Friend WithEvents tabUserFields As System.Windows.Forms.TabPage
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtUserName1 As FWControls.FWTextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtUserName2 As FWControls.FWTextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtUserName3 As FWControls.FWTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtUserName4 As FWControls.FWTextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtUserName5 As FWControls.FWTextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtUserName6 As FWControls.FWTextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtUserName7 As FWControls.FWTextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtUserName8 As FWControls.FWTextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtUserName9 As FWControls.FWTextBox
    Friend WithEvents tabRONote As System.Windows.Forms.TabPage
    Friend WithEvents txtDefaultRONote As FWControls.FWNotes

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabSystemControl = New System.Windows.Forms.TabControl
        Me.tabCompany = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSystemCode = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCompanyName = New FWControls.FWTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAddress1 = New FWControls.FWTextBox
        Me.txtAddress2 = New FWControls.FWTextBox
        Me.txtAddress3 = New FWControls.FWTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPhoneNumber = New FWControls.FWPhone
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFaxNumber = New FWControls.FWPhone
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboCountryCode = New FWControls.FWComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPictureFilePath = New FWControls.FWTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboDefaultPartLabel = New FWControls.FWComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDBVersion = New FWControls.FWTextBox
        Me.tabStartUp = New System.Windows.Forms.TabPage
        Me.grpStartUp = New System.Windows.Forms.GroupBox
        Me.chkCheckPMs = New FWControls.FWCheckBox
        Me.chkCheckRecurringCharges = New FWControls.FWCheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.dLastRecurringCharges = New FWControls.FWDate
        Me.Label11 = New System.Windows.Forms.Label
        Me.numBackupDays = New FWControls.FWNumber
        Me.Label12 = New System.Windows.Forms.Label
        Me.dLastBackup = New FWControls.FWDate
        Me.Label13 = New System.Windows.Forms.Label
        Me.numCompactDays = New FWControls.FWNumber
        Me.Label14 = New System.Windows.Forms.Label
        Me.dLastCompact = New FWControls.FWDate
        Me.grpBuffers = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.numBufferDays = New FWControls.FWNumber
        Me.Label16 = New System.Windows.Forms.Label
        Me.numBufferMiles = New FWControls.FWNumber
        Me.Label17 = New System.Windows.Forms.Label
        Me.numBufferHours = New FWControls.FWNumber
        Me.Label18 = New System.Windows.Forms.Label
        Me.numBufferGallons = New FWControls.FWNumber
        Me.Label19 = New System.Windows.Forms.Label
        Me.numBufferOther = New FWControls.FWNumber
        Me.tabTaxFuel = New System.Windows.Forms.TabPage
        Me.grpTax = New System.Windows.Forms.GroupBox
        Me.chkTaxInventory = New FWControls.FWCheckBox
        Me.chkTaxNonStock = New FWControls.FWCheckBox
        Me.chkUseUnitTaxRate = New FWControls.FWCheckBox
        Me.grpFuel = New System.Windows.Forms.GroupBox
        Me.chkFuelOutsidePurchase = New FWControls.FWCheckBox
        Me.chkFuelCostPerUnit = New FWControls.FWCheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.numFuelMaxMiles = New FWControls.FWNumber
        Me.Label21 = New System.Windows.Forms.Label
        Me.numFuelMaxHours = New FWControls.FWNumber
        Me.Label22 = New System.Windows.Forms.Label
        Me.numFuelMaxOther = New FWControls.FWNumber
        Me.tabTracker = New System.Windows.Forms.TabPage
        Me.chkBillOnSaturday = New FWControls.FWCheckBox
        Me.chkBillOnSunday = New FWControls.FWCheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.tTrackerStart = New FWControls.FWTime
        Me.Label24 = New System.Windows.Forms.Label
        Me.tTrackerStop = New FWControls.FWTime
        Me.Label25 = New System.Windows.Forms.Label
        Me.numHoursDailyRate = New FWControls.FWNumber
        Me.Label26 = New System.Windows.Forms.Label
        Me.numDaysWeeklyRate = New FWControls.FWNumber
        Me.Label27 = New System.Windows.Forms.Label
        Me.numWeeksMonthlyRate = New FWControls.FWNumber
        Me.tabUserFields = New System.Windows.Forms.TabPage
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtUserName1 = New FWControls.FWTextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtUserName2 = New FWControls.FWTextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtUserName3 = New FWControls.FWTextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtUserName4 = New FWControls.FWTextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtUserName5 = New FWControls.FWTextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtUserName6 = New FWControls.FWTextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtUserName7 = New FWControls.FWTextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtUserName8 = New FWControls.FWTextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtUserName9 = New FWControls.FWTextBox
        Me.tabRONote = New System.Windows.Forms.TabPage
        Me.txtDefaultRONote = New FWControls.FWNotes
        Me.tabSystemControl.SuspendLayout()
        Me.tabCompany.SuspendLayout()
        Me.tabStartUp.SuspendLayout()
        Me.grpStartUp.SuspendLayout()
        Me.grpBuffers.SuspendLayout()
        Me.tabTaxFuel.SuspendLayout()
        Me.grpTax.SuspendLayout()
        Me.grpFuel.SuspendLayout()
        Me.tabTracker.SuspendLayout()
        Me.tabUserFields.SuspendLayout()
        Me.tabRONote.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "System Code:"
        '
        'txtSystemCode
        '
        Me.txtSystemCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSystemCode.Location = New System.Drawing.Point(160, 16)
        Me.txtSystemCode.Name = "txtSystemCode"
        Me.txtSystemCode.Size = New System.Drawing.Size(208, 20)
        Me.txtSystemCode.TabIndex = 1
        Me.txtSystemCode.Text = ""
        Me.txtSystemCode.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Company Name:"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCompanyName.Location = New System.Drawing.Point(160, 44)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(280, 20)
        Me.txtCompanyName.TabIndex = 3
        Me.txtCompanyName.Text = ""
        Me.txtCompanyName.TrimLength = 40
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Address:"
        '
        'txtAddress1
        '
        Me.txtAddress1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress1.Location = New System.Drawing.Point(160, 72)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(280, 20)
        Me.txtAddress1.TabIndex = 5
        Me.txtAddress1.Text = ""
        Me.txtAddress1.TrimLength = 40
        '
        'txtAddress2
        '
        Me.txtAddress2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress2.Location = New System.Drawing.Point(160, 100)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(280, 20)
        Me.txtAddress2.TabIndex = 6
        Me.txtAddress2.Text = ""
        Me.txtAddress2.TrimLength = 40
        '
        'txtAddress3
        '
        Me.txtAddress3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress3.Location = New System.Drawing.Point(160, 128)
        Me.txtAddress3.Name = "txtAddress3"
        Me.txtAddress3.Size = New System.Drawing.Size(280, 20)
        Me.txtAddress3.TabIndex = 7
        Me.txtAddress3.Text = ""
        Me.txtAddress3.TrimLength = 40
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Phone:"
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Decimals = 0
        Me.txtPhoneNumber.Location = New System.Drawing.Point(160, 156)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtPhoneNumber.TabIndex = 9
        Me.txtPhoneNumber.Text = ""
        Me.txtPhoneNumber.TypeNumber = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 188)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Fax:"
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.Decimals = 0
        Me.txtFaxNumber.Location = New System.Drawing.Point(160, 184)
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtFaxNumber.TabIndex = 11
        Me.txtFaxNumber.Text = ""
        Me.txtFaxNumber.TypeNumber = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 216)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Country:"
        '
        'cboCountryCode
        '
        Me.cboCountryCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountryCode.Location = New System.Drawing.Point(160, 212)
        Me.cboCountryCode.Name = "cboCountryCode"
        Me.cboCountryCode.Size = New System.Drawing.Size(120, 21)
        Me.cboCountryCode.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 244)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Picture File Path:"
        '
        'txtPictureFilePath
        '
        Me.txtPictureFilePath.Location = New System.Drawing.Point(160, 240)
        Me.txtPictureFilePath.Name = "txtPictureFilePath"
        Me.txtPictureFilePath.Size = New System.Drawing.Size(380, 20)
        Me.txtPictureFilePath.TabIndex = 15
        Me.txtPictureFilePath.Text = ""
        Me.txtPictureFilePath.TrimLength = 120
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 272)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(114, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Default Part Label:"
        '
        'cboDefaultPartLabel
        '
        Me.cboDefaultPartLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultPartLabel.Location = New System.Drawing.Point(160, 268)
        Me.cboDefaultPartLabel.Name = "cboDefaultPartLabel"
        Me.cboDefaultPartLabel.Size = New System.Drawing.Size(220, 21)
        Me.cboDefaultPartLabel.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 300)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Database Version:"
        '
        'txtDBVersion
        '
        Me.txtDBVersion.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDBVersion.Location = New System.Drawing.Point(160, 296)
        Me.txtDBVersion.Name = "txtDBVersion"
        Me.txtDBVersion.Size = New System.Drawing.Size(100, 20)
        Me.txtDBVersion.TabIndex = 19
        Me.txtDBVersion.Text = ""
        Me.txtDBVersion.TrimLength = 14
        '
        'tabCompany
        '
        Me.tabCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabCompany.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtSystemCode, Me.Label2, Me.txtCompanyName, Me.Label3, Me.txtAddress1, Me.txtAddress2, Me.txtAddress3, Me.Label4, Me.txtPhoneNumber, Me.Label5, Me.txtFaxNumber, Me.Label6, Me.cboCountryCode, Me.Label7, Me.txtPictureFilePath, Me.Label8, Me.cboDefaultPartLabel, Me.Label9, Me.txtDBVersion})
        Me.tabCompany.Location = New System.Drawing.Point(4, 22)
        Me.tabCompany.Name = "tabCompany"
        Me.tabCompany.Size = New System.Drawing.Size(556, 312)
        Me.tabCompany.TabIndex = 0
        Me.tabCompany.Text = "Company"
        '
        'chkCheckPMs
        '
        Me.chkCheckPMs.Location = New System.Drawing.Point(16, 20)
        Me.chkCheckPMs.Name = "chkCheckPMs"
        Me.chkCheckPMs.Size = New System.Drawing.Size(115, 24)
        Me.chkCheckPMs.TabIndex = 0
        Me.chkCheckPMs.Text = "Check Due PMs"
        '
        'chkCheckRecurringCharges
        '
        Me.chkCheckRecurringCharges.Location = New System.Drawing.Point(16, 48)
        Me.chkCheckRecurringCharges.Name = "chkCheckRecurringCharges"
        Me.chkCheckRecurringCharges.Size = New System.Drawing.Size(185, 24)
        Me.chkCheckRecurringCharges.TabIndex = 1
        Me.chkCheckRecurringCharges.Text = "Check Recurring Charges"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Last Recurring Charges:"
        '
        'dLastRecurringCharges
        '
        Me.dLastRecurringCharges.Location = New System.Drawing.Point(180, 80)
        Me.dLastRecurringCharges.Name = "dLastRecurringCharges"
        Me.dLastRecurringCharges.Size = New System.Drawing.Size(70, 20)
        Me.dLastRecurringCharges.TabIndex = 3
        Me.dLastRecurringCharges.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 116)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Backup Every (Days):"
        '
        'numBackupDays
        '
        Me.numBackupDays.Decimals = 0
        Me.numBackupDays.Location = New System.Drawing.Point(180, 112)
        Me.numBackupDays.Max = CType(999999999, Long)
        Me.numBackupDays.Min = CType(0, Long)
        Me.numBackupDays.Name = "numBackupDays"
        Me.numBackupDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numBackupDays.Size = New System.Drawing.Size(50, 20)
        Me.numBackupDays.TabIndex = 5
        Me.numBackupDays.Text = "0"
        Me.numBackupDays.TypeNumber = eTypeNumber.eInteger
        Me.numBackupDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 148)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Last Backup:"
        '
        'dLastBackup
        '
        Me.dLastBackup.Location = New System.Drawing.Point(180, 144)
        Me.dLastBackup.Name = "dLastBackup"
        Me.dLastBackup.Size = New System.Drawing.Size(70, 20)
        Me.dLastBackup.TabIndex = 7
        Me.dLastBackup.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 180)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Shrink Every (Days):"
        '
        'numCompactDays
        '
        Me.numCompactDays.Decimals = 0
        Me.numCompactDays.Location = New System.Drawing.Point(180, 176)
        Me.numCompactDays.Max = CType(999999999, Long)
        Me.numCompactDays.Min = CType(0, Long)
        Me.numCompactDays.Name = "numCompactDays"
        Me.numCompactDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCompactDays.Size = New System.Drawing.Size(50, 20)
        Me.numCompactDays.TabIndex = 9
        Me.numCompactDays.Text = "0"
        Me.numCompactDays.TypeNumber = eTypeNumber.eInteger
        Me.numCompactDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 212)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Last Shrink:"
        '
        'dLastCompact
        '
        Me.dLastCompact.Location = New System.Drawing.Point(180, 208)
        Me.dLastCompact.Name = "dLastCompact"
        Me.dLastCompact.Size = New System.Drawing.Size(70, 20)
        Me.dLastCompact.TabIndex = 11
        Me.dLastCompact.Text = ""
        '
        'grpStartUp
        '
        Me.grpStartUp.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkCheckPMs, Me.chkCheckRecurringCharges, Me.Label10, Me.dLastRecurringCharges, Me.Label11, Me.numBackupDays, Me.Label12, Me.dLastBackup, Me.Label13, Me.numCompactDays, Me.Label14, Me.dLastCompact})
        Me.grpStartUp.Location = New System.Drawing.Point(12, 8)
        Me.grpStartUp.Name = "grpStartUp"
        Me.grpStartUp.Size = New System.Drawing.Size(300, 236)
        Me.grpStartUp.TabIndex = 0
        Me.grpStartUp.TabStop = False
        Me.grpStartUp.Text = "Start-Up Checks"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Days:"
        '
        'numBufferDays
        '
        Me.numBufferDays.Decimals = 0
        Me.numBufferDays.Location = New System.Drawing.Point(100, 20)
        Me.numBufferDays.Max = CType(999999999, Long)
        Me.numBufferDays.Min = CType(0, Long)
        Me.numBufferDays.Name = "numBufferDays"
        Me.numBufferDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numBufferDays.Size = New System.Drawing.Size(70, 20)
        Me.numBufferDays.TabIndex = 1
        Me.numBufferDays.Text = "0"
        Me.numBufferDays.TypeNumber = eTypeNumber.eInteger
        Me.numBufferDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Miles:"
        '
        'numBufferMiles
        '
        Me.numBufferMiles.Decimals = 0
        Me.numBufferMiles.Location = New System.Drawing.Point(100, 52)
        Me.numBufferMiles.Max = CType(999999999, Long)
        Me.numBufferMiles.Min = CType(0, Long)
        Me.numBufferMiles.Name = "numBufferMiles"
        Me.numBufferMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numBufferMiles.Size = New System.Drawing.Size(70, 20)
        Me.numBufferMiles.TabIndex = 3
        Me.numBufferMiles.Text = "0"
        Me.numBufferMiles.TypeNumber = eTypeNumber.eInteger
        Me.numBufferMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Hours:"
        '
        'numBufferHours
        '
        Me.numBufferHours.Decimals = 0
        Me.numBufferHours.Location = New System.Drawing.Point(100, 84)
        Me.numBufferHours.Max = CType(999999999, Long)
        Me.numBufferHours.Min = CType(0, Long)
        Me.numBufferHours.Name = "numBufferHours"
        Me.numBufferHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numBufferHours.Size = New System.Drawing.Size(70, 20)
        Me.numBufferHours.TabIndex = 5
        Me.numBufferHours.Text = "0"
        Me.numBufferHours.TypeNumber = eTypeNumber.eInteger
        Me.numBufferHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 120)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Gallons:"
        '
        'numBufferGallons
        '
        Me.numBufferGallons.Decimals = 0
        Me.numBufferGallons.Location = New System.Drawing.Point(100, 116)
        Me.numBufferGallons.Max = CType(999999999, Long)
        Me.numBufferGallons.Min = CType(0, Long)
        Me.numBufferGallons.Name = "numBufferGallons"
        Me.numBufferGallons.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numBufferGallons.Size = New System.Drawing.Size(70, 20)
        Me.numBufferGallons.TabIndex = 7
        Me.numBufferGallons.Text = "0"
        Me.numBufferGallons.TypeNumber = eTypeNumber.eInteger
        Me.numBufferGallons.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(16, 152)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 13)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Other:"
        '
        'numBufferOther
        '
        Me.numBufferOther.Decimals = 0
        Me.numBufferOther.Location = New System.Drawing.Point(100, 148)
        Me.numBufferOther.Max = CType(999999999, Long)
        Me.numBufferOther.Min = CType(0, Long)
        Me.numBufferOther.Name = "numBufferOther"
        Me.numBufferOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numBufferOther.Size = New System.Drawing.Size(70, 20)
        Me.numBufferOther.TabIndex = 9
        Me.numBufferOther.Text = "0"
        Me.numBufferOther.TypeNumber = eTypeNumber.eInteger
        Me.numBufferOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'grpBuffers
        '
        Me.grpBuffers.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label15, Me.numBufferDays, Me.Label16, Me.numBufferMiles, Me.Label17, Me.numBufferHours, Me.Label18, Me.numBufferGallons, Me.Label19, Me.numBufferOther})
        Me.grpBuffers.Location = New System.Drawing.Point(324, 8)
        Me.grpBuffers.Name = "grpBuffers"
        Me.grpBuffers.Size = New System.Drawing.Size(220, 176)
        Me.grpBuffers.TabIndex = 1
        Me.grpBuffers.TabStop = False
        Me.grpBuffers.Text = "Due PM Buffers"
        '
        'tabStartUp
        '
        Me.tabStartUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabStartUp.Controls.AddRange(New System.Windows.Forms.Control() {Me.grpStartUp, Me.grpBuffers})
        Me.tabStartUp.Location = New System.Drawing.Point(4, 22)
        Me.tabStartUp.Name = "tabStartUp"
        Me.tabStartUp.Size = New System.Drawing.Size(556, 312)
        Me.tabStartUp.TabIndex = 1
        Me.tabStartUp.Text = "Start Up"
        Me.tabStartUp.Visible = False
        '
        'chkTaxInventory
        '
        Me.chkTaxInventory.Location = New System.Drawing.Point(16, 20)
        Me.chkTaxInventory.Name = "chkTaxInventory"
        Me.chkTaxInventory.Size = New System.Drawing.Size(115, 24)
        Me.chkTaxInventory.TabIndex = 0
        Me.chkTaxInventory.Text = "Tax Inventory"
        '
        'chkTaxNonStock
        '
        Me.chkTaxNonStock.Location = New System.Drawing.Point(16, 48)
        Me.chkTaxNonStock.Name = "chkTaxNonStock"
        Me.chkTaxNonStock.Size = New System.Drawing.Size(157, 24)
        Me.chkTaxNonStock.TabIndex = 1
        Me.chkTaxNonStock.Text = "Tax Non-Stock Parts"
        '
        'chkUseUnitTaxRate
        '
        Me.chkUseUnitTaxRate.Location = New System.Drawing.Point(16, 76)
        Me.chkUseUnitTaxRate.Name = "chkUseUnitTaxRate"
        Me.chkUseUnitTaxRate.Size = New System.Drawing.Size(143, 24)
        Me.chkUseUnitTaxRate.TabIndex = 2
        Me.chkUseUnitTaxRate.Text = "Use Unit Tax Rate"
        '
        'grpTax
        '
        Me.grpTax.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkTaxInventory, Me.chkTaxNonStock, Me.chkUseUnitTaxRate})
        Me.grpTax.Location = New System.Drawing.Point(12, 8)
        Me.grpTax.Name = "grpTax"
        Me.grpTax.Size = New System.Drawing.Size(260, 116)
        Me.grpTax.TabIndex = 0
        Me.grpTax.TabStop = False
        Me.grpTax.Text = "Sales Tax"
        '
        'chkFuelOutsidePurchase
        '
        Me.chkFuelOutsidePurchase.Location = New System.Drawing.Point(16, 20)
        Me.chkFuelOutsidePurchase.Name = "chkFuelOutsidePurchase"
        Me.chkFuelOutsidePurchase.Size = New System.Drawing.Size(143, 24)
        Me.chkFuelOutsidePurchase.TabIndex = 0
        Me.chkFuelOutsidePurchase.Text = "Outside Purchases"
        '
        'chkFuelCostPerUnit
        '
        Me.chkFuelCostPerUnit.Location = New System.Drawing.Point(16, 48)
        Me.chkFuelCostPerUnit.Name = "chkFuelCostPerUnit"
        Me.chkFuelCostPerUnit.Size = New System.Drawing.Size(115, 24)
        Me.chkFuelCostPerUnit.TabIndex = 1
        Me.chkFuelCostPerUnit.Text = "Cost Per Unit"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 88)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(60, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Max Miles:"
        '
        'numFuelMaxMiles
        '
        Me.numFuelMaxMiles.Decimals = 0
        Me.numFuelMaxMiles.Location = New System.Drawing.Point(120, 84)
        Me.numFuelMaxMiles.Max = CType(999999999, Long)
        Me.numFuelMaxMiles.Min = CType(0, Long)
        Me.numFuelMaxMiles.Name = "numFuelMaxMiles"
        Me.numFuelMaxMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFuelMaxMiles.Size = New System.Drawing.Size(70, 20)
        Me.numFuelMaxMiles.TabIndex = 3
        Me.numFuelMaxMiles.Text = "0"
        Me.numFuelMaxMiles.TypeNumber = eTypeNumber.eInteger
        Me.numFuelMaxMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 116)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Max Hours:"
        '
        'numFuelMaxHours
        '
        Me.numFuelMaxHours.Decimals = 0
        Me.numFuelMaxHours.Location = New System.Drawing.Point(120, 112)
        Me.numFuelMaxHours.Max = CType(999999999, Long)
        Me.numFuelMaxHours.Min = CType(0, Long)
        Me.numFuelMaxHours.Name = "numFuelMaxHours"
        Me.numFuelMaxHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFuelMaxHours.Size = New System.Drawing.Size(70, 20)
        Me.numFuelMaxHours.TabIndex = 5
        Me.numFuelMaxHours.Text = "0"
        Me.numFuelMaxHours.TypeNumber = eTypeNumber.eInteger
        Me.numFuelMaxHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(16, 144)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Max Other:"
        '
        'numFuelMaxOther
        '
        Me.numFuelMaxOther.Decimals = 0
        Me.numFuelMaxOther.Location = New System.Drawing.Point(120, 140)
        Me.numFuelMaxOther.Max = CType(999999999, Long)
        Me.numFuelMaxOther.Min = CType(0, Long)
        Me.numFuelMaxOther.Name = "numFuelMaxOther"
        Me.numFuelMaxOther.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numFuelMaxOther.Size = New System.Drawing.Size(70, 20)
        Me.numFuelMaxOther.TabIndex = 7
        Me.numFuelMaxOther.Text = "0"
        Me.numFuelMaxOther.TypeNumber = eTypeNumber.eInteger
        Me.numFuelMaxOther.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'grpFuel
        '
        Me.grpFuel.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkFuelOutsidePurchase, Me.chkFuelCostPerUnit, Me.Label20, Me.numFuelMaxMiles, Me.Label21, Me.numFuelMaxHours, Me.Label22, Me.numFuelMaxOther})
        Me.grpFuel.Location = New System.Drawing.Point(284, 8)
        Me.grpFuel.Name = "grpFuel"
        Me.grpFuel.Size = New System.Drawing.Size(260, 176)
        Me.grpFuel.TabIndex = 1
        Me.grpFuel.TabStop = False
        Me.grpFuel.Text = "Fluid Tickets"
        '
        'tabTaxFuel
        '
        Me.tabTaxFuel.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabTaxFuel.Controls.AddRange(New System.Windows.Forms.Control() {Me.grpTax, Me.grpFuel})
        Me.tabTaxFuel.Location = New System.Drawing.Point(4, 22)
        Me.tabTaxFuel.Name = "tabTaxFuel"
        Me.tabTaxFuel.Size = New System.Drawing.Size(556, 312)
        Me.tabTaxFuel.TabIndex = 2
        Me.tabTaxFuel.Text = "Tax and Fluids"
        Me.tabTaxFuel.Visible = False
        '
        'chkBillOnSaturday
        '
        Me.chkBillOnSaturday.Location = New System.Drawing.Point(16, 16)
        Me.chkBillOnSaturday.Name = "chkBillOnSaturday"
        Me.chkBillOnSaturday.Size = New System.Drawing.Size(136, 24)
        Me.chkBillOnSaturday.TabIndex = 0
        Me.chkBillOnSaturday.Text = "Bill On Saturday"
        '
        'chkBillOnSunday
        '
        Me.chkBillOnSunday.Location = New System.Drawing.Point(16, 44)
        Me.chkBillOnSunday.Name = "chkBillOnSunday"
        Me.chkBillOnSunday.Size = New System.Drawing.Size(122, 24)
        Me.chkBillOnSunday.TabIndex = 1
        Me.chkBillOnSunday.Text = "Bill On Sunday"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 76)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(114, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Tracker Start Time:"
        '
        'tTrackerStart
        '
        Me.tTrackerStart.Location = New System.Drawing.Point(200, 72)
        Me.tTrackerStart.Name = "tTrackerStart"
        Me.tTrackerStart.Size = New System.Drawing.Size(60, 20)
        Me.tTrackerStart.TabIndex = 3
        Me.tTrackerStart.Text = ""
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(16, 104)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(108, 13)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Tracker Stop Time:"
        '
        'tTrackerStop
        '
        Me.tTrackerStop.Location = New System.Drawing.Point(200, 100)
        Me.tTrackerStop.Name = "tTrackerStop"
        Me.tTrackerStop.Size = New System.Drawing.Size(60, 20)
        Me.tTrackerStop.TabIndex = 5
        Me.tTrackerStop.Text = ""
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 132)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(126, 13)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "Hours For Daily Rate:"
        '
        'numHoursDailyRate
        '
        Me.numHoursDailyRate.Decimals = 0
        Me.numHoursDailyRate.Location = New System.Drawing.Point(200, 128)
        Me.numHoursDailyRate.Max = CType(999999999, Long)
        Me.numHoursDailyRate.Min = CType(0, Long)
        Me.numHoursDailyRate.Name = "numHoursDailyRate"
        Me.numHoursDailyRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHoursDailyRate.Size = New System.Drawing.Size(50, 20)
        Me.numHoursDailyRate.TabIndex = 7
        Me.numHoursDailyRate.Text = "0"
        Me.numHoursDailyRate.TypeNumber = eTypeNumber.eInteger
        Me.numHoursDailyRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(16, 160)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(126, 13)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "Days For Weekly Rate:"
        '
        'numDaysWeeklyRate
        '
        Me.numDaysWeeklyRate.Decimals = 0
        Me.numDaysWeeklyRate.Location = New System.Drawing.Point(200, 156)
        Me.numDaysWeeklyRate.Max = CType(999999999, Long)
        Me.numDaysWeeklyRate.Min = CType(0, Long)
        Me.numDaysWeeklyRate.Name = "numDaysWeeklyRate"
        Me.numDaysWeeklyRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDaysWeeklyRate.Size = New System.Drawing.Size(50, 20)
        Me.numDaysWeeklyRate.TabIndex = 9
        Me.numDaysWeeklyRate.Text = "0"
        Me.numDaysWeeklyRate.TypeNumber = eTypeNumber.eInteger
        Me.numDaysWeeklyRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(16, 188)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(138, 13)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "Weeks For Monthly Rate:"
        '
        'numWeeksMonthlyRate
        '
        Me.numWeeksMonthlyRate.Decimals = 0
        Me.numWeeksMonthlyRate.Location = New System.Drawing.Point(200, 184)
        Me.numWeeksMonthlyRate.Max = CType(999999999, Long)
        Me.numWeeksMonthlyRate.Min = CType(0, Long)
        Me.numWeeksMonthlyRate.Name = "numWeeksMonthlyRate"
        Me.numWeeksMonthlyRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWeeksMonthlyRate.Size = New System.Drawing.Size(50, 20)
        Me.numWeeksMonthlyRate.TabIndex = 11
        Me.numWeeksMonthlyRate.Text = "0"
        Me.numWeeksMonthlyRate.TypeNumber = eTypeNumber.eInteger
        Me.numWeeksMonthlyRate.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tabTracker
        '
        Me.tabTracker.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabTracker.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkBillOnSaturday, Me.chkBillOnSunday, Me.Label23, Me.tTrackerStart, Me.Label24, Me.tTrackerStop, Me.Label25, Me.numHoursDailyRate, Me.Label26, Me.numDaysWeeklyRate, Me.Label27, Me.numWeeksMonthlyRate})
        Me.tabTracker.Location = New System.Drawing.Point(4, 22)
        Me.tabTracker.Name = "tabTracker"
        Me.tabTracker.Size = New System.Drawing.Size(556, 312)
        Me.tabTracker.TabIndex = 3
        Me.tabTracker.Text = "Unit Tracker"
        Me.tabTracker.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(16, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(126, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "User Defined Field 1:"
        '
        'txtUserName1
        '
        Me.txtUserName1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName1.Location = New System.Drawing.Point(160, 16)
        Me.txtUserName1.Name = "txtUserName1"
        Me.txtUserName1.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName1.TabIndex = 1
        Me.txtUserName1.Text = ""
        Me.txtUserName1.TrimLength = 30
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(16, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(126, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "User Defined Field 2:"
        '
        'txtUserName2
        '
        Me.txtUserName2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName2.Location = New System.Drawing.Point(160, 44)
        Me.txtUserName2.Name = "txtUserName2"
        Me.txtUserName2.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName2.TabIndex = 3
        Me.txtUserName2.Text = ""
        Me.txtUserName2.TrimLength = 30
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(16, 76)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(126, 13)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "User Defined Field 3:"
        '
        'txtUserName3
        '
        Me.txtUserName3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName3.Location = New System.Drawing.Point(160, 72)
        Me.txtUserName3.Name = "txtUserName3"
        Me.txtUserName3.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName3.TabIndex = 5
        Me.txtUserName3.Text = ""
        Me.txtUserName3.TrimLength = 30
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(16, 104)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(126, 13)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "User Defined Field 4:"
        '
        'txtUserName4
        '
        Me.txtUserName4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName4.Location = New System.Drawing.Point(160, 100)
        Me.txtUserName4.Name = "txtUserName4"
        Me.txtUserName4.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName4.TabIndex = 7
        Me.txtUserName4.Text = ""
        Me.txtUserName4.TrimLength = 30
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(16, 132)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(126, 13)
        Me.Label32.TabIndex = 8
        Me.Label32.Text = "User Defined Field 5:"
        '
        'txtUserName5
        '
        Me.txtUserName5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName5.Location = New System.Drawing.Point(160, 128)
        Me.txtUserName5.Name = "txtUserName5"
        Me.txtUserName5.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName5.TabIndex = 9
        Me.txtUserName5.Text = ""
        Me.txtUserName5.TrimLength = 30
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(16, 160)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(126, 13)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "User Defined Field 6:"
        '
        'txtUserName6
        '
        Me.txtUserName6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName6.Location = New System.Drawing.Point(160, 156)
        Me.txtUserName6.Name = "txtUserName6"
        Me.txtUserName6.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName6.TabIndex = 11
        Me.txtUserName6.Text = ""
        Me.txtUserName6.TrimLength = 30
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(16, 188)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(126, 13)
        Me.Label34.TabIndex = 12
        Me.Label34.Text = "User Defined Field 7:"
        '
        'txtUserName7
        '
        Me.txtUserName7.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName7.Location = New System.Drawing.Point(160, 184)
        Me.txtUserName7.Name = "txtUserName7"
        Me.txtUserName7.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName7.TabIndex = 13
        Me.txtUserName7.Text = ""
        Me.txtUserName7.TrimLength = 30
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(16, 216)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(126, 13)
        Me.Label35.TabIndex = 14
        Me.Label35.Text = "User Defined Field 8:"
        '
        'txtUserName8
        '
        Me.txtUserName8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName8.Location = New System.Drawing.Point(160, 212)
        Me.txtUserName8.Name = "txtUserName8"
        Me.txtUserName8.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName8.TabIndex = 15
        Me.txtUserName8.Text = ""
        Me.txtUserName8.TrimLength = 30
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(16, 244)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(126, 13)
        Me.Label36.TabIndex = 16
        Me.Label36.Text = "User Defined Field 9:"
        '
        'txtUserName9
        '
        Me.txtUserName9.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName9.Location = New System.Drawing.Point(160, 240)
        Me.txtUserName9.Name = "txtUserName9"
        Me.txtUserName9.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName9.TabIndex = 17
        Me.txtUserName9.Text = ""
        Me.txtUserName9.TrimLength = 30
        '
        'tabUserFields
        '
        Me.tabUserFields.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabUserFields.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label28, Me.txtUserName1, Me.Label29, Me.txtUserName2, Me.Label30, Me.txtUserName3, Me.Label31, Me.txtUserName4, Me.Label32, Me.txtUserName5, Me.Label33, Me.txtUserName6, Me.Label34, Me.txtUserName7, Me.Label35, Me.txtUserName8, Me.Label36, Me.txtUserName9})
        Me.tabUserFields.Location = New System.Drawing.Point(4, 22)
        Me.tabUserFields.Name = "tabUserFields"
        Me.tabUserFields.Size = New System.Drawing.Size(556, 312)
        Me.tabUserFields.TabIndex = 4
        Me.tabUserFields.Text = "User Fields"
        Me.tabUserFields.Visible = False
        '
        'txtDefaultRONote
        '
        Me.txtDefaultRONote.Location = New System.Drawing.Point(16, 12)
        Me.txtDefaultRONote.Multiline = True
        Me.txtDefaultRONote.Name = "txtDefaultRONote"
        Me.txtDefaultRONote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDefaultRONote.Size = New System.Drawing.Size(524, 280)
        Me.txtDefaultRONote.TabIndex = 0
        Me.txtDefaultRONote.Text = ""
        Me.txtDefaultRONote.TrimLength = 0
        '
        'tabRONote
        '
        Me.tabRONote.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabRONote.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDefaultRONote})
        Me.tabRONote.Location = New System.Drawing.Point(4, 22)
        Me.tabRONote.Name = "tabRONote"
        Me.tabRONote.Size = New System.Drawing.Size(556, 312)
        Me.tabRONote.TabIndex = 5
        Me.tabRONote.Text = "Repair Order Note"
        Me.tabRONote.Visible = False
        '
        'tabSystemControl
        '
        Me.tabSystemControl.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabCompany, Me.tabStartUp, Me.tabTaxFuel, Me.tabTracker, Me.tabUserFields, Me.tabRONote})
        Me.tabSystemControl.Location = New System.Drawing.Point(12, 12)
        Me.tabSystemControl.Name = "tabSystemControl"
        Me.tabSystemControl.SelectedIndex = 0
        Me.tabSystemControl.Size = New System.Drawing.Size(564, 338)
        Me.tabSystemControl.TabIndex = 0
        '
        'frmSystemControlTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(588, 362)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabSystemControl})
        Me.Name = "frmSystemControlTable"
        Me.Tag = "frmStandard"
        Me.tabSystemControl.ResumeLayout(False)
        Me.tabCompany.ResumeLayout(False)
        Me.tabStartUp.ResumeLayout(False)
        Me.grpStartUp.ResumeLayout(False)
        Me.grpBuffers.ResumeLayout(False)
        Me.tabTaxFuel.ResumeLayout(False)
        Me.grpTax.ResumeLayout(False)
        Me.grpFuel.ResumeLayout(False)
        Me.tabTracker.ResumeLayout(False)
        Me.tabUserFields.ResumeLayout(False)
        Me.tabRONote.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
