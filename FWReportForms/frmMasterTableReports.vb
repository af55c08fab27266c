''' <summary>
''' Prints a list from one code table, chosen by the form's Name. At load the name is mapped to a
''' table, which becomes clsRpt's TableName and the source for both range lookups. Printing copies
''' the company, connection, form name, code range and active-only flag into clsRpt, then calls
''' GenerateReport with sort order and report level sent empty. Database errors go to the SQL error
''' display and other errors to the system error display, and the cursor is restored on every path.
''' </summary>
Public Class frmMasterTableReports
    Inherits FWReportForms.frmRptStandard

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' One report object serves every print; TableName is set only at load.
    ''' </summary>
    Private clsRpt As New FWReportClass.clsBasicTableRpts

    Private Sub frmMasterTableReports_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strTableName As String
            ' Me.Name must hold one of the titles in GetTableName before Load runs. The designer's
            ' "frmMasterTableReports" matches none.
            strTableName = GetTableName(Me.Name)
            ' The title shown to the user is the Name itself, which is the same text GetTableName
            ' just matched on.
            Me.Text = Me.Name
            clsRpt.TableName = strTableName
            Me.chkActiveOnly.Checked = True

            ' Both lookups are bound to the table before their codes are fetched.
            Me.lookFirstCode.InitializeLookup(Me.SQLConnection, strTableName, Me, Me.SecurityID, Me.SystemID, "NONE")
            Me.lookFirstCode.GetFirstCode()
            Me.lookLastCode.InitializeLookup(Me.SQLConnection, strTableName, Me, Me.SecurityID, Me.SystemID, "NONE")
            Me.lookLastCode.GetLastCode()
            ' Enabled is set only after both codes are fetched, so the range boxes become usable
            ' with the table's first and last codes already in them.
            Me.lookFirstCode.Enabled = True
            Me.lookLastCode.Enabled = True

            ' Reached only when every step above succeeded, since an exception jumps straight to
            ' the Catch and skips the switch to report mode.
            Me.FormMode = FWShared.eFormMode.ReportMode

        Catch ex As Exception
            ' Any load failure is shown as the full exception text, including the stack trace, in
            ' a message box on the default desktop. Load then returns normally instead of passing
            ' the error on.
            MessageBox.Show(ex.ToString, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub

    Private Sub frmMasterTableReports_PrintReport(ByVal cmdOutPut As String) Handles MyBase.PrintReport
        Try
            Me.Cursor = Cursors.WaitCursor

            'fill report object properties
            With clsRpt
                .Company = Me.Company
                .SQLConnection = Me.SQLConnection
                .FormName = Me.Name
                .FirstCode = lookFirstCode.Text
                .LastCode = lookLastCode.Text
                ' These lists have no sort or level choice, so both are sent as empty strings,
                ' replacing whatever an earlier print left in the shared object.
                .SortOrder = ""
                .ReportLevel = ""
                ' Load checks this box, so a print taken without touching it sends True.
                .ActiveOnly = Me.chkActiveOnly.Checked
                ' cmdOutPut comes unchanged from the PrintReport event raised by frmRptStandard.
                .GenerateReport(cmdOutPut)
            End With
        Catch err As SqlClient.SqlException
            Dim frmError As New FWShared.frmDisplayError
            frmError.SQLError = err
            frmError.ShowDialog()
            frmError.Dispose()
        Catch ex As Exception
            Dim frmError As New FWShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            ' Runs on success and on error, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Maps the form's title to its table by exact text match; an unmatched title returns Nothing.
    ''' Several titles share one table.
    ''' </summary>
    Private Function GetTableName(ByVal strFormName As String) As String
        ' Only exact text matches a Case. For example, "Tax Code List" yields "TaxCodeTable", but
        ' "Tax Code List " with a trailing space matches nothing and falls through to Nothing.
        Select Case strFormName
            Case "Assembly Code List"
                Return "AssemblyCodeTable"
            Case "Bin Shelf Code List"
                Return "BinShelfCodeTable"
            Case "Category Code List"
                Return "CategoryCodeTable"
            Case "Class Code List"
                Return "ClassCodeTable"
            Case "Component Code List"
                Return "ComponentCodeTable"
            Case "Contract Code List"
                Return "ContractCodeTable"
            Case "Cost Code List"
                Return "CostCodeTable"
            Case "Department Code List"
                Return "DepartmentCodeTable"
            Case "Hose Code List"
                Return "TankCodeTable"
            Case "Inventory Master Reports"
                Return "InventoryMasterTable"
            Case "License Code List"
                Return "LicenseTypeCodeTable"
            Case "Manufacturer Code List"
                Return "ManufacturerCodeTable"
            Case "Model Code List"
                Return "ModelCodeTable"
            Case "Customer Code List"
                Return "CustomerCodeTable"
            Case "PM Group Code List"
                Return "PMGroupCodeTable"
            Case "PM Group Schedule List"
                Return "PMGroupCodeTable"
            Case "Price Level List"
                Return "PriceLevelTable"
            Case "Reason Code List"
                Return "ReasonCodeTable"
            Case "Security Master List"
                Return "SecurityCodeTable"
            Case "Tank Code List"
                Return "TankCodeTable"
            Case "Tax Code List"
                Return "TaxCodeTable"
            Case "Terms Code List"
                Return "TermsCodeTable"
            Case "Tire Definition Code List"
                Return "TireDefinitionCodeTable"
            Case "Tire Loctaion Code List"
                Return "TireLocationTable"
            Case "Tire Manufacturer Code List"
                Return "TireManufacturerCodeTable"
            Case "Other Code List"
                Return "TrackerOtherCodeTable"
            Case "Type Fluid Code List"
                Return "TypeFluidCodeTable"
            Case "Unit Status Code List"
                Return "UnitStatusCodeTable"
            Case "Unit Statistics Reports"
                Return "UnitMasterTable"
        End Select
    End Function

End Class
