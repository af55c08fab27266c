' Supplies pre-trip inspection listings to the standard report framework. The constructor
' registers two sort orders and three filters, then picks defaults. The base class raises
' GetReport and GetSQLCommand, and this class answers both by reading the current SortOrder,
' Filter, SystemID, code range and date range. The sort order sets the report file, the title, the
' code that FirstCode–LastCode limits, and the ORDER BY.
#If AllCustomers = True Or PreTripInspectionRpts = True Then
Public Class clsPreTripInspectionRpts
    Inherits clsStandardReport

    Public Const sortUnitID As String = "UNIT ID"
    Public Const sortEmployee As String = "EMPLOYEE CODE"

    Public Const filterAllRecords As String = "ALL RECORDS"
    Public Const filterFailedInspections As String = "FAILED INSPECTIONS"
    Public Const filterPassedInspections As String = "PASSED INSPECTIONS"

    Public Sub New()
        MyBase.New()

        With colSortOrders

            .Add(sortUnitID)
            .Add(sortEmployee)

        End With

        SortOrder = sortUnitID

        With colFilters
            .Add(filterAllRecords)
            .Add(filterFailedInspections)
            .Add(filterPassedInspections)
        End With
        Filter = filterAllRecords

        TableName = "PreTripInspectionTable"




    End Sub

    ''' <summary>
    ''' Handles the base GetReport event by mapping the sort order to a report file and title; any
    ''' other value leaves both unchanged.
    ''' </summary>
    Private Sub clsPreTripInspectionRpts_GetReport() Handles MyBase.GetReport

        Select Case SortOrder
            Case sortUnitID
                ReportName = "FW000284.rpt"
                ReportTitle = "PRE TRIP INSPECTION LIST BY UNIT ID"
            Case sortEmployee

                ReportName = "FW000285.rpt"
                ReportTitle = "PRE TRIP INSPECTION LIST BY EMPLOYEE CODE"
        End Select

    End Sub


    ''' <summary>
    ''' The inner joins drop any inspection whose unit, unit status, model or employee has no
    ''' matching row.
    ''' </summary>
    Private Sub clsPreTripInspectionRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        Dim strSQL As String = Space(0)

        strSQL = "SELECT PreTripInspectionTable.InspectionID, PreTripInspectionTable.SystemID, PreTripInspectionTable.UnitID, PreTripInspectionTable.EmployeeID, PreTripInspectionTable.InspectionDateTime, " & _
        "PreTripInspectionTable.PassedInspection, PreTripInspectionTable.Comments, UnitMasterTable.UnitCode, UnitMasterTable.Active, UnitMasterTable.ModelYear, UnitStatusCodeTable.UnitStatusCode, " & _
        "ModelCodeTable.ModelCode, EmployeeMasterTable.EmployeeCode FROM PreTripInspectionTable INNER JOIN UnitMasterTable ON PreTripInspectionTable.UnitID = UnitMasterTable.UnitID " & _
        "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
        "INNER JOIN EmployeeMasterTable ON PreTripInspectionTable.EmployeeID = EmployeeMasterTable.EmployeeID "

        strSQL = strSQL & " WHERE (PreTripInspectionTable.SystemID = " & SystemID & ") "

        Select Case SortOrder
            Case sortUnitID
                ' Quotes are doubled, so a code A'1 becomes 'A''1'. Between includes both ends of
                ' the range.
                strSQL = strSQL & " AND (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
            Case sortEmployee
                strSQL = strSQL & " AND (EmployeeMasterTable.EmployeeCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "') "
        End Select
        strSQL = strSQL & "AND (PreTripInspectionTable.InspectionDateTime Between '" & FirstDate & "' AND '" & LastDate & "') "

        ' ALL RECORDS adds no clause, so both passed and failed inspections appear.
        Select Case Filter
            Case filterFailedInspections
                strSQL = strSQL & "AND (PreTripInspectionTable.PassedInspection = 0) "
            Case filterPassedInspections
                strSQL = strSQL & "AND (PreTripInspectionTable.PassedInspection = 1) "
        End Select
        ' Sorting by code and then time groups each unit or employee with its inspections in date
        ' order.
        Select Case SortOrder

            Case sortUnitID
                strSQL = strSQL & " ORDER BY UnitMasterTable.UnitCode, PreTripInspectionTable.InspectionDateTime "
            Case sortEmployee
                strSQL = strSQL & " ORDER BY EmployeeMasterTable.EmployeeCode, PreTripInspectionTable.InspectionDateTime "
        End Select

        ' The finished query goes back to the base class through SQLCommand.
        SQLCommand = strSQL

    End Sub


End Class
#End If
