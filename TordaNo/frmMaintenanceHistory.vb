' A Windows form for reviewing maintenance history, driven by a search over a chosen unit and a
' repair, cost or assembly code. A search fills four grids from one shared clsHistory object.
' Picking a header row refills the detail, labor and parts grids, and picking a detail row refills
' only labor and parts. Load restores the window bounds, state and record limit through
' modWindowLocation, and Closing saves them again. The caller must set SQLConnectionString,
' SecurityID and SystemID before the form loads, because Load hands them to clsHistory and to the
' lookups.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports FWShared.modWindowLocation

Public Class frmMaintenanceHistory
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region " Variables "
    Private strSQLConnectionString As String = Space(0)
    ''' <summary>
    ''' The one data object shared by every handler. It holds the four result tables and the
    ''' connection the lookups use, and it is released to Nothing in Closing.
    ''' </summary>
    Private clsHistory As New GarroRo.clsMaintenanceHistoryView
    ''' <summary>
    ''' Last header row index seen. The CurrentCellChanged handler compares against it so that a
    ''' move to another column in the same row (say row 3, column 1 to row 3, column 2) does not
    ''' trigger a rebind.
    ''' </summary>
    Private intHeaderCurrentRow As Integer = 0
    ''' <summary>
    ''' Same role as intHeaderCurrentRow, but for the detail grid, which gates BindLaborParts.
    ''' </summary>
    Private intDetailCurrentRow As Integer = 0
    ''' <summary>
    ''' Becomes HelpProvider1.HelpNamespace when help is requested.
    ''' </summary>
    Private strHelpPath As String = Space(0)
    ''' <summary>
    ''' Passed to every lookup InitializeLookup call.
    ''' </summary>
    Private intSecurityID As Integer = 0
    ''' <summary>
    ''' Passed to the lookups and copied onto clsHistory in Load.
    ''' </summary>
    Private intSystemID As Integer = 0
#End Region

#Region " Properties "

    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    Public Property SecurityID() As Integer
        Get
            Return intSecurityID
        End Get
        Set(ByVal Value As Integer)
            intSecurityID = Value
        End Set
    End Property

    Public Property HelpPath() As String
        Get
            Return strHelpPath
        End Get
        Set(ByVal Value As String)
            strHelpPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only in Load, so a value set after the form has loaded never reaches clsHistory.
    ''' </summary>
    Public Property SQLConnectionString() As String

        Get
            Return strSQLConnectionString
        End Get

        Set(ByVal Value As String)
            strSQLConnectionString = Value
        End Set

    End Property

#End Region

#Region " Buttons "

    ''' <summary>
    ''' Runs the search: clears the grids, copies the filters onto clsHistory, calls BindHeader,
    ''' then binds all four result tables and shows the count and elapsed time.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Cursor = Cursors.WaitCursor
        Try
            ' Grids are detached first, so that if BindHeader throws they stay empty rather than
            ' showing the previous results.
            dgHeader.DataSource = Nothing
            dgDetail.DataSource = Nothing
            dgLaborVendor.DataSource = Nothing
            dgParts.DataSource = Nothing

            ' All filter values are copied onto clsHistory before BindHeader is called.
            clsHistory.AllUnits = chkAllUnits.Checked
            clsHistory.UnitID = lookUnitID.Text
            ' CInt rounds the numeric control's value to a whole record count.
            clsHistory.MaxRecords = CInt(numMaxUnits.Value)
            clsHistory.AllCodes = chkAllCodes.Checked
            clsHistory.SelectedCode = lookCode.PrimaryKey
            ' The radio buttons map to TypeCode; when neither of the first two is checked,
            ' RepairCode is used.
            If rbAssemblyCode.Checked = True Then
                clsHistory.TypeCode = GarroRo.clsMaintenanceHistoryView.TypeCodes.AssemblyCode
            ElseIf rbCostCode.Checked = True Then
                clsHistory.TypeCode = GarroRo.clsMaintenanceHistoryView.TypeCodes.CostCode
            Else
                clsHistory.TypeCode = GarroRo.clsMaintenanceHistoryView.TypeCodes.RepairCode
            End If

            clsHistory.BindHeader()

            ' Detail, labor and parts are bound here too, so the lower grids reflect the new
            ' search without waiting for a row change.
            dgHeader.DataSource = clsHistory.HeaderTable
            dgDetail.DataSource = clsHistory.DetailTable
            dgLaborVendor.DataSource = clsHistory.LaborTable
            dgParts.DataSource = clsHistory.PartsTable
            lblRecordCount.Text = "Count:  " & clsHistory.RecordCount.ToString() & "  Time:  " & clsHistory.SQLTime.ToString()

            ' Selecting the unit text lets the user type the next unit straight over it.
            lookUnitID.SelectAll()
            lookUnitID.Focus()

        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        Finally
            ' Restores the cursor whether the search succeeded or failed.
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " DataGrid Events "

    ''' <summary>
    ''' Header row changed: reload the detail, labor and parts grids for the new row.
    ''' </summary>
    Private Sub dgHeader_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgHeader.CurrentCellChanged
        'bind the detail labor and parts when the row is changed
        If Not dgHeader.CurrentRowIndex = intHeaderCurrentRow Then
            BindDetail()
        End If

        ' Stored after every cell change, rebind or not, so the next comparison uses the latest
        ' row.
        intHeaderCurrentRow = dgHeader.CurrentRowIndex
    End Sub

    ''' <summary>
    ''' Detail row changed: reload only the labor and parts grids.
    ''' </summary>
    Private Sub dgDetail_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDetail.CurrentCellChanged
        'bind the labor/parts dg when the row is changed
        If Not dgDetail.CurrentRowIndex = intDetailCurrentRow Then
            BindLaborParts()
        End If

        intDetailCurrentRow = dgDetail.CurrentRowIndex
    End Sub

#End Region

#Region " Radio Buttons "

    ''' <summary>
    ''' Checking All Units disables the unit lookup, and unchecking it re-enables it and moves focus
    ''' there.
    ''' </summary>
    Private Sub chkAllUnits_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllUnits.CheckedChanged
        Try
            If chkAllUnits.Checked = True Then
                lookUnitID.Enabled = False
            Else
                lookUnitID.Enabled = True
                lookUnitID.Focus()
            End If

            ' Called in both branches, so the lookup shows its first code either way.
            lookUnitID.GetFirstCode()
        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Same enable and disable pattern as All Units, applied to the code lookup.
    ''' </summary>
    Private Sub chkAllCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllCodes.CheckedChanged
        Try
            If chkAllCodes.Checked = True Then
                lookCode.Enabled = False
            Else
                lookCode.Enabled = True
                lookCode.Focus()
            End If

            lookCode.GetFirstCode()
        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Points the code lookup at the cost code table and shows its first entry. The search's
    ''' TypeCode is read separately from the radio state.
    ''' </summary>
    Private Sub rbCostCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCostCode.Click
        Try
            lookCode.InitializeLookup(clsHistory.SQLConnection, "CostCodeTable", Me, SecurityID, SystemID, "NONE")
            lookCode.GetFirstCode()
        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Points the code lookup at the assembly code table.
    ''' </summary>
    Private Sub rbAssemblyCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAssemblyCode.Click
        Try
            lookCode.InitializeLookup(clsHistory.SQLConnection, "AssemblyCodeTable", Me, SecurityID, SystemID, "NONE")
            lookCode.GetFirstCode()
        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Points the code lookup at the repair code table, the same table Load starts with.
    ''' </summary>
    Private Sub rbRepairCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRepairCode.Click
        Try
            lookCode.InitializeLookup(clsHistory.SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")
            lookCode.GetFirstCode()
        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try
    End Sub

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Sets up keyword-index help on the form using the stored help path and a fixed keyword.
    ''' </summary>
    Private Sub frmMaintenanceHistory_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Try
            Cursor = Cursors.WaitCursor
            HelpProvider1.SetShowHelp(Me, True)
            HelpProvider1.HelpNamespace = strHelpPath

            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Maintenance History Review")

        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Saves window layout and the record limit under the form's Name, then closes the data
    ''' connection and disposes the form.
    ''' </summary>
    Private Sub frmMaintenanceHistory_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim strFormName As String = Name
        Try
            'set window normal settings
            If Not WindowState = FormWindowState.Maximized And Not WindowState = FormWindowState.Minimized Then
                FWShared.modWindowLocation.Top(strFormName) = Me.Top.ToString()
                FWShared.modWindowLocation.Left(strFormName) = Me.Left.ToString()
                FWShared.modWindowLocation.Height(strFormName) = Me.Height.ToString()
                FWShared.modWindowLocation.Width(strFormName) = Me.Width.ToString()
            End If

            ' State and panel sizes are saved unless minimized, so a maximized window reopens
            ' maximized.
            If WindowState <> FormWindowState.Minimized Then
                State(strFormName) = Me.WindowState
                GridSize(strFormName, Me.panelHeader.Name) = panelHeader.Height.ToString()
                GridSize(strFormName, Me.panelDetail.Name) = panelDetail.Height.ToString()
                GridSize(strFormName, Me.panelLaborVendor.Name) = panelLaborVendor.Width.ToString()
            End If

            ' Saved in every window state, so the next Load restores the same limit.
            MaxRecords(strFormName) = CInt(numMaxUnits.Value)

            ' The history class opened a connection of its own for this window; it closes with it.
            clsHistory.SQLConnection.Close()
            clsHistory = Nothing
            Me.Dispose()

        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Restores the layout, wires clsHistory and the lookups, formats the grids and sets the
    ''' default filters.
    ''' </summary>
    Private Sub frmMaintenanceHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strFormName As String = Name
        Try
            'set form's text
            Text = "Maintenance History Review"

            AcceptButton = btnSearch
            ' Layout is suspended while several bounds are set, then resumed once the default
            ' check is done.
            SuspendLayout()

            ' Saved values are strings; CInt converts them back to pixels.
            Top = CInt(FWShared.modWindowLocation.Top(strFormName))
            Left = CInt(FWShared.modWindowLocation.Left(strFormName))
            Height = CInt(FWShared.modWindowLocation.Height(strFormName))
            Width = CInt(FWShared.modWindowLocation.Width(strFormName))

            WindowState = State(strFormName)

            ' A saved position of 0,0 is taken as "nothing saved", and the window gets 850 by 650
            ' at 50,50. A window really placed at 0,0 is treated the same way.
            If Top = 0 And Left = 0 And WindowState <> FormWindowState.Maximized Then
                Width = 850
                Height = 650
                Left = 50
                Top = 50
            End If
            ResumeLayout()

            ShowInTaskbar = True

            'set up the data class
            clsHistory.ConnectionString = SQLConnectionString
            ' The connection string is set before any lookup is initialized, since the lookups are
            ' given clsHistory.SQLConnection.
            clsHistory.SystemID = SystemID
            'set up the controls
            lookUnitID.InitializeLookup(clsHistory.SQLConnection, "UnitMasterTable", Me, SecurityID, SystemID, "NONE")
            ' Only the unit lookup fetches a first code here; the code lookup stays empty while
            ' All Codes is checked.
            lookUnitID.GetFirstCode()
            lookCode.InitializeLookup(clsHistory.SQLConnection, "RepairCodeTable", Me, SecurityID, SystemID, "NONE")

            'set up the grids
            clsHistory.SetHeaderGrid(dgHeader)
            clsHistory.SetDetailGrid(dgDetail)
            clsHistory.SetLaborGrid(dgLaborVendor)
            clsHistory.SetPartsGrid(dgParts)

            ' Defaults: a single unit, all codes, repair code type.
            chkAllUnits.Checked = False
            chkAllCodes.Checked = True
            rbRepairCode.Checked = True
            ' The record limit is restricted to whole numbers before the saved value is shown.
            numMaxUnits.Decimals = 0
            numMaxUnits.TypeNumber = eTypeNumber.eInteger
            numMaxUnits.Text = MaxRecords(strFormName).ToString()

            lookUnitID.Focus()

        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the header and detail panels at a quarter of the form height and the labor panel at
    ''' half its width. For example, a 650 by 850 form gives 650/4 = 162.5, which CInt rounds to 162
    ''' (to even), and 850/2 = 425. Load does not read back the panel sizes Closing saves; these
    ''' fractions are what set them.
    ''' </summary>
    Private Sub frmMaintenanceHistory_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim sngHeight As Single = 0
        Dim sngWidth As Single = 0
        sngHeight = Me.Height
        sngHeight = sngHeight / 4
        sngWidth = Me.Width
        sngWidth = sngWidth / 2

        panelHeader.Height = CInt(sngHeight)
        panelDetail.Height = CInt(sngHeight)
        panelLaborVendor.Width = CInt(sngWidth)

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Reloads detail, labor and parts for the header grid's current row.
    ''' </summary>
    Private Sub BindDetail()

        Dim intRow As Integer = dgHeader.CurrentRowIndex

        Try
            'remove the old data
            dgDetail.DataSource = Nothing
            dgLaborVendor.DataSource = Nothing
            dgParts.DataSource = Nothing

            clsHistory.BindDetail(intRow)

            dgDetail.DataSource = clsHistory.DetailTable
            dgLaborVendor.DataSource = clsHistory.LaborTable
            dgParts.DataSource = clsHistory.PartsTable

        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads labor and parts for the detail grid's current row. Both are bound from the same row
    ''' index.
    ''' </summary>
    Private Sub BindLaborParts()

        Dim intRow As Integer = dgDetail.CurrentRowIndex

        Try
            'remove the old data
            dgLaborVendor.DataSource = Nothing
            dgParts.DataSource = Nothing

            clsHistory.BindLabor(intRow)
            clsHistory.BindParts(intRow)

            dgLaborVendor.DataSource = clsHistory.LaborTable
            dgParts.DataSource = clsHistory.PartsTable

        Catch ex As SqlException
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SQLError = ex
            frmErr.ShowDialog()
        Catch ex As Exception
            Dim frmErr As New FWShared.frmDisplayError
            frmErr.SystemError = ex
            frmErr.ShowDialog()
        End Try

    End Sub

#End Region

End Class
