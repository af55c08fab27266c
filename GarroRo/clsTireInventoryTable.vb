' Maps tire inventory records into a DataTable and keeps them in step with the database through a
' framework base class that supplies the table, the data set, the four SqlCommands and the sort,
' filter and search state. The records are joined to their definition, location, manufacturer,
' unit and unit status codes. InitializeClass registers the filters, sort orders and search types
' and their defaults, then calls InitializeDataTable. The Create* overrides write SQL text and
' parameters into the inherited commands from that state. GetCurrentRow copies the current DataRow
' into the public fld fields for forms to edit, and SaveCurrentRow writes those fields back into
' the same row.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FWShared
Public Class clsTireInventoryTable
    Inherits clsTableStandard

    ''' <summary>
    ''' The sort constants are the exact strings that CreateSelectCommand and TypeCriteria compare
    ''' SortOrder against. Changing a value changes which SQL branch a stored or displayed sort name
    ''' selects.
    ''' </summary>
    Public Const sortTireCode As String = "TIRE CODE"
    Public Const sortUnitCode As String = "UNIT CODE"
    Public Const sortDefinitionCode As String = "DEFINITION CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortManufacturerCode As String = "MANUFACTURER CODE"
    ''' <summary>
    ''' The two ID sorts are handled by CreateSelectCommand and TypeCriteria, but InitializeClass
    ''' does not add them to colSortOrders, so they do not appear in the registered sort list.
    ''' </summary>
    Public Const sortTireID As String = "TIRE INVENTORY ID"
    Public Const sortUnitID As String = "UNIT ID"

    ''' <summary>
    ''' This filter name is registered in InitializeClass and matched in CreateSelectCommand, where
    ''' it adds the wear-versus-mileage comparison to the WHERE clause.
    ''' </summary>
    Public Const filterExcessWear As String = "ACTIVE/EXCESS WEAR"

    ''' <summary>
    ''' The fld fields are the editable copy of one row. GetCurrentRow fills them and SaveCurrentRow
    ''' reads them back. A date left at New Date means "no date" to SaveCurrentRow.
    ''' </summary>
    Public fldIntTireID As Integer = 0
    Public fldStrTireCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldIntTireDefinitionID As Integer = 0
    Public fldStrTireDefinitionCode As String = Space(0)
    Public fldIntTireLocationID As Integer = 0
    Public fldStrTireLocationCode As String = Space(0)
    Public fldBMounted As Boolean = True
    Public fldIntTireManufacturerID As Integer = 0
    Public fldStrTireManufacturerCode As String = Space(0)
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldStrUnitStatusCode As String = Space(0)
    Public fldDPurchaseDate As Date
    Public fldSngPurchasePrice As Single = 0
    Public fldSngAnticipatedMiles As Single = 0
    Public fldSngActualMiles As Single = 0
    ''' <summary>
    ''' The depth fields are declared Integer even though their names begin with Sng. Values read
    ''' from the Double columns are converted to whole numbers when they are assigned here.
    ''' </summary>
    Public fldSngTreadDepth As Integer = 0
    Public fldSngStartDepth As Integer = 0
    Public fldSngEndDepth As Integer = 0
    Public fldDDateScrapped As Date
    Public fldDLastUpdate As Date
    Public fldDWarrantyDate As Date
    Public fldSngWarrantyMiles As Single = 0
    ''' <summary>
    ''' The flat and retread fields are only read from query results. SaveCurrentRow never writes
    ''' them, and no insert or update parameter names them.
    ''' </summary>
    Public fldIntNumberOfFlats As Integer = 0
    Public fldSngFlatCost As Single = 0
    Public fldIntNumberOfRetreads As Integer = 0
    Public fldSngRetreadCost As Single = 0


    ''' <summary>
    ''' Defines the in-memory column schema. Columns the SELECT returns that are not listed here,
    ''' such as the joined codes and the flat and retread figures, are not declared by this method.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TireID", System.Type.GetType("System.Int32"))
            .Add("TireCode", System.Type.GetType("System.String"))
            .Add("Active", System.Type.GetType("System.Boolean"))
            .Add("TireDefinitionID", System.Type.GetType("System.Int32"))
            .Add("TireLocationID", System.Type.GetType("System.Int32"))
            .Add("TireManufacturerID", System.Type.GetType("System.Int32"))
            .Add("UnitID", System.Type.GetType("System.Int32"))
            .Add("PurchaseDate", System.Type.GetType("System.DateTime"))
            .Add("PurchasePrice", System.Type.GetType("System.Double"))
            .Add("AnticipatedMiles", System.Type.GetType("System.Double"))
            .Add("ActualMiles", System.Type.GetType("System.Double"))
            .Add("TreadDepth", System.Type.GetType("System.Double"))
            .Add("StartDepth", System.Type.GetType("System.Double"))
            .Add("EndDepth", System.Type.GetType("System.Double"))
            .Add("DateScrapped", System.Type.GetType("System.DateTime"))
            .Add("LastUpdate", System.Type.GetType("System.DateTime"))
            .Add("WarrantyDate", System.Type.GetType("System.DateTime"))
            .Add("WarrantyMiles", System.Type.GetType("System.Double"))
            ' PercentMiles is computed by the DataTable rather than stored. For example, 30000
            ' actual over 60000 anticipated gives 0.5. When AnticipatedMiles is 0, the IIF returns
            ' 0 instead of dividing.
            .Add("PercentMiles", System.Type.GetType("System.Double"), "IIF(AnticipatedMiles = 0, 0, ActualMiles / AnticipatedMiles)")
            ' PercentDepth is the share of usable tread worn so far. For example, StartDepth 12,
            ' EndDepth 2 and TreadDepth 7 give (12-7)/(12-2) = 0.5. When StartDepth equals
            ' EndDepth, the result is 0 to avoid a zero divisor.
            .Add("PercentDepth", System.Type.GetType("System.Double"), "IIF(StartDepth = EndDepth, 0, (StartDepth - TreadDepth) / (StartDepth - EndDepth))")
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With
        ' The table name must stay "TireInventoryTable" because SetDataGrid maps its column style
        ' to that same name.
        dtMaster.TableName = "TireInventoryTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Builds the shared SELECT and FROM part, with no WHERE clause, so callers can append their
    ''' own WHERE text. TOP is limited by intMaxRecords. Every join is INNER, so a tire without
    ''' matching definition, location, manufacturer, unit or unit status rows is never returned.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString() & " " &
            "TireInventoryTable.TireID, " &
            "TireInventoryTable.SystemID, " &
            "TireInventoryTable.TireCode, " &
            "TireInventoryTable.Active, " &
            "TireInventoryTable.TireDefinitionID, " &
            "TireInventoryTable.TireLocationID, " &
            "TireInventoryTable.TireManufacturerID, " &
            "TireInventoryTable.UnitID, " &
            "TireInventoryTable.PurchaseDate, " &
            "TireInventoryTable.PurchasePrice, " &
            "TireInventoryTable.NumberFlats, " &
            "TireInventoryTable.FlatCost, " &
            "TireInventoryTable.NumberRetreads, " &
            "TireInventoryTable.RetreadCost, " &
            "TireInventoryTable.AnticipatedMiles, " &
            "TireInventoryTable.ActualMiles, " &
            "TireInventoryTable.TreadDepth, " &
            "TireInventoryTable.StartDepth, " &
            "TireInventoryTable.EndDepth, " &
            "TireInventoryTable.DateScrapped, " &
            "TireInventoryTable.LastUpdate, " &
            "TireInventoryTable.WarrantyDate, " &
            "TireInventoryTable.WarrantyMiles, " &
            "TireDefinitionCodeTable.TireDefinitionCode, " &
            "TireLocationTable.TireLocationCode, " &
            "TireLocationTable.Mounted, " &
            "TireManufacturerCodeTable.TireManufacturerCode, " &
            "UnitMasterTable.UnitCode, " &
            "UnitStatusCodeTable.UnitStatusCode " &
            "FROM TireInventoryTable " &
            "INNER JOIN TireDefinitionCodeTable ON TireInventoryTable.TireDefinitionID = TireDefinitionCodeTable.TireDefinitionID " &
            "INNER JOIN TireLocationTable ON TireInventoryTable.TireLocationID = TireLocationTable.TireLocationID " &
            "INNER JOIN TireManufacturerCodeTable ON TireInventoryTable.TireManufacturerID = TireManufacturerCodeTable.TireManufacturerID " &
            "INNER JOIN UnitMasterTable ON TireInventoryTable.UnitID = UnitMasterTable.UnitID " &
            "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID"
    End Function

    ''' <summary>
    ''' Adds optimistic-concurrency parameters bound to the row's Original version. The delete only
    ''' removes the record if every listed column still holds the value that was first loaded.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_TireID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ActualMiles", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActualMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AnticipatedMiles", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AnticipatedMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_DateScrapped", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateScrapped", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LastUpdate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastUpdate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PurchaseDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PurchaseDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PurchasePrice", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PurchasePrice", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireCode", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireDefinitionID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireDefinitionID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireManufacturerID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireManufacturerID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TreadDepth", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TreadDepth", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_StartDepth", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartDepth", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EndDepth", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EndDepth", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyMiles", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyMiles", DataRowVersion.Original, Nothing))
        End With
        ' Nullable date columns use the pattern "col = @p OR @p IS NULL AND col IS NULL" because
        ' NULL = NULL is not true in SQL. If any other user changed a compared column, no row
        ' matches and nothing is deleted.
        cmdSQLDelete.CommandText = "DELETE FROM TireInventoryTable WHERE (TireID = @Original_TireID) AND (SystemID = @Original_SystemID) AND (Active = @Original_Active) AND (ActualMiles = @Original_ActualMiles) AND (AnticipatedMiles = @Original_AnticipatedMiles) AND (DateScrapped = @Original_DateScrapped OR @Original_DateScrapped IS NULL AND DateScrapped IS NULL) AND (LastUpdate = @Original_LastUpdate OR @Original_LastUpdate IS NULL AND LastUpdate IS NULL) AND (PurchaseDate = @Original_PurchaseDate OR @Original_PurchaseDate IS NULL AND PurchaseDate IS NULL) AND (PurchasePrice = @Original_PurchasePrice) AND (TireCode = @Original_TireCode) AND (TireDefinitionID = @Original_TireDefinitionID) AND (TireLocationID = @Original_TireLocationID) AND (TireManufacturerID = @Original_TireManufacturerID) AND (TreadDepth = @Original_TreadDepth) AND (StartDepth = @Original_StartDepth) AND (EndDepth = @Original_EndDepth) AND (UnitID = @Original_UnitID) AND (WarrantyDate = @Original_WarrantyDate OR @Original_WarrantyDate IS NULL AND WarrantyDate IS NULL) AND (WarrantyMiles = @Original_WarrantyMiles)"
    End Sub

    ''' <summary>
    ''' Insert parameters use the short constructor, which binds each one to the Current version of
    ''' the named DataTable column. TireID is not inserted because the database generates it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@TireCode", SqlDbType.NVarChar, 15, "TireCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@TireDefinitionID", SqlDbType.Int, 4, "TireDefinitionID"))
            .Add(New SqlParameter("@TireLocationID", SqlDbType.Int, 4, "TireLocationID"))
            .Add(New SqlParameter("@TireManufacturerID", SqlDbType.Int, 4, "TireManufacturerID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@PurchaseDate", SqlDbType.DateTime, 8, "PurchaseDate"))
            .Add(New SqlParameter("@PurchasePrice", SqlDbType.Money, 8, "PurchasePrice"))
            .Add(New SqlParameter("@AnticipatedMiles", SqlDbType.Money, 8, "AnticipatedMiles"))
            .Add(New SqlParameter("@ActualMiles", SqlDbType.Money, 8, "ActualMiles"))
            .Add(New SqlParameter("@TreadDepth", SqlDbType.Int, 4, "TreadDepth"))
            .Add(New SqlParameter("@StartDepth", SqlDbType.Int, 4, "StartDepth"))
            .Add(New SqlParameter("@EndDepth", SqlDbType.Int, 4, "EndDepth"))
            .Add(New SqlParameter("@DateScrapped", SqlDbType.DateTime, 8, "DateScrapped"))
            .Add(New SqlParameter("@LastUpdate", SqlDbType.DateTime, 8, "LastUpdate"))
            .Add(New SqlParameter("@WarrantyDate", SqlDbType.DateTime, 8, "WarrantyDate"))
            .Add(New SqlParameter("@WarrantyMiles", SqlDbType.Money, 8, "WarrantyMiles"))
        End With
        ' The SELECT appended after the INSERT reloads the new row by @@IDENTITY, which brings
        ' back the generated TireID together with the joined codes for the DataRow.
        cmdSQLInsert.CommandText = "INSERT INTO TireInventoryTable(SystemID, TireCode, Active, TireDefinitionID, TireLocationID, TireManufacturerID, UnitID, PurchaseDate, PurchasePrice, AnticipatedMiles, ActualMiles, TreadDepth, StartDepth, EndDepth, DateScrapped, LastUpdate, WarrantyDate, WarrantyMiles) VALUES (@SystemID, @TireCode, @Active, @TireDefinitionID, @TireLocationID, @TireManufacturerID, @UnitID, @PurchaseDate, @PurchasePrice, @AnticipatedMiles, @ActualMiles, @TreadDepth, @StartDepth, @EndDepth, @DateScrapped, @LastUpdate, @WarrantyDate, @WarrantyMiles);" & GetBasicSelectCommand() & " WHERE (TireID = @@IDENTITY)"
    End Sub

    ''' <summary>
    ''' Builds the list query from three settings. SortOrder chooses the column that is searched and
    ''' ordered, TypeSearch chooses how Criteria is compared, and Filter adds conditions. Every sort
    ''' branch starts strCriteria with " Where ", so the later " AND " clauses always follow a valid
    ''' WHERE.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strCriteria, strOrderBy As String
        strCriteria = Space(0)
        strOrderBy = Space(0)
        Select Case strSortOrder
            Case sortUnitCode
                strOrderBy = " UnitMasterTable.UnitCode, TireInventoryTable.TireCode, TireLocationTable.TireLocationCode "
                ' EXACT uses equality and CONTAINS wraps the text in % for LIKE. Any other search
                ' type, including FIND FIRST, uses >= so that the ordered result starts at the
                ' first code at or after the text. Single quotes are doubled so the criteria stays
                ' inside its SQL string literal.
                Select Case strTypeSearch
                    Case "EXACT"
                        strCriteria = " Where UnitMasterTable.UnitCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strCriteria = " Where UnitMasterTable.UnitCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strCriteria = " Where UnitMasterTable.UnitCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
            Case sortDefinitionCode
                strOrderBy = " TireDefinitionCodeTable.TireDefinitionCode, TireInventoryTable.TireCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        strCriteria = " Where TireDefinitionCodeTable.TireDefinitionCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strCriteria = " Where TireDefinitionCodeTable.TireDefinitionCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strCriteria = " Where TireDefinitionCodeTable.TireDefinitionCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
            Case sortLocationCode
                strOrderBy = " TireLocationTable.TireLocationCode, TireInventoryTable.TireCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        strCriteria = " Where TireLocationTable.TireLocationCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strCriteria = " Where TireLocationTable.TireLocationCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strCriteria = " Where TireLocationTable.TireLocationCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
            Case sortManufacturerCode
                strOrderBy = " TireManufacturerCodeTable.TireManufacturerCode, TireInventoryTable.TireCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        strCriteria = " Where TireManufacturerCodeTable.TireManufacturerCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strCriteria = " Where TireManufacturerCodeTable.TireManufacturerCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strCriteria = " Where TireManufacturerCodeTable.TireManufacturerCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
            ' The ID sorts compare numbers, so Criteria passes through Val. For example, "42"
            ' gives 42, "42abc" gives 42, and non-numeric text gives 0, which matches no ID.
            Case sortTireID
                strOrderBy = " TireInventoryTable.TireID "
                strCriteria = " Where TireInventoryTable.TireID = " & Val(Criteria) & " "
            Case sortUnitID
                strOrderBy = " UnitMasterTable.UnitID "
                strCriteria = " Where UnitMasterTable.UnitID = " & Val(Criteria) & " "
            Case Else
                strOrderBy = " TireInventoryTable.TireCode, TireLocationTable.TireLocationCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        strCriteria = " Where TireInventoryTable.TireCode  = '" & Replace(Criteria, "'", "''") & "' "
                    Case "CONTAINS"
                        strCriteria = " Where TireInventoryTable.TireCode Like '%" & Replace(Criteria, "'", "''") & "%' "
                    Case Else
                        strCriteria = " Where TireInventoryTable.TireCode  >= '" & Replace(Criteria, "'", "''") & "' "
                End Select
        End Select
        ' ACTIVE keeps only active tires, and "NO FILTER" or any other value adds no condition.
        Select Case Filter
            Case "ACTIVE"
                strCriteria = strCriteria & " AND TireInventoryTable.Active = 1 "
            Case filterExcessWear
                ' Keeps active tires whose share of tread used exceeds their share of anticipated
                ' miles used. For example, Start 12, End 2 and Tread 4 give 8/10 = 0.8, and 30000
                ' of 60000 miles give 0.5; since 0.8 > 0.5 the tire is listed. The tiny constant
                ' added to each divisor keeps a zero depth range or zero anticipated miles from
                ' dividing by zero.
                strCriteria = strCriteria & " AND TireInventoryTable.Active = 1 AND (((TireInventoryTable.StartDepth - TireInventoryTable.TreadDepth) /(TireInventoryTable.StartDepth - TireInventoryTable.EndDepth + .0000000000000000001)) > (TireInventoryTable.ActualMiles / (TireInventoryTable.AnticipatedMiles + .0000000000000000001))) "
        End Select
        ' The SystemID restriction is appended in every case, so a query never mixes records from
        ' other systems.
        strCriteria = strCriteria & " AND (TireInventoryTable.SystemID = " & SystemID & ") "
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strCriteria & " Order By " & strOrderBy & ";"
    End Sub

    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@TireCode", SqlDbType.NVarChar, 15, "TireCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@TireDefinitionID", SqlDbType.Int, 4, "TireDefinitionID"))
            .Add(New SqlParameter("@TireLocationID", SqlDbType.Int, 4, "TireLocationID"))
            .Add(New SqlParameter("@TireManufacturerID", SqlDbType.Int, 4, "TireManufacturerID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@PurchaseDate", SqlDbType.DateTime, 8, "PurchaseDate"))
            .Add(New SqlParameter("@PurchasePrice", SqlDbType.Money, 8, "PurchasePrice"))
            .Add(New SqlParameter("@AnticipatedMiles", SqlDbType.Money, 8, "AnticipatedMiles"))
            .Add(New SqlParameter("@ActualMiles", SqlDbType.Money, 8, "ActualMiles"))
            .Add(New SqlParameter("@TreadDepth", SqlDbType.Int, 4, "TreadDepth"))
            .Add(New SqlParameter("@StartDepth", SqlDbType.Int, 4, "StartDepth"))
            .Add(New SqlParameter("@EndDepth", SqlDbType.Int, 4, "EndDepth"))
            .Add(New SqlParameter("@DateScrapped", SqlDbType.DateTime, 8, "DateScrapped"))
            .Add(New SqlParameter("@LastUpdate", SqlDbType.DateTime, 8, "LastUpdate"))
            .Add(New SqlParameter("@WarrantyDate", SqlDbType.DateTime, 8, "WarrantyDate"))
            .Add(New SqlParameter("@WarrantyMiles", SqlDbType.Money, 8, "WarrantyMiles"))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ActualMiles", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActualMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AnticipatedMiles", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AnticipatedMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_DateScrapped", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateScrapped", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LastUpdate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastUpdate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PurchaseDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PurchaseDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PurchasePrice", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PurchasePrice", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireCode", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireDefinitionID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireDefinitionID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireManufacturerID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireManufacturerID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TreadDepth", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TreadDepth", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_StartDepth", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartDepth", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EndDepth", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EndDepth", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyMiles", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@TireID", SqlDbType.Int, 4, "TireID"))
        End With
        ' If any compared column changed in the database since loading, the UPDATE matches no row.
        ' The trailing SELECT returns the saved row with fresh joined codes, which matters when an
        ' ID changed and its code text must follow.
        cmdSQLUpdate.CommandText = "UPDATE TireInventoryTable SET SystemID = @SystemID, TireCode = @TireCode, Active = @Active, TireDefinitionID = @TireDefinitionID, TireLocationID = @TireLocationID, TireManufacturerID = @TireManufacturerID, UnitID = @UnitID, PurchaseDate = @PurchaseDate, PurchasePrice = @PurchasePrice, AnticipatedMiles = @AnticipatedMiles, ActualMiles = @ActualMiles, TreadDepth = @TreadDepth, StartDepth = @StartDepth, EndDepth = @EndDepth, DateScrapped = @DateScrapped, LastUpdate = @LastUpdate, WarrantyDate = @WarrantyDate, WarrantyMiles = @WarrantyMiles WHERE (SystemID = @Original_SystemID) AND (TireID = @Original_TireID) AND (Active = @Original_Active) AND (ActualMiles = @Original_ActualMiles) AND (AnticipatedMiles = @Original_AnticipatedMiles) AND (DateScrapped = @Original_DateScrapped OR @Original_DateScrapped IS NULL AND DateScrapped IS NULL) AND (LastUpdate = @Original_LastUpdate OR @Original_LastUpdate IS NULL AND LastUpdate IS NULL) AND (PurchaseDate = @Original_PurchaseDate OR @Original_PurchaseDate IS NULL AND PurchaseDate IS NULL) AND (PurchasePrice = @Original_PurchasePrice) AND (TireCode = @Original_TireCode) AND (TireDefinitionID = @Original_TireDefinitionID) AND (TireLocationID = @Original_TireLocationID) AND (TireManufacturerID = @Original_TireManufacturerID) AND (TreadDepth = @Original_TreadDepth) AND (StartDepth = @Original_StartDepth) AND (EndDepth = @Original_EndDepth) AND (UnitID = @Original_UnitID) AND (WarrantyDate = @Original_WarrantyDate OR @Original_WarrantyDate IS NULL AND WarrantyDate IS NULL) AND (WarrantyMiles = @Original_WarrantyMiles);" & GetBasicSelectCommand() & " WHERE (TireID = @TireID)"
    End Sub

    ''' <summary>
    ''' Finds the single record whose TireCode comes next after Criteria in ascending order. It
    ''' returns only TireID and TireCode, the two columns GetCurrentRow reads when PerformingLookup
    ''' is True.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        cmdSQLSelect.CommandText = "Select Top 1 TireInventoryTable.TireID, TireInventoryTable.TireCode " & _
                                            "From TireInventoryTable  " & _
                                            "Where TireInventoryTable.TireCode  > '" & Replace(Criteria, "'", "''") & "'  AND (TireInventoryTable.SystemID = " & SystemID & ") " & _
                                            " Order By TireInventoryTable.TireCode;"
    End Sub

    ''' <summary>
    ''' Mirror of CreateLookForward: it uses &lt; with DESC ordering, so the top row is the code
    ''' immediately before Criteria.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        cmdSQLSelect.CommandText = "Select Top 1 TireInventoryTable.TireID, TireInventoryTable.TireCode " & _
                                            "From TireInventoryTable  " & _
                                            "Where TireInventoryTable.TireCode  < '" & Replace(Criteria, "'", "''") & "'  AND (TireInventoryTable.SystemID = " & SystemID & ") " & _
                                            " Order By TireInventoryTable.TireCode DESC;"
    End Sub

    ''' <summary>
    ''' Returns the first code equal to or after Criteria. An exact match wins, otherwise the next
    ''' higher code is returned, within the current SystemID.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        cmdSQLSelect.CommandText = "Select Top 1 TireInventoryTable.TireID, TireInventoryTable.TireCode " & _
                            "From TireInventoryTable " & _
                            "Where TireInventoryTable.TireCode  >= '" & Replace(Criteria, "'", "''") & "' " & " AND (TireInventoryTable.SystemID = " & SystemID & ") " & _
                            "Order By TireInventoryTable.TireCode;"
    End Sub

    ''' <summary>
    ''' Looks up one record by numeric ID. Val turns non-numeric Criteria into 0, which returns no
    ''' row.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 TireInventoryTable.TireID, TireInventoryTable.TireCode " & _
                                            "From TireInventoryTable  " & _
                                            "Where TireInventoryTable.TireID  = " & Val(Criteria).ToString() & " AND (TireInventoryTable.SystemID = " & SystemID & ") " & _
                                            " Order By TireInventoryTable.TireID;"
    End Sub

    ''' <summary>
    ''' Loads the fld fields from drCurrentRow. When there is no usable row, it resets them to
    ''' defaults for a new record instead.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnFlag As Boolean

        blnFlag = False
        ' A row counts as unusable when it is missing, detached from its table, or has a null in
        ' its second column. Any of these sends control to the reset branch.
        If IsNothing(drCurrentRow) Then
            blnFlag = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnFlag = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnFlag = True
        End If

        If Not blnFlag Then
            fldIntTireID = drCurrentRow.Item("TireID")
            fldStrTireCode = drCurrentRow.Item("TireCode")
            ' During a lookup only the ID and code are copied, because the look commands select
            ' just those two columns. Reading the others would fail on such rows.
            If PerformingLookup = False Then
                fldB_Active = drCurrentRow.Item("Active")
                fldIntTireDefinitionID = drCurrentRow.Item("TireDefinitionID")
                fldStrTireDefinitionCode = drCurrentRow.Item("TireDefinitionCode")
                fldIntTireLocationID = drCurrentRow.Item("TireLocationID")
                fldStrTireLocationCode = drCurrentRow.Item("TireLocationCode")
                fldBMounted = drCurrentRow.Item("Mounted")
                fldIntTireManufacturerID = drCurrentRow.Item("TireManufacturerID")
                fldStrTireManufacturerCode = drCurrentRow.Item("TireManufacturerCode")
                fldIntUnitID = drCurrentRow.Item("UnitID")
                fldStrUnitCode = drCurrentRow.Item("UnitCode")
                fldStrUnitStatusCode = drCurrentRow.Item("UnitStatusCode")
                ' Null dates become New Date, the sentinel SaveCurrentRow turns back into null.
                ' This keeps a missing date missing across a load and save.
                If Not IsDBNull(drCurrentRow.Item("PurchaseDate")) Then
                    fldDPurchaseDate = drCurrentRow.Item("PurchaseDate")
                Else
                    fldDPurchaseDate = New Date
                End If
                fldSngPurchasePrice = drCurrentRow.Item("PurchasePrice")
                fldIntNumberOfFlats = drCurrentRow.Item("NumberFlats")
                fldSngFlatCost = drCurrentRow.Item("FlatCost")
                fldIntNumberOfRetreads = drCurrentRow.Item("NumberRetreads")
                fldSngRetreadCost = drCurrentRow.Item("RetreadCost")
                fldSngAnticipatedMiles = drCurrentRow.Item("AnticipatedMiles")
                fldSngActualMiles = drCurrentRow.Item("ActualMiles")
                fldSngTreadDepth = drCurrentRow.Item("TreadDepth")
                fldSngStartDepth = drCurrentRow.Item("StartDepth")
                fldSngEndDepth = drCurrentRow.Item("EndDepth")
                If Not IsDBNull(drCurrentRow.Item("DateScrapped")) Then
                    fldDDateScrapped = drCurrentRow.Item("DateScrapped")
                Else
                    fldDDateScrapped = New Date
                End If
                If Not IsDBNull(drCurrentRow.Item("LastUpdate")) Then
                    fldDLastUpdate = drCurrentRow.Item("LastUpdate")
                Else
                    fldDLastUpdate = New Date
                End If
                If Not IsDBNull(drCurrentRow.Item("WarrantyDate")) Then
                    fldDWarrantyDate = drCurrentRow.Item("WarrantyDate")
                Else
                    fldDWarrantyDate = New Date
                End If
                fldSngWarrantyMiles = drCurrentRow.Item("WarrantyMiles")
            End If
        Else
            ' Defaults for a new record. The definition, location, manufacturer and unit IDs start
            ' at 1 rather than 0, and the purchase and last-update dates start at today.
            fldIntTireID = 0
            fldStrTireCode = Space(0)
            fldB_Active = True
            fldIntTireDefinitionID = 1
            fldStrTireDefinitionCode = Space(0)
            fldIntTireLocationID = 1
            fldStrTireLocationCode = Space(0)
            fldBMounted = True
            fldIntTireManufacturerID = 1
            fldStrTireManufacturerCode = Space(0)
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldStrUnitStatusCode = Space(0)
            fldDPurchaseDate = Today
            fldSngPurchasePrice = 0
            fldSngAnticipatedMiles = 0
            fldSngActualMiles = 0
            fldSngTreadDepth = 0
            fldSngStartDepth = 0
            fldSngEndDepth = 0
            fldDDateScrapped = New Date
            fldDLastUpdate = Today
            fldDWarrantyDate = New Date
            fldSngWarrantyMiles = 0
            fldIntNumberOfFlats = 0
            fldSngFlatCost = 0
            fldIntNumberOfRetreads = 0
            fldSngRetreadCost = 0
        End If
    End Sub

    ''' <summary>
    ''' Copies the fld fields into drCurrentRow, so drCurrentRow must already exist. SystemID comes
    ''' from the base class state, not from a field, which ties every saved row to the current
    ''' system.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("TireCode") = fldStrTireCode
        drCurrentRow.Item("Active") = fldB_Active
        drCurrentRow.Item("TireDefinitionID") = fldIntTireDefinitionID
        drCurrentRow.Item("TireLocationID") = fldIntTireLocationID
        drCurrentRow.Item("TireManufacturerID") = fldIntTireManufacturerID
        drCurrentRow.Item("UnitID") = fldIntUnitID
        ' A purchase date left at New Date is saved as today rather than null.
        If fldDPurchaseDate <> CDate(Nothing) Then
            drCurrentRow.Item("PurchaseDate") = fldDPurchaseDate
        Else
            drCurrentRow.Item("PurchaseDate") = Today
        End If
        drCurrentRow.Item("PurchasePrice") = fldSngPurchasePrice
        drCurrentRow.Item("AnticipatedMiles") = fldSngAnticipatedMiles
        drCurrentRow.Item("ActualMiles") = fldSngActualMiles
        drCurrentRow.Item("TreadDepth") = fldSngTreadDepth
        drCurrentRow.Item("StartDepth") = fldSngStartDepth
        drCurrentRow.Item("EndDepth") = fldSngEndDepth
        ' DateScrapped and WarrantyDate left at New Date are stored as DBNull. These nulls are
        ' what the IS NULL branches of the update and delete commands match.
        If fldDDateScrapped <> CDate(Nothing) Then
            drCurrentRow.Item("DateScrapped") = fldDDateScrapped
        Else
            drCurrentRow.Item("DateScrapped") = DBNull.Value
        End If
        ' LastUpdate is always stamped with today's date on save, whatever the field holds.
        drCurrentRow.Item("LastUpdate") = Today
        If fldDWarrantyDate <> CDate(Nothing) Then
            drCurrentRow.Item("WarrantyDate") = fldDWarrantyDate
        Else
            drCurrentRow.Item("WarrantyDate") = DBNull.Value
        End If
        drCurrentRow.Item("WarrantyMiles") = fldSngWarrantyMiles
    End Sub

    ''' <summary>
    ''' A code chosen from a lookup only replaces the tire code field. The other fields keep their
    ''' values.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        fldStrTireCode = Value
    End Sub

    ''' <summary>
    ''' Names the column that holds the record's code, which is the same column the look commands
    ''' search and order by.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "TireCode"
        End Get
    End Property

    ''' <summary>
    ''' Registers the choices shown to users and their starting values: the ACTIVE filter, unit-code
    ''' sort and EXACT search. InitializeDataTable is called last, after these are set.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "TireInventoryTable"
        With colFilters
            .Add("ACTIVE")
            .Add(filterExcessWear)
            .Add("NO FILTER")
        End With
        Filter = "ACTIVE"
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortTireCode)
            .Add(sortDefinitionCode)
            .Add(sortLocationCode)
            .Add(sortManufacturerCode)
        End With
        SortOrder = sortUnitCode
        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "EXACT"
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Appends columns to the grid's first existing table style, so dg must already hold at least
    ''' one style. The column styles are then bound to this class's table through MappingName.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strColumnName As String
        Dim grid As New DataGridTableStyle
        Dim aCol As DataGridTextBoxColumn
        Dim colBool As DataGridBoolColumn

        strColumnName = FieldName
        grid = dg.TableStyles(0)
        aCol = New DataGridTextBoxColumn
        With aCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireCode"
            .HeaderText = "Tire Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        grid.GridColumnStyles.Add(aCol)
        colBool = New DataGridBoolColumn
        With colBool
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        grid.GridColumnStyles.Add(colBool)
        aCol = New DataGridTextBoxColumn
        With aCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 100
        End With
        grid.GridColumnStyles.Add(aCol)
        aCol = New DataGridTextBoxColumn
        With aCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitStatusCode"
            .HeaderText = "Unit Status Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        grid.GridColumnStyles.Add(aCol)
        aCol = New DataGridTextBoxColumn
        With aCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireLocationCode"
            .HeaderText = "Tire Location Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200
        End With
        grid.GridColumnStyles.Add(aCol)
        colBool = New DataGridBoolColumn
        With colBool
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Mounted"
            .HeaderText = "Mounted"
            .ReadOnly = True
            .Width = 55
        End With
        grid.GridColumnStyles.Add(colBool)
        aCol = New DataGridTextBoxColumn
        With aCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireManufacturerCode"
            .HeaderText = "Tire Manufacturer Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200
        End With
        grid.GridColumnStyles.Add(aCol)
        aCol = New DataGridTextBoxColumn
        With aCol
            ' The p2 format shows the computed fraction as a percentage with two decimals, so 0.5
            ' appears as 50.00 percent.
            .Format = "p2"
            .FormatInfo = Nothing
            .MappingName = "PercentDepth"
            .Alignment = HorizontalAlignment.Right
            .HeaderText = "% Depth Used"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        grid.GridColumnStyles.Add(aCol)
        aCol = New DataGridTextBoxColumn
        With aCol
            .Format = "p2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "PercentMiles"
            .HeaderText = "% Miles Used"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        grid.GridColumnStyles.Add(aCol)
        aCol = New DataGridTextBoxColumn
        With aCol
            .Format = "d"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "LastUpdate"
            .HeaderText = "Last Update"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        grid.GridColumnStyles.Add(aCol)
        ' The mapping name must equal dtMaster.TableName, otherwise the grid does not apply these
        ' column styles to the bound table.
        grid.MappingName = "TireInventoryTable"
        dg.TableStyles.Add(grid)
    End Sub

    ''' <summary>
    ''' Tells callers whether Criteria is a number or text. Only the two ID sorts are numeric, which
    ''' matches the Val conversion used for them in CreateSelectCommand.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortTireID, sortUnitID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
