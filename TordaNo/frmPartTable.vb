' Maintains part records on a data-entry form that is driven by events from its base form and from
' the clsTable record object. On BindRow, the current record is copied into the controls. On
' SaveRecord, the controls are copied back into clsTable before it is saved. Delete, field
' enabling and reporting each run in response to their own events. InitializeControls must attach
' the SQL connection to clsTable before anything else uses it. Every database step catches SQL and
' general errors and shows them in a modal error dialog.
Imports GarroRo
Imports FWReportClass

Partial Public Class frmPartTable

#Region "Table and Variables"
    'Declare table object
    Dim WithEvents clsTable As New clsPartTable
#End Region

#Region "Bind Record"
    ''' <summary>
    ''' The category lookup receives both its display code and its primary key, because the save
    ''' routine reads only the key back. The warranty integers are turned into text for the numeric
    ''' controls.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        'Bind the screen objects to the current table record
        Me.txtPartCode.Text = clsTable.fldStrPartCode
        Me.chkActive.Checked = clsTable.fldbActive
        Me.lookCategoryCode.Text = clsTable.fldStrCategoryCode
        Me.lookCategoryCode.PrimaryKey = clsTable.fldIntCategoryID
        Me.txtDescription.Text = clsTable.fldStrDescription
        Me.numWarrantyDays.Text = clsTable.fldIntWarrantyDays.ToString
        Me.numWarrantyMiles.Text = clsTable.fldIntWarrantyMiles.ToString
        Me.numWarrantyHours.Text = clsTable.fldIntWarrantyHours.ToString
    End Sub
#End Region

#Region "Delete/Enable/Generate"
    Private Sub frmPartTable_DeleteRecord() Handles Me.DeleteRecord
        ' Part ID 1 is a protected record. A delete attempt on it shows a warning and returns to
        ' browse mode without calling DeleteRecord.
        If clsTable.fldIntPartID = 1 Then
            MessageBox.Show("You can not delete the system constant UNKNOWN code.", _
            "DrabeDexVB.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
             MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.FormMode = eFormMode.BrowseMode
        Else
            ' SqlException is caught before the general Exception because it derives from it; in
            ' the reverse order the SQL-specific branch would never run. After an error the form
            ' mode is left as it was.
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

    Private Sub frmPartTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        ' While editing part ID 1, the code box stays disabled whatever bEnabled is, so the
        ' protected code cannot be renamed. The other fields follow bEnabled.
        If Me.FormMode = eFormMode.EditMode And clsTable.fldIntPartID = 1 Then
            Me.txtPartCode.Enabled = False
        Else
            Me.txtPartCode.Enabled = bEnabled
        End If
        Me.chkActive.Enabled = bEnabled
        Me.lookCategoryCode.Enabled = bEnabled
        Me.txtDescription.Enabled = bEnabled
        Me.numWarrantyDays.Enabled = bEnabled
        Me.numWarrantyMiles.Enabled = bEnabled
        Me.numWarrantyHours.Enabled = bEnabled
        ' Enabling the fields puts the cursor in the code box; disabling them returns focus to the
        ' toolbar's criteria.
        If bEnabled Then
            Me.txtPartCode.Focus()
        Else
            Me.MainToolBar.FocusCriteria()
        End If
    End Sub

    ''' <summary>
    ''' The report always lists only active parts, whatever record is on screen.
    ''' </summary>
    Private Sub frmPartTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim clsRpt As New FWReportClass.clsPartRpts
        clsRpt.ActiveOnly = True
        PrintReport(clsRpt, cmdOutput)
    End Sub
#End Region

#Region "Help and Initialize Controls"
    Private Sub frmPartTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        'Parts Maintenance Help
        HelpProvider1.SetHelpKeyword(Me, "Part Code")
    End Sub

    Private Sub frmPartTable_InitializeControls() Handles Me.InitializeControls
        'This code is called between New() and Load and allows the programmer to initialize object and variables
        Try
            'initialize callback functions and Bind SQLConnection object to Data Table
            Me.Text = Me.Name
            ' The connection must be set before InitializeClass, and objTable must be set so the
            ' base form works through this clsTable. If any step throws, the remaining setup is
            ' skipped.
            clsTable.SQLConnection = Me.SQLConnection
            'initialize table class with SQL Connection if not done in Fleet1Navigation specifying table name.
            clsTable.InitializeClass()
            'Standard Data table pointer to clsTable
            Me.objTable = clsTable

            'set the text box lengths
            Me.txtPartCode.TrimLength = 60
            ' Part code and description are forced to upper case as they are typed.
            Me.txtPartCode.CharacterCasing = CharacterCasing.Upper
            Me.txtDescription.TrimLength = 120
            Me.txtDescription.CharacterCasing = CharacterCasing.Upper
            ' The warranty fields accept integers only, which matches the CInt conversions in the
            ' save routine.
            Me.numWarrantyDays.TypeNumber = eTypeNumber.eInteger
            Me.numWarrantyHours.TypeNumber = eTypeNumber.eInteger
            Me.numWarrantyMiles.TypeNumber = eTypeNumber.eInteger
            'initialize look-ups
            Me.lookCategoryCode.InitializeLookup(Me.SQLConnection, "CategoryCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")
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

    Private Sub frmPartTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form always opens in browse mode, with its fields disabled through the EnableFields
        ' handler.
        Me.FormMode = eFormMode.BrowseMode
    End Sub

    Private Sub frmPartTable_SaveRecord() Handles Me.SaveRecord
        'Save all information on the screen to the database
        Try
            ' A warranty value outside the Integer range makes CInt throw, and the general catch
            ' reports that error before anything is saved.
            clsTable.fldStrPartCode = Me.txtPartCode.Text
            clsTable.fldbActive = Me.chkActive.Checked
            clsTable.fldIntCategoryID = Me.lookCategoryCode.PrimaryKey
            clsTable.fldStrDescription = Me.txtDescription.Text
            clsTable.fldIntWarrantyDays = CInt(Me.numWarrantyDays.Value)
            clsTable.fldIntWarrantyMiles = CInt(Me.numWarrantyMiles.Value)
            clsTable.fldIntWarrantyHours = CInt(Me.numWarrantyHours.Value)
            clsTable.SaveRecord()
            ' Browse mode is restored only after SaveRecord succeeds. On an error the form stays
            ' in edit mode so the entry can be corrected.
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
