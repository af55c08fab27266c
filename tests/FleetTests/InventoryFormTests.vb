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

    Private ReadOnly cn As SqlConnection

    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    <Fact>
    Public Sub AStockItemIsAddedFoundEditedAndKeptOncePerPartAndLocation()
        Dim intPart As Integer = NewCode("PartCodeTable", "PartCode", "FILTER-OIL")
        Dim intLocation As Integer = NewCode("LocationCodeTable", "LocationCode", "NORTH SHOP")
        Dim intBin As Integer = NewCode("BinShelfCodeTable", "BinShelfCode", "A-12")
        Dim frmParent As Form = Nothing
        Dim strShown As String = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(New TordaNo.frmInventoryMasterTable, "Inventory Master Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            strShown = Answered("Yes", Sub()
                                            ' Opening stock: 12 filters at 3.25 in bin A-12, reorder below 4 up to 20.
                                            TordaNoTests.ClickToolbar(tbMain, "cmdNew")
                                            SetLookup(frm, "lookPartCode", "FILTER-OIL", intPart)
                                            SetLookup(frm, "lookLocationCode", "NORTH SHOP", intLocation)
                                            SetLookup(frm, "lookBinShelfCode", "A-12", intBin)
                                            Field(frm, "numQtyOnHand").Text = "12"
                                            Field(frm, "numPartCost").Text = "3.25"
                                            Field(frm, "numLowLevel").Text = "4"
                                            Field(frm, "numHighLevel").Text = "20"
                                            TordaNoTests.ClickToolbar(tbMain, "cmdSave")
                                        End Sub)
            Assert.True(strShown Is Nothing, strShown)
            Assert.Equal(FWShared.eFormMode.BrowseMode, CType(frm.FormMode, FWShared.eFormMode))
            Assert.Equal("12|3.25|4|20|" & intBin, Scalar("SELECT CAST(QtyOnHand AS varchar) + '|' + CAST(PartCost AS varchar) + '|' + CAST(LowLevel AS varchar) + '|' + CAST(HighLevel AS varchar) + '|' + CAST(BinShelfID AS varchar) FROM InventoryMasterTable WHERE PartID = " & intPart & " AND LocationID = " & intLocation))

            ' The same part at the same location again is refused, and nothing is added.
            strShown = Answered("OK", Sub()
                                          TordaNoTests.ClickToolbar(tbMain, "cmdNew")
                                          SetLookup(frm, "lookPartCode", "FILTER-OIL", intPart)
                                          SetLookup(frm, "lookLocationCode", "NORTH SHOP", intLocation)
                                          TordaNoTests.ClickToolbar(tbMain, "cmdSave")
                                      End Sub)
            Assert.Contains("already in inventory at this location", strShown)
            Assert.Equal(FWShared.eFormMode.AddMode, CType(frm.FormMode, FWShared.eFormMode))
            TordaNoTests.ClickToolbar(tbMain, "cmdUndo")
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM InventoryMasterTable WHERE PartID = " & intPart)))

            ' Found by location; editing changes the levels but never the stock on hand.
            Search(tbMain, GarroRo.clsInventoryMasterTable.sortLocationCode, "NORTH")
            Assert.Equal("FILTER-OIL", Field(frm, "lookPartCode").Text)
            Assert.Equal(39D, Number(frm, "numTotalCost"))
            TordaNoTests.ClickToolbar(tbMain, "cmdEdit")
            Assert.False(Field(frm, "numQtyOnHand").Enabled)
            Assert.False(Field(frm, "lookPartCode").Enabled)
            Field(frm, "numLowLevel").Text = "6"
            TordaNoTests.ClickToolbar(tbMain, "cmdSave")
            Assert.Equal("6|12", Scalar("SELECT CAST(LowLevel AS varchar) + '|' + CAST(QtyOnHand AS varchar) FROM InventoryMasterTable WHERE PartID = " & intPart))

            strShown = Answered("Yes", Sub() TordaNoTests.ClickToolbar(tbMain, "cmdDelete"))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM InventoryMasterTable WHERE PartID = " & intPart)))
        Finally
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub APurchaseOrderWithItsLinesIsIssuedAndThenNoLongerChanged()
        Dim intVendor As Integer = NewCode("VendorCodeTable", "VendorCode", "ACME PARTS", "PartsTaxRate", 0.05)
        Dim intLocation As Integer = NewCode("LocationCodeTable", "LocationCode", "PO SHOP")
        Dim intPart As Integer = NewCode("PartCodeTable", "PartCode", "BRAKE PAD")
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(New TordaNo.frmPurchaseOrder, "Purchase Order", frmParent)
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "printed_" & Guid.NewGuid().ToString("N"))
        Dim strShown As String
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            strShown = Answered("Yes", Sub()
                                           TordaNoTests.ClickToolbar(tbMain, "cmdNew")
                                           Field(frm, "txtPONumber").Text = "PO-100"
                                           SetLookup(frm, "lookVendorCode", "ACME PARTS", intVendor)
                                           SetLookup(frm, "lookLocationCode", "PO SHOP", intLocation)
                                           TordaNoTests.ClickToolbar(tbMain, "cmdSave")

                                           ' Ten pads at 4.00, taxable at the vendor's 5%.
                                           CType(Field(frm, "btnPartInfo"), Button).PerformClick()
                                           TordaNoTests.ClickToolbar(tbMain, "cmdNew")
                                           SetLookup(frm, "lookPartCode", "BRAKE PAD", intPart)
                                           Field(frm, "numQuantity").Text = "10"
                                           Field(frm, "numPartCost").Text = "4"
                                           TordaNoTests.ClickToolbar(tbMain, "cmdSave")
                                           CType(Field(frm, "btnVendorInfo"), Button).PerformClick()
                                       End Sub)
            Assert.True(strShown Is Nothing, strShown)
            Dim strHeaderID As String = CStr(Scalar("SELECT POHeaderID FROM POHeaderTable WHERE PONumber = 'PO-100'"))
            Assert.Equal("OPEN|10|4|2|0", Scalar("SELECT ItemStatus + '|' + CAST(Quantity AS varchar) + '|' + CAST(PartCost AS varchar) + '|' + CAST(SalesTax AS varchar) + '|' + CAST(QtyOnHand AS varchar) FROM PODetailTable INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID WHERE POHeaderID = " & strHeaderID & " AND PartID = " & intPart & " AND LocationID = " & intLocation))

            strShown = Answered("Yes", Sub() TordaNoTests.ClickToolbar(tbMain, "cmdSpecial"))
            Assert.Contains("issued successfully", strShown)
            Assert.Equal("ISSUED|ISSUED", Scalar("SELECT Status + '|' + ItemStatus FROM POHeaderTable INNER JOIN PODetailTable ON POHeaderTable.POHeaderID = PODetailTable.POHeaderID WHERE POHeaderTable.POHeaderID = " & strHeaderID))
            ' An issued order is left to receiving: it is neither edited, deleted nor issued again.
            Assert.False(tbMain.EditButtonEnabled)
            Assert.False(tbMain.DeleteButtonEnabled)
            Assert.False(tbMain.SpecialButtonEnabled)

            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", strFolder)
            strShown = Answered("OK", Sub() TordaNoTests.ClickToolbar(tbMain, "cmdPrint"))
            Assert.True(strShown Is Nothing, strShown)
            Dim strPrinted As String = File.ReadAllText(Directory.GetFiles(strFolder).Single())
            Assert.Contains("PO-100", strPrinted)
            Assert.Contains("BRAKE PAD", strPrinted)
        Finally
            Environment.SetEnvironmentVariable("CRYSTAL_PRINT_DIR", Nothing)
            If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
            frmParent.Close()
        End Try
    End Sub

#Region " Helpers "
    ''' <summary>Sets what frmMain.CreateForm sets on a standard screen, then shows it as an MDI child.</summary>
    Private Function OpenForm(ByVal frm As TordaNo.frmStandard, ByVal strFormName As String, ByRef frmParent As Form) As TordaNo.frmStandard
        frmParent = New Form
        frmParent.IsMdiContainer = True
        frmParent.Show()
        frm.Name = strFormName
        frm.InitializeForm(cn, FWShared.conDefaultCompany)
        frm.SecurityID = 0
        frm.SystemID = 1
        frm.UserName = "TESTER"
        frm.ReadOnlyForm = False
        frm.HelpPath = Space(0)
        frm.HasInventory = True
        frm.BasicSystem = True
        frm.MdiParent = frmParent
        frm.Show()
        Return frm
    End Function

    ''' <summary>Runs the steps; each window they show modally (a message, a question, an error) is
    ''' answered with the button named, or closed, and its text is returned.</summary>
    Friend Shared Function Answered(ByVal strButton As String, ByVal runSteps As Action) As String
        Dim strShown As String = Nothing
        Dim tmrWatch As New Timer With {.Interval = 300}
        AddHandler tmrWatch.Tick, Sub()
                                      For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                          ' A message box draws its text; Mono keeps it in msgbox_text.
                                          Dim fiText = frmOpen.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                          strShown &= frmOpen.Text & ": " & If(fiText Is Nothing, "", CStr(fiText.GetValue(frmOpen)) & " ") & String.Join(" ", (From c As Control In SharedTests.AllControls(frmOpen) Select c.Text).ToArray()) & vbLf
                                          Dim btnAnswer As Button = SharedTests.AllControls(frmOpen).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = strButton)
                                          If btnAnswer IsNot Nothing Then
                                              btnAnswer.PerformClick()
                                          Else
                                              frmOpen.Close()
                                          End If
                                      Next
                                  End Sub
        tmrWatch.Start()
        Try
            runSteps()
        Finally
            tmrWatch.Stop()
        End Try
        Return strShown
    End Function

    ''' <summary>Picks a sort order on the toolbar, types the criteria and loads the records.</summary>
    Private Shared Sub Search(ByVal tbMain As FWControls.FWToolbar, ByVal strSortOrder As String, ByVal strCriteria As String)
        CType(TordaNoTests.FindControl(tbMain, "cmbSortOrder"), ComboBox).SelectedItem = strSortOrder
        TordaNoTests.FindControl(tbMain, "txtCriteria").Text = strCriteria
        CType(TordaNoTests.FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()
    End Sub

    Friend Shared Function Field(ByVal frm As Form, ByVal strName As String) As Control
        Return TordaNoTests.FindControl(frm, strName)
    End Function

    Friend Shared Function Number(ByVal frm As Form, ByVal strName As String) As Decimal
        Return CType(Field(frm, strName), FWControls.FWNumber).Value
    End Function

    ''' <summary>Fills a lookup as choosing a code in it does: its text and the code's key.</summary>
    Friend Shared Sub SetLookup(ByVal frm As Form, ByVal strName As String, ByVal strCode As String, ByVal intID As Integer)
        Dim lookCode As FWControls.FWLookUp = CType(Field(frm, strName), FWControls.FWLookUp)
        lookCode.Text = strCode
        lookCode.PrimaryKey = intID
    End Sub

    ''' <summary>Adds a code row (part, location, bin, vendor ...), with one more column if given, and
    ''' returns its ID.</summary>
    Friend Function NewCode(ByVal strTable As String, ByVal strColumn As String, ByVal strCode As String, _
            Optional ByVal strMoreColumn As String = Nothing, Optional ByVal objMore As Object = Nothing) As Integer
        Dim cmd As New SqlCommand("INSERT INTO " & strTable & " (" & strColumn & If(strMoreColumn Is Nothing, "", ", " & strMoreColumn) & _
            ") VALUES (@Code" & If(strMoreColumn Is Nothing, "", ", @More") & "); SELECT @@IDENTITY", cn)
        cmd.Parameters.AddWithValue("@Code", strCode)
        If strMoreColumn IsNot Nothing Then cmd.Parameters.AddWithValue("@More", objMore)
        Return CInt(cmd.ExecuteScalar())
    End Function

    Private Function Scalar(ByVal strSQL As String) As Object
        Return New SqlCommand(strSQL, cn).ExecuteScalar()
    End Function
#End Region

End Class
