''' <summary>
''' Lets the user pick an adjustment report filter and a range of transaction codes, then passes
''' those choices to a shared adjustment report object that builds the report. On load, the filter
''' list is filled from that object and both range lookups are bound to the same adjustment table.
''' When the base form raises PrintReport, every control value is copied into the report object
''' before GenerateReport runs. The description option is the exception: it is written to the report
''' object only when the checkbox is clicked.
''' </summary>
Public Class frmAdjustmentReports
    Inherits frmRptStandard

    Dim clsRpt As New FWReportClass.clsAdjustmentRpts

    Private Sub chkIncludeDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
        If Me.chkIncludeDescription.Checked Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If
    End Sub

    Private Sub frmAdjustmentReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpStr As String = Space(Nothing)
        Me.SuspendLayout()

        Me.Text = "Adjustment Reports"

        '   ***** Filter *****
        For Each tmpStr In clsRpt.Filters
            ' When the object lists no filters, the loop body never runs and the combo text stays
            ' unset.
            With Me.cmbFilter.Items
                .Add(tmpStr)
            End With
            ' This shows the report object's current filter, and PrintReport copies the combo text
            ' back to it.
            Me.cmbFilter.Text = clsRpt.Filter
        Next

        '   ***** First Lookup *****
        Me.lookFirst.InitializeLookup(Me.SQLConnection, "AdjustmentHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
        ' Both lookups use the same table and column, so the range starts at the first code and
        ' ends at the last code.
        Me.lookFirst.GetFirstCode()

        '   ***** Last Lookup *****
        Me.lookLast.InitializeLookup(Me.SQLConnection, "AdjustmentHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
        Me.lookLast.GetLastCode()

        '   ***** Part Descriptions *****
        Me.chkIncludeDescription.Checked = False

        Me.FormMode = FWShared.eFormMode.ReportMode
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Copies the form values into the report object immediately before GenerateReport, so each run
    ''' uses what is on screen now.
    ''' </summary>
    Private Sub frmAdjustmentReports_PrintReport(ByVal cmdOutPut As System.String) Handles Me.PrintReport

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.SystemID = Me.SystemID
            clsRpt.FirstCode = Me.lookFirst.Text
            clsRpt.LastCode = Me.lookLast.Text
            clsRpt.Filter = Me.cmbFilter.Text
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
            ' Runs on success and on failure, so the wait cursor is always cleared.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

End Class
