' Builds the SQL text and grid layout for browsing adjustment header records, keyed by the numeric
' AdjustmentHeaderID. Each Create... override writes its query into the shared cmdSQLSelect. The
' list, next, previous and first-match queries read the shared strCriteria as a number through
' Val, so they all compare IDs. GetCurrentRow, LookupID and LookupCode read the ID back out of
' drCurrentRow. InitializeClass registers one filter, one sort order and two search types, and
' sets their defaults before it calls InitializeDataTable.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Convert
Imports System.Windows.Forms
Public Class clsAdjustmentHeaderTable
    Inherits ObnoZa.clsTableStandard
    ''' <summary>
    ''' Label of the only sort order this class registers; every list query orders by
    ''' AdjustmentHeaderID whatever the label.
    ''' </summary>
    Protected Const sortAdjustmentID As String = "TRANSACTION #"

    'CLASS FIELDS
    Public fldIntAdjustmentHeaderID As Integer = 0


    ''' <summary>
    ''' Column order matters here: AdjustmentHeaderID is column 0, and GetCurrentRow, LookupID and
    ''' LookupCode read that column by position.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        Dim dcMaster As DataColumnCollection = dtMaster.Columns
        dcMaster.Add("AdjustmentHeaderID", System.Type.GetType("System.Int32"))
        dcMaster.Add("UserName", System.Type.GetType("System.String"))
        dcMaster.Add("AdjustmentDate", System.Type.GetType("System.DateTime"))
        dcMaster.Add("LocationID", System.Type.GetType("System.Int32"))
        dcMaster.Add("SystemID", System.Type.GetType("System.Int32"))
        dcMaster = Nothing
        dtMaster.TableName = "AdjustmentHeaderTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    ''' <summary>
    ''' The inner join keeps only headers whose LocationID exists in LocationCodeTable and supplies
    ''' LocationCode for the grid column. intMaxRecords caps the row count, and the text ends
    ''' without a WHERE so callers can append their own criteria.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        'Custom SQL
        Return "SELECT TOP " & intMaxRecords.ToString & " AdjustmentHeaderTable.AdjustmentHeaderID, AdjustmentHeaderTable.SystemID, AdjustmentHeaderTable.UserName, AdjustmentHeaderTable.AdjustmentDate, AdjustmentHeaderTable.LocationID, LocationCodeTable.LocationCode FROM AdjustmentHeaderTable INNER JOIN LocationCodeTable ON AdjustmentHeaderTable.LocationID = LocationCodeTable.LocationID "
    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strSpaces As String = Space(0)
        Dim strCriteria1 As String = Space(0)

        ' Val reads the leading number of strCriteria and yields 0 for text with none, so "125abc"
        ' lists from ID 125 and an empty or non-numeric entry lists from the start. The search
        ' type and the filter do not change this query.
        strCriteria1 = " Where AdjustmentHeaderTable.AdjustmentHeaderID  >= " & CLng(Val(strCriteria)).ToString & " "
        Dim strOrderAdjustmentHeaderfield As String = "AdjustmentHeaderTable.AdjustmentHeaderID"
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strCriteria1 & " Order By " & strOrderAdjustmentHeaderfield & ";"


    End Sub

    ''' <summary>
    ''' Finds the next ID strictly above the criteria; the ascending order with TOP 1 picks the
    ''' nearest one.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        Dim strSpaces As String = Space(0)

        'Save on typing...easier to read string 1 at a time
        cmdSQLSelect.CommandText = "Select Top 1 AdjustmentHeaderID From AdjustmentHeaderTable " &
            strSpaces & " WHERE AdjustmentHeaderID  > " & CLng(Val(strCriteria)).ToString & "   Order By AdjustmentHeaderID;"
    End Sub
    Protected Overrides Sub CreateLookBackward()
        'Save on typing..easier to read string 1 at a time
        Dim strSpaces As String = Space(0)
        'CHECK FOR FIRST RECORD
        If Not IsNumeric(strCriteria) Or strCriteria = "0" Then
            ' A blank, non-numeric or "0" criteria is treated as the start position. The ceiling
            ' 999999999 is written back into strCriteria, so the descending query returns the
            ' highest ID; for example, "0" yields the last adjustment.
            strCriteria = "999999999"
        End If
        cmdSQLSelect.CommandText = "Select Top 1 AdjustmentHeaderID From AdjustmentHeaderTable " &
            strSpaces & " WHERE AdjustmentHeaderID  < " & CLng(Val(strCriteria)).ToString & "   Order By AdjustmentHeaderID DESC;"

    End Sub
    ''' <summary>
    ''' Positions on the first ID equal to or above the typed number, so typing 40 when only 38 and
    ''' 42 exist lands on 42.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        'Save on typing...easier to read string 1 at a time
        Dim strSpaces As String = Space(0)
        cmdSQLSelect.CommandText = "Select Top 1 AdjustmentHeaderID From AdjustmentHeaderTable " &
            strSpaces & " WHERE AdjustmentHeaderID  >= " & CLng(Val(strCriteria)).ToString & "   Order By AdjustmentHeaderID;"
    End Sub
    ''' <summary>
    ''' Compares against LookupID, the ID of drCurrentRow, not strCriteria; with no current row that
    ''' ID is 0.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        'Save on typing...easier to read string 1 at a time
        Dim strSpaces As String = Space(0)
        'require lookupid property set
        cmdSQLSelect.CommandText = "Select Top 1 AdjustmentHeaderID From AdjustmentHeaderTable " &
            strSpaces & " WHERE AdjustmentHeaderID  = " & LookupID.ToString & "   Order By AdjustmentHeaderID;"
    End Sub

    ''' <summary>
    ''' The Deleted check comes before reading column 0 because a deleted DataRow throws when its
    ''' current values are read. Any of the three empty cases resets the field to 0.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnIsNothing As Boolean = False
        If IsNothing(drCurrentRow) Then
            blnIsNothing = True
            'Might want to make sure row is not marked to be deleted
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnIsNothing = True
        ElseIf IsDBNull(drCurrentRow(0)) Then
            blnIsNothing = True
        End If

        If Not blnIsNothing Then
            'Add any special processing for specified field INITIALIZATION here
            fldIntAdjustmentHeaderID = drCurrentRow("AdjustmentHeaderID")
        Else
            fldIntAdjustmentHeaderID = 0
        End If
    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
        End Get
    End Property
    Public Overrides Sub InitializeClass()
        'SetUp Master Table
        TableName = "AdjustmentHeaderTable"
        'Filters and sort order to control what records show
        colFilters.Add("NO FILTER")
        'SET DEFAULT
        Filter = "NO FILTER"
        colSortOrders.Add(sortAdjustmentID)
        'SET DEFAULT
        SortOrder = sortAdjustmentID
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        'SET DEFAULT
        TypeSearch = "FIND FIRST"
        InitializeDataTable()
    End Sub 'InitializeClass - required Function
    ''' <summary>
    ''' Builds a fresh table style whose columns appear in the order added: ID, date, location code,
    ''' then user name; SystemID and LocationID are not shown. The style's MappingName must equal
    ''' the DataTable's TableName for the grid to apply it.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strChoice As String
        Dim ts1 As New DataGridTableStyle                   'Fix columns
        strChoice = FieldName
        'Note: set format property...Gen UP/Down 'd' Proc d0
        Dim TextCol1 As New DataGridTextBoxColumn
        Dim TextCol2 As New DataGridTextBoxColumn
        Dim TextCol3 As New DataGridTextBoxColumn
        Dim TextCol4 As New DataGridTextBoxColumn
        With TextCol1
            ' "d0" shows the ID as a whole number with no decimals or group separators.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "AdjustmentHeaderID"
            .HeaderText = "Tran. No."
            .ReadOnly = True
            .Width = 100
        End With
        ts1.GridColumnStyles.Add(TextCol1)
        With TextCol4
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "AdjustmentDate"
            .HeaderText = "Date"
            .ReadOnly = True
            .Width = 130
        End With
        ts1.GridColumnStyles.Add(TextCol4)
        With TextCol3
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .ReadOnly = True
            .Width = 110
        End With
        ts1.GridColumnStyles.Add(TextCol3)

        With TextCol2
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .Width = 110
        End With
        ts1.GridColumnStyles.Add(TextCol2)

        ts1.MappingName = "AdjustmentHeaderTable"
        dg.TableStyles.Add(ts1)
    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property
    ''' <summary>
    ''' Returns 0 when there is no current row or its ID is null.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow(0)) Then
                    Return drCurrentRow("AdjustmentHeaderID")
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the ID converted to text, or an empty string when there is no current row or its ID
    ''' is null.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        'Return Adjustment ID as string

        Get
            'Save on typing...easier to read
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow(0)) Then
                'Add any special processing for specified field LOOKUP CODE here
                Return drCurrentRow("AdjustmentHeaderID")
            Else
                Return Space(0)
            End If
        End Get
    End Property
End Class
