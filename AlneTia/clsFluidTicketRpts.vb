' Builds the fluid-ticket reports on top of clsStandardReport. It registers the report types,
' levels, filters and sort orders that the base class collections hold, then answers the base
' class events. When the base raises GetSQLCommand, TypeReport picks a builder that writes
' SQLCommand and ReportFilterText from the company range, code range, date range, filter and sort
' order. When it raises GetReport, a matching picker sets ReportName and ReportTitle from the sort
' order and level. The fuel tax report shares the consumption query but has its own picker, and
' FormatSections hides one section of the ticket lists at summary level.
Option Strict Off
Option Explicit On

Imports ObnoZa

''' <summary>
''' Declares no fields of its own. Every setting it reads or writes (TypeReport, ReportLevel,
''' Filter, SortOrder, FirstCode, LastCode, the dates, SQLCommand, ReportName, ReportTitle,
''' ReportFilterText) belongs to clsStandardReport.
''' </summary>
Public Class clsFluidTicketRpts
	Inherits clsStandardReport
    ''' <summary>
    ''' Report types, matched by Select Case as exact strings in both event handlers. A new type
    ''' needs a constant, an Add in the constructor and a case in each handler, or one of the two
    ''' events will do nothing for it.
    ''' </summary>
    Public Const rptTicketEntryList As String = "TICKET ENTRY LIST"
    Public Const rptPostedTicketList As String = "POSTED FLUID TICKET LIST"
    Public Const rptConsumptionReadingDate As String = "FLUID CONSUMPTION - BY READING DATE"
    Public Const rptConsumptionTicketDate As String = "FLUID CONSUMPTION - BY TICKET DATE"
    ''' <summary>
    ''' Has no SQL builder of its own. GetSQLCommand sends it to ConsumptionReport_SQLCommand, which
    ''' adds the FuelTaxReport = 1 test, while GetReport sends it to FuelTaxReport for its report
    ''' file.
    ''' </summary>
    Public Const rptFuelTaxReport As String = "FUEL TAX REPORT"
    Public Const rptVendorCostReport As String = "VENDOR COST REPORT"
    ''' <summary>
    ''' TankCostReport also uses this text directly as the report title.
    ''' </summary>
    Public Const rptTankCostReport As String = "TANK COST REPORT"

	''' <summary>
	''' Report levels that choose between report files. STANDARD REPORT has no case of its own in
	''' any picker, so only VendorCostReport responds to it, through its Case Else.
	''' </summary>
	Public Const typeSummary As String = "SUMMARY REPORT"
	Public Const typeDetail As String = "DETAIL REPORT"
	Public Const typeStandard As String = "STANDARD REPORT"
	''' <summary>
	''' Read only by FuelTaxReport; the other pickers have no case for it and leave ReportName
	''' unchanged.
	''' </summary>
	Public Const typeStateTotal As String = "STATE TOTALS"

	''' <summary>
	''' Sort orders. Besides the ORDER BY, the sort order decides which code column FirstCode and
	''' LastCode are compared with in the ticket and consumption builders.
	''' </summary>
	Public Const sortTicketID As String = "TICKET ID"
	Public Const sortUnitID As String = "UNIT ID"
	Public Const sortDepartmentID As String = "DEPARTMENT CODE"
	Public Const sortEmployeeID As String = "EMPLOYEE CODE"
	''' <summary>
	''' These two are not added to colSortOrders. The vendor and tank cost builders compare the code
	''' range with vendor and tank codes whatever SortOrder holds.
	''' </summary>
	Public Const sortVendorID As String = "VENDOR CODE"
	Public Const sortTankCode As String = "TANK CODE"

	Public Sub New()
		MyBase.New()
		'-sets the total # of report filters, sort orders and TOR
		
        With colTypeReport
            ' The order of these Add calls is the order the entries take in the base collection.
            .Add(rptTicketEntryList)
            .Add(rptPostedTicketList)
            .Add(rptConsumptionReadingDate)
            .Add(rptConsumptionTicketDate)
            .Add(rptFuelTaxReport)
            .Add(rptVendorCostReport)
            .Add(rptTankCostReport)
        End With
        ' Each default is set after its collection is filled, so the starting selection is always
        ' one of the listed entries.
        TypeReport = rptTicketEntryList

		With colReportLevels
			.Add(typeSummary)
			.Add(typeStandard)
			.Add(typeDetail)
			.Add(typeStateTotal)
		End With
		ReportLevel = typeSummary

		With colFilters
			' NO FILTER is not a case in any Filter Select below, so it adds no fluid-category
			' condition and no filter text.
			.Add("NO FILTER")
			.Add("FUEL")
			.Add("MOTOR OIL")
			.Add("HYDRAULIC FLUID")
			.Add("TRANSMISSION FLUID")
			.Add("OTHER FLUID")
			.Add("NONE")
		End With
		Filter = "NO FILTER"

		With colSortOrders
			.Add(sortTicketID)
			.Add(sortUnitID)
			.Add(sortDepartmentID)
			.Add(sortEmployeeID)
        End With

        SortOrder = sortTicketID
        With Me
            ' Hands the table name to the base class; no code in this class reads it back.
            .TableName = "ROHeaderTable"
        End With
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value stays inside its SQL string literal: O'NEIL becomes
    ''' O''NEIL. Numbers and dates are not passed through it.
    ''' </summary>
    Private Function QuoteSQL(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Picks the report file and title for the current TypeReport. A type with no case here leaves
    ''' ReportName and ReportTitle as they were.
    ''' </summary>
    Private Sub clsFluidTicketRpts_GetReport() Handles MyBase.GetReport
        Select Case TypeReport
            Case rptTicketEntryList
                TicketEntryList()
            Case rptPostedTicketList
                PostedTicketList()
            Case rptConsumptionReadingDate, rptConsumptionTicketDate
                ConsumptionReport()
            Case rptFuelTaxReport
                FuelTaxReport()
            Case rptVendorCostReport
                VendorCostReport()
            Case rptTankCostReport
                TankCostReport()
        End Select
    End Sub

    ''' <summary>
    ''' Builds SQLCommand for the current TypeReport. The two consumption types and the fuel tax
    ''' type share one builder, which branches on TypeReport inside.
    ''' </summary>
    Private Sub clsFluidTicketRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        Select Case TypeReport
            Case rptTicketEntryList
                TicketEntryList_SQLCommand()
            Case rptPostedTicketList
                PostedTicketList_SQLCommand()
            Case rptConsumptionReadingDate, rptConsumptionTicketDate, rptFuelTaxReport
                ConsumptionReport_SQLCommand()
            Case rptVendorCostReport
                VendorCostReport_SQLCommand()
            Case rptTankCostReport
                TankCostReport_SQLCommand()
        End Select
    End Sub
    ''' <summary>
    ''' Lists unposted tickets from FluidTicketEntryTable with their code lookups. Every join is
    ''' INNER, so a ticket with no matching unit, fluid type, department, employee, tax, tank or
    ''' vendor row does not appear.
    ''' </summary>
    Private Sub TicketEntryList_SQLCommand()
        Dim tmpSQL As String = Space(0)

	 tmpSQL = "SELECT SystemControlTable.SystemCode, " & _
	 "FluidTicketEntryTable.TicketID, " & _
	 "FluidTicketEntryTable.PumpTransactionNo, " & _
	 "FluidTicketEntryTable.UnitID, " & _
	 "FluidTicketEntryTable.ReadingDate, " & _
	 "FluidTicketEntryTable.TicketDate, " & _
	 "FluidTicketEntryTable.VendorID, " & _
	 "FluidTicketEntryTable.TankID, " & _
	 "FluidTicketEntryTable.TypeFluidID, " & _
	 "FluidTicketEntryTable.FluidCategory, " & _
	 "FluidTicketEntryTable.TaxID, " & _
     "FluidTicketEntryTable.DepartmentID, " & _
     "FluidTicketEntryTable.EmployeeID, " & _
     "FluidTicketEntryTable.OnOffRoadUse, " & _
     "FluidTicketEntryTable.FuelTaxReport, " & _
     "FluidTicketEntryTable.OutSidePurchase, " & _
	 "FluidTicketEntryTable.CostPerUnit, " & _
	 "FluidTicketEntryTable.TotalCost, " & _
	 "FluidTicketEntryTable.Quantity, " & _
	 "FluidTicketEntryTable.FluidUnitOfMeasure, " & _
	 "FluidTicketEntryTable.CostPerUnitEntered, " & _
	 "FluidTicketEntryTable.MeterReading, " & _
	 "FluidTicketEntryTable.MeterType, " & _
	 "FluidTicketEntryTable.MeterNumber, " & _
	 "FluidTicketEntryTable.NewReading, " & _
	 "FluidTicketEntryTable.LastReading, " & _
	 "FluidTicketEntryTable.ReadingChange, " & _
     "UnitMasterTable.UnitCode, " & _
     "TypeFluidCodeTable.TypeFluidCode, " & _
     "DepartmentCodeTable.DepartmentCode, " & _
     "EmployeeMasterTable.EmployeeCode, " & _
     "TaxCodeTable.TaxCode, " & _
     "VendorCodeTable.VendorCode, " & _
     "TankCodeTable.TankCode " & _
	"FROM FluidTicketEntryTable " & _
    "INNER JOIN SystemControlTable ON FluidTicketEntryTable.SystemID = SystemControlTable.SystemID " & _
	"INNER JOIN UnitMasterTable ON FluidTicketEntryTable.UnitID = UnitMasterTable.UnitID " & _
    "INNER JOIN TypeFluidCodeTable ON FluidTicketEntryTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " & _
     " INNER JOIN DepartmentCodeTable ON FluidTicketEntryTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
    "INNER JOIN EmployeeMasterTable ON FluidTicketEntryTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
     " INNER JOIN TaxCodeTable ON  FluidTicketEntryTable.TaxID = TaxCodeTable.TaxID " & _
    "INNER JOIN TankCodeTable ON FluidTicketEntryTable.TankID = TankCodeTable.TankID " & _
    "INNER JOIN VendorCodeTable ON FluidTicketEntryTable.VendorID = VendorCodeTable.VendorID "

        ' The company range is always applied. Between is inclusive, so FirstCompany equal to
        ' LastCompany selects that single company.
        tmpSQL = tmpSQL & " WHERE (SystemControlTable.SystemCode Between '" & QuoteSQL(FirstCompany) & "' AND '" & QuoteSQL(LastCompany) & "') "
        Select Case SortOrder
            Case sortTicketID
                ' A blank or non-numeric bound widens the range instead of failing. For example,
                ' FirstCode "" and LastCode "ABC" become 0 and 999999999. The new values are
                ' written back to the base properties, so they persist after this call.
                If Not IsNumeric(FirstCode) Then FirstCode = "0"
                If Not IsNumeric(LastCode) Then LastCode = "999999999"
                ' TicketID is compared as a number, without quotes; the IsNumeric checks above are
                ' what keep this clause valid SQL.
                tmpSQL = tmpSQL & " AND FluidTicketEntryTable.TicketID Between " & FirstCode & " AND " & LastCode
            Case sortUnitID
                ' Department and employee sorts get no code-range condition in this list.
                tmpSQL = tmpSQL & " AND UnitMasterTable.UnitCode Between '" & QuoteSQL(FirstCode) & "' AND '" & QuoteSQL(LastCode) & "' "
        End Select
        ' The dates are turned into text by implicit conversion, which Option Strict Off allows.
        ' The text therefore follows the current culture's date format and carries a time part
        ' when one is set.
        tmpSQL = tmpSQL & " AND FluidTicketEntryTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "' "
        ' ReportFilterText is assigned fresh here rather than appended, so text from an earlier
        ' run does not carry over.
        ReportFilterText = "READING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        ' Only a matching category appends both a SQL condition and the same words to
        ' ReportFilterText, keeping the printed filter line in step with the query.
        Select Case Filter
            Case "DIFFERENTIAL FLUID"
                tmpSQL = tmpSQL & " AND FluidTicketEntryTable.FluidCategory = 'DIFFERENTIAL FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = DIFFERENTIAL FLUID"
            Case "FUEL"
                tmpSQL = tmpSQL & " AND FluidTicketEntryTable.FluidCategory = 'FUEL' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = FUEL"
            Case "HYDRAULIC FLUID"
                tmpSQL = tmpSQL & " AND FluidTicketEntryTable.FluidCategory = 'HYDRAULIC FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = HYDRAULIC FLUID"
            Case "MOTOR OIL"
                tmpSQL = tmpSQL & " AND FluidTicketEntryTable.FluidCategory = 'MOTOR OIL' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = MOTOR OIL"
            Case "NONE"
                tmpSQL = tmpSQL & " AND FluidTicketEntryTable.FluidCategory = 'NONE' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = NONE"
            Case "OTHER FLUID"
                tmpSQL = tmpSQL & " AND FluidTicketEntryTable.FluidCategory = 'OTHER FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = OTHER FLUID"
            Case "TRANSMISSION FLUID"
                tmpSQL = tmpSQL & " AND FluidTicketEntryTable.FluidCategory = 'TRANSMISSION FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = TRANSMISSION FLUID"
        End Select
        ' Department and employee sorts add no ORDER BY here, so the database returns rows in
        ' whatever order it chooses.
        Select Case SortOrder
            Case sortTicketID
                tmpSQL = tmpSQL & " ORDER BY FluidTicketEntryTable.TicketID"
            Case sortUnitID
                tmpSQL = tmpSQL & " ORDER BY UnitMasterTable.UnitCode, FluidTicketEntryTable.TicketID"
        End Select

        SQLCommand = tmpSQL

    End Sub
    ''' <summary>
    ''' Lists posted tickets from PostedFluidTicketTable with the same columns and joins as the
    ''' entry list. It differs in three ways: any sort other than ticket ID filters on unit code,
    ''' and both ORDER BY forms group by company first.
    ''' </summary>
    Private Sub PostedTicketList_SQLCommand()
        Dim tmpSQL As String = Space(0)

	 tmpSQL = "SELECT SystemControlTable.SystemCode, " & _
	 "PostedFluidTicketTable.TicketID, " & _
	 "PostedFluidTicketTable.PumpTransactionNo, " & _
	 "PostedFluidTicketTable.UnitID, " & _
	 "PostedFluidTicketTable.ReadingDate, " & _
	 "PostedFluidTicketTable.TicketDate, " & _
	 "PostedFluidTicketTable.VendorID, " & _
	 "PostedFluidTicketTable.TankID, " & _
	 "PostedFluidTicketTable.TypeFluidID, " & _
	 "PostedFluidTicketTable.FluidCategory, " & _
	 "PostedFluidTicketTable.TaxID, " & _
     "PostedFluidTicketTable.DepartmentID, " & _
     "PostedFluidTicketTable.EmployeeID, " & _
     "PostedFluidTicketTable.OnOffRoadUse, " & _
     "PostedFluidTicketTable.FuelTaxReport, " & _
     "PostedFluidTicketTable.OutSidePurchase, " & _
	 "PostedFluidTicketTable.CostPerUnit, " & _
	 "PostedFluidTicketTable.TotalCost, " & _
	 "PostedFluidTicketTable.Quantity, " & _
	 "PostedFluidTicketTable.FluidUnitOfMeasure, " & _
	 "PostedFluidTicketTable.CostPerUnitEntered, " & _
	 "PostedFluidTicketTable.MeterReading, " & _
	 "PostedFluidTicketTable.MeterType, " & _
	 "PostedFluidTicketTable.MeterNumber, " & _
	 "PostedFluidTicketTable.NewReading, " & _
     "PostedFluidTicketTable.LastReading, " & _
     "PostedFluidTicketTable.ReadingChange, " & _
     "UnitMasterTable.UnitCode, " & _
     "TypeFluidCodeTable.TypeFluidCode, " & _
     "DepartmentCodeTable.DepartmentCode, " & _
     "EmployeeMasterTable.EmployeeCode, " & _
     "TaxCodeTable.TaxCode, " & _
     "VendorCodeTable.VendorCode, " & _
     "TankCodeTable.TankCode " & _
	"FROM PostedFluidTicketTable " & _
    "INNER JOIN SystemControlTable ON PostedFluidTicketTable.SystemID = SystemControlTable.SystemID " & _
	"INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
    "INNER JOIN TypeFluidCodeTable ON PostedFluidTicketTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " & _
     " INNER JOIN DepartmentCodeTable ON PostedFluidTicketTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
    "INNER JOIN EmployeeMasterTable ON PostedFluidTicketTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
     " INNER JOIN TaxCodeTable ON  PostedFluidTicketTable.TaxID = TaxCodeTable.TaxID " & _
    "INNER JOIN TankCodeTable ON PostedFluidTicketTable.TankID = TankCodeTable.TankID " & _
    "INNER JOIN VendorCodeTable ON PostedFluidTicketTable.VendorID = VendorCodeTable.VendorID "

        tmpSQL = tmpSQL & " WHERE (SystemControlTable.SystemCode Between '" & QuoteSQL(FirstCompany) & "' AND '" & QuoteSQL(LastCompany) & "') "
        Select Case SortOrder
            Case sortTicketID
                ' Same widening as the entry list: non-numeric bounds become 0 and 999999999 and
                ' are saved back to FirstCode and LastCode.
                If Not IsNumeric(FirstCode) Then FirstCode = "0"
                If Not IsNumeric(LastCode) Then LastCode = "999999999"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.TicketID Between " & FirstCode & " AND " & LastCode
            ' Unlike the entry list, any non-ticket sort falls here, including department and
            ' employee, and is still compared with the unit code.
            Case Else
                tmpSQL = tmpSQL & " AND UnitMasterTable.UnitCode Between '" & QuoteSQL(FirstCode) & "' AND '" & QuoteSQL(LastCode) & "' "
        End Select
        tmpSQL = tmpSQL & " AND PostedFluidTicketTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "' "
        ReportFilterText = "READING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        Select Case Filter
            Case "DIFFERENTIAL FLUID"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'DIFFERENTIAL FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = DIFFERENTIAL FLUID"
            Case "FUEL"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'FUEL' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = FUEL"
            Case "HYDRAULIC FLUID"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'HYDRAULIC FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = HYDRAULIC FLUID"
            Case "MOTOR OIL"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'MOTOR OIL' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = MOTOR OIL"
            Case "NONE"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'NONE' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = NONE"
            Case "OTHER FLUID"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'OTHER FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = OTHER FLUID"
            Case "TRANSMISSION FLUID"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'TRANSMISSION FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = TRANSMISSION FLUID"
        End Select
        Select Case SortOrder
            Case sortTicketID
                ' Sorting by SystemCode first keeps each company's tickets together when the
                ' company range spans several systems.
                tmpSQL = tmpSQL & " ORDER BY SystemControlTable.SystemCode, PostedFluidTicketTable.TicketID"
            Case sortUnitID
                tmpSQL = tmpSQL & " ORDER BY SystemControlTable.SystemCode, UnitMasterTable.UnitCode, PostedFluidTicketTable.TicketID"
        End Select
        SQLCommand = tmpSQL

    End Sub
    ''' <summary>
    ''' Builds the query shared by both consumption reports and the fuel tax report over posted
    ''' tickets. Vendor and tank are neither selected nor joined, so tickets are not dropped for
    ''' missing vendor or tank rows. Department, employee and tax are still inner-joined, so tickets
    ''' without those rows are dropped.
    ''' </summary>
    Private Sub ConsumptionReport_SQLCommand()
        Dim tmpSQL As String = Space(0)

        tmpSQL = "SELECT SystemControlTable.SystemCode, " & _
         "PostedFluidTicketTable.TicketID, " & _
         "PostedFluidTicketTable.PumpTransactionNo, " & _
         "PostedFluidTicketTable.UnitID, " & _
         "PostedFluidTicketTable.ReadingDate, " & _
         "PostedFluidTicketTable.TicketDate, " & _
         "PostedFluidTicketTable.FluidCategory, " & _
         "PostedFluidTicketTable.OnOffRoadUse, " & _
         "PostedFluidTicketTable.FuelTaxReport, " & _
         "PostedFluidTicketTable.CostPerUnit, " & _
         "PostedFluidTicketTable.TotalCost, " & _
         "PostedFluidTicketTable.Quantity, " & _
         "PostedFluidTicketTable.FluidUnitOfMeasure, " & _
         "PostedFluidTicketTable.CostPerUnitEntered, " & _
         "PostedFluidTicketTable.MeterReading, " & _
         "PostedFluidTicketTable.MeterType, " & _
         "PostedFluidTicketTable.MeterNumber, " & _
         "PostedFluidTicketTable.NewReading, " & _
         "PostedFluidTicketTable.LastReading, " & _
         "PostedFluidTicketTable.ReadingChange, " & _
         "UnitMasterTable.UnitCode, " & _
         "TypeFluidCodeTable.TypeFluidCode, " & _
         "DepartmentCodeTable.DepartmentCode, " & _
         "EmployeeMasterTable.EmployeeCode, " & _
         "TaxCodeTable.TaxCode " & _
    "FROM PostedFluidTicketTable " & _
    "INNER JOIN SystemControlTable ON PostedFluidTicketTable.SystemID = SystemControlTable.SystemID " & _
    "INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
    "INNER JOIN TypeFluidCodeTable ON PostedFluidTicketTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " & _
     " INNER JOIN DepartmentCodeTable ON PostedFluidTicketTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
    "INNER JOIN EmployeeMasterTable ON PostedFluidTicketTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
     " INNER JOIN TaxCodeTable ON  PostedFluidTicketTable.TaxID = TaxCodeTable.TaxID  "

        tmpSQL = tmpSQL & " WHERE (SystemControlTable.SystemCode BETWEEN '" & QuoteSQL(FirstCompany) & "' AND '" & QuoteSQL(LastCompany) & "') "
        ' A ticket ID sort falls through with no code-range condition here, so every code within
        ' the company and date range is included.
        Select Case SortOrder
            Case sortUnitID
                tmpSQL = tmpSQL & " AND UnitMasterTable.UnitCode Between '" & QuoteSQL(FirstCode) & "' AND '" & QuoteSQL(LastCode) & "' "
            Case sortDepartmentID
                tmpSQL = tmpSQL & " AND DepartmentCodeTable.DepartmentCode Between '" & QuoteSQL(FirstCode) & "' AND '" & QuoteSQL(LastCode) & "' "
            Case sortEmployeeID
                tmpSQL = tmpSQL & " AND EmployeeMasterTable.EmployeeCode Between '" & QuoteSQL(FirstCode) & "' AND '" & QuoteSQL(LastCode) & "' "
        End Select
        ' Picks which date column the range applies to. The fuel tax report uses the reading date,
        ' like the reading-date consumption report, but also keeps only tickets flagged
        ' FuelTaxReport = 1.
        Select Case TypeReport
            Case rptConsumptionReadingDate
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "' "
                ReportFilterText = "READING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
            Case rptConsumptionTicketDate
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.TicketDate Between '" & FirstDate & "' AND '" & LastDate & "' "
                ReportFilterText = "TICKET DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
            Case rptFuelTaxReport
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FuelTaxReport = 1 "
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.ReadingDate Between '" & FirstDate & "' AND '" & LastDate & "' "
                ReportFilterText = "READING DATE BETWEEN " & FirstDate.ToShortDateString & " AND " & LastDate.ToShortDateString
        End Select
        Select Case Filter
            Case "DIFFERENTIAL FLUID"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'DIFFERENTIAL FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = DIFFERENTIAL FLUID"
            Case "FUEL"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'FUEL' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = FUEL"
            Case "HYDRAULIC FLUID"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'HYDRAULIC FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = HYDRAULIC FLUID"
            Case "MOTOR OIL"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'MOTOR OIL' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = MOTOR OIL"
            Case "NONE"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'NONE' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = NONE"
            Case "OTHER FLUID"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'OTHER FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = OTHER FLUID"
            Case "TRANSMISSION FLUID"
                tmpSQL = tmpSQL & " AND PostedFluidTicketTable.FluidCategory = 'TRANSMISSION FLUID' "
                ReportFilterText = ReportFilterText & " FLUID CATEGORY = TRANSMISSION FLUID"
        End Select
        ' Every ORDER BY groups by company, then by the chosen code, then by ticket ID. A ticket
        ' ID sort adds no ORDER BY here.
        Select Case SortOrder
            Case sortUnitID
                tmpSQL = tmpSQL & " ORDER BY SystemControlTable.SystemCode, UnitMasterTable.UnitCode, PostedFluidTicketTable.TicketID"
            Case sortDepartmentID
                tmpSQL = tmpSQL & " ORDER BY SystemControlTable.SystemCode, DepartmentCodeTable.DepartmentCode, PostedFluidTicketTable.TicketID"
            Case sortEmployeeID
                tmpSQL = tmpSQL & " ORDER BY SystemControlTable.SystemCode, EmployeeMasterTable.EmployeeCode, PostedFluidTicketTable.TicketID"
        End Select
        SQLCommand = tmpSQL

    End Sub

   ''' <summary>
   ''' Lists posted tickets with their cost, quantity and vendor code. There is no date condition,
   ''' no Filter handling and no ORDER BY, so only the company and vendor-code ranges limit the
   ''' rows.
   ''' </summary>
   Private Sub VendorCostReport_SQLCommand()
        Dim tmpSQL As String = Space(0)

	 tmpSQL = "SELECT SystemControlTable.SystemCode, " & _
	 " PostedFluidTicketTable.TicketID, " & _
	 " PostedFluidTicketTable.UnitID, " & _
	 " PostedFluidTicketTable.OutSidePurchase, " & _
     "PostedFluidTicketTable.ReadingDate, " & _
	 " PostedFluidTicketTable.CostPerUnit, " & _
	 " PostedFluidTicketTable.TotalCost, " & _
     " PostedFluidTicketTable.Quantity, " & _
    " UnitMasterTable.UnitCode, " & _
     "TypeFluidCodeTable.TypeFluidCode, " & _
     "VendorCodeTable.VendorCode  " & _
	"FROM PostedFluidTicketTable " & _
    " INNER JOIN SystemControlTable ON PostedFluidTicketTable.SystemID = SystemControlTable.SystemID " & _
    " INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
    " INNER JOIN TypeFluidCodeTable ON PostedFluidTicketTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " & _
    " INNER JOIN VendorCodeTable ON PostedFluidTicketTable.VendorID = VendorCodeTable.VendorID "

		' FirstCode and LastCode are compared with the vendor code here, whatever SortOrder holds.
		tmpSQL = tmpSQL & " WHERE (SystemControlTable.SystemCode BETWEEN '" & QuoteSQL(FirstCompany) & "' AND '" & QuoteSQL(LastCompany) & "') AND (VendorCodeTable.VendorCode Between '" & QuoteSQL(FirstCode) & "' AND '" & QuoteSQL(LastCode) & "') "

        ' Cleared so that no filter text from a previous report prints on this one.
        ReportFilterText = Space(0)

        SQLCommand = tmpSQL

    End Sub
    ''' <summary>
    ''' Values tank stock rather than tickets: each tank row joins its inventory record and fluid
    ''' type, with no date or Filter condition and no ORDER BY.
    ''' </summary>
    Private Sub TankCostReport_SQLCommand()
        Dim tmpSQL As String = Space(0)

        ' TotalCost is computed by the database per tank. For example, QtyOnHand 120 at PartCost
        ' 2.50 gives 300.00. Tanks without a matching inventory or fluid-type row are dropped by
        ' the inner joins.
        tmpSQL = "SELECT SystemControlTable.SystemCode, " & _
        "TankCodeTable.TankCode, " & _
        "TankCodeTable.Active, " & _
        "InventoryMasterTable.QtyOnHand, " & _
        "InventoryMasterTable.PartCost, " & _
        "InventoryMasterTable.QtyOnHand * InventoryMasterTable.PartCost AS TotalCost, " & _
        "TypeFluidCodeTable.TypeFluidCode " & _
        "FROM TankCodeTable " & _
        "INNER JOIN SystemControlTable ON TankCodeTable.SystemID = SystemControlTable.SystemID " & _
        " INNER JOIN InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID " & _
         " INNER JOIN TypeFluidCodeTable ON TankCodeTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID "

        ' FirstCode and LastCode are compared with the tank code regardless of SortOrder.
        tmpSQL = tmpSQL & " WHERE (SystemControlTable.SystemCode BETWEEN '" & QuoteSQL(FirstCompany) & "' AND '" & QuoteSQL(LastCompany) & "') " & _
        " AND (TankCodeTable.TankCode Between '" & QuoteSQL(FirstCode) & "' AND '" & QuoteSQL(LastCode) & "') "

        ' Cleared so the report prints no filter line.
        ReportFilterText = Space(0)

        SQLCommand = tmpSQL

    End Sub
    ''' <summary>
    ''' Only ticket ID and unit ID sorts pick a file. Other sort orders leave ReportName and
    ''' ReportTitle from whatever report ran before.
    ''' </summary>
    Private Sub TicketEntryList()
        Select Case SortOrder
            Case sortTicketID
                ReportName = "FWC00172.rpt"
                ReportTitle = "FLUID TICKET ENTRY LIST BY TICKET ID"
            Case sortUnitID
                ReportName = "FWC00173.rpt"
                ReportTitle = "FLUID TICKET ENTRY LIST BY UNIT ID"
        End Select
    End Sub

    ''' <summary>
    ''' Uses the same two report files as the entry list, differing only in title. This works
    ''' because both queries return the same column names.
    ''' </summary>
    Private Sub PostedTicketList()
        Select Case SortOrder
            Case sortTicketID
                ReportName = "FWC00172.rpt"
                ReportTitle = "POSTED FLUID TICKET ENTRY LIST BY TICKET ID"
            Case sortUnitID
                ReportName = "FWC00173.rpt"
                ReportTitle = "POSTED FLUID TICKET ENTRY LIST BY UNIT ID"
        End Select
    End Sub
    ''' <summary>
    ''' Sort order first, then level. For example, UNIT ID with DETAIL REPORT gives FWC00174.rpt.
    ''' STANDARD REPORT, STATE TOTALS and a ticket ID sort match no case and leave the previous
    ''' ReportName and ReportTitle in place. The fuel tax report does not come here.
    ''' </summary>
    Private Sub ConsumptionReport()
        Select Case SortOrder
            Case sortUnitID
                Select Case ReportLevel
                    Case typeDetail
                        ReportName = "FWC00174.rpt"
                        ReportTitle = "DETAILED FLUID CONSUMPTION REPORT BY UNIT ID"
                    Case typeSummary
                        ReportName = "FWC00175.rpt"
                        ReportTitle = "SUMMARY FLUID CONSUMPTION REPORT BY UNIT ID"
                End Select
            Case sortDepartmentID
                Select Case ReportLevel
                    Case typeDetail
                        ReportName = "FWC00176.rpt"
                        ReportTitle = "DETAILED FLUID CONSUMPTION REPORT BY DEPARTMENT ID"
                    Case typeSummary
                        ReportName = "FWC00177.rpt"
                        ReportTitle = "SUMMARY FLUID CONSUMPTION REPORT BY DEPARTMENT ID"
                End Select
            Case sortEmployeeID
                Select Case ReportLevel
                    Case typeDetail
                        ReportName = "FWC00178.rpt"
                        ReportTitle = "DETAILED FLUID CONSUMPTION REPORT BY EMPLOYEE ID"
                    Case typeSummary
                        ReportName = "FWC00179.rpt"
                        ReportTitle = "SUMMARY FLUID CONSUMPTION REPORT BY EMPLOYEE ID"
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Level first, then sort order. For example, STATE TOTALS with DEPARTMENT CODE gives
    ''' FWC00185.rpt. Only unit and department sorts have files, and STANDARD REPORT has no case, so
    ''' those selections keep the previous ReportName.
    ''' </summary>
    Private Sub FuelTaxReport()
        Select Case ReportLevel
            Case typeSummary
                Select Case SortOrder
                    Case sortUnitID
                        ReportName = "FWC00181.rpt"
                        ReportTitle = "SUMMARY FUEL TAX REPORT BY UNIT ID"
                    Case sortDepartmentID
                        ReportName = "FWC00184.rpt"
                        ReportTitle = "SUMMARY FUEL TAX REPORT BY DEPARTMENT ID"
                End Select
            Case typeDetail
                Select Case SortOrder
                    Case sortUnitID
                        ReportName = "FWC00180.rpt"
                        ReportTitle = "DETAIL FUEL TAX REPORT BY UNIT ID"
                    Case sortDepartmentID
                        ReportName = "FWC00183.rpt"
                        ReportTitle = "DETAIL FUEL TAX REPORT BY DEPARTMENT ID"
                End Select
            Case typeStateTotal
                Select Case SortOrder
                    Case sortUnitID
                        ReportName = "FWC00182.rpt"
                        ReportTitle = "STATE TOTAL FUEL TAX REPORT BY UNIT ID"
                    Case sortDepartmentID
                        ReportName = "FWC00185.rpt"
                        ReportTitle = "STATE TOTAL FUEL TAX REPORT BY DEPARTMENT ID"
                End Select
        End Select

    End Sub

	''' <summary>
	''' Any level other than summary, including STANDARD REPORT and STATE TOTALS, gets the detail
	''' file through Case Else.
	''' </summary>
	Private Sub VendorCostReport()
        Select Case ReportLevel
            Case typeSummary
                ReportName = "FWC00187.rpt"
                ReportTitle = "SUMMARY VENDOR COST REPORT"
            Case Else
                ReportName = "FWC00186.rpt"
                ReportTitle = "DETAIL VENDOR COST REPORT"
        End Select
    End Sub

    ''' <summary>
    ''' Has one report file regardless of level or sort order.
    ''' </summary>
    Private Sub TankCostReport()
        ReportName = "FWC00188.rpt"
        ReportTitle = rptTankCostReport
    End Sub

    ''' <summary>
    ''' Runs only for the two ticket lists at summary level, and suppresses one section of crReport,
    ''' which the base class owns. The section index depends on the sort order because the ticket ID
    ''' and unit ID lists use different report files.
    ''' </summary>
    Private Sub clsSuppliesRpts_FormatSections() Handles MyBase.FormatSections

		'- declare appropriate variables

        Dim tmpSpace As String = Space(0)

        ' Report section fetched from crReport by index; it is only assigned inside the cases
        ' below.
        Dim crSection As CRAXDRT.Section

        Select Case TypeReport
            Case rptTicketEntryList, rptPostedTicketList
                Select Case ReportLevel
                    Case typeSummary
                        Select Case SortOrder
                            Case sortTicketID
                                ' Index 5 is used with the ticket ID file (FWC00172.rpt). Any
                                ' other sort uses index 6, which matches the unit ID file selected
                                ' for these lists.
                                crSection = crReport.Sections(5)
                                crSection.Suppress = True
                            Case Else
                                crSection = crReport.Sections(6)
                                crSection.Suppress = True
                        End Select
                End Select
        End Select

    End Sub

End Class
