#Region "  Option Statements go here... "
' -------------------------------------------------
Option Explicit On
' -------------------------------------------------
#End Region

Imports FWReportClass
Partial Public Class frmReturnInventoryReports
    Inherits FWReportForms.frmRptStandard
    ' ******************************************************************************************************
    ' * frmReturnInventoryReports
    ' *
    ' *  This class wraps the clsRptStandard class.  For reports that require and "Order" by, use this wrapper as a
    ' *  template but substitues the specific clsrpt* class.
    ' *
    ' *  Documentation for this object starts on: tkt #7970
    ' *
    ' *
    ' ******************************************************************************************************

    ' PRIVATE VARIABLES =====================================================================================
    Private clsRpt As New clsReturnInventoryReports


    ' *********************************************************************************************************************************
    ' *********************************************************************************************************************************

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ' CONTROL ROUTINES ======================================================================================
    ' ***********************************************************************************************************************************
    ' * This back-end procedure was automatically created by the Report function toolbox.  It links the subclass bus. layer object
    ' * to this presentation layer object.  It also redirects the print output (cmdOutput) to a specific location (prnOutPut)
    ' *
    ' * MODIFICATIONS
    ' *      2006.11.28  Modified to pass in Sortorder property to support MOD destructor services - bug #8230
    ' *      2007.12.28  #10100: Modified to send RH values to create 'RTRN ORDER' inventory transaction lines
    ' *
    ' ***********************************************************************************************************************************
    Private Sub frmReturnInventoryReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor
            ' ==ASSIGN VARIABLES to the REPORT CLASS===================================================================

            clsRpt.SystemID = SystemID
            clsRpt.Company = Company

            clsRpt.SQLConnection = SQLConnection

            clsRpt.FormName = Me.Name
            clsRpt.Filter = cmbFilter.Text

            ' Codes are passed as typed (upper-cased by the lookups); nothing here checks that
            ' First is below Last.
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text

            ' Uses the same key the two lookups are set up on, so the First/Last range and the
            ' report order agree.
            clsRpt.SortOrder = "TRANSACTION #"

            clsRpt.GenerateReport(cmdOutPut)

        Catch SQLe As SqlClient.SqlException
            Dim frmError As New FWShared.frmDisplayError
            frmError.SQLError = SQLe
            frmError.ShowDialog()
            frmError.Dispose()
        Catch Ex As Exception
            Dim frmError As New FWShared.frmDisplayError
            frmError.SystemError = Ex
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            ' Restores the cursor on success and on error alike, so a failed report cannot leave
            ' the wait cursor showing.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmReturnInventoryReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strFilter As String = Space(0)

        Me.SuspendLayout()
        Me.Text = "Return Inventory Reports"

        ' Setup the Combobox from the Filters collection
        For Each strFilter In clsRpt.Filters
            With cmbFilter.Items
                .Add(strFilter)
            End With

            ' Re-applied on every pass, because a drop-down list only takes a text that matches an
            ' item already added. The stored filter therefore shows once its item is in the list.
            ' If Filters is empty, nothing is selected and PrintReport passes an empty filter.
            cmbFilter.Text = clsRpt.Filter
        Next

        ' Set up your lookups
        lookFirst.InitializeLookup(SQLConnection, "ReturnHeaderTable", Me, SecurityID, SystemID, _
                                                    "TRANSACTION #")
        ' Preset to the first and last codes so the default range covers the whole return table.
        lookFirst.GetFirstCode()

        lookLast.InitializeLookup(SQLConnection, "ReturnHeaderTable", Me, SecurityID, SystemID, _
                                                    "TRANSACTION #")
        lookLast.GetLastCode()

        ' setup your checkbox with it's event
        chkIncludeDescription.Checked = False

        ' Set the form mode to a SELECTION mode
        FormMode = FWShared.eFormMode.ReportMode

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' The flag is copied to clsRpt here on each click, not in PrintReport.
    ''' </summary>
    Private Sub chkIncludeDescription_Click(sender As Object, e As EventArgs) Handles chkIncludeDescription.Click
        If chkIncludeDescription.Checked = True Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If
    End Sub

End Class
