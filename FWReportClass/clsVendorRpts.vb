' Produces the vendor list at one of three detail levels, always sorted by vendor code. The
' constructor registers the single sort order and the three levels, with summary as the default.
' The GetReport handler maps the level to a report file and title, and the GetSQLCommand handler
' builds a query over vendors joined to their payment terms, limited to the code range and
' optionally to active vendors.
Option Strict Off
Option Explicit On

Imports DataAccessObjectsActualFramework
Imports UnitMasterBusiness

Public Class clsVendorRpts
    Inherits clsStandardReport

    Const sortVendorCode As String = "BY VENDOR CODE"

    'Type of Report
    Private Const constSummaryRpt As String = "SUMMARY REPORT"
    Private Const constStandardRpt As String = "STANDARD REPORT"
    Private Const constDetailRpt As String = "DETAIL REPORT"

    Public Sub New()

        MyBase.New()
        ' With only one registered sort order, SortOrder never varies, and neither handler reads
        ' it.
        colSortOrders.Add(sortVendorCode)  'add the only sort order there is.
        SortOrder = sortVendorCode

        'Type of Report
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constStandardRpt)
            .Add(constDetailRpt)
        End With

        ReportLevel = constSummaryRpt

        TableName = "VendorCodeTable" 'this should be the primary table in the report

    End Sub

    Private Sub clsVendorRpts_GetReport() Handles Me.GetReport
        ' An unrecognised level falls back to the summary file and title, so ReportName is always
        ' set.
        Select Case ReportLevel
            Case constSummaryRpt  'Summary Report
                ReportName = "FW000027.rpt"
                ReportTitle = "SUMMARY VENDOR LIST BY VENDOR CODE "
            Case constStandardRpt
                ReportName = "FW000028.rpt"
                ReportTitle = "STANDARD VENDOR LIST BY VENDOR CODE "
            Case constDetailRpt
                ReportName = "FW000029.rpt"
                ReportTitle = "DETAIL VENDOR LIST BY VENDOR CODE "
            Case Else
                ReportName = "FW000027.rpt"
                ReportTitle = "SUMMARY VENDOR LIST BY VENDOR CODE "
        End Select
    End Sub

    ''' <summary>
    ''' The INNER JOIN to TermsCodeTable means that a vendor whose TermsID has no matching terms row
    ''' is left out of every level of the report.
    ''' </summary>
    Private Sub clsVendorRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)

        'build the SQL statement to obtain the data from the underlying table.

        strSQL = "SELECT VendorCodeTable.VendorID, VendorCodeTable.VendorCode, VendorCodeTable.Active, VendorCodeTable.VendorNumber, " & _
                 "VendorCodeTable.VendorPO, VendorCodeTable.VendorName, VendorCodeTable.Address1, " & _
                 "VendorCodeTable.Address2, VendorCodeTable.City, VendorCodeTable.State, " & _
                 "VendorCodeTable.PostalCode, VendorCodeTable.Country, VendorCodeTable.TermsID, " & _
                 " VendorCodeTable.Contact, VendorCodeTable.Phone, VendorCodeTable.Fax, " & _
                 "VendorCodeTable.NightPhone, VendorCodeTable.EMail, VendorCodeTable.FederalID, " & _
                 "VendorCodeTable.LaborRate, VendorCodeTable.PartsTaxRate, VendorCodeTable.LaborTaxRate, " & _
                 "VendorCodeTable.Notes, TermsCodeTable.TermsCode FROM VendorCodeTable INNER JOIN " & _
            "TermsCodeTable ON VendorCodeTable.TermsID = TermsCodeTable.TermsID "

        strSQL = strSQL & " WHERE "

        ' The active filter ends in "AND" so that the code-range condition added next always
        ' completes the WHERE clause, with or without this filter. ReportFilterText is set only
        ' here, so it is not cleared when ActiveOnly is false.
        If ActiveOnly = True Then
            strSQL = strSQL & " VendorCodeTable.Active = 1 AND "
            ReportFilterText = "ACTIVE ONLY"
        End If

        ' Quotes in the bounds are doubled so that codes containing apostrophes stay inside their
        ' SQL literals.
        strSQL = strSQL & " VendorCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "

        strSQL = strSQL & "Order By VendorCode"

        SQLCommand = strSQL
    End Sub
End Class
