' Maps return header records, joined to their location and vendor codes, between OleDb queries and
' a set of public fields for the browse and lookup framework in clsTableStandard.
' CreateSelectCommand reads the inherited sort order, search type and criteria. It appends a WHERE
' and an ORDER BY to GetBasicSelectCommand. The Look overrides build one-row queries that step
' between transaction IDs. GetCurrentRow copies drCurrentRow into the fld fields, or resets them
' when no usable row exists. InitializeClass registers the sort orders and search types that the
' query builders later match against.
Option Strict Off
Option Explicit On

Imports FWShared
Imports System.Data
Imports System.Data.OleDb

Public Class clsReturnHeaderTable
    Inherits clsTableStandard
    '=========================================================
    Protected Const sortPONumber As String = "PO NUMBER"
    ''' <summary>
    ''' These strings are matched against the sort order in CreateSelectCommand and TypeCriteria,
    ''' and InitializeClass offers them as choices.
    ''' </summary>
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortLocationCode As String = "LOCATION CODE"
    Protected Const sortReturnHeaderID As String = "TRANSACTION #"
    '=========================================================
    Public fldIntReturnHeaderID As Integer = 0
    ''' <summary>
    ''' These fields mirror the current row and are written only by GetCurrentRow. The vendor code,
    ''' location code and PartsTaxRate come from the joined code tables, not from the header itself.
    ''' </summary>
    Public fldStrUserName As String = Space(0)
    ''' <summary>
    ''' Starts as Nothing, but GetCurrentRow replaces a null or missing date with Today.
    ''' </summary>
    Public fldDReturnDate As Date = Nothing
    Public fldStrPONumber As String = Space(0)
    Public fldIntVendorID As Integer = 0
    Public fldStrVendorCode As String = Space(0)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldStrContact As String = Space(0)
    ''' <summary>
    ''' The money fields are filled through CDec, so the decimal value is narrowed to Single on
    ''' assignment.
    ''' </summary>
    Public fldSngReturnPartCost As Single = 0
    Public fldSngReturnSalesTax As Single = 0
    Public fldSngReturnFreight As Single = 0
    Public fldSngPartsTaxRate As Single = 0
    '=========================================================
    Protected Overrides Sub CreateTable()
        ' Declares the local schema of dtMaster with nine columns.
        With dtMaster.Columns
            .Add("ReturnHeaderID", Type.GetType("System.Int32"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("ReturnDate", Type.GetType("System.DateTime"))
            .Add("PONumber", Type.GetType("System.String"))
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("Contact", Type.GetType("System.String"))
            .Add("ReturnFreight", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        ' This name must equal TS1.MappingName in SetDataGrid, or the grid column styles will not
        ' bind to this table.
        dtMaster.TableName = "ReturnHeaderTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP caps the rows at intMaxRecords. The inner joins drop any header whose VendorID or
        ' LocationID has no match in the code tables. The string ends in a space so callers can
        ' append a WHERE clause directly.
        GetBasicSelectCommand = _
                    "SELECT TOP " & intMaxRecords.ToString & " " & _
                    "ReturnHeaderTable.ReturnHeaderID, " & _
                    "ReturnHeaderTable.SystemID, " & _
                    "ReturnHeaderTable.UserName, " & _
                    "ReturnHeaderTable.ReturnDate, " & _
                    "ReturnHeaderTable.PONumber, " & _
                    "ReturnHeaderTable.Contact, " & _
                    "ReturnHeaderTable.VendorID, " & _
                    "ReturnHeaderTable.LocationID, " & _
                    "ReturnHeaderTable.ReturnPartCost, " & _
                    "ReturnHeaderTable.ReturnSalesTax, " & _
                    "ReturnHeaderTable.ReturnFreight, " & _
                    "LocationCodeTable.LocationCode, " & _
                    "VendorCodeTable.VendorCode, " & _
                    "VendorCodeTable.PartsTaxRate " & _
                    "FROM ReturnHeaderTable " & _
                    "INNER JOIN LocationCodeTable ON ReturnHeaderTable.LocationID = LocationCodeTable.LocationID " & _
                    "INNER JOIN VendorCodeTable ON ReturnHeaderTable.VendorID = VendorCodeTable.VendorID " & _
                    ""
    End Function

    Private Function SqlText(ByVal strValue As String) As String
        ' Doubles each single quote so the value stays inside its quoted SQL literal, for example
        ' O'Neil becomes O''Neil.
        Return Replace(strValue, "'", "''")
    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strTemp As String
        Dim strOrderBy As String

        strTemp = Space(0)
        strOrderBy = Space(0)

        ' The sort order chooses both the column searched and the ordering, so a search always
        ' starts in the list the user is viewing.
        Select Case strSortOrder
            Case sortPONumber, sortPONumber.ToUpper
                strOrderBy = " Order By ReturnHeaderTable.PONumber, ReturnHeaderTable.ReturnDate"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' Under PO sort, EXACT gives the same lower bound as the default. A
                        ' criterion of A100 therefore lists PO numbers from A100 upward, with no
                        ' single-PO match.
                        strTemp = " Where ReturnHeaderTable.PONumber  >= '" & SqlText(strCriteria) & "' "
                    Case "CONTAINS"
                        ' The criterion is wrapped in wildcards, so 10 matches A105 as well as 10.
                        strTemp = " Where ReturnHeaderTable.PONumber Like '%" & SqlText(strCriteria) & "%' "
                    Case Else
                        strTemp = " Where ReturnHeaderTable.PONumber  >= '" & SqlText(strCriteria) & "' "
                End Select
            Case sortVendorCode, sortVendorCode.ToUpper
                strOrderBy = " Order By VendorCodeTable.VendorCode, ReturnHeaderTable.PONumber, ReturnHeaderTable.ReturnDate"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' Only the vendor sort treats EXACT as a true equality test.
                        strTemp = " Where VendorCodeTable.VendorCode  = '" & SqlText(strCriteria) & "' "
                    Case "CONTAINS"
                        strTemp = " Where VendorCodeTable.VendorCode Like '%" & SqlText(strCriteria) & "%' "
                    Case Else
                        strTemp = " Where VendorCodeTable.VendorCode  >= '" & SqlText(strCriteria) & "' "
                End Select
            Case sortLocationCode, sortLocationCode.ToUpper
                strOrderBy = " Order By LocationCodeTable.LocationCode, ReturnHeaderTable.PONumber, ReturnHeaderTable.ReturnDate"
                ' The location branch passes the criterion as a parameter instead of inline text.
                ' Old parameters are cleared first so they do not pile up across calls. Appending
                ' an empty string turns Nothing into an empty value.
                cmdSQLSelect.Parameters.Clear()
                cmdSQLSelect.Parameters.AddWithValue("@Criteria", strCriteria & "")
                Select Case strTypeSearch
                    Case "EXACT"
                        strTemp = " Where LocationCodeTable.LocationCode  = @Criteria "
                    Case "CONTAINS"
                        ' The wildcards are added in SQL around the parameter, matching the inline
                        ' CONTAINS form of the other branches.
                        strTemp = " Where LocationCodeTable.LocationCode Like '%' + @Criteria + '%' "
                    Case Else
                        strTemp = " Where LocationCodeTable.LocationCode  >= @Criteria "
                End Select
            Case Else
                ' Every sort order other than PO number, vendor code and location code searches numerically
                ' on the transaction number. Non-numeric criteria become 0, so "abc" gives
                ' ReturnHeaderID >= 0 and the list starts at the lowest ID.
                strTemp = " Where ReturnHeaderTable.ReturnHeaderID  >= " & SqlNumber(strCriteria) & " "
                strOrderBy = " Order By ReturnHeaderTable.ReturnHeaderID"
        End Select

        ' Joins the base select, the filter and the ordering, then ends the statement with a
        ' semicolon.
        cmdSQLSelect.CommandText = _
                        GetBasicSelectCommand() & strTemp & strOrderBy & ";"

    End Sub

    Protected Overrides Sub CreateLookForward()
        ' Finds the next transaction. With criteria 42, it returns the smallest ID above 42, or no
        ' row if 42 is the highest.
        cmdSQLSelect.CommandText = _
          "Select Top 1 ReturnHeaderID From ReturnHeaderTable " & _
          " WHERE  ReturnHeaderID  > " & SqlNumber(strCriteria) & " Order By ReturnHeaderID;"
    End Sub

    Protected Overrides Sub CreateLookBackward()
        ' The descending order makes TOP 1 pick the largest ID below the criterion. With 42, it
        ' returns 41 if 41 exists.
        cmdSQLSelect.CommandText = _
         "Select Top 1 ReturnHeaderID From ReturnHeaderTable " & _
         " WHERE  ReturnHeaderID  < " & SqlNumber(strCriteria) & " Order By ReturnHeaderID DESC;"
    End Sub

    Protected Overrides Sub CreateLookCode()
        ' Returns the first ID at or above the criterion, so a missing ID lands on the next
        ' existing one.
        cmdSQLSelect.CommandText = _
          "Select Top 1 ReturnHeaderID From ReturnHeaderTable " & _
          " WHERE   ReturnHeaderID  >= " & SqlNumber(strCriteria) & " Order By ReturnHeaderID;"
    End Sub

    Protected Overrides Sub CreateLookID()
        ' Uses the ID of the current row through LookupID, which is 0 when there is no row.
        cmdSQLSelect.CommandText = _
            "Select Top 1 ReturnHeaderID From ReturnHeaderTable " & _
            " Where  ReturnHeaderID  = " & LookupID.ToString & " Order By ReturnHeaderID;"
    End Sub

    Protected Overrides Sub GetCurrentRow()
        Dim booNullRecord As Boolean = False

        ' A missing row, a detached row and a row with a null key are all treated as empty
        ' records.
        If IsNothing(drCurrentRow) Then
            booNullRecord = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            booNullRecord = True
        ElseIf IsDBNull(drCurrentRow.Item(0)) Then
            booNullRecord = True
        End If

        If booNullRecord = False Then

            fldIntReturnHeaderID = drCurrentRow.Item("ReturnHeaderID")

            ' During a lookup, only the ID is copied, because the Look queries select just
            ' ReturnHeaderID.
            If PerformingLookup = False Then
                fldStrPONumber = drCurrentRow.Item("PONumber")
                fldStrUserName = drCurrentRow.Item("UserName")
                ' A null return date becomes Today instead of raising a cast error.
                If IsDBNull(drCurrentRow.Item("ReturnDate")) Then
                    fldDReturnDate = Today
                Else
                    fldDReturnDate = drCurrentRow.Item("ReturnDate")
                End If
                fldIntVendorID = drCurrentRow.Item("VendorID")
                fldStrVendorCode = drCurrentRow.Item("VendorCode")
                fldIntLocationID = drCurrentRow.Item("LocationID")
                fldStrLocationCode = drCurrentRow.Item("LocationCode")
                fldStrContact = drCurrentRow.Item("Contact")

                ' With Option Strict Off, the CDec result is converted implicitly to the Single
                ' field.
                fldSngReturnPartCost = CDec(drCurrentRow.Item("ReturnPartCost"))
                fldSngReturnSalesTax = CDec(drCurrentRow.Item("ReturnSalesTax"))
                fldSngReturnFreight = CDec(drCurrentRow.Item("ReturnFreight"))

                fldSngPartsTaxRate = CDec(drCurrentRow.Item("PartsTaxRate"))
            End If

        Else
            ' The empty-record defaults match the field initializers, except that the date is
            ' Today rather than Nothing.
            fldIntReturnHeaderID = 0
            fldStrUserName = Space(0)
            fldDReturnDate = Today
            fldStrPONumber = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldStrContact = Space(0)
            fldSngReturnPartCost = 0
            fldSngReturnSalesTax = 0
            fldSngReturnFreight = 0
            fldSngPartsTaxRate = 0

        End If


    End Sub
    Overrides ReadOnly Property FieldName() As String
        Get
            ' Names the key column used to identify rows in this table.
            FieldName = "ReturnHeaderID"
        End Get
    End Property
    Public Overrides Sub InitializeClass()
        TableName = "ReturnHeaderTable"

        ' Only one filter exists, and CreateSelectCommand never reads it.
        With colFilters
            .Add("NO FILTER")
        End With
        Filter = "NO FILTER"
        ' The list order sets the order in which sort choices are offered. The transaction number
        ' comes first and is also the default.
        With colSortOrders
            .Add(sortReturnHeaderID)
            .Add(sortPONumber)
            .Add(sortVendorCode)
            .Add(sortLocationCode)
        End With
        SortOrder = sortReturnHeaderID

        With colSearches
            ' FIND FIRST is not matched by name in CreateSelectCommand, so it takes each Case Else
            ' lower bound. For example, under vendor sort, ACME lists vendor codes from ACME
            ' onward.
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"
        ' Runs after the defaults are set, so the data table is prepared with a valid sort order
        ' and search type in place.
        InitializeDataTable()

    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim strFieldName As String
        Dim TS1 As System.Windows.Forms.DataGridTableStyle = New System.Windows.Forms.DataGridTableStyle()

        strFieldName = Me.FieldName()
        ' Reuses the grid's first table style and replaces the new instance created above, so the
        ' six columns are appended to that existing style.
        TS1 = dg.TableStyles.Item(0)

        Dim ReturnHeaderID As New System.Windows.Forms.DataGridTextBoxColumn()
        With ReturnHeaderID
            ' The d0 format shows the ID as a whole number with no decimal places.
            .Format = "d0"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ReturnHeaderID"
            .HeaderText = "Tran #"
            .ReadOnly = True
            .Width = 80
        End With
        TS1.GridColumnStyles.Add(ReturnHeaderID)

        Dim PONumber As New System.Windows.Forms.DataGridTextBoxColumn()
        With PONumber
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .ReadOnly = True
            .Width = 70
        End With
        TS1.GridColumnStyles.Add(PONumber)

        Dim ReturnDate As New System.Windows.Forms.DataGridTextBoxColumn()
        With ReturnDate
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "ReturnDate"
            .HeaderText = "Date"
            .ReadOnly = True
            .Width = 70
        End With
        TS1.GridColumnStyles.Add(ReturnDate)

        Dim VendorCode As New System.Windows.Forms.DataGridTextBoxColumn()
        With VendorCode
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .ReadOnly = True
            .Width = 150
        End With
        TS1.GridColumnStyles.Add(VendorCode)

        Dim LocationCode As New System.Windows.Forms.DataGridTextBoxColumn()
        With LocationCode
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "LocationCode"
            .HeaderText = "Location Code"
            .ReadOnly = True
            .Width = 150
        End With
        TS1.GridColumnStyles.Add(LocationCode)

        Dim UserName As New System.Windows.Forms.DataGridTextBoxColumn()
        With UserName
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .Width = 110
        End With
        TS1.GridColumnStyles.Add(UserName)

        ' Binds the style to the DataTable named in CreateTable.
        TS1.MappingName = "ReturnHeaderTable"

        dg.TableStyles.Add(TS1)
    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get      'type 0 = "A String" 1 = Number
            ' Only the transaction sort is numeric. This matches the query branch that passes the
            ' criterion through SqlNumber, while the PO, vendor and location sorts take text.
            Select Case SortOrder
                Case sortReturnHeaderID
                    TypeCriteria = eTypeCriteria.NumericCriteria
                Case Else
                    TypeCriteria = eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            ' Returns 0 when there is no row or its key is null, so CreateLookID then asks for ID
            ' 0.
            If Not IsNothing(drCurrentRow) Then
                If Not IsDBNull(drCurrentRow.Item(0)) Then
                    LookupID = drCurrentRow.Item("ReturnHeaderID")
                Else
                    LookupID = 0
                End If
            Else
                LookupID = 0
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow.Item(0)) Then
                ' The integer ID is converted implicitly to text, so 42 becomes "42". An empty
                ' string is returned when there is no row.
                LookupCode = drCurrentRow.Item("ReturnHeaderID")
            Else
                LookupCode = Space(0)
            End If
        End Get
    End Property
End Class
