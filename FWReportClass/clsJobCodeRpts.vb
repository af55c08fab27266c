' Selects and shapes job-code listings for one system, grouped by job or by customer at summary or
' detail level. The constructor registers the two sort orders and two levels with their defaults.
' GetReport picks the report file from the sort order and the title from the level, and
' GetSQLCommand builds the matching filtered, ordered query. FormatSections hides the detail
' sections for summary output.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

Public Class clsJobCodeRpts
    Inherits clsStandardReport

#Region "Sort and Report Level Constants"
    Public Const sortJobCode As String = "BY JOB CODE"
    Public Const sortCustomerCode As String = "BY CUSTOMER CODE"

    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"
#End Region

#Region "Constructor"
    Public Sub New()

        MyBase.New()

        With colSortOrders
            .Add(sortJobCode)
            .Add(sortCustomerCode)
        End With
        SortOrder = sortJobCode

        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        'defines Table Name to be use in report table location method
        TableName = "JobCodeTable"

    End Sub
#End Region

    Private Sub clsJobCodeRpts_GetReport() Handles Me.GetReport

        ' Both levels share one report file per sort order, so only the title differs here; the
        ' visual difference between levels comes from the section suppression in FormatSections. A
        ' SortOrder matching neither case leaves ReportName and ReportTitle unchanged.
        Select Case SortOrder
            Case sortJobCode
                ReportName = "FW000212.rpt"
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportTitle = "DETAIL JOB LIST BY JOB CODE "
                    ' Any level other than detail, including an unrecognised one, gets the summary
                    ' title.
                    Case Else
                        ReportTitle = "SUMMARY JOB LIST BY JOB CODE "
                End Select
            Case sortCustomerCode
                ReportName = "FW000213.rpt"
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportTitle = "DETAIL JOB LIST BY CUSTOMER CODE "
                    Case Else
                        ReportTitle = "SUMMARY JOB LIST BY CUSTOMER CODE "
                End Select
        End Select

    End Sub

    Private Sub clsJobCodeRpts_GetSQLCommand() Handles Me.GetSQLCommand

        'Declare local working variables
        Dim strSQLCommand As String

        'First, "Build the Command using a string of our design"
        strSQLCommand = Space(0)

        'Get current JobCodeTable elements
        strSQLCommand = "SELECT JobCodeTable.SystemID, JobCodeTable.JobID, JobCodeTable.CustomerID, JobCodeTable.Active, JobCodeTable.JobCode, JobCodeTable.Address1, JobCodeTable.Address2, JobCodeTable.City, JobCodeTable.State, JobCodeTable.PostalCode, JobCodeTable.Country, JobCodeTable.Contact, JobCodeTable.Phone, JobCodeTable.Fax, JobCodeTable.NightPhone, JobCodeTable.CellPhone, JobCodeTable.EMail, JobCodeTable.Discount, JobCodeTable.Notes, CustomerCodeTable.CustomerCode " & _
                        "FROM JobCodeTable INNER JOIN CustomerCodeTable ON JobCodeTable.CustomerID = CustomerCodeTable.CustomerID "
        ' SystemID is concatenated unquoted, so every row is limited to the current system before
        ' the other conditions are ANDed on.
        strSQLCommand = strSQLCommand & " WHERE (JobCodeTable.SystemID = " & SystemID.ToString & ") "


        'Insert the Active Criteria into the command
        If ActiveOnly Then
            'Only include active job codes
            strSQLCommand = strSQLCommand & " AND   (JobCodeTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        'Insert the rest of the SQLCommand - Sort Order, Codes, Filters, 
        If SortOrder = sortJobCode Then
            ' Single quotes are doubled inside the literals, so a code A'1 is written as 'A''1'.
            ' BETWEEN includes both bounds.
            strSQLCommand = strSQLCommand & " AND (JobCodeTable.JobCode" & " Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
            strSQLCommand = strSQLCommand & "Order By JobCodeTable.JobCode"
        Else
            ' Any SortOrder other than sortJobCode lands here. Ranging and ordering by customer
            ' code, then job code, keeps each customer's jobs together.
            strSQLCommand = strSQLCommand & " AND (CustomerCodeTable.CustomerCode" & " Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
            strSQLCommand = strSQLCommand & "Order By CustomerCodeTable.CustomerCode, JobCodeTable.JobCode"
        End If

        'Finally, set the SQLCommand property for the recordclerk to use
        SQLCommand = strSQLCommand

    End Sub

    Private Sub clsJobCodeRpts_FormatSections() Handles Me.FormatSections

        Dim crSection As CRAXDRT.Section
        ' suppress detail section for summary report
        If ReportLevel = constSummaryRpt Then
            crSection = crReport.Sections(5)
            crSection.Suppress = True

            crSection = crReport.Sections(6)
            crSection.Suppress = True

            crSection = crReport.Sections(7)
            crSection.Suppress = True
        End If

    End Sub

End Class
