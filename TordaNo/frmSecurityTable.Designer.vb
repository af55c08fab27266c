Partial Class frmSecurityTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As FWControls.FWTextBox
    Friend WithEvents tabPermissions As System.Windows.Forms.TabControl
    Friend WithEvents tabTables As System.Windows.Forms.TabPage
    Friend WithEvents dgPermissions As System.Windows.Forms.DataGrid
    Friend WithEvents chkTableGranted As FWControls.FWCheckBox
    Friend WithEvents chkTableReadOnly As FWControls.FWCheckBox
    Friend WithEvents tabReports As System.Windows.Forms.TabPage
    Friend WithEvents dgReports As System.Windows.Forms.DataGrid
    Friend WithEvents chkReportGranted As FWControls.FWCheckBox
    Friend WithEvents tabUtilities As System.Windows.Forms.TabPage
    Friend WithEvents dgUtilities As System.Windows.Forms.DataGrid
    Friend WithEvents chkUtilityGranted As FWControls.FWCheckBox
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents dgOther As System.Windows.Forms.DataGrid
    Friend WithEvents chkOtherGranted As FWControls.FWCheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUserName = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPassword = New FWControls.FWTextBox
        Me.tabPermissions = New System.Windows.Forms.TabControl
        Me.tabTables = New System.Windows.Forms.TabPage
        Me.dgPermissions = New System.Windows.Forms.DataGrid
        Me.chkTableGranted = New FWControls.FWCheckBox
        Me.chkTableReadOnly = New FWControls.FWCheckBox
        Me.tabReports = New System.Windows.Forms.TabPage
        Me.dgReports = New System.Windows.Forms.DataGrid
        Me.chkReportGranted = New FWControls.FWCheckBox
        Me.tabUtilities = New System.Windows.Forms.TabPage
        Me.dgUtilities = New System.Windows.Forms.DataGrid
        Me.chkUtilityGranted = New FWControls.FWCheckBox
        Me.tabOther = New System.Windows.Forms.TabPage
        Me.dgOther = New System.Windows.Forms.DataGrid
        Me.chkOtherGranted = New FWControls.FWCheckBox
        Me.tabPermissions.SuspendLayout()
        Me.tabTables.SuspendLayout()
        Me.tabReports.SuspendLayout()
        Me.tabUtilities.SuspendLayout()
        Me.tabOther.SuspendLayout()
        CType(Me.dgPermissions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgUtilities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgOther, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName.Location = New System.Drawing.Point(104, 12)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.Text = ""
        Me.txtUserName.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPassword.Location = New System.Drawing.Point(104, 40)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(100, 20)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.Text = ""
        Me.txtPassword.TrimLength = 10
        '
        'dgPermissions
        '
        Me.dgPermissions.DataMember = ""
        Me.dgPermissions.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgPermissions.Location = New System.Drawing.Point(12, 12)
        Me.dgPermissions.Name = "dgPermissions"
        Me.dgPermissions.Size = New System.Drawing.Size(520, 212)
        Me.dgPermissions.TabIndex = 0
        '
        'chkTableGranted
        '
        Me.chkTableGranted.Location = New System.Drawing.Point(12, 232)
        Me.chkTableGranted.Name = "chkTableGranted"
        Me.chkTableGranted.Size = New System.Drawing.Size(73, 24)
        Me.chkTableGranted.TabIndex = 1
        Me.chkTableGranted.Text = "Granted"
        '
        'chkTableReadOnly
        '
        Me.chkTableReadOnly.Location = New System.Drawing.Point(152, 232)
        Me.chkTableReadOnly.Name = "chkTableReadOnly"
        Me.chkTableReadOnly.Size = New System.Drawing.Size(87, 24)
        Me.chkTableReadOnly.TabIndex = 2
        Me.chkTableReadOnly.Text = "Read Only"
        '
        'tabTables
        '
        Me.tabTables.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabTables.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgPermissions, Me.chkTableGranted, Me.chkTableReadOnly})
        Me.tabTables.Location = New System.Drawing.Point(4, 22)
        Me.tabTables.Name = "tabTables"
        Me.tabTables.Size = New System.Drawing.Size(556, 266)
        Me.tabTables.TabIndex = 0
        Me.tabTables.Text = "Tables"
        '
        'dgReports
        '
        Me.dgReports.DataMember = ""
        Me.dgReports.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgReports.Location = New System.Drawing.Point(12, 12)
        Me.dgReports.Name = "dgReports"
        Me.dgReports.Size = New System.Drawing.Size(520, 212)
        Me.dgReports.TabIndex = 0
        '
        'chkReportGranted
        '
        Me.chkReportGranted.Location = New System.Drawing.Point(12, 232)
        Me.chkReportGranted.Name = "chkReportGranted"
        Me.chkReportGranted.Size = New System.Drawing.Size(73, 24)
        Me.chkReportGranted.TabIndex = 1
        Me.chkReportGranted.Text = "Granted"
        '
        'tabReports
        '
        Me.tabReports.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabReports.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgReports, Me.chkReportGranted})
        Me.tabReports.Location = New System.Drawing.Point(4, 22)
        Me.tabReports.Name = "tabReports"
        Me.tabReports.Size = New System.Drawing.Size(556, 266)
        Me.tabReports.TabIndex = 1
        Me.tabReports.Text = "Reports"
        Me.tabReports.Visible = False
        '
        'dgUtilities
        '
        Me.dgUtilities.DataMember = ""
        Me.dgUtilities.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgUtilities.Location = New System.Drawing.Point(12, 12)
        Me.dgUtilities.Name = "dgUtilities"
        Me.dgUtilities.Size = New System.Drawing.Size(520, 212)
        Me.dgUtilities.TabIndex = 0
        '
        'chkUtilityGranted
        '
        Me.chkUtilityGranted.Location = New System.Drawing.Point(12, 232)
        Me.chkUtilityGranted.Name = "chkUtilityGranted"
        Me.chkUtilityGranted.Size = New System.Drawing.Size(73, 24)
        Me.chkUtilityGranted.TabIndex = 1
        Me.chkUtilityGranted.Text = "Granted"
        '
        'tabUtilities
        '
        Me.tabUtilities.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabUtilities.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgUtilities, Me.chkUtilityGranted})
        Me.tabUtilities.Location = New System.Drawing.Point(4, 22)
        Me.tabUtilities.Name = "tabUtilities"
        Me.tabUtilities.Size = New System.Drawing.Size(556, 266)
        Me.tabUtilities.TabIndex = 2
        Me.tabUtilities.Text = "Utilities"
        Me.tabUtilities.Visible = False
        '
        'dgOther
        '
        Me.dgOther.DataMember = ""
        Me.dgOther.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgOther.Location = New System.Drawing.Point(12, 12)
        Me.dgOther.Name = "dgOther"
        Me.dgOther.Size = New System.Drawing.Size(520, 212)
        Me.dgOther.TabIndex = 0
        '
        'chkOtherGranted
        '
        Me.chkOtherGranted.Location = New System.Drawing.Point(12, 232)
        Me.chkOtherGranted.Name = "chkOtherGranted"
        Me.chkOtherGranted.Size = New System.Drawing.Size(73, 24)
        Me.chkOtherGranted.TabIndex = 1
        Me.chkOtherGranted.Text = "Granted"
        '
        'tabOther
        '
        Me.tabOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabOther.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgOther, Me.chkOtherGranted})
        Me.tabOther.Location = New System.Drawing.Point(4, 22)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Size = New System.Drawing.Size(556, 266)
        Me.tabOther.TabIndex = 3
        Me.tabOther.Text = "Other"
        Me.tabOther.Visible = False
        '
        'tabPermissions
        '
        Me.tabPermissions.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabTables, Me.tabReports, Me.tabUtilities, Me.tabOther})
        Me.tabPermissions.Location = New System.Drawing.Point(12, 72)
        Me.tabPermissions.Name = "tabPermissions"
        Me.tabPermissions.SelectedIndex = 0
        Me.tabPermissions.Size = New System.Drawing.Size(564, 292)
        Me.tabPermissions.TabIndex = 4
        '
        'frmSecurityTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(588, 376)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtUserName, Me.Label2, Me.txtPassword, Me.tabPermissions})
        Me.Name = "frmSecurityTable"
        Me.Tag = "frmStandard"
        CType(Me.dgPermissions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgUtilities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgOther, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPermissions.ResumeLayout(False)
        Me.tabTables.ResumeLayout(False)
        Me.tabReports.ResumeLayout(False)
        Me.tabUtilities.ResumeLayout(False)
        Me.tabOther.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
