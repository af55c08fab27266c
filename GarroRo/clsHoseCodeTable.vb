' Keeps the link between hose numbers and tanks for one system: rows come from HoseCodeTable
' joined to TankCodeTable, so each hose also carries its tank's code. The select, insert, update
' and delete statements are built here from the shared GetBasicSelectCommand text. GetCurrentRow
' copies the current row into the public fld fields and SaveCurrentRow writes them back, taking
' SystemID from the instance. InitializeClass sets the filter, sort and search choices before it
' calls InitializeDataTable, and SetDataGrid shows the tank code and hose number.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class clsHoseCodeTable
	Inherits clsTableStandard
	
	''' <summary>
	''' This is the only sort order registered in InitializeClass.
	''' </summary>
	Public Const sortTankCode As String = "TANK CODE"
	''' <summary>
	''' These fields mirror the current row and fall back to 0 or an empty string when no usable row
	''' is current.
	''' </summary>
	Public fldIntHoseNo As Integer
	Public fldIntTankID As Integer
	Public fldStrTankCode As String
	
	''' <summary>
	''' The fields start at neutral values so they are defined before any row is read.
	''' </summary>
	Public Sub New()
        MyBase.New()

        fldIntHoseNo = 0
        fldIntTankID = 0
        fldStrTankCode = Space(0)
    End Sub
    ''' <summary>
    ''' TankCode is not stored in HoseCodeTable; it is filled from the TankCodeTable join in
    ''' GetBasicSelectCommand. The table name set here must match the grid style's MappingName in
    ''' SetDataGrid.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        Dim columns As DataColumnCollection
        columns = dtMaster.Columns
        With columns
            .Add("HoseNo", System.Type.GetType("System.Int32"))
            .Add("TankCode", System.Type.GetType("System.String"))
            .Add("TankID", System.Type.GetType("System.Int32"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With
        dtMaster.TableName = "HoseCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub
    ''' <summary>
    ''' TOP caps the rows at intMaxRecords, for example 100 gives "SELECT TOP 100 ...". The trailing
    ''' space lets callers append a WHERE clause directly, and the inner join leaves out hoses whose
    ''' TankID has no tank row.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " HoseCodeTable.SystemID, HoseCodeTable.HoseNo, HoseCodeTable.TankID, TankCodeTable.TankCode " & "FROM HoseCodeTable INNER JOIN TankCodeTable ON HoseCodeTable.TankID = TankCodeTable.TankID "
    End Function


#Region "CreateCommmands"

    ''' <summary>
    ''' All three Original values are used together, so the row is found by the key values it was
    ''' loaded with, even if it was edited afterwards.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        Dim pColumn As SqlClient.SqlParameter
        With Me.cmdSQLDelete.Parameters
            pColumn = .Add(New SqlClient.SqlParameter("@Original_HoseNo", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "HoseNo", DataRowVersion.Original, Nothing))
            pColumn = .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            pColumn = .Add(New SqlClient.SqlParameter("@Original_TankID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TankID", DataRowVersion.Original, Nothing))
        End With

        Me.cmdSQLDelete.CommandText = "DELETE FROM HoseCodeTable" & " WHERE (HoseNo = @Original_HoseNo) AND (SystemID = @Original_SystemID) AND (TankID = @Original_TankID)"
    End Sub
    Protected Overrides Sub CreateInsertCommand()
        Dim pColumn As SqlClient.SqlParameter
        ' An new SqlParamter is added to associate with a column for data access.

        With Me.cmdSQLInsert.Parameters
            pColumn = .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            pColumn = .Add(New SqlClient.SqlParameter("@TankID", SqlDbType.Int, 4, "TankID"))
            pColumn = .Add(New SqlClient.SqlParameter("@HoseNo", SqlDbType.Int, 4, "HoseNo"))
        End With
        ' The appended SELECT returns the saved row joined to TankCodeTable so its TankCode can be
        ' read back, matching on HoseNo, SystemID and TankID together.
        Me.cmdSQLInsert.CommandText = "INSERT INTO HoseCodeTable" & "(SystemID, TankID, HoseNO ) VALUES " & "(@SystemID, @TankID, @HoseNo); " & GetBasicSelectCommand() & " WHERE (HoseCodeTable.HoseNo = @HoseNo) AND (HoseCodeTable.SystemID = @SystemID) AND (HoseCodeTable.TankID = @TankID)"
    End Sub
    ''' <summary>
    ''' Quotes in Criteria are doubled before being embedded. With "FIND FIRST", a criteria of "B"
    ''' returns codes from "B" onward, and the ORDER BY puts them in order. Any other search type
    ''' matches the text anywhere in the code.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String
        strWhere = Space(0)

        If Me.strTypeSearch = "FIND FIRST" Then
            strWhere = "Where TankCodeTable.TankCode  >= '" & Replace(Me.Criteria, "'", "''") & "' "
        Else
            strWhere = "Where TankCodeTable.TankCode Like '%" & Replace(Me.Criteria, "'", "''") & "%' "
        End If

        ' The extra condition is added only when Filter is exactly "ACTIVE".
        If Me.Filter = "ACTIVE" Then
            strWhere = strWhere & " AND HoseCodeTable.Active = 1 "
        End If

        ' A WHERE clause was always started above, so this AND always has a condition to follow.
        strWhere = strWhere & " AND HoseCodeTable.SystemID = " & Me.SystemID & " "

        ' The order is fixed to TankCode because it is the only registered sort.
        Me.cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By TankCode;"
    End Sub
    Protected Overrides Sub CreateUpdateCommand()
        Dim pColumn As SqlClient.SqlParameter
        ' An new SqlParamter is added to associate with a column for data access.

        With Me.cmdSQLUpdate.Parameters
            pColumn = .Add(New SqlClient.SqlParameter("@HoseNo", SqlDbType.Int, 4, "HoseNo"))
            pColumn = .Add(New SqlClient.SqlParameter("@TankID", SqlDbType.Int, 4, "TankID"))
            pColumn = .Add(New SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            ' The Original parameters find the row by its loaded key values, while the first three
            ' give it new values. The trailing select then reads the row back by those new values,
            ' so TankCode is refreshed when TankID changes.
            pColumn = .Add(New SqlClient.SqlParameter("@Original_TankID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "TankID", DataRowVersion.Original, Nothing))
            pColumn = .Add(New SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            pColumn = .Add(New SqlClient.SqlParameter("@Original_HoseNo", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "HoseNo", DataRowVersion.Original, Nothing))
        End With
        Me.cmdSQLUpdate.CommandText = "UPDATE HoseCodeTable" & " SET SystemID = @SystemID,  TankID = @TankID, HoseNo = @HoseNo" & " WHERE (SystemID = @Original_SystemID) AND  (HoseNo = @Original_HoseNo) AND (TankID = @Original_TankID);" & GetBasicSelectCommand() & " WHERE (HoseCodeTable.HoseNo = @HoseNo) AND (HoseCodeTable.SystemID = @SystemID) AND (HoseCodeTable.TankID = @TankID)"
    End Sub
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub


#End Region
    ''' <summary>
    ''' Index 1 is TankCode in the column order built by CreateTable, so a row with no joined tank
    ''' code is treated like a missing row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnCancel As Boolean

        blnCancel = False
        If IsNothing(drCurrentRow) Then
            blnCancel = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnCancel = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnCancel = True
        End If
        If Not blnCancel Then
            Me.fldIntHoseNo = drCurrentRow("HoseNo")
            Me.fldStrTankCode = drCurrentRow("TankCode")
            Me.fldIntTankID = drCurrentRow("TankID")
        Else
            Me.fldIntHoseNo = 0
            Me.fldStrTankCode = Space(0)
            Me.fldIntTankID = 0
        End If
    End Sub
    ''' <summary>
    ''' TankCode is not written here; after an insert or update it comes back from the joined
    ''' select.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("TankID") = Me.fldIntTankID
        drCurrentRow.Item("HoseNO") = Me.fldIntHoseNo
    End Sub
	
    ''' <summary>
    ''' Only the displayed code text is set; fldIntTankID is not changed by this call.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        Me.fldStrTankCode = Value
    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "TankCode"
        End Get
    End Property
    ''' <summary>
    ''' The filter, sort and search collections and their defaults are set before
    ''' InitializeDataTable runs.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        Me.TableName = "HoseCodeTable"
        With Me.colFilters
            .Add("NO FILTER")
        End With
        Me.Filter = "NO FILTER"

        With Me.colSortOrders
            .Add(sortTankCode)
        End With
        Me.SortOrder = sortTankCode

        With Me.colSearches
            .Add("FIND FIRST")
			.Add("CONTAINS")
        End With
        Me.TypeSearch = "FIND FIRST"

        Me.InitializeDataTable()
    End Sub
    ''' <summary>
    ''' Adds two columns to the grid's first existing table style, so dg must already have at least
    ''' one style. The style is then mapped to HoseCodeTable, and it is added to the collection only
    ''' if it is not already there.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim dgts As DataGridTableStyle
        Dim strNameDataMember As String
        Dim dgCol As DataGridTextBoxColumn

        dgts = New DataGridTableStyle
        strNameDataMember = Me.FieldName

        dgts = dg.TableStyles.Item(0)

        dgCol = New DataGridTextBoxColumn()
        With dgCol
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TankCode"
            .HeaderText = "Tank Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 208
        End With
        dgts.GridColumnStyles.Add(dgCol)

        dgCol = New DataGridTextBoxColumn()
        With dgCol
            .Alignment = HorizontalAlignment.Right
            ' "n0" shows the hose number with no decimals and with group separators, such as 1234
            ' as "1,234" under a culture that groups with commas.
            .Format = "n0"
            .FormatInfo = Nothing
            .MappingName = "HoseNo"
            .HeaderText = "Hose #"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        dgts.GridColumnStyles.Add(dgCol)

        dgts.MappingName = "HoseCodeTable"
        If Not dg.TableStyles.Contains(dgts) Then
            dg.TableStyles.Add(dgts)
        End If
    End Sub
    ''' <summary>
    ''' Searches compare TankCode text, so the criteria type is string.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get

            TypeCriteria = eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
