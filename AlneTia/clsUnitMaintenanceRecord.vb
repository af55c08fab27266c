''' <summary>
''' Repair order report for units, with a separate report file for each of the three levels.
''' </summary>
Public Class clsUnitMaintenanceRecord
    Inherits clsStandardReport

    Public Const constTotalsRpt As String = "TOTALS REPORT"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' No sort orders or report types are registered, and the default level is TOTALS.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Add the possible report levels to the collection
        With colReportLevels
            .Add(constTotalsRpt)
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With

        'Set the Default Report Level to TOTALS
        ReportLevel = constTotalsRpt

        'Set the TableName for the Report
        TableName = "ROHeaderTable"
    End Sub

    ''' <summary>
    ''' A level other than the three constants leaves ReportName and ReportTitle unchanged.
    ''' </summary>
    Private Sub clsPartUsageRpts_GetReport() Handles MyBase.GetReport
        'Set the Report to be Used based on the Level Option
        Select Case ReportLevel

            Case constDetailRpt 'DETAIL

                ReportName = "FWC00281.rpt"
                ReportTitle = "DETAIL UNIT MAINTENANCE RECORD"

            Case constSummaryRpt 'SUMMARY

                ReportName = "FWC00282.rpt"
                ReportTitle = "SUMMARY UNIT MAINTENANCE RECORD"

            Case constTotalsRpt 'TOTALS

                ReportName = "FWC00283.rpt"
                ReportTitle = "TOTALS UNIT MAINTENANCE RECORD"

        End Select
    End Sub

    'New Maint Rec RPTs
    Private Sub clsPartUsageRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        'Build SQL Statement as Selection List becomes longer.
        Dim SQL As String = Space(0)

        ' Inner joins drop units that lack any referenced code and repair orders that have no
        ' detail lines. Each row is one detail line, so header amounts repeat for every detail of
        ' an order. Totals add three columns, e.g. 100 labor + 50 parts + 0 other = 150. A NULL in
        ' any of them makes the sum NULL.
        SQL = "SELECT SystemControlTable.SystemCode, UnitMasterTable.UnitCode, UnitMasterTable.Active, " & _
            "UnitMasterTable.CompanyOwned, UnitMasterTable.VINNumber, UnitStatusCodeTable.UnitStatusCode, " & _
            "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, ManufacturerCodeTable.ManufacturerCode, " & _
            "DepartmentCodeTable.DepartmentCode, LocationCodeTable.LocationCode, ClassCodeTable.ClassCode, " & _
            "PMGroupCodeTable.PMGroupCode, EmployeeMasterTable.EmployeeCode, TaxCodeTable.TaxCode, " & _
            "CustomerCodeTable.CustomerCode, UnitMasterTable.LastOdometer, " & _
            "UnitMasterTable.LastHourMeter, UnitMasterTable.LastFuelMeter, " & _
            "UnitMasterTable.LastOtherMeter, ROHeaderTable.ROHeaderID, " & _
            "ROHeaderTable.DateScheduled, ROHeaderTable.DateCompleted, ROHeaderTable.Status, " & _
            "ROHeaderTable.ROLabor, ROHeaderTable.ROParts, ROHeaderTable.ROOther, " & _
            "ROHeaderTable.ROLabor + ROHeaderTable.ROParts + ROHeaderTable.ROOther AS ROTotal, " & _
            "ROHeaderTable.HourMeter, ROHeaderTable.Odometer, ROHeaderTable.OtherMeter, " & _
            "RODetailTable.RODetailLabor, RODetailTable.RODetailParts, RODetailTable.RODetailOther, " & _
            "RODetailTable.RODetailLabor + RODetailTable.RODetailParts + RODetailTable.RODetailOther AS RODetailTable, " & _
            "RepairCodeTable.RepairCode, AssemblyCodeTable.AssemblyCode, CostCodeTable.CostCode " & _
            "FROM UnitMasterTable INNER JOIN SystemControlTable ON UnitMasterTable.SystemID = SystemControlTable.SystemID " & _
            "INNER JOIN CustomerCodeTable ON UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
            "INNER JOIN DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
            "INNER JOIN EmployeeMasterTable ON UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
            "INNER JOIN ManufacturerCodeTable ON UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID " & _
            "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
            "INNER JOIN ROHeaderTable ON UnitMasterTable.UnitID = ROHeaderTable.UnitID " & _
            "INNER JOIN RODetailTable ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
            "INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID " & _
            "INNER JOIN AssemblyCodeTable ON RODetailTable.AssemblyID = AssemblyCodeTable.AssemblyID " & _
            "INNER JOIN CostCodeTable ON RODetailTable.CostID = CostCodeTable.CostID " & _
            "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
            "INNER JOIN LocationCodeTable ON UnitMasterTable.LocationID = LocationCodeTable.LocationID " & _
            "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
            "INNER JOIN PMGroupCodeTable ON UnitMasterTable.PMGroupID = PMGroupCodeTable.PMGroupID " & _
            "INNER JOIN TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID "

        'Did we get any Company Codes
        SQL = SQL & "WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & _
            "' AND '" & Replace(LastCompany, "'", "''") & "') "

        ' After this unit range, OPEN and SUSPENDED orders are taken regardless of date, and other
        ' orders only when DateCompleted falls in the date range. The outer parentheses keep the
        ' company and unit filters applied to both branches. The dates go as parameters, and the
        ' whole of the last day is included.
        SQL = SQL & "AND (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & _
            "' AND '" & Replace(LastCode, "'", "''") & "') "

        'Always Select Open and Suspended Repair Orders
        SQL &= "AND ((ROHeaderTable.Status = 'OPEN' OR ROHeaderTable.Status = 'SUSPENDED') "
        'Completed RO's will be checked by date range
        SQL &= "OR (ROHeaderTable.DateCompleted >= @FirstDate AND ROHeaderTable.DateCompleted < @LastDate)) "
        AddSQLParameter("@FirstDate", FirstDate)
        AddSQLParameter("@LastDate", LastDate.Date.AddDays(1))

        ' Ordering by header ID keeps each order's detail lines together under its unit.
        SQL &= "ORDER BY UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID "

        ' The filter text names only the date range, even though open and suspended orders ignore
        ' it.
        SQLCommand = SQL

        'Update filter text
        ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & _
            " AND " & LastDate.ToShortDateString
    End Sub
End Class
