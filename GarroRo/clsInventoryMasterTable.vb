' ************************************************************************************************
'
' Class:		clsInventoryMasterTable.vb
'
' Description:	Tables with one key
'
' ************************************************************************************************
Public Class clsInventoryMasterTable
	Inherits clsTableStandard

	' ************************************************************************************************
	'
	' Class:		clsInventoryMasterTable
	'
	' Inherits:		clsTableStandard
	'
	'******************************************************************************************
	'   Class Declaration
	'******************************************************************************************

	' ********************************************************************************************
	'   Public Constants
	'********************************************************************************************
	Public Const sortPartCode As String = "PART CODE"
	''' <summary>
	''' Sort keys that CreateSelectCommand compares against strSortOrder to choose the WHERE column
	''' and the ORDER BY list. A key that matches none of them falls through to the part-code
	''' branch. InitializeClass offers only the part, location and bin shelf keys in colSortOrders,
	''' so the last two keys below take effect only when a caller sets them directly.
	''' </summary>
	Public Const sortLocationCode As String = "LOCATION CODE"
	Public Const sortBinShelfCode As String = "BIN SHELF CODE"
	''' <summary>
	''' Picks an exact match on InventoryID built from Val(Criteria). It is also the only key for
	''' which TypeCriteria reports NumericCriteria.
	''' </summary>
	Public Const sortInventoryID As String = "INVENTORY ID"
	''' <summary>
	''' Unlike the other keys, this one ignores Criteria and the search type. CreateSelectCommand
	''' builds its WHERE from fldIntPartID and fldIntLocationID, so the caller must set those fields
	''' first.
	''' </summary>
	Public Const sortPartLocationLookup As String = "PartLocation"
	' ********************************************************************************************
	'   Public Variables (Part of the Object)
	'********************************************************************************************

	Public fldIntInventoryID As Integer = 0
	''' <summary>
	''' In-memory copy of one inventory row. GetCurrentRow fills these fields from drCurrentRow, and
	''' SaveCurrentRow writes them back into it.
	''' </summary>
	Public fldB_Active As Boolean = True
	Public fldIntPartID As Integer = 0
	''' <summary>
	''' PartCode and Description are not columns of InventoryMasterTable. GetCurrentRow fills the
	''' code and description strings only when the joined select has added those columns to
	''' dtMaster, and SaveCurrentRow never writes any of them back.
	''' </summary>
	Public fldStrPartCode As String = Space(0)
	Public fldStrDescription As String = Space(0)
	Public fldIntLocationID As Integer = 0
	Public fldStrLocationCode As String = Space(0)
	Public fldIntBinShelfID As Integer = 0
	Public fldStrBinShelfCode As String = Space(0)
	''' <summary>
	''' Held as Single here, declared Double in dtMaster and sent as Money to SQL Server.
	''' GetCurrentRow reads it through Decimal, and SaveCurrentRow writes it only in add mode.
	''' </summary>
	Public fldSngQtyOnHand As Single = 0
	Public fldSngPartCost As Single = 0
	''' <summary>
	''' The levels are whole numbers in memory although dtMaster declares them Double. On read,
	''' CType to Integer rounds to the nearest even whole number at the halfway point, so 2.5
	''' becomes 2 and 3.5 becomes 4.
	''' </summary>
	Public fldIntLowLevel As Integer = 0
	Public fldIntHighLevel As Integer = 0
	''' <summary>
	''' Starts as Today when the object is created. GetCurrentRow sets it to Nothing for a new
	''' record and to Today when the stored value is NULL.
	''' </summary>
	Public fldDateLastUpdate As Date = Today
	''' <summary>
	''' Both vendor IDs are joined with INNER JOIN in GetBasicSelectCommand. A row whose primary or
	''' alternate vendor ID has no VendorCodeTable match therefore never appears in the joined
	''' selects.
	''' </summary>
	Public fldIntPrimaryVendorID As Integer = 0
	Public fldStrPrimaryVendorCode As String = Space(0)
	Public fldIntAlternateVendorID As Integer = 0
	Public fldStrAlternateVendorCode As String = Space(0)

	'********************************************************************************************
	'  Overrided Subroutine to Create Table Definition in Memory.
	'********************************************************************************************

	'   Precondition:	None
	'	Postcondition:	Defines Database Fields
	Protected Overrides Sub CreateTable()

		' Defines only the 13 stored columns. The joined select returns 24 columns, 11 of them
		' extra (TotalCost, the part, category, location, bin shelf and vendor codes, Description
		' and the warranty fields). GetCurrentRow relies on this difference to tell which kind of
		' result filled the table.
		With Me.dtMaster.Columns
			' Column order matters. GetCurrentRow tests Item(1), which is Active, for DBNull to
			' detect an unfilled row.
			.Add("InventoryID", System.Type.GetType("System.Int32"))
			.Add("Active", System.Type.GetType("System.Boolean"))
			.Add("PartID", System.Type.GetType("System.Int32"))
			.Add("LocationID", System.Type.GetType("System.Int32"))
			.Add("BinShelfID", System.Type.GetType("System.Int32"))
			' Quantity, cost and level columns are Double here, while the SQL parameters use
			' Money.
			.Add("QtyOnHand", System.Type.GetType("System.Double"))
			.Add("PartCost", System.Type.GetType("System.Double"))
			.Add("LowLevel", System.Type.GetType("System.Double"))
			.Add("HighLevel", System.Type.GetType("System.Double"))
			.Add("LastUpdate", System.Type.GetType("System.DateTime"))
			.Add("PrimaryVendorID", System.Type.GetType("System.Int32"))
			.Add("AlternateVendorID", System.Type.GetType("System.Int32"))
			.Add("SystemID", System.Type.GetType("System.Int32"))
		End With

		' This name must equal the MappingName given to the table style in SetDataGrid, or the
		' grid columns built there will not bind to this table.
		Me.dtMaster.TableName = "InventoryMasterTable"
		' DataTableCollection.Add throws if dtMaster already belongs to a DataSet, so this routine
		' can run only once per table object.
		Me.dsMaster1.Tables.Add(Me.dtMaster)

	End Sub
	'End CreateTable

	'********************************************************************************************
	'  Overrided Function Get Basic Select Command
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Returns the select statement with all joined tables.
	Protected Overrides Function GetBasicSelectCommand() As String

		' Shared base for the select, insert-refresh and update-refresh commands. It ends without
		' a WHERE clause so that callers can append one. TOP caps the rows at intMaxRecords.
		' VendorCodeTable is joined twice, the second time under an alias, so that the primary and
		' alternate vendor codes come back as separate columns. Because every join is INNER, a row
		' whose part, location, bin shelf, either vendor or part category has no match is left
		' out. TotalCost is computed by the server, for example 2.5 × 4 = 10.
		Return "SELECT TOP " & Me.intMaxRecords.ToString() & _
			" InventoryMasterTable.InventoryID, InventoryMasterTable.SystemID, InventoryMasterTable.Active, " & _
			"InventoryMasterTable.PartID, InventoryMasterTable.LocationID, InventoryMasterTable.BinShelfID, " & _
			"InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost, " & _
			"InventoryMasterTable.PartCost * InventoryMasterTable.QtyOnHand AS TotalCost, " & _
			"InventoryMasterTable.LowLevel, InventoryMasterTable.HighLevel, InventoryMasterTable.LastUpdate, " & _
			"InventoryMasterTable.PrimaryVendorID, InventoryMasterTable.AlternateVendorID, " & _
			"PartCodeTable.PartCode, PartCodeTable.Description, PartCodeTable.WarrantyDays, " & _
			"PartCodeTable.WarrantyMiles, PartCodeTable.WarrantyHours, CategoryCodeTable.CategoryCode, " & _
			"LocationCodeTable.LocationCode, BinShelfCodeTable.BinShelfCode, " & _
			"VendorCodeTable.VendorCode AS PrimaryVendorCode, VendorCodeTable1.VendorCode AS AlternateVendorCode " & _
			"FROM InventoryMasterTable " & _
			"INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
			"INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
			"INNER JOIN BinShelfCodeTable ON InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID " & _
			"INNER JOIN VendorCodeTable ON InventoryMasterTable.PrimaryVendorID = VendorCodeTable.VendorID " & _
			"INNER JOIN VendorCodeTable VendorCodeTable1 ON InventoryMasterTable.AlternateVendorID = VendorCodeTable1.VendorID " & _
			"INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID "

	End Function
	'End GetBasicSelectCommand

	'********************************************************************************************
	'  Overrided Subroutine Create Delete Command
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Command created for this table.
	Protected Overrides Sub CreateDeleteCommand()

		' Every parameter reads the row's Original version, giving optimistic concurrency. The
		' delete removes the row only if each listed column still equals the value that was
		' loaded. If nothing matches, zero rows are affected, and the data adapter reports that as
		' a concurrency error.
		With cmdSQLDelete.Parameters
			.Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_AlternateVendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AlternateVendorID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_BinShelfID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BinShelfID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_HighLevel", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HighLevel", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_LastUpdate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastUpdate", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_LowLevel", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LowLevel", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_PartCost", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartCost", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_PartID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_PrimaryVendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PrimaryVendorID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_QtyOnHand", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QtyOnHand", DataRowVersion.Original, Nothing))
		End With

		' Only LastUpdate has the IS NULL pairing. A NULL in any other compared column makes the
		' equality false, so such a row cannot be deleted through this command.
		Me.cmdSQLDelete.CommandText = "DELETE FROM InventoryMasterTable WHERE (InventoryID = @Original_InventoryID) AND (SystemID = @Original_SystemID) AND (Active = @Original_Active) AND (AlternateVendorID = @Original_AlternateVendorID) AND (BinShelfID = @Original_BinShelfID) AND (HighLevel = @Original_HighLevel) AND (LastUpdate = @Original_LastUpdate OR @Original_LastUpdate IS NULL AND LastUpdate IS NULL) AND (LocationID = @Original_LocationID) AND (LowLevel = @Original_LowLevel) AND (PartCost = @Original_PartCost) AND (PartID = @Original_PartID) AND (PrimaryVendorID = @Original_PrimaryVendorID) AND (QtyOnHand = @Original_QtyOnHand)"

	End Sub
	'End CreateDeleteCommand

	'********************************************************************************************
	'  Overrided Subroutine Create Insert Command
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Command created for this table.
	Protected Overrides Sub CreateInsertCommand()

		' These parameters read the Current row version. InventoryID is left out because the
		' database generates it.
		With cmdSQLInsert.Parameters
			.Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
			.Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
			.Add(New SqlClient.SqlParameter("@PartID", SqlDbType.Int, 4, "PartID"))
			.Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
			.Add(New SqlClient.SqlParameter("@BinShelfID", SqlDbType.Int, 4, "BinShelfID"))
			.Add(New SqlClient.SqlParameter("@QtyOnHand", SqlDbType.Money, 4, "QtyOnHand"))
			.Add(New SqlClient.SqlParameter("@PartCost", SqlDbType.Money, 4, "PartCost"))
			.Add(New SqlClient.SqlParameter("@LowLevel", SqlDbType.Money, 4, "LowLevel"))
			.Add(New SqlClient.SqlParameter("@HighLevel", SqlDbType.Money, 4, "HighLevel"))
			.Add(New SqlClient.SqlParameter("@LastUpdate", SqlDbType.DateTime, 8, "LastUpdate"))
			.Add(New SqlClient.SqlParameter("@PrimaryVendorID", SqlDbType.Int, 4, "PrimaryVendorID"))
			.Add(New SqlClient.SqlParameter("@AlternateVendorID", SqlDbType.Int, 4, "AlternateVendorID"))
		End With

		' The select appended after the insert fetches the new row, joined columns included, by
		' @@IDENTITY. The adapter can then refresh the DataRow with the generated InventoryID,
		' TotalCost and code strings.
		Me.cmdSQLInsert.CommandText = "INSERT INTO InventoryMasterTable(Active, SystemID, PartID, LocationID, BinShelfID, QtyOnHand, PartCost, LowLevel, HighLevel, LastUpdate, PrimaryVendorID, AlternateVendorID ) VALUES (@Active, @SystemID, @PartID, @LocationID, @BinShelfID, @QtyOnHand, @PartCost, @LowLevel, @HighLevel, @LastUpdate, @PrimaryVendorID, @AlternateVendorID); " & Me.GetBasicSelectCommand() & " WHERE (InventoryID = @@IDENTITY)"

	End Sub
	'End CreateInsertCommand

	'********************************************************************************************
	'  Overrided Subroutine Create Select Command
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Command created for this table.
	Protected Overrides Sub CreateSelectCommand()

		' The WHERE clause is built from the sort key, the search type and Criteria. "FIND FIRST"
		' uses >=, which returns every row at or after the criteria in sort order. Any other
		' search type uses LIKE '%…%'. Single quotes are doubled before embedding, so O'Neil
		' becomes 'O''Neil'. An empty criteria matches every non-NULL code in both modes.
		Dim strSearch As String = Space(0)
		Dim StrSort As String = Space(0)

		' The location sort uses part code as a tie-breaker, so parts stored at the same location
		' list alphabetically.
		If (Me.strSortOrder = clsInventoryMasterTable.sortLocationCode) Then
			StrSort = "LocationCodeTable.LocationCode, PartCodeTable.PartCode"

			If (Me.strTypeSearch = "FIND FIRST") Then
				strSearch = "Where LocationCodeTable.LocationCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
			Else
				strSearch = "Where LocationCodeTable.LocationCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
			End If

		ElseIf (Me.strSortOrder = clsInventoryMasterTable.sortBinShelfCode) Then
			StrSort = "BinShelfCodeTable.BinShelfCode, PartCodeTable.PartCode"

			If (Me.strTypeSearch = "FIND FIRST") Then
				strSearch = "Where BinShelfCodeTable.BinShelfCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
			Else
				strSearch = "Where BinShelfCodeTable.BinShelfCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
			End If

		ElseIf (Me.strSortOrder = clsInventoryMasterTable.sortInventoryID) Then
			StrSort = "InventoryMasterTable.InventoryID"
			' Val takes the leading digits of Criteria, so "12abc" gives 12 and "abc" gives 0. The
			' search type is ignored for this key.
			strSearch = "Where InventoryMasterTable.InventoryID  = " & Val(Me.Criteria) & " "

		ElseIf (Me.strSortOrder = clsInventoryMasterTable.sortPartLocationLookup) Then
			' This clause has no trailing space, but the clauses appended next start with a space,
			' so the SQL stays well-formed.
			strSearch = "Where PartCodeTable.PartID = " & Me.fldIntPartID.ToString & " AND LocationCodeTable.LocationID = " & Me.fldIntLocationID.ToString

			StrSort = "InventoryMasterTable.InventoryID"

		Else 'default is Part Code
			StrSort = "PartCodeTable.PartCode, LocationCodeTable.LocationCode"

			If (Me.strTypeSearch = "FIND FIRST") Then
				strSearch = "Where PartCodeTable.PartCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
			Else
				strSearch = "Where PartCodeTable.PartCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
			End If
		End If

		' Every branch above produces a WHERE, so these appended AND clauses always follow a
		' condition. Only the exact string "ACTIVE" adds the active test; "NO FILTER" or any other
		' value adds nothing.
		If (Me.Filter = "ACTIVE") Then
			strSearch = strSearch & " AND InventoryMasterTable.Active = 1 "
		End If

		' Always restricts rows to the current SystemID, whatever the sort or filter.
		strSearch = strSearch & " AND InventoryMasterTable.SystemID = " & Me.SystemID & " "

		' With criteria AB, the active filter and SystemID 3, the text becomes "…Where
		' PartCodeTable.PartCode >= 'AB' AND InventoryMasterTable.Active = 1 AND
		' InventoryMasterTable.SystemID = 3 Order By PartCodeTable.PartCode,
		' LocationCodeTable.LocationCode;".
		Me.cmdSQLSelect.CommandText = Me.GetBasicSelectCommand() & strSearch & " Order By " & StrSort & ";"

	End Sub
	'End Sub

	'********************************************************************************************
	'  Overrided Subroutine Create Update Command
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Command created for this table.
	Protected Overrides Sub CreateUpdateCommand()

		' The SET clause changes SystemID, Active, BinShelfID, both levels, LastUpdate and both
		' vendors. PartID, LocationID, QtyOnHand and PartCost keep their stored values through
		' this command.
		With cmdSQLUpdate.Parameters
			.Add(New SqlClient.SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
			.Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
			.Add(New SqlClient.SqlParameter("@BinShelfID", SqlDbType.Int, 4, "BinShelfID"))
			.Add(New SqlClient.SqlParameter("@QtyOnHand", SqlDbType.Money, 4, "QtyOnHand"))
			.Add(New SqlClient.SqlParameter("@PartCost", SqlDbType.Money, 4, "PartCost"))
			.Add(New SqlClient.SqlParameter("@LowLevel", SqlDbType.Money, 4, "LowLevel"))
			.Add(New SqlClient.SqlParameter("@HighLevel", SqlDbType.Money, 4, "HighLevel"))
			.Add(New SqlClient.SqlParameter("@LastUpdate", SqlDbType.DateTime, 8, "LastUpdate"))
			.Add(New SqlClient.SqlParameter("@PrimaryVendorID", SqlDbType.Int, 4, "PrimaryVendorID"))
			.Add(New SqlClient.SqlParameter("@AlternateVendorID", SqlDbType.Int, 4, "AlternateVendorID"))
			.Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Active", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_AlternateVendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AlternateVendorID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_BinShelfID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BinShelfID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_HighLevel", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HighLevel", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_LastUpdate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastUpdate", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_LowLevel", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LowLevel", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_PartCost", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartCost", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_PartID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_PrimaryVendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PrimaryVendorID", DataRowVersion.Original, Nothing))
			.Add(New SqlClient.SqlParameter("@Original_QtyOnHand", SqlDbType.Money, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QtyOnHand", DataRowVersion.Original, Nothing))
			' Reads the Current InventoryID for the refresh select that follows the UPDATE, so the
			' adapter receives the joined row again.
			.Add(New SqlClient.SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
		End With

		' The concurrency WHERE compares only a subset of the original values. A concurrent change
		' to quantity, cost, part, location or LastUpdate does not stop this update, but a change
		' to any compared column makes it affect zero rows.
		Me.cmdSQLUpdate.CommandText = "UPDATE InventoryMasterTable SET SystemID = @SystemID, Active = @Active, BinShelfID = @BinShelfID, LowLevel = @LowLevel, HighLevel = @HighLevel, LastUpdate = @LastUpdate, PrimaryVendorID = @PrimaryVendorID, AlternateVendorID = @AlternateVendorID WHERE (InventoryID = @Original_InventoryID) AND (SystemID = @Original_SystemID) AND (Active = @Original_Active) AND (AlternateVendorID = @Original_AlternateVendorID) AND (BinShelfID = @Original_BinShelfID) AND (HighLevel = @Original_HighLevel) AND (LowLevel = @Original_LowLevel) AND (PrimaryVendorID = @Original_PrimaryVendorID) ;" & Me.GetBasicSelectCommand() & " WHERE (InventoryID = @InventoryID)"

	End Sub
	'End CreateUpdateCommand 

	'********************************************************************************************
	'   Overrided Subroutine Create Look Forward Command
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Command created for this table.
	Protected Overrides Sub CreateLookForward()

		' no code defined


	End Sub
	'End CreateLookForward

	'********************************************************************************************
	'   Overrided Subroutine Create Look Backward Command
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Command created for this table.
	Protected Overrides Sub CreateLookBackward()

		' no code defined


	End Sub
	'End CreateLookBackward

	'********************************************************************************************
	'   Overrided Subroutine Create Look Code Command
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Command created for this table.
	Protected Overrides Sub CreateLookCode()

		' Finds the row for the current part and location pair. It writes into cmdSQLSelect, the
		' same command CreateSelectCommand fills, so whichever ran last decides what is fetched.
		' SELECT * returns only the 13 stored columns, so GetCurrentRow leaves the code strings
		' unchanged afterwards.
		Me.cmdSQLSelect.CommandText = "Select Top 1 * From InventoryMasterTable " & _
			" Where InventoryMasterTable.SystemID = " & Me.SystemID & _
			" AND PartID = " & Me.fldIntPartID.ToString & _
			" AND LocationID = " & Me.fldIntLocationID.ToString & _
			";"

	End Sub
	'End Sub

	'********************************************************************************************
	'   Overrided Subroutine Create Look ID Command
	'********************************************************************************************

	'   Precondition:	Requires a criteria
	'   Postcondition:	Command created for this table.

	Protected Overrides Sub CreateLookID()

		' build a SQL string that searches for the inventory id in the criteria
		' the sql command is saved in the object memory

		Me.cmdSQLSelect.CommandText = "Select Top 1 * From InventoryMasterTable " & _
			"  Where InventoryMasterTable.SystemID = " & Me.SystemID & _
			" AND InventoryID = " & Val(Me.Criteria) & _
			" Order By InventoryID;"

	End Sub
	'End CreateLookID

	'********************************************************************************************
	'   Overrided Function Get Current Row into Memory
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Row is retrieved and assigned to local memory

	Protected Overrides Sub GetCurrentRow()

		' get current row of values
		Dim boolNewRecord As Boolean = False

		' A record counts as new in three cases: no current row, a row created but not yet added
		' to a table (Detached), or a row whose Active cell is still DBNull.
		If IsNothing(Me.drCurrentRow) Then
			boolNewRecord = True
		ElseIf Me.drCurrentRow.RowState = DataRowState.Detached Then
			boolNewRecord = True
		ElseIf IsDBNull(Me.drCurrentRow.Item(1)) Then
			boolNewRecord = True
		End If

		' Direct CType casts here throw on DBNull. Only LastUpdate is checked, so every other
		' column must be non-NULL in the source data.
		If Not boolNewRecord Then

			Me.fldIntInventoryID = CType(drCurrentRow.Item("InventoryID"), Integer)
			Me.fldB_Active = CType(drCurrentRow.Item("Active"), Boolean)
			Me.fldIntPartID = CType(drCurrentRow.Item("PartID"), Integer)
			Me.fldIntLocationID = CType(drCurrentRow.Item("LocationID"), Integer)
			Me.fldIntBinShelfID = CType(drCurrentRow.Item("BinShelfID"), Integer)
			' Converts through Decimal before narrowing to Single, so a stored 12.5 arrives as
			' 12.5.
			Me.fldSngQtyOnHand = CType(CType(drCurrentRow.Item("QtyOnHand"), Decimal), Single)
			Me.fldSngPartCost = CType(CType(drCurrentRow.Item("PartCost"), Decimal), Single)
			Me.fldIntLowLevel = CType(drCurrentRow.Item("LowLevel"), Integer)
			Me.fldIntHighLevel = CType(drCurrentRow.Item("HighLevel"), Integer)

			' A NULL date is replaced by Today rather than kept empty.
			If (Not (IsDBNull(drCurrentRow.Item("LastUpdate")))) Then
				Me.fldDateLastUpdate = CType(drCurrentRow.Item("LastUpdate"), Date)
			Else
				Me.fldDateLastUpdate = Today
			End If

			Me.fldIntPrimaryVendorID = CType(drCurrentRow.Item("PrimaryVendorID"), Integer)
			Me.fldIntAlternateVendorID = CType(drCurrentRow.Item("AlternateVendorID"), Integer)
			' The 22-column test separates results: a joined select leaves dtMaster with 24
			' columns, while the SELECT * lookups leave it with 13. The code strings are copied
			' only in the first case.
			If (Me.dtMaster.Columns.Count > 22) Then
				Me.fldStrPartCode = CType(drCurrentRow.Item("PartCode"), String)
				Me.fldStrDescription = CType(drCurrentRow.Item("Description"), String)
				Me.fldStrLocationCode = CType(drCurrentRow.Item("LocationCode"), String)
				Me.fldStrBinShelfCode = CType(drCurrentRow.Item("BinShelfCode"), String)
				Me.fldStrPrimaryVendorCode = CType(drCurrentRow.Item("PrimaryVendorCode"), String)
				Me.fldStrAlternateVendorCode = CType(drCurrentRow.Item("AlternateVendorCode"), String)
			End If
		Else
			' Defaults for a new record. The related-row IDs start at 1 rather than 0, and
			' fldStrDescription keeps whatever value it held before.
			Me.fldIntInventoryID = 0
			Me.fldB_Active = True
			Me.fldIntPartID = 1
			Me.fldStrPartCode = Space(0)
			Me.fldIntLocationID = 1
			Me.fldStrLocationCode = Space(0)
			Me.fldIntBinShelfID = 1
			Me.fldStrBinShelfCode = Space(0)
			Me.fldSngQtyOnHand = 0
			Me.fldSngPartCost = 0
			Me.fldIntLowLevel = 0
			Me.fldIntHighLevel = 0
			' Nothing for a Date is its minimum value, 1/1/0001. SaveCurrentRow stamps Today
			' regardless, so this value is never stored.
			Me.fldDateLastUpdate = Nothing
			Me.fldIntPrimaryVendorID = 1
			Me.fldStrPrimaryVendorCode = Space(0)
			Me.fldIntAlternateVendorID = 1
			Me.fldStrAlternateVendorCode = Space(0)
		End If

	End Sub
	'End GetCurrentRow

	'********************************************************************************************
	'   Overrided Subroutine  Save Row from Memory -- Must be called inside try catch block
	'********************************************************************************************

	'   Precondition:	None
	'   Postcondition:	Row is saved from memory to local object 
	Protected Overrides Sub SaveCurrentRow()

		' put the values into the current row
		' if this is empty, I need to add a record on add
		' if this is not empty, I should not change it
		' in the record.
		' the Insert command works because the system id is added there.
		drCurrentRow.Item("SystemID") = Me.SystemID
		' InventoryID is not written because the database assigns it. SystemID is always taken
		' from the object, which ties every saved row to the current system.
		drCurrentRow.Item("Active") = Me.fldB_Active
		drCurrentRow.Item("PartID") = Me.fldIntPartID
		drCurrentRow.Item("LocationID") = Me.fldIntLocationID
		drCurrentRow.Item("BinShelfID") = Me.fldIntBinShelfID
		drCurrentRow.Item("LowLevel") = Me.fldIntLowLevel
		drCurrentRow.Item("HighLevel") = Me.fldIntHighLevel
		' LastUpdate is always set to today's date here; fldDateLastUpdate is ignored on save.
		drCurrentRow.Item("LastUpdate") = Today
		drCurrentRow.Item("PrimaryVendorID") = Me.fldIntPrimaryVendorID
		drCurrentRow.Item("AlternateVendorID") = Me.fldIntAlternateVendorID

		' Quantity and cost are written only when adding. This matches the update command, which
		' does not change either column.
		If (Me.bAddMode) Then
			drCurrentRow.Item("QtyOnHand") = Me.fldSngQtyOnHand
			drCurrentRow.Item("PartCost") = Me.fldSngPartCost
		End If

	End Sub
	'End SaveCurrentRow

	'********************************************************************************************
	'   Must implement to satisfy inheritence.
	'********************************************************************************************

	Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
	End Sub
	'End AddCodeFromLookup

	Public Overrides ReadOnly Property FieldName() As String
		Get
		End Get
	End Property
	'End FieldName

	Public Overrides Sub InitializeClass()

		' Order matters: the filter, sort and search settings are put in place before
		' InitializeDataTable runs.
		Me.TableName = "InventoryMasterTable"

		' must include Filter Dictionary
		With Me.colFilters
			' These strings must match what CreateSelectCommand tests. Only "ACTIVE" narrows the
			' rows.
			.Add("ACTIVE")
			.Add("NO FILTER")
		End With
		Me.Filter = "ACTIVE"

		' must include Sort Dictionary -- first is default
		With Me.colSortOrders
			' The first entry is the default. INVENTORY ID and PartLocation are not offered here.
			.Add(sortPartCode)
			.Add(sortLocationCode)
			.Add(sortBinShelfCode)
		End With
		' Sort is replacing DefaultSortOrder
		Me.SortOrder = clsInventoryMasterTable.sortPartCode

		With Me.colSearches
			' "FIND FIRST" selects the >= comparison. "CONTAINS" reaches the LIKE branch because
			' it is not "FIND FIRST".
			.Add("FIND FIRST")
			.Add("CONTAINS")
		End With
		' Search is replacing DefaultSearch
		Me.TypeSearch = "FIND FIRST"

		' initializes the table (call the createtable routine and creates the dataview)
		Me.InitializeDataTable()

	End Sub
	'End Sub

	Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

		' add table columns to the table style
		Dim dgTextBoxColumn As System.Windows.Forms.DataGridTextBoxColumn

		Dim tsReports As New DataGridTableStyle

		Dim strSelectedTableName As String

		strSelectedTableName = Me.FieldName

		' Columns are appended to the grid's first existing table style, so the grid must already
		' hold at least one style when this is called.
		tsReports = dg.TableStyles(0)

		' Active appears as a read-only checkbox.
		Dim dgBoolColumn As New DataGridBoolColumn
		With dgBoolColumn
			.MappingName = "Active"
			.HeaderText = "Active"
			.ReadOnly = True

			.Width = 65

		End With
		tsReports.GridColumnStyles.Add(dgBoolColumn)

		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			.Format = ""
			.FormatInfo = Nothing
			' The code columns exist only after a joined select has filled dtMaster. After a
			' SELECT * lookup these mappings find no data.
			.MappingName = "LocationCode"
			.HeaderText = "Location Code"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 125

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)


		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "PartCode"
			.HeaderText = "Part Code"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 300

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)

		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "BinShelfCode"
			.HeaderText = "Bin Shelf Code"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 125

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)

		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			' N1 shows one decimal place, so 12.345 displays as 12.3.
			.Format = "N1"
			.Alignment = HorizontalAlignment.Right
			.FormatInfo = Nothing
			.MappingName = "QtyOnHand"
			.HeaderText = "Qty On Hand"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 90

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)

		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			' N4 shows four decimal places, so a cost of 2.5 displays as 2.5000.
			.Format = "N4"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "PartCost"
			.HeaderText = "Part Cost"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 90

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)

		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			' c2 formats the server-computed TotalCost as currency with two decimals in the
			' current culture.
			.Format = "c2"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "TotalCost"
			.HeaderText = "Total Cost"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 100

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)

		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			' N0 shows whole numbers with group separators, so 1500 displays as 1,500.
			.Format = "N0"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "LowLevel"
			.HeaderText = "Low Level"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 100

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)

		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			.Format = "N0"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "HighLevel"
			.HeaderText = "High Level"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 100

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)

		dgTextBoxColumn = New DataGridTextBoxColumn
		With dgTextBoxColumn
			' The d format shows the short date of the current culture, without the time.
			.Format = "d"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "LastUpdate"
			.HeaderText = "Last Update"
			.TextBox.Enabled = False
			.ReadOnly = True

			.Width = 100

		End With
		tsReports.GridColumnStyles.Add(dgTextBoxColumn)

		' Matches dtMaster.TableName, set to the same name in CreateTable, so the grid applies
		' this style to the table.
		tsReports.MappingName = "InventoryMasterTable"
		dg.TableStyles.Add(tsReports)

	End Sub
	'End Sub

	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get

			' Only the INVENTORY ID sort reports numeric criteria, matching the Val() lookup in
			' CreateSelectCommand. PartLocation falls into Else and reports string criteria,
			' although its search ignores Criteria.
			Select Case Me.SortOrder
				Case clsInventoryMasterTable.sortInventoryID
					Return eTypeCriteria.NumericCriteria

				Case Else     ' sort by PartCode
					Return eTypeCriteria.StringCriteria

			End Select

		End Get
	End Property

End Class
