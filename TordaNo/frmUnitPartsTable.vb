''' <summary>
''' A read-only browse form for unit parts records. On load it is marked read-only and put in browse
''' mode. InitializeControls gives the table object the form's SQL connection, initializes it,
''' registers it with the base form as objTable, disables every field and builds the SQL lists. Each
''' time the table object raises BindRow, its current field values are copied into the controls.
''' GenerateReport builds a summary report object and hands it to PrintReport.
''' </summary>
Public Class frmUnitPartsTable
    Inherits frmStandard

    ''' <summary>
    ''' WithEvents lets clsTable_BindRow receive the table object's BindRow event; the object is
    ''' created with the form but has no connection until InitializeControls sets one.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsUnitPartsTable

    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        ' Copies the table object's current row into the controls; the integer warranty counts
        ' pass through ToString because the numeric controls are filled through Text.
        txtUnitID.Text = clsTable.fldStrUnitCode
        txtModelCode.Text = clsTable.fldStrModelCode
        chkActiveUnit.Checked = clsTable.fldB_Active
        txtPartCode.Text = clsTable.fldStrPartCode
        txtCategoryCode.Text = clsTable.fldStrCategoryCode
        numWarrantyDays.Text = clsTable.fldIntWarrantyDays.ToString
        numWarrantyHours.Text = clsTable.fldIntWarrantyHours.ToString
        numWarrantyMiles.Text = clsTable.fldIntWarrantyMiles.ToString
        txtDescription.Text = clsTable.fldStrDescription
    End Sub

    Private Sub frmUnitPartsTable_DeleteRecord() Handles Me.DeleteRecord

    End Sub

    Private Sub frmUnitPartsTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

    End Sub

    Private Sub frmUnitPartsTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim Rpt As New FWReportClass.clsUnitPartsRpts

        ' The report takes the form's SystemID before PrintReport receives it along with
        ' cmdOutput.
        Rpt.SystemID = Me.SystemID
        ' Sort order and level are fixed, so every request gives the same summary by unit ID; only
        ' cmdOutput varies.
        Rpt.SortOrder = "BY UNIT ID"
        Rpt.ReportLevel = "SUMMARY REPORT"
        Me.PrintReport(Rpt, cmdOutput)
    End Sub

    Private Sub frmUnitPartsTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Every help request on this form points its help keyword at "Unit Parts Table".
        HelpProvider1.SetHelpKeyword(Me, "Unit Parts Table")
    End Sub

    Private Sub frmUnitPartsTable_InitializeControls() Handles Me.InitializeControls
        Dim strMyName As String = Space(0)

        Try
            ' The window title becomes the form's Name, "frmUnitPartsTable".
            Me.Text = Me.Name
            ' The connection is set before InitializeClass runs, and objTable is assigned only
            ' afterward, so if initialization throws, objTable is left unassigned.
            clsTable.SQLConnection = Me.SQLConnection
            Call clsTable.InitializeClass()

            objTable = clsTable

            ' Every field is disabled here, and the empty EnableFields handler never turns them
            ' back on.
            Me.txtUnitID.Enabled = False
            Me.txtPartCode.Enabled = False

            Me.txtModelCode.Enabled = False
            ' The designer sets this to CURRENCY_TYPE with text "$0"; switching to INTEGER_TYPE
            ' with no decimals keeps the day, hour and mile counts from showing as money.
            Me.numWarrantyDays.Decimals = 0
            Me.numWarrantyDays.TypeNumber = eTypeNumber.eInteger
            Me.numWarrantyDays.Enabled = False

            Me.numWarrantyHours.Decimals = 0
            Me.numWarrantyHours.TypeNumber = eTypeNumber.eInteger
            Me.numWarrantyHours.Enabled = False

            Me.numWarrantyMiles.Decimals = 0
            Me.numWarrantyMiles.TypeNumber = eTypeNumber.eInteger
            Me.numWarrantyMiles.Enabled = False
            Me.txtCategoryCode.Enabled = False

            Me.txtDescription.Enabled = False
            Me.chkActiveUnit.Enabled = False
            ' CreateSQLLists runs last and still inside the Try, so its failures also reach
            ' frmDisplayError.
            Call Me.CreateSQLLists(clsTable)
        Catch SQLError As SqlClient.SqlException
            Dim Dlg As New FWShared.frmDisplayError
            Dlg.SQLError = SQLError
            Dlg.ShowDialog()
        Catch SystemError As System.Exception
            Dim Dlg As New FWShared.frmDisplayError

            Dlg.SystemError = SystemError
            Dlg.ShowDialog()
        End Try
    End Sub

    Private Sub frmUnitPartsTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting ReadOnlyForm and BrowseMode on Load leaves the form only for viewing rows.
        ReadOnlyForm = True
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmUnitPartsTable_SaveRecord() Handles Me.SaveRecord

    End Sub
End Class
