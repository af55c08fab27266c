Imports System.Drawing
Imports System.ComponentModel
Imports FWShared
''' <summary>
''' A text box that keeps a Decimal in Value, filters typed keys, checks the Min to Max range
''' when the box is left, and reformats Text whenever the box does not have focus.
''' </summary>
Public Class FWNumber
	Inherits System.Windows.Forms.TextBox

	''' <summary>
	''' Display codes used by FormatNow: 0 currency, 2 grouped number, 3 percent, 4 ungrouped
	''' number, 5 year, and any other code a grouped whole number.
	''' </summary>
	Private intTypeNumber As Integer = eTypeNumber.eCurrency
	Private intDecimals As Integer = 0
	Private decValue As Decimal = 0
	Private bHasFocus As Boolean = False
	''' <summary>
	''' Bounds are whole numbers, so a fractional limit cannot be set.
	''' </summary>
	Private lngMax As Long = 999999999
	Private lngMin As Long = -999999999
	Private Sub FWNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		'****************************************************************
		'	Purpose:	This sub Do's the work of making sure that the
		'				the RALDATIA number data box is very clean (only valid
		'				numbers for billing system are allowed, no letters)
		'****************************************************************
		Dim nextAscii As Integer
		nextAscii = Asc(e.KeyChar)
		' Clears the last error at every key so the icon only reflects the latest keystroke.
		ErrorProvider1.SetError(Me, Nothing)

		Select Case (e.KeyChar)
			' Enter runs the same check as leaving the box; on success the Tab moves focus on,
			' and Validating checks the number again.
			Case vbCr
				e.Handled = True
				If ValidNumber() Then
					SendKeys.Send("{Tab}")
					Exit Sub
				End If
		End Select

		' Only single keys are checked, so text such as "1-.-" or pasted text can still reach
		' the box; ValidNumber catches it on leaving.
		Select Case nextAscii
			' Clipboard keys pass so copy, paste and cut still work.
			Case 3
				'Copy Control - C
				e.Handled = False
			Case 22
				'Paste Control - V
				e.Handled = False
			Case 24
				'Cutout control - X
				e.Handled = False
			Case 8, 13, 45, 46, 48, 49, 50, 51, 52, 53, 54, 55, 56, 57 '0-9, BackSpace, carrage return, dot(.), dash(-)
				e.Handled = False
			' Comma, "$" and "%" are refused here even though FormatNow writes them;
			' ValidNumber strips them again.
			Case Else
				Beep()
				ErrorProvider1.SetError(Me, "You must enter a valid number.")
				e.Handled = True
		End Select

	End Sub
	Private Sub FWNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating

		'********************************************************
		'	Purpose:	This sub validates the text box know that it's
		'				time to leave the dataentry control
		'********************************************************
		Try

			' A failed check keeps focus in the box; ValidNumber has already reset Text to
			' "0".
			If ValidNumber() Then
				e.Cancel = False
			Else
				e.Cancel = True
			End If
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
	''' FormatNow writes Text, which raises this event again; the repeat ends once the formatted
	''' text no longer changes.
	''' </summary>
	Private Sub FWNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged

		'*************************************************************
		'	Purpose:	This routine works with FormatNow to ensure
		'				that the text box is always formatted with
		'				the correct decimal position.
		'*************************************************************

		If IsNumeric(Me.Text) Then Me.Value = Me.Text
		' While focused the raw typing is left alone so formatting does not fight the caret.
		If Not bHasFocus Then
			FormatNow(Me.Value)
		End If
	End Sub
	Private Sub FWNumber_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
		'*************************************************************
		'	Purpose:	This event should set the backcolor back to
		'				white AND set bHasFocus to false when disabled
		'*************************************************************

		Me.BackColor = Color.White
		' FormatNow does nothing while bHasFocus is set, so clearing it lets a box disabled
		' while focused be reformatted.
		If Not Me.Enabled Then bHasFocus = False
		FormatNow(Me.Value)
	End Sub
	Private Sub FWNumber_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
		bHasFocus = True
	End Sub
	Private Sub FWNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
		' Leave is raised before Validating, so FormatNow is not blocked when ValidNumber
		' runs.
		bHasFocus = False
	End Sub
	''' <summary>
	''' Shows the current Value in the field's format, keeping any Value or Text set before
	''' creation.
	''' </summary>
	Protected Overrides Sub OnCreateControl()
		'*************************************************************
		'	Purpose:	This event assures that the text property of the
		'				text box is initilized to a value.  Setting the
		'				default here has more priority than setting it
		'				in properties
		'*************************************************************
		FormatNow(Me.Value)
		Me.Refresh()
	End Sub
	''' <summary>
	''' The setter only stores the number; Text is not updated until the next reformat.
	''' </summary>
	Public Property Value() As Decimal
		'*************************************************************
		'	Purpose:	This allows us to allow developers to set the
		'				value of a decimal property instead of a name
		'				when setting the value of the number.
		'*************************************************************
		Get

			Value = Me.decValue

		End Get
		Set(ByVal Value As Decimal)

			decValue = Value

		End Set
	End Property
	''' <summary>
	''' Code 5 also forces 0 decimals and a 1980 to 2080 range, so a custom Min or Max must be
	''' set after it.
	''' </summary>
	Public Property TypeNumber() As Integer
		'*************************************************************
		'	Purpose:	This property of the control determines the
		'				format that the data is returned to the control
		'				using the sub FormatNow.  This property
		'				affects how the data is returned do the user.
		'*************************************************************
		Get

			TypeNumber = intTypeNumber

		End Get
		Set(ByVal Value As Integer)

			intTypeNumber = Value
			Select Case Value
				Case eTypeNumber.eYear
					Me.Decimals = 0
					Me.Max = 2080
					Me.Min = 1980
			End Select

		End Set
	End Property
	Public Property Decimals() As Integer
		Get

			Decimals = intDecimals

		End Get
		Set(ByVal Value As Integer)

			intDecimals = Value

		End Set
	End Property
	''' <summary>
	''' Compared inclusively against the entered figure; for percent this is before dividing by
	''' 100.
	''' </summary>
	Public Property Max() As Long
		Get

			Max = lngMax

		End Get
		Set(ByVal Value As Long)

			lngMax = Value

		End Set
	End Property
	Public Property Min() As Long
		Get

			Min = lngMin

		End Get
		Set(ByVal Value As Long)

			lngMin = Value

		End Set
	End Property
	''' <summary>
	''' Returns False when an exception is caught, because no value is assigned in the handlers.
	''' </summary>
	Private Function ValidNumber() As Boolean
		'*************************************************************
		'	Purpose:	This function insures that the new value of the
		'				FWNumber class is proper by making sure that
		'				it falls in the min and max values and is a
		'				valid standard VB number
		'*************************************************************
		Dim sData As String
		Dim fData As Double
		sData = Me.Text
		fData = 0
		Try


			' Removes the symbols FormatNow adds so formatted text re-parses, e.g. "$1,234.50"
			' becomes "1234.50".
			sData = sData.Replace("%", "")
			sData = sData.Replace("$", "")
			sData = sData.Replace(",", "")
			If IsNumeric(sData) Then

				' The Double is used only for the range check; Value is taken with CDec to
				' keep decimal precision.
				fData = sData

				If (fData >= Me.Min) And (fData <= Me.Max) Then
					' Entries above 1 or showing "%" are whole percents, e.g. "15" is stored as
					' 0.15; other entries of 1 or less are fractions, so "1" means 100%.
					If Me.TypeNumber = eTypeNumber.ePercent Then
						If fData > 1 OrElse InStr(Me.Text, "%") > 0 Then
							Me.Value = CDec(sData) / 100
						Else
							Me.Value = CDec(sData)
						End If
					Else
						Me.Value = CDec(sData)
					End If
					Me.FormatNow(Me.Value)
					ErrorProvider1.SetError(Me, Nothing)
					ValidNumber = True
				Else
					' Text and, through TextChanged, Value become 0; selecting it lets the
					' next key overwrite it.
					Me.Text = "0"
					Me.SelectAll()
					Beep()
					ErrorProvider1.SetError(Me, "You must enter a number between " & Me.Min.ToString & " and " & Me.Max.ToString & ".")
					ValidNumber = False
				End If
			Else
				Me.Text = "0"
				Me.SelectAll()
				Beep()
				ErrorProvider1.SetError(Me, "You must enter a valid number.")
				ValidNumber = False
			End If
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

	End Function
	''' <summary>
	''' Decimals is ignored for code 5 and unknown codes. Percent expects a fraction: 0.15 with
	''' 0 decimals shows "15%".
	''' </summary>
	Private Sub FormatNow(ByVal Value As Decimal)
		'*************************************************************
		'	Purpose:	This sub is called everytime the text box isn't
		'				focused on the screen.  It sets the Text back
		'				to the the way it should look.
		'*************************************************************
		Try


			If bHasFocus Then Exit Sub
			Select Case Me.TypeNumber
				Case eTypeNumber.eCurrency 'Currency
					Me.Text = FormatCurrency(Value, Me.Decimals, TriState.True, , TriState.True)
				Case eTypeNumber.eDouble
					Me.Text = FormatNumber(Value, Me.Decimals, TriState.True, TriState.False, TriState.True)
				Case eTypeNumber.ePercent 'Percentage
					Me.Text = FormatPercent(Value, Me.Decimals, TriState.True, TriState.False, TriState.False)
				Case eTypeNumber.eGeneral
					Me.Text = FormatNumber(Value, Me.Decimals, TriState.True, TriState.False, TriState.False)
				Case eTypeNumber.eYear
					Me.Text = FormatNumber(Value, 0, TriState.False, TriState.False, TriState.False)
				Case Else
					Me.Text = FormatNumber(Value, 0, TriState.True, TriState.False, TriState.True)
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
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		Me.TextAlign = Windows.Forms.HorizontalAlignment.Right

	End Sub

End Class
