' A text box that picks a code from a database table: InitializeLookup stores the connection and
' table name, and CreateClassTable builds the matching clsTableStandard subclass. Every other
' member drives that object by setting Criteria and calling LoadRecordSet. Typing autocompletes
' against the code search, Up and Down step to neighbouring codes, the button opens a browse form,
' and F4 sends a table message to the parent form. Each of these paths copies LookupID and
' LookupCode from clsTable into PrimaryKey and Text, and Validating rejects text that does not
' match a code. The Bof and Eof flags are shared by the arrow-key cases and are reset whenever the
' text no longer equals the table's Criteria.
Option Strict On
Imports ObnoZa
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows.Forms.SendKeys
Imports System.Windows.Forms

Public Class FWLookUp
    Inherits System.Windows.Forms.TextBox
    ''' <summary>
    ''' Connection handed in by InitializeLookup and passed to the table class by CreateClassTable.
    ''' It must be set before CreateClassTable runs, because the SQLConnection property reads this
    ''' field.
    ''' </summary>
    Private cnLocal As SqlConnection
    ''' <summary>
    ''' Form that receives the F4 message from ShowMasterTable. It is set only by InitializeLookup,
    ''' after the table class is created.
    ''' </summary>
    Private frmParentForm As Form
    ''' <summary>
    ''' Table class behind every lookup. Its Criteria and LoadRecordSet drive each search, and its
    ''' LookupID and LookupCode hold the result that is copied back into this control.
    ''' </summary>
    Private WithEvents clsTable As clsTableStandard
    ''' <summary>
    ''' Key of the selected code, exposed as PrimaryKey. Validating sets it to 0 when it rejects the
    ''' text and to 1 when the text is empty.
    ''' </summary>
    Private intPrimaryKey As Integer = 0
    ''' <summary>
    ''' Key captured by the Enter handler, so callers can compare OriginalPrimaryKey with PrimaryKey
    ''' once the user has left the box.
    ''' </summary>
    Private lngOrigionalPrimaryKey As Long = 0
    Private intRecordCount As Integer = 0
    Private strTableName As String = Space(0)
    Private strSortOrder As String = Space(0)
    ''' <summary>
    ''' Set when a Down press finds no further record. While it is set, Down only beeps until the
    ''' text changes.
    ''' </summary>
    Private bEof As Boolean = False
    ''' <summary>
    ''' Set when an Up press finds no earlier record. While it is set, Up only beeps until the text
    ''' changes.
    ''' </summary>
    Private bBof As Boolean = False
    ''' <summary>
    ''' Active flag of the current record. Only GetFirstCode refreshes it.
    ''' </summary>
    Private bActive As Boolean = True
    ''' <summary>
    ''' Empty means unset. The ActiveName getter replaces it with "Active" the first time it is
    ''' read.
    ''' </summary>
    Private strActiveName As String = Space(0)
    ''' <summary>
    ''' Kept here, and copied to clsTable only by the Filter setter and only when clsTable already
    ''' exists.
    ''' </summary>
    Private strFilter As String = Space(0)
    Private strUserName As String
    Private bCanAddFromLookup As Boolean = False
    Private resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FWLookUp))

    ''' <summary>
    ''' The current text becomes the search criterion, capped at 100 records, and the browse form is
    ''' shown modally over clsTable. After the form closes, the key and code are read from clsTable
    ''' itself, so whatever row the form left current becomes the selection.
    ''' </summary>
    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        Try
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim frmLookup As New frmBrowseForm
            Me.Focus()
            clsTable.Criteria = Me.Text
            clsTable.MaxRecords = 100
            clsTable.LoadRecordSet(eLookType.eBrowse)
            frmLookup.BasicTable = clsTable
            frmLookup.ShowDialog()
            ' The form is shown modally, so it is disposed here as soon as ShowDialog returns.
            frmLookup.Dispose()
            frmLookup = Nothing
            Me.PrimaryKey = clsTable.LookupID
            Me.Text = clsTable.LookupCode
            Me.SelectionStart = 0
            Me.SelectAll()
        Catch ex As SqlException
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Disabled uses image 1 and enabled uses image 0. The back colour is set to white in both
    ''' states, so a disabled lookup still shows a white background.
    ''' </summary>
    Private Sub FWLookUp_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        If Not Me.Enabled Then
            btnLookup.BackgroundImage = ImageList1.Images.Item(1)
        Else
            btnLookup.BackgroundImage = ImageList1.Images.Item(0)
        End If
        Me.BackColor = Color.White
    End Sub
    Private Sub FWLookUp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' F4 opens the master table through the parent form. Enter moves focus to the next
            ' control in tab order, wrapping at the end. Every other key is left to the text box.
            Select Case e.KeyCode
                Case Keys.F4
                    ShowMasterTable()
                Case Keys.Enter
                    Me.SelectNextControl(Me, True, True, True, True)
                    e.Handled = True
                Case Keys.Down
                    'clears the search flags if the selection has changed
                    If clsTable.Criteria <> Me.Text Then
                        clsTable.Criteria = Me.Text
                        Bof = False
                        Eof = False
                    End If
                    If Not Eof Then
                        clsTable.LoadRecordSet(eLookType.eForward)
                        ' If the forward load returns no rows, the same criterion is reloaded by
                        ' code so clsTable still holds the displayed record. Eof is then set, so
                        ' further Down presses beep instead of querying again.
                        If clsTable.RecordCount = 0 Then
                            clsTable.LoadRecordSet(eLookType.eCode)
                            Eof = True
                            Bof = False
                        End If
                        Me.PrimaryKey = clsTable.LookupID
                        Me.Text = clsTable.LookupCode
                        e.Handled = True
                        Me.SelectionStart = 0
                        Me.SelectAll()
                    Else : e.Handled = True
                        Me.SelectAll()
                        Beep()
                    End If
                Case Keys.Up
                    'clears the search flags if the selection has changed
                    If clsTable.Criteria <> Me.Text Then
                        clsTable.Criteria = Me.Text
                        Bof = False
                        Eof = False
                    End If
                    If Not Bof Then
                        clsTable.LoadRecordSet(eLookType.eBackWard)
                        ' Mirrors the Down case: if there are no earlier rows, the current code is
                        ' reloaded and Bof stops further Up queries until the text changes.
                        If clsTable.RecordCount = 0 Then
                            clsTable.LoadRecordSet(eLookType.eCode)
                            Bof = True
                            Eof = False
                        End If
                        Me.PrimaryKey = clsTable.LookupID
                        Me.Text = clsTable.LookupCode
                        e.Handled = True
                        Me.SelectionStart = 0
                        Me.SelectAll()
                    Else : e.Handled = True
                        Me.SelectAll()
                        Beep()
                    End If
                Case Else
                    e.Handled = False
            End Select

        Catch ex As SqlException
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub FWLookUp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        '   checks for edits or inserts
        Dim intCursorLoc As Integer = Me.SelectionStart
        ' The text and caret position are captured before any change, because the new text is
        ' built from the part left of the caret.
        Dim strLocalMe As String = Me.Text
        Dim strLastfound As String = Space(0)
        Dim strBuffer As String = e.KeyChar.ToString
        Try
            ErrorProvider1.SetError(Me, vbNullString)

            Select Case e.KeyChar
                ' Apostrophes and double quotes are rejected with an error indicator before they
                ' can reach Criteria.
                Case "'"c, Chr(34)
                    e.Handled = True
                    Beep()
                    ErrorProvider1.SetError(Me, "An apostrophe is not a valid character.  You must enter a valid alpha/numeric character.")
                    Exit Sub
                ' Return is swallowed and sent on as Tab, so pressing Enter moves to the next
                ' field.
                Case Chr(System.Windows.Forms.Keys.Return)
                    e.Handled = True
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                    Exit Sub
            End Select
            Select Case Asc(e.KeyChar)
                ' Backspace passes through to the text box unchanged and triggers no lookup.
                Case 8, 13 ' backspace or enter
                    e.Handled = False
                    Exit Sub
                ' Ctrl+C, Ctrl+V and Ctrl+X arrive as control codes 3, 22 and 24. They are passed
                ' through untouched so the clipboard works.
                Case 3, 22, 24     'copy/cut/paste
                    e.Handled = False
                    Exit Sub
                Case Else
                    ' For numeric tables each typed character must pass IsNumeric on its own;
                    ' anything else is blocked with an error indicator.
                    If clsTable.TypeCriteria = eTypeCriteria.NumericCriteria Then
                        If Not IsNumeric(e.KeyChar.ToString) Then
                            e.Handled = True
                            Beep()
                            ErrorProvider1.SetError(Me, "You must enter a valid numeric character.")
                            Exit Sub
                        End If
                    End If
                    ' Everything right of the caret is dropped and the key is appended, so a
                    ' selected autocomplete tail is overwritten. With "ACME", the caret at 2 and
                    ' "R" typed, the result is "ACR".
                    If intCursorLoc = 0 Then
                        strLocalMe = e.KeyChar
                    Else
                        strLocalMe = Me.Text
                        strLocalMe = strLocalMe.Substring(0, intCursorLoc) + e.KeyChar
                    End If
                    Me.Text = strLocalMe.ToUpper
                    clsTable.Criteria = strLocalMe.ToUpper
                    ' The uppercase prefix is looked up by code. Text is already set to the
                    ' prefix, so it stays if nothing fits.
                    clsTable.LoadRecordSet(eLookType.eCode)
                    If clsTable.RecordCount > 0 Then
                        strLastfound = clsTable.LookupCode
                        ' Autocomplete happens only when the found code starts with the typed
                        ' prefix. The length check keeps Substring from throwing when the found
                        ' code is shorter than the prefix. Example: text "A", caret 1, typed "C"
                        ' gives the prefix "AC"; a found code of "ACME" fills the box, and the
                        ' caret sits at 2 with "ME" selected.
                        If strLastfound.Length >= strLocalMe.Length Then
                            If strLastfound.Substring(0, strLocalMe.Length) = (UCase(strLocalMe)) Then
                                Me.PrimaryKey = clsTable.LookupID
                                Me.Text = clsTable.LookupCode
                                e.Handled = True
                                Me.SelectionStart = intCursorLoc + 1
                                Me.SelectionLength = Len(Me.Text)
                                Exit Sub
                            End If
                        End If
                    End If
                    ' No match: Text already holds the typed characters, so the key is marked
                    ' handled to avoid doubling it. The caret goes after the new character, and
                    ' PrimaryKey keeps its previous value until Validating resolves it.
                    e.Handled = True
                    Me.SelectionStart = intCursorLoc + 1
                    Exit Sub
            End Select
        Catch ex As SqlException
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub FWLookUp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Height is pinned to 21 on every resize, and the button is kept 20 pixels in from the
        ' right edge.
        Me.Height = 21
        btnLookup.Left = Me.Width - 20
    End Sub
    Private Sub FWLookUp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Validated
        ' Clears any indicator left by KeyPress or Validating once validation has succeeded.
        ErrorProvider1.SetError(Me, vbNullString)
        Me.Refresh()
    End Sub

    Private Sub FWLookUp_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        ' The uppercase text and key are captured before the lookup, because the lookup replaces
        ' clsTable's current record.
        Dim strLastFoundText As String = Me.Text.ToUpper
        Dim intLastFoundID As Int32 = Me.PrimaryKey
        Try
            ' Empty text is accepted without a lookup, and the key field is set to 1 directly.
            If Me.Text = Space(0) Then
                intPrimaryKey = 1
                e.Cancel = False
                ErrorProvider1.SetError(Me, vbNullString)
                Exit Sub
            End If
            ' When no table class exists, any text is accepted.
            If IsNothing(clsTable) Then
                e.Cancel = False
                ErrorProvider1.SetError(Me, vbNullString)
                Exit Sub
            End If
            '   someone typed in a value without selecting an item
            If Me.Text <> clsTable.LookupCode Then
                clsTable.Criteria = Me.Text
                clsTable.LoadRecordSet(eLookType.eCode)
                ' The text is accepted only when the code returned by the lookup equals it
                ' exactly. Otherwise the box and key are cleared, and e.Cancel keeps focus here.
                ' For example, "AC" is rejected if the lookup returns "ACME", even though
                ' autocomplete would have offered that code.
                If strLastFoundText = clsTable.LookupCode Then
                    Me.Text = clsTable.LookupCode
                    intPrimaryKey = clsTable.LookupID
                    ErrorProvider1.SetError(Me, vbNullString)
                    e.Cancel = False
                    Exit Sub

                End If
                PrimaryKey = 0
                Me.Text = Space(0)
                Me.SelectAll()
                clsTable.Criteria = Space(0)
                Beep()
                ErrorProvider1.SetError(Me, "You must enter a valid code")
                e.Cancel = True
            Else
                ' The text already matches clsTable's current code, so only the key needs to be
                ' taken from it.
                intPrimaryKey = clsTable.LookupID
                ErrorProvider1.SetError(Me, vbNullString)
                e.Cancel = False
            End If
        Catch ex As SqlException
            ' A failed lookup shows the error dialog and leaves e.Cancel untouched, so focus is
            ' not held in the box.
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()

        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Public Sub GetFirstCode()
        Try
            ' Each criteria type gets a fixed starting criterion before the forward load, so the
            ' first code can be read from clsTable.
            Select Case clsTable.TypeCriteria
                Case eTypeCriteria.DateCriteria
                    clsTable.Criteria = "01/01/1980"
                Case eTypeCriteria.NumericCriteria
                    clsTable.Criteria = "0"
                Case eTypeCriteria.StringCriteria
                    clsTable.Criteria = Space(0)
            End Select
            ' The load runs only on an open connection. When it is closed, the fields are copied
            ' from whatever record clsTable already holds.
            If Me.SQLConnection.State = ConnectionState.Open Then _
             clsTable.LoadRecordSet(eLookType.eForward)
            Me.Text = clsTable.LookupCode
            Me.PrimaryKey = clsTable.LookupID
            ' This is the only path that updates the Active property.
            Me.bActive = clsTable.LookupActive
            Me.SelectionStart = 0
            Me.SelectAll()

        Catch ex As SqlException
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Public Sub GetLastCode()
        Try
            ' Each criteria type gets a fixed criterion: today's date for date tables, and a long
            ' fixed string for the others. A backward load runs from it.
            Select Case clsTable.TypeCriteria
                Case eTypeCriteria.DateCriteria
                    clsTable.Criteria = Today.ToShortDateString
                Case eTypeCriteria.NumericCriteria
                    clsTable.Criteria = "99999999"
                Case eTypeCriteria.StringCriteria
                    clsTable.Criteria = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
            End Select

            If Me.SQLConnection.State = ConnectionState.Open Then _
              clsTable.LoadRecordSet(eLookType.eBackWard)
            ' MoveLastRec runs even when the connection was closed and no load took place. Unlike
            ' GetFirstCode, this method does not update bActive.
            clsTable.MoveLastRec()
            Me.Text = clsTable.LookupCode
            Me.PrimaryKey = clsTable.LookupID

            Me.SelectAll()
        Catch ex As SqlException
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Property ActiveName() As String
        Get
            ' if the active name is not set, then set it to the default of Active
            If strActiveName = Space(0) Then
                strActiveName = "Active"
            End If
            Return strActiveName
        End Get
        Set(ByVal Value As String)
            strActiveName = Value
        End Set
    End Property
    ' if we are at the beginning of the recordset
    Private Property Bof() As Boolean
        Get
            Return bBof
        End Get
        Set(ByVal Value As Boolean)
            bBof = Value
        End Set
    End Property
    ' if we are at the end of the recordset
    Private Property Eof() As Boolean
        Get
            Return bEof
        End Get
        Set(ByVal Value As Boolean)
            bEof = Value
        End Set
    End Property
    Private Sub FWLookUp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        ' The key is recorded on entry, so OriginalPrimaryKey reports the value the box had before
        ' any edits.
        lngOrigionalPrimaryKey = intPrimaryKey
        Me.SelectAll()
    End Sub
    Protected Property BasicTable() As ObnoZa.clsTableStandard
        Get
            Return Me.clsTable
        End Get
        Set(ByVal Value As ObnoZa.clsTableStandard)
            ' Setting this replaces clsTable directly. None of TableName, SQLConnection, Filter or
            ' SortOrder are copied onto the new object.
            clsTable = Value
        End Set
    End Property
    Protected ReadOnly Property SQLConnection() As System.Data.SqlClient.SqlConnection
        Get
            Return cnLocal
        End Get
    End Property
    Public ReadOnly Property OriginalPrimaryKey() As Long
        Get
            ' Widens the recorded Int32 key to Long.
            Return lngOrigionalPrimaryKey
        End Get
    End Property
    Public ReadOnly Property TableClass() As ObnoZa.clsTableStandard
        Get
            Return clsTable
        End Get
    End Property

    Public Property TableName() As String
        Get
            Return strTableName
        End Get
        Set(ByVal strValue As String)
            strTableName = strValue
        End Set
    End Property

    Public Property PrimaryKey() As Int32
        Get
            Return intPrimaryKey
        End Get
        Set(ByVal sValue As Int32)
            ' A plain store: assigning a key changes neither Text nor clsTable.
            intPrimaryKey = sValue
        End Set
    End Property
    Public ReadOnly Property Active() As Boolean
        Get
            Return bActive
        End Get
    End Property
    Public Property Filter() As String
        Get
            Return strFilter
        End Get
        Set(ByVal strValue As String)
            strFilter = strValue
            If Not IsNothing(clsTable) Then
                clsTable.Filter = strValue
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as Filter: it reaches clsTable only when clsTable exists. The sort order given to
    ''' InitializeLookup is handed on by CreateClassTable.
    ''' </summary>
    Public Property SortOrder() As String
        Get
            Return strSortOrder
        End Get
        Set(ByVal strValue As String)
            strSortOrder = strValue
            If Not IsNothing(clsTable) Then
                clsTable.SortOrder = strValue
            End If
        End Set
    End Property
    Private Sub CreateClassTable()
        Try

            ' Known table names get their own table class, and any other name falls back to
            ' clsBasicMasterTables.
            Select Case TableName
                Case "AdjustmentHeaderTable"
                    clsTable = New clsAdjustmentHeaderTable
                Case "CustomerCodeTable"
                    clsTable = New clsCustomerCodeTable
                Case "EmployeeMasterTable"
                    clsTable = New clsEmployeeTable
                Case "FluidTicketEntryTable"
                    clsTable = New clsFluidTicketEntryTable
                Case "JobCodeTable"
                    clsTable = New clsJobCodeTable
                Case "InvoiceHeaderTable"
                    clsTable = New clsInvoiceHeaderTable
                Case "PriceLevelTable"
                    clsTable = New clsPriceLevelTable
                Case "TankCodeTable"
                    clsTable = New clsTankCodeTable
                Case "LocationCodeTable"
                    clsTable = New clsLocationTable
                Case "PartCodeTable"
                    clsTable = New clsPartTable
                Case "POHeaderTable"
                    clsTable = New clsPOHeaderTable
                Case "PostedFluidTicketTable"
                    clsTable = New clsPostedFluidTicketTable
                Case "RepairCodeTable"
                    clsTable = New clsRepairCodeTable
                Case "ReturnHeaderTable"
                    clsTable = New clsReturnHeaderTable
                Case "ROHeaderTable"
                    clsTable = New clsROHeaderTable
                Case "ReceiveInventoryHeaderTable"
                    clsTable = New clsReceiveInventoryHeaderTable
                Case "SystemControlTable"
                    clsTable = New clsSystemControlTable
                Case "SecurityCodeTable"
                    clsTable = New clsSecurityCodeTable
                Case "TaxCodeTable"
                    clsTable = New clsTaxCodeTable
                Case "TireLocationTable"
                    clsTable = New clsTireLocationTable
                Case "TireInventoryTable"
                    clsTable = New clsTireInventoryTable
                Case "SuppliesHeaderTable"
                    clsTable = New clsSuppliesHeaderTable
                Case "TransferHeaderTable"
                    clsTable = New clsTransferHeaderTable
                Case "TypeFluidCodeTable"
                    clsTable = New clsTypeFluidCodeTable
                Case "UnitMasterTable"
                    clsTable = New clsUnitMasterTable
                Case "UnitStatusCodeTable"
                    clsTable = New clsUnitStatusCodeTable
                Case "VendorCodeTable"
                    clsTable = New clsVendorCodeTable
                Case Else
                    clsTable = New clsBasicMasterTables
            End Select

            ' The name and connection are set before InitializeClass, and the sort order only
            ' after it has run. strFilter is not copied here, so a Filter set before
            ' InitializeLookup reaches the new table class only if it is set again afterwards.
            clsTable.TableName = TableName
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            ' InitializeLookup's default sort order, "NONE", is not empty, so it is passed on as
            ' is. Only an explicit empty string skips this step.
            If SortOrder <> Space(0) Then
                clsTable.SortOrder = SortOrder
            End If
        Catch ex As SqlException
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Resolves the current text by code and overwrites the text and key with whatever clsTable
    ''' returns. Unlike Validating, it sets no error indicator and never rejects the text.
    ''' </summary>
    Public Shadows Sub Validate()
        Try
            clsTable.Criteria = Me.Text
            clsTable.LoadRecordSet(eLookType.eCode)
            Me.PrimaryKey = clsTable.LookupID
            Me.Text = clsTable.LookupCode
        Catch ex As SqlException
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Protected Overrides Sub OnCreateControl()
        'initialization code here
        btnLookup.Top = 0
        ' The button is a fixed 16 by 16 pixels at the top edge. TabStop is off, so Tab skips the
        ' button and moves between fields.
        btnLookup.Width = 16
        btnLookup.Height = 16
        btnLookup.TabStop = False

        btnLookup.BackColor = System.Drawing.SystemColors.Control
        btnLookup.BackgroundImage = ImageList1.Images.Item(0)
        Me.Text = Space(0)
        ' Upper casing makes typed letters arrive in uppercase, matching the ToUpper calls in
        ' KeyPress and Validating.
        Me.CharacterCasing = CharacterCasing.Upper
        Me.Refresh()
    End Sub
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        ' Selecting everything on focus lets the first keystroke replace the whole code.
        Me.SelectionStart = 0
        Me.SelectAll()
    End Sub

    ''' <summary>
    ''' Must run before any member that touches clsTable. cnLocal is set first, because
    ''' CreateClassTable reads it through SQLConnection. Since CreateClassTable catches its own
    ''' errors, frmParentForm is still assigned when table creation fails.
    ''' </summary>
    Public Sub InitializeLookup(ByVal cnSQL As SqlClient.SqlConnection, ByVal strTableName As String, ByVal frmParent As Form, Optional ByVal strSortOrder As String = "NONE")
        Try
            cnLocal = cnSQL
            TableName = strTableName
            ' This assigns the field, not the SortOrder property. CreateClassTable hands the value
            ' on to the new table class.
            Me.strSortOrder = strSortOrder
            CreateClassTable()
            frmParentForm = frmParent
        Catch ex As SqlException
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SQLError = ex
            ErrorForm.ShowDialog()
        Catch ex As Exception
            Dim ErrorForm As New FWRptShared.frmDisplayError
            ErrorForm.SystemError = ex
            ErrorForm.ShowDialog()
        End Try
    End Sub
    Private Sub ShowMasterTable()
        ' The table name is mapped to a lookup code in Msg, and the message goes to the parent
        ' form's PreProcessMessage; the parent decides what to open. Names not listed return
        ' without sending anything. This list differs from CreateClassTable's: AssemblyCodeTable,
        ' for example, appears only here.
        Dim mssgCurrent As New Message
        With mssgCurrent
            Select Case strTableName
                Case "AssemblyCodeTable"
                    .Msg = FWRptShared.eTableLookups.eAssemblyCodeTable
                Case "BinShelfCodeTable"
                    .Msg = FWRptShared.eTableLookups.eBinShelfTable
                Case "CategoryCodeTable"
                    .Msg = FWRptShared.eTableLookups.eCategoryCodeTable
                Case "ClassCodeTable"
                    .Msg = FWRptShared.eTableLookups.eClassCodeTable
                Case "ComponentCodeTable"
                    .Msg = FWRptShared.eTableLookups.eComponentCodeTable
                Case "CostCodeTable"
                    .Msg = FWRptShared.eTableLookups.eCostCodeTable
                Case "CustomerCodeTable"
                    .Msg = FWRptShared.eTableLookups.eCustomerCodeTable
                Case "DepartmentCodeTable"
                    .Msg = FWRptShared.eTableLookups.eDepartmentCodeTable
                Case "EmployeeMasterTable"
                    .Msg = FWRptShared.eTableLookups.eEmployeeMasterTable
                Case "JobCodeTable"
                    .Msg = FWRptShared.eTableLookups.eJobCodeTable
                Case "LicenseTypeCodeTable"
                    .Msg = FWRptShared.eTableLookups.eLicenseTypeCodeTable
                Case "LocationCodeTable"
                    .Msg = FWRptShared.eTableLookups.eLocationCodeTable
                Case "ManufacturerCodeTable"
                    .Msg = FWRptShared.eTableLookups.eManufacturerCodeTable
                Case "ModelCodeTable"
                    .Msg = FWRptShared.eTableLookups.eModelCodeTable
                Case "PartCodeTable"
                    .Msg = FWRptShared.eTableLookups.ePartCodeTable
                Case "PMGroupCodeTable"
                    .Msg = FWRptShared.eTableLookups.ePMGroupCodeTable
                Case "PriceLevelTable"
                    .Msg = FWRptShared.eTableLookups.ePriceLevelTable
                Case "ReasonCodeTable"
                    .Msg = FWRptShared.eTableLookups.eReasonCodeTable
                Case "RepairCodeTable"
                    .Msg = FWRptShared.eTableLookups.eRepairCodeTable
                Case "TankCodeTable"
                    .Msg = FWRptShared.eTableLookups.eTankCodeTable
                Case "TaxCodeTable"
                    .Msg = FWRptShared.eTableLookups.eTaxCodeTable
                Case "TermsCodeTable"
                    .Msg = FWRptShared.eTableLookups.eTermsCodeTable
                Case "TireDefinitionCodeTable"
                    .Msg = FWRptShared.eTableLookups.eTireDefinitionTable
                Case "TireLocationTable"
                    .Msg = FWRptShared.eTableLookups.eTireLocationTable
                Case "TireManufacturerCodeTable"
                    .Msg = FWRptShared.eTableLookups.eTireManufacturerTable
                Case "TireInventoryTable"
                    .Msg = FWRptShared.eTableLookups.eTireMasterTable
                Case "TrackerOtherCodeTable"
                    .Msg = FWRptShared.eTableLookups.eTrackerOtherCodeTable
                Case "TypeFluidCodeTable"
                    .Msg = FWRptShared.eTableLookups.eTypeFluidCodeTable
                Case "UnitRecurringChargeTable"
                    .Msg = FWRptShared.eTableLookups.eUnitCharges
                Case "UnitLicenseTable"
                    .Msg = FWRptShared.eTableLookups.eUnitLicenses
                Case "UnitComponentTable"
                    .Msg = FWRptShared.eTableLookups.eUnitComponents
                Case "UnitMasterTable"
                    .Msg = FWRptShared.eTableLookups.eUnitMasterTable
                Case "UnitMeterTable"
                    .Msg = FWRptShared.eTableLookups.eUnitMeters
                Case "UnitPartsTable"
                    .Msg = FWRptShared.eTableLookups.eUnitParts
                Case "UnitPictureTable"
                    .Msg = FWRptShared.eTableLookups.eUnitPictures
                Case "UnitPMScheduleTable"
                    .Msg = FWRptShared.eTableLookups.eUnitPMSched
                Case "UnitStatusCodeTable"
                    .Msg = FWRptShared.eTableLookups.eUnitStatusCodeTable
                Case "UnitTicklerTable"
                    .Msg = FWRptShared.eTableLookups.eUnitTicklers
                Case "VendorCodeTable"
                    .Msg = FWRptShared.eTableLookups.eVendorCodeTable
                Case Else
                    Exit Sub
            End Select
        End With
        ' Requires frmParentForm, which only InitializeLookup sets.
        frmParentForm.PreProcessMessage(mssgCurrent)
    End Sub

    Public Sub New()
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.

    End Sub

End Class
