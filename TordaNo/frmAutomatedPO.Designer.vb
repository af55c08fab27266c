<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutomatedPO
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents btnAllVendors As System.Windows.Forms.Button
    Friend WithEvents btnSelectedVendor As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnLoadSQL As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnLoadSQL = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnSelectedVendor = New System.Windows.Forms.Button
        Me.btnAllVendors = New System.Windows.Forms.Button
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Panel1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSalmon
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnPreview, Me.btnLoadSQL, Me.btnCancel, Me.btnPrint, Me.btnSelectedVendor, Me.btnAllVendors})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(724, 36)
        Me.Panel1.TabIndex = 0
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.SystemColors.Control
        Me.btnPreview.Location = New System.Drawing.Point(472, 8)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(68, 20)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.TabStop = False
        Me.btnPreview.Text = "Pre&view"
        '
        'btnLoadSQL
        '
        Me.btnLoadSQL.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoadSQL.Location = New System.Drawing.Point(552, 8)
        Me.btnLoadSQL.Name = "btnLoadSQL"
        Me.btnLoadSQL.Size = New System.Drawing.Size(68, 20)
        Me.btnLoadSQL.TabIndex = 1
        Me.btnLoadSQL.TabStop = False
        Me.btnLoadSQL.Text = "&Load SQL"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(632, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 20)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "&Cancel"
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.Location = New System.Drawing.Point(392, 8)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(68, 20)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.TabStop = False
        Me.btnPrint.Text = "&Print"
        '
        'btnSelectedVendor
        '
        Me.btnSelectedVendor.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectedVendor.Location = New System.Drawing.Point(204, 8)
        Me.btnSelectedVendor.Name = "btnSelectedVendor"
        Me.btnSelectedVendor.Size = New System.Drawing.Size(176, 20)
        Me.btnSelectedVendor.TabIndex = 4
        Me.btnSelectedVendor.TabStop = False
        Me.btnSelectedVendor.Text = "Create PO For &Selected Vendor"
        '
        'btnAllVendors
        '
        Me.btnAllVendors.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllVendors.Location = New System.Drawing.Point(14, 8)
        Me.btnAllVendors.Name = "btnAllVendors"
        Me.btnAllVendors.Size = New System.Drawing.Size(176, 20)
        Me.btnAllVendors.TabIndex = 5
        Me.btnAllVendors.TabStop = False
        Me.btnAllVendors.Text = "Create PO for &All Vendors"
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
        'frmAutomatedPO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(724, 342)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGrid1, Me.Panel1})
        Me.HelpButton = True
        Me.Name = "frmAutomatedPO"
        Me.ShowInTaskbar = False
        Me.Text = "Automated Purchase Order"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
