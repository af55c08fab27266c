' Drives a two-level inventory adjustment entry screen. The header level (clsHeader) holds the
' location, date, user and status of an adjustment, and the part level (clsDetail) holds one row
' per part, each linked to an inventory row through clsInvCommon. The buttons, the F7/F8 menu
' items and ActivePanel decide which level is active, and objTable tells the base form which data
' class its toolbar works on. Saving a part writes the inventory row first and then the detail row
' that points to it. Posting replays every detail row as an inventory transaction in one
' SqlTransaction and then marks the header CLOSED.
Imports System.Data.SqlClient
Imports GarroRo
Imports FWShared


Partial Public Class frmAdjustmentEntry

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' WithEvents lets the BindRow handlers below copy each current row into the controls when the
    ''' data class raises the event.
    ''' </summary>
    Private WithEvents clsHeader As New clsAdjustmentHeaderTable
    Private WithEvents clsDetail As New clsAdjustmentDetailTable
    ''' <summary>
    ''' This inventory helper is shared by GetInventory, the part save and PostAdjustment. Each
    ''' caller sets its Transaction before using it.
    ''' </summary>
    Private clsInvCommon As New clsInventoryCommonCommands
    ''' <summary>
    ''' Holds the Name of the visible panel. DeleteRecord, EnableFields, SaveRecord and
    ''' SpecialFunction compare against it to decide whether they are working on the header or on a
    ''' part.
    ''' </summary>
    Private strActivePanel As String = Space(0)

    ''' <summary>
    ''' CreateMenu replaces both instances. The enabling code throughout the form acts on the copies
    ''' that were added to the File menu.
    ''' </summary>
    Friend mnuNextLevel As New MenuItem
    Friend mnuPreviousLevel As New MenuItem

#Region "Button Subs"

    ''' <summary>
    ''' Also runs for the F7 menu item. It returns to header level, making clsHeader the toolbar's
    ''' table and putting the form in browse mode.
    ''' </summary>
    Private Sub btnLocationInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationInfo.Click
        'Always perform save before switching panels
        If FormMode = eFormMode.AddMode Or FormMode = eFormMode.EditMode Then
            ' Saves any pending add or edit first, because the save handler picks its branch from
            ' ActivePanel, which changes below.
            mnuSave.PerformClick()
        End If

        'Bring selected panel to the front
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

        btnLocationInfo.Enabled = False
        mnuPreviousLevel.Enabled = False
        btnPartInfo.Enabled = True
        mnuNextLevel.Enabled = True
        ' From here on, toolbar navigation, saving and deleting act on the adjustment header.
        objTable = clsHeader

        MainToolBar.SpecialButtonToolTip = "Post the entire adjustment transaction."

        ActivePanel = panelLocationInformation.Name

        DetailLevel = False

        FormMode = eFormMode.BrowseMode
        MainToolBar.FocusCriteria()
    End Sub

    ''' <summary>
    ''' Also runs for the F8 menu item. It moves to the part list of the current header and loads
    ''' that header's detail rows into dgParts.
    ''' </summary>
    Private Sub btnPartInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartInfo.Click
        'Always perform save before switching panels
        If FormMode = eFormMode.AddMode Or FormMode = eFormMode.EditMode Then
            mnuSave.PerformClick()
        End If

        'Bring selected panel to the front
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

        ' ActivePanel is the browse panel, not the part information panel. EnableFields later
        ' swaps the two panels when a part is added or edited.
        ActivePanel = panelPartBrowse.Name
        objTable = clsDetail

        GetDetail()

        btnLocationInfo.Enabled = True
        mnuPreviousLevel.Enabled = True
        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
        DetailLevel = True
        ' The record count is copied from clsDetail after GetDetail, so the toolbar shows the
        ' number of parts on this adjustment.
        RecordCount = clsDetail.RecordCount
        MainToolBar.RecordCount = clsDetail.RecordCount

        FormMode = eFormMode.BrowseMode
        FocusGrid(dgParts)
    End Sub

#End Region

#Region "Data Class Events"

    Private Sub clsHeader_BindRow() Handles clsHeader.BindRow
        ' Any status other than OPEN, such as the CLOSED set by PostAdjustment, counts as posted.
        ' Posted then locks the part fields in EnableFields and SetNewFieldsEnable.
        If clsHeader.fldStrStatus = "OPEN" Then
            Posted = False
        Else
            Posted = True
        End If

        numTranNo.Text = clsHeader.fldIntAdjustmentHeaderID.ToString
        txtStatus.Text = clsHeader.fldStrStatus
        txtUserName.Text = clsHeader.fldStrUserName
        dAdjDate.Text = clsHeader.fldDAdjustmentDate.ToShortDateString
        lookLocationCode.PrimaryKey = clsHeader.fldIntLocationID
        lookLocationCode.Text = clsHeader.fldStrLocationCode

        ' Part level can be reached only when at least one header row exists.
        If clsHeader.RecordCount > 0 Then
            mnuNextLevel.Enabled = True
            btnPartInfo.Enabled = True
        Else
            mnuNextLevel.Enabled = False
            btnPartInfo.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Fills the part panel from the current detail row. It then calls GetInventory to show the
    ''' stock values currently held for this location and part.
    ''' </summary>
    Private Sub clsDetail_BindRow() Handles clsDetail.BindRow
        Dim bEnabled As Boolean = True

        lookPartCode.PrimaryKey = clsDetail.fldIntPartID
        lookPartCode.Text = clsDetail.fldStrPartCode
        txtComment.Text = clsDetail.fldStrComment

        ' bEnabled is always True here, so a true flag checks the quantity radio button and a
        ' false flag checks the cost radio button.
        Select Case clsDetail.fldBQuantityAdjustment
            Case False
                rbPartCost.Checked = True
            Case bEnabled
                rbQuantity.Checked = True
        End Select
        txtPartDescription.Text = clsDetail.fldStrDescription
        numNewQuantity.Text = clsDetail.fldSngNewQuantity.ToString
        numNewPartCost.Text = clsDetail.fldSngNewPartCost.ToString

        GetInventory()
    End Sub

#End Region

#Region "Form Subs"

    ''' <summary>
    ''' At header level, this deletes the whole adjustment unless it is posted. At part level, it
    ''' deletes only the current detail row, with no explicit transaction.
    ''' </summary>
    Private Sub frmAdjustmentEntry_DeleteRecord() Handles Me.DeleteRecord
        Dim transAdjust As SqlTransaction

        If ActivePanel = panelLocationInformation.Name Then
            If Posted = True Then
                MessageBox.Show("You can not delete a posted adjustment!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                Try
                    transAdjust = SQLConnection.BeginTransaction
                    clsHeader.Transaction = transAdjust
                    ' Detail rows are removed before the header inside the same transaction. If
                    ' either delete fails, both are rolled back.
                    clsHeader.DeleteRelatedRecords(clsHeader.fldIntAdjustmentHeaderID) 'Delete All the Detail records for this header object
                    clsHeader.DeleteRecord()
                    transAdjust.Commit()
                    ' Reloads the grid for the header that is now current after the delete.
                    GetDetail()
                Catch SQLException As SqlException
                    ' After Commit, SqlTransaction.Connection is Nothing. A failure after the
                    ' commit, such as in GetDetail, therefore skips Rollback instead of trying to
                    ' undo a finished transaction.
                    If Not IsNothing(transAdjust) AndAlso Not IsNothing(transAdjust.Connection) Then transAdjust.Rollback()
                    Dim dspError As New frmDisplayError
                    dspError.SQLError = SQLException
                    dspError.ShowDialog()
                Catch SystemError As Exception
                    If Not IsNothing(transAdjust) AndAlso Not IsNothing(transAdjust.Connection) Then transAdjust.Rollback()
                    Dim dspError As New frmDisplayError
                    dspError.SystemError = SystemError
                    dspError.ShowDialog()
                Finally
                    If Not IsNothing(transAdjust) Then transAdjust.Dispose()
                End Try
            End If
        Else
            Try
                clsDetail.DeleteRecord()
            Catch SQLException As SqlException
                Dim dspError As New frmDisplayError
                dspError.SQLError = SQLException
                dspError.ShowDialog()
            Catch SystemError As Exception
                Dim dspError As New frmDisplayError
                dspError.SystemError = SystemError
                dspError.ShowDialog()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' bEnabled is True when the base form enters add or edit and False when it returns to browse.
    ''' Each panel sets its own controls and navigation from that value.
    ''' </summary>
    Private Sub frmAdjustmentEntry_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        Select Case ActivePanel
            Case panelLocationInformation.Name
                txtStatus.Enabled = False
                dAdjDate.Enabled = bEnabled

                ' The location can be chosen only for a new adjustment. An existing header keeps
                ' its location because its detail rows refer to inventory at that location.
                If FormMode = eFormMode.AddMode Then
                    lookLocationCode.Enabled = True
                Else
                    lookLocationCode.Enabled = False
                End If

                If bEnabled = True Then
                    dAdjDate.Focus()
                    btnLocationInfo.Enabled = False
                    mnuPreviousLevel.Enabled = False
                    btnPartInfo.Enabled = True
                    mnuNextLevel.Enabled = True
                Else 'Focus on the criteria txt field
                    MainToolBar.FocusCriteria()
                    If clsHeader.RecordCount > 0 Then
                        btnLocationInfo.Enabled = False
                        mnuPreviousLevel.Enabled = False
                        btnPartInfo.Enabled = True
                        mnuNextLevel.Enabled = True
                    Else
                        btnLocationInfo.Enabled = False
                        mnuPreviousLevel.Enabled = False
                        btnPartInfo.Enabled = False
                        mnuNextLevel.Enabled = False
                    End If
                End If
            ' At part level, editing hides the grid and shows the part information panel. Browsing
            ' restores the grid and rebinds it to clsDetail.DataTable.
            Case panelPartBrowse.Name
                If bEnabled = True Then
                    'Do some enabling/disabling here due to the dGrid taking over
                    'the panelPartBrowse when a part detail record is selected or new'd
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

                    ' Detaching the grid also stops dgParts_CurrentCellChanged from moving the
                    ' binding position while a part is being edited.
                    dgParts.DataSource = Nothing
                Else
                    'Disable controls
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

                    dgParts.DataSource = clsDetail.DataTable
                End If

                ' Editing is still refused for a read-only form or a posted adjustment, even if
                ' the base form asked to enable fields.
                If ReadOnlyForm = True Or Posted = True Then
                    bEnabled = False
                End If

                lookPartCode.Enabled = bEnabled
                txtPartDescription.Enabled = bEnabled
                rbPartCost.Enabled = bEnabled
                rbQuantity.Enabled = bEnabled
                txtComment.Enabled = bEnabled
                lookBinShelfCode.Enabled = bEnabled
                numLowLevel.Enabled = bEnabled
                numHighLevel.Enabled = bEnabled

                ' The new quantity and new cost fields follow their own rules, so
                ' SetNewFieldsEnable handles them separately.
                SetNewFieldsEnable()

                If lookPartCode.Enabled = True Then
                    lookPartCode.Focus()
                Else
                    FocusGrid(dgParts)
                End If

                btnLocationInfo.Enabled = True
                mnuPreviousLevel.Enabled = True
                btnPartInfo.Enabled = False
                mnuNextLevel.Enabled = False
        End Select
    End Sub

    Private Sub frmAdjustmentEntry_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim clsAdjustmentReports As New FWReportClass.clsAdjustmentRpts
        clsAdjustmentReports.SystemID = SystemID
        ' The first and last codes are both the current header ID, so the report covers only this
        ' adjustment.
        clsAdjustmentReports.FirstCode = clsHeader.fldIntAdjustmentHeaderID.ToString
        clsAdjustmentReports.LastCode = clsHeader.fldIntAdjustmentHeaderID.ToString

        PrintReport(clsAdjustmentReports, cmdOutput)
    End Sub

    Private Sub frmAdjustmentEntry_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Adjustment Entry - Location Information")
    End Sub

    ''' <summary>
    ''' Each data class receives the shared connection before InitializeClass runs. All of them
    ''' therefore take part in the transactions begun on SQLConnection.
    ''' </summary>
    Private Sub frmAdjustmentEntry_InitializeControls() Handles Me.InitializeControls
        Dim strMessage As String = Space(0)
        Try
            Me.Text = Me.Name   'Set form text to be the same as the from name object
            '---Set Data Connection for data base tables to use
            clsHeader.SQLConnection = SQLConnection
            clsHeader.InitializeClass()
            objTable = clsHeader    'Set dataclasss to use in standard form

            clsDetail.SQLConnection = SQLConnection
            clsDetail.InitializeClass()

            clsInvCommon.SQLConnection = SQLConnection
            clsInvCommon.SystemID = SystemID
            clsInvCommon.InitializeClass()
            '---Primary Keys and Tran Codes for fields in this form
            txtStatus.CharacterCasing = CharacterCasing.Upper
            txtStatus.TrimLength = 10
            txtStatus.Enabled = False

            lookLocationCode.InitializeLookup(SQLConnection, "LocationCodeTable", MdiParent, SecurityID, SystemID, "NONE")

            numTranNo.Decimals = 0
            numTranNo.TypeNumber = eTypeNumber.eInteger

            lookPartCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")

            txtPartDescription.CharacterCasing = CharacterCasing.Upper
            txtPartDescription.TrimLength = 120

            txtComment.TrimLength = 60
            txtComment.CharacterCasing = CharacterCasing.Upper

            ' Quantities show one decimal place and costs show four as currency. This matches how
            ' numNewQuantity and numNewPartCost are later read back with CSng.
            numNewQuantity.Decimals = 1
            numNewQuantity.TypeNumber = eTypeNumber.eDouble
            numNewPartCost.Decimals = 4
            numNewPartCost.TypeNumber = eTypeNumber.eCurrency
            numCurrentQty.Decimals = 1
            numCurrentQty.TypeNumber = eTypeNumber.eDouble
            numCurrentPartCost.Decimals = 4
            numCurrentPartCost.TypeNumber = eTypeNumber.eCurrency

            lookBinShelfCode.InitializeLookup(SQLConnection, "BinShelfCodeTable", Me, SecurityID, SystemID, "NONE")   'Because security for this table is on a form level it is being called here.

            numHighLevel.Decimals = 0
            numHighLevel.TypeNumber = eTypeNumber.eInteger
            numLowLevel.Decimals = 0
            numLowLevel.TypeNumber = eTypeNumber.eInteger

            dAdjDate.Enabled = False

            lookLocationCode.Enabled = False
            lookPartCode.Enabled = False
            txtComment.Enabled = False
            txtPartDescription.Enabled = False
            txtUserName.Enabled = False
            lookBinShelfCode.Enabled = False
            rbPartCost.Enabled = False
            rbQuantity.Enabled = False
            numCurrentPartCost.Enabled = False
            numCurrentQty.Enabled = False
            numHighLevel.Enabled = False
            numLowLevel.Enabled = False
            numNewPartCost.Enabled = False
            numNewQuantity.Enabled = False
            numTranNo.Enabled = False

            ' Builds the base form's criteria lists from the header class, so searching works at
            ' header level.
            CreateSQLLists(clsHeader)
            MainToolBar.SpecialButtonToolTip = "Post the Adjustment - F5"
        Catch SQLException As SqlException
            Dim dspError As New frmDisplayError
            dspError.SQLError = SQLException
            dspError.ShowDialog()
        Catch SystemError As Exception
            Dim dspError As New frmDisplayError
            dspError.SystemError = SystemError
            dspError.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the F7/F8 menu and starts at header level in browse mode, with both level switches
    ''' disabled until a header row is bound.
    ''' </summary>
    Private Sub frmAdjustmentEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateMenu()
        HasSpecialButton = True 'Turns ON toolbar button egde.  There is a edge on the nav toolbar.

        btnLocationInfo.Enabled = False
        mnuPreviousLevel.Enabled = False
        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False

        ' Loading details with criteria "0" gives DataGridBasics and SetDataGrid a table to lay
        ' dgParts out against before any header is chosen.
        clsDetail.Criteria = "0"
        clsDetail.LoadRecordSet(eLookType.eBrowse)

        clsDetail.DataGridBasics(dgParts, "NONE")
        clsDetail.SetDataGrid(dgParts)

        ActivePanel = panelLocationInformation.Name
        MainToolBar.SpecialButtonToolTip = "Post the entire Adjustment."

        FormMode = eFormMode.BrowseMode
    End Sub

    ''' <summary>
    ''' Each save runs in its own transaction. The header branch writes only the header. The part
    ''' branch writes inventory first and then the detail row.
    ''' </summary>
    Private Sub frmAdjustmentEntry_SaveRecord() Handles Me.SaveRecord
        Dim transAdjust As SqlTransaction

        Try
            transAdjust = SQLConnection.BeginTransaction

            Select Case ActivePanel
                Case panelLocationInformation.Name
                    clsHeader.Transaction = transAdjust

                    '---Load data into the DataObjects from the form controls
                    clsHeader.fldStrStatus = clsHeader.fldStrStatus
                    ' The header records the user of the latest save, not only the user who
                    ' created it.
                    clsHeader.fldStrUserName = UserName
                    clsHeader.fldDAdjustmentDate = dAdjDate.DateValue
                    clsHeader.fldIntLocationID = lookLocationCode.PrimaryKey

                    '---Save the data
                    clsHeader.SaveRecord()
                    transAdjust.Commit()
                    FormMode = eFormMode.BrowseMode

                Case Else
                    clsDetail.Transaction = transAdjust
                    clsInvCommon.Transaction = transAdjust

                    '---Update the part code description before checking inventory
                    clsInvCommon.UpdatePartDescription(txtPartDescription.Text, lookPartCode.PrimaryKey)

                    '---Find out if Part is already in inventory...
                    clsInvCommon.SelectInventory(lookLocationCode.PrimaryKey, lookPartCode.PrimaryKey)
                    clsInvCommon.fldIntLocationID = lookLocationCode.PrimaryKey
                    clsInvCommon.fldIntPartID = lookPartCode.PrimaryKey
                    clsInvCommon.fldIntBinShelfID = lookBinShelfCode.PrimaryKey

                    clsInvCommon.fldIntHighLevel = CInt(numHighLevel.Value)
                    clsInvCommon.fldIntLowLevel = CInt(numLowLevel.Value)


                    ' An ID of 0 means no inventory row exists for this location and part. For
                    ' example, the first adjustment of a new part at this location takes the
                    ' InsertInventory path.
                    If clsInvCommon.fldIntInventoryID = 0 Then  'If this is a new part in inventory

                        clsInvCommon.InsertInventory()
                    Else
                        '---Update inventory
                        clsInvCommon.UpdateInventory()    'InventoryID is set in the UpdateInventory method of clsInventoryMaster so it needs to be figured out before now to get the InventoryID


                    End If

                    ' Links the part to the header currently shown. It also stores the inventory
                    ' ID from the insert or update above, so posting can reload the row by ID.
                    clsDetail.fldIntAdjustmentHeaderID = clsHeader.fldIntAdjustmentHeaderID
                    clsDetail.fldIntInventoryID = clsInvCommon.fldIntInventoryID
                    clsDetail.fldStrComment = txtComment.Text

                    If rbQuantity.Checked = True Then
                        clsDetail.fldBQuantityAdjustment = True 'Quantity Adjustment
                    Else
                        clsDetail.fldBQuantityAdjustment = False    'Cost Adjustment
                    End If

                    ' Both new values are saved regardless of the adjustment type.
                    ' rbQuantity_CheckedChanged resets the unused one to its current value.
                    clsDetail.fldSngNewQuantity = CSng(numNewQuantity.Value)
                    clsDetail.fldSngNewPartCost = CSng(numNewPartCost.Value)
                    clsDetail.SaveRecord()
                    transAdjust.Commit()

                    FormMode = eFormMode.BrowseMode
                    FocusGrid(dgParts)
            End Select

        Catch SQLException As SqlException
            If Not IsNothing(transAdjust) AndAlso Not IsNothing(transAdjust.Connection) Then transAdjust.Rollback()
            Dim dspError As New frmDisplayError
            dspError.SQLError = SQLException
            dspError.ShowDialog()
        Catch SystemError As Exception
            If Not IsNothing(transAdjust) AndAlso Not IsNothing(transAdjust.Connection) Then transAdjust.Rollback()
            Dim dspError As New frmDisplayError
            dspError.SystemError = SystemError
            dspError.ShowDialog()
        Finally
            If Not IsNothing(transAdjust) Then transAdjust.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Posting is offered only at header level. The confirmation defaults to No, as the second
    ''' button.
    ''' </summary>
    Private Sub frmAdjustmentEntry_SpecialFunction() Handles Me.SpecialFunction
        Dim iAnswer As Integer
        Beep()
        If ActivePanel = panelLocationInformation.Name Then
            iAnswer = MessageBox.Show("Do you want to post the entire adjustment transaction?", "DrabeDex VB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly)
            If iAnswer = DialogResult.Yes Then
                Me.Refresh()
                PostAdjustment()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Keeps clsDetail's current row in step with the selected grid row. It is skipped while the
    ''' grid is detached during a part edit.
    ''' </summary>
    Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged
        If Not IsNothing(dgParts.DataSource) Then
            clsDetail.BindMgr.Position() = dgParts.CurrentRowIndex
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking an existing row edits it. Double-clicking when no row is current starts a
    ''' new part.
    ''' </summary>
    Private Sub dgParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.DoubleClick
        If dgParts.CurrentRowIndex >= 0 Then
            mnuEdit.PerformClick()
        Else
            mnuNew.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the part key differs from its original value. Revalidating the same part
    ''' therefore does not overwrite values the user already typed.
    ''' </summary>
    Private Sub lookPartCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.Validated
        Try
            If lookPartCode.PrimaryKey <> lookPartCode.OriginalPrimaryKey Then
                GetInventory()
                ' The new fields start as copies of the current stock values, so the user changes
                ' only the value being adjusted.
                numNewPartCost.Text = numCurrentPartCost.Text
                numNewQuantity.Text = numCurrentQty.Text
                clsInvCommon.PartLookup(lookPartCode.PrimaryKey)
                txtPartDescription.Text = clsInvCommon.fldStrDescription
            End If
        Catch SQLException As SqlException
            Dim dspError As New frmDisplayError
            dspError.SQLError = SQLException
            dspError.ShowDialog()
        Catch SystemError As Exception
            Dim dspError As New frmDisplayError
            dspError.SystemError = SystemError
            dspError.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Control Subs"

    ''' <summary>
    ''' The unchecked type's new value is reset to the current one. For example, choosing quantity
    ''' resets the new cost to the current cost, so a quantity adjustment carries no cost change.
    ''' </summary>
    Private Sub rbQuantity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbQuantity.CheckedChanged
        If rbQuantity.Checked = True Then
            numNewPartCost.Text = numCurrentPartCost.Text
        Else
            numNewQuantity.Text = numCurrentQty.Text
        End If
        SetNewFieldsEnable()
    End Sub

#End Region

#Region "Program Subs"

    ''' <summary>
    ''' Adds a separator and two File menu items. Their click events are wired to the panel button
    ''' handlers, so F7 and F8 behave exactly like the buttons.
    ''' </summary>
    Private Sub CreateMenu()
        Dim menuSep As New MenuItem

        With menuSep
            .Text = "-"
        End With
        mnuFile.MenuItems.Add(menuSep)

        'CREATE PREVIOUS LEVEL MENU 
        mnuPreviousLevel = New MenuItem
        With mnuPreviousLevel
            .Text = "Location Info."
            .Shortcut = Shortcut.F7
        End With
        mnuFile.MenuItems.Add(mnuPreviousLevel)
        AddHandler mnuPreviousLevel.Click, AddressOf btnLocationInfo_Click

        'CREATE NEXT LEVEL MENU 
        mnuNextLevel = New MenuItem
        With mnuNextLevel
            .Text = "Part Info."
            .Shortcut = Shortcut.F8
        End With
        mnuFile.MenuItems.Add(mnuNextLevel)
        AddHandler mnuNextLevel.Click, AddressOf btnPartInfo_Click
    End Sub

    ''' <summary>
    ''' Replays every part of the current adjustment against inventory in a single transaction.
    ''' Either every part and the CLOSED status are saved, or none are.
    ''' </summary>
    Private Sub PostAdjustment()
        Dim transAdjust As SqlTransaction
        Dim iNumOfRecs As Integer = 0
        Dim iCount As Integer = 0

        Dim sngTempCurrentQty As Single = 0
        Dim sngTempCurrentCost As Single = 0

        Try
            transAdjust = SQLConnection.BeginTransaction()

            clsHeader.Transaction = transAdjust
            clsDetail.Transaction = transAdjust
            clsInvCommon.Transaction = transAdjust

            ' GetDetail reuses clsHeader.Transaction, which was set just above, so the detail rows
            ' are read inside the posting transaction.
            GetDetail() 'This gets all the part detail records for this adjustment
            clsDetail.MoveFirstRec() 'to get an accurate record count

            iNumOfRecs = clsDetail.RecordCount

            ' A header with no detail rows skips the loop but is still closed below.
            For iCount = 1 To iNumOfRecs

                sngTempCurrentCost = 0
                sngTempCurrentQty = 0

                'Get the Old information
                clsInvCommon.SelectInventoryByID(clsDetail.fldIntInventoryID)
                clsInvCommon.fldIntEmployeeID = 1   'Used to know if this is a PO Receipt
                clsInvCommon.fldIntVendorID = 1     ' used to know if this is a PO Receipt
                clsInvCommon.fldStrSource = "ADJUSTMENT"
                clsInvCommon.fldStrUserName = clsHeader.fldStrUserName
                clsInvCommon.fldStrPONumber = clsHeader.fldIntAdjustmentHeaderID.ToString

                If clsDetail.fldBQuantityAdjustment = True Then
                    'Adjust the Quantity.
                    sngTempCurrentCost = clsInvCommon.fldSngOldPartCost     'This cost will become the cost of the part brought in or the inventory cost decrement
                    ' Quantity adjustment: the transaction quantity is the difference from stock
                    ' on hand, valued at the current cost. For example, a new quantity of 12
                    ' against 10 on hand gives a transaction quantity of 2.
                    sngTempCurrentQty = clsDetail.fldSngNewQuantity - clsInvCommon.fldSngOldQtyOnHand
                Else
                    'Adjust the Cost.
                    sngTempCurrentCost = clsDetail.fldSngNewPartCost - clsDetail.fldSngOldPartCost 'this is to get just the difference in costs for the WI
                    sngTempCurrentQty = clsInvCommon.fldSngOldQtyOnHand
                End If

                ' These overwrite the values just loaded from inventory, so the transaction record
                ' keeps the old and new values as stored in the detail row.
                clsInvCommon.fldSngNewPartCost = clsDetail.fldSngNewPartCost 'This is what is preserved in the tran table.
                clsInvCommon.fldSngNewQtyOnHand = clsDetail.fldSngNewQuantity
                clsInvCommon.fldSngOldPartCost = clsDetail.fldSngOldPartCost
                clsInvCommon.fldSngOldQtyOnHand = clsDetail.fldSngOldQuantity
                clsInvCommon.fldSngTranCost = sngTempCurrentCost        'This adjusts the cost.
                clsInvCommon.fldSngTranQty = sngTempCurrentQty          'This adjusts the quantity.
                clsInvCommon.fldSngTranFreight = 0
                clsInvCommon.fldSngTranTax = 0

                ' The transaction row is written before the inventory row is updated. MoveNextRec
                ' then advances clsDetail for the next loop pass.
                clsInvCommon.InsertTransaction()
                clsInvCommon.UpdateInventory() 'InventoryID is set in the UpdateInventory method of clsInventoryMaster so it needs to be figured out before now to get the InventoryID
                clsDetail.MoveNextRec()
            Next

            ' Once saved, the status is no longer OPEN, so clsHeader_BindRow marks the adjustment
            ' as posted and its parts become read-only.
            clsHeader.fldStrStatus = "CLOSED" 'Close the transaction so the user can never post it again
            clsHeader.SaveRecord()
            transAdjust.Commit()
            transAdjust.Dispose()

            MessageBox.Show("The Adjustments were posted successfully!", "DrabeDexVB.NET", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

            FormMode = eFormMode.BrowseMode

        Catch SQLException As SqlException
            If Not IsNothing(transAdjust) AndAlso Not IsNothing(transAdjust.Connection) Then transAdjust.Rollback()
            Dim dspError As New frmDisplayError
            dspError.SQLError = SQLException
            dspError.ShowDialog()
        Catch SystemError As Exception
            If Not IsNothing(transAdjust) AndAlso Not IsNothing(transAdjust.Connection) Then transAdjust.Rollback()
            Dim dspError As New frmDisplayError
            dspError.SystemError = SystemError
            dspError.ShowDialog()
        Finally
            If Not IsNothing(transAdjust) Then transAdjust.Dispose()
        End Try
    End Sub

    Private Property ActivePanel() As String
        Get
            Return strActivePanel
        End Get
        Set(ByVal Value As String)
            strActivePanel = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads the detail rows whose criteria is the current header ID and binds them to dgParts. It
    ''' runs under whatever transaction the header currently holds.
    ''' </summary>
    Private Sub GetDetail()
        clsDetail.Transaction = clsHeader.Transaction
        clsDetail.Criteria = clsHeader.fldIntAdjustmentHeaderID.ToString
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        dgParts.DataSource = clsDetail.DataTable
    End Sub

    ''' <summary>
    ''' Shows the current stock values for the selected location and part. Cost and quantity go into
    ''' the current fields, and bin shelf and levels go into their editable fields.
    ''' </summary>
    Private Sub GetInventory()
        ' Borrowing the detail's transaction lets this lookup work both during a transactional
        ' save and during plain browsing.
        clsInvCommon.Transaction = clsDetail.Transaction
        clsInvCommon.SelectInventory(lookLocationCode.PrimaryKey, lookPartCode.PrimaryKey)
        numCurrentPartCost.Text = clsInvCommon.fldSngOldPartCost.ToString
        numCurrentQty.Text = clsInvCommon.fldSngOldQtyOnHand.ToString

        lookBinShelfCode.PrimaryKey = clsInvCommon.fldIntBinShelfID
        lookBinShelfCode.Text = clsInvCommon.fldStrBinShelfCode

        numHighLevel.Text = clsInvCommon.fldIntHighLevel.ToString
        numLowLevel.Text = clsInvCommon.fldIntLowLevel.ToString

        SetNewFieldsEnable()

    End Sub

    ''' <summary>
    ''' Decides which new value can be edited. Both are locked when the form is read-only, posted or
    ''' browsing. Otherwise the choice depends on the current stock and the adjustment type.
    ''' </summary>
    Private Sub SetNewFieldsEnable()
        If ReadOnlyForm = True Or Posted = True Then
            numNewQuantity.Enabled = False
            numNewPartCost.Enabled = False
        ElseIf FormMode = eFormMode.BrowseMode Then
            numNewQuantity.Enabled = False
            numNewPartCost.Enabled = False
        ElseIf numCurrentPartCost.Value = 0 Or numCurrentQty.Value = 0 Then
            numNewQuantity.Enabled = True
            numNewPartCost.Enabled = True
        Else
            ' For existing stock, only the value matching the chosen adjustment type can be
            ' edited.
            If rbQuantity.Checked = True Then
                numNewQuantity.Enabled = True
                numNewPartCost.Enabled = False
            Else
                numNewQuantity.Enabled = False
                numNewPartCost.Enabled = True
            End If
        End If
    End Sub

#End Region

End Class
