Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' The repair order and maintenance jobs of NorbeVan (013 frmRepairOrder with frmROClose,
''' frmCheckTicklers and frmDuePMs, frmMaintenanceHistory, frmVendorHistory, frmRepairCodeTable,
''' frmPMGroupScheduleTable) opened as frmMain.CreateForm opens them and driven through their own
''' controls, with the rules they rest on: the order's totals and tax, stock on repair order parts,
''' what closing does to the unit and its PM schedules, and when a PM is due.
''' </summary>
Public Class RepairOrderJobTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' The one connection the class works through, taken from the xUnit class fixture, so every
    ''' fact here sees the same database and the rows the other facts left in it. The repair order
    ''' screens are opened on it, and the Scalar and Row helpers query through it.
    ''' </summary>
    Private ReadOnly cn As SqlConnection
    ''' <summary>
    ''' Built over the same fixture; it is used only for its PrintList, which prints the code table
    ''' lists and the repair order reports.
    ''' </summary>
    Private ReadOnly codetables As CodeTableFormTests

    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
        codetables = New CodeTableFormTests(db)
    End Sub

    <Fact>
    Public Sub ARepairOrderTakesLaborPartsAndVendorWorkAndTotalsThem()
        ' TRUCK 10 gets LastOdometer 10000 and the STATE tax code from NewUnit. The order copies
        ' both of these.
        Dim intUnit As Integer = NewUnit("TRUCK 10", 10000)
        NewRow("RepairCodeTable", "RepairCode", "BRAKE JOB")
        NewRow("RepairCodeTable", "RepairCode", "TOWING")
        ' The mechanic's ROBillingRate of 40 is the rate his labor line takes when he is picked on
        ' the labor panel.
        Scalar("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode, ROBillingRate) VALUES (1, 'MECH 1', 40)")
        ' The vendor's LaborTaxRate of 0.05 is applied to his work on an outside repair line.
        NewRow("VendorCodeTable", "VendorCode", "ACME TOW", "LaborTaxRate", 0.05)
        ' Ten pads at a cost of 20.00 each, stocked at MAIN SHOP, the same location the unit and
        ' so the order are at.
        Dim intInventory As Integer = NewStock("PAD", 10, 20)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenRepairOrders(frmParent)
        Try
            ' Every message box the steps raise is answered OK. The text they showed comes back
            ' and must be Nothing below, and it is passed as the assertion's message so a failure
            ' shows what appeared.
            Dim strShown As String = Answered("OK",
                Sub()
                    ' An order for the unit: its location, tax code and meters come from the unit.
                    Click(frm, "cmdNew")
                    Enter(frm, "lookUnitCode", "TRUCK 10")
                    ' The location is filled from the unit's LocationID when the unit lookup is
                    ' validated, so it must be read after Enter has let the form process the
                    ' change.
                    Assert.Equal("MAIN SHOP", Field(frm, "lookLocation").Text)
                    Click(frm, "cmdSave")

                    ' An inside repair with 15.00 of other charges; the mechanic's rate is his
                    ' billing rate: 2.5 h x 40.00.
                    Panel(frm, "btnRepairCodes")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookRepairCode", "BRAKE JOB")
                    Enter(frm, "numDetailOther", "15")
                    Click(frm, "cmdSave")
                    Panel(frm, "btnLaborVendor")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookMechanicVendor", "MECH 1")
                    Enter(frm, "numLaborTime", "2.5")
                    ' The labor total is worked as the lookup's billing rate times the hours: 2.5
                    ' × 40.00 = 100.00.
                    Assert.Equal(100D, Number(frm, "numLaborTotal"))
                    Click(frm, "cmdSave")

                    ' Four pads from stock at 20.00, taxed at the order's tax code (6%): 84.80.
                    Panel(frm, "btnPartInfo")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookPartCode", "PAD")
                    ' The stock on hand at the order's location is shown before any line is saved:
                    ' all ten pads.
                    Assert.Equal(10D, Number(frm, "numQtyOnHand"))
                    Enter(frm, "numPartQty", "4")
                    ' The 6% is STATE's TaxPartsRate, which the order took from the unit. Stock
                    ' parts are taxed because NewUnit turned on TaxInventory: 4 × 20.00 = 80.00
                    ' plus 4.80 tax.
                    Assert.Equal(84.8D, Number(frm, "numPartTotal"))
                    Click(frm, "cmdSave")

                    ' An outside repair: the vendor's work, taxed at his labor rate (5%): 315.00.
                    Panel(frm, "btnRepairCodes")
                    Click(frm, "cmdNew")
                    ' Unchecking inside repair makes this line an outside one. That is why its
                    ' labor panel takes a vendor rather than a mechanic and taxes at the vendor's
                    ' labor rate.
                    CType(Field(frm, "chkInsideRepair"), CheckBox).Checked = False
                    Enter(frm, "lookRepairCode", "TOWING")
                    Click(frm, "cmdSave")
                    Panel(frm, "btnLaborVendor")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookMechanicVendor", "ACME TOW")
                    Enter(frm, "numLaborTime", "300")
                    ' The vendor's work is the time field as an amount plus 5%: 300.00 + 15.00 =
                    ' 315.00.
                    Assert.Equal(315D, Number(frm, "numLaborTotal"))
                    Click(frm, "cmdSave")
                    Panel(frm, "btnGeneralInfo")
                End Sub)
            Assert.True(strShown Is Nothing, strShown)
            ' The header sums labor over both lines, the mechanic's 100.00 and the vendor's
            ' 315.00. Outside work is counted as labor, not as other.
            Assert.Equal(415D, Number(frm, "numROLabor"))
            Assert.Equal(84.8D, Number(frm, "numROParts"))
            Assert.Equal(15D, Number(frm, "numROOther"))
            ' The order total is labor plus parts plus other: 415 + 84.80 + 15 = 514.80.
            Assert.Equal(514.8D, Number(frm, "numROTotal"))
            ' The saved header carries the same sums. Row prints decimals without trailing zeros,
            ' so 84.80 reads 84.8, and the Odometer is the unit's 10000 copied when the order was
            ' made.
            Assert.Equal("OPEN|415|84.8|15|10000", Row("SELECT Status, ROLabor, ROParts, ROOther, Odometer FROM ROHeaderTable WHERE UnitID = @p0", intUnit))
            ' Saving the part line already took the four pads out of stock: 10 − 4 = 6. Nothing
            ' had to be closed for that.
            Assert.Equal("6", Row("SELECT QtyOnHand FROM InventoryMasterTable WHERE InventoryID = @p0", intInventory))
            ' Printed from the screen: the order with its repairs.
            Dim strPrinted As String = ReportTests.Printed(Sub() Click(frm, "cmdPrint"))
            Assert.Contains("TRUCK 10", strPrinted)
            ' The print is read back through its tab-split columns. Distinct and sorting let the
            ' check hold however many printed rows each repair line has and in whatever order they
            ' come.
            Assert.Equal(New String() {"BRAKE JOB", "TOWING"}, PrintedColumn(strPrinted, "RepairCode").Distinct().OrderBy(Function(strCode) strCode).ToArray())
        Finally
            ' frmParent is set through OpenRepairOrders' ByRef argument. Closing it in Finally
            ' takes the screen down even when an assertion above failed.
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ASavedOrdersLinesAreWorkedOneByOne()
        NewUnit("TRUCK 15", 1000)
        Dim intBrakes As Integer = NewRow("RepairCodeTable", "RepairCode", "BRAKE JOB 15")
        ' An employee without ROBillingRate, because these labor rows are inserted directly with
        ' their own RORate.
        Dim intMechanicA As Integer = CInt(Scalar("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, 'MECH A 15'); SELECT @@IDENTITY"))
        Dim intMechanicB As Integer = CInt(Scalar("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, 'MECH B 15'); SELECT @@IDENTITY"))
        Dim intVendor As Integer = NewRow("VendorCodeTable", "VendorCode", "TOWER 15")
        ' A saved order: the brakes by two mechanics at 40.00 (1 h and 2 h) with a 10.00 part, a
        ' tow of 100.00 and an alignment of 80.00 by a vendor. Its vendor lines come first.
        Dim intOrder As Integer = NewOrder("TRUCK 15", "OPEN")
        Dim intLine As Integer = NewLine(intOrder, intBrakes, True)
        ' Two labor rows on the brakes line, both at 40.00: 40 + 80 = 120 before the second
        ' mechanic's time is edited. @p3 is the same date for both rows.
        Scalar("INSERT INTO ROLaborTable (RODetailID, EmployeeID, RORate, ROTime, LaborDate) VALUES (@p0, @p1, 40, 1, @p3), (@p0, @p2, 40, 2, @p3)", intLine, intMechanicA, intMechanicB, Today)
        ' One outside shoe at 10.00 with no tax or freight columns given. It becomes the order's
        ' 10.00 of parts.
        Scalar("INSERT INTO ROOutsidePartsTable (RODetailID, PartID, VendorID, ROQty, ROCost, PartDate) VALUES (@p0, @p1, @p2, 1, 10, @p3)", intLine, NewRow("PartCodeTable", "PartCode", "SHOE 15"), intVendor, Today)
        ' NewLine runs inside the argument list, so the tow's outside line is made and gets its
        ' vendor row in one statement. ROVendorTax 0 leaves the amount at 100.
        Scalar("INSERT INTO ROVendorTable (RODetailID, VendorID, VendorAmount, ROVendorTax, VendorDate) VALUES (@p0, @p1, 100, 0, @p2)", NewLine(intOrder, NewRow("RepairCodeTable", "RepairCode", "TOWING 15"), False), intVendor, Today)
        Scalar("INSERT INTO ROVendorTable (RODetailID, VendorID, VendorAmount, ROVendorTax, VendorDate) VALUES (@p0, @p1, 80, 0, @p2)", NewLine(intOrder, NewRow("RepairCodeTable", "RepairCode", "ALIGNMENT 15"), False), intVendor, Today)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenRepairOrders(frmParent)
        Try
            Dim strShown As String = Answered("OK",
                Sub()
                    ' The order is found through the toolbar's RO NUMBER search, with the order ID
                    ' given as text.
                    Find(frm.FormToolBar, CStr(intOrder), "RO NUMBER")
                    Panel(frm, "btnRepairCodes")
                    Dim dgLines As DataGrid = CType(Field(frm, "dgRepairCodes"), DataGrid)
                    ' The second line: the tow, with its vendor and no parts.
                    dgLines.CurrentRowIndex = 1
                    Panel(frm, "btnLaborVendor")
                    ' The tow's panel shows only the vendor's 100 and no mechanics, so the panel
                    ' follows the chosen line and not the line last loaded.
                    Assert.Equal(New String() {"TOWER 15|100"}, GridRows(frm, "dgLaborVendor", "VendorCode", "VendorAmount"))
                    Panel(frm, "btnPartInfo")
                    ' The tow has no parts, so the grid must be empty and not still hold the shoe
                    ' of another line.
                    Assert.Empty(GridRows(frm, "dgParts", "PartCode"))
                    ' Back by the order's header, which reads its lines again: the third line, the
                    ' brakes; the second mechanic's time becomes 3 h.
                    Panel(frm, "btnGeneralInfo")
                    Panel(frm, "btnRepairCodes")
                    ' dgLines is the same grid control as before; after the header reloaded the
                    ' lines, row 2 is the brakes.
                    dgLines.CurrentRowIndex = 2
                    Panel(frm, "btnPartInfo")
                    Assert.Equal(New String() {"SHOE 15"}, GridRows(frm, "dgParts", "PartCode"))
                    Panel(frm, "btnLaborVendor")
                    Assert.Equal(New String() {"MECH A 15|1", "MECH B 15|2"}, GridRows(frm, "dgLaborVendor", "EmployeeCode", "ROTime"))
                    ' Row 1 of the labor grid is mechanic B, by the order of rows asserted just
                    ' above. Only his row is edited.
                    CType(Field(frm, "dgLaborVendor"), DataGrid).CurrentRowIndex = 1
                    Click(frm, "cmdEdit")
                    Enter(frm, "numLaborTime", "3")
                    Click(frm, "cmdSave")
                    Panel(frm, "btnGeneralInfo")
                End Sub)
            Assert.True(strShown Is Nothing, strShown)
            ' After the edit the mechanics come to 1 × 40 + 3 × 40 = 160, and the vendors to 100 +
            ' 80 = 180, which gives 340.
            Assert.Equal(340D, Number(frm, "numROLabor"))
            ' The subquery reads mechanic A's time and the outer query reads B's, so one row shows
            ' A kept at 1 and B changed to 3. Both employees are new, so each has just the one
            ' labor row.
            Assert.Equal("1|3", Row("SELECT (SELECT ROTime FROM ROLaborTable WHERE EmployeeID = @p0), ROTime FROM ROLaborTable WHERE EmployeeID = @p1", intMechanicA, intMechanicB))
            ' The saved header agrees with the screen: labor 340, and parts 10 from the single
            ' shoe at 1 × 10.00.
            Assert.Equal("340|10", Row("SELECT ROLabor, ROParts FROM ROHeaderTable WHERE ROHeaderID = @p0", intOrder))
        Finally
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ALineWhoseSaveCannotBeginShowsWhy()
        NewUnit("TRUCK 16", 1000)
        Scalar("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode, ROBillingRate) VALUES (1, 'MECH 16', 40)")
        Dim intOrder As Integer = NewOrder("TRUCK 16", "OPEN")
        Dim intLine As Integer = NewLine(intOrder, NewRow("RepairCodeTable", "RepairCode", "BRAKE JOB 16"), True)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenRepairOrders(frmParent)
        ' Held outside the lambda so Finally can roll it back whether or not the save threw.
        Dim tranHeld As SqlTransaction = Nothing
        Try
            ' A transaction still open on the connection: the labor line's save cannot begin its own.
            Dim strShown As String = Answered("OK",
                Sub()
                    Find(frm.FormToolBar, CStr(intOrder), "RO NUMBER")
                    Panel(frm, "btnRepairCodes")
                    Panel(frm, "btnLaborVendor")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookMechanicVendor", "MECH 16")
                    Enter(frm, "numLaborTime", "2")
                    ' This begins a transaction on the shared connection just before the save.
                    ' SqlClient refuses a second BeginTransaction on a connection that already has
                    ' one open, and that refusal is the message expected below.
                    tranHeld = cn.BeginTransaction()
                    Click(frm, "cmdSave")
                End Sub)
            ' The refusal must reach the user as a message, and the shown text must carry no
            ' NullReferenceException.
            Assert.True(strShown IsNot Nothing AndAlso strShown.Contains("SqlConnection does not support parallel transactions") AndAlso Not strShown.Contains("NullReferenceException"), strShown)
        Finally
            ' Rollback comes first because a SqlCommand run without the transaction on a
            ' connection that has one pending is refused by SqlClient. Without it the count query
            ' after the block could not run.
            If tranHeld IsNot Nothing Then tranHeld.Rollback()
            frmParent.Close()
        End Try
        ' A count of 0 shows the labor line's save left no row behind.
        Assert.Equal("0", Row("SELECT COUNT(*) FROM ROLaborTable WHERE RODetailID = @p0", intLine))
    End Sub

    <Fact>
    Public Sub PartsAreTaxedAtTheUnitsRateWhereTheCompanySaysSoAndOutsidePartsAtTheVendorsWithFreight()
        NewUnit("TRUCK 12", 100)
        ' CITY 12 taxes parts at 2%, which would make 0.40 on a 20.00 pad. The 1.20 expected below
        ' shows the unit's STATE rate wins instead.
        NewRow("TaxCodeTable", "TaxCode", "CITY 12", "TaxPartsRate", 0.02)
        NewRow("RepairCodeTable", "RepairCode", "BRAKE JOB 12")
        ' This vendor's PartsTaxRate of 7% is what the outside hoses are taxed at.
        NewRow("VendorCodeTable", "VendorCode", "PARTS CO 12", "PartsTaxRate", 0.07)
        NewRow("PartCodeTable", "PartCode", "HOSE 12")
        NewStock("PAD 12", 5, 20)
        ' With UseUnitTaxRate on, stock parts take the unit's tax code rather than the order's. It
        ' is set back in Finally because the database is shared by every fact of the class.
        Scalar("UPDATE SystemControlTable SET UseUnitTaxRate = 1")
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenRepairOrders(frmParent)
        Try
            Dim strShown As String = Answered("OK",
                Sub()
                    ' The order is taxed by the city's code, the unit by the state's (6%).
                    Click(frm, "cmdNew")
                    Enter(frm, "lookUnitCode", "TRUCK 12")
                    ' The order's tax code is changed away from the unit's STATE so the two rates
                    ' differ.
                    Enter(frm, "lookTaxCode", "CITY 12")
                    Click(frm, "cmdSave")
                    Panel(frm, "btnRepairCodes")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookRepairCode", "BRAKE JOB 12")
                    Click(frm, "cmdSave")
                    ' A pad from stock at the unit's rate: 20.00 + 1.20.
                    Panel(frm, "btnPartInfo")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookPartCode", "PAD 12")
                    Enter(frm, "numPartQty", "1")
                    ' The tax on the pad is 20.00 × 6% = 1.20, where the order's own code would
                    ' have given 0.40.
                    Assert.Equal(1.2D, Number(frm, "numPartTax"))
                    Click(frm, "cmdSave")
                    ' Two hoses bought from a vendor at 10.00, his rate (7%) and 3.00 freight: 24.40.
                    Click(frm, "cmdNew")
                    Dim chkFromInventory As CheckBox = CType(Field(frm, "chkFromInventory"), CheckBox)
                    ' The protected OnClick is called by reflection so the box acts as if clicked.
                    ' CheckBox.OnClick toggles Checked and raises Click, which setting Checked
                    ' directly would not raise.
                    GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(chkFromInventory, New Object() {EventArgs.Empty})
                    ' The box starts checked for a new part line, so one click leaves it unchecked
                    ' and the line becomes an outside part with a vendor and cost.
                    Assert.False(chkFromInventory.Checked)
                    Enter(frm, "lookPartCode", "HOSE 12")
                    Enter(frm, "lookPartVendor", "PARTS CO 12")
                    Enter(frm, "numPartCost", "10")
                    Enter(frm, "numPartFreight", "3")
                    Enter(frm, "numPartQty", "2")
                    ' The hoses come to 2 × 10.00 = 20.00, plus 7% tax of 1.40, plus 3.00 freight,
                    ' for 24.40. The freight itself is not taxed.
                    Assert.Equal(24.4D, Number(frm, "numPartTotal"))
                    Click(frm, "cmdSave")
                    Panel(frm, "btnGeneralInfo")
                End Sub)
            Assert.True(strShown Is Nothing, strShown)
            ' Parts for the order are the pad's 21.20 plus the hoses' 24.40, which is 45.60.
            Assert.Equal(45.6D, Number(frm, "numROParts"))
            ' The stored row keeps the unit cost 10 with the quantity 2. ROTax is the line's whole
            ' 1.40, not tax per hose.
            Assert.Equal("2|10|1.4|3", Row("SELECT ROQty, ROCost, ROTax, ROFreight FROM ROOutsidePartsTable INNER JOIN PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID WHERE PartCode = 'HOSE 12'"))
        Finally
            ' Turned back off for the facts that follow on the shared database.
            Scalar("UPDATE SystemControlTable SET UseUnitTaxRate = 0")
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StockGoesDownByWhatAnOrderUsesAndComesBackWhenItsPartsOrTheOrderAreDeleted()
        NewUnit("TRUCK 20", 500)
        NewUnit("TRUCK 21", 700)
        NewRow("RepairCodeTable", "RepairCode", "OIL CHANGE")
        ' Ten filters at 5.00 each at MAIN SHOP. Stock reads the quantity back as text such as
        ' "7".
        Dim intInventory As Integer = NewStock("FILTER", 10, 5)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenRepairOrders(frmParent)
        Try
            ' Yes answers the delete confirmation raised inside the block.
            Dim strShown As String = Answered("Yes",
                Sub()
                    For Each strUnit As String In {"TRUCK 20", "TRUCK 21"}
                        Click(frm, "cmdNew")
                        Enter(frm, "lookUnitCode", strUnit)
                        ' Substring(6) drops the six characters "TRUCK ", so the alternate numbers
                        ' are A-20 and A-21.
                        Enter(frm, "txtAltRONumber", "A-" & strUnit.Substring(6))
                        Click(frm, "cmdSave")
                    Next
                    ' Three filters go on the order of TRUCK 21, found by its unit.
                    Find(frm.FormToolBar, "TRUCK 21", "UNIT ID")
                    Assert.Equal("A-21", Field(frm, "txtAltRONumber").Text)
                    Panel(frm, "btnRepairCodes")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookRepairCode", "OIL CHANGE")
                    Click(frm, "cmdSave")
                    Panel(frm, "btnPartInfo")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookPartCode", "FILTER")
                    Enter(frm, "numPartQty", "3")
                    Click(frm, "cmdSave")
                    ' Saving the line takes 3 filters from stock: 10 − 3 = 7.
                    Assert.Equal("7", Stock(intInventory))
                    ' Made five, the line takes two more; deleted, all five come back.
                    Click(frm, "cmdEdit")
                    Enter(frm, "numPartQty", "5")
                    Click(frm, "cmdSave")
                    ' The edit takes only the difference of 5 − 3 = 2, so stock falls from 7 to 5.
                    ' Taking all five again would have left 2.
                    Assert.Equal("5", Stock(intInventory))
                    Click(frm, "cmdDelete")
                    ' Deleting the line returns all of its five filters: 5 + 5 = 10.
                    Assert.Equal("10", Stock(intInventory))
                    Click(frm, "cmdNew")
                    Enter(frm, "lookPartCode", "FILTER")
                    Enter(frm, "numPartQty", "2")
                    Click(frm, "cmdSave")
                    ' A second line of two filters brings stock to 8. It stays on the order for
                    ' the whole-order delete further down.
                    Assert.Equal("8", Stock(intInventory))
                    Panel(frm, "btnGeneralInfo")
                End Sub)
            ' The confirmation must have been shown, with no error among the messages.
            Assert.True(strShown.Contains("Do you want to delete the current record?") AndAlso Not strShown.Contains("Error"), strShown)

            ' The other order, found by its number, takes the same alternate number: the code
            ' warns, and No keeps the order as it was.
            strShown = Answered("No",
                Sub()
                    ' Row gives the ID of the order whose alternate number is A-20 as text, which
                    ' is what the RO NUMBER search takes.
                    Find(frm.FormToolBar, Row("SELECT ROHeaderID FROM ROHeaderTable WHERE AlternateRONumber = 'A-20'"), "RO NUMBER")
                    Click(frm, "cmdEdit")
                    Enter(frm, "txtAltRONumber", "A-21")
                    Click(frm, "cmdSave")
                End Sub)
            ' The duplicate is found at save time and named as a warning. No declines saving it,
            ' so the form stays in edit.
            Assert.Contains("This Alternate RO Number has already been entered on RO Number", strShown)
            ' Undo leaves edit mode and drops the typed A-21, so the later searches start from a
            ' settled record.
            Click(frm, "cmdUndo")
            ' MIN and MAX over the two alternate numbers show both orders unchanged.
            Assert.Equal("A-20|A-21", Row("SELECT MIN(AlternateRONumber), MAX(AlternateRONumber) FROM ROHeaderTable WHERE AlternateRONumber LIKE 'A-%'"))

            ' Deleting the order of TRUCK 21 puts its two filters back and takes its lines with it.
            strShown = Answered("Yes",
                Sub()
                    ' The same order can also be found by its alternate number.
                    Find(frm.FormToolBar, "A-21", "ALT. RO NUMBER")
                    Click(frm, "cmdDelete")
                End Sub)
            ' The order's remaining two filters go back when the whole order is deleted: 8 + 2 =
            ' 10.
            Assert.Equal("10", Stock(intInventory))
            ' The two counts prove the OIL CHANGE line and its part rows went with the order, and
            ' A-20 is the only alternate number left.
            Assert.Equal("A-20|0|0", Row("SELECT MIN(AlternateRONumber), (SELECT COUNT(*) FROM RODetailTable INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID WHERE RepairCode = 'OIL CHANGE'), " &
                                         "(SELECT COUNT(*) FROM ROInventoryPartsTable WHERE InventoryID = @p0) FROM ROHeaderTable WHERE AlternateRONumber LIKE 'A-%'", intInventory))

            ' The other order takes an oil change (a filter) and a brake job (four belts); the oil
            ' change, picked in the grid while the brake job is the line last saved, is deleted:
            ' its filter comes back and the belts stay out.
            Dim intBelt As Integer = NewStock("BELT", 10, 2)
            NewRow("RepairCodeTable", "RepairCode", "BRAKE JOB")
            ' The returned text is not checked here. Yes answers the line's delete confirmation.
            Answered("Yes",
                Sub()
                    Find(frm.FormToolBar, "A-20", "ALT. RO NUMBER")
                    ' Each entry is a repair code, the stock part for it and the quantity: one
                    ' filter and four belts.
                    For Each strLine As String() In {New String() {"OIL CHANGE", "FILTER", "1"}, New String() {"BRAKE JOB", "BELT", "4"}}
                        Panel(frm, "btnRepairCodes")
                        Click(frm, "cmdNew")
                        Enter(frm, "lookRepairCode", strLine(0))
                        Click(frm, "cmdSave")
                        Panel(frm, "btnPartInfo")
                        Click(frm, "cmdNew")
                        Enter(frm, "lookPartCode", strLine(1))
                        Enter(frm, "numPartQty", strLine(2))
                        Click(frm, "cmdSave")
                    Next
                    Panel(frm, "btnRepairCodes")
                    ' Row 0 is the oil change, while the brake job is the line last saved. The
                    ' delete must act on the grid's current line.
                    CType(Field(frm, "dgRepairCodes"), DataGrid).CurrentRowIndex = 0
                    Click(frm, "cmdDelete")
                End Sub)
            ' The filter is back (10 − 1 + 1 = 10) and the belts stay out (10 − 4 = 6). This shows
            ' only the chosen line's parts were returned.
            Assert.Equal("10|6", Stock(intInventory) & "|" & Stock(intBelt))
        Finally
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingAnOrderPostsItsMetersToTheUnitAndItsPMSchedulesAndReopeningTakesItsCostsBack()
        Dim intUnit As Integer = NewUnit("TRUCK 30", 20000)
        ' A last hour meter of 100 is what the order's 110 is measured from, which gives the 10
        ' hours posted below.
        Scalar("UPDATE UnitMasterTable SET LastHourMeter = 100 WHERE UnitID = @p0", intUnit)
        ' Three PMs done on the order: a floating one, a regular one (its next service counted on
        ' from the last one due, miles and days) and a one-time one; a fourth is not on the order.
        Dim intFloating As Integer = NewSchedule(intUnit, "PM-A", "EACH", "FLOATING", 5000, 14000, 0)
        Dim intRegular As Integer = NewSchedule(intUnit, "PM-B", "EACH", "REGULAR", 5000, 15000, 90)
        Dim intOnce As Integer = NewSchedule(intUnit, "PM-C", "AT", "FLOATING", 25000, 0, 0)
        Dim intOther As Integer = NewSchedule(intUnit, "PM-D", "EACH", "FLOATING", 5000, 14000, 0)
        ' The order's meters, 21500 miles and 110 hours, are above the unit's 20000 and 100.
        ' Department, employee and system are fixed at 1.
        Dim intOrder As Integer = CInt(Scalar("INSERT INTO ROHeaderTable (SystemID, UnitID, Status, DepartmentID, LocationID, EmployeeID, TaxID, Odometer, HourMeter, DateScheduled) " &
                                              "SELECT 1, UnitID, 'OPEN', 1, LocationID, 1, TaxID, 21500, 110, '1/5/2026' FROM UnitMasterTable WHERE UnitID = @p0; SELECT @@IDENTITY", intUnit))
        For Each strRepair As String In {"PM-A", "PM-B", "PM-C"}
            ' Every line carries 25.00 of other and no labor or parts, so the closed order's other
            ' comes to 3 × 25 = 75. The repair codes are the ones NewSchedule made.
            Scalar("INSERT INTO RODetailTable (ROHeaderID, InsideRepair, LocationID, RepairID, AssemblyID, CostID, RODetailOther) " &
                   "SELECT @p0, 1, 1, RepairID, 1, 1, 25 FROM RepairCodeTable WHERE RepairCode = @p1", intOrder, strRepair)
        Next
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenRepairOrders(frmParent)
        Try
            ' Closed through the Close Repair Order window, as it comes up: CLOSED today.
            Dim strShown As String = Answered("Close RO",
                Sub()
                    Find(frm.FormToolBar, CStr(intOrder), "RO NUMBER")
                    Click(frm, "cmdSpecial")
                End Sub)
            Assert.True(strShown.StartsWith("Close Repair Order:") AndAlso Not strShown.Contains("Error"), strShown)
            ' The header's ROOther is worked out at close from the lines: 3 × 25 = 75. The insert
            ' gave it none.
            Assert.Equal("CLOSED|" & Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "|75",
                         Row("SELECT Status, DateCompleted, ROOther FROM ROHeaderTable WHERE ROHeaderID = @p0", intOrder))
            ' Closing moves the unit's last odometer and hour meter up to the order's readings.
            Assert.Equal("21500|110", Row("SELECT LastOdometer, LastHourMeter FROM UnitMasterTable WHERE UnitID = @p0", intUnit))
            Dim strToday As String = Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
            ' The floating PM restarts from the order: its last miles and hours are the order's
            ' meters and its last date is today.
            Assert.Equal("EACH|21500|110|" & strToday, Schedule(intFloating))
            ' The regular PM advances one interval from its last due point, 15000 + 5000 = 20000,
            ' not to the order's 21500. Its date moves 90 days on from its LastDate, and its hours
            ' stay 0.
            Assert.Equal("EACH|20000|0|04/01/2026", Schedule(intRegular))
            ' The AT PM is done once, so closing marks it INACTIVE while recording the meters and
            ' date it was done at.
            Assert.Equal("INACTIVE|21500|110|" & strToday, Schedule(intOnce))
            ' PM-D had no line on the order and keeps what NewSchedule gave it.
            Assert.Equal("EACH|14000|0|01/01/2026", Schedule(intOther))
            ' The unit's statistics take the order's other cost 75, the miles 21500 − 20000 = 1500
            ' and the hours 110 − 100 = 10.
            Assert.Equal("75|1500|10", Row("SELECT OtherCost, Miles, Hours FROM UnitStatisticsTable WHERE UnitID = @p0", intUnit))

            ' Reopened: the order is open again and its costs leave the month's statistics.
            strShown = Answered("Yes", Sub() Click(frm, "cmdSpecial"))
            Assert.Contains("re-open the selected repair order", strShown)
            ' Re-opening clears DateCompleted, which Row prints as an empty field after the
            ' status.
            Assert.Equal("OPEN|", Row("SELECT Status, DateCompleted FROM ROHeaderTable WHERE ROHeaderID = @p0", intOrder))
            ' Only the cost is taken back. The 1500 miles and 10 hours stay posted.
            Assert.Equal("0|1500|10", Row("SELECT OtherCost, Miles, Hours FROM UnitStatisticsTable WHERE UnitID = @p0", intUnit))

            ' Closed again as CANCELLED: its lines lose their amounts and nothing is posted.
            strShown = Answering(Sub() Click(frm, "cmdSpecial"), Sub(frmOpen) CType(Field(frmOpen, "cmbStatus"), ComboBox).Text = FWShared.filterROCancelled, "Close RO")
            Assert.True(strShown.StartsWith("Close Repair Order:") AndAlso Not strShown.Contains("Error"), strShown)
            ' A cancelled close clears the header's other and every line's RODetailOther, so their
            ' sum is 0.
            Assert.Equal("CANCELLED|0|0", Row("SELECT Status, ROOther, (SELECT SUM(RODetailOther) FROM RODetailTable WHERE ROHeaderID = @p0) FROM ROHeaderTable WHERE ROHeaderID = @p0", intOrder))
            ' The statistics still read 0 cost, so cancelling posted nothing.
            Assert.Equal("0|1500|10", Row("SELECT OtherCost, Miles, Hours FROM UnitStatisticsTable WHERE UnitID = @p0", intUnit))
        Finally
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub APMIsDueByEachKindOfIntervalPlusItsBufferAndTheDuePMsMakeAnOrder()
        ' With a 500-mile buffer, a miles PM counts as due once its next service, last plus
        ' interval, is at most odometer + 500. For this unit that is 10500.
        Scalar("UPDATE SystemControlTable SET BufferMiles = 500")
        Dim intUnit As Integer = NewUnit("TRUCK 40", 10000)
        ' The unit's other meters, which the hours, gallons and other schedules are measured
        ' against.
        Scalar("UPDATE UnitMasterTable SET LastHourMeter = 500, LastFuelMeter = 1000, LastOtherMeter = 50 WHERE UnitID = @p0", intUnit)
        ' Due by miles (9000), hours (450), days (30 after a date 40 days back), gallons (900),
        ' other (40), and by miles within the 500 mile buffer (10400); not due at 10600, nor when
        ' inactive.
        NewSchedule(intUnit, "PM-MILES", "EACH", "FLOATING", 3000, 6000, 0)
        ' NewSchedule makes a schedule with no miles or days, and the update gives it hours: 200 +
        ' 250 = 450 ≤ 500, so it is due.
        Scalar("UPDATE UnitPMScheduleTable SET ServiceHours = 250, LastHours = 200 WHERE ScheduleID = @p0", NewSchedule(intUnit, "PM-HOURS", "EACH", "FLOATING", 0, 0, 0))
        ' Moved back 40 days with a 30-day interval, the next service fell 10 days ago.
        Scalar("UPDATE UnitPMScheduleTable SET LastDate = @p1 WHERE ScheduleID = @p0", NewSchedule(intUnit, "PM-DAYS", "EACH", "FLOATING", 0, 0, 30), Today.AddDays(-40))
        ' Gallons come to 400 + 500 = 900 ≤ 1000, so it is due.
        Scalar("UPDATE UnitPMScheduleTable SET ServiceGallons = 500, LastGallons = 400 WHERE ScheduleID = @p0", NewSchedule(intUnit, "PM-GALLONS", "EACH", "FLOATING", 0, 0, 0))
        ' Other comes to 20 + 20 = 40 ≤ 50, so it is due.
        Scalar("UPDATE UnitPMScheduleTable SET ServiceOther = 20, LastOther = 20 WHERE ScheduleID = @p0", NewSchedule(intUnit, "PM-OTHER", "EACH", "FLOATING", 0, 0, 0))
        ' The next service at 7400 + 3000 = 10400 has not been reached by the odometer, but it is
        ' inside the 10500 the buffer allows.
        NewSchedule(intUnit, "PM-SOON", "EACH", "FLOATING", 3000, 7400, 0)
        ' The next service at 7600 + 3000 = 10600 is past 10500, so it is not due.
        NewSchedule(intUnit, "PM-LATER", "EACH", "FLOATING", 3000, 7600, 0)
        NewSchedule(intUnit, "PM-OFF", "INACTIVE", "FLOATING", 3000, 0, 0)
        ' A unit whose status takes no PMs is not listed.
        Dim intSold As Integer = NewUnit("TRUCK 41", 10000)
        ' The inner Scalar makes a status with ActivePMs 0 and returns its new ID as @p1 for the
        ' unit's update.
        Scalar("UPDATE UnitMasterTable SET UnitStatusID = @p1 WHERE UnitID = @p0", intSold, Scalar("INSERT INTO UnitStatusCodeTable (UnitStatusCode, ActivePMs) VALUES ('SOLD', 0); SELECT @@IDENTITY"))
        ' This schedule would be due by miles (0 + 3000 ≤ 10000), so only the unit's status can
        ' keep it off the list. It reuses the PM-MILES repair code made above.
        Scalar("INSERT INTO UnitPMScheduleTable (SystemID, UnitID, RepairID, ServiceMiles, LastMiles) SELECT 1, @p0, RepairID, 3000, 0 FROM RepairCodeTable WHERE RepairCode = 'PM-MILES'", intSold)

        ' The Due PMs window as the Due PM's menu item opens it: its list, printed, and an order
        ' made for the unit of the selected line.
        Dim frmDue As New TordaNo.frmDuePMs
        With frmDue
            .SQLConnection = cn
            .Name = "Due PMs Table Menu Option"
            .SystemID = 1
            .UserName = "TESTER"
            .Company = FWShared.conDefaultCompany
            .HelpPath = Space(0)
            .StartPosition = FormStartPosition.CenterScreen
            .ReadOnlyForm = False
        End With
        Dim colListed As New List(Of String)
        Dim strPrinted As String = Nothing
        Dim strShown As String = Nothing
        ' ShowDialog blocks, so the checks run in the Shown handler while the window is up. They
        ' keep their results in locals for the assertions after the dialog returns.
        AddHandler frmDue.Shown,
            Sub()
                ' The watch answers message boxes raised on frmDue, here with OK for the notice
                ' that the order was made, and collects their text in Shown.
                Using watch As New ModalWatch(frmDue)
                    watch.Answers = {"OK"}
                    Dim dgDue As DataGrid = CType(Field(frmDue, "DataGrid1"), DataGrid)
                    Dim dtDue As DataTable = CType(dgDue.DataSource, DataTable)
                    ' Only rows of TRUCK 4x units are kept, since other facts' units share the
                    ' database. Each row becomes its unit code and repair code joined by a space.
                    colListed.AddRange(From drDue As DataRow In dtDue.Rows Where CStr(drDue("UnitCode")).StartsWith("TRUCK 4") Select CStr(drDue("UnitCode")) & " " & CStr(drDue("RepairCode")))
                    strPrinted = ReportTests.Printed(Sub() CType(Field(frmDue, "btnPrint"), Button).PerformClick())
                    ' The first TRUCK 40 row is made current, because btnSelectedUnit makes the
                    ' order for the unit of the current line.
                    dgDue.CurrentRowIndex = dtDue.Rows.IndexOf(dtDue.Rows.Cast(Of DataRow)().First(Function(dr) CStr(dr("UnitCode")) = "TRUCK 40"))
                    CType(Field(frmDue, "btnSelectedUnit"), Button).PerformClick()
                    strShown = watch.Shown
                End Using
                ' Closing from inside the handler ends ShowDialog.
                frmDue.Close()
            End Sub
        frmDue.ShowDialog()

        ' All six due PMs are listed. PM-LATER, the inactive PM-OFF and the SOLD unit's TRUCK 41
        ' schedule are not.
        Assert.Equal(New String() {"TRUCK 40 PM-DAYS", "TRUCK 40 PM-GALLONS", "TRUCK 40 PM-HOURS", "TRUCK 40 PM-MILES", "TRUCK 40 PM-OTHER", "TRUCK 40 PM-SOON"}, colListed.ToArray())
        Assert.Contains("PM-GALLONS", strPrinted)
        ' The print carries the due list and leaves out the PM that is not due.
        Assert.DoesNotContain("PM-LATER", strPrinted)
        Assert.True(strShown.Contains("The Repair Order was created for the selected Unit.") AndAlso Not strShown.Contains("Error"), strShown)
        ' The order holds the six due PMs, which now count from the unit's meters.
        Assert.Equal("OPEN|6", Row("SELECT Status, (SELECT COUNT(*) FROM RODetailTable WHERE RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID) FROM ROHeaderTable WHERE UnitID = @p0", intUnit))
        ' Once on the order, PM-MILES counts from the unit's readings: LastMiles 10000 and
        ' LastHours 500, where it had 6000 and none.
        Assert.Equal("10000|500", Row("SELECT LastMiles, LastHours FROM UnitPMScheduleTable INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID WHERE UnitID = @p0 AND RepairCode = 'PM-MILES'", intUnit))
    End Sub

    <Fact>
    Public Sub AnOrderTakesItsUnitsDuePMsAndTicklersWhenItsRepairCodesAreOpened()
        Dim intUnit As Integer = NewUnit("TRUCK 50", 9000)
        ' The next service at 5000 + 3000 = 8000 is at or below the unit's 9000, so PM-GREASE is
        ' due.
        NewSchedule(intUnit, "PM-GREASE", "EACH", "FLOATING", 3000, 5000, 0)
        ' Scheduled today, so the tickler is due when the order's repair codes are opened.
        Scalar("INSERT INTO UnitTicklerTable (SystemID, UnitID, RepairID, EnteredDate, ScheduledDate, Notes) " &
               "VALUES (1, @p0, @p1, @p2, @p2, 'CHECK MIRROR')", intUnit, NewRow("RepairCodeTable", "RepairCode", "MIRROR"), Today)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenRepairOrders(frmParent)
        Try
            ' Both offers are taken: every due PM, then every tickler, goes on the order.
            Dim strShown As String = Answering(Sub()
                                                   Click(frm, "cmdNew")
                                                   Enter(frm, "lookUnitCode", "TRUCK 50")
                                                   Click(frm, "cmdSave")
                                                   Panel(frm, "btnRepairCodes")
                                               End Sub, "OK", "Add all PM's to Repair Order", "Add All Ticklers to RO")
            Assert.True(strShown.Contains("There are PM's due on this vehicle.") AndAlso strShown.Contains("There are Ticklers due on this vehicle.") AndAlso Not strShown.Contains("Error"), strShown)
            Dim dtLines As DataTable = CType(CType(Field(frm, "dgRepairCodes"), DataGrid).DataSource, DataTable)
            ' The lines are sorted before comparing, so only which codes were added is checked,
            ' not the grid's order.
            Assert.Equal(New String() {"MIRROR", "PM-GREASE"}, (From drLine As DataRow In dtLines.Rows Select CStr(drLine("RepairCode"))).OrderBy(Function(strCode) strCode).ToArray())
            ' The tickler row is gone once used, and the PM's LastMiles is reset to the unit's
            ' 9000. The unit has just this one schedule, so the outer query reads it.
            Assert.Equal("0|9000", Row("SELECT (SELECT COUNT(*) FROM UnitTicklerTable WHERE UnitID = @p0), LastMiles FROM UnitPMScheduleTable WHERE UnitID = @p0", intUnit))
        Finally
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheMaintenanceHistoryShowsAUnitsOrdersWithTheirLinesAndTotalsByUnitAndCode()
        Dim intUnit As Integer = NewUnit("TRUCK 60", 1000)
        NewUnit("TRUCK 61", 1000)
        Dim intBrakes As Integer = NewRow("RepairCodeTable", "RepairCode", "BRAKES 60")
        Dim intTow As Integer = NewRow("RepairCodeTable", "RepairCode", "TOW 60")
        Dim intEmployee As Integer = CInt(Scalar("INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, 'MECH 60'); SELECT @@IDENTITY"))
        Dim intVendor As Integer = NewRow("VendorCodeTable", "VendorCode", "TOWER 60")
        Dim intPart As Integer = NewRow("PartCodeTable", "PartCode", "SHOE 60")
        ' The first order: 2 h at 50.00 and two outside brake shoes at 10.00 with 1.00 tax and 2.00
        ' freight; the second: an outside tow of 200.00 with 10.00 tax; the other unit's order.
        Dim intFirst As Integer = NewOrder("TRUCK 60", "CLOSED")
        Dim intLine As Integer = NewLine(intFirst, intBrakes, True)
        ' The first order's labor: 2 h at 50.00 = 100.00.
        Scalar("INSERT INTO ROLaborTable (RODetailID, EmployeeID, RORate, ROTime, LaborDate) VALUES (@p0, @p1, 50, 2, @p2)", intLine, intEmployee, Today)
        ' Two shoes at 10.00 with tax 1.00 and freight 2.00 make the first order's 23.00 of parts.
        Scalar("INSERT INTO ROOutsidePartsTable (RODetailID, PartID, VendorID, ROQty, ROCost, ROTax, ROFreight, PartDate) VALUES (@p0, @p1, @p2, 2, 10, 1, 2, @p3)", intLine, intPart, intVendor, Today)
        Dim intSecond As Integer = NewOrder("TRUCK 60", "CLOSED")
        ' The vendor's 200.00 + 10.00 tax = 210.00 is shown as the second order's labor.
        Scalar("INSERT INTO ROVendorTable (RODetailID, VendorID, VendorAmount, ROVendorTax, VendorDate) VALUES (@p0, @p1, 200, 10, @p2)", NewLine(intSecond, intTow, False), intVendor, Today)
        Dim intThird As Integer = NewOrder("TRUCK 61", "CLOSED")
        ' TRUCK 61's order has only an inside brakes line. It shows up only in the all-units
        ' search.
        NewLine(intThird, intBrakes, True)

        Dim frmHistory As New TordaNo.frmMaintenanceHistory
        With frmHistory
            .Name = "Maintenance History Review"
            .SystemID = 1
            ' The sign-on's connection string, which keeps its password.
            .SQLConnectionString = TestDatabase.ServerConnectionString() & "Initial Catalog=" & cn.Database
            ' Security 0 and the fields below are set as the menu would set them.
            .SecurityID = 0
            .HelpPath = Space(0)
        End With
        Try
            Dim strShown As String = Answered("OK",
                Sub()
                    frmHistory.Show()
                    ' A maximum of 100 is set so the search cap does not cut off this unit's
                    ' orders.
                    Field(frmHistory, "numMaxUnits").Text = "100"
                    ' The unit is given by its code as typed text.
                    Field(frmHistory, "lookUnitID").Text = "TRUCK 60"
                    CType(Field(frmHistory, "btnSearch"), Button).PerformClick()
                End Sub)
            Assert.True(strShown Is Nothing, strShown)
            ' The unit's orders, newest first, each with its labor, parts and other totals.
            Assert.Equal(New String() {intSecond & "|210|0|210", intFirst & "|100|23|123"}, GridRows(frmHistory, "dgHeader", "ROHeaderID", "ROLabor", "ROParts", "ROTotal"))
            Assert.StartsWith("Count:  2", Field(frmHistory, "lblRecordCount").Text)
            ' The detail grids follow the current header row, which starts on the second order
            ' with its one tow line.
            Assert.Equal(New String() {"TOW 60|210"}, GridRows(frmHistory, "dgDetail", "RepairCode", "RODetailTotal"))
            Assert.Equal(New String() {"TOWER 60|210"}, GridRows(frmHistory, "dgLaborVendor", "VendorCode", "ROVendorTotal"))

            ' The first order's line: its mechanic and its parts.
            CType(Field(frmHistory, "dgHeader"), DataGrid).CurrentRowIndex = 1
            Assert.Equal(New String() {"MECH 60|100"}, GridRows(frmHistory, "dgLaborVendor", "EmployeeCode", "ROTotal"))
            ' LocationVendor shows the vendor for an outside part. ROTotal is 2 × 10 + 1 + 2 = 23.
            Assert.Equal(New String() {"SHOE 60|TOWER 60|23"}, GridRows(frmHistory, "dgParts", "PartCode", "LocationVendor", "ROTotal"))

            ' Every unit's orders of one repair code.
            Answered("OK",
                Sub()
                    CType(Field(frmHistory, "chkAllUnits"), CheckBox).Checked = True
                    CType(Field(frmHistory, "chkAllCodes"), CheckBox).Checked = False
                    ' SetLookup gives the lookup both its text and its ID, the brakes code.
                    InventoryFormTests.SetLookup(frmHistory, "lookCode", "BRAKES 60", intBrakes)
                    CType(Field(frmHistory, "btnSearch"), Button).PerformClick()
                End Sub)
            ' Both units' orders with a brakes line are listed. The tow-only second order is not.
            Assert.Equal(New String() {"TRUCK 60|" & intFirst, "TRUCK 61|" & intThird}, GridRows(frmHistory, "dgHeader", "UnitCode", "ROHeaderID"))
        Finally
            frmHistory.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheVendorHistoryShowsTheOutsideRepairsOfVendorsFromAPostalCodeOrOfACode()
        NewUnit("TRUCK 70", 1000)
        Dim intRepair As Integer = NewRow("RepairCodeTable", "RepairCode", "GLASS 70")
        ' This vendor's postal code 70100 is below the search's 90000.
        Dim intNear As Integer = NewRow("VendorCodeTable", "VendorCode", "GLASS NEAR", "PostalCode", "70100")
        ' This vendor's postal code 90100 is at or above the search's 90000.
        Dim intFar As Integer = NewRow("VendorCodeTable", "VendorCode", "GLASS FAR", "PostalCode", "90100")
        Dim intFirst As Integer = NewOrder("TRUCK 70", "CLOSED")
        ' No VendorDate is given for either row. The grids below show the amount plus tax: 80 + 4
        ' = 84.
        Scalar("INSERT INTO ROVendorTable (RODetailID, VendorID, VendorAmount, ROVendorTax) VALUES (@p0, @p1, 80, 4)", NewLine(intFirst, intRepair, False), intNear)
        Dim intSecond As Integer = NewOrder("TRUCK 70", "CLOSED")
        ' The far vendor's line is 300 + 15 = 315.
        Scalar("INSERT INTO ROVendorTable (RODetailID, VendorID, VendorAmount, ROVendorTax) VALUES (@p0, @p1, 300, 15)", NewLine(intSecond, NewRow("RepairCodeTable", "RepairCode", "DOOR 70"), False), intFar)

        Dim frmHistory As New TordaNo.frmVendorHistory
        With frmHistory
            .Name = "Vendor History Table"
            .SystemID = 1
            ' The sign-on's connection string, which keeps its password.
            .SQLConnectionString = TestDatabase.ServerConnectionString() & "Initial Catalog=" & cn.Database
            .SecurityID = 0
            .HelpPath = Space(0)
        End With
        Try
            Dim strShown As String = Answered("OK",
                Sub()
                    frmHistory.Show()
                    Field(frmHistory, "numMaxUnits").Text = "100"
                    ' Vendors are taken from this postal code upward, so only GLASS FAR's 90100
                    ' qualifies. The rows are narrowed to GLASS vendors because other facts'
                    ' vendors share the database.
                    Field(frmHistory, "txtPostalCode").Text = "90000"
                    CType(Field(frmHistory, "btnSearch"), Button).PerformClick()
                End Sub)
            Assert.True(strShown Is Nothing, strShown)
            ' From postal code 90000 up: the far vendor only, with the repair's total.
            Assert.Equal(New String() {"GLASS FAR|90100|" & intSecond & "|DOOR 70|315"}, GridRows(frmHistory, "dgHeader", "VendorCode", "PostalCode", "ROHeaderID", "RepairCode", "RODetailTotal").Where(Function(s) s.StartsWith("GLASS")).ToArray())
            ' Every postal code, one repair code: the near vendor's glass work.
            Answered("OK",
                Sub()
                    Field(frmHistory, "txtPostalCode").Text = ""
                    CType(Field(frmHistory, "chkAllCodes"), CheckBox).Checked = False
                    InventoryFormTests.SetLookup(frmHistory, "lookCode", "GLASS 70", intRepair)
                    CType(Field(frmHistory, "btnSearch"), Button).PerformClick()
                End Sub)
            ' Of one repair code across all postal codes, only the near vendor's line matches, at
            ' 80 + 4 = 84.
            Assert.Equal(New String() {"GLASS NEAR|" & intFirst & "|84"}, GridRows(frmHistory, "dgHeader", "VendorCode", "ROHeaderID", "RODetailTotal"))
        Finally
            frmHistory.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RepairCodesAreAddedFoundEditedDeletedAndListedButUnknownStays()
        ' Every repair code saved here takes this cost code and the assembly code made on the next
        ' line.
        NewRow("CostCodeTable", "CostCode", "TIRES 80")
        NewRow("AssemblyCodeTable", "AssemblyCode", "WHEELS 80")
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmRepairCodeTable, "Repair Code Table", frmParent)
        Try
            Dim strShown As String = Answered("Yes",
                Sub()
                    For Each strCode As String In {"ROTATE 80", "ALIGN 80"}
                        Click(frm, "cmdNew")
                        Enter(frm, "txtRepairCode", strCode)
                        Enter(frm, "lookCostCode", "TIRES 80")
                        Enter(frm, "lookAssemblyCode", "WHEELS 80")
                        Enter(frm, "numStandardTime", "1.5")
                        Click(frm, "cmdSave")
                    Next
                    ' Found by its code, and by its cost code: 2 hours, a tire procedure.
                    Find(frm.FormToolBar, "ROTATE", GarroRo.clsRepairCodeTable.sortRepairCode)
                    Click(frm, "cmdEdit")
                    Enter(frm, "numStandardTime", "2")
                    CType(Field(frm, "chkTireProcedure"), CheckBox).Checked = True
                    Click(frm, "cmdSave")
                    ' The cost code sort finds a record with TIRES 80, and its lookup must show
                    ' that code.
                    Find(frm.FormToolBar, "TIRES 80", GarroRo.clsRepairCodeTable.sortCostCode)
                    Assert.Equal("TIRES 80", Field(frm, "lookCostCode").Text)
                    Find(frm.FormToolBar, "ALIGN 80", GarroRo.clsRepairCodeTable.sortRepairCode)
                    Click(frm, "cmdDelete")
                End Sub)
            Assert.True(strShown.Contains("Do you want to delete the current record?") AndAlso Not strShown.Contains("Error"), strShown)
            ' The joins prove both codes were saved as IDs. TireProcedure reads back as True, the
            ' standard time as 2, and the deleted ALIGN 80 counts 0.
            Assert.Equal("TIRES 80|WHEELS 80|2|True|0", Row("SELECT CostCode, AssemblyCode, StandardTime, TireProcedure, (SELECT COUNT(*) FROM RepairCodeTable WHERE RepairCode = 'ALIGN 80') " &
                                                            "FROM RepairCodeTable INNER JOIN CostCodeTable ON RepairCodeTable.CostID = CostCodeTable.CostID " &
                                                            "INNER JOIN AssemblyCodeTable ON RepairCodeTable.AssemblyID = AssemblyCodeTable.AssemblyID WHERE RepairCode = 'ROTATE 80'"))
            ' The UNKNOWN code that new records point at is refused.
            strShown = Answered("Yes",
                Sub()
                    Find(frm.FormToolBar, "UNKNOWN", GarroRo.clsRepairCodeTable.sortRepairCode)
                    Click(frm, "cmdDelete")
                End Sub)
            ' The UNKNOWN code is refused with this message even though the delete confirmation
            ' was answered Yes.
            Assert.Contains("You can not delete the system constant UNKNOWN code.", strShown)
            ' RepairID 1 still holds UNKNOWN.
            Assert.Equal("UNKNOWN", Row("SELECT RepairCode FROM RepairCodeTable WHERE RepairID = 1"))
        Finally
            frmParent.Close()
        End Try
        ' The list is printed after the form is closed, so it reflects what was saved: the kept
        ' code and not the deleted one.
        Dim colListed As String() = CodeTableFormTests.Listed(codetables.PrintList(New FWReportForms.frmRepairCodeReports, "Repair Code List"))
        Assert.Contains("ROTATE 80", colListed)
        Assert.DoesNotContain("ALIGN 80", colListed)
    End Sub

    <Fact>
    Public Sub APMGroupsSchedulesAreKeptListedAndGivenToItsUnits()
        Dim intGroup As Integer = NewRow("PMGroupCodeTable", "PMGroupCode", "FLEET 90")
        NewRow("RepairCodeTable", "RepairCode", "LUBE 90")
        NewRow("RepairCodeTable", "RepairCode", "FILTERS 90")
        Dim intUnit As Integer = NewUnit("TRUCK 90", 1000)
        ' The unit joins the group so that the group's schedules can be given to it.
        Scalar("UPDATE UnitMasterTable SET PMGroupID = @p1 WHERE UnitID = @p0", intUnit, intGroup)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmPMGroupScheduleTable, "PM Group Schedule Table", frmParent)
        Try
            ' A schedule with no days is questioned; Cancel keeps it open for them.
            Dim strShown As String = Answered("Cancel",
                Sub()
                    Click(frm, "cmdNew")
                    Enter(frm, "lookPMGroupCode", "FLEET 90")
                    Enter(frm, "lookRepairCode", "LUBE 90")
                    Enter(frm, "numServiceMiles", "5000")
                    Click(frm, "cmdSave")
                End Sub)
            Assert.Contains("It is highly recommend that you schedule all preventive maintenance items by DAYS.", strShown)
            ' After Cancel the record is still unsaved and in add mode, ready for the days to be
            ' entered.
            Assert.Equal(FWShared.eFormMode.AddMode, CType(frm.FormMode, FWShared.eFormMode))
            strShown = Answered("OK",
                Sub()
                    ' The same unsaved LUBE 90 record takes its 90 days and is saved.
                    Enter(frm, "numServiceDays", "90")
                    Click(frm, "cmdSave")
                    Click(frm, "cmdNew")
                    Enter(frm, "lookPMGroupCode", "FLEET 90")
                    Enter(frm, "lookRepairCode", "FILTERS 90")
                    Enter(frm, "numServiceDays", "180")
                    ' FILTERS 90 is made REGULAR. LUBE 90 keeps the default, which the result
                    ' below shows as FLOATING.
                    CType(Field(frm, "cmbTypeSchedule"), ComboBox).SelectedItem = "REGULAR"
                    Click(frm, "cmdSave")
                    ' LUBE 90 is found by repair code and its miles are raised to 6000 before the
                    ' copy.
                    Find(frm.FormToolBar, "LUBE 90", GarroRo.clsPMGroupScheduleTable.sortRepairCode)
                    Click(frm, "cmdEdit")
                    Enter(frm, "numServiceMiles", "6000")
                    Click(frm, "cmdSave")
                    ' The group's schedules become the schedules of its units.
                    Click(frm, "cmdSpecial")
                End Sub)
            ' The copy to units is confirmed by this question, with no error shown.
            Assert.True(strShown.Contains("Do you want to update the Unit PM Schedule Table?") AndAlso Not strShown.Contains("Error"), strShown)
            ' Each unit schedule carries the group's values as they were at the copy. That
            ' includes LUBE 90's edited 6000 miles and FILTERS 90's 0 miles, since none were
            ' entered.
            Assert.Equal("FILTERS 90|REGULAR|180|0;LUBE 90|FLOATING|90|6000", String.Join(";", {Row("SELECT RepairCode, TypeSchedule, ServiceDays, ServiceMiles FROM UnitPMScheduleTable INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID WHERE UnitID = @p0 AND RepairCode = 'FILTERS 90'", intUnit),
                                                                                            Row("SELECT RepairCode, TypeSchedule, ServiceDays, ServiceMiles FROM UnitPMScheduleTable INNER JOIN RepairCodeTable ON UnitPMScheduleTable.RepairID = RepairCodeTable.RepairID WHERE UnitID = @p0 AND RepairCode = 'LUBE 90'", intUnit)}))
        Finally
            frmParent.Close()
        End Try
        ' The schedule list and the group code list are printed after the form closes.
        Dim colListed As String() = CodeTableFormTests.Listed(codetables.PrintList(New FWReportForms.frmMasterTableReports, "PM Group Schedule List"))
        Assert.Contains("LUBE 90", colListed)
        Assert.Contains("FLEET 90", CodeTableFormTests.Listed(codetables.PrintList(New FWReportForms.frmMasterTableReports, "PM Group Code List")))
    End Sub

    <Fact>
    Public Sub RepairOrderReportsPrintTheOrdersOfTheirNumberRangeAndStatus()
        NewUnit("TRUCK 95", 1000)
        Dim intRepair As Integer = NewRow("RepairCodeTable", "RepairCode", "HOSES 95")
        ' This order is closed and has a line; it is the low end of the range.
        Dim intClosed As Integer = NewOrder("TRUCK 95", "CLOSED")
        NewLine(intClosed, intRepair, True)
        ' This order is open and has a line; it is the high end of the first range.
        Dim intOpen As Integer = NewOrder("TRUCK 95", "OPEN")
        NewLine(intOpen, intRepair, True)
        ' This order is closed with no lines. Made last, it falls outside the range that stops at
        ' the open order.
        Dim intAfter As Integer = NewOrder("TRUCK 95", "CLOSED")
        ' The report type, the status filter and the first and last order numbers are set on the
        ' report form before it prints.
        Dim SetRange = Sub(frmReports As Form, strType As String, strFilter As String)
                           CType(Field(frmReports, "cmbTypeReport"), ComboBox).Text = strType
                           CType(Field(frmReports, "cmbFilter"), ComboBox).Text = strFilter
                           Field(frmReports, "lookFirst").Text = CStr(intClosed)
                           Field(frmReports, "lookLast").Text = CStr(intOpen)
                       End Sub
        ' The closed orders of the range; then every order of the range printed with its lines.
        Dim strPrinted As String = codetables.PrintList(New FWReportForms.frmRepairOrderReports, "Repair Order Reports", Sub(f) SetRange(f, "SUMMARY RO LIST", "CLOSED"))
        ' Only the closed order in the range is listed; the open one is filtered out by status.
        Assert.Equal(New String() {CStr(intClosed)}, PrintedColumn(strPrinted, "ROHeaderID"))
        ' An order without repair lines yet is listed too.
        strPrinted = codetables.PrintList(New FWReportForms.frmRepairOrderReports, "Repair Order Reports", Sub(f)
                                                                                                   SetRange(f, "SUMMARY RO LIST", "CLOSED")
                                                                                                   ' The range is widened to the order with no lines,
                                                                                                   ' which must still be listed.
                                                                                                   Field(f, "lookLast").Text = CStr(intAfter)
                                                                                               End Sub)
        Assert.Equal(New String() {CStr(intClosed), CStr(intAfter)}, PrintedColumn(strPrinted, "ROHeaderID"))
        strPrinted = codetables.PrintList(New FWReportForms.frmRepairOrderReports, "Repair Order Reports", Sub(f) SetRange(f, "PRINT REPAIR ORDERS", "NO FILTER"))
        ' The printed rows repeat an order per line, so Distinct reduces them to the two orders of
        ' the range with no filter.
        Assert.Equal(New String() {CStr(intClosed), CStr(intOpen)}, PrintedColumn(strPrinted, "ROHeaderID").Distinct().ToArray())
        Assert.Contains("HOSES 95", strPrinted)
    End Sub

#Region " Helpers "
    ''' <summary>The values a print shows in the column of this name (its rows follow their header
    ''' line, fields split by tabs).</summary>
    Private Shared Function PrintedColumn(ByVal strPrinted As String, ByVal strColumn As String) As String()
        ' Splitting on CR and LF leaves empty lines between CR LF pairs. They have no tab, so they
        ' drop out along with any title lines.
        Dim colLines As List(Of String()) = (From strLine In strPrinted.Split(New Char() {ControlChars.Cr, ControlChars.Lf}) Where strLine.Contains(ControlChars.Tab) Select strLine.Split(ControlChars.Tab)).ToList()
        ' The first tab line is the header. A column name it lacks gives −1 here and makes the
        ' next line throw.
        Dim intColumn As Integer = Array.IndexOf(colLines(0), strColumn)
        ' Each later tab line is a data row, and the value at that column index is taken from it.
        Return (From strFields In colLines.Skip(1) Select strFields(intColumn)).ToArray()
    End Function
    ''' <summary>An order of the unit in the status given; returns its number.</summary>
    Private Function NewOrder(ByVal strUnit As String, ByVal strStatus As String) As Integer
        ' The unit's LocationID and TaxID are copied and the other foreign keys are fixed at 1.
        ' Both dates are set to today even for an open order, and SELECT @@IDENTITY returns the
        ' new ROHeaderID.
        Return CInt(Scalar("INSERT INTO ROHeaderTable (SystemID, UnitID, Status, DepartmentID, LocationID, EmployeeID, TaxID, DateScheduled, DateCompleted) " &
                           "SELECT 1, UnitID, @p1, 1, LocationID, 1, TaxID, @p2, @p2 FROM UnitMasterTable WHERE UnitCode = @p0; SELECT @@IDENTITY", strUnit, strStatus, Today))
    End Function

    ''' <summary>A repair line of the order, inside or outside; returns its ID.</summary>
    Private Function NewLine(ByVal intOrder As Integer, ByVal intRepair As Integer, ByVal bInside As Boolean) As Integer
        ' Location, assembly and cost are fixed at ID 1. The Boolean is sent as the InsideRepair
        ' flag.
        Return CInt(Scalar("INSERT INTO RODetailTable (ROHeaderID, InsideRepair, LocationID, RepairID, AssemblyID, CostID) VALUES (@p0, @p1, 1, @p2, 1, 1); SELECT @@IDENTITY", intOrder, bInside, intRepair))
    End Function

    ''' <summary>The rows a grid of the form shows, in its order, each the columns named joined by "|".</summary>
    Private Shared Function GridRows(ByVal frm As Form, ByVal strGrid As String, ByVal ParamArray strColumns() As String) As String()
        ' The grid's DataSource must be a DataTable; any other kind makes this cast throw.
        Dim dtShown As DataTable = CType(CType(Field(frm, strGrid), DataGrid).DataSource, DataTable)
        ' Decimals print as "0.####" in the invariant culture, so 84.80 becomes "84.8". A DBNull
        ' becomes an empty field through Convert.ToString.
        Return (From drShown As DataRow In dtShown.Rows
                Select String.Join("|", (From strColumn In strColumns
                                         Select If(TypeOf drShown(strColumn) Is Decimal, CDec(drShown(strColumn)).ToString("0.####", Globalization.CultureInfo.InvariantCulture),
                                                   Convert.ToString(drShown(strColumn), Globalization.CultureInfo.InvariantCulture))).ToArray())).ToArray()
    End Function


    ''' <summary>A PM schedule of the unit for a new repair code: every ServiceMiles miles (last at
    ''' LastMiles) and every ServiceDays days (last on 1/1/2026).</summary>
    Private Function NewSchedule(ByVal intUnit As Integer, ByVal strRepair As String, ByVal strFrequency As String, ByVal strType As String,
                                 ByVal intServiceMiles As Integer, ByVal intLastMiles As Integer, ByVal intServiceDays As Integer) As Integer
        ' Each schedule makes its own repair code through NewRow, so one repair name serves one
        ' schedule per run.
        Dim intRepair As Integer = NewRow("RepairCodeTable", "RepairCode", strRepair)
        ' Frequency and TypeSchedule go in as given. Hours, gallons and other are left to the
        ' table and are set by later updates where a fact needs them.
        Return CInt(Scalar("INSERT INTO UnitPMScheduleTable (SystemID, UnitID, RepairID, Frequency, TypeSchedule, ServiceMiles, LastMiles, ServiceDays, LastDate) " &
                           "VALUES (1, @p0, @p1, @p2, @p3, @p4, @p5, @p6, '1/1/2026'); SELECT @@IDENTITY", intUnit, intRepair, strFrequency, strType, intServiceMiles, intLastMiles, intServiceDays))
    End Function

    ''' <summary>A schedule's frequency and last service: miles, hours, date.</summary>
    Private Function Schedule(ByVal intSchedule As Integer) As String
        ' Row prints LastDate as MM/dd/yyyy and the meters without trailing zeros, so the values
        ' compare as plain text.
        Return Row("SELECT Frequency, LastMiles, LastHours, LastDate FROM UnitPMScheduleTable WHERE ScheduleID = @p0", intSchedule)
    End Function

    Private Function Stock(ByVal intInventory As Integer) As String
        ' The quantity on hand as text, such as "7", for comparing after each save or delete.
        Return Row("SELECT QtyOnHand FROM InventoryMasterTable WHERE InventoryID = @p0", intInventory)
    End Function

    ''' <summary>Opens the repair order screen as CreateForm does, with the inventory module on.</summary>
    Private Function OpenRepairOrders(ByRef frmParent As Form) As TordaNo.frmStandard
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmRepairOrder, "Repair Order Table", frmParent)
        ' Turned on after OpenForm returns, so the part lines use the stock lookups and move
        ' QtyOnHand.
        frm.HasInventory = True
        Return frm
    End Function

    ''' <summary>Types into a field as a user does and moves on, so that it is validated.</summary>
    Private Shared Sub Enter(ByVal frm As Form, ByVal strName As String, ByVal strText As String)
        Pick(frm, strName, strText)
        ' DoEvents lets the form handle the messages Pick queued, such as validation and lookups,
        ' before the next step reads any field.
        Application.DoEvents()
    End Sub

    Private Shared Sub Click(ByVal frm As TordaNo.frmStandard, ByVal strCommand As String)
        ' The toolbar command is clicked and the queued messages are handled, so the save or new
        ' has finished before the next step.
        ClickToolbar(frm.FormToolBar, strCommand)
        Application.DoEvents()
    End Sub

    ''' <summary>Goes to a panel of the repair order with its button.</summary>
    Private Shared Sub Panel(ByVal frm As Form, ByVal strButton As String)
        ' PerformClick raises the button's Click, and DoEvents lets the panel load before its
        ' fields are read.
        CType(Field(frm, strButton), Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>A unit at the MAIN SHOP inventory location (made on first use), taxed by the STATE
    ''' tax code (6% on parts), with its odometer.</summary>
    Private Function NewUnit(ByVal strCode As String, ByVal sngOdometer As Single) As Integer
        ' ExecuteScalar gives Nothing when no row matches, which is how the first call finds MAIN
        ' SHOP missing.
        Dim objLocation As Object = Scalar("SELECT LocationID FROM LocationCodeTable WHERE LocationCode = 'MAIN SHOP'")
        If objLocation Is Nothing Then
            objLocation = Scalar("INSERT INTO LocationCodeTable (SystemID, LocationCode, Inventory) VALUES (1, 'MAIN SHOP', 1); SELECT @@IDENTITY")
            ' STATE is made with MAIN SHOP, taxing parts at 6%. It is the tax code every unit
            ' takes.
            Scalar("INSERT INTO TaxCodeTable (TaxCode, TaxPartsRate) VALUES ('STATE', 0.06)")
            ' Taxing of inventory parts is switched on here, which is why stock parts on an order
            ' are taxed.
            Scalar("UPDATE SystemControlTable SET TaxInventory = 1")
        End If
        ' The row is made from STATE's TaxID with the odometer as LastOdometer. @@IDENTITY returns
        ' the new UnitID.
        Return CInt(Scalar("INSERT INTO UnitMasterTable (SystemID, UnitCode, EmployeeID, LocationID, CustomerID, TaxID, LastOdometer) " &
                           "SELECT 1, @p0, 1, @p1, 1, TaxID, @p2 FROM TaxCodeTable WHERE TaxCode = 'STATE'; SELECT @@IDENTITY", strCode, objLocation, sngOdometer))
    End Function

    ''' <summary>A part in stock at the MAIN SHOP; returns its inventory row.</summary>
    Private Function NewStock(ByVal strPart As String, ByVal sngQty As Single, ByVal sngCost As Single) As Integer
        ' A new part code per call, so each part name is used once.
        Dim intPart As Integer = NewRow("PartCodeTable", "PartCode", strPart)
        ' Only MAIN SHOP's row is selected, so NewUnit must have made it already. Every fact here
        ' calls NewUnit before NewStock.
        Return CInt(Scalar("INSERT INTO InventoryMasterTable (SystemID, PartID, LocationID, QtyOnHand, PartCost) " &
                           "SELECT 1, @p0, LocationID, @p1, @p2 FROM LocationCodeTable WHERE LocationCode = 'MAIN SHOP'; SELECT @@IDENTITY", intPart, sngQty, sngCost))
    End Function

    ''' <summary>Adds a code row, with one more column if given, and returns its ID.</summary>
    Private Function NewRow(ByVal strTable As String, ByVal strColumn As String, ByVal strCode As String,
                            Optional ByVal strMoreColumn As String = Nothing, Optional ByVal objMore As Object = Nothing) As Integer
        ' Table and column names come straight from the callers' literals; only the values are
        ' parameters. With no extra column, @p1 is still sent as DBNull and is unused.
        Return CInt(Scalar("INSERT INTO " & strTable & " (" & strColumn & If(strMoreColumn Is Nothing, "", ", " & strMoreColumn) &
                           ") VALUES (@p0" & If(strMoreColumn Is Nothing, "", ", @p1") & "); SELECT @@IDENTITY", strCode, If(objMore, DBNull.Value)))
    End Function

    Private Function Scalar(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As Object
        ' The connection is opened on first use and stays open for the forms that share it.
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As New SqlCommand(strSQL, cn)
        For intValue As Integer = 0 To objValues.Length - 1
            ' Parameters are named @p0, @p1 and so on by position. AddWithValue takes each SQL
            ' type from the .NET value, such as Date, Boolean or Single.
            cmd.Parameters.AddWithValue("@p" & intValue, objValues(intValue))
        Next
        ' For "INSERT ...; SELECT @@IDENTITY" the insert returns no result set, so the first
        ' column of the first row is the new identity. It is a decimal, hence the callers' CInt.
        Return cmd.ExecuteScalar()
    End Function

    ''' <summary>The first row of a query, its columns joined by "|" (numbers without trailing zeros,
    ''' dates as MM/dd/yyyy).</summary>
    Private Function Row(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As String
        ' This opens the shared connection in the same way as Scalar.
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As New SqlCommand(strSQL, cn)
        For intValue As Integer = 0 To objValues.Length - 1
            cmd.Parameters.AddWithValue("@p" & intValue, objValues(intValue))
        Next
        ' The Using closes the reader before returning. While it is open, no other command can run
        ' on the connection.
        Using rdr As SqlDataReader = cmd.ExecuteReader()
            ' Only the first row is read. A query that finds nothing gives Nothing rather than an
            ' empty string.
            If Not rdr.Read() Then Return Nothing
            ' Decimals lose trailing zeros, dates print as MM/dd/yyyy and DBNull becomes an empty
            ' field. So a re-opened order's Status and DateCompleted read "OPEN|".
            Return String.Join("|", (From intColumn In Enumerable.Range(0, rdr.FieldCount)
                                     Select If(TypeOf rdr(intColumn) Is Decimal, CDec(rdr(intColumn)).ToString("0.####", Globalization.CultureInfo.InvariantCulture),
                                               If(TypeOf rdr(intColumn) Is Date, CDate(rdr(intColumn)).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture),
                                                  Convert.ToString(rdr(intColumn), Globalization.CultureInfo.InvariantCulture)))).ToArray())
        End Using
    End Function
#End Region
End Class
