''' <summary>
''' Combo box for report forms that selects its text on focus, turns the Enter key into a Tab so
''' focus moves to the next control, forces the drop-down list style when created, and resets its
''' background to white whenever enabled or disabled.
''' </summary>
Public Class FWComboBox
	
	Private Sub FWComboBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
		Me.SelectAll()
	End Sub
	
	Private Sub FWComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Select Case e.KeyChar
			Case ChrW(Keys.Enter)
				e.Handled = True
				System.Windows.Forms.SendKeys.Send("{Tab}")
		End Select
	End Sub
	
	Protected Overrides Sub OnCreateControl()
        Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Refresh()
	End Sub
	
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
	End Sub

	Private Sub FWComboBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
		Me.BackColor = System.Drawing.Color.White
	End Sub
End Class
