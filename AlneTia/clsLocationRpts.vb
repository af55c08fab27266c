' Lists location codes at summary or detail level for a company range and a location code range,
' optionally active only. The constructor registers the one sort choice and both levels. GetReport
' maps the level to a report file, and GetSQLCommand builds the query together with the printed
' filter description.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Public Class clsLocationRpts
	Inherits clsStandardReport
	
	Private Const constSortLocation As String = "BY LOCATION CODE"
	Private Const constSummaryRpt As String = "SUMMARY REPORT"
	Private Const constDetailRpt As String = "DETAIL REPORT"
	
	Public Sub New()
        MyBase.New()

        With colSortOrders
            .Add(constSortLocation)
        End With
        Filter = constSortLocation
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt
        TableName = "LocationCodeTable"
    End Sub
    Private Sub clsLocationRpts_GetReport() Handles MyBase.GetReport
        ' Any level other than the two constants falls back to the summary report file and title.
        Select Case ReportLevel
            Case Is = constSummaryRpt
                ReportName = "FWC00008.rpt"
                ReportTitle = "SUMMARY LOCATION LIST"
            Case Is = constDetailRpt
                ReportName = "FWC00009.rpt"
                ReportTitle = "DETAIL LOCATION LIST "
            Case Else
                ReportName = "FWC00008.rpt"
                ReportTitle = "SUMMARY LOCATION LIST"
        End Select
    End Sub
	
	
	Private Sub clsLocationRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
		Dim strSQL As String
        strSQL = Space(0)
		
        strSQL = "SELECT " & "LocationCodeTable.*, " & "SystemControlTable.SystemCode " & "FROM LocationCodeTable " & "INNER JOIN SystemControlTable ON LocationCodeTable.SystemID = SystemControlTable.SystemID " & "WHERE " & "(SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

        ' ReportFilterText starts from the ActiveOnly choice here and is extended with the code
        ' range below, so the order of these assignments matters.
        If ActiveOnly Then
            strSQL = strSQL & " AND  " & "(Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        strSQL = strSQL & " AND " & "(LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "

        strSQL = strSQL & "Order By LocationCode"

        ' The filter text uses the raw range values without apostrophe doubling because it is
        ' printed, not executed, e.g. "ACTIVE ONLY - LOCATION CODE BETWEEN A AND Z".
        ReportFilterText = ReportFilterText & " - LOCATION CODE BETWEEN " & FirstCode & " AND " & LastCode
		
		SQLCommand = strSQL
    End Sub
End Class
