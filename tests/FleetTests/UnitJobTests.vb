Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' The unit jobs of NorbeVan: the unit master and the tables kept for each unit (components,
''' licences and permits, meters, parts, pictures, PM schedules, recurring charges, statistics,
''' ticklers) and the unit status codes, each opened as frmMain.CreateForm opens it and driven
''' through its controls and toolbar, checked in the database and in the list that its report form
''' (as CreateReportForm opens it) prints for a range of codes; then the rules these jobs rest on.
''' </summary>
Public Class UnitJobTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' Shared by every test in this class; since xUnit gives the class a single TestDatabase, each
    ''' test uses its own code prefix (UM-, UC-, UL- and so on) and filters its queries with LIKE,
    ''' so one test does not see another's rows.
    ''' </summary>
    Private ReadOnly jobs As CodeTableFormTests

    ''' <summary>
    ''' xUnit passes in the class fixture. The helper built over it gives Execute, Rows, RunJob and
    ''' PrintList to all the tests and private helpers below.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase)
        jobs = New CodeTableFormTests(db)
    End Sub

    ''' <summary>
    ''' Two units are entered through both tabs and read back. The saved screen is then searched by
    ''' class code and by VIN, one unit is edited and the other deleted, and the printed list is
    ''' checked over a range that takes in every UM- code.
    ''' </summary>
    <Fact>
    Public Sub AUnitIsKeptOnEveryTabOfTheUnitMaster()
        ' The lookups can pick only codes already on file, so the class and dealer codes are
        ' inserted before the form opens.
        jobs.Execute("INSERT INTO ClassCodeTable (ClassCode) VALUES ('TRACTOR')")
        jobs.Execute("INSERT INTO ClassCodeTable (ClassCode) VALUES ('TRAILER')")
        jobs.Execute("INSERT INTO VendorCodeTable (VendorCode) VALUES ('TRUCK DEALER')")
        jobs.RunJob(New TordaNo.frmUnitMasterTable, "Unit Master Table",
               Sub(frm, tbMain)
                   Dim tabUnit As TabControl = CType(Field(frm, "tabUnitMaster"), TabControl)
                   ' UM-200 is entered before UM-100. Each row holds the unit code, its class code
                   ' and a VIN; the VIN of UM-200 is the one the later VIN search matches by its
                   ' first three characters.
                   For Each strUnit As String() In New String()() {New String() {"UM-200", "TRACTOR", "1HGCM82633A004352"}, New String() {"UM-100", "TRAILER", "2FTRX18W1XCA01234"}}
                       ClickToolbar(tbMain, "cmdNew")
                       ' The previous pass ended on the acquisition tab, so the first tab is
                       ' selected again before its fields are typed into.
                       tabUnit.SelectedIndex = 0
                       Field(frm, "txtUnitID").Text = strUnit(0)
                       Pick(frm, "lookClassCode", strUnit(1))
                       Field(frm, "txtVINNumber").Text = strUnit(2)
                       Field(frm, "numGVW").Text = "33000"
                       CType(Field(frm, "cmbPrimaryMeter"), ComboBox).SelectedItem = "HOUR METER"
                       tabUnit.SelectedTab = CType(Field(frm, "tabAcquisition"), TabPage)
                       ' Pumps the message loop so the tab change is processed before the
                       ' acquisition fields are filled.
                       Application.DoEvents()
                       Pick(frm, "lookDealer", "TRUCK DEALER")
                       Field(frm, "numPurchasePrice").Text = "85000"
                       Field(frm, "txtPolicyNumber").Text = "POL-7"
                       Field(frm, "txtUserDefined1").Text = "BAY 4"
                       ' The notes carry the class code, so the expected rows below show which
                       ' unit each note belongs to.
                       Field(frm, "txtNotes").Text = "NEW " & strUnit(1)
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' The inner join to ClassCodeTable drops any unit whose ClassID has no matching
                   ' class row. Both units are expected to come back with the class picked for
                   ' them.
                   Const strUnits As String = "SELECT UnitCode, ClassCode, GrossVehicleWeight, PrimaryMeter, PurchaseCost, InsurancePolicy, UserDefined1, Notes FROM UnitMasterTable INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID WHERE UnitCode LIKE 'UM-%'"
                   ' GVW, meter, price, policy and user field are the same for both units; only
                   ' the unit code, class and note tell the two apart.
                   Assert.Equal(New String() {"UM-100|TRAILER|33000|HOUR METER|85000|POL-7|BAY 4|NEW TRAILER", "UM-200|TRACTOR|33000|HOUR METER|85000|POL-7|BAY 4|NEW TRACTOR"}, jobs.Rows(strUnits))
               End Sub)
        ' The saved units on the screen opened again: each tab of the one found is looked at before it is edited.
        jobs.RunJob(New TordaNo.frmUnitMasterTable, "Unit Master Table",
               Sub(frm, tbMain)
                   ' A search on class code TRAILER is expected to land on UM-100, the only unit
                   ' entered with that class.
                   Find(tbMain, "TRAILER", "CLASS CODE")
                   Assert.Equal("UM-100", Field(frm, "txtUnitID").Text)
                   ' The search text 1HG is only the start of UM-200's VIN, so the test expects
                   ' the VIN search to match on a leading part.
                   Find(tbMain, "1HG", "VIN NUMBER")
                   Assert.Equal("UM-200", Field(frm, "txtUnitID").Text)
                   Dim tabUnit As TabControl = CType(Field(frm, "tabUnitMaster"), TabControl)
                   For Each tpPage As TabPage In tabUnit.TabPages
                       tabUnit.SelectedTab = tpPage
                       Application.DoEvents()
                   Next
                   ' Number returns the field's value as a Decimal, so the expected pair is
                   ' written with the D suffix.
                   Assert.Equal({33000D, 85000D}, {Number(frm, "numGVW"), Number(frm, "numPurchasePrice")})
                   Assert.Equal("TRUCK DEALER", Field(frm, "lookDealer").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtTitleState").Text = "OHIO"
                   ClickToolbar(tbMain, "cmdSave")
                   ' UM-100 is found by its unit ID and deleted, which leaves UM-200 as the only
                   ' UM- unit in both the table and the printed list.
                   Find(tbMain, "UM-100", "UNIT ID")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' The join to VendorCodeTable through DealerID checks that the dealer picked on
                   ' the acquisition tab was stored. The title state typed during the edit comes
                   ' back as OHIO.
                   Assert.Equal(New String() {"UM-200|OHIO|33000|HOUR METER|85000|TRUCK DEALER|POL-7|BAY 4|NEW TRACTOR"}, jobs.Rows("SELECT UnitCode, TitleState, GrossVehicleWeight, PrimaryMeter, PurchaseCost, VendorCode, InsurancePolicy, UserDefined1, UnitMasterTable.Notes FROM UnitMasterTable INNER JOIN VendorCodeTable ON UnitMasterTable.DealerID = VendorCodeTable.VendorID WHERE UnitCode LIKE 'UM-%'"))
               End Sub)

        ' The range UM- to UM-9 takes in every UM- code entered here; UM-100 is absent from the
        ' list only because it was deleted.
        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitMasterReports, "Unit Master List", "UM-", "UM-9")
        Assert.Equal(New String() {"UM-200"}, ReportTests.Codes(strPrinted, "UM-"))
    End Sub

    ''' <summary>
    ''' UC-9 is added straight into the table, outside the report's UC-1 to UC-2 range. The two
    ''' components entered on screen are found by component and by assembly; one is edited and the
    ''' other deleted.
    ''' </summary>
    <Fact>
    Public Sub AComponentIsFoundByItsUnitComponentAndAssembly()
        AddUnits("UC-1", "UC-2", "UC-9")
        AddCodes("ComponentCodeTable", "ComponentCode", "ALTERNATOR", "STARTER")
        AddCodes("AssemblyCodeTable", "AssemblyCode", "ELECTRICAL", "ENGINE")
        ' Only the system, unit and serial number are inserted. The expected row below shows the
        ' component and assembly come back as UNKNOWN and the warranty miles as 0.
        jobs.Execute("INSERT INTO UnitComponentTable (SystemID, UnitID, SerialNumber) SELECT 1, UnitID, 'OUT-OF-RANGE' FROM UnitMasterTable WHERE UnitCode = 'UC-9'")
        jobs.RunJob(New TordaNo.frmUnitComponentTable, "Unit Component Table",
               Sub(frm, tbMain)
                   For Each strComponent As String() In New String()() {New String() {"UC-1", "ALTERNATOR", "ELECTRICAL", "AL-100"}, New String() {"UC-2", "STARTER", "ENGINE", "ST-200"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookUnitID", strComponent(0))
                       Pick(frm, "lookComponentCode", strComponent(1))
                       Pick(frm, "lookAssemblyCode", strComponent(2))
                       Field(frm, "txtSerialNumber").Text = strComponent(3)
                       Field(frm, "numWarrantyMiles").Text = "50000"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' STARTER belongs only to UC-2, and ELECTRICAL only to UC-1's alternator, so
                   ' each search has exactly one record it can land on.
                   Find(tbMain, "STARTER", "COMPONENT CODE")
                   Assert.Equal("UC-2", Field(frm, "lookUnitID").Text)
                   Find(tbMain, "ELECTRICAL", "ASSEMBLY CODE")
                   Assert.Equal("AL-100", Field(frm, "txtSerialNumber").Text)
                   ' The edit happens on the record the ELECTRICAL search found, which is UC-1, so
                   ' the serial AL-101 is expected on UC-1.
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtSerialNumber").Text = "AL-101"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "UC-2", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' UC-2 has been deleted, which leaves the edited UC-1 row and the directly
                   ' inserted UC-9 row.
                   Assert.Equal(New String() {"UC-1|ALTERNATOR|ELECTRICAL|AL-101|50000", "UC-9|UNKNOWN|UNKNOWN|OUT-OF-RANGE|0"}, jobs.Rows("SELECT UnitCode, ComponentCode, AssemblyCode, SerialNumber, WarrantyMiles FROM UnitComponentTable INNER JOIN UnitMasterTable ON UnitComponentTable.UnitID = UnitMasterTable.UnitID INNER JOIN ComponentCodeTable ON UnitComponentTable.ComponentID = ComponentCodeTable.ComponentID INNER JOIN AssemblyCodeTable ON UnitComponentTable.AssemblyID = AssemblyCodeTable.AssemblyID WHERE UnitCode LIKE 'UC-%'"))
               End Sub)

        ' UC-9 is outside the range and UC-2 was deleted, so UC-1 is the only code expected on the
        ' list.
        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitComponentReports, "Unit Component List", "UC-1", "UC-2")
        Assert.Equal(New String() {"UC-1"}, ReportTests.Codes(strPrinted, "UC-"))
    End Sub

    ''' <summary>
    ''' Licences follow the same pattern as components: one out-of-range row is inserted directly,
    ''' two are entered on screen, and they are searched by licence number, type and tax code before
    ''' one is edited and one deleted.
    ''' </summary>
    <Fact>
    Public Sub ALicenceIsFoundByItsUnitNumberTaxAndType()
        AddUnits("UL-1", "UL-2", "UL-9")
        AddCodes("TaxCodeTable", "TaxCode", "OHIO")
        AddCodes("LicenseTypeCodeTable", "LicenseTypeCode", "PLATE", "HAZMAT")
        jobs.Execute("INSERT INTO UnitLicenseTable (SystemID, UnitID, LicenseNumber) SELECT 1, UnitID, 'OUT-OF-RANGE' FROM UnitMasterTable WHERE UnitCode = 'UL-9'")
        jobs.RunJob(New TordaNo.frmUnitLicenseTable, "Unit License & Permit Table",
               Sub(frm, tbMain)
                   For Each strLicence As String() In New String()() {New String() {"UL-1", "PLATE", "ABC123"}, New String() {"UL-2", "HAZMAT", "HM-55"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookUnitID", strLicence(0))
                       Pick(frm, "lookTaxCode", "OHIO")
                       Pick(frm, "lookLicenseTypeCode", strLicence(1))
                       Field(frm, "txtLicenseNumber").Text = strLicence(2)
                       ' The date is typed without leading zeros; the expected row reads it back
                       ' as 06/30/2031.
                       Field(frm, "dExpirationDate").Text = "6/30/2031"
                       Field(frm, "numAmount").Text = "120"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' HM is only the start of HM-55, so the licence number search is expected to
                   ' match a leading part.
                   Find(tbMain, "HM", "LICENSE NUMBER")
                   Assert.Equal("UL-2", Field(frm, "lookUnitID").Text)
                   Find(tbMain, "PLATE", "LICENSE TYPE CODE")
                   Assert.Equal("ABC123", Field(frm, "txtLicenseNumber").Text)
                   ' Both licences carry the OHIO tax code, so this search only checks that the
                   ' tax code box shows the code it was found by, not which unit it landed on.
                   Find(tbMain, "OHIO", "TAX CODE")
                   Assert.Equal("OHIO", Field(frm, "lookTaxCode").Text)
                   ' UL-1 is found again by unit code so that the amount edit lands on it.
                   Find(tbMain, "UL-1", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdEdit")
                   ' A fractional amount checks that the cents survive the save: the expected row
                   ' reads 135.5.
                   Field(frm, "numAmount").Text = "135.5"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "UL-2", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' UL-9, inserted without a tax, type, expiration or amount, comes back with
                   ' UNKNOWN codes, an empty date and an amount of 0.
                   Assert.Equal(New String() {"UL-1|OHIO|PLATE|ABC123|06/30/2031|135.5", "UL-9|UNKNOWN|UNKNOWN|OUT-OF-RANGE||0"}, jobs.Rows("SELECT UnitCode, TaxCode, LicenseTypeCode, LicenseNumber, ExpirationDate, Amount FROM UnitLicenseTable INNER JOIN UnitMasterTable ON UnitLicenseTable.UnitID = UnitMasterTable.UnitID INNER JOIN TaxCodeTable ON UnitLicenseTable.TaxID = TaxCodeTable.TaxID INNER JOIN LicenseTypeCodeTable ON UnitLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID WHERE UnitCode LIKE 'UL-%'"))
               End Sub)

        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitLicenseReports, "Unit License & Permit Reports", "UL-1", "UL-2")
        Assert.Equal(New String() {"UL-1"}, ReportTests.Codes(strPrinted, "UL-"))
    End Sub

    ''' <summary>
    ''' The meter rows come only from SQL, and the screen is used just to browse and find them. MT-2
    ''' gets two meter rows, MT-1 and MT-9 one each.
    ''' </summary>
    <Fact>
    Public Sub AUnitsMetersAreFoundByItsCodeAndListed()
        AddUnits("MT-1", "MT-2", "MT-9")
        ' A single insert gives every MT- unit, MT-9 included, an odometer row.
        jobs.Execute("INSERT INTO UnitMeterTable (SystemID, UnitID, MeterType, MeterNumber, StartDate, StopDate, Description, Reading) SELECT 1, UnitID, 'ODOMETER', 1, '1/1/2020', '6/1/2024', 'ODOMETER REPLACED', 81000 FROM UnitMasterTable WHERE UnitCode LIKE 'MT-%'")
        jobs.Execute("INSERT INTO UnitMeterTable (SystemID, UnitID, MeterType, MeterNumber, StartDate, StopDate, Description, Reading) SELECT 1, UnitID, 'HOUR METER', 1, '1/1/2021', '7/1/2024', 'HOUR METER REPLACED', 2300 FROM UnitMasterTable WHERE UnitCode = 'MT-2'")
        jobs.RunJob(New TordaNo.frmUnitMeterTable, "Unit Meter Table",
               Sub(frm, tbMain)
                   Find(tbMain, "MT-2", "UNIT CODE")
                   Assert.Equal("MT-2", Field(frm, "txtUnitID").Text)
                   ' MT-2 has two meter rows and the order they are shown in is not fixed by the
                   ' test, so the two meter types are sorted before they are compared.
                   Assert.Equal(New String() {"HOUR METER", "ODOMETER"}, {Field(frm, "txtMeterType").Text, NextRecord(tbMain, frm, "txtMeterType")}.OrderBy(Function(s) s).ToArray())
                   ' The test expects the description box to be closed to typing while the found
                   ' record is only being browsed.
                   Assert.False(Field(frm, "txtDescription").Enabled)
               End Sub)

        ' The report form offers several reports, so its set-up picks the meter list before the
        ' range is applied.
        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitMeterReports, "Unit Meter Report", "MT-1", "MT-2",
                                             Sub(frmReports) CType(Field(frmReports, "cmbSelectReport"), ComboBox).SelectedItem = "UNIT METER LIST")
        ' MT-2 is listed once per meter row, giving three entries: MT-1 once and MT-2 twice. MT-9
        ' falls outside the MT-1 to MT-2 range.
        Assert.Equal(New String() {"MT-1", "MT-2", "MT-2"}, ReportTests.Codes(strPrinted, "MT-"))
    End Sub

    ''' <summary>
    ''' The parts screen is only read. Its rows come from the outside parts on each unit's repair
    ''' orders, built in SQL below, and it is searched by part, by model and by unit.
    ''' </summary>
    <Fact>
    Public Sub ThePartsPutOnAUnitByItsRepairOrdersAreFoundByUnitPartAndModel()
        AddUnits("UP-1", "UP-2", "UP-9")
        jobs.Execute("INSERT INTO ModelCodeTable (ModelCode) VALUES ('CASCADIA')")
        ' Only UP-2 gets the CASCADIA model, so a search by model can land only on UP-2's part.
        jobs.Execute("UPDATE UnitMasterTable SET ModelID = (SELECT ModelID FROM ModelCodeTable WHERE ModelCode = 'CASCADIA') WHERE UnitCode = 'UP-2'")
        AddCodes("PartCodeTable", "PartCode", "FILTER-1", "BELT-9")
        For Each strPart As String() In New String()() {New String() {"UP-1", "FILTER-1"}, New String() {"UP-2", "BELT-9"}, New String() {"UP-9", "BELT-9"}}
            ' Each pass builds a repair order header, one detail under it and one outside part on
            ' that detail, giving the unit the named part.
            jobs.Execute("INSERT INTO ROHeaderTable (SystemID, UnitID) SELECT 1, UnitID FROM UnitMasterTable WHERE UnitCode = '" & strPart(0) & "'")
            ' MAX(ROHeaderID) ties the detail to the header just inserted, on the condition that
            ' IDs grow with each insert. The next line picks the newest detail in the same way.
            jobs.Execute("INSERT INTO RODetailTable (ROHeaderID) SELECT MAX(ROHeaderID) FROM ROHeaderTable")
            jobs.Execute("INSERT INTO ROOutsidePartsTable (RODetailID, PartID) SELECT MAX(RODetailID), (SELECT PartID FROM PartCodeTable WHERE PartCode = '" & strPart(1) & "') FROM RODetailTable")
        Next
        jobs.RunJob(New TordaNo.frmUnitPartsTable, "Unit Parts Table",
               Sub(frm, tbMain)
                   ' BELT matches the start of BELT-9, which is on both UP-2 and UP-9; the test
                   ' expects UP-2 to be the record found.
                   Find(tbMain, "BELT", "PART CODE")
                   Assert.Equal("UP-2", Field(frm, "txtUnitID").Text)
                   Find(tbMain, "CASCADIA", "MODEL CODE")
                   Assert.Equal("BELT-9", Field(frm, "txtPartCode").Text)
                   Find(tbMain, "UP-1", "UNIT CODE")
                   Assert.Equal("FILTER-1", Field(frm, "txtPartCode").Text)
                   ' The part code comes from the repair orders and the test expects it to be
                   ' closed to typing on this screen.
                   Assert.False(Field(frm, "txtPartCode").Enabled)
               End Sub)

        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitPartsReports, "Unit Parts List", "UP-1", "UP-2")
        ' UP-9 is outside the UP-1 to UP-2 range, so only two units are listed.
        Assert.Equal(New String() {"UP-1", "UP-2"}, ReportTests.Codes(strPrinted, "UP-"))
        ' The listed words are filtered down to the two part codes; they are expected in the order
        ' FILTER-1 then BELT-9, following UP-1 and UP-2.
        Assert.Equal(New String() {"FILTER-1", "BELT-9"}, CodeTableFormTests.Listed(strPrinted).Where(Function(s) s = "FILTER-1" OrElse s = "BELT-9").ToArray())
    End Sub

    ''' <summary>
    ''' Two small JPEG files are written to the picture folder and chosen through the form's file
    ''' dialog. The images are read back, one description is edited and one picture is deleted.
    ''' </summary>
    <Fact>
    Public Sub APictureIsReadFromTheCompanysPictureFolder()
        AddUnits("PI-1", "PI-2", "PI-9")
        AddCodes("AssemblyCodeTable", "AssemblyCode", "BODY", "CAB")
        ' The folder clsUpdateDemo names: FWPictures beside the program, with no separator at its end.
        ' It stays: Mono's file dialog opens next time in the folder it last showed.
        Dim strFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FWPictures")
        ' CreateDirectory does nothing if the folder is already there, so repeated runs reuse it.
        Directory.CreateDirectory(strFolder)
        For Each strFile As String In {"front.jpg", "side.jpg"}
            ' A 4 by 3 bitmap is saved for each file; its size is what the picture box is checked
            ' against after the record is found again.
            Using bmpPicture As New Drawing.Bitmap(4, 3)
                bmpPicture.Save(Path.Combine(strFolder, strFile), Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        Next
        ' The folder is stored as the company's picture path for system 1, which is the path the
        ' stored file names are expected to hang from.
        jobs.Execute("UPDATE SystemControlTable SET PictureFilePath = '" & strFolder & "' WHERE SystemID = 1")
        ' PI-9 is inserted with only a description, so it comes back with an UNKNOWN assembly and
        ' an empty file name.
        jobs.Execute("INSERT INTO UnitPictureTable (SystemID, UnitID, Description) SELECT 1, UnitID, 'OUT OF RANGE' FROM UnitMasterTable WHERE UnitCode = 'PI-9'")
        ' The chooser is created, and its timer started, before RunJob starts its own dialog
        ' answering, so it is first to see the file dialog.
        Using dlgFile As New FileChooser
            jobs.RunJob(New TordaNo.frmUnitPictureTable, "Unit Picture Table",
               Sub(frm, tbMain)
                   For Each strPicture As String() In New String()() {New String() {"PI-1", "BODY", "front.jpg"}, New String() {"PI-2", "CAB", "side.jpg"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookUnitID", strPicture(0))
                       Pick(frm, "lookAssemblyCode", strPicture(1))
                       Field(frm, "txtDescription").Text = strPicture(1) & " DAMAGE"
                       ' Clicking the picture button opens the file dialog, which the chooser
                       ' fills with the full path of the file.
                       dlgFile.Choose(Field(frm, "btnPicPicture"), Path.Combine(strFolder, strPicture(2)))
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "CAB", "ASSEMBLY CODE")
                   Assert.Equal("PI-2", Field(frm, "lookUnitID").Text)
                   Find(tbMain, "PI-1", "UNIT CODE")
                   ' The image shown for PI-1 is expected to be the 4 by 3 bitmap saved as
                   ' front.jpg.
                   Assert.Equal(New Drawing.Size(4, 3), CType(Field(frm, "picImage"), PictureBox).Image.Size)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtDescription").Text = "DENTED DOOR"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "PI-2", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' FileName is stored as \front.jpg, the part of the chosen path after the
                   ' picture folder, not the full path.
                   Assert.Equal(New String() {"PI-1|BODY|DENTED DOOR|\front.jpg", "PI-9|UNKNOWN|OUT OF RANGE|"}, jobs.Rows("SELECT UnitCode, AssemblyCode, Description, FileName FROM UnitPictureTable INNER JOIN UnitMasterTable ON UnitPictureTable.UnitID = UnitMasterTable.UnitID INNER JOIN AssemblyCodeTable ON UnitPictureTable.AssemblyID = AssemblyCodeTable.AssemblyID WHERE UnitCode LIKE 'PI-%'"))
               End Sub)
        End Using

        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitPictureReports, "Unit Picture Reports", "PI-1", "PI-2")
        ' PI-2 was deleted and PI-9 is out of range, so PI-1 is the only picture unit listed.
        Assert.Equal(New String() {"PI-1"}, ReportTests.Codes(strPrinted, "PI-"))
    End Sub

    ''' <summary>
    ''' Two schedules are entered on screen. One is found by repair code to check its computed next
    ''' mileage; PM-1's last miles are edited and PM-2 is deleted.
    ''' </summary>
    <Fact>
    Public Sub APMScheduleIsFoundByItsUnitAndRepair()
        AddUnits("PM-1", "PM-2", "PM-9")
        AddCodes("RepairCodeTable", "RepairCode", "OIL CHANGE", "BRAKE CHECK")
        ' PM-9 gets only a last date; the expected row shows its type coming back as FLOATING and
        ' its intervals and last miles as 0.
        jobs.Execute("INSERT INTO UnitPMScheduleTable (SystemID, UnitID, LastDate) SELECT 1, UnitID, '1/1/2024' FROM UnitMasterTable WHERE UnitCode = 'PM-9'")
        jobs.RunJob(New TordaNo.frmUnitPMScheduleTable, "Unit PM Schedule Table",
               Sub(frm, tbMain)
                   For Each strSchedule As String() In New String()() {New String() {"PM-1", "OIL CHANGE", "3000"}, New String() {"PM-2", "BRAKE CHECK", "12000"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookUnitID", strSchedule(0))
                       Pick(frm, "lookRepairCode", strSchedule(1))
                       ' The schedule type is set to REGULAR on both entries, which is the value
                       ' expected in the saved row.
                       CType(Field(frm, "cmbTypeSchedule"), ComboBox).SelectedItem = "REGULAR"
                       Field(frm, "numServiceMiles").Text = strSchedule(2)
                       Field(frm, "numServiceDays").Text = "90"
                       Field(frm, "numLastMiles").Text = "45000"
                       Field(frm, "dLastDate").Text = "1/1/2024"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "BRAKE", "REPAIR CODE")
                   Assert.Equal("PM-2", Field(frm, "lookUnitID").Text)
                   ' PM-2 has an interval of 12000 miles and a last reading of 45000, so the next
                   ' service is expected at 45000 + 12000 = 57000.
                   Assert.Equal(57000D, Number(frm, "numNextMiles"))
                   Find(tbMain, "PM-1", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numLastMiles").Text = "47500"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "PM-2", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' PM-1 keeps its 3000 mile and 90 day intervals and has the edited last miles
                   ' of 47500. The last date is stored as 01/01/2024.
                   Assert.Equal(New String() {"PM-1|OIL CHANGE|REGULAR|3000|90|47500|01/01/2024", "PM-9|UNKNOWN|FLOATING|0|0|0|01/01/2024"}, jobs.Rows("SELECT UnitCode, RepairCode, TypeSchedule, ServiceMiles, ServiceDays, LastMiles, LastDate FROM UnitPMScheduleTable INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID WHERE UnitCode LIKE 'PM-%'"))
               End Sub)

        ' As with meters, the report form needs the PM schedule list picked before the range is
        ' set.
        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitPMReports, "Unit PM Schedule List", "PM-1", "PM-2",
                                             Sub(frmReports) CType(Field(frmReports, "cmbSelectReport"), ComboBox).SelectedItem = "PM SCHEDULE LIST")
        Assert.Equal(New String() {"PM-1"}, ReportTests.Codes(strPrinted, "PM-"))
    End Sub

    ''' <summary>
    ''' Charges are entered for two units with a cost code, dates and amount. One is found by cost
    ''' code, one edited to a large amount and one deleted; RC-9 is inserted directly outside the
    ''' range.
    ''' </summary>
    <Fact>
    Public Sub ARecurringChargeIsFoundByItsUnitAndCost()
        AddUnits("RC-1", "RC-2", "RC-9")
        AddCodes("CostCodeTable", "CostCode", "LEASE", "INSURANCE")
        jobs.Execute("INSERT INTO UnitRecurringChargeTable (SystemID, UnitID, Description) SELECT 1, UnitID, 'OUT OF RANGE' FROM UnitMasterTable WHERE UnitCode = 'RC-9'")
        jobs.RunJob(New TordaNo.frmUnitRecurringChargeTable, "Unit Recurring Charge Table",
               Sub(frm, tbMain)
                   For Each strCharge As String() In New String()() {New String() {"RC-1", "LEASE", "950"}, New String() {"RC-2", "INSURANCE", "210"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookUnitID", strCharge(0))
                       Pick(frm, "lookCostCode", strCharge(1))
                       Field(frm, "dStartDate").Text = "1/1/2024"
                       Field(frm, "dStopDate").Text = "12/31/2026"
                       Field(frm, "numAmount").Text = strCharge(2)
                       Field(frm, "txtDescription").Text = "MONTHLY " & strCharge(1)
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "INSURANCE", "COST CODE")
                   Assert.Equal("RC-2", Field(frm, "lookUnitID").Text)
                   Find(tbMain, "RC-1", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdEdit")
                   ' A six-figure amount with cents checks that the value is saved exactly; the
                   ' expected row reads 234567.12.
                   Field(frm, "numAmount").Text = "234567.12"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "RC-2", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' RC-9, inserted with only a description, comes back with an UNKNOWN cost code,
                   ' empty start and stop dates and a 0 amount.
                   Assert.Equal(New String() {"RC-1|LEASE|01/01/2024|12/31/2026|234567.12|MONTHLY LEASE", "RC-9|UNKNOWN|||0|OUT OF RANGE"}, jobs.Rows("SELECT UnitCode, CostCode, StartDate, StopDate, Amount, Description FROM UnitRecurringChargeTable INNER JOIN UnitMasterTable ON UnitRecurringChargeTable.UnitID = UnitMasterTable.UnitID INNER JOIN CostCodeTable ON UnitRecurringChargeTable.CostID = CostCodeTable.CostID WHERE UnitCode LIKE 'RC-%'"))
               End Sub)

        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitRecurringChargeReports, "Unit Recurring Charge List", "RC-1", "RC-2")
        Assert.Equal(New String() {"RC-1"}, ReportTests.Codes(strPrinted, "RC-"))
    End Sub

    ''' <summary>
    ''' ST-1 gets two months entered on screen. The newest is edited and the older one deleted,
    ''' while ST-2 is made inactive with its own month inserted directly to check what the list
    ''' leaves out.
    ''' </summary>
    <Fact>
    Public Sub AMonthOfStatisticsIsKeptForAUnit()
        AddUnits("ST-1", "ST-2")
        ' Setting Active to 0 on ST-2 is what keeps it off the printed statistics list below.
        jobs.Execute("UPDATE UnitMasterTable SET Active = 0 WHERE UnitCode = 'ST-2'")
        jobs.Execute("INSERT INTO UnitStatisticsTable (SystemID, UnitID, StatDate) SELECT 1, UnitID, '5/1/2024' FROM UnitMasterTable WHERE UnitCode = 'ST-2'")
        jobs.RunJob(New TordaNo.frmUnitStatisticsTable, "Unit Statistics Table",
               Sub(frm, tbMain)
                   ' Two months for the same unit: May with a part cost of 1200 and June with 800.
                   For Each strMonth As String() In New String()() {New String() {"5/1/2024", "1200"}, New String() {"6/1/2024", "800"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookUnitID", "ST-1")
                       Field(frm, "dFirstofMonth").Text = strMonth(0)
                       Field(frm, "numPartCost").Text = strMonth(1)
                       Field(frm, "numFuelQty").Text = "310.5"
                       Field(frm, "numMiles").Text = "4200"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' The newest month comes first.
                   Find(tbMain, "ST-1")
                   ' The record found is expected to be June, the later of the two months.
                   Assert.Equal(#6/1/2024#, CType(Field(frm, "dFirstofMonth"), FWControls.FWDate).DateValue)
                   ' Its fluids and other statistics looked at, as a user does, before the edit.
                   Dim tabStats As TabControl = CType(Field(frm, "TabControl1"), TabControl)
                   For Each tpPage As TabPage In tabStats.TabPages
                       tabStats.SelectedTab = tpPage
                       Application.DoEvents()
                   Next
                   ' The edit lands on June, so the revenue of 5000 belongs to the row with part
                   ' cost 800.
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numRevenue").Text = "5000"
                   ClickToolbar(tbMain, "cmdSave")
                   ' From June, the next record is expected to be May, which is the one deleted.
                   ' That leaves only the edited June row for ST-1.
                   ClickToolbar(tbMain, "cmdNext")
                   ClickToolbar(tbMain, "cmdDelete")
                   Assert.Equal(1, jobs.Rows("SELECT StatDate FROM UnitStatisticsTable INNER JOIN UnitMasterTable ON UnitStatisticsTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode = 'ST-1'").Length)
                   ' ST-2's directly inserted month is untouched by the screen work, and its
                   ' values left out of the insert read back as 0.
                   Assert.Equal(New String() {"ST-2|05/01/2024|0|0|0|0"}, jobs.Rows("SELECT UnitCode, StatDate, PartCost, FuelQty, Miles, Revenue FROM UnitStatisticsTable INNER JOIN UnitMasterTable ON UnitStatisticsTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode = 'ST-2'"))
               End Sub)
        ' The remaining ST-1 row is the June month: part cost 800, fuel 310.5, miles 4200 and the
        ' edited revenue of 5000.
        Assert.Equal(New String() {"ST-1|800|310.5|4200|5000"}, jobs.Rows("SELECT UnitCode, PartCost, FuelQty, Miles, Revenue FROM UnitStatisticsTable INNER JOIN UnitMasterTable ON UnitStatisticsTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode = 'ST-1'"))

        ' The list shows the statistics of the active units only.
        Dim strPrinted As String = PrintList(New FWReportForms.frmMasterTableReports, "Unit Statistics Reports", Nothing, Nothing)
        ' The general master table report form prints this list; its title text in the output
        ' shows the statistics list was the one printed.
        Assert.Contains("UNIT STATISTICS TABLE LIST", strPrinted)
        Assert.Equal(New String() {"ST-1"}, ReportTests.Codes(strPrinted, "ST-"))
    End Sub

    <Fact>
    Public Sub ATicklerIsFoundByItsUnitAndRepair()
        AddUnits("TK-1", "TK-2", "TK-9")
        AddCodes("RepairCodeTable", "RepairCode", "RECALL 17", "DOT INSPECT")
        jobs.Execute("INSERT INTO UnitTicklerTable (SystemID, UnitID, Notes) SELECT 1, UnitID, 'OUT OF RANGE' FROM UnitMasterTable WHERE UnitCode = 'TK-9'")
        jobs.RunJob(New TordaNo.frmUnitTicklerTable, "Unit Tickler Table",
               Sub(frm, tbMain)
                   For Each strTickler As String() In New String()() {New String() {"TK-1", "RECALL 17", "7/15/2024"}, New String() {"TK-2", "DOT INSPECT", "9/1/2024"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookUnitID", strTickler(0))
                       Pick(frm, "lookRepairCode", strTickler(1))
                       Field(frm, "dEnteredDate").Text = "7/1/2024"
                       Field(frm, "dScheduledDate").Text = strTickler(2)
                       Field(frm, "numOdometer").Text = "60000"
                       Field(frm, "txtNotes").Text = "CALL DEALER"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "DOT", "REPAIR CODE")
                   Assert.Equal("TK-2", Field(frm, "lookUnitID").Text)
                   Find(tbMain, "TK-1", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numOdometer").Text = "61000"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "TK-2", "UNIT CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   Assert.Equal(New String() {"TK-1|RECALL 17|07/01/2024|07/15/2024|61000|CALL DEALER", "TK-9|UNKNOWN|||0|OUT OF RANGE"}, jobs.Rows("SELECT UnitCode, RepairCode, EnteredDate, ScheduledDate, Odometer, UnitTicklerTable.Notes FROM UnitTicklerTable INNER JOIN UnitMasterTable ON UnitTicklerTable.UnitID = UnitMasterTable.UnitID INNER JOIN RepairCodeTable ON UnitTicklerTable.RepairID = RepairCodeTable.RepairID WHERE UnitCode LIKE 'TK-%'"))
               End Sub)

        Dim strPrinted As String = PrintList(New FWReportForms.frmUnitTicklerReports, "Unit Tickler List", "TK-1", "TK-2")
        Assert.Equal(New String() {"TK-1"}, ReportTests.Codes(strPrinted, "TK-"))
    End Sub

    ''' <summary>
    ''' Two status codes are entered. SOLD is made inactive, a delete of the UNKNOWN code is
    ''' refused, and IN SERVICE is renamed. The printed list is then expected to show only active
    ''' codes.
    ''' </summary>
    <Fact>
    Public Sub AUnitStatusCodeIsKeptAndListedWhileActive()
        ' With bOnlyDeleteQuestion set to False, the messages RunJob returns are compared in full
        ' below, refusal included.
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmUnitStatusCodeTable, "Unit Status Code Table",
               Sub(frm, tbMain)
                   For Each strCode As String In New String() {"IN SERVICE", "SOLD"}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtUnitStatusCode").Text = strCode
                       ' IN SERVICE is saved with active PMs checked and SOLD with it unchecked,
                       ' which gives the True and False values in the expected rows.
                       CType(Field(frm, "chkActivePMs"), CheckBox).Checked = strCode <> "SOLD"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' The search for S is expected to land on SOLD, the only entered code starting
                   ' with that letter.
                   Find(tbMain, "S")
                   Assert.Equal("SOLD", Field(frm, "txtUnitStatusCode").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   CType(Field(frm, "chkActive"), CheckBox).Checked = False
                   ClickToolbar(tbMain, "cmdSave")
                   ' UNKNOWN is a system code that already exists; trying to delete it gives the
                   ' two messages checked after the job.
                   Find(tbMain, "UNKNOWN")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' IN finds IN SERVICE, which is then renamed. The expected rows show IN SHOP in
                   ' its place, not a second code.
                   Find(tbMain, "IN")
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtUnitStatusCode").Text = "IN SHOP"
                   ClickToolbar(tbMain, "cmdSave")
                   ' SOLD keeps its unchecked active PMs and is now inactive as well; UNKNOWN
                   ' stays active with active PMs.
                   Assert.Equal(New String() {"IN SHOP|True|True", "SOLD|False|False", "UNKNOWN|True|True"}, jobs.Rows("SELECT UnitStatusCode, Active, ActivePMs FROM UnitStatusCodeTable"))
               End Sub, bOnlyDeleteQuestion:=False)
        ' The delete question is asked first, and the refusal follows only after the question is
        ' answered.
        Assert.Equal(New String() {"Do you want to delete the current record?", "You can not delete the system constant UNKNOWN code."}, colShown.ToArray())

        Dim strPrinted As String = PrintList(New FWReportForms.frmMasterTableReports, "Unit Status Code List", Nothing, Nothing)
        ' IN SHOP is active and listed; SOLD was made inactive and is expected to be absent.
        Assert.Contains("IN SHOP", CodeTableFormTests.Listed(strPrinted))
        Assert.DoesNotContain("SOLD", CodeTableFormTests.Listed(strPrinted))
    End Sub

    ' ---- The rules the unit jobs rest on ----

    <Fact>
    Public Sub TheNextServiceIsTheLastServicePlusTheInterval()
        ' The schedule is inserted with a 3000 mile interval, a 90 day interval, no hour interval
        ' and a last hour reading of 700. The screen is expected to work out the next service from
        ' these.
        AddUnits("NS-1")
        jobs.Execute("INSERT INTO UnitPMScheduleTable (SystemID, UnitID, ServiceMiles, ServiceHours, ServiceDays, LastMiles, LastHours, LastDate) SELECT 1, UnitID, 3000, 0, 90, 45000, 700, '1/1/2024' FROM UnitMasterTable WHERE UnitCode = 'NS-1'")
        jobs.RunJob(New TordaNo.frmUnitPMScheduleTable, "Unit PM Schedule Table",
               Sub(frm, tbMain)
                   Find(tbMain, "NS-1", "UNIT CODE")
                   ' 45000 last miles plus the 3000 mile interval gives 48000.
                   Assert.Equal(48000D, Number(frm, "numNextMiles"))
                   ' 1/1/2024 plus 90 days: 31 days to 2/1, 29 more to 3/1 in the leap year, then
                   ' 30 more gives 3/31/2024.
                   Assert.Equal(#3/31/2024#, CType(Field(frm, "dNextDate"), FWControls.FWDate).DateValue)
                   ' No hour interval: the hour meter is not scheduled, whatever its last reading.
                   Assert.Equal(0D, Number(frm, "numNextHours"))
                   ' A new last reading moves the next service as soon as the field is left.
                   ClickToolbar(tbMain, "cmdEdit")
                   ' Pick is used here so the number is typed and the box left. A last reading of
                   ' 46500 plus 3000 gives 49500.
                   Pick(frm, "numLastMiles", "46500")
                   Assert.Equal(49500D, Number(frm, "numNextMiles"))
                   ' With the day interval set to 0, the next date is expected to be cleared
                   ' rather than set equal to the last date.
                   Pick(frm, "numServiceDays", "0")
                   Assert.Equal("", Field(frm, "dNextDate").Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' A schedule with miles but no days raises a warning on save. Cancel runs first and leaves the
    ''' form in add mode with nothing saved; OK then saves it. Running them in this order lets the
    ''' Cancel pass expect an empty table.
    ''' </summary>
    <Fact>
    Public Sub APMScheduleWithoutDaysIsOnlySavedWhenTheWarningIsAccepted()
        AddUnits("ND-1")
        AddCodes("RepairCodeTable", "RepairCode", "LUBE")
        ' Each answer runs in a fresh form; strAnswer is handed to RunJob as the reply to the
        ' warning.
        For Each strAnswer As String In {"Cancel", "OK"}
            Dim colShown As List(Of String) = jobs.RunJob(New TordaNo.frmUnitPMScheduleTable, "Unit PM Schedule Table",
               Sub(frm, tbMain)
                   ClickToolbar(tbMain, "cmdNew")
                   Pick(frm, "lookUnitID", "ND-1")
                   Pick(frm, "lookRepairCode", "LUBE")
                   Field(frm, "numServiceMiles").Text = "5000"
                   ClickToolbar(tbMain, "cmdSave")
                   ' The form mode shows whether the save went through: browse after OK, still add
                   ' after Cancel.
                   Assert.Equal(If(strAnswer = "OK", FWShared.eFormMode.BrowseMode, FWShared.eFormMode.AddMode), CType(frm.FormMode, FWShared.eFormMode))
               End Sub, bOnlyDeleteQuestion:=False, strAnswer:=strAnswer)
            ' Only the warning is shown in each pass, with no further message after either answer.
            Assert.Equal(1, colShown.Count)
            Assert.StartsWith("It is highly recommend that you schedule all preventive maintenance items by DAYS.", colShown(0))
            ' After Cancel there is no row for ND-1. After OK there is one with 5000 miles and 0
            ' days.
            Assert.Equal(If(strAnswer = "OK", New String() {"LUBE|5000|0"}, New String() {}), jobs.Rows("SELECT RepairCode, ServiceMiles, ServiceDays FROM UnitPMScheduleTable INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID WHERE UnitCode = 'ND-1'"))
        Next
    End Sub

    ''' <summary>
    ''' A unit saved with a PM group is expected to get one schedule row per repair in the group,
    ''' copying its intervals, and one tracker row.
    ''' </summary>
    <Fact>
    Public Sub ANewUnitTakesThePMScheduleOfItsGroupAndATracker()
        jobs.Execute("INSERT INTO PMGroupCodeTable (PMGroupCode) VALUES ('HEAVY')")
        AddCodes("RepairCodeTable", "RepairCode", "PM-A", "PM-B")
        ' The HEAVY group is given two repairs: PM-A every 6000 miles or 60 days, and PM-B every
        ' 24000 miles or 180 days.
        jobs.Execute("INSERT INTO PMGroupScheduleTable (PMGroupID, RepairID, ServiceMiles, ServiceDays) SELECT PMGroupID, (SELECT RepairID FROM RepairCodeTable WHERE RepairCode = 'PM-A'), 6000, 60 FROM PMGroupCodeTable WHERE PMGroupCode = 'HEAVY'")
        jobs.Execute("INSERT INTO PMGroupScheduleTable (PMGroupID, RepairID, ServiceMiles, ServiceDays) SELECT PMGroupID, (SELECT RepairID FROM RepairCodeTable WHERE RepairCode = 'PM-B'), 24000, 180 FROM PMGroupCodeTable WHERE PMGroupCode = 'HEAVY'")
        jobs.RunJob(New TordaNo.frmUnitMasterTable, "Unit Master Table",
               Sub(frm, tbMain)
                   ClickToolbar(tbMain, "cmdNew")
                   Field(frm, "txtUnitID").Text = "GR-1"
                   Pick(frm, "lookPMGroupCode", "HEAVY")
                   ClickToolbar(tbMain, "cmdSave")
               End Sub)
        ' The copied schedules are expected to carry today's date as their last date. The expected
        ' text is built in MM/dd/yyyy so it matches the way the date comes back in the rows.
        Dim strToday As String = Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
        Assert.Equal(New String() {"PM-A|6000|60|" & strToday, "PM-B|24000|180|" & strToday}, jobs.Rows("SELECT RepairCode, ServiceMiles, ServiceDays, LastDate FROM UnitPMScheduleTable INNER JOIN UnitMasterTable ON UnitPMScheduleTable.UnitID = UnitMasterTable.UnitID INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID WHERE UnitCode = 'GR-1'"))
        ' COUNT(*) comes back as text, so exactly one tracker for GR-1 is expected as the string
        ' 1.
        Assert.Equal(New String() {"1"}, jobs.Rows("SELECT COUNT(*) FROM TrackerMasterTable INNER JOIN UnitMasterTable ON TrackerMasterTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode = 'GR-1'"))
    End Sub

    ''' <summary>
    ''' Rows that point at the unit in four of its tables are expected to still name it after its
    ''' unit ID is changed through the dialog.
    ''' </summary>
    <Fact>
    Public Sub AChangedUnitIDCarriesThroughToTheUnitsRecords()
        AddUnits("CH-OLD")
        For Each strTable As String In {"UnitComponentTable", "UnitPMScheduleTable", "UnitTicklerTable", "UnitRecurringChargeTable"}
            ' Only the system and unit are given, which is enough for each row to join back to the
            ' unit master by UnitID.
            jobs.Execute("INSERT INTO " & strTable & " (SystemID, UnitID) SELECT 1, UnitID FROM UnitMasterTable WHERE UnitCode = 'CH-OLD'")
        Next
        ' The old unit is found and the change command run; the dialog is given CH-NEW.
        Dim colShown As List(Of String) = ChangeUnitID("CH-OLD", "CH-NEW")
        ' The only message is the line the timer records from the dialog, so the rename raised no
        ' other message.
        Assert.Equal(New String() {"Change Unit ID: CH-NEW"}, colShown.ToArray())
        For Each strTable As String In {"UnitComponentTable", "UnitPMScheduleTable", "UnitTicklerTable", "UnitRecurringChargeTable"}
            ' Each table is expected to have one row joined to a CH- unit, and that unit to be
            ' CH-NEW. A row still pointing at a CH-OLD unit would fail the check.
            Assert.Equal(New String() {"CH-NEW"}, jobs.Rows("SELECT UnitCode FROM " & strTable & " INNER JOIN UnitMasterTable ON " & strTable & ".UnitID = UnitMasterTable.UnitID WHERE UnitCode LIKE 'CH-%'"))
        Next
    End Sub

    <Fact>
    Public Sub AUnitIDCannotBeChangedToABlank()
        ' A blank new ID is expected to be refused, leaving the unit's code as BL-1 and no blank
        ' unit code on file.
        AddUnits("BL-1")
        Dim colShown As List(Of String) = ChangeUnitID("BL-1", "")
        ' Contains is used because the list also holds the line the timer recorded from the
        ' dialog.
        Assert.Contains("You must enter a valid New Unit ID!", colShown)
        Assert.Equal(New String() {"BL-1"}, jobs.Rows("SELECT UnitCode FROM UnitMasterTable WHERE UnitCode LIKE 'BL-%' OR UnitCode = ''"))
    End Sub

    ''' <summary>
    ''' The code is typed in lower case. Its refusal shows that a code is matched against those on
    ''' file without regard to case.
    ''' </summary>
    <Fact>
    Public Sub AUnitCodeAlreadyOnFileIsRefused()
        AddUnits("DU-1")
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmUnitMasterTable, "Unit Master Table",
               Sub(frm, tbMain)
                   ClickToolbar(tbMain, "cmdNew")
                   Field(frm, "txtUnitID").Text = "du-1"
                   ClickToolbar(tbMain, "cmdSave")
                   ' The refused save keeps the form in add mode.
                   Assert.Equal(FWShared.eFormMode.AddMode, CType(frm.FormMode, FWShared.eFormMode))
               End Sub, bOnlyDeleteQuestion:=False)
        Assert.Single(colShown)
        Assert.Contains("This code already exists in the table.", colShown(0))
        ' DU-1 was added straight into the table, so it has no tracker. The count of 0 shows the
        ' refused save did not add one either.
        Assert.Equal(New String() {"DU-1|0"}, jobs.Rows("SELECT UnitCode, (SELECT COUNT(*) FROM TrackerMasterTable WHERE TrackerMasterTable.UnitID = UnitMasterTable.UnitID) FROM UnitMasterTable WHERE UnitCode = 'DU-1'"))
    End Sub

    ''' <summary>
    ''' The delete and the change command are both tried on the UNKNOWN unit. Each gives its own
    ''' refusal, and the unit stays the only UNKNOWN row.
    ''' </summary>
    <Fact>
    Public Sub TheUnknownUnitIsNeitherDeletedNorRenamed()
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmUnitMasterTable, "Unit Master Table",
               Sub(frm, tbMain)
                   Find(tbMain, "UNKNOWN", "UNIT ID")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' The special toolbar button is the change unit ID command; on UNKNOWN it is
                   ' refused, and the form stays in browse mode.
                   ClickToolbar(tbMain, "cmdSpecial")
                   Assert.Equal(FWShared.eFormMode.BrowseMode, CType(frm.FormMode, FWShared.eFormMode))
               End Sub, bOnlyDeleteQuestion:=False)
        Assert.Equal(New String() {"Do you want to delete the current record?", "You can not delete the system constant UNKNOWN code.", "You can not change the system constant UNKNOWN code."}, colShown.ToArray())
        ' The count of 1 shows the unit was not deleted or duplicated, and the MIN of 1 shows
        ' UNKNOWN still holds UnitID 1.
        Assert.Equal(New String() {"1|1"}, jobs.Rows("SELECT COUNT(*), MIN(UnitID) FROM UnitMasterTable WHERE UnitCode = 'UNKNOWN'"))
    End Sub

    ''' <summary>A unit not on file is refused when the box is left (the box is emptied and keeps
    ''' the focus); a unit on file typed then is taken when the record is saved straight from the
    ''' box, as Save validates the box being edited.</summary>
    <Fact>
    Public Sub AUnitCodeNotOnFileIsRefusedByTheUnitLookup()
        ' LK-1 is on file and LK-404 is not. The second entry is typed in lower case to show the
        ' lookup finds the unit regardless of case.
        AddUnits("LK-1")
        jobs.RunJob(New TordaNo.frmUnitTicklerTable, "Unit Tickler Table",
               Sub(frm, tbMain)
                   ClickToolbar(tbMain, "cmdNew")
                   Dim lookUnit As FWControls.FWLookUp = CType(Field(frm, "lookUnitID"), FWControls.FWLookUp)
                   ' Picking a code not on file is expected to empty the lookup and keep the focus
                   ' in it.
                   Pick(frm, "lookUnitID", "LK-404")
                   Assert.Equal("", lookUnit.Text)
                   Assert.True(lookUnit.ContainsFocus)
                   ' The text is set without leaving the box, so the save itself must check the
                   ' box's value.
                   lookUnit.Text = "lk-1"
                   ClickToolbar(tbMain, "cmdSave")
                   Assert.Equal(FWShared.eFormMode.BrowseMode, CType(frm.FormMode, FWShared.eFormMode))
               End Sub)
        ' The tickler saved is expected to point at LK-1, proving the lower-case text was matched
        ' to the unit on file.
        Assert.Equal(New String() {"LK-1"}, jobs.Rows("SELECT UnitCode FROM UnitTicklerTable INNER JOIN UnitMasterTable ON UnitTicklerTable.UnitID = UnitMasterTable.UnitID WHERE UnitCode LIKE 'LK-%'"))
    End Sub

    ''' <summary>
    ''' Finds the unit in the unit master, runs its Change Unit ID command (the toolbar's special
    ''' button) and types the new ID into the dialog it opens; returns what the dialogs showed.
    ''' </summary>
    Private Function ChangeUnitID(ByVal strOldCode As String, ByVal strNewCode As String) As List(Of String)
        ' The dialog's own line is added before the messages RunJob returns, which is the order
        ' the tests compare against.
        Dim colShown As New List(Of String)
        ' It meets the dialog before the job's DialogAnswers, which answers a window from its second tick.
        Using tmrDialog As New Timer With {.Interval = 50}
            AddHandler tmrDialog.Tick, Sub()
                                           ' The tick does nothing until the change dialog is
                                           ' open. After that it stops the timer, so the dialog is
                                           ' answered once.
                                           Dim dlg As Form = Application.OpenForms.OfType(Of TordaNo.frmChangeUnitID)().FirstOrDefault()
                                           If dlg Is Nothing Then Return
                                           tmrDialog.Stop()
                                           Field(dlg, "txtNewUnitID").Text = strNewCode
                                           ' The dialog caption and the text typed are recorded as
                                           ' one line, such as Change Unit ID: CH-NEW.
                                           colShown.Add(dlg.Text & ": " & Field(dlg, "txtNewUnitID").Text)
                                           CType(Field(dlg, "btnChangeID"), Button).PerformClick()
                                           ' The dialog is closed only if clicking the button did
                                           ' not already dispose of it, as can happen when a blank
                                           ' ID is refused.
                                           If Not dlg.IsDisposed Then dlg.Close()
                                       End Sub
            tmrDialog.Start()
            colShown.AddRange(jobs.RunJob(New TordaNo.frmUnitMasterTable, "Unit Master Table",
               Sub(frm, tbMain)
                   Find(tbMain, strOldCode, "UNIT ID")
                   ClickToolbar(tbMain, "cmdSpecial")
                   ' After the command, the unit ID box is expected to show the new code, or the
                   ' old one when the new code was blank and refused.
                   Assert.Equal(If(strNewCode = "", strOldCode, strNewCode), Field(frm, "txtUnitID").Text)
               End Sub, bOnlyDeleteQuestion:=False))
        End Using
        Return colShown
    End Function

    ''' <summary>Adds units of the company, with the UNKNOWN employee, location and customer that the
    ''' unit master gives a unit saved without them.</summary>
    Private Sub AddUnits(ByVal ParamArray strCodes() As String)
        ' The codes are put straight into the SQL text, so they must not contain a single quote.
        For Each strCode As String In strCodes
            jobs.Execute("INSERT INTO UnitMasterTable (SystemID, UnitCode, EmployeeID, LocationID, CustomerID) VALUES (1, '" & strCode & "', 1, 1, 1)")
        Next
    End Sub

    ''' <summary>
    ''' Adds each code to the named code table, filling only the named code column.
    ''' </summary>
    Private Sub AddCodes(ByVal strTable As String, ByVal strColumn As String, ByVal ParamArray strCodes() As String)
        For Each strCode As String In strCodes
            jobs.Execute("INSERT INTO " & strTable & " (" & strColumn & ") VALUES ('" & strCode & "')")
        Next
    End Sub

    ''' <summary>Prints the list for the codes from strFirst to strLast (the form's own range when Nothing).</summary>
    Private Function PrintList(ByVal frmReports As FWReportForms.frmRptStandard, ByVal strName As String, ByVal strFirst As String, ByVal strLast As String, Optional ByVal setUp As Action(Of Form) = Nothing) As String
        ' The set-up action runs first, so it can pick a report on forms that offer several before
        ' the range is typed.
        Return jobs.PrintList(frmReports, strName,
                              Sub(frm)
                                  If setUp IsNot Nothing Then setUp(frm)
                                  ' With Nothing as the first code, the range boxes are left as
                                  ' the form opened them.
                                  If strFirst IsNot Nothing Then
                                      Field(frm, "lookFirstCode").Text = strFirst
                                      Field(frm, "lookLastCode").Text = strLast
                                  End If
                              End Sub)
    End Function

    ''' <summary>Moves to the next record and returns the field's text there.</summary>
    Private Shared Function NextRecord(ByVal tbMain As FWControls.FWToolbar, ByVal frm As Form, ByVal strField As String) As String
        ' The caller reads one field before calling this, so it gets that field on two records in
        ' a row.
        ClickToolbar(tbMain, "cmdNext")
        Return Field(frm, strField).Text
    End Function

    ''' <summary>
    ''' Answers the open-file dialog that a button shows with the file it is given. Its timer must
    ''' start before the job's DialogAnswers, so that it sees the dialog first (Mono runs due timers
    ''' in the order they were started).
    ''' </summary>
    Private NotInheritable Class FileChooser
        Implements IDisposable

        ''' <summary>
        ''' Ticks every 50 ms for the life of the chooser, doing nothing unless a file is waiting
        ''' and a modal window is open.
        ''' </summary>
        Private WithEvents tmrWatch As New Timer With {.Interval = 50}
        ''' <summary>
        ''' Holds the path to give the next file dialog. It is cleared once the path has been handed
        ''' over, which is also how Choose tells that a dialog appeared.
        ''' </summary>
        Private strFile As String = Nothing

        Public Sub New()
            tmrWatch.Start()
        End Sub

        ''' <summary>
        ''' Clicking the button opens the modal dialog, and the timer answers it while the click is
        ''' still running. If strFile is still set afterwards, no dialog was answered.
        ''' </summary>
        Public Sub Choose(ByVal btnChoose As Control, ByVal strFileName As String)
            strFile = strFileName
            CType(btnChoose, Button).PerformClick()
            Assert.True(strFile Is Nothing, "No file dialog")
        End Sub

        Private Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWatch.Tick
            ' The first modal window open is taken to be the file dialog.
            Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
            If strFile Is Nothing OrElse dlg Is Nothing Then Return
            ' The path is typed into the dialog's editable combo box, the one whose style is
            ' DropDown.
            SharedTests.AllControls(dlg).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
            ' Cleared before Open is clicked, so a later tick cannot answer the same request
            ' twice.
            strFile = Nothing
            ' The Open button is matched by its caption with any access-key ampersand removed.
            SharedTests.AllControls(dlg).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            tmrWatch.Dispose()
        End Sub
    End Class

End Class

''' <summary>
''' The unit master as the user opens it: from its menu item in NorbeVan's main window (behind the
''' key check), whose buttons open the unit's other tables in the same window.
''' </summary>
Public Class UnitMasterWindowTests
    Implements IClassFixture(Of ProgramDatabase)

    ''' <summary>
    ''' Takes the ProgramDatabase fixture so xUnit sets it up before the test, even though the
    ''' constructor does not keep it.
    ''' </summary>
    Public Sub New(ByVal db As ProgramDatabase)
    End Sub

    <Fact>
    Public Sub TheUnitMastersButtonsOpenTheUnitsTablesInTheMainWindow()
        ' The main window is opened the way a user reaches it, and closed in Finally even if a
        ' check fails.
        Dim frmMain As NorbeVan.frmMain = NorbeVanTests.ShowMainWindow()
        Try
            ' The watch is expected to catch any modal window shown while the buttons are clicked;
            ' none is expected.
            Using watch As New ModalWatch(frmMain)
                ' The Tables menu is matched by its caption with the ampersand removed, and Single
                ' requires exactly one.
                Dim mnuTables As MenuItem = frmMain.Menu.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.Text.Replace("&", "").StartsWith("Tables"))
                NorbeVanTests.MenuLeaves(mnuTables).Single(Function(m) m.Text = "&Unit Master Tables").PerformClick()
                ' Choosing the menu item is expected to open the unit master as one child of the
                ' main window.
                Dim frmUnits As Form = frmMain.MdiChildren.OfType(Of TordaNo.frmUnitMasterTable)().Single()
                ' Each unit master button is paired with the type of form it should open.
                For Each kvButton As KeyValuePair(Of String, Type) In New Dictionary(Of String, Type) From {
                        {"btnCharges", GetType(TordaNo.frmUnitRecurringChargeTable)}, {"btnComponents", GetType(TordaNo.frmUnitComponentTable)},
                        {"btnLicense", GetType(TordaNo.frmUnitLicenseTable)}, {"btnMeters", GetType(TordaNo.frmUnitMeterTable)},
                        {"btnParts", GetType(TordaNo.frmUnitPartsTable)}, {"btnPictures", GetType(TordaNo.frmUnitPictureTable)},
                        {"btnPMSched", GetType(TordaNo.frmUnitPMScheduleTable)}, {"btnTickler", GetType(TordaNo.frmUnitTicklerTable)}}
                    CType(FindControl(frmUnits, kvButton.Key), Button).PerformClick()
                    ' After each click there must be exactly one child of that form's type, so no
                    ' button opens a duplicate or its own window.
                    Assert.True(frmMain.MdiChildren.Count(Function(f) f.GetType() Is kvButton.Value) = 1, kvButton.Key)
                Next
                ' If a modal window was shown, its text becomes the failure message.
                Assert.True(watch.Shown Is Nothing, watch.Shown)
            End Using
        Finally
            ' Closing the main window also closes the child forms opened by the test.
            frmMain.Close()
        End Try
    End Sub
End Class
