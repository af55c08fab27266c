' Loads up to 100 purchase-order and quick-receipt inventory transactions for one part code from
' SQL Server into a DataTable, and styles a WinForms DataGrid to show them. The constructor builds
' the table's typed columns and hands the SELECT command to the data adapter. Callers then set the
' connection, optional transaction and part code before calling LoadRecordSet, which clears the
' table and refills it. SetDataGrid adds a read-only style whose mapping name matches the table
' name "VendorPartsHistory", so a grid bound to this table uses that style.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Windows.Forms

Public Class clsVendorPartsHistory

    ''' <summary>
    ''' The same command object is the adapter's SelectCommand, so the text, parameters, connection
    ''' and transaction set in LoadRecordSet are what daMaster.Fill runs.
    ''' </summary>
    Protected WithEvents cmdSQLSelect As New SqlCommand
    Protected WithEvents dtMaster As New DataTable
    Protected WithEvents daMaster As New SqlDataAdapter
    ''' <summary>
    ''' Has no starting value, so it must be assigned through SQLConnection before the getter or
    ''' LoadRecordSet are used.
    ''' </summary>
    Protected WithEvents cnLocal As SqlConnection
    ''' <summary>
    ''' May stay Nothing; it is copied onto the command at every load, so a later change takes
    ''' effect on the next load.
    ''' </summary>
    Protected SQLTran As SqlTransaction
    ''' <summary>
    ''' Set by the constructor; CreateTable names dtMaster with its own literal of the same value.
    ''' </summary>
    Protected strTableName As String = Space(0)
    ''' <summary>
    ''' Starts as an empty string, so a load before PartCode is set searches for an empty part code.
    ''' </summary>
    Private strPartCode As String = Space(0)


    ''' <summary>
    ''' Connection and transaction are reassigned on every call, so a caller can switch either
    ''' between loads without rebuilding the class.
    ''' </summary>
    Public Sub LoadRecordSet()
        '********************************************************************************
        'Summary:  Loads the recordset and fills the table
        '********************************************************************************
        cmdSQLSelect.Transaction = SQLTran
        cmdSQLSelect.Connection = cnLocal
        ' Fill appends rows, and the table has no primary key to merge on, so without this clear
        ' each load would add to the rows from the previous part code.
        dtMaster.Clear()
        cmdSQLSelect.CommandText = GetBasicSelectCommand()
        cmdSQLSelect.Parameters.Clear()
        ' Parameters are cleared first because the same command is reused and a second @PartCode
        ' would be added on each load; If turns a Nothing part code into an empty string so the
        ' parameter always carries a value.
        cmdSQLSelect.Parameters.AddWithValue("@PartCode", If(strPartCode, Space(0)))
        ' Fill opens a closed connection itself and closes it again afterwards, and puts each
        ' result column into the existing column with the same name, so the SELECT's column order
        ' does not matter.
        daMaster.Fill(dtMaster)


    End Sub

    ''' <summary>
    ''' Column names must match the SELECT's column names and aliases, including TranTotal, for Fill
    ''' to put values into these typed columns rather than adding new ones.
    ''' </summary>
    Private Sub CreateTable()
        '********************************************************************************
        'Summary:  Create the DataTable using the fields needed for the DataGrid
        '********************************************************************************
        'Sets up a new table based on requested fields for this 
        'Data Class

        With dtMaster.Columns
            .Add("Source", Type.GetType("System.String"))
            .Add("TranDate", Type.GetType("System.DateTime"))
            .Add("PartCode", Type.GetType("System.String"))
            .Add("VendorCode", Type.GetType("System.String"))
            .Add("TranQty", Type.GetType("System.Double"))
            .Add("TranCost", Type.GetType("System.Double"))
            .Add("TranTax", Type.GetType("System.Double"))
            .Add("TranFreight", Type.GetType("System.Double"))
            .Add("TranTotal", Type.GetType("System.Double"))

        End With
        ' Must equal the MappingName set in SetDataGrid, or the grid ignores that style.
        dtMaster.TableName = "VendorPartsHistory"

    End Sub

    Private Function GetBasicSelectCommand() As String
        '********************************************************************************
        'Summary:  Returns a SELECT command to insert search params with
        '********************************************************************************
        ' TOP 100 is taken after the ORDER BY, so these are the 100 newest rows, with same-date
        ' rows ordered by vendor code. TranTotal is TranQty times TranCost, plus tax and freight,
        ' which are not multiplied by quantity. For example, 10 × 2.5 + 1.25 + 3 = 29.25. The part
        ' code is passed as a parameter rather than joined into the text.
        Return "SELECT Top 100 InventoryTransactionTable.Source, InventoryTransactionTable.TranDate, " & _
                "VendorCodeTable.VendorCode, PartCodeTable.PartCode, InventoryTransactionTable.TranQty, " & _
                "InventoryTransactionTable.TranCost, InventoryTransactionTable.TranTax, InventoryTransactionTable.TranFreight, " & _
                "(InventoryTransactionTable.TranQty * InventoryTransactionTable.TranCost) + InventoryTransactionTable.TranTax + " & _
                "InventoryTransactionTable.TranFreight AS TranTotal " & _
                "FROM InventoryTransactionTable INNER JOIN InventoryMasterTable ON " & _
                "InventoryTransactionTable.InventoryID = InventoryMasterTable.InventoryID " & _
                "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN " & _
                "VendorCodeTable ON InventoryTransactionTable.VendorID = VendorCodeTable.VendorID " & _
                "WHERE ((InventoryTransactionTable.Source = 'PURCHASE ORDER') OR " & _
                "(InventoryTransactionTable.Source = 'QUICK RECEIPT')) AND (PartCodeTable.PartCode = " & _
                "@PartCode) Order By InventoryTransactionTable.TranDate Desc, VendorCodeTable.VendorCode;"
    End Function

    ''' <summary>
    ''' Source and PartCode get no column style, so a grid using this style shows only the seven
    ''' columns added here, in this order.
    ''' </summary>
    Public Sub SetDataGrid(ByVal dg As DataGrid)
        '********************************************************************************
        'Summary:  Set the datagrid's properties
        '********************************************************************************
        'This sub will set the look of the datagrid. 

        Dim myDGTableStyle As New DataGridTableStyle


        'Add the Date Column
        Dim objTextColumn As New DataGridTextBoxColumn
        With objTextColumn
            .Format = Space(0)
            .FormatInfo = Nothing
            .MappingName = "TranDate"
            .HeaderText = "Date"
            .ReadOnly = True
            ' Widths are in pixels.
            .Width = 68
            ' Disabling the cell's edit box together with ReadOnly keeps the user from typing into
            ' the cell.
            .TextBox.Enabled = False
        End With
        myDGTableStyle.GridColumnStyles.Add(objTextColumn)

        objTextColumn = New DataGridTextBoxColumn
        With objTextColumn
            .Format = Space(0)
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .ReadOnly = True
            .Width = 125
            .TextBox.Enabled = False
        End With
        myDGTableStyle.GridColumnStyles.Add(objTextColumn)

        objTextColumn = New DataGridTextBoxColumn
        With objTextColumn
            ' N1 uses group separators and one decimal in the current culture, since FormatInfo is
            ' Nothing; for example 1234.56 shows as "1,234.6" in en-US.
            .Format = "N1"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "TranQty"
            .HeaderText = "Qty |"
            .ReadOnly = True
            .Width = 65
            .TextBox.Enabled = False
        End With
        myDGTableStyle.GridColumnStyles.Add(objTextColumn)

        objTextColumn = New DataGridTextBoxColumn
        With objTextColumn
            ' Cost keeps four decimals, so 2.5 shows as "2.5000".
            .Format = "N4"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TranCost"
            .HeaderText = "Cost |"
            .ReadOnly = True
            .Width = 75
            .TextBox.Enabled = False

        End With
        myDGTableStyle.GridColumnStyles.Add(objTextColumn)

        objTextColumn = New DataGridTextBoxColumn
        With objTextColumn
            .Format = "N2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "TranTax"
            .HeaderText = "Tax |"
            .ReadOnly = True
            .Width = 65
            .TextBox.Enabled = False
        End With
        myDGTableStyle.GridColumnStyles.Add(objTextColumn)

        objTextColumn = New DataGridTextBoxColumn
        With objTextColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TranFreight"
            .HeaderText = "Freight |"
            .ReadOnly = True
            .Width = 65
            .TextBox.Enabled = False
        End With
        myDGTableStyle.GridColumnStyles.Add(objTextColumn)

        objTextColumn = New DataGridTextBoxColumn
        With objTextColumn
            ' Currency format in the current culture, so 29.25 shows as "$29.25" in en-US.
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TranTotal"
            .HeaderText = "Total Cost |"
            .ReadOnly = True
            .Width = 92
            .TextBox.Enabled = False
        End With
        myDGTableStyle.GridColumnStyles.Add(objTextColumn)

        With myDGTableStyle
            .ReadOnly = True
            ' With sorting off, rows stay in the query's newest-first order.
            .AllowSorting = False
            .MappingName = "VendorPartsHistory"
        End With
        dg.TableStyles.Add(myDGTableStyle)


    End Sub

#Region " Properties "

    ''' <summary>
    ''' Returns the same instance that LoadRecordSet refills, so a bound grid sees the new rows
    ''' after each load without rebinding.
    ''' </summary>
    ReadOnly Property DataTable() As DataTable
        Get
            '*************************************************
            'Summary:  The datatable property
            '*************************************************
            If Not IsNothing(dtMaster) Then
                Return dtMaster
            Else
                dtMaster = New DataTable
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only stores the name; setting it does not rename dtMaster.
    ''' </summary>
    Public Property TableName() As String
        Get
            '*************************************************
            'Summary:  Name of the DataTable
            '*************************************************
            TableName = strTableName
        End Get
        Set(ByVal nValue As String)
            strTableName = nValue
        End Set
    End Property

    ''' <summary>
    ''' Reading this property has a side effect: when a connection string is set and the connection
    ''' is closed or broken, it is opened before being returned. The setter only stores the
    ''' connection.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            '*************************************************
            'Summary:  The SqlConnection property
            '*************************************************
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        '***********************************************
                        'Summary:  open the connection.  
                        '***********************************************
                        cnLocal.Open()
                End Select
            End If
            Return cnLocal
        End Get

        Set(ByVal ConnectionValue As SqlConnection)

            cnLocal = ConnectionValue

        End Set

    End Property

    ''' <summary>
    ''' SqlCommand requires this transaction to belong to the connection the command runs on.
    ''' </summary>
    Property Transaction() As SqlTransaction
        Get
            '*************************************************
            'Summary:  Transaction property
            '*************************************************
            Return SQLTran
        End Get

        Set(ByVal TransactionValue As SqlTransaction)

            SQLTran = TransactionValue

        End Set

    End Property

    ''' <summary>
    ''' Read only when LoadRecordSet runs; changing it does not reload the table.
    ''' </summary>
    Property PartCode() As String
        Get
            '*************************************************
            'Summary:  PartCode property
            '*************************************************
            Return strPartCode
        End Get
        Set(ByVal nValue As String)

            strPartCode = nValue

        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()
        '*************************************************
        'Summary: Instantiates the class
        '*************************************************
        MyBase.New()
        ' Sets the stored table name.
        TableName = "VendorPartsHistory"
        '***********************************************
        'Summary:  Build the DataTable from your SQL 
        '***********************************************
        CreateTable()

        '***********************************************
        'Summary:  Set up the SQL SELECT Command
        '***********************************************
        With cmdSQLSelect

            .CommandType = CommandType.Text
            ' CommandTimeout is in seconds.
            .CommandTimeout = constIntTimeOut
        End With

        ' Links the adapter to the command once, so later loads only change the command's
        ' properties.
        daMaster.SelectCommand = cmdSQLSelect


    End Sub

#End Region

End Class
