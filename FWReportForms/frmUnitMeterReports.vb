' Collects the settings for a unit meter report and passes them to a clsUnitMeterRpts instance to
' generate it. On load, the form fills the report list from clsRpt.TypeReports, defaults the year
' and month to today, and enters report mode. Choosing a report rebuilds the sort-order choices.
' That in turn points the first and last code lookups at the unit master table or the class code
' table. When the base form raises PrintReport, the current selections are copied into clsRpt and
' GenerateReport runs.
Imports System.Data.SqlClient
Imports FWShared
Imports FWControls
Imports FWReportClass
Public Class frmUnitMeterReports
    ''' <summary>
    ''' This one report object lives as long as the form. Its SortOrder and ReportLevel are read
    ''' back into the combos, so values stored by an earlier print reappear there.
    ''' </summary>
    Dim clsRpt As New clsUnitMeterRpts

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged
        ' Any other sort text, here only "BY CLASS CODE", makes the lookups search the class code
        ' table.
        If cmbSortOrder.Text = "BY UNIT ID" Then
            lookFirstCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
        Else
            lookFirstCode.InitializeLookup(SQLConnection, "ClassCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, "ClassCodeTable", Me, SecurityID, SystemID, "NONE")
        End If

        ' The range starts out as the whole table, from its first code to its last.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()

    End Sub

    Private Sub cmbSelectReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedIndexChanged
        ' The meter list offers only the unit ID sort and disables year and month. Every other
        ' report offers both sorts and enables them.
        If cmbSelectReport.Text = "UNIT METER LIST" Then
            With cmbSortOrder
                .Items.Clear()
                .Sorted = False
                .Items.Add("BY UNIT ID")
                ' Setting SelectedIndex raises cmbSortOrder_SelectedIndexChanged, which reloads
                ' the lookups before Text is taken from clsRpt.SortOrder.
                .SelectedIndex = 0
                .Enabled = True
                .Text = clsRpt.SortOrder
            End With
            numYear.Enabled = False
            cmbMonth.Enabled = False
        Else
            With cmbSortOrder
                .Items.Clear()
                .Sorted = False
                .Items.Add("BY UNIT ID")
                .Items.Add("BY CLASS CODE")
                .SelectedIndex = 0
                .Enabled = True
                .Text = clsRpt.SortOrder
            End With
            numYear.Enabled = True
            cmbMonth.Enabled = True
        End If
    End Sub

    Private Sub frmUnitMeterReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Item As String
        Me.SuspendLayout()

        Me.Text = "Unit Meter Report"

        chkActiveOnly.Checked = True

        With cmbSelectReport
            .Sorted = False
            For Each Item In clsRpt.TypeReports
                .Items.Add(Item)
            Next
            ' This raises cmbSelectReport_SelectedIndexChanged, which fills the sort combo. It
            ' fails if TypeReports added no items.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With

        numYear.TypeNumber() = eTypeNumber.eYear
        numYear.Text = Today.Year.ToString

        With cmbMonth
            .Sorted = False
            .Items.Add("JANUARY")
            .Items.Add("FEBRUARY")
            .Items.Add("MARCH")
            .Items.Add("APRIL")
            .Items.Add("MAY")
            .Items.Add("JUNE")
            .Items.Add("JULY")
            .Items.Add("AUGUST")
            .Items.Add("SEPTEMBER")
            .Items.Add("OCTOBER")
            .Items.Add("NOVEMBER")
            .Items.Add("DECEMBER")
            ' Today.Month runs 1 to 12, so March gives index 2.
            .SelectedIndex = Today.Month - 1
        End With

        FormMode() = eFormMode.ReportMode

        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitMeterReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.Year = CInt(numYear.Value)
            ' This reverses the load mapping: index 2 plus 1 gives month 3 for March.
            clsRpt.Month = cmbMonth.SelectedIndex + 1
            clsRpt.TypeReport = cmbSelectReport.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked
            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As SqlException

            Dim frmError As New frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
            frmError.Dispose()

        Catch ex As Exception

            Dim frmError As New frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()

        Finally

            ' The wait cursor is cleared whether generation succeeds or throws.
            Me.Cursor = Cursors.Default

        End Try
    End Sub

End Class
