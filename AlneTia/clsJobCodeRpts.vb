' Produces job code listings in two sort orders and two detail levels. GetReport picks the report
' file by sort order and the title by both. GetSQLCommand filters job rows by company range, an
' optional active flag and a code range, applied to whichever code the sort order names.
' FormatSections hides three sections for summary output. All three handlers read the SortOrder
' and ReportLevel set by the constructor or chosen by callers from the registered lists.
Option Strict Off
Option Explicit On

Public Class clsJobCodeRpts
    Inherits clsStandardReport
	
	Public Const sortJobCode As String = "BY JOB CODE"
	Public Const sortCustomerCode As String = "BY CUSTOMER CODE"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"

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

        TableName = "JobCodeTable"
    End Sub
	
	''' <summary>
	''' Both levels share one report file per sort order, and only the title differs; the summary
	''' look comes from FormatSections. A SortOrder matching neither constant leaves ReportName and
	''' ReportTitle as they were.
	''' </summary>
	Private Sub clsJobCodeRpts_GetReport() Handles MyBase.GetReport
		Select Case SortOrder
			Case Is = sortJobCode
                ReportName = "FWC00212.rpt"

                Select Case ReportLevel
                    Case Is = constDetailRpt
                        ReportTitle = "DETAIL JOB LIST BY JOB CODE "
                    Case Else
                        ReportTitle = "SUMMARY JOB LIST BY JOB CODE "
                End Select

			Case Is = sortCustomerCode
                ReportName = "FWC00213.rpt"

                Select Case ReportLevel
                    Case Is = constDetailRpt
                        ReportTitle = "DETAIL JOB LIST BY CUSTOMER CODE "
                    Case Else
                        ReportTitle = "SUMMARY JOB LIST BY CUSTOMER CODE "
                End Select
		End Select
	End Sub
	
	Private Sub clsJobCodeRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
		Dim strSQL As String
        strSQL = Space(0)
		
        strSQL = "SELECT " & "SystemControlTable.SystemCode, " & "JobCodeTable.JobID, " & "JobCodeTable.CustomerID, " & "JobCodeTable.Active, " & "JobCodeTable.JobCode, " & "JobCodeTable.Address1, " & "JobCodeTable.Address2, " & "JobCodeTable.City, " & "JobCodeTable.State, " & "JobCodeTable.PostalCode, " & "JobCodeTable.Country, " & "JobCodeTable.Contact, " & "JobCodeTable.Phone, " & "JobCodeTable.Fax, " & "JobCodeTable.NightPhone, " & "JobCodeTable.CellPhone, " & "JobCodeTable.EMail, " & "JobCodeTable.Discount, " & "JobCodeTable.Notes, " & "CustomerCodeTable.CustomerCode " & "FROM JobCodeTable " & "INNER JOIN SystemControlTable ON JobCodeTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN CustomerCodeTable ON JobCodeTable.CustomerID = CustomerCodeTable.CustomerID "
		
        strSQL = strSQL & " WHERE " & "(SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
		
		' ReportFilterText is set in both branches, so the printed filter line always matches the
		' current ActiveOnly value.
		If ActiveOnly Then
            strSQL = strSQL & " AND   (JobCodeTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If
		
		' Any sort order other than job code takes the customer branch. The FirstCode/LastCode
		' range then applies to customer codes, e.g. C100 to C200 lists every job of those
		' customers, ordered by customer and then by job code.
		If SortOrder = sortJobCode Then
            strSQL = strSQL & " AND (JobCodeTable.JobCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
            strSQL = strSQL & "Order By JobCodeTable.JobCode"
        Else
            strSQL = strSQL & " AND (CustomerCodeTable.CustomerCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
            strSQL = strSQL & "Order By CustomerCodeTable.CustomerCode, JobCodeTable.JobCode"
        End If

        SQLCommand = strSQL
	End Sub
	
	Private Sub clsJobCodeRpts_FormatSections() Handles MyBase.FormatSections
		Dim objSection As CRAXDRT.Section
		
		' The summary layout is made by suppressing three consecutive sections: indexes 5 to 7 in
		' the job code report file and 6 to 8 in the customer code file. The detail level
		' suppresses nothing, so these indexes must follow any change to either file's layout.
		If SortOrder = sortJobCode Then
			If ReportLevel = constSummaryRpt Then
				objSection = crReport.Sections(5)
				objSection.Suppress = True
				
				objSection = crReport.Sections(6)
				objSection.Suppress = True
				
				objSection = crReport.Sections(7)
				objSection.Suppress = True
			End If
		Else
			If ReportLevel = constSummaryRpt Then
				objSection = crReport.Sections(6)
                objSection.Suppress = True
				
				objSection = crReport.Sections(7)
				objSection.Suppress = True
				
				objSection = crReport.Sections(8)
				objSection.Suppress = True
			End If
		End If
	End Sub
End Class
