Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared
Imports GarroRo
''' <summary>
''' Dialog that closes or cancels the repair order held by clsHeader through clsCommon.CloseRO.
''' UserName, clsCommon and clsHeader must be set before the form loads, because Load reads the
''' header's down time.
''' </summary>
Public Class frmROClose : Inherits System.Windows.Forms.Form

    Private objROCommon As GarroRo.clsROCommon
    Private objROHeader As GarroRo.clsROHeaderTable
    Dim strUserName As String = Space(0)
    Dim strHelpPath As String = Space(0)

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' CloseRO posts a CLOSED order to the PM schedules, unit statistics, unit meters and tires, and
    ''' purges the detail rows of a CANCELLED one. It compares the order's meters with the unit's
    ''' last meters, so the unit is looked up first.
    ''' </summary>
    Private Sub btnCloseRO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCloseRO.Click

        If dDateCompleted.DateValue = CDate("12:00:00 AM") Then
            MessageBox.Show("You must enter a valid Date Completed!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            dDateCompleted.Focus()
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor

            ' No transaction is pending while the repair order form waits on this dialog.
            objROCommon.Transaction = Nothing
            objROCommon.LookupUnit(objROHeader.fldIntUnitID)

            ' EditRecord reloads the header fields from the current row, so it runs before they
            ' are changed.
            objROHeader.EditRecord()
            With objROHeader
                .fldStrStatus = cmbStatus.Text
                .fldD_DateCompleted = dDateCompleted.DateValue
                .fldIntDownTime = CInt(numDays.Value) * 1440 + CInt(numHours.Value) * 60 + CInt(numMinutes.Value)
                .fldStrUserName = strUserName
            End With

            objROCommon.CloseRO(objROHeader)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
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

    Private Sub frmROClose_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        cmbStatus.Items.Clear()
        cmbStatus.Items.Add(filterROClosed)
        cmbStatus.Items.Add(filterROCancelled)
        cmbStatus.Text = filterROClosed

        dDateCompleted.Text = Today.ToShortDateString

        ' Down time is kept in minutes; it is entered as days, hours and minutes, as
        ' GetDownTimeString shows it.
        numDays.Text = (objROHeader.fldIntDownTime \ 1440).ToString
        numHours.Text = ((objROHeader.fldIntDownTime Mod 1440) \ 60).ToString
        numMinutes.Text = (objROHeader.fldIntDownTime Mod 60).ToString

        cmbStatus.Focus()
    End Sub

    Private Sub frmROClose_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Repair Order Table")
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

    Public Property UserName() As String
        Get
            UserName = strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Public Property clsCommon() As GarroRo.clsROCommon
        Get
            clsCommon = objROCommon
        End Get
        Set(ByVal Value As GarroRo.clsROCommon)
            objROCommon = Value
        End Set
    End Property

    Public Property clsHeader() As GarroRo.clsROHeaderTable
        Get
            clsHeader = objROHeader
        End Get
        Set(ByVal Value As GarroRo.clsROHeaderTable)
            objROHeader = Value
        End Set
    End Property

    Public Property HelpPath() As String
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
        Get
            HelpPath = strHelpPath
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
End Class
