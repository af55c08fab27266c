<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTireLocationTable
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTireLocationCode As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkMounted As FWControls.FWCheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTireLocationCode = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkMounted = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tire Location Code:"
        '
        'txtTireLocationCode
        '
        Me.txtTireLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTireLocationCode.Enabled = False
        Me.txtTireLocationCode.Location = New System.Drawing.Point(132, 20)
        Me.txtTireLocationCode.Name = "txtTireLocationCode"
        Me.txtTireLocationCode.Size = New System.Drawing.Size(208, 20)
        Me.txtTireLocationCode.TabIndex = 1
        Me.txtTireLocationCode.Text = ""
        Me.txtTireLocationCode.TrimLength = 30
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
        Me.chkActive.Location = New System.Drawing.Point(132, 52)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(48, 24)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Mounted:"
        '
        'chkMounted
        '
        Me.chkMounted.Location = New System.Drawing.Point(132, 84)
        Me.chkMounted.Name = "chkMounted"
        Me.chkMounted.Size = New System.Drawing.Size(48, 24)
        Me.chkMounted.TabIndex = 5
        Me.chkMounted.Text = "Yes"
        '
        'frmTireLocationTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(386, 131)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.Label2, Me.Label1, Me.chkMounted, Me.chkActive, Me.txtTireLocationCode})
        Me.Name = "frmTireLocationTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
