''' <summary>
''' Builds the unit recurring charge list, ordered by unit code or by cost code. GetReport picks the
''' report file from the sort order alone and the title from sort and level. GetSQLCommand builds a
''' single SELECT into SQLCommand and sets ReportFilterText from ActiveOnly, and FormatSections
''' hides one section for summary output.
''' </summary>
Public Class clsUnitRecurringChargeRpts
	Inherits clsStandardReport

    ''' <summary>
    ''' The unit sort's text says unit ID, but its range test and ordering use UnitCode.
    ''' </summary>
    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortCostCode As String = "BY COST CODE"

    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Summary and detail share one file per sort order and differ only in title. An unmatched
    ''' SortOrder leaves ReportName and ReportTitle unchanged.
    ''' </summary>
    Private Sub clsUnitRecurringChargeRpts_GetReport() Handles Me.GetReport

        Select Case SortOrder
            Case sortUnitCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FWC00097.rpt"
                        ReportTitle = "SUMMARY UNIT RECURRING CHARGE LIST BY UNIT CODE"
                    Case Else
                        ReportName = "FWC00097.rpt"
                        ReportTitle = "DETAILED UNIT RECURRING CHARGE LIST BY UNIT CODE"
                End Select
            Case sortCostCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FWC00098.rpt"
                        ReportTitle = "SUMMARY UNIT RECURRING CHARGE LIST BY COST CODE"
                    Case Else
                        ReportName = "FWC00098.rpt"
                        ReportTitle = "DETAILED UNIT RECURRING CHARGE LIST BY COST CODE"
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Joins each charge to its company, unit and cost code, and limits the rows to the company
    ''' range, with quotes doubled inside literals.
    ''' </summary>
    Private Sub clsUnitRecurringChargeRpts_GetSQLCommand() Handles Me.GetSQLCommand

        Dim SQLBuffy As String = Space(0)

        'Build up SELECT clause
        SQLBuffy = "SELECT SystemControlTable.SystemCode, " _
                    & "UnitRecurringChargeTable.UnitRecurringChargeID, " _
                    & "UnitRecurringChargeTable.UnitID, " _
                    & "UnitRecurringChargeTable.CostID, " _
                    & "UnitRecurringChargeTable.StartDate, " _
                    & "UnitRecurringChargeTable.StopDate, " _
                    & "UnitRecurringChargeTable.Description, " _
                    & "UnitRecurringChargeTable.Amount, " _
                    & "UnitMasterTable.UnitCode, " _
                    & "UnitMasterTable.Active, " _
                    & "CostCodeTable.CostCode "


        'Build up FROM clause
        SQLBuffy += "FROM UnitRecurringChargeTable " _
                    & "INNER JOIN SystemControlTable ON UnitRecurringChargeTable.SystemID = SystemControlTable.SystemID " _
                    & "INNER JOIN UnitMasterTable ON UnitRecurringChargeTable.UnitID = UnitMasterTable.UnitID " _
                    & "INNER JOIN CostCodeTable ON UnitRecurringChargeTable.CostID = CostCodeTable.CostID "


        'Add a WHERE  clause to retrieve only selected company
        SQLBuffy += " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

        'Active only bit
        If ActiveOnly = True Then
            ' ActiveOnly tests the unit's own Active flag. ReportFilterText records which choice
            ' was applied.
            SQLBuffy += " AND (UnitMasterTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        ' FirstCode and LastCode bound whichever code the sort uses. An unmatched SortOrder adds
        ' no range and no ORDER BY.
        Select Case SortOrder
            Case sortUnitCode
                SQLBuffy += " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                SQLBuffy += " Order By UnitCode, CostCode"
            Case sortCostCode
                SQLBuffy += " AND CostCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                SQLBuffy += " Order By CostCode, UnitCode"
        End Select

        SQLCommand = SQLBuffy

    End Sub
	''' <summary>
	''' Offers both sort orders and both levels and defaults to by unit, summary.
	''' </summary>
	Public Sub New()

		MyBase.New()

		With colSortOrders
            .Add(sortUnitCode)
            .Add(sortCostCode)
		End With
        SortOrder = sortUnitCode

        ' Report Level
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt


        TableName = "UnitRecurringChargeTable"


	End Sub
    ''' <summary>
    ''' Section 6 is a position in the loaded report, so it must match both report files this class
    ''' can load.
    ''' </summary>
    Private Sub clsUnitMasterRpts_FormatSections() Handles Me.FormatSections

        Select Case ReportLevel
            Case constSummaryRpt
                With crReport.Sections(6)
                    .Suppress = True
                End With
            Case Else
        End Select

    End Sub


End Class
