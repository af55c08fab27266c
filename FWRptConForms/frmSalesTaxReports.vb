Imports System.Data.SqlClient
Partial Public Class frmSalesTaxReports
	'-----------------------------------------------------
	' PURPOSE: RTClassify and export sales tax information
	' DATE:		01/01/01
	'-----------------------------------------------------
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call
	End Sub

	Private clsRpt As New AlneTia.clsSalesTaxRpts

    Private Sub frmSalesTaxReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------
        ' PURPOSE: Sets up the combo boxes
        '
        ' DATE: 01/01/01
        '----------------------------------------------------
		Dim s As String = Space(0)
		Me.SuspendLayout()
		Me.Text = "Sales Tax Reports"
		'set up the report level
		With cmbReportLevel
			' Overrides the designer's Sorted = True so the levels keep the order of
			' clsRpt.ReportLevels, and index 0 is that list's first entry.
			.Sorted = False
			For Each s In clsRpt.ReportLevels

				.Items.Add(s)
			Next
			' Needs at least one report level; with an empty list this index is out of range.
			.SelectedIndex = 0
			.Enabled = True
		End With
		' Set up the company controls
		lookFirstCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
		lookFirstCompany.GetFirstCode()
		lookLastCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
		lookLastCompany.GetLastCode()
		' set up the code controls
		lookFirstCode.InitializeLookup(Me.SQLConnection, "TaxCodeTable", Me, "NONE")
		lookLastCode.InitializeLookup(Me.SQLConnection, "TaxCodeTable", Me, "NONE")
		lookFirstCode.Width = 208
		lookLastCode.Width = 208
		lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()
		' set up the dates
		dFirstDate.Text = "01/01/1980"
		dLastDate.Text = Today.ToShortDateString
		Me.ResumeLayout()

	End Sub

	Private Sub frmSalesTaxReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
		' PURPOSE: generates report using clsStandardReport object
		' PARAMETERS: pass a string to tell which report button was pushed
		'   such as Print, View, Export, Print Setup
		'
		' DATE: 01/18/2001
		'-------------------------------------------------------
		Try
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			'pass arguments for report generation
			With clsRpt
				' clsRpt lives as long as the form, so every input is reassigned before each run.
				.Company = Me.Company
				.SQLConnection = Me.SQLConnection
				.FormName = Me.Name
				.FirstCompany = lookFirstCompany.Text
				.LastCompany = lookLastCompany.Text
				.FirstCode = lookFirstCode.Text
				.LastCode = lookLastCode.Text
				.FirstDate = dFirstDate.DateValue
				.LastDate = dLastDate.DateValue
				.ReportLevel = cmbReportLevel.Text

				.GenerateReport(cmdOutPut)
			End With

		Catch ex As SqlException
			Dim sqlerr As New FWRptShared.frmDisplayError
			sqlerr.SQLError = ex
			sqlerr.ShowDialog()
			sqlerr.Dispose()
		Catch ex As System.Exception
			Dim syserr As New FWRptShared.frmDisplayError
			syserr.SystemError = ex
			syserr.ShowDialog()
			syserr.Dispose()
		Finally
			' Runs after the error dialog closes, so the wait cursor is cleared on every path.
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

	End Sub


End Class
