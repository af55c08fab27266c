' Produces cost analyses of closed repair orders, grouped by assembly, cost or repair code and
' split by department or unit. The constructor registers three report types, the sort orders and
' two levels, each with a default. GetReport walks report type, then sort order, then level to
' pick one of eighteen report files and a title. GetSQLCommand builds a query filtered by system,
' closed status, a completion-date window and code ranges chosen by the same sort order. The type,
' sort order and level must therefore agree for both handlers to produce a matching file and
' query.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

Public Class clsMaintenanceAnalysisRpts
    Inherits clsStandardReport

#Region "Sort and Report Level Constants"
    ''' <summary>
    ''' TypeReport selects the family of report files in GetReport but does not change the query,
    ''' which branches only on SortOrder.
    ''' </summary>
    Public Const typeAssemblyCode As String = "ASSEMBLY CODE REPORT"
    Public Const typeRepairCode As String = "REPAIR CODE REPORT"
    Public Const typeCostCode As String = "COST CODE REPORT"

    ''' <summary>
    ''' Each sort constant names the primary code that GetSQLCommand ranges with FirstCode and
    ''' LastCode; sortUnitCode instead uses FirstCode2 and LastCode2.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT ID"
    Public Const sortAssemblyCode As String = "ASSEMBLY CODE"
    Public Const sortDepartmentCode As String = "DEPARTMENT CODE"
    Public Const sortCostCode As String = "COST CODE"
    Public Const sortRepairCode As String = "REPAIR CODE"

    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        With colTypeReport
            .Add(typeAssemblyCode)
            .Add(typeRepairCode)
            .Add(typeCostCode)
        End With
        TypeReport = typeAssemblyCode

        ' Assembly, unit and department sort orders are registered here, with assembly as the
        ' default. sortCostCode and sortRepairCode appear only in the Select Case branches of the
        ' two handlers.
        With colSortOrders
            .Add(sortAssemblyCode)
            .Add(sortUnitCode)
            .Add(sortDepartmentCode)
        End With
        SortOrder = sortAssemblyCode

        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        'defines Table Name to be use in report table.location method
        TableName = "ROHeaderTable"
    End Sub
#End Region

    ''' <summary>
    ''' File numbers run in detail/summary pairs: assembly uses FW000254 to FW000259, cost uses
    ''' FW000260 to FW000265, and repair uses FW000266 to FW000271. Each type takes its own code
    ''' sort first, then department, then unit. For example, typeRepairCode with sortUnitCode and
    ''' constSummaryRpt yields FW000271.
    ''' </summary>
    Private Sub clsMaintenanceAnalysisRpts_GetReport() Handles Me.GetReport

        ' None of the nested Select blocks has a Case Else, so an unmatched type, sort order or
        ' level leaves ReportName and ReportTitle as they were.
        Select Case TypeReport

            Case typeAssemblyCode
                Select Case SortOrder
                    Case sortAssemblyCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000254.rpt"
                                ReportTitle = "DETAIL ASSEMBLY COST REPORT BY ASSEMBLY CODE"
                            Case constSummaryRpt
                                ReportName = "FW000255.rpt"
                                ReportTitle = "SUMMARY ASSEMBLY COST REPORT BY ASSEMBLY CODE"
                        End Select
                    Case sortDepartmentCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000256.rpt"
                                ReportTitle = "DETAIL ASSEMBLY COST REPORT BY DEPARTMENT CODE"
                            Case constSummaryRpt
                                ReportName = "FW000257.rpt"
                                ReportTitle = "SUMMARY ASSEMBLY COST REPORT BY DEPARTMENT CODE"
                        End Select
                    Case sortUnitCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000258.rpt"
                                ReportTitle = "DETAIL ASSEMBLY COST REPORT BY UNIT ID"
                            Case constSummaryRpt
                                ReportName = "FW000259.rpt"
                                ReportTitle = "SUMMARY ASSEMBLY COST REPORT BY UNIT ID"
                        End Select
                End Select

            Case typeCostCode
                Select Case SortOrder
                    Case sortCostCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000260.rpt"
                                ReportTitle = "DETAIL COST COST REPORT BY COST CODE"
                            Case constSummaryRpt
                                ReportName = "FW000261.rpt"
                                ReportTitle = "SUMMARY COST COST REPORT BY COST CODE"
                        End Select
                    Case sortDepartmentCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000262.rpt"
                                ReportTitle = "DETAIL COST COST REPORT BY DEPARTMENT CODE"
                            Case constSummaryRpt
                                ReportName = "FW000263.rpt"
                                ReportTitle = "SUMMARY COST COST REPORT BY DEPARTMENT CODE"
                        End Select
                    Case sortUnitCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000264.rpt"
                                ReportTitle = "DETAIL COST COST REPORT BY UNIT ID"
                            Case constSummaryRpt
                                ReportName = "FW000265.rpt"
                                ReportTitle = "SUMMARY COST COST REPORT BY UNIT ID"
                        End Select
                End Select

            Case typeRepairCode
                Select Case SortOrder
                    Case sortRepairCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000266.rpt"
                                ReportTitle = "DETAIL REPAIR COST REPORT BY REPAIR CODE"
                            Case constSummaryRpt
                                ReportName = "FW000267.rpt"
                                ReportTitle = "SUMMARY REPAIR COST REPORT BY REPAIR CODE"
                        End Select
                    Case sortDepartmentCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000268.rpt"
                                ReportTitle = "DETAIL REPAIR COST REPORT BY DEPARTMENT CODE"
                            Case constSummaryRpt
                                ReportName = "FW000269.rpt"
                                ReportTitle = "SUMMARY REPAIR COST REPORT BY DEPARTMENT CODE"
                        End Select
                    Case sortUnitCode
                        Select Case ReportLevel
                            Case constDetailRpt
                                ReportName = "FW000270.rpt"
                                ReportTitle = "DETAIL REPAIR COST REPORT BY UNIT ID"
                            Case constSummaryRpt
                                ReportName = "FW000271.rpt"
                                ReportTitle = "SUMMARY REPAIR COST REPORT BY UNIT ID"
                        End Select
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' RODetailTotal is computed in the query as labor plus parts plus other, so 120 + 45 + 10
    ''' gives 175. All joins are INNER, so a detail row missing any code, department, unit or unit
    ''' status link is excluded.
    ''' </summary>
    Private Sub clsMaintenanceAnalysisRpts_GetSQLCommand() Handles Me.GetSQLCommand

        'Purpose: Assembles Report SQLCommand into query command
        '   created to eliminate copying of query in designer.

        'Declare local working variables.
        Dim strSQLCommand As String

        'First, "Build" the command using a string of our design.

        strSQLCommand = Space(0)

        'Get closed repair order details with their codes and unit data
        strSQLCommand = "SELECT RODetailTable.InsideRepair, RODetailTable.RODetailLabor, RODetailTable.RODetailParts, RODetailTable.RODetailOther, RODetailTable.RODetailLabor + RODetailTable.RODetailParts + RODetailTable.RODetailOther AS RODetailTotal, ROHeaderTable.DateCompleted, ROHeaderTable.ROHeaderID, ROHeaderTable.SystemID, ROHeaderTable.Status, RepairCodeTable.RepairCode, AssemblyCodeTable.AssemblyCode, DepartmentCodeTable.DepartmentCode, CostCodeTable.CostCode, UnitStatusCodeTable.UnitStatusCode, UnitMasterTable.Active, UnitMasterTable.UnitCode " & _
                        "FROM RODetailTable INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID INNER JOIN AssemblyCodeTable ON RODetailTable.AssemblyID = AssemblyCodeTable.AssemblyID INNER JOIN CostCodeTable ON RODetailTable.CostID = CostCodeTable.CostID INNER JOIN DepartmentCodeTable ON ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID "
        ' The system filter comes first so that every following condition can begin with AND.
        strSQLCommand = strSQLCommand & "WHERE (ROHeaderTable.SystemID = " & SystemID.ToString & ") "
        ' Only repair orders whose Status equals 'CLOSED' are counted.
        strSQLCommand = strSQLCommand & " AND (ROHeaderTable.Status = 'CLOSED') "
        ' Dates are written inside quotes as short date strings of the current culture, and the
        ' database parses them. BETWEEN includes both end dates.
        strSQLCommand = strSQLCommand & " AND  (ROHeaderTable.DateCompleted BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') "
        ' Each code sort ranges its own code with FirstCode/LastCode, adds the unit range from
        ' FirstCode2/LastCode2, and orders by that code, then unit, then repair order ID, so units
        ' are grouped within each code. If SortOrder matches no case, the query has neither a code
        ' range nor an ORDER BY.
        Select Case SortOrder
            Case sortAssemblyCode
                ' These are text comparisons. With a unit range of 1 to 5, unit 10 is kept because
                ' "10" sorts between "1" and "5".
                strSQLCommand = strSQLCommand & "AND  AssemblyCodeTable.AssemblyCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
                strSQLCommand = strSQLCommand & "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "
                strSQLCommand = strSQLCommand & "ORDER BY AssemblyCodeTable.AssemblyCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            Case sortDepartmentCode
                ' Department comes from the repair order header, so every detail row of one order
                ' falls under the same department.
                strSQLCommand = strSQLCommand & "AND  DepartmentCodeTable.DepartmentCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
                strSQLCommand = strSQLCommand & "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "
                strSQLCommand = strSQLCommand & "ORDER BY DepartmentCodeTable.DepartmentCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            ' Cost and repair codes come from each detail row, so one repair order can appear
            ' under several codes.
            Case sortCostCode
                strSQLCommand = strSQLCommand & "AND  CostCodeTable.CostCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
                strSQLCommand = strSQLCommand & "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "
                strSQLCommand = strSQLCommand & "ORDER BY CostCodeTable.CostCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            Case sortRepairCode
                strSQLCommand = strSQLCommand & "AND  RepairCodeTable.RepairCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
                strSQLCommand = strSQLCommand & "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "
                strSQLCommand = strSQLCommand & "ORDER BY RepairCodeTable.RepairCode, UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"

            ' Unit sort ignores FirstCode and LastCode entirely and filters only on the second
            ' range.
            Case sortUnitCode
                strSQLCommand = strSQLCommand & "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "' "
                ' Ordering on unit, then repair order ID, keeps each order's detail rows adjacent
                ' within its unit.
                strSQLCommand = strSQLCommand & "ORDER BY UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID;"
        End Select
        'Finally, set the SQLCommand property for the RecordClerk to use.
        SQLCommand = strSQLCommand

        'Set Report Filter Text from the date range
        ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
    End Sub

End Class
