' Collects the filter settings for a unit parts report and passes them to a report object, which
' produces the output. On load, the form fills the report level and sort order combo boxes from
' lists the report object supplies. It also sets the company range lookups to the first and last
' codes of SystemControlTable. Changing the sort order points the code range lookups at the unit
' or part code table and resets them to that table's full range. When the base form raises
' PrintReport, each selection is copied into the report object before GenerateReport runs, and any
' SQL or other error is shown in an error dialog.
Imports AlneTia
Imports System.Data.SqlClient
Imports FWRptControls
Imports FWRptShared

Public Class frmUnitPartsReports
    Inherits frmRptStandard
    ''' <summary>
    ''' One report object serves the whole life of the form; load reads its lists, and each print
    ''' overwrites its settings.
    ''' </summary>
    Dim clsRpt As New clsUnitPartsRpts
#Region "Event Handlers"

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim strTable As String = Space(0)
        Me.SuspendLayout()

        lookFirstCode.Enabled = True
        lookFirstCode.Visible = True
        lookLastCode.Enabled = True
        lookLastCode.Visible = True

        ' Any text other than the two listed orders leaves the code lookups enabled and visible
        ' but not re-initialised, and resumes layout before exiting.
        Select Case cmbSortOrder.Text
            Case "BY UNIT ID"

                strTable = "UnitMasterTable"
                lookFirstCode.Width = 100
                lookLastCode.Width = 100

            Case "BY PART CODE"
                strTable = "PartCodeTable"
                lookFirstCode.Width = 300
                lookLastCode.Width = 300
            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select

        ' Both lookups are initialised against the chosen table before GetFirstCode and
        ' GetLastCode, so the default range spans that table.
        lookFirstCode.InitializeLookup(Me.SQLConnection, strTable, Me, "NONE")
        lookLastCode.InitializeLookup(Me.SQLConnection, strTable, Me, "NONE")
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

        Me.ResumeLayout()

    End Sub

    Private Sub frmUnitPartsReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strTmp As String = Space(0)

        Me.SuspendLayout()


        Me.Text = "Unit Parts List"
        chkActiveOnly.Checked = True

        'set up the report level combo box
        With cmbReportLevel
            .Sorted = False
            For Each strTmp In clsRpt.ReportLevels
                .Items.Add(strTmp)
            Next

            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With

        ' set up the sort order combo box
        With cmbSortOrder
            .Sorted = False
            For Each strTmp In clsRpt.SortOrders
                .Items.Add(strTmp)
            Next
            ' Changing the selection here can raise the sort order change handler, which sets up
            ' the code lookups for the starting sort order.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

        ' set up the company lookups

        lookFirstCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")

        lookFirstCompany.GetFirstCode()

        lookLastCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitPartsReports_PrintReport(cmdOutPut As String) Handles Me.PrintReport


        Try
            ' Error trap

            Me.Cursor = Cursors.WaitCursor

            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name

            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text

            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text

            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text

            clsRpt.ActiveOnly = chkActiveOnly.Checked

            ' The output command from the PrintReport event is passed through unchanged.
            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As SqlException            ' SQL Error
            ' The dialog is disposed once it closes; the Finally block restores the cursor
            ' whichever way the Try ends.
            Dim frmTemp As New frmDisplayError
            frmTemp.SQLError = ex
            frmTemp.ShowDialog()
            frmTemp.Dispose()
            Exit Sub

        Catch ex As Exception               ' Other Error
            Dim frmTemp As New frmDisplayError
            frmTemp.SystemError = ex
            frmTemp.ShowDialog()
            frmTemp.Dispose()
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region
End Class
