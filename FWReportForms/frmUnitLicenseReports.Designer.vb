<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitLicenseReports
#Region "Windows Form Designer generated code "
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
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmbSelectReport = New FWControls.FWComboBox
		Me.dExpirationDate = New FWControls.FWDate
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.chkActiveOnly = New FWControls.FWCheckBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lookLastStatus = New FWControls.FWLookUp
		Me.lookFirstStatus = New FWControls.FWLookUp
		Me.SuspendLayout()
		'
		'lookFirstCode
		'
		Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstCode.Filter = ""
		Me.lookFirstCode.Location = New System.Drawing.Point(120, 124)
		Me.lookFirstCode.Name = "lookFirstCode"
		Me.lookFirstCode.PrimaryKey = 1
		Me.lookFirstCode.SecurityID = 0
		Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstCode.SortOrder = ""
		Me.lookFirstCode.SystemID = 0
		Me.lookFirstCode.TabIndex = 7
		Me.lookFirstCode.TableName = ""
		Me.lookFirstCode.Text = ""
		'
		'lookLastCode
		'
		Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastCode.Filter = ""
		Me.lookLastCode.Location = New System.Drawing.Point(120, 156)
		Me.lookLastCode.Name = "lookLastCode"
		Me.lookLastCode.PrimaryKey = 1
		Me.lookLastCode.SecurityID = 0
		Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
		Me.lookLastCode.SortOrder = ""
		Me.lookLastCode.SystemID = 0
		Me.lookLastCode.TabIndex = 9
		Me.lookLastCode.TableName = ""
		Me.lookLastCode.Text = ""
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(28, 128)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
		Me.lblFirstCode.TabIndex = 6
		Me.lblFirstCode.Text = "First Code:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(28, 160)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
		Me.lblLastCode.TabIndex = 8
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblSelectReport
		'
		Me.lblSelectReport.AutoSize = True
		Me.lblSelectReport.Location = New System.Drawing.Point(28, 68)
		Me.lblSelectReport.Name = "lblSelectReport"
		Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
		Me.lblSelectReport.TabIndex = 2
		Me.lblSelectReport.Text = "Report Level:"
		'
		'cmbReportLevel
		'
		Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbReportLevel.Location = New System.Drawing.Point(120, 60)
		Me.cmbReportLevel.Name = "cmbReportLevel"
		Me.cmbReportLevel.Size = New System.Drawing.Size(292, 21)
		Me.cmbReportLevel.Sorted = True
		Me.cmbReportLevel.TabIndex = 3
		'
		'lblSortOrder
		'
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(28, 96)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
		Me.lblSortOrder.TabIndex = 4
		Me.lblSortOrder.Text = "Sort Order:"
		'
		'cmbSortOrder
		'
		Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSortOrder.Location = New System.Drawing.Point(120, 92)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(292, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 5
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(28, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(76, 16)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Select Report:"
		'
		'cmbSelectReport
		'
		Me.cmbSelectReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSelectReport.Location = New System.Drawing.Point(120, 28)
		Me.cmbSelectReport.Name = "cmbSelectReport"
		Me.cmbSelectReport.Size = New System.Drawing.Size(292, 21)
		Me.cmbSelectReport.Sorted = True
		Me.cmbSelectReport.TabIndex = 1
		'
		'dExpirationDate
		'
		Me.dExpirationDate.Location = New System.Drawing.Point(120, 280)
		Me.dExpirationDate.Name = "dExpirationDate"
		Me.dExpirationDate.Size = New System.Drawing.Size(70, 20)
		Me.dExpirationDate.TabIndex = 17
		Me.dExpirationDate.Text = "dExpirationDate"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(28, 284)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(85, 16)
		Me.Label4.TabIndex = 16
		Me.Label4.Text = "Expiration Date:"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label3.Location = New System.Drawing.Point(28, 256)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(65, 16)
		Me.Label3.TabIndex = 14
		Me.Label3.Text = "Active Only:"
		'
		'chkActiveOnly
		'
		Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.chkActiveOnly.Location = New System.Drawing.Point(120, 256)
		Me.chkActiveOnly.Name = "chkActiveOnly"
		Me.chkActiveOnly.Size = New System.Drawing.Size(52, 12)
		Me.chkActiveOnly.TabIndex = 15
		Me.chkActiveOnly.Text = "Yes"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(28, 224)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(64, 16)
		Me.Label1.TabIndex = 12
		Me.Label1.Text = "Last Status:"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(28, 192)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(65, 16)
		Me.Label5.TabIndex = 10
		Me.Label5.Text = "First Status:"
		'
		'lookLastStatus
		'
		Me.lookLastStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLastStatus.Filter = ""
		Me.lookLastStatus.Location = New System.Drawing.Point(120, 220)
		Me.lookLastStatus.Name = "lookLastStatus"
		Me.lookLastStatus.PrimaryKey = 1
		Me.lookLastStatus.SecurityID = 0
		Me.lookLastStatus.Size = New System.Drawing.Size(206, 20)
		Me.lookLastStatus.SortOrder = ""
		Me.lookLastStatus.SystemID = 0
		Me.lookLastStatus.TabIndex = 13
		Me.lookLastStatus.TableName = ""
		Me.lookLastStatus.Text = ""
		'
		'lookFirstStatus
		'
		Me.lookFirstStatus.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirstStatus.Filter = ""
		Me.lookFirstStatus.Location = New System.Drawing.Point(120, 188)
		Me.lookFirstStatus.Name = "lookFirstStatus"
		Me.lookFirstStatus.PrimaryKey = 1
		Me.lookFirstStatus.SecurityID = 0
		Me.lookFirstStatus.Size = New System.Drawing.Size(206, 20)
		Me.lookFirstStatus.SortOrder = ""
		Me.lookFirstStatus.SystemID = 0
		Me.lookFirstStatus.TabIndex = 11
		Me.lookFirstStatus.TableName = ""
		Me.lookFirstStatus.Text = ""
		'
		'frmUnitLicenseReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(438, 351)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.lookLastStatus)
		Me.Controls.Add(Me.lookFirstStatus)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.chkActiveOnly)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.dExpirationDate)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.cmbSelectReport)
		Me.Controls.Add(Me.lblSortOrder)
		Me.Controls.Add(Me.lblSelectReport)
		Me.Controls.Add(Me.lblLastCode)
		Me.Controls.Add(Me.lblFirstCode)
		Me.Controls.Add(Me.cmbSortOrder)
		Me.Controls.Add(Me.cmbReportLevel)
		Me.Controls.Add(Me.lookLastCode)
		Me.Controls.Add(Me.lookFirstCode)
		Me.Name = "frmUnitLicenseReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Friend WithEvents lookFirstCode As FWControls.FWLookUp
	Friend WithEvents lookLastCode As FWControls.FWLookUp
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWControls.FWComboBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbSelectReport As FWControls.FWComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents dExpirationDate As FWControls.FWDate
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents chkActiveOnly As FWControls.FWCheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents lookLastStatus As FWControls.FWLookUp
	Friend WithEvents lookFirstStatus As FWControls.FWLookUp
#End Region
End Class
