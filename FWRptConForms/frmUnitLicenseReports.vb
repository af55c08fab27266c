' Builds unit license and permit reports from choices the user makes on this form, handing them to
' one clsUnitLicenseRpts object that generates the output. The Load handler fills the report,
' level and sort combo boxes from that object's own lists and defaults the company range to the
' first and last records. Changing the sort order points both code lookups at the matching table.
' Report type and expiration date reach the report object as soon as they change, while the other
' settings are copied only when PrintReport fires, just before GenerateReport runs.
Option Strict Off
Option Explicit On
Imports AlneTia
Imports FWRptShared

Public Class frmUnitLicenseReports
	Inherits frmRptStandard

    ''' <summary>
    ''' One report object lives as long as the form, so values set by the change handlers
    ''' (TypeReport, LastDate) are still there at print time.
    ''' </summary>
    Dim clsRpt As New AlneTia.clsUnitLicenseRpts

	Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
        Dim strTemp As String
        strTemp = cmbSelectReport.Text
        ' The exact text "LICENSE LIST" disables the expiration date; every other report type
        ' enables it.
        If strTemp = "LICENSE LIST" Then
            dExpirationDate.Enabled = False
        Else
            dExpirationDate.Enabled = True
        End If
        clsRpt.TypeReport = cmbSelectReport.Text
    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim strTemp As String

        strTemp = Space(0)
        Me.SuspendLayout()
        'Just in case code was disabled inadvertantly by design time error
        lookFirstCode.Enabled = True
        lookFirstCode.Visible = True
        lookLastCode.Enabled = True
        lookLastCode.Visible = True

        ' Each sort order chooses the lookup table and the width of both code boxes. Unknown text
        ' leaves the lookups as they were, and ResumeLayout is still called to balance
        ' SuspendLayout.
        Select Case cmbSortOrder.Text
            Case "BY UNIT ID"
                strTemp = "UnitMasterTable"
                lookFirstCode.Width = 100
                lookLastCode.Width = 100
            Case "BY TAX CODE"
                strTemp = "TaxCodeTable"
                lookFirstCode.Width = 300
                lookLastCode.Width = 300
            Case "BY LICENSE TYPE CODE"
                strTemp = "LicenseTypeCodeTable"
                lookFirstCode.Width = 300
                lookLastCode.Width = 300
            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select
        '// Initalize the codes
        lookFirstCode.InitializeLookup(SQLConnection, strTemp, Me, "NONE")
        ' Both ends of the range use the same table; GetFirstCode and GetLastCode then default the
        ' range to span every code.
        lookLastCode.InitializeLookup(SQLConnection, strTemp, Me, "NONE")
        '// Set to first record
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True
        Me.ResumeLayout()
    End Sub

    Private Sub dExpirationDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dExpirationDate.Validated
        ' Validated runs only after focus leaves the date control, so until then LastDate keeps
        ' its previous value.
        clsRpt.LastDate = dExpirationDate.DateValue

    End Sub

    Private Sub frmUnitLicenseReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTemp As String
        strTemp = Space(0)
        Me.SuspendLayout()
        Me.Text = "Unit License & Permit Reports"
        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True
        chkActiveOnly.Checked = True
        ' The default is today plus 30 days, e.g. 10 March gives 9 April. LastDate is set directly
        ' as well because Validated has not run yet.
        dExpirationDate.Text = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 30, Today).ToShortDateString
        'SET DEFAULT EXP DATE TO 30 DAYS AHEAD
        dExpirationDate.Enabled = False
        clsRpt.LastDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 30, Today)
        'Fill the report list and Sort list using the class
        With cmbSelectReport
            .Sorted = False
            For Each strTemp In clsRpt.TypeReports
                .Items.Add(strTemp)
            Next
            ' Moving from no selection to index 0 raises SelectedValueChanged, whose handler
            ' copies the first entry into clsRpt.TypeReport before Text is read back from it.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.TypeReport
        End With
        With cmbReportLevel
            .Sorted = False
            For Each strTemp In clsRpt.ReportLevels
                .Items.Add(strTemp)
            Next
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With

        With cmbSortOrder
            .Sorted = False
            For Each strTemp In clsRpt.SortOrders
                .Items.Add(strTemp)
            Next
            ' Selecting the first sort order runs the sort handler, which sets up the code
            ' lookups, so they are not set up here.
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

    Private Sub frmUnitLicenseReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            ' where to send the report to
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Ranges and options are read from the controls only at this point, so they reflect
            ' what is on screen at print time.
            clsRpt.Company = Company
            ' Any other variables that control the report in some way.
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name

            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text

            ' Sort order
            clsRpt.SortOrder = cmbSortOrder.Text
            ' Report level
            clsRpt.ReportLevel = cmbReportLevel.Text
            ' Active only
            clsRpt.ActiveOnly = chkActiveOnly.Checked
            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlClient.SqlException
            ' SQL errors are passed through SQLError and any other exception through SystemError;
            ' each dialog is disposed after it closes.
            Dim sysError As New frmDisplayError
            sysError.SQLError = ex
            sysError.ShowDialog()
            sysError.Dispose()
        Catch ex As Exception
            ' System error display form (SYSERR).
            Dim sysError As New frmDisplayError
            sysError.SystemError = ex
            sysError.ShowDialog()
            sysError.Dispose()
        Finally
            ' Runs on both success and failure, so the wait cursor is always cleared.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
End Class
