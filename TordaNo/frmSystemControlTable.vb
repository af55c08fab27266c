Imports System.Data.SqlClient
Imports FWShared


''' <summary>
''' The company's settings: the one SystemControlTable row of the signed-on company, bound through
''' clsSystemControlTable. Sign-on, the start-up checks, the unit tracker, sales tax, fluid tickets,
''' due PMs, unit pictures and the unit master's user fields read what is saved here. The form is
''' named "System Control Table", so frmStandard and the toolbar offer browse and edit only.
''' </summary>
Public Class frmSystemControlTable
    Inherits TordaNo.frmStandard

    ''' <summary>
    ''' The form's only data class; it is declared WithEvents so clsTable_BindRow runs each time a
    ''' row is bound, and InitializeControls hands it to frmStandard as objTable so the toolbar's
    ''' browse, edit and save act on it.
    ''' </summary>
    Private WithEvents clsTable As GarroRo.clsSystemControlTable

    ''' <summary>
    ''' Focus goes to the first field of whichever tab page is showing.
    ''' </summary>
    Private Sub tabSystemControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSystemControl.Click
        ' In browse mode focus goes to the toolbar's criteria box rather than to any field.
        ' Otherwise the ElseIf chain gives focus to the first field of the first of the three
        ' pages that reports itself visible, checked in this order, and a page not listed leaves
        ' focus where it was.
        If FormMode = eFormMode.BrowseMode Then
            MainToolBar.FocusCriteria()
        ElseIf tabCompany.Visible Then
            txtSystemCode.Focus()
        ElseIf tabUserFields.Visible Then
            txtUserName1.Focus()
        ElseIf tabRONote.Visible Then
            txtDefaultRONote.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies every column of the current row into its control and is the only path from the class
    ''' to the screen. A column added here also needs a line in EnableFields and in SaveRecord,
    ''' which reads the same controls back in the same grouping.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        txtSystemCode.Text = clsTable.fldStrSystemCode
        txtCompanyName.Text = clsTable.fldStrCompanyName
        txtAddress1.Text = clsTable.fldStrAddress1
        txtAddress2.Text = clsTable.fldStrAddress2
        txtAddress3.Text = clsTable.fldStrAddress3
        txtPhoneNumber.Text = clsTable.fldStrPhoneNumber
        txtFaxNumber.Text = clsTable.fldStrFaxNumber
        ' The combo's Text is set directly, so a stored code that is not one of the two list items
        ' added in InitializeControls is still shown as typed.
        cboCountryCode.Text = clsTable.fldStrCountryCode
        txtPictureFilePath.Text = clsTable.fldPictureFilePath
        cboDefaultPartLabel.Text = clsTable.fldDefaultPartLabel
        ' Shown only: SaveRecord never copies this control back, so the stored version keeps
        ' whatever value it already had.
        txtDBVersion.Text = clsTable.fldStrDbVersion

        chkCheckPMs.Checked = clsTable.fldB_CheckPMs
        chkCheckRecurringCharges.Checked = clsTable.fldB_CheckRecurringCharges
        ' Dates and times are written as short text in the current culture's format, while
        ' SaveRecord reads them back through DateValue and TimeValue, not through Text.
        dLastRecurringCharges.Text = clsTable.fldDateLastRecurringCharges.ToShortDateString
        ' The day, buffer and rate counts go into the controls as text, and SaveRecord reads them
        ' back through Value.
        numBackupDays.Text = clsTable.fldIntDaysBackup.ToString
        dLastBackup.Text = clsTable.fldDateLastBackup.ToShortDateString
        numCompactDays.Text = clsTable.fldIntDaysCompact.ToString
        dLastCompact.Text = clsTable.fldDateLastCompact.ToShortDateString
        numBufferDays.Text = clsTable.fldIntBufferDays.ToString
        numBufferMiles.Text = clsTable.fldIntBufferMiles.ToString
        numBufferHours.Text = clsTable.fldIntBufferHours.ToString
        numBufferGallons.Text = clsTable.fldIntBufferGallons.ToString
        numBufferOther.Text = clsTable.fldIntBufferOther.ToString

        chkTaxInventory.Checked = clsTable.fldB_TaxOnInventory
        chkTaxNonStock.Checked = clsTable.fldB_TaxNonStock
        chkUseUnitTaxRate.Checked = clsTable.fldB_UseUnitTaxRate
        chkFuelOutsidePurchase.Checked = clsTable.fldB_OutsidePurchaseFuel
        chkFuelCostPerUnit.Checked = clsTable.fldB_CostPerUnitFuel
        numFuelMaxMiles.Text = clsTable.fldIntMaxMiles.ToString
        numFuelMaxHours.Text = clsTable.fldIntMaxHours.ToString
        numFuelMaxOther.Text = clsTable.fldIntMaxOther.ToString

        chkBillOnSaturday.Checked = clsTable.fldB_BillOnSaturday
        chkBillOnSunday.Checked = clsTable.fldB_BillOnSunday
        tTrackerStart.Text = clsTable.fldTimeTrackerStart.ToShortTimeString
        tTrackerStop.Text = clsTable.fldTimeTrackerStop.ToShortTimeString
        numHoursDailyRate.Text = clsTable.fldIntHoursDailyRate.ToString
        numDaysWeeklyRate.Text = clsTable.fldIntDaysWeeklyRate.ToString
        numWeeksMonthlyRate.Text = clsTable.fldIntWeeksMonthlyRate.ToString

        txtUserName1.Text = clsTable.fldUserName1
        txtUserName2.Text = clsTable.fldUserName2
        txtUserName3.Text = clsTable.fldUserName3
        txtUserName4.Text = clsTable.fldUserName4
        txtUserName5.Text = clsTable.fldUserName5
        txtUserName6.Text = clsTable.fldUserName6
        txtUserName7.Text = clsTable.fldUserName7
        txtUserName8.Text = clsTable.fldUserName8
        txtUserName9.Text = clsTable.fldUserName9

        txtDefaultRONote.Text = clsTable.fldStrDefaultRONote

    End Sub

    ''' <summary>
    ''' Raised by frmStandard with one flag for every editable control, so all the fields lock or
    ''' unlock together when the mode changes.
    ''' </summary>
    Private Sub frmSystemControlTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        txtSystemCode.Enabled = bEnabled
        txtCompanyName.Enabled = bEnabled
        txtAddress1.Enabled = bEnabled
        txtAddress2.Enabled = bEnabled
        txtAddress3.Enabled = bEnabled
        txtPhoneNumber.Enabled = bEnabled
        txtFaxNumber.Enabled = bEnabled
        cboCountryCode.Enabled = bEnabled
        txtPictureFilePath.Enabled = bEnabled
        cboDefaultPartLabel.Enabled = bEnabled
        ' The database version is written by the program's updates, never typed.
        txtDBVersion.Enabled = False

        chkCheckPMs.Enabled = bEnabled
        chkCheckRecurringCharges.Enabled = bEnabled
        dLastRecurringCharges.Enabled = bEnabled
        numBackupDays.Enabled = bEnabled
        dLastBackup.Enabled = bEnabled
        numCompactDays.Enabled = bEnabled
        dLastCompact.Enabled = bEnabled
        numBufferDays.Enabled = bEnabled
        numBufferMiles.Enabled = bEnabled
        numBufferHours.Enabled = bEnabled
        numBufferGallons.Enabled = bEnabled
        numBufferOther.Enabled = bEnabled

        chkTaxInventory.Enabled = bEnabled
        chkTaxNonStock.Enabled = bEnabled
        chkUseUnitTaxRate.Enabled = bEnabled
        chkFuelOutsidePurchase.Enabled = bEnabled
        chkFuelCostPerUnit.Enabled = bEnabled
        numFuelMaxMiles.Enabled = bEnabled
        numFuelMaxHours.Enabled = bEnabled
        numFuelMaxOther.Enabled = bEnabled

        chkBillOnSaturday.Enabled = bEnabled
        chkBillOnSunday.Enabled = bEnabled
        tTrackerStart.Enabled = bEnabled
        tTrackerStop.Enabled = bEnabled
        numHoursDailyRate.Enabled = bEnabled
        numDaysWeeklyRate.Enabled = bEnabled
        numWeeksMonthlyRate.Enabled = bEnabled

        txtUserName1.Enabled = bEnabled
        txtUserName2.Enabled = bEnabled
        txtUserName3.Enabled = bEnabled
        txtUserName4.Enabled = bEnabled
        txtUserName5.Enabled = bEnabled
        txtUserName6.Enabled = bEnabled
        txtUserName7.Enabled = bEnabled
        txtUserName8.Enabled = bEnabled
        txtUserName9.Enabled = bEnabled

        txtDefaultRONote.Enabled = bEnabled

        ' Focus goes to the first field of the Company page only when editing starts; when the
        ' fields are locked, focus is left alone.
        If bEnabled Then
            txtSystemCode.Focus()
        End If

    End Sub

    Private Sub frmSystemControlTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        ' The report class receives only SystemID, so the printed settings are those stored for
        ' the signed-on company, not any unsaved edits on screen.
        Dim rptSystemControl As New FWReportClass.clsSystemControlRpts
        rptSystemControl.SystemID = SystemID
        Me.PrintReport(rptSystemControl, cmdOutput)

    End Sub

    Private Sub frmSystemControlTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "System Control Table")
    End Sub

    ''' <summary>
    ''' Order matters: the class needs its connection and SystemID before InitializeClass, and
    ''' CreateSQLLists runs last, on the initialized class. A failure stops at that step, shows the
    ''' error and leaves the later steps undone.
    ''' </summary>
    Private Sub frmSystemControlTable_InitializeControls() Handles Me.InitializeControls

        Try

            Me.Text = Me.Name

            clsTable.SQLConnection = SQLConnection
            clsTable.SystemID = SystemID
            clsTable.InitializeClass()
            objTable = clsTable

            ' Each list is cleared before it is filled, so running this again does not duplicate
            ' entries; the only choices offered are the two codes defined on
            ' clsSystemControlTable.
            With cboCountryCode.Items
                .Clear()
                .Add(GarroRo.clsSystemControlTable.cUSA)
                .Add(GarroRo.clsSystemControlTable.cAustrailia)
            End With
            ' The part label list holds just the two label types that clsSystemControlTable
            ' defines.
            With cboDefaultPartLabel.Items
                .Clear()
                .Add(GarroRo.clsSystemControlTable.typeAvery4011)
                .Add(GarroRo.clsSystemControlTable.typeAvery5163)
            End With

            ' The default RO note is always stored in capitals because the box converts each
            ' character as it is typed.
            txtDefaultRONote.CharacterCasing = CharacterCasing.Upper
            ' The array literal lets the nine user-field boxes share one setting, and a tenth box
            ' would need to be added to it.
            For Each txtUser As FWControls.FWTextBox In New FWControls.FWTextBox() {txtUserName1, txtUserName2, _
                    txtUserName3, txtUserName4, txtUserName5, txtUserName6, txtUserName7, txtUserName8, txtUserName9}
                ' The user field captions appear on the unit master screen as typed.
                txtUser.CharacterCasing = CharacterCasing.Normal
            Next

            CreateSQLLists(clsTable)

        Catch SQLError As SqlException

            ' The error is shown in a dialog and the form still opens, with whatever set-up
            ' finished before the failure.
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
    ''' The company has one row, so it is loaded here: the toolbar's search is never enabled on this
    ''' form.
    ''' </summary>
    Private Sub frmSystemControlTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Make All Tab Pages Visible So Controls Can Be Anchored Properly
        Dim objTab As TabPage

        For Each objTab In tabSystemControl.TabPages
            objTab.Visible = True
        Next objTab
        ' Runs after every page has been made visible, so it works on pages whose controls are
        ' already anchored.
        CreateTabPages(tabSystemControl)

        Try
            ' Loads the company's single row in browse mode, which binds it through
            ' clsTable_BindRow. Only a SqlException is caught here; any other exception leaves
            ' Load unhandled.
            clsTable.LoadRecordSet(eLookType.eBrowse)
        Catch SQLError As SqlException
            Dim DisplayErrorForm As New frmDisplayError
            DisplayErrorForm.SQLError = SQLError
            DisplayErrorForm.ShowDialog()
        End Try

        ' Browse mode is set even when the load failed, so the form then shows empty fields
        ' instead of closing.
        FormMode = eFormMode.BrowseMode

    End Sub

    ''' <summary>
    ''' Copies every control back into the class before the one SaveRecord call, so a failure
    ''' anywhere leaves the database row unchanged.
    ''' </summary>
    Private Sub frmSystemControlTable_SaveRecord() Handles Me.SaveRecord

        Try

            clsTable.fldStrSystemCode = txtSystemCode.Text
            clsTable.fldStrCompanyName = txtCompanyName.Text
            clsTable.fldStrAddress1 = txtAddress1.Text
            clsTable.fldStrAddress2 = txtAddress2.Text
            clsTable.fldStrAddress3 = txtAddress3.Text
            clsTable.fldStrPhoneNumber = txtPhoneNumber.Text
            clsTable.fldStrFaxNumber = txtFaxNumber.Text
            ' The combo's free text is saved as typed, so a code outside the two list items can
            ' also be stored.
            clsTable.fldStrCountryCode = cboCountryCode.Text
            clsTable.fldPictureFilePath = txtPictureFilePath.Text
            clsTable.fldDefaultPartLabel = cboDefaultPartLabel.Text

            clsTable.fldB_CheckPMs = chkCheckPMs.Checked
            clsTable.fldB_CheckRecurringCharges = chkCheckRecurringCharges.Checked
            ' DateValue gives the control's date itself, so the short text shown by BindRow is not
            ' parsed back.
            clsTable.fldDateLastRecurringCharges = dLastRecurringCharges.DateValue
            ' CInt rounds a fractional value to the nearest whole number, with halves going to the
            ' even number, so 2.5 is stored as 2 and 3.5 as 4.
            clsTable.fldIntDaysBackup = CInt(numBackupDays.Value)
            clsTable.fldDateLastBackup = dLastBackup.DateValue
            clsTable.fldIntDaysCompact = CInt(numCompactDays.Value)
            clsTable.fldDateLastCompact = dLastCompact.DateValue
            clsTable.fldIntBufferDays = CInt(numBufferDays.Value)
            clsTable.fldIntBufferMiles = CInt(numBufferMiles.Value)
            clsTable.fldIntBufferHours = CInt(numBufferHours.Value)
            clsTable.fldIntBufferGallons = CInt(numBufferGallons.Value)
            clsTable.fldIntBufferOther = CInt(numBufferOther.Value)

            clsTable.fldB_TaxOnInventory = chkTaxInventory.Checked
            clsTable.fldB_TaxNonStock = chkTaxNonStock.Checked
            clsTable.fldB_UseUnitTaxRate = chkUseUnitTaxRate.Checked
            clsTable.fldB_OutsidePurchaseFuel = chkFuelOutsidePurchase.Checked
            clsTable.fldB_CostPerUnitFuel = chkFuelCostPerUnit.Checked
            clsTable.fldIntMaxMiles = CInt(numFuelMaxMiles.Value)
            clsTable.fldIntMaxHours = CInt(numFuelMaxHours.Value)
            clsTable.fldIntMaxOther = CInt(numFuelMaxOther.Value)

            clsTable.fldB_BillOnSaturday = chkBillOnSaturday.Checked
            clsTable.fldB_BillOnSunday = chkBillOnSunday.Checked
            ' TimeValue gives the tracker start and stop times that BindRow displayed with
            ' ToShortTimeString.
            clsTable.fldTimeTrackerStart = tTrackerStart.TimeValue
            clsTable.fldTimeTrackerStop = tTrackerStop.TimeValue
            clsTable.fldIntHoursDailyRate = CInt(numHoursDailyRate.Value)
            clsTable.fldIntDaysWeeklyRate = CInt(numDaysWeeklyRate.Value)
            clsTable.fldIntWeeksMonthlyRate = CInt(numWeeksMonthlyRate.Value)

            ' The nine captions keep the case they were typed in, because InitializeControls set
            ' those boxes to Normal casing.
            clsTable.fldUserName1 = txtUserName1.Text
            clsTable.fldUserName2 = txtUserName2.Text
            clsTable.fldUserName3 = txtUserName3.Text
            clsTable.fldUserName4 = txtUserName4.Text
            clsTable.fldUserName5 = txtUserName5.Text
            clsTable.fldUserName6 = txtUserName6.Text
            clsTable.fldUserName7 = txtUserName7.Text
            clsTable.fldUserName8 = txtUserName8.Text
            clsTable.fldUserName9 = txtUserName9.Text

            clsTable.fldStrDefaultRONote = txtDefaultRONote.Text

            ' Writes the row through clsTable; if this throws, the Catch blocks below skip the
            ' mode change and show the error instead.
            clsTable.SaveRecord()
            ' Browse mode comes back only after the save succeeds; on an error the form stays in
            ' edit mode with the user's input kept.
            FormMode = eFormMode.BrowseMode

        Catch SQLError As SqlException

            ' The SQL error goes to frmDisplayError as SQLError, and any other exception as
            ' SystemError, so the dialog can show each kind in its own way.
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
    ''' Creates the data class that the form binds to and saves through; InitializeComponent follows
    ''' to build the controls.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        ' clsTable is created before InitializeComponent so its BindRow handler is wired before
        ' any record is bound.
        clsTable = New GarroRo.clsSystemControlTable

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
