' A report form that gathers a code range, a date range, a sort order, a report level and an
' inventory filter from its controls and passes them to a part usage report object that builds the
' report. On load, the level and sort combo boxes are filled from that object's lists and set to
' their first entry. Selecting the first sort order raises the sort order change handler, which
' points both code lookups at the matching table and fills in the first and last codes. Printing
' copies every setting into the report object before generating, and shows any error in a dialog.
Option Explicit On
Partial Public Class frmPartUsageReports

    ''' <summary>
    ''' One report object serves every print, so each print sets all of its parameters again before
    ''' generating.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsPartUsageRpts

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Me.SuspendLayout()

        ' The sort order text picks the table both lookups browse and their width; text matching
        ' no case leaves the lookups unchanged but still resets their first and last codes.
        Select Case cmbSortOrder.Text
            Case "PART CODE"
                lookFirstCode.InitializeLookup(Me.SQLConnection, "PartCodeTable", _
                                               Me, Me.SecurityID, Me.SystemID, "NONE")
                lookLastCode.InitializeLookup(Me.SQLConnection, "PartCodeTable", _
                                              Me, Me.SecurityID, Me.SystemID, "NONE")
                lookFirstCode.Width = 408
                lookLastCode.Width = 408
            Case "UNIT ID"
                lookFirstCode.InitializeLookup(Me.SQLConnection, "UnitMasterTable", _
                       Me, Me.SecurityID, Me.SystemID, "NONE")
                lookLastCode.InitializeLookup(Me.SQLConnection, "UnitMasterTable", _
                      Me, Me.SecurityID, Me.SystemID, "NONE")
                lookFirstCode.Width = 108
                lookLastCode.Width = 108
            Case "CATEGORY CODE"
                lookFirstCode.InitializeLookup(Me.SQLConnection, "CategoryCodeTable", _
                                               Me, Me.SecurityID, Me.SystemID, "NONE")
                lookLastCode.InitializeLookup(Me.SQLConnection, "CategoryCodeTable", _
                                              Me, Me.SecurityID, Me.SystemID, "NONE")
                lookFirstCode.Width = 208
                lookLastCode.Width = 208
        End Select
        ' Defaulting the range to the first and last codes makes the report cover every code until
        ' the user narrows it.
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()

        Me.ResumeLayout()
    End Sub

    Private Sub frmPartUsageReports_Load(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles MyBase.Load
        ' Space(0) yields an empty string; the variable only serves as the loop variable for both
        ' fills.
        Dim sString As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Part Usage Report"

        'Initialize Report Levels ComboBox
        With Me.cmbReportLevel
            .Sorted = False
            For Each sString In Me.clsRpt.ReportLevels
                .Items.Add(sString)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

        With Me.cmbSortOrder
            .Sorted = False
            For Each sString In Me.clsRpt.SortOrders
                .Items.Add(sString)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

        ' The default date range runs from a fixed start date through today.
        dFirstDate.Text = "01/01/1980"
        dLastDate.Text = Today.ToShortDateString
        Me.ResumeLayout()

        'Set The Form Mode
        Me.FormMode = FWShared.eFormMode.ReportMode

    End Sub

    Private Sub frmPartUsageReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            'Set the Report Parameters
            clsRpt.SystemID = Me.SystemID
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            ' The checkbox is turned into one of two filter strings for the report object.
            If chkInventoryOnly.Checked Then
                clsRpt.Filter = "INVENTORY ONLY"
            Else
                clsRpt.Filter = "NO FILTER"
            End If
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text

            'Generate the Report
            clsRpt.GenerateReport(cmdOutPut)

        Catch SQLError As SqlClient.SqlException
            'Display Errors
            Dim dlgError As New FWShared.frmDisplayError
            ' SQL errors are caught before the general exception because the narrower type must
            ' come first, and the dialog takes them through its own property.
            dlgError.SQLError = SQLError
            dlgError.ShowDialog()
            dlgError.Dispose()

        Catch SystemError As System.Exception
            'Display Errors
            Dim dlgError As New FWShared.frmDisplayError
            dlgError.SystemError = SystemError
            dlgError.ShowDialog()
            dlgError.Dispose()
        Finally
            ' The cursor is restored whether generation succeeded or threw.
            Me.Cursor = Cursors.Default
        End Try

    End Sub


End Class
