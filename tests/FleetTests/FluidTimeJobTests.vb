Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' The fluid ticket, time and tracker jobs of NorbeVan: fluid tickets entered and posted, contract
''' and fluid type codes, payroll and time tracker entries, the revenue records of the tracker and
''' the job codes, each opened as frmMain.CreateForm opens it and driven through its controls and
''' toolbar, checked in the database and in what its report form (as CreateReportForm opens it)
''' prints; then the rules these jobs rest on.
''' </summary>
Public Class FluidTimeJobTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' Connection from the class fixture; the meter class and the revenue dialog below are given it
    ''' directly.
    ''' </summary>
    Private ReadOnly cn As SqlConnection
    ''' <summary>
    ''' Holds the Execute, Rows, RunJob and PrintList helpers every test here goes through, built on
    ''' the same fixture database as cn.
    ''' </summary>
    Private ReadOnly jobs As CodeTableFormTests

    ''' <summary>
    ''' Each test filters its queries by its own code prefix (FT-, PT-, K-, TF-, PR-, TT-, VR-, RV-,
    ''' JB-) or by the IDs it added, so rows that other tests add to the shared fixture database do
    ''' not change what it reads back.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
        jobs = New CodeTableFormTests(db)
    End Sub

    ''' <summary>
    ''' Entered tickets must take their cost from the tank's stock and their last reading from the
    ''' unit; tickets bought outside must take the vendor and price as typed.
    ''' </summary>
    <Fact>
    Public Sub FluidTicketsAreEnteredForUnitsFromATankOrAVendor()
        ' FT-1 starts at 1000 and FT-2 at 5000. Those starting odometers become the last readings
        ' in the expected rows.
        AddUnit("FT-1", 1000)
        AddUnit("FT-2", 5000)
        ' The tank's inventory row costs 3 a unit, so a tank ticket gets a cost per unit of 3
        ' without one being typed.
        AddTank("DIESEL TANK", "DIESEL", 3)
        jobs.Execute("INSERT INTO VendorCodeTable (VendorCode) VALUES ('FUEL STOP')")
        jobs.Execute("INSERT INTO ContractCodeTable (SystemID, ContractCode) VALUES (1, 'CITY')")
        ' Only FT-2 gets the CITY contract and the DIESEL fluid, so its outside purchase shows
        ' them while FT-1 keeps UNKNOWN as its contract.
        jobs.Execute("UPDATE UnitMasterTable SET ContractID = (SELECT ContractID FROM ContractCodeTable WHERE ContractCode = 'CITY'), TypeFluidID = (SELECT TypeFluidID FROM TypeFluidCodeTable WHERE TypeFluidCode = 'DIESEL') WHERE UnitCode = 'FT-2'")
        ' The most miles one ticket may add, as set on the System Control screen.
        jobs.Execute("UPDATE SystemControlTable SET FuelMaxMiles = 500 WHERE SystemID = 1")
        ' Set inside the job's lambda and checked after RunJob returns, once the entry form is
        ' gone.
        Dim strPrinted As String = Nothing
        jobs.RunJob(New TordaNo.frmFluidTicketEntryForm, "Fluid Ticket Entry Table",
               Sub(frm, tbMain)
                   ' First ticket: 20 units from the tank at 3 gives 60. The new reading 1200 less
                   ' the last 1000 adds 200 miles, under the 500 limit, so the error panel stays
                   ' hidden.
                   ClickToolbar(tbMain, "cmdNew")
                   Pick(frm, "lookUnitID", "FT-1")
                   Pick(frm, "lookTankVendor", "DIESEL TANK")
                   Field(frm, "numQuantity").Text = "20"
                   Pick(frm, "numNewReading", "1200")
                   Assert.False(Field(frm, "panelError").Visible)
                   ClickToolbar(tbMain, "cmdSave")
                   ' Bought outside: the vendor is looked up, the fluid left as the unit's, the price typed.
                   ClickToolbar(tbMain, "cmdNew")
                   Pick(frm, "lookUnitID", "FT-2")
                   CType(Field(frm, "chkOutsidePurchase"), CheckBox).Checked = True
                   Pick(frm, "lookTankVendor", "FUEL STOP")
                   Field(frm, "numQuantity").Text = "30"
                   Field(frm, "numUnitCost").Text = "3.5"
                   Pick(frm, "numNewReading", "5300")
                   ClickToolbar(tbMain, "cmdSave")
                   ' Columns follow strTickets: unit, tank, vendor, fluid, category, contract,
                   ' quantity, cost per unit, total, new reading, last reading, change.
                   Assert.Equal(New String() {"FT-1|DIESEL TANK|UNKNOWN|DIESEL|FUEL|UNKNOWN|20|3|60|1200|1000|200", "FT-2|UNKNOWN|FUEL STOP|DIESEL|FUEL|CITY|30|3.5|105|5300|5000|300"}, jobs.Rows(strTickets))

                   ' A reading below the unit's last one is shown as a mistake before it is saved, also
                   ' for fuel bought outside with the unit's fluid (the new reading clicked into
                   ' straight from the unit).
                   ClickToolbar(tbMain, "cmdNew")
                   ' Outside purchase is checked before the unit is typed, and the unit goes
                   ' straight into the box with focus instead of through Pick. This covers the
                   ' path where the unit's fluid is filled in without the lookup being picked.
                   CType(Field(frm, "chkOutsidePurchase"), CheckBox).Checked = True
                   Field(frm, "lookUnitID").Focus()
                   Field(frm, "lookUnitID").Text = "FT-2"
                   Pick(frm, "numNewReading", "4900")
                   ' 4900 is under FT-2's recorded 5000, so the panel shows before any save is
                   ' tried.
                   Assert.True(Field(frm, "panelError").Visible)
                   Assert.Equal("The new reading is less than the highest recorded reading of 5000!", Field(frm, "lblError").Text.Trim())
                   ' Undo drops the unsaved ticket, so the rows read later still hold only the two
                   ' saved tickets.
                   ClickToolbar(tbMain, "cmdUndo")

                   ' Searching by unit finds the saved FT-2 ticket, and its last reading shows the
                   ' unit's 5000.
                   Find(tbMain, "FT-2", "UNIT ID")
                   Assert.Equal("FT-2", Field(frm, "lookUnitID").Text)
                   Assert.Equal(5000D, CType(Field(frm, "numLastReading"), FWControls.FWNumber).Value)
                   ClickToolbar(tbMain, "cmdEdit")
                   ' Raising the quantity to 25 recalculates the total to 25 × 3.5 = 87.5, the
                   ' figure in the final rows check.
                   Field(frm, "numQuantity").Text = "25"
                   ClickToolbar(tbMain, "cmdSave")
                   ' Special takes the ticket off (and back on) the tagged ones that posting takes.
                   ClickToolbar(tbMain, "cmdSpecial")
                   ' After one Special click FT-2's ticket reads Tagged False, so the save left it
                   ' tagged and Special turned that off.
                   Assert.Equal(New String() {"False"}, jobs.Rows("SELECT Tagged FROM FluidTicketEntryTable INNER JOIN UnitMasterTable ON FluidTicketEntryTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode = 'FT-2'"))
                   ' The report form is printed while FT-1 still exists. The FT-2 to FT-2 unit
                   ' range must keep FT-1 off the print, which the code check after the job
                   ' confirms.
                   strPrinted = jobs.PrintList(New FWReportForms.frmFluidTicketReports, "Fluid Ticket Reports",
                                               Sub(frmReports)
                                                   CType(Field(frmReports, "cmbSortOrder"), ComboBox).SelectedItem = "UNIT ID"
                                                   Field(frmReports, "lookFirst").Text = "FT-2"
                                                   Field(frmReports, "lookLast").Text = "FT-2"
                                               End Sub)
                   ' Ticket IDs are assigned by the database, so FT-1's ID is read back (as a
                   ' string from Rows) and used as the search text for TICKET ID.
                   Find(tbMain, jobs.Rows("SELECT TicketID FROM FluidTicketEntryTable INNER JOIN UnitMasterTable ON FluidTicketEntryTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode = 'FT-1'")(0), "TICKET ID")
                   Assert.Equal("FT-1", Field(frm, "lookUnitID").Text)
                   ClickToolbar(tbMain, "cmdDelete")
                   ' Once FT-1 is deleted, only FT-2's edited ticket remains, with total 87.5.
                   Assert.Equal(New String() {"FT-2|UNKNOWN|FUEL STOP|DIESEL|FUEL|CITY|25|3.5|87.5|5300|5000|300"}, jobs.Rows(strTickets))
               End Sub)
        Assert.Contains("TICKET ENTRY LIST", strPrinted)
        ' Only FT-2 is printed: the range excluded FT-1, even though it was still on file when
        ' printed.
        Assert.Equal(New String() {"FT-2"}, ReportTests.Codes(strPrinted, "FT-"))
    End Sub

    ''' <summary>
    ''' The last reading of a ticket is the highest reading of the unit's meter dated on or before
    ''' it and not above its own reading, from the other open tickets first, then the posted ones,
    ''' then the unit; a reading below all of them has none.
    ''' </summary>
    <Fact>
    Public Sub TheLastReadingIsTheHighestEarlierOneNotAboveTheNewReading()
        ' The unit's own odometer, 1000, is the last fallback. The two open tickets read 1100
        ' (dated before the test dates) and 1400 (dated after them). The posted ticket reads 1250,
        ' dated between the two query dates.
        Dim intUnitID As Integer = AddUnit("LM-1", 1000)
        jobs.Execute("INSERT INTO FluidTicketEntryTable (SystemID, UnitID, ReadingDate, MeterType, MeterNumber, NewReading) VALUES (1, " & intUnitID & ", '3/2/2024', 'ODOMETER', 1, 1100)")
        jobs.Execute("INSERT INTO FluidTicketEntryTable (SystemID, UnitID, ReadingDate, MeterType, MeterNumber, NewReading) VALUES (1, " & intUnitID & ", '3/20/2024', 'ODOMETER', 1, 1400)")
        jobs.Execute("INSERT INTO PostedFluidTicketTable (SystemID, UnitID, ReadingDate, MeterType, MeterNumber, NewReading) VALUES (1, " & intUnitID & ", '3/5/2024', 'ODOMETER', 1, 1250)")
        ' The 1100 ticket's ID is needed so a lookup can exclude it as the ticket being edited.
        Dim intOpenTicket As Integer = CInt(jobs.Rows("SELECT TicketID FROM FluidTicketEntryTable WHERE NewReading = 1100 AND UnitID = " & intUnitID)(0))
        ' Connection and company are set before InitializeClass, in the order the test keeps.
        Dim clsMeter As New GarroRo.clsGetLastMeter
        clsMeter.SQLConnection = cn
        clsMeter.SystemID = 1
        clsMeter.InitializeClass()

        ' A new ticket (ID 0) reading 1300: open ticket 1100 qualifies (earlier, not above 1300);
        ' 1400 is both later and higher. It wins over the posted 1250 because open tickets are
        ' searched first.
        Assert.Equal(1100.0F, clsMeter.GetMeterReading(0, intUnitID, #3/10/2024#, "ODOMETER", 1, 1300))
        ' The ticket being edited is not its own last reading.
        Assert.Equal(1250.0F, clsMeter.GetMeterReading(intOpenTicket, intUnitID, #3/10/2024#, "ODOMETER", 1, 1300))
        ' With the 1100 ticket excluded, a date before the posted ticket's leaves no earlier open
        ' or posted reading, so the unit's odometer of 1000 is returned.
        Assert.Equal(1000.0F, clsMeter.GetMeterReading(intOpenTicket, intUnitID, #3/3/2024#, "ODOMETER", 1, 1300))
        ' A new reading of 900 is below 1000, 1100 and 1250, so no reading qualifies and 0 comes
        ' back.
        Assert.Equal(0.0F, clsMeter.GetMeterReading(0, intUnitID, #3/10/2024#, "ODOMETER", 1, 900))
    End Sub

    ''' <summary>
    ''' A posted ticket is found and corrected (never added or deleted here), each save only after
    ''' the warning that other tables are not corrected with it is answered Yes.
    ''' </summary>
    <Fact>
    Public Sub PostedFluidTicketsAreCorrectedOnlyWhenTheWarningIsAnsweredYes()
        ' One posted ticket per unit is inserted directly (the form cannot add them): 20 units at
        ' 2 for 40, reading 1200 over 1000.
        AddTank("GAS TANK", "GASOLINE", 2)
        Dim intTicket As Integer = 0
        For Each strUnit As String In {"PT-1", "PT-2"}
            Dim intUnitID As Integer = AddUnit(strUnit, 0)
            jobs.Execute("INSERT INTO PostedFluidTicketTable (SystemID, UnitID, ReadingDate, TicketDate, VendorID, TankID, TypeFluidID, FluidCategory, TaxID, DepartmentID, ContractID, EmployeeID, OutSidePurchase, CostPerUnit, TotalCost, Quantity, MeterType, MeterNumber, NewReading, LastReading, ReadingChange) " &
                         "SELECT 1, " & intUnitID & ", '3/2/2024', '3/2/2024', 1, TankID, TypeFluidID, 'FUEL', 1, 1, 1, 1, 0, 2, 40, 20, 'ODOMETER', 1, 1200, 1000, 200 FROM TankCodeTable WHERE TankCode = 'GAS TANK'")
            ' After the loop this holds the larger ID, which belongs to PT-2, the second unit
            ' inserted.
            intTicket = CInt(jobs.Rows("SELECT MAX(TicketID) FROM PostedFluidTicketTable")(0))
        Next
        Const strPosted As String = "SELECT UnitCode, Quantity, CostPerUnit, TotalCost FROM PostedFluidTicketTable INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode LIKE 'PT-%'"

        ' Collects the messages shown while the job runs. Only one is expected: the warning raised
        ' on the single save.
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmPostedFluidTicketForm, "Posted Fluid Ticket Table",
                   Sub(frm, tbMain)
                       ' Searching by ticket ID lands on PT-2. The form shows the codes in text
                       ' boxes, and New and Delete stay disabled, so posted tickets can only be
                       ' corrected.
                       Find(tbMain, intTicket.ToString, "TICKET ID")
                       Assert.Equal("PT-2", Field(frm, "txtUnitID").Text)
                       Assert.Equal("GAS TANK", Field(frm, "txtTankVendor").Text)
                       Assert.False(tbMain.NewButtonEnabled)
                       Assert.False(tbMain.DeleteButtonEnabled)
                       Find(tbMain, "PT-1", "UNIT ID")
                       ' Quantity 25 at cost 2 recalculates the total to 50. The warning gets the
                       ' default answer, the record saves, and the form returns to browse mode.
                       ClickToolbar(tbMain, "cmdEdit")
                       Field(frm, "numQuantity").Text = "25"
                       ClickToolbar(tbMain, "cmdSave")
                       Assert.Equal(FWShared.eFormMode.BrowseMode, CType(frm.FormMode, FWShared.eFormMode))
                   End Sub, bOnlyDeleteQuestion:=False)
        Assert.Equal(New String() {"PT-1|25|2|50", "PT-2|20|2|40"}, jobs.Rows(strPosted))
        ' Single() also proves the warning was shown exactly once for the one save.
        Assert.StartsWith("The changes you make in this table may require you to change information in other tables.", colShown.Single())

        ' Second run answers No: the form stays in edit mode without saving, and Undo discards the
        ' 35, so the table is unchanged.
        jobs.RunJob(New TordaNo.frmPostedFluidTicketForm, "Posted Fluid Ticket Table",
               Sub(frm, tbMain)
                   Find(tbMain, "PT-2", "UNIT ID")
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numQuantity").Text = "35"
                   ClickToolbar(tbMain, "cmdSave")
                   Assert.Equal(FWShared.eFormMode.EditMode, CType(frm.FormMode, FWShared.eFormMode))
                   ClickToolbar(tbMain, "cmdUndo")
               End Sub, bOnlyDeleteQuestion:=False, strAnswer:="No")
        Assert.Equal(New String() {"PT-1|25|2|50", "PT-2|20|2|40"}, jobs.Rows(strPosted))

        ' The posted list type and the PT-1 to PT-1 unit range must print PT-1 alone, under the
        ' posted list's title.
        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmFluidTicketReports, "Fluid Ticket Reports",
                                                  Sub(frmReports)
                                                      CType(Field(frmReports, "cmbTypeReport"), ComboBox).SelectedItem = "POSTED FLUID TICKET LIST"
                                                      CType(Field(frmReports, "cmbSortOrder"), ComboBox).SelectedItem = "UNIT ID"
                                                      Field(frmReports, "lookFirst").Text = "PT-1"
                                                      Field(frmReports, "lookLast").Text = "PT-1"
                                                  End Sub)
        Assert.Contains("POSTED FLUID TICKET ENTRY LIST BY UNIT ID", strPrinted)
        Assert.Equal(New String() {"PT-1"}, ReportTests.Codes(strPrinted, "PT-"))
    End Sub

    ''' <summary>
    ''' Contracts keep code, allocation and notes. The UNKNOWN row cannot be deleted, and the
    ''' contract report totals per company.
    ''' </summary>
    <Fact>
    Public Sub AContractKeepsItsAllocationAndItsUnknownCodeStays()
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmContractCodeTable, "Contract Code Table",
                   Sub(frm, tbMain)
                       For Each strContract As String() In New String()() {New String() {"K-WEST", "1200"}, New String() {"K-EAST", "800"}}
                           ClickToolbar(tbMain, "cmdNew")
                           Field(frm, "txtContractCode").Text = strContract(0)
                           Field(frm, "numAllocation").Text = strContract(1)
                           Field(frm, "txtNotes").Text = "STATE FUEL"
                           ClickToolbar(tbMain, "cmdSave")
                       Next
                       ' The partial text "K-W" is enough to land on K-WEST.
                       Find(tbMain, "K-W")
                       Assert.Equal("K-WEST", Field(frm, "txtContractCode").Text)
                       ClickToolbar(tbMain, "cmdEdit")
                       Field(frm, "numAllocation").Text = "1500.5"
                       ClickToolbar(tbMain, "cmdSave")
                       Find(tbMain, "K-EAST")
                       ClickToolbar(tbMain, "cmdDelete")
                       ' Deleting UNKNOWN is tried after K-EAST. Per the expected messages, its
                       ' delete question is still asked, then refused with the system-constant
                       ' message.
                       Find(tbMain, "UNKNOWN")
                       ClickToolbar(tbMain, "cmdDelete")
                       ' UNKNOWN keeps an allocation of 0 and empty notes, and K-WEST keeps the
                       ' edited 1500.5.
                       Assert.Equal(New String() {"K-WEST|1500.5|STATE FUEL", "UNKNOWN|0|"}, jobs.Rows("SELECT ContractCode, Allocation, Notes FROM ContractCodeTable WHERE ContractCode LIKE 'K-%' OR ContractCode = 'UNKNOWN'"))
                   End Sub, bOnlyDeleteQuestion:=False)
        Assert.Equal(New String() {"Do you want to delete the current record?", "Do you want to delete the current record?", "You can not delete the system constant UNKNOWN code."}, colShown.ToArray())

        ' Printing the master list must show K-WEST and must not list the deleted K-EAST.
        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmMasterTableReports, "Contract Code List")
        Assert.Contains("K-WEST", CodeTableFormTests.Listed(strPrinted))
        Assert.DoesNotContain("K-EAST", CodeTableFormTests.Listed(strPrinted))

        ' Its contract report totals the company's own fuel on it, not another company's K-WEST.
        jobs.Execute("INSERT INTO ContractCodeTable (SystemID, ContractCode, Allocation) VALUES (2, 'K-WEST', 900)")
        For Each intSystem As Integer In {1, 2}
            ' Company 1 posts 20 units and company 2 posts 40 (intSystem × 20), each 100 miles on
            ' unit 1. The date uses the invariant culture, so the text is M/d/yyyy whatever
            ' culture the test runs under.
            jobs.Execute("INSERT INTO PostedFluidTicketTable (SystemID, UnitID, ContractID, FluidCategory, ReadingDate, Quantity, ReadingChange) SELECT SystemID, 1, ContractID, 'FUEL', '" & Today.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture) & "', " & intSystem * 20 & ", 100 FROM ContractCodeTable WHERE ContractCode = 'K-WEST' AND SystemID = " & intSystem)
        Next
        strPrinted = jobs.PrintList(New FWReportForms.frmFluidTicketReports, "Fluid Ticket Reports",
                                    Sub(frmReports)
                                        CType(Field(frmReports, "cmbTypeReport"), ComboBox).SelectedItem = "CONTRACT REPORT"
                                        Field(frmReports, "lookFirst").Text = "K-WEST"
                                        Field(frmReports, "lookLast").Text = "K-WEST"
                                    End Sub)
        ' 20 rather than 60 shows that only company 1's ticket is totalled under its K-WEST.
        Assert.Equal(New String() {"K-WEST|20|100"}, ManagementReportJobTests.Figures(strPrinted, "ContractCode", "Qty", "Miles"))
    End Sub

    ''' <summary>
    ''' Fluid types keep their category, unit of measure and two report flags. UNKNOWN cannot be
    ''' deleted.
    ''' </summary>
    <Fact>
    Public Sub AFluidTypeKeepsItsCategoryUnitAndReports()
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmTypeFluidCodeTable, "Type Fluid Code Table",
               Sub(frm, tbMain)
                   ' Both types are saved with the fuel tax report box cleared, and the search
                   ' then goes by category text.
                   For Each strFluid As String() In New String()() {New String() {"TF-OIL", "MOTOR OIL", "QUARTS"}, New String() {"TF-DEF", "OTHER FLUID", "GALLONS"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtTypeFluidCode").Text = strFluid(0)
                       CType(Field(frm, "cmbFluidCategory"), ComboBox).SelectedItem = strFluid(1)
                       CType(Field(frm, "cmbUnitOfMeasure"), ComboBox).SelectedItem = strFluid(2)
                       CType(Field(frm, "chkFuelTaxRpt"), CheckBox).Checked = False
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' A search on the category column with "MOTOR" finds TF-OIL, the MOTOR OIL
                   ' type.
                   Find(tbMain, "MOTOR", "FLUID CATEGORY CODE")
                   Assert.Equal("TF-OIL", Field(frm, "txtTypeFluidCode").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   ' Only TF-OIL loses its consumption flag, so both of its flags read False
                   ' below.
                   CType(Field(frm, "chkFluidConsumptionRpt"), CheckBox).Checked = False
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "TF-DEF", "TYPE FLUID CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   Find(tbMain, "UNKNOWN", "TYPE FLUID CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' UNKNOWN keeps FUEL, GALLONS and both flags True, since the refused delete
                   ' leaves it unchanged.
                   Assert.Equal(New String() {"TF-OIL|MOTOR OIL|QUARTS|False|False", "UNKNOWN|FUEL|GALLONS|True|True"}, jobs.Rows("SELECT TypeFluidCode, FluidCategory, UnitOfMeasure, FuelTaxReport, FuelConsumptionReport FROM TypeFluidCodeTable WHERE TypeFluidCode LIKE 'TF-%' OR TypeFluidCode = 'UNKNOWN'"))
               End Sub, bOnlyDeleteQuestion:=False)
        Assert.Equal(New String() {"Do you want to delete the current record?", "Do you want to delete the current record?", "You can not delete the system constant UNKNOWN code."}, colShown.ToArray())

        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmMasterTableReports, "Type Fluid Code List")
        Assert.Contains("TF-OIL", CodeTableFormTests.Listed(strPrinted))
        Assert.DoesNotContain("TF-DEF", CodeTableFormTests.Listed(strPrinted))
    End Sub

    ''' <summary>
    ''' Payroll hours are kept per employee and pay period, with search by employee code or
    ''' beginning date.
    ''' </summary>
    <Fact>
    Public Sub PayrollHoursAreEnteredForEmployeesByPayPeriod()
        AddEmployees("PR-SMITH", "PR-JONES")
        Const strPayroll As String = "SELECT EmployeeCode, BeginningDate, EndingDate, Hours, Comments FROM PayRollTimeTable INNER JOIN EmployeeMasterTable ON PayRollTimeTable.EmployeeID = EmployeeMasterTable.EmployeeID WHERE EmployeeCode LIKE 'PR-%'"
        Dim strPrinted As String = Nothing
        jobs.RunJob(New TordaNo.frmPayrollTimeTable, "Payroll Entry Table",
               Sub(frm, tbMain)
                   ' Two consecutive one-week periods: PR-SMITH's first, PR-JONES's the week
                   ' after.
                   For Each strEntry As String() In New String()() {New String() {"PR-SMITH", "3/4/2024", "3/10/2024"}, New String() {"PR-JONES", "3/11/2024", "3/17/2024"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookEmployeeCode", strEntry(0))
                       Field(frm, "dBeginningDate").Text = strEntry(1)
                       Field(frm, "dEndingDate").Text = strEntry(2)
                       Field(frm, "numSngHours").Text = "40"
                       Field(frm, "txtComments").Text = "REGULAR WEEK"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "PR-J", "EMPLOYEE CODE")
                   Assert.Equal("PR-JONES", Field(frm, "lookEmployeeCode").Text)
                   ' The typed date falls between the two periods' beginnings and lands on
                   ' PR-JONES. The date search therefore moves to the next beginning date rather
                   ' than needing an exact one.
                   Find(tbMain, "3/5/2024", "BEGINNING DATE")
                   Assert.Equal("PR-JONES", Field(frm, "lookEmployeeCode").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numSngHours").Text = "38.5"
                   ClickToolbar(tbMain, "cmdSave")
                   ' Printed through the toolbar before PR-SMITH is deleted, so the print lists
                   ' both employees.
                   strPrinted = Print(tbMain)
                   Find(tbMain, "PR-SMITH", "EMPLOYEE CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' Dates come back as MM/dd/yyyy, and the edit left 38.5 hours.
                   Assert.Equal(New String() {"PR-JONES|03/11/2024|03/17/2024|38.5|REGULAR WEEK"}, jobs.Rows(strPayroll))
               End Sub)
        Assert.Contains("PAYROLL TIME LIST BY EMPLOYEE CODE", strPrinted)
        Assert.Equal(New String() {"PR-JONES", "PR-SMITH"}, ReportTests.Codes(strPrinted, "PR-"))
    End Sub

    ''' <summary>An employee code that is not on file is offered to be added; answered No, the entry
    ''' keeps no employee.</summary>
    <Fact>
    Public Sub AnEmployeeNotOnFileIsRefusedWhenNotAdded()
        ' The "add this code?" question is answered No, so no employee row may be added and the
        ' entry must not take one.
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmPayrollTimeTable, "Payroll Entry Table",
                   Sub(frm, tbMain)
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookEmployeeCode", "NOBODY")
                       Dim lookEmployee As FWControls.FWLookUp = CType(Field(frm, "lookEmployeeCode"), FWControls.FWLookUp)
                       ' Focus stays on the lookup after the refusal, and its key stays 0.
                       Assert.Same(lookEmployee, frm.ActiveControl)
                       Assert.Equal(0, lookEmployee.PrimaryKey)
                       ' The lookup's error provider is not public, so it is read by reflection to
                       ' check the message set on the box.
                       Dim errEmployee As ErrorProvider = CType(GetType(FWControls.FWLookUp).GetProperty("ErrorProvider1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lookEmployee), ErrorProvider)
                       Assert.Equal("You must enter a valid code", errEmployee.GetError(lookEmployee))
                       ' Undo discards the new entry left without an employee.
                       ClickToolbar(tbMain, "cmdUndo")
                   End Sub, bOnlyDeleteQuestion:=False, strAnswer:="No")
        Assert.Equal(New String() {"Do you want to add this code?"}, colShown.ToArray())
        Assert.Empty(jobs.Rows("SELECT EmployeeCode FROM EmployeeMasterTable WHERE EmployeeCode = 'NOBODY'"))
    End Sub

    ''' <summary>Time an employee spends away from repair orders, by reason; a reason not on file is
    ''' added from the entry when the question is answered Yes.</summary>
    <Fact>
    Public Sub TrackedTimeIsEnteredByEmployeeAndReason()
        ' TRAINING is on file but SHOP CLEANUP is not, so the second entry raises the add
        ' question, which gets the default answer.
        AddEmployees("TT-SMITH", "TT-JONES")
        jobs.Execute("INSERT INTO ReasonCodeTable (ReasonCode) VALUES ('TRAINING')")
        Const strTracked As String = "SELECT EmployeeCode, TrackDate, ReasonCode, TrackTime, TimeTrackerTable.Notes FROM TimeTrackerTable INNER JOIN EmployeeMasterTable ON TimeTrackerTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN ReasonCodeTable ON TimeTrackerTable.ReasonID = ReasonCodeTable.ReasonID WHERE EmployeeCode LIKE 'TT-%'"
        Dim strPrinted As String = Nothing
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmTimeTrackerTable, "Time Tracker Table",
                   Sub(frm, tbMain)
                       For Each strEntry As String() In New String()() {New String() {"TT-SMITH", "3/5/2024", "TRAINING", "2.5"}, New String() {"TT-JONES", "3/6/2024", "SHOP CLEANUP", "1.25"}}
                           ClickToolbar(tbMain, "cmdNew")
                           Pick(frm, "lookEmployeeCode", strEntry(0))
                           Field(frm, "dTrackDate").Text = strEntry(1)
                           Pick(frm, "lookReasonCode", strEntry(2))
                           Field(frm, "numSngTrackTime").Text = strEntry(3)
                           Field(frm, "txtNotes").Text = "AWAY FROM BAY"
                           ClickToolbar(tbMain, "cmdSave")
                       Next
                       ' Searching on the second entry's date finds TT-JONES, and the reason shows
                       ' the newly added SHOP CLEANUP.
                       Find(tbMain, "3/6/2024", "TRACK DATE")
                       Assert.Equal("TT-JONES", Field(frm, "lookEmployeeCode").Text)
                       Assert.Equal("SHOP CLEANUP", Field(frm, "lookReasonCode").Text)
                       Find(tbMain, "TT-S", "EMPLOYEE CODE")
                       ClickToolbar(tbMain, "cmdEdit")
                       Field(frm, "numSngTrackTime").Text = "3"
                       ClickToolbar(tbMain, "cmdSave")
                       ' Printed before TT-JONES is deleted. The one-day range matches only
                       ' TT-JONES's entry, so TT-SMITH must be left off.
                       strPrinted = jobs.PrintList(New FWReportForms.frmTimeTrackerReports, "Time Tracker Reports",
                                                   Sub(frmReports)
                                                       CType(Field(frmReports, "cmbTypeReport"), ComboBox).SelectedItem = "TIME TRACKER LIST"
                                                       CType(Field(frmReports, "cmbSortOrder"), ComboBox).SelectedItem = "TRACK DATE"
                                                       Field(frmReports, "dFirstDate").Text = "3/6/2024"
                                                       Field(frmReports, "dLastDate").Text = "3/6/2024"
                                                   End Sub)
                       Find(tbMain, "TT-JONES", "EMPLOYEE CODE")
                       ClickToolbar(tbMain, "cmdDelete")
                       ' TT-SMITH keeps its edited 3 hours. The join through ReasonCodeTable also
                       ' proves the reason ID still points at TRAINING.
                       Assert.Equal(New String() {"TT-SMITH|03/05/2024|TRAINING|3|AWAY FROM BAY"}, jobs.Rows(strTracked))
                   End Sub, bOnlyDeleteQuestion:=False)
        ' One add question and one delete question; no other message was shown during the job.
        Assert.Equal(New String() {"Do you want to add this code?", "Do you want to delete the current record?"}, colShown.ToArray())
        Assert.Equal(New String() {"SHOP CLEANUP"}, jobs.Rows("SELECT ReasonCode FROM ReasonCodeTable WHERE ReasonCode = 'SHOP CLEANUP'"))
        Assert.Contains("SUMMARY TIME TRACKER LIST BY TRACK DATE", strPrinted)
        Assert.Equal(New String() {"TT-JONES"}, ReportTests.Codes(strPrinted, "TT-"))
    End Sub

    ''' <summary>
    ''' The Payroll Time Variance Report sets each pay period's payroll hours beside the repair order
    ''' labor and the tracked time the employee logged within that period.
    ''' </summary>
    <Fact>
    Public Sub APayPeriodsHoursAreSetBesideTheTimeLoggedWithinIt()
        ' VR-ZED gets payroll hours too, but the report's code range holds only VR-SMITH, so ZED's
        ' 32 hours must not appear.
        AddEmployees("VR-SMITH", "VR-ZED")
        ' The ID comes back from Rows as text and is only concatenated into SQL.
        Dim intSmith As String = jobs.Rows("SELECT EmployeeID FROM EmployeeMasterTable WHERE EmployeeCode = 'VR-SMITH'")(0)
        jobs.Execute("INSERT INTO PayRollTimeTable (SystemID, EmployeeID, BeginningDate, EndingDate, Hours) VALUES (1, " & intSmith & ", '4/1/2024', '4/7/2024', 40)")
        jobs.Execute("INSERT INTO PayRollTimeTable (SystemID, EmployeeID, BeginningDate, EndingDate, Hours) SELECT 1, EmployeeID, '4/1/2024', '4/7/2024', 32 FROM EmployeeMasterTable WHERE EmployeeCode = 'VR-ZED'")
        ' A repair order header and detail give the labor rows below a detail to attach to. MAX
        ' picks the rows just inserted.
        jobs.Execute("INSERT INTO ROHeaderTable (SystemID, UnitID, Status) VALUES (1, 1, 'OPEN')")
        jobs.Execute("INSERT INTO RODetailTable (ROHeaderID, RepairID) SELECT MAX(ROHeaderID), 1 FROM ROHeaderTable")
        ' Two labor rows, 6.5 and 20 hours, fall inside the pay period; the 8-hour row falls after
        ' it ends.
        For Each objLabor In {New With {.Day = "4/2/2024", .Hours = 6.5}, New With {.Day = "4/5/2024", .Hours = 20}, New With {.Day = "4/9/2024", .Hours = 8}}
            jobs.Execute("INSERT INTO ROLaborTable (RODetailID, EmployeeID, LaborDate, ROTime) SELECT MAX(RODetailID), " & intSmith & ", '" & objLabor.Day & "', " & objLabor.Hours & " FROM RODetailTable")
        Next
        ' The 2.25 tracked hours fall inside the period, and the 4 hours fall before it begins.
        For Each objTracked In {New With {.Day = "4/3/2024", .Hours = 2.25}, New With {.Day = "3/29/2024", .Hours = 4}}
            jobs.Execute("INSERT INTO TimeTrackerTable (SystemID, EmployeeID, TrackDate, ReasonID, TrackTime) VALUES (1, " & intSmith & ", '" & objTracked.Day & "', 1, " & objTracked.Hours & ")")
        Next

        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmTimeTrackerReports, "Time Tracker Reports",
                                                  Sub(frmReports)
                                                      CType(Field(frmReports, "cmbTypeReport"), ComboBox).SelectedItem = "PAYROLL TIME VARIANCE REPORT"
                                                      CType(Field(frmReports, "cmbReportLevel"), ComboBox).SelectedItem = "TOTALS REPORT"
                                                      Field(frmReports, "lookFirstCode").Text = "VR-SMITH"
                                                      Field(frmReports, "lookLastCode").Text = "VR-SMITH"
                                                  End Sub)

        Assert.Contains("TOTALS PAYROLL TIME VARIANCE REPORT", strPrinted)
        ' The worked figures: payroll 40, repair hours 6.5 + 20 = 26.5 (the 8 outside the period
        ' dropped), other hours 2.25 (the 4 dropped).
        Assert.Equal(New String() {"VR-SMITH|40|26.5|2.25"}, PrintedRows(strPrinted, "EmployeeCode", "PayrollHours", "RepairHours", "OtherHours"))
    End Sub

    ''' <summary>
    ''' Create Revenue Records closes every unit's period at the date and time given: a unit out on
    ''' rent the whole month is billed one month at its monthly rate, less its discount, into that
    ''' month's statistics; a unit in the garage gets its history row and no revenue. Each starts
    ''' again from that time.
    ''' </summary>
    <Fact>
    Public Sub RevenueRecordsBillAMonthOnRentAtTheMonthlyRate()
        ' RV-1 is on rent to a customer from a start odometer of 7000 while its unit reads 8000.
        ' Monthly rate 1100 with a 0.1 discount. RV-2 sits in the garage, not on rent.
        Dim intRented As Integer = AddUnit("RV-1", 8000)
        Dim intParked As Integer = AddUnit("RV-2", 3000)
        jobs.Execute("INSERT INTO CustomerCodeTable (SystemID, CustomerCode) VALUES (1, 'RV-CUSTOMER')")
        jobs.Execute("INSERT INTO TrackerMasterTable (SystemID, UnitID, LocationType, CustomerID, OnRent, StartDateTime, StartOdometer, DailyRate, MonthlyRate, DiscountPercent) SELECT 1, " & intRented & ", 'CUSTOMER', CustomerID, 1, '2/1/2024 8:00', 7000, 60, 1100, 0.1 FROM CustomerCodeTable WHERE CustomerCode = 'RV-CUSTOMER'")
        jobs.Execute("INSERT INTO TrackerMasterTable (SystemID, UnitID, LocationType, LocationID, OnRent, StartDateTime, StartOdometer, DailyRate, MonthlyRate) VALUES (1, " & intParked & ", 'GARAGE', 1, 0, '2/1/2024 8:00', 3000, 60, 1100)")

        ' The owner form RunDialog shows the dialog against. It must be enabled again once the
        ' dialog has closed.
        Dim frmMain As New Form
        ' Name, company, connection and help path are set before the dialog runs, as the program's
        ' own opener would set them.
        Dim dlg As New TordaNo.frmCreateRevenueRecords
        dlg.Name = "Create Revenue Records"
        dlg.SystemID = 1
        dlg.SQLConnection = cn
        dlg.HelpPath = Space(0)
        Dim watch As ModalWatch = ProcessFormTests.RunDialog(dlg, frmMain,
                                                            Sub(frm)
                                                                Field(frm, "dRevenueDate").Text = "3/1/2024"
                                                                Field(frm, "dRevenueTime").Text = "8:00 AM"
                                                                CType(Field(frm, "btnCreate"), Button).PerformClick()
                                                            End Sub)

        ' No message box may appear, and the dialog must dispose itself after Create.
        Assert.True(watch.Shown Is Nothing, watch.Shown)
        Assert.True(dlg.IsDisposed)
        Assert.True(frmMain.Enabled)
        Dim strUnits As String = intRented & ", " & intParked
        ' Each unit gets one history row spanning exactly one month. The stop odometer is taken
        ' from the unit's LastOdometer: 8000 for RV-1, 3000 for RV-2.
        Assert.Equal(New String() {"RV-1|CUSTOMER|True|02/01/2024 08:00:00|03/01/2024 08:00:00|7000|8000|1|0|0|0", "RV-2|GARAGE|False|02/01/2024 08:00:00|03/01/2024 08:00:00|3000|3000|1|0|0|0"},
                     jobs.Rows("SELECT UnitCode, LocationType, OnRent, StartDateTime, StopDateTime, StartOdometer, StopOdometer, TotalMonths, TotalWeeks, TotalDays, TotalHours FROM TrackerHistoryTable INNER JOIN UnitMasterTable ON TrackerHistoryTable.UnitID = UnitMasterTable.UnitID WHERE TrackerHistoryTable.UnitID IN (" & strUnits & ")"))
        ' Revenue is 1100 × (1 − 0.1) = 990, dated at the revenue date, and only for the unit on
        ' rent. The garage unit gets no statistics row.
        Assert.Equal(New String() {"RV-1|03/01/2024|990"}, jobs.Rows("SELECT UnitCode, StatDate, Revenue FROM UnitStatisticsTable INNER JOIN UnitMasterTable ON UnitStatisticsTable.UnitID = UnitMasterTable.UnitID WHERE UnitStatisticsTable.UnitID IN (" & strUnits & ")"))
        ' Both tracker rows restart at the revenue time, with the stop odometer as their new start
        ' odometer. Location and rent state stay the same.
        Assert.Equal(New String() {"RV-1|CUSTOMER|True|03/01/2024 08:00:00|8000", "RV-2|GARAGE|False|03/01/2024 08:00:00|3000"},
                     jobs.Rows("SELECT UnitCode, LocationType, OnRent, StartDateTime, StartOdometer FROM TrackerMasterTable INNER JOIN UnitMasterTable ON TrackerMasterTable.UnitID = UnitMasterTable.UnitID WHERE TrackerMasterTable.UnitID IN (" & strUnits & ")"))
    End Sub

    ''' <summary>
    ''' Jobs are tied to a customer, searched and printed by customer code, and the UNKNOWN job
    ''' cannot be deleted.
    ''' </summary>
    <Fact>
    Public Sub AJobIsKeptForItsCustomerAndListedByIt()
        jobs.Execute("INSERT INTO CustomerCodeTable (SystemID, CustomerCode) VALUES (1, 'JC-ACME')")
        jobs.Execute("INSERT INTO CustomerCodeTable (SystemID, CustomerCode) VALUES (1, 'JC-BETA')")
        Const strJobs As String = "SELECT JobCode, CustomerCode, JobCodeTable.City, Discount, JobCodeTable.Active FROM JobCodeTable INNER JOIN CustomerCodeTable ON JobCodeTable.CustomerID = CustomerCodeTable.CustomerID WHERE JobCode LIKE 'JB-%' OR JobCode = 'UNKNOWN'"
        Dim strPrinted As String = Nothing
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmJobCodeTable, "Job Code Table",
                   Sub(frm, tbMain)
                       ' Each job goes to a different customer, so a customer search identifies a
                       ' single job.
                       For Each strJob As String() In New String()() {New String() {"JB-BRIDGE", "JC-BETA", "DAYTON"}, New String() {"JB-ROAD", "JC-ACME", "TOLEDO"}}
                           ClickToolbar(tbMain, "cmdNew")
                           Field(frm, "txtJobCode").Text = strJob(0)
                           Pick(frm, "lookCustomerCode", strJob(1))
                           Field(frm, "txtCity").Text = strJob(2)
                           Field(frm, "numDiscount").Text = "0.05"
                           ClickToolbar(tbMain, "cmdSave")
                       Next
                       ' Searching by customer JC-ACME lands on JB-ROAD, showing the search goes
                       ' through the joined customer code.
                       Find(tbMain, "JC-ACME", "CUSTOMER CODE")
                       Assert.Equal("JB-ROAD", Field(frm, "txtJobCode").Text)
                       Find(tbMain, "JB-B", "JOB CODE")
                       Assert.Equal("JC-BETA", Field(frm, "lookCustomerCode").Text)
                       ClickToolbar(tbMain, "cmdEdit")
                       Field(frm, "txtCity").Text = "XENIA"
                       ClickToolbar(tbMain, "cmdSave")
                       ' Printed by customer with a JC-BETA-only range before JB-ROAD is deleted,
                       ' so JB-ROAD is left off by the range, not by the delete.
                       strPrinted = jobs.PrintList(New FWReportForms.frmJobCodeReports, "Job Code List",
                                                   Sub(frmList)
                                                       CType(Field(frmList, "cmbSortOrder"), ComboBox).SelectedItem = "BY CUSTOMER CODE"
                                                       Field(frmList, "lookFirstCode").Text = "JC-BETA"
                                                       Field(frmList, "lookLastCode").Text = "JC-BETA"
                                                   End Sub)
                       Find(tbMain, "JB-ROAD", "JOB CODE")
                       ClickToolbar(tbMain, "cmdDelete")
                       Find(tbMain, "UNKNOWN", "JOB CODE")
                       ClickToolbar(tbMain, "cmdDelete")
                       ' UNKNOWN keeps the UNKNOWN customer, an empty city, no discount and Active
                       ' True. JB-BRIDGE keeps the edited city XENIA.
                       Assert.Equal(New String() {"JB-BRIDGE|JC-BETA|XENIA|0.05|True", "UNKNOWN|UNKNOWN||0|True"}, jobs.Rows(strJobs))
                   End Sub, bOnlyDeleteQuestion:=False)
        Assert.Equal(New String() {"Do you want to delete the current record?", "Do you want to delete the current record?", "You can not delete the system constant UNKNOWN code."}, colShown.ToArray())
        Assert.Contains("SUMMARY JOB LIST BY CUSTOMER CODE", strPrinted)
        Assert.Equal(New String() {"JB-BRIDGE"}, ReportTests.Codes(strPrinted, "JB-"))
    End Sub

    ''' <summary>
    ''' Inner joins to every code table mean a ticket shows only if each ID matches a row. Unused
    ''' codes therefore come out as UNKNOWN rather than dropping the ticket.
    ''' </summary>
    Private Const strTickets As String = "SELECT UnitCode, TankCode, VendorCode, TypeFluidCode, FluidTicketEntryTable.FluidCategory, ContractCode, Quantity, CostPerUnit, TotalCost, NewReading, LastReading, ReadingChange FROM FluidTicketEntryTable INNER JOIN UnitMasterTable ON FluidTicketEntryTable.UnitID = UnitMasterTable.UnitID INNER JOIN TankCodeTable ON FluidTicketEntryTable.TankID = TankCodeTable.TankID INNER JOIN VendorCodeTable ON FluidTicketEntryTable.VendorID = VendorCodeTable.VendorID INNER JOIN TypeFluidCodeTable ON FluidTicketEntryTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN ContractCodeTable ON FluidTicketEntryTable.ContractID = ContractCodeTable.ContractID WHERE UnitCode LIKE 'FT-%'"

    ''' <summary>A unit of the company with the given odometer, its codes the UNKNOWN ones; its ID.</summary>
    Private Function AddUnit(ByVal strUnitCode As String, ByVal sngOdometer As Single) As Integer
        ' Employee, location and customer IDs are set to 1, which the summary takes as the UNKNOWN
        ' codes.
        jobs.Execute("INSERT INTO UnitMasterTable (SystemID, UnitCode, EmployeeID, LocationID, CustomerID, LastOdometer) VALUES (1, '" & strUnitCode & "', 1, 1, 1, " & sngOdometer & ")")
        ' Reads back the new unit's ID. The code is expected to be unique in the fixture database,
        ' so the first row is the new unit.
        Return CInt(jobs.Rows("SELECT UnitID FROM UnitMasterTable WHERE UnitCode = '" & strUnitCode & "'")(0))
    End Function

    ''' <summary>A tank of a fuel, its stock the inventory row of a part of that cost.</summary>
    Private Sub AddTank(ByVal strTankCode As String, ByVal strFluid As String, ByVal sngCost As Single)
        ' The fluid type, a part with the same code, and an inventory row holding 500 at the given
        ' cost are added first, so the tank can point to that stock.
        jobs.Execute("INSERT INTO TypeFluidCodeTable (TypeFluidCode, FluidCategory) VALUES ('" & strFluid & "', 'FUEL')")
        jobs.Execute("INSERT INTO PartCodeTable (PartCode) VALUES ('" & strFluid & "')")
        jobs.Execute("INSERT INTO InventoryMasterTable (SystemID, PartID, LocationID, QtyOnHand, PartCost) SELECT 1, PartID, 1, 500, " & sngCost & " FROM PartCodeTable WHERE PartCode = '" & strFluid & "'")
        ' MAX(InventoryID) is the inventory row just added, linking the tank to the cost the
        ' tickets take.
        jobs.Execute("INSERT INTO TankCodeTable (SystemID, TankCode, TypeFluidID, InventoryID) SELECT 1, '" & strTankCode & "', TypeFluidID, (SELECT MAX(InventoryID) FROM InventoryMasterTable) FROM TypeFluidCodeTable WHERE TypeFluidCode = '" & strFluid & "'")
    End Sub

    ''' <summary>
    ''' Adds each code as an employee of company 1, with no other fields set.
    ''' </summary>
    Private Sub AddEmployees(ByVal ParamArray strEmployeeCodes() As String)
        For Each strCode As String In strEmployeeCodes
            jobs.Execute("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, '" & strCode & "')")
        Next
    End Sub

    ''' <summary>
    ''' Printing from a toolbar is shared with the tracker security tests.
    ''' </summary>
    Private Shared Function Print(ByVal tbMain As FWControls.FWToolbar) As String
        Return TrackerSecurityFormTests.Print(tbMain)
    End Function

    ''' <summary>The given columns of each row of a print, joined by "|" (numbers without trailing zeros).</summary>
    Private Shared Function PrintedRows(ByVal strPrinted As String, ByVal ParamArray strColumns() As String) As String()
        ' Splitting on CR and LF separately leaves empty pieces between them, which hold no tab
        ' and drop out. The first tabbed line must be the header.
        Dim colLines As List(Of String()) = (From strLine In strPrinted.Split(New Char() {ControlChars.Cr, ControlChars.Lf}) Where strLine.Contains(ControlChars.Tab) Select strLine.Split(ControlChars.Tab)).ToList()
        ' Each wanted column is located by its header name, so the print's column order does not
        ' matter.
        Dim intColumns As Integer() = strColumns.Select(Function(c) Array.IndexOf(colLines(0), c)).ToArray()
        ' Numeric cells are formatted with "0.####", so printed 26.50 becomes 26.5 and 40.00
        ' becomes 40 before the cells are joined with "|".
        Return (From strCells In colLines.Skip(1)
                Select String.Join("|", intColumns.Select(Function(i) If(IsNumeric(strCells(i)), CDec(strCells(i)).ToString("0.####"), strCells(i))))).ToArray()
    End Function

End Class
