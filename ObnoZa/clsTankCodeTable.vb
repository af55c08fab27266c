' Wraps the tank code table for the shared table framework. CreateTable defines the in-memory
' columns. The Create* methods each rewrite cmdSQLSelect with one @Criteria parameter, either to
' list tank codes or to step to a single code. GetCurrentRow copies the row held in drCurrentRow
' into the public fields. InitializeClass registers the filters, the sort order and the search
' types, and only then calls InitializeDataTable. SetDataGrid lays out read-only grid columns for
' the code, its active flag and the joined fluid type, location and part codes.
Option Explicit On
Imports System.Data.SqlClient
Public Class clsTankCodeTable
    Inherits clsTableStandard

#Region "Public Declarations"
    ''' <summary>
    ''' This is the only sort key registered in InitializeClass, and CreateSelectCommand always
    ''' orders by TankCode whatever SortOrder holds.
    ''' </summary>
    Public Const sortTankCode As String = "TANK CODE"
#End Region

#Region "Local Variables to hold column data for the current row."
    ''' <summary>
    ''' GetCurrentRow copies these from drCurrentRow, and resets them to 0 and an empty code when
    ''' there is no usable row.
    ''' </summary>
    Public fldIntTankID As Integer
    Public fldStrTankCode As String
    ''' <summary>
    ''' Only the constructor sets this; GetCurrentRow never reads the Active column into it.
    ''' </summary>
    Public fldB_Active As Boolean
#End Region

    ' Constructor for class
    '------------------------------------------------------------------
    Public Sub New()

        ' Initialize values.
        fldIntTankID = 0
        fldStrTankCode = Space(0)
        fldB_Active = True
    End Sub

#Region "Abstract Methods"
    ' The following are implemenation of MustOverride procedures
    ' in clsTableStandard class.
    Protected Overrides Sub CreateTable()
        Dim DC As DataColumnCollection

        DC = dtMaster.Columns

        ' Columns are added in this order so that index 1 is TankCode, the column GetCurrentRow
        ' tests for DBNull.
        DC.Add("TankID", Type.GetType("System.Int32"))
        DC.Add("TankCode", Type.GetType("System.String"))
        DC.Add("Active", Type.GetType("System.Boolean"))
        DC.Add("TypeFluidID", Type.GetType("System.Int32"))
        DC.Add("InventoryID", Type.GetType("System.Int32"))
        DC.Add("SystemID", Type.GetType("System.Int32"))


        ' The table is named before it is added to dsMaster1, and SetDataGrid gives its table
        ' style the same name as its mapping name.
        dtMaster.TableName = "TankCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Returns only the SELECT and FROM part, capped at intMaxRecords rows; callers append the
    ''' Where and Order By. Location and part are reached through InventoryMasterTable. Every join
    ''' is INNER, so a tank with no matching fluid type, inventory, location or part row is left out
    ''' of the result.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = "SELECT TOP " _
         & intMaxRecords.ToString() _
         & " TankCodeTable.TankID, TankCodeTable.TankCode, TankCodeTable.Active, " _
         & "TypeFluidCodeTable.TypeFluidCode, LocationCodeTable.LocationCode, " _
         & "PartCodeTable.PartCode FROM TankCodeTable INNER JOIN " _
         & "TypeFluidCodeTable ON TankCodeTable.TypeFluidID = " _
         & "TypeFluidCodeTable.TypeFluidID INNER JOIN InventoryMasterTable ON " _
         & "TankCodeTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " _
         & "LocationCodeTable ON InventoryMasterTable.LocationID = " _
         & "LocationCodeTable.LocationID INNER JOIN PartCodeTable ON " _
         & "InventoryMasterTable.PartID = PartCodeTable.PartID "
    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String

        strWhere = Space(0)

        ' If search is on code then:
        If strTypeSearch = "FIND FIRST" Then
            ' FIND FIRST lists every code at or after the criterion in code order: criterion T2
            ' against T1, T2 and T3 gives T2 and T3. Any other search type matches the criterion
            ' anywhere in the code.
            strWhere = "Where TankCodeTable.TankCode  >= @Criteria "
        Else
            strWhere = "Where TankCodeTable.TankCode Like '%' + @Criteria + '%' "
        End If

        ' Inactive tanks are dropped only under the ACTIVE filter; NO FILTER leaves the Where
        ' clause as built above.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND TankCodeTable.Active = 1 "
        End If

        ' Full select command.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere _
            & " Order By TankCodeTable.TankCode;"
        ' Parameters are cleared first because every Create* method reuses the same command
        ' object. Appending "" turns a Nothing criterion into an empty string before it is bound.
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    ''' <summary>
    ''' Top 1 with &gt; and ascending order returns the next active code: with codes A, B and C and
    ''' criterion B it gives C, and past the last code it gives nothing.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        ' Select next code after strCriteria.

        cmdSQLSelect.CommandText = "Select Top 1 TankCodeTable.TankID, TankCodeTable.TankCode " _
                 & "From TankCodeTable  Where TankCodeTable.TankCode  > @Criteria " _
                 & " AND TankCodeTable.Active = 1 " _
                 & " Order By TankCodeTable.TankCode;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    ''' <summary>
    ''' Descending order makes Top 1 the nearest active code below the criterion: with A, B and C
    ''' and criterion B it gives A.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        ' Select next code before strCriteria.

        cmdSQLSelect.CommandText = "Select Top 1 TankCodeTable.TankID, TankCodeTable.TankCode " _
                  & "From TankCodeTable  Where TankCodeTable.TankCode  < @Criteria " _
                  & " AND TankCodeTable.Active = 1 " _
                 & " Order By TankCodeTable.TankCode DESC;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    ''' <summary>
    ''' The test is &gt;= rather than =, so a criterion with no exact match returns the next higher
    ''' active code instead of nothing.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        ' Select Code that equals strCriteria.

        cmdSQLSelect.CommandText = "Select Top 1 TankCodeTable.TankID, TankCodeTable.TankCode " _
                 & "From TankCodeTable  Where TankCodeTable.TankCode  >= " _
                 & "@Criteria " _
                 & " AND TankCodeTable.Active = 1 " _
                 & " Order By TankCodeTable.TankCode;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    ''' <summary>
    ''' Finds one tank by ID with the criterion bound as a string. Unlike the other look-ups, it
    ''' does not require the tank to be active.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        ' Select Code that equals strCriteria.

        cmdSQLSelect.CommandText = "Select Top 1 TankCodeTable.TankID, TankCodeTable.TankCode " _
                 & "From TankCodeTable  Where TankCodeTable.TankID = " _
                 & " @Criteria Order By TankCodeTable.TankID;"
        cmdSQLSelect.Parameters.Clear()
        cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim blnNoRows As Boolean

        blnNoRows = False
        ' The deleted state is tested before any column is read, because a deleted DataRow has no
        ' current values. Item(1) is TankCode under the column order from CreateTable.
        If IsNothing(drCurrentRow) Then
            ' No row information.
            blnNoRows = True

        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            ' Row was deleted.
            blnNoRows = True

        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            ' No data present.
            blnNoRows = True

        End If

        If Not blnNoRows Then
            ' Only ID and code are copied; these are the two columns every query here returns.
            fldIntTankID = drCurrentRow("TankID")
            fldStrTankCode = drCurrentRow("TankCode")
        Else
            ' No data.
            fldIntTankID = 0
            fldStrTankCode = Space(0)
        End If
    End Sub
#End Region

#Region "Properties Set During Initialization"
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "TankCode"
        End Get
    End Property

    ' Purpose : Initializes variables and objects in class.
    '-----------------------------------------------------------------
#End Region

    ''' <summary>
    ''' Each default set below is one of the entries just added to its collection. All of them are
    ''' in place before InitializeDataTable runs.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "TankCodeTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With

        ' Set active filter.
        Filter = "ACTIVE"

        ' Set sort columns
        With colSortOrders
            .Add(sortTankCode)
        End With
        SortOrder = sortTankCode

        ' Set search columns.
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' When the grid already has a table style, the first one is reused and its column styles are
    ''' cleared, so a repeat call does not stack duplicate columns; otherwise the new style is used.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsGrid As DataGridTableStyle
        Dim strMappingName As String
        Dim dgTextBoxColTankCode As DataGridTextBoxColumn
        Dim dgBoolColActive As DataGridBoolColumn

        tsGrid = New DataGridTableStyle
        strMappingName = Me.FieldName
        ' Get Table Style from DataGrid
        ' Retrieve the TableStyles object.
        If dg.TableStyles.Count > 0 Then
            tsGrid = dg.TableStyles(0)
        End If
        tsGrid.GridColumnStyles.Clear()

        ' ID column
        dgTextBoxColTankCode = New DataGridTextBoxColumn
        With dgTextBoxColTankCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TankCode"
            .HeaderText = "Tank Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTankCode)

        ' Value column
        dgBoolColActive = New DataGridBoolColumn
        With dgBoolColActive
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsGrid.GridColumnStyles.Add(dgBoolColActive)

        ' Value column
        dgTextBoxColTankCode = New DataGridTextBoxColumn
        With dgTextBoxColTankCode
            .Format = ""
            .FormatInfo = Nothing
            ' TypeFluidCode, LocationCode and PartCode are the joined columns returned by
            ' GetBasicSelectCommand.
            .MappingName = "TypeFluidCode"
            .HeaderText = "Type Fluid Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTankCode)

        ' Value column
        dgTextBoxColTankCode = New DataGridTextBoxColumn
        With dgTextBoxColTankCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTankCode)

        ' Value column
        dgTextBoxColTankCode = New DataGridTextBoxColumn
        With dgTextBoxColTankCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsGrid.GridColumnStyles.Add(dgTextBoxColTankCode)


        ' Add our datagridcolumn to DatagridTableStyle
        tsGrid.MappingName = "TankCodeTable"
        ' The mapping name ties the style to the TankCodeTable table. Contains stops a reused
        ' style from being added a second time.
        If Not dg.TableStyles.Contains(tsGrid) Then
            dg.TableStyles.Add(tsGrid)
        End If

    End Sub

    ''' <summary>
    ''' Search criteria for this table are always strings, whatever sort is chosen.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
