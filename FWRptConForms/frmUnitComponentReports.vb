' Collects report parameters and hands them to clsRpt to produce unit component reports. Load
' fills the report level and sort order lists from clsRpt and sets the company range to the first
' and last codes of SystemControlTable. Changing the sort order points both code lookups at the
' table for that order. On PrintReport every choice on the form is copied into clsRpt before
' GenerateReport runs, and any failure is shown in an error dialog.
Option Strict Off
Option Explicit On

Imports AlneTia
Public Class frmUnitComponentReports
	Inherits FWRptConForms.frmRptStandard
    ''' <summary>
    ''' One instance serves the whole form: its lists fill the combos on load, and its properties
    ''' are overwritten before each report.
    ''' </summary>
    Private clsRpt As New clsUnitComponentRpts

    ''' <summary>
    ''' Points both code lookups at the table that matches the chosen sort text, then resets the
    ''' range to the table's first and last codes so it covers the whole table by default.
    ''' </summary>
    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim lcNowSort As String = Space(0)
        Dim lcTableName As String = Space(0)
        SuspendLayout()
        Me.lookFirstCode.Enabled = True
        Me.lookFirstCode.Visible = True
        Me.lookLastCode.Enabled = True
        Me.lookLastCode.Visible = True

        lcNowSort = Me.cmbSortOrder.Text
        If lcNowSort = "BY UNIT ID" Then
            lcTableName = ("UnitMasterTable")
            lookFirstCode.Width = 100
            lookLastCode.Width = 100
        ElseIf lcNowSort = "BY COMPONENT CODE" Then
            lcTableName = ("ComponentCodeTable")
            ' Component and assembly codes get wider lookups than unit IDs.
            lookFirstCode.Width = 300
            lookLastCode.Width = 300
        ElseIf lcNowSort = "BY ASSEMBLY CODE" Then
            lcTableName = ("AssemblyCodeTable")
            lookFirstCode.Width = 300
            lookLastCode.Width = 300
        Else
            ' Any other sort text leaves the lookups bound as they were, but layout must still be
            ' resumed to balance SuspendLayout.
            ResumeLayout()
            Exit Sub
        End If

        lookFirstCode.InitializeLookup(Me.SQLConnection, lcTableName, Me, "NONE")
        lookLastCode.InitializeLookup(Me.SQLConnection, lcTableName, Me, "NONE")

        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True
        ResumeLayout()
    End Sub

    Private Sub frmUnitComponentReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lcComboValue As String = Space(0)

        SuspendLayout()
        Me.Text = "Unit Component Reports"

        Me.lookFirstCode.Enabled = True
        Me.lookLastCode.Enabled = True
        Me.chkActiveOnly.Enabled = True
        Me.chkActiveOnly.Checked = True

        With Me.cmbReportLevel
            .Sorted = False
            For Each lcComboValue In clsRpt.ReportLevels
                .Items.Add(lcComboValue)
            Next
            ' The first entry is selected, then Text is set to the value clsRpt currently holds.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With
        With Me.cmbSortOrder
            .Sorted = False
            For Each lcComboValue In clsRpt.SortOrders
                .Items.Add(lcComboValue)
            Next
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

        ' The company range spans the first through last codes of SystemControlTable.
        lookFirstCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()
        ResumeLayout()
    End Sub

    Private Sub frmUnitComponentReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = Me.cmbSortOrder.Text
            clsRpt.ReportLevel = Me.cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked
            ' cmdOutPut is passed through unchanged and decides how clsRpt outputs the report.
            clsRpt.GenerateReport(cmdOutPut)

        Catch SQLException As System.Data.SqlClient.SqlException
            Dim fErr As New FWRptShared.frmDisplayError
            fErr.SQLError = SQLException
            fErr.ShowDialog()
            fErr.Dispose()
        Catch excep As Exception
            Dim fErr As New FWRptShared.frmDisplayError
            fErr.SystemError = excep
            fErr.ShowDialog()
            fErr.Dispose()
        Finally
            ' Restores the cursor whether the report succeeded or failed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
