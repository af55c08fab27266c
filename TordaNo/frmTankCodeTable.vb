Imports System.Data.SqlClient

''' <summary>
''' Maintenance form for the fuel and fluid tanks of clsTankCodeTable: a code, the type of fluid it
''' holds and the inventory item (part at a location) that keeps its stock. CreateForm sets
''' HasInventory; without the inventory module the tank keeps the UNKNOWN part at the UNKNOWN
''' location.
''' </summary>
Public Class frmTankCodeTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the BindRow handler below fills the controls.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsTankCodeTable
    ''' <summary>
    ''' Finds, or adds, the inventory row of the part at the location chosen for the tank.
    ''' </summary>
    Private clsInvCommon As New GarroRo.clsInventoryCommonCommands

    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        txtTankCode.Text = clsTable.fldStrTankCode
        chkActive.Checked = clsTable.fldB_Active
        lookTypeFluidCode.PrimaryKey = clsTable.fldIntTypeFluidID
        lookTypeFluidCode.Text = clsTable.fldStrTypeFluidCode
        lookLocationCode.PrimaryKey = clsTable.fldIntLocationID
        lookLocationCode.Text = clsTable.fldStrLocationCode
        lookPartCode.PrimaryKey = clsTable.fldIntPartID
        lookPartCode.Text = clsTable.fldStrPartCode
        txtDescription.Text = clsTable.fldStrDescription
        numQtyOnHand.Text = clsTable.fldSngQtyOnHand.ToString
        numPartCost.Text = clsTable.fldSngPartCost.ToString
    End Sub

    Private Sub frmTankCodeTable_DeleteRecord() Handles Me.DeleteRecord
        ' Tank ID 1 is the built-in UNKNOWN tank, so it is never deleted.
        If clsTable.fldIntTankID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            FormMode = eFormMode.BrowseMode
            Exit Sub
        End If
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

    Private Sub frmTankCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' The UNKNOWN tank keeps its code while it is edited.
        If FormMode = eFormMode.EditMode And clsTable.fldIntTankID = 1 Then
            txtTankCode.Enabled = False
        Else
            txtTankCode.Enabled = bEnabled
        End If
        chkActive.Enabled = bEnabled
        lookTypeFluidCode.Enabled = bEnabled
        ' The part and location are chosen only where the inventory module is installed.
        lookLocationCode.Enabled = bEnabled And HasInventory
        lookPartCode.Enabled = bEnabled And HasInventory
        ' Description, quantity and cost come from the inventory row and are shown only.
        txtDescription.Enabled = False
        numQtyOnHand.Enabled = False
        numPartCost.Enabled = False
        If bEnabled Then
            txtTankCode.Focus()
        Else
            MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmTankCodeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptClass As New FWReportClass.clsBasicTableRpts
        rptClass.SystemID = SystemID
        rptClass.ActiveOnly = True
        PrintReport(rptClass, cmdOutput)
    End Sub

    Private Sub frmTankCodeTable_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Tank Code")
    End Sub

    Private Sub frmTankCodeTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable
            clsInvCommon.SQLConnection = SQLConnection
            clsInvCommon.SystemID = SystemID
            clsInvCommon.InitializeClass()

            txtTankCode.TrimLength = 30
            txtTankCode.CharacterCasing = CharacterCasing.Upper
            lookTypeFluidCode.InitializeLookup(SQLConnection, tTypeFluidCodeTable, Me, SecurityID, SystemID, "NONE")
            lookLocationCode.InitializeLookup(SQLConnection, tLocationCodeTable, Me, SecurityID, SystemID, "NONE")
            lookPartCode.InitializeLookup(SQLConnection, tPartCodeTable, Me, SecurityID, SystemID, "NONE")
            numQtyOnHand.TypeNumber = eTypeNumber.eDouble
            numQtyOnHand.Decimals = 2
            numPartCost.TypeNumber = eTypeNumber.eCurrency
            numPartCost.Decimals = 4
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

    Private Sub frmTankCodeTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmTankCodeTable_SaveRecord() Handles Me.SaveRecord
        Try
            ' A blank code is saved as UNKNOWN, as frmJobCodeTable does for its customer. Each
            ' lookup is validated before its PrimaryKey is read, so the ID matches the text.
            For Each lookCode As FWControls.FWLookUp In New FWControls.FWLookUp() {lookTypeFluidCode, lookLocationCode, lookPartCode}
                If lookCode.Text = Space(0) Then
                    lookCode.Text = "UNKNOWN"
                    lookCode.Validate()
                End If
            Next

            ' The tank keeps its stock in the inventory row of its part at its location; that row
            ' is added when the part has none there yet.
            clsInvCommon.SelectInventory(lookLocationCode.PrimaryKey, lookPartCode.PrimaryKey)
            If clsInvCommon.fldIntInventoryID = 0 Then
                clsInvCommon.fldIntLocationID = lookLocationCode.PrimaryKey
                clsInvCommon.fldIntPartID = lookPartCode.PrimaryKey
                clsInvCommon.InsertInventory()
            End If

            clsTable.fldStrTankCode = txtTankCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldIntTypeFluidID = lookTypeFluidCode.PrimaryKey
            clsTable.fldIntInventoryID = clsInvCommon.fldIntInventoryID
            clsTable.SaveRecord()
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
