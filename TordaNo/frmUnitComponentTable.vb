' Maintains rows of a unit-component table by answering the base form's events
' (InitializeControls, EnableFields, SaveRecord, DeleteRecord, GenerateReport) and moving values
' between this form's controls and a GarroRo table object. The other handlers rely on
' InitializeControls having run, because it connects the table object, hands it to the base form
' as objTable, and sets up the unit, component and assembly lookups. When the table object raises
' BindRow, the current row is copied into the controls, and saving copies the controls back. SQL
' errors and other errors are each shown in an error dialog instead of propagating.
Option Strict Off
Option Explicit On
Imports GarroRo
Imports FWControls
Imports FWShared
Imports FWReportClass
Imports System.Data.SqlClient
Public Class frmUnitComponentTable : Inherits TordaNo.frmStandard

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' One table object is shared by every handler here, and WithEvents lets its BindRow event
    ''' reach clsTable_BindRow.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsUnitComponentTable

  ''' <summary>
  ''' Each lookup gets both its key and its displayed code, the warranty date is shown as a short
  ''' date string, and the mileage and hours are shown as plain integer text.
  ''' </summary>
  Private Sub clsTable_BindRow() Handles clsTable.BindRow
    With clsTable
      Me.lookUnitID.PrimaryKey() = .fldIntUnitID
      Me.lookUnitID.Text = .fldStrUnitCode
      Me.chkActiveUnit.Checked = .fldB_ActiveUnit
      Me.lookComponentCode.PrimaryKey() = .fldIntComponentID
      Me.lookComponentCode.Text = .fldStrComponentCode
      Me.lookAssemblyCode.PrimaryKey() = .fldIntAssemblyID
      Me.lookAssemblyCode.Text = .fldStrAssemblyCode
      Me.txtSerialNumber.text = .fldStrSerialNumber
      Me.dWarrantyDate.Text = .fldDateWarrantyDate.ToShortDateString
      Me.numWarrantyMiles.Text = .fldIntWarrantyMiles.ToString
      Me.numWarrantyHours.Text = .fldIntWarrantyHours.ToString
      Me.txtNotes.text = .fldStrNotes
    End With
  End Sub

  ''' <summary>
  ''' The table object does the delete, and a failure only shows the error dialog.
  ''' </summary>
  Private Sub frmUnitComponentTable_DeleteRecord() Handles Me.DeleteRecord
    Try
      clsTable.DeleteRecord()
    Catch ex As SqlClient.SqlException
      Dim frmErr As New frmDisplayError
      frmErr.SQLError = ex
      frmErr.ShowDialog()
    Catch ex As Exception
      Dim frmErr As New frmDisplayError
      frmErr.SystemError = ex
      frmErr.ShowDialog()
    End Try
  End Sub

  Private Sub frmUnitComponentTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
    ' The unit key can be edited only in add mode, so an existing row's unit cannot be changed.
    If FormMode = eFormMode.AddMode Then  'ok to Edit keys
      Me.lookUnitID.Enabled = True
    Else
      Me.lookUnitID.Enabled = False
    End If
    ' The active-unit box stays read-only in every mode because it only mirrors the chosen unit's
    ' flag.
    Me.chkActiveUnit.Enabled = False
    Me.lookComponentCode.Enabled = bEnabled
    Me.lookAssemblyCode.Enabled = bEnabled
    Me.txtSerialNumber.Enabled = bEnabled
    Me.dWarrantyDate.Enabled = bEnabled
    Me.numWarrantyMiles.Enabled = bEnabled
    Me.numWarrantyHours.Enabled = bEnabled
    Me.txtNotes.Enabled = bEnabled


    ' Focus goes to the first editable field, which is the unit lookup when adding and the
    ' component lookup otherwise.
    If bEnabled Then
      If Me.lookUnitID.Enabled Then
        Me.lookUnitID.Focus()
      Else
        Me.lookComponentCode.Focus()
      End If
    End If

  End Sub

  Private Sub frmUnitComponentTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport
    Dim objRpt As New clsUnitComponentRpts
    objRpt.SystemID = SystemID
    ' This report is always summary level, sorted by unit ID, for the form's SystemID.
    objRpt.SortOrder = "BY UNIT ID"
    objRpt.ReportLevel = "SUMMARY REPORT"

    Me.PrintReport(objRpt, cmdOutput)

  End Sub

  Private Sub frmUnitComponentTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    HelpProvider1.SetHelpKeyword(Me, "Unit Component Table")
  End Sub

  Private Sub frmUnitComponentTable_InitializeControls() Handles Me.InitializeControls
    Dim strSpace As String = Space(0)

    Try
      Me.Text = Me.Name

      ' The connection is set ahead of InitializeClass, and assigning objTable lets the base
      ' form's shared record code act on this table.
      Me.clsTable.SQLConnection() = SQLConnection
      clsTable.InitializeClass()
      objTable = clsTable

      lookUnitID.InitializeLookup(SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
      lookComponentCode.InitializeLookup(SQLConnection, "ComponentCodeTable", Me, SecurityID, SystemID, "NONE")
      lookAssemblyCode.InitializeLookup(SQLConnection, "AssemblyCodeTable", Me, SecurityID, SystemID, "NONE")

      ' Serial numbers and notes are forced to upper case, and warranty miles and hours take whole
      ' numbers only.
      Me.txtSerialNumber.TrimLength = 15
      Me.txtSerialNumber.CharacterCasing = CharacterCasing.Upper

      Me.numWarrantyMiles.TypeNumber = eTypeNumber.eInteger
      Me.numWarrantyMiles.Decimals = 0

      Me.numWarrantyHours.TypeNumber = eTypeNumber.eInteger
      Me.numWarrantyHours.Decimals = 0

      Me.txtNotes.CharacterCasing = CharacterCasing.Upper

      CreateSQLLists(clsTable)

    Catch ex As SqlClient.SqlException
      Dim frmErr As New frmDisplayError
      frmErr.SQLError = ex
      frmErr.ShowDialog()
    Catch ex As Exception
      Dim frmErr As New frmDisplayError
      frmErr.SystemError = ex
      frmErr.ShowDialog()
    End Try
  End Sub

  Private Sub frmUnitComponentTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.FormMode = eFormMode.BrowseMode
  End Sub

  Private Sub frmUnitComponentTable_SaveRecord() Handles Me.SaveRecord
    Try
      With clsTable
        .fldIntUnitID = lookUnitID.PrimaryKey
        .fldIntComponentID = lookComponentCode.PrimaryKey
        .fldIntAssemblyID = lookAssemblyCode.PrimaryKey
        .fldStrSerialNumber = txtSerialNumber.Text
        .fldDateWarrantyDate = dWarrantyDate.DateValue
        .fldIntWarrantyMiles = CInt(numWarrantyMiles.Value)
        .fldIntWarrantyHours = CInt(numWarrantyHours.Value)
        .fldStrNotes = txtNotes.Text
      End With

      Me.objTable.SaveRecord()

      ' Browse mode is reached only when the save does not throw, so after a failed save the form
      ' stays editable with the user's entries intact.
      Me.FormMode = eFormMode.BrowseMode

    Catch ex As SqlClient.SqlException
      Dim frmErr As New frmDisplayError
      frmErr.SQLError = ex
      frmErr.ShowDialog()
    Catch ex As Exception
      Dim frmErr As New frmDisplayError
      frmErr.SystemError = ex
      frmErr.ShowDialog()
    End Try
  End Sub

  Private Sub lookUnitID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookUnitID.Validated
    ' Once a unit is validated in the lookup, the read-only box shows that unit's Active flag.
    Me.chkActiveUnit.Checked = Me.lookUnitID.Active
  End Sub


End Class
