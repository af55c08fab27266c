''' <summary>
''' Tire reports in four types: inventory, flats, retreads and cost analysis. The base class raises
''' GetReport to choose the report file and title, and GetSQLCommand to build the query. Both
''' handlers below branch on the constants declared here.
''' </summary>
Public Class clsTireInventoryRpts
    Inherits clsStandardReport

    ' Constant strings for the report type
    Public Const typeTireInventoryRpt As String = "TIRE INVENTORY REPORT"
    Public Const typeTireFlatReport As String = "TIRE FLAT REPORT"
    Public Const typeTireRetreadReport As String = "TIRE RETREAD REPORT"
    Public Const typeTireCostReport As String = "TIRE COST ANALYSIS REPORT"
    ' Constant strings for the sort
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortTireID As String = "TIRE ID"
    Public Const sortDefinition As String = "DEFINITION CODE"
    ' Constant strings for the filter
    Public Const filterAllRecords As String = "ALL RECORDS"
    Public Const filterActiveTires As String = "ACTIVE TIRES ONLY"
    ' Constant strings for the report level
    Public Const levelSummary As String = "SUMMARY"
    Public Const levelDetail As String = "DETAIL"

    Public Sub New()
        Call MyBase.New()
        ' Add the report type to the collection
        With colTypeReport
            .Add(typeTireInventoryRpt)
            .Add(typeTireFlatReport)
            .Add(typeTireRetreadReport)
            .Add(typeTireCostReport)
        End With
        ' Each default must be one of the values added just above. The Select Case blocks compare
        ' TypeReport, SortOrder, ReportLevel and Filter against these same constants.
        TypeReport = typeTireInventoryRpt
        ' Add the sort orders to the collection
        With colSortOrders
            .Add(sortTireID)
            .Add(sortUnitID)
            .Add(sortDefinition)
        End With
        SortOrder = sortTireID
        ' Add the report level controls to the collection
        With colReportLevels
            .Add(levelSummary)
            .Add(levelDetail)
        End With
        ReportLevel = levelSummary
        ' Add the filters to the collection
        With colFilters
            .Add(filterAllRecords)
            .Add(filterActiveTires)
        End With
        Filter = filterAllRecords
        ' Set the table name
        TableName = "TireInventoryTable"
    End Sub
    ' <summary>
    ' Sets up the correct report based on the report type and report level
    ' </summary>
    ' <remarks></remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from clsRepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub clsTireInventoryRpts_GetReport() Handles Me.GetReport
        ' set up the basic report
        Select Case TypeReport
            ' Inventory and flat reports pick their file from type, level and sort together. For
            ' example, detail level sorted by unit ID gives FW000287.rpt.
            Case typeTireInventoryRpt
                Select Case ReportLevel
                    Case levelDetail
                        Select Case SortOrder
                            Case sortTireID
                                ReportName = "FW000286.rpt"
                                ReportTitle = "DETAIL TIRE INVENTORY REPORT BY TIRE ID"
                            Case sortUnitID
                                ReportName = "FW000287.rpt"
                                ReportTitle = "DETAIL TIRE INVENTORY REPORT BY UNIT ID"
                        End Select
                    Case levelSummary
                        Select Case SortOrder
                            Case sortTireID
                                ReportName = "FW000288.rpt"
                                ReportTitle = "SUMMARY TIRE INVENTORY REPORT BY TIRE ID"
                            Case sortUnitID
                                ReportName = "FW000289.rpt"
                                ReportTitle = "SUMMARY TIRE INVENTORY REPORT BY UNIT ID"
                        End Select
                End Select
            Case typeTireFlatReport
                Select Case ReportLevel
                    Case levelDetail
                        Select Case SortOrder
                            Case sortTireID
                                ReportName = "FW000290.rpt"
                                ReportTitle = "DETAIL TIRE FLAT REPORT BY TIRE ID"
                            Case sortUnitID
                                ReportName = "FW000291.rpt"
                                ReportTitle = "DETAIL TIRE FLAT REPORT BY UNIT ID"
                        End Select
                    Case levelSummary
                        Select Case SortOrder
                            Case sortTireID
                                ReportName = "FW000292.rpt"
                                ReportTitle = "SUMMARY TIRE FLAT REPORT BY TIRE ID"
                            Case sortUnitID
                                ReportName = "FW000293.rpt"
                                ReportTitle = "SUMMARY TIRE FLAT REPORT BY UNIT ID"
                        End Select
                End Select
            ' Retread reports ignore the sort order. SQLTireRetreadReport always limits and orders
            ' by tire code, so both titles say BY TIRE ID.
            Case typeTireRetreadReport
                Select Case ReportLevel
                    Case levelDetail
                        ReportName = "FW000294.rpt"
                        ReportTitle = "DETAIL TIRE RETREAD REPORT BY TIRE ID"
                    Case levelSummary
                        ReportName = "FW000295.rpt"
                        ReportTitle = "SUMMARY TIRE RETREAD REPORT BY TIRE ID"
                End Select
            ' Cost reports also ignore the sort order. Their code range applies to the tire
            ' definition code, not the tire or unit code.
            Case typeTireCostReport
                Select Case ReportLevel
                    Case levelDetail
                        ReportName = "FW000296.rpt"
                        ReportTitle = "DETAIL TIRE COST ANALYSIS REPORT"
                    Case levelSummary
                        ReportName = "FW000297.rpt"
                        ReportTitle = "SUMMARY TIRE COST ANALYSIS REPORT"
                End Select
        End Select
    End Sub
    ' <summary>
    ' Sets the sort and filters for the SQL
    ' </summary>
    ' <remarks>
    ' Table includes their joins and fields they point to for each table, if any
    ' </remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from clsRepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub clsTireInventoryRpts_GetSQLCommand() Handles Me.GetSQLCommand
        ' set up the basic SQL
        Select Case TypeReport
            ' The query builder must match the type used in GetReport. The selected columns are
            ' the fields the chosen .rpt file expects.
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
    ' <summary>
    ' Sets the SQL based on the type and sort order according to what is on the report form
    ' </summary>
    ' <remarks>
    ' Table includes their joins and fields they point to for each table, if any
    ' Tables Included: TireInventoryTable, TireLocationTable, TireDefinitionCodeTable, 
    ' TireManufacturerCodeTable, UnitMasterTable
    ' </remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub SQLTireInventoryReports()
        Dim strSQL As String = Space(0)

        ' set up the basic SQL
        strSQL = _
        "SELECT TireInventoryTable.SystemID, TireInventoryTable.TireID, " & _
        "TireInventoryTable.TireCode, TireInventoryTable.Active, " & _
        "TireInventoryTable.TireDefinitionID, TireInventoryTable.TireLocationID, " & _
        "TireInventoryTable.TireManufacturerID, TireInventoryTable.UnitID, " & _
        "TireInventoryTable.PurchaseDate, TireInventoryTable.PurchasePrice, " & _
        "TireInventoryTable.AnticipatedMiles, TireInventoryTable.ActualMiles, " & _
        "TireInventoryTable.TreadDepth, TireInventoryTable.DateScrapped, " & _
        "TireInventoryTable.LastUpdate, TireInventoryTable.WarrantyDate, " & _
        "TireInventoryTable.WarrantyMiles, TireLocationTable.TireLocationCode, " & _
        "TireLocationTable.Mounted, TireDefinitionCodeTable.TireDefinitionCode, " & _
        "TireManufacturerCodeTable.TireManufacturerCode, UnitMasterTable.UnitCode " & _
        "FROM TireInventoryTable INNER JOIN TireLocationTable ON " & _
        "TireInventoryTable.TireLocationID = TireLocationTable.TireLocationID " & _
        "INNER JOIN TireDefinitionCodeTable ON " & _
        "TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID " & _
        "INNER JOIN TireManufacturerCodeTable ON " & _
        "TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID " & _
        "INNER JOIN UnitMasterTable ON " & _
        "TireInventoryTable.UnitID = UnitMasterTable.UnitID "
        ' The WHERE clause ends in AND, so a range condition must always follow. The SortOrder
        ' branch below supplies it, and SystemID goes in unquoted.
        strSQL = strSQL & _
        " WHERE (TireInventoryTable.SystemID = " & SystemID & ") AND "

        ' Between keeps both ends and compares codes as text. With FirstCode A100 and LastCode
        ' A199, A150 and A1000 are both included. Replace doubles each single quote, so O'NEIL is
        ' sent as 'O''NEIL' and stays inside the literal.
        Select Case SortOrder
            Case sortTireID
                strSQL = strSQL & _
                " (TireInventoryTable.TireCode Between '" & _
                Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
            Case sortUnitID
                strSQL = strSQL & _
                " (UnitMasterTable.UnitCode Between '" & _
                Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        End Select
        ' The filter is appended after the range and before ORDER BY. Its leading AND depends on
        ' the range condition already being present.
        Select Case Filter
            Case filterActiveTires
                strSQL = strSQL & "AND (TireInventoryTable.Active = 1) "
                ReportFilterText = filterActiveTires
            Case Else
                ' Inventory reports record NO FILTER in ReportFilterText, while the flat, retread
                ' and cost reports record ALL TIRES.
                ReportFilterText = "NO FILTER"
        End Select

        ' The unit sort orders by UnitCode and then TireCode, so the tires on one unit are grouped
        ' together in tire order.
        Select Case SortOrder
            Case sortTireID
                strSQL = strSQL & " ORDER BY TireInventoryTable.TireCode"
            Case sortUnitID
                strSQL = strSQL & " ORDER BY UnitMasterTable.UnitCode, " & _
                "TireInventoryTable.TireCode "
        End Select

        ' set the SQL string to the property
        SQLCommand = strSQL
    End Sub
    ' <summary>
    ' Sets the SQL based on the type and sort order according to what is on the report form
    ' </summary>
    ' <remarks>
    ' Table includes their joins and fields they point to for each table, if any
    ' Tables Included: TireFlatTable, TireInventoryTable, 
    ' TireLocationTable, TireManufacturerCodeTable, UnitMasterTable, VendorCodeTable, 
    ' TireDefinitionCodeTable
    ' </remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub SQLTireFlatReport()
        Dim strSQL As String = Space(0)

        ' set up the basic SQL
        strSQL = _
        "SELECT TireFlatTable.SystemID, TireFlatTable.TireFlatID, TireFlatTable.TireID, " & _
        "TireFlatTable.TireLocationID, TireFlatTable.UnitID, TireFlatTable.VendorID, " & _
        "TireFlatTable.FlatDate, TireFlatTable.FlatCost, TireFlatTable.FlatMiles, " & _
        "TireFlatTable.FlatInvoice, TireFlatTable.FlatNote, TireInventoryTable.TireCode, " & _
        "TireInventoryTable.Active AS TireActive, TireLocationTable.TireLocationCode, " & _
        "TireLocationTable.Mounted, TireManufacturerCodeTable.TireManufacturerCode, " & _
        "TireDefinitionCodeTable.TireDefinitionCode, UnitMasterTable.UnitCode, " & _
        "UnitMasterTable.Active AS UnitActive, VendorCodeTable.VendorCode " & _
        "FROM TireFlatTable INNER JOIN TireInventoryTable ON " & _
        "TireFlatTable.TireID = TireInventoryTable.TireID " & _
        "INNER JOIN TireLocationTable ON TireFlatTable.TireLocationID = " & _
        "TireLocationTable.TireLocationID INNER JOIN TireManufacturerCodeTable ON " & _
        "TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID " & _
        "INNER JOIN UnitMasterTable ON TireFlatTable.UnitID = UnitMasterTable.UnitID " & _
        "INNER JOIN VendorCodeTable ON TireFlatTable.VendorID = " & _
        "VendorCodeTable.VendorID INNER JOIN TireDefinitionCodeTable ON " & _
        "TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID "
        ' The system limit is on TireInventoryTable.SystemID. Flat rows are kept through their
        ' joined tire, not by the SystemID column of TireFlatTable.
        strSQL = strSQL & _
        " WHERE (TireInventoryTable.SystemID = " & SystemID & ") AND "

        Select Case SortOrder
            Case sortTireID
                strSQL = strSQL & _
                " (TireInventoryTable.TireCode Between '" & _
                Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
                ' Flat dates are sent as quoted text in the form CStr produces. Between keeps
                ' flats on both FirstDate and LastDate.
                strSQL = strSQL & _
                "AND (TireFlatTable.FlatDate Between '" & _
                Replace(CStr(FirstDate), "'", "''") & "' AND '" & Replace(CStr(LastDate), "'", "''") & "') "
                ' Each sort branch repeats the active filter and sets ReportFilterText itself,
                ' because each branch appends its own ORDER BY right after.
                If Filter = filterActiveTires Then
                    strSQL = strSQL & " AND (TireInventoryTable.Active = 1) "
                    ReportFilterText = filterActiveTires
                Else
                    ReportFilterText = "ALL TIRES"
                End If
                ' No space is needed before ORDER BY here, because every fragment appended before
                ' it ends with a space.
                strSQL = strSQL & "ORDER BY TireInventoryTable.TireCode"
            Case sortUnitID
                strSQL = strSQL & _
                " (UnitMasterTable.UnitCode Between '" & _
                Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
                strSQL = strSQL & "AND (TireFlatTable.FlatDate Between '" & _
                Replace(CStr(FirstDate), "'", "''") & "' AND '" & Replace(CStr(LastDate), "'", "''") & "') "
                If Filter = filterActiveTires Then
                    strSQL = strSQL & " AND (TireInventoryTable.Active = 1) "
                    ReportFilterText = filterActiveTires
                Else
                    ReportFilterText = "ALL TIRES"
                End If
                strSQL = strSQL & "ORDER BY UnitMasterTable.UnitCode, " & _
                "TireInventoryTable.TireCode"
        End Select

        ' set the SQL string to the property
        SQLCommand = strSQL
    End Sub
    ' <summary>
    ' Sets the SQL based on the type and sort order according to what is on the report form
    ' </summary>
    ' <remarks>
    ' Table includes their joins and fields they point to for each table, if any
    ' Tables Included: TireRetreadTable, TireInventoryTable, 
    ' TireManufacturerCodeTable, VendorCodeTable, 
    ' TireDefinitionCodeTable
    ' </remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub SQLTireRetreadReport()
        Dim strSQL As String = Space(0)

        ' set up the basic SQL
        strSQL = _
        "SELECT TireRetreadTable.SystemID, TireRetreadTable.TireRetreadID, " & _
        "TireRetreadTable.TireID, TireRetreadTable.VendorID, TireRetreadTable.RetreadDate, " & _
        "TireRetreadTable.RetreadCost, TireRetreadTable.RetreadMiles, " & _
        "TireRetreadTable.RetreadInvoice, TireRetreadTable.RetreadNote, " & _
        "TireInventoryTable.TireCode, TireInventoryTable.Active AS TireActive, " & _
        "TireManufacturerCodeTable.TireManufacturerCode, " & _
        "TireDefinitionCodeTable.TireDefinitionCode, VendorCodeTable.VendorCode " & _
        "FROM TireRetreadTable INNER JOIN TireInventoryTable ON " & _
        "TireRetreadTable.TireID = TireInventoryTable.TireID " & _
        "INNER JOIN TireManufacturerCodeTable ON TireInventoryTable.TireManufacturerID = " & _
        "TireManufacturerCodeTable.TireManufacturerID INNER JOIN VendorCodeTable ON " & _
        "TireRetreadTable.VendorID = VendorCodeTable.VendorID INNER JOIN " & _
        "TireDefinitionCodeTable ON TireInventoryTable.TireDefinitionID = " & _
        "TireDefinitionCodeTable.TireDefinitionID "
        strSQL = strSQL & _
        " WHERE (TireInventoryTable.SystemID = " & SystemID & ") AND "

        ' The tire code range always applies here, whatever SortOrder holds.
        strSQL = strSQL & _
        " (TireInventoryTable.TireCode Between '" & _
        Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        strSQL = strSQL & _
        "AND (TireRetreadTable.RetreadDate Between '" & _
        Replace(CStr(FirstDate), "'", "''") & "' AND '" & Replace(CStr(LastDate), "'", "''") & "') "

        If Filter = filterActiveTires Then
            strSQL = strSQL & " AND (TireInventoryTable.Active = 1) "
            ReportFilterText = filterActiveTires
        Else
            ReportFilterText = "ALL TIRES"
        End If
        ' Retreads are listed by tire and then by date, so each tire's retreads appear oldest
        ' first.
        strSQL = strSQL & "ORDER BY TireInventoryTable.TireCode, " & _
        "TireRetreadTable.RetreadDate"

        ' set the SQL string to the property
        SQLCommand = strSQL
    End Sub
    ' <summary>
    ' Sets the SQL based on the type according to what is on the report form
    ' </summary>
    ' <remarks>
    ' Tables included: TireInventoryTable, TireManufacturerCodeTable, TireDefinitionCodeTable
    ' </remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub SQLTireCostReport()
        ' TotalCost is worked out in the query: PurchasePrice 250 plus RetreadCost 90 plus
        ' FlatCost 15 gives 355. Under SQL rules, a NULL in any of the three makes TotalCost NULL.
        Dim strSQL As String = Space(0)

        ' set up the basic SQL
        strSQL = _
        "SELECT TireInventoryTable.SystemID, TireInventoryTable.TireCode, " & _
        "TireInventoryTable.PurchaseDate,  TireInventoryTable.PurchasePrice, " & _
        "TireInventoryTable.RetreadCost, TireInventoryTable.FlatCost, " & _
        "TireInventoryTable.PurchasePrice + TireInventoryTable.RetreadCost + " & _
        "TireInventoryTable.FlatCost AS TotalCost, TireInventoryTable.AnticipatedMiles, " & _
        "TireInventoryTable.ActualMiles, TireInventoryTable.TreadDepth, " & _
        "TireInventoryTable.StartDepth, TireInventoryTable.EndDepth, " & _
        "TireDefinitionCodeTable.TireDefinitionCode, " & _
        "TireManufacturerCodeTable.TireManufacturerCode " & _
        "FROM TireInventoryTable " & _
        "INNER JOIN TireManufacturerCodeTable ON " & _
        "TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID " & _
        "INNER JOIN TireDefinitionCodeTable ON " & _
        "TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID "
        strSQL = strSQL & _
        " WHERE (TireInventoryTable.SystemID = " & SystemID & ") AND "

        ' The range is on the definition code, so FirstCode and LastCode must be definition codes
        ' for this report type.
        strSQL = strSQL & _
        " (TireDefinitionCodeTable.TireDefinitionCode Between '" & _
        Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        If Filter = filterActiveTires Then
            strSQL = strSQL & " AND (TireInventoryTable.Active = 1) "
            ReportFilterText = filterActiveTires
        Else
            ReportFilterText = "ALL TIRES"
        End If
        ' Ordering by definition, then manufacturer, then tire code groups the cost figures by
        ' tire definition first.
        strSQL = strSQL & "ORDER BY TireDefinitionCodeTable.TireDefinitionCode, " & _
        "TireManufacturerCodeTable.TireManufacturerCode, " & _
        "TireInventoryTable.TireCode"

        ' set the SQL string to the property
        SQLCommand = strSQL
    End Sub
End Class
