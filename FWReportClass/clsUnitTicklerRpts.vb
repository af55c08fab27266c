' Defines a report over unit tickler records for one system, joining each record to its unit and
' its repair code. Handlers for events raised by the base report class do three jobs. They pick
' the report file and title from SortOrder and ReportLevel. They build the SQL text from SystemID,
' ActiveOnly and the FirstCode to LastCode range. They hide section 5 on summaries. The sort order
' decides both which code the range applies to and the order of the rows.
Option Strict Off
Option Explicit On

Imports CRAXDRT
Imports System.Data.SqlClient

Public Class clsUnitTicklerRpts
    Inherits clsStandardReport

    'SortOrder Settings
    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortRepairCode As String = "BY REPAIR CODE"


    'Report Level Settings
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"


    ''' <summary>
    ''' Both levels of a sort order share one report file, and only the title differs; the summary
    ''' look comes from FormatSections. A SortOrder that matches neither constant leaves ReportName
    ''' and ReportTitle as they were.
    ''' </summary>
    Private Sub clsUnitTicklerRpts_GetReport() Handles Me.GetReport

        Select Case SortOrder
            Case sortUnitCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FW000099.rpt"
                        ReportTitle = "SUMMARY UNIT TICKLER LIST BY UNIT CODE"

                    Case Else
                        ReportName = "FW000099.rpt"
                        ReportTitle = "DETAILED UNIT TICKLER LIST BY UNIT CODE"
                End Select
            Case sortRepairCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FW000100.rpt"
                        ReportTitle = "SUMMARY UNIT TICKLER LIST BY REPAIR CODE"

                    Case Else
                        ReportName = "FW000100.rpt"
                        ReportTitle = "DETAILED UNIT TICKLER LIST BY REPAIR CODE"
                End Select

        End Select


    End Sub

    Private Sub clsUnitTicklerRpts_GetSQLCommand() Handles Me.GetSQLCommand


        Dim sSQL As String

        sSQL = Space(0)
        sSQL = "SELECT UnitTicklerTable.SystemID, UnitTicklerTable.UnitTicklerID, UnitTicklerTable.UnitID, UnitTicklerTable.RepairID, UnitTicklerTable.EnteredDate, " & _
                         "UnitTicklerTable.ScheduledDate, UnitTicklerTable.Notes, UnitTicklerTable.Odometer, UnitTicklerTable.HourMeter, UnitTicklerTable.OtherMeter, UnitMasterTable.UnitCode, " & _
                         "UnitMasterTable.Active, RepairCodeTable.RepairCode " & _
                         "FROM UnitTicklerTable INNER JOIN UnitMasterTable ON UnitTicklerTable.UnitID = UnitMasterTable.UnitID " & _
                         "INNER JOIN RepairCodeTable ON UnitTicklerTable.RepairID = RepairCodeTable.RepairID "

        ' SystemID is joined into the text unquoted, so it is read as a number.
        sSQL = sSQL & " WHERE (UnitTicklerTable.SystemID = " & SystemID & ") "

        If ActiveOnly = True Then
            sSQL = sSQL & " AND  (UnitMasterTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        Select Case SortOrder
            Case sortUnitCode
                ' Between includes both ends and compares as text, so a FirstCode of A and a
                ' LastCode of M keep M but drop M100, which sorts after M.
                sSQL = sSQL & " AND UnitCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                sSQL = sSQL & " Order By UnitCode, RepairCode"
            Case sortRepairCode
                sSQL = sSQL & " AND RepairCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                sSQL = sSQL & " Order By RepairCode, UnitCode"

        End Select
        SQLCommand = sSQL

    End Sub

    ''' <summary>
    ''' Doubles each apostrophe, so a code such as O'NEIL stays inside its quoted literal as
    ''' O''NEIL.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function


    ''' <summary>
    ''' The strings added here are the constants the Select Case blocks test, so a sort order or
    ''' level chosen from these lists matches a branch; the defaults give a summary sorted by unit
    ''' code.
    ''' </summary>
    Sub New()
        MyBase.New()
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortRepairCode)
        End With
        SortOrder = sortUnitCode

        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        TableName = "UnitTicklerTable"
    End Sub
    Private Sub clsUnitTicklerRpts_FormatSections() Handles Me.FormatSections
        Dim mySection As Section

        If Me.ReportLevel = constSummaryRpt Then
            mySection = Me.crReport.Sections(5)
            mySection.Suppress = True
        End If

    End Sub

End Class
