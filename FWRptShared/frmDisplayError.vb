' Displays an error as a short summary in txtStandard and the full text in txtDetail. The caller
' assigns one of SQLError, SystemError or ErrorText, and each setter stores the value and fills
' both boxes at once, so the last property assigned decides what is shown. SQL exceptions are
' mapped by their Number, and other exceptions by their type name. The detail button switches the
' window between two heights, both text boxes discard typed keys, and OK closes and disposes the
' form.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Windows.Forms.Form
Imports Microsoft.VisualBasic

Public Class frmDisplayError
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Marking every KeyDown as handled stops keys such as Delete and Backspace from editing the
    ''' message.
    ''' </summary>
    Private Sub txtStandard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStandard.KeyDown
        e.Handled = True
    End Sub

    Private Sub txtDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDetail.KeyDown
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Discarding each KeyPress blocks typed characters, which complements the KeyDown handlers.
    ''' </summary>
    Private Sub txtDetail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDetail.KeyPress
        e.Handled = True
    End Sub

    Private Sub txtStandard_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStandard.KeyPress
        e.Handled = True
    End Sub

    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        ' Only a height of exactly 392 shrinks the form to 188; any other height, such as a
        ' user-resized one, goes to 392.
        If Me.Height = 392 Then
            Me.Height = 188
        Else
            Me.Height = 392
        End If
    End Sub

    ''' <summary>
    ''' Disposes rather than hides, so this instance cannot be shown again after OK.
    ''' Closed first: a modal window disposed while it is open leaves its owner disabled under
    ''' Mono.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmDisplayError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The cursor is reset to the default for this form, TopMost keeps it above other windows,
        ' and the Beep gives an audible alert.
        Me.Cursor = Cursors.Default
        Me.TopMost = True
        Me.txtDetail.ScrollBars = ScrollBars.Both
        Beep()

    End Sub

    ''' <summary>
    ''' The help path is built by dropping from the assembly location as many trailing characters as
    ''' "FWRptShared.DLL" has (15). This leaves the folder with its trailing separator, and the CHM
    ''' name is then appended.
    ''' </summary>
    Private Sub frmDisplayError_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim helpfile, fullname As String
        Dim len1, pos1 As Integer
        'Get the fullname of the current assembly
        fullname = System.Reflection.Assembly.GetExecutingAssembly.Location
        len1 = Len(fullname) 'Get the full length of the assembly name
        pos1 = Len("FWRptShared.DLL") 'Get the length of the assembly filename
        'Concatenat the new help filename to the assembly path
        helpfile = fullname.Substring(0, len1 - pos1) & "DrabeDexVB.CHM"
        'set the properties for the helpprovider object
        HelpProvider1.SetShowHelp(Me, True)
        HelpProvider1.HelpNamespace = helpfile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Error Window")
    End Sub

    Private constSQLError As String = "SQLError"
    Private constStdError As String = "STDError"

    Private localSQLError As SqlException
    Private localError As Exception
    Private localErrorText As String = Space(0)

    ''' <summary>
    ''' The setter fills the form immediately, so assigning Nothing makes ProcessSQLError throw when
    ''' it reads Number.
    ''' </summary>
    Public Property SQLError() As System.Data.SqlClient.SqlException
        Get
            Return localSQLError
        End Get
        Set(ByVal value As System.Data.SqlClient.SqlException)
            localSQLError = value
            ProcessSQLError()
        End Set
    End Property
    Public Property SystemError() As System.Exception
        Get
            Return localError
        End Get

        Set(ByVal value As System.Exception)
            localError = value
            ProcessStdError()
        End Set
    End Property
    Public Property ErrorText() As String
        Get
            Return localErrorText
        End Get

        Set(ByVal value As String)
            localErrorText = value
            ProcessErrorText()
        End Set
    End Property

    'Process the sql exceptions by number
    Private Sub ProcessSQLError()
        Dim strSummary As String = Space(0)
        Dim tempnumber As Integer
        ' Most branches prefix the summary with the error number, but 2627 and 18456 do not, and
        ' Case Else puts the number inside its sentence.
        Select Case localSQLError.Number
            Case 11
                strSummary = "Error Number:  " & localSQLError.Number & vbCrLf & vbCrLf & _
                "General Network Error."
            Case 17
                strSummary = "Error Number:  " & localSQLError.Number & vbCrLf & vbCrLf & _
                                "SQL Server does not exist or access is denied."
            Case 547
                strSummary = "Error Number:  " & localSQLError.Number & vbCrLf & vbCrLf & _
                                 "The current action cannot be completed because it violates a database constraint." & _
                                 "Typically two errors will cause this message to be Displayed." & vbCrLf & vbCrLf & _
                                 "If you are deleting the record, you can not delete the record because it is in use in another table." _
                                   & vbCrLf & vbCrLf & _
                                 "If you are saving the record, you must enter a unique code in the code field." & vbCrLf & vbCrLf & _
                                 "Click on details for more information."
            Case 2627
                strSummary = "This code already exists in the table. " & vbCrLf & vbCrLf & _
                                    " You must enter a unique code."
            Case 18456
                strSummary = "Login to server failed.  You must enter a valid user name and password."

            Case Else
                tempnumber = localSQLError.Number
                strSummary = "An unidentified error has occurred. Error Number:  " & tempnumber.ToString & _
                    vbCrLf & vbCrLf & _
                                      "Click on the Show Detail button to learn more about this error."
        End Select
        ' Every branch, including Case Else, gets the support sentence appended after a blank
        ' line.
        strSummary = strSummary & vbCrLf & vbCrLf & _
                           "If you need additional assistance with this error call Example Support Services at (555) 010-0199."
        txtStandard.Text = strSummary
        ' Exception.ToString gives the type, the message and the stack trace, which become the
        ' detail text.
        txtDetail.Text = localSQLError.ToString
        ' Refresh repaints at once, so the new text shows even if the property is set while the
        ' form is already visible.
        Me.Refresh()
    End Sub
    'Process the exceptions by type
    Private Sub ProcessStdError()
        Dim Typeexception As Type
        Dim strSummary As String = Space(0)
        Dim strName As String
        ' Only the short type name is compared, so a subclass of DBConcurrencyException falls to
        ' Case Else.
        Typeexception = localError.GetType()
        strName = Typeexception.Name
        Select Case strName
            Case "DBConcurrencyException"
                strSummary = "Another user has modified this record." & vbCrLf & vbCrLf & _
                    "You must reload the recordset and then make your changes."
            Case Else
                strSummary = "An unidentified error has occurred. " & vbCrLf & vbCrLf & _
                    "Click on the Show Detail button to learn more about this error."
        End Select
        txtStandard.Text = strSummary
        txtDetail.Text = localError.ToString
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' A plain string has no separate detail, so the same text fills both boxes.
    ''' </summary>
    Private Sub ProcessErrorText()
        txtStandard.Text = ErrorText
        txtDetail.Text = ErrorText
        Me.Refresh()
    End Sub
End Class
