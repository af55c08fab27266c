Option Strict Off
Option Explicit On
Partial Class frmReportViewer
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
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

    Friend WithEvents AxCRViewer91 As AxCRVIEWER9Lib.AxCRViewer9
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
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
#End Region
End Class
