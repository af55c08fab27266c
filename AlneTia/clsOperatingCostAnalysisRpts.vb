''' <summary>
''' Produces a per-unit operating cost report for a company range, a code range and a date range,
''' with one variant each for mile, hour and other meters. The constructor adds the three report
''' types and two sort orders to the base class collections and sets defaults. When the GetReport
''' event is handled, GetOperatingCostReport picks the report file and title from TypeReport and
''' SortOrder. When GetSQLCommand is handled, OperatingCostAnalysisSQL builds one multi-statement
''' batch. The batch stages the matching units in a temp table, fills fuel and repair-order totals
''' from two aggregated temp tables, returns the rows, and drops all three tables. Both handlers
''' only read TypeReport and SortOrder, so those must be set before either event is raised.
''' </summary>
Public Class clsOperatingCostAnalysisRpts
    Inherits clsStandardReport

#Region "Constants"

    ''' <summary>
    ''' These texts are both the entries added to colTypeReport and the values the Select Case
    ''' blocks compare against. Editing one constant changes both places together.
    ''' </summary>
    Public Const typeOperatingMile As String = "OPERATING COST REPORT - BY MILE"
    Public Const typeOperatingHour As String = "OPERATING COST REPORT - BY HOUR"
    Public Const typeOperatingOther As String = "OPERATING COST REPORT - BY OTHER"
    ''' <summary>
    ''' The SQL builder filters the code range on UnitCode only when SortOrder is sortUnitCode. Any
    ''' other sort order filters on DepartmentCode.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT ID"
    Public Const sortDepartmentCode As String = "DEPARTMENT CODE"


#End Region

#Region "Event Procedures"

    Public Sub New()

        MyBase.New()

        '-- initialize the report type
        With colTypeReport
            .Add(typeOperatingMile)
            .Add(typeOperatingHour)
            .Add(typeOperatingOther)
        End With
        ' The report opens as the mile report sorted by unit.
        TypeReport = typeOperatingMile

        '-- initialize the sort orders
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortDepartmentCode)
        End With
        SortOrder = sortUnitCode

        '-- initialize the properties of this report
        TableName = "UnitMasterTable"

    End Sub

    Private Sub clsOperatingCostAnalysisRpts_GetReport() Handles Me.GetReport

        ' Only the three known types reach GetOperatingCostReport. Any other TypeReport leaves
        ' ReportName and ReportTitle unchanged.
        Select Case TypeReport
            Case typeOperatingHour, typeOperatingMile, typeOperatingOther
                Call GetOperatingCostReport()
        End Select

    End Sub

    Private Sub GetOperatingCostReport()
        Select Case TypeReport
            ' There are six report files, one for each type and sort pair; the title depends on
            ' the type alone. For example, hour type with department sort gives FWC00253.rpt.
            Case typeOperatingMile
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FWC00243.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY MILE"
                    Case sortDepartmentCode
                        ReportName = "FWC00245.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY MILE"
                End Select
            Case typeOperatingOther
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FWC00247.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY OTHER METER"
                    Case sortDepartmentCode
                        ReportName = "FWC00249.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY OTHER METER"
                End Select
            Case typeOperatingHour
                Select Case SortOrder
                    Case sortUnitCode
                        ReportName = "FWC00251.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY HOUR METER"
                    Case sortDepartmentCode
                        ReportName = "FWC00253.rpt"
                        ReportTitle = "SUMMARY OPERATING COST REPORT BY HOUR METER"
                End Select
        End Select
    End Sub

    Private Sub clsOperatingCostAnalysisRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Select Case TypeReport
            Case typeOperatingHour, typeOperatingMile, typeOperatingOther
                Call OperatingCostAnalysisSQL()
        End Select
    End Sub


    Private Sub OperatingCostAnalysisSQL()
        '-- create the sql statement for the operating cost report
        Dim strSQLCommand As String = Space(0)

        '-- get the unit, company and type of meter for the unit code
        strSQLCommand = "SELECT " & _
               "UnitMasterTable.SystemID, " & _
               "SystemControlTable.SystemCode, " & _
               "UnitMasterTable.UnitID, " & _
               "UnitMasterTable.UnitCode, " & _
               "UnitMasterTable.Active, " & _
               "UnitMasterTable.ModelYear, " & _
               "UnitMasterTable.LastOdometer, " & _
               "UnitMasterTable.LastHourMeter, " & _
               "UnitMasterTable.LastOtherMeter, " & _
               "DepartmentCodeTable.DepartmentCode, " & _
                "ModelCodeTable.ModelCode, " & _
                "Cast(0 as [decimal](18, 2) ) AS FuelQty, " & _
                "Cast(0 as [decimal](18, 2) ) AS Miles, " & _
                "Cast(0 as [decimal](18, 2) ) AS FluidCost, " & _
                "Cast(0 as [decimal](18, 2) ) AS ROCost " & _
                "INTO #WorkingData " & _
                "From UnitMasterTable " & _
                "INNER JOIN SystemControlTable " & _
                "ON UnitMasterTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN DepartmentCodeTable " & _
                "ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                "INNER JOIN ModelCodeTable " & _
                "ON UnitMasterTable.ModelID = ModelCodeTable.ModelID "

        '-- filter the units based on the report type
        Select Case TypeReport
            ' Hour report rule: a unit is kept if its hour meter is positive, or if its odometer
            ' and other meter are both zero. A unit with all three readings at zero therefore
            ' appears in every type. A unit with odometer 5000 and hour meter 200 appears in both
            ' the mile and hour reports.
            Case typeOperatingHour
                ' Each single quote is doubled so a code such as O'HARA stays inside its SQL
                ' string literal.
                strSQLCommand &= "WHERE " & _
                        "(SystemControlTable.SystemCode " & _
                        "Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') AND " & _
                        "(UnitMasterTable.LastHourMeter > 0 OR " & _
                        "(UnitMasterTable.LastOdometer = 0 AND UnitMasterTable.LastOtherMeter = 0)) "

            Case typeOperatingMile
                strSQLCommand &= "WHERE " & _
                        "(SystemControlTable.SystemCode " & _
                        "Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') AND " & _
                        "(UnitMasterTable.LastOdometer > 0 OR " & _
                        "(UnitMasterTable.LastHourMeter = 0 AND UnitMasterTable.LastOtherMeter = 0)) "

            Case typeOperatingOther
                strSQLCommand &= "WHERE " & _
                        "(SystemControlTable.SystemCode " & _
                        "Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') AND " & _
                        "(UnitMasterTable.LastOtherMeter > 0 OR " & _
                        "(UnitMasterTable.LastHourMeter = 0 AND UnitMasterTable.LastOdometer = 0)) "
        End Select

        '-- add the sort order
        Select Case SortOrder
            ' This AND continues the meter filter's WHERE clause, adding the FirstCode..LastCode
            ' range on the column the report is sorted by.
            Case sortUnitCode
                strSQLCommand &= " AND (UnitMasterTable.UnitCode " & _
                        "Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "

            Case Else
                strSQLCommand &= " AND (DepartmentCodeTable.DepartmentCode " & _
                        "Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        End Select

        ' Semicolons separate the statements, so the whole batch goes out in a single SQLCommand.
        strSQLCommand &= "Order By UnitID;"

        '-- Get the Fuel Data
        strSQLCommand &= "Select " & _
                "UnitID, " & _
                "Sum(Quantity) AS FuelQty, " & _
                "Sum(TotalCost) AS FluidCost, " & _
                "Sum(ReadingChange) AS Miles " & _
                "INTO #FuelData " & _
                "From PostedFluidTicketTable  " & _
                "WHERE " & _
                "FluidCategory = 'FUEL' AND " & _
                "(PostedFluidTicketTable.ReadingDate " & _
                "Between '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & _
                "Group By UnitID " & _
                "Order By UnitID;"

        ' UPDATE ... FROM matches rows on UnitID. Units with no fuel rows keep their zero
        ' defaults, and fuel rows for units outside #WorkingData are ignored.
        strSQLCommand &= "Update #WorkingData " & _
                "Set #WorkingData.FuelQty = #FuelData.FuelQty, " & _
                "#WorkingData.FluidCost = #FuelData.FluidCost, " & _
                "#WorkingData.Miles = #FuelData.Miles " & _
                "From #FuelData " & _
                "Where (#FuelData.UnitID = #WorkingData.UnitID);"

        '-- Get the Repair Order data
        strSQLCommand &= "Select " & _
                "UnitID, " & _
                "Sum(ROLabor + ROParts + ROOther) as ROCost " & _
                "INTO #ROData " & _
                "From ROHeaderTable " & _
                "Where " & _
                "(ROHeaderTable.Status = 'CLOSED') AND " & _
                "(ROHeaderTable.DateCompleted " & _
                "Between '" & FirstDate.ToShortDateString & "' AND '" & LastDate.ToShortDateString & "') " & _
                "Group By UnitID " & _
                "Order By UnitID;"

        ' Matches on UnitID the same way, so units without closed orders keep ROCost at zero.
        strSQLCommand &= "Update #WorkingData " & _
                "Set #WorkingData.ROCost = #ROData.ROCost " & _
                "From #ROData " & _
                "Where (#ROData.UnitID = #WorkingData.UnitID);"

        '-- Select the Report Data
        strSQLCommand &= "Select " & _
                "* From #WorkingData "

        Select Case SortOrder
            Case sortUnitCode
                strSQLCommand &= "Order By UnitCode;"
            Case sortDepartmentCode
                ' The department sort groups units under each department and orders them by unit
                ' code inside it.
                strSQLCommand &= "Order By DepartmentCode, UnitCode;"
        End Select

        ' The temp tables are dropped after the final SELECT, so no temp table is left on the
        ' connection for the next run of the batch.
        strSQLCommand &= "Drop Table #WorkingData; "
        strSQLCommand &= "Drop Table #FuelData;"
        strSQLCommand &= "Drop Table #ROData;"

        SQLCommand = strSQLCommand

        ' The filter text shows only the date range, not the company or code ranges.
        ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString


    End Sub


#End Region

End Class
