''' <summary>
''' Defines the pre-trip inspection report on top of clsStandardReport. The constructor registers
''' two sort orders and three filters, picks the defaults and names the source table. Two handlers
''' respond to the GetReport and GetSQLCommand events: the first picks the report file and title,
''' and the second builds the query text. Both branch on SortOrder, so the sort constants must match
''' in both places. The query draws on the company, code and date ranges and on Filter.
''' </summary>
Public Class clsPreTripInspectionRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' These strings are the exact values stored in SortOrder and matched by the Case branches in
    ''' both handlers, so changing one changes all of them.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortEmployee As String = "EMPLOYEE CODE"

    ''' <summary>
    ''' filterAllRecords has no Case in GetSQLCommand, so choosing it adds no pass/fail condition.
    ''' </summary>
    Public Const filterAllRecords As String = "ALL RECORDS"
    Public Const filterFailedInspections As String = "FAILED INSPECTIONS"
    Public Const filterPassedInspections As String = "PASSED INSPECTIONS"

    Sub New()
        MyBase.New()

        ColSortOrders.Add(sortUnitID)
        ColSortOrders.Add(sortEmployee)
        SortOrder = sortUnitID

        colFilters.Add(filterAllRecords)
        colFilters.Add(filterFailedInspections)
        colFilters.Add(filterPassedInspections)
        Filter = filterAllRecords

        TableName = "PreTripInspectionTable"
    End Sub

    'Private PRIVATE EVENT PROCEDURES
    Private Sub clsRepairRpts_GetReport() Handles Me.GetReport
        ' If SortOrder holds neither constant, no branch runs and ReportName and ReportTitle keep
        ' whatever they held before.
        Select Case SortOrder
            Case sortUnitID
                ReportName = "FWC00284.rpt"
                ReportTitle = "PRE TRIP INSPECTION LIST BY UNIT ID"
            Case sortEmployee
                ReportName = "FWC00285.rpt"
                ReportTitle = "PRE TRIP INSPECTION LIST BY EMPLOYEE CODE"
        End Select
    End Sub

    Private Sub clsRepairRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)

        'WRITE THE SQL COMMAND
        strSQL = "SELECT PreTripInspectionTable.InspectionID, SystemControlTable.SystemCode, " & _
                "PreTripInspectionTable.UnitID, PreTripInspectionTable.EmployeeID, " & _
                "PreTripInspectionTable.InspectionDateTime, " & _
                "PreTripInspectionTable.PassedInspection, PreTripInspectionTable.Comments, " & _
                "UnitMasterTable.UnitCode, UnitMasterTable.Active, " & _
                "UnitMasterTable.ModelYear, UnitStatusCodeTable.UnitStatusCode, " & _
                "ModelCodeTable.ModelCode, EmployeeMasterTable.EmployeeCode " & _
                "FROM PreTripInspectionTable INNER JOIN UnitMasterTable " & _
                "ON PreTripInspectionTable.UnitID = UnitMasterTable.UnitID " & _
                "INNER JOIN SystemControlTable ON " & _
                "PreTripInspectionTable.SystemID = SystemControlTable.SystemID " & _
                "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
                "INNER JOIN ModelCodeTable ON " & _
                "UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                "INNER JOIN EmployeeMasterTable ON " & _
                "PreTripInspectionTable.EmployeeID = EmployeeMasterTable.EmployeeID "

        'APPEND THE WHERE CLAUSE
        strSQL = strSQL & " WHERE " & _
               "(SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

        ' The code range applies to unit codes or employee codes, depending on the sort. Between
        ' is inclusive at both ends. Doubling quotes keeps a code such as A'1 inside its literal
        ' as 'A''1'.
        Select Case SortOrder
            Case sortUnitID
                strSQL = strSQL & " AND (UnitMasterTable.UnitCode Between '" & _
                    Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
            Case sortEmployee
                strSQL = strSQL & " AND (EmployeeMasterTable.EmployeeCode Between '" & _
                    Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        End Select

        ' Each earlier fragment ends in a space, so this AND joins cleanly. The dates are turned
        ' into text with CStr before being embedded.
        strSQL = strSQL & "AND (PreTripInspectionTable.InspectionDateTime Between '" & _
                        Replace(CStr(FirstDate), "'", "''") & "' AND '" & Replace(CStr(LastDate), "'", "''") & "') "

        'APPLY FILTER
        Select Case Filter
            ' PassedInspection is compared as 0 for failed and 1 for passed.
            Case filterFailedInspections
                strSQL = strSQL & "AND (PreTripInspectionTable.PassedInspection = 0) "
            Case filterPassedInspections
                strSQL = strSQL & "AND (PreTripInspectionTable.PassedInspection = 1) "
        End Select

        'APPEND ORDER BY SECTION
        Select Case SortOrder
            ' The ORDER BY uses the same column as the code range, so rows group by code and then
            ' run in inspection time order.
            Case sortUnitID
                strSQL = strSQL & " ORDER BY UnitMasterTable.UnitCode, " & _
                    "PreTripInspectionTable.InspectionDateTime "
            Case sortEmployee
                strSQL = strSQL & " ORDER BY EmployeeMasterTable.EmployeeCode, " & _
                    "PreTripInspectionTable.InspectionDateTime "
        End Select

        ' The finished text goes back to the base class through SQLCommand.
        SQLCommand = strSQL
    End Sub
End Class
