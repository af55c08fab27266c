''' <summary>
''' Collects a tax code range, a date range and a report level, and passes them to a sales tax
''' report object. Load fills the level list from that object and sets default ranges. Each print
''' copies the connection, company and selections onto the same object, then calls GenerateReport,
''' showing any exception in an error dialog.
''' </summary>
Public Class frmSalesTaxReports

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared by load and print; each print overwrites all of its inputs before generating.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsSalesTaxRpts

    Private Sub frmSalesTaxReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Temp As String = Space(0)

        SuspendLayout()
        Text = "Sales Tax Reports"

        With cmbReportLevel
            .Sorted = False
            For Each Temp In clsRpt.ReportLevels
                .Items.Add(Temp)
            Next
            ' With sorting off, index 0 is the first level the report object returned; an empty
            ' list would make this throw.
            .SelectedIndex = 0
            .Enabled = True
        End With

        lookFirstCode.InitializeLookup(SQLConnection, "TaxCodeTable", Me, SecurityID, SystemID, "NONE")
        lookLastCode.InitializeLookup(SQLConnection, "TaxCodeTable", Me, SecurityID, SystemID, "NONE")
        lookFirstCode.Width = 208
        lookLastCode.Width = 208
        lookFirstCode.GetFirstCode()
        lookLastCode.GetLastCode()
        dFirstDate.Text = "01/01/1980"
        dLastDate.Text = Today.ToShortDateString
        ResumeLayout()
        FormMode = FWShared.eFormMode.ReportMode

    End Sub
    Private Sub frmSalesTaxReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Cursor = Cursors.WaitCursor
            clsRpt.SystemID = SystemID()
            clsRpt.Company = Company()
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Name

            clsRpt.FirstCode = lookFirstCode.Text
            clsRpt.LastCode = lookLastCode.Text
            clsRpt.FirstDate = dFirstDate.DateValue
            clsRpt.LastDate = dLastDate.DateValue
            clsRpt.ReportLevel = cmbReportLevel.Text
            clsRpt.GenerateReport(cmdOutPut)
        Catch Sqlex As SqlClient.SqlException
            Dim Disp As New FWShared.frmDisplayError
            Disp.SQLError = Sqlex
            Disp.ShowDialog()
            Disp.Dispose()
        Catch ex As Exception
            Dim disp As New FWShared.frmDisplayError
            disp.SystemError = ex
            disp.ShowDialog()
            disp.Dispose()
        Finally
            ' Restores the cursor whether or not generation failed.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
