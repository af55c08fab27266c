''' <summary>
''' Collects warranty-report criteria on a form and passes them to a clsUnitWarrantyRpts object that
''' generates the report. On load, the form fills the company lookups, sets the day, mile and hour
''' fields to zero, and lists the report types and sort orders. Changing the sort order rebinds the
''' code lookups to the table that matches it. When PrintReport is raised, every control value is
''' copied onto the report object before GenerateReport runs, and errors are shown in an error
''' dialog.
''' </summary>
Public Class frmUnitWarrantyReports
	Inherits frmRptStandard

	''' <summary>
	''' This object is held for the form's lifetime, and its TypeReport and SortOrder values seed
	''' the combo boxes on load.
	''' </summary>
	Private clsRpt As New AlneTia.clsUnitWarrantyRpts

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim strTableName As String = Space(0)

		Me.SuspendLayout()

		' Only the two listed sort orders map to a lookup table; any other text leaves the code
		' lookups bound as before, and layout is resumed before the early exit so the suspend and
		' resume calls stay paired.
		Select Case cmbSortOrder.Text

			Case "BY UNIT ID"
				strTableName = "UnitMasterTable"

			Case "BY CLASS CODE"
				strTableName = "ClassCodeTable"

			Case Else
				Me.ResumeLayout()
				Exit Sub

		End Select

		' Both lookups are bound to the same table, and then GetFirstCode and GetLastCode set the
		' two ends of the range.
		lookFirstCode.InitializeLookup(SQLConnection, strTableName, Me, "NONE")
		lookLastCode.InitializeLookup(SQLConnection, strTableName, Me, "NONE")

		lookFirstCode.GetFirstCode()
		lookFirstCode.Enabled = True

		lookLastCode.GetLastCode()
		lookLastCode.Enabled = True

		Me.ResumeLayout()

	End Sub
	Private Sub frmUnitWarrantyReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSortOrder As String = Space(0)

		Me.SuspendLayout()

		Me.Text = "Unit Warranty Reports"

		lookFirstCode.Enabled = True
		lookLastCode.Enabled = True

		lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookFirstCompany.GetFirstCode()
		lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
		lookLastCompany.GetLastCode()

        numDays.TypeNumber = FWRptShared.eTypeNumber.eInteger
        numDays.Text = "0"

        numMiles.TypeNumber = FWRptShared.eTypeNumber.eInteger
        numMiles.Text = "0"

        numHours.TypeNumber = FWRptShared.eTypeNumber.eInteger
        numHours.Text = "0"

        With cmbSelectReport
            .Sorted = False
            .Items.Add("STANDARD WARRANTY EXPIRATION REPORT")
            .Items.Add("EXTENDED WARRANTY EXPIRATION REPORT")
            .SelectedIndex = 0
            .Enabled = True
            ' Text is set after SelectedIndex = 0, so the report object's TypeReport value takes
            ' precedence over the first item.
            .Text = clsRpt.TypeReport
        End With

        With cmbSortOrder
            .Sorted = False
            For Each strSortOrder In clsRpt.SortOrders
                .Items.Add(strSortOrder)
            Next strSortOrder
            ' Selecting index 0 raises SelectedValueChanged, which binds the code lookups before
            ' Text is set to the stored SortOrder.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

		Me.ResumeLayout()

    End Sub
	Private Sub frmUnitWarrantyReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport


		Try

			Me.Cursor = Cursors.WaitCursor

			' All criteria are copied onto the report object at each print, so GenerateReport sees
			' the controls' current values.
			clsRpt.Company = Company
			clsRpt.SQLConnection = SQLConnection
			clsRpt.FormName = Name

			clsRpt.FirstCompany = lookFirstCompany.Text
			clsRpt.LastCompany = lookLastCompany.Text

			clsRpt.FirstCode = lookFirstCode.Text
			clsRpt.LastCode = lookLastCode.Text

			clsRpt.Days = CType(numDays.Value, Integer)
			clsRpt.Hours = CType(numHours.Value, Integer)
			clsRpt.Miles = CType(numMiles.Value, Integer)

			clsRpt.SortOrder = cmbSortOrder.Text
			clsRpt.TypeReport = cmbSelectReport.Text

			clsRpt.GenerateReport(cmdOutPut)

		Catch SQLExcept As SqlClient.SqlException

			' SQL errors go to the dialog's SQLError property, while other exceptions use
			' SystemError.
			With New FWRptShared.frmDisplayError
				.SQLError = SQLExcept
				.ShowDialog()
			End With

		Catch except As Exception

			With New FWRptShared.frmDisplayError
				.SystemError = except
				.ShowDialog()
			End With

		Finally

			' This runs after both success and failure, so the wait cursor is always cleared.
			Me.Cursor = Cursors.Default

		End Try

	End Sub
End Class 'frmUnitWarrantyReports
