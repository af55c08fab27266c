Imports Xunit

''' <summary>Rules of the family A controls (005 FWControls) and family B controls (016 FWRptControls).</summary>
Public Class ControlTests

    <Fact>
    Public Sub EditModeOffersSaveAndUndoAndBrowseModeOffersEdit()
        Dim tbMain As New FWControls.FWToolbar
        tbMain.RecordCount = 3
        tbMain.FormMode = FWShared.eFormMode.EditMode
        Assert.True(tbMain.SaveButtonEnabled)
        Assert.True(tbMain.UndoButtonEnabled)
        Assert.False(tbMain.EditButtonEnabled)
        Assert.False(tbMain.BrowseButtonEnabled)
        tbMain.FormMode = FWShared.eFormMode.BrowseMode
        Assert.True(tbMain.EditButtonEnabled)
        Assert.False(tbMain.SaveButtonEnabled)
    End Sub

    <Fact>
    Public Sub TheReportBarReportsPrintAndPreviewAsTheirCommands()
        Dim rbMain As New FWRptControls.FWRptBar
        Dim colClicked As New List(Of Integer)
        AddHandler rbMain.ButtonClick, Sub(intCommand) colClicked.Add(intCommand)
        Dim tbMain As ToolBar = SharedTests.AllControls(rbMain).OfType(Of ToolBar)().Single()
        Dim miClick = GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For Each tbbButton As ToolBarButton In tbMain.Buttons
            miClick.Invoke(tbMain, New Object() {New ToolBarButtonClickEventArgs(tbbButton)})
        Next
        Assert.Equal(New Integer() {FWRptShared.eCommands.cmdPrint, FWRptShared.eCommands.cmdPreview}, colClicked.ToArray())
    End Sub

    ''' <summary>A percent box leaves a small percent as it is when it is validated again (tabbed through
    ''' in edit): its "1%" is one percent, not the fraction 1 (100%).</summary>
    <Fact>
    Public Sub APercentBoxKeepsOnePercentWhenItIsValidatedAgain()
        Dim miValidating = GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For Each numPercent As TextBox In New TextBox() {New FWControls.FWNumber With {.TypeNumber = FWShared.eTypeNumber.ePercent}, New FWRptControls.FWNumber With {.TypeNumber = FWRptShared.eTypeNumber.ePercent}}
            numPercent.Text = "0.01"
            Assert.Equal("1%", numPercent.Text.Replace(" ", ""))
            miValidating.Invoke(numPercent, New Object() {New System.ComponentModel.CancelEventArgs})
            Assert.Equal(0.01D, CDec(CallByName(numPercent, "Value", CallType.Get)))
        Next
    End Sub

    ''' <summary>A number box on a tab page not shown yet keeps the figure put in it when the user turns
    ''' to that page (as on the tabs of the system control and tire screens).</summary>
    <Fact>
    Public Sub ANumberBoxOnALaterTabPageKeepsItsFigureWhenThePageIsShown()
        For Each numAmount As TextBox In New TextBox() {New FWControls.FWNumber, New FWRptControls.FWNumber}
            Using frm As New Form
                Dim tabMain As New TabControl
                Dim tpFirst As New TabPage
                Dim tpSecond As New TabPage
                tabMain.TabPages.Add(tpFirst)
                tabMain.TabPages.Add(tpSecond)
                tpSecond.Controls.Add(numAmount)
                frm.Controls.Add(tabMain)
                frm.Show()
                numAmount.Text = "25"
                tabMain.SelectedTab = tpSecond
                Application.DoEvents()
                Assert.Equal(25D, CDec(CallByName(numAmount, "Value", CallType.Get)))
                Assert.Contains("25", numAmount.Text)
            End Using
        Next
    End Sub

    ''' <summary>A phone number typed with dashes (as on the employee screen) is shown as "(555)
    ''' 123-4567" once the user leaves the box.</summary>
    <Fact>
    Public Sub APhoneTypedWithDashesIsShownFormattedWhenItIsLeft()
        Using frm As New Form
            Dim txtPhone As New FWControls.FWPhone
            Dim txtNext As New TextBox With {.Top = 30}
            frm.Controls.Add(txtPhone)
            frm.Controls.Add(txtNext)
            frm.Show()
            txtPhone.Focus()
            txtPhone.Text = "555-123-4567"
            txtNext.Focus()
            Application.DoEvents()
            Assert.Equal("(555) 123-4567", txtPhone.Text)
        End Using
    End Sub
End Class

''' <summary>The browse windows of the lookups of both families, opened from the lookup's button.</summary>
Public Class BrowseWindowTests
    Implements IClassFixture(Of TestDatabase)

    Private ReadOnly cn As SqlClient.SqlConnection

    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    ''' <summary>A browse window closed maximized once (its stored state MAXIMIZED) and then closed in
    ''' normal state stores NORMAL, so it no longer reopens maximized.</summary>
    <Fact>
    Public Sub ABrowseWindowClosedInNormalStateNoLongerReopensMaximized()
        Using frm As New Form
            Dim lookB As New FWRptControls.FWLookUp
            Dim lookA As New FWControls.FWLookUp
            frm.Controls.Add(lookB)
            frm.Controls.Add(lookA)
            frm.Show()
            lookB.InitializeLookup(cn, "SystemControlTable", frm, "NONE")
            lookA.InitializeLookup(cn, "CustomerCodeTable", frm, 0, 1, "NONE")
            Dim strTitleB As String = lookB.TableClass.TableName & "BrowseWindow"
            Dim strTitleA As String = lookA.TableClass.TableName & "BrowseWindow"
            FWRptShared.modWindowLocation.State(strTitleB) = FormWindowState.Maximized
            FWShared.modWindowLocation.State(strTitleA) = FormWindowState.Maximized
            Using watch As New ModalWatch(frm)
                watch.FillIn = Sub(frmBrowse) frmBrowse.WindowState = FormWindowState.Normal
                CType(FormSteps.FindControl(lookB, "btnLookup"), Button).PerformClick()
                CType(FormSteps.FindControl(lookA, "btnLookup"), Button).PerformClick()
                Assert.True(watch.Closed.Count = 2, watch.Shown)
            End Using
            Assert.Equal(FormWindowState.Normal, FWRptShared.modWindowLocation.State(strTitleB))
            Assert.Equal(FormWindowState.Normal, FWShared.modWindowLocation.State(strTitleA))
        End Using
    End Sub

    ''' <summary>The job code lookup of the job code report form (015) opens its browse list and takes
    ''' the job picked there.</summary>
    <Fact>
    Public Sub AJobCodePickedInTheBrowseListOfItsLookupFillsTheLookup()
        Using frm As New Form
            Dim lookJob As New FWRptControls.FWLookUp
            frm.Controls.Add(lookJob)
            frm.Show()
            lookJob.InitializeLookup(cn, "JobCodeTable", frm, "NONE")
            Using watch As New ModalWatch(frm)
                CType(FormSteps.FindControl(lookJob, "btnLookup"), Button).PerformClick()
                Assert.True(watch.Closed.Count = 1, watch.Shown)
            End Using
            Assert.Equal("UNKNOWN", lookJob.Text)
        End Using
    End Sub
End Class
