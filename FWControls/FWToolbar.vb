' A toolbar user control that turns a form's mode, record count and form-type flags into the
' enabled state and images of its command and movement buttons and search controls, and passes
' user actions back to the host form as events. The host sets RecordCount, FormName, DetailLevel,
' Posted, ReadOnlyForm and the Has... flags first, then assigns FormMode. FormMode picks one of
' the Set... routines by form name and mode, and each routine writes the per-button ...Enabled
' properties, whose setters add their own guards on RecordCount, FormMode and the Has... flags. In
' the other direction, button clicks, Enter in the criteria box and the arrow and page keys raise
' ButtonClick with an eCommands value, while the filter, sort and type-search combos and the
' max-records box raise their own change events. The host reads Criteria, Filter, SortOrder,
' TypeSearch and MaxRecords while handling those events, and any exception its handler throws is
' caught here and shown in frmDisplayError.
Imports System.Data.SqlClient
Imports FWShared

Public Class FWToolbar
    Inherits System.Windows.Forms.UserControl

#Region " Class local Variables "
    Protected colSortOrders As New ArrayList
    Protected colFilters As New ArrayList
    Protected colTypeSearches As New ArrayList
    ''' <summary>
    ''' Starts as StringCriteria, so the criteria box accepts any key until the host assigns
    ''' TypeCriteria; that property's setter is the only code here that changes this field.
    ''' </summary>
    Private intTypeCriteria As Integer = eTypeCriteria.StringCriteria  '0 = Text, 1 = whole number 2 =  date
    ''' <summary>
    ''' Read by most enable setters and by every Set... routine that tests RecordCount. Assigning
    ''' RecordCount refreshes no button, so the host must assign FormMode again after a new count
    ''' for the toolbar to reflect it.
    ''' </summary>
    Private intRecordCount As Integer = 0
    ''' <summary>
    ''' This flag, bDetailLevel and bPosted are read only by the routines that the FormMode setter
    ''' calls, so they take effect only on the next FormMode assignment.
    ''' </summary>
    Private bReadOnlyForm As Boolean = False
    Private bDetailLevel As Boolean = False
    Private bPosted As Boolean = False
    ''' <summary>
    ''' The FormMode setter stores this before it dispatches, because SpecialButtonEnabled's setter
    ''' reads it back to keep the special button off in edit and add modes.
    ''' </summary>
    Private intFormMode As Integer = eFormMode.BrowseMode
    ''' <summary>
    ''' Compared in FormMode with exact string literals; any other text, including this default,
    ''' falls through to the generic browse, add/edit, report and disabled routines.
    ''' </summary>
    Private strFormName As String = Space(0)
    Private bHasMultiCompany As Boolean = False
    ''' <summary>
    ''' Each of these fields holds the value its setter finally applied after its guards, not the
    ''' value the caller asked for, so the getters report what the button actually shows.
    ''' </summary>
    Private bNewButtonEnabled As Boolean = False
    Private bEditButtonEnabled As Boolean = False
    Private bSaveButtonEnabled As Boolean = False
    Private bUndoButtonEnabled As Boolean = False
    Private bDeleteButtonEnabled As Boolean = False
    Private bBrowseButtonEnabled As Boolean = False
    Private bPrintButtonEnabled As Boolean = False
    Private bPreviewButtonEnabled As Boolean = False
    Private bSpecialButtonEnabled As Boolean = False
    Private bFirstButtonEnabled As Boolean = False
    Private bPreviousButtonEnabled As Boolean = False
    Private bNextButtonEnabled As Boolean = False
    Private bLastButtonEnabled As Boolean = False
    Private bCriteriaEnabled As Boolean = False
    Private bMaxRecordsEnabled As Boolean = False
    Private bSortOrderEnabled As Boolean = False
    Private bFilterEnabled As Boolean = False
    Private bTypeSearchEnabled As Boolean = False
    Private bLoadSQLEnabled As Boolean = False
    Private strSpecialButtonToolTip As String = Space(0)
    ''' <summary>
    ''' Starts False, so the special button stays disabled until the host sets HasSpecialButton;
    ''' bHasDeleteButton below starts True, so Delete is available by default.
    ''' </summary>
    Private bHasSpecialButton As Boolean = False
    Private bHasDeleteButton As Boolean = True
#End Region

#Region " Form Events "

    ' Delegates are used to create the required events.
    Public Delegate Sub TypeSearchChangedEventHandler(ByVal strTypeSearch As String)
    Public Delegate Sub FilterChangedEventHandler(ByVal strFilter As String)
    ''' <summary>
    ''' ButtonClick carries an eCommands member as a plain Integer, and every button, key and Enter
    ''' action in this control goes through this one event.
    ''' </summary>
    Public Delegate Sub ButtonClickEventHandler(ByVal intCommand As Integer)
    Public Delegate Sub MaxRecordsChangedEventHandler(ByVal intMaxRecords As Integer)
    Public Delegate Sub SortOrderChangedEventHandler(ByVal strSortOrder As String)

    ' The events are declared just as you would in VB6. You can use the WithEvents in the calling program as well.
    Public Event TypeSearchChanged As TypeSearchChangedEventHandler
    Public Event FilterChanged As FilterChangedEventHandler
    ''' <summary>
    ''' RaiseEvent runs the host's handlers synchronously inside this control's Try blocks, so an
    ''' exception thrown by a handler is caught here and shown in frmDisplayError instead of
    ''' reaching the host.
    ''' </summary>
    Public Event ButtonClick As ButtonClickEventHandler
    Public Event MaxRecordsChanged As MaxRecordsChangedEventHandler
    Public Event SortOrderChanged As SortOrderChangedEventHandler
#End Region

#Region " Toolbar Buttons "
    ' Use the Toolbar's properties to enable the button appropriate tags, bitmaps and positions those bitmaps.

    ' The enable properties determine almost everything that happens to the toolbar.
    Public Property NewButtonEnabled() As Boolean
        Get
            NewButtonEnabled = bNewButtonEnabled
        End Get
        Set(Value As Boolean)
            ' New has no record-count guard, so it can be enabled on an empty list, which the
            ' browse routines rely on to allow adding the first record.
            bNewButtonEnabled = Value
            tbMain.Buttons(0).Enabled = Value
            ' Sets the image for enabled and disabled buttons based on their initial positions
            If Value = True Then
                ' Each main toolbar button uses a pair of images, the even index when enabled and
                ' the next odd one when disabled: New 0/1, Edit 2/3, Save 4/5, Undo 6/7, Delete
                ' 8/9, Browse 10/11, Print 14/15, Preview 16/17 and Special 18/19.
                tbMain.Buttons(0).ImageIndex = 0
            Else
                tbMain.Buttons(0).ImageIndex = 1
            End If
        End Set
    End Property

    Public Property EditButtonEnabled() As Boolean
        Get
            EditButtonEnabled = bEditButtonEnabled
        End Get
        Set(Value As Boolean)
            ' Edit is forced off when RecordCount is zero or negative, whatever the caller asks,
            ' so RecordCount must be set first; for example RecordCount 0 with Value True stores
            ' False and shows image 3.
            If RecordCount <= 0 Then Value = False
            bEditButtonEnabled = Value
            tbMain.Buttons(1).Enabled = Value
            If Value = True Then
                tbMain.Buttons(1).ImageIndex = 2
            Else
                tbMain.Buttons(1).ImageIndex = 3
            End If
        End Set
    End Property

    Public Property SaveButtonEnabled() As Boolean
        Get
            SaveButtonEnabled = bSaveButtonEnabled
        End Get
        Set(Value As Boolean)
            bSaveButtonEnabled = Value
            ' Save sits at index 3, not 2; the main toolbar indices written by these setters skip
            ' 2, 5, 7 and 9, which no setter here touches.
            tbMain.Buttons(3).Enabled = Value
            If Value = True Then
                tbMain.Buttons(3).ImageIndex = 4
            Else
                tbMain.Buttons(3).ImageIndex = 5
            End If
        End Set
    End Property

    Public Property UndoButtonEnabled() As Boolean
        Get
            UndoButtonEnabled = bUndoButtonEnabled
        End Get
        Set(Value As Boolean)
            bUndoButtonEnabled = Value
            tbMain.Buttons(4).Enabled = Value
            If Value = True Then
                tbMain.Buttons(4).ImageIndex = 6
            Else
                tbMain.Buttons(4).ImageIndex = 7
            End If
        End Set
    End Property

    Public Property DeleteButtonEnabled() As Boolean
        Get
            DeleteButtonEnabled = bDeleteButtonEnabled
        End Get
        Set(Value As Boolean)
            ' Two guards apply in turn: with no delete button, or with no records, Delete is
            ' forced off, so enabling it needs both HasDeleteButton True and a positive
            ' RecordCount.
            If bHasDeleteButton = False Then Value = False
            If RecordCount <= 0 Then Value = False
            bDeleteButtonEnabled = Value
            tbMain.Buttons(6).Enabled = Value
            If Value = True Then
                tbMain.Buttons(6).ImageIndex = 8
            Else
                tbMain.Buttons(6).ImageIndex = 9
            End If
        End Set
    End Property

    Public Property BrowseButtonEnabled() As Boolean
        Get
            BrowseButtonEnabled = bBrowseButtonEnabled
        End Get
        Set(Value As Boolean)
            ' Browse follows the same record-count guard as Edit, so routines that set it True
            ' unconditionally still leave it off on an empty list.
            If RecordCount <= 0 Then Value = False
            bBrowseButtonEnabled = Value
            tbMain.Buttons(8).Enabled = Value
            If Value = True Then
                tbMain.Buttons(8).ImageIndex = 10
            Else
                tbMain.Buttons(8).ImageIndex = 11
            End If
        End Set
    End Property

    Public Property PrintButtonEnabled() As Boolean
        Get
            PrintButtonEnabled = bPrintButtonEnabled
        End Get
        Set(Value As Boolean)
            ' Print and Preview have no record-count guard, so the report, read-only and edit-only
            ' routines can switch them on even when nothing is loaded.
            bPrintButtonEnabled = Value
            tbMain.Buttons(10).Enabled = Value
            If Value = True Then
                tbMain.Buttons(10).ImageIndex = 14
            Else
                tbMain.Buttons(10).ImageIndex = 15
            End If
        End Set
    End Property

    Public Property PreviewButtonEnabled() As Boolean
        Get
            PreviewButtonEnabled = bPreviewButtonEnabled
        End Get
        Set(Value As Boolean)
            bPreviewButtonEnabled = Value
            tbMain.Buttons(11).Enabled = Value
            If Value = True Then
                tbMain.Buttons(11).ImageIndex = 16
            Else
                tbMain.Buttons(11).ImageIndex = 17
            End If
        End Set
    End Property

    Public Property SpecialButtonEnabled() As Boolean
        Get
            SpecialButtonEnabled = bSpecialButtonEnabled
        End Get
        Set(Value As Boolean)
            ' Three guards each force the value off: no special button, a RecordCount of exactly
            ' zero, or the stored FormMode being EditMode or AddMode.
            If bHasSpecialButton = False Then Value = False
            If RecordCount = 0 Then Value = False
            Select Case FormMode
                Case eFormMode.EditMode, eFormMode.AddMode
                    Value = False
            End Select
            ' Buttons 12 and 13 are made visible on every call, even when disabling; only button
            ' 13 is enabled and given image 18 or 19.
            tbMain.Buttons(12).Visible = True : tbMain.Buttons(13).Visible = True
            bSpecialButtonEnabled = Value
            If Value = True And intRecordCount > 0 Then
                tbMain.Buttons(13).Enabled = True : tbMain.Buttons(13).ImageIndex = 18
            Else
                tbMain.Buttons(13).Enabled = False : tbMain.Buttons(13).ImageIndex = 19
            End If
        End Set
    End Property

    Public Property FirstButtonEnabled() As Boolean
        Get
            FirstButtonEnabled = bFirstButtonEnabled
        End Get
        Set(Value As Boolean)
            ' Movement buttons live on tbMove at indices 0 to 3 (first, previous, next, last),
            ' with image pairs 20/21, 22/23, 24/25 and 26/27, and each is forced off when there
            ' are no records.
            If RecordCount <= 0 Then Value = False
            bFirstButtonEnabled = Value
            tbMove.Buttons(0).Enabled = Value
            If Value = True Then
                tbMove.Buttons(0).ImageIndex = 20
            Else
                tbMove.Buttons(0).ImageIndex = 21
            End If
        End Set
    End Property

    Public Property PreviousButtonEnabled() As Boolean
        Get
            PreviousButtonEnabled = bPreviousButtonEnabled
        End Get
        Set(Value As Boolean)
            If RecordCount <= 0 Then Value = False
            bPreviousButtonEnabled = Value
            tbMove.Buttons(1).Enabled = Value
            If Value = True And intRecordCount > 0 Then
                tbMove.Buttons(1).ImageIndex = 22
            Else
                tbMove.Buttons(1).ImageIndex = 23
            End If
        End Set
    End Property

    Public Property NextButtonEnabled() As Boolean
        Get
            NextButtonEnabled = bNextButtonEnabled
        End Get
        Set(Value As Boolean)
            If RecordCount <= 0 Then Value = False
            bNextButtonEnabled = Value
            tbMove.Buttons(2).Enabled = Value
            If Value = True And intRecordCount > 0 Then
                tbMove.Buttons(2).ImageIndex = 24
            Else
                tbMove.Buttons(2).ImageIndex = 25
            End If
        End Set
    End Property

    Public Property LastButtonEnabled() As Boolean
        Get
            LastButtonEnabled = bLastButtonEnabled
        End Get
        Set(Value As Boolean)
            If RecordCount <= 0 Then Value = False
            bLastButtonEnabled = Value
            tbMove.Buttons(3).Enabled = Value
            If Value = True And intRecordCount > 0 Then
                tbMove.Buttons(3).ImageIndex = 26
            Else
                tbMove.Buttons(3).ImageIndex = 27
            End If
        End Set
    End Property

    Public Property CriteriaEnabled() As Boolean
        Get
            CriteriaEnabled = bCriteriaEnabled
        End Get
        Set(Value As Boolean)
            bCriteriaEnabled = Value
            ' Disabling the box also turns FocusCriteria into a no-op, since that method only
            ' focuses an enabled box.
            txtCriteria.Enabled = Value
        End Set
    End Property

    Public Property MaxRecordsEnabled() As Boolean
        Get
            MaxRecordsEnabled = bMaxRecordsEnabled
        End Get
        Set(Value As Boolean)
            bMaxRecordsEnabled = Value
            txtMaxRecords.Enabled = Value
        End Set
    End Property

    Public Property SortOrderEnabled() As Boolean
        Get
            SortOrderEnabled = bSortOrderEnabled
        End Get
        Set(Value As Boolean)
            bSortOrderEnabled = Value
            cmbSortOrder.Enabled = Value
        End Set
    End Property

    Public Property FilterEnabled() As Boolean
        Get
            FilterEnabled = bFilterEnabled
        End Get
        Set(Value As Boolean)
            bFilterEnabled = Value
            cmbFilter.Enabled = Value
        End Set
    End Property

    Public Property TypeSearchEnabled() As Boolean
        Get
            TypeSearchEnabled = bTypeSearchEnabled
        End Get
        Set(Value As Boolean)
            bTypeSearchEnabled = Value
            cmbTypeSearch.Enabled = Value
        End Set
    End Property

    Public Property LoadSQLEnabled() As Boolean
        Get
            LoadSQLEnabled = bLoadSQLEnabled
        End Get
        Set(Value As Boolean)
            bLoadSQLEnabled = Value
            ' btnLoadSQL raises cmdLoadSQL, the same command that Enter produces in the criteria
            ' box.
            btnLoadSQL.Enabled = Value
        End Set
    End Property

    Public Property HasSpecialButton() As Boolean
        Get
            HasSpecialButton = bHasSpecialButton
        End Get
        Set(Value As Boolean)
            ' The field is stored before SpecialButtonEnabled is called because that setter reads
            ' bHasSpecialButton; storing it afterwards would leave the button off on the first
            ' call.
            bHasSpecialButton = Value
            If Value = True Then
                ' Always check the record count BEFORE programming the button
                If RecordCount > 0 Then
                    ' The setter still applies its FormMode guard, so turning this on while the
                    ' form is in edit or add mode leaves the button disabled.
                    Me.SpecialButtonEnabled = True
                Else
                    Me.SpecialButtonEnabled = False
                End If
            Else
                Me.SpecialButtonEnabled = False
            End If
        End Set
    End Property

    Public Property HasDeleteButton() As Boolean
        Get
            HasDeleteButton = bHasDeleteButton
        End Get
        Set(Value As Boolean)
            ' Stored before DeleteButtonEnabled runs, because that setter forces the value off
            ' while bHasDeleteButton is False.
            bHasDeleteButton = Value
            If Value = True Then
                ' Check RecordCount BEFORE programming the button
                If RecordCount > 0 Then
                    ' DeleteButtonEnabled does not check FormMode, so setting HasDeleteButton True
                    ' with records present enables Delete in any mode; set this before FormMode so
                    ' the mode routine has the last word.
                    Me.DeleteButtonEnabled = True
                Else
                    Me.DeleteButtonEnabled = False
                End If
            Else
                Me.DeleteButtonEnabled = False
            End If
        End Set
    End Property

    Public Property HasMultiCompany() As Boolean
        Get
            HasMultiCompany = bHasMultiCompany
        End Get
        Set(Value As Boolean)
            bHasMultiCompany = Value
        End Set
    End Property
#End Region

#Region " Main Toolbar Event "
    ''' <summary>
    ''' Maps the clicked button's Tag string to an eCommands value; a button whose Tag matches no
    ''' case raises nothing but still returns focus to txtCriteria.
    ''' </summary>
    Private Sub tbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMain.ButtonClick
        Try
            ' Tag is an Object, so each Case is a late-bound comparison with the string literal
            ' rather than a typed string match.
            Dim strKey As Object = e.Button.Tag
            Select Case strKey
                Case "cmdNew" '               0
                    RaiseEvent ButtonClick(eCommands.cmdNew)
                Case "cmdEdit" '              1
                    RaiseEvent ButtonClick(eCommands.cmdEdit)
                Case "cmdSave" '              2
                    RaiseEvent ButtonClick(eCommands.cmdSave)
                Case "cmdUndo" '              3
                    RaiseEvent ButtonClick(eCommands.cmdUndo)
                Case "cmdDelete" '            4
                    RaiseEvent ButtonClick(eCommands.cmdDelete)
                Case "cmdBrowse" '            5
                    RaiseEvent ButtonClick(eCommands.cmdBrowse)
                Case "cmdPrint" '             6
                    RaiseEvent ButtonClick(eCommands.cmdPrint)
                Case "cmdPreview" '           7
                    RaiseEvent ButtonClick(eCommands.cmdPreview)
                Case "cmdSpecial" '           8
                    RaiseEvent ButtonClick(eCommands.cmdSpecial)
            End Select
            ' Focus returns to txtCriteria after every click so its KeyDown and KeyPress shortcuts
            ' work immediately without the user clicking back into the box.
            txtCriteria.Focus()

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Same Tag-to-command dispatch for the four movement buttons; this control only raises the
    ''' command and does not change any record position itself.
    ''' </summary>
    Private Sub tbMove_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMove.ButtonClick
        Try
            Dim strKey As Object = e.Button.Tag
            Select Case strKey
                Case "cmdFirst"
                    RaiseEvent ButtonClick(eCommands.cmdFirst)

                Case "cmdPrevious"
                    RaiseEvent ButtonClick(eCommands.cmdPrevious)

                Case "cmdNext"
                    RaiseEvent ButtonClick(eCommands.cmdNext)

                Case "cmdLast"
                    RaiseEvent ButtonClick(eCommands.cmdLast)
            End Select
            txtCriteria.Focus()

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub

#End Region

#Region " Load SQL "

    ''' <summary>
    ''' Raises cmdLoadSQL without touching txtCriteria, unlike Enter in the criteria box, which
    ''' resets the text after the event.
    ''' </summary>
    Private Sub btnLoadSQL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadSQL.Click
        Try
            RaiseEvent ButtonClick(eCommands.cmdLoadSQL)
            txtCriteria.Focus()

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub
#End Region

#Region " Criteria Event "
    ''' <summary>
    ''' Changing the criteria type resets the box to a value its key filter accepts: empty for
    ''' strings, "0" for numbers, and today's short date for any other value, including
    ''' DateCriteria.
    ''' </summary>
    Property TypeCriteria() As Integer
        Get
            TypeCriteria = intTypeCriteria
        End Get
        Set(ByVal Value As Integer)
            Select Case Value
                Case eTypeCriteria.StringCriteria
                    txtCriteria.Text = Space(0)
                Case eTypeCriteria.NumericCriteria
                    txtCriteria.Text = "0"
                Case Else
                    txtCriteria.Text = Today.ToShortDateString
            End Select
            intTypeCriteria = Value
            ' FocusCriteria focuses only an enabled box, so assigning this while CriteriaEnabled
            ' is False just changes the text.
            FocusCriteria()
        End Set
    End Property

    Private Sub txtCriteria_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCriteria.Enter
        ' Selecting all on entry lets the first keystroke replace a preset "0", date or earlier
        ' search text.
        txtCriteria.SelectAll()
    End Sub

    ''' <summary>
    ''' Filters keystrokes by TypeCriteria and turns Enter into cmdLoadSQL; the host must read
    ''' Criteria inside its ButtonClick handler, because every Enter branch resets the text right
    ''' after RaiseEvent returns.
    ''' </summary>
    Private Sub txtCriteria_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCriteria.KeyPress
        Dim bValidDate As Boolean
        Try
            ErrorProvider1.SetError(Me, Nothing)
            Select Case TypeCriteria
                Case eTypeCriteria.NumericCriteria
                    Select Case e.KeyChar
                        ' Enter is marked handled so it is not typed into the box, and after the
                        ' load the box goes back to "0", the numeric starting value.
                        Case ChrW(Keys.Enter)
                            RaiseEvent ButtonClick(eCommands.cmdLoadSQL)
                            txtCriteria.Text = "0"
                            txtCriteria.SelectAll()
                            e.Handled = True
                        Case Else
                            ' Any other key goes through the numeric filter, and Handled is set to
                            ' the inverse of its result, so a rejected key never reaches the box.
                            bValidDate = ValidNumericKeyPressed(Me.txtCriteria.Name, e)
                            If bValidDate = True Then
                                e.Handled = False
                            Else
                                e.Handled = True
                            End If
                    End Select

                Case eTypeCriteria.DateCriteria
                    Select Case e.KeyChar
                        Case ChrW(Keys.Enter)
                            ' When the box holds no text, it is filled with the fixed date literal
                            ' below before the event, so the host's handler always finds a date in
                            ' Criteria.
                            If txtCriteria.Text = Space(0) Then
                                txtCriteria.Text = "01/01/1950"
                            Else
                                ' Text that is not a date puts an error on txtCriteria and leaves
                                ' without raising the event or marking Enter handled, so the typed
                                ' text stays for correction.
                                If IsDate(txtCriteria.Text) = False Then
                                    ErrorProvider1.SetError(txtCriteria, "You must enter a valid date!")
                                    Exit Sub
                                Else
                                    ErrorProvider1.SetError(Me, Nothing)
                                End If
                            End If

                            RaiseEvent ButtonClick(eCommands.cmdLoadSQL)
                            ' Reset to empty here, not to today's date as the TypeCriteria setter
                            ' does, so after the first load the date box starts blank and the next
                            ' Enter on it uses the fixed default.
                            txtCriteria.Text = Space(0)
                            txtCriteria.SelectAll()
                            ErrorProvider1.SetError(Me, Nothing)
                            e.Handled = True
                        Case Else
                            ' Other keys go through the date character filter, again with Handled
                            ' set to the inverse of the result.
                            bValidDate = ValidDateCharacterPressed(Me.txtCriteria.Name, e)
                            If bValidDate = True Then
                                e.Handled = False
                            Else
                                e.Handled = True
                            End If
                    End Select
                ' String criteria accept every key unchanged; only Enter is intercepted, raising
                ' the load and clearing the box.
                Case Else
                    Select Case e.KeyChar

                        Case ChrW(Keys.Enter)
                            RaiseEvent ButtonClick(eCommands.cmdLoadSQL)
                            txtCriteria.Text = Space(0)
                            txtCriteria.SelectAll()
                            e.Handled = True
                    End Select
            End Select
            txtCriteria.Focus()

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Maps Down, Up, PageDown and PageUp to next, previous, last and first, so the user can move
    ''' through records from the criteria box; each branch marks the key handled and reselects the
    ''' text.
    ''' </summary>
    Private Sub txtCriteria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCriteria.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Down
                    RaiseEvent ButtonClick(eCommands.cmdNext)
                    e.Handled = True
                    txtCriteria.SelectAll()

                Case Keys.Up '38
                    RaiseEvent ButtonClick(eCommands.cmdPrevious)
                    e.Handled = True
                    txtCriteria.SelectAll()

                Case Keys.PageDown
                    RaiseEvent ButtonClick(eCommands.cmdLast)
                    e.Handled = True
                    txtCriteria.SelectAll()

                Case Keys.PageUp
                    RaiseEvent ButtonClick(eCommands.cmdFirst)
                    e.Handled = True
                    txtCriteria.SelectAll()
            End Select

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed, upper-cased box text, for example "  abc " becomes "ABC"; numeric and
    ''' date text pass through with only the trimming having any effect.
    ''' </summary>
    Public ReadOnly Property Criteria() As String
        Get
            Criteria = UCase(Trim(txtCriteria.Text))
        End Get
    End Property
#End Region

#Region " Filter Event "
    ''' <summary>
    ''' Reads and writes the combo's text rather than its selected item, so a value that is not in
    ''' the list can be set or returned.
    ''' </summary>
    Public Property Filter() As String
        Get
            Filter = cmbFilter.Text
        End Get
        Set(ByVal Value As String)
            cmbFilter.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the whole list with the entries of Value in the order given, since Sorted is turned
    ''' off; an empty ArrayList leaves the combo with no items.
    ''' </summary>
    Public Sub AddFilter(ByVal Value As ArrayList)
        Dim strValue As String = Space(0)
        cmbFilter.Sorted = False 'ALWAYS set BEFORE clearing the list.*****************
        cmbFilter.Items.Clear()
        For Each strValue In Value
            cmbFilter.Items.Add(strValue)
        Next
    End Sub

    ''' <summary>
    ''' Passes the combo's text, not its index, to FilterChanged, then returns focus to the criteria
    ''' box.
    ''' </summary>
    Private Sub cmbFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedIndexChanged
        Try
            RaiseEvent FilterChanged(cmbFilter.Text)
            txtCriteria.Focus()

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub
#End Region

#Region " Toolbar Enable and Disable Logic "
    Public Property FormMode() As Integer
        Get
            FormMode = intFormMode
        End Get
        Set(ByVal Value As Integer)
            ' Stored before dispatch because SpecialButtonEnabled's setter reads FormMode while
            ' the routines below run.
            intFormMode = Value
            ' FormName picks the routine first; the named sets receive the mode, while the
            ' read-only set ignores it, so FormName "Unit Parts Table" with EditMode still runs
            ' SetReadOnlyMode.
            Select Case FormName
                Case "System Control Table"
                    SetSystemControlMode(Value)

                    ' Only Master Detail Forms 
                Case "Repair Order Table", "Adjustment Entry Table", "Purchase Order", "Return Inventory Table", "Supplies Table", "Transfer Inventory Table", "Quick Receive Inventory", "Receive PO Table", "Invoice PO Table"
                    SetLevelFormMode(Value)

                    ' Child Table forms have functionality in between report only and standard form ability.
                    ' Essentially edit only Forms
                    ' Changes here should be made both in frmToolbar and frmToolbarSingle.
                Case "Posted Fluid Ticket Table"
                    SetEditOnlyForms(Value)
                Case "Tracker History Table"
                    SetEditOnlyForms(Value)
                Case "Tracker Master Table"
                    SetEditOnlyForms(Value)
                    ' Read Only File Set
                Case "Inventory Transaction Table", "Unit Meter Table", "Unit Parts Table"
                    SetReadOnlyMode()
                ' Any other form name uses the generic routines; a mode value outside the four
                ' listed cases changes no button.
                Case Else
                    Select Case intFormMode
                        Case eFormMode.BrowseMode
                            SetModeBrowse()
                        Case eFormMode.EditMode, eFormMode.AddMode
                            SetModeAddEdit()
                        Case eFormMode.ReportMode
                            SetModeReport()
                        Case eFormMode.DisabledMode
                            SetModeDisabled()
                    End Select
            End Select
        End Set
    End Property

    ''' <summary>
    ''' In browse mode Edit, Print and Preview are the only enabled controls, and Edit still drops
    ''' to off when RecordCount is zero; a read-only form gets only Print and Preview, and any mode
    ''' other than browse or edit leaves the buttons as they were.
    ''' </summary>
    Private Sub SetSystemControlMode(ByVal intMode As Integer)
        If bReadOnlyForm = False Then
            Select Case intMode
                Case eFormMode.BrowseMode
                    ' Browse Mode
                    NewButtonEnabled = False : EditButtonEnabled = True
                    SaveButtonEnabled = False : UndoButtonEnabled = False
                    DeleteButtonEnabled = False : BrowseButtonEnabled = False
                    PrintButtonEnabled = True : PreviewButtonEnabled = True
                    SpecialButtonEnabled = False : FirstButtonEnabled = False
                    PreviousButtonEnabled = False : NextButtonEnabled = False
                    LastButtonEnabled = False : SortOrderEnabled = False
                    FilterEnabled = False : TypeSearchEnabled = False
                    CriteriaEnabled = False : MaxRecordsEnabled = False
                    LoadSQLEnabled = False
                Case eFormMode.EditMode
                    ' Edit Mode
                    NewButtonEnabled = False : EditButtonEnabled = False
                    SaveButtonEnabled = True : UndoButtonEnabled = True
                    DeleteButtonEnabled = False : BrowseButtonEnabled = False
                    PrintButtonEnabled = False : PreviewButtonEnabled = False
                    SpecialButtonEnabled = False : FirstButtonEnabled = False
                    PreviousButtonEnabled = False : NextButtonEnabled = False
                    LastButtonEnabled = False : SortOrderEnabled = False
                    FilterEnabled = False : TypeSearchEnabled = False
                    CriteriaEnabled = False : MaxRecordsEnabled = False
                    LoadSQLEnabled = False
            End Select
        Else
            ' Read only mode.  System Control table.
            NewButtonEnabled = False : EditButtonEnabled = False
            SaveButtonEnabled = False : UndoButtonEnabled = False
            DeleteButtonEnabled = False : BrowseButtonEnabled = False
            PrintButtonEnabled = True : PreviewButtonEnabled = True
            SpecialButtonEnabled = False : FirstButtonEnabled = False
            PreviousButtonEnabled = False : NextButtonEnabled = False
            LastButtonEnabled = False : SortOrderEnabled = False
            FilterEnabled = False : TypeSearchEnabled = False
            CriteriaEnabled = False : MaxRecordsEnabled = False
            LoadSQLEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Two layouts: a master-level form gets full browsing, editing and search controls, while a
    ''' detail-level form gets only New, Edit, Save, Undo and Delete and has every browse, print,
    ''' movement and search control turned off at the end.
    ''' </summary>
    Private Sub SetLevelFormMode(ByVal intMode As Integer)
        If bDetailLevel = False Then
            ' Program as a Master Level Form.
            Select Case intMode
                Case eFormMode.BrowseMode
                    ' Browse Mode
                    If bReadOnlyForm = False Then
                        NewButtonEnabled = True
                    Else
                        NewButtonEnabled = False
                    End If

                    ' In master browse, Edit and Delete are off when there are no records, the
                    ' record is posted, or the form is read-only; for example RecordCount 4 with
                    ' Posted True gives New on, Edit off and Delete off.
                    If RecordCount = 0 Or bPosted Or bReadOnlyForm Then
                        EditButtonEnabled = False
                    Else
                        EditButtonEnabled = True
                    End If

                    SaveButtonEnabled = False
                    UndoButtonEnabled = False
                    If RecordCount = 0 Or bPosted Or bReadOnlyForm Then

                        DeleteButtonEnabled = False
                    Else
                        If HasDeleteButton = False Then
                            DeleteButtonEnabled = False
                        Else
                            DeleteButtonEnabled = True
                        End If
                    End If

                    ' Browse, Print, Preview and the four movement buttons all follow whether any
                    ' records are loaded.
                    If RecordCount > 0 Then
                        BrowseButtonEnabled = True
                        PrintButtonEnabled = True
                        PreviewButtonEnabled = True
                        FirstButtonEnabled = True
                        PreviousButtonEnabled = True
                        NextButtonEnabled = True
                        LastButtonEnabled = True
                    Else
                        BrowseButtonEnabled = False
                        PrintButtonEnabled = False
                        PreviewButtonEnabled = False
                        FirstButtonEnabled = False
                        PreviousButtonEnabled = False
                        NextButtonEnabled = False
                        LastButtonEnabled = False
                    End If

                    ' A posted master record keeps the special button only when the form name is
                    ' "Repair Order Table"; on every other form posting turns it off, and a
                    ' read-only form never has it.
                    If HasSpecialButton Then
                        If bReadOnlyForm = True Then
                            SpecialButtonEnabled = False
                        Else
                            If bPosted = False Then
                                ' HasSpecialButton is True inside this branch, so this enables the
                                ' button, subject to the setter's own record-count and mode
                                ' guards.
                                SpecialButtonEnabled = HasSpecialButton
                            Else
                                If strFormName = "Repair Order Table" Then
                                    SpecialButtonEnabled = True
                                Else
                                    SpecialButtonEnabled = False
                                End If
                            End If
                        End If
                    Else
                        SpecialButtonEnabled = False
                    End If

                    ' The search, criteria and load controls stay on in master browse even with no
                    ' records, so a new set can still be loaded.
                    SortOrderEnabled = True
                    FilterEnabled = True
                    TypeSearchEnabled = True
                    CriteriaEnabled = True
                    MaxRecordsEnabled = True
                    LoadSQLEnabled = True
                Case eFormMode.EditMode, eFormMode.AddMode
                    ' Edit and Add Mode
                    NewButtonEnabled = False : EditButtonEnabled = False
                    SaveButtonEnabled = True : UndoButtonEnabled = True
                    DeleteButtonEnabled = False : BrowseButtonEnabled = False
                    PrintButtonEnabled = False : PreviewButtonEnabled = False
                    SpecialButtonEnabled = False : FirstButtonEnabled = False
                    PreviousButtonEnabled = False : NextButtonEnabled = False
                    LastButtonEnabled = False : SortOrderEnabled = False
                    FilterEnabled = False : TypeSearchEnabled = False
                    CriteriaEnabled = False : MaxRecordsEnabled = False
                    LoadSQLEnabled = False
            End Select
            ' Master forms stop here, skipping the detail-level block and its final disabling
            ' lines.
            Exit Sub
        End If

        Select Case intMode
            Case eFormMode.BrowseMode
                If RecordCount > 0 Then
                    If bReadOnlyForm = False And bPosted = False Then
                        NewButtonEnabled = True
                        EditButtonEnabled = True
                        If HasDeleteButton = True Then
                            DeleteButtonEnabled = True
                        Else
                            DeleteButtonEnabled = False
                        End If
                    Else
                        NewButtonEnabled = False
                        EditButtonEnabled = True
                        DeleteButtonEnabled = False
                    End If
                Else
                    If bReadOnlyForm = False And bPosted = False Then
                        NewButtonEnabled = True
                    Else
                        NewButtonEnabled = False
                    End If
                    EditButtonEnabled = False : DeleteButtonEnabled = False
                End If

                SaveButtonEnabled = False : UndoButtonEnabled = False
                SpecialButtonEnabled = False

            Case eFormMode.EditMode, eFormMode.AddMode
                ' In detail edit or add, New and Save depend on the form being editable and
                ' unposted, while Undo is always offered.
                If bReadOnlyForm = False And bPosted = False Then
                    NewButtonEnabled = True : SaveButtonEnabled = True
                Else
                    NewButtonEnabled = False : SaveButtonEnabled = False
                End If
                EditButtonEnabled = False : UndoButtonEnabled = True
                DeleteButtonEnabled = False : SpecialButtonEnabled = False
        End Select

        ' These lines run for every detail-level mode, including modes not listed above, so a
        ' detail-level form never shows browse, print, movement or search controls.
        BrowseButtonEnabled = False : PrintButtonEnabled = False
        PreviewButtonEnabled = False : FirstButtonEnabled = False
        PreviousButtonEnabled = False : NextButtonEnabled = False
        LastButtonEnabled = False : SortOrderEnabled = False
        FilterEnabled = False : TypeSearchEnabled = False
        CriteriaEnabled = False : MaxRecordsEnabled = False
        LoadSQLEnabled = False
    End Sub

    ''' <summary>
    ''' Modes other than browse and edit, including AddMode, leave the buttons unchanged in this
    ''' routine.
    ''' </summary>
    Private Sub SetEditOnlyForms(ByVal intMode As Integer)
        ' Editing and movement ability but no deleting.  Very
        ' restrictive editing. Permissions set by SQL.
        ' Tracker Master Table - Edit/Save 
        ' Tracker History Table - Edit/Save
        ' Posted Fluid Ticket Table - Edit/Save
        If intMode = eFormMode.BrowseMode Then
            ' Browse Mode
            NewButtonEnabled = False : SaveButtonEnabled = False
            UndoButtonEnabled = False
            If RecordCount > 0 Then
                If bReadOnlyForm = False Then
                    EditButtonEnabled = True
                Else
                    EditButtonEnabled = False
                End If
                DeleteButtonEnabled = False : BrowseButtonEnabled = True
                ' Special depends on HasSpecialButton and the read-only flag here, not on Posted
                ' as in the master-level routine.
                If HasSpecialButton And bReadOnlyForm = False Then
                    SpecialButtonEnabled = True
                Else
                    SpecialButtonEnabled = False
                End If
                FirstButtonEnabled = True : PreviousButtonEnabled = True
                NextButtonEnabled = True : LastButtonEnabled = True
            Else
                EditButtonEnabled = False : DeleteButtonEnabled = False
                BrowseButtonEnabled = False : SpecialButtonEnabled = False
                FirstButtonEnabled = False : PreviousButtonEnabled = False
                NextButtonEnabled = False : LastButtonEnabled = False
            End If
            ' Print, Preview and all search controls are on in browse even when no records are
            ' loaded.
            PrintButtonEnabled = True : PreviewButtonEnabled = True
            SortOrderEnabled = True : FilterEnabled = True
            TypeSearchEnabled = True : CriteriaEnabled = True
            MaxRecordsEnabled = True : LoadSQLEnabled = True
        ElseIf intMode = eFormMode.EditMode Then
            ' Edit Mode - Saving allowed if not read/only
            ' No add ability.  Edit only table.
            NewButtonEnabled = False
            EditButtonEnabled = False
            If bReadOnlyForm = False Then SaveButtonEnabled = True Else SaveButtonEnabled = False
            UndoButtonEnabled = True
            DeleteButtonEnabled = False : BrowseButtonEnabled = False
            PrintButtonEnabled = False : PreviewButtonEnabled = False
            SpecialButtonEnabled = False : FirstButtonEnabled = False
            PreviousButtonEnabled = False : NextButtonEnabled = False
            LastButtonEnabled = False : SortOrderEnabled = False
            FilterEnabled = False : TypeSearchEnabled = False
            CriteriaEnabled = False : MaxRecordsEnabled = False
            LoadSQLEnabled = False
        End If
    End Sub


    ''' <summary>
    ''' Runs for the read-only set whatever the mode: no editing controls, Print and Preview always
    ''' on, movement only when records exist, and search and loading always available.
    ''' </summary>
    Private Sub SetReadOnlyMode()
        ' Read Only Form Has Restricted Movement / About the SQL Level
        NewButtonEnabled = False : SaveButtonEnabled = False
        UndoButtonEnabled = False : EditButtonEnabled = False
        DeleteButtonEnabled = False : SpecialButtonEnabled = False
        PrintButtonEnabled = True : PreviewButtonEnabled = True
        If RecordCount > 0 Then
            BrowseButtonEnabled = True : FirstButtonEnabled = True
            PreviousButtonEnabled = True : NextButtonEnabled = True
            LastButtonEnabled = True
        Else
            BrowseButtonEnabled = False : FirstButtonEnabled = False
            PreviousButtonEnabled = False : NextButtonEnabled = False
            LastButtonEnabled = False
        End If
        SortOrderEnabled = True : FilterEnabled = True
        TypeSearchEnabled = True : CriteriaEnabled = True
        MaxRecordsEnabled = True : LoadSQLEnabled = True
    End Sub

    ''' <summary>
    ''' During add or edit only New and Save (each when the form is not read-only) and Undo are
    ''' offered; every navigation, print and search control is off.
    ''' </summary>
    Private Sub SetModeAddEdit()
        If bReadOnlyForm = False Then NewButtonEnabled = True Else NewButtonEnabled = False
        EditButtonEnabled = False
        If bReadOnlyForm = False Then SaveButtonEnabled = True Else SaveButtonEnabled = False
        UndoButtonEnabled = True : DeleteButtonEnabled = False
        BrowseButtonEnabled = False : PrintButtonEnabled = False
        PreviewButtonEnabled = False : SpecialButtonEnabled = False
        FirstButtonEnabled = False : PreviousButtonEnabled = False
        NextButtonEnabled = False : LastButtonEnabled = False
        SortOrderEnabled = False : FilterEnabled = False
        TypeSearchEnabled = False : CriteriaEnabled = False
        MaxRecordsEnabled = False : LoadSQLEnabled = False
    End Sub

    ''' <summary>
    ''' Tests intRecordCount directly, and the setters recheck RecordCount anyway; for example with
    ''' RecordCount 0 on an editable form, New, Print, Preview and the search controls end up on,
    ''' while Browse, set True here, is forced off by its setter.
    ''' </summary>
    Private Sub SetModeBrowse()
        If bReadOnlyForm = False Then NewButtonEnabled = True Else NewButtonEnabled = False
        If intRecordCount > 0 And bReadOnlyForm = False Then EditButtonEnabled = True Else EditButtonEnabled = False
        SaveButtonEnabled = False : UndoButtonEnabled = False
        If intRecordCount > 0 Then
            If HasDeleteButton = True And bReadOnlyForm = False Then
                DeleteButtonEnabled = True
            Else
                DeleteButtonEnabled = False
            End If
        Else
            DeleteButtonEnabled = False
        End If
        BrowseButtonEnabled = True : PrintButtonEnabled = True
        PreviewButtonEnabled = True
        ' The setter's own guards still drop Special when HasSpecialButton is False, so this line
        ' alone does not make the button appear enabled.
        If intRecordCount > 0 And bReadOnlyForm = False Then SpecialButtonEnabled = True Else SpecialButtonEnabled = False
        If intRecordCount > 0 Then
            FirstButtonEnabled = True : PreviousButtonEnabled = True
            NextButtonEnabled = True : LastButtonEnabled = True
        Else
            FirstButtonEnabled = False : PreviousButtonEnabled = False
            NextButtonEnabled = False : LastButtonEnabled = False
        End If
        SortOrderEnabled = True : FilterEnabled = True
        TypeSearchEnabled = True : CriteriaEnabled = True
        MaxRecordsEnabled = True : LoadSQLEnabled = True
    End Sub

    ''' <summary>
    ''' Every control goes off through its setter, so the toolbar buttons also switch to their
    ''' disabled images.
    ''' </summary>
    Private Sub SetModeDisabled()
        NewButtonEnabled = False : EditButtonEnabled = False
        SaveButtonEnabled = False : UndoButtonEnabled = False
        DeleteButtonEnabled = False : BrowseButtonEnabled = False
        PrintButtonEnabled = False : PreviewButtonEnabled = False
        SpecialButtonEnabled = False : FirstButtonEnabled = False
        PreviousButtonEnabled = False : NextButtonEnabled = False
        LastButtonEnabled = False : SortOrderEnabled = False
        FilterEnabled = False : TypeSearchEnabled = False
        CriteriaEnabled = False : MaxRecordsEnabled = False
        LoadSQLEnabled = False
    End Sub

    ''' <summary>
    ''' Only Print and Preview remain on, and RecordCount does not matter because neither of their
    ''' setters checks it.
    ''' </summary>
    Private Sub SetModeReport()
        NewButtonEnabled = False : EditButtonEnabled = False
        SaveButtonEnabled = False : UndoButtonEnabled = False
        DeleteButtonEnabled = False : BrowseButtonEnabled = False
        PrintButtonEnabled = True : PreviewButtonEnabled = True
        SpecialButtonEnabled = False : FirstButtonEnabled = False
        PreviousButtonEnabled = False : NextButtonEnabled = False
        LastButtonEnabled = False : SortOrderEnabled = False
        FilterEnabled = False : TypeSearchEnabled = False
        CriteriaEnabled = False : MaxRecordsEnabled = False
        LoadSQLEnabled = False
    End Sub

    Private Sub FWToolbar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsINI As New clsIniFile
        ' When the key property of a new clsIniFile instance equals this fixed code, each of the
        ' three combo boxes shows at most two items at a time when its list drops down.
        If clsINI.FuelPumpKey = "098A2" Then
            cmbFilter.MaxDropDownItems = 2
            cmbSortOrder.MaxDropDownItems = 2
            cmbTypeSearch.MaxDropDownItems = 2
        End If
    End Sub

#End Region

#Region " Position Property and Event "

    Public Property RecordCount() As Integer
        Get
            RecordCount = intRecordCount
        End Get
        Set(ByVal Value As Integer)
            ' Plain storage with no side effects; no button changes until FormMode or an
            ' individual enable property is assigned.
            intRecordCount = Value
        End Set
    End Property

    Public Property PositionLabel() As String
        Get
            PositionLabel = lblRecordCount.Text
        End Get
        Set(ByVal Value As String)
            ' Passes text straight to lblRecordCount; this control does not compute any position
            ' text itself.
            lblRecordCount.Text = Value
        End Set
    End Property

    Public Property MaxRecords() As Integer
        Get
            ' Falls back to 100 when the box text is not numeric, for example "abc" gives 100 and
            ' "250" gives 250; unlike the Leave handler it returns 0 for a box holding "0".
            Dim intMaxRecords As Integer = 100
            If IsNumeric(txtMaxRecords.Text) Then
                intMaxRecords = CInt(txtMaxRecords.Text)
            End If
            MaxRecords = intMaxRecords
        End Get
        Set(ByVal Value As Integer)
            Dim strValue As String
            ' Writing the box does not raise MaxRecordsChanged; only leaving the box does.
            strValue = Value.ToString
            txtMaxRecords.Text = strValue
        End Set
    End Property

    Private Sub txtMaxRecords_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxRecords.KeyPress
        Dim bValid As Boolean
        ' Only digits and the control codes the numeric filter accepts get through; rejected keys
        ' are swallowed by setting Handled True.
        bValid = ValidNumericKeyPressed(Me.txtMaxRecords.Name, e)
        Try
            If bValid Then
                Select Case e.KeyChar
                    ' Enter is consumed rather than typed into the box, and it moves focus
                    ' to txtCriteria. That raises Leave, and so MaxRecordsChanged.
                    Case ChrW(13) ' enter key
                        e.Handled = True
                        txtCriteria.Focus()
                    Case Else
                        e.Handled = False
                End Select
            Else
                e.Handled = True
            End If
        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub

    Private Sub txtMaxRecords_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxRecords.Enter
        txtMaxRecords.SelectAll()
    End Sub

    Private Sub txtMaxRecords_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxRecords.Leave
        ' Starts at 100 so non-numeric text raises the default.
        Dim intMaxRecords As Integer = 100
        Try
            If IsNumeric(txtMaxRecords.Text) Then
                intMaxRecords = CInt(txtMaxRecords.Text)
            End If
            ' Zero is also replaced by 100, so "0" and "abc" both raise 100, while "250" raises
            ' 250; the event fires on every leave, even when the value has not changed.
            If intMaxRecords = 0 Then intMaxRecords = 100
            RaiseEvent MaxRecordsChanged(intMaxRecords)
            txtCriteria.Focus()
            ErrorProvider1.SetError(Me, Nothing)

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub
#End Region

#Region " Sort Order Property and Event "
    Public Property SortOrder() As String
        Get
            SortOrder = cmbSortOrder.Text
        End Get
        Set(ByVal Value As String)
            ' Like Filter, this writes the combo's text, so a value outside the list can be shown.
            cmbSortOrder.Text = Value
        End Set
    End Property

    Public Sub AddSortOrder(ByVal Value As ArrayList)
        Dim strValue As String = Space(0)
        ' Same replacement logic as AddFilter: the given order is kept and an empty ArrayList
        ' leaves no items.
        cmbSortOrder.Sorted = False 'ALWAYS set BEFORE clearing the list.*****************
        cmbSortOrder.Items.Clear()
        For Each strValue In Value
            cmbSortOrder.Items.Add(strValue)
        Next
    End Sub

    Private Sub cmbSortOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSortOrder.SelectedIndexChanged
        Try
            ' Passes the combo's text to SortOrderChanged, then returns focus to the criteria box.
            RaiseEvent SortOrderChanged(cmbSortOrder.Text)
            txtCriteria.Focus()

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub
#End Region

#Region " Type Search "
    Public Property TypeSearch() As String
        Get
            TypeSearch = cmbTypeSearch.Text
        End Get
        Set(ByVal Value As String)
            ' Writes the combo's text directly, as Filter and SortOrder do.
            cmbTypeSearch.Text = Value
        End Set
    End Property

    Public Sub AddTypeSearch(ByVal Value As ArrayList)
        Dim strValue As String = Space(0)
        ' Same replacement logic as AddFilter, applied to the type-search list.
        cmbTypeSearch.Sorted = False 'ALWAYS set BEFORE clearing the list.*****************
        cmbTypeSearch.Items.Clear()
        For Each strValue In Value
            cmbTypeSearch.Items.Add(strValue)
        Next
    End Sub

    Private Sub cmbTypeSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeSearch.SelectedIndexChanged
        Try
            ' Passes the combo's text to TypeSearchChanged, then returns focus to the criteria
            ' box.
            RaiseEvent TypeSearchChanged(cmbTypeSearch.Text)
            txtCriteria.Focus()

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Sub
#End Region

#Region " Miscellaneous Properties  - DetailLevel, Posted, ReadOnlyForm, Focus"
    ' Passes the specific toolbar set from the calling form.
    Public Property DetailLevel() As Boolean
        Get
            DetailLevel = bDetailLevel
        End Get
        Set(ByVal Value As Boolean)
            ' Stored only; SetLevelFormMode reads it on the next FormMode assignment, so set it
            ' before FormMode.
            bDetailLevel = Value
        End Set
    End Property

    Public Property Posted() As Boolean
        Get
            Posted = bPosted
        End Get
        Set(ByVal Value As Boolean)
            ' Stored only; the level-form routine reads it when FormMode is next assigned, so a
            ' change here needs a fresh FormMode assignment to show.
            bPosted = Value
        End Set
    End Property

    Public Property ReadOnlyForm() As Boolean
        Get
            ReadOnlyForm = bReadOnlyForm
        End Get
        Set(ByVal Value As Boolean)
            ' Stored only; most mode routines read it, and it takes effect on the next FormMode
            ' assignment.
            bReadOnlyForm = Value
        End Set
    End Property

    Public Property SpecialButtonToolTip() As String
        Get
            SpecialButtonToolTip = strSpecialButtonToolTip
        End Get
        Set(Value As String)
            ' The text is stored and also pushed to btnSpecial's tooltip at once, so the getter
            ' and the displayed tip always match.
            strSpecialButtonToolTip = Value
            btnSpecial.ToolTipText = Value
        End Set
    End Property

    Public Property FormName() As String
        Get
            FormName = strFormName
        End Get
        Set(ByVal Value As String)
            ' Stored only; FormMode dispatches on this exact text, so assign it before FormMode.
            strFormName = Value
        End Set
    End Property

    ''' <summary>
    ''' Focus is requested only on an enabled box, so callers can use this after any mode change
    ''' without checking CriteriaEnabled themselves.
    ''' </summary>
    Public Sub FocusCriteria()
        If txtCriteria.Enabled = True Then
            txtCriteria.Focus()
        End If
    End Sub
#End Region

#Region " Numeric Validation Functions "

    ''' <summary>
    ''' Returns True for digit characters and for the character codes in the accepted lists, and
    ''' False with a beep and an error icon otherwise; if an exception is caught, the function
    ''' returns its default value, False.
    ''' </summary>
    Private Function ValidNumericKeyPressed(ByVal strName As String, ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        ' "INPUT     : strName" is the name of the control that is calling this function
        '            : e.KeyChar  The ASCII character that is to checked by this function
        '            : Only numbers and control keys allowed

        ' OUTPUT    : The result of the validation
        '                True means that it is valid
        '                False means that an invalid characters was pressed
        '                A beep will sound if the function detects an invalid character
        '                An error Message will be displayed

        ' WHERE CALLED FROM     : currently called from control specific subroutine after a key is pressed

        Dim intAsciiValue As Integer = Asc(e.KeyChar)

        Try

            Select Case e.KeyChar
                ' Keys.D0 to Keys.D9 have the same numeric values as the characters '0' to '9', so
                ' this range covers exactly the ten digits.
                Case ChrW(Keys.D0) To ChrW(Keys.D9)
                    ErrorProvider1.SetError(Me, Nothing)
                    ValidNumericKeyPressed = True
                Case Else
                    Select Case intAsciiValue
                        Case 8, 9, 13, 46
                            ' The Backspace, Tab, Enter, and Delete keys are not trapped here
                            ErrorProvider1.SetError(Me, Nothing)
                            ValidNumericKeyPressed = True
                        Case 22 ' CTRL + V
                            ' This option accounts for the paste function
                            ErrorProvider1.SetError(Me, Nothing)
                            ValidNumericKeyPressed = True
                        Case Else
                            Beep()
                            ' The error icon goes on the calling box, identified by comparing
                            ' strName with txtCriteria's name; any other name is treated as
                            ' txtMaxRecords.
                            If strName = txtCriteria.Name Then
                                ErrorProvider1.SetError(txtCriteria, "You must enter a valid number!")
                            Else
                                ErrorProvider1.SetError(txtMaxRecords, "You must enter a valid number!")
                            End If
                            ValidNumericKeyPressed = False
                    End Select
            End Select
        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Function

    ''' <summary>
    ''' Same shape as the numeric filter but also accepts '-', '.' and '/'; code 22 is not in its
    ''' list, so unlike the numeric filter a Ctrl+V keystroke is rejected here.
    ''' </summary>
    Private Function ValidDateCharacterPressed(ByVal strName As String, ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        ' "INPUT     : strName" is the name of the control that is calling this function
        '            : e.KeyChar  The ASCII character that is to checked by this function
        '            : Only /, -, ., and numbers allowed

        ' OUTPUT    : The result of the validation (numbers and /, - . are allowed for dates)
        '                True means that it is valid
        '                False means that an invalid characters was pressed
        '                A beep will sound if the function detects an invalid character
        '                An error Message will be displayed

        ' WHERE CALLED FROM     : currently called from control specific subroutine after a key is pressed

        Dim intAsciiValue As Integer = Asc(e.KeyChar)

        Try

            Select Case e.KeyChar
                Case ChrW(Keys.D0) To ChrW(Keys.D9)
                    ErrorProvider1.SetError(Me, Nothing)
                    ValidDateCharacterPressed = True
                Case "-"c, "."c, "/"c
                    ErrorProvider1.SetError(Me, Nothing)
                    ValidDateCharacterPressed = True
                Case Else
                    Select Case intAsciiValue
                        Case 8, 9, 13, 46
                            ' The Backspace, Tab, Enter, and Delete keys are not trapped here
                            ErrorProvider1.SetError(Me, Nothing)
                            ValidDateCharacterPressed = True
                        Case Else
                            Beep()
                            ' The error is always placed on txtCriteria, the only box that calls
                            ' this filter.
                            ErrorProvider1.SetError(txtCriteria, "You must enter a valid number!")
                            ValidDateCharacterPressed = False
                    End Select
            End Select

        Catch ex As SqlException
            Dim frmDE As New frmDisplayError
            frmDE.SQLError = ex
            frmDE.ShowDialog()
        Catch ex As Exception
            Dim frmDE As New frmDisplayError
            frmDE.SystemError = ex
            frmDE.ShowDialog()
        End Try
    End Function

#End Region

End Class
