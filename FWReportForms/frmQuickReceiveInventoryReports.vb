Public Class frmQuickReceiveInventoryReports
    Inherits FWReportForms.frmRptStandard

    ''' <summary>
    ''' One report object is kept for the life of the form, so values set on it, such as
    ''' IncludeDescription, carry over from one print to the next.
    ''' </summary>
    Dim clsRpt As New FWReportClass.clsQuickReceiptInventoryReports
   
    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged

        'This routine does the initialization of the lookups for Location Code and Vendor code

        Select Case cmbSortOrder.Text

            ' These strings must match the sort order items added in
            ' cmbSelectRpt_SelectedIndexChanged exactly. Any other text, including TRANSACTION #
            ' or an empty selection, falls to Case Else.
            Case "LOCATION CODE"

                'Just changed the Sort Order to Location Code

                'Initialize the lookFirst and lookLast to Location
                lookFirst.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLast.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")

                'Set the width of lookFirst and lookLast to 206
                lookFirst.Width = 206
                lookLast.Width = 206

            Case "VENDOR CODE"

                'Just changed the Sort Order to Vendor Code

                'Initialize the lookFirst and lookLast to Vendor
                lookFirst.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLast.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")

                'Set the width of lookFirst and lookLast to 206
                lookFirst.Width = 206
                lookLast.Width = 206

            Case Else

                'All other selections

                'Initialize the lookFirst and lookLast back to the Quick Receive Header Table
                lookFirst.InitializeLookup(SQLConnection, "ReceiveInventoryHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
                lookLast.InitializeLookup(SQLConnection, "ReceiveInventoryHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")

                'Set the width of lookFirst and lookLast back to 100
                lookFirst.Width = 100
                lookLast.Width = 100

        End Select

        'Get the first and last Sort order codes
        lookFirst.GetFirstCode()
        ' Resetting the range here means every change of sort order replaces whatever codes the
        ' user had typed.
        lookLast.GetLastCode()

    End Sub

    Private Sub cmbSelectRpt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectRpt.SelectedIndexChanged

        'This routine only allows the user to use the types we have reports for.

        cmbSortOrder.Items.Clear()

        Select Case cmbSelectRpt.Text

            Case "QUICK RECEIPT"
                With cmbSortOrder
                    .Items.Add("TRANSACTION #")
                    .Text = "TRANSACTION #"
                End With

            Case "QUICK RECEIVE LIST"
                With cmbSortOrder
                    .Items.Add("LOCATION CODE")
                    .Items.Add("TRANSACTION #")
                    .Items.Add("VENDOR CODE")
                    ' Setting Text selects the matching item, which raises
                    ' cmbSortOrder_SelectedIndexChanged and points the lookups at the matching
                    ' table.
                    .Text = "LOCATION CODE"
                End With

        End Select

    End Sub

   
    Private Sub frmQuickReceiveInventoryReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.SuspendLayout()

        'What kind of reports we got.  QUICK RECEIPT & QUICK RECEIVE LIST ONLY...
        With cmbSelectRpt.Items
            .Add("QUICK RECEIPT")
            .Add("QUICK RECEIVE LIST")
        End With
        ' This raises cmbSelectRpt_SelectedIndexChanged, which in turn initializes the lookups, so
        ' SQLConnection must already be set when the form loads.
        cmbSelectRpt.Text = "QUICK RECEIPT"

        'Set the form text.
        Me.Text = "Quick Receive Inventory Reports"

        'Set the default values in the Date Fields.
        dFirstDate.Text = "01/01/1990"
        dLastDate.Text = Today.ToShortDateString

        'Set the default Value to Print the Description or not
        chkIncludeDescription.Checked = False

        Me.FormMode = FWShared.eFormMode.ReportMode


        Me.ResumeLayout()
    End Sub

    Private Sub frmQuickReceiveInventoryReports_PrintReport(ByVal cmdOutPut As System.String) Handles Me.PrintReport

        ' Errors are shown in a dialog and not rethrown, so the caller never sees a failed report.
        Try

            Cursor = Cursors.WaitCursor

            clsRpt.SystemID = Me.SystemID
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            ' IncludeDescription is not copied here; it is only set by the checkbox Click handler.
            clsRpt.FormName = Me.Name

            clsRpt.TypeReport = cmbSelectRpt.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            ' The codes are passed as the text shown in the lookups, which is upper-cased as it is
            ' typed.
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text
            clsRpt.FirstDate = dFirstDate.DateValue()
            clsRpt.LastDate = dLastDate.DateValue()

            clsRpt.GenerateReport(cmdOutPut)


        Catch sqlDBError As SqlClient.SqlException
            ' SQL errors

            'Displays Errors if they occur
            Dim frmSQLErrors As New FWShared.frmDisplayError
            frmSQLErrors.SQLError = sqlDBError
            frmSQLErrors.ShowDialog()
            frmSQLErrors.Dispose()

        Catch ex As Exception
            ' all other errors

            'Displays Errors if they occur
            Dim frmErrors As New FWShared.frmDisplayError
            frmErrors.SystemError = ex
            frmErrors.ShowDialog()
            frmErrors.Dispose()


        Finally
            ' Runs on both success and error, so the wait cursor never stays on.
            Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub chkIncludeDescription_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click

        'Check or uncheck the Include, if it's checked do this
        If chkIncludeDescription.Checked Then
            clsRpt.IncludeDescription = True
        Else

            'It is not checked so do this
            clsRpt.IncludeDescription = False

        End If

    End Sub
End Class
