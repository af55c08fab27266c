' Gathers inventory transaction report settings and passes them to a report object that produces
' the output. Choosing a report type fills the sort-order list and selects that entry. The
' sort-order handler then loads the first and last code lookups from the table that matches the
' sort order. Printing copies every control value onto the shared report object and then calls
' GenerateReport. Any exception it raises is shown in an error dialog.
Option Strict Off
Option Explicit On

Imports AlneTia
Imports FWRptShared
Imports System.Data.SqlClient
Imports System.IO

Public Class frmInventoryTransactionReports
    Inherits FWRptConForms.frmRptStandard

    ''' <summary>
    ''' One report object serves the whole form; IncludeDescription is set on it whenever the
    ''' checkbox is clicked, while the remaining properties are set just before each print.
    ''' </summary>
    Private clsRpt As New clsInventoryTransactionRpts

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub chkIncludeDescription_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked = True Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If
    End Sub

    Private Sub cmbFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetLookups()
    End Sub

    Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
        ' Clearing first keeps the list at the single entry added below, so selecting index 0
        ' afterwards raises SelectedIndexChanged and SetLookups reloads the code range for that
        ' report.
        cmbSortOrder.Items.Clear()

        cmbSortOrder.Sorted = False
        Select Case cmbSelectReport.Text
            ' Vendor-based reports get VENDOR CODE, which SetLookups handles in its Case Else
            ' branch.
            Case "ADJUSTMENT TRANSACTION LIST", "FLUID TICKET TRANSACTION LIST"     'Both use location
                cmbSortOrder.Items.Add("LOCATION CODE")
            Case "VENDOR PURCHASE REPORT", "RETURN TRANSACTION LIST"     'Both use vendor
                cmbSortOrder.Items.Add("VENDOR CODE")
            Case "PURCHASE ORDER TRANSACTION LIST"
                cmbSortOrder.Items.Add("VENDOR CODE")
            Case "SUPPLIES TRANSACTION LIST"
                cmbSortOrder.Items.Add("EMPLOYEE CODE")
            Case "TRANSFER TRANSACTION LIST"     'Both are location
                cmbSortOrder.Items.Add("LOCATION CODE")
            Case "REPAIR ORDER TRANSACTION LIST"
                cmbSortOrder.Items.Add("LOCATION CODE")
        End Select
        'can only add one.  Select the first item in the list
        cmbSortOrder.SelectedIndex = 0

    End Sub

    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged
        SetLookups()
    End Sub

    Private Sub frmInventoryTransactionReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strTemp As String = Space(0)

        Me.SuspendLayout()

        Me.Text = "Inventory Transaction Reports"

        With Me.cmbSelectReport
            .Sorted = False
            ' With Sorted off, the items keep the order in which TypeReports returns them.
            For Each strTemp In clsRpt.TypeReports
                .Items.Add(strTemp)
            Next
            ' Setting the index raises SelectedValueChanged, so the sort order and code lookups
            ' are filled before the company lookups below are initialised.
            .SelectedIndex = 0
            .Enabled = True
            .Text = "ADJUSTMENT TRANSACTION LIST"
        End With

        ' The company range starts at the first and ends at the last code that the lookups find in
        ' SystemControlTable.
        Call lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookFirstCompany.GetFirstCode()
        Call lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        lookLastCompany.GetLastCode()

        'Build the lookups and insert the default values.

        dFirstDate.Text = "01/01/1980"
        ' The date range starts at a fixed early date and ends at today's date.
        dFirstDate.Enabled = True
        dLastDate.Text = Today.ToShortDateString
        dLastDate.Enabled = True

        'Include Description default = no
        chkIncludeDescription.Checked = False
        Me.ResumeLayout()

    End Sub

    Private Sub frmInventoryTransactionReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        ' FileLoadException and SqlException are caught before the general Exception; SQL errors
        ' go to the dialog's SQLError property and all others to SystemError.
        Try

            ' The Finally block restores the default cursor whether or not GenerateReport
            ' succeeds.
            Me.Cursor = Cursors.WaitCursor

            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name

            ' The report type and sort order are passed as the exact display text of the combo
            ' boxes.
            clsRpt.TypeReport = cmbSelectReport.Text

            ' Both company and code ranges are sent as lookup text, so a value typed by the user
            ' passes through unchanged.
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue

            clsRpt.SortOrder = cmbSortOrder.Text

            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As FileLoadException
            Dim frmError As New frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()

        Catch sqlEx As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = sqlEx
            frmError.ShowDialog()
            frmError.Dispose()

        Catch exErr As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = exErr
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub SetLookups()
        ' Both lookups are pointed at the same table, so the code range is always drawn from one
        ' list.
        Select Case cmbSortOrder.Text
            Case "EMPLOYEE CODE"
                lookFirst.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
                lookFirst.GetFirstCode()
                lookLast.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, "NONE")
                lookLast.GetLastCode()
            Case "LOCATION CODE"
                lookFirst.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
                lookFirst.GetFirstCode()
                lookLast.InitializeLookup(SQLConnection, "LocationCodeTable", Me, "NONE")
                lookLast.GetLastCode()
            Case "PART CODE"
                lookFirst.InitializeLookup(SQLConnection, "PartCodeTable", Me, "NONE")
                lookFirst.GetFirstCode()
                lookLast.InitializeLookup(SQLConnection, "PartCodeTable", Me, "NONE")
                lookLast.GetLastCode()
            ' VENDOR CODE lands here, as does any other text, including an empty sort order.
            Case Else
                lookFirst.InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
                lookFirst.GetFirstCode()
                lookLast.InitializeLookup(SQLConnection, "VendorCodeTable", Me, "NONE")
                lookLast.GetLastCode()
        End Select

    End Sub

End Class
