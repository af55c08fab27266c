' Wraps the inventory and purchase-order SQL used by the program as parameterized SqlCommand
' objects that are built once and then run by public methods, which fill the parameters from
' arguments or from the public fld fields. Callers set SQLConnection before InitializeClass,
' because the Create routines bind most commands to the connection at that moment. The public
' fields act as one shared record: SelectInventory, SelectInventoryByID and PartLookup load them,
' InsertTransaction reads the Old and Tran values and writes the New ones, and InsertInventory and
' UpdateInventory write them back to InventoryMasterTable. Each public method that runs SQL copies
' the Transaction property onto its command just before executing, so a caller can group several
' calls into one SQL transaction. The purchase-order methods move detail lines between ISSUED,
' caller-given receive statuses and VOID, and close a header once none of its lines is still
' ISSUED.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Public Class clsInventoryCommonCommands


    ''' <summary>
    ''' Pending transaction shared by every command. It is set only through the Transaction property
    ''' and is copied onto each command just before it executes.
    ''' </summary>
    Dim sqlTran As SqlTransaction
    Dim cmdInvTran As New SqlCommand
    Dim cmdInvInsert As New SqlCommand
    Dim cmdInvSelect As New SqlCommand
    Dim cmdInvSelectByID As New SqlCommand
    Dim cmdInvUpdate As New SqlCommand
    Dim cmdPartLookup As New SqlCommand
    Dim cmdPartDescUpdate As New SqlCommand

    Dim cmdUpdatePODetail As New SqlCommand
    Dim cmdUpdatePOHeader As New SqlCommand
    Dim cmdOpenPODetailCount As New SqlCommand

    Dim cmdIssuePO As New SqlCommand
    Dim cmdVoidPO As New SqlCommand
    Dim cmdReceivePO As New SqlCommand
    Dim cmdQtyOnOrder As New SqlCommand
    Dim cmdQtyOnRO As New SqlCommand
    ''' <summary>
    ''' Connection shared by all commands. The Create routines capture it through the SQLConnection
    ''' property, so it must be assigned before InitializeClass.
    ''' </summary>
    Dim cnLocal As New SqlConnection

    'User id property
    Public intSystemID As Integer = 0

    'inventory table fields
    Public fldIntInventoryID As Integer = 0
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    ''' <summary>
    ''' Starts at 1, not 0, and SelectInventory and SelectInventoryByID reset it to 1 when no row is
    ''' found, so an insert that follows still has a bin id to write.
    ''' </summary>
    Public fldIntBinShelfID As Integer = 1
    Public fldStrBinShelfCode As String = Space(0)

    Public fldIntLowLevel As Integer = 0
    Public fldIntHighLevel As Integer = 0
    ''' <summary>
    ''' Only SelectInventory sets this, and it also uses the value to work out the stock flags.
    ''' SelectInventoryByID and InsertTransaction leave it as it was.
    ''' </summary>
    Public fldSngQtyOnHand As Single = 0
    Public fldSngInventoryCost As Single = 0
    Public fldIntVendorID As Integer = 0
    Public fldIntEmployeeID As Integer = 0
    ''' <summary>
    ''' Chooses the branch InsertTransaction takes to compute the new quantity and cost, and is also
    ''' stored as the transaction's Source. Matching is by exact text, such as "PURCHASE ORDER" or
    ''' "TRANSFER IN".
    ''' </summary>
    Public fldStrSource As String = Space(0)
    Public fldStrUserName As String = Space(0)
    ''' <summary>
    ''' The Old pair holds the master row as loaded and is written unchanged to the transaction log
    ''' as the before values.
    ''' </summary>
    Public fldSngOldQtyOnHand As Single = 0
    Public fldSngOldPartCost As Single = 0
    ''' <summary>
    ''' The New pair starts equal to the Old values after a select. InsertTransaction recomputes it
    ''' for most sources, and UpdateInventory writes it to QtyOnHand and PartCost.
    ''' </summary>
    Public fldSngNewQtyOnHand As Single = 0
    Public fldSngNewPartCost As Single = 0
    ''' <summary>
    ''' Inputs for one movement. InsertTransaction reads them but never writes them, so they keep
    ''' their values between calls until the caller changes them.
    ''' </summary>
    Public fldSngTranQty As Single = 0
    Public fldSngTranCost As Single = 0
    Public fldSngTranFreight As Single = 0
    Public fldSngTranTax As Single = 0
    ''' <summary>
    ''' Set by SelectInventory from QtyOnHand and LowLevel. When the row is missing, both are set to
    ''' True.
    ''' </summary>
    Public fldB_LowStock As Boolean = False
    Public fldB_OutOfStock As Boolean = False
    Public fldStrPONumber As String = Space(0)
    ''' <summary>
    ''' Filled only by PartLookup from PartCodeTable.
    ''' </summary>
    Public fldIntWarrantyDays As Integer = 0
    Public fldIntWarrantyMiles As Integer = 0
    Public fldIntWarrantyHours As Integer = 0
    ''' <summary>
    ''' Builds every command in one pass. Each Create routine reads the SQLConnection property,
    ''' which opens the connection when a connection string is set. Call this once, after the
    ''' connection is assigned, because replacing the connection later does not rebind the select,
    ''' insert, update and transaction commands.
    ''' </summary>
    Public Sub InitializeClass()
        CreateInsertInventoryCommand()
        CreateInventorySelectCommand()
        CreateInventoryUpdateCommand()
        CreateTransactionCommand()
        CreateInventoryByIDCommand()
        CreatePartLookup()
        CreatePartDescUpdate()
        CreateReceivePO()
        CreateUpdatePOHeader()
        CreateOpenPODetailCount()
        CreateVoidPO()
        CreateIssuePO()
        CreateQtyOnOrderCmd()
        CreateQtyOnRO()
    End Sub

    Public Property SystemID() As Integer
        Get
            SystemID = intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter is also how the Create routines and several public methods get a usable
    ''' connection. It reopens the connection when it is Closed or Broken, so the commands that
    ''' rebind through it find it open.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            ' No open is tried until a connection string is set. Without one, the connection is
            ' handed back unopened.
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Closed
                        cnLocal.Open()
                    Case ConnectionState.Broken
                        cnLocal.Open()
                End Select
            End If
            SQLConnection = cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            ' Replacing the connection after InitializeClass affects only the methods that rebind
            ' through this property or through cnLocal. The inventory select, insert, update and
            ' transaction commands keep the connection they were built with.
            cnLocal = Value
        End Set
    End Property


    ''' <summary>
    ''' When the connection has a pending local transaction, SqlClient requires each command on it
    ''' to carry that transaction. For this reason, every public method copies this value onto its
    ''' command before executing.
    ''' </summary>
    Public Property Transaction() As SqlTransaction
        Get
            Transaction = sqlTran
        End Get
        Set(ByVal Value As SqlTransaction)
            sqlTran = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the query that QtyOnRO runs: the total quantity of one inventory item committed to
    ''' repair orders.
    ''' </summary>
    Private Sub CreateQtyOnRO()

        cmdQtyOnRO = New SqlCommand
        With cmdQtyOnRO
            With .Parameters
                .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            End With

            ' Reaches the repair-order header through the detail line, so a part line counts only
            ' when its header status is OPEN or SUSPENDED. For example, lines of 2 and 3 on two
            ' open orders give 5, and lines on a header with any other status are ignored.
            .CommandText = "Select Sum(ROQty) as ROQty " & _
                "From ROInventoryPartsTable Inner Join RODetailTable " & _
                "ON ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID " & _
                "Inner Join ROHeaderTable " & _
                "ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                "Where (InventoryID = @InventoryID) " & _
                "AND (ROHeaderTable.Status = 'OPEN' OR ROHeaderTable.Status = 'SUSPENDED') " & _
                "Group By InventoryID;"
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With

    End Sub

    ''' <summary>
    ''' Builds the query that QtyOnOrder runs. Grouping by InventoryID means an item with no
    ''' qualifying lines returns no row at all, which the caller reads as Nothing.
    ''' </summary>
    Private Sub CreateQtyOnOrderCmd()

        cmdQtyOnOrder = New SqlCommand
        With cmdQtyOnOrder
            With .Parameters
                .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            End With

            ' Outstanding quantity per line. Example: 10 ordered and 4 received leaves 6. Every
            ' status except 'RECEIVED' and 'VOID' counts.
            .CommandText = "Select Sum(Quantity - QtyReceived) AS QtyOnOrder " & _
                "From PODetailTable " & _
                "Where (InventoryID = @InventoryID) " & _
                "AND (ItemStatus <> 'RECEIVED') AND (ItemStatus <> 'VOID') " & _
                "Group By InventoryID;"
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With

    End Sub

    ''' <summary>
    ''' Builds the insert for one row of the inventory transaction log. InsertTransaction fills
    ''' every parameter, including the computed new quantity and cost.
    ''' </summary>
    Private Sub CreateTransactionCommand()

        cmdInvTran = New SqlCommand
        With cmdInvTran
            With .Parameters
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
                .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
                .Add(New SqlParameter("@TranDate", SqlDbType.DateTime, 8, "TranDate"))
                .Add(New SqlParameter("@Source", SqlDbType.NVarChar, 15, "Source"))
                .Add(New SqlParameter("@PONumber", SqlDbType.NVarChar, 15, "PONumber"))
                .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
                ' Quantities and costs are sent as Money even though the fields are Single.
                .Add(New SqlParameter("@OldQtyOnHand", SqlDbType.Money, 4, "OldQtyOnHand"))
                .Add(New SqlParameter("@OldPartCost", SqlDbType.Money, 4, "OldPartCost"))
                .Add(New SqlParameter("@NewQtyOnHand", SqlDbType.Money, 4, "NewQtyOnHand"))
                .Add(New SqlParameter("@NewPartCost", SqlDbType.Money, 4, "NewPartCost"))
                .Add(New SqlParameter("@TranQty", SqlDbType.Money, 4, "TranQty"))
                .Add(New SqlParameter("@TranCost", SqlDbType.Money, 4, "TranCost"))
                .Add(New SqlParameter("@TranFreight", SqlDbType.Money, 4, "TranFreight"))
                .Add(New SqlParameter("@TranTax", SqlDbType.Money, 4, "TranTax"))
            End With
            .CommandText = "INSERT INTO InventoryTransactionTable" & _
            "(InventoryID, SystemID, VendorID, EmployeeID, TranDate, Source, UserName, PONumber, OldQtyOnHand, OldPartCost, NewQtyOnHand, NewPartCost, TranQty, TranCost, TranFreight, TranTax) " & _
            "VALUES (@InventoryID, @SystemID, @VendorID, @EmployeeID, @TranDate, @Source, @UserName, @PONumber, @OldQtyOnHand, @OldPartCost, @NewQtyOnHand, @NewPartCost, @TranQty, @TranCost, @TranFreight, @TranTax); "
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With
    End Sub

    ''' <summary>
    ''' Builds the insert that creates a master row for a part at a location. QtyOnHand and PartCost
    ''' are not written here; UpdateInventory sets them later.
    ''' </summary>
    Private Sub CreateInsertInventoryCommand()

        cmdInvInsert = New SqlCommand
        With cmdInvInsert
            With .Parameters
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New SqlParameter("@PartID", SqlDbType.Int, 4, "PartID"))
                .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
                .Add(New SqlParameter("@BinShelfID", SqlDbType.Int, 4, "BinShelfID"))
                .Add(New SqlParameter("@LowLevel", SqlDbType.Money, 4, "LowLevel"))
                .Add(New SqlParameter("@HighLevel", SqlDbType.Money, 4, "HighLevel"))
                .Add(New SqlParameter("@LastUpdate", SqlDbType.DateTime, 8, "LastUpdate"))
            End With
            ' The trailing SELECT returns the identity value generated by the insert as a single
            ' value, which InsertInventory reads through ExecuteScalar.
            .CommandText = "INSERT INTO InventoryMasterTable" & _
            "(SystemID, PartID, LocationID, BinShelfID, LowLevel, HighLevel, LastUpdate ) " & _
            "VALUES (@SystemID, @PartID, @LocationID, @BinShelfID, @LowLevel, @HighLevel, @LastUpdate); " & _
            "SELECT @@IDENTITY AS 'Identity'"

            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With
    End Sub

    ''' <summary>
    ''' Builds the lookup by part and location that SelectInventory uses.
    ''' </summary>
    Private Sub CreateInventorySelectCommand()

        cmdInvSelect = New SqlCommand
        With cmdInvSelect
            With .Parameters
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New SqlParameter("@PartID", SqlDbType.Int, 4, "PartID"))
                .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            End With
            ' Inner joins mean a master row whose part, location or bin has no match in its code
            ' table returns nothing, and SelectInventory then treats the item as not stocked.
            .CommandText = "Select " & _
        "InventoryMasterTable.SystemID, " & _
        "InventoryMasterTable.InventoryID, " & _
        "InventoryMasterTable.PartID, " & _
        "InventoryMasterTable.LocationID, " & _
        "InventoryMasterTable.BinShelfID, " & _
        "InventoryMasterTable.QtyOnHand, " & _
        "InventoryMasterTable.PartCost, " & _
        "InventoryMasterTable.LowLevel, " & _
        "InventoryMasterTable.HighLevel, " & _
        "InventoryMasterTable.LastUpdate, " & _
        "PartCodeTable.PartCode, " & _
        "PartCodeTable.Description, " & _
        "LocationCodeTable.LocationCode, " & _
        "BinShelfCodeTable.BinShelfCode " & _
        "From InventoryMasterTable " & _
        "INNER JOIN PartCodeTable ON " & _
        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
        "INNER JOIN LocationCodeTable ON " & _
        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
        "INNER JOIN BinShelfCodeTable ON " & _
        "InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID " & _
        "Where InventoryMasterTable.PartID = @PartID AND " & _
        "InventoryMasterTable.LocationID = @LocationID;"
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With
    End Sub

    ''' <summary>
    ''' Builds the update UpdateInventory runs, keyed on InventoryID.
    ''' </summary>
    Private Sub CreateInventoryUpdateCommand()

        cmdInvUpdate = New SqlCommand
        With cmdInvUpdate
            With .Parameters
                .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New SqlParameter("@BinShelfID", SqlDbType.Int, 4, "BinShelfID"))
                .Add(New SqlParameter("@LowLevel", SqlDbType.Money, 4, "LowLevel"))
                .Add(New SqlParameter("@HighLevel", SqlDbType.Money, 4, "HighLevel"))
                .Add(New SqlParameter("@LastUpdate", SqlDbType.DateTime, 8, "LastUpdate"))
                .Add(New SqlParameter("@QtyOnHand", SqlDbType.Money, 4, "QtyOnHand"))
                .Add(New SqlParameter("@PartCost", SqlDbType.Money, 4, "PartCost"))
            End With

            ' PartID and LocationID are not in the SET list, so an existing row can never be moved
            ' to another part or location through this command.
            .CommandText = "UPDATE InventoryMasterTable SET " & _
                "SystemID = @SystemID, " & _
                "BinShelfID = @BinShelfID, " & _
                "LowLevel = @LowLevel, " & _
                "HighLevel = @HighLevel, " & _
                "LastUpdate = @LastUpdate, " & _
                "QtyOnHand = @QtyOnHand, " & _
                "PartCost = @PartCost " & _
                "WHERE (InventoryID = @InventoryID);"
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With
    End Sub

    ''' <summary>
    ''' Builds the same joined select as CreateInventorySelectCommand, keyed on the InventoryID
    ''' alone.
    ''' </summary>
    Private Sub CreateInventoryByIDCommand()

        cmdInvSelectByID = New SqlCommand
        With cmdInvSelectByID
            With .Parameters
                .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            End With
            .CommandText = "Select " & _
        "InventoryMasterTable.InventoryID, " & _
        "InventoryMasterTable.SystemID, " & _
        "InventoryMasterTable.PartID, " & _
        "InventoryMasterTable.LocationID, " & _
        "InventoryMasterTable.BinShelfID, " & _
        "InventoryMasterTable.QtyOnHand, " & _
        "InventoryMasterTable.PartCost, " & _
        "InventoryMasterTable.LowLevel, " & _
        "InventoryMasterTable.HighLevel, " & _
        "InventoryMasterTable.LastUpdate, " & _
        "PartCodeTable.PartCode, " & _
        "PartCodeTable.Description, " & _
        "LocationCodeTable.LocationCode, " & _
        "BinShelfCodeTable.BinShelfCode " & _
        "From InventoryMasterTable " & _
        "INNER JOIN PartCodeTable ON " & _
        "InventoryMasterTable.PartID = PartCodeTable.PartID " & _
        "INNER JOIN LocationCodeTable ON " & _
        "InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
        "INNER JOIN BinShelfCodeTable ON " & _
        "InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID " & _
        "Where InventoryMasterTable.InventoryID = @InventoryID ;"
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With
    End Sub

    ''' <summary>
    ''' Builds the single-part read that PartLookup uses.
    ''' </summary>
    Private Sub CreatePartLookup()

        cmdPartLookup = New SqlCommand
        With cmdPartLookup
            With .Parameters
                .Add(New SqlParameter("@PartID", SqlDbType.Int, 4, "PartID"))
            End With
            .CommandText = "SELECT PartID, PartCode, CategoryID, Description, Active, WarrantyDays, WarrantyMiles, WarrantyHours " & _
                "FROM PartCodeTable " & _
                "Where PartCodeTable.PartID = @PartID ;"
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With

    End Sub

    ''' <summary>
    ''' Builds the description update that UpdatePartDescription runs. The description is stored
    ''' once per part in PartCodeTable, so the change shows on every inventory row of that part.
    ''' </summary>
    Private Sub CreatePartDescUpdate()

        cmdPartDescUpdate = New SqlCommand
        With cmdPartDescUpdate
            With .Parameters
                .Add(New SqlParameter("@PartID", SqlDbType.Int, 40, "PartID"))
                .Add(New SqlParameter("@Description", SqlDbType.NVarChar, 120, "Description"))
            End With
            .CommandText = "UPDATE PartCodeTable SET" & _
            " PartCodeTable.Description = @Description" & _
            " WHERE (PartCodeTable.PartID = @PartID);"
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
        End With

    End Sub

    ''' <summary>
    ''' Marks every detail line of a purchase order as ISSUED, whatever its current status is.
    ''' </summary>
    Private Sub CreateIssuePO()
        cmdIssuePO = New SqlCommand
        cmdIssuePO.CommandText = "UPDATE PODetailTable SET ItemStatus = 'ISSUED' WHERE (POHeaderID = @POHeaderID);"

        With cmdIssuePO.Parameters
            .Add(New SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
        End With
        cmdIssuePO.Connection = SQLConnection
        cmdIssuePO.CommandTimeout = constIntTimeOut
    End Sub

    ''' <summary>
    ''' Zeroing Quantity along with setting VOID means a voided line no longer counts toward
    ''' anything ordered.
    ''' </summary>
    Private Sub CreateVoidPO()
        cmdVoidPO = New SqlCommand
        cmdVoidPO.CommandText = "UPDATE PODetailTable SET ItemStatus = 'VOID', Quantity = 0 WHERE (POHeaderID = @POHeaderID);"

        With cmdVoidPO.Parameters
            .Add(New SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
        End With
        cmdVoidPO.Connection = SQLConnection
        cmdVoidPO.CommandTimeout = constIntTimeOut
    End Sub

    ''' <summary>
    ''' Adds to QtyReceived rather than replacing it, so partial receipts accumulate. For example, 4
    ''' already received plus 3 gives 7, and with 10 ordered QtyOnOrder then reports 3 until the
    ''' status becomes RECEIVED or VOID.
    ''' </summary>
    Private Sub CreateReceivePO()
        cmdReceivePO = New SqlCommand
        cmdReceivePO.CommandText = "UPDATE PODetailTable SET ItemStatus = @ItemStatus, QtyReceived = QtyReceived + @QtyReceived WHERE (PODetailID = @PODetailID);"

        With cmdReceivePO.Parameters
            .Add(New SqlParameter("@ItemStatus", SqlDbType.NVarChar, 15, "ItemStatus"))
            .Add(New SqlParameter("@QtyReceived", SqlDbType.Money, 8, "QtyReceived"))
            .Add(New SqlParameter("@PODetailID", SqlDbType.Int, 4, "PODetailID"))
        End With
        cmdReceivePO.Connection = SQLConnection
        cmdReceivePO.CommandTimeout = constIntTimeOut
    End Sub

    ''' <summary>
    ''' No connection is set here. UpdatePOHeader assigns it just before executing.
    ''' </summary>
    Private Sub CreateUpdatePOHeader()
        cmdUpdatePOHeader = New SqlCommand
        cmdUpdatePOHeader.CommandTimeout = constIntTimeOut

        With cmdUpdatePOHeader.Parameters
            .Add(New SqlParameter("@Status", SqlDbType.NVarChar, 15, "Status"))
            .Add(New SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
        End With

        cmdUpdatePOHeader.CommandText = "UPDATE POHeaderTable SET Status = @Status WHERE (POHeaderID = @POHeaderID);"

    End Sub

    ''' <summary>
    ''' Counts the lines of a purchase order that are still ISSUED. An aggregate without Group By
    ''' always returns one row, so a PO with no such lines gives 0 rather than Nothing.
    ''' </summary>
    Private Sub CreateOpenPODetailCount()

        cmdOpenPODetailCount = New SqlCommand
        With cmdOpenPODetailCount
            With .Parameters
                .Add(New SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
            End With

            .CommandText = "Select Count(PODetailTable.ItemStatus) From PODetailTable " & _
                "Where (PODetailTable.POHeaderID = @POHeaderID) " & _
                "AND (PODetailTable.ItemStatus = 'ISSUED');"
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

    End Sub

    ''' <summary>
    ''' Returns the quantity of an item held on open or suspended repair orders, or 0 when no line
    ''' matches.
    ''' </summary>
    Public Function QtyOnRO(ByVal intInventoryID As Integer) As Single

        Dim objResult As Object


        With cmdQtyOnRO

            ' Takes cnLocal directly instead of going through the property, so nothing reopens the
            ' connection here, and it must already be open.
            .Connection = cnLocal
            .Transaction = sqlTran
            .Parameters("@InventoryID").Value = intInventoryID

            objResult = .ExecuteScalar()

            ' ExecuteScalar gives Nothing when the grouped query returns no row, which happens
            ' when the item has no qualifying lines.
            If Not IsNothing(objResult) Then
                QtyOnRO = CSng(objResult)
            Else
                QtyOnRO = 0
            End If
        End With

    End Function

    ''' <summary>
    ''' Returns the quantity still outstanding on purchase orders for an item, or 0 when no line
    ''' qualifies.
    ''' </summary>
    Public Function QtyOnOrder(ByVal intInventoryID As Integer) As Single

        Dim objResult As Object


        With cmdQtyOnOrder

            .Connection = cnLocal
            .Transaction = sqlTran
            .Parameters("@InventoryID").Value = intInventoryID

            objResult = .ExecuteScalar()

            If Not IsNothing(objResult) Then
                QtyOnOrder = CSng(objResult)
            Else
                QtyOnOrder = 0
            End If
        End With

    End Function

    ''' <summary>
    ''' Sets every line of the given purchase order to ISSUED inside the current transaction. Once
    ''' issued, those lines count in QtyOnOrder and keep the header open in UpdatePOHeader.
    ''' </summary>
    Public Sub IssuePurchaseOrder(ByVal intPOHeaderID As Integer)

        Dim intRowsAffected As Integer = 0

        With cmdIssuePO
            .Connection = SQLConnection
            .Transaction = Transaction
            .Parameters("@POHeaderID").Value = intPOHeaderID
            .ExecuteNonQuery()
        End With

    End Sub

    ''' <summary>
    ''' Sets Quantity to 0 as well as 'VOID'. QtyOnOrder leaves 'VOID' lines out, so a voided line
    ''' adds nothing to it, whatever was received.
    ''' </summary>
    Public Sub VoidPurchaseOrder(ByVal intPOHeaderID As Integer)

        Dim intRowsAffected As Integer = 0

        With cmdVoidPO
            .Connection = SQLConnection
            .Transaction = Transaction
            .Parameters("@POHeaderID").Value = intPOHeaderID
            .ExecuteNonQuery()
        End With

    End Sub

    ''' <summary>
    ''' Closes a purchase-order header once none of its detail lines is still ISSUED. It never
    ''' reopens a header. Call it after ReceivePO or VoidPurchaseOrder, in the same transaction, so
    ''' the count sees their changes.
    ''' </summary>
    Public Sub UpdatePOHeader(ByVal intPOHeaderID As Integer)

        Dim intNumOpenItems As Integer = 0
        Dim objResults As Object
        Dim strObjectType As String = Space(0)

        With cmdOpenPODetailCount
            .Connection = SQLConnection
            .Transaction = Transaction
            .Parameters("@POHeaderID").Value = intPOHeaderID
            objResults = .ExecuteScalar()

            ' A non-numeric result leaves the count at 0, which then closes the header.
            If IsNumeric(objResults) Then
                intNumOpenItems = CInt(objResults)
            End If
        End With

        ' For example, with three lines of which two were received with a status other than
        ' ISSUED, the count is 1 and nothing changes. After the third line is received, the count
        ' is 0 and Status becomes CLOSED.
        If intNumOpenItems = 0 Then

            With cmdUpdatePOHeader.Parameters

                .Item("@POHeaderID").Value = intPOHeaderID
                .Item("@Status").Value = "CLOSED"

            End With
            cmdUpdatePOHeader.Connection = SQLConnection
            cmdUpdatePOHeader.Transaction = Transaction
            cmdUpdatePOHeader.ExecuteNonQuery()
        End If

    End Sub

    ''' <summary>
    ''' Records a receipt against one detail line, adding the received quantity and setting whatever
    ''' status the caller passes. That status decides whether UpdatePOHeader still counts the line
    ''' as open.
    ''' </summary>
    Public Sub ReceivePO(ByVal intPODetailID As Integer, ByVal strItemStatus As String, ByVal sngQtyReceived As Single)

        With cmdReceivePO.Parameters
            .Item("@ItemStatus").Value = strItemStatus
            ' The Single is converted to Decimal to match the Money parameter.
            .Item("@QtyReceived").Value = CDec(sngQtyReceived)
            .Item("@PODetailID").Value = intPODetailID
        End With
        cmdReceivePO.Connection = SQLConnection
        cmdReceivePO.Transaction = Transaction
        cmdReceivePO.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Loads the master row for a part at a location into the public fields and sets the stock
    ''' flags. When no row exists, it resets the fields so a following InsertInventory can create
    ''' one.
    ''' </summary>
    Public Sub SelectInventory(ByVal intLocation As Integer, ByVal intPart As Integer)

        Dim cmdSelect As New SqlDataAdapter
        Dim tblInventory As New DataTable

        ' The command keeps the connection captured in InitializeClass. A closed connection is
        ' still handled, because SqlDataAdapter.Fill opens it for the call and closes it again
        ' afterwards.
        cmdInvSelect.Transaction = Transaction

        With cmdInvSelect.Parameters
            .Item("@SystemID").Value = SystemID
            .Item("@PartID").Value = intPart
            .Item("@LocationID").Value = intLocation
        End With

        cmdSelect.SelectCommand = cmdInvSelect
        cmdSelect.Fill(tblInventory)

        ' Only the first row is used. Option Strict Off lets the Object column values convert
        ' implicitly into the typed fields, so these columns must not hold DBNull.
        If tblInventory.Rows.Count > 0 Then
            fldIntInventoryID = tblInventory.Rows(0)("InventoryID")
            fldIntLocationID = tblInventory.Rows(0)("LocationID")
            fldStrLocationCode = tblInventory.Rows(0)("LocationCode")
            fldIntPartID = tblInventory.Rows(0)("PartID")
            fldStrPartCode = tblInventory.Rows(0)("PartCode")
            fldStrDescription = tblInventory.Rows(0)("Description")
            fldIntBinShelfID = tblInventory.Rows(0)("BinShelfID")
            fldStrBinShelfCode = tblInventory.Rows(0)("BinShelfCode")
            fldIntLowLevel = tblInventory.Rows(0)("LowLevel")
            fldIntHighLevel = tblInventory.Rows(0)("HighLevel")
            ' Old and New start out identical. InsertTransaction replaces the New pair for most
            ' sources, while an ADJUSTMENT keeps whatever the caller assigns between the select
            ' and that call.
            fldSngOldPartCost = tblInventory.Rows(0)("PartCost")
            fldSngOldQtyOnHand = tblInventory.Rows(0)("QtyOnHand")
            fldSngNewPartCost = tblInventory.Rows(0)("PartCost")
            fldSngNewQtyOnHand = tblInventory.Rows(0)("QtyOnHand")
            fldSngQtyOnHand = tblInventory.Rows(0)("QtyOnHand")
            ' For example, with LowLevel 5, a quantity of 3 gives low but not out, 0 gives both,
            ' and 8 gives neither. With LowLevel 0, only a quantity of zero or less raises the
            ' flags, and it raises both.
            If fldIntLowLevel > 0 Then
                If fldSngQtyOnHand <= 0 Then
                    fldB_LowStock = True
                    fldB_OutOfStock = True
                Else
                    If fldIntLowLevel > fldSngQtyOnHand Then
                        fldB_LowStock = True
                        fldB_OutOfStock = False
                    Else
                        fldB_LowStock = False
                        fldB_OutOfStock = False
                    End If
                End If
            Else
                If fldSngQtyOnHand <= 0 Then
                    fldB_LowStock = True
                    fldB_OutOfStock = True
                Else
                    fldB_LowStock = False
                    fldB_OutOfStock = False
                End If
            End If
        Else
            ' Not found: the identifiers and codes return to their defaults, BinShelfID to 1, and
            ' both flags are set to True.
            fldIntInventoryID = 0
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntPartID = 0
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldIntBinShelfID = 1
            fldStrBinShelfCode = Space(0)
            fldIntLowLevel = 0
            fldIntHighLevel = 0
            fldSngOldPartCost = 0
            fldSngOldQtyOnHand = 0
            fldSngNewPartCost = 0
            fldSngNewQtyOnHand = 0
            fldB_LowStock = True
            fldB_OutOfStock = True

        End If

        cmdSelect = Nothing
        tblInventory = Nothing

    End Sub

    ''' <summary>
    ''' Loads a master row by its id into the same fields as SelectInventory. It does not touch
    ''' fldSngQtyOnHand or the two stock flags, which keep whatever an earlier call left.
    ''' </summary>
    Public Sub SelectInventoryByID(ByVal intInventory As Integer)

        Dim cmdSelect As New SqlDataAdapter
        Dim tblInventory As New DataTable

        cmdInvSelectByID.Transaction = Transaction

        cmdInvSelectByID.Parameters("@InventoryID").Value = intInventory
        cmdSelect.SelectCommand = cmdInvSelectByID
        cmdSelect.Fill(tblInventory)

        ' Same first-row rule and the same implicit conversions as SelectInventory. Old and New
        ' again start equal.
        If tblInventory.Rows.Count > 0 Then
            fldIntInventoryID = tblInventory.Rows(0)("InventoryID")
            fldIntLocationID = tblInventory.Rows(0)("LocationID")
            fldStrLocationCode = tblInventory.Rows(0)("LocationCode")
            fldIntPartID = tblInventory.Rows(0)("PartID")
            fldStrPartCode = tblInventory.Rows(0)("PartCode")
            fldStrDescription = tblInventory.Rows(0)("Description")
            fldIntBinShelfID = tblInventory.Rows(0)("BinShelfID")
            fldStrBinShelfCode = tblInventory.Rows(0)("BinShelfCode")
            fldIntLowLevel = tblInventory.Rows(0)("LowLevel")
            fldIntHighLevel = tblInventory.Rows(0)("HighLevel")
            fldSngOldPartCost = tblInventory.Rows(0)("PartCost")
            fldSngOldQtyOnHand = tblInventory.Rows(0)("QtyOnHand")
            fldSngNewPartCost = tblInventory.Rows(0)("PartCost")
            fldSngNewQtyOnHand = tblInventory.Rows(0)("QtyOnHand")
        Else
            fldIntInventoryID = 0
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntPartID = 0
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldIntBinShelfID = 1
            fldStrBinShelfCode = Space(0)
            fldIntLowLevel = 0
            fldIntHighLevel = 0
            fldSngOldPartCost = 0
            fldSngOldQtyOnHand = 0
            fldSngNewPartCost = 0
            fldSngNewQtyOnHand = 0
        End If

        cmdSelect = Nothing
        tblInventory = Nothing

    End Sub

    ''' <summary>
    ''' Creates a master row from the current part, location, bin and level fields and stores the
    ''' new id in fldIntInventoryID, or 0 when no value comes back.
    ''' </summary>
    Public Sub InsertInventory()

        Dim objResult As Object

        cmdInvInsert.Transaction = Transaction

        With cmdInvInsert.Parameters
            .Item("@SystemID").Value = SystemID
            .Item("@PartID").Value = fldIntPartID
            .Item("@LocationID").Value = fldIntLocationID
            .Item("@BinShelfID").Value = fldIntBinShelfID
            .Item("@LowLevel").Value = fldIntLowLevel
            .Item("@HighLevel").Value = fldIntHighLevel
            ' Today carries no time part, so LastUpdate records the date only.
            .Item("@LastUpdate").Value = Today
        End With

        ' Runs on the connection captured in InitializeClass, which must be open at this point.
        objResult = cmdInvInsert.ExecuteScalar()


        If Not IsNothing(objResult) Then
            fldIntInventoryID = objResult
        Else
            fldIntInventoryID = 0
        End If

    End Sub

    ''' <summary>
    ''' Writes the current New quantity and cost, along with bin, levels and SystemID, back to the
    ''' master row named by fldIntInventoryID. Calling InsertTransaction first makes its computed
    ''' values the ones stored.
    ''' </summary>
    Public Sub UpdateInventory()

        cmdInvUpdate.Transaction = Transaction

        With cmdInvUpdate.Parameters
            .Item("@InventoryID").Value = fldIntInventoryID
            .Item("@SystemID").Value = SystemID
            .Item("@BinShelfID").Value = fldIntBinShelfID
            .Item("@LowLevel").Value = fldIntLowLevel
            .Item("@HighLevel").Value = fldIntHighLevel
            .Item("@LastUpdate").Value = Today
            ' The New fields are written, not the Old ones. After a select with no transaction in
            ' between, this rewrites the same quantity and cost.
            .Item("@QtyOnHand").Value = fldSngNewQtyOnHand
            .Item("@PartCost").Value = fldSngNewPartCost
        End With
        cmdInvUpdate.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Logs one movement and computes the resulting quantity and cost, storing them in
    ''' fldSngNewQtyOnHand and fldSngNewPartCost for UpdateInventory. The Old and Tran fields must
    ''' hold the values loaded by a select plus the caller's movement before this is called.
    ''' </summary>
    Public Sub InsertTransaction()
        ' assign the newcost based on TranType
        ' INV TRAN TYPES:
        '     REPAIR ORDER -->
        '       NewQtyOnHand = OldQtyOnHand - TranQty
        '       NewCost = OldCost
        '     PURCHASE ORDER, QUICK RECEIPT -->
        '       NewQtyOnHand = OldQtyOnHand + TranQty
        '       NewCost = (OldQtyOnHand * OldCost + TranQty * TranCost + TranFreigth + TranTax)/NewQtyOnhand
        '     ADJUSTMENT -->
        '       NewQtyOnHand and NewCost as already set
        '     RETURN MERCHANDISE
        '     SUPPLIES -->
        '       NewQtyOnHand = OldQtyOnHand - TranQty
        '       NewCost = OldCost
        '     TRANSFER IN -->
        '       NewQtyOnHand = OldQtyOnHand + TranQty
        '       NewCost = (OldQtyOnHand * OldCost + TranQty * TranCost)/NewQtyOnhand
        '     TRANSFER OUT -->
        '       NewQtyOnHand = OldQtyOnHand - TranQty
        '       NewCost = OldCost
        Dim sngNewQty, sngNewCost, sngTempCost As Single
        Dim dblNewCost As Double = 0
        sngNewQty = 0
        sngTempCost = 0
        sngNewCost = 0
        dblNewCost = 0
        ' These parameters are the same for every source. Only the two New parameters depend on
        ' the branch below.
        With cmdInvTran.Parameters
            .Item("@InventoryID").Value = fldIntInventoryID
            .Item("@SystemID").Value = SystemID
            .Item("@VendorID").Value = fldIntVendorID
            .Item("@EmployeeID").Value = fldIntEmployeeID
            .Item("@TranDate").Value = Today.Date
            .Item("@PONumber").Value = fldStrPONumber
            .Item("@Source").Value = fldStrSource
            .Item("@UserName").Value = fldStrUserName
            .Item("@OldQtyOnHand").Value = fldSngOldQtyOnHand
            .Item("@OldPartCost").Value = fldSngOldPartCost
            .Item("@TranQty").Value = fldSngTranQty
            .Item("@TranCost").Value = fldSngTranCost
            .Item("@TranFreight").Value = fldSngTranFreight
            .Item("@TranTax").Value = fldSngTranTax
            ' A Source that matches no Case assigns neither @NewQtyOnHand nor @NewPartCost here
            ' and leaves the New fields unchanged.
            Select Case fldStrSource
                ' Issuing to a repair order lowers the quantity and keeps the cost. For example,
                ' 10 on hand minus 2 gives 8 at the same cost.
                Case "REPAIR ORDER"
                    fldSngNewQtyOnHand = fldSngOldQtyOnHand - fldSngTranQty
                    fldSngNewPartCost = fldSngOldPartCost
                    .Item("@NewQtyOnHand").Value = fldSngNewQtyOnHand
                    .Item("@NewPartCost").Value = fldSngOldPartCost
                Case "PURCHASE ORDER", "QUICK RECEIPT"
                    '       NewQtyOnHand = OldQtyOnHand + TranQty
                    '       NewCost = (OldQtyOnHand * OldCost + TranQty * TranCost + TranFreigth + TranTax)/NewQtyOnhand
                    sngNewQty = fldSngOldQtyOnHand + fldSngTranQty
                    ' Weighted average that spreads freight and tax over the whole stock. For
                    ' example, 10 at 2.00 plus 5 at 3.00 with freight 1 and tax 0.5 gives 20 + 15
                    ' + 1.5 = 36.5, and 36.5 / 15 = 2.4333.
                    sngTempCost = fldSngOldPartCost * fldSngOldQtyOnHand + (fldSngTranCost * fldSngTranQty + fldSngTranFreight + fldSngTranTax)
                    .Item("@NewQtyOnHand").Value = sngNewQty
                    ' When the new quantity is 0, the cost is set to 0 instead of dividing by
                    ' zero. The quotient is then narrowed back to Single.
                    If sngNewQty <> 0 Then
                        dblNewCost = sngTempCost / sngNewQty
                    Else
                        dblNewCost = 0
                    End If
                    sngNewCost = CType(dblNewCost, Single)
                    .Item("@NewPartCost").Value = sngNewCost
                    fldSngNewPartCost = sngNewCost
                    fldSngNewQtyOnHand = sngNewQty

                ' The caller sets fldSngNewQtyOnHand and fldSngNewPartCost directly, and they are
                ' logged and later written as given.
                Case "ADJUSTMENT"
                    .Item("@NewPartCost").Value = fldSngNewPartCost
                    .Item("@NewQtyOnHand").Value = fldSngNewQtyOnHand
                ' Takes the returned goods' value out of the stock's total value. For example, 10
                ' at 2.00 less 4 returned at 2.50 gives 20 - 10 = 10, and 10 / 6 = 1.6667. Freight
                ' and tax on the return are subtracted as well.
                Case "RETURN"
                    '     RETURN MERCHANDISE
                    sngNewQty = fldSngOldQtyOnHand - fldSngTranQty
                    .Item("@NewQtyOnHand").Value = sngNewQty
                    sngTempCost = fldSngOldPartCost * fldSngOldQtyOnHand - (fldSngTranCost * fldSngTranQty + fldSngTranFreight + fldSngTranTax)
                    If sngNewQty <> 0 Then
                        dblNewCost = sngTempCost / sngNewQty
                    Else
                        dblNewCost = 0
                    End If
                    sngNewCost = CType(dblNewCost, Single)
                    .Item("@NewPartCost").Value = sngNewCost
                    fldSngNewPartCost = sngNewCost
                    fldSngNewQtyOnHand = sngNewQty
                ' Same arithmetic as a repair order: the quantity goes down and the cost is
                ' unchanged.
                Case "SUPPLIES"
                    '     SUPPLIES -->
                    '       NewQtyOnHand = OldQtyOnHand - TranQty
                    '       NewCost = OldCost
                    sngNewQty = fldSngOldQtyOnHand - fldSngTranQty
                    .Item("@NewQtyOnHand").Value = sngNewQty
                    .Item("@NewPartCost").Value = fldSngOldPartCost
                    fldSngNewPartCost = fldSngOldPartCost
                    fldSngNewQtyOnHand = sngNewQty
                ' Same arithmetic as SUPPLIES: the quantity goes down by TranQty and the old cost
                ' carries over.
                Case "TRANSFER OUT"
                    sngNewQty = fldSngOldQtyOnHand - fldSngTranQty
                    .Item("@NewQtyOnHand").Value = sngNewQty
                    .Item("@NewPartCost").Value = fldSngOldPartCost
                    fldSngNewPartCost = fldSngOldPartCost
                    fldSngNewQtyOnHand = sngNewQty
                Case "TRANSFER IN"
                    '     TRANSFER IN -->
                    '       NewQtyOnHand = OldQtyOnHand + TranQty
                    '       NewCost = (OldQtyOnHand * OldCost + TranQty * TranCost)/NewQtyOnhand
                    sngNewQty = fldSngOldQtyOnHand + fldSngTranQty
                    ' Weighted average without freight or tax. For example, 4 at 1.00 plus 6 at
                    ' 2.00 gives 16, and 16 / 10 = 1.60.
                    sngTempCost = fldSngOldPartCost * fldSngOldQtyOnHand + fldSngTranCost * fldSngTranQty
                    .Item("@NewQtyOnHand").Value = sngNewQty
                    If sngNewQty <> 0 Then
                        dblNewCost = sngTempCost / sngNewQty
                    Else
                        dblNewCost = 0
                    End If
                    sngNewCost = CType(dblNewCost, Single)
                    .Item("@NewPartCost").Value = sngNewCost
                    fldSngNewPartCost = sngNewCost
                    fldSngNewQtyOnHand = sngNewQty
            End Select


        End With
        ' The insert runs on the connection captured in InitializeClass, inside the current
        ' transaction.
        cmdInvTran.Transaction = Transaction
        cmdInvTran.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Loads a part's code, description and warranty values into the public fields, or resets them
    ''' when the part id is not found. The inventory fields are not touched.
    ''' </summary>
    Public Sub PartLookup(ByVal intPartID As Integer)

        Dim cmdSelect As New SqlDataAdapter
        Dim tblPartCode As New DataTable

        cmdPartLookup.Connection = SQLConnection
        cmdPartLookup.Transaction = Transaction
        cmdPartLookup.CommandTimeout = constIntTimeOut
        cmdPartLookup.Parameters("@PartID").Value = intPartID
        cmdSelect.SelectCommand = cmdPartLookup
        cmdSelect.Fill(tblPartCode)

        ' Only the first row is used. The warranty columns convert implicitly, so they must not be
        ' DBNull.
        If tblPartCode.Rows.Count > 0 Then
            fldIntPartID = tblPartCode.Rows(0)("PartID")
            fldStrPartCode = tblPartCode.Rows(0)("PartCode")
            fldStrDescription = tblPartCode.Rows(0)("Description")
            fldIntWarrantyDays = tblPartCode.Rows(0)("WarrantyDays")
            fldIntWarrantyHours = tblPartCode.Rows(0)("WarrantyHours")
            fldIntWarrantyMiles = tblPartCode.Rows(0)("WarrantyMiles")
        Else
            fldIntPartID = 0
            fldStrPartCode = Space(0)
            fldStrDescription = Space(0)
            fldIntWarrantyDays = 0
            fldIntWarrantyHours = 0
            fldIntWarrantyMiles = 0

        End If

        cmdSelect = Nothing
        tblPartCode = Nothing

    End Sub

    ''' <summary>
    ''' Rewrites the description of one part inside the current transaction. It does not refresh
    ''' fldStrDescription, so the fields keep the old text until the next select or lookup.
    ''' </summary>
    Public Sub UpdatePartDescription(ByVal strPartDescription As String, ByVal intCurrentPartID As Integer)

        cmdPartDescUpdate.Connection = SQLConnection
        cmdPartDescUpdate.Transaction = Transaction
        cmdPartDescUpdate.CommandTimeout = constIntTimeOut
        cmdPartDescUpdate.Parameters("@PartID").Value = intCurrentPartID
        cmdPartDescUpdate.Parameters("@Description").Value = strPartDescription
        cmdPartDescUpdate.ExecuteNonQuery()

    End Sub

End Class
