Imports System.Data.SqlClient
Imports GarroRo
Imports FWReportClass
Imports FWShared.Utils

Public Class frmUnitMeterTable
    Inherits frmStandard

#Region "Object Variables"

    ' Object to manipulate the unit meter table to load on the form
    Dim WithEvents clsTable As New clsUnitMeterTable

#End Region

#Region "frmUnitMeterTable Custom Functions"

    ''' <summary>
    ''' Copies the current row of clsTable into the controls each time the class raises BindRow, so
    ''' every field shown on screen comes from clsTable.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        txtUnitID.Text = clsTable.fldStrUnitCode
        chkActiveUnit.Checked = clsTable.fldB_Active
        txtMeterType.Text = clsTable.fldStrMeterType
        numMeterNumber.Text = clsTable.fldIntMeterNumber.ToString
        ' ToShortDateString uses the current culture, so the date layout follows the machine's
        ' regional settings.
        dStartDate.Text = clsTable.fldDStartDate.ToShortDateString
        dStopDate.Text = clsTable.fldDStopDate.ToShortDateString
        txtDescription.Text = clsTable.fldStrDescription
        numLastReading.Text = clsTable.fldSngReading.ToString

    End Sub

#End Region

#Region "frmStandard Triggered Events"

    Private Sub frmUnitMeterTable_DeleteRecord() Handles Me.DeleteRecord

        ' Errors are shown in a dialog and not rethrown, so the form stays open after a failed
        ' delete.
        Try

            ' Delete a single record
            clsTable.DeleteRecord()

        Catch ex As SqlException

            ' Display a SQL Exception message on the screen
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SQLError = ex
            frmDisplayError.ShowDialog()

        Catch ex As Exception

            ' Display a general Exception message on the screen
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SystemError = ex
            frmDisplayError.ShowDialog()

        End Try

    End Sub

    Private Sub frmUnitMeterTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        Dim rptObjectName As New clsUnitMeterRpts

        ' Create a Report Object
        rptObjectName.SystemID = MyBase.SystemID
        ' The report is always the summary unit meter list sorted by unit ID, whatever row is on
        ' screen.
        rptObjectName.TypeReport = "UNIT METER LIST"
        rptObjectName.SortOrder = "BY UNIT ID"
        rptObjectName.ReportLevel = "SUMMARY REPORT"

        ' Print the Report
        PrintReport(rptObjectName, cmdOutput)

    End Sub

    Private Sub frmUnitMeterTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        HelpProvider1.SetHelpKeyword(Me, "Unit Meter Table")

    End Sub

    Private Sub frmUnitMeterTable_InitializeControls() Handles Me.InitializeControls

        Dim ResultParameters As String
        ResultParameters = Space(0)

        Try

            'Initialization of Form Controls
            Me.Text = MyBase.Name

            ' The connection must be set before InitializeClass and CreateSQLLists run against
            ' clsTable.
            clsTable.SQLConnection = SQLConnection  ' Set the SQL database to be used
            clsTable.InitializeClass()              ' Initialize the base class in this form    
            objTable = clsTable                     ' Associates the Table class to the report

            'Initialize each of the UI Controls
            txtUnitID.Enabled = False
            txtMeterType.Enabled = False
            chkActiveUnit.Enabled = False
            numMeterNumber.Enabled = False
            ' These settings replace the designer values (TypeNumber 0, Text "$0"), so edits to
            ' them in the designer have no effect.
            numMeterNumber.Decimals = 0
            numMeterNumber.TypeNumber = eTypeNumber.eInteger
            numMeterNumber.Text = "0"
            dStartDate.Enabled = False
            dStopDate.Enabled = False
            ' Widens the trim length from the designer's 30 to 60.
            txtDescription.TrimLength = 60
            txtDescription.CharacterCasing = CharacterCasing.Upper
            txtDescription.Enabled = False
            numLastReading.Enabled = False
            ' One decimal place, because the reading is held as a Single and may be fractional.
            numLastReading.Decimals = 1
            numLastReading.TypeNumber = eTypeNumber.eDouble
            numLastReading.Text = "0"

            ' Create all SQL Lists based on the base class
            CreateSQLLists(clsTable)

        Catch ex As SqlException

            ' Display a SQL Exception message on the screen
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SQLError = ex
            frmDisplayError.ShowDialog()

        Catch ex As Exception

            ' Display a general Exception message on the screen
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SystemError = ex
            frmDisplayError.ShowDialog()

        End Try

    End Sub

    Private Sub frmUnitMeterTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ReadOnlyForm = True     ' Force the read only value for this form only
        FormMode = eFormMode.EditMode

    End Sub

    Private Sub frmUnitMeterTable_SaveRecord() Handles Me.SaveRecord

    End Sub

    Private Sub frmUnitMeterTable_UndoLookupFields() Handles Me.UndoLookupFields

    End Sub

#End Region

End Class
