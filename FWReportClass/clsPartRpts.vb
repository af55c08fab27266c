''' <summary>
''' Builds two families of reports from standard base-class events. clsPartUsageRpts lists parts
''' used on closed repair orders within a date range, with cost totals. It combines inventory parts
''' with outside parts unless Filter limits it to inventory parts. clsPartRpts lists the part-code
''' master with its category and warranty columns, optionally limited to active parts. In each class
''' the constructor registers the sort orders and report levels and sets defaults. The GetReport
''' handler picks the report file and title, and the GetSQLCommand handler assembles SQLCommand and
''' ReportFilterText from SystemID, the date range and the FirstCode/LastCode range. clsPartRpts
''' also suppresses layout sections by index when FormatSections is raised.
''' </summary>
Public Class clsPartUsageRpts
    Inherits clsStandardReport

    Public Const sortUnitCode As String = "UNIT ID"
    Public Const sortPartCode As String = "PART CODE"
    Public Const sortCategoryCode As String = "CATEGORY CODE"

    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Part code is listed first and set as the default sort, and summary is the default level.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        colSortOrders.Add(sortPartCode)
        colSortOrders.Add(sortUnitCode)
        colSortOrders.Add(sortCategoryCode)
        MyBase.SortOrder = sortPartCode

        colReportLevels.Add(constSummaryRpt)
        colReportLevels.Add(constDetailRpt)
        MyBase.ReportLevel = constSummaryRpt

        TableName = "ROHeaderTable"

    End Sub

    ''' <summary>
    ''' Picks one of six report files from sort order and level. Combinations outside these
    ''' constants leave ReportName unchanged.
    ''' </summary>
    Private Sub clsPartUsageRpts_GetReport() Handles MyBase.GetReport
        Select Case SortOrder
            Case sortPartCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FW000272.rpt"
                        ReportTitle = "DETAIL PART USAGE REPORT BY PART CODE"
                    Case constSummaryRpt
                        ReportName = "FW000273.rpt"
                        ReportTitle = "SUMMARY PART USAGE REPORT BY PART CODE"
                End Select
            Case sortUnitCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FW000274.rpt"
                        ReportTitle = "DETAIL PART USAGE REPORT BY UNIT ID"
                    Case constSummaryRpt
                        ReportName = "FW000275.rpt"
                        ReportTitle = "SUMMARY PART USAGE REPORT BY UNIT ID"
                End Select
            Case sortCategoryCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FW000276.rpt"
                        ReportTitle = "DETAIL PART USAGE REPORT BY CATEGORY CODE"
                    Case constSummaryRpt
                        ReportName = "FW000277.rpt"
                        ReportTitle = "SUMMARY PART USAGE REPORT BY CATEGORY CODE"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Builds a single SELECT, or a UNION ALL of two SELECTs, with no ORDER BY; row order is left
    ''' to the chosen report file.
    ''' </summary>
    Private Sub clsPartUsageRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        Dim strSQL As String = Space(0)

        ' Both SELECTs in the union must return the same columns in the same order. That is why
        ' the inventory side emits a literal 0 as ROFreight. Inventory parts reach PartCodeTable
        ' through InventoryMasterTable, while outside parts below join on their own PartID.
        strSQL = "SELECT ROHeaderTable.SystemID, " & _
                     "ROHeaderTable.ROHeaderID, " & _
                     "ROHeaderTable.DateCompleted, " & _
                     "ROHeaderTable.Status, " & _
                     "UnitMasterTable.UnitCode, " & _
                    "ROInventoryPartsTable.ROQty, " & _
                    "ROInventoryPartsTable.ROCost, " & _
                    "ROInventoryPartsTable.ROTax, " & _
                    "0 as ROFreight, " & _
                    "(ROInventoryPartsTable.ROQty * ROInventoryPartsTable.ROCost) + ROInventoryPartsTable.ROTax AS ROTotal, " & _
                    "PartCodeTable.PartCode, " & _
                    "CategoryCodeTable.CategoryCode, " & _
                    "PartCodeTable.Description, " & _
                    "RepairCodeTable.RepairCode " & _
                    "FROM ROInventoryPartsTable " & _
                    "INNER JOIN RODetailTable ON ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID " & _
                    "INNER JOIN ROHeaderTable  ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                    "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID " & _
                    "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                    "INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID " & _
                    "INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "
        ' Only closed repair orders of the current system count, and only within the
        ' completion-date range.
        strSQL = strSQL & "WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND (ROHeaderTable.Status = '" & "CLOSED" & "') "
        ' BETWEEN is inclusive, and the dates are embedded as current-culture short-date text.
        strSQL = strSQL & "AND  (ROHeaderTable.DateCompleted BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') "

        ' The code range goes on the column matching the sort. Quotes are doubled so that a code
        ' containing an apostrophe stays inside the literal.
        Select Case SortOrder
            'Need to append the range to the WHERE clause
            Case sortPartCode
                strSQL = strSQL & "AND  PartCodeTable.PartCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
            Case sortUnitCode
                strSQL = strSQL & "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
            Case sortCategoryCode
                strSQL = strSQL & "AND  CategoryCodeTable.CategoryCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
        End Select

        'If the user selects 'no filter' - Add the outside part select statement with the union all
        'If the user selects 'inventory parts only' do not add the union statement
        If Filter = "NO FILTER" Then
            ' ROTotal is quantity times cost plus tax, plus freight for outside parts. Example:
            ' qty 2 at 10.00 with 1.60 tax gives 21.60, and the same line with 5.00 freight gives
            ' 26.60. UNION ALL keeps identical rows from both sides instead of merging them.
            strSQL = strSQL & "UNION ALL " & _
                                          "SELECT ROHeaderTable.SystemID, " & _
                                                 "ROHeaderTable.ROHeaderID, " & _
                                                 "ROHeaderTable.DateCompleted, " & _
                                                 "ROHeaderTable.Status, " & _
                                                 "UnitMasterTable.UnitCode, " & _
                                                 "ROOutsidePartsTable.ROQty, " & _
                                                 "ROOutsidePartsTable.ROCost, " & _
                                                 "ROOutsidePartsTable.ROTax, " & _
                                                 "ROOutsidePartsTable.ROFreight, " & _
                                                 "(ROOutsidePartsTable.ROQty * ROOutsidePartsTable.ROCost) + ROOutsidePartsTable.ROTax + ROOutsidePartsTable.ROFreight AS ROTotal, " & _
                                                 "PartCodeTable.PartCode, " & _
                                                 "CategoryCodeTable.CategoryCode, " & _
                                                 "PartCodeTable.Description, " & _
                                                 "RepairCodeTable.RepairCode " & _
                                          "FROM  ROOutsidePartsTable  " & _
                                          "INNER JOIN RODetailTable ON ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID " & _
                                          "INNER JOIN ROHeaderTable ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
                                          "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                                          "INNER  JOIN PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID " & _
                                          "INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID " & _
                                          "INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "

            ' The outside-parts SELECT repeats the system, status and date conditions, because a
            ' WHERE clause applies to only one side of a UNION.
            strSQL = strSQL & "WHERE (ROHeaderTable.SystemID = " & SystemID & ") AND (ROHeaderTable.Status = '" & "CLOSED" & "') "
            strSQL = strSQL & "AND  (ROHeaderTable.DateCompleted BETWEEN '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') "
        End If

        ' This range condition attaches to whichever WHERE clause was written last. With NO FILTER
        ' that is the outside-parts query, so both sides end up bounded by the same code range.
        Select Case SortOrder
            'Need to append the range to the WHERE clause
            Case sortPartCode
                strSQL = strSQL & "AND  PartCodeTable.PartCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
            Case sortUnitCode
                strSQL = strSQL & "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
            Case sortCategoryCode
                strSQL = strSQL & "AND  CategoryCodeTable.CategoryCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
        End Select

        SQLCommand = strSQL
        ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        ' Filter is compared to the exact text NO FILTER. Any other value, including an empty one,
        ' is reported as inventory parts only, matching the SQL above.
        If Filter = "NO FILTER" Then
            ReportFilterText = ReportFilterText & vbNewLine & "ALL PARTS"
        Else
            ReportFilterText = ReportFilterText & vbNewLine & "INVENTORY PARTS ONLY"
        End If


    End Sub

End Class

''' <summary>
''' Lists the part-code master rather than usage. Its sort and level constants are private, so
''' callers choose them only through the base collections.
''' </summary>
Public Class clsPartRpts
    Inherits clsStandardReport

    Private Const sortPartCode As String = "BY PART CODE"
    Private Const sortCategory As String = "BY CATEGORY CODE"

    Private Const constSummaryRpt As String = "SUMMARY REPORT"
    Private Const constDetailRpt As String = "DETAIL REPORT"


    ''' <summary>
    ''' Summary level and part-code sort are the defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        colSortOrders.Add(sortPartCode)
        colSortOrders.Add(sortCategory)
        MyBase.SortOrder = sortPartCode

        colReportLevels.Add(constSummaryRpt)
        colReportLevels.Add(constDetailRpt)
        MyBase.ReportLevel = constSummaryRpt

        ' The report is driven by PartCodeTable, one row per part code.
        TableName = "PartCodeTable"

    End Sub

    ''' <summary>
    ''' Summary and detail share the same two report files and differ only in title. Any level
    ''' outside the two constants falls back to the summary part-code file and title.
    ''' </summary>
    Private Sub clsPartRpts_GetReport() Handles MyBase.GetReport
        Select Case ReportLevel
            Case constSummaryRpt
                Select Case SortOrder
                    Case sortPartCode
                        ReportName = "FW000010.rpt"
                        ReportTitle = "SUMMARY PART LIST BY PART CODE "
                    Case sortCategory
                        ReportName = "FW000011.rpt"
                        ReportTitle = "SUMMARY PART LIST BY CATEGORY CODE "
                End Select
            Case constDetailRpt
                Select Case SortOrder
                    Case sortPartCode
                        ' The same file as the summary part-code report; FormatSections below
                        ' changes what it shows at summary level.
                        ReportName = "FW000010.rpt"
                        ReportTitle = "DETAIL PART LIST BY PART CODE "
                    Case sortCategory
                        ReportName = "FW000011.rpt"
                        ReportTitle = "DETAIL PART LIST BY CATEGORY CODE "
                End Select
            Case Else
                ReportName = "FW000010.rpt"
                ReportTitle = "SUMMARY PART LIST BY PART CODE "
        End Select

    End Sub

    ''' <summary>
    ''' Joins each part to its category and returns the warranty columns. The inner join drops any
    ''' part whose CategoryID has no matching category row.
    ''' </summary>
    Private Sub clsPartRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        Dim strSQL As String = Space(0)

        strSQL = "SELECT PartCodeTable.PartID, " & _
                 "PartCodeTable.PartCode, " & _
                 " PartCodeTable.Description, " & _
                 " PartCodeTable.CategoryID, " & _
                 " CategoryCodeTable.CategoryCode, " & _
                 " PartCodeTable.Active, " & _
                 "PartCodeTable.WarrantyDays, " & _
                 "PartCodeTable.WarrantyMiles, " & _
                 "PartCodeTable.WarrantyHours FROM PartCodeTable " & _
                 "INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID "

        ' The WHERE or trailing AND written here is completed by the range condition below, so the
        ' two blocks must stay together. ReportFilterText records which branch was taken.
        If ActiveOnly = True Then
            strSQL = strSQL & "WHERE PartCodeTable.Active = 1 AND "
            ReportFilterText = "ACTIVE ONLY"
        Else
            strSQL = strSQL & "WHERE  "
            ReportFilterText = "NO FILTER"
        End If

        ' The range column and the ORDER BY follow the sort. Category sort orders parts by part
        ' code within each category.
        Select Case SortOrder
            Case sortPartCode
                ' Single quotes in the codes are doubled to keep them inside the SQL literals.
                ' BETWEEN includes both FirstCode and LastCode.
                strSQL = strSQL & " PartCodeTable.PartCode Between " & "'" & Replace(FirstCode, "'", "''") & "'" & " and " & "'" & Replace(LastCode, "'", "''") & "'" & " "
                strSQL = strSQL & "Order by PartCodeTable.PartCode"
            Case sortCategory
                strSQL = strSQL & " CategoryCodeTable.CategoryCode Between " & "'" & Replace(FirstCode, "'", "''") & "'" & " and " & "'" & Replace(LastCode, "'", "''") & "'" & " "
                strSQL = strSQL & "Order by CategoryCodeTable.CategoryCode, PartCodeTable.PartCode"
        End Select

        SQLCommand = strSQL

    End Sub

    ''' <summary>
    ''' Runs when the base class raises FormatSections, and acts only at summary level. It hides
    ''' layout sections by position, so the indexes depend on the section order in the report files
    ''' chosen above.
    ''' </summary>
    Private Sub clsPartRpts_FormatSections() Handles MyBase.FormatSections
        If ReportLevel = constSummaryRpt Then
            With crReport.Sections
                If SortOrder = sortPartCode Then
                    ' With part-code sort at summary level, sections 5 and 6 are both suppressed.
                    .Item(5).Suppress = True
                    .Item(6).Suppress = True
                Else
                    ' With category sort at summary level, only section 6 is suppressed.
                    .Item(6).Suppress = True
                End If
            End With
        End If
    End Sub

End Class
