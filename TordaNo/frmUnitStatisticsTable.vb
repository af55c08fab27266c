''' <summary>
''' Edits one record of per-unit monthly statistics (costs, fluid quantities, usage figures and
''' revenue) by moving values between clsTable and the form's controls. InitializeControls points
''' clsTable at the form's SQL connection and initializes it, assigns it to objTable, binds the unit
''' lookup and sets each numeric field's format. The BindRow event then fills the controls from the
''' current row, and SaveRecord copies them back and saves through objTable. Because objTable is
''' only set during InitializeControls, that step must run before any save. Every handler that
''' reaches the database shows failures in an error dialog instead of rethrowing.
''' </summary>
Public Class frmUnitStatisticsTable
    Inherits frmStandard

    ''' <summary>
    ''' Declared WithEvents so the table object's BindRow event reaches the handler below; the same
    ''' instance also becomes objTable during initialization.
    ''' </summary>
    Dim WithEvents clsTable As New GarroRo.clsUnitStatisticsTable
    ''' <summary>
    ''' Mirrors SaveRecord field for field, so a new column needs a line in both places. The lookup
    ''' gets both the ID and the code, so it can show the code while keeping the key that SaveRecord
    ''' reads back.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow
        lookUnitID.PrimaryKey = clsTable.fldIntUnitID
        lookUnitID.Text = clsTable.fldStrUnitCode
        chkActiveUnit.Checked = clsTable.fldB_Active
        ' The date goes in as text here, while SaveRecord reads it back through DateValue.
        dFirstofMonth.Text = clsTable.fldDStatDate.ToString()
        numPartCost.Text = clsTable.fldSngPartCost.ToString()
        numLaborCost.Text = clsTable.fldSngLaborCost.ToString()
        numOtherCost.Text = clsTable.fldSngOtherCost.ToString()
        numFuelCost.Text = clsTable.fldSngFuelCost.ToString()
        numFuelQty.Text = clsTable.fldSngFuelQty.ToString()
        numOilCost.Text = clsTable.fldSngOilCost.ToString()
        numOilQty.Text = clsTable.fldSngOilQty.ToString()
        numTransmissionCost.Text = clsTable.fldSngTransmissionCost.ToString()
        numTransmissionQty.Text = clsTable.fldSngTransmissionQty.ToString()
        numDifferentialCost.Text = clsTable.fldSngDifferentialCost.ToString()
        numDifferentialQty.Text = clsTable.fldSngDifferentialQty.ToString()
        numHydraulicCost.Text = clsTable.fldSngHydraulicCost.ToString()
        numHydraulicQty.Text = clsTable.fldSngHydraulicQty.ToString()
        numOtherFluidCost.Text = clsTable.fldSngOtherFluidCost.ToString()
        numOtherFluidQty.Text = clsTable.fldSngOtherFluidQty.ToString()
        numAccountingCost.Text = clsTable.fldSngAccountingCost.ToString()
        numMiles.Text = clsTable.fldSngMiles.ToString()
        numHours.Text = clsTable.fldSngHours.ToString()
        numOther.Text = clsTable.fldSngOther.ToString()
        numDownMinutes.Text = clsTable.fldSngDownMinutes.ToString()
        numRevenue.Text = clsTable.fldSngRevenue.ToString()

    End Sub

    ''' <summary>
    ''' Focuses the first entry field of whichever page the checks find visible first. When that
    ''' field is disabled, as it is outside edit and add modes, focus goes to the toolbar's criteria
    ''' box instead.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabPage1.Visible Then
            If numPartCost.Enabled Then
                numPartCost.Focus()
            Else : MainToolBar.FocusCriteria()
            End If
        ElseIf TabPage2.Visible Then
            If numFuelCost.Enabled Then
                numFuelCost.Focus()
            Else : MainToolBar.FocusCriteria()
            End If
        ElseIf TabPage3.Visible Then
            If numAccountingCost.Enabled Then
                numAccountingCost.Focus()
            Else : MainToolBar.FocusCriteria()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The SqlException clause must stay ahead of the general Exception clause, or it would never
    ''' be reached. Both clauses show the error and swallow it.
    ''' </summary>
    Private Sub frmUnitStatisticsTable_DeleteRecord() Handles Me.DeleteRecord
        Try
            clsTable.DeleteRecord()
        Catch SQLExcept As SqlClient.SqlException
            Dim objError As New FWShared.frmDisplayError
            objError.SQLError = SQLExcept
            objError.ShowDialog()
        Catch Except As Exception
            Dim objError As New FWShared.frmDisplayError
            objError.SystemError = Except
            objError.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' The unit and date fields identify the record, so they follow the form mode rather than
    ''' bEnabled. For example, in edit mode with bEnabled True, both key fields are disabled, all
    ''' numeric fields are enabled, and focus lands on numPartCost.
    ''' </summary>
    Private Sub frmUnitStatisticsTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields

        If MyBase.FormMode = eFormMode.AddMode Then
            lookUnitID.Enabled = True
            dFirstofMonth.Enabled = True
        Else
            lookUnitID.Enabled = False
            dFirstofMonth.Enabled = False
        End If

        chkActiveUnit.Enabled = False ' This get set automatically in the UnitMaster

        numPartCost.Enabled = bEnabled
        numLaborCost.Enabled = bEnabled
        numOtherCost.Enabled = bEnabled

        numFuelCost.Enabled = bEnabled
        numFuelQty.Enabled = bEnabled
        numOilCost.Enabled = bEnabled
        numOilQty.Enabled = bEnabled
        numTransmissionCost.Enabled = bEnabled
        numTransmissionQty.Enabled = bEnabled
        numDifferentialCost.Enabled = bEnabled
        numDifferentialQty.Enabled = bEnabled
        numHydraulicCost.Enabled = bEnabled
        numHydraulicQty.Enabled = bEnabled
        numOtherFluidCost.Enabled = bEnabled
        numOtherFluidQty.Enabled = bEnabled

        numAccountingCost.Enabled = bEnabled
        numMiles.Enabled = bEnabled
        numHours.Enabled = bEnabled
        numOther.Enabled = bEnabled
        numDownMinutes.Enabled = bEnabled
        numRevenue.Enabled = bEnabled

        ' Puts focus on the first editable field: the unit lookup when adding, the part cost field
        ' otherwise.
        If lookUnitID.Enabled = True Then
            lookUnitID.Focus()
        Else : numPartCost.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Builds the shared basic table report for this table and hands the output choice straight to
    ''' PrintReport.
    ''' </summary>
    Private Sub frmUnitStatisticsTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
        Dim rptMod As New FWReportClass.clsBasicTableRpts
        rptMod.TableName = "UnitStatisticsTable"
        PrintReport(rptMod, cmdOutput)
    End Sub
    ''' <summary>
    ''' Order matters here: the connection must be set before InitializeClass, and objTable must be
    ''' assigned before SaveRecord, which saves through objTable rather than clsTable.
    ''' </summary>
    Private Sub frmUnitStatisticsTable_InitializeControls() Handles Me.InitializeControls
        Dim strMDBPath As String = Space(0)
        Try
            Me.Text = Me.Name
            clsTable.SQLConnection = SQLConnection
            clsTable.InitializeClass()
            objTable = clsTable

            ' Binds the unit picker to the unit master table, using this form's security and
            ' system IDs.
            lookUnitID.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")

            ' Cost fields use the currency format with 2 decimals, and fluid quantities use double
            ' with 2 decimals.
            numPartCost.Decimals = 2
            numPartCost.TypeNumber = eTypeNumber.eCurrency
            numLaborCost.Decimals = 2
            numLaborCost.TypeNumber = eTypeNumber.eCurrency
            numOtherCost.Decimals = 2
            numOtherCost.TypeNumber = eTypeNumber.eCurrency
            numFuelCost.Decimals = 2
            numFuelCost.TypeNumber = eTypeNumber.eCurrency
            numFuelQty.Decimals = 2
            numFuelQty.TypeNumber = eTypeNumber.eDouble

            numOilCost.Decimals = 2
            numOilCost.TypeNumber = eTypeNumber.eCurrency
            numOilQty.Decimals = 2
            numOilQty.TypeNumber = eTypeNumber.eDouble
            numTransmissionCost.Decimals = 2
            numTransmissionCost.TypeNumber = eTypeNumber.eCurrency
            numTransmissionQty.Decimals = 2
            numTransmissionQty.TypeNumber = eTypeNumber.eDouble
            numDifferentialCost.Decimals = 2
            numDifferentialCost.TypeNumber = eTypeNumber.eCurrency
            numDifferentialQty.Decimals = 2
            numDifferentialQty.TypeNumber = eTypeNumber.eDouble
            numHydraulicCost.Decimals = 2
            numHydraulicCost.TypeNumber = eTypeNumber.eCurrency
            numHydraulicQty.Decimals = 2
            numHydraulicQty.TypeNumber = eTypeNumber.eDouble
            numOtherFluidCost.Decimals = 2
            numOtherFluidCost.TypeNumber = eTypeNumber.eCurrency
            numOtherFluidQty.Decimals = 2
            numOtherFluidQty.TypeNumber = eTypeNumber.eDouble


            numAccountingCost.Decimals = 2
            numAccountingCost.TypeNumber = eTypeNumber.eCurrency

            ' Miles, hours and the other usage figure keep 1 decimal, and down minutes are whole
            ' numbers.
            numMiles.Decimals = 1
            numMiles.TypeNumber = eTypeNumber.eDouble
            numHours.Decimals = 1
            numHours.TypeNumber = eTypeNumber.eDouble
            numOther.Decimals = 1
            numOther.TypeNumber = eTypeNumber.eDouble
            numDownMinutes.Decimals = 0
            numDownMinutes.TypeNumber = eTypeNumber.eDouble
            numRevenue.Decimals = 2
            numRevenue.TypeNumber = eTypeNumber.eCurrency

            ' Runs last so it sees a table object that is already initialized.
            CreateSQLLists(clsTable)

        Catch SQLExcept As SqlClient.SqlException
            Dim objError As New FWShared.frmDisplayError
            objError.SQLError = SQLExcept
            objError.ShowDialog()
        Catch Except As Exception
            Dim objError As New FWShared.frmDisplayError
            objError.SystemError = Except
            objError.ShowDialog()
        End Try

    End Sub
    ''' <summary>
    ''' Points F1 help for the whole form at this screen's topic.
    ''' </summary>
    Private Sub frmUnitStatisticsTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Unit Statistics Table")
    End Sub
    ''' <summary>
    ''' Each tab page is made visible before CreateTabPages runs, inside a suspended layout. The
    ''' form then opens in browse mode, where EnableFields locks the key fields.
    ''' </summary>
    Private Sub frmUnitStatisticsTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        Dim objTabPage As TabPage
        For Each objTabPage In TabControl1.TabPages
            objTabPage.Visible = True
        Next
        CreateTabPages(TabControl1)
        Me.ResumeLayout()
        TabControl1.Refresh()
        MyBase.FormMode = eFormMode.BrowseMode
    End Sub
    ''' <summary>
    ''' Each value is narrowed with CSng before it reaches the Single fields. A Single holds about 7
    ''' significant digits, so a cost of 12345678.91 is stored as 12345679.
    ''' </summary>
    Private Sub frmUnitStatisticsTable_SaveRecord() Handles Me.SaveRecord
        Try
            clsTable.fldIntUnitID = lookUnitID.PrimaryKey
            clsTable.fldDStatDate = dFirstofMonth.DateValue

            clsTable.fldSngPartCost = CSng(numPartCost.Value)
            clsTable.fldSngLaborCost = CSng(numLaborCost.Value)
            clsTable.fldSngOtherCost = CSng(numOtherCost.Value)
            clsTable.fldSngFuelCost = CSng(numFuelCost.Value)
            clsTable.fldSngFuelQty = CSng(numFuelQty.Value)
            clsTable.fldSngOilCost = CSng(numOilCost.Value)
            clsTable.fldSngOilQty = CSng(numOilQty.Value)
            clsTable.fldSngTransmissionCost = CSng(numTransmissionCost.Value)
            clsTable.fldSngTransmissionQty = CSng(numTransmissionQty.Value)
            clsTable.fldSngDifferentialCost = CSng(numDifferentialCost.Value)
            clsTable.fldSngDifferentialQty = CSng(numDifferentialQty.Value)
            clsTable.fldSngHydraulicCost = CSng(numHydraulicCost.Value)
            clsTable.fldSngHydraulicQty = CSng(numHydraulicQty.Value)
            clsTable.fldSngOtherFluidCost = CSng(numOtherFluidCost.Value)
            clsTable.fldSngOtherFluidQty = CSng(numOtherFluidQty.Value)
            clsTable.fldSngAccountingCost = CSng(numAccountingCost.Value)
            clsTable.fldSngMiles = CSng(numMiles.Value)
            clsTable.fldSngHours = CSng(numHours.Value)
            clsTable.fldSngOther = CSng(numOther.Value)
            clsTable.fldSngDownMinutes = CSng(numDownMinutes.Value)
            clsTable.fldSngRevenue = CSng(numRevenue.Value)

            ' Saves through objTable, the same instance as clsTable. Browse mode is only set if
            ' the save does not throw; otherwise the form stays in its current mode so the entries
            ' can be corrected.
            objTable.SaveRecord()
            MyBase.FormMode = eFormMode.BrowseMode
        Catch SQLExcept As SqlClient.SqlException
            Dim objError As New FWShared.frmDisplayError
            objError.SQLError = SQLExcept
            objError.ShowDialog()
        Catch Except As Exception
            Dim objError As New FWShared.frmDisplayError
            objError.SystemError = Except
            objError.ShowDialog()
        End Try
    End Sub
End Class
