Partial Class frmRepairCodeTable

#Region "Control Declarations"
	Friend WithEvents txtNotes As FWControls.FWNotes
	Friend WithEvents chkTireProcedure As FWControls.FWCheckBox
	Friend WithEvents lookAssemblyCode As FWControls.FWLookUp
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents numStandardTime As FWControls.FWNumber
	Friend WithEvents lookCostCode As FWControls.FWLookUp
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtRepairCode As FWControls.FWTextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents chkActive As FWControls.FWCheckBox
#End Region

#Region " Windows Form Designer generated code "

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.txtNotes = New FWControls.FWNotes
		Me.chkTireProcedure = New FWControls.FWCheckBox
		Me.lookAssemblyCode = New FWControls.FWLookUp
		Me.Label3 = New System.Windows.Forms.Label
		Me.numStandardTime = New FWControls.FWNumber
		Me.lookCostCode = New FWControls.FWLookUp
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtRepairCode = New FWControls.FWTextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.chkActive = New FWControls.FWCheckBox
		Me.SuspendLayout()
		'
		'txtNotes
		'
		Me.txtNotes.Location = New System.Drawing.Point(112, 156)
		Me.txtNotes.Multiline = True
		Me.txtNotes.Name = "txtNotes"
		Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtNotes.Size = New System.Drawing.Size(360, 128)
		Me.txtNotes.TabIndex = 13
		Me.txtNotes.Text = ""
		Me.txtNotes.TrimLength = 0
		'
		'chkTireProcedure
		'
		Me.chkTireProcedure.Location = New System.Drawing.Point(292, 132)
		Me.chkTireProcedure.Name = "chkTireProcedure"
		Me.chkTireProcedure.Size = New System.Drawing.Size(52, 16)
		Me.chkTireProcedure.TabIndex = 11
		Me.chkTireProcedure.Text = "Yes"
		'
		'lookAssemblyCode
		'
		Me.lookAssemblyCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookAssemblyCode.Location = New System.Drawing.Point(112, 100)
		Me.lookAssemblyCode.Name = "lookAssemblyCode"
		Me.lookAssemblyCode.PrimaryKey = 1
		Me.lookAssemblyCode.Size = New System.Drawing.Size(208, 20)
		Me.lookAssemblyCode.TabIndex = 7
		Me.lookAssemblyCode.TableName = ""
		Me.lookAssemblyCode.Text = ""
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(24, 104)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(87, 13)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Assembly Code:"
		'
		'numStandardTime
		'
		Me.numStandardTime.Decimals = 0
		Me.numStandardTime.Location = New System.Drawing.Point(112, 128)
		Me.numStandardTime.Max = CType(999999999, Long)
		Me.numStandardTime.Min = CType(-999999999, Long)
		Me.numStandardTime.Name = "numStandardTime"
		Me.numStandardTime.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numStandardTime.Size = New System.Drawing.Size(56, 20)
		Me.numStandardTime.TabIndex = 9
		Me.numStandardTime.Text = "0"
		Me.numStandardTime.TypeNumber = eTypeNumber.eCurrency
		Me.numStandardTime.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'lookCostCode
		'
		Me.lookCostCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookCostCode.Location = New System.Drawing.Point(112, 72)
		Me.lookCostCode.Name = "lookCostCode"
		Me.lookCostCode.PrimaryKey = 1
		Me.lookCostCode.Size = New System.Drawing.Size(208, 20)
		Me.lookCostCode.TabIndex = 5
		Me.lookCostCode.TableName = ""
		Me.lookCostCode.Text = ""
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(24, 132)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(82, 13)
		Me.Label2.TabIndex = 8
		Me.Label2.Text = "Standard Time:"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(24, 160)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(37, 13)
		Me.Label6.TabIndex = 12
		Me.Label6.Text = "Notes:"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(24, 76)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(61, 13)
		Me.Label4.TabIndex = 4
		Me.Label4.Text = "Cost Code:"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(24, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(71, 13)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Repair Code:"
		'
		'txtRepairCode
		'
		Me.txtRepairCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtRepairCode.Enabled = False
		Me.txtRepairCode.Location = New System.Drawing.Point(112, 16)
		Me.txtRepairCode.Name = "txtRepairCode"
		Me.txtRepairCode.Size = New System.Drawing.Size(208, 20)
		Me.txtRepairCode.TabIndex = 1
		Me.txtRepairCode.Text = ""
		Me.txtRepairCode.TrimLength = 30
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(192, 132)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(82, 13)
		Me.Label5.TabIndex = 10
		Me.Label5.Text = "Tire Procedure:"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(24, 48)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(38, 13)
		Me.Label7.TabIndex = 2
		Me.Label7.Text = "Active:"
		'
		'chkActive
		'
		Me.chkActive.Location = New System.Drawing.Point(112, 44)
		Me.chkActive.Name = "chkActive"
		Me.chkActive.Size = New System.Drawing.Size(52, 16)
		Me.chkActive.TabIndex = 3
		Me.chkActive.Text = "Yes"
		'
		'frmRepairCodeTable
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(498, 307)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.chkActive, Me.Label5, Me.Label3, Me.Label2, Me.Label6, Me.Label4, Me.Label1, Me.txtNotes, Me.chkTireProcedure, Me.lookAssemblyCode, Me.numStandardTime, Me.lookCostCode, Me.txtRepairCode})
		Me.Name = "frmRepairCodeTable"
		Me.Tag = "frmStandard"
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
