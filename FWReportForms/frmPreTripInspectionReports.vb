''' <summary>
''' A report form that fills its filter and sort-order lists from the report object on load and sets
''' a date range from 1 January 1980 to today. When the inherited PrintReport event fires, the form
''' copies the connection, system, code range, date range and list choices into the report object
''' and asks it to generate output. Changing the sort order points both code lookups at the matching
''' master table. Errors during generation are shown in an error dialog.
''' </summary>
Public Class frmPreTripInspectionReports
    Inherits FWReportForms.frmRptStandard
    ''' <summary>
    ''' One report object serves the form's whole life; each print overwrites all its parameters
    ''' before generating.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsPreTripInspectionRpts
    Private Sub frmPreTripInspectionReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strValue As String = Space(0)
        Me.SuspendLayout()
        Me.Text = "Pre Trip Inspection List"

        With cmbFilter
            .Sorted = False

            For Each strValue In clsRpt.Filters
                .Items.Add(strValue)
            Next
            ' The first entry becomes the default, so Filters must return at least one item.
            .SelectedIndex = 0
            .Enabled = True
        End With

        With cmbSortOrder
            .Sorted = False

            For Each strValue In clsRpt.SortOrders
                .Items.Add(strValue)
            Next
            ' Setting SelectedIndex raises SelectedValueChanged, so the code lookups are
            ' initialized for the first sort order during load.
            .SelectedIndex = 0
            .Enabled = True
        End With

        dFirstDate.Text = "01/01/1980"
        dLastDate.Text = Today.ToShortDateString
        Me.ResumeLayout()

        Me.FormMode = FWShared.eFormMode.ReportMode
    End Sub
    Private Sub frmPreTripInspectionReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor
            With clsRpt
                .SystemID = SystemID                    'give the report class the required parameters
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Me.Name
                .FirstCode = lookFirstCode.Text
                .LastCode = lookLastCode.Text
                .FirstDate = dFirstDate.DateValue
                .LastDate = dLastDate.DateValue
                .SortOrder = cmbSortOrder.Text
                .Filter = cmbFilter.Text
                .GenerateReport(cmdOutPut)          'print the report, output to the printer/screen/file and to which printer
            End With
        Catch SQLexcept As SqlClient.SqlException
            ' Database errors are caught first and passed through SQLError; any other exception
            ' reaches the next handler and uses SystemError.
            Dim ErrorForm As New FWShared.frmDisplayError
            ErrorForm.SQLError = SQLexcept
            ErrorForm.ShowDialog()
            ErrorForm.Dispose()
        Catch excpt As Exception
            Dim ErrorForm As New FWShared.frmDisplayError
            ErrorForm.SystemError = excpt
            ErrorForm.ShowDialog()
            ErrorForm.Dispose()
        Finally
            ' The cursor is restored whether generation succeeded or failed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Me.SuspendLayout()
        ' Only these two sort orders rebind the lookups; any other text leaves their table and
        ' width unchanged.
        Select Case cmbSortOrder.Text
            Case "UNIT ID"
                lookFirstCode.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
                lookFirstCode.Width = 109
                lookLastCode.Width = 109
            Case "EMPLOYEE CODE"
                lookFirstCode.InitializeLookup(Me.SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
                lookLastCode.InitializeLookup(Me.SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
                lookFirstCode.Width = 209
                lookLastCode.Width = 209
        End Select
        ' Runs after every sort-order change, even one that matched neither case.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()
        Me.ResumeLayout()
    End Sub
End Class
