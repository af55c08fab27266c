' Keeps transfer header records in a local DataTable and writes parameterised SQL into
' cmdSQLSelect to list, step through and look up rows of TransferHeaderTable. The sort order and
' search type set in InitializeClass decide which WHERE and ORDER BY clauses CreateSelectCommand
' adds to the joined select from GetBasicSelectCommand. Every query except CreateLookID binds its
' value through the single @Criteria parameter, which SetCriteriaParameter rebuilds from
' strCriteria. GetCurrentRow copies drCurrentRow into the public fld fields, or loads defaults,
' and SetDataGrid lays out grid columns whose names match the select's column aliases.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports FWRptShared

Public Class clsTransferHeaderTable
    Inherits clsTableStandard
    Private cmdInsPost As SqlClient.SqlCommand = New SqlClient.SqlCommand

    ''' <summary>
    ''' These sort keys must match the strings InitializeClass adds to colSortOrders exactly,
    ''' because CreateSelectCommand and TypeCriteria compare against them with Select Case.
    ''' </summary>
    Protected Const sortTransferDate As String = "TRANSFER DATE"
    Protected Const sortFromLocationCode As String = "FROM LOCATION"
    Protected Const sortTransferID As String = "TRANSACTION #"
    Protected Const filterNoFilter As String = "NO FILTER"

    ''' <summary>
    ''' These public fields mirror the current row and are rewritten by GetCurrentRow, though during
    ''' a lookup only the ID is refreshed.
    ''' </summary>
    Public fldIntTransferHeaderID As Integer = 0
    Public fldStrUserName As String = Space(0)
    ''' <summary>
    ''' CDate(Nothing) yields the default value of Date, its minimum, until GetCurrentRow sets a
    ''' real date.
    ''' </summary>
    Public fldDTransferDate As Date = CDate(Nothing)
    Public fldIntFromLocationID As Integer = 0
    Public fldStrFromLocationCode As String = Space(0)
    Public fldIntToLocationID As Integer = 0
    Public fldStrToLocationCode As String = Space(0)

    ''' <summary>
    ''' The table is registered in dsMaster1 under the name TransferHeaderTable, which is also the
    ''' MappingName that SetDataGrid gives the grid's table style.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        'Add columns to table
        With dtMaster.Columns
            .Add("TransferHeaderID", Type.GetType("System.Int32"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("TransferDate", Type.GetType("System.DateTime"))
            .Add("FromLocationID", Type.GetType("System.Int32"))
            .Add("ToLocationID", Type.GetType("System.Int32"))
            .Add("SystemID", Type.GetType("System.Int32"))

        End With

        dtMaster.TableName = "TransferHeaderTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' LocationCodeTable is joined twice under two aliases so that both location codes come back in
    ''' one row as FromLocationCode and ToLocationCode. Because both joins are inner joins, a header
    ''' whose from or to location ID has no matching location is not returned. The text ends in a
    ''' space so a WHERE clause can be appended straight after it.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString() & " TransferHeaderTable.SystemID, " & _
               "TransferHeaderTable.TransferHeaderID, " & _
               "TransferHeaderTable.UserName, " & _
            " TransferHeaderTable.TransferDate, " & _
               " TransferHeaderTable.FromLocationID, " & _
               " FromLocationCodeTable.LocationCode AS FromLocationCode, " & _
               "TransferHeaderTable.ToLocationID, " & _
               " ToLocationCodeTable.LocationCode AS ToLocationCode FROM TransferHeaderTable INNER JOIN " & _
               " LocationCodeTable AS FromLocationCodeTable ON " & _
                     " TransferHeaderTable.FromLocationID = FromLocationCodeTable.LocationID INNER JOIN LocationCodeTable AS ToLocationCodeTable ON " & _
                                         " TransferHeaderTable.ToLocationID = ToLocationCodeTable.LocationID "

    End Function

    Private Sub SetCriteriaParameter()
        With cmdSQLSelect.Parameters
            If .Contains("@Criteria") Then .RemoveAt("@Criteria")
            .AddWithValue("@Criteria", If(strCriteria, Space(0)))
        End With
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strOrder As String = Space(0)
        Select Case strSortOrder
            Case sortTransferDate
                strOrder = "TransferHeaderTable.TransferDate, FromLocationCodeTable.LocationCode"
                ' "EXACT" builds the same >= test as Case Else, so for date sorting only CONTAINS
                ' changes the query.
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where TransferHeaderTable.TransferDate " & " >= @Criteria "
                    Case "CONTAINS"
                        strWhere = " Where TransferHeaderTable.TransferDate" & " Like '%' + @Criteria + '%' "
                    Case Else
                        strWhere = " Where TransferHeaderTable.TransferDate " & " >= @Criteria "
                End Select
            Case sortFromLocationCode
                strOrder = "FromLocationCodeTable.LocationCode, TransferHeaderTable.TransferDate"
                ' Only EXACT gives an equality match here; CONTAINS wraps the code in wildcards,
                ' and any other search type, including FIND FIRST, starts at the first code at or
                ' after the criteria.
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where FromLocationCodeTable.LocationCode " & " = @Criteria "
                    Case "CONTAINS"
                        strWhere = " Where FromLocationCodeTable.LocationCode" & " Like '%' + @Criteria + '%' "
                    Case Else
                        strWhere = " Where FromLocationCodeTable.LocationCode " & " >= @Criteria "
                End Select
            ' "TRANSACTION #" and any unrecognised sort land here, and the search type is ignored:
            ' rows start at the first ID at or after the criteria.
            Case Else
                strWhere = " Where TransferHeaderTable.TransferHeaderID " & " >= @Criteria "
                strOrder = "TransferHeaderTable.TransferHeaderID"
        End Select

        'Do the SQL statement
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrder & ";"
    End Sub
    ''' <summary>
    ''' The step ignores the current sort order and moves by ID. Example: with IDs 12, 15 and 20 and
    ''' criteria "15", the query returns 20.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 TransferHeaderID" & _
           " From TransferHeaderTable " & _
           " WHERE TransferHeaderID " & " > @Criteria" & _
           " Order By TransferHeaderID;"
    End Sub

    ''' <summary>
    ''' With the same IDs and criteria "15", the descending order makes TOP 1 return 12, the nearest
    ''' lower ID.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 TransferHeaderID" & _
           " From TransferHeaderTable " & _
           " WHERE TransferHeaderID " & " < @Criteria " & _
           "Order By TransferHeaderID DESC;"
    End Sub
    ''' <summary>
    ''' Unlike the forward step, &gt;= lets an exact hit match, so criteria "15" returns 15 itself
    ''' and "16" returns 20.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        SetCriteriaParameter()
        cmdSQLSelect.CommandText = "Select Top 1 TransferHeaderID" & _
            " From TransferHeaderTable " & _
            " WHERE TransferHeaderID " & " >= @Criteria " & _
            "Order By TransferHeaderID;"
    End Sub
    Protected Overrides Sub CreateLookID()
        cmdSQLSelect.CommandText = "Select Top 1 TransferHeaderID" & _
           " From TransferHeaderTable" & _
           " Where TransferHeaderID " & " = " & _
            LookupID.ToString() & "Order By TransferHeaderID;"
    End Sub
    ''' <summary>
    ''' Defaults are used when there is no row, when the row is detached, or when its first column
    ''' is null. Apart from TransferDate, the columns are converted without null checks, so those
    ''' values must be present. During a lookup only the ID is copied and the other fields keep
    ''' their earlier values.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnSetDefaults As Boolean = False
        If (IsNothing(drCurrentRow)) Then
            blnSetDefaults = True
        Else
            If drCurrentRow.RowState = DataRowState.Detached Then
                blnSetDefaults = True
            ElseIf IsDBNull(drCurrentRow.Item(0)) Then
                blnSetDefaults = True
            End If
        End If

        If blnSetDefaults = False Then
            fldIntTransferHeaderID = drCurrentRow.Item("TransferHeaderID")
            If PerformingLookup = False Then
                fldStrUserName = drCurrentRow.Item("UserName")
                If Not IsDBNull(drCurrentRow.Item("TransferDate")) Then
                    fldDTransferDate = drCurrentRow.Item("TransferDate")
                Else
                    fldDTransferDate = Today
                End If
                fldIntFromLocationID = drCurrentRow.Item("FromLocationID")
                fldStrFromLocationCode = drCurrentRow.Item("FromLocationCode")
                fldIntToLocationID = drCurrentRow.Item("ToLocationID")
                fldStrToLocationCode = drCurrentRow.Item("ToLocationCode")
            End If
        Else

            ' A new transfer starts with ID 0, today's date and location ID 1 on both sides.
            fldIntTransferHeaderID = 0
            fldStrUserName = Space(0)
            fldDTransferDate = Today
            fldIntFromLocationID = 1
            fldStrFromLocationCode = Space(0)
            fldIntToLocationID = 1
            fldStrToLocationCode = Space(0)
        End If
    End Sub


    Public Overrides ReadOnly Property FieldName() As String

        Get

        End Get

    End Property

    ''' <summary>
    ''' Only one filter exists, so Filter never adds a condition. The search list offers FIND FIRST
    ''' and CONTAINS, and FIND FIRST reaches the Case Else branches of CreateSelectCommand.
    ''' InitializeDataTable is called after the lists and defaults are set.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "TransferHeaderTable"
        colFilters.Add(filterNoFilter)
        Filter = filterNoFilter

        'Add the sort orders to a collection
        With colSortOrders
            .Add(sortTransferID)
            .Add(sortFromLocationCode)
            .Add(sortTransferDate)
        End With
        SortOrder = sortTransferID

        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        InitializeDataTable()

    End Sub

    ''' <summary>
    ''' The style at index intColumn, which is 0, replaces the freshly created ts1, so dg must
    ''' already hold at least one table style. Five read-only column styles are appended to it
    ''' before it is mapped to TransferHeaderTable and added to the grid.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim intColumn As Integer

        Dim strFieldName As String = FieldName
        Dim ts1 As New DataGridTableStyle
        ts1 = dg.TableStyles(intColumn)

        With ts1
            Dim TextCol7 As New DataGridTextBoxColumn()
            With TextCol7
                ' The "d0" format shows the ID as a plain integer with no padding.
                .Format = "d0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "TransferHeaderID"
                .HeaderText = "Tran. No."
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(TextCol7)
            TextCol7 = New DataGridTextBoxColumn()
            With TextCol7
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "TransferDate"
                .HeaderText = "Date"
                .ReadOnly = True
                .Width = 70
            End With
            .GridColumnStyles.Add(TextCol7)
            TextCol7 = New DataGridTextBoxColumn()
            With TextCol7
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "FromLocationCode"
                .HeaderText = "From Location Code"
                .ReadOnly = True
                .Width = 150
            End With
            .GridColumnStyles.Add(TextCol7)
            TextCol7 = New DataGridTextBoxColumn()
            With TextCol7
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "ToLocationCode"
                .HeaderText = "To Location Code"
                .ReadOnly = True
                .Width = 150
            End With
            .GridColumnStyles.Add(TextCol7)
            TextCol7 = New DataGridTextBoxColumn()
            With TextCol7
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "UserName"
                .HeaderText = "User Name"
                .ReadOnly = True
                ' The large width makes the last column run past the visible edge of the grid.
                .Width = 10000
            End With
            .GridColumnStyles.Add(TextCol7)
            .MappingName = "TransferHeaderTable"
            dg.TableStyles.Add(ts1)
        End With
    End Sub
    ''' <summary>
    ''' Transfer date sorting asks for a date criteria and ID sorting for a number. "FROM LOCATION"
    ''' and anything else fall through to a string criteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortTransferDate : Return eTypeCriteria.DateCriteria
                Case sortTransferID : Return eTypeCriteria.NumericCriteria
                Case Else : Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
    ''' <summary>
    ''' The ID comes back only when there is a current row whose first column is not null; otherwise
    ''' the result is 0, which CreateLookID then embeds in its query.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow.Item(0)) Then
                    Return drCurrentRow.Item("TransferHeaderID")
                Else
                    Return 0
                End If
            Else
                Return 0
            End If

        End Get
    End Property
    ''' <summary>
    ''' Under Option Strict Off the integer ID is converted to its string form. A missing row or a
    ''' null first column gives an empty string.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow.Item(0)) Then
                Return drCurrentRow.Item("TransferHeaderID")
            Else
                Return Space(0)
            End If
        End Get
    End Property
End Class
