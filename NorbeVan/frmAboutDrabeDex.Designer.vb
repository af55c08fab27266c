<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAboutDrabeDex
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lnkDrabeDex As System.Windows.Forms.LinkLabel
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblAppPath As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblCopywrite As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblControlsVersion As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDataClass As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblForms As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblReportClass As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblReportForms As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblShared As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAboutDrabeDex))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lnkDrabeDex = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblAppPath = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblCopywrite = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblShared = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblReportForms = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblReportClass = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblForms = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblDataClass = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblControlsVersion = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Brush Script MT", 48.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(586, 76)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "DrabeDex VB.Net"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(263, 27)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Example Software Co."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 18)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "100 Sample Road"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(151, 18)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Anytown, ST  00000"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 18)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "555.010.0100"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 18)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Fax:  555.010.0199"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 18)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "555.010.0123"
        '
        'lnkDrabeDex
        '
        Me.lnkDrabeDex.AutoSize = True
        Me.lnkDrabeDex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDrabeDex.Location = New System.Drawing.Point(256, 88)
        Me.lnkDrabeDex.Name = "lnkDrabeDex"
        Me.lnkDrabeDex.Size = New System.Drawing.Size(138, 18)
        Me.lnkDrabeDex.TabIndex = 8
        Me.lnkDrabeDex.TabStop = True
        Me.lnkDrabeDex.Text = "www.vendor.example"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 84)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(132, 148)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Location = New System.Drawing.Point(12, 232)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(132, 32)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(114, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "NorbeVan.EXE:"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersion.Location = New System.Drawing.Point(124, 20)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(55, 16)
        Me.lblVersion.TabIndex = 14
        Me.lblVersion.Text = "Version #:"
        '
        'lblAppPath
        '
        Me.lblAppPath.BackColor = System.Drawing.SystemColors.Control
        Me.lblAppPath.Location = New System.Drawing.Point(124, 124)
        Me.lblAppPath.Name = "lblAppPath"
        Me.lblAppPath.Size = New System.Drawing.Size(272, 32)
        Me.lblAppPath.TabIndex = 16
        Me.lblAppPath.Text = "Version #:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 124)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 16)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Application Path:"
        '
        'lblCopywrite
        '
        Me.lblCopywrite.BackColor = System.Drawing.Color.RosyBrown
        Me.lblCopywrite.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblCopywrite.Location = New System.Drawing.Point(0, 288)
        Me.lblCopywrite.Name = "lblCopywrite"
        Me.lblCopywrite.Size = New System.Drawing.Size(586, 28)
        Me.lblCopywrite.TabIndex = 17
        Me.lblCopywrite.Text = "Copyright"
        Me.lblCopywrite.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(156, 84)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(416, 192)
        Me.TabControl1.TabIndex = 19
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lnkDrabeDex)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(408, 166)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Developer"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblShared)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.lblReportForms)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.lblReportClass)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.lblForms)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.lblDataClass)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.lblControlsVersion)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.lblVersion)
        Me.TabPage2.Controls.Add(Me.lblAppPath)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(408, 166)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Version #'s"
        '
        'lblShared
        '
        Me.lblShared.AutoSize = True
        Me.lblShared.BackColor = System.Drawing.SystemColors.Control
        Me.lblShared.Location = New System.Drawing.Point(336, 92)
        Me.lblShared.Name = "lblShared"
        Me.lblShared.Size = New System.Drawing.Size(55, 16)
        Me.lblShared.TabIndex = 28
        Me.lblShared.Text = "Version #:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(220, 92)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 16)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "FWShared.DLL:"
        '
        'lblReportForms
        '
        Me.lblReportForms.AutoSize = True
        Me.lblReportForms.BackColor = System.Drawing.SystemColors.Control
        Me.lblReportForms.Location = New System.Drawing.Point(336, 68)
        Me.lblReportForms.Name = "lblReportForms"
        Me.lblReportForms.Size = New System.Drawing.Size(55, 16)
        Me.lblReportForms.TabIndex = 26
        Me.lblReportForms.Text = "Version #:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(220, 68)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(115, 16)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "FWReportForms.DLL:"
        '
        'lblReportClass
        '
        Me.lblReportClass.AutoSize = True
        Me.lblReportClass.BackColor = System.Drawing.SystemColors.Control
        Me.lblReportClass.Location = New System.Drawing.Point(336, 44)
        Me.lblReportClass.Name = "lblReportClass"
        Me.lblReportClass.Size = New System.Drawing.Size(55, 16)
        Me.lblReportClass.TabIndex = 24
        Me.lblReportClass.Text = "Version #:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(220, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 16)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "FWReportClass.DLL:"
        '
        'lblForms
        '
        Me.lblForms.AutoSize = True
        Me.lblForms.BackColor = System.Drawing.SystemColors.Control
        Me.lblForms.Location = New System.Drawing.Point(124, 92)
        Me.lblForms.Name = "lblForms"
        Me.lblForms.Size = New System.Drawing.Size(55, 16)
        Me.lblForms.TabIndex = 22
        Me.lblForms.Text = "Version #:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 92)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 16)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "TordaNo.DLL:"
        '
        'lblDataClass
        '
        Me.lblDataClass.AutoSize = True
        Me.lblDataClass.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataClass.Location = New System.Drawing.Point(124, 68)
        Me.lblDataClass.Name = "lblDataClass"
        Me.lblDataClass.Size = New System.Drawing.Size(55, 16)
        Me.lblDataClass.TabIndex = 20
        Me.lblDataClass.Text = "Version #:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 16)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "GarroRo.DLL:"
        '
        'lblControlsVersion
        '
        Me.lblControlsVersion.AutoSize = True
        Me.lblControlsVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblControlsVersion.Location = New System.Drawing.Point(124, 44)
        Me.lblControlsVersion.Name = "lblControlsVersion"
        Me.lblControlsVersion.Size = New System.Drawing.Size(55, 16)
        Me.lblControlsVersion.TabIndex = 18
        Me.lblControlsVersion.Text = "Version #:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 44)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 16)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "FWControls.DLL:"
        '
        'frmAboutDrabeDex
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.RosyBrown
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(586, 316)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCopywrite)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmAboutDrabeDex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About DrabeDex VB.Net"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
