Partial Class frmROClose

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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As FWControls.FWComboBox
    Friend WithEvents dDateCompleted As FWControls.FWDate
    Friend WithEvents numDays As FWControls.FWNumber
    Friend WithEvents numHours As FWControls.FWNumber
    Friend WithEvents numMinutes As FWControls.FWNumber
    Friend WithEvents btnCloseRO As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbStatus = New FWControls.FWComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dDateCompleted = New FWControls.FWDate()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numDays = New FWControls.FWNumber()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.numHours = New FWControls.FWNumber()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numMinutes = New FWControls.FWNumber()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnCloseRO = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Status:"
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Location = New System.Drawing.Point(124, 20)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(136, 21)
        Me.cmbStatus.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date Completed:"
        '
        'dDateCompleted
        '
        Me.dDateCompleted.Location = New System.Drawing.Point(124, 48)
        Me.dDateCompleted.Name = "dDateCompleted"
        Me.dDateCompleted.Size = New System.Drawing.Size(70, 20)
        Me.dDateCompleted.TabIndex = 3
        Me.dDateCompleted.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Down Time:"
        '
        'numDays
        '
        Me.numDays.Decimals = 0
        Me.numDays.Location = New System.Drawing.Point(124, 76)
        Me.numDays.Max = CType(999999, Long)
        Me.numDays.Min = CType(0, Long)
        Me.numDays.Name = "numDays"
        Me.numDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays.Size = New System.Drawing.Size(40, 20)
        Me.numDays.TabIndex = 5
        Me.numDays.Text = "0"
        Me.numDays.TypeNumber = eTypeNumber.eInteger
        Me.numDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(166, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "D."
        '
        'numHours
        '
        Me.numHours.Decimals = 0
        Me.numHours.Location = New System.Drawing.Point(188, 76)
        Me.numHours.Max = CType(23, Long)
        Me.numHours.Min = CType(0, Long)
        Me.numHours.Name = "numHours"
        Me.numHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHours.Size = New System.Drawing.Size(32, 20)
        Me.numHours.TabIndex = 7
        Me.numHours.Text = "0"
        Me.numHours.TypeNumber = eTypeNumber.eInteger
        Me.numHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(222, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "H."
        '
        'numMinutes
        '
        Me.numMinutes.Decimals = 0
        Me.numMinutes.Location = New System.Drawing.Point(244, 76)
        Me.numMinutes.Max = CType(59, Long)
        Me.numMinutes.Min = CType(0, Long)
        Me.numMinutes.Name = "numMinutes"
        Me.numMinutes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMinutes.Size = New System.Drawing.Size(32, 20)
        Me.numMinutes.TabIndex = 9
        Me.numMinutes.Text = "0"
        Me.numMinutes.TypeNumber = eTypeNumber.eInteger
        Me.numMinutes.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(278, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "M."
        '
        'btnCloseRO
        '
        Me.btnCloseRO.BackColor = System.Drawing.SystemColors.Control
        Me.btnCloseRO.Location = New System.Drawing.Point(64, 120)
        Me.btnCloseRO.Name = "btnCloseRO"
        Me.btnCloseRO.Size = New System.Drawing.Size(96, 24)
        Me.btnCloseRO.TabIndex = 11
        Me.btnCloseRO.Text = "Close RO"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(176, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'frmROClose
        '
        Me.AcceptButton = Me.btnCloseRO
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSalmon
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(334, 168)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnCloseRO, Me.Label6, Me.numMinutes, Me.Label5, Me.numHours, Me.Label4, Me.numDays, Me.Label3, Me.dDateCompleted, Me.Label2, Me.cmbStatus, Me.Label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmROClose"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Close Repair Order"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
