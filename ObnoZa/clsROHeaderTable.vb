' Builds the SQL for reading RO header rows and copies the current row into public fields, as a
' subclass of clsTableStandard that supplies the table-specific pieces through overrides.
' InitializeClass fills the filter, sort-order and search-type lists and picks the defaults. The
' chosen sort order, search type, filter and criteria string then drive CreateSelectCommand and
' the four Create Look methods, and each of these writes cmdSQLSelect.CommandText.
' GetBasicSelectCommand supplies the shared column list and joins, so the WHERE and ORDER BY text
' built here must use the table and column names it exposes. GetCurrentRow turns drCurrentRow into
' the fld fields, or resets them to new-record defaults when no usable row exists. SetDataGrid,
' LookupID and LookupCode present that same row data to a grid and to lookups.
#Region "Imports statements"
Imports FWRptShared.General
#End Region

''' <summary>
''' The data members are public fields, not properties. Within this class GetCurrentRow is where
''' they are loaded from a row, so they reflect drCurrentRow only after it has run.
''' </summary>
Public Class clsROHeaderTable
    Inherits clsTableStandard

#Region "Table field name(s)"
    ''' <summary>
    ''' Each sort constant is both the text added to colSortOrders in InitializeClass and the value
    ''' matched in the Select Case blocks, so changing one string changes what is listed and which
    ''' branch runs. sortRONumber has no Case of its own in CreateSelectCommand and reaches the
    ''' ROHeaderID branch through Case Else.
    ''' </summary>
    Protected Const sortRONumber As String = "RO NUMBER"
    Protected Const sortAltRONumber As String = "ALT. RO NUMBER"
    Protected Const sortRENumber As String = "RE NUMBER"
    Protected Const sortUnitCode As String = "UNIT ID"
    Protected Const sortDepartmentCode As String = "DEPARTMENT"
    Protected Const sortEmployeeCode As String = "EMPLOYEE"
    Protected Const sortLocationCode As String = "LOCATION"

    ''' <summary>
    ''' Key of the loaded row. It is set to 0 when GetCurrentRow finds no usable row, and while
    ''' PerformingLookup is True it is the only field GetCurrentRow refreshes.
    ''' </summary>
    Public fldIntROHeaderID As Int32 = 0
    Public fldStrUserName As String = Space(0)
    Public fldStrAltRONumber As String = Space(0)
    ''' <summary>
    ''' Date fields start at CDate(Nothing), the default Date value. GetCurrentRow puts that value
    ''' back whenever the matching column is DBNull, so callers test for that default rather than
    ''' for a null.
    ''' </summary>
    Public fldD_DateScheduled As Date = CDate(Nothing)
    Public fldD_EstimatedComplete As Date = CDate(Nothing)
    Public fldD_DateCompleted As Date = CDate(Nothing)
    Public fldD_DateCreated As Date = CDate(Nothing)
    Public fldStrDownTime As String = Space(0)
    ''' <summary>
    ''' Whole number read from the DownTime column, which CreateTable types as Int32.
    ''' </summary>
    Public fldIntDownTime As Int32 = 0
    ''' <summary>
    ''' Status text that GetCurrentRow uses to set Posted: OPEN and SUSPENDED mean not posted, and
    ''' any other value means posted.
    ''' </summary>
    Public fldStrStatus As String = Space(0)
    Public fldIntUnitID As Integer = 0
    ''' <summary>
    ''' Code fields like this one are read from the joined master and code tables in
    ''' GetBasicSelectCommand, not from ROHeaderTable, and CreateTable declares no column for them.
    ''' </summary>
    Public fldStrUnitCode As String = Space(0)
    Public fldStrRENumber As String = Space(0)
    Public fldIntDepartmentID As Integer = 0
    Public fldStrDepartmentCode As String = Space(0)
    Public fldIntLocationID As Integer = 0
    Public fldStrLocationCode As String = Space(0)
    Public fldIntEmployeeID As Integer = 0
    Public fldStrEmployeeCode As String = Space(0)
    Public fldIntTaxID As Integer = 0
    Public fldStrTaxCode As String = Space(0)
    Public fldStrCustomerCode As String = Space(0)
    Public fldStrHeaderMemo As String = Space(0)

    ''' <summary>
    ''' Meter readings are Single here, while CreateTable declares their columns as Double, so
    ''' values read into them are narrowed to Single precision.
    ''' </summary>
    Public fldSngHourMeter As Single = 0
    Public fldSngOdometer As Single = 0
    Public fldSngOtherMeter As Single = 0

    Public fldstrReason As String = Space(0)
    Public fldstrRequestor As String = Space(0)

    ''' <summary>
    ''' RO amounts. fldSngROTotal receives the ROTotal that the SELECT computes as ROLabor + ROParts
    ''' + ROOther, not a stored value.
    ''' </summary>
    Public fldSngROLabor As Single = 0
    Public fldSngROParts As Single = 0
    Public fldSngROOther As Single = 0
    Public fldSngROTotal As Single = 0

#End Region

#Region "Table Initialization and select commands"

    Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Defines the column schema of dtMaster and adds it to dsMaster1 as ROHeaderTable. ROHeaderID
    ''' is added first, so Item(0) in GetCurrentRow and drCurrentRow(0) in LookupID and LookupCode
    ''' refer to it.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        'This routine creates a datatable called ROHeaderTable
        'within the data set in the class
        With dtMaster.Columns
            .Add("ROHeaderID", System.Type.GetType("System.Int32"))
            .Add("UserName", System.Type.GetType("System.String"))
            .Add("AlternateRONumber", System.Type.GetType("System.String"))
            .Add("DateCreated", System.Type.GetType("System.DateTime"))
            .Add("DateScheduled", System.Type.GetType("System.DateTime"))
            .Add("EstimatedCompletion", System.Type.GetType("System.DateTime"))
            .Add("DateCompleted", System.Type.GetType("System.DateTime"))
            .Add("DownTime", System.Type.GetType("System.Int32"))
            .Add("Status", System.Type.GetType("System.String"))
            .Add("UnitID", System.Type.GetType("System.Int32"))
            .Add("RENumber", System.Type.GetType("System.String"))
            .Add("DepartmentID", System.Type.GetType("System.Int32"))
            .Add("LocationID", System.Type.GetType("System.Int32"))
            .Add("EmployeeID", System.Type.GetType("System.Int32"))
            .Add("TaxID", System.Type.GetType("System.Int32"))
            .Add("HeaderMemo", System.Type.GetType("System.String"))
            .Add("HourMeter", System.Type.GetType("System.Double"))
            .Add("Odometer", System.Type.GetType("System.Double"))
            .Add("OtherMeter", System.Type.GetType("System.Double"))
            .Add("Reason", System.Type.GetType("System.String"))
            .Add("Requestor", System.Type.GetType("System.String"))
            .Add("ROLabor", System.Type.GetType("System.Double"))
            .Add("ROParts", System.Type.GetType("System.Double"))
            .Add("ROOther", System.Type.GetType("System.Double"))
            .Add("ROTotal", System.Type.GetType("System.Double"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With
        ' This name must equal the MappingName that SetDataGrid gives the table style, or the
        ' grid's column styles do not bind to this table.
        dtMaster.TableName = "ROHeaderTable"
        ' A DataTable can belong to only one DataSet, and a DataSet cannot hold two tables with
        ' the same name, so this must run only once per instance.
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Returns the shared SELECT and FROM text with no WHERE or ORDER BY; CreateSelectCommand
    ''' appends both. TOP caps the row count, so with intMaxRecords = 500 the query begins SELECT
    ''' TOP 500. Every join is INNER, so an RO header is left out when its unit, unit status,
    ''' department, location, employee, tax code, customer or price level has no matching row.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' ROTotal is computed in the query from the three amount columns. Under SQL rules, a NULL
        ' in any of the three makes the sum NULL.
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " " & _
                    "ROHeaderTable.ROHeaderID, " & _
                    "ROHeaderTable.SystemID, " & _
                    "ROHeaderTable.UserName, " & _
                    "ROHeaderTable.AlternateRONumber, " & _
                    "ROHeaderTable.DateCreated, " & _
                    "ROHeaderTable.DateScheduled, " & _
                    "ROHeaderTable.EstimatedCompletion, " & _
                    "ROHeaderTable.DateCompleted, " & _
                    "ROHeaderTable.DownTime, " & _
                    "ROHeaderTable.Status, " & _
                    "ROHeaderTable.UnitID, " & _
                    "ROHeaderTable.RENumber, " & _
                    "ROHeaderTable.DepartmentID, " & _
                    "ROHeaderTable.LocationID, " & _
                    "ROHeaderTable.EmployeeID, " & _
                    "ROHeaderTable.TaxID, " & _
                    "ROHeaderTable.HeaderMemo, " & _
                    "ROHeaderTable.HourMeter, " & _
                    "ROHeaderTable.Odometer, " & _
                    "ROHeaderTable.OtherMeter, " & _
                    "ROHeaderTable.Reason, " & _
                    "ROHeaderTable.Requestor, " & _
                    "ROHeaderTable.ROLabor, " & _
                    "ROHeaderTable.ROParts, " & _
                    "ROHeaderTable.ROOther, " & _
                    "ROHeaderTable.ROLabor + ROHeaderTable.ROParts + ROHeaderTable.ROOther AS ROTotal, " & _
                    "UnitMasterTable.UnitCode, " & _
                    "UnitMasterTable.CompanyOwned, " & _
                    "UnitMasterTable.Active, " & _
                    "UnitStatusCodeTable.UnitStatusCode, " & _
                    "UnitMasterTable.WarrantyEndDate, " & _
                    " UnitMasterTable.WarrantyEndMile, " & _
                    " UnitMasterTable.WarrantyEndHour, " & _
                    "UnitMasterTable.ExtendedWarrantyEndDate, " & _
                    " UnitMasterTable.ExtendedWarrantyEndMile, " & _
                    "UnitMasterTable.ExtendedWarrantyEndHour, " & _
                    "UnitMasterTable.LastOdometer, " & _
                    "UnitMasterTable.LastHourMeter, " & _
                    "CustomerCodeTable.CustomerCode, " & _
                    "LocationCodeTable.LocationCode, " & _
                    "DepartmentCodeTable.DepartmentCode, " & _
                    "EmployeeMasterTable.EmployeeCode, " & _
                    "TaxCodeTable.TaxCode, " & _
                    "TaxCodeTable.TaxLaborRate, " & _
                    "TaxCodeTable.TaxPartsRate, " & _
                    "PriceLevelTable.PricePartsMarkup, " & _
                    "PriceLevelTable.PriceLaborRate " & _
                    "FROM ROHeaderTable " & _
                    "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
                    "INNER JOIN DepartmentCodeTable ON ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                    "INNER JOIN LocationCodeTable ON ROHeaderTable.LocationID = LocationCodeTable.LocationID " & _
                    "INNER JOIN EmployeeMasterTable ON ROHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
                    "INNER JOIN TaxCodeTable ON ROHeaderTable.TaxID = TaxCodeTable.TaxID " & _
                    "INNER JOIN CustomerCodeTable ON UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
                    "INNER JOIN PriceLevelTable ON CustomerCodeTable.PriceID = PriceLevelTable.PriceID "
    End Function

    ''' <summary>
    ''' Builds the full grid query from strSortOrder, strTypeSearch, Filter and strCriteria. The
    ''' sort order picks both the ORDER BY column and the column the WHERE tests, the search type
    ''' picks the comparison, and the filter can add a status condition. Each ORDER BY ends with
    ''' ROHeaderID, so rows that share the same code keep a stable order.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)
        ' Doubling each single quote keeps the criteria inside the quoted literal. For example,
        ' O'NEIL is written into the SQL as 'O''NEIL'.
        Dim strSafeCriteria As String = Replace(strCriteria, "'", "''")
        ' Numeric form of the criteria. It is used only by the ROHeaderID branch, where the value
        ' is written without quotes.
        Dim strNumCriteria As String = SqlNumber(strCriteria)

        'Build the Order By Clause
        Select Case strSortOrder

            ' Every string branch follows the same pattern. EXACT uses =, and CONTAINS wraps the
            ' criteria in % for LIKE. Anything else, FIND FIRST included, uses >=, so the result
            ' starts at the first row at or after the criteria in sort order.
            Case sortAltRONumber
                strOrderBy = " Order By ROHeaderTable.AlternateRONumber, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where (ROHeaderTable.AlternateRONumber  = '" & strSafeCriteria & "') "
                    Case "CONTAINS"
                        strWhere = " Where (ROHeaderTable.AlternateRONumber Like '%" & strSafeCriteria & "%') "
                    Case Else
                        strWhere = " Where (ROHeaderTable.AlternateRONumber  >= '" & strSafeCriteria & "') "
                End Select

            ' Filters on the joined DepartmentCodeTable rather than on ROHeaderTable.DepartmentID,
            ' so the user's criteria is the department code text, not its ID.
            Case sortDepartmentCode
                strOrderBy = " Order By DepartmentCodeTable.DepartmentCode, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where (DepartmentCodeTable.DepartmentCode  = '" & strSafeCriteria & "') "
                    Case "CONTAINS"
                        strWhere = " Where (DepartmentCodeTable.DepartmentCode Like '%" & strSafeCriteria & "%') "
                    Case Else
                        strWhere = " Where (DepartmentCodeTable.DepartmentCode  >= '" & strSafeCriteria & "') "
                End Select

            ' Same pattern as above, tested against the employee code from EmployeeMasterTable.
            Case sortEmployeeCode
                strOrderBy = " Order By EmployeeMasterTable.EmployeeCode, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where (EmployeeMasterTable.EmployeeCode  = '" & strSafeCriteria & "') "
                    Case "CONTAINS"
                        strWhere = " Where (EmployeeMasterTable.EmployeeCode Like '%" & strSafeCriteria & "%') "
                    Case Else
                        strWhere = " Where (EmployeeMasterTable.EmployeeCode  >= '" & strSafeCriteria & "') "
                End Select

            ' Same pattern as above, tested against the location code from LocationCodeTable.
            Case sortLocationCode
                strOrderBy = " Order By LocationCodeTable.LocationCode, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where (LocationCodeTable.LocationCode  = '" & strSafeCriteria & "') "
                    Case "CONTAINS"
                        strWhere = " Where (LocationCodeTable.LocationCode Like '%" & strSafeCriteria & "%') "
                    Case Else
                        strWhere = " Where (LocationCodeTable.LocationCode  >= '" & strSafeCriteria & "') "
                End Select

            ' RENumber is a column of ROHeaderTable itself, so this filter does not depend on any
            ' joined table's values.
            Case sortRENumber
                strOrderBy = " Order By ROHeaderTable.RENumber, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where (ROHeaderTable.RENumber  = '" & strSafeCriteria & "') "
                    Case "CONTAINS"
                        strWhere = " Where (ROHeaderTable.RENumber Like '%" & strSafeCriteria & "%') "
                    Case Else
                        strWhere = " Where (ROHeaderTable.RENumber  >= '" & strSafeCriteria & "') "
                End Select

            ' Example: sort UNIT ID, type CONTAINS and criteria 12 give Where
            ' (UnitMasterTable.UnitCode Like '%12%') followed by Order By
            ' UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID.
            Case sortUnitCode
                strOrderBy = " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where (UnitMasterTable.UnitCode  = '" & strSafeCriteria & "') "
                    Case "CONTAINS"
                        strWhere = " Where (UnitMasterTable.UnitCode Like '%" & strSafeCriteria & "%') "
                    Case Else
                        strWhere = " Where (UnitMasterTable.UnitCode  >= '" & strSafeCriteria & "') "
                End Select

            ' Reached for RO NUMBER and any sort value not listed above. This branch has no
            ' CONTAINS case, so CONTAINS acts like FIND FIRST. For example, criteria 120 gives
            ' ROHeaderID >= the SqlNumber form of 120, so the list starts at RO 120 or the next
            ' higher one.
            Case Else
                strOrderBy = " Order By ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where (ROHeaderTable.ROHeaderID  = " & strNumCriteria & ") "
                    Case Else
                        strWhere = " Where (ROHeaderTable.ROHeaderID  >= " & strNumCriteria & ") "
                End Select

        End Select

        ' NO FILTER, or any other value, matches no Case and adds nothing. The status clause
        ' starts with AND, so it needs a WHERE already in place; every sort branch above assigns
        ' strWhere in each of its search-type cases.
        Select Case Filter
            Case "CANCELLED", "CLOSED", "OPEN", "SUSPENDED"
                strWhere = strWhere & " AND (ROHeaderTable.Status = '" & Filter & "') "
        End Select

        ' The statement is assembled in a fixed order: basic select, then WHERE, then ORDER BY,
        ' then the closing semicolon.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & strOrderBy & ";"
    End Sub

    ''' <summary>
    ''' Builds a query for the single key that follows strCriteria in the current sort order, within
    ''' the status filter. Only ALT. RO NUMBER has its own branch, and every other sort order steps
    ''' by ROHeaderID. Ascending order with TOP 1 gives the nearest larger value: criteria 120
    ''' returns the smallest ROHeaderID above 120, or no row when none is larger.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        Dim strSelect As String = Space(0)

        Select Case SortOrder
            Case sortAltRONumber
                ' Returns only the AlternateRONumber column, compared as text, so "next" follows
                ' string order and '10' comes before '9'.
                strSelect = "Select Top 1 AlternateRONumber From ROHeaderTable "
                strSelect = strSelect & "  WHERE AlternateRONumber > '" & Replace(strCriteria, "'", "''") & "' "
                ' Uses the same four status values as CreateSelectCommand; NO FILTER adds no
                ' condition.
                Select Case Filter
                    Case "OPEN"
                        strSelect = strSelect & " AND STATUS = 'OPEN' "
                    Case "CLOSED"
                        strSelect = strSelect & " AND STATUS = 'CLOSED' "
                    Case "CANCELLED"
                        strSelect = strSelect & " AND STATUS = 'CANCELLED' "
                    Case "SUSPENDED"
                        strSelect = strSelect & " AND STATUS = 'SUSPENDED' "
                End Select
                strSelect = strSelect & " Order By AlternateRONumber;"
                cmdSQLSelect.CommandText = strSelect
            Case Else
                ' Non-numeric criteria, such as an empty string, is replaced by 0, so the query
                ' returns the first ROHeaderID above 0. The replacement is written back to
                ' strCriteria and stays there after this call.
                If Not IsNumeric(strCriteria) Then strCriteria = "0"
                strSelect = "Select Top 1 ROHeaderID From ROHeaderTable "
                strSelect = strSelect & "  WHERE ROHeaderID > " & strCriteria & " "
                Select Case Filter
                    Case "OPEN"
                        strSelect = strSelect & " AND STATUS = 'OPEN' "
                    Case "CLOSED"
                        strSelect = strSelect & " AND STATUS = 'CLOSED' "
                    Case "CANCELLED"
                        strSelect = strSelect & " AND STATUS = 'CANCELLED' "
                    Case "SUSPENDED"
                        strSelect = strSelect & " AND STATUS = 'SUSPENDED' "
                End Select
                strSelect = strSelect & " Order By ROHeaderID;"
                cmdSQLSelect.CommandText = strSelect
        End Select
    End Sub

    ''' <summary>
    ''' Mirror of CreateLookForward: it uses &lt; with a descending ORDER BY, so TOP 1 returns the
    ''' nearest smaller key.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        Dim strSelect As String = Space(0)

        Select Case SortOrder
            Case sortAltRONumber
                strSelect = "Select Top 1 AlternateRONumber From ROHeaderTable "
                ' Text comparison as in CreateLookForward, so the previous value also follows
                ' string order.
                strSelect = strSelect & "  WHERE AlternateRONumber <  '" & Replace(strCriteria, "'", "''") & "' "
                Select Case Filter
                    Case "OPEN"
                        strSelect = strSelect & " AND STATUS = 'OPEN' "
                    Case "CLOSED"
                        strSelect = strSelect & " AND STATUS = 'CLOSED' "
                    Case "CANCELLED"
                        strSelect = strSelect & " AND STATUS = 'CANCELLED' "
                    Case "SUSPENDED"
                        strSelect = strSelect & " AND STATUS = 'SUSPENDED' "
                End Select
                strSelect = strSelect & " Order By AlternateRONumber DESC;"
                cmdSQLSelect.CommandText = strSelect
            Case Else
                ' A criteria of 0 or a non-numeric value becomes 999999999, so the descending TOP
                ' 1 returns the highest ROHeaderID below that number. For example, an empty
                ' criteria yields WHERE ROHeaderID < 999999999 ... Order By ROHeaderID DESC. As in
                ' the forward case, strCriteria keeps the replaced value.
                If strCriteria = "0" Then
                    strCriteria = "999999999"
                ElseIf Not IsNumeric(strCriteria) Then
                    strCriteria = "999999999"
                End If
                strSelect = "Select Top 1 ROHeaderID From ROHeaderTable "
                strSelect = strSelect & "  WHERE ROHeaderID <  " & strCriteria & " "
                Select Case Filter
                    Case "OPEN"
                        strSelect = strSelect & " AND STATUS = 'OPEN' "
                    Case "CLOSED"
                        strSelect = strSelect & " AND STATUS = 'CLOSED' "
                    Case "CANCELLED"
                        strSelect = strSelect & " AND STATUS = 'CANCELLED' "
                    Case "SUSPENDED"
                        strSelect = strSelect & " AND STATUS = 'SUSPENDED' "
                End Select
                strSelect = strSelect & " Order By ROHeaderID DESC;"
                cmdSQLSelect.CommandText = strSelect
        End Select
    End Sub

    ''' <summary>
    ''' Positions on the first key at or after strCriteria (&gt;=) instead of strictly after it, so
    ''' an exact match is returned itself.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        Dim strSelect As String = Space(0)

        Select Case SortOrder
            Case sortAltRONumber
                ' DISTINCT together with TOP 1 still yields at most one row, so repeated
                ' AlternateRONumber values do not change the result.
                strSelect = "Select DISTINCT Top 1 AlternateRONumber From ROHeaderTable "
                strSelect = strSelect & "  WHERE AlternateRONumber >=  '" & Replace(strCriteria, "'", "''") & "' "
                Select Case Filter
                    Case "OPEN"
                        strSelect = strSelect & " AND STATUS = 'OPEN' "
                    Case "CLOSED"
                        strSelect = strSelect & " AND STATUS = 'CLOSED' "
                    Case "CANCELLED"
                        strSelect = strSelect & " AND STATUS = 'CANCELLED' "
                    Case "SUSPENDED"
                        strSelect = strSelect & " AND STATUS = 'SUSPENDED' "
                End Select
                strSelect = strSelect & " Order By AlternateRONumber;"
                cmdSQLSelect.CommandText = strSelect
            Case Else
                ' Non-numeric criteria becomes 0, so the lookup lands on the lowest ROHeaderID
                ' that passes the filter.
                If Not IsNumeric(strCriteria) Then strCriteria = "0"
                strSelect = "Select Top 1 ROHeaderID From ROHeaderTable "
                strSelect = strSelect & "  WHERE ROHeaderID >=  " & strCriteria & " "
                Select Case Filter
                    Case "OPEN"
                        strSelect = strSelect & " AND STATUS = 'OPEN' "
                    Case "CLOSED"
                        strSelect = strSelect & " AND STATUS = 'CLOSED' "
                    Case "CANCELLED"
                        strSelect = strSelect & " AND STATUS = 'CANCELLED' "
                    Case "SUSPENDED"
                        strSelect = strSelect & " AND STATUS = 'SUSPENDED' "
                End Select
                strSelect = strSelect & " Order By ROHeaderID;"
                cmdSQLSelect.CommandText = strSelect
        End Select
    End Sub

    ''' <summary>
    ''' Exact-match check: a row comes back only when the key equals strCriteria and the row passes
    ''' the status filter. An empty result therefore means no such record under the current filter.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        Dim strSelect As String = Space(0)

        Select Case SortOrder
            Case sortAltRONumber
                strSelect = "Select Top 1 AlternateRONumber From ROHeaderTable "
                strSelect = strSelect & "  WHERE AlternateRONumber =  '" & Replace(strCriteria, "'", "''") & "' "
                Select Case Filter
                    Case "OPEN"
                        strSelect = strSelect & " AND STATUS = 'OPEN' "
                    Case "CLOSED"
                        strSelect = strSelect & " AND STATUS = 'CLOSED' "
                    Case "CANCELLED"
                        strSelect = strSelect & " AND STATUS = 'CANCELLED' "
                    Case "SUSPENDED"
                        strSelect = strSelect & " AND STATUS = 'SUSPENDED' "
                End Select
                strSelect = strSelect & " Order By AlternateRONumber;"
                cmdSQLSelect.CommandText = strSelect
            Case Else
                strSelect = "Select Top 1 ROHeaderID From ROHeaderTable "
                ' The check runs after the SELECT prefix is built but before the WHERE, so the 0
                ' fallback lands in the comparison, and a non-numeric criteria searches for
                ' ROHeaderID = 0.
                If Not IsNumeric(strCriteria) Then strCriteria = "0"
                strSelect = strSelect & "  WHERE ROHeaderID =  " & strCriteria & " "
                Select Case Filter
                    Case "OPEN"
                        strSelect = strSelect & " AND STATUS = 'OPEN' "
                    Case "CLOSED"
                        strSelect = strSelect & " AND STATUS = 'CLOSED' "
                    Case "CANCELLED"
                        strSelect = strSelect & " AND STATUS = 'CANCELLED' "
                    Case "SUSPENDED"
                        strSelect = strSelect & " AND STATUS = 'SUSPENDED' "
                End Select
                strSelect = strSelect & " Order By ROHeaderID;"
                cmdSQLSelect.CommandText = strSelect
        End Select
    End Sub

    ''' <summary>
    ''' Copies drCurrentRow into the fld fields. It resets them to new-record defaults instead when
    ''' there is no row, when the row is detached, or when its first column (ROHeaderID) is DBNull.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnFlag As Boolean = False

        ' The checks run in this order so that drCurrentRow is tested for Nothing before its
        ' RowState or items are read.
        If IsNothing(drCurrentRow) Then
            blnFlag = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnFlag = True
        ElseIf IsDBNull(drCurrentRow.Item(0)) Then
            blnFlag = True
        End If

        If Not blnFlag Then
            'Fill the data fields
            fldIntROHeaderID = drCurrentRow.Item("ROHeaderID")

            'Note :if a lookup is being performed to populate a grid then it is not necessary to get the other fields 
            '       besides the key
            '       If everything is loaded the process is MUCH slower
            If Not PerformingLookup Then

                ' Reached only when not PerformingLookup; during a lookup every field except
                ' fldIntROHeaderID keeps its earlier value. Items are read by name, so the row
                ' must come from the joined SELECT, because UnitCode, TaxCode and CustomerCode are
                ' not in the schema CreateTable defines.
                fldStrUserName = drCurrentRow.Item("UserName")
                fldStrAltRONumber = drCurrentRow.Item("AlternateRONumber")
                ' Only the four date columns are checked for DBNull here, and a null date becomes
                ' the default Date value.
                If Not IsDBNull(drCurrentRow.Item("DateCreated")) Then
                    fldD_DateCreated = drCurrentRow.Item("DateCreated")
                Else
                    fldD_DateCreated = CDate(Nothing)
                End If
                If Not IsDBNull(drCurrentRow.Item("DateScheduled")) Then
                    fldD_DateScheduled = drCurrentRow.Item("DateScheduled")
                Else
                    fldD_DateScheduled = CDate(Nothing)
                End If
                If Not IsDBNull(drCurrentRow.Item("EstimatedCompletion")) Then
                    fldD_EstimatedComplete = drCurrentRow.Item("EstimatedCompletion")
                Else
                    fldD_EstimatedComplete = CDate(Nothing)
                End If
                If Not IsDBNull(drCurrentRow.Item("DateCompleted")) Then
                    fldD_DateCompleted = drCurrentRow.Item("DateCompleted")
                Else
                    fldD_DateCompleted = CDate(Nothing)
                End If
                fldIntDownTime = drCurrentRow.Item("DownTime")
                fldStrStatus = drCurrentRow.Item("Status")
                ' OPEN and SUSPENDED leave Posted False. CLOSED, CANCELLED or any other status
                ' sets it True.
                Select Case fldStrStatus
                    Case "OPEN", "SUSPENDED"
                        Posted = False
                    Case Else
                        Posted = True
                End Select
                fldIntUnitID = drCurrentRow.Item("UnitID")
                fldStrUnitCode = drCurrentRow.Item("UnitCode")
                fldStrRENumber = drCurrentRow.Item("RENumber")
                fldIntDepartmentID = drCurrentRow.Item("DepartmentID")
                fldStrDepartmentCode = drCurrentRow.Item("DepartmentCode")
                fldIntLocationID = drCurrentRow.Item("LocationID")
                fldStrLocationCode = drCurrentRow.Item("LocationCode")
                fldIntEmployeeID = drCurrentRow.Item("EmployeeID")
                fldStrEmployeeCode = drCurrentRow.Item("EmployeeCode")
                fldIntTaxID = drCurrentRow.Item("TaxID")
                fldStrTaxCode = drCurrentRow.Item("TaxCode")
                fldStrCustomerCode = drCurrentRow.Item("CustomerCode")
                fldStrHeaderMemo = drCurrentRow.Item("HeaderMemo")

                fldSngHourMeter = drCurrentRow.Item("HourMeter")
                fldSngOdometer = drCurrentRow.Item("Odometer")
                fldSngOtherMeter = drCurrentRow.Item("OtherMeter")
                fldstrReason = drCurrentRow.Item("Reason")
                fldstrRequestor = drCurrentRow.Item("Requestor")

                fldSngROLabor = drCurrentRow.Item("ROLabor")
                fldSngROParts = drCurrentRow.Item("ROParts")
                fldSngROOther = drCurrentRow.Item("ROOther")
                ' ROTotal is the alias that GetBasicSelectCommand computes from the three amount
                ' columns.
                fldSngROTotal = drCurrentRow.Item("ROTotal")

            End If
        Else
            ' No usable row, so every field gets a new-RO default: Status OPEN, Posted False and
            ' DateScheduled Today. The other dates go back to the default Date value, and IDs and
            ' amounts go to 0.
            Posted = False

            'Fill the data fields
            fldIntROHeaderID = 0
            fldStrUserName = Space(0)
            fldStrAltRONumber = Space(0)
            fldD_DateCreated = Nothing
            fldD_DateScheduled = Today
            fldD_EstimatedComplete = Nothing
            fldD_DateCompleted = Nothing
            fldIntDownTime = 0
            fldStrStatus = "OPEN"
            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldStrRENumber = Space(0)
            fldIntDepartmentID = 0
            fldStrDepartmentCode = Space(0)
            fldIntLocationID = 0
            fldStrLocationCode = Space(0)
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldIntTaxID = 0
            fldStrTaxCode = Space(0)
            fldStrCustomerCode = Space(0)
            fldStrHeaderMemo = Space(0)

            fldSngHourMeter = 0
            fldSngOdometer = 0
            fldSngOtherMeter = 0
            fldstrReason = Space(0)
            fldstrRequestor = Space(0)

            fldSngROLabor = 0
            fldSngROParts = 0
            fldSngROOther = 0
            fldSngROTotal = 0
        End If
    End Sub


#End Region

#Region "Properties required for classes"
    ''' <summary>
    ''' Always ROHeaderID, whatever the sort order; SetDataGrid copies it into strFieldName.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ROHeaderID"
        End Get
    End Property
    ''' <summary>
    ''' Tells the base class how to treat the criteria: numeric only for RO NUMBER, and string for
    ''' every other sort order.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortRONumber
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Fills colFilters, colSortOrders and colSearches with the exact strings the Select Case
    ''' blocks test. It then sets the defaults NO FILTER, RO NUMBER and FIND FIRST and calls
    ''' InitializeDataTable.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "ROHeaderTable"

        'Create collection objects for generating field names and 
        'item names for search options
        Dim colTemp As ArrayList

        'Generate filters that will be used
        colTemp = colFilters
        ' colTemp is only a second reference to the base collection, so setting it to Nothing
        ' afterwards leaves the collection and its entries in place.
        colTemp.Add("OPEN")
        colTemp.Add("CLOSED")
        colTemp.Add("CANCELLED")
        colTemp.Add("SUSPENDED")
        ' NO FILTER matches no Case in the query builders, so choosing it adds no status
        ' condition.
        colTemp.Add("NO FILTER")
        colTemp = Nothing

        'Initialize Filters
        Filter = "NO FILTER"

        'Generate the sort orders that will be used
        colTemp = colSortOrders
        ' The list keeps insertion order, with RO NUMBER first to match the default set below.
        colTemp.Add(sortRONumber)
        colTemp.Add(sortAltRONumber)
        colTemp.Add(sortRENumber)
        colTemp.Add(sortUnitCode)
        colTemp.Add(sortDepartmentCode)
        colTemp.Add(sortEmployeeCode)
        colTemp.Add(sortLocationCode)
        colTemp = Nothing

        'Initialize SortOrder
        SortOrder = sortRONumber

        'Generate the Search Types the will be used
        colTemp = colSearches
        ' FIND FIRST matches no Case in CreateSelectCommand and falls to the >= comparison.
        colTemp.Add("FIND FIRST")
        colTemp.Add("CONTAINS")
        colTemp.Add("EXACT")
        colTemp = Nothing

        'Initialize Search Type
        TypeSearch = "FIND FIRST"

        'Create the data table
        InitializeDataTable()
    End Sub
#End Region

#Region "Losing Methods"
    ''' <summary>
    ''' Adds read-only column styles to the grid's first existing table style and maps that style to
    ''' ROHeaderTable. The grid must already hold at least one table style, since TableStyles(0) is
    ''' read, and that style replaces the one created on the declaration line.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim DGTableStyle As New DataGridTableStyle
        Dim strFieldName As String

        strFieldName = Me.FieldName
        DGTableStyle = dg.TableStyles(0)

        'Create a text column
        Dim txtColumn As New DataGridTextBoxColumn
        With txtColumn
            ' The d0 format shows the key as a plain integer with no leading zeros.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ROHeaderID"
            .HeaderText = "RO #"
            .ReadOnly = True
            .Width = 80
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            ' The g format shows the creation date with a short time. A blank NullText makes a
            ' DBNull date display as empty rather than as the word null.
            .Format = "g"
            .FormatInfo = Nothing
            .NullText = Space(0)
            .Alignment = HorizontalAlignment.Center
            .MappingName = "DateCreated"
            .HeaderText = "Created"
            .ReadOnly = True
            .Width = 105
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            ' The d format shows only the short date, as for the other two planning and completion
            ' dates below.
            .Format = "d"
            .FormatInfo = Nothing
            .NullText = Space(0)
            .Alignment = HorizontalAlignment.Center
            .MappingName = "DateScheduled"
            .HeaderText = "Scheduled"
            .ReadOnly = True
            .Width = 85
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = "d"
            .FormatInfo = Nothing
            .NullText = Space(0)
            .Alignment = HorizontalAlignment.Center
            .MappingName = "EstimatedCompletion"
            .HeaderText = "Est. Complete"
            .ReadOnly = True
            .Width = 85
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = "d"
            .FormatInfo = Nothing
            .NullText = Space(0)
            .Alignment = HorizontalAlignment.Center
            .MappingName = "DateCompleted"
            .HeaderText = "Completed"
            .ReadOnly = True
            .Width = 85
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            ' UnitCode, DepartmentCode, LocationCode and EmployeeCode come from the joined tables.
            ' These columns fill only when the bound table holds the joined query's results.
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .ReadOnly = True
            .Width = 100
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "Status"
            .HeaderText = "RO Status"
            .ReadOnly = True
            .Width = 120
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .ReadOnly = True
            .Width = 120
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "AlternateRONumber"
            .HeaderText = "Alt. RO #"
            .ReadOnly = True
            .Width = 100
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "RENumber"
            .HeaderText = "RE Number"
            .ReadOnly = True
            .Width = 100
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "DepartmentCode"
            .HeaderText = "Department"
            .ReadOnly = True
            .Width = 150
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .ReadOnly = True
            .Width = 150
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee"
            .ReadOnly = True
            .Width = 150
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            ' N2 shows two decimals with group separators.
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROLabor"
            .HeaderText = "Labor"
            .ReadOnly = True
            .Width = 100
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROParts"
            .HeaderText = "Parts"
            .ReadOnly = True
            .Width = 100
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROOther"
            .HeaderText = "Other"
            .ReadOnly = True
            .Width = 100
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        'Create a text column
        txtColumn = New DataGridTextBoxColumn
        With txtColumn
            ' c2 formats the total as currency with two decimals, using the current culture
            ' because FormatInfo is Nothing.
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROTotal"
            .HeaderText = "Total"
            .ReadOnly = True
            .Width = 100
        End With
        DGTableStyle.GridColumnStyles.Add(txtColumn)

        ' Must equal dtMaster.TableName from CreateTable for these styles to apply to the bound
        ' table.
        DGTableStyle.MappingName = "ROHeaderTable"
        ' The Contains test keeps the style from being added to the collection a second time. It
        ' normally came from TableStyles(0) and is already present.
        If Not dg.TableStyles.Contains(DGTableStyle) Then dg.TableStyles.Add(DGTableStyle)
    End Sub

    ''' <summary>
    ''' Returns the key of drCurrentRow only under the RO NUMBER sort. In every other case Return
    ''' Nothing in an Integer property yields 0, so callers see 0 for "no ID".
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                Select Case SortOrder
                    Case sortRONumber
                        If Not IsDBNull(drCurrentRow(0)) Then
                            Return drCurrentRow("ROHeaderID")
                        Else
                            Return Nothing
                        End If
                    Case Else
                        Return Nothing
                End Select
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Under RO NUMBER, returns the key as text, since the Integer ID converts to String. Under
    ''' ALT. RO NUMBER it returns AlternateRONumber. For any other sort order, or when no row
    ''' exists, it returns an empty string.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            Select Case SortOrder
                Case sortRONumber
                    If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow(0)) Then
                        Return drCurrentRow("ROHeaderID")
                    Else
                        Return Space(0)
                    End If
                Case sortAltRONumber
                    If Not IsNothing(drCurrentRow) Then
                        Return drCurrentRow("AlternateRONumber")
                    Else
                        Return Space(0)
                    End If
                Case Else
                    Return Space(0)
            End Select
        End Get
    End Property

#End Region

End Class
