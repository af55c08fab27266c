Imports FWShared

Public Class frmUnitWarrantyReports
    Inherits frmRptStandard
    Dim clsRpt As New FWReportClass.clsUnitWarrantyRpts

    Private Sub frmUnitWarrantyReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strSortOrder As String = Space(0)

        SuspendLayout()

        'This information is set for the title of the form
        Me.Text = "Unit Warranty Reports"

        'This information is used to initialize the Lookups
        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True

        'This information is used to place value in the number boxes
        numDays.TypeNumber = FWShared.eTypeNumber.eInteger
        ' This replaces the Currency type and "$0" text set in the designer, so days, miles and
        ' hours show as plain counts.
        numDays.Text = "0"
        numMiles.TypeNumber = FWShared.eTypeNumber.eInteger
        numMiles.Text = "0"
        numHours.TypeNumber = FWShared.eTypeNumber.eInteger
        numHours.Text = "0"

        'This information is used to initialize the report and sort order comboboxes
        With cmbSelectReport
            ' Sorted is switched off here because the designer turns it on. Sorted order would put
            ' EXTENDED first, so index 0 would no longer be the standard report.
            .Sorted = False
            .Items.Add("STANDARD WARRANTY EXPIRATION REPORT")
            .Items.Add("EXTENDED WARRANTY EXPIRATION REPORT")
            'This code puts a value in the combobox and makes it visible to the user
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.TypeReport
        End With

        With cmbSortOrder
            ' Items keep the order of clsRpt.SortOrders, which must hold at least one entry for
            ' index 0 to be selected. Selecting it raises SelectedValueChanged, which sets up the
            ' code lookups.
            .Sorted = False
            'Loop to add the items into the collection
            For Each strSortOrder In clsRpt.SortOrders
                .Items.Add(strSortOrder)
            Next strSortOrder
            'This code puts a value in the combobox and makes it visible to the user
            .SelectedIndex = 0
            .Enabled = True
            .Text = clsRpt.SortOrder
        End With

        FormMode = eFormMode.ReportMode

        ResumeLayout()

    End Sub
    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged
        'This code is used to allow the user to select either unit ids or class codes to input.

        Dim strTable As String = Space(0)

        SuspendLayout()

        'If user selects BY UNIT ID, then codes are unit ids
        If cmbSortOrder.Text = "BY UNIT ID" Then
            strTable = "UnitMasterTable"
            'If user selects BY CLASS CODE, then codes are classcodes
        ElseIf cmbSortOrder.Text = "BY CLASS CODE" Then
            strTable = "ClassCodeTable"
        Else
            ' Layout is resumed before leaving so the SuspendLayout above stays balanced.
            ResumeLayout()
            Exit Sub
        End If

        'This sets values within the lookup for First and Last Codes
        lookFirstCode.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")
        lookLastCode.InitializeLookup(SQLConnection, strTable, Me, SecurityID, SystemID, "NONE")

        'This code is used to select all codes for the report
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

        ResumeLayout()

    End Sub

    Private Sub frmUnitWarrantyReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        Try
            Cursor = Cursors.WaitCursor
            clsRpt.SystemID = SystemID
            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Name
            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            ' The boxes allow at most 999,999,999, which fits in an Integer, so CInt cannot
            ' overflow.
            clsRpt.Days = CInt(numDays.Value)
            clsRpt.Hours = CInt(numHours.Value)
            clsRpt.Miles = CInt(numMiles.Value)
            clsRpt.SortOrder = cmbSortOrder.Text
            clsRpt.TypeReport = cmbSelectReport.Text
            clsRpt.GenerateReport(cmdOutPut)
        Catch ex As SqlClient.SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Catch ex As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
