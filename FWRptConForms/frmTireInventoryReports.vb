' Tire inventory report options are collected on this form and handed to a report object that
' builds the chosen report. On load, the report-type, level and filter combos are filled from
' lists on that object. Picking index 0 fires the type handler, which refills the sort-order list.
' Its own index change then re-points the code-range lookups at the matching table. When printing,
' every selection is copied onto the report object, and any failure is shown in an error dialog.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmTireInventoryReports
    Inherits frmRptStandard
	
	''' <summary>
	''' One report object lives for the whole form, so each print overwrites the settings left from
	''' the previous run.
	''' </summary>
	Dim clsRpt As New AlneTia.clsTireInventoryRpts
	
	
	Private Sub cmbTypeReport_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTypeReport.SelectedIndexChanged
        
		' clear the cmbSortOrder combobox
        cmbSortOrder.Items.Clear()
		
        ' Only the flat and retread reports take a date range, so the date pickers are enabled for
        ' those two and disabled for the others.
        Select Case cmbTypeReport.Text
            Case "TIRE INVENTORY REPORT"
                dFirstDate.Enabled = False
                dLastDate.Enabled = False
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("TIRE ID")
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
            Case "TIRE FLAT REPORT"
                dFirstDate.Enabled = True
                dLastDate.Enabled = True
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("TIRE ID")
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
            ' Retread reports can only be sorted by tire ID.
            Case "TIRE RETREAD REPORT"
                dFirstDate.Enabled = True
                dLastDate.Enabled = True
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("TIRE ID")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
            ' Cost analysis is grouped by definition code, so that is its only sort order.
            Case "TIRE COST ANALYSIS REPORT"
                dFirstDate.Enabled = False
                dLastDate.Enabled = False
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("DEFINITION CODE")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
        End Select

    End Sub

	
	''' <summary>
	''' The code-range lookups search whichever table matches the sort order. Definition codes get
	''' wider boxes, 209 against 109.
	''' </summary>
	Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSortOrder.SelectedValueChanged
		
		Me.SuspendLayout()
		
        Select Case cmbSortOrder.Text
            Case "TIRE ID"
                lookFirstCode.InitializeLookup(SQLConnection, "TireInventoryTable", Me, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "TireInventoryTable", Me, "NONE")
                lookFirstCode.Width = 109
                lookLastCode.Width = 109
            Case "UNIT ID"
                lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, "NONE")
                lookFirstCode.Width = 109
                lookLastCode.Width = 109
            Case "DEFINITION CODE"
                lookFirstCode.InitializeLookup(SQLConnection, "TireDefinitionCodeTable", Me, "NONE")
                lookLastCode.InitializeLookup(SQLConnection, "TireDefinitionCodeTable", Me, "NONE")
                lookFirstCode.Width = 209
                lookLastCode.Width = 209
        End Select

        ' The range is reset to the new table's first and last codes, so switching sort order
        ' never leaves codes from the old table in place.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()

        Me.ResumeLayout()

    End Sub

    Private Sub frmTireInventoryReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		Dim strLine As String = Space(0)
		
		Me.SuspendLayout()
		
		Me.Text = "Tire Inventory Reports"
		
		'FILL TYPEREPORT COMBO BOX
		With cmbTypeReport
			.Sorted = False
			For Each strLine In clsRpt.TypeReports
				.Items.Add(strLine)
			Next 
			
			' Choosing the first entry raises SelectedIndexChanged, which fills the sort-order
			' list and, through it, the code lookups.
			.SelectedIndex = 0
			.Enabled = True
		End With
		
		'FILL REPORT LEVEL COMBO BOX
		With cmbReportLevel
			.Sorted = False
			For Each strLine In clsRpt.ReportLevels
				.Items.Add(strLine)
			Next 
			
			.SelectedIndex = 0
			.Enabled = True
		End With
		
		'FILL FILTER COMBO BOX
		With cmbFilter
			.Sorted = False
			For Each strLine In clsRpt.Filters
				.Items.Add(strLine)
			Next 
			
			.SelectedIndex = 0
			.Enabled = True
		End With

        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()

        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

		
		' The default dates run from a fixed early date to today.
		dFirstDate.Text = "01/01/1980"
		dLastDate.Text = Today.ToShortDateString
		
		' This runs after the type handler, so the dates start disabled whatever the first report
		' type is.
		dFirstDate.Enabled = False
		dLastDate.Enabled = False
		
		Me.ResumeLayout()
		
	End Sub
	
	''' <summary>
	''' This handles the inherited PrintReport event, and cmdOutPut is passed unchanged to the
	''' report object.
	''' </summary>
	Private Sub frmTireInventoryReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
		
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
			
			clsRpt.TypeReport = cmbTypeReport.Text
			clsRpt.ReportLevel = cmbReportLevel.Text
			clsRpt.SortOrder = cmbSortOrder.Text
			clsRpt.Filter = cmbFilter.Text
			
			clsRpt.GenerateReport(cmdOutPut)
			
		Catch eX As SqlException
            Dim frmDE As New FWRptShared.frmDisplayError
			frmDE.SQLError = eX
			frmDE.ShowDialog()
			' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
			frmDE.Dispose()
			
		Catch eX As Exception
            Dim frmDE As New FWRptShared.frmDisplayError
			frmDE.SystemError = eX
			frmDE.ShowDialog()
			frmDE.Dispose()
			
		Finally
			Me.Cursor = Cursors.Default
		End Try
		
	End Sub
	
End Class
