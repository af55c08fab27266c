Imports System.Data.SqlClient
Imports FWShared


''' <summary>
''' Where each tracked unit is now and what its current period has earned so far, bound through
''' clsTrackerMasterTable. Every unit gets its row when it is added on the unit master, so rows are
''' never added or deleted here. The Special command moves the unit out to a customer or job, or
''' back in: clsTrackerMasterTable.CreateRevenueRecord closes the period into the tracker history
''' and starts the next one at the new location. The form is named "Tracker Master Table", so
''' frmStandard and the toolbar offer browse, edit and Special only.
''' </summary>
Public Class frmTrackerMasterTable
    Inherits TordaNo.frmStandard

    Private WithEvents clsTable As GarroRo.clsTrackerMasterTable

    ''' <summary>
    ''' Focus goes to the first field of whichever tab page is showing.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If FormMode <> eFormMode.BrowseMode Then
            If TabPage1.Visible Then
                chkOnRent.Focus()
            ElseIf TabPage2.Visible Then
                numHourlyRate.Focus()
            End If
        ElseIf TabPage3.Visible And grpChangeLocation.Enabled Then
            cboNewLocationType.Focus()
        Else
            MainToolBar.FocusCriteria()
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

        dStartDate.Text = clsTable.fldD_StartDateTime.ToShortDateString
        tStartTime.Text = clsTable.fldD_StartDateTime.ToShortTimeString
        numStartOdometer.Text = clsTable.fldSngStartOdometer.ToString
        numLastOdometer.Text = clsTable.fldSngLastOdometer.ToString
        numStartHourMeter.Text = clsTable.fldSngStartHourMeter.ToString
        numLastHourMeter.Text = clsTable.fldSngLastHourMeter.ToString
        numStartOtherMeter.Text = clsTable.fldSngStartOtherMeter.ToString
        numLastOtherMeter.Text = clsTable.fldSngLastOtherMeter.ToString

        ' The counts and charges are those of the period so far; the class prices them up to now
        ' each time it reads the row.
        numHourlyRate.Text = clsTable.fldSngHourlyRate.ToString
        numDailyRate.Text = clsTable.fldSngDailyRate.ToString
        numWeeklyRate.Text = clsTable.fldSngWeeklyRate.ToString
        numMonthlyRate.Text = clsTable.fldSngMonthlyRate.ToString
        numTotalHours.Text = clsTable.fldIntHours.ToString
        numTotalDays.Text = clsTable.fldIntDays.ToString
        numTotalWeeks.Text = clsTable.fldIntWeeks.ToString
        numTotalMonths.Text = clsTable.fldIntMonths.ToString
        numHourlyCost.Text = clsTable.fldSngHourlyCost.ToString
        numDailyCost.Text = clsTable.fldSngDailyCost.ToString
        numWeeklyCost.Text = clsTable.fldSngWeeklyCost.ToString
        numMonthlyCost.Text = clsTable.fldSngMonthlyCost.ToString
        numTotalCost.Text = clsTable.fldSngTotalCost.ToString
        ' The discount is a fraction (0.1 is ten percent), which the percent box shows as 10 %.
        numDiscountPercent.Text = clsTable.fldSngDiscountPercent.ToString
        numDiscountCost.Text = clsTable.fldSngDiscountCost.ToString
        numNetCost.Text = clsTable.fldSngNetCost.ToString

        ' A move starts from now and the unit's last meter readings.
        cboNewLocationType.SelectedIndex = -1
        lookNewLocation.Text = Space(0)
        dMoveDate.Text = Today.ToShortDateString
        tMoveTime.Text = Date.Now.ToShortTimeString
        numMoveOdometer.Text = clsTable.fldSngLastOdometer.ToString
        numMoveHourMeter.Text = clsTable.fldSngLastHourMeter.ToString
        numMoveOtherMeter.Text = clsTable.fldSngLastOtherMeter.ToString

    End Sub

    ''' <summary>
    ''' Points the new-location lookup at the code table of the chosen location type, the same
    ''' pairs the Unit Tracker Reports use.
    ''' </summary>
    Private Sub cboNewLocationType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNewLocationType.SelectedIndexChanged

        Dim strTable As String = Space(0)

        Select Case cboNewLocationType.Text
            Case "CUSTOMER"
                strTable = "CustomerCodeTable"
            Case "GARAGE", "MAINTENANCE"
                strTable = "LocationCodeTable"
            Case "JOB"
                strTable = "JobCodeTable"
            Case "OTHER"
                strTable = "TrackerOtherCodeTable"
            Case "OUTSIDE MAINTENANCE"
                strTable = "VendorCodeTable"
        End Select

        lookNewLocation.Text = Space(0)
        If strTable <> Space(0) Then
            lookNewLocation.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")
        End If

    End Sub

    ''' <summary>
    ''' Only the charges and the comments are edited here; where the unit is changes through the
    ''' Special command, which keeps the history. The move fields are open in browse mode to users
    ''' who may change tracker locations.
    ''' </summary>
    Private Sub frmTrackerMasterTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        txtUnitID.Enabled = False
        txtLocationType.Enabled = False
        txtLocationCode.Enabled = False
        txtCustomerCode.Enabled = False
        txtJobCode.Enabled = False
        txtVendorCode.Enabled = False
        txtOtherCode.Enabled = False
        dStartDate.Enabled = False
        tStartTime.Enabled = False
        numStartOdometer.Enabled = False
        numLastOdometer.Enabled = False
        numStartHourMeter.Enabled = False
        numLastHourMeter.Enabled = False
        numStartOtherMeter.Enabled = False
        numLastOtherMeter.Enabled = False
        numTotalHours.Enabled = False
        numTotalDays.Enabled = False
        numTotalWeeks.Enabled = False
        numTotalMonths.Enabled = False
        numHourlyCost.Enabled = False
        numDailyCost.Enabled = False
        numWeeklyCost.Enabled = False
        numMonthlyCost.Enabled = False
        numTotalCost.Enabled = False
        numDiscountCost.Enabled = False
        numNetCost.Enabled = False

        chkOnRent.Enabled = bEnabled
        txtComments.Enabled = bEnabled
        numHourlyRate.Enabled = bEnabled
        numDailyRate.Enabled = bEnabled
        numWeeklyRate.Enabled = bEnabled
        numMonthlyRate.Enabled = bEnabled
        numDiscountPercent.Enabled = bEnabled

        grpChangeLocation.Enabled = Not bEnabled And HasSpecialButton And Not ReadOnlyForm

        If bEnabled Then
            txtComments.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Where every unit is now.
    ''' </summary>
    Private Sub frmTrackerMasterTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        Dim rptUnitTracker As New FWReportClass.clsUnitTrackerRpts
        With rptUnitTracker
            .SystemID = SystemID
            .TypeReport = FWReportClass.clsUnitTrackerRpts.typeLocationList
            .ReportLevel = FWReportClass.clsUnitTrackerRpts.constSummaryRpt
            .Filter = "ALL LOCATIONS"
            .FirstDate = CDate("01/01/1980")
            .LastDate = Today
        End With
        Me.PrintReport(rptUnitTracker, cmdOutput)

    End Sub

    Private Sub frmTrackerMasterTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Tracker Master Table")
    End Sub

    Private Sub frmTrackerMasterTable_InitializeControls() Handles Me.InitializeControls

        Try

            Me.Text = Me.Name

            clsTable.SQLConnection = SQLConnection
            ' The class reads the company's billing rules when it is initialized.
            clsTable.SystemID = SystemID
            clsTable.InitializeClass()
            objTable = clsTable

            txtComments.CharacterCasing = CharacterCasing.Upper

            ' The location types clsTrackerMasterTable moves a unit to.
            With cboNewLocationType.Items
                .Clear()
                .Add("CUSTOMER")
                .Add("GARAGE")
                .Add("JOB")
                .Add("MAINTENANCE")
                .Add("OTHER")
                .Add("OUTSIDE MAINTENANCE")
            End With

            CreateSQLLists(clsTable)

        Catch SQLError As SqlException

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

    Private Sub frmTrackerMasterTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim clsSOT As New GarroRo.clsSecurityOtherTable
        clsSOT.SQLConnection = SQLConnection
        clsSOT.InitializeClass()

        ' Moving a unit is the Special command, offered to users with the right to change tracker
        ' locations.
        HasSpecialButton = clsSOT.CheckPermission(SecurityID, cTrackerChange)
        MainToolBar.SpecialButtonToolTip = "Move the unit to the new location."

        'Make All Tab Pages Visible So Controls Can Be Anchored Properly
        Dim objTab As TabPage

        For Each objTab In TabControl1.TabPages
            objTab.Visible = True
        Next objTab
        CreateTabPages(TabControl1)

        FormMode = eFormMode.BrowseMode

    End Sub

    Private Sub frmTrackerMasterTable_SaveRecord() Handles Me.SaveRecord

        Try

            clsTable.fldB_OnRent = chkOnRent.Checked
            clsTable.fldStrComments = txtComments.Text
            clsTable.fldSngHourlyRate = CSng(numHourlyRate.Value)
            clsTable.fldSngDailyRate = CSng(numDailyRate.Value)
            clsTable.fldSngWeeklyRate = CSng(numWeeklyRate.Value)
            clsTable.fldSngMonthlyRate = CSng(numMonthlyRate.Value)
            clsTable.fldSngDiscountPercent = CSng(numDiscountPercent.Value)

            clsTable.SaveRecord()
            FormMode = eFormMode.BrowseMode

        Catch SQLError As SqlException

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

    ''' <summary>
    ''' Moves the unit on screen: the period at its present location closes at the date, time and
    ''' meters entered (a history row, and revenue when it was on rent) and the next one starts at
    ''' the new location. A customer or a job puts the unit on rent; every other type takes it off.
    ''' </summary>
    Private Sub frmTrackerMasterTable_SpecialFunction() Handles Me.SpecialFunction

        ' A blank code would take the first code of the table, so one must be typed.
        If cboNewLocationType.Text <> Space(0) And lookNewLocation.Text <> Space(0) Then
            lookNewLocation.Validate()
        End If
        If cboNewLocationType.Text = Space(0) Or lookNewLocation.Text = Space(0) Or lookNewLocation.PrimaryKey = 0 Then
            MessageBox.Show("You must enter a valid New Location!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Exit Sub
        End If

        clsTable.fldDStopDateTime = dMoveDate.DateValue.Date.Add(tMoveTime.TimeValue.TimeOfDay)
        clsTable.fldSngStopOdometer = CSng(numMoveOdometer.Value)
        clsTable.fldsngStopHourMeter = CSng(numMoveHourMeter.Value)
        clsTable.fldSngStopOtherMeter = CSng(numMoveOtherMeter.Value)
        clsTable.fldStrNewLocationType = cboNewLocationType.Text
        clsTable.fldIntNewSelectedID = lookNewLocation.PrimaryKey

        ' The class shows its own errors and rolls the move back.
        clsTable.CreateRevenueRecord()

        ' A move that failed leaves the row as the move had changed it: put it back.
        If Not IsNothing(clsTable.DataTable.GetChanges) Then
            clsTable.UndoRecord()
        End If

        FormMode = eFormMode.BrowseMode

    End Sub

    Public Sub New()

        MyBase.New()

        ' clsTable is created before InitializeComponent so its BindRow handler is wired before
        ' any record is bound.
        clsTable = New GarroRo.clsTrackerMasterTable

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
