''' <summary>
''' A data-entry form for unit license and permit records that links the base form's events to a
''' unit license table object. InitializeControls gives that object the form's SQL connection,
''' stores it in objTable and prepares the lookups and input controls. Whenever the object raises
''' BindRow, the current row is copied into the controls, and SaveRecord copies the controls back
''' and saves through objTable. Delete, initialize and save each show any failure in an error
''' dialog, with SQL exceptions kept apart from other exceptions. InitializeControls has to run
''' before a save, because objTable is assigned there.
''' </summary>
Public Class frmUnitLicenseTable
    ''' <summary>
    ''' Declared WithEvents so that BindRow is handled below; this same instance later becomes
    ''' objTable, so saving through objTable writes the fields set here.
    ''' </summary>
    Private WithEvents clsTable As GarroRo.clsUnitLicenseTable = New GarroRo.clsUnitLicenseTable
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        With Me
            .lookUnitID.PrimaryKey = .clsTable.fldIntUnitID
            .lookUnitID.Text = .clsTable.fldStrUnitCode
            ' The active flag is only displayed, because EnableFields disables this checkbox in
            ' every mode.
            .chkActiveUnit.Checked = .clsTable.fldB_Active

            .lookTaxCode.PrimaryKey = .clsTable.fldIntTaxID
            .lookTaxCode.Text = .clsTable.fldStrTaxCode

            .lookLicenseTypeCode.PrimaryKey = .clsTable.fldIntLicenseTypeID
            .lookLicenseTypeCode.Text = .clsTable.fldStrLicenseTypeCode

            .txtLicenseNumber.Text = .clsTable.fldStrLicenseNumber
            ' The date is shown as a short date string in the current culture's format.
            .dExpirationDate.Text = .clsTable.fldDateExpirationDate.ToShortDateString
            .numAmount.text = .clsTable.fldSngAmount.ToString
            .txtNotes.Text = .clsTable.fldStrNotes
        End With
    End Sub
    Private Sub frmUnitLicenseTable_DeleteRecord() Handles MyBase.DeleteRecord
        Try
            clsTable.DeleteRecord()
        Catch SQLexception As SqlClient.SqlException
            Dim err As New FWShared.frmDisplayError
            err.SQLError = SQLexception
            err.ShowDialog()
        Catch ex As Exception
            Dim err As New FWShared.frmDisplayError
            err.SystemError = ex
            err.ShowDialog()
        End Try
    End Sub
    Private Sub frmUnitLicenseTable_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields
        ' The unit can be picked only in add mode; in any other mode the unit of an existing
        ' record stays locked.
        If FormMode = eFormMode.AddMode Then
            lookUnitID.Enabled = bEnabled
        Else
            lookUnitID.Enabled = False
        End If
        chkActiveUnit.Enabled = False
        lookTaxCode.Enabled = bEnabled
        lookLicenseTypeCode.Enabled = bEnabled
        txtLicenseNumber.Enabled = bEnabled
        dExpirationDate.Enabled = bEnabled
        numAmount.Enabled = bEnabled
        txtNotes.Enabled = bEnabled
        ' When fields become editable, focus goes to the first field the user can change: the unit
        ' when adding, otherwise the tax code.
        If bEnabled Then
            If FormMode = eFormMode.AddMode Then
                lookUnitID.Focus()
            Else
                lookTaxCode.Focus()
            End If
        End If

    End Sub
    Private Sub frmUnitLicenseTable_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport
        Dim Report As New FWReportClass.clsUnitLicenseRpts
        Report.SystemID = SystemID
        ' The report always uses this fixed sort and level, whatever row or mode the form is in.
        Report.SortOrder = "BY UNIT ID"
        Report.ReportLevel = "SUMMARY REPORT"
        PrintReport(Report, cmdOutput)
    End Sub
    Private Sub frmUnitLicenseTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Unit License & Permit Table")
    End Sub
    Private Sub frmUnitLicenseTable_InitializeControls() Handles MyBase.InitializeControls
        Dim strSpaces As String = Space(0)
        Try
            Me.Text = Me.Name
            ' The connection is set first, so InitializeClass and CreateSQLLists below both work
            ' against the form's connection.
            clsTable.SQLConnection = SQLConnection

            clsTable.InitializeClass()
            ' SaveRecord saves through objTable, so this assignment is what links the base form's
            ' save to this table object.
            objTable = clsTable

            'Initialize Form Controls
            lookUnitID.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            lookTaxCode.InitializeLookup(SQLConnection, "TaxCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLicenseTypeCode.InitializeLookup(SQLConnection, "LicenseTypeCodeTable", Me, SecurityID, SystemID, "NONE")

            ' License numbers are trimmed to 50 characters and stored in upper case.
            txtLicenseNumber.TrimLength = 50
            txtLicenseNumber.CharacterCasing = CharacterCasing.Upper
            numAmount.TypeNumber = eTypeNumber.eCurrency
            numAmount.Decimals = 2
            txtNotes.CharacterCasing = CharacterCasing.Upper
            CreateSQLLists(clsTable)
        Catch SQLexception As SqlClient.SqlException
            Dim err As New FWShared.frmDisplayError
            err.SQLError = SQLexception
            err.ShowDialog()
        Catch ex As Exception
            Dim err As New FWShared.frmDisplayError
            err.SystemError = ex
            err.ShowDialog()
        End Try
    End Sub
    Private Sub frmUnitLicenseTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub
    Private Sub frmUnitLicenseTable_SaveRecord() Handles MyBase.SaveRecord
        Try
            ' Only the lookup keys are written back; the code text shown in BindRow comes from the
            ' row and is not set here.
            clsTable.fldIntUnitID = lookUnitID.PrimaryKey
            clsTable.fldIntTaxID = lookTaxCode.PrimaryKey
            clsTable.fldIntLicenseTypeID = lookLicenseTypeCode.PrimaryKey

            clsTable.fldStrLicenseNumber = txtLicenseNumber.Text
            clsTable.fldDateExpirationDate = dExpirationDate.DateValue
            clsTable.fldSngAmount = numAmount.Value
            clsTable.fldStrNotes = txtNotes.Text


            objTable.SaveRecord()
            ' Browse mode is reached only if the save does not throw; on an error the form keeps
            ' its current mode, so the entry can be corrected.
            FormMode = eFormMode.BrowseMode
        Catch SQLexception As SqlClient.SqlException
            Dim err As New FWShared.frmDisplayError
            err.SQLError = SQLexception
            err.ShowDialog()
        Catch ex As Exception
            Dim err As New FWShared.frmDisplayError
            err.SystemError = ex
            err.ShowDialog()
        End Try
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

End Class
