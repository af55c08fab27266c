' Maps the inventory transaction table to a data row and a set of public fields, and builds the
' SQL for each DataAdapter command on top of the base clsTableStandard plumbing.
' GetBasicSelectCommand supplies one joined SELECT that the select, insert and update commands all
' reuse. Because of that, rows read back after a save carry the same joined vendor, employee,
' part, location and on-hand columns as rows from a search. CreateSelectCommand turns the current
' sort order, search type, filter and SystemID into a WHERE and ORDER BY clause. GetCurrentRow
' copies the current data row into the fld fields and derives totals, and SaveCurrentRow writes
' the editable fields back before the adapter saves. InitializeClass fills the sort, filter and
' search choices that the select builder switches on.
Imports System.Data.SqlClient

''' <summary>
''' Rows come from InventoryTransactionTable joined to the inventory master, vendor, employee, part
''' and location tables, but only the transaction table's own columns are inserted, updated or
''' deleted.
''' </summary>
Public Class clsInventoryTransactionTable
    Inherits GarroRo.clsTableStandard

#Region "Public Constants"
  ''' <summary>
  ''' Filter values offered by InitializeClass. CreateSelectCommand compares the chosen one against
  ''' the Source column, except typeTransfer, which matches both the TRANSFER IN and TRANSFER OUT
  ''' sources.
  ''' </summary>
  Public Const typePO As String = "PURCHASE ORDER"
  Public Const typeAdj As String = "ADJUSTMENT"
  Public Const typeRepairOrder As String = "REPAIR ORDER"
  Public Const typeReturn As String = "RETURN"
  Public Const typeTransfer As String = "TRANSFER"
  Public Const typeSupplies As String = "SUPPLIES"
  Public Const typeFluidTicket As String = "FLUID TICKET"
  Public Const typeQuickReceipt As String = "QUICK RECEIPT"

#End Region

#Region "Protected constants (sort order)"
    ''' <summary>
    ''' Sort choices offered by InitializeClass. CreateSelectCommand switches on the selected one to
    ''' pick both the ORDER BY list and the column the search text is applied to, and any unmatched
    ''' value falls to the part code sort.
    ''' </summary>
    Protected Const sortPartCode As String = "PART CODE"
    Protected Const sortLocationCode As String = "LOCATION CODE"
    Protected Const sortUserName As String = "USER NAME"
    Protected Const sortSource As String = "SOURCE"
    Protected Const sortTranNo As String = "TRANSACTION #"
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Protected Const sortTicketID As String = "TICKET ID"

#End Region

#Region "All fields are Public"

  ''' <summary>
  ''' Public mirror of the current row: GetCurrentRow fills these and SaveCurrentRow writes the
  ''' editable ones back. The code, Current and Total fields come from joined tables or arithmetic
  ''' and are never saved.
  ''' </summary>
  Public fldIntTransactionID As Int32 = 0
  Public fldIntInventoryID As Int32 = 0
  Public fldIntTicketID As Int32 = 0
  Public fldIntVendorID As Int32 = 0
  Public fldStrVendorCode As String = Space(0)
  Public fldIntEmployeeID As Int32 = 0
  Public fldStrEmployeeCode As String = Space(0)
  ''' <summary>
  ''' CDate(Nothing) gives the default Date value; GetCurrentRow also uses it when TranDate is NULL.
  ''' </summary>
  Public fldDateTranDate As Date = CDate(Nothing)
  Public fldStrPONumber As String = Space(0)
  Public fldStrSource As String = Space(0)
  Public fldStrUserName As String = Space(0)
  Public fldStrPartCode As String = Space(0)
  Public fldStrLocationCode As String = Space(0)
  ''' <summary>
  ''' Amounts are held as Single although the database columns are Money and the data table columns
  ''' are Double, so values are narrowed when read and widened again, then rounded, when saved.
  ''' </summary>
  Public fldSngOldQtyOnHand As Single = 0#
  Public fldSngOldPartCost As Single = 0#
  ''' <summary>
  ''' The Old, New and Current totals are part cost times quantity on hand, computed in
  ''' GetCurrentRow.
  ''' </summary>
  Public fldSngOldTotal As Single = 0#
  Public fldSngNewQtyOnHand As Single = 0#
  Public fldSngNewPartCost As Single = 0#
  Public fldSngNewTotal As Single = 0#
  ''' <summary>
  ''' Current values come from the joined inventory master row, not from this transaction, so they
  ''' show the stock as it is now rather than as it was when the transaction was recorded.
  ''' </summary>
  Public fldSngCurrentQtyOnHand As Single = 0#
  Public fldSngCurrentPartCost As Single = 0#
  Public fldSngCurrentTotal As Single = 0#
  Public fldSngTranQuantity As Single = 0#
  Public fldSngTranCost As Single = 0#
  Public fldSngTranTax As Single = 0#
  Public fldSngTranFreight As Single = 0#
  ''' <summary>
  ''' Cost times quantity plus freight plus tax; see GetCurrentRow.
  ''' </summary>
  Public fldSngTranTotal As Single = 0#

#End Region

#Region "Constructor, CreateTable and GetBasicSelectCommand"

  ''' <summary>
  ''' Only calls the base constructor; the sort, filter and search setup happens in InitializeClass.
  ''' </summary>
  Public Sub New()

    MyBase.New()

  End Sub

  ''' <summary>
  ''' Defines the columns that belong to InventoryTransactionTable itself. The joined columns
  ''' GetCurrentRow reads (VendorCode, EmployeeCode, PartCode, LocationCode, QtyOnHand, PartCost)
  ''' are not listed, so they must arrive with the select results.
  ''' </summary>
  Protected Overrides Sub CreateTable()

    ' Column names must match the names used in the SELECT and the SqlParameter source columns
    ' below, since the adapter maps values by column name.
    With dtMaster.Columns
      ' TransactionID is assigned by the database on insert, so SaveCurrentRow never writes it.
      .Add("TransactionID", System.Type.GetType("System.Int32"))
      .Add("InventoryID", System.Type.GetType("System.Int32"))
      .Add("TicketID", System.Type.GetType("System.Int32"))
      .Add("VendorID", System.Type.GetType("System.Int32"))
      .Add("EmployeeID", System.Type.GetType("System.Int32"))
      .Add("TranDate", System.Type.GetType("System.DateTime"))
      .Add("PONumber", System.Type.GetType("System.String"))
      .Add("Source", System.Type.GetType("System.String"))
      .Add("UserName", System.Type.GetType("System.String"))
      ' The Money columns are held as Double in the data table.
      .Add("OldQtyOnHand", System.Type.GetType("System.Double"))
      .Add("OldPartCost", System.Type.GetType("System.Double"))
      .Add("NewQtyOnHand", System.Type.GetType("System.Double"))
      .Add("NewPartCost", System.Type.GetType("System.Double"))
      .Add("TranQty", System.Type.GetType("System.Double"))
      .Add("TranCost", System.Type.GetType("System.Double"))
      .Add("TranTax", System.Type.GetType("System.Double"))
      .Add("TranFreight", System.Type.GetType("System.Double"))
      ' SystemID is filled from Me.SystemID in SaveCurrentRow and is part of every select filter
      ' and every update and delete match.
      .Add("SystemID", System.Type.GetType("System.Int32"))
    End With

    ' Set the table name
    dtMaster.TableName = "InventoryTransactionTable"

    ' Add the table to the dataset
    dsMaster1.Tables.Add(dtMaster)

  End Sub

  ''' <summary>
  ''' Shared base query used by CreateSelectCommand and by the trailing re-read in the insert and
  ''' update commands, so every path returns the same column set.
  ''' </summary>
  Protected Overrides Function GetBasicSelectCommand() As String

    ' intMaxRecords caps the row count; for example, 500 gives SELECT TOP 500. Every join is
    ' INNER, so a transaction whose inventory, vendor, employee, part or location row is missing
    ' is left out. The text ends in a space and has no WHERE, so callers append their own WHERE
    ' clause.
    Return "SELECT TOP " & _
           intMaxRecords.ToString & _
           " InventoryTransactionTable.TransactionID, InventoryTransactionTable.SystemID, InventoryTransactionTable.InventoryID, " & _
           "InventoryTransactionTable.TicketID, InventoryTransactionTable.VendorID, VendorCodeTable.VendorCode, " & _
           "InventoryTransactionTable.EmployeeID, EmployeeMasterTable.EmployeeCode, InventoryTransactionTable.PONumber, " & _
           "InventoryTransactionTable.Source, InventoryTransactionTable.UserName, InventoryTransactionTable.TranDate, " & _
           "InventoryTransactionTable.OldQtyOnHand, InventoryTransactionTable.OldPartCost, InventoryTransactionTable.NewQtyOnHand, " & _
           "InventoryTransactionTable.NewPartCost, InventoryTransactionTable.TranQty, InventoryTransactionTable.TranCost, " & _
           "InventoryTransactionTable.TranTax, InventoryTransactionTable.TranFreight, PartCodeTable.PartCode, LocationCodeTable.LocationCode, " & _
           "InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost FROM InventoryTransactionTable INNER JOIN InventoryMasterTable " & _
           "ON InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN VendorCodeTable ON " & _
           "InventoryTransactionTable.VendorID = VendorCodeTable.VendorID INNER JOIN EmployeeMasterTable ON " & _
           "InventoryTransactionTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN PartCodeTable ON " & _
           "InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN LocationCodeTable ON " & _
           "InventoryMasterTable.LocationID = LocationCodeTable.LocationID "

  End Function

#End Region

#Region "Create the Delete, Insert, Select and Update commands"

  ''' <summary>
  ''' Delete matches the row on every original column value. If another user changed any of them,
  ''' the DELETE affects no rows and the adapter reports a concurrency error instead of removing the
  ''' changed row.
  ''' </summary>
  Protected Overrides Sub CreateDeleteCommand()

    ' Add the parameters to the Parameters collection of the DataAdapter's DeleteCommand object
    With cmdSQLDelete.Parameters
      ' Each Original parameter reads DataRowVersion.Original, the value as loaded, not the edited
      ' value.
      .Add(New SqlParameter("@Original_TransactionID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TransactionID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TicketID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TicketID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_NewPartCost", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "NewPartCost", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_NewQtyOnHand", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "NewQtyOnHand", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_OldPartCost", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "OldPartCost", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_OldQtyOnHand", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "OldQtyOnHand", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Source", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "Source", DataRowVersion.Original, Nothing))
      ' Source and PONumber are matched as NVarChar 15 and UserName as 30, the same sizes the
      ' insert and update commands use.
      .Add(New SqlParameter("@Original_PONumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "PONumber", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TranCost", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranCost", DataRowVersion.Original, Nothing))
      ' TranDate is the only column compared in a NULL-aware way below; the others use plain
      ' equality, which does not match a NULL.
      .Add(New SqlParameter("@Original_TranDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranDate", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TranQty", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranQty", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TranFreight", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranFreight", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TranTax", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranTax", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))

    End With

    ' Build the SQL text for the DeleteCommand
    cmdSQLDelete.CommandText = "DELETE " & _
            "FROM InventoryTransactionTable " & _
            "WHERE (TransactionID = @Original_TransactionID) AND (SystemID = @Original_SystemID) AND (InventoryID = @Original_InventoryID) AND (TicketID = @Original_TicketID) AND " & _
            "(NewPartCost = @Original_NewPartCost) AND (NewQtyOnHand = @Original_NewQtyOnHand) AND " & _
            "(OldPartCost = @Original_OldPartCost) AND (OldQtyOnHand = @Original_OldQtyOnHand) AND (VendorID = @Original_VendorID) AND " & _
            "(EmployeeID = @Original_EmployeeID) AND " & _
            "(Source = @Original_Source) AND (PONumber = @Original_PONumber) AND " & _
            "(TranCost = @Original_TranCost) AND " & _
            "(TranDate = @Original_TranDate OR @Original_TranDate IS NULL AND TranDate IS NULL) AND " & _
            "(TranQty = @Original_TranQty) AND (TranFreight = @Original_TranFreight) AND (TranTax = @Original_TranTax) AND " & _
            "(UserName = @Original_UserName)"

  End Sub

  Protected Overrides Sub CreateInsertCommand()

    ' Add the parameters to the Parameters collection of the DataAdapter's InsertCommand object.
    With cmdSQLInsert.Parameters
      ' These use the four-argument constructor, so each parameter takes the Current version of
      ' its source column.
      .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
      .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
      .Add(New SqlParameter("@TicketID", SqlDbType.Int, 4, "TicketID"))
      .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
      .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
      .Add(New SqlParameter("@TranDate", SqlDbType.DateTime, 8, "TranDate"))
      .Add(New SqlParameter("@Source", SqlDbType.NVarChar, 15, "Source"))
      .Add(New SqlParameter("@PONumber", SqlDbType.NVarChar, 15, "PONumber"))
      .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
      .Add(New SqlParameter("@OldQtyOnHand", SqlDbType.Money, 4, "OldQtyOnHand"))
      .Add(New SqlParameter("@OldPartCost", SqlDbType.Money, 4, "OldPartCost"))
      .Add(New SqlParameter("@NewQtyOnHand", SqlDbType.Money, 4, "NewQtyOnHand"))
      .Add(New SqlParameter("@NewPartCost", SqlDbType.Money, 4, "NewPartCost"))
      .Add(New SqlParameter("@TranQty", SqlDbType.Money, 4, "TranQty"))
      .Add(New SqlParameter("@TranCost", SqlDbType.Money, 4, "TranCost"))
      .Add(New SqlParameter("@TranFreight", SqlDbType.Money, 4, "TranFreight"))
      .Add(New SqlParameter("@TranTax", SqlDbType.Money, 4, "TranTax"))

    End With

    ' Build the SQL text for the CreateInsertCommand
    cmdSQLInsert.CommandText = "INSERT INTO InventoryTransactionTable(InventoryID, SystemID, TicketID, VendorID, " & _
            "EmployeeID, TranDate, Source, UserName, PONumber, OldQtyOnHand, OldPartCost, NewQtyOnHand, " & _
            "NewPartCost, TranQty, TranCost, TranFreight, TranTax) " & _
            "VALUES (@InventoryID, @SystemID, @TicketID, @VendorID, @EmployeeID, @TranDate, @Source, " & _
            "@UserName, @PONumber, @OldQtyOnHand, @OldPartCost, @NewQtyOnHand, @NewPartCost, @TranQty, " & _
            "@TranCost, @TranFreight, @TranTax); " & _
            GetBasicSelectCommand() & _
              "  WHERE (TransactionID = @@IDENTITY)"

  End Sub

  ''' <summary>
  ''' Builds the search SELECT from strSortOrder, strTypeSearch, strFilter and SystemID. Every
  ''' branch starts Criteria with Where, so the filter and SystemID clauses added after the Select
  ''' Case can always begin with AND.
  ''' </summary>
  Protected Overrides Sub CreateSelectCommand()

    Dim SortText As String = Space(0)
    ' This local Criteria hides the Criteria property, which is why the search text is read as
    ' Me.Criteria.
    Dim Criteria As String = Space(0)


    ' Access table using specific field (where TranNo = intCriteria)
    ' Access table using generic field (where PartCode Like strCriteria ...)
    Select Case strSortOrder

      Case sortTicketID
        ' Each SortText ends in TransactionID, so rows with equal codes still come back in a fixed
        ' order.
        SortText = "TicketID, TransactionID"
        ' Only the exact text FIND FIRST selects the >= form; any other search type, such as
        ' CONTAINS, takes the LIKE form.
        If strTypeSearch = "FIND FIRST" Then
          ' For a numeric search, Val keeps the leading number and Str turns it back into text, so
          ' "12A" becomes " 12" and gives Where TicketID >= 12. Text with no leading digits
          ' becomes 0, which matches every ticket.
          Criteria = "Where TicketID  >= " & Str(Val(Me.Criteria)) & " "
        Else
          ' A CONTAINS search wraps the text in % wildcards. Replace doubles any quote, so O'NEIL
          ' becomes O''NEIL inside the SQL literal.
          Criteria = "Where TicketID Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If

      Case sortLocationCode
        SortText = "LocationCode, PartCode, TransactionID"
        If strTypeSearch = "FIND FIRST" Then
          ' FIND FIRST returns rows whose value sorts at or after the text, so SHOP returns SHOP,
          ' SHOP2, STORE and so on, in SortText order.
          Criteria = "Where LocationCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
        Else
          Criteria = "Where LocationCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If

      Case sortSource
        SortText = "Source, PartCode, LocationCode, TransactionID"
        If strTypeSearch = "FIND FIRST" Then
          Criteria = "Where Source  >= '" & Replace(Me.Criteria, "'", "''") & "' "
        Else
          Criteria = "Where Source Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If

      Case sortUserName
        SortText = "UserName, PartCode, LocationCode, TransactionID"
        If strTypeSearch = "FIND FIRST" Then
          Criteria = "Where UserName  >= '" & Replace(Me.Criteria, "'", "''") & "' "
        Else
          Criteria = "Where UserName Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If

      Case sortTranNo
        SortText = "TransactionID"
        ' The transaction number sort ignores the search type and always uses the numeric >=
        ' match, which is why TypeCriteria reports numeric for it.
        Criteria = "Where TransactionID  >= " & Str(Val(Me.Criteria)) & " "

      Case sortVendorCode
        SortText = "VendorCode, LocationCode, TransactionID"
        If strTypeSearch = "FIND FIRST" Then
          Criteria = "Where VendorCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
        Else
          Criteria = "Where VendorCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If

      Case sortEmployeeCode
        SortText = "EmployeeCode, LocationCode, TransactionID"
        If strTypeSearch = "FIND FIRST" Then
          Criteria = "Where EmployeeCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
        Else
          Criteria = "Where EmployeeCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If
      ' This default branch serves sortPartCode and any unrecognized sort value.
      Case Else  ' sortPartCode
        SortText = "PartCode, LocationCode, TransactionID"
        If strTypeSearch = "FIND FIRST" Then
          Criteria = "Where PartCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
        Else
          Criteria = "Where PartCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If
    End Select

    ' The comparison groups as (strFilter = "NO FILTER") = False, so this block runs for any
    ' filter other than NO FILTER.
    If strFilter = "NO FILTER" = False Then
      If strFilter = typeTransfer Then
        ' Transfers are recorded with two Source values, so this filter matches both.
        Criteria &= " AND (Source = 'TRANSFER IN' OR Source = 'TRANSFER OUT') "
      Else
        ' Other filters are matched against Source using Me.Filter with quotes doubled. The
        ' SystemID clause added next applies to every search, and the final text is the shared
        ' SELECT, then this Criteria, then an ORDER BY on SortText.
        Criteria &= " AND Source = '" & Replace(Me.Filter, "'", "''") & " ' "
      End If
    End If

    'vendors/locations may be certain to users
    Criteria &= " AND InventoryTransactionTable.SystemID = " & SystemID & " "

    ' Build the SQL text for the SelectCommand
    cmdSQLSelect.CommandText = GetBasicSelectCommand() & Criteria & " Order By " & SortText & ";"

  End Sub

  Protected Overrides Sub CreateUpdateCommand()

    ' Add the parameters to the Parameters collection of the DataAdapter's UpdateCommand object
    With cmdSQLUpdate.Parameters
      ' *** Insert ***

      .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
      ' These new-value parameters take each column's Current version. TransactionID is not among
      ' them because the key is never changed.
      .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
      .Add(New SqlParameter("@TicketID", SqlDbType.Int, 4, "TicketID"))
      .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
      .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
      .Add(New SqlParameter("@Source", SqlDbType.NVarChar, 15, "Source"))
      .Add(New SqlParameter("@PONumber", SqlDbType.NVarChar, 15, "PONumber"))
      .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
      .Add(New SqlParameter("@OldQtyOnHand", SqlDbType.Money, 4, "OldQtyOnHand"))
      .Add(New SqlParameter("@OldPartCost", SqlDbType.Money, 4, "OldPartCost"))
      .Add(New SqlParameter("@NewQtyOnHand", SqlDbType.Money, 4, "NewQtyOnHand"))
      .Add(New SqlParameter("@NewPartCost", SqlDbType.Money, 4, "NewPartCost"))

      .Add(New SqlParameter("@TranQty", SqlDbType.Money, 4, "TranQty"))
      .Add(New SqlParameter("@TranCost", SqlDbType.Money, 4, "TranCost"))
      .Add(New SqlParameter("@TranTax", SqlDbType.Money, 4, "TranTax"))
      .Add(New SqlParameter("@TranFreight", SqlDbType.Money, 4, "TranFreight"))

      ' TranDate sits last in this group, but SqlClient binds parameters by name, so the order
      ' here does not have to follow the SET list.
      .Add(New SqlParameter("@TranDate", SqlDbType.DateTime, 8, "TranDate"))

      ' *** Update *** 
      .Add(New SqlParameter("@Original_TransactionID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TransactionID", DataRowVersion.Original, Nothing))
      ' These Original parameters mirror the delete command's set and read
      ' DataRowVersion.Original.
      .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TicketID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TicketID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_InventoryID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "InventoryID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_NewPartCost", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "NewPartCost", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_NewQtyOnHand", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "NewQtyOnHand", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_OldPartCost", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "OldPartCost", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_OldQtyOnHand", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "OldQtyOnHand", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))

      .Add(New SqlParameter("@Original_PONumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "PONumber", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_Source", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "Source", DataRowVersion.Original, Nothing))


      .Add(New SqlParameter("@Original_TranCost", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranCost", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TranDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranDate", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TranQty", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranQty", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TranTax", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranTax", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_TranFreight", SqlDbType.Money, 4, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "TranFreight", DataRowVersion.Original, Nothing))
      .Add(New SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, _
          CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))

      ' @TransactionID takes the Current version and is used only by the trailing SELECT to
      ' re-read the updated row.
      .Add(New SqlParameter("@TransactionID", SqlDbType.Int, 4, "TransactionID"))

    End With

    ' Build the SQL text for the UpdateCommand (the row is selected again after the update)
    cmdSQLUpdate.CommandText = "UPDATE InventoryTransactionTable " & _
                "SET InventoryID = @InventoryID, SystemID = @SystemID, TicketID = @TicketID, VendorID = @VendorID, " & _
                "EmployeeID = @EmployeeID, Source = @Source, PONumber = @PONumber, UserName = @UserName, " & _
                "OldQtyOnHand = @OldQtyOnHand, OldPartCost = @OldPartCost, NewQtyOnHand = @NewQtyOnHand, NewPartCost = @NewPartCost, " & _
                "TranQty = @TranQty, TranCost = @TranCost, TranTax = @TranTax, TranFreight = @TranFreight, " & _
                "TranDate = @TranDate " & _
                "WHERE (TransactionID = @Original_TransactionID) AND (SystemID = @Original_SystemID) AND (TicketID = @Original_TicketID) AND " & _
                "(InventoryID = @Original_InventoryID) AND (NewPartCost = @Original_NewPartCost) AND " & _
                "(NewQtyOnHand = @Original_NewQtyOnHand) AND (OldPartCost = @Original_OldPartCost) AND " & _
                "(OldQtyOnHand = @Original_OldQtyOnHand) AND (VendorID = @Original_VendorID) AND " & _
                "(EmployeeID = @Original_EmployeeID) AND " & _
                "(Source = @Original_Source) AND (PONumber = @Original_PONumber) AND " & _
                "(TranCost = @Original_TranCost) AND (TranDate = @Original_TranDate OR @Original_TranDate IS NULL AND TranDate IS NULL) AND " & _
                "(TranQty = @Original_TranQty) AND (TranTax = @Original_TranTax) AND " & _
                "(TranFreight = @Original_TranFreight) AND (UserName = @Original_UserName); " & _
                GetBasicSelectCommand() & _
                  " WHERE (TransactionID = @TransactionID)"

  End Sub

#End Region

#Region " LookForward/LookBackward/LookCode/LookID "

  ''' <summary>
  ''' Left empty: this table builds no look-forward, look-backward, code or ID lookup commands.
  ''' </summary>
  Protected Overrides Sub CreateLookForward()

  End Sub

  Protected Overrides Sub CreateLookBackward()

  End Sub

  Protected Overrides Sub CreateLookCode()

  End Sub

  Protected Overrides Sub CreateLookID()

  End Sub

#End Region

#Region " GetCurrentRow"

  ''' <summary>
  ''' Copies drCurrentRow into the public fields, or resets them all to defaults when there is no
  ''' usable row, so callers never see values left over from a previous row.
  ''' </summary>
  Protected Overrides Sub GetCurrentRow()
    Dim blnError As Boolean = False

    ' Get the value from each column in the CurrentRow data row object - handle any DBNull
    ' values here.
    If IsNothing(drCurrentRow) Then
      ' A missing row, a detached row, or a NULL in column index 1 all count as no usable row.
      blnError = True
    ElseIf drCurrentRow.RowState = DataRowState.Detached Then
      blnError = True
    ElseIf IsDBNull(drCurrentRow.Item(1)) Then
      blnError = True
    End If

    If Not blnError Then

      ' Apart from TranDate, every column is read without a DBNull check, so the row must hold
      ' values in all of them.
      fldIntTransactionID = CType(drCurrentRow("TransactionID"), Int32)
      fldIntInventoryID = CType(drCurrentRow("InventoryID"), Int32)
      fldIntTicketID = CType(drCurrentRow("TicketID"), Int32)
      fldIntVendorID = CType(drCurrentRow("VendorID"), Int32)
      fldStrVendorCode = CType(drCurrentRow("VendorCode"), String)
      fldIntEmployeeID = CType(drCurrentRow("EmployeeID"), Int32)
      fldStrEmployeeCode = CType(drCurrentRow("EmployeeCode"), String)

      ' A NULL TranDate maps to the default Date value instead of reaching the cast.
      If Not IsDBNull(drCurrentRow("TranDate")) Then
        fldDateTranDate = CType(drCurrentRow("TranDate"), Date)
      Else
        fldDateTranDate = CDate(Nothing)
      End If

      fldStrPONumber = CType(drCurrentRow("PONumber"), String)
      fldStrSource = CType(drCurrentRow("Source"), String)
      fldStrUserName = CType(drCurrentRow("UserName"), String)
      fldStrPartCode = CType(drCurrentRow("PartCode"), String)
      fldStrLocationCode = CType(drCurrentRow("LocationCode"), String)

      ' Values are cast to Decimal and then stored in the Single fields.
      fldSngOldQtyOnHand = CType(drCurrentRow("OldQtyOnHand"), Decimal)
      fldSngOldPartCost = CType(drCurrentRow("OldPartCost"), Decimal)
      ' The total is cost times quantity; for example, a cost of 2.50 with 4 on hand gives 10.00.
      fldSngOldTotal = fldSngOldPartCost * fldSngOldQtyOnHand

      fldSngNewQtyOnHand = CType(drCurrentRow("NewQtyOnHand"), Decimal)
      fldSngNewPartCost = CType(drCurrentRow("NewPartCost"), Decimal)
      fldSngNewTotal = fldSngNewPartCost * fldSngNewQtyOnHand

      ' QtyOnHand and PartCost come from the joined inventory master row, not from the
      ' transaction.
      fldSngCurrentQtyOnHand = CType(drCurrentRow("QtyOnHand"), Decimal)
      fldSngCurrentPartCost = CType(drCurrentRow("PartCost"), Decimal)
      fldSngCurrentTotal = fldSngCurrentPartCost * fldSngCurrentQtyOnHand

      fldSngTranQuantity = CType(drCurrentRow("TranQty"), Decimal)
      fldSngTranCost = CType(drCurrentRow("TranCost"), Decimal)
      fldSngTranTax = CType(drCurrentRow("TranTax"), Decimal)
      fldSngTranFreight = CType(drCurrentRow("TranFreight"), Decimal)
      ' The transaction total is cost times quantity plus freight plus tax; for example, 3.00 x 5
      ' + 1.50 freight + 0.75 tax = 17.25. CDec is applied to the Single arithmetic, and the
      ' result is stored back as Single.
      fldSngTranTotal = CDec(fldSngTranCost * fldSngTranQuantity + fldSngTranFreight + fldSngTranTax)
    Else
      ' Reset branch: every field, including the derived totals, returns to its declared default.
      fldIntTransactionID = 0
      fldIntInventoryID = 0
      fldIntTicketID = 0
      fldIntVendorID = 0
      fldIntEmployeeID = 0
      fldStrEmployeeCode = Space(0)
      fldStrVendorCode = Space(0)
      fldDateTranDate = CDate(Nothing)
      fldStrPONumber = Space(0)
      fldStrSource = Space(0)
      fldStrUserName = Space(0)
      fldStrPartCode = Space(0)
      fldStrLocationCode = Space(0)
      fldSngOldQtyOnHand = 0#
      fldSngOldPartCost = 0#
      fldSngOldTotal = 0#
      fldSngNewQtyOnHand = 0#
      fldSngNewPartCost = 0#
      fldSngNewTotal = 0#
      fldSngCurrentQtyOnHand = 0#
      fldSngCurrentPartCost = 0#
      fldSngCurrentTotal = 0#
      fldSngTranQuantity = 0#
      fldSngTranCost = 0#
      fldSngTranTax = 0#
      fldSngTranFreight = 0#
      fldSngTranTotal = 0#

    End If

  End Sub

#End Region

#Region " SaveCurrentRow "

  ''' <summary>
  ''' Writes the editable fields into drCurrentRow before the adapter saves it, and nothing here
  ''' checks that drCurrentRow is set. TransactionID is skipped because the database assigns it, and
  ''' the code and Current fields are skipped because they belong to joined tables.
  ''' </summary>
  Protected Overrides Sub SaveCurrentRow()

    drCurrentRow.Item("InventoryID") = fldIntInventoryID
    ' SystemID always comes from the class's SystemID, not from a field, so saved rows belong to
    ' the current system and match the select filter.
    drCurrentRow.Item("SystemID") = Me.SystemID
    drCurrentRow.Item("TicketID") = fldIntTicketID
    drCurrentRow.Item("VendorID") = fldIntVendorID
    drCurrentRow.Item("EmployeeID") = fldIntEmployeeID
    ' .Date drops the time part, so a transaction entered at any time of day is stored at midnight
    ' of that day.
    drCurrentRow.Item("TranDate") = fldDateTranDate.Date
    drCurrentRow.Item("PONumber") = fldStrPONumber
    drCurrentRow.Item("Source") = fldStrSource
    drCurrentRow.Item("UserName") = fldStrUserName
    ' Rounding to four places matches the four decimal places a Money column keeps; for example,
    ' 1.23456 is saved as 1.2346. The Single values are widened to Double before rounding.
    drCurrentRow.Item("OldQtyOnHand") = Math.Round(CType(fldSngOldQtyOnHand, Double), 4)
    drCurrentRow.Item("OldPartCost") = Math.Round(CType(fldSngOldPartCost, Double), 4)
    drCurrentRow.Item("NewQtyOnHand") = Math.Round(CType(fldSngNewQtyOnHand, Double), 4)
    drCurrentRow.Item("NewPartCost") = Math.Round(CType(fldSngNewPartCost, Double), 4)
    drCurrentRow.Item("TranQty") = Math.Round(CType(fldSngTranQuantity, Double), 4)
    drCurrentRow.Item("TranCost") = Math.Round(CType(fldSngTranCost, Double), 4)
    drCurrentRow.Item("TranTax") = Math.Round(CType(fldSngTranTax, Double), 4)
    drCurrentRow.Item("TranFreight") = Math.Round(CType(fldSngTranFreight, Double), 4)

  End Sub

#End Region

#Region " AddCodeFromLookup "

  ''' <summary>
  ''' Left empty: lookups add nothing to this table.
  ''' </summary>
  Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

  End Sub

#End Region

#Region " Table Name "

  ''' <summary>
  ''' The Get has no Return, so the property yields Nothing.
  ''' </summary>
  Public Overrides ReadOnly Property FieldName() As String
    Get

    End Get
  End Property

#End Region

#Region " InitializeClass, SetDataGrid, TypeCriteria "

  ''' <summary>
  ''' Sets the choices and defaults that CreateSelectCommand and TypeCriteria read, then builds the
  ''' data table last, after TableName is set.
  ''' </summary>
  Public Overrides Sub InitializeClass()

    ' Set the table name
    TableName = "InventoryTransactionTable"

    ' Each filter except NO FILTER is one of the type constants. NO FILTER is the value
    ' CreateSelectCommand checks to skip the Source clause.
    With colFilters
      .Add(typeAdj)
      .Add(typePO)
      .Add(typeQuickReceipt)
      .Add(typeRepairOrder)
      .Add(typeReturn)
      .Add(typeSupplies)
      .Add(typeTransfer)
      .Add(typeFluidTicket)
      .Add("NO FILTER")
    End With
    ' The default shows all sources.
    Me.Filter = "NO FILTER"

    With colSortOrders
      .Add(sortPartCode)
      .Add(sortLocationCode)
      .Add(sortSource)
      .Add(sortUserName)
      .Add(sortTranNo)
      .Add(sortVendorCode)
      .Add(sortEmployeeCode)
      .Add(sortTicketID)
    End With
    ' The default sort is part code, which takes the string criteria path.
    Me.SortOrder = Me.sortPartCode

    With colSearches
      ' These two strings are compared literally in CreateSelectCommand: FIND FIRST gives a >=
      ' match, and anything else gives a LIKE match.
      .Add("FIND FIRST")
      .Add("CONTAINS")
    End With
    ' default to find first
    Me.TypeSearch = "FIND FIRST"

    'WHEN ADDING A NEW TABLE WITH PROGRAMMING PRE-DEFINED SORTS, FILTERS, AND SEARCHES
    'ADD A ROW TO THE FOLLOWING TABLES:  TablesSearch, TablesFilter, TablesSort
    'WHERE TABLE NAME = "this table name"

    InitializeDataTable()

  End Sub

  ''' <summary>
  ''' Takes the grid's first existing table style, so dg must already have one. It then appends
  ''' read-only column styles in display order, maps the style to InventoryTransactionTable and adds
  ''' it to the grid's style collection.
  ''' </summary>
  Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)

    Dim dgMasterTableStyle As New System.Windows.Forms.DataGridTableStyle
    Dim strFieldName As String = FieldName
    ' The new style created on the line above is replaced by the grid's existing first style.
    dgMasterTableStyle = dg.TableStyles(0)

    ' Add a textbox column style (it defaults to a textbox so we only have to 
    ' define the appropriate field names).
    ' Source
    Dim PartCodeColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    ' PartCodeColumnStyle is first used for the Source column and reused further down for the part
    ' code column.
    With PartCodeColumnStyle
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "Source"
      .HeaderText = "Source"
      ' Each column disables its text box and is read-only, so the grid only displays transactions
      ' and never edits them.
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 100
    End With
    dgMasterTableStyle.GridColumnStyles.Add(PartCodeColumnStyle)
    PartCodeColumnStyle = Nothing

    Dim TicketIDColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With TicketIDColumnStyle
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "TicketID"
      .HeaderText = "Ticket ID"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 75
    End With
    dgMasterTableStyle.GridColumnStyles.Add(TicketIDColumnStyle)
    TicketIDColumnStyle = Nothing

    Dim PONumberColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With PONumberColumnStyle
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "PONumber"
      .HeaderText = "PO Number"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 100
    End With
    dgMasterTableStyle.GridColumnStyles.Add(PONumberColumnStyle)
    PONumberColumnStyle = Nothing

    ' Part code
    PartCodeColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
    With PartCodeColumnStyle
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "PartCode"
      .HeaderText = "Part Code"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 300
    End With
    dgMasterTableStyle.GridColumnStyles.Add(PartCodeColumnStyle)
    PartCodeColumnStyle = Nothing

    ' Location code
    Dim LocationCodeColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With LocationCodeColumnStyle
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "LocationCode"
      .HeaderText = "Location Code"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 150
    End With
    dgMasterTableStyle.GridColumnStyles.Add(LocationCodeColumnStyle)
    LocationCodeColumnStyle = Nothing

    Dim UserNameColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With UserNameColumnStyle
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "UserName"
      .HeaderText = "User Name"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 150
    End With
    dgMasterTableStyle.GridColumnStyles.Add(UserNameColumnStyle)
    UserNameColumnStyle = Nothing

    Dim TranDateColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With TranDateColumnStyle
      .Format = ""
      .FormatInfo = Nothing
      .MappingName = "TranDate"
      .HeaderText = "Date"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 70
    End With
    dgMasterTableStyle.GridColumnStyles.Add(TranDateColumnStyle)
    TranDateColumnStyle = Nothing

    ' Old part quantity
    Dim OldQtyOnHandColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With OldQtyOnHandColumnStyle
      ' N1 shows quantities with one decimal, such as 12.34 shown as 12.3; this affects display
      ' only, and the stored value keeps four places.
      .Format = "N1"
      .FormatInfo = Nothing
      .Alignment = System.Windows.Forms.HorizontalAlignment.Right
      .MappingName = "OldQtyOnHand"
      .HeaderText = "Old Qty On Hand"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 100
    End With
    dgMasterTableStyle.GridColumnStyles.Add(OldQtyOnHandColumnStyle)
    OldQtyOnHandColumnStyle = Nothing

    ' Old part cost
    Dim OldPartCostColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With OldPartCostColumnStyle
      ' c4 shows costs as currency to four decimals, matching the four places saved, while tax and
      ' freight below use c2.
      .Format = "c4"
      .FormatInfo = Nothing
      .Alignment = System.Windows.Forms.HorizontalAlignment.Right
      .MappingName = "OldPartCost"
      .HeaderText = "Old Part Cost"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 110
    End With
    dgMasterTableStyle.GridColumnStyles.Add(OldPartCostColumnStyle)
    OldPartCostColumnStyle = Nothing

    ' New part quantity
    Dim NewQtyOnHandColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With NewQtyOnHandColumnStyle
      .Format = "N1"
      .FormatInfo = Nothing
      .MappingName = "NewQtyOnHand"
      .Alignment = System.Windows.Forms.HorizontalAlignment.Right
      .HeaderText = "New Qty On Hand"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 110
    End With
    dgMasterTableStyle.GridColumnStyles.Add(NewQtyOnHandColumnStyle)
    NewQtyOnHandColumnStyle = Nothing

    ' New part cost
    Dim NewPartCostColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With NewPartCostColumnStyle
      .Alignment = System.Windows.Forms.HorizontalAlignment.Right
      .Format = "c4"
      .FormatInfo = Nothing
      .MappingName = "NewPartCost"
      .HeaderText = "New Part Cost"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 110
    End With
    dgMasterTableStyle.GridColumnStyles.Add(NewPartCostColumnStyle)
    NewPartCostColumnStyle = Nothing

    ' Tran Quantity
    Dim TranQtyColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With TranQtyColumnStyle
      .Alignment = System.Windows.Forms.HorizontalAlignment.Right
      .Format = "N1"
      .FormatInfo = Nothing
      .MappingName = "TranQty"
      .HeaderText = "Tran. Quantity"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 110
    End With
    dgMasterTableStyle.GridColumnStyles.Add(TranQtyColumnStyle)
    TranQtyColumnStyle = Nothing

    ' Tran cost
    Dim TranCostColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With TranCostColumnStyle
      .Alignment = System.Windows.Forms.HorizontalAlignment.Right
      .Format = "c4"
      .FormatInfo = Nothing
      .MappingName = "TranCost"
      .HeaderText = "Tran. Cost"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 110
    End With
    dgMasterTableStyle.GridColumnStyles.Add(TranCostColumnStyle)
    TranCostColumnStyle = Nothing

    Dim TranTaxColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With TranTaxColumnStyle
      .Alignment = System.Windows.Forms.HorizontalAlignment.Right
      ' Tax and freight are shown as currency to two decimals.
      .Format = "c2"
      .FormatInfo = Nothing
      .MappingName = "TranTax"
      .HeaderText = "Tran. Tax"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 110
    End With
    dgMasterTableStyle.GridColumnStyles.Add(TranTaxColumnStyle)
    TranTaxColumnStyle = Nothing

    Dim TranFreightColumnStyle As New System.Windows.Forms.DataGridTextBoxColumn
    With TranFreightColumnStyle
      .Alignment = System.Windows.Forms.HorizontalAlignment.Right
      .Format = "c2"
      .FormatInfo = Nothing
      .MappingName = "TranFreight"
      .HeaderText = "Tran. Freight"
      .TextBox.Enabled = False
      .ReadOnly = True
      .Width = 110
    End With
    dgMasterTableStyle.GridColumnStyles.Add(TranFreightColumnStyle)
    TranFreightColumnStyle = Nothing

    ' Add the table style the appropriate field name
    dgMasterTableStyle.MappingName = "InventoryTransactionTable"

    ' Add the table style to the Style collection
    dg.TableStyles.Add(dgMasterTableStyle)

  End Sub

  ''' <summary>
  ''' Reports numeric criteria for the transaction number and ticket ID sorts, the two sorts whose
  ''' FIND FIRST branch parses the search text with Val. Every other sort is string criteria.
  ''' </summary>
  Public Overrides ReadOnly Property TypeCriteria() As Integer
    Get
      Select Case Me.SortOrder
        Case sortTranNo, sortTicketID
          Return eTypeCriteria.NumericCriteria
        Case Else
          Return eTypeCriteria.StringCriteria
      End Select
    End Get
  End Property

#End Region

End Class
