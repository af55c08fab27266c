' Keeps the parts for one RODetailID in a single DataTable, although they are stored in two
' database tables: ROInventoryPartsTable for parts tied to an inventory record and
' ROOutsidePartsTable for parts tied to a vendor. The select joins both tables with a union,
' filtered by the numeric criteria from the base class, and pads each half with constant columns
' so the two shapes line up. GetCurrentRow and SaveCurrentRow move values between the current
' DataRow and the public fld fields. To save, SetCommands points the shared data adapter at either
' the inventory set or the vendor set of insert, update and delete commands, chosen by
' fldB_InventoryPart. InitializeClass must run before the select is built, because it adds the
' @RODetailID parameter that CreateSelectCommand fills by name.
Option Explicit On 

Imports System.Data
Imports System.Data.SqlClient
''' <summary>
''' dtMaster, dsMaster1, daMaster, cmdSQLSelect, drCurrentRow, Criteria, SQLConnection and
''' Transaction are inherited. This class fills in only the overrides that are specific to these two
''' parts tables.
''' </summary>
Public Class clsROPartsTable
    Inherits clsTableStandard
    ''' <summary>
    ''' There are six commands: one inventory and one vendor command each for insert, update and
    ''' delete. The Create…Command overrides give them parameters and SQL, and InitializeClass gives
    ''' them a connection and timeout. Only SetCommands hands them to daMaster.
    ''' </summary>
    Dim cmdInsertInventory As New SqlCommand
    Dim cmdUpdateInventory As New SqlCommand
    Dim cmdDeleteInventory As New SqlCommand
    Dim cmdInsertVendor As New SqlCommand
    Dim cmdUpdateVendor As New SqlCommand
    Dim cmdDeleteVendor As New SqlCommand

    ''' <summary>
    ''' These fields buffer the current row. GetCurrentRow fills them from drCurrentRow and
    ''' SaveCurrentRow writes them back, so callers edit the fields and then save instead of
    ''' touching the DataRow.
    ''' </summary>
    Public fldIntROPartID As Integer = 0
    Public fldIntRODetailID As Integer = 0
    ''' <summary>
    ''' This value decides which command set SetCommands installs. True sends the row to
    ''' ROInventoryPartsTable and False sends it to ROOutsidePartsTable.
    ''' </summary>
    Public fldB_InventoryPart As Boolean = True
    ''' <summary>
    ''' Nothing for a Date is midnight on 1 January of year 1. SaveCurrentRow treats that value as
    ''' unset and stores today's date instead.
    ''' </summary>
    Public fldD_PartDate As Date = Nothing
    ''' <summary>
    ''' Rows loaded from ROOutsidePartsTable carry 0 here, because the select supplies the constant
    ''' 0 for that half.
    ''' </summary>
    Public fldIntInventoryID As Integer = 0
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    ''' <summary>
    ''' Rows loaded from ROInventoryPartsTable carry 0 here, and their VendorCode is the constant
    ''' 'None'.
    ''' </summary>
    Public fldIntVendorID As Integer = 0
    Public fldStrVendorCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    ''' <summary>
    ''' If this is left at Nothing, SaveCurrentRow writes DBNull, so an unset warranty date is
    ''' stored as a null column.
    ''' </summary>
    Public fldD_WarrantyExpires As Date = Nothing
    Public fldIntWarrantyMiles As Integer = 0
    Public fldIntWarrantyHours As Integer = 0
    Public fldStrSerialNumber As String = Space(0)
    Public fldB_Taxable As Boolean = False
    ''' <summary>
    ''' The Single fields hold about seven significant digits, while the DataTable columns are
    ''' Double and the database columns are Money. For example, 1234567.89 read into a Single
    ''' becomes 1234567.875.
    ''' </summary>
    Public fldSngMarkUp As Single = 0
    Public fldSngROQty As Single = 0
    Public fldSngROCost As Single = 0
    Public fldSngROFreight As Single = 0
    Public fldSngROTax As Single = 0

    ''' <summary>
    ''' The column names must match the aliases returned by the select, insert and update SQL,
    ''' because result columns are matched to this table by name. ROPartID is column 0, which
    ''' GetCurrentRow tests for DBNull.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        ' Creates a DataTable object using the DataColumn objects
        ' and adds it to the data set.

        With dtMaster.Columns
            .Add("ROPartID", Type.GetType("System.Int32"))
            .Add("RODetailID", Type.GetType("System.Int32"))
            ' This Boolean column is filled from the integer constant in each half of the union:
            ' -1 or 1 for inventory parts and 0 for outside parts.
            .Add("InventoryPart", Type.GetType("System.Boolean"))
            .Add("InventoryID", Type.GetType("System.Int32"))
            .Add("PartID", Type.GetType("System.Int32"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("PartDate", Type.GetType("System.DateTime"))
            .Add("WarrantyExpires", Type.GetType("System.DateTime"))
            .Add("WarrantyMiles", Type.GetType("System.Int32"))
            .Add("WarrantyHours", Type.GetType("System.Int32"))
            .Add("SerialNumber", Type.GetType("System.String"))
            .Add("Taxable", Type.GetType("System.Boolean"))
            ' Money amounts and the quantity are kept as Double here, even though the matching
            ' fields are Single.
            .Add("MarkUp", Type.GetType("System.Double"))
            .Add("ROQty", Type.GetType("System.Double"))
            .Add("ROCost", Type.GetType("System.Double"))
            .Add("ROTax", Type.GetType("System.Double"))
            .Add("ROFreight", Type.GetType("System.Double"))
            ' ROTotal is calculated by the SQL and is only read; SaveCurrentRow never writes it.
            .Add("ROTotal", Type.GetType("System.Double"))
            .Add("VendorCode", Type.GetType("System.String"))
            .Add("PartCode", Type.GetType("System.String"))
            .Add("Description", Type.GetType("System.String"))

        End With

        ' Sets the table name.
        dtMaster.TableName = "ROInventoryPartsTable"

        ' Adds the table to the data set.
        Me.dsMaster1.Tables.Add(dtMaster)
    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        ' InventoryPart is -1 here but 1 in the insert and update refreshes; CBool maps any
        ' nonzero value to True, so both mark an inventory row. PartID is reached through
        ' InventoryMasterTable. Because the joins are INNER, a part whose inventory, part-code or
        ' vendor row is missing is left out. ROTotal is quantity times cost plus tax: 2 at 10.00
        ' with 1.60 tax gives 21.60.
        Return "SELECT ROInventoryPartsTable.ROPartID, ROInventoryPartsTable.RODetailID, -1 AS InventoryPart, " & _
                " ROInventoryPartsTable.InventoryID, PartCodeTable.PartID, 0 as VendorID, ROInventoryPartsTable.PartDate, " & _
                    "ROInventoryPartsTable.WarrantyExpires, " & _
                    "ROInventoryPartsTable.WarrantyMiles, " & _
                    "ROInventoryPartsTable.WarrantyHours, " & _
                    "ROInventoryPartsTable.SerialNumber, " & _
                    "ROInventoryPartsTable.Taxable, " & _
                    "ROInventoryPartsTable.MarkUp, " & _
                    "ROInventoryPartsTable.ROQty, " & _
                    "ROInventoryPartsTable.ROCost, ROInventoryPartsTable.ROTax, " & _
                    "0 as ROFreight, " & _
                    "(ROInventoryPartsTable.ROQty  * ROInventoryPartsTable.ROCost) + ROInventoryPartsTable.ROTax AS ROTotal, " & _
                    "'None' as VendorCode, " & _
                    "PartCodeTable.PartCode, PartCodeTable.Description " & _
            "FROM ROInventoryPartsTable " & _
            "INNER JOIN InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID " & _
            "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
            "Where RODetailID = @RODetailID " & _
            "Union ALL " & _
            "SELECT ROOutsidePartsTable.ROPartID, ROOutsidePartsTable.RODetailID, 0 AS InventoryPart, " & _
                " 0 as InventoryID, ROOutsidePartsTable.PartID, ROOutsidePartsTable.VendorID, ROOutsidePartsTable.PartDate, " & _
                    "ROOutsidePartsTable.WarrantyExpires, " & _
                    "ROOutsidePartsTable.WarrantyMiles, " & _
                    "ROOutsidePartsTable.WarrantyHours, " & _
                    "ROOutsidePartsTable.SerialNumber, " & _
                    "ROOutsidePartsTable.Taxable, " & _
                    "0 AS Markup, " & _
                    "ROOutsidePartsTable.ROQty, " & _
                    "ROOutsidePartsTable.ROCost, ROOutsidePartsTable.ROTax, ROOutsidePartsTable.ROFreight, " & _
                    "(ROOutsidePartsTable.ROQty  * ROOutsidePartsTable.ROCost) + ROOutsidePartsTable.ROTax + ROOutsidePartsTable.ROFreight AS ROTotal, " & _
                    "VendorCodeTable.VendorCode, PartCodeTable.PartCode, PartCodeTable.Description " & _
            "FROM ROOutsidePartsTable " & _
            "INNER JOIN PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID " & _
            "INNER JOIN VendorCodeTable ON ROOutsidePartsTable.VendorID = VendorCodeTable.VendorID " & _
            "Where RODetailID = @RODetailID" & ";"
    End Function

    ''' <summary>
    ''' Each parameter reads the Original version of its column, so the WHERE clause matches only if
    ''' the database still holds every value as it was loaded. If any value changed in the meantime,
    ''' no row is deleted and the data adapter reports a concurrency error.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdDeleteInventory.Parameters
            ' The long constructor is needed to set DataRowVersion.Original; the short form used
            ' in the insert commands reads the Current version.
            .Add(New SqlParameter("@Original_ROPartID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROPartID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InventoryID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROCost", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MarkUp", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MarkUp", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROTax", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROTax", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RODetailID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailID", System.Data.DataRowVersion.Original, Nothing))
            ' ROQty is sent as Money, the same type used for it in every command here.
            .Add(New SqlParameter("@Original_ROQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROQty", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Taxable", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Taxable", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SerialNumber", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SerialNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyExpires", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyExpires", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyHours", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyMiles", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyMiles", System.Data.DataRowVersion.Original, Nothing))

        End With
        ' Only PartDate and WarrantyExpires use the NULL-tolerant test, so a stored NULL in either
        ' still matches a DBNull original. The other columns use plain equality, which never
        ' matches a NULL.
        cmdDeleteInventory.CommandText = "DELETE FROM ROInventoryPartsTable WHERE (ROPartID = @Original_ROPartID) AND (InventoryID = @Original_InventoryID) AND (PartDate = @Original_PartDate OR @Original_PartDate IS NULL AND PartDate IS NULL) AND (Taxable = @Original_Taxable) AND (MarkUp = @Original_MarkUp) AND (ROCost = @Original_ROCost) AND (ROTax = @Original_ROTax) AND (RODetailID = @Original_RODetailID) AND (ROQty = @Original_ROQty) AND (SerialNumber = @Original_SerialNumber) AND (WarrantyHours = @Original_WarrantyHours) AND (WarrantyMiles = @Original_WarrantyMiles) AND (WarrantyExpires = @Original_WarrantyExpires OR @Original_WarrantyExpires IS NULL AND WarrantyExpires IS NULL)"

        ' The vendor set also compares PartID, VendorID and ROFreight. It has no InventoryID or
        ' MarkUp, following the columns this SQL uses for ROOutsidePartsTable.
        With cmdDeleteVendor.Parameters
            .Add(New SqlParameter("@Original_ROPartID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROPartID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Taxable", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Taxable", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROCost", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RODetailID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROFreight", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROFreight", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROQty", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROTax", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROTax", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SerialNumber", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SerialNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_VendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyExpires", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyExpires", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyHours", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyMiles", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyMiles", System.Data.DataRowVersion.Original, Nothing))

        End With
        ' No refresh SELECT follows the delete, because the row leaves the DataTable once the
        ' deletion is accepted.
        cmdDeleteVendor.CommandText = "DELETE FROM ROOutsidePartsTable WHERE (ROPartID = @Original_ROPartID) AND (PartDate = @Original_PartDate OR @Original_PartDate IS NULL AND PartDate IS NULL) AND (PartID = @Original_PartID) AND (Taxable = @Original_Taxable) AND (ROCost = @Original_ROCost) AND (RODetailID = @Original_RODetailID) AND (ROFreight = @Original_ROFreight) AND (ROQty = @Original_ROQty) AND (ROTax = @Original_ROTax) AND (SerialNumber = @Original_SerialNumber) AND (VendorID = @Original_VendorID) AND (WarrantyExpires = @Original_WarrantyExpires OR @Original_WarrantyExpires IS NULL AND WarrantyExpires IS NULL) AND (WarrantyHours = @Original_WarrantyHours) AND (WarrantyMiles = @Original_WarrantyMiles)"

    End Sub

    ''' <summary>
    ''' The short parameter form binds each parameter to the Current version of the named column.
    ''' ROPartID is not sent, because the database assigns it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdInsertInventory.Parameters
            .Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Add(New SqlParameter("@PartDate", SqlDbType.DateTime, 8, "PartDate"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
            .Add(New SqlParameter("@WarrantyExpires", SqlDbType.DateTime, 8, "WarrantyExpires"))
            .Add(New SqlParameter("@WarrantyMiles", SqlDbType.Int, 4, "WarrantyMiles"))
            .Add(New SqlParameter("@WarrantyHours", SqlDbType.Int, 4, "WarrantyHours"))
            .Add(New SqlParameter("@SerialNumber", SqlDbType.NVarChar, 20, "SerialNumber"))
            .Add(New SqlParameter("@ROQty", SqlDbType.Money, 8, "ROQty"))
            .Add(New SqlParameter("@MarkUp", SqlDbType.Money, 8, "MarkUp"))
            .Add(New SqlParameter("@ROCost", SqlDbType.Money, 8, "ROCost"))
            .Add(New SqlParameter("@ROTax", SqlDbType.Money, 8, "ROTax"))
        End With
        ' After the insert, the batch selects the new row back by @@IDENTITY, the last identity
        ' value made in this session. The adapter copies that row into the DataRow, bringing back
        ' the new ROPartID, the calculated ROTotal and the joined PartCode and Description. The
        ' VALUES order differs from the order the parameters were added, which does not matter
        ' because SqlClient binds parameters by name.
        cmdInsertInventory.CommandText = "INSERT INTO ROInventoryPartsTable(RODetailID, PartDate, " & _
            "InventoryID, WarrantyExpires,  WarrantyMiles,  WarrantyHours, SerialNumber, " & _
            "Taxable, MarkUp, ROQty, ROCost, ROTax) " & _
            "VALUES (@RODetailID, @PartDate, @InventoryID, @WarrantyExpires, @WarrantyMiles, @WarrantyHours, @SerialNumber, @Taxable, @MarkUp, @ROQty, @ROCost, @ROTax); " & _
                "SELECT ROInventoryPartsTable.ROPartID, ROInventoryPartsTable.RODetailID, 1 AS InventoryPart, " & _
                " ROInventoryPartsTable.InventoryID, PartCodeTable.PartID, 0 as VendorID, ROInventoryPartsTable.PartDate, " & _
                    "ROInventoryPartsTable.WarrantyExpires, " & _
                    "ROInventoryPartsTable.WarrantyMiles, " & _
                    "ROInventoryPartsTable.WarrantyHours, " & _
                    "ROInventoryPartsTable.SerialNumber, " & _
                    "ROInventoryPartsTable.Taxable, " & _
                    "ROInventoryPartsTable.MarkUp, " & _
                    "ROInventoryPartsTable.ROQty, " & _
                    "ROInventoryPartsTable.ROCost, ROInventoryPartsTable.ROTax, " & _
                    "0 as ROFreight, " & _
                    "(ROInventoryPartsTable.ROQty  * ROInventoryPartsTable.ROCost) + ROInventoryPartsTable.ROTax AS ROTotal, " & _
                    "'None' as VendorCode, " & _
                    "PartCodeTable.PartCode, PartCodeTable.Description " & _
            "FROM ROInventoryPartsTable " & _
            "INNER JOIN InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID " & _
            "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
            "WHERE (ROPartID = @@IDENTITY);"

        ' Vendor parts store PartID and VendorID directly and carry ROFreight; this insert has no
        ' MarkUp parameter.
        With cmdInsertVendor.Parameters
            .Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Add(New SqlParameter("@PartDate", SqlDbType.DateTime, 8, "PartDate"))
            .Add(New SqlParameter("@PartID", SqlDbType.Int, 4, "PartID"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
            .Add(New SqlParameter("@WarrantyExpires", SqlDbType.DateTime, 8, "WarrantyExpires"))
            .Add(New SqlParameter("@WarrantyMiles", SqlDbType.Int, 4, "WarrantyMiles"))
            .Add(New SqlParameter("@WarrantyHours", SqlDbType.Int, 4, "WarrantyHours"))
            .Add(New SqlParameter("@SerialNumber", SqlDbType.NVarChar, 20, "SerialNumber"))
            .Add(New SqlParameter("@ROQty", SqlDbType.Money, 8, "ROQty"))
            .Add(New SqlParameter("@ROCost", SqlDbType.Money, 8, "ROCost"))
            .Add(New SqlParameter("@ROTax", SqlDbType.Money, 8, "ROTax"))
            .Add(New SqlParameter("@ROFreight", SqlDbType.Money, 8, "ROFreight"))
        End With

        ' ROTotal here also adds freight: 2 at 10.00 with 1.60 tax and 5.00 freight gives 26.60.
        ' The join to VendorCodeTable supplies VendorCode for display.
        cmdInsertVendor.CommandText = "INSERT INTO ROOutsidePartsTable(RODetailID, PartDate, " & _
            "PartID, VendorID, WarrantyExpires, WarrantyMiles, WarrantyHours, SerialNumber, " & _
            "Taxable, ROQty, ROCost, ROTax, ROFreight) " & _
            "VALUES (@RODetailID, @PartDate, @PartID, @VendorID, @WarrantyExpires, @WarrantyMiles, @WarrantyHours, @SerialNumber, @Taxable, @ROQty, @ROCost, @ROTax, @ROFreight); " & _
            "SELECT ROOutsidePartsTable.ROPartID, ROOutsidePartsTable.RODetailID, 0 AS InventoryPart, " & _
                " 0 as InventoryID, ROOutsidePartsTable.PartID, ROOutsidePartsTable.VendorID, ROOutsidePartsTable.PartDate, " & _
                    "ROOutsidePartsTable.WarrantyExpires, " & _
                    "ROOutsidePartsTable.WarrantyMiles, " & _
                    "ROOutsidePartsTable.WarrantyHours, " & _
                    "ROOutsidePartsTable.SerialNumber, " & _
                    "ROOutsidePartsTable.Taxable, " & _
                    "ROOutsidePartsTable.ROQty, " & _
                    "ROOutsidePartsTable.ROCost, ROOutsidePartsTable.ROTax, ROOutsidePartsTable.ROFreight, " & _
                    "(ROOutsidePartsTable.ROQty  * ROOutsidePartsTable.ROCost) + ROOutsidePartsTable.ROTax + ROOutsidePartsTable.ROFreight AS ROTotal, " & _
                    "VendorCodeTable.VendorCode, PartCodeTable.PartCode, PartCodeTable.Description " & _
            "FROM ROOutsidePartsTable " & _
            "INNER JOIN PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID " & _
            "INNER JOIN VendorCodeTable ON ROOutsidePartsTable.VendorID = VendorCodeTable.VendorID " & _
            "WHERE (ROPartID = @@IDENTITY);"

    End Sub

    Protected Overrides Sub CreateSelectCommand()
        'Creates the derived classes select command using
        'the basic select statement and the criteria
        'set in the base class.

        'The ID of the currently selected
        'record is obtained from the base class. 

        Dim intID As Integer = 0

        'ID must be numeric to avoid an error.
        If IsNumeric(Criteria) Then
            ' CInt rounds a fractional string to the nearest integer, with halves going to the
            ' even number, so "12.5" becomes 12. A criteria value that is not numeric leaves the
            ' ID at 0.
            intID = CInt(Criteria)
        End If

        'The value of the command parameter 
        'corresponding to the ID is set to the 
        'value of the ID of the currently selected
        'record.
        cmdSQLSelect.Parameters("@RODetailID").Value = intID

        'The select command is set to the SELECT SQL statement.
        cmdSQLSelect.CommandText = Me.GetBasicSelectCommand()

    End Sub
    ''' <summary>
    ''' Puts the new values (Current version) in SET and the Original versions in WHERE, so an
    ''' update succeeds only when the stored row has not changed since it was read. When no row is
    ''' affected, the adapter reports a concurrency error.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdUpdateInventory.Parameters
            .Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Add(New SqlParameter("@PartDate", SqlDbType.DateTime, 8, "PartDate"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlParameter("@WarrantyExpires", SqlDbType.DateTime, 8, "WarrantyExpires"))
            .Add(New SqlParameter("@WarrantyMiles", SqlDbType.Int, 4, "WarrantyMiles"))
            .Add(New SqlParameter("@WarrantyHours", SqlDbType.Int, 4, "WarrantyHours"))
            .Add(New SqlParameter("@SerialNumber", SqlDbType.NVarChar, 20, "SerialNumber"))
            .Add(New SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
            .Add(New SqlParameter("@ROQty", SqlDbType.Money, 8, "ROQty"))
            .Add(New SqlParameter("@ROCost", SqlDbType.Money, 8, "ROCost"))
            .Add(New SqlParameter("@MarkUp", SqlDbType.Money, 8, "MarkUp"))
            .Add(New SqlParameter("@ROTax", SqlDbType.Money, 8, "ROTax"))
            ' The Original parameters match the WHERE list column for column; a WHERE column
            ' without a parameter here would make the command fail.
            .Add(New SqlParameter("@Original_ROPartID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROPartID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_InventoryID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "InventoryID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROCost", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_MarkUp", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MarkUp", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROTax", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROTax", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RODetailID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Taxable", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Taxable", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROQty", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SerialNumber", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SerialNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyExpires", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyExpires", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyHours", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyMiles", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyMiles", System.Data.DataRowVersion.Original, Nothing))
            ' @ROPartID, read from the Current version, keys the refresh SELECT. ROPartID is never
            ' in the SET list, so its current and original values agree.
            .Add(New SqlParameter("@ROPartID", System.Data.SqlDbType.Int, 4, "ROPartID"))
        End With
        ' The trailing SELECT returns the saved row with a recalculated ROTotal and the joined
        ' codes, and the adapter copies it back into the DataRow. It repeats the column shape of
        ' the inventory half of GetBasicSelectCommand.
        cmdUpdateInventory.CommandText = _
                        "UPDATE ROInventoryPartsTable SET RODetailID = @RODetailID, PartDate = @PartDate, InventoryID = @InventoryID, WarrantyExpires = @WarrantyExpires, WarrantyMiles = @WarrantyMiles, WarrantyHours = @WarrantyHours, SerialNumber = @SerialNumber, Taxable = @Taxable, MarkUp = @MarkUp, ROQty = @ROQty, ROCost = @ROCost, ROTax = @ROTax WHERE (ROPartID = @Original_ROPartID) AND (InventoryID = @Original_InventoryID) AND (PartDate = @Original_PartDate OR @Original_PartDate IS NULL AND PartDate IS NULL) AND (ROCost = @Original_ROCost) AND (ROTax = @Original_ROTax) AND (RODetailID = @Original_RODetailID) AND (ROQty = @Original_ROQty) AND (Taxable = @Original_Taxable) AND (MarkUp = @Original_MarkUp) AND (SerialNumber = @Original_SerialNumber) AND (WarrantyHours = @Original_WarrantyHours) AND (WarrantyMiles = @Original_WarrantyMiles) AND (WarrantyExpires = @Original_WarrantyExpires OR @Original_WarrantyExpires IS NULL AND WarrantyExpires IS NULL); " & _
            "SELECT ROInventoryPartsTable.ROPartID, ROInventoryPartsTable.RODetailID, 1 AS InventoryPart, " & _
                " ROInventoryPartsTable.InventoryID, PartCodeTable.PartID, 0 as VendorID, ROInventoryPartsTable.PartDate, " & _
                    "ROInventoryPartsTable.WarrantyExpires, " & _
                    "ROInventoryPartsTable.WarrantyMiles, " & _
                    "ROInventoryPartsTable.WarrantyHours, " & _
                    "ROInventoryPartsTable.SerialNumber, " & _
                    "ROInventoryPartsTable.Taxable, " & _
                    "ROInventoryPartsTable.MarkUp, " & _
                    "ROInventoryPartsTable.ROQty, " & _
                    "ROInventoryPartsTable.ROCost, ROInventoryPartsTable.ROTax, " & _
                    "0 as ROFreight, " & _
                    "(ROInventoryPartsTable.ROQty  * ROInventoryPartsTable.ROCost) + ROInventoryPartsTable.ROTax AS ROTotal, " & _
                    "'None' as VendorCode, " & _
                    "PartCodeTable.PartCode, PartCodeTable.Description " & _
            "FROM ROInventoryPartsTable " & _
            "INNER JOIN InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID " & _
            "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
            "WHERE (ROPartID = @ROPartID);"

        ' Follows the same pattern for ROOutsidePartsTable, with PartID, VendorID and ROFreight in
        ' place of InventoryID and MarkUp.
        With cmdUpdateVendor.Parameters
            .Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Add(New SqlParameter("@PartDate", SqlDbType.DateTime, 8, "PartDate"))
            .Add(New SqlParameter("@PartID", SqlDbType.Int, 4, "PartID"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@WarrantyExpires", SqlDbType.DateTime, 8, "WarrantyExpires"))
            .Add(New SqlParameter("@WarrantyMiles", SqlDbType.Int, 4, "WarrantyMiles"))
            .Add(New SqlParameter("@WarrantyHours", SqlDbType.Int, 4, "WarrantyHours"))
            .Add(New SqlParameter("@SerialNumber", SqlDbType.NVarChar, 20, "SerialNumber"))
            .Add(New SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
            .Add(New SqlParameter("@ROQty", SqlDbType.Money, 8, "ROQty"))
            .Add(New SqlParameter("@ROCost", SqlDbType.Money, 8, "ROCost"))
            .Add(New SqlParameter("@ROTax", SqlDbType.Money, 8, "ROTax"))
            .Add(New SqlParameter("@ROFreight", SqlDbType.Money, 8, "ROFreight"))

            .Add(New SqlParameter("@Original_ROPartID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROPartID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_PartID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROCost", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RODetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RODetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROFreight", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROFreight", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Taxable", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Taxable", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROQty", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROQty", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ROTax", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROTax", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SerialNumber", SqlDbType.NVarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SerialNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyExpires", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyExpires", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyHours", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyHours", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_WarrantyMiles", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WarrantyMiles", DataRowVersion.Original, Nothing))
            ' Like the inventory version, this Current-version ROPartID only keys the refresh
            ' SELECT after the update.
            .Add(New SqlParameter("@ROPartID", SqlDbType.Int, 4, "ROPartID"))
        End With
        ' The WHERE clause lists every original value, so a change to any of them in the database
        ' between loading and saving makes this update touch no row.
        cmdUpdateVendor.CommandText = _
                "UPDATE ROOutsidePartsTable SET RODetailID = @RODetailID, PartDate = @PartDate, PartID = @PartID, VendorID = @VendorID, WarrantyExpires = @WarrantyExpires, WarrantyMiles = @WarrantyMiles, WarrantyHours = @WarrantyHours, SerialNumber = @SerialNumber, Taxable = @Taxable, ROQty = @ROQty, ROCost = @ROCost, ROTax = @ROTax, ROFreight = @ROFreight WHERE (ROPartID = @Original_ROPartID) AND (PartDate = @Original_PartDate OR @Original_PartDate IS NULL AND PartDate IS NULL) AND (PartID = @Original_PartID) AND (ROCost = @Original_ROCost) AND (RODetailID = @Original_RODetailID) AND (ROFreight = @Original_ROFreight) AND (Taxable = @Original_Taxable) AND (ROQty = @Original_ROQty) AND (ROTax = @Original_ROTax) AND (SerialNumber = @Original_SerialNumber) AND (VendorID = @Original_VendorID) AND (WarrantyExpires = @Original_WarrantyExpires OR @Original_WarrantyExpires IS NULL AND WarrantyExpires IS NULL) AND (WarrantyHours = @Original_WarrantyHours) AND (WarrantyMiles = @Original_WarrantyMiles); " & _
            "SELECT ROOutsidePartsTable.ROPartID, ROOutsidePartsTable.RODetailID, 0 AS InventoryPart, " & _
                " 0 as InventoryID, ROOutsidePartsTable.PartID, ROOutsidePartsTable.VendorID, ROOutsidePartsTable.PartDate, " & _
                    "ROOutsidePartsTable.WarrantyExpires, " & _
                    "ROOutsidePartsTable.WarrantyMiles, " & _
                    "ROOutsidePartsTable.WarrantyHours, " & _
                    "ROOutsidePartsTable.SerialNumber, " & _
                    "ROOutsidePartsTable.Taxable, " & _
                    "ROOutsidePartsTable.ROQty, " & _
                    "ROOutsidePartsTable.ROCost, ROOutsidePartsTable.ROTax, ROOutsidePartsTable.ROFreight, " & _
                    "(ROOutsidePartsTable.ROQty  * ROOutsidePartsTable.ROCost) + ROOutsidePartsTable.ROTax + ROOutsidePartsTable.ROFreight AS ROTotal, " & _
                    "VendorCodeTable.VendorCode, PartCodeTable.PartCode, PartCodeTable.Description " & _
            "FROM ROOutsidePartsTable " & _
            "INNER JOIN PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID " & _
            "INNER JOIN VendorCodeTable ON ROOutsidePartsTable.VendorID = VendorCodeTable.VendorID " & _
            "WHERE (ROPartID = @ROPartID);"

    End Sub
    ''' <summary>
    ''' These four lookup overrides do nothing for this table.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

    End Sub
    Protected Overrides Sub CreateLookBackward()

    End Sub
    Protected Overrides Sub CreateLookCode()

    End Sub
    Protected Overrides Sub CreateLookID()

    End Sub

    Protected Overrides Sub GetCurrentRow()
        'Gets the current row, or if no current row, Updates the 
        'field variables with the data from the current row or
        'if there is no current row, with values to indicate
        'the row does not exist.

        Dim blnNoRecord As Boolean = False

        ' The checks run in this order because RowState and drCurrentRow(0) cannot be read through
        ' a null reference. Column 0 is ROPartID, which stays DBNull until an insert refresh
        ' brings back the identity value.
        If IsNothing(drCurrentRow) Then
            'There is no row at position.	
            blnNoRecord = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            'The row at position is detached from the table.
            blnNoRecord = True
        ElseIf IsDBNull(drCurrentRow(0)) Then
            'The row at position is a new row that
            'has not been added to the table yet.
            blnNoRecord = True
        End If

        ' Whichever branch runs, every field is assigned, so no value is left over from a
        ' previously shown row.
        If blnNoRecord = False Then

            'The row exists. Obtain the values.

            fldIntROPartID = CInt(drCurrentRow.Item("ROPartID"))
            ' Every column except WarrantyExpires is converted without a DBNull check, so those
            ' columns must hold values; CInt, CStr, CDate or CSng on DBNull throws
            ' InvalidCastException.
            fldIntRODetailID = CInt(drCurrentRow.Item("RODetailID"))
            ' Rows loaded with -1 and rows refreshed with 1 both read as True, and outside parts
            ' read 0 as False.
            fldB_InventoryPart = CBool(drCurrentRow.Item("InventoryPart"))
            fldIntInventoryID = CInt(drCurrentRow.Item("InventoryID"))
            fldIntPartID = CInt(drCurrentRow.Item("PartID"))
            fldStrPartCode = CStr(drCurrentRow.Item("PartCode"))
            fldIntVendorID = CInt(drCurrentRow.Item("VendorID"))
            fldStrVendorCode = CStr(drCurrentRow.Item("VendorCode"))
            fldD_PartDate = CDate(drCurrentRow.Item("PartDate"))
            fldStrDescription = CStr(drCurrentRow.Item("Description"))
            ' WarrantyExpires is the only nullable column handled here. DBNull becomes Nothing,
            ' the same marker that SaveCurrentRow turns back into DBNull.
            If Not IsDBNull(drCurrentRow.Item("WarrantyExpires")) Then
                fldD_WarrantyExpires = CDate(drCurrentRow.Item("WarrantyExpires"))
            Else
                fldD_WarrantyExpires = Nothing
            End If
            fldIntWarrantyMiles = CInt(drCurrentRow.Item("WarrantyMiles"))
            fldIntWarrantyHours = CInt(drCurrentRow.Item("WarrantyHours"))
            fldStrSerialNumber = CStr(drCurrentRow.Item("SerialNumber"))
            fldB_Taxable = CBool(drCurrentRow.Item("Taxable"))
            ' Loaded outside parts read MarkUp 0 and loaded inventory parts read ROFreight 0, from
            ' the constants in the select.
            fldSngMarkUp = CSng(drCurrentRow.Item("MarkUp"))
            fldSngROQty = CSng(drCurrentRow.Item("ROQty"))
            fldSngROCost = CSng(drCurrentRow.Item("ROCost"))
            fldSngROTax = CSng(drCurrentRow.Item("ROTax"))
            fldSngROFreight = CSng(drCurrentRow.Item("ROFreight"))

        Else
            'There is either no row at position, the row at
            'position is detached, or the row at position
            'is a new row that has not been added to the table yet.

            fldIntROPartID = 0
            ' For a missing row, fldB_InventoryPart becomes True, so SetCommands chooses the
            ' inventory set unless the caller changes the field.
            fldIntRODetailID = 0
            fldIntInventoryID = 0
            fldB_InventoryPart = True
            fldIntPartID = 0
            fldStrPartCode = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            ' PartDate defaults to today rather than the unset Date value, so a new row shows a
            ' real date.
            fldD_PartDate = Today
            fldStrDescription = Space(0)
            fldD_WarrantyExpires = Nothing
            fldIntWarrantyMiles = 0
            fldIntWarrantyHours = 0
            fldStrSerialNumber = Space(0)
            fldB_Taxable = False
            fldSngMarkUp = 0
            fldSngROQty = 0
            fldSngROCost = 0
            fldSngROTax = 0
            fldSngROFreight = 0
        End If

    End Sub
    ''' <summary>
    ''' ROPartID, PartCode, VendorCode, Description and ROTotal are not written; the database
    ''' supplies them through the SELECT that follows each insert and update. Unlike GetCurrentRow,
    ''' this method reads drCurrentRow without a null check, so a current row must exist.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        'Saves the current records values to the
        'row buffer of the current row.

        drCurrentRow.Item("RODetailID") = fldIntRODetailID
        drCurrentRow.Item("InventoryPart") = fldB_InventoryPart
        drCurrentRow.Item("InventoryID") = fldIntInventoryID
        drCurrentRow.Item("PartID") = fldIntPartID
        drCurrentRow.Item("VendorID") = fldIntVendorID
        ' CDate("12:00:00 AM") equals an unset Date (Nothing). If fldD_PartDate is left at
        ' Nothing, today's date is stored; any real date is stored unchanged.
        If fldD_PartDate <> CDate("12:00:00 AM") Then
            drCurrentRow.Item("PartDate") = fldD_PartDate
        Else
            drCurrentRow.Item("PartDate") = Today
        End If

        ' An unset warranty date becomes DBNull, which the NULL-tolerant WHERE tests in the update
        ' and delete commands can match.
        If fldD_WarrantyExpires <> CDate("12:00:00 AM") Then
            drCurrentRow.Item("WarrantyExpires") = fldD_WarrantyExpires
        Else
            drCurrentRow.Item("WarrantyExpires") = DBNull.Value
        End If
        drCurrentRow.Item("WarrantyMiles") = fldIntWarrantyMiles
        drCurrentRow.Item("WarrantyHours") = fldIntWarrantyHours
        drCurrentRow.Item("SerialNumber") = fldStrSerialNumber
        drCurrentRow.Item("Taxable") = fldB_Taxable
        ' The Single fields widen to Double here without further loss; any precision was already
        ' limited when the values were read.
        drCurrentRow.Item("MarkUp") = fldSngMarkUp
        drCurrentRow.Item("ROQty") = fldSngROQty
        drCurrentRow.Item("ROCost") = fldSngROCost
        drCurrentRow.Item("ROTax") = fldSngROTax
        drCurrentRow.Item("ROFreight") = fldSngROFreight

    End Sub
    ''' <summary>
    ''' The lookup value is accepted and ignored.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    ''' <summary>
    ''' Returns the key column name, which is also column 0 of the DataTable.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ROPartID"
        End Get
    End Property

    ''' <summary>
    ''' Must run before the select is built and before any save. It gives all six commands the
    ''' shared connection and timeout, sets the table name, builds the DataTable, and adds the
    ''' parameter that CreateSelectCommand fills by name.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        'Sets the connection and timeout of the insert,
        'update, and delete commands.

        cmdDeleteInventory.Connection = Me.SQLConnection
        cmdDeleteInventory.CommandTimeout = constIntTimeOut
        cmdInsertInventory.Connection = Me.SQLConnection
        cmdInsertInventory.CommandTimeout = constIntTimeOut
        cmdUpdateInventory.Connection = Me.SQLConnection
        cmdUpdateInventory.CommandTimeout = constIntTimeOut
        cmdDeleteVendor.Connection = Me.SQLConnection
        cmdDeleteVendor.CommandTimeout = constIntTimeOut
        cmdInsertVendor.Connection = Me.SQLConnection
        cmdInsertVendor.CommandTimeout = constIntTimeOut
        cmdUpdateVendor.Connection = Me.SQLConnection
        cmdUpdateVendor.CommandTimeout = constIntTimeOut

        ' This is the same string as the DataTable name set in CreateTable and the MappingName of
        ' the grid style in SetDataGrid.
        Me.TableName = "ROInventoryPartsTable"

        'Creates the original DataTable.
        Me.InitializeDataTable()

        'Adds the criteria parameter to the select command.
        Me.cmdSQLSelect.Parameters.Add(New SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
    End Sub

    ''' <summary>
    ''' This adds read-only column styles to the grid's style for this table. When the grid holds
    ''' one, it is taken by name and replaces the one made with New. Columns show left to right
    ''' in the order they are added.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'Sets up the Table Style and Column Styles for the
        'Data Grid object.
        'Columns are  added to the Table Style using the 
        'Columns Collection's Add method and are given properties
        'using a set of With statements.

        Dim dgTableStyle As New DataGridTableStyle
        ' The same variable is used for both check-box columns. Each New makes a fresh style, so
        ' the first one, already added, keeps its settings.
        Dim dgBoolColumn As DataGridBoolColumn

        'Gets the existing table style of the Data Grid, if it has one.
        If dg.TableStyles.Contains("ROInventoryPartsTable") Then
            ' A style taken from the grid comes back with whatever column styles it already holds;
            ' the columns below are added after them.
            dgTableStyle = dg.TableStyles.Item("ROInventoryPartsTable")
        End If

        'The following With Endwith statements set the 
        'Column Style Properties for each Column.
        'Bit typed fields should bind to a DataGridBoolColumn.

        dgBoolColumn = New DataGridBoolColumn


        ' These are text-box column styles. Some variables are reassigned with New for several
        ' columns, and each style already added keeps its own settings.
        Dim dgTextBoxFWDate As DataGridTextBoxColumn
        Dim dgTextBoxFW2 As DataGridTextBoxColumn
        Dim dgTextBoxFW2Right As DataGridTextBoxColumn
        Dim dgTextBoxFW1Right As DataGridTextBoxColumn
        Dim dgTextBoxFWLong As DataGridTextBoxColumn
        Dim dgTextBoxFW5Right As DataGridTextBoxColumn

       
        With dgBoolColumn
            .MappingName = "InventoryPart"
            .HeaderText = "From Inventory"
            .ReadOnly = True
            ' Widths are in pixels.
            .Width = 100
        End With

        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgBoolColumn)

        'Bound Columns to the Data Grid 

        dgTextBoxFWDate = New DataGridTextBoxColumn

        With dgTextBoxFWDate
            ' "d" is the short date pattern of the current culture.
            .Format = "d"
            .MappingName = "PartDate"
            .HeaderText = "Date"

            ' Disabling the embedded TextBox, together with ReadOnly, keeps the cell from
            ' accepting edits.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70

        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgTextBoxFWDate)

        dgTextBoxFW2 = New DataGridTextBoxColumn

        With dgTextBoxFW2
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 220
        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgTextBoxFW2)

        ' A new instance is required here; reusing the first check-box style would add the same
        ' object to the collection twice.
        dgBoolColumn = New DataGridBoolColumn
        With dgBoolColumn
            .MappingName = "Taxable"
            .HeaderText = "Taxable"
            .ReadOnly = True
            .Width = 50

        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgBoolColumn)


        dgTextBoxFW1Right = New DataGridTextBoxColumn

        With dgTextBoxFW1Right
            ' "N1" shows one decimal place with group separators; in an English culture, 1500
            ' shows as 1,500.0.
            .Format = "N1"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ROQty"
            .HeaderText = "Qty"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 50
        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgTextBoxFW1Right)

        dgTextBoxFW2Right = New DataGridTextBoxColumn

        With dgTextBoxFW2Right
            ' "N2" shows two decimal places, so 10 shows as 10.00.
            .Format = "N2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ROCost"
            .HeaderText = "Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 60
        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgTextBoxFW2Right)

        ' The variable is reassigned so the Tax column gets its own style with the same formatting
        ' as Cost.
        dgTextBoxFW2Right = New DataGridTextBoxColumn

        With dgTextBoxFW2Right
            .Format = "N2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ROTax"
            .HeaderText = "Tax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 60
        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgTextBoxFW2Right)

        dgTextBoxFW2Right = New DataGridTextBoxColumn

        With dgTextBoxFW2Right
            .Format = "N2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            ' Inventory parts always show 0.00 here, because the select supplies the constant 0.
            .MappingName = "ROFreight"
            .HeaderText = "Freight"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 60
        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgTextBoxFW2Right)
        dgTextBoxFW5Right = New DataGridTextBoxColumn

        With dgTextBoxFW5Right
            ' "c2" formats the value as currency in the current culture with two decimal places.
            .Format = "c2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ROTotal"
            .HeaderText = "Total"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgTextBoxFW5Right)


        dgTextBoxFWLong = New DataGridTextBoxColumn

        With dgTextBoxFWLong
            .FormatInfo = Nothing
            .MappingName = "Description"
            .HeaderText = "Description "
            .TextBox.Enabled = False
            .ReadOnly = True
            ' At 1200 pixels, the Description column runs past the visible width of most grids, so
            ' it is placed last.
            .Width = 1200
        End With
        'Adds the bound columns to the Data Grid Table Style
        'In order to show in the data grid, a text box column
        'must be added for each table column.
        dgTableStyle.GridColumnStyles.Add(dgTextBoxFWLong)


        ' The style is applied only while its MappingName equals the bound DataTable's name,
        ' ROInventoryPartsTable, as set in CreateTable.
        dgTableStyle.MappingName = "ROInventoryPartsTable"

        'Adds the table style to the Table Styles collection unless it is already there.
        If Not dg.TableStyles.Contains(dgTableStyle) Then
            ' A style taken from the grid is already in the collection, so only a newly created
            ' one is added; adding a second style with the same mapping name throws.
            dg.TableStyles.Add(dgTableStyle)
        End If
        ' Refresh repaints the grid so the new column styles appear at once.
        dg.Refresh()
    End Sub
    ''' <summary>
    ''' Numeric criteria, matching the IsNumeric and CInt handling in CreateSelectCommand.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.NumericCriteria ' Returns the type of the criteria.
        End Get
    End Property

    ''' <summary>
    ''' Installs one command set on the shared daMaster according to fldB_InventoryPart, so that
    ''' field must describe the rows about to be saved. Rows of the other kind need the field
    ''' changed and SetCommands called again before their update. Call this after InitializeClass so
    ''' the commands already have their connection.
    ''' </summary>
    Public Overrides Sub SetCommands()
        If fldB_InventoryPart Then
            Me.daMaster.UpdateCommand = cmdUpdateInventory
            Me.daMaster.DeleteCommand = cmdDeleteInventory
            Me.daMaster.InsertCommand = cmdInsertInventory

            'This sets the current transaction to the commands
            'Not setting this property would cause an error if 
            'the command is executed during the transaction.
            Me.cmdUpdateInventory.Transaction = Me.Transaction
            Me.cmdDeleteInventory.Transaction = Me.Transaction
            Me.cmdInsertInventory.Transaction = Me.Transaction
        Else
            Me.daMaster.UpdateCommand = cmdUpdateVendor
            Me.daMaster.DeleteCommand = cmdDeleteVendor
            Me.daMaster.InsertCommand = cmdInsertVendor

            'This sets the current transaction to the commands
            'Not setting this property would cause an error if 
            'the command is executed during the transaction.
            Me.cmdDeleteVendor.Transaction = Me.Transaction
            Me.cmdInsertVendor.Transaction = Me.Transaction
            Me.cmdUpdateVendor.Transaction = Me.Transaction
        End If


        ' The select command gets the same transaction, so a reload inside the transaction runs on
        ' it too.
        Me.cmdSQLSelect.Transaction = Me.Transaction
    End Sub

End Class
