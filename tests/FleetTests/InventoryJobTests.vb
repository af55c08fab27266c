Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' NorbeVan's inventory and purchasing jobs: the automated purchase order, receiving a
''' purchase order, adjustments, returns, supplies and transfers, part codes and the inventory
''' reports, each opened as frmMain.CreateForm / CreateReportForm opens it and driven through its
''' own buttons and toolbar; then the stock and cost rules they rest on.
''' </summary>
Public Class InventoryJobTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' The fixture's connection, shared by every helper and every form these tests open. A form
    ''' that closes also closes it, so the helpers go through Db, which opens it again before use.
    ''' </summary>
    Private ReadOnly cn As SqlConnection
    ''' <summary>
    ''' Used only to make code rows through its NewCode, so both test classes build codes in the
    ''' same way on the same fixture.
    ''' </summary>
    Private ReadOnly codes As InventoryFormTests

    ''' <summary>
    ''' xUnit makes a new instance of this class for each test and passes in the one TestDatabase
    ''' fixture it keeps for the class, so every test works on the same connection and database.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
        codes = New InventoryFormTests(db)
    End Sub

    ''' <summary>
    ''' Stock arguments are part, location, vendor, quantity, cost, low and high level. To order is
    ''' high level less on hand less on order. Belt: 10 - 2 - 0 = 8. Hose: 6 - 0 - 2 = 4, the 2
    ''' being the issued APO-OLD line. Clamp: 5 - 1 - 0 = 4. Only Acme has a parts tax rate (0.1),
    ''' so only Acme's lines carry sales tax.
    ''' </summary>
    <Fact>
    Public Sub TheAutomatedPurchaseOrderOrdersTheLowPartsUpToTheirHighLevelByVendorAndLocation()
        Dim intNorth As Integer = NewCode("LocationCodeTable", "LocationCode", "APO-NORTH")
        Dim intSouth As Integer = NewCode("LocationCodeTable", "LocationCode", "APO-SOUTH")
        Dim intAcme As Integer = NewCode("VendorCodeTable", "VendorCode", "APO-ACME", "PartsTaxRate", 0.1)
        Dim intBolt As Integer = NewCode("VendorCodeTable", "VendorCode", "APO-BOLT")
        ' Below their low level: a belt (2 of 5, up to 10) and a hose (none, up to 6, 2 on order)
        ' from Acme in the north shop, a clamp (1 of 3, up to 5) from Bolt in the south shop.
        Dim intBelt As Integer = Stock("LOW-BELT", intNorth, intAcme, 2, 3, 5, 10)
        ' The hose holds no stock. The APO-OLD order below puts 2 on order for it, which lowers
        ' what the job still orders.
        Dim intHose As Integer = Stock("LOW-HOSE", intNorth, intAcme, 0, 1, 4, 6)
        Dim intClamp As Integer = Stock("LOW-CLAMP", intSouth, intBolt, 1, 2, 3, 5)
        ' An already issued order of 2 hoses at 1.00. Its header is the only one counted before
        ' the job runs, and the final query leaves it out by its ID.
        Dim intHeader As Integer = IssuedPO("APO-OLD", intAcme, intNorth, intHose, 2, 1)
        ' The job form is shown as an MDI child, so it needs a shown MDI container. Closing that
        ' container in Finally also closes the job form.
        Dim frmParent As New Form With {.IsMdiContainer = True}
        frmParent.Show()
        ' Set up by hand, property by property, rather than through OpenForm. The grid has to be
        ' loaded at Show, so every property is set before Show is called.
        Dim frm As New TordaNo.frmAutomatedPO
        Try
            ' As frmMain.CreateForm opens "Automated Purchase Order".
            frm.SystemID = 1
            ' Db reopens the shared connection if an earlier form closed it, so the form gets an
            ' open one.
            frm.SQLConnection = Db()
            frm.Name = "Automated Purchase Order"
            frm.MdiParent = frmParent
            frm.UserName = "TESTER"
            frm.Company = "DEFAULT COMPANY"
            frm.HelpPath = Space(0)
            frm.ReadOnlyForm = False
            frm.Show()
            ' The job lists the low parts in this grid. LowRows reads its source table, not what
            ' the grid shows.
            Dim dgLow As DataGrid = CType(Field(frm, "DataGrid1"), DataGrid)
            ' The rows in their table order, belt, hose, clamp, each with its quantity to order as
            ' worked out above.
            Assert.Equal(New String() {"LOW-BELT|8", "LOW-HOSE|4", "LOW-CLAMP|4"}, LowRows(dgLow))

            ' Printing and previewing must both list the same three low parts. Codes picks out the
            ' words that begin with "LOW-".
            Dim strPrinted As String = ReportTests.Printed(Sub() CType(Field(frm, "btnPrint"), Button).PerformClick())
            Assert.Contains("LOW STOCK REPORT BY LOCATION CODE", strPrinted)
            Assert.Equal(New String() {"LOW-BELT", "LOW-HOSE", "LOW-CLAMP"}, ReportTests.Codes(strPrinted, "LOW-"))
            Dim strShownReport As String = ReportTests.Previewed(Of FWReportClass.frmReportViewer)(Sub() CType(Field(frm, "btnPreview"), Button).PerformClick())
            Assert.Equal(New String() {"LOW-BELT", "LOW-HOSE", "LOW-CLAMP"}, ReportTests.Codes(strShownReport, "LOW-"))

            ' Cancel on the question creates nothing.
            Answered("Cancel", Sub() CType(Field(frm, "btnSelectedVendor"), Button).PerformClick())
            ' Cancelling makes no order, so the only header is still APO-OLD.
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM POHeaderTable")))

            ' The clamp's vendor and location alone, picked on the list sorted by part code (the clamp
            ' second); the list then leaves it out, as it is on order.
            CType(dgLow.DataSource, DataTable).DefaultView.Sort = "PartCode"
            ' Sorted by part code, the view reads LOW-BELT, LOW-CLAMP, LOW-HOSE. Row 1 is the
            ' clamp, because the grid's row index follows the sorted default view.
            dgLow.CurrentRowIndex = 1
            Dim strShown As String = Answered("OK", Sub() CType(Field(frm, "btnSelectedVendor"), Button).PerformClick())
            Assert.Contains("created for the selected location/vendor", strShown)
            ' One OPEN line for the clamp: 4 at its stock cost of 2 with no tax, because Bolt has
            ' no parts tax rate.
            Assert.Equal(New String() {"OPEN|" & intClamp & "|4|2|0"}, Rows("SELECT ItemStatus, InventoryID, Quantity, PODetailTable.PartCost, SalesTax FROM PODetailTable INNER JOIN POHeaderTable ON PODetailTable.POHeaderID = POHeaderTable.POHeaderID WHERE VendorID = " & intBolt & " AND LocationID = " & intSouth))
            ' The source table still holds belt and hose in their original order. The clamp, now
            ' on order, has dropped out.
            Assert.Equal(New String() {"LOW-BELT|8", "LOW-HOSE|4"}, LowRows(dgLow))
            ' Purchase Order Reports: Bolt's open orders.
            strPrinted = ReportPrinted(New FWReportForms.frmPurchaseOrderReports, "Purchase Order Reports", Sub(frmReports)
                                                                                                             ' Purchase order report sorted by vendor code,
                                                                                                             ' limited to the range APO-BOLT to APO-BOLT and to
                                                                                                             ' open orders. Acme's name must not appear.
                                                                                                             Field(frmReports, "cmbSelectReport").Text = "PURCHASE ORDER REPORT"
                                                                                                             Field(frmReports, "cmbSortOrder").Text = "VENDOR CODE"
                                                                                                             Chosen(frmReports, "APO-BOLT", "APO-BOLT", "OPEN")
                                                                                                         End Sub)
            Assert.Contains("APO-BOLT", strPrinted)
            Assert.DoesNotContain("APO-ACME", strPrinted)

            ' All the rest: one order for Acme's north-shop parts, taxed at Acme's rate.
            strShown = Answered("OK", Sub() CType(Field(frm, "btnAllVendors"), Button).PerformClick())
            ' The second creation takes every low row left, which is Acme's north-shop belt and
            ' hose.
            Assert.Contains("created for all low stock items", strShown)
            ' Tax is quantity × cost × Acme's 0.1. Belt: 8 × 3 × 0.1 = 2.4. Hose: 4 × 1 × 0.1 =
            ' 0.4. PartCost is the stock cost of each part, and APO-OLD's line is left out by its
            ' header ID.
            Assert.Equal(New String() {intBelt & "|8|3|2.4", intHose & "|4|1|0.4"}, Rows("SELECT InventoryID, Quantity, PODetailTable.PartCost, SalesTax FROM PODetailTable INNER JOIN POHeaderTable ON PODetailTable.POHeaderID = POHeaderTable.POHeaderID WHERE VendorID = " & intAcme & " AND LocationID = " & intNorth & " AND POHeaderTable.POHeaderID <> " & intHeader & " ORDER BY PODetailID"))
        Finally
            ' Closing the MDI container closes the job form with it, even when an assertion has
            ' failed.
            frmParent.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Receiving posts quantity, cost, freight and tax into stock. It leaves an order issued while
    ''' any line is short and closes it once every line is received. The freight is shared over the
    ''' value of the parts received.
    ''' </summary>
    <Fact>
    Public Sub ReceivingAPurchaseOrderRaisesStockAveragesCostWithFreightAndTaxAndClosesTheOrder()
        Dim intYard As Integer = NewCode("LocationCodeTable", "LocationCode", "RCV-YARD", "SystemID", 1)
        Dim intVendor As Integer = NewCode("VendorCodeTable", "VendorCode", "RCV-VENDOR", "PartsTaxRate", 0.1)
        ' 10 pumps at 2.00 in stock; none of the seals.
        Dim intPump As Integer = Stock("RCV-PUMP", intYard, intVendor, 10, 2, 0, 0)
        ' The seal starts at 0 on hand and 0 cost, so its new cost comes only from this receipt.
        Dim intSeal As Integer = Stock("RCV-SEAL", intYard, intVendor, 0, 0, 0, 0)
        ' The order: 10 pumps at 3.00 (taxable), 4 seals at 1.50 (not taxable).
        Dim intPO As Integer = IssuedPO("RCV-1", intVendor, intYard, intPump, 10, 3)
        ' A second, non-taxable line is added straight to the issued order. Scalar only runs the
        ' insert here; nothing it returns is used.
        Scalar("INSERT INTO PODetailTable (POHeaderID, ItemStatus, InventoryID, Quantity, PartCost, Taxable) VALUES (" & intPO & ", 'ISSUED', " & intSeal & ", 4, 1.5, 0)")
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmReceivePO, "Receive PO Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' A receipt of the order with 5.00 freight takes its open lines.
            Dim strShown As String = Answered("OK", Sub()
                                                                              ' A new receipt picks the purchase order. On save
                                                                              ' the form fills its lines from the order's open
                                                                              ' lines, the 10 pumps and the 4 seals.
                                                                              ClickToolbar(tbMain, "cmdNew")
                                                                              InventoryFormTests.SetLookup(frm, "lookPurchaseOrders", "RCV-1", intPO)
                                                                              Field(frm, "numRecTotalFreight").Text = "5"
                                                                              ClickToolbar(tbMain, "cmdSave")
                                                                              CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                                                          End Sub)
            ' No message box may come up anywhere in the receipt steps above.
            Assert.True(strShown Is Nothing, strShown)
            Assert.Equal(New String() {"RCV-PUMP|10|0", "RCV-SEAL|4|0"}, Rows("SELECT PartCode, RecQuantity, QtyBackOrdered FROM ReceivePODetailTable INNER JOIN PODetailTable ON ReceivePODetailTable.PODetailID = PODetailTable.PODetailID INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID WHERE POHeaderID = " & intPO & " ORDER BY PartCode"))

            ' 12 pumps are more than the order holds: refused and set back to the 10 on order. Six
            ' come, four stay on back order.
            strShown = Answered("OK", Sub() ClickToolbar(tbMain, "cmdEdit"))
            ' Switching the line to edit must raise no message.
            Assert.True(strShown Is Nothing, strShown)
            ' Typed runs the box's Validating handlers. 12 is more than the 10 on order, so the
            ' box is refused and set back to 10.
            strShown = Answered("OK", Sub() Typed(frm, "numRecQuantity", "12"))
            Assert.Contains("more than the quantity on order", strShown)
            Assert.Equal(10D, Number(frm, "numRecQuantity"))
            ' 6 received out of 10 ordered leaves 10 - 6 = 4 on back order, which the form works
            ' out itself.
            Typed(frm, "numRecQuantity", "6")
            Assert.Equal(4D, Number(frm, "numQtyBackOrdered"))
            ClickToolbar(tbMain, "cmdSave")
            CType(Field(frm, "btnVendorInfo"), Button).PerformClick()

            ' The special toolbar button posts the receipt after the confirm question, which is
            ' answered with its posting button.
            strShown = Answered("Post Receipt - F5", Sub() ClickToolbar(tbMain, "cmdSpecial"))
            Assert.Contains("posted successfully", strShown)
            ' Freight 5.00 over 24.00 of parts: 3.75 on the pumps, 1.25 on the seals; tax 10% on
            ' the pumps. Pumps (20 + 18 + 3.75 + 1.80) / 16, seals (6 + 1.25) / 4.
            Assert.Equal(New String() {"16|2.7219", "4|1.8125"}, Rows("SELECT QtyOnHand, PartCost FROM InventoryMasterTable WHERE InventoryID IN (" & intPump & ", " & intSeal & ") ORDER BY InventoryID"))
            ' The pump line stays ISSUED with 6 of 10 received, the seal line is RECEIVED, and the
            ' header stays ISSUED because a line is still short. The header status is appended
            ' after the detail rows.
            Assert.Equal(New String() {"ISSUED|6", "RECEIVED|4", "ISSUED"}, Rows("SELECT ItemStatus, QtyReceived FROM PODetailTable WHERE POHeaderID = " & intPO & " ORDER BY PODetailID").Concat(Rows("SELECT Status FROM POHeaderTable WHERE POHeaderID = " & intPO)).ToArray())
            ' The pump transaction keeps the stock before posting (10 at 2.00) beside what this
            ' receipt brought: 6 at 3.00, with its 3.75 share of freight and 1.80 of tax.
            Assert.Equal(New String() {"PURCHASE ORDER|RCV-1|10|2|6|3|3.75|1.8"}, Rows("SELECT Source, PONumber, OldQtyOnHand, OldPartCost, TranQty, TranCost, TranFreight, TranTax FROM InventoryTransactionTable WHERE InventoryID = " & intPump))
            Assert.Equal("POSTED", Field(frm, "txtStatus").Text)

            ' The four on back order come in a second receipt, which closes the order.
            strShown = Answered("Post Receipt - F5", Sub()
                                                                            ' The second receipt takes only what is still open,
                                                                            ' the 4 pumps on back order. No freight is entered,
                                                                            ' so nothing extra is added to cost.
                                                                            ClickToolbar(tbMain, "cmdNew")
                                                                            InventoryFormTests.SetLookup(frm, "lookPurchaseOrders", "RCV-1", intPO)
                                                                            ClickToolbar(tbMain, "cmdSave")
                                                                            ClickToolbar(tbMain, "cmdSpecial")
                                                                        End Sub)
            Assert.Contains("posted successfully", strShown)
            ' Now both lines are RECEIVED and the header is CLOSED. The pump line shows 6 + 4 = 10
            ' received.
            Assert.Equal(New String() {"RECEIVED|10", "RECEIVED|4", "CLOSED"}, Rows("SELECT ItemStatus, QtyReceived FROM PODetailTable WHERE POHeaderID = " & intPO & " ORDER BY PODetailID").Concat(Rows("SELECT Status FROM POHeaderTable WHERE POHeaderID = " & intPO)).ToArray())
            ' 16 from the first receipt plus 4 from the second makes 20 on hand.
            Assert.Equal("20", Rows("SELECT QtyOnHand FROM InventoryMasterTable WHERE InventoryID = " & intPump)(0))

            ' The toolbar print of the current receipt shows its order number and part.
            Dim strPrinted As String = ReportTests.Printed(Sub() ClickToolbar(tbMain, "cmdPrint"))
            Assert.Contains("RCV-1", strPrinted)
            Assert.Contains("RCV-PUMP", strPrinted)
            ' Each posting made a vendor invoice; Invoice Reports prints the first.
            Dim strInvoice As String = CStr(Scalar("SELECT MIN(InvoiceHeaderID) FROM InvoiceHeaderTable WHERE POHeaderID = " & intPO))
            ' MIN gives the invoice of the first posting. Its ID, as text, is both ends of the
            ' invoice report's range, and no filter is chosen.
            strPrinted = ReportPrinted(New FWReportForms.frmInvoiceReports, "Invoice Reports", Sub(frmReports) Chosen(frmReports, strInvoice, strInvoice, Nothing))
            ' The prefixes "RCV-P" and "RCV-S" pick out the pump and seal codes without RCV-1,
            ' RCV-YARD or RCV-VENDOR. Their Concat fixes the expected order.
            Assert.Equal(New String() {"RCV-PUMP", "RCV-SEAL"}, ReportTests.Codes(strPrinted, "RCV-P").Concat(ReportTests.Codes(strPrinted, "RCV-S")).ToArray())
        Finally
            frmParent.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Quantity adjustments set the on-hand count. Cost adjustments keep the count and set a new
    ''' cost. Posting closes the adjustment so it can no longer be posted or deleted.
    ''' </summary>
    <Fact>
    Public Sub AnAdjustmentSetsTheCountedQuantityOrANewCostWhenPosted()
        Dim intShop As Integer = NewCode("LocationCodeTable", "LocationCode", "ADJ-SHOP", "SystemID", 1)
        ' The vendor argument is 1 for all three parts. Nothing in this test depends on the
        ' vendor.
        Dim intFilter As Integer = Stock("ADJ-FILTER", intShop, 1, 10, 2.5, 0, 0)
        Dim intBelt As Integer = Stock("ADJ-BELT", intShop, 1, 40, 2.5, 0, 0)
        Dim intClamp As Integer = Stock("ADJ-CLAMP", intShop, 1, 3, 1, 0, 0)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmAdjustmentEntry, "Adjustment Entry Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' 7 filters counted; the belts' cost goes to 3.00, and while it is a cost adjustment
            ' the quantity stays closed.
            Dim strShown As String = Answered("Yes", Sub()
                                                                              ' Header first, with the shop as location.
                                                                              ' btnPartInfo then moves the form to the part lines,
                                                                              ' where each cmdNew and cmdSave adds one line.
                                                                              ClickToolbar(tbMain, "cmdNew")
                                                                              InventoryFormTests.SetLookup(frm, "lookLocationCode", "ADJ-SHOP", intShop)
                                                                              ClickToolbar(tbMain, "cmdSave")
                                                                              CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                                                              ClickToolbar(tbMain, "cmdNew")
                                                                              PartChosen(frm, "ADJ-FILTER", PartID(intFilter))
                                                                              Field(frm, "numNewQuantity").Text = "8"
                                                                              ClickToolbar(tbMain, "cmdSave")
                                                                              ClickToolbar(tbMain, "cmdNew")
                                                                              PartChosen(frm, "ADJ-CLAMP", PartID(intClamp))
                                                                              Field(frm, "numNewQuantity").Text = "2"
                                                                              ClickToolbar(tbMain, "cmdSave")
                                                                              ' Lines in part code order: the clamps' is taken out again, the
                                                                              ' filters' corrected to 7.
                                                                              CType(Field(frm, "dgParts"), DataGrid).CurrentRowIndex = 0
                                                                              ' The "Yes" answer given to the whole block confirms
                                                                              ' this delete. Its question is the text asserted
                                                                              ' afterwards.
                                                                              ClickToolbar(tbMain, "cmdDelete")
                                                                              CType(Field(frm, "dgParts"), DataGrid).CurrentRowIndex = 0
                                                                              ' Once the clamp's line is gone, row 0 is the
                                                                              ' filter's line, and it is corrected from 8 to 7.
                                                                              ClickToolbar(tbMain, "cmdEdit")
                                                                              Field(frm, "numNewQuantity").Text = "7"
                                                                              ClickToolbar(tbMain, "cmdSave")
                                                                              ClickToolbar(tbMain, "cmdNew")
                                                                              PartChosen(frm, "ADJ-BELT", PartID(intBelt))
                                                                              CType(Field(frm, "rbPartCost"), RadioButton).Checked = True
                                                                              ' The quantity box must be disabled while the cost
                                                                              ' radio button is checked, so a cost line keeps the
                                                                              ' current count (40).
                                                                              Assert.False(Field(frm, "numNewQuantity").Enabled)
                                                                              Field(frm, "numNewPartCost").Text = "3"
                                                                              ClickToolbar(tbMain, "cmdSave")
                                                                          End Sub)
            Assert.Contains("delete the current record", strShown)
            ' Ordered by part code: the belt is a cost line (not a quantity adjustment) at its 40
            ' with new cost 3, and the filter is a quantity line at 7 with its cost kept at 2.5.
            ' The clamp's deleted line is absent.
            Assert.Equal(New String() {"ADJ-BELT|False|40|3", "ADJ-FILTER|True|7|2.5"}, Rows("SELECT PartCode, QuantityAdjustment, NewQuantity, NewPartCost FROM AdjustmentDetailTable INNER JOIN InventoryMasterTable ON AdjustmentDetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID WHERE LocationID = " & intShop & " ORDER BY PartCode"))

            ' Back on the header, the special button posts. "Yes" confirms the posting.
            strShown = Answered("Yes", Sub()
                                                              CType(Field(frm, "btnLocationInfo"), Button).PerformClick()
                                                              ClickToolbar(tbMain, "cmdSpecial")
                                                          End Sub)
            Assert.Contains("posted successfully", strShown)
            ' In InventoryID order, the filter was stocked before the belt. Filter 10 → 7 at 2.5;
            ' belt stays 40 with cost 2.5 → 3.
            Assert.Equal(New String() {"7|2.5", "40|3"}, Rows("SELECT QtyOnHand, PartCost FROM InventoryMasterTable WHERE InventoryID IN (" & intFilter & ", " & intBelt & ") ORDER BY InventoryID"))
            ' The filters' transaction is the 3 short at the old cost; the belts' is all 40 at the
            ' 0.50 the cost rose.
            Assert.Equal(New String() {"ADJUSTMENT|10|2.5|7|2.5|-3|2.5", "ADJUSTMENT|40|2.5|40|3|40|0.5"}, Rows("SELECT Source, OldQtyOnHand, OldPartCost, NewQtyOnHand, NewPartCost, TranQty, TranCost FROM InventoryTransactionTable WHERE InventoryID IN (" & intFilter & ", " & intBelt & ") ORDER BY InventoryID"))
            ' Posted: closed, neither posted again nor deleted; found by its location.
            Found(tbMain, "LOCATION CODE", "ADJ-SHOP")
            Assert.Equal("ADJ-SHOP", Field(frm, "lookLocationCode").Text)
            Assert.Equal("CLOSED", Field(frm, "txtStatus").Text)
            ' A closed adjustment must offer neither posting nor deleting.
            Assert.False(tbMain.SpecialButtonEnabled)
            Assert.False(tbMain.DeleteButtonEnabled)

            Dim strPrinted As String = ReportTests.Printed(Sub() ClickToolbar(tbMain, "cmdPrint"))
            ' The printed adjustment lists its two parts. The location code ADJ-SHOP shares the
            ' prefix, so it is filtered out.
            Assert.Equal(New String() {"ADJ-BELT", "ADJ-FILTER"}, ReportTests.Codes(strPrinted, "ADJ-").Where(Function(c) c <> "ADJ-SHOP").ToArray())
            ' Adjustment Reports: the closed adjustments of the range.
            Dim strNumber As String = Field(frm, "numTranNo").Text
            strPrinted = ReportPrinted(New FWReportForms.frmAdjustmentReports, "Adjustment Reports", Sub(frmReports) Chosen(frmReports, strNumber, strNumber, "CLOSED"))
            Assert.Equal(New String() {"ADJ-BELT", "ADJ-FILTER"}, ReportTests.Codes(strPrinted, "ADJ-").Where(Function(c) c <> "ADJ-SHOP").ToArray())
            ' The same range with the OPEN filter prints none of the parts, because the adjustment
            ' is closed.
            strPrinted = ReportPrinted(New FWReportForms.frmAdjustmentReports, "Adjustment Reports", Sub(frmReports) Chosen(frmReports, strNumber, strNumber, "OPEN"))
            Assert.Empty(ReportTests.Codes(strPrinted, "ADJ-"))
        Finally
            frmParent.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deleting a line must act on the row the user sees as current in the sorted view, not on the
    ''' row at that index in the table.
    ''' </summary>
    <Fact>
    Public Sub TheLineChosenInAGridSortedByTheUserIsTheOneDeleted()
        Dim intShop As Integer = NewCode("LocationCodeTable", "LocationCode", "SRT-SHOP", "SystemID", 1)
        Dim intFilter As Integer = Stock("SRT-FILTER", intShop, 1, 10, 2.5, 0, 0)
        Dim intClamp As Integer = Stock("SRT-CLAMP", intShop, 1, 3, 1, 0, 0)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmAdjustmentEntry, "Adjustment Entry Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' The lines in the order they were entered, then sorted by part code (as a click on its
            ' header does): the first row is the clamps', and that line is deleted, not the first
            ' line of the table.
            Answered("Yes", Sub()
                                ' The same entry as the adjustment test: a header for the shop,
                                ' then filter and clamp lines in that order.
                                ClickToolbar(tbMain, "cmdNew")
                                InventoryFormTests.SetLookup(frm, "lookLocationCode", "SRT-SHOP", intShop)
                                ClickToolbar(tbMain, "cmdSave")
                                CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                ClickToolbar(tbMain, "cmdNew")
                                PartChosen(frm, "SRT-FILTER", PartID(intFilter))
                                Field(frm, "numNewQuantity").Text = "8"
                                ClickToolbar(tbMain, "cmdSave")
                                ClickToolbar(tbMain, "cmdNew")
                                PartChosen(frm, "SRT-CLAMP", PartID(intClamp))
                                Field(frm, "numNewQuantity").Text = "2"
                                ClickToolbar(tbMain, "cmdSave")
                                Dim dgParts As DataGrid = CType(Field(frm, "dgParts"), DataGrid)
                                ' Sorting the default view, as a header click does, puts SRT-CLAMP
                                ' at row 0 while the table still holds the filter's line first.
                                CType(dgParts.DataSource, DataTable).DefaultView.Sort = "PartCode"
                                ' Moving to row 1 first makes the move to row 0 a real change of
                                ' current row, so the grid raises its current-cell change before
                                ' the delete.
                                dgParts.CurrentRowIndex = 1
                                dgParts.CurrentRowIndex = 0
                                ClickToolbar(tbMain, "cmdDelete")
                            End Sub)
            ' Only the filter's line is left, which proves the clamp's line (current in the sorted
            ' view) was the one deleted.
            Assert.Equal(New String() {"SRT-FILTER"}, Rows("SELECT PartCode FROM AdjustmentDetailTable INNER JOIN InventoryMasterTable ON AdjustmentDetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID WHERE LocationID = " & intShop))
        Finally
            frmParent.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A return takes stock out at its own cost, along with its share of freight and tax, and
    ''' averages what is left.
    ''' </summary>
    <Fact>
    Public Sub AReturnToTheVendorTakesOutStockWithItsCostFreightAndTax()
        Dim intYard As Integer = NewCode("LocationCodeTable", "LocationCode", "RET-YARD", "SystemID", 1)
        Dim intVendor As Integer = NewCode("VendorCodeTable", "VendorCode", "RET-VENDOR", "PartsTaxRate", 0.1)
        Dim intHose As Integer = Stock("RET-HOSE", intYard, intVendor, 10, 2, 0, 0)
        Dim intCap As Integer = Stock("RET-CAP", intYard, intVendor, 5, 1, 0, 0)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmReturnInventory, "Return Inventory Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' 2 hoses at 3.00 (taxable) and a cap at 1.00 (not) go back with 1.40 freight.
            Dim strShown As String = Answered("Yes", Sub()
                                                                               ' Header: the order number, vendor, location and
                                                                               ' freight. Then one line per part. The cap's taxable
                                                                               ' box is cleared. The hose line's taxable box is
                                                                               ' left as the form sets it.
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               Field(frm, "txtPONumber").Text = "RET-9"
                                                                               InventoryFormTests.SetLookup(frm, "lookVendorCode", "RET-VENDOR", intVendor)
                                                                               InventoryFormTests.SetLookup(frm, "lookLocationCode", "RET-YARD", intYard)
                                                                               Field(frm, "numReturnFreight").Text = "1.4"
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               PartChosen(frm, "RET-HOSE", PartID(intHose))
                                                                               Field(frm, "numQuantity").Text = "2"
                                                                               Field(frm, "numPartCost").Text = "3"
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               PartChosen(frm, "RET-CAP", PartID(intCap))
                                                                               Field(frm, "numQuantity").Text = "1"
                                                                               Field(frm, "numPartCost").Text = "1"
                                                                               CType(Field(frm, "chkTaxable"), CheckBox).Checked = False
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               CType(Field(frm, "btnVendorInfo"), Button).PerformClick()
                                                                               ClickToolbar(tbMain, "cmdSpecial")
                                                                           End Sub)
            Assert.Contains("posted successfully", strShown)
            ' Freight 1.40 over 7.00 of parts: 1.20 on the hoses, 0.20 on the cap; tax 0.60 on the
            ' hoses. Hoses (20 - 6 - 1.20 - 0.60) / 8, cap (5 - 1 - 0.20) / 4.
            Assert.Equal(New String() {"8|1.525", "4|0.95"}, Rows("SELECT QtyOnHand, PartCost FROM InventoryMasterTable WHERE InventoryID IN (" & intHose & ", " & intCap & ") ORDER BY InventoryID"))
            ' The hose's transaction carries the return's order number and vendor: 2 at 3.00, with
            ' its 1.20 freight and 0.60 tax.
            Assert.Equal(New String() {"RETURN|RET-9|" & intVendor & "|2|3|1.2|0.6"}, Rows("SELECT Source, PONumber, VendorID, TranQty, TranCost, TranFreight, TranTax FROM InventoryTransactionTable WHERE InventoryID = " & intHose))
            ' Found again by vendor code. The order number shows it is the same return, now closed
            ' and not deletable.
            Found(tbMain, "VENDOR CODE", "RET-VENDOR")
            Assert.Equal("RET-9", Field(frm, "txtPONumber").Text)
            Assert.Equal("CLOSED", Field(frm, "txtStatus").Text)
            Assert.False(tbMain.DeleteButtonEnabled)

            Dim strPrinted As String = ReportTests.Printed(Sub() ClickToolbar(tbMain, "cmdPrint"))
            ' Only the two part codes are kept: the order number, yard and vendor codes share the
            ' prefix and are dropped. They are sorted because their printed order is not what is
            ' tested.
            Assert.Equal(New String() {"RET-CAP", "RET-HOSE"}, ReportTests.Codes(strPrinted, "RET-").Where(Function(c) c <> "RET-9" AndAlso c <> "RET-YARD" AndAlso c <> "RET-VENDOR").OrderBy(Function(c) c).ToArray())
            Dim strNumber As String = Field(frm, "numTranNo").Text
            strPrinted = ReportPrinted(New FWReportForms.frmReturnInventoryReports, "Return Inventory Reports", Sub(frmReports) Chosen(frmReports, strNumber, strNumber, "CLOSED"))
            Assert.Equal(New String() {"RET-CAP", "RET-HOSE"}, ReportTests.Codes(strPrinted, "RET-").Where(Function(c) c <> "RET-9" AndAlso c <> "RET-YARD" AndAlso c <> "RET-VENDOR").OrderBy(Function(c) c).ToArray())
        Finally
            frmParent.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Supplies take stock out at its current cost and leave that cost as it was. An open supplies
    ''' issue can be deleted together with its lines.
    ''' </summary>
    <Fact>
    Public Sub SuppliesIssuedTakeStockOutAtItsCost()
        Dim intShop As Integer = NewCode("LocationCodeTable", "LocationCode", "SUP-SHOP", "SystemID", 1)
        Dim intRag As Integer = Stock("SUP-RAG", intShop, 1, 20, 0.5, 0, 0)
        Dim intGlove As Integer = Stock("SUP-GLOVE", intShop, 1, 4, 2, 0, 0)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmSuppliesEntry, "Supplies Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' The employee lookup is set to UNKNOWN with ID 1. The two lines issue 3 rags and 1
            ' glove.
            Dim strShown As String = Answered("Yes", Sub()
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               InventoryFormTests.SetLookup(frm, "lookLocationCode", "SUP-SHOP", intShop)
                                                                               InventoryFormTests.SetLookup(frm, "lookEmployeeCode", "UNKNOWN", 1)
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               PartChosen(frm, "SUP-RAG", PartID(intRag))
                                                                               Field(frm, "numQuantity").Text = "3"
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               PartChosen(frm, "SUP-GLOVE", PartID(intGlove))
                                                                               Field(frm, "numQuantity").Text = "1"
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               CType(Field(frm, "btnLocationInfo"), Button).PerformClick()
                                                                               ClickToolbar(tbMain, "cmdSpecial")
                                                                           End Sub)
            Assert.Contains("posted successfully", strShown)
            ' Rags 20 - 3 = 17 and gloves 4 - 1 = 3, each still at its own cost.
            Assert.Equal(New String() {"17|0.5", "3|2"}, Rows("SELECT QtyOnHand, PartCost FROM InventoryMasterTable WHERE InventoryID IN (" & intRag & ", " & intGlove & ") ORDER BY InventoryID"))
            ' The transaction records the move from 20 to 17: 3 rags at the 0.50 cost.
            Assert.Equal(New String() {"SUPPLIES|20|17|3|0.5"}, Rows("SELECT Source, OldQtyOnHand, NewQtyOnHand, TranQty, TranCost FROM InventoryTransactionTable WHERE InventoryID = " & intRag))
            Assert.Equal("CLOSED", Field(frm, "txtStatus").Text)
            ' Kept to show, below, that the search lands on this posted issue and not on the
            ' deleted one.
            Dim strNumber As String = Field(frm, "numTranNo").Text

            ' A second issue, still open, is deleted with its line.
            Answered("Yes", Sub()
                                                   ' A second issue of 5 rags is saved but not posted.
                                                   ' The delete on its header is confirmed by the "Yes"
                                                   ' answer.
                                                   ClickToolbar(tbMain, "cmdNew")
                                                   InventoryFormTests.SetLookup(frm, "lookLocationCode", "SUP-SHOP", intShop)
                                                   InventoryFormTests.SetLookup(frm, "lookEmployeeCode", "UNKNOWN", 1)
                                                   ClickToolbar(tbMain, "cmdSave")
                                                   CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                                   ClickToolbar(tbMain, "cmdNew")
                                                   PartChosen(frm, "SUP-RAG", PartID(intRag))
                                                   Field(frm, "numQuantity").Text = "5"
                                                   ClickToolbar(tbMain, "cmdSave")
                                                   CType(Field(frm, "btnLocationInfo"), Button).PerformClick()
                                                   ClickToolbar(tbMain, "cmdDelete")
                                               End Sub)
            ' The rag's only line is still the 3 on the first issue. The deleted issue's 5-rag
            ' line has gone with its header.
            Assert.Equal(New String() {strNumber & "|3"}, Rows("SELECT SuppliesHeaderTable.SuppliesHeaderID, Quantity FROM SuppliesHeaderTable INNER JOIN SuppliesDetailTable ON SuppliesHeaderTable.SuppliesHeaderID = SuppliesDetailTable.SuppliesHeaderID WHERE InventoryID = " & intRag))
            ' A search by employee code finds the posted issue by its number.
            Found(tbMain, "EMPLOYEE CODE", "UNKNOWN")
            Assert.Equal(strNumber, Field(frm, "numTranNo").Text)

            Dim strPrinted As String = ReportTests.Printed(Sub() ClickToolbar(tbMain, "cmdPrint"))
            Assert.Equal(New String() {"SUP-GLOVE", "SUP-RAG"}, ReportTests.Codes(strPrinted, "SUP-").Where(Function(c) c <> "SUP-SHOP").ToArray())
            ' Supplies report for that issue number, closed ones only. Its two parts are listed in
            ' part code order, as the assertion requires.
            strPrinted = ReportPrinted(New FWReportForms.frmSuppliesInventoryReports, "Supplies Report", Sub(frmReports) Chosen(frmReports, strNumber, strNumber, "CLOSED"))
            Assert.Equal(New String() {"SUP-GLOVE", "SUP-RAG"}, ReportTests.Codes(strPrinted, "SUP-").Where(Function(c) c <> "SUP-SHOP").ToArray())
        Finally
            frmParent.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A transfer moves stock from one location to another. The receiving location averages its old
    ''' stock with the stock it takes in. A location that has no row for a part gets one at the
    ''' incoming cost.
    ''' </summary>
    <Fact>
    Public Sub ATransferMovesStockAndAveragesItsCostIntoTheOtherLocation()
        Dim intNorth As Integer = NewCode("LocationCodeTable", "LocationCode", "TRF-NORTH", "SystemID", 1)
        Dim intSouth As Integer = NewCode("LocationCodeTable", "LocationCode", "TRF-SOUTH", "SystemID", 1)
        Dim intBrake As Integer = Stock("TRF-BRAKE", intNorth, 1, 10, 4, 0, 0)
        ' A south row of the same part code, sharing the brake's PartID: 4 at 5.00.
        Dim intSouthBrake As Integer = Stock("TRF-BRAKE", intSouth, 1, 4, 5, 0, 0, PartID(intBrake))
        Dim intLamp As Integer = Stock("TRF-LAMP", intNorth, 1, 5, 1, 0, 0)
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmTransferEntry, "Transfer Inventory Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' 4 brakes and 2 lamps go south, where there are no lamps yet.
            Dim strShown As String = Answered("Yes", Sub()
                                                                               ' From north to south, 4 brakes and 2 lamps.
                                                                               ' btnLocationInfo goes back to the header before the
                                                                               ' posting.
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               InventoryFormTests.SetLookup(frm, "lookFromLocation", "TRF-NORTH", intNorth)
                                                                               InventoryFormTests.SetLookup(frm, "lookToLocation", "TRF-SOUTH", intSouth)
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               PartChosen(frm, "TRF-BRAKE", PartID(intBrake))
                                                                               Field(frm, "numQuantity").Text = "4"
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               ClickToolbar(tbMain, "cmdNew")
                                                                               PartChosen(frm, "TRF-LAMP", PartID(intLamp))
                                                                               Field(frm, "numQuantity").Text = "2"
                                                                               ClickToolbar(tbMain, "cmdSave")
                                                                               CType(Field(frm, "btnLocationInfo"), Button).PerformClick()
                                                                               ClickToolbar(tbMain, "cmdSpecial")
                                                                           End Sub)
            Assert.Contains("posted successfully", strShown)
            ' Brakes: 6 left north at 4.00; south (4 x 5.00 + 4 x 4.00) / 8. Lamps: 3 north, 2 south at 1.00.
            Assert.Equal(New String() {"TRF-NORTH|TRF-BRAKE|6|4", "TRF-NORTH|TRF-LAMP|3|1", "TRF-SOUTH|TRF-BRAKE|8|4.5", "TRF-SOUTH|TRF-LAMP|2|1"}, Rows("SELECT LocationCode, PartCode, QtyOnHand, PartCost FROM InventoryMasterTable INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID WHERE PartCode LIKE 'TRF-%' ORDER BY LocationCode, PartCode"))
            ' In TransactionID order, the north row's TRANSFER OUT comes before the south row's
            ' TRANSFER IN, each 4 at the north cost of 4.00.
            Assert.Equal(New String() {"TRANSFER OUT|4|4", "TRANSFER IN|4|4"}, Rows("SELECT Source, TranQty, TranCost FROM InventoryTransactionTable WHERE InventoryID IN (" & intBrake & ", " & intSouthBrake & ") ORDER BY TransactionID"))
            ' Found by the from-location. The to-location and CLOSED status show it is the posted
            ' transfer.
            Found(tbMain, "FROM LOCATION", "TRF-NORTH")
            Assert.Equal("TRF-SOUTH", Field(frm, "lookToLocation").Text)
            Assert.Equal("CLOSED", Field(frm, "txtStatus").Text)

            Dim strPrinted As String = ReportTests.Printed(Sub() ClickToolbar(tbMain, "cmdPrint"))
            ' Location codes also begin with "TRF-", so the codes holding NORTH or SOUTH are
            ' dropped. Distinct folds any part code printed more than once.
            Assert.Equal(New String() {"TRF-BRAKE", "TRF-LAMP"}, ReportTests.Codes(strPrinted, "TRF-").Where(Function(c) Not c.Contains("NORTH") AndAlso Not c.Contains("SOUTH")).Distinct().ToArray())
            Dim strNumber As String = Field(frm, "numTranNo").Text
            strPrinted = ReportPrinted(New FWReportForms.frmTransferInventoryReports, "Transfer Inventory Reports", Sub(frmReports) Chosen(frmReports, strNumber, strNumber, "CLOSED"))
            Assert.Equal(New String() {"TRF-BRAKE", "TRF-LAMP"}, ReportTests.Codes(strPrinted, "TRF-").Where(Function(c) Not c.Contains("NORTH") AndAlso Not c.Contains("SOUTH")).Distinct().ToArray())
            ' Inventory Transaction Reports: each part's movement out and in (the list has a date
            ' range only).
            strPrinted = ReportPrinted(New FWReportForms.frmInventoryTransactionReports, "Inventory Transaction Reports", Sub(frmReports) Field(frmReports, "cmbSelectReport").Text = "TRANSFER TRANSACTION LIST")
            ' Each part moved out of one location and into another, so each code shows up twice.
            ' Sorting makes the check independent of printed order.
            Assert.Equal(New String() {"TRF-BRAKE", "TRF-BRAKE", "TRF-LAMP", "TRF-LAMP"}, ReportTests.Codes(strPrinted, "TRF-").Where(Function(c) Not c.Contains("NORTH") AndAlso Not c.Contains("SOUTH")).OrderBy(Function(c) c).ToArray())
        Finally
            frmParent.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Part codes are added, found by description, edited, listed over a range and deleted. The
    ''' UNKNOWN code refuses to be deleted. Every step is driven through the form's toolbar.
    ''' </summary>
    <Fact>
    Public Sub PartCodesAreAddedFoundEditedDeletedAndListedButUnknownStays()
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmPartTable, "Part Code Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            Dim strShown As String = Answered("OK", Sub()
                                                                              ' Two parts with 90 warranty days and the UNKNOWN
                                                                              ' category (ID 1). Only the wiper is active.
                                                                              For Each strPart As String In {"PRT-WIPER", "PRT-AXLE"}
                                                                                  ClickToolbar(tbMain, "cmdNew")
                                                                                  Field(frm, "txtPartCode").Text = strPart
                                                                                  Field(frm, "txtDescription").Text = strPart & " PART"
                                                                                  Field(frm, "numWarrantyDays").Text = "90"
                                                                                  CType(Field(frm, "chkActive"), CheckBox).Checked = (strPart = "PRT-WIPER")
                                                                                  InventoryFormTests.SetLookup(frm, "lookCategoryCode", "UNKNOWN", 1)
                                                                                  ClickToolbar(tbMain, "cmdSave")
                                                                              Next
                                                                          End Sub)
            Assert.True(strShown Is Nothing, strShown)
            Assert.Equal(New String() {"PRT-AXLE|PRT-AXLE PART|False|90", "PRT-WIPER|PRT-WIPER PART|True|90"}, Rows("SELECT PartCode, Description, Active, WarrantyDays FROM PartCodeTable WHERE PartCode LIKE 'PRT-%' ORDER BY PartCode"))

            ' Found by description; edited.
            Found(tbMain, GarroRo.clsPartTable.sortDescription, "PRT-WIPER", "NO FILTER")
            ' The description sort with "PRT-WIPER" lands on the wiper, whose description is
            ' "PRT-WIPER PART".
            Assert.Equal("PRT-WIPER", Field(frm, "txtPartCode").Text)
            ClickToolbar(tbMain, "cmdEdit")
            Field(frm, "txtDescription").Text = "WIPER BLADE"
            ClickToolbar(tbMain, "cmdSave")
            ' The edit is saved to the table.
            Assert.Equal("WIPER BLADE", Scalar("SELECT Description FROM PartCodeTable WHERE PartCode = 'PRT-WIPER'"))

            ' The list of the range's active codes.
            Dim strPrinted As String = ReportPrinted(New FWReportForms.frmPartReports, "Part Code List", Sub(frmReports)
                                                                                                             ' Both PRT- codes fall in the range PRT-A to PRT-Z.
                                                                                                             ' Only the active wiper is listed, so the inactive
                                                                                                             ' axle is left out.
                                                                                                             Field(frmReports, "lookFirstCode").Text = "PRT-A"
                                                                                                             Field(frmReports, "lookLastCode").Text = "PRT-Z"
                                                                                                         End Sub)
            Assert.Equal(New String() {"PRT-WIPER"}, ReportTests.Codes(strPrinted, "PRT-"))

            ' The UNKNOWN code is not deleted; another is.
            Found(tbMain, GarroRo.clsPartTable.sortPartCode, "UNKNOWN", "NO FILTER")
            ' The "Yes" answer confirms the delete, but the form refuses it for UNKNOWN and says
            ' so.
            strShown = Answered("Yes", Sub() ClickToolbar(tbMain, "cmdDelete"))
            Assert.Contains("can not delete the system constant UNKNOWN code", strShown)
            Found(tbMain, GarroRo.clsPartTable.sortPartCode, "PRT-AXLE", "NO FILTER")
            Answered("Yes", Sub() ClickToolbar(tbMain, "cmdDelete"))
            ' The PartID = 1 row is UNKNOWN and still there. The axle is gone and the wiper is
            ' left.
            Assert.Equal(New String() {"PRT-WIPER", "UNKNOWN"}, Rows("SELECT PartCode FROM PartCodeTable WHERE PartCode LIKE 'PRT-%' OR PartID = 1 ORDER BY PartCode"))
        Finally
            frmParent.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The inventory master reports: the valuation sorted by location, over the default bin range,
    ''' and the master list over a part code range.
    ''' </summary>
    <Fact>
    Public Sub InventoryMasterReportsRangeTheBinShelfCodesUnderTheLocationSortOfTheValuation()
        Dim intEast As Integer = NewCode("LocationCodeTable", "LocationCode", "IMR-EAST", "SystemID", 1)
        ' Bin codes that sort after every part code, so that a part code range leaves them out.
        Dim intBin1 As Integer = NewCode("BinShelfCodeTable", "BinShelfCode", "ZZ-BIN-1")
        ' A second bin, for grease and rags, so the default bin range has to take in both bins.
        Dim intBin2 As Integer = NewCode("BinShelfCodeTable", "BinShelfCode", "ZZ-BIN-2")
        ' Stock returns the new InventoryID, which goes straight into the update that puts the oil
        ' in the first bin.
        Scalar("UPDATE InventoryMasterTable SET BinShelfID = " & intBin1 & " WHERE InventoryID = " & Stock("IMR-OIL", intEast, 1, 5, 10, 0, 0))
        Scalar("UPDATE InventoryMasterTable SET BinShelfID = " & intBin2 & " WHERE InventoryID IN (" & Stock("IMR-GREASE", intEast, 1, 10, 3, 0, 0) & ", " & Stock("IMR-RAG", intEast, 1, 0, 1, 0, 0) & ")")

        ' The valuation by location, over the bins the form offers by default: stock of the
        ' location by value, 50.00 of oil before 30.00 of grease; none of the rags, out of stock.
        Dim strPrinted As String = ReportPrinted(New FWReportForms.frmInventoryMasterReports, "Inventory Master Reports", Sub(frmReports)
                                                                                                                           ' Oil is 5 × 10.00 = 50.00 and grease is 10 × 3.00 =
                                                                                                                           ' 30.00, so oil comes first. The rags have 0 on hand
                                                                                                                           ' and are not listed.
                                                                                                                           Field(frmReports, "cmbSelectReport").Text = "INVENTORY VALUATION REPORT"
                                                                                                                           Field(frmReports, "cmbSortOrder").Text = "LOCATION CODE"
                                                                                                                           Field(frmReports, "lookFirstLocation").Text = "IMR-EAST"
                                                                                                                           Field(frmReports, "lookLastLocation").Text = "IMR-EAST"
                                                                                                                       End Sub)
        Assert.Contains("INVENTORY VALUATION REPORT", strPrinted)
        ' The location code IMR-EAST shares the prefix and is dropped.
        Assert.Equal(New String() {"IMR-OIL", "IMR-GREASE"}, ReportTests.Codes(strPrinted, "IMR-").Where(Function(c) c <> "IMR-EAST").ToArray())

        ' The master list of a part code range, in part code order.
        strPrinted = ReportPrinted(New FWReportForms.frmInventoryMasterReports, "Inventory Master Reports", Sub(frmReports)
                                                                                                                 ' With no report chosen, the default report is
                                                                                                                 ' printed. The part range is IMR-GREASE to IMR-OIL,
                                                                                                                 ' and IMR-RAG sorts after IMR-OIL, so it is out of
                                                                                                                 ' range.
                                                                                                                 Field(frmReports, "lookFirstLocation").Text = "IMR-EAST"
                                                                                                                 Field(frmReports, "lookLastLocation").Text = "IMR-EAST"
                                                                                                                 Field(frmReports, "lookFirstPart").Text = "IMR-GREASE"
                                                                                                                 Field(frmReports, "lookLastPart").Text = "IMR-OIL"
                                                                                                             End Sub)
        Assert.Equal(New String() {"IMR-GREASE", "IMR-OIL"}, ReportTests.Codes(strPrinted, "IMR-").Where(Function(c) c <> "IMR-EAST").ToArray())
    End Sub

    ''' <summary>
    ''' The quick receipt list keeps to the chosen vendor range. The receipt report prints a single
    ''' receipt and its part lines.
    ''' </summary>
    <Fact>
    Public Sub QuickReceiptReportsListTheReceiptsOfAVendorRangeAndPrintAReceiptsParts()
        Dim intLocation As Integer = NewCode("LocationCodeTable", "LocationCode", "QRL-DOCK", "SystemID", 1)
        Dim intFuse As Integer = Stock("QRL-FUSE", intLocation, 1, 0, 0, 0, 0)
        Dim strReceipt As String = Nothing
        ' One header per vendor, each with a new vendor code. Replace turns QRV-ONE into PO number
        ' QRN-ONE, and QRV-TWO into QRN-TWO.
        For Each strVendor As String In {"QRV-ONE", "QRV-TWO"}
            Dim cmd As New SqlCommand("INSERT INTO ReceiveInventoryHeaderTable (SystemID, PONumber, Status, VendorID, LocationID, ReceiptDate) VALUES (1, @PONumber, 'POSTED', @VendorID, @LocationID, @Today); SELECT @@IDENTITY", Db())
            cmd.Parameters.AddWithValue("@PONumber", strVendor.Replace("QRV", "QRN"))
            cmd.Parameters.AddWithValue("@VendorID", NewCode("VendorCodeTable", "VendorCode", strVendor))
            cmd.Parameters.AddWithValue("@LocationID", intLocation)
            cmd.Parameters.AddWithValue("@Today", Today)
            ' Only the first receipt's ID is kept, as the text @@IDENTITY gives back. The second
            ' header is just inserted.
            If strReceipt Is Nothing Then strReceipt = CStr(cmd.ExecuteScalar()) Else cmd.ExecuteNonQuery()
        Next
        ' The fuse line, 8 at 1.10, belongs only to the first receipt.
        Scalar("INSERT INTO ReceiveInventoryDetailTable (ReceiveInventoryHeaderID, InventoryID, Quantity, PartCost) VALUES (" & strReceipt & ", " & intFuse & ", 8, 1.1)")

        ' The list sorted by vendor over QRV-ONE to QRV-ONE shows only that vendor's receipt
        ' number, QRN-ONE.
        Dim strPrinted As String = ReportPrinted(New FWReportForms.frmQuickReceiveInventoryReports, "Quick Receive Inventory Reports", Sub(frmReports)
                                                                                                                                         Field(frmReports, "cmbSelectRpt").Text = "QUICK RECEIVE LIST"
                                                                                                                                         Field(frmReports, "cmbSortOrder").Text = "VENDOR CODE"
                                                                                                                                         Chosen(frmReports, "QRV-ONE", "QRV-ONE", Nothing)
                                                                                                                                     End Sub)
        Assert.Equal(New String() {"QRN-ONE"}, ReportTests.Codes(strPrinted, "QRN-"))

        ' With no report chosen, the range of receipt IDs holds only the first receipt. Its number
        ' and its fuse are printed. "QRL-F" keeps the dock code QRL-DOCK out.
        strPrinted = ReportPrinted(New FWReportForms.frmQuickReceiveInventoryReports, "Quick Receive Inventory Reports", Sub(frmReports) Chosen(frmReports, strReceipt, strReceipt, Nothing))
        Assert.Equal(New String() {"QRN-ONE"}, ReportTests.Codes(strPrinted, "QRN-"))
        Assert.Equal(New String() {"QRL-FUSE"}, ReportTests.Codes(strPrinted, "QRL-F"))
    End Sub

    ''' <summary>
    ''' The reorder list is built by the automated PO class itself, with no form. It is checked on
    ''' the quantity on order, the quantity to order and the cost, for one part only.
    ''' </summary>
    <Fact>
    Public Sub TheReorderListLeavesOutInactiveUnleveledCoveredAndOtherCompanysParts()
        Dim intYard As Integer = NewCode("LocationCodeTable", "LocationCode", "ROP-YARD", "SystemID", 1)
        Dim intVendor As Integer = NewCode("VendorCodeTable", "VendorCode", "ROP-VENDOR")
        ' Listed: 1 of 5 with 3 received and 1 void on older orders (neither counts as on order).
        Dim intListed As Integer = Stock("ROP-LISTED", intYard, intVendor, 1, 1, 5, 9)
        ' Header 0 ties these lines to no order. A line received in full and a void line both add
        ' nothing on order.
        Scalar("INSERT INTO PODetailTable (POHeaderID, ItemStatus, InventoryID, Quantity, QtyReceived) VALUES (0, 'RECEIVED', " & intListed & ", 3, 3)")
        Scalar("INSERT INTO PODetailTable (POHeaderID, ItemStatus, InventoryID, Quantity) VALUES (0, 'VOID', " & intListed & ", 1)")
        ' Left out: inactive; no low level; at its low level; covered by 3 still to come of 5 on
        ' order; another company's.
        Scalar("UPDATE InventoryMasterTable SET Active = 0 WHERE InventoryID = " & Stock("ROP-INACTIVE", intYard, intVendor, 0, 1, 5, 9))
        ' A low level of 0 means no level, so the part is never low.
        Stock("ROP-NOLEVEL", intYard, intVendor, 0, 1, 0, 9)
        ' 5 on hand against a low level of 5 is not below it.
        Stock("ROP-ATLEVEL", intYard, intVendor, 5, 1, 5, 9)
        ' 2 on hand + (5 ordered - 2 received) = 5, which reaches the low level of 5, so the part
        ' is not listed.
        Scalar("INSERT INTO PODetailTable (POHeaderID, ItemStatus, InventoryID, Quantity, QtyReceived) VALUES (0, 'ISSUED', " & Stock("ROP-COVERED", intYard, intVendor, 2, 1, 5, 9) & ", 5, 2)")
        Dim intOther As Integer = Stock("ROP-OTHER", intYard, intVendor, 0, 1, 5, 9)
        ' The list is the second company's (the first company's is the automated PO job's).
        Scalar("UPDATE InventoryMasterTable SET SystemID = 2 WHERE PartID IN (SELECT PartID FROM PartCodeTable WHERE PartCode LIKE 'ROP-%')")
        ' Set after the update above, so ROP-OTHER alone ends up in company 3.
        Scalar("UPDATE InventoryMasterTable SET SystemID = 3 WHERE InventoryID = " & intOther)

        Dim clsAuto As New GarroRo.clsAutomatedPurchaseOrder
        clsAuto.SQLConnection = Db()
        clsAuto.SystemID = 2
        clsAuto.InitializeClass()

        ' ROP-LISTED: 0 on order, 9 - 1 = 8 to order, at its 1.00 cost = 8.00. The other ROP-
        ' parts must be absent.
        Assert.Equal(New String() {"ROP-LISTED|0|8|8"}, (From drLow As DataRow In clsAuto.DataTable.Rows Where CStr(drLow("PartCode")).StartsWith("ROP-")
                                                         Select CStr(drLow("PartCode")) & "|" & CDec(drLow("QtyOnOrder")).ToString("0.##") & "|" & CDec(drLow("QtyToOrder")).ToString("0.##") & "|" & CDec(drLow("CostToOrder")).ToString("0.##")).ToArray())
    End Sub

    ''' <summary>
    ''' When a posting takes the stock to zero, the cost is set to 0. Dividing the remaining value
    ''' by a zero quantity is not done.
    ''' </summary>
    <Fact>
    Public Sub StockThatGoesToNothingKeepsNoCost()
        Dim intYard As Integer = NewCode("LocationCodeTable", "LocationCode", "ZERO-YARD", "SystemID", 1)
        Dim intPart As Integer = Stock("ZERO-PART", intYard, 1, 4, 2.5, 0, 0)
        ' The common inventory class, used without any form. The same calls could change any
        ' company's stock, and SystemID 1 points it at the company the part was stocked under.
        Dim clsInvCommon As New GarroRo.clsInventoryCommonCommands
        clsInvCommon.SQLConnection = Db()
        clsInvCommon.SystemID = 1
        clsInvCommon.InitializeClass()

        ' All four go back to the vendor: no stock left, and its cost is 0, not a division by zero.
        clsInvCommon.SelectInventoryByID(intPart)
        ' The row is selected first, then the transaction is described by its source, quantity and
        ' cost. The transaction is written, and then the inventory row is updated, in that order.
        clsInvCommon.fldStrSource = "RETURN"
        clsInvCommon.fldSngTranQty = 4
        clsInvCommon.fldSngTranCost = 2.5
        clsInvCommon.InsertTransaction()
        clsInvCommon.UpdateInventory()

        ' 4 - 4 = 0 on hand, so the cost is 0.
        Assert.Equal(New String() {"0|0"}, Rows("SELECT QtyOnHand, PartCost FROM InventoryMasterTable WHERE InventoryID = " & intPart))
        ' The transaction keeps the old 4 at 2.50 next to the new 0 at 0.
        Assert.Equal(New String() {"RETURN|4|2.5|0|0"}, Rows("SELECT Source, OldQtyOnHand, OldPartCost, NewQtyOnHand, NewPartCost FROM InventoryTransactionTable WHERE InventoryID = " & intPart))
    End Sub

#Region " Helpers "
    ''' <summary>The part code and quantity to order of each row the automated PO lists.</summary>
    Private Shared Function LowRows(ByVal dgLow As DataGrid) As String()
        ' DataTable.Rows keeps the order the rows were added in and ignores the default view's
        ' sort. QtyToOrder is formatted with "0.##", so 8.00 reads "8".
        Return (From drLow As DataRow In CType(dgLow.DataSource, DataTable).Rows Select CStr(drLow("PartCode")) & "|" & CDec(drLow("QtyToOrder")).ToString("0.##")).ToArray()
    End Function

    ''' <summary>A part (a new code, or the one given) in stock at a location: quantity, cost, low and high
    ''' level, primary vendor; returns its inventory ID.</summary>
    Private Function Stock(ByVal strPart As String, ByVal intLocation As Integer, ByVal intVendor As Integer, ByVal decQty As Decimal, _
            ByVal decCost As Decimal, ByVal decLow As Decimal, ByVal decHigh As Decimal, Optional ByVal intPart As Integer = 0) As Integer
        ' A PartID of 0 means a new part code is created. Any other value puts the same part in
        ' another location. The row always goes under SystemID 1.
        If intPart = 0 Then intPart = NewCode("PartCodeTable", "PartCode", strPart)
        Dim cmd As New SqlCommand("INSERT INTO InventoryMasterTable (SystemID, PartID, LocationID, PrimaryVendorID, QtyOnHand, PartCost, LowLevel, HighLevel) " & _
            "VALUES (1, @PartID, @LocationID, @VendorID, @Qty, @Cost, @Low, @High); SELECT @@IDENTITY", Db())
        cmd.Parameters.AddWithValue("@PartID", intPart)
        cmd.Parameters.AddWithValue("@LocationID", intLocation)
        cmd.Parameters.AddWithValue("@VendorID", intVendor)
        cmd.Parameters.AddWithValue("@Qty", decQty)
        cmd.Parameters.AddWithValue("@Cost", decCost)
        cmd.Parameters.AddWithValue("@Low", decLow)
        cmd.Parameters.AddWithValue("@High", decHigh)
        ' @@IDENTITY comes back as a numeric value and CInt turns it into the new InventoryID.
        Return CInt(cmd.ExecuteScalar())
    End Function

    ''' <summary>An issued purchase order with one line; returns its header ID.</summary>
    Private Function IssuedPO(ByVal strPONumber As String, ByVal intVendor As Integer, ByVal intLocation As Integer, ByVal intInventory As Integer, _
            ByVal decQty As Decimal, ByVal decCost As Decimal) As Integer
        ' An issued header dated today for the vendor and location, then a single issued line for
        ' the given stock row.
        Dim cmd As New SqlCommand("INSERT INTO POHeaderTable (SystemID, PONumber, Status, VendorID, LocationID, PODate) VALUES (1, @PONumber, 'ISSUED', @VendorID, @LocationID, @Today); SELECT @@IDENTITY", Db())
        cmd.Parameters.AddWithValue("@PONumber", strPONumber)
        cmd.Parameters.AddWithValue("@VendorID", intVendor)
        cmd.Parameters.AddWithValue("@LocationID", intLocation)
        cmd.Parameters.AddWithValue("@Today", Today)
        Dim intHeader As Integer = CInt(cmd.ExecuteScalar())
        cmd = New SqlCommand("INSERT INTO PODetailTable (POHeaderID, ItemStatus, InventoryID, Quantity, PartCost) VALUES (@Header, 'ISSUED', @InventoryID, @Qty, @Cost)", Db())
        cmd.Parameters.AddWithValue("@Header", intHeader)
        cmd.Parameters.AddWithValue("@InventoryID", intInventory)
        cmd.Parameters.AddWithValue("@Qty", decQty)
        cmd.Parameters.AddWithValue("@Cost", decCost)
        cmd.ExecuteNonQuery()
        Return intHeader
    End Function

    ' A code row (InventoryFormTests.NewCode) on the open test connection.
    Private Function NewCode(ByVal strTable As String, ByVal strColumn As String, ByVal strCode As String, _
            Optional ByVal strMoreColumn As String = Nothing, Optional ByVal objMore As Object = Nothing) As Integer
        ' Opens the shared connection first, in case a closed form has closed it.
        Db()
        Return codes.NewCode(strTable, strColumn, strCode, strMoreColumn, objMore)
    End Function

    ''' <summary>The test's connection, which the forms share (closing a form closes it).</summary>
    Private Function Db() As SqlConnection
        ' Reopens only a closed connection. One that is already open is returned as it is.
        If cn.State = ConnectionState.Closed Then cn.Open()
        Return cn
    End Function

    ''' <summary>Opens a report form as frmMain.CreateReportForm does, lets the steps make the choices on
    ''' it, prints it through its toolbar and returns the text printed.</summary>
    Private Function ReportPrinted(ByVal frmReports As FWReportForms.frmRptStandard, ByVal strName As String, ByVal chooseOn As Action(Of Form)) As String
        ' Each report gets its own MDI container. Finally closes it whether printing succeeded or
        ' threw.
        Dim frmMdi As New Form With {.IsMdiContainer = True}
        frmMdi.Show()
        Try
            ' InitializeForm gets the connection and company before the other properties are set
            ' and before the form is shown.
            frmReports.InitializeForm(Db(), "DEFAULT COMPANY")
            frmReports.HasTracker = False
            frmReports.SystemID = 1
            frmReports.Name = strName
            frmReports.MdiParent = frmMdi
            frmReports.SecurityID = 0
            frmReports.HelpPath = Space(0)
            frmReports.Show()
            ' The choices are made after Show, once the form's controls are loaded. Then the
            ' printout of its toolbar print is captured.
            chooseOn(frmReports)
            Return ReportTests.Printed(Sub() ClickToolbar(frmReports.FormToolBar, "cmdPrint"))
        Finally
            frmMdi.Close()
        End Try
    End Function

    ''' <summary>Searches the form's records (InventoryFormTests.Search); no message may show.</summary>
    Private Shared Sub Found(ByVal tbMain As FWControls.FWToolbar, ByVal strSortOrder As String, ByVal strCriteria As String, Optional ByVal strFilter As String = "NO FILTER")
        ' Any message the search raises is answered OK, and its text fails the assertion.
        Dim strShown As String = Answered("OK", Sub() InventoryFormTests.Search(tbMain, strSortOrder, strCriteria, strFilter))
        Assert.True(strShown Is Nothing, strShown)
    End Sub

    ''' <summary>Chooses a report's range in its two code lookups and, when given, its filter.</summary>
    Private Shared Sub Chosen(ByVal frmReports As Form, ByVal strFirst As String, ByVal strLast As String, ByVal strFilter As String)
        ' The range goes into the two lookups. The filter is only set when one is given, so
        ' callers pass Nothing to keep the form's own filter.
        Field(frmReports, "lookFirst").Text = strFirst
        Field(frmReports, "lookLast").Text = strLast
        If strFilter IsNot Nothing Then Field(frmReports, "cmbFilter").Text = strFilter
    End Sub

    ''' <summary>The rows the query returns, each as its values joined by |.</summary>
    Private Function Rows(ByVal strSQL As String) As String()
        ' A fresh table for each query, filled on the shared connection.
        Dim dtRows As New DataTable
        Call New SqlDataAdapter(strSQL, Db()).Fill(dtRows)
        ' Decimal and Double values use "0.####", so 3.00 reads "3" and 2.721875 reads "2.7219".
        ' Other values go through CStr, so a Boolean reads True or False. Each row's values are
        ' joined by "|".
        Return (From drRow As DataRow In dtRows.Rows Select String.Join("|", (From objValue In drRow.ItemArray Select If(TypeOf objValue Is Decimal OrElse TypeOf objValue Is Double, CDec(objValue).ToString("0.####"), CStr(objValue))).ToArray())).ToArray()
    End Function

    ''' <summary>Types a value into a box and leaves it, so that its Validating handler runs.</summary>
    Private Shared Sub Typed(ByVal frm As Form, ByVal strName As String, ByVal strValue As String)
        Dim ctlBox As Control = Field(frm, strName)
        ctlBox.Text = strValue
        ' OnValidating is protected on Control, so it is called through reflection with a new
        ' CancelEventArgs. That runs the box's Validating handlers as if focus had left it.
        ' Whether a handler sets Cancel is not checked.
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctlBox, New Object() {New System.ComponentModel.CancelEventArgs})
    End Sub

    ''' <summary>Chooses a part in the line's part lookup, as entering it and leaving the lookup does.</summary>
    Private Shared Sub PartChosen(ByVal frm As Form, ByVal strPart As String, ByVal intPartID As Integer)
        ' The part lookup on a line takes the code and PartID the way SetLookup sets any lookup.
        InventoryFormTests.SetLookup(frm, "lookPartCode", strPart, intPartID)
    End Sub

    ''' <summary>
    ''' The part behind a stock row, because the part lookups take the PartID, not the InventoryID.
    ''' </summary>
    Private Function PartID(ByVal intInventoryID As Integer) As Integer
        Return CInt(Scalar("SELECT PartID FROM InventoryMasterTable WHERE InventoryID = " & intInventoryID))
    End Function

    ''' <summary>
    ''' Also used to run inserts and updates, whose result is ignored. For a query it gives back the
    ''' first column of the first row.
    ''' </summary>
    Private Function Scalar(ByVal strSQL As String) As Object
        Return New SqlCommand(strSQL, Db()).ExecuteScalar()
    End Function
#End Region

End Class
