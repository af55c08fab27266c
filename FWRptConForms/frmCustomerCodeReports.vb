''' <summary>
''' Fills the report inputs with defaults on load, then on the base form's PrintReport event copies
''' them into the clsRpt object and has it generate the report to the requested output. The same
''' clsRpt instance is used for the whole life of the form: its ReportLevels list fills the combo,
''' and each print overwrites its settings. Any error during printing is shown in a dialog.
''' </summary>
Public Class frmCustomerCodeReports
    Inherits frmRptStandard

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Created along with the form; each PrintReport sets all its inputs again before calling
    ''' GenerateReport.
    ''' </summary>
    Dim clsRpt As New AlneTia.clsCustomerCodeRpts

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    Private Sub frmCustomerCodeReports_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles MyBase.Load
        Dim strTemp As String = Space(0)

        SuspendLayout()

        Text = "Customer Code List"

        Me.chkActiveOnly.Checked = True

        With Me.cmbReportLevel
            .Sorted = False
            For Each strTemp In clsRpt.ReportLevels
                .Items.Add(strTemp)
            Next
            ' Index 0 makes the first listed level the default, but this throws if ReportLevels
            ' yields no items.
            .SelectedIndex = 0
            .Enabled = True
        End With

        ' Each lookup is bound to its table and then given its first or last code, so the two
        ' range ends start filled.
        Me.lookFirstCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        Me.lookFirstCompany.GetFirstCode()

        Me.lookLastCompany.InitializeLookup(SQLConnection, "SystemControlTable", Me, "NONE")
        Me.lookLastCompany.GetLastCode()

        Me.lookFirstCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, "NONE")
        Me.lookFirstCode.GetFirstCode()

        Me.lookLastCode.InitializeLookup(SQLConnection, "CustomerCodeTable", Me, "NONE")
        Me.lookLastCode.GetLastCode()

        ResumeLayout()
    End Sub
    Private Sub frmCustomerCodeReports_PrintReport( _
        ByVal cmdOutPut As String _
        ) Handles MyBase.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            clsRpt.Company = Company
            clsRpt.SQLConnection = SQLConnection
            clsRpt.FormName = Me.Name

            ' The range ends are read from the lookups' text exactly as shown or typed.
            clsRpt.FirstCompany = Me.lookFirstCompany.Text
            clsRpt.LastCompany = Me.lookLastCompany.Text

            clsRpt.FirstCode = Me.lookFirstCode.Text
            clsRpt.LastCode = Me.lookLastCode.Text

            clsRpt.SortOrder = ""

            clsRpt.ReportLevel = Me.cmbReportLevel.Text

            clsRpt.ActiveOnly = Me.chkActiveOnly.Checked

            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As SqlClient.SqlException
            ' SqlException is caught before Exception because it derives from it and would
            ' otherwise go to the general handler.
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Catch ex As Exception
            Dim frmError As New FWRptShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            ' The cursor is reset even after an error dialog.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
