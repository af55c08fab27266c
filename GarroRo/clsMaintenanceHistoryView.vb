' Loads a repair-order history from SQL Server into four DataTables and sets up Windows Forms
' DataGrids to show them. BindHeader builds a filtered, TOP-limited header query from the filter
' properties and fills the header table, then cascades through BindDetail, BindLabor and
' BindParts, so each lower table holds the children of the first row above it. A caller can call a
' lower Bind method again with another row index to show that row's children. All fills share one
' connection, one command and one adapter, and each fill overwrites the command text. The Set*Grid
' methods register table styles whose mapping names match the TableName each Bind method gives its
' table, and that match is how a grid picks its column layout.
Imports System
Imports System.data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing

Public Class clsMaintenanceHistoryView
    
    ''' <summary>
    ''' Shared by every fill. The SQLConnection getter opens it on demand, and the ConnectionString
    ''' setter closes it and reopens it with the new string.
    ''' </summary>
    Dim cnLocal As New SqlConnection
    ''' <summary>
    ''' One command is reused by every Bind method. Each overwrites Connection, CommandTimeout and
    ''' CommandText before its fill, so fills must run one at a time, and the text left on it is
    ''' whatever the last Bind set.
    ''' </summary>
    Dim cmdSQL As New SqlCommand
    ''' <summary>
    ''' Its SelectCommand is pointed at cmdSQL in the constructor and again in each Bind method, so
    ''' Fill always runs the text most recently written to cmdSQL.
    ''' </summary>
    Dim daSQL As New SqlDataAdapter
    ''' <summary>
    ''' The four tables live as long as the object and are only cleared and refilled, never
    ''' replaced. A grid bound to one of them through its property therefore keeps showing the
    ''' current rows after later Bind calls.
    ''' </summary>
    Dim dtHeader As New DataTable
    Dim dtDetail As New DataTable
    ''' <summary>
    ''' Holds either labor rows or vendor rows for one detail line. DataTable.Clear removes rows but
    ''' keeps columns, and Fill adds any columns the table lacks. After both kinds have been loaded,
    ''' the table therefore carries the columns of both queries, and the table style picked by
    ''' TableName decides which of them show.
    ''' </summary>
    Dim dtLabor As New DataTable
    ''' <summary>
    ''' Given a Boolean FromInventory column in the constructor before any fill, and keeps it across
    ''' Clear calls.
    ''' </summary>
    Dim dtParts As New DataTable
    ''' <summary>
    ''' Holds the last string passed to the ConnectionString setter. It is not updated when
    ''' SQLConnection is assigned a different connection object.
    ''' </summary>
    Dim strConnectionString As String = Space(0)
    
    Dim strUnitID As String = Space(0)
    ''' <summary>
    ''' Spliced into the header query as the TOP count. The default of 100 gives "SELECT Top 100",
    ''' which keeps the first 100 rows in the query's unit-code, descending header-ID order.
    ''' </summary>
    Dim intMaxRecords As Integer = 100
    ''' <summary>
    ''' True leaves the unit-code test out of the header filter, so headers for every unit within
    ''' the SystemID are returned.
    ''' </summary>
    Dim bAllUnits As Boolean = True
    ''' <summary>
    ''' Set only at the end of BindHeader, from the header row count. It reads 0 before the first
    ''' call and keeps the previous count if a fill throws partway through.
    ''' </summary>
    Dim intRecordCount As Integer = 0
    ''' <summary>
    ''' True skips the code subquery. False keeps only headers that have a detail line whose
    ''' RepairID, AssemblyID or CostID, as chosen by TypeCode, equals SelectedCode.
    ''' </summary>
    Dim bAllCodes As Boolean = True
    ''' <summary>
    ''' The ID compared in the header subquery. Because it is an Integer, it can only be spliced
    ''' into the SQL as digits.
    ''' </summary>
    Dim intSelectedCode As Integer = 0
    ''' <summary>
    ''' Compared against TypeCodes values. Any value other than AssemblyCode or CostCode, RepairCode
    ''' included, makes the subquery filter on RepairID.
    ''' </summary>
    Dim intTypeCode As Short = 0
    ''' <summary>
    ''' Added to every header query as an equality test on ROHeaderTable.SystemID, so header rows
    ''' with another SystemID are never loaded.
    ''' </summary>
    Dim intSystemID As Integer = 0
    
    ''' <summary>
    ''' Duration of the last BindHeader in whole seconds, including the detail, labor and parts
    ''' fills it cascades into. It is reset to 0 at the start of the call, so a run that throws
    ''' leaves it at 0.
    ''' </summary>
    Dim sngSQLTime As Single = 0
    
    ''' <summary>
    ''' Values follow declaration order: RepairCode is 0, AssemblyCode 1 and CostCode 2. TypeCode
    ''' stores one of these as a Short.
    ''' </summary>
    Public Enum TypeCodes As Byte
        RepairCode
        AssemblyCode
        CostCode
    End Enum
    
    

    '*** Public method to fill all tables
    Public Sub BindHeader()

        ' Taken before any query runs, so SQLTime covers the header fill and the detail, labor and
        ' parts fills that BindDetail triggers.
        Dim dtmStart As DateTime = DateTime.Now
        sngSQLTime = 0
        '*** Set the command to populate the header table
        cmdSQL.Connection = SQLConnection
        ' The SQL is rebuilt from the filter fields on every call, so changes to AllCodes,
        ' TypeCode, SelectedCode, AllUnits, UnitID, SystemID or MaxRecords take effect only at the
        ' next BindHeader. Reading SQLConnection on the line above also opens the connection if it
        ' was closed.
        cmdSQL.CommandText = GetHeaderSelectCommand()
        ' The command is shared across calls, so parameters left from an earlier BindHeader are
        ' dropped before @UnitCode is added again. Without this, a second call would send
        ' @UnitCode twice.
        cmdSQL.Parameters.Clear()
        ' A Nothing UnitID is sent as an empty string so the parameter always has a value. The
        ' parameter is added even when the built SQL does not mention it.
        cmdSQL.Parameters.AddWithValue("@UnitCode", If(UnitID, String.Empty))
        ' Every Bind method applies this same timeout to the shared command.
        cmdSQL.CommandTimeout = constIntTimeOut
        daSQL.SelectCommand = cmdSQL
        '*** Clear the the header table and fill the header table
        dtHeader.Clear()
        ' Rows are loaded into the just-cleared table. Its TableName, ROHeaderTable, set in the
        ' constructor, matches the MappingName of the style built by SetHeaderGrid.
        daSQL.Fill(dtHeader)
        '*** Bind the detail table to the first row
        BindDetail(0)
        '*** Update the record count by counting the number of rows
        intRecordCount = dtHeader.Rows.Count
        '*** determine the time it takes to populate
        sngSQLTime = DateDiff(DateInterval.Second, dtmStart, DateTime.Now)
    End Sub

    '***** Public Method to fill the detail table
    Public Sub BindDetail(ByVal intRow As Integer)
        ' Fills the detail table for header row intRow, which must be a valid index while
        ' HeaderTable has rows. Labor and parts then follow the first detail row. With no header
        ' rows, the detail, labor and parts tables are all emptied.
        Dim intHeaderID As Integer
        Dim rowHead As DataRow
        Dim bInside As Boolean = True
        ' Repeats the connection, timeout and adapter setup so that BindDetail works when called
        ' directly, and not only through BindHeader.
        cmdSQL.Connection = SQLConnection
        cmdSQL.CommandTimeout = constIntTimeOut
        daSQL.SelectCommand = cmdSQL
        ' The detail, labor and parts tables are cleared before the row check, so an empty header
        ' list leaves them all empty.
        dtDetail.Clear()
        dtLabor.Clear()
        dtParts.Clear()
        If dtHeader.Rows.Count > 0 Then
            ' The Rows indexer raises IndexOutOfRangeException when intRow is negative or not
            ' below the row count. For example, with 5 header rows the valid indexes are 0 to 4.
            rowHead = dtHeader.Rows(intRow)
            ' The ROHeaderID value is converted implicitly to Integer and then spliced into the
            ' detail SQL as digits rather than sent as a parameter.
            intHeaderID = rowHead.Item("ROHeaderID")
            cmdSQL.CommandText = GetDetailSelectCommand(intHeaderID)
            ' Setting TableName again keeps it equal to the MappingName of the SetDetailGrid
            ' style, so the detail grid uses that layout.
            dtDetail.TableName = "RODetailTable"
            ' Runs the detail query. The labor and parts calls that follow overwrite the command
            ' text, so after BindDetail returns, the shared command holds the parts query.
            daSQL.Fill(dtDetail)
            '*** Show the labor first
            BindLabor(0)
            '*** Show the parts
            BindParts(0)
        End If
    End Sub

    ''' <summary>
    ''' Fills the labor table for detail row intRow, choosing labor or vendor rows by that row's
    ''' InsideRepair flag. The table is cleared before the row check, so it stays empty when there
    ''' are no detail rows; otherwise intRow must be a valid detail index.
    ''' </summary>
    Public Sub BindLabor(ByVal intRow As Integer)
        Dim rowDetail As DataRow
        cmdSQL.Connection = SQLConnection
        cmdSQL.CommandTimeout = constIntTimeOut
        daSQL.SelectCommand = cmdSQL
        dtLabor.Clear()
        If dtDetail.Rows.Count > 0 Then
            ' An intRow outside 0 to Count - 1 raises IndexOutOfRangeException from the Rows
            ' indexer.
            rowDetail = dtDetail.Rows(intRow)
            ' True selects employee labor rows and False selects vendor rows. A DBNull
            ' InsideRepair value cannot be converted to Boolean, so the If raises
            ' InvalidCastException.
            If rowDetail.Item("InsideRepair") Then
                cmdSQL.CommandText = GetLaborCommand(rowDetail.Item("RODetailID"))
                ' This TableName selects the ROLaborTable style from the two that SetLaborGrid
                ' registers, so it must stay equal to that style's MappingName.
                dtLabor.TableName = "ROLaborTable"
            Else
                cmdSQL.CommandText = GetVendorCommand(rowDetail.Item("RODetailID"))
                ' ROVendorTable selects the vendor style, with its invoice, amount, tax and total
                ' columns.
                dtLabor.TableName = "ROVendorTable"
            End If
            ' Because Clear keeps columns, moving between inside and outside repairs leaves
            ' columns from both queries in the table. Only the columns named in the active style
            ' are displayed.
            daSQL.Fill(dtLabor)
        End If
    End Sub

    ''' <summary>
    ''' Fills the parts table for detail row intRow with inventory and outside parts together. As in
    ''' BindLabor, the table is cleared first, so it stays empty when there are no detail rows.
    ''' </summary>
    Public Sub BindParts(ByVal intRow As Integer)
        Dim rowDetail As DataRow
        cmdSQL.Connection = SQLConnection
        cmdSQL.CommandTimeout = constIntTimeOut
        daSQL.SelectCommand = cmdSQL
        dtParts.Clear()
        If dtDetail.Rows.Count > 0 Then
            rowDetail = dtDetail.Rows(intRow)
            ' A single UNION ALL query supplies both part sources, so the table holds inventory
            ' and outside parts mixed together and sorted by part code.
            cmdSQL.CommandText = GetInsidePartsCommand(rowDetail.Item("RODetailID"))
            ' The TableName is the same whichever source a row came from. The FromInventory column
            ' is what tells inventory rows from outside rows.
            dtParts.TableName = "ROInventoryPartsTable"
            daSQL.Fill(dtParts)
        End If
    End Sub

    '*** Public properties to return the tables
    Public ReadOnly Property HeaderTable() As DataTable
        Get
            ' Returns the field itself, so a grid bound to this table is refilled in place by each
            ' BindHeader.
            Return dtHeader
        End Get
    End Property

    ''' <summary>
    ''' Holds labor or vendor rows, depending on the last BindLabor call. Its TableName,
    ''' ROLaborTable or ROVendorTable, tells which.
    ''' </summary>
    Public ReadOnly Property LaborTable() As DataTable
        Get
            Return dtLabor
            End Get
    End Property

    ''' <summary>
    ''' Children of the header row last passed to BindDetail, or empty when the header table has no
    ''' rows.
    ''' </summary>
    Public ReadOnly Property DetailTable() As DataTable
        Get
            Return dtDetail
        End Get
    End Property

    ''' <summary>
    ''' Parts for the detail row last passed to BindParts, or empty when the detail table has no
    ''' rows.
    ''' </summary>
    Public ReadOnly Property PartsTable() As DataTable
        Get
            Return dtParts
        End Get
    End Property

    '*** Private method to set the general look of a Datagrid control
    Private Sub DataGridBasics(ByVal dg As DataGrid)
        ' Applies the look shared by all four grids and makes the grid read-only, with sorting and
        ' navigation turned off. Every Set*Grid method calls this before adding its table styles.
        With dg
            '*** General settings
            .AlternatingBackColor = Color.FromArgb(&HBE, &HCD, &HFF)
            .BackColor = Color.WhiteSmoke
            .BackgroundColor = Color.LightGray
            .BorderStyle = BorderStyle.Fixed3D
            .CaptionBackColor = Color.LightSteelBlue
            .CaptionForeColor = Color.MidnightBlue
            .CaptionVisible = True
            .FlatMode = True
            .Font = New Font("Tahoma", 8)
            .ForeColor = Color.MidnightBlue
            '*** For cells
            .DataMember = ""
            .GridLineColor = Color.Gray
            .GridLineStyle = DataGridLineStyle.Solid
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .ParentRowsBackColor = Color.Gainsboro
            .ParentRowsForeColor = Color.MidnightBlue
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            ' Blocks editing at grid level. Every column style below also sets ReadOnly and
            ' disables its text box.
            .ReadOnly = True
            .AllowSorting = False
            ' With navigation off, the grid shows no links to child tables, and users cannot move
            ' to them.
            .AllowNavigation = False
        End With
    End Sub

    '*** Public Method to create the grid for the Header table
    Public Sub SetHeaderGrid(ByVal dg As DataGrid)
        
        ' The style repeats the colors set by DataGridBasics because rows drawn under a table
        ' style use that style's colors rather than the grid's.
        Dim tsHeader As New DataGridTableStyle
        '*** Call private method
        DataGridBasics(dg)
        '*** Set the properties
        With tsHeader
            .AlternatingBackColor = Color.FromArgb(&HBE, &HCD, &HFF)
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = Color.Gray
            .GridLineStyle = DataGridLineStyle.Solid
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = False
            .GridColumnStyles.Clear()
            ' Set here and again just before the style is added. The grid applies a style only
            ' when this name equals the bound table's TableName, which the constructor sets to
            ' ROHeaderTable.
            .MappingName = "ROHeaderTable"

        End With
        '*** Set the columns
        '***** ROHeaderID
        Dim csROHeaderID As New DataGridTextBoxColumn
        With csROHeaderID
            ' The format n0 shows the ID as a whole number with group separators; for example,
            ' 12345 displays as 12,345 under a culture that uses commas.
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROHeaderID"
            .HeaderText = "RO Number"
            ' Each column pairs a disabled text box with ReadOnly so its cells cannot be edited.
            ' Every column in these grids repeats the pair.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsHeader.GridColumnStyles.Add(csROHeaderID)
        '***** UnitCode
        Dim csUnitCode As New DataGridTextBoxColumn
        With csUnitCode
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsHeader.GridColumnStyles.Add(csUnitCode)

        '***** UnitStatusCode
        Dim csUnitStatusCode As New DataGridTextBoxColumn
        With csUnitStatusCode
            .MappingName = "UnitStatusCode"
            .HeaderText = "Unit Status"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 80
        End With
        tsHeader.GridColumnStyles.Add(csUnitStatusCode)
        
        '***** DateScheduld
        Dim csDateScheduled As New DataGridTextBoxColumn
        With csDateScheduled
            ' The format d is the short date pattern, so any time of day on DateScheduled is
            ' hidden. NullText replaces the grid's default text for a null date.
            .Format = "d"
            .MappingName = "DateScheduled"
            .HeaderText = "Scheduled"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        tsHeader.GridColumnStyles.Add(csDateScheduled)

        '***** DateCompleted
        Dim csDateCompleted As New DataGridTextBoxColumn
        With csDateCompleted
            .Format = "d"
            .MappingName = "DateCompleted"
            .HeaderText = "Completed"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        tsHeader.GridColumnStyles.Add(csDateCompleted)

        '***** Status
        Dim csStatus As New DataGridTextBoxColumn
        With csStatus
            .MappingName = "Status"
            .HeaderText = "Status"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsHeader.GridColumnStyles.Add(csStatus)

        '***** Reason
        Dim csReason As New DataGridTextBoxColumn
        With csReason
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Reason"
            .HeaderText = "Reason"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsHeader.GridColumnStyles.Add(csReason)

        '***** Requestor
        Dim csRequestor As New DataGridTextBoxColumn
        With csRequestor
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Requestor"
            .HeaderText = "Requestor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsHeader.GridColumnStyles.Add(csRequestor)

        '***** ROTotal
        Dim csROTotal As New DataGridTextBoxColumn
        With csROTotal
            .Alignment = HorizontalAlignment.Right
            ' The format n2 gives two decimals; for example, 1234.5 shows as 1,234.50. ROTotal is
            ' not a stored column: the header query computes it as ROLabor + ROParts + ROOther.
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROTotal"
            .HeaderText = "Total   "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        tsHeader.GridColumnStyles.Add(csROTotal)

        '***** ROLabor
        Dim csROLabor As New DataGridTextBoxColumn
        With csROLabor
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROLabor"
            .HeaderText = "Labor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        tsHeader.GridColumnStyles.Add(csROLabor)

        '***** ROParts
        Dim csROParts As New DataGridTextBoxColumn
        With csROParts
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROParts"
            .HeaderText = "Parts"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        tsHeader.GridColumnStyles.Add(csROParts)

        '***** ROOther
        Dim csROOther As New DataGridTextBoxColumn
        With csROOther
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROOther"
            .TextBox.Enabled = False
            .HeaderText = "Other"
            .ReadOnly = True
            .Width = 90
        End With
        tsHeader.GridColumnStyles.Add(csROOther)

        '***** Memo Column
        Dim csHeaderMemo As New DataGridTextBoxColumn
        With csHeaderMemo
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "HeaderMemo"
            .HeaderText = "Notes"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' A width of 3000 pixels keeps long notes on one line, and the grid scrolls
            ' horizontally to reach them.
            .Width = 3000
        End With
        tsHeader.GridColumnStyles.Add(csHeaderMemo)

        '***** Useless but works
        dg.CaptionText = "Repair Order General Information"
        tsHeader.MappingName = "ROHeaderTable"

        ' AddRange appends to the grid's existing styles, so each Set*Grid method is a one-time
        ' setup per grid. Calling one again would add a second style with the same mapping name.
        dg.TableStyles.AddRange(New DataGridTableStyle() {tsHeader})

    End Sub

    '*** Set the Detail Grid
    Public Sub SetDetailGrid(ByVal dg As DataGrid)
        ' Follows the same pattern as SetHeaderGrid. Each column MappingName must equal a column
        ' alias produced by the detail query, such as RODetailTotal, for that column to bind.
        Dim tsDetail As New DataGridTableStyle
        Dim csInsideRepair As DataGridBoolColumn
        Dim csRepairCode As DataGridTextBoxColumn
        Dim csAssemblyCode As DataGridTextBoxColumn
        Dim csCostCode As DataGridTextBoxColumn
        Dim csROTotal As DataGridTextBoxColumn
        Dim csComment As DataGridTextBoxColumn
        Dim csROLabor As DataGridTextBoxColumn
        Dim csROParts As DataGridTextBoxColumn
        Dim csROOther As DataGridTextBoxColumn

        '*** Call private method
        DataGridBasics(dg)
        '*** Set the properties
        With tsDetail
            .AlternatingBackColor = Color.FromArgb(&HBE, &HCD, &HFF)
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = Color.Gray
            .GridLineStyle = DataGridLineStyle.Solid
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = False
            .GridColumnStyles.Clear()
            ' Replaced by RODetailTable before the style is added. Only the final value counts
            ' when the grid matches styles to tables.
            .MappingName = "ROHeaderTable"

        End With
        '*** Set the columns
        '***** Inside Repair
        csInsideRepair = New DataGridBoolColumn
        ' Draws InsideRepair as a check box. This is the same flag BindLabor reads to choose
        ' between labor and vendor rows.
        With csInsideRepair
            .MappingName = "InsideRepair"
            .HeaderText = "Inside Repair"
            .ReadOnly = True
            .Width = 80
        End With
        
        tsDetail.GridColumnStyles.Add(csInsideRepair)

        '***** RepairCode
        csRepairCode = New DataGridTextBoxColumn
        With csRepairCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(csRepairCode)

        '***** AssemblyCode
        csAssemblyCode = New DataGridTextBoxColumn
        With csAssemblyCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "AssemblyCode"
            .HeaderText = "Assembly Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(csAssemblyCode)

        '***** CostCode
        csCostCode = New DataGridTextBoxColumn
        With csCostCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "CostCode"
            .HeaderText = "Cost Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(csCostCode)

        '***** Comment
        csComment = New DataGridTextBoxColumn
        With csComment
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comment"
            .HeaderText = "Comment"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        tsDetail.GridColumnStyles.Add(csComment)

        '***** RODetailTotal
        csROTotal = New DataGridTextBoxColumn
        With csROTotal
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            ' RODetailTotal is computed by the detail query from the line's labor, parts and other
            ' amounts; for example, 80 + 45.5 + 0 displays as 125.50.
            .MappingName = "RODetailTotal"
            .HeaderText = "Total"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsDetail.GridColumnStyles.Add(csROTotal)

        '***** RODetailLabor
        csROLabor = New DataGridTextBoxColumn
        With csROLabor
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "RODetailLabor"
            .HeaderText = "Labor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsDetail.GridColumnStyles.Add(csROLabor)

        '***** RODetailParts
        csROParts = New DataGridTextBoxColumn
        With csROParts
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "RODetailParts"
            .HeaderText = "Parts"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsDetail.GridColumnStyles.Add(csROParts)

        '***** RODetailOther
        csROOther = New DataGridTextBoxColumn
        With csROOther
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "RODetailOther"
            .HeaderText = "Other"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsDetail.GridColumnStyles.Add(csROOther)

        '***** DetailMemo
        csComment = New DataGridTextBoxColumn
        ' The csComment variable is reused for a new column. The earlier Comment style was already
        ' added to the table style, so reassigning the variable does not change it.
        With csComment
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "DetailMemo"
            .HeaderText = "Instructions"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 3000
        End With
        tsDetail.GridColumnStyles.Add(csComment)

        '***** Useless but works
        dg.CaptionText = "Repair Codes"
        ' This final MappingName must equal the TableName that BindDetail gives the detail table.
        tsDetail.MappingName = "RODetailTable"

        dg.TableStyles.AddRange(New DataGridTableStyle() {tsDetail})

    End Sub

    '*** Set the Labor Grid
    Public Sub SetLaborGrid(ByVal dg As DataGrid)
        ' Registers two styles on one grid, ROLaborTable and ROVendorTable. BindLabor fills the
        ' same table from either query and switches its TableName, and the grid shows whichever
        ' style matches.
        Dim tsLabor As DataGridTableStyle
        Dim csLaborDate As DataGridTextBoxColumn
        Dim csEmployeeCode As DataGridTextBoxColumn
        Dim csROTotal As DataGridTextBoxColumn
        Dim csRORate As DataGridTextBoxColumn
        Dim csROTime As DataGridTextBoxColumn
        Dim csComment As DataGridTextBoxColumn
        Dim tsVendor As DataGridTableStyle
        Dim csVendorDate As DataGridTextBoxColumn
        Dim csVendorCode As DataGridTextBoxColumn
        Dim csInvoiceNumber As DataGridTextBoxColumn
        Dim csVendorAmount As DataGridTextBoxColumn
        Dim csROVendorTax As DataGridTextBoxColumn
        Dim csROVendorTotal As DataGridTextBoxColumn

        '*** Call private method
        DataGridBasics(dg)
        tsLabor = New DataGridTableStyle
        '*** Set the properties
        With tsLabor
            .AlternatingBackColor = Color.FromArgb(&HBE, &HCD, &HFF)
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = Color.Gray
            .GridLineStyle = DataGridLineStyle.Solid
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = False
            .GridColumnStyles.Clear()
            .MappingName = "ROLaborTable"

        End With
        '*** Set the columns
        '***** LaborDate
        csLaborDate = New DataGridTextBoxColumn
        ' LaborDate uses the short date pattern, and null dates show the NullText value.
        With csLaborDate
            .Format = "d"
            .MappingName = "LaborDate"
            .HeaderText = "Date"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 75
        End With
        
        tsLabor.GridColumnStyles.Add(csLaborDate)

        '***** EmployeeCode
        csEmployeeCode = New DataGridTextBoxColumn
        ' EmployeeCode comes from the employee join in the labor query, not from the labor row
        ' itself.
        With csEmployeeCode
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        tsLabor.GridColumnStyles.Add(csEmployeeCode)

        '***** ROTotal
        csROTotal = New DataGridTextBoxColumn
        With csROTotal
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            ' Here ROTotal is the labor query's RORate times ROTime; for example, a rate of 45 and
            ' a time of 2.5 show as 112.50.
            .MappingName = "ROTotal"
            .HeaderText = "Total"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 80
        End With
        tsLabor.GridColumnStyles.Add(csROTotal)

        '***** RORate
        csRORate = New DataGridTextBoxColumn
        With csRORate
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "RORate"
            .HeaderText = "Rate"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 80
        End With
        tsLabor.GridColumnStyles.Add(csRORate)

        '***** ROTime
        csROTime = New DataGridTextBoxColumn
        With csROTime
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROTime"
            .HeaderText = "Time"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 80
        End With
        tsLabor.GridColumnStyles.Add(csROTime)

        '***** Comment
        csComment = New DataGridTextBoxColumn
        With csComment
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comment"
            .HeaderText = "Comment"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 1000
        End With
        tsLabor.GridColumnStyles.Add(csComment)

        '***** Useless but works
        dg.Text = "Labor/Vendor"
        tsLabor.MappingName = "ROLaborTable"
        ' Added before the vendor style is built. Both styles can sit on the grid at once because
        ' their mapping names differ.
        dg.TableStyles.Add(tsLabor)

        '*** Vendor Table Style
        tsVendor = New DataGridTableStyle
        With tsVendor
            .AlternatingBackColor = Color.FromArgb(&HBE, &HCD, &HFF)
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = Color.Gray
            .GridLineStyle = DataGridLineStyle.Solid
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = False
            .GridColumnStyles.Clear()
            .MappingName = "ROVendorTable"
        End With

        '*** Set the columns
        '***** VendorDate
        csVendorDate = New DataGridTextBoxColumn
        With csVendorDate
            .Format = "d"
            .MappingName = "VendorDate"
            .HeaderText = "Date"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 75
        End With
        tsVendor.GridColumnStyles.Add(csVendorDate)

        '***** VendorCode
        csVendorCode = New DataGridTextBoxColumn
        With csVendorCode
            .MappingName = "VendorCode"
            .HeaderText = "Vendor"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        tsVendor.GridColumnStyles.Add(csVendorCode)

        '***** InvoiceNumber
        csInvoiceNumber = New DataGridTextBoxColumn
        With csInvoiceNumber
            .MappingName = "InvoiceNumber"
            .HeaderText = "Invoice"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 80
        End With
        tsVendor.GridColumnStyles.Add(csInvoiceNumber)

        '***** VendorAmount
        csVendorAmount = New DataGridTextBoxColumn
        With csVendorAmount
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "VendorAmount"
            .HeaderText = "Amount"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsVendor.GridColumnStyles.Add(csVendorAmount)

        '***** ROVendorTax
        csROVendorTax = New DataGridTextBoxColumn
        With csROVendorTax
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROVendorTax"
            .HeaderText = "Sales Tax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsVendor.GridColumnStyles.Add(csROVendorTax)

        '***** ROVendorTotal
        csROVendorTotal = New DataGridTextBoxColumn
        With csROVendorTotal
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            ' ROVendorTotal is VendorAmount plus ROVendorTax, computed by the vendor query; for
            ' example, 200 + 16 shows as 216.00.
            .MappingName = "ROVendorTotal"
            .TextBox.Enabled = False
            .HeaderText = "Total"
            .ReadOnly = True
            .Width = 80
        End With
        tsVendor.GridColumnStyles.Add(csROVendorTotal)

        '***** Comment
        csComment = New DataGridTextBoxColumn
        With csComment
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comment"
            .HeaderText = "Comment"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 1000
        End With
        tsVendor.GridColumnStyles.Add(csComment)

        '***** Useless but works
        dg.CaptionText = "Labor/Vendor"
        tsVendor.MappingName = "ROVendorTable"
        dg.TableStyles.Add(tsVendor)

    End Sub

    ''' <summary>
    ''' Registers an inventory-parts style and an outside-parts style. The grid uses whichever one
    ''' matches the parts table's TableName, which BindParts sets to ROInventoryPartsTable.
    ''' </summary>
    Public Sub SetPartsGrid(ByVal dg As DataGrid)
        Dim tsParts As DataGridTableStyle
        Dim ROOutsidePartsTable As DataGridTableStyle
        Dim csPartDate As DataGridTextBoxColumn
        Dim csInventory As DataGridBoolColumn
        Dim csLocationVendor As DataGridTextBoxColumn
        Dim csPartCode As DataGridTextBoxColumn
        Dim csROTotal As DataGridTextBoxColumn
        Dim csROQty As DataGridTextBoxColumn
        Dim csROCost As DataGridTextBoxColumn
        Dim csROTax As DataGridTextBoxColumn
        Dim csROFreight As DataGridTextBoxColumn
        Dim csDisplay As DataGridTextBoxColumn
        Dim csWarrantyExpires As DataGridTextBoxColumn
        Dim csWarrantyMiles As DataGridTextBoxColumn
        Dim csWarrantyHours As DataGridTextBoxColumn
        Dim csSerialNumber As DataGridTextBoxColumn
        Dim csDescription As DataGridTextBoxColumn

        '*** Call private method
        DataGridBasics(dg)
        tsParts = New DataGridTableStyle
        '*** Set the properties
        With tsParts
            .AlternatingBackColor = Color.FromArgb(&HBE, &HCD, &HFF)
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = Color.Gray
            .GridLineStyle = DataGridLineStyle.Solid
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = False
            .GridColumnStyles.Clear()
            .MappingName = "ROInventoryPartsTable"

        End With
        '*** Set the columns
        '***** PartDate
        csPartDate = New DataGridTextBoxColumn
        With csPartDate
            .Format = "d"
            .MappingName = "PartDate"
            .HeaderText = "Date"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsParts.GridColumnStyles.Add(csPartDate)

        '***** Inventory
        csInventory = New DataGridBoolColumn
        With csInventory
            ' FromInventory is 1 for rows from the inventory half of the parts query and 0 for
            ' outside parts. The constructor declares the column as Boolean so it can back this
            ' check-box column.
            .MappingName = "FromInventory"
            .HeaderText = "Inventory"
            .ReadOnly = True
            .Width = 70
        End With
        tsParts.GridColumnStyles.Add(csInventory)
        
        '***** LocationVendor
        csLocationVendor = New DataGridTextBoxColumn
        With csLocationVendor
            ' LocationVendor holds the location code for inventory rows and the vendor code for
            ' outside rows; the query gives both the same alias.
            .MappingName = "LocationVendor"
            .HeaderText = "Location/Vendor"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 100
        End With
        tsParts.GridColumnStyles.Add(csLocationVendor)

        '***** PartCode
        csPartCode = New DataGridTextBoxColumn
        With csPartCode
            .MappingName = "PartCode"
            .HeaderText = "Part"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 200
        End With
        tsParts.GridColumnStyles.Add(csPartCode)

        '***** ROTotal
        csROTotal = New DataGridTextBoxColumn
        With csROTotal
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROTotal"
            .HeaderText = "Total"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsParts.GridColumnStyles.Add(csROTotal)

        '***** ROQty
        csROQty = New DataGridTextBoxColumn
        With csROQty
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROQty"
            .HeaderText = "Qty"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsParts.GridColumnStyles.Add(csROQty)

        '***** ROCost
        csROCost = New DataGridTextBoxColumn
        With csROCost
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROCost"
            .HeaderText = "Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsParts.GridColumnStyles.Add(csROCost)

        '***** ROTax
        csROTax = New DataGridTextBoxColumn
        With csROTax
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROTax"
            .HeaderText = "Tax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsParts.GridColumnStyles.Add(csROTax)

        '***** ROFreight
        csROFreight = New DataGridTextBoxColumn
        With csROFreight
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            ' Inventory rows get a constant freight of 0 from the query, so this column can be
            ' non-zero only for outside parts.
            .MappingName = "ROFreight"
            .HeaderText = "Freight"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        tsParts.GridColumnStyles.Add(csROFreight)

        '***** Display
        csDisplay = New DataGridTextBoxColumn
        With csDisplay
            .FormatInfo = Nothing
            ' Maps to no column of the table and has an empty header, giving a narrow 20-pixel
            ' column before the warranty columns.
            .MappingName = ""
            .HeaderText = ""
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 20
        End With
        tsParts.GridColumnStyles.Add(csDisplay)

        '***** WarrantyExpires
        csWarrantyExpires = New DataGridTextBoxColumn
        With csWarrantyExpires
            .Format = "d"
            .MappingName = "WarrantyExpires"
            .HeaderText = "Warranty Exp."
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        tsParts.GridColumnStyles.Add(csWarrantyExpires)

        '***** WarrantyMiles
        csWarrantyMiles = New DataGridTextBoxColumn
        With csWarrantyMiles
            .Alignment = HorizontalAlignment.Right
            ' The format n0 shows whole miles, while warranty hours keep two decimals.
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "WarrantyMiles"
            .HeaderText = "Warranty Miles"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsParts.GridColumnStyles.Add(csWarrantyMiles)

        '***** WarrantyHours
        csWarrantyHours = New DataGridTextBoxColumn
        With csWarrantyHours
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "WarrantyHours"
            .HeaderText = "Warranty Hours"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsParts.GridColumnStyles.Add(csWarrantyHours)

        '***** SerialNumber
        csSerialNumber = New DataGridTextBoxColumn
        With csSerialNumber
            .MappingName = "SerialNumber"
            .HeaderText = "Serial Number"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        tsParts.GridColumnStyles.Add(csSerialNumber)

        '***** Description
        csDescription = New DataGridTextBoxColumn
        With csDescription
            .MappingName = "Description"
            .HeaderText = "Description"
            .NullText = Space(0)
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 1500
        End With
        tsParts.GridColumnStyles.Add(csDescription)

        '***** Useless but works
        tsParts.MappingName = "ROInventoryPartsTable"
        dg.TableStyles.Add(tsParts)

        '***** Set Outside Table style
        ROOutsidePartsTable = New DataGridTableStyle
        ' Has the inventory style's columns minus Inventory, Location/Vendor, Freight and the
        ' unmapped column, with some widths changed, and is mapped to ROOutsidePartsTable.
        With ROOutsidePartsTable
            .AlternatingBackColor = Color.FromArgb(&HBE, &HCD, &HFF)
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .DataGrid = dg
            .GridLineColor = Color.Gray
            .GridLineStyle = DataGridLineStyle.Solid
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = False
            .GridColumnStyles.Clear()
            .MappingName = "ROOutsidePartsTable"
        End With

        '*** Set the columns
        '***** PartDate
        csPartDate = New DataGridTextBoxColumn
        ' The local variables get new column instances, so the outside style does not share column
        ' objects with the inventory style already added.
        With csPartDate
            .Format = "d"
            .MappingName = "PartDate"
            .HeaderText = "Date"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csPartDate)

        '***** PartCode
        csPartCode = New DataGridTextBoxColumn
        With csPartCode
            .MappingName = "PartCode"
            .HeaderText = "Part"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 250
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csPartCode)

        '***** ROTotal
        csROTotal = New DataGridTextBoxColumn
        With csROTotal
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROTotal"
            .HeaderText = "Total"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csROTotal)

        '***** ROQty
        csROQty = New DataGridTextBoxColumn
        With csROQty
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROQty"
            .HeaderText = "Qty"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csROQty)

        '***** ROCost
        csROCost = New DataGridTextBoxColumn
        With csROCost
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROCost"
            .HeaderText = "Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csROCost)

        '***** ROTax
        csROTax = New DataGridTextBoxColumn
        With csROTax
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "ROTax"
            .HeaderText = "Tax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csROTax)

        '***** WarrantyExpires
        csWarrantyExpires = New DataGridTextBoxColumn
        With csWarrantyExpires
            .Format = "d"
            .MappingName = "WarrantyExpires"
            .HeaderText = "Warranty Exp."
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csWarrantyExpires)

        '***** WarrantyMiles
        csWarrantyMiles = New DataGridTextBoxColumn
        With csWarrantyMiles
            .Alignment = HorizontalAlignment.Right
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "WarrantyMiles"
            .HeaderText = "Warranty Miles"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csWarrantyMiles)

        '***** WarrantyHours
        csWarrantyHours = New DataGridTextBoxColumn
        With csWarrantyHours
            .Alignment = HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "WarrantyHours"
            .HeaderText = "Warranty Hours"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csWarrantyHours)

        '***** SerialNumber
        csSerialNumber = New DataGridTextBoxColumn
        With csSerialNumber
            .MappingName = "SerialNumber"
            .HeaderText = "Serial Number"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csSerialNumber)

        '***** Description
        csDescription = New DataGridTextBoxColumn
        With csDescription
            .MappingName = "Description"
            .HeaderText = "Description"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 1500
        End With
        ROOutsidePartsTable.GridColumnStyles.Add(csDescription)

        '***** Useless but works
        dg.CaptionText = "Part Information"
        ROOutsidePartsTable.MappingName = "ROOutsidePartsTable"
        ' Added after the inventory style. The two coexist because their mapping names differ.
        dg.TableStyles.Add(ROOutsidePartsTable)

    End Sub

    ''' <summary>
    ''' Points the adapter at the shared command and names each table after the style meant to match
    ''' it, so grids set up before the first bind already map correctly.
    ''' </summary>
    Public Sub New()
        '*** Set the data adapter
        daSQL.SelectCommand = cmdSQL
        '*** Set the table names
        dtHeader.TableName = "ROHeaderTable"
        dtDetail.TableName = "RODetailTable"
        dtLabor.TableName = "ROLaborTable"
        dtParts.TableName = "ROInventoryPartsTable"
        ' FromInventory is declared as Boolean before any fill. Fill then loads the parts query's
        ' 1 and 0 values into this existing column instead of adding a new column typed from the
        ' query.
        dtParts.Columns.Add("FromInventory", System.Type.GetType("System.Boolean"))
    End Sub

    ''' <summary>
    ''' Builds the header SQL from the current filter fields. The base SELECT joins each header to
    ''' its unit and the unit's status code and computes ROTotal. A unit-code test or a code
    ''' subquery follows, then the SystemID test and the sort order.
    ''' </summary>
    Private Function GetHeaderSelectCommand() As String
        Dim strCommand As String = Space(0)

        ' The two inner joins drop headers whose unit or unit status has no matching row. Under
        ' SQL arithmetic, a NULL in ROLabor, ROParts or ROOther makes ROTotal NULL.
        strCommand = "SELECT Top " & MaxRecords.ToString & " ROHeaderTable.ROHeaderID, " & _
                "ROHeaderTable.DateScheduled, ROHeaderTable.DateCompleted, " & _
                     "ROHeaderTable.Status, ROHeaderTable.Reason, " & _
                     "ROHeaderTable.Requestor, ROHeaderTable.ROLabor, " & _
                     "ROHeaderTable.ROParts, " & _
                     "ROHeaderTable.ROOther, " & _
                     "ROHeaderTable.ROLabor + ROHeaderTable.ROParts + ROHeaderTable.ROOther" & _
                     " AS ROTotal, UnitMasterTable.UnitCode, " & _
                     "UnitStatusCodeTable.UnitStatusCode " & _
                     "FROM ROHeaderTable INNER JOIN " & _
                     "UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID  " & _
                     "INNER JOIN UnitStatusCodeTable ON " & _
                     "UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID "
        ' Worked case: with AllCodes False, TypeCode 2, SelectedCode 17, AllUnits False and
        ' SystemID 3, the text after the joins is "WHERE (ROHeaderTable.ROHeaderID IN (SELECT
        ' RODetailTable.ROHeaderID FROM RODetailTable Where CostID = 17)) AND
        ' UnitMasterTable.UnitCode = @UnitCode AND (ROHeaderTable.SystemID = 3) Order By ...".
        If bAllCodes Then
            If Not AllUnits Then
                strCommand += " Where UnitMasterTable.UnitCode = @UnitCode "
            End If
        Else
            ' Case Else catches RepairCode and any Short value outside the enum, so both filter on
            ' RepairID.
            Select Case TypeCode
                Case TypeCodes.AssemblyCode
                    strCommand += " WHERE " & _
                                "(ROHeaderTable.ROHeaderID IN " & _
                                "(SELECT RODetailTable.ROHeaderID FROM RODetailTable Where AssemblyID = " & SelectedCode & ")) "
                Case TypeCodes.CostCode
                    strCommand += " WHERE " & _
                                "(ROHeaderTable.ROHeaderID IN " & _
                                "(SELECT RODetailTable.ROHeaderID FROM RODetailTable Where CostID = " & SelectedCode & ")) "
                Case Else
                    strCommand += " WHERE " & _
                                "(ROHeaderTable.ROHeaderID IN " & _
                                "(SELECT RODetailTable.ROHeaderID FROM RODetailTable Where RepairID = " & SelectedCode & ")) "
            End Select

            ' The unit test joins with AND here because the code subquery has already opened the
            ' WHERE clause.
            If Not AllUnits Then
                strCommand += " AND UnitMasterTable.UnitCode = @UnitCode "
            End If

        End If
        ' The SystemID test is added whatever the other filters are, and an Integer can only be
        ' spliced in as digits.
        strCommand += " AND (ROHeaderTable.SystemID = " & SystemID & ") "
        ' Sorts by unit code, then by header ID descending, so each unit's highest-numbered orders
        ' come first. TOP keeps the first MaxRecords rows in this order.
        strCommand += " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID DESC;"
        Return strCommand
    End Function

    ''' <summary>
    ''' Builds the detail query for one header. The LEFT OUTER JOINs keep detail lines whose repair,
    ''' assembly or cost ID has no match, leaving that code NULL. RODetailTotal is the line's labor
    ''' + parts + other.
    ''' </summary>
    Private Function GetDetailSelectCommand(ByVal intHeaderID As Integer) As String
        Dim strCommand As String = Space(0)

        strCommand = "SELECT RODetailTable.ROHeaderID, RODetailTable.RODetailID, " & _
                        "RODetailTable.InsideRepair, " & _
                        "RepairCodeTable.RepairCode, AssemblyCodeTable.AssemblyCode, " & _
                        "CostCodeTable.CostCode, RODetailTable.Comment, " & _
                        "RODetailTable.RODetailLabor, RODetailTable.RODetailParts, " & _
                        "RODetailTable.RODetailOther, " & _
                        "RODetailTable.RODetailLabor + RODetailTable.RODetailParts + " & _
                        "RODetailTable.RODetailOther AS RODetailTotal " & _
                    "FROM RODetailTable " & _
                        "LEFT OUTER JOIN RepairCodeTable ON RODetailTable.RepairID = " & _
                        "RepairCodeTable.RepairID  " & _
                        "LEFT OUTER JOIN  AssemblyCodeTable ON " & _
                        "RODetailTable.AssemblyID = AssemblyCodeTable.AssemblyID " & _
                        "LEFT OUTER JOIN CostCodeTable  " & _
                        "ON RODetailTable.CostID = CostCodeTable.CostID  "
        strCommand += " Where RODetailTable.ROHeaderID = " & intHeaderID & " "
        ' SQL Server sorts NULLs first in ascending order, so lines without a repair code come
        ' before coded ones.
        strCommand += " Order By RepairCodeTable.RepairCode;"
        Return strCommand
    End Function

    ''' <summary>
    ''' Builds the employee labor query for one detail line. The inner join leaves out labor rows
    ''' with no matching employee. ROTotal is RORate times ROTime; for example, 45 x 2.5 = 112.50.
    ''' </summary>
    Private Function GetLaborCommand(ByVal intRODetailID As Integer) As String
        Dim strCommand As String = Space(0)
        strCommand = "SELECT EmployeeMasterTable.EmployeeCode, ROLaborTable.RODetailID, " & _
                        "ROLaborTable.LaborDate, ROLaborTable.Comment, ROLaborTable.RORate, " & _
                        "ROLaborTable.ROTime, " & _
                        "ROLaborTable.RORate * ROLaborTable.ROTime AS ROTotal " & _
                        "FROM EmployeeMasterTable INNER JOIN " & _
                        "ROLaborTable ON EmployeeMasterTable.EmployeeID = " & _
                        "ROLaborTable.EmployeeID " & _
                        "Where ROLaborTable.RODetailID = " & intRODetailID.ToString
        strCommand += " Order By EmployeeMasterTable.EmployeeCode;"
        Return strCommand
    End Function

    ''' <summary>
    ''' Builds the vendor charges query for one detail line. The inner join to the vendor code table
    ''' leaves out rows with no matching vendor. ROVendorTotal is amount plus tax; for example, 200
    ''' + 16 = 216.
    ''' </summary>
    Private Function GetVendorCommand(ByVal intRODetailID As Integer) As String
        Dim strCommand As String = Space(0)
        strCommand = "SELECT ROVendorTable.VendorDate, " & _
                    " ROVendorTable.RODetailID, ROVendorTable.InvoiceNumber, " & _
                        "ROVendorTable.Comment, ROVendorTable.VendorAmount, " & _
                        "ROVendorTable.ROVendorTax, " & _
                        "ROVendorTable.VendorAmount + ROVendorTable.ROVendorTax As " & _
                        "ROVendorTotal, VendorCodeTable.VendorCode " & _
                        "FROM ROVendorTable INNER JOIN " & _
                        "VendorCodeTable ON ROVendorTable.VendorID = " & _
                        "VendorCodeTable.VendorID " & _
                        "Where ROVendorTable.RODetailID = " & intRODetailID.ToString
        strCommand += " Order By VendorCodeTable.VendorCode;"
        Return strCommand
    End Function
    
        
    ''' <summary>
    ''' Combines inventory and outside parts for one detail line into one result; the column names
    ''' come from the first SELECT. Inventory rows get FromInventory 1, their location code and a
    ''' freight of 0, with total = qty x cost + tax, for example 3 x 10 + 2.40 = 32.40. Outside rows
    ''' add their own freight, so with a freight of 5 the same part totals 37.40.
    ''' </summary>
    Private Function GetInsidePartsCommand(ByVal intRODetailID As Integer) As String
        Dim strCommand As String = Space(0)
        strCommand = "SELECT ROInventoryPartsTable.RODetailID, 1 as FromInventory, ROInventoryPartsTable.PartDate, PartCodeTable.PartCode, LocationCodeTable.LocationCode AS " & _
                                    "LocationVendor, PartCodeTable.Description, ROInventoryPartsTable.ROQty, ROInventoryPartsTable.ROCost, ROInventoryPartsTable.ROTax, " & _
                                    "0 AS ROFreight, (ROInventoryPartsTable.ROQty * ROInventoryPartsTable.ROCost) " & _
                                        "+ ROInventoryPartsTable.ROTax as ROTotal, " & _
                                        "ROInventoryPartsTable.WarrantyExpires, ROInventoryPartsTable.WarrantyMiles, ROInventoryPartsTable.WarrantyHours, " & _
                                        "ROInventoryPartsTable.SerialNumber " & _
                                            "FROM ROInventoryPartsTable INNER JOIN " & _
                                        "InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                                            "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN " & _
                                        "LocationCodeTable ON InventoryMasterTable.LocationID = LocationCodeTable.LocationID " & _
                                            "Where ROInventoryPartsTable.RODetailID = " & intRODetailID.ToString() & _
                                        " UNION ALL " & _
                                        "SELECT ROOutsidePartsTable.RODetailID, 0 as FromInventory, ROOutsidePartsTable.PartDate, PartCodeTable.PartCode, VendorCodeTable.VendorCode AS LocationVendor, " & _
                                                "PartCodeTable.Description, ROOutsidePartsTable.ROQty, ROOutsidePartsTable.ROCost, ROOutsidePartsTable.ROTax, ROOutsidePartsTable.ROFreight, " & _
                                            "(ROOutsidePartsTable.ROQty * ROOutsidePartsTable.ROCost) + ROOutsidePartsTable.ROTax + ROOutsidePartsTable.ROFreight AS ROTotal, " & _
                                            "ROOutsidePartsTable.WarrantyExpires, ROOutsidePartsTable.WarrantyMiles, ROOutsidePartsTable.WarrantyHours, " & _
                                            "ROOutsidePartsTable.SerialNumber " & _
                                        "FROM ROOutsidePartsTable INNER JOIN " & _
                                        "PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID INNER  JOIN VendorCodeTable ON ROOutsidePartsTable.VendorID = VendorCodeTable.VendorID " & _
                                        "Where ROOutsidePartsTable.RODetailID = " & intRODetailID.ToString()
        ' This ORDER BY applies to the whole union, not only to the outside-parts half.
        strCommand += " Order By PartCodeTable.PartCode;"
        Return strCommand
    End Function

    ''' <summary>
    ''' Read by GetHeaderSelectCommand at bind time, so a new value affects only the next
    ''' BindHeader.
    ''' </summary>
    Public Property SystemID() As Integer
        Get
            Return intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    '*** Seconds to fill tables
    Public ReadOnly Property SQLTime() As Single
        Get
            ' Whole seconds from DateDiff, stored as a Single.
            Return sngSQLTime
        End Get
    End Property

    ''' <summary>
    ''' Only consulted when AllCodes is False. TypeCodes lists the meaningful values.
    ''' </summary>
    Public Property TypeCode() As Int16
        Get
            Return intTypeCode
        End Get
        Set(ByVal Value As Int16)
            intTypeCode = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, TypeCode and SelectedCode are ignored entirely.
    ''' </summary>
    Public Property AllCodes() As Boolean
        Get
            Return bAllCodes
        End Get
        Set(ByVal Value As Boolean)
            bAllCodes = Value
        End Set
    End Property

    ''' <summary>
    ''' Compared with the ID column chosen by TypeCode, and only when AllCodes is False.
    ''' </summary>
    Public Property SelectedCode() As Integer
        Get
            Return intSelectedCode
        End Get
        Set(ByVal Value As Integer)
            intSelectedCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of header rows loaded by the last BindHeader, so it never exceeds MaxRecords.
    ''' </summary>
    Public ReadOnly Property RecordCount() As Integer
        Get
            Return intRecordCount
        End Get
    End Property
    
    Public Property AllUnits() As Boolean
        Get
            Return bAllUnits
        End Get
        Set(ByVal Value As Boolean)
            bAllUnits = Value
        End Set
    End Property

    Public Property UnitID() As String
        Get
            Return strUnitID
        End Get
        Set(ByVal Value As String)
            strUnitID = Value
        End Set
    End Property

    ''' <summary>
    ''' The connection opens as soon as the string is set, and any open failure surfaces from this
    ''' setter. A SqlConnection rejects a new ConnectionString while open, so an open connection is
    ''' closed first.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return strConnectionString
        End Get
        Set(ByVal Value As String)
            ' The field takes the new value before Close and Open run, so the getter returns it
            ' even if Open throws.
            strConnectionString = Value
            ' Close on a connection that is already closed does nothing, so the first assignment
            ' needs no state check.
            cnLocal.Close()
            cnLocal.ConnectionString = Value
            cnLocal.Open()
        End Set
    End Property

    Public Property SQLConnection() As SqlConnection
        Get
            ' Opens lazily: when a connection string is set and the state is Closed or Broken,
            ' Open is called before the connection is returned. Every Bind method reads this
            ' property, and an Open failure surfaces from that read.
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        cnLocal.Open()
                End Select
            End If
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            ' Replaces the shared connection without touching the ConnectionString field, so the
            ' two can disagree afterward.
            cnLocal = Value
        End Set
    End Property

    ''' <summary>
    ''' Spliced into the header SQL as TOP n; for example, 50 returns at most 50 headers, and
    ''' RecordCount can be no higher.
    ''' </summary>
    Public Property MaxRecords() As Integer
        Get
            Return intMaxRecords
        End Get
        Set(ByVal Value As Integer)
            intMaxRecords = Value
        End Set
    End Property

End Class
