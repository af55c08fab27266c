''' <summary>
''' A data-entry form for PM group schedule rows that moves values between a record object and its
''' lookups, drop-down lists and numeric boxes, responding to events the base form raises.
''' InitializeControls has to run before anything else: it gives the record object its connection
''' and system ID, registers it as the form's table, and fills the drop-down lists so later binds
''' can select values. BindRow copies a row into the controls, and SaveRecord copies the controls
''' back before saving. The special button rebuilds unit PM schedules inside one transaction. Every
''' handler that catches errors shows SQL and other exceptions in a dialog instead of passing them
''' on.
''' </summary>
Public Class frmPMGroupScheduleTable

    Inherits TordaNo.frmStandard


    ''' <summary>
    ''' Declared WithEvents so that its BindRow event reaches the handler below. This one instance
    ''' is shared by every handler on the form.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsPMGroupScheduleTable
    ''' <summary>
    ''' Each lookup gets both its key and its display code, because SaveRecord reads PrimaryKey back
    ''' rather than the text.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        lookPMGroupCode.PrimaryKey = clsTable.fldIntPMGroupID
        lookPMGroupCode.Text = clsTable.fldStrPMGroupCode

        lookRepairCode.PrimaryKey = clsTable.fldIntRepairID
        lookRepairCode.Text = clsTable.fldStrRepairCode

        ' These lists use DropDownList style, so a stored string shows only if it exactly matches
        ' an item added in InitializeControls.
        cmbFrequency.Text = clsTable.fldStrFrequency
        cmbTypeSchedule.Text = clsTable.fldStrTypeSchedule
        cmbServiceLevel.Text = clsTable.fldStrServiceLevel

        numServiceDays.Text = clsTable.fldIntServiceDays.ToString
        numServiceMiles.Text = clsTable.fldIntServiceMiles.ToString
        numServiceHours.Text = clsTable.fldIntServiceHours.ToString
        ' The record object's fuel field is shown in the gallons box.
        numServiceGallons.Text = clsTable.fldIntServiceFuel.ToString
        numServiceOther.Text = clsTable.fldIntServiceOther.ToString

    End Sub

    Private Sub frmPMGroupScheduleTable_DeleteRecord() Handles Me.DeleteRecord
        Try
            
            ' SqlException is caught first because it is more specific than Exception. Either way
            ' the error is displayed and not rethrown.
            clsTable.DeleteRecord()
        Catch SQLEx As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLEx
            frmErr.ShowDialog()
        Catch ex As Exception

            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()

        End Try
    End Sub


    Private Sub frmPMGroupScheduleTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        lookPMGroupCode.Enabled = bEnabled

        lookRepairCode.Enabled = bEnabled

        cmbFrequency.Enabled = bEnabled
        cmbTypeSchedule.Enabled = bEnabled
        cmbServiceLevel.Enabled = bEnabled

        numServiceDays.Enabled = bEnabled
        numServiceMiles.Enabled = bEnabled
        numServiceHours.Enabled = bEnabled
        numServiceGallons.Enabled = bEnabled
        numServiceOther.Enabled = bEnabled

        ' Focus moves to the first field only when editing starts.
        If bEnabled Then
            lookPMGroupCode.Focus()
        End If

    End Sub

    Private Sub frmPMGroupScheduleTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        Dim clsReport As New FWReportClass.clsBasicTableRpts
        ' The form's Name identifies which table the report is for.
        clsReport.FormName = Me.Name

        PrintReport(clsReport, cmdOutput)

    End Sub

    Private Sub frmPMGroupScheduleTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        HelpProvider1.SetHelpKeyword(Me, "PM Group Schedule")

    End Sub


    Private Sub frmPMGroupScheduleTable_InitializeControls() Handles Me.InitializeControls
        Try
            ' The steps must stay in this order, because the record object needs its system ID and
            ' connection before InitializeClass runs. It also has to be initialized before
            ' CreateSQLLists uses it below.
            Me.Text = Me.Name
            clsTable.SystemID = Me.SystemID
            clsTable.SQLConnection = Me.SQLConnection
            clsTable.InitializeClass()
            Me.objTable = Me.clsTable
            ' This turns on the toolbar button that raises SpecialFunction.
            Me.HasSpecialButton = True

            lookPMGroupCode.InitializeLookup(SQLConnection, "PMGroupCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            lookRepairCode.InitializeLookup(SQLConnection, "RepairCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")

            With cmbFrequency
                .DropDownStyle = ComboBoxStyle.DropDownList
                .Items.Add("EACH")
                .Items.Add("AT")
                .Items.Add("INACTIVE")

                ' Sets the default choice shown when the lists first load.
                .Text = "EACH"
            End With

            With cmbTypeSchedule
                .DropDownStyle = ComboBoxStyle.DropDownList
                .Items.Add("FLOATING")
                .Items.Add("REGULAR")
                
                .Text = "FLOATING"
            End With

            With cmbServiceLevel
                .DropDownStyle = ComboBoxStyle.DropDownList

                ' The full item text is saved as the field value, with the level digit at the
                ' front. For example, level 3 is stored as "3 - INCLUDES ALL 4 & 5 PM'S".
                .Items.Add("0 - NO OTHER LEVELS INCLUDED")
                .Items.Add("1 - INCLUDES ALL 2 - 5 PM'S")
                .Items.Add("2 - INCLUDES ALL 3 - 5 PM'S")
                .Items.Add("3 - INCLUDES ALL 4 & 5 PM'S")
                .Items.Add("4 - INCLUDES ALL 5 PM'S")
                .Items.Add("5 - INCLUDED IN LEVEL 1-5 PM'S")

                .Text = "0 - NO OTHER LEVELS INCLUDED"
            End With

            ' The boxes are integer-typed, so the CInt conversions in SaveRecord have no fractions
            ' to round.
            numServiceDays.TypeNumber = eTypeNumber.eInteger
            numServiceMiles.TypeNumber = eTypeNumber.eInteger
            numServiceHours.TypeNumber = eTypeNumber.eInteger
            numServiceGallons.TypeNumber = eTypeNumber.eInteger
            numServiceOther.TypeNumber = eTypeNumber.eInteger
            Call Me.CreateSQLLists(Me.clsTable)

            MainToolBar.SpecialButtonToolTip = "Update Unit PM Schedules - F5"

        Catch SQLEx As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLEx
            frmErr.ShowDialog()
        Catch ex As Exception

            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()

        End Try
    End Sub

    Private Sub frmPMGroupScheduleTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form opens in browse mode, with editing off until the base form switches modes.
        Me.FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmPMGroupScheduleTable_SaveRecord() Handles Me.SaveRecord
        Try
            ' Cancel is the default button, so pressing Enter here exits without saving and leaves
            ' the form in its current mode.
            If numServiceDays.Value = 0 Then
                If MessageBox.Show("It is highly recommend that you schedule all preventive maintenance items by DAYS." & vbCrLf & _
                    "If a meter is updated in error, you will be guarenteed to see the vehicle every so many days." & vbCrLf & vbCrLf & _
                    "Click OK to save the record." & vbCrLf & _
                    "Click cancel to enter the number of days between services.", "DrabeDexVB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Cancel Then

                    Exit Sub
                End If
            End If

            clsTable.fldIntPMGroupID = lookPMGroupCode.PrimaryKey
            clsTable.fldIntRepairID = lookRepairCode.PrimaryKey

            clsTable.fldStrFrequency = cmbFrequency.Text
            clsTable.fldStrTypeSchedule = cmbTypeSchedule.Text
            clsTable.fldStrServiceLevel = cmbServiceLevel.Text

            ' If a value is outside the Int32 range, CInt throws OverflowException, which the
            ' general handler below displays.
            clsTable.fldIntServiceDays = CInt(numServiceDays.Value)
            clsTable.fldIntServiceMiles = CInt(numServiceMiles.Value)
            clsTable.fldIntServiceHours = CInt(numServiceHours.Value)
            clsTable.fldIntServiceFuel = CInt(numServiceGallons.Value)
            clsTable.fldIntServiceOther = CInt(numServiceOther.Value)

            clsTable.SaveRecord()
            ' The form returns to browse mode only after the save succeeds. On an exception it
            ' stays in the current mode with the entered values kept.
            Me.FormMode = eFormMode.BrowseMode

        Catch SQLEx As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLEx
            frmErr.ShowDialog()
        Catch ex As Exception

            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()

        End Try
    End Sub
    Private Sub frmPMGroupScheduleTable_SpecialFunction() Handles Me.SpecialFunction
        Dim cnTransaction As SqlClient.SqlTransaction = Nothing

        If MessageBox.Show("Do you want to update the Unit PM Schedule Table?", "DrabeDexVB.Net", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.OK Then

            Try
                ' Giving the transaction to the record object lets its commands run inside it, so
                ' every unit schedule change commits or rolls back together.
                cnTransaction = Me.SQLConnection.BeginTransaction
                clsTable.Transaction = cnTransaction

                clsTable.CreateUnitPMSchedules()

                Me.FormMode = eFormMode.BrowseMode

                cnTransaction.Commit()
                ' Once the commit is done, clearing the variable means the rollback checks below
                ' see no open transaction.
                cnTransaction = Nothing

            Catch SQLEx As SqlClient.SqlException
                ' If BeginTransaction itself threw, the variable is still Nothing, so no rollback
                ' is attempted.
                If cnTransaction IsNot Nothing Then cnTransaction.Rollback()
                Dim frmErr As New FWShared.frmDisplayError
                frmErr.SQLError = SQLEx
                frmErr.ShowDialog()
            Catch ex As Exception
                If cnTransaction IsNot Nothing Then cnTransaction.Rollback()
                Dim frmErr As New FWShared.frmDisplayError
                frmErr.SystemError = ex
                frmErr.ShowDialog()

            End Try
        End If
    End Sub

End Class
