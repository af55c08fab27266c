Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' Report forms of 014 opened as NorbeVan's frmMain.CreateReportForm opens them (InitializeForm,
''' HasTracker, SystemID, Name = the menu title, MdiParent, SecurityID, HelpPath, Show) and printed
''' through their toolbar into the print folder of the Crystal Reports stand-in (CRYSTAL_PRINT_DIR).
''' </summary>
Public Class ReportFormTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' The open connection to the class fixture's database. Every test in this class uses it, so
    ''' rows one test inserts are still there for the next test.
    ''' </summary>
    Private ReadOnly cn As SqlConnection

    ''' <summary>
    ''' xunit creates one TestDatabase for the whole class and passes it to each instance, so every
    ''' test gets the same attached copy.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    <Fact>
    Public Sub ACodeListPrintsTheCodesAndFilterChosenOnItsFormInCodeOrder()
        ' The codes go in out of order. ASM-0 sorts before ASM-A and ASM-D sorts after ASM-C, so
        ' both fall outside the chosen range.
        For Each strCode As String In New String() {"ASM-C", "ASM-0", "ASM-B", "ASM-D", "ASM-A"}
            Dim cmd As New SqlCommand("INSERT INTO AssemblyCodeTable (AssemblyCode, Active) VALUES (@Code, @Active)", cn)
            cmd.Parameters.AddWithValue("@Code", strCode)
            ' ASM-B is the only inactive code, so it prints only when the active-only box is
            ' cleared.
            cmd.Parameters.AddWithValue("@Active", strCode <> "ASM-B")
            cmd.ExecuteNonQuery()
        Next
        ' The report form is shown as an MDI child, so its parent must be an MDI container that is
        ' already shown.
        Dim frmMdi As New Form With {.IsMdiContainer = True}
        ' A folder of its own under the temp path, so the single file found there can only come
        ' from this print.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        Dim strShown As String = Nothing
        ' A modal window such as an error or a file dialog would block the test. Ticks fire while
        ' its message loop runs, so this handler records the window's title and control texts and
        ' then closes it.
        Dim tmrWatch As New Timer With {.Interval = 500}
        AddHandler tmrWatch.Tick, Sub()
                                      ' ToList takes a copy of the open forms, so closing one does
                                      ' not change the collection being walked.
                                      For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                          strShown &= frmOpen.Text & ": " & String.Join(" ", (From c As Control In SharedTests.AllControls(frmOpen) Select c.Text).ToArray())
                                          frmOpen.Close()
                                      Next
                                  End Sub
        ' This is set before the form opens so the print lands in this test's folder. It is
        ' cleared in Finally so later tests do not inherit it.
        Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
        tmrWatch.Start()
        Try
            frmMdi.Show()
            Dim frmReports As FWReportForms.frmRptStandard = New FWReportForms.frmMasterTableReports
            frmReports.InitializeForm(cn, "DEFAULT COMPANY")
            frmReports.HasTracker = False
            frmReports.SystemID = 1
            frmReports.Name = "Assembly Code List"
            frmReports.MdiParent = frmMdi
            frmReports.SecurityID = 0
            frmReports.HelpPath = Space(0)
            frmReports.Show()
            Dim colControls As List(Of Control) = SharedTests.AllControls(frmReports)
            colControls.Single(Function(c) c.Name = "lookFirstCode").Text = "ASM-A"
            colControls.Single(Function(c) c.Name = "lookLastCode").Text = "ASM-C"
            ' Clearing the box lets inactive ASM-B print and makes the header read NO FILTER.
            CType(colControls.Single(Function(c) c.Name = "chkActiveOnly"), CheckBox).Checked = False

            ' ToolBar.OnButtonClick is protected, so it is reached by reflection. Calling it
            ' raises ButtonClick just as a user's click on the button would.
            Dim miClick = GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' Every ToolBar under FormToolBar is searched, and each button tagged cmdPrint is
            ' clicked.
            For Each tbBar As ToolBar In SharedTests.AllControls(frmReports.FormToolBar).OfType(Of ToolBar)()
                For Each tbbButton As ToolBarButton In tbBar.Buttons
                    If Equals(tbbButton.Tag, "cmdPrint") Then miClick.Invoke(tbBar, New Object() {New ToolBarButtonClickEventArgs(tbbButton)})
                Next
            Next
            frmReports.Close()
        Finally
            tmrWatch.Stop()
            frmMdi.Close()
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
        End Try
        ' The text of any window the watcher closed becomes the failure message.
        Assert.True(strShown Is Nothing, strShown)
        ' Single fails if the print wrote no file or more than one.
        Dim strPrinted As String = File.ReadAllText(Directory.GetFiles(strFolder).Single())
        Directory.Delete(strFolder, True)

        Assert.Contains("ASSEMBLY CODE LIST", strPrinted)
        Assert.Contains("FIRST CODE:  ASM-A", strPrinted)
        Assert.Contains("LAST CODE:  ASM-C", strPrinted)
        Assert.Contains("FILTER:  NO FILTER", strPrinted)
        ' Only lines that begin with ASM- are rows, and the code is the first tab-separated cell.
        Dim strCodes = From strLine In strPrinted.Split(New Char() {ControlChars.Cr, ControlChars.Lf}) Where strLine.StartsWith("ASM-") Select strLine.Split(ControlChars.Tab)(0)
        ' From inserts C, 0, B, D, A the range keeps A, B and C. B stays because active-only is
        ' off, and the rows print sorted by code.
        Assert.Equal(New String() {"ASM-A", "ASM-B", "ASM-C"}, strCodes.ToArray())
    End Sub
End Class
