Option Strict Off
Option Explicit On

Partial Class frmCustomerCodeReports
	Inherits frmRptStandard
	
	'The constructor
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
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

	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWControls.FWComboBox
	Friend WithEvents lookLastCode As FWControls.FWLookUp
	Friend WithEvents lookFirstCode As FWControls.FWLookUp
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents chkActiveOnly As FWControls.FWCheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.lblSelectReport = New System.Windows.Forms.Label
		Me.lblLastCode = New System.Windows.Forms.Label
		Me.lblFirstCode = New System.Windows.Forms.Label
		Me.cmbReportLevel = New FWControls.FWComboBox
		Me.lookLastCode = New FWControls.FWLookUp
		Me.lookFirstCode = New FWControls.FWLookUp
		Me.Label3 = New System.Windows.Forms.Label
		Me.chkActiveOnly = New FWControls.FWCheckBox
		Me.SuspendLayout()
		'
		'lblSelectReport
		'
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(32, 20)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(71, 13)
		Me.lblSelectReport.TabIndex = 0
		Me.lblSelectReport.Text = "Report Level:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(32, 84)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
		Me.lblLastCode.TabIndex = 4
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(32, 52)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
		Me.lblFirstCode.TabIndex = 2
		Me.lblFirstCode.Text = "First Code:"
		'
		'cmbReportLevel
		'
		Me.cmbReportLevel.Location = New System.Drawing.Point(108, 16)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(206, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 1
		'
		'lookLastCode
		'
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Location = New System.Drawing.Point(108, 80)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCode.TabIndex = 5
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		'
		'lookFirstCode
		'
		Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCode.Location = New System.Drawing.Point(108, 48)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCode.TabIndex = 3
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label3.Location = New System.Drawing.Point(32, 116)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(65, 13)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Active Only:"
		'
		'chkActiveOnly
		'
		Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.chkActiveOnly.Location = New System.Drawing.Point(108, 112)
		Me.chkActiveOnly.Name = "chkActiveOnly"
		Me.chkActiveOnly.Size = New System.Drawing.Size(48, 20)
		Me.chkActiveOnly.TabIndex = 7
		Me.chkActiveOnly.Text = "Yes"
		'
		'frmCustomerCodeReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(350, 163)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.chkActiveOnly, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.cmbReportLevel, Me.lookLastCode, Me.lookFirstCode})
		Me.Name = "frmCustomerCodeReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub

End Class
