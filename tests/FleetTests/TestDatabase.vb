Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' A fresh DrabeDexVB for one test class (use it as an xunit class fixture): a copy of
''' DrabeDexVB.MDF from the test folder, attached under a name of its own to the SQL Server stand-in
''' that tests/run starts (port from SQLSTANDIN_PORT, default 1433; sa password from SQLSTANDIN_SA,
''' default the one the sign-on uses). Nothing is started here.
''' </summary>
Public Class TestDatabase
    Implements IDisposable

    Public ReadOnly Connection As SqlConnection
    Private ReadOnly strName As String
    Private ReadOnly strFile As String

    Public Sub New()
        Me.New("DrabeDexVB_" & Guid.NewGuid().ToString("N"))
    End Sub

    ''' <summary>Attaches the copy under strDatabaseName, after detaching a database left under that
    ''' name by an earlier run.</summary>
    Protected Sub New(ByVal strDatabaseName As String)
        strName = strDatabaseName
        strFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".MDF")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DrabeDexVB.MDF"), strFile)
        Using cnMaster As New SqlConnection(ServerConnectionString() & "Initial Catalog=master")
            cnMaster.Open()
            Dim cmdFind As New SqlCommand("SELECT COUNT(*) FROM sysdatabases WHERE name = @dbname", cnMaster)
            cmdFind.Parameters.AddWithValue("@dbname", strName)
            If CInt(cmdFind.ExecuteScalar()) > 0 Then
                Dim cmdDetach As New SqlCommand("EXEC sp_detach_db @dbname", cnMaster)
                cmdDetach.Parameters.AddWithValue("@dbname", strName)
                cmdDetach.ExecuteNonQuery()
            End If
            Dim cmd As New SqlCommand("EXEC sp_attach_db @dbname, @filename1", cnMaster)
            cmd.Parameters.AddWithValue("@dbname", strName)
            cmd.Parameters.AddWithValue("@filename1", strFile)
            cmd.ExecuteNonQuery()
        End Using
        Connection = New SqlConnection(ServerConnectionString() & "Initial Catalog=" & strName)
        Connection.Open()
    End Sub

    Public Shared Function ServerConnectionString() As String
        Dim strPort As String = Environment.GetEnvironmentVariable("SQLSTANDIN_PORT")
        Dim strPassword As String = Environment.GetEnvironmentVariable("SQLSTANDIN_SA")
        If String.IsNullOrEmpty(strPort) Then strPort = "1433"
        If strPassword Is Nothing Then strPassword = "<sa-password>"
        Return "Data Source=localhost," & strPort & ";User ID=sa;Password=" & strPassword & ";Pooling=False;"
    End Function

    ''' <summary>Detaches the copy and deletes it. The server may still be closing the test's
    ''' session when the detach arrives, so a refusal is tried again for a few seconds.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Connection.Close()
        ' Connections a program under test opened stay in the pool and keep their session.
        SqlConnection.ClearAllPools()
        Using cnMaster As New SqlConnection(ServerConnectionString() & "Initial Catalog=master")
            cnMaster.Open()
            Dim cmd As New SqlCommand("EXEC sp_detach_db @dbname", cnMaster)
            cmd.Parameters.AddWithValue("@dbname", strName)
            For intTry As Integer = 1 To 50
                Try
                    cmd.ExecuteNonQuery()
                    Exit For
                Catch ex As SqlException When intTry < 50
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End Using
        File.Delete(strFile)
    End Sub
End Class

''' <summary>
''' A fresh DrabeDexVB attached under the name the programs' sign-on opens, for tests that sign on
''' through a program's own frmSignOn (which reaches the stand-in on its default port).
''' </summary>
Public Class ProgramDatabase
    Inherits TestDatabase

    Public Sub New()
        MyBase.New("DrabeDexVB")
    End Sub
End Class
