Partial Class frmDuePMs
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnLoadSQL As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnAllPMs As System.Windows.Forms.Button
    Friend WithEvents btnSelectedUnit As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnLoadSQL = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnSelectedUnit = New System.Windows.Forms.Button
        Me.btnAllPMs = New System.Windows.Forms.Button
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Panel1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSalmon
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnPreview, Me.btnLoadSQL, Me.btnCancel, Me.btnPrint, Me.btnSelectedUnit, Me.btnAllPMs})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(724, 36)
        Me.Panel1.TabIndex = 0
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.SystemColors.Control
        Me.btnPreview.Location = New System.Drawing.Point(496, 8)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(64, 20)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.TabStop = False
        Me.btnPreview.Text = "Pre&view"
        '
        'btnLoadSQL
        '
        Me.btnLoadSQL.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoadSQL.Location = New System.Drawing.Point(572, 8)
        Me.btnLoadSQL.Name = "btnLoadSQL"
        Me.btnLoadSQL.Size = New System.Drawing.Size(64, 20)
        Me.btnLoadSQL.TabIndex = 1
        Me.btnLoadSQL.TabStop = False
        Me.btnLoadSQL.Text = "&Load SQL"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(648, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 20)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "&Cancel"
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.Location = New System.Drawing.Point(420, 8)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(64, 20)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.TabStop = False
        Me.btnPrint.Text = "&Print"
        '
        'btnSelectedUnit
        '
        Me.btnSelectedUnit.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectedUnit.Location = New System.Drawing.Point(216, 8)
        Me.btnSelectedUnit.Name = "btnSelectedUnit"
        Me.btnSelectedUnit.Size = New System.Drawing.Size(192, 20)
        Me.btnSelectedUnit.TabIndex = 4
        Me.btnSelectedUnit.TabStop = False
        Me.btnSelectedUnit.Text = "Create RO for Selected Unit"
        '
        'btnAllPMs
        '
        Me.btnAllPMs.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllPMs.Location = New System.Drawing.Point(14, 8)
        Me.btnAllPMs.Name = "btnAllPMs"
        Me.btnAllPMs.Size = New System.Drawing.Size(190, 20)
        Me.btnAllPMs.TabIndex = 5
        Me.btnAllPMs.TabStop = False
        Me.btnAllPMs.Text = "Create RO's for ALL PM's"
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
        'frmDuePMs
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(724, 342)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGrid1, Me.Panel1})
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDuePMs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDuePMs"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
