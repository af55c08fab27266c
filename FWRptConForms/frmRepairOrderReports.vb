' A form for choosing a repair-order report's type, level, sort order, filter, company range, code
' range and date range, which then passes those choices to a report object that builds the report.
' Picking a report type refills the level and sort-order lists. Picking a sort order points the
' two range lookups at the matching table and loads them with the first and last code. Load fills
' the type and filter lists from the report object. The PrintReport event copies the current
' selections into that same object before calling GenerateReport.
Option Strict Off
Option Explicit On

Public Class frmRepairOrderReports
	Inherits FWRptConForms.frmRptStandard
	''' <summary>
	''' Created once with the form and reused for every print. Its TypeReports, Filters, TypeReport
	''' and Filter values seed the combos at load, and the print handler overwrites its properties
	''' from the controls before each GenerateReport call.
	''' </summary>
	Dim clsRpt As New AlneTia.clsRepairOrderRpts
	
	''' <summary>
	''' Only the RO NUMBER sort order reads cmbFilter. The other sort orders set their lookups to
	''' "NO FILTER", so they are not refreshed here.
	''' </summary>
	Private Sub cmbFilter_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedValueChanged
		If cmbSortOrder.Text = "RO NUMBER" Then
			lookFirst.Filter = cmbFilter.Text
			lookFirst.GetFirstCode()
			lookLast.Filter = cmbFilter.Text
			lookLast.GetLastCode()
		End If
	End Sub
	
	Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
		' Re-enabled first because the date sort orders disable both lookups, and switching back
		' to a code sort must restore them. A sort text that matches no case leaves the lookups
		' enabled and still bound to their previous table.
		lookFirst.Enabled = True
		lookLast.Enabled = True
		Select Case cmbSortOrder.Text
			Case "RO NUMBER"
				With lookFirst
					' Number-style codes (RO, unit) get width 104, while department, location,
					' class, cost and vendor codes get the wider 208.
					.Width = 104
					' Each lookup is initialised, then filtered, then told to fetch its first (or,
					' below, last) code, so the default range spans every matching repair order.
					.InitializeLookup(SQLConnection, "ROHeaderTable", Me, "RO NUMBER")
					.Filter = cmbFilter.Text
					.GetFirstCode()
				End With
				With lookLast
					.Width = 104
					.InitializeLookup(SQLConnection, "ROHeaderTable", Me, "RO NUMBER")
					.Filter = cmbFilter.Text
					.GetLastCode()
				End With
			Case "UNIT ID"
				With lookFirst
					.Width = 104
					' Master-table lookups use mode "NONE" and "NO FILTER", so the filter combo
					' has no effect on them.
					.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
					.Filter = "NO FILTER"
					.GetFirstCode()
				End With
				With lookLast
					.Width = 104
					.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
					.Filter = "NO FILTER"
					.GetLastCode()
				End With
			' Compound sort orders such as DEPARTMENT/CLASS CODE take their range only from the
			' first-named code's table.
			Case "DEPARTMENT CODE", "DEPARTMENT/CLASS CODE", "DEPARTMENT/LOCATION CODE"
				With lookFirst
					.Width = 208
					.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
					.Filter = "NO FILTER"
					.GetFirstCode()
				End With
				With lookLast
					.Width = 208
					.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
					.Filter = "NO FILTER"
					.GetLastCode()
				End With
			Case "LOCATION CODE", "LOCATION/DEPARTMENT CODE"
				With lookFirst
					.Width = 208
					.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
					.Filter = "NO FILTER"
					.GetFirstCode()
				End With
				With lookLast
					.Width = 208
					.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
					.Filter = "NO FILTER"
					.GetLastCode()
				End With
			Case "ALT. RO NUMBER"
				With lookFirst
					.Width = 104
					.InitializeLookup(SQLConnection, "ROHeaderTable", Me, "ALT. RO NUMBER")
					.Filter = cmbFilter.Text
					.GetFirstCode()
				End With
				With lookLast
					.Width = 104
					.InitializeLookup(SQLConnection, "ROHeaderTable", Me, "ALT. RO NUMBER")
					.Filter = cmbFilter.Text
					.GetLastCode()
				End With
            Case "CLASS CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "ClassCodeTable", Me, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "ClassCodeTable", Me, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With
            Case "COST CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "CostCodeTable", Me, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "CostCodeTable", Me, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With
            Case "VENDOR CODE"
                With lookFirst
                    .Width = 208
                    .InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
                    .Filter = "NO FILTER"
                    .GetFirstCode()
                End With
                With lookLast
                    .Width = 208
                    .InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
                    .Filter = "NO FILTER"
                    .GetLastCode()
                End With
            ' Date sorts disable the code range. FirstCode and LastCode are still copied at print
            ' time from whatever text the disabled lookups hold.
            Case "DATE COMPLETE", "DATE SCHEDULED", "ESTIMATED COMPLETION"
                lookFirst.Enabled = False
                lookLast.Enabled = False
        End Select
    End Sub
	
	''' <summary>
	''' Both lists are cleared first, which resets their selection. Assigning the default sort text
	''' then selects an item and raises cmbSortOrder_SelectedValueChanged, which rebinds the
	''' lookups. A report type with no case leaves both lists empty.
	''' </summary>
	Private Sub cmbTypeReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedValueChanged
		Dim strTemp As String
		strTemp = Space(0)
		cmbSortOrder.Items.Clear()
		cmbReportLevel.Items.Clear()
		Select Case cmbTypeReport.Text
            Case "PRINT REPAIR ORDERS"
                ' Printed repair orders have only one level, so the level combo is filled with it
                ' and locked.
                cmbReportLevel.Enabled = False
                cmbReportLevel.Items.Add("STANDARD REPORT")
                cmbReportLevel.Text = "STANDARD REPORT"

                ' Sorted is turned off so the list keeps insertion order, with the default sort
                ' order first.
                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("RO NUMBER")
                    .Add("UNIT ID")
                    .Add("DEPARTMENT CODE")
                    .Add("LOCATION CODE")
                End With
                cmbSortOrder.Text = "RO NUMBER"

            Case "SUMMARY RO LIST"
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("RO NUMBER")
                    .Add("UNIT ID")
                    .Add("DEPARTMENT CODE")
                    .Add("LOCATION CODE")
                    .Add("CLASS CODE")
                    .Add("COST CODE")
                    .Add("DATE COMPLETE")
                    .Add("DATE SCHEDULED")
                    .Add("ESTIMATED COMPLETION")
                End With
                cmbSortOrder.Text = "RO NUMBER"

            Case "REPAIR ORDER COST LIST"

                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("STANDARD REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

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
            ' Labor analysis can only be sorted by unit ID, so the default is UNIT ID rather than
            ' RO NUMBER.
            Case "LABOR ANALYSIS REPORT"
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("STANDARD REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("UNIT ID")
                End With
                cmbSortOrder.Text = "UNIT ID"

            Case "DOWN TIME ANALYSIS REPORT"
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("UNIT ID")
                    .Add("CLASS CODE")
                End With
                cmbSortOrder.Text = "UNIT ID"

            ' Outside maintenance starts on VENDOR CODE, which binds the lookups to
            ' VendorCodeTable with width 208.
            Case "OUTSIDE MAINTENANCE REPORT"
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("VENDOR CODE")
                    .Add("DEPARTMENT CODE")
                End With
                cmbSortOrder.Text = "VENDOR CODE"
            Case "INSIDE MAINTENANCE REPORT"
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("DEPARTMENT CODE")
                End With
                cmbSortOrder.Text = "DEPARTMENT CODE"
            Case "VENDOR PARTS REPORT"
                cmbReportLevel.Enabled = True
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                cmbReportLevel.Text = "SUMMARY REPORT"

                cmbSortOrder.Sorted = False
                With cmbSortOrder.Items
                    .Add("VENDOR CODE")
                End With
                cmbSortOrder.Text = "VENDOR CODE"
        End Select
	End Sub
	
	Private Sub frmRepairOrderReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strTemp As String
		strTemp = Space(0)
		Me.Text = "Repair Order Reports"
		' The lookups are bound to the repair-order header before the type combo is set, so they
		' are ready before any handler touches them.
		lookFirst.InitializeLookup(SQLConnection, "ROHeaderTable", Me, "RO NUMBER")
		lookLast.InitializeLookup(SQLConnection, "ROHeaderTable", Me, "RO NUMBER")

        With cmbTypeReport
            .Sorted = False
            For Each strTemp In clsRpt.TypeReports
                .Items.Add(strTemp)
            Next strTemp
            ' Setting the type text fires cmbTypeReport_SelectedValueChanged, which fills the sort
            ' list and rebinds the lookups. At that point cmbFilter has not been filled yet, so
            ' the RO lookups first see its empty text.
            .Text = clsRpt.TypeReport
        End With

		With cmbFilter
			.Sorted = False
            For Each strTemp In clsRpt.Filters
                .Items.Add(strTemp)
            Next strTemp
            ' Setting the filter text afterwards fires cmbFilter_SelectedValueChanged, which
            ' reapplies the filter to the RO NUMBER lookups now that the list is populated.
            .Text = clsRpt.Filter
		End With
		
		
		' The company range defaults to the whole SystemControlTable, from its first code to its
		' last.
		lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookFirstCompany.GetFirstCode()
		lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookLastCompany.GetLastCode()
		
		' The default date range runs from a fixed early date to today, so no repair order is
		' excluded by date at first.
		dFirstDate.Text = "01/01/1980"
		dLastDate.Text = Today.ToShortDateString()
	End Sub
	
	''' <summary>
	''' Raised by the base form. cmdOutPut is passed unchanged to GenerateReport, and this handler
	''' only gathers settings and reports errors.
	''' </summary>
	Private Sub frmRepairOrderReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
		Try
            Me.Cursor = Cursors.WaitCursor
            ' Every property is reassigned on each print, so values from an earlier run of the
            ' shared object cannot leak into this one.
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
                ' Dates are taken from DateValue rather than Text, so the report receives the
                ' controls' date values, not the raw strings.
                .FirstDate = dFirstDate.DateValue
                .LastDate = dLastDate.DateValue
            End With
            clsRpt.GenerateReport(cmdOutPut)
        Catch SQLError As Data.SqlClient.SqlException
            ' The error dialog is shown modally and then disposed, so each failure creates and
            ' frees its own dialog.
            Dim frm As New FWRptShared.frmDisplayError
            frm.SQLError = SQLError
            frm.ShowDialog()
            frm.Dispose()
        Catch SystemError As Exception
            Dim frm As New FWRptShared.frmDisplayError
            frm.SystemError = SystemError
            frm.ShowDialog()
            frm.Dispose()
        Finally
            ' Runs on success and on failure alike, so the wait cursor never stays on after an
            ' error.
            Me.Cursor = Cursors.Default
		End Try
	End Sub
	
    ''' <summary>
    ''' InitializeComponent creates the combos and lookups that the Load handler and the event
    ''' handlers above rely on.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

End Class
