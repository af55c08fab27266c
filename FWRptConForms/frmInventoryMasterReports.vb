' Lets the user pick an inventory report, its level and sort order, and company, location and part
' or bin/shelf ranges, then hands them all to one clsInventoryMasterRpts instance that builds the
' report. Load fills the report list and the company and location lookups. Picking a report
' refills the level and sort lists, and the sort order decides which code table the second range
' lookups read. When the base form raises PrintReport, every control value is copied into the
' shared report object before GenerateReport runs.
Option Strict Off
Option Explicit On
Imports AlneTia
Public Class frmInventoryMasterReports : Inherits frmRptStandard

	Dim clsRpt As New clsInventoryMasterRpts

    ''' <summary>
    ''' Keeps the report object's Filter in step with the box as a "True"/"False" string; the print
    ''' handler sets it again, so a missed click cannot leave a stale value.
    ''' </summary>
    Private Sub chkIncludeDescription_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked Then
            clsRpt.Filter = "True"
        Else
            clsRpt.Filter = "False"
        End If
	End Sub

    Private Sub cmbSelectReport_SelectedValueChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbSelectReport.SelectedValueChanged

        Dim strType As String
        strType = Space(0)

        ' ***** Empty combo boxes
        cmbReportLevel.Items.Clear()
        cmbReportLevel.Sorted = False
        cmbSortOrder.Items.Clear()
        cmbSortOrder.Sorted = False

        Select Case cmbSelectReport.Text
            ' ***** Select Case for the Physical Inventory Report
            Case "PHYSICAL INVENTORY REPORT"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                End With
                With cmbSortOrder.Items
                    .Add("BIN/SHELF CODE")
                    .Add("PART CODE")
                End With
                ' ***** Select Case for the Inventory Master List
            Case "INVENTORY MASTER LIST"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("MEDIUM REPORT")
                    .Add("DETAIL REPORT")
                End With
                With cmbSortOrder.Items
                    .Add("PART CODE")
                    .Add("BIN/SHELF CODE")
                End With
                ' ***** Select Case for either Inventory Valuation or Optimal Valuation report
            Case "INVENTORY VALUATION REPORT", "OPTIMAL VALUATION REPORT"

                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                End With
                With cmbSortOrder.Items
                    .Add("LOCATION CODE")
                    .Add("PART CODE")
                End With
        End Select

        ' Sort order is selected before report level, so the range lookups are already reset to
        ' the new report's first sort choice, for example BIN/SHELF CODE for the physical
        ' inventory report.
        cmbSortOrder.SelectedIndex = 0
        cmbReportLevel.SelectedIndex = 0
    End Sub

    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbSortOrder.SelectedIndexChanged

        Select Case cmbSortOrder.Text
            Case "PART CODE"

                ' ***** initialize the FROM lookup
                lookFirstPart.InitializeLookup(SQLConnection, "PartCodeTable", Me, "NONE")
                ' Part lookups are drawn at 412 wide for part codes and at 206 for bin/shelf
                ' codes.
                lookFirstPart.Width = 412
                lookFirstPart.GetFirstCode()

                ' ***** initialize the TO lookup
                lookLastPart.InitializeLookup(SQLConnection, "PartCodeTable", Me, "NONE")
                lookLastPart.GetLastCode()
                lookLastPart.Width = 412

            ' Every sort but part code ranges the bin/shelf codes in clsInventoryMasterRpts.
            Case "BIN/SHELF CODE", "LOCATION CODE"

                ' ***** initialize the FROM lookup
                lookFirstPart.InitializeLookup(SQLConnection, "BinShelfCodeTable", Me, "NONE")
                lookFirstPart.Width = 206
                lookFirstPart.GetFirstCode()

                ' ***** initialize the TO lookup
                lookLastPart.InitializeLookup(SQLConnection, "BinShelfCodeTable", Me, "NONE")
                lookLastPart.Width = 206
                lookLastPart.GetLastCode()
        End Select
    End Sub

	Private Sub frmInventoryMasterReports_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		
		Dim strType As String
		strType = Space(0)
		
		Me.SuspendLayout()
		Me.Text = "Inventory Master Reports"
		
		' ***** Fill combo Reports
        With cmbSelectReport
            ' Items go in unsorted, then sorting is switched on, so index 0 is the alphabetically
            ' first report until Text picks the report type the report object already holds.
            .Sorted = False
            For Each strType In clsRpt.TypeReports
                .Items.Add(strType)
            Next
            .Sorted = True
            .SelectedIndex = 0
            .Enabled = True
			.Text = clsRpt.TypeReport
        End With
		
		' ***** initialize the FROM lookup
		lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookFirstCompany.GetFirstCode()
		
		' ***** initialize the TO lookup
		lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookLastCompany.GetLastCode()
		
		' ***** initialize the FROM lookup
		lookFirstLocation.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
		lookFirstLocation.GetFirstCode()
		
		' ***** initialize the TO lookup
		lookLastLocation.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
		lookLastLocation.GetLastCode()

        ' Setting Checked in code does not raise Click, so Filter stays unset here until the print
        ' handler reads the box.
        chkIncludeDescription.Checked = True

		Me.ResumeLayout()
    End Sub

    Private Sub frmInventoryMasterReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try

            ' ***** Change the cursor to an hourglass
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' ***** Fill in the properties of the report

            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.TypeReport = cmbSelectReport.Text
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            ' The location range always goes to FirstCode/LastCode. FirstCode2/LastCode2 hold part
            ' codes or bin/shelf codes, depending on which table the sort order handler loaded.
            clsRpt.FirstCode = lookFirstLocation.Text
            clsRpt.LastCode = lookLastLocation.Text
            clsRpt.FirstCode2 = lookFirstPart.Text
            clsRpt.LastCode2 = lookLastPart.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text

            ' The checkbox is read again here, so the Filter value passed to the report matches
            ' what is on screen at print time.
            If chkIncludeDescription.Checked Then
                clsRpt.Filter = "True"
            Else
                clsRpt.Filter = "False"
            End If

            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As System.Data.SqlClient.SqlException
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
            ' The wait cursor is set back after success and after any error shown above.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Public Sub New()

        ' The base constructor runs first, then InitializeComponent builds the controls that the
        ' Load and print handlers read.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
End Class
