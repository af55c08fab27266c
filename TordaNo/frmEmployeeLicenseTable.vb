#Region " Imports "
Imports GarroRo
Imports FWReportClass
Imports FWShared
#End Region
''' <summary>
''' Edit screen for one employee license record, bound through clsTable to the base form's table
''' handling.
''' </summary>
Public Class frmEmployeeLicenseTable
    Inherits TordaNo.frmStandard
#Region " Local Variables "
    ''' <summary>
    ''' WithEvents lets clsTable_BindRow receive BindRow from this instance.
    ''' </summary>
    Private WithEvents clsTable As clsEmployeeLicenseTable
#End Region
#Region " Property Procedures "
#End Region
#Region " Class Related Code "
    Public Sub New()
        MyBase.New()

        '                Force the table class to initialize
        '--------------------------------------------------------------------
        clsTable = New clsEmployeeLicenseTable()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region " Form Related Code "
    ''' <summary>
    ''' Copies the current row from clsTable into the screen controls.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        lookEmployeeCode.Text = clsTable.fldStrEmployeeCode
        'bind our primary key to the lookup, if DeleteRecord occurs then primary key will 
        'be set to 0 and the lookup will be cleared of its previous data
        lookEmployeeCode.PrimaryKey = clsTable.fldIntEmployeeID

        lookLicenseTypeCode.Text = clsTable.fldStrLicenseTypeCode
        'bind our primary key to the lookup, if DeleteRecord occurs then primary key will 
        'be set to 0 and the lookup will be cleared of its previous data
        lookLicenseTypeCode.PrimaryKey = clsTable.fldIntLicenseTypeID

        lookTaxCode.Text = clsTable.fldStrTaxCode
        'bind our primary key to the lookup, if DeleteRecord occurs then primary key will 
        'be set to 0 and the lookup will be cleared of its previous data
        lookTaxCode.PrimaryKey = clsTable.fldIntTaxID
        txtLicenseNumber.Text = clsTable.fldStrLicenseNumber
        dIssued.Text = clsTable.fldDateIssued.ToShortDateString
        dExpires.Text = clsTable.fldDateExpires.ToShortDateString
        txtComments.Text = clsTable.fldStrComments
    End Sub
    ''' <summary>
    ''' Errors are shown here and not rethrown, so the base form's delete flow continues.
    ''' </summary>
    Private Sub frmEmployeeLicenseTable_DeleteRecord() Handles Me.DeleteRecord
        'Attempt to delete the currently selected record from the database
        Try
            clsTable.DeleteRecord()
        Catch SQLErr As SqlClient.SqlException
            Dim DisplayError As New frmDisplayError()
            DisplayError.SQLError = SQLErr
            DisplayError.ShowDialog()
        Catch Ex As Exception
            Dim DisplayError As New frmDisplayError()
            DisplayError.SystemError = Ex
            DisplayError.ShowDialog()
        End Try
    End Sub
    Private Sub frmEmployeeLicenseTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        lookEmployeeCode.Enabled = bEnabled
        lookLicenseTypeCode.Enabled = bEnabled
        lookTaxCode.Enabled = bEnabled
        txtLicenseNumber.Enabled = bEnabled
        dIssued.Enabled = bEnabled
        dExpires.Enabled = bEnabled
        txtComments.Enabled = bEnabled
        ' Focus follows the mode so the user can type straight away.
        If bEnabled Then
            'when row is inserted, set focus on first control
            lookEmployeeCode.Focus()
        Else
            ' when leaving edit mode, set focus to the Criteria of MainToolBar
            MainToolBar.FocusCriteria()
        End If
    End Sub
    ''' <summary>
    ''' The list is always limited to active records, whatever output is chosen.
    ''' </summary>
    Private Sub frmEmployeeLicenseTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptTable As New clsEmployeeRpts()
        rptTable.SystemID = SystemID
        rptTable.TypeReport = "LICENSE & CERTIFICATION LIST"
        rptTable.ActiveOnly = True
        PrintReport(rptTable, cmdOutput)
    End Sub
    Private Sub frmEmployeeLicenseTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim nXVal As Double = hlpevent.MousePos.X
        Dim nYVal As Double = hlpevent.MousePos.Y
        Try
            ' MousePos is in screen coordinates, so these bands match fields only at one window
            ' position. Y bands run top to bottom (employee, license type, tax code) with
            ' exclusive bounds: a point at (400, 360) gives "License Type", and Y = 343 to 354
            ' falls through to the general topic.
            If nXVal > 290 And nXVal < 607 Then
                If (nYVal > 325 And nYVal < 343) Then
                    HelpProvider1.SetHelpKeyword(Me, "Employee Master")
                ElseIf (nYVal > 354 And nYVal < 367) Then
                    HelpProvider1.SetHelpKeyword(Me, "License Type")
                ElseIf (nYVal > 380 And nYVal < 399) Then
                    HelpProvider1.SetHelpKeyword(Me, "Tax Code")
                Else
                    HelpProvider1.SetHelpKeyword(Me, "Employee License")
                End If
            Else
                ' Any X at or outside 290 to 607 gets the general topic whatever the Y.
                HelpProvider1.SetHelpKeyword(Me, "Employee License")
            End If
        Catch SQLErr As SqlClient.SqlException
            Dim DisplayError As New frmDisplayError()
            DisplayError.SQLError = SQLErr
            DisplayError.ShowDialog()
            Exit Sub
        Catch Ex As Exception
            Dim DisplayError As New frmDisplayError()
            DisplayError.SystemError = Ex
            DisplayError.ShowDialog()
            Exit Sub
        Finally
            ' Restores the cursor whether the keyword was set or an error was shown.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub frmEmployeeLicenseTable_InitializeControls() Handles Me.InitializeControls
        Try
            Me.Text = Me.Name
            ' set the SQLConnection of the table to our local.
            clsTable.SQLConnection = SQLConnection
            'Force the table class to initialize its control arrays and set up sorting
            '-----------------------------------------------------------------------
            clsTable.InitializeClass()

            'Hook up the base class's instance to this instance of the class
            '=======================================================
            objTable = clsTable

            '               Initialize combos and check boxes on screen
            '------------------------------------------------------------
            txtComments.TrimLength = 60
            txtComments.CharacterCasing = CharacterCasing.Upper
            ' Comments are trimmed to 60 here, replacing the designer value of 30; license number
            ' stays at 30.
            txtLicenseNumber.TrimLength = 30
            txtLicenseNumber.CharacterCasing = CharacterCasing.Upper
            ' The lookups need SQLConnection, which is set at the start of this handler.
            lookEmployeeCode.InitializeLookup(SQLConnection, "EmployeeMasterTable", Me, SecurityID, SystemID, "NONE")
            lookLicenseTypeCode.InitializeLookup(SQLConnection, "LicenseTypeCodeTable", Me, SecurityID, SystemID, "NONE")
            lookTaxCode.InitializeLookup(SQLConnection, "TaxCodeTable", Me, SecurityID, SystemID, "NONE")

            ' Runs after InitializeClass and after objTable points at clsTable.
            CreateSQLLists(clsTable)
        Catch SQLErr As SqlClient.SqlException
            Dim DisplayError As New frmDisplayError()
            DisplayError.SQLError = SQLErr
            DisplayError.ShowDialog()
        Catch ex As Exception
            Dim DisplayError As New frmDisplayError()
            DisplayError.SystemError = ex
            DisplayError.ShowDialog()
        End Try
    End Sub
    Private Sub frmEmployeeLicenseTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormMode = eFormMode.BrowseMode
    End Sub
    Private Sub frmEmployeeLicenseTable_SaveRecord() Handles Me.SaveRecord
        Try
            ' Lookup primary keys are saved rather than their text, so a cleared lookup saves 0.
            clsTable.fldIntEmployeeID = lookEmployeeCode.PrimaryKey
            clsTable.fldIntLicenseTypeID = lookLicenseTypeCode.PrimaryKey
            clsTable.fldIntTaxID = lookTaxCode.PrimaryKey
            clsTable.fldStrLicenseNumber = txtLicenseNumber.Text
            ' A blank or unparseable date is stored as Nothing rather than raising an error.
            If IsDate(dIssued.Text) Then
                clsTable.fldDateIssued = dIssued.DateValue
            Else
                clsTable.fldDateIssued = Nothing
            End If
            If IsDate(dExpires.Text) Then
                clsTable.fldDateExpires = dExpires.DateValue
            Else
                clsTable.fldDateExpires = Nothing
            End If
            clsTable.fldStrComments = txtComments.Text
            clsTable.SaveRecord()
            ' Runs only after a successful save, so on an error the form keeps its current mode.
            FormMode = eFormMode.BrowseMode
        Catch SQLErr As SqlClient.SqlException
            Dim DisplayError As New frmDisplayError()
            DisplayError.SQLError = SQLErr
            DisplayError.ShowDialog()
        Catch ex As Exception
            Dim DisplayError As New frmDisplayError()
            DisplayError.SystemError = ex
            DisplayError.ShowDialog()
        End Try
    End Sub
#End Region


End Class
