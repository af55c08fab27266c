' Builds the unit maintenance report from ROHeaderTable orders and their RODetailTable lines for
' each unit, at a totals, summary or detail level. The constructor registers the three levels,
' with totals as the default. GetReport maps the level to a report file and title. GetSQLCommand
' builds one query and its date parameters for all three levels, and FormatSections can force a
' page break.
Option Strict Off
Option Explicit On
Imports FWReportClass.clsStandardReport
Public Class clsUnitMaintenanceRecord
	Inherits clsStandardReport
	''' <summary>
	''' Only report levels are registered; no sort orders or report types are added, so the level is
	''' the only choice GetReport reads.
	''' </summary>
	Sub New()
		MyBase.New()
		ColReportLevels.Add(constTotalsRpt)
		ColReportLevels.Add(constSummaryRpt)
		ColReportLevels.Add(constDetailRpt)

		ReportLevel = constTotalsRpt
		TableName = "ROHeaderTable"
	End Sub

	Private Sub clsUnitMaintenanceRecord_GetReport() Handles Me.GetReport
		' Each level has its own file; a level other than the three constants leaves ReportName
		' and ReportTitle unchanged.
		Select Case ReportLevel
			Case constDetailRpt
				ReportName = "FW000281.rpt"
				ReportTitle = "DETAIL UNIT MAINTENANCE RECORD"
			Case constSummaryRpt
				ReportName = "FW000282.rpt"
				ReportTitle = "SUMMARY UNIT MAINTENANCE RECORD"
			Case constTotalsRpt
				ReportName = "FW000283.rpt"
				ReportTitle = "TOTALS UNIT MAINTENANCE RECORD"
		End Select
	End Sub

	Public Const constTotalsRpt As String = "TOTALS REPORT"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"
	Private Sub clsUnitMaintenanceRecord_GetSQLCommand() Handles Me.GetSQLCommand

		Dim strSQL As String = Space(0)

		' Every join is INNER, so a unit with no match in any joined code table, and a header with
		' no detail lines, drop out entirely. Each row is one detail line, with the header's
		' ROTotal repeated on each of its lines. The detail sum is aliased RODetailTable, the same
		' name as the table.
		strSQL = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitCode, " & "UnitMasterTable.Active, " & "UnitMasterTable.CompanyOwned, " & "UnitMasterTable.VINNumber, " & "UnitStatusCodeTable.UnitStatusCode, " & "ModelCodeTable.ModelCode, " & "UnitMasterTable.ModelYear, " & "ManufacturerCodeTable.ManufacturerCode, " & "DepartmentCodeTable.DepartmentCode, " & "LocationCodeTable.LocationCode, " & "ClassCodeTable.ClassCode, " & "PMGroupCodeTable.PMGroupCode, " & "EmployeeMasterTable.EmployeeCode, " & "TaxCodeTable.TaxCode, " & "CustomerCodeTable.CustomerCode, " & "UnitMasterTable.LastOdometer, " & "UnitMasterTable.LastHourMeter, " & "UnitMasterTable.LastFuelMeter, " & "UnitMasterTable.LastOtherMeter, " & "ROHeaderTable.ROHeaderID, " & "ROHeaderTable.DateScheduled, " & "ROHeaderTable.DateCompleted, " & "ROHeaderTable.Status, " & "ROHeaderTable.ROLabor, " & "ROHeaderTable.ROParts, " & "ROHeaderTable.ROOther, " & "ROHeaderTable.ROLabor + ROHeaderTable.ROParts + ROHeaderTable.ROOther AS ROTotal, " & "ROHeaderTable.HourMeter, " & "ROHeaderTable.Odometer, " & "ROHeaderTable.OtherMeter, " & "RODetailTable.RODetailLabor, " & "RODetailTable.RODetailParts, " & "RODetailTable.RODetailOther, " & "RODetailTable.RODetailLabor + RODetailTable.RODetailParts + RODetailTable.RODetailOther AS RODetailTable, " & "RepairCodeTable.RepairCode, " & "AssemblyCodeTable.AssemblyCode, " & "CostCodeTable.CostCode " & "FROM UnitMasterTable INNER JOIN " & "CustomerCodeTable ON UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID INNER JOIN " & "DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN " & "EmployeeMasterTable ON UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN " & "ManufacturerCodeTable ON UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID INNER JOIN " & "ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID INNER JOIN " & "ROHeaderTable ON UnitMasterTable.UnitID = ROHeaderTable.UnitID INNER JOIN " & "RODetailTable ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID INNER JOIN " & "RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID INNER JOIN " & "AssemblyCodeTable ON RODetailTable.AssemblyID = AssemblyCodeTable.AssemblyID INNER JOIN " & "CostCodeTable ON RODetailTable.CostID = CostCodeTable.CostID INNER JOIN " & "UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN " & "LocationCodeTable ON UnitMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & "ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID INNER JOIN " & "PMGroupCodeTable ON UnitMasterTable.PMGroupID = PMGroupCodeTable.PMGroupID INNER JOIN " & "TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID "

		'WHERE FILTER
		strSQL = strSQL & "WHERE (UnitMasterTable.SystemID  = " & CStr(SystemID) & ") "
		' Between makes the unit code range inclusive at both ends, and doubling single quotes
		' keeps a code such as O'NEIL inside its literal as 'O''NEIL'.
		strSQL = strSQL & "AND (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "

		' Open and suspended orders are always included. The completion-date range applies
		' only to orders in other states, and takes in the whole of the last day.
		strSQL = strSQL & "AND ((ROHeaderTable.Status = 'OPEN' OR ROHeaderTable.Status = 'SUSPENDED') OR (ROHeaderTable.DateCompleted >= @FirstDate AND ROHeaderTable.DateCompleted < @LastDate)) "

		' Ordering by header ID keeps each detail line of one order together under its unit; the
		' order of lines within an order is left to the database.
		strSQL = strSQL & "ORDER BY UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID "

		SQLCommand = strSQL
		SQLParameters.Add(New SqlClient.SqlParameter("@FirstDate", FirstDate))
		' AddDays(1) keeps any time part of LastDate: a LastDate of day 10 at midnight gives a
		' bound of day 11 at midnight, while day 10 at noon would give day 11 at noon.
		SQLParameters.Add(New SqlClient.SqlParameter("@LastDate", LastDate.AddDays(1)))
		' The caption shows the dates as chosen, not the shifted upper bound passed as @LastDate.
		ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
	End Sub

	Private Sub clsUnitMaintenanceRecord_FormatSections() Handles Me.FormatSections
		Dim r As CRAXDRT.Section

		' Section 10 gets NewPageAfter only when PageBreak is set; otherwise the section is left
		' as loaded.
		If Me.PageBreak Then
			r = crReport.Sections(10)
			r.NewPageAfter = True
		End If
	End Sub
End Class
