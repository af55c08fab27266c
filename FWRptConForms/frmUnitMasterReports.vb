' Collects the options for unit master reports and passes them to a single clsUnitMasterRpts
' object, which produces the report. On load, the form fills the report-type list from that object
' and sets up the company range lookups. Choosing a report type rebuilds the report-level and
' sort-order lists. Choosing a sort order picks the table behind the first and last code lookups,
' or switches to plain text boxes for model year and VIN. When the base form raises PrintReport,
' every selection is copied onto the report object before GenerateReport runs, and any error is
' shown in an error dialog.
Imports System.Data.SqlClient
Imports AlneTia
Imports FWRptShared
Imports AlneTia.clsUnitMasterRpts
Imports FWRptShared.frmDisplayError
Imports FWRptShared.NumberRoutines
Imports AlneTia.clsStandardReport
Public Class frmUnitMasterReports

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Kept for the life of the form. It supplies the report-type and sort-order lists and receives
    ''' every parameter at print time, so values set by an earlier print stay on it until they are
    ''' overwritten.
    ''' </summary>
    Private clsRpt As New clsUnitMasterRpts

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim TableName As String = Space(0)
        Dim intYear As Integer
        Me.SuspendLayout()
        ' Default state is lookups shown and text boxes hidden. Only the model year and VIN cases
        ' reverse this, so each change of sort order starts from the lookup layout.
        Me.lookFirstCode.Enabled = True
        Me.lookFirstCode.Visible = True
        Me.lookLastCode.Enabled = True
        Me.lookLastCode.Visible = True
        Me.txtFirstCode.Enabled = False
        Me.txtFirstCode.Visible = False
        Me.txtLastCode.Enabled = False
        Me.txtLastCode.Visible = False
        ' Each code-based sort order maps to the table its range lookups read from.
        ' LOCATION/DEPARTMENT CODE shares LocationCodeTable with LOCATION CODE.
        Select Case cmbSortOrder.Text
            Case "UNIT ID"
                TableName = "UnitMasterTable"
            Case "CLASS CODE"
                TableName = "ClassCodeTable"
            Case "DEPARTMENT CODE"
                TableName = "DepartmentCodeTable"
            Case "EMPLOYEE CODE"
                TableName = "EmployeeMasterTable"
            Case "LOCATION CODE"
                TableName = "LocationCodeTable"
            Case "LOCATION/DEPARTMENT CODE"
                TableName = "LocationCodeTable"
            Case "MANUFACTURER CODE"
                TableName = "ManufacturerCodeTable"
            Case "MODEL CODE"
                TableName = "ModelCodeTable"
            Case "UNIT STATUS CODE"
                TableName = "UnitStatusCodeTable"
            Case "MODEL YEAR"
                Me.lookFirstCode.Enabled = False
                Me.lookFirstCode.Visible = False
                Me.lookLastCode.Enabled = False
                Me.lookLastCode.Visible = False
                Me.txtFirstCode.Enabled = True
                Me.txtFirstCode.Visible = True
                Me.txtFirstCode.Width = 40
                Me.txtFirstCode.Text = "1900"
                Me.txtLastCode.Enabled = True
                Me.txtLastCode.Visible = True
                Me.txtLastCode.Width = 40
                ' The default model year range runs from 1900 to the year after the current one,
                ' so next year's models fall inside it.
                intYear = Year(DateAdd(DateInterval.Year, 1, Now))
                Me.txtLastCode.Text = intYear.ToString
            Case "PM GROUP CODE"
                TableName = "PMGroupCodeTable"
            Case "TAX CODE"
                TableName = "TaxCodeTable"
            Case "VIN NUMBER"
                Me.lookFirstCode.Enabled = False
                Me.lookFirstCode.Visible = False
                Me.lookLastCode.Enabled = False
                Me.lookLastCode.Visible = False
                Me.txtFirstCode.Enabled = True
                Me.txtFirstCode.Visible = True
                Me.txtFirstCode.Width = 200
                ' A blank first VIN and a run of Z characters as the last VIN give a wide default
                ' range.
                Me.txtFirstCode.Text = Space(0)
                Me.txtLastCode.Enabled = True
                Me.txtLastCode.Visible = True
                Me.txtLastCode.Width = 200
                Me.txtLastCode.Text = "ZZZZZZZZZZZZZZZZZZZZZ"
            ' An unlisted sort order leaves the lookups enabled but does not reinitialize them.
            ' Layout is resumed here because Exit Sub skips the ResumeLayout at the end.
            Case Else
                Me.ResumeLayout()
                Exit Sub

        End Select
        ' Only the lookup-based sort orders reach this point with the lookups enabled. Both
        ' lookups are reinitialized on the new table, then filled with its first and last codes as
        ' the default range.
        If Me.lookFirstCode.Enabled = True Then
            lookFirstCode.InitializeLookup(SQLConnection, TableName, Me, "NONE")
            Me.lookLastCode.InitializeLookup(Me.SQLConnection, TableName, Me, "NONE")
            lookFirstCode.GetFirstCode()
            Me.lookFirstCode.Enabled = True
            Me.lookLastCode.GetLastCode()
            Me.lookLastCode.Enabled = True
        End If
        Me.ResumeLayout()

    End Sub

    Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
        Dim strType As String = Space(0)
        Me.SuspendLayout()
        Me.cmbReportLevel.Enabled = True
        Me.cmbReportLevel.Items.Clear()
        Me.cmbReportLevel.Sorted = False
        Me.cmbSortOrder.Enabled = True
        Me.cmbSortOrder.Items.Clear()
        Me.cmbSortOrder.Sorted = False

        ' UNIT MASTER LIST offers three report levels and the meter lists offer two. Any other
        ' report is fixed to the UNIT ID sort order, with both combos disabled.
        Select Case Me.cmbSelectReport.Text
            Case "UNIT MASTER LIST"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("MEDIUM REPORT")
                    .Add("DETAIL REPORT")
                End With
                Me.cmbReportLevel.Text = "SUMMARY REPORT"
                For Each strType In clsRpt.SortOrders
                    cmbSortOrder.Items.Add(strType)
                Next strType
                ' Setting SelectedIndex raises cmbSortOrder's SelectedValueChanged, which rebuilds
                ' the code range controls for the first sort order.
                Me.cmbSortOrder.SelectedIndex = 0
            Case "UNIT ODOMETER LIST", "UNIT HOUR METER LIST"
                With cmbReportLevel.Items
                    .Add("SUMMARY REPORT")
                    .Add("MEDIUM REPORT")
                End With
                Me.cmbReportLevel.Text = "SUMMARY REPORT"
                For Each strType In clsRpt.SortOrders
                    cmbSortOrder.Items.Add(strType)
                Next strType
                Me.cmbSortOrder.SelectedIndex = 0
            Case Else
                Me.cmbReportLevel.Enabled = False
                Me.cmbSortOrder.Text = "UNIT ID"
                Me.cmbSortOrder.Enabled = False
                Me.cmbSortOrder.Items.Add("UNIT ID")
                Me.cmbSortOrder.SelectedIndex = 0
        End Select
        Me.ResumeLayout()

    End Sub

    Private Sub frmUnitMasterReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strType As String = Space(0)
        Me.SuspendLayout()
        Me.Text = "Unit Master Table Reports"
        Me.txtFirstCode.Enabled = False
        Me.txtFirstCode.Visible = False
        Me.txtLastCode.Enabled = False
        Me.txtLastCode.Visible = False
        Me.lookFirstCode.Enabled = True
        Me.lookLastCode.Enabled = True
        Me.chkActiveOnly.Checked = True
        With Me.cmbSelectReport
            .Sorted = False
            For Each strType In clsRpt.TypeReports
                .Items.Add(strType)
            Next strType
            ' Selecting index 0 runs the report-type handler, which in turn runs the sort-order
            ' handler, so the dependent lists and code ranges are set before the form is shown.
            ' Setting Text afterwards then applies the report object's current TypeReport.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.TypeReport
        End With
        ' The company range spans SystemControlTable from its first to its last code by default.
        lookFirstCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(Me.SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()
        Me.ResumeLayout()

    End Sub
    ''' <summary>
    ''' Handles the base form's PrintReport event. The output command is passed unchanged to
    ''' GenerateReport.
    ''' </summary>
    Private Sub frmUnitMasterReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name

            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            ' Model year and VIN ranges come from the text boxes, because the sort-order handler
            ' hides the lookups for those two orders.
            Select Case cmbSortOrder.Text
                Case "MODEL YEAR", "VIN NUMBER"
                    clsRpt.FirstCode = txtFirstCode.Text
                    clsRpt.LastCode = txtLastCode.Text
                Case Else
                    clsRpt.FirstCode = lookFirstCode.Text
                    clsRpt.LastCode = lookLastCode.Text
            End Select

            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = Me.chkActiveOnly.Checked
            clsRpt.TypeReport = cmbSelectReport.Text

            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlException
            Dim fmDisplay1 As New frmDisplayError
            fmDisplay1.SQLError = ex
            fmDisplay1.ShowDialog()
            fmDisplay1.Dispose()
        Catch ex As System.Exception
            Dim fmDisplay1 As New frmDisplayError
            fmDisplay1.SystemError = ex
            fmDisplay1.ShowDialog()
            fmDisplay1.Dispose()
        Finally
            ' Runs on success and on every error path, so the wait cursor never stays on.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

End Class
