''' <summary>
''' Supplies the settings, query and caption for a family of simple code-list reports, all chosen by
''' the inherited FormName. The GetReport handler maps each form name (two accepted spellings per
''' report) to a table, title, report file, key field name and caption, and keeps the last two in
''' private fields. The GetSQLCommand handler then builds the SELECT text, and the FormatSections
''' handler writes the caption into the loaded report. Forms that need joins or extra columns get a
''' hand-written query, and the rest share one generic query built from the field name and table
''' name. GetReport must run for the current FormName before the other two handlers, because they
''' read the values it stores.
''' </summary>
Public Class clsBasicTableRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' Caption text for the key column, stored by GetReport and written into the report by
    ''' FormatSections in upper case.
    ''' </summary>
    Dim strFieldCaption As String
    ''' <summary>
    ''' Column stem such as "Reason". The generic query appends "Code" to it, so "Reason" becomes
    ''' ReasonCode.
    ''' </summary>
    Dim strFieldName As String
    ''' <summary>
    ''' Private wrapper over strFieldCaption, so only this class sets or reads the caption.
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
    ''' Private wrapper over strFieldName. GetSQLCommand reads it through this property because that
    ''' method declares a local variable with the same name as the field.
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
    ''' Both backing fields start as empty strings, so a read before GetReport runs returns ""
    ''' rather than Nothing.
    ''' </summary>
    Public Sub New()
        strFieldCaption = Space(0)
        strFieldName = Space(0)
    End Sub
    Private Sub BasicTableRpts_GetReport() Handles MyBase.GetReport
        ' The default report file is assigned before the Select, so every call starts from it.
        ' Only the cases that assign ReportName replace it, for example Tax Code gets
        ' FW000014.rpt.
        ReportName = "FW000001.rpt"
        ' Each case accepts two form names, a List and a Table variant. The labels must match the
        ' ones in GetSQLCommand character for character, or that method falls through to its
        ' generic query.
        Select Case FormName
            Case "Assembly Code List", "Assembly Code Table"
                TableName = "AssemblyCodeTable"
                ReportTitle = "Assembly Code List"
                FieldName = "Assembly"
                FieldCaption = "Assembly Code"
            Case "Bin Shelf Code List", "Bin Shelf Code Table"
                TableName = "BinShelfCodeTable"
                ReportTitle = "Bin Shelf Code List"
                FieldName = "BinShelf"
                FieldCaption = "Bin Shelf Code"
            Case "Category Code List", "Category Code Table"
                TableName = "CategoryCodeTable"
                ReportTitle = "Category Code List"
                FieldName = "Category"
                FieldCaption = "Category Code"
            Case "Class Code List", "Class Code Table"
                TableName = "ClassCodeTable"
                ReportTitle = "Class Code List"
                FieldName = "Class"
                FieldCaption = "Class Code"
            Case "Component Code List", "Component Code Table"
                TableName = "ComponentCodeTable"
                ReportTitle = "Component Code List"
                FieldName = "Component"
                FieldCaption = "Component Code"
            Case "Contract Code List", "Contract Code Table"
                TableName = "ContractCodeTable"
                ReportTitle = "Contract Code List"
                FieldName = "Contract"
                FieldCaption = "Contract Code"
                ReportName = "FW000333.rpt"
            Case "Hose Code List", "Hose Code Table"
                TableName = "HoseCodeTable"
                ReportTitle = "Hose Code List"
                FieldName = "Hose"
                FieldCaption = "Hose Code"
                ReportName = "FW000334.rpt"
            Case "Cost Code List", "Cost Code Table"
                TableName = "CostCodeTable"
                ReportTitle = "Cost Code List"
                FieldName = "Cost"
                FieldCaption = "Cost Code"
            Case "Department Code List", "Department Code Table"
                TableName = "DepartmentCodeTable"
                ReportTitle = "Department Code List"
                FieldName = "Department"
                FieldCaption = "Department Code"
            ' The form names here end in Reports and Table rather than List. FieldName "Master"
            ' makes the generic query use MasterCode.
            Case "Inventory Master Reports", "Inventory Master Table"
                TableName = "InventoryMasterTable"
                ReportTitle = "Inventory Master Code List"
                FieldName = "Master"
                FieldCaption = "Master Code"
            ' The table name and field stem both say LicenseType while the caption says License
            ' Code. The generic query therefore reads LicenseTypeCode from LicenseTypeCodeTable.
            Case "License Code List", "License Code Table"
                TableName = "LicenseTypeCodeTable"
                ReportTitle = "License Type Code List"
                FieldName = "LicenseType"
                FieldCaption = "License Code"
            Case "Manufacturer Code List", "Manufacturer Code Table"
                TableName = "ManufacturerCodeTable"
                ReportTitle = "Manufacturer Type Code List"
                FieldName = "Manufacturer"
                FieldCaption = "Manufacturer Code"
            Case "Model Code List", "Model Code Table"
                TableName = "ModelCodeTable"
                ReportTitle = "Model Code List"
                FieldName = "Model"
                FieldCaption = "Model Code"
            Case "Customer Code List", "Customer Code Table"
                TableName = "CustomerCodeTable"
                ReportTitle = "Customer Code List"
                FieldName = "Customer"
                FieldCaption = "Customer Code"
            Case "PM Group Code List", "PM Group Code Table"
                TableName = "PMGroupCodeTable"
                ReportTitle = "PM Group Code List"
                FieldName = "PMGroup"
                FieldCaption = "PM Group Code"
            ' GetSQLCommand has its own query for this form, so the PMGroup field name and caption
            ' only shape the column heading. The report file is switched to FW000030.rpt.
            Case "PM Group Schedule List", "PM Group Schedule Table"
                TableName = "PMGroupScheduleTable"
                ReportTitle = "PM Group Schedule List"
                FieldName = "PMGroup"
                FieldCaption = "PM Group Code"
                ReportName = "FW000030.rpt"
            Case "Price Level Table", "Price Level List"
                TableName = "PriceLevelTable"
                ReportTitle = "Price Level List"
                FieldName = "Price"
                FieldCaption = "Price Code"
                ReportName = "FW000103.rpt"
            Case "Reason Code List", "Reason Code Table"
                TableName = "ReasonCodeTable"
                ReportTitle = "Reason Code List"
                FieldName = "Reason"
                FieldCaption = "Reason Code"
            ' The table, field and caption use Security, not SecurityMaster, and GetSQLCommand
            ' builds a parameterised permission query for this form.
            Case "Security Master Table", "Security Master List"
                TableName = "SecurityCodeTable"
                ReportTitle = "Security Code List"
                FieldName = "Security"
                FieldCaption = "Security Code"
                ReportName = "FW000091.rpt"
            Case "Tax Code List", "Tax Code Table"
                TableName = "TaxCodeTable"
                ReportTitle = "Tax Code List"
                FieldName = "Tax"
                FieldCaption = "Tax Code"
                ReportName = "FW000014.rpt"
            Case "Tank Code List", "Tank Code Table"
                TableName = "TankCodeTable"
                ReportTitle = "Tank Code List"
                FieldName = "Tank"
                FieldCaption = "Tank Code"
                ReportName = "FW000025.rpt"
            Case "Terms Code List", "Terms Code Table"
                TableName = "TermsCodeTable"
                ReportTitle = "Terms Code List"
                FieldName = "Terms"
                FieldCaption = "Terms Code"
            Case "Tire Definition Code List", "Tire Definition Code Table"
                TableName = "TireDefinitionCodeTable"
                ReportTitle = "Tire Definition Code List"
                FieldName = "TireDefinition"
                FieldCaption = "Tire Definition Code"
            ' The List label is spelled "Loctaion". The same spelling appears in GetSQLCommand, so
            ' both methods pick this case for that form name.
            Case "Tire Loctaion Code List", "Tire Location Code Table"
                TableName = "TireLocationTable"
                ReportTitle = "Tire Location Code List"
                FieldName = "TireLocation"
                FieldCaption = "Tire Location Code"
                ReportName = "FW000133.rpt"
            Case "Tire Manufacturer Code List", "Tire Manufacturer Code Table"
                TableName = "TireManufacturerCodeTable"
                ReportTitle = "Tire Manufacturer Code List"
                FieldName = "TireManufacturer"
                FieldCaption = "Tire Manufacturer Code"
            Case "Type Fluid Code List", "Type Fluid Code Table"
                TableName = "TypeFluidCodeTable"
                ReportTitle = "Type Fluid Code List"
                FieldName = "TypeFluid"
                FieldCaption = "Type Fluid Code"
                ReportName = "FW000024.rpt"
            Case "Unit Status Code List", "Unit Status Code Table"
                TableName = "UnitStatusCodeTable"
                ReportTitle = "Unit Status Code List"
                FieldName = "UnitStatus"
                FieldCaption = "Unit Status Code"
                ReportName = "FW000026.rpt"
            ' ReportTitle is set after the field values here, but order inside a case does not
            ' matter because nothing in it is read until later.
            Case "Unit Statistics Reports", "Unit Statistics Table"
                TableName = "UnitStatisticsTable"
                FieldName = "UnitCode"
                FieldCaption = "Unit Code"
                ReportTitle = "Unit Statistics Table List"
                ReportName = "FW000132.rpt"
            ' The table and field stem carry a Tracker prefix, so the generic query reads
            ' TrackerOtherCode from TrackerOtherCodeTable.
            Case "Other Code List", "Other Code Table"
                TableName = "TrackerOtherCodeTable"
                ReportTitle = "Other Code List"
                FieldName = "TrackerOther"
                FieldCaption = "Other Code"
        End Select
    End Sub
    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal. For example, A'B
    ''' becomes A''B, which the server reads back as A'B.
    ''' </summary>
    Private Function SQLText(ByVal strValue As String) As String
        SQLText = Replace(strValue, "'", "''")
    End Function
    ''' <summary>
    ''' Builds the query for the current FormName and stores it in SQLCommand. Most branches also
    ''' set ReportFilterText to ACTIVE ONLY or NO FILTER to match the ActiveOnly choice.
    ''' </summary>
    Private Sub BasicTableRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        Dim strFieldName As String
        Dim strTableName As String
        Dim strSQL As String = Space(0)

        ' Copies of the values GetReport stored. The local strFieldName shadows the class field,
        ' and only the Case Else branch uses these copies.
        strFieldName = FieldName
        strTableName = TableName

        Select Case FormName
            Case "Security Master Table", "Security Master List"
                ' An empty upper bound narrows the range to the single user name in FirstCode.
                If LastCode = Space(0) Then LastCode = FirstCode
                ' The four UNION ALL branches tag each permission row as TABLE, REPORT, UTILITY or
                ' OTHER. Only the TABLE branch carries a real ReadOnly value; the other branches
                ' return 0. Each branch takes the user name range. ORDER BY sorts the combined rows
                ' by user name and then item.
                ' ActiveOnly is not applied here, and ReportFilterText is not set.
                strSQL = "SELECT SecurityCodeTable.SecurityID, SecurityCodeTable.Password, SecurityCodeTable.UserName, 'TABLE' as Type, SecurityPermissionTable.SecurityItem, SecurityPermissionTable.Granted, SecurityPermissionTable.ReadOnly FROM SecurityCodeTable INNER JOIN SecurityPermissionTable ON SecurityCodeTable.SecurityID = SecurityPermissionTable.SecurityID Where UserName Between @FirstCode and @LastCode Union All " & "SELECT SecurityCodeTable.SecurityID, SecurityCodeTable.Password, SecurityCodeTable.UserName, 'REPORT' as Type, SecurityReportsTable.SecurityItem, SecurityReportsTable.Granted, 0 as ReadOnly   " & "FROM SecurityCodeTable INNER JOIN SecurityReportsTable ON SecurityCodeTable.SecurityID = SecurityReportsTable.SecurityID Where UserName Between @FirstCode and @LastCode Union All " & "SELECT SecurityCodeTable.SecurityID, SecurityCodeTable.Password, SecurityCodeTable.UserName, 'UTILITY' as Type, SecurityUtilitiesTable.SecurityItem, SecurityUtilitiesTable.Granted, 0 as ReadOnly FROM SecurityCodeTable INNER JOIN SecurityUtilitiesTable ON SecurityCodeTable.SecurityID = SecurityUtilitiesTable.SecurityID Where UserName Between @FirstCode and @LastCode Union All " & "SELECT SecurityCodeTable.SecurityID, SecurityCodeTable.Password, SecurityCodeTable.UserName, 'OTHER' as Type, SecurityOtherTable.SecurityItem, SecurityOtherTable.Granted, 0 as ReadOnly FROM SecurityCodeTable INNER JOIN SecurityOtherTable ON SecurityCodeTable.SecurityID = SecurityOtherTable.SecurityID " & " Where UserName Between @FirstCode and @LastCode  Order By UserName, SecurityItem;"
                ' One named parameter serves all four occurrences of @FirstCode in the statement,
                ' and the same holds for @LastCode. These values are bound instead of being pasted
                ' into the text.
                SQLParameters.Add(New SqlClient.SqlParameter("@FirstCode", FirstCode))
                SQLParameters.Add(New SqlClient.SqlParameter("@LastCode", LastCode))
            ' This branch ignores ActiveOnly and leaves ReportFilterText as it was. The two inner
            ' joins drop schedule rows whose group or repair code has no matching row.
            Case "PM Group Schedule List", "PM Group Schedule Table"
                strSQL = "SELECT PMGroupScheduleTable.PMGroupScheduleID, " & " PMGroupScheduleTable.PMGroupID, PMGroupScheduleTable.RepairID, PMGroupScheduleTable.Frequency, PMGroupScheduleTable.TypeSchedule, PMGroupScheduleTable.ServiceLevel, PMGroupScheduleTable.ServiceDays, PMGroupScheduleTable.ServiceHours, PMGroupScheduleTable.ServiceMiles, PMGroupScheduleTable.ServiceFuel, PMGroupScheduleTable.ServiceOther, " & "PMGroupCodeTable.PMGroupCode, RepairCodeTable.RepairCode FROM PMGroupScheduleTable INNER JOIN PMGroupCodeTable ON PMGroupScheduleTable.PMGroupID = PMGroupCodeTable.PMGroupID INNER JOIN RepairCodeTable ON PMGroupScheduleTable.RepairID = RepairCodeTable.RepairID "
                ' The range filters on the group code from the joined table, with both bounds
                ' escaped through SQLText.
                strSQL = strSQL & "Where PMGroupCodeTable.PMGroupCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' "
                strSQL = strSQL & "Order By PMGroupCodeTable.PMGroupCode, RepairCodeTable.RepairCode"
            ' Each branch that honours ActiveOnly opens the WHERE clause with either "(Active = 1)
            ' AND" or nothing. The range condition appended afterwards always completes the
            ' clause, so the text stays valid either way.
            Case "Price Level List", "Price Level Table"
                strSQL = "Select * From PriceLevelTable "
                If ActiveOnly Then
                    strSQL = strSQL & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & " PriceCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By PriceCode;"

            Case "Tax Code List", "Tax Code Table"
                strSQL = "Select * From TaxCodeTable "
                If ActiveOnly Then
                    strSQL = strSQL & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & " TaxCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By TaxCode;"

            Case "Tank Code List", "Tank Code Table"
                ' The four inner joins keep only tanks that have a fluid type, an inventory row, a
                ' location and a part.
                strSQL = "SELECT TankCodeTable.TankID, TankCodeTable.TankCode, TankCodeTable.TypeFluidID, TankCodeTable.Active, TankCodeTable.InventoryID, TypeFluidCodeTable.TypeFluidCode, TypeFluidCodeTable.FluidCategory, TypeFluidCodeTable.UnitOfMeasure, InventoryMasterTable.PartID, InventoryMasterTable.LocationID, InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost, LocationCodeTable.LocationCode, PartCodeTable.PartCode, PartCodeTable.Description " & _
                        "FROM TankCodeTable INNER JOIN TypeFluidCodeTable ON TankCodeTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID INNER JOIN InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

                If ActiveOnly Then
                    ' Active is qualified with TankCodeTable so the filter checks the tank's own
                    ' flag rather than a column of a joined table.
                    strSQL = strSQL & " WHERE  (TankCodeTable.Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & " TankCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By TankCode;"

            ' Matches the "Loctaion" spelling used in GetReport.
            Case "Tire Loctaion Code List", "Tire Location Code Table"
                strSQL = "Select * From TireLocationTable "
                If ActiveOnly Then
                    strSQL = strSQL & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & " TireLocationCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By TireLocationCode;"

            Case "Type Fluid Code List", "Type Fluid Code Table"
                strSQL = "Select * From TypeFluidCodeTable "
                If ActiveOnly Then
                    strSQL = strSQL & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & " TypeFluidCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By TypeFluidCode;"

            Case "Contract Code List", "Contract Code Table"
                strSQL = "Select * From ContractCodeTable "
                If ActiveOnly Then
                    strSQL = strSQL & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & " ContractCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By ContractCode;"

            Case "Hose Code List", "Hose Code Table"
                ' Hoses are selected and sorted by the code of the tank they belong to. ActiveOnly
                ' is not applied and ReportFilterText is not set.
                strSQL = "Select HoseCodeTable.SystemID, HoseCodeTable.HoseNo, HoseCodeTable.TankID, TankCodeTable.TankCode From HoseCodeTable Inner Join TankCodeTable On HoseCodeTable.TankID = TankCodeTable.TankID "
                strSQL = strSQL & " WHERE TankCodeTable.TankCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By TankCodeTable.TankCode;"

            Case "Unit Status Code List", "Unit Status Code Table"
                strSQL = "SELECT * FROM UnitStatusCodeTable "
                If ActiveOnly Then
                    strSQL = strSQL & " WHERE  (UnitStatusCodeTable.Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & " UnitStatusCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By UnitStatusCode" & ";"
            Case "Unit Statistics Reports", "Unit Statistics Table"
                ' Joins each statistics row to its unit so the range and sort can use UnitCode.
                strSQL = "SELECT UnitStatisticsTable.UnitStatisticsID, UnitStatisticsTable.UnitID, UnitStatisticsTable.StatDate, " & _
                         "UnitStatisticsTable.PartCost, UnitStatisticsTable.OtherCost, UnitStatisticsTable.LaborCost, " & _
                         "UnitStatisticsTable.AccountingCost, UnitStatisticsTable.OilCost, UnitStatisticsTable.OilQty, " & _
                         "UnitStatisticsTable.FuelCost, UnitStatisticsTable.FuelQty, UnitStatisticsTable.TransmissionCost, " & _
                         "UnitStatisticsTable.TransmissionQty, UnitStatisticsTable.DifferentialCost, UnitStatisticsTable.DifferentialQty, " & _
                         "UnitStatisticsTable.HydraulicCost, UnitStatisticsTable.HydraulicQty, UnitStatisticsTable.OtherFluidCost, " & _
                         "UnitStatisticsTable.OtherFluidQty, UnitStatisticsTable.Miles, UnitStatisticsTable.Hours, " & _
                         "UnitStatisticsTable.Other, UnitStatisticsTable.DownMinutes, UnitStatisticsTable.Revenue, " & _
                         "UnitMasterTable.UnitCode, UnitMasterTable.Active " & _
                         "FROM UnitStatisticsTable INNER JOIN UnitMasterTable ON UnitStatisticsTable.UnitID = UnitMasterTable.UnitID "
                ' The active test uses the unit's flag from UnitMasterTable, so ActiveOnly keeps
                ' all statistics for active units and drops those for inactive ones.
                If ActiveOnly Then
                    strSQL = strSQL & " WHERE  (UnitMasterTable.Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & "UnitCode Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By UnitCode;"

            ' Generic query for the remaining forms. With FieldName "Reason", TableName
            ' "ReasonCodeTable", ActiveOnly true and codes A to M, it yields: Select ReasonCode AS
            ' Code, Active From ReasonCodeTable WHERE  (Active = 1) AND ReasonCode Between 'A' and
            ' 'M' Order By ReasonCode;
            Case Else
                ' The key column is renamed Code, so one report layout can show any table's key.
                strSQL = "Select " & strFieldName & "Code AS Code, Active From " & strTableName
                If ActiveOnly Then
                    strSQL = strSQL & " WHERE  (Active = 1) AND "
                    ReportFilterText = "ACTIVE ONLY"
                Else
                    strSQL = strSQL & " WHERE  "
                    ReportFilterText = "NO FILTER"
                End If
                strSQL = strSQL & strFieldName & "Code Between '" & SQLText(FirstCode) & "' and '" & SQLText(LastCode) & "' Order By " & strFieldName & "Code;"
        End Select
        ' Only this assignment publishes the query. For a form name that matches no case, it
        ' carries the generic text built from whatever FieldName and TableName hold at that point.
        SQLCommand = strSQL
    End Sub
    ''' <summary>
    ''' Writes the key caption into the loaded report, for example "Bin Shelf Code" becomes BIN
    ''' SHELF CODE.
    ''' </summary>
    Private Sub BasicTableRpts_FormatSections() Handles MyBase.FormatSections
        Dim objSection As CRAXDRT.Section
        Dim objReportObject As Object
        ' Only the section at index 3 is searched. A FieldCaption object in any other section is
        ' left unchanged.
        objSection = crReport.Sections.Item(3)
        ' The report objects are typed as Object, so Name and SetText are resolved at run time.
        For Each objReportObject In objSection.ReportObjects
            Select Case objReportObject.Name
                Case "FieldCaption"
                    objReportObject.SetText(FieldCaption.ToUpper)
                    ' Stops at the first object named FieldCaption. If no object has that name,
                    ' the loop ends without changing anything.
                    Exit For
            End Select
        Next
    End Sub

End Class
