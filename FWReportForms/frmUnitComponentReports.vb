Public Class frmUnitComponentReports

    ''' <summary>
    ''' One report object serves the whole life of the form, and PrintReport resets every property
    ''' before each run.
    ''' </summary>
    Dim clsRpt As New FWReportClass.clsUnitComponentRpts

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmUnitComponentReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strItems As String = Space(0)

        Me.SuspendLayout()

        'set the form caption
        Me.Text = "Unit Component Reports"

        lookFirstCode.Enabled = True
        lookLastCode.Enabled = True
        chkActiveOnly.Enabled = True
        chkActiveOnly.Checked = True


        'Initilize the report objects properites;
        ''strItems is a variable to store the report headings collection split out

        With cmbReportLevel

            ' The designer sets Sorted to True. Turning it off before adding items keeps the order
            ' the report class supplies.
            .Sorted = False
            'get each collection heading in the reports collection
            For Each strItems In clsRpt.ReportLevels
                ' and add it to the combobox item collection
                .Items.Add(strItems)
            Next strItems
            'set the index at 0
            .SelectedIndex = 0

            .Enabled = True
            'show the first report heading in the report object
            .Text = clsRpt.ReportLevel
        End With

        'repeat the process for sort orders
        With cmbSortOrder

            ' Same as above, so sort orders keep the report class's order.
            .Sorted = False

            For Each strItems In clsRpt.SortOrders
                .Items.Add(strItems)
            Next strItems

            ' Index 0 must exist, so this throws if the report class supplies no sort orders.
            .SelectedIndex = 0
            .Enabled = True
            ' This text must match a Case label in cmbSortOrder_SelectedValueChanged, or the code
            ' lookups are not set up.
            .Text = clsRpt.SortOrder
        End With

        ' set the form mode
        FormMode = FWShared.eFormMode.ReportMode

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Raised by the base form. The cursor is restored in Finally whether the report succeeds or
    ''' fails.
    ''' </summary>
    Private Sub frmUnitComponentReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport

        Try

            'change the cursor to the hourglass icon
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            'set the report properties
            clsRpt.SystemID = SystemID ' the system that started the report
            clsRpt.Company = Company ' the company id 
            clsRpt.SQLConnection = SQLConnection ' the active SQL connection
            clsRpt.FormName = Me.Name ' the form name
            clsRpt.FirstCode = lookFirstCode.Text ' the starting code for the report processing
            clsRpt.LastCode = lookLastCode.Text  ' the last code to use for report processing
            ' Both combo texts are passed as shown, so they must stay spelled as the report class
            ' lists them.
            clsRpt.SortOrder = cmbSortOrder.Text ' the sort order to use
            clsRpt.ReportLevel = cmbReportLevel.Text ' the report heading to use
            clsRpt.ActiveOnly = chkActiveOnly.Checked 'the active status

            'generate the report
            clsRpt.GenerateReport(cmdOutPut)

        Catch er As SqlClient.SqlException

            ' general purpose error report form 
            Dim frmReportError As New FWShared.frmDisplayError
            ' error object
            frmReportError.SQLError = er
            'activate the form
            frmReportError.ShowDialog()
            frmReportError.Dispose()

        Catch err As System.Exception

            ' general purpose error report form 
            Dim frmGenError As New FWShared.frmDisplayError
            ' error object
            frmGenError.SystemError = err
            'activate the form
            frmGenError.ShowDialog()
            frmGenError.Dispose()

        Finally

            'change the cursor back to the default pointer icon
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    Private Sub cmbSortOrder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedValueChanged

        'This code assigns the value to the variable according to the Unit or Group parameter
        Dim strSort As String = Space(0)

        Me.SuspendLayout()

        lookFirstCode.Enabled = True
        lookFirstCode.Visible = True
        lookLastCode.Enabled = True
        lookLastCode.Visible = True

        'This block sets the sort order
        Select Case cmbSortOrder.Text
            ' These labels must match the report class's sort order strings exactly.
            Case "BY UNIT ID"
                strSort = "UnitMasterTable"
                lookFirstCode.Width = 100
                lookLastCode.Width = 100
            Case "BY COMPONENT CODE"
                strSort = "ComponentCodeTable"
                lookFirstCode.Width = 300
                lookLastCode.Width = 300
            Case "BY ASSEMBLY CODE"
                strSort = "AssemblyCodeTable"
                lookFirstCode.Width = 300
                lookLastCode.Width = 300
            Case Else
                ' Exit Sub skips the ResumeLayout at the end, so it is done here. Unmatched text
                ' leaves the lookups on their previous table.
                Me.ResumeLayout()
                Exit Sub
        End Select

        'initialize the lookups
        lookFirstCode.InitializeLookup(SQLConnection, strSort, Me, SecurityID, SystemID, "NONE")
        lookLastCode.InitializeLookup(SQLConnection, strSort, Me, SecurityID, SystemID, "NONE")

        'gets the first item in the table
        lookFirstCode.GetFirstCode()
        lookFirstCode.Enabled = True
        lookLastCode.GetLastCode()
        lookLastCode.Enabled = True

        Me.ResumeLayout()
    End Sub

End Class
