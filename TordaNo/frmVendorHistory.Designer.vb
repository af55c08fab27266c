Partial Public Class frmVendorHistory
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

	Friend WithEvents panelButtons As System.Windows.Forms.Panel
	Friend WithEvents btnSearch As System.Windows.Forms.Button
	Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents lookCode As FWControls.FWLookUp
    Friend WithEvents chkAllCodes As FWControls.FWCheckBox
	Friend WithEvents rbAssemblyCode As System.Windows.Forms.RadioButton
	Friend WithEvents rbRepairCode As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numMaxUnits As FWControls.FWNumber
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents dgHeader As System.Windows.Forms.DataGrid
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPostalCode As FWControls.FWTextBox

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.panelButtons = New System.Windows.Forms.Panel
        Me.txtPostalCode = New FWControls.FWTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblRecordCount = New System.Windows.Forms.Label
        Me.numMaxUnits = New FWControls.FWNumber
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbAssemblyCode = New System.Windows.Forms.RadioButton
        Me.rbRepairCode = New System.Windows.Forms.RadioButton
        Me.lookCode = New FWControls.FWLookUp
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkAllCodes = New FWControls.FWCheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.dgHeader = New System.Windows.Forms.DataGrid
        Me.panelButtons.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelButtons
        '
        Me.panelButtons.BackColor = System.Drawing.Color.Bisque
        Me.panelButtons.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtPostalCode, Me.Label1, Me.lblRecordCount, Me.numMaxUnits, Me.Label5, Me.GroupBox2, Me.btnSearch})
        Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(776, 100)
        Me.panelButtons.TabIndex = 0
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(228, 24)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(80, 20)
        Me.txtPostalCode.TabIndex = 9
        Me.txtPostalCode.Text = ""
        Me.txtPostalCode.TrimLength = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(144, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Postal Code:"
        '
        'lblRecordCount
        '
        Me.lblRecordCount.Location = New System.Drawing.Point(168, 68)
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
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "# Records:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbAssemblyCode, Me.rbRepairCode, Me.lookCode, Me.Label3, Me.chkAllCodes, Me.Label4})
        Me.GroupBox2.Location = New System.Drawing.Point(332, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(428, 80)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Type Criteria"
        '
        'rbAssemblyCode
        '
        Me.rbAssemblyCode.Location = New System.Drawing.Point(12, 52)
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
        Me.lookCode.Location = New System.Drawing.Point(216, 48)
        Me.lookCode.Name = "lookCode"
        Me.lookCode.PrimaryKey = 1
        Me.lookCode.SecurityID = 0
        Me.lookCode.Size = New System.Drawing.Size(204, 20)
        Me.lookCode.SortOrder = ""
        Me.lookCode.TabIndex = 6
        Me.lookCode.TableName = ""
        Me.lookCode.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(132, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Selected Code:"
        '
        'chkAllCodes
        '
        Me.chkAllCodes.Location = New System.Drawing.Point(216, 20)
        Me.chkAllCodes.Name = "chkAllCodes"
        Me.chkAllCodes.Size = New System.Drawing.Size(52, 20)
        Me.chkAllCodes.TabIndex = 4
        Me.chkAllCodes.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(132, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "All Codes:"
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
        'dgHeader
        '
        Me.dgHeader.DataMember = ""
        Me.dgHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgHeader.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgHeader.Location = New System.Drawing.Point(0, 100)
        Me.dgHeader.Name = "dgHeader"
        Me.dgHeader.Size = New System.Drawing.Size(776, 282)
        Me.dgHeader.TabIndex = 1
        '
        'frmVendorHistory
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(776, 382)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgHeader, Me.panelButtons})
        Me.HelpButton = True
        Me.Name = "frmVendorHistory"
        Me.Text = "frmVendorHistory"
        Me.panelButtons.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
