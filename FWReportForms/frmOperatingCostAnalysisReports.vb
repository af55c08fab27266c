''' <summary>
''' Lets the user pick an operating cost report type, a sort order, a code range and a date range,
''' then passes those choices to a report object that builds the output. Loading fills both combo
''' boxes from that object's lists and sets default dates. Changing the sort order rebinds both code
''' lookups to the matching table and presets their range. Printing copies every setting onto the
''' same report object, then calls its generation method, showing SQL and other errors in a dialog.
''' </summary>
Public Class frmOperatingCostAnalysisReports : Inherits FWReportForms.frmRptStandard

    ''' <summary>
    ''' One report object serves the whole form lifetime; each print reassigns every property set
    ''' below before generating.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsOperatingCostAnalysisRpts

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        Me.SuspendLayout()

        Select Case cmbSortOrder.Text
            Case "UNIT ID"
                lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            Case "DEPARTMENT CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
            ' Any other sort text leaves both lookups bound as before and skips refreshing their
            ' range.
            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select

        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()

        Me.ResumeLayout()

    End Sub

    Private Sub frmOperatingCostAnalysisReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strReportType As String = Space(0)

        Me.SuspendLayout()

        Me.Text = "Operating Cost Reports"

        With cmbTypeReport
            .Sorted = False
            For Each strReportType In clsRpt.TypeReports
                .Items.Add(strReportType)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

        With cmbSortOrder
            .Sorted = False
            For Each strReportType In clsRpt.SortOrders
                .Items.Add(strReportType)
            Next
            ' Setting index 0 raises SelectedValueChanged, which binds the code lookups for the
            ' first sort order; an empty list would throw here.
            .SelectedIndex = 0
            .Enabled = True
        End With

        dFirstDate.Text = "01/01/1980"
        dLastDate.Text = Today.ToShortDateString

        Me.ResumeLayout()

        Me.FormMode = FWShared.eFormMode.ReportMode

    End Sub

    ''' <summary>
    ''' The output command is passed unchanged to GenerateReport.
    ''' </summary>
    Private Sub frmOperatingCostAnalysisReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            clsRpt.TypeReport = cmbTypeReport.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlClient.SqlException
            Dim frmError As New FWShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
            frmError.Dispose()
            Exit Sub
        Catch ex As Exception
            Dim frmError As New FWShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()
            Exit Sub
        Finally
            ' Runs on every path, including the Exit Sub in each Catch, so the wait cursor never
            ' stays on.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

End Class
