' Starts the program by checking the software key through an ini-file reader, showing a key-entry
' form once if the key is invalid and quitting if it still fails. On a valid key it copies the
' feature flags into module fields and works out the help file path. A sign-on dialog then
' supplies the SQL connection and user identity, and the main form is shown with all of it. The
' fields are filled in that order: key flags and help path first, then sign-on values. Errors from
' any step end up in an error form.
Option Explicit On
Imports FWRptShared

Module modStartUp
    ''' <summary>
    ''' Set only when sign-on returns OK. Main closes it after the main form closes.
    ''' </summary>
    Private SQLConnection As System.Data.SqlClient.SqlConnection
    Private intSecurityID As Integer = 0
    ''' <summary>
    ''' Space(0) gives an empty string.
    ''' </summary>
    Private strUserName As String = Space(0)
    Private bHasInventory As Boolean = False
    Private bHasTireModule As Boolean = False
    Private bHasTrackerModule As Boolean = False
    ''' <summary>
    ''' Passed to the sign-on dialog.
    ''' </summary>
    Private bHasNetworkSystem As Boolean = False
    Private bIsBasicSystem As Boolean = False
    Private strHelpPath As String = Space(0)
    Private strWorkstation As String = Space(0)
    Private bWinNT As Boolean = False

    ' Start Here
    <STAThread()>
    Public Sub Main()
        Dim strErrMsg As String
        Dim strTitle As String
        Dim iniFile As New clsIniFile

        strErrMsg = "Enter a valid software key.  Call (800) 555-0100 for assistance."
        strTitle = "DrabeDex VB.Net - Software Key"
        Try
            If (iniFile.ValidateKey = False) Then
                Dim frmKey As New frmChangeSoftwareKey

                ' force key
                frmKey.TopMost = True
                ' ShowDialog is modal, so the ini file is read again only after the key form
                ' closes. TopMost keeps that form above other windows.
                frmKey.ShowDialog()

                ' Read ini file to get changes
                iniFile.ReadINI()

                ' Check key again, if invalid quit
                If iniFile.ValidateKey = False Then Return
            Else
                bHasNetworkSystem = iniFile.IsNetworkSystem
                bHasInventory = iniFile.HasInventory
                bHasTireModule = iniFile.HasTireModule
                bHasTrackerModule = iniFile.HasTrackerModule
                bIsBasicSystem = iniFile.IsBasicSystem

            End If

            ' If building the path throws, GetHelpPath returns Nothing after showing the message.
            strHelpPath = GetHelpPath
            Beep()
            ' Open SQL Connection
            If SignOnServer() = True Then
                LoadMainForm()
                ' The main form's ShowDialog blocks for the whole session, so the connection is
                ' closed only after the user leaves it.
                SQLConnection.Close()
                SQLConnection = Nothing
            End If

        Catch eSQLError As System.Data.SqlClient.SqlException
            Dim SQLErrorForm As New frmDisplayError
            SQLErrorForm.SQLError = eSQLError
            SQLErrorForm.ShowDialog()

        Catch eSysError As System.Exception
            Dim SysErrorForm As New frmDisplayError
            SysErrorForm.SystemError = eSysError
            SysErrorForm.ShowDialog()

        End Try

    End Sub
    Private Function LoadMainForm() As Boolean
        Dim frmMain As New frmMain
        Try
            frmMain.HelpPath = strHelpPath
            frmMain.HasInventoryModule = bHasInventory
            frmMain.HasTireModule = bHasTireModule
            frmMain.HasTrackerModule = bHasTrackerModule
            ' Set before ShowDialog so the form can host child windows.
            frmMain.IsMdiContainer = True
            ' The main form gets the same connection object. Main, not the form, closes it.
            frmMain.SQLConnection = SQLConnection

            frmMain.SecurityID = intSecurityID
            frmMain.UserName = strUserName
            frmMain.ShowDialog()

        Catch eSQLError As System.Data.SqlClient.SqlException
            Dim SQLErrorForm As New frmDisplayError
            SQLErrorForm.SQLError = eSQLError
            SQLErrorForm.ShowDialog()

        Catch eSysError As System.Exception
            Dim SysErrorForm As New frmDisplayError
            SysErrorForm.SystemError = eSysError
            SysErrorForm.ShowDialog()

        End Try

    End Function
    Private Function SignOnServer() As Boolean
        Dim dlg As New frmSignOn

        ' Cleared first so that a canceled sign-on leaves no connection.
        SQLConnection = Nothing

        dlg.HelpPath = strHelpPath
        dlg.NetworkSystem = bHasNetworkSystem

        ' Default Position in Center of Screen
        dlg.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen

        ' Only OK and Cancel are handled. Any other result returns the default False.
        Select Case dlg.ShowDialog
            Case DialogResult.OK
                ' Values are copied out of the dialog before Dispose.
                SQLConnection = dlg.SQLConnection
                intSecurityID = dlg.SecurityID
                strUserName = dlg.UserName
                WorkStation = dlg.Workstation
                dlg.Dispose()
                SignOnServer = True
            Case DialogResult.Cancel
                dlg.Dispose()
                SignOnServer = False
        End Select

    End Function
    Private Function GetHelpPath() As String
        Dim strHelpPathPrep As String
        Dim intLengthPath As Integer
        Dim intLengthFile As Integer

        ' Location is the full path of the running assembly's file.
        strHelpPathPrep = System.Reflection.Assembly.GetExecutingAssembly().Location()

        intLengthPath = Len(strHelpPathPrep)
        ' Only this name's length is used, whatever the real file name is.
        intLengthFile = Len("DrabeDexVB.EXE")

        Try
            ' Only the file name's length is used. Taking 15 characters off the running assembly's
            ' path leaves its folder, e.g. "D:\Fleet\DrabeDexVB.exe" (24 characters) keeps 9,
            ' "D:\Fleet\", then "DrabeDexVB.CHM" is appended.
            GetHelpPath = strHelpPathPrep.Substring(0, intLengthPath - intLengthFile) & "DrabeDexVB.CHM"
        Catch eSysError As System.Exception
            MessageBox.Show(eSysError.Message)

        End Try

    End Function


    ''' <summary>
    ''' Private wrapper over strWorkstation. The shown code uses only its setter.
    ''' </summary>
    Private Property WorkStation() As String
        Get
            Return strWorkstation
        End Get
        Set(ByVal Value As String)
            strWorkstation = Value
        End Set
    End Property

End Module
