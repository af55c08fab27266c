' Lets the user pick a purchase-order report type, then rebuilds the sort-order and filter lists
' and enables the date range to suit that report. Choosing a sort order points the first and last
' range lookups at the table for that key and fills them with its lowest and highest codes. When
' the base form raises PrintReport, the current selections are copied onto the shared report
' object, which produces the report. Any SQL or other error is shown in an error dialog. Load must
' fill the report list before it sets SelectedIndex, because that selection starts the chain of
' handlers that builds the lists and lookups.
#Region " Imports "

Imports System.Data.SqlClient

#End Region

Public Class frmPurchaseOrderReports : Inherits frmRptStandard

	''' <summary>
	''' One report object lives as long as the form, so IncludeDescription set here keeps its value
	''' across prints until the checkbox is clicked again.
	''' </summary>
	Dim clsRpt As New FWReportClass.clsPurchaseOrderRpts

	Private Sub chkIncludeDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
		If Me.chkIncludeDescription.Checked = True Then
			clsRpt.IncludeDescription = True
		Else
			clsRpt.IncludeDescription = False
		End If
	End Sub

	''' <summary>
	''' Both lists are cleared so each report shows only its own keys. Turning off Sorted keeps the
	''' order items are added in, so index 0 is the first key added. Dates start disabled, and only
	''' the cases that re-enable them use a range.
	''' </summary>
	Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
		cmbSortOrder.Items.Clear()
		cmbSortOrder.Sorted = False
		cmbFilter.Items.Clear()
		cmbFilter.Sorted = False

		dFirstDate.Enabled = False
		dLastDate.Enabled = False

		Select Case cmbSelectReport.Text
			Case Is = "PURCHASE ORDER REPORT"

				With cmbSortOrder.Items
					.Add("TRANSACTION #")
					.Add("PO NUMBER")
					.Add("LOCATION CODE")
					.Add("VENDOR CODE")
				End With

                With cmbFilter
                    .Sorted = False
                    With .Items
                        .Add("ISSUED")
                        .Add("OPEN")
                        .Add("CLOSED")
                        .Add("NO FILTER")
                    End With
                    .SelectedIndex = 0
                    .Enabled = True
                    .Text = "ISSUED"
                End With

                cmbFilter.Enabled = True
                dFirstDate.Enabled = True
                dLastDate.Enabled = True

			Case Is = "PRINT INVENTORY RECEIPT REPORT"

				With cmbSortOrder.Items
					.Add("RECEIPT #")
					.Add("PO NUMBER")
					.Add("LOCATION CODE")
					.Add("VENDOR CODE")
				End With

                With cmbFilter
                    .Sorted = False
                    With .Items
                        .Add("OPEN")
                        .Add("POSTED")
                        .Add("NO FILTER")
                    End With
                    .SelectedIndex = 0
                    .Enabled = True
                    ' SelectedIndex 0 picks "OPEN", but setting Text afterwards makes "NO FILTER"
                    ' the value that PrintReport reads.
                    .Text = "NO FILTER"
                End With

				dFirstDate.Enabled = True
				dLastDate.Enabled = True

			Case Is = "LOW STOCK REPORT"

				With cmbSortOrder.Items
					.Add("LOCATION CODE")
					.Add("VENDOR CODE")
				End With

                With cmbFilter
                    .Sorted = False
                    With .Items
                        .Add("ISSUED")
                        .Add("OPEN")
                        .Add("CLOSED")
                        .Add("NO FILTER")
                    End With
                    .SelectedIndex = 0
                    ' The filter is locked here, yet its text "ISSUED" is still passed as the
                    ' filter when printing.
                    .Enabled = False
                    .Text = "ISSUED"
                End With

			Case Is = "PRINT PURCHASE ORDERS"

				With cmbSortOrder.Items
					.Add("TRANSACTION #")
					.Add("PO NUMBER")
				End With

                cmbFilter.Enabled = True

                With cmbFilter
                    .Sorted = False
                    With .Items
                        .Add("ISSUED")
                        .Add("OPEN")
                        .Add("CLOSED")
                        .Add("NO FILTER")
                    End With
                    .SelectedIndex = 0
                    .Enabled = True
                    .Text = "ISSUED"
                End With

                dFirstDate.Enabled = True
                dLastDate.Enabled = True

		End Select

		' Each case adds at least one key, so index 0 exists. Setting it raises
		' SelectedIndexChanged, which runs SetLookups for the first key.
		cmbSortOrder.SelectedIndex = 0

	End Sub

	Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged

		SetLookups()

	End Sub

	Private Sub frmPurchaseOrderReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Dim strReport As String = Space(0)

		Me.SuspendLayout()

		Text = "Purchase Order Reports"

		With cmbSelectReport
			.Sorted = False
			For Each strReport In clsRpt.TypeReports
				.Items.Add(strReport)
			Next
			' Selecting index 0 raises SelectedValueChanged, which builds the lists. Setting Text
			' next runs the chain again for "PRINT PURCHASE ORDERS" when that name is one of the
			' items.
			.SelectedIndex = 0
			.Enabled = True
			.Text = "PRINT PURCHASE ORDERS"
		End With

		' The fixed early start date and today's date together give a range wide enough to include
		' every record.
		dFirstDate.Text = "01/01/1980"
		dFirstDate.Enabled = True
		dLastDate.Text = Today.ToShortDateString
		dLastDate.Enabled = True
		chkIncludeDescription.Checked = False

		FormMode = FWShared.eFormMode.ReportMode
		Me.ResumeLayout()
	End Sub

	''' <summary>
	''' cmdOutPut is passed unchanged to GenerateReport.
	''' </summary>
	Private Sub frmPurchaseOrderReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport

		Try
			Me.Cursor = Cursors.WaitCursor

			' Every property is reassigned on each print, so the report always uses the form's
			' current selections, connection and range codes.
			clsRpt.SystemID = SystemID
			clsRpt.Company = Company
			clsRpt.SQLConnection = SQLConnection
			clsRpt.FormName = Me.Name
			clsRpt.Filter = cmbFilter.Text
			clsRpt.TypeReport = cmbSelectReport.Text
			clsRpt.FirstCode = lookFirst.Text
			clsRpt.LastCode = lookLast.Text
			clsRpt.FirstDate = dFirstDate.DateValue
			clsRpt.LastDate = dLastDate.DateValue
			clsRpt.SortOrder = cmbSortOrder.Text

			clsRpt.GenerateReport(cmdOutPut)

		Catch ex As SqlException
			Dim setError As New FWShared.frmDisplayError
			setError.SQLError = ex
			setError.ShowDialog()
			setError.Dispose()
		Catch ex As Exception
			Dim setError As New FWShared.frmDisplayError
			setError.SystemError = ex
			setError.ShowDialog()
			setError.Dispose()
		Finally
			' Runs on success and on error, so the wait cursor is always cleared.
			Me.Cursor = Cursors.Default
		End Try

	End Sub

	''' <summary>
	''' Each case sets up both lookups with the same table and key. The first lookup then takes the
	''' lowest code and the last takes the highest, so by default the range covers everything. A
	''' sort text that matches no case leaves the lookups as they were.
	''' </summary>
	Private Sub SetLookups()
		Select Case cmbSortOrder.Text
			Case Is = "PO NUMBER"

				' PO numbers come from the receipt header table for the receipt report and from
				' the PO header table for every other report.
				If cmbSelectReport.Text = "PRINT INVENTORY RECEIPT REPORT" Then
					lookFirst.InitializeLookup(SQLConnection, "ReceivePOHeaderTable", Me, SecurityID, SystemID, "PO NUMBER")
					lookFirst.GetFirstCode()
					lookLast.InitializeLookup(SQLConnection, "ReceivePOHeaderTable", Me, SecurityID, SystemID, "PO NUMBER")
					lookLast.GetLastCode()
				Else
					lookFirst.InitializeLookup(SQLConnection, "POHeaderTable", Me, SecurityID, SystemID, "PO NUMBER")
					lookFirst.GetFirstCode()
					lookLast.InitializeLookup(SQLConnection, "POHeaderTable", Me, SecurityID, SystemID, "PO NUMBER")
					lookLast.GetLastCode()
				End If

			Case Is = "TRANSACTION #"
				lookFirst.InitializeLookup(SQLConnection, "POHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
				lookFirst.GetFirstCode()
				lookLast.InitializeLookup(SQLConnection, "POHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
				lookLast.GetLastCode()
			Case Is = "RECEIPT #"
				lookFirst.InitializeLookup(SQLConnection, "ReceivePOHeaderTable", Me, SecurityID, SystemID, "RECEIPT #")
				lookFirst.GetFirstCode()
				lookLast.InitializeLookup(SQLConnection, "ReceivePOHeaderTable", Me, SecurityID, SystemID, "RECEIPT #")
				lookLast.GetLastCode()
			Case Is = "LOCATION CODE"
				' Code tables use "NONE" as the key argument, while header tables use the sort
				' key's name.
				lookFirst.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
				lookFirst.GetFirstCode()
				lookLast.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
				lookLast.GetLastCode()
			Case Is = "VENDOR CODE"
				lookFirst.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
				lookFirst.GetFirstCode()
				lookLast.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
				lookLast.GetLastCode()
			Case Is = "PART CODE"
				lookFirst.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
				lookFirst.GetFirstCode()
				lookLast.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
				lookLast.GetLastCode()
		End Select


	End Sub

End Class
