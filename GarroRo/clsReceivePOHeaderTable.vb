' Maps a database table of purchase-order receipt headers onto a DataTable and a set of public
' fields by overriding the SQL and row hooks of clsTableStandard. The Create* methods build the
' parameterized insert, update and delete commands, and also the list and single-row lookup
' queries. Each query is narrowed to the current SystemID and shaped by the chosen sort order,
' search type and status filter. GetCurrentRow copies the current DataRow into the fld* fields,
' including joined PO, vendor, terms, location and employee codes, and SaveCurrentRow writes only
' the editable subset back. LookupID, LookupCode, FieldName and TypeCriteria all report values
' that depend on SortOrder.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Public Class clsReceivePOHeaderTable
    Inherits clsTableStandard
    
#Region "Sort Constants"
    ''' <summary>
    ''' Each sort constant is both the text listed in colSortOrders by InitializeClass and the value
    ''' compared with strSortOrder and SortOrder, so changing one string changes which query branch
    ''' runs.
    ''' </summary>
    Protected Const sortPONumber As String = "PO NUMBER"
    Protected Const sortVendorCode As String = "VENDOR CODE"
    Protected Const sortReceivePOHeaderID As String = "RECEIPT #"
#End Region

    
#Region "Class Properties"
    ''' <summary>
    ''' The fld* fields hold the current row for the form. Those marked Display or Calculated come
    ''' from joined tables or from arithmetic in GetCurrentRow, and SaveCurrentRow never copies them
    ''' back.
    ''' </summary>
    Public fldIntReceivePOHeaderID As Integer = 0  ' Int 
    Public fldIntPOHeaderID As Integer = 0  ' Int 
    Public fldStrUserName As String = Space(0)  ' VarChar 30
    Public fldStrStatus As String = Space(0)  ' VarChar 10
    Public fldDReceiptDate As DateTime = CDate(Nothing)  ' DateTime 8
    Public fldStrShippingNumber As String = Space(0)  ' VarChar 15
    Public fldIntQC_ID As Integer = 0  ' Int 
    Public fldStrQC_Code As String = Space(0)  ' VarChar 15   ' Display Field 
    Public fldIntAssistantID As Integer = 0  ' Int 
    Public fldStrAssistantCode As String = Space(0)  ' VarChar 15   ' Display Field 
    Public fldIntManagerID As Integer = 0  ' Int 
    Public fldStrManagerCode As String = Space(0)  ' VarChar 15   ' Display Field 
    Public fldStrNote As String = Space(0)  ' VarChar 80
    ''' <summary>
    ''' Amounts are kept as Single after conversion from decimal, which carries about seven
    ''' significant digits: 12345.67 still displays as 12345.67, but 12345678.91 becomes 12345679.
    ''' </summary>
    Public fldSngRecTotalPartCost As Single = 0  ' Money 8
    Public fldSngRecTotalSalesTax As Single = 0  ' Money 8
    Public fldSngRecTotalFreight As Single = 0  ' Money 8
    ''' <summary>
    ''' Not a table column; GetCurrentRow sets it to part cost plus sales tax plus freight of this
    ''' receipt.
    ''' </summary>
    Public fldSngTotalReceipt As Single = 0  ' Money 8   ' Calculated Field 
    Public fldSngPartsTaxRate As Single = 0  ' Money 8   ' Display Field 
    Public fldStrPONumber As String = Space(0)  ' VarChar 15   ' Display Field 
    Public fldDPoDate As DateTime = CDate(Nothing)  ' DateTime 8   ' Display Field 
    Public fldIntVendorID As Integer = 0  ' Int    ' Display Field 
    Public fldStrVendorCode As String = Space(0)  ' VarChar 15   ' Display Field 
    Public fldIntTermsID As Integer = 0  ' Int    ' Display Field 
    Public fldStrTermsCode As String = Space(0)  ' VarChar 15   ' Display Field 
    Public fldIntDueDays As Integer = 0  ' Int    ' Display Field 
    Public fldStrLocationCode As String = Space(0)  ' VarChar 15  ' Display Field
    ''' <summary>
    ''' The PO* amounts come from the linked purchase order through the join, so the ordered totals
    ''' can sit beside the received ones; fldSngPOReceipt is their sum.
    ''' </summary>
    Public fldSngPOPartCost As Single = 0  ' Money 8  ' Display Field
    Public fldSngPOSalesTax As Single = 0  ' Money 8  ' Display Field
    Public fldSngPOFreight As Single = 0  ' Money 8  ' Display Field
    Public fldSngPOReceipt As Single = 0  ' Money 8  ' Display Field   ' Calculated Field
    ''' <summary>
    ''' Holds the receipt date of the last row saved in add mode, starting as the day the object was
    ''' created, and GetCurrentRow gives new blank rows this date so receipts entered in a batch
    ''' share it.
    ''' </summary>
    Private dLastAddDate As Date = Today
#End Region

    Public Sub New()
        MyBase.New()
    End Sub
    
    
    ''' <summary>
    ''' Declares only the columns of the receipt header table itself; joined display columns such as
    ''' PONumber, VendorCode and the employee codes are not declared here. Money columns are typed
    ''' Double, and reads convert them through CDec.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("ReceivePOHeaderID", System.Type.GetType("System.Int32"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
            .Add("POHeaderID", System.Type.GetType("System.Int32"))
            .Add("UserName", System.Type.GetType("System.String"))
            .Add("Status", System.Type.GetType("System.String"))
            .Add("ReceiptDate", System.Type.GetType("System.DateTime"))
            .Add("ShippingNumber", System.Type.GetType("System.String"))
            .Add("QC_ID", System.Type.GetType("System.Int32"))
            .Add("AssistantID", System.Type.GetType("System.Int32"))
            .Add("ManagerID", System.Type.GetType("System.Int32"))
            .Add("Note", System.Type.GetType("System.String"))
            .Add("RecTotalPartCost", System.Type.GetType("System.Double"))
            .Add("RecTotalSalesTax", System.Type.GetType("System.Double"))
            .Add("RecTotalFreight", System.Type.GetType("System.Double"))
        End With
        dtMaster.TableName = "ReceivePOHeaderTable"
        ' The table joins dsMaster1 under the name ReceivePOHeaderTable, the same name SetDataGrid
        ' uses as its style MappingName.
        Me.dsMaster1.Tables.Add(dtMaster)
    End Sub





    ''' <summary>
    ''' Shared SELECT and JOIN text that CreateSelectCommand, CreateInsertCommand and
    ''' CreateUpdateCommand each extend with their own WHERE clause, so it must end without one.
    ''' Every join is INNER, so a receipt appears only when its QC, assistant and manager IDs each
    ''' match an employee and its PO, vendor, terms and location rows all exist. The employee table
    ''' is joined three times under aliases to give three separate codes.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return ("SELECT ReceivePOHeaderTable.ReceivePOHeaderID, ReceivePOHeaderTable.SystemID, ReceivePOHeaderTable.POHeaderID, " _
                & "ReceivePOHeaderTable.UserName, ReceivePOHeaderTable.Status, ReceivePOHeaderTable.ReceiptDate, " _
                & "ReceivePOHeaderTable.ShippingNumber, ReceivePOHeaderTable.QC_ID, ReceivePOHeaderTable.AssistantID, " _
                & "ReceivePOHeaderTable.ManagerID, ReceivePOHeaderTable.Note, ReceivePOHeaderTable.RecTotalPartCost, " _
                & "ReceivePOHeaderTable.RecTotalSalesTax, ReceivePOHeaderTable.RecTotalFreight, " _
                & "EmployeeMasterTable.EmployeeCode AS QC_Code, EmployeeMasterTable_1.EmployeeCode AS AssistantCode, " _
                & "EmployeeMasterTable_2.EmployeeCode AS ManagerCode, POHeaderTable.PODate, POHeaderTable.PONumber, " _
                & "POHeaderTable.POPartCost, POHeaderTable.POSalesTax, POHeaderTable.POFreight, VendorCodeTable.VendorID, " _
                & "VendorCodeTable.VendorCode, VendorCodeTable.PartsTaxRate, VendorCodeTable.TermsID, " _
                & "TermsCodeTable.TermsCode, TermsCodeTable.DueDays, LocationCodeTable.LocationCode " _
                & "FROM ReceivePOHeaderTable " _
                & "INNER JOIN EmployeeMasterTable ON ReceivePOHeaderTable.QC_ID = EmployeeMasterTable.EmployeeID " _
                & "INNER JOIN EmployeeMasterTable EmployeeMasterTable_1 ON ReceivePOHeaderTable.AssistantID = EmployeeMasterTable_1.EmployeeID " _
                & "INNER JOIN EmployeeMasterTable EmployeeMasterTable_2 ON ReceivePOHeaderTable.ManagerID = EmployeeMasterTable_2.EmployeeID " _
                & "INNER JOIN POHeaderTable ON ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID " _
                & "INNER JOIN VendorCodeTable ON POHeaderTable.VendorID = VendorCodeTable.VendorID " _
                & "INNER JOIN TermsCodeTable ON VendorCodeTable.TermsID = TermsCodeTable.TermsID " _
                & "INNER JOIN LocationCodeTable ON POHeaderTable.LocationID = LocationCodeTable.LocationID ")

    End Function


    ''' <summary>
    ''' Optimistic delete: each parameter reads the Original version of its column, so the row is
    ''' removed only if the stored values still equal those first loaded, and zero rows are affected
    ''' if any of them changed meanwhile.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_ReceivePOHeaderID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReceivePOHeaderID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AssistantID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AssistantID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ManagerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ManagerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Note", System.Data.SqlDbType.VarChar, 80, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Note", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_POHeaderID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "POHeaderID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_QC_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QC_ID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReceiptDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReceiptDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ShippingNumber", System.Data.SqlDbType.VarChar, 15, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ShippingNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RecTotalFreight", System.Data.SqlDbType.Money, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "RecTotalFreight", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName", System.Data.DataRowVersion.Original, Nothing))
        End With
        ' ReceiptDate is the only condition that also matches when both sides are NULL; the others
        ' use plain equality, which in SQL never matches NULL, so those columns need values for
        ' the delete to find its row.
        cmdSQLDelete.CommandText = "DELETE FROM ReceivePOHeaderTable WHERE (ReceivePOHeaderID = @Original_ReceivePOHeaderID) AND " _
                & "(AssistantID = @Original_AssistantID) AND (ManagerID = @Original_ManagerID) AND " _
                & "(Note = @Original_Note) AND (POHeaderID = @Original_POHeaderID) AND (QC_ID = @Original_QC_ID) AND " _
                & "(ReceiptDate = @Original_ReceiptDate OR @Original_ReceiptDate IS NULL AND ReceiptDate IS NULL) AND " _
                & "(ShippingNumber = @Original_ShippingNumber) AND (Status = @Original_Status) AND " _
                & "(SystemID = @Original_SystemID) AND (RecTotalFreight = @Original_RecTotalFreight) AND " _
                & "(UserName = @Original_UserName)"

    End Sub
    

    ''' <summary>
    ''' Writes the eleven editable columns; ReceivePOHeaderID is generated by the database, and
    ''' RecTotalPartCost and RecTotalSalesTax are not part of the insert.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        ' This builds the INSERT SQL Statement and Parameters.
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@POHeaderID", System.Data.SqlDbType.Int, 4, "POHeaderID"))
            .Add(New SqlParameter("@UserName", System.Data.SqlDbType.VarChar, 30, "UserName"))
            .Add(New SqlParameter("@Status", System.Data.SqlDbType.VarChar, 10, "Status"))
            .Add(New SqlParameter("@ReceiptDate", System.Data.SqlDbType.DateTime, 8, "ReceiptDate"))
            .Add(New SqlParameter("@ShippingNumber", System.Data.SqlDbType.VarChar, 15, "ShippingNumber"))
            .Add(New SqlParameter("@QC_ID", System.Data.SqlDbType.Int, 4, "QC_ID"))
            .Add(New SqlParameter("@AssistantID", System.Data.SqlDbType.Int, 4, "AssistantID"))
            .Add(New SqlParameter("@ManagerID", System.Data.SqlDbType.Int, 4, "ManagerID"))
            .Add(New SqlParameter("@Note", System.Data.SqlDbType.VarChar, 80, "Note"))
            .Add(New SqlParameter("@RecTotalFreight", System.Data.SqlDbType.Money, 8, "RecTotalFreight"))
        End With
        ' The SELECT appended after the INSERT reruns the shared join for the row whose key is
        ' @@IDENTITY, the identity just generated in this session, so the new row comes back with
        ' its key and its joined display codes.
        cmdSQLInsert.CommandText = "INSERT INTO ReceivePOHeaderTable(SystemID, POHeaderID, UserName, Status, ReceiptDate, " _
                & "ShippingNumber, QC_ID, AssistantID, ManagerID, RecTotalFreight, Note) " _
                & "VALUES (@SystemID, @POHeaderID, @UserName, @Status, @ReceiptDate, @ShippingNumber, " _
                & "@QC_ID, @AssistantID, @ManagerID, @RecTotalFreight, @Note); " & Me.GetBasicSelectCommand() _
                & "  WHERE (ReceivePOHeaderID = @@IDENTITY)"

    End Sub
    
    ''' <summary>
    ''' Builds the list query from three inputs: strSortOrder picks the column to match and order
    ''' by, strTypeSearch picks how Criteria is matched, and Filter adds an optional status test.
    ''' Quotes in Criteria and Filter are doubled before they are placed in the SQL text.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        Dim sCriteria As String = Space(0)
        Dim sOrderBy As String = Space(0)
        Select Case Me.strSortOrder
            Case sortPONumber
                sOrderBy = "POHeaderTable.PONumber, ReceivePOHeaderTable.ReceivePOHeaderID"
                ' Example: sort PO NUMBER, Criteria O'Brien and type CONTAINS give PONumber Like
                ' '%O''Brien%'. Any type other than EXACT or CONTAINS, including the default FIND
                ' FIRST, gives PONumber >= 'O''Brien', which lists from that value onward.
                Select Case (Me.strTypeSearch)
                    Case ("EXACT")
                        sCriteria = " Where (POHeaderTable.PONumber  = '" & Replace(Me.Criteria, "'", "''") & "') "
                    Case ("CONTAINS")
                        sCriteria = " Where (POHeaderTable.PONumber Like '%" & Replace(Me.Criteria, "'", "''") & "%') "
                    Case Else
                        sCriteria = " Where (POHeaderTable.PONumber  >= '" & Replace(Me.Criteria, "'", "''") & "') "
                End Select
            Case sortVendorCode
                ' Vendor, then PO number, then receipt ID gives a fixed order when one vendor has
                ' many receipts or one PO has several receipts.
                sOrderBy = "VendorCodeTable.VendorCode, POHeaderTable.PONumber, ReceivePOHeaderTable.ReceivePOHeaderID"
                Select Case (Me.strTypeSearch)
                    Case ("EXACT")
                        sCriteria = " Where (VendorCodeTable.VendorCode  = '" & Replace(Me.Criteria, "'", "''") & "') "
                    Case ("CONTAINS")
                        sCriteria = " Where (VendorCodeTable.VendorCode Like '%" & Replace(Me.Criteria, "'", "''") & "%') "
                    Case Else
                        sCriteria = " Where (VendorCodeTable.VendorCode  >= '" & Replace(Me.Criteria, "'", "''") & "') "
                End Select
            ' Any other sort, RECEIPT # included, matches on the numeric key. Val reads leading
            ' digits and CLng rounds, so Criteria 12abc becomes >= 12, and an empty Criteria
            ' becomes >= 0, which lists every receipt.
            Case Else
                sCriteria = " Where (ReceivePOHeaderTable.ReceivePOHeaderID  >= " & CStr(CLng(Val(Me.Criteria))) & ") "
                sOrderBy = "ReceivePOHeaderTable.ReceivePOHeaderID"
        End Select

        ' NO FILTER leaves status unrestricted; OPEN or POSTED, the other two choices from
        ' InitializeClass, keep only receipts in that status.
        If Not (Me.Filter = "NO FILTER") Then
            sCriteria &= " AND (ReceivePOHeaderTable.Status = '" & Replace(Me.Filter, "'", "''") & "') "
        End If
        ' Every branch above starts a WHERE, so these AND clauses always have something to attach
        ' to; the SystemID test keeps each system's receipts apart.
        sCriteria &= " AND (ReceivePOHeaderTable.SystemID = " & CStr(Me.SystemID) & ") "
        ' Finally build the SQL Statement.
        Me.cmdSQLSelect.CommandText = Me.GetBasicSelectCommand & sCriteria & " Order By " & sOrderBy & ";"

    End Sub
    

    ''' <summary>
    ''' Optimistic update: new values come from the Current version of each column and the WHERE
    ''' compares the Original version, so the update affects zero rows if the stored row changed
    ''' after loading.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@POHeaderID", System.Data.SqlDbType.Int, 4, "POHeaderID"))
            .Add(New SqlParameter("@UserName", System.Data.SqlDbType.VarChar, 30, "UserName"))
            .Add(New SqlParameter("@Status", System.Data.SqlDbType.VarChar, 10, "Status"))
            .Add(New SqlParameter("@ReceiptDate", System.Data.SqlDbType.DateTime, 8, "ReceiptDate"))
            .Add(New SqlParameter("@ShippingNumber", System.Data.SqlDbType.VarChar, 15, "ShippingNumber"))
            .Add(New SqlParameter("@QC_ID", System.Data.SqlDbType.Int, 4, "QC_ID"))
            .Add(New SqlParameter("@AssistantID", System.Data.SqlDbType.Int, 4, "AssistantID"))
            .Add(New SqlParameter("@ManagerID", System.Data.SqlDbType.Int, 4, "ManagerID"))
            .Add(New SqlParameter("@RecTotalFreight", System.Data.SqlDbType.Money, 8, "RecTotalFreight"))
            .Add(New SqlParameter("@Note", System.Data.SqlDbType.VarChar, 80, "Note"))
            .Add(New SqlParameter("@Original_ReceivePOHeaderID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReceivePOHeaderID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AssistantID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AssistantID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ManagerID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ManagerID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Note", System.Data.SqlDbType.VarChar, 80, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Note", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_POHeaderID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "POHeaderID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_QC_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QC_ID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ReceiptDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ReceiptDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_ShippingNumber", System.Data.SqlDbType.VarChar, 15, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ShippingNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Status", System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName", System.Data.DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_RecTotalFreight", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RecTotalFreight", System.Data.DataRowVersion.Original, Nothing))
            ' Carries the current key for the trailing SELECT, kept apart from
            ' @Original_ReceivePOHeaderID, which the UPDATE's WHERE uses.
            .Add(New SqlParameter("@ReceivePOHeaderID", System.Data.SqlDbType.Int, 4, "ReceivePOHeaderID"))
        End With
        ' The SELECT after the UPDATE returns the saved row through the shared join, so codes tied
        ' to changed IDs come back with it; for example, a new QC_ID brings its new QC_Code.
        cmdSQLUpdate.CommandText = "UPDATE ReceivePOHeaderTable SET SystemID = @SystemID, POHeaderID = @POHeaderID, " _
                & "UserName = @UserName, Status = @Status, ReceiptDate = @ReceiptDate, " _
                & "ShippingNumber = @ShippingNumber, QC_ID = @QC_ID, AssistantID = @AssistantID, " _
                & "ManagerID = @ManagerID, RecTotalFreight = @RecTotalFreight, Note = @Note " _
                & "WHERE (ReceivePOHeaderID = @Original_ReceivePOHeaderID) AND " _
                & "(AssistantID = @Original_AssistantID) AND (ManagerID = @Original_ManagerID) AND " _
                & "(Note = @Original_Note) AND (POHeaderID = @Original_POHeaderID) AND " _
                & "(QC_ID = @Original_QC_ID) AND " _
                & "(ReceiptDate = @Original_ReceiptDate OR @Original_ReceiptDate IS NULL AND ReceiptDate IS NULL) AND " _
                & "(ShippingNumber = @Original_ShippingNumber) AND (Status = @Original_Status) AND " _
                & "(SystemID = @Original_SystemID) AND " _
                & "(UserName = @Original_UserName); " _
                & Me.GetBasicSelectCommand() _
                & " WHERE (ReceivePOHeaderID = @ReceivePOHeaderID)"

    End Sub
    
    
    ''' <summary>
    ''' Finds the single record just after Criteria in the current order. Under PO NUMBER sort it
    ''' takes the first PONumber greater than Criteria; under any other sort, vendor code included,
    ''' it takes the first ID greater than Criteria. Only ID and PONumber are returned, and the text
    ''' replaces the select command.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        Dim sSQL As String = Space(0)
        Dim sCriteria As String = Space(0)
        sSQL = "Select Top 1 ReceivePOHeaderID, POHeaderTable.PONumber From ReceivePOHeaderTable " _
                & "Inner Join POHeaderTable ON ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID "


        ' Example: Criteria PO100 returns the lowest PONumber above PO100 in this SystemID, or no
        ' row when PO100 is the last.
        If Me.strSortOrder = sortPONumber.ToUpper Then
            sSQL &= sCriteria & " WHERE  PONumber  > '" & Replace(Me.Criteria, "'", "''") & "' "
            sSQL &= " AND (ReceivePOHeaderTable.SystemID = " & CStr(Me.SystemID) & ") "
            sSQL &= " Order By PONumber;"
        Else
            ' Criteria goes through Val and CLng here too, so a non-numeric value is read as 0 and
            ' the next record is the lowest ID above 0.
            sSQL &= sCriteria & " WHERE ReceivePOHeaderID  > " & CStr(CLng(Val(Me.Criteria))) & " "
            sSQL &= " AND (ReceivePOHeaderTable.SystemID = " & CStr(Me.SystemID) & ") "
            sSQL &= " Order By ReceivePOHeaderID;"
        End If

        Me.cmdSQLSelect.CommandText = sSQL

    End Sub
    
    ''' <summary>
    ''' Mirror of CreateLookForward: a strict less-than with descending order makes TOP 1 the record
    ''' just before Criteria.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        Dim sSQL As String = Space(0)
        Dim sCriteria As String = Space(0)
        sSQL = "Select Top 1 ReceivePOHeaderID, POHeaderTable.PONumber From ReceivePOHeaderTable " _
                & "Inner Join POHeaderTable ON ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID "


        If Me.strSortOrder = sortPONumber.ToUpper Then

            sSQL &= sCriteria & "  WHERE PONumber < '" & Replace(Me.Criteria, "'", "''") & "' "
            sSQL &= " AND (ReceivePOHeaderTable.SystemID = " & CStr(Me.SystemID) & ") "
            sSQL &= " Order By PONumber DESC;"
        Else
            ' A Criteria of 0, as when no record is loaded, is raised to 999999999 so that moving
            ' back starts from the highest receipt ID below that value.
            If Me.Criteria = "0" Then Me.Criteria = "999999999"
            sSQL &= sCriteria & "  WHERE ReceivePOHeaderID  < " & CStr(CLng(Val(Me.Criteria))) & " "
            sSQL &= " AND (ReceivePOHeaderTable.SystemID = " & CStr(Me.SystemID) & ") "
            sSQL &= " Order By ReceivePOHeaderID DESC;"
        End If


        Me.cmdSQLSelect.CommandText = sSQL

    End Sub
    
    ''' <summary>
    ''' Positions on a typed value: &gt;= returns the exact match when it exists, otherwise the next
    ''' value in order; under ID sort, Criteria 0 returns the lowest ID.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        Dim sSQL As String = Space(0)
        Dim sCriteria As String = Space(0)
        sSQL = "Select Top 1 ReceivePOHeaderID, POHeaderTable.PONumber From ReceivePOHeaderTable " _
                & "Inner Join POHeaderTable ON ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID "

        If Me.strSortOrder = sortPONumber Then

            sSQL &= sCriteria & "  WHERE PONumber  >= '" & Replace(Me.Criteria, "'", "''") & "' "
            sSQL &= " AND (ReceivePOHeaderTable.SystemID = " & CStr(Me.SystemID) & ") "
            sSQL &= " Order By PONumber;"
        Else
            sSQL &= sCriteria & "  WHERE ReceivePOHeaderID  >= " & CStr(CLng(Val(Me.Criteria))) & " "
            sSQL &= " AND (ReceivePOHeaderTable.SystemID = " & CStr(Me.SystemID) & ") "
            sSQL &= " Order By ReceivePOHeaderID;"
        End If
        Me.cmdSQLSelect.CommandText = sSQL

    End Sub
    

    ''' <summary>
    ''' Fetches the row keyed by LookupID, still restricted to this SystemID; LookupID reads
    ''' ReceivePOHeaderID from drCurrentRow and is 0 when there is no row.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        Me.cmdSQLSelect.CommandText = "Select Top 1 ReceivePOHeaderID, POHeaderTable.PONumber From ReceivePOHeaderTable " _
                & "Inner Join POHeaderTable ON ReceivePOHeaderTable.POHeaderID = POHeaderTable.POHeaderID " _
                & " Where ReceivePOHeaderID  = " & Me.LookupID.ToString _
                & " AND (ReceivePOHeaderTable.SystemID = " & CStr(Me.SystemID) & ") " _
                & " Order By ReceivePOHeaderID;"

    End Sub


#Region "Subclass override"
    ''' <summary>
    ''' Copies drCurrentRow into the fld* fields, or resets them to new-record defaults when there
    ''' is no usable row.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim bWasNull As Boolean = False
        ' A row counts as empty when it is missing, is detached from its table, or has a null
        ' second column.
        If IsNothing(drCurrentRow) = True Then
            bWasNull = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bWasNull = True
        ElseIf IsDBNull(drCurrentRow(1)) = True Then
            bWasNull = True
        End If
        If bWasNull = False Then
            Me.fldIntReceivePOHeaderID = CInt(drCurrentRow("ReceivePOHeaderID"))
            Me.fldStrPONumber = CStr(drCurrentRow("PONumber"))
            Me.fldIntPOHeaderID = CInt(drCurrentRow("POHeaderID"))
            ' During a lookup only the key, PO number and PO header ID are read, and the other
            ' fields keep their previous values.
            If PerformingLookup = False Then
                Me.fldStrUserName = CStr(drCurrentRow("UserName"))
                Me.fldStrStatus = CStr(drCurrentRow("Status"))
                ' A null ReceiptDate is shown as today's date; PODate below is handled the same
                ' way.
                If IsDBNull(drCurrentRow("ReceiptDate")) = False Then
                    Me.fldDReceiptDate = CDate(drCurrentRow("ReceiptDate"))
                Else
                    Me.fldDReceiptDate = Today
                End If
                Me.fldStrShippingNumber = CStr(drCurrentRow("ShippingNumber"))

                Me.fldIntQC_ID = CInt(drCurrentRow("QC_ID"))
                Me.fldStrQC_Code = CStr(drCurrentRow("QC_Code"))
                Me.fldIntAssistantID = CInt(drCurrentRow("AssistantID"))
                Me.fldStrAssistantCode = CStr(drCurrentRow("AssistantCode"))
                Me.fldIntManagerID = CInt(drCurrentRow("ManagerID"))
                Me.fldStrManagerCode = CStr(drCurrentRow("ManagerCode"))
                Me.fldStrNote = CStr(drCurrentRow("Note"))

                ' Money may arrive as Decimal or Double, so CDec brings it to one type before the
                ' Single conversion. CDec throws on DBNull, so these columns must hold values.
                Me.fldSngRecTotalFreight = Convert.ToSingle(CDec(drCurrentRow("RecTotalFreight")))
                Me.fldSngRecTotalPartCost = Convert.ToSingle(CDec(drCurrentRow("RecTotalPartCost")))
                Me.fldSngRecTotalSalesTax = Convert.ToSingle(CDec(drCurrentRow("RecTotalSalesTax")))
                ' Example: parts 100.00, tax 8.25 and freight 12.50 give a receipt total of
                ' 120.75.
                Me.fldSngTotalReceipt = Me.fldSngRecTotalPartCost + Me.fldSngRecTotalSalesTax + Me.fldSngRecTotalFreight
                Me.fldSngPartsTaxRate = Convert.ToSingle(CDec(drCurrentRow("PartsTaxRate")))
                If IsDBNull(drCurrentRow("PODate")) = False Then
                    Me.fldDPoDate = CDate(drCurrentRow("PODate"))
                Else
                    Me.fldDPoDate = Today
                End If

                Me.fldIntVendorID = CInt(drCurrentRow("VendorID"))
                Me.fldStrVendorCode = CStr(drCurrentRow("VendorCode"))
                Me.fldIntTermsID = CInt(drCurrentRow("TermsID"))
                Me.fldStrTermsCode = CStr(drCurrentRow("TermsCode"))
                Me.fldIntDueDays = CInt(drCurrentRow("DueDays"))
                Me.fldStrLocationCode = CStr(drCurrentRow("LocationCode"))
                Me.fldSngPOFreight = Convert.ToSingle(CDec(drCurrentRow("POFreight")))
                Me.fldSngPOPartCost = Convert.ToSingle(CDec(drCurrentRow("POPartCost")))
                Me.fldSngPOSalesTax = Convert.ToSingle(CDec(drCurrentRow("POSalesTax")))
                ' The same sum taken over the PO's ordered amounts, for comparison with the
                ' receipt total.
                Me.fldSngPOReceipt = Me.fldSngPOPartCost + fldSngPOSalesTax + Me.fldSngPOFreight
            End If

        Else ' This clears values when there is the new row is all null
            ' New-record defaults are status OPEN and a receipt date taken from LastAddDate; every
            ' ID, code and amount returns to 0 or empty text.
            Me.fldIntReceivePOHeaderID = 0
            Me.fldStrPONumber = Space(0)
            Me.fldIntPOHeaderID = 0
            Me.fldStrUserName = Space(0)
            Me.fldStrStatus = "OPEN"
            If IsDBNull(LastAddDate) = False Then
                Me.fldDReceiptDate = LastAddDate
            Else
                Me.fldDReceiptDate = Today
            End If

            Me.fldStrShippingNumber = Space(0)

            Me.fldIntQC_ID = 0
            Me.fldStrQC_Code = Space(0)
            Me.fldIntAssistantID = 0
            Me.fldStrAssistantCode = Space(0)
            Me.fldIntManagerID = 0
            Me.fldStrManagerCode = Space(0)
            Me.fldStrNote = Space(0)

            Me.fldSngRecTotalFreight = 0
            Me.fldSngRecTotalPartCost = 0
            Me.fldSngRecTotalSalesTax = 0
            Me.fldSngTotalReceipt = 0
            Me.fldSngPartsTaxRate = 0
            Me.fldDPoDate = Today
            Me.fldIntVendorID = 0
            Me.fldStrVendorCode = Space(0)
            Me.fldIntTermsID = 0
            Me.fldStrTermsCode = Space(0)
            Me.fldIntDueDays = 0
            Me.fldStrLocationCode = Space(0)
            Me.fldSngPOFreight = 0
            Me.fldSngPOPartCost = 0
            Me.fldSngPOSalesTax = 0
            Me.fldSngPOReceipt = 0

        End If

    End Sub
    ' This method takes the current class data and updates the Row in the table.
    Protected Overrides Sub SaveCurrentRow()
        ' In add mode the receipt date is remembered before saving, so the next blank row opened
        ' by GetCurrentRow starts with the same date.
        If bAddMode Then
            If IsDate(Me.fldDPoDate) = True Then
                LastAddDate = Me.fldDReceiptDate
            Else
                LastAddDate = Today
            End If
        End If
        ' SystemID comes from the base class setting rather than a field, so each saved row
        ' belongs to the current system. Only the columns that the insert and update commands
        ' write are set here.
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("POHeaderID") = Me.fldIntPOHeaderID
        drCurrentRow("UserName") = Me.fldStrUserName
        drCurrentRow("Status") = Me.fldStrStatus
        drCurrentRow("ReceiptDate") = Me.fldDReceiptDate
        drCurrentRow("ShippingNumber") = Me.fldStrShippingNumber
        drCurrentRow("QC_ID") = Me.fldIntQC_ID
        drCurrentRow("AssistantID") = Me.fldIntAssistantID
        drCurrentRow("ManagerID") = Me.fldIntManagerID
        drCurrentRow("Note") = Me.fldStrNote

        ' Freight is the only total copied back; part cost and sales tax are read into fields by
        ' GetCurrentRow but not written by this method.
        drCurrentRow("RecTotalFreight") = Me.fldSngRecTotalFreight
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' no code if from lookup, it can not get add here
    End Sub


    ''' <summary>
    ''' RECEIPT # sort maps to the ReceivePOHeaderID column; every other sort, vendor code included,
    ''' maps to PONumber.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String

        Get
            ' return text
            If Me.SortOrder = clsReceivePOHeaderTable.sortReceivePOHeaderID Then
                Return "ReceivePOHeaderID"
            Else
                Return "PONumber"
            End If
        End Get
    End Property


    ''' <summary>
    ''' Sets the table name, filters, sort orders and search types with their defaults, then calls
    ''' InitializeDataTable once all of those are in place.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        Me.TableName = "ReceivePOHeaderTable"
        ' Initialize filter information for this type of table.
        With Me.colFilters

            ' CreateSelectCommand compares these status values with ReceivePOHeaderTable.Status;
            ' NO FILTER is the value that skips that test.
            .Add("OPEN")
            .Add("POSTED")
            .Add("NO FILTER")

        End With
        Me.Filter = "NO FILTER"
        ' Do same for the sort orders.
        With (Me.colSortOrders)
            .Add(clsReceivePOHeaderTable.sortReceivePOHeaderID)
            .Add(clsReceivePOHeaderTable.sortPONumber)
            .Add(clsReceivePOHeaderTable.sortVendorCode)
        End With
        Me.SortOrder = clsReceivePOHeaderTable.sortReceivePOHeaderID

        ' Only FIND FIRST and CONTAINS are offered here, which lead CreateSelectCommand to its >=
        ' and Like branches.
        With (Me.colSearches)
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        Me.TypeSearch = "FIND FIRST"
        InitializeDataTable()

    End Sub
    ''' <summary>
    ''' Appends eight read-only text columns to the first table style already on the grid, then adds
    ''' that style with MappingName ReceivePOHeaderTable so it binds to dtMaster by table name.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)


        Dim TableStyle As New System.Windows.Forms.DataGridTableStyle
        Dim ColumnStyle As System.Windows.Forms.DataGridTextBoxColumn
        Dim FieldLook As String
        FieldLook = Me.FieldName ' Do this so that the FieldName property is not invoked for each row
        ' In this routine the code will set the column types and form the grid.
        ' Set the properties that are common to all the tables.
        ' The danger is that you have to name your objects standard
        TableStyle = dg.TableStyles.Item(0)
        ColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
        With ColumnStyle
            ' d0 shows the integer key with no decimals or separators, for example 1205.
            .Format = "d0"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "ReceivePOHeaderID"
            .HeaderText = "Tran #"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        TableStyle.GridColumnStyles.Add(ColumnStyle)
          
        ColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
        With ColumnStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Status"
            .HeaderText = "Status"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        TableStyle.GridColumnStyles.Add(ColumnStyle)
        ColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
        With ColumnStyle
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "PONumber"
            .HeaderText = "PO Number"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        TableStyle.GridColumnStyles.Add(ColumnStyle)
        ColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
        With ColumnStyle
            ' d gives the culture's short date pattern.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "ReceiptDate"
            .HeaderText = "Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 70
        End With
        TableStyle.GridColumnStyles.Add(ColumnStyle)
        ColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
        With ColumnStyle
            .Format = ""
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Left
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 150
        End With
        TableStyle.GridColumnStyles.Add(ColumnStyle)
        ColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
        With ColumnStyle
            ' N2 shows two decimals with group separators; for example, 1234.5 appears as
            ' 1,234.50.
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "RecTotalPartCost"
            .HeaderText = "Part Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        TableStyle.GridColumnStyles.Add(ColumnStyle)
        ColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
        With ColumnStyle
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "RecTotalSalesTax"
            .HeaderText = "SalesTax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        TableStyle.GridColumnStyles.Add(ColumnStyle)
        ColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
        With ColumnStyle
            .Format = "N2"
            .FormatInfo = Nothing
            .Alignment = HorizontalAlignment.Right
            .MappingName = "RecTotalFreight"
            .HeaderText = "Freight"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 80
        End With
        TableStyle.GridColumnStyles.Add(ColumnStyle)


        ' The DataGrid applies these column styles only when this mapping name equals
        ' dtMaster.TableName.
        TableStyle.MappingName = "ReceivePOHeaderTable"
        dg.TableStyles.Add(TableStyle)


    End Sub


    ''' <summary>
    ''' Removes the receipt's detail lines on the base class's connection and inside whatever
    ''' transaction Me.Transaction holds. The key comes from fldIntReceivePOHeaderID, so that field
    ''' must hold the header being deleted when this runs; intID is not read.
    ''' </summary>
    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        ' Method is call to delete any records that are related 
        Dim cmd As New SqlCommand
        With cmd
            .CommandTimeout = constIntTimeOut
            .Connection = Me.cnLocal
            .Transaction = Me.Transaction
            .CommandText = "Delete From ReceivePODetailTable Where ReceivePOHeaderID = " & CStr(Me.fldIntReceivePOHeaderID) & ";"
        End With
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Criteria is numeric for the RECEIPT # sort; every other sort treats it as text.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' -1 Will be to wild where situations
            ' 0 text
            ' 1 and number
            ' 2 will be for the Date criteria
            Select Case Me.SortOrder
                Case clsReceivePOHeaderTable.sortReceivePOHeaderID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns 0 when there is no current row or its first column is null, which also covers a
    ''' blank new row.
    ''' </summary>
    Public Overrides ReadOnly Property LookupID() As Integer
        Get
            If IsNothing(drCurrentRow) = False Then
                If IsDBNull(drCurrentRow.Item(0)) = False Then
                    ' Return the appropriate lookup properties.
                    ' This value will be return for the lookup return id method.
                    Return CInt(drCurrentRow.Item("ReceivePOHeaderID"))
                Else
                    Return 0
                End If
            Else
                Return 0

            End If

        End Get
    End Property

    ''' <summary>
    ''' Under PO NUMBER sort the PO number is the code; under any other sort the receipt ID is
    ''' returned as text, so 1205 becomes "1205". Empty text stands for no row or a null value.
    ''' </summary>
    Public Overrides ReadOnly Property LookupCode() As String
        Get
            If IsNothing(drCurrentRow) = False Then
                Select Case Me.SortOrder.ToUpper
                    Case clsReceivePOHeaderTable.sortPONumber.ToUpper
                        If IsDBNull(drCurrentRow.Item("PONumber")) = False Then
                            ' Return the appropriate property.
                            ' This value will be return for the key value for the lookup value code.
                            Return CType(drCurrentRow.Item("PONumber"), String)
                        Else
                            Return Space(0)
                        End If
                    Case Else
                        If IsDBNull(drCurrentRow.Item(0)) Then Return Space(0)
                        Return CType(drCurrentRow.Item("ReceivePOHeaderID"), String)
                End Select

            Else
                Return Space(0)

            End If

        End Get
    End Property

    ''' <summary>
    ''' Wraps dLastAddDate; GetCurrentRow reads it for blank rows, and SaveCurrentRow sets it in add
    ''' mode.
    ''' </summary>
    Private Property LastAddDate() As Date
        Get
            If IsDate(Me.dLastAddDate) = True Then
                Return (Me.dLastAddDate)
            Else
                Return Today
            End If
        End Get
        Set(ByVal Value As Date)
            Me.dLastAddDate = Value

        End Set
    End Property

#End Region ' subclass overrides

End Class
