''' <summary>
''' Text box for a time of day. KeyPress filters keys and offers typing shortcuts. Validating parses
''' the entry and rewrites it in the current culture's short time pattern, or holds focus with an
''' error; FormatNow normalises or blanks the text on entry and when the enabled state changes.
''' TimeValue reads the text back as a Date. Text containing a slash or dash fails validation even
''' when it parses as a date.
''' </summary>
Public Class FWTime

    Private Sub FWTime_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Formatting before SelectAll makes the selection cover the reformatted text, so typing
        ' replaces the whole time.
        FormatNow()
        SelectAll()
    End Sub

    Private Sub FWTime_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Width = 60
    End Sub

    Private Sub FWTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim intAsciiCode As Integer
        ' Captured before the key is applied, so the lengths tested below are those of the text
        ' before this keystroke.
        Dim strDate As String = Text

        Try
            intAsciiCode = Asc(e.KeyChar)
            ErrorProvider1.SetError(Me, Nothing)
            Select Case e.KeyChar
                Case ChrW(Keys.Enter)
                    e.Handled = True
                    SendKeys.Send("{Tab}")
                Case Else
                    Select Case intAsciiCode
                        ' With two characters already typed, a colon, space or period becomes a
                        ' colon with the caret after it, e.g. "10" then "." gives "10:"; at other
                        ' lengths the key is typed as is, since Handled stays False.
                        Case 58, 32, 46   'colon, space, period
                            ' every time the time field is at two characters, add a colon
                            If strDate.Length = 2 Then
                                Text = Text & ":"
                                SelectionStart = 3
                                e.Handled = True
                            ElseIf strDate.Length = 4 Then
                                e.Handled = False
                            End If
                        ' Appends " AM" to the trimmed text and selects it all, e.g. "9:30"
                        ' becomes "9:30 AM"; the letter itself is not typed.
                        Case 65, 97 ' A, a
                            strDate = Text.Trim
                            strDate = strDate & " AM"
                            Text = strDate
                            SelectAll()
                            e.Handled = True
                        Case 80, 112 ' P, p
                            strDate = Text.Trim
                            strDate = strDate & " PM"
                            Text = strDate
                            SelectAll()
                            e.Handled = True
                        Case 8, 13, 45 To 57 ' Key ASCIIs: backspace, enter, dash, period, slash, digits
                            e.Handled = False
                        Case 3, 22, 24 '                           ctrl+c, ctrl+v, ctrl+x
                            e.Handled = False
                        Case Else
                            ' Any other key beeps, flags the error and clears the whole entry, not
                            ' only the rejected character.
                            Beep()
                            ErrorProvider1.SetError(Me, "You must enter a valid time.")
                            Text = Space(0)
                            e.Handled = True
                    End Select
            End Select
        Catch excep As System.Data.SqlClient.SqlException
            Dim dlgDisplayError As New FWShared.frmDisplayError
            dlgDisplayError.SQLError = excep
            dlgDisplayError.ShowDialog()
        Catch excep As System.Exception
            Dim dlgDisplayError As New FWShared.frmDisplayError
            dlgDisplayError.SystemError = excep
            dlgDisplayError.ShowDialog()
        End Try
    End Sub

    Private Sub FWTime_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        Dim dtmTime As Date, strTime As String = Text

        ' Periods are accepted as separators, so "9.30" is checked as "9:30".
        strTime = strTime.Replace(".", ":")
        Try
            If strTime = Space(0) Then
                e.Cancel = False
                ErrorProvider1.SetError(Me, Nothing)
            ElseIf IsDate(strTime) AndAlso strTime.IndexOfAny(New Char() {"/"c, "-"c}) < 0 Then
                ' Parsing, shortening and parsing again drops seconds, e.g. "9:30:45" ends as
                ' "9:30 AM" under an en-US pattern.
                strTime = CDate(strTime).ToShortTimeString
                dtmTime = CDate(strTime)
                Text = dtmTime.ToShortTimeString()
                e.Cancel = False
                ErrorProvider1.SetError(Me, Nothing)
            Else
                Beep()
                ErrorProvider1.SetError(Me, "You must enter a valid time.")
                ' Cancelling keeps focus in the control until the entry is corrected or cleared.
                e.Cancel = True
            End If
        Catch excep As System.Data.SqlClient.SqlException
            Dim dlgDisplayError As New FWShared.frmDisplayError
            dlgDisplayError.SQLError = excep
            dlgDisplayError.ShowDialog()
        Catch excep As System.Exception
            Dim dlgDisplayError As New FWShared.frmDisplayError
            dlgDisplayError.SystemError = excep
            dlgDisplayError.ShowDialog()
        End Try
    End Sub

    Private Sub FWTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        ' flip [textbox] to proper time format
        If Enabled = False Then
            FormatNow()
        Else
            ' do not format when [textbox] is clicked on
        End If
    End Sub

    Private Sub FWTime_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        BackColor = System.Drawing.Color.White

        ' flip [textbox] to proper time format
        FormatNow()
    End Sub

    Private Sub FWTime_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Validated
        ErrorProvider1.SetError(Me, Nothing)
    End Sub

    Protected Overrides Sub OnCreateControl()
        Text = Space(0)
        Refresh()
    End Sub

    Public ReadOnly Property TimeValue() As Date
        Get
            If Text = Space(0) Then
                ' Blank or unparsable text yields the default Date value rather than throwing.
                Return CDate(Nothing)
            Else
                If IsDate(Text) Then
                    Return CDate(Text)
                Else
                    Return CDate(Nothing)
                End If
            End If
        End Get
    End Property

    Private Sub FormatNow()
        ' purpose :         formats the [textbox]
        Try
            ' This exact text is blanked like unparsable text; any other parsable text is
            ' shortened to the short time pattern.
            If Text = "12:00:00 AM" Then
                Text = Space(0)
            Else
                If IsDate(Text) Then
                    Text = CDate(Text).ToShortTimeString()
                Else
                    Text = Space(0)
                End If
            End If
        Catch excep As System.Data.SqlClient.SqlException
            Dim dlgDisplayError As New FWShared.frmDisplayError
            dlgDisplayError.SQLError = excep
            dlgDisplayError.ShowDialog()
        Catch excep As System.Exception
            Dim dlgDisplayError As New FWShared.frmDisplayError
            dlgDisplayError.SystemError = excep
            dlgDisplayError.ShowDialog()
        End Try
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Text = Space(0)
    End Sub

End Class
