' Builds and runs the SQL used to browse and look up inventory records, and copies the current row
' into public fields that callers read. Each inventory row is joined to its part, location, bin or
' shelf, category and two vendor rows. CreateSelectCommand picks a WHERE and ORDER BY from the
' inherited sort order, search type, criteria and filter, then appends them to
' GetBasicSelectCommand. After a row becomes current, GetCurrentRow fills the fields, or resets
' them to defaults when there is no usable row. InitializeClass sets the sort, filter and search
' options before InitializeDataTable runs, and SetDataGrid formats a DataGrid for the same table
' name.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsInventoryMasterTable
    Inherits clsTableStandard

#Region " Constansts "
    ''' <summary>
    ''' CreateSelectCommand and TypeCriteria compare these values to the current sort order.
    ''' InitializeClass offers only the first three to the user; the other two are picked by setting
    ''' the sort order in code.
    ''' </summary>
    Public Const sortPartCode As String = "PART CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortBinShelfCode As String = "BIN SHELF CODE"
    Public Const sortInventoryID As String = "INVENTORY ID"
    Public Const sortPartLocationLookup As String = "PartLocation"
#End Region

    Private cmdQtyOnOrder As New SqlCommand
    Private cmdQtyOnRO As New SqlCommand

#Region " Class Data Fields "
    ''' <summary>
    ''' GetCurrentRow fills these from the current row. fldIntPartID and fldIntLocationID are also
    ''' inputs: the PartLocation sort and CreateLookCode build their WHERE clause from them, so set
    ''' both before either runs.
    ''' </summary>
    Public fldIntInventoryID As Integer = 0
    Public fldB_Active As Boolean = True
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldIntBinShelfID As Integer = 0
    Public fldStrBinShelfCode As String = Space(0)
    Public fldSngQtyOnHand As Single = 0
    Public fldSngPartCost As Single = 0
    Public fldIntLowLevel As Integer = 0
    Public fldIntHighLevel As Integer = 0
    Public fldDateLastUpdate As Date = Today
    Public fldIntPrimaryVendorID As Integer = 0
    Public fldStrPrimaryVendorCode As String = Space(0)
    Public fldIntAlternateVendorID As Integer = 0
    Public fldStrAlternateVendorCode As String = Space(0)
#End Region

    'Doubles single quotes so a value can be placed inside a SQL string literal
    Private Shared Function EscapeSql(ByVal strValue As String) As String
        ' For example, O'Neil becomes O''Neil, so the quote cannot end the literal early.
        Return Replace(strValue, "'", "''")
    End Function

    ''' <summary>
    ''' Only the stored columns are declared here. The joined code and description columns come from
    ''' the select itself.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        'Build the table schema
        With dtMaster.Columns
            .Add("InventoryID", System.Type.GetType("System.Int32"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("PartID", System.Type.GetType("System.Int32"))
            .Add("LocationID", System.Type.GetType("System.Int32"))
            .Add("BinShelfID", System.Type.GetType("System.Int32"))
            .Add("QtyOnHand", System.Type.GetType("System.Double"))
            .Add("PartCost", System.Type.GetType("System.Double"))
            .Add("LowLevel", System.Type.GetType("System.Double"))
            .Add("HighLevel", System.Type.GetType("System.Double"))
            .Add("LastUpdate", System.Type.GetType("System.DateTime"))
            .Add("PrimaryVendorID", System.Type.GetType("System.Int32"))
            .Add("AlternateVendorID", System.Type.GetType("System.Int32"))
            .Add("SystemID", System.Type.GetType("System.Int32")) 'ADDED 20030923

        End With

        ' The grid style's MappingName in SetDataGrid uses this same name, so the two must stay
        ' equal.
        dtMaster.TableName = "InventoryMasterTable"

        'Add Table to DataSet
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String

        ' TOP caps the result at intMaxRecords rows. TotalCost is worked out per row; a cost of
        ' 2.5 and 4 on hand gives 10. Every join is INNER, so an inventory row is dropped if any
        ' ID has no match in its code table, including either vendor ID. VendorCodeTable is joined
        ' twice, once through the alias VendorCodeTable1, so both vendor codes can come back.
        Return "SELECT TOP " & intMaxRecords.ToString & " " _
               & "InventoryMasterTable.InventoryID, InventoryMasterTable.SystemID, InventoryMasterTable.Active, InventoryMasterTable.PartID, InventoryMasterTable.LocationID, InventoryMasterTable.BinShelfID, InventoryMasterTable.QtyOnHand, InventoryMasterTable.QtyOnOrder, InventoryMasterTable.QtyOnRO, InventoryMasterTable.PartCost, InventoryMasterTable.PartCost * InventoryMasterTable.QtyOnHand AS TotalCost, InventoryMasterTable.LowLevel, InventoryMasterTable.HighLevel, InventoryMasterTable.LastUpdate, InventoryMasterTable.PrimaryVendorID, InventoryMasterTable.AlternateVendorID, PartCodeTable.PartCode, PartCodeTable.Description, PartCodeTable.WarrantyDays, PartCodeTable.WarrantyMiles, PartCodeTable.WarrantyHours, CategoryCodeTable.CategoryCode, LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode, VendorCodeTable.VendorCode AS PrimaryVendorCode, VendorCodeTable1.VendorCode AS AlternateVendorCode FROM InventoryMasterTable INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN BinShelfCodeTable ON InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID INNER JOIN VendorCodeTable ON InventoryMasterTable.PrimaryVendorID = VendorCodeTable.VendorID INNER JOIN VendorCodeTable VendorCodeTable1 ON InventoryMasterTable.AlternateVendorID = VendorCodeTable1.VendorID INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID "

    End Function

    ''' <summary>
    ''' FIND FIRST matches codes at or after the criteria, sorted so the nearest one comes first.
    ''' Any other search type matches the criteria anywhere in the code.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        'Declare Variables
        Dim strSearchFilter As String = Space(0) 'Filter for Select Statement
        Dim strOrderBy As String = Space(0)      'field for the Secondary Sort

        'Build the Where Clause
        Select Case strSortOrder
            ' For example, criteria B2 with FIND FIRST gives "Where LocationCodeTable.LocationCode
            ' >= 'B2'", ordered by location and then part code.
            Case sortLocationCode
                strOrderBy = "LocationCodeTable.LocationCode, PartCodeTable.PartCode"
                If strTypeSearch = "FIND FIRST" Then
                    strSearchFilter = "Where LocationCodeTable.LocationCode  >= '" & EscapeSql(strCriteria) & "' "
                Else
                    strSearchFilter = "Where LocationCodeTable.LocationCode Like '%" & EscapeSql(strCriteria) & "%' "
                End If
            Case sortBinShelfCode
                strOrderBy = "BinShelfCodeTable.BinShelfCode, PartCodeTable.PartCode"
                If strTypeSearch = "FIND FIRST" Then
                    strSearchFilter = "Where BinShelfCodeTable.BinShelfCode  >= '" & EscapeSql(strCriteria) & "' "
                Else
                    strSearchFilter = "Where BinShelfCodeTable.BinShelfCode Like '%" & EscapeSql(strCriteria) & "%' "
                End If
            ' Exact match only, whatever the search type.
            Case sortInventoryID
                strOrderBy = "InventoryMasterTable.InventoryID"
                strSearchFilter = "Where InventoryMasterTable.InventoryID  = '" & EscapeSql(strCriteria) & "' "
            ' The lookup uses the ID fields instead of strCriteria, which finds the record for one
            ' part at one location.
            Case sortPartLocationLookup
                strSearchFilter = "Where PartCodeTable.PartID = " & fldIntPartID.ToString & " AND LocationCodeTable.LocationID = " & fldIntLocationID.ToString & ""
                strOrderBy = "InventoryMasterTable.InventoryID"
            ' Any sort value not listed, including PART CODE, searches and orders by part code and
            ' then location code.
            Case Else
                strOrderBy = "PartCodeTable.PartCode, LocationCodeTable.LocationCode"
                If strTypeSearch = "FIND FIRST" Then
                    strSearchFilter = "Where PartCodeTable.PartCode  >= '" & EscapeSql(strCriteria) & "' "
                Else
                    strSearchFilter = "Where PartCodeTable.PartCode Like '%" & EscapeSql(strCriteria) & "%' "
                End If
        End Select
        ' This is appended after every WHERE, so each branch above must start a WHERE clause.
        If Filter = "ACTIVE" Then
            strSearchFilter += " AND InventoryMasterTable.Active = 1 "
        End If

        ' The whole statement is rebuilt on each call, so a change to sort, search, criteria or
        ' filter takes effect only when this runs again.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSearchFilter & " Order By " & strOrderBy & ";"

    End Sub

    Protected Overrides Sub CreateLookForward()

    End Sub

    Protected Overrides Sub CreateLookBackward()

    End Sub

    ''' <summary>
    ''' Reads InventoryMasterTable alone, so the result has none of the joined code columns.
    ''' GetCurrentRow then leaves the code fields as they were.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        'Build the Where Clause

        cmdSQLSelect.CommandText = "Select Top 1 * From InventoryMasterTable " _
         & " Where PartID = " & fldIntPartID.ToString & " AND LocationID = " & fldIntLocationID.ToString & ";"

    End Sub

    ''' <summary>
    ''' The criteria is quoted and escaped as text, as in the InventoryID sort.
    ''' </summary>
    Protected Overrides Sub CreateLookID()

        cmdSQLSelect.CommandText = "Select Top 1 * From InventoryMasterTable  " _
         & " Where InventoryID = '" & EscapeSql(strCriteria) & "' Order By InventoryID;"

    End Sub

    ''' <summary>
    ''' The row counts as empty if it is missing, detached, or has a null second column. An empty
    ''' row resets the fields instead of reading them.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnEmptyTable As Boolean = False

        'Make Sure we Have Data
        If IsNothing(drCurrentRow) Then
            blnEmptyTable = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnEmptyTable = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnEmptyTable = True
        End If

        If Not blnEmptyTable Then 'Get Data
            fldIntInventoryID = drCurrentRow("InventoryID")
            fldB_Active = drCurrentRow("Active")
            fldIntPartID = CType(drCurrentRow("PartID"), Integer)
            fldIntLocationID = CType(drCurrentRow("LocationID"), Integer)
            fldIntBinShelfID = CType(drCurrentRow("BinShelfID"), Integer)
            ' Quantity and cost are converted through Decimal into Single, so they lose precision
            ' beyond Single's range.
            fldSngQtyOnHand = CType(CType(drCurrentRow("QtyOnHand"), Decimal), Single)
            fldSngPartCost = CType(CType(drCurrentRow("PartCost"), Decimal), Single)
            fldIntLowLevel = CType(drCurrentRow("LowLevel"), Integer)
            fldIntHighLevel = CType(drCurrentRow("HighLevel"), Integer)
            ' A null LastUpdate becomes today's date here, while an empty row sets the date to
            ' Nothing below.
            If Not IsDBNull(drCurrentRow("LastUpdate")) Then 'Check for NULL Date
                fldDateLastUpdate = CType(drCurrentRow("LastUpdate"), Date)
            Else
                fldDateLastUpdate = Today
            End If
            fldIntPrimaryVendorID = CType(drCurrentRow("PrimaryVendorID"), Integer)
            fldIntAlternateVendorID = CType(drCurrentRow("AlternateVendorID"), Integer)
            ' The joined select returns 26 columns. More than 22 means the row carries the part,
            ' location, bin, description and vendor code columns that these lines read.
            If dtMaster.Columns.Count > 22 Then
                fldStrPartCode = CType(drCurrentRow("PartCode"), String)
                fldStrDescription = CType(drCurrentRow("Description"), String)
                fldStrLocationCode = CType(drCurrentRow("LocationCode"), String)
                fldStrBinShelfCode = CType(drCurrentRow("BinShelfCode"), String)
                fldStrPrimaryVendorCode = CType(drCurrentRow("PrimaryVendorCode"), String)
                fldStrAlternateVendorCode = CType(drCurrentRow("AlternateVendorCode"), String)
            End If
        Else
            ' On an empty row, the inventory ID and amounts reset to 0 and the codes to empty
            ' strings. Every foreign ID resets to 1 instead.
            fldIntInventoryID = 0
            fldB_Active = True
            fldIntPartID = 1
            fldStrPartCode = Space(0)
            fldIntLocationID = 1
            fldStrLocationCode = Space(0)
            fldIntBinShelfID = 1
            fldStrBinShelfCode = Space(0)
            fldSngQtyOnHand = 0
            fldSngPartCost = 0
            fldIntLowLevel = 0
            fldIntHighLevel = 0
            ' For a Date, Nothing is Date.MinValue.
            fldDateLastUpdate = Nothing
            fldIntPrimaryVendorID = 1
            fldStrPrimaryVendorCode = Space(0)
            fldIntAlternateVendorID = 1
            fldStrAlternateVendorCode = Space(0)
        End If
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Defaults are active records, sorted by part code, with FIND FIRST. The filter, sort and
    ''' search collections are filled before InitializeDataTable is called.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        'Set Defaults
        MyBase.TableName = "InventoryMasterTable"
        colFilters.Add("ACTIVE")
        colFilters.Add("NO FILTER")
        MyBase.Filter = "ACTIVE"
        colSortOrders.Add(sortPartCode)
        colSortOrders.Add(sortLocationCode)
        colSortOrders.Add(sortBinShelfCode)
        MyBase.SortOrder = sortPartCode
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        MyBase.TypeSearch = "FIND FIRST"

        Me.InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Adds read-only columns for Active, location, part, bin, quantity, cost, total cost, levels
    ''' and last update, in that order.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strPrimaryKey As String = FieldName
        Dim newTable As New DataGridTableStyle
        ' The new style made above is replaced by the grid's first style, so the grid must already
        ' have at least one. The columns are added to that style in place.
        newTable = dg.TableStyles(0)

        ' New Boolean Style
        Dim boolStyle1 As New DataGridBoolColumn
        With boolStyle1
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 65
        End With
        newTable.GridColumnStyles.Add(boolStyle1)

        ' New TextBox Column Style
        Dim txtStyle1 As New DataGridTextBoxColumn
        With txtStyle1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .ReadOnly = True
            .Width = 125
        End With
        newTable.GridColumnStyles.Add(txtStyle1)

        ' New TextBox Column Style
        txtStyle1 = New DataGridTextBoxColumn
        With txtStyle1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .ReadOnly = True
            .Width = 300
        End With
        newTable.GridColumnStyles.Add(txtStyle1)

        ' New TextBox Column Style
        txtStyle1 = New DataGridTextBoxColumn
        With txtStyle1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "BinShelfCode"
            .HeaderText = "Bin Shelf Code"
            .ReadOnly = True
            .Width = 125
        End With
        newTable.GridColumnStyles.Add(txtStyle1)

        ' New TextBox Column Style
        txtStyle1 = New DataGridTextBoxColumn
        With txtStyle1
            ' N1 shows one decimal place, N4 four, N0 none, c2 currency with two decimals in the
            ' current culture, and d a short date.
            .Format = "N1"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "QtyOnHand"
            .HeaderText = "Qty On Hand"
            .ReadOnly = True
            .Width = 90
        End With
        newTable.GridColumnStyles.Add(txtStyle1)

        ' New TextBox Column Style
        txtStyle1 = New DataGridTextBoxColumn
        With txtStyle1
            .Format = "N4"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "PartCost"
            .HeaderText = "Part Cost"
            .ReadOnly = True
            .Width = 90
        End With
        newTable.GridColumnStyles.Add(txtStyle1)

        ' New TextBox Column Style
        txtStyle1 = New DataGridTextBoxColumn
        With txtStyle1
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalCost"
            .HeaderText = "Total Cost"
            .ReadOnly = True
            .Width = 100
        End With
        newTable.GridColumnStyles.Add(txtStyle1)

        ' New TextBox Column Style
        txtStyle1 = New DataGridTextBoxColumn
        With txtStyle1
            .Format = "N0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "LowLevel"
            .HeaderText = "Low Level"
            .ReadOnly = True
            .Width = 100
        End With
        newTable.GridColumnStyles.Add(txtStyle1)

        ' New TextBox Column Style
        txtStyle1 = New DataGridTextBoxColumn
        With txtStyle1
            .Format = "N0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "HighLevel"
            .HeaderText = "High Level"
            .ReadOnly = True
            .Width = 100
        End With
        newTable.GridColumnStyles.Add(txtStyle1)

        ' New TextBox Column Style
        txtStyle1 = New DataGridTextBoxColumn
        With txtStyle1
            .Format = "d"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "LastUpdate"
            .HeaderText = "Last Update"
            .ReadOnly = True
            .Width = 100
        End With
        newTable.GridColumnStyles.Add(txtStyle1)


        ' The grid applies this style to bound tables named InventoryMasterTable, matching
        ' dtMaster.TableName.
        newTable.MappingName = "InventoryMasterTable"

        ' newTable is the style already at index 0, so Contains finds it and it is not added a
        ' second time.
        If Not dg.TableStyles.Contains(newTable) Then
            dg.TableStyles.Add(newTable)
        End If
    End Sub

    ''' <summary>
    ''' Only the InventoryID sort reports numeric criteria. Every other sort, including
    ''' PartLocation, reports string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortInventoryID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
