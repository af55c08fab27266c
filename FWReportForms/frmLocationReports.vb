#Region " Imports "
Imports System.Data.SqlClient
#End Region

Public Class frmLocationReports : Inherits frmRptStandard

#Region " Windows Form Designer generated code "

    'Constructor calls the Windows Form Designer Generated Constructor
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        'Add control initialization after InitializeComponent() call

    End Sub
#End Region

    ''' <summary>
    ''' One instance serves every print, and each run overwrites all of its settings first.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsLocationRpts

    Private Sub frmLocationReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTemp As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Location Code Table Reports"

        Me.chkActiveOnly.Checked = True

        ' The designer sets Sorted to True; turning it off before adding keeps the ReportLevels
        ' order, so index 0 is its first entry. An empty ReportLevels list would make that index
        ' throw.
        With Me.cmbReportLevel
            .Sorted = False 'make sure the order is kept
            'fill the combobox with report levels
            For Each strTemp In clsRpt.ReportLevels
                .Items.Add(strTemp)
            Next
            'default to first entry
            .SelectedIndex = 0
            .Enabled = True
        End With


        'the default is an infinite report range
        'set the look-up to the min and max values
        Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
        Me.lookFirstCode.GetFirstCode()
        Me.lookLastCode.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
        Me.lookLastCode.GetLastCode()

        Me.ResumeLayout()
        Me.FormMode = FWShared.eFormMode.ReportMode
    End Sub

    Private Sub frmLocationReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Cursor = Cursors.WaitCursor

            'first set all of the values
            With clsRpt
                .SystemID = Me.SystemID
                .Company = Me.Company
                .SQLConnection = Me.SQLConnection
                .FormName = Me.Name
                .FirstCode = lookFirstCode.Text
                .LastCode = lookLastCode.Text
                .SortOrder = "" 'no sort options for location reports
                .ReportLevel = cmbReportLevel.Text
                .ActiveOnly = Me.chkActiveOnly.Checked
                'generate the requested report
                .GenerateReport(cmdOutPut)
            End With

        Catch ex As SqlException
            ' SqlException is caught ahead of the general handler so database errors are shown
            ' through SQLError rather than SystemError.
            Dim frmE As New FWShared.frmDisplayError
            frmE.SQLError = ex
            frmE.ShowDialog()
            frmE.Dispose()
        Catch ex As Exception
            Dim frmE As New FWShared.frmDisplayError
            frmE.SystemError = ex
            frmE.ShowDialog()
            frmE.Dispose()
        Finally
            ' This runs on success and on both error paths, so the wait cursor never stays on.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
