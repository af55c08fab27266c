''' <summary>
''' Edits one tire inventory record by pairing the form with a WithEvents table object: the object's
''' BindRow event pushes the current row into the controls, and the base form's DeleteRecord,
''' EnableFields, GenerateReport, InitializeControls and SaveRecord events drive the rest.
''' InitializeControls gives the table object the form's SQLConnection and registers it as objTable,
''' so the table object has its connection before it binds, saves or deletes. Saving copies only the
''' user-editable controls back into the table object, while flats, retreads, actual miles, unit
''' status and last update are shown read-only. Cost per mile is recomputed from control values on
''' each bind and whenever purchase price or anticipated miles is validated, and the excess-wear
''' label is refreshed on each bind.
''' </summary>
Public Class frmTireInventoryTable
    Inherits frmStandard

    ''' <summary>
    ''' Single table object shared by every handler below; it holds the current row's field values,
    ''' and WithEvents lets clsTable_BindRow receive its BindRow event.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsTireInventoryTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Flat cost, retread cost and actual miles are always disabled in EnableFields, so while
    ''' editing only this field and anticipated miles can change the cost-per-mile result.
    ''' </summary>
    Private Sub numPurchasePrice_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPurchasePrice.Validated
        CalculateCPM()
    End Sub

    Private Sub numAnticipatedMiles_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAnticipatedMiles.Validated
        CalculateCPM()
    End Sub

    ''' <summary>
    ''' Copies each field of the table object's current row into its control; lookups receive both
    ''' the stored primary key and the code text to display, and dates are shown in short date form.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        txtTireCode.Text = clsTable.fldStrTireCode
        chkMounted.Checked = clsTable.fldBMounted
        chkActive.Checked = clsTable.fldB_Active
        lookUnitID.PrimaryKey = clsTable.fldIntUnitID
        lookUnitID.Text = clsTable.fldStrUnitCode
        txtUnitStatus.Text = clsTable.fldStrUnitStatusCode
        lookTireLocation.PrimaryKey = clsTable.fldIntTireLocationID
        lookTireLocation.Text = clsTable.fldStrTireLocationCode
        lookTireDefinition.PrimaryKey = clsTable.fldIntTireDefinitionID
        lookTireDefinition.Text = clsTable.fldStrTireDefinitionCode
        lookTireManufacturer.PrimaryKey = clsTable.fldIntTireManufacturerID
        lookTireManufacturer.Text = clsTable.fldStrTireManufacturerCode
        numTreadDepth.Text = clsTable.fldSngTreadDepth.ToString
        numStartDepth.Text = clsTable.fldSngStartDepth.ToString
        numEndDepth.Text = clsTable.fldSngEndDepth.ToString
        dPurchaseDate.Text = clsTable.fldDPurchaseDate.ToShortDateString
        numPurchasePrice.Text = clsTable.fldSngPurchasePrice.ToString
        numAnticipatedMiles.Text = clsTable.fldSngAnticipatedMiles.ToString
        numActualMiles.Text = clsTable.fldSngActualMiles.ToString
        numNumberOfFlats.Text = clsTable.fldIntNumberOfFlats.ToString
        numFlatCost.Text = clsTable.fldSngFlatCost.ToString
        numNumberOfRetreads.Text = clsTable.fldIntNumberOfRetreads.ToString
        numRetreadCost.Text = clsTable.fldSngRetreadCost.ToString
        dWarrantyDate.Text = clsTable.fldDWarrantyDate.ToShortDateString
        numWarrantyMiles.Text = clsTable.fldSngWarrantyMiles.ToString
        dDateScrapped.Text = clsTable.fldDDateScrapped.ToShortDateString
        dLastUpdate.Text = clsTable.fldDLastUpdate.ToShortDateString
        ' Both calculations read the control values, so they must run after every control above
        ' has been filled.
        CalculateCPM()
        ExcessWearWarning()
    End Sub

    ''' <summary>
    ''' Removes the tire's child rows in TireFlatTable and TireRetreadTable before the tire record
    ''' itself, all under one transaction, so either all three deletes commit or none do.
    ''' </summary>
    Private Sub frmTireInventoryTable_DeleteRecord() Handles MyBase.DeleteRecord
        Dim Command As New SqlClient.SqlCommand
        Me.Cursor = Cursors.WaitCursor
        Dim Transaction As SqlClient.SqlTransaction
        Try
            Transaction = SQLConnection.BeginTransaction
            ' The table object is given the same transaction so its DeleteRecord call joins the
            ' two child deletes.
            clsTable.Transaction = Transaction
            Command.Transaction = Transaction
            Command.Connection = SQLConnection
            Command.CommandTimeout = constIntTimeOut

            Command.CommandText = "Delete From TireFlatTable Where TireFlatTable.TireID = " & clsTable.fldIntTireID
            Command.ExecuteNonQuery()

            Command.CommandText = "Delete From TireRetreadTable Where TireRetreadTable.TireID = " & clsTable.fldIntTireID
            Command.ExecuteNonQuery()

            clsTable.DeleteRecord()

            ' On any exception Commit is skipped; disposing an uncommitted SqlTransaction in
            ' Finally rolls the deletes back.
            Transaction.Commit()
        Catch SQLError As SqlClient.SqlException
            Dim Dialog As New FWShared.frmDisplayError
            Dialog.SQLError = SQLError
            Dialog.ShowDialog()
        Catch SystemError As Exception
            Dim Dialog As New FWShared.frmDisplayError
            Dialog.SystemError = SystemError
            Dialog.ShowDialog()
        Finally
            Transaction.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fields the user may change follow bEnabled; computed values, flat and retread totals, actual
    ''' miles, unit status, last update and the mounted flag are always disabled whatever the mode.
    ''' </summary>
    Private Sub frmTireInventoryTable_EnableFields(ByVal bEnabled As Boolean) Handles MyBase.EnableFields
        txtTireCode.Enabled = bEnabled
        chkMounted.Enabled = False
        chkActive.Enabled = bEnabled
        lookUnitID.Enabled = bEnabled
        ' Resets the unit lookup's displayed code from the table object on every mode change, so
        ' text typed into it is replaced by the stored code.
        lookUnitID.Text = clsTable.fldStrUnitCode
        txtUnitStatus.Enabled = False
        lookTireLocation.Enabled = bEnabled
        lookTireDefinition.Enabled = bEnabled
        lookTireManufacturer.Enabled = bEnabled
        numTreadDepth.Enabled = bEnabled
        numStartDepth.Enabled = bEnabled
        numEndDepth.Enabled = bEnabled
        dPurchaseDate.Enabled = bEnabled
        numPurchasePrice.Enabled = bEnabled
        numNumberOfFlats.Enabled = False
        numFlatCost.Enabled = False
        numNumberOfRetreads.Enabled = False
        numRetreadCost.Enabled = False
        numAnticipatedMiles.Enabled = bEnabled
        numAnticipatedCPM.Enabled = False
        numActualMiles.Enabled = False
        numActualCPM.Enabled = False
        dWarrantyDate.Enabled = bEnabled
        numWarrantyMiles.Enabled = bEnabled
        dDateScrapped.Enabled = bEnabled
        dLastUpdate.Enabled = False

        ' Focus moves to the first field only when entering an editable mode.
        If bEnabled Then txtTireCode.Focus()
    End Sub

    ''' <summary>
    ''' Builds the tire inventory report for the current SystemID with a fixed sort order and passes
    ''' cmdOutput through unchanged to PrintReport.
    ''' </summary>
    Private Sub frmTireInventoryTable_GenerateReport(ByVal cmdOutput As String) Handles MyBase.GenerateReport

        Dim clsReport As New FWReportClass.clsTireInventoryRpts
        clsReport.SystemID = SystemID
        clsReport.SortOrder = "UNIT ID"
        PrintReport(clsReport, cmdOutput)

    End Sub

    Private Sub frmTireInventoryTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        '******************************************************************************
        'Purpose: Sets the help keyword of the form.  
        '   Note that the keyword corresponds to the
        '   HTML file name and the Index keyword links found at the top
        '   of the HTML page.
        '
        'Parameters: sender - the object that sent the Help Requested Event
        '            hlpevent - includes the Mouse Position
        '
        'Returns: Nothing
        '*****************************************************************************
        HelpProvider1.SetHelpKeyword(Me, "Tire Inventory Table")

    End Sub


    ''' <summary>
    ''' Sets up the table object, lookups and number boxes; any SQL or system error is shown in the
    ''' error dialog rather than thrown to the caller.
    ''' </summary>
    Private Sub frmTireInventoryTable_InitializeControls() Handles MyBase.InitializeControls
        Try

            Me.Text = Me.Name
            '*****************************************************************************************
            'SET THE CONNECTION
            '*****************************************************************************************
            clsTable.SQLConnection = SQLConnection
            ' The connection must be assigned before InitializeClass, and objTable is then set so
            ' the base form works against this same table object.
            clsTable.InitializeClass()
            objTable = clsTable
            '*****************************************************************************************
            'SET TEXTBOXES' TRIM LENGTH
            '*****************************************************************************************
            txtTireCode.TrimLength = 15
            ' Tire codes are trimmed to 15 characters and forced to upper case as typed.
            txtTireCode.CharacterCasing = CharacterCasing.Upper
            '*****************************************************************************************
            'INITIALIZE LOOKUPS
            '*****************************************************************************************
            lookUnitID.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            ' Each lookup is tied to its own source table but shares the form's connection,
            ' SecurityID and SystemID.
            lookTireLocation.InitializeLookup(SQLConnection, "TireLocationTable", Me, SecurityID, SystemID, "NONE")
            lookTireDefinition.InitializeLookup(SQLConnection, "TireDefinitionCodeTable", Me, SecurityID, SystemID, "NONE")
            lookTireManufacturer.InitializeLookup(SQLConnection, "TireManufacturerCodeTable", Me, SecurityID, SystemID, "NONE")
            '*****************************************************************************************
            'INITIALIZE NUMBER TEXTBOXES
            '*****************************************************************************************
            numTreadDepth.Decimals = 0
            ' Depths, mileage and counts are integers, costs are currency with 2 decimals, and
            ' cost per mile uses 4 decimals because it is small, for example 400 over 50000 miles
            ' is 0.008.
            numTreadDepth.TypeNumber = eTypeNumber.eInteger

            numStartDepth.Decimals = 0
            numStartDepth.TypeNumber = eTypeNumber.eInteger

            numEndDepth.Decimals = 0
            numEndDepth.TypeNumber = eTypeNumber.eInteger

            numPurchasePrice.Decimals = 2
            numPurchasePrice.TypeNumber = eTypeNumber.eCurrency

            numNumberOfFlats.Decimals = 0
            numNumberOfFlats.TypeNumber = eTypeNumber.eInteger

            numFlatCost.Decimals = 2
            numFlatCost.TypeNumber = eTypeNumber.eCurrency

            numNumberOfRetreads.Decimals = 2
            numNumberOfRetreads.TypeNumber = eTypeNumber.eInteger

            numRetreadCost.Decimals = 2
            numRetreadCost.TypeNumber = eTypeNumber.eCurrency

            numAnticipatedMiles.Decimals = 0
            numAnticipatedMiles.TypeNumber = eTypeNumber.eInteger

            numAnticipatedCPM.Decimals = 4
            numAnticipatedCPM.TypeNumber = eTypeNumber.eCurrency

            numActualMiles.Decimals = 0
            numActualMiles.TypeNumber = eTypeNumber.eInteger

            numActualCPM.Decimals = 4
            numActualCPM.TypeNumber = eTypeNumber.eCurrency

            numWarrantyMiles.Decimals = 0
            numWarrantyMiles.TypeNumber = eTypeNumber.eInteger
            '*****************************************************************************************
            'IF THERE ARE ANY SQL LISTS / COMBOS IN THE TABLE
            '*****************************************************************************************
            Call CreateSQLLists(clsTable)

        Catch SQLError As SqlClient.SqlException
            Dim Dialog As New FWShared.frmDisplayError
            Dialog.SQLError = SQLError
            Dialog.ShowDialog()
        Catch SystemError As Exception
            Dim Dialog As New FWShared.frmDisplayError
            Dialog.SystemError = SystemError
            Dialog.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' All tabs are made visible before CreateTabPages runs, and the form then opens in browse
    ''' mode.
    ''' </summary>
    Private Sub frmTireInventoryTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TabItem As TabPage
        '*****************************************************************************************
        'MAKE SURE ALL TABS ARE VISIBLE
        '*****************************************************************************************
        For Each TabItem In tabTireInventory.TabPages
            TabItem.Visible = True
        Next
        CreateTabPages(tabTireInventory)
        '*****************************************************************************************
        'SET THE FORM MODE
        '*****************************************************************************************
        FormMode = eFormMode.BrowseMode
    End Sub

    ''' <summary>
    ''' Writes the editable controls back into the table object and saves; on success the form
    ''' returns to browse mode, and on an error it stays in its current mode with the error dialog
    ''' shown.
    ''' </summary>
    Private Sub frmTireInventoryTable_SaveRecord() Handles MyBase.SaveRecord
        Try

            clsTable.fldStrTireCode = txtTireCode.Text
            clsTable.fldB_Active = chkActive.Checked
            clsTable.fldIntUnitID = lookUnitID.PrimaryKey
            clsTable.fldIntTireLocationID = lookTireLocation.PrimaryKey
            clsTable.fldIntTireDefinitionID = lookTireDefinition.PrimaryKey
            clsTable.fldIntTireManufacturerID = lookTireManufacturer.PrimaryKey
            ' Depth values pass through CInt, so they are stored as whole numbers.
            clsTable.fldSngTreadDepth = CInt(numTreadDepth.Value)
            clsTable.fldSngStartDepth = CInt(numStartDepth.Value)
            clsTable.fldSngEndDepth = CInt(numEndDepth.Value)
            clsTable.fldDPurchaseDate = dPurchaseDate.DateValue
            clsTable.fldSngPurchasePrice = numPurchasePrice.Value
            clsTable.fldSngAnticipatedMiles = numAnticipatedMiles.Value
            clsTable.fldDWarrantyDate = dWarrantyDate.DateValue
            clsTable.fldSngWarrantyMiles = numWarrantyMiles.Value
            clsTable.fldDDateScrapped = dDateScrapped.DateValue

            clsTable.SaveRecord()
            FormMode = eFormMode.BrowseMode

        Catch SQLError As SqlClient.SqlException
            Dim Dialog As New FWShared.frmDisplayError
            Dialog.SQLError = SQLError
            Dialog.ShowDialog()
        Catch SystemError As Exception
            Dim Dialog As New FWShared.frmDisplayError
            Dialog.SystemError = SystemError
            Dialog.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Total cost is purchase price plus flat cost plus retread cost, divided separately by
    ''' anticipated and actual miles; for example 300 plus 50 plus 100 over 45000 miles gives 0.01.
    ''' </summary>
    Private Sub CalculateCPM()
        Dim intAnticipatedMiles, intActualMiles As Integer
        Dim sngAnticipatedCPM, sngActualCPM, sngTotalCost As Single

        ' Mileages are rounded to whole numbers by CInt before dividing.
        intAnticipatedMiles = CInt(numAnticipatedMiles.Value)
        intActualMiles = CInt(numActualMiles.Value)
        sngTotalCost = CSng(numPurchasePrice.Value + numFlatCost.Value + numRetreadCost.Value)

        ' Zero or negative miles shows 0 instead of dividing by zero.
        If intAnticipatedMiles > 0 Then
            sngAnticipatedCPM = sngTotalCost / intAnticipatedMiles
            numAnticipatedCPM.Text = CStr(sngAnticipatedCPM)
        Else
            numAnticipatedCPM.Text = "0"
        End If

        If intActualMiles > 0 Then
            sngActualCPM = sngTotalCost / intActualMiles
            numActualCPM.Text = CStr(sngActualCPM)
        Else
            numActualCPM.Text = "0"
        End If

    End Sub

    ''' <summary>
    ''' Shows a warning when the share of usable tread already worn is greater than the share of
    ''' anticipated miles already driven, and hides the label otherwise.
    ''' </summary>
    Private Sub ExcessWearWarning()
        Dim dblPercentMiles, dblPercentWear As Double
        Dim decPercentMiles, decPercentWear As Decimal

        dblPercentMiles = 0
        dblPercentWear = 0

        decPercentMiles = CDec(0)
        decPercentWear = CDec(0)

        'THIS CALCULATION TURNS UP WHEN PERCENT WEAR > PERCENT MILES.
        'EVERYONE SAYS THAT AS % WEAR SHOULD NOT BE > % MILES
        dblPercentMiles = 100 * (CDbl(numActualMiles.Value) / (CDbl(numAnticipatedMiles.Value) + 0.000000001))
        ' Percent wear is tread used (start minus current) over usable tread (start minus end);
        ' for example start 16, end 4 and current 10 gives about 50%, and with 20000 of 50000
        ' miles, about 40%, the warning shows.
        dblPercentWear = 100 * ((numStartDepth.Value - numTreadDepth.Value) / ((numStartDepth.Value - numEndDepth.Value) + 0.00000001))

        ' The rounded values are used only in the message text; the comparison below uses the
        ' unrounded doubles.
        decPercentMiles = Math.Round(CDec(dblPercentMiles), 2)
        decPercentWear = Math.Round(CDec(dblPercentWear), 2)

        ' When the current depth equals the start depth, wear is 0 and the warning stays hidden
        ' for any non-negative mileage.
        If dblPercentWear > dblPercentMiles Then
            lblExcessWear.Text = "Excess Wear Warning - Percent Wear = " + decPercentWear.ToString + "%, Percent Miles = " + decPercentMiles.ToString + "%"
            lblExcessWear.Visible = True
        Else
            lblExcessWear.Visible = False
        End If
    End Sub
End Class
