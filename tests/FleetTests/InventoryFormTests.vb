Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' The inventory and purchasing forms of 013 TordaNo that NorbeVan opens (Inventory Master,
''' Inventory Transaction Table, Purchase Order, Invoice PO Table, Quick Receive Inventory), opened
''' the way frmMain.CreateForm opens them and driven through their own toolbar, with the stock and
''' cost rules they rest on.
''' </summary>
Public Class InventoryFormTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' One connection, opened and reopened only through Db, serves both the helper queries and
    ''' every form a test opens, so what a form writes can be read back straight away.
    ''' </summary>
    Private ReadOnly cn As SqlConnection

    ''' <summary>
    ''' xUnit builds a new instance for each test but hands every one the same TestDatabase, so all
    ''' tests in the class share one database and must pick their own codes.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    ''' <summary>
    ''' Adds the record through the toolbar, then checks the duplicate rule, the find, the edit
    ''' limits and the delete against the table itself.
    ''' </summary>
    <Fact>
    Public Sub AStockItemIsAddedFoundEditedAndKeptOncePerPartAndLocation()
        ' Each code row is inserted here and its new ID kept, so that SetLookup can check that
        ' each lookup resolved to that very row.
        Dim intPart As Integer = NewCode("PartCodeTable", "PartCode", "FILTER-OIL")
        Dim intLocation As Integer = NewCode("LocationCodeTable", "LocationCode", "NORTH SHOP", "SystemID", 1)
        Dim intBin As Integer = NewCode("BinShelfCodeTable", "BinShelfCode", "A-12")
        Dim frmParent As Form = Nothing
        Dim strShown As String = Nothing
        ' The last argument sets HasInventory; frmParent comes back by reference as the MDI parent
        ' that the Finally block closes.
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmInventoryMasterTable, "Inventory Master Table", frmParent, True)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' Every modal window raised during these steps is answered with Yes; the text those
            ' windows showed comes back in strShown.
            strShown = Answered("Yes", Sub()
                                            ' Opening stock: 12 filters at 3.25 in bin A-12, reorder below 4 up to 20.
                                            ClickToolbar(tbMain, "cmdNew")
                                            ' Each lookup is entered as a user types it and must
                                            ' resolve to the ID that NewCode returned, or the test
                                            ' stops here rather than at the save.
                                            SetLookup(frm, "lookPartCode", "FILTER-OIL", intPart)
                                            SetLookup(frm, "lookLocationCode", "NORTH SHOP", intLocation)
                                            SetLookup(frm, "lookBinShelfCode", "A-12", intBin)
                                            Field(frm, "numQtyOnHand").Text = "12"
                                            Field(frm, "numPartCost").Text = "3.25"
                                            Field(frm, "numLowLevel").Text = "4"
                                            Field(frm, "numHighLevel").Text = "20"
                                            ClickToolbar(tbMain, "cmdSave")
                                        End Sub)
            ' A clean save should show no window at all, so strShown must be Nothing, and if it is
            ' not, its text becomes the failure message.
            Assert.True(strShown Is Nothing, strShown)
            Assert.Equal(FWShared.eFormMode.BrowseMode, CType(frm.FormMode, FWShared.eFormMode))
            ' One query checks five columns at once, joined with '|': quantity, cost, both reorder
            ' levels and the bin's ID.
            Assert.Equal("12|3.25|4|20|" & intBin, Scalar("SELECT CAST(QtyOnHand AS varchar) + '|' + CAST(PartCost AS varchar) + '|' + CAST(LowLevel AS varchar) + '|' + CAST(HighLevel AS varchar) + '|' + CAST(BinShelfID AS varchar) FROM InventoryMasterTable WHERE PartID = " & intPart & " AND LocationID = " & intLocation))

            ' The same part at the same location again is refused, and nothing is added.
            strShown = Answered("OK", Sub()
                                          ' A second record for the same part and location is
                                          ' begun, with no quantities, so only the uniqueness rule
                                          ' can refuse it.
                                          ClickToolbar(tbMain, "cmdNew")
                                          SetLookup(frm, "lookPartCode", "FILTER-OIL", intPart)
                                          SetLookup(frm, "lookLocationCode", "NORTH SHOP", intLocation)
                                          ClickToolbar(tbMain, "cmdSave")
                                      End Sub)
            ' The refusal comes as a message answered with OK, and the form stays in add mode with
            ' the rejected record still open.
            Assert.Contains("already in inventory at this location", strShown)
            Assert.Equal(FWShared.eFormMode.AddMode, CType(frm.FormMode, FWShared.eFormMode))
            ' Undo leaves add mode, and counting by part alone proves the refused record never
            ' reached the table.
            ClickToolbar(tbMain, "cmdUndo")
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM InventoryMasterTable WHERE PartID = " & intPart)))

            ' Found by location; editing changes the levels but never the stock on hand.
            Search(tbMain, GarroRo.clsInventoryMasterTable.sortLocationCode, "NORTH")
            Assert.Equal("FILTER-OIL", Field(frm, "lookPartCode").Text)
            ' The total cost is derived rather than stored on entry: 12 on hand x 3.25 = 39.
            Assert.Equal(39D, Number(frm, "numTotalCost"))
            ClickToolbar(tbMain, "cmdEdit")
            ' In edit mode the stock on hand and the part are locked, so only the levels and cost
            ' fields can change.
            Assert.False(Field(frm, "numQtyOnHand").Enabled)
            Assert.False(Field(frm, "lookPartCode").Enabled)
            Field(frm, "numLowLevel").Text = "6"
            ClickToolbar(tbMain, "cmdSave")
            ' After the edit the low level has gone from 4 to 6 while QtyOnHand is still the 12
            ' from the add.
            Assert.Equal("6|12", Scalar("SELECT CAST(LowLevel AS varchar) + '|' + CAST(QtyOnHand AS varchar) FROM InventoryMasterTable WHERE PartID = " & intPart))

            ' The delete is confirmed with Yes; the count of zero, not the message text, proves
            ' the row is gone.
            strShown = Answered("Yes", Sub() ClickToolbar(tbMain, "cmdDelete"))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM InventoryMasterTable WHERE PartID = " & intPart)))
        Finally
            ' Closing the MDI parent also closes the child form, and this runs even when an
            ' assertion fails, so no window is left open for the next test.
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub APurchaseOrderWithItsLinesIsIssuedAndThenNoLongerChanged()
        ' The vendor row gets its tax rate through NewCode's extra column; 0.05 is the 5% the
        ' lines are taxed at.
        Dim intVendor As Integer = NewCode("VendorCodeTable", "VendorCode", "ACME PARTS", "PartsTaxRate", 0.05)
        Dim intLocation As Integer = NewCode("LocationCodeTable", "LocationCode", "PO SHOP", "SystemID", 1)
        Dim intPart As Integer = NewCode("PartCodeTable", "PartCode", "BRAKE PAD")
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmPurchaseOrder, "Purchase Order", frmParent, True)
        ' A folder name made unique with a GUID in "N" form (32 hex digits, no hyphens), so prints
        ' from different tests never land together.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        Dim strShown As String
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' Header and line are both added inside one Answered call, so every confirmation along
            ' the way is answered Yes.
            strShown = Answered("Yes", Sub()
                                           ClickToolbar(tbMain, "cmdNew")
                                           Field(frm, "txtPONumber").Text = "PO-100"
                                           SetLookup(frm, "lookVendorCode", "ACME PARTS", intVendor)
                                           SetLookup(frm, "lookLocationCode", "PO SHOP", intLocation)
                                           ' The header is saved before the lines are opened,
                                           ' because a line needs a saved order to hang on.
                                           ClickToolbar(tbMain, "cmdSave")

                                           ' Ten pads at 4.00, taxable at the vendor's 5%.
                                           CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                           ' With the parts panel showing, the same toolbar's New
                                           ' and Save act on the order's lines rather than on its
                                           ' header.
                                           ClickToolbar(tbMain, "cmdNew")
                                           SetLookup(frm, "lookPartCode", "BRAKE PAD", intPart)
                                           Field(frm, "numQuantity").Text = "10"
                                           Field(frm, "numPartCost").Text = "4"
                                           ClickToolbar(tbMain, "cmdSave")
                                           ' Switching back to the header panel is what lets the
                                           ' next assertions read the order's totals.
                                           CType(Field(frm, "btnVendorInfo"), Button).PerformClick()
                                       End Sub)
            ' No window may appear while the order and its line are saved.
            Assert.True(strShown Is Nothing, strShown)
            ' The order's totals the database keeps over its lines: 10 x 4.00 and 5% of it.
            Assert.Equal(40D, Number(frm, "numPOPartCost"))
            ' The tax is 5% of the 40.00 parts cost: 40 x 0.05 = 2.
            Assert.Equal(2D, Number(frm, "numPOSalesTax"))
            ' The header's ID is read back as text only so it can be concatenated into the next
            ' query.
            Dim strHeaderID As String = CStr(Scalar("SELECT POHeaderID FROM POHeaderTable WHERE PONumber = 'PO-100'"))
            ' The inner join needs an inventory row for the part at the order's location; its
            ' QtyOnHand of 0 shows that ordering adds nothing to stock, and the tax of 2 is 10 x 4
            ' x 0.05.
            Assert.Equal("OPEN|10|4|2|0", Scalar("SELECT ItemStatus + '|' + CAST(Quantity AS varchar) + '|' + CAST(PODetailTable.PartCost AS varchar) + '|' + CAST(SalesTax AS varchar) + '|' + CAST(QtyOnHand AS varchar) FROM PODetailTable INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID WHERE POHeaderID = " & strHeaderID & " AND PartID = " & intPart & " AND LocationID = " & intLocation))

            ' Issued in the Change PO Status dialog, whose choice starts at ISSUED.
            strShown = Answered("Update Status - F5", Sub() ClickToolbar(tbMain, "cmdSpecial"))
            Assert.Contains("is now ISSUED", strShown)
            ' Issuing changes both the header's status and its line's item status.
            Assert.Equal("ISSUED|ISSUED", Scalar("SELECT Status + '|' + ItemStatus FROM POHeaderTable INNER JOIN PODetailTable ON POHeaderTable.POHeaderID = PODetailTable.POHeaderID WHERE POHeaderTable.POHeaderID = " & strHeaderID))
            ' An issued order is left to receiving: it is neither edited, deleted nor issued again.
            Search(tbMain, "VENDOR CODE", "ACME PARTS")
            Assert.Equal("PO-100", Field(frm, "txtPONumber").Text)
            Assert.Equal("ISSUED", Field(frm, "txtStatus").Text)
            Assert.False(tbMain.EditButtonEnabled)
            Assert.False(tbMain.DeleteButtonEnabled)
            Assert.False(tbMain.SpecialButtonEnabled)

            ' The print is sent into the fresh folder named by this variable, and exactly one file
            ' is expected there.
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
            strShown = Answered("OK", Sub() ClickToolbar(tbMain, "cmdPrint"))
            Assert.True(strShown Is Nothing, strShown)
            ' Single throws if the print wrote no file or more than one, so this line also checks
            ' the file count.
            Dim strPrinted As String = File.ReadAllText(Directory.GetFiles(strFolder).Single())
            Assert.Contains("PO-100", strPrinted)
            Assert.Contains("BRAKE PAD", strPrinted)
        Finally
            ' The variable is cleared and the folder removed even after a failed assertion, so a
            ' later test never reads these files.
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
            If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AQuickReceiptRaisesStockAndAveragesItsCostWithTheTaxWhenPosted()
        ' The vendor's 10% tax rate applies only to lines left taxable.
        Dim intVendor As Integer = NewCode("VendorCodeTable", "VendorCode", "QUICK VENDOR", "PartsTaxRate", 0.1)
        Dim intLocation As Integer = NewCode("LocationCodeTable", "LocationCode", "RECEIVING", "SystemID", 1)
        Dim intWiper As Integer = NewCode("PartCodeTable", "PartCode", "WIPER")
        Dim intFuse As Integer = NewCode("PartCodeTable", "PartCode", "FUSE")
        ' Ten wipers on hand at 2.00; no fuses stocked at this location yet.
        Scalar("INSERT INTO InventoryMasterTable (SystemID, PartID, LocationID, QtyOnHand, PartCost) VALUES (1, " & intWiper & ", " & intLocation & ", 10, 2)")
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmReceiveInventory, "Quick Receive Inventory", frmParent, True)
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        Dim strShown As String
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            strShown = Answered("Yes", Sub()
                                           ClickToolbar(tbMain, "cmdNew")
                                           Field(frm, "txtPONumber").Text = "QR-7"
                                           SetLookup(frm, "lookVendorCode", "QUICK VENDOR", intVendor)
                                           SetLookup(frm, "lookLocationCode", "RECEIVING", intLocation)
                                           ' Freight is entered on the header and spread over the
                                           ' lines only when the receipt is posted.
                                           Field(frm, "numTotalFreight").Text = "2.38"
                                           ClickToolbar(tbMain, "cmdSave")

                                           ' 5 wipers at 3.00, taxable at the vendor's 10%; 8 fuses at 1.10, not taxed.
                                           CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                           ClickToolbar(tbMain, "cmdNew")
                                           SetLookup(frm, "lookPartCode", "WIPER", intWiper)
                                           Field(frm, "numQuantity").Text = "5"
                                           Field(frm, "numPartCost").Text = "3"
                                           ' Saving the first line before New begins the second,
                                           ' so each line is kept separately.
                                           ClickToolbar(tbMain, "cmdSave")
                                           ClickToolbar(tbMain, "cmdNew")
                                           SetLookup(frm, "lookPartCode", "FUSE", intFuse)
                                           Field(frm, "numQuantity").Text = "8"
                                           Field(frm, "numPartCost").Text = "1.1"
                                           ' Unchecking taxable keeps the vendor's 10% off the
                                           ' fuse line, so only the wipers carry tax.
                                           CType(Field(frm, "chkTaxable"), CheckBox).Checked = False
                                           ClickToolbar(tbMain, "cmdSave")
                                           CType(Field(frm, "btnVendorInfo"), Button).PerformClick()
                                       End Sub)
            Assert.True(strShown Is Nothing, strShown)
            ' The part total the database keeps over the lines: 5 x 3.00 + 8 x 1.10.
            Assert.Equal(23.8D, Number(frm, "numTotalPartCost"))
            ' Posting runs from the special toolbar button and is confirmed with Yes; its success
            ' message is checked, then the header's status.
            strShown = Answered("Yes", Sub() ClickToolbar(tbMain, "cmdSpecial"))
            Assert.Contains("posted successfully", strShown)
            Assert.Equal("POSTED", Scalar("SELECT Status FROM ReceiveInventoryHeaderTable WHERE PONumber = 'QR-7'"))
            ' The freight, 2.38 over 23.80 of parts, adds a tenth of each line's cost:
            ' (10 x 2.00 + 5 x 3.00 + 1.50 tax + 1.50 freight) / 15 = 2.5333, (8.80 + 0.88) / 8 = 1.21.
            Assert.Equal("15|2.5333", Scalar("SELECT CAST(QtyOnHand AS varchar) + '|' + CAST(PartCost AS varchar) FROM InventoryMasterTable WHERE PartID = " & intWiper & " AND LocationID = " & intLocation))
            ' The fuse had no stock before, so its cost is the posted line's alone: 8 on hand,
            ' 1.21 each.
            Assert.Equal("8|1.21", Scalar("SELECT CAST(QtyOnHand AS varchar) + '|' + CAST(PartCost AS varchar) FROM InventoryMasterTable WHERE PartID = " & intFuse & " AND LocationID = " & intLocation))
            ' The transaction row records the source, the 5 received, the tax 5 x 3.00 x 0.10 =
            ' 1.5, and the receipt number.
            Assert.Equal("QUICK RECEIPT|5|1.5|QR-7", Scalar("SELECT Source + '|' + CAST(TranQty AS varchar) + '|' + CAST(TranTax AS varchar) + '|' + PONumber FROM InventoryTransactionTable INNER JOIN InventoryMasterTable ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID WHERE PartID = " & intWiper))
            ' Once posted, the receipt cannot be edited.
            Assert.False(tbMain.EditButtonEnabled)

            ' A PO number already received is refused on the next receipt.
            strShown = Answered("OK", Sub()
                                          ' A new receipt reuses the number QR-7, with nothing
                                          ' else entered, so only the duplicate check can stop the
                                          ' save.
                                          ClickToolbar(tbMain, "cmdNew")
                                          Field(frm, "txtPONumber").Text = "QR-7"
                                          ClickToolbar(tbMain, "cmdSave")
                                      End Sub)
            ' The refusal is a message answered with OK, leaving the form in add mode.
            Assert.Contains("already been received", strShown)
            Assert.Equal(FWShared.eFormMode.AddMode, CType(frm.FormMode, FWShared.eFormMode))
            ClickToolbar(tbMain, "cmdUndo")
            ' A count of one shows the refused receipt was never written.
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM ReceiveInventoryHeaderTable WHERE PONumber = 'QR-7'")))
            ' Undo goes back to the receipt shown before, which is then printed.
            Assert.Equal("QR-7", Field(frm, "txtPONumber").Text)

            ' The print folder is set only now, after the posting, so the single file found comes
            ' from this print alone.
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
            strShown = Answered("OK", Sub() ClickToolbar(tbMain, "cmdPrint"))
            Assert.True(strShown Is Nothing, strShown)
            Dim strPrinted As String = File.ReadAllText(Directory.GetFiles(strFolder).Single())
            Assert.Contains("QR-7", strPrinted)
            ' Each line keeps the freight share it was posted with, so the lines add up to the
            ' receipt: 15.00 + 1.50 tax + 1.50 freight, 8.80 + 0.88 freight, 27.68 in all.
            Assert.Equal(New String() {"FUSE|0.88|9.68|27.68", "WIPER|1.5|18|27.68"}, ManagementReportJobTests.Figures(strPrinted, "PartCode", "Freight", "DetailItemTotal", "ReceiptTotal").OrderBy(Function(s) s).ToArray())
        Finally
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
            If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub InventoryTransactionsAreReviewedBySourceAndNeverChanged()
        ' The gasket is set up with a part and a location only; its stock comes entirely from the
        ' two movements posted below.
        Dim intPart As Integer = NewCode("PartCodeTable", "PartCode", "GASKET")
        Dim intLocation As Integer = NewCode("LocationCodeTable", "LocationCode", "EAST YARD")
        ' Two movements of the gasket, posted as the posting forms post them.
        Dim clsInvCommon As New GarroRo.clsInventoryCommonCommands
        ' The class shares the test's connection, opened if it was closed.
        clsInvCommon.SQLConnection = Db()
        clsInvCommon.SystemID = 1
        clsInvCommon.InitializeClass()
        clsInvCommon.SelectInventory(intLocation, intPart)
        clsInvCommon.fldIntLocationID = intLocation
        clsInvCommon.fldIntPartID = intPart
        ' An inventory row for the gasket at this location is inserted first; the loop then
        ' reloads it by the ID it got.
        clsInvCommon.InsertInventory()
        For Each strSource As String In New String() {"QUICK RECEIPT", "SUPPLIES"}
            ' The row is reloaded before each movement, so the second movement is posted on top of
            ' the first one's update.
            clsInvCommon.SelectInventoryByID(clsInvCommon.fldIntInventoryID)
            clsInvCommon.fldIntVendorID = 1
            clsInvCommon.fldIntEmployeeID = 1
            clsInvCommon.fldStrSource = strSource
            clsInvCommon.fldStrUserName = "TESTER"
            ' The number takes the source's first letter: "T-Q" for QUICK RECEIPT and "T-S" for
            ' SUPPLIES, both looked for later.
            clsInvCommon.fldStrPONumber = "T-" & strSource.Substring(0, 1)
            ' The quick receipt moves 6 and the supplies 2; the form later shows stock going from
            ' 6 to 4, so the supplies movement takes stock away.
            clsInvCommon.fldSngTranQty = If(strSource = "SUPPLIES", 2, 6)
            clsInvCommon.fldSngTranCost = 4
            ' Each movement writes a transaction and then updates the inventory row, in that
            ' order, as the posting forms do.
            clsInvCommon.InsertTransaction()
            clsInvCommon.UpdateInventory()
        Next
        ' The quick receipt the first one posted.
        Scalar("INSERT INTO ReceiveInventoryHeaderTable (SystemID, PONumber, Status, VendorID, LocationID, ReceiptDate) VALUES (1, 'T-Q', 'POSTED', 1, " & intLocation & ", '" & Today.ToString("MM/dd/yyyy") & "')")

        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmInventoryTransactionTable, "Inventory Transaction Table", frmParent, True)
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' Sorted by part code, the first record shown is the earlier movement, the quick
            ' receipt.
            Search(tbMain, "PART CODE", "GASKET")
            Assert.Equal("GASKET", Field(frm, "txtPartCode").Text)
            Assert.Equal("EAST YARD", Field(frm, "txtLocationCode").Text)
            Assert.Equal("QUICK RECEIPT", Field(frm, "txtSource").Text)
            Assert.Equal(6D, Number(frm, "numTranQuantity"))
            ' The current stock is after both movements: 6 received less 2 supplied = 4.
            Assert.Equal(4D, Number(frm, "numCurrentQtyOnHand"))
            ' Next moves to the supplies movement, whose before and after figures are 6 and 4.
            ClickToolbar(tbMain, "cmdNext")
            Assert.Equal("SUPPLIES", Field(frm, "txtSource").Text)
            Assert.Equal(6D, Number(frm, "numOldQtyOnHand"))
            Assert.Equal(4D, Number(frm, "numNewQtyOnHand"))

            ' Found by its source too, and filtered to one source; nothing is added, edited or
            ' deleted here.
            Search(tbMain, "SOURCE", "SUPPLIES")
            ' Finding by source lands on the supplies movement, numbered T-S.
            Assert.Equal("T-S", Field(frm, "txtPONumber").Text)
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
            Dim strShown As String = Answered("OK", Sub() ClickToolbar(tbMain, "cmdPrint"))
            Assert.True(strShown Is Nothing, strShown)
            Dim strPrinted As String = File.ReadAllText(Directory.GetFiles(strFolder).Single())
            Assert.Contains("SUPPLIES TRANSACTION REPORT", strPrinted)
            Assert.Contains("GASKET", strPrinted)
            ' The fourth argument filters to one source, leaving only the quick receipt, so
            ' RecordCount is 1.
            Search(tbMain, "PART CODE", "GASKET", "QUICK RECEIPT")
            Assert.Equal("QUICK RECEIPT", Field(frm, "txtSource").Text)
            Assert.Equal(1, CType(frm.objTable, GarroRo.clsInventoryTransactionTable).RecordCount)
            ' A quick receipt prints in the list of the quick receipts of its date.
            strPrinted = ReportTests.Printed(Sub() ClickToolbar(tbMain, "cmdPrint"))
            Assert.Contains("QUICK RECEIPT LIST", strPrinted)
            Assert.Equal(New String() {"T-Q"}, ReportTests.Codes(strPrinted, "T-Q"))
            ' The transaction form only reviews: new, edit and delete are all disabled, and so is
            ' the source field.
            Assert.False(tbMain.NewButtonEnabled)
            Assert.False(tbMain.EditButtonEnabled)
            Assert.False(tbMain.DeleteButtonEnabled)
            Assert.False(Field(frm, "txtSource").Enabled)
        Finally
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
            If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheInvoiceOfAReceivedPurchaseOrderIsShownWithItsLinesAndPrinted()
        Dim intVendor As Integer = NewCode("VendorCodeTable", "VendorCode", "INVOICING VENDOR")
        Dim intLocation As Integer = NewCode("LocationCodeTable", "LocationCode", "INVOICE SHOP")
        Dim intPart As Integer = NewCode("PartCodeTable", "PartCode", "HOSE CLAMP")
        ' The inventory row holds only the keys; the invoice's figures come from the order line
        ' below.
        Dim intInventory As Integer = CInt(Scalar("INSERT INTO InventoryMasterTable (SystemID, PartID, LocationID) VALUES (1, " & intPart & ", " & intLocation & "); SELECT @@IDENTITY"))
        ' An issued order of 20 clamps at 0.75, received in full.
        Dim intPO As Integer = CInt(Scalar("INSERT INTO POHeaderTable (SystemID, PONumber, Status, VendorID, LocationID, PODate) VALUES (1, 'PO-INV', 'ISSUED', " & intVendor & ", " & intLocation & ", '" & Today.ToString("MM/dd/yyyy") & "'); SELECT @@IDENTITY"))
        ' One line of 20 clamps at 0.75, ISSUED like its header.
        Scalar("INSERT INTO PODetailTable (POHeaderID, ItemStatus, InventoryID, Quantity, PartCost) VALUES (" & intPO & ", 'ISSUED', " & intInventory & ", 20, 0.75)")
        ' The receipt is inserted already POSTED, and its ID is what CreateDetail and the invoice
        ' both key on.
        Dim intReceipt As Integer = CInt(Scalar("INSERT INTO ReceivePOHeaderTable (SystemID, POHeaderID, Status, ReceiptDate) VALUES (1, " & intPO & ", 'POSTED', '" & Today.ToString("MM/dd/yyyy") & "'); SELECT @@IDENTITY"))

        ' The receipt's lines and its invoice, written as frmReceivePO writes them.
        Dim clsRecPOCommon As New GarroRo.clsReceivePOCommon
        clsRecPOCommon.SQLConnection = Db()
        clsRecPOCommon.SystemID = 1
        clsRecPOCommon.InitializeClass()
        ' The receipt's detail lines are created from the order's lines before the invoice exists.
        clsRecPOCommon.CreateDetail(intReceipt, intPO)
        Dim clsInvoice As New GarroRo.clsInvoiceHeaderTable
        clsInvoice.SQLConnection = Db()
        clsInvoice.SystemID = 1
        clsInvoice.InitializeClass()
        ' The record set is loaded before NewRecord, so the new invoice is added within it.
        clsInvoice.LoadRecordSet(FWShared.eLookType.eBrowse)
        clsInvoice.NewRecord()
        clsInvoice.fldIntPOHeaderID = intPO
        clsInvoice.fldIntReceivePOHeaderID = intReceipt
        clsInvoice.fldStrUserName = "TESTER"
        clsInvoice.fldDInvoiceDate = Today
        clsInvoice.fldDDueDate = Today.AddDays(30)
        clsInvoice.fldStrVendorInvoiceNumber = "VI-5511"
        clsInvoice.fldIntTermsID = 1
        ' The invoice is saved before its ID is read, because AddInvoiceDetail needs that ID to
        ' hang the receipt's lines on.
        clsInvoice.SaveRecord()
        clsRecPOCommon.AddInvoiceDetail(clsInvoice.fldIntInvoiceHeaderID, intReceipt)

        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmInvoicePO, "Invoice PO Table", frmParent, True)
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        Dim strShown As String
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' The invoice is found by its order's number and shows the vendor's invoice number and
            ' code.
            Search(tbMain, "PO NUMBER", "PO-INV")
            Assert.Equal("PO-INV", Field(frm, "txtPONumber").Text)
            Assert.Equal("VI-5511", Field(frm, "txtVendorInvoiceNumber").Text)
            Assert.Equal("INVOICING VENDOR", Field(frm, "txtVendorCode").Text)
            ' The receipt number on the form is the receipt header's ID, compared as a Decimal.
            Assert.Equal(CDec(intReceipt), Number(frm, "numReceiptNo"))
            ' The total the database keeps over the invoice's lines: 20 x 0.75.
            Assert.Equal(15D, Number(frm, "numInvoicePartCost"))
            ' Invoices are written by receiving: none is added, changed or deleted here.
            Assert.False(tbMain.NewButtonEnabled)
            ' Invoices written by receiving cannot be edited or deleted on this form.
            Assert.False(tbMain.EditButtonEnabled)
            Assert.False(tbMain.DeleteButtonEnabled)

            ' The parts panel lists the invoice's lines in a grid; its single row is the hose
            ' clamp line copied from the receipt.
            CType(Field(frm, "btnPartInfo"), Button).PerformClick()
            Dim dgParts As DataGrid = CType(Field(frm, "dgParts"), DataGrid)
            Assert.Equal(1, CType(dgParts.DataSource, DataTable).Rows.Count)
            Assert.Equal("HOSE CLAMP", Field(frm, "txtPartCode").Text)
            Assert.Equal(20D, Number(frm, "numQuantity"))
            ' Back on the header panel, the printout is expected to carry both the vendor's
            ' invoice number and the part.
            CType(Field(frm, "btnVendorInfo"), Button).PerformClick()

            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
            strShown = Answered("OK", Sub() ClickToolbar(tbMain, "cmdPrint"))
            Assert.True(strShown Is Nothing, strShown)
            Dim strPrinted As String = File.ReadAllText(Directory.GetFiles(strFolder).Single())
            Assert.Contains("VI-5511", strPrinted)
            Assert.Contains("HOSE CLAMP", strPrinted)
        Finally
            ' The print folder is cleaned up and the parent closed even when an assertion failed.
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
            If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
            frmParent.Close()
        End Try
    End Sub

#Region " Helpers "
    ''' <summary>Picks a sort order and filter on the toolbar (a form starts with those it closed
    ''' with last), types the criteria and loads the records.</summary>
    Friend Shared Sub Search(ByVal tbMain As FWControls.FWToolbar, ByVal strSortOrder As String, ByVal strCriteria As String, _
            Optional ByVal strFilter As String = "NO FILTER")
        ' Both combo boxes are set on every call, the filter defaulting to NO FILTER, so a filter
        ' left from an earlier search never narrows this one.
        CType(FindControl(tbMain, "cmbSortOrder"), ComboBox).SelectedItem = strSortOrder
        CType(FindControl(tbMain, "cmbFilter"), ComboBox).SelectedItem = strFilter
        FindControl(tbMain, "txtCriteria").Text = strCriteria
        CType(FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()
    End Sub

    ''' <summary>Enters a code in a lookup as a user does (into the box, then on to the next field), so that
    ''' the lookup finds the code's key.</summary>
    Friend Shared Sub SetLookup(ByVal frm As Form, ByVal strName As String, ByVal strCode As String, ByVal intID As Integer)
        ' Checking PrimaryKey makes a code that did not resolve fail here, at the lookup, rather
        ' than later at the save.
        Pick(frm, strName, strCode)
        Assert.Equal(intID, CType(Field(frm, strName), FWControls.FWLookUp).PrimaryKey)
    End Sub

    ''' <summary>Adds a code row (part, location, bin, vendor ...), with one more column if given, and
    ''' returns its ID.</summary>
    Friend Function NewCode(ByVal strTable As String, ByVal strColumn As String, ByVal strCode As String, _
            Optional ByVal strMoreColumn As String = Nothing, Optional ByVal objMore As Object = Nothing) As Integer
        ' The table and column names are concatenated while the values go in as parameters; for
        ' example NewCode("VendorCodeTable", "VendorCode", "ACME PARTS", "PartsTaxRate", 0.05)
        ' runs "INSERT INTO VendorCodeTable (VendorCode, PartsTaxRate) VALUES (@Code, @More);
        ' SELECT @@IDENTITY".
        Dim cmd As New SqlCommand("INSERT INTO " & strTable & " (" & strColumn & If(strMoreColumn Is Nothing, "", ", " & strMoreColumn) & _
            ") VALUES (@Code" & If(strMoreColumn Is Nothing, "", ", @More") & "); SELECT @@IDENTITY", Db())
        cmd.Parameters.AddWithValue("@Code", strCode)
        ' @More is added only when a column is named, so the parameters match the VALUES list.
        If strMoreColumn IsNot Nothing Then cmd.Parameters.AddWithValue("@More", objMore)
        ' The batch's only result set is the SELECT of @@IDENTITY, so ExecuteScalar returns the
        ' new ID, converted with CInt.
        Return CInt(cmd.ExecuteScalar())
    End Function

    ''' <summary>The test's connection, which the forms share: closing a form closes it, and it is
    ''' opened again as the forms' SQLConnection does.</summary>
    Private Function Db() As SqlConnection
        ' Every helper query goes through here, so a query made after a form has closed the
        ' connection still runs; any state other than Closed is returned as it is.
        If cn.State = ConnectionState.Closed Then cn.Open()
        Return cn
    End Function

    Private Function Scalar(ByVal strSQL As String) As Object
        ' Used both for reads and for inserts whose result is ignored; for a read, ExecuteScalar
        ' returns the first column of the first row.
        Return New SqlCommand(strSQL, Db()).ExecuteScalar()
    End Function
#End Region

End Class
