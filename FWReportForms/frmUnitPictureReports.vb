' Lets the user choose a report level, a sort order, a first and last code, and an active-only
' filter, then has a clsUnitPictureRpts object build the report. Load fills both combo boxes from
' that object's lists and current values. Changing the sort order rebinds the two code lookups to
' the table for that order and fills them with its first and last codes. PrintReport copies every
' choice into the same object and shows any failure in an error dialog.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared

Public Class frmUnitPictureReports
    Inherits frmRptStandard
    ''' <summary>
    ''' The same instance supplies the combo lists at load and receives the settings at print time.
    ''' </summary>
    Dim clsRpt As New FWReportClass.clsUnitPictureRpts

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim table As String = Space(0)

        With Me
            .SuspendLayout()
            lookFirstCode.Enabled = True
            lookFirstCode.Visible = True
            lookLastCode.Enabled = True
            lookLastCode.Visible = True

            ' For any other sort text, the lookups stay visible but are not rebound, and layout is
            ' resumed before the early exit.
            Select Case cmbSortOrder.Text
                Case "BY UNIT ID"
                    table = "UnitMasterTable"
                    lookFirstCode.Width = 100
                    lookLastCode.Width = 100
                Case "BY ASSEMBLY CODE"
                    table = "AssemblyCodeTable"
                    lookFirstCode.Width = 300
                    lookLastCode.Width = 300
                Case Else
                    .ResumeLayout()
                    Exit Sub
            End Select
            lookFirstCode.InitializeLookup(SQLConnection, table, Me, SecurityID, SystemID, "NONE")
            lookLastCode.InitializeLookup(SQLConnection, table, Me, SecurityID, SystemID, "NONE")
            ' The range starts out covering the whole table, from its first code to its last.
            lookFirstCode.GetFirstCode()
            lookFirstCode.Enabled = True
            lookLastCode.GetLastCode()
            lookLastCode.Enabled = True
            .ResumeLayout()
        End With
    End Sub

    Private Sub frmUnitPictureReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strItem As String = Space(0)
        Dim cbx As FWControls.FWComboBox

        Me.SuspendLayout()
        Me.Text = "Unit Picture Reports"

        chkActiveOnly.Checked = True

        cbx = cmbReportLevel
        cbx.Sorted = False
        For Each strItem In clsRpt.ReportLevels
            Call cbx.Items.Add(strItem)
        Next
        cbx.SelectedIndex = 0
        cbx.Enabled = True

        ' The object's current ReportLevel replaces the index 0 default that was just selected.
        cbx.Text = clsRpt.ReportLevel

        cbx = cmbSortOrder
        cbx.Sorted = False
        For Each strItem In clsRpt.SortOrders
            Call cbx.Items.Add(strItem)
        Next
        cbx.SelectedIndex = 0
        cbx.Enabled = True

        cbx.Text = clsRpt.SortOrder

        FormMode = eFormMode.ReportMode
        Me.ResumeLayout()

    End Sub

    Private Sub frmUnitPictureReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            With clsRpt
                .SystemID = SystemID
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Me.Name
                .FirstCode = lookFirstCode.Text
                .LastCode = lookLastCode.Text
                .SortOrder = cmbSortOrder.Text
                .ReportLevel = cmbReportLevel.Text
                .ActiveOnly = chkActiveOnly.Checked
                .GenerateReport(cmdOutPut)
            End With
        Catch sqlEx As SqlException
            ' This Catch must stay above the general one, because SqlException derives from
            ' Exception.
            Dim frm As New FWShared.frmDisplayError
            frm.SQLError = sqlEx
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            Dim frm As New FWShared.frmDisplayError
            frm.SystemError = ex
            frm.ShowDialog()
            frm.Dispose()
        Finally
            ' The default cursor is restored whether or not the report succeeded.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

End Class
