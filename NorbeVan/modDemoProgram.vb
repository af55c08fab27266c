' Starts the demo edition of the program. Main loops until the key checker accepts a software key,
' saves it, finds the help file and asks the user to sign on to the database. Once signed on, the
' trial goes on only while the highest ID in each of eleven tables stays within a fixed limit;
' otherwise an end-of-trial message is shown. When the trial goes on, the demo data is updated,
' the system control row decides which startup tasks to flag, and the main form is shown modally.
' Module-level fields carry the connection, the signed-on identity and these flags between steps,
' so sign-on must run before the trial check, and StartUpOptions before LoadMainForm.
Option Strict On
Option Explicit On 

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports GarroRo
Imports FWShared

Module modDemoProgram
    ''' <summary>
    ''' Set only by SignOnServer. The trial check, the demo update, StartUpOptions and the main form
    ''' all share this one connection, and Main closes it after the main form is shut.
    ''' </summary>
    Private SQLConnection As SqlConnection

    ''' <summary>
    ''' Filled from the sign-on form when it returns OK, then handed to the main form.
    ''' </summary>
    Private intSecurityID As Int32 = 0
    Private intSystemID As Int32 = 0
    Private strUserName As String = Space(0)
    ''' <summary>
    ''' Nothing in this module changes these switches; several are passed as-is to the sign-on and
    ''' main forms.
    ''' </summary>
    Private bHasInventory As Boolean = True
    Private bHasTireModule As Boolean = True
    Private bHasTrackerModule As Boolean = True
    Private bHasFuelPumpInterface As Boolean = True
    Private bHasNetworkSystem As Boolean = True
    Private bHasMultiCompany As Boolean = False
    Private bIsBasicSystem As Boolean = True
    Private strFuelPumpKey As String = "1234"
    ''' <summary>
    ''' Each starts False and is set by StartUpOptions before the main form receives it; bBackup and
    ''' bShrink are only ever set to True there, never back to False.
    ''' </summary>
    Private bDuePMs As Boolean = False
    Private bCreateRecurringCharges As Boolean = False
    Private bBackup As Boolean = False
    Private bShrink As Boolean = False
    Private strHelpPath As String = Space(0)
    Private strWorkstation As String = Space(0)

    Private clsValidateKey As New clsIniFile
    Private bWinNT As Boolean = False

    ''' <summary>
    ''' Reads the highest ID from each table in turn and stops at the first one that is over its
    ''' limit, so True means all eleven checks passed.
    ''' </summary>
    Private Function ContinueTrial() As Boolean
        Dim cmdTemp As New SqlCommand
        Dim blnErrorCheck As Object

        cmdTemp.Connection = SQLConnection
        Try
            cmdTemp.CommandText = "Select Max(ROHeaderID) From ROHeaderTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            ' Max over an empty table yields DBNull, which is not numeric, so an empty table also
            ' ends the trial.
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 400 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(RODetailID) From RODetailTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 450 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(UnitID) From UnitMasterTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 100 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(TicketID) From PostedFluidTicketTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 700 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(InventoryID) From InventoryMasterTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 350 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(EmployeeID) From EmployeeMasterTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 100 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(VendorID) From VendorCodeTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 150 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(TransactionID) From InventoryTransactionTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 350 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(TireID) From TireInventoryTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 500 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(InspectionID) From PreTripInspectionTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 7000 Then
                Return False
            End If
            cmdTemp.CommandText = "Select Max(TrackerID) From TrackerHistoryTable"
            blnErrorCheck = cmdTemp.ExecuteScalar
            If Not IsNumeric(blnErrorCheck) Then
                Return False
            ElseIf CInt(blnErrorCheck) > 400 Then
                Return False
            End If
            Return True
        Catch SqlException As SqlException
            MessageBox.Show(SqlException.Message)
        Catch bException As Exception
            MessageBox.Show(bException.Message)
        Finally
            cmdTemp = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Prompts for a key and writes the typed text to strPath, creating or overwriting the file.
    ''' Cancel gives an empty string, which is still written.
    ''' </summary>
    Private Function InputSoftwareKey(ByVal strPath As String) As String
        Dim strExtractfromIniFile As String = Space(0)

        Try
            strExtractfromIniFile = InputBox("Enter a valid software key.  Contact " & _
                                        "Contoso Systems at (800) 555-0100 " & _
                                        "for assistance.", _
                                        "DrabeDex VB Demo Program", _
                                        Space(0))
            ' Create a file to write to. 
            Dim sw As TextWriter = File.CreateText(strPath)

            ' Write the string to the file. 
            sw.Write(strExtractfromIniFile)

            ' Close the stream. 
            sw.Close()
        Catch IOException As IOException
            Dim frmDisplayError As New frmDisplayError
            frmDisplayError.SystemError = IOException
            frmDisplayError.ShowDialog()
        Catch bException As Exception
            Dim frmDisplayError As New frmDisplayError
            frmDisplayError.SystemError = bException
            frmDisplayError.ShowDialog()
        End Try

        ' The typed text is returned even when writing the file failed and the error form was
        ' shown.
        Return strExtractfromIniFile

    End Function

    ''' <summary>
    ''' Copies the connection, the signed-on identity and the startup flags into the main form
    ''' before it opens, so StartUpOptions must already have run. No Return is reached, so the
    ''' result is always False.
    ''' </summary>
    Private Function LoadMainForm() As Boolean
        Dim frmMain As New frmMain

        Try
            With frmMain
                .SystemID = intSystemID
                .CheckDuePMs = bDuePMs
                .BackupDatabase = bBackup
                .ShrinkDatabase = bShrink
                .HelpPath = strHelpPath
                .CreateRecurringCharges = bCreateRecurringCharges
                .HasFuelPumpInterface = bHasFuelPumpInterface
                .HasInventoryModule = bHasInventory
                .HasMultiCompany = bHasMultiCompany
                .HasTireModule = bHasTireModule
                .HasTrackerModule = bHasTrackerModule
                .IsMdiContainer = True
                .SQLConnection = SQLConnection
                .SecurityID = intSecurityID
                .UserName = strUserName
                ' ShowDialog blocks until the main form closes. Only after that does Main close
                ' the shared connection.
                .ShowDialog()
            End With
        Catch SQLException As SqlException
            Dim frmDisplayError As New frmDisplayError
            frmDisplayError.SQLError = SQLException
            frmDisplayError.ShowDialog()
        Catch bcomException As Exception
            Dim frmDisplayError As New frmDisplayError
            frmDisplayError.SystemError = bcomException
            frmDisplayError.ShowDialog()
        End Try

    End Function

    Private Function SignOnServer() As Boolean
        Dim frmSignOn As New frmSignOn
        Dim resultButton As System.Windows.Forms.DialogResult

        ' Cleared first, so a cancelled sign-on leaves no connection behind.
        SQLConnection = Nothing
        frmSignOn.HelpPath = strHelpPath
        frmSignOn.NetworkSystem = bHasNetworkSystem
        frmSignOn.StartPosition = FormStartPosition.CenterScreen
        resultButton = frmSignOn.ShowDialog()
        Select Case resultButton
            Case System.Windows.Forms.DialogResult.OK
                SQLConnection = frmSignOn.SQLConnection
                intSystemID = frmSignOn.SystemID
                intSecurityID = frmSignOn.SecurityID
                strUserName = frmSignOn.UserName
                ' Stored through the WorkStation property into strWorkstation.
                WorkStation = frmSignOn.Workstation
                frmSignOn.Dispose()
                Return True
            ' Any other dialog result matches no case, and the function ends with the default
            ' False.
            Case System.Windows.Forms.DialogResult.Cancel
                frmSignOn.Dispose()
                Return False
        End Select

    End Function

    Private Function GetHelpPath() As String

        ' The folder is found by cutting off as many characters as "NorbeVan.EXE" has (17).
        ' For example, "C:\App\NorbeVan.exe" gives "C:\App\DrabeDexVB.CHM". If the path is
        ' shorter than that, Substring throws, and the function returns Nothing after showing the
        ' message.
        Dim strFullPath As String = System.Reflection.Assembly.GetExecutingAssembly.Location()
        Dim lngFullLen As Integer = Len(strFullPath)
        Dim lngAppLen As Integer = Len("NorbeVan.EXE")

        Try
            Return CStr(strFullPath.Substring(0, lngFullLen - lngAppLen) & "DrabeDexVB.CHM")
        Catch Exception As Exception
            MessageBox.Show(Exception.Message)
        End Try

    End Function

    Private Property WorkStation() As String
        Get
            Return strWorkstation
        End Get
        Set(ByVal Value As String)
            strWorkstation = Value
        End Set
    End Property

    <STAThread()> _
    Public Sub Main()
        Dim strMessage As String
        Dim strTitle As String
        Dim clsUpdate As New clsUpdateDemo
        Dim clsValidateKey As New clsIniFile
        Dim strEXECutableName As String
        Dim strExtractfromIniFile As String = Space(0)

        strMessage = "Enter a valid software key.  Call (800) 555-0100 for assistance."

        strTitle = "DrabeDex VB.Net - Software Key"

        strEXECutableName = "NORBEVAN.EXE"

        Try
            ' Repeats until the key checker accepts the key for the given executable name. Each
            ' typed key is placed on the checker before the next check.
            Do While clsValidateKey.ValidateKey(strEXECutableName) = False
                strExtractfromIniFile = InputBox("Enter a valid software key.  Contact " & _
                                        "Contoso Systems at (800) 555-0100 " & _
                                        "for assistance.", _
                                        "DrabeDex VB Demo Program", _
                                        Space(0))

                ' InputBox returns an empty string on Cancel, so cancelling or entering nothing
                ' ends the program without signing on.
                If strExtractfromIniFile <> Space(0) Then
                    clsValidateKey.SoftwareKey = strExtractfromIniFile
                Else
                    Exit Sub
                End If
            Loop

            ' Saved only after a key has passed validation.
            clsValidateKey.WriteINI()
            strHelpPath = GetHelpPath()

            Beep()

            ' A failed or cancelled sign-on ends Main quietly. The trial check and everything
            ' after it need the connection that sign-on sets.
            If SignOnServer() Then
                If ContinueTrial() = False Then
                    DisplayTrialEndMsg()
                Else
                    clsUpdate.SQLConnection = SQLConnection
                    clsUpdate.UpdateDemo()
                    ' Must run before LoadMainForm, because it sets the due-PM, recurring-charge,
                    ' backup and shrink flags that the main form receives.
                    StartUpOptions()
                    LoadMainForm()
                    ' Reached only after the modal main form has closed.
                    SQLConnection.Close()
                    SQLConnection = Nothing
                End If
            End If
        Catch SqlException As SqlException
            Dim frmDisplayError As New frmDisplayError
            frmDisplayError.SQLError = SqlException
            frmDisplayError.ShowDialog()
        Catch bException As Exception
            Dim frmDisplayError As New frmDisplayError
            frmDisplayError.SystemError = bException
            frmDisplayError.ShowDialog()
        End Try

    End Sub

    Private Sub DisplayTrialEndMsg()
        MessageBox.Show("Your trial of the DrabeDex VB program has ended." & vbCrLf & _
                        "Contact Contoso Systems at " & _
                        "(800) 555-0100 " & _
                        "for additional information." & vbCrLf & vbCrLf & _
                        "Thank You", _
                         "DrabeDex VB.Net", _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Warning Or MessageBoxIcon.Exclamation, _
                         MessageBoxDefaultButton.Button1, _
                         MessageBoxOptions.DefaultDesktopOnly)

    End Sub

    ''' <summary>
    ''' Loads the system control row for the signed-on system and turns its settings into the
    ''' startup flags that the main form reads.
    ''' </summary>
    Private Sub StartUpOptions()
        Dim clsSystemControl As New clsSystemControlTable
        Dim clsDuePMs As New clsDuePMs
        Dim datBegMonth As Date = Nothing
        Dim datTodayMonth As Date = Today()

        With clsSystemControl
            .SQLConnection = SQLConnection
            .SystemID = intSystemID
            .InitializeClass()
            .LoadRecordSet(eLookType.eBrowse)

            ' When PM checking is on, any row that the due-PM lookup returns sets bDuePMs.
            If .fldB_CheckPMs = True Then
                With clsDuePMs
                    .SQLConnection = SQLConnection
                    .SystemID = intSystemID
                    .InitializeClass()
                    If clsDuePMs.DataTable.Rows.Count > 0 Then
                        bDuePMs = True
                    Else
                        bDuePMs = False
                    End If
                End With
            End If

            If .fldB_CheckRecurringCharges = True Then
                ' Both dates are reduced to the first day of their month. A last charge in month 3
                ' with today in month 4 of the same year gives an earlier date and sets the flag.
                ' A charge earlier in the current month gives equal dates and clears it.
                datBegMonth = CDate(DateTime.Today.Month.ToString & _
                                    "/01/" & _
                                    DateTime.Today.Year.ToString)
                datTodayMonth = CDate(.fldDateLastRecurringCharges.Month.ToString & _
                                        "/01/" & _
                                        .fldDateLastRecurringCharges.Year.ToString)
                If datBegMonth > datTodayMonth Then
                    bCreateRecurringCharges = True
                Else
                    bCreateRecurringCharges = False
                End If
            End If

            ' A zero interval turns the check off. With a 7-day interval and a last backup 10 days
            ' ago, the last date plus 7 is 3 days ago, which is before today, so bBackup is set.
            ' Compaction below follows the same rule.
            If .fldIntDaysBackup > 0 And DateAdd(DateInterval.Day, CDbl(.fldIntDaysBackup), .fldDateLastBackup) < Today Then
                bBackup = True
            End If
            If .fldIntDaysCompact > 0 And DateAdd(DateInterval.Day, CDbl(.fldIntDaysCompact), .fldDateLastCompact) < Today Then
                bShrink = True
            End If

        End With

        clsSystemControl = Nothing
        clsDuePMs = Nothing

    End Sub

End Module
