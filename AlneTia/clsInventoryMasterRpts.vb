' Turns the user's report choices into a Crystal Reports file name, a title, a SQL query and a set
' of hidden sections for four inventory reports: master list, valuation, optimal valuation and
' physical inventory. The base report class raises GetReport, GetSQLCommand and FormatSections,
' and the handlers here answer each event by reading the shared TypeReport, SortOrder,
' ReportLevel, Filter and range properties. The constructor registers the choices and their
' defaults. The two SQL builders write their result into SQLCommand, and FormatSections works on
' the already loaded crReport.
Option Strict Off
Option Explicit On 

Imports CRAXDRT
Public Class clsInventoryMasterRpts
	Inherits clsStandardReport
    ''' <summary>
    ''' Report types, matched by string in every Select Case below, so changing a value changes
    ''' which branch each handler takes.
    ''' </summary>
    Public Const typeInventoryMasterList As String = "INVENTORY MASTER LIST"
    Public Const typeInventoryValuationReport As String = "INVENTORY VALUATION REPORT"
    Public Const typeOptimalValuationReport As String = "OPTIMAL VALUATION REPORT"
    Public Const typePhysicalInventoryReport As String = "PHYSICAL INVENTORY REPORT"

	''' <summary>
	''' Sort orders. Only part code and bin/shelf are registered in the constructor, while
	''' sortLocation is only tested in FormatSections.
	''' </summary>
	Public Const sortPartCode As String = "PART CODE"
	Public Const sortBinShelf As String = "BIN/SHELF CODE"
    Public Const sortLocation As String = "LOCATION CODE"

    ''' <summary>
    ''' Detail levels. They only affect the master list, through its title and the sections hidden
    ''' in FormatSections.
    ''' </summary>
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constMediumRpt As String = "MEDIUM REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

	''' <summary>
	''' Picks the .rpt file and the title from the report type, the sort order and, for the master
	''' list only, the level. A master list whose sort order is neither part code nor bin/shelf
	''' leaves ReportName and ReportTitle as they were.
	''' </summary>
	Private Sub clsInventoryMasterRpts_GetReport() Handles Me.GetReport
		Select Case TypeReport
			Case typeInventoryMasterList
				Select Case SortOrder
					Case sortPartCode
						ReportName = "FWC00105.rpt"
						Select Case ReportLevel
							Case constSummaryRpt
								ReportTitle = "SUMMARY INVENTORY MASTER LIST BY PART CODE"
							Case constMediumRpt
								ReportTitle = "MEDIUM INVENTORY MASTER LIST BY PART CODE"
							Case Else
								ReportTitle = "DETAILED INVENTORY MASTER LIST BY PART CODE"
						End Select
					Case sortBinShelf
						ReportName = "FWC00012.rpt"
						Select Case ReportLevel
							Case constSummaryRpt
								ReportTitle = "SUMMARY INVENTORY MASTER LIST BY BIN/SHELF CODE"
							Case constMediumRpt
								ReportTitle = "MEDIUM INVENTORY MASTER LIST BY BIN/SHELF CODE"
							Case Else
								ReportTitle = "DETAILED INVENTORY MASTER LIST BY BIN/SHELF CODE"
						End Select
				End Select
			' Any sort order other than part code, including bin/shelf, uses the location-code
			' file and title.
			Case typeInventoryValuationReport
				Select Case SortOrder
					Case sortPartCode
						ReportName = "FWC00106.rpt"
						ReportTitle = "INVENTORY VALUATION REPORT BY PART CODE"
					Case Else
						ReportName = "FWC00013.rpt"
						ReportTitle = "INVENTORY VALUATION REPORT BY LOCATION CODE"
				End Select
			Case typeOptimalValuationReport
				Select Case SortOrder
					Case sortPartCode
						ReportName = "FWC00108.rpt"
						ReportTitle = "OPTIMAL INVENTORY VALUATION REPORT BY PART CODE"
					Case Else
						ReportName = "FWC00107.rpt"
						ReportTitle = "OPTIMAL INVENTORY VALUATION REPORT BY LOCATION CODE"
				End Select
			' Every type not matched above lands here, so an unrecognised type gets a physical
			' inventory file.
			Case Else
				Select Case SortOrder
					Case sortBinShelf
						ReportName = "FWC00299.rpt"
						ReportTitle = "SUMMARY PHYSICAL INVENTORY REPORT BY BIN/SHELF CODE"
					Case Else
						ReportName = "FWC00301.rpt"
						ReportTitle = "SUMMARY PHYSICAL INVENTORY REPORT BY PART CODE"
				End Select
		End Select
	End Sub
	
	''' <summary>
	''' Physical inventory needs its own column list, including Active and QtyOnRO. Every other
	''' type, recognised or not, goes through InventorySQL.
	''' </summary>
	Private Sub clsInventoryMasterRpts_GetSQLCommand() Handles Me.GetSQLCommand
		Select Case TypeReport
			Case typePhysicalInventoryReport
				Call PhysicalInventorySQL()
			Case Else
				Call InventorySQL()
		End Select
	End Sub
	
	''' <summary>
	''' Fills the base class choice collections and sets each default to the first entry added, so a
	''' fresh object describes a summary master list by part code.
	''' </summary>
	Public Sub New()
		MyBase.New()
		colTypeReport.Add(typeInventoryMasterList)
		colTypeReport.Add(typePhysicalInventoryReport)
		colTypeReport.Add(typeInventoryValuationReport)
		colTypeReport.Add(typeOptimalValuationReport)
		TypeReport = typeInventoryMasterList
		colSortOrders.Add(sortPartCode)
		colSortOrders.Add(sortBinShelf)
		SortOrder = sortPartCode
		colReportLevels.Add(constSummaryRpt)
		colReportLevels.Add(constMediumRpt)
		colReportLevels.Add(constDetailRpt)
		ReportLevel = constSummaryRpt
        TableName = "InventoryMasterTable"
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value stays inside the '...' literal it is concatenated
    ''' into, e.g. O'Neil becomes O''Neil.
    ''' </summary>
    Private Function QuoteSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Builds one SELECT with a company range filter, then adds a code-range filter and ordering
    ''' per type and sort order, and stores the text in SQLCommand.
    ''' </summary>
    Private Sub InventorySQL()
        ' Space(0) is just an empty string, and it is overwritten at once.
        Dim strSQL As String = Space(0)

        ' The vendor table is joined twice, the second time as VendorCodeTable1, so the primary
        ' and alternate vendor codes come back as separate columns. Because every join is INNER,
        ' an inventory row lacking a match in any joined table, including either vendor, is left
        ' out.
        strSQL = "SELECT SystemControlTable.SystemCode, InventoryMasterTable.InventoryID, " & _
            "InventoryMasterTable.PartID, InventoryMasterTable.LocationID, InventoryMasterTable.BinShelfID, " & _
            "InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost, " & _
            "InventoryMasterTable.LowLevel, InventoryMasterTable.HighLevel, " & _
            "InventoryMasterTable.LastUpdate, InventoryMasterTable.PrimaryVendorID, " & _
            "InventoryMasterTable.AlternateVendorID, PartCodeTable.PartCode, " & _
            "PartCodeTable.Description, PartCodeTable.WarrantyDays, " & _
            "PartCodeTable.WarrantyMiles, PartCodeTable.WarrantyHours, " & _
            "CategoryCodeTable.CategoryCode, LocationCodeTable.LocationCode, " & _
            "BinShelfCodeTable.BinShelfCode, " & _
            "VendorCodeTable.VendorCode AS PrimaryVendorCode, " & _
            "VendorCodeTable1.VendorCode AS AlternateVendorCode " & _
            "FROM InventoryMasterTable " & _
            "INNER JOIN SystemControlTable " & _
            "ON InventoryMasterTable.SystemID = SystemControlTable.SystemID " & _
            "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
            "INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
            "INNER JOIN BinShelfCodeTable ON InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID " & _
            "INNER JOIN VendorCodeTable ON InventoryMasterTable.PrimaryVendorID = VendorCodeTable.VendorID " & _
            "INNER JOIN VendorCodeTable VendorCodeTable1 ON InventoryMasterTable.AlternateVendorID = VendorCodeTable1.VendorID " & _
            "INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID "
		' BETWEEN is inclusive at both ends, so FirstCompany equal to LastCompany selects a single
		' system code.
		strSQL = strSQL & " WHERE (SystemControlTable.SystemCode BETWEEN '" & QuoteSql(FirstCompany) & "' AND '" & QuoteSql(LastCompany) & "') "
		
        ' FirstCode/LastCode always bound the location code, while FirstCode2/LastCode2 bound the
        ' part code or the bin/shelf code, depending on the sort order. A type outside these three
        ' cases gets only the company filter and no Order By.
        Select Case TypeReport
            Case typeInventoryMasterList
                Select Case SortOrder
                    Case sortPartCode
                        strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" & QuoteSql(FirstCode2) & "' and '" & QuoteSql(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" & QuoteSql(FirstCode) & "' and '" & QuoteSql(LastCode) & "') "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, PartCodeTable.PartCode"
                    Case Else
                        strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" & QuoteSql(FirstCode2) & "' and '" & QuoteSql(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" & QuoteSql(FirstCode) & "' and '" & QuoteSql(LastCode) & "') "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode, PartCodeTable.PartCode"
                End Select
            Case typeInventoryValuationReport
                Select Case SortOrder
                    Case sortPartCode
                        strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" & QuoteSql(FirstCode2) & "' and '" & QuoteSql(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" & QuoteSql(FirstCode) & "' and '" & QuoteSql(LastCode) & "') "
                        ' Rows with zero on hand carry no value, so they are dropped before
                        ' ranking.
                        strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
                        ' Within each location, rows are ranked by extended value, largest first.
                        ' For example, 5 on hand at 12.00 (60.00) lists before 10 on hand at 4.00
                        ' (40.00).
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, " & _
                            "(InventoryMasterTable.QtyOnHand * InventoryMasterTable.PartCost)  DESC"
                    Case Else
                        strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" & QuoteSql(FirstCode2) & "' and '" & QuoteSql(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" & QuoteSql(FirstCode) & "' and '" & QuoteSql(LastCode) & "') "
                        strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, " & _
                            "(InventoryMasterTable.QtyOnHand * InventoryMasterTable.PartCost)  DESC"
                End Select

            Case typeOptimalValuationReport
                Select Case SortOrder
                    Case sortPartCode
                        strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" & QuoteSql(FirstCode2) & "' and '" & QuoteSql(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" & QuoteSql(FirstCode) & "' and '" & QuoteSql(LastCode) & "') "
                        ' The optimal valuation ranks by HighLevel times PartCost instead, so it
                        ' drops rows whose HighLevel is zero rather than rows with zero on hand.
                        strSQL = strSQL & " AND (InventoryMasterTable.HighLevel <> 0) "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, " & _
                            "(InventoryMasterTable.HighLevel * InventoryMasterTable.PartCost) DESC "
                    Case Else
                        strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" & QuoteSql(FirstCode2) & "' and '" & QuoteSql(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" & QuoteSql(FirstCode) & "' and '" & QuoteSql(LastCode) & "') "
                        strSQL = strSQL & " AND (InventoryMasterTable.HighLevel <> 0) "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, " & _
                            "(InventoryMasterTable.HighLevel * InventoryMasterTable.PartCost) DESC "
                End Select
        End Select
        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Uses the same company, location and code-range filters as InventorySQL, but selects fewer
    ''' columns and joins no vendor or category tables. Rows with zero on hand are excluded in both
    ''' sort orders.
    ''' </summary>
    Private Sub PhysicalInventorySQL()
        Dim strSQL As String = Space(0)

        strSQL = "SELECT SystemControlTable.SystemCode, InventoryMasterTable.InventoryID, InventoryMasterTable.Active, " & _
            "InventoryMasterTable.QtyOnHand, InventoryMasterTable.QtyOnRO, " & _
            "PartCodeTable.PartCode, PartCodeTable.Description, " & _
            "LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode " & _
            "FROM InventoryMasterTable " & _
            "INNER JOIN SystemControlTable ON InventoryMasterTable.SystemID = SystemControlTable.SystemID " & _
            "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
            "INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
            "INNER JOIN BinShelfCodeTable ON InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID "
        strSQL = strSQL & " WHERE (SystemControlTable.SystemCode BETWEEN '" & QuoteSql(FirstCompany) & "' AND '" & QuoteSql(LastCompany) & "') "

        Select Case SortOrder
            Case sortPartCode
                strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" & QuoteSql(FirstCode2) & "' and '" & QuoteSql(LastCode2) & "') "
                strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" & QuoteSql(FirstCode) & "' and '" & QuoteSql(LastCode) & "') "
                strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, PartCodeTable.PartCode "
            Case Else
                strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" & QuoteSql(FirstCode2) & "' and '" & QuoteSql(LastCode2) & "') "
                strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" & QuoteSql(FirstCode) & "' and '" & QuoteSql(LastCode) & "') "
                strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
                ' The bin/shelf order has no part code tie-break, so parts within the same bin
                ' keep whatever order the database returns.
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode"
        End Select
        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Hides Crystal sections by their index in crReport.Sections, so the indices must match the
    ''' layout of the file chosen in GetReport. When Filter is True, no filter-related section is
    ''' hidden.
    ''' </summary>
    Private Sub clsInventoryMasterRpts_FormatSections() Handles Me.FormatSections
        Dim objSection As CRAXDRT.Section
        ' Space10 is an empty string and is not read anywhere below.
        Dim Space10 As String = Space(0)

        Select Case TypeReport
            Case typePhysicalInventoryReport
                ' Without a filter, one section is hidden: 7 for the bin/shelf layout and 6 for
                ' the part code layout.
                Select Case Filter
                    Case False
                        Select Case SortOrder
                            Case sortBinShelf
                                objSection = crReport.Sections(7)
                                objSection.Suppress = True
                            Case sortPartCode
                                objSection = crReport.Sections(6)
                                objSection.Suppress = True
                        End Select
                    Case Else
                End Select
            Case typeInventoryMasterList
                Select Case SortOrder
                    Case sortBinShelf
                        Select Case Filter
                            Case False
                                objSection = crReport.Sections(7)
                                objSection.Suppress = True
                            Case Else
                        End Select
                        ' Summary hides sections 8, 9 and 10, medium hides only 10, and detail
                        ' hides none. The part code branch below does the same with every index
                        ' one lower (7, 8, 9 and 9).
                        Select Case ReportLevel
                            Case constSummaryRpt
                                objSection = crReport.Sections(8)
                                objSection.Suppress = True
                                objSection = crReport.Sections(9)
                                objSection.Suppress = True
                                objSection = crReport.Sections(10)
                                objSection.Suppress = True
                            Case constMediumRpt
                                objSection = crReport.Sections(10)
                                objSection.Suppress = True
                            Case Else
                        End Select
                    Case Else
                        ' Part code layout, and also any sort order other than bin/shelf. Its
                        ' indices are one lower than in the bin/shelf branch above.
                        Select Case Filter
                            Case False
                                objSection = crReport.Sections(6)
                                objSection.Suppress = True
                            Case Else
                        End Select
                        Select Case ReportLevel
                            Case constSummaryRpt
                                objSection = crReport.Sections(7)
                                objSection.Suppress = True
                                objSection = crReport.Sections(8)
                                objSection.Suppress = True
                                objSection = crReport.Sections(9)
                                objSection.Suppress = True
                            Case constMediumRpt
                                objSection = crReport.Sections(9)
                                objSection.Suppress = True
                            Case Else
                        End Select
                End Select
            ' Both valuation types share one section layout. Only a SortOrder equal to
            ' sortLocation hides section 6, and every other value, including both registered
            ' orders, hides section 5 when Filter is False.
            Case typeInventoryValuationReport, typeOptimalValuationReport
                Select Case SortOrder
                    Case sortLocation
                        Select Case Filter
                            Case False
                                objSection = crReport.Sections(6)
                                objSection.Suppress = True
                            Case Else
                        End Select
                    Case Else
                        Select Case Filter
                            Case False
                                objSection = crReport.Sections(5)
                                objSection.Suppress = True
                            Case Else
                        End Select
                End Select
        End Select
    End Sub

End Class
