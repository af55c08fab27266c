' Stand-in for Microsoft SQL Server (not the real server).
' The master catalog: one SQLite file (master.db) in the data folder holding the attached databases
' (sysdatabases: name -> file), the logins (syslogins), the database users (sysusers_all) and role
' members (sysmembers_all). Each user database is one SQLite file anywhere on disk.
Imports System.IO
Imports Microsoft.Data.Sqlite

Public Class LoginInfo
    Public Name As String
    Public IsSysAdmin As Boolean
    Public DefaultDatabase As String = "master"
End Class

Public Class Catalog
    Public ReadOnly DataDir As String
    Public ReadOnly MasterPath As String
    Public ReadOnly SaPasswords As List(Of String)
    Public ReadOnly ServerName As String = Environment.MachineName.ToUpperInvariant()
    Private ReadOnly _lock As New Object
    Private ReadOnly _inUse As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(dataDir As String, saPasswords As List(Of String))
        Me.DataDir = Path.GetFullPath(dataDir)
        Me.SaPasswords = saPasswords
        Directory.CreateDirectory(Me.DataDir)
        MasterPath = Path.Combine(Me.DataDir, "master.db")
        Using c = OpenFile(MasterPath)
            Exec(c, "CREATE TABLE IF NOT EXISTS sysdatabases (name nvarchar(128) NOT NULL PRIMARY KEY COLLATE NOCASE, dbid smallint, " &
                    "filename nvarchar(260) COLLATE NOCASE, crdate datetime, cmptlevel tinyint)")
            Exec(c, "CREATE TABLE IF NOT EXISTS syslogins (name nvarchar(128) NOT NULL PRIMARY KEY COLLATE NOCASE, password nvarchar(128), " &
                    "isntname bit, dbname nvarchar(128) COLLATE NOCASE, sysadmin bit, createdate datetime)")
            Exec(c, "CREATE TABLE IF NOT EXISTS sysusers_all (dbname nvarchar(128) NOT NULL COLLATE NOCASE, name nvarchar(128) NOT NULL COLLATE NOCASE, " &
                    "loginname nvarchar(128) COLLATE NOCASE, PRIMARY KEY (dbname, name))")
            Exec(c, "CREATE TABLE IF NOT EXISTS sysmembers_all (dbname nvarchar(128) NOT NULL COLLATE NOCASE, rolename nvarchar(128) NOT NULL COLLATE NOCASE, " &
                    "membername nvarchar(128) NOT NULL COLLATE NOCASE, PRIMARY KEY (dbname, rolename, membername))")
            ' OR REPLACE rewrites master's row on every start, so its crdate becomes the time this
            ' Catalog was constructed. SQL Server keeps master's creation date fixed.
            Exec(c, "INSERT OR REPLACE INTO sysdatabases (name, dbid, filename, crdate, cmptlevel) VALUES ('master', 1, @p0, @p1, 80)", MasterPath, DateText.ToIso(DateTime.Now))
            Exec(c, "INSERT OR IGNORE INTO syslogins (name, isntname, dbname, sysadmin, createdate) VALUES ('sa', 0, 'master', 1, @p0)", DateText.ToIso(DateTime.Now))
        End Using
    End Sub

    ''' <summary>Opens a SQLite file (no pooling, so the file is free once closed) with the stand-in's functions.</summary>
    Public Shared Function OpenFile(file As String, Optional create As Boolean = True) As SqliteConnection
        Dim cs As New SqliteConnectionStringBuilder With {
            .DataSource = file,
            .Mode = If(create, SqliteOpenMode.ReadWriteCreate, SqliteOpenMode.ReadWrite),
            .Pooling = False,
            .DefaultTimeout = 30}
        Dim c As New SqliteConnection(cs.ToString())
        c.Open()
        SqlFunctions.Register(c)
        Exec(c, "PRAGMA foreign_keys = ON")
        Return c
    End Function

    Public Shared Function Exec(c As SqliteConnection, sql As String, ParamArray values As Object()) As Integer
        Using cmd = c.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Shared Function Scalar(c As SqliteConnection, sql As String, ParamArray values As Object()) As Object
        Using cmd = c.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Dim v = cmd.ExecuteScalar()
            Return If(TypeOf v Is DBNull, Nothing, v)
        End Using
    End Function

    Private Function WithMaster(Of T)(f As Func(Of SqliteConnection, T)) As T
        SyncLock _lock
            Using c = OpenFile(MasterPath)
                Return f(c)
            End Using
        End SyncLock
    End Function

    ' ---------------- databases ----------------

    ''' <summary>The name as the catalog spells it, or Nothing when no such database is attached.</summary>
    Public Function DatabaseName(name As String) As String
        Return WithMaster(Function(c) CStr(Scalar(c, "SELECT name FROM sysdatabases WHERE name = @p0", name)))
    End Function

    Public Function DatabaseFile(name As String) As String
        Return WithMaster(Function(c) CStr(Scalar(c, "SELECT filename FROM sysdatabases WHERE name = @p0", name)))
    End Function

    Public Sub Attach(name As String, file As String)
        If String.IsNullOrWhiteSpace(name) Then Throw New TSqlException(15010, "The database '' does not exist. Supply a valid database name.")
        Dim full = PathResolver.Resolve(file)
        If Not IO.File.Exists(full) Then
            Throw New TSqlException(5120, "Unable to open the physical file """ & file & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        End If
        ' the file must be a database (a SQLite file)
        Try
            ' A file is accepted as a database when SQLite can open it and read sqlite_master,
            ' which makes SQLite's own format the test. SQL Server instead reads its data file's
            ' header and rejects a file whose header it does not recognise, with error 5172.
            Using c = OpenFile(full, False)
                Scalar(c, "SELECT count(*) FROM sqlite_master")
            End Using
        Catch ex As SqliteException
            Throw New TSqlException(5172, "The header for file '" & file & "' is not a valid database file header. The FILE SIZE property is incorrect.")
        End Try
        WithMaster(Function(c)
                       If Scalar(c, "SELECT name FROM sysdatabases WHERE name = @p0", name) IsNot Nothing Then
                           Throw New TSqlException(1801, "Database '" & name & "' already exists. Choose a different database name.")
                       End If
                       Dim other = Scalar(c, "SELECT name FROM sysdatabases WHERE filename = @p0", full)
                       If other IsNot Nothing Then
                           Throw New TSqlException(5120, "Unable to open the physical file """ & file & """. The file is in use by database '" & CStr(other) & "'.")
                       End If
                       ' Master is the only row with a lower id (1), so the first database
                       ' attached here gets dbid 2: MAX(dbid) is 1, plus 1. In SQL Server, ids 1
                       ' to 4 belong to the system databases and user databases start at 5.
                       Dim id = CLng(Scalar(c, "SELECT IFNULL(MAX(dbid), 4) + 1 FROM sysdatabases"))
                       Return Exec(c, "INSERT INTO sysdatabases (name, dbid, filename, crdate, cmptlevel) VALUES (@p0, @p1, @p2, @p3, 80)", name, id, full, DateText.ToIso(DateTime.Now))
                   End Function)
    End Sub

    Public Sub Detach(name As String, session As Object)
        Dim canonical = DatabaseName(name)
        If canonical Is Nothing OrElse canonical.Equals("master", StringComparison.OrdinalIgnoreCase) Then
            Throw New TSqlException(15010, "The database '" & name & "' does not exist. Supply a valid database name.")
        End If
        SyncLock _inUse
            Dim n = 0
            If _inUse.TryGetValue(canonical, n) AndAlso n > 0 Then
                Throw New TSqlException(3703, "Cannot detach the database '" & canonical & "' because it is currently in use.")
            End If
        End SyncLock
        ' its users and role members stay (SQL Server keeps them in the database file): attached
        ' again under the same name, the database has them back
        WithMaster(Function(c) Exec(c, "DELETE FROM sysdatabases WHERE name = @p0", canonical))
    End Sub

    ''' <summary>Counts the sessions that have a database open (a database in use cannot be detached).</summary>
    Public Sub MarkInUse(name As String, delta As Integer)
        If name Is Nothing Then Return
        SyncLock _inUse
            Dim n = 0
            _inUse.TryGetValue(name, n)
            _inUse(name) = Math.Max(0, n + delta)
        End SyncLock
    End Sub

    ' ---------------- logins ----------------

    ''' <summary>Checks a SQL Server login; Nothing when it fails.</summary>
    Public Function SqlLogin(user As String, password As String) As LoginInfo
        If String.Equals(user, "sa", StringComparison.OrdinalIgnoreCase) Then
            ' The sa password is checked against the SaPasswords list given to the constructor.
            ' The syslogins row for sa is consulted only for its default database. In SQL Server,
            ' sa's password is held by the server like that of any other login.
            If SaPasswords.Contains(password) Then Return New LoginInfo With {.Name = "sa", .IsSysAdmin = True, .DefaultDatabase = LoginDefaultDb("sa")}
            Return Nothing
        End If
        Return WithMaster(Function(c)
                              Using cmd = c.CreateCommand()
                                  cmd.CommandText = "SELECT name, password, dbname, sysadmin FROM syslogins WHERE name = @n AND isntname = 0"
                                  cmd.Parameters.AddWithValue("@n", user)
                                  Using r = cmd.ExecuteReader()
                                      If Not r.Read() Then Return Nothing
                                      If Not String.Equals(If(r.IsDBNull(1), "", r.GetString(1)), If(password, "")) Then Return Nothing
                                      Return New LoginInfo With {.Name = r.GetString(0), .DefaultDatabase = If(r.IsDBNull(2), "master", r.GetString(2)), .IsSysAdmin = Not r.IsDBNull(3) AndAlso r.GetInt64(3) <> 0}
                                  End Using
                              End Using
                          End Function)
    End Function

    ''' <summary>
    ''' Checks a Windows login named by the client's integrated-security handshake: granted with
    ''' sp_grantlogin (as DOMAIN\user or as user), or the account the server runs under, which is an
    ''' administrator of its own server as on a local SQL Server installation.
    ''' </summary>
    Public Function WindowsLogin(domain As String, user As String) As LoginInfo
        Dim full = If(String.IsNullOrEmpty(domain), user, domain & "\" & user)
        Dim found = WithMaster(Function(c)
                                   Using cmd = c.CreateCommand()
                                       cmd.CommandText = "SELECT name, dbname, sysadmin FROM syslogins WHERE isntname = 1 AND (name = @f OR name = @u OR name LIKE '%\' || @u)"
                                       cmd.Parameters.AddWithValue("@f", full)
                                       cmd.Parameters.AddWithValue("@u", user)
                                       Using r = cmd.ExecuteReader()
                                           If Not r.Read() Then Return Nothing
                                           Return New LoginInfo With {.Name = r.GetString(0), .DefaultDatabase = If(r.IsDBNull(1), "master", r.GetString(1)), .IsSysAdmin = Not r.IsDBNull(2) AndAlso r.GetInt64(2) <> 0}
                                       End Using
                                   End Using
                               End Function)
        Dim isOwner = String.Equals(user, Environment.UserName, StringComparison.OrdinalIgnoreCase)
        If found IsNot Nothing Then
            found.IsSysAdmin = found.IsSysAdmin OrElse isOwner
            Return found
        End If
        If isOwner Then Return New LoginInfo With {.Name = full, .IsSysAdmin = True}
        Return Nothing
    End Function

    Private Function LoginDefaultDb(name As String) As String
        Dim db = WithMaster(Function(c) CStr(Scalar(c, "SELECT dbname FROM syslogins WHERE name = @p0", name)))
        Return If(String.IsNullOrEmpty(db), "master", db)
    End Function

    Public Function HasAccess(login As LoginInfo, db As String) As Boolean
        If login.IsSysAdmin OrElse db.Equals("master", StringComparison.OrdinalIgnoreCase) Then Return True
        Return WithMaster(Function(c) Scalar(c, "SELECT name FROM sysusers_all WHERE dbname = @p0 AND loginname = @p1", db, login.Name) IsNot Nothing)
    End Function

    Public Function IsDbOwner(login As LoginInfo, db As String) As Boolean
        If login.IsSysAdmin Then Return True
        Return WithMaster(Function(c) Scalar(c, "SELECT m.membername FROM sysmembers_all m JOIN sysusers_all u ON u.dbname = m.dbname AND u.name = m.membername " &
                                                "WHERE m.dbname = @p0 AND m.rolename = 'db_owner' AND u.loginname = @p1", db, login.Name) IsNot Nothing)
    End Function

    Public Sub GrantLogin(name As String)
        ' a Windows name needs an account after its domain: "" and "DOMAIN\" name none
        If String.IsNullOrWhiteSpace(name) OrElse name.TrimEnd().EndsWith("\") Then
            Throw New TSqlException(15401, "Windows NT user or group '" & name & "' not found. Check the name again.", 11)
        End If
        WithMaster(Function(c) Exec(c, "INSERT OR IGNORE INTO syslogins (name, isntname, dbname, sysadmin, createdate) VALUES (@p0, 1, 'master', 0, @p1)", name, DateText.ToIso(DateTime.Now)))
    End Sub

    Public Sub AddLogin(name As String, password As String, defaultDb As String)
        WithMaster(Function(c)
                       If Scalar(c, "SELECT name FROM syslogins WHERE name = @p0", name) IsNot Nothing Then
                           Throw New TSqlException(15025, "The server principal '" & name & "' already exists.")
                       End If
                       Return Exec(c, "INSERT INTO syslogins (name, password, isntname, dbname, sysadmin, createdate) VALUES (@p0, @p1, 0, @p2, 0, @p3)", name, If(password, ""), If(defaultDb, "master"), DateText.ToIso(DateTime.Now))
                   End Function)
    End Sub

    Public Sub DropLogin(name As String, windows As Boolean)
        If String.Equals(name, "sa", StringComparison.OrdinalIgnoreCase) Then Throw New TSqlException(15405, "Cannot use the special principal 'sa'.")
        Dim n = WithMaster(Function(c) Exec(c, "DELETE FROM syslogins WHERE name = @p0 AND isntname = @p1", name, If(windows, 1, 0)))
        If n = 0 Then Throw New TSqlException(15007, "'" & name & "' is not a valid login or you do not have permission.")
    End Sub

    Public Sub SetDefaultDb(login As String, db As String)
        If DatabaseName(db) Is Nothing Then Throw New TSqlException(15010, "The database '" & db & "' does not exist. Supply a valid database name.")
        Dim n = WithMaster(Function(c) Exec(c, "UPDATE syslogins SET dbname = @p1 WHERE name = @p0", login, db))
        If n = 0 Then Throw New TSqlException(15007, "'" & login & "' is not a valid login or you do not have permission.")
    End Sub

    Public Sub GrantDbAccess(db As String, login As String, userName As String)
        WithMaster(Function(c)
                       If Scalar(c, "SELECT name FROM syslogins WHERE name = @p0", login) Is Nothing Then
                           Throw New TSqlException(15007, "'" & login & "' is not a valid login or you do not have permission.")
                       End If
                       If Scalar(c, "SELECT name FROM sysusers_all WHERE dbname = @p0 AND (name = @p1 OR loginname = @p2)", db, userName, login) IsNot Nothing Then
                           Throw New TSqlException(15023, "User, group, or role '" & userName & "' already exists in the current database.")
                       End If
                       Return Exec(c, "INSERT INTO sysusers_all (dbname, name, loginname) VALUES (@p0, @p1, @p2)", db, userName, login)
                   End Function)
    End Sub

    Public Sub RevokeDbAccess(db As String, userName As String)
        Dim n = WithMaster(Function(c)
                               Exec(c, "DELETE FROM sysmembers_all WHERE dbname = @p0 AND membername = @p1", db, userName)
                               Return Exec(c, "DELETE FROM sysusers_all WHERE dbname = @p0 AND (name = @p1 OR loginname = @p1)", db, userName)
                           End Function)
        If n = 0 Then Throw New TSqlException(15008, "User '" & userName & "' does not exist in the current database.")
    End Sub

    Public Sub AddRoleMember(db As String, role As String, member As String)
        WithMaster(Function(c)
                       If Scalar(c, "SELECT name FROM sysusers_all WHERE dbname = @p0 AND (name = @p1 OR loginname = @p1)", db, member) Is Nothing Then
                           Throw New TSqlException(15410, "User or role '" & member & "' does not exist in this database.")
                       End If
                       Return Exec(c, "INSERT OR IGNORE INTO sysmembers_all (dbname, rolename, membername) VALUES (@p0, @p1, @p2)", db, role, member)
                   End Function)
    End Sub

    Public Sub DropRoleMember(db As String, role As String, member As String)
        WithMaster(Function(c) Exec(c, "DELETE FROM sysmembers_all WHERE dbname = @p0 AND rolename = @p1 AND membername = @p2", db, role, member))
    End Sub
End Class

''' <summary>
''' Paths as a Windows server takes them: backslashes, a drive letter (dropped) and any letter case
''' (each component matched case-insensitively against what is on disk).
''' </summary>
Public Module PathResolver
    Public Function Resolve(path As String) As String
        If String.IsNullOrEmpty(path) Then Return path
        Dim p = path.Trim().Replace("\"c, "/"c)
        If p.Length >= 2 AndAlso p(1) = ":"c AndAlso Char.IsLetter(p(0)) Then p = p.Substring(2)
        If Not p.StartsWith("/") Then p = IO.Path.Combine(Directory.GetCurrentDirectory(), p)
        Dim parts = p.Split("/"c, StringSplitOptions.RemoveEmptyEntries)
        Dim cur = "/"
        For i = 0 To parts.Length - 1
            Dim part = parts(i)
            Dim exact = IO.Path.Combine(cur, part)
            If part = "." Then Continue For
            If part = ".." Then cur = If(IO.Path.GetDirectoryName(cur), "/") : Continue For
            If Directory.Exists(exact) OrElse IO.File.Exists(exact) Then
                cur = exact
                Continue For
            End If
            Dim match As String = Nothing
            If Directory.Exists(cur) Then
                For Each entry In Directory.EnumerateFileSystemEntries(cur)
                    If String.Equals(IO.Path.GetFileName(entry), part, StringComparison.OrdinalIgnoreCase) Then match = entry : Exit For
                Next
            End If
            cur = If(match, exact)
        Next
        Return cur
    End Function
End Module
