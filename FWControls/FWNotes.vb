Imports System.Drawing
Imports System.ComponentModel
Imports FWShared
''' <summary>
''' A multiline notes box; on leaving, text is trimmed, cut to TrimLength and upper-cased, and
''' typed quote marks are refused.
''' </summary>
Public Class FWNotes
	Inherits System.Windows.Forms.TextBox
	''' <summary>
	''' Default limit of 120 characters; 0 or less means no limit.
	''' </summary>
	Private intTrimLength As Integer = 120
	Private Sub FWNotes_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
		'*************************************************************
		'	Purpose:	This event should set the backcolor back to
		'				white
		'*************************************************************
		Me.BackColor = Color.White
	End Sub
	''' <summary>
	''' Puts the caret at the end so typing appends instead of replacing the selected text.
	''' </summary>
	Private Sub FWNotes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
		'*************************************************************
		'	Purpose:	This event should put the cursor at the end of
		'				the string when entered.
		'*************************************************************
		Me.SelectionStart = Me.TextLength
	End Sub
	Private Sub FWNotes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating

		'********************************************************
		'	Purpose:	This sub validates the text box know that it's
		'				time to leave the dataentry control
		'********************************************************
		Dim strString As String
		' Never cancels, so focus always leaves the box.
		Try


			strString = Me.Text
			If strString <> Space(0) Then
				strString = strString.Trim()
				' Cut happens after trimming, so leading spaces do not count toward the limit.
				If Me.TrimLength > 0 Then strString = Microsoft.VisualBasic.Left(strString, Me.TrimLength)
				strString = strString.ToUpper
			Else
				strString = Space(0)
			End If
			Me.Text = strString
		Catch ex As SqlClient.SqlException
			'SqlException - If you get an error related to sql abort this sub and close all database connections
			Dim vError As New FWShared.frmDisplayError
			vError.SQLError = ex
			vError.ShowDialog()
		Catch ex As Exception
			'Exception - If you get an error unrelated to sql abort this sub and close all database connections
			Dim vError As New FWShared.frmDisplayError
			vError.SystemError = ex
			vError.ShowDialog()
		End Try
	End Sub
	''' <summary>
	''' Only typed double and single quotes are refused; text that arrives by paste or by
	''' setting Text is not checked here or in Validating.
	''' </summary>
	Private Sub FWNotes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		'********************************************************
		'	Purpose:	Put a catch that will pop up an invalid
		'				characters error if you try to enter an
		'				apostraphe
		'********************************************************
		Try


			Me.ErrorProvider1.SetError(Me, Nothing)
			Select Case e.KeyChar
				Case """", "'"
					e.Handled = True
					Beep()
					Me.ErrorProvider1.SetError(Me, "An apostrophe is not a valid character.  You must enter a valid alpha/numeric character.")
				Case "#", "$", "%", "&"
					'Do nothing
				Case Else
					'Do Nothing
			End Select
		Catch ex As SqlClient.SqlException
			'SqlException - If you get an error related to sql abort this sub and close all database connections
			Dim vError As New FWShared.frmDisplayError
			vError.SQLError = ex
			vError.ShowDialog()
		Catch ex As Exception
			'Exception - If you get an error unrelated to sql abort this sub and close all database connections
			Dim vError As New FWShared.frmDisplayError
			vError.SystemError = ex
			vError.ShowDialog()
		End Try
	End Sub
	''' <summary>
	''' Clears any Text set before the control is created.
	''' </summary>
	Protected Overrides Sub OnCreateControl()
		'*************************************************************
		'	Purpose:	This event assures that the text property of the
		'				text box is initilized to a value.  Setting the
		'				default here has more priority than setting it
		'				in properties
		'*************************************************************
		Me.Text = Space(0)
		Me.Multiline = True
		Me.Refresh()
	End Sub
	''' <summary>
	''' Applied only when the box is validated, not while typing.
	''' </summary>
	Public Property TrimLength() As Integer
		Get

			Return intTrimLength

		End Get
		Set(ByVal Value As Integer)

			intTrimLength = Value

		End Set
	End Property
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		Me.Multiline = True
		Me.ScrollBars = Windows.Forms.ScrollBars.Vertical

	End Sub

End Class
