' Edits one unit's preventive-maintenance schedule row on top of frmStandard, which raises the
' InitializeControls, EnableFields, SaveRecord, DeleteRecord and GenerateReport events handled
' here. InitializeControls connects the clsTable data object, fills the drop-downs and sets up the
' numeric controls. When clsTable raises BindRow, its fields are copied into the controls, and
' SaveRecord copies them back before saving through objTable. The "next" service values are never
' stored or edited here: the Validated handlers and BindRow rerun CalculateNextService, which
' derives them from the interval and last-service controls.
Imports System.Windows.Forms
Imports GarroRo.clsUnitPMScheduleTable
Imports FWControls
Imports FWShared.Utils
Imports System.Data.SqlClient
Imports FWReportClass
Partial Public Class frmUnitPMScheduleTable
    Inherits frmStandard

    ''' <summary>
    ''' InitializeComponent must run after the base constructor so the designer controls exist
    ''' before any Handles clause or initialization code touches them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

#Region "  Class Level Declarations"
    ''' <summary>
    ''' Declared WithEvents so clsTable_BindRow can handle its BindRow event; the same instance is
    ''' assigned to objTable during initialization, so base-class saves act on this object.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsUnitPMScheduleTable

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Each next value is the interval plus the last value when the interval is above zero,
    ''' otherwise 0, so a zero interval means that measure is not scheduled. For example, service
    ''' miles 3000 with last miles 45000 gives next miles 48000.
    ''' </summary>
    Private Sub CalculateNextService()

        If numServiceMiles.Value > 0 Then
            numNextMiles.Text = CStr(numServiceMiles.Value + numLastMiles.Value)
        Else : numNextMiles.Text = CStr(0)
        End If

        If numServiceHours.Value > 0 Then
            numNextHours.Text = CStr(numServiceHours.Value + numLastHours.Value)
        Else : numNextHours.Text = CStr(0)
        End If

        'For some reason, checking first if numservicedays is > 0 then
        'calculating the nextdate using Cint(.value) wasn't working
        'when 0 was not in the numservicedays box.  So I just put an
        'else in it to make it put nothing in the nextdate box.

        If CInt(numServiceDays.Value) > 0 Then
            ' The date is the last service date plus the interval in days, e.g. 90 days after the
            ' last date, shown in the current culture's short date format; with no day interval
            ' the box is left blank rather than 0.
            dNextDate.Text = DateAdd(DateInterval.Day, CInt(numServiceDays.Value), dLastDate.DateValue).ToShortDateString
        Else : dNextDate.Text = Space(0)
        End If

        If numServiceGallons.Value > 0 Then
            numNextGallons.Text = CStr(numServiceGallons.Value + numLastGallons.Value)
        Else : numNextGallons.Text = CStr(0)
        End If

        If numServiceOther.Value > 0 Then
            numNextOther.Text = CStr(numServiceOther.Value + numLastOther.Value)
        Else : numNextOther.Text = CStr(0)
        End If

    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Every Validated handler recalculates, so the next values follow each edit once focus leaves
    ''' the control and its validation has passed.
    ''' </summary>
    Private Sub numServiceMiles_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numServiceMiles.Validated
        CalculateNextService()
    End Sub

    Private Sub numServiceHours_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numServiceHours.Validated
        CalculateNextService()
    End Sub

    Private Sub numServiceDays_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numServiceDays.Validated
        CalculateNextService()
    End Sub

    Private Sub numServiceGallons_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numServiceGallons.Validated
        CalculateNextService()
    End Sub

    Private Sub numServiceOther_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numServiceOther.Validated
        CalculateNextService()
    End Sub

    Private Sub numLastMiles_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastMiles.Validated
        CalculateNextService()
    End Sub

    Private Sub numLastHours_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastHours.Validated
        CalculateNextService()
    End Sub

    Private Sub dLastDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dLastDate.Validated
        CalculateNextService()
    End Sub

    Private Sub numLastGallons_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastGallons.Validated
        CalculateNextService()
    End Sub

    Private Sub numLastOther_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLastOther.Validated
        CalculateNextService()
    End Sub

    ''' <summary>
    ''' Whatever numNextHours holds is overwritten by the recalculation, since it is derived from
    ''' the hours interval and last hours.
    ''' </summary>
    Private Sub numNextHours_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numNextHours.Validated
        CalculateNextService()
    End Sub

    ''' <summary>
    ''' Runs when clsTable has a current record to show; each lookup gets both its key (PrimaryKey,
    ''' read back on save) and its display code (Text).
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        ' Set the primary key to the UnitID record.
        lookUnitID.PrimaryKey = clsTable.fldIntUnitID
        lookUnitID.Text = clsTable.fldStrUnitCode
        chkActiveUnit.Checked = clsTable.fldB_Active
        lookRepairCode.PrimaryKey = clsTable.fldIntRepairID
        lookRepairCode.Text = clsTable.fldStrRepairCode
        txtStatusCode.Text = clsTable.fldStrUnitStatusCode
        chkActivePMs.Checked = clsTable.fldBActivePMs
        cmbFrequency.Text = clsTable.fldStrFrequency
        cmbTypeSchedule.Text = clsTable.fldStrTypeSchedule
        cmbServiceLevel.Text = clsTable.fldStrServiceLevel
        numServiceMiles.Text = clsTable.fldIntServiceMiles.ToString
        numServiceHours.Text = clsTable.fldIntServiceHours.ToString
        numServiceDays.Text = clsTable.fldIntServiceDays.ToString
        numServiceGallons.Text = clsTable.fldIntServiceGallons.ToString
        numServiceOther.Text = clsTable.fldIntServiceOther.ToString
        numLastMiles.Text = clsTable.fldIntLastMiles.ToString
        numLastHours.Text = clsTable.fldIntLastHours.ToString
        ' The last date is loaded through Text, while CalculateNextService and SaveRecord read it
        ' back through DateValue.
        dLastDate.Text = clsTable.fldDateLastDate.ToString
        numLastGallons.Text = clsTable.fldIntLastGallons.ToString
        numLastOther.Text = clsTable.fldIntLastOther.ToString
        ' Must follow all the service and last assignments, because the next values are not loaded
        ' from clsTable and are computed only from these controls.
        CalculateNextService()

    End Sub

    ''' <summary>
    ''' Errors from the delete are shown in an error dialog instead of propagating to the base form;
    ''' SqlException is caught first because the general Exception clause would otherwise take it.
    ''' </summary>
    Private Sub frmUnitPMScheduleTable_DeleteRecord() Handles MyBase.DeleteRecord

        Try
            '
            ' Call clsTable to delete the selected record.
            '
            clsTable.DeleteRecord()

        Catch eSQL As SqlException
            '
            ' Display SQL Server errors.
            '
            Dim frmE As New FWShared.frmDisplayError
            frmE.SQLError = eSQL
            frmE.ShowDialog()

        Catch eApp As Exception
            '
            ' Display all other errors.
            '
            Dim frmE As New FWShared.frmDisplayError
            frmE.SystemError = eApp
            frmE.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' The unit lookup is editable only in AddMode, whatever bEnabled is, so an existing schedule
    ''' cannot be moved to another unit. Unit status fields and next values stay disabled in every
    ''' mode because they come from the unit record or from CalculateNextService.
    ''' </summary>
    Private Sub frmUnitPMScheduleTable_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields

        If FormMode = eFormMode.AddMode Then
            lookUnitID.Enabled = True
        Else : lookUnitID.Enabled = False
        End If
        chkActiveUnit.Enabled = False
        lookRepairCode.Enabled = bEnabled
        txtStatusCode.Enabled = False
        chkActivePMs.Enabled = False
        cmbFrequency.Enabled = bEnabled
        cmbTypeSchedule.Enabled = bEnabled
        cmbServiceLevel.Enabled = bEnabled
        numServiceMiles.Enabled = bEnabled
        numServiceHours.Enabled = bEnabled
        numServiceDays.Enabled = bEnabled
        numServiceGallons.Enabled = bEnabled
        numServiceOther.Enabled = bEnabled
        numLastMiles.Enabled = bEnabled
        numLastHours.Enabled = bEnabled
        dLastDate.Enabled = bEnabled
        numLastGallons.Enabled = bEnabled
        numLastOther.Enabled = bEnabled
        numNextMiles.Enabled = False
        numNextHours.Enabled = False
        dNextDate.Enabled = False
        numNextGallons.Enabled = False
        numNextOther.Enabled = False


        ' Focus goes to the first editable field: the unit lookup when adding, otherwise the
        ' repair code.
        If bEnabled Then
            If FormMode = eFormMode.AddMode Then
                lookUnitID.Focus()
            Else : lookRepairCode.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The report is always a summary sorted by unit; cmdOutput is passed unchanged to PrintReport,
    ''' which chooses the output.
    ''' </summary>
    Private Sub frmUnitPMScheduleTable_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport

        Dim rptUnitPMSchdRpts As New FWReportClass.clsUnitPMScheduleRpts

        '
        ' Set the properties.
        '
        rptUnitPMSchdRpts.SystemID = SystemID
        rptUnitPMSchdRpts.SortOrder = "BY UNIT ID"
        rptUnitPMSchdRpts.ReportLevel = "SUMMARY REPORT"

        '
        ' Print the report.
        '
        PrintReport(rptUnitPMSchdRpts, cmdOutput)

    End Sub

    Private Sub frmUnitPMScheduleTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Points the form's help at the keyword for this table.
        HelpProvider1.SetHelpKeyword(Me, "Unit PM Schedule Table")

    End Sub

    ''' <summary>
    ''' Order matters: clsTable needs the connection before InitializeClass, and objTable must point
    ''' at clsTable before the base form saves through it. Any failure here is reported in a dialog
    ''' and the remaining setup steps are skipped.
    ''' </summary>
    Private Sub frmUnitPMScheduleTable_InitializeControls() Handles MyBase.InitializeControls

        ' Reused as the loop variable for all three drop-down fills.
        Dim strP As String = Space(0)

        Try
            '
            ' Assign connection string and initialize delete stored procedure.
            '
            Me.Text = Me.Name
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            lookUnitID.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")

            lookRepairCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")

            ' DropDownList restricts the user to values from clsTable's collection; setting
            ' SelectedIndex to 0 throws if that collection is empty, which lands in the general
            ' Exception handler.
            cmbFrequency.DropDownStyle = ComboBoxStyle.DropDownList
            For Each strP In clsTable.colFrequency
                cmbFrequency.Items.Add(strP)
            Next
            cmbFrequency.SelectedIndex = 0
            '
            cmbTypeSchedule.DropDownStyle = ComboBoxStyle.DropDownList
            For Each strP In clsTable.colTypeSchedule
                cmbTypeSchedule.Items.Add(strP)
            Next
            cmbTypeSchedule.SelectedIndex = 0
            '
            cmbServiceLevel.DropDownStyle = ComboBoxStyle.DropDownList
            For Each strP In clsTable.colServiceLevel
                cmbServiceLevel.Items.Add(strP)
            Next
            cmbServiceLevel.SelectedIndex = 0
            '
            ' Initialize all the numbers.
            '
            numServiceMiles.TypeNumber = eTypeNumber.eInteger
            numServiceMiles.Decimals = 0
            numServiceHours.TypeNumber = eTypeNumber.eInteger
            numServiceHours.Decimals = 0
            numServiceDays.TypeNumber = eTypeNumber.eInteger
            numServiceDays.Decimals = 0
            numServiceGallons.TypeNumber = eTypeNumber.eInteger
            numServiceGallons.Decimals = 0
            numServiceOther.TypeNumber = eTypeNumber.eInteger
            numServiceOther.Decimals = 0

            numLastMiles.TypeNumber = eTypeNumber.eInteger
            numLastMiles.Decimals = 0
            numLastHours.TypeNumber = eTypeNumber.eInteger
            numLastHours.Decimals = 0
            numLastGallons.TypeNumber = eTypeNumber.eInteger
            numLastGallons.Decimals = 0
            numLastOther.TypeNumber = eTypeNumber.eInteger
            numLastOther.Decimals = 0

            numNextMiles.TypeNumber = eTypeNumber.eInteger
            numNextMiles.Decimals = 0
            numNextHours.TypeNumber = eTypeNumber.eInteger
            numNextHours.Decimals = 0
            numNextGallons.TypeNumber = eTypeNumber.eInteger
            numNextGallons.Decimals = 0
            numNextOther.TypeNumber = eTypeNumber.eInteger
            numNextOther.Decimals = 0

            ' Call code to fill the sql data lists.
            CreateSQLLists(clsTable)

        Catch eSQL As SqlException
            '
            ' Display SQL Server errors.
            '
            Dim frmE As New FWShared.frmDisplayError
            frmE.SQLError = eSQL
            frmE.ShowDialog()

        Catch eApp As Exception
            '
            ' Display all other errors.
            '
            Dim frmE As New FWShared.frmDisplayError
            frmE.SystemError = eApp
            frmE.ShowDialog()

        End Try


    End Sub

    ''' <summary>
    ''' The form opens in browse mode, so fields start disabled until the user chooses to add or
    ''' edit.
    ''' </summary>
    Private Sub frmUnitPMScheduleTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set form mode to view.
        FormMode = eFormMode.BrowseMode

    End Sub

    ''' <summary>
    ''' With no day interval the user is warned first; Cancel is the default button, and choosing it
    ''' leaves the subroutine with nothing written and the form mode unchanged.
    ''' </summary>
    Private Sub frmUnitPMScheduleTable_SaveRecord() Handles MyBase.SaveRecord

        Try

            If numServiceDays.Value = 0 Then

                If MessageBox.Show("It is highly recommend that you schedule all preventive maintenance items by DAYS." & vbCrLf & _
                    "If a meter is updated in error, you will be guarenteed to see the vehicle every so many days." & vbCrLf & vbCrLf & _
                    "Click OK to save the record." & vbCrLf & _
                    "Click cancel to enter the number of days between services.", "DrabeDexVB.Net", _
                     MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, _
                     MessageBoxOptions.DefaultDesktopOnly) = DialogResult.Cancel Then Exit Sub

            End If

            ' Copies the controls back into clsTable; the unit and repair IDs come from the
            ' lookups' PrimaryKey, not from their displayed codes.
            clsTable.fldIntUnitID = lookUnitID.PrimaryKey
            clsTable.fldIntRepairID = lookRepairCode.PrimaryKey
            clsTable.fldStrFrequency = cmbFrequency.Text
            clsTable.fldStrTypeSchedule = cmbTypeSchedule.Text
            clsTable.fldStrServiceLevel = cmbServiceLevel.Text
            clsTable.fldIntServiceMiles = CInt(numServiceMiles.Value)
            clsTable.fldIntServiceHours = CInt(numServiceHours.Value)
            clsTable.fldIntServiceDays = CInt(numServiceDays.Value)
            clsTable.fldIntServiceGallons = CInt(numServiceGallons.Value)
            clsTable.fldIntServiceOther = CInt(numServiceOther.Value)

            clsTable.fldIntLastMiles = CInt(numLastMiles.Value)
            clsTable.fldIntLastHours = CInt(numLastHours.Value)
            clsTable.fldDateLastDate = dLastDate.DateValue
            clsTable.fldIntLastGallons = CInt(numLastGallons.Value)
            clsTable.fldIntLastOther = CInt(numLastOther.Value)

            ' Call clsTable to update database.
            objTable.SaveRecord()
            ' Browse mode is set only after a successful save; if the save throws, the form stays
            ' in its edit mode so the user can correct the entry and retry.
            FormMode = eFormMode.BrowseMode

        Catch eSQL As SqlException

            ' Display SQL Server errors.
            Dim frmE As New FWShared.frmDisplayError
            frmE.SQLError = eSQL
            frmE.ShowDialog()

        Catch eApp As Exception

            ' Display all other errors.
            Dim frmE As New FWShared.frmDisplayError
            frmE.SystemError = eApp
            frmE.ShowDialog()

        End Try

    End Sub

#End Region

End Class
