' Edits stock transfers between two locations: a header with the date, the source and destination
' locations and a status, plus part lines with quantity and comment; it then posts those lines
' into inventory. The base form raises SaveRecord, DeleteRecord, EnableFields and SpecialFunction
' events, and the ActivePanel string decides whether each one acts on the header table or on the
' detail table. Switching panels also points objTable at the matching table. Multi-step writes
' hand one SqlTransaction to every table object they touch, so all steps commit or roll back
' together. Posting writes an outgoing and an incoming inventory transaction for each part line,
' then marks the header CLOSED.
Imports GarroRo
Imports FWShared
Imports FWReportClass
Imports System.Data.SqlClient

Public Class frmTransferEntry

	''' <summary>
	''' Both tables are declared WithEvents so that their BindRow events can copy the current row
	''' into the controls; clsDetail holds only the part lines of the header currently in clsHeader.
	''' </summary>
	Private WithEvents clsHeader As New clsTransferHeaderTable
	Private WithEvents clsDetail As New clsTransferDetailTable
	''' <summary>
	''' One helper object serves both locations in turn, so its fld values only reflect the most
	''' recent Select or Insert call.
	''' </summary>
	Private clsInvCommon As New clsInventoryCommonCommands

	''' <summary>
	''' Holds the Name of the panel on screen. Save, delete and enable logic compare it with panel
	''' names, so it must change whenever the visible panel changes.
	''' </summary>
	Private strActivePanel As String = Space(0)
	''' <summary>
	''' Both menu items are replaced by new instances in CreateMenu; their Enabled state is kept in
	''' step with btnPartInfo and btnLocationInfo.
	''' </summary>
	Friend mnuNextLevel As New System.Windows.Forms.MenuItem
	Friend mnuPreviousLevel As New System.Windows.Forms.MenuItem

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' A pending add or edit is saved before the switch. ActivePanel still names the old panel at
	''' that point, so the record goes to the table it was entered in.
	''' </summary>
	Private Sub btnLocationInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationInfo.Click

		If Me.FormMode = eFormMode.EditMode Or Me.FormMode = eFormMode.AddMode Then
			Me.mnuSave.PerformClick()
		End If

		With Me.panelLocationInformation
			.BringToFront()
			.Visible = True
			.Enabled = True
		End With

		With Me.panelPartInformation
			.SendToBack()
			.Visible = False
			.Enabled = False
		End With

		With Me.panelPartBrowse
			.SendToBack()
			.Visible = False
			.Enabled = False
		End With

		Me.btnPartInfo.Enabled = True
		Me.mnuNextLevel.Enabled = True
		Me.btnLocationInfo.Enabled = False
		Me.mnuPreviousLevel.Enabled = False

		' Pointing objTable back at clsHeader makes the base form's browse and navigation act on
		' transfer headers again.
		Me.objTable = Me.clsHeader
		Me.MainToolBar.SpecialButtonToolTip = "Post the entire Transfer transaction."
		Me.ActivePanel = Me.panelLocationInformation.Name

		Me.DetailLevel = False
		Me.FormMode = eFormMode.BrowseMode
		Me.MainToolBar.FocusCriteria()

	End Sub

	''' <summary>
	''' The part editing panel is raised but left hidden; only the browse grid is shown.
	''' EnableFields swaps in the editing panel when add or edit mode starts.
	''' </summary>
	Private Sub btnPartInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartInfo.Click

		If Me.FormMode = eFormMode.EditMode Or Me.FormMode = eFormMode.AddMode Then
			Me.mnuSave.PerformClick()
		End If

		With Me.panelPartInformation
			.BringToFront()
			.Visible = False
			.Enabled = False
		End With

		With Me.panelLocationInformation
			.SendToBack()
			.Visible = False
			.Enabled = False
		End With

		With Me.panelPartBrowse
			.BringToFront()
			.Visible = True
			.Enabled = True
		End With

		' ActivePanel and objTable switch to the detail level before the reload. GetDetail filters
		' by the current header ID; for example, header 42 loads the lines with criteria "42".
		Me.ActivePanel = Me.panelPartBrowse.Name
		Me.objTable = Me.clsDetail

		Me.GetDetail()

		Me.btnLocationInfo.Enabled = True
		Me.mnuPreviousLevel.Enabled = True
		Me.btnPartInfo.Enabled = False
		Me.mnuNextLevel.Enabled = False
		Me.DetailLevel = True

		' The counts are taken after GetDetail, so they match the lines just loaded for this
		' header.
		Me.RecordCount = Me.clsDetail.RecordCount
		Me.MainToolBar.RecordCount = Me.clsDetail.RecordCount

		Me.FormMode = eFormMode.BrowseMode
		FocusGrid(Me.dgParts)

	End Sub

	Private Sub clsHeader_BindRow() Handles clsHeader.BindRow

		' Any status other than "OPEN" counts as posted, including the "CLOSED" written by
		' PostTransfer. Posted locks the fields in EnableFields and blocks deletion of the header.
		If Me.clsHeader.fldStrStatus = "OPEN" Then
			Me.Posted = False
		Else
			Me.Posted = True
		End If

		Me.numTranNo.Text = Me.clsHeader.fldIntTransferHeaderID.ToString
		Me.txtStatus.Text = Me.clsHeader.fldStrStatus
		Me.txtUserName.Text = Me.clsHeader.fldStrUserName
		Me.dTransferDate.Text = Me.clsHeader.fldDTransferDate.ToShortDateString
		Me.lookFromLocation.PrimaryKey = Me.clsHeader.fldIntFromLocationID
		Me.lookFromLocation.Text = Me.clsHeader.fldStrFromLocationCode
		Me.lookToLocation.PrimaryKey = Me.clsHeader.fldIntToLocationID
		Me.lookToLocation.Text = Me.clsHeader.fldStrToLocationCode

		' The part level can only be reached when at least one header record exists.
		If Me.clsHeader.RecordCount > 0 Then
			Me.mnuNextLevel.Enabled = True
			Me.btnPartInfo.Enabled = True
		Else
			Me.mnuNextLevel.Enabled = False
			btnPartInfo.Enabled = False
		End If

	End Sub
	Private Sub clsDetail_BindRow() Handles clsDetail.BindRow

		Me.lookPartCode.PrimaryKey = Me.clsDetail.fldIntPartID
		Me.lookPartCode.Text = Me.clsDetail.fldStrPartCode
		Me.txtComment.Text = Me.clsDetail.fldStrComment
		Me.txtPartDescription.Text = Me.clsDetail.fldStrDescription
		Me.numQuantity.Text = Me.clsDetail.fldSngQuantity.ToString

		' The location lookups still hold the current header's values, so the from and to stock
		' figures refresh for this line's part.
		Me.GetInventory()

	End Sub

	''' <summary>
	''' Deletes at the level shown. At header level, a posted transfer is refused; otherwise the
	''' header and its related records go in one transaction.
	''' </summary>
	Private Sub frmTransferEntry_DeleteRecord() Handles Me.DeleteRecord

		'---------------------------------------------------------
		'Purpose: Delete the transfer record
		'---------------------------------------------------------

		Dim tnsDelete As SqlTransaction

		If Me.ActivePanel = Me.panelLocationInformation.Name Then				'The transfer is being deleted

			If Me.Posted Then

				MessageBox.Show("You can not delete a posted adjustment!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
				Exit Sub

			End If

			Try

				' tnsDelete stays Nothing if BeginTransaction throws, which is why the handlers
				' below check it before using it.
				tnsDelete = Me.SQLConnection.BeginTransaction

				Me.clsHeader.Transaction = tnsDelete
				' Related records are removed before the header inside the same transaction, so a
				' failure in either step rolls both back.
				Me.clsHeader.DeleteRelatedRecords(Me.clsHeader.fldIntTransferHeaderID)
				Me.clsHeader.DeleteRecord()

				tnsDelete.Commit()

				' Reloads the grid's lines using whatever header clsHeader holds after the delete.
				Me.GetDetail()

			Catch ex As SqlException

				' A SqlTransaction's Connection becomes Nothing once it has been committed or
				' rolled back, so this test skips rolling back a finished transaction.
				If Not IsNothing(tnsDelete) AndAlso Not IsNothing(tnsDelete.Connection) Then tnsDelete.Rollback()
				Dim ErrorDialog As New frmDisplayError
				ErrorDialog.SQLError = ex
				ErrorDialog.ShowDialog()

			Catch ex As Exception

				If Not IsNothing(tnsDelete) AndAlso Not IsNothing(tnsDelete.Connection) Then tnsDelete.Rollback()
				Dim ErrorDialog As New frmDisplayError
				ErrorDialog.SystemError = ex
				ErrorDialog.ShowDialog()

			Finally

				If Not IsNothing(tnsDelete) Then tnsDelete.Dispose()

			End Try

		Else													'The part is being deleted

			' The part-level delete works on the current clsDetail row, which the grid keeps in
			' step through dgParts_CurrentCellChanged.
			Try

				Me.clsDetail.DeleteRecord()

			Catch ex As SqlException

				Dim ErrorDialog As New frmDisplayError
				ErrorDialog.SQLError = ex
				ErrorDialog.ShowDialog()

			Catch ex As Exception

				Dim ErrorDialog As New frmDisplayError
				ErrorDialog.SystemError = ex
				ErrorDialog.ShowDialog()

			End Try

		End If

	End Sub
	
	''' <summary>
	''' bEnabled comes from the base form. At header level it is forced to False for read-only forms
	''' and posted transfers, and it only governs the date field.
	''' </summary>
	Private Sub frmTransferEntry_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

		If Me.ActivePanel = Me.panelLocationInformation.Name Then					'Entering location information

			If Me.ReadOnlyForm Or Me.Posted Then
				bEnabled = False
			End If

			Me.txtStatus.Enabled = False
			Me.numTranNo.Enabled = False
			Me.txtUserName.Enabled = False
			Me.dTransferDate.Enabled = bEnabled

			' The locations can be chosen only while adding, whatever bEnabled is, so they cannot
			' change once the header has been saved.
			If Me.FormMode = eFormMode.AddMode Then

				Me.lookFromLocation.Enabled = True
				Me.lookToLocation.Enabled = True

			Else

				Me.lookFromLocation.Enabled = False
				Me.lookToLocation.Enabled = False

			End If

			If bEnabled = True Then

				Me.dTransferDate.Focus()
				btnLocationInfo.Enabled = False
				mnuPreviousLevel.Enabled = False
				btnPartInfo.Enabled = True
				mnuNextLevel.Enabled = True

			Else

				' With fields locked, focus returns to the toolbar criteria. The part level stays
				' reachable only when header records exist.
				Me.MainToolBar.FocusCriteria()

				If Me.clsHeader.RecordCount > 0 Then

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

		Else														'Entering part information

			' When editing ends, the grid replaces the editing panel and is rebound to clsDetail's
			' table.
			If bEnabled = False Then

				If Me.ActivePanel = Me.panelPartInformation.Name Then

					With Me.panelPartBrowse
						.BringToFront()
						.Visible = True
						.Enabled = True
					End With

					With Me.panelPartInformation
						.SendToBack()
						.Visible = False
						.Enabled = False
					End With

					Me.ActivePanel = Me.panelPartBrowse.Name

				End If

				dgParts.DataSource = Me.clsDetail.DataTable


			ElseIf bEnabled = True Then

				' When editing starts, the editing panel replaces the grid. Setting the grid's
				' DataSource to Nothing stops dgParts_CurrentCellChanged from moving the detail
				' position during the edit.
				If Me.ActivePanel = Me.panelPartBrowse.Name Then

					With Me.panelPartBrowse
						.SendToBack()
						.Visible = False
						.Enabled = False
					End With

					With Me.panelPartInformation
						.BringToFront()
						.Visible = True
						.Enabled = True
					End With

					Me.ActivePanel = Me.panelPartInformation.Name
					Me.dgParts.DataSource = Nothing

				End If

			End If

			' This check runs after the panel swap. A posted transfer therefore still shows the
			' editing panel, but with its inputs disabled.
			If Me.ReadOnlyForm Or Me.Posted Then
				bEnabled = False
			End If

			Me.lookPartCode.Enabled = bEnabled
			Me.txtPartDescription.Enabled = bEnabled
			Me.txtComment.Enabled = bEnabled
			Me.numQuantity.Enabled = bEnabled
			' The four stock figures are always read-only; GetInventory fills them.
			Me.numQtyFromLocation.Enabled = False
			Me.numCostFromLocation.Enabled = False
			Me.numQtyToLocation.Enabled = False
			Me.numCostToLocation.Enabled = False

			If Me.lookPartCode.Enabled Then

				If Not ReadOnlyForm Then
					Me.lookPartCode.Focus()
				Else
					Me.MainToolBar.Focus()
				End If

			Else

				FocusGrid(Me.dgParts)

			End If

		End If

	End Sub

	''' <summary>
	''' The first and last codes are both set to the current header ID, so the report covers exactly
	''' one transfer; for example, header 42 gives the range "42" to "42".
	''' </summary>
	Private Sub frmTransferEntry_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

		Dim rptReport As New clsTransferRpts

		rptReport.SystemID = Me.SystemID
		rptReport.SortOrder = "TRANSACTION #"
		rptReport.FirstCode = Me.clsHeader.fldIntTransferHeaderID.ToString
		rptReport.LastCode = Me.clsHeader.fldIntTransferHeaderID.ToString

		Me.PrintReport(rptReport, cmdOutput)

	End Sub

	Private Sub frmTransferEntry_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		HelpProvider1.SetHelpKeyword(Me, "Transfer Entry - FROM Location")
	End Sub

	''' <summary>
	''' Each table gets its connection before InitializeClass is called. objTable starts on the
	''' header level.
	''' </summary>
	Private Sub frmTransferEntry_InitializeControls() Handles Me.InitializeControls
		'---------------------------------------------------------
		'Purpose: Initializes the form's tables and controls
		'---------------------------------------------------------

		Dim SQLException As SqlException
		Dim ErrorDialog As frmDisplayError
		Dim SystemException As Exception

		Try

			Me.Text = Me.Name

			Me.clsHeader.SQLConnection = Me.SQLConnection
			Me.clsHeader.InitializeClass()
			Me.objTable = Me.clsHeader
			Me.clsDetail.SQLConnection = Me.SQLConnection
			Me.clsDetail.InitializeClass()
			Me.clsInvCommon.SQLConnection = Me.SQLConnection
			Me.clsInvCommon.SystemID = Me.SystemID
			Me.clsInvCommon.InitializeClass()

			' These lines set the display rules: quantities show one decimal place, costs four,
			' and text fields are uppercased and limited in length.
			Me.txtStatus.CharacterCasing = CharacterCasing.Upper
			txtStatus.TrimLength = 10
			Me.txtStatus.Enabled = False
			Me.lookFromLocation.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
			Me.lookToLocation.InitializeLookup(Me.SQLConnection, "LocationCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
			Me.numTranNo.Decimals = 0
			Me.numTranNo.TypeNumber = eTypeNumber.eInteger
			Me.lookPartCode.InitializeLookup(Me.SQLConnection, "PartCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
			Me.txtPartDescription.TrimLength = 120
			Me.txtPartDescription.CharacterCasing = CharacterCasing.Upper
			Me.txtComment.TrimLength = 60
			Me.txtComment.CharacterCasing = CharacterCasing.Upper
			Me.numQuantity.Decimals = 1
			Me.numQuantity.TypeNumber = eTypeNumber.eDouble
			Me.numQtyFromLocation.Decimals = 1
			Me.numQtyFromLocation.TypeNumber = eTypeNumber.eDouble
			Me.numCostFromLocation.Decimals = 4
			Me.numCostFromLocation.TypeNumber = eTypeNumber.eDouble
			Me.numQtyToLocation.Decimals = 1
			Me.numQtyToLocation.TypeNumber = eTypeNumber.eDouble
			Me.numCostToLocation.Decimals = 4
			Me.numCostToLocation.TypeNumber = eTypeNumber.eDouble

			' Every input starts disabled until EnableFields runs for a mode.
			Me.lookFromLocation.Enabled = False
			Me.numTranNo.Enabled = False
			Me.dTransferDate.Enabled = False
			Me.txtUserName.Enabled = False
			Me.lookToLocation.Enabled = False
			Me.lookPartCode.Enabled = False
			Me.txtComment.Enabled = False
			Me.numQuantity.Enabled = False
			Me.numQtyFromLocation.Enabled = False
			Me.numCostFromLocation.Enabled = False
			Me.numQtyToLocation.Enabled = False
			Me.numCostToLocation.Enabled = False

			'Call the create object lists function to make the audit trail work correctly
			Me.CreateSQLLists(Me.clsHeader)

			Me.MainToolBar.SpecialButtonToolTip = "Post Transfer Entry - F5"


		Catch SQLException

			ErrorDialog = New frmDisplayError
			ErrorDialog.SQLError = SQLException
			ErrorDialog.ShowDialog()

		Catch SystemException

			ErrorDialog = New frmDisplayError
			ErrorDialog.SystemError = SystemException
			ErrorDialog.ShowDialog()

		End Try

	End Sub

	Private Sub frmTransferEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' CreateMenu must run before the Enabled settings below, because it replaces the two menu
		' item instances.
		CreateMenu()

		Me.HasSpecialButton = True

		Me.btnLocationInfo.Enabled = False
		Me.mnuPreviousLevel.Enabled = False								'RElIES ON SECURITY FOR ENABLING...LATER ON
		Me.btnPartInfo.Enabled = False
		Me.mnuNextLevel.Enabled = False									 'RElIES ON SECURITY FOR ENABLING...LATER ON

		' The detail table is loaded with criteria "0" so the grid's columns can be set up before
		' any header is chosen.
		Me.clsDetail.Criteria = "0"
		Me.clsDetail.LoadRecordSet(eLookType.eBrowse)
		Me.clsDetail.DataGridBasics(Me.dgParts, "NONE")
		Me.clsDetail.SetDataGrid(Me.dgParts)

		Me.ActivePanel = Me.panelLocationInformation.Name

		Me.MainToolBar.SpecialButtonToolTip = "Post the entire Transfer Transaction."
		Me.FormMode = eFormMode.BrowseMode

	End Sub

	''' <summary>
	''' Saves at the level shown, each inside its own transaction that is rolled back on any
	''' exception.
	''' </summary>
	Private Sub frmTransferEntry_SaveRecord() Handles Me.SaveRecord

		Dim lngFromInventoryID As Integer = 0 'Added to remove all implied defaults.
		Dim lngToInventoryID As Integer = 0

		Dim tnsSave As SqlTransaction


		Try

			tnsSave = Me.SQLConnection.BeginTransaction

			If Me.ActivePanel = Me.panelLocationInformation.Name Then

				Me.clsHeader.Transaction = tnsSave

				Me.clsHeader.fldStrStatus = Me.clsHeader.fldStrStatus
				' The header is stamped with the current user on every save.
				Me.clsHeader.fldStrUserName = Me.UserName
				Me.clsHeader.fldDTransferDate = Me.dTransferDate.DateValue
				Me.clsHeader.fldIntFromLocationID = Me.lookFromLocation.PrimaryKey
				Me.clsHeader.fldIntToLocationID = Me.lookToLocation.PrimaryKey

				Me.clsHeader.SaveRecord()

				tnsSave.Commit()

				Me.FormMode = eFormMode.BrowseMode

			Else	'---------------------------------------------------------------------------------------------------------------'

				' The description update, the inventory row checks and the line save all share
				' tnsSave.
				Me.clsDetail.Transaction = tnsSave
				Me.clsInvCommon.Transaction = tnsSave

				'Update the Part Description
				Me.clsInvCommon.UpdatePartDescription(Me.txtPartDescription.Text, Me.lookPartCode.PrimaryKey)


				'See if there is a record for this part and this from location
				Me.clsInvCommon.SelectInventory(Me.lookFromLocation.PrimaryKey, Me.lookPartCode.PrimaryKey)
				lngFromInventoryID = clsInvCommon.fldIntInventoryID

				'If no record exists for that part and location, insert a record
				If Me.clsInvCommon.fldIntInventoryID = 0 Then

					Me.clsInvCommon.fldIntLocationID = Me.lookFromLocation.PrimaryKey
					Me.clsInvCommon.fldIntPartID = Me.lookPartCode.PrimaryKey

					Me.clsInvCommon.InsertInventory()

					lngFromInventoryID = Me.clsInvCommon.fldIntInventoryID

				End If

				'See if there is a record for this part and this to location
				Me.clsInvCommon.SelectInventory(Me.lookToLocation.PrimaryKey, Me.lookPartCode.PrimaryKey)
				lngToInventoryID = Me.clsInvCommon.fldIntInventoryID

				'If no record exists for that part and location, insert a record
				If Me.clsInvCommon.fldIntInventoryID = 0 Then

					Me.clsInvCommon.fldIntLocationID = Me.lookToLocation.PrimaryKey
					Me.clsInvCommon.fldIntPartID = Me.lookPartCode.PrimaryKey

					Me.clsInvCommon.InsertInventory()

					lngToInventoryID = Me.clsInvCommon.fldIntInventoryID

				End If

				'Insert the transfer part information
				Me.clsDetail.fldIntTransferHeaderID = Me.clsHeader.fldIntTransferHeaderID
				Me.clsDetail.fldIntFromInventoryID = lngFromInventoryID
				Me.clsDetail.fldIntToInventoryID = lngToInventoryID
				Me.clsDetail.fldStrComment = Me.txtComment.Text
				' The numeric control's Value is narrowed to Single to match fldSngQuantity.
				Me.clsDetail.fldSngQuantity = CType(Me.numQuantity.Value, Single)

				Me.clsDetail.SaveRecord()

				tnsSave.Commit()

				Me.FormMode = eFormMode.BrowseMode
				FocusGrid(Me.dgParts)

			End If

		Catch SQLException As SqlException

			' The same Connection check as in the delete handler guards the rollback.
			If Not IsNothing(tnsSave) AndAlso Not IsNothing(tnsSave.Connection) Then tnsSave.Rollback()
			Dim ErrorDialog As New frmDisplayError
			ErrorDialog.SQLError = SQLException
			ErrorDialog.ShowDialog()

		Catch SystemException As Exception

			If Not IsNothing(tnsSave) AndAlso Not IsNothing(tnsSave.Connection) Then tnsSave.Rollback()
			Dim ErrorDialog As New frmDisplayError
			ErrorDialog.SystemError = SystemException
			ErrorDialog.ShowDialog()

		Finally

			If Not IsNothing(tnsSave) Then tnsSave.Dispose()

		End Try

	End Sub

	''' <summary>
	''' Posting is offered only at header level, and the confirmation defaults to No (Button2).
	''' </summary>
	Private Sub frmTransferEntry_SpecialFunction() Handles Me.SpecialFunction

		If Me.ActivePanel = Me.panelLocationInformation.Name Then

			Beep()

			If MessageBox.Show("Do you want to post the entire Transfer transaction?", "DrabeDex VB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.Yes Then

				Me.Refresh()
				Me.PostTransfer()

			End If

		End If

	End Sub

#Region "dgParts Events"

	Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged

		' Keeps clsDetail's current position on the grid's selected row, so edit and delete act on
		' that row. The DataSource check skips this while the grid is unbound.
		If Not IsNothing(Me.dgParts.DataSource) Then Me.clsDetail.BindMgr.Position = Me.dgParts.CurrentRowIndex

	End Sub
	''' <summary>
	''' CurrentRowIndex is -1 when no row is selected, so a double-click on an empty grid starts a
	''' new line instead of editing one.
	''' </summary>
	Private Sub dgParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.DoubleClick

		If Me.dgParts.CurrentRowIndex >= 0 Then
			Me.mnuEdit.PerformClick()
		Else
			Me.mnuNew.PerformClick()
		End If

	End Sub

#End Region

	Private Sub lookPartCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.Validated

		Dim SQLException As SqlException
		Dim ErrorDialog As frmDisplayError
		Dim SystemException As Exception


		Try

			' When a part is chosen, both locations' stock figures refresh, and the description is
			' filled from PartLookup.
			Me.GetInventory()

			Me.clsInvCommon.PartLookup(Me.lookPartCode.PrimaryKey)
			Me.txtPartDescription.Text = Me.clsInvCommon.fldStrDescription

		Catch SQLException

			ErrorDialog = New frmDisplayError
			ErrorDialog.SQLError = SQLException
			ErrorDialog.ShowDialog()

		Catch SystemException

			ErrorDialog = New frmDisplayError
			ErrorDialog.SystemError = SystemException
			ErrorDialog.ShowDialog()

		Finally

			Me.Cursor = Cursors.Default

		End Try

	End Sub

#Region "Private Functions"

	''' <summary>
	''' Adds a separator, then F7 and F8 items wired to the same handlers as the buttons, so the
	''' shortcuts follow the same save-then-switch rules.
	''' </summary>
	Private Sub CreateMenu()
		'---------------------------------------------------------
		'Purpose: Add menu items
		'---------------------------------------------------------

		Dim mnuItem As New MenuItem

		With mnuItem
			.Text = "-"
		End With

		Me.mnuFile.MenuItems.Add(mnuItem)

		Me.mnuPreviousLevel = New MenuItem
		With Me.mnuPreviousLevel
			.Text = "Location Info."
			.Shortcut = Shortcut.F7
		End With
		Me.mnuFile.MenuItems.Add(Me.mnuPreviousLevel)
		AddHandler Me.mnuPreviousLevel.Click, AddressOf Me.btnLocationInfo_Click

		Me.mnuNextLevel = New MenuItem
		With Me.mnuNextLevel
			.Text = "Part Info."
			.Shortcut = Shortcut.F8
		End With
		Me.mnuFile.MenuItems.Add(Me.mnuNextLevel)
		AddHandler Me.mnuNextLevel.Click, AddressOf Me.btnPartInfo_Click

	End Sub

	''' <summary>
	''' Posts the whole transfer in one transaction: the header save, the inventory writes for each
	''' line, and the final status change.
	''' </summary>
	Private Sub PostTransfer()

		Dim intCounter As Integer = 0
		Dim intRows As Integer = 0
		Dim sngCost As Single = 0.0
		Dim sngQty As Single = 0.0

		Dim tnsPostTransfer As SqlTransaction
		Dim SQLException As SqlException
		Dim ErrorDialog As frmDisplayError
		Dim SystemException As Exception

		Try

			tnsPostTransfer = Me.SQLConnection.BeginTransaction
			Me.clsHeader.Transaction = tnsPostTransfer
			Me.clsDetail.Transaction = tnsPostTransfer
			Me.clsInvCommon.Transaction = tnsPostTransfer

			' The header is saved first. GetDetail then copies clsHeader's transaction, which is
			' tnsPostTransfer, into clsDetail before loading the lines.
			Me.clsHeader.fldStrUserName = Me.UserName
			Me.clsHeader.SaveRecord()
			Me.GetDetail()

			' The loop runs RecordCount times, moving forward with MoveNextRec. With zero lines it
			' does nothing, but the header is still closed.
			Me.clsDetail.MoveFirstRec()
			intRows = Me.clsDetail.RecordCount

			For intCounter = 1 To intRows

				sngCost = 0
				sngQty = 0

				' The source inventory row supplies the cost. That same cost and quantity go into
				' the TRANSFER IN entry, so with a cost of 2.5 and a quantity of 4, both entries
				' carry 2.5 and 4.
				Me.clsInvCommon.SelectInventoryByID(Me.clsDetail.fldIntFromInventoryID)
				Me.clsInvCommon.fldIntVendorID = 1
				Me.clsInvCommon.fldIntEmployeeID = 1
				Me.clsInvCommon.fldStrSource = "TRANSFER OUT"
				Me.clsInvCommon.fldStrUserName = Me.clsHeader.fldStrUserName
				' The transfer header ID is written as text into the PO number field of both
				' entries.
				Me.clsInvCommon.fldStrPONumber = Me.clsHeader.fldIntTransferHeaderID.ToString
				sngCost = Me.clsInvCommon.fldSngOldPartCost
				sngQty = Me.clsDetail.fldSngQuantity
				Me.clsInvCommon.fldSngTranCost = sngCost
				Me.clsInvCommon.fldSngTranQty = sngQty
				Me.clsInvCommon.fldSngTranFreight = 0
				Me.clsInvCommon.fldSngTranTax = 0


				' Each transaction row is inserted before UpdateInventory runs against the
				' inventory row currently selected.
				Me.clsInvCommon.InsertTransaction()

				Me.clsInvCommon.UpdateInventory()

				' SelectInventoryByID reloads clsInvCommon for the destination row, replacing the
				' source values; only the saved sngCost and sngQty carry over.
				Me.clsInvCommon.SelectInventoryByID(Me.clsDetail.fldIntToInventoryID)
				Me.clsInvCommon.fldIntVendorID = 1
				Me.clsInvCommon.fldIntEmployeeID = 1
				Me.clsInvCommon.fldStrSource = "TRANSFER IN"
				Me.clsInvCommon.fldStrUserName = Me.clsHeader.fldStrUserName
				Me.clsInvCommon.fldStrPONumber = Me.clsHeader.fldIntTransferHeaderID.ToString
				Me.clsInvCommon.fldSngTranCost = sngCost
				Me.clsInvCommon.fldSngTranQty = sngQty
				Me.clsInvCommon.fldSngTranFreight = 0
				Me.clsInvCommon.fldSngTranTax = 0

				Me.clsInvCommon.InsertTransaction()

				Me.clsInvCommon.UpdateInventory()

				Me.clsDetail.MoveNextRec()

			Next intCounter

			' Setting the status to CLOSED makes clsHeader_BindRow treat this transfer as posted
			' from now on.
			Me.clsHeader.fldStrStatus = "CLOSED"
			Me.clsHeader.SaveRecord()

			tnsPostTransfer.Commit()
			tnsPostTransfer.Dispose()
			MessageBox.Show("The Transfers were posted successfully!", "DrabeDexVB.NET", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
			Me.FormMode = eFormMode.BrowseMode

		Catch SQLException

			If Not IsNothing(tnsPostTransfer) AndAlso Not IsNothing(tnsPostTransfer.Connection) Then tnsPostTransfer.Rollback()
			ErrorDialog = New frmDisplayError
			ErrorDialog.SQLError = SQLException
			ErrorDialog.ShowDialog()

		Catch SystemException

			If Not IsNothing(tnsPostTransfer) AndAlso Not IsNothing(tnsPostTransfer.Connection) Then tnsPostTransfer.Rollback()
			ErrorDialog = New frmDisplayError
			ErrorDialog.SystemError = SystemException
			ErrorDialog.ShowDialog()

		Finally

			If Not IsNothing(tnsPostTransfer) Then tnsPostTransfer.Dispose()

		End Try

	End Sub

	''' <summary>
	''' Wraps strActivePanel; every level decision in the form reads this value.
	''' </summary>
	Private Property ActivePanel() As String
		Get
			'---------------------------------------------------------
			'Purpose: Return the value of the active panel.
			'---------------------------------------------------------

			ActivePanel = Me.strActivePanel

		End Get

		Set(ByVal Value As String)
			'---------------------------------------------------------
			'Purpose: Set the value in the ActivePanel varible.
			'---------------------------------------------------------
			Me.strActivePanel = Value
		End Set

	End Property

	''' <summary>
	''' The detail load joins any transaction clsHeader holds, as it does during PostTransfer. The
	''' criteria is the header ID as text.
	''' </summary>
	Private Sub GetDetail()
		'---------------------------------------------------------
		'Purpose: Update the data grid for the current parts
		'---------------------------------------------------------

		Me.clsDetail.Transaction = Me.clsHeader.Transaction
		Me.clsDetail.Criteria = Me.clsHeader.fldIntTransferHeaderID.ToString
		Me.clsDetail.LoadRecordSet(eLookType.eBrowse)
		Me.dgParts.DataSource = Me.clsDetail.DataTable

	End Sub
	''' <summary>
	''' Looks up the part at both header locations and shows each location's last cost and quantity
	''' on hand. The transaction is copied from clsDetail before each lookup.
	''' </summary>
	Private Sub GetInventory()
		'---------------------------------------------------------
		'Purpose: Get inventory information for the From and To locations.
		'---------------------------------------------------------

		Me.clsInvCommon.Transaction = Me.clsDetail.Transaction
		Me.clsInvCommon.SelectInventory(Me.lookFromLocation.PrimaryKey, Me.lookPartCode.PrimaryKey)
		Me.numCostFromLocation.Text = Me.clsInvCommon.fldSngOldPartCost.ToString
		Me.numQtyFromLocation.Text = Me.clsInvCommon.fldSngOldQtyOnHand.ToString
		Me.clsInvCommon.Transaction = Me.clsDetail.Transaction
		Me.clsInvCommon.SelectInventory(Me.lookToLocation.PrimaryKey, Me.lookPartCode.PrimaryKey)
		Me.numCostToLocation.Text = Me.clsInvCommon.fldSngOldPartCost.ToString
		Me.numQtyToLocation.Text = Me.clsInvCommon.fldSngOldQtyOnHand.ToString

	End Sub

#End Region

End Class
