<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUnitStatusCodeTable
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

    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUnitStatusCode As FWControls.FWTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkActivePMs As FWControls.FWCheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUnitStatusCode = New FWControls.FWTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkActivePMs = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(132, 52)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(48, 24)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit Status Code:"
        '
        'txtUnitStatusCode
        '
        Me.txtUnitStatusCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUnitStatusCode.Enabled = False
        Me.txtUnitStatusCode.Location = New System.Drawing.Point(132, 20)
        Me.txtUnitStatusCode.Name = "txtUnitStatusCode"
        Me.txtUnitStatusCode.Size = New System.Drawing.Size(208, 20)
        Me.txtUnitStatusCode.TabIndex = 1
        Me.txtUnitStatusCode.Text = ""
        Me.txtUnitStatusCode.TrimLength = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Active:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Active PM's:"
        '
        'chkActivePMs
        '
        Me.chkActivePMs.Location = New System.Drawing.Point(132, 84)
        Me.chkActivePMs.Name = "chkActivePMs"
        Me.chkActivePMs.Size = New System.Drawing.Size(48, 24)
        Me.chkActivePMs.TabIndex = 5
        Me.chkActivePMs.Text = "Yes"
        '
        'frmUnitStatusCodeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(386, 139)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.Label2, Me.Label1, Me.chkActivePMs, Me.chkActive, Me.txtUnitStatusCode})
        Me.Name = "frmUnitStatusCodeTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
