Option Strict Off
Option Explicit On

''' <summary>
''' Inventory report variant that picks the layout file and title, builds the SQL, and hides unused
''' sections for each report type, sort order and level.
''' </summary>
Public Class clsInventoryMasterRpts
	Inherits FWReportClass.clsStandardReport
	
    ''' <summary>
    ''' These strings serve both as the displayed titles and as the Select Case keys below. Changing
    ''' one changes the printed title and must stay in step with the cases.
    ''' </summary>
    Public Const typeInventoryMasterList As String = "INVENTORY MASTER LIST"
    Public Const typeInventorySlowUseList As String = "INVENTORY SLOW USE LIST"
    Public Const typeInventoryValuationReport As String = "INVENTORY VALUATION REPORT"
    Public Const typeOptimalValuationReport As String = "OPTIMAL VALUATION REPORT"
    Public Const typePhysicalInventoryReport As String = "PHYSICAL INVENTORY REPORT"
    Public Const typeInventoryUssageReport As String = "INVENTORY USSAGE REPORT"
    Public Const typeAvery4011 As String = "AVERY - DOT MATRIX - 4011"
    Public Const typeAvery5163 As String = "AVERY - LASER/INK JET - 5163"

    ''' <summary>
    ''' New adds only the first two sorts to colSortOrders. sortLocation is tested only in
    ''' FormatSections, so it takes effect only if SortOrder is set to that text some other way.
    ''' </summary>
    Public Const sortPartCode As String = "PART CODE"
    Public Const sortBinShelf As String = "BIN/SHELF CODE"
    Public Const sortLocation As String = "LOCATION CODE"

    ''' <summary>
    ''' ReportLevel holds one of these. The code tests summary, and sometimes medium, by name and
    ''' treats any other value as the detailed level, for example in the master list titles and in
    ''' the usage layouts.
    ''' </summary>
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constMediumRpt As String = "MEDIUM REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Applies to the master list, physical inventory and label queries. The valuation and slow-use
    ''' queries apply their own quantity rules.
    ''' </summary>
    Public bIncludeZero As Boolean = False
    ''' <summary>
    ''' Read only by the slow-use query, as the percentage of rows kept.
    ''' </summary>
    Public sngPercent As Single = 100

    ''' <summary>
    ''' Handles the base class's GetReport event. It sets ReportName (the layout file) and
    ''' ReportTitle from TypeReport, SortOrder and ReportLevel, matching them as exact text against
    ''' the constants above. FormatSections later addresses sections by number inside whichever file
    ''' is chosen here, so every layout choice and its section indexes must agree. For example, the
    ''' usage type with bin/shelf sort and medium level takes the non-part-code branch and the
    ''' non-summary branch, giving FW000326.rpt under the plain usage title.
    ''' </summary>
    Private Sub clsInventoryMasterRpts_GetReport() Handles MyBase.GetReport
        Select Case TypeReport
            ' The slow-use list has one layout and one title. SortOrder and ReportLevel are not
            ' consulted for it here or in the SQL.
            Case typeInventorySlowUseList
                With Me
                    .ReportTitle = typeInventorySlowUseList
                    .ReportName = "FW000330.rpt"
                End With
            Case typeInventoryUssageReport
                With Me
                    .ReportTitle = typeInventoryUssageReport
                    ' Part code sort uses 329 or 328; any other sort uses 327 or 326. Medium and
                    ' detail levels share a layout.
                    If SortOrder = sortPartCode Then
                        If ReportLevel = constSummaryRpt Then
                            .ReportName = "FW000329.rpt"
                        Else
                            .ReportName = "FW000328.rpt"
                        End If
                    Else
                        If ReportLevel = constSummaryRpt Then
                            .ReportName = "FW000327.rpt"
                        Else
                            .ReportName = "FW000326.rpt"
                        End If
                    End If
                End With
            ' Each label stock has a single layout whatever the sort or level. FormatSections
            ' returns at once for both label types.
            Case typeAvery4011
                With Me
                    .ReportTitle = typeAvery4011
                    .ReportName = "FW000324.rpt"
                End With
            Case typeAvery5163
                With Me
                    .ReportTitle = typeAvery5163
                    .ReportName = "FW000325.rpt"
                End With
            ' Only part code and bin/shelf sorts set a layout here. Any other sort leaves
            ' ReportName and ReportTitle as they were.
            Case typeInventoryMasterList
                ' For the master list, the level changes only the title; both levels share one
                ' .rpt per sort. FormatSections then suppresses detail sections to produce the
                ' shorter levels. For example, medium level under bin/shelf sort loads
                ' FW000012.rpt titled MEDIUM INVENTORY MASTER LIST BY BIN/SHELF CODE.
                Select Case SortOrder
                    Case sortPartCode
                        With Me
                            .ReportName = "FW000105.rpt"
                            Select Case ReportLevel
                                Case constSummaryRpt
                                    .ReportTitle = "SUMMARY INVENTORY MASTER LIST BY PART CODE"
                                Case constMediumRpt
                                    .ReportTitle = "MEDIUM INVENTORY MASTER LIST BY PART CODE"
                                Case Else
                                    .ReportTitle = "DETAILED INVENTORY MASTER LIST BY PART CODE"
                            End Select
                        End With
                    Case sortBinShelf
                        With Me
                            .ReportName = "FW000012.rpt"
                            Select Case ReportLevel
                                Case constSummaryRpt
                                    .ReportTitle = "SUMMARY INVENTORY MASTER LIST BY BIN/SHELF CODE"
                                Case constMediumRpt
                                    .ReportTitle = "MEDIUM INVENTORY MASTER LIST BY BIN/SHELF CODE"
                                Case Else
                                    .ReportTitle = "DETAILED INVENTORY MASTER LIST BY BIN/SHELF CODE"
                            End Select
                        End With
                End Select
            ' ReportLevel plays no part in the valuation layouts; only the sort decides between
            ' the two files.
            Case typeInventoryValuationReport
                Select Case SortOrder
                    Case sortPartCode
                        With Me
                            .ReportName = "FW000106.rpt"
                            .ReportTitle = "INVENTORY VALUATION REPORT BY PART CODE"
                        End With
                    ' Every sort other than part code uses the location layout.
                    Case Else
                        With Me
                            .ReportName = "FW000013.rpt"
                            .ReportTitle = "INVENTORY VALUATION REPORT BY LOCATION CODE"
                        End With
                End Select
            Case typeOptimalValuationReport
                Select Case SortOrder
                    Case sortPartCode
                        With Me
                            .ReportName = "FW000108.rpt"
                            .ReportTitle = "OPTIMAL INVENTORY VALUATION REPORT BY PART CODE"
                        End With
                    ' The bin/shelf sort lands here, so its title reads BY LOCATION CODE. The SQL
                    ' for that sort still filters on the bin/shelf range.
                    Case Else
                        With Me
                            .ReportName = "FW000107.rpt"
                            .ReportTitle = "OPTIMAL INVENTORY VALUATION REPORT BY LOCATION CODE"
                        End With
                End Select
            ' Physical inventory is the only listed type left, and it lands here. Bin/shelf sort
            ' picks 299; any other sort picks 301.
            Case Else
                ' ReportLevel is not consulted, so every physical inventory title begins with
                ' SUMMARY. A TypeReport text that matches none of the constants also reaches this
                ' branch, while GetSQLCommand sends such a value to InventorySQL.
                Select Case SortOrder
                    Case sortBinShelf
                        With Me
                            .ReportName = "FW000299.rpt"
                            .ReportTitle = "SUMMARY PHYSICAL INVENTORY REPORT BY BIN/SHELF CODE"
                        End With
                    Case Else
                        With Me
                            .ReportName = "FW000301.rpt"
                            .ReportTitle = "SUMMARY PHYSICAL INVENTORY REPORT BY PART CODE"
                        End With
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Master list, valuation and optimal valuation share InventorySQL through the default branch.
    ''' </summary>
    Private Sub clsInventoryMasterRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        ' The type strings here must cover the same cases as GetReport. Physical inventory is
        ' named explicitly here, but in GetReport it is reached only through Case Else.
        Select Case TypeReport
            Case typeInventorySlowUseList
                Call InventorySlowUseSQL()
            Case typePhysicalInventoryReport
                Call PhysicalInventorySQL()
            Case typeAvery4011, typeAvery5163
                Call LabelSQL()
            Case typeInventoryUssageReport
                Call InventoryUssageSQL()
            ' A type matching none of the constants also arrives here. InventorySQL then matches
            ' no inner case, so the query carries only the SystemID condition and no ORDER BY.
            Case Else
                Call InventorySQL()
        End Select
    End Sub

    ''' <summary>
    ''' Fills the choices offered by the base class and sets the defaults: master list, part code
    ''' sort, summary level.
    ''' </summary>
    Public Sub New()
        ' VB requires the base constructor call as the first statement. The collections and
        ' properties filled below belong to the base class.
        MyBase.New()
        ' Each entry is also a key tested in GetReport, GetSQLCommand and FormatSections. A new
        ' type added here needs matching cases in all three, or it falls into their default
        ' branches.
        Call colTypeReport.Add(typeInventoryMasterList)
        Call colTypeReport.Add(typeInventorySlowUseList)
        Call colTypeReport.Add(typePhysicalInventoryReport)
        Call colTypeReport.Add(typeInventoryValuationReport)
        Call colTypeReport.Add(typeOptimalValuationReport)
        Call colTypeReport.Add(typeInventoryUssageReport)
        Call colTypeReport.Add(typeAvery4011)
        Call colTypeReport.Add(typeAvery5163)

        ' The defaults are assigned only after the lists are filled, so each default is one of the
        ' offered values.
        TypeReport = typeInventoryMasterList

        ' Only two sorts are offered. FirstCode2 and LastCode2 change meaning with the sort chosen
        ' here, while FirstCode and LastCode stay a location range.
        Call colSortOrders.Add(sortPartCode)
        Call colSortOrders.Add(sortBinShelf)

        SortOrder = sortPartCode

        Call colReportLevels.Add(constSummaryRpt)
        Call colReportLevels.Add(constMediumRpt)
        Call colReportLevels.Add(constDetailRpt)

        ReportLevel = constSummaryRpt

        ' None of the SQL builders in this class read TableName; each one names its tables
        ' directly.
        TableName = "InventoryMasterTable"
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a code can sit inside a quoted SQL literal; "O'RING" becomes
    ''' "O''RING". Every code range below goes through this before it is concatenated.
    ''' </summary>
    Private Function SqlText(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function

    ''' <summary>
    ''' Builds the label query used by both label stocks: one row per inventory record, with part,
    ''' description, location, bin/shelf and cost. Because every join is INNER, a record whose part,
    ''' bin/shelf or location ID has no match produces no label. The finished text is left in
    ''' SQLCommand.
    ''' </summary>
    Private Sub LabelSQL()
        Dim strSQL As String
        strSQL = Space(0)

        strSQL = "SELECT PartCodeTable.PartCode, PartCodeTable.Description, " _
                 & "LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode, " _
                 & "InventoryMasterTable.PartCost " _
                 & "FROM InventoryMasterTable INNER JOIN " _
                 & "PartCodeTable ON InventoryMasterTable.PartID=PartCodeTable.PartID " _
                 & "INNER JOIN BinShelfCodeTable ON " _
                 & "InventoryMasterTable.BinShelfID=BinShelfCodeTable.BinShelfID " _
                 & "INNER JOIN LocationCodeTable ON " _
                 & "InventoryMasterTable.LocationID=LocationCodeTable.LocationID "

        ' SystemID is concatenated without quotes and without SqlText, so its text form serves
        ' directly as the SQL literal. Every later condition begins with AND, so this WHERE clause
        ' must be appended first.
        strSQL = strSQL & " WHERE (InventoryMasterTable.SystemID = " & SystemID & ") "
        ' Labels skip zero-quantity stock unless bIncludeZero is set; negative quantities still
        ' print.
        If bIncludeZero = False Then
            strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
        End If
        Select Case SortOrder
            Case sortPartCode
                ' FirstCode2 and LastCode2 hold the part code range under part code sort and the
                ' bin/shelf range otherwise. FirstCode and LastCode always hold the location
                ' range.
                strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" _
                         & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                         & SqlText(FirstCode) & "' and '" _
                         & SqlText(LastCode) & "') "
                ' Under part code sort, labels come out grouped by location and then by part code
                ' within each location.
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, PartCodeTable.PartCode"
            Case Else
                strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" _
                         & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                         & SqlText(FirstCode) & "' and '" _
                         & SqlText(LastCode) & "') "
                ' Under the other offered sort, bin/shelf, labels are grouped by location, then
                ' bin/shelf, then part. They therefore print in shelf order within each location.
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode, PartCodeTable.PartCode"
        End Select

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Serves the master list, valuation and optimal valuation. It selects inventory columns plus
    ''' part, category, location, bin/shelf and two vendor codes, then adds the filters and order
    ''' for the chosen type and sort. All joins are INNER, so a record whose primary or alternate
    ''' vendor ID, category, location or bin/shelf ID has no match is left out of all three reports.
    ''' </summary>
    Private Sub InventorySQL()
        Dim strSQL As String
        strSQL = Space(0)

        ' VendorCodeTable is joined twice, the second time under the alias VendorCodeTable1.
        ' PrimaryVendorCode and AlternateVendorCode therefore come from separate lookups of the
        ' same table.
        strSQL = "SELECT InventoryMasterTable.SystemID, InventoryMasterTable.InventoryID, " _
                 & "InventoryMasterTable.PartID, InventoryMasterTable.LocationID, " _
                 & "InventoryMasterTable.BinShelfID, InventoryMasterTable.QtyOnHand, " _
                 & "InventoryMasterTable.PartCost, InventoryMasterTable.LowLevel, " _
                 & "InventoryMasterTable.HighLevel, InventoryMasterTable.LastUpdate, " _
                 & "InventoryMasterTable.PrimaryVendorID, InventoryMasterTable.AlternateVendorID, " _
                 & "PartCodeTable.PartCode, PartCodeTable.Description, PartCodeTable.WarrantyDays, " _
                 & "PartCodeTable.WarrantyMiles, PartCodeTable.WarrantyHours, " _
                 & "CategoryCodeTable.CategoryCode, LocationCodeTable.LocationCode, " _
                 & "BinShelfCodeTable.BinShelfCode, VendorCodeTable.VendorCode AS PrimaryVendorCode, " _
                 & "VendorCodeTable1.VendorCode AS AlternateVendorCode " _
                 & "FROM InventoryMasterTable INNER JOIN " _
                 & "PartCodeTable ON " _
                 & "InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN " _
                 & "LocationCodeTable ON " _
                 & "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " _
                 & "BinShelfCodeTable ON " _
                 & "InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID INNER JOIN " _
                 & "VendorCodeTable ON " _
                 & "InventoryMasterTable.PrimaryVendorID = VendorCodeTable.VendorID INNER JOIN " _
                 & "VendorCodeTable VendorCodeTable1 ON " _
                 & "InventoryMasterTable.AlternateVendorID = VendorCodeTable1.VendorID INNER JOIN " _
                 & "CategoryCodeTable ON " _
                 & "PartCodeTable.CategoryID = CategoryCodeTable.CategoryID "

        strSQL = strSQL & " WHERE (InventoryMasterTable.SystemID = " & SystemID & ") "
        ' Only these three types reach this method, through the default branch of GetSQLCommand.
        Select Case TypeReport
            Case typeInventoryMasterList
                ' Only the master list consults bIncludeZero in this method. The two valuation
                ' cases below add their own fixed quantity condition instead.
                If bIncludeZero = False Then
                    strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
                End If
                Select Case SortOrder
                    Case sortPartCode
                        strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" _
                                 & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                                 & SqlText(FirstCode) & "' and '" _
                                 & SqlText(LastCode) & "') "
                        ' Master list by part code orders by location, then part code. The
                        ' bin/shelf branch below inserts bin/shelf between them.
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, PartCodeTable.PartCode"
                    Case Else
                        strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" _
                                 & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                                 & SqlText(FirstCode) & "' and '" _
                                 & SqlText(LastCode) & "') "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode, PartCodeTable.PartCode"
                End Select
            Case typeInventoryValuationReport
                Select Case SortOrder
                    Case sortPartCode
                        strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" _
                                 & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                                 & SqlText(FirstCode) & "' and '" _
                                 & SqlText(LastCode) & "') "
                        ' The valuation report always drops zero-quantity rows, whatever
                        ' bIncludeZero says.
                        strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
                        ' Within each location, rows run from highest to lowest stock value; 4 on
                        ' hand at 12.50 lists before 10 at 3.00, 50.00 against 30.00.
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, (InventoryMasterTable.QtyOnHand * InventoryMasterTable.PartCost)  DESC"
                    ' The bin/shelf sort filters on the bin/shelf range but orders exactly like
                    ' the part code branch, by location and then by descending stock value.
                    Case Else
                        strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" _
                                 & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                                 & SqlText(FirstCode) & "' and '" _
                                 & SqlText(LastCode) & "') "
                        strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, (InventoryMasterTable.QtyOnHand * InventoryMasterTable.PartCost)  DESC"
                End Select
            Case typeOptimalValuationReport
                Select Case SortOrder
                    Case sortPartCode
                        strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" _
                                 & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                                 & SqlText(FirstCode) & "' and '" _
                                 & SqlText(LastCode) & "') "
                        ' The optimal report keeps rows with a nonzero HighLevel, ignores
                        ' bIncludeZero, and ranks by HighLevel times PartCost rather than by
                        ' quantity on hand.
                        strSQL = strSQL & " AND (InventoryMasterTable.HighLevel <> 0) "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, (InventoryMasterTable.HighLevel * InventoryMasterTable.PartCost) DESC "
                    ' Within a location, HighLevel 20 at 1.50 (30.00) ranks above HighLevel 5 at
                    ' 4.00 (20.00). A HighLevel of zero never appears, whatever its cost.
                    Case Else
                        strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" _
                                 & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                        strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                                 & SqlText(FirstCode) & "' and '" _
                                 & SqlText(LastCode) & "') "
                        strSQL = strSQL & " AND (InventoryMasterTable.HighLevel <> 0) "
                        strSQL = strSQL & " Order By LocationCodeTable.LocationCode, (InventoryMasterTable.HighLevel * InventoryMasterTable.PartCost) DESC "
                End Select
        End Select

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Builds a narrower query for physical inventory: counts, codes and the Active column, with no
    ''' vendor or category joins. Rows are therefore not lost to missing vendor or category matches
    ''' as they are in InventorySQL. Active is returned to the layout but is not used as a filter.
    ''' </summary>
    Private Sub PhysicalInventorySQL()
        Dim strSQL As String
        strSQL = Space(0)

        strSQL = "SELECT InventoryMasterTable.SystemID, InventoryMasterTable.InventoryID, " _
         & "InventoryMasterTable.Active, InventoryMasterTable.QtyOnHand, " _
         & "PartCodeTable.PartCode, PartCodeTable.Description, " _
         & "LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode " _
         & "FROM InventoryMasterTable INNER JOIN " _
         & "PartCodeTable ON " _
         & "InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN " _
         & "LocationCodeTable ON " _
         & "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN " _
         & "BinShelfCodeTable ON " _
         & "InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID "
        strSQL = strSQL & " WHERE (InventoryMasterTable.SystemID = " & SystemID & ") "
        ' Physical inventory honours bIncludeZero. Negative quantities pass the <> 0 test and are
        ' listed.
        If bIncludeZero = False Then
            strSQL = strSQL & " AND (InventoryMasterTable.QtyOnHand <> 0) "
        End If
        Select Case SortOrder
            Case sortPartCode
                strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" _
                         & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                         & SqlText(FirstCode) & "' and '" _
                         & SqlText(LastCode) & "') "
                ' Part code sort orders by location and then part, the same as the master list by
                ' part code.
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, PartCodeTable.PartCode "
            Case Else
                strSQL = strSQL & " AND (BinShelfCodeTable.BinShelfCode Between '" _
                         & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                         & SqlText(FirstCode) & "' and '" _
                         & SqlText(LastCode) & "') "
                ' Rows sharing a location and bin/shelf have no further ordering.
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode"
        End Select

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Reads ROInventoryPartsTable lines rather than stock levels. Each line is joined up through
    ''' RODetailTable and ROHeaderTable to its unit, and across to the inventory record for part and
    ''' location. ROTotal is ROQty times ROCost plus ROTax; 3 at 2.00 with 0.36 tax gives 6.36.
    ''' bIncludeZero has no effect on this report.
    ''' </summary>
    Private Sub InventoryUssageSQL()
        Dim strSQL As String
        strSQL = Space(0)

        strSQL = "SELECT ROInventoryPartsTable.ROQty, ROInventoryPartsTable.ROCost, " _
                 & "ROInventoryPartsTable.ROTax, (ROInventoryPartsTable.ROQty * ROInventoryPartsTable.ROCost) " _
                 & "+ ROInventoryPartsTable.ROTax AS ROTotal, " _
                 & "ROHeaderTable.ROHeaderID, ROHeaderTable.DateCompleted, UnitMasterTable.UnitCode, " _
                 & "PartCodeTable.PartCode, PartCodeTable.Description, LocationCodeTable.LocationCode " _
                 & "FROM ROInventoryPartsTable INNER JOIN " _
                 & "RODetailTable ON " _
                 & "ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID INNER JOIN " _
                 & "ROHeaderTable ON " _
                 & "RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID INNER JOIN " _
                 & "UnitMasterTable ON " _
                 & "ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER JOIN " _
                 & "InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " _
                 & "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN " _
                 & "LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID "

        ' SystemID is tested on the inventory record rather than on any RO table.
        strSQL = strSQL & " WHERE (InventoryMasterTable.SystemID = " & SystemID & ") "
        ' BinShelfCodeTable is not joined in this query, so no bin/shelf range can be applied
        ' under either sort.
        Select Case SortOrder
            Case sortPartCode
                strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" _
                         & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                         & SqlText(FirstCode) & "' and '" _
                         & SqlText(LastCode) & "') "
                ' Between includes both ends. A DateCompleted later than midnight on LastDate
                ' falls outside the range. ToShortDateString follows the current culture, and the
                ' database must read dates in that same format.
                strSQL = strSQL & " AND (ROHeaderTable.DateCompleted Between '" _
                         & FirstDate.ToShortDateString & "' AND '" _
                         & LastDate.ToShortDateString & "') "
                ' This is the only order in the class that leads with part code instead of
                ' location. All uses of one part across locations print together.
                strSQL = strSQL & " Order By PartCodeTable.PartCode, LocationCodeTable.LocationCode "
            ' Both sort orders filter on the part code range; only the row order differs from the
            ' part code branch.
            Case Else
                strSQL = strSQL & " AND (PartCodeTable.PartCode Between '" _
                         & SqlText(FirstCode2) & "' and '" & SqlText(LastCode2) & "') "
                strSQL = strSQL & " And (LocationCodeTable.LocationCode Between '" _
                         & SqlText(FirstCode) & "' and '" _
                         & SqlText(LastCode) & "') "
                strSQL = strSQL & " AND (ROHeaderTable.DateCompleted Between '" _
                         & FirstDate.ToShortDateString & "' AND '" _
                         & LastDate.ToShortDateString & "') "
                ' Any sort other than part code groups by location first and then by part,
                ' matching the other reports' layout order.
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, PartCodeTable.PartCode"
        End Select

        SQLCommand = strSQL
        ' The usage report prints no filter text.
        ReportFilterText = ""
    End Sub

    ''' <summary>
    ''' Builds a multi-statement batch around temporary tables. LastUpdate is first cleared and then
    ''' refilled from usage history, so the stored LastUpdate value never reaches the report.
    ''' </summary>
    Private Sub InventorySlowUseSQL()
        Dim strSQL As String
        strSQL = Space(0)

        ' #WorkingData copies every inventory row joined to its part and location, with TotalCost
        ' as QtyOnHand times PartCost. #ROData holds each InventoryID's latest PartDate, and
        ' #FuelData its latest fluid ticket date reached through the tank. They are applied in
        ' that order, so a fuel date overwrites a part date for the same item even when it is
        ' older. Items with no history keep a Null LastUpdate, which SQL Server sorts first in
        ' ascending order, so never-used items lead, then the oldest. SystemID, the code ranges
        ' and bIncludeZero play no part.
        strSQL = "SELECT InventoryMasterTable.InventoryID, " _
                 & "LocationCodeTable.LocationCode, " _
                 & "PartCodeTable.PartCode, PartCodeTable.Description, " _
                 & "InventoryMasterTable.LastUpdate, " _
                 & "InventoryMasterTable.QtyOnHand, " _
                 & "InventoryMasterTable.PartCost, " _
                 & "InventoryMasterTable.QtyOnHand * InventoryMasterTable.PartCost AS TotalCost, " _
                 & "InventoryMasterTable.LowLevel, " _
                 & "InventoryMasterTable.HighLevel " _
                 & "INTO #WorkingData " _
                 & "FROM InventoryMasterTable INNER JOIN " _
                 & "PartCodeTable ON " _
                 & "InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN " _
                 & "LocationCodeTable ON " _
                 & "InventoryMasterTable.LocationID = LocationCodeTable.LocationID; " _
                 & "Update #WorkingData Set LastUpdate = Null; " _
                 & "Select Max(PartDate) AS LastPartDate, InventoryID INTO #ROData " _
                 & "From ROInventoryPartsTable " _
                 & "Group By InventoryID; " _
                 & "Update #WorkingData " _
                 & " Set #WorkingData.LastUpdate = #ROData.LastPartDate " _
                 & "From #ROData " _
                 & "Where #WorkingData.InventoryID = #ROData.InventoryID; " _
                 & "SELECT  Max(PostedFluidTicketTable.TicketDate) AS LastDate, " _
                 & "InventoryMasterTable.InventoryID Into #FuelData " _
                 & "FROM InventoryMasterTable " _
                 & "INNER JOIN TankCodeTable " _
                 & "ON InventoryMasterTable.InventoryID = TankCodeTable.InventoryID " _
                 & "INNER JOIN PostedFluidTicketTable " _
                 & "ON TankCodeTable.TankID = PostedFluidTicketTable.TankID " _
                 & "Group By InventoryMasterTable.InventoryID; " _
                 & "Update #WorkingData " _
                 & " Set #WorkingData.LastUpdate = #FuelData.LastDate " _
                 & "From #FuelData " _
                 & "Where #WorkingData.InventoryID = #FuelData.InventoryID; " _
                           & "Select Top " & sngPercent.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Percent * " _
                           & "From #WorkingData Where QtyOnHand > 0 " _
                           & "Order By LastUpdate, TotalCost Desc; " _
                           & "Drop Table #FuelData; " _
                           & "Drop Table #ROData; " _
                           & "Drop Table #WorkingData;"
        ' sngPercent is written with InvariantCulture, so 12.5 becomes 12.5 in the SQL under any
        ' locale, and the default of 100 keeps every row. Only QtyOnHand above zero survives the
        ' final select. The batch drops all three temp tables at the end; SELECT INTO fails when
        ' its target exists, so a later run on the same connection depends on those drops.
        SQLCommand = strSQL
        ' States the percentage used, so the printed list is understood to be partial.
        ReportFilterText = "INCLUDES TOP " & sngPercent.ToString _
                           & " PERCENT OF SLOW PARTS"
    End Sub

    ''' <summary>
    ''' Handles the base class's FormatSections event. It works on crReport, the layout named in
    ''' GetReport, first setting the range captions in section 2 and then suppressing sections by
    ''' index for the current type, sort, level and Filter text. Suppression only hides printed
    ''' sections; the rows returned by the SQL are unchanged.
    ''' </summary>
    Private Sub clsInventoryMasterRpts_FormatSections() Handles MyBase.FormatSections
        Dim secTitle As CRAXDRT.Section
        Dim strText As String

        strText = Space(0)

        ' Label layouts have no range captions or optional sections, so nothing here applies to
        ' them.
        Select Case TypeReport
            Case typeAvery4011
                Exit Sub
            Case typeAvery5163
                Exit Sub
        End Select

        ' Section 2 carries the range captions. Objects are matched by name, so a layout lacking
        ' one of these names just skips it.
        secTitle = crReport.Sections.Item(2)
        ' rboObject is declared As Object, so under Option Strict Off the Name and SetText calls
        ' bind at run time. A report object lacking them would fail only when reached.
        For Each rboObject As Object In secTitle.ReportObjects
            Select Case rboObject.Name
                Case "FirstLocationCode"
                    strText = "FIRST LOCATION:  " & Me.FirstCode
                    ' Captions are upper-cased, so a code entered in lower case prints in
                    ' capitals.
                    rboObject.SetText(strText.ToUpper)
                Case "LastLocationCode"
                    strText = "LAST LOCATION:  " & Me.LastCode
                    rboObject.SetText(strText.ToUpper)
                ' The part captions always print FirstCode2 and LastCode2 under the PART wording,
                ' whichever sort is in effect.
                Case "FirstPartCode"
                    strText = "FIRST PART:  " & Me.FirstCode2
                    rboObject.SetText(strText.ToUpper)
                Case "LastPartCode"
                    strText = "LAST PART:  " & Me.LastCode2
                    rboObject.SetText(strText.ToUpper)

            End Select
        Next rboObject


        ' Section numbers index into the layout file chosen in GetReport. Reordering sections in a
        ' .rpt file, or changing which file a branch loads, shifts these numbers.
        Select Case Me.TypeReport
            Case typeInventorySlowUseList
                ' Filter is compared as the text "False". When it matches, the branches below hide
                ' the section that prints the filter text.
                If Filter = "False" Then
                    secTitle = crReport.Sections.Item(5)
                    secTitle.Suppress = True
                End If
            ' Under bin/shelf sort, no usage section is hidden even when Filter matches.
            Case typeInventoryUssageReport
                If Filter = "False" Then
                    Select Case SortOrder
                        Case sortLocation
                            ' The summary and non-summary usage layouts are different files, so
                            ' the same section falls at a different index.
                            If ReportLevel = constSummaryRpt Then
                                secTitle = crReport.Sections.Item(7)
                            Else
                                secTitle = crReport.Sections.Item(5)
                            End If
                            secTitle.Suppress = True
                        Case sortPartCode
                            ' Both part code usage layouts, FW000329 and FW000328, are given index
                            ' 4 regardless of level.
                            secTitle = crReport.Sections.Item(4)
                            secTitle.Suppress = True
                    End Select

                End If
            ' These indexes follow GetReport: bin/shelf sort loads FW000299.rpt (section 6) and
            ' part code sort loads FW000301.rpt (section 5).
            Case typePhysicalInventoryReport
                If Filter = "False" Then
                    Select Case SortOrder
                        Case sortBinShelf
                            secTitle = crReport.Sections.Item(6)
                            secTitle.Suppress = True
                        Case sortPartCode
                            secTitle = crReport.Sections.Item(5)
                            secTitle.Suppress = True
                    End Select
                End If
            ' Master list indexes depend on both the sort, which picks the file, and the level,
            ' which decides how many detail sections are hidden inside that file.
            Case typeInventoryMasterList
                Select Case SortOrder
                    Case sortBinShelf
                        If Filter = "False" Then
                            secTitle = crReport.Sections.Item(6)
                            secTitle.Suppress = True
                        End If
                        ' Summary hides three detail sections and medium hides one; detail hides
                        ' none. The bin/shelf layout sits one section later than the part code
                        ' layout, giving 7 to 9 here against 6 to 8 below.
                        Select Case ReportLevel
                            Case constSummaryRpt
                                secTitle = crReport.Sections.Item(7)
                                secTitle.Suppress = True
                                secTitle = crReport.Sections.Item(8)
                                secTitle.Suppress = True
                                secTitle = crReport.Sections.Item(9)
                                secTitle.Suppress = True
                            Case constMediumRpt
                                secTitle = crReport.Sections.Item(9)
                                secTitle.Suppress = True
                        End Select
                    Case Else
                        If Filter = "False" Then
                            secTitle = crReport.Sections.Item(5)
                            secTitle.Suppress = True
                        End If
                        Select Case ReportLevel
                            Case constSummaryRpt
                                secTitle = crReport.Sections.Item(6)
                                secTitle.Suppress = True
                                secTitle = crReport.Sections.Item(7)
                                secTitle.Suppress = True
                                secTitle = crReport.Sections.Item(8)
                                secTitle.Suppress = True
                            Case constMediumRpt
                                secTitle = crReport.Sections.Item(8)
                                secTitle.Suppress = True
                        End Select
                End Select
            ' Both valuation types share these indexes. For example, valuation by part code loads
            ' FW000106.rpt, and section 4 is hidden when Filter matches.
            Case typeInventoryValuationReport, typeOptimalValuationReport
                Select Case SortOrder
                    ' sortLocation is not among the sorts offered in New, so bin/shelf sort falls
                    ' to Case Else and uses index 4, like part code.
                    Case sortLocation
                        If Filter = "False" Then
                            secTitle = crReport.Sections.Item(5)
                            secTitle.Suppress = True
                        End If
                    Case Else
                        If Filter = "False" Then
                            secTitle = crReport.Sections.Item(4)
                            secTitle.Suppress = True
                        End If
                End Select
        End Select

    End Sub

End Class
