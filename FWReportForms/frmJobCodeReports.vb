' Collects the job code report settings and passes them to a report object that produces the
' output. On load, both combos are filled from the report object's lists and set to their first
' entry. Selecting the first sort order points both code lookups at the job or customer code table
' and fills in that table's first and last codes. When the base form raises PrintReport, the
' current choices are copied onto the report object, and then GenerateReport runs.
#Region "Imports"

Imports FWShared

#End Region

Public Class frmJobCodeReports
    Inherits frmRptStandard

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#Region "Class level variables"
    ' Reference to Reports Class
    Private clsRpt As New FWReportClass.clsJobCodeRpts
#End Region

#Region "Form Level Routines"
    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged

        ' Any sort order other than this exact text uses the customer code table.
        If cmbSortOrder.Text = "BY JOB CODE" Then
            lookFirstCode.InitializeLookup(SQLConnection, "JobCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "JobCodeTable", Me, SecurityID, SystemID, "NONE")
        Else
            lookFirstCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")
        End If

        ' Resets the range to the whole new table, so codes from the other table are not kept.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()

    End Sub

    Private Sub frmJobCodeReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strTmp As String = Space(0)


        Me.SuspendLayout()
        Me.Text = "Job Code List"
        chkActiveOnly.Checked = True

        ' Load Report Type Combo
        With cmbReportLevel
            .Sorted = False
            For Each strTmp In clsRpt.ReportLevels
                .Items.Add(strTmp)
            Next strTmp
            ' ReportLevels must have at least one entry, or setting index 0 throws.
            .SelectedIndex = 0
            .Enabled = True
        End With

        'Load SortOrder Combo
        With cmbSortOrder
            .Sorted = False
            For Each strTmp In clsRpt.SortOrders
                .Items.Add(strTmp)
            Next strTmp
            ' Going from no selection to index 0 raises SelectedIndexChanged, which sets up the
            ' lookups before the first print.
            .SelectedIndex = 0
            .Enabled = True
        End With

        Me.ResumeLayout()

        Me.FormMode = eFormMode.ReportMode
    End Sub

    Private Sub frmJobCodeReports_PrintReport(ByVal cmdOutput As String) Handles MyBase.PrintReport
        ' Print the selected report
        Try
            Cursor = Cursors.WaitCursor

            ' The same report object is reused, so each print overwrites every setting from the
            ' last one.
            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked

            clsRpt.GenerateReport(cmdOutput)
        Catch errSQL As SqlClient.SqlException
            Dim dspError As New FWShared.frmDisplayError
            dspError.SQLError = errSQL
            dspError.ShowDialog()
            dspError.Dispose()
        Catch myError As Exception
            Dim dspError As New FWShared.frmDisplayError
            dspError.SystemError = myError
            dspError.ShowDialog()
            dspError.Dispose()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
