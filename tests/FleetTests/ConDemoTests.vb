Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' FWConDemo (009) behind its key check: sign-on through frmSignOn against the SQL Server stand-in,
''' the main window created as modStartUp.LoadMainForm creates it, and its Reports menu. The sign-on
''' opens the database named DrabeDexVB, so a fresh copy of DrabeDexVB.MDF is attached under that
''' name for the test and detached after it.
''' </summary>
Public Class ConDemoTests

    <Fact>
    Public Sub EveryReportsMenuItemOpensItsReportForm()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "DrabeDexVB_" & Guid.NewGuid().ToString("N") & ".MDF")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DrabeDexVB.MDF"), strFile)
        ' A sign-on before this one may have attached the program's own file under that name.
        If RunOnMaster("SELECT COUNT(*) FROM sysdatabases WHERE name = @dbname", Nothing) > 0 Then RunOnMaster("EXEC sp_detach_db @dbname", Nothing)
        RunOnMaster("EXEC sp_attach_db @dbname, @filename1", strFile)
        Dim colNotOpened As New List(Of String)
        Dim intItems As Integer = 0
        Dim dlg As New FWConDemo.frmSignOn
        Dim watch As New ModalWatch(dlg)
        Try
            Using cnTest As New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=DrabeDexVB")
                cnTest.Open()
                Dim cmd As New SqlCommand("INSERT INTO SecurityCodeTable (UserName, Password) VALUES (@UserName, @Password)", cnTest)
                cmd.Parameters.AddWithValue("@UserName", "REPORTER")
                cmd.Parameters.AddWithValue("@Password", "pw")
                cmd.ExecuteNonQuery()
            End Using
            ' As modStartUp.SignOnServer: the dialog, then the values copied out of it. A wrong
            ' password first, which leaves the dialog open for the right one.
            dlg.NetworkSystem = False
            Assert.Equal(DialogResult.OK, FormSteps.SignOn(dlg, "REPORTER", "wrong", "pw"))
            Assert.Contains("You must enter a valid password!", watch.Shown)
            watch.Shown = Nothing

            Dim frmMain As FWConDemo.frmMain = ShowMainWindow(dlg.SQLConnection, dlg.SecurityID, dlg.UserName)
            dlg.Dispose()

            For Each mnuItem As MenuItem In ReportMenuItems(frmMain)
                intItems += 1
                mnuItem.PerformClick()
                Dim frmOpened As Form() = frmMain.MdiChildren
                If frmOpened.Length <> 1 OrElse Not TypeOf frmOpened(0) Is FWRptConForms.frmRptStandard OrElse Not frmOpened(0).Visible Then
                    colNotOpened.Add(mnuItem.Text)
                End If
                For Each frmChild As Form In frmOpened
                    frmChild.Close()
                Next
                Application.DoEvents()
            Next
            frmMain.Close()
        Finally
            watch.Dispose()
            ' The refused try's connections are left open by the sign-on until they are collected.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            SqlConnection.ClearAllPools()
            RunOnMaster("EXEC sp_detach_db @dbname", Nothing)
            File.Delete(strFile)
        End Try
        Assert.True(watch.Shown Is Nothing, watch.Shown)
        Assert.Empty(colNotOpened)
        Assert.Equal(63, intItems)
    End Sub

    ''' <summary>The main window as modStartUp.LoadMainForm makes it on the signed-on connection (no
    ''' module flags, as when the key check has not run), shown without a modal loop so a test can use
    <Fact>
    Public Sub TheAboutBoxShowsTheVersionOfTheProgramAndOfEachOfItsParts()
        Dim frmAbout As New FWConDemo.frmAboutDrabeDex
        Using watch As New ModalWatch()
            frmAbout.Show()
            Application.DoEvents()
            Assert.True(watch.Shown Is Nothing, watch.Shown)
        End Using
        Dim colLabels As List(Of Control) = SharedTests.AllControls(frmAbout)
        For Each strLabel As String In {"lblVersion", "lblControlsVersion", "lblDataClass", "lblReportClass", "lblReportForms", "lblShared"}
            Assert.StartsWith("4.3.1.", colLabels.Single(Function(c) c.Name = strLabel).Text)
        Next
        frmAbout.Close()
    End Sub

    ''' its menu.</summary>
    Friend Shared Function ShowMainWindow(ByVal cn As SqlConnection, ByVal intSecurityID As Integer, ByVal strUserName As String) As FWConDemo.frmMain
        Dim frmMain As New FWConDemo.frmMain
        frmMain.HelpPath = Space(0)
        frmMain.HasInventoryModule = False
        frmMain.HasTireModule = False
        frmMain.HasTrackerModule = False
        frmMain.IsMdiContainer = True
        frmMain.SQLConnection = cn
        frmMain.SecurityID = intSecurityID
        frmMain.UserName = strUserName
        frmMain.Show()
        Return frmMain
    End Function

    ''' <summary>The items of the main window's Reports menu that open a report.</summary>
    Friend Shared Function ReportMenuItems(ByVal frmMain As FWConDemo.frmMain) As List(Of MenuItem)
        Return NorbeVanTests.MenuLeaves(frmMain.Menu.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.Text = "&Reports Menu"))
    End Function

    ''' <summary>Runs a command about the database named DrabeDexVB on master: an attach (with a file),
    ''' a detach or a count (without).</summary>
    Private Shared Function RunOnMaster(ByVal strCommand As String, ByVal strFile As String) As Integer
        Using cnMaster As New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=master")
            cnMaster.Open()
            Dim cmd As New SqlCommand(strCommand, cnMaster)
            cmd.Parameters.AddWithValue("@dbname", "DrabeDexVB")
            If strFile IsNot Nothing Then cmd.Parameters.AddWithValue("@filename1", strFile)
            ' A detach is refused while the server still closes the program's session.
            For intTry As Integer = 1 To 50
                Try
                    Return CInt(cmd.ExecuteScalar())
                Catch ex As SqlException When intTry < 50 AndAlso strFile Is Nothing
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End Using
    End Function
End Class
