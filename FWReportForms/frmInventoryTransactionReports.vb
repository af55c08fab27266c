' Lets the user pick an inventory transaction report, a sort order, a code range and a date range,
' then hands them to one report object that produces the output. Load fills the report list from
' that object's TypeReports and sets the defaults. Choosing a report rebuilds the sort-order list
' and selects its only entry, which in turn runs SetLookups to point both code lookups at the
' matching table. PrintReport copies the connection, company and every selection into the same
' object and calls GenerateReport.
Option Strict Off
Option Explicit On
Imports FWReportClass
Imports FWReportClass.clsStandardReport
Imports FWShared
Public Class frmInventoryTransactionReports
	Inherits frmRptStandard
    ''' <summary>
    ''' One instance lives as long as the form, so settings such as IncludeDescription carry over
    ''' from one print to the next.
    ''' </summary>
    Private clsRpt As New clsInventoryTransactionRpts

    Private Sub chkIncludeDescription_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If

    End Sub

    Private Sub cmbFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLookups()

    End Sub

    Private Sub cmbSelectReport_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectReport.SelectedValueChanged
        ' Every report name coming from TypeReports must match a case below: an unmatched name
        ' leaves the list empty, and setting SelectedIndex to 0 then throws.
        cmbSortOrder.Items.Clear()
        cmbSortOrder.Sorted = False

        Select Case cmbSelectReport.Text
            Case "ADJUSTMENT TRANSACTION LIST", "FLUID TICKET TRANSACTION LIST"
                With cmbSortOrder.Items
                    .Add("LOCATION CODE")
                End With
            Case "VENDOR PURCHASE REPORT", "RETURN TRANSACTION LIST"
                With cmbSortOrder.Items
                    .Add("VENDOR CODE")
                End With
            Case "PURCHASE ORDER TRANSACTION LIST"
                With cmbSortOrder.Items
                    .Add("VENDOR CODE")
                End With
            Case "SUPPLIES TRANSACTION LIST"
                With cmbSortOrder.Items
                    .Add("EMPLOYEE CODE")
                End With
            Case "TRANSFER TRANSACTION LIST"
                With cmbSortOrder.Items
                    .Add("LOCATION CODE")
                End With
            Case "REPAIR ORDER TRANSACTION LIST"
                With cmbSortOrder.Items
                    .Add("LOCATION CODE")
                End With
        End Select

        ' After Clear the index is -1, so this assignment always raises SelectedIndexChanged,
        ' which refreshes the lookups for the new sort order.
        cmbSortOrder.SelectedIndex = 0

    End Sub

    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged
        SetLookups()

    End Sub

    Private Sub frmInventoryTransactionReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTypeReport As String
        Dim objTypeReports As IEnumerator

        sTypeReport = Space(0)
        Me.SuspendLayout()

        Me.Text = "Inventory Transaction Reports"

        'Type of Report
        With cmbSelectReport
            .Sorted = False
            ' Option Strict Off lets each Object from Current be assigned to a String without a
            ' cast.
            objTypeReports = clsRpt.TypeReports.GetEnumerator
            Do While objTypeReports.MoveNext
                sTypeReport = objTypeReports.Current
                .Items.Add(sTypeReport)
            Loop
            ' Setting the index raises SelectedValueChanged, so the sort list and lookups are
            ' filled before the form is shown. The later Text assignment selects the adjustment
            ' list by name.
            .SelectedIndex = 0
            .Enabled = True
            .Text = "ADJUSTMENT TRANSACTION LIST"
        End With

        'Set default dates
        dFirstDate.Text = "01/01/1980"
        dFirstDate.Enabled = True
        ' The default range runs from 01/01/1980 to today, written in the current culture's short
        ' date format.
        dLastDate.Text = Today.ToShortDateString
        dLastDate.Enabled = True

        chkIncludeDescription.Checked = False

        FormMode = eFormMode.ReportMode
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' The base form raises this event with an output command, which is passed unchanged to
    ''' GenerateReport.
    ''' </summary>
    Private Sub frmInventoryTransactionReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport

        Try
            Me.Cursor = Cursors.WaitCursor
            With clsRpt
                .SystemID = SystemID
                .Company = Company
                .SQLConnection = SQLConnection
                .FormName = Me.Name
                .TypeReport = cmbSelectReport.Text
                ' The codes come from lookups that SetLookups bound to the table for the chosen
                ' sort order, so their meaning depends on cmbSortOrder.
                .FirstCode = lookFirst.Text
                .LastCode = lookLast.Text
                .FirstDate = dFirstDate.DateValue
                .LastDate = dLastDate.DateValue
                .SortOrder = cmbSortOrder.Text

                .GenerateReport(cmdOutPut)
            End With
        Catch ex As SqlClient.SqlException
            ' SqlException derives from Exception, so it must be caught first to reach the
            ' SQL-specific display.
            Dim dspError As New frmDisplayError
            dspError.SQLError = ex
            dspError.ShowDialog()
            dspError.Dispose()
        Catch ex As Exception
            Dim dspError As New frmDisplayError
            dspError.SystemError = ex
            dspError.ShowDialog()
            dspError.Dispose()
        Finally
            ' Runs on success and on failure alike, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Any other sort text, including VENDOR CODE or an empty string, falls through to
    ''' VendorCodeTable. Both lookups use the same table, and first-code and last-code defaults make
    ''' the initial range cover every code.
    ''' </summary>
    Private Sub SetLookups()
        Select Case cmbSortOrder.Text
            Case "EMPLOYEE CODE"
                lookFirst.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
                lookFirst.GetFirstCode()
                lookLast.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
                lookLast.GetLastCode()
            Case "LOCATION CODE"
                lookFirst.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
                lookFirst.GetFirstCode()
                lookLast.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLast.GetLastCode()

            Case "PART CODE"
                lookFirst.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
                lookFirst.GetFirstCode()
                lookLast.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLast.GetLastCode()
            Case Else
                lookFirst.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                lookFirst.GetFirstCode()
                lookLast.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
                lookLast.GetLastCode()
        End Select

    End Sub

End Class
