' Collects a fluid ticket report's settings (type, level, sort order, filter, code range and date
' range) and passes them to a report object that produces the output. Choosing a report type
' rebuilds the report level and sort order lists and preselects a default in each. When the sort
' order selection changes, both code lookups are pointed at the matching table and filled with the
' first and last codes under the current filter. On print, every selection is copied onto the
' shared report object before generation. SQL errors and other errors go to separate properties of
' an error dialog.
Imports System.Data.SqlClient
Imports FWReportClass
Imports FWShared

Public Class frmFluidTicketReports

    Inherits frmRptStandard

    ''' <summary>
    ''' One report object lives as long as the form. Its TypeReports and Filters supply the combo
    ''' items at load. Its properties are overwritten on each print, so it keeps the last printed
    ''' settings.
    ''' </summary>
    Private clsRpt As New clsFluidTicketRpts

    ''' <summary>
    ''' Only TICKET ID sorting refetches the range when the filter changes. For every other sort
    ''' order, the lookups keep the codes they fetched under the earlier filter until the sort order
    ''' changes again.
    ''' </summary>
    Private Sub cmbFilter_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedValueChanged
        If cmbSortOrder.Text = "TICKET ID" Then
            lookFirst.Filter = cmbFilter.Text
            lookFirst.GetFirstCode()
            lookLast.Filter = cmbFilter.Text
            lookLast.GetLastCode()
        End If

    End Sub

    ''' <summary>
    ''' Each case points both lookups at the same table so the range covers one code set. The filter
    ''' is applied before fetching, and lookFirst gets the lowest code while lookLast gets the
    ''' highest, so the default range is everything the filter allows. Contract, ticket and unit
    ''' codes use width 104; department, employee, vendor and tank codes use 208. A sort order not
    ''' listed here leaves the lookups unchanged.
    ''' </summary>
    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Select Case cmbSortOrder.Text
            Case "CONTRACT CODE"
                With lookFirst
                    .Width = 104
                    ' Contract codes pass "TICKET ID" as the last argument, like the two ticket
                    ' tables, while unit, department, employee, vendor and tank pass "NONE".
                    .InitializeLookup(SQLConnection, "ContractCodeTable", Me, SecurityID, SystemID, "TICKET ID")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 104
                    .InitializeLookup(SQLConnection, "ContractCodeTable", Me, SecurityID, SystemID, "TICKET ID")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "TICKET ID"
                ' TICKET ID sorting is only offered for the two ticket list types. So the Else
                ' branch is reached only by POSTED FLUID TICKET LIST and reads the posted table,
                ' while the entry list reads the entry table.
                If cmbTypeReport.Text = "TICKET ENTRY LIST" Then
                    With lookFirst
                        .Width = 104
                        .InitializeLookup(SQLConnection, "FluidTicketEntryTable", Me, SecurityID, SystemID, "TICKET ID")
                        .Filter = cmbFilter.Text
                        .GetFirstCode()
                    End With
                    With lookLast
                        .Width = 104
                        .InitializeLookup(SQLConnection, "FluidTicketEntryTable", Me, SecurityID, SystemID, "TICKET ID")
                        .Filter = cmbFilter.Text
                        .GetLastCode()
                    End With
                Else
                    With lookFirst
                        .Width = 104
                        .InitializeLookup(SQLConnection, "PostedFluidTicketTable", Me, SecurityID, SystemID, "TICKET ID")
                        .Filter = cmbFilter.Text
                        .GetFirstCode()
                    End With
                    With lookLast
                        .Width = 104
                        .InitializeLookup(SQLConnection, "PostedFluidTicketTable", Me, SecurityID, SystemID, "TICKET ID")
                        .Filter = cmbFilter.Text
                        .GetLastCode()
                    End With
                End If

            ' UNIT ID sorting is offered by the ticket lists, both consumption reports and the
            ' fuel tax report.
            Case "UNIT ID"
                With lookFirst
                    .Width = 104
                    .InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 104
                    .InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "DEPARTMENT CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "EMPLOYEE CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "VENDOR CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
            Case "TANK CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "TankCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "TankCodeTable", Me, SecurityID, SystemID, "NONE")
                    .Filter = cmbFilter.Text
                    .GetLastCode()
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Both lists are emptied and the filter is re-enabled before the Select, so only CONTRACT
    ''' REPORT ends up with a locked filter. An unrecognised type leaves both lists empty. Each case
    ''' sets Sorted to False so items keep the order they are added in, which puts the default
    ''' choice first.
    ''' </summary>
    Private Sub cmbTypeReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedValueChanged

        cmbSortOrder.Items.Clear()
        cmbReportLevel.Items.Clear()
        cmbFilter.Enabled = True

        Select Case cmbTypeReport.Text
            Case "CONTRACT REPORT"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                ' The contract report fixes the filter at FUEL and disables the combo so the user
                ' cannot change it.
                cmbFilter.Enabled = False
                cmbFilter.Text = "FUEL"
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("CONTRACT CODE")
                    .Text = "CONTRACT CODE"
                End With
            Case "TICKET ENTRY LIST", "POSTED FLUID TICKET LIST"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("TICKET ID")
                    .Items.Add("UNIT ID")
                    .Text = "TICKET ID"
                End With
            Case "FLUID CONSUMPTION - BY READING DATE", "FLUID CONSUMPTION - BY TICKET DATE"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("UNIT ID")
                    .Items.Add("DEPARTMENT CODE")
                    .Items.Add("EMPLOYEE CODE")
                    .Text = "UNIT ID"
                End With
            ' Only the fuel tax report adds a third level, STATE TOTALS.
            Case "FUEL TAX REPORT"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Items.Add("STATE TOTALS")
                    .Text = "SUMMARY REPORT"
                End With
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("UNIT ID")
                    .Items.Add("DEPARTMENT CODE")
                    .Text = "UNIT ID"
                End With
            Case "VENDOR COST REPORT"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("VENDOR CODE")
                    .Text = "VENDOR CODE"
                End With
            ' The tank cost report has just one level and one sort order, so the user has nothing
            ' to choose there.
            Case "TANK COST REPORT"
                With cmbReportLevel
                    .Items.Add("SUMMARY REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("TANK CODE")
                    .Text = "TANK CODE"
                End With
        End Select
    End Sub

    ''' <summary>
    ''' The lookups are initialised against the ticket entry table but no first or last code is
    ''' fetched here. Codes are fetched only when the sort order or the filter changes.
    ''' </summary>
    Private Sub frmFluidTicketReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only used as the loop variable in both For Each loops. The initial empty value is
        ' replaced on the first iteration.
        Dim strItem As String = Space(0)

        Me.Text = "Fluid Ticket Reports"

        With lookFirst
            .InitializeLookup(SQLConnection, "FluidTicketEntryTable", Me, SecurityID, SystemID, "TICKET ID")
        End With

        With lookLast
            .InitializeLookup(SQLConnection, "FluidTicketEntryTable", Me, SecurityID, SystemID, "TICKET ID")
        End With

        With cmbTypeReport
            .Sorted = False
            ' The report type list and its starting text come from the report object, so the form
            ' shows whatever type that object currently holds.
            For Each strItem In clsRpt.TypeReports
                .Items.Add(strItem)
            Next
            .Text = clsRpt.TypeReport
        End With

        With cmbFilter
            .Sorted = False
            For Each strItem In clsRpt.Filters
                .Items.Add(strItem)
            Next
            .Text = clsRpt.Filter
        End With

        ' The default date range runs from a fixed early start to today. Today is written as a
        ' short date string in the current culture.
        dFirstDate.Text = "01/01/1980"

        dLastDate.Text = Today.ToShortDateString()

        ' Marks the inherited standard report form as being in report mode.
        FormMode = FWShared.eFormMode.ReportMode

    End Sub

    ''' <summary>
    ''' Raised by the base form with an output command, which is passed unchanged to GenerateReport.
    ''' All settings are copied fresh from the controls right before generation.
    ''' </summary>
    Private Sub frmFluidTicketReports_PrintReport(ByVal cmdOutPut As System.String) Handles MyBase.PrintReport
        Try
            ' The wait cursor is restored in Finally, so it is reset even when generation throws.
            Cursor = Cursors.WaitCursor

            With clsRpt
                .SystemID = SystemID
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Name
                .TypeReport = cmbTypeReport.Text
                .ReportLevel = cmbReportLevel.Text
                .SortOrder = cmbSortOrder.Text
                .Filter = cmbFilter.Text
                ' The range codes come from the lookups' Text, so a code the user typed is sent as
                ' typed. The dates come from DateValue rather than the text.
                .FirstCode = lookFirst.Text
                .LastCode = lookLast.Text
                .FirstDate = dFirstDate.DateValue
                .LastDate = dLastDate.DateValue
            End With

            clsRpt.GenerateReport(cmdOutPut)
        Catch mySQLError As SqlException
            ' SqlException must be caught before the general Exception clause, or the general
            ' clause would take it. A SQL error is given to the dialog through SQLError, and any
            ' other error through SystemError.
            Dim frmError As New frmDisplayError
            frmError.SQLError = mySQLError
            frmError.ShowDialog()
            ' ShowDialog does not dispose a form when it closes, so the dialog is disposed here
            ' once the user dismisses it.
            frmError.Dispose()
        Catch myException As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = myException
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
End Class
