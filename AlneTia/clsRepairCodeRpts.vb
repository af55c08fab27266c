' Picks the report layout and builds the SQL for a repair code list, driven by SortOrder (repair,
' cost or assembly code) and ReportLevel (summary or detail). The constructor registers the
' choices and defaults, and GetReport maps them to a file and title. GetSQLCommand filters by
' active status and by the code range for the sort, and FormatSections hides a section at summary
' level.
Option Strict Off
Option Explicit On
Imports CRAXDRT
Imports FWRptShared
Imports ObnoZa

Public Class clsRepairCodeRpts
	Inherits clsStandardReport


	Public Const sortRepairCode As String = "REPAIR CODE"
	Public Const sortCost As String = "COST CODE"
	Public Const sortAssembly As String = "ASSEMBLY CODE"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"

	Public Sub New()
		MyBase.New()

		colSortOrders.Add(sortRepairCode)
		colSortOrders.Add(sortCost)
		colSortOrders.Add(sortAssembly)
		SortOrder = sortRepairCode
		colReportLevels.Add(constSummaryRpt)
		colReportLevels.Add(constDetailRpt)
		ReportLevel = constSummaryRpt
		TableName = "RepairCodeTable"

	End Sub
	''' <summary>
	''' Each sort order uses the same .rpt file at both levels, so only the title and
	''' FormatSections' suppression at summary level set the two apart. An unknown level falls back
	''' to the summary repair-code report, while an unknown sort within a known level leaves name
	''' and title unchanged.
	''' </summary>
	Private Sub clsRepairRpts_GetReport() Handles MyBase.GetReport
		Dim tmpReportLevel As String
		Dim tmpSortOrder As String
		tmpReportLevel = ReportLevel
		Select Case tmpReportLevel
			Case constSummaryRpt
				tmpSortOrder = SortOrder
				Select Case tmpSortOrder

					Case sortRepairCode
						ReportName = "FWC00018.rpt"
						ReportTitle = "SUMMARY REPAIR CODE LIST BY REPAIR CODE "
					Case sortCost
						ReportName = "FWC00019.rpt"
						ReportTitle = "SUMMARY REPAIR CODE LIST BY COST CODE "

					Case sortAssembly
						ReportName = "FWC00020.rpt"
						ReportTitle = "SUMMARY REPAIR CODE LIST BY ASSEMBLY CODE "

				End Select

			Case constDetailRpt
				tmpSortOrder = SortOrder
				Select Case tmpSortOrder

					Case sortRepairCode
						ReportName = "FWC00018.rpt"
						ReportTitle = "DETAIL REPAIR CODE LIST BY REPAIR CODE "
					Case sortCost
						ReportName = "FWC00019.rpt"
						ReportTitle = "DETAIL REPAIR CODE LIST BY COST CODE "

					Case sortAssembly
						ReportName = "FWC00020.rpt"
						ReportTitle = "DETAIL REPAIR CODE LIST BY ASSEMBLY CODE "

				End Select
			Case Else
				ReportName = "FWC00018.rpt"
				ReportTitle = "SUMMARY REPAIR CODE LIST BY REPAIR CODE "
		End Select
	End Sub
	Private Sub clsRepairRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
		Dim tempSpacer As String
		Dim tempSQL As String
		Dim tmpSortOrder As String

		tempSpacer = Space(0)
		tempSQL = "SELECT RepairCodeTable.RepairID, RepairCodeTable.RepairCode, RepairCodeTable.Active, RepairCodeTable.CostID, RepairCodeTable.AssemblyID, RepairCodeTable.TireProcedure, RepairCodeTable.StandardTime, RepairCodeTable.Notes, AssemblyCodeTable.AssemblyCode, CostCodeTable.CostCode " & "FROM RepairCodeTable INNER JOIN CostCodeTable ON RepairCodeTable.CostID = CostCodeTable.CostID INNER JOIN AssemblyCodeTable ON RepairCodeTable.AssemblyID = AssemblyCodeTable.AssemblyID "

		' The optional active filter ends with AND, which the range condition appended by the sort
		' case completes, giving roughly "WHERE RepairCodeTable.Active = 1 AND RepairCode Between
		' 'A' and 'M' Order by RepairCode".
		tempSQL = tempSQL & " WHERE  "
		If ActiveOnly Then
			tempSQL = tempSQL & " RepairCodeTable.Active = 1  AND "
			' ReportFilterText is set only here, and is cleared when ActiveOnly is off.
			ReportFilterText = "ACTIVE ONLY"
		Else
			ReportFilterText = ""
		End If

		tmpSortOrder = SortOrder
		Select Case tmpSortOrder
			Case sortRepairCode
				' FirstCode and LastCode are compared as text, with quotes doubled, against the
				' column that matches the sort. The cost and assembly sorts add RepairCode as a
				' tie-breaker in the ORDER BY.
				tempSQL = tempSQL & " RepairCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				tempSQL = tempSQL & "Order by RepairCode"
			Case sortCost
				tempSQL = tempSQL & " CostCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				tempSQL = tempSQL & "Order by CostCode, RepairCode"
			Case sortAssembly
				tempSQL = tempSQL & " AssemblyCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				tempSQL = tempSQL & "Order by AssemblyCode, RepairCode"
		End Select
		SQLCommand = tempSQL

	End Sub
	Private Sub clsPartRpts_FormatSections() Handles MyBase.FormatSections
		' Sections(6) is hidden only at summary level; the detail level leaves every section
		' visible.
		If ReportLevel = constSummaryRpt Then
			With crReport.Sections(6)
				.Suppress = True
			End With
		End If
	End Sub
End Class
