' Deletes old records for one system from several groups of tables, one public purge method per
' group, each taking a cutoff date. Each method starts a transaction on the connection supplied
' through SQLConnection and builds a fresh command that deletes rows dated strictly before the
' cutoff and tagged with the current SystemID. It then runs the command, commits and shows a
' success box. On any error it rolls back through RollbackTransaction and shows the exception in
' an error dialog instead of passing it on, so callers learn the outcome only from what the user
' sees. SystemID and an already open connection must be set before any purge runs; each call
' overwrites the shared transaction and command fields.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FWShared

''' <summary>
''' Holds only connection, transaction, command and system id state; the purge methods do not depend
''' on each other and can be called in any order, but only one at a time, since they all store their
''' transaction in the same sqlTran field.
''' </summary>
Public Class clsPurgeTables
    'local variable to hold the SQL Connection
    Private cnLocal As New SqlConnection
    'local variable for the sqlTran
    Private sqlTran As SqlTransaction
    'local variable for the SqlCommand
    Private cmdSQL As New SqlCommand
    'local variable for the SystemID
    Private intSystemId As Integer = 0

    ' Lets the user set the SystemID
    Public Property SystemID() As Integer
        Get
            ' Returns the system number placed in every delete's @SystemID; it stays 0 until set,
            ' so a purge run without setting it only touches rows whose SystemID is 0.
            SystemID = intSystemId
        End Get
        Set(ByVal Value As Integer)

            ' No validation: any integer is accepted and used as-is by the next purge.
            intSystemId = Value

        End Set
    End Property
    ' This lets the user set the SQL Connection
    Public Property SQLConnection() As SqlConnection
        Get
            ' Hands back the same connection object the purges use, not a copy.
            SQLConnection = cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            ' The connection must already be open, because each purge calls BeginTransaction on it
            ' directly and never opens or closes it; the default is a new SqlConnection with no
            ' connection string.
            cnLocal = Value
        End Set
    End Property


    ''' <summary>
    ''' Rolls back the purge's transaction. There is none when BeginTransaction failed, and the
    ''' server may have ended it already; an error here would hide the one being shown.
    ''' </summary>
    Private Sub RollbackTransaction()
        Try
            ' The null check covers a purge that fails on the first call on this object, when the
            ' field has never held a transaction.
            If sqlTran IsNot Nothing Then sqlTran.Rollback()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Deletes this system's posted fluid tickets read before dPurgeDate. Example: with a cutoff of
    ''' midnight on the first of a month, a ticket read at 23:59 the day before is deleted and one
    ''' read at midnight exactly is kept, because the test is strict less-than and the full date and
    ''' time of dPurgeDate is sent.
    ''' </summary>
    Public Sub PurgeFluidTickets(ByVal dPurgeDate As Date)

        ' Every step from BeginTransaction to Commit sits inside the Try, so a failure at any of
        ' them, including a closed connection, reaches the handlers below.
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            ' A new command per call starts with an empty parameter list; reusing the previous
            ' object would carry parameters from every earlier purge into this one.
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                ' ADO.NET refuses to run a command on a connection with a pending local
                ' transaction unless the command is enlisted in it, so this assignment is
                ' required.
                .Transaction = sqlTran
                ' The timeout covers this one delete; a large backlog of old rows may need a
                ' longer one.
                .CommandTimeout = constIntTimeOut
                ' Both conditions must hold for a row to go; a row with a NULL ReadingDate never
                ' compares less than the cutoff and is kept.
                .CommandText = "Delete From PostedFluidTicketTable " & _
                               "Where (PostedFluidTicketTable.SystemID = @SystemID) AND " & _
                               "(PostedFluidTicketTable.ReadingDate < @ReadingDate);"
                ' The fourth argument is a source column, which only matters when a data adapter
                ' uses the command; here only the Value set below is sent. Sizes 8 and 4 match the
                ' storage of SQL datetime and int.
                .Parameters.Add(New SqlParameter("@ReadingDate", SqlDbType.DateTime, 8, "ReadingDate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                ' A date before 1753 lies outside the SQL datetime range and fails when the
                ' command runs, landing in the general Exception handler rather than the
                ' SqlException one.
                .Parameters("@ReadingDate").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            ' Shown only after Commit has returned, so it never appears for a rolled-back purge; a
            ' delete that matched zero rows still reports success.
            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            ' SqlException is caught first because it derives from Exception; in the reverse order
            ' this branch could never be reached. The dialog receives it through SQLError, and
            ' ShowDialog blocks until the user closes it.
            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            ' Any other failure, such as a closed connection, goes to the same dialog through
            ' SystemError; nothing is rethrown, so the caller returns normally either way.
            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            ' Runs after commit and after rollback alike; the field keeps referring to the
            ' disposed object until the next purge replaces it.
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Removes this system's inventory transactions dated before dPurgeDate in a single delete with
    ''' no status filter, so every entry old enough is removed whatever its state.
    ''' </summary>
    Public Sub PurgeInventoryTransactions(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                .Transaction = sqlTran
                .CommandTimeout = constIntTimeOut
                ' TranDate is the only date tested; a row whose TranDate equals the cutoff exactly
                ' is kept.
                .CommandText = "Delete From InventoryTransactionTable " & _
                               "Where (InventoryTransactionTable.SystemID = @SystemID) AND " & _
                               "(InventoryTransactionTable.TranDate < @TranDate);"
                ' Parameters are matched by name, so the order they are added in does not matter.
                .Parameters.Add(New SqlParameter("@TranDate", SqlDbType.DateTime, 8, "TranDate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@TranDate").Value = dPurgeDate
                ' SystemID is read through the property when the purge runs, so a change made
                ' between two purge calls takes effect on the next one.
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            ' Reached only when both the delete and the commit succeeded.
            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes this system's tracker history rows whose StopDateTime is before the cutoff; a row
    ''' whose StopDateTime is NULL never matches the comparison and stays.
    ''' </summary>
    Public Sub PurgeTrackerTransactions(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                .Transaction = sqlTran
                .CommandTimeout = constIntTimeOut
                ' The parameter is named @StopDate but is compared with StopDateTime, so the time
                ' part of dPurgeDate counts: a cutoff of 08:00 keeps a row stopped at 08:00 and
                ' removes one stopped at 07:59.
                .CommandText = "Delete From TrackerHistoryTable " & _
                               "Where (TrackerHistoryTable.SystemID = @SystemID) AND " & _
                               "(TrackerHistoryTable.StopDateTime < @StopDate);"
                .Parameters.Add(New SqlParameter("@StopDate", SqlDbType.DateTime, 8, "StopDate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@StopDate").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Purges this system's repair orders completed before the cutoff whose unit is inactive,
    ''' together with all their detail rows, in one batch of six statements under one transaction.
    ''' Because of the inner join to UnitMasterTable, an order is kept if its UnitID has no unit row
    ''' or its unit's Active is not 0. An order with a NULL DateCompleted is also kept, since NULL
    ''' never compares less than the cutoff.
    ''' </summary>
    Public Sub PurgeRepairOrders(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                ' One timeout covers the whole six-statement batch, not each statement separately.
                .CommandTimeout = constIntTimeOut
                ' Enlisting the command ties all six statements to the one transaction, so they
                ' commit or roll back together.
                .Transaction = sqlTran
                ' Child tables are deleted first: inventory parts, outside parts, labor and vendor
                ' rows, then details, then headers. Each delete finds its rows by joining up to
                ' ROHeaderTable, so deleting a parent earlier would leave its children unmatched
                ' and never removed.
                .CommandText = "Delete ROInventoryPartsTable " & _
                               "From ROInventoryPartsTable Inner Join RODetailTable ON ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID " & _
                               "Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                               "Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                               "Where (ROHeaderTable.SystemID = @SystemID) AND " & _
                               "(UnitMasterTable.Active = 0) AND " & _
                               "(ROHeaderTable.DateCompleted < @DateCompleted);" & _
                               "Delete ROOutsidePartsTable " & _
                               "From ROOutsidePartsTable Inner Join RODetailTable ON ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID " & _
                               "Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                               "Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                               "Where (ROHeaderTable.SystemID = @SystemID) AND " & _
                               "(UnitMasterTable.Active = 0) AND " & _
                               "(ROHeaderTable.DateCompleted < @DateCompleted);" & _
                               "Delete ROLaborTable " & _
                               "From ROLaborTable Inner Join RODetailTable ON ROLaborTable.RODetailID = RODetailTable.RODetailID " & _
                               "Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                               "Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                               "Where (ROHeaderTable.SystemID = @SystemID) AND " & _
                               "(UnitMasterTable.Active = 0) AND " & _
                               "(ROHeaderTable.DateCompleted < @DateCompleted);" & _
                               "Delete ROVendorTable " & _
                               "From ROVendorTable Inner Join RODetailTable ON ROVendorTable.RODetailID = RODetailTable.RODetailID " & _
                               "Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                               "Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                               "Where (ROHeaderTable.SystemID = @SystemID) AND " & _
                               "(UnitMasterTable.Active = 0) AND " & _
                               "(ROHeaderTable.DateCompleted < @DateCompleted);" & _
                               "Delete RODetailTable " & _
                               "From RODetailTable Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
                               "Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                               "Where (ROHeaderTable.SystemID = @SystemID) AND " & _
                               "(UnitMasterTable.Active = 0) AND " & _
                               "(ROHeaderTable.DateCompleted < @DateCompleted);" & _
                               "Delete ROHeaderTable " & _
                               "From ROHeaderTable Inner Join UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                               "Where (ROHeaderTable.SystemID = @SystemID) AND " & _
                               "(UnitMasterTable.Active = 0) AND " & _
                               "(ROHeaderTable.DateCompleted < @DateCompleted);"
                ' @DateCompleted and @SystemID appear in all six statements; one parameter each
                ' serves every occurrence.
                .Parameters.Add(New SqlParameter("@DateCompleted", SqlDbType.DateTime, 8, "DateCompleted"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@DateCompleted").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            ' When a statement in the batch raises an error, the rollback also undoes the deletes
            ' that ran before it, so no repair order is left with only part of its detail removed.
            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Purges this system's closed adjustments dated before the cutoff: detail lines first, found
    ''' by joining to their header, then the headers themselves.
    ''' </summary>
    Public Sub PurgeAdjustmentTransactions(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                .Transaction = sqlTran
                .CommandTimeout = constIntTimeOut
                ' Status must equal 'CLOSED'; headers in any other status survive whatever their
                ' date, and so do their details.
                .CommandText = "Delete AdjustmentDetailTable " & _
                               "From AdjustmentDetailTable Inner Join AdjustmentHeaderTable On AdjustmentDetailTable.AdjustmentHeaderID = AdjustmentHeaderTable.AdjustmentHeaderID " & _
                               "Where (AdjustmentHeaderTable.AdjustmentDate <  @PurgeDate) AND " & _
                               "(AdjustmentHeaderTable.SystemID = @SystemID) AND " & _
                               "(AdjustmentHeaderTable.Status =  'CLOSED');" & _
                               "Delete From AdjustmentHeaderTable " & _
                               "Where (AdjustmentHeaderTable.SystemID = @SystemID) AND " & _
                               "(AdjustmentHeaderTable.AdjustmentDate <  @PurgeDate) AND " & _
                               "(AdjustmentHeaderTable.Status =  'CLOSED');"
                ' Both statements use the same @PurgeDate, so details and headers are judged
                ' against one cutoff.
                .Parameters.Add(New SqlParameter("@PurgeDate", SqlDbType.DateTime, 8, "AdjustmentDate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@PurgeDate").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Purges this system's closed purchase orders dated before the cutoff along with the invoices
    ''' and receipts tied to them, in six statements ordered from the deepest child up to
    ''' POHeaderTable.
    ''' </summary>
    Public Sub PurgePurchaseOrderTransactions(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                .Transaction = sqlTran
                .CommandTimeout = constIntTimeOut
                ' Invoice and receipt rows are selected by their PO's date and status, not their
                ' own, so an invoice dated after the cutoff is still removed when its PO
                ' qualifies. Each detail table is cleared before its header because its delete
                ' reaches the PO only through that header.
                .CommandText = "Delete InvoiceDetailTable " & _
                               "From InvoiceDetailTable Inner Join InvoiceHeaderTable On InvoiceDetailTable.InvoiceHeaderID = InvoiceHeaderTable.InvoiceHeaderID " & _
                               "Inner Join POHeaderTable On InvoiceHeaderTable.POHeaderID = POHeaderTable.POHeaderID " & _
                               "Where (POHeaderTable.PODate <  @PurgeDate) AND " & _
                               "(POHeaderTable.SystemID = @SystemID) AND " & _
                               "(POHeaderTable.Status =  'CLOSED');" & _
                               "Delete InvoiceHeaderTable " & _
                               "From InvoiceHeaderTable Inner Join POHeaderTable On InvoiceHeaderTable.POHeaderID = POHeaderTable.POHeaderID " & _
                               "WHERE (POHeaderTable.SystemID = @SystemID) AND " & _
                               "(POHeaderTable.PODate <  @PurgeDate) AND " & _
                               "(POHeaderTable.Status =  'CLOSED');" & _
                               "Delete ReceivePODetailTable " & _
                               "From ReceivePODetailTable Inner Join ReceivePOHeaderTable On ReceivePODetailTable.ReceivePOHeaderID = ReceivePOHeaderTable.ReceivePOHeaderID " & _
                               "Inner Join POHeaderTable On ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID " & _
                               "Where (POHeaderTable.PODate <  @PurgeDate) AND " & _
                               "(POHeaderTable.SystemID = @SystemID) AND " & _
                               "(POHeaderTable.Status =  'CLOSED');" & _
                               "Delete ReceivePOHeaderTable " & _
                               "From ReceivePOHeaderTable Inner Join POHeaderTable On ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID " & _
                               "WHERE (POHeaderTable.SystemID = @SystemID) AND " & _
                               "(POHeaderTable.PODate <  @PurgeDate) AND " & _
                               "(POHeaderTable.Status =  'CLOSED');" & _
                               "Delete PODetailTable " & _
                               "From PODetailTable Inner Join POHeaderTable On PODetailTable.POHeaderID = POHeaderTable.POHeaderID " & _
                               "Where (POHeaderTable.PODate <  @PurgeDate) AND " & _
                               "(POHeaderTable.SystemID = @SystemID) AND " & _
                               "(POHeaderTable.Status =  'CLOSED');" & _
                               "Delete From POHeaderTable " & _
                               "Where (POHeaderTable.SystemID = @SystemID) AND " & _
                               "(POHeaderTable.PODate <  @PurgeDate) AND " & _
                               "(POHeaderTable.Status =  'CLOSED');"
                ' PODate is only the source column label; the value compared in every statement is
                ' dPurgeDate.
                .Parameters.Add(New SqlParameter("@PurgeDate", SqlDbType.DateTime, 8, "PODate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@PurgeDate").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Purges this system's receiving documents dated before the cutoff, but only those in status
    ''' 'POSTED', whereas the other header-based purges look for 'CLOSED'.
    ''' </summary>
    Public Sub PurgeReceiveInventoryTransactions(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                .Transaction = sqlTran
                .CommandTimeout = constIntTimeOut
                ' Details are deleted first through the join to their header; once the header row
                ' is gone the join could no longer find them.
                .CommandText = "Delete ReceiveInventoryDetailTable " & _
                               "From ReceiveInventoryDetailTable Inner Join ReceiveInventoryHeaderTable On ReceiveInventoryDetailTable.ReceiveInventoryHeaderID = ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID " & _
                               "Where (ReceiveInventoryHeaderTable.ReceiptDate <  @PurgeDate) AND " & _
                               "(ReceiveInventoryHeaderTable.SystemID = @SystemID) AND " & _
                               "(ReceiveInventoryHeaderTable.Status =  'POSTED');" & _
                               "Delete From ReceiveInventoryHeaderTable " & _
                               "Where (ReceiveInventoryHeaderTable.SystemID = @SystemID) AND " & _
                               "(ReceiveInventoryHeaderTable.ReceiptDate <  @PurgeDate) AND " & _
                               "(ReceiveInventoryHeaderTable.Status =  'POSTED');"
                .Parameters.Add(New SqlParameter("@PurgeDate", SqlDbType.DateTime, 8, "ReceiptDate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@PurgeDate").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Purges this system's closed returns older than the cutoff, detail lines first and headers
    ''' second.
    ''' </summary>
    Public Sub PurgeReturnTransactions(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                .Transaction = sqlTran
                .CommandTimeout = constIntTimeOut
                ' Example: a return dated the day before the cutoff with Status 'OPEN' stays; the
                ' same return with Status 'CLOSED' is deleted together with all its
                ' ReturnDetailTable lines.
                .CommandText = "Delete ReturnDetailTable " & _
                               "From ReturnDetailTable Inner Join ReturnHeaderTable On ReturnDetailTable.ReturnHeaderID = ReturnHeaderTable.ReturnHeaderID " & _
                               "Where (ReturnHeaderTable.ReturnDate <  @PurgeDate) AND " & _
                               "(ReturnHeaderTable.SystemID = @SystemID) AND " & _
                               "(ReturnHeaderTable.Status =  'CLOSED');" & _
                               "Delete From ReturnHeaderTable " & _
                               "Where (ReturnHeaderTable.SystemID = @SystemID) AND " & _
                               "(ReturnHeaderTable.ReturnDate <  @PurgeDate) AND " & _
                               "(ReturnHeaderTable.Status =  'CLOSED');"
                .Parameters.Add(New SqlParameter("@PurgeDate", SqlDbType.DateTime, 8, "ReturnDate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@PurgeDate").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Purges this system's closed supplies documents dated before the cutoff, using the same
    ''' detail-then-header order.
    ''' </summary>
    Public Sub PurgeSuppliesTransactions(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                .Transaction = sqlTran
                .CommandTimeout = constIntTimeOut
                ' SuppliesDate on the header decides for both statements; detail rows have no date
                ' test of their own.
                .CommandText = "Delete SuppliesDetailTable " & _
                               "From SuppliesDetailTable Inner Join SuppliesHeaderTable On SuppliesDetailTable.SuppliesHeaderID = SuppliesHeaderTable.SuppliesHeaderID " & _
                               "Where (SuppliesHeaderTable.SuppliesDate <  @PurgeDate) AND " & _
                               "(SuppliesHeaderTable.SystemID = @SystemID) AND " & _
                               "(SuppliesHeaderTable.Status =  'CLOSED');" & _
                               "Delete From SuppliesHeaderTable " & _
                               "Where (SuppliesHeaderTable.SystemID = @SystemID) AND " & _
                               "(SuppliesHeaderTable.SuppliesDate <  @PurgeDate) AND " & _
                               "(SuppliesHeaderTable.Status =  'CLOSED');"
                .Parameters.Add(New SqlParameter("@PurgeDate", SqlDbType.DateTime, 8, "SuppliesDate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@PurgeDate").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Purges this system's closed transfers dated before the cutoff; details go first so the join
    ''' to the header can still select them.
    ''' </summary>
    Public Sub PurgeTransferTransactions(ByVal dPurgeDate As Date)
        Try

            ' begin transaction
            sqlTran = cnLocal.BeginTransaction
            cmdSQL = New SqlCommand
            ' Setup command object
            With cmdSQL
                .Connection = cnLocal
                .Transaction = sqlTran
                .CommandTimeout = constIntTimeOut
                .CommandText = "Delete TransferDetailTable " & _
                               "From TransferDetailTable Inner Join TransferHeaderTable On TransferDetailTable.TransferHeaderID = TransferHeaderTable.TransferHeaderID " & _
                               "Where (TransferHeaderTable.TransferDate <  @PurgeDate) AND " & _
                               "(TransferHeaderTable.SystemID = @SystemID) AND " & _
                               "(TransferHeaderTable.Status =  'CLOSED');" & _
                               "Delete From TransferHeaderTable " & _
                               "Where (TransferHeaderTable.SystemID = @SystemID) AND " & _
                               "(TransferHeaderTable.TransferDate <  @PurgeDate) AND " & _
                               "(TransferHeaderTable.Status =  'CLOSED');"
                .Parameters.Add(New SqlParameter("@PurgeDate", SqlDbType.DateTime, 8, "TransferDate"))
                .Parameters.Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Parameters("@PurgeDate").Value = dPurgeDate
                .Parameters("@SystemID").Value = SystemID
            End With

            ' execute sql statement
            cmdSQL.ExecuteNonQuery()
            ' commit transaction
            sqlTran.Commit()

            SuccessMessage()

        Catch sqlError As SqlException
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SQLError = sqlError
                .ShowDialog()
            End With
        Catch goodError As Exception
            ' rollback transaction
            RollbackTransaction()

            With New frmDisplayError
                .SystemError = goodError
                .ShowDialog()
            End With
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Every purge calls this to confirm a committed run; it reports neither which tables were
    ''' touched nor how many rows were removed.
    ''' </summary>
    Private Sub SuccessMessage()

        ' DefaultDesktopOnly shows the box on the default desktop without an owner window, and the
        ' calling purge does not return until OK is pressed.
        MessageBox.Show("Purge Completed Sucessfully", _
                             "DrabeDexVB.Net", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Information, _
                             MessageBoxDefaultButton.Button1, _
                             MessageBoxOptions.DefaultDesktopOnly)
    End Sub

End Class
