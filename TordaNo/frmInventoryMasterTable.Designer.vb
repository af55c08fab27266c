Partial Public Class frmInventoryMasterTable
    Inherits TordaNo.frmStandard

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numInventoryID As FWControls.FWNumber
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookPartCode As FWControls.FWLookUp
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As FWControls.FWNotes
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lookLocationCode As FWControls.FWLookUp
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lookBinShelfCode As FWControls.FWLookUp
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numQtyOnHand As FWControls.FWNumber
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numPartCost As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numTotalCost As FWControls.FWNumber
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents numLowLevel As FWControls.FWNumber
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numHighLevel As FWControls.FWNumber
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numQtyOnOrder As FWControls.FWNumber
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numQtyOnRO As FWControls.FWNumber
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dLastUpdate As FWControls.FWDate
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lookPrimaryVendor As FWControls.FWLookUp
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lookAlternateVendor As FWControls.FWLookUp

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.numInventoryID = New FWControls.FWNumber
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lookPartCode = New FWControls.FWLookUp
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDescription = New FWControls.FWNotes
        Me.Label5 = New System.Windows.Forms.Label
        Me.lookLocationCode = New FWControls.FWLookUp
        Me.Label6 = New System.Windows.Forms.Label
        Me.lookBinShelfCode = New FWControls.FWLookUp
        Me.Label7 = New System.Windows.Forms.Label
        Me.numQtyOnHand = New FWControls.FWNumber
        Me.Label8 = New System.Windows.Forms.Label
        Me.numPartCost = New FWControls.FWNumber
        Me.Label9 = New System.Windows.Forms.Label
        Me.numTotalCost = New FWControls.FWNumber
        Me.Label10 = New System.Windows.Forms.Label
        Me.numLowLevel = New FWControls.FWNumber
        Me.Label11 = New System.Windows.Forms.Label
        Me.numHighLevel = New FWControls.FWNumber
        Me.Label12 = New System.Windows.Forms.Label
        Me.numQtyOnOrder = New FWControls.FWNumber
        Me.Label13 = New System.Windows.Forms.Label
        Me.numQtyOnRO = New FWControls.FWNumber
        Me.Label14 = New System.Windows.Forms.Label
        Me.dLastUpdate = New FWControls.FWDate
        Me.Label15 = New System.Windows.Forms.Label
        Me.lookPrimaryVendor = New FWControls.FWLookUp
        Me.Label16 = New System.Windows.Forms.Label
        Me.lookAlternateVendor = New FWControls.FWLookUp
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Inventory ID:"
        '
        'numInventoryID
        '
        Me.numInventoryID.Decimals = 0
        Me.numInventoryID.Enabled = False
        Me.numInventoryID.Location = New System.Drawing.Point(120, 16)
        Me.numInventoryID.Max = CType(999999999, Long)
        Me.numInventoryID.Min = CType(-999999999, Long)
        Me.numInventoryID.Name = "numInventoryID"
        Me.numInventoryID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numInventoryID.Size = New System.Drawing.Size(84, 20)
        Me.numInventoryID.TabIndex = 1
        Me.numInventoryID.Text = "0"
        Me.numInventoryID.TypeNumber = eTypeNumber.eInteger
        Me.numInventoryID.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(316, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Active:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(416, 18)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 16)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Part Code:"
        '
        'lookPartCode
        '
        Me.lookPartCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPartCode.Location = New System.Drawing.Point(120, 44)
        Me.lookPartCode.Name = "lookPartCode"
        Me.lookPartCode.PrimaryKey = 1
        Me.lookPartCode.Size = New System.Drawing.Size(400, 20)
        Me.lookPartCode.TabIndex = 5
        Me.lookPartCode.TableName = ""
        Me.lookPartCode.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Enabled = False
        Me.txtDescription.Location = New System.Drawing.Point(120, 72)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(400, 40)
        Me.txtDescription.TabIndex = 7
        Me.txtDescription.Text = ""
        Me.txtDescription.TrimLength = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Location Code:"
        '
        'lookLocationCode
        '
        Me.lookLocationCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLocationCode.Location = New System.Drawing.Point(120, 120)
        Me.lookLocationCode.Name = "lookLocationCode"
        Me.lookLocationCode.PrimaryKey = 1
        Me.lookLocationCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLocationCode.TabIndex = 9
        Me.lookLocationCode.TableName = ""
        Me.lookLocationCode.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Bin Shelf Code:"
        '
        'lookBinShelfCode
        '
        Me.lookBinShelfCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookBinShelfCode.Location = New System.Drawing.Point(120, 148)
        Me.lookBinShelfCode.Name = "lookBinShelfCode"
        Me.lookBinShelfCode.PrimaryKey = 1
        Me.lookBinShelfCode.Size = New System.Drawing.Size(208, 20)
        Me.lookBinShelfCode.TabIndex = 11
        Me.lookBinShelfCode.TableName = ""
        Me.lookBinShelfCode.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 180)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Qty On Hand:"
        '
        'numQtyOnHand
        '
        Me.numQtyOnHand.Decimals = 0
        Me.numQtyOnHand.Location = New System.Drawing.Point(120, 176)
        Me.numQtyOnHand.Max = CType(999999999, Long)
        Me.numQtyOnHand.Min = CType(-999999999, Long)
        Me.numQtyOnHand.Name = "numQtyOnHand"
        Me.numQtyOnHand.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQtyOnHand.Size = New System.Drawing.Size(84, 20)
        Me.numQtyOnHand.TabIndex = 13
        Me.numQtyOnHand.Text = "0"
        Me.numQtyOnHand.TypeNumber = eTypeNumber.eDouble
        Me.numQtyOnHand.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Part Cost:"
        '
        'numPartCost
        '
        Me.numPartCost.Decimals = 0
        Me.numPartCost.Location = New System.Drawing.Point(120, 204)
        Me.numPartCost.Max = CType(999999999, Long)
        Me.numPartCost.Min = CType(-999999999, Long)
        Me.numPartCost.Name = "numPartCost"
        Me.numPartCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPartCost.Size = New System.Drawing.Size(84, 20)
        Me.numPartCost.TabIndex = 15
        Me.numPartCost.Text = "$0"
        Me.numPartCost.TypeNumber = eTypeNumber.eCurrency
        Me.numPartCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 236)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Total Cost:"
        '
        'numTotalCost
        '
        Me.numTotalCost.Decimals = 0
        Me.numTotalCost.Enabled = False
        Me.numTotalCost.Location = New System.Drawing.Point(120, 232)
        Me.numTotalCost.Max = CType(999999999, Long)
        Me.numTotalCost.Min = CType(-999999999, Long)
        Me.numTotalCost.Name = "numTotalCost"
        Me.numTotalCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numTotalCost.Size = New System.Drawing.Size(84, 20)
        Me.numTotalCost.TabIndex = 17
        Me.numTotalCost.Text = "$0"
        Me.numTotalCost.TypeNumber = eTypeNumber.eCurrency
        Me.numTotalCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 264)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Low Level:"
        '
        'numLowLevel
        '
        Me.numLowLevel.Decimals = 0
        Me.numLowLevel.Location = New System.Drawing.Point(120, 260)
        Me.numLowLevel.Max = CType(999999999, Long)
        Me.numLowLevel.Min = CType(-999999999, Long)
        Me.numLowLevel.Name = "numLowLevel"
        Me.numLowLevel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numLowLevel.Size = New System.Drawing.Size(60, 20)
        Me.numLowLevel.TabIndex = 19
        Me.numLowLevel.Text = "0"
        Me.numLowLevel.TypeNumber = eTypeNumber.eInteger
        Me.numLowLevel.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(316, 264)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "High Level:"
        '
        'numHighLevel
        '
        Me.numHighLevel.Decimals = 0
        Me.numHighLevel.Location = New System.Drawing.Point(416, 260)
        Me.numHighLevel.Max = CType(999999999, Long)
        Me.numHighLevel.Min = CType(-999999999, Long)
        Me.numHighLevel.Name = "numHighLevel"
        Me.numHighLevel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHighLevel.Size = New System.Drawing.Size(60, 20)
        Me.numHighLevel.TabIndex = 27
        Me.numHighLevel.Text = "0"
        Me.numHighLevel.TypeNumber = eTypeNumber.eInteger
        Me.numHighLevel.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(316, 180)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Qty On Order:"
        '
        'numQtyOnOrder
        '
        Me.numQtyOnOrder.Decimals = 0
        Me.numQtyOnOrder.Enabled = False
        Me.numQtyOnOrder.Location = New System.Drawing.Point(416, 176)
        Me.numQtyOnOrder.Max = CType(999999999, Long)
        Me.numQtyOnOrder.Min = CType(-999999999, Long)
        Me.numQtyOnOrder.Name = "numQtyOnOrder"
        Me.numQtyOnOrder.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQtyOnOrder.Size = New System.Drawing.Size(84, 20)
        Me.numQtyOnOrder.TabIndex = 21
        Me.numQtyOnOrder.Text = "0"
        Me.numQtyOnOrder.TypeNumber = eTypeNumber.eDouble
        Me.numQtyOnOrder.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(316, 208)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Qty On RO:"
        '
        'numQtyOnRO
        '
        Me.numQtyOnRO.Decimals = 0
        Me.numQtyOnRO.Enabled = False
        Me.numQtyOnRO.Location = New System.Drawing.Point(416, 204)
        Me.numQtyOnRO.Max = CType(999999999, Long)
        Me.numQtyOnRO.Min = CType(-999999999, Long)
        Me.numQtyOnRO.Name = "numQtyOnRO"
        Me.numQtyOnRO.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numQtyOnRO.Size = New System.Drawing.Size(84, 20)
        Me.numQtyOnRO.TabIndex = 23
        Me.numQtyOnRO.Text = "0"
        Me.numQtyOnRO.TypeNumber = eTypeNumber.eDouble
        Me.numQtyOnRO.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(316, 236)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 13)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Last Update:"
        '
        'dLastUpdate
        '
        Me.dLastUpdate.Enabled = False
        Me.dLastUpdate.Location = New System.Drawing.Point(416, 232)
        Me.dLastUpdate.Name = "dLastUpdate"
        Me.dLastUpdate.Size = New System.Drawing.Size(70, 20)
        Me.dLastUpdate.TabIndex = 25
        Me.dLastUpdate.Text = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 292)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Primary Vendor:"
        '
        'lookPrimaryVendor
        '
        Me.lookPrimaryVendor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookPrimaryVendor.Location = New System.Drawing.Point(120, 288)
        Me.lookPrimaryVendor.Name = "lookPrimaryVendor"
        Me.lookPrimaryVendor.PrimaryKey = 1
        Me.lookPrimaryVendor.Size = New System.Drawing.Size(208, 20)
        Me.lookPrimaryVendor.TabIndex = 29
        Me.lookPrimaryVendor.TableName = ""
        Me.lookPrimaryVendor.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 320)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Alternate Vendor:"
        '
        'lookAlternateVendor
        '
        Me.lookAlternateVendor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookAlternateVendor.Location = New System.Drawing.Point(120, 316)
        Me.lookAlternateVendor.Name = "lookAlternateVendor"
        Me.lookAlternateVendor.PrimaryKey = 1
        Me.lookAlternateVendor.Size = New System.Drawing.Size(208, 20)
        Me.lookAlternateVendor.TabIndex = 31
        Me.lookAlternateVendor.TableName = ""
        Me.lookAlternateVendor.Text = ""
        '
        'frmInventoryMasterTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(546, 355)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.numInventoryID, Me.Label2, Me.chkActive, Me.Label3, Me.lookPartCode, Me.Label4, Me.txtDescription, Me.Label5, Me.lookLocationCode, Me.Label6, Me.lookBinShelfCode, Me.Label7, Me.numQtyOnHand, Me.Label8, Me.numPartCost, Me.Label9, Me.numTotalCost, Me.Label10, Me.numLowLevel, Me.Label12, Me.numQtyOnOrder, Me.Label13, Me.numQtyOnRO, Me.Label14, Me.dLastUpdate, Me.Label11, Me.numHighLevel, Me.Label15, Me.lookPrimaryVendor, Me.Label16, Me.lookAlternateVendor})
        Me.Name = "frmInventoryMasterTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
