' A form that posts each active recurring charge of a system into the unit statistics for the
' first day of the current month, then records that date as the last recurring-charge run. Load
' builds four SQL commands once and reads the system control record to show the month of the last
' run. OK runs every insert or update and the control-record save in one transaction. SystemID and
' SQLConnection must be set before the form loads, because Load hands both to the commands and to
' clsSYS.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports GarroRo
Imports Microsoft.VisualBasic
Imports System.Environment
Imports System

Public Class frmCreateRecurringCharges

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Help is set up only when help is requested, pointing the provider at strHelpPath with a
    ''' keyword-index lookup; the Finally block restores the cursor whether or not an error dialog
    ''' was shown.
    ''' </summary>
    Private Sub frmCreateRecurringCharges_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Try
            Me.Cursor = Cursors.WaitCursor

            'set the helpprovider on first form enter
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Create Recurring Charges")

        Catch SQLexc As SqlException
            Dim frmErr As FWShared.frmDisplayError
            frmErr = New FWShared.frmDisplayError
            frmErr.SQLError = SQLexc
            frmErr.ShowDialog()

        Catch err As Exception
            Dim frmErr As FWShared.frmDisplayError
            frmErr = New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' These commands are built once in CreateStatsCommand and reused for every charge row, with
    ''' only their parameter values changing.
    ''' </summary>
    Private cmdInsertStats As New SqlCommand
    Private cmdUpdateStats As New SqlCommand
    Private cmdSelectStats As New SqlCommand
    Private cmdSelectCharge As New SqlCommand
    ''' <summary>
    ''' The system control record is read in Load, then changed and saved inside the charge
    ''' transaction so its date moves only when the charges commit.
    ''' </summary>
    Private clsSYS As New GarroRo.clsSystemControlTable
    Private cnLocal As New SqlConnection
    Private dLastMonthEnd As Date = Nothing


    Private Sub frmCreateRecurringCharges_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DateTemp As Date = Nothing
        ' CreateStatsCommand must run after SQLConnection is set, since it binds each command to
        ' that connection.
        CreateStatsCommand()
        clsSYS.SQLConnection = SQLConnection
        clsSYS.SystemID = SystemID
        clsSYS.InitializeClass()
        clsSYS.LoadRecordSet(eLookType.eBrowse)
        ' Only the month and year of the stored date are kept, so any day in March shows as
        ' "3/01/" plus the year, converted implicitly to a Date.
        DateTemp = clsSYS.fldDateLastRecurringCharges.Month.ToString & "/01/" & clsSYS.fldDateLastRecurringCharges.Year.ToString
        Me.lblLastMonthEnd.Text = "LAST MONTH END DATE:  " & DateTemp.ToShortDateString
        Me.btnCancel.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Cursor = Cursors.WaitCursor
        ' The form closes only when the transaction committed; on failure the error was already
        ' shown and the form stays open to retry or cancel.
        If CreateRecurringCharges() Then
            Me.Cursor = Cursors.Default
            MessageBox.Show("Charges created sucessfully.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            ' Closed, not disposed: under Mono a dialog that disposes itself without a DialogResult
            ' leaves its owner disabled.
            Me.Close()
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub
#Region "Class Properties"
    Private strHelpPath As String = Space(0)

    Private intSystemID As Integer = 0
    Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    Property HelpPath() As String
        Get
            Return strHelpPath
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Returns True only when every charge row and the control-record date were committed; any
    ''' exception rolls everything back and returns False.
    ''' </summary>
    Private Function CreateRecurringCharges() As Boolean
        Dim dtbCharges As New DataTable
        Dim daCharges As New SqlDataAdapter
        ' Every charge in one run is filed under the first of the current month, so a second run
        ' in the same month adds each amount again to the same statistics rows.
        Dim dReportDate As Date = Today.Month.ToString & "/01/" & Today.Year.ToString
        Dim intUnitID As Integer = 0
        Dim drCharges As DataRow
        Dim trnCharge As SqlTransaction
        Dim intRecords As Integer = 0
        Dim TransComplete As Boolean = False
        Dim objExecuteCmd As Object

        ' The connection must already be open for BeginTransaction; each command and clsSYS is
        ' then enlisted, since SqlClient rejects commands on a connection with a pending
        ' transaction unless they carry it.
        trnCharge = SQLConnection.BeginTransaction
        Try
            cmdSelectCharge.Transaction = trnCharge
            cmdInsertStats.Transaction = trnCharge
            cmdSelectStats.Transaction = trnCharge
            cmdUpdateStats.Transaction = trnCharge
            clsSYS.Transaction = trnCharge

            cmdSelectCharge.Parameters("@SystemID").Value = SystemID
            daCharges.SelectCommand = cmdSelectCharge
            ' Only charges whose start and stop dates cover the @Today value fixed when the
            ' commands were built are loaded.
            daCharges.Fill(dtbCharges)
            For Each drCharges In dtbCharges.Rows
                intUnitID = CInt(drCharges.Item("UnitID"))

                With cmdSelectStats.Parameters
                    .Item("@SystemID").Value = SystemID
                    .Item("@UnitID").Value = intUnitID
                    .Item("@StatDate").Value = dReportDate
                End With
                ' ExecuteScalar gives the first UnitStatisticsID found, or Nothing when the unit
                ' has no row for that date; IsNumeric picks update or insert.
                objExecuteCmd = cmdSelectStats.ExecuteScalar
                If IsNumeric(objExecuteCmd) Then
                    With cmdUpdateStats.Parameters
                        ' Because the update adds to the stored cost, several charges for one unit
                        ' accumulate: charges of 50 and 25 first insert 50, then find that row and
                        ' raise it to 75.
                        .Item("@AccountingCost").Value = CSng(drCharges.Item("Amount"))
                        .Item("@UnitStatisticsID").Value = CInt(objExecuteCmd)
                    End With
                    cmdUpdateStats.ExecuteNonQuery()
                Else
                    With cmdInsertStats.Parameters
                        .Item("@SystemID").Value = SystemID
                        .Item("@UnitID").Value = intUnitID
                        .Item("@StatDate").Value = dReportDate
                        .Item("@AccountingCost").Value = CSng(drCharges.Item("Amount"))
                    End With
                    cmdInsertStats.ExecuteNonQuery()
                End If
            Next
            ' Saved before Commit so the new date is part of the same transaction as the
            ' statistics rows.
            clsSYS.fldDateLastRecurringCharges = dReportDate
            clsSYS.SaveRecord()
            trnCharge.Commit()
            TransComplete = True
        Catch SQLexc As SqlException
            ' Rollback undoes every row already written in this run and the date change;
            ' TransComplete stays False.
            trnCharge.Rollback()
            Dim frmErr As FWShared.frmDisplayError
            frmErr = New FWShared.frmDisplayError
            frmErr.SQLError = SQLexc
            frmErr.ShowDialog()
        Catch err As Exception
            trnCharge.Rollback()
            Dim frmErr As FWShared.frmDisplayError
            frmErr = New FWShared.frmDisplayError
            frmErr.SystemError = err
            frmErr.ShowDialog()
        Finally
            ' The transaction is disposed on every path, after Commit or Rollback.
            trnCharge.Dispose()
        End Try

        Return TransComplete


    End Function
    ''' <summary>
    ''' Parameters are added here, so this must run once per form instance; a second call would add
    ''' duplicate parameter names.
    ''' </summary>
    Private Sub CreateStatsCommand()
        With cmdSelectCharge
            .CommandText = "SELECT SystemID, UnitID, Amount FROM UnitRecurringChargeTable " & _
                "Where (SystemID = @SystemID) AND (StartDate <= @Today AND " & _
                "StopDate >= @Today);"
            With .Parameters
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                ' Today is captured when the command is built, so the active-charge test uses the
                ' date the form loaded.
                .Add(New SqlParameter("@Today", SqlDbType.DateTime, 8)).Value = Today
            End With
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With

        With cmdInsertStats
            .CommandText = "INSERT INTO UnitStatisticsTable(" & _
               "SystemID, UnitID, StatDate, AccountingCost ) VALUES (" & _
               "@SystemID, @UnitID, @StatDate, @AccountingCost);"
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            With .Parameters
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
                .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
                .Add(New SqlParameter("@StatDate", SqlDbType.DateTime, 8, "StatDate"))
                ' The decimal has precision 18 and scale 2; the amount reaches it through CSng.
                .Add(New SqlParameter("@AccountingCost", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "AccountingCost", System.Data.DataRowVersion.Current, Nothing))
            End With
        End With

        With cmdUpdateStats
            .CommandText = "UPDATE UnitStatisticsTable " & _
                "SET AccountingCost = AccountingCost + @AccountingCost " & _
                "WHERE (UnitStatisticsID = @UnitStatisticsID);"
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            With .Parameters
                .Add(New SqlParameter("@AccountingCost", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "AccountingCost", System.Data.DataRowVersion.Current, Nothing))
                .Add(New SqlParameter("@UnitStatisticsID", SqlDbType.Int, 4, "UnitStatisticsID"))
            End With
        End With

        With cmdSelectStats
            .CommandText = "Select UnitStatisticsID FROM UnitStatisticsTable WHERE (SystemID = @SystemID) " & _
                "AND (UnitID = @UnitID AND StatDate = @StatDate);"
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
            ' Parameters are set by name in CreateRecurringCharges, so the order added here does
            ' not matter.
            With .Parameters
                .Add(New SqlParameter("@StatDate", SqlDbType.DateTime, 8, "StatDate"))
                .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
                .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            End With
        End With
    End Sub
    ''' <summary>
    ''' Backs every command and clsSYS; it must be assigned before Load and be open when OK is
    ''' clicked.
    ''' </summary>
    Property SQLConnection() As SqlConnection
        Get
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            cnLocal = Value
        End Set
    End Property
End Class
