' Collects parameters for employee reports and hands them to one clsEmployeeRpts instance. On
' load, that object supplies the report type, report level and sort order choices and their
' starting values, and the company range lookups are set up. Changing the sort order points the
' first and last code lookups at the matching table. Changing the report type rebuilds the filter
' choices and turns the level and expiry date controls on or off. When the base form raises
' PrintReport, the control values are copied onto the same object before GenerateReport runs, and
' errors are shown in an error dialog.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports AlneTia
Imports FWRptShared
Imports FWRptControls

Public Class frmEmployeeReports
	Inherits FWRptConForms.frmRptStandard

	' ********************************************************
	' This form is used for entering data parameters
	' that are passed the Report class.
	' ********************************************************
	Dim clsRpt As New clsEmployeeRpts


    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Me.SuspendLayout()

        ' Any unrecognised sort text restores layout and leaves the code lookups as they were; the
        ' ResumeLayout there balances the SuspendLayout above.
        Select Case cmbSortOrder.Text
            Case "BY EMPLOYEE CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
            Case "BY DEPARTMENT CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "DepartmentCodeTable", Me, "NONE")
            Case "BY LOCATION CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select

        ' The range defaults to the whole table: the first lookup gets the table's first code and
        ' the last gets its last code.
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True
        Me.ResumeLayout()
    End Sub

    Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
        Dim stTemp As String

        stTemp = Space(0)
        Me.SuspendLayout()
        ' Clearing first stops filter entries building up across changes; level is enabled and the
        ' expiry date disabled, and each case below adjusts them.
        cmbFilter.Items.Clear()
        cmbReportLevel.Enabled = True
        dExpireDate.Enabled = False

        Select Case cmbSelectReport.Text
            Case "EMPLOYEE MASTER REPORTS"

                With cmbFilter
                    .Sorted = False
                    For Each stTemp In clsRpt.Filters
                        .Items.Add(stTemp)
                    Next stTemp
                    ' Index 0 needs at least one filter entry; the Text assignment then replaces
                    ' that choice with the report object's current filter.
                    .SelectedIndex = 0
                    .Enabled = True
                    .Text = clsRpt.Filter
                End With
            ' Report types other than the master reports share a fixed two-entry filter, and only
            ' the license and certification report uses the expiry date.
            Case Else
                With cmbFilter
                    .Items.Add("ALL EMPLOYEES")
                    .Items.Add("MECHANICS ONLY")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
                If cmbSelectReport.Text = "LICENSE & CERTIFICATION EXPIRATION" Then
                    dExpireDate.Enabled = True
                End If
                cmbReportLevel.Enabled = False
        End Select
        Me.ResumeLayout()
    End Sub

    Private Sub frmEmployeeReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim stTemp As String

        stTemp = Space(0)
        Me.SuspendLayout()
        Me.Text = "Employee Table Reports"

        chkActiveOnly.Checked = True

        ' The default expiry cutoff is one month after today, matching the fallback used when
        ' printing.
        dExpireDate.Text = DateAdd(DateInterval.Month, 1, Today)
        ' Both company lookups read SystemControlTable, so the default company range runs from its
        ' first code to its last.
        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        With cmbSelectReport
            .Sorted = False
            For Each stTemp In clsRpt.TypeReports
                .Items.Add(stTemp)
            Next stTemp
            ' Picking an index on the report type and sort order combos raises their
            ' SelectedValueChanged handlers, which fill the filter list and code lookups during
            ' load.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.TypeReport
        End With

        With cmbReportLevel
            .Sorted = False
            For Each stTemp In clsRpt.ReportLevels
                .Items.Add(stTemp)
            Next stTemp
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With

        With cmbSortOrder
            .Sorted = False
            For Each stTemp In clsRpt.SortOrders
                .Items.Add(stTemp)
            Next stTemp
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With
        Me.ResumeLayout()

    End Sub

    Private Sub frmEmployeeReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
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
            clsRpt.Filter = cmbFilter.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked
            clsRpt.TypeReport = cmbSelectReport.Text
            ' Text that does not parse as a date falls back to one month after today instead of
            ' failing the report.
            If IsDate(dExpireDate.Text) Then
                clsRpt.LastDate = dExpireDate.Text
            Else
                clsRpt.LastDate = DateAdd(DateInterval.Month, 1, Today)
            End If
            clsRpt.GenerateReport(cmdOutPut)

        Catch SQLErr As SqlException
            Dim ShowError As New frmDisplayError
            ShowError.SQLError = SQLErr
            ShowError.ShowDialog()
            ShowError.Dispose()
        Catch SysErr As Exception
            Dim ShowError As New frmDisplayError
            ShowError.SystemError = SysErr
            ShowError.ShowDialog()
            ShowError.Dispose()
        Finally
            ' Runs on success or failure, so the wait cursor never stays on after an error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
