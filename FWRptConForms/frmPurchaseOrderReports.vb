''' <summary>
''' Collects purchase-order report options on a form and passes them to a report object, which
''' produces the output. On load, the form fills the report list from clsRpt.TypeReports, sets the
''' company range to first and last codes, and fixes the date span. Choosing a report rebuilds the
''' sort and filter lists. Choosing a sort order points the first/last range lookups at the matching
''' table. When the inherited PrintReport event fires, the current selections are copied onto clsRpt
''' before GenerateReport runs, and SQL and other errors are shown in an error dialog.
''' </summary>
Public Class frmPurchaseOrderReports
    Inherits frmRptStandard

    ''' <summary>
    ''' One report object lasts for the form's lifetime. The checkbox handler sets
    ''' IncludeDescription on it directly, while PrintReport sets the other properties just before
    ''' generating, so that flag carries over from one print to the next.
    ''' </summary>
    Dim clsRpt As New AlneTia.clsPurchaseOrderRpts

    Private Sub chkIncludeDescription_Click(sender As Object, e As EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If
    End Sub

    Private Sub cmbSelectReport_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbSelectReport.SelectedValueChanged
        ' Clearing both lists first keeps items from the previously chosen report from piling up.
        ' It also resets SelectedIndex to -1, so the assignment at the end of this handler always
        ' counts as a change.
        cmbSortOrder.Items.Clear()
        cmbSortOrder.Sorted = False
        cmbFilter.Items.Clear()
        cmbFilter.Sorted = False
        dFirstDate.Enabled = False
        dLastDate.Enabled = False

        ' Matching is on the exact display text, so each name from TypeReports needs a case here.
        ' The final SelectedIndex = 0 needs at least one sort item.
        Select Case cmbSelectReport.Text
            Case "PURCHASE ORDER REPORT"
                With cmbSortOrder.Items
                    .Add("TRANSACTION #")
                    .Add("PO NUMBER")
                    .Add("LOCATION CODE")
                    .Add("VENDOR CODE")
                End With

                With cmbFilter
                    .Sorted = False
                    With .Items
                        .Add("ISSUED")
                        .Add("OPEN")
                        .Add("CLOSED")
                        .Add("NO FILTER")
                    End With
                    .SelectedIndex = 0
                    .Enabled = True
                    ' The later Text assignment decides what is shown. Here it matches the item at
                    ' index 0, but the receipt report below starts on NO FILTER even though OPEN
                    ' is its first item.
                    .Text = "ISSUED"
                End With

                cmbFilter.Enabled = True
            Case "PRINT INVENTORY RECEIPT REPORT"
                With cmbSortOrder.Items
                    .Add("RECEIPT #")
                    .Add("PO NUMBER")
                    .Add("LOCATION CODE")
                    .Add("VENDOR CODE")
                End With

                With cmbFilter
                    .Sorted = False
                    With .Items
                        .Add("OPEN")
                        .Add("POSTED")
                        .Add("NO FILTER")
                    End With
                    .SelectedIndex = 0
                    .Enabled = True
                    .Text = "NO FILTER"
                End With
            Case "LOW STOCK REPORT"
                With cmbSortOrder.Items
                    .Add("LOCATION CODE")
                    .Add("VENDOR CODE")
                End With

                With cmbFilter
                    .Sorted = False
                    With .Items
                        .Add("ISSUED")
                        .Add("OPEN")
                        .Add("CLOSED")
                        .Add("NO FILTER")
                    End With
                    .SelectedIndex = 0
                    ' The filter is disabled yet still reads ISSUED, and PrintReport copies
                    ' cmbFilter.Text regardless, so clsRpt receives ISSUED for the low stock
                    ' report.
                    .Enabled = False
                    .Text = "ISSUED"
                End With
            Case "PRINT PURCHASE ORDERS"
                With cmbSortOrder.Items
                    .Add("TRANSACTION #")
                    .Add("PO NUMBER")
                End With


                cmbFilter.Enabled = True
                With cmbFilter
                    .Sorted = False
                    With .Items
                        .Add("ISSUED")
                        .Add("OPEN")
                        .Add("CLOSED")
                        .Add("NO FILTER")
                    End With
                    .SelectedIndex = 0
                    .Enabled = True
                    .Text = "ISSUED"
                End With
        End Select

        ' Moving from -1 to 0 raises SelectedIndexChanged, which runs SetLookups so the range
        ' lookups follow the new report's first sort order.
        cmbSortOrder.SelectedIndex = 0
    End Sub

    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged
        SetLookups()
    End Sub
    Private Sub frmPurchaseOrderReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strReport As String = Space(0)
        Me.SuspendLayout()

        Me.Text = "Purchase Order Reports"

        With cmbSelectReport
            .Sorted = False
            For Each strReport In clsRpt.TypeReports
                .Items.Add(strReport)
            Next
            ' Setting index 0 raises SelectedValueChanged and builds the sort and filter lists.
            ' The Text assignment then makes PRINT PURCHASE ORDERS the starting choice when it is
            ' in the list.
            .SelectedIndex = 0
            .Enabled = True
            .Text = "PRINT PURCHASE ORDERS"
        End With

        ' Both company lookups read SystemControlTable and default to its first and last codes, so
        ' the initial selection spans every company.
        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()
        ' The span runs from 01/01/1980 to today. Both pickers stay disabled here and on every
        ' report change, so this span is what PrintReport sends.
        dFirstDate.Text = "01/01/1980"
        dFirstDate.Enabled = False
        dLastDate.Text = Today.ToShortDateString()
        dLastDate.Enabled = False

        chkIncludeDescription.Checked = False
        Me.ResumeLayout()
    End Sub
    Private Sub frmPurchaseOrderReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            ' The Finally block restores the cursor whether generation succeeds or throws.
            Me.Cursor = Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            ' Each value is read from the controls at print time. cmdOutPut is handed unchanged to
            ' GenerateReport.
            clsRpt.TypeReport = cmbSelectReport.Text
            clsRpt.Filter = cmbFilter.Text
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.GenerateReport(cmdOutPut)
        Catch se As SqlClient.SqlException
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SQLError = se
            frmError.ShowDialog()
            frmError.Dispose()
        Catch ex As Exception
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' A sort order with no case here, such as PO NUMBER or RECEIPT #, leaves lookFirst and
    ''' lookLast on whatever table and range they were last given.
    ''' </summary>
    Private Sub SetLookups()
        Select Case cmbSortOrder.Text
            Case "TRANSACTION #"
                lookFirst.InitializeLookup(SQLConnection, "POHeaderTable", Me, "TRANSACTION #")
                lookFirst.GetFirstCode()

                lookLast.InitializeLookup(SQLConnection, "POHeaderTable", Me, "TRANSACTION #")
                lookLast.GetLastCode()
            Case "LOCATION CODE"
                lookFirst.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
                lookFirst.GetFirstCode()

                lookLast.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
                lookLast.GetLastCode()
            Case "VENDOR CODE"
                lookFirst.InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
                lookFirst.GetFirstCode()

                lookLast.InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
                lookLast.GetLastCode()
            Case "PART CODE"
                lookFirst.InitializeLookup(SQLConnection, "PartCodeTable", Me, "NONE")
                lookFirst.GetFirstCode()

                lookLast.InitializeLookup(SQLConnection, "PartCodeTable", Me, "NONE")
                lookLast.GetLastCode()
        End Select
    End Sub

End Class
