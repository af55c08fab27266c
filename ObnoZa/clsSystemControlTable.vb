' Supplies the SystemControlTable details for the generic table browser in clsTableStandard: the
' in-memory columns, the SQL for browsing all rows and for code lookups, how the current row is
' copied into public fields, and the grid columns. The base class's LoadRecordSet picks one of the
' Create methods to set the shared select command, fills the table and rebinds. Each later
' position change calls GetCurrentRow to refresh the fields. InitializeClass must run before any
' load, because it sets the table name and builds the table and command. SetDataGrid expects
' DataGridBasics to have put a table style on the grid first.
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class clsSystemControlTable
	Inherits clsTableStandard

#Region "Public variables"
	''' <summary>
	''' These fields mirror the current row. GetCurrentRow fills them, and resets them to 0 and
	''' empty strings when there is no usable row.
	''' </summary>
	Public fldIntSystemID As Integer = 0
	Public fldStrSystemCode As String = Space(0)
	Public fldStrCompanyName As String = Space(0)
	Public fldStrAddress1 As String = Space(0)
	Public fldStrAddress2 As String = Space(0)
	Public fldStrAddress3 As String = Space(0)
	Public fldStrPhoneNumber As String = Space(0)
#End Region

#Region "Table Overrides"
	''' <summary>
	''' Column order matters: the base LookupID, LookupCode and LookupActive read items 0, 1 and 2,
	''' which here are SystemID, SystemCode and Active. The table name set below must equal
	''' TableName so that the adapter's Fill puts its rows into this table.
	''' </summary>
	Protected Overrides Sub CreateTable()
		With dtMaster.Columns
			.Add("SystemID", System.Type.GetType("System.Int32"))
			.Add("SystemCode", System.Type.GetType("System.String"))
			.Add("Active", System.Type.GetType("System.Boolean"))
			.Add("CompanyName", System.Type.GetType("System.String"))
			.Add("Address1", System.Type.GetType("System.String"))
			.Add("Address2", System.Type.GetType("System.String"))
			.Add("Address3", System.Type.GetType("System.String"))
			.Add("PhoneNumber", System.Type.GetType("System.String"))
		End With
		dtMaster.TableName = "SystemControlTable"
		dsMaster1.Tables.Add(dtMaster)
	End Sub
	Protected Overrides Function GetBasicSelectCommand() As String
		Return "SELECT SystemID, SystemCode, CompanyName, Address1, Address2, Address3, PhoneNumber FROM SystemControlTable "
	End Function
	Protected Overrides Sub CreateSelectCommand()
		cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Order By SystemID;"
	End Sub
	Protected Overrides Sub CreateLookForward()
		cmdSQLSelect.Parameters.Clear()
		cmdSQLSelect.CommandText = "Select SystemControlTable.SystemID, SystemControlTable.SystemCode, -1 as Active From SystemControlTable Where SystemControlTable.SystemCode > @Criteria Order By SystemCode;"
		cmdSQLSelect.Parameters.AddWithValue("@Criteria", Criteria)
	End Sub
	''' <summary>
	''' Returns codes strictly below the criterion, still in ascending code order.
	''' </summary>
	Protected Overrides Sub CreateLookBackward()
		cmdSQLSelect.Parameters.Clear()
		cmdSQLSelect.CommandText = "Select SystemControlTable.SystemID, SystemControlTable.SystemCode,  -1 as Active From SystemControlTable Where SystemControlTable.SystemCode < @Criteria Order By SystemCode;"
		cmdSQLSelect.Parameters.AddWithValue("@Criteria", Criteria)
	End Sub

	''' <summary>
	''' Uses &gt;= so that an exact code match, when there is one, comes first: criterion "ABC"
	''' lists ABC before ABD.
	''' </summary>
	Protected Overrides Sub CreateLookCode()
		cmdSQLSelect.Parameters.Clear()
		cmdSQLSelect.CommandText = "Select SystemControlTable.SystemID, SystemControlTable.SystemCode, -1 as Active From SystemControlTable Where SystemControlTable.SystemCode >= @Criteria Order By SystemCode;"
		cmdSQLSelect.Parameters.AddWithValue("@Criteria", Criteria)
	End Sub
	Protected Overrides Sub CreateLookID()

	End Sub
	Protected Overrides Sub GetCurrentRow()
		Dim bIsNUll As Boolean = False
		' A row counts as absent when there is none, when it is detached, or when its ID column is
		' null. In that case every field is reset.
		If IsNothing(drCurrentRow) Then
			bIsNUll = True
		ElseIf drCurrentRow.RowState = DataRowState.Detached Then
			bIsNUll = True
		Else
			If IsDBNull(drCurrentRow.Item(0)) Then
				bIsNUll = True
			End If
		End If
		If Not bIsNUll Then
			With Me
				fldIntSystemID = CInt(drCurrentRow.Item("SystemID"))
				fldStrSystemCode = CStr(drCurrentRow.Item("SystemCode"))
				' Lookup queries select no address, company or phone values, so those fields are
				' left as they were rather than blanked.
				If Not PerformingLookup Then
					fldStrAddress1 = drCurrentRow.Item("Address1").ToString()
					fldStrAddress2 = drCurrentRow.Item("Address2").ToString()
					fldStrAddress3 = drCurrentRow.Item("Address3").ToString()
					fldStrCompanyName = drCurrentRow.Item("CompanyName").ToString()
					fldStrPhoneNumber = drCurrentRow.Item("PhoneNumber").ToString()
				End If
			End With
		Else
			With Me
				fldIntSystemID = 0
				fldStrSystemCode = Space(0)
				fldStrAddress1 = Space(0)
				fldStrAddress2 = Space(0)
				fldStrAddress3 = Space(0)
				fldStrCompanyName = Space(0)
				fldStrPhoneNumber = Space(0)
			End With
		End If
	End Sub
	Public Overrides ReadOnly Property FieldName() As String
		Get

		End Get
	End Property

	''' <summary>
	''' Sets TableName, then builds the table and attaches the select command to the current
	''' SQLConnection. Assign the connection before calling this.
	''' </summary>
	Public Overrides Sub InitializeClass()
		TableName = "SystemControlTable"
		InitializeDataTable()
	End Sub

	Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
		Dim dgs As New DataGridTableStyle
		Dim strField As String = FieldName
		' Reuses the first table style already on the grid, which DataGridBasics creates. The new
		' style made above is discarded.
		dgs = dg.TableStyles(0)
		With dgs.GridColumnStyles
			Dim dgtc As New DataGridTextBoxColumn
			With dgtc
				.FormatInfo = Nothing
				.NullText = Space(0)
				.Alignment = HorizontalAlignment.Left
				.MappingName = "SystemCode"
				.HeaderText = "System Code"
				.ReadOnly = True
				.Width = 150
			End With
			.Add(dgtc)
			dgtc = New DataGridTextBoxColumn
			With dgtc
				.FormatInfo = Nothing
				.NullText = Space(0)
				.Alignment = HorizontalAlignment.Left
				.MappingName = "CompanyName"
				.HeaderText = "Company Name"
				.ReadOnly = True
				.Width = 15000
			End With
			.Add(dgtc)
		End With
		' The mapping name ties this style to the SystemControlTable table. The Contains check
		' stops the style from being added twice.
		dgs.MappingName = "SystemControlTable"
		If Not dg.TableStyles.Contains(dgs) Then
			dg.TableStyles.Add(dgs)
		End If
	End Sub

	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get

		End Get
	End Property



#End Region
End Class
