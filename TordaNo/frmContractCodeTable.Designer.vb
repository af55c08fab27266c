<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmContractCodeTable
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.numAllocation = New FWControls.FWNumber
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtContractCode = New FWControls.FWTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkActive = New FWControls.FWCheckBox
        Me.txtNotes = New FWControls.FWNotes
        Me.SuspendLayout()
        '
        'numAllocation
        '
        Me.numAllocation.Decimals = 0
        Me.numAllocation.Location = New System.Drawing.Point(136, 80)
        Me.numAllocation.Max = 999999999
        Me.numAllocation.Min = -999999999
        Me.numAllocation.Name = "numAllocation"
        Me.numAllocation.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numAllocation.Size = New System.Drawing.Size(84, 20)
        Me.numAllocation.TabIndex = 5
        Me.numAllocation.Text = "$0"
        Me.numAllocation.TypeNumber = eTypeNumber.eGeneral
        Me.numAllocation.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Allocation:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Notes:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Contract Code:"
        '
        'txtContractCode
        '
        Me.txtContractCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContractCode.Enabled = False
        Me.txtContractCode.Location = New System.Drawing.Point(136, 24)
        Me.txtContractCode.Name = "txtContractCode"
        Me.txtContractCode.Size = New System.Drawing.Size(208, 20)
        Me.txtContractCode.TabIndex = 1
        Me.txtContractCode.Text = ""
        Me.txtContractCode.TrimLength = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(48, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Active:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(136, 52)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 16)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(136, 108)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(428, 132)
        Me.txtNotes.TabIndex = 7
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 120
        '
        'frmContractCodeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(582, 279)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numAllocation)
        Me.Controls.Add(Me.txtContractCode)
        Me.Controls.Add(Me.chkActive)
        Me.Name = "frmContractCodeTable"
        Me.Tag = "frmStandard"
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
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents chkActive As FWControls.FWCheckBox
	Friend WithEvents numAllocation As FWControls.FWNumber
	Friend WithEvents txtContractCode As FWControls.FWTextBox
	Friend WithEvents txtNotes As FWControls.FWNotes
#End Region
End Class
