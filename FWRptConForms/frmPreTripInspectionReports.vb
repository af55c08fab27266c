''' <summary>
''' Pre-trip inspection report form. On load it fills the filter and sort lists from the report
''' object, selects the first entry of each, and sets default company and date ranges. Choosing a
''' sort order points the code-range lookups at the unit or employee table. On print, every
''' selection is copied into the same report object before GenerateReport runs, and any error is
''' shown in a dialog.
''' </summary>
Public Class frmPreTripInspectionReports
    Inherits frmRptStandard
    ''' <summary>
    ''' One report object per form instance, reused on every print, so each print overwrites the
    ''' settings left by the previous one.
    ''' </summary>
    Dim clsRpt As New AlneTia.clsPreTripInspectionRpts
    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim vTmpChoice As String
        Me.SuspendLayout()
        vTmpChoice = cmbSortOrder.Text
        ' Any other sort text skips both branches, so the lookups keep their earlier table and
        ' width but are still reset below.
        If vTmpChoice = "UNIT ID" Then
            lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
            lookFirstCode.Width = 109
            lookLastCode.Width = 109
        ElseIf vTmpChoice = "EMPLOYEE CODE" Then
            lookFirstCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
            lookFirstCode.Width = 209
            lookLastCode.Width = 209
        End If
        ' Resets the range to span all codes in the newly chosen table, so no codes from the old
        ' table are left behind.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()
        Me.ResumeLayout()
    End Sub
    Private Sub frmPreTripInspectionReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTemp As String
        strTemp = Space(0)
        Me.SuspendLayout()
        Me.Text = "Pre Trip Inspection List"
        With cmbFilter
            .Sorted = False
            For Each strTemp In clsRpt.Filters
                .Items.Add(strTemp)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With
        With cmbSortOrder
            .Sorted = False
            For Each strTemp In clsRpt.SortOrders
                .Items.Add(strTemp)
            Next
            ' Setting the index raises SelectedValueChanged, which sets up the code lookups before
            ' the form is first shown.
            .SelectedIndex = 0
            .Enabled = True
        End With
        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()
        dFirstDate.Text = "01/01/1980"
        dLastDate.Text = Today.ToShortDateString
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' cmdOutPut is passed to GenerateReport unchanged.
    ''' </summary>
    Private Sub frmPreTripInspectionReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.Filter = cmbFilter.Text
            clsRpt.GenerateReport(cmdOutPut)
        Catch exSQL As SqlClient.SqlException
            Dim sqlError As New FWRptShared.frmDisplayError
            sqlError.SQLError = exSQL
            sqlError.ShowDialog()
            sqlError.Dispose()
        Catch ex As Exception
            Dim SystemError As New FWRptShared.frmDisplayError
            SystemError.SystemError = ex
            SystemError.ShowDialog()
            SystemError.Dispose()
        Finally
            ' Runs even after an error dialog, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
