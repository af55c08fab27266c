Partial Public Class frmSignOn
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSignOn As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cmbServerName As System.Windows.Forms.ComboBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopywrite As System.Windows.Forms.Label
    Friend WithEvents txtPassword As FWRptControls.FWTextBox
    Friend WithEvents txtUserName As FWRptControls.FWTextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSignOn = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.cmbServerName = New System.Windows.Forms.ComboBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblCopywrite = New System.Windows.Forms.Label
        Me.txtPassword = New FWRptControls.FWTextBox
        Me.txtUserName = New FWRptControls.FWTextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Server Name:"
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(12, 16)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(284, 36)
        Me.lblInstructions.TabIndex = 0
        Me.lblInstructions.Text = "Label3"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(308, 40)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 24)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'btnSignOn
        '
        Me.btnSignOn.BackColor = System.Drawing.SystemColors.Control
        Me.btnSignOn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnSignOn.Location = New System.Drawing.Point(308, 8)
        Me.btnSignOn.Name = "btnSignOn"
        Me.btnSignOn.Size = New System.Drawing.Size(76, 24)
        Me.btnSignOn.TabIndex = 11
        Me.btnSignOn.Text = "OK"
        '
        'cmbServerName
        '
        Me.cmbServerName.Location = New System.Drawing.Point(88, 68)
        Me.cmbServerName.Name = "cmbServerName"
        Me.cmbServerName.Size = New System.Drawing.Size(204, 21)
        Me.cmbServerName.TabIndex = 2
        '
        'lblVersion
        '
        Me.lblVersion.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblVersion.Location = New System.Drawing.Point(0, 188)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(394, 20)
        Me.lblVersion.TabIndex = 10
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCopywrite
        '
        Me.lblCopywrite.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblCopywrite.Location = New System.Drawing.Point(0, 172)
        Me.lblCopywrite.Name = "lblCopywrite"
        Me.lblCopywrite.Size = New System.Drawing.Size(394, 16)
        Me.lblCopywrite.TabIndex = 9
        Me.lblCopywrite.Text = "Copywrite:"
        Me.lblCopywrite.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPassword
        '
        Me.txtPassword.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPassword.Location = New System.Drawing.Point(88, 124)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(92, 20)
        Me.txtPassword.TabIndex = 8
        Me.txtPassword.Text = ""
        Me.txtPassword.TrimLength = 30
        '
        'txtUserName
        '
        Me.txtUserName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName.Location = New System.Drawing.Point(88, 96)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(124, 20)
        Me.txtUserName.TabIndex = 6
        Me.txtUserName.Text = ""
        Me.txtUserName.TrimLength = 30
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.lblPassword.Location = New System.Drawing.Point(12, 128)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(57, 16)
        Me.lblPassword.TabIndex = 7
        Me.lblPassword.Text = "Password:"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.lblUser.Location = New System.Drawing.Point(12, 100)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(64, 16)
        Me.lblUser.TabIndex = 5
        Me.lblUser.Text = "User Name:"
        '
        'frmSignOn
        '
        Me.AcceptButton = Me.btnSignOn
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(394, 208)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCopywrite)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.cmbServerName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSignOn)
        Me.Controls.Add(Me.lblInstructions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSignOn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DrabeDex VB.Net - Consolidated Reporting"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
