' Edits rows of a unit tickler table by pairing this form with a GarroRo.clsUnitTicklerTable
' instance. InitializeControls connects and initializes that instance and hands it to the base
' form as objTable. The BindRow event then copies the current row's fields into the controls, and
' SaveRecord copies the control values back before saving through objTable. Each database action
' reports failures through FWShared.frmDisplayError: SQL errors go through SQLError and all other
' errors through SystemError.
Option Strict Off
Option Explicit On

Partial Public Class frmUnitTicklerTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' WithEvents is what lets clsTable_BindRow receive the class's BindRow event. Without it the
    ''' controls would never be filled.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsUnitTicklerTable

    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        Me.lookUnitID.PrimaryKey = clsTable.fldIntUnitID
        Me.lookUnitID.Text = clsTable.fldStrUnitCode
        ' The active flag is only displayed here. EnableFields always disables the checkbox, and
        ' SaveRecord does not write it back.
        Me.chkActiveUnit.Checked = clsTable.fldB_Active
        Me.lookRepairCode.PrimaryKey = clsTable.fldIntRepairID
        Me.lookRepairCode.Text = clsTable.fldStrRepairCode
        ' Dates are shown as short date strings, and SaveRecord reads them back through DateValue.
        Me.dEnteredDate.Text = clsTable.fldDEnteredDate.ToShortDateString
        Me.dScheduledDate.Text = clsTable.fldDScheduledDate.ToShortDateString
        Me.numOdometer.Text = clsTable.fldIntOdometer.ToString
        Me.numHourMeter.Text = clsTable.fldIntHourMeter.ToString
        Me.numOtherMeter.Text = clsTable.fldIntOtherMeter.ToString
        Me.txtNotes.Text = clsTable.fldStrNotes
    End Sub

    Private Sub frmUnitTicklerTable_DeleteRecord() Handles Me.DeleteRecord
        Try
            clsTable.DeleteRecord()

        Catch oExcept As SqlClient.SqlException
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SQLError = oExcept
            frmERR.ShowDialog()

        Catch oExcept As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = oExcept
            frmERR.ShowDialog()
        End Try
    End Sub

    Private Sub frmUnitTicklerTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        ' The unit can be picked only when adding a record, whatever bEnabled is, so an existing
        ' tickler's unit cannot be changed.
        If FormMode = eFormMode.AddMode Then
            Me.lookUnitID.Enabled = True
        Else
            Me.lookUnitID.Enabled = False
        End If

        Me.chkActiveUnit.Enabled = False

        Me.lookRepairCode.Enabled = bEnabled
        Me.dEnteredDate.Enabled = bEnabled
        Me.dScheduledDate.Enabled = bEnabled
        Me.numOdometer.Enabled = bEnabled
        Me.numHourMeter.Enabled = bEnabled
        Me.numOtherMeter.Enabled = bEnabled
        Me.txtNotes.Enabled = bEnabled

        ' When editing is switched on, focus goes to the first editable control: the unit lookup
        ' in add mode, otherwise the repair code.
        If bEnabled Then
            If FormMode = eFormMode.AddMode Then
                Me.lookUnitID.Focus()
            Else
                Me.lookRepairCode.Focus()
            End If
        End If

    End Sub

    Private Sub frmUnitTicklerTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        Dim rptClass As New FWReportClass.clsUnitTicklerRpts

        rptClass.SystemID = Me.SystemID
        ' The report always runs as a summary sorted by unit ID, whatever output is requested.
        rptClass.SortOrder = "BY UNIT ID"
        rptClass.ReportLevel = "SUMMARY REPORT"
        Me.PrintReport(rptClass, cmdOutput)

    End Sub

    Private Sub frmUnitTicklerTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Me.HelpProvider1.SetHelpKeyword(Me, "Unit Tickler Table")
    End Sub

    Private Sub frmUnitTicklerTable_InitializeControls() Handles Me.InitializeControls

        Dim strCurrentUserID As String = Space(0)

        Try

            Me.Text = Me.Name

            ' The connection must be set before InitializeClass runs. objTable is assigned
            ' afterwards so the base form works with the initialized instance.
            Me.clsTable.SQLConnection = Me.SQLConnection
            Me.clsTable.InitializeClass()
            Me.objTable = Me.clsTable

            Me.lookUnitID.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            Me.lookRepairCode.InitializeLookup(Me.SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")

            ' The three meter fields are limited to whole numbers, which suits the Integer
            ' conversion in SaveRecord.
            Me.numOdometer.Decimals = 0
            Me.numOdometer.TypeNumber = eTypeNumber.eInteger
            Me.numHourMeter.Decimals = 0
            Me.numHourMeter.TypeNumber = eTypeNumber.eInteger
            Me.numOtherMeter.Decimals = 0
            Me.numOtherMeter.TypeNumber = eTypeNumber.eInteger

            Me.txtNotes.CharacterCasing = CharacterCasing.Upper

            ' CreateSQLLists receives the same table class that objTable now references.
            CreateSQLLists(clsTable)

        Catch oExcept As SqlClient.SqlException
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SQLError = oExcept
            frmERR.ShowDialog()

        Catch oExcept As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = oExcept
            frmERR.ShowDialog()
        End Try

    End Sub

    Private Sub frmUnitTicklerTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmUnitTicklerTable_SaveRecord() Handles Me.SaveRecord
        Try
            Me.clsTable.fldIntUnitID = Me.lookUnitID.PrimaryKey
            Me.clsTable.fldIntRepairID = Me.lookRepairCode.PrimaryKey
            Me.clsTable.fldDEnteredDate = Me.dEnteredDate.DateValue
            Me.clsTable.fldDScheduledDate = Me.dScheduledDate.DateValue
            Me.clsTable.fldIntOdometer = CType(Me.numOdometer.Value, Integer)
            Me.clsTable.fldIntHourMeter = CType(Me.numHourMeter.Value, Integer)
            Me.clsTable.fldIntOtherMeter = CType(Me.numOtherMeter.Value, Integer)
            Me.clsTable.fldStrNotes = Me.txtNotes.Text

            Me.objTable.SaveRecord()
            ' Browse mode is restored only after a successful save. If the save throws, the form
            ' keeps its mode and the user's entries stay on screen.
            Me.FormMode = eFormMode.BrowseMode

        Catch oExcept As SqlClient.SqlException
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SQLError = oExcept
            frmERR.ShowDialog()

        Catch oExcept As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = oExcept
            frmERR.ShowDialog()
        End Try
    End Sub

End Class
