' Gives an administrator three maintenance actions on the SQL Server database through a connection
' the caller supplies: rebuild the indexes of a fixed list of tables, back the database up to a
' chosen file, and shrink it. Each button handler asks for confirmation, shows a wait cursor and
' runs its commands synchronously on the UI thread. Any SqlException or other exception goes to
' the shared error form. Backup and shrink also write today's date into the system control table,
' and backup then calls the same RebuildIndexes routine that the rebuild button uses. An open
' connection must be assigned through SQLConnection before the form loads, because Load queries it
' for the data file path.
Imports System.Data.SqlClient

Public Class frmDatabaseUtility

    '******************************************************************************
    ' Forms Variables
    '******************************************************************************
    Private cmdSql As SqlCommand
    Private cnLocal As SqlConnection
    ''' <summary>
    ''' Starts as an empty string; HelpRequested hands this value to the help provider as the help
    ''' file location.
    ''' </summary>
    Private strHelpPath As String = Space(0)
    ''' <summary>
    ''' Holds the server folder that Load works out from the first data file name, or an empty
    ''' string when that query returns nothing.
    ''' </summary>
    Private strSQLServerPath As String


    '******************************************************************************
    ' Properties
    '******************************************************************************
    Public Property HelpPath() As String
        Get
            Return strHelpPath
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Callers must assign an open connection here before the form is shown. Every command on the
    ''' form, including the one in Load, runs on this connection, and none of them opens or closes
    ''' it.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            cnLocal = Value
        End Set
    End Property
    '******************************************************************************
    ' Form Code
    '******************************************************************************

    '******************************************************************************
    ' Rebuild Indexes
    '******************************************************************************
    Private Sub btnRebuild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRebuild.Click

        Dim cmdSql As New SqlCommand
        Dim cmdSql2 As New SqlCommand
        Try
            ' Button2 makes No the default, so pressing Enter declines. DefaultDesktopOnly shows
            ' the box on the active desktop instead of as a child of this form.
            If MessageBox.Show("Are you sure you want to rebuild the indexes.", "DrabeDexVB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
                ' The rebuild runs synchronously on the UI thread, so the wait cursor is the only
                ' sign of progress until Finally restores it.
                Me.Cursor = Cursors.WaitCursor
                ' If any table's rebuild throws, the remaining tables are skipped and the success
                ' message is not shown. Tables already rebuilt keep their new indexes.
                RebuildIndexes()
                MessageBox.Show("Rebuild was sucessfull!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If

        Catch ex As SqlException
            Dim frmShowError As New FWShared.frmDisplayError
            ' SQL failures and other failures go to the same error form through different
            ' properties. The form is shown modally, so the handler waits until the user dismisses
            ' it.
            frmShowError.SQLError = ex
            frmShowError.ShowDialog()
        Catch ex As Exception
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = ex
            frmShowError.ShowDialog()
        Finally
            ' Runs whether the operation succeeded, failed or was declined, returning focus to
            ' Cancel and resetting the cursor.
            btnCancel.Focus()
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    '******************************************************************************
    ' Backup Database
    '******************************************************************************
    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click

        Dim cmdSql As New SqlCommand
        Dim cmdSql2 As New SqlCommand
        Dim frmSaveBak As New SaveFileDialog
        Dim strFileName As String
        Dim strInitialFileName As String = Space(0)

        ' The default name is a fixed prefix followed by year, month, day, hour and minute. There
        ' is no separator after the prefix, hyphens come between the later parts and nothing is
        ' zero-padded, so month 3, day 7, hour 9 and minute 5 give "-3-7-9-5" after the year.
        strFileName = "DrabeDexVBBackup"
        strFileName = strFileName & CStr(Now.Year) & "-"
        strFileName = strFileName & CStr(Now.Month) & "-"
        strFileName = strFileName & CStr(Now.Day) & "-"
        strFileName = strFileName & CStr(Now.Hour) & "-"
        strFileName = strFileName & CStr(Now.Minute)

        Try
            With frmSaveBak
                .Title = "Select Backup File"
                ' The file need not exist yet, but its folder must. The chosen path is later
                ' written by the database server itself, so it also has to be valid from the
                ' server's side.
                .CheckFileExists = False
                .CheckPathExists = True
                .DefaultExt = "Bak"
                .Filter = "Backup Files (*.Bak)|*.Bak|All files (*.*)|*.*"
                .FileName = strFileName
                ' Cancelling the save dialog leaves the method without touching the database; the
                ' backup runs only after OK in the dialog and then Yes in the confirmation.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If MessageBox.Show("Are you sure you want to backup the database.", "DrabeDexVB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        ' The dialog's file name, including any .Bak extension it appended through
                        ' DefaultExt, is the path the server writes to.
                        strInitialFileName = .FileName
                        ' INIT overwrites any backup sets already in the chosen file rather than
                        ' appending, so each run leaves one backup there. BLOCKSIZE sets the
                        ' physical block size to 512 bytes.
                        cmdSql.CommandText = "Backup Database DrabeDexVB TO Disk = @BackupFile With Blocksize = 512, DESCRIPTION = 'DrabeDex VB Backup', INIT"
                        ' The file path is passed as a parameter instead of being joined into the
                        ' statement text.
                        cmdSql.Parameters.AddWithValue("@BackupFile", strInitialFileName)
                        cmdSql.Connection = cnLocal
                        cmdSql.CommandTimeout = constIntTimeOut
                        cmdSql.ExecuteNonQuery()
                        ' The statement has no WHERE clause, so every row of the control table
                        ' receives the date. It runs only after the backup command returned
                        ' without an exception.
                        cmdSql2.CommandText = "Update SystemControlTable Set LastBackupDate = @LastBackupDate;"
                        ' CStr(Today) turns the date into text using the current culture, so the
                        ' stored form follows the workstation's regional settings.
                        cmdSql2.Parameters.AddWithValue("@LastBackupDate", CStr(Today))
                        cmdSql2.Connection = cnLocal
                        cmdSql2.CommandTimeout = constIntTimeOut
                        cmdSql2.ExecuteNonQuery()
                        ' Indexes are rebuilt after the backup, so the backup file holds the
                        ' indexes as they were before the rebuild. A failure here is still
                        ' reported as an error even though the backup and the date update have
                        ' already completed.
                        RebuildIndexes()
                        MessageBox.Show("Backup was sucessfull!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    End If
                End If
            End With

        Catch ex As SqlException
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SQLError = ex
            frmShowError.ShowDialog()
        Catch ex As Exception
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = ex
            frmShowError.ShowDialog()
        Finally
            btnCancel.Focus()
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    '******************************************************************************
    ' Shrink Database
    '******************************************************************************
    Private Sub btnShrink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShrink.Click

        Dim cmdSql As New SqlCommand
        Dim cmdSql2 As New SqlCommand

        Try
            ' Same confirmation pattern as the other operations, with No as the default answer.
            If MessageBox.Show("Are you sure you want to shrink the database.", "DrabeDexVB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                ' The value 10 asks the server to leave ten percent free space in the database
                ' files after shrinking.
                cmdSql.CommandText = "DBCC SHRINKDATABASE (DrabeDexVB, 10)"
                cmdSql.Connection = cnLocal
                cmdSql.CommandTimeout = constIntTimeOut
                cmdSql.ExecuteNonQuery()
                ' Like the backup date, this updates every row and runs only once the shrink
                ' finished without an exception. No transaction joins the two, so a failure here
                ' leaves the database shrunk but the date unchanged.
                cmdSql2.CommandText = "Update SystemControlTable Set LastCompactDate = @LastCompactDate;"
                cmdSql2.Parameters.AddWithValue("@LastCompactDate", CStr(Today))
                cmdSql2.Connection = cnLocal
                cmdSql2.CommandTimeout = constIntTimeOut
                cmdSql2.ExecuteNonQuery()
                MessageBox.Show("The database was shrunk sucessfully!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If

        Catch ex As SqlException
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SQLError = ex
            frmShowError.ShowDialog()
        Catch ex As Exception
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = ex
            frmShowError.ShowDialog()
        Finally
            btnCancel.Focus()
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    '******************************************************************************
    ' Cancel and Exit
    '******************************************************************************
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Dispose closes the form and releases its resources, so this instance cannot be shown
        ' again.
        Me.Dispose()
    End Sub
    '******************************************************************************
    ' Form Load
    '******************************************************************************
    Private Sub frmDatabaseUtility_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cmdSql As SqlCommand
        Dim objReturn As Object
        Dim strText As String = Space(0)
        cmdSql = New SqlCommand


        ' The instructions are built as one string with a blank line between paragraphs and placed
        ' in the label before any database work starts.
        strText = "The options on this form can make major changes to your database.  Be sure you understand what you are doing prior to using these options.  You can not undo the effects of these operations." & vbNewLine & vbNewLine
        strText = strText & "The BACKUP operation will make a backup of the database on the hard drive or on the server.  It will replace any existing backups.  This backup should then be copied to a CD or a Tape Drive for off site storage." & vbNewLine & vbNewLine
        strText = strText & "The SHRINK operation will remove unnecessary space from the database.  This operation should be run periodically.  It will improve the operation of the database." & vbNewLine & vbNewLine
        strText = strText & "The RESTORE operation will destroy the current database and restore the last backup from the hard drive.  This process can not be reversed." & vbNewLine & vbNewLine
        strText = strText & "Before continuing all users should exit DrabeDexVB.Net.  Some operations will not complete if any users are in the system." & vbNewLine & vbNewLine
        strText = strText & "Click on the CANCEL button to exit this window.  Otherwise, click on the desired operation."

        lblText.Text = strText

        'Get Path Name to SQL Server
        cmdSql.CommandText = "Select FileName From SysFiles"
        cmdSql.Connection = cnLocal
        cmdSql.CommandTimeout = constIntTimeOut
        ' ExecuteScalar returns only the first column of the first row, so only the first file
        ' listed in SysFiles is used to derive the path.
        objReturn = cmdSql.ExecuteScalar
        ' When the query yields no row, ExecuteScalar returns Nothing and the path falls back to
        ' an empty string.
        If Not IsNothing(objReturn) Then
            strText = CType(objReturn, String)
            ' The text is upper-cased first so the replacements below match whatever case the
            ' stored name uses. For example, "C:\MSSQL\DATA\DrabeDexVB.mdf" becomes "C:\MSSQL".
            strText = strText.ToUpper
            ' Removal works only when the data file has exactly this name; any other file name
            ' stays in the result.
            strText = strText.Replace("DRABEDEXVB.MDF", "")
            strText = strText.Replace("\DATA\", "")
            ' Trim drops the trailing blanks that the fixed-width file name column can carry.
            strText = strText.Trim
            strSQLServerPath = strText
        Else
            strSQLServerPath = Space(0)
        End If


        ' Focus starts on Cancel so that a stray Enter key does not launch one of the maintenance
        ' operations.
        btnCancel.Focus()

    End Sub
    '******************************************************************************
    ' Help Subroutine
    '******************************************************************************
    Private Sub frmDatabaseUtility_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The provider is configured again on each help request, pointing it at the current
            ' HelpPath and at this form's keyword index entry.
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Database Utility")


        Catch ex As SqlException
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SQLError = ex
            frmShowError.ShowDialog()
        Catch ex As Exception
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = ex
            frmShowError.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    '******************************************************************************
    ' Rebuild Indexes
    '******************************************************************************
    Private Sub RebuildIndexes()

        ' One command object is reused for every table. Connection and timeout are set once, and
        ' only the text changes between executions.
        Dim cmdSql As New SqlCommand

        cmdSql.Connection = cnLocal
        cmdSql.CommandTimeout = constIntTimeOut

        ' An empty index name rebuilds every index on the table. A fill factor of 70 leaves about
        ' thirty percent of each index page free for later inserts.
        cmdSql.CommandText = "DBCC DBREINDEX (AdjustmentDetailTable, '', 70);"
        ' Each statement completes before the next one is sent. Each rebuild stands alone, so the
        ' alphabetical order only decides which tables are done if a later one fails.
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (AdjustmentHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (AssemblyCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (BinShelfCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (CategoryCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ClassCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ComponentCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ContractCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (CostCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (CustomerCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (DepartmentCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (EmployeeLicenseTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (EmployeeMasterTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (FluidTicketEntryTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (HoseCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (InventoryMasterTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (InventoryTransactionTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (InvoiceDetailTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (InvoiceHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (JobCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (LicenseTypeCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (LocationCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ManufacturerCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ModelCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (PartCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (PayRollTimeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (PMGroupCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (PMGroupScheduleTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (PODetailTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (POHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (PostedFluidTicketTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (PreTripInspectionTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (PriceLevelTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ReasonCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ReceiveInventoryDetailTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ReceiveInventoryHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ReceivePODetailTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ReceivePOHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (RepairCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ReturnDetailTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ReturnHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (RODetailTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ROHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ROInventoryPartsTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ROLaborTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ROOutsidePartsTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (ROVendorTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (SecurityCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (SecurityOtherTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (SecurityPermissionTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (SecurityReportsTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (SecurityUtilitiesTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (SuppliesDetailTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (SuppliesHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        ' The control table that holds the last backup and compact dates is rebuilt along with the
        ' others.
        cmdSql.CommandText = "DBCC DBREINDEX (SystemControlTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TankCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TaxCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TermsCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TimeTrackerTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TireDefinitionCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TireFlatTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TireInventoryTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TireLocationTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TireManufacturerCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TireRetreadTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TrackerHistoryTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TrackerMasterTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TrackerOtherCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TransferDetailTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TransferHeaderTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (TypeFluidCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitComponentTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitLicenseTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitMasterTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitMeterTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitPictureTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitPMScheduleTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitRecurringChargeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitStatisticsTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitStatusCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        cmdSql.CommandText = "DBCC DBREINDEX (UnitTicklerTable, '', 70);"
        cmdSql.ExecuteNonQuery()
        ' Last entry of the fixed list. A table added to the database is not reindexed unless a
        ' statement for it is added to this sequence.
        cmdSql.CommandText = "DBCC DBREINDEX (VendorCodeTable, '', 70);"
        cmdSql.ExecuteNonQuery()

    End Sub

End Class
