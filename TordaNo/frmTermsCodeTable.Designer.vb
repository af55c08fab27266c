<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTermsCodeTable
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.chkActive = New FWControls.FWCheckBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtTermsCode = New FWControls.FWTextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.numDueDays = New FWControls.FWNumber
		Me.SuspendLayout()
		'
		'chkActive
		'
		Me.chkActive.Location = New System.Drawing.Point(136, 48)
		Me.chkActive.Name = "chkActive"
		Me.chkActive.Size = New System.Drawing.Size(48, 20)
		Me.chkActive.TabIndex = 3
		Me.chkActive.Text = "Yes"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(32, 52)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(38, 16)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "Active:"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(32, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(103, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Tire Location Code:"
		'
		'txtTermsCode
		'
		Me.txtTermsCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtTermsCode.Enabled = False
		Me.txtTermsCode.Location = New System.Drawing.Point(136, 20)
		Me.txtTermsCode.Name = "txtTermsCode"
		Me.txtTermsCode.Size = New System.Drawing.Size(208, 20)
		Me.txtTermsCode.TabIndex = 1
		Me.txtTermsCode.Text = ""
		Me.txtTermsCode.TrimLength = 30
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(32, 80)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(57, 16)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Due Days:"
		'
		'numDueDays
		'
		Me.numDueDays.Decimals = 0
		Me.numDueDays.Location = New System.Drawing.Point(136, 76)
		Me.numDueDays.Max = 999999999
		Me.numDueDays.Min = -999999999
		Me.numDueDays.Name = "numDueDays"
		Me.numDueDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.numDueDays.Size = New System.Drawing.Size(48, 20)
		Me.numDueDays.TabIndex = 5
		Me.numDueDays.Text = "$0"
		Me.numDueDays.TypeNumber = eTypeNumber.eCurrency
		Me.numDueDays.Value = New Decimal(0)
		'
		'frmTermsCodeTable
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(370, 135)
		Me.Controls.Add(Me.numDueDays)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.chkActive)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtTermsCode)
		Me.Name = "frmTermsCodeTable"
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
#End Region
#Region "Form-specific Windows Form Elements"
	Friend WithEvents chkActive As FWControls.FWCheckBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtTermsCode As FWControls.FWTextBox
#End Region
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numDueDays As FWControls.FWNumber
End Class
