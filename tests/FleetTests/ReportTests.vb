Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' Report jobs of both families: a report class set up as its report form sets it (014
''' frmLocationReports, 015 frmLocationReports) and run through its own GenerateReport against the
''' test database, printed into the print folder of the Crystal Reports stand-in (CRYSTAL_PRINT_DIR)
''' or previewed in the part's report viewer.
''' </summary>
Public Class ReportTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' The fixture's open connection, shared by every test in this class. Each test uses its own
    ''' code prefix, so its rows do not mix with another test's rows.
    ''' </summary>
    Private ReadOnly cn As SqlConnection

    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    ''' <summary>
    ''' Inserts a location for any company, so a test can place codes under a company other than
    ''' SystemID 1.
    ''' </summary>
    Private Sub AddLocation(ByVal intSystemID As Integer, ByVal strCode As String, ByVal bActive As Boolean)
        Dim cmd As New SqlCommand("INSERT INTO LocationCodeTable (SystemID, LocationCode, Active) VALUES (@SystemID, @Code, @Active)", cn)
        cmd.Parameters.AddWithValue("@SystemID", intSystemID)
        cmd.Parameters.AddWithValue("@Code", strCode)
        cmd.Parameters.AddWithValue("@Active", bActive)
        cmd.ExecuteNonQuery()
    End Sub

    Private Function AddCompany(ByVal strSystemCode As String) As Integer
        Dim cmd As New SqlCommand("INSERT INTO SystemControlTable (SystemCode, CompanyName) VALUES (@Code, @Code); SELECT @@IDENTITY", cn)
        cmd.Parameters.AddWithValue("@Code", strSystemCode)
        Return CInt(cmd.ExecuteScalar())
    End Function

    ''' <summary>Runs the job; a window it shows modally (an error, a file dialog) is closed and fails
    ''' the test with its text.</summary>
    Private Shared Sub RunJob(ByVal runJob As Action)
        ' Stays Nothing unless the watcher had to close a modal window.
        Dim strShown As String = Nothing
        Dim tmrWatch As New Timer With {.Interval = 500}
        AddHandler tmrWatch.Tick, Sub()
                                      ' ToList copies the open forms first, so closing a window
                                      ' inside the loop is allowed.
                                      For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                          If frmOpen.Modal Then
                                              strShown &= frmOpen.Text & ": " & String.Join(" ", (From c As Control In SharedTests.AllControls(frmOpen) Select c.Text).ToArray())
                                              frmOpen.Close()
                                          End If
                                      Next
                                  End Sub
        tmrWatch.Start()
        Try
            ' The job runs on the test thread. Timer ticks still fire during a modal window's
            ' message loop, which is how a blocking dialog gets recorded and closed.
            runJob()
        Finally
            tmrWatch.Stop()
        End Try
        ' This is asserted after the timer stops, so a window closed on the last tick still fails
        ' the test.
        Assert.True(strShown Is Nothing, strShown)
    End Sub

    ''' <summary>The text the job printed: the one file it wrote into a print folder of its own.</summary>
    Friend Shared Function Printed(ByVal runPrint As Action) As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
        Try
            RunJob(runPrint)
        Finally
            ' Cleared even when the job throws, so the next job does not print into this folder.
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
        End Try
        ' Single fails unless the job wrote exactly one file.
        Dim strText As String = File.ReadAllText(Directory.GetFiles(strFolder).Single())
        Directory.Delete(strFolder, True)
        Return strText
    End Function

    ''' <summary>The text the job's preview window shows; the window is closed after.</summary>
    Friend Shared Function Previewed(Of T As Form)(ByVal runPreview As Action) As String
        ' The preview window is not modal, so the watcher leaves it open and it is found
        ' afterwards by its type.
        RunJob(runPreview)
        ' Single fails if a viewer of this type is still open from another preview, which is why
        ' this one is closed before returning.
        Dim frmViewer As T = Application.OpenForms.OfType(Of T)().Single()
        ' The control texts are joined with line feeds so Codes can split them back into rows.
        Dim strText As String = String.Join(vbLf, (From c As Control In SharedTests.AllControls(frmViewer) Select c.Text).ToArray())
        frmViewer.Close()
        Return strText
    End Function

    ''' <summary>The cells of the report's rows (tab-separated lines) that start with the prefix, in
    ''' the order they show.</summary>
    Friend Shared Function Codes(ByVal strReport As String, ByVal strPrefix As String) As String()
        ' Lines without a tab, such as titles and range headers, are skipped. Matching cells are
        ' taken from any column, so "PRT-A<tab>North" yields PRT-A.
        Return (From strLine In strReport.Split(New Char() {ControlChars.Cr, ControlChars.Lf}) Where strLine.Contains(vbTab)
                From strCell In strLine.Split(ControlChars.Tab) Where strCell.StartsWith(strPrefix) Select strCell).ToArray()
    End Function

    ''' <summary>
    ''' Set up as the location form sets it: company 1, a summary list, active codes only, between
    ''' two codes.
    ''' </summary>
    Private Function LocationReport(ByVal strFirstCode As String, ByVal strLastCode As String) As FWReportClass.clsLocationRpts
        Dim clsRpt As New FWReportClass.clsLocationRpts
        With clsRpt
            .SystemID = 1
            .Company = "DEFAULT COMPANY"
            .SQLConnection = cn
            .FormName = "frmLocationReports"
            .FirstCode = strFirstCode
            .LastCode = strLastCode
            .SortOrder = ""
            .ReportLevel = "SUMMARY REPORT"
            .ActiveOnly = True
        End With
        Return clsRpt
    End Function

    ''' <summary>
    ''' Has no SystemID. It spans the companies whose codes fall between FirstCompany and
    ''' LastCompany, and includes inactive codes because ActiveOnly is False.
    ''' </summary>
    Private Function ConsolidatedLocationReport(ByVal strFirstCompany As String, ByVal strLastCompany As String) As AlneTia.clsLocationRpts
        Dim clsRpt As New AlneTia.clsLocationRpts
        With clsRpt
            .SQLConnection = cn
            .FirstCompany = strFirstCompany
            .LastCompany = strLastCompany
            .ReportLevel = "SUMMARY REPORT"
            .ActiveOnly = False
        End With
        Return clsRpt
    End Function

    <Fact>
    Public Sub ALocationListPrintsTheCompanysActiveCodesInItsRangeInCodeOrder()
        ' In the range PRT-A to PRT-C, PRT-B is dropped as inactive and PRT-D lies past the end.
        ' PRT-B2 sorts inside the range, so only its company 2 keeps it out.
        AddLocation(1, "PRT-C", True)
        AddLocation(1, "PRT-A", True)
        AddLocation(1, "PRT-B", False)
        AddLocation(1, "PRT-D", True)
        AddLocation(2, "PRT-B2", True)
        Dim clsRpt As FWReportClass.clsLocationRpts = LocationReport("PRT-A", "PRT-C")

        Dim strPrinted As String = Printed(Sub() clsRpt.GenerateReport("cmdPrint"))

        ' The expected order is A then C, although C was inserted first.
        Assert.Equal(New String() {"PRT-A", "PRT-C"}, Codes(strPrinted, "PRT-"))
        Assert.Contains("SUMMARY LOCATION LIST", strPrinted)
        Assert.Contains("FIRST CODE:  PRT-A", strPrinted)
        Assert.Contains("LAST CODE:  PRT-C", strPrinted)
    End Sub

    <Fact>
    Public Sub ALocationListPreviewShowsTheRowsItsQuerySelected()
        ' PRV-Z lies past PRV-B, so the preview must leave it out.
        AddLocation(1, "PRV-B", True)
        AddLocation(1, "PRV-A", True)
        AddLocation(1, "PRV-Z", True)
        Dim clsRpt As FWReportClass.clsLocationRpts = LocationReport("PRV-A", "PRV-B")

        Dim strShown As String = Previewed(Of FWReportClass.frmReportViewer)(Sub() clsRpt.GenerateReport("cmdPreview"))

        Assert.Equal(New String() {"PRV-A", "PRV-B"}, Codes(strShown, "PRV-"))
        Assert.Contains("SUMMARY LOCATION LIST", strShown)
    End Sub

    <Fact>
    Public Sub AConsolidatedLocationListPrintsTheCodesOfTheCompaniesInItsRange()
        ' ZZCONSOLIDATED sorts after DEFAULT, so the range DEFAULT to DEFAULT leaves that company
        ' out.
        Dim intOther As Integer = AddCompany("ZZCONSOLIDATED")
        AddLocation(1, "CON-B", False)
        AddLocation(intOther, "CON-A", True)
        AddLocation(1, "CON-C", True)
        Dim clsRpt As AlneTia.clsLocationRpts = ConsolidatedLocationReport("DEFAULT", "DEFAULT")

        Dim strPrinted As String = Printed(Sub() clsRpt.GenerateReport("cmdPrint"))

        ' CON-A sorts first but belongs to the excluded company. CON-B is inactive yet listed
        ' because ActiveOnly is False.
        Assert.Equal(New String() {"CON-B", "CON-C"}, Codes(strPrinted, "CON-"))
        Assert.Contains("CONSOLIDATED REPORTING", strPrinted)
    End Sub

    <Fact>
    Public Sub AConsolidatedLocationListPreviewShowsTheRowsOfEveryCompanyInItsRange()
        Dim intOther As Integer = AddCompany("CVIEW")
        AddLocation(intOther, "CVW-B", True)
        AddLocation(1, "CVW-A", True)
        ' Empty first and last companies. The test expects the rows of both companies, so an empty
        ' range has to take in every company.
        Dim clsRpt As AlneTia.clsLocationRpts = ConsolidatedLocationReport(Space(0), Space(0))

        Dim strShown As String = Previewed(Of AlneTia.frmReportViewer)(Sub() clsRpt.GenerateReport("cmdPreview"))

        ' CVW-A of company 1 comes before the other company's CVW-B, so the rows are ordered by
        ' code across companies.
        Assert.Equal(New String() {"CVW-A", "CVW-B"}, Codes(strShown, "CVW-"))
    End Sub

    <Fact>
    Public Sub ATrackerPMListGroupsAUnitAtOutsideMaintenanceUnderItsVendor()
        ' One unit whose tracker row is at OUTSIDE MAINTENANCE with vendor TPV-SHOP. Its PM
        ' schedule has a 30-day interval, and the last service was 60 days ago.
        Dim cmd As New SqlCommand("INSERT INTO VendorCodeTable (VendorCode) VALUES ('TPV-SHOP'); " &
                                  "INSERT INTO UnitMasterTable (SystemID, UnitCode, LocationID, EmployeeID, CustomerID) VALUES (1, 'TPU-1', 1, 1, 1); " &
                                  "INSERT INTO TrackerMasterTable (SystemID, UnitID, LocationType, VendorID) SELECT 1, UnitID, 'OUTSIDE MAINTENANCE', (SELECT VendorID FROM VendorCodeTable WHERE VendorCode = 'TPV-SHOP') FROM UnitMasterTable WHERE UnitCode = 'TPU-1'; " &
                                  "INSERT INTO UnitPMScheduleTable (SystemID, UnitID, ServiceDays, LastDate) SELECT 1, UnitID, 30, @LastDate FROM UnitMasterTable WHERE UnitCode = 'TPU-1'", cn)
        ' The date is taken relative to Today, so the gap stays at 60 days whenever the test runs.
        cmd.Parameters.AddWithValue("@LastDate", Today.AddDays(-60))
        cmd.ExecuteNonQuery()
        Dim clsRpt As New FWReportClass.clsUnitPMScheduleRpts With {.SystemID = 1, .SQLConnection = cn, .TypeReport = "TRACKER PM SCHEDULE LIST", .Filter = "ALL PM'S"}
        ' The same rows go through both report families. The consolidated range DEFAULT to DEFAULT
        ' covers company 1.
        Dim clsConsolidated As New AlneTia.clsUnitPMScheduleRpts With {.SQLConnection = cn, .FirstCompany = "DEFAULT", .LastCompany = "DEFAULT", .TypeReport = "TRACKER PM SCHEDULE LIST", .Filter = "ALL PM'S"}

        ' The vendor code must show as a cell exactly once in each printout.
        Assert.Equal(New String() {"TPV-SHOP"}, Codes(Printed(Sub() clsRpt.GenerateReport("cmdPrint")), "TPV-"))
        Assert.Equal(New String() {"TPV-SHOP"}, Codes(Printed(Sub() clsConsolidated.GenerateReport("cmdPrint")), "TPV-"))
    End Sub
End Class
