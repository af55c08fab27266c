''' <summary>
''' Lets the user set a code range, sort order, report level and active-only flag for the unit
''' recurring charge list, then passes them to a report object that generates it. On load, the
''' report-level and sort-order boxes are filled from that object's lists and set to its current
''' values. Choosing a sort order points both code lookups at the matching table and resets them to
''' the full code range. The PrintReport event copies connection details and the on-screen choices
''' into the report object before calling GenerateReport, and shows any error in a dialog.
''' </summary>
Public Class frmUnitRecurringChargeReports
    Inherits FWReportForms.frmRptStandard

    ''' <summary>
    ''' Kept for the life of the form, so the settings from one print remain in the object for the
    ''' next.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsUnitRecurringChargeRpts


    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim strTable As String = Space(0)

        Me.SuspendLayout()

        lookFirstCode.Enabled = True
        lookFirstCode.Visible = True
        lookLastCode.Enabled = True
        lookLastCode.Visible = True

        ' Only two sort orders are handled; any other text leaves the lookups as they were and
        ' returns.
        Select Case (cmbSortOrder.Text)
            Case "BY UNIT ID"
                strTable = "UnitMasterTable"
                lookFirstCode.Width = 100
                lookLastCode.Width = 100
            Case "BY COST CODE"
                strTable = "CostCodeTable"
                lookFirstCode.Width = 206
                lookLastCode.Width = 206
            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select

        ' Both lookups must point at the same table before GetFirstCode and GetLastCode read their
        ' bounds from it.
        lookFirstCode.InitializeLookup(Me.SQLConnection, strTable, Me, Me.SecurityID, Me.SystemID, "NONE")
        lookLastCode.InitializeLookup(Me.SQLConnection, strTable, Me, Me.SecurityID, Me.SystemID, "NONE")

        'Default the code look-up to the full range of codes.
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

        Me.ResumeLayout()

    End Sub

    Private Sub frmUnitRecurringChargeReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strValue As String = Space(0)

        Me.SuspendLayout()

        'Set the new title to the screen
        Me.Text = "Unit Recurring Charge List"

        'Default the check box to checked
        chkActiveOnly.Checked = True


        With cmbReportLevel
            .Sorted = False
            For Each strValue In clsRpt.ReportLevels
                .Items.Add(strValue)
            Next
            .SelectedIndex = 0
            .Enabled = True
            ' Shows the report object's current level in place of the default first item.
            .Text = clsRpt.ReportLevel
        End With

        With cmbSortOrder
            .Sorted = False
            For Each strValue In clsRpt.SortOrders
                .Items.Add(strValue)
            Next
            ' Changing the index raises SelectedValueChanged, so the lookups are set up here
            ' during load.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With
        FormMode = FWShared.eFormMode.ReportMode

        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitRecurringChargeReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Copied at print time, so the report always uses the form's current connection and
            ' identity.
            clsRpt.SystemID = Me.SystemID
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name

            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked

            clsRpt.GenerateReport(cmdOutPut)

        Catch SQLErr As SqlClient.SqlException
            ' SQL errors go to the dialog's SQLError property; all others go to SystemError below.
            Dim SQLError As New FWShared.frmDisplayError
            SQLError.SQLError = SQLErr
            SQLError.ShowDialog()
            SQLError.Dispose()

        Catch Err As Exception
            Dim ApplicationError As New FWShared.frmDisplayError
            ApplicationError.SystemError = Err
            ApplicationError.ShowDialog()
            ApplicationError.Dispose()
        Finally
            ' Restores the cursor whether or not the report succeeded.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

End Class
