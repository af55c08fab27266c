' Collects a code range, sort order, report level and active-only flag for a unit tickler list,
' then passes them to a report object to produce output. On load, both combo boxes are filled from
' the report object's lists. Changing the sort order rebinds the two range lookups to the matching
' table and refills them. When the base form raises its print event, the current selections are
' copied into the report object before it generates, and any exception is shown in an error
' dialog.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FWShared
Imports FWShared.Utils
Imports FWShared.ADOData

#Region " System.Windows.Forms.Form "

Public Class frmUnitTicklerReports
    Inherits FWReportForms.frmRptStandard

    ''' <summary>
    ''' One report object lives as long as the form; it supplies the combo lists on load and
    ''' receives the settings on each print, so values from an earlier print remain on it.
    ''' </summary>
    Private clsRpt As FWReportClass.clsUnitTicklerRpts = New FWReportClass.clsUnitTicklerRpts

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim strTable As String = Space(0)

        Me.SuspendLayout()

        lookFirstCode.Enabled = True
        lookFirstCode.Visible = True
        lookLastCode.Enabled = True
        lookLastCode.Visible = True

        ' Only the two listed sort texts rebind the lookups; any other text exits early, leaving
        ' them enabled, visible and bound to whatever table they had before.
        Select Case cmbSortOrder.Text
            Case "BY UNIT ID"
                strTable = "UnitMasterTable"

                lookFirstCode.Width = 100
                lookLastCode.Width = 100

            Case "BY REPAIR CODE"
                strTable = "RepairCodeTable"

                lookFirstCode.Width = 206
                lookLastCode.Width = 206

            Case Else
                Me.ResumeLayout()
                Exit Sub
        End Select

        lookFirstCode.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")
        lookLastCode.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")

        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitTicklerReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTemp As String = Space(0)
        Me.SuspendLayout()
        Me.Text = "Unit Tickler List"
        chkActiveOnly.Checked = True

        With cmbReportLevel
            .Sorted = False
            For Each strTemp In clsRpt.ReportLevels
                .Items.Add(strTemp)
            Next
            ' Selecting index 0 and then setting Text to the report object's current value makes
            ' that value win when it is in the list.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With

        With cmbSortOrder
            .Sorted = False
            For Each strTemp In clsRpt.SortOrders
                .Items.Add(strTemp)
            Next
            ' Selecting an item here raises SelectedValueChanged, so the range lookups are first
            ' initialized during load.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

        Me.FormMode = eFormMode.ReportMode
        Me.ResumeLayout()
    End Sub

    Private Sub frmUnitTicklerReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.ActiveOnly = chkActiveOnly.Checked

            ' It runs only after every form setting above has been copied, so the report uses the
            ' current selections.
            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As SqlException
            ' SQL errors go to the dialog's SQLError property, other errors to SystemError; each
            ' dialog is disposed once closed.
            Dim frmErr As New frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
            frmErr.Dispose()

        Catch ex As Exception
            Dim frmErr As New frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
            frmErr.Dispose()
        Finally
            ' The wait cursor is cleared whether generation succeeds or fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class

#End Region
