#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

''' <summary>
''' Lists location codes at summary or detail level, optionally limited to active codes, within
''' a location code range.
''' </summary>
Public Class clsLocationRpts
    Inherits clsStandardReport

#Region "Sort and Report Level Constants"
    Private Const constSortLocation As String = "BY LOCATION CODE"
    Private Const constSummaryRpt As String = "SUMMARY REPORT"
    Private Const constDetailRpt As String = "DETAIL REPORT"
#End Region

#Region "Constructor"
    Public Sub New()

        MyBase.New()

        'Sets the sort order and the default
        With colSortOrders
            .Add(constSortLocation)
        End With
        'Sets the filter and the default
        Filter = constSortLocation

        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        'Defines Table Name to be use in report table location method
        TableName = "LocationCodeTable"

    End Sub
#End Region

    Private Sub clsLocationRpts_GetReport() Handles Me.GetReport

        'Depending on the ReportLevel set the report and title
        Select Case ReportLevel
            Case constSummaryRpt
                ReportName = "FW000008.rpt"
                ReportTitle = "SUMMARY LOCATION LIST"
            Case constDetailRpt
                ReportName = "FW000009.rpt"
                ReportTitle = "DETAIL LOCATION LIST "
            ' Any level other than detail falls back to the summary layout.
            Case Else
                ReportName = "FW000008.rpt"
                ReportTitle = "SUMMARY LOCATION LIST"
        End Select

    End Sub

    ''' <summary>
    ''' Every location column is selected so both layouts can draw on the same query.
    ''' </summary>
    Private Sub clsLocationRpts_GetSQLCommand() Handles Me.GetSQLCommand

        'Declare local working variables
        Dim strSQLCommand As String

        'First, "Build the Command using a string of our design"
        strSQLCommand = Space(0)

        'Get current LocationCodeTable elements
        strSQLCommand = "SELECT * " & _
                        "FROM LocationCodeTable " & _
                        "WHERE (LocationCodeTable.SystemID = " & SystemID.ToString & ") "

        'Insert the Active Criteria into the command
        If ActiveOnly Then
            'Only include active location codes
            strSQLCommand = strSQLCommand & " AND  (Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        'Insert the rest of the SQLCommand - Sort Order, Codes, Filters, 
        strSQLCommand = strSQLCommand & _
                " AND (LocationCode" & " Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
        ' LocationCode is the only ordering, so the single sort option needs no branch.
        strSQLCommand = strSQLCommand & "Order By LocationCode"
        ' This is appended to the active filter text, so the printed filter shows both the
        ' active option and the code range.
        ReportFilterText = ReportFilterText & " - LOCATION CODE BETWEEN " & FirstCode & " AND " & LastCode

        'Finally, set the SQLCommand property for the recordclerk to use
        SQLCommand = strSQLCommand

    End Sub

End Class
