' Runs a vendor repair-history query against SQL Server and lays out a WinForms DataGrid to show
' the results. Callers set the filter properties (AllCodes, TypeCode, SelectedCode, PostalCode,
' MaxRecords) and a connection, then call BindHeader. BindHeader builds the SQL text with
' GetSelectCommand, refills the single DataTable named ROHeaderTable, and records the row count
' and elapsed time. SetHeaderGrid installs a table style whose MappingName matches that table
' name, so a grid bound to HeaderTable uses the column layout. One connection, command, adapter
' and table are kept for the life of the instance and reused by every query.
Option Explicit On 

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing

Public Class clsVendorHistoryView
    'local connection
    Private cnLocal As New SqlConnection
    'local command
    Private cmdSQL As New SqlCommand
    'local data adapter
    Private daSQL As New SqlDataAdapter
    ''' <summary>
    ''' The one table every BindHeader call refills. Its TableName is set in New and must stay equal
    ''' to the MappingName used in SetHeaderGrid, or the grid ignores the custom column layout.
    ''' </summary>
    Private dtHeader As New DataTable
    'local connection string
    Private strConnectionString As String = Space(0)
    ''' <summary>
    ''' Used only as a text lower bound in the WHERE clause, not an exact match: for example "48"
    ''' admits "48100" and "5" but not "47999".
    ''' </summary>
    Private strPostalCode As String = Space(0)
    'max records to be returned for the query
    Private intMaxRecords As Int32 = 100
    'actual count of records in the header table
    Private intRecordCount As Int32 = 0
    'boolean to query all codes
    Private bAllCodes As Boolean = True
    ''' <summary>
    ''' ID compared against RODetailTable.AssemblyID or RepairID, depending on intTypeCode; it is
    ''' read only when bAllCodes is False.
    ''' </summary>
    Private intSelectedCode As Int32 = 0
    ''' <summary>
    ''' Holds a TypeCodes value widened to Short; it starts at 0, which is RepairCode.
    ''' </summary>
    Private intTypeCode As Short = 0
    'time bindheader function
    Private sngSQLTime As Single = 0
    ''' <summary>
    ''' With no explicit values, RepairCode is 0 and AssemblyCode is 1. GetSelectCommand tests only
    ''' for AssemblyCode, so any other number filters on repair code.
    ''' </summary>
    Public Enum TypeCodes As Byte
        RepairCode
        AssemblyCode
    End Enum

    ''' <summary>
    ''' Needs a connection string or connection set first; the SQLConnection getter opens a closed
    ''' or broken connection before the command runs. Exceptions from Fill reach the caller with the
    ''' table already cleared.
    ''' </summary>
    Public Sub BindHeader()
        'main sub that fills the header table

        'set start time
        Dim dateStart As Date
        dateStart = System.DateTime.Now
        ' Reset first so that, if the query throws, SQLTime reads 0 rather than the previous run's
        ' duration.
        sngSQLTime = 0
        cmdSQL.Connection = SQLConnection

        'assign sql string to command
        cmdSQL.CommandText = GetSelectCommand()
        ' The same command object is reused across calls, so without clearing, each later call
        ' would add another @PostalCode alongside the earlier one.
        cmdSQL.Parameters.Clear()
        ' A Nothing PostalCode is sent as an empty string, so the parameter always has a value for
        ' the >= comparison in both WHERE branches.
        cmdSQL.Parameters.AddWithValue("@PostalCode", If(PostalCode, String.Empty))

        'timeout
        cmdSQL.CommandTimeout = constIntTimeOut

        daSQL.SelectCommand = cmdSQL
        ' Clearing drops the previous query's rows; otherwise Fill would add the new rows to the
        ' old ones and RecordCount would include both.
        dtHeader.Clear()
        daSQL.Fill(dtHeader)

        'we just returned from filling the header table
        'so get the count
        intRecordCount = dtHeader.Rows.Count

        'set time elapsed
        sngSQLTime = DateDiff(DateInterval.Second, dateStart, System.DateTime.Now)

    End Sub

    ''' <summary>
    ''' Returns the live table itself, so a grid bound once shows each later refill without being
    ''' rebound.
    ''' </summary>
    Public ReadOnly Property HeaderTable() As System.Data.DataTable
        Get
            Return dtHeader
        End Get
    End Property
    ''' <summary>
    ''' Grid-wide look and behaviour: read-only, no sorting, and no navigation into child relations.
    ''' An empty DataMember makes the grid show the data source itself.
    ''' </summary>
    Private Sub DataGridBasics(ByVal dg As System.Windows.Forms.DataGrid)
        'subroutine to set basic grid properties common to both tables
        With dg
            .AlternatingBackColor = System.Drawing.Color.FromArgb(CType(190, Byte), CType(205, Byte), CType(255, Byte))
            .BackColor = System.Drawing.Color.WhiteSmoke
            .BackgroundColor = System.Drawing.Color.LightGray
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            .CaptionBackColor = System.Drawing.Color.LightSteelBlue
            .CaptionForeColor = System.Drawing.Color.MidnightBlue
            .CaptionVisible = True
            .FlatMode = True
            .Font = New System.Drawing.Font("Tahoma", 8.0!)
            .ForeColor = System.Drawing.Color.MidnightBlue
            .DataMember = ""
            .GridLineColor = System.Drawing.Color.Gray
            .GridLineStyle = System.Windows.Forms.DataGridLineStyle.Solid
            .HeaderBackColor = System.Drawing.Color.MidnightBlue
            .HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            .HeaderForeColor = System.Drawing.Color.WhiteSmoke
            .LinkColor = System.Drawing.Color.Teal
            .ParentRowsBackColor = System.Drawing.Color.Gainsboro
            .ParentRowsForeColor = System.Drawing.Color.MidnightBlue
            .SelectionBackColor = System.Drawing.Color.CadetBlue
            .SelectionForeColor = System.Drawing.Color.WhiteSmoke
            .ReadOnly = True
            .AllowSorting = False
            .AllowNavigation = False
        End With
    End Sub
    ''' <summary>
    ''' Builds one table style with one read-only column per displayed field, in display order.
    ''' Disabling each column's TextBox keeps cells from entering edit mode. State and InsideRepair
    ''' are returned by the query but get no column, so the grid does not show them.
    ''' </summary>
    Public Sub SetHeaderGrid(ByVal dg As DataGrid)
        Dim aTableSyle As DataGridTableStyle
        Dim ctText As DataGridTextBoxColumn
        Dim aColumnStyles() As DataGridTableStyle

        aTableSyle = New DataGridTableStyle


        DataGridBasics(dg)
        'new table style
        With aTableSyle
            'appearance
            .AlternatingBackColor = System.Drawing.Color.FromArgb(CType(190, Byte), CType(205, Byte), CType(255, Byte))
            'grid
            .BackColor = System.Drawing.Color.WhiteSmoke
            .ForeColor = System.Drawing.Color.MidnightBlue
            ' The style is attached to the target grid before any columns are added to it.
            .DataGrid = dg
            .GridLineColor = System.Drawing.Color.Gray
            .GridLineStyle = System.Windows.Forms.DataGridLineStyle.Solid
            'header
            .HeaderBackColor = System.Drawing.Color.MidnightBlue
            .HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            .HeaderForeColor = System.Drawing.Color.WhiteSmoke
            .LinkColor = System.Drawing.Color.Teal
            'selection
            .SelectionBackColor = System.Drawing.Color.CadetBlue
            .SelectionForeColor = System.Drawing.Color.WhiteSmoke
            'properties
            .ReadOnly = True
            .AllowSorting = False
            'clear columns
            .GridColumnStyles.Clear()
            'grid data table
            .MappingName = "ROHeaderTable"
        End With
        'add column
        ctText = New DataGridTextBoxColumn

        With ctText
            .MappingName = "VendorName"
            .HeaderText = "Vendor Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80

        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            ' "n0" shows the RO number with group separators and no decimals, for example 12345 as
            ' 12,345 in a culture that groups by commas.
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "ROHeaderID"
            .HeaderText = "RO Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        aTableSyle.GridColumnStyles.Add(ctText)


        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            ' "d" is the short date pattern. An empty NullText shows a blank cell for an RO with
            ' no completion date instead of the default "(null)".
            .Format = "d"
            .MappingName = "DateCompleted"
            .HeaderText = "Completed"
            .NullText = Space(0)
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        aTableSyle.GridColumnStyles.Add(ctText)
        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .MappingName = "Status"
            .HeaderText = "Status"
            .NullText = Space(0)

            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 50
        End With
        aTableSyle.GridColumnStyles.Add(ctText)
        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "AssemblyCode"
            .HeaderText = "Assembly"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 80
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "RepairCode"
            .HeaderText = "Repair Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            ' "n2" shows two decimals with group separators, for example 1234.5 as 1,234.50.
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "RODetailTotal"
            .HeaderText = "Total   "
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "RODetailLabor"
            .HeaderText = "Labor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "RODetailParts"
            .HeaderText = "Parts"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .Format = "n2"
            .FormatInfo = Nothing
            .MappingName = "RODetailOther"
            .HeaderText = "Other"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 75
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .MappingName = "City"
            .HeaderText = "City"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 60
        End With
        aTableSyle.GridColumnStyles.Add(ctText)


        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .MappingName = "PostalCode"
            .HeaderText = "Postal Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 40
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .MappingName = "Phone"
            .HeaderText = "Phone"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 80
        End With
        aTableSyle.GridColumnStyles.Add(ctText)

        'add column
        ctText = New DataGridTextBoxColumn
        With ctText
            .MappingName = "Fax"
            .HeaderText = "Fax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        aTableSyle.GridColumnStyles.Add(ctText)
        'finish
        dg.CaptionText = "Vendor History Query"
        ' Must match dtHeader.TableName set in New; the grid applies a style only to the table
        ' whose name equals its MappingName.
        aTableSyle.MappingName = "ROHeaderTable"
        ReDim aColumnStyles(0)
        aColumnStyles(0) = aTableSyle
        ' The grid's style collection rejects a second style with the same MappingName, so call
        ' this once per grid.
        dg.TableStyles.AddRange(aColumnStyles)
    End Sub
    ''' <summary>
    ''' Setting the table name here ties the filled table to the style that SetHeaderGrid builds.
    ''' </summary>
    Public Sub New()
        'new subroutine
        'points the data adapter to the select command we will build
        'names the DataTable
        daSQL.SelectCommand = cmdSQL
        dtHeader.TableName = "ROHeaderTable"
    End Sub
    ''' <summary>
    ''' Joins each RO detail line to its header, vendor, repair code, assembly code and unit. Inner
    ''' joins drop any detail line that lacks one of those links, so rows are per detail line and
    ''' vendor, not per RO. RODetailTotal is computed in SQL, and under SQL arithmetic it is NULL
    ''' whenever labor, parts or other is NULL.
    ''' </summary>
    Private Function GetSelectCommand() As String
        Dim sSelectSQL As String

        sSelectSQL = Space(0)

        ' The row limit is written into the text; with the default of 100 this begins "SELECT Top
        ' 100", and 0 returns no rows.
        sSelectSQL = "SELECT Top " & MaxRecords.ToString
        sSelectSQL &= " VendorCodeTable.VendorCode, VendorCodeTable.VendorName,"
        sSelectSQL &= " VendorCodeTable.City, VendorCodeTable.State, VendorCodeTable.PostalCode,"
        sSelectSQL &= " VendorCodeTable.Phone, VendorCodeTable.Fax,"
        sSelectSQL &= " ROHeaderTable.ROHeaderID, ROHeaderTable.DateCompleted, ROHeaderTable.Status,"
        sSelectSQL &= " UnitMasterTable.UnitCode, RODetailTable.InsideRepair, RepairCodeTable.RepairCode,"
        sSelectSQL &= " AssemblyCodeTable.AssemblyCode, RODetailTable.RODetailLabor, RODetailTable.RODetailParts,"
        sSelectSQL &= " RODetailTable.RODetailOther, RODetailTable.RODetailLabor + RODetailTable.RODetailParts + RODetailTable.RODetailOther AS RODetailTotal"
        sSelectSQL &= " FROM RODetailTable INNER JOIN"
        sSelectSQL &= " ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID "
        sSelectSQL &= " INNER JOIN ROVendorTable ON RODetailTable.RODetailID = ROVendorTable.RODetailID"

        sSelectSQL &= " INNER JOIN VendorCodeTable ON ROVendorTable.VendorID = VendorCodeTable.VendorID"
        sSelectSQL &= " INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID"
        sSelectSQL &= " INNER JOIN AssemblyCodeTable ON RODetailTable.AssemblyID = AssemblyCodeTable.AssemblyID"
        sSelectSQL &= " INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID "


        ' With AllCodes True, TypeCode and SelectedCode are ignored and only the postal code bound
        ' applies.
        If AllCodes Then
            'we want all the vendors
            'append a filter on postal code rather than vendors
            sSelectSQL &= " Where VendorCodeTable.PostalCode >= @PostalCode "
        Else
            'want all vendors for either a selected repair code or assembly code
            Select Case TypeCode
                Case TypeCodes.AssemblyCode
                    ' SelectedCode is an Int32, so only its digits are joined into the text: for
                    ' example 42 gives "WHERE (RODetailTable.AssemblyID = 42)".
                    sSelectSQL &= " WHERE (RODetailTable.AssemblyID = " & SelectedCode & ") "

                Case Else
                    'default to repaircode
                    sSelectSQL &= " WHERE (RODetailTable.RepairID = " & SelectedCode & ") "

            End Select
            ' The postal code bound is appended after either code filter, so both branches use the
            ' same @PostalCode parameter.
            sSelectSQL &= " AND VendorCodeTable.PostalCode  >= @PostalCode "

        End If

        ' TOP applies after this ordering, so the newest MaxRecords rows come back, with ties on
        ' the date broken by RO number. SQL Server sorts NULL dates lowest, so uncompleted ROs
        ' fall to the end under DESC.
        sSelectSQL &= " Order By ROHeaderTable.DateCompleted DESC, ROHeaderTable.ROHeaderID ;"

        GetSelectCommand = sSelectSQL
    End Function

    ''' <summary>
    ''' Whole seconds measured with DateDiff across Fill, so a fast query usually reads 0.
    ''' </summary>
    Public ReadOnly Property SQLTime() As Single
        'returns the time taken to fill the table
        Get
            Return sngSQLTime
        End Get
    End Property

    ''' <summary>
    ''' Compared against TypeCodes.AssemblyCode (1); every other value means repair code.
    ''' </summary>
    Public Property TypeCode() As Short
        'assembly or repair
        Get
            Return intTypeCode
        End Get
        Set(ByVal Value As Short)
            intTypeCode = Value
        End Set
    End Property


    ''' <summary>
    ''' Defaults to True, so a new instance filters by postal code only until a caller sets this to
    ''' False.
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
    ''' Read only when AllCodes is False; TypeCode decides whether it is compared with AssemblyID or
    ''' RepairID.
    ''' </summary>
    Public Property SelectedCode() As Int32
        'either repair or assembly code, determined by type code
        Get
            Return intSelectedCode
        End Get
        Set(ByVal Value As Int32)
            intSelectedCode = Value
        End Set
    End Property


    ''' <summary>
    ''' Zero before the first BindHeader, and never more than the MaxRecords in effect for that
    ''' query.
    ''' </summary>
    Public ReadOnly Property RecordCount() As Int32
        'returns the actual number of records returned in the header query
        Get
            Return intRecordCount
        End Get

    End Property
    ''' <summary>
    ''' Stored as given; nothing here shortens or validates it. BindHeader turns Nothing into an
    ''' empty string.
    ''' </summary>
    Public Property PostalCode() As String
        'first five characters of postal code
        Get
            Return strPostalCode
        End Get
        Set(ByVal Value As String)
            strPostalCode = Value
        End Set
    End Property

    Public Property ConnectionString() As String
        Get
            Return strConnectionString
        End Get
        Set(ByVal Value As String)
            strConnectionString = Value
            cnLocal.Close()
            cnLocal.ConnectionString = Value
            ' Opens at once, so an unreachable server fails here rather than in BindHeader. An open
            ' connection is closed first, as its string cannot change while it is open.
            cnLocal.Open()
        End Set
    End Property
    ''' <summary>
    ''' The getter reopens only when a connection string is present and the state is Closed or
    ''' Broken, so BindHeader can run after a dropped connection. The setter swaps in the given
    ''' object without closing the one it replaces, and a later ConnectionString set closes and
    ''' reconfigures whichever object is then held.
    ''' </summary>
    Public Property SQLConnection() As System.Data.SqlClient.SqlConnection
        'created with an existing connection's connectionstring
        'return a SqlConnection
        Get
            'do some state checking bafore returning the connection
            'if the connectionstring has been set and
            'if the connection is closed or broken, attempt to open it
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case System.Data.ConnectionState.Closed, System.Data.ConnectionState.Broken
                        cnLocal.Open()
                End Select
            End If
            SQLConnection = cnLocal
        End Get
        Set(ByVal Value As System.Data.SqlClient.SqlConnection)
            cnLocal = Value
        End Set
    End Property
   
  
    ''' <summary>
    ''' Read only when GetSelectCommand builds the text, so a change takes effect on the next
    ''' BindHeader.
    ''' </summary>
    Public Property MaxRecords() As Int32
        Get
            Return intMaxRecords
        End Get
        Set(ByVal Value As Int32)
            intMaxRecords = Value
        End Set
    End Property
  
End Class
