' Picks the report file, title, SQL text and caption overrides for unit master reports of four
' kinds: a unit list, an odometer list, an hour meter list and a unit information sheet. The
' constructor fills the inherited choice collections and sets defaults. The GetSQLCommand,
' GetReport and FormatSections handlers then read the TypeReport, SortOrder and ReportLevel
' properties. From these they build one SELECT over UnitMasterTable and its code tables, pick a
' matching .rpt file, and rewrite column captions in the loaded report. Summary and medium levels
' share one .rpt file per sort order and differ only in title and in what FormatSections does. For
' the information sheet, caption text is first read from SystemControlTable into the nine
' strUserName fields and then written onto the report.
Imports GarroRo.clsDataAccess
Imports System.Data.SqlClient
Public Class clsUnitMasterRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' Report type names. TypeReport is compared against these exact strings in the GetReport,
    ''' GetSQLCommand and FormatSections handlers, so changing a value changes which branch runs.
    ''' </summary>
    Public Const constTypeList As String = "UNIT MASTER LIST"
    Public Const constTypeOdometer As String = "UNIT ODOMETER LIST"
    Public Const constTypeHourMeter As String = "UNIT HOUR METER LIST"
    Public Const constTypeInfo As String = "UNIT INFORMATION SHEET"

    ''' <summary>
    ''' Sort order names. Each one selects a range column and ORDER BY clause in GetListSQLCommand
    ''' and a .rpt file in the three list-style report methods. UNIT ID has no Case of its own
    ''' anywhere; it falls into the Case Else branches, which filter and sort on UnitCode.
    ''' </summary>
    Public Const constSortUnitID As String = "UNIT ID"
    Public Const constSortDepartment As String = "DEPARTMENT CODE"
    Public Const constSortEmployee As String = "EMPLOYEE CODE"
    Public Const constSortLocation As String = "LOCATION CODE"
    Public Const constSortLocationDepartment As String = "LOCATION/DEPARTMENT CODE"
    Public Const constSortClass As String = "CLASS CODE"
    Public Const constSortManufacturer As String = "MANUFACTURER CODE"
    Public Const constSortModel As String = "MODEL CODE"
    Public Const constSortModelYear As String = "MODEL YEAR"
    Public Const constSortPMGroup As String = "PM GROUP CODE"
    Public Const constSortTaxCode As String = "TAX CODE"
    Public Const constSortVINNumber As String = "VIN NUMBER"
    Public Const constSortStatus As String = "UNIT STATUS CODE"

    ''' <summary>
    ''' Report level names. Summary and medium map to the same .rpt file and differ by title prefix
    ''' and by the section changes in FormatSections. Separate detail files exist only in
    ''' GetListReport.
    ''' </summary>
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constMediumRpt As String = "MEDIUM REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Caption text for the nine user-defined fields. GetUserDefinedFieldNames fills these, and
    ''' FormatSections writes them upper-cased onto the information sheet.
    ''' </summary>
    Protected strUserName1 As String = Space(0)
    Protected strUserName2 As String = Space(0)
    Protected strUserName3 As String = Space(0)
    Protected strUserName4 As String = Space(0)
    Protected strUserName5 As String = Space(0)
    Protected strUserName6 As String = Space(0)
    Protected strUserName7 As String = Space(0)
    Protected strUserName8 As String = Space(0)
    Protected strUserName9 As String = Space(0)

    ''' <summary>
    ''' Registers every choice in the inherited collections and sets the defaults: unit ID sort,
    ''' summary level and unit list type. The order of the Add calls is the order the entries sit in
    ''' each collection.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        With colSortOrders
            .Add(constSortUnitID)
            .Add(constSortClass)
            .Add(constSortDepartment)
            .Add(constSortEmployee)
            .Add(constSortLocation)
            .Add(constSortLocationDepartment)
            .Add(constSortManufacturer)
            .Add(constSortModel)
            .Add(constSortModelYear)
            .Add(constSortPMGroup)
            .Add(constSortTaxCode)
            .Add(constSortVINNumber)
            .Add(constSortStatus)
        End With

        SortOrder = constSortUnitID

        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constMediumRpt)
            .Add(constDetailRpt)
        End With

        ReportLevel = constSummaryRpt

        With colTypeReport
            .Add(constTypeList)
            .Add(constTypeOdometer)
            .Add(constTypeHourMeter)
            .Add(constTypeInfo)
        End With

        TypeReport = constTypeList

        ' Matches the FROM table of the query built in GetListSQLCommand.
        TableName = "UnitMasterTable"

    End Sub

    ''' <summary>
    ''' Runs when this object raises GetReport and only sets ReportName and ReportTitle, through one
    ''' of the four methods below. A TypeReport outside the four constants matches no case and
    ''' leaves both properties unchanged.
    ''' </summary>
    Public Sub clsUnitMasterRpts_GetReport() Handles Me.GetReport
        'this one event will call the appropriate report based on the TypeReport Property Valu
        Dim strType As String = TypeReport

        ' TypeReport is read once, so the branch follows its value at the moment the event fires.
        Select Case strType
            Case constTypeList
                GetListReport()
            Case constTypeOdometer
                GetOdometerReport()
            Case constTypeHourMeter
                GetHourMeterReport()
            Case constTypeInfo
                GetInfoSheet()
        End Select
    End Sub

    ''' <summary>
    ''' Every report type uses the same list query. The odometer and hour meter types only add a
    ''' meter filter inside GetListSQLCommand, and the information sheet uses the query without one.
    ''' </summary>
    Public Sub clsUnitMaster_GetSQLCommand() Handles Me.GetSQLCommand
        'this one event will call the appropriate getsql method to set the sqlcommand
        'property based on the report mode selected
        GetListSQLCommand()     'get the normal list version sql command
    End Sub


    ''' <summary>
    ''' Loads the nine captions from the first row of SystemControlTable. With no row, numbered
    ''' placeholder captions are used, so the information sheet still gets a label for each field.
    ''' FormatSections calls this on every format pass for the information sheet.
    ''' </summary>
    Private Sub GetUserDefinedFieldNames()
        'get the user define field labels for display in the report headers

        Dim objAdapter As New SqlClient.SqlDataAdapter
        Dim objRow As DataRow
        Dim objTable As New DataTable
        Dim objCommand As New SqlClient.SqlCommand

        ' Uses the inherited connection and the shared timeout constant. Fill opens and closes the
        ' connection itself if it is not already open.
        objCommand.Connection = SQLConnection
        objCommand.CommandTimeout = FWShared.constIntTimeOut
        objCommand.CommandText = "Select Top 1 * From SystemControlTable"

        objAdapter.SelectCommand = objCommand
        objAdapter.Fill(objTable)


        ' An empty SystemControlTable leaves Rows.Count at 0 and takes the placeholder branch.
        If objTable.Rows.Count > 0 Then
            ' Only the first row returned is read.
            objRow = objTable.Rows(0)

            'set the report caption names based on the system control data
            strUserName1 = objRow("UserName1")
            strUserName2 = objRow("UserName2")
            strUserName3 = objRow("UserName3")
            strUserName4 = objRow("UserName4")
            strUserName5 = objRow("UserName5")
            strUserName6 = objRow("UserName6")
            strUserName7 = objRow("UserName7")
            strUserName8 = objRow("UserName8")
            strUserName9 = objRow("UserName9")
        Else
            ' Placeholders number the fields 1 to 9 and end with a colon.
            strUserName1 = "User Defined Field 1:"
            strUserName2 = "User Defined Field 2:"
            strUserName3 = "User Defined Field 3:"
            strUserName4 = "User Defined Field 4:"
            strUserName5 = "User Defined Field 5:"
            strUserName6 = "User Defined Field 6:"
            strUserName7 = "User Defined Field 7:"
            strUserName8 = "User Defined Field 8:"
            strUserName9 = "User Defined Field 9:"

        End If
    End Sub

    ''' <summary>
    ''' Builds the query text and stores it in SQLCommand. Filters are stacked in this order: system
    ''' ID, optional active flag, meter filter by report type, then a code range on the sort column,
    ''' with ORDER BY last. Any new AND clause must therefore be appended before the sort Select
    ''' Case. Example: department sort, ActiveOnly true, odometer type, FirstCode A and LastCode M
    ''' gives WHERE SystemID = n AND Active = 1 AND (LastOdometer &gt; 0 OR LastHourMeter = 0) AND
    ''' (DepartmentCode Between 'A' and 'M') Order By DepartmentCode, UnitCode;
    ''' </summary>
    Private Sub GetListSQLCommand()
        Dim strSQL As String = Space(0)

        ' Every join is INNER, so a unit appears only when each of its lookup IDs matches a row in
        ' the joined code table. VendorCodeTable and TireDefinitionCodeTable are each joined twice
        ' under aliases, so dealer and insurance, and front and rear tire, come back as separate
        ' code columns.
        strSQL = "SELECT UnitMasterTable.SystemID, UnitMasterTable.UnitID, " & _
                "UnitMasterTable.UnitCode, UnitMasterTable.Active, " & _
                "UnitMasterTable.CompanyOwned, UnitMasterTable.VINNumber, " & _
                "UnitMasterTable.UnitStatusID, UnitMasterTable.ModelID, " & _
                "UnitMasterTable.ModelYear, UnitMasterTable.ManufacturerID, " & _
                "UnitMasterTable.DepartmentID, UnitMasterTable.LocationID, " & _
                "UnitMasterTable.ClassID, UnitMasterTable.PMGroupID, " & _
                "UnitMasterTable.EmployeeID, UnitMasterTable.TaxID, " & _
                "UnitMasterTable.CustomerID, UnitMasterTable.OnOffRoadUse, " & _
                "UnitMasterTable.FuelCard, UnitMasterTable.TypeFluidID, " & _
                "UnitMasterTable.FuelTaxReport, UnitMasterTable.PrimaryMeter, " & _
                "UnitMasterTable.OdometerID, UnitMasterTable.OdometerDate, " & _
                "UnitMasterTable.LastOdometer, UnitMasterTable.HourMeterID, " & _
                "UnitMasterTable.HourMeterDate, UnitMasterTable.LastHourMeter, " & _
                "UnitMasterTable.FuelMeterID, UnitMasterTable.FuelMeterDate, " & _
                "UnitMasterTable.LastFuelMeter, UnitMasterTable.OtherMeterID, " & _
                "UnitMasterTable.OtherMeterDate, UnitMasterTable.LastOtherMeter, " & _
                "UnitMasterTable.TitleState, UnitMasterTable.TitleNumber, " & _
                "UnitMasterTable.PurchaseDate, UnitMasterTable.PurchaseCost, " & _
                "UnitMasterTable.ResidualValue, UnitMasterTable.Payment, " & _
                "UnitMasterTable.Leased, UnitMasterTable.Term, " & _
                "UnitMasterTable.OriginalOdometer, UnitMasterTable.DealerID, " & _
                "UnitMasterTable.SaleDate, UnitMasterTable.SalePrice, " & _
                "UnitMasterTable.MarketValue, UnitMasterTable.InsuranceID, " & _
                "UnitMasterTable.InsurancePolicy, " & _
                "UnitMasterTable.InsuranceExpiration, " & _
                "UnitMasterTable.InsuranceAmount, " & _
                "UnitMasterTable.GrossVehicleWeight, " & _
                "UnitMasterTable.NetVehicleWeight, " & _
                "UnitMasterTable.UnitHeight, " & _
                "UnitMasterTable.UnitWidth, " & _
                "UnitMasterTable.UnitLength, " & _
                "UnitMasterTable.GVWFrontAxle, " & _
                "UnitMasterTable.GVWRearAxle, " & _
                "UnitMasterTable.FrontTireDefinitionID, " & _
                "UnitMasterTable.RearTireDefinitionID, " & _
                "UnitMasterTable.WarrantyEndDate, " & _
                "UnitMasterTable.WarrantyEndMile, " & _
                "UnitMasterTable.WarrantyEndHour, " & _
                "UnitMasterTable.ExtendedWarrantyEndDate, " & _
                "UnitMasterTable.ExtendedWarrantyEndMile, " & _
                "UnitMasterTable.ExtendedWarrantyEndHour, " & _
                "UnitMasterTable.UserDefined1, " & _
                "UnitMasterTable.UserDefined2, " & _
                "UnitMasterTable.UserDefined3, " & _
                "UnitMasterTable.UserDefined4, " & _
                "UnitMasterTable.UserDefined5, " & _
                "UnitMasterTable.UserDefined6, " & _
                "UnitMasterTable.UserDefined7, " & _
                "UnitMasterTable.UserDefined8, " & _
                "UnitMasterTable.UserDefined9, " & _
                "UnitMasterTable.Notes, " & _
                "UnitStatusCodeTable.UnitStatusCode, " & _
                "UnitStatusCodeTable.ActivePMs, " & _
                "ModelCodeTable.ModelCode, " & _
                "ManufacturerCodeTable.ManufacturerCode, " & _
                "DepartmentCodeTable.DepartmentCode, " & _
                "EmployeeMasterTable.EmployeeCode, " & _
                "LocationCodeTable.LocationCode, " & _
                "ClassCodeTable.ClassCode, " & _
                "PMGroupCodeTable.PMGroupCode, " & _
                "CustomerCodeTable.CustomerCode, " & _
                "TaxCodeTable.TaxCode, " & _
                "TypeFluidCodeTable.TypeFluidCode, " & _
                "VendorCodeTable.VendorCode AS DealerCode, " & _
                "VendorCodeTable1.VendorCode AS InsuranceCode, " & _
                "TireDefinitionCodeTable.TireDefinitionCode AS FrontTireDefinitionCode, " & _
                "TireDefinitionCodeTable1.TireDefinitionCode AS RearTireDefinitionCode " & _
                "FROM UnitMasterTable " & _
                "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID  " & _
                "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                "INNER JOIN ManufacturerCodeTable ON UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID " & _
                "INNER JOIN DepartmentCodeTable ON UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID  " & _
                "INNER JOIN LocationCodeTable ON UnitMasterTable.LocationID = LocationCodeTable.LocationID " & _
                "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                "INNER JOIN PMGroupCodeTable ON UnitMasterTable.PMGroupID = PMGroupCodeTable.PMGroupID " & _
                "INNER JOIN EmployeeMasterTable ON UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
                "INNER JOIN TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID " & _
                "INNER JOIN TypeFluidCodeTable ON UnitMasterTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " & _
                "INNER JOIN CustomerCodeTable ON UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
                "INNER JOIN VendorCodeTable ON UnitMasterTable.DealerID = VendorCodeTable.VendorID " & _
                "INNER JOIN VendorCodeTable AS VendorCodeTable1 ON UnitMasterTable.InsuranceID = VendorCodeTable1.VendorID  " & _
                "INNER JOIN TireDefinitionCodeTable ON UnitMasterTable.FrontTireDefinitionID = TireDefinitionCodeTable.TireDefinitionID " & _
                "INNER JOIN TireDefinitionCodeTable AS TireDefinitionCodeTable1 ON UnitMasterTable.RearTireDefinitionID = TireDefinitionCodeTable1.TireDefinitionID "

        ' SystemID is concatenated into the text, limiting rows to the current system's units.
        strSQL += " WHERE (UnitMasterTable.SystemID = " & SystemID & ") "

        ' ReportFilterText is set in both branches, so it always matches the active flag used for
        ' this run.
        If ActiveOnly Then
            strSQL += " AND  (UnitMasterTable.Active = 1) "
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        'get the HourMeter Sort Order Portion of the command
        Select Case TypeReport
            ' The odometer list keeps units with an odometer reading, plus units with no hour
            ' meter reading. Example: odometer 0 with hour meter 500 is left out here but kept by
            ' the hour meter filter. A unit with both at 0 passes both filters.
            Case constTypeOdometer
                strSQL += " AND  (LastOdometer > 0 OR LastHourMeter = 0) "
            ' Mirror of the odometer filter: units with an hour meter reading, plus those with no
            ' odometer reading.
            Case constTypeHourMeter
                strSQL += " AND (LastHourMeter > 0 OR LastOdometer = 0) "
        End Select

        'quote the code range values for use in the sql text
        Dim strFirstCode As String = Replace(FirstCode, "'", "''")
        ' Doubling single quotes keeps a code such as O'Neil inside its quoted literal as O''Neil.
        ' BETWEEN makes the range inclusive at both ends.
        Dim strLastCode As String = Replace(LastCode, "'", "''")

        'get the Sort Order Portion of the command
        Select Case SortOrder
            Case constSortClass
                strSQL += " AND (ClassCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By ClassCode, UnitCode;"          'set the sort order
            Case constSortDepartment
                strSQL += " AND  (DepartmentCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By DepartmentCode, UnitCode;"          'set the sort order
            Case constSortEmployee
                strSQL += "  AND (EmployeeCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By EmployeeCode, UnitCode;"          'set the sort order
            Case constSortLocation
                strSQL += "  AND (LocationCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By LocationCode, UnitCode;"          'set the sort order
            ' The location/department sort filters only on the location range. Department serves
            ' only as the second sort key.
            Case constSortLocationDepartment
                strSQL += "  AND (LocationCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By LocationCode, DepartmentCode, UnitCode;"          'set the sort order
            Case constSortManufacturer
                strSQL += "  AND (ManufacturerCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By ManufacturerCode, UnitCode;"          'set the sort order
            Case constSortModel
                strSQL += "  AND (ModelCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By ModelCode, UnitCode;"          'set the sort order
            Case constSortModelYear
                strSQL += "  AND (ModelYear Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By ModelYear, UnitCode;"          'set the sort order
            Case constSortPMGroup
                strSQL += "  AND (PMGroupCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By PMGroupCode, UnitCode;"          'set the sort order
            Case constSortTaxCode
                strSQL += "  AND (TaxCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By TaxCode, UnitCode;"          'set the sort order
            Case constSortVINNumber
                strSQL += "  AND (VINNumber Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By VINNumber, UnitCode;"          'set the sort order
            Case constSortStatus
                strSQL += "  AND (UnitStatusCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By UnitStatusCode, UnitCode;"          'set the sort order
            ' UNIT ID and any unrecognized sort order land here and filter and sort on UnitCode.
            Case Else
                strSQL += "  AND (UnitCode Between '" & strFirstCode & "' and '" & strLastCode & "') "
                strSQL += " Order By UnitCode;"          'set the sort order
        End Select

        ' The finished text replaces any earlier SQLCommand value.
        SQLCommand = strSQL

    End Sub

    ''' <summary>
    ''' Maps the current level and sort order to a .rpt file and title for the unit list. Summary
    ''' and medium pick the same file and differ only by title prefix, while detail picks a separate
    ''' file per sort order. Example: class sort at medium level gives FW000032.rpt with title
    ''' MEDIUM UNIT LIST BY CLASS CODE.
    ''' </summary>
    Private Sub GetListReport()
        'set the report names for the report level and the sort order

        Select Case ReportLevel

            ' Summary and medium share one Select Case because they use the same file. Only the
            ' prefix added afterwards differs.
            Case constSummaryRpt, constMediumRpt
                'set the report names based on the report level and report sort order
                Select Case SortOrder
                    Case constSortClass
                        ReportName = "FW000032.rpt"
                        ReportTitle = "UNIT LIST BY CLASS CODE"
                    Case constSortDepartment
                        ReportName = "FW000033.rpt"
                        ReportTitle = "UNIT LIST BY DEPARTMENT CODE"
                    Case constSortEmployee
                        ReportName = "FW000034.rpt"
                        ReportTitle = "UNIT LIST BY EMPLOYEE CODE"
                    Case constSortLocation
                        ReportName = "FW000035.rpt"
                        ReportTitle = "UNIT LIST BY LOCATION CODE"
                    Case constSortLocationDepartment
                        ReportName = "FW000036.rpt"
                        ReportTitle = "UNIT LIST BY LOCATION/DEPARTMENT CODE"
                    Case constSortManufacturer
                        ReportName = "FW000037.rpt"
                        ReportTitle = "UNIT LIST BY MANUFACTURER CODE"
                    Case constSortModel
                        ReportName = "FW000038.rpt"
                        ReportTitle = "UNIT LIST BY MODEL CODE"
                    Case constSortModelYear
                        ReportName = "FW000039.rpt"
                        ReportTitle = "UNIT LIST BY MODEL YEAR"
                    Case constSortPMGroup
                        ReportName = "FW000041.rpt"
                        ReportTitle = "UNIT LIST BY PM GROUP CODE"
                    Case constSortTaxCode
                        ReportName = "FW000042.rpt"
                        ReportTitle = "UNIT LIST BY TAX CODE"
                    Case constSortVINNumber
                        ReportName = "FW000040.rpt"
                        ReportTitle = "UNIT LIST BY VIN NUMBER"
                    Case constSortStatus
                        ReportName = "FW000022.rpt"
                        ReportTitle = "UNIT LIST BY UNIT STATUS CODE"
                    Case Else
                        ReportName = "FW000031.rpt"
                        ReportTitle = "UNIT LIST BY UNIT ID"
                End Select
                ' The prefix is added after the title is chosen. Only two levels reach this
                ' branch, so anything not medium is treated as summary.
                If ReportLevel = constMediumRpt Then
                    ReportTitle = "MEDIUM " & ReportTitle
                Else
                    ReportTitle = "SUMMARY " & ReportTitle
                End If


            ' Detail titles already start with DETAILED and receive no prefix.
            Case constDetailRpt
                'set the report names based on the report level and report sort order
                Select Case SortOrder
                    Case constSortClass
                        ReportName = "FW000044.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY CLASS CODE"
                    Case constSortDepartment
                        ReportName = "FW000045.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY DEPARTMENT CODE"
                    Case constSortEmployee
                        ReportName = "FW000046.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY EMPLOYEE CODE"
                    Case constSortLocation
                        ReportName = "FW000047.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY LOCATION CODE"
                    Case constSortLocationDepartment
                        ReportName = "FW000048.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY LOCATION/DEPARTMENT CODE"
                    Case constSortManufacturer
                        ReportName = "FW000049.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY MANUFACTURER CODE"
                    Case constSortModel
                        ReportName = "FW000050.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY MODEL CODE"
                    Case constSortModelYear
                        ReportName = "FW000051.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY MODEL YEAR"
                    Case constSortPMGroup
                        ReportName = "FW000052.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY PM GROUP CODE"
                    Case constSortTaxCode
                        ReportName = "FW000053.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY TAX CODE"
                    Case constSortStatus
                        ReportName = "FW000021.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY UNIT STATUS"
                    Case constSortVINNumber
                        ReportName = "FW000054.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY VIN NUMBER"
                    Case Else
                        ReportName = "FW000043.rpt"
                        ReportTitle = "DETAILED UNIT LIST BY UNIT ID"
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same scheme as GetListReport, applied to the odometer list, with its own file for each sort
    ''' order.
    ''' </summary>
    Private Sub GetOdometerReport()
        'set the report names for the report level and the sort order

        Select Case ReportLevel

            Case constSummaryRpt, constMediumRpt
                'set the report names based on the report level and report sort order
                Select Case SortOrder
                    Case constSortClass
                        ReportName = "FW000056.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY CLASS CODE"
                    Case constSortDepartment
                        ReportName = "FW000057.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY DEPARTMENT CODE"
                    Case constSortEmployee
                        ReportName = "FW000058.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY EMPLOYEE CODE"
                    Case constSortLocation
                        ReportName = "FW000059.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY LOCATION CODE"
                    Case constSortLocationDepartment
                        ReportName = "FW000060.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY LOCATION/DEPARTMENT CODE"
                    Case constSortManufacturer
                        ReportName = "FW000061.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY MANUFACTURER CODE"
                    Case constSortModel
                        ReportName = "FW000062.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY MODEL CODE"
                    Case constSortModelYear
                        ReportName = "FW000063.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY MODEL YEAR"
                    Case constSortPMGroup
                        ReportName = "FW000064.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY PM GROUP CODE"
                    Case constSortTaxCode
                        ReportName = "FW000065.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY TAX CODE"
                    Case constSortVINNumber
                        ReportName = "FW000066.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY VIN NUMBER"
                    Case constSortStatus
                        ReportName = "FW000023.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY UNIT STATUS CODE"
                    Case Else
                        ReportName = "FW000055.rpt"
                        ReportTitle = "UNIT ODOMETER REPORT BY UNIT ID"
                End Select
                ' As in GetListReport, the prefix depends only on whether the level is medium.
                If ReportLevel = constMediumRpt Then
                    ReportTitle = "MEDIUM " & ReportTitle
                Else
                    ReportTitle = "SUMMARY " & ReportTitle
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Hour meter counterpart of GetOdometerReport, with its own file per sort order and the same
    ''' MEDIUM or SUMMARY prefix.
    ''' </summary>
    Private Sub GetHourMeterReport()
        'set the report names for the report level and the sort order

        Select Case ReportLevel

            Case constSummaryRpt, constMediumRpt
                'set the report names based on the report level and report sort order
                Select Case SortOrder
                    Case constSortClass
                        ReportName = "FW000068.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY CLASS CODE"
                    Case constSortDepartment
                        ReportName = "FW000069.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY DEPARTMENT CODE"
                    Case constSortEmployee
                        ReportName = "FW000070.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY EMPLOYEE CODE"
                    Case constSortLocation
                        ReportName = "FW000071.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY LOCATION CODE"
                    Case constSortLocationDepartment
                        ReportName = "FW000072.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY LOCATION/DEPARTMENT CODE"
                    Case constSortManufacturer
                        ReportName = "FW000073.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY MANUFACTURER CODE"
                    Case constSortModel
                        ReportName = "FW000074.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY MODEL CODE"
                    Case constSortModelYear
                        ReportName = "FW000075.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY MODEL YEAR"
                    Case constSortPMGroup
                        ReportName = "FW000076.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY PM GROUP CODE"
                    Case constSortTaxCode
                        ReportName = "FW000077.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY TAX CODE"
                    Case constSortVINNumber
                        ReportName = "FW000078.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY VIN NUMBER"
                    Case constSortStatus
                        ReportName = "FW000119.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY UNIT STATUS CODE"
                    Case Else
                        ReportName = "FW000067.rpt"
                        ReportTitle = "UNIT HOUR METER REPORT BY UNIT ID"
                End Select
                If ReportLevel = constMediumRpt Then
                    ReportTitle = "MEDIUM " & ReportTitle
                Else
                    ReportTitle = "SUMMARY " & ReportTitle
                End If

        End Select
    End Sub

    ''' <summary>
    ''' The information sheet has a single layout, so level and sort order affect neither the file
    ''' nor the title. The title is the type name itself.
    ''' </summary>
    Private Sub GetInfoSheet()
        ReportName = "FW000079.rpt"
        ReportTitle = constTypeInfo
    End Sub

    ''' <summary>
    ''' Runs against the loaded report object crReport and rewrites caption text object by object.
    ''' List, odometer and hour meter reports share one scheme: summary hides a section and relabels
    ''' headers, medium relabels a different set of headers, and detail keeps its designed text. The
    ''' information sheet instead gets user-defined captions from the database. Objects are matched
    ''' by their designer names, so renaming a text object in a .rpt file makes its override
    ''' silently stop applying.
    ''' </summary>
    Private Sub clsUnitMasterRpts_FormatSections() Handles Me.FormatSections

        'set any overrides for the individual formatting of the section fields
        'this is primarily concerned with setting any label text that is different 
        'on the report than on the application

        Dim crSection As CRAXDRT.Section
        ' Declared as Object, so Name and SetText are resolved at run time on whatever report
        ' object the loop returns.
        Dim crObject As Object
        Dim strOverrideText As String = Space(0)

        Select Case TypeReport
            ' All three list-style types share section indexes and text object names, so one block
            ' formats them.
            Case constTypeList, constTypeOdometer, constTypeHourMeter

                If ReportLevel = constSummaryRpt Then

                    ' Location/department layouts are addressed one section index further on than
                    ' the other sort orders, both for the hidden section and for the header
                    ' section.
                    If SortOrder <> constSortLocationDepartment Then
                        crSection = crReport.Sections(5)
                    Else
                        crSection = crReport.Sections(6)
                    End If
                    ' Hiding this section is what turns the shared summary/medium .rpt file into
                    ' the summary layout.
                    crSection.Suppress = True

                    If SortOrder <> constSortLocationDepartment Then
                        crSection = crReport.Sections(3)
                    Else
                        crSection = crReport.Sections(4)
                    End If

                    ' Visits every object in the header section. Only the named text objects in
                    ' the Select Case are changed, and strOverrideText just carries the text into
                    ' SetText.
                    For Each crObject In crSection.ReportObjects

                        Select Case crObject.Name
                            'set the values for the Employee/Department Text Fields (per the sort order)
                            Case "Text7"
                                ' Department and location/department sorts label this column
                                ' EMPLOYEE CODE. Every other sort labels it DEPARTMENT CODE.
                                Select Case SortOrder
                                    Case constSortDepartment, constSortLocationDepartment
                                        strOverrideText = constSortEmployee
                                        crObject.SetText(strOverrideText)
                                    Case Else
                                        strOverrideText = constSortDepartment
                                        crObject.SetText(strOverrideText)
                                End Select
                                'set the values for the Vin NumberPM Group Text Fields (per the sort order)  
                            Case "Text9"
                                ' The model sort labels this column EMPLOYEE CODE, and all other
                                ' sorts label it MODEL CODE.
                                Select Case SortOrder
                                    Case constSortModel
                                        strOverrideText = constSortEmployee
                                        crObject.SetText(strOverrideText)

                                    Case Else
                                        strOverrideText = constSortModel
                                        crObject.SetText(strOverrideText)
                                End Select
                                'set the values for the GVW Text Fields (per the sort order)  
                            Case "Text15"
                                ' Text15 is blanked and Text16 reads YEAR in the summary layout,
                                ' whatever the sort order or report type.
                                crObject.SetText("")
                                'set the values for the Year Text Fields (per the sort order)  
                            Case "Text16"
                                crObject.SetText("YEAR")

                        End Select

                    Next
                ElseIf ReportLevel = constMediumRpt Then
                    ' Medium uses the same header section index as summary but hides nothing, so
                    ' the section summary suppresses stays visible here.
                    If SortOrder <> constSortLocationDepartment Then
                        crSection = crReport.Sections(3)
                    Else
                        crSection = crReport.Sections(4)
                    End If

                    For Each crObject In crSection.ReportObjects

                        Select Case crObject.Name
                            ''set the values for the Unit ID/Active Text Fields (per the sort order)  
                            Case "Text2"
                                ' Text2 changes only for the VIN sort; other sorts keep the
                                ' designed caption.
                                If SortOrder = constSortVINNumber Then
                                    strOverrideText = "UNIT ID/ACTIVE"
                                    crObject.SetText(strOverrideText)
                                End If
                                ''set the values for the Employee Text Fields (per the sort order)  
                            Case "Text7"
                                ' Each combined caption names two codes. For example, the location
                                ' sort gives DEPARTMENT/EMPLOYEE and the location/department sort
                                ' gives EMPLOYEE/PM GROUP.
                                Select Case SortOrder
                                    Case constSortDepartment
                                        strOverrideText = "EMPLOYEE/LOCATION"
                                        crObject.SetText(strOverrideText)
                                    Case constSortLocation
                                        strOverrideText = "DEPARTMENT/EMPLOYEE"
                                        crObject.SetText(strOverrideText)
                                    Case constSortLocationDepartment
                                        strOverrideText = "EMPLOYEE/PM GROUP"
                                        crObject.SetText(strOverrideText)
                                    Case Else
                                        strOverrideText = "DEPARTMENT/LOCATION"
                                        crObject.SetText(strOverrideText)
                                End Select
                                ''set the values for the Vin NumberPM Group Text Fields (per the sort order)  
                            Case "Text9"
                                ' The VIN sort swaps VIN NUMBER for PM GROUP CODE in this caption,
                                ' and the model sort swaps MODEL CODE for EMPLOYEE CODE.
                                Select Case SortOrder
                                    Case constSortModel
                                        strOverrideText = "EMPLOYEE CODE/VIN NUMBER"
                                        crObject.SetText(strOverrideText)
                                    Case constSortVINNumber
                                        strOverrideText = "MODEL CODE/PM GROUP CODE"
                                        crObject.SetText(strOverrideText)
                                    Case Else
                                        strOverrideText = "MODEL CODE/VIN NUMBER"
                                        crObject.SetText(strOverrideText)
                                End Select

                                'set the values for the GVW Text Fields (per the sort order)                              
                            Case "Text10"
                                ' Text10 and Text12 change only on odometer and hour meter
                                ' reports. On the unit list they keep the designed text.
                                Select Case TypeReport
                                    Case constTypeOdometer, constTypeHourMeter
                                        strOverrideText = "GVW"
                                        crObject.SetText(strOverrideText)
                                End Select

                                'set the values for the Year Text Fields (per the sort order)
                            Case "Text12"
                                Select Case TypeReport
                                    Case constTypeOdometer, constTypeHourMeter
                                        strOverrideText = "YEAR/"
                                        crObject.SetText(strOverrideText)
                                End Select
                                'set the values for the Year Text Fields (per the sort order)
                            Case "Text15"
                                ' Unlike Text10 and Text12, Text15 and Text16 are set for every
                                ' list-style type at medium level.
                                crObject.SetText("YEAR/")

                                'set the values for the GVW Text Fields (per the sort order)
                            Case "Text16"
                                crObject.SetText("GVW")
                        End Select

                    Next

                End If

            ' Captions are read from the database on every format pass, before they are applied.
            Case constTypeInfo
                GetUserDefinedFieldNames()
                ' Objects Text9 to Text17 in this section receive captions 1 to 9, so each object
                ' name runs eight ahead of its field number.
                crSection = crReport.Sections(13)       'the unit information sheet userdefined field section
                'set the user defined field captions based on the data in the database
                For Each crObject In crSection.ReportObjects
                    ' Each caption is upper-cased, so mixed-case text in SystemControlTable prints
                    ' in capitals.
                    Select Case crObject.Name
                        Case "Text9"
                            crObject.SetText(strUserName1.ToUpper)
                        Case "Text10"
                            crObject.SetText(strUserName2.ToUpper)
                        Case "Text11"
                            crObject.SetText(strUserName3.ToUpper)
                        Case "Text12"
                            crObject.SetText(strUserName4.ToUpper)
                        Case "Text13"
                            crObject.SetText(strUserName5.ToUpper)
                        Case "Text14"
                            crObject.SetText(strUserName6.ToUpper)
                        Case "Text15"
                            crObject.SetText(strUserName7.ToUpper)
                        Case "Text16"
                            crObject.SetText(strUserName8.ToUpper)
                        Case "Text17"
                            crObject.SetText(strUserName9.ToUpper)
                    End Select
                Next

        End Select

    End Sub

End Class
