''' <summary>
''' Builds four kinds of tire report (inventory, flats, retreads and cost analysis) by filling the
''' inherited option lists in the constructor and answering the GetReport and GetSQLCommand events.
''' TypeReport, ReportLevel and SortOrder together pick the report file and title. TypeReport alone
''' picks which private builder composes SQLCommand. Each builder limits rows to the
''' FirstCompany..LastCompany system code range and to a FirstCode..LastCode range whose column
''' depends on the report type. Flats and retreads also get a date range, and each builder sets
''' ReportFilterText to describe the active-tires filter. The class keeps no field of its own, and
''' all of its state lives in inherited properties.
''' </summary>
Public Class clsTireInventoryRpts

    Inherits clsStandardReport

#Region "Constants"

    ''' <summary>
    ''' Each constant's text is both what the option lists hold and what the Select Case branches
    ''' compare against, so changing a value affects both.
    ''' </summary>
    Public Const typeTireInventoryRpt As String = "TIRE INVENTORY REPORT"
    Public Const typeTireFlatReport As String = "TIRE FLAT REPORT"
    Public Const typeTireRetreadReport As String = "TIRE RETREAD REPORT"
    Public Const typeTireCostReport As String = "TIRE COST ANALYSIS REPORT"
    ''' <summary>
    ''' Only TIRE ID and UNIT ID are matched in GetReport and in the inventory and flat builders.
    ''' The cost report ranges and sorts on definition code whatever SortOrder holds.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortTireID As String = "TIRE ID"
    Public Const sortDefinition As String = "DEFINITION CODE"
    Public Const filterAllRecords As String = "ALL RECORDS"
    ''' <summary>
    ''' Choosing this filter adds Active = 1 to each query and sets ReportFilterText to this text.
    ''' </summary>
    Public Const filterActiveTires As String = "ACTIVE TIRES ONLY"
    Public Const levelSummary As String = "SUMMARY"
    Public Const levelDetail As String = "DETAIL"

#End Region

    Public Sub New()
        MyBase.New()

        ' With the defaults set below (inventory, tire ID, summary, all records), an untouched
        ' instance resolves in GetReport to FWC00288, the summary inventory report by tire ID.
        colTypeReport.Add(typeTireInventoryRpt)
        colTypeReport.Add(typeTireFlatReport)
        colTypeReport.Add(typeTireRetreadReport)
        colTypeReport.Add(typeTireCostReport)
        TypeReport = typeTireInventoryRpt

        colSortOrders.Add(sortTireID)
        colSortOrders.Add(sortUnitID)
        colSortOrders.Add(sortDefinition)
        SortOrder = sortTireID

        colReportLevels.Add(levelSummary)
        colReportLevels.Add(levelDetail)
        ReportLevel = levelSummary

        colFilters.Add(filterAllRecords)
        colFilters.Add(filterActiveTires)
        Filter = filterAllRecords

        TableName = "TireInventoryTable"
    End Sub

    ''' <summary>
    ''' Resolves ReportName and ReportTitle from nested choices of type, level and sort. A
    ''' combination matched by no Case leaves both properties holding their earlier values.
    ''' </summary>
    Private Sub clsRepairRpts_GetReport() Handles Me.GetReport
        Select Case TypeReport
            Case typeTireInventoryRpt
                Select Case ReportLevel
                    Case levelDetail
                        ' Example: inventory type, DETAIL level and UNIT ID sort select FWC00287
                        ' with the title ending BY UNIT ID.
                        Select Case SortOrder
                            Case sortTireID
                                ReportName = "FWC00286.rpt"
                                ReportTitle = "DETAIL TIRE INVENTORY REPORT BY TIRE ID"
                            Case sortUnitID
                                ReportName = "FWC00287.rpt"
                                ReportTitle = "DETAIL TIRE INVENTORY REPORT BY UNIT ID"
                        End Select
                    Case levelSummary
                        Select Case SortOrder
                            Case sortTireID
                                ReportName = "FWC00288.rpt"
                                ReportTitle = "SUMMARY TIRE INVENTORY REPORT BY TIRE ID"
                            Case sortUnitID
                                ReportName = "FWC00289.rpt"
                                ReportTitle = "SUMMARY TIRE INVENTORY REPORT BY UNIT ID"
                        End Select
                End Select
            Case typeTireFlatReport
                Select Case ReportLevel
                    Case levelDetail
                        Select Case SortOrder
                            Case sortTireID
                                ReportName = "FWC00290.rpt"
                                ReportTitle = "DETAIL TIRE FLAT REPORT BY TIRE ID"
                            Case sortUnitID
                                ReportName = "FWC00291.rpt"
                                ReportTitle = "DETAIL TIRE FLAT REPORT BY UNIT ID"
                        End Select
                    Case levelSummary
                        Select Case SortOrder
                            Case sortTireID
                                ReportName = "FWC00292.rpt"
                                ReportTitle = "SUMMARY TIRE FLAT REPORT BY TIRE ID"
                            Case sortUnitID
                                ReportName = "FWC00293.rpt"
                                ReportTitle = "SUMMARY TIRE FLAT REPORT BY UNIT ID"
                        End Select
                End Select
            ' Retread and cost reports branch on level only, so SortOrder does not change which
            ' file they use.
            Case typeTireRetreadReport
                Select Case ReportLevel
                    Case levelDetail
                        ReportName = "FWC00294.rpt"
                        ReportTitle = "DETAIL TIRE RETREAD REPORT BY TIRE ID"
                    Case levelSummary
                        ReportName = "FWC00295.rpt"
                        ReportTitle = "SUMMARY TIRE RETREAD REPORT BY TIRE ID"
                End Select
            Case typeTireCostReport
                Select Case ReportLevel
                    Case levelDetail
                        ReportName = "FWC00296.rpt"
                        ReportTitle = "DETAIL TIRE COST ANALYSIS REPORT"
                    Case levelSummary
                        ReportName = "FWC00297.rpt"
                        ReportTitle = "SUMMARY TIRE COST ANALYSIS REPORT"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Hands SQL building to one builder per report type. A TypeReport outside the four constants
    ''' leaves SQLCommand unchanged.
    ''' </summary>
    Private Sub clsRepairRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Select Case TypeReport
            Case typeTireInventoryRpt
                SQLTireInventoryReports()
            Case typeTireFlatReport
                SQLTireFlatReport()
            Case typeTireRetreadReport
                SQLTireRetreadReport()
            Case typeTireCostReport
                SQLTireCostReport()
        End Select
    End Sub

    Private Sub SQLTireInventoryReports()
        Dim strCommand As String = Space$(0)

        ' All joins are INNER, so a tire with no matching system, location, definition,
        ' manufacturer or unit row is left out of the report.
        strCommand = "SELECT SystemControlTable.SystemCode, TireInventoryTable.TireID, " & _
                        "TireInventoryTable.TireCode, TireInventoryTable.Active, " & _
                        "TireInventoryTable.TireDefinitionID, " & _
                        "TireInventoryTable.TireLocationID, TireInventoryTable.TireManufacturerID, " & _
                        "TireInventoryTable.UnitID, TireInventoryTable.PurchaseDate, " & _
                        "TireInventoryTable.PurchasePrice, " & _
                        "TireInventoryTable.AnticipatedMiles, TireInventoryTable.ActualMiles, " & _
                        "TireInventoryTable.TreadDepth, TireInventoryTable.DateScrapped, " & _
                        "TireInventoryTable.LastUpdate, TireInventoryTable.WarrantyDate, " & _
                        "TireInventoryTable.WarrantyMiles, TireLocationTable.TireLocationCode, " & _
                        "TireLocationTable.Mounted, TireDefinitionCodeTable.TireDefinitionCode, " & _
                        "TireManufacturerCodeTable.TireManufacturerCode, UnitMasterTable.UnitCode " & _
                        "FROM TireInventoryTable INNER JOIN " & _
                        "SystemControlTable ON TireInventoryTable.SystemID = SystemControlTable.SystemID " & _
                        "INNER JOIN " & _
                        "TireLocationTable ON TireInventoryTable.TireLocationID = TireLocationTable.TireLocationID " & _
                        "INNER JOIN " & _
                        "TireDefinitionCodeTable ON TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID " & _
                        "INNER JOIN " & _
                        "TireManufacturerCodeTable ON " & _
                        "TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID " & _
                        "INNER JOIN " & _
                        "UnitMasterTable ON TireInventoryTable.UnitID = UnitMasterTable.UnitID "
        ' The company range is compared as text. The trailing AND expects the code-range clause
        ' that the next Select appends.
        strCommand = strCommand & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') AND "

        ' The code range is compared as text. Example: "T100".."T199" on TIRE ID also admits
        ' "T1000", because that string sorts between the two bounds.
        Select Case SortOrder
            Case sortTireID
                strCommand = strCommand & " (TireInventoryTable.TireCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
            Case sortUnitID
                strCommand = strCommand & " (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        End Select

        ' ReportFilterText reads "NO FILTER" here, while the other builders use "ALL TIRES" for
        ' the unfiltered case.
        Select Case Filter
            Case filterActiveTires
                strCommand = strCommand & "AND (TireInventoryTable.Active = 1) "
                ReportFilterText = filterActiveTires
            Case Else
                ReportFilterText = "NO FILTER"
        End Select

        ' Sorting by unit adds tire code as a second key, so tires on the same unit are listed in
        ' code order.
        Select Case SortOrder
            Case sortTireID
                strCommand = strCommand & " ORDER BY TireInventoryTable.TireCode"
            Case sortUnitID
                strCommand = strCommand & " ORDER BY UnitMasterTable.UnitCode, TireInventoryTable.TireCode "
        End Select

        SQLCommand = strCommand
    End Sub

    Private Sub SQLTireFlatReport()
        Dim strCommand As String = Space$(0)

        ' Location and unit come from the flat row itself, while manufacturer and definition are
        ' reached through the tire's inventory row. Both Active columns are aliased (TireActive,
        ' UnitActive) because two joined tables carry a column of that name.
        strCommand = "SELECT SystemControlTable.SystemCode, TireFlatTable.TireFlatID, TireFlatTable.TireID, " & _
                 "TireFlatTable.TireLocationID, TireFlatTable.UnitID, TireFlatTable.VendorID, " & _
                 "TireFlatTable.FlatDate, TireFlatTable.FlatCost, TireFlatTable.FlatMiles, " & _
                 "TireFlatTable.FlatInvoice, TireFlatTable.FlatNote, TireInventoryTable.TireCode, " & _
                 "TireInventoryTable.Active AS TireActive, TireLocationTable.TireLocationCode, " & _
                 "TireLocationTable.Mounted, TireManufacturerCodeTable.TireManufacturerCode, " & _
                 "TireDefinitionCodeTable.TireDefinitionCode, UnitMasterTable.UnitCode, " & _
                 "UnitMasterTable.Active AS UnitActive, VendorCodeTable.VendorCode " & _
                 "FROM TireFlatTable INNER JOIN " & _
                 "SystemControlTable ON TireFlatTable.SystemID = SystemControlTable.SystemID INNER JOIN " & _
                 "TireInventoryTable ON TireFlatTable.TireID = TireInventoryTable.TireID INNER JOIN " & _
                 "TireLocationTable ON TireFlatTable.TireLocationID = TireLocationTable.TireLocationID INNER JOIN " & _
                 "TireManufacturerCodeTable ON " & _
                 "TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID INNER JOIN " & _
                 "UnitMasterTable ON TireFlatTable.UnitID = UnitMasterTable.UnitID INNER JOIN " & _
                 "VendorCodeTable ON TireFlatTable.VendorID = VendorCodeTable.VendorID INNER JOIN " & _
                 "TireDefinitionCodeTable ON " & _
                 "TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID "

        strCommand = strCommand & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') AND "

        ' Both sort branches append the same date and filter clauses and differ only in the
        ' code-range column and the ORDER BY. A change to one branch usually needs the same change
        ' in the other.
        Select Case SortOrder
            Case sortTireID
                strCommand = strCommand & " (TireInventoryTable.TireCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
                ' FirstDate and LastDate are placed between quotes exactly as they stand, so the
                ' database's own conversion of that text to a date decides the range.
                strCommand = strCommand & "AND (TireFlatTable.FlatDate Between '" & FirstDate & "' AND '" & LastDate & "') "

                If Filter = filterActiveTires Then
                    strCommand = strCommand & " AND (TireInventoryTable.Active = 1) "
                    ReportFilterText = filterActiveTires
                Else
                    ReportFilterText = "ALL TIRES"
                End If

                strCommand = strCommand & "ORDER BY TireInventoryTable.TireCode"

            Case sortUnitID
                strCommand = strCommand & " (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
                strCommand = strCommand & "AND (TireFlatTable.FlatDate Between '" & FirstDate & "' AND '" & LastDate & "') "
                If Filter = filterActiveTires Then
                    strCommand = strCommand & " AND (TireInventoryTable.Active = 1) "
                    ReportFilterText = filterActiveTires
                Else
                    ReportFilterText = "ALL TIRES"
                End If
                strCommand = strCommand & "ORDER BY UnitMasterTable.UnitCode, TireInventoryTable.TireCode"
        End Select
        SQLCommand = strCommand
    End Sub

    Private Sub SQLTireRetreadReport()
        Dim strCommand As String = Space$(0)

        ' Unlike the flat query, this one joins no unit or location table, so only tire,
        ' manufacturer, definition and vendor codes are available to the layout.
        strCommand = "SELECT SystemControlTable.SystemCode, TireRetreadTable.TireRetreadID, " & _
                         "TireRetreadTable.TireID, TireRetreadTable.VendorID, TireRetreadTable.RetreadDate, " & _
                         "TireRetreadTable.RetreadCost, TireRetreadTable.RetreadMiles, " & _
                         "TireRetreadTable.RetreadInvoice, TireRetreadTable.RetreadNote, " & _
                         "TireInventoryTable.TireCode, " & _
                         "TireInventoryTable.Active AS TireActive, " & _
                         "TireManufacturerCodeTable.TireManufacturerCode, " & _
                         "TireDefinitionCodeTable.TireDefinitionCode, VendorCodeTable.VendorCode " & _
                         "FROM TireRetreadTable INNER JOIN " & _
                         "SystemControlTable ON TireRetreadTable.SystemID = SystemControlTable.SystemID " & _
                         "INNER JOIN " & _
                         "TireInventoryTable ON TireRetreadTable.TireID = TireInventoryTable.TireID " & _
                         "INNER JOIN " & _
                         "TireManufacturerCodeTable ON TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID " & _
                         "INNER JOIN " & _
                         "VendorCodeTable ON TireRetreadTable.VendorID = VendorCodeTable.VendorID " & _
                         "INNER JOIN " & _
                         "TireDefinitionCodeTable ON TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID "

        strCommand = strCommand & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') AND "

        ' The code range here always applies to tire code, whatever SortOrder holds.
        strCommand = strCommand & " (TireInventoryTable.TireCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        strCommand = strCommand & "AND (TireRetreadTable.RetreadDate Between '" & FirstDate & "' AND '" & LastDate & "') "

        Select Case Filter
            Case filterActiveTires
                strCommand = strCommand & " AND (TireInventoryTable.Active = 1) "
                ReportFilterText = filterActiveTires
            Case Else
                ReportFilterText = "ALL TIRES"
        End Select

        ' Ordering by tire code, then retread date, lists each tire's retreads in chronological
        ' order.
        strCommand = strCommand & "ORDER BY TireInventoryTable.TireCode, " & _
                     "TireRetreadTable.RetreadDate"

        SQLCommand = strCommand
    End Sub

    Private Sub SQLTireCostReport()
        Dim strCommand As String = Space$(0)

        ' TotalCost is summed in the query. Example: a price of 100, a retread cost of 40 and a
        ' flat cost of 15 give 155. Under standard SQL, a NULL in any of the three makes the total
        ' NULL.
        strCommand = "SELECT SystemControlTable.SystemCode, TireInventoryTable.TireCode, " & _
                     "TireInventoryTable.PurchaseDate, " & _
                     " TireInventoryTable.PurchasePrice, TireInventoryTable.RetreadCost, " & _
                     "TireInventoryTable.FlatCost, " & _
                     "TireInventoryTable.PurchasePrice + TireInventoryTable.RetreadCost + " & _
                     "TireInventoryTable.FlatCost AS TotalCost, " & _
                     "TireInventoryTable.AnticipatedMiles, " & _
                     "TireInventoryTable.ActualMiles, " & _
                     "TireInventoryTable.TreadDepth, " & _
                     "TireDefinitionCodeTable.TireDefinitionCode, " & _
                     "TireManufacturerCodeTable.TireManufacturerCode " & _
                     "FROM TireInventoryTable INNER JOIN " & _
                     "SystemControlTable ON TireInventoryTable.SystemID = SystemControlTable.SystemID " & _
                     "INNER JOIN " & _
                     "TireManufacturerCodeTable ON " & _
                     "TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID " & _
                     "INNER JOIN " & _
                     "TireDefinitionCodeTable ON " & _
                     "TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID "

        strCommand = strCommand & " WHERE (SystemControlTable.SystemCode Between '" & _
                        Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') AND "

        ' The code range for cost analysis filters on tire definition code rather than tire or
        ' unit code.
        strCommand = strCommand & " (TireDefinitionCodeTable.TireDefinitionCode Between '" & _
                                Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "

        Select Case Filter
            Case filterActiveTires
                strCommand = strCommand & " AND (TireInventoryTable.Active = 1) "
                ReportFilterText = filterActiveTires
            Case Else
                ReportFilterText = "ALL TIRES"
        End Select

        ' The sort order groups tires by definition, then by manufacturer, with tire code as the
        ' final key.
        strCommand = strCommand & "ORDER BY TireDefinitionCodeTable.TireDefinitionCode, " & _
                     "TireManufacturerCodeTable.TireManufacturerCode, TireInventoryTable.TireCode"

        SQLCommand = strCommand
    End Sub

End Class
