' A dialog that gathers the details for posting received inventory. The caller sets the
' connection, security and system IDs, terms, due days and receive date through the properties
' before showing the form. Load reads these values once to fill the terms lookup and to work out
' the due date. Post and Cancel return the choice through DialogResult, and F5 acts as Post.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Public Class frmReceiveInventoryPost
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Starts as a new, unopened connection until the caller supplies one through SQLConnection.
	''' </summary>
	Private cnLocal As SqlConnection = New SqlConnection
    Private intSystemID As Integer = 0
    Private intSecurityID As Integer = 0
    Private strTermsCode As String = Space(0)
    Private intTermsID As Integer = 0
    Private intDueDays As Integer = 0
    ''' <summary>
    ''' Defaults to today, so the due date is counted from today when the caller never sets
    ''' ReceiveDate.
    ''' </summary>
    Private dReceiveDate As Date = Today

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnPost_Click(sender As Object, e As EventArgs) Handles btnPost.Click

        ' On a form shown with ShowDialog, setting DialogResult closes it and hands OK back to the
        ' caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
	
	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		
	End Sub
	
	Private Sub frmReceiveInventoryPost_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        
		' Lets the form's KeyDown see keys before the focused control does, so F5 works from any
		' field.
		Me.KeyPreview = True

        Me.lookTermsCode.InitializeLookup(Me.SQLConnection, "TermsCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
        ' The lookup starts at the caller's terms ID and code.
        Me.lookTermsCode.PrimaryKey = Me.TermsID
        Me.lookTermsCode.Text = Me.TermsCode

		Me.txtVendorInvoice.TrimLength = 15
        Me.txtVendorInvoice.CharacterCasing = CharacterCasing.Upper

        ' The due date is the receive date moved forward by DueDays: 30 gives the day thirty days
        ' later, and 0 gives the receive date itself.
        Me.dDueDate.Text = Microsoft.VisualBasic.DateAdd(DateInterval.Day, Me.DueDays, Me.ReceiveDate).ToShortDateString

    End Sub

    Private Sub frmReceiveInventoryPost_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If eventArgs.KeyCode = System.Windows.Forms.Keys.F5 Then
            ' Going through the button keeps F5 on the same path as a mouse click.
            btnPost.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Changes made after Load do not update the due date shown.
    ''' </summary>
    Public Property ReceiveDate() As Date
        Get
            Return Me.dReceiveDate
        End Get

        Set(value As Date)
            Me.dReceiveDate = value
        End Set

    End Property

    Public Property DueDays() As Integer

        Get
            Return Me.intDueDays
        End Get

        Set(value As Integer)
            Me.intDueDays = value
        End Set

    End Property

    Public Property TermsCode() As String

        Get
            Return Me.strTermsCode
        End Get

        Set(value As String)
            Me.strTermsCode = value
        End Set

    End Property

    Public Property TermsID() As Integer
        Get
            Return Me.intTermsID
        End Get

        Set(value As Integer)
            Me.intTermsID = value
        End Set

    End Property

    Public Property SQLConnection() As SqlConnection

        Get
            Return Me.cnLocal
        End Get

        Set(value As SqlConnection)
            Me.cnLocal = value
        End Set

    End Property

    Public Property SecurityID() As Integer

        Get
            Return Me.intSecurityID
        End Get

        Set(value As Integer)
            Me.intSecurityID = value
        End Set

    End Property

    Public Property SystemID() As Integer

        Get
            Return Me.intSystemID
        End Get

        Set(value As Integer)
            Me.intSystemID = value
        End Set

    End Property
End Class
