' Builds the SQL text and the in-memory table schema for listing, searching and stepping through
' vehicle units, and defines how their rows appear in a Windows Forms DataGrid. InitializeClass
' registers the filter, sort and search names, and CreateSelectCommand later tests strTypeSearch
' and strFilter against those same literal strings. The select and look methods each place one
' statement in cmdSQLSelect.CommandText, so whichever method ran last decides the query.
' GetCurrentRow copies the key fields of drCurrentRow into the public fld variables, or resets
' them to the constructor defaults when there is no usable row.
Imports System.Windows.Forms

Public Class clsUnitMasterTable
    Inherits clsTableStandard

    '====================================================================================================
    '--Sort Orders for this table
    '====================================================================================================
    Public Const sortUnitID As String = "UNIT ID"

    '====================================================================================================
    '--Local Data variables that match database fields, not column names
    '====================================================================================================
    Public fldIntUnitID As Integer
    ''' <summary>
    ''' Holds the UnitCode of the current row, or an empty string when no row is loaded.
    ''' </summary>
    Public fldStrUnitCode As String
    ''' <summary>
    ''' Defaults to True, both here and when GetCurrentRow finds no usable row, so an empty record
    ''' counts as active.
    ''' </summary>
    Public fldB_Active As Boolean

    ''' <summary>
    ''' Sets the same defaults that GetCurrentRow applies to an empty row, so a fresh object and a
    ''' cleared one look alike.
    ''' </summary>
    Public Sub New()
        MyBase.New()


        fldIntUnitID = 0
        ' Space(0) returns a zero-length string, used here in place of Nothing.
        fldStrUnitCode = Space(0)
        fldB_Active = True

    End Sub


    '====================================================================================================
    '--Place the column names into the data table.
    '====================================================================================================
    Protected Overrides Sub CreateTable()

        ' GetCurrentRow reads these column names by name (UnitID, UnitCode, Active), so renaming
        ' any of them would break that method.
        With dtMaster.Columns
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("UnitCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("CompanyOwned", Type.GetType("System.Boolean"))
            .Add("VINNumber", Type.GetType("System.String"))
            .Add("UnitStatusID", Type.GetType("System.Int32"))
            .Add("ModelID", Type.GetType("System.Int32"))
            .Add("ModelYear", Type.GetType("System.String"))
            .Add("ManufacturerID", Type.GetType("System.Int32"))
            .Add("ClassID", Type.GetType("System.Int32"))
            .Add("DepartmentID", Type.GetType("System.Int32"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("PMGroupID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("TaxID", Type.GetType("System.Int32"))
            .Add("OnOffRoadUse", Type.GetType("System.String"))
            .Add("FuelCard", Type.GetType("System.String"))
            .Add("FuelTaxReport", Type.GetType("System.Boolean"))
            .Add("CustomerID", Type.GetType("System.Int32"))
        End With ' dtMaster.Columns

        ' The name must match tsDetail.MappingName in SetDataGrid, because a DataGrid applies a
        ' table style only to a table whose name matches the style's MappingName.
        dtMaster.TableName = "UnitMasterTable"
        ' DataTableCollection.Add throws if dtMaster already belongs to a DataSet, so this must
        ' run only once for a given dtMaster.
        dsMaster1.Tables.Add(dtMaster)


    End Sub
    ''' <summary>
    ''' Returns the shared SELECT with no WHERE clause. TOP intMaxRecords caps the row count. Every
    ''' lookup table is joined with INNER JOIN, so a unit with no matching row in any one of them,
    ''' such as a CustomerID absent from CustomerCodeTable, is left out. The text ends in a space so
    ''' callers can append a WHERE clause directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString() & " " & _
               "SystemControlTable.SystemCode, UnitMasterTable.UnitID, UnitMasterTable.UnitCode, " & _
                 "UnitMasterTable.Active, UnitMasterTable.CompanyOwned, " & _
                 "UnitMasterTable.VINNumber, UnitMasterTable.ModelYear, " & _
                 "UnitMasterTable.OnOffRoadUse, UnitMasterTable.FuelCard, " & _
                 "UnitMasterTable.FuelTaxReport, UnitMasterTable.PrimaryMeter, " & _
               "UnitStatusCodeTable.UnitStatusCode, UnitStatusCodeTable.ActivePMs, " & _
               "ModelCodeTable.ModelCode, " & _
               "ManufacturerCodeTable.ManufacturerCode, " & _
               "DepartmentCodeTable.DepartmentCode, " & _
               "EmployeeMasterTable.EmployeeCode, " & _
               "LocationCodeTable.LocationCode, " & _
               "ClassCodeTable.ClassCode, " & _
               "PMGroupCodeTable.PMGroupCode, " & _
               "CustomerCodeTable.CustomerCode, " & _
               "TaxCodeTable.TaxCode, TypeFluidCodeTable.TypeFluidCode " & _
               "FROM UnitMasterTable " & _
                  "INNER JOIN SystemControlTable ON " & _
                    "UnitMasterTable.SystemID = SystemControlTable.SystemID  " & _
                  "INNER JOIN UnitStatusCodeTable ON " & _
                    "UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID  " & _
                  "INNER JOIN ModelCodeTable ON " & _
                    "UnitMasterTable.ModelID = ModelCodeTable.ModelID " & _
                  "INNER JOIN ManufacturerCodeTable ON " & _
                    "UnitMasterTable.ManufacturerID = ManufacturerCodeTable.ManufacturerID " & _
                  "INNER JOIN DepartmentCodeTable ON " & _
                    "UnitMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID  " & _
                  "INNER JOIN LocationCodeTable ON " & _
                    "UnitMasterTable.LocationID = LocationCodeTable.LocationID " & _
                  "INNER JOIN ClassCodeTable ON " & _
                    "UnitMasterTable.ClassID = ClassCodeTable.ClassID " & _
                  "INNER JOIN PMGroupCodeTable ON " & _
                    "UnitMasterTable.PMGroupID = PMGroupCodeTable.PMGroupID " & _
                  "INNER JOIN EmployeeMasterTable ON " & _
                   "UnitMasterTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
                  "INNER JOIN TaxCodeTable ON " & _
                    "UnitMasterTable.TaxID = TaxCodeTable.TaxID " & _
                  "INNER JOIN TypeFluidCodeTable ON " & _
                    "UnitMasterTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " & _
                  "INNER JOIN CustomerCodeTable ON " & _
                    "UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID "

    End Function
    '====================================================================================================
    '--Set the select criteria based upon the class variable settings.
    '====================================================================================================
    Protected Overrides Sub CreateSelectCommand()

        Dim strWhere As String
        Dim strOrderField As String
        strWhere = Space(0)
        strOrderField = Space(0)

        ' The order is fixed to UnitCode, which is consistent with sortUnitID being the only sort
        ' order registered in InitializeClass.
        strOrderField = "UnitMasterTable.UnitCode"

        '--Select all the fields from the master files or files that are joined
        '--to the master files or some combination for use in filtering and sorting

        '-----------------------------------------------------------------------
        '--Create the search condition based on the class variables.
        '--Note that the string literals and field criteria must match the database
        '-----------------------------------------------------------------------
        Select Case strTypeSearch
            ' Matches codes at or after the criteria in the database's string order, and the ORDER
            ' BY puts the closest code first. For example, criteria "T1" returns T1, T10, T2 and
            ' so on, but not S9. An empty criteria matches every code.
            Case "FIND FIRST"
                ' Doubling each single quote keeps the criteria inside the SQL literal, so O'Neil
                ' is sent as 'O''Neil'.
                strWhere = " Where UnitMasterTable.UnitCode  >= '" & _
                            Replace(strCriteria, "'", "''") & "' "
            ' Wraps the criteria in % on both sides, so "10" matches T10, 100A and X-10-B anywhere
            ' in the code.
            Case "CONTAINS"
                strWhere = " Where UnitMasterTable.UnitCode Like '%" & _
                            Replace(strCriteria, "'", "''") & "%' "
            ' Every other value, including "EXACT" from colSearches, falls through to an equality
            ' match on UnitCode.
            Case Else '--Exact Search
                strWhere = " Where UnitMasterTable.UnitCode = '" & _
                            Replace(strCriteria, "'", "''") & "' "
        End Select

        '--Add the filter
        If strFilter = "ACTIVE" Then
            ' Only the exact string "ACTIVE" adds this condition. "NO FILTER" and any other value
            ' return active and inactive units alike. The clause starts with AND because the
            ' Select Case above always produces a WHERE.
            strWhere = strWhere & " AND UnitMasterTable.Active = 1 "
        End If

        ' For a CONTAINS search on "10" with the ACTIVE filter, this produces the basic select,
        ' then Where UnitCode Like '%10%' AND Active = 1, then Order By UnitMasterTable.UnitCode;.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
                                   strWhere & " Order By " & _
                                   strOrderField & ";"


    End Sub
    '====================================================================================================
    '--Set the select criteria based upon the class variable settings.
    '====================================================================================================
    Protected Overrides Sub CreateLookForward()

        ' Finds the nearest active unit after the criteria code: a strict > comparison with
        ' ascending order and TOP 1 returns the smallest greater code. From T10 it returns T11 if
        ' T11 exists and is active. If no active code sorts after the criteria, no row comes back.
        cmdSQLSelect.CommandText = "Select Top 1 " & _
                                      "UnitMasterTable.UnitID, " & _
                                      "UnitMasterTable.UnitCode, " & _
                                      "UnitMasterTable.Active " & _
                                   "From UnitMasterTable  " & _
                                   "Where UnitMasterTable.UnitCode > '" & Replace(strCriteria, "'", "''") & "'" & _
                                   "  AND UnitMasterTable.Active = " & " 1 " & _
                                   " Order By UnitMasterTable.UnitCode;"

    End Sub
    ''' <summary>
    ''' Mirror of CreateLookForward: a strict &lt; comparison with DESC order makes TOP 1 the
    ''' largest active code below the criteria. From T10, for example, it returns T09 rather than
    ''' A01.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()

        cmdSQLSelect.CommandText = "Select Top 1 " & _
                                      "UnitMasterTable.UnitID, " & _
                                      "UnitMasterTable.UnitCode, " & _
                                      "UnitMasterTable.Active " & _
                                   "From UnitMasterTable  " & _
                                   "Where UnitMasterTable.UnitCode < '" & Replace(strCriteria, "'", "''") & "'" & _
                                   "  AND UnitMasterTable.Active = " & " 1 " & _
                                   " Order By UnitMasterTable.UnitCode DESC;"

    End Sub

    ''' <summary>
    ''' Uses &gt;= instead of &gt;, so an active unit whose code equals the criteria is returned
    ''' itself. Otherwise the next active code in sort order is returned.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()

        cmdSQLSelect.CommandText = "Select Top 1 " & _
                                      "UnitMasterTable.UnitID, " & _
                                      "UnitMasterTable.UnitCode, " & _
                                      "UnitMasterTable.Active " & _
                                   "From UnitMasterTable  " & _
                                   "Where UnitMasterTable.UnitCode  >= '" & Replace(strCriteria, "'", "''") & "'" & _
                                   "  AND UnitMasterTable.Active = " & " 1 " & _
                                   " Order By UnitMasterTable.UnitCode;"

    End Sub
    ''' <summary>
    ''' Looks up one unit by its numeric key, for both active and inactive units.
    ''' </summary>
    Protected Overrides Sub CreateLookID()

        Dim intLocalID As Integer
        intLocalID = 0

        ' Criteria that are not numeric leave the ID at 0, so the query searches for UnitID = 0.
        If IsNumeric(strCriteria) Then
            ' CType rounds a decimal string instead of rejecting it ("12.6" becomes 13). A numeric
            ' string beyond the Integer range, such as "99999999999", passes IsNumeric but throws
            ' OverflowException here.
            intLocalID = CType(strCriteria, Integer)
        End If

        ' The ID is put into the SQL as a converted Integer, so no quote escaping is needed.
        ' Unlike the other look methods, this query does not filter on Active.
        cmdSQLSelect.CommandText = "Select Top 1 " & _
                                      "UnitMasterTable.UnitID, " & _
                                      "UnitMasterTable.UnitCode, " & _
                                      "UnitMasterTable.Active " & _
                                   "From UnitMasterTable  " & _
                                   "Where UnitID  = " & intLocalID.ToString() & _
                                   "  Order By UnitID;"


    End Sub


    '====================================================================================================
    '--Initialize the current row from the class variables
    '====================================================================================================
    Protected Overrides Sub GetCurrentRow()

        ' Treats the row as empty in three cases: there is no row at all, the row was never added
        ' to a table or was removed (Detached), or the column at index 1 is DBNull.
        Dim bNullRow As Boolean
        bNullRow = False

        If IsNothing(drCurrentRow) Then
            bNullRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bNullRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            bNullRow = True
        End If

        If Not bNullRow Then

            ' Item returns Object, and these assignments rely on implicit conversion. A DBNull in
            ' UnitID or Active would raise InvalidCastException, because only column index 1 is
            ' checked above.
            fldIntUnitID = drCurrentRow.Item("UnitID")
            fldStrUnitCode = drCurrentRow.Item("UnitCode")
            fldB_Active = drCurrentRow.Item("Active")

        Else
            ' Resets the fields to the same defaults as the constructor.
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldB_Active = True
        End If
    End Sub

    '====================================================================================================
    '   Set properties and items that are specific to this class
    '====================================================================================================
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Names the primary-key column. SetDataGrid reads this value into strPK.
            Return "UnitID"
        End Get
    End Property

    '====================================================================================================
    '--Initialize the class
    '====================================================================================================
    Public Overrides Sub InitializeClass()

        ' The filter and search strings added below must match the literals tested in
        ' CreateSelectCommand exactly. A changed spelling there would silently fall to the
        ' exact-match search or to no filter.
        TableName = "UnitMasterTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        ' Starts unfiltered, with a FIND FIRST search, so the first listing shows every unit from
        ' the start of the code order.
        Filter = "NO FILTER"

        With colSortOrders
            .Add(sortUnitID)
        End With
        SortOrder = sortUnitID

        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        ' Runs after the collections and defaults are set.
        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Lays out the grid as read-only columns, shown in the order the column styles are added
    ''' below. Column widths are in pixels.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

        Dim TextCol As System.Windows.Forms.DataGridTextBoxColumn
        Dim BoolCol As System.Windows.Forms.DataGridBoolColumn
        Dim tsDetail As New DataGridTableStyle

        Dim strPK As String '--Name of the field for the primary key
        strPK = FieldName
        ' If the grid already has a table style, that style is reused and its columns are rebuilt.
        ' Otherwise the new one declared above is used.
        If dg.TableStyles.Count > 0 Then
            ' Reusing the grid's first style and clearing its columns lets this method run again
            ' without duplicating columns.
            tsDetail = dg.TableStyles.Item(0)
            tsDetail.GridColumnStyles.Clear()
        End If

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            ' An empty Format and no FormatInfo leave the value in its default text form.
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .Width = 108
        End With
        ' The UnitStatusCode, ManufacturerCode, ModelCode and other code columns styled below come
        ' from the joined lookup tables in GetBasicSelectCommand, not from the UnitMasterTable
        ' columns listed in CreateTable.
        tsDetail.GridColumnStyles.Add(TextCol)

        BoolCol = New DataGridBoolColumn
        With BoolCol
            ' Centers the check box within its cell.
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsDetail.GridColumnStyles.Add(BoolCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitStatusCode"
            .HeaderText = "Status Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)
        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VINNumber"
            .HeaderText = "VIN Number"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)
        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ManufacturerCode"
            .HeaderText = "Manufacturer"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ModelCode"
            .HeaderText = "Model"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ModelYear"
            .HeaderText = "Year"
            .ReadOnly = True
            .Width = 80
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ClassCode"
            .HeaderText = "Class"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)


        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "DepartmentCode"
            .HeaderText = "Department"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        BoolCol = New DataGridBoolColumn
        With BoolCol
            .Alignment = HorizontalAlignment.Center
            ' Maps to the CompanyOwned flag, one of the three Boolean columns created in
            ' CreateTable.
            .MappingName = "CompanyOwned"
            .HeaderText = "Company Owned"
            .ReadOnly = True
            .Width = 95
        End With
        tsDetail.GridColumnStyles.Add(BoolCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CustomerCode"
            .HeaderText = "Customer"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)


        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PMGroupCode"
            .HeaderText = "PM Group"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)


        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TaxCode"
            .HeaderText = "Tax Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "OnOffRoadUse"
            ' The header shows "Normal Use" for the OnOffRoadUse field.
            .HeaderText = "Normal Use"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "FuelCard"
            .HeaderText = "Fuel Card"
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(TextCol)

        ' Unlike the other two Boolean columns, this one keeps the default alignment.
        BoolCol = New DataGridBoolColumn
        With BoolCol
            .MappingName = "FuelTaxReport"
            .HeaderText = "Fuel Tax Report"
            .ReadOnly = True
            .Width = 75
        End With
        tsDetail.GridColumnStyles.Add(BoolCol)

        ' Binds the style to the table named "UnitMasterTable", which matches dtMaster.TableName.
        tsDetail.MappingName = "UnitMasterTable"
        ' A style taken from the grid is already in its collection. Adding it again would throw,
        ' because a grid cannot hold two styles with the same MappingName.
        If Not dg.TableStyles.Contains(tsDetail) Then
            dg.TableStyles.Add(tsDetail)
        End If

    End Sub
    ''' <summary>
    ''' Reports that criteria for this table are text unit codes. CreateLookID is the only method
    ''' here that converts the criteria to a number.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
