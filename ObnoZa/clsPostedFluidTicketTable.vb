''' <summary>
''' Maps posted fluid ticket records into a local DataTable and builds the SQL text the base class
''' runs to fill, browse and step through them by ticket number. Every query filters and orders on
''' TicketID. Criteria text goes through NumericCriteria before it is placed in the SQL, so anything
''' non-numeric becomes 0. The select joins the unit, tax code and system tables so the grid set up
''' in SetDataGrid can show UnitCode and TaxCode beside the ticket's own columns. InitializeClass
''' registers the single filter and sort order, the three search types and the table name, then
''' calls InitializeDataTable, and GetCurrentRow copies only the ticket number out of the current
''' row.
''' </summary>
Public Class clsPostedFluidTicketTable
	Inherits clsTableStandard
	'DECLARE THE COLUMNS
	Public Const sortTicketID As String = "TICKET ID"

	''' <summary>
	''' Ticket number of the current row, or 0 when there is no usable row; GetCurrentRow is the
	''' only method here that sets it.
	''' </summary>
	Public fldIntTicketID As Int32 = 0
	Public Sub New()
		MyBase.New()
	End Sub
	' Ties Table Object with SQL Table.
	Protected Overrides Sub CreateTable()
		' The select also returns SystemCode, UnitCode and TaxCode, and the grid reaches UnitCode
		' and TaxCode by mapping name.
		With dtMaster.Columns
			.Add("TicketID", Type.GetType("System.Int32"))
			.Add("TransactionNO", Type.GetType("System.Int32"))
			.Add("PumpTransactionNo", Type.GetType("System.String"))
			.Add("UnitID", Type.GetType("System.Int32"))
			.Add("ReadingDate", Type.GetType("System.DateTime"))
			.Add("CostPerUnit", Type.GetType("System.Double"))
			.Add("TotalCost", Type.GetType("System.Double"))
			.Add("Quantity", Type.GetType("System.Double"))
			.Add("NewReading", Type.GetType("System.Double"))
			.Add("LastReading", Type.GetType("System.Double"))
			.Add("ReadingChange", Type.GetType("System.Double"))
		End With
		' This name must match the MappingName given to the grid style in SetDataGrid so the
		' columns bind to this table.
		dtMaster.TableName = "PostedFluidTicketTable"
		dsMaster1.Tables.Add(dtMaster)
	End Sub
	' Returns the criteria only when it is numeric, so it can be placed in the SQL text.
	Private Function NumericCriteria() As String
		' For example "1250" is returned as is, while "" or "12A" give "0", so an EXACT search on
		' bad input asks for TicketID = 0 and a FIND FIRST search starts from the lowest ticket.
		If IsNumeric(strCriteria) Then
			Return strCriteria
		End If
		Return "0"
	End Function
	' Used to restart the Select Command.
	Protected Overrides Function GetBasicSelectCommand() As String
		' The row cap comes from intMaxRecords, and the three inner joins drop any ticket whose
		' UnitID, TaxID or SystemID has no match in its table.
		GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & _
								" SystemControlTable.SystemCode, PostedFluidTicketTable.TicketID, PostedFluidTicketTable.TransactionNO, PostedFluidTicketTable.PumpTransactionNo, PostedFluidTicketTable.UnitID, PostedFluidTicketTable.ReadingDate, PostedFluidTicketTable.CostPerUnit, PostedFluidTicketTable.TotalCost, PostedFluidTicketTable.Quantity, PostedFluidTicketTable.NewReading, PostedFluidTicketTable.LastReading, " & _
								"PostedFluidTicketTable.ReadingChange, UnitMasterTable.UnitCode, TaxCodeTable.TaxCode " & _
								"FROM PostedFluidTicketTable INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID INNER JOIN " & _
								"TaxCodeTable ON PostedFluidTicketTable.TaxID = TaxCodeTable.TaxID INNER JOIN " & _
								"SystemControlTable ON PostedFluidTicketTable.SystemID = SystemControlTable.SystemID "
	End Function
	' Sets the Select Parameters.
	Protected Overrides Sub CreateSelectCommand()
		Dim StrWhere As String = Strings.Space(0)
		Dim strOrder As String = Strings.Space(0)
		strOrder = "TicketID"
		' Only EXACT gets an equality test; FIND FIRST and CONTAINS both fall to Case Else, so
		' criteria 500 returns tickets 500 and up, ascending, at most intMaxRecords of them.
		Select Case strTypeSearch
			Case "EXACT"
				StrWhere = "Where PostedFluidTicketTable.TicketID  = " & NumericCriteria() & " "
			Case Else
				StrWhere = "Where PostedFluidTicketTable.TicketID  >= " & NumericCriteria() & " "
		End Select
		cmdSQLSelect.CommandText = GetBasicSelectCommand() & StrWhere & " Order By " & strOrder & ";"
	End Sub
	Protected Overrides Sub CreateLookForward()
		' Finds the next ticket after the criteria: criteria 500 gives the smallest TicketID above
		' 500, and an empty result means there is no later ticket.
		cmdSQLSelect.CommandText = "Select Top 1  PostedFluidTicketTable.TicketID From  PostedFluidTicketTable  " & _
															 "Where PostedFluidTicketTable.TicketID  > " & NumericCriteria() & _
															  "  Order By  PostedFluidTicketTable.TicketID;"

	End Sub
	Protected Overrides Sub CreateLookBackward()
		' Non-numeric or zero criteria are replaced by 999999999 so the step back lands on the
		' highest ticket below that value; the replacement is written back into strCriteria, which
		' the other builders also read.
		If Not IsNumeric(strCriteria) Or strCriteria = "0" Then
			strCriteria = "999999999"
		End If

		' strCriteria goes into the SQL directly here because the check above has already made it
		' numeric.
		cmdSQLSelect.CommandText = "Select Top 1  PostedFluidTicketTable.TicketID From  PostedFluidTicketTable  " & _
																 "Where  PostedFluidTicketTable.TicketID  < " & strCriteria & _
																  "  Order By  PostedFluidTicketTable.TicketID DESC;"
	End Sub
	Protected Overrides Sub CreateLookCode()
		' Finds the first ticket at or above the criteria, so a number with no ticket resolves to
		' the next higher one.
		cmdSQLSelect.CommandText = "Select Top 1  PostedFluidTicketTable.TicketID From  PostedFluidTicketTable  " & _
																 "Where  PostedFluidTicketTable.TicketID  >= " & NumericCriteria() & _
																  "  Order By  PostedFluidTicketTable.TicketID;"
	End Sub
	Protected Overrides Sub CreateLookID()
		' Looks up the ticket held in the current row through LookupID, which is 0 when no row is
		' loaded.
		cmdSQLSelect.CommandText = "Select Top 1  PostedFluidTicketTable.TicketID From  PostedFluidTicketTable  Where PostedFluidTicketTable.TicketID = " & Me.LookupID.ToString & "  Order By TicketID;"
	End Sub
	' Assigns the datarows columns to class variables.
	Protected Overrides Sub GetCurrentRow()
		' A missing row, a deleted row or a null second column all count as no data, and the
		' ticket number is then reset to 0.
		Dim blnError As Boolean = False

		If IsNothing(drCurrentRow) Then
			blnError = True
		ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
			blnError = True
		ElseIf IsDBNull(drCurrentRow(1)) Then
			blnError = True
		End If
		If blnError = False Then
			fldIntTicketID = drCurrentRow("TicketID")

		Else
			fldIntTicketID = 0

		End If
	End Sub
	' FieldName Property.
	Public Overrides ReadOnly Property FieldName() As String
		Get
			' No field name is supplied; SetDataGrid reads it but builds its columns without it.
			Return Nothing

		End Get

	End Property
	' Initialize clsClass Variables for each type of table.
	' Filter, SortOrder, TypeSearch
	Public Overrides Sub InitializeClass()
		' Only one filter exists and CreateSelectCommand never reads Filter, so every search
		' covers all tickets.
		TableName = "PostedFluidTicketTable"
		With colFilters
			.Add("NO FILTER")
		End With
		Filter = "NO FILTER"
		With colSortOrders
			.Add(sortTicketID)
		End With
		SortOrder = sortTicketID
		With colSearches
			.Add("EXACT")
			.Add("FIND FIRST")
			.Add("CONTAINS")
		End With
		' FIND FIRST is the default, which gives a TicketID >= criteria query.
		TypeSearch = "FIND FIRST"
		InitializeDataTable()
	End Sub
	' Set the DataGrid Table Style and Columns.
	Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
		Dim strFieldName As String
		' This new style is replaced by the grid's first table style below, so the grid must
		' already hold at least one style, and the columns are added to that one.
		Dim tsMaster As New DataGridTableStyle
		' Field name and format
		strFieldName = Me.FieldName
		' Get the Grid Table Style
		tsMaster = dg.TableStyles(0)
		Dim TextColumn As New DataGridTextBoxColumn
		' grid column.
		With TextColumn
			' n0 shows the ticket number with group separators and no decimals.
			.Format = "n0"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "TicketID"
			.HeaderText = "Ticket ID"
			.ReadOnly = True
			.Width = 80
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			' PumpTransactionNo is a string column, so the numeric n0 format does not change how
			' it is shown.
			.Format = "n0"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "PumpTransactionNo"
			.HeaderText = "Tran No"
			.ReadOnly = True
			.Width = 70
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			.Format = "d"
			.FormatInfo = Nothing
			.MappingName = "ReadingDate"
			.HeaderText = "Reading Date"
			.ReadOnly = True
			.Width = 90
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			.Format = ""
			.FormatInfo = Nothing
			.MappingName = "UnitCode"
			.HeaderText = "Unit ID"
			.ReadOnly = True
			.Width = 90
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			.Format = "n1"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "NewReading"
			.HeaderText = "New Reading"
			.ReadOnly = True
			.Width = 100
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			.Format = "n1"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "LastReading"
			.HeaderText = "Last Reading"
			.ReadOnly = True
			.Width = 100
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			.Format = "n1"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "ReadingChange"
			.HeaderText = "Reading Change"
			.ReadOnly = True
			.Width = 100
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			.Format = "n1"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "Quantity"
			.HeaderText = "Quantity"
			.ReadOnly = True
			.Width = 90
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			' c4 shows unit cost as currency with four decimals, while TotalCost below uses c2.
			.Format = "c4"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "CostPerUnit"
			.HeaderText = "Cost per Unit"
			.ReadOnly = True
			.Width = 90
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			.Format = "c2"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "TotalCost"
			.HeaderText = "Total Cost"
			.ReadOnly = True
			.Width = 90
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' grid column.
		TextColumn = New DataGridTextBoxColumn
		With TextColumn
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Left
			.MappingName = "TaxCode"
			.HeaderText = "Tax Code"
			.ReadOnly = True
			.Width = 1100
		End With
		tsMaster.GridColumnStyles.Add(TextColumn)

		' Matches dtMaster.TableName so the style applies when the grid is bound to this table.
		tsMaster.MappingName = "PostedFluidTicketTable"
		dg.TableStyles.Add(tsMaster)
	End Sub
	' Returns Type of Criteria Used By Table.
	Public Overrides ReadOnly Property TypeCriteria() As Integer
		Get
			' Tells the base class the criteria are numbers, which matches the TicketID-only
			' queries above.
			Return eTypeCriteria.NumericCriteria
		End Get
	End Property
	''' <summary>
	''' Returns 0 both when no row is loaded and when the row's first column is null; otherwise it
	''' returns the row's TicketID.
	''' </summary>
	Public Overrides ReadOnly Property LookupID() As Integer
		Get
			If Not IsNothing(drCurrentRow) Then
				If Not IsDBNull(drCurrentRow(0)) Then
					Return drCurrentRow("TicketID")
				Else
					Return 0
				End If
			Else
				Return 0
			End If
		End Get
	End Property
	Public Overrides ReadOnly Property LookupCode() As String
		Get
			' AndAlso stops before indexing a missing row, and the ticket number comes back as
			' text, or "0" when absent.
			If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow("TicketID")) Then
				Return drCurrentRow("TicketID")
			Else
				Return "0"
			End If
		End Get
	End Property
End Class
