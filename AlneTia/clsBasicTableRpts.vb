' Produces simple code-list reports for many lookup tables from one class, keyed on the inherited
' FormName. The GetReport handler maps each form name to a table, title, code field and column
' caption, and for some lists a dedicated report file. The GetSQLCommand handler then builds the
' query. It is either a generic code-and-Active list built from FieldName and TableName, or a
' hand-written join for lists that need more columns. The FormatSections handler writes the
' caption into the report header. Both the query and the caption read values that only GetReport
' sets, so that handler must run for the current form name before the other two.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class clsBasicTableRpts
	Inherits AlneTia.clsStandardReport

    ''' <summary>
    ''' Both start empty and keep that value until GetReport matches a form name; the generic query
    ''' and FormatSections read them as they stand.
    ''' </summary>
    Private strFieldCaption As String = VB.Space(0)
    Private strFieldName As String = VB.Space(0)

    ''' <summary>
    ''' Column heading for the code list, written upper-cased into the report by FormatSections.
    ''' </summary>
    Private Property FieldCaption() As String
        Get
            FieldCaption = strFieldCaption
        End Get
        Set(ByVal Value As String)
            strFieldCaption = Value
        End Set
    End Property


    ''' <summary>
    ''' Prefix of the code column: the generic query appends "Code", so "BinShelf" selects
    ''' BinShelfCode.
    ''' </summary>
    Private Property FieldName() As String
        Get
            FieldName = strFieldName
        End Get
        Set(ByVal Value As String)
            strFieldName = Value
        End Set
    End Property

    ''' <summary>
    ''' Doubles each single quote so text bounds can be wrapped in quotes in the SQL; "O'Neil"
    ''' becomes "O''Neil".
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return VB.Replace(value, "'", "''")
    End Function

    Private Sub BasicTableRpts_GetReport() Handles Me.GetReport
        ' Default report file, replaced below for the lists with their own layouts. A form name
        ' that matches no case leaves TableName, ReportTitle, FieldName and FieldCaption at
        ' whatever they held before.
        ReportName = "FWC00001.rpt"

        Select Case FormName
            Case "Assembly Code List"
                TableName = "AssemblyCodeTable"
                ReportTitle = "Assembly Code List"
                FieldName = "Assembly"
                FieldCaption = "Assembly Code"
            Case "Bin Shelf Code List"
                TableName = "BinShelfCodeTable"
                ReportTitle = "Bin Shelf Code List"
                FieldName = "BinShelf"
                FieldCaption = "Bin Shelf Code"
            Case "Category Code List"
                TableName = "CategoryCodeTable"
                ReportTitle = "Category Code List"
                FieldName = "Category"
                FieldCaption = "Category Code"
            Case "Class Code List"
                TableName = "ClassCodeTable"
                ReportTitle = "Class Code List"
                FieldName = "Class"
                FieldCaption = "Class Code"
            Case "Component Code List"
                TableName = "ComponentCodeTable"
                ReportTitle = "Component Code List"
                FieldName = "Component"
                FieldCaption = "Component Code"
            Case "Cost Code List"
                TableName = "CostCodeTable"
                ReportTitle = "Cost Code List"
                FieldName = "Cost"
                FieldCaption = "Cost Code"
            Case "Department Code List"
                TableName = "DepartmentCodeTable"
                ReportTitle = "Department Code List"
                FieldName = "Department"
                FieldCaption = "Department Code"
            Case "Inventory Master Reports"
                TableName = "InventoryMasterTable"
                ReportTitle = "Inventory Master Code List"
                FieldName = "Master"
                FieldCaption = "Master Code"
            Case "License Code List"
                TableName = "LicenseTypeCodeTable"
                ReportTitle = "License Type Code List"
                FieldName = "LicenseType"
                FieldCaption = "License Code"
            Case "Manufacturer Code List"
                TableName = "ManufacturerCodeTable"
                ReportTitle = "Manufacturer Type Code List"
                FieldName = "Manufacturer"
                FieldCaption = "Manufacturer Code"
            Case "Model Code List"
                TableName = "ModelCodeTable"
                ReportTitle = "Model Code List"
                FieldName = "Model"
                FieldCaption = "Model Code"
            Case "Customer Code List"
                TableName = "CustomerCodeTable"
                ReportTitle = "Customer Code List"
                FieldName = "Customer"
                FieldCaption = "Customer Code"
            Case "PM Group Code List"
                TableName = "PMGroupCodeTable"
                ReportTitle = "PM Group Code List"
                FieldName = "PMGroup"
                FieldCaption = "PM Group Code"
            ' Shares field and caption with the PM Group Code List but switches to its own report
            ' file, and GetSQLCommand gives it a join to repair codes.
            Case "PM Group Schedule List"
                TableName = "PMGroupScheduleTable"
                ReportTitle = "PM Group Schedule List"
                FieldName = "PMGroup"
                FieldCaption = "PM Group Code"
                ReportName = "FWC00030.rpt"
            Case "Price Level List"
                TableName = "PriceLevelTable"
                ReportTitle = "Price Level List"
                FieldName = "Price"
                FieldCaption = "Price Code"
                ReportName = "FWC00103.rpt"
            Case "Reason Code List"
                TableName = "ReasonCodeTable"
                ReportTitle = "Reason Code List"
                FieldName = "Reason"
                FieldCaption = "Reason Code"
            Case "Security Master List"
                TableName = "SecurityCodeTable"
                ReportTitle = "Security Code List"
                FieldName = "Security"
                FieldCaption = "Security Code"
                ReportName = "FWC00091.rpt"
            Case "Tax Code List"
                TableName = "TaxCodeTable"
                ReportTitle = "Tax Code List"
                FieldName = "Tax"
                FieldCaption = "Tax Code"
                ReportName = "FWC00014.rpt"
            Case "Tank Code List"
                TableName = "TankCodeTable"
                ReportTitle = "Tank Code List"
                FieldName = "Tank"
                FieldCaption = "Tank Code"
                ReportName = "FWC00025.rpt"
            Case "Terms Code List"
                TableName = "TermsCodeTable"
                ReportTitle = "Terms Code List"
                FieldName = "Terms"
                FieldCaption = "Terms Code"
            Case "Tire Definition Code List"
                TableName = "TireDefinitionCodeTable"
                ReportTitle = "Tire Definition Code List"
                FieldName = "TireDefinition"
                FieldCaption = "Tire Definition Code"
            ' This label is compared exactly, in this Select Case and in the one in GetSQLCommand,
            ' so both must carry the same characters for the custom query to be chosen.
            Case "Tire Loctaion Code List"
                TableName = "TireLocationTable"
                ReportTitle = "Tire Location Code List"
                FieldName = "TireLocation"
                FieldCaption = "Tire Location Code"
                ReportName = "FWC00133.rpt"
            Case "Tire Manufacturer Code List"
                TableName = "TireManufacturerCodeTable"
                ReportTitle = "Tire Manufacturer Code List"
                FieldName = "TireManufacturer"
                FieldCaption = "Tire Manufacturer Code"
            Case "Type Fluid Code List"
                TableName = "TypeFluidCodeTable"
                ReportTitle = "Type Fluid Code List"
                FieldName = "TypeFluid"
                FieldCaption = "Type Fluid Code"
                ReportName = "FWC00024.rpt"
            Case "Unit Status Code List"
                TableName = "UnitStatusCodeTable"
                ReportTitle = "Unit Status Code List"
                FieldName = "UnitStatus"
                FieldCaption = "Unit Status Code"
                ReportName = "FWC00026.rpt"
            ' Field and caption name the unit code because the custom query filters on
            ' UnitMasterTable.UnitCode, not on a column of the statistics table.
            Case "Unit Statistics Reports"
                TableName = "UnitStatisticsTable"
                FieldName = "UnitCode"
                FieldCaption = "Unit Code"
                ReportTitle = "Unit Statistics Table List"
                ReportName = "FWC00132.rpt"
            Case "Other Code List"
                TableName = "TrackerOtherCodeTable"
                ReportTitle = "Other Code List"
                FieldName = "TrackerOther"
                FieldCaption = "Other Code"

        End Select
    End Sub


    ''' <summary>
    ''' Writes SQLCommand for the current FormName. Named lists get a hand-written query. Every
    ''' other name falls to the generic branch, which builds column and table names from FieldName
    ''' and TableName. Most branches also set ReportFilterText to describe whether the Active filter
    ''' was applied.
    ''' </summary>
    Private Sub BasicTableRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strField As String
        Dim strTable As String
        Dim theCommand As String = VB.Space(0)

        ' Copied here so the generic branch uses the values GetReport stored for this form name.
        strField = FieldName
        strTable = TableName

        Select Case FormName
            Case "Security Master List"
                ' An empty upper bound narrows the range to the single user name held in
                ' FirstCode.
                If LastCode = VB.Space(0) Then LastCode = FirstCode
                ' Four SELECTs, one per permission table, are stacked with UNION ALL. Each carries
                ' a literal Type label so its rows can be told apart. The three non-table branches
                ' supply 0 as ReadOnly so every branch has the same seven columns. The final Order
                ' By sorts the whole union by user, then item.
                theCommand = "SELECT SecurityCodeTable.SecurityID, SecurityCodeTable.Password, " & _
               "SecurityCodeTable.UserName, 'TABLE' as Type, " & _
               "SecurityPermissionTable.SecurityItem, SecurityPermissionTable.Granted, " & _
               "SecurityPermissionTable.ReadOnly FROM SecurityCodeTable INNER JOIN " & _
               "SecurityPermissionTable ON SecurityCodeTable.SecurityID = " & _
               "SecurityPermissionTable.SecurityID " & _
               "Where UserName Between @FirstCode and @LastCode " & _
               "Union All " & _
               "SELECT SecurityCodeTable.SecurityID, SecurityCodeTable.Password, " & _
               "SecurityCodeTable.UserName, 'REPORT' as Type, " & _
               "SecurityReportsTable.SecurityItem, SecurityReportsTable.Granted, " & _
               "0 as ReadOnly  " & _
               " FROM SecurityCodeTable INNER JOIN " & _
               "SecurityReportsTable ON SecurityCodeTable.SecurityID = " & _
               "SecurityReportsTable.SecurityID " & _
               "Where UserName Between @FirstCode and @LastCode " & _
               "Union All " & _
               "SELECT SecurityCodeTable.SecurityID, SecurityCodeTable.Password, " & _
               "SecurityCodeTable.UserName, 'UTILITY' as Type, " & _
               "SecurityUtilitiesTable.SecurityItem, SecurityUtilitiesTable.Granted, " & _
               "0 as ReadOnly " & _
                   "FROM SecurityCodeTable INNER JOIN " & _
               "SecurityUtilitiesTable ON SecurityCodeTable.SecurityID = " & _
               "SecurityUtilitiesTable.SecurityID " & _
               "Where UserName Between @FirstCode and @LastCode " & _
               "Union All " & _
                "SELECT SecurityCodeTable.SecurityID, SecurityCodeTable.Password, " & _
                "SecurityCodeTable.UserName, 'OTHER' as Type, " & _
               "SecurityOtherTable.SecurityItem, SecurityOtherTable.Granted, " & _
               "0 as ReadOnly " & _
               "FROM SecurityCodeTable INNER JOIN " & _
               "SecurityOtherTable ON SecurityCodeTable.SecurityID = " & _
               "SecurityOtherTable.SecurityID  " & _
               "Where UserName Between @FirstCode and @LastCode  Order By UserName, SecurityItem;"
                ' The bounds go in as named parameters rather than quoted literals, and the same
                ' two names serve all four WHERE clauses. This branch applies no Active filter and
                ' leaves ReportFilterText unchanged.
                AddSQLParameter("@FirstCode", FirstCode)
                AddSQLParameter("@LastCode", LastCode)
            Case "PM Group Schedule List"
                theCommand = "SELECT PMGroupScheduleTable.PMGroupScheduleID,  " & _
               "PMGroupScheduleTable.PMGroupID, PMGroupScheduleTable.RepairID, " & _
               "PMGroupScheduleTable.Frequency, PMGroupScheduleTable.TypeSchedule, " & _
               "PMGroupScheduleTable.ServiceLevel, PMGroupScheduleTable.ServiceDays, " & _
               "PMGroupScheduleTable.ServiceHours, PMGroupScheduleTable.ServiceMiles, " & _
               "PMGroupScheduleTable.ServiceFuel, PMGroupScheduleTable.ServiceOther, " & _
               "PMGroupCodeTable.PMGroupCode, RepairCodeTable.RepairCode FROM PMGroupScheduleTable INNER JOIN " & _
               "PMGroupCodeTable ON PMGroupScheduleTable.PMGroupID = PMGroupCodeTable.PMGroupID " & _
               "INNER JOIN RepairCodeTable ON PMGroupScheduleTable.RepairID = " & _
               "RepairCodeTable.RepairID "

                ' The range is tested against the group code from the joined PMGroupCodeTable.
                ' This list has no Active filter and does not touch ReportFilterText.
                theCommand = theCommand & "Where PMGroupCodeTable.PMGroupCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' "
                theCommand = theCommand & "Order By PMGroupCodeTable.PMGroupCode, RepairCodeTable.RepairCode"
            Case "Price Level List"
                theCommand = "Select * From PriceLevelTable "

                ' WHERE is written in both cases, followed by AND only when the Active test comes
                ' first, so the range clause appended next completes the condition either way. The
                ' same pattern repeats in the branches below.
                If ActiveOnly Then
                    theCommand = theCommand & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    theCommand = theCommand & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If

                theCommand = theCommand & " PriceCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' Order By PriceCode;"
            Case "Tax Code List"
                theCommand = "Select * From TaxCodeTable "

                If ActiveOnly Then
                    theCommand = theCommand & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    theCommand = theCommand & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If

                theCommand = theCommand & " TaxCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' Order By TaxCode;"
            Case "Tank Code List"
                theCommand = "SELECT TankCodeTable.TankID, TankCodeTable.TankCode, " & _
               "TankCodeTable.TypeFluidID, " & _
               "TankCodeTable.Active, TankCodeTable.InventoryID, TypeFluidCodeTable.TypeFluidCode, " & _
               "TypeFluidCodeTable.FluidCategory, TypeFluidCodeTable.UnitOfMeasure, " & _
               "InventoryMasterTable.PartID, InventoryMasterTable.LocationID, " & _
               "InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost, " & _
               "LocationCodeTable.LocationCode, PartCodeTable.PartCode, PartCodeTable.Description " & _
               "FROM TankCodeTable INNER JOIN TypeFluidCodeTable ON " & _
               "TankCodeTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN " & _
               "InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID " & _
               "INNER JOIN LocationCodeTable ON " & _
               "InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER " & _
               "JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

                ' Active is qualified with the tank table, so only the tank's own flag decides
                ' which rows are kept.
                If ActiveOnly Then
                    theCommand = theCommand & " WHERE  (TankCodeTable.Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    theCommand = theCommand & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If

                theCommand = theCommand & " TankCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' Order By TankCode;"

            Case "Tire Loctaion Code List"
                theCommand = "Select * From TireLocationTable "

                If ActiveOnly Then
                    theCommand = theCommand & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    theCommand = theCommand & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If

                theCommand = theCommand & " TireLocationCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' Order By TireLocationCode;"
            Case "Type Fluid Code List"
                theCommand = "Select * From TypeFluidCodeTable "

                If ActiveOnly Then
                    theCommand = theCommand & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    theCommand = theCommand & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If

                theCommand = theCommand & " TypeFluidCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' Order By TypeFluidCode;"
            Case "Unit Status Code List"
                theCommand = "SELECT * FROM UnitStatusCodeTable "

                If ActiveOnly Then
                    theCommand = theCommand & " WHERE  (UnitStatusCodeTable.Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    theCommand = theCommand & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If

                theCommand = theCommand & " UnitStatusCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' Order By UnitStatusCode;"
            Case "Unit Statistics Reports"
                theCommand = "SELECT UnitStatisticsTable.UnitStatisticsID, UnitStatisticsTable.UnitID, " & _
               "UnitStatisticsTable.StatDate, UnitStatisticsTable.PartCost, " & _
               "UnitStatisticsTable.OtherCost, UnitStatisticsTable.LaborCost, " & _
               "UnitStatisticsTable.AccountingCost, UnitStatisticsTable.OilCost, " & _
               "UnitStatisticsTable.OilQty, UnitStatisticsTable.FuelCost, " & _
               "UnitStatisticsTable.FuelQty, UnitStatisticsTable.TransmissionCost, " & _
               "UnitStatisticsTable.TransmissionQty, " & _
               "UnitStatisticsTable.DifferentialCost, UnitStatisticsTable.DifferentialQty, " & _
               "UnitStatisticsTable.HydraulicCost, UnitStatisticsTable.HydraulicQty, " & _
               "UnitStatisticsTable.OtherFluidCost, UnitStatisticsTable.OtherFluidQty, " & _
               "UnitStatisticsTable.Miles, UnitStatisticsTable.Hours, UnitStatisticsTable.Other, " & _
               "UnitStatisticsTable.DownMinutes, UnitStatisticsTable.Revenue, " & _
               "UnitMasterTable.UnitCode, UnitMasterTable.Active " & _
               "FROM UnitStatisticsTable INNER JOIN UnitMasterTable ON " & _
               "UnitStatisticsTable.UnitID = UnitMasterTable.UnitID "

                ' Active here comes from UnitMasterTable, so the filter keeps the statistics rows
                ' whose unit is active.
                If ActiveOnly Then
                    theCommand = theCommand & " WHERE  (UnitMasterTable.Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    theCommand = theCommand & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If

                theCommand = theCommand & "UnitCode Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' Order By UnitCode;"

            Case Else ' For all Others
                ' Traced for "Bin Shelf Code List" with ActiveOnly on and bounds A and Z: Select
                ' BinShelfCode AS Code, Active From BinShelfCodeTable WHERE  (Active = 1) AND
                ' BinShelfCode Between 'A' and 'Z' Order By BinShelfCode;. The code column is
                ' aliased to Code, so every table yields the same column name.
                theCommand = "Select " & strField & "Code AS Code, Active From " & strTable

                If ActiveOnly Then
                    theCommand = theCommand & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    theCommand = theCommand & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If

                theCommand = theCommand & strField & "Code Between '" & SqlText(FirstCode) & "' and '" & SqlText(LastCode) & "' Order By " & strField & "Code;"
                
        End Select

        SQLCommand = theCommand
    End Sub


    ''' <summary>
    ''' Puts the upper-cased caption into the report object named FieldCaption in section 3,
    ''' stopping at the first match. If no object has that name, the section is left as it is.
    ''' </summary>
    Private Sub BasicTableRpts_FormatSections() Handles Me.FormatSections
        Dim theSection As CRAXDRT.Section
        Dim theObject As Object
        Dim TheText As String = VB.Space(0)

        theSection = crReport.Sections.Item(3)
        For Each theObject In theSection.ReportObjects
            Select Case theObject.Name
                Case "FieldCaption"
                    theObject.SetText(FieldCaption.ToUpper)
                    Exit For
            End Select
        Next theObject

    End Sub
End Class
