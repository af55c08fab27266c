' Runs a vendor history search from a postal code, a maximum record count and either one code or
' all codes of the repair or assembly kind. The form copies its controls into a
' clsVendorHistoryView instance, asks it to bind the header table and shows that table in
' dgHeader. The same instance supplies the SQL connection that the code lookup control uses. The
' caller sets the connection string, security, system and help properties before the form loads,
' because Load reads them. Window size, position, state and the record limit are saved per form
' name on closing and restored on the next load.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FWShared
Imports FWControls
Imports GarroRo

Partial Public Class frmVendorHistory
	Inherits System.Windows.Forms.Form

    Private strSQLConnectionString As String = Space(0)
    ''' <summary>
    ''' One view object lives for the whole life of the form, so each search reuses the same
    ''' connection and grid setup; it is released on closing.
    ''' </summary>
    Private clsHistory As New clsVendorHistoryView
    Private intHeaderCurrentRow As Integer = 0
    Private strHelpPath As String = Space(0)
    Private intSecurityID As Integer = 0
    Private intSystemID As Integer = 0

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' Passed unchanged to every lookCode.InitializeLookup call, so it must be set before the form
    ''' loads.
    ''' </summary>
    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value

        End Set
    End Property

    Public Property SecurityID() As Integer
        Get
            Return intSecurityID
        End Get
        Set(ByVal Value As Integer)
            intSecurityID = Value
        End Set
    End Property

    Public Property HelpPath() As String
        Get
            Return strHelpPath
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Handed to the history view during Load; changing it after Load does not reach the view.
    ''' </summary>
    Public Property SQLConnectionString() As String
        Get
            Return strSQLConnectionString
        End Get
        Set(ByVal Value As String)
            strSQLConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' Every search copies all filter controls into the view, so stale settings from a previous
    ''' search never carry over.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Cursor = Cursors.WaitCursor

        Try
            ' Unbinding first means the grid stays empty rather than showing the previous results
            ' if BindHeader throws.
            dgHeader.DataSource = Nothing

            clsHistory.PostalCode = txtPostalCode.Text
            clsHistory.MaxRecords = numMaxUnits.Value
            clsHistory.AllCodes = chkAllCodes.Checked
            clsHistory.SelectedCode = lookCode.PrimaryKey
            ' Only two kinds exist here: when the assembly button is not checked the search falls
            ' back to repair codes.
            If rbAssemblyCode.Checked Then
                clsHistory.TypeCode = clsVendorHistoryView.TypeCodes.AssemblyCode
            Else
                clsHistory.TypeCode = clsVendorHistoryView.TypeCodes.RepairCode
            End If
            ' The filters must be assigned before BindHeader, and HeaderTable is read only after
            ' it.
            clsHistory.BindHeader()
            dgHeader.DataSource = clsHistory.HeaderTable
            ' Shows the view's record count and timing, for example "Count:  25  Time:  " followed
            ' by the time.
            lblRecordCount.Text = "Count:  " & clsHistory.RecordCount.ToString & "  Time:  " & clsHistory.SQLTime.ToString
            ' Selecting the postal code text lets the next typed code replace it, and with
            ' btnSearch as the accept button Enter runs the next search straight away.
            txtPostalCode.SelectAll()
            txtPostalCode.Focus()
        Catch SQLExcept As SqlException
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch SysExcept As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = SysExcept
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' With all codes checked the lookup is disabled, since the selected code plays no part; it is
    ''' refreshed in both branches.
    ''' </summary>
    Private Sub chkAllCodes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllCodes.CheckedChanged
        Try
            If chkAllCodes.Checked Then
                lookCode.Enabled = False
            Else
                lookCode.Enabled = True
                lookCode.Focus()
            End If
            lookCode.GetFirstCode()
        Catch e_SQL As SqlException
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = e_SQL
            frmErr.ShowDialog()
        Catch e_Sys As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = e_Sys
            frmErr.ShowDialog()
        End Try

    End Sub

    Private Sub rbCostCode_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            lookCode.InitializeLookup(clsHistory.SQLConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")
            lookCode.GetFirstCode()
        Catch e_SQL As SqlException
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = e_SQL
            frmErr.ShowDialog()
        Catch e_Sys As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = e_Sys
            frmErr.ShowDialog()
        End Try
    End Sub

	''' <summary>
	''' Rebinds the lookup to the assembly code table so lookCode.PrimaryKey refers to the same code
	''' kind that btnSearch will send.
	''' </summary>
	Private Sub rbAssemblyCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAssemblyCode.Click
        Try
            lookCode.InitializeLookup(clsHistory.SQLConnection, "AssemblyCodeTable", Me, SecurityID, SystemID, "NONE")
            lookCode.GetFirstCode()
        Catch e_SQL As SqlException
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = e_SQL
            frmErr.ShowDialog()
        Catch e_Sys As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = e_Sys
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Switches the lookup back to repair codes, matching the default that Load sets up.
    ''' </summary>
    Private Sub rbRepairCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRepairCode.Click
        Try
            lookCode.InitializeLookup(clsHistory.SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")
            lookCode.GetFirstCode()
        Catch e_SQL As SqlException
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = e_SQL
            frmErr.ShowDialog()
        Catch e_Sys As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = e_Sys
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' The help provider is configured on each request, so a HelpPath changed after loading is
    ''' still picked up.
    ''' </summary>
    Private Sub frmVendorHistory_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Maintenance History Review")
        Catch e_SQL As SqlException
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = e_SQL
            frmErr.ShowDialog()
        Catch e_Sys As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = e_Sys
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Geometry is stored under the form's Name, the same key Load reads, so each form keeps its
    ''' own layout.
    ''' </summary>
    Private Sub frmVendorHistory_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim strWindowName As String
        strWindowName = Me.Name

        Try
            modWindowLocation.Top(strWindowName) = Top.ToString
            modWindowLocation.Left(strWindowName) = Left.ToString
            modWindowLocation.Height(strWindowName) = Height.ToString
            modWindowLocation.Width(strWindowName) = Width.ToString
            modWindowLocation.State(strWindowName) = WindowState
            ' The record limit is saved with the layout so the next search starts from the last
            ' value used.
            modWindowLocation.MaxRecords(strWindowName) = numMaxUnits.Value

            ' The history class opened a connection of its own for this window; it closes with it.
            clsHistory.SQLConnection.Close()
            clsHistory = Nothing
            Me.Dispose()
        Catch SQLExcept As SqlException
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch SysExcept As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = SysExcept
            frmErr.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Any exception skips the remaining setup steps, because everything runs inside one Try.
    ''' </summary>
    Private Sub frmVendorHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strWindowName As String
        strWindowName = Me.Name

        Try
            Text = "Vendor History Review"

            AcceptButton = btnSearch

            ' Saved values are strings, so CInt converts them back; a non-numeric stored value
            ' goes to the general error handler.
            Top = CInt(modWindowLocation.Top(strWindowName))
            Left = CInt(modWindowLocation.Left(strWindowName))
            Height = CInt(modWindowLocation.Height(strWindowName))
            Width = CInt(modWindowLocation.Width(strWindowName))
            WindowState = modWindowLocation.State(strWindowName)
            ShowInTaskbar = True

            ' The connection string is handed to the view before its SQLConnection is passed to
            ' the lookup below.
            clsHistory.ConnectionString = SQLConnectionString

            txtPostalCode.CharacterCasing = CharacterCasing.Upper

            ' The lookup starts on repair codes to match rbRepairCode, which is checked below;
            ' setting Checked in code does not raise the Click handler, so this call is what binds
            ' the lookup.
            lookCode.InitializeLookup(clsHistory.SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")

            clsHistory.SetHeaderGrid(dgHeader)

            chkAllCodes.Checked = True
            rbRepairCode.Checked = True
            ' Restricts the limit to whole numbers before loading the saved value into it.
            numMaxUnits.Decimals = 0
            numMaxUnits.TypeNumber = eTypeNumber.eInteger
            numMaxUnits.Text = modWindowLocation.MaxRecords(strWindowName).ToString

            txtPostalCode.Focus()
        Catch SQLExcept As SqlException
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch SysExcept As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = SysExcept
            frmErr.ShowDialog()
        End Try
    End Sub

End Class
