' Turns a text box into a code lookup tied to one database table. InitializeLookup stores the
' connection, table name, sort order, security ID and system ID, then CreateClassTable builds the
' matching table object and works out whether unknown codes may be added. Typing fills in the
' first code that begins with the typed prefix, Up and Down step through codes, the button opens a
' browse dialog, and F2 asks the parent form to show the table's master screen. Successful lookups
' end by copying the table object's LookupID into PrimaryKey and its LookupCode into the text. On
' leaving, Validating runs ValidateCode, which keeps focus until the text is empty, matches a code
' or has been added, and most methods show database and other errors in an error dialog instead of
' rethrowing them.
Imports Microsoft.VisualBasic.Strings
Imports System.ComponentModel


Imports GarroRo

Public Class FWLookUp
    ''' <summary>
    ''' Table object built by CreateClassTable for the chosen TableName. Its Criteria, LoadRecordSet
    ''' results, LookupID and LookupCode are the state shared by every lookup path here. The key and
    ''' button handlers use it without a null check, so before InitializeLookup runs they end in the
    ''' error dialog.
    ''' </summary>
    Private WithEvents clsTable As clsTableStandard
    Private resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FWLookUp))

    ''' <summary>
    ''' Opens the browse dialog on the current text. The shared table object is loaded in browse
    ''' mode with at most 100 records and handed to the dialog. After the modal dialog closes, the
    ''' object's current LookupID and LookupCode become this control's key and text.
    ''' </summary>
    Private Sub btnLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        Try
            Dim frmBrowse As frmBrowseForm

            Cursor = Cursors.WaitCursor
            frmBrowse = New frmBrowseForm
            Me.Focus()
            ' The typed text is the starting criterion for the browse list.
            clsTable.Criteria = Me.Text
            clsTable.MaxRecords = 100
            clsTable.LoadRecordSet(FWShared.eLookType.eBrowse)
            ' The dialog gets this same table object, so the values read after ShowDialog come
            ' from whatever state the dialog left it in.
            frmBrowse.BasicTable = clsTable
            frmBrowse.ShowDialog()
            frmBrowse.Dispose()
            frmBrowse = Nothing
            ' This runs only after ShowDialog returns, because the dialog is modal, and the whole
            ' text is then selected so the next key replaces it.
            PrimaryKey = clsTable.LookupID
            Me.Text = clsTable.LookupCode
            Me.SelectionStart = 0
            Me.SelectAll()
        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the button image between index 0 when enabled and index 1 when disabled, and keeps the
    ''' box background white in both states.
    ''' </summary>
    Private Sub FWLookUp_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Enabled = False Then
            btnLookup.BackgroundImage = ImageList1.Images(1)
        Else
            btnLookup.BackgroundImage = ImageList1.Images(0)
        End If
        Me.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' F2 asks the parent form to show the master table. Up and Down page through codes from the
    ''' current text, using the Bof and Eof flags to stop at either end and beeping once an end is
    ''' reached. Every other key is left unhandled so KeyPress and the default text box handling see
    ''' it.
    ''' </summary>
    Private Sub FWLookUp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Cursor = Cursors.Default
            Select Case e.KeyCode
                Case Keys.F2
                    ShowMasterTable()
                    e.Handled = True
                Case Keys.Down
                    ' When the text no longer equals the table's criterion, a new walk starts from
                    ' the text and both end flags are cleared; otherwise the walk continues from
                    ' the existing criterion.
                    If clsTable.Criteria <> Me.Text Then
                        clsTable.Criteria = Me.Text
                        Bof = False
                        Eof = False
                    End If
                    If Eof = False Then
                        clsTable.LoadRecordSet(FWShared.eLookType.eForward)
                        ' Example: at the last code a forward load returns 0 records, so the
                        ' current text is reloaded by exact code and Eof is set. Further Down
                        ' presses then only beep until the text and criterion differ again.
                        If clsTable.Recordcount = 0 Then
                            clsTable.LoadRecordSet(FWShared.eLookType.eCode)
                            Eof = True
                            Bof = False
                        End If
                        PrimaryKey = clsTable.LookupID
                        Me.Text = clsTable.LookupCode
                        e.Handled = True
                        Me.SelectionStart = 0
                        Me.SelectAll()
                    Else
                        e.Handled = True
                        Me.SelectAll()
                        Beep()
                    End If
                Case Keys.Up
                    ' Same restart rule as Down: an edited text clears both end flags before
                    ' stepping.
                    If clsTable.Criteria <> Me.Text Then
                        clsTable.Criteria = Me.Text
                        Bof = False
                        Eof = False
                    End If

                    If Bof = False Then
                        clsTable.LoadRecordSet(FWShared.eLookType.eBackWard)

                        ' No earlier code exists: the current text is reloaded by exact code and
                        ' Bof is set, so later Up presses only beep.
                        If clsTable.Recordcount = 0 Then
                            clsTable.LoadRecordSet(FWShared.eLookType.eCode)
                            Bof = True
                            Eof = False
                        End If
                        PrimaryKey = clsTable.LookupID
                        Me.Text = clsTable.LookupCode
                        e.Handled = True
                        Me.SelectionStart = 0
                        Me.SelectAll()
                    Else
                        e.Handled = True
                        Me.SelectAll()
                        Beep()
                    End If
                Case Else
                    ' Keys not handled here fall through to KeyPress.
                    e.Handled = False
            End Select
        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Filters and auto-completes typed characters. Quotes are refused, Enter validates and tabs
    ''' on, and backspace and the clipboard keys pass through. Any other character replaces
    ''' everything after the caret; the text is uppercased and looked up, and a code starting with
    ''' that prefix fills the box with its untyped tail selected.
    ''' </summary>
    Private Sub FWLookUp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim intLocation As Integer
            Dim strText As String
            Dim strCompare As String

            intLocation = Me.SelectionStart
            strText = Me.Text
            strCompare = Space(0)

            Cursor = Cursors.Default
            ' Clears any earlier error so only the message for this key can show.
            Me.ErrorProvider1.SetError(Me, Nothing)
            Select Case e.KeyChar
                ' Single and double quotes are swallowed with a beep and an error icon, so they
                ' never reach the text or the criterion.
                Case "'", Chr(34)
                    e.Handled = True
                    Beep()
                    Me.ErrorProvider1.SetError(Me, "An apostrophe is not a valid character.  You must enter a valid alpha/numeric character.")
                ' Enter moves on with a Tab only when ValidateCode accepts the text; otherwise
                ' focus stays, and ValidateCode has already set the error.
                Case Chr(13)
                    e.Handled = True
                    If Me.ValidateCode = True Then
                        SendKeys.Send("{Tab}")
                    End If
                Case Else

                Select Case Asc(e.KeyChar)
                    Case 8  'backspace
                        e.Handled = False
                    Case 13 'enter
                        e.Handled = False
                    ' Ctrl+C, Ctrl+V and Ctrl+X arrive as characters 3, 22 and 24 and are passed
                    ' through unchanged.
                    Case 3, 22, 24      'Copy / Paste and cut
                        e.Handled = False
                    Case Else
                        ' For numeric tables only characters that IsNumeric accepts get through;
                        ' Exit Sub still runs the Finally block.
                        If clsTable.TypeCriteria = FWShared.eTypeCriteria.NumericCriteria Then
                            If IsNumeric(e.KeyChar.ToString) = False Then
                                e.Handled = True
                                Beep()
                                ErrorProvider1.SetError(Me, "You must enter a valid numeric character.")
                                Exit Sub
                            End If
                        End If
                        ' Anything after the caret, including a selected auto-completed tail, is
                        ' dropped. The new text is the part before the caret plus the key, or only
                        ' the key when the caret is at 0.
                        If intLocation = 0 Then
                            strText = e.KeyChar
                        Else
                            strText = Me.Text
                            strText = strText.Substring(0, intLocation) & e.KeyChar
                        End If
                        ' Example: text "AB" with the caret at 2 and the key "c" gives "ABC". Both
                        ' the text and the criterion become "ABC" before an exact-code load runs.
                        Me.Text = strText.ToUpper
                        clsTable.Criteria = strText.ToUpper
                        clsTable.LoadRecordSet(FWShared.eLookType.eCode)
                        If clsTable.Recordcount > 0 Then
                            strCompare = clsTable.LookupCode
                            ' The length is checked first so that Substring cannot run past the
                            ' end of a returned code shorter than the typed text.
                            If strCompare.Length >= strText.Length Then
                                ' Example: the returned code "ABCD" starts with "ABC", so the box
                                ' shows "ABCD", the caret goes to 3 and "D" is selected, letting
                                ' the next key overwrite it.
                                If strCompare.Substring(0, strText.Length) = UCase(strText) Then
                                    PrimaryKey = clsTable.LookupID
                                    Me.Text = clsTable.LookupCode
                                    e.Handled = True
                                    Me.SelectionStart = intLocation + 1
                                    Me.SelectionLength = Len(Me.Text)
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' No code matches, so the typed text stays as set above. The key is still
                        ' marked handled because the text already holds it, and the caret moves
                        ' past the new character.
                        e.Handled = True
                        Me.SelectionStart = intLocation + 1
                End Select
            End Select

        Catch SQLExcept As System.Data.SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' On every resize the height is held at 21 and the button is kept 20 pixels in from the right
    ''' edge.
    ''' </summary>
    Private Sub FWLookUp_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Me.Height = 21
        Me.btnLookup.Left = Me.Width - 20
    End Sub

    ''' <summary>
    ''' Clears the error icon once validation has passed.
    ''' </summary>
    Private Sub FWLookUp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Validated
        Me.ErrorProvider1.SetError(Me, Nothing)
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Cancels the focus change while ValidateCode rejects the text, so the user cannot leave the
    ''' box with an unknown code.
    ''' </summary>
    Private Sub FWLookUp_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        Try
            If Me.ValidateCode = True Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the lowest code. It sets a criterion below any expected value for the table's
    ''' criteria type, loads forward and takes that record. It also copies the record's active flag
    ''' into Active. For any other criteria type, the existing criterion is kept.
    ''' </summary>
    Sub GetFirstCode()
        Try
            Select Case clsTable.TypeCriteria
                Case FWShared.eTypeCriteria.DateCriteria
                    'DATE
                    clsTable.Criteria = "01/01/1980"
                Case FWShared.eTypeCriteria.NumericCriteria
                    'Number
                    clsTable.Criteria = "0"
                Case FWShared.eTypeCriteria.StringCriteria
                    'Variable Characters
                    clsTable.Criteria = Space(0)
            End Select
            clsTable.LoadRecordSet(FWShared.eLookType.eForward)
            Me.Text = clsTable.LookupCode
            PrimaryKey = clsTable.LookupID
            bActive = clsTable.LookupActive
            Me.SelectionStart = 0
            Me.SelectAll()
        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the highest code. It uses a high criterion for each type (today's date, 99999999 or
    ''' a run of Z characters), loads backward and calls MoveLastRec before reading the record.
    ''' Unlike GetFirstCode, it leaves Active unchanged.
    ''' </summary>
    Sub GetLastCode()

        Try
            Select Case clsTable.TypeCriteria
                Case FWShared.eTypeCriteria.DateCriteria
                    'DATE
                    clsTable.Criteria = Today.ToShortDateString
                Case FWShared.eTypeCriteria.NumericCriteria
                    'Number
                    clsTable.Criteria = "99999999"
                Case FWShared.eTypeCriteria.StringCriteria
                    'Variable Characters
                    clsTable.Criteria = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
            End Select
            clsTable.LoadRecordSet(FWShared.eLookType.eBackWard)
            clsTable.MoveLastRec()
            Me.Text = clsTable.LookupCode
            PrimaryKey = clsTable.LookupID
            Me.SelectAll()
        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private strActiveName As String = Space(0)
    Private strUserName As String
    ''' <summary>
    ''' The getter replaces an empty value with "Active" and stores it, so that default remains on
    ''' later reads.
    ''' </summary>
    Private Property ActiveName() As String
        Get
            Select Case strActiveName
                Case Space(0)
                    strActiveName = "Active"
            End Select

            Return strActiveName
        End Get
        Set(ByVal Value As String)
            strActiveName = Value
        End Set
    End Property
    ''' <summary>
    ''' Set when Up found no earlier code. It is cleared when the text and criterion differ, or when
    ''' Down reaches the end.
    ''' </summary>
    Private bBof As Boolean = False
    Private Property Bof() As Boolean
        Get
            Return bBof
        End Get
        Set(ByVal Value As Boolean)
            bBof = Value
        End Set
    End Property
    ''' <summary>
    ''' Set when Down found no later code. It is cleared when the text and criterion differ, or when
    ''' Up reaches the start.
    ''' </summary>
    Private bEof As Boolean = False
    Private Property Eof() As Boolean
        Get
            Return bEof
        End Get
        Set(ByVal Value As Boolean)
            bEof = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the key as it was when focus arrived; OriginalPrimaryKey exposes it for comparison
    ''' with PrimaryKey afterwards.
    ''' </summary>
    Private Sub FWLookUp_Enter(sender As Object, e As System.EventArgs) Handles Me.Enter
        lngOrigionalPrimaryKey = intPrimaryKey
        SelectAll()
    End Sub

#Region "Properties/variables"

#Region "Class Object Variables"
    ''' <summary>
    ''' Connection stored by InitializeLookup. It is given to the table object and used for the
    ''' security query.
    ''' </summary>
    Private cnLocal As SqlClient.SqlConnection
    ''' <summary>
    ''' Lets derived controls read or replace the table object directly, bypassing CreateClassTable.
    ''' </summary>
    Protected Property BasicTable() As clsTableStandard
        Get
            Return clsTable
        End Get
        Set(ByVal Value As clsTableStandard)
            clsTable = Value
        End Set
    End Property
    Protected ReadOnly Property SQLConnection() As SqlClient.SqlConnection
        Get
            Return cnLocal
        End Get
    End Property
    Private intSystemID As Integer = 0
    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(value As Integer)
            intSystemID = value
        End Set
    End Property
#End Region
#Region "Primary Key"
    Private lngOrigionalPrimaryKey As Long = 0
    Public ReadOnly Property OriginalPrimaryKey() As Long
        Get
            Return lngOrigionalPrimaryKey
        End Get
    End Property
    Public ReadOnly Property TableClass() As clsTableStandard
        Get
            TableClass = Me.clsTable
        End Get
    End Property

#End Region
#Region "TableName"
    Private strTableName As String = Space(0)
    Public Property TableName() As String
        Get
            Return strTableName
        End Get
        Set(ByVal Value As String)
            strTableName = Value
        End Set
    End Property
#End Region
#Region "PrimaryKey"
    ''' <summary>
    ''' Key of the selected record. ValidateCode sets it to 1 for an empty box and to 0 when a typed
    ''' code is not found.
    ''' </summary>
    Private intPrimaryKey As Integer = 0
    Public Property PrimaryKey() As Integer
        Get
            Return intPrimaryKey
        End Get
        Set(ByVal Value As Integer)
            intPrimaryKey = Value
        End Set
    End Property
#End Region
#Region "RecordCount"
    Private intRecordCount As Integer = 0
#End Region
#Region "SortOrder"
    Private strSortOrder As String = Space(0)
#End Region
#Region "Active"
    ''' <summary>
    ''' Starts True and is changed only by GetFirstCode.
    ''' </summary>
    Private bActive As Boolean = True
    Public ReadOnly Property Active() As Boolean
        Get
            Return bActive
        End Get
    End Property
#End Region
#Region "Filter"
    ''' <summary>
    ''' Setting Filter forwards the value to the table object at once when one exists; otherwise the
    ''' value is only stored here.
    ''' </summary>
    Private strFilter As String = Space(0)
    Public Property Filter() As String
        Get
            Return strFilter
        End Get
        Set(ByVal Value As String)
            strFilter = Value
            If Not IsNothing(clsTable) Then
                clsTable.Filter = Value
            End If
        End Set
    End Property
#End Region
#Region "SortOrder"
    ''' <summary>
    ''' Like Filter, the value goes straight to the table object if it exists. InitializeLookup
    ''' writes the field directly, and CreateClassTable applies it later.
    ''' </summary>
    Public Property SortOrder() As String
        Get
            Return strSortOrder
        End Get
        Set(ByVal Value As String)
            strSortOrder = Value
            If Not IsNothing(clsTable) Then
                clsTable.SortOrder = Value
            End If
        End Set
    End Property
#End Region

#Region "Security"
    Private lngSecurityID As Integer
    Public Property SecurityID() As Integer
        Get
            Return lngSecurityID
        End Get
        Set(ByVal Value As Integer)
            lngSecurityID = Value
        End Set
    End Property
#End Region
#End Region
    ''' <summary>
    ''' Decides whether the text is acceptable and sets the key to match. Empty text, or no table
    ''' object, passes. Text equal to the table's current code reuses its ID without a query.
    ''' Otherwise an exact-code lookup runs, and on no match the method either offers to add the
    ''' code or clears the box.
    ''' </summary>
    Private Function ValidateCode() As Boolean
        Dim strCode As String

        strCode = Me.Text.ToUpper
        Cursor = Cursors.Default

        Try
            ' An empty box counts as valid and sets the key to 1.
            If Me.Text = Space(0) Then
                intPrimaryKey = 1
                ErrorProvider1.SetError(Me, Nothing)
                Return True
            End If
            If IsNothing(clsTable) Then
                ErrorProvider1.SetError(Me, Nothing)
                Return True
            End If
            ' A query runs only when the text differs from the code already loaded.
            If Me.Text <> clsTable.LookupCode Then
                clsTable.Criteria = Me.Text
                clsTable.LoadRecordSet(FWShared.eLookType.eCode)
                ' strCode is the uppercased text, so the comparison is against that uppercased
                ' form.
                If strCode = clsTable.LookupCode Then
                    Me.Text = clsTable.LookupCode
                    intPrimaryKey = clsTable.LookupID
                    ErrorProvider1.SetError(Me, Nothing)
                    Return True
                Else
                    ' Any failed match zeroes the key before choosing between adding the code and
                    ' rejecting it.
                    intPrimaryKey = 0
                    If bCanAddFromLookup = True Then
                        ' Button2, which is No, is the default, so pressing Enter on the prompt
                        ' declines the add.
                        If MessageBox.Show("Do you want to add this code?", "Warning Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = vbYes Then
                            ' The add sequence is: browse load, NewRecord, AddCodeFromLookup with
                            ' the typed code, then SaveRecord. After it, the table's LookupCode
                            ' and LookupID are read into the box and the key.
                            clsTable.LoadRecordSet(FWShared.eLookType.eBrowse)
                            clsTable.NewRecord()
                            clsTable.AddCodeFromLookup(strCode)
                            clsTable.SaveRecord()
                            Me.Text = clsTable.LookupCode
                            intPrimaryKey = clsTable.LookupID
                            ErrorProvider1.SetError(Me, Nothing)
                            Return True
                        Else
                            ' Declining keeps the typed text and the focus so the user can correct
                            ' the code.
                            Me.Focus()
                            Me.SelectAll()
                            Beep()
                            ErrorProvider1.SetError(Me, "You must enter a valid code")
                            Return False
                        End If
                    Else
                        ' Adding is not allowed, so the text and criterion are cleared and the
                        ' next lookup starts from nothing.
                        PrimaryKey = 0
                        Text = Space(0)
                        SelectAll()
                        clsTable.Criteria = Space(0)
                        Beep()
                        ErrorProvider1.SetError(Me, "You must enter a valid code")
                        Return False
                    End If
                End If
            Else
                ' The text already equals the loaded code, so its ID is taken without a query.
                intPrimaryKey = clsTable.LookupID
                ErrorProvider1.SetError(Me, Nothing)
                Return True
            End If
        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

#Region "Class Routines"
    ''' <summary>
    ''' Picks the table class by TableName. Any name not listed gets the generic basic master table
    ''' class, which still receives that name below.
    ''' </summary>
    Private Sub CreateClassTable()
        Try
            Select Case TableName
                Case "AdjustmentHeaderTable"
                    Me.clsTable = New GarroRo.clsAdjustmentHeaderTable

                Case "CustomerCodeTable"
                    Me.clsTable = New GarroRo.clsCustomerCodeTable
                Case "ContractCodeTable"
                    Me.clsTable = New GarroRo.clsContractCodeTable

                Case "EmployeeMasterTable"
                    Me.clsTable = New GarroRo.clsEmployeeTable
                Case "FluidTicketEntryTable"
                    Me.clsTable = New GarroRo.clsFluidTicketEntryTable
                Case "InvoiceHeaderTable"
                    Me.clsTable = New GarroRo.clsInvoiceHeaderTable
                Case "JobCodeTable"
                    Me.clsTable = New GarroRo.clsJobCodeTable
                Case "PriceLevelTable"
                    Me.clsTable = New GarroRo.clsPriceLevelTable
                Case "TankCodeTable"
                    Me.clsTable = New GarroRo.clsTankCodeTable
                Case "LocationCodeTable"
                    Me.clsTable = New GarroRo.clsLocationTable
                Case "PartCodeTable"
                    Me.clsTable = New GarroRo.clsPartTable
                Case "POHeaderTable"
                    Me.clsTable = New GarroRo.clsPOHeaderTable

                Case "PostedFluidTicketTable"
                    Me.clsTable = New GarroRo.clsPostedFluidTicketTable

                Case "ReceiveInventoryHeaderTable"
                    Me.clsTable = New GarroRo.clsReceIveInventoryHeaderTable
                Case "ReceivePOHeaderTable"
                    Me.clsTable = New GarroRo.clsReceivePOHeaderTable

                Case "RepairCodeTable"
                    Me.clsTable = New GarroRo.clsRepairCodeTable

                Case "ReturnHeaderTable"
                    Me.clsTable = New GarroRo.clsReturnHeaderTable
                Case "ROHeaderTable"
                    Me.clsTable = New GarroRo.clsROHeaderTable
                Case "SecurityCodeTable"
                    Me.clsTable = New GarroRo.clsSecurityCodeTable

                Case "TaxCodeTable"
                    Me.clsTable = New GarroRo.clsTaxCodeTable
                Case "TireLocationTable"
                    Me.clsTable = New GarroRo.clsTireLocationTable
                Case "TireInventoryTable"
                    Me.clsTable = New GarroRo.clsTireInventoryTable
                Case "SuppliesHeaderTable"
                    Me.clsTable = New GarroRo.clsSuppliesHeaderTable
                Case "TransferHeaderTable"
                    Me.clsTable = New GarroRo.clsTransferHeaderTable
                Case "TypeFluidCodeTable"
                    Me.clsTable = New GarroRo.clsTypeFluidCodeTable
                Case "UnitMasterTable"
                    Me.clsTable = New GarroRo.clsUnitMasterTable
                Case "UnitStatusCodeTable"
                    Me.clsTable = New GarroRo.clsUnitStatusCodeTable

                Case "VendorCodeTable"
                    Me.clsTable = New GarroRo.clsVendorCodeTable
                Case Else
                    Me.clsTable = New GarroRo.clsBasicMasterTables
            End Select

            ' The name, connection and system ID are set before InitializeClass. The sort order is
            ' applied after it, and only when not empty. The add permission is worked out last
            ' because it reads TableName and SecurityID.
            clsTable.TableName = TableName
            clsTable.SQLConnection = SQLConnection
            clsTable.SystemID = SystemID
            clsTable.InitializeClass()
            If SortOrder <> Space(0) Then
                clsTable.SortOrder = SortOrder
            End If
            ValidateCanAddFromLookup()
        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the current text by exact code and takes whatever key and code the table object
    ''' returns. It does no error icon, add prompt or focus handling.
    ''' </summary>
    Public Sub Validate()
        Try
            clsTable.Criteria = Me.Text
            clsTable.LoadRecordSet(FWShared.eLookType.eCode)
            PrimaryKey = clsTable.LookupID
            Me.Text = clsTable.LookupCode
        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Whether ValidateCode may offer to add an unknown code. It stays False until
    ''' ValidateCanAddFromLookup sets it.
    ''' </summary>
    Private bCanAddFromLookup As Boolean = False
    ''' <summary>
    ''' Sets bCanAddFromLookup from TableName and SecurityID. The tables in the first three cases
    ''' never allow adding, and a SecurityID of 0 always does. Otherwise the table name is mapped to
    ''' a security item whose permission row is read from SecurityPermissionTable.
    ''' </summary>
    Private Sub ValidateCanAddFromLookup()
        Dim strSecurityItem As String = Space(0)
        Dim cmdSecurity As New SqlClient.SqlCommand
        Dim adpSecurity As New SqlClient.SqlDataAdapter
        Dim drSecurity As DataRow
        Dim dtSecurity As New DataTable

        Select Case TableName
            Case "AdjustmentHeaderTable", "FluidTicketEntryTable", "POHeaderTable", "PostedFluidTicketTable"
                bCanAddFromLookup = False
            Case "ReturnHeaderTable", "ROHeaderTable", "ReceivePOHeaderTable"
                bCanAddFromLookup = False
            Case "SecurityCodeTable", "SuppliesHeaderTable", "TransferHeaderTable", "TireInventoryTable", "UnitMasterTable"
                bCanAddFromLookup = False
            Case Else
                ' A SecurityID of 0 skips the permission query and allows adding.
                If SecurityID <> 0 Then
                    Try
                        Select Case TableName
                            Case "EmployeeMasterTable"
                                strSecurityItem = "Employee Master Table"
                            Case "JobCodeTable"
                                strSecurityItem = "Job Code Table"
                            Case "PriceLevelTable"
                                strSecurityItem = "Price Level Table"
                            Case "TankCodeTable"
                                strSecurityItem = "Tank Code Table"
                            Case "LocationCodeTable"
                                strSecurityItem = "Location Code Table"
                            Case "PartCodeTable"
                                strSecurityItem = "Part Code Table"
                            Case "RepairCodeTable"
                                strSecurityItem = "Repair Code Table"
                            Case "TaxCodeTable"
                                strSecurityItem = "Tax Code Table"
                            Case "TireLocationTable"
                                strSecurityItem = "Tire Location Code Table"
                            Case "TireInventoryTable"
                                strSecurityItem = "Tire Inventory Table"
                            Case "TypeFluidCodeTable"
                                strSecurityItem = "Type Fluid Code Table"
                            Case "UnitMasterTable"
                                strSecurityItem = "Unit Master Table"
                            Case "UnitStatusCodeTable"
                                strSecurityItem = "Unit Status Code Table"
                            Case "VendorCodeTable"
                                strSecurityItem = "Vendor Code Table"
                            Case "AssemblyCodeTable"
                                strSecurityItem = "Assembly Code Table"
                            Case "BinShelfCodeTable"
                                strSecurityItem = "Bin Shelf Code Table"
                            Case "CategoryCodeTable"
                                strSecurityItem = "Category Code Table"
                            Case "ClassCodeTable"
                                strSecurityItem = "Class Code Table"
                            Case "ComponentCodeTable"
                                strSecurityItem = "Component Code Table"
                            Case "CostCodeTable"
                                strSecurityItem = "Cost Code Table"
                            Case "DepartmentCodeTable"
                                strSecurityItem = "Department Code Table"
                            Case "LicenseTypeCodeTable"
                                strSecurityItem = "License Code Table"
                            Case "ManufacturerCodeTable"
                                strSecurityItem = "Manufacturer Code Table"
                            Case "ModelCodeTable"
                                strSecurityItem = "Model Code Table"
                            Case "PMGroupCodeTable"
                                strSecurityItem = "PM Group Code Table"
                            Case "ReasonCodeTable"
                                strSecurityItem = "Reason Code Table"
                            Case "TermsCodeTable"
                                strSecurityItem = "Terms Code Table"
                            Case "TireDefinitionCodeTable"
                                strSecurityItem = "Tire Definition Code Table"
                            Case "TireManufacturerCodeTable"
                                strSecurityItem = "Tire Manufacturer Code Table"
                            Case "TrackerOtherCodeTable"
                                strSecurityItem = "Other Code Table"
                            ' A table with no security item never allows adding, and the query is
                            ' skipped.
                            Case Else
                                bCanAddFromLookup = False
                                Exit Sub
                        End Select

                        cmdSecurity.Connection = SQLConnection
                        cmdSecurity.CommandTimeout = FWShared.constIntTimeOut
                        ' Both values travel as parameters, so neither the security ID nor the
                        ' security item is written into the SQL text.
                        cmdSecurity.CommandText = "Select Granted, ReadOnly From SecurityPermissionTable Where SecurityID = @SecurityID AND SecurityItem = @SecurityItem"
                        cmdSecurity.Parameters.AddWithValue("@SecurityID", SecurityID)
                        cmdSecurity.Parameters.AddWithValue("@SecurityItem", strSecurityItem)
                        adpSecurity.SelectCommand = cmdSecurity
                        adpSecurity.Fill(dtSecurity)

                        ' Example: Granted True with ReadOnly False allows adding, while Granted
                        ' False, or ReadOnly True, refuses it. CStr of a Boolean value gives
                        ' "True" or "False". With no row returned, the flag keeps its earlier
                        ' value.
                        If dtSecurity.Rows.Count > 0 Then
                            drSecurity = dtSecurity.Rows(0)
                            If CStr(drSecurity.Item("Granted")) = "False" Then
                                bCanAddFromLookup = False
                            ElseIf CStr(drSecurity.Item("ReadOnly")) = "True" Then
                                bCanAddFromLookup = False
                            Else
                                bCanAddFromLookup = True
                            End If
                        End If
                        drSecurity = Nothing
                        dtSecurity = Nothing
                        adpSecurity = Nothing
                        cmdSecurity = Nothing

                    Catch SQLExcept As SqlClient.SqlException
                        Dim frmSQLError As New FWShared.frmDisplayError
                        frmSQLError.SQLError = SQLExcept
                        frmSQLError.ShowDialog()

                    Catch ex As Exception
                        Dim frmERR As New FWShared.frmDisplayError
                        frmERR.SystemError = ex
                        frmERR.ShowDialog()
                    End Try
                Else
                    bCanAddFromLookup = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fixes the button at 16 by 16 pixels at the top, out of the tab order, showing the enabled
    ''' image. It also empties the box and sets upper-case casing, so the TextBox itself uppercases
    ''' typed text.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        btnLookup.Top = 0
        btnLookup.Width = 16
        btnLookup.Height = 16
        btnLookup.TabStop = False
        btnLookup.BackColor = SystemColors.Control
        btnLookup.BackgroundImage = ImageList1.Images(0)
        Me.Text = Space(0)
        Me.CharacterCasing = CharacterCasing.Upper
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Selects the whole text whenever focus arrives, so the next key replaces it.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        Me.SelectionStart = 0
        Me.SelectAll()
    End Sub
    ''' <summary>
    ''' Must run before the control is used. It stores the connection, table name, sort order,
    ''' security ID and system ID, then builds the table object, which reads all of them, and
    ''' finally keeps the parent form for F2. The default sort order "NONE" is not empty, so
    ''' CreateClassTable forwards it to the table object.
    ''' </summary>
    Public Sub InitializeLookup(ByVal cnSQL As SqlClient.SqlConnection, _
                         ByVal strTableName As String, _
                         ByVal frmParent As System.Windows.Forms.Form, _
                         ByVal intSecurityID As Integer, _
                         ByVal intLocalSystemID As Integer, _
                         Optional ByVal strSortOrder As String = "NONE")
        Try
            cnLocal = cnSQL
            TableName = strTableName
            ' Writes the field rather than the property; CreateClassTable applies the value to the
            ' new table object.
            Me.strSortOrder = strSortOrder
            SecurityID = intSecurityID
            SystemID = intLocalSystemID
            CreateClassTable()
            frmParentForm = frmParent

        Catch SQLExcept As SqlClient.SqlException
            Dim frmSQLError As New FWShared.frmDisplayError
            frmSQLError.SQLError = SQLExcept
            frmSQLError.ShowDialog()
        Catch ex As Exception
            Dim frmERR As New FWShared.frmDisplayError
            frmERR.SystemError = ex
            frmERR.ShowDialog()
        End Try
    End Sub
#End Region
#Region "Parent Form"
    ''' <summary>
    ''' Form that receives the F2 message from ShowMasterTable; InitializeLookup sets it.
    ''' </summary>
    Private frmParentForm As Windows.Forms.Form
    ''' <summary>
    ''' Maps TableName to a message number from FWShared.eTableLookups and passes the message to the
    ''' parent form's PreProcessMessage. A name not listed here returns without sending anything.
    ''' </summary>
    Private Sub ShowMasterTable()
        Dim ShowTable As System.Windows.Forms.Message
        ShowTable = New Message
        Select Case strTableName
            Case "AssemblyCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eAssemblyCodeTable
            Case "BinShelfCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eBinShelfTable
            Case "CategoryCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eCategoryCodeTable
            Case "ClassCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eClassCodeTable
            Case "ComponentCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eComponentCodeTable
            Case "ContractCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eContractCodeTable
            Case "CostCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eCostCodeTable
            Case "CustomerCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eCustomerCodeTable
            Case "DepartmentCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eDepartmentCodeTable
            Case "EmployeeMasterTable"
                ShowTable.Msg = FWShared.eTableLookups.eEmployeeMasterTable
            Case "JobCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eJobCodeTable
            Case "LicenseTypeCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eLicenseTypeCodeTable
            Case "LocationCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eLocationCodeTable
            Case "ManufacturerCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eManufacturerCodeTable
            Case "ModelCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eModelCodeTable
            Case "PartCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.ePartCodeTable
            Case "PMGroupCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.ePMGroupCodeTable
            Case "PriceLevelTable"
                ShowTable.Msg = FWShared.eTableLookups.ePriceLevelTable
            Case "ReasonCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eReasonCodeTable
            Case "RepairCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eRepairCodeTable
            Case "TankCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eTankCodeTable
            Case "TaxCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eTaxCodeTable
            Case "TermsCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eTermsCodeTable
            Case "TireDefinitionCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eTireDefinitionTable
            Case "TireLocationTable"
                ShowTable.Msg = FWShared.eTableLookups.eTireLocationTable
            Case "TireManufacturerCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eTireManufacturerTable
            Case "TireInventoryTable"
                ShowTable.Msg = FWShared.eTableLookups.eTireMasterTable
            Case "TrackerOtherCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eTrackerOtherCodeTable
            Case "TypeFluidCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eTypeFluidCodeTable
            Case "UnitRecurringChargeTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitCharges
            Case "UnitLicenseTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitLicenses
            Case "UnitComponentTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitComponents
            Case "UnitMasterTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitMasterTable
            Case "UnitMeterTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitMeters
            Case "UnitPartsTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitParts
            Case "UnitPictureTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitPictures
            Case "UnitPMScheduleTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitPMSched
            Case "UnitStatusCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitStatusCodeTable
            Case "UnitTicklerTable"
                ShowTable.Msg = FWShared.eTableLookups.eUnitTicklers
            Case "VendorCodeTable"
                ShowTable.Msg = FWShared.eTableLookups.eVendorCodeTable
            Case Else
                Exit Sub
        End Select
        frmParentForm.PreProcessMessage(ShowTable)

    End Sub
#End Region

    ''' <summary>
    ''' Builds only the designer components; the control has no table object until InitializeLookup
    ''' runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
End Class
