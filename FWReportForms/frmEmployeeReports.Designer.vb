<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeReports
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lookFirstCode = New FWControls.FWLookUp
		Me.lookLastCode = New FWControls.FWLookUp
		Me.lblFirstCode = New System.Windows.Forms.Label
		Me.lblLastCode = New System.Windows.Forms.Label
		Me.lblSelectReport = New System.Windows.Forms.Label
		Me.cmbReportLevel = New FWControls.FWComboBox
		Me.lblSortOrder = New System.Windows.Forms.Label
		Me.cmbSortOrder = New FWControls.FWComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmbFilter = New FWControls.FWComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmbSelectReport = New FWControls.FWComboBox
		Me.dExpireDate = New FWControls.FWDate
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.chkActiveOnly = New FWControls.FWCheckBox
		Me.SuspendLayout()
		Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCode.Location = New System.Drawing.Point(100, 144)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCode.TabIndex = 9
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Location = New System.Drawing.Point(100, 176)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCode.TabIndex = 11
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(20, 148)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
		Me.lblFirstCode.TabIndex = 8
		Me.lblFirstCode.Text = "First Code:"
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(20, 180)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
		Me.lblLastCode.TabIndex = 10
		Me.lblLastCode.Text = "Last Code:"
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(20, 52)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(71, 13)
		Me.lblSelectReport.TabIndex = 2
		Me.lblSelectReport.Text = "Report Level:"
		Me.cmbReportLevel.Location = New System.Drawing.Point(100, 48)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(292, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 3
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(20, 84)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 13)
		Me.lblSortOrder.TabIndex = 4
		Me.lblSortOrder.Text = "Sort Order:"
		Me.cmbSortOrder.Location = New System.Drawing.Point(100, 80)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(206, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 5
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(20, 116)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(33, 13)
		Me.Label1.TabIndex = 6
		Me.Label1.Text = "Filter:"
		Me.cmbFilter.Location = New System.Drawing.Point(100, 112)
		Me.cmbFilter.Name = "cmbFilter"
		Me.cmbFilter.Size = New System.Drawing.Size(206, 21)
		Me.cmbFilter.Sorted = True
		Me.cmbFilter.TabIndex = 7
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(20, 20)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(76, 13)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Select Report:"
		Me.cmbSelectReport.Location = New System.Drawing.Point(100, 16)
		Me.cmbSelectReport.Name = "cmbSelectReport"
		Me.cmbSelectReport.Size = New System.Drawing.Size(292, 21)
		Me.cmbSelectReport.Sorted = True
		Me.cmbSelectReport.TabIndex = 1
		Me.dExpireDate.Location = New System.Drawing.Point(100, 208)
		Me.dExpireDate.Name = "dExpireDate"
		Me.dExpireDate.Size = New System.Drawing.Size(70, 20)
		Me.dExpireDate.TabIndex = 13
		Me.dExpireDate.Text = ""
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(20, 212)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(60, 13)
		Me.Label3.TabIndex = 12
		Me.Label3.Text = "Expires by:"
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
		Me.Label4.Location = New System.Drawing.Point(20, 240)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(65, 13)
		Me.Label4.TabIndex = 14
		Me.Label4.Text = "Active Only:"
		Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
		Me.chkActiveOnly.Location = New System.Drawing.Point(100, 236)
		Me.chkActiveOnly.Name = "chkActiveOnly"
		Me.chkActiveOnly.Size = New System.Drawing.Size(48, 20)
		Me.chkActiveOnly.TabIndex = 15
		Me.chkActiveOnly.Text = "Yes"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(414, 275)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.chkActiveOnly, Me.Label3, Me.dExpireDate, Me.Label2, Me.cmbSelectReport, Me.Label1, Me.lblSortOrder, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.cmbFilter, Me.cmbSortOrder, Me.cmbReportLevel, Me.lookLastCode, Me.lookFirstCode})
		Me.Name = "frmEmployeeReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)
	End Sub
#End Region 
	Friend WithEvents lookFirstCode As FWControls.FWLookUp
	Friend WithEvents lookLastCode As FWControls.FWLookUp
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWControls.FWComboBox
	Friend WithEvents cmbFilter As FWControls.FWComboBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbSelectReport As FWControls.FWComboBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents dExpireDate As FWControls.FWDate
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents chkActiveOnly As FWControls.FWCheckBox
End Class
