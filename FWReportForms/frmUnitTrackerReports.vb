''' <summary>
''' Sets up and prints the unit tracker reports. On load, the report-type list is filled from
''' clsRpt.TypeReports and its first entry is selected. That selection rebuilds the level and filter
''' lists and selects "ALL LOCATIONS", which in turn drives the filter handler that sets up the two
''' code lookups. Load also recalculates time on rent for every tracker master record before the
''' user acts. When the base form raises PrintReport, the current selections are copied into clsRpt
''' and GenerateReport builds the output; any error is shown in an error dialog.
''' </summary>
Public Class frmUnitTrackerReports
    Inherits frmRptStandard

    ''' <summary>
    ''' Shared by the load and print handlers; each print overwrites all its inputs before
    ''' generating, so values from earlier prints are not reused.
    ''' </summary>
    Dim clsRpt As New FWReportClass.clsUnitTrackerRpts
    ''' <summary>
    ''' Used only by CalculateTime, which sets its connection and initializes it on each call.
    ''' </summary>
    Private clsMaster As New GarroRo.clsTrackerMasterTable

    ''' <summary>
    ''' Picks which code table both lookups browse, based on report type and filter; "GARAGE" and
    ''' "MAINTENANCE" both map to LocationCodeTable.
    ''' </summary>
    Private Sub cmbFilter_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedValueChanged
        Me.SuspendLayout()
        Select Case cmbTypeReport.Text
            Case "LOCATION LIST", "TRACKER REVENUE REPORT"
                Select Case cmbFilter.Text
                    ' "ALL LOCATIONS" empties and disables both code boxes, so the print handler
                    ' passes empty FirstCode and LastCode, and the lookups are not reinitialized.
                    Case "ALL LOCATIONS"
                        lookFirstCode.Text = Space(0)
                        lookLastCode.Text = Space(0)
                        lookFirstCode.Enabled = False
                        lookLastCode.Enabled = False
                        ' Each early exit resumes layout itself, balancing the SuspendLayout
                        ' above.
                        Me.ResumeLayout()
                        Exit Sub
                    Case "CUSTOMER"
                        lookFirstCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")
                        lookLastCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")
                    Case "GARAGE", "MAINTENANCE"
                        lookFirstCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
                        lookLastCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
                    Case "JOB"
                        lookFirstCode.InitializeLookup(SQLConnection, "JobCodeTable", Me, SecurityID, SystemID, "NONE")
                        lookLastCode.InitializeLookup(SQLConnection, "JobCodeTable", Me, SecurityID, SystemID, "NONE")
                    Case "OTHER"
                        lookFirstCode.InitializeLookup(SQLConnection, "TrackerOtherCodeTable", Me, SecurityID, SystemID, "NONE")
                        lookLastCode.InitializeLookup(SQLConnection, "TrackerOtherCodeTable", Me, SecurityID, SystemID, "NONE")
                    Case "OUTSIDE MAINTENANCE"
                        lookFirstCode.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                        lookLastCode.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                    ' An unrecognized filter leaves the lookups exactly as they were.
                    Case Else
                        Me.ResumeLayout()
                        Exit Sub
                End Select
            ' The unit revenue report always browses units, whatever filter is selected.
            Case "UNIT REVENUE REPORT"
                lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
        End Select
        ' Each lookup is filled from the table just initialized, using its own method
        ' (GetFirstCode for the start, GetLastCode for the end), and then enabled.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()
        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Rebuilds the level and filter lists for the chosen report type. Only "LOCATION LIST" is
    ''' summary-only and turns the date range off. Setting the filter index to 0 selects "ALL
    ''' LOCATIONS", which runs the filter handler and leaves the code boxes disabled.
    ''' </summary>
    Private Sub cmbTypeReport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedIndexChanged
        'INITIALIZA REPORT LEVEL
        cmbFilter.Items.Clear()
        ' Both lists are cleared first so that switching report types never leaves duplicate or
        ' stale entries.
        cmbReportLevel.Items.Clear()
        Select Case cmbTypeReport.Text
            Case "LOCATION LIST"
                With cmbReportLevel
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
                With cmbFilter
                    .Sorted = False
                    .Items.Add("ALL LOCATIONS")
                    .Items.Add("CUSTOMER")
                    .Items.Add("GARAGE")
                    .Items.Add("JOB")
                    .Items.Add("MAINTENANCE")
                    .Items.Add("OTHER")
                    .Items.Add("OUTSIDE MAINTENANCE")
                    .SelectedIndex = 0
                End With
                ' The location list has no date range, so the date boxes are disabled; the other
                ' two types re-enable them.
                dFirstDate.Enabled = False
                dLastDate.Enabled = False
            Case "TRACKER REVENUE REPORT"
                With cmbReportLevel
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
                With cmbFilter
                    .Sorted = False
                    .Items.Add("ALL LOCATIONS")
                    .Items.Add("CUSTOMER")
                    .Items.Add("GARAGE")
                    .Items.Add("JOB")
                    .Items.Add("MAINTENANCE")
                    .Items.Add("OTHER")
                    .Items.Add("OUTSIDE MAINTENANCE")
                    .SelectedIndex = 0
                End With
                dFirstDate.Enabled = True
                dLastDate.Enabled = True
            Case "UNIT REVENUE REPORT"
                With cmbReportLevel
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
                With cmbFilter
                    .Sorted = False
                    .Items.Add("ALL LOCATIONS")
                    .Items.Add("CUSTOMER")
                    .Items.Add("GARAGE")
                    .Items.Add("JOB")
                    .Items.Add("MAINTENANCE")
                    .Items.Add("OTHER")
                    .Items.Add("OUTSIDE MAINTENANCE")
                    .SelectedIndex = 0
                End With
                dFirstDate.Enabled = True
                dLastDate.Enabled = True
        End Select
    End Sub

    Private Sub frmUnitTrackerReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strType As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Unit Tracker Reports"

        With cmbTypeReport
            .Sorted = False
            ' Sorted is False, so report types appear in the order TypeReports yields them.
            For Each strType In clsRpt.TypeReports
                .Items.Add(strType)
            Next
            ' Selecting index 0 runs cmbTypeReport_SelectedIndexChanged; this requires TypeReports
            ' to yield at least one entry.
            .SelectedIndex = 0
            .Enabled = True
        End With
        ' The default range runs from a fixed early date through today.
        Me.dFirstDate.Text = "01/01/1980"
        Me.dLastDate.Text = Today.ToShortDateString
        FormMode = FWShared.eFormMode.ReportMode
        ' Runs during Load, so the form is not usable until every tracker record has been
        ' recalculated and saved.
        CalculateTime()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' cmdOutPut is passed through unchanged to GenerateReport.
    ''' </summary>
    Private Sub frmUnitTrackerReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport

        Try
            Me.Cursor = Cursors.WaitCursor
            'TRANSFER VALUES TO REPORTS
            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            ' These are empty when "ALL LOCATIONS" is selected.
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            clsRpt.TypeReport = cmbTypeReport.Text
            clsRpt.Filter = cmbFilter.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            'CALL TO BUILD REPORT
            clsRpt.GenerateReport(cmdOutPut)
        Catch Ex As SqlClient.SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = Ex
            frmErr.ShowDialog()
            frmErr.Dispose()
        Catch Ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Ex
            frmErr.ShowDialog()
            frmErr.Dispose()
        Finally
            ' Restores the cursor whether the report succeeded or failed.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Loads every tracker master record in browse mode and walks them in order, recalculating and
    ''' saving each one. A gauge whose maximum is RecordCount advances once per record.
    ''' </summary>
    Private Sub CalculateTime()

        Dim frmGauge As New FWShared.frmGauge

        clsMaster.SQLConnection = SQLConnection
        clsMaster.InitializeClass()
        clsMaster.MaxRecords = 999999999
        clsMaster.LoadRecordSet(FWShared.eLookType.eBrowse)

        ' The gauge opens as a child of the same MDI parent as this form.
        frmGauge.MdiParent = Me.MdiParent
        frmGauge.Show()
        frmGauge.Max = clsMaster.RecordCount
        frmGauge.LabelText = "Calculating Time On Rent..."
        frmGauge.Refresh()

        ' The cursor is positioned at the first record before the loop; MoveNextRec at the end of
        ' each pass is what eventually reaches EOF.
        clsMaster.MoveFirstRec()
        While Not clsMaster.EOF
            ' Date.Now is read again for each record, so records processed later are measured
            ' against a slightly later time.
            clsMaster.CalculateTime(Date.Now)
            ' Saving inside the loop writes each record separately rather than in one batch.
            clsMaster.SaveRecord()
            clsMaster.MoveNextRec()
            frmGauge.Increment()
        End While

        frmGauge.Dispose()
        frmGauge = Nothing

    End Sub

End Class
