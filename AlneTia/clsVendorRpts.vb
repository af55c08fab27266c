' Produces vendor lists at three levels of detail. GetReport picks the layout and title from
' ReportLevel. GetSQLCommand reads vendors with their terms code, optionally limited to active
' ones, within a vendor code range and ordered by code.
Option Strict On
Option Explicit On

Public Class clsVendorRpts
    Inherits clsStandardReport

    '--- Sort order
	Private Const sortVendorCode As String = "BY VENDOR CODE"
	''' <summary>
	''' Report levels offered in the constructor and matched in GetReport to choose the layout file.
	''' </summary>
	Private Const constSummaryRpt As String = "SUMMARY REPORT"
	Private Const constStandardRpt As String = "STANDARD REPORT"
	Private Const constDetailRpt As String = "DETAIL REPORT"


    Public Sub New()
        MyBase.New()

        colSortOrders.Add(sortVendorCode)
        SortOrder = sortVendorCode

        colReportLevels.Add(constSummaryRpt)
        colReportLevels.Add(constStandardRpt)
        colReportLevels.Add(constDetailRpt)

        ReportLevel = constSummaryRpt
        TableName = "VendorCodeTable"

    End Sub

    ''' <summary>
    ''' An unrecognized ReportLevel falls back to the summary layout and title, so ReportName is
    ''' always set.
    ''' </summary>
    Private Sub clsVendorRpts_GetReport() Handles Me.GetReport

        Select Case ReportLevel

            Case constSummaryRpt
                ReportName = "FWC00027.rpt"
                ReportTitle = "SUMMARY VENDOR LIST BY VENDOR CODE "

            Case constStandardRpt
                ReportName = "FWC00028.rpt"
                ReportTitle = "STANDARD VENDOR LIST BY VENDOR CODE "

            Case constDetailRpt
                ReportName = "FWC00029.rpt"
                ReportTitle = "DETAIL VENDOR LIST BY VENDOR CODE "

            Case Else
                ReportName = "FWC00027.rpt"
                ReportTitle = "SUMMARY VENDOR LIST BY VENDOR CODE "

        End Select

    End Sub

    Private Sub clsVendorRpts_GetSQLCommand() Handles Me.GetSQLCommand

        Dim strTempSQL As String
        Dim rptStr As String
        strTempSQL = Space(0)

        ' The inner join to TermsCodeTable drops any vendor whose TermsID has no matching terms
        ' row.
        strTempSQL = "SELECT VendorCodeTable.VendorID, " &
            "VendorCodeTable.VendorCode, " &
            "VendorCodeTable.Active, " &
            "VendorCodeTable.VendorNumber, " &
            "VendorCodeTable.VendorPO, " &
            "VendorCodeTable.VendorName, " &
            "VendorCodeTable.Address1, " &
            "VendorCodeTable.Address2, " &
            "VendorCodeTable.City, " &
            "VendorCodeTable.State, " &
            "VendorCodeTable.PostalCode, " &
            "VendorCodeTable.Country, " &
            "VendorCodeTable.TermsID,  " &
            "VendorCodeTable.Contact, " &
            "VendorCodeTable.Phone, " &
            "VendorCodeTable.Fax, " &
            "VendorCodeTable.NightPhone, " &
            "VendorCodeTable.EMail, " &
            "VendorCodeTable.FederalID, " &
            "VendorCodeTable.LaborRate, " &
            "VendorCodeTable.PartsTaxRate, " &
            "VendorCodeTable.LaborTaxRate, " &
            "VendorCodeTable.Notes, " &
            "TermsCodeTable.TermsCode " &
            "FROM VendorCodeTable " &
            "INNER JOIN TermsCodeTable " &
            "ON VendorCodeTable.TermsID = TermsCodeTable.TermsID "

        ' The code range is always appended, so the optional active filter ends in AND and never
        ' leaves the WHERE clause dangling. In that case ReportFilterText also records ACTIVE
        ' ONLY.
        rptStr = " WHERE "
        If ActiveOnly Then

            rptStr &= " VendorCodeTable.Active = 1 AND "
            ReportFilterText = "ACTIVE ONLY"
        End If

        ' Doubling single quotes keeps the code bounds inside their SQL literals; the trailing
        ' space separates the range from ORDER BY.
        rptStr = rptStr & " VendorCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "

        strTempSQL &= rptStr
        strTempSQL &= "Order By VendorCode"
        SQLCommand = strTempSQL

    End Sub

End Class
