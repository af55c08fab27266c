' Adjustment reports are run from this form over a range of companies and a range of adjustment
' transaction numbers. On load, four lookups are set up, two against the system control table and
' two against the adjustment header table. The description checkbox sets a flag on a report object
' that the form holds for its whole life. When the base form raises PrintReport, the lookup text
' and connection are copied onto that object before the report is generated. Errors are shown in
' an error dialog.
Option Strict On
Option Explicit On
Imports AlneTia
Imports FWRptControls
Imports ObnoZa
Imports FWRptShared
Imports System.Data.SqlClient


Public Class frmAdjustmentReports
    Inherits frmRptStandard
    ' *************************************************************************************************
    ' Name            :   frmAdjustmentReports
    '
    ' Description     :   Reports for Adjustment Register 
    '
    ' Date            :   June 6, 2003
    '
    ' *************************************************************************************************
    ' Variable declarations
    Dim clsRpt As New clsAdjustmentRpts

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The flag changes only here, on a Click, and is not read back from the checkbox when the
    ''' report prints.
    ''' </summary>
    Private Sub chkIncludeDescription_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked = True Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If
    End Sub

    Private Sub frmAdjustmentReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSpace As String

        strSpace = Space(0)
        Me.SuspendLayout()

        Me.Text = "Adjustment Reports"

        ' Each range pair uses the same table and field, so the first and last boxes bound a
        ' single range.
        lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()
        lookFirst.InitializeLookup(SQLConnection, "AdjustmentHeaderTable", Me, "TRANSACTION #")
        lookFirst.GetFirstCode()
        lookLast.InitializeLookup(SQLConnection, "AdjustmentHeaderTable", Me, "TRANSACTION #")
        lookLast.GetLastCode()

        chkIncludeDescription.Checked = False
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The output choice arrives from the base form's event and is handed unchanged to
    ''' GenerateReport.
    ''' </summary>
    Private Sub frmAdjustmentReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        ' ******************************************************************************
        ' Purpose       :   Generates Adjustment Report
        '
        ' Date          :   September 11, 2003
        '
        ' ******************************************************************************
        Try

            ' Change the cursor
            Me.Cursor = Cursors.WaitCursor

            ' The same report object is reused on every print, so any property not reassigned
            ' here, such as IncludeDescription, keeps its earlier value.
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text
            clsRpt.GenerateReport(cmdOutPut)

            ' Leaving the Try this way still runs Finally, so the cursor is reset on success too.
            Exit Sub

        Catch ex1 As SqlException
            ' SQL errors are caught before the general Exception clause because catch clauses are
            ' tried in order.
            Dim frmError As New frmDisplayError
            frmError.SQLError = ex1
            frmError.ShowDialog()
            frmError.Dispose()

        Catch ex2 As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = ex2
            frmError.ShowDialog()
            frmError.Dispose()

        Finally
            ' Change the cursor
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
