Partial Class FWComboBox
	Inherits System.Windows.Forms.ComboBox

	'required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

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
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider()
		Me.ErrorProvider1.DataMember = Nothing
		'
		'FWComboBox
		'

	End Sub

End Class
