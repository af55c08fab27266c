Imports System.Data.SqlClient
Imports GarroRo

''' <summary>
''' Process window that imports a fuel pump file into the Fluid Ticket Entry Table through
''' clsFuelPumpInterface. The pump interface comes from the fuel pump key of the settings file, and
''' the file from its fuel file location, read as the program's other screens read clsIniFile. The
''' class reports its progress through events and shows its own error window.
''' </summary>
Public Class frmImportFluidTicketsProcess

#Region "Variable Declarations"
    Private cnLocal As New SqlConnection
    Private strHelpPath As String = Space(0)
    Private intSystemID As Integer = 0
    Private clsINI As New FWShared.clsIniFile
    ''' <summary>
    ''' A new object is made for every run, because InitializeClass adds the command parameters of
    ''' its ticket and meter objects each time.
    ''' </summary>
    Private WithEvents clsImport As clsFuelPumpInterface
#End Region

#Region "Public Properties"
    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    Public Property SQLConnection() As SqlConnection
        Get
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            cnLocal = Value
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
#End Region

#Region "Form Events"
    Private Sub frmImportFluidTicketsProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblInstructions.Text = "This program will import the fuel pump file below into the Fluid Ticket Entry Table.  "
        lblInstructions.Text &= "Check the imported tickets in the Fluid Ticket Entry Table before they are posted." & vbNewLine & vbNewLine
        lblInstructions.Text &= "Click on Import Tickets to proceed." & vbNewLine
        lblInstructions.Text &= "Click on the Close button to close this window."

        ' ValidateKey sets FuelPumpKey from the key read from the settings file.
        clsINI.ValidateKey("DrabeDexVB.Net")
        txtFileName.TrimLength = 255
        txtFileName.Text = clsINI.FuelFileLocation

        ' The index is the TypeFile of the interface that has two layouts.
        With cmbTypeFile
            .Sorted = False
            .Items.Add("CFN")
            .Items.Add("GASBOY")
            .DropDownStyle = ComboBoxStyle.DropDownList
            .SelectedIndex = 0
        End With

        lblRecordCount.Text = Space(0)
        btnClose.Focus()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Dispose()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim frmOpenFile As New OpenFileDialog

        With frmOpenFile
            .Title = "Select Fuel Pump File"
            .CheckFileExists = True
            .Filter = "Fuel Files (*.txt;*.csv;*.xls)|*.txt;*.csv;*.xls|All files (*.*)|*.*"
            .FileName = txtFileName.Text
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFileName.Text = .FileName
            End If
        End With
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            btnImport.Enabled = False

            clsImport = New clsFuelPumpInterface
            ' SQLConnection and SystemID must be set before InitializeClass hands them on.
            clsImport.SQLConnection = SQLConnection
            clsImport.SystemID = SystemID
            clsImport.FullPath = txtFileName.Text
            clsImport.TypeFile = cmbTypeFile.SelectedIndex
            clsImport.FuelPumpKey = clsINI.FuelPumpKey
            clsImport.InitializeClass()
            clsImport.ImportTickets()

        Catch SQLExcept As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
            If Not Me.IsDisposed Then btnImport.Enabled = True
        End Try
    End Sub
#End Region

#Region "Import Events"
    Private Sub clsImport_RecordCount(ByVal Value As Integer) Handles clsImport.RecordCount
        ProgressBar1.Maximum = Value
        ProgressBar1.Value = 0
        lblRecordCount.Text = "0 of " & Value.ToString & " tickets imported."
        lblRecordCount.Refresh()
    End Sub

    ''' <summary>
    ''' Some interfaces raise no RecordCount, so the bar grows with the count when it passes the
    ''' maximum.
    ''' </summary>
    Private Sub clsImport_CurrentRecord(ByVal value As Integer) Handles clsImport.CurrentRecord
        If value > ProgressBar1.Maximum Then ProgressBar1.Maximum = value
        ProgressBar1.Value = value
        lblRecordCount.Text = value.ToString & " tickets imported."
        lblRecordCount.Refresh()
    End Sub

    ''' <summary>
    ''' On failure the class has already shown the error, so the window stays open.
    ''' </summary>
    Private Sub clsImport_ImportComplete(ByVal Value As Boolean) Handles clsImport.ImportComplete
        If Value Then
            Me.Cursor = Cursors.Default
            MessageBox.Show("Fuel tickets imported sucessfully.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.Dispose()
        End If
    End Sub
#End Region

#Region "Help and Error Handler"
    Private Sub frmImportFluidTicketsProcess_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor

            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Import Fluid Tickets")

        Catch SQLExcept As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLExcept
            frmErr.ShowDialog()
        Catch err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
