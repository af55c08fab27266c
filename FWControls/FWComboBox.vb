' Combo box fixed to pick-from-list style: it selects its text on entry, turns the Enter key into
' a Tab so focus moves on, and resets to white when enabled or disabled.
Imports FWShared
Imports System.ComponentModel

Public Class FWComboBox

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub FWComboBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
		SelectAll()
	End Sub

	Private Sub FWComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Select Case e.KeyChar
			Case Chr(13)
				e.Handled = True
				SendKeys.Send("{Tab}")
		End Select
	End Sub

	Protected Overrides Sub OnCreateControl()
		' Set at creation, after InitializeComponent, so a designer setting cannot leave the text
		' editable.
		DropDownStyle = ComboBoxStyle.DropDownList
		Me.Refresh()
	End Sub

	Private Sub FWComboBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
		BackColor = Color.White
	End Sub
End Class
