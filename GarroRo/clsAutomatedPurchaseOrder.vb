' This class builds a reorder list of inventory that has fallen below its low level and turns that
' list into purchase orders. LoadRecordSet runs a multi-statement SQL batch that computes what to
' order and fills a single table, which a BindingManagerBase then navigates. SetDataGrid styles a
' DataGrid to show that table. CreateAllPOs and CreatePOForVendor walk the filled rows and insert
' a header for each location and vendor group, plus one detail line per row, through the commands
' built in InitializeClass. They then commit the caller's Transaction. SQLConnection and SystemID
' must be set before InitializeClass, and Transaction must hold an open transaction on that
' connection before either create method runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Windows.Forms
Imports System.Drawing

Public Class clsAutomatedPurchaseOrder

    ''' <summary>
    ''' The connection created here has no connection string, so callers normally replace it through
    ''' SQLConnection before any query runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        cmdSQLSelect = New SqlCommand()
        dsMaster1 = New DataSet()
        dtMaster = New DataTable()
        daMaster = New SqlDataAdapter()
        cnLocal = New SqlConnection()
    End Sub

#Region " Class Variables "
    ''' <summary>
    ''' Declared WithEvents so that PositionChanged can refresh drCurrentRow whenever the manager
    ''' moves.
    ''' </summary>
    Private WithEvents dataBM As BindingManagerBase
    Protected WithEvents cmdSQLSelect As SqlCommand
    Private cmdH As New SqlCommand
    Private cmdD As New SqlCommand
    Private cmdInv As New SqlCommand
    Protected WithEvents dsMaster1 As DataSet
    Protected WithEvents dtMaster As DataTable
    Protected colSortOrders As New ArrayList
    ''' <summary>
    ''' Cached current row, written only by GetRow; LocationID and VendorID read it and return 0
    ''' while it is Nothing.
    ''' </summary>
    Protected drCurrentRow As DataRow
    Protected WithEvents daMaster As SqlDataAdapter
    Protected WithEvents cnLocal As SqlConnection
    Private SQLTran As SqlTransaction
    ''' <summary>
    ''' Used both as the Fill source table name and as the grid style MappingName, so the two must
    ''' stay equal for the style to apply.
    ''' </summary>
    Private Const constTableName As String = "LowStockView"
    ''' <summary>
    ''' Row count as of the last LoadRecordSet; later changes to the table do not update it.
    ''' </summary>
    Private intRecordCount As Integer = 0
    Private intPosition As Integer = 0
    Private strUserName As String = Space(0)

    Private fldIntVendorID As Integer = 0
    Private fldIntSystemID As Integer = 0

#End Region

#Region " Property methods "

#Region " Hidden properties "
    ''' <summary>
    ''' Used as a header insert parameter, and also written directly into the select text, so it
    ''' must be set before LoadRecordSet runs.
    ''' </summary>
    Public Property SystemID() As Integer
        Get
            Return fldIntSystemID
        End Get
        Set(ByVal Value As Integer)
            fldIntSystemID = Value
        End Set
    End Property


    ''' <summary>
    ''' The getter builds the manager on first use, so callers never receive Nothing.
    ''' </summary>
    Public Property BindMgr() As BindingManagerBase
        Get
            ' Return databinding manager for dataset and table.
            If IsNothing(dataBM) Then CreateBinding()
            Return dataBM
        End Get
        Set(ByVal Value As BindingManagerBase)
            dataBM = Value
        End Set
    End Property

    ''' <summary>
    ''' CreateBinding binds through this property, so the binding follows whatever dtMaster refers
    ''' to at that moment.
    ''' </summary>
    Public ReadOnly Property DataTable() As DataTable
        Get
            If Not IsNothing(dtMaster) Then Return dtMaster
            dtMaster = dsMaster1.Tables(constTableName)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Converts the zero-based position to one-based; for example, position 0 of 12 rows reads "1
    ''' of 12".
    ''' </summary>
    Public ReadOnly Property GetPosition() As String
        Get
            Dim intIndex As Integer = BindMgr.Position
            Dim intCount As Integer = dtMaster.Rows.Count

            If intCount > 0 Then
                Return (intIndex + 1).ToString & " of " & _
                                        intCount.ToString
            Else
                Return "0 of 0"
            End If
        End Get
    End Property

    Public ReadOnly Property RecordCount() As Integer
        Get
            Return intRecordCount
        End Get
    End Property
    ''' <summary>
    ''' Only Closed or Broken states trigger Open; an open or busy connection is returned as it is.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            'Ensure SQL Connection is open
            Select Case cnLocal.State
                Case ConnectionState.Closed, ConnectionState.Broken
                    cnLocal.Open()
            End Select
            Return cnLocal

        End Get
        Set(ByVal Value As SqlConnection)
            cnLocal = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the select command receives the transaction here; cmdH and cmdD receive it at the start
    ''' of each create method.
    ''' </summary>
    Public Property Transaction() As SqlTransaction
        Get
            Return SQLTran
        End Get
        Set(ByVal Value As SqlTransaction)
            SQLTran = Value
            cmdSQLSelect.Transaction = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property
    Public ReadOnly Property LocationID() As Integer
        Get

            If IsNothing(drCurrentRow) Then Return 0
            Return drCurrentRow.Item("LocationID")

        End Get
    End Property

    Public ReadOnly Property VendorID() As Integer
        Get

            If IsNothing(drCurrentRow) Then Return 0
            Return drCurrentRow.Item("PrimaryVendorID")

        End Get
    End Property
#End Region

#Region " Public Methods"
    ''' <summary>
    ''' The header and detail commands capture the cnLocal object that exists at this moment, so a
    ''' connection assigned later is not used by them.
    ''' </summary>
    Public Sub InitializeClass()
        ' Fill a record into table
        dsMaster1 = New DataSet()
        ' A fresh DataSet has no table by this name, so dtMaster becomes Nothing and LoadRecordSet
        ' skips resetting an old table.
        dtMaster = dsMaster1.Tables(constTableName)
        cmdH = CreateHeaderCommand()
        cmdD = CreateDetailCommand()
        ' Zero for both arguments loads every location and vendor for the current SystemID.
        LoadRecordSet(0, 0)
    End Sub

    ''' <summary>
    ''' A zero argument leaves that column unfiltered.
    ''' </summary>
    Public Sub LoadRecordSet(ByVal intLocation As Integer, ByVal intVendor As Integer)
        'Reset Dataset
        dsMaster1.Reset()
        ' dtMaster may still point at the table removed by the dataset reset, so clearing it as
        ' well also empties anything bound to the old table.
        If Not IsNothing(dtMaster) Then dtMaster.Reset()

        'Create a Select Command for the SQLDataAdapter
        CreateSelectCommand(intLocation, intVendor)
        cmdSQLSelect.Connection = SQLConnection
        cmdSQLSelect.Transaction = Transaction
        cmdSQLSelect.CommandTimeout = constIntTimeOut

        ' A maxRecords of 0 takes every row; the batch returns only one row set (its final
        ' SELECT), which lands in constTableName.
        daMaster.Fill(dsMaster1, 0, 0, constTableName)
        dtMaster = dsMaster1.Tables(constTableName)

        ' The table object is new after Fill, so a new binding manager is needed, and it starts at
        ' position 0.
        CreateBinding()

        intRecordCount = dtMaster.Rows.Count

    End Sub

    ''' <summary>
    ''' Each call adds a new table style to the grid; the MappingName values below must match the
    ''' column names returned by the select batch.
    ''' </summary>
    Public Sub SetDataGrid(ByVal dg As DataGrid)
        Dim GridStyle As DataGridTableStyle
        GridStyle = New DataGridTableStyle()

        With dg
            .AlternatingBackColor = Color.FromArgb(190, 205, 255)
            .BackColor = Color.WhiteSmoke
            .BackgroundColor = Color.LightGray
            .BorderStyle = BorderStyle.Fixed3D
            .CaptionBackColor = Color.LightSteelBlue
            .CaptionForeColor = Color.MidnightBlue
            .CaptionVisible = False
            .FlatMode = True
            .Font = New Font("Tahoma", 8)
            .ForeColor = Color.MidnightBlue
            ' An empty DataMember shows the grid's DataSource directly; the DataSource itself is
            ' not set here.
            .DataMember = ""
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .ParentRowsBackColor = Color.Gainsboro
            .ParentRowsForeColor = Color.MidnightBlue
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = True
            .AllowNavigation = False
        End With


        With GridStyle
            .AlternatingBackColor = Color.FromArgb(190, 205, 255)
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = True
            .GridColumnStyles.Clear()
        End With

        Dim aColument As DataGridTextBoxColumn = New DataGridTextBoxColumn()

        With aColument
            ' With FormatInfo set to Nothing, the Format strings use the current culture.
            .FormatInfo = Nothing
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 130
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            .Format = Space(0)
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "PrimaryVendor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 130
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            .Format = Space(0)
            .FormatInfo = Nothing
            .MappingName = "PartCode"
            .HeaderText = "Part Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 200
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "QtyOnHand"
            .HeaderText = "Qty On Hand"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "QtyOnOrder"
            .HeaderText = "Qty On Order"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "POQty"
            .TextBox.Enabled = False
            .HeaderText = "Qty on Order"
            .ReadOnly = True
            .Width = 80
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            ' LowLevel is money (a Decimal), which has no "d" format; "N0" shows it as
            ' clsInventoryMasterTable's grid does.
            .Format = "N0"
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "LowLevel"
            .HeaderText = "Low Level"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            ' Shows PartCost as currency with two decimals.
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "PartCost"
            .HeaderText = "Part Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "QtyToOrder"
            .HeaderText = "Qty To Order"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        aColument = New DataGridTextBoxColumn()
        With aColument
            .Format = Space(0)
            .FormatInfo = Nothing
            .MappingName = "Description"
            .HeaderText = "Description"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 2000
        End With
        GridStyle.GridColumnStyles.Add(aColument)

        ' The style is applied only to a table with this exact name.
        GridStyle.MappingName = constTableName

        dg.TableStyles.Add(GridStyle)
    End Sub

    ''' <summary>
    ''' Relies on the load order (location, then vendor) so that each location and vendor pair forms
    ''' a single run of rows and gets one header. For example, rows (1,5), (1,5), (1,7), (2,5) give
    ''' three headers and four detail lines. Sorting in the grid changes only the view, not
    ''' dtMaster.Rows.
    ''' </summary>
    Public Sub CreateAllPOs()

        Dim drFillIn As DataRow
        Dim blnCreatePO As Boolean = True
        Dim intVendor As Integer
        Dim intLoc As Integer
        Dim intHeader As Integer
        Dim objHeader As Object

        'Initialize variables
        intVendor = 0
        intLoc = 0
        ' Because both IDs start at 0, a first row whose vendor and location are both 0 would not
        ' start a header and would be written with header ID 0.
        intHeader = 0

        ' The commands join the caller's transaction here, so every insert shares the single
        ' commit at the end.
        cmdH.Transaction = Transaction
        cmdD.Transaction = Transaction

        For Each drFillIn In dtMaster.Rows
            'Create a new POHeader if the Location or vendor changes
            If intVendor <> CType(drFillIn("PrimaryVendorID"), Integer) Or _
                intLoc <> CType(drFillIn("LocationID"), Integer) Then

                intVendor = CType(drFillIn("PrimaryVendorID"), Integer)
                intLoc = CType(drFillIn("LocationID"), Integer)

                With cmdH.Parameters
                    .Item("@SystemID").Value = SystemID
                    .Item("@UserName").Value = UserName
                    ' Today() supplies the date with no time part.
                    .Item("@PODate").Value = Today()
                    .Item("@VendorID").Value = intVendor
                    .Item("@LocationID").Value = intLoc
                End With

                'Add a new purchase order header
                objHeader = cmdH.ExecuteScalar()
                If IsNumeric(objHeader) Then
                    intHeader = objHeader
                Else
                    intHeader = 0
                End If
            End If

            'Add a line to the PODetailTable
            With cmdD.Parameters
                .Item("@POHeaderID").Value = intHeader
                .Item("@ItemStatus").Value = "OPEN"
                .Item("@InventoryID").Value = drFillIn("InventoryID")
                .Item("@Quantity").Value = CType(drFillIn("QtyToOrder"), Decimal)
                .Item("@PartCost").Value = CType(drFillIn("PartCost"), Decimal)
                ' Tax is cost times quantity times the vendor's rate; for example, 12.50 times 4
                ' times 0.07 gives 3.50.
                .Item("@SalesTax").Value = CType(drFillIn("PartCost"), Decimal) * CType(drFillIn("QtyToOrder"), Decimal) * CType(drFillIn("PartsTaxRate"), Decimal)
                .Item("@Taxable").Value = True
            End With
            cmdD.ExecuteNonQuery()

        Next

        ' Nothing is committed until every row has been inserted, so an exception leaves the whole
        ' run uncommitted for the caller to handle. A committed transaction cannot be reused, so a
        ' new one must be assigned before the next run.
        SQLTran.Commit()

    End Sub

    ''' <summary>
    ''' Creates one purchase order for the location and vendor of the binding manager's current row.
    ''' It finds the first row of that group in dtMaster.Rows, then inserts detail lines for
    ''' consecutive rows until the group ends or the rows run out.
    ''' </summary>
    Public Sub CreatePOForVendor()

        Dim drFillIn As DataRow
        Dim blnCreatePO As Boolean = True
        Dim intVendor As Integer
        Dim intLoc As Integer
        Dim intHeader As Integer
        Dim intRow As Integer
        Dim objHeader As Object

        'Initialize variables
        intVendor = 0
        intLoc = 0
        intHeader = 0
        intRow = 0

        cmdH.Transaction = Transaction
        cmdD.Transaction = Transaction


        'Get the vendor for the current position
        ' With no rows GetRow returns Nothing and this lookup throws, so a row must be current.
        drFillIn = GetRow()
        intVendor = drFillIn("PrimaryVendorID")
        intLoc = drFillIn("LocationID")

        'Find the first record in the sorted dataset that matches the vendor
        intRow = 0
        ' The scan starts from row 0 because the current row may sit in the middle of its group;
        ' this relies on the rows of a group being contiguous.
        drFillIn = dtMaster.Rows(intRow)
        ' The loop keeps advancing while either the vendor or the location differs from the
        ' current row.
        Do While Not (intVendor = CType(drFillIn("PrimaryVendorID"), Integer)) Or Not (intLoc = CType(drFillIn("LocationID"), Integer))
            intRow += 1
            drFillIn = dtMaster.Rows(intRow)
        Loop

        With cmdH.Parameters
            .Item("@SystemID").Value = SystemID
            .Item("@UserName").Value = UserName
            .Item("@PODate").Value = Today()
            .Item("@VendorID").Value = intVendor
            .Item("@LocationID").Value = intLoc
        End With

        'Add a new purchase order header
        objHeader = cmdH.ExecuteScalar()
        If IsNumeric(objHeader) Then
            intHeader = objHeader
        Else
            intHeader = 0
        End If

        'Add a line to the PODetailTable for each record that matches the vendor
        Do While intVendor = CType(drFillIn("PrimaryVendorID"), Integer) And intLoc = CType(drFillIn("LocationID"), Integer)

            With cmdD.Parameters
                .Item("@POHeaderID").Value = intHeader
                .Item("@ItemStatus").Value = "OPEN"
                .Item("@InventoryID").Value = drFillIn("InventoryID")
                .Item("@Quantity").Value = CType(drFillIn("QtyToOrder"), Decimal)
                .Item("@PartCost").Value = CType(drFillIn("PartCost"), Decimal)
                .Item("@SalesTax").Value = CType(drFillIn("PartCost"), Decimal) * CType(drFillIn("QtyToOrder"), Decimal) * CType(drFillIn("PartsTaxRate"), Decimal)
                .Item("@Taxable").Value = True
            End With
            cmdD.ExecuteNonQuery()

            ' The manager's Count serves as the bound on the row index. For example, with 5 rows
            ' and a group at rows 2 to 4, rows 2 and 3 advance, and row 4 equals Count minus 1 and
            ' exits.
            If intRow < (Me.BindMgr.Count - 1) Then
                intRow += 1
                drFillIn = dtMaster.Rows(intRow)
            Else
                Exit Do
            End If

        Loop

        SQLTran.Commit()

    End Sub
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Keeps drCurrentRow, and therefore LocationID and VendorID, in step with every move of the
    ''' manager.
    ''' </summary>
    Private Sub dataBM_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataBM.PositionChanged
        GetRow()
    End Sub

    ''' <summary>
    ''' A new BindingContext gives this object its own currency manager, separate from any form's,
    ''' so only moves made through BindMgr change its position.
    ''' </summary>
    Private Sub CreateBinding()

        ' Create a BindingManagerBase object for the dataset and table.
        Dim CM As New BindingContext

        ' Get the BindingManagerBase for master dataTable.
        BindMgr = CM(DataTable)

    End Sub

    ''' <summary>
    ''' The batch collects active, low-stock inventory into a temp table. It totals outstanding PO
    ''' quantities per item, drops items whose existing orders already cover the low level, and
    ''' fills in the quantity and cost to order. For example, on hand 3, low 10, high 20,
    ''' outstanding 4 gives 7, which is below 10, so 13 is ordered.
    ''' </summary>
    Private Sub CreateSelectCommand(ByVal intLocation As Integer, ByVal intVendor As Integer)
        Dim strSQL As String = Space(0)
        Dim strFilter As String = Space(0)

        ' The optional filters follow the SystemID clause; both parameters are always added below,
        ' so an unused one is simply ignored by the text.
        If intLocation <> 0 Then strFilter = strFilter & "AND (InventoryMasterTable.LocationID = @LocationID) "
        If intVendor <> 0 Then strFilter = strFilter & "AND (InventoryMasterTable.PrimaryVendorID = @VendorID) "

        'Build the Select Command
        strSQL = "SELECT InventoryMasterTable.InventoryID, InventoryMasterTable.SystemID, " & _
                        "InventoryMasterTable.Active, InventoryMasterTable.PartID, " & _
                        "PartCodeTable.PartCode, PartCodeTable.Description, " & _
                        "InventoryMasterTable.LocationID, LocationCodeTable.LocationCode, " & _
                        "InventoryMasterTable.BinShelfID, BinShelfCodeTable.BinShelfCode, " & _
                        "InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost, " & _
                        "InventoryMasterTable.LowLevel, InventoryMasterTable.HighLevel, " & _
                        "Cast(0 as Decimal(18, 4)) AS QtyOnOrder, " & _
                        "Cast(0 as Decimal(18, 4)) AS QtyToOrder, " & _
                        "Cast(0 as Decimal(18, 4)) AS CostToOrder, " & _
                        "InventoryMasterTable.PrimaryVendorID, VendorCodeTable.VendorCode, " & _
                        "VendorCodeTable.PartsTaxRate " & _
                "INTO #AutomatedPOQuery " & _
                        "FROM InventoryMasterTable " & _
                        "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
                        "INNER JOIN LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
                        "INNER JOIN VendorCodeTable ON InventoryMasterTable.PrimaryVendorID = VendorCodeTable.VendorID " & _
                        "INNER JOIN BinShelfCodeTable ON InventoryMasterTable.BinShelfID = BinShelfCodeTable.BinShelfID " & _
                        "WHERE (InventoryMasterTable.Active = 1) " & _
                        "AND (InventoryMasterTable.QtyOnHand < InventoryMasterTable.LowLevel)  " & _
                        "AND (InventoryMasterTable.LowLevel <> 0)  " & _
                        "AND (InventoryMasterTable.SystemID = " & _
                            SystemID & ") " & strFilter & _
                        "ORDER BY LocationCode, VendorCode, PartCode;"

        ' Outstanding quantity is ordered minus received, summed over OPEN and ISSUED lines of
        ' each inventory item.
        strSQL = strSQL & "Select InventoryID, Sum(Quantity - QtyReceived) as QtyOnOrder " & _
                        "INTO #OnOrderQuery " & _
                        "FROM PODetailTable " & _
                        "Where (ItemStatus = 'OPEN') " & _
                        "OR (ItemStatus = 'ISSUED') " & _
                        "GROUP BY InventoryID;"

        ' The inner join updates only items that have outstanding lines; all others keep the
        ' QtyOnOrder of 0 cast in the first statement.
        strSQL = strSQL & "Update #AutomatedPOQuery " & _
                        "Set #AutomatedPOQuery.QtyOnOrder = #OnOrderQuery.QtyOnOrder " & _
                        "From #OnOrderQuery " & _
                        "INNER JOIN #AutomatedPOQuery " & _
                        "ON #OnOrderQuery.InventoryID = #AutomatedPOQuery.InventoryID;"

        ' Removes items whose stock plus outstanding orders already reach LowLevel; for example, 3
        ' on hand plus 8 outstanding against a low level of 10 is removed.
        strSQL = strSQL & "Delete From #AutomatedPOQuery Where ((QtyOnHand + QtyOnOrder) >= LowLevel);"

        ' Orders enough to bring stock up to HighLevel, counting what is already on order.
        strSQL = strSQL & "Update #AutomatedPOQuery Set QtyToOrder = (HighLevel - QtyOnHand - QtyOnOrder);"

        strSQL = strSQL & "Update #AutomatedPOQuery Set CostToOrder = QtyToOrder * PartCost;"


        ' Each code is followed by its ID, so two locations or vendors that share a code still
        ' form separate contiguous groups for the create methods.
        strSQL = strSQL & "Select * From #AutomatedPOQuery ORDER BY LocationCode, LocationID, VendorCode, PrimaryVendorID, PartCode;"
        ' Local temp tables live for the connection's session, so dropping them lets the same
        ' batch run again on the same connection without SELECT INTO failing.
        strSQL = strSQL & "Drop Table #AutomatedPOQuery;"
        strSQL = strSQL & "Drop Table #OnOrderQuery;"

        With cmdSQLSelect
            .Parameters.Clear()
            .Parameters.AddWithValue("@LocationID", intLocation)
            .Parameters.AddWithValue("@VendorID", intVendor)
            .CommandType = CommandType.Text
            .CommandText = strSQL
        End With

        daMaster.SelectCommand = cmdSQLSelect

    End Sub

    ''' <summary>
    ''' Current is a DataRowView when binding to a DataTable; its Row becomes the cached current
    ''' row, or Nothing when the table is empty.
    ''' </summary>
    Private Function GetRow() As DataRow

        If IsNothing(dataBM) Then CreateBinding()
        If dataBM.Count > 0 Then
            Dim drv As DataRowView
            drv = dataBM.Current

            drCurrentRow = drv.Row

        Else
            drCurrentRow = Nothing
        End If
        Return drCurrentRow

    End Function

    ''' <summary>
    ''' Values are assigned directly in the create methods, so the source column names given to the
    ''' parameters play no part in these inserts.
    ''' </summary>
    Private Function CreateDetailCommand() As SqlCommand

        Dim cmd As New SqlCommand
        With cmd.Parameters
            .Add(New SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
            .Add(New SqlParameter("@ItemStatus", SqlDbType.NVarChar, 15, "ItemStatus"))
            .Add(New SqlParameter("@InventoryID", SqlDbType.Int, 4, "InventoryID"))
            .Add(New SqlParameter("@Quantity", SqlDbType.Money, 8, "Quantity"))
            .Add(New SqlParameter("@PartCost", SqlDbType.Money, 8, "PartCost"))
            .Add(New SqlParameter("@SalesTax", SqlDbType.Money, 8, "SalesTax"))
            .Add(New SqlParameter("@Taxable", SqlDbType.Bit, 1, "Taxable"))
        End With
        cmd.CommandText = "INSERT INTO PODetailTable(POHeaderID, ItemStatus, " & _
                                                    "InventoryID, Quantity, PartCost, SalesTax, Taxable) " & _
                            "VALUES (@POHeaderID, @ItemStatus, @InventoryID, @Quantity, @PartCost, @SalesTax, @Taxable); "
        cmd.Connection = cnLocal
        cmd.CommandTimeout = constIntTimeOut
        Return cmd

    End Function

    ''' <summary>
    ''' The trailing SELECT returns the new header's identity as a single scalar, which
    ''' ExecuteScalar hands back as the header ID.
    ''' </summary>
    Private Function CreateHeaderCommand() As SqlCommand

        Dim cmd As New SqlCommand
        With cmd.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@PODate", SqlDbType.DateTime, 8, "PODate"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
        End With
        cmd.CommandText = "INSERT INTO POHeaderTable(SystemID, UserName, PODate, " & _
                            "VendorID, LocationID ) " & _
                            "VALUES (@SystemID, @UserName, @PODate, @VendorID, @LocationID ); " & _
                            "SELECT @@IDENTITY AS 'Identity'"
        ' Captures the cnLocal object held at build time; it is opened by the SQLConnection getter
        ' when LoadRecordSet runs.
        cmd.Connection = cnLocal
        cmd.CommandTimeout = constIntTimeOut
        Return cmd

    End Function
#End Region

End Class
