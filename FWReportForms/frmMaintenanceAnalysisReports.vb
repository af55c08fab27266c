''' <summary>
''' Lets the user pick a maintenance analysis report and its parameters, then passes them to a
''' report object that builds the output. On load, the report-type and level lists are filled from
''' that object; selecting the first type raises the type handler, which refills the sort-order
''' list. Selecting a sort order points the first/last code lookups at the matching code table. When
''' the base form raises PrintReport, each selection is copied onto the report object before
''' GenerateReport runs, and any error is shown in an error dialog.
''' </summary>
Public Class frmMaintenanceAnalysisReports
    Inherits frmRptStandard
    ''' <summary>
    ''' One report object serves every print; its properties are reassigned from the controls on
    ''' each PrintReport.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsMaintenanceAnalysisRpts

    Private Sub cmbTypeReport_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedValueChanged

        Me.SuspendLayout()

        cmbSortOrder.Items.Clear()

        ' Each report type lists its own code first, then department and unit, so index 0 selects
        ' that code and raises the sort-order handler; e.g. "COST CODE REPORT" selects "COST
        ' CODE", which loads CostCodeTable into both lookups. A type not matched here leaves the
        ' list empty.
        Select Case cmbTypeReport.Text
            Case "ASSEMBLY CODE REPORT"
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("ASSEMBLY CODE")
                    .Items.Add("DEPARTMENT CODE")
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
            Case "COST CODE REPORT"
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("COST CODE")
                    .Items.Add("DEPARTMENT CODE")
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
            Case "REPAIR CODE REPORT"
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("REPAIR CODE")
                    .Items.Add("DEPARTMENT CODE")
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
        End Select

        Me.ResumeLayout()

    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        Me.SuspendLayout()
        ' Both lookups are enabled up front; only the Case Else branch turns them off again.
        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True
        Select Case cmbSortOrder.Text
            Case "DEPARTMENT CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
            Case "ASSEMBLY CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "AssemblyCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "AssemblyCodeTable", Me, SecurityID, SystemID, "NONE")
            Case "COST CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")
            Case "REPAIR CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")
            ' "UNIT ID" and an empty sort order land here: the code range is not used, so the
            ' lookups are disabled, and layout is resumed here because Exit Sub skips the closing
            ' ResumeLayout.
            Case Else
                lookFirstCode.Enabled = False
                lookLastCode.Enabled = False
                Me.ResumeLayout()
                Exit Sub
        End Select

        ' Once the table is set, the range is prefilled with its first and last codes, so the
        ' default covers the whole table.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()
        Me.ResumeLayout()
    End Sub

    Private Sub frmMaintenanceAnalysisReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTemp As String = Space(0)

        Me.SuspendLayout()

        Me.Text = "Maintenance Analysis Reports"

        'Fill combo box with the report names.
        With cmbTypeReport
            .Sorted = False
            For Each sTemp In clsRpt.TypeReports
                .Items.Add(sTemp)
            Next sTemp
            ' TypeReports must hold at least one entry for index 0 to be valid; this selection
            ' fires the type handler that builds the sort-order list.
            .SelectedIndex = 0
            .Enabled = True
        End With

        'Fill the report level
        With cmbReportLevel
            .Sorted = False
            For Each sTemp In clsRpt.ReportLevels
                .Items.Add(sTemp)
            Next sTemp
            .SelectedIndex = 0
            .Enabled = True
        End With

        ' The unit range always uses the unit master table, whatever the report type, and is sent
        ' as FirstCode2/LastCode2.
        lookFirstUnit.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, Me.SecurityID, Me.SystemID, "NONE")
        lookLastUnit.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, Me.SecurityID, Me.SystemID, "NONE")

        lookFirstUnit.GetFirstCode()
        lookLastUnit.GetLastCode()

        dFirstDate.Text = "01/01/1980"
        ' The default date range runs from 01/01/1980 to today, in the current culture's short
        ' date format.
        dLastDate.Text = Today.ToShortDateString

        Me.ResumeLayout()

        FormMode = FWShared.eFormMode.ReportMode

    End Sub

    Private Sub frmMaintenanceAnalysisReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Cursor = Cursors.WaitCursor

            clsRpt.SystemID = Me.SystemID
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name
            ' The code range comes from whichever table the sort order chose, and is still passed
            ' when the lookups are disabled for UNIT ID.
            clsRpt.FirstCode = Me.lookFirstCode.Text
            clsRpt.LastCode = Me.lookLastCode.Text
            clsRpt.FirstCode2 = Me.lookFirstUnit.Text
            clsRpt.LastCode2 = Me.lookLastUnit.Text
            clsRpt.FirstDate = Me.dFirstDate.DateValue
            clsRpt.LastDate = Me.dLastDate.DateValue
            clsRpt.TypeReport = Me.cmbTypeReport.Text
            clsRpt.SortOrder = Me.cmbSortOrder.Text
            clsRpt.ReportLevel = Me.cmbReportLevel.Text
            ' cmdOutPut is passed through unchanged from the base form's PrintReport event.
            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As SqlClient.SqlException
            ' SQL error.
            Dim frmErr As New FWShared.frmDisplayError
            ' SqlException is caught before the general Exception so database errors go to the
            ' dialog's SQLError view.
            frmErr.SQLError = ex
            frmErr.ShowDialog()
            frmErr.Dispose()

        Catch ex As Exception
            ' Unexpected error.
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
            frmErr.Dispose()

        Finally
            ' Finally runs on success and on either error, so the wait cursor is always reset.
            Cursor = Cursors.Default

        End Try
    End Sub
End Class
