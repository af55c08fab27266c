''' <summary>
''' A Windows form that grants or removes access to the DrabeDexVB database on a chosen SQL Server
''' for a Windows user or group. Create and remove both build one account name from the domain and
''' login boxes. Each opens its own integrated-security connection to the typed server and passes
''' that name as a parameter to system stored procedures. Create first calls RevokeExistingAccess
''' with messages off, then grants the login, database user, default database and db_owner
''' membership. The two properties keep the active server and database names in the per-user
''' application settings store.
''' </summary>
Public Class frmSecurity

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Serves both as the application key for GetSetting/SaveSetting and as the message box
    ''' caption.
    ''' </summary>
    Private Const conAppName As String = "DrabeDexVB.Net"
    Private Const conServerSection As String = "ServerSettings"
    Private Const conDatabaseSection As String = "DatabaseSettings"
    Private Const conServerCount As String = "ServerCount"
    Private Const conServerName As String = "ServerName"
    Private Const conDatabaseName As String = "DatabaseName"
    Private Const conDatabaseCount As String = "DatabaseCount"
    Private Const conDatabaseRoot As String = "DrabeDexVB"
    ''' <summary>
    ''' Section and key names under which ActiveServer and ActiveDatabase are stored.
    ''' </summary>
    Private Const conActiveSection As String = "ActiveSettings"
    Private Const conActiveServerName As String = "ActiveServer"
    Private Const conActiveDatabaseName As String = "ActiveDatabase"

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment; Application.Run keeps the process alive
    ''' until this form closes.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmSecurity)
    End Sub

    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim sqlCon As New SqlClient.SqlConnection, sqlCmd As New SqlClient.SqlCommand
        Try
            Dim sName As String
            ' When the domain box holds any text the name becomes domain\login, e.g. domain SRV1
            ' and login Staff give "SRV1\Staff"; otherwise the login is used alone.
            If txtDomainName.Text <> Space(0) Then
                sName = txtDomainName.Text & "\" & txtUserLogin.Text
            Else
                sName = txtUserLogin.Text
            End If
            ''Create the connection

            Dim sServerName As String = txtServerName.Text
            sqlCon = New SqlClient.SqlConnection
            ' The initial catalog makes the database-level procedures below act on DrabeDexVB.
            ' Integrated security runs them as the Windows account using this tool.
            sqlCon.ConnectionString = "initial catalog= " & "DrabeDexVB" & ";integrated security=SSPI;persist security info=False;" & _
              "Data Source=" & sServerName & ";" & "packet size=4096"
            sqlCon.Open()
            sqlCmd.Connection = sqlCon
            ' The parameter stays on the command, so each command text below reuses the same
            ' @sName value.
            sqlCmd.Parameters.AddWithValue("@sName", sName)
            ' Clears any earlier grant for the same name; errors there are swallowed, so a name
            ' with no existing access does not stop creation.
            RevokeExistingAccess(False)

            ' Order matters: the login must exist before sp_grantdbaccess maps a database user to
            ' it, and that user must exist before it can join a role.
            sqlCmd.CommandText = "sp_grantlogin @sName"
            sqlCmd.ExecuteNonQuery()

            sqlCmd.CommandText = "sp_grantdbaccess @sName"
            sqlCmd.ExecuteNonQuery()

            ' Only the database name is written into the text; the account name stays a bound
            ' parameter.
            sqlCmd.CommandText = "sp_defaultdb @sName, '" & "DrabeDexVB" & "'"
            sqlCmd.ExecuteNonQuery()

            sqlCmd.CommandText = "sp_addrolemember  'db_owner', @sName"
            sqlCmd.ExecuteNonQuery()

            MessageBox.Show("User/Group created sucessfully.", conAppName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Catch sqlEx As SqlClient.SqlException
            MessageBox.Show(sqlEx.ToString, "DrabeDexVB - Security Function", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Finally
            ' Runs after success or failure; disposing the connection also closes it.
            sqlCmd.Dispose()
            sqlCon.Dispose()
        End Try
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Dispose()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        RevokeExistingAccess(True)
    End Sub

    Private Sub frmSecurity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sSpace As String = Space(0)
        Label4.Text = "Enter the server name for which you wish to create security.  This is the same server name you entered when you created the DrabeDexVB Database." & vbCrLf & vbCrLf
        Label4.Text &= "Enter the domain name for which you wish to create security.  This is normally the same as the servername." & vbCrLf & vbCrLf
        Label4.Text &= "Enter the User Name or Group for which you wish to grant/revoke.  The User Name or Group must first be created in the windows security system." & vbCrLf & vbCrLf
        Label4.Text &= "It is usually easier to create a Group.  You can then grant access to the group and all users will have access.  You than only have to change the Windows Security to effect access to the DrabeDex VB database."
    End Sub

    ''' <summary>
    ''' Copies the server name into an empty domain box, matching the help text that the domain is
    ''' normally the server name.
    ''' </summary>
    Private Sub txtServerName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServerName.Validated
        If txtDomainName.Text = "" Then
            txtDomainName.Text = txtServerName.Text
        End If
    End Sub

    ''' <summary>
    ''' With bDisplayMessage False, both the success and the error message are suppressed, which is
    ''' how the create path calls it.
    ''' </summary>
    Private Sub RevokeExistingAccess(ByVal bDisplayMessage As Boolean)
        Dim sqlCon As New SqlClient.SqlConnection, sqlCmd As New SqlClient.SqlCommand
        Try
            Dim sName As String
            If txtDomainName.Text <> Space(0) Then
                sName = txtDomainName.Text & "\" & txtUserLogin.Text
            Else
                sName = txtUserLogin.Text
            End If
            ''Create the connection

            Dim sServerName As String = txtServerName.Text
            sqlCon = New SqlClient.SqlConnection
            sqlCon.ConnectionString = "initial catalog=drabedexvb;integrated security=SSPI;persist security info=False;" & _
              "Data Source=" & sServerName & ";" & "packet size=4096"
            sqlCon.Open()
            sqlCmd.Connection = sqlCon
            sqlCmd.Parameters.AddWithValue("@sName", sName)

            ' The database user is removed before the server login. If this call fails, control
            ' jumps to the Catch, and sp_revokelogin is not run.
            sqlCmd.CommandText = "sp_revokedbaccess @sName"
            sqlCmd.ExecuteNonQuery()

            sqlCmd.CommandText = "sp_revokelogin @sName"
            sqlCmd.ExecuteNonQuery()

            If bDisplayMessage Then
                MessageBox.Show("User/Group removed sucessfully.", conAppName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        Catch sqlEx As SqlClient.SqlException
            If bDisplayMessage Then
                MessageBox.Show(sqlEx.ToString, conAppName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        Finally
            sqlCmd.Dispose()
            sqlCon.Dispose()
        End Try
    End Sub

    Public Property ActiveServer() As String
        Get
            ' Returns the default "" until a value has been saved.
            Return GetSetting(conAppName, conActiveSection, conActiveServerName, "")
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, conActiveSection, conActiveServerName, Value)
        End Set
    End Property
    Public Property ActiveDatabase() As String
        Get
            Return GetSetting(conAppName, conActiveSection, conActiveDatabaseName, "")
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, conActiveSection, conActiveDatabaseName, Value)
        End Set
    End Property
End Class
