Partial Class frmChangeUnitID

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOldUnitID As FWControls.FWTextBox
    Friend WithEvents btnChangeID As System.Windows.Forms.Button
    Friend WithEvents txtNewUnitID As FWControls.FWTextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOldUnitID = New FWControls.FWTextBox()
        Me.btnChangeID = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNewUnitID = New FWControls.FWTextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Old Unit ID:"
        '
        'txtOldUnitID
        '
        Me.txtOldUnitID.Location = New System.Drawing.Point(156, 32)
        Me.txtOldUnitID.Name = "txtOldUnitID"
        Me.txtOldUnitID.Size = New System.Drawing.Size(92, 20)
        Me.txtOldUnitID.TabIndex = 1
        Me.txtOldUnitID.Text = ""
        Me.txtOldUnitID.TrimLength = 30
        '
        'btnChangeID
        '
        Me.btnChangeID.BackColor = System.Drawing.SystemColors.Control
        Me.btnChangeID.Location = New System.Drawing.Point(64, 108)
        Me.btnChangeID.Name = "btnChangeID"
        Me.btnChangeID.Size = New System.Drawing.Size(96, 24)
        Me.btnChangeID.TabIndex = 4
        Me.btnChangeID.Text = "Change Unit ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(76, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "New Unit ID:"
        '
        'txtNewUnitID
        '
        Me.txtNewUnitID.Location = New System.Drawing.Point(156, 60)
        Me.txtNewUnitID.Name = "txtNewUnitID"
        Me.txtNewUnitID.Size = New System.Drawing.Size(92, 20)
        Me.txtNewUnitID.TabIndex = 3
        Me.txtNewUnitID.Text = ""
        Me.txtNewUnitID.TrimLength = 30
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(176, 108)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmChangeUnitID
        '
        Me.AcceptButton = Me.btnChangeID
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSalmon
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(334, 184)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.txtNewUnitID, Me.Label2, Me.Label1, Me.btnChangeID, Me.txtOldUnitID})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmChangeUnitID"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Unit ID"
        Me.ResumeLayout(False)

    End Sub
End Class
