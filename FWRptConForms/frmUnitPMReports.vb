''' <summary>
''' Collects the settings for the unit PM schedule reports and hands them to one report object,
''' clsRpt, that lives as long as the form. On load, the report, sort order and filter boxes are
''' filled, partly from lists and defaults held by clsRpt, and the company range lookups are bound
''' to the system control table. Choosing a report rebuilds the report level choices and turns the
''' code range lookups on or off. Choosing a sort order rebinds both code lookups to the unit or
''' repair code table and fills in the first and last code. Printing copies every selection into
''' clsRpt, asks it to generate the output, and shows any failure in an error dialog.
''' </summary>
Public Class frmUnitPMReports

    'Report class used in Selection
    Dim clsRpt As New AlneTia.clsUnitPMScheduleRpts

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        Dim Report As String = Space(0)
        Dim FirstCodeLook As String = Space(0)
        Dim LastCodeLook As String = Space(0)

        Me.SuspendLayout()

        'Verify here which sort order has been selected.
        Report = cmbSortOrder.Text
        Select Case Report

            Case "BY UNIT ID" 'Can sort by Unit Id, Description
                FirstCodeLook = "UnitMasterTable"
                LastCodeLook = "UnitMasterTable"
                ' Both lookups are bound to the same table, so the range runs from the lowest to
                ' the highest unit ID until the user narrows it.
                lookFirstCode.InitializeLookup(Me.SQLConnection, FirstCodeLook, Me, "NONE")
                lookLastCode.InitializeLookup(Me.SQLConnection, LastCodeLook, Me, "NONE")
                lookFirstCode.GetFirstCode()
                ' The tracker report takes no code range, so the lookups are rebound and filled
                ' here but left disabled for it.
                lookFirstCode.Enabled = cmbSelectReport.Text <> "TRACKER PM SCHEDULE LIST"
                lookLastCode.GetLastCode()
                lookLastCode.Enabled = cmbSelectReport.Text <> "TRACKER PM SCHEDULE LIST"

            Case "BY REPAIR CODE" 'Can sort by Repair Code, Description
                FirstCodeLook = "RepairCodeTable"
                LastCodeLook = "RepairCodeTable"
                lookFirstCode.InitializeLookup(Me.SQLConnection, FirstCodeLook, Me, "NONE")
                lookLastCode.InitializeLookup(Me.SQLConnection, LastCodeLook, Me, "NONE")
                lookFirstCode.GetFirstCode()
                lookFirstCode.Enabled = cmbSelectReport.Text <> "TRACKER PM SCHEDULE LIST"
                lookLastCode.GetLastCode()
                lookLastCode.Enabled = cmbSelectReport.Text <> "TRACKER PM SCHEDULE LIST"

            ' Any other sort text leaves both lookups bound to whichever table was set last.
            Case Else

        End Select
        Me.ResumeLayout()
    End Sub

    Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged

        Dim Report As String = Space(0)

        Me.SuspendLayout()
        'Verify which report has been selected here.  This will help
        'populate the report level box.
        Report = cmbSelectReport.Text
        ' Each case clears and refills the level list, so the order of the items added is the
        ' order the user sees, and the level resets to summary on every report change.
        Select Case Report
            Case "PM SCHEDULE LIST"
                With Me.cmbReportLevel
                    .Sorted = False
                    .Items.Clear()
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                lookFirstCode.Enabled = True
                lookLastCode.Enabled = True


            Case "DUE PM LIST"
                With Me.cmbReportLevel
                    .Sorted = False
                    .Items.Clear()
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("MEDIUM REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                lookFirstCode.Enabled = True
                lookLastCode.Enabled = True


            Case "TRACKER PM SCHEDULE LIST"
                With Me.cmbReportLevel
                    .Sorted = False
                    .Items.Clear()
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                ' The sort order handler checks the same report name, so the code range stays
                ' disabled even if the sort order is changed while the tracker report is selected.
                lookFirstCode.Enabled = False
                lookLastCode.Enabled = False

        End Select

        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitPMReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim tempstring As String = Space(0)

        Me.SuspendLayout()

        Me.Text = "Unit PM Schedule Reports"

        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True

        'set comboboxes
        With Me.cmbSelectReport
            .Sorted = False
            .Items.Add("DUE PM LIST")
            .Items.Add("PM SCHEDULE LIST")
            ' The tracker report is offered only when HasTracker is true; the other two reports
            ' are always listed.
            If Me.HasTracker Then
                .Items.Add("TRACKER PM SCHEDULE LIST")
            End If
            ' Setting the index raises the SelectedValueChanged handler, so the report level list
            ' is filled here during load.
            .SelectedIndex = 0
            .Enabled = True
            ' The value held in clsRpt is applied after index 0, so a report type stored in the
            ' object from an earlier print replaces the default first entry.
            .Text = clsRpt.TypeReport
        End With

        With Me.cmbSortOrder
            .Sorted = False
            For Each tempstring In clsRpt.SortOrders
                .Items.Add(tempstring)
            Next
            ' As with the report box, this raises the sort order handler, which binds and fills
            ' the code range lookups.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

        With Me.cmbFilter
            .Sorted = False
            For Each tempstring In clsRpt.Filters
                .Items.Add(tempstring)
            Next
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.Filter
        End With

        ' The company range defaults to the first and last codes in the system control table.
        lookFirstCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()

        lookLastCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()
        Me.ResumeLayout()

    End Sub

    Private Sub frmUnitPMReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Cursor = Cursors.WaitCursor

            ' Every setting is copied again before each print, because clsRpt persists between
            ' prints and would otherwise keep stale values.
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name

            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.Filter = cmbFilter.Text
            clsRpt.TypeReport = cmbSelectReport.Text

            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As SqlClient.SqlException
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Catch ex As Exception
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            ' Runs on success or failure, so the wait cursor never stays on after a failed report.
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
