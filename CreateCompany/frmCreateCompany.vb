' Creates a new company by adding its system code to SystemControlTable in the DrabeDexVB database
' and seeding several master tables with placeholder "UNKNOWN" rows for that company. A click on
' the create button runs OpenConnection first, then CreateCompany, which calls
' InitializeMasterTables with the new SystemID. All three share the cnLocal connection.
' CreateCompany also depends on strCompanyName, which OpenConnection sets, so the two must run in
' that order. The form closes itself after a successful create or a cancel.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data
Imports System

Public Class frmCreateCompany

    ''' <summary>
    ''' Shared by every database method here; OpenConnection replaces it on each call, and the click
    ''' handler closes it after CreateCompany finishes.
    ''' </summary>
    Private cnLocal As New Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Holds the trimmed system code read by OpenConnection; CreateCompany inserts this value
    ''' rather than reading the text box again.
    ''' </summary>
    Private strCompanyName As String = Space(0)
    Private Const conAppName As String = "DrabeDexVB.Net"
    Private Const conActiveSection As String = "ActiveSettings"
    Private Const conActiveServerName As String = "ActiveServer"
    Private Const conDBName As String = "DrabeDexVB"
    Private Const conCompanySection As String = "CompanySection"
    Private Const conActiveCompany As String = "ActiveCompany"
    Private Const conCompanyNames As String = "CompanyNames"
    Private Const conCompanyCount As String = "CompanyCount"

    Private Sub btnCreateCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateCompany.Click

        ' CreateCompany catches its own exceptions and returns False, so the connection is closed
        ' on both branches and never left open by a failed create.
        If Me.OpenConnection() Then
            If Me.CreateCompany() Then
                cnLocal.Close()
                MessageBox.Show("Company Created successfully")
                ' Only a success closes the form, so after a failure the user can change the
                ' inputs and click again.
                Me.Dispose()
            Else
                cnLocal.Close()
                MessageBox.Show("Company Creation Failed")
            End If
        Else
            MessageBox.Show("Could not open connection")
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Dispose()
    End Sub

    Private Sub frmCreateCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtServerName.Text = "LOCALHOST"
        ' Forces the system code to uppercase as it is typed, so "abc" is stored as "ABC".
        txtSystemCode.CharacterCasing = CharacterCasing.Upper
        lblInstructions.Text = "Enter the server name and a unique code for the company.  Then click on the Create Company button to create the new company."
    End Sub

    Private Function OpenConnection() As Boolean

        'purpose:   This functions establishes a connecdtion with the active database on the active server

        Dim cmdLocal As New System.Data.SqlClient.SqlCommand
        Dim OsInfo As OperatingSystem = System.Environment.OSVersion

        Try
            strCompanyName = txtSystemCode.Text.Trim
            ' Disposing and rebuilding the connection lets a repeated click connect to a server
            ' name the user has changed since the last attempt.
            cnLocal.Dispose()
            cnLocal = New Data.SqlClient.SqlConnection
            ' Win32NT platforms use Windows integrated authentication; any other platform logs in
            ' with a SQL user whose password comes from the SaPassword app setting.
            If OsInfo.Platform = PlatformID.Win32NT Then
                'windows 2000/XP
                cnLocal.ConnectionString = "initial catalog=" _
                            & "DrabeDexVB" _
                            & "; integrated security=sspi;persist security info=False;Data Source=" _
                            & txtServerName.Text _
                            & "; Connection Timeout =30;"
            Else
                cnLocal.ConnectionString = "user id=sa;password=" & System.Configuration.ConfigurationManager.AppSettings("SaPassword") & ";initial catalog=" & _
                            "DrabeDexVB" & _
                            ";integrated security=False;persist security info=False;Data Source=" _
                            & txtServerName.Text & ";"
            End If
            cnLocal.Open()
            ' This is the only place the result is set, so when an exception is caught the
            ' function returns its default of False.
            OpenConnection = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Function

    Private Function CreateCompany() As Boolean

        Dim cmdLocal As New Data.SqlClient.SqlCommand
        Dim strCommand As String
        Dim intRowsAffected As Integer = 0
        Dim SysCodeTable As New DataTable
        Dim sdaCodes As New SqlDataAdapter
        Dim objNewSystemID As Object
        Dim strMessage As String = Space(0)
        Dim strTempText As String = Space(0)
        Dim i As Integer = 0

        Try
            cmdLocal.Connection = cnLocal

            ' The insert and the select run as one batch, and ExecuteScalar returns the first
            ' column of the select's first row, which is the new SystemID.
            strCommand = "Insert Into SystemControlTable (SystemCode) Values (@SystemCode);Select SystemID From SystemControlTable Where SystemID = @@IDENTITY;"

            cmdLocal.CommandText = strCommand
            cmdLocal.Parameters.AddWithValue("@SystemCode", strCompanyName)
            objNewSystemID = cmdLocal.ExecuteScalar()

            ' If no ID comes back, seeding is skipped but the method still reports success.
            If IsNothing(objNewSystemID) = False Then
                ' The object is converted to the Integer parameter. An exception thrown while
                ' seeding lands in the Catch below, while rows already inserted stay in place
                ' because no transaction wraps these commands.
                Me.InitializeMasterTables(objNewSystemID)
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' One command object is reused, and each step replaces its CommandText. For SystemID 7, the
    ''' first statement becomes Insert Into CustomerCodeTable (SystemID, CustomerCode) Values (7,
    ''' 'UNKNOWN').
    ''' </summary>
    Function InitializeMasterTables(ByVal intSystemID As Integer) As Boolean

        Dim cmdLocal As New Data.SqlClient.SqlCommand
        Dim strCommand As String
        Dim objID As Object

        cmdLocal.Connection = cnLocal

        strCommand = "Insert Into CustomerCodeTable (SystemID, CustomerCode) Values (" _
                    & intSystemID _
                    & ", '" _
                    & "UNKNOWN" _
                    & "')"

        cmdLocal.CommandText = strCommand
        cmdLocal.ExecuteNonQuery()

        strCommand = "Insert Into ContractCodeTable (SystemID, ContractCode) Values (" _
                    & intSystemID _
                    & ", '" _
                    & "UNKNOWN" _
                    & "')"

        cmdLocal.CommandText = strCommand
        cmdLocal.ExecuteNonQuery()

        strCommand = "Insert Into EmployeeMasterTable (SystemID, EmployeeCode) Values (" _
                    & intSystemID _
                    & ", '" _
                    & "UNKNOWN" _
                    & "')"

        cmdLocal.CommandText = strCommand
        cmdLocal.ExecuteNonQuery()

        strCommand = "Insert Into JobCodeTable (SystemID, JobCode) Values (" _
                    & intSystemID _
                    & ", '" _
                    & "UNKNOWN" _
                    & "')"

        cmdLocal.CommandText = strCommand
        cmdLocal.ExecuteNonQuery()

        ' The trailing select returns the new LocationID, so the inventory row below can refer to
        ' it.
        strCommand = "Insert Into LocationCodeTable (SystemID, LocationCode) Values (" _
                    & intSystemID _
                    & ", '" _
                    & "UNKNOWN" _
                    & "'); Select LocationID From LocationCodeTable Where LocationID = @@IDENTITY;"

        cmdLocal.CommandText = strCommand
        objID = cmdLocal.ExecuteScalar
        If IsNumeric(objID) Then
            ' Adds an inventory row for PartID 1 at the new location with zero on hand; it is
            ' skipped when the select returned nothing numeric.
            cmdLocal.CommandText = "Insert Into InventoryMasterTable (SystemID, PartID, LocationID, QtyOnHand) Values (" _
                        & intSystemID _
                        & ", 1, " _
                        & CInt(objID) _
                        & ", 0);"
            ' The insert returns no rows, so ExecuteScalar yields nothing here; only its side
            ' effect matters.
            objID = cmdLocal.ExecuteScalar
        End If

        strCommand = "Insert Into TankCodeTable (SystemID, TankCode) Values (" _
                    & intSystemID _
                    & ", '" _
                    & "UNKNOWN" _
                    & "')"

        cmdLocal.CommandText = strCommand

        cmdLocal.ExecuteNonQuery()

        strCommand = "Insert Into UnitMasterTable (SystemID, UnitCode) Values (" _
                    & intSystemID _
                    & ", '" _
                     & "UNKNOWN" _
                    & "');Select UnitID From UnitMasterTable Where UnitID = @@Identity;"

        cmdLocal.CommandText = strCommand
        ' Same pattern as the location step: the returned UnitID becomes the foreign key of the
        ' tracker row.
        objID = cmdLocal.ExecuteScalar
        If IsNumeric(objID) Then
            cmdLocal.CommandText = "Insert Into TrackerMasterTable (SystemID, UnitID) Values (" _
                        & intSystemID _
                        & ", " _
                        & CInt(objID) _
                        & ");"
            objID = cmdLocal.ExecuteScalar
        End If
        ' Every path that reaches here returns True, because a failed insert throws instead of
        ' returning.
        Return True

    End Function

End Class
