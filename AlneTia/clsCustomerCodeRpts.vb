' Builds the customer list report in summary or detail form, both drawn from the same report file.
' The constructor registers the single sort order and the two report levels, defaulting to
' summary. GetReport picks the title from ReportLevel. GetSQLCommand joins customers to tax,
' terms, price level and system rows, filtered by company, active flag and customer code range.
' FormatSections hides three sections at the summary level.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class clsCustomerCodeRpts
	Inherits AlneTia.clsStandardReport
	
	Private Const sortCustomerCode As String = "BY CUSTOMER CODE"
	Private Const constSummaryRpt As String = "SUMMARY REPORT"
	Private Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Doubles single quotes so company and customer codes can be placed inside quoted SQL
    ''' literals.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return VB.Replace(value, "'", "''")
    End Function
	
    Private Sub clsCustomerCodeRpts_GetReport() Handles Me.GetReport
        Select Case ReportLevel
            Case constDetailRpt
                ReportName = "FWC00104.rpt"
                ReportTitle = "DETAIL CUSTOMER LIST BY CUSTOMER CODE "
            ' Any level other than the detail constant, including summary, gets the summary title;
            ' the report file is the same in both cases.
            Case Else
                ReportName = "FWC00104.rpt"
                ReportTitle = "SUMMARY CUSTOMER LIST BY CUSTOMER CODE "
        End Select

    End Sub

    Private Sub clsCustomerCodeRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim theCommand As String = VB.Space(0)

        ' All joins are inner joins, so a customer lacking a matching tax, terms, price level or
        ' system row does not appear in the list.
        theCommand = "SELECT CustomerCodeTable.SystemID, " & _
          "SystemControlTable.SystemCode, " & _
          "CustomerCodeTable.CustomerID, " & _
          "CustomerCodeTable.CustomerCode, " & _
          "CustomerCodeTable.Active, " & _
          "CustomerCodeTable.CustomerNumber, CustomerCodeTable.CustomerPO, " & _
          "CustomerCodeTable.CustomerName, CustomerCodeTable.Address1, " & _
          "CustomerCodeTable.Address2, CustomerCodeTable.City, " & _
          "CustomerCodeTable.State, CustomerCodeTable.PostalCode, " & _
          "CustomerCodeTable.Country, CustomerCodeTable.TermsID, " & _
          "CustomerCodeTable.PriceID, CustomerCodeTable.TaxID, " & _
          "CustomerCodeTable.Contact, CustomerCodeTable.Phone, " & _
          "CustomerCodeTable.Fax, CustomerCodeTable.NightPhone, " & _
          "CustomerCodeTable.EMail, CustomerCodeTable.FederalID, " & _
          "CustomerCodeTable.Notes, TermsCodeTable.TermsCode, " & _
          "TaxCodeTable.TaxCode, PriceLevelTable.PriceCode, " & _
          "PriceLevelTable.PricePartsMarkup, PriceLevelTable.PriceLaborRate " & _
          "FROM CustomerCodeTable INNER JOIN " & _
          "TaxCodeTable ON CustomerCodeTable.TaxID = TaxCodeTable.TaxID " & _
          "INNER JOIN " & _
          "TermsCodeTable ON CustomerCodeTable.TermsID = TermsCodeTable.TermsID " & _
          "INNER JOIN " & _
          "PriceLevelTable ON CustomerCodeTable.PriceID = PriceLevelTable.PriceID " & _
          "INNER JOIN " & _
          "SystemControlTable ON CustomerCodeTable.SystemID = " & _
          "SystemControlTable.SystemID "

        theCommand = theCommand & " WHERE (SystemControlTable.SystemCode Between '" & SqlText(FirstCompany) & "' and '" & SqlText(LastCompany) & "') "

        ' The WHERE clause already exists from the company test, so the Active condition is added
        ' with AND, and nothing is added when the flag is off.
        If ActiveOnly Then
            theCommand = theCommand & " AND  (CustomerCodeTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        theCommand = theCommand & " AND (CustomerCodeTable.CustomerCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "') "

        ' Sorting by system code first keeps each company's customers together, in code order.
        theCommand = theCommand & "Order  By SystemControlTable.SystemCode, CustomerCodeTable.CustomerCode"

        SQLCommand = theCommand
    End Sub

    Private Sub clsCustomerCodeRpts_FormatSections() Handles Me.FormatSections
        Dim theSection As CRAXDRT.Section

        ' Sections 5 to 7 are hidden only when ReportLevel equals the summary constant exactly;
        ' the detail level, or any other string, leaves them visible.
        If ReportLevel = constSummaryRpt Then
            theSection = crReport.Sections.Item(5)
            theSection.Suppress = True
            theSection = crReport.Sections.Item(6)
            theSection.Suppress = True
            theSection = crReport.Sections.Item(7)
            theSection.Suppress = True
        End If

    End Sub
	
	Public Sub New()
		MyBase.New()

        ' SortOrder is set to the one entry registered here.
        With colSortOrders
            .Add(sortCustomerCode)
        End With
		SortOrder = sortCustomerCode
		
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
		' Summary is the starting level until a caller picks detail from colReportLevels.
		ReportLevel = constSummaryRpt
		
		TableName = "CustomerCodeTable"
	End Sub
End Class
