''' <summary>
''' Detaches the DrabeDexVB database from a SQL Server instance whose name the user types. On load
''' the server box is pre-filled with LocalHost. The detach button opens a Windows-authenticated
''' connection to master and looks the database up in sysdatabases. It runs sp_detach_db only when
''' the database is found, and reports the result in a message box. The shared field cnLocal carries
''' the connection from the click handler's Try block to its Finally block.
''' </summary>
Public Class frmDetachDB
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Replaced with a new connection on each detach click, so the Finally block closes the one
    ''' made by the current click.
    ''' </summary>
    Dim cnLocal As New System.Data.SqlClient.SqlConnection

    Const conAppName As String = "DrabeDexVB.Net"
    Const conServerSection As String = "ServerSettings"
    Const conDatabaseSection As String = "DatabaseSettings"
    Const conServerCount As String = "ServerCount"
    Const conServerName As String = "ServerName"
    Const conDatabaseName As String = "DatabaseName"
    Const conDatabaseCount As String = "DatabaseCount"
    Const conDatabaseRoot As String = "DrabeDexVB"
    Const conActiveSection As String = "ActiveSettings"
    Const conActiveServerName As String = "ActiveServer"
    Const conActiveDatabaseName As String = "ActiveDatabase"

    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click

        Dim cmdLocal As New System.Data.SqlClient.SqlCommand
        Dim objSaveLocation As New System.Windows.Forms.OpenFileDialog
        Dim objResult As Object
        Dim strDBPath As String
        Dim strMDFPath As String

        strMDFPath = Space(0)
        strDBPath = Space(0)
        Try
            cnLocal = New SqlClient.SqlConnection
            ' The typed server name becomes the Data Source as-is, and integrated security means
            ' the current Windows account must be allowed to detach databases.
            cnLocal.ConnectionString = "initial catalog=Master;integrated security=True;persist security info=False;Data Source=" & txtServerName.Text & ";packet size=4096"
            cnLocal.Open()
            With cmdLocal
                .CommandText = "SELECT name FROM sysdatabases where [name] = 'DrabeDexVB';"
                .Connection = cnLocal
                .CommandType = System.Data.CommandType.Text
            End With
            ' With no matching row ExecuteScalar returns Nothing, which never equals
            ' conDatabaseRoot, so the "not attached" message is shown instead.
            objResult = cmdLocal.ExecuteScalar
            If CType(objResult, String) = conDatabaseRoot Then
                cmdLocal.CommandText = "sp_detach_db DrabeDexVB"
                cmdLocal.Connection = cnLocal
                cmdLocal.ExecuteNonQuery()
                MessageBox.Show("Detach Completed Sucessfully.", conAppName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                MessageBox.Show("The DrabeDex VB Database is not attached to the SQL Server.", conAppName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
            ' Reached only without a SqlException, so after a SQL error the form stays open for
            ' another try.
            Me.Dispose()
        Catch ex As System.Data.SqlClient.SqlException
            MessageBox.Show(ex.ToString, "DrabeDexVB - Detach", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Finally
            cnLocal.Close()

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Dispose()
    End Sub

    Private Sub frmDetachDB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Label4.Text = "Type the server name.  Than click on the Detach DB button to detach the DrabeDex VB Database."
        txtServerName.Text = "LocalHost"

    End Sub

End Class
