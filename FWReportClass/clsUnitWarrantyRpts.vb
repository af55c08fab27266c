' Builds the standard or extended warranty expiration report over units whose warranty is about to
' end. The constructor registers two sort orders and two report levels and defaults to the
' standard report sorted by unit ID. The base report raises GetReport and GetSQLCommand, which are
' handled here. The report file is chosen by sort order, and the query is built from the Days,
' Miles and Hours windows plus the system and code range. Callers set Days, Miles and Hours before
' the query event fires, because the SQL and the filter text read them at that moment.
Option Strict Off
Option Explicit On
Imports DataAccessObjectsActualFramework
Imports SystemParameterBusiness
Imports UnitMasterBusiness
Imports VB = Microsoft.VisualBasic
Imports FWShared.StringLiterals

Public Class clsUnitWarrantyRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' The values of TypeReport: they choose which warranty columns the query reads, and they are
    ''' also copied into the report title.
    ''' </summary>
    Public Const constStandardRpt As String = "STANDARD WARRANTY EXPIRATION REPORT"
    Public Const constExtendedRpt As String = "EXTENDED WARRANTY EXPIRATION REPORT"
    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortClassCode As String = "BY CLASS CODE"

    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Window sizes read by GetSQLCommand. All three start at 0, which narrows each window to an
    ''' exact match with today, the last odometer or the last hour meter.
    ''' </summary>
    Private intMiles As Integer = 0
    Private intHours As Integer = 0
    Private intDays As Integer = 0


    ''' <summary>
    ''' The report file depends only on SortOrder, not on ReportLevel. A sort order other than the
    ''' two registered ones leaves ReportName as it was.
    ''' </summary>
    Private Sub clsUnitWarrantyRpts_GetReport() Handles Me.GetReport
        Select Case SortOrder
            Case sortUnitCode
                ReportName = "FW000313.rpt"
            Case sortClassCode
                ReportName = "FW000314.rpt"
        End Select
        ReportTitle = TypeReport
    End Sub

    ''' <summary>
    ''' Both branches produce the same column aliases (EndDate, EndMile, EndHour), so either report
    ''' file can bind to one layout whichever warranty kind is chosen.
    ''' </summary>
    Private Sub clsUnitWarrantyRpts_GetSQLCommand() Handles Me.GetSQLCommand


        Dim strSQL As String = Space(0)

        If TypeReport = constStandardRpt Then

            ' A unit qualifies if any one of three windows matches. The date window runs from
            ' today to Days days ahead. The mileage window is met if the end mileage is nonzero
            ' and between LastOdometer and LastOdometer + Miles. The hour window is the same test
            ' against LastHourMeter and Hours. For example, with LastOdometer 40000 and Miles
            ' 1000, an EndMile of 40500 qualifies, while 0 or 41200 does not. The outer
            ' parentheses close after the hour test so that the AND filters added next apply to
            ' all three branches.
            strSQL = "SELECT UnitMasterTable.UnitID, UnitMasterTable.SystemID, UnitMasterTable.UnitCode, " & _
                    "ClassCodeTable.ClassCode, DepartmentCodeTable.DepartmentCode, " & _
                    "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, " & _
                    "ManufacturerCodeTable.ManufacturerCode, UnitMasterTable.LastOdometer, " & _
                    "UnitMasterTable.LastHourMeter, UnitMasterTable.WarrantyEndDate AS EndDate, " & _
                    "UnitMasterTable.WarrantyEndMile AS EndMile, UnitMasterTable.WarrantyEndHour AS EndHour " & _
                    "FROM UnitMasterTable INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "INNER JOIN ManufacturerCodeTable ON UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID " & _
                    "WHERE (((UnitMasterTable.WarrantyEndDate >= '" & Date.Today.ToShortDateString & _
                    "') AND (UnitMasterTable.WarrantyEndDate <= '" & DateAdd(DateInterval.Day, Days, Date.Today) & _
                    "')) OR ((UnitMasterTable.WarrantyEndMile >= UnitMasterTable.LastOdometer)AND (UnitMasterTable.WarrantyEndMile <> 0) " & _
                    "AND (UnitMasterTable.WarrantyEndMile <= UnitMasterTable.LastOdometer + " & Miles & ")) OR " & _
                    "((UnitMasterTable.WarrantyEndHour >= UnitMasterTable.LastHourMeter) AND " & _
                    "(UnitMasterTable.WarrantyEndHour <> 0) AND " & _
                    "(UnitMasterTable.WarrantyEndHour <= UnitMasterTable.LastHourMeter + " & Hours & "))) "

            ' Quotes in the code range are doubled so a code containing an apostrophe stays inside
            ' its SQL literal. The unit-ID sort filters and orders on UnitCode, while the class
            ' sort filters on ClassCode and orders by class and then unit.
            If SortOrder = sortUnitCode Then
                strSQL = strSQL & " AND (UnitMasterTable.SystemID = " & SystemID & ") " & _
                "AND (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "')" & _
                "ORDER BY UnitMasterTable.UnitCode"
            Else
                strSQL = strSQL & " AND (UnitMasterTable.SystemID = " & SystemID & ") " & _
                "AND (ClassCodeTable.ClassCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "')" & _
                "ORDER BY ClassCodeTable.ClassCode, UnitMasterTable.UnitCode"
            End If

        Else ' extended warranty report

            ' Same logic as the standard query, but it reads the ExtendedWarranty* columns.
            strSQL = "SELECT UnitMasterTable.UnitID, UnitMasterTable.SystemID, UnitMasterTable.UnitCode, " & _
                    "ClassCodeTable.ClassCode, DepartmentCodeTable.DepartmentCode, " & _
                    "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, " & _
                    "ManufacturerCodeTable.ManufacturerCode, UnitMasterTable.LastOdometer, " & _
                    "UnitMasterTable.LastHourMeter, UnitMasterTable.ExtendedWarrantyEndDate AS EndDate, " & _
                    "UnitMasterTable.ExtendedWarrantyEndMile AS EndMile, UnitMasterTable.ExtendedWarrantyEndHour AS EndHour " & _
                    "FROM UnitMasterTable INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "INNER JOIN ManufacturerCodeTable ON UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID " & _
                    "WHERE (((UnitMasterTable.ExtendedWarrantyEndDate >= '" & Date.Today.ToShortDateString & _
                    "') AND (UnitMasterTable.ExtendedWarrantyEndDate <= '" & DateAdd(DateInterval.Day, Days, Date.Today) & _
                    "')) OR ((UnitMasterTable.ExtendedWarrantyEndMile >= UnitMasterTable.LastOdometer)AND (UnitMasterTable.ExtendedWarrantyEndMile <> 0) " & _
                    "AND (UnitMasterTable.ExtendedWarrantyEndMile <= UnitMasterTable.LastOdometer + " & Miles & ")) OR " & _
                    "((UnitMasterTable.ExtendedWarrantyEndHour >= UnitMasterTable.LastHourMeter) AND " & _
                    "(UnitMasterTable.ExtendedWarrantyEndHour <> 0) AND " & _
                    "(UnitMasterTable.ExtendedWarrantyEndHour <= UnitMasterTable.LastHourMeter + " & Hours & "))) "

            If SortOrder = sortUnitCode Then
                strSQL = strSQL & " AND (UnitMasterTable.SystemID = " & SystemID & ") " & _
                "AND (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "')" & _
                "ORDER BY UnitMasterTable.UnitCode"
            Else
                strSQL = strSQL & " AND (UnitMasterTable.SystemID = " & SystemID & ") " & _
                "AND (ClassCodeTable.ClassCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "')" & _
                "ORDER BY ClassCodeTable.ClassCode, UnitMasterTable.UnitCode"
            End If
        End If


        SQLCommand = strSQL

        ' Records the windows used so the report can show them, for example "DAYS = 30, MILES =
        ' 1000, HOURS = 50".
        ReportFilterText = "DAYS = " & Days & ", MILES = " & Miles & ", HOURS = " & Hours

    End Sub
    Public Sub New()
        MyBase.New()
        colSortOrders.Add(sortUnitCode)
        colSortOrders.Add(sortClassCode)
        ' Defaults so that the report can run without the caller choosing a sort or type.
        SortOrder = sortUnitCode
        'Type of Report
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With

        TypeReport = constStandardRpt
        TableName = "UnitMasterTable"
    End Sub

    Private Sub clsUnitWarrantyRpts_FormatSections() Handles Me.FormatSections
    End Sub

    Public Property Days() As Integer
        Get
            Return intDays
        End Get
        Set(ByVal Value As Integer)
            intDays = Value
        End Set
    End Property
    Public Property Hours() As Integer
        Get
            Return intHours
        End Get
        Set(ByVal Value As Integer)
            intHours = Value
        End Set
    End Property
    Public Property Miles() As Integer
        Get
            Return intMiles
        End Get
        Set(ByVal Value As Integer)
            intMiles = Value
        End Set
    End Property

End Class
