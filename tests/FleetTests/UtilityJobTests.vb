Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' NorbeVan's utility jobs on the database the sign-on opens: monthly recurring charges from the
''' Utilities menu, the Database Utility's backup (a real copy made by the stand-in where the
''' server resolves the path, here this machine), shrink and reindex, the start-up rules that offer
''' them (modDemoProgram.StartUpOptions), and the Help menu's window arranging and window list.
''' </summary>
Public Class UtilityJobTests
    Implements IClassFixture(Of ProgramDatabase)

    ''' <summary>
    ''' The fixture's connection, shared by every test here; the forms under test work on it too,
    ''' which is why Command reopens it if a job has closed it.
    ''' </summary>
    Private ReadOnly cn As SqlConnection

    Public Sub New(ByVal db As ProgramDatabase)
        cn = db.Connection
    End Sub

    <Fact>
    Public Sub RecurringChargesOfTheMonthGoIntoEachUnitsStatisticsOnce()
        ' dMonth is the first of the current month. RC-1 has two charges running over it (100 and
        ' 25.5). RC-2's charge stops the day before it. RC-3's charge starts a month after it. So
        ' only RC-1 should get a statistic for dMonth.
        Dim dMonth As New Date(Today.Year, Today.Month, 1)
        Dim intUnit As Integer = AddUnit("RC-1")
        AddCharge(intUnit, 100D, dMonth.AddYears(-1), dMonth.AddYears(1))
        AddCharge(intUnit, 25.5D, dMonth, dMonth.AddMonths(1))
        AddCharge(AddUnit("RC-2"), 40D, dMonth.AddYears(-1), dMonth.AddDays(-1))
        AddCharge(AddUnit("RC-3"), 60D, dMonth.AddMonths(1), dMonth.AddYears(1))
        ' Twenty days before the first of this month falls in the previous month, so the charges
        ' are due. The prompt is expected to quote the first day of that previous month.
        Execute("UPDATE SystemControlTable SET LastRecurringChargeDate = @p0 WHERE SystemID = 1", dMonth.AddDays(-20))

        Dim frmMain As NorbeVan.frmMain = NorbeVanTests.ShowMainWindow()
        Try
            ' The watch is given "OK" as its answer, and the text it collects in Shown is searched
            ' for both messages.
            Using watch As New ModalWatch(frmMain) With {.Answers = {"OK"}}
                MenuItem(frmMain, "Utilities", "Create Recurring Charges").PerformClick()
                Assert.Contains("LAST MONTH END DATE:  " & dMonth.AddMonths(-1).ToShortDateString, watch.Shown)
                Assert.Contains("Charges created sucessfully.", watch.Shown)
            End Using
            ' The main window is the user's again.
            Assert.True(frmMain.Enabled)
        Finally
            ' Closed in Finally, so that a failed assertion does not leave the main window open
            ' for the next test.
            frmMain.Close()
        End Try

        ' A single value, 125.5 = 100 + 25.5, shows both of RC-1's charges summed into one row. It
        ' also shows that RC-2 (stopped) and RC-3 (not started) got no row for the month.
        Assert.Equal(New Object() {125.5D}, Column("SELECT AccountingCost FROM UnitStatisticsTable INNER JOIN UnitMasterTable ON UnitStatisticsTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode LIKE 'RC-%' AND StatDate = @p0", dMonth))
        ' The control date moves to dMonth, which by the start-up rule tested below means the
        ' charges are not due again this month.
        Assert.Equal(New Object() {dMonth}, Column("SELECT LastRecurringChargeDate FROM SystemControlTable WHERE SystemID = 1"))
    End Sub

    ''' <summary>
    ''' StartUpOptions, as Main runs it after the trial check: a backup or shrink is due once its
    ''' days have passed since the last one (a day count of 0 turns it off), and recurring charges
    ''' once a month, when the last ones were made in an earlier month.
    ''' </summary>
    <Theory>
    <InlineData(4, 5, 7, 7, -1, "True|False|True")>
    <InlineData(4, 4, 7, 8, 0, "False|True|False")>
    <InlineData(0, 365, 0, 365, 0, "False|False|False")>
    Public Sub TheStartUpOffersABackupShrinkOrChargesWhenTheyAreDue(ByVal intBackupDays As Integer, ByVal intSinceBackup As Integer, ByVal intCompactDays As Integer, ByVal intSinceCompact As Integer, ByVal intChargeMonth As Integer, ByVal strDue As String)
        ' In each row a job is due only when more days than its count have passed: 5 > 4 is due,
        ' while 4 of 4 and 7 of 7 are not, and 8 > 7 is. A month offset of -1 plus 27 days gives
        ' the 28th of last month, which is still last month in every month, so charges are due. An
        ' offset of 0 gives the first of this month, so they are not.
        Execute("UPDATE SystemControlTable SET CheckPMs = 0, CheckRecurringCharges = 1, BackupDays = @p0, LastBackupDate = @p1, CompactDays = @p2, LastCompactDate = @p3, LastRecurringChargeDate = @p4 WHERE SystemID = 1",
                intBackupDays, Today.AddDays(-intSinceBackup), intCompactDays, Today.AddDays(-intSinceCompact), New Date(Today.Year, Today.Month, 1).AddMonths(intChargeMonth).AddDays(If(intChargeMonth < 0, 27, 0)))
        ' The module and its members are not public, so they are reached by reflection. Its shared
        ' fields are set before the call to point it at the test database and system row 1.
        Dim tModule As Type = GetType(NorbeVan.frmMain).Assembly.GetType("NorbeVan.modDemoProgram")
        Const bfModule As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Static
        tModule.GetField("SQLConnection", bfModule).SetValue(Nothing, cn)
        tModule.GetField("intSystemID", bfModule).SetValue(Nothing, 1)
        ' The flags live in shared fields that keep their values between theory rows. Resetting
        ' them makes the result show only what this call set.
        For Each strFlag As String In {"bBackup", "bShrink", "bCreateRecurringCharges"}
            tModule.GetField(strFlag, bfModule).SetValue(Nothing, False)
        Next

        tModule.GetMethod("StartUpOptions", bfModule).Invoke(Nothing, Nothing)

        ' The flags are read in the same order as strDue and joined with "|". CStr renders each
        ' one as "True" or "False".
        Assert.Equal(strDue, String.Join("|", {"bBackup", "bShrink", "bCreateRecurringCharges"}.Select(Function(f) CStr(tModule.GetField(f, bfModule).GetValue(Nothing)))))
    End Sub

    <Fact>
    Public Sub TheDatabaseUtilityBacksUpShrinksAndReindexesAndKeepsTheDates()
        ' Both dates start 30 days back. This lets the refused shrink be seen leaving
        ' LastCompactDate alone, and the final check that both equal Today proves the jobs wrote
        ' them.
        Execute("UPDATE SystemControlTable SET LastBackupDate = @p0, LastCompactDate = @p0", Today.AddDays(-30))
        ' Added before the backup so that the restored copy can be searched for it.
        AddUnit("BACKED-UP")
        ' A GUID in the name keeps the file apart from any other run's; it is deleted once the
        ' restored copy is detached.
        Dim strBackup As String = Path.Combine(Path.GetTempPath(), "DrabeDexVBBackup_" & Guid.NewGuid().ToString("N") & ".Bak")
        Dim frmUtility As TordaNo.frmDatabaseUtility = OpenDatabaseUtility()
        Try
            ' Shrink, refused first (the harmless mistake), then done.
            Using watch As New ModalWatch(frmUtility) With {.Answers = {"No"}}
                Click(frmUtility, "btnShrink")
                ' Exactly one modal was closed: the refusal ended the job without a second
                ' message.
                Assert.Equal(1, watch.Closed.Count)
                Assert.Contains("Are you sure you want to shrink the database.", watch.Shown)
            End Using
            Assert.Equal(New Object() {Today.AddDays(-30)}, Column("SELECT LastCompactDate FROM SystemControlTable WHERE SystemID = 1"))
            Using watch As New ModalWatch(frmUtility) With {.Answers = {"Yes"}}
                Click(frmUtility, "btnShrink")
                Assert.Contains("The database was shrunk sucessfully!", watch.Shown)
            End Using
            Using dlgSave As New FileSaver(strBackup)
                Using watch As New ModalWatch(frmUtility) With {.Answers = {"Yes"}}
                    Click(frmUtility, "btnBackup")
                    ' Shown is passed as the failure message, so an unanswered save dialog reports
                    ' whatever was shown instead.
                    Assert.True(dlgSave.Saved, watch.Shown)
                    Assert.Contains("Backup was sucessfull!", watch.Shown)
                End Using
            End Using
            Using watch As New ModalWatch(frmUtility) With {.Answers = {"Yes"}}
                Click(frmUtility, "btnRebuild")
                Assert.Contains("Rebuild was sucessfull!", watch.Shown)
            End Using
        Finally
            frmUtility.Close()
        End Try
        ' Row reads both dates from the one row; after the shrink and the backup both must be
        ' Today.
        Assert.Equal(New Object() {Today, Today}, Row("SELECT LastBackupDate, LastCompactDate FROM SystemControlTable WHERE SystemID = 1"))

        ' The backup is a database of its own, with the rows of the moment it was made.
        Using cnMaster As New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=master")
            ' Attaching and detaching run on master, outside the database being attached.
            cnMaster.Open()
            ' The file is attached as a database of its own, which works only because the backup
            ' is a database file rather than a BACKUP-format file.
            Dim cmdAttach As New SqlCommand("EXEC sp_attach_db 'DrabeDexVBRestored', @filename1", cnMaster)
            cmdAttach.Parameters.AddWithValue("@filename1", strBackup)
            cmdAttach.ExecuteNonQuery()
            ' The Try makes the detach and the file delete run even when the count check fails.
            Try
                Using cnRestored As New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=DrabeDexVBRestored")
                    cnRestored.Open()
                    Assert.Equal(1, CInt(New SqlCommand("SELECT COUNT(*) FROM UnitMasterTable WHERE UnitCode = 'BACKED-UP'", cnRestored).ExecuteScalar()))
                End Using
            Finally
                ' The server may still be closing the session of the check (see TestDatabase.Dispose).
                For intTry As Integer = 1 To 50
                    ' Up to 50 tries, 100 ms apart, gives roughly five seconds. The When filter
                    ' lets the 50th failure escape as the test's error.
                    Try
                        Call New SqlCommand("EXEC sp_detach_db 'DrabeDexVBRestored'", cnMaster).ExecuteNonQuery()
                        Exit For
                    Catch ex As SqlException When intTry < 50
                        Threading.Thread.Sleep(100)
                    End Try
                Next
                ' The server holds the file while it is attached, so it is deleted only after the
                ' detach.
                File.Delete(strBackup)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheHelpMenuCascadesTheOpenWindowsAndListsThem()
        Dim frmMain As NorbeVan.frmMain = NorbeVanTests.ShowMainWindow()
        Try
            Using watch As New ModalWatch(frmMain)
                ' Both tables open as MDI children, and both are then placed on the same point so
                ' that the cascade has to separate them.
                MenuItem(frmMain, "Tables", "&Tax Code Table").PerformClick()
                MenuItem(frmMain, "Tables", "&Terms Code Table").PerformClick()
                frmMain.MdiChildren(0).Location = New Point(200, 150)
                frmMain.MdiChildren(1).Location = New Point(200, 150)
                MenuItem(frmMain, "Help", "Arange Windows").PerformClick()
                Dim ptFirst As Point = frmMain.MdiChildren(0).Location
                Dim ptSecond As Point = frmMain.MdiChildren(1).Location
                ' A cascade shifts windows along a diagonal, so the X and Y differences match, for
                ' example n pixels right and n down.
                Assert.True(ptFirst <> ptSecond AndAlso ptFirst.X - ptSecond.X = ptFirst.Y - ptSecond.Y, ptFirst.ToString & " " & ptSecond.ToString)

                ' An empty item text selects the Help menu's MdiList item, as the MenuItem helper
                ' does.
                Dim mnuWindowList As MenuItem = MenuItem(frmMain, "Help", "")
                ' Mono fills an MdiList item with the open windows when it draws the item.
                GetType(MenuItem).GetMethod("PopulateWindowMenu", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(mnuWindowList, Nothing)
                Dim colListed As List(Of String) = mnuWindowList.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text).ToList()
                Assert.True(colListed.Any(Function(s) s.EndsWith("Tax Code Table")) AndAlso colListed.Any(Function(s) s.EndsWith("Terms Code Table")), String.Join(", ", colListed))
                ' No modal message may appear at any point in the sequence; Shown is the failure
                ' message if one did.
                Assert.True(watch.Shown Is Nothing, watch.Shown)
            End Using
        Finally
            frmMain.Close()
        End Try
    End Sub

    ''' <summary>Opens the Database Utility as frmMain.CreateForm does (shown here rather than as a
    ''' dialog, so that the test can press its buttons).</summary>
    Private Function OpenDatabaseUtility() As TordaNo.frmDatabaseUtility
        Dim frmDU As New TordaNo.frmDatabaseUtility
        frmDU.Name = "Database Utility"
        ' The form runs its jobs on the test's own connection, so the dates it writes are read
        ' back on cn.
        frmDU.SQLConnection = cn
        frmDU.HelpPath = Space(0)
        frmDU.Show()
        Return frmDU
    End Function

    Private Shared Sub Click(ByVal frm As Form, ByVal strButton As String)
        ' CType fails if the named control is not a Button.
        CType(FindControl(frm, strButton), Button).PerformClick()
    End Sub

    ''' <summary>The menu leaf of that text under the top menu.</summary>
    Private Shared Function MenuItem(ByVal frmMain As Form, ByVal strMenu As String, ByVal strItem As String) As MenuItem
        ' The top menu is matched by prefix after removing "&" accelerators. Single throws when no
        ' menu or more than one matches, so a renamed or duplicated menu fails at once.
        Dim mnuTop As MenuItem = frmMain.Menu.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.Text.Replace("&", "").StartsWith(strMenu))
        If strItem = "" Then Return mnuTop.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.MdiList)
        ' Leaves are matched on their exact text, "&" included, so callers pass "&Tax Code Table"
        ' as written.
        Return NorbeVanTests.MenuLeaves(mnuTop).Single(Function(m) m.Text = strItem)
    End Function

    Private Function AddUnit(ByVal strUnit As String) As Integer
        ' The batch returns @@IDENTITY, the new UnitID. The unit refers to rows with ID 1 for
        ' system, employee, location and customer.
        Return CInt(Scalar("INSERT INTO UnitMasterTable (SystemID, UnitCode, EmployeeID, LocationID, CustomerID) VALUES (1, @p0, 1, 1, 1); SELECT @@IDENTITY", strUnit))
    End Function

    Private Sub AddCharge(ByVal intUnit As Integer, ByVal decAmount As Decimal, ByVal dStart As Date, ByVal dStop As Date)
        Execute("INSERT INTO UnitRecurringChargeTable (SystemID, UnitID, Amount, StartDate, StopDate) VALUES (1, @p0, @p1, @p2, @p3)", intUnit, decAmount, dStart, dStop)
    End Sub

    Private Sub Execute(ByVal strSQL As String, ByVal ParamArray objValues() As Object)
        ' The scalar result is discarded; ExecuteScalar still runs the whole batch.
        Scalar(strSQL, objValues)
    End Sub

    Private Function Scalar(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As Object
        Return Command(strSQL, objValues).ExecuteScalar()
    End Function

    Private Function Row(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As Object()
        Using rdr As SqlDataReader = Command(strSQL, objValues).ExecuteReader()
            ' Only the first row is read. If there is none, Read returns False and GetValues
            ' throws.
            rdr.Read()
            Dim objRow(rdr.FieldCount - 1) As Object
            rdr.GetValues(objRow)
            Return objRow
        End Using
    End Function

    Private Function Column(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As Object()
        Dim colValues As New List(Of Object)
        Using rdr As SqlDataReader = Command(strSQL, objValues).ExecuteReader()
            While rdr.Read()
                ' Only the first column of each row is kept.
                colValues.Add(rdr(0))
            End While
        End Using
        Return colValues.ToArray()
    End Function

    ''' <summary>A command on the test's connection (opened again if a job closed it).</summary>
    Private Function Command(ByVal strSQL As String, ByVal objValues() As Object) As SqlCommand
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As New SqlCommand(strSQL, cn)
        ' Values become @p0, @p1, … in order, so the SQL must use those names. AddWithValue takes
        ' each SQL type from the .NET value.
        For intValue As Integer = 0 To objValues.Length - 1
            cmd.Parameters.AddWithValue("@p" & intValue, objValues(intValue))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Answers the save-file dialog a job shows with the file it is given. Its timer must start
    ''' before the job's ModalWatch, so that it sees the dialog first (Mono runs due timers in the
    ''' order they were started).
    ''' </summary>
    Private NotInheritable Class FileSaver
        Implements IDisposable

        ''' <summary>
        ''' A forms timer ticks on the UI thread's message loop, so it still ticks while a modal
        ''' dialog pumps messages.
        ''' </summary>
        Private WithEvents tmrWatch As New Timer With {.Interval = 50}
        Private ReadOnly strFile As String
        Public Saved As Boolean = False

        Public Sub New(ByVal strFileName As String)
            strFile = strFileName
            tmrWatch.Start()
        End Sub

        Private Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWatch.Tick
            ' Any modal form with a Save button (ignoring "&") is taken to be the save-file
            ' dialog.
            Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso SharedTests.AllControls(f).OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Save"))
            ' The Saved guard stops the timer from filling in a second dialog.
            If Saved OrElse dlg Is Nothing Then Return
            ' The editable combo box is the dialog's file-name field.
            SharedTests.AllControls(dlg).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
            ' Set before the click, because the click can carry the job onward inside this tick,
            ' and a nested tick must not answer again.
            Saved = True
            SharedTests.AllControls(dlg).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the timer stops it, so it cannot answer a dialog in a later test.
            tmrWatch.Dispose()
        End Sub
    End Class
End Class
