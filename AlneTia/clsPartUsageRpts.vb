''' <summary>
''' Produces a part usage report covering parts charged to closed repair orders. It has three sort
''' orders and summary or detail levels, giving six report files. The constructor adds the options
''' and sets the part-code summary as the default. On GetReport, a nested Select Case picks the file
''' and title. On GetSQLCommand, one UNION ALL query is built from two halves: parts drawn from
''' inventory, and outside parts. Both halves carry identical company, status, date and code-range
''' filters, and both output the same fourteen columns in the same order.
''' </summary>
Public Class clsPartUsageRpts
    Inherits clsStandardReport
#Region "Constants"
    ''' <summary>
    ''' These public texts are both the entries in colSortOrders and the values matched when
    ''' choosing the report file and the code-range column.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT ID"
    Public Const sortPartCode As String = "PART CODE"
    Public Const sortCategoryCode As String = "CATEGORY CODE"

    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

#End Region

#Region "Event Procedures"

    Public Sub New()

        MyBase.New()

        '-- initialize the sort orders
        With colSortOrders

            .Add(sortPartCode)
            .Add(sortUnitCode)
            .Add(sortCategoryCode)

        End With
        SortOrder = sortPartCode

        '-- initialize the report levels
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        '-- initialize the properties of this report
        TableName = "ROHeaderTable"

    End Sub

    Private Sub clsPartUsageRpts_GetReport() Handles Me.GetReport

        ' Each sort and level pair has its own file. For example, unit sort at summary level gives
        ' FWC00275.rpt.
        Select Case SortOrder
            Case sortPartCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FWC00272.rpt"
                        ReportTitle = "DETAIL PART USAGE REPORT BY PART CODE"
                    Case constSummaryRpt
                        ReportName = "FWC00273.rpt"
                        ReportTitle = "SUMMARY PART USAGE REPORT BY PART CODE"
                End Select
            Case sortUnitCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FWC00274.rpt"
                        ReportTitle = "DETAIL PART USAGE REPORT BY UNIT ID"
                    Case constSummaryRpt
                        ReportName = "FWC00275.rpt"
                        ReportTitle = "SUMMARY PART USAGE REPORT BY UNIT ID"
                End Select
            Case sortCategoryCode
                Select Case ReportLevel
                    Case constDetailRpt
                        ReportName = "FWC00276.rpt"
                        ReportTitle = "DETAIL PART USAGE REPORT BY CATEGORY CODE"
                    Case constSummaryRpt
                        ReportName = "FWC00277.rpt"
                        ReportTitle = "SUMMARY PART USAGE REPORT BY CATEGORY CODE"
                End Select
        End Select

    End Sub

    Private Sub clsPartUsageRpts_GetSQLCommand() Handles Me.GetSQLCommand
        '-- build the select statement for the report
        Dim strSQL As String = Space(0)

        ' Inventory half: the part is reached through InventoryMasterTable.PartID. ROFreight is a
        ' constant 0 here so that the column count and order match the outside-parts half, as
        ' UNION ALL requires. ROTotal is qty × cost + tax; for example, 3 × 12.50 + 2.25 = 39.75.
        strSQL = "SELECT " & _
               "SystemControlTable.SystemCode, " & _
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
                "INNER JOIN SystemControlTable ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                "INNER JOIN InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID " & _
                "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                "INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID " & _
                "INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "

        ' Each half of a UNION has its own WHERE clause, so these filters are repeated below. A
        ' change to one filter must be made in both places.
        strSQL &= "WHERE (SystemControlTable.SystemCode " & _
                  "Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

        strSQL &= "AND (ROHeaderTable.Status = 'CLOSED') "

        strSQL &= "AND (ROHeaderTable.DateCompleted BETWEEN '" & FirstDate.ToShortDateString & "' " & _
          "AND '" & LastDate.ToShortDateString & "') "

        ' The code range filters the column that matches the chosen sort order. An unrecognised
        ' SortOrder adds no code filter.
        Select Case SortOrder
            Case sortPartCode
                strSQL &= "AND  PartCodeTable.PartCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
            Case sortUnitCode
                strSQL &= "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
            Case sortCategoryCode
                strSQL &= "AND  CategoryCodeTable.CategoryCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
        End Select

        ' Outside half: PartID is read directly from the outside-parts row, and freight is part of
        ' the total; for example, 3 × 12.50 + 2.25 + 5.00 = 44.75. UNION ALL keeps duplicate rows,
        ' so identical lines from the two sources are both counted.
        strSQL &= "UNION ALL SELECT " & _
            "SystemControlTable.SystemCode, " & _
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
               "FROM  ROOutsidePartsTable " & _
               " INNER JOIN RODetailTable ON ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID " & _
               "INNER JOIN ROHeaderTable ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
               "INNER JOIN SystemControlTable ON ROHeaderTable.SystemID = SystemControlTable.SystemID " & _
               "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
               "INNER  JOIN PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID " & _
               "INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID " & _
               "INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID "


        ' This repeats the inventory half's company, status, date and code filters so that both
        ' sources cover the same range.
        strSQL &= "WHERE (SystemControlTable.SystemCode " & _
                  "Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

        strSQL &= "AND (ROHeaderTable.Status = 'CLOSED') "

        strSQL &= "AND (ROHeaderTable.DateCompleted BETWEEN '" & FirstDate.ToShortDateString & "' " & _
          "AND '" & LastDate.ToShortDateString & "') "

        Select Case SortOrder
            Case sortPartCode
                strSQL &= "AND  PartCodeTable.PartCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
            Case sortUnitCode
                strSQL &= "AND  UnitMasterTable.UnitCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
            Case sortCategoryCode
                strSQL &= "AND  CategoryCodeTable.CategoryCode BETWEEN '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "' "
        End Select

        ' SQLCommand receives the complete union. The filter text shows only the date range, not
        ' the company or code ranges.
        SQLCommand = strSQL
        ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString

    End Sub
#End Region

End Class
