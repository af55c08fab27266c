''' <summary>
''' A report-options form for unit meter reports. On load it fills the report list from
''' clsRpt.TypeReports, points the company range lookups at the system control table, and sets the
''' year and month to today. Choosing a report rebuilds the sort choices and turns the year and
''' month on or off, and choosing a sort order points the code range lookups at units or class
''' codes. When the base form raises PrintReport, every selection is copied into the shared clsRpt
''' and GenerateReport runs, with SQL errors and other errors shown in separate dialogs.
''' </summary>
Public Class frmUnitMeterReports
    Inherits frmRptStandard
    ''' <summary>
    ''' All handlers share this one instance: it supplies the report names and saved settings at
    ''' load time and receives the chosen options at print time.
    ''' </summary>
    Dim clsRpt As New AlneTia.clsUnitMeterRpts

    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged
        ' Only the exact text "BY UNIT ID" binds the range lookups to units; any other text,
        ' including "BY CLASS CODE", binds them to class codes.
        If cmbSortOrder.Text = "BY UNIT ID" Then
            lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
        Else
            lookFirstCode.InitializeLookup(SQLConnection, "ClassCodeTable", Me, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "ClassCodeTable", Me, "NONE")
        End If
        ' After rebinding, the range defaults to the first and last codes of the newly chosen
        ' table.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()
    End Sub

    Private Sub cmbSelectReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedIndexChanged
        If cmbSelectReport.Text = "UNIT METER LIST" Then
            With cmbSortOrder
                .Items.Clear()
                .Sorted = False
                .Items.Add("BY UNIT ID")
                .SelectedIndex = 0
                .Enabled = True
                ' Setting SelectedIndex raises cmbSortOrder_SelectedIndexChanged, so the lookups
                ' are rebound before Text is set from clsRpt.SortOrder.
                .Text = clsRpt.SortOrder
            End With
            ' The meter list takes no period, so year and month are disabled, though their values
            ' are still copied at print time.
            numYear.Enabled = False
            cmbMonth.Enabled = False
        Else
            With cmbSortOrder
                .Items.Clear()
                .Sorted = False
                .Items.Add("BY UNIT ID")
                .Items.Add("BY CLASS CODE")
                .SelectedIndex = 0
                .Enabled = True
                .Text = clsRpt.SortOrder
            End With
            numYear.Enabled = True
            cmbMonth.Enabled = True
        End If
    End Sub

    Private Sub frmUnitMeterReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTmp As String = Space(0)

        Me.SuspendLayout()

        Me.Text = "Unit Meter Report"
        chkActiveOnly.Checked = True

        With cmbSelectReport
            .Sorted = False
            For Each strTmp In clsRpt.TypeReports
                .Items.Add(strTmp)
            Next
            ' Selecting index 0 raises cmbSelectReport_SelectedIndexChanged, which builds the sort
            ' list before Text is set from clsRpt.ReportLevel.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With

        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()

        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        numYear.TypeNumber = FWRptShared.eTypeNumber.eYear
        numYear.Text = Today.Year.ToString

        With cmbMonth
            .Sorted = False
            .Items.Add("JANUARY")
            .Items.Add("FEBRUARY")
            .Items.Add("MARCH")
            .Items.Add("APRIL")
            .Items.Add("MAY")
            .Items.Add("JUNE")
            .Items.Add("JULY")
            .Items.Add("AUGUST")
            .Items.Add("SEPTEMBER")
            .Items.Add("OCTOBER")
            .Items.Add("NOVEMBER")
            .Items.Add("DECEMBER")
            ' Today.Month runs from 1 to 12, so subtracting 1 gives the zero-based item; for
            ' example, March gives index 2.
            .SelectedIndex = Today.Month - 1
        End With

        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitMeterReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text

            clsRpt.Year = Convert.ToInt32(numYear.Value)
            ' This reverses the load mapping: index 2 (MARCH) becomes month 3.
            clsRpt.Month = cmbMonth.SelectedIndex + 1

            clsRpt.TypeReport = cmbSelectReport.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked
            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlClient.SqlException
            Dim frmErr As New FWRptShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
            frmErr.Dispose()
        Catch ex As Exception
            Dim frmErr As New FWRptShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
            frmErr.Dispose()
        Finally
            ' Runs even when GenerateReport throws, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
