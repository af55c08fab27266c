Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' The unit tracker, security and system control screens of 013 TordaNo, opened the way NorbeVan's
''' frmMain.CreateForm opens them, driven through their controls and toolbar, checked in the
''' database, in the code that reads what they save, and in what they print through the Crystal
''' Reports stand-in.
''' </summary>
Public Class TrackerSecurityFormTests
    Implements IClassFixture(Of TestDatabase), IClassFixture(Of ProgramDatabase)

    ''' <summary>
    ''' cn is the TestDatabase connection every screen and table object in these tests works
    ''' against.
    ''' </summary>
    Private ReadOnly cn As SqlConnection
    ''' <summary>
    ''' cnProgram is the ProgramDatabase connection. Only the main-window test uses it, to write the
    ''' signed-on user's rights rows there.
    ''' </summary>
    Private ReadOnly cnProgram As SqlConnection

    ''' <summary>
    ''' Both databases are class fixtures, each created once by xUnit for the class and passed to
    ''' every test instance.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase, ByVal dbProgram As ProgramDatabase)
        cn = db.Connection
        cnProgram = dbProgram.Connection
    End Sub

    <Fact>
    Public Sub TheTrackerMasterFindsAUnitKeepsItsRateAndWillNotMoveItNowhere()
        ' Each unit gets its tracker row through AddUnit. VAN 2 is then given an hourly rate of 12
        ' in SQL, so the test can show that a save from the form leaves a field it was not asked
        ' to change alone.
        AddUnit("VAN 1")
        AddUnit("VAN 2")
        Exec("UPDATE TrackerMasterTable SET HourlyRate = 12 WHERE UnitID = " & UnitID("VAN 2"))
        Dim frmParent As Form = Nothing
        Using watch As New ModalWatch
            ' The watch is created before the form is opened, so any message raised while the form
            ' loads is caught as well.
            Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmTrackerMasterTable, "Tracker Master Table", frmParent, bHasTracker:=True)
            Try
                Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
                ' Typing VAN 2 as the criteria and loading brings that unit's tracker row onto the
                ' form, shown in txtUnitID.
                FindControl(tbMain, "txtCriteria").Text = "VAN 2"
                CType(FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()
                Assert.Equal("VAN 2", FindControl(frm, "txtUnitID").Text)
                ' New and Delete are off: tracker rows are created with their unit, as AddUnit
                ' does, so this screen neither adds nor removes them.
                Assert.False(tbMain.NewButtonEnabled)
                Assert.False(tbMain.DeleteButtonEnabled)
                ' Its charges looked at, as a user does, before the edit.
                CType(FindControl(frm, "TabControl1"), TabControl).SelectedIndex = 1
                ' DoEvents lets the tab switch finish, so the controls on the charges tab exist
                ' before they are typed into.
                Application.DoEvents()

                ' The third argument makes ClickToolbar assert that the button is enabled before
                ' clicking it; true means it must be offered.
                ClickToolbar(tbMain, "cmdEdit", True)
                FindControl(frm, "numDailyRate").Text = "80"
                FindControl(frm, "txtComments").Text = "SPARE"
                ClickToolbar(tbMain, "cmdSave", True)
                ' Reading back from the table: DailyRate 80 and Comments SPARE were saved, and
                ' HourlyRate is still the 12 set in SQL above.
                Assert.Equal(80D, CDec(Scalar("SELECT DailyRate FROM TrackerMasterTable WHERE UnitID = " & UnitID("VAN 2"))))
                Assert.Equal(12D, CDec(Scalar("SELECT HourlyRate FROM TrackerMasterTable WHERE UnitID = " & UnitID("VAN 2"))))
                Assert.Equal("SPARE", Scalar("SELECT Comments FROM TrackerMasterTable WHERE UnitID = " & UnitID("VAN 2")))

                ' Special without a new location: refused with its message, nothing written.
                ClickToolbar(tbMain, "cmdSpecial", True)
                ' Shown holds the refusal text. A count of zero history rows for VAN 2 shows the
                ' refused move wrote nothing.
                Assert.Contains("You must enter a valid New Location!", watch.Shown)
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM TrackerHistoryTable WHERE UnitID = " & UnitID("VAN 2"))))

                ' Unit Tracker Reports, as its menu item opens it: where every unit is.
                Dim strPrinted As String = PrintListReport(New FWReportForms.frmUnitTrackerReports, "Unit Tracker Reports", Sub(colChoices) Return)
                Assert.Contains("SUMMARY TRACKER LOCATION LIST", strPrinted)
                Assert.Contains("VAN 1", strPrinted)
                Assert.Contains("VAN 2", strPrinted)
                ' The revenue of today alone: the periods still open are in it.
                strPrinted = PrintListReport(New FWReportForms.frmUnitTrackerReports, "Unit Tracker Reports",
                                             Sub(colChoices)
                                                 ' Report type, level and first date are found by
                                                 ' control name among all the report form's controls.
                                                 ' Single fails the test if a name is missing or
                                                 ' appears twice.
                                                 CType(colChoices.Single(Function(c) c.Name = "cmbTypeReport"), ComboBox).SelectedItem = "TRACKER REVENUE REPORT"
                                                 CType(colChoices.Single(Function(c) c.Name = "cmbReportLevel"), ComboBox).SelectedItem = "DETAIL REPORT"
                                                 colChoices.Single(Function(c) c.Name = "dFirstDate").Text = Today.ToShortDateString
                                             End Sub)
                Assert.Contains("DETAIL TRACKER REVENUE REPORT", strPrinted)
                Assert.Contains("VAN 1", strPrinted)
            Finally
                frmParent.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Out to a customer puts a unit on rent; back in to the garage takes it off. Each move closes
    ''' the period at the old place into the history, and the rental period's charge (two days at the
    ''' daily rate) goes to the unit's statistics for the month it ended.
    ''' </summary>
    <Fact>
    Public Sub MovingAUnitOutAndBackInBillsTheRentalToItsHistoryAndStatistics()
        ' The daily rate of 80 is what the two-day rental is billed at: 2 × 80 = 160, the Revenue
        ' asserted in UnitStatisticsTable below.
        Dim intUnitID As Integer = AddUnit("TRAILER 9")
        Exec("UPDATE TrackerMasterTable SET DailyRate = 80 WHERE UnitID = " & intUnitID)
        ' The customer and location codes are inserted so the Change Location lookup can find ACME
        ' and YARD by code.
        Exec("INSERT INTO CustomerCodeTable (SystemID, CustomerCode) VALUES (1, 'ACME')")
        Exec("INSERT INTO LocationCodeTable (SystemID, LocationCode) VALUES (1, 'YARD')")
        ' datOut is tomorrow at 08:00. The return is at datOut plus two days, the same hour, so
        ' the rental spans exactly two days.
        Dim datOut As Date = Today.AddDays(1).AddHours(8)
        Dim frmParent As Form = Nothing
        Using watch As New ModalWatch
            Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmTrackerMasterTable, "Tracker Master Table", frmParent, bHasTracker:=True)
            Try
                Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
                FindControl(tbMain, "txtCriteria").Text = "TRAILER 9"
                CType(FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()

                ' First move: out to customer ACME at odometer 1200. No message may appear, and
                ' the form then shows the customer location with On Rent ticked.
                Move(frm, "CUSTOMER", "ACME", datOut, 1200)
                Assert.True(watch.Shown Is Nothing, watch.Shown)
                Assert.Equal("CUSTOMER", FindControl(frm, "txtLocationType").Text)
                Assert.Equal("ACME", FindControl(frm, "txtCustomerCode").Text)
                Assert.True(CType(FindControl(frm, "chkOnRent"), CheckBox).Checked)

                ' Second move: back to garage YARD two days later at odometer 1450. This closes
                ' the rental period.
                Move(frm, "GARAGE", "YARD", datOut.AddDays(2), 1450)
                Assert.True(watch.Shown Is Nothing, watch.Shown)
            Finally
                frmParent.Close()
            End Try
        End Using

        ' The master row is joined to LocationCodeTable to read the current location by code. Its
        ' StartOdometer of 1450 is the reading the latest move began the new period with.
        Dim dtMaster As DataTable = Table("SELECT TrackerMasterTable.LocationType, TrackerMasterTable.OnRent, TrackerMasterTable.StartOdometer, LocationCodeTable.LocationCode FROM TrackerMasterTable INNER JOIN LocationCodeTable ON TrackerMasterTable.LocationID = LocationCodeTable.LocationID WHERE UnitID = " & intUnitID)
        Assert.Equal("GARAGE", dtMaster.Rows(0)("LocationType"))
        Assert.False(CBool(dtMaster.Rows(0)("OnRent")))
        Assert.Equal("YARD", dtMaster.Rows(0)("LocationCode"))
        Assert.Equal(1450D, CDec(dtMaster.Rows(0)("StartOdometer")))

        ' Ordered by StopDateTime, row 0 is the period before the move out. It ends at datOut and
        ' is not on rent. Row 1 is the rental: CUSTOMER, on rent, 2 days, odometer 1200 to 1450.
        Dim dtHistory As DataTable = Table("SELECT LocationType, OnRent, TotalDays, StartOdometer, StopOdometer, StopDateTime FROM TrackerHistoryTable WHERE UnitID = " & intUnitID & " ORDER BY StopDateTime")
        Assert.Equal(2, dtHistory.Rows.Count)
        Assert.False(CBool(dtHistory.Rows(0)("OnRent")))
        Assert.Equal(datOut, CDate(dtHistory.Rows(0)("StopDateTime")))
        Assert.Equal("CUSTOMER", dtHistory.Rows(1)("LocationType"))
        Assert.True(CBool(dtHistory.Rows(1)("OnRent")))
        Assert.Equal(2, CInt(dtHistory.Rows(1)("TotalDays")))
        Assert.Equal(1200D, CDec(dtHistory.Rows(1)("StartOdometer")))
        Assert.Equal(1450D, CDec(dtHistory.Rows(1)("StopOdometer")))

        ' There is a single statistics row with revenue 160. It is dated the first day of the
        ' month in which the rental ended, datOut plus two days, not the month it began.
        Dim dtStats As DataTable = Table("SELECT StatDate, Revenue FROM UnitStatisticsTable WHERE UnitID = " & intUnitID)
        Assert.Equal(1, dtStats.Rows.Count)
        Assert.Equal(160D, CDec(dtStats.Rows(0)("Revenue")))
        Assert.Equal(New Date(datOut.AddDays(2).Year, datOut.AddDays(2).Month, 1), CDate(dtStats.Rows(0)("StatDate")))
    End Sub

    <Fact>
    Public Sub TheTrackerHistoryFindsARentalByCustomerAndRepricesACorrectedCount()
        Dim intUnitID As Integer = AddUnit("TRUCK 12")
        Exec("INSERT INTO CustomerCodeTable (SystemID, CustomerCode) VALUES (1, 'BETA CO')")
        ' Out for three days at 50 a day and back in, as the tracker master's moves write it.
        Dim clsMaster As New GarroRo.clsTrackerMasterTable
        clsMaster.SQLConnection = cn
        clsMaster.SystemID = 1
        clsMaster.InitializeClass()
        ' An EXACT search on the unit code loads TRUCK 12's tracker row into clsMaster. The daily
        ' rate of 50 is then set on the object before the moves price their periods.
        clsMaster.TypeSearch = "EXACT"
        clsMaster.Criteria = "TRUCK 12"
        clsMaster.LoadRecordSet(FWShared.eLookType.eBrowse)
        clsMaster.fldSngDailyRate = 50
        Dim datOut As Date = Today.AddDays(1).AddHours(9)
        ' Each anonymous object is one move. The first uses the customer's ID looked up by code,
        ' the second the garage ID 1.
        For Each objMove In {New With {.Type = "CUSTOMER", .ID = CInt(Scalar("SELECT CustomerID FROM CustomerCodeTable WHERE CustomerCode = 'BETA CO'")), .At = datOut, .Odometer = 2000},
                             New With {.Type = "GARAGE", .ID = 1, .At = datOut.AddDays(3), .Odometer = 2200}}
            ' The loop sets the stop fields and the new location, then CreateRevenueRecord writes
            ' the history row. The meters are derived from the odometer, hour meter ÷ 10 and other
            ' meter ÷ 100, so 2200 gives the 220 and 22 checked on the form.
            clsMaster.fldDStopDateTime = objMove.At
            clsMaster.fldSngStopOdometer = objMove.Odometer
            clsMaster.fldsngStopHourMeter = objMove.Odometer / 10
            clsMaster.fldSngStopOtherMeter = objMove.Odometer / 100
            clsMaster.fldStrNewLocationType = objMove.Type
            clsMaster.fldIntNewSelectedID = objMove.ID
            clsMaster.CreateRevenueRecord()
        Next

        Dim frmParent As Form = Nothing
        Using watch As New ModalWatch
            Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmTrackerHistoryTable, "Tracker History Table", frmParent, bHasTracker:=True)
            Try
                Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
                ' With the sort order set to customer code, the criteria BETA CO is matched
                ' against the customer, which finds the rental row for TRUCK 12.
                CType(FindControl(tbMain, "cmbSortOrder"), ComboBox).SelectedItem = GarroRo.clsTrackerHistoryTable.sortCustomerCode
                FindControl(tbMain, "txtCriteria").Text = "BETA CO"
                CType(FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()
                Assert.Equal("TRUCK 12", FindControl(frm, "txtUnitID").Text)
                Assert.Equal("BETA CO", FindControl(frm, "txtCustomerCode").Text)
                ' Its charges looked at, as a user does.
                CType(FindControl(frm, "TabControl1"), TabControl).SelectedIndex = 1
                Application.DoEvents()
                ' The rental shows three days, priced at 3 × 50 = 150 net cost.
                Assert.Equal(3D, CType(FindControl(frm, "numTotalDays"), FWControls.FWNumber).Value)
                Assert.Equal(150D, CType(FindControl(frm, "numNetCost"), FWControls.FWNumber).Value)
                Assert.Equal({2200D, 220D, 22D}, {"numStopOdometer", "numStopHourMeter", "numStopOtherMeter"}.Select(Function(n) CType(FindControl(frm, n), FWControls.FWNumber).Value))
                ' The history is written by the moves: it is corrected here, never added to or cut.
                Assert.False(tbMain.NewButtonEnabled)
                Assert.False(tbMain.DeleteButtonEnabled)

                ClickToolbar(tbMain, "cmdEdit", True)
                ' Correcting the days to 2 reprices the period on save: 2 × 50 = 100, which
                ' numNetCost shows afterwards.
                FindControl(frm, "numTotalDays").Text = "2"
                FindControl(frm, "txtComments").Text = "RETURNED EARLY"
                ClickToolbar(tbMain, "cmdSave", True)
                Assert.True(watch.Shown Is Nothing, watch.Shown)
                Assert.Equal(100D, CType(FindControl(frm, "numNetCost"), FWControls.FWNumber).Value)
                Dim dtHistory As DataTable = Table("SELECT TotalDays, Comments FROM TrackerHistoryTable WHERE UnitID = " & intUnitID & " ORDER BY StopDateTime")
                ' Row 0, the period before the rental, keeps its comments. Only row 1 took the new
                ' day count and comment.
                Assert.Equal("", dtHistory.Rows(0)("Comments"))
                Assert.Equal(2, CInt(dtHistory.Rows(1)("TotalDays")))
                Assert.Equal("RETURNED EARLY", dtHistory.Rows(1)("Comments"))

                ' Print from this screen yields the detail unit revenue report for the loaded
                ' unit.
                Dim strPrinted As String = Print(tbMain)
                Assert.Contains("DETAIL UNIT REVENUE REPORT", strPrinted)
                Assert.Contains("TRUCK 12", strPrinted)
            Finally
                frmParent.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A user added on the security screen gets every right, which its grids then change; the user
    ''' and the rights are listed on the Security List and deleted together.
    ''' </summary>
    <Fact>
    Public Sub TheSecurityScreenGivesANewUserEveryRightAndTakesAwayTheOnesUnticked()
        ' intClerk is declared outside the Try so the rights checks after the form is closed can
        ' still use it.
        Dim intClerk As Integer
        Dim frmParent As Form = Nothing
        Using watch As New ModalWatch
            Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmSecurityTable, "Security Master Table", frmParent, bHasTracker:=True)
            Try
                Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
                ' A user without a name is refused with its message.
                ClickToolbar(tbMain, "cmdNew", True)
                ClickToolbar(tbMain, "cmdSave", True)
                Assert.Contains("You must enter a valid User Name!", watch.Shown)
                Assert.Equal(FWShared.eFormMode.AddMode, CType(frm.FormMode, FWShared.eFormMode))
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM SecurityCodeTable")))
                ' The refusal text is kept so a later save can be shown to raise no new message:
                ' Shown still equals it.
                Dim strRefused As String = watch.Shown

                For Each strUser As String In {"CLERK", "MANAGER"}
                    ' A refused save leaves the form in add mode. New is clicked only after a save
                    ' has taken the form out of it.
                    If frm.FormMode <> FWShared.eFormMode.AddMode Then ClickToolbar(tbMain, "cmdNew", True)
                    FindControl(frm, "txtUserName").Text = strUser
                    ' Each password is the first three letters plus 1: CLERK gives CLE1 and
                    ' MANAGER gives MAN1.
                    FindControl(frm, "txtPassword").Text = strUser.Substring(0, 3) & "1"
                    ClickToolbar(tbMain, "cmdSave", True)
                Next
                intClerk = CInt(Scalar("SELECT SecurityID FROM SecurityCodeTable WHERE UserName = 'CLERK'"))
                Dim intManager As Integer = CInt(Scalar("SELECT SecurityID FROM SecurityCodeTable WHERE UserName = 'MANAGER'"))
                ' One granted row for each item each rights class lists.
                For Each objRights In {New With {.Table = "SecurityPermissionTable", .Items = Listed(New GarroRo.clsSecurityPermissionTable, Function(c) c.colSecurityItems)},
                                       New With {.Table = "SecurityReportsTable", .Items = Listed(New GarroRo.clsSecurityReportsTable, Function(c) c.colSecurityItems)},
                                       New With {.Table = "SecurityUtilitiesTable", .Items = Listed(New GarroRo.clsSecurityUtilitiesTable, Function(c) c.colSecurityItems)},
                                       New With {.Table = "SecurityOtherTable", .Items = Listed(New GarroRo.clsSecurityOtherTable, Function(c) c.colSecurityItems)}}
                    ' For each of the four rights tables, the clerk must have as many rows as its
                    ' class lists distinct items, and every one must be granted.
                    Dim dtRights As DataTable = Table("SELECT SecurityItem, Granted FROM " & objRights.Table & " WHERE SecurityID = " & intClerk)
                    Assert.Equal(objRights.Items, dtRights.Rows.Count)
                    Assert.True(dtRights.Rows.Cast(Of DataRow)().All(Function(r) CBool(r("Granted"))))
                Next

                ' CLERK is reloaded by criteria so the edit below changes that user's rights, not
                ' those of the last user saved.
                FindControl(tbMain, "txtCriteria").Text = "CLERK"
                CType(FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()
                Assert.Equal("CLERK", FindControl(frm, "txtUserName").Text)
                ClickToolbar(tbMain, "cmdEdit", True)
                ' SelectRight makes the named right the grid's current row. The check box set next
                ' then changes that right.
                SelectRight(frm, "dgPermissions", "Unit Master Table")
                CType(FindControl(frm, "chkTableGranted"), CheckBox).Checked = False
                SelectRight(frm, "dgPermissions", "Vendor Code Table")
                CType(FindControl(frm, "chkTableReadOnly"), CheckBox).Checked = True
                SelectRight(frm, "dgReports", "Unit Tracker Reports")
                CType(FindControl(frm, "chkReportGranted"), CheckBox).Checked = False
                ClickToolbar(tbMain, "cmdSave", True)
                ' Shown is still the earlier refusal text, so the save raised no new message.
                Assert.Equal(strRefused, watch.Shown)

                ' The Security List, as its menu item opens it, for the clerk: each right once.
                Dim strPrinted As String = PrintListReport(New FWReportForms.frmMasterTableReports, "Security Master List", Sub(colChoices)
                                                                                                                            ' Setting the first and last code both to CLERK
                                                                                                                            ' limits the list to that one user, which is why
                                                                                                                            ' MANAGER must not appear.
                                                                                                                            colChoices.Single(Function(c) c.Name = "lookFirstCode").Text = "CLERK"
                                                                                                                            colChoices.Single(Function(c) c.Name = "lookLastCode").Text = "CLERK"
                                                                                                                        End Sub)
                Assert.Contains("SECURITY CODE LIST", strPrinted)
                Assert.Contains("Unit Tracker Reports", strPrinted)
                Assert.DoesNotContain("MANAGER", strPrinted)

                FindControl(tbMain, "txtCriteria").Text = "MANAGER"
                CType(FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()
                ' The preset answer Yes replies to the delete confirmation, letting the delete go
                ' through without a person.
                watch.Answers = {"Yes"}
                ClickToolbar(tbMain, "cmdDelete", True)
                ' Deleting the user also removes its rows from the rights tables; permissions and
                ' reports are checked here.
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM SecurityCodeTable WHERE SecurityID = " & intManager)))
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM SecurityPermissionTable WHERE SecurityID = " & intManager)))
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM SecurityReportsTable WHERE SecurityID = " & intManager)))
            Finally
                frmParent.Close()
            End Try

            ' The clerk's rights as the grids left them.
            Dim dtTables As DataTable = Table("SELECT SecurityItem, Granted, ReadOnly FROM SecurityPermissionTable WHERE SecurityID = " & intClerk & " AND (Granted = 0 OR ReadOnly = 1)")
            ' Each row is formatted as item/Granted/ReadOnly and sorted, so the check does not
            ' depend on row order. Unit Master Table ends up neither granted nor read-only, and
            ' Vendor Code Table both.
            Assert.Equal({"Unit Master Table/False/False", "Vendor Code Table/True/True"}, dtTables.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "/" & CBool(r(1)) & "/" & CBool(r(2))).OrderBy(Function(x) x).ToArray())
            Assert.Equal("Unit Tracker Reports", Scalar("SELECT SecurityItem FROM SecurityReportsTable WHERE Granted = 0 AND SecurityID = " & intClerk))
        End Using
    End Sub

    ''' <summary>
    ''' The menu items frmMain enables for the signed-on user follow the user's rights rows
    ''' (SetTableSecurity, which SetSecurity runs once the key is valid: the test starts behind the
    ''' key), and a read-only row opens that screen read-only (CreateForm's CheckIsReadOnly).
    ''' </summary>
    <Fact>
    Public Sub FrmMainEnablesAndOpensTheTablesAsTheUsersRightsRowsSay()
        ' The user NorbeVanTests.ShowMainWindow signs on as, with every right as the security
        ' screen's save gives it; then one table taken away and one made read-only.
        Dim cmdUser As New SqlCommand("INSERT INTO SecurityCodeTable (SystemID, UserName, Password) VALUES (1, 'TESTER', ''); SELECT SecurityID FROM SecurityCodeTable WHERE UserName = 'TESTER'", cnProgram)
        ' The INSERT and the SELECT run in one command, so ExecuteScalar returns the new user's
        ' SecurityID.
        Dim intTester As Integer = CInt(cmdUser.ExecuteScalar())
        Dim clsPermission As New GarroRo.clsSecurityPermissionTable
        clsPermission.SQLConnection = cnProgram
        clsPermission.InitializeClass()
        clsPermission.CheckAllPermissionsExist(intTester)
        ' Both updates share the @ID parameter. One takes Tracker History Table away and the other
        ' makes Tracker Master Table read-only.
        Dim cmdRights As New SqlCommand("UPDATE SecurityPermissionTable SET Granted = 0 WHERE SecurityID = @ID AND SecurityItem = 'Tracker History Table'; " &
                                        "UPDATE SecurityPermissionTable SET ReadOnly = 1 WHERE SecurityID = @ID AND SecurityItem = 'Tracker Master Table'", cnProgram)
        cmdRights.Parameters.AddWithValue("@ID", intTester)
        cmdRights.ExecuteNonQuery()

        Dim frmMain As NorbeVan.frmMain = NorbeVanTests.ShowMainWindow()
        Try
            ' This first confirms the main window signed on as this user before its menus are
            ' judged.
            Assert.Equal(intTester, frmMain.SecurityID)
            ' SetTableSecurity is a non-public instance method, so it is called through reflection
            ' with no arguments.
            GetType(NorbeVan.frmMain).GetMethod("SetTableSecurity", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmMain, Nothing)
            Assert.False(MainMenuItem(frmMain, "mnuTrackerHistoryTable").Enabled)
            Assert.True(MainMenuItem(frmMain, "mnuTrackerMasterTable").Enabled)
            Assert.True(MainMenuItem(frmMain, "mnuSecurityTable").Enabled)

            Using watch As New ModalWatch(frmMain)
                MainMenuItem(frmMain, "mnuTrackerMasterTable").PerformClick()
                ' Clicking the menu item opens the form as an MDI child of frmMain. Single asserts
                ' exactly one tracker master form is open.
                Dim frmTracker As TordaNo.frmStandard = frmMain.MdiChildren.OfType(Of TordaNo.frmTrackerMasterTable)().Single()
                CType(FindControl(frmTracker.FormToolBar, "btnLoadSQL"), Button).PerformClick()
                Assert.True(watch.Shown Is Nothing, watch.Shown)
                ' A read-only form offers no Edit, and its Change Location group is disabled, so
                ' no move can be made from it either.
                Assert.True(frmTracker.ReadOnlyForm)
                Assert.False(frmTracker.FormToolBar.EditButtonEnabled)
                Assert.False(FindControl(frmTracker, "grpChangeLocation").Enabled)
            End Using
        Finally
            frmMain.Close()
        End Try
    End Sub

    Private Shared Function MainMenuItem(ByVal frmMain As NorbeVan.frmMain, ByVal strName As String) As MenuItem
        ' Menu items are reached through non-public instance properties named after them. A wrong
        ' name makes GetProperty return Nothing, and the GetValue call then throws.
        Return CType(GetType(NorbeVan.frmMain).GetProperty(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmMain), MenuItem)
    End Function

    ''' <summary>
    ''' The company's one settings row: edited and saved (an undone change is not), printed, and read
    ''' back by the tracker's pricing, which bills a day once a period reaches the hours set here.
    ''' </summary>
    <Fact>
    Public Sub TheSystemControlScreenSavesTheSettingsTheTrackerBillsBy()
        Dim frmParent As Form = Nothing
        Using watch As New ModalWatch
            Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmSystemControlTable, "System Control Table", frmParent, bHasTracker:=True)
            Try
                Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
                Assert.Equal("DEFAULT COMPANY", FindControl(frm, "txtCompanyName").Text)
                ' New and Delete stay off: this screen edits the existing row only.
                Assert.False(tbMain.NewButtonEnabled)
                Assert.False(tbMain.DeleteButtonEnabled)

                ClickToolbar(tbMain, "cmdEdit", True)
                FindControl(frm, "txtCompanyName").Text = "WRONG COMPANY"
                ' Undo discards the typed name and reloads the saved one, DEFAULT COMPANY.
                ClickToolbar(tbMain, "cmdUndo", True)
                Assert.Equal("DEFAULT COMPANY", FindControl(frm, "txtCompanyName").Text)

                ClickToolbar(tbMain, "cmdEdit", True)
                FindControl(frm, "txtCompanyName").Text = "FLEET RENTALS"
                ' Days, counts and meters, each typed into its box on its tab as a user does.
                Dim colSettings As New Dictionary(Of String, Integer) From {{"numBackupDays", 2}, {"numCompactDays", 3}, {"numBufferMiles", 500}, {"numFuelMaxOther", 0}, {"numHoursDailyRate", 8}}
                For Each kvSetting As KeyValuePair(Of String, Integer) In colSettings
                    Dim ctlPage As Control = FindControl(frm, kvSetting.Key)
                    ' The loop walks up the parent chain from the box to the TabPage holding it.
                    ' That page is then selected so the box is on screen before its value is
                    ' entered.
                    Do Until TypeOf ctlPage Is TabPage
                        ctlPage = ctlPage.Parent
                    Loop
                    CType(ctlPage.Parent, TabControl).SelectedTab = CType(ctlPage, TabPage)
                    Application.DoEvents()
                    Pick(frm, kvSetting.Key, CStr(kvSetting.Value))
                Next
                FindControl(frm, "txtUserName1").Text = "Lease Number:"
                ClickToolbar(tbMain, "cmdSave", True)
                Assert.True(watch.Shown Is Nothing, watch.Shown)
                Dim dtControl As DataTable = Table("SELECT CompanyName, HoursForDailyRate, UserName1, DaysForWeeklyRate, BackupDays, CompactDays, BufferMiles, FuelMaxOther FROM SystemControlTable WHERE SystemID = 1")
                Assert.Equal("FLEET RENTALS", dtControl.Rows(0)("CompanyName"))
                ' The expected values follow the column list: 8 hours, 7 days, 2, 3, 500, 0.
                ' DaysForWeeklyRate 7 was not typed and is the row's existing value.
                Assert.Equal({8, 7, 2, 3, 500, 0}, {"HoursForDailyRate", "DaysForWeeklyRate", "BackupDays", "CompactDays", "BufferMiles", "FuelMaxOther"}.Select(Function(c) CInt(dtControl.Rows(0)(c))))
                Assert.Equal("Lease Number:", dtControl.Rows(0)("UserName1"))
                ' Closing and reopening proves the values come back from the database. tbMain is
                ' reassigned because the old toolbar belonged to the closed form.
                frmParent.Close()
                frm = OpenForm(cn, New TordaNo.frmSystemControlTable, "System Control Table", frmParent, bHasTracker:=True)
                tbMain = frm.FormToolBar
                ' The values are compared in the dictionary's key order, reading each box back as
                ' a number.
                Assert.Equal(colSettings.Values, colSettings.Keys.Select(Function(strBox) CInt(Number(frm, strBox))))

                Dim strPrinted As String = Print(tbMain)
                Assert.Contains("SYSTEM CONTROL REPORT", strPrinted)
                Assert.Contains("FLEET RENTALS", strPrinted)
            Finally
                frmParent.Close()
            End Try
        End Using

        ' Ten hours out, priced as the tracker master prices a period: a day at the new setting.
        Dim clsTracker As New GarroRo.clsTrackerMasterTable
        clsTracker.SQLConnection = cn
        clsTracker.SystemID = 1
        clsTracker.InitializeClass()
        ' The period starts tomorrow at 08:00 and stops at 18:00, ten hours. That reaches the 8
        ' hours saved above, so CalculateTime counts 1 day and 0 hours.
        clsTracker.fldD_StartDateTime = Today.AddDays(1).AddHours(8)
        clsTracker.CalculateTime(Today.AddDays(1).AddHours(18))
        Assert.Equal(1, clsTracker.fldIntDays)
        Assert.Equal(0, clsTracker.fldIntHours)
    End Sub

    ''' <summary>How many different items a rights class lists once initialized.</summary>
    Private Function Listed(Of T As GarroRo.clsTableStandard)(ByVal clsRights As T, ByVal getItems As Func(Of T, ArrayList)) As Integer
        ' T is constrained to the table-standard class, which provides SQLConnection and
        ' InitializeClass for any of the four rights classes.
        clsRights.SQLConnection = cn
        clsRights.InitializeClass()
        ' Distinct counts each item once even if the list repeats it; this is the row count
        ' expected per user.
        Return getItems(clsRights).Cast(Of String)().Distinct().Count()
    End Function

    ''' <summary>Highlights the row of a right on one of the security screen's grids.</summary>
    Private Shared Sub SelectRight(ByVal frm As Form, ByVal strGrid As String, ByVal strItem As String)
        Dim dgRights As DataGrid = CType(FindControl(frm, strGrid), DataGrid)
        ' The grid's tab is chosen first, as a user does; the grid exists on screen only then.
        CType(dgRights.Parent.Parent, TabControl).SelectedTab = CType(dgRights.Parent, TabPage)
        Application.DoEvents()
        ' The grid is bound to a DataTable, and its DefaultView gives the rows in the order
        ' displayed. The index found there becomes the current row, and Single fails if the item
        ' is absent or listed twice.
        Dim dvRights As DataView = CType(dgRights.DataSource, DataTable).DefaultView
        dgRights.CurrentRowIndex = Enumerable.Range(0, dvRights.Count).Single(Function(i) CStr(dvRights(i)("SecurityItem")) = strItem)
    End Sub

    ''' <summary>Moves the unit on screen through the Change Location fields and Special.</summary>
    Private Sub Move(ByVal frm As TordaNo.frmStandard, ByVal strType As String, ByVal strCode As String, ByVal datMoved As Date, ByVal sngOdometer As Single)
        ' The Change Location fields are filled as a user would. The date and time go in as short
        ' strings in the current culture, and Special is clicked only if it is enabled.
        CType(FindControl(frm, "cboNewLocationType"), ComboBox).SelectedItem = strType
        FindControl(frm, "lookNewLocation").Text = strCode
        FindControl(frm, "dMoveDate").Text = datMoved.ToShortDateString
        FindControl(frm, "tMoveTime").Text = datMoved.ToShortTimeString
        FindControl(frm, "numMoveOdometer").Text = sngOdometer.ToString
        ClickToolbar(frm.FormToolBar, "cmdSpecial", True)
    End Sub

    ''' <summary>Clicks a toolbar button after checking it is offered.</summary>
    Private Shared Sub ClickToolbar(ByVal tbMain As FWControls.FWToolbar, ByVal strCommand As String, ByVal bOffered As Boolean)
        ' The button is found by its Tag across every ToolBar inside the FWToolbar. Single
        ' requires exactly one match before its Enabled state is compared with bOffered.
        Dim tbbButton As ToolBarButton = (From tbBar In SharedTests.AllControls(tbMain).OfType(Of ToolBar)()
                                          From b As ToolBarButton In tbBar.Buttons Where CStr(b.Tag) = strCommand Select b).Single()
        Assert.Equal(bOffered, tbbButton.Enabled)
        FormSteps.ClickToolbar(tbMain, strCommand)
    End Sub

    ''' <summary>Prints through the toolbar into the Crystal stand-in's print folder; the text printed.</summary>
    Friend Shared Function Print(ByVal tbMain As FWControls.FWToolbar) As String
        ' Each call gets its own folder, named with a GUID in N format, so printouts from
        ' different calls never mix.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
        Try
            ClickToolbar(tbMain, "cmdPrint", True)
            ' Exactly one file must appear in the folder. Its whole text is returned for the
            ' caller's checks.
            Return File.ReadAllText(Directory.GetFiles(strFolder).Single())
        Finally
            ' The Finally clears the variable and deletes the folder even when the print or the
            ' file check fails.
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
            If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
        End Try
    End Function

    ''' <summary>
    ''' Opens a report form as frmMain.CreateReportForm does, lets the test make its choices on it,
    ''' prints it through its toolbar; the text printed.
    ''' </summary>
    Private Function PrintListReport(ByVal frmReports As FWReportForms.frmRptStandard, ByVal strTitle As String, ByVal setChoices As Action(Of List(Of Control))) As String
        ' A throwaway MDI container hosts the report form and is closed in the Finally, which
        ' takes the report form with it.
        Dim frmMdi As New Form With {.IsMdiContainer = True}
        frmMdi.Show()
        Try
            frmReports.InitializeForm(cn, FWShared.conDefaultCompany)
            frmReports.HasTracker = True
            frmReports.SystemID = 1
            frmReports.Name = strTitle
            frmReports.MdiParent = frmMdi
            frmReports.SecurityID = 0
            frmReports.HelpPath = Space(0)
            frmReports.Show()
            ' setChoices runs after Show and receives every control on the report form, so the
            ' boxes it sets already exist.
            setChoices(SharedTests.AllControls(frmReports))
            Return Print(frmReports.FormToolBar)
        Finally
            frmMdi.Close()
        End Try
    End Function

    ''' <summary>A unit with the tracker row that frmUnitMasterTable's save adds for a new unit.</summary>
    Private Function AddUnit(ByVal strUnitCode As String) As Integer
        Dim clsUnit As New GarroRo.clsUnitMasterTable
        clsUnit.SQLConnection = cn
        clsUnit.SystemID = 1
        clsUnit.InitializeClass()
        clsUnit.LoadRecordSet(FWShared.eLookType.eBrowse)
        clsUnit.NewRecord()
        clsUnit.fldStrUnitCode = strUnitCode
        clsUnit.fldIntEmployeeID = 1
        clsUnit.fldIntLocationID = 1
        clsUnit.fldIntCustomerID = 1
        clsUnit.SaveRecord()
        ' CreateTrackerMaster is called after SaveRecord because it needs the unit's ID, which is
        ' read back from clsUnit.
        clsUnit.CreateTrackerMaster(clsUnit.fldIntUnitID)
        Return clsUnit.fldIntUnitID
    End Function

    Private Function UnitID(ByVal strUnitCode As String) As Integer
        ' The code is placed into the SQL text. A code with no row makes ExecuteScalar return
        ' Nothing, which CInt turns into 0.
        Return CInt(Scalar("SELECT UnitID FROM UnitMasterTable WHERE UnitCode = '" & strUnitCode & "'"))
    End Function

    Private Function Scalar(ByVal strSQL As String) As Object
        ' Each query helper goes through Db(), so it still works after a form has closed the
        ' shared connection.
        Return New SqlCommand(strSQL, Db()).ExecuteScalar()
    End Function

    Private Sub Exec(ByVal strSQL As String)
        Call New SqlCommand(strSQL, Db()).ExecuteNonQuery()
    End Sub

    Private Function Table(ByVal strSQL As String) As DataTable
        Dim dt As New DataTable
        Call New SqlDataAdapter(strSQL, Db()).Fill(dt)
        Return dt
    End Function

    ''' <summary>The test's connection, open: a screen closing closes the connection it was given,
    ''' as it does frmMain's.</summary>
    Private Function Db() As SqlConnection
        ' The connection is opened only when Closed; an already open connection is returned as it
        ' is.
        If cn.State = ConnectionState.Closed Then cn.Open()
        Return cn
    End Function
End Class
