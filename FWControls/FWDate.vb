' Text box for short dates. Keystrokes are limited to digits, separators and editing keys.
' Pressing Enter or leaving the box runs ValidDate, which accepts a date that parses or rebuilds
' one from its digits, checks it against fixed bounds and rewrites the text as a short date.
' Errors are shown through ErrorProvider1, not thrown, and blank text means no date.
Imports System.ComponentModel
Imports FWShared
Imports System.Data.SqlClient

Public Class FWDate

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		Text = Space(0)

	End Sub

	''' <summary>
	''' The text is normalised first so SelectAll covers the text the user is about to overwrite.
	''' </summary>
	Private Sub FWDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
		FormatNow()
		SelectAll()
	End Sub

	Private Sub FWDate_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		' Any resize snaps the width back to 70, so layout cannot stretch the box.
		Width = 70
	End Sub

	Private Sub FWDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Try
			Dim KeyAscii As Integer = Asc(e.KeyChar)
			' Each keystroke clears the previous error; it is set again only for a rejected key.
			ErrorProvider1.SetError(Me, Nothing)

			' Enter is swallowed and moves focus only for a valid date, so a bad date keeps the
			' focus with its error shown.
			If e.KeyChar = Chr(13) Then
				e.Handled = True
				If ValidDate() Then SendKeys.Send("{Tab}")
			Else
				' 45 to 57 covers '-', '.', '/' and the digits; 3, 22 and 24 are Ctrl+C, Ctrl+V
				' and Ctrl+X. Any other key blanks the whole text, not just that character.
				Select Case KeyAscii
					Case 8, 13, 45 To 57
						e.Handled = False
					Case 3, 22, 24
						e.Handled = False
					Case Else
						Beep()
						ErrorProvider1.SetError(Me, "You must enter a valid date.")
						Text = Space(0)
						e.Handled = True
				End Select
			End If
		Catch ex As SqlException
			Dim frmHandler As New frmDisplayError
			frmHandler.SQLError = ex

			frmHandler.ShowDialog()
		Catch ex As Exception
			Dim frmHandler As New frmDisplayError
			frmHandler.SystemError = ex

			frmHandler.ShowDialog()
		End Try
	End Sub

	Private Sub FWDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
		Try
			' Cancelling keeps focus in the box until its text is blank or an in-range date;
			' ValidDate has already set the error or rewritten the text.
			If ValidDate() Then
				e.Cancel = False
			Else
				e.Cancel = True
			End If
		Catch ex As SqlException
			Dim frmHandler As New frmDisplayError
			frmHandler.SQLError = ex

			frmHandler.ShowDialog()
		Catch ex As Exception
			Dim frmHandler As New frmDisplayError
			frmHandler.SystemError = ex

			frmHandler.ShowDialog()
		End Try
	End Sub

	Private Sub FWDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
		' For blank text DateValue returns Nothing, which shows as 1/1/0001, so that value is
		' turned back into a blank.
		If Me.Text = "01/01/0001" Or Me.Text = "1/1/0001" Then
			Me.Text = Space(0)
			ErrorProvider1.SetError(Me, Nothing)
			Exit Sub
		End If

		If Me.Text = Space(0) Then
			ErrorProvider1.SetError(Me, Nothing)
			Exit Sub
		End If

		' Only a disabled box, filled by code, is reformatted here; the year warning is for typed dates
		' (Validated), so a stored date of another year shows no error.
		If Not Enabled Then
			FormatNow()
			If Not Enabled Then
				ErrorProvider1.SetError(Me, Nothing)
				Exit Sub
			End If
			If DateValue.Year <> Today.Year Then
				ErrorProvider1.SetError(Me, "You have entered a date that is not in the current year.")
			Else
				ErrorProvider1.SetError(Me, Nothing)
			End If
		End If
	End Sub

	Private Sub FWDate_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
		BackColor = Color.White
		FormatNow()
	End Sub

	Private Sub FWDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Validated
		If Text = Space(0) Then
			Exit Sub
		Else
			' Validating has already accepted the text, so this year check only warns and does not
			' hold focus.
			If DateValue.Year <> Today.Year Then
				ErrorProvider1.SetError(Me, "You have entered a date that is not in the current year.")
			Else
				ErrorProvider1.SetError(Me, Nothing)
			End If
		End If
	End Sub

	''' <summary>
	''' Blank or unparseable text yields Nothing, that is Date.MinValue, so callers must test for
	''' that value.
	''' </summary>
	Public ReadOnly Property DateValue() As Date
		Get
			If Text = Space(0) Then
				Return Nothing
			End If

			If IsDate(Text) Then
				Return CType(Text, Date)
			Else
				Return Nothing
			End If
		End Get
	End Property

	Protected Overrides Sub OnCreateControl()
		Me.Refresh()
	End Sub

	''' <summary>
	''' Blank text always passes. If an exception is shown, the function ends without Return and
	''' yields False.
	''' </summary>
	Private Function ValidDate() As Boolean
		Try
			Dim strDate As String

			If Me.Text = Space(0) Then
				Me.Text = String.Empty
				ErrorProvider1.SetError(Me, Nothing)
				Return True
			End If

			strDate = Me.Text

			If IsDate(strDate) Then
				Dim checkDate As Date

				' The round trip through ToShortDateString drops any time part before the range
				' test.
				checkDate = CType(CType(strDate, Date).ToShortDateString, Date)

				If checkDate > "01/01/1900" And checkDate < "06/06/2079" Then
					Me.Text = CType(strDate, Date).ToShortDateString
					Return True
				Else
					Beep()
					Me.SelectAll()
					ErrorProvider1.SetError(Me, "You must enter a date between 01/01/1900 and 12/31/2100.")
					Return False
				End If

			Else
				' Example: '010524' fails IsDate. It has six characters after separators are
				' stripped, becomes '01/05/24', and is then parsed. Input shorter than six
				' characters is tested unchanged.
				strDate = strDate.Replace("/", "")
				strDate = strDate.Replace("-", "")
				strDate = strDate.Replace(".", "")

				If strDate.Length >= 6 Then
					strDate = strDate.Substring(0, 2) & "/" & strDate.Substring(2, 2) & "/" & strDate.Substring(4)
				End If

				If IsDate(strDate) Then
					Dim checkDate As Date
					checkDate = CType(CType(strDate, Date).ToShortDateString, Date)

					If checkDate > "01/01/1900" And checkDate < "06/06/2079" Then
						Me.Text = CType(strDate, Date).ToShortDateString
						Return True
					Else
						Beep()
						Me.SelectAll()
						ErrorProvider1.SetError(Me, "You must enter a date between 01/01/1900 and 12/31/2100.")
						Return False
					End If
				Else
					Beep()
					Me.SelectAll()
					ErrorProvider1.SetError(Me, "You must enter a valid date.")
					Return False
				End If
			End If

		Catch ex As SqlException
			Dim frmHandler As New frmDisplayError
			frmHandler.SQLError = ex

			frmHandler.ShowDialog()
		Catch ex As Exception
			Dim frmHandler As New frmDisplayError
			frmHandler.SystemError = ex

			frmHandler.ShowDialog()
		End Try
	End Function

	Private Sub FormatNow()
		Try
			' Other text that parses is rewritten as a short date; anything else is cleared.
			If Me.Text = "12:00:00 AM" Then
				Me.Text = Space(0)
				Exit Sub
			End If
			If IsDate(Me.Text) Then
				Me.Text = FormatDateTime(CDate(Me.Text), DateFormat.ShortDate)
			Else
				Me.Text = Space(0)
			End If
		Catch ex As SqlException
			Dim frmHandler As New frmDisplayError
			frmHandler.SQLError = ex

			frmHandler.ShowDialog()
		Catch ex As Exception
			Dim frmHandler As New frmDisplayError
			frmHandler.SystemError = ex

			frmHandler.ShowDialog()
		End Try
	End Sub
End Class
