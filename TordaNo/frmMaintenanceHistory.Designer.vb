Partial Class frmMaintenanceHistory
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents panelDetail As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents panelLaborVendor As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents panelParts As System.Windows.Forms.Panel
    Friend WithEvents dgHeader As System.Windows.Forms.DataGrid
    Friend WithEvents dgDetail As System.Windows.Forms.DataGrid
    Friend WithEvents dgLaborVendor As System.Windows.Forms.DataGrid
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllUnits As FWControls.FWCheckBox
    Friend WithEvents lookCode As FWControls.FWLookUp
    Friend WithEvents chkAllCodes As FWControls.FWCheckBox
    Friend WithEvents rbCostCode As System.Windows.Forms.RadioButton
    Friend WithEvents rbAssemblyCode As System.Windows.Forms.RadioButton
    Friend WithEvents rbRepairCode As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numMaxUnits As FWControls.FWNumber
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.panelButtons = New System.Windows.Forms.Panel()
        Me.lblRecordCount = New System.Windows.Forms.Label()
        Me.numMaxUnits = New FWControls.FWNumber()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbCostCode = New System.Windows.Forms.RadioButton()
        Me.rbAssemblyCode = New System.Windows.Forms.RadioButton()
        Me.rbRepairCode = New System.Windows.Forms.RadioButton()
        Me.lookCode = New FWControls.FWLookUp()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkAllCodes = New FWControls.FWCheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkAllUnits = New FWControls.FWCheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lookUnitID = New FWControls.FWLookUp()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.dgHeader = New System.Windows.Forms.DataGrid()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.panelDetail = New System.Windows.Forms.Panel()
        Me.dgDetail = New System.Windows.Forms.DataGrid()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.panelLaborVendor = New System.Windows.Forms.Panel()
        Me.dgLaborVendor = New System.Windows.Forms.DataGrid()
        Me.Splitter3 = New System.Windows.Forms.Splitter()
        Me.panelParts = New System.Windows.Forms.Panel()
        Me.dgParts = New System.Windows.Forms.DataGrid()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.panelButtons.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.dgHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDetail.SuspendLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelLaborVendor.SuspendLayout()
        CType(Me.dgLaborVendor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelParts.SuspendLayout()
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelButtons
        '
        Me.panelButtons.BackColor = System.Drawing.Color.Bisque
        Me.panelButtons.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelButtons.Controls.Add(Me.lblRecordCount)
        Me.panelButtons.Controls.Add(Me.numMaxUnits)
        Me.panelButtons.Controls.Add(Me.Label5)
        Me.panelButtons.Controls.Add(Me.GroupBox2)
        Me.panelButtons.Controls.Add(Me.GroupBox1)
        Me.panelButtons.Controls.Add(Me.btnSearch)
        Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelButtons.Location = New System.Drawing.Point(0, 0)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(1008, 124)
        Me.panelButtons.TabIndex = 0
        '
        'lblRecordCount
        '
        Me.lblRecordCount.Location = New System.Drawing.Point(4, 92)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(120, 13)
        Me.lblRecordCount.TabIndex = 7
        Me.lblRecordCount.Text = "0 Records"
        Me.lblRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'numMaxUnits
        '
        Me.numMaxUnits.Decimals = 0
        Me.numMaxUnits.Location = New System.Drawing.Point(64, 64)
        Me.numMaxUnits.Max = 999999999
        Me.numMaxUnits.Min = -999999999
        Me.numMaxUnits.Name = "numMaxUnits"
        Me.numMaxUnits.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numMaxUnits.Size = New System.Drawing.Size(56, 20)
        Me.numMaxUnits.TabIndex = 6
        Me.numMaxUnits.Text = "$0"
        Me.numMaxUnits.TypeNumber = eTypeNumber.eCurrency
        Me.numMaxUnits.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "# Records:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbCostCode)
        Me.GroupBox2.Controls.Add(Me.rbAssemblyCode)
        Me.GroupBox2.Controls.Add(Me.rbRepairCode)
        Me.GroupBox2.Controls.Add(Me.lookCode)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.chkAllCodes)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(336, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(428, 96)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Type Criteria"
        '
        'rbCostCode
        '
        Me.rbCostCode.Location = New System.Drawing.Point(12, 72)
        Me.rbCostCode.Name = "rbCostCode"
        Me.rbCostCode.Size = New System.Drawing.Size(104, 16)
        Me.rbCostCode.TabIndex = 2
        Me.rbCostCode.Text = "Cost Code"
        '
        'rbAssemblyCode
        '
        Me.rbAssemblyCode.Location = New System.Drawing.Point(12, 48)
        Me.rbAssemblyCode.Name = "rbAssemblyCode"
        Me.rbAssemblyCode.Size = New System.Drawing.Size(104, 16)
        Me.rbAssemblyCode.TabIndex = 1
        Me.rbAssemblyCode.Text = "Assembly Code"
        '
        'rbRepairCode
        '
        Me.rbRepairCode.Checked = True
        Me.rbRepairCode.Location = New System.Drawing.Point(12, 24)
        Me.rbRepairCode.Name = "rbRepairCode"
        Me.rbRepairCode.Size = New System.Drawing.Size(104, 16)
        Me.rbRepairCode.TabIndex = 0
        Me.rbRepairCode.TabStop = True
        Me.rbRepairCode.Text = "Repair Code"
        '
        'lookCode
        '
        Me.lookCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookCode.Filter = ""
        Me.lookCode.Location = New System.Drawing.Point(212, 56)
        Me.lookCode.Name = "lookCode"
        Me.lookCode.PrimaryKey = 1
        Me.lookCode.SecurityID = 0
        Me.lookCode.Size = New System.Drawing.Size(204, 20)
        Me.lookCode.SortOrder = ""
        Me.lookCode.SystemID = 0
        Me.lookCode.TabIndex = 6
        Me.lookCode.TableName = ""
        Me.lookCode.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(128, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Selected Code:"
        '
        'chkAllCodes
        '
        Me.chkAllCodes.Location = New System.Drawing.Point(212, 28)
        Me.chkAllCodes.Name = "chkAllCodes"
        Me.chkAllCodes.Size = New System.Drawing.Size(52, 20)
        Me.chkAllCodes.TabIndex = 4
        Me.chkAllCodes.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(128, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "All Codes:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAllUnits)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lookUnitID)
        Me.GroupBox1.Location = New System.Drawing.Point(136, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(188, 96)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Unit Criteria"
        '
        'chkAllUnits
        '
        Me.chkAllUnits.Location = New System.Drawing.Point(64, 28)
        Me.chkAllUnits.Name = "chkAllUnits"
        Me.chkAllUnits.Size = New System.Drawing.Size(60, 20)
        Me.chkAllUnits.TabIndex = 1
        Me.chkAllUnits.Text = "Yes"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "All Units:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Unit ID:"
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Filter = ""
        Me.lookUnitID.Location = New System.Drawing.Point(64, 56)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.SecurityID = 0
        Me.lookUnitID.Size = New System.Drawing.Size(112, 20)
        Me.lookUnitID.SortOrder = ""
        Me.lookUnitID.SystemID = 0
        Me.lookUnitID.TabIndex = 3
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(12, 20)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(104, 28)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search"
        '
        'panelHeader
        '
        Me.panelHeader.Controls.Add(Me.dgHeader)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Location = New System.Drawing.Point(0, 124)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1008, 192)
        Me.panelHeader.TabIndex = 2
        '
        'dgHeader
        '
        Me.dgHeader.DataMember = ""
        Me.dgHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgHeader.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgHeader.Location = New System.Drawing.Point(0, 0)
        Me.dgHeader.Name = "dgHeader"
        Me.dgHeader.Size = New System.Drawing.Size(1008, 192)
        Me.dgHeader.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 316)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1008, 16)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'panelDetail
        '
        Me.panelDetail.Controls.Add(Me.dgDetail)
        Me.panelDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelDetail.Location = New System.Drawing.Point(0, 332)
        Me.panelDetail.Name = "panelDetail"
        Me.panelDetail.Size = New System.Drawing.Size(1008, 128)
        Me.panelDetail.TabIndex = 4
        '
        'dgDetail
        '
        Me.dgDetail.DataMember = ""
        Me.dgDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.Size = New System.Drawing.Size(1008, 128)
        Me.dgDetail.TabIndex = 1
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 460)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(1008, 16)
        Me.Splitter2.TabIndex = 5
        Me.Splitter2.TabStop = False
        '
        'panelLaborVendor
        '
        Me.panelLaborVendor.Controls.Add(Me.dgLaborVendor)
        Me.panelLaborVendor.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelLaborVendor.Location = New System.Drawing.Point(0, 476)
        Me.panelLaborVendor.Name = "panelLaborVendor"
        Me.panelLaborVendor.Size = New System.Drawing.Size(424, 206)
        Me.panelLaborVendor.TabIndex = 6
        '
        'dgLaborVendor
        '
        Me.dgLaborVendor.DataMember = ""
        Me.dgLaborVendor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgLaborVendor.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgLaborVendor.Location = New System.Drawing.Point(0, 0)
        Me.dgLaborVendor.Name = "dgLaborVendor"
        Me.dgLaborVendor.Size = New System.Drawing.Size(424, 206)
        Me.dgLaborVendor.TabIndex = 1
        '
        'Splitter3
        '
        Me.Splitter3.Location = New System.Drawing.Point(424, 476)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(12, 206)
        Me.Splitter3.TabIndex = 7
        Me.Splitter3.TabStop = False
        '
        'panelParts
        '
        Me.panelParts.Controls.Add(Me.dgParts)
        Me.panelParts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelParts.Location = New System.Drawing.Point(436, 476)
        Me.panelParts.Name = "panelParts"
        Me.panelParts.Size = New System.Drawing.Size(572, 206)
        Me.panelParts.TabIndex = 8
        '
        'dgParts
        '
        Me.dgParts.DataMember = ""
        Me.dgParts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgParts.Location = New System.Drawing.Point(0, 0)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(572, 206)
        Me.dgParts.TabIndex = 1
        '
        'frmMaintenanceHistory
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 682)
        Me.Controls.Add(Me.panelParts)
        Me.Controls.Add(Me.Splitter3)
        Me.Controls.Add(Me.panelLaborVendor)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.panelDetail)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelButtons)
        Me.HelpButton = True
        Me.Name = "frmMaintenanceHistory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmMaintenanceHistory"
        Me.panelButtons.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        CType(Me.dgHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDetail.ResumeLayout(False)
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelLaborVendor.ResumeLayout(False)
        CType(Me.dgLaborVendor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelParts.ResumeLayout(False)
        CType(Me.dgParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
