Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' The tire and master-table jobs of NorbeVan: tire inventory and tire flats, customers,
''' employees and their licences, locations, vendors, tax and terms codes, each opened as
''' frmMain.CreateForm opens it and driven through its controls and toolbar, checked in the
''' database and in the list its report form (as CreateReportForm opens it) prints.
''' </summary>
Public Class MasterTableJobTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' Helper built over the class fixture's database; every seed insert, row query, form run and
    ''' report print in these tests goes through it. xUnit gives all tests in a class one shared
    ''' TestDatabase instance, so rows left by one test are seen by the others. That is why each
    ''' test gives its codes their own prefix and filters its queries by it.
    ''' </summary>
    Private ReadOnly jobs As CodeTableFormTests

    ''' <summary>
    ''' xUnit creates a new instance of this class for each test, so each test gets a fresh helper
    ''' over the same shared database.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase)
        jobs = New CodeTableFormTests(db)
    End Sub

    <Fact>
    Public Sub ATireIsKeptOnItsUnitWithItsCostPerMileAndWear()
        ' The units, tire size, maker and location are seeded with SQL rather than through their
        ' own forms, so the lookups picked below have rows to resolve to.
        jobs.Execute("INSERT INTO UnitMasterTable (SystemID, UnitCode) VALUES (1, 'TI-UNIT1')")
        jobs.Execute("INSERT INTO UnitMasterTable (SystemID, UnitCode) VALUES (1, 'TI-UNIT2')")
        jobs.Execute("INSERT INTO TireDefinitionCodeTable (TireDefinitionCode) VALUES ('11R22.5')")
        jobs.Execute("INSERT INTO TireManufacturerCodeTable (TireManufacturerCode) VALUES ('TREADMAX')")
        ' The location is flagged Mounted, and the test later expects the mounted check box to be
        ' shown and checked for a tire kept here.
        jobs.Execute("INSERT INTO TireLocationTable (TireLocationCode, Mounted) VALUES ('TI-STEER', 1)")
        ' RunJob opens the form under the given caption and hands the lambda the form and its
        ' toolbar. The steps run in order, and each later Find and assertion depends on the rows
        ' saved before it.
        jobs.RunJob(New TordaNo.frmTireInventoryTable, "Tire Inventory Table",
               Sub(frm, tbMain)
                   ' Each entry is tire code, unit code, purchase price and anticipated miles;
                   ' both tires share one location, size and maker.
                   For Each strTire As String() In New String()() {New String() {"TI-100", "TI-UNIT1", "500", "50000"}, New String() {"TI-200", "TI-UNIT2", "400", "40000"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtTireCode").Text = strTire(0)
                       Pick(frm, "lookUnitID", strTire(1))
                       Pick(frm, "lookTireLocation", "TI-STEER")
                       Pick(frm, "lookTireDefinition", "11R22.5")
                       Pick(frm, "lookTireManufacturer", "TREADMAX")
                       Field(frm, "numPurchasePrice").Text = strTire(2)
                       Field(frm, "numAnticipatedMiles").Text = strTire(3)
                       ' A start depth of 20 and an end depth of 4 leave 16 of usable tread, the
                       ' base the wear warning measures against. The tread depth starts equal to
                       ' the start depth, so wear is 0 at save.
                       Field(frm, "numStartDepth").Text = "20"
                       Field(frm, "numEndDepth").Text = "4"
                       Field(frm, "numTreadDepth").Text = "20"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' Searching on unit code rather than tire code lands on the tire kept on
                   ' TI-UNIT2, which shows the unit key was saved with it.
                   Find(tbMain, "TI-UNIT2", "UNIT CODE")
                   Assert.Equal("TI-200", Field(frm, "txtTireCode").Text)
                   ' The form is left on TI-100 here, so the statistics read next and the tread
                   ' edit further down belong to this tire, not TI-200.
                   Find(tbMain, "TI-100", "TIRE CODE")
                   Assert.Equal("TI-UNIT1", Field(frm, "lookUnitID").Text)
                   Assert.True(Field(frm, "chkMounted").Visible AndAlso CType(Field(frm, "chkMounted"), CheckBox).Checked)
                   ' Its statistics looked at, as a user does.
                   CType(Field(frm, "tabTireInventory"), TabControl).SelectedIndex = 1
                   ' DoEvents processes the pending window messages from the tab change before the
                   ' cost per mile is read.
                   Application.DoEvents()
                   ' 500 over 50000 anticipated miles.
                   Assert.Equal(0.01D, CType(Field(frm, "numAnticipatedCPM"), FWControls.FWNumber).Value)
                   ' Worn from 20 to 12 of the 16 it has (50%) with none of its miles run: the warning.
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numTreadDepth").Text = "12"
                   ClickToolbar(tbMain, "cmdSave")
                   ' The label shows wear with two decimals and miles as a whole percent. It is
                   ' read straight after the save, so the save itself is expected to refresh it.
                   Assert.Equal("Excess Wear Warning - Percent Wear = 50.00%, Percent Miles = 0%", Field(frm, "lblExcessWear").Text)
                   ' Deleting a tire deletes its flats with it.
                   jobs.Execute("INSERT INTO TireFlatTable (SystemID, TireID, FlatCost) SELECT 1, TireID, 25 FROM TireInventoryTable WHERE TireCode = 'TI-200'")
                   ' Delete acts on the current record, so the form is first positioned on TI-200.
                   Find(tbMain, "TI-200", "TIRE CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' Only TI-100 should remain, with the tread depth of 12 from the edit. The four
                   ' inner joins also drop a tire whose unit, location, size or maker key did not
                   ' save, so this one row checks all four lookups.
                   Assert.Equal(New String() {"TI-100|TI-UNIT1|TI-STEER|11R22.5|TREADMAX|500|50000|12"},
                                jobs.Rows("SELECT TireCode, UnitCode, TireLocationCode, TireDefinitionCode, TireManufacturerCode, PurchasePrice, AnticipatedMiles, TreadDepth FROM TireInventoryTable INNER JOIN UnitMasterTable ON TireInventoryTable.UnitID = UnitMasterTable.UnitID INNER JOIN TireLocationTable ON TireInventoryTable.TireLocationID = TireLocationTable.TireLocationID INNER JOIN TireDefinitionCodeTable ON TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID INNER JOIN TireManufacturerCodeTable ON TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID WHERE TireCode LIKE 'TI-%'"))
                   ' Counts flats in the whole table whose tire no longer exists; 0 means the flat
                   ' seeded above was removed along with its tire.
                   Assert.Equal(New String() {"0"}, jobs.Rows("SELECT COUNT(*) FROM TireFlatTable WHERE TireID NOT IN (SELECT TireID FROM TireInventoryTable)"))
               End Sub)

        ' PrintList opens the report form under its caption, lets the lambda set its options,
        ' prints, and returns the printed text.
        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmTireInventoryReports, "Tire Inventory Reports",
                                                  Sub(frmReports)
                                                      ' Sorting by unit makes the first and last codes a
                                                      ' range of unit codes, here covering both seeded
                                                      ' units.
                                                      CType(Field(frmReports, "cmbSortOrder"), ComboBox).SelectedItem = "UNIT ID"
                                                      Field(frmReports, "lookFirstCode").Text = "TI-UNIT1"
                                                      Field(frmReports, "lookLastCode").Text = "TI-UNIT2"
                                                  End Sub)
        Assert.Contains("SUMMARY TIRE INVENTORY REPORT BY UNIT ID", strPrinted)
        ' Joining the codes that start TI-1 and TI-2 shows TI-100 listed and the deleted TI-200
        ' absent, even though its unit TI-UNIT2 still lies in the range.
        Assert.Equal(New String() {"TI-100"}, ReportTests.Codes(strPrinted, "TI-1").Concat(ReportTests.Codes(strPrinted, "TI-2")).ToArray())
    End Sub

    <Fact>
    Public Sub ATaxCodeKeepsItsLaborAndPartsRates()
        jobs.RunJob(New TordaNo.frmTaxCodeTable, "Tax Code Table",
               Sub(frm, tbMain)
                   ' Each entry is tax code, labor rate and parts rate.
                   For Each strTax As String() In New String()() {New String() {"TX-OHIO", "0.0575", "0.07"}, New String() {"TX-INDIANA", "0", "0.06"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtTaxCode").Text = strTax(0)
                       Field(frm, "numTaxLaborRate").Text = strTax(1)
                       Field(frm, "numTaxPartsRate").Text = strTax(2)
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' Find is given only part of a code and is expected to land on the code it
                   ' begins, TX-OHIO.
                   Find(tbMain, "TX-O")
                   Assert.Equal("TX-OHIO", Field(frm, "txtTaxCode").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   ' Only the parts rate changes, from 0.07 to 0.0725; the labor rate must come
                   ' back as it was saved.
                   Field(frm, "numTaxPartsRate").Text = "0.0725"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "TX-INDIANA")
                   Assert.Equal("TX-INDIANA", Field(frm, "txtTaxCode").Text)
                   ClickToolbar(tbMain, "cmdDelete")
                   ' TaxID 1 is the system UNKNOWN code with zero rates. It is queried alongside
                   ' the test codes to show the job leaves it unchanged, and TX-INDIANA must be
                   ' gone.
                   Assert.Equal(New String() {"TX-OHIO|0.0575|0.0725", "UNKNOWN|0|0"}, jobs.Rows("SELECT TaxCode, TaxLaborRate, TaxPartsRate FROM TaxCodeTable WHERE TaxID = 1 OR TaxCode LIKE 'TX-%'"))
               End Sub)

        ' The master table report form is picked by the list's caption and prints with no options
        ' set.
        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmMasterTableReports, "Tax Code List")
        Assert.Contains("TX-OHIO", CodeTableFormTests.Listed(strPrinted))
        Assert.DoesNotContain("TX-INDIANA", CodeTableFormTests.Listed(strPrinted))
    End Sub

    <Fact>
    Public Sub ATermsCodeKeepsItsDueDays()
        jobs.RunJob(New TordaNo.frmTermsCodeTable, "Terms Code Table",
               Sub(frm, tbMain)
                   ' Both codes begin with TT and a space, which the LIKE filter further down uses
                   ' to leave out every other terms code.
                   For Each strTerms As String() In New String()() {New String() {"TT NET 30", "30"}, New String() {"TT NET 10", "10"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtTermsCode").Text = strTerms(0)
                       Field(frm, "numDueDays").Text = strTerms(1)
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' TT NET 3 begins only TT NET 30, so the find reaches the 30-day terms and the
                   ' edit changes them.
                   Find(tbMain, "TT NET 3")
                   Assert.Equal("30", Field(frm, "numDueDays").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numDueDays").Text = "45"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "TT NET 10")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' UNKNOWN, TermsID 1, keeps its 30 due days; TT NET 30 now has 45 and TT NET 10
                   ' is gone.
                   Assert.Equal(New String() {"TT NET 30|45", "UNKNOWN|30"}, jobs.Rows("SELECT TermsCode, DueDays FROM TermsCodeTable WHERE TermsID = 1 OR TermsCode LIKE 'TT %'"))
               End Sub)

        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmMasterTableReports, "Terms Code List")
        Assert.Contains("TT NET 30", CodeTableFormTests.Listed(strPrinted))
        Assert.DoesNotContain("TT NET 10", CodeTableFormTests.Listed(strPrinted))
    End Sub

    <Fact>
    Public Sub ALocationIsKeptWithItsAddressAndListedInItsRange()
        ' LOC-ZZ is added outside the form and sorts after LOC-YARD. It is left out of the row
        ' check, and its absence from the printout shows the range's upper end.
        jobs.Execute("INSERT INTO LocationCodeTable (SystemID, LocationCode) VALUES (1, 'LOC-ZZ')")
        jobs.RunJob(New TordaNo.frmLocationTable, "Location Code Table",
               Sub(frm, tbMain)
                   ' Each entry is location code and company name; LOC-ZONE exists only to be
                   ' deleted.
                   For Each strLocation As String() In New String()() {New String() {"LOC-SHOP", "MAIN SHOP"}, New String() {"LOC-YARD", "NORTH YARD"}, New String() {"LOC-ZONE", "FAR ZONE"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtLocationCode").Text = strLocation(0)
                       Field(frm, "txtCompanyName").Text = strLocation(1)
                       ' Only LOC-SHOP is marked as a shop, so the saved Shop flag reads True for
                       ' it and False for the yard.
                       CType(Field(frm, "chkShop"), CheckBox).Checked = strLocation(0) = "LOC-SHOP"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "LOC-Y")
                   Assert.Equal("NORTH YARD", Field(frm, "txtCompanyName").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   ' Contact is set only on the yard, so the shop's contact comes back empty in
                   ' the row check.
                   Field(frm, "txtContact").Text = "PAT"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "LOC-ZONE")
                   ClickToolbar(tbMain, "cmdDelete")
                   Assert.Equal(New String() {"LOC-SHOP|MAIN SHOP|True|", "LOC-YARD|NORTH YARD|False|PAT"}, jobs.Rows("SELECT LocationCode, CompanyName, Shop, Contact FROM LocationCodeTable WHERE LocationCode LIKE 'LOC-%' AND LocationCode <> 'LOC-ZZ'"))
               End Sub)

        ' The range LOC-SHOP to LOC-YARD prints both of its end codes, while the deleted LOC-ZONE
        ' and the out-of-range LOC-ZZ are absent.
        Dim strPrinted As String = PrintRange(New FWReportForms.frmLocationReports, "Location Code List", "LOC-SHOP", "LOC-YARD")
        Assert.Equal(New String() {"LOC-SHOP", "LOC-YARD"}, ReportTests.Codes(strPrinted, "LOC-"))
    End Sub

    <Fact>
    Public Sub TheUnknownLocationIsNotDeleted()
        ' RunJob returns the message box texts shown during the job. This call passes False for
        ' bOnlyDeleteQuestion and expects both the question and the refusal back.
        Dim colShown As List(Of String) =
            jobs.RunJob(New TordaNo.frmLocationTable, "Location Code Table",
                   Sub(frm, tbMain)
                       ' UNKNOWN is the row with LocationID 1, which the row query below checks
                       ' survives.
                       Find(tbMain, "UNKNOWN")
                       ClickToolbar(tbMain, "cmdDelete")
                       Assert.Equal(New String() {"UNKNOWN"}, jobs.Rows("SELECT LocationCode FROM LocationCodeTable WHERE LocationID = 1"))
                   End Sub, bOnlyDeleteQuestion:=False)
        ' The confirmation comes first and the refusal second, so the UNKNOWN check runs only
        ' after the user agrees to the delete.
        Assert.Equal(New String() {"Do you want to delete the current record?", "You can not delete the system constant UNKNOWN code."}, colShown.ToArray())
    End Sub

    <Fact>
    Public Sub ACustomerKeepsItsPriceTaxAndTermsCodes()
        ' Price level, tax and terms codes are seeded so each customer can pick them. CU-OUT is
        ' seeded directly and sorts after CU-BETA, which keeps it out of both the queried and the
        ' printed sets.
        jobs.Execute("INSERT INTO PriceLevelTable (PriceCode) VALUES ('RETAIL')")
        jobs.Execute("INSERT INTO TaxCodeTable (TaxCode) VALUES ('CUST TAX')")
        jobs.Execute("INSERT INTO TermsCodeTable (TermsCode) VALUES ('NET 15')")
        jobs.Execute("INSERT INTO CustomerCodeTable (SystemID, CustomerCode) VALUES (1, 'CU-OUT')")
        jobs.RunJob(New TordaNo.frmCustomerCodeTable, "Customer Code Table",
               Sub(frm, tbMain)
                   For Each strCustomer As String() In New String()() {New String() {"CU-ACME", "ACME HAULING"}, New String() {"CU-BETA", "BETA FREIGHT"}, New String() {"CU-ZED", "ZED LINES"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtCustomerCode").Text = strCustomer(0)
                       Field(frm, "txtCustomerName").Text = strCustomer(1)
                       Pick(frm, "lookPriceLevel", "RETAIL")
                       Pick(frm, "lookTax", "CUST TAX")
                       Pick(frm, "lookTerms", "NET 15")
                       Field(frm, "txtNotes").Text = "CALL FIRST"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' CU-B begins CU-BETA only, so the city edit below goes to that customer.
                   Find(tbMain, "CU-B")
                   Assert.Equal("BETA FREIGHT", Field(frm, "txtCustomerName").Text)
                   Assert.Equal("NET 15", Field(frm, "lookTerms").Text)
                   ' The notes looked at, as a user does, before the edit.
                   CType(Field(frm, "TabControl1"), TabControl).SelectedIndex = 1
                   ' DoEvents lets the tab switch be handled before the form goes back to the
                   ' first tab and the edit starts.
                   Application.DoEvents()
                   CType(Field(frm, "TabControl1"), TabControl).SelectedIndex = 0
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtCity").Text = "DAYTON"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "CU-ZED")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' The inner joins require each saved customer to carry valid price, tax and
                   ' terms keys. ACME's city is empty because only BETA was edited, and CU-ZED is
                   ' gone.
                   Assert.Equal(New String() {"CU-ACME|ACME HAULING||RETAIL|CUST TAX|NET 15|CALL FIRST", "CU-BETA|BETA FREIGHT|DAYTON|RETAIL|CUST TAX|NET 15|CALL FIRST"},
                                jobs.Rows("SELECT CustomerCode, CustomerName, City, PriceCode, TaxCode, TermsCode, CustomerCodeTable.Notes FROM CustomerCodeTable INNER JOIN PriceLevelTable ON CustomerCodeTable.PriceID = PriceLevelTable.PriceID INNER JOIN TaxCodeTable ON CustomerCodeTable.TaxID = TaxCodeTable.TaxID INNER JOIN TermsCodeTable ON CustomerCodeTable.TermsID = TermsCodeTable.TermsID WHERE CustomerCode LIKE 'CU-%' AND CustomerCode <> 'CU-OUT'"))
               End Sub)

        Dim strPrinted As String = PrintRange(New FWReportForms.frmCustomerCodeReports, "Customer Code List", "CU-ACME", "CU-BETA")
        Assert.Equal(New String() {"CU-ACME", "CU-BETA"}, ReportTests.Codes(strPrinted, "CU-"))
    End Sub

    <Fact>
    Public Sub AVendorKeepsItsRatesAndTerms()
        ' NET 20 is seeded for the terms lookup. VE-WASH, seeded directly, sorts after VE-TOW, so
        ' it stays out of the printed range and is excluded from the row check.
        jobs.Execute("INSERT INTO TermsCodeTable (TermsCode) VALUES ('NET 20')")
        jobs.Execute("INSERT INTO VendorCodeTable (VendorCode) VALUES ('VE-WASH')")
        jobs.RunJob(New TordaNo.frmVendorCodeTable, "Vendor Code Table",
               Sub(frm, tbMain)
                   ' Each entry is vendor code, name and labor rate; VE-ZIP exists only to be
                   ' deleted.
                   For Each strVendor As String() In New String()() {New String() {"VE-PARTS", "PARTS DEPOT", "45"}, New String() {"VE-TOW", "TOW KING", "60"}, New String() {"VE-ZIP", "ZIP FUEL", "0"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtVendorCode").Text = strVendor(0)
                       Field(frm, "txtVendorName").Text = strVendor(1)
                       Field(frm, "numLaborRate").Text = strVendor(2)
                       Pick(frm, "lookTermsCode", "NET 20")
                       Field(frm, "txtNotes").Text = "NET ON FILE"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "VE-T")
                   Assert.Equal("TOW KING", Field(frm, "txtVendorName").Text)
                   ' The notes looked at, as a user does, before the edit.
                   CType(Field(frm, "TabControl1"), TabControl).SelectedIndex = 1
                   Application.DoEvents()
                   CType(Field(frm, "TabControl1"), TabControl).SelectedIndex = 0
                   ClickToolbar(tbMain, "cmdEdit")
                   ' The labor rate goes from 60 to 65.5, which checks that a fractional rate is
                   ' kept as entered.
                   Field(frm, "numLaborRate").Text = "65.5"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "VE-ZIP")
                   ClickToolbar(tbMain, "cmdDelete")
                   Assert.Equal(New String() {"VE-PARTS|PARTS DEPOT|45|NET 20|NET ON FILE", "VE-TOW|TOW KING|65.5|NET 20|NET ON FILE"},
                                jobs.Rows("SELECT VendorCode, VendorName, LaborRate, TermsCode, VendorCodeTable.Notes FROM VendorCodeTable INNER JOIN TermsCodeTable ON VendorCodeTable.TermsID = TermsCodeTable.TermsID WHERE VendorCode LIKE 'VE-%' AND VendorCode <> 'VE-WASH'"))
               End Sub)

        ' The range VE-PARTS to VE-TOW prints just the two vendors left.
        Dim strPrinted As String = PrintRange(New FWReportForms.frmVendorReports, "Vendor Code List", "VE-PARTS", "VE-TOW")
        Assert.Equal(New String() {"VE-PARTS", "VE-TOW"}, ReportTests.Codes(strPrinted, "VE-"))
    End Sub

    <Fact>
    Public Sub AnEmployeeIsFoundByNameAndListedByDepartment()
        ' Two departments let the department search and the department-sorted report tell
        ' employees apart.
        jobs.Execute("INSERT INTO DepartmentCodeTable (DepartmentCode) VALUES ('SHOP')")
        jobs.Execute("INSERT INTO DepartmentCodeTable (DepartmentCode) VALUES ('OFFICE')")
        jobs.RunJob(New TordaNo.frmEmployeeTable, "Employee Master Table",
               Sub(frm, tbMain)
                   ' Each entry is employee code, last name and department. Only SHOP employees
                   ' are marked as mechanics, and all start with a billing rate of 55.
                   For Each strEmployee As String() In New String()() {New String() {"EM-ADAMS", "ADAMS", "SHOP"}, New String() {"EM-BAKER", "BAKER", "OFFICE"}, New String() {"EM-CRUZ", "CRUZ", "SHOP"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtEmployeeCode").Text = strEmployee(0)
                       Field(frm, "txtLastName").Text = strEmployee(1)
                       Pick(frm, "lookDepartmentCode", strEmployee(2))
                       CType(Field(frm, "chkMechanic"), CheckBox).Checked = strEmployee(2) = "SHOP"
                       Field(frm, "numROBillingRate").Text = "55"
                       Field(frm, "txtEmergencyContact").Text = "SHOP OFFICE"
                       Field(frm, "txtEmergencyPhone").Text = "555-0100"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' Part of a last name, searched on that column, finds BAKER; the employee code
                   ' shown confirms the match.
                   Find(tbMain, "BAK", "LAST NAME")
                   Assert.Equal("EM-BAKER", Field(frm, "txtEmployeeCode").Text)
                   ' Two employees are in SHOP, and the find is expected to land on EM-ADAMS, so
                   ' the rate edit below goes to ADAMS.
                   Find(tbMain, "SHOP", "DEPARTMENT CODE")
                   Assert.Equal("EM-ADAMS", Field(frm, "txtEmployeeCode").Text)
                   ' The emergency contact looked at, as a user does, before the edit.
                   CType(Field(frm, "tabEmployees"), TabControl).SelectedIndex = 1
                   Application.DoEvents()
                   CType(Field(frm, "tabEmployees"), TabControl).SelectedIndex = 0
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numROBillingRate").Text = "62"
                   ClickToolbar(tbMain, "cmdSave")
                   ' CRUZ, the other SHOP employee, is deleted, which leaves ADAMS alone in SHOP.
                   Find(tbMain, "EM-CRUZ", "EMPLOYEE CODE")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' ADAMS shows the edited rate of 62 and BAKER keeps 55. Mechanic follows the
                   ' department chosen at entry.
                   Assert.Equal(New String() {"EM-ADAMS|ADAMS|SHOP|True|62|SHOP OFFICE|555-0100", "EM-BAKER|BAKER|OFFICE|False|55|SHOP OFFICE|555-0100"},
                                jobs.Rows("SELECT EmployeeCode, LastName, DepartmentCode, Mechanic, ROBillingRate, EmergencyContact, EmergencyPhone FROM EmployeeMasterTable INNER JOIN DepartmentCodeTable ON EmployeeMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID WHERE EmployeeCode LIKE 'EM-%'"))
               End Sub)

        ' Sorted by department with SHOP as both the first and last code, the list holds only SHOP
        ' employees, which is now only ADAMS.
        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmEmployeeReports, "Employee Reports",
                                                  Sub(frmReports)
                                                      CType(Field(frmReports, "cmbSortOrder"), ComboBox).SelectedItem = "BY DEPARTMENT CODE"
                                                      Field(frmReports, "lookFirstCode").Text = "SHOP"
                                                      Field(frmReports, "lookLastCode").Text = "SHOP"
                                                  End Sub)
        Assert.Contains("SUMMARY EMPLOYEE LIST BY DEPARTMENT CODE", strPrinted)
        Assert.Equal(New String() {"EM-ADAMS"}, ReportTests.Codes(strPrinted, "EM-"))
    End Sub

    <Fact>
    Public Sub AnEmployeeLicenceIsListedUntilItExpires()
        ' Employees and licence types are seeded directly so the lookups have codes to pick.
        jobs.Execute("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, 'EL-DRIVER')")
        jobs.Execute("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, 'EL-WELDER')")
        jobs.Execute("INSERT INTO LicenseTypeCodeTable (LicenseTypeCode) VALUES ('CDL')")
        jobs.Execute("INSERT INTO LicenseTypeCodeTable (LicenseTypeCode) VALUES ('WELDING')")
        ' The expiry dates are counted from today: ten days ahead puts one licence inside the
        ' report's expiry window, and two years ahead keeps the other well outside it on any run
        ' date.
        Dim dSoon As Date = Today.AddDays(10)
        Dim dLater As Date = Today.AddYears(2)
        jobs.RunJob(New TordaNo.frmEmployeeLicenseTable, "Employee License & Certification Table",
               Sub(frm, tbMain)
                   ' Each entry is employee, licence type, licence number and expiry date, written
                   ' as a short date in the current culture the way a user would type it.
                   For Each strLicence As String() In New String()() {New String() {"EL-DRIVER", "CDL", "D-100", dSoon.ToShortDateString}, New String() {"EL-WELDER", "WELDING", "W-200", dLater.ToShortDateString}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookEmployeeCode", strLicence(0))
                       Pick(frm, "lookLicenseTypeCode", strLicence(1))
                       Field(frm, "txtLicenseNumber").Text = strLicence(2)
                       Field(frm, "dExpires").Text = strLicence(3)
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "WELDING", "TYPE LICENSE CODE")
                   Assert.Equal("W-200", Field(frm, "txtLicenseNumber").Text)
                   Find(tbMain, "EL-DRIVER", "EMPLOYEE CODE")
                   Assert.Equal("CDL", Field(frm, "lookLicenseTypeCode").Text)
                   ' The form is on the driver's licence after the last find, so the comment is
                   ' saved there, and the welder's stays empty.
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtComments").Text = "RENEW"
                   ClickToolbar(tbMain, "cmdSave")
                   Assert.Equal(New String() {"EL-DRIVER|CDL|D-100|RENEW", "EL-WELDER|WELDING|W-200|"},
                                jobs.Rows("SELECT EmployeeCode, LicenseTypeCode, LicenseNumber, Comments FROM EmployeeLicenseTable INNER JOIN EmployeeMasterTable ON EmployeeLicenseTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN LicenseTypeCodeTable ON EmployeeLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID"))
                   ' Printed runs the toolbar print and returns what was printed. Both licences
                   ' appear because this list is not limited by expiry.
                   Dim strList As String = ReportTests.Printed(Sub() ClickToolbar(tbMain, "cmdPrint"))
                   Assert.Equal(New String() {"D-100", "W-200"}, ReportTests.Codes(strList, "D-").Concat(ReportTests.Codes(strList, "W-")).ToArray())
               End Sub)

        ' Expiring within the month the report form offers: the driver's licence only.
        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmEmployeeReports, "Employee Reports",
                                                  Sub(frmReports)
                                                      ' Choosing the expiration report with an employee
                                                      ' range covering both employees leaves the expiry
                                                      ' date as the only thing that can drop W-200.
                                                      CType(Field(frmReports, "cmbSelectReport"), ComboBox).SelectedItem = "LICENSE & CERTIFICATION EXPIRATION"
                                                      Field(frmReports, "lookFirstCode").Text = "EL-DRIVER"
                                                      Field(frmReports, "lookLastCode").Text = "EL-WELDER"
                                                  End Sub)
        Assert.Contains("LICENSE EXPIRATION LIST BY EMPLOYEE CODE", strPrinted)
        Assert.Equal(New String() {"D-100"}, ReportTests.Codes(strPrinted, "D-").Concat(ReportTests.Codes(strPrinted, "W-")).ToArray())

        ' A second run opens a new form instance after the report to delete the welder's licence.
        jobs.RunJob(New TordaNo.frmEmployeeLicenseTable, "Employee License & Certification Table",
               Sub(frm, tbMain)
                   Find(tbMain, "EL-WELDER", "EMPLOYEE CODE")
                   ClickToolbar(tbMain, "cmdDelete")
               End Sub)
        ' The query has no filter, so D-100 is the only licence row left in this class's database.
        Assert.Equal(New String() {"D-100"}, jobs.Rows("SELECT LicenseNumber FROM EmployeeLicenseTable"))
    End Sub

    ''' <summary>Prints a list report for a range of codes, as its form's lookups choose them.</summary>
    Private Function PrintRange(ByVal frmReports As FWReportForms.frmRptStandard, ByVal strName As String, ByVal strFirst As String, ByVal strLast As String) As String
        ' The lambda sets only the first and last lookups, leaving the form's sort and report
        ' choices as they open. In the tests using it, both ends of the range are printed.
        Return jobs.PrintList(frmReports, strName,
                              Sub(frm)
                                  Field(frm, "lookFirstCode").Text = strFirst
                                  Field(frm, "lookLastCode").Text = strLast
                              End Sub)
    End Function

End Class

''' <summary>
''' The tire flat job on a database of its own, whose first tire is the one with key 1 (the key a
''' new flat starts with).
''' </summary>
Public Class TireFlatJobTests
    Implements IClassFixture(Of TestDatabase)

    Private ReadOnly jobs As CodeTableFormTests

    Public Sub New(ByVal db As TestDatabase)
        jobs = New CodeTableFormTests(db)
    End Sub

    <Fact>
    Public Sub AFlatTakesItsTiresMilesAndAddsToTheTiresCost()
        ' Two units and two vendors give the flats different pairs to pick from.
        jobs.Execute("INSERT INTO UnitMasterTable (SystemID, UnitCode) VALUES (1, 'TF-UNIT-A')")
        jobs.Execute("INSERT INTO UnitMasterTable (SystemID, UnitCode) VALUES (1, 'TF-UNIT-B')")
        jobs.Execute("INSERT INTO VendorCodeTable (VendorCode) VALUES ('TF-FIXIT')")
        jobs.Execute("INSERT INTO VendorCodeTable (VendorCode) VALUES ('TF-ROADSIDE')")
        jobs.Execute("INSERT INTO TireDefinitionCodeTable (TireDefinitionCode) VALUES ('TF-DEF')")
        ' TF-1 cost 300 and has 30000 actual miles, and TF-2 cost 200 with 12000. Both share the
        ' size TF-DEF, which the cost analysis range selects later.
        jobs.Execute("INSERT INTO TireInventoryTable (SystemID, TireCode, PurchasePrice, ActualMiles, TireDefinitionID) SELECT 1, 'TF-1', 300, 30000, TireDefinitionID FROM TireDefinitionCodeTable WHERE TireDefinitionCode = 'TF-DEF'")
        jobs.Execute("INSERT INTO TireInventoryTable (SystemID, TireCode, PurchasePrice, ActualMiles, TireDefinitionID) SELECT 1, 'TF-2', 200, 12000, TireDefinitionID FROM TireDefinitionCodeTable WHERE TireDefinitionCode = 'TF-DEF'")
        jobs.RunJob(New TordaNo.frmTireFlatTable, "Tire Flat Table",
               Sub(frm, tbMain)
                   ' Each entry is tire, unit, vendor and cost. TF-1 gets two flats, of 45 and 20,
                   ' and TF-2 gets one of 30.
                   For Each strFlat As String() In New String()() {New String() {"TF-1", "TF-UNIT-A", "TF-FIXIT", "45"}, New String() {"TF-2", "TF-UNIT-B", "TF-ROADSIDE", "30"}, New String() {"TF-1", "TF-UNIT-B", "TF-ROADSIDE", "20"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookTireCode", strFlat(0))
                       Pick(frm, "lookUnit", strFlat(1))
                       Pick(frm, "lookVendor", strFlat(2))
                       Field(frm, "dFlatDate").Text = Today.ToShortDateString
                       Field(frm, "numFlatCost").Text = strFlat(3)
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' Only the first flat is on TF-UNIT-A, so this search reaches it and the cost
                   ' edit below changes it.
                   Find(tbMain, "TF-UNIT-A", "UNIT CODE")
                   Assert.Equal("TF-1", Field(frm, "lookTireCode").Text)
                   Assert.Equal("TF-FIXIT", Field(frm, "lookVendor").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   ' The cost goes from 45 to 50. The tire's total later shows 70 rather than 115,
                   ' so an edit replaces the flat's old amount instead of adding to it.
                   Field(frm, "numFlatCost").Text = "50"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "TF-2", "TIRE CODE")
                   ' The flat's miles were filled in from TF-2's actual miles, 12000, when the
                   ' tire was picked, without being typed.
                   Assert.Equal(12000D, CType(Field(frm, "numFlatMiles"), FWControls.FWNumber).Value)
                   ClickToolbar(tbMain, "cmdDelete")
                   ' Both remaining flats are on TF-1 and carry its 30000 miles.
                   Assert.Equal(New String() {"TF-1|TF-UNIT-A|TF-FIXIT|50|30000", "TF-1|TF-UNIT-B|TF-ROADSIDE|20|30000"},
                                jobs.Rows("SELECT TireCode, UnitCode, VendorCode, TireFlatTable.FlatCost, FlatMiles FROM TireFlatTable INNER JOIN TireInventoryTable ON TireFlatTable.TireID = TireInventoryTable.TireID INNER JOIN UnitMasterTable ON TireFlatTable.UnitID = UnitMasterTable.UnitID INNER JOIN VendorCodeTable ON TireFlatTable.VendorID = VendorCodeTable.VendorID"))
                   ' The toolbar print of the flats lists both vendors, since each still has a
                   ' flat.
                   Dim strList As String = ReportTests.Printed(Sub() ClickToolbar(tbMain, "cmdPrint"))
                   Assert.Equal(New String() {"TF-FIXIT", "TF-ROADSIDE"}, ReportTests.Codes(strList, "TF-FIXIT").Concat(ReportTests.Codes(strList, "TF-ROADSIDE")).ToArray())
               End Sub)
        ' TF-1 counts 2 flats costing 50 + 20 = 70. Deleting TF-2's only flat took its count and
        ' cost back to 0, so a delete removes what the save added.
        Assert.Equal(New String() {"TF-1|2|70", "TF-2|0|0"}, jobs.Rows("SELECT TireCode, NumberFlats, FlatCost FROM TireInventoryTable WHERE TireCode LIKE 'TF-%'"))

        Dim strPrinted As String = jobs.PrintList(New FWReportForms.frmTireInventoryReports, "Tire Inventory Reports",
                                                  Sub(frmReports)
                                                      ' The flat report over tires TF-1 to TF-2 lists both
                                                      ' vendors of TF-1's remaining flats.
                                                      CType(Field(frmReports, "cmbTypeReport"), ComboBox).SelectedItem = "TIRE FLAT REPORT"
                                                      Field(frmReports, "lookFirstCode").Text = "TF-1"
                                                      Field(frmReports, "lookLastCode").Text = "TF-2"
                                                  End Sub)
        Assert.Contains("SUMMARY TIRE FLAT REPORT BY TIRE ID", strPrinted)
        Assert.Equal(New String() {"TF-FIXIT", "TF-ROADSIDE"}, ReportTests.Codes(strPrinted, "TF-FIXIT").Concat(ReportTests.Codes(strPrinted, "TF-ROADSIDE")).ToArray())
        ' The cost analysis adds the flats to the purchase price: 300 + 70.
        strPrinted = jobs.PrintList(New FWReportForms.frmTireInventoryReports, "Tire Inventory Reports",
                                    Sub(frmReports)
                                        CType(Field(frmReports, "cmbTypeReport"), ComboBox).SelectedItem = "TIRE COST ANALYSIS REPORT"
                                        Field(frmReports, "lookFirstCode").Text = "TF-DEF"
                                        Field(frmReports, "lookLastCode").Text = "TF-DEF"
                                    End Sub)
        Assert.Contains("SUMMARY TIRE COST ANALYSIS REPORT", strPrinted)
        ' Splitting on both CR and LF gives each printed line, with empty entries between them.
        ' One line must hold both TF-1 and its total of 370.
        Assert.Contains(strPrinted.Split(New Char() {ControlChars.Cr, ControlChars.Lf}), Function(strLine) strLine.Contains("TF-1") AndAlso strLine.Contains("370"))
    End Sub

    <Fact>
    Public Sub AFlatOnATireCodeThatIsNotKeptIsRefused()
        jobs.RunJob(New TordaNo.frmTireFlatTable, "Tire Flat Table",
               Sub(frm, tbMain)
                   ClickToolbar(tbMain, "cmdNew")
                   ' NO-SUCH-TIRE has no row in the tire inventory, so the lookup must reject it.
                   Pick(frm, "lookTireCode", "NO-SUCH-TIRE")
                   Dim lookTire As FWControls.FWLookUp = CType(Field(frm, "lookTireCode"), FWControls.FWLookUp)
                   ' The rejected code is cleared from the lookup, and its key stays at 0.
                   Assert.Equal(Space(0), lookTire.Text)
                   Assert.Equal(0, lookTire.PrimaryKey)
                   ' The lookup exposes its ErrorProvider1 only as a non-public instance property,
                   ' so reflection reads it to get the error message set on the control.
                   Dim epLookup As ErrorProvider = CType(lookTire.GetType().GetProperty("ErrorProvider1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lookTire), ErrorProvider)
                   Assert.Equal("You must enter a valid code", epLookup.GetError(lookTire))
               End Sub)
    End Sub

End Class
