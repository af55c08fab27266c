' Collects the options for a unit recurring charge list and hands them to a report object that
' builds the output. On load, the report level and sort order lists are filled from that object,
' and the company range is set from its first and last codes. Choosing a sort order binds the code
' range lookups to the table that sort uses. Printing copies every selection into the same report
' object, generates the report and shows any error in a dialog.
Imports System.Data.SqlClient

Partial Public Class frmUnitRecurringChargeReports
Inherits frmRptStandard
    ''' <summary>
    ''' One report object lasts for the life of the form, so load reads its current level and sort
    ''' order, and each print overwrites its settings.
    ''' </summary>
    Private clsRpt As New AlneTia.clsUnitRecurringChargeRpts

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        Dim strFileName As String = Space(0)

        Me.SuspendLayout()
        lookFirstCode.Enabled = True
        lookFirstCode.Visible = True
        lookLastCode.Enabled = True
        lookLastCode.Visible = True
        ' Only these two sort texts choose a lookup table; for any other text the lookups stay
        ' enabled but unbound, and layout is resumed before exiting so the suspend stays balanced.
        Select Case cmbSortOrder.Text
            Case "BY UNIT ID"
                strFileName = "UnitMasterTable"
                lookFirstCode.Width = 100
                lookLastCode.Width = 100
            Case "BY COST CODE"
                strFileName = "CostCodeTable"
                lookFirstCode.Width = 206
                lookLastCode.Width = 206
            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select
        ' Both ends of the range are bound to the same table, then default to its first and last
        ' codes, so the initial range covers the whole table.
        lookFirstCode.InitializeLookup(SQLConnection, strFileName, Me, "NONE")
        lookLastCode.InitializeLookup(SQLConnection, strFileName, Me, "NONE")
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

        Me.ResumeLayout()

    End Sub

    Private Sub frmUnitRecurringChargeReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strCriteria As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Unit Recurring Charge List"
        chkActiveOnly.Checked = True

        With cmbReportLevel
            .Sorted = False
            For Each strCriteria In clsRpt.ReportLevels
                .Items.Add(strCriteria)
            Next strCriteria
            ' Index 0 gives a default choice before the text is set from the report object.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With

        With cmbSortOrder
            .Sorted = False
            For Each strCriteria In clsRpt.SortOrders
                .Items.Add(strCriteria)
            Next strCriteria
            ' Changing the selection here raises SelectedValueChanged, which binds the code
            ' lookups during load.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()
        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitRecurringChargeReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection    ' passes a reference so a connection isn't opened for every call
            clsRpt.FormName = Me.Name

            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text

            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked
            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlException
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
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
