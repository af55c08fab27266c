''' <summary>
''' Builds a customer code list from a report level, a code range and an active-only option. The
''' choices are held in a report object owned by the form. On load, the level combo is filled from
''' that object and both range lookups are bound to the customer code table. When the base form
''' raises PrintReport, every control value is copied into the report object and GenerateReport
''' runs. Any error from that run is shown in a modal error form.
''' </summary>
Public Class frmCustomerCodeReports
    Inherits frmRptStandard

    Dim clsRpt As New FWReportClass.clsCustomerCodeRpts

    Private Sub frmCustomerCodeReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpStr As String = Space(Nothing)
        Me.SuspendLayout()

        Me.Text = "Customer Code List"

        Me.chkActiveOnly.Checked = True

        With Me.cmbReportLevel
            ' Turning off sorting keeps the levels in the order the report object returns them.
            .Sorted = False
            For Each tmpStr In clsRpt.ReportLevels
                .Items.Add(tmpStr)
            Next
            ' Choosing index 0 requires ReportLevels to return at least one entry.
            .SelectedIndex = 0
            .Enabled = True
        End With

        '   ***** First Code *****
        Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")
        ' Starting at the first code and ending at the last covers every customer code by default.
        Me.lookFirstCode.GetFirstCode()

        '   ***** Last Code *****
        Me.lookLastCode.InitializeLookup(Me.SQLConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")
        Me.lookLastCode.GetLastCode()

        Me.ResumeLayout()
        Me.FormMode = FWShared.eFormMode.ReportMode

    End Sub

    Private Sub frmCustomerCodeReports_PrintReport(ByVal cmdOutPut As System.String) Handles Me.PrintReport

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.SystemID = SystemID
            clsRpt.FirstCode = Me.lookFirstCode.Text
            clsRpt.LastCode = Me.lookLastCode.Text
            ' The sort order is cleared on every run and cannot be set from this form.
            clsRpt.SortOrder = ""
            clsRpt.ReportLevel = Me.cmbReportLevel.Text
            clsRpt.ActiveOnly = Me.chkActiveOnly.Checked
            clsRpt.GenerateReport(cmdOutPut)
        Catch sqlEx As SqlClient.SqlException
            Dim SqlErrorForm As New FWShared.frmDisplayError
            SqlErrorForm.SQLError = sqlEx
            SqlErrorForm.ShowDialog()
            SqlErrorForm.Dispose()
        Catch SysEx As Exception
            Dim SystemExForm As New FWShared.frmDisplayError
            SystemExForm.SystemError = SysEx
            SystemExForm.ShowDialog()
            SystemExForm.Dispose()
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


End Class
