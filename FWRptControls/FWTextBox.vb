Public Class FWTextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Member Data"

    ''' <summary>
    ''' Default cut length of 30 characters.
    ''' </summary>
    Private intTrimLength As Integer = 30

#End Region


    Private Sub FWTextBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        '##############################################################
        'NAME:      FWTextBox_EnabledChanged
        'PURPOSE:   When the .Enabled property changes, the Back color
        '           is set to White
        '##############################################################
        Me.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Selecting all on entry lets typing replace the old text.
    ''' </summary>
    Private Sub TORLELINTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter

        '##############################################################
        'NAME:      TORLELINTextBox_Enter
        'PURPOSE:   This is used to select the text in the text box
        '           when the focus is set to it
        '##############################################################
        Me.SelectAll()

    End Sub


    Private Sub TORLELINTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

        '##############################################################
        'NAME:       TORLELINTextBox_Validating
        'PURPOSE:   This is used to verify the length of the string 
        '           that is entered into the text box.  If it is too long,
        '           the string is truncated to the proper length.
        '##############################################################
        Dim strTemp As String

        ' Trim runs before the cut, so only the kept text counts toward TrimLength: "  abcdef "
        ' with TrimLength 4 gives "abcd". Left throws for a negative length.
        strTemp = Microsoft.VisualBasic.Left(Trim(Me.Text), Me.TrimLength)

        ' Input of only spaces ends up as an empty box.
        If strTemp = Space(0) Then
            Me.Text = vbNullString
        Else
            Me.Text = strTemp
        End If

    End Sub


    Private Sub FWTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try
            Me.ErrorProvider1.SetError(Me, vbNullString)

            Select Case e.KeyChar()
                ' Chr(34) is the double quote; both quote characters are blocked as they are
                ' typed.
                Case "'", Chr(34) 'apostrophe or quotes
                    e.Handled = True
                    Beep()
                    Me.ErrorProvider1.SetError(Me, "An apostrophe is not a valid character.  " & _
                        "You must enter a valid alpha/numeric character.")
                    Exit Sub


                ' Handled stops the box from processing Enter itself; the Tab moves focus to the
                ' next control.
                Case vbCr
                    e.Handled = True
                    SendKeys.Send("{Tab}")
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

    ''' <summary>
    ''' Each box starts empty when it is created, whatever Text was set before.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        Me.Text = Space(0)
        Me.Refresh()
    End Sub

    Public Property TrimLength() As Integer
        Get
            Return Me.intTrimLength
        End Get
        Set(ByVal Value As Integer)
            Me.intTrimLength = Value
        End Set
    End Property

End Class
