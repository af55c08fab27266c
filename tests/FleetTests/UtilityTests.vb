Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' The four utility programs (003 AttachDB, 007 detachDB, 006 CreateCompany, 004 FWSecurity), each
''' through its own form as its startup shows it, against the SQL Server stand-in on this machine,
''' reached by the typed server name "localhost" on the default port 1433. 003, 007 and 004 sign on with
''' Windows security (NTLM through gss-ntlmssp; tests/run sets NTLM_USER_FILE), 006 as sa. They work on
''' the database named DrabeDexVB, so each test attaches a copy of DrabeDexVB.MDF under that name as it
''' needs, and detaches it after.
''' </summary>
Public Class UtilityTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder, named with a fresh GUID under the temp path. The
    ''' database copies made by CopyOfDatabase and the NTLM user files written by SignOnAs therefore
    ''' never meet those of another test, and Dispose deletes the folder with everything in it.
    ''' </summary>
    Private ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "Utility_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(strFolder)
        ' xUnit builds a new instance for every test, so this runs before each one. Every test
        ' therefore starts with no DrabeDexVB attached, even when an earlier run left it attached.
        DetachDrabeDexVB()
    End Sub

    <Fact>
    Public Sub AttachDBAttachesTheChosenFile()
        ' The name only sets the copy's file name, the one the program sees in the dialog; the
        ' contents always come from DrabeDexVB.MDF.
        Dim strFile As String = CopyOfDatabase("DrabeDexVB.mdf")
        Dim frm As New AttachDB.frmAttachDB
        ' The pairs after strFile go into the form's text boxes before the click, and strFile is
        ' typed into the file dialog that the button opens.
        Dim colShown As List(Of String) = Click(frm, "btnCreate", strFile, "txtServerName", "localhost")
        Assert.Equal({"Attach Completed Sucessfully."}, colShown)
        ' sysdatabases keeps the full path of the attached file, so equality proves this very copy
        ' backs DrabeDexVB.
        Assert.Equal(strFile, AttachedFile())
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub AttachDBLeavesAnAttachedDatabaseOnItsFile()
        Dim strFile As String = CopyOfDatabase("DrabeDexVB.mdf")
        ' Attaching on master first sets up the case where DrabeDexVB already exists, on strFile.
        RunOnMaster("EXEC sp_attach_db 'DrabeDexVB', @filename1", strFile)
        ' The second copy has the expected file name in upper case and differs from the attached
        ' file only by its folder. A subfolder is needed because File.Copy refuses an existing
        ' name.
        Dim strOther As String = Path.Combine(Directory.CreateDirectory(Path.Combine(strFolder, "other")).FullName, "DRABEDEXVB.MDF")
        File.Copy(strFile, strOther)
        Dim colShown As List(Of String) = Click(New AttachDB.frmAttachDB, "btnCreate", strOther, "txtServerName", "localhost")
        Assert.Equal({"Attach Completed Sucessfully."}, colShown)
        ' The message still reports success, yet the database stays on the first file.
        Assert.Equal(strFile, AttachedFile())
    End Sub

    <Fact>
    Public Sub AttachDBReturnsSilentlyOnAnotherFileName()
        Dim frm As New AttachDB.frmAttachDB
        ' The copy is named Fleet.mdf, so the chosen file has another name: no message appears,
        ' nothing is attached, and the form stays open, which is why the test disposes it.
        Dim colShown As List(Of String) = Click(frm, "btnCreate", CopyOfDatabase("Fleet.mdf"), "txtServerName", "localhost")
        Assert.Empty(colShown)
        Assert.Null(AttachedFile())
        Assert.False(frm.IsDisposed)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DetachDBDetachesDrabeDexVB()
        RunOnMaster("EXEC sp_attach_db 'DrabeDexVB', @filename1", CopyOfDatabase("DrabeDexVB.mdf"))
        ' Nothing is passed as the file pick because detaching opens no file dialog.
        Dim colShown As List(Of String) = Click(New detachDB.frmDetachDB, "btnCreate", Nothing, "txtServerName", "localhost")
        Assert.Equal({"Detach Completed Sucessfully."}, colShown)
        Assert.Null(AttachedFile())
    End Sub

    <Fact>
    Public Sub DetachDBSaysSoWhenNothingIsAttached()
        ' The constructor has already detached DrabeDexVB, so the program finds nothing to detach.
        Dim colShown As List(Of String) = Click(New detachDB.frmDetachDB, "btnCreate", Nothing, "txtServerName", "localhost")
        Assert.Equal({"The DrabeDex VB Database is not attached to the SQL Server."}, colShown)
    End Sub

    <Fact>
    Public Sub CreateCompanySeedsEachNewCompanyUnderItsOwnSystemID()
        RunOnMaster("EXEC sp_attach_db 'DrabeDexVB', @filename1", CopyOfDatabase("DrabeDexVB.mdf"))
        ' Each company gets a fresh form on the same database, so the second run must choose a
        ' SystemID other than the first's.
        For Each strCode As String In {"NORTH", "SOUTH"}
            Dim colShown As List(Of String) = Click(New CreateCompany.frmCreateCompany, "btnCreateCompany", Nothing, "txtServerName", "localhost", "txtSystemCode", strCode)
            Assert.Equal({"Company Created successfully"}, colShown)
        Next
        Using cn As New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=DrabeDexVB")
            cn.Open()
            Dim intNorth As Integer = CInt(Scalar(cn, "SELECT SystemID FROM SystemControlTable WHERE SystemCode = @p", "NORTH"))
            Dim intSouth As Integer = CInt(Scalar(cn, "SELECT SystemID FROM SystemControlTable WHERE SystemCode = @p", "SOUTH"))
            Assert.NotEqual(intNorth, intSouth)
            For Each intID As Integer In {intNorth, intSouth}
                For Each strColumn As String In {"CustomerCodeTable.CustomerCode", "ContractCodeTable.ContractCode", "EmployeeMasterTable.EmployeeCode",
                                                 "JobCodeTable.JobCode", "LocationCodeTable.LocationCode", "TankCodeTable.TankCode", "UnitMasterTable.UnitCode"}
                    ' Each entry is table.column, and the part before the dot names the table. For
                    ' example, "JobCodeTable.JobCode" gives SELECT COUNT(*) FROM JobCodeTable
                    ' WHERE SystemID = @p AND JobCodeTable.JobCode = 'UNKNOWN'.
                    Dim strSql As String = "SELECT COUNT(*) FROM " & strColumn.Split("."c)(0) & " WHERE SystemID = @p AND " & strColumn & " = 'UNKNOWN'"
                    ' Assert.True is given a message so that a failure names the query and the
                    ' SystemID that lacked exactly one UNKNOWN row.
                    Assert.True(CInt(Scalar(cn, strSql, intID)) = 1, strSql & " for " & intID)
                Next
                ' The join also requires that the location belongs to the same company, so a row
                ' pointing at another company's location does not count.
                Assert.Equal(1, CInt(Scalar(cn, "SELECT COUNT(*) FROM InventoryMasterTable i JOIN LocationCodeTable l ON l.LocationID = i.LocationID " &
                                                "WHERE i.SystemID = @p AND l.SystemID = i.SystemID AND i.PartID = 1 AND i.QtyOnHand = 0", intID)))
                ' The same holds for trackers: exactly one per company, on a unit of that company.
                Assert.Equal(1, CInt(Scalar(cn, "SELECT COUNT(*) FROM TrackerMasterTable t JOIN UnitMasterTable u ON u.UnitID = t.UnitID " &
                                                "WHERE t.SystemID = @p AND u.SystemID = t.SystemID", intID)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub CreateCompanyWithoutTheDatabaseSaysItCouldNotConnect()
        Dim frm As New CreateCompany.frmCreateCompany
        ' DrabeDexVB is not attached here, so two messages appear in order: first one naming the
        ' database, then the fixed text.
        Dim colShown As List(Of String) = Click(frm, "btnCreateCompany", Nothing, "txtServerName", "localhost", "txtSystemCode", "NORTH")
        Assert.Equal(2, colShown.Count)
        Assert.Contains("DrabeDexVB", colShown(0))
        Assert.Equal("Could not open connection", colShown(1))
        Assert.False(frm.IsDisposed)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FWSecurityGrantsAndRemovesAWindowsLogin()
        RunOnMaster("EXEC sp_attach_db 'DrabeDexVB', @filename1", CopyOfDatabase("DrabeDexVB.mdf"))
        Dim frm As New FWSecurity.frmSecurity
        ' Domain and user are joined as FLEET\DRIVER, the login name the queries below look up.
        Dim colShown As List(Of String) = Click(frm, "btnCreate", Nothing, "txtServerName", "localhost", "txtDomainName", "FLEET", "txtUserLogin", "DRIVER")
        Assert.Equal({"User/Group created sucessfully."}, colShown)
        Using cnMaster As New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=master")
            cnMaster.Open()
            ' In syslogins, dbname is the login's default database and isntname = 1 marks a
            ' Windows login.
            Assert.Equal("DrabeDexVB", Scalar(cnMaster, "SELECT dbname FROM syslogins WHERE isntname = 1 AND name = @p", "FLEET\DRIVER"))
            Assert.Equal(1, CInt(Scalar(cnMaster, "SELECT COUNT(*) FROM sysmembers_all WHERE dbname = 'DrabeDexVB' AND rolename = 'db_owner' AND membername = @p", "FLEET\DRIVER")))
        End Using
        ' The granted user signs on with Windows security and lands in its default database.
        Assert.Equal("DrabeDexVB", SignOnAs("FLEET", "DRIVER"))

        ' The same open form is clicked again without retyping, so the removal works on the texts
        ' typed for the grant; Click does not show it twice.
        colShown = Click(frm, "btnRemove", Nothing)
        Assert.Equal({"User/Group removed sucessfully."}, colShown)
        ' Once the login is gone, SignOnAs returns the server's refusal instead of a database
        ' name.
        Assert.StartsWith("Login failed for user 'FLEET\DRIVER'", SignOnAs("FLEET", "DRIVER"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FWSecurityRefusesABlankUserName()
        RunOnMaster("EXEC sp_attach_db 'DrabeDexVB', @filename1", CopyOfDatabase("DrabeDexVB.mdf"))
        Dim frm As New FWSecurity.frmSecurity
        ' With an empty user the login name becomes FLEET\, which the server rejects. Its error is
        ' the only message shown.
        Dim colShown As List(Of String) = Click(frm, "btnCreate", Nothing, "txtServerName", "localhost", "txtDomainName", "FLEET", "txtUserLogin", "")
        Assert.Equal(1, colShown.Count)
        Assert.Contains("Windows NT user or group 'FLEET\' not found", colShown(0))
        ' The COUNT comes back through RunOnMaster's integer result and proves that no FLEET login
        ' was left behind.
        Assert.Equal(0, RunOnMaster("SELECT COUNT(*) FROM syslogins WHERE name LIKE 'FLEET%'", Nothing))
        frm.Dispose()
    End Sub

    ''' <summary>Shows the form as its program does, types the given texts into its controls (name,
    ''' text, ...), clicks the named button and answers what opens modally meanwhile as a user would: a
    ''' file dialog gets strPick typed as its file name and Open, a message box is read and closed.
    ''' Returns the messages' texts.</summary>
    Private Shared Function Click(ByVal frm As Form, ByVal strButton As String, ByVal strPick As String, ByVal ParamArray astrTyped() As String) As List(Of String)
        Dim colShown As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, even inside a modal dialog's message loop.
        ' This lets the handler answer dialogs while PerformClick is still blocked in them.
        Dim tmrWatch As New Timer With {.Interval = 300}
        AddHandler tmrWatch.Tick, Sub()
                                      ' ToList takes a snapshot, because closing a form changes
                                      ' Application.OpenForms while the loop runs.
                                      For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                          Dim colControls As List(Of Control) = SharedTests.AllControls(frmOpen)
                                          ' A file dialog is known by its editable combo box, the
                                          ' file name box; a message box has none.
                                          Dim cboFileName As ComboBox = colControls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                          If cboFileName IsNot Nothing Then
                                              cboFileName.Text = strPick
                                              ' Single throws unless exactly one button reads
                                              ' Open, so an unexpected dialog fails the test.
                                              colControls.OfType(Of Button)().Single(Function(b) b.Text = "Open").PerformClick()
                                          Else
                                              ' When the message form has a private msgbox_text
                                              ' field, its text comes from there; otherwise the
                                              ' caption is recorded.
                                              Dim fldText As FieldInfo = frmOpen.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                              colShown.Add(If(fldText Is Nothing, frmOpen.Text, CStr(fldText.GetValue(frmOpen))))
                                              frmOpen.Close()
                                          End If
                                      Next
                                  End Sub
        ' Showing only when hidden lets the same form take a second Click, as btnRemove does.
        If Not frm.Visible Then frm.Show()
        ' Texts come as name, text pairs, and the step of 2 visits each name. With four entries
        ' the loop visits indexes 0 and 2, and an odd last entry is never typed.
        For intTyped As Integer = 0 To astrTyped.Length - 2 Step 2
            Dim strName As String = astrTyped(intTyped)
            ' Single throws when no control, or more than one, carries the name.
            SharedTests.AllControls(frm).Single(Function(c) c.Name = strName).Text = astrTyped(intTyped + 1)
        Next
        ' The timer starts after typing, so it answers only what the click opens.
        tmrWatch.Start()
        Try
            CType(SharedTests.AllControls(frm).Single(Function(c) c.Name = strButton), Button).PerformClick()
        Finally
            ' Stopping the timer in Finally keeps it from ticking on other forms after a click
            ' that throws.
            tmrWatch.Stop()
        End Try
        Return colShown
    End Function

    ''' <summary>Signs on with Windows security as the named user (NTLM_USER_FILE names it for this
    ''' sign-on only), with no database asked for; returns the database the login landed in, or the
    ''' server's refusal.</summary>
    Private Function SignOnAs(ByVal strDomain As String, ByVal strUser As String) As String
        ' The file name carries the user, and the file lives in the test folder, which Dispose
        ' removes.
        Dim strUserFile As String = Path.Combine(strFolder, "ntlm-" & strUser)
        Dim strOwnUserFile As String = Environment.GetEnvironmentVariable("NTLM_USER_FILE")
        ' Writes one line of the form domain:user:x, which names the sign-on identity for
        ' gss-ntlmssp.
        File.WriteAllText(strUserFile, strDomain & ":" & strUser & ":x" & vbLf)
        Environment.SetEnvironmentVariable("NTLM_USER_FILE", strUserFile)
        Try
            ' With Pooling=False every call makes a real sign-on, so the check after removal
            ' cannot reuse the connection made after the grant.
            Using cn As New SqlConnection("Data Source=localhost;Integrated Security=SSPI;Pooling=False")
                cn.Open()
                ' No catalog is asked for, so after Open the connection sits in the login's
                ' default database.
                Return cn.Database
            End Using
        Catch ex As SqlException
            Return ex.Message
        Finally
            ' The test's own user file is restored whether the sign-on succeeds or is refused.
            Environment.SetEnvironmentVariable("NTLM_USER_FILE", strOwnUserFile)
        End Try
    End Function

    Private Function CopyOfDatabase(ByVal strName As String) As String
        Dim strFile As String = Path.Combine(strFolder, strName)
        ' File.Copy fails when the target exists, so a test can copy each name only once into
        ' strFolder.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DrabeDexVB.MDF"), strFile)
        Return strFile
    End Function

    Private Shared Function Scalar(ByVal cn As SqlConnection, ByVal strSql As String, ByVal objValue As Object) As Object
        Dim cmd As New SqlCommand(strSql, cn)
        cmd.Parameters.AddWithValue("@p", objValue)
        Return cmd.ExecuteScalar()
    End Function

    ''' <summary>The file of the database named DrabeDexVB, or Nothing when none is attached.</summary>
    Private Shared Function AttachedFile() As String
        Using cnMaster As New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=master")
            cnMaster.Open()
            ' With no matching row, CStr(Nothing) stays Nothing, which callers read as not
            ' attached.
            Return CStr(Scalar(cnMaster, "SELECT filename FROM sysdatabases WHERE name = @p", "DrabeDexVB"))
        End Using
    End Function

    ''' <summary>Runs a command on master (with @filename1 when a file is given), returning its first value.</summary>
    Private Shared Function RunOnMaster(ByVal strCommand As String, ByVal strFile As String) As Integer
        Using cnMaster As New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=master")
            cnMaster.Open()
            Dim cmd As New SqlCommand(strCommand, cnMaster)
            If strFile IsNot Nothing Then cmd.Parameters.AddWithValue("@filename1", strFile)
            ' Commands that return no rows, such as sp_attach_db, give Nothing here, and CInt
            ' turns that into 0.
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>The programs leave their connections open (their process ends with them): those of
    ''' forms gone are closed here, then DrabeDexVB is detached, tried again while the server still
    ''' closes their sessions.</summary>
    Private Shared Sub DetachDrabeDexVB()
        ' Garbage collection and finalizers run before the pools are cleared, matching the order
        ' the summary describes.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        SqlConnection.ClearAllPools()
        ' Up to 50 tries, 100 ms apart, give about five seconds. The loop stops as soon as nothing
        ' is attached.
        For intTry As Integer = 1 To 50
            If AttachedFile() Is Nothing Then Exit For
            Try
                RunOnMaster("EXEC sp_detach_db 'DrabeDexVB'", Nothing)
            Catch ex As SqlException When intTry < 50
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Detaching first makes the server let go of the copies in strFolder before the folder is
        ' deleted.
        DetachDrabeDexVB()
        Directory.Delete(strFolder, True)
    End Sub
End Class
