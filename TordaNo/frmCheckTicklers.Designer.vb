Partial Class frmCheckTicklers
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAllTicklers As System.Windows.Forms.Button
    Friend WithEvents btnSelectedTickler As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelectedTickler = New System.Windows.Forms.Button()
        Me.btnAllTicklers = New System.Windows.Forms.Button()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSalmon
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnSelectedTickler, Me.btnAllTicklers})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(724, 36)
        Me.Panel1.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(420, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 20)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "&Cancel"
        '
        'btnSelectedTickler
        '
        Me.btnSelectedTickler.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectedTickler.Location = New System.Drawing.Point(216, 8)
        Me.btnSelectedTickler.Name = "btnSelectedTickler"
        Me.btnSelectedTickler.Size = New System.Drawing.Size(192, 20)
        Me.btnSelectedTickler.TabIndex = 4
        Me.btnSelectedTickler.TabStop = False
        Me.btnSelectedTickler.Text = "Add Selected Tickler To RO"
        '
        'btnAllTicklers
        '
        Me.btnAllTicklers.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllTicklers.Location = New System.Drawing.Point(14, 8)
        Me.btnAllTicklers.Name = "btnAllTicklers"
        Me.btnAllTicklers.Size = New System.Drawing.Size(190, 20)
        Me.btnAllTicklers.TabIndex = 5
        Me.btnAllTicklers.TabStop = False
        Me.btnAllTicklers.Text = "Add All Ticklers to RO"
        '
        'DataGrid1
        '
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(0, 36)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.Size = New System.Drawing.Size(724, 306)
        Me.DataGrid1.TabIndex = 6
        Me.DataGrid1.TabStop = False
        '
        'frmCheckTicklers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(724, 342)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGrid1, Me.Panel1})
        Me.Name = "frmCheckTicklers"
        Me.ShowInTaskbar = False
        Me.Text = "frmCheckTicklers"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
