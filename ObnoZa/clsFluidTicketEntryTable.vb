Imports System.Windows.Forms

Public Class clsFluidTicketEntryTable
    Inherits clsTableStandard
#Region "'*** Start of class specific data members"
    '*** Start of class specific data members
    Public fldIntTicketID As Integer = 0                    'Not Null field.
    Public Const sortTicketID As String = "TICKET ID"

#End Region

#Region "'*** Class specific methods"

    'Constructor
    Public Sub New()
        MyBase.New()

    End Sub

    Private Function NumericCriteria() As String
        'PURPOSE: Returns the search criteria as a plain number so that it can be placed in the SQL text safely.
        Dim decValue As Decimal
        ' Invariant culture with Float style accepts a sign, a decimal point and an exponent but
        ' no thousands separator. For example, "1e3" gives "1000", while "1,234" fails and falls
        ' through to "0".
        If Decimal.TryParse(strCriteria, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, decValue) Then
            ' Only digits, a sign and a decimal point come out of this, so the SQL text never
            ' carries the raw criteria.
            Return decValue.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        ' An empty or unparseable criteria becomes 0, which every caller compares against
        ' TicketID.
        Return "0"
    End Function
#End Region
#Region "'*** Abstract methods that must be overrriden in the child classes"
    Protected Overrides Sub CreateTable()
        'INPUT PARMS: none
        'RETURNS: Adds Not Null AND Nullable columns to DATATABLE dtMaster.
        'PURPOSE: This function will build the master datatable.
        '*** Modified to allow for Not Null INTEGER & CHAR fields and Nullable DATETIME fields.

        '******************************************
        '*** Must make certain that all possible Not Null column data types
        '*** map to a valid DataRow Value!  This is very important or the
        '*** data table may fail to fill!
        '*** Note: DBNull value must always be provided for Nullable datatypes.
        '******************************************

        Dim dcCurrentColumn As DataColumnCollection = dtMaster.Columns

        '**** Add Not Null fields.

        dcCurrentColumn.Add("TicketID", Type.GetType("System.Int32"))
        ' Column names must match the names returned by GetBasicSelectCommand, and Item(0) and
        ' Item(1) are read by position elsewhere. Keep this order.
        dcCurrentColumn.Add("PumpTransactionNo", Type.GetType("System.String"))
        dcCurrentColumn.Add("UnitID", Type.GetType("System.Int32"))
        dcCurrentColumn.Add("ReadingDate", Type.GetType("System.DateTime"))
        dcCurrentColumn.Add("CostPerUnit", Type.GetType("System.Double"))
        dcCurrentColumn.Add("TotalCost", Type.GetType("System.Double"))
        dcCurrentColumn.Add("Quantity", Type.GetType("System.Double"))
        dcCurrentColumn.Add("NewReading", Type.GetType("System.Double"))
        dcCurrentColumn.Add("LastReading", Type.GetType("System.Double"))
        dcCurrentColumn.Add("ReadingChange", Type.GetType("System.Double"))

        ' This only drops the local alias. The columns stay on dtMaster.
        dcCurrentColumn = Nothing

        '*** Change the table name so that it is meaningful.
        dtMaster.TableName = "FluidTicketEntryTable"

        '*** Add table to data set.
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The trailing space is needed because CreateSelectCommand appends the Where clause
        ' directly. Inner joins drop any ticket whose unit, tax code or system row is missing.
        Return "SELECT TOP " & intMaxRecords.ToString() & " " & _
  "SystemControlTable.SystemCode, FluidTicketEntryTable.TicketID, FluidTicketEntryTable.PumpTransactionNo, FluidTicketEntryTable.UnitID, " & _
  "FluidTicketEntryTable.ReadingDate, FluidTicketEntryTable.CostPerUnit, FluidTicketEntryTable.TotalCost, FluidTicketEntryTable.Quantity, " & _
  "FluidTicketEntryTable.NewReading, FluidTicketEntryTable.LastReading, FluidTicketEntryTable.ReadingChange, UnitMasterTable.UnitCode, " & _
   "TaxCodeTable.TaxCode FROM FluidTicketEntryTable INNER JOIN " & _
    "UnitMasterTable ON FluidTicketEntryTable.UnitID = UnitMasterTable.UnitID " & _
      "INNER JOIN TaxCodeTable ON FluidTicketEntryTable.TaxID = TaxCodeTable.TaxID " & _
       "INNER JOIN SystemControlTable ON FluidTicketEntryTable.SystemID = SystemControlTable.SystemID "

    End Function


    Protected Overrides Sub GetCurrentRow()
        'INPUT PARMS: none
        'RETURNS: Class data members containing current row data values.
        'PURPOSE: This function will fill the class data members with the current row values.
        '    Any Null columns must be allowed for by testing for IsDBNull().


        Dim blnReturn As Boolean = False
        '*** Make certain that a valid row is present.
        If IsNothing(drCurrentRow) _
              OrElse drCurrentRow.RowState = DataRowState.Deleted _
              OrElse IsDBNull(drCurrentRow.Item(1)) Then
            blnReturn = True
        End If

        If Not blnReturn Then

            '**** Must convert all Nullable fields, which may contain null or DBNull values.
            '**** Null/DBNull field testing required only for nullable fields.


            fldIntTicketID = drCurrentRow.Item("TicketID")


            '**** Finished with Nullable fields.


        Else  '**** No DataRow is present, so clear out data members.
            ' 0 marks that no ticket is current.
            fldIntTicketID = 0

        End If  '**** End of drCurrentRow checking code.

    End Sub

    Protected Overrides Sub CreateSelectCommand()

        'INPUT PARMS: none
        'RETURNS: Sets cmdSQLSelect.commandText in clsMasterTable.
        'PURPOSE: This function will create the SQL Select string for dataadapter.Fill command.
        '       The select command should contain a default sort order if any exists.

        Dim strSQLSelect As String = Space(0)
        Dim strOrderBy As String = Space(0)

        '******************************************
        '*** Create the correct SELECT STATEMENT and ORDER BY clause here!

        strOrderBy = ("FluidTicketEntryTable.TicketID")      'Default sort or Search Order.

        ' Criteria passes through NumericCriteria, so text that does not parse becomes 0 and the
        ' browse starts from the lowest ticket. The list runs up from the requested ticket and is
        ' capped at intMaxRecords rows.
        strSQLSelect = "Where FluidTicketEntryTable.TicketID  >= " & NumericCriteria() & " "


        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSQLSelect & " Order By " & strOrderBy & ";"

    End Sub

    Protected Overrides Sub CreateLookForward()
        'RETURNS: Sets cmdSQLSelect.commandText in clsMasterTable.
        'PURPOSE: Creates SQL Select command to get next record number.

        '*** Create the correct SELECT STATEMENT and ORDER BY clause here!

        cmdSQLSelect.CommandText = "Select Top 1 TicketID From FluidTicketEntryTable " & _
         " Where TicketID  > " & NumericCriteria() & " " & _
         " Order By TicketID;"

    End Sub

    Protected Overrides Sub CreateLookBackward()
        'RETURNS: Sets cmdSQLSelect.commandText in clsMasterTable.
        'PURPOSE: Creates SQL Select command to get prior record number.

        '*** Create the correct SELECT STATEMENT and ORDER BY clause here!

        '(If numeric passed in the type is INTEGER)
        If Not (IsNumeric(strCriteria)) Or (strCriteria = "0") Then strCriteria = "999999999"

        ' Descending order with Top 1 returns the nearest lower ticket. If no lower ticket exists,
        ' the result is empty.
        cmdSQLSelect.CommandText = "Select Top 1 TicketID From FluidTicketEntryTable " & _
         " Where TicketID  < " & NumericCriteria() & " " & _
         " Order By TicketID DESC;"

    End Sub


    Protected Overrides Sub CreateLookCode()
        'RETURNS: Sets cmdSQLSelect.commandText in clsMasterTable.
        'PURPOSE: Creates SQL Select command to get closest matching record number.

        '*** Create the correct SELECT STATEMENT and ORDER BY clause here!


        cmdSQLSelect.CommandText = "Select Top 1 TicketID From FluidTicketEntryTable " & _
         " Where TicketID  >= " & NumericCriteria() & " " & _
         " Order By TicketID;"

    End Sub


    Protected Overrides Sub CreateLookID()
        'RETURNS: Sets cmdSQLSelect.commandText in clsMasterTable.
        'PURPOSE: Creates SQL Select command to get exact matching record number.

        '*** Create the correct SELECT STATEMENT and ORDER BY clause here!

        cmdSQLSelect.CommandText = "Select Top 1 TicketID From FluidTicketEntryTable " & _
         " Where TicketID  = " & LookupID.ToString() & " " & _
         " Order By TicketID;"

    End Sub


    Public Overrides ReadOnly Property FieldName() As String
        'PURPOSE: This property returns the field to use when sorting and searching the grid.
        'No input parms, returns a String.
        Get
            '*** Specify the field to use when searching and sorting the table.
            Return Nothing
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        'PURPOSE: This function will initialize the datamembers in the class.
        '   If you add columns to the database table, then you will need to modify
        '     this function so that the datamembers get populated correctly.
        Dim clsSystemControl As New clsSystemControlTable
        Dim colCurrentFilter As ArrayList
        Dim colCurrentSortOrder As ArrayList
        Dim colCurrentSearch As ArrayList
        '**** Customize this name for each class by specifying the real table name.
        TableName = "FluidTicketEntryTable"

        '*** No user provided limiting Filters, Search Orders, or Searches. 
        ' All Filters, Search Orders, or Searches MUST be performed in class.
        '*** MUST BE DONE HERE BEFORE DATATABLE CREATION & FILLING.
        colCurrentFilter = colFilters
        ' Add appends to the shared collection, so calling InitializeClass twice lists every entry
        ' twice.
        colCurrentFilter.Add("NO FILTER")
        colCurrentFilter = Nothing
        Filter = "NO FILTER"        '***  Use NO FILTER for single table reporting. 

        colCurrentSortOrder = colSortOrders
        '*** ADD SORT ORDERS FOR USER IN DROP DOWN BOX.
        '***  USER SORT ORDERS ARE REQUIRED FOR CODE TABLES ONLY!);
        colCurrentSortOrder.Add(sortTicketID)
        colCurrentSortOrder = Nothing
        '*** Set Sort order to 1
        SortOrder = sortTicketID

        colCurrentSearch = colSearches
        colCurrentSearch.Add("FIND FIRST")
        colCurrentSearch.Add("CONTAINS")
        colCurrentSearch = Nothing
        '*** Set type of search to 1
        TypeSearch = "FIND FIRST"


        ' Filter, sort order and search type must be set before this call, which builds the table
        ' from them.
        InitializeDataTable()
        ' The system control table shares this table's connection and must be initialized before
        ' loading.
        clsSystemControl.SQLConnection = Me.SQLConnection
        clsSystemControl.InitializeClass()

        '*** MUST BE DONE BEFORE OBJECT IS EVER REFERENCED!
        clsSystemControl.LoadRecordSet(eLookType.eBrowse)

    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        'PURPOSE: This function will set the datagrid tablestyles and colstyles.
        Dim strCurrentColumn As String
        Dim dgCurrentTableStyle As New DataGridTableStyle

        '*** Specify the field to use when searching and sorting the table.
        strCurrentColumn = Me.FieldName
        ' The grid must already hold a table style at index 0. The columns below are appended to
        ' that style, and the new instance created above is discarded.
        dgCurrentTableStyle = dg.TableStyles(0)

        '**** Use the Properties Window to set the following field properities:
        '*** MappingName, MaxLength, and ColumnWidth.

        '*** Use the DataGrid AutoFormat to set the Font, Fore and Back Colors.
        '*** Be certain to change the NULL property to "0" or "" as necessary.
        '     Column width is erased when you Autoformat.
        '*** Then reset the MappingName, MaxLength, & ColumnWidth properities though the designer.  

        Dim dgCurrentColumn As New DataGridTextBoxColumn
        With dgCurrentColumn
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TicketID"
            .HeaderText = "Ticket ID"
            .ReadOnly = True
            .Width = 80
        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "PumpTransactionNo"
            .HeaderText = "Tran No"
            .ReadOnly = True
            .Width = 70

        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            ' "d" shows only the short date and drops the time part.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "ReadingDate"
            .HeaderText = "Reading Date"
            .ReadOnly = True
            .Width = 90
        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .ReadOnly = True
            .Width = 90
        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            ' "n1" gives one decimal with group separators, for example 12345.67 shows as
            ' 12,345.7.
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "NewReading"
            .HeaderText = "New Reading"
            .ReadOnly = True
            .Width = 100

        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "LastReading"
            .HeaderText = "Last Reading"
            .ReadOnly = True
            .Width = 100

        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            .Format = "N1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ReadingChange"
            .HeaderText = "Reading Change"
            .ReadOnly = True
            .Width = 100
        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "Quantity"
            .HeaderText = "Quantity"
            .ReadOnly = True
            .Width = 90

        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            ' FormatInfo Nothing uses the current culture. "c4" keeps four decimals for the unit
            ' price, for example 1.2345 shows as $1.2345 in en-US, while the total uses "c2".
            .Format = "c4"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "CostPerUnit"
            .HeaderText = "Cost per Unit"
            .ReadOnly = True
            .Width = 90
        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)

        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalCost"
            .HeaderText = "Total Cost"
            .ReadOnly = True
            .Width = 90
        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)


        dgCurrentColumn = New DataGridTextBoxColumn
        With dgCurrentColumn
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "TaxCode"
            .HeaderText = "Tax Code"
            .ReadOnly = True
            .Width = 1100
        End With
        dgCurrentTableStyle.GridColumnStyles.Add(dgCurrentColumn)
        '**** Change the column values so that they are meaningful.

        dgCurrentTableStyle.MappingName = "FluidTicketEntryTable"
        dg.TableStyles.Add(dgCurrentTableStyle)
    End Sub

#End Region

    '  REQUIRED CODE
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'PURPOSE: To define type of search to perform in optimized stored procedure.
            'Strings and Decimals are Type 1 and Integers are type 2.
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property

    '  REQUIRED CODE
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            'PURPOSE: Get Primary Table key field data value if any.
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow.Item(0)) Then
                ' Item(0) is the TicketID column by the CreateTable order, so the null test and
                ' the returned value refer to the same field.
                Return drCurrentRow.Item("TicketID")
            Else
                Return 0
            End If
        End Get
    End Property

    '  REQUIRED CODE
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            'PURPOSE: Get Primary Table key field data if exists.
            'Most key fields are of type integer in which case you must convert to a string.
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow.Item(0)) Then Return drCurrentRow.Item("TicketID")
            ' With no current row, or one not saved yet, the code returns "0", matching the 0 used
            ' by LookupID.
            Return "0"

        End Get
    End Property


End Class
