Imports Xunit

''' <summary>
''' NorbeVan (011) behind its key and trial checks: sign-on through frmSignOn against the SQL Server
''' stand-in (the company row of a new database, no users yet), the main window created as
''' modDemoProgram.LoadMainForm creates it, and every screen its Tables, Reports and Utilities menus
''' open.
''' </summary>
Public Class NorbeVanTests
    Implements IClassFixture(Of ProgramDatabase)

    Public Sub New(ByVal db As ProgramDatabase)
    End Sub

    <Fact>
    Public Sub EveryTablesReportsAndUtilitiesMenuItemOpensItsScreen()
        Dim frmMain As NorbeVan.frmMain = ShowMainWindow()
        Dim colFailed As New List(Of String)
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

    ''' <summary>Signs on as modDemoProgram.SignOnServer does, then creates and shows the main window as
    ''' LoadMainForm does (Show rather than ShowDialog, so that a test can use it), with every module
    ''' a validated key can turn on.</summary>
    Friend Shared Function ShowMainWindow() As NorbeVan.frmMain
        Dim dlg As New NorbeVan.frmSignOn
        dlg.HelpPath = Space(0)
        dlg.NetworkSystem = False
        dlg.StartPosition = FormStartPosition.CenterScreen
        Using watch As New ModalWatch(dlg)
            AddHandler dlg.Shown, Sub()
                                      Dim colControls As List(Of Control) = SharedTests.AllControls(dlg)
                                      colControls.Single(Function(c) c.Name = "cmbCompanyNames").Text = FWShared.conDefaultCompany
                                      colControls.Single(Function(c) c.Name = "txtUserName").Text = "TESTER"
                                      CType(colControls.Single(Function(c) c.Name = "btnSignOn"), Button).PerformClick()
                                      If dlg.DialogResult = DialogResult.None Then dlg.DialogResult = DialogResult.Abort
                                  End Sub
            Assert.True(dlg.ShowDialog() = DialogResult.OK, watch.Shown)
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
        frmMain.Show()
        Return frmMain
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
