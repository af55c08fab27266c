' Collects report criteria (company range, code range, sort order, report level, active-only flag)
' and passes them to one shared clsUnitPictureRpts instance that builds the report. On load, the
' combo boxes are filled from that object's lists and defaults, and the company lookups are preset
' to the first and last codes. Changing the sort order points the code lookups at a matching table
' and resets them. When the base form raises PrintReport, the current criteria are copied into the
' object, and any failure is shown in an error dialog.
Partial Public Class frmUnitPictureReports
    Inherits frmRptStandard
    ''' <summary>
    ''' Kept for the life of the form, so values set at one print remain on the object for the next.
    ''' </summary>
    Private clsRpt As New AlneTia.clsUnitPictureRpts

	'Used during startup to set the lookfields
    Private Sub frmUnitPictureReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strReportLevel As String = Space(0)
        Me.SuspendLayout()
        Me.Text = "Unit Picture Reports"
        Me.chkActiveOnly.Checked = True

        With Me.cmbReportLevel
            .Sorted = False
            For Each strReportLevel In clsRpt.ReportLevels
                .Items.Add(strReportLevel)
            Next
            .SelectedIndex = 0
            .Enabled = True
            ' Overrides index 0 with the report object's current default level.
            .Text = clsRpt.ReportLevel
        End With

        With Me.cmbSortOrder
            .Sorted = False
            For Each strReportLevel In clsRpt.SortOrders
                .Items.Add(strReportLevel)
            Next
            ' Selecting an item can run cmbSortOrder_SelectedValueChanged, which sets up the code
            ' lookups before the user acts.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

        ' Both ends read the same table; first and last codes give a default range spanning every
        ' company.
        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()
        Me.ResumeLayout()
    End Sub
	Private Sub frmUnitPictureReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
		Dim SqlError As System.Data.SqlClient.SqlException
		Dim SysError As System.Exception
		Dim frmDisplay As FWRptShared.frmDisplayError
		Try
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Every criterion must be assigned before GenerateReport runs.
            clsRpt.Company = Company
            clsRpt.SqlConnection = SqlConnection
            clsRpt.FormName = Me.Name
			clsRpt.FirstCompany = Me.lookFirstCompany.Text
			clsRpt.LastCompany = Me.lookLastCompany.Text
            clsRpt.FirstCode = Me.lookFirstCode.Text
            clsRpt.LastCode = Me.lookLastCode.Text
            clsRpt.SortOrder = Me.cmbSortOrder.Text
            clsRpt.ReportLevel = Me.cmbReportLevel.Text
            clsRpt.ActiveOnly = Me.chkActiveOnly.Checked
			clsRpt.GenerateReport(cmdOutPut)
		Catch ex As SqlClient.SqlException
			SqlError = ex

			frmDisplay = New FWRptShared.frmDisplayError()
			frmDisplay.SQLError = SqlError
			frmDisplay.ShowDialog()
			frmDisplay.Dispose()
		Catch ex As System.Exception
			SysError = ex
			frmDisplay = New FWRptShared.frmDisplayError()
			frmDisplay.SystemError = SysError
			frmDisplay.ShowDialog()
			frmDisplay.Dispose()
		Finally
			' Set the mouse pointer to the regular state  
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub


    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim strTable As String = Space(0)
        Me.SuspendLayout()

        Me.lookFirstCode.Enabled = True
        Me.lookFirstCode.Visible = True
        Me.lookLastCode.Enabled = True
        Me.lookLastCode.Visible = True
        ' Unknown sort orders keep the lookups as they were; Return still needs ResumeLayout to
        ' match SuspendLayout.
        Select Case Me.cmbSortOrder.Text
            Case "BY UNIT ID"
                strTable = "UnitMasterTable"
                Me.lookFirstCode.Width = 100
                Me.lookLastCode.Width = 100
            Case "BY ASSEMBLY CODE"
                strTable = "AssemblyCodeTable"
                ' Wider than the unit ID lookups (300 versus 100).
                Me.lookFirstCode.Width = 300
                Me.lookLastCode.Width = 300
            Case Else
                Me.ResumeLayout()
                Return
        End Select


        ' Lookups are initialized against the chosen table before being seeded with its first and
        ' last codes.
        Me.lookFirstCode.InitializeLookup(SQLConnection, strTable, Me, "NONE")
        Me.lookLastCode.InitializeLookup(SQLConnection, strTable, Me, "NONE")
        Me.lookFirstCode.GetFirstCode()
        Me.lookFirstCode.Enabled = True
        Me.lookLastCode.GetLastCode()
        Me.lookLastCode.Enabled = True
        Me.ResumeLayout()
    End Sub
End Class
