Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' The code-table forms of 013 TordaNo that NorbeVan's CreateForm opens (frmMasterTable for the
''' simple code tables, and the hose, tank, price level, tire location, tire retread and pre trip
''' inspection tables), each opened as CreateForm opens it and driven through its controls and
''' toolbar: records added, found, edited and deleted, checked in the database and in the list
''' report that CreateReportForm opens for the table.
''' </summary>
Public Class CodeTableFormTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' The connection from the shared TestDatabase; the forms opened by a job are handed this same
    ''' connection, so Execute and Rows reopen it whenever it is not open.
    ''' </summary>
    Private ReadOnly cn As SqlConnection

    Public Sub New(ByVal db As TestDatabase)
        ' xUnit builds one TestDatabase for the whole class through IClassFixture and passes it to
        ' each test instance; only its connection is kept.
        cn = db.Connection
    End Sub

    ''' <summary>One form serves fifteen menu items; each reaches its own table and its own code list.</summary>
    <Theory>
    <InlineData("Assembly Code Table", "AssemblyCodeTable", "AssemblyCode")>
    <InlineData("Bin Shelf Code Table", "BinShelfCodeTable", "BinShelfCode")>
    <InlineData("Category Code Table", "CategoryCodeTable", "CategoryCode")>
    <InlineData("Class Code Table", "ClassCodeTable", "ClassCode")>
    <InlineData("Component Code Table", "ComponentCodeTable", "ComponentCode")>
    <InlineData("Cost Code Table", "CostCodeTable", "CostCode")>
    <InlineData("Department Code Table", "DepartmentCodeTable", "DepartmentCode")>
    <InlineData("License Code Table", "LicenseTypeCodeTable", "LicenseTypeCode")>
    <InlineData("Manufacturer Code Table", "ManufacturerCodeTable", "ManufacturerCode")>
    <InlineData("Model Code Table", "ModelCodeTable", "ModelCode")>
    <InlineData("PM Group Code Table", "PMGroupCodeTable", "PMGroupCode")>
    <InlineData("Reason Code Table", "ReasonCodeTable", "ReasonCode")>
    <InlineData("Tire Definition Code Table", "TireDefinitionCodeTable", "TireDefinitionCode")>
    <InlineData("Tire Manufacturer Code Table", "TireManufacturerCodeTable", "TireManufacturerCode")>
    <InlineData("Other Code Table", "TrackerOtherCodeTable", "TrackerOtherCode")>
    Public Sub EachMasterCodeTableKeepsItsOwnCodesAndListsThem(ByVal strMenu As String, ByVal strTable As String, ByVal strColumn As String)
        ' The messages RunJob returns are dropped here, but with bOnlyDeleteQuestion left True any
        ' window other than the delete question fails the test inside RunJob.
        RunJob(New TordaNo.frmMasterTable, strMenu,
               Sub(frm, tbMain)
                   ' The label follows the menu text with " Table" turned into ":", e.g. "Reason
                   ' Code Table" is expected to show "Reason Code:", so each of the fifteen
                   ' openings shows its own table.
                   Assert.Equal(strMenu.Replace(" Table", ":"), Field(frm, "lblCode").Text)
                   ' Each code goes through New, typing and Save; the expected rows below also
                   ' hold UNKNOWN, a row the table already has before the test adds any.
                   For Each strCode As String In New String() {"WEST", "EAST"}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtCode").Text = strCode
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' Rows sorts its result ordinally, so the expected array is alphabetical
                   ' whatever order the rows come back in.
                   Assert.Equal(New String() {"EAST", "UNKNOWN", "WEST"}, Rows("SELECT " & strColumn & " FROM " & strTable))

                   ' The single letter W must bring up WEST, as the next assertion requires.
                   Find(tbMain, "W")
                   Assert.Equal("WEST", Field(frm, "txtCode").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   ' Editing renames the record in place, so the later check finds NORTH and no
                   ' WEST rather than both.
                   Field(frm, "txtCode").Text = "NORTH"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "EAST")
                   ' The delete question this raises is answered Yes by the DialogAnswers that
                   ' RunJob keeps running.
                   ClickToolbar(tbMain, "cmdDelete")
                   Assert.Equal(New String() {"NORTH", "UNKNOWN"}, Rows("SELECT " & strColumn & " FROM " & strTable))
               End Sub)

        ' The report name comes from the menu text, e.g. "Reason Code Table" becomes "Reason Code
        ' List", and PrintList gives it to the report form as its Name.
        Dim strPrinted As String = PrintList(New FWReportForms.frmMasterTableReports, strMenu.Replace(" Table", " List"))
        ' Listed keeps only the values of tab-separated lines, so a code must appear as a row
        ' value, not just anywhere in the print; EAST, deleted above, must be in no row.
        Assert.Contains("NORTH", Listed(strPrinted))
        Assert.Contains("UNKNOWN", Listed(strPrinted))
        Assert.DoesNotContain("EAST", Listed(strPrinted))
    End Sub

    <Fact>
    Public Sub TheUnknownCodeOfAMasterTableIsNotDeleted()
        ' bOnlyDeleteQuestion is False because a second window, the refusal, is expected; colShown
        ' gets both messages in the order they were answered.
        Dim colShown As List(Of String) =
            RunJob(New TordaNo.frmMasterTable, "Reason Code Table",
                   Sub(frm, tbMain)
                       Find(tbMain, "UNKNOWN")
                       ClickToolbar(tbMain, "cmdDelete")
                       ' The refused delete leaves the form in BrowseMode rather than in an edit
                       ' or delete state.
                       Assert.Equal(FWShared.eFormMode.BrowseMode, CType(frm.FormMode, FWShared.eFormMode))
                       Assert.Equal(New String() {"UNKNOWN"}, Rows("SELECT ReasonCode FROM ReasonCodeTable"))
                       ' In edit mode the UNKNOWN code itself cannot be changed, while its Active
                       ' flag still can.
                       ClickToolbar(tbMain, "cmdEdit")
                       Assert.False(Field(frm, "txtCode").Enabled)
                       Assert.True(Field(frm, "chkActive").Enabled)
                   End Sub, bOnlyDeleteQuestion:=False)
        ' The delete question is answered Yes first; the refusal then appears as a message box and
        ' its text is read from the form's field like any other.
        Assert.Equal(New String() {"Do you want to delete the current record?", "You can not delete the system constant UNKNOWN code."}, colShown.ToArray())
    End Sub

    <Fact>
    Public Sub APriceLevelKeepsItsMarkupAndLaborRate()
        RunJob(New TordaNo.frmPriceLevelTable, "Price Level Table",
               Sub(frm, tbMain)
                   ' Each entry is code, parts markup and labor rate, typed as text into the
                   ' boxes.
                   For Each strLevel As String() In New String()() {New String() {"RETAIL", "0.25", "85"}, New String() {"FLEET", "0.1", "60"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtPriceCode").Text = strLevel(0)
                       Field(frm, "numPricePartsMarkup").Text = strLevel(1)
                       Field(frm, "numPriceLaborRate").Text = strLevel(2)
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "R")
                   Assert.Equal("RETAIL", Field(frm, "txtPriceCode").Text)
                   ' The markup typed as text is read back through FWNumber.Value as the decimal
                   ' 0.25, so it was stored and reloaded as a number.
                   Assert.Equal(0.25D, CType(Field(frm, "numPricePartsMarkup"), FWControls.FWNumber).Value)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numPriceLaborRate").Text = "90"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "FLEET")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' Rows prints decimals with "0.####", so stored markups and rates appear
                   ' without trailing zeros and UNKNOWN's zero values print as 0; RETAIL carries
                   ' the edited rate 90.
                   Assert.Equal(New String() {"RETAIL|0.25|90", "UNKNOWN|0|0"}, Rows("SELECT PriceCode, PricePartsMarkup, PriceLaborRate FROM PriceLevelTable"))
               End Sub)

        Dim strPrinted As String = PrintList(New FWReportForms.frmMasterTableReports, "Price Level List")
        Assert.Contains("RETAIL", Listed(strPrinted))
        Assert.DoesNotContain("FLEET", Listed(strPrinted))
    End Sub

    <Fact>
    Public Sub ATireLocationKeepsWhetherItsTiresAreMounted()
        RunJob(New TordaNo.frmTireLocationTable, "Tire Location Code Table",
               Sub(frm, tbMain)
                   For Each strCode As String In New String() {"LEFT FRONT", "SPARE"}
                       ClickToolbar(tbMain, "cmdNew")
                       Field(frm, "txtTireLocationCode").Text = strCode
                       ' Every location but SPARE is saved as mounted.
                       CType(Field(frm, "chkMounted"), CheckBox).Checked = strCode <> "SPARE"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   Find(tbMain, "L")
                   Assert.Equal("LEFT FRONT", Field(frm, "txtTireLocationCode").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtTireLocationCode").Text = "RIGHT FRONT"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "SPARE")
                   ' SPARE must come back unmounted after Find reloads it.
                   Assert.False(CType(Field(frm, "chkMounted"), CheckBox).Checked)
                   ClickToolbar(tbMain, "cmdDelete")
                   ' The Mounted bit prints through Convert.ToString as True or False; the
                   ' existing UNKNOWN row reads True.
                   Assert.Equal(New String() {"RIGHT FRONT|True", "UNKNOWN|True"}, Rows("SELECT TireLocationCode, Mounted FROM TireLocationTable"))
               End Sub)

        ' PrintList passes this name to the report form exactly as spelled here.
        Dim strPrinted As String = PrintList(New FWReportForms.frmMasterTableReports, "Tire Loctaion Code List")
        Assert.Contains("RIGHT FRONT", Listed(strPrinted))
        Assert.DoesNotContain("SPARE", Listed(strPrinted))
    End Sub

    <Fact>
    Public Sub AHoseIsNumberedOnTheTankItDrawsFrom()
        ' Two tanks are inserted directly, with type and inventory IDs of 1, so the hose form has
        ' tanks to pick from.
        Execute("INSERT INTO TankCodeTable (SystemID, TankCode, TypeFluidID, InventoryID) VALUES (1, 'TANK A', 1, 1)")
        Execute("INSERT INTO TankCodeTable (SystemID, TankCode, TypeFluidID, InventoryID) VALUES (1, 'TANK B', 1, 1)")
        RunJob(New TordaNo.frmHoseCodeTable, "Hose Code Table",
               Sub(frm, tbMain)
                   For Each strTank As String In New String() {"TANK A", "TANK B"}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookTankCode", strTank)
                       ' TANK A gets hose number 1 and TANK B number 2.
                       Field(frm, "numHoseNo").Text = If(strTank = "TANK A", "1", "2")
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' A hose is found by the code of the tank it is on.
                   Find(tbMain, "TANK B")
                   Assert.Equal("2", Field(frm, "numHoseNo").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "numHoseNo").Text = "3"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "TANK A")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' The join through TankID shows the hose keeps its tank's ID; only TANK B's
                   ' hose, renumbered from 2 to 3, remains.
                   Assert.Equal(New String() {"TANK B|3"}, Rows("SELECT TankCode, HoseNo FROM HoseCodeTable INNER JOIN TankCodeTable ON HoseCodeTable.TankID = TankCodeTable.TankID"))
               End Sub)

        Dim strPrinted As String = PrintList(New FWReportForms.frmMasterTableReports, "Hose Code List")
        Assert.Contains("TANK B", Listed(strPrinted))
        Assert.DoesNotContain("TANK A", Listed(strPrinted))
    End Sub

    <Fact>
    Public Sub ATankKeepsItsStockInTheInventoryRowOfItsPartAtItsLocation()
        ' Fluid type, location and part rows are seeded so the tank's three lookups have something
        ' to pick besides UNKNOWN.
        Execute("INSERT INTO TypeFluidCodeTable (TypeFluidCode) VALUES ('DIESEL')")
        Execute("INSERT INTO LocationCodeTable (SystemID, LocationCode) VALUES (1, 'YARD')")
        Execute("INSERT INTO PartCodeTable (PartCode, Description) VALUES ('FUEL-DSL', 'DIESEL FUEL')")
        ' The query reaches a tank's location and part only through its InventoryID, so a tank row
        ' has no location or part of its own; the inner joins drop any tank without an inventory
        ' row.
        Const strTanks As String = "SELECT TankCode, TankCodeTable.Active, TypeFluidCode, LocationCode, PartCode FROM TankCodeTable INNER JOIN TypeFluidCodeTable ON TankCodeTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID"
        RunJob(New TordaNo.frmTankCodeTable, "Tank Code Table",
               Sub(frm, tbMain)
                   ClickToolbar(tbMain, "cmdNew")
                   Field(frm, "txtTankCode").Text = "TANK 2"
                   Pick(frm, "lookTypeFluidCode", "DIESEL")
                   Pick(frm, "lookLocationCode", "YARD")
                   Pick(frm, "lookPartCode", "FUEL-DSL")
                   ClickToolbar(tbMain, "cmdSave")
                   ' Codes left blank are the UNKNOWN ones.
                   ClickToolbar(tbMain, "cmdNew")
                   ' TANK 1 is saved with only its code typed.
                   Field(frm, "txtTankCode").Text = "TANK 1"
                   ClickToolbar(tbMain, "cmdSave")
                   ' Both new tanks are active; TANK 1 reaches UNKNOWN fluid type, location and
                   ' part through an inventory row, as the inner joins require.
                   Assert.Equal(New String() {"TANK 1|True|UNKNOWN|UNKNOWN|UNKNOWN", "TANK 2|True|DIESEL|YARD|FUEL-DSL", "UNKNOWN|True|UNKNOWN|UNKNOWN|UNKNOWN"}, Rows(strTanks))

                   Find(tbMain, "TANK 2")
                   ' Reloading TANK 2 fills the description of the part it was saved with.
                   Assert.Equal("DIESEL FUEL", Field(frm, "txtDescription").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtTankCode").Text = "DIESEL TANK"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "TANK 1")
                   ClickToolbar(tbMain, "cmdDelete")
                   Assert.Equal(New String() {"DIESEL TANK|True|DIESEL|YARD|FUEL-DSL", "UNKNOWN|True|UNKNOWN|UNKNOWN|UNKNOWN"}, Rows(strTanks))
               End Sub)

        Dim strPrinted As String = PrintList(New FWReportForms.frmMasterTableReports, "Tank Code List")
        Assert.Contains("DIESEL TANK", Listed(strPrinted))
        Assert.DoesNotContain("TANK 1", Listed(strPrinted))
    End Sub

    <Fact>
    Public Sub WithoutTheInventoryModuleATankTakesNoPartOrLocation()
        ' With bHasInventory False only a new record is started and nothing is saved; the check is
        ' which lookups can be used.
        RunJob(New TordaNo.frmTankCodeTable, "Tank Code Table",
               Sub(frm, tbMain)
                   ClickToolbar(tbMain, "cmdNew")
                   Assert.True(Field(frm, "lookTypeFluidCode").Enabled)
                   Assert.False(Field(frm, "lookLocationCode").Enabled)
                   Assert.False(Field(frm, "lookPartCode").Enabled)
               End Sub, bHasInventory:=False)
    End Sub

    <Fact>
    Public Sub ARetreadTakesTheMilesOfItsTire()
        ' Two tires with different ActualMiles, 42000 and 18000, so the miles a retread takes show
        ' which tire it came from.
        Execute("INSERT INTO TireInventoryTable (SystemID, TireCode, ActualMiles) VALUES (1, 'T-100', 42000)")
        Execute("INSERT INTO TireInventoryTable (SystemID, TireCode, ActualMiles) VALUES (1, 'T-200', 18000)")
        Execute("INSERT INTO VendorCodeTable (VendorCode) VALUES ('RETREADS INC')")
        Execute("INSERT INTO VendorCodeTable (VendorCode) VALUES ('TREADCO')")
        RunJob(New TordaNo.frmTireRetreadTable, "Tire Retread Table",
               Sub(frm, tbMain)
                   ' Each entry is tire, vendor and invoice; both retreads get the same date and a
                   ' cost of 120.
                   For Each strRetread As String() In New String()() {New String() {"T-100", "RETREADS INC", "INV-1"}, New String() {"T-200", "TREADCO", "INV-2"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookTireCode", strRetread(0))
                       Pick(frm, "lookVendor", strRetread(1))
                       Field(frm, "dRetreadDate").Text = "3/15/2024"
                       Field(frm, "numRetreadCost").Text = "120"
                       Field(frm, "txtRetreadInvoice").Text = strRetread(2)
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' The second argument of Find chooses the field searched; searching the vendor
                   ' TREADCO must bring up the retread of T-200.
                   Find(tbMain, "TREADCO", "VENDOR CODE")
                   Assert.Equal("T-200", Field(frm, "lookTireCode").Text)
                   Find(tbMain, "T-100", "TIRE CODE")
                   Assert.Equal("RETREADS INC", Field(frm, "lookVendor").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   ' T-100's retread cost goes from 120 to 135.
                   Field(frm, "numRetreadCost").Text = "135"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "T-200")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' RetreadMiles reads 42000, the ActualMiles of T-100, though no miles were
                   ' typed on the form; the date has no time of day, so Rows prints it in the
                   ' date-only form.
                   Assert.Equal(New String() {"T-100|RETREADS INC|135|42000|INV-1|03/15/2024"}, Rows("SELECT TireCode, VendorCode, TireRetreadTable.RetreadCost, RetreadMiles, RetreadInvoice, RetreadDate FROM TireRetreadTable INNER JOIN TireInventoryTable ON TireRetreadTable.TireID = TireInventoryTable.TireID INNER JOIN VendorCodeTable ON TireRetreadTable.VendorID = VendorCodeTable.VendorID"))
               End Sub)

        ' The tire inventory report form offers several reports; setUp picks the retread report in
        ' cmbTypeReport after the form is shown and before it prints.
        Dim strPrinted As String = PrintList(New FWReportForms.frmTireInventoryReports, "Tire Inventory Reports",
                                             Sub(frmReports) CType(Field(frmReports, "cmbTypeReport"), ComboBox).SelectedItem = "TIRE RETREAD REPORT")
        ' The report title is checked against the whole print, not against Listed.
        Assert.Contains("TIRE RETREAD REPORT", strPrinted)
        Assert.Contains("T-100", Listed(strPrinted))
        Assert.DoesNotContain("T-200", Listed(strPrinted))
    End Sub

    <Fact>
    Public Sub AnInspectionIsFoundByItsUnitAndByItsEmployee()
        ' Units and employees are seeded so the inspection's two lookups can pick them.
        Execute("INSERT INTO UnitMasterTable (SystemID, UnitCode) VALUES (1, 'TRUCK 1')")
        Execute("INSERT INTO UnitMasterTable (SystemID, UnitCode) VALUES (1, 'TRUCK 2')")
        Execute("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, 'SMITH')")
        Execute("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, 'JONES')")
        RunJob(New TordaNo.frmPreTripInspectionTable, "Pre Trip Inspection Table",
               Sub(frm, tbMain)
                   ' Each entry is unit, employee and time; only SMITH's inspection is marked as
                   ' passed.
                   For Each strInspection As String() In New String()() {New String() {"TRUCK 1", "SMITH", "7:30 AM"}, New String() {"TRUCK 2", "JONES", "8:15 AM"}}
                       ClickToolbar(tbMain, "cmdNew")
                       Pick(frm, "lookUnit", strInspection(0))
                       Pick(frm, "lookEmployee", strInspection(1))
                       ' Date and time are typed into separate boxes but are stored in the one
                       ' InspectionDateTime column.
                       Field(frm, "dInspectionDate").Text = "3/15/2024"
                       Field(frm, "tInspectionTime").Text = strInspection(2)
                       CType(Field(frm, "chkPassedInspection"), CheckBox).Checked = strInspection(1) = "SMITH"
                       ClickToolbar(tbMain, "cmdSave")
                   Next
                   ' Searching the employee field for SMITH must bring up TRUCK 1's inspection.
                   Find(tbMain, "SMITH", "EMPLOYEE ID")
                   Assert.Equal("TRUCK 1", Field(frm, "lookUnit").Text)
                   Find(tbMain, "TRUCK 2", "UNIT ID")
                   Assert.Equal("JONES", Field(frm, "lookEmployee").Text)
                   ClickToolbar(tbMain, "cmdEdit")
                   Field(frm, "txtComments").Text = "BRAKE LIGHT OUT"
                   ClickToolbar(tbMain, "cmdSave")
                   Find(tbMain, "TRUCK 1")
                   ClickToolbar(tbMain, "cmdDelete")
                   ' The stored date carries the typed time, so Rows prints it with hours, minutes
                   ' and seconds, e.g. 8:15 AM as 08:15:00; JONES's inspection reads False and
                   ' keeps the comment added in edit mode.
                   Assert.Equal(New String() {"TRUCK 2|JONES|03/15/2024 08:15:00|False|BRAKE LIGHT OUT"}, Rows("SELECT UnitCode, EmployeeCode, InspectionDateTime, PassedInspection, Comments FROM PreTripInspectionTable INNER JOIN UnitMasterTable ON PreTripInspectionTable.UnitID = UnitMasterTable.UnitID INNER JOIN EmployeeMasterTable ON PreTripInspectionTable.EmployeeID = EmployeeMasterTable.EmployeeID"))
               End Sub)

        Dim strPrinted As String = PrintList(New FWReportForms.frmPreTripInspectionReports, "Pre Trip Inspection List")
        Assert.Contains("TRUCK 2", Listed(strPrinted))
        Assert.DoesNotContain("TRUCK 1", Listed(strPrinted))
    End Sub

    ''' <summary>
    ''' Opens the form as CreateForm does, runs the job on it while the modal windows it raises are
    ''' answered Yes (or strAnswer), closes it, and returns what those windows said; unless told otherwise, the
    ''' delete question must be the only one.
    ''' </summary>
    Friend Function RunJob(ByVal frm As TordaNo.frmStandard, ByVal strMenu As String, ByVal jobSteps As Action(Of TordaNo.frmStandard, FWControls.FWToolbar), Optional ByVal bOnlyDeleteQuestion As Boolean = True, Optional ByVal bHasInventory As Boolean = True, Optional ByVal strAnswer As String = "Yes") As List(Of String)
        ' Starts empty; OpenForm receives it, and the Finally closes whatever form it holds then.
        Dim frmParent As Form = Nothing
        ' The watcher's timer starts when it is built, so windows raised while the form opens are
        ' answered too; leaving the Using stops it.
        Using dlgAnswers As New DialogAnswers(strAnswer)
            Try
                OpenForm(cn, frm, strMenu, frmParent, bHasInventory)
                jobSteps(frm, frm.FormToolBar)
            Finally
                ' Closing the parent in Finally means a failed assertion inside the job still
                ' leaves no form open for the next test.
                frmParent.Close()
            End Try
            ' Checked only after the form has closed, so windows raised while closing count too;
            ' Assert.All passes on an empty list, so a job that raises no window passes.
            If bOnlyDeleteQuestion Then Assert.All(dlgAnswers.Shown, Sub(strShown) Assert.Equal("Do you want to delete the current record?", strShown))
            Return dlgAnswers.Shown
        End Using
    End Function

    ''' <summary>
    ''' Opens a list report as frmMain.CreateReportForm does, lets setUp choose on it, prints it
    ''' through its toolbar into the Crystal Reports stand-in's print folder and returns the print.
    ''' </summary>
    Friend Function PrintList(ByVal frmReports As FWReportForms.frmRptStandard, ByVal strName As String, Optional ByVal setUp As Action(Of Form) = Nothing) As String
        ' An MDI container because the report form is made its MDI child below.
        Dim frmParent As New Form With {.IsMdiContainer = True}
        ' A new GUID names a fresh folder on each call, so a print left by an earlier call cannot
        ' be read.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        ' The folder is handed over through this environment variable, which the Finally clears
        ' again.
        Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
        ' Windows would be answered OK, but the Assert.Empty below fails the test if any window
        ' appears while printing.
        Using dlgAnswers As New DialogAnswers("OK")
            Try
                frmParent.Show()
                ' InitializeForm gets the connection and default company before the other
                ' properties are set and before the form is shown.
                frmReports.InitializeForm(cn, FWShared.conDefaultCompany)
                frmReports.HasTracker = False
                frmReports.SystemID = 1
                frmReports.Name = strName
                frmReports.MdiParent = frmParent
                frmReports.SecurityID = 0
                frmReports.HelpPath = Space(0)
                frmReports.Show()
                ' setUp runs after Show, so the form's controls exist and are filled when it
                ' chooses on them.
                If setUp IsNot Nothing Then setUp(frmReports)
                ClickToolbar(frmReports.FormToolBar, "cmdPrint")
                frmReports.Close()
            Finally
                frmParent.Close()
                Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
            End Try
            Assert.Empty(dlgAnswers.Shown)
        End Using
        ' Single throws unless exactly one file was written, so a missing print or an extra one
        ' fails here.
        Dim strPrinted As String = File.ReadAllText(Directory.GetFiles(strFolder).Single())
        ' The folder and its print are removed once the text has been read.
        Directory.Delete(strFolder, True)
        Return strPrinted
    End Function

    ''' <summary>The values in the rows of a print (the lines whose fields are split by tabs).</summary>
    Friend Shared Function Listed(ByVal strPrinted As String) As String()
        ' Splitting on both CR and LF turns each CRLF into an extra empty line, which has no tab
        ' and drops out; e.g. "A" Tab "B" CRLF "C" gives only {"A", "B"}, since the line "C" has
        ' no tab.
        Return (From strLine In strPrinted.Split(New Char() {ControlChars.Cr, ControlChars.Lf}) Where strLine.Contains(ControlChars.Tab) From strValue In strLine.Split(ControlChars.Tab) Select strValue).ToArray()
    End Function

    Friend Sub Execute(ByVal strSQL As String)
        If cn.State <> ConnectionState.Open Then cn.Open()
        ' Runs a statement that returns no rows, used to seed the rows the forms link to.
        Call New SqlCommand(strSQL, cn).ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The rows of a query, sorted, each its columns joined by "|" (money without trailing zeros,
    ''' dates as MM/dd/yyyy, with the time when there is one). Closing a form closes the connection it was given, so it is opened
    ''' again here.
    ''' </summary>
    Friend Function Rows(ByVal strSQL As String) As String()
        Dim colRows As New List(Of String)
        If cn.State <> ConnectionState.Open Then cn.Open()
        Using rdr As SqlDataReader = New SqlCommand(strSQL, cn).ExecuteReader()
            While rdr.Read()
                Dim colValues As New List(Of String)
                For intColumn As Integer = 0 To rdr.FieldCount - 1
                    Dim objValue As Object = rdr(intColumn)
                    If TypeOf objValue Is Decimal Then
                        ' "0.####" drops trailing zeros and keeps at most four decimals, e.g.
                        ' 135.0000 prints as 135 and 0.2500 as 0.25.
                        colValues.Add(CDec(objValue).ToString("0.####", Globalization.CultureInfo.InvariantCulture))
                    ElseIf TypeOf objValue Is Date Then
                        ' A value at exactly midnight prints as a date alone; any other time adds
                        ' HH:mm:ss in 24-hour form.
                        colValues.Add(CDate(objValue).ToString(If(CDate(objValue).TimeOfDay.Ticks = 0, "MM/dd/yyyy", "MM/dd/yyyy HH:mm:ss"), Globalization.CultureInfo.InvariantCulture))
                    Else
                        ' Bits print as True or False, and a database null as an empty string.
                        colValues.Add(Convert.ToString(objValue, Globalization.CultureInfo.InvariantCulture))
                    End If
                Next
                colRows.Add(String.Join("|", colValues))
            End While
        End Using
        ' Ordinal sorting compares character codes, so the order does not depend on the test
        ' machine's culture.
        colRows.Sort(StringComparer.Ordinal)
        Return colRows.ToArray()
    End Function

    ''' <summary>
    ''' Answers the modal windows a job opens while it runs (the delete question, a refusal, an error
    ''' window): presses the button that reads the answer where there is one, else closes the
    ''' window, and keeps what each one said.
    ''' </summary>
    Friend NotInheritable Class DialogAnswers
        Implements IDisposable

        ''' <summary>
        ''' A Windows Forms timer ticks through the message loop, which a modal window keeps
        ''' running, so it can answer a window while the call that opened it has not returned.
        ''' </summary>
        Private WithEvents tmrWatch As New Timer With {.Interval = 200}
        Private ReadOnly strAnswer As String
        ''' <summary>
        ''' Forms seen on one tick; the list is never cleared, so a form is answered on every tick
        ''' after its first while it stays open and modal.
        ''' </summary>
        Private ReadOnly colSeen As New List(Of Form)
        ''' <summary>
        ''' The text of each answered window, in the order they were answered.
        ''' </summary>
        Public ReadOnly Shown As New List(Of String)

        Public Sub New(ByVal strAnswer As String)
            Me.strAnswer = strAnswer
            tmrWatch.Start()
        End Sub

        Private Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWatch.Tick
            ' ToList copies the open modal forms first, because answering a window closes it and
            ' changes Application.OpenForms during the loop.
            For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                ' A window is answered from the tick after the one that first sees it, so that a
                ' test's own quicker timer meets the window it fills in first.
                If Not colSeen.Contains(frmOpen) Then
                    colSeen.Add(frmOpen)
                    Continue For
                End If
                ' The controls are gathered once and serve both for the window's text and for
                ' finding the answer button.
                Dim colControls As List(Of Control) = SharedTests.AllControls(frmOpen)
                ' A message box draws its text; its form keeps it in a field.
                Dim fiText As Reflection.FieldInfo = frmOpen.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                ' When the form has the msgbox_text field it is a message box and its text is read
                ' from there; any other window is recorded as its title, ": " and the texts of all
                ' its controls joined by spaces.
                If fiText IsNot Nothing Then
                    Shown.Add(CStr(fiText.GetValue(frmOpen)))
                Else
                    Shown.Add(frmOpen.Text & ": " & String.Join(" ", (From c As Control In colControls Select c.Text).ToArray()))
                End If
                ' Ampersands are removed so a caption like "&Yes" matches "Yes"; the first
                ' matching button wins.
                Dim btnAnswer As Button = colControls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = strAnswer)
                If btnAnswer IsNot Nothing Then
                    btnAnswer.PerformClick()
                Else
                    ' With no button reading the answer, the window is closed instead, e.g. an
                    ' OK-only message box when the answer is Yes.
                    frmOpen.Close()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Stops the timer so no window is answered after the job; the Shown list stays readable
        ''' after disposal.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            tmrWatch.Stop()
            tmrWatch.Dispose()
        End Sub
    End Class
End Class
