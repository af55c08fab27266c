Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms

''' <summary>
''' Data class for tax codes. Each row holds a TaxCode, an Active flag, and labour and parts rates,
''' with TaxID as the key the database assigns.
''' </summary>
Public Class clsTaxCodeTable
    Inherits clsTableStandard

    ''' <summary>
    ''' This sort order name differs from the column name TaxCode, and FieldName returns the column
    ''' name rather than this constant.
    ''' </summary>
    Public Const sortTaxCode As String = "TAX CODE"
    ''' <summary>
    ''' TypeCriteria answers 1 when SortOrder equals this value, although InitializeClass adds only
    ''' sortTaxCode to colSortOrders.
    ''' </summary>
    Public Const sortTaxID As String = "TAX ID"

    ' Row Level Variables
    '****************************************************
    Public fldIntTaxID As Integer
    Public fldStrTaxCode As String
    Public fldB_Active As Boolean
    Public fldDecTaxLaborRate As Decimal
    Public fldDecTaxPartsRate As Decimal

    ' The class constructor.
    '****************************************************
    Public Sub New()
        fldIntTaxID = 0
        fldStrTaxCode = Space(0)
        fldB_Active = True
        fldDecTaxLaborRate = Decimal.Zero
        fldDecTaxPartsRate = Decimal.Zero
    End Sub

    ' Creates the datatable that will be filled. This table will
    ' then be added to the tables collection in the dataset.
    '****************************************************
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TaxID", Type.GetType("System.Int32"))
            .Add("TaxCode", Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            ' The rates are Double in the DataTable, Decimal in the fields and SqlDbType.Decimal
            ' in the parameters. Each move between them converts the value.
            .Add("TaxLaborRate", Type.GetType("System.Double"))
            .Add("TaxPartsRate", Type.GetType("System.Double"))
        End With
        dtMaster.TableName = "TaxCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ' Basic command that gets used by other commands
    ' ****************************************************
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT TOP " & intMaxRecords.ToString & " * FROM TaxCodeTable "
    End Function

    ' Creates the sql command that deletes a row from the database.
    '****************************************************
    Protected Overrides Sub CreateDeleteCommand()

        ' Build the Parameters collection
        With cmdSQLDelete.Parameters
            ' These parameters read the Original version of the row, so the delete only matches
            ' while the database row still holds the values as they were loaded.
            .Add(New SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, 0, 0, "TaxCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxLaborRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 0, 0, "TaxLaborRate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxPartsRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 0, 0, "TaxPartsRate", DataRowVersion.Original, Nothing))
        End With

        ' Set the command text
        cmdSQLDelete.CommandText = "DELETE FROM TaxCodeTable " & _
                                    "WHERE (TaxID = @Original_TaxID) " & _
                                    "AND (Active = @Original_Active) " & _
                                    "AND (TaxLaborRate = @Original_TaxLaborRate) " & _
                                    "AND (TaxPartsRate = @Original_TaxPartsRate)"
    End Sub

    ' Creates the sql command that inserts a new row into the database
    ' ****************************************************
    Protected Overrides Sub CreateInsertCommand()

        ' Build the Parameters
        With cmdSQLInsert.Parameters
            ' No TaxID is sent because the database generates it. The appended select reads the
            ' new row back by @@IDENTITY so the DataTable receives the key.
            .Add(New SqlParameter("@TaxCode", SqlDbType.NVarChar, 30, "TaxCode"))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@TaxLaborRate", SqlDbType.Decimal, 9, "TaxLaborRate"))
            .Add(New SqlParameter("@TaxPartsRate", SqlDbType.Decimal, 9, "TaxPartsRate"))
        End With

        ' Set the Insert command
        cmdSQLInsert.CommandText = "INSERT INTO TaxCodeTable" & _
                                    "(TaxCode, Active, TaxLaborRate, TaxPartsRate) " & _
                                    "VALUES (@TaxCode, @Active, @TaxLaborRate, @TaxPartsRate); " & _
                                        GetBasicSelectCommand() & _
                                        " WHERE (TaxID = @@IDENTITY)"
    End Sub

    ' Creates the sql command that selects a certain set of rows, a query if you will.
    ' ****************************************************
    Protected Overrides Sub CreateSelectCommand()
        ' which type of search?
        Dim strSelectQualifier As String = Space(0)

        ' Only FIND FIRST gives the >= search here. Every other type, CONTAINS included, gives the
        ' LIKE search, which is the opposite default to the terms table.
        If strTypeSearch = "FIND FIRST" Then
            strSelectQualifier = "Where TaxCodeTable.TaxCode  >= '" & Replace(Criteria, "'", "''") & "' "
        Else
            strSelectQualifier = "Where TaxCodeTable.TaxCode Like '%" & Replace(Criteria, "'", "''") & "%' "
        End If


        ' This is appended after the search clause, so it only narrows the search. NO FILTER or
        ' any other value keeps inactive rows in the list.
        If Filter = "ACTIVE" Then
            strSelectQualifier = strSelectQualifier & " AND TaxCodeTable.Active = 1 "
        End If

        ' Set the Select command
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSelectQualifier & " Order By TaxCodeTable.TaxCode;"
    End Sub

    ' Creates the sql command that updates chages made to a row
    ' ****************************************************
    Protected Overrides Sub CreateUpdateCommand()

        ' Build the Parameters
        With cmdSQLUpdate.Parameters

            ' Parameters for update
            .Add(New SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))

            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@TaxCode", SqlDbType.NVarChar, 30, "TaxCode"))
            .Add(New SqlParameter("@TaxLaborRate", SqlDbType.Decimal, 9, "TaxLaborRate"))
            .Add(New SqlParameter("@TaxPartsRate", SqlDbType.Decimal, 9, "TaxPartsRate"))

            ' Parameters for Where
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Active", DataRowVersion.Original, Nothing))
            ' The Original_ parameters bind the loaded values. The UPDATE changes no row when any
            ' of these columns has changed in the database since the load.
            .Add(New SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TaxID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, 0, 0, "TaxCode", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxLaborRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 0, 0, "TaxLaborRate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TaxPartsRate", SqlDbType.Decimal, 9, ParameterDirection.Input, False, 0, 0, "TaxPartsRate", DataRowVersion.Original, Nothing))


        End With

        ' Set the Update command text
        cmdSQLUpdate.CommandText = "UPDATE TaxCodeTable " & _
                                    "SET TaxCode = @TaxCode, " & _
                                    " Active = @Active, " & _
                                    "TaxLaborRate = @TaxLaborRate, " & _
                                    "TaxPartsRate = @TaxPartsRate " & _
                                    "WHERE " & _
                                    "(TaxID = @Original_TaxID) " & _
                                    "AND (TaxCode = @Original_TaxCode) " & _
                                    "AND (Active = @Original_Active) " & _
                                    "AND (TaxLaborRate = @Original_TaxLaborRate) " & _
                                    "AND (TaxPartsRate = @Original_TaxPartsRate); " & _
                                    GetBasicSelectCommand() & _
                                    " WHERE (TaxID = @TaxID)"
    End Sub

    ' Creates the sql command that finds a row that is greater than the current code
    ' ****************************************************
    Protected Overrides Sub CreateLookForward()

        ' Set the Select command
        cmdSQLSelect.CommandText = "Select Top 1 TaxCodeTable.TaxID, TaxCodeTable.TaxCode" & _
                                    " From TaxCodeTable " & _
                                    " Where TaxCode  > '" & Replace(Criteria, "'", "''") & "' " & _
                                    " AND TaxCodeTable.Active = 1 " & _
                                    " Order By TaxCodeTable.TaxCode;"

    End Sub

    ' Create the sql command that finds a row that is less than the current code
    ' ****************************************************
    Protected Overrides Sub CreateLookBackward()

        ' Set the Select command
        cmdSQLSelect.CommandText = "Select Top 1 TaxCodeTable.TaxID, TaxCodeTable.TaxCode" & _
                                    " From TaxCodeTable " & _
                                    " Where TaxCodeTable.TaxCode  < '" & Replace(Criteria, "'", "''") & "' " & _
                                    " AND TaxCodeTable.Active = 1 " & _
                                    " Order By TaxCodeTable.TaxCode DESC;"

    End Sub

    ' Searches the database for a single row, searched by code
    ' ****************************************************
    Protected Overrides Sub CreateLookCode()

        ' Set the Select command
        cmdSQLSelect.CommandText = "Select Top 1 TaxCodeTable.TaxID, TaxCodeTable.TaxCode" & _
                                    " From TaxCodeTable " & _
                                    " Where TaxCode  >= '" & Replace(Criteria, "'", "''") & "' " & _
                                    " AND TaxCodeTable.Active = 1 " & _
                                    " Order By TaxCodeTable.TaxCode;"


    End Sub

    ' Searches the database for a single row, searched by primary key
    Protected Overrides Sub CreateLookID()


        ' Set the Select command
        cmdSQLSelect.CommandText = "Select Top 1 TaxCodeTable.TaxID, TaxCodeTable.TaxCode" & _
                                   " From TaxCodeTable " & _
                                    " Where TaxCodeTable.TaxID  = " & _
                                    " " & Val(Criteria) & " " & _
                                    "Order By TaxCodeTable.TaxID;"

    End Sub

    ' Sets the current row level variables with values from the database
    '************************************************************
    Protected Overrides Sub GetCurrentRow()
		' A row counts as new when it is absent, detached, or its second column is null. Given the
		' column order in CreateTable, that column is TaxCode.
		Dim blnNewRow As Boolean = False
        ' If no data, set variables to empty
        If IsNothing(drCurrentRow) Then
            blnNewRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNewRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNewRow = True
        End If

        If Not blnNewRow Then
            ' Option Strict Off lets these Object values convert implicitly. A DBNull in any of
            ' these columns fails the conversion.
            fldIntTaxID = drCurrentRow("TaxID")
            fldStrTaxCode = drCurrentRow("TaxCode")
            ' During a lookup only the ID and code are read, because the look commands select just
            ' TaxID and TaxCode. Active and both rates keep their earlier values.
            If Not PerformingLookup Then
                fldB_Active = drCurrentRow("Active")
                fldDecTaxLaborRate = drCurrentRow("TaxLaborRate")
                fldDecTaxPartsRate = drCurrentRow("TaxPartsRate")
            End If
        Else
			fldIntTaxID = 0
            fldStrTaxCode = Space(0)
            fldB_Active = True
            ' A new tax row starts with both rates at zero and Active set to True, the same as the
            ' constructor.
            fldDecTaxLaborRate = 0.0
			fldDecTaxPartsRate = 0.0
        End If
    End Sub

	' Sets the database row values to the modified values
	' ****************************************************
    Protected Overrides Sub SaveCurrentRow()
        ' TaxID is never written back because the database sets the key.
        drCurrentRow("TaxCode") = fldStrTaxCode
        drCurrentRow("Active") = fldB_Active
        drCurrentRow("TaxLaborRate") = fldDecTaxLaborRate
        drCurrentRow("TaxPartsRate") = fldDecTaxPartsRate
    End Sub

    ' Add a lookup code information to the current row
    ' ****************************************************
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Only the code is set; Active and the rates keep their current values.
        fldStrTaxCode = Value
    End Sub

    ' Return the primary table order field
    ' ****************************************************
    Public Overrides ReadOnly Property FieldName() As String
        Get
            ' This returns the DataTable column name, which differs from the sort order constant.
            Return "TaxCode"
        End Get
    End Property

    ' Perform the initial setup functions.
    ' ****************************************************
    Public Overrides Sub InitializeClass()
        TableName = "TaxCodeTable"
        ' Set filter specific information
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        ' CreateSelectCommand compares Filter against the exact string ACTIVE.
        Filter = "ACTIVE"

        ' Set sort order specific information
        With colSortOrders
            .Add(sortTaxCode)
        End With
        SortOrder = sortTaxCode

        ' Set search specific information
        With colSearches
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "FIND FIRST"

        ' Create the DataTable
        InitializeDataTable()
    End Sub

    ' Sets a datagrid columns information
    ' ****************************************************
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strFieldName As String
        Dim ts As New DataGridTableStyle
        Dim tbCol1 As DataGridTextBoxColumn
        Dim boolCol1 As DataGridBoolColumn

        ' find this field name
        strFieldName = FieldName

        ' The grid must already hold at least one table style, and the columns are added to the
        ' first one.
        ts = dg.TableStyles(0)

        ' add the columns to the grid
        tbCol1 = New DataGridTextBoxColumn()

        With tbCol1
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TaxCode"
            .HeaderText = "Tax Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        ts.GridColumnStyles.Add(tbCol1)

        boolCol1 = New DataGridBoolColumn()
        With boolCol1
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ts.GridColumnStyles.Add(boolCol1)

        tbCol1 = New DataGridTextBoxColumn()

        With tbCol1
            ' The "p" format shows a rate as a percent, so a stored 0.075 displays as 7.50 %, with
            ' the symbol placement depending on the current culture.
            .Format = "p"
            .FormatInfo = Nothing
            .MappingName = "TaxLaborRate"
            .HeaderText = "Labor Rate"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tbCol1)

        tbCol1 = New DataGridTextBoxColumn()

        With tbCol1
            .Format = "p"
            .FormatInfo = Nothing
            .MappingName = "TaxPartsRate"
            .HeaderText = "Parts Rate"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tbCol1)

        ' This must equal dtMaster.TableName from CreateTable, or the grid does not apply these
        ' column styles.
        ts.MappingName = "TaxCodeTable"
        If Not dg.TableStyles.Contains(ts) Then
            dg.TableStyles.Add(ts)
        End If
    End Sub

    ' Defines what type of search will be used by a criteria.
    '0 = First Found Search; 1 = First Of Search
    ' ****************************************************
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Any sort order other than sortTaxID, including the default sortTaxCode, gives 0.
            Select Case SortOrder
                Case sortTaxID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
End Class
