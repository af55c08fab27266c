' A browse window that shows the rows of an ObnoZa.clsTableStandard in a read-only grid and lets
' the user set criteria, filter, sort order, search type and a record limit before reloading the
' grid. clsTable must be assigned through BasicTable before the form loads, because Load reads its
' TableName, DataTable and option lists. Moving by toolbar or keys goes through the table's
' binding manager, and its Position is then copied into the grid's current row; clicking a grid
' row copies the other way. Window geometry and state are restored on load and saved on close
' under the key TableName & "BrowseWindow". Escape, the menu item, a double-click or Enter in the
' grid close the form.
Option Strict Off
Option Explicit On
Public Class frmBrowseForm
	Private strWindowNumber As Integer
	''' <summary>
	''' Floor sizes enforced by BrowseForm_Resize, including when a restored width or height is
	''' smaller.
	''' </summary>
	Protected intMinWidth As Integer = 630
	Protected intMinHeight As Integer = 280
	Private bHasSQLPanel As Boolean = True

	Private WithEvents myCell As New System.Windows.Forms.DataGridTextBox
	''' <summary>
	''' Declared WithEvents so the table's MovedRecords event can refresh the record-count label.
	''' </summary>
	Public WithEvents clsTable As ObnoZa.clsTableStandard

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.Close()
	End Sub

	Private Sub btnLoadSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadSQL.Click

		Call LoadRecordset()

	End Sub

	Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
		Me.Close()

	End Sub

	Private Sub tbMove_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMove.ButtonClick

		Try
			' Tag is an Object compared late-bound against strings under Option Strict Off; a
			' button with any other tag moves nothing, but the grid row is still resynced below.
			Select Case e.Button.Tag

				Case "cmdFirst"
					Call clsTable.MoveFirstRec()

				Case "cmdPrevious"
					Call clsTable.MovePreviousRec()

				Case "cmdNext"
					Call clsTable.MoveNextRec()

				Case "cmdLast"
					Call clsTable.MoveLastRec()

			End Select

			' Moves the grid's highlighted row to the binding manager's new position so both show
			' the same record.
			Me.DataGrid1.CurrentRowIndex = clsTable.BindMgr.Position

		Catch excpt As SqlClient.SqlException
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excpt
			frmError.ShowDialog()

		Catch excpt As Exception
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excpt
			frmError.ShowDialog()

		Finally
			' The cursor is reset to Default whether or not the move succeeded.
			Me.Cursor = System.Windows.Forms.Cursors.Default

		End Try

	End Sub

	Private Sub tbMove_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbMove.KeyDown

		Try

			' PageDown and PageUp jump to the last and first record rather than by a page.
			Select Case e.KeyCode

				Case System.Windows.Forms.Keys.Down
					Call clsTable.MoveNextRec()

				Case System.Windows.Forms.Keys.Up
					Call clsTable.MovePreviousRec()

				Case System.Windows.Forms.Keys.PageDown
					Call clsTable.MoveLastRec()

				Case System.Windows.Forms.Keys.PageUp
					Call clsTable.MoveFirstRec()

			End Select

			Me.DataGrid1.CurrentRowIndex = clsTable.BindMgr.Position

		Catch excpt As SqlClient.SqlException

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excpt
			frmError.ShowDialog()

		Catch excpt As System.Exception
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excpt
			frmError.ShowDialog()

		End Try

	End Sub

	Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged

		Try

			' Copies the grid row into the binding manager, the reverse of the navigation
			' handlers. Focus then returns to the criteria box so typing goes to the search text.
			clsTable.BindMgr.Position = Me.DataGrid1.CurrentRowIndex
			Me.txtCriteria.Focus()

		Catch excpt As SqlClient.SqlException

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excpt
			frmError.ShowDialog()

		Catch excpt As Exception
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excpt
			frmError.ShowDialog()

		End Try

	End Sub

	Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick

		Me.Close()

	End Sub

	Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown

		' Closing here leaves the binding manager on the row last synced by CurrentCellChanged.
		If e.KeyCode = System.Windows.Forms.Keys.Enter Then

			Me.Close()

		End If

	End Sub


	''' <summary>
	''' The setter only replaces the form's reference to the grid.
	''' </summary>
	Public Property BrowseGrid() As DataGrid

		Get

			Return Me.DataGrid1

		End Get

		Set(ByVal Value As DataGrid)

			Me.DataGrid1 = Value

		End Set

	End Property

	Private Sub txtCriteria_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCriteria.Enter

		Me.txtCriteria.SelectAll()

	End Sub

	Private Sub txtCriteria_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCriteria.TextChanged

		' Each keystroke updates Criteria on the table object; the query runs only on Enter or the
		' load button.
		clsTable.Criteria = txtCriteria.Text

	End Sub

	Private Sub txtCriteria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCriteria.KeyDown

		Try

			Select Case e.KeyCode

				' LoadRecordset clears txtCriteria afterwards, and that clear fires TextChanged,
				' which resets Criteria to an empty string.
				Case System.Windows.Forms.Keys.Enter
					Call LoadRecordset()

				Case System.Windows.Forms.Keys.Down
					Call clsTable.MoveNextRec()

				Case System.Windows.Forms.Keys.Up
					Call clsTable.MovePreviousRec()

				Case System.Windows.Forms.Keys.PageDown
					Call clsTable.MoveLastRec()

				Case System.Windows.Forms.Keys.PageUp
					Call clsTable.MoveFirstRec()

			End Select

			Me.DataGrid1.CurrentRowIndex = clsTable.BindMgr.Position

		Catch excpt As SqlClient.SqlException

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excpt
			frmError.ShowDialog()

		Catch excpt As Exception
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excpt
			frmError.ShowDialog()

		End Try

	End Sub

	Private Sub frmBrowseForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

		If e.KeyCode = System.Windows.Forms.Keys.Escape Then

			Me.Close()

		End If

	End Sub

	Private Sub BrowseForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

		Dim strTitle As String

		' Built before BasicTable is set to Nothing below, since clsTable can no longer be read
		' after that; it must match the key used in BrowseForm_Load.
		strTitle = clsTable.TableName & "BrowseWindow" 'may have to add the date/time

		Try

			'close the datagrid
			Me.DataGrid1.DataSource = Nothing
			Me.DataGrid1 = Nothing
			' Setting BasicTable to Nothing clears the clsTable field through its property setter.
			Me.BasicTable = Nothing

			' Skipped when minimized so the saved position and size stay those of the last visible
			' window.
			If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
				FWRptShared.modWindowLocation.Top(strTitle) = Me.Top.ToString
				FWRptShared.modWindowLocation.Left(strTitle) = Me.Left.ToString
				FWRptShared.modWindowLocation.Width(strTitle) = Me.Width.ToString
				FWRptShared.modWindowLocation.Height(strTitle) = Me.Height.ToString
			End If

			' State is written on every close, so a Normal close replaces an earlier saved state.
			FWRptShared.modWindowLocation.State(strTitle) = Me.WindowState

		Catch excpt As SqlClient.SqlException

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excpt
			frmError.ShowDialog()

		Catch excpt As Exception
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excpt
			frmError.ShowDialog()

		End Try

	End Sub

	Private Sub BrowseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Dim strTitle As String
		Dim strFillIn As String

		strTitle = clsTable.TableName & "BrowseWindow"
		strFillIn = Space(0)

		Try
			' A Top or Left of 0 is read as "nothing saved" and replaced by 250 and 30; Width and
			' Height have no fallback here, but setting them raises Resize, which raises a 0 width
			' to 630 and a 0 height to 280.
			Me.Top = FWRptShared.modWindowLocation.Top(strTitle)
			If Me.Top = 0 Then Me.Top = 250

			Me.Left = FWRptShared.modWindowLocation.Left(strTitle)
			If Me.Left = 0 Then Me.Left = 30

			Me.Width = FWRptShared.modWindowLocation.Width(strTitle)

			Me.Height = FWRptShared.modWindowLocation.Height(strTitle)

			' Applied after the geometry, so a maximized state restores over the saved normal
			' bounds.
			Me.WindowState = FWRptShared.modWindowLocation.State(strTitle)

			Me.DataGrid1.Visible = True
			Me.DataGrid1.ReadOnly = True
			' The grid is bound directly to the table object's DataTable and cannot be edited.
			Me.DataGrid1.DataSource = clsTable.DataTable

			'load the Datagrid
			clsTable.DataGridBasics(Me.DataGrid1, "NONE")
			Call clsTable.SetDataGrid(Me.DataGrid1)

			Call InitializeToolBar(Me.clsTable)

			' Shows the starting position text; later updates come from clsTable_MovedRecords.
			Me.lblRecordCount.Text = clsTable.GetPosition
			Me.DataGrid1.CurrentRowIndex = clsTable.BindMgr.Position

			Me.DataGrid1.Refresh()
			Me.DataGrid1.ResumeLayout()
			Me.Refresh()
			Me.txtCriteria.Focus()

		Catch excpt As SqlClient.SqlException

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excpt
			frmError.ShowDialog()

		Catch excpt As Exception
			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excpt
			frmError.ShowDialog()

		End Try

	End Sub

	Private Sub BrowseForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		' Clamps each dimension separately, e.g. 500x400 becomes 630x400.
		If Me.Width < intMinWidth Then Me.Width = intMinWidth
		If Me.Height < intMinHeight Then Me.Height = intMinHeight
	End Sub

	Private Sub frmBrowseForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

		Me.txtCriteria.Focus()

	End Sub

	Private Sub txtMaxRecords_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxRecords.Enter

		Me.txtMaxRecords.SelectAll()

	End Sub

	''' <summary>
	''' Accepts only the digit characters; every other key character, including Backspace, beeps and
	''' is discarded.
	''' </summary>
	Private Sub txtMaxRecords_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxRecords.KeyPress

		Select Case e.KeyChar.ToString
			Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"

			Case Else
				Beep()
				e.Handled = True
		End Select


	End Sub

	Private Sub txtMaxRecords_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxRecords.Leave

		' KeyPress filtering does not cover pasted or empty text, so a non-numeric or empty value
		' falls back to 100 before being passed to MaxRecords.
		If Not IsNumeric(Me.txtMaxRecords.Text) Then
			Me.txtMaxRecords.Text = "100"

		End If
		clsTable.MaxRecords = CInt(Me.txtMaxRecords.Text)
		Me.txtCriteria.Focus()

	End Sub

	Private Sub cmbFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedIndexChanged

		' Only stores the choice on the table object; the grid is rebound in LoadRecordset.
		clsTable.Filter = Me.cmbFilter.Text
		Me.txtCriteria.Focus()

	End Sub

	Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged

		clsTable.SortOrder = Me.cmbSortOrder.Text
		Me.txtCriteria.Focus()

	End Sub

	Private Sub cmbTypeSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeSearch.SelectedIndexChanged

		clsTable.TypeSearch = Me.cmbTypeSearch.Text
		Me.txtCriteria.Focus()

	End Sub

	Private Sub clsTable_MovedRecords() Handles clsTable.MovedRecords

		' Runs whenever the table object raises MovedRecords, keeping the label in step with its
		' position.
		Me.lblRecordCount.Text = clsTable.GetPosition

	End Sub

	Public Property BasicTable() As ObnoZa.clsTableStandard

		Get
			Return clsTable
		End Get
		Set(ByVal Value As ObnoZa.clsTableStandard)
			clsTable = Value
		End Set

	End Property

	''' <summary>
	''' Fills the toolbar from the table object: the record limit, an empty criteria box, then each
	''' combo box from its list, followed by the current value.
	''' </summary>
	Private Sub InitializeToolBar(ByVal clsTable As Object)
		Dim strFillIn As String = Space(0)
		Try
			'clears the toolbox
			txtMaxRecords.Text = Me.clsTable.MaxRecords.ToString
			' Clearing the box fires TextChanged, so Criteria is also reset to an empty string.
			txtCriteria.Text = Space(0)

			'Clear the combo boxes
			Me.cmbSortOrder.Items.Clear()
			' Sorted is turned off so the entries keep the order of the table's list.
			Me.cmbSortOrder.Sorted = False
			For Each strFillIn In Me.clsTable.SortOrderList
				Me.cmbSortOrder.Items.Add(strFillIn)
			Next
			Me.cmbSortOrder.Text = Me.clsTable.SortOrder

			Me.cmbFilter.Items.Clear()
			Me.cmbFilter.Sorted = False
			For Each strFillIn In Me.clsTable.FilterList
				Me.cmbFilter.Items.Add(strFillIn)
			Next
			Me.cmbFilter.Text = Me.clsTable.Filter

			Me.cmbTypeSearch.Items.Clear()
			Me.cmbTypeSearch.Sorted = False
			For Each strFillIn In Me.clsTable.TypeSearchList
				Me.cmbTypeSearch.Items.Add(strFillIn)
			Next
			Me.cmbTypeSearch.Text = Me.clsTable.TypeSearch
			Me.txtCriteria.Focus()

		Catch excpt As SqlClient.SqlException

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excpt
			frmError.ShowDialog()

		Catch excpt As Exception

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excpt
			frmError.ShowDialog()
		End Try
	End Sub

	Private Sub LoadRecordset()

		Try

			' Loads in browse mode, then rebinds the grid to the table's DataTable and puts the
			' grid on row 0. Clearing the criteria box afterwards also resets clsTable.Criteria
			' through TextChanged, so the next load starts with no criteria unless new text is
			' typed.
			clsTable.LoadRecordSet(eLookType.eBrowse)
			Me.DataGrid1.DataSource = clsTable.DataTable
			Me.DataGrid1.CurrentRowIndex = 0
			Me.txtCriteria.Text = Space(0)
			Me.txtCriteria.Focus()

		Catch excpt As SqlClient.SqlException

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SQLError = excpt
			frmError.ShowDialog()

		Catch excpt As Exception

			Dim frmError As New FWRptShared.frmDisplayError
			frmError.SystemError = excpt
			frmError.ShowDialog()
		End Try


	End Sub

End Class
