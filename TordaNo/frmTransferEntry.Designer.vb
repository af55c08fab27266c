Partial Class frmTransferEntry
#Region "Windows Form Designer generated code "
	Inherits frmStandard

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents panelButtons As System.Windows.Forms.Panel
	Friend WithEvents btnPartInfo As System.Windows.Forms.Button
	Friend WithEvents btnLocationInfo As System.Windows.Forms.Button
	Friend WithEvents panelLocationInformation As System.Windows.Forms.Panel
	Friend WithEvents dgParts As System.Windows.Forms.DataGrid
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents lookFromLocation As FWControls.FWLookUp
	Friend WithEvents dTransferDate As FWControls.FWDate
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtUserName As FWControls.FWTextBox
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents numTranNo As FWControls.FWNumber
	Friend WithEvents panelPartInformation As System.Windows.Forms.Panel
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents numCostToLocation As FWControls.FWNumber
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents numQtyToLocation As FWControls.FWNumber
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtComment As FWControls.FWTextBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents numCostFromLocation As FWControls.FWNumber
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents numQtyFromLocation As FWControls.FWNumber
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents numQuantity As FWControls.FWNumber
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents txtPartDescription As FWControls.FWNotes
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents lookPartCode As FWControls.FWLookUp
	Friend WithEvents panelPartBrowse As System.Windows.Forms.Panel
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents lookToLocation As FWControls.FWLookUp
	Friend WithEvents txtStatus As FWControls.FWTextBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.panelButtons = New System.Windows.Forms.Panel
		Me.btnPartInfo = New System.Windows.Forms.Button
		Me.btnLocationInfo = New System.Windows.Forms.Button
		Me.panelLocationInformation = New System.Windows.Forms.Panel
		Me.Label6 = New System.Windows.Forms.Label
		Me.lookToLocation = New FWControls.FWLookUp
		Me.Label2 = New System.Windows.Forms.Label
		Me.lookFromLocation = New FWControls.FWLookUp
		Me.dTransferDate = New FWControls.FWDate
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtUserName = New FWControls.FWTextBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.numTranNo = New FWControls.FWNumber
		Me.dgParts = New System.Windows.Forms.DataGrid
		Me.panelPartInformation = New System.Windows.Forms.Panel
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.numCostToLocation = New FWControls.FWNumber
		Me.Label8 = New System.Windows.Forms.Label
		Me.numQtyToLocation = New FWControls.FWNumber
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtComment = New FWControls.FWTextBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.numCostFromLocation = New FWControls.FWNumber
		Me.Label9 = New System.Windows.Forms.Label
		Me.numQtyFromLocation = New FWControls.FWNumber
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.numQuantity = New FWControls.FWNumber
		Me.Label19 = New System.Windows.Forms.Label
		Me.txtPartDescription = New FWControls.FWNotes
		Me.Label15 = New System.Windows.Forms.Label
		Me.lookPartCode = New FWControls.FWLookUp
		Me.panelPartBrowse = New System.Windows.Forms.Panel
		Me.txtStatus = New FWControls.FWTextBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.panelButtons.SuspendLayout()
		Me.panelLocationInformation.SuspendLayout()
		CType(Me.dgParts, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelPartInformation.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.panelPartBrowse.SuspendLayout()
		Me.SuspendLayout()
		'
		'panelButtons
		'
		Me.panelButtons.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.panelButtons.Controls.Add(Me.btnPartInfo)
		Me.panelButtons.Controls.Add(Me.btnLocationInfo)
		Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Top
		Me.panelButtons.Location = New System.Drawing.Point(0, 0)
		Me.panelButtons.Name = "panelButtons"
		Me.panelButtons.Size = New System.Drawing.Size(594, 28)
		Me.panelButtons.TabIndex = 0
		'
		'btnPartInfo
		'
		Me.btnPartInfo.BackColor = System.Drawing.SystemColors.Info
		Me.btnPartInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnPartInfo.Location = New System.Drawing.Point(188, 4)
		Me.btnPartInfo.Name = "btnPartInfo"
		Me.btnPartInfo.Size = New System.Drawing.Size(164, 20)
		Me.btnPartInfo.TabIndex = 1
		Me.btnPartInfo.TabStop = False
		Me.btnPartInfo.Text = "Part Information - F8"
		'
		'btnLocationInfo
		'
		Me.btnLocationInfo.BackColor = System.Drawing.SystemColors.Info
		Me.btnLocationInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnLocationInfo.Location = New System.Drawing.Point(12, 4)
		Me.btnLocationInfo.Name = "btnLocationInfo"
		Me.btnLocationInfo.Size = New System.Drawing.Size(164, 20)
		Me.btnLocationInfo.TabIndex = 0
		Me.btnLocationInfo.TabStop = False
		Me.btnLocationInfo.Text = "Location Information - F7"
		'
		'panelLocationInformation
		'
		Me.panelLocationInformation.Controls.Add(Me.txtStatus)
		Me.panelLocationInformation.Controls.Add(Me.Label10)
		Me.panelLocationInformation.Controls.Add(Me.Label6)
		Me.panelLocationInformation.Controls.Add(Me.lookToLocation)
		Me.panelLocationInformation.Controls.Add(Me.Label2)
		Me.panelLocationInformation.Controls.Add(Me.lookFromLocation)
		Me.panelLocationInformation.Controls.Add(Me.dTransferDate)
		Me.panelLocationInformation.Controls.Add(Me.Label5)
		Me.panelLocationInformation.Controls.Add(Me.Label3)
		Me.panelLocationInformation.Controls.Add(Me.txtUserName)
		Me.panelLocationInformation.Controls.Add(Me.Label14)
		Me.panelLocationInformation.Controls.Add(Me.numTranNo)
		Me.panelLocationInformation.Location = New System.Drawing.Point(0, 28)
		Me.panelLocationInformation.Name = "panelLocationInformation"
		Me.panelLocationInformation.Size = New System.Drawing.Size(592, 236)
		Me.panelLocationInformation.TabIndex = 1
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(96, 132)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(99, 16)
		Me.Label6.TabIndex = 8
		Me.Label6.Text = "TO Location Code:"
		'
		'lookToLocation
		'
		Me.lookToLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookToLocation.Filter = ""
		Me.lookToLocation.Location = New System.Drawing.Point(216, 128)
		Me.lookToLocation.Name = "lookToLocation"
		Me.lookToLocation.PrimaryKey = 1
		Me.lookToLocation.SecurityID = 0
		Me.lookToLocation.Size = New System.Drawing.Size(206, 20)
		Me.lookToLocation.SortOrder = ""
		Me.lookToLocation.SystemID = 0
		Me.lookToLocation.TabIndex = 9
		Me.lookToLocation.TableName = ""
		Me.lookToLocation.Text = ""
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(96, 104)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(117, 16)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "FROM Location Code:"
		'
		'lookFromLocation
		'
		Me.lookFromLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFromLocation.Filter = ""
		Me.lookFromLocation.Location = New System.Drawing.Point(216, 100)
		Me.lookFromLocation.Name = "lookFromLocation"
		Me.lookFromLocation.PrimaryKey = 1
		Me.lookFromLocation.SecurityID = 0
		Me.lookFromLocation.Size = New System.Drawing.Size(206, 20)
		Me.lookFromLocation.SortOrder = ""
		Me.lookFromLocation.SystemID = 0
		Me.lookFromLocation.TabIndex = 7
		Me.lookFromLocation.TableName = ""
		Me.lookFromLocation.Text = ""
		'
		'dTransferDate
		'
		Me.dTransferDate.Location = New System.Drawing.Point(216, 72)
		Me.dTransferDate.Name = "dTransferDate"
		Me.dTransferDate.Size = New System.Drawing.Size(70, 20)
		Me.dTransferDate.TabIndex = 5
		Me.dTransferDate.Text = "FwDate2"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(96, 76)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(76, 16)
		Me.Label5.TabIndex = 4
		Me.Label5.Text = "Transfer Date:"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(96, 160)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(64, 16)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "User Name:"
		'
		'txtUserName
		'
		Me.txtUserName.Location = New System.Drawing.Point(216, 156)
		Me.txtUserName.Name = "txtUserName"
		Me.txtUserName.Size = New System.Drawing.Size(206, 20)
		Me.txtUserName.TabIndex = 11
		Me.txtUserName.Text = ""
		Me.txtUserName.TrimLength = 30
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.Location = New System.Drawing.Point(96, 20)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(76, 16)
		Me.Label14.TabIndex = 0
		Me.Label14.Text = "Transaction #:"
		'
		'numTranNo
		'
		Me.numTranNo.Decimals = 0
		Me.numTranNo.Location = New System.Drawing.Point(216, 16)
		Me.numTranNo.Max = 999999999
		Me.numTranNo.Min = -999999999
		Me.numTranNo.Name = "numTranNo"
		Me.numTranNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numTranNo.Size = New System.Drawing.Size(76, 20)
		Me.numTranNo.TabIndex = 1
		Me.numTranNo.Text = "$0"
		Me.numTranNo.TypeNumber = eTypeNumber.eCurrency
		Me.numTranNo.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'dgParts
		'
		Me.dgParts.DataMember = ""
		Me.dgParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dgParts.Location = New System.Drawing.Point(8, 8)
		Me.dgParts.Name = "dgParts"
		Me.dgParts.Size = New System.Drawing.Size(580, 220)
		Me.dgParts.TabIndex = 10
		Me.dgParts.TabStop = False
		'
		'panelPartInformation
		'
		Me.panelPartInformation.Controls.Add(Me.GroupBox3)
		Me.panelPartInformation.Controls.Add(Me.Label1)
		Me.panelPartInformation.Controls.Add(Me.txtComment)
		Me.panelPartInformation.Controls.Add(Me.GroupBox1)
		Me.panelPartInformation.Controls.Add(Me.GroupBox2)
		Me.panelPartInformation.Controls.Add(Me.Label19)
		Me.panelPartInformation.Controls.Add(Me.txtPartDescription)
		Me.panelPartInformation.Controls.Add(Me.Label15)
		Me.panelPartInformation.Controls.Add(Me.lookPartCode)
		Me.panelPartInformation.Location = New System.Drawing.Point(0, 28)
		Me.panelPartInformation.Name = "panelPartInformation"
		Me.panelPartInformation.Size = New System.Drawing.Size(592, 236)
		Me.panelPartInformation.TabIndex = 3
		'
		'GroupBox3
		'
		Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.GroupBox3.Controls.Add(Me.Label4)
		Me.GroupBox3.Controls.Add(Me.numCostToLocation)
		Me.GroupBox3.Controls.Add(Me.Label8)
		Me.GroupBox3.Controls.Add(Me.numQtyToLocation)
		Me.GroupBox3.Location = New System.Drawing.Point(400, 132)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(172, 88)
		Me.GroupBox3.TabIndex = 10
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Quantity at TO Location"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label4.Location = New System.Drawing.Point(20, 60)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(54, 16)
		Me.Label4.TabIndex = 2
		Me.Label4.Text = "Part Cost:"
		'
		'numCostToLocation
		'
		Me.numCostToLocation.Decimals = 0
		Me.numCostToLocation.Location = New System.Drawing.Point(80, 56)
		Me.numCostToLocation.Max = 999999999
		Me.numCostToLocation.Min = -999999999
		Me.numCostToLocation.Name = "numCostToLocation"
		Me.numCostToLocation.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numCostToLocation.Size = New System.Drawing.Size(76, 20)
		Me.numCostToLocation.TabIndex = 3
		Me.numCostToLocation.Text = "$0"
		Me.numCostToLocation.TypeNumber = eTypeNumber.eCurrency
		Me.numCostToLocation.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label8.Location = New System.Drawing.Point(20, 32)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(50, 16)
		Me.Label8.TabIndex = 0
		Me.Label8.Text = "Quantity:"
		'
		'numQtyToLocation
		'
		Me.numQtyToLocation.Decimals = 0
		Me.numQtyToLocation.Location = New System.Drawing.Point(80, 28)
		Me.numQtyToLocation.Max = 999999999
		Me.numQtyToLocation.Min = -999999999
		Me.numQtyToLocation.Name = "numQtyToLocation"
		Me.numQtyToLocation.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numQtyToLocation.Size = New System.Drawing.Size(76, 20)
		Me.numQtyToLocation.TabIndex = 1
		Me.numQtyToLocation.Text = "$0"
		Me.numQtyToLocation.TypeNumber = eTypeNumber.eCurrency
		Me.numQtyToLocation.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(20, 100)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 16)
		Me.Label1.TabIndex = 6
		Me.Label1.Text = "Comment:"
		'
		'txtComment
		'
		Me.txtComment.Location = New System.Drawing.Point(128, 96)
		Me.txtComment.Name = "txtComment"
		Me.txtComment.Size = New System.Drawing.Size(412, 20)
		Me.txtComment.TabIndex = 7
		Me.txtComment.Text = ""
		Me.txtComment.TrimLength = 30
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.GroupBox1.Controls.Add(Me.Label7)
		Me.GroupBox1.Controls.Add(Me.numCostFromLocation)
		Me.GroupBox1.Controls.Add(Me.Label9)
		Me.GroupBox1.Controls.Add(Me.numQtyFromLocation)
		Me.GroupBox1.Location = New System.Drawing.Point(212, 132)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(172, 88)
		Me.GroupBox1.TabIndex = 9
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Quantity at FROM Location"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label7.Location = New System.Drawing.Point(20, 60)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(54, 16)
		Me.Label7.TabIndex = 2
		Me.Label7.Text = "Part Cost:"
		'
		'numCostFromLocation
		'
		Me.numCostFromLocation.Decimals = 0
		Me.numCostFromLocation.Location = New System.Drawing.Point(80, 56)
		Me.numCostFromLocation.Max = 999999999
		Me.numCostFromLocation.Min = -999999999
		Me.numCostFromLocation.Name = "numCostFromLocation"
		Me.numCostFromLocation.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numCostFromLocation.Size = New System.Drawing.Size(76, 20)
		Me.numCostFromLocation.TabIndex = 3
		Me.numCostFromLocation.Text = "$0"
		Me.numCostFromLocation.TypeNumber = eTypeNumber.eCurrency
		Me.numCostFromLocation.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label9.Location = New System.Drawing.Point(20, 32)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(50, 16)
		Me.Label9.TabIndex = 0
		Me.Label9.Text = "Quantity:"
		'
		'numQtyFromLocation
		'
		Me.numQtyFromLocation.Decimals = 0
		Me.numQtyFromLocation.Location = New System.Drawing.Point(80, 28)
		Me.numQtyFromLocation.Max = 999999999
		Me.numQtyFromLocation.Min = -999999999
		Me.numQtyFromLocation.Name = "numQtyFromLocation"
		Me.numQtyFromLocation.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numQtyFromLocation.Size = New System.Drawing.Size(76, 20)
		Me.numQtyFromLocation.TabIndex = 1
		Me.numQtyFromLocation.Text = "$0"
		Me.numQtyFromLocation.TypeNumber = eTypeNumber.eCurrency
		Me.numQtyFromLocation.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label13)
		Me.GroupBox2.Controls.Add(Me.numQuantity)
		Me.GroupBox2.Location = New System.Drawing.Point(24, 132)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(172, 88)
		Me.GroupBox2.TabIndex = 8
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Quantity TO Transfer"
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label13.Location = New System.Drawing.Point(20, 32)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(50, 16)
		Me.Label13.TabIndex = 0
		Me.Label13.Text = "Quantity:"
		'
		'numQuantity
		'
		Me.numQuantity.Decimals = 0
		Me.numQuantity.Location = New System.Drawing.Point(80, 28)
		Me.numQuantity.Max = 999999999
		Me.numQuantity.Min = -999999999
		Me.numQuantity.Name = "numQuantity"
		Me.numQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numQuantity.Size = New System.Drawing.Size(76, 20)
		Me.numQuantity.TabIndex = 1
		Me.numQuantity.Text = "$0"
		Me.numQuantity.TypeNumber = eTypeNumber.eCurrency
		Me.numQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'Label19
		'
		Me.Label19.AutoSize = True
		Me.Label19.Location = New System.Drawing.Point(20, 52)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(64, 16)
		Me.Label19.TabIndex = 4
		Me.Label19.Text = "Description:"
		'
		'txtPartDescription
		'
		Me.txtPartDescription.Location = New System.Drawing.Point(128, 44)
		Me.txtPartDescription.Multiline = True
		Me.txtPartDescription.Name = "txtPartDescription"
		Me.txtPartDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtPartDescription.Size = New System.Drawing.Size(412, 44)
		Me.txtPartDescription.TabIndex = 5
		Me.txtPartDescription.Text = ""
		Me.txtPartDescription.TrimLength = 0
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Location = New System.Drawing.Point(20, 20)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(58, 16)
		Me.Label15.TabIndex = 2
		Me.Label15.Text = "Part Code:"
		'
		'lookPartCode
		'
		Me.lookPartCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookPartCode.Filter = ""
		Me.lookPartCode.Location = New System.Drawing.Point(128, 16)
		Me.lookPartCode.Name = "lookPartCode"
		Me.lookPartCode.PrimaryKey = 1
		Me.lookPartCode.SecurityID = 0
		Me.lookPartCode.Size = New System.Drawing.Size(412, 20)
		Me.lookPartCode.SortOrder = ""
		Me.lookPartCode.SystemID = 0
		Me.lookPartCode.TabIndex = 3
		Me.lookPartCode.TableName = ""
		Me.lookPartCode.Text = ""
		'
		'panelPartBrowse
		'
		Me.panelPartBrowse.Controls.Add(Me.dgParts)
		Me.panelPartBrowse.Location = New System.Drawing.Point(0, 28)
		Me.panelPartBrowse.Name = "panelPartBrowse"
		Me.panelPartBrowse.Size = New System.Drawing.Size(592, 236)
		Me.panelPartBrowse.TabIndex = 2
		'
		'txtStatus
		'
		Me.txtStatus.Location = New System.Drawing.Point(216, 44)
		Me.txtStatus.Name = "txtStatus"
		Me.txtStatus.Size = New System.Drawing.Size(84, 20)
		Me.txtStatus.TabIndex = 3
		Me.txtStatus.Text = ""
		Me.txtStatus.TrimLength = 30
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(96, 48)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(39, 16)
		Me.Label10.TabIndex = 2
		Me.Label10.Text = "Status:"
		'
		'frmTransferEntry
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(594, 267)
		Me.Controls.Add(Me.panelButtons)
		Me.Controls.Add(Me.panelLocationInformation)
		Me.Controls.Add(Me.panelPartInformation)
		Me.Controls.Add(Me.panelPartBrowse)
		Me.Name = "frmTransferEntry"
		Me.Tag = "frmStandard"
		Me.panelButtons.ResumeLayout(False)
		Me.panelLocationInformation.ResumeLayout(False)
		CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelPartInformation.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.panelPartBrowse.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
