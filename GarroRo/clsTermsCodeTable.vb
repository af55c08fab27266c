Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms

''' <summary>
''' Data class for payment terms. Each row holds a TermsCode, an Active flag and DueDays, with
''' TermsID as the key the database assigns. Lists are searched and ordered by TermsCode only.
''' </summary>
Public Class clsTermsCodeTable
	Inherits clsTableStandard
	
	''' <summary>
	''' This name serves as the DataTable column name, the parameter source column and the only sort
	''' order, so it must equal the database column TermsCode.
	''' </summary>
	Public Const sortTermsCode As String = "TermsCode"
	
	'Row Level Variables
	'****************************************************
	Public fldIntTermsID As Integer
	Public fldStrTermsCode As String
	Public fldB_Active As Boolean
	Public fldIntDueDays As Integer
	
	' The class constructor.
	'****************************************************
	Public Sub New()
        fldIntTermsID = 0
        fldStrTermsCode = Space(0)
        fldB_Active = True
        fldIntDueDays = 0
	End Sub
	
	' Creates the datatable that will be filled. This table will
	' then be added to the tables collection in the dataset.
	'****************************************************
	Protected Overrides Sub CreateTable()
		With dtMaster.Columns
            .Add("TermsID", Type.GetType("System.Int32"))
			.Add(sortTermsCode, Type.GetType("System.String"))
            .Add("Active", Type.GetType("System.Boolean"))
            .Add("DueDays", Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "TermsCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ' Basic command that gets used by other commands
    ' ****************************************************
    Protected Overrides Function GetBasicSelectCommand() As String
        ' TOP intMaxRecords caps every list and read-back built on this text. Callers append their
        ' own WHERE clause after the trailing space.
        Return "SELECT TOP " & intMaxRecords.ToString & " * From TermsCodeTable "
    End Function

    ' Creates the sql command that deletes a row from the database.
    '****************************************************
    Protected Overrides Sub CreateDeleteCommand()

        ' Build the Parameters collection
        With cmdSQLDelete.Parameters
            ' Every parameter reads the Original version of the row. The delete therefore only
            ' matches while the database row still holds all four values as they were loaded.
            .Add(New SqlParameter("@Original_TermsID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TermsID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_DueDays", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "DueDays", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TermsCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, 0, 0, sortTermsCode, DataRowVersion.Original, Nothing))
        End With

        ' Set the command text
        cmdSQLDelete.CommandText = "DELETE FROM TermsCodeTable " & _
                                    "WHERE (TermsID = @Original_TermsID) " & _
                                    "AND (Active = @Original_Active) " & _
                                    "AND (DueDays = @Original_DueDays) " & _
                                    "AND (TermsCode = @Original_TermsCode)"
    End Sub

    ' Creates the sql command that inserts a new row into the database
    ' ****************************************************
    Protected Overrides Sub CreateInsertCommand()

        ' Build the Parameters
        With cmdSQLInsert.Parameters
            ' No TermsID is sent because the database generates it. The select appended to the
            ' insert reads the new row back by @@IDENTITY, so the DataTable receives the generated
            ' key.
            .Add(New SqlParameter("@TermsCode", SqlDbType.NVarChar, 30, sortTermsCode))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@DueDays", SqlDbType.Int, 4, "DueDays"))
        End With

        ' Set the Insert command
        cmdSQLInsert.CommandText = "INSERT INTO TermsCodeTable" & _
                                    "(TermsCode, Active, DueDays) " & _
                                    "VALUES (@TermsCode, @Active, @DueDays);" & _
                                        GetBasicSelectCommand() & _
                                        " WHERE (TermsID = @@IDENTITY)"

    End Sub

    ' Creates the sql command that selects a certain set of rows, a query if you will.
    ' ****************************************************
    Protected Overrides Sub CreateSelectCommand()

        ' Select the qualifier to filter out rows
        Dim strSelectQualifier As String = Space(0)

        Select Case strTypeSearch

            Case "CONTAINS"
                ' Single quotes are doubled so that a quote in Criteria stays inside the string
                ' literal. The pattern matches the code anywhere, so "30" finds both "NET30" and
                ' "30 DAYS".
                strSelectQualifier = " Where TermsCodeTable.TermsCode Like '%" & Replace(Criteria, "'", "''") & "%' "

            Case Else
                ' Any search type other than CONTAINS, including FIND FIRST, lists codes from
                ' Criteria onward in code order.
                strSelectQualifier = " Where TermsCodeTable.TermsCode  >= '" & Replace(Criteria, "'", "''") & "' "

        End Select

        ' if filter is on make sure we filter
        If Filter = "ACTIVE" Then
            ' This is appended after the search clause, so it can only narrow the search. Any
            ' other Filter value, such as NO FILTER, keeps inactive rows in the list.
            strSelectQualifier = strSelectQualifier & " AND TermsCodeTable.Active = 1 "
        End If

        ' Set the Select command
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSelectQualifier & " Order By TermsCodeTable.TermsCode;"
    End Sub

    ' Creates the sql command that updates chages made to a row
    ' ****************************************************
    Protected Overrides Sub CreateUpdateCommand()

        ' Build the Parameters
        With cmdSQLUpdate.Parameters

            ' Parameters for update
            .Add(New SqlParameter("@TermsCode", SqlDbType.NVarChar, 30, sortTermsCode))
            .Add(New SqlParameter("@Active", SqlDbType.Bit, 1, "Active"))
            .Add(New SqlParameter("@DueDays", SqlDbType.Int, 4, "DueDays"))

            ' Parameters for Where
            .Add(New SqlParameter("@Original_TermsID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TermsID", DataRowVersion.Original, Nothing))
            ' The Original_ parameters bind the loaded values. The UPDATE changes no row when any
            ' of the four columns has changed in the database since the load.
            .Add(New SqlParameter("@Original_Active", SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, "Active", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_DueDays", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "DueDays", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TermsCode", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, 0, 0, sortTermsCode, DataRowVersion.Original, Nothing))

            ' Parameter for select back
            .Add(New SqlParameter("@TermsID", SqlDbType.Int, 4, "TermsID"))

        End With

        ' Set the Update command text
        cmdSQLUpdate.CommandText = "UPDATE TermsCodeTable " & _
                                    "SET TermsCode = @TermsCode, Active = @Active, DueDays = @DueDays " & _
                                    "WHERE " & _
                                    "(TermsID = @Original_TermsID) " & _
                                    "AND (Active = @Original_Active) " & _
                                    "AND (DueDays = @Original_DueDays) " & _
                                    "AND (TermsCode = @Original_TermsCode); " & _
                                    GetBasicSelectCommand() & _
                                    " WHERE (TermsID = @TermsID)"

    End Sub

    ' Creates the sql command that finds a row that is greater than the current code
    ' ****************************************************
    Protected Overrides Sub CreateLookForward()

        ' Set the Select command
        cmdSQLSelect.CommandText = "Select Top 1 * From TermsCodeTable " & _
                                    "Where TermsCodeTable.TermsCode  > '" & Replace(Criteria, "'", "''") & "' " & _
                                    " AND TermsCodeTable.Active = 1 Order By TermsCodeTable.TermsCode;"
    End Sub

    ' Create the sql command that finds a row that is less than the current code
    ' ****************************************************
    Protected Overrides Sub CreateLookBackward()

        ' Set the Select command
        cmdSQLSelect.CommandText = "Select Top 1 * From TermsCodeTable " & _
                                    "Where TermsCodeTable.TermsCode  < '" & Replace(Criteria, "'", "''") & "' " & _
                                    " AND TermsCodeTable.Active = 1 Order By TermsCodeTable.TermsCode DESC;"

    End Sub

    ' Searches the database for a single row, searched by code
    ' ****************************************************
    Protected Overrides Sub CreateLookCode()

        ' Set the Select command
        cmdSQLSelect.CommandText = "Select Top 1 * From TermsCodeTable " & _
                                    "Where TermsCodeTable.TermsCode  >= '" & Replace(Criteria, "'", "''") & "' " & _
                                    " AND TermsCodeTable.Active = 1 Order By TermsCodeTable.TermsCode;"
    End Sub

    ' Searches the database for a single row, searched by primary key
    Protected Overrides Sub CreateLookID()

        ' Set the Select command
        cmdSQLSelect.CommandText = "Select Top 1 * From TermsCodeTable " & _
                                   "Where TermsCodeTable.TermsID  = " & Val(Criteria) & _
                                   "Order By TermsCodeTable.TermsID;"
    End Sub


    ' Sets the current row level variables with values from the database
    '************************************************************
    Protected Overrides Sub GetCurrentRow()
		' A row counts as new when it is absent, detached, or its second column is null. Given the
		' column order in CreateTable, that column is TermsCode, so reordering the columns changes
		' this test.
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
            ' Option Strict Off lets these Object values convert implicitly. A DBNull in Active or
            ' DueDays cannot convert to Boolean or Integer and raises an error here.
            fldIntTermsID = drCurrentRow("TermsID")
            fldStrTermsCode = drCurrentRow(sortTermsCode)
            fldB_Active = drCurrentRow("Active")
            fldIntDueDays = drCurrentRow("DueDays")
        Else
			fldIntTermsID = 0
            fldStrTermsCode = Space(0)
            fldB_Active = True
            ' A new row starts at 30 due days, while the constructor starts at 0. Active defaults
            ' to True both ways.
            fldIntDueDays = 30 

        End If
    End Sub

    ' Sets the database row values to the modified values
    ' ****************************************************
    Protected Overrides Sub SaveCurrentRow()
        ' TermsID is never written back because the database sets the key.
        drCurrentRow(sortTermsCode) = fldStrTermsCode
        drCurrentRow("Active") = fldB_Active
        drCurrentRow("DueDays") = fldIntDueDays
    End Sub

    ' Add a lookup code information to the current row
    ' ****************************************************
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' Only the code is set; the other fields keep their current values.
        fldStrTermsCode = Value
    End Sub

    ' Return the primary table order field
    ' ****************************************************
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return sortTermsCode
        End Get
    End Property

    ' Perform the initial setup functions.
    ' ****************************************************
    Public Overrides Sub InitializeClass()
        TableName = "TermsCodeTable"
        ' Set filter specific information
        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        ' Filter, SortOrder and TypeSearch start at values the collections above contain.
        ' CreateSelectCommand compares Filter and strTypeSearch against these exact strings.
        Filter = "ACTIVE"

        ' Set sort order specific information
        With colSortOrders
            .Add(sortTermsCode)
        End With
        SortOrder = sortTermsCode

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
            ' Mapping names must equal the DataTable column names from CreateTable.
            .MappingName = sortTermsCode
            .HeaderText = "Terms Code"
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
            .Alignment = HorizontalAlignment.Center
            .MappingName = "DueDays"
            .HeaderText = "Due Days"
            .ReadOnly = True
            .Width = 100
        End With
        ts.GridColumnStyles.Add(tbCol1)

        ' This must equal dtMaster.TableName from CreateTable, or the grid does not apply these
        ' column styles.
        ts.MappingName = "TermsCodeTable"
        dg.TableStyles.Add(ts)
    End Sub

    ' Defines what type of search will be used by a criteria.
    '0 = First Found Search; 1 = First Of Search
    ' ****************************************************
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' This is always 0, the first found search, because terms have only one sort order.
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
