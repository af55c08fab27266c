''' <summary>
''' Text box that rejects apostrophes and double quotes as they are typed and turns Enter into a
''' move to the next control. On validation it trims the entry and cuts it to TrimLength characters,
''' storing blank input as Nothing.
''' </summary>
Public Class FWTextBox

    ''' <summary>
    ''' Default maximum length kept by validation; it can be changed through TrimLength.
    ''' </summary>
    Private intTrimLength As Integer = 30

    Private Sub FWTextBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        BackColor = System.Drawing.Color.White
    End Sub

    Private Sub TORLELINTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        SelectAll()
    End Sub

    Private Sub TORLELINTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        ' purpose :      handles null settings
        '                handles a zero-length string that user has entered
        Dim strText As String

        ' Trims both ends first, then keeps at most TrimLength characters, e.g. "  abcdef  " with
        ' TrimLength 4 gives "abcd"; a negative TrimLength makes Strings.Left throw.
        strText = Strings.Left(Trim(Text), TrimLength)
        ' Whitespace-only input trims to empty and is stored as Nothing rather than kept.
        If strText = Space(0) Then
            Text = Nothing
        Else
            Text = strText
        End If

    End Sub

    Private Sub FWTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim dlgDisplayError As FWShared.frmDisplayError

        Try
            ErrorProvider1.SetError(Me, Nothing)
            Select Case e.KeyChar
                ' Codes 39 and 34 are the single and double quote; both are swallowed with a beep
                ' and an error.
                Case ChrW(39), ChrW(34)
                    e.Handled = True
                    Beep()
                    ErrorProvider1.SetError(Me, "An apostrophe is not a valid character.  You must enter a valid alpha/numeric character.")
                Case ChrW(13)
                    e.Handled = True
                    SendKeys.Send("{Tab}")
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

    Protected Overrides Sub OnCreateControl()
        Text = Space(0)
        Refresh()
    End Sub

    Public Property TrimLength() As Integer
        Get
            Return intTrimLength
        End Get
        Set(ByVal value As Integer)
            intTrimLength = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

End Class
