''' <summary>
''' Collects report parameters (report type, filter, level, company range, code range and date
''' range) and passes them to clsRpt when the inherited PrintReport event fires. On load, the report
''' types come from clsRpt.TypeReports and the first one is selected. Selecting it raises
''' cmbTypeReport_SelectedIndexChanged, which rebuilds the level and filter lists and selects the
''' first filter. That selection in turn raises cmbFilter_SelectedValueChanged, which points both
''' code lookups at the table that matches the filter. So changing the report type resets everything
''' below it in that chain.
''' </summary>
Public Class frmUnitTrackerReports
    Inherits FWRptConForms.frmRptStandard

    ''' <summary>
    ''' This one report object both supplies the list of report types and receives the parameters on
    ''' each print; every print overwrites all of its parameter properties before generating.
    ''' </summary>
    Private clsRpt As New AlneTia.clsUnitTrackerRpts
    Private clsMaster As New ObnoZa.clsTrackerMasterTable

    ''' <summary>
    ''' Picks the code table for the first and last code lookups. For the two location-based report
    ''' types, the table follows the filter. For UNIT REVENUE REPORT, the unit table is used
    ''' whatever the filter is. The range is then prefilled from lowest to highest code.
    ''' </summary>
    Private Sub cmbFilter_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedValueChanged

        Dim strTemp As String
        Dim strTemp1 As String

        ' Every exit path, including both early Exit Sub branches, calls ResumeLayout first so
        ' layout is never left suspended.
        Me.SuspendLayout()
        strTemp = cmbTypeReport.Text
        If strTemp = "LOCATION LIST" Or strTemp = "TRACKER REVENUE REPORT" Then
            strTemp1 = Me.cmbFilter.Text
            ' ALL LOCATIONS blanks and disables the code range and skips the prefill below, so the
            ' report receives empty first and last codes.
            If strTemp1 = "ALL LOCATIONS" Then
                Me.lookFirstCode.Text = Space(0)
                Me.lookLastCode.Text = Space(0)
                Me.lookFirstCode.Enabled = False
                Me.lookLastCode.Enabled = False
                Me.ResumeLayout()
                Exit Sub
            ElseIf strTemp1 = "CUSTOMER" Then
                Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "CustomerCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(Me.SQLConnection, "CustomerCodeTable", Me, "NONE")
            ElseIf strTemp1 = "GARAGE" Or strTemp1 = "MAINTENANCE" Then
                Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, "NONE")
            ElseIf strTemp1 = "JOB" Then
                Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "JobCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(Me.SQLConnection, "JobCodeTable", Me, "NONE")
            ElseIf strTemp1 = "OTHER" Then
                Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "TrackerOtherCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(Me.SQLConnection, "TrackerOtherCodeTable", Me, "NONE")
            ElseIf strTemp1 = "OUTSIDE MAINTENANCE" Then
                Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "VendorCodeTable", Me, "NONE")
                Me.lookLastCode.InitializeLookup(Me.SQLConnection, "VendorCodeTable", Me, "NONE")
            Else
                Me.ResumeLayout()
                Exit Sub
            End If
        ElseIf strTemp = "UNIT REVENUE REPORT" Then
            ' This branch applies even when the filter is ALL LOCATIONS, so unit codes stay
            ' enabled for that filter here.
            Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, "NONE")
            Me.lookLastCode.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, "NONE")
        End If
        ' Any report type other than the three named above also reaches this point, using whatever
        ' table the lookups were last initialised with.
        Me.lookFirstCode.GetFirstCode()
        Me.lookLastCode.GetLastCode()
        Me.lookFirstCode.Enabled = True
        Me.lookLastCode.Enabled = True
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Clears both lists first so entries from the previous type do not pile up. Setting
    ''' cmbFilter.SelectedIndex to 0 raises the filter handler, so the lookups are re-pointed as
    ''' part of this change. A type that matches no branch leaves both lists empty.
    ''' </summary>
    Private Sub cmbTypeReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedIndexChanged

        Dim strTemp As String

        Me.cmbFilter.Items.Clear()
        Me.cmbReportLevel.Items.Clear()
        strTemp = Me.cmbTypeReport.Text
        If strTemp = "LOCATION LIST" Then
            With Me.cmbReportLevel
                .Sorted = False
                .Items.Add("SUMMARY REPORT")
                .SelectedIndex = 0
                .Enabled = True
            End With
            With Me.cmbFilter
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
            ' Dates are only disabled here, not cleared; their values are still passed to clsRpt
            ' on print.
            Me.dFirstDate.Enabled = False
            Me.dLastDate.Enabled = False
        ElseIf strTemp = "TRACKER REVENUE REPORT" Then
            With Me.cmbReportLevel
                .Sorted = False
                .Items.Add("SUMMARY REPORT")
                .Items.Add("DETAIL REPORT")
                .SelectedIndex = 0
                .Enabled = True
            End With
            With Me.cmbFilter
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
            Me.dFirstDate.Enabled = True
            Me.dLastDate.Enabled = True
        ElseIf strTemp = "UNIT REVENUE REPORT" Then
            With Me.cmbReportLevel
                .Sorted = False
                .Items.Add("SUMMARY REPORT")
                .Items.Add("DETAIL REPORT")
                .SelectedIndex = 0
                .Enabled = True
            End With
            With Me.cmbFilter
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
            Me.dFirstDate.Enabled = True
            Me.dLastDate.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Sets the defaults the user sees. Selecting the first report type cascades through the two
    ''' handlers above.
    ''' </summary>
    Private Sub frmUnitTrackerReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strTemp As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Time Tracker Reports"
        With Me.cmbTypeReport
            .Sorted = False
            ' Sorted is False so the types keep the order clsRpt.TypeReports yields them in.
            For Each strTemp In clsRpt.TypeReports
                .Items.Add(strTemp)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With
        ' The default date range runs from a fixed early date up to today.
        Me.dFirstDate.Text = "01/01/1980"
        Me.dLastDate.Text = Today.ToShortDateString
        ' Both company lookups read SystemControlTable, prefilled to its first and last codes so
        ' all companies are covered by default.
        Me.lookFirstCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        Me.lookFirstCompany.GetFirstCode()
        Me.lookLastCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        Me.lookLastCompany.GetLastCode()
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' cmdOutPut is passed straight to GenerateReport, which decides the output. Every control
    ''' value is copied in as text except the two dates, which use DateValue.
    ''' </summary>
    Private Sub frmUnitTrackerReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport

        Try
            Cursor = Cursors.WaitCursor

            With clsRpt
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Me.Name
                .FirstCompany = Me.lookFirstCompany.Text
                .LastCompany = Me.lookLastCompany.Text
                .FirstCode = Me.lookFirstCode.Text
                .LastCode = Me.lookLastCode.Text
                .FirstDate = Me.dFirstDate.DateValue
                .LastDate = Me.dLastDate.DateValue
                .TypeReport = Me.cmbTypeReport.Text
                .Filter = Me.cmbFilter.Text
                .ReportLevel = Me.cmbReportLevel.Text
                .GenerateReport(cmdOutPut)
            End With

        Catch se As SqlClient.SqlException
            ' SQL errors go to the error dialog through SQLError. The dialog is modal, so Dispose
            ' runs only after the user closes it.
            Dim frmTemp As New FWRptShared.frmDisplayError
            frmTemp.SQLError = se
            frmTemp.ShowDialog()
            frmTemp.Dispose()
            Exit Sub

        Catch ex As Exception
            ' Any other exception uses SystemError instead, so the dialog can tell the two kinds
            ' apart.
            Dim frmTemp As New FWRptShared.frmDisplayError
            frmTemp.SystemError = ex
            frmTemp.ShowDialog()
            frmTemp.Dispose()
            Exit Sub

        Finally
            ' Restores the cursor on success and after either error dialog.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
