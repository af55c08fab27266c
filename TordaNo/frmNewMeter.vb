Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared
Imports GarroRo

''' <summary>
''' Dialog that replaces one meter of a unit. The meter being retired is written to the Unit Meter
''' Table with its number, start date, stop date and last reading, and the unit then carries the next
''' meter number, its start date and its starting reading. Readings are compared per meter number
''' (clsGetLastMeter), so the new meter's lower readings are taken against its own start.
''' </summary>
Public Class frmNewMeter : Inherits System.Windows.Forms.Form

    Private clsUnit As New clsUnitMasterTable
    Private clsMeter As New clsUnitMeterTable
    Private cnLocal As New SqlConnection
    Private strHelpPath As String = Space(0)
    Private intSystemID As Integer = 0
    Private intSecurityID As Integer = 0
    Private bBasicSystem As Boolean = False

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

    ''' <summary>
    ''' Handed to the unit table class, as frmStandard does for its table.
    ''' </summary>
    Public Property BasicSystem() As Boolean
        Get
            Return bBasicSystem
        End Get
        Set(ByVal Value As Boolean)
            bBasicSystem = Value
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
#End Region

#Region "Form Events"
    Private Sub frmNewMeter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        clsUnit.SQLConnection = SQLConnection
        clsUnit.SystemID = SystemID
        clsUnit.BasicSystem = BasicSystem
        clsUnit.InitializeClass()
        ' The unit is read by its exact code, active or not.
        clsUnit.TypeSearch = "EXACT"
        clsUnit.Filter = "NO FILTER"

        clsMeter.SQLConnection = SQLConnection
        clsMeter.SystemID = SystemID
        clsMeter.InitializeClass()

        lookUnitCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")

        numOldMeterNumber.Decimals = 0 : numOldMeterNumber.TypeNumber = eTypeNumber.eInteger
        numNewMeterNumber.Decimals = 0 : numNewMeterNumber.TypeNumber = eTypeNumber.eInteger
        numOldReading.Decimals = 1 : numOldReading.TypeNumber = eTypeNumber.eDouble
        numNewReading.Decimals = 1 : numNewReading.TypeNumber = eTypeNumber.eDouble
        numOldMeterNumber.Enabled = False
        dOldStartDate.Enabled = False
        numOldReading.Enabled = False
        numNewMeterNumber.Enabled = False
        dNewStartDate.Text = Today.ToShortDateString
        numNewReading.Text = "0"
        ' The Unit Meter Table description holds 60 characters.
        txtDescription.TrimLength = 60
        txtDescription.CharacterCasing = CharacterCasing.Upper

        ' The four meters the unit master carries, named as the meter tables store them.
        With cmbMeterType
            .Sorted = False
            .Items.Add(constPrimaryMeterOdom)
            .Items.Add(constPrimaryMeterHour)
            .Items.Add(constPrimaryMeterFuel)
            .Items.Add(constPrimaryMeterOther)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .SelectedIndex = 0
        End With

        lookUnitCode.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub lookUnitCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookUnitCode.Validated
        ShowMeter()
    End Sub

    Private Sub cmbMeterType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMeterType.SelectedIndexChanged
        ShowMeter()
    End Sub

    ''' <summary>
    ''' The meter is read again from the unit when the button is clicked, so the figures written are
    ''' the stored ones, whatever the window shows.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim SQLTransaction As SqlTransaction = Nothing
        Dim intMeterNumber As Integer = 0
        Dim dStartDate As Date = Nothing
        Dim sngReading As Single = 0

        Try
            If Not LoadUnit() Then
                MessageBox.Show("You must enter a valid Unit ID!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Exit Sub
            End If
            GetMeter(intMeterNumber, dStartDate, sngReading)

            Me.Cursor = Cursors.WaitCursor
            ' Both saves share one transaction, so the meter history and the unit change together.
            SQLTransaction = SQLConnection.BeginTransaction
            clsMeter.Transaction = SQLTransaction
            clsUnit.Transaction = SQLTransaction

            ' The retired meter, stopped on the new meter's start date with its last reading.
            clsMeter.NewRecord()
            clsMeter.fldIntUnitID = clsUnit.fldIntUnitID
            clsMeter.fldStrMeterType = cmbMeterType.Text
            clsMeter.fldIntMeterNumber = intMeterNumber
            clsMeter.fldDStartDate = dStartDate
            clsMeter.fldDStopDate = dNewStartDate.DateValue
            clsMeter.fldStrDescription = txtDescription.Text
            clsMeter.fldSngReading = sngReading
            clsMeter.SaveRecord()

            ' EditRecord reloads the fields from the row, so the new meter is set after it.
            clsUnit.EditRecord()
            Select Case cmbMeterType.Text
                Case constPrimaryMeterOdom
                    clsUnit.fldIntOdometerID = intMeterNumber + 1
                    clsUnit.fldDOdometerDate = dNewStartDate.DateValue
                    clsUnit.fldSngLastOdometer = numNewReading.Value
                Case constPrimaryMeterHour
                    clsUnit.fldIntHourMeterID = intMeterNumber + 1
                    clsUnit.fldDHourMeterDate = dNewStartDate.DateValue
                    clsUnit.fldSngLastHourMeter = numNewReading.Value
                Case constPrimaryMeterFuel
                    clsUnit.fldIntFuelMeterID = intMeterNumber + 1
                    clsUnit.fldDFuelMeterDate = dNewStartDate.DateValue
                    clsUnit.fldSngLastFuelMeter = numNewReading.Value
                Case constPrimaryMeterOther
                    clsUnit.fldIntOtherMeterID = intMeterNumber + 1
                    clsUnit.fldDOtherMeterDate = dNewStartDate.DateValue
                    clsUnit.fldSngLastOtherMeter = numNewReading.Value
            End Select
            clsUnit.SaveRecord()

            SQLTransaction.Commit()
            Me.Close()
            Me.Dispose()
        Catch SQLErr As SqlException
            If Not IsNothing(SQLTransaction) Then SQLTransaction.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLErr
            frmError.ShowDialog()
        Catch Err As Exception
            If Not IsNothing(SQLTransaction) Then SQLTransaction.Rollback()
            Dim frmError As New frmDisplayError()
            frmError.SystemError = Err
            frmError.ShowDialog()
        Finally
            ' The classes must not keep a finished transaction for their next command.
            clsMeter.Transaction = Nothing
            clsUnit.Transaction = Nothing
            If Not IsNothing(SQLTransaction) Then SQLTransaction.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Meter Routines"
    ''' <summary>
    ''' Reads the unit whose code is in the lookup. False when the code is blank or names no unit.
    ''' </summary>
    Private Function LoadUnit() As Boolean
        If lookUnitCode.Text = Space(0) Then Return False
        clsUnit.Criteria = lookUnitCode.Text
        clsUnit.LoadRecordSet(eLookType.eBrowse)
        Return clsUnit.RecordCount > 0
    End Function

    ''' <summary>
    ''' The unit's current number, start date and last reading of the chosen meter type.
    ''' </summary>
    Private Sub GetMeter(ByRef intMeterNumber As Integer, ByRef dStartDate As Date, ByRef sngReading As Single)
        Select Case cmbMeterType.Text
            Case constPrimaryMeterOdom
                intMeterNumber = clsUnit.fldIntOdometerID
                dStartDate = clsUnit.fldDOdometerDate
                sngReading = clsUnit.fldSngLastOdometer
            Case constPrimaryMeterHour
                intMeterNumber = clsUnit.fldIntHourMeterID
                dStartDate = clsUnit.fldDHourMeterDate
                sngReading = clsUnit.fldSngLastHourMeter
            Case constPrimaryMeterFuel
                intMeterNumber = clsUnit.fldIntFuelMeterID
                dStartDate = clsUnit.fldDFuelMeterDate
                sngReading = clsUnit.fldSngLastFuelMeter
            Case constPrimaryMeterOther
                intMeterNumber = clsUnit.fldIntOtherMeterID
                dStartDate = clsUnit.fldDOtherMeterDate
                sngReading = clsUnit.fldSngLastOtherMeter
        End Select
    End Sub

    Private Sub ShowMeter()
        Dim intMeterNumber As Integer = 0
        Dim dStartDate As Date = Nothing
        Dim sngReading As Single = 0

        Try
            If LoadUnit() Then
                GetMeter(intMeterNumber, dStartDate, sngReading)
                numOldMeterNumber.Text = intMeterNumber.ToString
                dOldStartDate.Text = dStartDate.ToShortDateString
                numOldReading.Text = sngReading.ToString
                numNewMeterNumber.Text = (intMeterNumber + 1).ToString
            Else
                numOldMeterNumber.Text = "0"
                dOldStartDate.Text = Space(0)
                numOldReading.Text = "0"
                numNewMeterNumber.Text = "0"
            End If
        Catch SQLErr As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLErr
            frmError.ShowDialog()
        Catch Err As Exception
            Dim frmError As New frmDisplayError()
            frmError.SystemError = Err
            frmError.ShowDialog()
        End Try
    End Sub
#End Region

#Region "Help and Error Handler"
    Private Sub frmNewMeter_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Create New Meter")
        Catch SQLErr As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLErr
            frmError.ShowDialog()
        Catch Err As Exception
            Dim frmError As New frmDisplayError()
            frmError.SystemError = Err
            frmError.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
End Class
