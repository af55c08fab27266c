Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' The report jobs of FWConDemo (009): each report form opened from the main window's Reports menu
''' as CreateReportForm opens it, given a company range after one mistake its lookup refuses (a
''' company that does not exist), then printed and previewed through the Crystal Reports stand-in.
''' The rows belong to three companies: DEFAULT and EAST, inside the range DEFAULT..EAST, and WEST,
''' outside it; a row's code is its prefix and its company's code.
''' </summary>
Public Class ConDemoReportTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' The fixture's connection. Every insert and lookup in these helpers runs on it, while the
    ''' report forms get their own connection to the same database in PrintReport.
    ''' </summary>
    Private ReadOnly cn As SqlConnection
    ''' <summary>
    ''' The order matters. ForEachCompany pairs index i of this array with index i of intCompanies,
    ''' and tests read intCompanies(0) as DEFAULT and intCompanies(1) as EAST.
    ''' </summary>
    Private Shared ReadOnly strCompanies As String() = {"DEFAULT", "EAST", "WEST"}
    ''' <summary>
    ''' Filled by the constructor in the same order as strCompanies, one SystemID per company code.
    ''' </summary>
    Private ReadOnly intCompanies As New List(Of Integer)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. It finds each
    ''' company by code in the shared fixture database and only inserts the ones still missing, so
    ''' companies are not duplicated across tests.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
        For Each strCompany As String In strCompanies
            Dim cmd As New SqlCommand("SELECT SystemID FROM SystemControlTable WHERE SystemCode = @Code", cn)
            cmd.Parameters.AddWithValue("@Code", strCompany)
            Dim objID As Object = cmd.ExecuteScalar()
            ' ExecuteScalar gives Nothing when no row matches. The missing company is then
            ' inserted with its code also as its name, and its new key is kept.
            intCompanies.Add(If(objID Is Nothing, Add("SystemControlTable", "SystemCode", strCompany, "CompanyName", strCompany), CInt(objID)))
        Next
    End Sub

    ''' <summary>Adds a row of the given column/value pairs (the other columns take their defaults)
    ''' and returns its key.</summary>
    Private Function Add(ByVal strTable As String, ByVal ParamArray objPairs() As Object) As Integer
        ' The command text is set only at the end, once the column list is known. The parameters
        ' are collected on this command first.
        Dim cmd As New SqlCommand(Space(0), cn)
        Dim colNames As New List(Of String)
        ' The pairs alternate name, value. With Step 2 and bound Length - 2, {"SystemID", 5,
        ' "UnitCode", "X"} (Length 4) visits indexes 0 and 2. A trailing name with no value
        ' (Length 5, bound 3) is never read.
        For intPair As Integer = 0 To objPairs.Length - 2 Step 2
            colNames.Add(CStr(objPairs(intPair)))
            cmd.Parameters.AddWithValue("@" & CStr(objPairs(intPair)), objPairs(intPair + 1))
        Next
        ' For "LocationCodeTable", "SystemID", 7, "LocationCode", "LR-EAST" this gives INSERT INTO
        ' LocationCodeTable (SystemID, LocationCode) VALUES (@SystemID, @LocationCode); SELECT
        ' @@IDENTITY. Table and column names are spliced in; only the values are parameters.
        cmd.CommandText = "INSERT INTO " & strTable & " (" & String.Join(", ", colNames) & ") VALUES (@" & String.Join(", @", colNames) & "); SELECT @@IDENTITY"
        Dim objKey As Object = cmd.ExecuteScalar()
        ' A NULL identity comes back as DBNull and is returned as 0 rather than failing CInt.
        Return If(IsDBNull(objKey), 0, CInt(objKey))
    End Function

    ''' <summary>The company's unit with the code, added (its codes the UNKNOWN ones) when the company
    ''' has none yet: the cases of a theory share the database, and a company keeps a unit code once.</summary>
    Private Function Unit(ByVal intSystemID As Integer, ByVal strCode As String) As Integer
        ' The lookup is by company and code together, so "UR-EAST" under EAST and the same code
        ' under another company would be separate units.
        Dim cmd As New SqlCommand("SELECT UnitID FROM UnitMasterTable WHERE SystemID = @SystemID AND UnitCode = @UnitCode", cn)
        cmd.Parameters.AddWithValue("@SystemID", intSystemID)
        cmd.Parameters.AddWithValue("@UnitCode", strCode)
        Dim objKey As Object = cmd.ExecuteScalar()
        ' A new unit points at location, employee and customer row 1, so those rows must already
        ' exist in the database for the insert to succeed.
        Return If(objKey Is Nothing, Add("UnitMasterTable", "SystemID", intSystemID, "UnitCode", strCode, "LocationID", 1, "EmployeeID", 1, "CustomerID", 1), CInt(objKey))
    End Function

    ''' <summary>Runs addRows for each company with its key and the code prefix-company.</summary>
    Private Sub ForEachCompany(ByVal strPrefix As String, ByVal addRows As Action(Of Integer, String))
        ' With prefix "LR-" the calls are (DEFAULT's key, "LR-DEFAULT"), (EAST's key, "LR-EAST")
        ' and (WEST's key, "LR-WEST"), always in strCompanies order.
        For intCompany As Integer = 0 To strCompanies.Length - 1
            addRows(intCompanies(intCompany), strPrefix & strCompanies(intCompany))
        Next
    End Sub

    ''' <summary>A unit of each company coded prefix-company, its codes the UNKNOWN ones; with a
    ''' table, one row of it for the unit with the given column/value pairs.</summary>
    Private Sub AddUnits(ByVal strPrefix As String, ByVal strTable As String, ByVal ParamArray objPairs() As Object)
        ' Unit reuses an existing unit. A theory that runs several cases with the same prefix
        ' therefore adds detail rows to the same three units rather than new ones.
        ForEachCompany(strPrefix, Sub(intSystemID, strCode)
                                      Dim intUnit As Integer = Unit(intSystemID, strCode)
                                      ' SystemID and UnitID always lead, and the caller's pairs
                                      ' follow. With a Nothing table only the units are ensured,
                                      ' which the warranty test uses.
                                      If strTable IsNot Nothing Then Add(strTable, New Object() {"SystemID", intSystemID, "UnitID", intUnit}.Concat(objPairs).ToArray())
                                  End Sub)
    End Sub

    ''' <summary>The codes of the prefix that the report lists, each once, in code order.</summary>
    Private Shared Function Listed(ByVal strReport As String, ByVal strPrefix As String) As String()
        ' Distinct folds a code that appears more than once in the text into one entry, and
        ' ordinal ordering makes the result independent of the report's sort and of culture. For
        ' example, {"UR-EAST", "UR-DEFAULT", "UR-EAST"} becomes {"UR-DEFAULT", "UR-EAST"}.
        Return ReportTests.Codes(strReport, strPrefix).Distinct().OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' The expected pair is already in ordinal order, so it matches Listed's output exactly. WEST,
    ''' outside the default range DEFAULT..EAST, must not appear.
    ''' </summary>
    Private Shared Sub AssertListsCompaniesInRange(ByVal strReport As String, ByVal strPrefix As String)
        Assert.Equal(New String() {strPrefix & "DEFAULT", strPrefix & "EAST"}, Listed(strReport, strPrefix))
    End Sub

    ''' <summary>
    ''' Opens the report of the menu item in a main window made as modStartUp.LoadMainForm makes it,
    ''' types a company that does not exist as the last company (the lookup must refuse and clear it),
    ''' sets the company range (Nothing keeps what the form loaded) and the form's own choices, prints
    ''' and previews. Returns the printed text, after checking that the preview shows the same rows.
    ''' </summary>
    Private Function PrintReport(ByVal strMenuItem As String, Optional ByVal setChoices As Action(Of Func(Of String, Control)) = Nothing,
                                 Optional ByVal strFirstCompany As String = "DEFAULT", Optional ByVal strLastCompany As String = "EAST") As String
        ' The main window gets a fresh connection built from the server string plus the fixture's
        ' database name, so the form never shares or closes cn.
        Dim frmMain As FWConDemo.frmMain = ConDemoTests.ShowMainWindow(New SqlConnection(TestDatabase.ServerConnectionString() & "Initial Catalog=" & cn.Database), 1, "REPORTER")
        Try
            ' Single fails the test unless exactly one Reports item has this exact text. That
            ' includes the & accelerators and any doubled && that InlineData passes.
            ConDemoTests.ReportMenuItems(frmMain).Single(Function(m) m.Text = strMenuItem).PerformClick()
            ' The click must open exactly one MDI child, and it must be a frmRptStandard;
            ' otherwise Single or CType throws.
            Dim frmReport As FWRptConForms.frmRptStandard = CType(frmMain.MdiChildren.Single(), FWRptConForms.frmRptStandard)
            Dim colControls As List(Of Control) = SharedTests.AllControls(frmReport)
            ' Looks up a control by name in the list gathered once. It fails if the name is
            ' missing or used twice, so a renamed control on a form breaks every test that uses
            ' it.
            Dim ctl As Func(Of String, Control) = Function(strName) colControls.Single(Function(c) c.Name = strName)

            ' The loaded last company is kept so that a Nothing strLastCompany can put it back
            ' after the bad entry is cleared.
            Dim strLoaded As String = ctl("lookLastCompany").Text
            ctl("lookLastCompany").Text = "NOWHERE"
            ' ValidateChildren returns False when a child's validation cancels, so the lookup must
            ' reject the unknown company. The next line then requires that it emptied its text.
            Assert.False(frmReport.ValidateChildren())
            Assert.Equal(Space(0), ctl("lookLastCompany").Text)
            ' The two-argument If returns strLastCompany unless it is Nothing. An empty string is
            ' typed as given, while Nothing restores the loaded value, as in
            ' ANewReportFormRangesFromTheFirstToTheLastCompany, which ends up back at WEST.
            ctl("lookLastCompany").Text = If(strLastCompany, strLoaded)
            If strFirstCompany IsNot Nothing Then ctl("lookFirstCompany").Text = strFirstCompany
            ' Choices run after the range is set, so a callback sees the final range. The first
            ' test relies on this to check the loaded values.
            If setChoices IsNot Nothing Then setChoices(ctl)

            ' Printing runs before previewing, each through its toolbar command, and both outputs
            ' come back as text for comparison.
            Dim strPrinted As String = ReportTests.Printed(Sub() ClickToolBar(frmReport, "cmdPrint"))
            Dim strShown As String = ReportTests.Previewed(Of AlneTia.frmReportViewer)(Sub() ClickToolBar(frmReport, "cmdPreview"))
            ' Splitting on CR and LF separately turns each CRLF into an empty line, which has no
            ' tab and is dropped. Only tab-separated lines, the data rows, take part in the
            ' comparison.
            Dim rows As Func(Of String, String()) = Function(strText) strText.Split(New Char() {ControlChars.Cr, ControlChars.Lf}).Where(Function(l) l.Contains(vbTab)).ToArray()
            ' The preview must show the same rows in the same order as the printout, not just the
            ' same codes.
            Assert.Equal(rows(strPrinted), rows(strShown))
            Return strPrinted
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the main window and its
            ' report form open.
            frmMain.Close()
        End Try
    End Function

    ''' <summary>Clicks the button of the report's toolbar (the one frmMain shows for it).</summary>
    Private Shared Sub ClickToolBar(ByVal frmReport As FWRptConForms.frmRptStandard, ByVal strCommand As String)
        ' OnButtonClick is a protected ToolBar method, reached by reflection to raise ButtonClick
        ' as a user's click would.
        Dim miClick As Reflection.MethodInfo = GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For Each tbBar As ToolBar In SharedTests.AllControls(frmReport.FormToolBar).OfType(Of ToolBar)()
            For Each tbbButton As ToolBarButton In tbBar.Buttons
                ' A button is picked by its Tag, not its text. Shared Equals returns False for a
                ' button with no Tag instead of throwing, and every matching button on every
                ' toolbar is clicked.
                If Equals(tbbButton.Tag, strCommand) Then miClick.Invoke(tbBar, New Object() {New ToolBarButtonClickEventArgs(tbbButton)})
            Next
        Next
    End Sub

    Private Shared Sub Choose(ByVal ctl As Func(Of String, Control), ByVal strCombo As String, ByVal strItem As String)
        ' The item is given as the list's display string, so it has to match an entry of the combo
        ' exactly, such as "DUE PM LIST".
        CType(ctl(strCombo), ComboBox).SelectedItem = strItem
    End Sub

    ' ---- The company range ----

    <Fact>
    Public Sub ANewReportFormRangesFromTheFirstToTheLastCompany()
        ' Each company gets one location coded LR-company, so a range that still covers all three
        ' companies lists all three.
        ForEachCompany("LR-", Sub(intSystemID, strCode) Add("LocationCodeTable", "SystemID", intSystemID, "LocationCode", strCode))

        ' Passing Nothing for both companies leaves the loaded range in place. The callback only
        ' checks that the form loaded DEFAULT as first and WEST as last company.
        Dim strPrinted As String = PrintReport("&Location Reports", Sub(ctl)
                                                                       Assert.Equal("DEFAULT", ctl("lookFirstCompany").Text)
                                                                       Assert.Equal("WEST", ctl("lookLastCompany").Text)
                                                                   End Sub, Nothing, Nothing)

        ' All three are listed because the loaded range includes WEST.
        Assert.Equal(New String() {"LR-DEFAULT", "LR-EAST", "LR-WEST"}, Listed(strPrinted, "LR-"))
    End Sub

    <Fact>
    Public Sub ABackwardsCompanyRangeListsNothing()
        ForEachCompany("LB-", Sub(intSystemID, strCode) Add("LocationCodeTable", "SystemID", intSystemID, "LocationCode", strCode))

        ' The range WEST..DEFAULT has its first company after its last, so no location falls
        ' inside it.
        Assert.Empty(Listed(PrintReport("&Location Reports", Nothing, "WEST", "DEFAULT"), "LB-"))
    End Sub

    <Fact>
    Public Sub AnEmptyCompanyRangeListsEveryCompany()
        ForEachCompany("LE-", Sub(intSystemID, strCode) Add("LocationCodeTable", "SystemID", intSystemID, "LocationCode", strCode))

        ' Both company boxes are cleared rather than left as loaded, and the report must then take
        ' in every company.
        Dim strPrinted As String = PrintReport("&Location Reports", Nothing, Space(0), Space(0))

        Assert.Equal(New String() {"LE-DEFAULT", "LE-EAST", "LE-WEST"}, Listed(strPrinted, "LE-"))
    End Sub

    ' ---- Lists of a company's codes ----

    <Theory>
    <InlineData("&Location Reports", "LocationCodeTable", "LocationCode")>
    <InlineData("&Customer Code List", "CustomerCodeTable", "CustomerCode")>
    <InlineData("&Employee Reports", "EmployeeMasterTable", "EmployeeCode")>
    <InlineData("&Job Code List", "JobCodeTable", "JobCode")>
    <InlineData("Tire &Inventory Reports", "TireInventoryTable", "TireCode")>
    Public Sub ACompanyCodeListPrintsTheCodesOfTheCompaniesInRange(ByVal strMenuItem As String, ByVal strTable As String, ByVal strCodeColumn As String)
        ' One code row per company goes into the case's table. The same "CC-" prefix is reused
        ' across cases because each case writes to a different table.
        ForEachCompany("CC-", Sub(intSystemID, strCode) Add(strTable, "SystemID", intSystemID, strCodeColumn, strCode))

        AssertListsCompaniesInRange(PrintReport(strMenuItem), "CC-")
    End Sub

    ''' <summary>The tire lookups of the tire report browse tires by tire code: the browse list of
    ''' the first tire starts at that tire, not at a unit.</summary>
    <Fact>
    Public Sub TheFirstTireLookupOfTheTireReportBrowsesFromItsTire()
        ' The tire and unit codes are crossed (tire BT-1 sits on unit BT-2, tire BT-2 on unit
        ' BT-1), so a browse keyed on unit code would land on the other tire.
        Add("TireInventoryTable", "SystemID", intCompanies(0), "TireCode", "BT-1", "UnitID", Unit(intCompanies(0), "BT-2"))
        Add("TireInventoryTable", "SystemID", intCompanies(0), "TireCode", "BT-2", "UnitID", Unit(intCompanies(0), "BT-1"))

        PrintReport("Tire &Inventory Reports", Sub(ctl)
                                                   ' The form loads BT-1 as the first tire before the
                                                   ' lookup is opened.
                                                   Assert.Equal("BT-1", ctl("lookFirstCode").Text)
                                                   Using watch As New ModalWatch
                                                       CType(FormSteps.FindControl(ctl("lookFirstCode"), "btnLookup"), Button).PerformClick()
                                                       ' Exactly one modal dialog must have been shown and
                                                       ' closed by the lookup button. The text staying BT-1
                                                       ' shows the browse began at, and returned, that
                                                       ' tire.
                                                       Assert.True(watch.Closed.Count = 1, watch.Shown)
                                                   End Using
                                                   Assert.Equal("BT-1", ctl("lookFirstCode").Text)
                                               End Sub)
    End Sub

    ' ---- Unit reports ----

    <Theory>
    <InlineData("&Unit Master Reports", Nothing)>
    <InlineData("&Parts Lists", Nothing)>
    <InlineData("&Operating Cost Analysis Reports", Nothing)>
    <InlineData("&Unit Cost Analysis Reports", Nothing)>
    <InlineData("&Component Reports", "UnitComponentTable")>
    <InlineData("&License && Permit Lists", "UnitLicenseTable")>
    <InlineData("&Meter Report", "UnitMeterTable")>
    <InlineData("&Picture Lists", "UnitPictureTable")>
    <InlineData("&PM Schedule Reprorts", "UnitPMScheduleTable")>
    <InlineData("&Recurring Charge List", "UnitRecurringChargeTable")>
    <InlineData("&Tickler List", "UnitTicklerTable")>
    <InlineData("Unit Tracker Reports", "TrackerMasterTable")>
    <InlineData("Repair Order Reports", "ROHeaderTable", "DateScheduled")>
    Public Sub AUnitReportPrintsTheUnitsOfTheCompaniesInRange(ByVal strMenuItem As String, ByVal strTable As String, ByVal ParamArray strDateColumns() As String)
        ' Each named date column is set to yesterday. For example, Repair Order Reports adds
        ' "DateScheduled" with yesterday's date, and cases with no date columns pass an empty
        ' array, so only SystemID and UnitID are written.
        AddUnits("UR-", strTable, strDateColumns.SelectMany(Function(strColumn) New Object() {strColumn, Today.AddDays(-1)}).ToArray())

        AssertListsCompaniesInRange(PrintReport(strMenuItem), "UR-")
    End Sub

    <Fact>
    Public Sub ADuePMListPrintsTheDuePMsOfTheUnitsInTheCodeRangeTypedOnItsForm()
        ' Last service 60 days ago on a 30-day interval puts each schedule 30 days past its
        ' interval, for all three companies.
        AddUnits("DP-", "UnitPMScheduleTable", "ServiceDays", 30, "LastDate", Today.AddDays(-60))

        Dim strPrinted As String = PrintReport("&PM Schedule Reprorts", Sub(ctl)
                                                                           ' The report kind is chosen first; the following
                                                                           ' assert requires that this choice leaves both code
                                                                           ' lookups enabled before they are typed into.
                                                                           Choose(ctl, "cmbSelectReport", "DUE PM LIST")
                                                                           Assert.True(ctl("lookFirstCode").Enabled AndAlso ctl("lookLastCode").Enabled)
                                                                           ' Narrowing the code range to DP-EAST alone drops
                                                                           ' DP-DEFAULT, even though its company is inside the
                                                                           ' company range.
                                                                           ctl("lookFirstCode").Text = "DP-EAST"
                                                                           ctl("lookLastCode").Text = "DP-EAST"
                                                                       End Sub)

        Assert.Equal(New String() {"DP-EAST"}, Listed(strPrinted, "DP-"))
    End Sub

    <Fact>
    Public Sub APreTripInspectionListPrintsTheFailedInspectionsOfTheCompaniesInRange()
        ' Failed and passed inspections share the same date and companies, so only the
        ' PassedInspection flag separates what the filter keeps.
        AddUnits("PF-", "PreTripInspectionTable", "InspectionDateTime", Today.AddDays(-1), "PassedInspection", False)
        AddUnits("PP-", "PreTripInspectionTable", "InspectionDateTime", Today.AddDays(-1), "PassedInspection", True)

        Dim strPrinted As String = PrintReport("&Pre Trip Inspection Report", Sub(ctl) Choose(ctl, "cmbFilter", "FAILED INSPECTIONS"))

        AssertListsCompaniesInRange(strPrinted, "PF-")
        Assert.Empty(Listed(strPrinted, "PP-"))
    End Sub

    <Fact>
    Public Sub AWarrantyReportPrintsTheUnitsOfTheCompaniesInRangeWhoseWarrantyEndsToday()
        AddUnits("WT-", Nothing)
        ' Only the WT- units get today as warranty end, with the date passed as a parameter. The
        ' WL- units are added afterwards and are not touched by this update.
        Dim cmd As New SqlCommand("UPDATE UnitMasterTable SET WarrantyEndDate = @Today WHERE UnitCode LIKE 'WT-%'", cn)
        cmd.Parameters.AddWithValue("@Today", Today)
        cmd.ExecuteNonQuery()
        ' These units keep whatever warranty end they were created with and must not appear on the
        ' report.
        AddUnits("WL-", Nothing)

        Dim strPrinted As String = PrintReport("Unit &Warranty Reports")

        AssertListsCompaniesInRange(strPrinted, "WT-")
        Assert.Empty(Listed(strPrinted, "WL-"))
    End Sub

    ' ---- Repair order and fluid reports ----

    ''' <summary>A unit of each company with a closed repair order completed yesterday (or at the
    ''' given time), one repair line, and on it a part from inventory with its tax.</summary>
    Private Sub AddClosedRepairOrders(ByVal strPrefix As String, Optional ByVal dCompleted As Date = Nothing)
        ' Builds the chain order, repair line, inventory part. Department, tax, repair, assembly,
        ' cost and inventory keys all point at row 1, which must already exist.
        ForEachCompany(strPrefix, Sub(intSystemID, strCode)
                                      Dim intUnit As Integer = Unit(intSystemID, strCode)
                                      ' An unset Date is Date.MinValue, so passing nothing (or
                                      ' MinValue itself) means completed yesterday.
                                      Dim intRO As Integer = Add("ROHeaderTable", "SystemID", intSystemID, "UnitID", intUnit, "Status", "CLOSED", "DateCompleted", If(dCompleted = Nothing, Today.AddDays(-1), dCompleted), "DepartmentID", 1, "TaxID", 1)
                                      Dim intLine As Integer = Add("RODetailTable", "ROHeaderID", intRO, "RepairID", 1, "AssemblyID", 1, "CostID", 1)
                                      ' The part line has quantity 2 at cost 5 with tax 1, giving
                                      ' the cost and tax reports something to total.
                                      Add("ROInventoryPartsTable", "RODetailID", intLine, "InventoryID", 1, "ROQty", 2, "ROCost", 5, "ROTax", 1)
                                  End Sub)
    End Sub

    <Theory>
    <InlineData("&Maintenance Analysis Reports")>
    <InlineData("&Part Usage Report")>
    <InlineData("&Sales Tax Report")>
    <InlineData("Unit &Maintenance Record")>
    Public Sub ARepairCostReportPrintsTheClosedOrdersOfTheCompaniesInRange(ByVal strMenuItem As String)
        ' The four cost reports of this theory read the same closed orders, so one setup serves
        ' each case.
        AddClosedRepairOrders("RC-")

        AssertListsCompaniesInRange(PrintReport(strMenuItem), "RC-")
    End Sub

    ''' <summary>The record reaches to the end of the form's last date, today.</summary>
    <Fact>
    Public Sub AMaintenanceRecordPrintsTheOrdersCompletedOnItsLastDate()
        ' Completion at one hour past midnight today: a last date that stopped at the start of
        ' today would leave these orders out.
        AddClosedRepairOrders("RL-", Today.AddHours(1))

        AssertListsCompaniesInRange(PrintReport("Unit &Maintenance Record"), "RL-")
    End Sub

    ''' <summary>A repair order with no repair lines yet is still an order of the list.</summary>
    <Fact>
    Public Sub ASummaryRepairOrderListPrintsTheOrdersWithoutRepairLines()
        ' Only headers are inserted, with no RODetailTable rows, so a list that joined through
        ' repair lines would show nothing.
        AddUnits("RN-", "ROHeaderTable", "DateScheduled", Today.AddDays(-1), "DepartmentID", 1, "LocationID", 1, "EmployeeID", 1, "TaxID", 1)

        AssertListsCompaniesInRange(PrintReport("Repair Order Reports", Sub(ctl) Choose(ctl, "cmbTypeReport", "SUMMARY RO LIST")), "RN-")
    End Sub

    <Fact>
    Public Sub AFluidTicketListPrintsTheTicketsOfTheCompaniesInRange()
        ' The ticket's tank, vendor, fluid type, tax, department and employee keys all point at
        ' row 1.
        AddUnits("FT-", "FluidTicketEntryTable", "ReadingDate", Today.AddDays(-1), "TankID", 1, "VendorID", 1, "TypeFluidID", 1, "TaxID", 1, "DepartmentID", 1, "EmployeeID", 1)

        AssertListsCompaniesInRange(PrintReport("Fluid Ticket Reports"), "FT-")
    End Sub

    <Fact>
    Public Sub APayrollTimeListPrintsTheEmployeesOfTheCompaniesInRange()
        ForEachCompany("PT-", Sub(intSystemID, strCode)
                                  ' A new employee per company, coded PT-company; the report's
                                  ' listed code is the employee code.
                                  Dim intEmployee As Integer = Add("EmployeeMasterTable", "SystemID", intSystemID, "EmployeeCode", strCode)
                                  ' A 40-hour period from seven days ago to yesterday, so it lies
                                  ' before today.
                                  Add("PayRollTimeTable", "SystemID", intSystemID, "EmployeeID", intEmployee, "BeginningDate", Today.AddDays(-7), "EndingDate", Today.AddDays(-1), "Hours", 40)
                              End Sub)

        AssertListsCompaniesInRange(PrintReport("&Employee Time && Productivity Reports"), "PT-")
    End Sub

    <Fact>
    Public Sub ATimeTrackerListByTrackDatePrintsTheTimeOfTheCompaniesInRange()
        ' Each company's employee gets one tracked entry yesterday with reason row 1.
        ForEachCompany("TT-", Sub(intSystemID, strCode)
                                  Dim intEmployee As Integer = Add("EmployeeMasterTable", "SystemID", intSystemID, "EmployeeCode", strCode)
                                  Add("TimeTrackerTable", "SystemID", intSystemID, "EmployeeID", intEmployee, "ReasonID", 1, "TrackDate", Today.AddDays(-1), "TrackTime", 2)
                              End Sub)

        Dim strPrinted As String = PrintReport("&Employee Time && Productivity Reports", Sub(ctl)
                                                                                            Choose(ctl, "cmbTypeReport", "TIME TRACKER LIST")
                                                                                            Choose(ctl, "cmbSortOrder", "TRACK DATE")
                                                                                        End Sub)

        ' The heading must name both the chosen report kind and the chosen sort order.
        Assert.Contains("TIME TRACKER LIST BY TRACK DATE", strPrinted)
        AssertListsCompaniesInRange(strPrinted, "TT-")
    End Sub

    ' ---- Inventory reports ----

    ''' <summary>The valuation by location ranges the bin/shelf codes, as the physical inventory does.</summary>
    <Fact>
    Public Sub AnInventoryValuationByLocationPrintsTheStockOfTheCompaniesInRange()
        ' A single bin/shelf row is added without a company and shared by all three stock rows.
        Dim intBin As Integer = Add("BinShelfCodeTable", "BinShelfCode", "ZZ-BIN")
        ForEachCompany("IM-", Sub(intSystemID, strCode)
                                  Dim intLocation As Integer = Add("LocationCodeTable", "SystemID", intSystemID, "LocationCode", strCode)
                                  ' Each company's stock sits at its own location coded
                                  ' IM-company, with three on hand, so the valuation has a
                                  ' quantity to price.
                                  Add("InventoryMasterTable", "SystemID", intSystemID, "PartID", 1, "LocationID", intLocation, "BinShelfID", intBin, "QtyOnHand", 3, "PrimaryVendorID", 1, "AlternateVendorID", 1)
                              End Sub)

        Dim strPrinted As String = PrintReport("Inventory Master Reports", Sub(ctl) Choose(ctl, "cmbSelectReport", "INVENTORY VALUATION REPORT"))

        ' The title shows the valuation was produced in its by-location form.
        Assert.Contains("INVENTORY VALUATION REPORT BY LOCATION CODE", strPrinted)
        AssertListsCompaniesInRange(strPrinted, "IM-")
    End Sub

    <Fact>
    Public Sub AnInventoryTransactionListPrintsTheAdjustmentsOfTheCompaniesInRange()
        ForEachCompany("IT-", Sub(intSystemID, strCode)
                                  Dim intLocation As Integer = Add("LocationCodeTable", "SystemID", intSystemID, "LocationCode", strCode)
                                  Dim intStock As Integer = Add("InventoryMasterTable", "SystemID", intSystemID, "PartID", 1, "LocationID", intLocation)
                                  ' Each stock row gets one adjustment dated yesterday.
                                  Add("InventoryTransactionTable", "SystemID", intSystemID, "InventoryID", intStock, "Source", "ADJUSTMENT", "TranDate", Today.AddDays(-1))
                              End Sub)

        AssertListsCompaniesInRange(PrintReport("Inventory Transaction Reports"), "IT-")
    End Sub

    ''' <summary>Inventory documents: a header of each company at a location coded prefix-company,
    ''' with one line of stock row 1.</summary>
    <Theory>
    <InlineData("&Adjustment Reports", "AdjustmentHeaderTable", "AdjustmentDetailTable", "LocationID")>
    <InlineData("&Return  Reports", "ReturnHeaderTable", "ReturnDetailTable", "LocationID", "VendorID", 1)>
    <InlineData("&Supplies Reports", "SuppliesHeaderTable", "SuppliesDetailTable", "LocationID")>
    <InlineData("&Transfer Reports", "TransferHeaderTable", "TransferDetailTable", "FromLocationID")>
    <InlineData("&Quick Receipt Inventory Reports", "ReceiveInventoryHeaderTable", "ReceiveInventoryDetailTable", "LocationID", "VendorID", 1, "ReceiptDate", "2000-01-03")>
    <InlineData("&Purchase Order Reports", "POHeaderTable", "PODetailTable", "LocationID", "VendorID", 1, "Status", "ISSUED")>
    Public Sub AnInventoryDocumentListPrintsTheDocumentsOfTheCompaniesInRange(ByVal strMenuItem As String, ByVal strHeader As String, ByVal strDetail As String, ByVal strLocationColumn As String, ByVal ParamArray objHeaderPairs() As Object)
        ' The header's key column is derived from its table name, for example
        ' "AdjustmentHeaderTable" becomes "AdjustmentHeaderID". The detail row links back through
        ' that column.
        Dim strHeaderKey As String = strHeader.Replace("Table", "ID")
        ForEachCompany("ID-", Sub(intSystemID, strCode)
                                  Dim intLocation As Integer = Add("LocationCodeTable", "SystemID", intSystemID, "LocationCode", strCode)
                                  ' The location goes into the case's own column (FromLocationID
                                  ' for transfers), followed by any header pairs from the case,
                                  ' such as VendorID 1 or Status ISSUED.
                                  Dim intHeader As Integer = Add(strHeader, New Object() {"SystemID", intSystemID, strLocationColumn, intLocation}.Concat(objHeaderPairs).ToArray())
                                  ' Transfer lines are added with only their header key. Every
                                  ' other detail line also points at stock row 1.
                                  If strDetail = "TransferDetailTable" Then
                                      Add(strDetail, strHeaderKey, intHeader)
                                  Else
                                      Add(strDetail, strHeaderKey, intHeader, "InventoryID", 1)
                                  End If
                              End Sub)

        AssertListsCompaniesInRange(PrintReport(strMenuItem), "ID-")
    End Sub

    <Fact>
    Public Sub AnInvoiceListPrintsTheInvoicesOfTheCompaniesInRange()
        ' Builds the full purchase chain: closed PO, PO line, receipt of the PO, receipt line for
        ' that PO line, and an invoice with one line for that receipt line, each linked by the key
        ' returned from the previous insert.
        ForEachCompany("IV-", Sub(intSystemID, strCode)
                                  Dim intLocation As Integer = Add("LocationCodeTable", "SystemID", intSystemID, "LocationCode", strCode)
                                  Dim intPO As Integer = Add("POHeaderTable", "SystemID", intSystemID, "LocationID", intLocation, "VendorID", 1, "Status", "CLOSED")
                                  Dim intPOLine As Integer = Add("PODetailTable", "POHeaderID", intPO, "InventoryID", 1)
                                  Dim intReceipt As Integer = Add("ReceivePOHeaderTable", "SystemID", intSystemID, "POHeaderID", intPO)
                                  Dim intReceiptLine As Integer = Add("ReceivePODetailTable", "ReceivePOHeaderID", intReceipt, "PODetailID", intPOLine)
                                  Dim intInvoice As Integer = Add("InvoiceHeaderTable", "SystemID", intSystemID, "POHeaderID", intPO, "ReceivePOHeaderID", intReceipt, "TermsID", 1)
                                  Add("InvoiceDetailTable", "InvoiceHeaderID", intInvoice, "ReceivePODetailID", intReceiptLine)
                              End Sub)

        AssertListsCompaniesInRange(PrintReport("&Invoice Reports"), "IV-")
    End Sub

    ' ---- Lists of the codes all companies share ----

    ''' <summary>
    ''' The lists of the codes every company shares (those frmMasterTableReports shows under their
    ''' titles, and the part, repair and vendor code lists): their tables have no company, so a list
    ''' holds the active codes of its code range whatever the company range.
    ''' </summary>
    <Theory>
    <InlineData("&Assembly Code List", "AssemblyCodeTable", "AssemblyCode")>
    <InlineData("&Bin Shelf Code List", "BinShelfCodeTable", "BinShelfCode")>
    <InlineData("&Category Code List", "CategoryCodeTable", "CategoryCode")>
    <InlineData("&Class Code List", "ClassCodeTable", "ClassCode")>
    <InlineData("&Component Code List", "ComponentCodeTable", "ComponentCode")>
    <InlineData("&Cost Code List", "CostCodeTable", "CostCode")>
    <InlineData("&Department Code List", "DepartmentCodeTable", "DepartmentCode")>
    <InlineData("&License Code List", "LicenseTypeCodeTable", "LicenseTypeCode")>
    <InlineData("&Manufacturer Code List", "ManufacturerCodeTable", "ManufacturerCode")>
    <InlineData("&Model Code List", "ModelCodeTable", "ModelCode")>
    <InlineData("PM Group Code List", "PMGroupCodeTable", "PMGroupCode")>
    <InlineData("&Price Level List", "PriceLevelTable", "PriceCode")>
    <InlineData("&Reason Code List", "ReasonCodeTable", "ReasonCode")>
    <InlineData("&Tax Code List", "TaxCodeTable", "TaxCode")>
    <InlineData("&Terms Code List", "TermsCodeTable", "TermsCode")>
    <InlineData("Tire &Definition List", "TireDefinitionCodeTable", "TireDefinitionCode")>
    <InlineData("Tire &Location List", "TireLocationTable", "TireLocationCode")>
    <InlineData("Tire &Manufacturer List", "TireManufacturerCodeTable", "TireManufacturerCode")>
    <InlineData("&Other Code List", "TrackerOtherCodeTable", "TrackerOtherCode")>
    <InlineData("&Type Fluid List", "TypeFluidCodeTable", "TypeFluidCode")>
    <InlineData("&Unit Status List", "UnitStatusCodeTable", "UnitStatusCode")>
    <InlineData("&Part Code Reports", "PartCodeTable", "PartCode")>
    <InlineData("&Repair Code Reports", "RepairCodeTable", "RepairCode")>
    <InlineData("&Vendor Code List", "VendorCodeTable", "VendorCode")>
    Public Sub ASharedCodeListPrintsTheActiveCodesOfItsCodeRange(ByVal strMenuItem As String, ByVal strTable As String, ByVal strCodeColumn As String)
        ' Four codes, of which only SC-B is inactive. The range SC-A..SC-C drops SC-D by code and
        ' SC-B by Active, leaving SC-A and SC-C.
        For Each strCode As String In New String() {"SC-A", "SC-B", "SC-C", "SC-D"}
            Add(strTable, strCodeColumn, strCode, "Active", strCode <> "SC-B")
        Next

        Dim strPrinted As String = PrintReport(strMenuItem, Sub(ctl)
                                                                ctl("lookFirstCode").Text = "SC-A"
                                                                ctl("lookLastCode").Text = "SC-C"
                                                            End Sub)

        ' These tables have no company, and the default company range DEFAULT..EAST still applies,
        ' yet both codes must be listed.
        Assert.Equal(New String() {"SC-A", "SC-C"}, Listed(strPrinted, "SC-"))
    End Sub

    <Fact>
    Public Sub APMGroupScheduleListPrintsTheRepairsOfTheGroupsInItsCodeRange()
        For Each strGroup As String In New String() {"GS-A", "GS-B"}
            ' Each group gets one schedule row for a repair coded GR-group, the repair row being
            ' inserted inline.
            Dim intGroup As Integer = Add("PMGroupCodeTable", "PMGroupCode", strGroup)
            Add("PMGroupScheduleTable", "PMGroupID", intGroup, "RepairID", Add("RepairCodeTable", "RepairCode", "GR-" & strGroup))
        Next

        Dim strPrinted As String = PrintReport("PM Group Schedule List", Sub(ctl)
                                                                            ctl("lookFirstCode").Text = "GS-A"
                                                                            ctl("lookLastCode").Text = "GS-A"
                                                                        End Sub)

        ' Only GS-A's repair appears, because the code range here is groups and not repairs.
        Assert.Equal(New String() {"GR-GS-A"}, Listed(strPrinted, "GR-"))
    End Sub

    <Fact>
    Public Sub ASecurityListPrintsThePermissionsOfTheUsersInItsCodeRange()
        For Each strUser As String In New String() {"SU-A", "SU-B"}
            ' Both users belong to EAST, and each gets one permission item and one report item
            ' tagged with the user name.
            Dim intUser As Integer = Add("SecurityCodeTable", "SystemID", intCompanies(1), "UserName", strUser)
            Add("SecurityPermissionTable", "SecurityID", intUser, "SecurityItem", "SI-" & strUser)
            Add("SecurityReportsTable", "SecurityID", intUser, "SecurityItem", "SR-" & strUser)
        Next

        Dim strPrinted As String = PrintReport("&Security List", Sub(ctl)
                                                                    ctl("lookFirstCode").Text = "SU-B"
                                                                    ctl("lookLastCode").Text = "SU-B"
                                                                End Sub)

        ' Only user SU-B's two items appear: one from its permissions and one from its reports.
        Assert.Equal(New String() {"SI-SU-B", "SR-SU-B"}, Listed(strPrinted, "SI-").Concat(Listed(strPrinted, "SR-")).ToArray())
    End Sub

    ''' <summary>Tanks and unit statistics carry a company, but their lists never asked for one: they
    ''' hold every company's rows in the code range.</summary>
    <Fact>
    Public Sub ATankCodeListPrintsTheActiveTanksOfItsCodeRange()
        ' TK-EAST is inactive. The report must drop it while keeping TK-WEST, whose company lies
        ' outside the range DEFAULT..EAST.
        ForEachCompany("TK-", Sub(intSystemID, strCode) Add("TankCodeTable", "SystemID", intSystemID, "TankCode", strCode, "TypeFluidID", 1, "InventoryID", 1, "Active", strCode <> "TK-EAST"))

        Dim strPrinted As String = PrintReport("&Tank Code List", Sub(ctl)
                                                                     ctl("lookFirstCode").Text = "TK-DEFAULT"
                                                                     ctl("lookLastCode").Text = "TK-WEST"
                                                                 End Sub)

        ' WEST is listed despite the company range, and EAST is missing only because it is
        ' inactive.
        Assert.Equal(New String() {"TK-DEFAULT", "TK-WEST"}, Listed(strPrinted, "TK-"))
    End Sub

    <Fact>
    Public Sub AUnitStatisticsReportPrintsTheStatisticsOfTheUnitsInItsCodeRange()
        ' One statistics row dated yesterday for each company's unit.
        AddUnits("US-", "UnitStatisticsTable", "StatDate", Today.AddDays(-1))

        Dim strPrinted As String = PrintReport("&Statistics Report", Sub(ctl)
                                                                        ctl("lookFirstCode").Text = "US-EAST"
                                                                        ctl("lookLastCode").Text = "US-WEST"
                                                                    End Sub)

        ' US-WEST is listed although WEST is outside the company range, and US-DEFAULT is left out
        ' by the code range alone.
        Assert.Equal(New String() {"US-EAST", "US-WEST"}, Listed(strPrinted, "US-"))
    End Sub
End Class
