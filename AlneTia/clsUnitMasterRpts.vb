' Builds the unit master reports by filling the base report's option lists and then answering
' three events raised by the base class. The constructor registers four report types, thirteen
' sort orders and three report levels, and picks a default for each. On GetSQLCommand it builds
' one SELECT over the unit table and its lookup tables. That query is filtered by company range,
' the active flag, report type and the code range of the chosen sort, and ordered by that sort. On
' GetReport it picks the .rpt file and title, and on FormatSections it rewrites text objects in
' crReport by section index and object name. All three handlers read the same TypeReport,
' SortOrder and ReportLevel values, so those must be set before the base raises the events.
Option Strict Off
Option Explicit On

Imports ObnoZa

''' <summary>
''' Report definition for unit master data; the behaviour lives in the event handlers below, which
''' the base class triggers through its GetReport, GetSQLCommand and FormatSections events.
''' </summary>
Public Class clsUnitMasterRpts
    Inherits clsStandardReport

    '===============================================================================
    '   CLASS:    clsUnitMasterRpts
    '
    '   INHERITS FROM: clsStandardReport
    '
    '   PURPOSE:  This class is used for Unit Master Reports.
    '
    '===============================================================================

    Public Const constTypeList As String = "UNIT MASTER LIST"
    Public Const constTypeOdometer As String = "UNIT ODOMETER LIST"
    Public Const constTypeHourMeter As String = "UNIT HOUR METER LIST"
    ''' <summary>
    ''' This text is compared against TypeReport in every handler and is also used as the
    ''' information sheet's title, so changing it changes both the matching and the printed title.
    ''' </summary>
    Public Const constTypeInfo As String = "UNIT INFORMATION SHEET"
    ''' <summary>
    ''' The sort strings are compared against SortOrder to choose filters, ordering, report files
    ''' and section indexes. Several are also written straight into report labels by FormatSections
    ''' (department, employee and model codes), so editing their text changes printed column
    ''' headings too.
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
    ''' Level strings drive the outer Select in each Get...Report method. Summary and medium share
    ''' the same .rpt files and differ only in title prefix and in which labels FormatSections
    ''' rewrites.
    ''' </summary>
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constMediumRpt As String = "MEDIUM REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Captions for the nine user-defined fields. They are filled by GetUserDefinedFieldNames just
    ''' before the information sheet's labels are set, so their starting values are replaced on that
    ''' path before they are read.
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
    ''' Registers this report's choices in the base class's lists and sets each current value to the
    ''' first entry. Unit ID, summary level and unit master list are the defaults, and the table
    ''' name is set for the base class.
    ''' </summary>
    Public Sub New()

        Dim lclsSort As System.Collections.ArrayList
        Dim lclsLevels As System.Collections.ArrayList
        Dim lclsTypes As System.Collections.ArrayList

        ' The local variable refers to the base class's ArrayList, so each Add lands in
        ' colSortOrders itself. The order of the Adds is the order the entries hold in that list.
        lclsSort = colSortOrders
        lclsSort.Add(constSortUnitID)
        lclsSort.Add(constSortClass)
        lclsSort.Add(constSortDepartment)
        lclsSort.Add(constSortEmployee)
        lclsSort.Add(constSortLocation)
        lclsSort.Add(constSortLocationDepartment)
        lclsSort.Add(constSortManufacturer)
        lclsSort.Add(constSortModel)
        lclsSort.Add(constSortModelYear)
        lclsSort.Add(constSortPMGroup)
        lclsSort.Add(constSortTaxCode)
        lclsSort.Add(constSortVINNumber)
        lclsSort.Add(constSortStatus)
        ' Clearing the local reference does not touch the base collection; the thirteen entries
        ' stay in colSortOrders.
        lclsSort = Nothing

        ' The default must be one of the strings just added, because SortOrder is later matched
        ' against these constants. Unit ID is also what every Case Else branch falls back to.
        SortOrder() = constSortUnitID

        lclsLevels = colReportLevels
        lclsLevels.Add(constSummaryRpt)
        lclsLevels.Add(constMediumRpt)
        lclsLevels.Add(constDetailRpt)
        lclsLevels = Nothing

        ReportLevel() = constSummaryRpt

        lclsTypes = colTypeReport
        lclsTypes.Add(constTypeList)
        lclsTypes.Add(constTypeOdometer)
        lclsTypes.Add(constTypeHourMeter)
        lclsTypes.Add(constTypeInfo)
        lclsTypes = Nothing

        TypeReport() = constTypeList

        ' Table name handed to the base class; this class's own query names UnitMasterTable
        ' explicitly and does not read it back.
        TableName() = "UnitMasterTable"

    End Sub

    ''' <summary>
    ''' Runs when the base raises GetReport and only routes on the type; each called method sets
    ''' ReportName and ReportTitle. A TypeReport value matching none of the four constants sets
    ''' nothing here.
    ''' </summary>
    Public Sub clsUnitMasterRpts_GetReport() Handles MyBase.GetReport

        Select Case TypeReport()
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
    ''' Every report type, including the information sheet, uses the same list query. Type-specific
    ''' differences are applied inside GetListSQLCommand by testing TypeReport.
    ''' </summary>
    Public Sub clsUnitMaster_GetSQLCommand() Handles MyBase.GetSQLCommand

        GetListSQLCommand()

    End Sub

    ''' <summary>
    ''' Loads the nine user-defined field captions from the first row returned from
    ''' SystemControlTable. If the table has no rows, numbered default captions are used instead.
    ''' Called only from the information sheet branch of FormatSections, right before the captions
    ''' are written into the report.
    ''' </summary>
    Private Sub GetUserDefinedFieldNames()

        Dim lclsDA As New SqlClient.SqlDataAdapter
        Dim lclsRow As DataRow
        Dim lclsRows As DataRowCollection
        Dim lclsTable As New DataTable
        Dim lcmdSQLCommand As SqlClient.SqlCommand

        lcmdSQLCommand = New SqlClient.SqlCommand

        ' Runs on the base class's SQLConnection. The data adapter's Fill opens a closed
        ' connection for the call and closes it again, leaving an already-open one open.
        lcmdSQLCommand.Connection = SQLConnection
        ' Allows up to 60 seconds for this lookup before the command times out.
        lcmdSQLCommand.CommandTimeout() = 60
        lcmdSQLCommand.CommandText = "Select Top 1 * From SystemControlTable"
        lclsDA.SelectCommand() = lcmdSQLCommand
        lclsDA.Fill(lclsTable)

        lclsRows = lclsTable.Rows

        ' An empty table leads to the Else branch. Example: with no rows, the third caption
        ' becomes "User Defined Field 3:", which FormatSections prints upper-cased as "USER
        ' DEFINED FIELD 3:".
        If lclsRows.Count > 0 Then
            lclsRow = lclsTable.Rows(0)

            ' Each UserNameN column maps to the field of the same number. FormatSections places
            ' caption 1 in Text9 through caption 9 in Text17.
            strUserName1 = CStr(lclsRow.Item("UserName1"))
            strUserName2 = CStr(lclsRow.Item("UserName2"))
            strUserName3 = CStr(lclsRow.Item("UserName3"))
            strUserName4 = CStr(lclsRow.Item("UserName4"))
            strUserName5 = CStr(lclsRow.Item("UserName5"))
            strUserName6 = CStr(lclsRow.Item("UserName6"))
            strUserName7 = CStr(lclsRow.Item("UserName7"))
            strUserName8 = CStr(lclsRow.Item("UserName8"))
            strUserName9 = CStr(lclsRow.Item("UserName9"))
        Else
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
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal without ending it
    ''' early. Example: O'Neil becomes O''Neil, which the server reads back as O'Neil. All user
    ''' range values in GetListSQLCommand pass through here.
    ''' </summary>
    Private Function SqlValue(ByVal value As String) As String

        Return Replace(value, "'", "''")

    End Function

    ''' <summary>
    ''' Builds the full report query and hands it to the base class through SQLCommand. The query
    ''' has three parts: a fixed SELECT with its joins, a WHERE clause built from the company range,
    ''' active flag, report type and sort-specific code range, and an ORDER BY chosen by the sort.
    ''' The WHERE and ORDER BY are chosen by the same Select, so each sort filters and orders on the
    ''' same column.
    ''' </summary>
    Private Sub GetListSQLCommand()

        Dim lstrSQL As String = Space(0)
        Dim lstrWhere As String = Space(0)
        Dim lstrOrder As String = Space(0)

        ' Every join is INNER, so a unit appears only if each of its lookup IDs matches a row in
        ' the joined table. Those tables are status, model, manufacturer, department, location,
        ' class, PM group, employee, tax, fluid type, customer, dealer, insurance vendor and both
        ' tire definitions. VendorCodeTable and TireDefinitionCodeTable are joined twice under
        ' aliases, giving separate dealer/insurance and front/rear codes.
        lstrSQL = "SELECT SystemControlTable.SystemCode, UnitMasterTable.UnitID, UnitMasterTable.UnitCode, " & _
                    "UnitMasterTable.Active, UnitMasterTable.CompanyOwned, UnitMasterTable.VINNumber, " & _
                    "UnitMasterTable.UnitStatusID, UnitMasterTable.ModelID, UnitMasterTable.ModelYear, " & _
                    "UnitMasterTable.ManufacturerID, UnitMasterTable.DepartmentID, UnitMasterTable.LocationID, " & _
                    "UnitMasterTable.ClassID, UnitMasterTable.PMGroupID, UnitMasterTable.EmployeeID, " & _
                    "UnitMasterTable.TaxID, UnitMasterTable.CustomerID, UnitMasterTable.OnOffRoadUse, " & _
                    "UnitMasterTable.FuelCard, UnitMasterTable.TypeFluidID, UnitMasterTable.FuelTaxReport, " & _
                    "UnitMasterTable.PrimaryMeter, UnitMasterTable.OdometerID, UnitMasterTable.OdometerDate, " & _
                    "UnitMasterTable.LastOdometer, UnitMasterTable.HourMeterID, UnitMasterTable.HourMeterDate, " & _
                    "UnitMasterTable.LastHourMeter, UnitMasterTable.FuelMeterID, UnitMasterTable.FuelMeterDate, " & _
                    "UnitMasterTable.LastFuelMeter, UnitMasterTable.OtherMeterID, UnitMasterTable.OtherMeterDate, " & _
                    "UnitMasterTable.LastOtherMeter, UnitMasterTable.TitleState, UnitMasterTable.TitleNumber, " & _
                    "UnitMasterTable.PurchaseDate, UnitMasterTable.PurchaseCost, UnitMasterTable.ResidualValue, " & _
                    "UnitMasterTable.Payment, UnitMasterTable.Leased, UnitMasterTable.Term, " & _
                    "UnitMasterTable.OriginalOdometer, UnitMasterTable.DealerID, UnitMasterTable.SaleDate, " & _
                    "UnitMasterTable.SalePrice, UnitMasterTable.MarketValue, UnitMasterTable.InsuranceID, " & _
                    "UnitMasterTable.InsurancePolicy, UnitMasterTable.InsuranceExpiration, " & _
                    "UnitMasterTable.InsuranceAmount, UnitMasterTable.GrossVehicleWeight, " & _
                    "UnitMasterTable.NetVehicleWeight, UnitMasterTable.UnitHeight, UnitMasterTable.UnitWidth, " & _
                    "UnitMasterTable.UnitLength, UnitMasterTable.GVWFrontAxle, UnitMasterTable.GVWRearAxle, " & _
                    "UnitMasterTable.FrontTireDefinitionID, UnitMasterTable.RearTireDefinitionID, " & _
                    "UnitMasterTable.WarrantyEndDate, UnitMasterTable.WarrantyEndMile, " & _
                    "UnitMasterTable.WarrantyEndHour, UnitMasterTable.ExtendedWarrantyEndDate, " & _
                    "UnitMasterTable.ExtendedWarrantyEndMile, UnitMasterTable.ExtendedWarrantyEndHour, " & _
                    "UnitMasterTable.UserDefined1, UnitMasterTable.UserDefined2, UnitMasterTable.UserDefined3, " & _
                    "UnitMasterTable.UserDefined4, UnitMasterTable.UserDefined5, UnitMasterTable.UserDefined6, " & _
                    "UnitMasterTable.UserDefined7, UnitMasterTable.UserDefined8, UnitMasterTable.UserDefined9, " & _
                    "UnitMasterTable.Notes, UnitStatusCodeTable.UnitStatusCode, UnitStatusCodeTable.ActivePMs, " & _
                    "ModelCodeTable.ModelCode, ManufacturerCodeTable.ManufacturerCode, " & _
                    "DepartmentCodeTable.DepartmentCode, EmployeeMasterTable.EmployeeCode, " & _
                    "LocationCodeTable.LocationCode, ClassCodeTable.ClassCode, PMGroupCodeTable.PMGroupCode, " & _
                    "CustomerCodeTable.CustomerCode, TaxCodeTable.TaxCode, TypeFluidCodeTable.TypeFluidCode, " & _
                    "VendorCodeTable.VendorCode AS DealerCode, VendorCodeTable1.VendorCode AS InsuranceCode, " & _
                    "TireDefinitionCodeTable.TireDefinitionCode AS FrontTireDefinitionCode, " & _
                    "TireDefinitionCodeTable1.TireDefinitionCode AS RearTireDefinitionCode " & _
                    "FROM UnitMasterTable " & _
                    "INNER JOIN SystemControlTable ON UnitMasterTable.SystemID = SystemControlTable.SystemID " & _
                    "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = " & _
                    "UnitStatusCodeTable.UnitStatusID  " & _
                    "INNER JOIN ModelCodeTable ON UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                    "INNER JOIN ManufacturerCodeTable ON UnitMasterTable.ManufacturerID = " & _
                    "ManufacturerCodeTable.ManufacturerID " & _
                    "INNER JOIN DepartmentCodeTable ON UnitMasterTable.DepartmentID = " & _
                    "DepartmentCodeTable.DepartmentID  " & _
                    "INNER JOIN LocationCodeTable ON UnitMasterTable.LocationID = LocationCodeTable.LocationID " & _
                    "INNER JOIN ClassCodeTable ON UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                    "INNER JOIN PMGroupCodeTable ON UnitMasterTable.PMGroupID = PMGroupCodeTable.PMGroupID " & _
                    "INNER JOIN EmployeeMasterTable ON UnitMasterTable.EmployeeID = " & _
                    "EmployeeMasterTable.EmployeeID " & _
                    "INNER JOIN TaxCodeTable ON UnitMasterTable.TaxID = TaxCodeTable.TaxID " & _
                    "INNER JOIN TypeFluidCodeTable ON UnitMasterTable.TypeFluidID = " & _
                    "TypeFluidCodeTable.TypeFluidID " & _
                    "INNER JOIN CustomerCodeTable ON UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
                    "INNER JOIN VendorCodeTable ON UnitMasterTable.DealerID = VendorCodeTable.VendorID " & _
                    "INNER JOIN VendorCodeTable AS VendorCodeTable1 ON UnitMasterTable.InsuranceID = " & _
                    "VendorCodeTable1.VendorID  " & _
                    "INNER JOIN TireDefinitionCodeTable ON UnitMasterTable.FrontTireDefinitionID = " & _
                    "TireDefinitionCodeTable.TireDefinitionID " & _
                    "INNER JOIN TireDefinitionCodeTable AS TireDefinitionCodeTable1 ON " & _
                    "UnitMasterTable.RearTireDefinitionID = TireDefinitionCodeTable1.TireDefinitionID "

        ' The company filter is always present, which is why every later condition can start with
        ' AND. BETWEEN includes both ends, so FirstCompany "A" and LastCompany "C" keep systems A,
        ' B and C. A first value above the last matches nothing.
        lstrWhere = " WHERE (SystemControlTable.SystemCode Between '" & SqlValue(FirstCompany()) & "' AND '" & _
                    SqlValue(LastCompany()) & "') "

        ' Besides narrowing the rows, this sets ReportFilterText to a matching description of the
        ' filter that was applied.
        If ActiveOnly() = True Then
            lstrWhere = lstrWhere & " AND  (UnitMasterTable.Active = 1) "
            ReportFilterText() = "ACTIVE ONLY"
        Else
            ReportFilterText() = "NO FILTER"
        End If

        ' Meter filters apply only to the odometer and hour meter types; the list and information
        ' sheet types add nothing here.
        Select Case TypeReport()
            Case constTypeOdometer
                ' Keeps units with an odometer reading, plus units with neither reading. Example:
                ' LastOdometer 0 and LastHourMeter 0 is kept, but LastOdometer 0 and LastHourMeter
                ' 500 is dropped, since that unit belongs on the hour meter report.
                lstrWhere = lstrWhere & " AND  (LastOdometer > 0 OR LastHourMeter = 0) "
            Case constTypeHourMeter
                ' Mirror of the odometer rule. LastHourMeter 0 and LastOdometer 12000 is dropped,
                ' while a unit with both readings at 0 appears on both meter reports.
                lstrWhere = lstrWhere & " AND (LastHourMeter > 0 OR LastOdometer = 0) "
        End Select

        ' FirstCode and LastCode are interpreted according to the sort. They bound whichever code
        ' the report is sorted by, and UnitCode is always the final ordering key so units within a
        ' group are listed by code.
        Select Case SortOrder()
            Case constSortClass
                lstrWhere = lstrWhere & " AND (ClassCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By ClassCode, UnitCode;"
            Case constSortDepartment
                lstrWhere = lstrWhere & " AND  (DepartmentCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By DepartmentCode, UnitCode;"
            Case constSortEmployee
                lstrWhere = lstrWhere & "  AND (EmployeeCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By EmployeeCode, UnitCode;"
            Case constSortLocation
                lstrWhere = lstrWhere & "  AND (LocationCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By LocationCode, UnitCode;"
            ' The range bounds location codes only; department appears only as the second ordering
            ' key, so every department inside the chosen locations is included.
            Case constSortLocationDepartment
                lstrWhere = lstrWhere & "  AND (LocationCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By LocationCode, DepartmentCode, UnitCode;"
            Case constSortManufacturer
                lstrWhere = lstrWhere & "  AND (ManufacturerCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By ManufacturerCode, UnitCode;"
            Case constSortModel
                lstrWhere = lstrWhere & "  AND (ModelCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By ModelCode, UnitCode;"
            Case constSortModelYear
                lstrWhere = lstrWhere & "  AND (ModelYear Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By ModelYear, UnitCode;"
            Case constSortPMGroup
                lstrWhere = lstrWhere & "  AND (PMGroupCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By PMGroupCode, UnitCode;"
            Case constSortTaxCode
                lstrWhere = lstrWhere & "  AND (TaxCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By TaxCode, UnitCode;"
            Case constSortVINNumber
                lstrWhere = lstrWhere & "  AND (VINNumber Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By VINNumber, UnitCode;"
            Case constSortStatus
                lstrWhere = lstrWhere & "  AND (UnitStatusCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By UnitStatusCode, UnitCode;"
            ' Covers the unit ID sort and any SortOrder value not listed above. The range then
            ' applies to UnitCode and the order is by UnitCode alone.
            Case Else
                lstrWhere = lstrWhere & "  AND (UnitCode Between '" & SqlValue(FirstCode()) & "' and '" & _
                            SqlValue(LastCode()) & "') "
                lstrOrder = " Order By UnitCode;"
        End Select

        ' The three parts are concatenated as-is; each WHERE piece begins with a space, and the
        ' ORDER BY text carries the closing semicolon.
        SQLCommand() = lstrSQL & lstrWhere & lstrOrder

    End Sub

    ''' <summary>
    ''' Picks the .rpt file and title for the unit master list. Summary and medium share one file
    ''' per sort and get a title prefix; detail has its own files and titles starting with DETAILED.
    ''' </summary>
    Private Sub GetListReport()

        Select Case ReportLevel()
            ' Both levels fall into one branch; the prefix step after the inner Select is the only
            ' difference between them here.
            Case constSummaryRpt, constMediumRpt
                Select Case SortOrder()
                    Case constSortClass
                        ReportName() = "FWC00032.rpt"
                        ReportTitle() = "UNIT LIST BY CLASS CODE"
                    Case constSortDepartment
                        ReportName() = "FWC00033.rpt"
                        ReportTitle() = "UNIT LIST BY DEPARTMENT CODE"
                    Case constSortEmployee
                        ReportName() = "FWC00034.rpt"
                        ReportTitle() = "UNIT LIST BY EMPLOYEE CODE"
                    Case constSortLocation
                        ReportName() = "FWC00035.rpt"
                        ReportTitle() = "UNIT LIST BY LOCATION CODE"
                    Case constSortLocationDepartment
                        ReportName() = "FWC00036.rpt"
                        ReportTitle() = "UNIT LIST BY LOCATION/DEPARTMENT CODE"
                    Case constSortManufacturer
                        ReportName() = "FWC00037.rpt"
                        ReportTitle() = "UNIT LIST BY MANUFACTURER CODE"
                    Case constSortModel
                        ReportName() = "FWC00038.rpt"
                        ReportTitle() = "UNIT LIST BY MODEL CODE"
                    Case constSortModelYear
                        ReportName() = "FWC00039.rpt"
                        ReportTitle() = "UNIT LIST BY MODEL YEAR"
                    Case constSortPMGroup
                        ReportName() = "FWC00041.rpt"
                        ReportTitle() = "UNIT LIST BY PM GROUP CODE"
                    Case constSortTaxCode
                        ReportName() = "FWC00042.rpt"
                        ReportTitle() = "UNIT LIST BY TAX CODE"
                    Case constSortVINNumber
                        ReportName() = "FWC00040.rpt"
                        ReportTitle() = "UNIT LIST BY VIN NUMBER"
                    Case constSortStatus
                        ReportName() = "FWC00022.rpt"
                        ReportTitle() = "UNIT LIST BY UNIT STATUS CODE"
                    Case Else
                        ReportName() = "FWC00031.rpt"
                        ReportTitle() = "UNIT LIST BY UNIT ID"
                End Select
                ' Must come after the inner Select, because it reads back the title just set.
                ' Example: medium level sorted by class gives FWC00032.rpt titled "MEDIUM UNIT
                ' LIST BY CLASS CODE", while summary gives "SUMMARY UNIT LIST BY CLASS CODE" from
                ' the same file.
                If ReportLevel() = constMediumRpt Then
                    ReportTitle() = "MEDIUM " & ReportTitle()
                Else
                    ReportTitle() = "SUMMARY " & ReportTitle()
                End If
            ' Detail titles carry no level prefix; their wording already begins with DETAILED.
            Case constDetailRpt
                Select Case SortOrder()
                    Case constSortClass
                        ReportName() = "FWC00044.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY CLASS CODE"
                    Case constSortDepartment
                        ReportName() = "FWC00045.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY DEPARTMENT CODE"
                    Case constSortEmployee
                        ReportName() = "FWC00046.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY EMPLOYEE CODE"
                    Case constSortLocation
                        ReportName() = "FWC00047.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY LOCATION CODE"
                    Case constSortLocationDepartment
                        ReportName() = "FWC00048.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY LOCATION/DEPARTMENT CODE"
                    Case constSortManufacturer
                        ReportName() = "FWC00049.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY MANUFACTURER CODE"
                    Case constSortModel
                        ReportName() = "FWC00050.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY MODEL CODE"
                    Case constSortModelYear
                        ReportName() = "FWC00051.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY MODEL YEAR"
                    Case constSortPMGroup
                        ReportName() = "FWC00052.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY PM GROUP CODE"
                    Case constSortTaxCode
                        ReportName() = "FWC00053.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY TAX CODE"
                    Case constSortStatus
                        ReportName() = "FWC00021.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY UNIT STATUS"
                    Case constSortVINNumber
                        ReportName() = "FWC00054.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY VIN NUMBER"
                    ' As in the query builder, Case Else stands for the unit ID sort as well as
                    ' any unlisted SortOrder.
                    Case Else
                        ReportName() = "FWC00043.rpt"
                        ReportTitle() = "DETAILED UNIT LIST BY UNIT ID"
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same shape as the list selection but for the odometer report, with one file per sort for the
    ''' summary and medium levels. The title gets the level prefix after the sort-specific title is
    ''' set.
    ''' </summary>
    Private Sub GetOdometerReport()

        Select Case ReportLevel()
            Case constSummaryRpt, constMediumRpt
                Select Case SortOrder()
                    Case constSortClass
                        ReportName() = "FWC00056.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY CLASS CODE"
                    Case constSortDepartment
                        ReportName() = "FWC00057.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY DEPARTMENT CODE"
                    Case constSortEmployee
                        ReportName() = "FWC00058.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY EMPLOYEE CODE"
                    Case constSortLocation
                        ReportName() = "FWC00059.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY LOCATION CODE"
                    Case constSortLocationDepartment
                        ReportName() = "FWC00060.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY LOCATION/DEPARTMENT CODE"
                    Case constSortManufacturer
                        ReportName() = "FWC00061.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY MANUFACTURER CODE"
                    Case constSortModel
                        ReportName() = "FWC00062.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY MODEL CODE"
                    Case constSortModelYear
                        ReportName() = "FWC00063.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY MODEL YEAR"
                    Case constSortPMGroup
                        ReportName() = "FWC00064.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY PM GROUP CODE"
                    Case constSortTaxCode
                        ReportName() = "FWC00065.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY TAX CODE"
                    Case constSortVINNumber
                        ReportName() = "FWC00066.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY VIN NUMBER"
                    Case constSortStatus
                        ReportName() = "FWC00023.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY UNIT STATUS CODE"
                    Case Else
                        ReportName() = "FWC00055.rpt"
                        ReportTitle() = "UNIT ODOMETER REPORT BY UNIT ID"
                End Select
                ' Example: medium level sorted by model year gives FWC00063.rpt titled "MEDIUM
                ' UNIT ODOMETER REPORT BY MODEL YEAR".
                If ReportLevel() = constMediumRpt Then
                    ReportTitle() = "MEDIUM " & ReportTitle()
                Else
                    ReportTitle() = "SUMMARY " & ReportTitle()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Hour meter counterpart of GetOdometerReport: one file per sort for summary and medium, with
    ''' the level prefix added afterwards.
    ''' </summary>
    Private Sub GetHourMeterReport()

        Select Case ReportLevel()
            Case constSummaryRpt, constMediumRpt
                Select Case SortOrder()
                    Case constSortClass
                        ReportName() = "FWC00068.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY CLASS CODE"
                    Case constSortDepartment
                        ReportName() = "FWC00069.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY DEPARTMENT CODE"
                    Case constSortEmployee
                        ReportName() = "FWC00070.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY EMPLOYEE CODE"
                    Case constSortLocation
                        ReportName() = "FWC00071.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY LOCATION CODE"
                    Case constSortLocationDepartment
                        ReportName() = "FWC00072.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY LOCATION/DEPARTMENT CODE"
                    Case constSortManufacturer
                        ReportName() = "FWC00073.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY MANUFACTURER CODE"
                    Case constSortModel
                        ReportName() = "FWC00074.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY MODEL CODE"
                    Case constSortModelYear
                        ReportName() = "FWC00075.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY MODEL YEAR"
                    Case constSortPMGroup
                        ReportName() = "FWC00076.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY PM GROUP CODE"
                    Case constSortTaxCode
                        ReportName() = "FWC00077.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY TAX CODE"
                    Case constSortVINNumber
                        ReportName() = "FWC00078.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY VIN NUMBER"
                    Case constSortStatus
                        ReportName() = "FWC00119.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY UNIT STATUS CODE"
                    Case Else
                        ReportName() = "FWC00067.rpt"
                        ReportTitle() = "UNIT HOUR METER REPORT BY UNIT ID"
                End Select
                ' Example: summary level sorted by tax code gives FWC00077.rpt titled "SUMMARY
                ' UNIT HOUR METER REPORT BY TAX CODE".
                If ReportLevel() = constMediumRpt Then
                    ReportTitle() = "MEDIUM " & ReportTitle()
                Else
                    ReportTitle() = "SUMMARY " & ReportTitle()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The information sheet uses one file whatever the sort or level, although its rows still come
    ''' from the same filtered and ordered list query.
    ''' </summary>
    Private Sub GetInfoSheet()

        ReportName() = "FWC00079.rpt"
        ' Reuses the type constant, so the printed title is exactly the text shown in the type
        ' list.
        ReportTitle() = constTypeInfo


    End Sub

    ''' <summary>
    ''' Adjusts text objects in crReport after it is loaded. For the three list-style types it
    ''' suppresses a section and relabels column headings according to level and sort. For the
    ''' information sheet it writes the user-defined field captions. Objects are found by name
    ''' within a section picked by index, and both depend on the same type, level and sort values
    ''' that chose the .rpt file.
    ''' </summary>
    Private Sub clsUnitMasterRpts_FormatSections() Handles MyBase.FormatSections

        Dim lsecSection As CRAXDRT.Section
        Dim lstrData As String = Space(0)
        ' Declared as Object so Name and SetText are resolved at run time, which Option Strict Off
        ' allows; the comparisons with the names below are late-bound as well.
        Dim lRptObject As Object
        Dim lRptObjectName As Object

        ' The information sheet has its own branch; a TypeReport matching none of the constants
        ' changes nothing. Detail level is not handled in the list branch, so detail reports print
        ' their labels as designed.
        Select Case TypeReport()
            Case constTypeList, constTypeOdometer, constTypeHourMeter
                ' Summary level does two steps: it suppresses one section, then relabels objects
                ' in another. Both section indexes are chosen from the sort.
                If ReportLevel = constSummaryRpt Then
                    Select Case SortOrder()
                        ' Unit ID and VIN share the lowest index, location/department the highest,
                        ' and every other sort the one in between (5, 7, 6). The second selection
                        ' below uses the same grouping, each two lower (3, 5, 4).
                        Case constSortUnitID, constSortVINNumber
                            lsecSection = crReport.Sections(5)
                        Case constSortLocationDepartment
                            lsecSection = crReport.Sections(7)
                        Case Else
                            lsecSection = crReport.Sections(6)
                    End Select

                    ' Setting Suppress hides the chosen section when the report is printed; it
                    ' stays hidden for that report object.
                    lsecSection.Suppress = True

                    Select Case SortOrder()
                        Case constSortUnitID, constSortVINNumber
                            lsecSection = crReport.Sections(3)
                        Case constSortLocationDepartment
                            lsecSection = crReport.Sections(5)
                        Case Else
                            lsecSection = crReport.Sections(4)
                    End Select

                    ' Every object in the section is visited and matched by exact name. Objects
                    ' with other names are left alone, and names missing from the file are simply
                    ' never matched.
                    For Each lRptObject In lsecSection.ReportObjects
                        lRptObjectName = lRptObject.Name()
                        If lRptObjectName = "Text7" Then
                            Select Case SortOrder
                                Case constSortDepartment, constSortLocationDepartment
                                    ' The sort constants double as label text. Sorting by
                                    ' department or location/department prints "EMPLOYEE CODE" in
                                    ' this heading, while other sorts print "DEPARTMENT CODE".
                                    lstrData = constSortEmployee
                                    lRptObject.SetText(lstrData)
                                Case Else
                                    lstrData = constSortDepartment
                                    lRptObject.SetText(lstrData)
                            End Select
                        ElseIf lRptObjectName = "Text9" Then
                            Select Case SortOrder
                                ' Sorting by model prints "EMPLOYEE CODE" here; every other sort
                                ' prints "MODEL CODE".
                                Case constSortModel
                                    lstrData = constSortEmployee
                                    lRptObject.SetText(lstrData)
                                Case Else
                                    lstrData = constSortModel
                                    lRptObject.SetText(lstrData)
                            End Select
                        ElseIf lRptObjectName = "Text15" Then
                            ' Text15 is blanked and Text16 reads "YEAR" at summary level, whereas
                            ' the medium branch sets them to "YEAR/" and "GVW".
                            lRptObject.SetText("")
                        ElseIf lRptObjectName = "Text16" Then
                            lRptObject.SetText("YEAR")
                        End If
                    Next

                ElseIf ReportLevel = constMediumRpt Then

                    ' Medium level only relabels; no section is suppressed, and the index uses the
                    ' same grouping as the second summary selection.
                    Select Case SortOrder()
                        Case constSortUnitID, constSortVINNumber
                            lsecSection = crReport.Sections(3)
                        Case constSortLocationDepartment
                            lsecSection = crReport.Sections(5)
                        Case Else
                            lsecSection = crReport.Sections(4)
                    End Select

                    For Each lRptObject In lsecSection.ReportObjects
                        lRptObjectName = lRptObject.Name()
                        If lRptObjectName = "Text2" Then
                            ' Only the VIN sort changes this heading; for other sorts Text2 keeps
                            ' the text stored in the report file.
                            If SortOrder = constSortVINNumber Then
                                lstrData = "UNIT ID/ACTIVE"
                                lRptObject.SetText(lstrData)
                            End If
                        ElseIf lRptObjectName = "Text7" Then
                            ' The combined headings name whichever codes are not the sort key.
                            ' Example: sorting by location prints "DEPARTMENT/EMPLOYEE", while
                            ' sorting by class falls to Case Else and prints
                            ' "DEPARTMENT/LOCATION".
                            Select Case SortOrder
                                Case constSortDepartment
                                    lstrData = "EMPLOYEE/LOCATION"
                                    lRptObject.SetText(lstrData)
                                Case constSortLocation
                                    lstrData = "DEPARTMENT/EMPLOYEE"
                                    lRptObject.SetText(lstrData)
                                Case constSortLocationDepartment
                                    lstrData = "EMPLOYEE/PM GROUP"
                                    lRptObject.SetText(lstrData)
                                Case Else
                                    lstrData = "DEPARTMENT/LOCATION"
                                    lRptObject.SetText(lstrData)
                            End Select
                        ElseIf lRptObjectName = "Text9" Then
                            ' With the model sort the model code becomes the grouping, so this
                            ' heading names employee and VIN. With the VIN sort it names model and
                            ' PM group instead.
                            Select Case SortOrder
                                Case constSortModel
                                    lstrData = "EMPLOYEE CODE/VIN NUMBER"
                                    lRptObject.SetText(lstrData)
                                Case constSortVINNumber
                                    lstrData = "MODEL CODE/PM GROUP CODE"
                                    lRptObject.SetText(lstrData)
                                Case Else
                                    lstrData = "MODEL CODE/VIN NUMBER"
                                    lRptObject.SetText(lstrData)
                            End Select
                        ElseIf lRptObjectName = "Text10" Then
                            ' Text10 and Text12 are changed only for the odometer and hour meter
                            ' reports; on the unit master list they keep their designed text.
                            Select Case TypeReport()
                                Case constTypeOdometer, constTypeHourMeter
                                    lstrData = "GVW"
                                    lRptObject.SetText(lstrData)
                            End Select
                        ElseIf lRptObjectName = "Text12" Then
                            Select Case TypeReport()
                                Case constTypeOdometer, constTypeHourMeter
                                    lstrData = "YEAR/"
                                    lRptObject.SetText(lstrData)
                            End Select
                        ElseIf lRptObjectName = "Text15" Then
                            ' Unlike Text10 and Text12, Text15 and Text16 are set at medium level
                            ' for all three list-style types.
                            lRptObject.SetText("YEAR/")
                        ElseIf lRptObjectName = "Text16" Then
                            lRptObject.SetText("GVW")
                        End If
                    Next

                End If

            ' The captions are loaded first, immediately before use, so they reflect the current
            ' system control row each time the sheet is formatted.
            Case constTypeInfo

                GetUserDefinedFieldNames()

                ' Captions are written only into the section at this index; objects with the same
                ' names in other sections are not touched.
                lsecSection = crReport.Sections(14)

                ' Maps report objects to captions in sequence: Text9 gets caption 1 up to Text17
                ' getting caption 9. Each caption is upper-cased before display.
                For Each lRptObject In lsecSection.ReportObjects
                    lRptObjectName = lRptObject.Name()
                    If lRptObjectName = "Text9" Then
                        lRptObject.SetText(strUserName1.ToUpper)
                    ElseIf lRptObjectName = "Text10" Then
                        lRptObject.SetText(strUserName2.ToUpper)
                    ElseIf lRptObjectName = "Text11" Then
                        lRptObject.SetText(strUserName3.ToUpper)
                    ElseIf lRptObjectName = "Text12" Then
                        lRptObject.SetText(strUserName4.ToUpper)
                    ElseIf lRptObjectName = "Text13" Then
                        lRptObject.SetText(strUserName5.ToUpper)
                    ElseIf lRptObjectName = "Text14" Then
                        lRptObject.SetText(strUserName6.ToUpper)
                    ElseIf lRptObjectName = "Text15" Then
                        lRptObject.SetText(strUserName7.ToUpper)
                    ElseIf lRptObjectName = "Text16" Then
                        lRptObject.SetText(strUserName8.ToUpper)
                    ElseIf lRptObjectName = "Text17" Then
                        lRptObject.SetText(strUserName9.ToUpper)
                    End If

                Next

        End Select

    End Sub
End Class
