' Maintains an inventory return made of one header record (vendor, location, PO number, date,
' freight) and its detail lines (part, quantity, cost, taxable flag). The form has two levels: a
' vendor panel for headers, and a part grid with a part edit panel for lines. btnVendorInfo_Click
' and btnPartInfo_Click switch levels by swapping panels, setting ActivePanel and pointing
' objTable at the header or detail table. The save, delete, enable and special handlers then
' branch on ActivePanel. Line tax, freight and totals come from CalculateSalesTax, which reads the
' header tax rate and the shared sngFreightFactor, so CalculateFreightFactor must run first
' whenever freight or part cost changes. Posting writes one inventory transaction per detail line
' and marks the header CLOSED, all inside a single SQL transaction.
Option Explicit On
Imports System.Data.SqlClient
Imports FWShared
Public Class frmReturnInventory
	Inherits frmStandard

	''' <summary>
	''' The header and detail tables are declared WithEvents so their BindRow events can copy the
	''' current record into the controls.
	''' </summary>
	Private WithEvents clsHeader As New GarroRo.clsReturnHeaderTable
	Private WithEvents clsDetail As New GarroRo.clsReturnDetailTable
	''' <summary>
	''' Inventory helper for lookups and writes; before each save or post it is given the
	''' transaction of the operation in progress.
	''' </summary>
	Private clsInvCommon As New GarroRo.clsInventoryCommonCommands

	''' <summary>
	''' Name of the panel currently shown. The delete, save, enable and special handlers compare it
	''' with panel names to decide between header and detail work. It stays empty until Load sets it
	''' to the vendor panel.
	''' </summary>
	Private strActivePanel As String = Space(0)
	''' <summary>
	''' Share of header freight per unit of part cost, set by CalculateFreightFactor and read by
	''' CalculateSalesTax and PostReturn. For example, freight 20 on parts worth 400 gives 0.05, so
	''' a line of 2 x 30 carries 3 of freight.
	''' </summary>
	Private sngFreightFactor As Single = 0.0!

    ''' <summary>
    ''' CreateMenu replaces both instances; they are enabled and disabled together with btnPartInfo
    ''' and btnVendorInfo.
    ''' </summary>
    Friend mnuNextLevel As New MenuItem
    Friend mnuPreviousLevel As New MenuItem


#Region " Control Events "
    ''' <summary>
    ''' Returns to the header level; F7 through mnuPreviousLevel also arrives here. A pending add or
    ''' edit is saved through the menu first, then the header is saved, both part panels are hidden
    ''' and the vendor panel is shown.
    ''' </summary>
    Private Sub btnVendorInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVendorInfo.Click
        If FormMode = eFormMode.AddMode Or FormMode = eFormMode.EditMode Then Call mnuSave.PerformClick()
		clsHeader.SaveRecord()
		With panelPartBrowse
			.SendToBack()
			.Visible = False
			.Enabled = False
		End With

		With panelPartInformation
			.SendToBack()
			.Visible = False
			.Enabled = False
		End With

		With panelVendorInformation
			.BringToFront()
			.Visible = True
			.Enabled = True
		End With

		ActivePanel = panelVendorInformation.Name
		' Unbinding the grid makes dgParts_CurrentCellChanged skip its work, so the detail
		' position is left alone while headers are browsed.
		dgParts.DataSource = Nothing
		MainToolBar.SpecialButtonToolTip = "Post the entire Return Transaction."

		' objTable is set to the header table, the object this level works on.
		objTable = clsHeader
		numReturnPartTotal.Text = clsHeader.fldSngReturnPartCost.ToString
		numReturnSalesTax.Text = clsHeader.fldSngReturnSalesTax.ToString
		numReturnFreight.Text = clsHeader.fldSngReturnFreight.ToString
		' The total is recomputed from the three displayed values; for example, 100 + 7.5 + 5
		' gives 112.5.
		numReturnTotal.Text = CStr(numReturnPartTotal.Value + numReturnSalesTax.Value + numReturnFreight.Value)

		'Disable control buttons
		btnPartInfo.Enabled = True
        mnuNextLevel.Enabled = True
		btnVendorInfo.Enabled = False
        mnuPreviousLevel.Enabled = False
		' With DetailLevel False, clsHeader_BindRow enables posting and Part Info only when header
		' records exist.
		DetailLevel = False

		RecordCount = clsHeader.RecordCount
		MainToolBar.RecordCount = clsHeader.RecordCount

		FormMode = eFormMode.BrowseMode
	End Sub

    ''' <summary>
    ''' Opens the part level for the current header; F8 through mnuNextLevel also arrives here.
    ''' Pending edits are saved first, the browse grid is shown, and GetDetail loads the lines whose
    ''' criteria is this header's ID.
    ''' </summary>
    Private Sub btnPartInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPartInfo.Click
        If FormMode = eFormMode.AddMode Or FormMode = eFormMode.EditMode Then Call mnuSave.PerformClick()
		With panelPartInformation
			.BringToFront()
			.Visible = False
			.Enabled = False
		End With

		With panelVendorInformation
			.SendToBack()
			.Visible = False
			.Enabled = False
		End With

		With panelPartBrowse
			.BringToFront()
			.Visible = True
			.Enabled = True
		End With

		ActivePanel = panelPartBrowse.Name

		objTable = clsDetail
		GetDetail()
		' The detail table receives the header's parts tax rate after its lines are loaded.
		clsDetail.fldSngPartsTaxRate = clsHeader.fldSngPartsTaxRate

		'Disable control buttons
		btnVendorInfo.Enabled = True
        mnuPreviousLevel.Enabled = True
		btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
		DetailLevel = True

		RecordCount = clsDetail.RecordCount
		MainToolBar.RecordCount = clsDetail.RecordCount
		FormMode = eFormMode.BrowseMode
		FocusGrid(dgParts)
	End Sub

    ''' <summary>
    ''' Runs when the header table moves to a record and copies its fields into the controls. Any
    ''' status other than "OPEN", such as the "CLOSED" that PostReturn writes, counts as posted.
    ''' Posted blocks deletion and locks the detail fields in EnableFields.
    ''' </summary>
    Private Sub clsHeader_BindRow() Handles clsHeader.BindRow
        If clsHeader.fldStrStatus = "OPEN" Then
            Posted = False
        Else
            Posted = True
        End If

        numTranNo.Text = clsHeader.fldIntReturnHeaderID.ToString
        txtStatus.Text = clsHeader.fldStrStatus
        txtUserName.Text = clsHeader.fldStrUserName
        txtPONumber.Text = clsHeader.fldStrPONumber
        dReturnDate.Text = clsHeader.fldDReturnDate.ToShortDateString()
        lookVendorCode.PrimaryKey = clsHeader.fldIntVendorID
        lookVendorCode.Text = clsHeader.fldStrVendorCode
        lookLocationCode.PrimaryKey = clsHeader.fldIntLocationID
        lookLocationCode.Text = clsHeader.fldStrLocationCode
        txtContact.Text = clsHeader.fldStrContact
        numReturnPartTotal.Text = clsHeader.fldSngReturnPartCost.ToString
        numReturnSalesTax.Text = clsHeader.fldSngReturnSalesTax.ToString
        numReturnFreight.Text = clsHeader.fldSngReturnFreight.ToString
		numReturnTotal.Text = CStr(numReturnPartTotal.Value + numReturnSalesTax.Value + numReturnFreight.Value)
		' Keeps the detail table's tax rate in step with each header the user browses to.
		clsDetail.fldSngPartsTaxRate = clsHeader.fldSngPartsTaxRate

		'Prevents the error from crashing after the delete.
		If numTranNo.Value = 0 Then dgParts.DataSource = Nothing

		' At header level, posting and Part Info are offered only when there is at least one
		' header. At detail level both stay disabled.
		If DetailLevel = False Then
			If clsHeader.RecordCount > 0 Then
				MainToolBar.SpecialButtonEnabled = True
				btnPartInfo.Enabled = True
                mnuNextLevel.Enabled = True
			Else
				MainToolBar.SpecialButtonEnabled = False
				btnPartInfo.Enabled = False
                mnuNextLevel.Enabled = False
			End If
		Else
			MainToolBar.SpecialButtonEnabled = False
			btnPartInfo.Enabled = False
            mnuNextLevel.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Copies the current line into the controls. It then refreshes stock figures for that part at
    ''' the header's location and recomputes tax, freight and totals from the quantity and cost just
    ''' shown.
    ''' </summary>
    Private Sub clsDetail_BindRow() Handles clsDetail.BindRow
        lookPartCode.PrimaryKey = clsDetail.fldIntPartID
        lookPartCode.Text = clsDetail.fldStrPartCode
        txtPartDescription.Text = clsDetail.fldStrDescription
        txtComment.Text = clsDetail.fldStrComment
        chkTaxable.Checked = clsDetail.fldBTaxable
        numQuantity.Text = clsDetail.fldSngQuantity.ToString
        numPartCost.Text = clsDetail.fldSngPartCost.ToString
        GetInventory()
        CalculateSalesTax()
    End Sub
#End Region


#Region " Form Events "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' At header level, a posted return is refused. Otherwise related records and then the header
    ''' are deleted in one transaction, so a failure rolls back both. After commit, GetDetail
    ''' reloads lines for whichever header is now current. At detail level, only the current line is
    ''' deleted, without a transaction.
    ''' </summary>
    Private Sub frmReturnInventory_DeleteRecord() Handles Me.DeleteRecord
        Dim trnReturn As SqlTransaction

        If ActivePanel = panelVendorInformation.Name Then
            If Posted = True Then
                MessageBox.Show("You can not delete a posted adjustment!", "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Exit Sub
            End If
			Try
				trnReturn = SQLConnection.BeginTransaction()
                clsHeader.Transaction = trnReturn
                clsHeader.DeleteRelatedRecords(clsHeader.fldIntReturnHeaderID)
                clsHeader.DeleteRecord()
				trnReturn.Commit()
				GetDetail()
            Catch SQLError As SqlException
                ' Rollback runs only while the transaction still has a connection; a committed or
                ' rolled-back SqlTransaction reports Connection as Nothing.
                If Not IsNothing(trnReturn) AndAlso Not IsNothing(trnReturn.Connection) Then trnReturn.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SQLError = SQLError
                frmError.ShowDialog()
            Catch SystemError As Exception
                If Not IsNothing(trnReturn) AndAlso Not IsNothing(trnReturn.Connection) Then trnReturn.Rollback()
                Dim frmError As New frmDisplayError
                frmError.SystemError = SystemError
                frmError.ShowDialog()
            Finally
                If Not IsNothing(trnReturn) Then trnReturn.Dispose()
            End Try

        Else
            Try
                clsDetail.DeleteRecord()
            Catch SQLError As SqlException
                Dim frmError As New frmDisplayError
                frmError.SQLError = SQLError
                frmError.ShowDialog()
            Catch SystemError As Exception
                Dim frmError As New frmDisplayError
                frmError.SystemError = SystemError
                frmError.ShowDialog()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Called with True for add or edit and False for browse. At header level, status, transaction
    ''' number, user name and every total except freight are always locked. Location can be chosen
    ''' only while adding; in edit mode it stays locked.
    ''' </summary>
    Private Sub frmReturnInventory_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        Dim panelTMP1 As Panel
        Dim panelTMP2 As Panel
        Dim panelTMP3 As Panel
        Dim panelTMP4 As Panel

        Select Case ActivePanel
            Case panelVendorInformation.Name
                'Enables or Disables all controls in the Header panel.
                If ReadOnlyForm Then bEnabled = False
                txtStatus.Enabled = False
                numTranNo.Enabled = False
                txtUserName.Enabled = False
                txtPONumber.Enabled = bEnabled
                dReturnDate.Enabled = bEnabled
                lookVendorCode.Enabled = bEnabled
                If FormMode = eFormMode.AddMode Then
                    lookLocationCode.Enabled = bEnabled
                Else
                    lookLocationCode.Enabled = False
                End If
                txtContact.Enabled = bEnabled
                numReturnPartTotal.Enabled = False
                numReturnSalesTax.Enabled = False
                numReturnFreight.Enabled = bEnabled
                numReturnTotal.Enabled = False
                numAvgCost.Enabled = False
                numQtyOnHand.Enabled = False
                If bEnabled = True Then
                    txtPONumber.Focus()
                    btnVendorInfo.Enabled = False
                    mnuPreviousLevel.Enabled = False
                    btnPartInfo.Enabled = True
                    mnuNextLevel.Enabled = True
                Else
                    MainToolBar.FocusCriteria()
                    If clsHeader.RecordCount > 0 Then
                        btnVendorInfo.Enabled = False
                        mnuPreviousLevel.Enabled = False
                        btnPartInfo.Enabled = True
                        mnuNextLevel.Enabled = True
                    Else
                        btnVendorInfo.Enabled = False
                        mnuPreviousLevel.Enabled = False
                        btnPartInfo.Enabled = False
                        mnuNextLevel.Enabled = False
                    End If
                End If
			' At detail level, enabling swaps from the browse grid to the part edit panel, and
			' disabling swaps back. The swap happens before the lock check below, so a posted
			' return's lines can still be opened but not changed.
			Case Else ' Part Detail
				If bEnabled = False Then
					If ActivePanel = panelPartInformation.Name Then
						panelTMP1 = panelPartBrowse
						With panelTMP1
							.BringToFront()
							.Visible = True
							.Enabled = True
						End With
						panelTMP2 = panelPartInformation
						With panelTMP2
							.SendToBack()
							.Visible = False
							.Enabled = False
						End With
						ActivePanel = panelPartBrowse.Name
					End If
				ElseIf bEnabled = True Then
					If ActivePanel = panelPartBrowse.Name Then
						panelTMP3 = panelPartBrowse
						With panelTMP3
							.SendToBack()
							.Visible = False
							.Enabled = False
						End With
						panelTMP4 = panelPartInformation
						With panelTMP4
							.BringToFront()
							.Visible = True
							.Enabled = True
						End With
						ActivePanel = panelPartInformation.Name
					End If
				End If

				' Posted forces the part fields off even in edit mode.
				If ReadOnlyForm Or Posted Then bEnabled = False

				lookPartCode.Enabled = bEnabled
				txtPartDescription.Enabled = bEnabled
				txtComment.Enabled = bEnabled
				numQuantity.Enabled = bEnabled
				numPartCost.Enabled = bEnabled
				chkTaxable.Enabled = bEnabled
				' Tax, freight and totals are always computed by CalculateSalesTax and never
				' typed.
				numSalesTax.Enabled = False
				numFreight.Enabled = False
				numPartTotal.Enabled = False
				numItemTotal.Enabled = False

				If bEnabled = True Then
					lookPartCode.Focus()
					' The grid is unbound while a line is edited, so grid cell changes cannot move
					' the detail position under the record being edited.
					dgParts.DataSource = Nothing
				Else
					'If form is disable, prepare datagrid to be focused if user wants to add or edit record.
					If dgParts.Visible = True Then
						FocusGrid(dgParts)
						dgParts.Refresh()
						' The grid is rebound to the detail table once editing ends.
						dgParts.DataSource = clsDetail.DataTable
					Else
						MainToolBar.Focus()
					End If

				End If
		End Select
	End Sub

	''' <summary>
	''' First and last code are both the current header ID, so the report covers only this return.
	''' </summary>
	Private Sub frmReturnInventory_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
		Dim clsReports As New FWReportClass.clsReturnInventoryReports

		clsReports.SystemID = SystemID
		clsReports.FirstCode = clsHeader.fldIntReturnHeaderID.ToString
		clsReports.LastCode = clsHeader.fldIntReturnHeaderID.ToString

        PrintReport(clsReports, cmdOutput)
	End Sub

	Private Sub frmReturnInventory_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		HelpProvider1.SetHelpKeyword(Me, "Return Inventory - Vendor Information")

	End Sub

	''' <summary>
	''' Connects the header, detail and inventory helper objects to the form's connection and
	''' initializes them. It then sets casing, trim lengths and numeric formats, and disables every
	''' edit control until EnableFields turns them on. Failures appear in the error dialog instead
	''' of propagating.
	''' </summary>
	Private Sub frmReturnInventory_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name

            'These lines of code is used to instantiate the class and allow for updating of the database.
            clsHeader.SQLConnection = SQLConnection
            clsHeader.InitializeClass()
            ' The header is the working table at start-up, matching the vendor panel that Load
            ' shows.
            objTable = clsHeader

            clsDetail.SQLConnection = SQLConnection
            clsDetail.InitializeClass()

            clsInvCommon.SQLConnection = SQLConnection
            clsInvCommon.SystemID = SystemID
            clsInvCommon.InitializeClass()

            'Initialize header controls.
            txtStatus.CharacterCasing = CharacterCasing.Upper
            txtStatus.TrimLength = 10
            txtStatus.Enabled = False
            txtPONumber.CharacterCasing = CharacterCasing.Upper
            txtPONumber.TrimLength = 15
            lookVendorCode.InitializeLookup(SQLConnection, "VendorCodeTable", Me, SecurityID, SystemID, "NONE")
            lookLocationCode.InitializeLookup(SQLConnection, "LocationCodeTable", Me, SecurityID, SystemID, "NONE")
            numTranNo.Decimals = 0
            numTranNo.TypeNumber = eTypeNumber.eInteger
            numReturnPartTotal.Decimals = 2
            numReturnPartTotal.TypeNumber = eTypeNumber.eCurrency
            numReturnSalesTax.Decimals = 2
            numReturnSalesTax.TypeNumber = eTypeNumber.eCurrency
            numReturnFreight.Decimals = 2
            numReturnFreight.TypeNumber = eTypeNumber.eCurrency
            numReturnTotal.Decimals = 2
            numReturnTotal.TypeNumber = eTypeNumber.eCurrency

            'Initialize detail controls.
            txtContact.CharacterCasing = CharacterCasing.Upper
            txtContact.TrimLength = 20
            lookPartCode.InitializeLookup(SQLConnection, "PartCodeTable", Me, SecurityID, SystemID, "NONE")
            txtPartDescription.TrimLength = 120
            txtPartDescription.CharacterCasing = CharacterCasing.Upper
            txtComment.CharacterCasing = CharacterCasing.Upper
            txtComment.TrimLength = 60
            ' Quantities keep 1 decimal, unit cost and line tax 4, and totals 2.
            numQuantity.Decimals = 1
            numQuantity.TypeNumber = eTypeNumber.eDouble
            numPartCost.Decimals = 4
            numPartCost.TypeNumber = eTypeNumber.eCurrency
            numSalesTax.Decimals = 4
            numSalesTax.TypeNumber = eTypeNumber.eCurrency
            numFreight.Decimals = 2
            numFreight.TypeNumber = eTypeNumber.eCurrency
            numPartTotal.Decimals = 2
            numPartTotal.TypeNumber = eTypeNumber.eCurrency
            numItemTotal.Decimals = 2
            numItemTotal.TypeNumber = eTypeNumber.eCurrency
            numQtyOnHand.Decimals = 1
            numQtyOnHand.TypeNumber = eTypeNumber.eDouble
            numAvgCost.Decimals = 4
            numAvgCost.TypeNumber = eTypeNumber.eCurrency

            numTranNo.Enabled = False
            txtUserName.Enabled = False
            dReturnDate.Enabled = False
            txtPONumber.Enabled = False
            lookVendorCode.Enabled = False
            lookLocationCode.Enabled = False
            numReturnPartTotal.Enabled = False
            numReturnSalesTax.Enabled = False
            numReturnFreight.Enabled = False
            numReturnTotal.Enabled = False
            txtContact.Enabled = False
            lookPartCode.Enabled = False
            txtPartDescription.Enabled = False
            txtComment.Enabled = False
            numQuantity.Enabled = False
            numPartCost.Enabled = False
            numPartTotal.Enabled = False
            numSalesTax.Enabled = False
            numFreight.Enabled = False
            numItemTotal.Enabled = False
            numQtyOnHand.Enabled = False
            numAvgCost.Enabled = False

            ' The SQL lists are built from the header table, the level the form opens on.
            CreateSQLLists(clsHeader)

            MainToolBar.SpecialButtonToolTip = "Post Inventory Return - F5"

        Catch SQLError As SqlException
            Dim frmError As New frmDisplayError
            frmError.SQLError = SQLError
            frmError.ShowDialog()
        Catch SystemError As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = SystemError
            frmError.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the F7/F8 menu, declares the toolbar special (post) button, and disables both level
    ''' buttons until a header is bound.
    ''' </summary>
    Private Sub frmReturnInventory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateMenu()
        HasSpecialButton = True

        'Disable control buttons
        btnPartInfo.Enabled = False
        mnuNextLevel.Enabled = False
        btnVendorInfo.Enabled = False
        mnuPreviousLevel.Enabled = False

		'Initially set detail table criteria to restrict data that should not be shown
		clsDetail.Criteria = "0"
		clsDetail.LoadRecordSet(eLookType.eBrowse)
		clsDetail.DataGridBasics(dgParts, "NONE")
		clsDetail.SetDataGrid(dgParts)

		ActivePanel = panelVendorInformation.Name
		FormMode = eFormMode.BrowseMode
	End Sub

	''' <summary>
	''' Saves the active level inside one transaction. At header level, the editable controls and
	''' the current user are copied into the header; part cost and tax totals are not taken from the
	''' controls here. At detail level, the part description and inventory row are written first,
	''' then the line is saved linked to both the header and that inventory row.
	''' </summary>
	Private Sub frmReturnInventory_SaveRecord() Handles Me.SaveRecord
		Dim trnReturn As SqlTransaction

		Try
			trnReturn = SQLConnection.BeginTransaction()
			If ActivePanel = panelVendorInformation.Name Then
				'Save members of the header record
				clsHeader.fldStrStatus = clsHeader.fldStrStatus
				clsHeader.fldStrUserName = UserName
				clsHeader.fldStrPONumber = txtPONumber.Text
				clsHeader.fldDReturnDate = dReturnDate.DateValue
                clsHeader.fldIntVendorID = lookVendorCode.PrimaryKey
                clsHeader.fldIntLocationID = lookLocationCode.PrimaryKey
                clsHeader.fldStrContact = txtContact.Text
                clsHeader.fldSngReturnFreight = CSng(numReturnFreight.Value)
				clsHeader.Transaction = trnReturn
				clsHeader.SaveRecord()
				trnReturn.Commit()
				FormMode = eFormMode.BrowseMode
			Else
				'Save members of the detail record.
				clsDetail.Transaction = trnReturn
				clsHeader.Transaction = trnReturn
				clsInvCommon.Transaction = trnReturn

                ' Part description, inventory and line share the transaction, so a failure in any
                ' of them rolls back all three.
                clsInvCommon.UpdatePartDescription(txtPartDescription.Text, lookPartCode.PrimaryKey)
				clsInvCommon.SelectInventory(lookLocationCode.PrimaryKey, lookPartCode.PrimaryKey)
                clsInvCommon.fldIntLocationID = lookLocationCode.PrimaryKey
                clsInvCommon.fldIntPartID = lookPartCode.PrimaryKey
				' An inventory ID of 0 after SelectInventory means the location and part have no
				' row yet, so one is inserted. The line then takes whatever fldIntInventoryID
				' holds afterwards.
				If clsInvCommon.fldIntInventoryID = 0 Then
					clsInvCommon.InsertInventory()
				Else
					clsInvCommon.UpdateInventory()
				End If

                clsDetail.fldIntReturnHeaderID = clsHeader.fldIntReturnHeaderID
                clsDetail.fldIntInventoryID = clsInvCommon.fldIntInventoryID
                clsDetail.fldBTaxable = chkTaxable.Checked
                clsDetail.fldStrComment = txtComment.Text
                clsDetail.fldSngQuantity = CSng(numQuantity.Value)
                clsDetail.fldSngPartCost = CSng(numPartCost.Value)
                clsDetail.fldSngSalesTax = CSng(numSalesTax.Value)
                clsDetail.fldBTaxable = chkTaxable.Checked
				clsDetail.SaveRecord()
				trnReturn.Commit()
				FormMode = eFormMode.BrowseMode

				' After a line save, freight factor and line figures are recomputed from the
				' current header values.
				CalculateFreightFactor()
				CalculateSalesTax()
				FocusGrid(dgParts)
			End If
		Catch SQLError As SqlException
			If Not IsNothing(trnReturn) AndAlso Not IsNothing(trnReturn.Connection) Then trnReturn.Rollback()
			Dim frmError As New frmDisplayError
			frmError.SQLError = SQLError
			frmError.ShowDialog()
		Catch SystemError As Exception
			If Not IsNothing(trnReturn) AndAlso Not IsNothing(trnReturn.Connection) Then trnReturn.Rollback()
			Dim frmError As New frmDisplayError
			frmError.SystemError = SystemError
			frmError.ShowDialog()
		Finally
			If Not IsNothing(trnReturn) Then trnReturn.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Posting is offered only at header level, after a Yes/No prompt whose default button is No.
	''' </summary>
	Private Sub frmReturnInventory_SpecialFunction() Handles Me.SpecialFunction
		Dim intAnswer As Integer
		Beep()
		If ActivePanel = panelVendorInformation.Name Then
			intAnswer = MessageBox.Show("Do you want to Post the entire Return Transaction?", "DrabeDex VB.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly)
			If intAnswer = DialogResult.Yes Then
				Refresh()
				PostReturn()
			End If
		End If
	End Sub

    ''' <summary>
    ''' After a part is chosen, shows its stock at the header's location and fills the description
    ''' from the part lookup. The cursor is reset in every case.
    ''' </summary>
    Private Sub lookPartCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookPartCode.Validated
        Try
            GetInventory()

            clsInvCommon.PartLookup(lookPartCode.PrimaryKey)
            txtPartDescription.Text = clsInvCommon.fldStrDescription
		Catch SQLError As SqlException
			Dim frmError As New frmDisplayError
			frmError.SQLError = SQLError
			frmError.ShowDialog()
		Catch SystemError As Exception
			Dim frmError As New frmDisplayError
			frmError.SystemError = SystemError
			frmError.ShowDialog()
		Finally
			Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Leaving the quantity, cost or taxable field recomputes the line's tax, freight and totals.
	''' </summary>
	Private Sub numQuantity_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numQuantity.Validated
		CalculateSalesTax()
	End Sub

	Private Sub numPartCost_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPartCost.Validated
		CalculateSalesTax()
	End Sub

	Private Sub chkTaxable_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTaxable.Validated
		CalculateSalesTax()
	End Sub

	''' <summary>
	''' Keeps the detail table's current record in step with the selected grid row, but only while
	''' the grid is bound.
	''' </summary>
	Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged
		If IsNothing(dgParts.DataSource) = False Then
			clsDetail.BindMgr.Position = dgParts.CurrentRowIndex
		End If
	End Sub

	''' <summary>
	''' Double-clicking a row edits it; with no current row (index -1) a new line is started
	''' instead.
	''' </summary>
	Private Sub dgParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.DoubleClick
		If dgParts.CurrentRowIndex >= 0 Then
            mnuEdit.PerformClick()
        Else
            mnuNew.PerformClick()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Line figures are also recomputed on every keystroke in cost or quantity.
    ''' </summary>
    Private Sub numPartCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPartCost.TextChanged
        CalculateSalesTax()
    End Sub

    Private Sub numQuantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numQuantity.TextChanged
        CalculateSalesTax()
    End Sub

    ''' <summary>
    ''' The freight factor is recalculated before the line figures because CalculateSalesTax reads
    ''' it. The factor takes part cost from the header record, not from this control.
    ''' </summary>
    Private Sub numReturnPartTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numReturnPartTotal.TextChanged
        CalculateFreightFactor()
        CalculateSalesTax()
    End Sub

    Private Sub numReturnFreight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numReturnFreight.TextChanged
        CalculateFreightFactor()
        CalculateSalesTax()
    End Sub

    ''' <summary>
    ''' Adds a separator and two items to the File menu. F7 and F8 go to the same handlers as the
    ''' Vendor Info and Part Info buttons.
    ''' </summary>
    Private Sub CreateMenu()

        Dim mnuSpacer As New MenuItem
        With mnuSpacer
            .Text = "-"
        End With
        mnuFile.MenuItems.Add(mnuSpacer)

        mnuPreviousLevel = New MenuItem
        With mnuPreviousLevel
            .Text = "Vendor Info."
            .Shortcut = Shortcut.F7
        End With
        mnuFile.MenuItems.Add(mnuPreviousLevel)
        AddHandler mnuPreviousLevel.Click, AddressOf btnVendorInfo_Click

        mnuNextLevel = New MenuItem
        With mnuNextLevel
            .Text = "Part Info."
            .Shortcut = Shortcut.F8
        End With
        mnuFile.MenuItems.Add(mnuNextLevel)
        AddHandler mnuNextLevel.Click, AddressOf btnPartInfo_Click

    End Sub

	''' <summary>
	''' Posts the return inside one transaction shared by header, detail and inventory helper. Lines
	''' are reloaded and the header is saved with the current user. Each line then gets an inventory
	''' transaction and an inventory update, and the header is closed. Any exception rolls back
	''' everything, including the status change.
	''' </summary>
	Private Sub PostReturn()
        Dim sngReturnTotal As Single = 0
        Dim iCounter As Integer = 0
        Dim Count As Integer = 0
        Dim trnReturn As SqlTransaction
		Dim sngPartCost As Single = 0
		Dim sngQty As Single = 0
		Dim sngPartTax As Single = 0
		Dim sngItemTotal As Single = 0

		'Save the header record.
		Try
			trnReturn = SQLConnection.BeginTransaction()
			clsHeader.Transaction = trnReturn
			clsDetail.Transaction = trnReturn
			clsInvCommon.Transaction = trnReturn

			'Calculate total of all detail parts (retrieve detail).
			GetDetail()

			' Both totals are converted through Decimal and back to Single before the header is
			' saved.
			clsHeader.fldSngReturnPartCost = CSng(CDec(clsHeader.fldSngReturnPartCost))
            clsHeader.fldSngReturnSalesTax = CSng(CDec(clsHeader.fldSngReturnSalesTax))
            clsHeader.fldStrUserName = UserName
            clsHeader.SaveRecord()
			sngReturnTotal = clsHeader.fldSngReturnPartCost

			'Calculate Freight allocation percent
			CalculateFreightFactor()

			'***ADD Transaction and update INVENTORY
			clsDetail.MoveFirstRec()
			' The loop runs RecordCount times from the first line, advancing with MoveNextRec.
			' With no lines, no inventory transactions are written but the header is still closed.
			iCounter = clsDetail.RecordCount
			For Count = 1 To iCounter
				sngPartCost = 0 : sngQty = 0 : sngPartTax = 0 : sngItemTotal = 0

				' Each line selects the inventory row it was saved against, by ID rather than by
				' location and part.
				clsInvCommon.SelectInventoryByID(clsDetail.fldIntInventoryID)
				clsInvCommon.fldIntVendorID = clsHeader.fldIntVendorID
				clsInvCommon.fldIntEmployeeID = 1     ' Don't need
				clsInvCommon.fldStrSource = "RETURN"
				clsInvCommon.fldStrUserName = clsHeader.fldStrUserName
				clsInvCommon.fldStrPONumber = clsHeader.fldStrPONumber

				'Insert TRANSACTION AND UPDATE INVENTORY
				sngPartCost = clsDetail.fldSngPartCost
				sngQty = clsDetail.fldSngQuantity
				' Tax applies only to taxable lines: quantity 2 at cost 30 with rate 0.06 gives
				' 3.6.
				If clsDetail.fldBTaxable = True Then
					sngPartTax = sngQty * sngPartCost * clsHeader.fldSngPartsTaxRate
				End If
				' Despite its name, sngItemTotal holds the line's freight share: 2 x 30 x 0.05 =
				' 3.
				sngItemTotal = (sngQty * sngPartCost * sngFreightFactor)

				clsInvCommon.fldSngTranCost = sngPartCost
				clsInvCommon.fldSngTranQty = sngQty
				clsInvCommon.fldSngTranTax = sngPartTax
				clsInvCommon.fldSngTranFreight = sngItemTotal
				clsInvCommon.InsertTransaction()

				clsInvCommon.UpdateInventory()
				clsDetail.MoveNextRec()
			Next
            ' Closing the status makes the next header bind report the return as posted.
            clsHeader.fldStrStatus = "CLOSED"
            clsHeader.SaveRecord()
            trnReturn.Commit()

			'Saved and transaction completed successfully. Release objects.
			trnReturn.Dispose()
			MessageBox.Show("The Return Transaction was posted successfully!", "DrabeDexVB.NET", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

			FormMode = eFormMode.BrowseMode

		Catch SQLError As SqlException
			If Not IsNothing(trnReturn) AndAlso Not IsNothing(trnReturn.Connection) Then trnReturn.Rollback()
			Dim frmError As New frmDisplayError
			frmError.SQLError = SQLError
			frmError.ShowDialog()
		Catch SystemError As Exception
			If Not IsNothing(trnReturn) AndAlso Not IsNothing(trnReturn.Connection) Then trnReturn.Rollback()
			Dim frmError As New frmDisplayError
			frmError.SystemError = SystemError
			frmError.ShowDialog()
		Finally
			If Not IsNothing(trnReturn) Then trnReturn.Dispose()
		End Try

		'End of the POST process.
	End Sub

	''' <summary>
	''' Freight is read from the control, but part cost from the header record. For example, 20 /
	''' 400 gives 0.05. A part cost of zero or below gives 0, which avoids dividing by zero and
	''' gives every line no freight.
	''' </summary>
	Private Sub CalculateFreightFactor()
        Dim sngFreightCost As Single
        Dim sngReturnCost As Single

		sngFreightCost = CSng(numReturnFreight.Value)
        sngReturnCost = clsHeader.fldSngReturnPartCost
        If sngReturnCost > 0 Then
            sngFreightFactor = sngFreightCost / sngReturnCost
        Else
            sngFreightFactor = 0
        End If

    End Sub


    ' Gets and sets the activepanel
    Private Property ActivePanel() As String
        Get
            Return strActivePanel
        End Get
        Set(ByVal Value As String)
            ' Sets the panel name.
            strActivePanel = Value
        End Set
    End Property

    ''' <summary>
    ''' Computes the displayed line figures. For example, quantity 2 at 30 is 60; if taxable at
    ''' 0.06, tax is 3.6, otherwise 0. With factor 0.05, freight is 3, and the item total is 60 +
    ''' 3.6 + 3 = 66.6.
    ''' </summary>
    Private Sub CalculateSalesTax()
        Dim current As Single = 0

		current = CSng(numQuantity.Value * numPartCost.Value)

		If chkTaxable.Checked = True Then
			numSalesTax.Text = CStr(current * clsHeader.fldSngPartsTaxRate)
		Else
			numSalesTax.Text = "0"
		End If
		numFreight.Text = CStr(current * sngFreightFactor)
		numPartTotal.Text = current.ToString
        ' The total reads the tax and freight back from their controls, so it uses their formatted
        ' values rather than the raw products.
        numItemTotal.Text = CStr(current + CSng(numSalesTax.Value) + CSng(numFreight.Value))
    End Sub

    ''' <summary>
    ''' Uses the header's transaction, so during posting the lines load inside the posting
    ''' transaction. The grid is bound to the detail rows filtered by the current header ID.
    ''' </summary>
    Private Sub GetDetail()
        'Fill datatable with records of the specified header ID.
        clsDetail.Transaction = clsHeader.Transaction

        clsDetail.Criteria = clsHeader.fldIntReturnHeaderID.ToString
        clsDetail.LoadRecordSet(eLookType.eBrowse)
        dgParts.DataSource = clsDetail.DataTable
    End Sub

	''' <summary>
	''' Looks up inventory using the header's location and the chosen part, inside the detail
	''' table's transaction. It shows the old part cost and old quantity on hand fields as average
	''' cost and stock.
	''' </summary>
	Private Sub GetInventory()
		clsInvCommon.Transaction = clsDetail.Transaction
		clsInvCommon.SelectInventory(lookLocationCode.PrimaryKey, lookPartCode.PrimaryKey)
		numAvgCost.Text = clsInvCommon.fldSngOldPartCost.ToString
		numQtyOnHand.Text = clsInvCommon.fldSngOldQtyOnHand.ToString
	End Sub

End Class
