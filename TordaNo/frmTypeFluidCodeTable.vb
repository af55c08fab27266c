Imports GarroRo
Imports System.Data.SqlClient

Public Class frmTypeFluidCodeTable

  ''' <summary>
  ''' WithEvents is needed for the BindRow handler below to fire.
  ''' </summary>
  Dim WithEvents clsTable As New clsTypeFluidCodeTable

  ''' <summary>
  ''' Keep this mapping in step with SaveRecord, which copies the same controls back to the same
  ''' fields.
  ''' </summary>
  Private Sub clsTable_BindRow() Handles clsTable.BindRow
    txtTypeFluidCode.Text = clsTable.fldStrTypeFluidCode    'second value = corresponding field name in database table
    chkActive.Checked = clsTable.fldB_Active
    cmbFluidCategory.Text = clsTable.fldStrFluidCategoryCode
    cmbUnitOfMeasure.Text = clsTable.fldStrUnitOfMeasureCode
    chkFuelTaxRpt.Checked = clsTable.fldBFuelTaxReport
    chkFluidConsumptionRpt.Checked = clsTable.fldBFuelConsumptionReport
  End Sub

  Private Sub frmTypeFluidCodeTable_DeleteRecord() Handles Me.DeleteRecord
    ' Record ID 1 is the built-in UNKNOWN code; deletion is refused and the form drops back to
    ' Find mode instead.
    If clsTable.fldIntTypeFluidID = 1 Then
      MessageBox.Show("You can not delete the system constant UNKNOWN code.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
      FormMode = eFormMode.BrowseMode
      Exit Sub
    End If
    Try
      clsTable.DeleteRecord()
    Catch ex As SqlException
      ' SqlException must be caught before Exception, or the general handler would take it first.
      Dim frmError As New FWShared.frmDisplayError
      frmError.SQLError = ex
      frmError.ShowDialog()
    Catch ex As Exception
      Dim frmError As New FWShared.frmDisplayError
      frmError.SystemError = ex
      frmError.ShowDialog()
    End Try
  End Sub

  Private Sub frmTypeFluidCodeTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
    ' While updating record ID 1 the code text stays disabled, so the UNKNOWN code cannot be
    ' renamed; its other fields remain editable.
    If Me.FormMode = eFormMode.EditMode And clsTable.fldIntTypeFluidID = 1 Then
      txtTypeFluidCode.Enabled = False
    Else
      txtTypeFluidCode.Enabled = bEnabled
    End If
    chkActive.Enabled = bEnabled
    cmbFluidCategory.Enabled = bEnabled
    cmbUnitOfMeasure.Enabled = bEnabled
    chkFuelTaxRpt.Enabled = bEnabled
    chkFluidConsumptionRpt.Enabled = bEnabled
    If bEnabled = True Then
      txtTypeFluidCode.Focus()
    End If
  End Sub

  Private Sub frmTypeFluidCodeTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
    Dim oRpt As New FWReportClass.clsBasicTableRpts
    oRpt.Filter = "ACTIVE" 'sets a filter on active records only
    Me.PrintReport(oRpt, cmdOutput)
  End Sub

  Private Sub frmTypeFluidCodeTable_InitializeControls() Handles Me.InitializeControls
    Dim strValue As String = Space(0)
    Try
      Me.Text = Me.Name
      ' The connection must be set before InitializeClass, and the lookup collections are read
      ' only after that call.
      clsTable.SQLConnection = SQLConnection
      clsTable.InitializeClass()
      'assign the class to the base form's class variable
      objTable = clsTable
      'added to solve the deal w/ trimming the field
      txtTypeFluidCode.TrimLength = 30
      'Only add code that is specific to this form, all other code should be at the form's base class
      'Setup all combo boxes, and get all lookups to be used.
      txtTypeFluidCode.CharacterCasing = CharacterCasing.Upper

      ' DropDownList means only values loaded from the class lookups can be chosen and saved.
      cmbFluidCategory.DropDownStyle = ComboBoxStyle.DropDownList
      cmbUnitOfMeasure.DropDownStyle = ComboBoxStyle.DropDownList

      For Each strValue In clsTable.colFluidCategory
        cmbFluidCategory.Items.Add(strValue)
      Next
      For Each strValue In clsTable.colUnitOfMeasure
        cmbUnitOfMeasure.Items.Add(strValue)
      Next
      CreateSQLLists(clsTable)
    Catch ex As SqlException
      Dim frmError As New FWShared.frmDisplayError
      frmError.SQLError = ex
      frmError.ShowDialog()
    Catch ex As Exception
      Dim frmError As New FWShared.frmDisplayError
      frmError.SystemError = ex
      frmError.ShowDialog()

    End Try
  End Sub

  Private Sub frmTypeFluidCodeTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.FormMode = eFormMode.BrowseMode
  End Sub

  Private Sub frmTypeFluidCodeTable_SaveRecord() Handles Me.SaveRecord
    'Bind to class
    Try
      clsTable.fldB_Active = chkActive.Checked
      clsTable.fldStrTypeFluidCode = txtTypeFluidCode.Text
      clsTable.fldStrFluidCategoryCode = cmbFluidCategory.Text
      clsTable.fldStrUnitOfMeasureCode = cmbUnitOfMeasure.Text
      clsTable.fldBFuelTaxReport = chkFuelTaxRpt.Checked
      clsTable.fldBFuelConsumptionReport = chkFluidConsumptionRpt.Checked
      clsTable.SaveRecord()
      ' Reached only when SaveRecord does not throw; on error the form keeps its mode so the user
      ' can correct and retry.
      Me.FormMode = eFormMode.BrowseMode
    Catch ex As SqlException
      Dim frmError As New FWShared.frmDisplayError
      frmError.SQLError = ex
      frmError.ShowDialog()
    Catch ex As Exception
      Dim frmError As New FWShared.frmDisplayError
      frmError.SystemError = ex
      frmError.ShowDialog()
    End Try
  End Sub

  Private Sub frmTypeFluidCodeTable_UndoLookupFields() Handles Me.UndoLookupFields
    'This is where you would put the code to reset the lookups all to the original value.
    'The call to Me.Undo will automatically reset all bound controls so this code will be
    'used to reset all other fields that are not bound. This is done when a user presses
    '"ESC" to exit updating when in edit mode.
  End Sub

End Class
