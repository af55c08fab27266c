' Builds a Windows Forms dialog for choosing and running unit master reports. A single shared
' clsRpt object supplies the report and sort-order lists and receives the chosen parameters.
' Selecting a report rebuilds the report-level and sort-order lists. Setting the sort order's
' index then fires the sort-order handler, which sets up the range entry. A sort order backed by a
' code table gets two lookup controls prefilled with that table's first and last codes. Model year
' and VIN get plain text boxes instead. Printing copies the form's state into clsRpt and calls
' GenerateReport.
#Region " Imports "

Imports System.Data.SqlClient
Imports FWReportClass.clsStandardReportInterface
Imports FWShared.frmDisplayError

#End Region ' Imports

Public Class frmUnitMasterReports
    Inherits FWReportForms.frmRptStandard

#Region " Variables "
    ''' <summary>
    ''' One instance lives as long as the form, so connection and parameter values set by one print
    ''' stay on it until the next print overwrites them.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsUnitMasterRpts
#End Region ' Variables

#Region " Form Events "
    Private Sub frmUnitMasterReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTypeReport As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Unit Master Table Reports"

        ' The text boxes start hidden and the lookups active; the sort-order handler swaps these
        ' per sort order.
        txtFirstCode.Enabled = False
        txtFirstCode.Visible = False
        txtLastCode.Enabled = False
        txtLastCode.Visible = False

        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True

        chkActiveOnly.Checked = True

        With cmbSelectReport
            .Sorted = False
            ' Sorted is off, so the entries keep the order TypeReports returns them in.
            For Each strTypeReport In clsRpt.TypeReports
                .Items.Add(strTypeReport)
            Next strTypeReport
            ' TypeReports must return at least one entry, or setting index 0 throws; setting it
            ' raises cmbSelectReport_SelectedValueChanged, which fills the level and sort lists.
            .SelectedIndex = 0
            .Enabled = True

            ' If we only have 1, this will ensure that the
            ' SortOrders are populated properly.
            .Text = clsRpt.TypeReport
        End With

        Me.FormMode = FWShared.eFormMode.ReportMode

        Me.ResumeLayout()

    End Sub
    ''' <summary>
    ''' The output argument is passed unchanged to GenerateReport.
    ''' </summary>
    Private Sub frmUnitMasterReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            With clsRpt
                .SystemID = SystemID
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Me.Name
                ' Start filling the params
                

                Select Case cmbSortOrder.Text

                ' These two sort orders hide the lookups, so the range must come from the text
                ' boxes; every other case reads the lookups. An unmatched text also falls to the
                ' lookups.
                Case "MODEL YEAR", "VIN NUMBER"

                        .FirstCode = txtFirstCode.Text
                        .LastCode = txtLastCode.Text
                    Case Else
                        .FirstCode = lookFirstCode.Text
                        .LastCode = lookLastCode.Text
                End Select

                .SortOrder = cmbSortOrder.Text
                .ReportLevel = cmbReportLevel.Text
                .ActiveOnly = chkActiveOnly.Checked
                ' Every property is assigned before GenerateReport, so the report never runs with
                ' stale parameters from a previous print.
                .TypeReport = cmbSelectReport.Text

                .GenerateReport(cmdOutPut)

            End With
        Catch SQLerror As SqlException
            ' SqlException is caught before the general Exception because the first matching Catch
            ' wins; reversed, SQL errors would lose their specific display. Each error dialog is
            ' disposed after it closes.
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SQLError = SQLerror
            frmDisplayError.ShowDialog()
            frmDisplayError.Dispose()
        Catch SystemError As Exception
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SystemError = SystemError
            frmDisplayError.ShowDialog()
            frmDisplayError.Dispose()
        Finally
            'return the mouse cursor to normal
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region ' Form Events

#Region " Control Events "
''' <summary>
''' Resets the lookups as the default range controls, maps the sort order to the table they read, or
''' switches to text boxes for model year and VIN.
''' </summary>
Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
    Dim strTable As String = Space(0)

    Me.SuspendLayout()

    lookFirstCode.Enabled = True
    lookFirstCode.Visible = True
    lookLastCode.Enabled = True
    lookLastCode.Visible = True

    txtFirstCode.Enabled = False
    txtFirstCode.Visible = False
    txtLastCode.Enabled = False
    txtLastCode.Visible = False

    Select Case cmbSortOrder.Text

        Case "UNIT ID"
            strTable = "UnitMasterTable"

        Case "CLASS CODE"
            strTable = "ClassCodeTable"

        Case "DEPARTMENT CODE"
            strTable = "DepartmentCodeTable"

        Case "EMPLOYEE CODE"
            strTable = "EmployeeMasterTable"

        Case "LOCATION CODE"
            strTable = "LocationCodeTable"

        Case "LOCATION/DEPARTMENT CODE"
            ' Location/department ranges are chosen from the location table.
            strTable = "LocationCodeTable"

        Case "MANUFACTURER CODE"
            strTable = "ManufacturerCodeTable"

        Case "MODEL CODE"
            strTable = "ModelCodeTable"

        Case "UNIT STATUS CODE"
            strTable = "UnitStatusCodeTable"

        Case "MODEL YEAR"
            lookFirstCode.Enabled = False
            lookFirstCode.Visible = False
            lookLastCode.Enabled = False
            lookLastCode.Visible = False

            txtFirstCode.Enabled = True
            txtFirstCode.Visible = True
            txtFirstCode.Width = 40
            txtFirstCode.Text = "1900"

            txtLastCode.Enabled = True
            txtLastCode.Visible = True
            txtLastCode.Width = 40
            ' The default range runs from 1900 to one year past the current year.
            txtLastCode.Text = Year(DateAdd(DateInterval.Year, 1, Now)).ToString

        Case "PM GROUP CODE"
            strTable = "PMGroupCodeTable"

        Case "TAX CODE"
            strTable = "TaxCodeTable"

        Case "VIN NUMBER"
            lookFirstCode.Enabled = False
            lookFirstCode.Visible = False
            lookLastCode.Enabled = False
            lookLastCode.Visible = False

            txtFirstCode.Enabled = True
            txtFirstCode.Visible = True
            txtFirstCode.Width = 200
            txtFirstCode.Text = Space(0)

            txtLastCode.Enabled = True
            txtLastCode.Visible = True
            txtLastCode.Width = 200
            ' The default VIN range runs from empty to a run of Z characters, so it covers values
            ' that sort at or below that run.
            txtLastCode.Text = "ZZZZZZZZZZZZZZZZZZZZZ"

        Case Else
            ' Unmatched or empty text leaves the lookups visible but not initialised. Layout is
            ' resumed here to balance SuspendLayout before the early return.
            Me.ResumeLayout()
            Exit Sub

    End Select

    ' The lookups are still enabled only for table-backed sort orders, so this tests whether
    ' strTable was set.
    If lookFirstCode.Enabled = True Then
        lookFirstCode.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")
        lookLastCode.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")

        'Make the first code = the first code in the table, and the last code= the last code in the table.
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

    End If


    Me.ResumeLayout()

End Sub

Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged

    Dim strSortOrder As String = Space(0)

    Me.SuspendLayout()

    'Reset the Report Level comboBox
    With cmbReportLevel
        .Enabled = True
        ' Clearing the sort list can raise its change handler with empty text, which takes that
        ' handler's early-exit branch.
        .Items.Clear()
        .Sorted = False
    End With

    'Reset the SortOrder ComboBox
    With cmbSortOrder
        .Enabled = True
        .Items.Clear()
        .Sorted = False
    End With

    'Set up the report level and sort order collecitons depending on which report is selected.
    Select Case cmbSelectReport.Text
        Case "UNIT MASTER LIST"
            With cmbReportLevel.Items
                .Add("SUMMARY REPORT")
                .Add("MEDIUM REPORT")
                .Add("DETAIL REPORT")
            End With
            cmbReportLevel.Text = "SUMMARY REPORT"

            ' The master list offers three levels and the meter lists two. In both, setting index
            ' 0 afterwards runs the sort-order handler to prepare the range controls.
            For Each strSortOrder In clsRpt.SortOrders
                cmbSortOrder.Items.Add(strSortOrder)
            Next strSortOrder
            cmbSortOrder.SelectedIndex = 0

        Case "UNIT ODOMETER LIST", "UNIT HOUR METER LIST"
            With cmbReportLevel.Items
                .Add("SUMMARY REPORT")
                .Add("MEDIUM REPORT")
            End With
            cmbReportLevel.Text = "SUMMARY REPORT"

            For Each strSortOrder In clsRpt.SortOrders
                cmbSortOrder.Items.Add(strSortOrder)
            Next strSortOrder
            cmbSortOrder.SelectedIndex = 0

        Case Else
            cmbReportLevel.Enabled = False
            ' Other reports get a fixed, disabled UNIT ID sort and no report level. Index 0
            ' selects the one item added, so the unit table lookups are prepared.
            cmbSortOrder.Text = "UNIT ID"
            cmbSortOrder.Enabled = False
            cmbSortOrder.Items.Add("UNIT ID")
            cmbSortOrder.SelectedIndex = 0

    End Select

    Me.ResumeLayout()

End Sub
#End Region ' Control Events

End Class
