' Moves posted fluid tickets between the PostedFluidTicketTable database table, an in-memory
' DataTable and a set of public fields that hold one ticket at a time. GetCurrentRow copies the
' current DataRow into the fld fields, and SaveCurrentRow copies them back. The Create methods
' fill the inherited command objects with SQL: a joined search select shaped by sort order and
' search type, one-row look-ups that step forward, step backward, go to a code or go to an ID, and
' an update that checks every original value. The search and look-up commands all filter on the
' inherited SystemID, and this class builds no insert or delete. InitializeClass sets up the
' filter, sort and search lists before InitializeDataTable runs, and SetDataGrid lays out the
' read-only grid columns.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsPostedFluidTicketTable
	Inherits clsTableStandard
	
	
    ''' <summary>
    ''' These two texts serve as the entries InitializeClass puts in colSortOrders and as the keys
    ''' tested in CreateSelectCommand and TypeCriteria, so a sort order only takes effect when it
    ''' arrives as one of these exact strings.
    ''' </summary>
    Public Const sortTicketID As String = "TICKET ID"
	Public Const sortUnitID As String = "UNIT ID"
	
	''' <summary>
	''' The Int, Str, D, B and Sng fields mirror DataTable columns of the same stem. The Code fields
	''' (UnitCode, VendorCode, TankCode and the like) exist only in the joined select. GetCurrentRow
	''' fills them, and SaveCurrentRow never writes them back.
	''' </summary>
	Public fldIntTicketID As Integer
	Public fldIntTransactionNo As Integer
	Public fldStrPumpTransactionNo As String
	Public fldIntUnitID As Integer
	Public fldStrUnitCode As String
	''' <summary>
	''' Comes from UnitStatusCodeTable through the unit's UnitStatusID in the join, not from a
	''' column stored on the ticket.
	''' </summary>
	Public fldStrUnitStatusCode As String
	''' <summary>
	''' Both dates may be NULL in the database. GetCurrentRow turns a NULL into Today rather than
	''' keeping the constructor's default.
	''' </summary>
	Public fldDReadingDate As Date
	Public fldDTicketDate As Date
	Public fldIntVendorID As Integer
	Public fldStrVendorCode As String
	Public fldIntTankID As Integer
	Public fldStrTankCode As String
	Public fldIntTypeFluidID As Integer
	Public fldStrTypeFluidCode As String
	Public fldStrFluidCategory As String
	Public fldIntContractID As Integer
	Public fldStrContractCode As String
	Public fldIntTaxID As Integer
	Public fldStrTaxCode As String
	Public fldIntDepartmentID As Integer
	Public fldStrDepartmentCode As String
	Public fldIntEmployeeID As Integer
	Public fldStrEmployeeCode As String
	Public fldStrOnOffRoadUse As String
	Public fldBFuelTaxReport As Boolean
	Public fldBOutSidePurchase As Boolean
	''' <summary>
	''' Cost, quantity and reading values are held as Single here, while the DataTable columns are
	''' Double and the update parameters are SQL Float. Each value therefore widens on save and
	''' narrows on load.
	''' </summary>
	Public fldSngCostPerUnit As Single
	Public fldSngTotalCost As Single
	Public fldSngQuantity As Single
	Public fldStrFluidUnitOfMeasure As String
	Public fldBCostPerUnitEntered As Boolean
	Public fldBMeterReading As Boolean
	Public fldStrMeterType As String
	Public fldIntMeterNumber As Integer
	Public fldSngNewReading As Single
	Public fldSngLastReading As Single
	''' <summary>
	''' Stored and reloaded exactly as given; nothing in this class works it out from NewReading and
	''' LastReading.
	''' </summary>
	Public fldSngReadingChange As Single
	
	
	''Create Constructor
	Public Sub New()
		' Space(0) gives an empty string, and CDate(Nothing) gives Date.MinValue. FuelTaxReport,
		' CostPerUnitEntered and MeterReading start True and OutSidePurchase starts False. These
		' differ from the empty-row values GetCurrentRow sets, which use Today for both dates,
		' "ROAD" for on/off road use and True for OutSidePurchase.
		MyBase.New()
		
		fldIntTicketID = 0
		fldIntTransactionNo = 0
		fldStrPumpTransactionNo = Space(0)
		fldIntUnitID = 0
		fldStrUnitCode = Space(0)
		fldStrUnitStatusCode = Space(0)
		fldDReadingDate = CDate(Nothing)
		fldDTicketDate = CDate(Nothing)
		fldIntVendorID = 0
		fldStrVendorCode = Space(0)
		fldIntTankID = 0
		fldStrTankCode = Space(0)
		fldIntTypeFluidID = 0
		fldStrTypeFluidCode = Space(0)
		fldStrFluidCategory = Space(0)
		fldIntContractID = 0
		fldStrContractCode = Space(0)
		fldIntTaxID = 0
		fldStrTaxCode = Space(0)
		fldIntDepartmentID = 0
		fldStrDepartmentCode = Space(0)
		fldIntEmployeeID = 0
		fldStrEmployeeCode = Space(0)
		fldStrOnOffRoadUse = Space(0)
		fldBFuelTaxReport = True
		fldBOutSidePurchase = False
		fldSngCostPerUnit = 0
		fldSngTotalCost = 0
		fldSngQuantity = 0
		fldStrFluidUnitOfMeasure = Space(0)
		fldBCostPerUnitEntered = True
		fldBMeterReading = True
		fldStrMeterType = Space(0)
		fldIntMeterNumber = 0
		fldSngNewReading = 0
		fldSngLastReading = 0
		fldSngReadingChange = 0
		
	End Sub
	
	'''Create the master table schema
	Protected Overrides Sub CreateTable()
		' Column names here must match the names in GetBasicSelectCommand and the source columns
		' of the update parameters, because values are matched by name. SystemID is added last,
		' although the select lists it first.
		With dtMaster.Columns
			'add the columns to the datatable
			
			.Add("TicketID", System.Type.GetType("System.Int32"))
			.Add("TransactionNO", System.Type.GetType("System.Int32"))
			.Add("PumpTransactionNo", System.Type.GetType("System.String"))
			.Add("UnitID", System.Type.GetType("System.Int32"))
			.Add("ReadingDate", System.Type.GetType("System.DateTime"))
			.Add("TicketDate", System.Type.GetType("System.DateTime"))
			.Add("VendorID", System.Type.GetType("System.Int32"))
			.Add("TankID", System.Type.GetType("System.Int32"))
			.Add("TypeFluidID", System.Type.GetType("System.Int32"))
			.Add("FluidCategory", System.Type.GetType("System.String"))
			.Add("ContractID", System.Type.GetType("System.Int32"))
			.Add("TaxID", System.Type.GetType("System.Int32"))
			.Add("DepartmentID", System.Type.GetType("System.Int32"))
			.Add("EmployeeID", System.Type.GetType("System.Int32"))
			.Add("OnOffRoadUse", System.Type.GetType("System.String"))
			.Add("FuelTaxReport", System.Type.GetType("System.Boolean"))
			.Add("OutSidePurchase", System.Type.GetType("System.Boolean"))
			.Add("CostPerUnit", System.Type.GetType("System.Double"))
			.Add("TotalCost", System.Type.GetType("System.Double"))
			.Add("Quantity", System.Type.GetType("System.Double"))
			.Add("FluidUnitOfMeasure", System.Type.GetType("System.String"))
			.Add("CostPerUnitEntered", System.Type.GetType("System.Boolean"))
			.Add("MeterReading", System.Type.GetType("System.Boolean"))
			.Add("MeterType", System.Type.GetType("System.String"))
			.Add("MeterNumber", System.Type.GetType("System.Int32"))
			.Add("NewReading", System.Type.GetType("System.Double"))
			.Add("LastReading", System.Type.GetType("System.Double"))
			.Add("ReadingChange", System.Type.GetType("System.Double"))
			
			' Kept on the row so SaveCurrentRow can stamp it and the update can compare its
			' original value.
			.Add("SystemID", System.Type.GetType("System.Int32"))
			
		End With
		
		' This name must equal the MappingName SetDataGrid gives its table style, because a
		' DataGrid applies a table style only to the table whose name matches.
		dtMaster.TableName = "PostedFluidTicketTable"
		dsMaster1.Tables.Add(dtMaster)
		
	End Sub
	
	
	''Return the basic Select command needed
	Protected Overrides Function GetBasicSelectCommand() As String
		
		' Returns the shared SELECT, FROM and JOIN text with no WHERE and a trailing space, so
		' callers append their own WHERE and ORDER BY. CreateSelectCommand uses it, and so does
		' the read-back after an update. TOP uses the inherited intMaxRecords, so 500 gives
		' "SELECT TOP 500 ...". Every join is INNER, so a ticket is left out of the results when
		' its unit, unit status, vendor, tank, fluid type, tax, department, contract or employee
		' has no matching row.
		Return "SELECT TOP " & intMaxRecords.ToString & " PostedFluidTicketTable.SystemID, " & _
                    "PostedFluidTicketTable.TicketID, " & _
                    "PostedFluidTicketTable.TransactionNO, " & _
                    "PostedFluidTicketTable.PumpTransactionNo, " & _
                    "PostedFluidTicketTable.UnitID, " & _
                    "PostedFluidTicketTable.ReadingDate, " & _
                    "PostedFluidTicketTable.TicketDate, " & _
					"PostedFluidTicketTable.VendorID, " & _
                    "PostedFluidTicketTable.TankID, " & _
                    "PostedFluidTicketTable.TypeFluidID, " & _
                    "PostedFluidTicketTable.FluidCategory, " & _
                    "PostedFluidTicketTable.ContractID, " & _
                    "PostedFluidTicketTable.TaxID, " & _
                    "PostedFluidTicketTable.DepartmentID, " & _
					"PostedFluidTicketTable.EmployeeID, " & _
                    "PostedFluidTicketTable.OnOffRoadUse, " & _
                    "PostedFluidTicketTable.FuelTaxReport, " & _
                    "PostedFluidTicketTable.OutSidePurchase, " & _
                    "PostedFluidTicketTable.CostPerUnit, " & _
                    "PostedFluidTicketTable.TotalCost, " & _
                    "PostedFluidTicketTable.Quantity, " & _
                    "PostedFluidTicketTable.FluidUnitOfMeasure, " & _
                    "PostedFluidTicketTable.CostPerUnitEntered, " & _
                    "PostedFluidTicketTable.MeterReading, " & _
                    "PostedFluidTicketTable.MeterType, " & _
                    "PostedFluidTicketTable.MeterNumber, " & _
                    "PostedFluidTicketTable.NewReading, " & _
                    "PostedFluidTicketTable.LastReading, " & _
                    "PostedFluidTicketTable.ReadingChange, " & _
                    "UnitMasterTable.UnitCode, " & _
                    "UnitStatusCodeTable.UnitStatusCode, " & _
                    "VendorCodeTable.VendorCode, " & _
                    "TypeFluidCodeTable.TypeFluidCode, " & _
                    "TaxCodeTable.TaxCode, " & _
                    "DepartmentCodeTable.DepartmentCode, " & _
                    "ContractCodeTable.ContractCode, " & _
                    "EmployeeMasterTable.EmployeeCode, " & _
                    "TankCodeTable.TankCode " & _
				"FROM PostedFluidTicketTable " & _
                    "INNER JOIN UnitMasterTable ON PostedFluidTicketTable.UnitID = UnitMasterTable.UnitID " & _
                    "INNER JOIN UnitStatusCodeTable ON UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
                    "INNER JOIN VendorCodeTable ON PostedFluidTicketTable.VendorID = VendorCodeTable.VendorID " & _
                    "INNER JOIN TankCodeTable ON PostedFluidTicketTable.TankID = TankCodeTable.TankID " & _
                    "INNER JOIN TypeFluidCodeTable ON PostedFluidTicketTable.TypeFluidID = TypeFluidCodeTable.TypeFluidID " & _
                    "INNER JOIN TaxCodeTable ON PostedFluidTicketTable.TaxID = TaxCodeTable.TaxID " & _
                    "INNER JOIN DepartmentCodeTable ON PostedFluidTicketTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                    "INNER JOIN ContractCodeTable ON PostedFluidTicketTable.ContractID = ContractCodeTable.ContractID " & _
                    "INNER JOIN EmployeeMasterTable ON PostedFluidTicketTable.EmployeeID = EmployeeMasterTable.EmployeeID "
	End Function
	
	'''Create the sql command for DELETEing records in the data table

    Protected Overrides Sub CreateDeleteCommand()
        'This table cannot be deleted from this module.  This is only
        'provided to meet the requiremtns of inheriting this clsTable Class
    End Sub

	'''Create the sql command for INSERTing records into the data table
    Protected Overrides Sub CreateInsertCommand()
        'This table cannot be inserted into from this module.  This is only
        'provided to meet the requiremtns of inheriting this clsTable Class
	End Sub

	'''Create the command for SELECTing a single record in the data table
	Protected Overrides Sub CreateSelectCommand()
		' Both clauses start empty, and each sort order case below fills them.
		Dim strWhere As String
		Dim strOrderBy As String
		
		strWhere = Space(0)
		strOrderBy = Space(0)
		
		'Apply the correct where clause to the statment
		
		Select Case strSortOrder
            ' Ticket sort orders by TicketID alone and compares numbers, so the criteria is
            ' spliced into the SQL without quotes.
            Case sortTicketID
                strOrderBy = "TicketID"
                Dim strTicketCriteria As String = Criteria
                ' Non-numeric criteria such as "abc" become "0". With any search other than EXACT,
                ' that lists every ticket from 0 upward.
                If Not IsNumeric(strTicketCriteria) Then strTicketCriteria = "0"

                ' EXACT uses =. Any other search type, including FIND FIRST and CONTAINS, uses >=,
                ' so criteria 120 lists tickets 120 and above.
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = "Where PostedFluidTicketTable.TicketID  = " & strTicketCriteria & " "
                    Case Else
                        strWhere = "Where PostedFluidTicketTable.TicketID  >= " & strTicketCriteria & " "
                End Select

			Case sortUnitID
                ' Within each unit code, the highest meter number comes first, then the newest
                ' reading date, then the highest reading. A unit's latest reading is therefore the
                ' first row shown for it.
                strOrderBy = "UnitMasterTable.UnitCode, PostedFluidTicketTable.MeterNumber DESC, PostedFluidTicketTable.ReadingDate DESC, PostedFluidTicketTable.NewReading DESC"
                ' Single quotes are doubled so the code can sit inside a SQL string literal; a
                ' code A'1 becomes A''1 in the query.
                Dim strCodeCriteria As String = Replace(Criteria, "'", "''")
                Select Case strTypeSearch
                    ' FIND FIRST returns codes at or after the criteria in sort order, and EXACT
                    ' returns only the equal code. Any other search type, such as CONTAINS, wraps
                    ' the criteria in % wildcards, so "12" matches both "T12" and "1200".
                    Case "FIND FIRST"
                        strWhere = "Where UnitMasterTable.UnitCode  >= '" & strCodeCriteria & "' "
                    Case "EXACT"
                        strWhere = "Where UnitMasterTable.UnitCode  = '" & strCodeCriteria & "' "
                    Case Else
                        strWhere = "Where UnitMasterTable.UnitCode Like '%" & strCodeCriteria & "%' "
                End Select
                
		End Select

        ' Appended for both sort orders, so search results stay within the current SystemID.
        strWhere &= " AND (PostedFluidTicketTable.SystemID = " & SystemID & ") "
		
		' Example: sort TICKET ID, search EXACT, criteria 120 and SystemID 3 give "...Where
		' PostedFluidTicketTable.TicketID  = 120  AND (PostedFluidTicketTable.SystemID = 3)  Order
		' By TicketID;".
		cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"
    End Sub

	''' <summary>
	''' Builds a parameterized UPDATE for optimistic concurrency. Parameters given only a source
	''' column read the row's current values, and the Original_ parameters read
	''' DataRowVersion.Original. The WHERE requires every stored column to still equal its original
	''' value. If any of them changed in the database since the row was loaded, zero rows are
	''' affected, which a DataAdapter reports as a concurrency violation.
	''' </summary>
	Protected Overrides Sub CreateUpdateCommand()
		' Table Update Command
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
        ' TicketID is not in the SET list, so this command cannot change a ticket's key.
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@TransactionNO", System.Data.SqlDbType.Int, 4, "TransactionNO"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@PumpTransactionNo", System.Data.SqlDbType.VarChar, 15, "PumpTransactionNo"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@UnitID", System.Data.SqlDbType.Int, 4, "UnitID"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ReadingDate", System.Data.SqlDbType.DateTime, 8, "ReadingDate"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@TicketDate", System.Data.SqlDbType.DateTime, 8, "TicketDate"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@VendorID", System.Data.SqlDbType.Int, 4, "VendorID"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@TankID", System.Data.SqlDbType.Int, 4, "TankID"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@TypeFluidID", System.Data.SqlDbType.Int, 4, "TypeFluidID"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@FluidCategory", System.Data.SqlDbType.VarChar, 20, "FluidCategory"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@TaxID", System.Data.SqlDbType.Int, 4, "TaxID"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@DepartmentID", System.Data.SqlDbType.Int, 4, "DepartmentID"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ContractID", System.Data.SqlDbType.Int, 4, "ContractID"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@EmployeeID", System.Data.SqlDbType.Int, 4, "EmployeeID"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@OnOffRoadUse", System.Data.SqlDbType.VarChar, 8, "OnOffRoadUse"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@FuelTaxReport", System.Data.SqlDbType.Bit, 1, "FuelTaxReport"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@OutSidePurchase", System.Data.SqlDbType.Bit, 1, "OutSidePurchase"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CostPerUnit", System.Data.SqlDbType.Float, 8, "CostPerUnit"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@TotalCost", System.Data.SqlDbType.Float, 8, "TotalCost"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Quantity", System.Data.SqlDbType.Float, 8, "Quantity"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@FluidUnitOfMeasure", System.Data.SqlDbType.VarChar, 10, "FluidUnitOfMeasure"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CostPerUnitEntered", System.Data.SqlDbType.Bit, 1, "CostPerUnitEntered"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@MeterReading", System.Data.SqlDbType.Bit, 1, "MeterReading"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@MeterType", System.Data.SqlDbType.VarChar, 12, "MeterType"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@MeterNumber", System.Data.SqlDbType.Int, 4, "MeterNumber"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@NewReading", SqlDbType.Float, 8, "NewReading"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@LastReading", SqlDbType.Float, 8, "LastReading"))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ReadingChange", SqlDbType.Float, 8, "ReadingChange"))
        ' Each Original_ parameter reads the value the row held when it was loaded or last
        ' accepted, which is what the WHERE clause compares against.
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))

        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_TicketID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TicketID", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_CostPerUnit", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CostPerUnit", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_CostPerUnitEntered", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CostPerUnitEntered", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_DepartmentID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DepartmentID", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_ContractID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ContractID", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_EmployeeID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_FluidCategory", System.Data.SqlDbType.VarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FluidCategory", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_FluidUnitOfMeasure", System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FluidUnitOfMeasure", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_FuelTaxReport", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelTaxReport", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_LastReading", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastReading", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_MeterReading", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterReading", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_MeterType", System.Data.SqlDbType.VarChar, 12, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterType", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_NewReading", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NewReading", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_OnOffRoadUse", System.Data.SqlDbType.VarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OnOffRoadUse", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_OutSidePurchase", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OutSidePurchase", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_PumpTransactionNo", System.Data.SqlDbType.VarChar, 15, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PumpTransactionNo", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Quantity", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Quantity", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_ReadingChange", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReadingChange", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_ReadingDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReadingDate", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_TankID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TankID", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_TaxID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxID", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_TicketDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TicketDate", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_TotalCost", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TotalCost", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_TransactionNO", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransactionNO", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_TypeFluidID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeFluidID", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_UnitID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_MeterNumber", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MeterNumber", System.Data.DataRowVersion.Original, Nothing))
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_VendorID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", System.Data.DataRowVersion.Original, Nothing))

        ' Reads the current TicketID. It is used only by the select that follows the UPDATE, to
        ' read the saved ticket back.
        cmdSQLUpdate.Parameters.Add(New System.Data.SqlClient.SqlParameter("@TicketID", System.Data.SqlDbType.Int, 4, "TicketID"))
        ' The two date tests also match when both the stored value and the original are NULL,
        ' since = never matches NULL in SQL. After the semicolon, the joined select runs again for
        ' the same TicketID, so the saved row, with its joined code columns, can be refreshed from
        ' the database.
        cmdSQLUpdate.CommandText = "UPDATE PostedFluidTicketTable " & _
        "SET TransactionNO = @TransactionNO, " & _
        "PumpTransactionNo = @PumpTransactionNo, " & _
        "SystemID = @SystemID, " & _
        "UnitID = @UnitID, " & _
        "ReadingDate = @ReadingDate, " & _
        "TicketDate = @TicketDate, " & _
        "VendorID = @VendorID, " & _
        "TankID = @TankID, " & _
        "TypeFluidID = @TypeFluidID, " & _
        "FluidCategory = @FluidCategory, " & _
        "TaxID = @TaxID, " & _
        "DepartmentID = @DepartmentID, " & _
        "ContractID = @ContractID, " & _
        "EmployeeID = @EmployeeID, " & _
        "OnOffRoadUse = @OnOffRoadUse, " & _
        "FuelTaxReport = @FuelTaxReport, " & _
        "OutSidePurchase = @OutSidePurchase, " & _
        "CostPerUnit = @CostPerUnit, " & _
        "TotalCost = @TotalCost, " & _
        "Quantity = @Quantity, " & _
        "FluidUnitOfMeasure = @FluidUnitOfMeasure, " & _
        "CostPerUnitEntered = @CostPerUnitEntered, " & _
        "MeterReading = @MeterReading, " & _
        "MeterType = @MeterType, " & _
        "MeterNumber = @MeterNumber, " & _
        "NewReading = @NewReading, " & _
        "LastReading = @LastReading, " & _
        "ReadingChange = @ReadingChange " & _
 "WHERE (TicketID = @Original_TicketID) " & _
    "AND (SystemID = @Original_SystemID) " & _
    "AND (CostPerUnit = @Original_CostPerUnit) " & _
    "AND (CostPerUnitEntered = @Original_CostPerUnitEntered) " & _
    "AND (DepartmentID = @Original_DepartmentID) " & _
    "AND (ContractID = @Original_ContractID) " & _
    "AND (EmployeeID = @Original_EmployeeID) " & _
    "AND (FluidCategory = @Original_FluidCategory) " & _
    "AND (FluidUnitOfMeasure = @Original_FluidUnitOfMeasure) " & _
    "AND (FuelTaxReport = @Original_FuelTaxReport) " & _
    "AND (LastReading = @Original_LastReading) " & _
    "AND (MeterReading = @Original_MeterReading) " & _
    "AND (MeterType = @Original_MeterType) " & _
    "AND (NewReading = @Original_NewReading) " & _
    "AND (OnOffRoadUse = @Original_OnOffRoadUse) " & _
    "AND (OutSidePurchase = @Original_OutSidePurchase) " & _
    "AND (PumpTransactionNo = @Original_PumpTransactionNo) " & _
    "AND (Quantity = @Original_Quantity) " & _
    "AND (ReadingChange = @Original_ReadingChange) " & _
    "AND (ReadingDate = @Original_ReadingDate OR " & _
         "@Original_ReadingDate IS NULL " & _
			  "AND ReadingDate IS NULL) " & _
    "AND (TankID = @Original_TankID) " & _
    "AND (TaxID = @Original_TaxID) " & _
    "AND (TicketDate = @Original_TicketDate OR " & _
         "@Original_TicketDate IS NULL " & _
			  "AND TicketDate IS NULL) " & _
    "AND (TotalCost = @Original_TotalCost) " & _
    "AND (TransactionNO = @Original_TransactionNO) " & _
    "AND (TypeFluidID = @Original_TypeFluidID) " & _
    "AND (UnitID = @Original_UnitID) " & _
    "AND (MeterNumber = @Original_MeterNumber) " & _
    "AND (VendorID = @Original_VendorID); " & _
" " & GetBasicSelectCommand() & " WHERE (TicketID = @TicketID)"

	End Sub
	
	'''Create the needed commands for searching.
	Protected Overrides Sub CreateLookForward()
		' Steps to the next ticket: the lowest TicketID strictly above the criteria within the
		' SystemID. With tickets 118, 121 and 130, criteria 120 or 118 gives 121. Non-numeric
		' criteria become "0", giving the lowest ticket above 0.
		Dim strTicketCriteria As String = Criteria
		If Not IsNumeric(strTicketCriteria) Then strTicketCriteria = "0"

		' TOP 1 with ascending order returns at most one TicketID, or no row when nothing lies
		' above the criteria.
		cmdSQLSelect.CommandText = "Select Top 1 " & _
									" PostedFluidTicketTable.TicketID " & _
									"From " & _
									" PostedFluidTicketTable " & _
									" Where (PostedFluidTicketTable.SystemID = " & SystemID & ") AND PostedFluidTicketTable.TicketID  > " & strTicketCriteria & _
									"  Order By " & _
									" PostedFluidTicketTable.TicketID;"
	End Sub
	
	''' <summary>
	''' Steps back to the nearest lower ticket. "0" or non-numeric criteria are replaced by
	''' 999999999 so the search starts from the top. Unlike the other look-ups, this rewrites the
	''' inherited Criteria itself, so the caller sees 999999999 afterwards.
	''' </summary>
	Protected Overrides Sub CreateLookBackward()
		If Criteria = "0" Then
			Criteria = "999999999"
		ElseIf Not IsNumeric(Criteria) Then
			Criteria = "999999999"
		End If
		
		' TicketID <= Criteria - 1 with descending order picks the nearest ticket strictly below
		' the criteria. With tickets 118, 121 and 130, criteria 121 gives 118, and "0" becomes
		' 999999999 and gives 130.
		cmdSQLSelect.CommandText = "Select Top 1 " & _
									"PostedFluidTicketTable.TicketID " & _
									"From " & _
									" PostedFluidTicketTable " & _
									" Where  (PostedFluidTicketTable.SystemID = " & SystemID & ") AND (PostedFluidTicketTable.TicketID  <= " & Criteria & " -1)" & _
									"  Order By " & _
									" PostedFluidTicketTable.TicketID DESC;"
	End Sub
	
	''' <summary>
	''' Same as CreateLookForward but with &gt;=, so criteria equal to an existing ticket returns
	''' that ticket. With tickets 118, 121 and 130, criteria 121 gives 121 and criteria 122 gives
	''' 130.
	''' </summary>
	Protected Overrides Sub CreateLookCode()
		Dim strTicketCriteria As String = Criteria
		If Not IsNumeric(strTicketCriteria) Then strTicketCriteria = "0"

		cmdSQLSelect.CommandText = "Select Top 1 " & _
									" PostedFluidTicketTable.TicketID " & _
									"From " & _
									" PostedFluidTicketTable " & _
									" Where  (PostedFluidTicketTable.SystemID = " & SystemID & ") AND PostedFluidTicketTable.TicketID  >= " & strTicketCriteria & _
									"  Order By " & _
									" PostedFluidTicketTable.TicketID;"
	End Sub
	
	Protected Overrides Sub CreateLookID()
		' Re-finds a ticket by exact TicketID taken from LookupID. LookupID is 0 when there is no
		' current row or its first column is null, so the query then looks for ticket 0.
		cmdSQLSelect.CommandText = "Select Top 1 " & _
									" PostedFluidTicketTable.TicketID " & _
									"From " & _
									" PostedFluidTicketTable " & _
									" Where (PostedFluidTicketTable.SystemID = " & SystemID & ") AND " & _
									" PostedFluidTicketTable.TicketID = " & LookupID.ToString & _
									"  Order By TicketID;"
		
	End Sub
	
	
	'----------------------------------------------------------------------------
	' GetCurrentRow		- This will take the values out of the Current Row and
	'						assign them to the public variables that correspond
	'						with it.
	'----------------------------------------------------------------------------
	Protected Overrides Sub GetCurrentRow()
		' Decides whether there is a usable row. No row, a detached row, or DBNull at column
		' position 1 all count as empty and load the defaults in the Else branch.
		Dim blnNull As Boolean = False
		
		If IsNothing(drCurrentRow) Then
			blnNull = True
		ElseIf drCurrentRow.RowState = DataRowState.Detached Then 
			blnNull = True
		ElseIf IsDBNull(drCurrentRow.Item(1)) Then 
			blnNull = True
		End If
		
		' Only the two dates are checked for DBNull. A null in any other column makes its CInt,
		' CStr, CBool or CSng conversion throw an InvalidCastException.
		If Not blnNull Then
            fldIntTicketID = CInt(drCurrentRow.Item("TicketID"))
            fldIntTransactionNo = CInt(drCurrentRow.Item("TransactionNO"))
            fldStrPumpTransactionNo = CStr(drCurrentRow.Item("PumpTransactionNo"))
			
			fldIntUnitID = CInt(drCurrentRow.Item("UnitID"))
			' UnitCode, UnitStatusCode and the other code columns come from the joins in
			' GetBasicSelectCommand, so this branch needs a row that carries those columns.
			fldStrUnitCode = CStr(drCurrentRow.Item("UnitCode"))
			fldStrUnitStatusCode = CStr(drCurrentRow.Item("UnitStatusCode"))


            ' A null date loads as Today instead of failing the conversion, so saving this row
            ' later writes Today where the database held NULL.
            If Not IsDBNull(drCurrentRow.Item("ReadingDate")) Then
                fldDReadingDate = CDate(drCurrentRow.Item("ReadingDate"))
            Else
                fldDReadingDate = Today
            End If

            If Not IsDBNull(drCurrentRow.Item("TicketDate")) Then
                fldDTicketDate = CDate(drCurrentRow.Item("TicketDate"))
            Else
                fldDTicketDate = Today
            End If

            fldIntVendorID = CInt(drCurrentRow.Item("VendorID"))
            fldStrVendorCode = CStr(drCurrentRow.Item("VendorCode"))
            fldIntTankID = CInt(drCurrentRow.Item("TankID"))
            fldStrTankCode = CStr(drCurrentRow.Item("TankCode"))

			fldIntTypeFluidID = CInt(drCurrentRow.Item("TypeFluidID"))
			fldStrTypeFluidCode = CStr(drCurrentRow.Item("TypeFluidCode"))
			fldStrFluidCategory = CStr(drCurrentRow.Item("FluidCategory"))
			
			fldIntTaxID = CInt(drCurrentRow.Item("TaxID"))
			fldStrTaxCode = CStr(drCurrentRow.Item("TaxCode"))
			
			fldIntDepartmentID = CInt(drCurrentRow.Item("DepartmentID"))
			fldStrDepartmentCode = CStr(drCurrentRow.Item("DepartmentCode"))


			fldIntContractID = CInt(drCurrentRow.Item("ContractID"))
			fldStrContractCode = CStr(drCurrentRow.Item("ContractCode"))

			fldIntEmployeeID = CInt(drCurrentRow.Item("EmployeeID"))
			fldStrEmployeeCode = CStr(drCurrentRow.Item("EmployeeCode"))

			fldStrOnOffRoadUse = CStr(drCurrentRow.Item("OnOffRoadUse"))
			fldBFuelTaxReport = CBool(drCurrentRow.Item("FuelTaxReport"))
			fldBOutSidePurchase = CBool(drCurrentRow.Item("OutSidePurchase"))
			' The Double column values narrow to Single here, keeping about seven significant
			' digits.
			fldSngCostPerUnit = CSng(drCurrentRow.Item("CostPerUnit"))
			fldSngTotalCost = CSng(drCurrentRow.Item("TotalCost"))
			fldSngQuantity = CSng(drCurrentRow.Item("Quantity"))
			fldStrFluidUnitOfMeasure = CStr(drCurrentRow.Item("FluidUnitOfMeasure"))
			fldBCostPerUnitEntered = CBool(drCurrentRow.Item("CostPerUnitEntered"))
			fldBMeterReading = CBool(drCurrentRow.Item("MeterReading"))
			fldStrMeterType = CStr(drCurrentRow.Item("MeterType"))
            fldIntMeterNumber = CInt(drCurrentRow.Item("MeterNumber"))
			fldSngNewReading = CSng(drCurrentRow.Item("NewReading"))
			fldSngLastReading  = CSng(drCurrentRow.Item("LastReading"))
			fldSngReadingChange = CSng(drCurrentRow.Item("ReadingChange"))
		Else
			' Empty-row defaults: zero IDs and empty codes, matching the constructor, but with
			' both dates set to Today.
			fldIntTicketID = 0
			fldIntTransactionNo = 0
			fldStrPumpTransactionNo = Space(0)

            fldIntUnitID = 0
            fldStrUnitCode = Space(0)
            fldStrUnitStatusCode = Space(0)
            fldDReadingDate = Date.Today()
            fldDTicketDate = Date.Today()
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)
            fldIntTankID = 0
            fldStrTankCode = Space(0)

            fldIntTypeFluidID = 0
            fldStrTypeFluidCode = Space(0)
            fldStrFluidCategory = Space(0)
			
			fldIntTaxID = 0
			fldStrTaxCode = Space(0)
			
			fldIntDepartmentID = 0
			fldStrDepartmentCode = Space(0)
			
			fldIntContractID = 0
			fldStrContractCode = Space(0)
			
			fldIntEmployeeID = 0
			fldStrEmployeeCode = Space(0)

			' Unlike the constructor, an empty row starts as road use with OutSidePurchase True;
			' FuelTaxReport, CostPerUnitEntered and MeterReading are True in both.
			fldStrOnOffRoadUse = "ROAD"
			fldBFuelTaxReport = True
			fldBOutSidePurchase = True
			fldSngCostPerUnit = 0
			fldSngTotalCost = 0
			fldSngQuantity = 0
			fldStrFluidUnitOfMeasure = Space(0)
			fldBCostPerUnitEntered = True
			fldBMeterReading = True
			fldStrMeterType = Space(0)
			fldIntMeterNumber = 0

            fldSngNewReading = 0
            fldSngLastReading = 0
            fldSngReadingChange = 0
			
		End If
	End Sub
	
	'''Save the current row with the information from varibles
	Protected Overrides Sub SaveCurrentRow()
		' Expects drCurrentRow to be set. The inherited SystemID is written first so the row stays
		' under the current system, then each stored column is written from its field.
		drCurrentRow.Item("SystemID") = SystemID
        ' Only IDs are written, never the joined Code fields. Changing fldStrUnitCode alone leaves
        ' the row unchanged, so to move a ticket to another unit, set fldIntUnitID.
        drCurrentRow.Item("TicketID") = fldIntTicketID
        drCurrentRow.Item("TransactionNO") = fldIntTransactionNo
        drCurrentRow.Item("PumpTransactionNo") = fldStrPumpTransactionNo
        drCurrentRow.Item("UnitID") = fldIntUnitID
        ' Dates are written as held. A field never assigned since the constructor carries
        ' Date.MinValue into the row.
        drCurrentRow.Item("ReadingDate") = fldDReadingDate
        drCurrentRow.Item("TicketDate") = fldDTicketDate
        drCurrentRow.Item("VendorID") = fldIntVendorID
        drCurrentRow.Item("TankID") = fldIntTankID
		
		drCurrentRow.Item("TypeFluidID") = fldIntTypeFluidID
		drCurrentRow.Item("FluidCategory") = fldStrFluidCategory
		
		drCurrentRow.Item("TaxID") = fldIntTaxID
		
		drCurrentRow.Item("DepartmentID") = fldIntDepartmentID
		
		drCurrentRow.Item("ContractID") = fldIntContractID
		
		drCurrentRow.Item("EmployeeID") = fldIntEmployeeID

		drCurrentRow.Item("OnOffRoadUse") = fldStrOnOffRoadUse
		drCurrentRow.Item("FuelTaxReport") = fldBFuelTaxReport
		drCurrentRow.Item("OutSidePurchase") = fldBOutSidePurchase
		' Single values widen into the Double columns here.
		drCurrentRow.Item("CostPerUnit") = fldSngCostPerUnit
		drCurrentRow.Item("TotalCost") = fldSngTotalCost
		drCurrentRow.Item("Quantity") = fldSngQuantity
		drCurrentRow.Item("FluidUnitOfMeasure") = fldStrFluidUnitOfMeasure
		drCurrentRow.Item("CostPerUnitEntered") = fldBCostPerUnitEntered
		drCurrentRow.Item("MeterReading") = fldBMeterReading
		drCurrentRow.Item("MeterType") = fldStrMeterType
		drCurrentRow.Item("MeterNumber") = fldIntMeterNumber
        drCurrentRow.Item("NewReading") = fldSngNewReading
		drCurrentRow.Item("LastReading") = fldSngLastReading
		drCurrentRow.Item("ReadingChange") = fldSngReadingChange
	End Sub
	
	Public Overrides Sub AddCodeFromLookup(Value As String)
    End Sub
	
	Public Overrides ReadOnly Property FieldName As String
		Get
			Return Nothing
		End Get
	End Property
	
	''Initialize the class
	Public Overrides Sub InitializeClass()
		' TableName, filters, sort orders and search types are all set before InitializeDataTable
		' runs as the last step.
		TableName = "PostedFluidTicketTable"
		
		' Only one filter exists, so Filter is always "NO FILTER" after this, and no filter text
		' appears in any query built in this class.
		With colFilters
			.Add("NO FILTER")
		End With
		Filter = "NO FILTER"
		
		' Unit ID is listed first and is the default sort order. With FIND FIRST as the default
		' search, the first search returns unit codes at or after the criteria.
		With colSortOrders
			.Add(sortUnitID)
            .Add(sortTicketID)
		End With
		SortOrder = sortUnitID
		
		' CreateSelectCommand tests these three texts. Under the ticket sort only EXACT behaves
		' differently, since FIND FIRST and CONTAINS both fall through to >=.
		With colSearches
			.Add("EXACT")
			.Add("FIND FIRST")
			.Add("CONTAINS")
			
		End With
		TypeSearch = "FIND FIRST"
		''set master datatable
		InitializeDataTable()
	End Sub
	
	'Methods
	''Sets Datagrid styles For This Table.
	'''This Table has lots of information that is displayed thoughout
	'''numerious screens.  Depending on the screen and the user preferences
	'''You could have many different styles for this table.
	Public Overrides Sub SetDataGrid(dg As System.Windows.Forms.DataGrid)
		Dim dgStyle As DataGridTableStyle = New DataGridTableStyle
		Dim strFieldName As String = Me.FieldName
		Dim newColumn As DataGridTextBoxColumn
		
		' Reuses the grid's first existing table style, so the grid must already have at least
		' one. The columns below are appended to it in display order, and each one is read-only
		' with its text box disabled.
		dgStyle = dg.TableStyles.Item(0)
		
		newColumn = New DataGridTextBoxColumn
		With newColumn
			' n0 shows a whole number with group separators, so 12345 appears as 12,345 under an
			' English culture.
			.Format = "n0"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "TicketID"
			.HeaderText = "Ticket ID"
			.ReadOnly = True
			.TextBox.Enabled = False
			.Width = 80
		End With
		dgStyle.GridColumnStyles.Add(newColumn)


        newColumn = New DataGridTextBoxColumn
        With newColumn
            .Format = "n0"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "PumpTransactionNo"
            .HeaderText = "Tran No"
            .ReadOnly = True
            .TextBox.Enabled = False
            .Width = 70
        End With
        dgStyle.GridColumnStyles.Add(newColumn)

		newColumn = New DataGridTextBoxColumn
		With newColumn
			' d uses the current culture's short date pattern.
			.Format = "d"
			.FormatInfo = Nothing
			.MappingName = "ReadingDate"
			.HeaderText = "Reading Date"
			.ReadOnly = True
            .TextBox.Enabled = False
			.Width = 90
		End With
		dgStyle.GridColumnStyles.Add(newColumn)
		
		newColumn = New DataGridTextBoxColumn
		With newColumn
			.Format = ""
			.FormatInfo = Nothing
			' UnitCode is a joined column, so this grid column shows data only for rows filled by
			' GetBasicSelectCommand.
			.MappingName = "UnitCode"
			.HeaderText = "Unit ID"
            .TextBox.Enabled = False
            .ReadOnly = True
			.Width = 90
		End With
		dgStyle.GridColumnStyles.Add(newColumn)

        newColumn = New DataGridTextBoxColumn
        With newColumn
            ' n1 shows one decimal place, so 1234.56 appears as 1,234.6.
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "NewReading"
            .HeaderText = "New Reading"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgStyle.GridColumnStyles.Add(newColumn)

        newColumn = New DataGridTextBoxColumn
        With newColumn
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "LastReading"
            .HeaderText = "Last Reading"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgStyle.GridColumnStyles.Add(newColumn)

        newColumn = New DataGridTextBoxColumn
        With newColumn
            .Format = "n1"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ReadingChange"
            .HeaderText = "Reading Change"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgStyle.GridColumnStyles.Add(newColumn)

		newColumn = New DataGridTextBoxColumn
		With newColumn
			.Format = "n1"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "Quantity"
			.HeaderText = "Quantity"
			.TextBox.Enabled = False
			.ReadOnly = True
			.Width = 90
		End With
		dgStyle.GridColumnStyles.Add(newColumn)
		
		newColumn = New DataGridTextBoxColumn
		With newColumn
			' c4 shows currency with four decimals, so a unit price of 2.3456 keeps every digit;
			' TotalCost below uses c2, showing 2.35 for the same value.
			.Format = "c4"
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Right
			.MappingName = "CostPerUnit"
			.HeaderText = "Cost per Unit"
            .TextBox.Enabled = False
			.ReadOnly = True
			.Width = 90
		End With
		dgStyle.GridColumnStyles.Add(newColumn)

        newColumn = New DataGridTextBoxColumn
        With newColumn
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "TotalCost"
            .HeaderText = "Total Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 90
        End With
        dgStyle.GridColumnStyles.Add(newColumn)
		
		newColumn = New DataGridTextBoxColumn
		With newColumn
			.FormatInfo = Nothing
			.Alignment = HorizontalAlignment.Left
			' TaxCode also comes from the join rather than from a stored ticket column.
			.MappingName = "TaxCode"
			.HeaderText = "Tax Code"
            .TextBox.Enabled = False
            .ReadOnly = True
			.Width = 1100
		End With
		dgStyle.GridColumnStyles.Add(newColumn)
		
		' Setting MappingName to the DataTable name set in CreateTable ties this style to that
		' table before the style is added to the grid.
		dgStyle.MappingName = "PostedFluidTicketTable"
		dg.TableStyles.Add(dgStyle)
	End Sub
	
	'''Return the type of criteria this table expects
	Public Overrides ReadOnly Property TypeCriteria As Integer
		Get
			' The ticket sort takes numeric criteria and every other sort takes strings. This
			' matches the IsNumeric check and the quote doubling in CreateSelectCommand.
			Select Case SortOrder
				Case sortTicketID
					Return eTypeCriteria.NumericCriteria
				Case Else
					Return eTypeCriteria.StringCriteria
			End Select
		End Get
	End Property
	
	'''Return the current row LookupID
	Public Overrides ReadOnly Property LookupID As Integer
		Get
			' Returns the current TicketID, or 0 when there is no row. The null check uses column
			' position 0, while the value is read by the name TicketID.
			If Not IsNothing(drCurrentRow) Then
				If Not IsDBNull(drCurrentRow.Item(0)) Then
                    Return CType(drCurrentRow.Item("TicketID"), Integer)
				Else
					Return 0
				End If
			Else
				Return 0
			End If
		End Get
	End Property
	
	'''Return the current row LookupCode
	Public Overrides ReadOnly Property LookupCode As String
		Get
            ' AndAlso stops before Item is read when drCurrentRow is Nothing, so a missing row
            ' reaches the "0" branch without an exception.
            If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow.Item("TicketID")) Then
                ' Gives the ticket ID as text, and "0" when there is no current row or no ID yet.
                Return CType(drCurrentRow.Item("TicketID"), String)
            Else
                Return "0"
            End If

		End Get
	End Property
	
End Class
