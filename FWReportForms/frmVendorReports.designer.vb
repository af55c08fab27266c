<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendorReports
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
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
		Me.cmbReportLevel.Location = New System.Drawing.Point(104, 16)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(152, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 1
		'
		'lookLastCode
		'
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Location = New System.Drawing.Point(104, 80)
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
		Me.lookFirstCode.Location = New System.Drawing.Point(104, 48)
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
		Me.Label3.Location = New System.Drawing.Point(32, 112)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(65, 13)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Active Only:"
		'
		'chkActiveOnly
		'
		Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.chkActiveOnly.Location = New System.Drawing.Point(104, 108)
		Me.chkActiveOnly.Name = "chkActiveOnly"
		Me.chkActiveOnly.Size = New System.Drawing.Size(48, 20)
		Me.chkActiveOnly.TabIndex = 7
		Me.chkActiveOnly.Text = "Yes"
		'
		'frmVendorReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(338, 155)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.chkActiveOnly, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.cmbReportLevel, Me.lookLastCode, Me.lookFirstCode})
		Me.Name = "frmVendorReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub
#End Region

	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWControls.FWComboBox
	Friend WithEvents lookLastCode As FWControls.FWLookUp
	Friend WithEvents lookFirstCode As FWControls.FWLookUp
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents chkActiveOnly As FWControls.FWCheckBox
End Class
