<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplayError
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components Is Nothing = False Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDetail As System.Windows.Forms.Button
    Friend WithEvents txtStandard As System.Windows.Forms.TextBox
    Friend WithEvents txtDetail As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDisplayError))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnDetail = New System.Windows.Forms.Button
        Me.txtStandard = New System.Windows.Forms.TextBox
        Me.txtDetail = New System.Windows.Forms.TextBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(548, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnDetail
        '
        Me.btnDetail.Location = New System.Drawing.Point(548, 44)
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.Size = New System.Drawing.Size(84, 24)
        Me.btnDetail.TabIndex = 2
        Me.btnDetail.Text = "Show Detail"
        '
        'txtStandard
        '
        Me.txtStandard.BackColor = System.Drawing.SystemColors.Info
        Me.txtStandard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txtStandard.Location = New System.Drawing.Point(12, 12)
        Me.txtStandard.Multiline = True
        Me.txtStandard.Name = "txtStandard"
        Me.txtStandard.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStandard.Size = New System.Drawing.Size(524, 132)
        Me.txtStandard.TabIndex = 3
        Me.txtStandard.Text = "txtStandard"
        '
        'txtDetail
        '
        Me.txtDetail.BackColor = System.Drawing.SystemColors.Info
        Me.txtDetail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txtDetail.Location = New System.Drawing.Point(12, 168)
        Me.txtDetail.Multiline = True
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDetail.Size = New System.Drawing.Size(604, 172)
        Me.txtDetail.TabIndex = 4
        Me.txtDetail.Text = "txtStandard"
        '
        'frmDisplayError
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(642, 156)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDetail, Me.txtStandard, Me.btnDetail, Me.btnOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDisplayError"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DrabeDex VB.Net - Error Message"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
