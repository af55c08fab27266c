Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.InteropServices 'for COMException
Imports System.Data.SqlClient
Imports FWControls.FWToolbar
Imports GarroRo.clsTableStandard
Imports FWReportClass.clsStandardReport
Imports GarroRo.clsSecurityPermissionTable


''' <summary>
''' Base form for data entry screens. A derived form sets objTable or overrides GetDefaultTable, and
''' handles SaveRecord, DeleteRecord, EnableFields, GenerateReport and InitializeControls; menu and
''' toolbar state come from FormMode.
''' </summary>
Public Class frmStandard

#Region " Common Properties "
    'NOTE: Whenever you create a form inherited from frmStandard, you should
    'create each of the fields that show your local properties.  Then you
    'should define a public property for each of those fields.

    'MainToolBar is where all of the Toolbar's events are combined into a
    'single event for this class to process.
    Friend WithEvents MainToolBar As FWControls.FWToolbar = New FWControls.FWToolbar

    'objTable is the table class associated with this form.
    Public WithEvents objTable As GarroRo.clsTableStandard

    'intFormMode represents the current status of the form when doing adds/
    'edits.  It controls the enabling of menu options and button enabling.
    'NOTE: If a form is in READ ONLY mode, it is only enabled during the
    'initialization process.  After the add/edit toolkit initializes, this
    'method is only used to control whether the Save/Undo items are enabled.
    Private intFormMode As Integer = eFormMode.BrowseMode
    ''' <summary>
    ''' Cached copy of objTable.RecordCount, refreshed by the FormMode setter and by
    ''' RecordCountChanged; the menu rules read this value.
    ''' </summary>
    Private intRecordCount As Integer = 0
    Private intSystemID As Integer = 0

    'cnLocal is a local database connection object
    Private cnLocal As New SqlConnection

    'clsPermission is a class that handles permissions for this form.
    Private clsPermission As GarroRo.clsSecurityPermissionTable

    'strCompany keeps track of which company this form should be associated
    'with
    Private strCompany As String = Space(0)

    'bReadOnlyForm is a boolean field that lets a form know if the form
    'should be in read-only mode or not.
    Private bReadOnlyForm As Boolean = False

    'bDetailLevel is a boolean field that determines if the form is being
    'shown at its highest level, or if it is being viewed at a detail level
    'in another form.
    Private bDetailLevel As Boolean = False

    'bPosted is a field used whenever a record has been "Posted".  When this
    'occurs, this form should not allow ANY changes to happen.
    Private bPosted As Boolean = False

    'lngSecurityID controls the Permission class and is tied to the Security
    'form.
    Private lngSecurityID As Integer = 0

    'strSecurityItem is part of the Permission class that allows user rights
    'to be tied to specific functions within this database system.
    Private strSecurityItem As String = Space(0)

    'strUserName is set when SetFields is called and the form is initialized
    Private strUserName As String = Space(0)

    'strTableName is set when SetFields is called and the form is initialized
    Private strTableName As String = Space(0)

    Private bHasInventory As Boolean = False
    Private bHasTracker As Boolean = False
    Private bHasMultiCompany As Boolean = False
    Private bHasSpecialButton As Boolean = False
    ''' <summary>
    ''' Defaults to True, so Delete is offered unless a derived form turns it off.
    ''' </summary>
    Private bHasDeleteButton As Boolean = True

    Private bBasicSystem As Boolean = False 'set to true to use the same forms
    'for various applications.

#Region " Toolbar Events "
    'NewCommand (sets the form to ADD mode)
    Protected Overridable Sub NewCommand()
        Try
            Cursor = Cursors.WaitCursor

            'If it is already in Add or Edit mode, then the form does some
            'processing, because this is a natural point to save the record.  
            'NOTE: If we are in Add Mode, then don't refetch the data, because
            'we are probably clearing the form in order to add the next record
            '
            'However, if we are in EDIT Mode, then we should refetch the
            'record, as changes may have occurred between the time Edit was 
            'was cliced and now.
            If FormMode = eFormMode.AddMode Or _
                FormMode = eFormMode.EditMode Then

                'Give the form focus so we can validate it.
                Focus()
                ' Validate moves focus-based validation through the form; on failure the Return
                ' still runs Finally, so the cursor is reset and the record stays in add or edit
                ' mode.
                If Not Validate() Then
                    Return
                End If
                'Save the current record.
                RaiseEvent SaveRecord()
            End If

            'Create a new record (this just initializes the record into the
            'buffer area of clsTable and doesn't actually access the DB)
            objTable.NewRecord()

            'Raise an event so the form can clear all datagrids.
            RaiseEvent ClearGrids()

            'Set the form mode to "Add" mode
            FormMode = eFormMode.AddMode

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    'EditCommand (sets the form to EDIT mode)
    Protected Overridable Sub EditCommand()
        Try
            Cursor = Cursors.WaitCursor

            'Change the current record (see Comments in clsTable for this method)
            objTable.EditRecord()

            'Set the form mode to EDIT mode
            FormMode = eFormMode.EditMode
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    'SaveCommand (this event should work for both ADD and EDIT modes)
    Protected Overridable Sub SaveCommand()
        Try
            Cursor = Cursors.WaitCursor

            'Validate the data on the form before attempting to save.
            'If anything fails, then the focus goes to the first error and
            'the routine exits immediately without saving the record.
            Focus()
            If Not Validate() Then
                Return
            End If

            ' This method never changes FormMode itself, so any return to browse mode after a save
            ' has to come from a SaveRecord handler.
            RaiseEvent SaveRecord()

            'Now, if this form is a MasterDetail form and is in detail mode,
            'we don't want to focus the toolbar if the user is looking at the
            'detail record.  Traditionally, the user will go back to the 
            'associated master form to edit detail records.
            If Not DetailLevel Then
                MainToolBar.FocusCriteria()
            End If
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    'UndoCommand (this event should work for both ADD and EDIT modes)
    Protected Overridable Sub UndoCommand()
        Try
            Cursor = Cursors.WaitCursor

            'Undo the last (unsaved) changes
            MainToolBar.Focus()
            objTable.UndoRecord()

            'Set the form mode back to BROWSE mode
            FormMode = eFormMode.BrowseMode

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    'DeleteCommand (this handles delete of the current record)
    'NOTE: Virtually all inherited forms will have to override this method
    Protected Overridable Sub DeleteCommand()
        Try
            'ALWAYS confirm the delete to make sure the user really wants to
            'delete this record
            If MessageBox.Show("Do you want to delete the current record?", _
                    "DrabeDexVB.Net - Warning Message", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                ' The wait cursor is set only after the answer, so it is not shown while the
                ' prompt is open; Finally resets it on either answer.
                Cursor = Cursors.WaitCursor

                'If the user responds in the affirmative, then delete the record
                RaiseEvent DeleteRecord()

                'Reset the record count (should be 0 at this point)
                RecordCount = objTable.RecordCount

                'Set the mode to BROWSE.
                FormMode = eFormMode.BrowseMode
            End If
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    'BrowseCommand (this is used to jump to the firt record in the recordset,
    'or to jump back to the first record).  It is possible that the form
    'could even be in ADD or EDIT mode at this point, which means that we need
    'to check that and if it is, then just abort the current process.
    Protected Overridable Sub BrowseCommand()
        ' Created before the Try, so an exception raised while constructing it is not handled here
        ' but by the caller (mnuBrowse_Click when reached from the menu).
        Dim frmReturn As New FWControls.frmBrowseForm
        Try
            Cursor = Cursors.WaitCursor

            'Go to the top of the list of records.
            frmReturn.BasicTable = objTable
            ' BasicTable is the same table object, so any change the browse form makes to its
            ' sort, filter or search is copied back to the toolbar once the dialog closes.
            frmReturn.ShowDialog(MdiParent)

            'Reset the toolbar's selections to reflect the new SQL statement
            MainToolBar.MaxRecords = objTable.MaxRecords
            MainToolBar.SortOrder = objTable.SortOrder
            MainToolBar.Filter = objTable.Filter
            MainToolBar.TypeSearch = objTable.TypeSearch
            MainToolBar.TypeCriteria = objTable.TypeCriteria

            'Have all items on the form refresh themselves.
            Me.Refresh()
            frmReturn.Dispose()
            frmReturn = Nothing

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            If Not IsNothing(frmReturn) Then frmReturn.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

    'LoadSQL
    Private Sub LoadSQL()
        Cursor = Cursors.WaitCursor

        Try
            ' The toolbar criteria are copied to the table before the reload so the new record set
            ' uses them.
            objTable.Criteria = MainToolBar.Criteria
            objTable.LoadRecordSet(eLookType.eBrowse)
            ' Assigning FormMode to itself is how the menus and toolbar are recomputed after the
            ' record count changes; the setter has no same-value check.
            FormMode = FormMode
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Validates the control being edited (a lookup resolves its code), as leaving it does, and
    ''' returns False when it refuses its value. Mono's ContainerControl.Validate validates nothing
    ''' and returns True, so there the edited control and the containers around it within this form
    ''' are sent their Validating and Validated as Windows sends them; the focus stays put.
    ''' </summary>
    Public Shadows Function Validate() As Boolean
        If IsNothing(Type.GetType("Mono.Runtime")) Then Return MyBase.Validate()
        Dim ctlEdited As Control = ActiveControl
        Do While TypeOf ctlEdited Is ContainerControl AndAlso Not IsNothing(CType(ctlEdited, ContainerControl).ActiveControl)
            ctlEdited = CType(ctlEdited, ContainerControl).ActiveControl
        Loop
        Dim eValidating As New CancelEventArgs
        Do Until IsNothing(ctlEdited) OrElse ctlEdited Is Me
            If ctlEdited.CausesValidation Then
                GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctlEdited, New Object() {eValidating})
                If eValidating.Cancel Then Return False
                GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctlEdited, New Object() {EventArgs.Empty})
            End If
            ctlEdited = ctlEdited.Parent
        Loop
        Return True
    End Function

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The connection reference is stored as given and not opened here; the SQLConnection property
    ''' opens it on demand.
    ''' </summary>
    Public Sub InitializeForm(ByVal cn As SqlClient.SqlConnection, _
            ByVal strCompany As String)
        Try
            Cursor = Cursors.WaitCursor

            cnLocal = cn
            Me.Company = strCompany
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Every assignment reruns the menu, toolbar and field rules, even when the value is unchanged.
    ''' </summary>
    Public Property FormMode() As Integer
        Get
            Return intFormMode
        End Get
        Set(ByVal Value As Integer)
            Try
                Cursor = Cursors.WaitCursor

                'Set the local variable to the new value
                intFormMode = Value

                'Now, set the FormMode property of all of the connected forms to
                'this as well.
                RecordCount = objTable.RecordCount

                ' Menu rules are chosen by the form's Name string, so renaming a derived form
                ' silently moves it to a different rule set (the Case Else branch if no name
                ' matches).
                Select Case Me.Name
                    Case "System Control Table"
                        ' Only browse and edit are handled; any other mode leaves the menu items
                        ' unchanged, but the toolbar still receives the new mode.
                        SetSystemControlMode(Value)
                    Case "Repair Order Table", "Adjustment Entry Table", _
                        "Purchase Order", "Return Inventory Table", _
                        "Supplies Table", "Transfer Inventory Table", _
                        "Quick Receive Inventory", "Receive PO Table", _
                        "Invoice PO Table"
                        SetLevelFormMode(Value)
                    Case "Posted Fluid Ticket Table", "Tracker History Table", _
                            "Tracker Master Table"
                        SetEditOnlyForms(Value)
                    Case "Inventory Transaction Table", "Unit Meter Table", _
                            "Unit Parts Table"
                        ' The mode value is ignored: every mode gives the same read-only menu
                        ' state, while the toolbar still receives intFormMode.
                        SetReadOnlyMode()
                    Case Else
                        Select Case Value
                            Case eFormMode.BrowseMode
                                SetModeBrowse()
                            Case eFormMode.EditMode, _
                                    eFormMode.AddMode
                                SetModeAddEdit()
                            Case eFormMode.ReportMode
                                SetModeReport()
                            Case eFormMode.DisabledMode
                                SetModeDisabled()
                        End Select
                End Select

            Catch SQLErr As SqlException
                Dim frmErr As New FWShared.frmDisplayError
                frmErr.SQLError = SQLErr
                frmErr.ShowDialog()
            Catch SystemErr As System.Exception
                Dim frmErr As New FWShared.frmDisplayError
                frmErr.SystemError = SystemErr
                frmErr.ShowDialog()
            Finally
                Cursor = Cursors.Default
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Single-record form: New, Delete, browsing, navigation and Load SQL are never enabled, only
    ''' Edit, Print and Preview.
    ''' </summary>
    Private Sub SetSystemControlMode(ByVal intMode As Integer)
        If Not ReadOnlyForm Then
            If intMode = eFormMode.BrowseMode Then
                mnuNew.Enabled = False
                mnuEdit.Enabled = True
                mnuSave.Enabled = False
                mnuUndo.Enabled = False
                mnuDelete.Enabled = False
                mnuBrowse.Enabled = False
                mnuPreview.Enabled = True
                mnuPrint.Enabled = True
                mnuSpecial.Enabled = False
                mnuNext.Enabled = False
                mnuPrevious.Enabled = False
                mnuFirst.Enabled = False
                mnuLast.Enabled = False
                mnuLoadSQL.Enabled = False
                RaiseEvent EnableFields(False)
            ElseIf intMode = eFormMode.EditMode Then
                mnuNew.Enabled = False
                mnuEdit.Enabled = False
                mnuSave.Enabled = True
                mnuUndo.Enabled = True
                mnuDelete.Enabled = False
                mnuBrowse.Enabled = False
                mnuPreview.Enabled = False
                mnuPrint.Enabled = False
                mnuSpecial.Enabled = False
                mnuNext.Enabled = False
                mnuPrevious.Enabled = False
                mnuFirst.Enabled = False
                mnuLast.Enabled = False
                mnuLoadSQL.Enabled = False
                RaiseEvent EnableFields(True)
            End If
        Else
            mnuNew.Enabled = False
            mnuEdit.Enabled = False
            mnuSave.Enabled = False
            mnuUndo.Enabled = False
            mnuDelete.Enabled = False
            mnuBrowse.Enabled = False
            mnuPreview.Enabled = True
            mnuPrint.Enabled = True
            mnuSpecial.Enabled = False
            mnuNext.Enabled = False
            mnuPrevious.Enabled = False
            mnuFirst.Enabled = False
            mnuLast.Enabled = False
            mnuLoadSQL.Enabled = False
            RaiseEvent EnableFields(False)
        End If

        MainToolBar.FormMode = intMode

        If Not IsNothing(ActiveControl) Then
            ActiveControl.Focus()
        Else
            MainToolBar.Focus()
        End If
    End Sub

    Private Sub SetLevelFormMode(ByVal intMode As Integer)
        If Not DetailLevel Then 'Master level (at "User" level)
            Select Case intMode
                Case eFormMode.BrowseMode 'In Browse Mode...
                    If Not ReadOnlyForm Then
                        mnuNew.Enabled = True
                    Else
                        mnuNew.Enabled = False
                    End If
                    ' Edit and Delete are both blocked with no records, on a posted record or on a
                    ' read-only form; Delete also needs HasDeleteButton.
                    If RecordCount = 0 Or Posted = True Or ReadOnlyForm Then
                        mnuEdit.Enabled = False
                    Else
                        mnuEdit.Enabled = True
                    End If
                    mnuSave.Enabled = False
                    mnuUndo.Enabled = False
                    If RecordCount = 0 Or Posted = True Or ReadOnlyForm Then
                        mnuDelete.Enabled = False
                    Else
                        If HasDeleteButton = True Then
                            mnuDelete.Enabled = True
                        Else
                            mnuDelete.Enabled = False
                        End If
                    End If
                    If RecordCount > 0 Then
                        mnuBrowse.Enabled = True
                        mnuPreview.Enabled = True
                        mnuPrint.Enabled = True
                        mnuNext.Enabled = True
                        mnuPrevious.Enabled = True
                        mnuFirst.Enabled = True
                        mnuLast.Enabled = True
                    Else
                        mnuBrowse.Enabled = False
                        mnuPreview.Enabled = False
                        mnuPrint.Enabled = False
                        mnuNext.Enabled = False
                        mnuPrevious.Enabled = False
                        mnuFirst.Enabled = False
                        mnuLast.Enabled = False
                    End If
                    If HasSpecialButton = True Then
                        If ReadOnlyForm Then
                            mnuSpecial.Enabled = False
                        ElseIf Posted = False Then
                            mnuSpecial.Enabled = HasSpecialButton
                        ElseIf Me.Name = "Repair Order Table" Then
                            mnuSpecial.Enabled = True
                        Else
                            mnuSpecial.Enabled = False
                        End If
                    Else
                        mnuSpecial.Enabled = False
                    End If
                    mnuLoadSQL.Enabled = True
                Case eFormMode.EditMode, eFormMode.AddMode 'In Edit/Add Mode...
                    ' New stays enabled in add and edit mode at master level because NewCommand
                    ' validates and saves the current record before starting the next one.
                    mnuNew.Enabled = True
                    mnuEdit.Enabled = False
                    mnuSave.Enabled = True
                    mnuUndo.Enabled = True
                    mnuDelete.Enabled = False
                    mnuBrowse.Enabled = False
                    mnuPreview.Enabled = False
                    mnuPrint.Enabled = False
                    mnuSpecial.Enabled = False
                    mnuNext.Enabled = False
                    mnuPrevious.Enabled = False
                    mnuFirst.Enabled = False
                    mnuLast.Enabled = False
                    mnuLoadSQL.Enabled = False
            End Select
        Else 'Detail level
            Select Case intMode
                Case eFormMode.BrowseMode 'In Browse Mode...
                    ' Detail level reads objTable.RecordCount directly; it matches the cached
                    ' RecordCount because the setter has just refreshed it.
                    If objTable.RecordCount > 0 Then
                        If Not ReadOnlyForm And Not Posted Then
                            mnuNew.Enabled = True
                            mnuEdit.Enabled = True
                            If HasDeleteButton Then
                                mnuDelete.Enabled = True
                            Else
                                mnuDelete.Enabled = False
                            End If
                        Else
                            mnuNew.Enabled = False
                            mnuEdit.Enabled = True
                            mnuDelete.Enabled = False
                        End If
                        mnuSpecial.Enabled = False
                    Else 'Record count = 0
                        If Not ReadOnlyForm And Not Posted Then
                            mnuNew.Enabled = True
                        Else
                            mnuNew.Enabled = False
                        End If
                        mnuEdit.Enabled = False
                        mnuDelete.Enabled = False
                    End If
                    mnuSave.Enabled = False
                    mnuUndo.Enabled = False
                Case eFormMode.EditMode, eFormMode.AddMode 'In Edit/Add Mode...
                    ' Read-only or posted detail forms can still enter edit mode (Edit is enabled
                    ' with records present), but Save stays disabled, so Undo is the only way out.
                    If Not ReadOnlyForm And Not Posted Then
                        mnuNew.Enabled = True
                        mnuSave.Enabled = True
                    Else
                        mnuNew.Enabled = False
                        mnuSave.Enabled = False
                    End If
                    mnuEdit.Enabled = False
                    mnuUndo.Enabled = True
                    mnuDelete.Enabled = False
                    mnuSpecial.Enabled = False
            End Select
            ' At detail level, browse, navigation, printing and Load SQL are never enabled; those
            ' stay with the master form.
            mnuBrowse.Enabled = False
            mnuPreview.Enabled = False
            mnuPrint.Enabled = False
            mnuNext.Enabled = False
            mnuPrevious.Enabled = False
            mnuFirst.Enabled = False
            mnuLast.Enabled = False
            mnuLoadSQL.Enabled = False
        End If

        'Activate the appropriate toolbar buttons
        MainToolBar.HasSpecialButton = HasSpecialButton
        MainToolBar.HasDeleteButton = HasDeleteButton
        MainToolBar.RecordCount = RecordCount
        MainToolBar.FormMode = intFormMode
        ' At this level fields are enabled in every non-browse mode regardless of ReadOnlyForm or
        ' Posted; Save is what those flags restrict.
        If Not intMode = eFormMode.BrowseMode Then
            ' A lines grid that has the focus passes it back to the control before it while still
            ' bound: the form unbinds the grid to edit a line, and Mono's DataGrid, leaving the
            ' focus without a list, throws.
            Dim ctlGrid As Control = ActiveControl
            If TypeOf ctlGrid Is DataGrid Then
                Dim ctlPrevious As Control = GetNextControl(ctlGrid, False)
                Do Until ctlPrevious Is Nothing OrElse ctlPrevious.CanSelect
                    ctlPrevious = GetNextControl(ctlPrevious, False)
                Loop
                If ctlPrevious IsNot Nothing Then ctlPrevious.Select()
            End If
            RaiseEvent EnableFields(True)
        Else
            RaiseEvent EnableFields(False)
        End If

        ' Load SQL is enabled only in master-level browse mode, so the criteria box gets focus
        ' there and the current control keeps it otherwise.
        If mnuLoadSQL.Enabled = True Then
            MainToolBar.FocusCriteria()
        ElseIf Not IsNothing(ActiveControl) Then
            ActiveControl.Focus()
        Else
            MainToolBar.Focus()
        End If
    End Sub

    ''' <summary>
    ''' These forms never enable New or Delete; add mode is not handled, so assigning modeAdd leaves
    ''' the menu items as they were and only updates the toolbar and fields.
    ''' </summary>
    Private Sub SetEditOnlyForms(ByVal intMode As Integer)
        If intMode = eFormMode.BrowseMode Then
            mnuNew.Enabled = False
            If RecordCount > 0 Then
                mnuEdit.Enabled = True
                mnuDelete.Enabled = False
                mnuBrowse.Enabled = True
                mnuNext.Enabled = True
                mnuPrevious.Enabled = True
                mnuFirst.Enabled = True
                mnuLast.Enabled = True
            Else
                mnuEdit.Enabled = False
                mnuDelete.Enabled = False
                mnuBrowse.Enabled = False
                mnuNext.Enabled = False
                mnuPrevious.Enabled = False
                mnuFirst.Enabled = False
                mnuLast.Enabled = False
            End If
            mnuSave.Enabled = False
            mnuUndo.Enabled = False
            mnuPreview.Enabled = True
            mnuPrint.Enabled = True
            If Me.Name = "Tracker Master Table" And RecordCount > 0 Then
                mnuSpecial.Enabled = True
            Else
                mnuSpecial.Enabled = False
            End If
            mnuLoadSQL.Enabled = True
            RaiseEvent EnableFields(False)

        ElseIf intMode = eFormMode.EditMode Then
            mnuNew.Enabled = False
            mnuEdit.Enabled = False
            mnuSave.Enabled = True
            mnuUndo.Enabled = True
            mnuDelete.Enabled = False
            mnuBrowse.Enabled = False
            mnuPreview.Enabled = False
            mnuPrint.Enabled = False
            mnuSpecial.Enabled = False
            mnuNext.Enabled = False
            mnuPrevious.Enabled = False
            mnuFirst.Enabled = False
            mnuLast.Enabled = False
            mnuLoadSQL.Enabled = False
            RaiseEvent EnableFields(True)
        End If

        MainToolBar.HasSpecialButton = HasSpecialButton
        MainToolBar.HasDeleteButton = HasDeleteButton
        MainToolBar.RecordCount = RecordCount
        MainToolBar.FormMode = intFormMode
        ' This EnableFields call runs after the one in the branch above, so it decides the final
        ' state; in edit mode fields are enabled only when the form is neither read-only nor
        ' posted.
        If intMode <> eFormMode.BrowseMode Then
            If Not ReadOnlyForm And Not Posted Then
                RaiseEvent EnableFields(True)
            Else
                RaiseEvent EnableFields(Not True)
            End If
        Else
            RaiseEvent EnableFields(Not True)
        End If

        If mnuLoadSQL.Enabled = True Then
            MainToolBar.FocusCriteria()
        ElseIf Not IsNothing(ActiveControl) Then
            ActiveControl.Focus()
        Else
            MainToolBar.Focus()
        End If
    End Sub

    Private Sub SetReadOnlyMode()
        mnuNew.Enabled = False 'Read Only forms are just that - read only!
        mnuEdit.Enabled = False
        mnuDelete.Enabled = False
        If RecordCount > 0 Then
            mnuBrowse.Enabled = True
            mnuNext.Enabled = True
            mnuPrevious.Enabled = True
            mnuFirst.Enabled = True
            mnuLast.Enabled = True
        Else
            mnuBrowse.Enabled = False
            mnuNext.Enabled = False
            mnuPrevious.Enabled = False
            mnuFirst.Enabled = False
            mnuLast.Enabled = False
        End If
        mnuSave.Enabled = False
        mnuUndo.Enabled = False
        mnuPreview.Enabled = True
        mnuPrint.Enabled = True
        mnuSpecial.Enabled = False 'No Special functions in readonly mode!
        mnuLoadSQL.Enabled = True
        MainToolBar.HasSpecialButton = HasSpecialButton
        MainToolBar.HasDeleteButton = HasDeleteButton
        MainToolBar.RecordCount = RecordCount
        MainToolBar.FormMode = intFormMode
        MainToolBar.FocusCriteria()
        RaiseEvent EnableFields(Not True)
    End Sub

    ''' <summary>
    ''' On a read-only form only Undo stays enabled, so the user can leave add or edit mode but
    ''' cannot save.
    ''' </summary>
    Private Sub SetModeAddEdit()
        If Not ReadOnlyForm Then
            mnuNew.Enabled = True
        Else
            mnuNew.Enabled = False
        End If
        mnuEdit.Enabled = False
        If Not ReadOnlyForm Then
            mnuSave.Enabled = True
        Else
            mnuSave.Enabled = False
        End If
        mnuUndo.Enabled = True
        mnuDelete.Enabled = False
        mnuBrowse.Enabled = False
        mnuNext.Enabled = False
        mnuPrevious.Enabled = False
        mnuFirst.Enabled = False
        mnuLast.Enabled = False
        mnuPreview.Enabled = False
        mnuPrint.Enabled = False
        mnuSpecial.Enabled = False
        mnuLoadSQL.Enabled = False
        MainToolBar.HasSpecialButton = HasSpecialButton
        MainToolBar.HasDeleteButton = HasDeleteButton
        MainToolBar.RecordCount = RecordCount
        MainToolBar.FormMode = intFormMode
        If Not ReadOnlyForm Then
            RaiseEvent EnableFields(True)
        Else
            RaiseEvent EnableFields(Not True)
        End If

        If Not IsNothing(ActiveControl) Then
            ActiveControl.Focus()
        End If
    End Sub

    Private Sub SetModeBrowse()
        If Not ReadOnlyForm Then
            mnuNew.Enabled = True
        Else
            mnuNew.Enabled = False
        End If
        If objTable.RecordCount > 0 Then
            If Not ReadOnlyForm Then
                mnuEdit.Enabled = True
            Else
                mnuEdit.Enabled = False
            End If
            If HasDeleteButton = True And Not ReadOnlyForm Then
                mnuDelete.Enabled = True
            Else
                mnuDelete.Enabled = False
            End If
            mnuBrowse.Enabled = True
            mnuNext.Enabled = True
            mnuPrevious.Enabled = True
            mnuFirst.Enabled = True
            mnuLast.Enabled = True
        Else
            mnuEdit.Enabled = False
            mnuDelete.Enabled = False
            mnuBrowse.Enabled = False
            mnuNext.Enabled = False
            mnuPrevious.Enabled = False
            mnuFirst.Enabled = False
            mnuLast.Enabled = False
        End If
        mnuSave.Enabled = False
        mnuUndo.Enabled = False
        mnuPreview.Enabled = True
        mnuPrint.Enabled = True
        mnuSpecial.Enabled = True
        mnuLoadSQL.Enabled = True
        ' This block overrides the True set just above, so the final state depends on
        ' HasSpecialButton, a non-zero RecordCount and a writable form.
        If HasSpecialButton = True Then
            If RecordCount > 0 And Not ReadOnlyForm Then
                mnuSpecial.Enabled = True
            Else
                mnuSpecial.Enabled = False
            End If
        Else
            mnuSpecial.Enabled = False
        End If
        MainToolBar.HasSpecialButton = HasSpecialButton
        MainToolBar.HasDeleteButton = HasDeleteButton
        MainToolBar.RecordCount = RecordCount
        ' The toolbar is always told browse mode here, whatever intFormMode holds.
        MainToolBar.FormMode = eFormMode.BrowseMode
        MainToolBar.FocusCriteria()
        RaiseEvent EnableFields(Not True)
    End Sub

    Private Sub SetModeDisabled()
        mnuNew.Enabled = False
        mnuEdit.Enabled = False
        mnuDelete.Enabled = False
        mnuBrowse.Enabled = False
        mnuNext.Enabled = False
        mnuPrevious.Enabled = False
        mnuFirst.Enabled = False
        mnuLast.Enabled = False
        mnuSave.Enabled = False
        mnuUndo.Enabled = False
        mnuPreview.Enabled = False
        mnuPrint.Enabled = False
        mnuSpecial.Enabled = False
        mnuLoadSQL.Enabled = False
        ' A zero count and no special button make the toolbar disable its record buttons whatever
        ' data is loaded.
        MainToolBar.HasSpecialButton = False
        MainToolBar.HasDeleteButton = HasDeleteButton
        MainToolBar.RecordCount = 0
        MainToolBar.FormMode = eFormMode.DisabledMode
        MainToolBar.FocusCriteria()
        RaiseEvent EnableFields(Not True)
    End Sub

    ''' <summary>
    ''' Only Print and Preview stay enabled; no EnableFields is raised, so fields keep their
    ''' previous state.
    ''' </summary>
    Private Sub SetModeReport()
        mnuNew.Enabled = False
        mnuEdit.Enabled = False
        mnuSave.Enabled = False
        mnuUndo.Enabled = False
        mnuDelete.Enabled = False
        mnuPreview.Enabled = True
        mnuPrint.Enabled = True
        mnuBrowse.Enabled = False
        mnuNext.Enabled = False
        mnuPrevious.Enabled = False
        mnuFirst.Enabled = False
        mnuLast.Enabled = False
        mnuSpecial.Enabled = False
        mnuLoadSQL.Enabled = False
        MainToolBar.HasSpecialButton = False
        MainToolBar.HasDeleteButton = HasDeleteButton
        MainToolBar.RecordCount = 0
        MainToolBar.FormMode = eFormMode.ReportMode
        MainToolBar.FocusCriteria()
    End Sub

    'Search, Sort and Filter event handlers
    Private Sub MainToolBar_SortOrderChanged(ByVal strSortOrder As String) Handles MainToolBar.SortOrderChanged
        ' Toolbar selections are copied into the table here; BrowseCommand copies them back the
        ' other way after the browse dialog.
        objTable.SortOrder = strSortOrder
    End Sub

    Private Sub MainToolBar_MaxRecordsChanged(ByVal intMaxRecords As Integer) Handles MainToolBar.MaxRecordsChanged
        objTable.MaxRecords = intMaxRecords
    End Sub

    Private Sub MainToolBar_FilterChanged(ByVal strFilter As String) Handles MainToolBar.FilterChanged
        objTable.Filter = strFilter
    End Sub

    Private Sub MainToolBar_TypeSearchChanged(ByVal strTypeSearch As String) Handles MainToolBar.TypeSearchChanged
        'Set the table (and indirectly the SQL statement) to the new
        'Typesearch string.
        objTable.TypeSearch = strTypeSearch
    End Sub

    ''' <summary>
    ''' Keeps the toolbar and the cached count in step with the table without rerunning the menu
    ''' rules; menu items change only at the next FormMode assignment.
    ''' </summary>
    Private Sub objTable_RecordCountChanged(ByVal value As Integer) _
            Handles objTable.RecordCountChanged
        MainToolBar.RecordCount = value
        RecordCount = value
    End Sub

    Private Sub objTable_MovedRecords() Handles objTable.MovedRecords
        MainToolBar.PositionLabel = objTable.GetPosition
    End Sub

    Private Sub objTable_TypeCriteriaChanged(ByVal Value As Integer) _
            Handles objTable.TypeCriteriaChanged
        MainToolBar.TypeCriteria = Value
    End Sub
#End Region

    'GetDefaultTable is a protected routine that every form in the system
    'needs to override in order to activate the table associated with that
    'form.  
    Protected Overridable ReadOnly Property GetDefaultTable() As _
            GarroRo.clsTableStandard
        Get
            Return objTable
        End Get
    End Property

    Public Property HasInventory() As Boolean
        Get
            Return bHasInventory
        End Get
        Set(ByVal Value As Boolean)
            bHasInventory = Value
        End Set
    End Property

    Public Property HasTracker() As Boolean
        Get
            Return bHasTracker
        End Get
        Set(ByVal Value As Boolean)
            bHasTracker = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not touch menus or toolbar; it only changes what the next FormMode
    ''' assignment sees.
    ''' </summary>
    Protected Property RecordCount() As Integer
        Get
            Return intRecordCount
        End Get
        Set(ByVal Value As Integer)
            intRecordCount = Value
        End Set
    End Property

    Protected Property DetailLevel() As Boolean
        Get
            Return bDetailLevel
        End Get
        Set(ByVal Value As Boolean)
            ' Both branches store the value and inform the toolbar; only a real change also
            ' resends the current mode to the toolbar.
            If bDetailLevel = Value Then
                bDetailLevel = Value
                MainToolBar.DetailLevel = Value
            Else
                bDetailLevel = Value
                MainToolBar.DetailLevel = Value
                'Since the form has technically changed, we need to Set the 
                'FormMode to itself, because states have changed inside the
                'form.
                MainToolBar.FormMode = FormMode
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting an unchanged value still updates the toolbar.
    ''' </summary>
    Protected Property Posted() As Boolean
        Get
            Return bPosted
        End Get
        Set(ByVal Value As Boolean)
            If bPosted <> Value Then
                bPosted = Value
                MainToolBar.Posted = Value
                MainToolBar.FormMode = FormMode
                ' Edit, Delete and Special depend on Posted, so a change of Posted reruns the
                ' whole FormMode rule set; an unchanged value only updates the toolbar.
                FormMode = FormMode
            Else
                bPosted = Value
                MainToolBar.Posted = Value
            End If
        End Set
    End Property

    'SQLConnection (this sets the connection on the local form and 
    'also passes it out to all of the objTable classes that
    'run inside this form.

    'NOTE: In order to set the SQLConnection properly, you MUST reference
    'this as ME.cn = cn.  Just referring to cn = cn will add a local
    'variable on this class that has the same name as the property,
    'confusing the compiler.
    Protected Property SQLConnection() As SqlClient.SqlConnection
        Get
            'Make sure to open the connection before sending it over
            If Not cnLocal.ConnectionString = Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        cnLocal.Open()
                End Select
            End If
            Return cnLocal
        End Get
        Set(ByVal Value As SqlClient.SqlConnection)
            cnLocal = Value
        End Set
    End Property

    Protected Property SecurityItem() As String
        Get
            Return strSecurityItem
        End Get
        Set(ByVal Value As String)
            strSecurityItem = Value
        End Set
    End Property

    Public Property BasicSystem() As Boolean
        Get
            Return bBasicSystem
        End Get
        Set(ByVal Value As Boolean)
            bBasicSystem = Value
        End Set
    End Property

    Public Property HasMultiCompany() As Boolean
        Get
            Return bHasMultiCompany
        End Get
        Set(ByVal Value As Boolean)
            bHasMultiCompany = Value
        End Set
    End Property

    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a new toolbar to the WithEvents field hooks all MainToolBar Handles clauses to the
    ''' new instance.
    ''' </summary>
    Public ReadOnly Property FormToolBar() As FWControls.FWToolbar
        Get
            'This cannot be nothing for the whole system to run correctly!!!
            If IsNothing(MainToolBar) Then
                MainToolBar = New FWControls.FWToolbar
            End If
            Return MainToolBar
        End Get
    End Property

    Public Property HasSpecialButton() As Boolean
        Get
            Return bHasSpecialButton
        End Get
        Set(ByVal Value As Boolean)
            bHasSpecialButton = Value
            ' Only RecordCount is checked here, not ReadOnlyForm or Posted; the next FormMode
            ' assignment applies the full rules.
            If Value = True Then
                If RecordCount > 0 Then
                    mnuSpecial.Enabled = True
                Else
                    mnuSpecial.Enabled = False
                End If
            Else
                mnuSpecial.Enabled = False
            End If
            MainToolBar.HasSpecialButton = Value
        End Set
    End Property

    Public Property HasDeleteButton() As Boolean
        Get
            Return bHasDeleteButton
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike HasSpecialButton, this does not update the toolbar; the mode routines push
            ' HasDeleteButton to it.
            bHasDeleteButton = Value
            If Value = True Then
                If RecordCount > 0 Then
                    mnuDelete.Enabled = True
                Else
                    mnuDelete.Enabled = False
                End If
            Else
                mnuDelete.Enabled = False
            End If
        End Set
    End Property

    'strHelpPath is used to set the correct data path for the HelpFile
    'associated with this system.
    Private strHelpPath As String = Space(0)
    Public Property HelpPath() As String
        Get
            Return strHelpPath
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property

    'TableName is a property that is used to set the name of the table in the
    'Security Event Log
    Public Property TableName() As String
        Get
            Return strTableName
        End Get
        Set(ByVal Value As String)
            strTableName = Value
        End Set
    End Property

    'UserName is a property that is used to set the Name of the User in the
    'Security Event Log
    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Public Property Company() As String
        Get
            Return strCompany
        End Get
        Set(ByVal Value As String)
            strCompany = Value
        End Set
    End Property

    Public Property PermissionClass() As GarroRo.clsSecurityPermissionTable
        Get
            Return clsPermission
        End Get
        Set(ByVal Value As GarroRo.clsSecurityPermissionTable)
            clsPermission = Value
        End Set
    End Property

    Public Property ReadOnlyForm() As Boolean
        Get
            Return bReadOnlyForm
        End Get
        Set(ByVal Value As Boolean)
            ' The menu items are not recomputed here; the new value takes effect at the next
            ' FormMode assignment.
            bReadOnlyForm = Value
            MainToolBar.ReadOnlyForm = Value
        End Set
    End Property

    Public Property SecurityID() As Integer
        Get
            Return lngSecurityID
        End Get
        Set(ByVal Value As Integer)
            lngSecurityID = Value
        End Set
    End Property

    Protected Sub CreateSQLLists(ByVal clsLocalTable As GarroRo.clsTableStandard)
        Dim intMaxRecords As Integer = 0
        Dim i As Integer
        Dim strTypeSearch As String = Space(0)

        'Go through the SortOrderList and add every item to the cboSortOrder
        'combo box and search list at the same time.
        MainToolBar.AddSortOrder(clsLocalTable.SortOrderList)
        MainToolBar.SortOrder = clsLocalTable.SortOrder

        'Go through the FilterList and add every item to the cboFilter combo
        'box and to the Filter.
        MainToolBar.AddFilter(clsLocalTable.FilterList)
        MainToolBar.Filter = clsLocalTable.Filter

        'This code adds the typesearch characteristics to the toolbar
        'so that it can be used for searching by data entry instead of using
        'the search text box.
        MainToolBar.AddTypeSearch(clsLocalTable.TypeSearchList)
        MainToolBar.TypeSearch = clsLocalTable.TypeSearch
        MainToolBar.TypeCriteria = clsLocalTable.TypeCriteria

        'Try and get the Maximum Records field for this form from the
        'saved window settings.
        intMaxRecords = FWShared.modWindowLocation.MaxRecords(Name)

        'See if there is a value already saved for this
        'form that shows me how many records I should get from the
        'database each time.
        If intMaxRecords > 0 Then
            MainToolBar.MaxRecords = intMaxRecords
            objTable.MaxRecords = intMaxRecords
        Else
            MainToolBar.MaxRecords = objTable.MaxRecords
        End If
    End Sub

    ''' <summary>
    ''' Gives a lines grid the focus only while it shows lines: Mono's DataGrid, taking the focus
    ''' with none (or with no data source), starts editing a row 0 it does not have and throws.
    ''' </summary>
    Protected Sub FocusGrid(ByVal dgLines As DataGrid)
        If dgLines.DataSource IsNot Nothing AndAlso dgLines.BindingContext(dgLines.DataSource, dgLines.DataMember).Count > 0 Then dgLines.Focus()
    End Sub

    ''' <summary>
    ''' Creates the controls of every page, as making the pages visible does on .NET, so that a record
    ''' fills them before the user first shows a page: Mono ignores TabPage.Visible and creates a page
    ''' only when it is selected. The first page is shown again.
    ''' </summary>
    Protected Sub CreateTabPages(ByVal tabPages As TabControl)
        For Each tpPage As TabPage In tabPages.TabPages
            tabPages.SelectedTab = tpPage
        Next
        tabPages.SelectedIndex = 0
    End Sub

    Protected Sub PrintReport(ByVal clsRpt As FWReportClass.clsStandardReport, _
            ByVal cmdOutPut As String)
        Try
            Cursor = Cursors.WaitCursor

            'Set the physical SQLConnection for the Report class
            clsRpt.Company = Company
            ' cnLocal is passed directly rather than through the SQLConnection property, so it is
            ' not opened here first.
            clsRpt.SQLConnection = cnLocal
            clsRpt.FormName = Name
            clsRpt.GenerateReport(cmdOutPut)

            Cursor = Cursors.Default

        Catch COMErr As COMException
            MessageBox.Show(COMErr.ToString)
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        End Try
    End Sub

    'Using the _Enter and _Activated events to do the same thing to insure the
    'form has the focus set properly.  Using both events seems to catch more
    'of the various scenarios in which the form can be referenced.
    Private Sub frmStandard_Activated(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles MyBase.Activated
        MainToolBar.Focus()
    End Sub

    'NOTE: _Closing is the event that is most clearly different from the OLD
    '_QueryUnload() event.  

    'Any logic in the old "_Unload" should be moved to the FIRST part of this
    'procedure.  For example, if you were closing the connection in UNLOAD,
    'move that line of code to _Closing.

    'Any logic in the old "_QueryUnload" event should go at the END of this
    'procedure.
    Private Sub frmStandard_Closing(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles MyBase.Closing
        Dim strFormName As String = Me.Name

        'This scenario is VERY different than the typical Closing event scenario for
        'EACH particular form.  In this base form, CLOSING tells us that we need to
        'undo changes on the table and close the local connection.

        Try
            ' Settings are read from GetDefaultTable, so a derived form that overrides it has its
            ' own table's settings saved, not whatever objTable held.
            objTable = Me.GetDefaultTable

            ' Window size and position are stored as strings keyed by form name; Load and
            ' CreateSQLLists read them back under the same name.
            FWShared.modWindowLocation.Top(strFormName) = Me.Top.ToString
            FWShared.modWindowLocation.Left(strFormName) = Me.Left.ToString
            FWShared.modWindowLocation.Height(strFormName) = Me.Height.ToString
            FWShared.modWindowLocation.Width(strFormName) = Me.Width.ToString
            FWShared.modWindowLocation.SortOrder(strFormName) = objTable.SortOrder
            FWShared.modWindowLocation.MaxRecords(strFormName) = objTable.MaxRecords
            FWShared.modWindowLocation.Filter(strFormName) = objTable.Filter
            FWShared.modWindowLocation.TypeSearch(strFormName) = objTable.TypeSearch

            ' From here on objTable is Nothing, so a FormMode assignment or table event handler
            ' that runs after this point throws a NullReferenceException.
            objTable = Nothing

            ' cnLocal holds the same SqlConnection object that was passed to InitializeForm, so
            ' closing it here closes it for every other holder of that object.
            cnLocal.Close()
            cnLocal = Nothing

            Dispose()
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        End Try
    End Sub

    Private Sub frmStandard_Load(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles MyBase.Load
        'NOTE: Make sure to set the database location somewhere else.

        Dim strFormName As String = Me.Name

        Try
            MainToolBar.FormName = Me.Name

            Tag = "frmStandard"

            'Control the location of this particular form
            'You MUST set the location of EVERY form after it has been
            'initiated, just in case the user switches between two applications 
            'at different resolutions.
            Top = CType(FWShared.modWindowLocation.Top(strFormName), Integer)
            Left = CType(FWShared.modWindowLocation.Left(strFormName), Integer)

            'Loop through the various fields and create all values on the
            'form.  This will initialize all of the controls in each of
            'the inherited forms used by the system.
            RaiseEvent InitializeControls()

            'Get the local system information 
            MainToolBar.SortOrder = FWShared.modWindowLocation.SortOrder(strFormName)
            MainToolBar.MaxRecords = FWShared.modWindowLocation.MaxRecords(strFormName)
            MainToolBar.Filter = FWShared.modWindowLocation.Filter(strFormName)
            MainToolBar.TypeSearch = FWShared.modWindowLocation.TypeSearch(strFormName)
            KeyPreview = False

            'Make sure to get the correct value in the local table
            'This is especially important if we change stuff dynamically.
            If Not IsNothing(objTable) Then objTable.BasicSystem = BasicSystem
            ' Enter, which also hands on SystemID, is not raised for an MDI child under Mono.
            If Not IsNothing(objTable) Then objTable.SystemID = SystemID

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        End Try
    End Sub

    Private Sub frmStandard_Paint(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'Depending on the operating mode of the form, we want to pick which
        'control on the form to get the focus.
        Select Case FormMode
            Case eFormMode.AddMode, eFormMode.EditMode
                ' Paint fires often, so in add and edit mode focus is repeatedly returned to the
                ' active control, and in every other mode to the search criteria.
                If Not IsNothing(ActiveControl) Then
                    ActiveControl.Focus()
                End If
            Case Else
                MainToolBar.FocusCriteria()
        End Select
    End Sub

    Private Sub frmStandard_Enter(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles MyBase.Enter
        'When the form is re-activated, we need to give it the focus.
        If FormMode = eFormMode.BrowseMode Then
            MainToolBar.FocusCriteria()
        End If

        'Make sure to set the table's SystemID properly.
        If Not IsNothing(objTable) Then objTable.SystemID = SystemID
    End Sub

    Private Sub frmStandard_HelpRequested(ByVal sender As Object, _
            ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            ' The provider is configured at request time, so a HelpPath set after load is still
            ' used.
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' An MDI parent, when present, sees the message first; if it does not handle it, the form's own
    ''' preprocessing runs.
    ''' </summary>
    Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
        If Not IsNothing(MyBase.MdiParent) AndAlso MyBase.MdiParent.PreProcessMessage(msg) Then
            Return True
        End If
        Return MyBase.PreProcessMessage(msg)
    End Function

    ''' <summary>
    ''' New through Browse call the command methods directly; the other buttons go through
    ''' PerformClick so they run the same menu Click handlers and error handling as the menu items.
    ''' </summary>
    Private Sub MainToolBar_ButtonClick(ByVal intCommand As Integer) _
            Handles MainToolBar.ButtonClick
        Select Case intCommand
            'Commands should be the same as the command words in the routines.
            Case eCommands.cmdNew 'NEW
                NewCommand()
            Case eCommands.cmdEdit 'EDIT
                EditCommand()
            Case eCommands.cmdSave 'SAVE
                SaveCommand()
            Case eCommands.cmdUndo 'UNDO
                UndoCommand()
            Case eCommands.cmdDelete 'DELETE
                DeleteCommand()
            Case eCommands.cmdBrowse 'BROWSE
                BrowseCommand()
            Case eCommands.cmdPrint 'PRINT
                mnuPrint.PerformClick()
            Case eCommands.cmdPreview 'PREVIEW
                mnuPreview.PerformClick()
            Case eCommands.cmdSpecial 'SPECIAL
                mnuSpecial.PerformClick()
            Case eCommands.cmdFirst 'FIRST
                mnuFirst.PerformClick()
            Case eCommands.cmdLast 'LAST
                mnuLast.PerformClick()
            Case eCommands.cmdPrevious 'PREVIOUS
                mnuPrevious.PerformClick()
            Case eCommands.cmdNext 'NEXT
                mnuNext.PerformClick()
            Case eCommands.cmdLoadSQL 'Retrieve SQL
                LoadSQL()
        End Select
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuNew.Click
        NewCommand()
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditCommand()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuSave.Click
        Try
            SaveCommand()
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuUndo.Click
        Try
            UndoCommand()
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuDelete.Click
        Try
            DeleteCommand()
        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuBrowse_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuBrowse.Click
        Try
            BrowseCommand()

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuPrint.Click
        Try
            RaiseEvent GenerateReport("cmdPrint")

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuPreview_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuPreview.Click
        Try
            RaiseEvent GenerateReport("cmdPreview")

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuSpecial_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuSpecial.Click
        Try
            RaiseEvent SpecialFunction()

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    'NavigationCommands
    Private Sub mnuFirst_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuFirst.Click
        Try
            objTable.MoveFirstRec()

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuPrevious_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuPrevious.Click
        Try
            objTable.MovePreviousRec()

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuNext_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuNext.Click
        Try
            objTable.MoveNextRec()

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuLast_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuLast.Click
        Try
            objTable.MoveLastRec()

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuLoadSQL_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuLoadSQL.Click
        Try
            LoadSQL()

        Catch SQLErr As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = SQLErr
            frmErr.ShowDialog()
        Catch SystemErr As System.Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = SystemErr
            frmErr.ShowDialog()
        Finally
            MainToolBar.FocusCriteria()
            Cursor = Cursors.Default
        End Try
    End Sub

    'Data Entry Validation Routines
    Private Function ValidNumericKeyPressed(ByVal strName As String, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        Dim key As Integer = Asc(e.KeyChar)

        ' Digits return True; the editing keys return False without beeping and clear the error
        ' provider; anything else beeps and returns False.
        Select Case e.KeyChar
            Case "0" To "9"
                ErrorProvider1.Dispose()
                Return True
            Case Chr(Keys.Back), Chr(Keys.Tab), Chr(Keys.Enter), Chr(Keys.Delete)
                ErrorProvider1.Dispose()
                Return False
            Case Else
                Beep()
                Return False
        End Select
    End Function

    Private Function ValidDateCharacterPressed(ByVal strName As String, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        Dim key As Integer = Asc(e.KeyChar)

        Select Case e.KeyChar
            Case "0" To "9"
                ErrorProvider1.Dispose()
                Return True
            Case "."c, "/"c, "-"c
                ErrorProvider1.Dispose()
                Return True
            Case Chr(Keys.Back), Chr(Keys.Tab), Chr(Keys.Enter), Chr(Keys.Delete)
                ErrorProvider1.Dispose()
                Return False
            Case Else
                Beep()
                Return False
        End Select
    End Function

#Region "Events"
    'EVENTS
    '----------------------------------------------------------------------
    Protected Event GenerateReport(ByVal cmdOutput As String)
    ''' <summary>
    ''' Raised synchronously from NewCommand and SaveCommand; an exception from a handler ends that
    ''' command and is shown through the error form.
    ''' </summary>
    Protected Event SaveRecord()
    Protected Event UndoLookupFields()
    Protected Event SpecialFunction()
    Protected Event LoadedRecordSet()

    Protected Event ClearGrids()

    'disable or enable the controls on a datatype floor panel
    Protected Event EnableFields(ByVal bEnabled As Boolean)

    Protected Event DeleteRecord()

    Protected Event InitializeControls()
#End Region

End Class
