<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMasterTable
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkActive As FWControls.FWCheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCode = New System.Windows.Forms.Label
        Me.txtCode = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(24, 24)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(35, 13)
        Me.lblCode.TabIndex = 0
        Me.lblCode.Text = "Code:"
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Enabled = False
        Me.txtCode.Location = New System.Drawing.Point(156, 20)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(208, 20)
        Me.txtCode.TabIndex = 1
        Me.txtCode.Text = ""
        Me.txtCode.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Active:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(156, 52)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(48, 24)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'frmMasterTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(386, 99)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.lblCode, Me.chkActive, Me.txtCode})
        Me.Name = "frmMasterTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
