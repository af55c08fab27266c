' Lets the user pick a code range, sort order, report level and an active-only filter, then hands
' those choices to the report object to produce the report. On load, both combo boxes are filled
' from lists the report object supplies. Whenever the sort order changes, both code lookups are
' rebound to the matching code table and refilled. When the base form raises PrintReport, the
' current control values are copied into the report object and generation runs, with failures
' shown in an error dialog.
#Region "Imports Statements"

Imports FWReportClass
Imports FWShared

#End Region

Partial Public Class frmRepairCodeReports

#Region "Report Class Variable Declaration"

    ''' <summary>
    ''' A single report object lives as long as the form; it supplies the combo lists at load and
    ''' receives fresh parameters on every print.
    ''' </summary>
    Dim clsRpt As New FWReportClass.clsRepairCodeRpts

#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        SuspendLayout()

        Dim strTempString As String

        strTempString = cmbSortOrder.Text

        ' The table comes from the exact displayed text, so "COST CODE" uses CostCodeTable, while
        ' any text other than the first two, even empty, falls to AssemblyCodeTable.
        If strTempString = "REPAIR CODE" Then

            lookFirstCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")

        ElseIf strTempString = "COST CODE" Then

            lookFirstCode.InitializeLookup(SQLConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")

        Else

            lookFirstCode.InitializeLookup(SQLConnection, "AssemblyCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "AssemblyCodeTable", Me, SecurityID, SystemID, "NONE")

        End If

        ' These calls come after InitializeLookup so the defaults come from the newly chosen
        ' table.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()

        ResumeLayout()

    End Sub

    Private Sub frmRepairCodeReports_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Dim strTempValue As String = Space(0)

        SuspendLayout()

        Me.Text = "Repair Code Table Reports"

        chkActiveOnly.Checked = True

        ' Populate Report Level Combo Box
        With cmbReportLevel
            .Sorted = False
            For Each strTempValue In clsRpt.ReportLevels
                .Items.Add(strTempValue)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

        ' Populate Sort Order Combo Box
        With cmbSortOrder
            .Sorted = False
            For Each strTempValue In clsRpt.SortOrders
                .Items.Add(strTempValue)
            Next
            ' Selecting index 0 raises cmbSortOrder_SelectedValueChanged, which binds the lookups
            ' to the first sort order's table; an empty SortOrders list would make this assignment
            ' throw.
            .SelectedIndex = 0
            .Enabled = True
        End With

        ResumeLayout()

        FormMode = eFormMode.ReportMode

    End Sub

    Private Sub frmRepairCodeReports_PrintReport(cmdOutPut As String) Handles MyBase.PrintReport

        Try
            Cursor = Cursors.WaitCursor

            ' Pass in the Parameters
            clsRpt.Company = Company
            clsRpt.SystemID = SystemID
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked

            ' Generate the Report
            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As SqlClient.SqlException

            ' SqlException is caught before the general Exception so database errors reach the
            ' dialog through SQLError rather than SystemError.
            Dim frmError As New frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
            frmError.Dispose()

        Catch ex As Exception

            Dim frmError As New frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()

        Finally

            ' Runs on success and on either error path, so the wait cursor never remains.
            Cursor = Cursors.Default

        End Try

    End Sub

End Class
