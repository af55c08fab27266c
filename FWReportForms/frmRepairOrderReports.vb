Public Class frmRepairOrderReports
    Inherits frmRptStandard
    ''' <summary>
    ''' One report object lives as long as the form. It supplies the report type and filter lists
    ''' and their defaults, and each print overwrites its properties.
    ''' </summary>
    Dim clsRpt As New FWReportClass.clsRepairOrderRpts

    Private Sub frmRepairOrderReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Temp As String = Space(0)

        Me.Text = "Repair Order Reports"

        ' Load first and last lookup boxes
        lookFirst.InitializeLookup(sqlConnection, "ROHeaderTable", Me, SecurityID, SystemID, "RO NUMBER")
        ' Both lookups start on ROHeaderTable keyed by RO NUMBER, which matches the default sort
        ' order every report type that offers it starts with. The sort order handler
        ' re-initializes them whenever the sort changes.
        lookLast.InitializeLookup(sqlConnection, "ROHeaderTable", Me, SecurityID, SystemID, "RO NUMBER")

        ' Get the types of reports from the reporting class
        cmbTypeReport.Sorted = False
        ' Sorted is turned off first, so the list keeps the order the report class returns.
        For Each Temp In clsRpt.TypeReports
            cmbTypeReport.Items.Add(Temp)
        Next
        ' The default and every name in TypeReports must match a Case in
        ' cmbTypeReport_SelectedValueChanged exactly. Otherwise the level and sort lists stay
        ' empty.
        cmbTypeReport.Text = clsRpt.TypeReport

        ' Get the filters from the reporting class
        cmbFilter.Sorted = False
        ' The filter list is loaded after the report type. Anything run by setting the report type
        ' above still sees cmbFilter.Text before clsRpt.Filter is applied.
        For Each Temp In clsRpt.Filters
            cmbFilter.Items.Add(Temp)
        Next
        cmbFilter.Text = clsRpt.Filter

        ' Set the default date range
        dFirstDate.Text = "01/01/1980"
        ' The first date reads the same in month-first or day-first form. The last date follows
        ' the current culture's short date format.
        dLastDate.Text = Today.ToShortDateString

        ' This form only collects criteria, so it stays in search view.
        FormMode = FWShared.eFormMode.ReportMode     ' Always in Query Mode
    End Sub


    ''' <summary>
    ''' Every criterion is copied onto the shared report object before each run. A property left out
    ''' here would keep the value from the previous print.
    ''' </summary>
    Private Sub frmRepairOrderReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        ' DESCRIPTION:
        '   Calls the report object to generate the report.
        ' PARAMETERS:
        '   cmdOutPut - String containing which button was pressed to invoke the report (destination)
        ' RETURNS:
        '   none
        ' MODIFICATIONS:
        ' 06/03/2002        Created function
        ' 08/01/2003        Changed code to only use 1 SQL connection.
        '                   removed Open and Close 
        Try
            Cursor = Cursors.WaitCursor

            With clsRpt
                ' set up the properties to pass to the report object
                .SystemID = SystemID
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Me.Name
                .TypeReport = cmbTypeReport.Text
                .ReportLevel = cmbReportLevel.Text
                .SortOrder = cmbSortOrder.Text
                .Filter = cmbFilter.Text
                .FirstCode = lookFirst.Text
                .LastCode = lookLast.Text
                ' The dates are passed as DateValue, not as text, so the report gets dates rather
                ' than the typed strings.
                .FirstDate = dFirstDate.DateValue
                .LastDate = dLastDate.DateValue
            End With

            ' Call the reporting classes
            clsRpt.GenerateReport(cmdOutPut)

        Catch Ex As System.Data.SqlClient.SqlException
            ' SQL Server error
            Dim frmE As New FWShared.frmDisplayError()
            ' SqlException is caught before Exception because only the first matching Catch runs.
            ' Swapping them would send SQL errors to the general error display.
            frmE.SQLError = Ex
            frmE.ShowDialog()
            frmE.Dispose()
        Catch Ex As Exception
            ' General error
            Dim frmE As New FWShared.frmDisplayError()
            frmE.SystemError = Ex
            frmE.ShowDialog()
            frmE.Dispose()

        Finally
            ' This runs whether the report succeeds or fails, so the wait cursor never stays on.
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Both lists are cleared first so choices from the previous type never mix in. A type with no
    ''' Case here leaves them empty. Enabled is not reset by clearing, so each Case sets it.
    ''' </summary>
    Private Sub cmbTypeReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedValueChanged

        ' Clear the sort order and report levels between types of reports
        cmbSortOrder.Items.Clear()
        cmbReportLevel.Items.Clear()

        ' based on the type of report selected the contents of the second drop down box
        ' (Report Level) is changed to show the valid selections, along with the sort order.

        Select Case cmbTypeReport.Text
            ' This report has only one level, so the box is disabled with that single entry
            ' already selected.
            Case "PRINT REPAIR ORDERS"
                ' Disable the report level selection
                cmbReportLevel.Enabled = False
                ' Load the report level drop down box along with the sort order
                cmbReportLevel.Items.Add("STANDARD REPORT")
                cmbReportLevel.Text = "STANDARD REPORT"
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("RO NUMBER")
                    .Add("UNIT ID")
                    .Add("DEPARTMENT CODE")
                    .Add("LOCATION CODE")
                End With
                ' Setting the sort order is what re-points the lookups and date boxes; that
                ' happens in cmbSortOrder_SelectedValueChanged. Every sort name added in this
                ' handler needs a matching Case there.
                cmbSortOrder.Text = "RO NUMBER"
            Case "SUMMARY RO LIST"
                ' Enable the report level selection
                cmbReportLevel.Enabled = True

                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                ' Load the sort order drop down box
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("RO NUMBER")
                    .Add("UNIT ID")
                    .Add("DEPARTMENT CODE")
                    .Add("LOCATION CODE")
                    .Add("CLASS CODE")
                    .Add("COST CODE")
                    ' The three date sorts have no code table. The sort order handler disables
                    ' both lookups for them.
                    .Add("DATE COMPLETE")
                    .Add("DATE SCHEDULED")
                    .Add("ESTIMATED COMPLETION")
                End With
                cmbSortOrder.Text = "RO NUMBER"
            Case "REPAIR ORDER COST LIST"
                ' Enable the report level selection
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("STANDARD REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                ' Load the sort order drop down box
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("RO NUMBER")
                    .Add("UNIT ID")
                    .Add("DEPARTMENT CODE")
                    .Add("LOCATION CODE")
                    .Add("CLASS CODE")
                    .Add("DEPARTMENT/CLASS CODE")
                    .Add("DEPARTMENT/LOCATION CODE")
                    .Add("LOCATION/DEPARTMENT CODE")
                End With
                cmbSortOrder.Text = "RO NUMBER"

            Case "LABOR ANALYSIS REPORT"
                ' Enable the report level selection
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("STANDARD REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                ' Load the sort order drop down box
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("UNIT ID")
                End With
                cmbSortOrder.Text = "UNIT ID"

            Case "DOWN TIME ANALYSIS REPORT"
                ' Enable the report level selection
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                ' Load the sort order drop down box
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("UNIT ID")
                    .Add("CLASS CODE")
                End With
                cmbSortOrder.Text = "UNIT ID"

            Case "OUTSIDE MAINTENANCE REPORT"
                ' Enable the report level selection
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                ' Load the sort order drop down box
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("VENDOR CODE")
                    .Add("DEPARTMENT CODE")
                End With
                cmbSortOrder.Text = "VENDOR CODE"

            Case "INSIDE MAINTENANCE REPORT"
                ' Enable the report level selection
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                ' Load the sort order drop down box
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("DEPARTMENT CODE")
                End With
                cmbSortOrder.Text = "DEPARTMENT CODE"

            Case "VENDOR PARTS REPORT"
                ' Enable the report level selection
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                ' Load the sort order drop down box
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("VENDOR CODE")
                End With
                cmbSortOrder.Text = "VENDOR CODE"

        End Select
    End Sub
    ''' <summary>
    ''' Each sort key re-initializes both lookups against the table that holds that key. The width
    ''' is 104 for RO and unit numbers and 208 for the wider code tables.
    ''' </summary>
    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        'DESCRIPTION:
        '   Changes the values entered in the lookup tables based on what sort order is chosen
        'PARAMETERS:
        '   none
        'RETURNS:
        '   none
        'MODIFICATIONS:
        ' 08/13/2002        Added code to clean up code - no changes needed to lookup values
        lookFirst.Enabled = True
        lookLast.Enabled = True
        Select Case cmbSortOrder.Text
            Case "RO NUMBER"
                ' An RO number range is used instead of the date range, so the date boxes are
                ' disabled.
                dFirstDate.Enabled = False
                dLastDate.Enabled = False
                With lookFirst
                    .Width = 104
                    .InitializeLookup(sqlConnection, "ROHeaderTable", Me, SecurityID, SystemID, "RO NUMBER")
                    ' Only ROHeaderTable lookups take the status filter from cmbFilter. The code
                    ' tables below use "NO FILTER".
                    .Filter = cmbFilter.Text
                    ' First gets the lowest code and last gets the highest, so the default range
                    ' covers the whole table.
                    .GetFirstCode()
                End With

                With lookLast
                    .Width = 104
                    .InitializeLookup(sqlConnection, "ROHeaderTable", Me, SecurityID, SystemID, "RO NUMBER")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With

            Case "UNIT ID"
                dFirstDate.Enabled = True
                dLastDate.Enabled = True
                With lookFirst
                    .Width = 104
                    .InitializeLookup(sqlConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With

                With lookLast
                    .Width = 104
                    .InitializeLookup(sqlConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With

            ' Combined sorts start with the department, so their range is taken from the
            ' department table.
            Case "DEPARTMENT CODE", "DEPARTMENT/CLASS CODE", "DEPARTMENT/LOCATION CODE"

                dFirstDate.Enabled = True
                dLastDate.Enabled = True

                With lookFirst
                    .Width = 208
                    .InitializeLookup(sqlConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With

                With lookLast
                    .Width = 208
                    .InitializeLookup(sqlConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With

            ' Combined sorts start with the location, so their range is taken from the location
            ' table.
            Case "LOCATION CODE", "LOCATION/DEPARTMENT CODE"
                dFirstDate.Enabled = True
                dLastDate.Enabled = True
                With lookFirst
                    .Width = 208
                    .InitializeLookup(sqlConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With

                With lookLast
                    .Width = 208
                    .InitializeLookup(sqlConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With

            Case "ALT. RO NUMBER"
                dFirstDate.Enabled = False
                dLastDate.Enabled = False
                With lookFirst
                    .Width = 104
                    .InitializeLookup(sqlConnection, "ROHeaderTable", Me, SecurityID, SystemID, "ALT. RO NUMBER")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With

                With lookLast
                    .Width = 104
                    .InitializeLookup(sqlConnection, "ROHeaderTable", Me, SecurityID, SystemID, "ALT. RO NUMBER")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With

            Case "CLASS CODE"
                dFirstDate.Enabled = True
                dLastDate.Enabled = True

                With lookFirst
                    .Width = 208
                    .InitializeLookup(sqlConnection, "ClassCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With

                With lookLast
                    .Width = 208
                    .InitializeLookup(sqlConnection, "ClassCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With

            Case "COST CODE"
                dFirstDate.Enabled = True
                dLastDate.Enabled = True

                With lookFirst
                    .Width = 208
                    .InitializeLookup(sqlConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With

                With lookLast
                    .Width = 208
                    .InitializeLookup(sqlConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With

            Case "VENDOR CODE"
                dFirstDate.Enabled = True
                dLastDate.Enabled = True
                With lookFirst
                    .Width = 208
                    .InitializeLookup(sqlConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With

                With lookLast
                    .Width = 208
                    .InitializeLookup(sqlConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With

            ' The lookups are disabled but keep their text. PrintReport still passes that text as
            ' FirstCode and LastCode.
            Case "DATE COMPLETE", "DATE SCHEDULED", "ESTIMATED COMPLETION"
                dFirstDate.Enabled = True
                dLastDate.Enabled = True
                lookFirst.Enabled = False
                lookLast.Enabled = False
        End Select
    End Sub
    Private Sub cmbFilter_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedValueChanged
        'DESCRIPTION:
        '   Changes the values entered in the lookup tables based on what filter is chosen
        'PARAMETERS:
        '   none
        'RETURNS:
        '   none
        'MODIFICATIONS:
        ' 08/13/2002        Added code to cleanup code - no changes needed to lookup values
        If cmbSortOrder.Text = "RO NUMBER" Then
            lookFirst.Filter = cmbFilter.Text
            lookFirst.GetFirstCode()

            lookLast.Filter = cmbFilter.Text
            lookLast.GetLastCode()
        End If
    End Sub
End Class
