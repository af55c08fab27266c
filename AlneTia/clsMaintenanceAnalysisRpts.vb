' Produces repair order cost analyses grouped by assembly, cost or repair code, each sortable by
' its own code, by department or by unit, at summary or detail level. GetReport walks a
' three-level choice of TypeReport, SortOrder and ReportLevel to one of eighteen report files.
' GetSQLCommand returns one row per repair order detail line from closed repair orders completed
' within the date range, narrowed by code ranges that depend on SortOrder. The constructor
' registers the choice lists and defaults, and ReportFilterText describes only the date range.
Option Strict Off
Option Explicit On

Public Class clsMaintenanceAnalysisRpts
    Inherits clsStandardReport
	
	''' <summary>
	''' TypeReport values choose which family of report files GetReport uses; GetSQLCommand never
	''' reads TypeReport, so the query is the same for all three.
	''' </summary>
	Public Const typeAssemblyCode As String = "ASSEMBLY CODE REPORT"
	Public Const typeRepairCode As String = "REPAIR CODE REPORT"
    Public Const typeCostCode As String = "COST CODE REPORT"
	
	''' <summary>
	''' SortOrder values decide which code column FirstCode and LastCode filter and which column
	''' follows the company code in the ordering.
	''' </summary>
	Public Const sortUnitCode As String = "UNIT ID"
	Public Const sortAssemblyCode As String = "ASSEMBLY CODE"
    Public Const sortDepartmentCode As String = "DEPARTMENT CODE"
    Public Const sortCostCode As String = "COST CODE"
    Public Const sortRepairCode As String = "REPAIR CODE"

	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Example: TypeReport typeRepairCode, SortOrder sortDepartmentCode and ReportLevel
    ''' constSummaryRpt lead to FWC00269.rpt. A combination with no matching branch, such as an
    ''' assembly code report sorted by repair code, sets nothing, so ReportName and ReportTitle keep
    ''' whatever values they already held.
    ''' </summary>
    Private Sub clsMaintenanceAnalysisRpts_GetReport() Handles MyBase.GetReport
        Select Case TypeReport
            Case Is = typeAssemblyCode
                Select Case SortOrder
                    Case Is = sortAssemblyCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00254.rpt"
                                ReportTitle = "DETAIL ASSEMBLY COST REPORT BY ASSEMBLY CODE"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00255.rpt"
                                ReportTitle = "SUMMARY ASSEMBLY COST REPORT BY ASSEMBLY CODE"
                        End Select
                    Case Is = sortDepartmentCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00256.rpt"
                                ReportTitle = "DETAIL ASSEMBLY COST REPORT BY DEPARTMENT CODE"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00257.rpt"
                                ReportTitle = "SUMMARY ASSEMBLY COST REPORT BY DEPARTMENT CODE"
                        End Select
                    Case Is = sortUnitCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00258.rpt"
                                ReportTitle = "DETAIL ASSEMBLY COST REPORT BY UNIT ID"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00259.rpt"
                                ReportTitle = "SUMMARY ASSEMBLY COST REPORT BY UNIT ID"
                        End Select
                End Select
            ' The cost code family has branches for cost code, department and unit sorts; an
            ' assembly or repair code sort matches none of them here.
            Case Is = typeCostCode
                Select Case SortOrder
                    Case Is = sortCostCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00260.rpt"
                                ReportTitle = "DETAIL COST COST REPORT BY COST CODE"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00261.rpt"
                                ReportTitle = "SUMMARY COST COST REPORT BY COST CODE"
                        End Select
                    Case Is = sortDepartmentCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00262.rpt"
                                ReportTitle = "DETAIL COST COST REPORT BY DEPARTMENT CODE"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00263.rpt"
                                ReportTitle = "SUMMARY COST COST REPORT BY DEPARTMENT CODE"
                        End Select
                    Case Is = sortUnitCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00264.rpt"
                                ReportTitle = "DETAIL COST COST REPORT BY UNIT ID"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00265.rpt"
                                ReportTitle = "SUMMARY COST COST REPORT BY UNIT ID"
                        End Select
                End Select
            ' The repair code family has branches for repair code, department and unit sorts; an
            ' assembly or cost code sort matches none of them here.
            Case Is = typeRepairCode
                Select Case SortOrder
                    Case Is = sortRepairCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00266.rpt"
                                ReportTitle = "DETAIL REPAIR COST REPORT BY REPAIR CODE"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00267.rpt"
                                ReportTitle = "SUMMARY REPAIR COST REPORT BY REPAIR CODE"
                        End Select
                    Case Is = sortDepartmentCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00268.rpt"
                                ReportTitle = "DETAIL REPAIR COST REPORT BY DEPARTMENT CODE"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00269.rpt"
                                ReportTitle = "SUMMARY REPAIR COST REPORT BY DEPARTMENT CODE"
                        End Select
                    Case Is = sortUnitCode
                        Select Case ReportLevel
                            Case Is = constDetailRpt
                                ReportName = "FWC00270.rpt"
                                ReportTitle = "DETAIL REPAIR COST REPORT BY UNIT ID"
                            Case Is = constSummaryRpt
                                ReportName = "FWC00271.rpt"
                                ReportTitle = "SUMMARY REPAIR COST REPORT BY UNIT ID"
                        End Select
                End Select
        End Select
    End Sub

    Private Sub clsMaintenanceAnalysisRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        Dim strSQL As String
        strSQL = Space(0)

        ' RODetailTotal adds labor, parts and other per detail line, e.g. 50 + 30 + 20 = 100;
        ' under standard SQL, a NULL in any of the three makes the total NULL. Every join is
        ' inner, so a detail line lacking a repair, assembly, cost, department, unit or unit
        ' status row is left out.
        strSQL = "SELECT " & _
                 "RODetailTable.InsideRepair, " & _
                 "RODetailTable.RODetailLabor, " & _
                 "RODetailTable.RODetailParts, " & _
                 "RODetailTable.RODetailOther, " & _
                 "RODetailTable.RODetailLabor + RODetailTable.RODetailParts + RODetailTable.RODetailOther AS RODetailTotal, " & _
                 "ROHeaderTable.DateCompleted, " & _
                 "ROHeaderTable.ROHeaderID, " & _
                 "SystemControlTable.SystemCode, " & _
                 "ROHeaderTable.Status, " & _
                 "RepairCodeTable.RepairCode, " & _
                 "AssemblyCodeTable.AssemblyCode, " & _
                 "DepartmentCodeTable.DepartmentCode, " & _
                 "CostCodeTable.CostCode, " & _
                 "UnitStatusCodeTable.UnitStatusCode, " & _
                 "UnitMasterTable.Active, " & _
                 "UnitMasterTable.UnitCode " & _
                "FROM RODetailTable " & _
                "INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                "INNER JOIN SystemControlTable ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID " & _
                "INNER JOIN AssemblyCodeTable ON RODetailTable.AssemblyID = AssemblyCodeTable.AssemblyID " & _
                "INNER JOIN CostCodeTable ON RODetailTable.CostID = CostCodeTable.CostID " & _
                "INNER JOIN DepartmentCodeTable ON ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID "

        strSQL = strSQL & "WHERE (SystemControlTable.SystemCode BETWEEN '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
        ' Only repair orders whose Status is exactly CLOSED are counted, whatever the date range.
        strSQL = strSQL & " AND (ROHeaderTable.Status = 'CLOSED') "
        ' Dates are written with ToShortDateString, so the literal follows the current culture's
        ' short date pattern and depends on the database reading it the same way. BETWEEN makes
        ' both bounds inclusive.
        strSQL = strSQL & " AND  (ROHeaderTable.DateCompleted BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') "

        ' Each code sort filters FirstCode to LastCode on its own column and FirstCode2 to
        ' LastCode2 on unit code. It then orders by company, that code, unit code and repair order
        ' number, so rows arrive grouped in the order the report file groups them. A SortOrder
        ' matching none of the cases adds no code filter and no ORDER BY.
        Select Case SortOrder
            Case Is = sortAssemblyCode
                ' Both ranges are quoted text with apostrophes doubled. The unit code range
                ' narrows every code sort too, so listing all units needs FirstCode2 and LastCode2
                ' to span every unit code.
                strSQL = strSQL & "AND  AssemblyCodeTable.AssemblyCode BETWEEN '" & _
                        Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "

                strSQL = strSQL & "AND  UnitMasterTable.UnitCode BETWEEN '" & _
                        Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "

                strSQL = strSQL & "ORDER BY SystemControlTable.SystemCode, AssemblyCodeTable.AssemblyCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            Case Is = sortDepartmentCode
                strSQL = strSQL & "AND  DepartmentCodeTable.DepartmentCode BETWEEN '" & _
                     Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "

                strSQL = strSQL & "AND  UnitMasterTable.UnitCode BETWEEN '" & _
                        Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "

                strSQL = strSQL & "ORDER BY SystemControlTable.SystemCode, DepartmentCodeTable.DepartmentCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            Case Is = sortCostCode
                strSQL = strSQL & "AND  CostCodeTable.CostCode BETWEEN '" & _
                    Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "

                strSQL = strSQL & "AND  UnitMasterTable.UnitCode BETWEEN '" & _
                        Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "

                strSQL = strSQL & "ORDER BY SystemControlTable.SystemCode, CostCodeTable.CostCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            Case Is = sortRepairCode
                strSQL = strSQL & "AND  RepairCodeTable.RepairCode BETWEEN '" & _
                    Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "

                strSQL = strSQL & "AND  UnitMasterTable.UnitCode BETWEEN '" & _
                        Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "

                strSQL = strSQL & "ORDER BY SystemControlTable.SystemCode, RepairCodeTable.RepairCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            ' The unit sort ignores FirstCode and LastCode and filters only on the second range.
            Case Is = sortUnitCode
                strSQL = strSQL & "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "
                strSQL = strSQL & "ORDER BY SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"
        End Select

        SQLCommand = strSQL
        ' Set after the query is built; only the dates are described here, not the code ranges.
        ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
    End Sub

    Public Sub New()
        MyBase.New()

        With colTypeReport
            .Add(typeAssemblyCode)
            .Add(typeRepairCode)
            .Add(typeCostCode)
        End With
        ' With the defaults below, an assembly code report sorted by assembly code at summary
        ' level, GetReport resolves to FWC00255.rpt.
        TypeReport = typeAssemblyCode

        With colSortOrders
            .Add(sortAssemblyCode)
            .Add(sortUnitCode)
            .Add(sortDepartmentCode)
        End With
        SortOrder = sortAssemblyCode

        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With			'   Summary report is selected as the default
        ReportLevel = constSummaryRpt

        ' TableName names the repair order header table, although the query reads from the detail
        ' table joined to it.
        TableName = "ROHeaderTable"
    End Sub

End Class
