''' <summary>
''' Builds the unit tickler list, ordered by unit code or by repair code. GetReport chooses a file
''' per sort order and a title per sort and level. GetSQLCommand writes a single SELECT into
''' SQLCommand and sets ReportFilterText from ActiveOnly, and FormatSections hides one section when
''' the level is summary.
''' </summary>
Public Class clsUnitTicklerRpts
	Inherits clsStandardReport

    ''' <summary>
    ''' The unit sort's text says unit ID, but its range and ordering use UnitCode.
    ''' </summary>
    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortRepairCode As String = "BY REPAIR CODE"

    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Both levels of a sort order load the same file and differ only in title. An unmatched
    ''' SortOrder leaves ReportName and ReportTitle unchanged.
    ''' </summary>
    Private Sub clsUnitTicklerRpts_GetReport() Handles Me.GetReport

        Select Case SortOrder
            Case sortUnitCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FWC00099.rpt"
                        ReportTitle = "SUMMARY UNIT TICKLER LIST BY UNIT CODE"
                    Case Else
                        ReportName = "FWC00099.rpt"
                        ReportTitle = "DETAILED UNIT TICKLER LIST BY UNIT CODE"
                End Select
            Case sortRepairCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FWC00100.rpt"
                        ReportTitle = "SUMMARY UNIT TICKLER LIST BY REPAIR CODE"
                    Case Else
                        ReportName = "FWC00100.rpt"
                        ReportTitle = "DETAILED UNIT TICKLER LIST BY REPAIR CODE"
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Joins each tickler row to its company, unit and repair code, and limits the rows to the
    ''' company range, with quotes doubled in literals.
    ''' </summary>
    Private Sub clsUnitTicklerRpts_GetSQLCommand() Handles Me.GetSQLCommand

        Dim SQLBuffy As String = Space(0)

        'Build up SELECT clause
        SQLBuffy = "SELECT SystemControlTable.SystemCode, " _
                    & "UnitTicklerTable.UnitTicklerID, " _
                    & "UnitTicklerTable.UnitID, " _
                    & "UnitTicklerTable.RepairID, " _
                    & "UnitTicklerTable.EnteredDate, " _
                    & "UnitTicklerTable.ScheduledDate, " _
                    & "UnitTicklerTable.Notes, " _
                    & "UnitTicklerTable.Odometer, " _
                    & "UnitTicklerTable.HourMeter, " _
                    & "UnitTicklerTable.OtherMeter, " _
                    & "UnitMasterTable.UnitCode, " _
                    & "UnitMasterTable.Active, " _
                    & "RepairCodeTable.RepairCode "

        'Build up FROM clause
        SQLBuffy += "FROM UnitTicklerTable " _
                     & "INNER JOIN SystemControlTable ON UnitTicklerTable.SystemID = SystemControlTable.SystemID " _
                     & "INNER JOIN UnitMasterTable ON UnitTicklerTable.UnitID = UnitMasterTable.UnitID" _
                     & " INNER JOIN RepairCodeTable ON UnitTicklerTable.RepairID = RepairCodeTable.RepairID "

        'Add a WHERE clause to retrieve only selected company
        SQLBuffy += " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

        'Active only bit
        If ActiveOnly = True Then
            ' The filter is on the unit's Active flag. ReportFilterText records whether it was
            ' applied.
            SQLBuffy += " AND  (UnitMasterTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        ' The code range applies to the sort key: UnitCode for the unit sort, RepairCode for the
        ' repair sort. An unmatched SortOrder adds neither a range nor an ORDER BY.
        Select Case SortOrder
            Case sortUnitCode
                SQLBuffy += " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                SQLBuffy += " Order By UnitCode, RepairCode"
            Case sortRepairCode
                SQLBuffy += " AND RepairCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                SQLBuffy += " Order By RepairCode, UnitCode"

        End Select

        SQLCommand = SQLBuffy

    End Sub

    ''' <summary>
    ''' Offers both sorts and both levels and defaults to by unit, summary.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortRepairCode)
        End With
        SortOrder = sortUnitCode

        ' Report Level
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt


        TableName = "UnitTicklerTable"


    End Sub
    ''' <summary>
    ''' Summary level hides section 6 by position. Detail level leaves every section visible.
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
