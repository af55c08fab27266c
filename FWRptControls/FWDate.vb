' Text box for dates that filters keys while typing, then checks and rewrites the text in short
' date form when focus leaves. Text that does not parse is retried with separators stripped and
' regrouped, FormatNow normalizes the text on focus and on enabled changes, and DateValue reads it
' back as a Date. Input problems show through ErrorProvider1, and exceptions through the shared
' error dialog.
Imports System.Data.SqlClient

Public Class FWDate

	Private Sub FWDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
		Call FormatNow()
		Me.SelectAll()
	End Sub

	Private Sub FWDate_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		' Any resize snaps the width back to 70, so layout or designer sizing cannot widen the
		' box.
		Me.Width = 70
	End Sub

	Private Sub FWDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KeyAscii As Integer

		Try

			KeyAscii = Asc(e.KeyChar)
			
			Me.ErrorProvider1.SetError(Me, Nothing)

			Select Case KeyAscii
				' Enter is replaced by a simulated Tab, so leaving the box runs Validating below.
				Case Keys.Enter
                    e.Handled = True
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                    Return
                Case Keys.Back, Keys.Enter                    'Backspace, Return
					e.Handled = False
                    Me.ErrorProvider1.SetError(Me, Nothing)
                    Exit Sub
                ' Codes 45 to 57 are '-', '.', '/' and the digits, so dotted input such as
                ' "12.20.10" can be typed and is regrouped in Validating.
                Case 45 To 57 'If 0-9, / and - were entered, allow this KeyPress they are valid
					e.Handled = False
					Me.ErrorProvider1.SetError(Me, Nothing)
					Exit Sub
				Case 3, 22, 24 'Ctrl+C, Ctrl+V, Ctrl+X
					e.Handled = False
					Me.ErrorProvider1.SetError(Me, Nothing)
					Exit Sub
				' A rejected key also clears the whole text, not just the one character.
				Case Else
					Beep()
					Me.ErrorProvider1.SetError(Me, "You must enter a valid date.")
					Me.Text = Space(0)
					e.Handled = True
					Exit Sub
			End Select


		Catch ex1 As SqlClient.SqlException
            Dim frmDErr As New FWRptShared.frmDisplayError
			frmDErr.SQLError = ex1
			frmDErr.ShowDialog()
		Catch ex As Exception
            Dim frmDErr As New FWRptShared.frmDisplayError
			frmDErr.SystemError = ex
			frmDErr.ShowDialog()
		End Try

	End Sub

	Private Sub FWDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
		Dim dateVal As Date
		Dim strDatetimeVariable As String

		Try
			' A blank box passes validation and stays empty.
			If Me.Text = Space(0) Then
				Me.Text = String.Empty
				e.Cancel = False
				Me.ErrorProvider1.SetError(Me, Nothing)
				Exit Sub
			End If

			strDatetimeVariable = Me.Text

			If IsDate(strDatetimeVariable) Then
				' Passing through ToShortDateString drops any time part before the range check.
				dateVal = CDate(CDate(strDatetimeVariable).ToShortDateString)
				' Both bounds are exclusive; out of range, e.Cancel keeps focus here with the text
				' selected.
				If dateVal > CDate("01/01/1900") And dateVal < CDate("06/06/2079") Then
					Me.Text = CDate(strDatetimeVariable).ToShortDateString
					e.Cancel = False
					Me.ErrorProvider1.SetError(Me, Nothing)
				Else
					Beep()
					Me.SelectAll()
                    Me.ErrorProvider1.SetError(Me, "You must enter a date between 01/01/1900 and 12/31/2100.")
					e.Cancel = True
				End If
			Else

				' Removing '/', '-' and '.' turns "12-20-10" into "122010", which is rebuilt below
				' as "12/20/10".
				strDatetimeVariable = strDatetimeVariable.Replace("/", "")
				strDatetimeVariable = strDatetimeVariable.Replace("-", "")
				strDatetimeVariable = strDatetimeVariable.Replace(".", "")

				If strDatetimeVariable.Length >= 4 Then
					' Two two-character groups and the rest as the year; with exactly four
					' characters, e.g. "1220", the year part is empty.
					strDatetimeVariable = strDatetimeVariable.Substring(0, 2) & "/" & strDatetimeVariable.Substring(2, 2) & "/" & strDatetimeVariable.Substring(4)
				End If

				If IsDate(strDatetimeVariable) Then
					dateVal = CDate(CDate(strDatetimeVariable).ToShortDateString)
					If dateVal > CDate("01/01/1900") And dateVal < CDate("06/06/2079") Then
						Me.Text = CDate(strDatetimeVariable).ToShortDateString
						e.Cancel = False
						Me.ErrorProvider1.SetError(Me, Nothing)
					Else
						Beep()
						Me.SelectAll()
                        Me.ErrorProvider1.SetError(Me, "You must enter a date between 01/01/1900 and 12/31/2100.")
						e.Cancel = True
					End If
				Else
					Beep()
					Me.SelectAll()
                    Me.ErrorProvider1.SetError(Me, "You must enter a valid date.")
					e.Cancel = True
				End If

			End If

		Catch ex1 As SqlClient.SqlException
            Dim frmDErr As New FWRptShared.frmDisplayError
			frmDErr.SQLError = ex1
			frmDErr.ShowDialog()
		Catch ex As Exception
            Dim frmDErr As New FWRptShared.frmDisplayError
			frmDErr.SystemError = ex
			frmDErr.ShowDialog()
		End Try
	End Sub

	Private Sub FWDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
		' Both spellings of the default Date value are cleared, so an unset date shows as blank.
		If Me.Text = "01/01/0001" Or Me.Text = "1/1/0001" Then
			Me.Text = Space(0)
		End If
		
        ' A disabled box never gets Enter, so text assigned from code is formatted here instead.
        If Me.Enabled = False Then
            Call FormatNow()
        End If
	End Sub

	Private Sub FWDate_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
		Me.BackColor = System.Drawing.Color.White
		Call FormatNow()
	End Sub

	Private Sub FWDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Validated
		Me.ErrorProvider1.SetError(Me, Nothing)
	End Sub

	''' <summary>
	''' Blank or unparseable text yields the default Date value rather than an error.
	''' </summary>
	Public ReadOnly Property DateValue() As System.DateTime
		Get
			If Me.Text = Space(0) Then
				DateValue = CDate(Nothing)
				Exit Property
			End If

			If IsDate(Me.Text) Then
				DateValue = CDate(Me.Text)
			Else
				DateValue = CDate(Nothing)
			End If

		End Get
	End Property

	Protected Overrides Sub OnCreateControl()
		Me.Refresh()
	End Sub

	''' <summary>
	''' The midnight time string is cleared rather than read as a date; other parseable text becomes
	''' a short date, and anything else is cleared.
	''' </summary>
	Private Sub FormatNow()
		Try
			If Me.Text = "12:00:00 AM" Then
				Me.Text = Space(0)
			Else

				If IsDate(Me.Text) Then
					Me.Text = FormatDateTime(CDate(Me.Text), DateFormat.ShortDate)
				Else
					Me.Text = Space(0)
				End If

			End If

		Catch ex1 As SqlClient.SqlException
            Dim frmDErr As New FWRptShared.frmDisplayError
			frmDErr.SQLError = ex1
			frmDErr.ShowDialog()
		Catch ex As Exception
            Dim frmDErr As New FWRptShared.frmDisplayError
			frmDErr.SystemError = ex
			frmDErr.ShowDialog()
		End Try
	End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		Me.Text = Space(0)

	End Sub

End Class
