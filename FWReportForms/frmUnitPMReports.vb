' This form lets the user set up and print unit preventive-maintenance reports, with one report
' object carrying the state from loading to printing. On load the report object supplies saved
' buffer values, report types and filters, and the controls are filled from them. Changing the
' report type rebuilds the report-level and sort-order lists and turns the numeric buffers and
' code lookups on or off. Changing the sort order points both code lookups at the matching code
' table. When the inherited print event fires, the control values are copied onto the report
' object, which then generates the output.
#Region " Imports "
Imports System.Data.SqlClient
#End Region

#Region " frmUnitPMReports "
Public Class frmUnitPMReports
    Inherits frmRptStandard

#Region " Control Arrays "

#End Region

#Region " Class Level Variables "
    ''' <summary>
    ''' One instance serves the load, the combo handlers and printing: it holds the buffer values
    ''' read at load and the selections written back just before a report is generated.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsUnitPMScheduleRpts
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Form Events "

#Region " Load Form "
    Private Sub frmUnitPMReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTest As String = Space(0)
        Me.SuspendLayout()

        Me.Text = "Unit PM Schedule Reports"
        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True

        ' The connection is handed to the report object before its first call, GetBufferValues, so
        ' the object already has it.
        clsRpt.SQLConnection = Me.SQLConnection
#Region "Initial Field Setup"
        clsRpt.GetBufferValues()
        ' The five buffers take whole numbers only, with zero decimals and integer type, which
        ' matches the Convert.ToInt32 conversions done at print time.
        numDays.Decimals = 0
        numGallons.Decimals = 0
        numHours.Decimals = 0
        numMiles.Decimals = 0
        numOther.Decimals = 0
        numDays.TypeNumber = FWShared.eTypeNumber.eInteger
        numGallons.TypeNumber = FWShared.eTypeNumber.eInteger
        numHours.TypeNumber = FWShared.eTypeNumber.eInteger
        numMiles.TypeNumber = FWShared.eTypeNumber.eInteger
        numOther.TypeNumber = FWShared.eTypeNumber.eInteger
        ' Each buffer control starts from the value the report object loaded in GetBufferValues.
        numDays.Text = clsRpt.intBufferDays.ToString
        numGallons.Text = clsRpt.intBufferGallons.ToString
        numHours.Text = clsRpt.intBufferHours.ToString
        numMiles.Text = clsRpt.intBufferMiles.ToString
        numOther.Text = clsRpt.intBufferOther.ToString
#End Region

#Region " SELECT REPORT "
        With cmbSelectReport
            .Sorted = False
            .Items.Add("DUE PM LIST")
            .Items.Add("PM SCHEDULE LIST")
            .Items.Add("DUE PM LIST - BY DATE OR ODOMETER")
            .Items.Add("DUE PM LIST - BY DATE OR HOUR METER")
            .Items.Add("DUE PM LIST - BY DATE OR OTHER METER")
            .Items.Add("DUE PM LIST - BY DATE OR FUEL METER")
            ' The tracker report is offered only when HasTracker is set, so without it the tracker
            ' branch of the report-type handler cannot be reached.
            If HasTracker Then
                .Items.Add("TRACKER PM SCHEDULE LIST")
            End If
            ' Selecting index 0 raises SelectedValueChanged, so the report-level and sort-order
            ' lists are built before Text is set to the report object's TypeReport.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.TypeReport
        End With
#End Region

#Region " FILTER "
        With cmbFilter
            .Sorted = False
            ' Each filter is taken as an Object and assigned to a String before it is added, so
            ' the combo holds the filters as text.
            For Each objFilter As Object In clsRpt.Filters
                strTest = objFilter
                .Items.Add(strTest)
            Next
            ' This assumes Filters returned at least one entry, because index 0 is selected before
            ' Text is set to the report object's current filter.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.Filter
        End With
#End Region

        ' The form is switched into report mode only once every control has been filled.
        FormMode = FWShared.eFormMode.ReportMode
        Me.ResumeLayout()
    End Sub
#End Region

#Region " Print Report "
    'Inherits event from frmRptStandard.  Actual printing.
    Private Sub frmUnitPMReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Dim clsError As FWShared.frmDisplayError

        Try
            Me.Cursor = Cursors.WaitCursor
            With clsRpt
                ' The buffer values are converted to Int32 before they are stored, so a value like
                ' 30 goes across as the integer 30.
                .intBufferDays = Convert.ToInt32(numDays.Value)
                .intBufferGallons = Convert.ToInt32(numGallons.Value)
                .intBufferHours = Convert.ToInt32(numHours.Value)
                .intBufferMiles = Convert.ToInt32(numMiles.Value)
                .intBufferOther = Convert.ToInt32(numOther.Value)
            End With
            ' Every setting is copied onto the report object before GenerateReport, so the report
            ' uses what is on screen now rather than what was loaded.
            clsRpt.SystemID = Me.SystemID
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.Filter = cmbFilter.Text
            clsRpt.TypeReport = Me.cmbSelectReport.Text
            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlException
            clsError = New FWShared.frmDisplayError
            clsError.SQLError = ex
            clsError.ShowDialog()
            clsError.Dispose()
        Catch ex As Exception
            clsError = New FWShared.frmDisplayError
            clsError.SystemError = ex
            clsError.ShowDialog()
            clsError.Dispose()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#End Region
#Region " Combo Box Events "
    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        'reload the lookup controls according to the sort order
        Dim strTempName As String = Space(0)
        Me.SuspendLayout()
        ' Only these four sort texts name a lookup table. Any other text, such as the empty text
        ' left after the list is cleared, leaves the lookups unchanged, and ResumeLayout is called
        ' before leaving to match the SuspendLayout above.
        Select Case cmbSortOrder.Text
            Case "BY UNIT ID"
                strTempName = "UnitMasterTable"
            Case "BY REPAIR CODE"
                strTempName = "RepairCodeTable"
            Case "BY LOCATION CODE"
                strTempName = "LocationCodeTable"
            Case "BY DEPARTMENT CODE"
                strTempName = "DepartmentCodeTable"
            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select
        'Set the initaial first and last codes
        lookFirstCode.InitializeLookup(Me.SQLConnection, strTempName, Me, Me.SecurityID, Me.SystemID, "NONE")
        lookLastCode.InitializeLookup(Me.SQLConnection, strTempName, Me, Me.SecurityID, Me.SystemID, "NONE")
        ' After both lookups are pointed at the same table, the first lookup is set to the lowest
        ' code and the last to the highest, so the default range covers every code.
        lookFirstCode.GetFirstCode()
        ' For the tracker report both lookups stay disabled, even though their range is still
        ' filled in.
        lookFirstCode.Enabled = cmbSelectReport.Text <> "TRACKER PM SCHEDULE LIST"
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = cmbSelectReport.Text <> "TRACKER PM SCHEDULE LIST"
        Me.ResumeLayout()
    End Sub
    Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
        Me.SuspendLayout()
        '  this will rebuild the sort order control when the selection changes
        '  also this will keep the options available to the selected report only
        cmbSortOrder.Items.Clear() ''clear the sort fields
        'reset the numeric up downs
        numDays.Enabled = False
        ' Every buffer starts out disabled; only the due-PM branches turn them back on, so PM
        ' SCHEDULE LIST and the tracker report leave them off.
        numGallons.Enabled = False
        numHours.Enabled = False
        numMiles.Enabled = False
        numOther.Enabled = False
        Select Case cmbSelectReport.Text
            ' The four date-or-meter variants share one setup: the summary level only and three
            ' sort orders, with no repair-code sort.
            Case "DUE PM LIST - BY DATE OR ODOMETER", "DUE PM LIST - BY DATE OR HOUR METER", "DUE PM LIST - BY DATE OR OTHER METER", "DUE PM LIST - BY DATE OR FUEL METER"
                'set the datewise report's report level cmb box items
                With cmbReportLevel
                    .Items.Clear() ''clear the combo box
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                With cmbSortOrder
                    .Items.Add("BY UNIT ID")
                    .Items.Add("BY DEPARTMENT CODE")
                    .Items.Add("BY LOCATION CODE")
                    ' The sort list was just cleared, so setting this text changes the selection
                    ' and raises the sort-order handler, which points the lookups at
                    ' UnitMasterTable.
                    .Text = "BY UNIT ID"
                End With
                lookFirstCode.Enabled = True
                lookLastCode.Enabled = True
                'enable the appropriate numeric up downs
                numDays.Enabled = True
                numGallons.Enabled = True
                numHours.Enabled = True
                numMiles.Enabled = True
                numOther.Enabled = True
                lookFirstCode.Enabled = True
                lookLastCode.Enabled = True
            Case "PM SCHEDULE LIST"
                'set the pm scheduled  report's report level cmb box items
                With cmbReportLevel
                    .Items.Clear() ''clear the combo box
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                With cmbSortOrder
                    .Items.Add("BY UNIT ID")
                    .Items.Add("BY REPAIR CODE")
                    ' For example, here the sort order becomes BY UNIT ID, so the lookups are
                    ' rebound to UnitMasterTable and reset to the first and last unit codes.
                    .Text = "BY UNIT ID"
                End With
                lookFirstCode.Enabled = True
                lookLastCode.Enabled = True
            Case "DUE PM LIST"
                'set the due pm scheduled report's report level cmb box items
                With cmbReportLevel
                    .Items.Clear() ''clear the combo box
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("MEDIUM REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                With cmbSortOrder
                    ' Sorted is turned off so the sort orders keep the order in which they are
                    ' added, with BY UNIT ID first.
                    .Sorted = False
                    .Items.Add("BY UNIT ID")
                    .Items.Add("BY REPAIR CODE")
                    .Items.Add("BY DEPARTMENT CODE")
                    .Items.Add("BY LOCATION CODE")
                    .Text = "BY UNIT ID"
                End With
                'enable the appropriate numeric up downs
                numDays.Enabled = True
                numGallons.Enabled = True
                numHours.Enabled = True
                numMiles.Enabled = True
                numOther.Enabled = True
                lookFirstCode.Enabled = True
                lookLastCode.Enabled = True
            Case "TRACKER PM SCHEDULE LIST"
                'set the due pm scheduled report's report level cmb box items
                With cmbReportLevel
                    .Items.Clear() ''clear the combo box
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .Text = "SUMMARY REPORT"
                End With
                ' Unlike the other branches, no sort text is set here, so the sort order is left
                ' with no selection and its handler is not raised by this code.
                With cmbSortOrder.Items
                    .Add("BY UNIT ID")
                    .Add("BY REPAIR CODE")
                End With
                ' The tracker report works without a user-chosen code range; whatever text the
                ' lookups already hold is still passed as FirstCode and LastCode at print time.
                lookFirstCode.Enabled = False
                lookLastCode.Enabled = False
        End Select
        Me.ResumeLayout()
    End Sub
#End Region

End Class
#End Region
