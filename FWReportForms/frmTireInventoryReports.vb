' Lets the user choose a tire report and its options, then hands those choices to a report class
' that builds the output. On Load, the combo boxes are filled from the lists that the report class
' supplies. Selecting the first entry in each list raises the change handlers, so the report type
' sets the sort choices and the date controls. The sort choice then points both code lookups at
' the matching table and fills in the first and last codes. PrintReport copies every setting into
' the report class and calls GenerateReport, showing any failure in an error dialog.
Imports System.Data.SqlClient
Public Class frmTireInventoryReports
    Inherits FWReportForms.frmRptStandard

    ''' <summary>
    ''' A single instance serves the whole life of the form. It provides the option lists at Load
    ''' and receives the parameters on every print, so values from an earlier print stay until they
    ''' are overwritten.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsTireInventoryRpts
    Private Sub cmbTypeReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeReport.SelectedIndexChanged
        ' Clearing first keeps the sort options of one report type from building up on top of
        ' another's. If the type text matches no case below, the list stays empty and the date
        ' controls keep their previous state.
        Me.cmbSortOrder.Items.Clear()

        Select Case Me.cmbTypeReport.Text
            Case "TIRE INVENTORY REPORT"
                ' The inventory and cost analysis reports ignore dates, so the range is disabled
                ' for them. The flat and retread reports allow the user to edit it.
                Me.dFirstDate.Enabled = False
                Me.dLastDate.Enabled = False

                With Me.cmbSortOrder
                    .Sorted = False
                    .Items.Add("TIRE ID")
                    .Items.Add("UNIT ID")
                    ' Setting the index raises SelectedValueChanged, which sets up the code
                    ' lookups for this sort order.
                    .SelectedIndex = 0
                    .Enabled = True
                End With

            Case "TIRE FLAT REPORT"
                Me.dFirstDate.Enabled = True
                Me.dLastDate.Enabled = True

                With Me.cmbSortOrder
                    .Sorted = False
                    .Items.Add("TIRE ID")
                    .Items.Add("UNIT ID")
                    .SelectedIndex = 0
                    .Enabled = True
                End With

            Case "TIRE RETREAD REPORT"
                Me.dFirstDate.Enabled = True
                Me.dLastDate.Enabled = True

                With Me.cmbSortOrder
                    .Sorted = False
                    .Items.Add("TIRE ID")
                    .SelectedIndex = 0
                    .Enabled = True
                End With

            Case "TIRE COST ANALYSIS REPORT"
                Me.dFirstDate.Enabled = False
                Me.dLastDate.Enabled = False

                With Me.cmbSortOrder
                    .Sorted = False
                    .Items.Add("DEFINITION CODE")
                    .SelectedIndex = 0
                    .Enabled = True
                End With

        End Select

    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        Me.SuspendLayout()

        ' Each sort key maps to the table its code range is looked up in. For example, "UNIT ID"
        ' ranges over UnitMasterTable, so FirstCode and LastCode hold unit codes and not tire
        ' codes.
        Select Case Me.cmbSortOrder.Text
            Case "TIRE ID"
                Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "TireInventoryTable", Me, Me.SecurityID, Me.SystemID, "NONE")
                Me.lookLastCode.InitializeLookup(Me.SQLConnection, "TireInventoryTable", Me, Me.SecurityID, Me.SystemID, "NONE")
                Me.lookFirstCode.Width = 109
                Me.lookLastCode.Width = 109
            Case "UNIT ID"
                Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, Me.SecurityID, Me.SystemID, "NONE")
                Me.lookLastCode.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, Me.SecurityID, Me.SystemID, "NONE")
                Me.lookFirstCode.Width = 109
                Me.lookLastCode.Width = 109
            Case "DEFINITION CODE"
                Me.lookFirstCode.InitializeLookup(Me.SQLConnection, "TireDefinitionCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
                Me.lookLastCode.InitializeLookup(Me.SQLConnection, "TireDefinitionCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
                ' Definition codes get wider lookup boxes than tire or unit IDs.
                Me.lookFirstCode.Width = 209
                Me.lookLastCode.Width = 209
        End Select

        ' Runs even when no case matched, so the range is reset to the full first-to-last span of
        ' whichever table the lookups were last set to.
        Me.lookFirstCode.GetFirstCode()
        Me.lookLastCode.GetLastCode()

        Me.ResumeLayout()

    End Sub

    Private Sub frmTireInventoryReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTmp As String = Space(0)
        Me.SuspendLayout()

        ' INITIALIZE COMBO BOXES
        Me.Text = "Tire Inventory Reports"

        With Me.cmbTypeReport
            .Sorted = False
            ' Each list comes from the report class, and selecting index 0 needs at least one
            ' entry in it. For cmbTypeReport, that selection also runs the type handler.
            For Each strTmp In Me.clsRpt.TypeReports
                .Items.Add(strTmp)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

        With Me.cmbReportLevel
            .Sorted = False
            For Each strTmp In Me.clsRpt.ReportLevels
                .Items.Add(strTmp)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

        With Me.cmbFilter
            .Sorted = False
            For Each strTmp In Me.clsRpt.Filters
                .Items.Add(strTmp)
            Next
            .SelectedIndex = 0
            .Enabled = True
        End With

        'ENABLE OR DISABLE DATE RANGES 
        Me.dFirstDate.Text = "01/01/1980"
        ' By default the range runs from a fixed early date to today, which takes in practically
        ' all records.
        Me.dLastDate.Text = Today.ToShortDateString
        Me.dFirstDate.Enabled = False
        Me.dLastDate.Enabled = False

        Me.ResumeLayout()
        Me.FormMode = FWShared.eFormMode.ReportMode

    End Sub


    Private Sub frmTireInventoryReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            'GENERATE REPORT
            Me.clsRpt.SystemID = Me.SystemID
            Me.clsRpt.Company = Me.Company
            Me.clsRpt.SQLConnection = Me.SQLConnection
            Me.clsRpt.FormName = Me.Name
            ' The codes and dates are sent even when their controls are disabled, so the report
            ' class decides whether to use them.
            Me.clsRpt.FirstCode = Me.lookFirstCode.Text
            Me.clsRpt.LastCode = Me.lookLastCode.Text
            Me.clsRpt.FirstDate = Me.dFirstDate.DateValue
            Me.clsRpt.LastDate = Me.dLastDate.DateValue
            Me.clsRpt.TypeReport = Me.cmbTypeReport.Text
            Me.clsRpt.ReportLevel = Me.cmbReportLevel.Text
            Me.clsRpt.SortOrder = Me.cmbSortOrder.Text
            Me.clsRpt.Filter = Me.cmbFilter.Text
            Me.clsRpt.GenerateReport(cmdOutPut)
        Catch Excep As SqlException
            Dim frmError As New FWShared.frmDisplayError
            frmError.SQLError = Excep 'pass SQL error object to error form
            frmError.ShowDialog()
            frmError.Dispose()
        Catch Excep As Exception
            Dim frmError As New FWShared.frmDisplayError
            frmError.SystemError = Excep 'pass system error object to error form
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            ' Resets the cursor on success and on failure alike.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


End Class
