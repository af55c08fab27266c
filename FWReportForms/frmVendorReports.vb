''' <summary>
''' Collects a vendor code range, a report level and an active-only flag, then passes them to one
''' vendor report object that builds the output. Load fills the level list from that object and
''' presets both lookups; on PrintReport the current selections are copied onto the object before
''' GenerateReport runs.
''' </summary>
Public Class frmVendorReports
    Inherits frmRptStandard

    Private clsRpt As New FWReportClass.clsVendorRpts

    Private Sub frmVendorReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strWork As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Vendor Code Table Reports"

        chkActiveOnly.Checked = True

        With cmbReportLevel
            .Sorted = False
            For Each strWork In clsRpt.ReportLevels
                .Items.Add(strWork)
            Next
            ' ReportLevels must yield at least one entry, since index 0 is selected
            ' unconditionally.
            .SelectedIndex = 0
            .Enabled = True
        End With

        Call lookFirstCode.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
        ' Presets the range bounds to the lookups' first and last codes.
        Call lookFirstCode.GetFirstCode()
        Call lookLastCode.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
        Call lookLastCode.GetLastCode()

        Me.ResumeLayout()
        FormMode = FWShared.eFormMode.ReportMode
    End Sub

    Private Sub frmVendorReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Cursor = Cursors.WaitCursor

            ' The report object is reused across prints, so its inputs are reassigned here before
            ' each run.
            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Name

            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = ""
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked

            clsRpt.GenerateReport(cmdOutPut)

        Catch SQLExcept As SqlClient.SqlException
            ' SqlException is caught before the general handler so that its details go to the
            ' dialog's SQLError.
            Dim dspError As New FWShared.frmDisplayError
            dspError.SQLError = SQLExcept
            dspError.ShowDialog()
            dspError.Dispose()

        Catch Except As Exception
            Dim dspError As New FWShared.frmDisplayError
            dspError.SystemError = Except
            dspError.ShowDialog()
            dspError.Dispose()

        Finally
            ' Restores the cursor whether generation succeeded or failed.
            Cursor = Cursors.Default

        End Try
    End Sub

End Class
