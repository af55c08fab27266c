Public Class FWCheckBox
	
	Private Sub FWCheckBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Select Case e.KeyChar
			' Enter is swallowed and sent on as Tab, so focus moves to the next control.
			Case ChrW(Keys.Enter)
				e.Handled = True
				System.Windows.Forms.SendKeys.Send("{Tab}")
		End Select
	End Sub
	
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
	End Sub
	
End Class
