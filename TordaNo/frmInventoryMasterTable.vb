Imports GarroRo
Imports FWReportClass

''' <summary>
''' Stock items, one per part and location: quantity and cost on hand, the low and high levels that
''' reordering works from, bin/shelf and vendors. Quantity and cost are entered only with a new item;
''' after that the posting forms change them through clsInventoryCommonCommands.
''' </summary>
Partial Public Class frmInventoryMasterTable

#Region "Table and Variables"
    'Declare table object
    Dim WithEvents clsTable As New clsInventoryMasterTable
    ''' <summary>
    ''' Quantities on order and on repair orders, and the part description of a chosen part.
    ''' </summary>
    Dim clsInvCommon As New clsInventoryCommonCommands
#End Region

#Region "Bind Record"
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        'Bind the screen objects to the current table record
        Me.numInventoryID.Text = clsTable.fldIntInventoryID.ToString
        Me.chkActive.Checked = clsTable.fldB_Active
        Me.lookPartCode.PrimaryKey = clsTable.fldIntPartID
        Me.lookPartCode.Text = clsTable.fldStrPartCode
        Me.txtDescription.Text = clsTable.fldStrDescription
        Me.lookLocationCode.PrimaryKey = clsTable.fldIntLocationID
        Me.lookLocationCode.Text = clsTable.fldStrLocationCode
        Me.lookBinShelfCode.PrimaryKey = clsTable.fldIntBinShelfID
        Me.lookBinShelfCode.Text = clsTable.fldStrBinShelfCode
        Me.numQtyOnHand.Text = clsTable.fldSngQtyOnHand.ToString
        Me.numPartCost.Text = clsTable.fldSngPartCost.ToString
        Me.numTotalCost.Text = (clsTable.fldSngQtyOnHand * clsTable.fldSngPartCost).ToString
        Me.numLowLevel.Text = clsTable.fldIntLowLevel.ToString
        Me.numHighLevel.Text = clsTable.fldIntHighLevel.ToString
        ' A new item has no update date yet (GetCurrentRow leaves Nothing).
        If clsTable.fldDateLastUpdate = Nothing Then
            Me.dLastUpdate.Text = Space(0)
        Else
            Me.dLastUpdate.Text = clsTable.fldDateLastUpdate.ToShortDateString
        End If
        Me.lookPrimaryVendor.PrimaryKey = clsTable.fldIntPrimaryVendorID
        Me.lookPrimaryVendor.Text = clsTable.fldStrPrimaryVendorCode
        Me.lookAlternateVendor.PrimaryKey = clsTable.fldIntAlternateVendorID
        Me.lookAlternateVendor.Text = clsTable.fldStrAlternateVendorCode
        ' Open purchase order lines and open or suspended repair orders for this item.
        If clsTable.fldIntInventoryID > 0 Then
            Me.numQtyOnOrder.Text = clsInvCommon.QtyOnOrder(clsTable.fldIntInventoryID).ToString
            Me.numQtyOnRO.Text = clsInvCommon.QtyOnRO(clsTable.fldIntInventoryID).ToString
        Else
            Me.numQtyOnOrder.Text = "0"
            Me.numQtyOnRO.Text = "0"
        End If
    End Sub
#End Region

#Region "Delete/Enable/Generate"
    Private Sub frmInventoryMasterTable_DeleteRecord() Handles Me.DeleteRecord
        ' Inventory ID 1 is the built-in UNKNOWN part at the UNKNOWN location, so it is never
        ' deleted. The form goes back to mode 0 instead.
        If clsTable.fldIntInventoryID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", _
            "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
             MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.FormMode = eFormMode.BrowseMode
        Else
            Try
                clsTable.DeleteRecord()
            Catch SQLError As SqlClient.SqlException
                Dim frmDisplayError As New FWShared.frmDisplayError
                frmDisplayError.SQLError = SQLError
                frmDisplayError.ShowDialog()
            Catch SystemError As System.Exception
                Dim frmDisplayError As New FWShared.frmDisplayError
                frmDisplayError.SystemError = SystemError
                frmDisplayError.ShowDialog()
            End Try
        End If
    End Sub

    Private Sub frmInventoryMasterTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' The update command writes neither part, location, quantity nor cost, so these are open
        ' only while a new item is added.
        Dim bAdding As Boolean = bEnabled And Me.FormMode = eFormMode.AddMode
        Me.lookPartCode.Enabled = bAdding
        Me.lookLocationCode.Enabled = bAdding
        Me.numQtyOnHand.Enabled = bAdding
        Me.numPartCost.Enabled = bAdding
        Me.chkActive.Enabled = bEnabled
        Me.lookBinShelfCode.Enabled = bEnabled
        Me.numLowLevel.Enabled = bEnabled
        Me.numHighLevel.Enabled = bEnabled
        Me.lookPrimaryVendor.Enabled = bEnabled
        Me.lookAlternateVendor.Enabled = bEnabled
        Me.numInventoryID.Enabled = False
        Me.txtDescription.Enabled = False
        Me.numTotalCost.Enabled = False
        Me.numQtyOnOrder.Enabled = False
        Me.numQtyOnRO.Enabled = False
        Me.dLastUpdate.Enabled = False
        If bAdding Then
            Me.lookPartCode.Focus()
        ElseIf bEnabled Then
            Me.chkActive.Focus()
        Else
            Me.MainToolBar.FocusCriteria()
        End If
    End Sub

    Private Sub frmInventoryMasterTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim clsRpt As New FWReportClass.clsInventoryMasterRpts
        clsRpt.SystemID = SystemID
        ' The master list of the item shown: its location (FirstCode) and part (FirstCode2), listed
        ' even with nothing on hand.
        clsRpt.TypeReport = clsInventoryMasterRpts.typeInventoryMasterList
        clsRpt.SortOrder = clsInventoryMasterRpts.sortPartCode
        clsRpt.bIncludeZero = True
        clsRpt.FirstCode = clsTable.fldStrLocationCode
        clsRpt.LastCode = clsTable.fldStrLocationCode
        clsRpt.FirstCode2 = clsTable.fldStrPartCode
        clsRpt.LastCode2 = clsTable.fldStrPartCode
        PrintReport(clsRpt, cmdOutput)
    End Sub
#End Region

#Region "Help and Initialize Controls"
    Private Sub frmInventoryMasterTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Inventory Master")
    End Sub

    Private Sub frmInventoryMasterTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            ' The connection must be set before InitializeClass, the lookups and the list combos
            ' use it.
            clsTable.SQLConnection = Me.SQLConnection
            clsTable.InitializeClass()
            Me.objTable = clsTable

            clsInvCommon.SQLConnection = Me.SQLConnection
            clsInvCommon.SystemID = Me.SystemID
            clsInvCommon.InitializeClass()

            Me.numInventoryID.Decimals = 0
            Me.numInventoryID.TypeNumber = eTypeNumber.eInteger
            ' Quantities take one decimal and costs four, as on the posting forms.
            Me.numQtyOnHand.Decimals = 1
            Me.numQtyOnHand.TypeNumber = eTypeNumber.eDouble
            Me.numQtyOnOrder.Decimals = 1
            Me.numQtyOnOrder.TypeNumber = eTypeNumber.eDouble
            Me.numQtyOnRO.Decimals = 1
            Me.numQtyOnRO.TypeNumber = eTypeNumber.eDouble
            Me.numPartCost.Decimals = 4
            Me.numPartCost.TypeNumber = eTypeNumber.eCurrency
            Me.numTotalCost.Decimals = 2
            Me.numTotalCost.TypeNumber = eTypeNumber.eCurrency
            Me.numLowLevel.Decimals = 0
            Me.numLowLevel.TypeNumber = eTypeNumber.eInteger
            Me.numHighLevel.Decimals = 0
            Me.numHighLevel.TypeNumber = eTypeNumber.eInteger
            Me.txtDescription.TrimLength = 120

            'initialize look-ups
            Me.lookPartCode.InitializeLookup(Me.SQLConnection, "PartCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            Me.lookLocationCode.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            Me.lookBinShelfCode.InitializeLookup(Me.SQLConnection, "BinShelfCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            Me.lookPrimaryVendor.InitializeLookup(Me.SQLConnection, "VendorCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            Me.lookAlternateVendor.InitializeLookup(Me.SQLConnection, "VendorCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            'initialize list combos
            CreateSQLLists(clsTable)
        Catch SQLError As SqlClient.SqlException
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SQLError = SQLError
            frmDisplayError.ShowDialog()
        Catch SystemError As System.Exception
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SystemError = SystemError
            frmDisplayError.ShowDialog()
        End Try
    End Sub
#End Region

#Region "Form Load and Save"

    Private Sub frmInventoryMasterTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub lookPartCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.Validated
        Try
            clsInvCommon.PartLookup(lookPartCode.PrimaryKey)
            txtDescription.Text = clsInvCommon.fldStrDescription
        Catch SQLError As SqlClient.SqlException
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SQLError = SQLError
            frmDisplayError.ShowDialog()
        Catch SystemError As System.Exception
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SystemError = SystemError
            frmDisplayError.ShowDialog()
        End Try
    End Sub

    Private Sub frmInventoryMasterTable_SaveRecord() Handles Me.SaveRecord
        'Save all information on the screen to the database
        Try
            If Me.FormMode = eFormMode.AddMode Then
                ' Stock is kept once per part and location (the posting forms find it by that
                ' pair), so a second item for the same pair is refused through the class's
                ' part/location lookup.
                Dim clsFind As New clsInventoryMasterTable
                clsFind.SQLConnection = Me.SQLConnection
                clsFind.SystemID = Me.SystemID
                clsFind.InitializeClass()
                clsFind.fldIntPartID = Me.lookPartCode.PrimaryKey
                clsFind.fldIntLocationID = Me.lookLocationCode.PrimaryKey
                clsFind.LoadRecordSet(eLookType.eCode)
                If clsFind.RecordCount > 0 Then
                    MessageBox.Show("This part is already in inventory at this location.", _
                    "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                     MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    Exit Sub
                End If
            End If
            clsTable.fldB_Active = Me.chkActive.Checked
            clsTable.fldIntPartID = Me.lookPartCode.PrimaryKey
            clsTable.fldIntLocationID = Me.lookLocationCode.PrimaryKey
            clsTable.fldIntBinShelfID = Me.lookBinShelfCode.PrimaryKey
            clsTable.fldSngQtyOnHand = CSng(Me.numQtyOnHand.Value)
            clsTable.fldSngPartCost = CSng(Me.numPartCost.Value)
            clsTable.fldIntLowLevel = CInt(Me.numLowLevel.Value)
            clsTable.fldIntHighLevel = CInt(Me.numHighLevel.Value)
            clsTable.fldIntPrimaryVendorID = Me.lookPrimaryVendor.PrimaryKey
            clsTable.fldIntAlternateVendorID = Me.lookAlternateVendor.PrimaryKey
            clsTable.SaveRecord()
            ' Mode is reset only after a successful save. On an error the form stays in its mode,
            ' so the entered values are kept for another try.
            Me.FormMode = eFormMode.BrowseMode
        Catch SQLError As SqlClient.SqlException
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SQLError = SQLError
            frmDisplayError.ShowDialog()
        Catch SystemError As System.Exception
            Dim frmDisplayError As New FWShared.frmDisplayError
            frmDisplayError.SystemError = SystemError
            frmDisplayError.ShowDialog()
        End Try
    End Sub
#End Region

End Class
