Imports System.Data.SqlClient
Imports Xunit

Public Class ScratchInv
    Implements IClassFixture(Of TestDatabase)
    Private ReadOnly cn As SqlConnection
    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    <Fact>
    Public Sub Explore()
        Dim lst As New List(Of String)
        For Each pair In New Object() {New FWReportForms.frmInventoryMasterReports, "Inventory Master Reports", New FWReportForms.frmAdjustmentReports, "Adjustment Reports", New FWReportForms.frmInvoiceReports, "Invoice Reports", New FWReportForms.frmPurchaseOrderReports, "Purchase Order Reports", New FWReportForms.frmQuickReceiveInventoryReports, "Quick Receive Inventory Reports", New FWReportForms.frmReturnInventoryReports, "Return Inventory Reports", New FWReportForms.frmSuppliesInventoryReports, "Supplies Report", New FWReportForms.frmTransferInventoryReports, "Transfer Inventory Reports", New FWReportForms.frmInventoryTransactionReports, "Inventory Transaction Reports", New FWReportForms.frmPartReports, "Part Code List"}.Select(Function(o, i) New With {.o = o, .i = i}).GroupBy(Function(x) x.i \ 2).Select(Function(g) g.Select(Function(x) x.o).ToArray())
            Dim frmMdi As New Form With {.IsMdiContainer = True}
            frmMdi.Show()
            If cn.State = ConnectionState.Closed Then cn.Open()
            Dim frmReports As FWReportForms.frmRptStandard = CType(pair(0), FWReportForms.frmRptStandard)
            Using watch As New ModalWatch()
                Try
                    frmReports.InitializeForm(cn, "DEFAULT COMPANY")
                    frmReports.HasTracker = False
                    frmReports.SystemID = 1
                    frmReports.Name = CStr(pair(1))
                    frmReports.MdiParent = frmMdi
                    frmReports.SecurityID = 0
                    frmReports.HelpPath = Space(0)
                    frmReports.Show()
                    Dim combos = SharedTests.AllControls(frmReports).OfType(Of ComboBox)().Select(Function(c) c.Name & "=[" & String.Join(",", c.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()) & "]")
                    Dim ctls = SharedTests.AllControls(frmReports).Where(Function(c) c.Name <> "" AndAlso Not c.Name.StartsWith("Label")).Select(Function(c) c.Name & ":" & c.GetType().Name)
                    lst.Add(CStr(pair(1)) & " OPEN " & watch.Shown & vbLf & "   " & String.Join(" ", combos.ToArray()) & vbLf & "   " & String.Join(" ", ctls.ToArray()))
                    Dim txt As String = ReportTests.Printed(Sub() TordaNoTests.ClickToolbar(frmReports.FormToolBar, "cmdPrint"))
                    lst.Add("   PRINTED " & txt.Substring(0, Math.Min(300, txt.Length)).Replace(vbLf, " / "))
                Catch ex As Exception
                    lst.Add("   EXC " & ex.Message.Substring(0, Math.Min(600, ex.Message.Length)) & " " & watch.Shown)
                Finally
                    frmMdi.Close()
                End Try
            End Using
        Next
        Console.WriteLine(String.Join(vbLf, lst.ToArray()))
    End Sub
End Class
