' Lets the user pick one inventory report, set its options, and pass every choice to a
' clsInventoryMasterRpts instance that builds the output. On load the report list is filled from
' that instance. Choosing a report rebuilds the level and sort lists and enables only the range
' controls that report uses. Changing the sort order points the second pair of lookups at part
' codes or bin/shelf codes. When the base form raises PrintReport, the control values are copied
' onto the same instance before GenerateReport runs.
Option Explicit On

Partial Public Class frmInventoryMasterReports
    Inherits frmRptStandard

    ''' <summary>
    ''' One instance lives as long as the form, so values set by the checkbox handlers stay until
    ''' PrintReport overwrites them.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsInventoryMasterRpts

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub chkIncludeZero_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeZero.CheckedChanged
        ' PrintReport does not copy this flag, so the report uses whatever this handler last
        ' wrote, or the instance's own value if the box never changed.
        clsRpt.bIncludeZero = chkIncludeZero.Checked
    End Sub

    ''' <summary>
    ''' The filter is passed as the text True or False rather than a Boolean; PrintReport sets it
    ''' again from the checkbox, so the value set here is replaced at print time.
    ''' </summary>
    Private Sub chkIncludeDescription_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked = True Then
            clsRpt.Filter = "True"
        Else
            clsRpt.Filter = "False"
        End If
    End Sub

    Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged

        ' Clearing the sort list drops its selection to -1, which raises
        ' cmbSortOrder_SelectedIndexChanged with empty text; that text matches no case there, so
        ' the lookups are left alone.
        cmbReportLevel.Items.Clear()
        cmbReportLevel.Sorted = False
        cmbSortOrder.Items.Clear()
        cmbSortOrder.Sorted = False
        ' Every range control starts disabled and each report case enables only the ones it reads.
        lookFirstLocation.Enabled = False
        lookLastLocation.Enabled = False
        lookFirstPart.Enabled = False
        lookLastPart.Enabled = False
        dFirstDate.Enabled = False
        dLastDate.Enabled = False

        numPercentInclude.Enabled = False

        Select Case cmbSelectReport.Text
            Case "INVENTORY SLOW USE LIST"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                End With
                With cmbSortOrder.Items
                    ' NO SORT matches no case in cmbSortOrder_SelectedIndexChanged, so the part
                    ' lookups keep their previous table while disabled.
                    .Add("NO SORT")
                End With
                numPercentInclude.Enabled = True

            Case "AVERY - DOT MATRIX - 4011", "AVERY - LASER/INK JET - 5163"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                End With
                With cmbSortOrder.Items
                    .Add("BIN/SHELF CODE")
                    .Add("PART CODE")
                End With
                lookFirstLocation.Enabled = True
                lookLastLocation.Enabled = True
                lookFirstPart.Enabled = True
                lookLastPart.Enabled = True

            Case "INVENTORY USSAGE REPORT"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("DETAIL REPORT")
                End With
                With cmbSortOrder.Items
                    .Add("LOCATION CODE")
                    .Add("PART CODE")
                End With
                lookFirstLocation.Enabled = True
                lookLastLocation.Enabled = True
                lookFirstPart.Enabled = True
                lookLastPart.Enabled = True
                dFirstDate.Enabled = True
                dLastDate.Enabled = True

            Case "PHYSICAL INVENTORY REPORT"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                End With
                With cmbSortOrder.Items
                    .Add("BIN/SHELF CODE")
                    .Add("PART CODE")
                End With
                lookFirstLocation.Enabled = True
                lookLastLocation.Enabled = True
                lookFirstPart.Enabled = True
                lookLastPart.Enabled = True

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
                lookFirstLocation.Enabled = True
                lookLastLocation.Enabled = True
                lookFirstPart.Enabled = True
                lookLastPart.Enabled = True

            Case "INVENTORY VALUATION REPORT", "OPTIMAL VALUATION REPORT"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                End With
                With cmbSortOrder.Items
                    .Add("LOCATION CODE")
                    .Add("PART CODE")
                End With
                lookFirstLocation.Enabled = True
                lookLastLocation.Enabled = True
                lookFirstPart.Enabled = True
                lookLastPart.Enabled = True

        End Select

        ' Selecting index 0 on the refilled sort list raises cmbSortOrder_SelectedIndexChanged,
        ' which loads the part lookups for the first choice, for example PART CODE for the master
        ' list or BIN/SHELF CODE for the label reports.
        cmbSortOrder.SelectedIndex() = 0
        cmbReportLevel.SelectedIndex() = 0
    End Sub

    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged
        ' Under the location code sort clsInventoryMasterRpts ranges bin/shelf codes in the
        ' valuation reports and part codes in the usage report; the part lookups follow that.
        Dim strSortOrder As String = cmbSortOrder.Text
        If strSortOrder = "LOCATION CODE" Then strSortOrder = If(cmbSelectReport.Text = "INVENTORY USSAGE REPORT", "PART CODE", "BIN/SHELF CODE")
        Select Case strSortOrder
            Case "PART CODE"
                ' Part codes get the 412 wide lookup and bin/shelf codes get the 206 wide one;
                ' each pair is reinitialized and reset to the first and last code in its table, so
                ' by default the range covers every code.
                lookFirstPart.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
                lookFirstPart.Width = 412
                lookFirstPart.GetFirstCode()
                lookLastPart.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastPart.GetLastCode()
                lookLastPart.Width = 412

            Case "BIN/SHELF CODE"
                lookFirstPart.InitializeLookup(SQLConnection, "BinShelfCodeTable", Me, SecurityID, SystemID, "NONE")
                lookFirstPart.Width = 206
                lookFirstPart.GetFirstCode()
                lookLastPart.InitializeLookup(SQLConnection, "BinShelfCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastPart.Width = 206
                lookLastPart.GetLastCode()
        End Select
    End Sub

    Private Sub frmInventoryMasterReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim s As String = Space(0)
        Dim iobj As Object

        Me.SuspendLayout()
        Me.Text = "Inventory Master Reports"
        With cmbSelectReport
            .Sorted = False
            ' The report names come from the report class and must match the Select Case labels in
            ' cmbSelectReport_SelectedValueChanged exactly for a report to get its options.
            For Each iobj In clsRpt.TypeReports
                s = CStr(iobj)
                .Items.Add(s)
            Next
            .Sorted = False
            ' Selecting index 0 fires cmbSelectReport_SelectedValueChanged; setting Text to
            ' clsRpt.TypeReport afterwards switches to that report if it is in the list, which
            ' fires the handler again.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.TypeReport
        End With
        ' Setting Checked to False raises CheckedChanged only if the box was checked, so
        ' bIncludeZero is not necessarily written here.
        chkIncludeZero.Checked = False
        ' The location lookups are set up once here and never change tables, unlike the part
        ' lookups; they default to the full first to last code range.
        lookFirstLocation.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
        lookFirstLocation.GetFirstCode()
        lookLastLocation.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
        lookLastLocation.GetLastCode()
        ' The date range defaults to a fixed early start through today; only the usage report
        ' enables these pickers.
        dFirstDate.Text = "01/01/1980"
        dLastDate.Text = Today.ToShortDateString
        numPercentInclude.Decimals = 0
        numPercentInclude.TypeNumber = FWShared.eTypeNumber.eInteger
        ' The percentage is a whole number; PrintReport multiplies Value by 100, so a Value of 1
        ' reaches the report as 100.
        numPercentInclude.Text = "1"
        chkIncludeDescription.Checked = True
        FormMode = FWShared.eFormMode.ReportMode

        Me.ResumeLayout()
    End Sub

    Private Sub frmInventoryMasterReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Cursor = Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SystemID = SystemID
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.TypeReport = cmbSelectReport.Text
            ' FirstCode and LastCode always carry location codes, while FirstCode2 and LastCode2
            ' carry part or bin/shelf codes depending on the sort; values are copied even from
            ' disabled lookups.
            clsRpt.FirstCode = lookFirstLocation.Text
            clsRpt.LastCode = lookLastLocation.Text
            clsRpt.FirstCode2 = lookFirstPart.Text
            clsRpt.LastCode2 = lookLastPart.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.sngPercent = CSng(numPercentInclude.Value * 100)

            If chkIncludeDescription.Checked = True Then
                clsRpt.Filter = "True"
            Else
                clsRpt.Filter = "False"
            End If

            ' DateValue is read even when the pickers are disabled, so reports that do not use
            ' dates still receive the defaults set in Load.
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            clsRpt.GenerateReport(cmdOutPut)


        Catch ex As SqlClient.SqlException
            ' SQL errors go to the shared dialog through SQLError and other errors through
            ' SystemError; the dialog is modal and is disposed before the handler returns.
            Dim ErrorDialog As New FWShared.frmDisplayError
            ErrorDialog.SQLError = ex
            ErrorDialog.ShowDialog()
            ErrorDialog.Dispose()

        Catch ex As Exception
            Dim ErrorDialog As New FWShared.frmDisplayError
            ErrorDialog.SystemError = ex
            ErrorDialog.ShowDialog()
            ErrorDialog.Dispose()

        Finally
            ' Restoring the cursor in Finally covers both a normal return and either error path.
            Cursor = Cursors.Default

        End Try

    End Sub
End Class
