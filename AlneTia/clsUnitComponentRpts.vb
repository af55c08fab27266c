' Configures one standard report over unit components in three orderings, each at summary or
' detail level, by handling events raised by the base report class. The GetReport handler picks
' the report file and title, the GetSQLCommand handler builds a query from the company range,
' active flag and code range, and the FormatSections handler reworks the summary layout. All three
' branch on the shared SortOrder and ReportLevel values, which the constructor seeds with the
' unit-code ordering. It also registers the lists of choices.
Option Strict Off
Option Explicit On

Public Class clsUnitComponentRpts
	Inherits AlneTia.clsStandardReport
	
	Public Const sortUnitCode As String = "BY UNIT ID"
	Public Const sortComponentCode As String = "BY COMPONENT CODE"
	Public Const sortAssemblyCode As String = "BY ASSEMBLY CODE"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"
	
	Private Sub clsUnitComponentRpts_GetReport() Handles Me.GetReport
		' sets reportfilename and title
		Select Case Me.SortOrder
			' Summary and detail share one report file per ordering, so only the title differs. A
			' SortOrder matching no constant leaves ReportName and ReportTitle unchanged.
			Case sortUnitCode
				Select Case Me.ReportLevel
					Case constSummaryRpt
						Me.ReportName = "FWC00084.rpt"
						Me.ReportTitle = "SUMMARY UNIT COMPONENT LIST BY UNIT CODE"
					Case Else
						Me.ReportName = "FWC00084.rpt"
						Me.ReportTitle = "DETAILED UNIT COMPONENT LIST BY UNIT CODE"
				End Select
			Case sortComponentCode
				Select Case Me.ReportLevel
					Case constSummaryRpt
						Me.ReportName = "FWC00086.rpt"
						Me.ReportTitle = "SUMMARY UNIT COMPONENT LIST BY COMPONENT CODE"
					Case Else
						Me.ReportName = "FWC00086.rpt"
						Me.ReportTitle = "DETAILED UNIT COMPONENT LIST BY COMPONENT CODE"
				End Select
			Case sortAssemblyCode
				Select Case Me.ReportLevel
					Case constSummaryRpt
						Me.ReportName = "FWC00085.rpt"
						Me.ReportTitle = "SUMMARY UNIT ASSEMBLY LIST BY ASSEMBLY CODE"
					Case Else
						Me.ReportName = "FWC00085.rpt"
						Me.ReportTitle = "DETAILED UNIT ASSEMBLY LIST BY ASSEMBLY CODE"
				End Select
		End Select
	End Sub
	
	Private Sub clsUnitComponentRpts_GetSQLCommand() Handles Me.GetSQLCommand
		Dim strCommand As String
		
		strCommand = Space(0)
		
		' Inner joins drop any component row whose system, unit, assembly or component lookup has
		' no match.
		strCommand = "SELECT " & "SystemControlTable.SystemCode, UnitComponentTable.UnitComponentID, " &  _
		"UnitComponentTable.UnitID, " & " UnitComponentTable.AssemblyID, " & " UnitComponentTable.ComponentID, " & " UnitComponentTable.SerialNumber, " & " UnitComponentTable.WarrantyDate, " & " UnitComponentTable.WarrantyHours, " & " UnitComponentTable.WarrantyMiles, " & " UnitComponentTable.Notes, " & " UnitMasterTable.UnitCode, " & " UnitMasterTable.Active, " & " AssemblyCodeTable.AssemblyCode, " & " ComponentCodeTable.ComponentCode " & " FROM UnitComponentTable " &  _
		" INNER JOIN SystemControlTable ON UnitComponentTable.SystemID = SystemControlTable.SystemID INNER JOIN " & " UnitMasterTable ON " & " UnitComponentTable.UnitID = UnitMasterTable.UnitID " &  _
		" INNER JOIN " & " AssemblyCodeTable ON " & " UnitComponentTable.AssemblyID = AssemblyCodeTable.AssemblyID " & " INNER JOIN " & " ComponentCodeTable ON " & " UnitComponentTable.ComponentID = ComponentCodeTable.ComponentID "
		
		' Single quotes are doubled so a code such as O'Hara becomes 'O''Hara' and stays inside
		' the literal. BETWEEN includes both ends of the range.
		strCommand = strCommand & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
		' ReportFilterText records the filter that was applied, so the printed label matches the
		' WHERE clause.
		If Me.ActiveOnly Then
			strCommand = strCommand & " AND " & " (UnitMasterTable.Active = 1) "
			ReportFilterText = "ACTIVE ONLY"
		Else
			ReportFilterText = "NO FILTER"
		End If
		' The code range filters the column the report sorts by. An unmatched SortOrder adds
		' neither the code range nor an ORDER BY.
		Select Case Me.SortOrder
			Case sortUnitCode
				strCommand = strCommand & "  AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				strCommand = strCommand & " Order By UnitCode, ComponentCode"
			Case sortComponentCode
				strCommand = strCommand & " AND ComponentCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				strCommand = strCommand & " Order By ComponentCode, UnitCode"
			Case sortAssemblyCode
				strCommand = strCommand & " AND AssemblyCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
				' Assembly ordering adds ComponentCode as a third key so rows within a unit stay
				' in a fixed order.
				strCommand = strCommand & " Order By AssemblyCode, UnitCode, ComponentCode"
		End Select
		
		Me.SQLCommand = strCommand
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		
		' These lists hold the choices offered to the caller, and their text must equal the
		' constants tested in the Select Case blocks.
		Me.colSortOrders.Add(sortUnitCode)
		Me.colSortOrders.Add(sortComponentCode)
		Me.colSortOrders.Add(sortAssemblyCode)
		Me.SortOrder = sortUnitCode
		Me.colReportLevels.Add(constSummaryRpt)
		Me.colReportLevels.Add(constDetailRpt)
		Me.TypeReport = constSummaryRpt
		Me.TableName = "UnitComponentTable"
		
	End Sub
	
	Private Sub clsUnitMasterRpts_FormatSections() Handles Me.FormatSections

		Dim secSection As CRAXDRT.Section
		Dim strBoxText As String
		strBoxText = Space(0)
		
		' Only the summary level is reworked. The detail level prints the report file's layout
		' unchanged.
		Select Case Me.ReportLevel
			Case constSummaryRpt
				Select Case Me.SortOrder
					Case sortUnitCode
						' Section indexes depend on the report file's layout. The unit-code file
						' hides sections 5 and 6 and relabels section 3, while the other files
						' hide 6 and 7 and relabel 4.
						Me.crReport.Sections.Item(5).Suppress = True
						Me.crReport.Sections.Item(6).Suppress = True
						secSection = Me.crReport.Sections.Item(3)
					Case Else
						Me.crReport.Sections.Item(6).Suppress = True
						Me.crReport.Sections.Item(7).Suppress = True
						secSection = Me.crReport.Sections.Item(4)
				End Select
				
				Dim objBox As Object
				Dim vBoxValue As Object
				' Objects are late-bound, which relies on Option Strict Off. The component,
				' assembly and serial labels are blanked and their captions move onto the date,
				' hours and miles boxes. Objects with any other name are left as they are.
				For Each objBox In secSection.ReportObjects
					vBoxValue = objBox.Name
					Select Case vBoxValue
						Case "txtComponent"
							strBoxText = ""
							objBox.SetText(strBoxText)
						Case "txtAssembly"
							strBoxText = ""
							objBox.SetText(strBoxText)
						Case "txtSerial"
							strBoxText = ""
							objBox.SetText(strBoxText)
						Case "txtDate"
							strBoxText = "COMPONENT CODE"
							objBox.SetText(strBoxText)
						Case "txtHours"
							strBoxText = "ASSEMBLY CODE"
							objBox.SetText(strBoxText)
						Case "txtMiles"
							strBoxText = "SERIAL NUMBER"
							objBox.SetText(strBoxText)
					End Select
				Next objBox
		End Select
	End Sub
End Class
