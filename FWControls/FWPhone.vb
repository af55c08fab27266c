''' <summary>
''' Text box for phone numbers. It filters keystrokes to digits, space, parentheses, dash and
''' period, and rewrites the entry into a phone layout. Keys are checked in the KeyPress handler,
''' which flags bad ones through ErrorProvider1. Formatting happens in FormatNow, which runs after
''' validation and whenever the enabled state changes. The control is pinned at 80 by 20, and
''' handler errors are shown in a FWShared.frmDisplayError dialog instead of propagating.
''' </summary>
Public Class FWPhone
    Private intTypeNumber As Integer
    Private intDecimals As Integer

    ''' <summary>
    ''' Runs when the control is first created, so any text assigned before that point is replaced
    ''' by a blank before the first paint.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        Text = Space(0)
        Refresh()
    End Sub

    Private Sub FWPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim intAsciiCode As Integer
        Dim dlgDisplayError As FWShared.frmDisplayError
        Try
            ' Clears any earlier error on each keystroke so only the current key can flag one.
            ErrorProvider1.SetError(Me, Nothing)
            intAsciiCode = Asc(e.KeyChar)
            Select Case e.KeyChar
                ' ChrW(Keys.Enter) is character 13, so Enter is caught here and moves focus to the
                ' next control; it never reaches the 13 in the inner list.
                Case ChrW(Keys.Enter)
                    e.Handled = True
                    SendKeys.Send("{Tab}")
                Case Else
                    Select Case intAsciiCode
                        ' Allowed codes are backspace, Enter, space, parentheses (40, 41), dash
                        ' and period (45, 46), and digits 48 to 57.
                        Case 8, 13, 32, 40 To 41, 45 To 46, 48 To 57
                            e.Handled = False
                        Case 3, 22, 24 ' ctrl+c, ctrl+v, ctrl+x
                            e.Handled = False
                            ErrorProvider1.SetError(Me, Nothing)
                        Case Else
                            Beep()
                            ErrorProvider1.SetError(Me, "You must enter a valid number.")
                            e.Handled = True
                    End Select
            End Select
        Catch excep As System.Data.SqlClient.SqlException
            dlgDisplayError = New FWShared.frmDisplayError
            dlgDisplayError.SQLError = excep
            dlgDisplayError.ShowDialog()
        Catch excep As System.Exception
            dlgDisplayError = New FWShared.frmDisplayError
            dlgDisplayError.SystemError = excep
            dlgDisplayError.ShowDialog()
        End Try
    End Sub

    Private Sub FWPhone_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Validated
        FormatNow()
    End Sub

    Private Sub FWPhone_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        BackColor = System.Drawing.Color.White
        FormatNow()
    End Sub

    ''' <summary>
    ''' Any resize is reverted to a fixed 80 by 20.
    ''' </summary>
    Private Sub FWPhone_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Width = 80
        Height = 20
    End Sub

    Private Sub FWPhone_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        SelectAll()
    End Sub

    Public Property TypeNumber() As Integer
        Get
            Return intTypeNumber
        End Get
        Set(ByVal value As Integer)
            intTypeNumber = value
        End Set
    End Property

    Public Property Decimals() As Integer
        Get
            Return intDecimals
        End Get
        Set(ByVal value As Integer)
            intDecimals = value
        End Set
    End Property

    ''' <summary>
    ''' Strips "(", ")", "-" and "." and then rebuilds the number. Text that keeps neither 6 nor 10
    ''' characters once stripped is left unchanged.
    ''' </summary>
    Private Sub FormatNow()
        Try
            Dim strPhoneNumber As String
            strPhoneNumber = Text
            ' Blank text is left alone, so an empty field stays empty.
            If strPhoneNumber <> Space(0) Then ' not empty
                ' Only these four characters are stripped and spaces stay, so "(555) 123-4567"
                ' becomes "555 1234567", which has eleven characters and is left as typed.
                strPhoneNumber = Replace(strPhoneNumber, "(", "")
                strPhoneNumber = Replace(strPhoneNumber, ")", "")
                strPhoneNumber = Replace(strPhoneNumber, "-", "")
                strPhoneNumber = Replace(strPhoneNumber, ".", "")
                Select Case Len(strPhoneNumber)
                    Case 6
                        ' Six characters split three and three, e.g. "123456" becomes "123-456".
                        Text = Strings.Left(strPhoneNumber, 3) & "-" & Mid(strPhoneNumber, 4)
                    Case 10
                        ' Ten characters become area code, exchange and line, e.g. "5551234567"
                        ' or "555-123-4567" gives "(555) 123-4567".
                        Text = "(" & Strings.Left(strPhoneNumber, 3) & ") "
                        Text = Text & Mid(strPhoneNumber, 4, 3) & "-"
                        Text = Text & Strings.Right(strPhoneNumber, 4)
                End Select
            End If
            ' Reaching here means formatting did not throw, so any error left from a keystroke is
            ' cleared.
            ErrorProvider1.SetError(Me, Nothing)
        Catch excep As System.Data.SqlClient.SqlException
            Dim dlgDisplayError As FWShared.frmDisplayError
            dlgDisplayError = New FWShared.frmDisplayError
            dlgDisplayError.SQLError = excep
            dlgDisplayError.ShowDialog()
        Catch excep As System.Exception
            Dim dlgDisplayError As FWShared.frmDisplayError
            dlgDisplayError = New FWShared.frmDisplayError
            dlgDisplayError.SystemError = excep
            dlgDisplayError.ShowDialog()
        End Try
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
