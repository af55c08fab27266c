Imports System.Data.SqlClient

''' <summary>
''' Maintenance form for the tire retreads of clsTireRetreadTable: the tire, the vendor who
''' retreaded it, when, the cost, the tire's miles at the time, the invoice and a note.
''' </summary>
Public Class frmTireRetreadTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the BindRow handler below fills the controls.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsTireRetreadTable

    ''' <summary>
    ''' Fills the controls from the current row each time the table moves to a record; each lookup
    ''' gets its PrimaryKey and its Text from the same row, so the shown code and the saved ID agree
    ''' until the user picks another one.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        lookTireCode.PrimaryKey = clsTable.fldIntTireID
        lookTireCode.Text = clsTable.fldStrTireCode
        lookVendor.PrimaryKey = clsTable.fldIntVendorID
        lookVendor.Text = clsTable.fldStrVendorCode
        dRetreadDate.Text = clsTable.fldDRetreadDate.ToShortDateString
        numRetreadCost.Text = clsTable.fldSngRetreadCost.ToString
        numRetreadMiles.Text = clsTable.fldSngRetreadMiles.ToString
        txtRetreadInvoice.Text = clsTable.fldStrRetreadInvoice
        txtRetreadNote.Text = clsTable.fldStrRetreadNote
    End Sub

    ''' <summary>
    ''' The Enabled check limits this to add and edit mode, when the lookup can be changed.
    ''' </summary>
    Private Sub lookTireCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookTireCode.Validated
        ' The miles are the tire's own, read again only when another tire is chosen.
        If lookTireCode.Enabled Then
            If lookTireCode.PrimaryKey <> lookTireCode.OriginalPrimaryKey Then
                ' This overwrites whatever miles were shown. The miles box is disabled, so this
                ' and BindRow are the only ways its value changes before a save.
                numRetreadMiles.Text = clsTable.TireMiles(lookTireCode.PrimaryKey).ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the code tables, retreads have no protected UNKNOWN row, so any record may be
    ''' deleted. The SqlException catch comes before the general Exception catch so database errors
    ''' reach the SQL view of frmDisplayError.
    ''' </summary>
    Private Sub frmTireRetreadTable_DeleteRecord() Handles Me.DeleteRecord
        Try
            clsTable.DeleteRecord()
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch Err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Err
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Focus goes to the tire lookup first, since the miles depend on the tire chosen there.
    ''' </summary>
    Private Sub frmTireRetreadTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        lookTireCode.Enabled = bEnabled
        lookVendor.Enabled = bEnabled
        dRetreadDate.Enabled = bEnabled
        numRetreadCost.Enabled = bEnabled
        ' The miles come from the chosen tire only.
        numRetreadMiles.Enabled = False
        txtRetreadInvoice.Enabled = bEnabled
        txtRetreadNote.Enabled = bEnabled
        If bEnabled Then
            lookTireCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    ''' <summary>
    ''' Prints the retread report of the tire inventory report class rather than the basic table
    ''' report, so no ActiveOnly filter is set.
    ''' </summary>
    Private Sub frmTireRetreadTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptClass As New FWReportClass.clsTireInventoryRpts
        rptClass.SystemID = SystemID
        rptClass.TypeReport = FWReportClass.clsTireInventoryRpts.typeTireRetreadReport
        PrintReport(rptClass, cmdOutput)
    End Sub

    Private Sub frmTireRetreadTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Tire Retread Table")
    End Sub

    ''' <summary>
    ''' The connection is set before InitializeClass, and objTable is assigned before
    ''' CreateSQLLists, so the base form works against this initialized table.
    ''' </summary>
    Private Sub frmTireRetreadTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            lookTireCode.InitializeLookup(SQLConnection, tTireInventoryTable, Me, SecurityID, SystemID, "NONE")
            lookVendor.InitializeLookup(SQLConnection, tVendorCodeTable, Me, SecurityID, SystemID, "NONE")
            numRetreadCost.TypeNumber = eTypeNumber.eCurrency
            numRetreadCost.Decimals = 2
            ' Miles are shown as whole numbers even though the field holds a Single.
            numRetreadMiles.TypeNumber = eTypeNumber.eInteger
            numRetreadMiles.Decimals = 0
            ' Invoice and note are upper-cased and trimmed to 15 and 30 characters.
            txtRetreadInvoice.CharacterCasing = CharacterCasing.Upper
            txtRetreadInvoice.TrimLength = 15
            txtRetreadNote.CharacterCasing = CharacterCasing.Upper
            txtRetreadNote.TrimLength = 30
            CreateSQLLists(clsTable)
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch Err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Err
            frmErr.ShowDialog()
        End Try
    End Sub

    Private Sub frmTireRetreadTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub

    ''' <summary>
    ''' Copies the controls into the table fields, then calls SaveRecord. The miles come from the
    ''' disabled box, so they hold whatever BindRow or TireMiles last put there. For example, on a
    ''' new record where TireMiles returned 48000 for the chosen tire, 48000 is saved.
    ''' </summary>
    Private Sub frmTireRetreadTable_SaveRecord() Handles Me.SaveRecord
        Try
            With clsTable
                .fldIntTireID = lookTireCode.PrimaryKey
                .fldIntVendorID = lookVendor.PrimaryKey
                .fldDRetreadDate = dRetreadDate.DateValue
                .fldSngRetreadCost = CSng(numRetreadCost.Value)
                ' CSng narrows the box's Value to the Single the field holds.
                .fldSngRetreadMiles = CSng(numRetreadMiles.Value)
                .fldStrRetreadInvoice = txtRetreadInvoice.Text
                .fldStrRetreadNote = txtRetreadNote.Text
                .SaveRecord()
            End With
            ' Browse mode comes back only after a successful save, so a failed one keeps the entry.
            FormMode = eFormMode.BrowseMode
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch Err As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = Err
            frmErr.ShowDialog()
        End Try
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
