' Collects company, unit code and date ranges plus a report level, then passes them to a report
' object that produces the unit maintenance record. Load fills the level list from the report
' object and sets default ranges. PrintReport, raised by the base form, copies the current control
' values into that object and calls GenerateReport with the chosen output.
Option Strict Off
Option Explicit On
Imports AlneTia
Public Class frmUnitMaintenanceRecord
	Inherits FWRptConForms.frmRptStandard
  ''' <summary>
  ''' One report object serves the form's lifetime, and each print overwrites its settings before
  ''' generating.
  ''' </summary>
  Dim clsRpt As New clsUnitMaintenanceRecord
	
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
	End Sub
#End Region
	
	Private Sub frmUnitMaintenanceRecord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim tReportLevel As String
    tReportLevel = Space(0)

		Me.SuspendLayout()
		Me.Text = "Unit Maintenance Record"

		With cmbReportLevel
			.Sorted = False
      For Each tReportLevel In clsRpt.ReportLevels
        .Items.Add(tReportLevel)
      Next
			' ReportLevels must yield at least one entry, since index 0 on an empty list throws.
			.SelectedIndex = 0
			.Enabled = True
		End With
    ' Each lookup is initialized before its first or last code is fetched, so every range defaults
    ' to the full table span.
    lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
    lookFirstCompany.GetFirstCode()
    lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
    lookLastCompany.GetLastCode()
    lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
    lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
    lookFirstCode.Width = 108
		lookLastCode.Width = 108
    lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()
    dFirstDate.Text = "01/01/1980"
    dLastDate.Text = Today.ToShortDateString
		Me.ResumeLayout()

  End Sub

  Private Sub frmUnitMaintenanceRecord_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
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
      clsRpt.ReportLevel = cmbReportLevel.Text
      clsRpt.GenerateReport(cmdOutPut)
    Catch ex As System.Data.SqlClient.SqlException
      Dim DisplayError As New FWRptShared.frmDisplayError
      DisplayError.SQLError = ex
      DisplayError.ShowDialog()
      DisplayError.Dispose()
    Catch ex As Exception
      Dim DisplayError As New FWRptShared.frmDisplayError
      DisplayError.SystemError = ex
      DisplayError.ShowDialog()
      DisplayError.Dispose()
    Finally
      ' Restores the cursor whether generation succeeded or threw.
      Me.Cursor = Cursors.Default
    End Try
  End Sub

End Class
