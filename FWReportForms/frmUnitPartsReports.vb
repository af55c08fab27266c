' Builds the unit parts report form, which inherits its print plumbing from frmRptStandard. On
' load it fills the report level and sort order lists from clsRpt and switches the form to report
' mode. Choosing a sort order points both range lookups at the unit or part code table and sets
' them to the first and last codes. On print it copies the connection, range, sort, level and
' active-only settings into clsRpt and generates the report, showing any error in a dialog.
#Region "Option Statements"
Option Strict On
Option Explicit On 

#End Region

#Region "Imports Statements"
Imports FWReportClass
Imports FWShared
#End Region

Public Class frmUnitPartsReports
    Inherits frmRptStandard
    ''' <summary>
    ''' One report object lives as long as the form: it supplies the list choices at load and
    ''' receives the settings at each print.
    ''' </summary>
    Private clsRpt As New clsUnitPartsRpts
    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Dim strTableName As String = Space(0)
        SuspendLayout()
        lookFirstCode.Enabled = True : lookFirstCode.Visible = True
        lookLastCode.Enabled = True : lookLastCode.Visible = True
        ' Only the two known sort texts rebind the lookups. Any other text leaves them visible and
        ' unbound, and layout is resumed before the early exit so it is not left suspended.
        Select Case cmbSortOrder.Text
            Case "BY UNIT ID"
                strTableName = "UnitMasterTable"
                lookFirstCode.Width = 100
                lookLastCode.Width = 100
            Case "BY PART CODE"
                strTableName = "PartCodeTable"
                lookFirstCode.Width = 300
                lookLastCode.Width = 300
            Case Else
                ResumeLayout()
                Exit Sub
        End Select
        ' Both lookups are initialized before the first and last codes are fetched, so the default
        ' range covers the whole chosen table.
        lookFirstCode.InitializeLookup(SQLConnection, strTableName, Me, SecurityID, SystemID, "NONE")
        lookLastCode.InitializeLookup(SQLConnection, strTableName, Me, SecurityID, SystemID, "NONE")
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True
        ResumeLayout()
    End Sub
    Private Sub frmUnitPartsReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTempText As String = Space(0)
        SuspendLayout()
        Text = "Unit Parts List"
        chkActiveOnly.Checked = True
        With cmbReportLevel
            .Sorted = False
            For Each strTempText In clsRpt.ReportLevels
                .Items.Add(strTempText)
            Next
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.ReportLevel
        End With
        With cmbSortOrder
            .Sorted = False
            For Each strTempText In clsRpt.SortOrders
                .Items.Add(strTempText)
            Next
            ' Setting index 0 selects a value and raises SelectedValueChanged, which binds the
            ' lookups. The next line then overrides the text with the report object's current sort
            ' order.
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With
        FormMode = FWShared.eFormMode.ReportMode
        ResumeLayout()
    End Sub

    Private Sub frmUnitPartsReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor
            With clsRpt
                .SystemID = SystemID
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Name
                .FirstCode = lookFirstCode.Text
                .LastCode = lookLastCode.Text
                .SortOrder = cmbSortOrder.Text
                .ReportLevel = cmbReportLevel.Text
                .ActiveOnly = chkActiveOnly.Checked
                .GenerateReport(cmdOutPut)
            End With
        Catch SQLErrorEx As SqlClient.SqlException
            Dim frmDisplayErrorInstance As New frmDisplayError
            frmDisplayErrorInstance.SQLError = SQLErrorEx
            frmDisplayErrorInstance.ShowDialog()
            frmDisplayErrorInstance.Dispose()
        Catch SysErrorEx As Exception
            Dim frmDisplayErrorInstance As New frmDisplayError
            frmDisplayErrorInstance.SystemError = SysErrorEx
            frmDisplayErrorInstance.ShowDialog()
            frmDisplayErrorInstance.Dispose()
        Finally
            ' The cursor is restored whether or not the report succeeds.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
