#Region "Imports Statements"

Imports AlneTia
Imports FWRptControls
Imports FWRptShared
Imports ObnoZa

#End Region

Public Class frmLocationReports
    Inherits FWRptConForms.frmRptStandard

#Region " Windows Form Designer generated code "

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Class Level Declarations"

    ''' <summary>
    ''' One instance serves every print from this form, so each print sets every property again
    ''' before generating.
    ''' </summary>
    Private clsRpt As New clsLocationRpts

#End Region

#Region "Event Procedures"

    Private Sub frmLocationReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Purpose:   Form variables and set defaults
        'Procedure: Standard Form Load Routine
        Dim strReportType As String = Space(0)
        Me.SuspendLayout()
        Me.Text = "Location Code Table Reports"
        chkActiveOnly.Checked = True
        With cmbReportLevel
            ' The designer sets Sorted to True, so this must be turned off before the items
            ' are added, or the list would come out alphabetical.
            .Sorted = False 'the odd little item has to be at the end of the list
            For Each strReportType In clsRpt.ReportLevels
                .Items.Add(strReportType)
            Next

            ' This throws if ReportLevels returns no entries.
            .SelectedIndex = 0
            .Enabled = True
        End With
        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        lookFirstCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
        lookFirstCode.GetFirstCode()
        lookLastCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
        lookLastCode.GetLastCode()
        Me.ResumeLayout()
    End Sub

    Private Sub frmLocationReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        'Purpose:   To generate the new report following the Print click event and save changes
        'Inputs:    cmdOutPut  - to be sent to the REPORT CLASS
        'Procedure: Standard GenerateReport Routine

        Try
            Me.Cursor = Cursors.WaitCursor
            clsRpt.Company = Me.Company
            clsRpt.SQLConnection = Me.SQLConnection
            clsRpt.FormName = Me.Name

            ' The lookup text is passed exactly as typed, with no check that the first value
            ' comes before the last.
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = ""
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked

            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlClient.SqlException
            Dim DispErr1 As frmDisplayError = New frmDisplayError
            DispErr1.SQLError = ex
            DispErr1.ShowDialog()
            DispErr1.Dispose()
            'Shows the SQL error and the Error Number
            Exit Sub
        Catch ex As System.Exception
            Dim DispErr2 As frmDisplayError = New frmDisplayError
            DispErr2.SystemError = ex
            DispErr2.ShowDialog()
            DispErr2.Dispose()
            'Shows the system error and the Error Number
            Exit Sub
        Finally
            ' This runs even after Exit Sub, so the wait cursor stays on while the error
            ' dialog is open.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
