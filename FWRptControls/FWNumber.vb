''' <summary>
''' A text box for numbers that keeps a Decimal in Value and shows it formatted by TypeNumber and
''' Decimals whenever the control is not being edited. Keystrokes are filtered to digits and a few
''' control keys. When focus leaves, the typed text is checked against Min and Max, and the accepted
''' number is written to Value and reformatted. The bHasFocus flag is set on Enter and cleared on
''' Leave or when the control is disabled, and FormatNow rewrites Text only while it is clear. Leave
''' is raised before Validating, so the flag is already clear when Validating formats the new value.
''' </summary>
Public Class FWNumber

    Public Sub New()
        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.TextAlign = HorizontalAlignment.Right
    End Sub

#Region "Member Data"

    Private intTypeNumber As Int32 = 0
    Private intDecimals As Int32 = 0
    Private decValue As Decimal = 0
    Private bHasFocus As Boolean = False
    Private lngMax As Int64 = 999999999
    Private lngMin As Int64 = -999999999
#End Region

    Private Sub FWNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim intCode As Integer
        '******************************************************************
        'Purpose:   This is used to enter only numbers.
        'Inputs:    Number to be entered
        '******************************************************************
        intCode = Asc(e.KeyChar)
        '****************************************************************
        'Check for invalid input and if not found set the value
        '****************************************************************

        Me.ErrorProvider1.SetError(Me, Nothing)

        Select Case e.KeyChar
            ' Enter is consumed and sent on as a Tab, so it moves focus to the next control and
            ' starts validation instead of reaching the text.
            Case ControlChars.Cr
                e.Handled = True
                SendKeys.Send("{Tab}")
                Exit Sub
        End Select

        ' Asc of the key character is compared with Keys values whose codes equal character codes:
        ' D0 to D9 match the digits 0 to 9, Back matches backspace, and Delete and Insert share
        ' their codes with the period and the minus sign, so those two characters also get through
        ' here.
        Select Case intCode
            Case Keys.Delete, _
                Keys.Insert, _
                Keys.Back, _
                Keys.D0, _
                Keys.D1, _
                Keys.D2, _
                Keys.D3, _
                Keys.D4, _
                Keys.D5, _
                Keys.D6, _
                Keys.D7, _
                Keys.D8, _
                Keys.D9, _
                Keys.Return

                e.Handled = False
            ' 3, 22 and 24 are the control characters for Ctrl+C, Ctrl+V and Ctrl+X, so copy,
            ' paste and cut still work; pasted text is not filtered here and is caught by
            ' Validating instead.
            Case 3, 22, 24
                e.Handled = False
            Case Else
                Beep()
                Me.ErrorProvider1.SetError(Me, "You must enter a valid number.")
                e.Handled = True
        End Select

    End Sub

    Private Sub FWNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

        '*********************************************************************
        'Purpose:   This is used to validate that the amount that is
        '           entered is a valid number (for currency, a valid amount)
        'Inputs:    None
        'Returns:   Nothing
        '*********************************************************************
        Dim strResult As String = Me.Text
        Dim dblResult As Double = 0

        Try
            ' The symbols and group separators that FormatNow adds are stripped, so a formatted
            ' value such as 1,234.50 parses again when the user edits it.
            strResult = strResult.Replace("%", "")
            strResult = strResult.Replace("$", "")
            strResult = strResult.Replace(",", "")

            If IsNumeric(strResult) = True Then
                dblResult = CDbl(strResult)

                ' The bounds are Int64 but are compared with the Double as typed, so with the
                ' default range 1000000000 is rejected while 999999999 passes.
                If dblResult >= Me.Min And dblResult <= Me.Max Then
                    If TypeNumber = eTypeNumber.ePercent Then
                        ' For percent, a number above 1 or showing "%" is read as a whole percent and
                        ' any other of 1 or less as a fraction: 25 becomes 0.25, 0.5 stays 0.5. The
                        ' range check runs on the number as typed.
                        If dblResult > 1 OrElse InStr(Me.Text, "%") > 0 Then
                            Value = CDec(strResult) / 100
                        Else
                            Value = CDec(strResult)
                        End If
                    Else
                        Value = CDec(strResult)
                    End If

                    ' Example: with percent and 0 decimals, typing 25 gives a Value of 0.25 and
                    ' the text 25%, since FormatPercent multiplies by 100.
                    Me.FormatNow(Value)
                    e.Cancel = False
                    Me.ErrorProvider1.SetError(Me, Nothing)
                Else
                    ' Assigning 0 raises TextChanged, which sets Value to 0 as well; e.Cancel then
                    ' keeps focus in the control until the user enters an accepted number.
                    Me.Text = "0"
                    Me.SelectAll()
                    Beep()
                    Me.ErrorProvider1.SetError(Me, "You must enter a number between " & Me.Min.ToString & " and " & Me.Max.ToString & ".")
                    e.Cancel = True
                End If
            Else
                Me.Text = "0"
                Me.SelectAll()
                Beep()
                Me.ErrorProvider1.SetError(Me, "You must enter a valid number.")
                e.Cancel = True
            End If

        Catch excep As System.Data.SqlClient.SqlException
            ' Errors are shown in a dialog and leave e.Cancel at its default of False, so focus is
            ' still allowed to move on.
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SQLError = excep
            frmError.ShowDialog()

        Catch excep As System.Exception
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SystemError = excep
            frmError.ShowDialog()
        End Try

    End Sub

    Private Sub FWNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        '*********************************************************************
        'Purpose:   This is used to set the value
        'Inputs:    None
        'Returns:   Nothing
        '*********************************************************************
        If IsNumeric(Me.Text) Then
            ' While editing, Value follows the raw text, so in percent mode typing 25 briefly
            ' holds 25 until Validating divides it by 100.
            Me.Value = CDec(Me.Text)
        End If

        ' Outside editing, a Text set from code is parsed into Value and at once redrawn in the
        ' field's format.
        If Me.bHasFocus = False Then
            Me.FormatNow(Me.Value)
        End If
    End Sub

    Private Sub FWNumber_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged

        Me.BackColor = Color.White

        If Me.Enabled = False Then
            ' A disabled control cannot raise Leave, so the flag is cleared here to let the
            ' formatting below take effect.
            Me.bHasFocus = False
        End If

        Me.FormatNow(Me.Value)
    End Sub

    Private Sub FWNumber_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        '*********************************************************************
        'Purpose:   This is used to set the focus to the control
        'Inputs:    None
        'Returns:   Nothing
        '*********************************************************************
        Me.bHasFocus = True
    End Sub

    Private Sub FWNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        '*********************************************************************
        'Purpose:   This event removes the focus
        'Inputs:    None
        'Returns:   Nothing
        '*********************************************************************
        Me.bHasFocus = False
    End Sub

    ''' <summary>
    ''' Shows the current Value in the field's format, keeping any value assigned before the
    ''' control was created.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        Me.FormatNow(Me.Value)
        Me.Refresh()
    End Sub

    Public Overloads Property Value() As Decimal
        Get
            Return Me.decValue
        End Get
        Set(ByVal Value As Decimal)
            Me.decValue = Value
        End Set
    End Property

    Public Property TypeNumber() As Int32
        Get
            Return Me.intTypeNumber
        End Get
        Set(ByVal Value As Int32)
            Me.intTypeNumber = Value

            ' Only the year type changes other settings: it replaces Decimals, Max and Min, so set
            ' TypeNumber before any custom range or the range is overwritten with 1980 to 2080.
            Select Case Value
                Case eTypeNumber.eYear
                    Me.Decimals = 0
                    Me.Max = 2080
                    Me.Min = 1980
            End Select

        End Set
    End Property

    Public Shadows Property Decimals() As Int32
        Get
            Return Me.intDecimals
        End Get
        Set(ByVal Value As Int32)
            Me.intDecimals = Value
        End Set
    End Property

    Public Shadows Property Max() As Int64
        Get
            Return Me.lngMax
        End Get
        Set(ByVal Value As Int64)
            Me.lngMax = Value
        End Set
    End Property

    Public Shadows Property Min() As Int64
        Get
            Return Me.lngMin
        End Get
        Set(ByVal Value As Int64)
            Me.lngMin = Value
        End Set
    End Property

    Private Sub FormatNow(ByVal Value As Decimal)
        Try

            ' Skipping while focused keeps FormatNow from rewriting the text the user is typing.
            If bHasFocus Then Exit Sub
            ' The three TriState arguments are leading digit, parentheses for negatives and digit
            ' grouping. Example with a Value of 1234.5 and Decimals of 2: eDouble gives 1,234.50
            ' and eGeneral gives 1234.50.
            Select Case TypeNumber
                Case eTypeNumber.eCurrency
                    Me.Text = FormatCurrency(Value, Me.Decimals, TriState.True, TriState.UseDefault, TriState.True)
                Case eTypeNumber.eDouble
                    Me.Text = FormatNumber(Value, Me.Decimals, TriState.True, TriState.False, TriState.True)
                Case eTypeNumber.ePercent
                    Me.Text = FormatPercent(Value, Me.Decimals, TriState.True, TriState.False, TriState.False)
                Case eTypeNumber.eGeneral
                    Me.Text = FormatNumber(Value, Me.Decimals, TriState.True, TriState.False, TriState.False)
                Case eTypeNumber.eYear
                    ' Year ignores Decimals and grouping, so a four-digit year shows with no
                    ' separator.
                    Me.Text = FormatNumber(Value, 0, TriState.False, TriState.False, TriState.False)
                Case Else
                    ' Any TypeNumber not matched above shows a grouped whole number and ignores
                    ' Decimals.
                    Me.Text = FormatNumber(Value, 0, TriState.True, TriState.False, TriState.True)
            End Select
        Catch excep As System.Data.SqlClient.SqlException
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SQLError = excep
            frmError.ShowDialog()

        Catch excep As System.Exception
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SystemError = excep
            frmError.ShowDialog()
        End Try
    End Sub

End Class
