' Maps TankCodeTable rows to public field variables and builds the SQL that reads and writes them
' through the inherited table framework. Reads join each tank to its fluid type, to its inventory
' record, and to that record's location and part. Inserts, updates and deletes touch only the
' tank's own columns. GetCurrentRow copies the current data row into the fld variables and
' SaveCurrentRow copies them back, so the fields act as the editing buffer for one row. Every
' query built here is limited to the current SystemID. Option Strict Off lets the late-bound row
' items be assigned straight to typed fields.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports FWShared
Imports System.Data.SqlClient
''' <summary>
''' Each Create method below only sets CommandText and parameters on an inherited command object.
''' The Criteria, Filter, SystemID and row members it reads are inherited as well.
''' </summary>
Public Class clsTankCodeTable
    Inherits clsTableStandard
    '= TankCodeTable
    '= Primary key:  TankID
    '= Sort Fields:  TankCode
    '= Filter Fields:  Active
    '= Search Fields:  TankCode
    Public Const sortTankCode As String = "TANK CODE"
    ''' <summary>
    ''' Only sortTankCode is registered in InitializeClass. sortTankID is referenced only by
    ''' TypeCriteria, where it selects numeric criteria.
    ''' </summary>
    Public Const sortTankID As String = "TANK ID"

    '=- Field Structure variables
    Public fldIntTankID As Integer
    Public fldStrTankCode As String
    Public fldB_Active As Boolean
    Public fldIntTypeFluidID As Integer
    ''' <summary>
    ''' TypeFluidCode, FluidCategory, LocationID, LocationCode, PartID, PartCode, Description,
    ''' QtyOnHand and PartCost are filled from the joined tables by GetCurrentRow and are never
    ''' written back by SaveCurrentRow.
    ''' </summary>
    Public fldStrTypeFluidCode As String
    Public fldStrFluidCategory As String
    Public fldIntInventoryID As Integer
    Public fldIntLocationID As Integer
    Public fldStrLocationCode As String
    Public fldIntPartID As Integer
    Public fldStrPartCode As String
    Public fldStrDescription As String
    Public fldSngQtyOnHand As Single
    Public fldSngPartCost As Single



    ''' <summary>
    ''' Starts with the same blank values GetCurrentRow uses when there is no row, so a new record
    ''' defaults to Active with zero IDs and empty strings. Space(0) yields an empty string.
    ''' </summary>
    Sub New()
        '=- Initialize field variables
        fldIntTankID = 0
        fldStrTankCode = Space(0)
        fldB_Active = True
        fldIntTypeFluidID = 0
        fldStrTypeFluidCode = Space(0)
        fldStrFluidCategory = Space(0)
        fldIntInventoryID = 0
        fldIntLocationID = 0
        fldStrLocationCode = Space(0)
        fldIntPartID = 0
        fldStrPartCode = Space(0)
        fldStrDescription = Space(0)
        fldSngQtyOnHand = 0
        fldSngPartCost = 0
    End Sub


    ''' <summary>
    ''' Declares only the six TankCodeTable columns. The TableName set here is the name the grid
    ''' style's MappingName in SetDataGrid has to match.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TankID", Type.GetType("System.Int32"))
            .Add("TankCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("TypeFluidID", Type.GetType("System.Int32"))
            .Add("InventoryID", Type.GetType("System.Int32"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "TankCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Shared prefix for the grid select, the insert refresh and the update refresh; each caller
    ''' appends its own WHERE. With intMaxRecords at 100 it begins SELECT TOP 100. The inner joins
    ''' drop any tank whose fluid type, inventory record, location or part row is missing.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " TankCodeTable.TankID, TankCodeTable.SystemID, " _
            & "TankCodeTable.TankCode, TankCodeTable.Active, TankCodeTable.TypeFluidID, TankCodeTable.InventoryID, " _
            & "TypeFluidCodeTable.TypeFluidCode, TypeFluidCodeTable.FluidCategory, TypeFluidCodeTable.UnitOfMeasure, " _
            & "InventoryMasterTable.PartID, InventoryMasterTable.LocationID, InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost, " _
            & "LocationCodeTable.LocationCode, " _
            & "PartCodeTable.PartCode, PartCodeTable.Description " _
            & "FROM TankCodeTable " _
            & "INNER JOIN TypeFluidCodeTable ON TankCodeTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " _
            & "INNER JOIN InventoryMasterTable ON TankCodeTable.InventoryID = InventoryMasterTable.InventoryID " _
             & "INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " _
            & "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "
    End Function

    ''' <summary>
    ''' Every parameter reads the Original row version and the WHERE matches all six columns. If any
    ''' of them changed in the database since the row was read, the delete affects no rows.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete
            With .Parameters
                .Add(New SqlParameter("@Original_TankID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TankID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_TankCode", SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TankCode", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_TypeFluidID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeFluidID", DataRowVersion.Original, Nothing))
            End With
            .CommandText = "DELETE FROM TankCodeTable WHERE (TankID = @Original_TankID) AND (SystemID = @Original_SystemID) " _
                & "AND (Active = @Original_Active) AND (InventoryID = @Original_InventoryID) " _
                & "AND (TankCode = @Original_TankCode) AND (TypeFluidID = @Original_TypeFluidID)"
        End With
    End Sub

    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert
            With .Parameters
                .Add(New SqlParameter("@TankCode", SqlDbType.VarChar, 30, "TankCode"))
                .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
                .Add(New SqlParameter("@TypeFluidID", SqlDbType.Int, 4, "TypeFluidID"))
                .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            End With
            .CommandText = "INSERT INTO TankCodeTable(TankCode, SystemID, Active, TypeFluidID, InventoryID) VALUES " _
                        & "(@TankCode, @SystemID, @Active, @TypeFluidID, @InventoryID); " _
                            & GetBasicSelectCommand() & " WHERE (TankID = @@IDENTITY)"
        End With
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)

        ' FIND FIRST with Criteria T1 gives TankCode >= 'T1', listing from that code onward. Any
        ' other search type, such as CONTAINS, gives Like '%T1%'. Single quotes are doubled, so
        ' A'1 becomes A''1 inside the literal.
        If strTypeSearch = "FIND FIRST" Then
            strWhere = "Where TankCodeTable.TankCode  >= '" & Replace(Criteria, "'", "''") & "' "
        Else
            strWhere = "Where TankCodeTable.TankCode Like '%" & Replace(Criteria, "'", "''") & "%' "
        End If

        ' Any filter other than ACTIVE, such as NO FILTER, leaves inactive tanks in the list.
        If Filter = "ACTIVE" Then
            strWhere = strWhere & " AND TankCodeTable.Active = 1 "
        End If

        ' This condition is added on every path, so the list is always confined to one SystemID.
        ' The value is concatenated directly into the text.
        strWhere = strWhere & " AND (TankCodeTable.SystemID = " & SystemID & ") "

        With cmdSQLSelect
            .CommandText = GetBasicSelectCommand() & strWhere & " Order By TankCodeTable.TankCode;"
        End With
    End Sub

    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate
            With .Parameters
                .Add(New SqlParameter("@TankCode", SqlDbType.VarChar, 30, "TankCode"))
                .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
                .Add(New SqlParameter("@TypeFluidID", SqlDbType.Int, 4, "TypeFluidID"))
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))

                .Add(New SqlParameter("@Original_TankID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TankID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_TankCode", SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TankCode", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@Original_TypeFluidID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeFluidID", DataRowVersion.Original, Nothing))
                .Add(New SqlParameter("@TankID", SqlDbType.Int, 4, "TankID"))
            End With
            .CommandText = "UPDATE TankCodeTable SET TankCode = @TankCode, SystemID = @SystemID, Active = @Active, " _
                & "TypeFluidID = @TypeFluidID, InventoryID = @InventoryID " _
                & "WHERE (TankID = @Original_TankID) AND (SystemID = @Original_SystemID) AND " _
                & "(Active = @Original_Active) AND (InventoryID = @Original_InventoryID) AND " _
                & "(TankCode = @Original_TankCode) AND (TypeFluidID = @Original_TypeFluidID) " _
                & ";  " & GetBasicSelectCommand() & " WHERE (TankID = @TankID)"

        End With
    End Sub

    ''' <summary>
    ''' Returns the first active tank whose code sorts strictly after Criteria, giving the next
    ''' code. With codes A, B, C and Criteria B it returns C; with Criteria C it returns nothing.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        With cmdSQLSelect
            .CommandText = "Select Top 1 TankCodeTable.TankID, TankCodeTable.TankCode From TankCodeTable " _
             & " Where TankCodeTable.TankCode  > '" & Replace(Criteria, "'", "''") & "' " _
             & " AND TankCodeTable.Active = 1 " _
             & " AND (TankCodeTable.SystemID = " & SystemID & ") " _
             & " Order By TankCodeTable.TankCode;"
        End With
    End Sub

    ''' <summary>
    ''' Mirrors CreateLookForward with strictly-less and descending order, giving the previous code.
    ''' Criteria B returns A.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        With cmdSQLSelect
            .CommandText = "Select Top 1 TankCodeTable.TankID, TankCodeTable.TankCode From TankCodeTable " _
             & " Where TankCodeTable.TankCode  < '" & Replace(Criteria, "'", "''") & "' " _
             & " AND TankCodeTable.Active = 1 " _
             & " AND (TankCodeTable.SystemID = " & SystemID & ") " _
             & " Order By TankCodeTable.TankCode DESC;"
        End With
    End Sub

    ''' <summary>
    ''' The &gt;= comparison lets an exact match win. Criteria B returns B, while Criteria BB
    ''' returns C, the first code at or after it.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        With cmdSQLSelect
            .CommandText = "Select Top 1 TankCodeTable.TankID, TankCodeTable.TankCode From TankCodeTable " _
             & " Where TankCodeTable.TankCode  >= '" & Replace(Criteria, "'", "''") & "' " _
             & " AND TankCodeTable.Active = 1 " _
             & " AND (TankCodeTable.SystemID = " & SystemID & ") " _
             & " Order By TankCodeTable.TankCode;"
        End With
    End Sub

    ''' <summary>
    ''' Val takes the leading number from Criteria, so 12 and 12abc both give 12 and an empty string
    ''' gives 0. Unlike the code lookups, this one does not require Active.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        With cmdSQLSelect
            .CommandText = "Select Top 1 TankCodeTable.TankID, TankCodeTable.TankCode From TankCodeTable " _
             & " Where TankCodeTable.TankID =  " & Val(Criteria) & " AND (TankCodeTable.SystemID = " & SystemID & ") " _
             & " Order By TankCodeTable.TankID;"
        End With
    End Sub

    ''' <summary>
    ''' Fills the fld variables from drCurrentRow, or resets them to blanks when there is no usable
    ''' row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnRowNF As Boolean

        'check if there is a row from which to retrieve the data
        blnRowNF = False
        If IsNothing(drCurrentRow) = True Then
            blnRowNF = True
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnRowNF = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) = True Then
            blnRowNF = True
        End If

        If blnRowNF = False Then
            'get current values
            fldIntTankID = drCurrentRow.Item("TankID")
            fldStrTankCode = drCurrentRow.Item("TankCode")
            ' The lookup queries return only TankID and TankCode, so the other columns are read
            ' only outside a lookup. During a lookup the remaining fields keep their previous
            ' values.
            If PerformingLookup = False Then
                fldB_Active = drCurrentRow.Item("Active")
                fldIntTypeFluidID = drCurrentRow.Item("TypeFluidID")
                fldStrTypeFluidCode = drCurrentRow.Item("TypeFluidCode")
                fldStrFluidCategory = drCurrentRow.Item("FluidCategory")
                fldIntInventoryID = drCurrentRow.Item("InventoryID")
                fldIntLocationID = drCurrentRow.Item("LocationID")
                fldStrLocationCode = drCurrentRow.Item("LocationCode")
                fldIntPartID = drCurrentRow.Item("PartID")
                fldStrPartCode = drCurrentRow.Item("PartCode")
                ' QtyOnHand passes through CDec and is then narrowed to Single by the assignment,
                ' which Option Strict Off permits.
                fldSngQtyOnHand = CDec(drCurrentRow.Item("QtyOnHand"))
                fldSngPartCost = drCurrentRow.Item("PartCost")
                fldStrDescription = drCurrentRow.Item("Description")
            End If

        Else 'set values to blank/defaults
            ' These defaults match the constructor, so an empty result looks like a new record.
            fldIntTankID = 0
            fldStrTankCode = Space(0)
            fldB_Active = True
            fldIntTypeFluidID = 0
            fldStrTypeFluidCode = Space(0)
            fldStrFluidCategory = Space(0)
            fldIntInventoryID = 0
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntPartID = 0
            fldStrPartCode = Space(0)
            fldSngQtyOnHand = 0
            fldSngPartCost = 0
            fldStrDescription = Space(0)
        End If

    End Sub

    ''' <summary>
    ''' Writes only the five columns that the insert and update commands send. SystemID comes from
    ''' the inherited current system, which keeps saved rows within the system the selects filter
    ''' on. TankID is left for the database.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        'saves current values to the row
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("TankCode") = fldStrTankCode
        drCurrentRow.Item("Active") = fldB_Active
        drCurrentRow.Item("TypeFluidID") = fldIntTypeFluidID
        drCurrentRow.Item("InventoryID") = fldIntInventoryID

    End Sub

    ''' <summary>
    ''' Takes a code chosen or typed in a lookup into the tank code field; no other field is
    ''' touched.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        fldStrTankCode = Value
    End Sub

    ''' <summary>
    ''' Names the code column, which matches the TankCode column used by the lookups and the grid.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "TankCode"
        End Get
    End Property

    ''' <summary>
    ''' Registers the filters, sort order and search types with their defaults, then calls
    ''' InitializeDataTable. The strings ACTIVE and FIND FIRST must match the values compared in
    ''' CreateSelectCommand.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "TankCodeTable"
        colFilters.Add("ACTIVE") : colFilters.Add("NO FILTER")
        Filter = "ACTIVE"
        colSortOrders.Add(sortTankCode)
        SortOrder = sortTankCode
        colSearches.Add("FIND FIRST") : colSearches.Add("CONTAINS")
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Appends five read-only columns to the grid's first table style and re-adds it under the
    ''' TankCodeTable mapping. Each MappingName must equal a column name in the select result.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strFieldName As String
        Dim dcCode As DataGridTextBoxColumn
        Dim cActive As System.Windows.Forms.DataGridBoolColumn
        Dim tsMaster As New DataGridTableStyle
        'set mapping for data grid table style
        strFieldName = Me.FieldName
        ' The style created in the declaration is replaced here by the grid's existing first
        ' style, so the grid must already have at least one.
        tsMaster = dg.TableStyles(0)

        'setup code column
        dcCode = New DataGridTextBoxColumn
        With dcCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TankCode"
            .HeaderText = "Tank Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(dcCode)

        cActive = New DataGridBoolColumn
        With cActive
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        tsMaster.GridColumnStyles.Add(cActive)

        dcCode = New DataGridTextBoxColumn
        With dcCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TypeFluidCode"
            .HeaderText = "Type Fluid Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(dcCode)

        dcCode = New DataGridTextBoxColumn
        With dcCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(dcCode)

        dcCode = New DataGridTextBoxColumn
        With dcCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsMaster.GridColumnStyles.Add(dcCode)


        ' Must equal the TableName set in CreateTable for the style to apply to the bound table.
        tsMaster.MappingName = "TankCodeTable"
        dg.TableStyles.Add(tsMaster)
    End Sub

    ''' <summary>
    ''' Tells callers whether Criteria is text or a number for the current sort. The TankID sort
    ''' gives numeric, while TankCode and any unknown sort give string.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case Me.SortOrder
                Case sortTankCode
                    Return eTypeCriteria.StringCriteria
                Case sortTankID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
End Class
