' Prepares reusable parameterized SQL commands for receiving purchase orders and runs them against
' one shared connection and transaction. The commands look up a PO header or detail line, copy
' still-open PO lines into receiving detail rows, spread freight across those rows, and copy the
' rows into invoice detail. InitializeClass must run first, after SystemID and the connection are
' set, because it fills each command's text and parameters and runs the unknown-employee query at
' once. Each public procedure binds its command to the current connection and transaction just
' before executing, so its work joins whatever transaction was last assigned. Lookups copy the
' first returned row into the public fields, or reset those fields when nothing matches.
Imports System.Data.SqlClient

Public Class clsReceivePOCommon
    ''' <summary>
    ''' Shared transaction that every command is bound to when it runs; while it is Nothing,
    ''' commands run outside a transaction.
    ''' </summary>
    Private sqlTran As SqlTransaction
    Private cmdPODetail As New SqlCommand
    Private cmdAddDetail As New SqlCommand
    Private cmdEmployeeID As New SqlCommand
    ''' <summary>
    ''' The one connection used by every command, opened on demand by the SQLConnection getter.
    ''' </summary>
    Private cnLocal As New SqlConnection
    Private cmdPOLookup As New SqlCommand
    Private cmdAddInvoiceDetail As New SqlCommand
    Private cmdCalculateFreight As New SqlCommand


    ' Public Fields
    Public intSystemID As Integer = 0
    Public fldIntInventoryID As Integer = 0
    Public fldIntPartID As Integer = 0
    Public fldStrPartCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    ''' <summary>
    ''' PO header fields below are filled or reset by POLookUP; the detail fields are filled or
    ''' reset by PODetailLookup.
    ''' </summary>
    Public fldD_PODate As Date = Nothing
    Public fldSng_POPartCost As Single = 0
    Public fldSng_POSalesTax As Single = 0
    Public fldSng_POFreight As Single = 0
    Public fldSng_POTotal As Single = 0
    Public fldStr_POVendor As String = Space(0)
    Public fldStr_POLocation As String = Space(0)
    Public fldSng_POPartsTaxRate As Single = 0
    Public fldStr_POStatus As String = Space(0)
    Public fldSng_DetailQuantity As Single = 0
    Public fldSng_DetailCost As Single = 0
    Public fldSng_DetailTax As Single = 0
    Public fldStr_DetailStatus As String = Space(0)
    Public fldB_DetailTaxable As Boolean = True

    ' Employee table fields
    Private fldInt_UnknownEmployeeID As Integer = 0

    ''' <summary>
    ''' The order matters only for GetUnknownEmployeeID, which executes immediately and so needs
    ''' SystemID and a usable connection already in place; the other routines only set command text
    ''' and parameters.
    ''' </summary>
    Public Sub InitializeClass()
        CreatePOLookup()
        GetUnknownEmployeeID()
        CreatePODetail()
        CreateDetailFromPO()
        CreateAddInvoiceDetail()
        CreateCalculateReceiveFreight()
    End Sub

#Region " Public Properties  "

    ''' <summary>
    ''' SystemID is joined into the employee query text when GetUnknownEmployeeID runs, so changing
    ''' it later does not affect UnknownEmployeeID.
    ''' </summary>
    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this property opens the connection when it has a connection string and is closed or
    ''' broken; an already open connection is returned as it is.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Broken, ConnectionState.Closed
                        cnLocal.Open()
                End Select
            End If
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            cnLocal = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter pushes the transaction into three commands right away; the remaining commands
    ''' pick it up when their procedure runs.
    ''' </summary>
    Public Property Transaction() As SqlTransaction
        Get
            Return sqlTran
        End Get
        Set(ByVal Value As SqlTransaction)
            sqlTran = Value
            cmdPOLookup.Transaction = Value
            cmdPODetail.Transaction = Value
            cmdEmployeeID.Transaction = Value
        End Set
    End Property
#End Region

#Region " Additional Table Properties "

    ''' <summary>
    ''' Stays 0 unless the query in GetUnknownEmployeeID returned a numeric ID.
    ''' </summary>
    Public ReadOnly Property UnknownEmployeeID() As Integer
        Get
            Return fldInt_UnknownEmployeeID
        End Get
    End Property
#End Region

#Region " Protected Create Sub Routines "

    ''' <summary>
    ''' Sets each receiving row's freight to quantity times part cost times the factor; for example
    ''' 10 units at 2.50 with a factor of 0.04 gives 25 * 0.04 = 1.00.
    ''' </summary>
    Protected Sub CreateCalculateReceiveFreight()
        cmdCalculateFreight.CommandText = "Update ReceivePODetailTable " & _
        "Set ReceivePODetailTable.RecFreight = " & _
        "((ReceivePODetailTable.RecQuantity * ReceivePODetailTable.RecPartCost) " & _
        "* @FreightFactor) Where (ReceivePODetailTable.ReceivePOHeaderID = " & _
        "@ReceivePOHeaderID)"

        With cmdCalculateFreight.Parameters
            .Add(New SqlParameter("@FreightFactor", SqlDbType.Float, 8, "FreightFactor"))
            .Add(New SqlParameter("@ReceivePOHeaderID", SqlDbType.Int, 4, "ReceivePOHeaderID"))
        End With

    End Sub

    ''' <summary>
    ''' Copies every receiving row of one receive header into invoice detail under the given invoice
    ''' header, carrying quantity, cost, tax, freight and taxable flag. Freight is copied as stored,
    ''' so CalculateReceiveFreight has to run first for the invoice to carry spread freight.
    ''' </summary>
    Protected Sub CreateAddInvoiceDetail()
        cmdAddInvoiceDetail.CommandText = "INSERT INTO InvoiceDetailTable (InvoiceHeaderID, " & _
        "ReceivePODetailID, InvoiceQuantity, InvoicePartCost, InvoiceSalesTax, InvoiceFreight, " & _
         "InvoiceTaxable) SELECT @InvoiceHeaderID AS InvoiceHeaderID, ReceivePODetailID, RecQuantity, " & _
         "RecPartCost, RecSalesTax, RecFreight, RecTaxable FROM ReceivePODetailTable " & _
         "WHERE (ReceivePODetailTable.ReceivePOHeaderID = @ReceivePOHeaderID);"

        With cmdAddInvoiceDetail.Parameters
            .Add(New SqlParameter("@InvoiceHeaderID", SqlDbType.Int, 4, "InvoiceHeaderID"))
            .Add(New SqlParameter("@ReceivePOHeaderID", SqlDbType.Int, 4, "ReceivePOHeaderID"))
        End With

    End Sub

    ''' <summary>
    ''' Builds receiving rows only from PO lines whose status is ISSUED, each receiving the quantity
    ''' still outstanding; a line ordered for 12 with 5 already received gives a row for 7.
    ''' </summary>
    Public Sub CreateDetailFromPO()
        cmdAddDetail.CommandText = "INSERT INTO ReceivePODetailTable (ReceivePOHeaderID, PODetailID, " & _
        "RecQuantity," & " RecPartCost, RecSalesTax, RecFreight, " & _
        "RecTaxable) SELECT @ReceivePOHeaderID AS ReceivePOHeaderID, " & _
        "PODetailID, Quantity - QtyReceived as QtyRemaining, " & _
         "PartCost, SalesTax, Freight, Taxable FROM PODetailTable " & _
         "WHERE (PODetailTable.POHeaderID = @POHeaderID) " & _
          "AND (PODetailTable.ItemStatus = 'ISSUED');"

        With cmdAddDetail.Parameters
            .Add(New SqlParameter("@ReceivePOHeaderID", SqlDbType.Int, 4, "ReceivePOHeaderID"))
            .Add(New SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
        End With

    End Sub

    ''' <summary>
    ''' POTotal is summed in SQL from part cost, tax and freight. The inner joins mean a PO with no
    ''' matching vendor or location returns no row, and POLookUP then resets its fields.
    ''' </summary>
    Private Sub CreatePOLookup()
        cmdPOLookup.CommandText = "SELECT POHeaderTable.POHeaderID, POHeaderTable.Status, POHeaderTable.PODate, " & _
        "POHeaderTable.POPartCost, POHeaderTable.POSalesTax, POHeaderTable.POFreight, POHeaderTable.POPartCost + " & _
        "POHeaderTable.POSalesTax + POHeaderTable.POFreight as POTotal, VendorCodeTable.VendorCode, " & _
        "VendorCodeTable.PartsTaxRate, LocationCodeTable.LocationCode FROM POHeaderTable " & _
        "INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID " & _
        "INNER JOIN LocationCodeTable " & _
        "ON POHeaderTable.LocationID = LocationCodeTable.LocationID " & _
        "WHERE (POHeaderTable.POHeaderID = @POHeaderID);"

        With cmdPOLookup.Parameters
            .Add(New SqlParameter("@POHeaderID", SqlDbType.Int, 4, "POHeaderID"))
        End With

    End Sub


    ''' <summary>
    ''' Unlike the other routines, this one runs its query at once rather than only preparing it.
    ''' </summary>
    Private Sub GetUnknownEmployeeID()
        cmdEmployeeID.CommandText = "SELECT EmployeeMasterTable.EmployeeID " & _
        "FROM EmployeeMasterTable WHERE (EmployeeMasterTable.EmployeeCode = " & _
        "'UNKNOWN') AND (EmployeeMasterTable.SystemID = " & SystemID & ");"

        cmdEmployeeID.Connection = SQLConnection
        cmdEmployeeID.Transaction = Transaction

        ' ExecuteScalar gives the first column of the first row, or Nothing when no employee
        ' matches; the numeric check then leaves the ID at 0.
        Dim objResult As Object = cmdEmployeeID.ExecuteScalar()
        If IsNumeric(objResult) = True Then
            fldInt_UnknownEmployeeID = CInt(objResult)
        End If ' If result is fine

    End Sub

    ''' <summary>
    ''' Inner joins through inventory to part code mean a detail line without a matching part
    ''' returns no row.
    ''' </summary>
    Private Sub CreatePODetail()
        cmdPODetail.CommandText = "SELECT PODetailTable.PODetailID, PODetailTable.POHeaderID, " & _
        "PODetailTable.ItemStatus, PODetailTable.Quantity, PODetailTable.PartCost, " & _
        "PODetailTable.SalesTax, PODetailTable.Freight, PODetailTable.QtyReceived, PODetailTable.Taxable, " & _
        "PartCodeTable.PartCode, PartCodeTable.Description FROM PODetailTable " & _
        "INNER JOIN InventoryMasterTable ON PODetailTable.InventoryID = InventoryMasterTable.InventoryID " & _
        "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID " & _
        "Where PODetailTable.PODetailID = @PODetailID"

        With cmdPODetail.Parameters
            .Add(New SqlParameter("@PODetailID", SqlDbType.Int, 4, "PODetailID"))
        End With

    End Sub

#End Region

#Region " Public Procedures "

    ''' <summary>
    ''' Updates every receiving row of the given header in one statement, so the same factor applies
    ''' to all of them.
    ''' </summary>
    Public Sub CalculateReceiveFreight( _
    ByVal intReceivePOHeaderID As Integer, _
    ByVal dblFreightFactor As Double)
        With cmdCalculateFreight
            .Connection = SQLConnection
            .Transaction = Transaction
            With .Parameters
                .Item("@ReceivePOHeaderID").Value = intReceivePOHeaderID
                ' The Double is sent as a Float parameter.
                .Item("@FreightFactor").Value = dblFreightFactor
            End With
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Runs the prepared header query through a data adapter with the shared timeout, then copies
    ''' the first row into the public PO fields.
    ''' </summary>
    Public Sub POLookUP(ByVal intPOHeaderID As Integer)
        Dim sdaHeaderLookup As New SqlDataAdapter
        Dim dtbHeaderLookup As New DataTable

        cmdPOLookup.CommandTimeout = constIntTimeOut
        cmdPOLookup.Parameters("@POHeaderID").Value = intPOHeaderID
        cmdPOLookup.Connection = SQLConnection
        cmdPOLookup.Transaction = Transaction
        sdaHeaderLookup.SelectCommand = cmdPOLookup
        sdaHeaderLookup.Fill(dtbHeaderLookup)

        With dtbHeaderLookup
            ' Only the first row is read.
            If .Rows.Count > 0 Then
                fldD_PODate = .Rows(0).Item("PODate")
                fldSng_POPartCost = .Rows(0).Item("POPartCost")
                fldSng_POSalesTax = .Rows(0).Item("POSalesTax")
                fldSng_POFreight = .Rows(0).Item("POFreight")
                fldSng_POTotal = .Rows(0).Item("POTotal")
                fldStr_POLocation = .Rows(0).Item("LocationCode")
                fldStr_POVendor = .Rows(0).Item("VendorCode")
                fldStr_POStatus = .Rows(0).Item("Status")
                fldSng_POPartsTaxRate = .Rows(0).Item("PartsTaxRate")
            Else
                ' Resetting keeps values from an earlier lookup from being mistaken for the
                ' current PO.
                fldD_PODate = Nothing
                fldSng_POPartCost = 0
                fldSng_POSalesTax = 0
                fldSng_POFreight = 0
                fldSng_POTotal = 0
                fldStr_POLocation = Space(0)
                fldStr_POVendor = Space(0)
                fldStr_POStatus = Space(0)
                fldSng_POPartsTaxRate = 0
            End If ' If row count
        End With ' With dtbHeaderLookup
        sdaHeaderLookup = Nothing
        dtbHeaderLookup = Nothing

    End Sub

    ''' <summary>
    ''' Same pattern as POLookUP, but for a single PO detail line.
    ''' </summary>
    Public Sub PODetailLookup(ByVal intPODetailID As Integer)
        Dim sdaDetailLookup As New SqlDataAdapter
        Dim dtbDetailLookup As New DataTable

        cmdPODetail.CommandTimeout = constIntTimeOut
        cmdPODetail.Parameters("@PODetailID").Value = intPODetailID
        cmdPODetail.Connection = SQLConnection
        cmdPODetail.Transaction = Transaction
        sdaDetailLookup.SelectCommand = cmdPODetail
        sdaDetailLookup.Fill(dtbDetailLookup)

        With dtbDetailLookup
            ' Only the first row is read.
            If .Rows.Count > 0 Then
                fldStrDescription = .Rows(0).Item("Description")
                fldSng_DetailQuantity = .Rows(0).Item("Quantity")
                fldSng_DetailCost = .Rows(0).Item("PartCost")
                fldSng_DetailTax = .Rows(0).Item("SalesTax")
                fldStr_DetailStatus = .Rows(0).Item("ItemStatus")
            Else
                ' Reset so a missing line does not leave the previous line's values behind.
                fldStrDescription = Space(0)
                fldSng_DetailQuantity = 0
                fldSng_DetailCost = 0
                fldSng_DetailTax = 0
                fldStr_DetailStatus = Space(0)
            End If ' If row count
        End With ' With dtbDetailLookup
        sdaDetailLookup = Nothing
        dtbDetailLookup = Nothing

    End Sub


    ''' <summary>
    ''' Inserts the outstanding receiving rows for one PO under the given receive header. The
    ''' receive header has to exist before this runs.
    ''' </summary>
    Public Sub CreateDetail(ByVal intReceivePOHeaderID As Integer, _
    ByVal intPOHeaderID As Integer)

        With cmdAddDetail
            .Transaction = Transaction
            .Connection = SQLConnection
            .Parameters("@ReceivePOHeaderID").Value = intReceivePOHeaderID
            .Parameters("@POHeaderID").Value = intPOHeaderID
            .ExecuteNonQuery()
        End With ' With cmdAddDetail

    End Sub

    ''' <summary>
    ''' Adds invoice detail copied from the receiving rows of one receive header. It runs in the
    ''' shared transaction, so a rollback there also undoes these rows.
    ''' </summary>
    Public Sub AddInvoiceDetail(ByVal intInvoiceHeaderID As Integer, _
    ByVal intReceivePOHeaderID As Integer)

        cmdAddInvoiceDetail.Connection = SQLConnection
        cmdAddInvoiceDetail.Transaction = Transaction

        With cmdAddInvoiceDetail.Parameters
            .Item("@InvoiceHeaderID").Value = intInvoiceHeaderID
            .Item("@ReceivePOHeaderID").Value = intReceivePOHeaderID
        End With
        cmdAddInvoiceDetail.ExecuteNonQuery()
    End Sub

#End Region

End Class
