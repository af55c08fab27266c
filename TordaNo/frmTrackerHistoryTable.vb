' Shows one closed tracker period at a time through clsTable, which InitializeControls connects,
' initializes and assigns to objTable. BindRow copies every stored field into the controls.
' EnableFields opens only the on-rent flag, the comments, the rates, the counts and the discount,
' and SaveRecord writes exactly those fields back before the class saves the row. The tab click
' and Load handlers keep focus and page layout in step with the form mode. The report prints the
' revenue of the unit on screen.
Imports System.Data.SqlClient
Imports FWShared


''' <summary>
''' The closed periods of the tracked units: where a unit was, from when to when, on which meters,
''' and what the period earned, bound through clsTrackerHistoryTable. Rows are written by the
''' tracker master's moves and by Create Revenue Records, never added here. The form is named
''' "Tracker History Table", so frmStandard and the toolbar offer browse and edit only.
''' </summary>
Public Class frmTrackerHistoryTable
    Inherits TordaNo.frmStandard

    ''' <summary>
    ''' Created in New before InitializeComponent, and declared WithEvents so the BindRow handler
    ''' below fills the controls.
    ''' </summary>
    Private WithEvents clsTable As GarroRo.clsTrackerHistoryTable

    ''' <summary>
    ''' In browse mode focus goes back to the toolbar's criteria. While editing, TabPage1 lands on
    ''' the on-rent flag and any other page lands on the hourly rate, its first editable control.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If FormMode = eFormMode.BrowseMode Then
            MainToolBar.FocusCriteria()
        ElseIf TabPage1.Visible Then
            chkOnRent.Focus()
        Else
            numHourlyRate.Focus()
        End If
    End Sub

    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        txtUnitID.Text = clsTable.fldStrUnitCode
        txtLocationType.Text = clsTable.fldStrLocationType
        txtLocationCode.Text = clsTable.fldStrLocationCode
        txtCustomerCode.Text = clsTable.fldStrCustomerCode
        txtJobCode.Text = clsTable.fldStrJobCode
        txtVendorCode.Text = clsTable.fldStrVendorCode
        txtOtherCode.Text = clsTable.fldStrOtherCode
        chkOnRent.Checked = clsTable.fldB_OnRent
        txtComments.Text = clsTable.fldStrComments

        ' Each stored moment is split into a date box and a time box, in the short formats of the
        ' current culture.
        dStartDate.Text = clsTable.fldD_StartDateTime.ToShortDateString
        tStartTime.Text = clsTable.fldD_StartDateTime.ToShortTimeString
        dStopDate.Text = clsTable.fldD_StopDateTime.ToShortDateString
        tStopTime.Text = clsTable.fldD_StopDateTime.ToShortTimeString
        numStartOdometer.Text = clsTable.fldSngStartOdometer.ToString
        numStopOdometer.Text = clsTable.fldSngStopOdometer.ToString
        numStartHourMeter.Text = clsTable.fldSngStartHourMeter.ToString
        numStopHourMeter.Text = clsTable.fldSngStopHourMeter.ToString
        numStartOtherMeter.Text = clsTable.fldSngStartOtherMeter.ToString
        numStopOtherMeter.Text = clsTable.fldSngStopOtherMeter.ToString

        numHourlyRate.Text = clsTable.fldSngHourlyRate.ToString
        numDailyRate.Text = clsTable.fldSngDailyRate.ToString
        numWeeklyRate.Text = clsTable.fldSngWeeklyRate.ToString
        numMonthlyRate.Text = clsTable.fldSngMonthlyRate.ToString
        ' The counts are whole numbers of hours, days, weeks and months, so they show with no
        ' decimals.
        numTotalHours.Text = clsTable.fldIntTotalHours.ToString
        numTotalDays.Text = clsTable.fldIntTotalDays.ToString
        numTotalWeeks.Text = clsTable.fldIntTotalWeeks.ToString
        numTotalMonths.Text = clsTable.fldIntTotalMonths.ToString
        numHourlyCost.Text = clsTable.fldSngHourlyCost.ToString
        numDailyCost.Text = clsTable.fldSngDailyCost.ToString
        numWeeklyCost.Text = clsTable.fldSngWeeklyCost.ToString
        numMonthlyCost.Text = clsTable.fldSngMonthlyCost.ToString
        numTotalCost.Text = clsTable.fldSngTotalCost.ToString
        ' The discount is a fraction (0.1 is ten percent), which the percent box shows as 10 %.
        numDiscountPercent.Text = clsTable.fldSngDiscountPercent.ToString
        numDiscountCost.Text = clsTable.fldSngDiscountCost.ToString
        numNetCost.Text = clsTable.fldSngNetCost.ToString

    End Sub

    ''' <summary>
    ''' Where the unit was and when the period ran stay as the move wrote them; the charges and the
    ''' comments can be corrected.
    ''' </summary>
    Private Sub frmTrackerHistoryTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        ' These stay disabled whatever bEnabled is. The cost boxes are among them because
        ' SaveRecord never copies them back.
        txtUnitID.Enabled = False
        txtLocationType.Enabled = False
        txtLocationCode.Enabled = False
        txtCustomerCode.Enabled = False
        txtJobCode.Enabled = False
        txtVendorCode.Enabled = False
        txtOtherCode.Enabled = False
        dStartDate.Enabled = False
        tStartTime.Enabled = False
        dStopDate.Enabled = False
        tStopTime.Enabled = False
        numStartOdometer.Enabled = False
        numStopOdometer.Enabled = False
        numStartHourMeter.Enabled = False
        numStopHourMeter.Enabled = False
        numStartOtherMeter.Enabled = False
        numStopOtherMeter.Enabled = False
        numHourlyCost.Enabled = False
        numDailyCost.Enabled = False
        numWeeklyCost.Enabled = False
        numMonthlyCost.Enabled = False
        numTotalCost.Enabled = False
        numDiscountCost.Enabled = False
        numNetCost.Enabled = False

        ' These eleven controls are exactly the fields SaveRecord copies back. A control enabled
        ' here but not written there would lose its edits without warning.
        chkOnRent.Enabled = bEnabled
        txtComments.Enabled = bEnabled
        numHourlyRate.Enabled = bEnabled
        numDailyRate.Enabled = bEnabled
        numWeeklyRate.Enabled = bEnabled
        numMonthlyRate.Enabled = bEnabled
        numTotalHours.Enabled = bEnabled
        numTotalDays.Enabled = bEnabled
        numTotalWeeks.Enabled = bEnabled
        numTotalMonths.Enabled = bEnabled
        numDiscountPercent.Enabled = bEnabled

        ' When bEnabled is False, focus is left where it is.
        If bEnabled Then
            txtComments.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The revenue of the unit on screen, over every closed period up to today.
    ''' </summary>
    Private Sub frmTrackerHistoryTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        ' The first and last codes are both the unit on screen, so only that unit is reported. The
        ' dates run from a fixed early start to today, so every closed period is included.
        Dim rptUnitTracker As New FWReportClass.clsUnitTrackerRpts
        With rptUnitTracker
            .SystemID = SystemID
            .TypeReport = FWReportClass.clsUnitTrackerRpts.typeUnitRevenueReport
            .ReportLevel = FWReportClass.clsUnitTrackerRpts.constDetailRpt
            .Filter = "ALL LOCATIONS"
            .FirstCode = clsTable.fldStrUnitCode
            .LastCode = clsTable.fldStrUnitCode
            .FirstDate = CDate("01/01/1980")
            .LastDate = Today
        End With
        Me.PrintReport(rptUnitTracker, cmdOutput)

    End Sub

    Private Sub frmTrackerHistoryTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Tracker History Table")
    End Sub

    Private Sub frmTrackerHistoryTable_InitializeControls() Handles Me.InitializeControls

        Try

            Me.Text = Me.Name

            ' The connection and SystemID are set before InitializeClass runs, and CreateSQLLists
            ' receives the class only after it is initialized.
            clsTable.SQLConnection = SQLConnection
            clsTable.SystemID = SystemID
            clsTable.InitializeClass()
            objTable = clsTable

            ' Comments are typed in upper case, matching the other maintenance forms.
            txtComments.CharacterCasing = CharacterCasing.Upper

            CreateSQLLists(clsTable)

        Catch SQLError As SqlException

            ' An SQL error and any other error each open the error dialog with their own property,
            ' and the form stays as it was.
            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SQLError = SQLError
                .ShowDialog()
            End With

        Catch SystemError As Exception

            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SystemError = SystemError
                .ShowDialog()
            End With

        End Try

    End Sub

    Private Sub frmTrackerHistoryTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Make All Tab Pages Visible So Controls Can Be Anchored Properly
        Dim objTab As TabPage

        For Each objTab In TabControl1.TabPages
            objTab.Visible = True
        Next objTab
        ' Runs after every page has been made visible, so the controls on each page are anchored
        ' against their full layout.
        CreateTabPages(TabControl1)

        ' The form opens in browse mode, with no record being edited.
        FormMode = eFormMode.BrowseMode

    End Sub

    Private Sub frmTrackerHistoryTable_SaveRecord() Handles Me.SaveRecord

        Try

            clsTable.fldB_OnRent = chkOnRent.Checked
            clsTable.fldStrComments = txtComments.Text
            ' CSng and CInt round the control values. CInt rounds halves to the even number, so
            ' 2.5 hours is saved as 2 and 3.5 hours as 4.
            clsTable.fldSngHourlyRate = CSng(numHourlyRate.Value)
            clsTable.fldSngDailyRate = CSng(numDailyRate.Value)
            clsTable.fldSngWeeklyRate = CSng(numWeeklyRate.Value)
            clsTable.fldSngMonthlyRate = CSng(numMonthlyRate.Value)
            clsTable.fldIntTotalHours = CInt(numTotalHours.Value)
            clsTable.fldIntTotalDays = CInt(numTotalDays.Value)
            clsTable.fldIntTotalWeeks = CInt(numTotalWeeks.Value)
            clsTable.fldIntTotalMonths = CInt(numTotalMonths.Value)
            clsTable.fldSngDiscountPercent = CSng(numDiscountPercent.Value)

            ' The charges shown are worked out again from the saved rates and counts when the row
            ' is read back.
            clsTable.SaveRecord()
            ' Browse mode returns only after a successful save, so a failed one keeps the entry on
            ' screen.
            FormMode = eFormMode.BrowseMode

        Catch SQLError As SqlException

            ' On either kind of error the form stays in edit mode with the values as typed, so the
            ' user can correct them and save again.
            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SQLError = SQLError
                .ShowDialog()
            End With

        Catch SystemError As Exception

            Dim DisplayErrorForm As New frmDisplayError

            With DisplayErrorForm
                .SystemError = SystemError
                .ShowDialog()
            End With

        End Try

    End Sub

    Public Sub New()

        MyBase.New()

        ' The class exists before InitializeComponent, so BindRow is wired up before
        ' InitializeControls connects the class.
        clsTable = New GarroRo.clsTrackerHistoryTable

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
