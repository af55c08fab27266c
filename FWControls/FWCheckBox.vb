Public Class FWCheckBox

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub FWCheckBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Select Case e.KeyChar
			' Enter is swallowed and replaced by a Tab, moving focus to the next control.
			Case Chr(13)
				e.Handled = True
				SendKeys.Send("{Tab}")
		End Select
	End Sub
End Class
