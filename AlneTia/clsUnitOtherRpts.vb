' Three report classes built on clsStandardReport list unit meters, unit parts and unit pictures.
' Each constructor fills the base's option lists (sort orders, report types or levels) with its
' own constant strings and picks defaults. Handlers for the base's GetReport, GetSQLCommand and
' FormatSections events then read the chosen SortOrder, TypeReport and ReportLevel. They pick a
' .rpt file and title, build the SQL text into SQLCommand, and hide one section of the loaded
' Crystal report for summary output. Each constant is both a list entry and a Select Case key, so
' its text must stay identical in both roles. The meter class also keeps a caller-supplied year
' and month, which go straight into its period queries.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports CRAXDRT
''' <summary>
''' Meter reports: a per-unit meter list plus odometer and hour-meter summaries for one month or one
''' year.
''' </summary>
Public Class clsUnitMeterRpts
	Inherits clsStandardReport
	
    ''' <summary>
    ''' Each of these strings is added to colTypeReport and compared with TypeReport in GetReport
    ''' and GetSQLCommand, so renaming one means every comparison must change with it.
    ''' </summary>
    Public Const constUnitMeterList As String = "UNIT METER LIST"
    Public Const constMonthOdometer As String = "UNIT ODOMETER REPORT BY MONTH"
    Public Const constYearOdometer As String = "UNIT ODOMETER REPORT BY YEAR"
    Public Const constMonthHourmeter As String = "UNIT HOUR METER REPORT BY MONTH"
    Public Const constYearHourMeter As String = "UNIT HOUR METER REPORT BY YEAR"

    ''' <summary>
    ''' Under BY UNIT ID all five report types have a file; under BY CLASS CODE only the four period
    ''' reports do.
    ''' </summary>
    Public Const constSortUnitID As String = "BY UNIT ID"
    Public Const constSortClassCode As String = "BY CLASS CODE"

    ''' <summary>
    ''' These level strings are compared with ReportLevel in FormatSections, but this constructor
    ''' does not add them to colReportLevels.
    ''' </summary>
    Public Const constLevelSummary As String = "SUMMARY REPORT"
    Public Const constLevelDetail As String = "DETAIL REPORT"

    ''' <summary>
    ''' Period filters for the four odometer and hour-meter queries. They start at 0, change only
    ''' through the Year and Month properties, and are concatenated into the SQL as plain integers
    ''' with no quoting.
    ''' </summary>
    Dim intMonth As Integer = 0
    Dim intYear As Integer = 0

    ''' <summary>
    ''' Maps SortOrder and TypeReport to a report file and title. All four period reports share
    ''' FWC00310.rpt under unit sort and FWC00311.rpt under class sort, so only the title and the
    ''' SQL tell them apart. A combination with no case leaves ReportName and ReportTitle as they
    ''' were.
    ''' </summary>
    Private Sub clsUnitMeterRpts_GetReport() Handles Me.GetReport
       
        Select Case SortOrder
            Case constSortUnitID
                Select Case TypeReport
                    Case constUnitMeterList
                        ReportName = "FWC00131.rpt"
                        ReportTitle = "UNIT METER REPORT"
                    Case constMonthOdometer
                        ReportName = "FWC00310.rpt"
                        ReportTitle = constMonthOdometer
                    Case constYearOdometer
                        ReportName = "FWC00310.rpt"
                        ReportTitle = constYearOdometer
                    Case constMonthHourmeter
                        ReportName = "FWC00310.rpt"
                        ReportTitle = constMonthHourmeter
                    Case constYearHourMeter
                        ReportName = "FWC00310.rpt"
                        ReportTitle = constYearHourMeter
                    Case Else
                        'No report defined
                End Select
            ' There is no meter-list case here, so BY CLASS CODE with UNIT METER LIST falls to
            ' Case Else and sets no report.
            Case constSortClassCode
                Select Case TypeReport
                    Case constMonthOdometer
                        ReportName = "FWC00311.rpt"
                        ReportTitle = constMonthOdometer
                    Case constYearOdometer
                        ReportName = "FWC00311.rpt"
                        ReportTitle = constYearOdometer
                    Case constMonthHourmeter
                        ReportName = "FWC00311.rpt"
                        ReportTitle = constMonthHourmeter
                    Case constYearHourMeter
                        ReportName = "FWC00311.rpt"
                        ReportTitle = constYearHourMeter
                    Case Else
                        'No Report defined
                End Select
            Case Else
                'No report defined
        End Select
        
    End Sub
	
    ''' <summary>
    ''' Builds the SQL text for the selected TypeReport and hands it to the base through SQLCommand.
    ''' SortOrder is not consulted, so both sort orders receive the same rows for a given report
    ''' type.
    ''' </summary>
    Private Sub clsUnitMeterRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)
        Select Case TypeReport
            Case constUnitMeterList
                strSQL = "SELECT SystemControlTable.SystemCode, UnitMeterTable.UnitMeterID, UnitMeterTable.UnitID, " & _
                    "UnitMeterTable.MeterNumber, UnitMeterTable.MeterType, UnitMeterTable.StartDate, UnitMeterTable.StopDate, " & _
                    "UnitMeterTable.Description, UnitMeterTable.Reading, UnitMasterTable.UnitCode, UnitMasterTable.Active " & _
                    "FROM UnitMeterTable INNER JOIN SystemControlTable ON UnitMeterTable.SystemID = SystemControlTable.SystemID " & _
                    "INNER JOIN UnitMasterTable ON UnitMeterTable.UnitID = UnitMasterTable.UnitID "
                ' Doubling each single quote keeps a code such as AB'C inside one literal
                ' ('AB''C'). Between includes both ends of the company range.
                strSQL = strSQL & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
                ' ActiveOnly adds a test on the unit's Active flag and records the matching
                ' ReportFilterText.
                If ActiveOnly Then
                    strSQL = strSQL & " AND  (UnitMasterTable.Active = 1) "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    ReportFilterText = "NO FILTER"
                End If
                
                ' FirstCode and LastCode bound the unit codes for the meter list, escaped the same
                ' way as the company range.
                strSQL = strSQL & " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "

                ' Rows come out grouped by unit, then by meter type and meter number within each
                ' unit.
                strSQL = strSQL & " Order By UnitCode, MeterType, MeterNumber"
            ' One row per unit for the chosen month. Fuel tickets with odometer readings are
            ' grouped by unit with its class, model and model year, and the lowest LastReading and
            ' highest NewReading give the meter range. For example, March tickets reading 1000 to
            ' 1200 and 1200 to 1450 yield MinimumMeter 1000 and MaximumMeter 1450. Only company
            ' range, fluid category, meter type and date are filtered; ActiveOnly and the code
            ' range are not applied, and ReportFilterText is not set.
            Case constMonthOdometer
                strSQL = "SELECT SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, " & _
                        "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate) AS FuelYear, " & _
                        "Month(PostedFluidTicketTable.ReadingDate) AS FuelMonth, Min(PostedFluidTicketTable.LastReading) AS MinimumMeter, Max(PostedFluidTicketTable.NewReading) AS MaximumMeter " & _
                        "FROM PostedFluidTicketTable INNER JOIN SystemControlTable ON PostedFluidTicketTable.SystemID = SystemControlTable.SystemID " & _
                        "INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                        "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                        "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                        "WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " & _
                        "AND PostedFluidTicketTable.FluidCategory = 'FUEL' " & _
                        "AND PostedFluidTicketTable.MeterType = 'ODOMETER' " & _
                        "AND Year(PostedFluidTicketTable.ReadingDate) = " & intYear & " AND Month(PostedFluidTicketTable.ReadingDate) = " & intMonth & " " & _
                        "GROUP BY SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, " & _
                        "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate), Month(PostedFluidTicketTable.ReadingDate);"
            ' Same shape as the monthly query but grouped over all of intYear. Month is neither
            ' selected nor filtered, so intMonth has no effect on this report.
            Case constYearOdometer
                strSQL = "SELECT SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, " & _
                    "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate) AS FuelYear, " & _
                    "Min(PostedFluidTicketTable.LastReading) AS MinimumMeter, Max(PostedFluidTicketTable.NewReading) AS MaximumMeter " & _
                    "FROM PostedFluidTicketTable INNER JOIN SystemControlTable ON PostedFluidTicketTable.SystemID = SystemControlTable.SystemID " & _
                    "INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " & _
                    "AND PostedFluidTicketTable.FluidCategory = 'FUEL' " & _
                    "AND PostedFluidTicketTable.MeterType = 'ODOMETER' " & _
                    "AND Year(PostedFluidTicketTable.ReadingDate) = " & intYear & " " & _
                    "GROUP BY SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, " & _
                             "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate);"
            ' The monthly query restricted to MeterType 'HOUR METER' instead of 'ODOMETER'. The
            ' output columns keep the same names, including FuelYear and FuelMonth, matching the
            ' report files that GetReport shares between both meter types.
            Case constMonthHourmeter
                strSQL = "SELECT SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, " & _
                        "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate) AS FuelYear, " & _
                        "Month(PostedFluidTicketTable.ReadingDate) AS FuelMonth, Min(PostedFluidTicketTable.LastReading) AS MinimumMeter, Max(PostedFluidTicketTable.NewReading) AS MaximumMeter " & _
                        "FROM PostedFluidTicketTable INNER JOIN SystemControlTable ON PostedFluidTicketTable.SystemID = SystemControlTable.SystemID " & _
                        "INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                        "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                        "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                        "WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " & _
                        "AND PostedFluidTicketTable.FluidCategory = 'FUEL' " & _
                        "AND PostedFluidTicketTable.MeterType = 'HOUR METER' " & _
                        "AND Year(PostedFluidTicketTable.ReadingDate) = " & intYear & " AND Month(PostedFluidTicketTable.ReadingDate) = " & intMonth & " " & _
                        "GROUP BY SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, " & _
                        "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate), Month(PostedFluidTicketTable.ReadingDate);"
            ' Yearly hour-meter ranges: the yearly odometer query with only the meter type
            ' switched.
            Case constYearHourMeter
                strSQL = "SELECT SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, " & _
                    "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate) AS FuelYear, " & _
                    "Min(PostedFluidTicketTable.LastReading) AS MinimumMeter, Max(PostedFluidTicketTable.NewReading) AS MaximumMeter " & _
                    "FROM PostedFluidTicketTable INNER JOIN SystemControlTable ON PostedFluidTicketTable.SystemID = SystemControlTable.SystemID " & _
                    "INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') " & _
                    "AND PostedFluidTicketTable.FluidCategory = 'FUEL' " & _
                    "AND PostedFluidTicketTable.MeterType = 'HOUR METER' " & _
                    "AND Year(PostedFluidTicketTable.ReadingDate) = " & intYear & " " & _
                    "GROUP BY SystemControlTable.SystemCode, UnitMasterTable.UnitCode, ClassCodeTable.ClassCode, " & _
                             "ModelCodeTable.ModelCode, UnitMasterTable.ModelYear, Year(PostedFluidTicketTable.ReadingDate);"
        End Select
        ' SQLCommand is assigned on every path, so an unmatched TypeReport passes on the
        ' zero-length string set at the start.
        SQLCommand = strSQL
    End Sub


    ''' <summary>
    ''' Registers this class's choices with the base: two sort orders and five report types,
    ''' defaulting to BY UNIT ID and the monthly odometer report. intYear and intMonth get no
    ''' defaults here, so callers must set Year, and Month for a monthly report, before running a
    ''' period report.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Dim al As ArrayList
        'Put the sort orders for this report in the collection
        With colSortOrders
            .Add(constSortUnitID)
            .Add(constSortClassCode)
        End With
        ' The default must be one of the strings just added, because GetReport matches SortOrder
        ' against these exact constants.
        SortOrder = constSortUnitID

        'Put the type reports in the collection
        al = colTypeReport
        With al
            .Add(constUnitMeterList)
            .Add(constMonthOdometer)
            .Add(constYearOdometer)
            .Add(constMonthHourmeter)
            .Add(constYearHourMeter)
        End With
        ' A period report is the default, so the query it builds depends on Year and Month having
        ' been set.
        TypeReport = constMonthOdometer


        ' TableName names UnitMeterTable, although the four period queries select from
        ' PostedFluidTicketTable.
        TableName = "UnitMeterTable"
    End Sub 'New

    ''' <summary>
    ''' The only way to set intYear. Get returns the value by assigning it to the property name.
    ''' </summary>
    Public Property Year() As Integer
        Get
            Year = intYear
        End Get
        Set(ByVal Value As Integer)
            intYear = Value
        End Set
    End Property

    ''' <summary>
    ''' Used only by the two monthly queries. The value goes into SQL unchecked, and SQL Month()
    ''' gives only 1 to 12, so a value such as 13 or the default 0 matches no tickets and yields an
    ''' empty report.
    ''' </summary>
    Public Property Month() As Integer
        Get
            Month = intMonth
        End Get
        Set(ByVal Value As Integer)
            intMonth = Value
        End Set
    End Property

    
    ''' <summary>
    ''' Runs for every report type but acts only on the meter list at summary level.
    ''' </summary>
    Private Sub clsUnitMasterRpts_FormatSections() Handles Me.FormatSections
        Dim sec As CRAXDRT.Section
        'This procedure is used to toggle on and off the necessary sections for the report based on the
        'parameters of the report
        
        If TypeReport = constUnitMeterList Then
            Select Case ReportLevel
                Case constLevelSummary
                    ' Sections(6) is chosen by position in the loaded .rpt layout, so rearranging
                    ' sections in FWC00131.rpt changes which one this hides.
                    sec = crReport.Sections(6)
                    sec.Suppress = True
            End Select
        End If


    End Sub
End Class


''' <summary>
''' Unit parts lists sorted by unit code or part code, at summary or detail level.
''' </summary>
Public Class clsUnitPartsRpts
    Inherits clsStandardReport

    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortPartCode As String = "BY PART CODE"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Each sort order uses one .rpt file for both levels; the level changes only the title here
    ''' and the section hidden in FormatSections. Any level other than SUMMARY REPORT gets the
    ''' detailed title, and an unknown SortOrder leaves ReportName unchanged.
    ''' </summary>
    Private Sub clsUnitPartsRpts_GetReport() Handles Me.GetReport
        Select Case SortOrder
            Case sortUnitCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FWC00095.rpt"
                        ReportTitle = "SUMMARY UNIT PARTS LIST BY UNIT CODE"
                    Case Else
                        ReportName = "FWC00095.rpt"
                        ReportTitle = "DETAILED UNIT PARTS LIST BY UNIT CODE"
                End Select
            Case sortPartCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FWC00096.rpt"
                        ReportTitle = "SUMMARY UNIT PARTS LIST BY PART CODE"
                    Case Else
                        ReportName = "FWC00096.rpt"
                        ReportTitle = "DETAILED UNIT PARTS LIST BY PART CODE"
                End Select
        End Select
     
    End Sub

    ''' <summary>
    ''' The left outer join keeps units that have no parts, with null UnitPartsView columns.
    ''' DISTINCT collapses identical rows produced by the join.
    ''' </summary>
    Private Sub clsUnitPartsRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)
        strSQL = "Select Distinct SystemControlTable.SystemCode, UnitMasterTable.UnitCode, UnitMasterTable.Active, UnitPartsView.* " & _
            "From UnitMasterTable INNER JOIN SystemControlTable ON UnitMasterTable.SystemID = SystemControlTable.SystemID " & _
            "Left Outer Join UnitPartsView ON UnitMasterTable.UnitID = UnitPartsView.UnitID "

        ' Company codes are escaped and bounded inclusively, as in the meter reports.
        strSQL = strSQL & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
        If ActiveOnly Then
            strSQL = strSQL & " AND  (UnitMasterTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        ' Under BY PART CODE the Between test on PartCode drops units with no parts, because a
        ' null PartCode never satisfies Between; under BY UNIT ID those units stay. A SortOrder
        ' matching neither case gets no code range and no Order By.
        Select Case SortOrder
            Case sortUnitCode
                strSQL = strSQL & " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                strSQL = strSQL & " Order By UnitCode, PartCode"
            Case sortPartCode
                strSQL = strSQL & " AND PartCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                strSQL = strSQL & " Order By PartCode, UnitCode"
        End Select

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Fills colSortOrders and colReportLevels and defaults to unit sort at summary level. The
    ''' level strings must match the ones tested in GetReport and FormatSections.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Dim al As ArrayList
        'Put the sort orders for this report in the collection
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortPartCode)
        End With
        SortOrder = sortUnitCode

        'Put the report levels in the collection
        al = colReportLevels
        With al
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        ' TableName is UnitPartsTable, while the query reads UnitPartsView.
        TableName = "UnitPartsTable"
    End Sub 'New


    ''' <summary>
    ''' Only summary output sorted by unit code hides section 6. Summary by part code and all detail
    ''' output keep every section.
    ''' </summary>
    Private Sub clsUnitMasterRpts_FormatSections() Handles Me.FormatSections
        Dim sec As CRAXDRT.Section
        'This procedure is used to toggle on and off the necessary sections for the report based on the
        'parameters of the report
        Select Case ReportLevel
            Case constSummaryRpt
                Select Case SortOrder
                    Case sortUnitCode
                        sec = crReport.Sections(6)
                        sec.Suppress = True
                End Select
        End Select


    End Sub
End Class


''' <summary>
''' Unit picture lists with each picture's assembly code, sorted by unit code or assembly code.
''' </summary>
Public Class clsUnitPictureRpts
    Inherits clsStandardReport

    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortAssemblyCode As String = "BY ASSEMBLY CODE"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' As with parts, each sort order has one .rpt file for both levels, and any level other than
    ''' summary gets the detailed title.
    ''' </summary>
    Private Sub clsUnitPictureRpts_GetReport() Handles Me.GetReport
        Select Case SortOrder
            Case sortUnitCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FWC00101.rpt"
                        ReportTitle = "SUMMARY UNIT PICTURE LIST BY UNIT CODE"
                    Case Else
                        ReportName = "FWC00101.rpt"
                        ReportTitle = "DETAILED UNIT PICTURE LIST BY UNIT CODE"
                End Select
            Case sortAssemblyCode
                Select Case ReportLevel
                    Case constSummaryRpt
                        ReportName = "FWC00102.rpt"
                        ReportTitle = "SUMMARY UNIT PICTURE LIST BY ASSEMBLY CODE"
                    Case Else
                        ReportName = "FWC00102.rpt"
                        ReportTitle = "DETAILED UNIT PICTURE LIST BY ASSEMBLY CODE"
                End Select
        End Select
        
    End Sub

    ''' <summary>
    ''' Inner joins mean a picture row appears only when its system, unit and assembly rows all
    ''' exist. Unlike the parts list, a unit with no pictures produces no rows.
    ''' </summary>
    Private Sub clsUnitPictureRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)
        strSQL = "SELECT SystemControlTable.SystemCode, UnitPictureTable.UnitPictureID, UnitPictureTable.UnitID, UnitPictureTable.AssemblyID, " & _
            "UnitPictureTable.Description, UnitPictureTable.FileName, UnitMasterTable.UnitCode, UnitMasterTable.Active, AssemblyCodeTable.AssemblyCode " & _
            "FROM UnitPictureTable INNER JOIN SystemControlTable ON UnitPictureTable.SystemID = SystemControlTable.SystemID " & _
            "INNER JOIN UnitMasterTable ON UnitPictureTable.UnitID = UnitMasterTable.UnitID " & _
            "INNER JOIN AssemblyCodeTable ON UnitPictureTable.AssemblyID = AssemblyCodeTable.AssemblyID "

        strSQL = strSQL & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "
        If ActiveOnly Then
            strSQL = strSQL & " AND  (UnitMasterTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If


        ' The code range applies to the sort's own column: FirstCode to LastCode bounds UnitCode
        ' under unit sort and AssemblyCode under assembly sort. An unmatched SortOrder gets
        ' neither range nor ordering.
        Select Case SortOrder
            Case sortUnitCode
                strSQL = strSQL & " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                strSQL = strSQL & " Order By UnitCode, AssemblyCode"
            Case sortAssemblyCode
                strSQL = strSQL & " AND AssemblyCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                strSQL = strSQL & " Order By AssemblyCode, UnitCode"
        End Select


        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Same setup as the parts class, with BY ASSEMBLY CODE as the second sort order and summary at
    ''' unit sort as the default.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Dim al As ArrayList
        'Put the sort orders for this report in the collection
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortAssemblyCode)
        End With
        SortOrder = sortUnitCode

        'Put the report levels in the collection
        al = colReportLevels
        With al
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt

        TableName = "UnitPictureTable"
    End Sub 'New


    ''' <summary>
    ''' Summary output hides one section, and its index depends on the sort: 5 for unit sort and 6
    ''' for any other sort order. Both branches assign sec, so Suppress always has a section to act
    ''' on; detail output hides nothing.
    ''' </summary>
    Private Sub clsUnitMasterRpts_FormatSections() Handles Me.FormatSections
        Dim sec As CRAXDRT.Section
        'This procedure is used to toggle on and off the necessary sections for the report based on the
        'parameters of the report
        Select Case ReportLevel
            Case constSummaryRpt
                If SortOrder = sortUnitCode Then
                    sec = crReport.Sections(5)
                Else
                    sec = crReport.Sections(6)
                End If
                sec.Suppress = True
        End Select


    End Sub
End Class
