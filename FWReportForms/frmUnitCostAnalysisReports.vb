' Gathers a unit cost analysis report request and hands it to a report object that produces the
' output. The user picks a report type, a report level, a sort order, a code range and two dates.
' Picking a type refills the level and sort lists, and picking a level refills the sort list
' again. Picking a sort order binds both code lookups to the matching master table. On print,
' every selection is copied onto the shared report object before GenerateReport runs, and any
' error is shown in an error dialog.
#Region "Imports Statements"

Imports System.Data.SqlClient
Imports System.Resources
Imports Microsoft.VisualBasic
Imports FWControls.modFWPublicCode

#End Region

Partial Public Class frmUnitCostAnalysisReports

	''' <summary>
	''' Builds the designer controls only; the list contents are filled later, in the Load handler.
	''' </summary>
	Public Sub New()
		MyBase.New()

		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' One report object serves the whole form: Load reads its list of report types, and
    ''' PrintReport passes it the selections.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsUnitCostAnalysisRpts


	''' <summary>
	''' Binds both lookups to the table that matches the chosen sort key, then preloads the first
	''' and last codes so the default range spans the whole table.
	''' </summary>
	Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        Dim strText As String

		' Every exit path resumes layout, including the early exit for an unknown sort key.
		Me.SuspendLayout()

		strText = CType(cmbSortOrder, _
									  System.Windows.Forms.ComboBox).Text

		Select Case strText

            Case "UNIT ID"

                lookFirstCode.InitializeLookup(sqlConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(sqlConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")

            Case "DEPARTMENT CODE"

                lookFirstCode.InitializeLookup(sqlConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(sqlConnection, "DepartmentCodeTable", Me, SecurityID, SystemID, "NONE")


            Case "LOCATION CODE"

                lookFirstCode.InitializeLookup(sqlConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(sqlConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")

            Case "MODEL CODE"

                lookFirstCode.InitializeLookup(sqlConnection, "ModelCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(sqlConnection, "ModelCodeTable", Me, SecurityID, SystemID, "NONE")

            Case "CUSTOMER CODE"

                lookFirstCode.InitializeLookup(sqlConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(sqlConnection, "CustomerCodeTable", Me, SecurityID, SystemID, "NONE")

            ' Text that is not listed, such as the empty text left while the list is cleared and
            ' refilled, leaves both lookups as they were.
            Case Else
                Me.ResumeLayout()
                Exit Sub
		End Select

		' Runs only after a table has been bound; the first lookup takes the table's first code
		' and the second takes its last code.
		lookFirstCode.GetFirstCode()
		lookLastCode.GetLastCode()

		Me.ResumeLayout()

	End Sub


	''' <summary>
	''' Cost-per reports offer five sort keys and three levels. Meter and down-time reports offer
	''' only UNIT ID and SUMMARY REPORT. Any other type leaves both lists empty.
	''' </summary>
	Private Sub cmbTypeReport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedIndexChanged

		CType(cmbSortOrder, _
				System.Windows.Forms.ComboBox).Items.Clear()

		CType(cmbReportLevel, _
				System.Windows.Forms.ComboBox).Items.Clear()

		Select Case CType(cmbTypeReport, _
						System.Windows.Forms.ComboBox).Text

			Case "COST PER MILE REPORT", "COST PER HOUR REPORT", "COST PER OTHER METER REPORT"
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("UNIT ID")
                    .Items.Add("DEPARTMENT CODE")
                    .Items.Add("LOCATION CODE")
                    .Items.Add("MODEL CODE")
                    .Items.Add("CUSTOMER CODE")
                    ' Setting the index raises the sort-order handler, which rebinds the lookups
                    ' to the unit table.
                    .SelectedIndex = 0
                End With

                With cmbReportLevel
                    .Sorted = False
                    .Items.Add("TOTALS REPORT")
                    .Items.Add("SUMMARY REPORT")
                    .Items.Add("DETAIL REPORT")
                    ' Selecting a level raises the level handler, which clears and rebuilds the
                    ' sort list for this type.
                    .SelectedIndex = 0
                    .Enabled = True
                End With

            Case "ODOMETER REPORT", "HOUR METER REPORT", "OTHER METER REPORT", "UNIT DOWN TIME REPORT"
                With cmbSortOrder
                    .Sorted = False
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                End With

                With cmbReportLevel
                    .Sorted = False
                    .Items.Add("SUMMARY REPORT")
                    .SelectedIndex = 0
                    .Enabled = True
                End With
		End Select

	End Sub


	''' <summary>
	''' Only the TOTALS level of a cost-per report can sort by department, location, model or
	''' customer. Its summary and detail levels, and every meter or down-time report, sort by UNIT
	''' ID alone.
	''' </summary>
	Private Sub cmbReportLevel_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReportLevel.SelectedValueChanged

		CType(cmbSortOrder, _
				System.Windows.Forms.ComboBox).Items.Clear()

		Dim strTypeReport As String
		Dim strReportLevel As String

		strTypeReport = CType(cmbTypeReport, _
							  System.Windows.Forms.ComboBox).Text

        If strTypeReport = "COST PER MILE REPORT" OrElse strTypeReport = "COST PER HOUR REPORT" OrElse strTypeReport = "COST PER OTHER METER REPORT" Then
            strReportLevel = CType(cmbReportLevel, _
                                   System.Windows.Forms.ComboBox).Text

            If strReportLevel = "TOTALS REPORT" Then
                With cmbSortOrder
                    .Sorted = False

                    .Items.Add("UNIT ID")
                    .Items.Add("DEPARTMENT CODE")
                    .Items.Add("LOCATION CODE")
                    .Items.Add("MODEL CODE")
                    .Items.Add("CUSTOMER CODE")


                    .SelectedIndex = 0
                End With
            Else

                With cmbSortOrder
                    .Sorted = False

                    .Items.Add("UNIT ID")

                    .SelectedIndex = 0
                End With
            End If


        ElseIf strTypeReport = "ODOMETER REPORT" OrElse strTypeReport = "HOUR METER REPORT" OrElse strTypeReport = "OTHER METER REPORT" OrElse strTypeReport = "UNIT DOWN TIME REPORT" Then


            With cmbSortOrder
                .Sorted = False

                .Items.Add("UNIT ID")


                .SelectedIndex = 0
            End With

        End If


	End Sub

	Private Sub frmUnitCostAnalysisReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Dim report As String = Space(0)

		Me.SuspendLayout()

        Me.Text = "Unit Cost Analysis Reports"

		With cmbTypeReport
			.Sorted = False

			' Sorting is off, so the types appear in the order the report class supplies.
			For Each report In clsRpt.TypeReports
				.Items.Add(report)
			Next

			' Choosing the first type raises the type handler, which fills the level and sort
			' lists in turn.
			.SelectedIndex = 0
			.Enabled = True
		End With

        ' The month is not zero-padded, so for July the text is "7/01/" followed by the year. The
        ' second field is always January 1 of the current year.
        dFirstDayMonth.Text = CType(Today.Month, String) & "/01/" & CType(Today.Year, String)
        dFirstDayYear.Text = "01/01/" & CType(Today.Year, String)


		Me.ResumeLayout()

		' Report mode is set only after all controls hold their defaults.
		FormMode = FWShared.eFormMode.ReportMode

	End Sub

    ''' <summary>
    ''' Copies every current selection onto the report object, then generates output to the target
    ''' named by cmdOutPut.
    ''' </summary>
    Private Sub frmUnitCostAnalysisReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport

		Try

			Me.Cursor = Cursors.WaitCursor

            clsRpt.SystemID = Me.SystemID
			clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
			clsRpt.LastCode = lookLastCode.Text
            clsRpt.FirstDate = dFirstDayMonth.DateValue
            clsRpt.LastDate = dFirstDayYear.DateValue
			clsRpt.TypeReport = CType(cmbTypeReport, _
										System.Windows.Forms.ComboBox).Text
			clsRpt.SortOrder = CType(cmbSortOrder, _
										System.Windows.Forms.ComboBox).Text
			clsRpt.ReportLevel = CType(cmbReportLevel, _
										System.Windows.Forms.ComboBox).Text

			clsRpt.GenerateReport(cmdOutPut)

		Catch SqlEx As SqlException

			' SQL failures reach the dialog through its SQL-specific property; all other
			' exceptions use SystemError below.
			Dim frmErr As New FWShared.frmDisplayError
			frmErr.SQLError = SqlEx
			frmErr.ShowDialog()
			frmErr.Dispose()

		Catch Ex As Exception

			Dim frmErr As New FWShared.frmDisplayError
			frmErr.SystemError = Ex
			frmErr.ShowDialog()
			frmErr.Dispose()

		Finally

			' Resetting in Finally restores the cursor after a successful report and after either
			' kind of error.
			Me.Cursor = Cursors.Default

		End Try

    End Sub

End Class
