Option Strict Off
Option Explicit On

Public Class clsUnitRecurringChargeRpts
	Inherits clsStandardReport
	
	Public Const sortUnitCode As String = "BY UNIT ID"
	Public Const sortCostCode As String = "BY COST CODE"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"
	
	''' <summary>
	''' A SortOrder outside the two constants leaves ReportName and ReportTitle as they were.
	''' </summary>
	Private Sub clsUnitRecurringChargeRpts_GetReport() Handles MyBase.GetReport
        'This event is raised by the super class before the report paints. 
        'The report name and title is set here based on the user selection.

        Select Case SortOrder
            Case clsUnitRecurringChargeRpts.sortUnitCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ' Both levels load this file. Only the title and FormatSections tell them
                        ' apart.
                        ReportName = "FW000097.rpt"
                        ReportTitle = "SUMMARY UNIT RECURRING CHARGE LIST BY UNIT CODE"
                    Case Else
                        ReportName = "FW000097.rpt"
                        ReportTitle = "DETAILED UNIT RECURRING CHARGE LIST BY UNIT CODE"
                End Select
            Case clsUnitRecurringChargeRpts.sortCostCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FW000098.rpt"
                        ReportTitle = "SUMMARY UNIT RECURRING CHARGE LIST BY COST CODE"
                    Case Else
                        ReportName = "FW000098.rpt"
                        ReportTitle = "DETAILED UNIT RECURRING CHARGE LIST BY COST CODE"
                End Select
        End Select
	End Sub
	
	Private Sub clsUnitRecurringChargeRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        'This event is raised by the super class before the report paints. 
        'The sql statement is set here based on the user selection.
        Dim strSql As String = Space(0)

        strSql = "SELECT UnitRecurringChargeTable.SystemID, UnitRecurringChargeTable.UnitRecurringChargeID, UnitRecurringChargeTable.UnitID, UnitRecurringChargeTable.CostID, UnitRecurringChargeTable.StartDate, UnitRecurringChargeTable.StopDate, UnitRecurringChargeTable.Description, UnitRecurringChargeTable.Amount, UnitMasterTable.UnitCode, UnitMasterTable.Active, CostCodeTable.CostCode " & _
                 "FROM UnitRecurringChargeTable " & _
                 "INNER JOIN UnitMasterTable ON UnitRecurringChargeTable.UnitID = UnitMasterTable.UnitID " & _
                 "INNER JOIN CostCodeTable ON UnitRecurringChargeTable.CostID = CostCodeTable.CostID "

        ' SystemID goes in without quotes, so it has to be numeric.
        strSql = strSql & " WHERE (UnitRecurringChargeTable.SystemID = " & SystemID & ") "

        If ActiveOnly Then
            strSql = strSql & " AND (UnitMasterTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        ' A SortOrder outside the two constants adds no code range and no ORDER BY.
        Select Case SortOrder
            Case clsUnitRecurringChargeRpts.sortUnitCode
                ' Doubling each quote keeps a code such as O'NEIL inside the SQL literal. BETWEEN
                ' is inclusive, so FirstCode "A" and LastCode "C" keep "A" and "C" but drop "C1".
                strSql = strSql & " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "

                ' The filtered code sorts first and the other code breaks ties.
                strSql = strSql & " Order By UnitCode, CostCode"
            Case clsUnitRecurringChargeRpts.sortCostCode
                strSql = strSql & " AND CostCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "

                strSql = strSql & " Order By CostCode, UnitCode"
        End Select

        SQLCommand = strSql
	End Sub
	
	Public Sub New()
        MyBase.New()
        'Set the available SortOrders.
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortCostCode)
        End With
        ' The default has to be one of the values added above.
        SortOrder = sortUnitCode

        'Set the available ReportLevels.
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ' The default has to be one of the levels added above.
        ReportLevel = constSummaryRpt

        TableName = "UnitRecurringChargeTable"
    End Sub
	
	Private Sub clsUnitRecurringChargeRpts_FormatSections() Handles MyBase.FormatSections
		'This event is raised by the super class before the report paints. 
		'Customization of the sections that are visible for the selected report is done here.
		
		If ReportLevel = clsUnitRecurringChargeRpts.constSummaryRpt Then
			' Summary and detail use the same .rpt file. The summary differs only because section
			' 5 is suppressed here.
			crReport.Sections(5).Suppress = True
		End If
		
	End Sub
End Class
