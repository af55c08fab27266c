''' <summary>
''' Builds the unit meter reports: a list of meters per unit, and odometer or hour meter readings
''' taken from posted fuel tickets and grouped by month or by year. The constructor registers two
''' sort orders and five report types with the base report and picks the defaults. The class answers
''' the base class's GetReport, GetSQLCommand and FormatSections events by choosing an .rpt file and
''' title, building the SQL text and hiding a section. TypeReport picks the query, while SortOrder
''' only picks which report file renders it. The four reading queries embed the Year and Month
''' values, both 0 until set, so a caller must set them before the SQL is built.
''' </summary>
Public Class clsUnitMeterRpts
    Inherits clsStandardReport
    ''' <summary>
    ''' Report type names serve as the keys in the Select Case blocks and, for the four reading
    ''' types, as the printed title, so changing a value changes both.
    ''' </summary>
    Public Const constUnitMeterList As String = "UNIT METER LIST"
    Public Const constMonthOdometer As String = "UNIT ODOMETER REPORT BY MONTH"
    Public Const constYearOdometer As String = "UNIT ODOMETER REPORT BY YEAR"
    Public Const constMonthHourmeter As String = "UNIT HOUR METER REPORT BY MONTH"
    Public Const constYearHourMeter As String = "UNIT HOUR METER REPORT BY YEAR"
    ''' <summary>
    ''' The constructor adds these sort order strings to colSortOrders, and GetReport compares
    ''' SortOrder against them.
    ''' </summary>
    Public Const constSortUnitID As String = "BY UNIT ID"
    Public Const constSortClassCode As String = "BY CLASS CODE"
    ''' <summary>
    ''' FormatSections compares ReportLevel against these level names, but this class does not add
    ''' them to colReportLevels.
    ''' </summary>
    Public Const constLevelSummary As String = "SUMMARY REPORT"
    Public Const constLevelDetail As String = "DETAIL REPORT"
    ''' <summary>
    ''' Month and Year set this period filter for the reading queries. Until they are set, the query
    ''' compares the reading date's month or year with 0.
    ''' </summary>
    Private intMonth As Integer = 0
    Private intYear As Integer = 0

    ''' <summary>
    ''' Sorting by unit ID uses FW000131 for the meter list and FW000310 for all four reading types,
    ''' and sorting by class code uses FW000311 for the reading types. Any combination with no
    ''' matching case leaves ReportName and ReportTitle as they were, for example the meter list
    ''' sorted by class code or an unknown sort order.
    ''' </summary>
    Private Sub clsUnitMeterRpts_GetReport() Handles Me.GetReport
        Select Case Me.SortOrder
            Case constSortUnitID
                Select Case Me.TypeReport
                    ' The meter list is the only type whose title differs from its type name.
                    Case constUnitMeterList
                        Me.ReportName = "FW000131.rpt"
                        Me.ReportTitle = "UNIT METER REPORT"
                    Case constMonthOdometer
                        Me.ReportName = "FW000310.rpt"
                        Me.ReportTitle = constMonthOdometer
                    Case constYearOdometer
                        Me.ReportName = "FW000310.rpt"
                        Me.ReportTitle = constYearOdometer
                    Case constMonthHourmeter
                        Me.ReportName = "FW000310.rpt"
                        Me.ReportTitle = constMonthHourmeter
                    Case constYearHourMeter
                        Me.ReportName = "FW000310.rpt"
                        Me.ReportTitle = constYearHourMeter
                End Select
            Case constSortClassCode
                Select Case Me.TypeReport
                    Case constMonthOdometer
                        Me.ReportName = "FW000311.rpt"
                        Me.ReportTitle = constMonthOdometer
                    Case constYearOdometer
                        Me.ReportName = "FW000311.rpt"
                        Me.ReportTitle = constYearOdometer
                    Case constMonthHourmeter
                        Me.ReportName = "FW000311.rpt"
                        Me.ReportTitle = constMonthHourmeter
                    Case constYearHourMeter
                        Me.ReportName = "FW000311.rpt"
                        Me.ReportTitle = constYearHourMeter
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Builds the SQL from TypeReport alone, and SortOrder does not change the text. An
    ''' unrecognised type leaves the empty string from Space(0) in SQLCommand.
    ''' </summary>
    Private Sub clsUnitMeterRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String
        strSQL = Space(0)

        Select Case Me.TypeReport
            Case constUnitMeterList
                ' Meter list joins each meter row to its unit through an inner join, so a meter
                ' whose UnitID has no unit row is dropped.
                strSQL = "SELECT UnitMeterTable.SystemID, UnitMeterTable.UnitMeterID, UnitMeterTable.UnitID, UnitMeterTable.MeterNumber, " & _
                              "UnitMeterTable.MeterType, UnitMeterTable.StartDate, UnitMeterTable.StopDate, UnitMeterTable.Description, " & _
                              "UnitMeterTable.Reading, UnitMasterTable.UnitCode, UnitMasterTable.Active " & _
                              "FROM UnitMeterTable " & _
                              "INNER JOIN UnitMasterTable ON UnitMeterTable.UnitID = UnitMasterTable.UnitID "

                strSQL = strSQL & " WHERE (UnitMasterTable.SystemID = " & Me.SystemID & ") "

                ' Only the meter list applies the active flag and sets ReportFilterText, and the
                ' four reading reports leave the filter text as it was.
                If Me.ActiveOnly = True Then
                    strSQL = strSQL & " AND  (UnitMasterTable.Active = 1) "
                    Me.ReportFilterText = "ACTIVE ONLY"
                Else
                    ReportFilterText = "NO FILTER"
                End If
                ' BETWEEN makes the code range inclusive at both ends. Each single quote in
                ' FirstCode or LastCode is doubled so it stays inside the literal, e.g. AB'1
                ' becomes 'AB''1'. A FirstCode that sorts after LastCode returns no rows.
                strSQL = strSQL & " AND UnitCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                ' Rows come grouped by unit, then by meter type and meter number within each unit.
                strSQL = strSQL & " Order By UnitCode, MeterType, MeterNumber"
            Case constMonthOdometer
                ' Monthly odometer gives one row per unit for the chosen year and month, built
                ' only from fuel tickets with an odometer reading. Min of LastReading and Max of
                ' NewReading give the lowest starting and highest ending value in the period, e.g.
                ' tickets reading 1000 to 1200 and 1200 to 1450 yield 1000 and 1450.
                strSQL = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode, " & _
                    "UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate) AS FuelYear, Month(PostedFluidTicketTable.ReadingDate) AS " & _
                    "FuelMonth, Min(PostedFluidTicketTable.LastReading) AS MinimumMeter, Max(PostedFluidTicketTable.NewReading) AS MaximumMeter " & _
                    "FROM PostedFluidTicketTable INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "WHERE (UnitMasterTable.SystemID = " & SystemID & ") AND PostedFluidTicketTable.FluidCategory = 'FUEL' " & _
                    "AND PostedFluidTicketTable.MeterType = 'ODOMETER' AND Year(PostedFluidTicketTable.ReadingDate) = " & intYear & _
                    " AND Month(PostedFluidTicketTable.ReadingDate) = " & Me.intMonth & _
                    " GROUP BY UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode, " & _
                    "UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate), Month(PostedFluidTicketTable.ReadingDate);"
            ' Yearly odometer is the monthly query without the month filter or the FuelMonth
            ' column, so Month is ignored and each unit gets one row for the year.
            Case constYearOdometer
                strSQL = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode, " & _
                    "UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate) AS FuelYear, Min(PostedFluidTicketTable.LastReading) AS " & _
                    "MinimumMeter, Max(PostedFluidTicketTable.NewReading) AS MaximumMeter " & _
                    "FROM PostedFluidTicketTable INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "WHERE (UnitMasterTable.SystemID = " & SystemID & ") AND PostedFluidTicketTable.FluidCategory = 'FUEL' " & _
                    "AND PostedFluidTicketTable.MeterType = 'ODOMETER' AND Year(PostedFluidTicketTable.ReadingDate) = " & intYear & _
                    " GROUP BY UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode, " & _
                    "UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate);"
            ' ClassCode is grouped, joined and selected. The inner join still drops units
            ' that have no class row.
            Case constMonthHourmeter
                ' Monthly hour meter matches the monthly odometer query except that the tickets
                ' must have MeterType HOUR METER.
                strSQL = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode, " & _
                    "UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate) AS FuelYear, Month(PostedFluidTicketTable.ReadingDate) AS " & _
                    "FuelMonth, Min(PostedFluidTicketTable.LastReading) AS MinimumMeter, Max(PostedFluidTicketTable.NewReading) AS MaximumMeter " & _
                    "FROM PostedFluidTicketTable INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "WHERE (UnitMasterTable.SystemID = " & SystemID & ") AND PostedFluidTicketTable.FluidCategory = 'FUEL' " & _
                    "AND PostedFluidTicketTable.MeterType = 'HOUR METER' AND Year(PostedFluidTicketTable.ReadingDate) = " & intYear & _
                    " AND Month(PostedFluidTicketTable.ReadingDate) = " & Me.intMonth & _
                    " GROUP BY UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode, " & _
                    "UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate), Month(PostedFluidTicketTable.ReadingDate);"
            ' Yearly hour meter is the yearly odometer query run on HOUR METER tickets, and Month
            ' is ignored.
            Case constYearHourMeter
                strSQL = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode, " & _
                    "UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate) AS FuelYear, Min(PostedFluidTicketTable.LastReading) AS " & _
                    "MinimumMeter, Max(PostedFluidTicketTable.NewReading) AS MaximumMeter " & _
                    "FROM PostedFluidTicketTable INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "WHERE (UnitMasterTable.SystemID = " & SystemID & ") AND PostedFluidTicketTable.FluidCategory = 'FUEL' " & _
                    "AND PostedFluidTicketTable.MeterType = 'HOUR METER' AND Year(PostedFluidTicketTable.ReadingDate) = " & intYear & _
                    " GROUP BY UnitMasterTable.SystemID, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, ModelCodeTable.ModelCode, " & _
                    "UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate);"
        End Select

        ' Hands the text to the base class through SQLCommand. The text carries the code range and
        ' the active flag only for the meter list.
        Me.SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Defaults to sorting by unit ID and to the monthly odometer report, so an instance left
    ''' unchanged resolves to FW000310.rpt with year and month 0.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        With Me.colSortOrders
            .Add(constSortUnitID)
            .Add(constSortClassCode)
        End With
        Me.SortOrder = constSortUnitID

        With Me.colTypeReport
            .Add(constUnitMeterList)
            .Add(constMonthOdometer)
            .Add(constYearOdometer)
            .Add(constMonthHourmeter)
            .Add(constYearHourMeter)
        End With
        Me.TypeReport = constMonthOdometer
        Me.TableName = "UnitMeterTable"
    End Sub

    ''' <summary>
    ''' Year and Month only store the value with no range check, so a month of 13 or a year of 0
    ''' goes into the SQL as given.
    ''' </summary>
    Public Property Year() As Integer
        Get
            Return intYear
        End Get
        Set(ByVal Value As Integer)
            intYear = Value
        End Set
    End Property

    Public Property Month() As Integer
        Get
            Return intMonth
        End Get
        Set(ByVal Value As Integer)
            intMonth = Value
        End Set
    End Property

    ''' <summary>
    ''' Hides section 5 of the loaded report only for the meter list at summary level, and every
    ''' other combination prints all sections.
    ''' </summary>
    Private Sub clsUnitMeterRpts_FormatSections() Handles Me.FormatSections
        Dim crSection As CRAXDRT.Section

        If (Me.TypeReport = constUnitMeterList) AndAlso (Me.ReportLevel = constLevelSummary) Then
            crSection = Me.crReport.Sections(5)
            crSection.Suppress() = True
        End If
    End Sub

End Class
