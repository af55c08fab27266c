''' <summary>
''' Builds a form for choosing a fluid ticket report and passing the choices to a shared report
''' object, which produces the output. On load, the form fills the report type and filter lists from
''' that object. Choosing a report type fills the sort-order and report-level lists. Choosing a sort
''' order points the first and last code lookups at the matching table and sets them to its lowest
''' and highest codes. When the inherited form raises PrintReport, every current selection is copied
''' into the report object before GenerateReport runs.
''' </summary>
Public Class frmFluidTicketReports
Inherits frmRptStandard

    ''' <summary>
    ''' One report object lives for the whole life of the form; it supplies the lists at load time
    ''' and receives every setting at print time.
    ''' </summary>
    Dim clsRpt As New AlneTia.clsFluidTicketRpts


    Private Sub cmbFilter_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedValueChanged

        ' Only the ticket-ID lookups are refreshed when the filter changes, so under other sort
        ' orders the first and last codes keep the range they had before the filter changed.
        If cmbSortOrder.Text = "TICKET ID" Then
            lookFirst.Filter = cmbFilter.Text
            lookFirst.GetFirstCode()
            lookLast.Filter = cmbFilter.Text
            lookLast.GetLastCode()
        End If

    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        ' Each branch gives both lookups the same table and the current filter, then moves the
        ' first lookup to the lowest code and the last to the highest, so by default the range
        ' covers every code. The width is 104 for ticket and unit IDs and 208 for the other code
        ' tables.
        Select Case cmbSortOrder.Text
            Case "TICKET ID"
                ' Ticket IDs come from the entry table only for the entry list; any other report
                ' sorted by ticket ID, which here is only the posted list, reads the posted ticket
                ' table.
                If cmbTypeReport.Text = "TICKET ENTRY LIST" Then
                    With lookFirst
                        .Width = 104
                        .InitializeLookup(SQLConnection, "FluidTicketEntryTable", Me, "TICKET ID")
                        .Filter = cmbFilter.Text
                        .GetFirstCode()
                    End With
                    With lookLast
                        .Width = 104
                        .InitializeLookup(SQLConnection, "FluidTicketEntryTable", Me, "TICKET ID")
                        .Filter = cmbFilter.Text
                        .GetLastCode()
                    End With
                Else
                    With lookFirst
                        .Width = 104
                        .InitializeLookup(SQLConnection, "PostedFluidTicketTable", Me, "TICKET ID")
                        .Filter = cmbFilter.Text
                        .GetFirstCode()
                    End With
                    With lookLast
                        .Width = 104
                        .InitializeLookup(SQLConnection, "PostedFluidTicketTable", Me, "TICKET ID")
                        .Filter = cmbFilter.Text
                        .GetLastCode()
                    End With
                End If
            ' Unit IDs come from the unit master table for every report type that offers this
            ' sort.
            Case "UNIT ID"
                With lookFirst
                    .Width = 104
                    .InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 104
                    .InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "DEPARTMENT CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "EMPLOYEE CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "VENDOR CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "TANK CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "TankCodeTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "TankCodeTable", Me, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
        End Select


    End Sub

    ''' <summary>
    ''' Rebuilds the sort-order and report-level choices for the chosen report type, then sets a
    ''' default for each.
    ''' </summary>
    Private Sub cmbTypeReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedValueChanged

        Dim strTypeReports As String = Space(0)

        ' Both lists are cleared first so that choices left over from the previous report type
        ' cannot carry over.
        cmbSortOrder.Items.Clear()
        cmbReportLevel.Items.Clear()

        Select Case cmbTypeReport.Text
            ' Both ticket lists share the same levels and sort orders; only the ticket table
            ' differs, and the sort-order handler chooses it.
            Case "TICKET ENTRY LIST", "POSTED FLUID TICKET LIST"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                ' Turning sorting off keeps the items in the order they are added, so the first
                ' one added is also the first one listed.
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("TICKET ID")
                    .Add("UNIT ID")
                End With
                ' Setting Text to an item in the list selects that item, which fires the
                ' sort-order handler and resets the code lookups for this report type.
                cmbSortOrder.Text = "TICKET ID"
            Case "FLUID CONSUMPTION - BY READING DATE", "FLUID CONSUMPTION - BY TICKET DATE"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("UNIT ID")
                    .Add("DEPARTMENT CODE")
                    .Add("EMPLOYEE CODE")
                End With
                cmbSortOrder.Text = "UNIT ID"
            ' The fuel tax report is the only type with a third level, STATE TOTALS.
            Case "FUEL TAX REPORT"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Items.Add("STATE TOTALS")
                    .Text = "SUMMARY REPORT"
                End With
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("UNIT ID")
                    .Add("DEPARTMENT CODE")
                End With
                cmbSortOrder.Text = "UNIT ID"
            Case "VENDOR COST REPORT"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("VENDOR CODE")
                End With
                cmbSortOrder.Text = "VENDOR CODE"
            ' The tank cost report offers only a summary level and a single sort order.
            Case "TANK COST REPORT"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("TANK CODE")
                End With
                cmbSortOrder.Text = "TANK CODE"
        End Select

    End Sub

    ''' <summary>
    ''' Loads the company range, sets the default ticket lookups, fills the type and filter lists
    ''' from the report object and sets the date range.
    ''' </summary>
    Private Sub frmFluidTicketReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strTypeReports As String = Space(0)

        Me.Text = "Fluid Ticket Reports"

        'System Defaults

        With Me.lookFirstCompany
            ' The first and last company lookups read the same table, so by default the company
            ' range runs from its lowest to its highest entry.
            .InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
            .GetFirstCode()
        End With

        With Me.lookLastCompany
            .InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
            .GetLastCode()
        End With

        ' Both code lookups start on the ticket entry table, but they get no first or last code
        ' here; those are filled once a sort order is selected.
        With Me.lookFirst
            .InitializeLookup(SQLConnection, "FluidTicketEntryTable", Me, "TICKET ID")
        End With

        With Me.lookLast
            .InitializeLookup(SQLConnection, "FluidTicketEntryTable", Me, "TICKET ID")
        End With

        'Report types and Filters

        cmbTypeReport.Sorted = False
        ' The report types are listed in the order the report object returns them, because sorting
        ' was turned off just above.
        For Each strTypeReports In clsRpt.TypeReports
            cmbTypeReport.Items.Add(strTypeReports)
        Next
        ' If this value matches a listed type, the type handler runs and fills the sort-order and
        ' level lists in turn.
        cmbTypeReport.Text = clsRpt.TypeReport

        cmbFilter.Sorted = False
        For Each strTypeReports In clsRpt.Filters
            cmbFilter.Items.Add(strTypeReports)
        Next
        ' The default filter comes from the report object, and the filter handler applies it to
        ' the ticket lookups when ticket ID is the sort order.
        cmbFilter.Text = clsRpt.Filter

        'Dates

        dFirstDate.Text = "01/01/1980"
        ' The end date defaults to today in the short date format, while the start date is a fixed
        ' early value, so the default range takes in older tickets.
        dLastDate.Text = Today.ToShortDateString

    End Sub

    ''' <summary>
    ''' Runs when the inherited form raises PrintReport; cmdOutPut is passed unchanged to
    ''' GenerateReport.
    ''' </summary>
    Private Sub frmFluidTicketReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport

        Try
            ' The wait cursor is set before any work begins, and the Finally block restores it
            ' even if report generation fails.
            Me.Cursor = Cursors.WaitCursor
            ' Every setting is copied on each print, so the report always reflects what the
            ' controls show right now, not the values read at load time.
            With clsRpt
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Me.Name
                .TypeReport = cmbTypeReport.Text
                .ReportLevel = cmbReportLevel.Text
                .SortOrder = cmbSortOrder.Text
                .Filter = cmbFilter.Text
                .FirstCompany = lookFirstCompany.Text
                .LastCompany = lookLastCompany.Text
                .FirstCode = lookFirst.Text
                .LastCode = lookLast.Text
                .FirstDate = dFirstDate.DateValue
                .LastDate = dLastDate.DateValue
            End With
            ' Any error raised while the report is being generated is caught below and shown in a
            ' dialog instead of reaching the caller.
            clsRpt.GenerateReport(cmdOutPut)
        Catch SQLErr As SqlClient.SqlException
            ' SQL errors are caught before the general handler because SqlException derives from
            ' Exception; in the other order this handler would never be reached.
            Dim DispError As New FWRptShared.frmDisplayError
            DispError.SQLError = SQLErr
            DispError.ShowDialog()
            DispError.Dispose()
        Catch generalException As System.Exception
            ' Any other exception goes to the same dialog through its SystemError property.
            Dim DispError As New FWRptShared.frmDisplayError
            DispError.SystemError = generalException
            DispError.ShowDialog()
            DispError.Dispose()
        Finally
            ' Runs on success and on every caught error, so the cursor never stays as the wait
            ' cursor.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
