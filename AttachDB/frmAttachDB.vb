' Attaches a DrabeDexVB.mdf file to the SQL Server instance named in the server text box. Load
' fills in a default server and instructions. The attach button asks for the file and connects to
' master with Windows integrated security. It checks sysdatabases for an existing DrabeDexVB
' database and runs sp_attach_db only when none is found. The shared connection field is closed in
' Finally, and the form disposes itself after a completed attach or a cancel.
Imports System.Data.SqlClient       'System.Data.dll

Public Class frmAttachDB

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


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

    'End Constants


#Region " User Constants "

    ''' <summary>
    ''' Shared by the attach handler, which replaces it with a fresh connection on each matching
    ''' attempt and closes it in Finally, so each click works on its own connection.
    ''' </summary>
    Dim cnLocal As New SqlConnection()

#End Region


    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim cmdLocal As New SqlCommand()
        Dim dlgOpenDialog As New OpenFileDialog
        Dim objDBExists As Object
        Dim fileselected As String = Space(0)
        Dim filetest As String = Space(0)

        Try
            With dlgOpenDialog
                .Title = "Select File to Attach"
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".Bak"
                .Filter = "SQL Server Database Files (*.mdf)|*.mdf"
                .FileName = "DrabeDexVB.mdf"
                .DefaultExt = ".mdf"

                If .ShowDialog() <> DialogResult.OK Then
                    Exit Sub
                End If
                fileselected = .FileName
                ' The last 14 characters are compared upper-cased, so "C:\Data\DrabeDexVB.mdf"
                ' gives "DRABEDEXVB.MDF" in any letter case; any other file name ends the click
                ' with no message.
                filetest = Microsoft.VisualBasic.Right(fileselected, 14)
                filetest = filetest.ToUpper
                If filetest = "DRABEDEXVB.MDF" Then
                    ' Connection String For Master Database - Must Create New DrabeDexVB Database
                    Me.cnLocal = New SqlConnection()
                    ' The server text box becomes the Data Source, so the default "LocalHost" set
                    ' on load connects to the local default instance unless the user edits it.
                    Me.cnLocal.ConnectionString = "initial catalog=Master;integrated security=True;persist security info=False;Data Source=" & Me.txtServerName.Text & ";packet size=4096"
                    Me.cnLocal.Open()
                    With cmdLocal
                        .CommandText = "SELECT name FROM sysdatabases where [name] = 'DrabeDexVB';"
                        .Connection = cnLocal
                        .CommandType = CommandType.Text
                    End With

                    ' With no matching row ExecuteScalar gives Nothing, and CStr(Nothing) is an
                    ' empty string, which differs from "DrabeDexVB", so the attach runs; a found
                    ' row returns "DrabeDexVB" and the attach is skipped.
                    objDBExists = cmdLocal.ExecuteScalar()

                    If CStr(objDBExists) <> conDatabaseRoot Then
                        'LoadDrabeDexVB.mdf server open code.
                        With cmdLocal
                            .CommandText = "EXEC sp_attach_db DrabeDexVB, @filename1"
                            .Parameters.AddWithValue("@filename1", fileselected)
                            .ExecuteNonQuery()
                        End With
                    End If

                    ' Shown in both cases, including when the database was already attached and
                    ' nothing was executed.
                    MessageBox.Show("Attach Completed Sucessfully.", conAppName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                    Me.Dispose()
                End If

            End With
        Catch ex As SqlException
            MessageBox.Show(ex.ToString, "DrabeDexVB - Attach Database", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
        Finally
            ' Also runs on the early Exit Sub after a cancelled dialog; closing a connection that
            ' was never opened does nothing, so this line does not fail there.
            cnLocal.Close()
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Dispose()
    End Sub

    Private Sub frmAttachDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label4.Text = "Type the server name.  Than click on the Attach DB button to attach the Database."
        Me.txtServerName.Text = "LocalHost"
    End Sub


End Class
