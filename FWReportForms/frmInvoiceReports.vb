' Lets the user choose a range of invoice transaction numbers and print an invoice report for it.
' The form's settings are copied into one shared report object, which builds the output when the
' base form raises PrintReport.
Imports FWShared
Imports FWReportClass
Imports System.Data.SqlClient
Imports FWControls
Imports GarroRo

Public Class frmInvoiceReports

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' This lives as long as the form. Both the checkbox handler and the print handler write to it,
    ''' so a description choice carries into every later print.
    ''' </summary>
    Dim clsRpt As New clsInvoiceReports
    ''' <summary>
    ''' By the time Click fires, Checked already shows the new state.
    ''' </summary>
    Private Sub chkIncludeDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked = True Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If
    End Sub

    Private Sub frmInvoiceReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SuspendLayout()
        Text = "Invoice Reports"

        ' Both lookups use the same table and key, so their two codes bound one range of
        ' transaction numbers.
        lookFirst.InitializeLookup(SQLConnection, "InvoiceHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
        lookFirst.GetFirstCode()

        lookLast.InitializeLookup(SQLConnection, "InvoiceHeaderTable", Me, SecurityID, SystemID, "TRANSACTION #")
        lookLast.GetLastCode()

        ' Setting Checked in code does not raise Click, so IncludeDescription changes only when
        ' the user clicks.
        chkIncludeDescription.Checked = False

        FormMode = eFormMode.ReportMode
        ResumeLayout()
    End Sub

    Private Sub frmInvoiceReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport

        Try
            Cursor = Cursors.WaitCursor

            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Name
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text
            ' This sort key matches the key the lookups were built on.
            clsRpt.SortOrder = "TRANSACTION #"

            clsRpt.GenerateReport(cmdOutPut)

        Catch SQLex As SqlException
            Dim dspErr As New frmDisplayError
            dspErr.SQLError = SQLex
            dspErr.ShowDialog()
            dspErr.Dispose()
        Catch ex As Exception
            Dim dspErr As New frmDisplayError
            dspErr.SystemError = ex
            dspErr.ShowDialog()
            dspErr.Dispose()
        Finally
            ' Finally puts the cursor back even when the report fails.
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
