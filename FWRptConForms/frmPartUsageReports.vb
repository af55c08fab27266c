''' <summary>
''' Collects report criteria and hands them to a part-usage report object that builds the output. On
''' load, the report-level and sort-order lists are filled from that object, and the company lookups
''' are reset to their first and last codes. Choosing a sort order points both code-range lookups at
''' the matching table. When the base form raises PrintReport, every criterion is copied into the
''' report object before GenerateReport runs.
''' </summary>
Public Class frmPartUsageReports
    Inherits FWRptConForms.frmRptStandard

    ''' <summary>
    ''' Shared by the load handler, which reads its list values, and the print handler, which fills
    ''' its criteria.
    ''' </summary>
    Dim clsRpt As New AlneTia.clsPartUsageRpts

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        Dim strsort As String

        Me.SuspendLayout()

        strsort = cmbSortOrder.Text

        ' Text matching none of these keeps the previous table, but the range below is still
        ' reset.
        If strsort = "PART CODE" Then
            lookFirstCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, "NONE")
            lookFirstCode.Width = 408
            lookLastCode.Width = 408
        ElseIf strsort = "UNIT ID" Then
            lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
            lookFirstCode.Width = 108
            lookLastCode.Width = 108
        ElseIf strsort = "CATEGORY CODE" Then
            lookFirstCode.InitializeLookup(SQLConnection, "CategoryCodeTable", Me, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "CategoryCodeTable", Me, "NONE")
            lookFirstCode.Width = 208
            lookLastCode.Width = 208
        End If

        ' Resetting to the new table's first and last codes makes the default range cover the
        ' whole table.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()

        Me.ResumeLayout()

    End Sub

    Private Sub frmPartUsageReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strval As String = Space(0)

        Me.SuspendLayout()

        Me.Text = "Part Usage Report"

        With cmbReportLevel
            .Sorted = False
            For Each strval In clsRpt.ReportLevels

                .Items.Add(strval)

            Next
            ' Index 0 requires at least one report level, or this assignment throws.
            .SelectedIndex = 0
            .Enabled = True
        End With

        With cmbSortOrder
            .Sorted = False
            For Each strval In clsRpt.SortOrders

                .Items.Add(strval)

            Next
            ' Changing the index raises the sort-order handler, so the code lookups are first set
            ' up here.
            .SelectedIndex = 0
            .Enabled = True
        End With

        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()

        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        dFirstDate.Text = "01/01/1980"
        dLastDate.Text = Today.ToShortDateString

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' cmdOutPut is passed unchanged to GenerateReport.
    ''' </summary>
    Private Sub frmPartUsageReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport

        Try
            Me.Cursor = Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.GenerateReport(cmdOutPut)
        Catch exSQL As SqlClient.SqlException
            Dim oErrorForm As New FWRptShared.frmDisplayError()
            oErrorForm.SQLError = exSQL
            oErrorForm.ShowDialog()
            oErrorForm.Dispose()
            Exit Sub
        Catch ex As Exception
            Dim oErrorForm As New FWRptShared.frmDisplayError()
            oErrorForm.SystemError = ex
            oErrorForm.ShowDialog()
            oErrorForm.Dispose()
            Exit Sub
        Finally
            ' Runs on success and after either Exit Sub, so the wait cursor is always cleared.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
