Option Strict Off
Option Explicit On
''' <summary>
''' Sales tax on parts used in closed repair orders. The report level picks one of three report
''' files, and all three share one query.
''' </summary>
Public Class clsSalesTaxRpts
	Inherits clsStandardReport

	'Description.................Sales Tax Reports
	Public Const constTotalsRpt As String = "TOTALS REPORT"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"

	Public Sub New()

		MyBase.New()
		'Set up the events for this class
		'I am assuming that all reports can be classified by three
		' "Filters" - Example - Bill To, Ship To, Locations, Customers
		'             will allow user to specifiy a range of these
		'             filters.
		'Report Levels - Example - Personellevels or totals - Not all reports will
		'                need this.
		' "Sort Order"  - Example - Name, Department, Cost Center, etc.
		'It will also, I will assume, have an entry into the "System Reports" inside
		'Report Management.
		'Fill Report Levels Collection
		With colReportLevels
			' ReportLevel must match one of these strings exactly for GetReport to pick a file.
			.Add(constTotalsRpt)
			.Add(constSummaryRpt)
			.Add(constDetailRpt)
		End With

		'Keep these values most always the same
		'Default Report Level
		ReportLevel = constTotalsRpt
		'Table name is used in the Report Management to determine
		'  where to put the Report Name in the System Reports table
		'  and also to put the entry into the reports' CR XI file
		'Name of primary table
		TableName = "ROHeaderTable"
	End Sub
	Private Sub clsPartUsageRpts_GetReport() Handles MyBase.GetReport
		'Use this function to define the report name and report title
		'@param strReportName as String - Setting the report name
		'@param strReportTitle as String - Setting the report title
		Select Case ReportLevel
			' Any other level leaves ReportName and ReportTitle as they were.
			Case constDetailRpt
				ReportName = "FWC00278.rpt"
				ReportTitle = "DETAIL TAX REPORT"
			Case constSummaryRpt
				ReportName = "FWC00279.rpt"
				ReportTitle = "SUMMARY TAX REPORT"
			Case constTotalsRpt
				ReportName = "FWC00280.rpt"
				ReportTitle = "TOTALS TAX REPORT"
		End Select
	End Sub

	Private Sub clsPartUsageRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
		'Variables
		Dim strTemp As String
		'Set Variable
		strTemp = Space(0)


		' Inventory parts carry no freight, so ROFreight is a constant 0. This gives this half the
		' same columns, in the same order, as the outside parts half of the UNION ALL. ROTotal
		' here is, e.g., 2 * 10.00 + 1.60 = 21.60.
		strTemp = "SELECT " & "SystemControlTable.SystemCode, " & "ROHeaderTable.ROHeaderID, " & "ROHeaderTable.DateCompleted, " & "ROHeaderTable.Status, " & "UnitMasterTable.UnitCode, " & "ROInventoryPartsTable.ROQty, " & "ROInventoryPartsTable.ROCost, " & "ROInventoryPartsTable.ROTax, " & "0 as ROFreight, " & "(ROInventoryPartsTable.ROQty * " & "ROInventoryPartsTable.ROCost) + " & "ROInventoryPartsTable.ROTax AS ROTotal, " & "PartCodeTable.PartCode, " & "CategoryCodeTable.CategoryCode, " & "PartCodeTable.Description, " & "RepairCodeTable.RepairCode, " & "TaxCodeTable.TaxCode  " & "FROM ROInventoryPartsTable " & "INNER JOIN RODetailTable " & "ON ROInventoryPartsTable.RODetailID = " & "RODetailTable.RODetailID " & "INNER JOIN ROHeaderTable  " & "ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & "INNER JOIN SystemControlTable " & "ON ROHeaderTable.SystemID = " & "SystemControlTable.SystemID " & "INNER JOIN UnitMasterTable " & "ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & "INNER JOIN InventoryMasterTable " & "ON ROInventoryPartsTable.InventoryID = " & "InventoryMasterTable.InventoryID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID " & "INNER JOIN CategoryCodeTable " & "ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID " & "INNER JOIN RepairCodeTable " & "ON RODetailTable.RepairID = RepairCodeTable.RepairID " & "INNER JOIN TaxCodeTable " & "ON ROHeaderTable.TaxID = TaxCodeTable.TaxID "


		'Saving WHERE clause of SELECT statement into strTemp variable
        'THIS IS THE BEGINING PART OF THE SQL COMMAND

        strTemp = strTemp & "WHERE (SystemControlTable.SystemCode Between @FirstCompany AND @LastCompany) "


		' Only lines that carried tax are reported.
		strTemp = strTemp & "AND " & " (ROInventoryPartsTable.ROTax > 0) "

		strTemp = strTemp & "AND " & " (ROHeaderTable.Status = 'CLOSED') "

		' Both date parameters are passed with the time part removed, and BETWEEN includes both
		' ends.
		strTemp = strTemp & "AND " & " (ROHeaderTable.DateCompleted BETWEEN @FirstDate AND @LastDate) "

		' Tax codes are compared as strings; an unset LastCode comes back as a run of Z
		' characters.
		strTemp = strTemp & "AND " & " (TaxCodeTable.TaxCode  BETWEEN @FirstCode AND @LastCode) "

		' UNION ALL keeps every row from both halves. Outside parts join PartCodeTable directly on
		' their own PartID, without InventoryMasterTable. ROTotal adds freight, e.g. 2 * 10.00 +
		' 1.60 + 5.00 = 26.60.
		strTemp = strTemp & "UNION ALL " & "SELECT " & "SystemControlTable.SystemCode, " & "ROHeaderTable.ROHeaderID, " & "ROHeaderTable.DateCompleted, " & "ROHeaderTable.Status, " & "UnitMasterTable.UnitCode, " & "ROOutsidePartsTable.ROQty, " & "ROOutsidePartsTable.ROCost, " & "ROOutsidePartsTable.ROTax, " & "ROOutsidePartsTable.ROFreight, " & "(ROOutsidePartsTable.ROQty * " & "ROOutsidePartsTable.ROCost) + " & "ROOutsidePartsTable.ROTax + " & "ROOutsidePartsTable.ROFreight AS ROTotal, " & "PartCodeTable.PartCode, " & "CategoryCodeTable.CategoryCode, " & "PartCodeTable.Description, " & "RepairCodeTable.RepairCode, " & "TaxCodeTable.TaxCode   " & "FROM  ROOutsidePartsTable  " & "INNER JOIN RODetailTable " & "ON ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID " & "INNER JOIN ROHeaderTable " & "ON ROHeaderTable.ROHeaderID = " & "RODetailTable.ROHeaderID " & "INNER JOIN SystemControlTable " & "ON ROHeaderTable.SystemID = " & "SystemControlTable.SystemID " & "INNER JOIN UnitMasterTable " & "ON ROHeaderTable.UnitID = " & "UnitMasterTable.UnitID " & "INNER JOIN PartCodeTable " & "ON ROOutsidePartsTable.PartID = " & "PartCodeTable.PartID " & "INNER JOIN CategoryCodeTable " & "ON PartCodeTable.CategoryID = " & "CategoryCodeTable.CategoryID " & "INNER JOIN RepairCodeTable " & "ON RODetailTable.RepairID = " & "RepairCodeTable.RepairID " & "INNER JOIN TaxCodeTable " & "ON ROHeaderTable.TaxID = " & "TaxCodeTable.TaxID "

        ' Each half needs its own WHERE. The same named parameters are used in both halves and are
        ' added only once below.
        strTemp = strTemp & "WHERE (SystemControlTable.SystemCode Between @FirstCompany AND @LastCompany) "

		strTemp = strTemp & "AND " & " (ROOutsidePartsTable.ROTax > 0) "

		strTemp = strTemp & "AND " & " (ROHeaderTable.Status = 'CLOSED') "

		strTemp = strTemp & "AND " & " (ROHeaderTable.DateCompleted BETWEEN @FirstDate AND @LastDate) "

		strTemp = strTemp & "AND " & " (TaxCodeTable.TaxCode  BETWEEN @FirstCode AND @LastCode) "
		'END OF SQL COMMAND

		AddSQLParameter("@FirstCompany", FirstCompany)
		AddSQLParameter("@LastCompany", LastCompany)
		' FirstDate and LastDate fall back to fixed defaults in the base getters when never set.
		AddSQLParameter("@FirstDate", FirstDate.Date)
		AddSQLParameter("@LastDate", LastDate.Date)
		AddSQLParameter("@FirstCode", FirstCode)
		AddSQLParameter("@LastCode", LastCode)

		SQLCommand = strTemp
		' Shown by the Filter object in the page header, upper-cased there. Dates use the current
		' culture's short format.
		ReportFilterText = "DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
	End Sub
End Class
