Option Strict On
Option Explicit On 

Imports System.Data.SqlClient
Imports FWRptShared.clsIniFile
Imports FWRptControls.FWTextBox
Imports ObnoZa.clsSecurityCodeTable
Imports ObnoZa.clsSystemControlTable

''' <summary>
''' A sign-on dialog. Clicking Sign On opens the database connection and then checks the typed user
''' name and password against the security table. Only when both steps pass are the server list and
''' active server written to the INI file and the dialog closed with OK. Callers then read
''' SQLConnection, SecurityID, UserName and Password from the form.
''' </summary>
Public Class frmSignOn

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The database that OpenConnection looks for in sysdatabases and attaches from a file of the
    ''' same name. It is also the initial catalog of the connection that OpenConnection leaves open.
    ''' </summary>
    Private Const conDBName As String = "DrabeDexVB"
    ''' <summary>
    ''' Set only by OpenConnection, so Workstation and SQLConnection rely on a sign-on attempt
    ''' having run first.
    ''' </summary>
    Protected cnLocal As SqlConnection
    ''' <summary>
    ''' CheckSecurity replaces this object on every attempt, so UserName, Password and SecurityID
    ''' read the record from the latest attempt.
    ''' </summary>
    Protected WithEvents clsSecurity As New ObnoZa.clsSecurityCodeTable
    Protected WithEvents clsSystemControl As New ObnoZa.clsSystemControlTable
    Protected clsINI As New FWRptShared.clsIniFile
    Private intSecurityID As Integer = 0
    Private strUserName As String = Space(0)
    Private strPassword As String = Space(0)
    Private strWorkstation As String = Space(0)
    Private bNetworkSystem As Boolean = False
    Private strHelpPath As String = Space(0)

    ''' <summary>
    ''' The connection is opened before the security check because CheckSecurity queries through it.
    ''' Any failure sets DialogResult to None, which keeps the dialog open for another try.
    ''' </summary>
    Private Sub btnSignOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSignOn.Click
        Dim strServer As String
        Dim strTitle As String = Space(0)

        strServer = cmbServerName.Text.ToUpper

        Try
            Cursor = Cursors.AppStarting
            If Not OpenConnection() Then
                Me.DialogResult = Windows.Forms.DialogResult.None
            Else
                If CheckSecurity() Then

                    ' Every server in the list is saved, including one typed in and added by the
                    ' Validated handler. The typed server becomes the active one.
                    For Each strTitle In cmbServerName.Items
                        clsINI.Servers.Add(strTitle)
                    Next
                    clsINI.ActiveServer = cmbServerName.Text.ToUpper
                    clsINI.WriteINI()
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.None

                    ' After a failed check both fields are cleared and focus goes back to the user
                    ' name for the next attempt.
                    txtUserName.Text = Space(0)
                    txtPassword.Text = Space(0)
                    txtUserName.SelectAll()

                End If
            End If

        Catch ex As SqlException
            Dim frmD As New FWRptShared.frmDisplayError
            frmD.SQLError = ex
            frmD.ShowDialog()
            Me.DialogResult = Windows.Forms.DialogResult.None
        Catch ex As Exception
            Dim frmD As New FWRptShared.frmDisplayError
            frmD.SystemError = ex
            frmD.ShowDialog()
            Me.DialogResult = Windows.Forms.DialogResult.None
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' SelectedIndex -1 means the typed text matches no item in the list. The text is added in
    ''' uppercase and selected, so it is saved to the INI file on a later successful sign-on. For
    ''' example, typing "srv1" adds "SRV1", which the sorted list places in alphabetical order.
    ''' </summary>
    Private Sub cmbServerName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbServerName.Validated

        If cmbServerName.SelectedIndex = -1 Then
            cmbServerName.Items.Add(cmbServerName.Text.ToUpper)
            cmbServerName.SelectedItem = cmbServerName.Text.ToUpper
        End If

    End Sub

    ''' <summary>
    ''' Points the help provider at strHelpPath, which callers set through HelpPath, and opens the
    ''' keyword index at the sign-on topic.
    ''' </summary>
    Private Sub frmSignOn_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        Try
            Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Sign On Window")

        Catch e As SqlException
            Dim frmD As New FWRptShared.frmDisplayError
            frmD.SQLError = e
            frmD.ShowDialog()
        Catch e As Exception
            Dim frmD As New FWRptShared.frmDisplayError
            frmD.SystemError = e
            frmD.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Paint and MouseEnter both pull focus into the user name and select it, so every repaint
    ''' returns the caret there.
    ''' </summary>
    Private Sub frmSignOn_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        txtUserName.Focus()
        txtUserName.SelectAll()

    End Sub

    Private Sub frmSignOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strCopywrite As String
        Dim strVersion As String
        Dim strServer As String = Space(0)
        Dim slServer As New SortedList

        strVersion = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion.ToString
        strCopywrite = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).LegalCopyright

        lblVersion.Text = "Toll Free:  (800) 555-0100                Version:  " & strVersion
        lblCopywrite.Text = strCopywrite
        lblInstructions.Text = "Select a valid server, or type the name of a valid server." & vbNewLine & _
                               "Click OK to attempt to Sign On, click Cancel to exit."

        txtUserName.Text = Space(0)
        ' Typed user names are forced to uppercase. CheckSecurity compares the stored name to this
        ' text exactly, so a stored name only matches in uppercase.
        txtUserName.CharacterCasing = CharacterCasing.Upper
        txtUserName.Enabled = True
        txtPassword.Enabled = True

        ' Sorted is set before the items are added, so the list is alphabetical from the start.
        cmbServerName.Sorted = True
        For Each strServer In clsINI.Servers
            cmbServerName.Items.Add(strServer)
        Next
        ' When the INI file lists no servers, LOCALHOST is added and selected, so the list always
        ' has an entry.
        If cmbServerName.Items.Count > 0 Then
            cmbServerName.SelectedItem = clsINI.ActiveServer
        Else
            cmbServerName.Items.Add("LOCALHOST")
            cmbServerName.SelectedItem = "LOCALHOST"
        End If

    End Sub

    Private Sub frmSignOn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter

        txtUserName.Focus()
        txtUserName.SelectAll()

    End Sub

#Region " Public Property Declarations "

    ReadOnly Property Workstation() As String
        Get
            Workstation = cnLocal.WorkstationId
        End Get
    End Property

    Property HelpPath() As String
        Get
            HelpPath = strHelpPath
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the name from the record CheckSecurity last loaded. OpenConnection writes
    ''' the trimmed text through the setter.
    ''' </summary>
    Property UserName() As String
        Get
            UserName = clsSecurity.fldStrUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Property Password() As String
        Get
            Password = clsSecurity.fldStrPassword
        End Get
        Set(ByVal Value As String)
            strPassword = Value
        End Set
    End Property

    ReadOnly Property SecurityID() As Integer
        Get
            SecurityID = clsSecurity.fldIntSecurityID
        End Get
    End Property

    ReadOnly Property SQLConnection() As SqlConnection
        Get
            SQLConnection = cnLocal
        End Get
    End Property

    Property NetworkSystem() As Boolean
        Get
            NetworkSystem = bNetworkSystem
        End Get
        Set(ByVal Value As Boolean)
            bNetworkSystem = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns True only when the exact search finds a record whose user name and password both
    ''' equal the typed text. The comparison is case-sensitive. No record and a name mismatch show
    ''' the same message. For example, "USER1" with the right password stores that record's ID in
    ''' intSecurityID.
    ''' </summary>
    Private Function CheckSecurity() As Boolean
        Dim slSecurity As New SortedList
        Dim intSecurity As Integer = 0
        Dim strTitle As String = Space(0)

        Try

            clsSecurity = New ObnoZa.clsSecurityCodeTable
            ' SQLConnection returns cnLocal, so this needs OpenConnection to have succeeded first.
            clsSecurity.SQLConnection = SQLConnection
            clsSecurity.InitializeClass()

            clsSecurity.SortOrder = "USER NAME"
            clsSecurity.Criteria = txtUserName.Text
            clsSecurity.TypeSearch = "EXACT"
            clsSecurity.LoadRecordSet(FWRptShared.eLookType.eBrowse)

            If clsSecurity.RecordCount > 0 Then
                If clsSecurity.fldStrUserName = txtUserName.Text Then
                    If clsSecurity.fldStrPassword = txtPassword.Text Then
                        intSecurityID = clsSecurity.fldIntSecurityID
                        Return True
                    Else
                        MessageBox.Show("You must enter a valid password!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        Return False
                    End If
                Else
                    MessageBox.Show("You must enter a valid user number!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    Return False
                End If
            End If

            MessageBox.Show("You must enter a valid user number!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return False

        Catch ex As SqlException
            Dim frmD As New FWRptShared.frmDisplayError
            frmD.SQLError = ex
            frmD.ShowDialog()
            Return False
        Catch ex As Exception
            Dim frmD As New FWRptShared.frmDisplayError
            frmD.SystemError = ex
            frmD.ShowDialog()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens a connection to master and checks whether the database is listed. If it is not, the
    ''' database is attached from the .MDF file in the executable's folder. A new connection is then
    ''' opened with that database as its catalog. Returns True only when that second open succeeds.
    ''' </summary>
    Private Function OpenConnection() As Boolean
        Dim cmd As New System.Data.SqlClient.SqlCommand
        Dim osVer As OperatingSystem = Environment.OSVersion
        Dim strDB As Object
        Dim strPath As String
        Dim strServer As String = cmbServerName.Text.ToUpper

        strPath = System.Reflection.Assembly.GetExecutingAssembly.Location

        Try

            strPath = strPath.ToUpper
            ' Strips the executable's name from its uppercased path, leaving the folder. For
            ' example, "C:\APP\FWCONDEMO.EXE" becomes "C:\APP\". This relies on the executable
            ' being named FWCONDEMO.EXE.
            strPath = strPath.Replace("FWCONDEMO.EXE", "")

            ' An empty server name is treated as LOCALHOST, so the failure handlers below remove a
            ' real name rather than an empty one.
            If strServer = "" Then
                strServer = "LOCALHOST"
            End If
            Password = txtPassword.Text.Trim
            UserName = txtUserName.Text.Trim

            cnLocal = New SqlConnection("user id=sa;password=" & System.Configuration.ConfigurationManager.AppSettings("SaPassword") & ";initial catalog=Master;" & _
                                        "integrated security=False;persist security info=True;" & _
                                        "Data Source=LocalHost;packet size=4096")

            cnLocal.Open()

            With cmd
                .CommandText = "SELECT name FROM sysdatabases where [name] = '" & conDBName & "';"
                .Connection = cnLocal
                .CommandType = CommandType.Text
            End With

            ' When no row matches, ExecuteScalar returns Nothing, which compares unequal to the
            ' name, so the attach runs.
            strDB = cmd.ExecuteScalar
            If CStr(strDB) <> conDBName Then
                ' Both values are passed as parameters. The file path is the executable's folder
                ' plus the database name and ".MDF".
                cmd.CommandText = "EXEC sp_attach_db @dbname, @filename1"
                cmd.Parameters.AddWithValue("@dbname", conDBName)
                cmd.Parameters.AddWithValue("@filename1", strPath & conDBName & ".MDF")
                cmd.ExecuteNonQuery()
            End If

            ' This connection, with the database as its catalog, is the one that SQLConnection
            ' exposes after sign-on.
            cnLocal = New SqlConnection("user id=sa;password=" & System.Configuration.ConfigurationManager.AppSettings("SaPassword") & ";initial catalog=" & conDBName & ";" & _
                                        "integrated security=False;persist security info=False;" & _
                                        "Data Source=LocalHost;packet size=4096")

            cnLocal.Open()

            Return True

        Catch ex As SqlException
            Dim frmD As New FWRptShared.frmDisplayError
            frmD.SQLError = ex
            frmD.ShowDialog()
            ' The failing server is taken out of the list, so a later successful sign-on does not
            ' save it to the INI file.
            cmbServerName.Items.Remove(strServer)
            Return False
        Catch ex As Exception
            Dim frmD As New FWRptShared.frmDisplayError
            frmD.SystemError = ex
            frmD.ShowDialog()
            cmbServerName.Items.Remove(strServer)
            Return False
        End Try

    End Function

End Class
