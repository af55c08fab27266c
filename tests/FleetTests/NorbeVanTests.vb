Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' NorbeVan (011) behind its key and trial checks: sign-on through frmSignOn against the SQL Server
''' stand-in (the company row of a new database, no users yet), the main window created as
''' modDemoProgram.LoadMainForm creates it, and every screen its Tables, Reports and Utilities menus
''' open; then the start-up steps behind the trial check: the demo-date update and the prompts the
''' main window shows for the start-up flags.
''' </summary>
Public Class NorbeVanTests
    Implements IClassFixture(Of ProgramDatabase)

    Private ReadOnly cn As SqlConnection

    Public Sub New(ByVal db As ProgramDatabase)
        cn = db.Connection
    End Sub

    <Fact>
    Public Sub EveryTablesReportsAndUtilitiesMenuItemOpensItsScreen()
        Dim frmMain As NorbeVan.frmMain = ShowMainWindow()
        Dim colFailed As New List(Of String)
        ' Each item's screen by its title, so that an item opening another item's screen shows.
        Dim colScreens As New Dictionary(Of String, String)
        Dim intItems As Integer = 0
        Try
            For Each strMenu As String In {"Tables", "Reports", "Utilities"}
                Dim mnuTop As MenuItem = frmMain.Menu.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.Text.Replace("&", "").StartsWith(strMenu))
                For Each mnuItem As MenuItem In MenuLeaves(mnuTop)
                    intItems += 1
                    Dim colBefore As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
                    Using watch As New ModalWatch(frmMain)
                        mnuItem.PerformClick()
                        Application.DoEvents()
                        Dim colOpened As List(Of Form) = Application.OpenForms.Cast(Of Form)().Except(colBefore).Concat(watch.Closed).ToList()
                        If colOpened.Count = 0 OrElse colOpened.Any(Function(f) IsErrorWindow(f)) Then
                            colFailed.Add(mnuItem.Text & ": " & If(watch.Shown, "nothing opened"))
                        ElseIf colOpened.Count > 1 OrElse Not {"TordaNo", "FWReportForms"}.Contains(colOpened(0).GetType().Namespace) Then
                            colFailed.Add(mnuItem.Text & ": opened " & String.Join(", ", colOpened.Select(Function(f) f.GetType().FullName)))
                        ElseIf colScreens.ContainsKey(colOpened(0).Text) Then
                            colFailed.Add(mnuItem.Text & ": opened the screen of " & colScreens(colOpened(0).Text) & " (" & colOpened(0).Text & ")")
                        ElseIf colOpened(0).IsMdiChild AndAlso colOpened(0).MdiParent IsNot frmMain Then
                            colFailed.Add(mnuItem.Text & ": a child of another window")
                        Else
                            colScreens.Add(colOpened(0).Text, mnuItem.Text)
                        End If
                        For Each frmChild As Form In colOpened.Where(Function(f) Not f.IsDisposed)
                            frmChild.Close()
                        Next
                    End Using
                Next
            Next
        Finally
            frmMain.Close()
        End Try
        Assert.True(colFailed.Count = 0, String.Join(vbNewLine, colFailed))
        Assert.True(intItems > 100, intItems & " items")
    End Sub

    ''' <summary>A wrong password is refused and the sign-on stays open; the right one then signs on and
    ''' the main window opens.</summary>
    <Fact>
    Public Sub AWrongPasswordIsRefusedAndTheSignOnStaysOpenForTheRightOne()
        Scalar("INSERT INTO SecurityCodeTable (SystemID, UserName, Password) VALUES (1, 'CLERK', 'pw')")
        Try
            Dim frmMain As NorbeVan.frmMain = SignOnMainWindow("CLERK", {"wrong", "pw"})
            frmMain.Show()
            Assert.True(frmMain.Visible)
            frmMain.Close()
        Finally
            Scalar("DELETE FROM SecurityCodeTable WHERE UserName = 'CLERK'")
            ' The refused try's connections are left open by the sign-on until they are collected.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub

    <Fact>
    Public Sub TheInventoryMasterButtonOpensTheInventoryMasterTable()
        Dim frmMain As NorbeVan.frmMain = ShowMainWindow()
        Try
            Using watch As New ModalWatch(frmMain)
                Dim miClick = GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                Dim tbDisplay As ToolBar = SharedTests.AllControls(frmMain).OfType(Of ToolBar)().Single(Function(tb) tb.Buttons.Cast(Of ToolBarButton)().Any(Function(b) CStr(b.Tag) = "cmdInventory"))
                Dim tbbInventory As ToolBarButton = tbDisplay.Buttons.Cast(Of ToolBarButton)().Single(Function(b) CStr(b.Tag) = "cmdInventory")
                miClick.Invoke(tbDisplay, New Object() {New ToolBarButtonClickEventArgs(tbbInventory)})
                Assert.True(watch.Shown Is Nothing, watch.Shown)
            End Using
            Assert.IsType(Of TordaNo.frmInventoryMasterTable)(frmMain.MdiChildren.Single(Function(f) f.Name = "Inventory Master Table"))
        Finally
            frmMain.Close()
        End Try
    End Sub

    ''' <summary>Help, About: the about box shows the file version of the program and of each of its
    ''' parts beside it.</summary>
    <Fact>
    Public Sub TheAboutBoxShowsTheVersionOfTheProgramAndOfEachOfItsParts()
        Dim frmMain As NorbeVan.frmMain = ShowMainWindow()
        ' Read while the box is open: once closed it is disposed.
        Dim colLabels As New Dictionary(Of String, String)
        Using watch As New ModalWatch(frmMain)
            watch.FillIn = Sub(frmOpen) SharedTests.AllControls(frmOpen).ForEach(Sub(c) colLabels(c.Name) = c.Text)
            Dim mnuHelp As MenuItem = frmMain.Menu.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.Text = "Help")
            MenuLeaves(mnuHelp).Single(Function(m) m.Text = "About DrabeDex VB.Net").PerformClick()
            watch.Closed.Single()
        End Using
        frmMain.Close()
        For Each strLabel As String In {"lblVersion", "lblControlsVersion", "lblDataClass", "lblForms", "lblReportClass", "lblReportForms", "lblShared"}
            Assert.StartsWith("4.3.1.", colLabels(strLabel))
        Next
    End Sub

    ''' <summary>
    ''' clsUpdateDemo as modDemoProgram.Main runs it after the trial check: every demo date moves by
    ''' the days that put the first repair order's completion 135 days back, dates not set stay unset,
    ''' and the control row gets today's backup and compact dates, this month's recurring-charge date
    ''' and the picture folder beside the program.
    ''' </summary>
    <Fact>
    Public Sub TheDemoUpdateMovesEveryDemoDateSoTheFirstRepairOrderClosed135DaysAgo()
        Dim dFirst As Date = Today.AddDays(-500)
        Dim intFirst As Integer = CInt(Scalar("INSERT INTO ROHeaderTable (SystemID, DateScheduled, DateCompleted, Status) VALUES (1, @p0, @p1, 'CLOSED'); SELECT @@IDENTITY", dFirst.AddDays(-2), dFirst))
        Dim intOpen As Integer = CInt(Scalar("INSERT INTO ROHeaderTable (SystemID, DateScheduled, Status) VALUES (1, @p0, 'OPEN'); SELECT @@IDENTITY", dFirst.AddDays(10)))
        Dim intUnit As Integer = CInt(Scalar("INSERT INTO UnitMasterTable (SystemID, UnitCode, PurchaseDate) VALUES (1, 'DEMO UNIT', @p0); SELECT @@IDENTITY", dFirst.AddDays(-30)))
        Dim intInspection As Integer = CInt(Scalar("INSERT INTO PreTripInspectionTable (SystemID, UnitID, InspectionDateTime) VALUES (1, @p0, @p1); SELECT @@IDENTITY", intUnit, dFirst.AddDays(1).AddHours(7)))

        Dim clsUpdate As New NorbeVan.clsUpdateDemo
        Using watch As New ModalWatch()
            clsUpdate.SQLConnection = cn
            clsUpdate.UpdateDemo()
            Assert.Empty(Prompts(watch))
        End Using

        Dim dClosed As Date = Today.AddDays(-135)
        Assert.Equal(New Object() {dClosed.AddDays(-2), dClosed}, Row("SELECT DateScheduled, DateCompleted FROM ROHeaderTable WHERE ROHeaderID = @p0", intFirst))
        Assert.Equal(New Object() {dClosed.AddDays(10), DBNull.Value}, Row("SELECT DateScheduled, DateCompleted FROM ROHeaderTable WHERE ROHeaderID = @p0", intOpen))
        Assert.Equal(New Object() {dClosed.AddDays(-30), DBNull.Value}, Row("SELECT PurchaseDate, WarrantyEndDate FROM UnitMasterTable WHERE UnitID = @p0", intUnit))
        Assert.Equal(New Object() {dClosed.AddDays(1).AddHours(7)}, Row("SELECT InspectionDateTime FROM PreTripInspectionTable WHERE InspectionID = @p0", intInspection))
        Dim strPictures As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FWPictures")
        Assert.Equal(New Object() {Today, Today, New Date(Today.Year, Today.Month, 1), strPictures}, Row("SELECT LastBackupDate, LastCompactDate, LastRecurringChargeDate, PictureFilePath FROM SystemControlTable WHERE SystemID = 1"))
    End Sub

    ''' <summary>
    ''' The prompts frmMain's load shows for the flags modDemoProgram.StartUpOptions sets: the
    ''' recurring-charge window, the due-PM window, and one question for an overdue backup and
    ''' shrink together or for either alone, whose Yes opens the Database Utility; none without a
    ''' flag.
    ''' </summary>
    <Theory>
    <InlineData(True, True, True, True, "Create Recurring Charges|Due PMs Table Menu Option|You should backup and shrink your database at the next opportunity|Database Utilities")>
    <InlineData(False, False, True, False, "You should backup your database at the next opportunity|Database Utilities")>
    <InlineData(False, False, False, True, "You should shrink your database at the next opportunity|Database Utilities")>
    <InlineData(False, False, False, False, "")>
    Public Sub TheMainWindowsStartUpPromptsFollowTheStartUpFlags(ByVal bRecurring As Boolean, ByVal bDuePMs As Boolean, ByVal bBackup As Boolean, ByVal bShrink As Boolean, ByVal strPrompts As String)
        Dim frmMain As NorbeVan.frmMain = SignOnMainWindow()
        frmMain.CreateRecurringCharges = bRecurring
        frmMain.CheckDuePMs = bDuePMs
        frmMain.BackupDatabase = bBackup
        frmMain.ShrinkDatabase = bShrink
        Using watch As New ModalWatch(frmMain) With {.Answers = {"Yes"}}
            frmMain.Show()
            frmMain.Close()
            Assert.Equal(strPrompts, String.Join("|", Prompts(watch)))
        End Using
    End Sub

    ''' <summary>The windows the watch closed: a message box by its first sentence (Mono's message box
    ''' draws its text, which it keeps in msgbox_text), another window by its title.</summary>
    Private Shared Function Prompts(ByVal watch As ModalWatch) As String()
        Return (From frmPrompt As Form In watch.Closed
                Let fiText = frmPrompt.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                Select If(fiText Is Nothing, frmPrompt.Text, CStr(fiText.GetValue(frmPrompt)).Split({". "}, StringSplitOptions.None)(0))).ToArray()
    End Function

    ''' <summary>Signs on and shows the main window (Show rather than ShowDialog, so that a test can use
    ''' it), as SignOnMainWindow says.</summary>
    Friend Shared Function ShowMainWindow() As NorbeVan.frmMain
        Dim frmMain As NorbeVan.frmMain = SignOnMainWindow()
        frmMain.Show()
        Return frmMain
    End Function

    ''' <summary>Signs on as modDemoProgram.SignOnServer does, then creates the main window as
    ''' LoadMainForm does, with every module a validated key can turn on and no start-up flag.</summary>
    Friend Shared Function SignOnMainWindow(Optional ByVal strUserName As String = "TESTER", Optional ByVal strPasswords() As String = Nothing) As NorbeVan.frmMain
        Dim dlg As New NorbeVan.frmSignOn
        dlg.HelpPath = Space(0)
        dlg.NetworkSystem = False
        dlg.StartPosition = FormStartPosition.CenterScreen
        Using watch As New ModalWatch(dlg)
            AddHandler dlg.Shown, Sub() FormSteps.Field(dlg, "cmbCompanyNames").Text = FWShared.conDefaultCompany
            Assert.True(FormSteps.SignOn(dlg, strUserName, If(strPasswords, {""})) = DialogResult.OK, watch.Shown)
            If strPasswords IsNot Nothing AndAlso strPasswords.Length > 1 Then Assert.Contains("You must enter a valid password!", watch.Shown)
        End Using
        Dim frmMain As New NorbeVan.frmMain
        With frmMain
            .SystemID = dlg.SystemID
            .HelpPath = Space(0)
            .HasFuelPumpInterface = True
            .HasInventoryModule = True
            .HasMultiCompany = True
            .HasTireModule = True
            .HasTrackerModule = True
            .IsMdiContainer = True
            .SQLConnection = dlg.SQLConnection
            .SecurityID = dlg.SecurityID
            .UserName = dlg.UserName
        End With
        dlg.Dispose()
        Return frmMain
    End Function

    Private Function Scalar(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As Object
        Dim cmd As New SqlCommand(strSQL, cn)
        For intValue As Integer = 0 To objValues.Length - 1
            cmd.Parameters.AddWithValue("@p" & intValue, objValues(intValue))
        Next
        Return cmd.ExecuteScalar()
    End Function

    Private Function Row(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As Object()
        Dim cmd As New SqlCommand(strSQL, cn)
        For intValue As Integer = 0 To objValues.Length - 1
            cmd.Parameters.AddWithValue("@p" & intValue, objValues(intValue))
        Next
        Using rdr As SqlDataReader = cmd.ExecuteReader()
            rdr.Read()
            Dim objRow(rdr.FieldCount - 1) As Object
            rdr.GetValues(objRow)
            Return objRow
        End Using
    End Function

    Friend Shared Function MenuLeaves(ByVal mnuParent As MenuItem) As List(Of MenuItem)
        Dim colLeaves As New List(Of MenuItem)
        For Each mnuChild As MenuItem In mnuParent.MenuItems
            If mnuChild.MenuItems.Count > 0 Then
                colLeaves.AddRange(MenuLeaves(mnuChild))
            ElseIf mnuChild.Text <> "-" Then
                colLeaves.Add(mnuChild)
            End If
        Next
        Return colLeaves
    End Function

    ''' <summary>The error window or a message box, as opposed to a screen of the program.</summary>
    Friend Shared Function IsErrorWindow(ByVal frm As Form) As Boolean
        Return TypeOf frm Is FWRptShared.frmDisplayError OrElse frm.GetType().FullName.Contains("MessageBox")
    End Function
End Class
