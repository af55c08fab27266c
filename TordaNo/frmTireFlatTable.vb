' Maintains tire flat records, each holding a tire, unit, location, vendor, date, cost, miles,
' invoice and note. The data class instance raises BindRow to copy its fields into the controls.
' The SaveRecord handler copies the controls back before asking that class to save.
' InitializeControls prepares the connection, the class and the lookups, and the other handlers
' depend on that setup. SQL and other exceptions are shown in a frmDisplayError dialog and are not
' rethrown.
Imports System.Data.SqlClient
Imports GarroRo
Imports FWShared

Partial Public Class frmTireFlatTable
	Inherits Global.TordaNo.frmStandard
    ''' <summary>
    ''' WithEvents lets clsTable_BindRow respond to the class's BindRow event, and every handler
    ''' works on this one instance.
    ''' </summary>
    Private WithEvents clsTable As clsTireFlatTable = New clsTireFlatTable

#Region "Standard Table Form functions"
    ''' <summary>
    ''' Each lookup gets both its key and its display code, so the text shown matches the key that
    ''' SaveRecord later copies back.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        With clsTable
            lookTireCode.PrimaryKey = .fldIntTireID
            lookTireCode.Text = .fldStrTireCode
            lookUnit.PrimaryKey = .fldIntUnitID
            lookUnit.Text = .fldStrUnitCode
            lookLocation.PrimaryKey = .fldIntTireLocationID
            lookLocation.Text = .fldStrTireLocationCode
            lookVendor.PrimaryKey = .fldIntVendorID
            lookVendor.Text = .fldStrVendorCode
            dFlatDate.Text = .fldDFlatDate.ToShortDateString
            numFlatCost.Text = .fldSngFlatCost.ToString
            numFlatMiles.Text = .fldSngFlatMiles.ToString
            txtFlatInvoice.Text = .fldStrFlatInvoice
            txtFlatNote.Text = .fldStrFlatNote
        End With
    End Sub
    ''' <summary>
    ''' The Enabled check limits recalculation to times when the fields are open for entry, since
    ''' EnableFields sets this flag.
    ''' </summary>
    Private Sub lookTireCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookTireCode.Validated
        If lookTireCode.Enabled Then
            ' Miles are refreshed only when the tire differs from the one loaded, so an existing
            ' record keeps its stored miles unless its tire is changed. A new record has none
            ' loaded (its key starts at 1, which may be a real tire).
            If FormMode = eFormMode.AddMode OrElse lookTireCode.PrimaryKey <> lookTireCode.OriginalPrimaryKey Then
                ' numFlatMiles is never user-editable, so this call and BindRow are the only
                ' places its value comes from.
                numFlatMiles.Text = clsTable.TireMiles(lookTireCode.PrimaryKey).ToString
            End If
        End If
    End Sub
    ''' <summary>
    ''' Because the exception is caught here, the base form receives no signal that the delete
    ''' failed.
    ''' </summary>
    Private Sub frmTireFlatTable_DeleteRecord() Handles Me.DeleteRecord
        Try
            clsTable.DeleteRecord()
        Catch SQLExcept As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLExcept
            frmError.ShowDialog()
        Catch SystemExcept As System.Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemExcept
            frmError.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' The tire code text is reset from the class field but its key is not. Focus moves to the tire
    ''' lookup so entry starts there.
    ''' </summary>
    Private Sub frmTireFlatTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        lookTireCode.Enabled = bEnabled
        lookTireCode.Text = clsTable.fldStrTireCode
        lookUnit.Enabled = bEnabled
        lookLocation.Enabled = bEnabled
        lookVendor.Enabled = bEnabled
        dFlatDate.Enabled = bEnabled
        numFlatCost.Enabled = bEnabled
        ' Miles stay disabled whatever bEnabled is, because they are derived from the selected
        ' tire.
        numFlatMiles.Enabled = False
        txtFlatInvoice.Enabled = bEnabled
        txtFlatNote.Enabled = bEnabled
        lookTireCode.Focus()
    End Sub
    ''' <summary>
    ''' PrintReport receives cmdOutput and chooses between screen and print output.
    ''' </summary>
    Private Sub frmTireFlatTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        '*****Setup report to access correct File
        Dim clsRpts As New FWReportClass.clsTireInventoryRpts
        clsRpts.SystemID = SystemID
        clsRpts.TypeReport = FWReportClass.clsTireInventoryRpts.typeTireFlatReport
        PrintReport(clsRpts, cmdOutput)
        '* Set clsRpts to the class setup and then send it to PrintReport for output selection (Screen/Print)
    End Sub
    Private Sub frmTireFlatTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Tire Flat Table")
    End Sub
    Private Sub frmTireFlatTable_InitializeControls() Handles Me.InitializeControls
        Try
            'Set any lookup fields to the appropriate values for your lookup controls
            'Set control limits, trim lengths, etc. that are driven by database or class limitations
            Me.Text = Me.Name
            ' The class receives the form's connection before InitializeClass runs. objTable is
            ' then pointed at the same instance, so the base form's standard actions act on this
            ' record.
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable ' set form table to instantiated table for standards

            lookTireCode.InitializeLookup(SQLConnection, "TireInventoryTable", Me, SecurityID, SystemID, "NONE")
            lookUnit.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            lookLocation.InitializeLookup(SQLConnection, "TireLocationTable", Me, SecurityID, SystemID, "NONE")
            lookVendor.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")

            ' Cost accepts two decimals as a double, while miles are whole numbers.
            numFlatCost.Decimals = 2
            numFlatCost.TypeNumber = eTypeNumber.eDouble
            numFlatMiles.Decimals = 0
            numFlatMiles.TypeNumber = eTypeNumber.eInteger
            With txtFlatInvoice
                .CharacterCasing = CharacterCasing.Upper
                .TrimLength = 15
            End With
            With txtFlatNote
                .CharacterCasing = CharacterCasing.Upper
                .TrimLength = 30
            End With
            CreateSQLLists(clsTable)
        Catch SQLExcept As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLExcept
            frmError.ShowDialog()
        Catch SystemExcept As System.Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemExcept
            frmError.ShowDialog()
        End Try
    End Sub
    Private Sub frmTireFlatTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub
    ''' <summary>
    ''' Control values overwrite the class fields just before the class saves.
    ''' </summary>
    Private Sub frmTireFlatTable_SaveRecord() Handles Me.SaveRecord
        Try
            With clsTable
                ' Set each .fldField in Data Class = WinForm values
                .fldIntTireID = lookTireCode.PrimaryKey
                .fldIntUnitID = lookUnit.PrimaryKey
                .fldIntTireLocationID = lookLocation.PrimaryKey
                .fldIntVendorID = lookVendor.PrimaryKey
                .fldDFlatDate = dFlatDate.DateValue
                ' CSng narrows both values to Single, which keeps about seven significant digits.
                ' A cost of 12345.67 fits within that, but larger costs with cents can round.
                .fldSngFlatCost = CSng(numFlatCost.Value)
                .fldSngFlatMiles = CSng(numFlatMiles.Value)
                .fldStrFlatInvoice = txtFlatInvoice.Text
                .fldStrFlatNote = txtFlatNote.Text
                .SaveRecord()
            End With
            ' Browse mode is restored only after a successful save. After an exception the form
            ' keeps its current mode, so the entry can be corrected and saved again.
            FormMode = eFormMode.BrowseMode
        Catch SQLExcept As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLExcept
            frmError.ShowDialog()
        Catch SystemExcept As System.Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemExcept
            frmError.ShowDialog()
        End Try

    End Sub
#End Region

End Class
