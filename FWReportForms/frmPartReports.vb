''' <summary>
''' Collects the criteria for part code table reports and hands them to a report object that
''' produces the output. On load it fills the report level and sort order lists from that object and
''' puts the form in report mode. Picking a sort order points both code lookups at the category or
''' part code table and then calls GetFirstCode and GetLastCode on them. On a print request it
''' copies the connection, company and every criterion into the report object, runs it, and shows
''' any error in a dialog.
''' </summary>
Public Class frmPartReports
    Inherits frmRptStandard

    ''' <summary>
    ''' One instance serves every print, so each print overwrites all of its properties before
    ''' generating.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsPartRpts

    Private Sub frmPartReports_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim strItem As String = Space(0)
        Me.SuspendLayout()

        Me.Text = "Part Code Table Reports"

        'Initialize any controls
        'Set some defaults
        chkActiveOnly.Checked = True

        With cmbReportLevel
            .Sorted = False
            For Each strItem In clsRpt.ReportLevels
                .Items.Add(strItem)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

        With cmbSortOrder
            .Sorted = False
            For Each strItem In clsRpt.SortOrders
                .Items.Add(strItem)
            Next
            ' Setting index 0 here raises SelectedValueChanged, so the lookups are set up during
            ' load; an empty SortOrders list would make this assignment throw.
            .SelectedIndex = 0
            .Enabled = True
        End With

        Me.ResumeLayout()
        Me.FormMode = FWShared.eFormMode.ReportMode       'allow other questions to be made

    End Sub

    Private Sub frmPartReports_PrintReport( _
      ByVal cmdOutPut As String) _
      Handles Me.PrintReport

        Try
            Me.Cursor = Cursors.WaitCursor

            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked

            clsRpt.GenerateReport(cmdOutPut)

        Catch oexcept As SqlClient.SqlException
            ' SqlException is caught before the general Exception so SQL errors go to the dialog's
            ' SQLError property rather than SystemError.
            Dim frmErrDisp As New FWShared.frmDisplayError
            frmErrDisp.SQLError = oexcept
            frmErrDisp.ShowDialog()
            frmErrDisp.Dispose()
        Catch oexcept As Exception
            Dim frmErrDisp As New FWShared.frmDisplayError
            frmErrDisp.SystemError = oexcept
            frmErrDisp.ShowDialog()
            frmErrDisp.Dispose()
        Finally
            ' Runs on success and on error alike, so the wait cursor is always cleared.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSortOrder.SelectedValueChanged

        Me.SuspendLayout()
        Select Case cmbSortOrder.Text
            Case "BY CATEGORY CODE"
                Me.lookFirstCode.InitializeLookup(SQLConnection, "CategoryCodeTable", Me, SecurityID, SystemID, "NONE")
                Me.lookLastCode.InitializeLookup(SQLConnection, "CategoryCodeTable", Me, SecurityID, SystemID, "NONE")
            Case "BY PART CODE"
                Me.lookFirstCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
                Me.lookLastCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
            Case Else
                ' Any other sort text leaves the lookups as they were; layout is resumed before
                ' exiting to match the SuspendLayout call.
                Me.ResumeLayout()
                Exit Sub
        End Select

        Me.lookFirstCode.GetFirstCode()
        Me.lookLastCode.GetLastCode()
        Me.ResumeLayout()

    End Sub
End Class
