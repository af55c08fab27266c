Option Strict Off
Option Explicit On 
Imports GarroRo
Imports FWReportClass
Imports FWShared

''' <summary>
''' This is a two-level entry form. The location panel edits the header, and the part browse and
''' part information panels handle its detail lines. objTable and ActivePanel together decide which
''' table the toolbar acts on.
''' </summary>
Public Class frmSuppliesEntry

    '**************************************************************************************
    '
    'Description: This program is used to enter supplies into Drabedex.
    '
    '---------------------------------------------------------------------------------------

    Private WithEvents clsHeader As New clsSuppliesHeaderTable 'These variables are used to access SuppliesDetail and SuppliesHeader table objects.
    Private WithEvents clsDetail As New clsSuppliesDetailTable
    Private clsInvCommon As New clsInventoryCommonCommands 'Used for Inventory and Transaction table access
    ''' <summary>
    ''' This holds the Name of one of the three panels, and every panel check compares against panel
    ''' Name strings.
    ''' </summary>
    Private strActivePanel As String = Space(0) 'This variable is used to store the 'active' panel object
    Friend mnuNextLevel As New System.Windows.Forms.MenuItem 'Create MenuItem
    Friend mnuPreviousLevel As New System.Windows.Forms.MenuItem 'Create MenuItem

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    '*******************************************************************************************
    'This is called by the framework whenever the form is loaded.  This is where you will
    'need to set the PrimaryKey for the lookups, and set the MaxLengths and TextAlign for 
    'the TextBoxes.
    '*******************************************************************************************
    Private Sub frmSuppliesEntry_InitializeControls() Handles MyBase.InitializeControls
        Dim sTemp As String = Space(0)

        Try

            Me.Text = Me.Name 'Set form title bar caption 
            clsHeader.SQLConnection = SQLConnection 'Set clsSuppliesHeader SQL Connection 
            clsHeader.InitializeClass() 'Initialize SuppliesHeader table 
            ' The framework acts on objTable, so the header is the starting level.
            ' btnPartInfo_Click switches it to clsDetail.
            objTable = clsHeader 'Set SuppliesHeader table as major table 
            clsDetail.SQLConnection = SQLConnection 'Set clsSuppliesDetail SQL Connection 
            clsDetail.InitializeClass() 'Initialize SuppliesDetail table 
            clsInvCommon.SQLConnection = SQLConnection 'Assign the connection string to the clsInvCommon 
            clsInvCommon.SystemID = SystemID 'Assign the System ID 
            clsInvCommon.InitializeClass() 'Initialize the class 
            lookLocationCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE") 'Initialize Location combo  
            lookEmployeeCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE") 'Initialize Employee combo  
            txtStatus.CharacterCasing = CharacterCasing.Upper 'Set control's character casing. 
            txtStatus.TrimLength = 10 'Set Trim length 
            txtStatus.Enabled = False 'Disabled fields 

            numTranNo.Decimals = 0 'Set numeric control's decimals 
            numTranNo.TypeNumber = eTypeNumber.eInteger 'Set Number type 

            lookPartCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE") 'Initialize combo (SuppliesDetail) 
            txtPartDescription.TrimLength = 120 'Set trim length (SuppliesDetail) 
            txtPartDescription.CharacterCasing = CharacterCasing.Upper 'Set control's character casing. 
            txtComment.TrimLength = 60 'Set Trim length (SuppliesDetail) 
            txtComment.CharacterCasing = CharacterCasing.Upper 'Set control's character casing. 
            numQuantity.Decimals = 1 'Set numeric controls decimals (SuppliesDetail) 
            numQuantity.TypeNumber = eTypeNumber.eDouble 'Set Number type (SuppliesDetail) 
            numPartCost.Decimals = 4 'Set numeric controls decimals (SuppliesDetail) 
            numPartCost.TypeNumber = eTypeNumber.eCurrency 'Set Number type (SuppliesDetail) 
            ' The on-hand controls use the same decimals and number types as the quantity and cost
            ' fields, so both groups display alike.
            numCurrentQty.Decimals = 1 'Set numeric controls decimals (Inventory) 
            numCurrentQty.TypeNumber = eTypeNumber.eDouble 'Set Number type (Inventory) 
            numCurrentPartCost.Decimals = 4 'Set numeric controls decimals (Inventory) 
            numCurrentPartCost.TypeNumber = eTypeNumber.eCurrency 'Set Number type (Inventory)

            lookLocationCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE") 'Initialize combo 
            lookEmployeeCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE") 'Initialize combo 

            numTranNo.Decimals = 0 'Set numeric control's decimals 
            numTranNo.TypeNumber = eTypeNumber.eInteger 'Set Number type 

            'Disabled fields 
            lookLocationCode.Enabled = False
            lookEmployeeCode.Enabled = False
            dSuppliesDate.Enabled = False
            numTranNo.Enabled = False
            lookPartCode.Enabled = False
            txtComment.Enabled = False
            numQuantity.Enabled = False
            numPartCost.Enabled = False
            numCurrentQty.Enabled = False
            numCurrentPartCost.Enabled = False

            CreateSQLLists(clsHeader) 'Create sql list(s) 
            'Set Toolbar buttons 
            MainToolBar.SpecialButtonToolTip = "Post Supplies Entry - F5" 'Set toolbar special button text 
        Catch ex As SqlClient.SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
        Catch objException As System.Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = objException
            frmError.ShowDialog()
        End Try

    End Sub

    '*******************************************************************************************
    'This is called by the framework whenever the form is loaded
    '*******************************************************************************************
    Private Sub frmSuppliesEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CreateMenu() 'Create and add items to Menu 
        HasSpecialButton = True 'Include SpecialButton on Toolbar 

        'Disable current controls 
        btnLocationInfo.Enabled = False
        mnuPreviousLevel.Enabled = False
        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False

        'Populate data for basic grid 
        clsDetail.Criteria = "0"
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        clsDetail.DataGridBasics(dgParts, "NONE")

        'Set current datagrid 
        clsDetail.SetDataGrid(dgParts)

        ActivePanel = panelLocationInformation.Name 'Set current panel 
        'Set Toolbar buttons 
        MainToolBar.SpecialButtonToolTip = "Post the entire Supplies Transaction." 'Set toolbar special button text 

        FormMode = eFormMode.BrowseMode 'Set form mode

    End Sub

    '*******************************************************************************************
    'This is called by the framework each and every time SaveRecord is called by the framework.
    'Update/Add code goes here.
    '*******************************************************************************************
    Private Sub frmSuppliesEntry_SaveRecord() Handles MyBase.SaveRecord

        Dim trnFleet As SqlClient.SqlTransaction = Nothing
        Try
            trnFleet = SQLConnection.BeginTransaction() 'Begin SQL Transaction 

            ' Each panel commits its own transaction. Saving the header never touches detail or
            ' inventory rows.
            If ActivePanel = panelLocationInformation.Name Then 'Write current panel information 

                clsHeader.Transaction = trnFleet 'Set transaction 
                'Save information fields
                clsHeader.fldStrStatus = clsHeader.fldStrStatus 'Save information fields 
                ' The user is written on every header save, so the header shows whoever saved it
                ' last.
                clsHeader.fldStrUserName = UserName 'Get UserName 
                clsHeader.fldDSuppliesDate = dSuppliesDate.DateValue 'Save information fields 
                clsHeader.fldIntLocationID = lookLocationCode.PrimaryKey 'Save information fields 
                clsHeader.fldIntEmployeeID = lookEmployeeCode.PrimaryKey 'Save information fields 

                clsHeader.SaveRecord() 'Record Update Method is called 
                trnFleet.Commit() 'Commit SQL Transaction 

                FormMode = eFormMode.BrowseMode 'Set form mode 
            Else 'Write current panel information 

                clsDetail.Transaction = trnFleet 'Set transaction 
                clsInvCommon.Transaction = trnFleet 'Set transaction 

                ' This runs under trnFleet, which was set just above, so a failure later in this
                ' save also rolls back the description change.
                clsInvCommon.UpdatePartDescription(txtPartDescription.Text, _
                                    lookPartCode.PrimaryKey) 'Call update method 
                clsInvCommon.SelectInventory(lookLocationCode.PrimaryKey, _
                                    lookPartCode.PrimaryKey)
                ' These are set after SelectInventory so the insert or update uses the location
                ' and part currently on screen.
                clsInvCommon.fldIntLocationID = lookLocationCode.PrimaryKey
                clsInvCommon.fldIntPartID = lookPartCode.PrimaryKey
                ' After SelectInventory, an inventory ID of 0 means this location has no inventory
                ' row for this part yet, so one is inserted.
                If clsInvCommon.fldIntInventoryID = 0 Then 'It's a new record 
                    clsInvCommon.InsertInventory() 'Call insert method 
                Else 'It's not a new record 
                    clsInvCommon.UpdateInventory() 'Call update method 
                End If

                'Save information fields
                clsDetail.fldIntSuppliesHeaderID = clsHeader.fldIntSuppliesHeaderID 'Save information fields 
                ' This is read only after InsertInventory or UpdateInventory has run. The detail
                ' line takes whatever inventory ID they leave on clsInvCommon.
                clsDetail.fldIntInventoryID = clsInvCommon.fldIntInventoryID 'Save information fields 
                clsDetail.fldStrComment = txtComment.Text 'Save information fields 
                ' Decimal to Single keeps about seven significant digits. For example, a cost of
                ' 12345.6789 is stored as 12345.67871.
                clsDetail.fldSngQuantity = CType(numQuantity.Value, Single) 'Save information fields 
                ' numPartCost cannot be edited. GetInventory fills it with the on-hand part cost,
                ' so the line records the inventory cost at the time the part was looked up.
                clsDetail.fldSngPartCost = CType(numPartCost.Value, Single) 'Save information fields 

                clsDetail.SaveRecord() 'Record Update Method is called 
                trnFleet.Commit() 'Commit SQL Transaction 

                FormMode = eFormMode.BrowseMode 'Set form mode 
                FocusGrid(dgParts) 'Set focus on datagrid control 
            End If
        Catch ex As SqlClient.SqlException
            If Not trnFleet Is Nothing Then trnFleet.Rollback()
            Dim frmError As New frmDisplayError 'Display SaveRecord SQL error
            frmError.SQLError = ex
            frmError.ShowDialog()
        Catch objException As System.Exception
            If Not trnFleet Is Nothing Then trnFleet.Rollback()
            Dim frmError As New frmDisplayError 'Display SaveRecord general error
            frmError.SystemError = objException
            frmError.ShowDialog()
        Finally 'Finally, dispose of transaction 
            If Not trnFleet Is Nothing Then trnFleet.Dispose()
        End Try

    End Sub

    '*******************************************************************************************
    'This is called by the framework when DeleteRecord is called by the framework, and should
    'contain the delete methods for the clsTables.
    '*******************************************************************************************
    Private Sub frmSuppliesEntry_DeleteRecord() Handles MyBase.DeleteRecord

        Dim trnFleet As SqlClient.SqlTransaction = Nothing 'SQL Transaction object 
        If ActivePanel = panelLocationInformation.Name Then 'Write current panel information 

            ' A header whose status is not "OPEN" cannot be deleted.
            If Posted Then
                MessageBox.Show("You can not delete a posted adjustment!", _
                    "DrabeDexVB.Net", MessageBoxButtons.OK, _
                    MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, _
                    MessageBoxOptions.ServiceNotification)
                Exit Sub
            End If

            Try 'Call delete related record method 
                trnFleet = SQLConnection.BeginTransaction 'Begin transaction 
                clsHeader.Transaction = trnFleet
                ' Related records are deleted before the header in the same transaction, so either
                ' both deletes are kept or neither is.
                clsHeader.DeleteRelatedRecords(clsHeader.fldIntSuppliesHeaderID)
                clsHeader.DeleteRecord() 'Call delete record method 
                trnFleet.Commit() 'Commit SQL Transaction 
                ' This reloads the grid for the header ID still held on clsHeader.
                GetDetail()
            Catch ex As SqlClient.SqlException
                If Not trnFleet Is Nothing Then trnFleet.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SQLError = ex
                frmError.ShowDialog()
            Catch objException As System.Exception
                If Not trnFleet Is Nothing Then trnFleet.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SystemError = objException
                frmError.ShowDialog()
            Finally
                If Not trnFleet Is Nothing Then trnFleet.Dispose()
            End Try
        Else 'Write current panel information 

            Try 'Call delete record method 
                clsDetail.DeleteRecord() 'Call delete record method 
            Catch ex As SqlClient.SqlException
                Dim frmError As New frmDisplayError
                frmError.SQLError = ex
                frmError.ShowDialog()
            Catch objException As System.Exception
                Dim frmError As New frmDisplayError
                frmError.SystemError = objException
                frmError.ShowDialog()
            End Try
        End If

    End Sub

    '*******************************************************************************************
    'The methods here determine which fields are enabled and when they are enabled.
    'Also if you need to set focus to a specific field you can do that here.
    'This also specifies whether certain fields are read-only or not.
    '*******************************************************************************************
    Private Sub frmSuppliesEntry_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields

        If ActivePanel = panelLocationInformation.Name Then 'Write current panel information 
            ' ReadOnlyForm overrides the caller and keeps every header field disabled.
            If ReadOnlyForm Then 'Disable information if is read only form 
                bEnabled = False
            End If
            'Enable/Disable information fields
            txtStatus.Enabled = False 'Disabled by default 
            numTranNo.Enabled = False 'Disabled by default 
            txtUserName.Enabled = False 'Disabled by default 
            dSuppliesDate.Enabled = bEnabled 'Set information fields 
            lookEmployeeCode.Enabled = bEnabled 'Set information fields 
            ' The location lookup is enabled only in FormMode 2, regardless of bEnabled and
            ' ReadOnlyForm.
            If FormMode = eFormMode.AddMode Then 'Enable/Disable specific information fields for a non new record 
                lookLocationCode.Enabled = True
            Else
                lookLocationCode.Enabled = False
            End If

            If bEnabled Then 'Set focus accordingly 
                dSuppliesDate.Focus()
                btnLocationInfo.Enabled = False 'Disable 'Location Information' 
                mnuPreviousLevel.Enabled = False 'Disable 'Location Information' 
                btnPartInfo.Enabled = True 'Enable 'Part Information' 
                mnuNextLevel.Enabled = True 'Enable 'Part Information' 
            Else
                MainToolBar.FocusCriteria() 'Set focus 
                ' When editing ends, Part Information is offered only if a header record exists,
                ' because detail lines need a header ID.
                If clsHeader.RecordCount > 0 Then
                    btnLocationInfo.Enabled = False 'Disable 'Location Information' 
                    mnuPreviousLevel.Enabled = False 'Disable 'Location Information' 
                    btnPartInfo.Enabled = True 'Enable 'Part Information' 
                    mnuNextLevel.Enabled = True 'Enable 'Part Information' 
                Else
                    btnLocationInfo.Enabled = False 'Disable 'Location Information' 
                    mnuPreviousLevel.Enabled = False 'Disable 'Location Information' 
                    btnPartInfo.Enabled = False 'Disable 'Part Information' 
                    mnuNextLevel.Enabled = False 'Disable 'Part Information'              
                End If
            End If
        Else 'Write current panel information 
            ' Ending an edit returns from the part information panel to the browse grid and
            ' rebinds the grid.
            If Not bEnabled Then 'Initialize information fields 
                If ActivePanel = panelPartInformation.Name Then 'Set panels accordingly 
                    With panelPartBrowse
                        .BringToFront()
                        .Visible = True
                        .Enabled = True
                    End With
                    With panelPartInformation
                        .SendToBack()
                        .Visible = False
                        .Enabled = False
                    End With
                    ActivePanel = panelPartBrowse.Name
                End If
                dgParts.DataSource = clsDetail.DataTable 'Set datagrid's datasource 
            ElseIf bEnabled Then 'Set  panels accordingly 
                If ActivePanel = panelPartBrowse.Name Then 'Set panels accordingly 
                    With panelPartBrowse
                        .SendToBack()
                        .Visible = False
                        .Enabled = False
                    End With
                    With panelPartInformation
                        .BringToFront()
                        .Visible = True
                        .Enabled = True
                    End With
                    ActivePanel = panelPartInformation.Name
                    ' The grid is detached while a line is being edited.
                    ' dgParts_CurrentCellChanged then stops moving clsDetail's position away from
                    ' the line on screen.
                    dgParts.DataSource = Nothing 'Clear datasource 
                End If
            End If

            'Enable/Disable information fields
            If ReadOnlyForm Or Posted Then 'Disable information if is read only form 
                bEnabled = False
            End If
            lookPartCode.Enabled = bEnabled 'Enable/Disable field 
            txtPartDescription.Enabled = bEnabled 'Enable/Disable field 
            txtComment.Enabled = bEnabled 'Enable/Disable field 
            numQuantity.Enabled = bEnabled 'Enable/Disable field 
            ' The part cost always comes from inventory through GetInventory and is never typed
            ' in.
            numPartCost.Enabled = False 'Enable/Disable field 
            numCurrentQty.Enabled = False 'Enable/Disable field 
            numCurrentPartCost.Enabled = False 'Enable/Disable field 

            If lookPartCode.Enabled Then 'Set focus accordingly 
                lookPartCode.Focus()
            ElseIf ReadOnlyForm Then 'Set focus accordingly 
                MainToolBar.Focus()
            Else
                FocusGrid(dgParts) 'Set focus on datagrid control 
            End If
        End If

    End Sub

    '*******************************************************************************************
    'This is called by the framework when GenerateReport is clicked.  All code relating to 
    'populating the report class, and printing the report should be written here
    '*******************************************************************************************
    Private Sub frmSuppliesEntry_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport

        Dim rptSupplies As New clsSuppliesRpts 'SuppliesReport object
        rptSupplies.SystemID = SystemID 'Assign the System ID 
        rptSupplies.SortOrder = "TRANSACTION #" 'Data to sort upon
        ' The first and last codes are both the current header ID, so the report prints exactly
        ' one transaction.
        rptSupplies.FirstCode = clsHeader.fldIntSuppliesHeaderID.ToString 'First transaction 
        rptSupplies.LastCode = clsHeader.fldIntSuppliesHeaderID.ToString 'Last transaction
        PrintReport(rptSupplies, cmdOutput) 'Generate report

    End Sub

    '*******************************************************************************************
    'The special functionality is coded here.  This function gets called when the user clicks
    'on the Special function button.
    '*******************************************************************************************
    Private Sub frmSuppliesEntry_SpecialFunction() Handles MyBase.SpecialFunction

        ' Posting is offered only from the header panel. The special button does nothing on the
        ' part panels.
        If ActivePanel = panelLocationInformation.Name Then 'Write current panel information 
            'Ask the user if they wish to post the supplies transaction
            Beep() 'System beep 
            ' No is the default button, so pressing Enter does not post.
            If MessageBox.Show("Do you want to post the entire Supplies transaction?", "DrabeDex VB.Net", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, _
                    MessageBoxOptions.ServiceNotification) = DialogResult.Yes Then 'User replied YES 
                Me.Refresh() 'Refresh the form 
                PostSupplies() 'Post the supplies transaction 
            End If
        End If

    End Sub

    '*******************************************************************************************
    'The framework will call this sub when the Help button is clicked in the
    'toolbar.   This is also where you make your help text.  
    '*******************************************************************************************
    Private Sub frmSuppliesEntry_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        HelpProvider1.SetHelpKeyword(Me, "Supplies Entry - Location Information")

    End Sub

    '*******************************************************************************************
    'Properties & Methods additional to form's generic ones. Some are used lo load and unload 
    'lookups.  You may add any code that your form needs in these properties and methods but 
    'DO NOT CHANGE THE NAME OR ARGUMENTS OF THE PROPERTIES OR METHODS.
    '*******************************************************************************************

    Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, _
                        ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged

        ' Keeps clsDetail's current record in step with the selected grid row. This is skipped
        ' while the grid is detached for editing.
        If Not IsNothing(dgParts.DataSource) Then
            clsDetail.BindMgr.Position = dgParts.CurrentRowIndex
        End If

    End Sub

    Private Sub dgParts_DoubleClick(ByVal sender As Object, _
                       ByVal e As System.EventArgs) Handles dgParts.DoubleClick

        ' CurrentRowIndex is below 0 when no row is selected, so a double-click then starts a new
        ' line instead of editing one.
        If dgParts.CurrentRowIndex >= 0 Then
            mnuEdit.PerformClick()
        Else
            mnuNew.PerformClick()
        End If
    End Sub

    Private Sub clsHeader_BindRow() Handles clsHeader.BindRow
        'Assign field values
        If clsHeader.fldStrStatus = "OPEN" Then
            Posted = False
        Else
            Posted = True
        End If

        numTranNo.Text = clsHeader.fldIntSuppliesHeaderID.ToString 'Assign field values 
        txtStatus.Text = clsHeader.fldStrStatus 'Assign field values 
        txtUserName.Text = clsHeader.fldStrUserName 'Assign field values 
        dSuppliesDate.Text = clsHeader.fldDSuppliesDate.ToShortDateString 'Assign field values 
        lookLocationCode.PrimaryKey = clsHeader.fldIntLocationID 'Assign lookup's keys and text 
        lookLocationCode.Text = clsHeader.fldStrLocationCode
        lookEmployeeCode.PrimaryKey = clsHeader.fldIntEmployeeID 'Assign lookup's keys and text 
        lookEmployeeCode.Text = clsHeader.fldStrEmployeeCode

        If clsHeader.RecordCount > 0 Then
            mnuNextLevel.Enabled = True
            btnPartInfo.Enabled = True
        Else
            mnuNextLevel.Enabled = False
            btnPartInfo.Enabled = False
        End If
    End Sub

    Private Sub clsDetail_BindRow() Handles clsDetail.BindRow
        'Assign field values
        lookPartCode.PrimaryKey = clsDetail.fldIntPartID
        lookPartCode.Text = clsDetail.fldStrPartCode
        txtComment.Text = clsDetail.fldStrComment
        txtPartDescription.Text = clsDetail.fldStrDescription
        numQuantity.Text = clsDetail.fldSngQuantity.ToString
        ' GetInventory reads lookPartCode.PrimaryKey, so it must run after the part key is
        ' assigned above.
        GetInventory()
    End Sub

    Private Sub lookPartCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.Validated

        Try
            ' GetInventory runs before PartLookup, and the description is read only after
            ' PartLookup has filled it.
            GetInventory() 'Get Inventory information 
            clsInvCommon.PartLookup(lookPartCode.PrimaryKey) 'Select part information 
            txtPartDescription.Text = clsInvCommon.fldStrDescription 'set fields values
        Catch ex As SqlClient.SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
        Catch objException As System.Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = objException
            frmError.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "SUPPORT ROUTINES"

    Private Sub CreateMenu()

        Dim mnuItem As New MenuItem
        With mnuItem
            .Text = "-"
        End With
        mnuFile.MenuItems.Add(mnuItem)

        'Detail panel menu options
        mnuPreviousLevel = New MenuItem 'Define menu item 
        With mnuPreviousLevel
            .Text = "Location Info." 'Set caption 
            .Shortcut = Shortcut.F7 'Set shortcut key 
        End With
        mnuFile.MenuItems.Add(mnuPreviousLevel) 'Add item 
        AddHandler mnuPreviousLevel.Click, AddressOf btnLocationInfo_Click

        mnuNextLevel = New MenuItem 'Define menu item 
        With mnuNextLevel
            .Text = "Part Info." 'Set caption 
            .Shortcut = Shortcut.F8 'Set shortcut key 
        End With
        mnuFile.MenuItems.Add(mnuNextLevel) 'Add item 
        AddHandler mnuNextLevel.Click, AddressOf btnPartInfo_Click
    End Sub

    Private Sub btnLocationInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLocationInfo.Click

        ' Switching levels while editing (FormMode 1 or 2) triggers a save through the framework's
        ' Save menu before the panels change.
        If FormMode = eFormMode.AddMode Or _
          FormMode = eFormMode.EditMode Then
            mnuSave.PerformClick() 'Save information 
        End If
        With panelLocationInformation
            .BringToFront()
            .Visible = True
            .Enabled = True
        End With
        With panelPartInformation
            .SendToBack()
            .Visible = False
            .Enabled = False
        End With
        With panelPartBrowse
            .SendToBack()
            .Visible = False
            .Enabled = False
        End With

        btnPartInfo.Enabled = True 'Enable 'Part Information' 
        mnuNextLevel.Enabled = True 'Enable 'Part Information' 
        btnLocationInfo.Enabled = False 'Disable 'Location Information' 
        mnuPreviousLevel.Enabled = False 'Disable 'Location Information' 

        ' This points the toolbar back at the header table.
        objTable = clsHeader 'Set table object
        'Set Toolbar buttons 
        MainToolBar.SpecialButtonToolTip = "Post the entire Supplies transaction." 'Set toolbar special button text 
        ActivePanel = panelLocationInformation.Name 'Set current panel 
        DetailLevel = False 'Indicate active level 
        FormMode = eFormMode.BrowseMode 'Set form mode 

        MainToolBar.FocusCriteria() 'Set focus 
    End Sub

    Private Sub btnPartInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPartInfo.Click

        If FormMode = eFormMode.AddMode Or _
          FormMode = eFormMode.EditMode Then
            mnuSave.PerformClick() 'Save information 
        End If
        With panelPartInformation
            .BringToFront()
            .Visible = False
            .Enabled = False
        End With
        With panelLocationInformation
            .SendToBack()
            .Visible = False
            .Enabled = False
        End With
        With panelPartBrowse
            .BringToFront()
            .Visible = True
            .Enabled = True
        End With

        ActivePanel = panelPartBrowse.Name 'Set current panel 
        objTable = clsDetail 'Set table object
        ' This must run before RecordCount is read below, because the count reflects the set it
        ' loads.
        GetDetail() 'Get detail information 

        btnLocationInfo.Enabled = True 'Enable 'Location Information' 
        mnuPreviousLevel.Enabled = True 'Enable 'Location Information' 
        btnPartInfo.Enabled = False 'Disable 'Part Information' 
        mnuNextLevel.Enabled = False 'Disable 'Part Information' 

        DetailLevel = True 'Indicate active level 
        RecordCount = clsDetail.RecordCount
        MainToolBar.RecordCount = clsDetail.RecordCount 'Set record count 
        FormMode = eFormMode.BrowseMode 'Set form mode 
        FocusGrid(dgParts) 'Set focus on datagrid control 
    End Sub

    ''' <summary>
    ''' Posts the whole transaction inside one SQL transaction. Each detail line adds a history row
    ''' and updates its inventory row, and then the header is closed. A failure on any line rolls
    ''' back every line already posted and leaves the status unchanged. If there are no lines, the
    ''' loop does not run and the header is still closed.
    ''' </summary>
    Private Sub PostSupplies()

        Dim trnExpense As SqlClient.SqlTransaction = Nothing
        Dim SngQuantityTemp, SngTotalSupplies As Single
        Dim intTransactionsToPost As Integer = 0
        Dim intCounter As Integer = 0
        Dim SngTotalTran As Single

        Try
            'Initialize variables 
            SngTotalSupplies = 0 'holds total of supplies entered
            SngQuantityTemp = 0 'holds total current quantity for selected part
            SngTotalTran = 0

            trnExpense = SQLConnection.BeginTransaction()
            clsHeader.Transaction = trnExpense
            clsDetail.Transaction = trnExpense
            clsInvCommon.Transaction = trnExpense

            ' Reloads the lines inside trnExpense, so posting uses the rows saved in the database.
            ' GetDetail copies clsHeader.Transaction onto clsDetail, and here that is trnExpense.
            GetDetail()
            clsDetail.MoveFirstRec() 'Move to first record 

            'Determine how many supplies transactions to post
            intTransactionsToPost = clsDetail.RecordCount
            For intCounter = 1 To intTransactionsToPost 'Update the Transactions and Inventory Tables for each Supplies transaction added
                SngTotalSupplies = 0
                SngQuantityTemp = 0

                'Select the record from Inventory for the part to get the most recent quantities and costs.
                clsInvCommon.SelectInventoryByID(clsDetail.fldIntInventoryID)

                'Move values from temp record set to fields in the clsInventoryCommon Transaction class
                clsInvCommon.fldIntEmployeeID = clsHeader.fldIntEmployeeID
                clsInvCommon.fldIntVendorID = 1
                clsInvCommon.fldStrSource = "SUPPLIES"
                clsInvCommon.fldStrUserName = clsHeader.fldStrUserName
                ' History rows from this posting carry the header ID as text in the PO number
                ' field.
                clsInvCommon.fldStrPONumber = clsHeader.fldIntSuppliesHeaderID.ToString

                'Create variables for insert into transactions table
                SngTotalSupplies = clsDetail.fldSngPartCost
                SngQuantityTemp = clsDetail.fldSngQuantity

                clsInvCommon.fldSngTranCost = SngTotalSupplies
                clsInvCommon.fldSngTranQty = SngQuantityTemp
                ' Supplies postings carry no freight or tax.
                clsInvCommon.fldSngTranFreight = 0
                clsInvCommon.fldSngTranTax = 0
                ' The history insert and the inventory update both run in trnExpense, so neither
                ' is kept without the other.
                clsInvCommon.InsertTransaction()
                clsInvCommon.UpdateInventory()
                clsDetail.MoveNextRec() 'move to next record
            Next

            'update supplies header record
            clsHeader.fldStrStatus = "CLOSED"
            clsHeader.SaveRecord()
            trnExpense.Commit()
            trnExpense.Dispose()
            MessageBox.Show("The Suppliess were posted successfully!", "DrabeDexVB.NET", MessageBoxButtons.OK, _
            MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, _
            MessageBoxOptions.ServiceNotification)
            FormMode = eFormMode.BrowseMode 'Set form mode
        Catch ex As SqlClient.SqlException
            If Not trnExpense Is Nothing Then trnExpense.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
        Catch objException As System.Exception
            If Not trnExpense Is Nothing Then trnExpense.Rollback()
            Dim frmError As New frmDisplayError
            frmError.SystemError = objException
            frmError.ShowDialog()
        Finally
            If Not trnExpense Is Nothing Then trnExpense.Dispose()
        End Try
    End Sub

    Private Property ActivePanel() As String 'Define Panel accessors
        Get
            Return strActivePanel
        End Get
        Set(ByVal Value As String)
            strActivePanel = Value
        End Set
    End Property

    Private Sub GetDetail() 'Define a method to read the SupplyDetail and Parts information
        ' SqlClient rejects commands on a connection that has an open local transaction unless
        ' they are enlisted in it. The detail read therefore borrows the header's transaction.
        clsDetail.Transaction = clsHeader.Transaction
        clsDetail.Criteria = clsHeader.fldIntSuppliesHeaderID.ToString
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        dgParts.DataSource = clsDetail.DataTable
    End Sub

    Private Sub GetInventory() 'Define a method gets current parts information
        ' Same rule as GetDetail: inventory reads run in whatever transaction the detail table is
        ' using.
        clsInvCommon.Transaction = clsDetail.Transaction 'Set clsInvCommon table's transaction 
        clsInvCommon.SelectInventory( _
            lookLocationCode.PrimaryKey, _
            lookPartCode.PrimaryKey) 'Retrieve inventory information 
        numCurrentPartCost.Text = clsInvCommon.fldSngOldPartCost.ToString 'Assign on hand information 
        numCurrentQty.Text = clsInvCommon.fldSngOldQtyOnHand.ToString 'Assign on hand information 
        ' This is the value SaveRecord stores as the line's part cost.
        numPartCost.Text = clsInvCommon.fldSngOldPartCost.ToString 'Assign on hand information 
    End Sub
#End Region ' Private 

End Class
