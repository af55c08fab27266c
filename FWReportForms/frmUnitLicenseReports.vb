''' <summary>
''' Collects criteria for unit license and permit reports and hands them to a report object that
''' produces the output. On load, the report, level and sort combos are filled from lists supplied
''' by that object, the expiration date defaults to thirty days out, and the unit status range
''' lookups are bound. Changing the sort order rebinds the code range lookups to a matching table,
''' and changing the report turns the date field on or off. On print, the form's current selections
''' are copied into the report object before it generates.
''' </summary>
Public Class frmUnitLicenseReports
    Inherits frmRptStandard
    ''' <summary>
    ''' Lives as long as the form and receives settings from several event handlers, not only at
    ''' print time.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsUnitLicenseRpts

    Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
        ' Only "LICENSE LIST" disables the date; any other text, including an unlisted value,
        ' enables it.
        Select Case cmbSelectReport.Text
            Case "LICENSE LIST"
                dExpirationDate.Enabled = False
            Case Else
                dExpirationDate.Enabled = True
        End Select

        ' The report type is stored as soon as it changes, whereas most other selections are read
        ' only when printing.
        clsRpt.TypeReport = cmbSelectReport.Text
    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim strTable As String = Space(0)

        Me.SuspendLayout()
        ' Both lookups are re-enabled and shown first, undoing any earlier state before the table
        ' is chosen.
        lookFirstCode.Enabled = True
        lookFirstCode.Visible = True
        lookLastCode.Enabled = True
        lookLastCode.Visible = True

        Select Case cmbSortOrder.Text
            Case "BY UNIT ID"
                strTable = "UnitMasterTable"
                lookFirstCode.Width = 100
                lookLastCode.Width = 100
            Case "BY TAX CODE"
                strTable = "TaxCodeTable"
                lookFirstCode.Width = 300
                lookLastCode.Width = 300
            Case "BY LICENSE TYPE CODE"
                strTable = "LicenseTypeCodeTable"
                lookFirstCode.Width = 300
                lookLastCode.Width = 300

            ' An unrecognised sort order keeps the lookups on their previous table and skips the
            ' reload, but layout must still be resumed to match the earlier suspend.
            Case Else
                Me.ResumeLayout()
                Return
        End Select

        ' Both range ends are bound to the same table, then filled with their default first and
        ' last codes.
        lookFirstCode.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")
        lookLastCode.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")

        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

        Me.ResumeLayout()
    End Sub

    Private Sub dExpirationDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dExpirationDate.Validated
        ' Keeps the report date in step after the user edits the field.
        clsRpt.LastDate = dExpirationDate.DateValue
    End Sub

    Private Sub frmUnitLicenseReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strQuery As String = Space(0)
        Dim varItem As Object

        Me.SuspendLayout()

        '11/3/2008 Task# 101211
        Me.Text = "Unit License & Permit Reports"

        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True

        chkActiveOnly.Checked = True

        ' For example, if today is the 1st, the default is the 31st; the report object gets the
        ' same date so both agree before any edit.
        dExpirationDate.Text = DateAdd(DateInterval.Day, 30, Today).ToShortDateString
        dExpirationDate.Enabled = False
        clsRpt.LastDate = DateAdd(DateInterval.Day, 30, Today)

        With cmbSelectReport
            ' Items are kept in the order the report object supplies; setting the index raises the
            ' change handler, and the text is then reset to the object's current value.
            .Sorted = False
            For Each varItem In clsRpt.TypeReports
                strQuery = CStr(varItem)
                .Items.Add(strQuery)
            Next

            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.TypeReport
        End With

        With cmbReportLevel
            .Sorted = False
            For Each varItem In clsRpt.ReportLevels
                strQuery = CStr(varItem)
                .Items.Add(strQuery)
            Next

            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With

        With cmbSortOrder
            .Sorted = False
            For Each varItem In clsRpt.SortOrders
                strQuery = CStr(varItem)
                .Items.Add(strQuery)
            Next

            ' Selecting the first sort order raises its change handler, which binds the code range
            ' lookups during load.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

        ' The status range always uses the unit status table, whatever the sort order.
        lookFirstStatus.InitializeLookup(SQLConnection, "UnitStatusCodeTable", Me, SecurityID, SystemID, "NONE")
        lookLastStatus.InitializeLookup(SQLConnection, "UnitStatusCodeTable", Me, SecurityID, SystemID, "NONE")

        lookFirstStatus.GetFirstCode()
        lookFirstStatus.Enabled = True
        lookLastStatus.GetLastCode()
        lookLastStatus.Enabled = True

        FormMode = FWShared.eFormMode.ReportMode

        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitLicenseReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        '01/13/98 - Corrected error handling.
        Try
            Me.Cursor = Cursors.WaitCursor
            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text

            ' The second code pair carries the unit status range.
            clsRpt.FirstCode2 = lookFirstStatus.Text
            clsRpt.LastCode2 = lookLastStatus.Text

            clsRpt.LastDate = dExpirationDate.DateValue
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked

            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlClient.SqlException
            Dim ErrorForm As New FWShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
            ErrorForm.Dispose()
        Catch ex As Exception
            Dim ErrorForm As New FWShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
            ErrorForm.Dispose()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
