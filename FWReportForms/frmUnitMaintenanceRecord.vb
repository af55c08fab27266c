''' <summary>
''' Collects report criteria for the unit maintenance record and passes them to a report object in
''' clsRpt, on a form that inherits frmRptStandard. On Load, the report level combo is filled from
''' clsRpt.ReportLevels, the two code lookups are set up against UnitMasterTable, and the dates
''' default from 01/01/1980 to today. When the base form raises PrintReport, the handler copies the
''' connection, company and each criterion into clsRpt, then calls GenerateReport with the output
''' destination.
''' </summary>
Public Class frmUnitMaintenanceRecord
    Inherits frmRptStandard
	''' <summary>
	''' One report object serves every run of the form, so each print overwrites the properties set
	''' by the previous one.
	''' </summary>
	Private clsRpt As New FWReportClass.clsUnitMaintenanceRecord
'Function FormLoad
'PURPOSE: Fills report combo with the appropriate REPORT_LEVEL
'   obtained from the Security File, calls function to obtain codes on
'	lookups
'PARAMETERS: None
'RETURNS: Nothing
'************
	Private Sub frmUnitMaintenanceRecord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strID As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Unit Maintenance Record"

        With cmbReportLevel
            ' Unsorted, the combo keeps the order in which ReportLevels returns the levels.
            .Sorted = False
            For Each strID In clsRpt.ReportLevels
                .Items.Add(strID)
            Next
            ' Setting SelectedIndex to 0 throws if ReportLevels returned no items.
            .SelectedIndex = 0
            .Enabled = True
        End With
		
		lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
		lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
        lookFirstCode.Width = 108
        lookLastCode.Width = 108
		lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()
		
        dFirstDate.Text = "01/01/1980"
        dLastDate.Text = Today.ToShortDateString
		
		chkPageBreak.Checked = False
        Me.ResumeLayout()
		FormMode = FWShared.eFormMode.ReportMode
	End Sub
'SUB: frmUnitMaintenanceRecord_PrintReport
'PARAMETERS: 
'cmdOutPut - new output dest.
'PURPOSE: Executes when the Output Destination changes, because it
'inherits from frmRptStandard
'**********
    Private Sub frmUnitMaintenanceRecord_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor
            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.PageBreak = chkPageBreak.Checked
            clsRpt.GenerateReport(cmdOutPut)
        Catch Excep As System.Data.SqlClient.SqlException
            Dim frmE As New FWShared.frmDisplayError
            frmE.SQLError = Excep
            frmE.ShowDialog()
            frmE.Dispose()
        Catch Excep As Exception
            Dim frmE As New FWShared.frmDisplayError
            frmE.SystemError = Excep
            frmE.ShowDialog()
            frmE.Dispose()
        Finally
            ' The cursor is reset here whether the report finished or an error dialog was shown.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
