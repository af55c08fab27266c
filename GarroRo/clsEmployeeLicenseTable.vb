' Maps rows of an employee-license table onto public field variables and builds the SQL text that
' the inherited adapter uses to select, insert, update and delete them. The select joins each
' license to its employee, license type, tax code, location and department, so the grid can show
' codes instead of IDs. The sort order, search type and filter chosen in InitializeClass decide
' the WHERE and ORDER BY clauses. GetCurrentRow copies the current DataRow into the fld variables
' and SaveCurrentRow writes them back, so edits pass through those variables. Insert and update
' each append the basic select, so the saved row comes back with its joined code columns.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsEmployeeLicenseTable
    Inherits clsTableStandard
    ''' <summary>
    ''' The sort texts serve as the items in colSortOrders and as the cases in CreateSelectCommand
    ''' and TypeCriteria, so all of them must match exactly. sortEmployeeCode has no case of its own
    ''' and is handled by the Case Else branch.
    ''' </summary>
    Protected Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Protected Const sortTaxCode As String = "TAX CODE"
    Protected Const sortTypeLicenseCode As String = "TYPE LICENSE CODE"
    Protected Const sortExpiration As String = "EXPIRATION DATE"
    ''' <summary>
    ''' Only filterActiveEmployees changes the query. filterNoFilter adds no condition, so inactive
    ''' employees' licenses are included as well.
    ''' </summary>
    Protected Const filterActiveEmployees As String = "ACTIVE EMPLOYEES"
    Protected Const filterNoFilter As String = "NO FILTER"

    ' Table Column Variables
    Public fldIntEmployeeLicenseID As Integer
    Public fldIntEmployeeID As Integer
    ''' <summary>
    ''' Filled from the joined EmployeeMasterTable in GetCurrentRow. SaveCurrentRow never writes it
    ''' back, so changing it does not relink the license; fldIntEmployeeID does that.
    ''' </summary>
    Public fldStrEmployeeCode As String '30 - Added to speed up the linking.
    Public fldStrLicenseNumber As String '20
    Public fldIntLicenseTypeID As Integer
    Public fldStrLicenseTypeCode As String  ' used for display in datagrid only, actual code does not come from the Employee License Table itself
    Public fldIntTaxID As Integer
    Public fldStrTaxCode As String  ' used for display in datagrid only, actual code does not come from the Employee License Table itself
    ''' <summary>
    ''' Both dates use CDate(Nothing), the default Date value, to mean "no date". SaveCurrentRow
    ''' turns that value into DBNull, and GetCurrentRow turns DBNull back into it.
    ''' </summary>
    Public fldDateIssued As Date
    Public fldDateExpires As Date
    Public fldStrComments As String '60

    ''' <summary>
    ''' The constructor sets the ID fields to 0. GetCurrentRow's no-row branch uses 1 for the
    ''' employee, license type and tax IDs instead.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        fldIntEmployeeLicenseID = 0
        fldIntEmployeeID = 0
        fldStrEmployeeCode = Space(0)
        fldStrLicenseNumber = Space(0)
        fldIntLicenseTypeID = 0
        fldStrLicenseTypeCode = Space(0)
        fldIntTaxID = 0
        fldStrTaxCode = Space(0)
        fldDateIssued = CDate(Nothing)
        fldDateExpires = CDate(Nothing)
        fldStrComments = Space(0)
    End Sub

    ''' <summary>
    ''' Declares only the stored columns. The joined columns, such as EmployeeCode and TaxCode, are
    ''' not declared here, yet GetCurrentRow and SetDataGrid read them from the row.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("EmployeeLicenseID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("LicenseNumber", Type.GetType("System.String"))
            .Add("LicenseTypeID", Type.GetType("System.Int32"))
            .Add("TaxID", Type.GetType("System.Int32"))
            .Add("Issued", Type.GetType("System.DateTime"))
            .Add("Expires", Type.GetType("System.DateTime"))
            .Add("Comments", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        ' This name must equal the table style MappingName set in SetDataGrid, or the grid will
        ' not apply the column styles.
        dtMaster.TableName = "EmployeeLicenseTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Every query built from this text is capped by TOP intMaxRecords; for example, 100 gives
    ''' "SELECT TOP 100 ...". Because all the joins are INNER, a license whose employee, license
    ''' type, tax code, or whose employee's location or department has no matching row is not
    ''' returned. The trailing space lets callers append a WHERE directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT " _
        & "TOP " & intMaxRecords.ToString _
        & " EmployeeLicenseTable.EmployeeLicenseID" _
        & ", EmployeeLicenseTable.SystemID" _
        & ", EmployeeLicenseTable.EmployeeID" _
        & ", EmployeeLicenseTable.LicenseNumber" _
        & ", EmployeeLicenseTable.TaxID" _
        & ", EmployeeLicenseTable.LicenseTypeID" _
        & ", EmployeeLicenseTable.Comments" _
        & ", EmployeeLicenseTable.Issued" _
        & ", EmployeeLicenseTable.Expires" _
        & ", EmployeeMasterTable.EmployeeCode" _
        & ", EmployeeMasterTable.ActiveEmployee" _
        & ", EmployeeMasterTable.Mechanic" _
        & ", LicenseTypeCodeTable.LicenseTypeCode" _
        & ", TaxCodeTable.TaxCode" _
        & ", LocationCodeTable.LocationCode" _
        & ", DepartmentCodeTable.DepartmentCode" _
        & " FROM EmployeeLicenseTable" _
        & " INNER JOIN EmployeeMasterTable ON EmployeeLicenseTable.EmployeeID = EmployeeMasterTable.EmployeeID" _
        & " INNER JOIN LicenseTypeCodeTable ON EmployeeLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID" _
        & " INNER JOIN TaxCodeTable On EmployeeLicenseTable.TaxID = TaxCodeTable.TaxID" _
        & " INNER JOIN LocationCodeTable ON EmployeeMasterTable.LocationID = LocationCodeTable.LocationID" _
        & " INNER JOIN DepartmentCodeTable ON  EmployeeMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID "
    End Function

    ''' <summary>
    ''' Each parameter reads DataRowVersion.Original, so the delete finds the row by the values it
    ''' had when loaded, not by any edits since.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_EmployeeLicenseID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "EmployeeLicenseID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comments", SqlDbType.VarChar, 60, ParameterDirection.Input, False, 0, 0, "Comments", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Expires", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "Expires", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Issued", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "Issued", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LicenseTypeID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "LicenseTypeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LicenseNumber", SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, "LicenseNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TaxID", DataRowVersion.Original, Nothing))
        End With

        ' The date tests pair "=" with "both NULL" because "=" never matches NULL in SQL. Without
        ' that pairing, a license with no issue or expiry date could never be deleted.
        cmdSQLDelete.CommandText = "DELETE FROM EmployeeLicenseTable WHERE (EmployeeLicenseID = @Original_EmployeeLicenseID) AND (SystemID = @Original_SystemID) AND (Comments = @Original_Comments) AND (EmployeeID = @Original_EmployeeID) AND (Expires = @Original_Expires OR @Original_Expires IS NULL AND Expires IS NULL) AND (Issued = @Original_Issued OR @Original_Issued IS NULL AND Issued IS NULL) AND (LicenseTypeID = @Original_LicenseTypeID) AND (LicenseNumber = @Original_LicenseNumber) AND (TaxID = @Original_TaxID)"
    End Sub

    ''' <summary>
    ''' The parameters read the current row values by source column. EmployeeLicenseID is left out
    ''' because the database assigns it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@LicenseNumber", SqlDbType.VarChar, 30, "LicenseNumber"))
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlParameter("@LicenseTypeID", SqlDbType.Int, 4, "LicenseTypeID"))
            .Add(New SqlParameter("@Comments", SqlDbType.VarChar, 60, "Comments"))
            .Add(New SqlParameter("@Issued", SqlDbType.DateTime, 8, "Issued"))
            .Add(New SqlParameter("@Expires", SqlDbType.DateTime, 8, "Expires"))
        End With

        ' After the insert, the same batch reruns the basic select for the new identity value.
        ' This returns the new EmployeeLicenseID along with the joined codes, so the inserted row
        ' can be refreshed from it.
        cmdSQLInsert.CommandText = "INSERT INTO EmployeeLicenseTable(EmployeeLicenseTable.SystemID, EmployeeLicenseTable.EmployeeID, EmployeeLicenseTable.LicenseNumber, EmployeeLicenseTable.TaxID, EmployeeLicenseTable.LicenseTypeID, EmployeeLicenseTable.Comments, EmployeeLicenseTable.Issued, EmployeeLicenseTable.Expires) VALUES (@SystemID, @EmployeeID, @LicenseNumber, @TaxID, @LicenseTypeID, @Comments, @Issued, @Expires); " & GetBasicSelectCommand() & " WHERE (EmployeeLicenseID = @@IDENTITY)"

    End Sub

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)
        ' Doubling single quotes keeps a quote in the user's criteria from closing the SQL literal
        ' early; for example, O'Neil becomes O''Neil.
        Dim strCriteria As String = Replace(Criteria, "'", "''")

        Select Case strSortOrder

            ' The expiration sort always uses ">=", whatever the search type. The criteria is
            ' placed in a string literal, so it must be text that SQL Server can read as a date.
            ' TypeCriteria reports DateCriteria for this sort.
            Case sortExpiration
                strOrderBy = "EmployeeLicenseTable.Expires" _
                          & ", EmployeeMasterTable.EmployeeCode" _
                          & ", TaxCodeTable.TaxCode"
                strWhere = "Where EmployeeLicenseTable.Expires " & _
                           " >= '" & strCriteria & "' "

            Case sortTaxCode
                strOrderBy = "TaxCodeTable.TaxCode" _
                          & ", EmployeeMasterTable.EmployeeCode"
                ' FIND FIRST returns rows from the first code at or after the criteria onward. For
                ' example, criteria "B" with codes A1, B2 and C3 returns B2 and C3. Any other
                ' search type gives a LIKE '%criteria%' match anywhere in the code.
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where TaxCodeTable.TaxCode " & _
                               " >= '" & strCriteria & "' "
                Else
                    strWhere = "Where TaxCodeTable.TaxCode Like '%" & strCriteria & "%' "
                End If

            Case sortTypeLicenseCode
                strOrderBy = "LicenseTypeCodeTable.LicenseTypeCode" _
                          & ", EmployeeMasterTable.EmployeeCode"
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where LicenseTypeCodeTable.LicenseTypeCode " & _
                               " >= '" & strCriteria & "' "
                Else
                    strWhere = "Where LicenseTypeCodeTable.LicenseTypeCode Like '%" & strCriteria & "%' "
                End If

            ' Reached for sortEmployeeCode and for any sort text not listed above.
            Case Else
                strOrderBy = "EmployeeMasterTable.EmployeeCode" _
                          & ", TaxCodeTable.TaxCode"
                If strTypeSearch = "FIND FIRST" Then
                    strWhere = "Where EmployeeMasterTable.EmployeeCode " & _
                               " >= '" & strCriteria & "' "
                Else
                    strWhere = "Where EmployeeMasterTable.EmployeeCode Like '%" & strCriteria & "%' "
                End If

        End Select

        ' Appending with AND works because every branch above has already started a Where clause.
        If strFilter = filterActiveEmployees Then
            strWhere &= " AND ( EmployeeMasterTable.ActiveEmployee = 1) "
        End If

        ' Restrict access to this company only.
        strWhere &= " AND (EmployeeLicenseTable.SystemID = " & SystemID & ") "

        ' As an example, employee-code sort, FIND FIRST, criteria SM, the active filter and
        ' SystemID 3 yield the basic select followed by "Where EmployeeMasterTable.EmployeeCode >=
        ' 'SM' AND (ActiveEmployee = 1) AND (SystemID = 3) Order By EmployeeCode, TaxCode;".
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"
    End Sub

    ''' <summary>
    ''' Unlike the insert and delete builders, this method clears its parameters first. It also sets
    ''' the command's type, text, timeout, connection and transaction, and assigns it to daMaster
    ''' itself.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        Dim strSQL As String
        Dim cmdTemp As SqlCommand

        ' Every stored column is compared with its originally loaded value. If another user
        ' changed the row after it was read, nothing matches and the update affects no row.
        Dim strWhere As String = "WHERE (EmployeeLicenseID = @Original_EmployeeLicenseID)" _
                               & " AND (Comments = @Original_Comments)" _
                               & " AND (EmployeeID = @Original_EmployeeID)" _
                               & " AND (SystemID = @Original_SystemID)" _
                               & " AND (Expires = @Original_Expires OR @Original_Expires IS NULL AND Expires IS NULL)" _
                               & " AND (Issued = @Original_Issued OR @Original_Issued IS NULL AND Issued IS NULL)" _
                               & " AND (LicenseTypeID = @Original_LicenseTypeID)" _
                               & " AND (LicenseNumber = @Original_LicenseNumber)" _
                               & " AND (TaxID = @Original_TaxID)"

        ' SET covers every stored column except the key. The appended select rereads the row by
        ' @EmployeeLicenseID so the joined codes come back after the save.
        strSQL = "UPDATE EmployeeLicenseTable" _
               & " SET SystemID = @SystemID," _
               & " EmployeeID = @EmployeeID," _
               & " LicenseNumber = @LicenseNumber," _
               & " TaxID = @TaxID," _
               & " LicenseTypeID = @LicenseTypeID," _
               & " Comments = @Comments," _
               & " Issued = @Issued," _
               & " Expires = @Expires" _
               & " " & strWhere _
               & "; " _
               & GetBasicSelectCommand() _
               & " WHERE (EmployeeLicenseID = @EmployeeLicenseID)"

        With cmdSQLUpdate.Parameters
            ' Clearing means a repeated call rebuilds the list instead of adding a second copy of
            ' each parameter.
            .Clear()
            .Add(New SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@LicenseNumber", SqlDbType.VarChar, 30, "LicenseNumber"))
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New SqlParameter("@LicenseTypeID", SqlDbType.Int, 4, "LicenseTypeID"))
            .Add(New SqlParameter("@Comments", SqlDbType.VarChar, 60, "Comments"))
            .Add(New SqlParameter("@Issued", SqlDbType.DateTime, 8, "Issued"))
            .Add(New SqlParameter("@Expires", SqlDbType.DateTime, 8, "Expires"))
            ' The @Original_ parameters read the original row version for the WHERE test. The
            ' final @EmployeeLicenseID reads the current version for the reselect.
            .Add(New SqlParameter("@Original_EmployeeLicenseID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "EmployeeLicenseID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Comments", SqlDbType.VarChar, 60, ParameterDirection.Input, False, 0, 0, "Comments", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Expires", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "Expires", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Issued", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "Issued", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LicenseTypeID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "LicenseTypeID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_LicenseNumber", SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, "LicenseNumber", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@EmployeeLicenseID", SqlDbType.Int, 4, "EmployeeLicenseID"))
        End With

        ' cmdTemp refers to the same command object as cmdSQLUpdate, so these settings apply to
        ' the command handed to daMaster.
        cmdTemp = cmdSQLUpdate
        With cmdTemp
            .CommandType = CommandType.Text
            .CommandText = strSQL
            .CommandTimeout = constIntTimeOut
            .Connection = SQLConnection
            ' The update joins whatever transaction the inherited Transaction member holds when
            ' this method runs.
            .Transaction = Transaction
        End With

        daMaster.UpdateCommand = cmdSQLUpdate
    End Sub

    Protected Overrides Sub CreateLookForward()
        'Nothing needed
    End Sub

    Protected Overrides Sub CreateLookBackward()
        'Nothing needed
    End Sub

    Protected Overrides Sub CreateLookCode()
        'Nothing needed
    End Sub

    Protected Overrides Sub CreateLookID()
        'Nothing needed
    End Sub

    Protected Overrides Sub GetCurrentRow()
        ' Makes the current row of the table available to the programmer. ANY CHANGE
        ' in variable names, field names, or table structure must be reflected here!!

        Dim blnNoRow As Boolean = False

        ' A row counts as empty if it is missing, detached, or has DBNull in column 1, which is
        ' EmployeeID in CreateTable's column order. An empty row falls to the defaults below.
        If IsNothing(drCurrentRow) Then
            ' Nothing, so no current row.
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            ' Detached from the table, so nothing to get data from.
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            ' No current row exists, so lookup code is invalid.
            ' Return all the default values.
            blnNoRow = True
        Else
            ' No problems, so get the data from the row.
        End If

        If blnNoRow = False Then
            ' Get data from the recordset row.

            fldIntEmployeeLicenseID = drCurrentRow("EmployeeLicenseID")
            ' Only Issued and Expires are checked for DBNull. The other columns are converted
            ' directly, so each must hold a value.
            fldIntEmployeeID = drCurrentRow("EmployeeID")
            fldStrEmployeeCode = drCurrentRow("EmployeeCode")
            fldStrLicenseNumber = drCurrentRow("LicenseNumber")
            fldIntLicenseTypeID = drCurrentRow("LicenseTypeID")
            fldStrLicenseTypeCode = drCurrentRow("LicenseTypeCode")
            fldIntTaxID = drCurrentRow("TaxID")
            fldStrTaxCode = drCurrentRow("TaxCode")
            If Not IsDBNull(drCurrentRow("Issued")) Then
                fldDateIssued = drCurrentRow("Issued")
            Else
                fldDateIssued = CDate(Nothing)
            End If
            If Not IsDBNull(drCurrentRow("Expires")) Then
                fldDateExpires = drCurrentRow("Expires")
            Else
                fldDateExpires = CDate(Nothing)
            End If
            fldStrComments = drCurrentRow("Comments")

        Else
            ' No recordset row exists, so return defaults values.

            fldIntEmployeeLicenseID = 0
            ' A blank record starts pointing at ID 1 for the employee, license type and tax code,
            ' not 0 as the constructor sets.
            fldIntEmployeeID = 1
            fldStrEmployeeCode = Space(0)
            fldStrLicenseNumber = Space(0)
            fldIntLicenseTypeID = 1
            fldStrLicenseTypeCode = Space(0)
            fldIntTaxID = 1
            fldStrTaxCode = Space(0)
            fldDateIssued = CDate(Nothing)
            fldDateExpires = CDate(Nothing)
            fldStrComments = Space(0)

        End If
    End Sub

    Protected Overrides Sub SaveCurrentRow()
        'Does the saving from the variables into the row.
        ' ANY CHANGE IN VARIABLE NAMES, FIELD NAMES, OR TABLE STRUCTURE MUST BE
        ' CHANGED HERE.

        ' Assign values to the drCurrentRow.
        'NOTE: fldIntEmployeeLicenseID is set in Class Table Routine.
        drCurrentRow("SystemID") = SystemID
        ' SystemID comes from the class, not from a field, so every saved row is stamped with the
        ' current company. The two display-only code fields are not written.
        drCurrentRow("EmployeeID") = fldIntEmployeeID
        drCurrentRow("LicenseNumber") = fldStrLicenseNumber
        drCurrentRow("LicenseTypeID") = fldIntLicenseTypeID
        drCurrentRow("TaxID") = fldIntTaxID

        ' Any date other than the default Date value is stored as-is; the default becomes DBNull.
        ' This mirrors the read in GetCurrentRow.
        If fldDateIssued <> CDate(Nothing) Then
            drCurrentRow("Issued") = fldDateIssued
        Else
            drCurrentRow("Issued") = DBNull.Value
        End If

        If fldDateExpires <> CDate(Nothing) Then
            drCurrentRow("Expires") = fldDateExpires
        Else
            drCurrentRow("Expires") = DBNull.Value
        End If

        ' An empty comment is stored as an empty string, not as DBNull.
        drCurrentRow("Comments") = fldStrComments
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Nothing needed for this routine.
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' Names the joined EmployeeCode column, which is also the first column shown in
            ' SetDataGrid.
            Return "EmployeeCode"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        TableName = "EmployeeLicenseTable"

        'Filters
        With colFilters
            .Add(filterActiveEmployees)
            .Add(filterNoFilter)
        End With
        ' Licenses of active employees are listed by default, until the caller picks NO FILTER.
        Filter = filterActiveEmployees ' Default to Active Employees

        'SortOrder
        With colSortOrders
            .Add(sortEmployeeCode)
            .Add(sortExpiration)
            .Add(sortTypeLicenseCode)
            .Add(sortTaxCode)
        End With
        SortOrder = sortEmployeeCode

        'TypeSearch
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        ' These search texts are compared literally in CreateSelectCommand. Any value other than
        ' "FIND FIRST", including "CONTAINS", produces the LIKE search.
        TypeSearch = "FIND FIRST"

        InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim ts As New DataGridTableStyle
        Dim cs As DataGridTextBoxColumn
        Dim csBool As DataGridBoolColumn
        Dim strFirstColumnName As String
        strFirstColumnName = FieldName

        ' Reuses the grid's first table style, so the grid must already have at least one. Its
        ' columns are cleared and replaced with eight read-only columns.
        ts = dg.TableStyles.Item(0)
        ts.GridColumnStyles.Clear()

        cs = New DataGridTextBoxColumn
        With cs
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(cs)

        csBool = New DataGridBoolColumn
        With csBool
            ' ActiveEmployee comes from the joined employee table and is shown as a check box.
            .MappingName = "ActiveEmployee"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(csBool)

        cs = New DataGridTextBoxColumn
        With cs
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LicenseNumber"
            .HeaderText = "License Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn
        With cs
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "LicenseTypeCode"
            .HeaderText = "License Type Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn
        With cs
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TaxCode"
            .HeaderText = "Tax Code"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 150
        End With
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn
        With cs
            ' "d" shows a short date. With NullText set to an empty string, a DBNull date shows
            ' blank rather than null text.
            .Format = "d"
            .NullText = Space(0)
            .FormatInfo = Nothing
            .MappingName = "Issued"
            .HeaderText = "Issued"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn
        With cs
            .Format = "d"
            .FormatInfo = Nothing
            .NullText = Space(0)
            .MappingName = "Expires"
            .HeaderText = "Expires"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn
        With cs
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Comments"
            .HeaderText = "Comments"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' The large width gives comments room to show in full and pushes them past the other
            ' columns.
            .Width = 1500
        End With
        ts.GridColumnStyles.Add(cs)

        ' Matches the DataTable name set in CreateTable. The Contains check keeps the reused style
        ' from being added a second time.
        ts.MappingName = "EmployeeLicenseTable"
        If Not dg.TableStyles.Contains(ts) Then dg.TableStyles.Add(ts)
    End Sub

    ''' <summary>
    ''' Returns eTypeCriteria.DateCriteria only for the expiration sort, which is the one sort whose
    ''' criteria CreateSelectCommand compares against a date column. Every other sort returns
    ''' StringCriteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortExpiration
                    Return eTypeCriteria.DateCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

End Class
