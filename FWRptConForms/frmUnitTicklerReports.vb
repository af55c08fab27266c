' A Windows form that gathers filter and sort choices for the unit tickler report and passes them
' to clsUnitTicklerRpts to produce output. On load it fills the report-level and sort-order combo
' boxes from the report object and sets the company range lookups to their first and last codes.
' Changing the sort order points the code-range lookups at the table matching that order. When the
' base form raises PrintReport, the current selections are copied onto the report object and
' GenerateReport runs, with any error shown in a dialog.
#Region "Namespaces."

Option Strict Off
Option Explicit On

Imports AlneTia
Imports FWRptControls
Imports System.Data.SqlClient

#End Region

Public Class frmUnitTicklerReports
    Inherits frmRptStandard

#Region "Private Variables."

    ''' <summary>
    ''' One report object lasts for the life of the form, and each print overwrites all of the
    ''' properties it sets.
    ''' </summary>
    Private clsRpt As New clsUnitTicklerRpts

#End Region

#Region "Form Events."

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        ' Despite its name, this holds the lookup table name chosen by the sort order.
        Dim EmptyLine As String = Space(0)

        Me.SuspendLayout()

        lookFirstCode.Enabled = True
        lookFirstCode.Visible = True
        lookLastCode.Enabled = True
        lookLastCode.Visible = True


        ' Only the two sort orders below reinitialize the lookups. Any other text exits early,
        ' after resuming layout so that SuspendLayout stays paired.
        Select Case cmbSortOrder.Text

            Case "BY UNIT ID"

                EmptyLine = "UnitMasterTable"
                lookFirstCode.Width = 100
                lookLastCode.Width = 100

            Case "BY REPAIR CODE"

                EmptyLine = "RepairCodeTable"
                ' Repair codes get wider lookups than unit IDs (206 against 100).
                lookFirstCode.Width = 206
                lookLastCode.Width = 206

            Case Else

                Me.ResumeLayout()
                Exit Sub

        End Select

        Call lookFirstCode.InitializeLookup(SQLConnection, EmptyLine, Me, "NONE")
        Call lookLastCode.InitializeLookup(SQLConnection, EmptyLine, Me, "NONE")

        ' The lookups are initialized before the range is set, so the range defaults to the
        ' table's first through last code.
        Call lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        Call lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

        Me.ResumeLayout()

    End Sub

    Private Sub frmUnitTicklerReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Line As String = Space(0)

        'SuspendLayout so that the form is not painted while this procedure executes.

        Me.SuspendLayout()

        Me.Text = "Unit Tickler List"
        chkActiveOnly.Checked = True

        With cmbReportLevel

            .Sorted = False

            For Each Line In clsRpt.ReportLevels()
                .Items.Add(Line)
            Next

            .SelectedIndex = 0
            .Enabled = True

            ' The first item is selected, then Text is set to the report object's current level.
            .Text = clsRpt.ReportLevel

        End With

        With cmbSortOrder

            .Sorted = False

            For Each Line In clsRpt.SortOrders()
                .Items.Add(Line)
            Next

            .SelectedIndex = 0
            .Enabled = True

            .Text = clsRpt.SortOrder

        End With

        'Setup the look up controls.

        Call lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        Call lookFirstCompany.GetFirstCode()

        Call lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        Call lookLastCompany.GetLastCode()


        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitTicklerReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport


        Try

            Me.Cursor = Cursors.WaitCursor

            ' The base form's company and connection are copied to the report object on every
            ' print.
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name

            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked
            ' cmdOutPut is passed on unchanged, and GenerateReport decides what it means.
            clsRpt.GenerateReport(cmdOutPut)

        Catch SqlExcept As SqlException

            ' SqlException is caught before Exception so that SQL errors reach the dialog through
            ' its SQLError property.
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SQLError = SqlExcept
            frmError.ShowDialog()
            frmError.Dispose()

        Catch Except As Exception

            Dim FormError As New FWRptShared.frmDisplayError
            FormError.SystemError = Except
            FormError.ShowDialog()
            FormError.Dispose()

        Finally

            ' The wait cursor is reset here whether or not the report succeeded.
            Me.Cursor = Cursors.Default

        End Try
    End Sub

#End Region

End Class
