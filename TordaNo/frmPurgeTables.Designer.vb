<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurgeTables
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPurge As System.Windows.Forms.Button
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dPurgeDate As FWControls.FWDate
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFluidTickets As FWControls.FWCheckBox
    Friend WithEvents chkInventoryTransactions As FWControls.FWCheckBox
    Friend WithEvents chkTrackerHistory As FWControls.FWCheckBox
    Friend WithEvents chkRepairOrders As FWControls.FWCheckBox
    Friend WithEvents chkAdjustments As FWControls.FWCheckBox
    Friend WithEvents chkPurchaseOrders As FWControls.FWCheckBox
    Friend WithEvents chkReceiveInventory As FWControls.FWCheckBox
    Friend WithEvents chkReturns As FWControls.FWCheckBox
    Friend WithEvents chkSupplies As FWControls.FWCheckBox
    Friend WithEvents chkTransfers As FWControls.FWCheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPurge = New System.Windows.Forms.Button()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dPurgeDate = New FWControls.FWDate()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkFluidTickets = New FWControls.FWCheckBox()
        Me.chkInventoryTransactions = New FWControls.FWCheckBox()
        Me.chkTrackerHistory = New FWControls.FWCheckBox()
        Me.chkRepairOrders = New FWControls.FWCheckBox()
        Me.chkAdjustments = New FWControls.FWCheckBox()
        Me.chkPurchaseOrders = New FWControls.FWCheckBox()
        Me.chkReceiveInventory = New FWControls.FWCheckBox()
        Me.chkReturns = New FWControls.FWCheckBox()
        Me.chkSupplies = New FWControls.FWCheckBox()
        Me.chkTransfers = New FWControls.FWCheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(384, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(104, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'btnPurge
        '
        Me.btnPurge.BackColor = System.Drawing.SystemColors.Control
        Me.btnPurge.Location = New System.Drawing.Point(384, 24)
        Me.btnPurge.Name = "btnPurge"
        Me.btnPurge.Size = New System.Drawing.Size(104, 24)
        Me.btnPurge.TabIndex = 4
        Me.btnPurge.Text = "Purge"
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(16, 16)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(352, 100)
        Me.lblInstructions.TabIndex = 0
        Me.lblInstructions.Text = "Label1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Purge Date:"
        '
        'dPurgeDate
        '
        Me.dPurgeDate.Location = New System.Drawing.Point(108, 124)
        Me.dPurgeDate.Name = "dPurgeDate"
        Me.dPurgeDate.Size = New System.Drawing.Size(70, 20)
        Me.dPurgeDate.TabIndex = 2
        Me.dPurgeDate.Text = "FwDate1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkFluidTickets, Me.chkInventoryTransactions, Me.chkTrackerHistory, Me.chkRepairOrders, Me.chkAdjustments, Me.chkPurchaseOrders, Me.chkReceiveInventory, Me.chkReturns, Me.chkSupplies, Me.chkTransfers})
        Me.GroupBox1.Location = New System.Drawing.Point(16, 156)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 148)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tables To Purge"
        '
        'chkFluidTickets
        '
        Me.chkFluidTickets.Location = New System.Drawing.Point(16, 20)
        Me.chkFluidTickets.Name = "chkFluidTickets"
        Me.chkFluidTickets.Size = New System.Drawing.Size(200, 20)
        Me.chkFluidTickets.TabIndex = 0
        Me.chkFluidTickets.Text = "Posted Fluid Tickets"
        '
        'chkInventoryTransactions
        '
        Me.chkInventoryTransactions.Location = New System.Drawing.Point(16, 44)
        Me.chkInventoryTransactions.Name = "chkInventoryTransactions"
        Me.chkInventoryTransactions.Size = New System.Drawing.Size(200, 20)
        Me.chkInventoryTransactions.TabIndex = 1
        Me.chkInventoryTransactions.Text = "Inventory Transactions"
        '
        'chkTrackerHistory
        '
        Me.chkTrackerHistory.Location = New System.Drawing.Point(16, 68)
        Me.chkTrackerHistory.Name = "chkTrackerHistory"
        Me.chkTrackerHistory.Size = New System.Drawing.Size(200, 20)
        Me.chkTrackerHistory.TabIndex = 2
        Me.chkTrackerHistory.Text = "Tracker History"
        '
        'chkRepairOrders
        '
        Me.chkRepairOrders.Location = New System.Drawing.Point(16, 92)
        Me.chkRepairOrders.Name = "chkRepairOrders"
        Me.chkRepairOrders.Size = New System.Drawing.Size(200, 20)
        Me.chkRepairOrders.TabIndex = 3
        Me.chkRepairOrders.Text = "Repair Orders"
        '
        'chkAdjustments
        '
        Me.chkAdjustments.Location = New System.Drawing.Point(16, 116)
        Me.chkAdjustments.Name = "chkAdjustments"
        Me.chkAdjustments.Size = New System.Drawing.Size(200, 20)
        Me.chkAdjustments.TabIndex = 4
        Me.chkAdjustments.Text = "Adjustments"
        '
        'chkPurchaseOrders
        '
        Me.chkPurchaseOrders.Location = New System.Drawing.Point(240, 20)
        Me.chkPurchaseOrders.Name = "chkPurchaseOrders"
        Me.chkPurchaseOrders.Size = New System.Drawing.Size(200, 20)
        Me.chkPurchaseOrders.TabIndex = 5
        Me.chkPurchaseOrders.Text = "Purchase Orders"
        '
        'chkReceiveInventory
        '
        Me.chkReceiveInventory.Location = New System.Drawing.Point(240, 44)
        Me.chkReceiveInventory.Name = "chkReceiveInventory"
        Me.chkReceiveInventory.Size = New System.Drawing.Size(200, 20)
        Me.chkReceiveInventory.TabIndex = 6
        Me.chkReceiveInventory.Text = "Receive Inventory"
        '
        'chkReturns
        '
        Me.chkReturns.Location = New System.Drawing.Point(240, 68)
        Me.chkReturns.Name = "chkReturns"
        Me.chkReturns.Size = New System.Drawing.Size(200, 20)
        Me.chkReturns.TabIndex = 7
        Me.chkReturns.Text = "Returns"
        '
        'chkSupplies
        '
        Me.chkSupplies.Location = New System.Drawing.Point(240, 92)
        Me.chkSupplies.Name = "chkSupplies"
        Me.chkSupplies.Size = New System.Drawing.Size(200, 20)
        Me.chkSupplies.TabIndex = 8
        Me.chkSupplies.Text = "Supplies"
        '
        'chkTransfers
        '
        Me.chkTransfers.Location = New System.Drawing.Point(240, 116)
        Me.chkTransfers.Name = "chkTransfers"
        Me.chkTransfers.Size = New System.Drawing.Size(200, 20)
        Me.chkTransfers.TabIndex = 9
        Me.chkTransfers.Text = "Transfers"
        '
        'frmPurgeTables
        '
        Me.AcceptButton = Me.btnPurge
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Red
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(506, 320)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.dPurgeDate, Me.Label1, Me.lblInstructions, Me.btnCancel, Me.btnPurge})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurgeTables"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purge Tables"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
