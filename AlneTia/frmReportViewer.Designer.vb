<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents AxCRViewer91 As AxCRVIEWER9Lib.AxCRViewer9

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmReportViewer))
        Me.AxCRViewer91 = New AxCRVIEWER9Lib.AxCRViewer9
        CType(Me.AxCRViewer91, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxCRViewer91
        '
        Me.AxCRViewer91.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxCRViewer91.Enabled = True
        Me.AxCRViewer91.Name = "AxCRViewer91"
        Me.AxCRViewer91.OcxState = CType(resources.GetObject("AxCRViewer91.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxCRViewer91.Size = New System.Drawing.Size(692, 330)
        Me.AxCRViewer91.TabIndex = 0
        '
        'frmReportViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(692, 330)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.AxCRViewer91})
        Me.Name = "frmReportViewer"
        Me.Text = "frmReportViewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.AxCRViewer91, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
