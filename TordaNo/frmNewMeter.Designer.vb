Partial Class frmNewMeter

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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookUnitCode As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbMeterType As FWControls.FWComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numOldMeterNumber As FWControls.FWNumber
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dOldStartDate As FWControls.FWDate
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numOldReading As FWControls.FWNumber
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numNewMeterNumber As FWControls.FWNumber
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dNewStartDate As FWControls.FWDate
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numNewReading As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As FWControls.FWTextBox
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lookUnitCode = New FWControls.FWLookUp()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbMeterType = New FWControls.FWComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numOldMeterNumber = New FWControls.FWNumber()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dOldStartDate = New FWControls.FWDate()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numOldReading = New FWControls.FWNumber()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.numNewMeterNumber = New FWControls.FWNumber()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dNewStartDate = New FWControls.FWDate()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.numNewReading = New FWControls.FWNumber()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDescription = New FWControls.FWTextBox()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'lookUnitCode
        '
        Me.lookUnitCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitCode.Filter = ""
        Me.lookUnitCode.Location = New System.Drawing.Point(120, 16)
        Me.lookUnitCode.Name = "lookUnitCode"
        Me.lookUnitCode.PrimaryKey = 1
        Me.lookUnitCode.SecurityID = 0
        Me.lookUnitCode.Size = New System.Drawing.Size(160, 20)
        Me.lookUnitCode.SortOrder = ""
        Me.lookUnitCode.SystemID = 0
        Me.lookUnitCode.TabIndex = 1
        Me.lookUnitCode.TableName = ""
        Me.lookUnitCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Meter Type:"
        '
        'cmbMeterType
        '
        Me.cmbMeterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeterType.Location = New System.Drawing.Point(120, 44)
        Me.cmbMeterType.Name = "cmbMeterType"
        Me.cmbMeterType.Size = New System.Drawing.Size(120, 21)
        Me.cmbMeterType.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.numOldReading, Me.Label5, Me.dOldStartDate, Me.Label4, Me.numOldMeterNumber, Me.Label3})
        Me.GroupBox1.Location = New System.Drawing.Point(16, 76)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 100)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current Meter"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Meter Number:"
        '
        'numOldMeterNumber
        '
        Me.numOldMeterNumber.Location = New System.Drawing.Point(104, 20)
        Me.numOldMeterNumber.Name = "numOldMeterNumber"
        Me.numOldMeterNumber.Size = New System.Drawing.Size(80, 20)
        Me.numOldMeterNumber.TabIndex = 1
        Me.numOldMeterNumber.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Start Date:"
        '
        'dOldStartDate
        '
        Me.dOldStartDate.Location = New System.Drawing.Point(104, 44)
        Me.dOldStartDate.Name = "dOldStartDate"
        Me.dOldStartDate.Size = New System.Drawing.Size(70, 20)
        Me.dOldStartDate.TabIndex = 3
        Me.dOldStartDate.Text = "FwDate1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Last Reading:"
        '
        'numOldReading
        '
        Me.numOldReading.Location = New System.Drawing.Point(104, 68)
        Me.numOldReading.Name = "numOldReading"
        Me.numOldReading.Size = New System.Drawing.Size(100, 20)
        Me.numOldReading.TabIndex = 5
        Me.numOldReading.Text = "0"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.numNewReading, Me.Label8, Me.dNewStartDate, Me.Label7, Me.numNewMeterNumber, Me.Label6})
        Me.GroupBox2.Location = New System.Drawing.Point(16, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 100)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "New Meter"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Meter Number:"
        '
        'numNewMeterNumber
        '
        Me.numNewMeterNumber.Location = New System.Drawing.Point(104, 20)
        Me.numNewMeterNumber.Name = "numNewMeterNumber"
        Me.numNewMeterNumber.Size = New System.Drawing.Size(80, 20)
        Me.numNewMeterNumber.TabIndex = 1
        Me.numNewMeterNumber.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Start Date:"
        '
        'dNewStartDate
        '
        Me.dNewStartDate.Location = New System.Drawing.Point(104, 44)
        Me.dNewStartDate.Name = "dNewStartDate"
        Me.dNewStartDate.Size = New System.Drawing.Size(70, 20)
        Me.dNewStartDate.TabIndex = 3
        Me.dNewStartDate.Text = "FwDate1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Starting Reading:"
        '
        'numNewReading
        '
        Me.numNewReading.Location = New System.Drawing.Point(104, 68)
        Me.numNewReading.Name = "numNewReading"
        Me.numNewReading.Size = New System.Drawing.Size(100, 20)
        Me.numNewReading.TabIndex = 5
        Me.numNewReading.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 296)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(120, 292)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(328, 20)
        Me.txtDescription.TabIndex = 7
        Me.txtDescription.Text = ""
        Me.txtDescription.TrimLength = 30
        '
        'btnCreate
        '
        Me.btnCreate.BackColor = System.Drawing.SystemColors.Control
        Me.btnCreate.Location = New System.Drawing.Point(336, 16)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(112, 24)
        Me.btnCreate.TabIndex = 8
        Me.btnCreate.Text = "Create New Meter"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(336, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'frmNewMeter
        '
        Me.AcceptButton = Me.btnCreate
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSalmon
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(464, 328)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnCreate, Me.txtDescription, Me.Label9, Me.GroupBox2, Me.GroupBox1, Me.cmbMeterType, Me.Label2, Me.lookUnitCode, Me.Label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewMeter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create New Meter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
