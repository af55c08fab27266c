Public Class frmSignOn
    'Datasets/Datatables here
    'Objects here
    Protected WithEvents clsSecurity As New GarroRo.clsSecurityCodeTable
    Protected WithEvents clsSystemControl As New GarroRo.clsSystemControlTable
    Protected cnLocal As System.Data.SqlClient.SqlConnection
    Protected clsINI As New FWShared.clsIniFile

    'String Constants
    Private Const conDBName As String = "DrabeDexVB"

    'Integer Variables'
    Private intSystemID As Integer = 0
    Private intSecurityID As Integer = 0

    'String Variables'
    Private strUserName As String = Space(0)
    Private strPassword As String = Space(0)
    Private strWorkstation As String = Space(0)

    'Boolean Variables
    Private bNetworkSystem As Boolean = False

    'DataViews and DataTables

    Private strHelpPath As String = Space(0)
    Private bMultiCompany As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnSignOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSignOn.Click

        Dim strServerItem As String = Space(0)
        Dim strServer As String = cmbServerName.Text.ToUpper
        Dim strCompany As String = cmbCompanyNames.Text.ToUpper
        'Show Please Wait Dialog Box as we try and open the connection
        Dim frmPleaseWait As New frmPleaseWait

        Try

            Me.Cursor = Cursors.AppStarting
            frmPleaseWait.StartPosition = FormStartPosition.CenterScreen
            frmPleaseWait.TopMost = True
            frmPleaseWait.Show()
            frmPleaseWait.Refresh()

            'Try and open the connection to the chosen server
            If Not OpenConnection() Then
                Me.DialogResult = DialogResult.None
                Exit Try
            End If

            ' now that a connection is established check to see that a company exists.
            If Not CheckCompany() Then
                Me.cmbCompanyNames.Items.Clear()
                For Each strCompany In clsINI.Companies
                    cmbCompanyNames.Items.Add(strCompany)
                Next
                cmbCompanyNames.SelectedIndex = 0
                Me.DialogResult = DialogResult.None
                Exit Try
            End If

            'did the user enter a correct userid and password
            If CheckSecurity() Then

                'update the Servers to be listed
                For Each strServerItem In cmbServerName.Items
                    clsINI.Servers.Add(strServerItem)
                Next

                clsINI.ActiveServer = cmbServerName.Text.ToUpper
                clsINI.ActiveCompany = cmbCompanyNames.Text.ToUpper

                'save the companies to the INI
                clsINI.WriteINI()

                Me.DialogResult = DialogResult.OK
            Else  'Reset the Form and tell them to enter a new password
                Me.DialogResult = DialogResult.None
                txtUserName.Text = Space(0)
                txtPassword.Text = Space(0)
                txtUserName.SelectAll()
            End If

            'find the please wait form and close it before we exit
            frmPleaseWait.Close()
            frmPleaseWait = Nothing

        Catch SQLError As System.Data.SqlClient.SqlException
            'Show the error on the frmDisplayError and then allow them to try again
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SQLError = SQLError
            frmShowError.ShowDialog()
            Me.DialogResult = DialogResult.None
        Catch SystemError As System.Exception
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = SystemError
            frmShowError.ShowDialog()
            Me.DialogResult = DialogResult.None
        Finally
            'close the please wait form if it is still open
            If frmPleaseWait IsNot Nothing Then
                frmPleaseWait.Close()
                frmPleaseWait = Nothing
            End If
            ' turn off the wait cursor
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmbCompanyNames_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompanyNames.Validated
        If cmbCompanyNames.SelectedIndex = -1 Then
            cmbCompanyNames.Items.Add(cmbCompanyNames.Text.ToUpper)
            cmbCompanyNames.SelectedItem = cmbCompanyNames.Text.ToUpper
        End If
    End Sub

    Private Sub cmbServerName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbServerName.Validated
        If cmbServerName.SelectedIndex = -1 Then
            cmbServerName.Items.Add(cmbServerName.Text.ToUpper)
            cmbServerName.SelectedItem = cmbServerName.Text.ToUpper
        End If
    End Sub

    Private Sub frmSignOn_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Sets a shared handler for the event that occurs when the user clicks 
        ' Help button and then clicks anywhere on this Form. Note that to enable
        ' this, you must set the HelpBurron Property to True and the MaximzieBox 
        ' and MinimizeBox properties to False.
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim helpname As String = "Sign On Window"
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, helpname)
        Catch SQLError As System.Data.SqlClient.SqlException
            'Show the error on the frmDisplayError and then allow them to try again
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SQLError = SQLError
            frmShowError.ShowDialog()
        Catch SystemError As System.Exception
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = SystemError
            frmShowError.ShowDialog()
        Finally
            ' turn off the wait cursor
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub frmSignOn_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'Set the User Name Text Box and Select it
        If Not txtPassword.Focused Then
            txtUserName.Focus()
            txtUserName.SelectAll()
        End If
    End Sub


    Private Sub frmSignOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strCompanyItem As String = Space(0)

        Dim slTempSort As New SortedList
        Dim strVersion As String
        Dim strCopyWrite As String

        strVersion = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion.ToString
        strCopyWrite = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).LegalCopyright

        lblVersion.Text = "Toll Free:  (800) 555-0199                Version:  " & strVersion
        lblCopywrite.Text = strCopyWrite
        lblInstructions.Text = "Select a valid server, or type the name of a valid server." & ControlChars.CrLf & _
                                "Click OK to attempt to Sign On, click Cancel to exit."

        ' set up the password logon.
        txtUserName.Text = Space(0)
        txtUserName.CharacterCasing = CharacterCasing.Upper
        txtUserName.Enabled = True
        txtPassword.Enabled = True

        'Sort the Servers to be listed
        cmbServerName.Sorted = True

        'Sort the Companies to be listed
        cmbCompanyNames.Sorted = True

        'Add the Companies to be listed
        For Each strCompanyItem In clsINI.Companies
            cmbCompanyNames.Items.Add(strCompanyItem)
        Next
        If cmbCompanyNames.Items.Count > 0 Then
            cmbCompanyNames.SelectedItem = clsINI.ActiveCompany
        Else
            cmbCompanyNames.Items.Add("[DEFAULT]")
            cmbCompanyNames.SelectedItem = "[DEFAULT]"
        End If

        'Add the Servers to be listed
        For Each strCompanyItem In clsINI.Servers
            cmbServerName.Items.Add(strCompanyItem)
        Next
        If cmbServerName.Items.Count > 0 Then
            cmbServerName.SelectedItem = clsINI.ActiveServer
        Else
            cmbServerName.Items.Add("LOCALHOST")
            cmbServerName.SelectedItem = "LOCALHOST"
        End If

    End Sub

    Private Sub frmSignOn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        'Set the User Name Text Box and
        If Not txtPassword.Focused Then
            txtUserName.Focus()
            txtUserName.SelectAll()
        End If
    End Sub


    ReadOnly Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
    End Property

    ReadOnly Property Workstation() As String
        Get
            Return cnLocal.WorkstationId
        End Get
    End Property

    Property HelpPath() As String
        Get
            Return strHelpPath
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property

    Property UserName() As String
        Get
            Return clsSecurity.fldStrUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Property Password() As String
        Get
            Return clsSecurity.fldStrPassword
        End Get
        Set(ByVal Value As String)
            strPassword = Value
        End Set
    End Property

    ReadOnly Property SecurityID() As Integer
        Get
            Return clsSecurity.fldIntSecurityID
        End Get
    End Property

    ReadOnly Property SQLConnection() As System.Data.SqlClient.SqlConnection
        Get
            Return cnLocal
        End Get
    End Property

    Property NetworkSystem() As Boolean
        Get
            Return bNetworkSystem
        End Get
        Set(ByVal Value As Boolean)
            bNetworkSystem = Value
        End Set
    End Property

    Property MultiCompany() As Boolean
        Get
            Return bMultiCompany
        End Get
        Set(ByVal Value As Boolean)
            bMultiCompany = Value
        End Set
    End Property

    Private Function CheckCompany() As Boolean

        Dim strCompany As String = cmbCompanyNames.Text.ToUpper
        'Counter
        Dim intTemp As Integer = 0

        Try

            'the the company name is blank
            If strCompany = "" Then
                MessageBox.Show("You must enter a valid Company Name.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                'remove the company from the list
                cmbCompanyNames.Items.Remove(strCompany)
                cmbCompanyNames.Text = "[DEFAULT]"
                intSystemID = 0

            Else

                'initialize the class 
                clsSystemControl = New GarroRo.clsSystemControlTable

                With clsSystemControl
                    .SQLConnection = Me.SQLConnection
                    .InitializeClass()
                End With

                If strCompany <> "[DEFAULT]" Then
                    'reset the critaria to limit the records pulled
                    clsSystemControl.Criteria = strCompany
                    clsSystemControl.LoadRecordSet(FWShared.eLookType.eCode)

                    If clsSystemControl.fldStrSystemCode = cmbCompanyNames.Text.ToUpper Then
                        intSystemID = clsSystemControl.fldIntSystemID
                        clsINI.ActiveCompany = clsSystemControl.fldStrSystemCode
                    Else
                        MessageBox.Show("You have entered an invalid Company Name.  Please reenter the company name.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        cmbCompanyNames.Items.Remove(strCompany)
                        intSystemID = 0
                    End If
                Else
                    clsSystemControl.Criteria = ""
                    clsSystemControl.LoadRecordSet(FWShared.eLookType.eForward)
                    intSystemID = clsSystemControl.fldIntSystemID
                    clsINI.ActiveCompany = clsSystemControl.fldStrSystemCode

                End If


            End If

            'Remove All companies and re-add them to the ini file
            clsSystemControl.Criteria = ""
            clsSystemControl.LoadRecordSet(FWShared.eLookType.eForward)

            clsINI.Companies.Clear()

            For intTemp = 0 To clsSystemControl.RecordCount - 1
                'add the system code to the companies list.
                clsINI.Companies.Add(clsSystemControl.fldStrSystemCode)

                'move to the next record
                clsSystemControl.MoveNextRec()
            Next

            'save the companies to the INI
            clsINI.WriteINI()

            If intSystemID > 0 Then
                Return True
            Else
                Return False
            End If

        Catch SQLError As System.Data.SqlClient.SqlException
            'Show the error on the frmDisplayError and then allow them to try again
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SQLError = SQLError
            frmShowError.ShowDialog()
            Return False

        Catch SystemError As System.Exception
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = SystemError
            frmShowError.ShowDialog()
            Return False
        End Try
    End Function

    Private Function CheckSecurity() As Boolean

        'Dynamic Array for Storage of Records
        Dim slTempSort As New SortedList
        'Counter
        Dim intTemp As Integer = 0
        'Used for Screen Build
        Dim strTemp As String = Space(0)

        Try

            'initialize the class 
            clsSecurity = New GarroRo.clsSecurityCodeTable
            With clsSecurity
                .SQLConnection = Me.SQLConnection
                .SystemID = intSystemID
                .InitializeClass()
            End With

            'does the security code exsist in the security table
            clsSecurity.SortOrder = "USER NAME"
            clsSecurity.Criteria = txtUserName.Text
            clsSecurity.TypeSearch = "EXACT"
            clsSecurity.LoadRecordSet(FWShared.eLookType.eBrowse)

            If clsSecurity.RecordCount > 0 Then
                'does the security code exsist in the security table

                If clsSecurity.SystemID = SystemID Then
                    'is the password correct?
                    If clsSecurity.fldStrUserName = txtUserName.Text Then
                        'is the password correct?
                        If clsSecurity.fldStrPassword <> txtPassword.Text Then
                            MessageBox.Show("You must enter a valid password!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                            Return False
                        End If
                        'Set temp to the clsSecurity ID for this user so we can use it to set up permissions.
                        intSecurityID = clsSecurity.fldIntSecurityID
                        Return True
                    Else
                        MessageBox.Show("You must enter a valid user number!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        Return False
                    End If
                Else
                    MessageBox.Show("You must enter a valid company!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    Return False
                End If
            Else
                clsSecurity.TypeSearch = "FIND FIRST"
                clsSecurity.Criteria = "0"
                clsSecurity.LoadRecordSet(FWShared.eLookType.eBrowse)
                If clsSecurity.RecordCount > 0 Then
                    MessageBox.Show("You must enter a valid user number!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    Return False
                End If
                Return True
            End If

        Catch SQLError As System.Data.SqlClient.SqlException
            'Show the error on the frmDisplayError and then bail out.
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SQLError = SQLError
            frmShowError.ShowDialog()
            Return False
        Catch SystemError As System.Exception
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = SystemError
            frmShowError.ShowDialog()
            Return False
        End Try

    End Function

    Private Function OpenConnection() As Boolean
        Dim sqlCmd As New SqlClient.SqlCommand
        Dim OSInfo As OperatingSystem = Environment.OSVersion
        Dim results As Object
        Dim strServer As String = cmbServerName.Text.ToUpper


        Dim strComputerName, strConnectionString, strComputerPath As String
        'Set any local variables.
        strComputerName = System.Windows.Forms.SystemInformation.ComputerName & "\DrabeDexNet"
        If InStr(strServer, "\") > 0 Then
            strComputerName = strServer
        ElseIf strServer <> "" Then
            strComputerName = strServer & "\DrabeDexNet"
        End If
        strComputerPath = System.Reflection.Assembly.GetExecutingAssembly.Location

        Try
            'change to uppercase then strin out the executable name.
            strComputerPath = strComputerPath.ToUpper
            strComputerPath = strComputerPath.Replace("NORBEVAN.EXE", "")

            If strServer = "" Then
                strServer = cmbServerName.Text
            End If

            'set the password and username
            Password = txtPassword.Text.Trim
            UserName = txtUserName.Text.Trim

            'open the connection
            If cnLocal IsNot Nothing Then cnLocal.Dispose()
            cnLocal = New SqlClient.SqlConnection
            strConnectionString = "packet size=4096;user id=sa;password=" & System.Configuration.ConfigurationManager.AppSettings("SaPassword") & ";data source=""ReplaceName"";" & _
                                    "Connect Timeout=10;persist security info=False;"
            strConnectionString = strConnectionString.Replace("ReplaceName", strComputerName)

            cnLocal.ConnectionString = strConnectionString
            cnLocal.Open()

            With sqlCmd
                .CommandText = "SELECT name FROM sysdatabases where [name] = 'DrabeDexVB';"
                .Connection = cnLocal
                .CommandType = CommandType.Text
            End With

            results = sqlCmd.ExecuteScalar

            If CStr(results) <> conDBName Then
                sqlCmd.CommandText = "EXEC sp_attach_db DrabeDexVB, @filename1"
                sqlCmd.Parameters.AddWithValue("@filename1", strComputerPath & "DrabeDexVB.MDF")
                sqlCmd.ExecuteNonQuery()
            End If

            'Reopen Connnection, so Server will be instanced properly
            If cnLocal IsNot Nothing Then cnLocal.Dispose()
            cnLocal = New SqlClient.SqlConnection
            strConnectionString = "packet size=4096;user id=sa;password=" & System.Configuration.ConfigurationManager.AppSettings("SaPassword") & ";initial catalog=DrabeDexVB;data source=""ReplaceName"";" & _
                                    "Connect Timeout=30;persist security info=True;"

            strConnectionString = strConnectionString.Replace("ReplaceName", strComputerName)

            cnLocal.ConnectionString = strConnectionString
            cnLocal.Open()

            Return True
        Catch SQLError As SqlClient.SqlException
            'if cannot connect try local host
            If OpenLocalHostConnection() Then
                Return True
            Else
                Return False
            End If
        Catch SystemError As System.Exception

            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = SystemError
            frmShowError.ShowDialog()
            cmbServerName.Items.Remove(strServer)

            Return False
        End Try

    End Function

    Private Function OpenLocalHostConnection() As Boolean
        Dim sqlCmd As New SqlClient.SqlCommand
        Dim OSInfo As OperatingSystem = Environment.OSVersion
        Dim results As Object
        Dim strServer As String = cmbServerName.Text.ToUpper


        Dim strComputerName, strConnectionString, strComputerPath As String
        'Set any local variables.
        strComputerName = System.Windows.Forms.SystemInformation.ComputerName & "\DrabeDexNet"
        strComputerPath = System.Reflection.Assembly.GetExecutingAssembly.Location

        Try
            'change to uppercase then strin out the executable name.
            strComputerPath = strComputerPath.ToUpper
            strComputerPath = strComputerPath.Replace("NORBEVAN.EXE", "")

            If strServer = "" Then
                strServer = cmbServerName.Text
            End If

            'set the password and username
            Password = txtPassword.Text.Trim
            UserName = txtUserName.Text.Trim

            'open the connection
            If cnLocal IsNot Nothing Then cnLocal.Dispose()
            cnLocal = New SqlClient.SqlConnection
            strConnectionString = "user id=sa;password=" & System.Configuration.ConfigurationManager.AppSettings("SaPassword") & ";initial catalog=Master;" & _
                                    "integrated security=False;persist security info=True;" & _
                                    "packet size=4096"

            cnLocal.ConnectionString = strConnectionString
            cnLocal.Open()

            With sqlCmd
                .CommandText = "SELECT name FROM sysdatabases where [name] = 'DrabeDexVB';"
                .Connection = cnLocal
                .CommandType = CommandType.Text
            End With

            results = sqlCmd.ExecuteScalar

            If CStr(results) <> conDBName Then
                sqlCmd.CommandText = "EXEC sp_attach_db DrabeDexVB, @filename1"
                sqlCmd.Parameters.AddWithValue("@filename1", strComputerPath & "DrabeDexVB.MDF")
                sqlCmd.ExecuteNonQuery()
            End If

            'Reopen Connnection, so Server will be instanced properly
            If cnLocal IsNot Nothing Then cnLocal.Dispose()
            cnLocal = New SqlClient.SqlConnection
            strConnectionString = "user id=sa;password=" & System.Configuration.ConfigurationManager.AppSettings("SaPassword") & ";initial catalog=DrabeDexVB;" & _
                                    "integrated security=False;persist security info=True;" & _
                                    "packet size=4096"

            cnLocal.ConnectionString = strConnectionString
            cnLocal.Open()

            Return True

        Catch SQLError As SqlClient.SqlException
            'Show the error on the frmDisplayError and then allow them to try again
            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SQLError = SQLError
            frmShowError.ShowDialog()

            cmbServerName.Items.Remove(strServer)
            Return False
        Catch SystemError As System.Exception

            Dim frmShowError As New FWShared.frmDisplayError
            frmShowError.SystemError = SystemError
            frmShowError.ShowDialog()
            cmbServerName.Items.Remove(strServer)
            Return False
        End Try

    End Function
End Class
