' Chooses and builds employee master and license reports. The constructor fills the inherited
' option lists and sets their defaults. The GetReport handler maps the type, level and sort
' choices to a report file and title, and the GetSQLCommand handler builds the matching query and
' filter caption. Both handlers read the same inherited settings and write inherited fields. Both
' also assign ReportFilterText, so whichever handler runs last decides its text.
Option Strict Off
Option Explicit On

Public Class clsEmployeeRpts
	Inherits clsStandardReport
	'---------------------------------------------------------------------------------------
	' File Name: clsEmployeeRpts
	'
	' Description: Class clsEmployeeRpts is used to store the general info
	'              for all general reports for auto dealers.
	'
	' Assumptions: After report is created the class can generate the required
	'              reports.
	'               The report properties must be set for choice made in
	'               frmEmployeeReports.
	'
	' Dependencies: Report must be collected from Report Writer and accessed
	'               according to TypeReports.
	'---------------------------------------------------------------------------------------

	' Public Constants
	Public Const constTypeEmployee As String = "EMPLOYEE MASTER REPORTS"
	''' <summary>
	''' The handlers compare these strings by exact value, so changing a constant changes which
	''' branch runs and what the caption shows.
	''' </summary>
	Public Const constTypeLicense As String = "LICENSE & CERTIFICATION LIST"
	Public Const constTypeExpire As String = "LICENSE & CERTIFICATION EXPIRATION"
	Public Const constSortEmployee As String = "BY EMPLOYEE CODE"
	Public Const constSortDepartment As String = "BY DEPARTMENT CODE"
	Public Const constSortLocation As String = "BY LOCATION CODE"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"
	Public Const constFilterAllEmployees As String = "ALL EMPLOYEES"
	Public Const constFilterMechanics As String = "MECHANICS ONLY"

	' Public Methods
	Public Sub New()
		' The base constructor runs first, so the inherited option collections exist before
		' entries are added to them.
		MyBase.New()
		With colSortOrders
			.Add(constSortEmployee)
			.Add(constSortDepartment)
			.Add(constSortLocation)
		End With
		' Each option list is filled before its current value is set, so every default (employee
		' sort, summary level, all employees, employee master type) is one of the listed entries.
		SortOrder = constSortEmployee
		With colReportLevels
			.Add(constSummaryRpt)
			.Add(constDetailRpt)
		End With
		ReportLevel = constSummaryRpt
		With colFilters
			.Add(constFilterMechanics)
			.Add(constFilterAllEmployees)
		End With
		Filter = constFilterAllEmployees
		With colTypeReport
			.Add(constTypeEmployee)
			.Add(constTypeExpire)
			.Add(constTypeLicense)
		End With
		TypeReport = constTypeEmployee
		TableName = "EmployeeMasterTable"
	End Sub

	Public Sub clsEmployeeRpts_GetReport() Handles Me.GetReport
		' The expiration and license types share the same three report files and differ only in
		' title and filter caption.
		Select Case TypeReport
			Case constTypeEmployee
				Select Case ReportLevel
					Case constSummaryRpt
						' A SortOrder outside the three constants matches no case, so ReportName
						' and ReportTitle keep whatever values they had before.
						Select Case SortOrder
							Case constSortEmployee
								ReportName = "FWC00002.rpt"
								ReportTitle = "SUMMARY EMPLOYEE LIST BY EMPLOYEE CODE"
							Case constSortDepartment
								ReportName = "FWC00003.rpt"
								ReportTitle = "SUMMARY EMPLOYEE LIST BY DEPARTMENT CODE"
							Case constSortLocation
								ReportName = "FWC00006.rpt"
								ReportTitle = "SUMMARY EMPLOYEE LIST BY LOCATION CODE"
						End Select
					Case constDetailRpt
						Select Case SortOrder
							Case constSortEmployee
								ReportName = "FWC00004.rpt"
								ReportTitle = "DETAIL EMPLOYEE LIST BY EMPLOYEE CODE"
							Case constSortDepartment
								ReportName = "FWC00005.rpt"
								ReportTitle = "DETAIL EMPLOYEE LIST BY DEPARTMENT CODE"
							Case constSortLocation
								ReportName = "FWC00007.rpt"
								ReportTitle = "DETAIL EMPLOYEE LIST BY LOCATION CODE"
						End Select
					' A ReportLevel that is neither summary nor detail falls back to the summary
					' list by employee code, whatever SortOrder holds.
					Case Else
						ReportName = "FWC00002.rpt"
						ReportTitle = "SUMMARY EMPLOYEE LIST BY EMPLOYEE CODE"
				End Select
			Case constTypeExpire
				Select Case SortOrder
					Case constSortEmployee
						ReportName = "FWC00015.rpt"
						ReportTitle = "LICENSE EXPIRATION LIST BY EMPLOYEE CODE"
						' This caption is replaced when LicenseReport runs, because that method
						' starts by clearing ReportFilterText.
						ReportFilterText = Filter & " - EXPIRES BEFORE:  " & LastDate.ToString
					Case constSortDepartment
						ReportName = "FWC00016.rpt"
						ReportTitle = "LICENSE EXPIRATION LIST BY DEPARTMENT CODE"
						ReportFilterText = Filter & " - EXPIRES BEFORE:  " & LastDate.ToString
					Case constSortLocation
						ReportName = "FWC00017.rpt"
						ReportTitle = "LICENSE EXPIRATION LIST BY LOCATION CODE"
						ReportFilterText = Filter & " - EXPIRES BEFORE:  " & LastDate.ToString
				End Select
			Case constTypeLicense
				Select Case SortOrder
					Case constSortEmployee
						ReportName = "FWC00015.rpt"
						ReportTitle = "EMPLOYEE LICENSE LIST BY EMPLOYEE CODE"
					Case constSortDepartment
						ReportName = "FWC00016.rpt"
						ReportTitle = "EMPLOYEE LICENSE LIST BY DEPARTMENT CODE"
					Case constSortLocation
						ReportName = "FWC00017.rpt"
						ReportTitle = "EMPLOYEE LICENSE LIST BY LOCATION CODE"
				End Select
		End Select
	End Sub

	''' <summary>
	''' Only the employee master type gets the employee query; the expiration type, the license type
	''' and any other value all go to LicenseReport.
	''' </summary>
	Public Sub clsEmployeeRpts_GetSQLCommand() Handles Me.GetSQLCommand
		Select Case TypeReport
			Case constTypeEmployee
				EmployeeReport()
			Case Else
				LicenseReport()
		End Select
	End Sub

	Private Sub EmployeeReport()
		' Space(0) is an empty string, so the query and the caption are both built up from
		' nothing.
		Dim strSQL As String = Space(0)

		ReportFilterText = Space(0)
		strSQL = "SELECT EmployeeMasterTable.SystemID, " &
		"SystemControlTable.SystemCode, " &
		"EmployeeMasterTable.EmployeeID, " &
		"EmployeeMasterTable.EmployeeCode, " &
		"EmployeeMasterTable.ActiveEmployee, " &
		"EmployeeMasterTable.Mechanic, " &
		"EmployeeMasterTable.EmployeeNumber, " &
		"EmployeeMasterTable.FirstName, " &
		"EmployeeMasterTable.MiddleInitial, " &
		"EmployeeMasterTable.LastName, " &
		"EmployeeMasterTable.Title, " &
		"EmployeeMasterTable.Address, " &
		"EmployeeMasterTable.City, " &
		"EmployeeMasterTable.State, " &
		"EmployeeMasterTable.PostalCode, " &
		"EmployeeMasterTable.Country, " &
		"EmployeeMasterTable.Email, " &
		"EmployeeMasterTable.EmergencyContact, " &
		"EmployeeMasterTable.EmergencyPhone, " &
		"EmployeeMasterTable.HomePhone, " &
		"EmployeeMasterTable.WorkPhone, " &
		"EmployeeMasterTable.PhoneExtension, " &
		"EmployeeMasterTable.CellPhone, " &
		"EmployeeMasterTable.PagerPhone, " &
		"EmployeeMasterTable.DepartmentID, " &
		"DepartmentCodeTable.DepartmentCode, " &
		"EmployeeMasterTable.LocationID, " &
		"LocationCodeTable.LocationCode, " &
		"EmployeeMasterTable.SocialSecurityNumber, " &
		"EmployeeMasterTable.Notes, " &
		"EmployeeMasterTable.BirthDate, " &
		"EmployeeMasterTable.DateHired, " &
		"EmployeeMasterTable.DateTerminated, " &
		"EmployeeMasterTable.ROBillingRate " &
		"FROM EmployeeMasterTable " &
		"INNER JOIN SystemControlTable " &
		"ON EmployeeMasterTable.SystemID = SystemControlTable.SystemID " &
		"INNER JOIN DepartmentCodeTable " &
		"ON EmployeeMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " &
		"INNER JOIN LocationCodeTable " &
		"ON EmployeeMasterTable.LocationID = LocationCodeTable.LocationID "

		' Single quotes are doubled so a code such as O'Neil stays inside the SQL string literal;
		' Between includes both ends of the company range.
		strSQL &= " WHERE  (SystemControlTable.SystemCode Between '" &
			Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
		If ActiveOnly Then
			strSQL &= " AND (EmployeeMasterTable.ActiveEmployee = 1) "
			ReportFilterText = "ACTIVE ONLY"
		End If
		' For example, with ActiveOnly set, the mechanics filter and codes A to Z, the caption
		' ends as "ACTIVE ONLY   -   MECHANICS ONLY   -   BETWEEN A TO Z".
		If Filter = constFilterMechanics Then
			strSQL &= " AND (Mechanic = 1) "
			If ActiveOnly Then
				ReportFilterText &= "   -   MECHANICS ONLY"
			Else
				ReportFilterText &= constFilterMechanics
			End If

		End If
		' The sort choice selects both the column the code range is applied to and the ORDER BY,
		' with employee code as the tie-break. A SortOrder outside the three constants adds
		' neither.
		Select Case SortOrder
			Case constSortDepartment
				strSQL &= " AND (DepartmentCodeTable.DepartmentCode Between '" &
					Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
				strSQL &= " Order By DepartmentCodeTable.DepartmentCode, EmployeeMasterTable.EmployeeCode;"

			Case constSortEmployee
				strSQL &= " AND (EmployeeMasterTable.EmployeeCode Between '" &
					Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
				strSQL &= " Order By EmployeeMasterTable.EmployeeCode;"

			Case constSortLocation
				strSQL &= " AND (LocationCodeTable.LocationCode Between '" &
					Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
				strSQL &= " Order By LocationCodeTable.LocationCode, EmployeeMasterTable.EmployeeCode;"

		End Select
		' The separator is added only when an earlier part of the caption exists. With neither
		' option set, the caption is just "BETWEEN A TO Z".
		If ActiveOnly Or Filter = constFilterMechanics Then
			ReportFilterText &= "   -   BETWEEN " & FirstCode & " TO " & LastCode
		Else
			ReportFilterText &= "BETWEEN " & FirstCode & " TO " & LastCode
		End If
		SQLCommand = strSQL
	End Sub

	Private Sub LicenseReport()
		Dim strSQL As String = Space(0)

		ReportFilterText = Space(0)
		' The license query starts from EmployeeLicenseTable and uses inner joins, so a license
		' whose type, tax, employee, location or department row is missing does not appear.
		strSQL = "SELECT EmployeeMasterTable.SystemID, " &
		"SystemControlTable.SystemCode, " &
		"EmployeeLicenseTable.EmployeeLicenseID, " &
		"EmployeeLicenseTable.EmployeeID, " &
		"EmployeeLicenseTable.LicenseNumber, " &
		"EmployeeLicenseTable.TaxID, " &
		"EmployeeLicenseTable.LicenseTypeID, " &
		"EmployeeLicenseTable.Comments, " &
		"EmployeeLicenseTable.Issued, " &
		"EmployeeLicenseTable.Expires, " &
		"EmployeeMasterTable.EmployeeCode, " &
		"EmployeeMasterTable.ActiveEmployee, " &
		"EmployeeMasterTable.Mechanic, " &
		"LicenseTypeCodeTable.LicenseTypeCode, " &
		"TaxCodeTable.TaxCode, " &
		"LocationCodeTable.LocationCode, " &
		"DepartmentCodeTable.DepartmentCode " &
		"FROM EmployeeLicenseTable " &
		"INNER JOIN SystemControlTable " &
		"ON EmployeeLicenseTable.SystemID = SystemControlTable.SystemID " &
		"INNER JOIN EmployeeMasterTable " &
		"ON EmployeeLicenseTable.EmployeeID = EmployeeMasterTable.EmployeeID " &
		"INNER JOIN LicenseTypeCodeTable " &
		"ON EmployeeLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID " &
		"INNER JOIN TaxCodeTable " & _
		"On EmployeeLicenseTable.TaxID = TaxCodeTable.TaxID " & _
		"INNER JOIN LocationCodeTable " &
		"ON EmployeeMasterTable.LocationID = LocationCodeTable.LocationID " &
		"INNER JOIN DepartmentCodeTable " &
		"ON  EmployeeMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID "


		' The company range, active and mechanics conditions and their caption steps match
		' EmployeeReport, so a change to one method usually needs the same change in the other.
		strSQL &= " WHERE  (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
		If ActiveOnly Then
			strSQL &= " AND (EmployeeMasterTable.ActiveEmployee = 1) "
			ReportFilterText = "ACTIVE ONLY"
		End If
		If Filter = constFilterMechanics Then
			strSQL &= " AND (Mechanic = 1) "
			If ActiveOnly Then
				ReportFilterText &= "   -   MECHANICS ONLY"
			Else
				ReportFilterText &= constFilterMechanics
			End If
		End If
		' Only the expiration type limits rows by date; the plain license list has no date
		' condition.
		If TypeReport = constTypeExpire Then
			' Expires is compared with the text of LastDate, and the <= keeps licenses that expire
			' on that date as well as before it.
			strSQL &= " AND (EmployeeLicenseTable.Expires <= '" & LastDate.ToString & "') "
			If ActiveOnly Or Filter = constFilterMechanics Then
				ReportFilterText &= "  -  Expires Before " & LastDate.ToString
			Else
				ReportFilterText &= "Expires Before " & LastDate.ToString
			End If
		End If
		Select Case SortOrder
			Case constSortDepartment
				strSQL &= " AND (DepartmentCodeTable.DepartmentCode Between '" &
					Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
				strSQL &= " Order By DepartmentCodeTable.DepartmentCode, EmployeeMasterTable.EmployeeCode;"

			Case constSortEmployee
				strSQL &= " AND (EmployeeMasterTable.EmployeeCode Between '" &
					Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
				strSQL &= " Order By EmployeeMasterTable.EmployeeCode;"

			Case constSortLocation
				strSQL &= " AND (LocationCodeTable.LocationCode Between '" &
					Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
				strSQL &= " Order By LocationCodeTable.LocationCode, EmployeeMasterTable.EmployeeCode;"

		End Select
		' The expiration type is included here because it has already added "Expires Before" text.
		' For example, expiration with no other filter gives "Expires Before <date>   -   BETWEEN
		' A TO Z".
		If ActiveOnly Or Filter = constFilterMechanics Or TypeReport = constTypeExpire Then
			ReportFilterText &= "   -   BETWEEN " & FirstCode & " TO " & LastCode
		Else
			ReportFilterText &= "BETWEEN " & FirstCode & " TO " & LastCode
		End If
		' SQLCommand is the only output of the query building, and it is assigned once the WHERE
		' and ORDER BY parts are complete.
		SQLCommand = strSQL
	End Sub

End Class
