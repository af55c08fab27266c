' A Windows form for viewing and editing unit recurring charges, built on frmStandard and driven
' by the events it raises. InitializeControls gives the shared SQL connection to the table object,
' registers it as objTable and sets up the lookups and input controls. BindRow copies the current
' record into the controls, and SaveRecord copies control values back before saving. Initialize,
' save and delete failures are shown in an error dialog instead of being thrown on.
Option Strict Off
Option Explicit On

Public Class frmUnitRecurringChargeTable
    Inherits frmStandard

#Region "Declarations"
    ''' <summary>
    ''' WithEvents lets clsTable_BindRow run whenever the table object raises BindRow. The same
    ''' instance is later handed to the base form as objTable.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsUnitRecurringChargeTable
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Interface Implementation Code"
    ''' <summary>
    ''' Dates use ToShortDateString, so their display follows the current culture's short date
    ''' format.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        lookUnitID.PrimaryKey = clsTable.fldIntUnitID
        lookUnitID.Text = clsTable.fldStrUnitCode

        ' The active flag is display only: EnableFields always disables it and SaveRecord never
        ' writes it back.
        chkActiveUnit.Checked = clsTable.fldB_Active

        lookCostCode.PrimaryKey = clsTable.fldIntCostID
        lookCostCode.Text = clsTable.fldStrCostCode
        dStartDate.Text = clsTable.fldDStartDate.ToShortDateString
        dStopDate.Text = clsTable.fldDStopDate.ToShortDateString

        numAmount.Text = clsTable.fldSngAmount.ToString()
        txtDescription.Text = clsTable.fldStrDescription


    End Sub

    Private Sub frmUnitRecurringChargeTable_DeleteRecord() Handles Me.DeleteRecord

        Try
            clsTable.DeleteRecord()
        Catch sqlError As SqlClient.SqlException
            Dim frmErrorHandle As New FWShared.frmDisplayError()
            frmErrorHandle.SQLError = sqlError
            frmErrorHandle.ShowDialog()
        Catch Exp As Exception
            Dim frmErrorHandle As New FWShared.frmDisplayError()
            frmErrorHandle.SystemError = Exp
            frmErrorHandle.ShowDialog()
        End Try


    End Sub

    ''' <summary>
    ''' The unit can be picked only in add mode, so an existing charge keeps its unit. The other
    ''' editable fields follow bEnabled.
    ''' </summary>
    Private Sub frmUnitRecurringChargeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        If FormMode = eFormMode.AddMode Then
            lookUnitID.Enabled = True
        Else
            lookUnitID.Enabled = False
        End If

        chkActiveUnit.Enabled = False
        lookCostCode.Enabled = bEnabled
        dStartDate.Enabled = bEnabled
        dStopDate.Enabled = bEnabled
        numAmount.Enabled = bEnabled
        txtDescription.Enabled = bEnabled

        ' Focus moves to the unit lookup only when a new record is being entered.
        If bEnabled = True AndAlso FormMode = eFormMode.AddMode Then
            lookUnitID.Focus()
        End If

    End Sub

    ''' <summary>
    ''' This form always requests a summary report sorted by unit ID for the current SystemID.
    ''' cmdOutput is passed through to PrintReport.
    ''' </summary>
    Private Sub frmUnitRecurringChargeTable_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport
        Dim clsReport As New FWReportClass.clsUnitRecurringChargeRpts()

        clsReport.SystemID = SystemID
        clsReport.SortOrder = "BY UNIT ID"
        clsReport.ReportLevel = "SUMMARY REPORT"

        PrintReport(clsReport, cmdOutput)
    End Sub

    Private Sub frmUnitRecurringChargeTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Unit Recurring Charge Table")
    End Sub

    Private Sub frmUnitRecurringChargeTable_InitializeControls() Handles Me.InitializeControls
        Dim gsAns As String = Space(0)

        Try
            Me.Text = Me.Name
            ' The connection is set before InitializeClass, and objTable is assigned so the base
            ' form's shared record handling works on this same table object.
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            lookUnitID.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            lookCostCode.InitializeLookup(SQLConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")

            'same for number
            numAmount.Decimals = 2
            ' The amount is entered as currency with two decimal places.
            numAmount.TypeNumber = eTypeNumber.eCurrency

            'and finally text
            txtDescription.CharacterCasing = CharacterCasing.Upper
            ' Descriptions are forced to upper case and limited to 60 characters.
            txtDescription.TrimLength = 60

            ' CreateSQLLists runs last, once the table object has been initialized.
            CreateSQLLists(clsTable)
        Catch sqlError As SqlClient.SqlException
            Dim frmErrorHandle As New FWShared.frmDisplayError()
            frmErrorHandle.SQLError = sqlError
            frmErrorHandle.ShowDialog()
        Catch Exp As Exception
            Dim frmErrorHandle As New FWShared.frmDisplayError()
            frmErrorHandle.SystemError = Exp
            frmErrorHandle.ShowDialog()
        End Try

    End Sub

    Private Sub frmUnitRecurringChargeTable_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The form always opens in browse mode.
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmUnitRecurringChargeTable_SaveRecord() Handles Me.SaveRecord
        Try
            clsTable.fldIntUnitID = lookUnitID.PrimaryKey
            clsTable.fldIntCostID = lookCostCode.PrimaryKey
            clsTable.fldDStartDate = dStartDate.DateValue
            clsTable.fldDStopDate = dStopDate.DateValue
            clsTable.fldSngAmount = CDbl(numAmount.Value)
            clsTable.fldStrDescription = txtDescription.Text
            ' objTable refers to the same object as clsTable, so the values set above are the ones
            ' saved. If the save throws, FormMode is left unchanged and the entered values stay in
            ' the controls.
            objTable.SaveRecord()
            FormMode = eFormMode.BrowseMode
        Catch sqlError As SqlClient.SqlException
            Dim frmErrorHandle As New FWShared.frmDisplayError()
            frmErrorHandle.SQLError = sqlError
            frmErrorHandle.ShowDialog()
        Catch Exp As Exception
            Dim frmErrorHandle As New FWShared.frmDisplayError()
            frmErrorHandle.SystemError = Exp
            frmErrorHandle.ShowDialog()
        End Try
    End Sub

#End Region
End Class
