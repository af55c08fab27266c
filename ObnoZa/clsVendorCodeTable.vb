Option Explicit On
Imports FWRptShared
Imports System.Windows.Forms
Public Class clsVendorCodeTable
    Inherits clsTableStandard

    Public Const sortVendorCode As String = "VENDOR CODE"
    Public Const sortVendorID As String = "VENDOR ID"
    Public fldIntVendorID As Int32 = 0
    Public fldStrVendorCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldStrVendorPO As String = Space(0)
    Public fldStrVendorNumber As String = Space(0)
    Public fldStrVendorName As String = Space(0)
    Public fldStrAddress1 As String = Space(0)
    Public fldStrAddress2 As String = Space(0)
    Public fldStrCity As String = Space(0)
    Public fldStrState As String = Space(0)
    Public fldStrPostalCode As String = Space(0)
    Public fldStrCountry As String = Space(0)
    Public fldIntTermsID As Int32 = 0
    Public fldStrTermsCode As String = Space(0)
    Public fldStrContact As String = Space(0)
    Public fldStrPhone As String = Space(0)
    Public fldStrFax As String = Space(0)
    Public fldStrNightPhone As String = Space(0)
    Public fldStrEmail As String = Space(0)
    Public fldStrFederalID As String = Space(0)
    Public fldSngLaborRate As Single = 0
    Public fldSngPartsTaxRate As Single = 0
    Public fldSngLaborTaxRate As Single = 0
    Public fldStrNotes As String = Space(0)

    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("VendorID", Type.GetType("System.Int32"))
            .Add("VendorCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("VendorPO", Type.GetType("System.String"))
            .Add("VendorNumber", Type.GetType("System.String"))
            .Add("VendorName", Type.GetType("System.String"))
            .Add("Address1", Type.GetType("System.String"))
            .Add("Address2", Type.GetType("System.String"))
            .Add("City", Type.GetType("System.String"))
            .Add("State", Type.GetType("System.String"))
            .Add("PostalCode", Type.GetType("System.String"))
            .Add("Country", Type.GetType("System.String"))
            .Add("TermsID", Type.GetType("System.Int32"))
            .Add("Contact", Type.GetType("System.String"))
            .Add("Phone", Type.GetType("System.String"))
            .Add("Fax", Type.GetType("System.String"))
            .Add("NightPhone", Type.GetType("System.String"))
            .Add("Email", Type.GetType("System.String"))
            .Add("FederalID", Type.GetType("System.String"))
            ' The rate columns are Double while the matching fields are Single, so values narrow
            ' when they are read into the fields.
            .Add("LaborRate", Type.GetType("System.Double"))
            .Add("PartsTaxRate", Type.GetType("System.Double"))
            .Add("LaborTaxRate", Type.GetType("System.Double"))
            .Add("Notes", Type.GetType("System.String"))
        End With

        'Set the TableName property so we can retrieve it later
        dtMaster.TableName = "VendorCodeTable"

        'Add our main DataTable to the DataSet
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The INNER JOIN drops any vendor whose TermsID has no row in TermsCodeTable.
        ' intMaxRecords caps how many rows come back.
        Return "SELECT TOP " & intMaxRecords.ToString & " VendorCodeTable.VendorID, " & _
        "VendorCodeTable.VendorCode, VendorCodeTable.Active, VendorCodeTable.VendorNumber, " & _
        "VendorCodeTable.VendorPO, VendorCodeTable.VendorName, VendorCodeTable.Address1, " & _
        "VendorCodeTable.Address2, VendorCodeTable.City, VendorCodeTable.State, " & _
        "VendorCodeTable.PostalCode, VendorCodeTable.Country, VendorCodeTable.TermsID, " & _
        " VendorCodeTable.Contact, VendorCodeTable.Phone, VendorCodeTable.Fax, " & _
        "VendorCodeTable.NightPhone, VendorCodeTable.EMail, " & _
        "VendorCodeTable.FederalID, VendorCodeTable.LaborRate, " & _
        "VendorCodeTable.PartsTaxRate, VendorCodeTable.LaborTaxRate, VendorCodeTable.Notes, " & _
        "TermsCodeTable.TermsCode " & _
        "FROM VendorCodeTable INNER JOIN TermsCodeTable ON VendorCodeTable.TermsID = TermsCodeTable.TermsID "

    End Function

    'Create a select SQL command that will be used with our data adapter
    Protected Overrides Sub CreateSelectCommand()
        Dim strTemp As String = Space(0)
        'replaced "like" statement with '=' to allow index utilization
        If strTypeSearch = "FIND FIRST" Then
            ' FIND FIRST matches every code at or after the criteria rather than only equal ones,
            ' so the list starts at the nearest code. For example, "AC" returns "ACME", then
            ' "BAKER" and so on, in code order.
            strTemp = "Where VendorCodeTable.VendorCode "
            ' Doubling each single quote keeps the criteria inside the SQL string literal. For
            ' example, O'Neil becomes O''Neil.
            strTemp &= " >= '" & Replace(strCriteria, "'", "''") & "' "
        Else
            ' CONTAINS puts % on both sides, so the criteria can match anywhere inside the vendor
            ' code.
            strTemp = "Where VendorCodeTable.VendorCode Like '%" & Replace(strCriteria, "'", "''") & "%' "
        End If

        ' Only the exact text "ACTIVE" limits the list. "NO FILTER", or any other value, returns
        ' inactive vendors as well.
        If Filter = "ACTIVE" Then
            strTemp &= " AND VendorCodeTable.Active = 1 "
        End If

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strTemp & " Order By VendorCodeTable.VendorCode;"
    End Sub

    'Create a look-ahead Select SQL command that will be used to create a SQLDataAdapter
    Protected Overrides Sub CreateLookForward()
        ' This returns the next active vendor strictly after the criteria. It ignores Filter and
        ' always skips inactive vendors.
        cmdSQLSelect.CommandText = "Select Top 1 VendorCodeTable.VendorID, " & _
                "VendorCodeTable.VendorCode From VendorCodeTable " & _
                " Where VendorCodeTable.VendorCode " & _
                " > '" & Replace(strCriteria, "'", "''") & "' " & _
                " AND VendorCodeTable.Active = 1 " & _
                " Order By VendorCodeTable.VendorCode;"
    End Sub

    'Create a look-ahead Select SQL command that will be used to create a SQLDataAdapter
    Protected Overrides Sub CreateLookBackward()
        ' DESC with Top 1 picks the closest active code before the criteria, not the first one in
        ' the table.
        cmdSQLSelect.CommandText = "Select Top 1 VendorCodeTable.VendorID, " & _
                "VendorCodeTable.VendorCode From VendorCodeTable " & _
                " Where VendorCodeTable.VendorCode " & _
                " < '" & Replace(strCriteria, "'", "''") & "' " & _
                " AND VendorCodeTable.Active = 1 " & _
                " Order By VendorCodeTable.VendorCode DESC;"
    End Sub
    'Create a look-ahead Select SQL Command
    Protected Overrides Sub CreateLookCode()
        ' >= returns the exact code if it exists and is active, otherwise the next active code
        ' after it.
        cmdSQLSelect.CommandText = "Select Top 1 VendorCodeTable.VendorID, " & _
                "VendorCodeTable.VendorCode From VendorCodeTable " & _
                " Where VendorCodeTable.VendorCode " & _
                " >= '" & Replace(strCriteria, "'", "''") & "' " & _
                " AND VendorCodeTable.Active = 1 " & _
                " Order By VendorCodeTable.VendorCode;"
    End Sub
    Protected Overrides Sub CreateLookID()
        ' This lookup is by VendorID and, unlike the other look commands, does not require the
        ' vendor to be active.
        cmdSQLSelect.CommandText = "Select Top 1 VendorCodeTable.VendorID, " & _
                "VendorCodeTable.VendorCode From VendorCodeTable " & _
                " Where VendorCodeTable.VendorID " & _
                " = '" & Replace(strCriteria, "'", "''") & "'" & _
        " Order By VendorCodeTable.VendorID;"
    End Sub

    ''' <summary>
    ''' This copies the current row into the public fields, or resets them to defaults when there is
    ''' no usable row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim bNull As Boolean = False

        'Before trying to obtain the data from the row for the current position
        'We need to check to make sure values can be retrieved from that row.
        'If the position is on a new record, then the values will be NULL and when
        'the ColumnName is used, an error will be thrown.
        If IsNothing(drCurrentRow) Then
            bNull = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            'The row has just been created so no data exists at this time
            bNull = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            ' Item(1) is VendorCode in the column order, so a row with a null code is treated as
            ' empty.
            bNull = True
        End If

        If bNull = False Then '=> We can retrieve data safely
            'Load the class fields with values from the current record
            'You can modify these to obtain different types of data 
            'and do special processing if you want
            fldIntVendorID = CType(drCurrentRow.Item("VendorID"), Integer)
            fldStrVendorCode = CType(drCurrentRow.Item("VendorCode"), String)
            ' The look commands select only VendorID and VendorCode, so the other columns are read
            ' only outside a lookup. During a lookup those fields keep their previous values.
            If Not PerformingLookup Then
                fldB_Active = CType(drCurrentRow.Item("Active"), Boolean)
                fldStrVendorPO = CType(drCurrentRow.Item("VendorPO"), String)
                fldStrVendorNumber = CType(drCurrentRow.Item("VendorNumber"), String)
                fldStrVendorName = CType(drCurrentRow.Item("VendorName"), String)
                fldStrAddress1 = CType(drCurrentRow.Item("Address1"), String)
                fldStrAddress2 = CType(drCurrentRow.Item("Address2"), String)
                fldStrCity = CType(drCurrentRow.Item("City"), String)
                fldStrState = CType(drCurrentRow.Item("State"), String)
                fldStrPostalCode = CType(drCurrentRow.Item("PostalCode"), String)
                fldStrCountry = CType(drCurrentRow.Item("Country"), String)
                fldIntTermsID = CType(drCurrentRow.Item("TermsID"), Int32)
                fldStrTermsCode = CType(drCurrentRow.Item("TermsCode"), String)
                fldStrContact = CType(drCurrentRow.Item("Contact"), String)
                fldStrPhone = CType(drCurrentRow.Item("Phone"), String)
                fldStrFax = CType(drCurrentRow.Item("Fax"), String)
                fldStrNightPhone = CType(drCurrentRow.Item("NightPhone"), String)
                fldStrEmail = CType(drCurrentRow.Item("Email"), String)
                fldStrFederalID = CType(drCurrentRow.Item("FederalID"), String)
                fldSngLaborRate = CType(drCurrentRow.Item("LaborRate"), Single)
                ' The value passes through Decimal and is then narrowed to Single when assigned.
                fldSngPartsTaxRate = CDec(drCurrentRow.Item("PartsTaxRate"))
                fldSngLaborTaxRate = CDec(drCurrentRow.Item("LaborTaxRate"))
                fldStrNotes = CType(drCurrentRow.Item("Notes"), String)
            End If
        Else 'Values are NULL, set field values to empty or defaults
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldB_Active = True
            fldStrVendorPO = Space(0)
            fldStrVendorNumber = Space(0)
            fldStrVendorName = Space(0)
            fldStrAddress1 = Space(0)
            fldStrAddress2 = Space(0)
            fldStrCity = Space(0)
            fldStrState = Space(0)
            fldStrPostalCode = Space(0)
            fldStrCountry = Space(0)
            ' An empty record defaults to terms ID 1, not 0, unlike the other numeric fields.
            fldIntTermsID = 1
            fldStrTermsCode = Space(0)
            fldStrContact = Space(0)
            fldStrPhone = Space(0)
            fldStrFax = Space(0)
            fldStrNightPhone = Space(0)
            fldStrEmail = Space(0)
            fldStrFederalID = Space(0)
            fldSngLaborRate = 0
            fldSngPartsTaxRate = 0
            fldSngLaborTaxRate = 0
            fldStrNotes = Space(0)
        End If
    End Sub
    'Property - Returns the Field Name that will be used for performing look ups on the table
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' The look commands search on this column.
            FieldName = "VendorCode"
        End Get
    End Property
    'This method will initialize this class when the derived class is created
    Public Overrides Sub InitializeClass()
        TableName = "VendorCodeTable"
        ' These filter strings must match the text compared in CreateSelectCommand.
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        ' The list starts limited to active vendors.
        Filter = "ACTIVE"
        With colSortOrders
            ' Only the vendor code sort is offered, so TypeCriteria returns 1 only if SortOrder is
            ' set to sortVendorID elsewhere.
            .Add(sortVendorCode)
        End With
        SortOrder = sortVendorCode
        ' These search names must match the "FIND FIRST" test in CreateSelectCommand. Any other
        ' value falls through to the CONTAINS query.
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        'Initialize the Data Table object
        InitializeDataTable()
    End Sub
    ''' <summary>
    ''' This appends read-only columns to the grid's first table style and maps the style to
    ''' "VendorCodeTable". That name must match dtMaster.TableName for the columns to show.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        'New Tablestyle, which will overide the default
        Dim ts As New DataGridTableStyle
        Dim strFieldMappingName As String = Me.FieldName
        ' The grid must already hold at least one table style, otherwise Item(0) throws. The new
        ' style created above is replaced by this one.
        ts = dg.TableStyles.Item(0)

        Dim tbcStyle As New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            ' Each MappingName must equal a column name in the result set, or the column will not
            ' bind.
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(tbcStyle)


        Dim tbcB As New DataGridBoolColumn
        With tbcB
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(tbcB)

        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorPO"
            .HeaderText = "Vendor PO"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(tbcStyle)

        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorNumber"
            .HeaderText = "Number"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(tbcStyle)

        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorName"
            .HeaderText = "Name"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(tbcStyle)

        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Phone"
            .HeaderText = "Phone"
            .ReadOnly = True
            .Width = 90
        End With
        ts.GridColumnStyles.Add(tbcStyle)

        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Fax"
            .HeaderText = "Fax"
            .ReadOnly = True
            .Width = 90
        End With
        ts.GridColumnStyles.Add(tbcStyle)

        tbcStyle = New DataGridTextBoxColumn
        With tbcStyle
            .Format = ""
            .FormatInfo = Nothing
            ' TermsCode comes from the joined TermsCodeTable, not from VendorCodeTable.
            .MappingName = "TermsCode"
            .HeaderText = "Terms"
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(tbcStyle)


        'Use a table style name that matches the Table name
        ts.MappingName = "VendorCodeTable"

        'Add the Table Style to the Data Grid
        dg.TableStyles.Add(ts)
    End Sub
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'We only support search by text criteria so all we have to
            'do is check to see if the sort order being used is a Number
            'otherwise it will be text by default.
            ' 1 marks numeric criteria (vendor ID), and 0 marks text criteria for every other
            ' sort.
            Select Case SortOrder
                Case sortVendorID
                    TypeCriteria = eTypeCriteria.NumericCriteria
                Case Else
                    TypeCriteria = eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property



End Class
