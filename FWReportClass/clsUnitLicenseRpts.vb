' Builds the unit license list and license expiration list reports by handling the base report's
' GetReport, GetSQLCommand and FormatSections events. The constructor registers the allowed sort
' orders, levels and report types as string constants and picks defaults. The handlers then read
' those three settings to choose the report file and title, to build the SQL text and filter
' caption, and to adjust sections of the loaded report. Option Strict Off lets FormatSections call
' Name and SetText on report objects held as Object.
Option Strict Off
Option Explicit On

Imports FWReportClass.clsStandardReport
Public Class clsUnitLicenseRpts
	Inherits clsStandardReport

	Sub New()
		MyBase.New()
		' The strings added here are the constants the handlers compare against, so a new choice
		' needs a matching Case in each handler, or it falls to Case Else or to no branch at all.
		ColSortOrders.Add(sortUnitCode)
		ColSortOrders.Add(sortTaxCode)
		ColSortOrders.Add(sortLicenseTypeCode)

		SortOrder = sortUnitCode

		ColReportLevels.Add(constSummaryRpt)
		ColReportLevels.Add(constDetailRpt)

		ReportLevel = constSummaryRpt

		ColTypeReport.Add(rptLicenseList)
		ColTypeReport.Add(rptExpirationList)

		TypeReport = rptLicenseList

		TableName = "UnitLicenseTable"
	End Sub

	''' <summary>
	''' The selection is nested by report type, then sort order, then level. Sort order alone picks
	''' the file, while type and level only change the title, so the expiration list reuses the
	''' license list's file for each sort. A SortOrder outside the three constants leaves ReportName
	''' and ReportTitle as they were.
	''' </summary>
	Private Sub clsUnitLicenseRpts_GetReport() Handles Me.GetReport
		Select Case TypeReport
			Case rptLicenseList
				Select Case SortOrder
					Case sortUnitCode
						Select Case ReportLevel
							Case constSummaryRpt
								ReportName = "FW000092.rpt"
								ReportTitle = "SUMMARY UNIT LICENSE LIST BY UNIT CODE"
							Case Else
								ReportName = "FW000092.rpt"
								ReportTitle = "DETAILED UNIT LICENSE LIST BY UNIT CODE"
						End Select
					Case sortTaxCode
						Select Case ReportLevel
							Case constSummaryRpt
								ReportName = "FW000093.rpt"
								ReportTitle = "SUMMARY UNIT LICENSE LIST BY TAX CODE"
							Case Else
								ReportName = "FW000093.rpt"
								ReportTitle = "DETAILED UNIT LICENSE LIST BY TAX CODE"
						End Select
					Case sortLicenseTypeCode
						Select Case ReportLevel
							Case constSummaryRpt
								ReportName = "FW000094.rpt"
								ReportTitle = "SUMMARY UNIT LICENSE LIST BY LICENSE TYPE CODE"
							Case Else
								ReportName = "FW000094.rpt"
								ReportTitle = "DETAILED UNIT LICENSE LIST BY LICENSE TYPE CODE"
						End Select
				End Select
			' Any type other than rptLicenseList, not only rptExpirationList, gets the expiration
			' titles.
			Case Else
				Select Case SortOrder
					Case sortUnitCode
						Select Case ReportLevel
							Case constSummaryRpt
								ReportName = "FW000092.rpt"
								ReportTitle = "SUMMARY UNIT LICENSE EXPIRATION LIST BY UNIT CODE"
							Case Else
								ReportName = "FW000092.rpt"
								ReportTitle = "DETAILED UNIT LICENSE EXPIRATION LIST BY UNIT CODE"
						End Select
					Case sortTaxCode
						Select Case ReportLevel
							Case constSummaryRpt
								ReportName = "FW000093.rpt"
								ReportTitle = "SUMMARY UNIT LICENSE EXPIRATION LIST BY TAX CODE"
							Case Else
								ReportName = "FW000093.rpt"
								ReportTitle = "DETAILED UNIT LICENSE EXPIRATION LIST BY TAX CODE"
						End Select
					Case sortLicenseTypeCode
						Select Case ReportLevel
							Case constSummaryRpt
								ReportName = "FW000094.rpt"
								ReportTitle = "SUMMARY UNIT LICENSE EXPIRATION LIST BY LICENSE TYPE CODE"
							Case Else
								ReportName = "FW000094.rpt"
								ReportTitle = "DETAILED UNIT LICENSE EXPIRATION LIST BY LICENSE TYPE CODE"
						End Select
				End Select
		End Select
	End Sub

	Private Sub clsUnitLicenseRpts_GetSQLCommand() Handles Me.GetSQLCommand
		Dim strSQL As String
		strSQL = Space(0)

		strSQL = "SELECT UnitLicenseTable.SystemID, UnitLicenseTable.UnitLicenseID, UnitLicenseTable.UnitID, UnitLicenseTable.TaxID, UnitLicenseTable.LicenseTypeID, UnitLicenseTable.Notes, UnitLicenseTable.LicenseNumber, UnitLicenseTable.ExpirationDate, UnitLicenseTable.Amount, UnitMasterTable.UnitCode, UnitStatusCodeTable.UnitStatusCode, UnitMasterTable.Active, TaxCodeTable.TaxCode, LicenseTypeCodeTable.LicenseTypeCode FROM UnitLicenseTable INNER JOIN UnitMasterTable ON UnitLicenseTable.UnitID = UnitMasterTable.UnitID INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN TaxCodeTable ON UnitLicenseTable.TaxID = TaxCodeTable.TaxID INNER JOIN LicenseTypeCodeTable ON UnitLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID "

		'WHERE FILTER
		strSQL = strSQL & " WHERE (UnitLicenseTable.SystemID = " & CStr(SystemID) & ") "

		' FirstCode2 and LastCode2 bound the unit status code, separately from the
		' FirstCode/LastCode range used below; each single quote is doubled before being spliced
		' into the literal, so O'NEIL becomes 'O''NEIL'.
		strSQL = strSQL & " AND (UnitStatusCodeTable.UnitStatusCode Between '" & Replace(FirstCode2, "'", "''") & "' AND '" & Replace(LastCode2, "'", "''") & "') "

		Select Case Me.TypeReport
			Case rptExpirationList
				' LastDate.Date drops the time part, so the parameter is midnight of the chosen
				' day; this branch ignores ActiveOnly, so inactive units still appear.
				strSQL = strSQL & " AND (ExpirationDate <= @LastDate) "
				SQLParameters.Add(New SqlClient.SqlParameter("@LastDate", LastDate.Date))
				ReportFilterText = "NO FILTER"
			Case Else
				If ActiveOnly = True Then
					strSQL = strSQL & " AND  (UnitMasterTable.Active = 1) "
					ReportFilterText = "ACTIVE ONLY"
				Else
					ReportFilterText = "NO FILTER"
				End If
		End Select

		' The sort order picks both the column the FirstCode/LastCode range filters and the
		' leading ORDER BY key; if SortOrder matches no case, neither clause is added.
		Select Case SortOrder

			Case sortUnitCode
				strSQL = strSQL & " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				strSQL = strSQL & " Order By UnitCode, TaxCode, LicenseTypeCode"
			Case sortTaxCode
				strSQL = strSQL & " AND TaxCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				strSQL = strSQL & " Order By TaxCode, UnitCode, LicenseTypeCode"
			Case sortLicenseTypeCode
				strSQL = strSQL & " AND LicenseTypeCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				strSQL = strSQL & " Order By LicenseTypeCode, UnitCode, TaxCode"
		End Select

		SQLCommand = strSQL
	End Sub

	Private Sub clsUnitLicenseRpts_FormatSections() Handles Me.FormatSections

		Dim objObject As Object
		Dim strTemp As String = Space(0)
		Dim r As CRAXDRT.Section

		' Section 2 holds the FirstStatus and LastStatus text objects, which echo the status code
		' range from the query in upper case.
		r = crReport.Sections(2)
		For Each objObject In r.ReportObjects
			Select Case objObject.Name

				Case "FirstStatus"
					strTemp = "FIRST STATUS CODE:  " & FirstCode2
					objObject.SetText(strTemp.ToUpper)
				Case "LastStatus"
					strTemp = "LAST STATUS CODE:  " & LastCode2
					objObject.SetText(strTemp.ToUpper)
			End Select
		Next objObject

		Select Case ReportLevel
			Case constSummaryRpt
				' Summary level hides sections 5 and 6 of the report file that detail level also
				' uses.
				r = crReport.Sections(5)
				r.Suppress = True
				r = crReport.Sections(6)
				r.Suppress = True
			Case Else
				' At detail level, Text10 in section 3 is relabeled to name whichever of license
				' type and tax code is not the leading sort key, matching the ORDER BY chosen in
				' GetSQLCommand.
				r = crReport.Sections(3)
				Select Case SortOrder
					Case sortUnitCode, sortTaxCode
						For Each objObject In r.ReportObjects
							Select Case objObject.Name
								Case "Text10"
									objObject.SetText("LICENSE TYPE CODE/NUMBER/NOTES")
							End Select
						Next objObject
					Case sortLicenseTypeCode
						For Each objObject In r.ReportObjects
							Select Case objObject.Name
								Case "Text10"
									objObject.SetText("TAX CODE/NUMBER/NOTES")
							End Select
						Next objObject
				End Select
		End Select

	End Sub

	Public Const rptLicenseList As String = "LICENSE LIST"
	Public Const rptExpirationList As String = "EXPIRATION LIST"
	Public Const sortUnitCode As String = "BY UNIT ID"
	Public Const sortTaxCode As String = "BY TAX CODE"
	Public Const sortLicenseTypeCode As String = "BY LICENSE TYPE CODE"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"
End Class
