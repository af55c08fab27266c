' Maps rows of ROHeaderTable, joined to their unit, unit status, department, location, employee,
' tax code, customer and price level, onto the public fld* fields and back, and builds the SQL
' text and parameters for the table's select, insert, update, delete and key-navigation commands.
' GetCurrentRow copies the current DataRow into the fields, or fills defaults when there is no
' saved row, and SaveCurrentRow writes the editable fields back into that row. Insert and update
' run under optimistic concurrency and then re-run the joined select so that computed and joined
' columns come back. Every query built here is narrowed to the current SystemID, and PM work is
' handed to a clsDuePMs instance that shares this object's connection and transaction.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms


''' <summary>
''' The public fld* fields are the edit buffer for one header. They hold whatever GetCurrentRow last
''' loaded, and only the subset that SaveCurrentRow copies back reaches the database.
''' </summary>
Public Class clsROHeaderTable
    Inherits clsTableStandard
    ''' <summary>
    ''' Helper for due PMs on the current unit. Its connection, transaction and SystemID are copied
    ''' from this object in InitializeClass and again before each call in HasPMs and AddPMs.
    ''' </summary>
    Private clsDuePMs As New clsDuePMs

    ''' <summary>
    ''' These sort keys are listed in colSortOrders and compared as plain strings in the Select Case
    ''' statements and in the Look* methods, so renaming one changes which SQL branch runs. RO
    ''' NUMBER, and any value that matches no key, falls to the numeric ROHeaderID branch.
    ''' </summary>
    Protected Const sortRONumber As String = "RO NUMBER"
    Protected Const sortAltRONumber As String = "ALT. RO NUMBER"
    Protected Const sortRENumber As String = "RE NUMBER"
    Protected Const sortUnitCode As String = "UNIT ID"
    Protected Const sortDepartmentCode As String = "DEPARTMENT"
    Protected Const sortEmployeeCode As String = "EMPLOYEE"
    Protected Const sortLocationCode As String = "LOCATION"

    ''' <summary>
    ''' A value of 0 means the buffer holds a new, unsaved header. GetCurrentRow sets it to 0 in
    ''' that case, and AddPMs passes it on as is.
    ''' </summary>
    Public fldIntROHeaderID As Integer = 0
    Public fldStrUserName As String = Space(0)
    Public fldStrAltRONumber As String = Space(0)
    Public fldD_DateScheduled As Date = Nothing
    Public fldD_EstimatedComplete As Date = Nothing
    Public fldD_DateCompleted As Date = Nothing
    Public fldD_DateCreated As Date = Nothing
    ''' <summary>
    ''' Display text for fldIntDownTime, built by GetDownTimeString. It must be rebuilt whenever the
    ''' minute count changes.
    ''' </summary>
    Public fldStrDownTime As String = Space(0)
    ''' <summary>
    ''' Down time counted in minutes; GetDownTimeString splits it into days (1440 minutes each) and
    ''' hours (60 minutes each).
    ''' </summary>
    Public fldIntDownTime As Integer = 0
    ''' <summary>
    ''' Status text. The filters and GetCurrentRow recognise OPEN, CLOSED, CANCELLED and SUSPENDED,
    ''' and a new record starts as OPEN.
    ''' </summary>
    Public fldStrStatus As String = Space(0)
    Public fldIntUnitID As Integer = 0
    ''' <summary>
    ''' The *Code string fields come from the joined tables of the select and are for display only.
    ''' SaveCurrentRow writes just the matching *ID fields back.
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
    ''' <summary>
    ''' Comes from the customer linked to the unit, not from a column of the header itself.
    ''' </summary>
    Public fldStrCustomerCode As String = Space(0)
    Public fldStrHeaderMemo As String = Space(0)
    ''' <summary>
    ''' Meters are held as Single here, as Double in dtMaster and as SQL money in the command
    ''' parameters, so a value is converted at each step.
    ''' </summary>
    Public fldSngHourMeter As Single = 0
    Public fldSngOdometer As Single = 0
    Public fldSngOtherMeter As Single = 0
    Public fldstrReason As String = Space(0)
    Public fldstrRequestor As String = Space(0)
    ''' <summary>
    ''' Labor, parts and other amounts are read in but never saved back by this class. ROTotal is
    ''' not a stored column; it is computed in the select as their sum.
    ''' </summary>
    Public fldSngROLabor As Single = 0
    Public fldSngROParts As Single = 0
    Public fldSngROOther As Single = 0
    Public fldSngROTotal As Single = 0
    ''' <summary>
    ''' Starts as the day the object is created. SaveCurrentRow replaces it with the scheduled date
    ''' of each record saved in add mode, and GetCurrentRow uses it as the default scheduled date of
    ''' the next new record.
    ''' </summary>
    Private dLastAddDate As Date = Today

    ''' <summary>
    ''' Defines the in-memory schema. Column 0 must stay ROHeaderID, because GetCurrentRow and
    ''' LookupID test Item(0) for DBNull to tell whether a row has been saved.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("ROHeaderID", Type.GetType("System.Int32"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("AlternateRONumber", Type.GetType("System.String"))
            .Add("DateCreated", Type.GetType("System.DateTime"))
            .Add("DateScheduled", Type.GetType("System.DateTime"))
            .Add("EstimatedCompletion", Type.GetType("System.DateTime"))
            .Add("DateCompleted", Type.GetType("System.DateTime"))
            .Add("DownTime", Type.GetType("System.Int32"))
            .Add("Status", Type.GetType("System.String"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("RENumber", Type.GetType("System.String"))
            .Add("DepartmentID", Type.GetType("System.Int32"))
            .Add("LocationID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("TaxID", Type.GetType("System.Int32"))
            .Add("HeaderMemo", Type.GetType("System.String"))
            ' Meter and money columns are Double here even though the fields are Single and the
            ' parameters are money; SaveCurrentRow stores the Single values in these columns.
            .Add("HourMeter", Type.GetType("System.Double"))
            .Add("Odometer", Type.GetType("System.Double"))
            .Add("OtherMeter", Type.GetType("System.Double"))
            .Add("Reason", Type.GetType("System.String"))
            .Add("Requestor", Type.GetType("System.String"))
            .Add("ROLabor", Type.GetType("System.Double"))
            .Add("ROParts", Type.GetType("System.Double"))
            .Add("ROOther", Type.GetType("System.Double"))
            ' ROTotal has no counterpart in the insert or update; the select fills it with ROLabor
            ' + ROParts + ROOther.
            .Add("ROTotal", Type.GetType("System.Double"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        ' This name must match the MappingName given to the grid table style in SetDataGrid,
        ' otherwise the column styles are not applied to this table.
        dtMaster.TableName = "ROHeaderTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' Shared select list used by the search command and as the refresh query after insert and
    ''' update. It caps the row count at intMaxRecords, and it ends with a trailing space so callers
    ''' can append a WHERE clause directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' Because every join is an INNER JOIN, a header is returned only when its unit, the unit's
        ' status, its department, location, employee and tax code, and the unit's customer and
        ' that customer's price level all exist. GetCurrentRow reads UnitCode, DepartmentCode,
        ' LocationCode, EmployeeCode, TaxCode and CustomerCode from the joined columns, so those
        ' must stay in this list.
        Return "SELECT TOP " & intMaxRecords.ToString & " ROHeaderTable.ROHeaderID, " & _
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
                                "UnitMasterTable.WarrantyEndDate,  " & _
                                "UnitMasterTable.WarrantyEndMile,  " & _
                                "UnitMasterTable.WarrantyEndHour, " & _
                                "UnitMasterTable.ExtendedWarrantyEndDate,  " & _
                                "UnitMasterTable.ExtendedWarrantyEndMile, " & _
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
                                "FROM " & _
                                "ROHeaderTable " & _
                                "INNER JOIN UnitMasterTable ON " & _
                                "ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
                                "INNER JOIN UnitStatusCodeTable ON " & _
                                "UnitMasterTable.UnitStatusID = UnitStatusCodeTable.UnitStatusID " & _
                                "INNER JOIN DepartmentCodeTable ON " & _
                                "ROHeaderTable.DepartmentID = DepartmentCodeTable.DepartmentID " & _
                                "INNER JOIN LocationCodeTable ON " & _
                                "ROHeaderTable.LocationID = LocationCodeTable.LocationID " & _
                                "INNER JOIN EmployeeMasterTable ON " & _
                                "ROHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
                                "INNER JOIN TaxCodeTable ON " & _
                                "ROHeaderTable.TaxID = TaxCodeTable.TaxID " & _
                                "INNER JOIN CustomerCodeTable ON " & _
                                "UnitMasterTable.CustomerID = CustomerCodeTable.CustomerID " & _
                                "INNER JOIN PriceLevelTable ON " & _
                                "CustomerCodeTable.PriceID = PriceLevelTable.PriceID "
    End Function

    ''' <summary>
    ''' Builds an optimistic-concurrency delete: the row is removed only if every compared column
    ''' still holds the value it had when it was loaded. If another session changed any of them, no
    ''' row matches and nothing is deleted.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        'Create the parameters for delete command
        With cmdSQLDelete.Parameters
            ' Each Original_ parameter reads the DataRowVersion.Original value of its source
            ' column, meaning the value as loaded or last accepted, not the value currently being
            ' edited. The arguments are name, type, size, direction, nullable flag, precision,
            ' scale, source column, row version and an initial value.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ROHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROHeaderID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_AlternateRONumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AlternateRONumber", DataRowVersion.Original, Nothing))
            ' The three date columns can be NULL in the database (SaveCurrentRow stores DBNull for
            ' unset completion dates), so they get the special NULL match in the WHERE clause
            ' below.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DateCompleted", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateCompleted", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DateScheduled", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateScheduled", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DepartmentID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DepartmentID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DownTime", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DownTime", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EstimatedCompletion", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EstimatedCompletion", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HourMeter", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HourMeter", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Odometer", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Odometer", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OtherMeter", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OtherMeter", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RENumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RENumber", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Reason", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Reason", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Requestor", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Requestor", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Status", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
        End With
        ' A plain "=" is never true when both sides are NULL in SQL, so each nullable date uses
        ' "value = param OR both NULL". HeaderMemo, DateCreated and the labor, parts and other
        ' amounts are not compared, so changes made elsewhere to those columns do not block the
        ' delete.
        cmdSQLDelete.CommandText = "DELETE FROM ROHeaderTable " & _
            "WHERE (ROHeaderID = @Original_ROHeaderID) " & _
            "AND (SystemID = @Original_SystemID) " & _
            "AND (UserName = @Original_UserName) " & _
            "AND (AlternateRONumber = @Original_AlternateRONumber) " & _
            "AND (DateCompleted = @Original_DateCompleted OR " & _
            "@Original_DateCompleted IS NULL AND DateCompleted IS NULL) " & _
            "AND (DateScheduled = @Original_DateScheduled OR " & _
            "@Original_DateScheduled IS NULL AND DateScheduled IS NULL) " & _
            "AND (DepartmentID = @Original_DepartmentID) " & _
            "AND (DownTime = @Original_DownTime) " & _
            "AND (EmployeeID = @Original_EmployeeID) " & _
            "AND (EstimatedCompletion = @Original_EstimatedCompletion OR " & _
            "@Original_EstimatedCompletion IS NULL AND EstimatedCompletion IS NULL) " & _
            "AND (HourMeter = @Original_HourMeter) " & _
            "AND (LocationID = @Original_LocationID) " & _
            "AND (Odometer = @Original_Odometer) " & _
            "AND (OtherMeter = @Original_OtherMeter) " & _
            "AND (RENumber = @Original_RENumber) " & _
            "AND (Reason = @Original_Reason) " & _
            "AND (Requestor = @Original_Requestor) " & _
            "AND (Status = @Original_Status) " & _
            "AND (TaxID = @Original_TaxID) " & _
            "AND (UnitID = @Original_UnitID)"
    End Sub

    ''' <summary>
    ''' The insert sets every editable column. ROHeaderID is left to the database identity, and
    ''' DateCreated and the labor, parts and other amounts are not supplied by this command.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        'Create parameters for InsertCommand
        With cmdSQLInsert.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New System.Data.SqlClient.SqlParameter("@AlternateRONumber", SqlDbType.NVarChar, 15, "AlternateRONumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@DateScheduled", SqlDbType.DateTime, 8, "DateScheduled"))
            .Add(New System.Data.SqlClient.SqlParameter("@EstimatedCompletion", SqlDbType.DateTime, 8, "EstimatedCompletion"))
            .Add(New System.Data.SqlClient.SqlParameter("@DateCompleted", SqlDbType.DateTime, 8, "DateCompleted"))
            .Add(New System.Data.SqlClient.SqlParameter("@DownTime", SqlDbType.Int, 4, "DownTime"))
            .Add(New System.Data.SqlClient.SqlParameter("@Status", SqlDbType.NVarChar, 15, "Status"))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@RENumber", SqlDbType.NVarChar, 15, "RENumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@DepartmentID", SqlDbType.Int, 4, "DepartmentID"))
            .Add(New System.Data.SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New System.Data.SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New System.Data.SqlClient.SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            ' Size 2147483647 is the maximum length, so a memo of any length is passed in full.
            .Add(New System.Data.SqlClient.SqlParameter("@HeaderMemo", SqlDbType.VarChar, 2147483647, "HeaderMemo"))
            .Add(New System.Data.SqlClient.SqlParameter("@HourMeter", SqlDbType.Money, 8, "HourMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@Odometer", SqlDbType.Money, 8, "Odometer"))
            .Add(New System.Data.SqlClient.SqlParameter("@OtherMeter", SqlDbType.Money, 8, "OtherMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@Reason", SqlDbType.NVarChar, 40, "Reason"))
            .Add(New System.Data.SqlClient.SqlParameter("@Requestor", SqlDbType.NVarChar, 40, "Requestor"))
        End With
        ' The batch inserts the row and then runs the joined select for the identity value just
        ' generated on the connection. When run through a data adapter, the returned row is copied
        ' back into the DataRow, which is how the new ROHeaderID, ROTotal and joined codes reach
        ' the table.
        cmdSQLInsert.CommandText = "INSERT INTO ROHeaderTable(UserName, SystemID, AlternateRONumber, DateScheduled, EstimatedCompletion, DateCompleted, DownTime, Status, UnitID, RENumber, DepartmentID, LocationID, EmployeeID, TaxID, HeaderMemo, HourMeter, Odometer, OtherMeter, Reason, Requestor) VALUES (@UserName, @SystemID, @AlternateRONumber, @DateScheduled, @EstimatedCompletion, @DateCompleted, @DownTime, @Status, @UnitID, @RENumber, @DepartmentID, @LocationID, @EmployeeID, @TaxID, @HeaderMemo, @HourMeter, @Odometer, @OtherMeter, @Reason, @Requestor); " & GetBasicSelectCommand() & "  WHERE (ROHeaderID = @@IDENTITY)"
    End Sub

    ''' <summary>
    ''' Builds the main search from three settings: the sort order picks the key column and ORDER
    ''' BY, the search type picks the comparison, and the filter adds a status test. Each branch
    ''' begins its WHERE clause with " Where", so the status and SystemID parts can always be
    ''' appended with " AND".
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim strWhereCriteria As String = Space(0)
        Dim strOrderCriteria As String = Space(0)

        'Choose the proper fields for the search and sort order
        Select Case strSortOrder
            ' Each string key sorts on its own column and then on ROHeaderID, so rows that share a
            ' code keep a fixed order.
            Case sortAltRONumber
                strOrderCriteria = " Order By ROHeaderTable.AlternateRONumber, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        ' Single quotes in the criteria are doubled so they stay inside the SQL
                        ' literal; for example, O'Neil becomes 'O''Neil'.
                        strWhereCriteria = " Where (ROHeaderTable.AlternateRONumber  = '" & Replace(Criteria, "'", "''") & "') "
                    Case "CONTAINS"
                        ' CONTAINS wraps the criteria in % wildcards, so a % or _ typed by the
                        ' user also acts as a LIKE wildcard.
                        strWhereCriteria = " Where (ROHeaderTable.AlternateRONumber Like '%" & Replace(Criteria, "'", "''") & "%') "
                    ' Any other search type, including the default FIND FIRST, returns rows whose
                    ' key is greater than or equal to the criteria. Combined with ORDER BY, that
                    ' positions the list at the first match and continues from there.
                    Case Else
                        strWhereCriteria = " Where (ROHeaderTable.AlternateRONumber  >= '" & Replace(Criteria, "'", "''") & "') "
                End Select
            ' The department, employee, location, RE number and unit branches repeat the
            ' alternate-number pattern; only the table and column change.
            Case sortDepartmentCode
                strOrderCriteria = " Order By DepartmentCodeTable.DepartmentCode, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereCriteria = " Where (DepartmentCodeTable.DepartmentCode  = '" & Replace(Criteria, "'", "''") & "') "
                    Case "CONTAINS"
                        strWhereCriteria = " Where (DepartmentCodeTable.DepartmentCode Like '%" & Replace(Criteria, "'", "''") & "%') "
                    Case Else
                        strWhereCriteria = " Where (DepartmentCodeTable.DepartmentCode  >= '" & Replace(Criteria, "'", "''") & "') "
                End Select
            Case sortEmployeeCode
                strOrderCriteria = " Order By EmployeeMasterTable.EmployeeCode, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereCriteria = " Where (EmployeeMasterTable.EmployeeCode  = '" & Replace(Criteria, "'", "''") & "') "
                    Case "CONTAINS"
                        strWhereCriteria = " Where (EmployeeMasterTable.EmployeeCode Like '%" & Replace(Criteria, "'", "''") & "%') "
                    Case Else
                        strWhereCriteria = " Where (EmployeeMasterTable.EmployeeCode  >= '" & Replace(Criteria, "'", "''") & "') "
                End Select
            Case sortLocationCode
                strOrderCriteria = " Order By LocationCodeTable.LocationCode, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereCriteria = " Where (LocationCodeTable.LocationCode  = '" & Replace(Criteria, "'", "''") & "') "
                    Case "CONTAINS"
                        strWhereCriteria = " Where (LocationCodeTable.LocationCode Like '%" & Replace(Criteria, "'", "''") & "%') "
                    Case Else
                        strWhereCriteria = " Where (LocationCodeTable.LocationCode  >= '" & Replace(Criteria, "'", "''") & "') "
                End Select
            Case sortRENumber
                strOrderCriteria = " Order By ROHeaderTable.RENumber, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereCriteria = " Where (ROHeaderTable.RENumber  = '" & Replace(Criteria, "'", "''") & "') "
                    Case "CONTAINS"
                        strWhereCriteria = " Where (ROHeaderTable.RENumber Like '%" & Replace(Criteria, "'", "''") & "%') "
                    Case Else
                        strWhereCriteria = " Where (ROHeaderTable.RENumber  >= '" & Replace(Criteria, "'", "''") & "') "
                End Select
            Case sortUnitCode
                strOrderCriteria = " Order By UnitMasterTable.UnitCode, ROHeaderTable.ROHeaderID"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereCriteria = " Where (UnitMasterTable.UnitCode  = '" & Replace(Criteria, "'", "''") & "') "
                    Case "CONTAINS"
                        strWhereCriteria = " Where (UnitMasterTable.UnitCode Like '%" & Replace(Criteria, "'", "''") & "%') "
                    Case Else
                        strWhereCriteria = " Where (UnitMasterTable.UnitCode  >= '" & Replace(Criteria, "'", "''") & "') "
                End Select
            ' RO NUMBER and any unrecognised sort order search on the numeric ROHeaderID.
            Case Else
                strOrderCriteria = " Order By ROHeaderTable.ROHeaderID"
                'Make sure we have a number
                If Not IsNumeric(Criteria) Then Criteria = "0"
                ' The number is rewritten with invariant culture so that the SQL literal never
                ' contains a locale decimal separator; for example, "007" becomes 7.
                Dim strNumCriteria As String = CDbl(Criteria).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhereCriteria = " Where (ROHeaderTable.ROHeaderID  = " & strNumCriteria & ") "
                    ' For the numeric key, CONTAINS is not supported as a substring search and
                    ' falls here, behaving like FIND FIRST (ID >= criteria).
                    Case Else
                        strWhereCriteria = " Where (ROHeaderTable.ROHeaderID  >= " & strNumCriteria & ") "
                End Select
        End Select

        'Apply the filter to the end of the where clause.
        Select Case Filter
            ' Only these four values add a status test, so "NO FILTER" or any other value leaves
            ' all statuses in. After this, the SystemID restriction is always added, and the final
            ' command is the joined select, then the WHERE text, then the ORDER BY.
            Case "CANCELLED", "CLOSED", "OPEN", "SUSPENDED"
                strWhereCriteria &= " AND (ROHeaderTable.Status = '" & Filter & "') "
        End Select

        'Apply the SystemID
        strWhereCriteria &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

        'Create the new SelectCommand using the where clause and the order by
        'Call the basic fields needed for everything
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhereCriteria & strOrderCriteria & ";"
    End Sub

    ''' <summary>
    ''' Builds an optimistic-concurrency update that compares the same columns as the delete. The
    ''' new values come from the current row version, and the Original_ values come from the
    ''' original version.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        'Create parameters for UpdateCommand
        With cmdSQLUpdate.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New System.Data.SqlClient.SqlParameter("@AlternateRONumber", SqlDbType.NVarChar, 15, "AlternateRONumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@DateScheduled", SqlDbType.DateTime, 8, "DateScheduled"))
            .Add(New System.Data.SqlClient.SqlParameter("@EstimatedCompletion", SqlDbType.DateTime, 8, "EstimatedCompletion"))
            .Add(New System.Data.SqlClient.SqlParameter("@DateCompleted", SqlDbType.DateTime, 8, "DateCompleted"))
            .Add(New System.Data.SqlClient.SqlParameter("@DownTime", SqlDbType.Int, 4, "DownTime"))
            .Add(New System.Data.SqlClient.SqlParameter("@Status", SqlDbType.NVarChar, 15, "Status"))
            .Add(New System.Data.SqlClient.SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@RENumber", SqlDbType.NVarChar, 15, "RENumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@DepartmentID", SqlDbType.Int, 4, "DepartmentID"))
            .Add(New System.Data.SqlClient.SqlParameter("@LocationID", SqlDbType.Int, 4, "LocationID"))
            .Add(New System.Data.SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New System.Data.SqlClient.SqlParameter("@TaxID", SqlDbType.Int, 4, "TaxID"))
            .Add(New System.Data.SqlClient.SqlParameter("@HeaderMemo", SqlDbType.VarChar, 2147483647, "HeaderMemo"))
            .Add(New System.Data.SqlClient.SqlParameter("@HourMeter", SqlDbType.Money, 8, "HourMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@Odometer", SqlDbType.Money, 8, "Odometer"))
            .Add(New System.Data.SqlClient.SqlParameter("@OtherMeter", SqlDbType.Money, 8, "OtherMeter"))
            .Add(New System.Data.SqlClient.SqlParameter("@Reason", SqlDbType.NVarChar, 40, "Reason"))
            .Add(New System.Data.SqlClient.SqlParameter("@Requestor", SqlDbType.NVarChar, 40, "Requestor"))
            ' These parameters read DataRowVersion.Original, so the WHERE clause tests the values
            ' as loaded, while the SET list uses the edited values above.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_ROHeaderID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ROHeaderID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_AlternateRONumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AlternateRONumber", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DateCompleted", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateCompleted", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DateScheduled", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateScheduled", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DepartmentID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DepartmentID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DownTime", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DownTime", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EstimatedCompletion", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EstimatedCompletion", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HourMeter", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HourMeter", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LocationID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Odometer", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Odometer", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_OtherMeter", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OtherMeter", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_RENumber", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RENumber", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Reason", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Reason", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Requestor", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Requestor", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Status", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TaxID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxID", DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            ' The last parameter reads the current ROHeaderID for the refresh select after the
            ' update. The update never changes that column, so current and original are the same
            ' value.
            .Add(New System.Data.SqlClient.SqlParameter("@ROHeaderID", SqlDbType.Int, 4, "ROHeaderID"))
        End With
        ' If another session changed any compared column, the update matches no row. The trailing
        ' joined select then re-reads the row, so ROTotal and the joined codes reflect the saved
        ' values.
        cmdSQLUpdate.CommandText = "UPDATE ROHeaderTable " & _
            "SET UserName = @UserName, " & _
            "SystemID = @SystemID, " & _
            "AlternateRONumber = @AlternateRONumber, " & _
            "DateScheduled = @DateScheduled, " & _
            "EstimatedCompletion = @EstimatedCompletion, " & _
            "DateCompleted = @DateCompleted, " & _
            "DownTime = @DownTime, " & _
            "Status = @Status, " & _
            "UnitID = @UnitID, " & _
            "RENumber = @RENumber, " & _
            "DepartmentID = @DepartmentID, " & _
            "LocationID = @LocationID, " & _
            "EmployeeID = @EmployeeID, " & _
            "TaxID = @TaxID, " & _
            "HeaderMemo = @HeaderMemo, " & _
            "HourMeter = @HourMeter, " & _
            "Odometer = @Odometer, " & _
            "OtherMeter = @OtherMeter, " & _
            "Reason = @Reason, " & _
            "Requestor = @Requestor " & _
            "WHERE (ROHeaderID = @Original_ROHeaderID) " & _
            "AND (SystemID = @Original_SystemID) " & _
            "AND (UserName = @Original_UserName) " & _
            "AND (AlternateRONumber = @Original_AlternateRONumber) " & _
            "AND (DateCompleted = @Original_DateCompleted OR " & _
            "@Original_DateCompleted IS NULL AND DateCompleted IS NULL) " & _
            "AND (DateScheduled = @Original_DateScheduled OR " & _
            "@Original_DateScheduled IS NULL AND DateScheduled IS NULL) " & _
            "AND (DepartmentID = @Original_DepartmentID) " & _
            "AND (DownTime = @Original_DownTime) " & _
            "AND (EmployeeID = @Original_EmployeeID) " & _
            "AND (EstimatedCompletion = @Original_EstimatedCompletion OR " & _
            "@Original_EstimatedCompletion IS NULL AND EstimatedCompletion IS NULL) " & _
            "AND (HourMeter = @Original_HourMeter) " & _
            "AND (LocationID = @Original_LocationID) " & _
            "AND (Odometer = @Original_Odometer) " & _
            "AND (OtherMeter = @Original_OtherMeter) " & _
            "AND (RENumber = @Original_RENumber) " & _
            "AND (Reason = @Original_Reason) " & _
            "AND (Requestor = @Original_Requestor) " & _
            "AND (Status = @Original_Status) " & _
            "AND (TaxID = @Original_TaxID) " & _
            "AND (UnitID = @Original_UnitID); " & _
            GetBasicSelectCommand() & _
            " WHERE (ROHeaderID = @ROHeaderID)"
    End Sub

    ''' <summary>
    ''' Builds a query that returns at most one key value: the next record after Criteria within the
    ''' current status filter and SystemID. Only ALT. RO NUMBER navigates by its own column; every
    ''' other sort order, including unit, department and the rest, navigates by ROHeaderID.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        Dim strSQL As String = Space(0)
        If SortOrder = sortAltRONumber Then
            'Look for the next record that comes after the one in the criteria
            strSQL = "Select Top 1 AlternateRONumber From ROHeaderTable "
            ' Strictly greater than, so the record named in Criteria is skipped; for example, with
            ' alternate numbers A1, A2 and A3 and criteria A1, the result is A2.
            strSQL = strSQL & "  WHERE AlternateRONumber > '" & Replace(Me.Criteria, "'", "''") & "' "
            'Add the filter to the end of the where clause.
            Select Case Filter
                Case "OPEN"
                    strSQL = strSQL & " AND STATUS = 'OPEN' "
                Case "CLOSED"
                    strSQL = strSQL & " AND STATUS = 'CLOSED' "
                Case "CANCELLED"
                    strSQL = strSQL & " AND STATUS = 'CANCELLED' "
                Case "SUSPENDED"
                    strSQL = strSQL & " AND STATUS = 'SUSPENDED' "
            End Select
            'Apply the SystemID
            strSQL &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

            ' Ascending order combined with TOP 1 picks the nearest value above the criteria
            ' rather than an arbitrary one.
            strSQL = strSQL & " Order By AlternateRONumber;"
            cmdSQLSelect.CommandText = strSQL
        Else
            'Make sure we have a number
            If Not IsNumeric(Me.Criteria) Then Me.Criteria = "0"
            'Look for the next record that comes after the one in the criteria
            strSQL = "Select Top 1 ROHeaderID From ROHeaderTable "
            ' Criteria has been forced to a numeric string above, so it is compared directly with
            ' the ID. With IDs 100, 105 and 110 and criteria 105, the result is 110.
            strSQL = strSQL & "  WHERE ROHeaderID > " & Me.Criteria & " "
            'Add the filter to the end of the where clause.
            Select Case Filter
                Case "OPEN"
                    strSQL = strSQL & " AND STATUS = 'OPEN' "
                Case "CLOSED"
                    strSQL = strSQL & " AND STATUS = 'CLOSED' "
                Case "CANCELLED"
                    strSQL = strSQL & " AND STATUS = 'CANCELLED' "
                Case "SUSPENDED"
                    strSQL = strSQL & " AND STATUS = 'SUSPENDED' "
            End Select
            'Apply the SystemID
            strSQL &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

            ' Ascending ID order makes TOP 1 return the smallest ID greater than the criteria.
            strSQL = strSQL & " Order By ROHeaderID;"
            cmdSQLSelect.CommandText = strSQL
        End If
    End Sub

    ''' <summary>
    ''' Mirror image of CreateLookForward: returns the nearest key below Criteria, in descending
    ''' order, under the same filter and SystemID rules.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        Dim strSQL As String = Space(0)
        If SortOrder = sortAltRONumber Then
            'Look for the previous record that comes before the one in the criteria
            strSQL = "Select Top 1 AlternateRONumber From ROHeaderTable "
            ' Strictly less than, so with alternate numbers A1, A2 and A3 and criteria A3, the
            ' result is A2.
            strSQL = strSQL & "  WHERE AlternateRONumber <  '" & Replace(Me.Criteria, "'", "''") & "' "
            'Add the filter to the end of the where clause.
            Select Case Filter
                Case "OPEN"
                    strSQL = strSQL & " AND STATUS = 'OPEN' "
                Case "CLOSED"
                    strSQL = strSQL & " AND STATUS = 'CLOSED' "
                Case "CANCELLED"
                    strSQL = strSQL & " AND STATUS = 'CANCELLED' "
                Case "SUSPENDED"
                    strSQL = strSQL & " AND STATUS = 'SUSPENDED' "
            End Select
            'Apply the SystemID
            strSQL &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

            ' Descending order makes TOP 1 return the largest value below the criteria.
            strSQL = strSQL & " Order By AlternateRONumber DESC;"
            cmdSQLSelect.CommandText = strSQL
        Else
            'Make sure we have a number
            'Set criteria to the least highest number if it is 0 or not numeric
            If Me.Criteria = "0" Then Me.Criteria = "999999999" Else If Not IsNumeric(Me.Criteria) Then Me.Criteria = "999999999"
            'Look for the previous record that comes before the one in the criteria
            strSQL = "Select Top 1 ROHeaderID From ROHeaderTable "
            ' Before this line, a criteria of "0" or a non-numeric criteria is replaced with
            ' 999999999, so stepping backward from an empty position lands on the highest ID below
            ' that number, which is the last record. With IDs 100, 105 and 110 and criteria 105,
            ' the result is 100.
            strSQL = strSQL & "  WHERE ROHeaderID <  " & Me.Criteria & " "
            'Add the filter to the end of the where clause.
            Select Case Filter
                Case "OPEN"
                    strSQL = strSQL & " AND STATUS = 'OPEN' "
                Case "CLOSED"
                    strSQL = strSQL & " AND STATUS = 'CLOSED' "
                Case "CANCELLED"
                    strSQL = strSQL & " AND STATUS = 'CANCELLED' "
                Case "SUSPENDED"
                    strSQL = strSQL & " AND STATUS = 'SUSPENDED' "
            End Select
            'Apply the SystemID
            strSQL &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

            ' Descending ID order makes TOP 1 return the largest ID below the criteria.
            strSQL = strSQL & " Order By ROHeaderID DESC;"
            cmdSQLSelect.CommandText = strSQL

        End If
    End Sub

    ''' <summary>
    ''' Returns the first key equal to or after Criteria, used for positioning on a typed value
    ''' rather than stepping.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        Dim strSQL As String = Space(0)
        If SortOrder = sortAltRONumber Then
            'Look for the first record that matches or comes after the criteria
            strSQL = "Select DISTINCT Top 1 AlternateRONumber From ROHeaderTable "
            ' >= means an exact match wins. With alternate numbers A1 and A3 and criteria A2, the
            ' result is A3.
            strSQL = strSQL & "  WHERE AlternateRONumber >=  '" & Replace(Me.Criteria, "'", "''") & "' "
            'Add the filter to the end of the where clause.
            Select Case Filter
                Case "OPEN"
                    strSQL = strSQL & " AND STATUS = 'OPEN' "
                Case "CLOSED"
                    strSQL = strSQL & " AND STATUS = 'CLOSED' "
                Case "CANCELLED"
                    strSQL = strSQL & " AND STATUS = 'CANCELLED' "
                Case "SUSPENDED"
                    strSQL = strSQL & " AND STATUS = 'SUSPENDED' "
            End Select
            'Apply the SystemID
            strSQL &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

            strSQL = strSQL & " Order By AlternateRONumber;"
            cmdSQLSelect.CommandText = strSQL
        Else
            'Make sure we have a number
            If Not IsNumeric(Me.Criteria) Then Me.Criteria = "0"
            'Look for the first record that matches or comes after the criteria
            strSQL = "Select Top 1 ROHeaderID From ROHeaderTable "
            ' Non-numeric criteria became "0" above, so the result is the lowest ID within the
            ' filter and SystemID.
            strSQL = strSQL & "  WHERE ROHeaderID >=  " & Me.Criteria & " "
            'Add the filter to the end of the where clause.
            Select Case Filter
                Case "OPEN"
                    strSQL = strSQL & " AND STATUS = 'OPEN' "
                Case "CLOSED"
                    strSQL = strSQL & " AND STATUS = 'CLOSED' "
                Case "CANCELLED"
                    strSQL = strSQL & " AND STATUS = 'CANCELLED' "
                Case "SUSPENDED"
                    strSQL = strSQL & " AND STATUS = 'SUSPENDED' "
            End Select
            'Apply the SystemID
            strSQL &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

            strSQL = strSQL & " Order By ROHeaderID;"
            cmdSQLSelect.CommandText = strSQL
        End If
    End Sub

    ''' <summary>
    ''' Returns the key only when a record matches Criteria exactly within the status filter and
    ''' SystemID. No row comes back when the record exists but has another status or belongs to
    ''' another SystemID.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        Dim strSQL As String = Space(0)
        If SortOrder = sortAltRONumber Then
            'Look for the record that matches the criteria
            strSQL = "Select Top 1 AlternateRONumber From ROHeaderTable "
            ' An exact match on the alternate number; if several headers share it, the ORDER BY
            ' makes no difference because all of them carry the same value.
            strSQL = strSQL & "  WHERE AlternateRONumber =  '" & Replace(Me.Criteria, "'", "''") & "' "
            'Add the filter to the end of the where clause.
            Select Case Filter
                Case "OPEN"
                    strSQL = strSQL & " AND STATUS = 'OPEN' "
                Case "CLOSED"
                    strSQL = strSQL & " AND STATUS = 'CLOSED' "
                Case "CANCELLED"
                    strSQL = strSQL & " AND STATUS = 'CANCELLED' "
                Case "SUSPENDED"
                    strSQL = strSQL & " AND STATUS = 'SUSPENDED' "
            End Select
            'Apply the SystemID
            strSQL &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

            strSQL = strSQL & " Order By AlternateRONumber;"
            cmdSQLSelect.CommandText = strSQL
        Else
            ' Numeric path: non-numeric criteria become "0" first, and that matches a record only
            ' if one has ID 0.
            strSQL = "Select Top 1 ROHeaderID From ROHeaderTable "
            'Make sure we have a number
            If Not IsNumeric(Me.Criteria) Then Me.Criteria = "0"
            'Look for the record that matches the criteria
            strSQL = strSQL & "  WHERE ROHeaderID =  " & Me.Criteria & " "
            'Add the filter to the end of the where clause.
            Select Case Filter
                Case "OPEN"
                    strSQL = strSQL & " AND STATUS = 'OPEN' "
                Case "CLOSED"
                    strSQL = strSQL & " AND STATUS = 'CLOSED' "
                Case "CANCELLED"
                    strSQL = strSQL & " AND STATUS = 'CANCELLED' "
                Case "SUSPENDED"
                    strSQL = strSQL & " AND STATUS = 'SUSPENDED' "
            End Select
            'Apply the SystemID
            strSQL &= " AND (ROHeaderTable.SystemID = " & SystemID.ToString & ") "

            ' With a unique ID, at most one row can match, so the ORDER BY has no effect on the
            ' result.
            strSQL = strSQL & " Order By ROHeaderID;"
            cmdSQLSelect.CommandText = strSQL
        End If
    End Sub

    ''' <summary>
    ''' Fills the fld* fields from drCurrentRow, or resets them to new-record defaults. The non-date
    ''' columns are converted with no DBNull checks, so a loaded row must have values in every one
    ''' of them.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim bNew As Boolean = False

        ' A row counts as new when there is none, when it is detached from its table, or when
        ' column 0 (ROHeaderID) is still DBNull, as it is for a row added but not yet saved.
        If IsNothing(drCurrentRow) Then
            bNew = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bNew = True
        ElseIf IsDBNull(drCurrentRow.Item(0)) Then
            bNew = True
        End If

        If Not bNew Then
            fldIntROHeaderID = CInt(drCurrentRow.Item("ROHeaderID"))
            ' During a lookup only the ID is refreshed, and the other fields keep whatever they
            ' held before.
            If Not PerformingLookup Then
                fldStrUserName = CStr(drCurrentRow.Item("UserName"))
                fldStrAltRONumber = CStr(drCurrentRow.Item("AlternateRONumber"))
                ' Null dates become Nothing, which is the Date minimum value; SaveCurrentRow
                ' treats that value as "no date".
                If Not IsDBNull(drCurrentRow.Item("DateCreated")) Then
                    fldD_DateCreated = CDate(drCurrentRow.Item("DateCreated"))
                Else
                    fldD_DateCreated = Nothing
                End If
                If Not IsDBNull(drCurrentRow.Item("DateScheduled")) Then
                    fldD_DateScheduled = CDate(drCurrentRow.Item("DateScheduled"))
                Else
                    fldD_DateScheduled = Nothing
                End If
                If Not IsDBNull(drCurrentRow.Item("EstimatedCompletion")) Then
                    fldD_EstimatedComplete = CDate(drCurrentRow.Item("EstimatedCompletion"))
                Else
                    fldD_EstimatedComplete = Nothing
                End If
                If Not IsDBNull(drCurrentRow.Item("DateCompleted")) Then
                    fldD_DateCompleted = CDate(drCurrentRow.Item("DateCompleted"))
                Else
                    fldD_DateCompleted = Nothing
                End If
                fldIntDownTime = CInt(drCurrentRow.Item("DownTime"))
                ' Keeps the display text in step with the minute count just read.
                GetDownTimeString()
                fldStrStatus = CStr(drCurrentRow.Item("Status"))
                ' OPEN and SUSPENDED headers remain editable (Posted = False). CLOSED, CANCELLED
                ' or any other status marks the record as posted.
                Select Case fldStrStatus
                    Case "OPEN", "SUSPENDED"
                        Posted = False
                    Case Else
                        Posted = True
                End Select
                fldIntUnitID = CInt(drCurrentRow.Item("UnitID"))
                ' UnitCode and the other code columns below exist only because the select joins
                ' them in; they are not part of the dtMaster columns defined in CreateTable.
                fldStrUnitCode = CStr(drCurrentRow.Item("UnitCode"))
                fldStrRENumber = CStr(drCurrentRow.Item("RENumber"))
                fldIntDepartmentID = CInt(drCurrentRow.Item("DepartmentID"))
                fldStrDepartmentCode = CStr(drCurrentRow.Item("DepartmentCode"))
                fldIntLocationID = CInt(drCurrentRow.Item("LocationID"))
                fldStrLocationCode = CStr(drCurrentRow.Item("LocationCode"))
                fldIntEmployeeID = CInt(drCurrentRow.Item("EmployeeID"))
                fldStrEmployeeCode = CStr(drCurrentRow.Item("EmployeeCode"))
                fldIntTaxID = CInt(drCurrentRow.Item("TaxID"))
                fldStrTaxCode = CStr(drCurrentRow.Item("TaxCode"))
                fldStrCustomerCode = CStr(drCurrentRow.Item("CustomerCode"))
                fldStrHeaderMemo = CStr(drCurrentRow.Item("HeaderMemo"))
                ' The meter values are stored as money and narrowed to Single here, so very large
                ' values lose precision.
                fldSngHourMeter = CSng(drCurrentRow.Item("HourMeter"))
                fldSngOdometer = CSng(drCurrentRow.Item("Odometer"))
                fldSngOtherMeter = CSng(drCurrentRow.Item("OtherMeter"))
                fldstrReason = CStr(drCurrentRow.Item("Reason"))
                fldstrRequestor = CStr(drCurrentRow.Item("Requestor"))
                fldSngROLabor = CSng(drCurrentRow.Item("ROLabor"))
                fldSngROParts = CSng(drCurrentRow.Item("ROParts"))
                fldSngROOther = CSng(drCurrentRow.Item("ROOther"))
                ' ROTotal comes from the select's computed column, that is, the sum of the three
                ' amounts read just above.
                fldSngROTotal = CSng(drCurrentRow.Item("ROTotal"))
            End If
        Else
            ' New-record defaults: nothing is posted, the ID is 0, the status is OPEN, all codes
            ' are empty and all numbers are zero.
            Posted = False
            fldIntROHeaderID = 0
            fldStrUserName = Space(0)
            fldStrAltRONumber = Space(0)
            ' A new record is scheduled for the same day as the last record added in this session,
            ' or for today if none has been added.
            fldD_DateScheduled = Me.LastAddDate
            fldD_EstimatedComplete = Nothing
            fldD_DateCompleted = Nothing
            fldD_DateCreated = Nothing
            fldIntDownTime = 0
            GetDownTimeString()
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

    ''' <summary>
    ''' Copies the editable fields into drCurrentRow ahead of an insert or update. ROHeaderID,
    ''' DateCreated and the amount columns are not written here, and drCurrentRow must already
    ''' exist.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        ' In add mode, the scheduled date is remembered so that the next new record defaults to it
        ' through GetCurrentRow.
        If bAddMode Then
            If IsDate(fldD_DateScheduled) Then
                LastAddDate = fldD_DateScheduled
            Else
                LastAddDate = Today
            End If
        End If
        ' SystemID always comes from this object, never from the fields, so a saved header belongs
        ' to the current system.
        drCurrentRow.Item("SystemID") = SystemID
        drCurrentRow.Item("UserName") = fldStrUserName
        drCurrentRow.Item("AlternateRONumber") = fldStrAltRONumber
        ' CDate("12:00:00 AM") is the Date minimum value, the same value as Nothing. An unset
        ' scheduled date is therefore saved as today rather than as NULL.
        If fldD_DateScheduled <> CDate("12:00:00 AM") Then
            drCurrentRow.Item("DateScheduled") = fldD_DateScheduled
        Else
            drCurrentRow.Item("DateScheduled") = Today
        End If
        ' An unset estimated completion or completed date is stored as DBNull. That is why the
        ' delete and update WHERE clauses have the NULL-match form for these columns.
        If fldD_EstimatedComplete <> CDate("12:00:00 AM") Then
            drCurrentRow.Item("EstimatedCompletion") = fldD_EstimatedComplete
        Else
            drCurrentRow.Item("EstimatedCompletion") = System.DBNull.Value
        End If
        If fldD_DateCompleted <> CDate("12:00:00 AM") Then
            drCurrentRow.Item("DateCompleted") = fldD_DateCompleted
        Else
            drCurrentRow.Item("DateCompleted") = System.DBNull.Value
        End If
        ' Down time is saved as the integer minute count; fldStrDownTime is display text only and
        ' is not saved.
        drCurrentRow.Item("DownTime") = fldIntDownTime
        drCurrentRow.Item("Status") = fldStrStatus
        drCurrentRow.Item("UnitID") = fldIntUnitID
        drCurrentRow.Item("RENumber") = fldStrRENumber
        drCurrentRow.Item("DepartmentID") = fldIntDepartmentID
        drCurrentRow.Item("LocationID") = fldIntLocationID
        drCurrentRow.Item("EmployeeID") = fldIntEmployeeID
        drCurrentRow.Item("TaxID") = fldIntTaxID
        drCurrentRow.Item("HeaderMemo") = fldStrHeaderMemo
        ' The Single meter values go into Double columns and are then sent as money parameters.
        drCurrentRow.Item("HourMeter") = fldSngHourMeter
        drCurrentRow.Item("Odometer") = fldSngOdometer
        drCurrentRow.Item("OtherMeter") = fldSngOtherMeter
        drCurrentRow.Item("Reason") = fldstrReason
        drCurrentRow.Item("Requestor") = fldstrRequestor
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        'This method is not used and should not be used with RO's
        'Instead AddWorkOrder should be used
    End Sub

    ''' <summary>
    ''' Names the key column, ROHeaderID, which is also the first column of dtMaster.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ROHeaderID"
        End Get
    End Property

    ''' <summary>
    ''' The connection, transaction and SystemID must be set before this is called, because they are
    ''' copied into clsDuePMs here. HasPMs and AddPMs copy them again, so later changes still reach
    ''' those calls.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        TableName = "ROHeaderTable"
        ' These strings must match the Case labels in CreateSelectCommand and the Look* methods
        ' exactly; "NO FILTER" matches none of them, and that is what turns the status test off.
        With colFilters
            .Add("OPEN")
            .Add("CLOSED")
            .Add("CANCELLED")
            .Add("SUSPENDED")
            .Add("NO FILTER")
        End With
        ' The default filter shows every status.
        Filter = "NO FILTER"
        ' The order added here is the order of the sort choices; the default is the numeric RO
        ' NUMBER sort.
        With Me.colSortOrders
            .Add(sortRONumber)
            .Add(sortAltRONumber)
            .Add(sortRENumber)
            .Add(sortUnitCode)
            .Add(sortDepartmentCode)
            .Add(sortEmployeeCode)
            .Add(sortLocationCode)
        End With
        SortOrder = sortRONumber
        'Initialize the type of search methods
        With colSearches
            ' These match the strTypeSearch cases in CreateSelectCommand. FIND FIRST has no case
            ' of its own and is handled by each Case Else as a >= search.
            .Add("FIND FIRST")
            .Add("CONTAINS")
            .Add("EXACT")
        End With
        TypeSearch = "FIND FIRST"
        ' The table name, filters, sort order and search type are all set before this call.
        InitializeDataTable()
        clsDuePMs.SQLConnection = SQLConnection
        clsDuePMs.Transaction = Transaction
        clsDuePMs.SystemID = SystemID
        clsDuePMs.InitializeClass()
    End Sub

    ''' <summary>
    ''' Appends read-only text columns for the header list to the grid's first existing table style,
    ''' then adds that style to the grid under the ROHeaderTable mapping. The grid must already hold
    ''' at least one table style, because TableStyles.Item(0) is read.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        'Set the basic information
        Dim tsTableHeading As New DataGridTableStyle
        Dim strMap As String
        Dim tbTextColumn As DataGridTextBoxColumn
        strMap = Me.FieldName
        tsTableHeading = dg.TableStyles.Item(0)
        'Add the columns
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            ' "d0" shows the integer ID with no decimals; the ID is also read-only and its editing
            ' text box is disabled, like every other column in this grid.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ROHeaderID"
            .HeaderText = "RO #"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            ' "g" shows both date and time for the creation stamp, while the other date columns
            ' use "d" for a short date only.
            .Format = "g"
            .FormatInfo = Nothing
            ' Empty NullText makes a NULL date show as a blank cell, which is common for the
            ' estimated and completed dates.
            .NullText = Space(0)
            .Alignment = HorizontalAlignment.Center
            .MappingName = "DateCreated"
            .HeaderText = "Created"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 105
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = "d"
            .FormatInfo = Nothing
            .NullText = Space(0)
            .Alignment = HorizontalAlignment.Center
            .MappingName = "DateScheduled"
            .HeaderText = "Scheduled"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 85
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = "d"
            .FormatInfo = Nothing
            .NullText = Space(0)
            .Alignment = HorizontalAlignment.Center
            .MappingName = "EstimatedCompletion"
            .HeaderText = "Est. Complete"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 85
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = "d"
            .FormatInfo = Nothing
            .NullText = Space(0)
            .Alignment = HorizontalAlignment.Center
            .MappingName = "DateCompleted"
            .HeaderText = "Completed"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 85
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "UnitCode"
            .HeaderText = "Unit ID"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "Status"
            .HeaderText = "RO Status"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 120
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 120
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "AlternateRONumber"
            .HeaderText = "Alt. RO #"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "RENumber"
            .HeaderText = "RE Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "DepartmentCode"
            .HeaderText = "Department"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "LocationCode"
            .HeaderText = "Location"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "EmployeeCode"
            .HeaderText = "Employee"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            ' "N2" shows two decimals with group separators, and the total below uses "c2" to show
            ' currency with two decimals.
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROLabor"
            .HeaderText = "Labor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROParts"
            .HeaderText = "Parts"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROOther"
            .HeaderText = "Other"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        tbTextColumn = New DataGridTextBoxColumn
        With tbTextColumn
            .Format = "c2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "ROTotal"
            .HeaderText = "Total"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        tsTableHeading.GridColumnStyles.Add(tbTextColumn)
        'Finish setting heading properties
        tsTableHeading.MappingName = "ROHeaderTable"
        'Now add the table style to the grid style
        dg.TableStyles.Add(tsTableHeading)
    End Sub

    ''' <summary>
    ''' Deletes every child row of one header within this object's transaction: inventory parts,
    ''' outside parts, labor and vendor rows, then the detail rows. The header row itself is not
    ''' deleted here.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        Dim cmdDelete As New System.Data.SqlClient.SqlCommand
        With cmdDelete
            ' Running on the shared connection and transaction means these deletes are committed
            ' or rolled back together with the rest of that transaction.
            .Transaction = Transaction
            .Connection = SQLConnection
            .CommandTimeout = constIntTimeOut
        End With
        ' The order matters: the first four deletes find their rows through joins on
        ' RODetailTable, so the detail rows must still exist until those deletes are done. intID
        ' is an Integer, so it is written into the SQL as a plain number.
        cmdDelete.CommandText = "Delete ROInventoryPartsTable " & _
            "From ROInventoryPartsTable Inner Join RODetailTable ON " & _
            "ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID " & _
            "Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
            "Where ROHeaderTable.ROHeaderID = " & intID & "; " & _
            "Delete ROOutsidePartsTable " & _
            "From ROOutsidePartsTable Inner Join RODetailTable ON " & _
            "ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID " & _
            "Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
            "Where ROHeaderTable.ROHeaderID = " & intID & _
            "; Delete ROLaborTable " & _
            "From ROLaborTable Inner Join RODetailTable ON " & _
            "ROLaborTable.RODetailID = RODetailTable.RODetailID " & _
            "Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
            "Where ROHeaderTable.ROHeaderID = " & intID & _
            "; Delete ROVendorTable " & _
            "From ROVendorTable Inner Join RODetailTable ON " & _
            "ROVendorTable.RODetailID = RODetailTable.RODetailID " & _
            "Inner Join ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID " & _
            "Where ROHeaderTable.ROHeaderID = " & intID & _
            "; Delete RODetailTable " & _
            "From RODetailTable Inner Join ROHeaderTable ON " & _
            "ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
            "Where ROHeaderTable.ROHeaderID = " & intID & ";"
        ' All five statements run as one batch, and an error in any of them comes back from this
        ' call.
        cmdDelete.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Tells callers how to treat Criteria: as a number only under RO NUMBER, and as text under
    ''' every other sort, matching the numeric branches in the command builders.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case Me.SortOrder
                Case sortRONumber
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns the saved ROHeaderID only under the RO NUMBER sort; with no row, an unsaved row or
    ''' any other sort it returns 0.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If Not IsNothing(drCurrentRow) Then
                If SortOrder = sortRONumber Then
                    If Not IsDBNull(drCurrentRow.Item(0)) Then
                        Return CInt(drCurrentRow.Item("ROHeaderID"))
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the key for the current sort: the ID as text for RO NUMBER, the alternate number for
    ''' ALT. RO NUMBER, and an empty string for any other sort, when there is no row, or for RO
    ''' NUMBER when the row is not saved yet.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If Me.SortOrder = sortRONumber Then
                If Not IsNothing(drCurrentRow) AndAlso Not IsDBNull(drCurrentRow.Item(0)) Then
                    Return CStr(drCurrentRow.Item("ROHeaderID"))
                Else
                    Return Space(0)
                End If
            ElseIf Me.SortOrder = sortAltRONumber Then
                ' Unlike the RO NUMBER branch, this returns the alternate number even when the row
                ' has not been saved yet.
                If Not IsNothing(drCurrentRow) Then
                    Return CStr(drCurrentRow.Item("AlternateRONumber"))
                Else
                    Return Space(0)
                End If
            Else
                Return Space(0)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Backing store for the default scheduled date of new records; it is set only by
    ''' SaveCurrentRow in add mode.
    ''' </summary>
    Private Property LastAddDate() As Date
        Get
            If IsDate(dLastAddDate) Then
                Return dLastAddDate
            Else
                Return Today
            End If
        End Get
        Set(ByVal Value As Date)
            dLastAddDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Asks clsDuePMs whether the current unit has PMs due. It uses fldIntUnitID, so the buffer
    ''' must hold the intended unit.
    ''' </summary>
    Public Function HasPMs() As Boolean
        clsDuePMs.SQLConnection = SQLConnection
        clsDuePMs.Transaction = Transaction
        clsDuePMs.SystemID = SystemID
        Return clsDuePMs.UnitHasDuePMs(fldIntUnitID)
    End Function

    ''' <summary>
    ''' Adds due PMs for the current unit to the current header. It passes fldIntROHeaderID, which
    ''' is 0 until the header has been saved and reloaded.
    ''' </summary>
    Public Sub AddPMs()
        clsDuePMs.SQLConnection = SQLConnection
        clsDuePMs.Transaction = Transaction
        clsDuePMs.SystemID = SystemID
        clsDuePMs.AddPMForUnit(fldIntUnitID, fldIntROHeaderID)
    End Sub

    ''' <summary>
    ''' Builds fldStrDownTime from the minute count. For example, 3725 minutes gives 2 days (2880),
    ''' then 14 hours (840 of the remaining 845), then 5 minutes, so the text is "2 D. 14 H. 5M.".
    ''' </summary>
    Public Sub GetDownTimeString()
        Dim intDays As Integer = 0
        Dim intHours As Integer = 0
        Dim intMinutes As Integer = 0
        ' Integer division (\) drops the remainder; 1440 is the number of minutes in a day.
        intDays = fldIntDownTime \ 1440
        intHours = (fldIntDownTime - intDays * 1440) \ 60
        ' What remains after removing whole days and hours is the minute count, always between 0
        ' and 59 when the total is not negative.
        intMinutes = fldIntDownTime - intDays * 1440 - intHours * 60
        Me.fldStrDownTime = intDays.ToString & " D. " & intHours.ToString & _
            " H. " & intMinutes.ToString & "M."
    End Sub
End Class
