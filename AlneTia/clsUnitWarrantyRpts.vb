' Builds the warranty-expiration report for units. The base report class raises GetReport and
' GetSQLCommand, and the handlers here answer them. GetReport picks the layout file and title from
' the sort order. GetSQLCommand builds a query for units whose standard or extended warranty runs
' out within a window of days, miles or hours. Callers must set Days, Miles and Hours, along with
' the sort order, report type and code ranges held by the base class, before those events fire,
' because the query text reads them when it is built.
Option Strict On
Option Explicit On

Public Class clsUnitWarrantyRpts
	Inherits clsStandardReport

    ''' <summary>
    ''' Compared with TypeReport to choose the warranty columns; only the standard value selects the
    ''' standard ones.
    ''' </summary>
    Public Const constStandardRpt As String = "STANDARD WARRANTY EXPIRATION REPORT"
    Public Const constExtendedRpt As String = "EXTENDED WARRANTY EXPIRATION REPORT"
	Public Const sortUnitCode As String = "BY UNIT ID"
	Public Const sortClassCode As String = "BY CLASS CODE"
	Public Const constSummaryRpt As String = "SUMMARY REPORT"
	Public Const constDetailRpt As String = "DETAIL REPORT"
	''' <summary>
	''' Backing fields for Miles, Hours and Days. Each starts at zero, which narrows its window to
	''' exactly the current reading or today.
	''' </summary>
	Private intMiles As Integer = 0
	Private intHours As Integer = 0
	Private intDays As Integer = 0


	''' <summary>
	''' Maps the sort order to a layout file; a SortOrder matching neither constant leaves
	''' ReportName as it was. The title is the report type text, so right after construction it
	''' reads SUMMARY REPORT.
	''' </summary>
	Private Sub clsUnitWarrantyRpts_GetReport() Handles Me.GetReport

		Select Case SortOrder
		Case sortUnitCode
			ReportName = "FWC00313.rpt"
        Case sortClassCode
            ReportName = "FWC00314.rpt"
        End Select

        ReportTitle = TypeReport

    End Sub

	Private Sub clsUnitWarrantyRpts_GetSQLCommand() Handles Me.GetSQLCommand

		Dim strTempSQL As String
		Dim strSortSQL As String

		strTempSQL = Space(0)

        ' Any TypeReport other than constStandardRpt, including the summary and detail levels
        ' added in the constructor, takes the extended-warranty branch. Both branches alias the
        ' end columns as EndDate, EndMile and EndHour, so either result feeds the same layouts.
        If TypeReport = constStandardRpt Then

            ' A unit qualifies if any of three tests holds: its end date falls from today to today
            ' plus Days, its end mileage is nonzero and at most Miles above the last odometer, or
            ' its end hour is nonzero and at most Hours above the last hour meter. With
            ' LastOdometer 42000 and Miles 1000, an end mile of 42500 matches and 43500 does not.
            ' A zero end value counts as unset, and a negative Days leaves the date test matching
            ' nothing. Dates are written as text in the current culture's format.
            strTempSQL = "SELECT UnitMasterTable.UnitID, " _
                         & "UnitMasterTable.SystemID, " _
                         & "SystemControlTable.SystemCode, " _
                         & "UnitMasterTable.UnitCode, " _
                         & "ClassCodeTable.ClassCode, " _
                         & "DepartmentCodeTable.DepartmentCode, " _
                         & "ModelCodeTable.ModelCode, " _
                         & "UnitMasterTable.ModelYear, " _
                         & "ManufacturerCodeTable.ManufacturerCode, " _
                         & "UnitMasterTable.LastOdometer, " _
                         & "UnitMasterTable.LastHourMeter, " _
                         & "UnitMasterTable.WarrantyEndDate AS EndDate, " _
                         & "UnitMasterTable.WarrantyEndMile AS EndMile, " _
                         & "UnitMasterTable.WarrantyEndHour AS EndHour " _
                         & "FROM UnitMasterTable " _
                         & "INNER JOIN  SystemControlTable " _
                         & "ON UnitMasterTable.SystemID = SystemControlTable.SystemID " _
                         & "INNER JOIN ClassCodeTable " _
                         & "ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " _
                         & "INNER JOIN DepartmentCodeTable " _
                         & "ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " _
                         & "INNER JOIN ModelCodeTable " _
                         & "ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " _
                         & "INNER JOIN ManufacturerCodeTable " _
                         & "ON UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID " _
                         & "WHERE (((UnitMasterTable.WarrantyEndDate >= '" & Today.ToShortDateString & "') " _
                         & "AND (UnitMasterTable.WarrantyEndDate <= '" & DateAdd(DateInterval.Day, Days, Today) & "')) " _
                         & "OR ((UnitMasterTable.WarrantyEndMile >= UnitMasterTable.LastOdometer)" _
                         & "AND (UnitMasterTable.WarrantyEndMile <> 0) " _
                         & "AND (UnitMasterTable.WarrantyEndMile <= UnitMasterTable.LastOdometer + " & CStr(Miles) & ")) " _
                         & "OR ((UnitMasterTable.WarrantyEndHour >= UnitMasterTable.LastHourMeter) " _
                         & "AND (UnitMasterTable.WarrantyEndHour <> 0) " _
                         & "AND (UnitMasterTable.WarrantyEndHour <= UnitMasterTable.LastHourMeter + " & CStr(Hours) & "))) "

            ' The outer parentheses around the three OR tests let these appended AND filters
            ' restrict every branch; without them AND would bind only to the hour test. Quotes in
            ' the range bounds are doubled so they stay inside the SQL literals, and BETWEEN
            ' includes both ends.
            If SortOrder = sortUnitCode Then

                strSortSQL = " AND (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " _
                             & "AND  (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "')ORDER BY UnitMasterTable.UnitCode"

            Else

                ' Class-code sorting filters the code range on ClassCode and orders by class, then
                ' by unit within each class.
                strSortSQL = " AND (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " _
                             & "AND (ClassCodeTable.ClassCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "')ORDER BY ClassCodeTable.ClassCode, UnitMasterTable.UnitCode"
            End If

        Else
            strTempSQL = "SELECT UnitMasterTable.UnitID, " _
                         & "UnitMasterTable.SystemID, " _
                         & "UnitMasterTable.UnitCode, " _
                         & "SystemControlTable.SystemCode, " _
                         & "ClassCodeTable.ClassCode, " _
                         & "DepartmentCodeTable.DepartmentCode, " _
                         & "ModelCodeTable.ModelCode, " _
                         & "UnitMasterTable.ModelYear, " _
                         & "ManufacturerCodeTable.ManufacturerCode, " _
                         & "UnitMasterTable.LastOdometer, " _
                         & "UnitMasterTable.LastHourMeter, " _
                         & "UnitMasterTable.ExtendedWarrantyEndDate AS EndDate, " _
                         & "UnitMasterTable.ExtendedWarrantyEndMile AS EndMile, " _
                         & "UnitMasterTable.ExtendedWarrantyEndHour AS EndHour " _
                         & "FROM UnitMasterTable " _
                         & "INNER JOIN  SystemControlTable " _
                         & "ON UnitMasterTable.SystemID = SystemControlTable.SystemID " _
                         & "INNER JOIN ClassCodeTable " _
                         & "ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " _
                         & "INNER JOIN DepartmentCodeTable " _
                         & "ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID " _
                         & "INNER JOIN ModelCodeTable " _
                         & "ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " _
                         & "INNER JOIN ManufacturerCodeTable " _
                         & "ON UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID " _
                         & "WHERE (((UnitMasterTable.ExtendedWarrantyEndDate >= '" & Today.ToShortDateString & "') " _
                         & "AND (UnitMasterTable.ExtendedWarrantyEndDate <= '" & DateAdd(DateInterval.Day, Days, Today) & "')) " _
                         & "OR ((UnitMasterTable.ExtendedWarrantyEndMile >= UnitMasterTable.LastOdometer)" _
                         & "AND (UnitMasterTable.ExtendedWarrantyEndMile <> 0) " _
                         & "AND (UnitMasterTable.ExtendedWarrantyEndMile <= UnitMasterTable.LastOdometer + " & CStr(Miles) & ")) " _
                         & "OR ((UnitMasterTable.ExtendedWarrantyEndHour >= UnitMasterTable.LastHourMeter) " _
                         & "AND (UnitMasterTable.ExtendedWarrantyEndHour <> 0) " _
                         & "AND (UnitMasterTable.ExtendedWarrantyEndHour <= UnitMasterTable.LastHourMeter + " & CStr(Hours) & "))) "

            ' Same range filters and ordering as the standard branch, applied to the
            ' extended-warranty query.
            If SortOrder = sortUnitCode Then
                strSortSQL = " AND (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " _
                             & "AND (UnitMasterTable.UnitCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "')ORDER BY UnitMasterTable.UnitCode"

            Else

                strSortSQL = " AND (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " _
                             & "AND (ClassCodeTable.ClassCode Between '" & Replace(FirstCode, "'", "''") & "' AND '" & Replace(LastCode, "'", "''") & "')ORDER BY ClassCodeTable.ClassCode, UnitMasterTable.UnitCode"
            End If

        End If

        ' strSortSQL is assigned on every path, so the range filters and ORDER BY always follow
        ' the WHERE clause.
        strTempSQL &= strSortSQL

        SQLCommand = strTempSQL

    End Sub


    ''' <summary>
    ''' Registers the two sort orders and two report levels the base class exposes, defaulting to
    ''' unit order and the summary level.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        colSortOrders.Add(sortUnitCode)
        colSortOrders.Add(sortClassCode)
        SortOrder = sortUnitCode

        colReportLevels.Add(constSummaryRpt)
        colReportLevels.Add(constDetailRpt)
        TypeReport = constSummaryRpt

        TableName = "UnitMasterTable"

    End Sub

    Private Sub clsUnitMasterRpts_FormatSections() Handles Me.FormatSections

    End Sub

    '--- Odometer mileage / HourMeter / Date
    Public Property Days As Integer
        Get
            ' Look-ahead in calendar days from today, used as the upper bound of the date test.
            Days = intDays

        End Get
        Set(value As Integer)
            intDays = value

        End Set
    End Property

    Public Property Hours As Integer
        Get
            ' How far above LastHourMeter an end hour may sit and still match.
            Hours = intHours

        End Get
        Set(value As Integer)
            intHours = value

        End Set
    End Property

    Public Property Miles As Integer
        Get
            ' How far above LastOdometer an end mileage may sit and still match; at zero only an
            ' exact match qualifies.
            Miles = intMiles

        End Get
        Set(value As Integer)
            intMiles = value

        End Set
    End Property

End Class
