Partial Class frmAdjustmentEntry
    Inherits frmStandard
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents btnPartInfo As System.Windows.Forms.Button
    Friend WithEvents btnLocationInfo As System.Windows.Forms.Button
    Friend WithEvents panelLocationInformation As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookLocationCode As FWControls.FWLookUp
    Friend WithEvents dAdjDate As FWControls.FWDate
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As FWControls.FWTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numTranNo As FWControls.FWNumber
    Friend WithEvents panelPartInformation As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents numHighLevel As FWControls.FWNumber
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents numLowLevel As FWControls.FWNumber
    Friend WithEvents lookBinShelfCode As FWControls.FWLookUp
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComment As FWControls.FWTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numNewPartCost As FWControls.FWNumber
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numNewQuantity As FWControls.FWNumber
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPartDescription As FWControls.FWNotes
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lookPartCode As FWControls.FWLookUp
    Friend WithEvents rbPartCost As System.Windows.Forms.RadioButton
    Friend WithEvents rbQuantity As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numCurrentPartCost As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numCurrentQty As FWControls.FWNumber
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents panelPartBrowse As System.Windows.Forms.Panel
    Friend WithEvents txtStatus As FWControls.FWTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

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
        Me.Label2 = New System.Windows.Forms.Label
        Me.lookLocationCode = New FWControls.FWLookUp
        Me.dAdjDate = New FWControls.FWDate
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtUserName = New FWControls.FWTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.numTranNo = New FWControls.FWNumber
        Me.panelPartInformation = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbPartCost = New System.Windows.Forms.RadioButton
        Me.rbQuantity = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtComment = New FWControls.FWTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtPartDescription = New FWControls.FWNotes
        Me.Label15 = New System.Windows.Forms.Label
        Me.lookPartCode = New FWControls.FWLookUp
        Me.Label13 = New System.Windows.Forms.Label
        Me.numNewQuantity = New FWControls.FWNumber
        Me.Label9 = New System.Windows.Forms.Label
        Me.numCurrentQty = New FWControls.FWNumber
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.numNewPartCost = New FWControls.FWNumber
        Me.numCurrentPartCost = New FWControls.FWNumber
        Me.lookBinShelfCode = New FWControls.FWLookUp
        Me.Label23 = New System.Windows.Forms.Label
        Me.numLowLevel = New FWControls.FWNumber
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.numHighLevel = New FWControls.FWNumber
        Me.panelPartBrowse = New System.Windows.Forms.Panel
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtStatus = New FWControls.FWTextBox
        Me.panelButtons.SuspendLayout()
        Me.panelLocationInformation.SuspendLayout()
        Me.panelPartInformation.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.panelPartBrowse.SuspendLayout()
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelButtons
        '
        Me.panelButtons.BackColor = System.Drawing.SystemColors.Control
        Me.panelButtons.Controls.Add(Me.btnPartInfo)
        Me.panelButtons.Controls.Add(Me.btnLocationInfo)
        Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelButtons.Location = New System.Drawing.Point(0, 0)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(626, 28)
        Me.panelButtons.TabIndex = 0
        '
        'btnPartInfo
        '
        Me.btnPartInfo.BackColor = System.Drawing.SystemColors.Info
        Me.btnPartInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPartInfo.Location = New System.Drawing.Point(188, 4)
        Me.btnPartInfo.Name = "btnPartInfo"
        Me.btnPartInfo.Size = New System.Drawing.Size(164, 20)
        Me.btnPartInfo.TabIndex = 3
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
        Me.btnLocationInfo.TabIndex = 2
        Me.btnLocationInfo.TabStop = False
        Me.btnLocationInfo.Text = "Location Information - F7"
        '
        'panelLocationInformation
        '
        Me.panelLocationInformation.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelLocationInformation.Controls.Add(Me.txtStatus)
        Me.panelLocationInformation.Controls.Add(Me.Label6)
        Me.panelLocationInformation.Controls.Add(Me.Label2)
        Me.panelLocationInformation.Controls.Add(Me.lookLocationCode)
        Me.panelLocationInformation.Controls.Add(Me.dAdjDate)
        Me.panelLocationInformation.Controls.Add(Me.Label5)
        Me.panelLocationInformation.Controls.Add(Me.Label3)
        Me.panelLocationInformation.Controls.Add(Me.txtUserName)
        Me.panelLocationInformation.Controls.Add(Me.Label14)
        Me.panelLocationInformation.Controls.Add(Me.numTranNo)
        Me.panelLocationInformation.Location = New System.Drawing.Point(0, 28)
        Me.panelLocationInformation.Name = "panelLocationInformation"
        Me.panelLocationInformation.Size = New System.Drawing.Size(628, 292)
        Me.panelLocationInformation.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Location Code:"
        '
        'lookLocationCode
        '
        Me.lookLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLocationCode.Filter = ""
        Me.lookLocationCode.Location = New System.Drawing.Point(128, 100)
        Me.lookLocationCode.Name = "lookLocationCode"
        Me.lookLocationCode.PrimaryKey = CType(1, Long)
        Me.lookLocationCode.SecurityID = 0
        Me.lookLocationCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLocationCode.SortOrder = ""
        Me.lookLocationCode.SystemID = 0
        Me.lookLocationCode.TabIndex = 7
        Me.lookLocationCode.TableName = ""
        Me.lookLocationCode.Text = ""
        '
        'dAdjDate
        '
        Me.dAdjDate.Location = New System.Drawing.Point(128, 72)
        Me.dAdjDate.Name = "dAdjDate"
        Me.dAdjDate.Size = New System.Drawing.Size(70, 20)
        Me.dAdjDate.TabIndex = 5
        Me.dAdjDate.Text = "FwDate2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Adjustment Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(128, 128)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(208, 20)
        Me.txtUserName.TabIndex = 9
        Me.txtUserName.Text = ""
        Me.txtUserName.TrimLength = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(32, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Transaction #:"
        '
        'numTranNo
        '
        Me.numTranNo.Decimals = 0
        Me.numTranNo.Location = New System.Drawing.Point(128, 16)
        Me.numTranNo.Max = 999999999
        Me.numTranNo.Min = -999999999
        Me.numTranNo.Name = "numTranNo"
        Me.numTranNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTranNo.Size = New System.Drawing.Size(84, 20)
        Me.numTranNo.TabIndex = 1
        Me.numTranNo.Text = "$0"
        Me.numTranNo.TypeNumber = eTypeNumber.eCurrency
        Me.numTranNo.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'panelPartInformation
        '
        Me.panelPartInformation.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelPartInformation.Controls.Add(Me.GroupBox2)
        Me.panelPartInformation.Controls.Add(Me.Label1)
        Me.panelPartInformation.Controls.Add(Me.txtComment)
        Me.panelPartInformation.Controls.Add(Me.Label19)
        Me.panelPartInformation.Controls.Add(Me.txtPartDescription)
        Me.panelPartInformation.Controls.Add(Me.Label15)
        Me.panelPartInformation.Controls.Add(Me.lookPartCode)
        Me.panelPartInformation.Controls.Add(Me.Label13)
        Me.panelPartInformation.Controls.Add(Me.numNewQuantity)
        Me.panelPartInformation.Controls.Add(Me.Label9)
        Me.panelPartInformation.Controls.Add(Me.numCurrentQty)
        Me.panelPartInformation.Controls.Add(Me.Label12)
        Me.panelPartInformation.Controls.Add(Me.Label7)
        Me.panelPartInformation.Controls.Add(Me.numNewPartCost)
        Me.panelPartInformation.Controls.Add(Me.numCurrentPartCost)
        Me.panelPartInformation.Controls.Add(Me.lookBinShelfCode)
        Me.panelPartInformation.Controls.Add(Me.Label23)
        Me.panelPartInformation.Controls.Add(Me.numLowLevel)
        Me.panelPartInformation.Controls.Add(Me.Label22)
        Me.panelPartInformation.Controls.Add(Me.Label4)
        Me.panelPartInformation.Controls.Add(Me.numHighLevel)
        Me.panelPartInformation.Location = New System.Drawing.Point(0, 28)
        Me.panelPartInformation.Name = "panelPartInformation"
        Me.panelPartInformation.Size = New System.Drawing.Size(628, 292)
        Me.panelPartInformation.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbPartCost)
        Me.GroupBox2.Controls.Add(Me.rbQuantity)
        Me.GroupBox2.Location = New System.Drawing.Point(192, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Type Adjustment"
        '
        'rbPartCost
        '
        Me.rbPartCost.Location = New System.Drawing.Point(140, 24)
        Me.rbPartCost.Name = "rbPartCost"
        Me.rbPartCost.Size = New System.Drawing.Size(88, 16)
        Me.rbPartCost.TabIndex = 1
        Me.rbPartCost.Text = "Part Cost"
        '
        'rbQuantity
        '
        Me.rbQuantity.Checked = True
        Me.rbQuantity.Location = New System.Drawing.Point(36, 24)
        Me.rbQuantity.Name = "rbQuantity"
        Me.rbQuantity.Size = New System.Drawing.Size(80, 16)
        Me.rbQuantity.TabIndex = 0
        Me.rbQuantity.TabStop = True
        Me.rbQuantity.Text = "Quantity"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(40, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(124, 144)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(424, 20)
        Me.txtComment.TabIndex = 6
        Me.txtComment.Text = ""
        Me.txtComment.TrimLength = 30
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(40, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "Description:"
        '
        'txtPartDescription
        '
        Me.txtPartDescription.Location = New System.Drawing.Point(124, 96)
        Me.txtPartDescription.Multiline = True
        Me.txtPartDescription.Name = "txtPartDescription"
        Me.txtPartDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPartDescription.Size = New System.Drawing.Size(424, 40)
        Me.txtPartDescription.TabIndex = 4
        Me.txtPartDescription.Text = ""
        Me.txtPartDescription.TrimLength = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(40, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 16)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Part Code:"
        '
        'lookPartCode
        '
        Me.lookPartCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPartCode.Filter = ""
        Me.lookPartCode.Location = New System.Drawing.Point(124, 68)
        Me.lookPartCode.Name = "lookPartCode"
        Me.lookPartCode.PrimaryKey = CType(1, Long)
        Me.lookPartCode.SecurityID = 0
        Me.lookPartCode.Size = New System.Drawing.Size(424, 20)
        Me.lookPartCode.SortOrder = ""
        Me.lookPartCode.SystemID = 0
        Me.lookPartCode.TabIndex = 2
        Me.lookPartCode.TableName = ""
        Me.lookPartCode.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(40, 176)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 16)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Quantity:"
        '
        'numNewQuantity
        '
        Me.numNewQuantity.Decimals = 0
        Me.numNewQuantity.Location = New System.Drawing.Point(124, 172)
        Me.numNewQuantity.Max = 999999999
        Me.numNewQuantity.Min = -999999999
        Me.numNewQuantity.Name = "numNewQuantity"
        Me.numNewQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNewQuantity.Size = New System.Drawing.Size(84, 20)
        Me.numNewQuantity.TabIndex = 8
        Me.numNewQuantity.Text = "$0"
        Me.numNewQuantity.TypeNumber = eTypeNumber.eCurrency
        Me.numNewQuantity.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(384, 176)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 16)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Current Qty:"
        '
        'numCurrentQty
        '
        Me.numCurrentQty.Decimals = 0
        Me.numCurrentQty.Location = New System.Drawing.Point(456, 172)
        Me.numCurrentQty.Max = 999999999
        Me.numCurrentQty.Min = -999999999
        Me.numCurrentQty.Name = "numCurrentQty"
        Me.numCurrentQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCurrentQty.Size = New System.Drawing.Size(84, 20)
        Me.numCurrentQty.TabIndex = 10
        Me.numCurrentQty.Text = "$0"
        Me.numCurrentQty.TypeNumber = eTypeNumber.eCurrency
        Me.numCurrentQty.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(40, 204)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 16)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Part Cost:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(384, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Current Cost:"
        '
        'numNewPartCost
        '
        Me.numNewPartCost.Decimals = 0
        Me.numNewPartCost.Location = New System.Drawing.Point(124, 200)
        Me.numNewPartCost.Max = 999999999
        Me.numNewPartCost.Min = -999999999
        Me.numNewPartCost.Name = "numNewPartCost"
        Me.numNewPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numNewPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numNewPartCost.TabIndex = 12
        Me.numNewPartCost.Text = "$0"
        Me.numNewPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numNewPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numCurrentPartCost
        '
        Me.numCurrentPartCost.Decimals = 0
        Me.numCurrentPartCost.Location = New System.Drawing.Point(456, 200)
        Me.numCurrentPartCost.Max = 999999999
        Me.numCurrentPartCost.Min = -999999999
        Me.numCurrentPartCost.Name = "numCurrentPartCost"
        Me.numCurrentPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCurrentPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numCurrentPartCost.TabIndex = 14
        Me.numCurrentPartCost.Text = "$0"
        Me.numCurrentPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numCurrentPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lookBinShelfCode
        '
        Me.lookBinShelfCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookBinShelfCode.Filter = ""
        Me.lookBinShelfCode.Location = New System.Drawing.Point(124, 256)
        Me.lookBinShelfCode.Name = "lookBinShelfCode"
        Me.lookBinShelfCode.PrimaryKey = CType(1, Long)
        Me.lookBinShelfCode.SecurityID = 0
        Me.lookBinShelfCode.Size = New System.Drawing.Size(204, 20)
        Me.lookBinShelfCode.SortOrder = ""
        Me.lookBinShelfCode.SystemID = 0
        Me.lookBinShelfCode.TabIndex = 20
        Me.lookBinShelfCode.TableName = ""
        Me.lookBinShelfCode.Text = ""
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(40, 232)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(58, 16)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = "Low Level:"
        '
        'numLowLevel
        '
        Me.numLowLevel.Decimals = 0
        Me.numLowLevel.Location = New System.Drawing.Point(124, 228)
        Me.numLowLevel.Max = 999999999
        Me.numLowLevel.Min = -999999999
        Me.numLowLevel.Name = "numLowLevel"
        Me.numLowLevel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLowLevel.Size = New System.Drawing.Size(60, 20)
        Me.numLowLevel.TabIndex = 16
        Me.numLowLevel.Text = "$0"
        Me.numLowLevel.TypeNumber = eTypeNumber.eCurrency
        Me.numLowLevel.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(384, 232)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 16)
        Me.Label22.TabIndex = 17
        Me.Label22.Text = "High Level:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 260)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Bin Shelf Code:"
        '
        'numHighLevel
        '
        Me.numHighLevel.Decimals = 0
        Me.numHighLevel.Location = New System.Drawing.Point(456, 228)
        Me.numHighLevel.Max = 999999999
        Me.numHighLevel.Min = -999999999
        Me.numHighLevel.Name = "numHighLevel"
        Me.numHighLevel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHighLevel.Size = New System.Drawing.Size(60, 20)
        Me.numHighLevel.TabIndex = 18
        Me.numHighLevel.Text = "$0"
        Me.numHighLevel.TypeNumber = eTypeNumber.eCurrency
        Me.numHighLevel.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'panelPartBrowse
        '
        Me.panelPartBrowse.Controls.Add(Me.dgParts)
        Me.panelPartBrowse.Location = New System.Drawing.Point(0, 28)
        Me.panelPartBrowse.Name = "panelPartBrowse"
        Me.panelPartBrowse.Size = New System.Drawing.Size(628, 292)
        Me.panelPartBrowse.TabIndex = 2
        '
        'dgParts
        '
        Me.dgParts.DataMember = ""
        Me.dgParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgParts.Location = New System.Drawing.Point(8, 12)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(608, 268)
        Me.dgParts.TabIndex = 9
        Me.dgParts.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Status:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(128, 44)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(84, 20)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = ""
        Me.txtStatus.TrimLength = 30
        '
        'frmAdjustmentEntry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(626, 319)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.panelLocationInformation)
        Me.Controls.Add(Me.panelPartBrowse)
        Me.Controls.Add(Me.panelPartInformation)
        Me.Name = "frmAdjustmentEntry"
        Me.Tag = "frmStandard"
        Me.panelButtons.ResumeLayout(False)
        Me.panelLocationInformation.ResumeLayout(False)
        Me.panelPartInformation.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.panelPartBrowse.ResumeLayout(False)
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
