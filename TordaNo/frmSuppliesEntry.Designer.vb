Partial Class frmSuppliesEntry
    Inherits frmStandard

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.panelButtons = New System.Windows.Forms.Panel
        Me.btnPartInfo = New System.Windows.Forms.Button
        Me.btnLocationInfo = New System.Windows.Forms.Button
        Me.panelLocationInformation = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.lookEmployeeCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.lookLocationCode = New FWControls.FWLookUp
        Me.dSuppliesDate = New FWControls.FWDate
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtUserName = New FWControls.FWTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.numTranNo = New FWControls.FWNumber
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.panelPartInformation = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtComment = New FWControls.FWTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.numCurrentPartCost = New FWControls.FWNumber
        Me.Label9 = New System.Windows.Forms.Label
        Me.numCurrentQty = New FWControls.FWNumber
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.numPartCost = New FWControls.FWNumber
        Me.Label13 = New System.Windows.Forms.Label
        Me.numQuantity = New FWControls.FWNumber
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtPartDescription = New FWControls.FWNotes
        Me.Label15 = New System.Windows.Forms.Label
        Me.lookPartCode = New FWControls.FWLookUp
        Me.panelPartBrowse = New System.Windows.Forms.Panel
        Me.txtStatus = New FWControls.FWTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.panelButtons.SuspendLayout()
        Me.panelLocationInformation.SuspendLayout()
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPartInformation.SuspendLayout()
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
        Me.panelButtons.Size = New System.Drawing.Size(542, 28)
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
        Me.panelLocationInformation.Controls.Add(Me.Label4)
        Me.panelLocationInformation.Controls.Add(Me.Label6)
        Me.panelLocationInformation.Controls.Add(Me.lookEmployeeCode)
        Me.panelLocationInformation.Controls.Add(Me.Label2)
        Me.panelLocationInformation.Controls.Add(Me.lookLocationCode)
        Me.panelLocationInformation.Controls.Add(Me.dSuppliesDate)
        Me.panelLocationInformation.Controls.Add(Me.Label5)
        Me.panelLocationInformation.Controls.Add(Me.Label3)
        Me.panelLocationInformation.Controls.Add(Me.txtUserName)
        Me.panelLocationInformation.Controls.Add(Me.Label14)
        Me.panelLocationInformation.Controls.Add(Me.numTranNo)
        Me.panelLocationInformation.Location = New System.Drawing.Point(0, 28)
        Me.panelLocationInformation.Name = "panelLocationInformation"
        Me.panelLocationInformation.Size = New System.Drawing.Size(540, 240)
        Me.panelLocationInformation.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(72, 140)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Employee Code:"
        '
        'lookEmployeeCode
        '
        Me.lookEmployeeCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookEmployeeCode.Filter = ""
        Me.lookEmployeeCode.Location = New System.Drawing.Point(160, 136)
        Me.lookEmployeeCode.Name = "lookEmployeeCode"
        Me.lookEmployeeCode.PrimaryKey = 1
        Me.lookEmployeeCode.SecurityID = 0
        Me.lookEmployeeCode.Size = New System.Drawing.Size(208, 20)
        Me.lookEmployeeCode.SortOrder = ""
        Me.lookEmployeeCode.SystemID = 0
        Me.lookEmployeeCode.TabIndex = 9
        Me.lookEmployeeCode.TableName = ""
        Me.lookEmployeeCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(72, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Location Code:"
        '
        'lookLocationCode
        '
        Me.lookLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLocationCode.Filter = ""
        Me.lookLocationCode.Location = New System.Drawing.Point(160, 108)
        Me.lookLocationCode.Name = "lookLocationCode"
        Me.lookLocationCode.PrimaryKey = 1
        Me.lookLocationCode.SecurityID = 0
        Me.lookLocationCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLocationCode.SortOrder = ""
        Me.lookLocationCode.SystemID = 0
        Me.lookLocationCode.TabIndex = 7
        Me.lookLocationCode.TableName = ""
        Me.lookLocationCode.Text = ""
        '
        'dSuppliesDate
        '
        Me.dSuppliesDate.Location = New System.Drawing.Point(160, 80)
        Me.dSuppliesDate.Name = "dSuppliesDate"
        Me.dSuppliesDate.Size = New System.Drawing.Size(70, 20)
        Me.dSuppliesDate.TabIndex = 5
        Me.dSuppliesDate.Text = "FwDate2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(72, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Supplies Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(160, 164)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName.TabIndex = 11
        Me.txtUserName.Text = ""
        Me.txtUserName.TrimLength = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(72, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Transaction #:"
        '
        'numTranNo
        '
        Me.numTranNo.Decimals = 0
        Me.numTranNo.Location = New System.Drawing.Point(160, 24)
        Me.numTranNo.Max = CType(999999999, Long)
        Me.numTranNo.Min = CType(-999999999, Long)
        Me.numTranNo.Name = "numTranNo"
        Me.numTranNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranNo.Size = New System.Drawing.Size(84, 20)
        Me.numTranNo.TabIndex = 1
        Me.numTranNo.Text = "$0"
        Me.numTranNo.TypeNumber = eTypeNumber.eCurrency
        Me.numTranNo.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dgParts
        '
        Me.dgParts.DataMember = ""
        Me.dgParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgParts.Location = New System.Drawing.Point(8, 12)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(524, 220)
        Me.dgParts.TabIndex = 10
        Me.dgParts.TabStop = False
        '
        'panelPartInformation
        '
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
        Me.panelPartInformation.Size = New System.Drawing.Size(540, 240)
        Me.panelPartInformation.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(20, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(88, 92)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(416, 20)
        Me.txtComment.TabIndex = 5
        Me.txtComment.Text = ""
        Me.txtComment.TrimLength = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.numCurrentPartCost)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.numCurrentQty)
        Me.GroupBox1.Location = New System.Drawing.Point(280, 136)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(204, 88)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "On Hand Info."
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
        'numCurrentPartCost
        '
        Me.numCurrentPartCost.Decimals = 0
        Me.numCurrentPartCost.Location = New System.Drawing.Point(92, 56)
        Me.numCurrentPartCost.Max = CType(999999999, Long)
        Me.numCurrentPartCost.Min = CType(-999999999, Long)
        Me.numCurrentPartCost.Name = "numCurrentPartCost"
        Me.numCurrentPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCurrentPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numCurrentPartCost.TabIndex = 3
        Me.numCurrentPartCost.Text = "$0"
        Me.numCurrentPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numCurrentPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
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
        'numCurrentQty
        '
        Me.numCurrentQty.Decimals = 0
        Me.numCurrentQty.Location = New System.Drawing.Point(92, 28)
        Me.numCurrentQty.Max = CType(999999999, Long)
        Me.numCurrentQty.Min = CType(-999999999, Long)
        Me.numCurrentQty.Name = "numCurrentQty"
        Me.numCurrentQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCurrentQty.Size = New System.Drawing.Size(84, 20)
        Me.numCurrentQty.TabIndex = 1
        Me.numCurrentQty.Text = "$0"
        Me.numCurrentQty.TypeNumber = eTypeNumber.eCurrency
        Me.numCurrentQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.numPartCost)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.numQuantity)
        Me.GroupBox2.Location = New System.Drawing.Point(48, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(204, 88)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Quantity Info."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(20, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 16)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Part Cost:"
        '
        'numPartCost
        '
        Me.numPartCost.Decimals = 0
        Me.numPartCost.Location = New System.Drawing.Point(92, 56)
        Me.numPartCost.Max = CType(999999999, Long)
        Me.numPartCost.Min = CType(-999999999, Long)
        Me.numPartCost.Name = "numPartCost"
        Me.numPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numPartCost.TabIndex = 3
        Me.numPartCost.Text = "$0"
        Me.numPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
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
        Me.numQuantity.Location = New System.Drawing.Point(92, 28)
        Me.numQuantity.Max = CType(999999999, Long)
        Me.numQuantity.Min = CType(-999999999, Long)
        Me.numQuantity.Name = "numQuantity"
        Me.numQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQuantity.Size = New System.Drawing.Size(84, 20)
        Me.numQuantity.TabIndex = 1
        Me.numQuantity.Text = "$0"
        Me.numQuantity.TypeNumber = eTypeNumber.eCurrency
        Me.numQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(20, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Description:"
        '
        'txtPartDescription
        '
        Me.txtPartDescription.Location = New System.Drawing.Point(88, 40)
        Me.txtPartDescription.Multiline = True
        Me.txtPartDescription.Name = "txtPartDescription"
        Me.txtPartDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPartDescription.Size = New System.Drawing.Size(416, 44)
        Me.txtPartDescription.TabIndex = 3
        Me.txtPartDescription.Text = ""
        Me.txtPartDescription.TrimLength = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(20, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Part Code:"
        '
        'lookPartCode
        '
        Me.lookPartCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPartCode.Filter = ""
        Me.lookPartCode.Location = New System.Drawing.Point(88, 12)
        Me.lookPartCode.Name = "lookPartCode"
        Me.lookPartCode.PrimaryKey = 1
        Me.lookPartCode.SecurityID = 0
        Me.lookPartCode.Size = New System.Drawing.Size(416, 20)
        Me.lookPartCode.SortOrder = ""
        Me.lookPartCode.SystemID = 0
        Me.lookPartCode.TabIndex = 1
        Me.lookPartCode.TableName = ""
        Me.lookPartCode.Text = ""
        '
        'panelPartBrowse
        '
        Me.panelPartBrowse.Controls.Add(Me.dgParts)
        Me.panelPartBrowse.Location = New System.Drawing.Point(0, 28)
        Me.panelPartBrowse.Name = "panelPartBrowse"
        Me.panelPartBrowse.Size = New System.Drawing.Size(540, 240)
        Me.panelPartBrowse.TabIndex = 2
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(160, 52)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(84, 20)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = ""
        Me.txtStatus.TrimLength = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(72, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Status:"
        '
        'frmSuppliesEntry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(542, 271)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.panelLocationInformation)
        Me.Controls.Add(Me.panelPartBrowse)
        Me.Controls.Add(Me.panelPartInformation)
        Me.Name = "frmSuppliesEntry"
        Me.Tag = "frmStandard"
        Me.panelButtons.ResumeLayout(False)
        Me.panelLocationInformation.ResumeLayout(False)
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPartInformation.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.panelPartBrowse.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents btnPartInfo As System.Windows.Forms.Button
    Friend WithEvents btnLocationInfo As System.Windows.Forms.Button
    Friend WithEvents panelLocationInformation As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lookEmployeeCode As FWControls.FWLookUp
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookLocationCode As FWControls.FWLookUp
    Friend WithEvents dSuppliesDate As FWControls.FWDate
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As FWControls.FWTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numTranNo As FWControls.FWNumber
    Friend WithEvents panelPartInformation As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComment As FWControls.FWTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numCurrentPartCost As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numCurrentQty As FWControls.FWNumber
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numPartCost As FWControls.FWNumber
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numQuantity As FWControls.FWNumber
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPartDescription As FWControls.FWNotes
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lookPartCode As FWControls.FWLookUp
    Friend WithEvents panelPartBrowse As System.Windows.Forms.Panel
    Friend WithEvents txtStatus As FWControls.FWTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
