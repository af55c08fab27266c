''' <summary>
''' Moves payroll time entries, each being hours worked by an employee between a beginning and an
''' ending date, between a local DataTable and the PayRollTimeTable database table by overriding the
''' hooks of clsTableStandard. CreateTable shapes the local table. The Create*Command methods build
''' the select, insert, update and delete commands around one shared joined SELECT. GetCurrentRow
''' and SaveCurrentRow copy values between the current DataRow and the public fld* fields. The
''' chosen sort order and search type decide the WHERE and ORDER BY of the select, and TypeCriteria
''' tells callers whether the criteria should be a date or text.
''' </summary>
Public Class clsPayrollTimeTable
    Inherits clsTableStandard

#Region "Constants"
    ''' <summary>
    ''' Sort order names that CreateSelectCommand and TypeCriteria compare against, and that
    ''' InitializeClass offers as choices; the text must match exactly.
    ''' </summary>
    Public Const sortEmployeeCode As String = "EMPLOYEE CODE"
    Public Const sortBeginningDate As String = "BEGINNING DATE"
#End Region

#Region "Field Variables"
    ''' <summary>
    ''' One field per column of the current row: GetCurrentRow fills these, and SaveCurrentRow
    ''' writes them back, except PayrollID and EmployeeCode.
    ''' </summary>
    Public fldIntPayrollID As Integer = 0
    Public fldIntEmployeeID As Integer = 0
    Public fldStrEmployeeCode As String = Space(0)
    Public fldDBeginningDate As Date = Today
    Public fldDEndingDate As Date = Today
    Public fldSngHours As Single = 0
    Public fldStrComments As String = Space(0)
#End Region

    ''' <summary>
    ''' Column order matters, because GetCurrentRow tests column index 1 (EmployeeID) for null.
    ''' Hours is held as Double here, while the SQL parameters use Decimal(18,2) and the field is
    ''' Single.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("PayrollID", Type.GetType("System.Int32"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("EmployeeCode", Type.GetType("System.String"))
            .Add("BeginningDate", Type.GetType("System.DateTime"))
            .Add("EndingDate", Type.GetType("System.DateTime"))
            .Add("Hours", Type.GetType("System.Double"))
            .Add("Comments", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With
        ' This name must match the MappingName that SetDataGrid gives the grid's table style, or
        ' the column styles will not bind.
        dtMaster.TableName = "PayRollTimeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        ' The INNER JOIN supplies EmployeeCode, so entries without a matching EmployeeMasterTable
        ' row are not returned. The trailing space lets callers append a WHERE clause directly.
        Return "SELECT TOP " & intMaxRecords.ToString & " PayRollTimeTable.PayrollID, PayRollTimeTable.SystemID, PayRollTimeTable.EmployeeID, PayRollTimeTable.BeginningDate, PayRollTimeTable.EndingDate, PayRollTimeTable.Hours, PayRollTimeTable.Comments, EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.ActiveEmployee FROM PayRollTimeTable INNER JOIN EmployeeMasterTable ON PayRollTimeTable.EmployeeID = EmployeeMasterTable.EmployeeID "
    End Function

    ''' <summary>
    ''' Delete uses optimistic concurrency: every parameter is bound to the Original version of its
    ''' column, so the row is removed only if the database still holds the values that were read.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()

        With cmdSQLDelete.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PayrollID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PayrollID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BeginningDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BeginningDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Comments", System.Data.SqlDbType.VarChar, 60, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comments", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EmployeeID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EndingDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EndingDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Hours", System.Data.SqlDbType.[Decimal], 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "Hours", System.Data.DataRowVersion.Original, Nothing))
        End With
        ' The two date columns are nullable, so each date test also matches when both the stored
        ' and original values are NULL; a plain equals test would never match NULL.
        cmdSQLDelete.CommandText = "DELETE FROM PayRollTimeTable WHERE (PayrollID = @Original_PayrollID) AND (SystemID = @Original_SystemID) AND (BeginningDate = @Original_BeginningDate OR @Original_BeginningDate IS NULL AND BeginningDate IS NULL) AND (Comments = @Original_Comments) AND (EmployeeID = @Original_EmployeeID) AND (EndingDate = @Original_EndingDate OR @Original_EndingDate IS NULL AND EndingDate IS NULL) AND (Hours = @Original_Hours)"
    End Sub

    ''' <summary>
    ''' Parameters take the Current row values. PayrollID is not inserted because the database
    ''' generates it.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()

        With cmdSQLInsert.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@EmployeeID", System.Data.SqlDbType.Int, 4, "EmployeeID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@BeginningDate", System.Data.SqlDbType.DateTime, 8, "BeginningDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@EndingDate", System.Data.SqlDbType.DateTime, 8, "EndingDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@Hours", System.Data.SqlDbType.[Decimal], 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "Hours", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Comments", System.Data.SqlDbType.Text, 60, "Comments"))
        End With
        ' The second statement re-reads the new row by @@IDENTITY through the shared joined
        ' select. This returns the generated PayrollID and the EmployeeCode, which the inserted
        ' columns do not include.
        cmdSQLInsert.CommandText = "INSERT INTO PayRollTimeTable(EmployeeID, SystemID, BeginningDate, EndingDate, Hours, Comments) VALUES (@EmployeeID, @SystemID, @BeginningDate, @EndingDate, @Hours, @Comments); " & GetBasicSelectCommand() & " WHERE (PayrollID = @@IDENTITY)"
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        Dim strFilter As String = Space(0)
        Dim strSort As String = Space(0)
        Dim dtDate As Date = CDate("01/01/1980")

        cmdSQLSelect.Parameters.Clear()

        Select Case strSortOrder
            Case Is = sortBeginningDate
                ' Criteria that is not a valid date falls back to 1/1/1980. With the >= filter,
                ' that lists entries dated from then onward.
                If IsDate(Me.Criteria) Then
                    dtDate = CDate(Me.Criteria)
                Else
                    dtDate = CDate("01/01/1980")
                End If

                ' Only EXACT gives an equality test; FIND FIRST and CONTAINS both use >=. For
                ' example, criteria 3/1/2020 with FIND FIRST returns entries beginning on or after
                ' that date, ordered by date and then employee code.
                If strTypeSearch = "EXACT" Then
                    strFilter = "Where PayRollTimeTable.BeginningDate  = @BeginningDate "
                Else
                    strFilter = "Where PayRollTimeTable.BeginningDate  >= @BeginningDate "
                End If
                cmdSQLSelect.Parameters.AddWithValue("@BeginningDate", dtDate)
                strSort = "PayRollTimeTable.BeginningDate, EmployeeMasterTable.EmployeeCode"
            Case Else
                ' A filter on employee code is built only when criteria is not empty. For example,
                ' with "B": FIND FIRST gives codes from "B" upward, EXACT gives only "B", and
                ' CONTAINS gives any code with "B" in it.
                If Me.Criteria <> Space(0) Then
                    If strTypeSearch = "FIND FIRST" Then
                        strFilter = "Where EmployeeMasterTable.EmployeeCode  >= @Criteria "
                    ElseIf strTypeSearch = "EXACT" Then
                        strFilter = "Where EmployeeMasterTable.EmployeeCode  = @Criteria "
                    Else
                        strFilter = "Where EmployeeMasterTable.EmployeeCode Like '%' + @Criteria + '%' "
                    End If
                    cmdSQLSelect.Parameters.AddWithValue("@Criteria", Criteria)
                End If
                strSort = "EmployeeMasterTable.EmployeeCode, PayRollTimeTable.BeginningDate "
        End Select

        ' SystemID is concatenated as literal text, not passed as a parameter, and is appended
        ' after whichever filter was built above.
        strFilter = strFilter & " AND (PayRollTimeTable.SystemID = " & Me.SystemID & ") "

        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strFilter & " Order By " & strSort & ";"

    End Sub

    ''' <summary>
    ''' SET uses Current values and WHERE uses Original values, with the same null-aware date tests
    ''' as the delete, so the update applies only if the row is unchanged in the database.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()

        With cmdSQLUpdate.Parameters
            .Add(New System.Data.SqlClient.SqlParameter("@EmployeeID", System.Data.SqlDbType.Int, 4, "EmployeeID"))
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
            .Add(New System.Data.SqlClient.SqlParameter("@BeginningDate", System.Data.SqlDbType.DateTime, 8, "BeginningDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@EndingDate", System.Data.SqlDbType.DateTime, 8, "EndingDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@Hours", System.Data.SqlDbType.[Decimal], 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "Hours", System.Data.DataRowVersion.Current, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Comments", System.Data.SqlDbType.Text, 60, "Comments"))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PayrollID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PayrollID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BeginningDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BeginningDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Comments", System.Data.SqlDbType.VarChar, 60, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Comments", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EmployeeID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_EndingDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EndingDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Hours", System.Data.SqlDbType.[Decimal], 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(2, Byte), "Hours", System.Data.DataRowVersion.Original, Nothing))
            ' Bound to the Current PayrollID. It is used only by the trailing select that re-reads
            ' the updated row and its EmployeeCode.
            .Add(New System.Data.SqlClient.SqlParameter("@PayrollID", System.Data.SqlDbType.Int, 4, "PayrollID"))
        End With
        ' The appended select returns the updated row joined to its employee, so changes such as a
        ' new EmployeeID bring back the matching EmployeeCode.
        cmdSQLUpdate.CommandText = "UPDATE PayRollTimeTable SET EmployeeID = @EmployeeID, SystemID = @SystemID, BeginningDate = @BeginningDate, EndingDate = @EndingDate, Hours = @Hours, Comments = @Comments WHERE (PayrollID = @Original_PayrollID) AND (SystemID = @Original_SystemID) AND (BeginningDate = @Original_BeginningDate OR @Original_BeginningDate IS NULL AND BeginningDate IS NULL) AND (Comments = @Original_Comments) AND (EmployeeID = @Original_EmployeeID) AND (EndingDate = @Original_EndingDate OR @Original_EndingDate IS NULL AND EndingDate IS NULL) AND (Hours = @Original_Hours);  " & GetBasicSelectCommand() & " WHERE (PayrollID = @PayrollID)"
    End Sub

    ''' <summary>
    ''' These lookup hooks are empty overrides, so they do nothing for this table.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()

    End Sub

    Protected Overrides Sub CreateLookBackward()

    End Sub

    Protected Overrides Sub CreateLookCode()

    End Sub

    Protected Overrides Sub CreateLookID()

    End Sub

    ''' <summary>
    ''' A missing row, a detached row, or a null in column index 1 (EmployeeID) counts as no data,
    ''' and the fields are reset to defaults instead of read.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim bolNull As Boolean = False

        If IsNothing(drCurrentRow) Then
            bolNull = True
        Else
            If drCurrentRow.RowState = DataRowState.Detached Then
                bolNull = True
            ElseIf IsDBNull(drCurrentRow(1)) Then
                bolNull = True
            End If
        End If
        If bolNull = False Then
            fldIntPayrollID = CInt(drCurrentRow.Item("PayrollID"))
            fldIntEmployeeID = CInt(drCurrentRow.Item("EmployeeID"))
            fldStrEmployeeCode = CStr(drCurrentRow.Item("EmployeeCode"))
            fldDBeginningDate = CDate(drCurrentRow.Item("BeginningDate"))
            fldDEndingDate = CDate(drCurrentRow.Item("EndingDate"))
            ' Hours is stored as Double in the local table and narrowed to Single here.
            fldSngHours = CSng(drCurrentRow.Item("Hours"))
            fldStrComments = CStr(drCurrentRow.Item("Comments"))
        Else
            fldIntPayrollID = 0
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldDBeginningDate = Today
            ' A blank entry defaults to a one-week span. For example, if today is the 10th, the
            ' ending date is the 17th.
            fldDEndingDate = DateAdd(DateInterval.Day, 7, Today)
            fldSngHours = 0
            fldStrComments = Space(0)
        End If
    End Sub

    ''' <summary>
    ''' PayrollID is left alone because the database assigns it. EmployeeCode is not written because
    ''' it comes only from the join, and the insert and update selects refresh it.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        ' SystemID is taken from the object rather than from a field, so a saved row carries the
        ' current system's ID.
        drCurrentRow.Item("SystemID") = Me.SystemID
        drCurrentRow.Item("EmployeeID") = fldIntEmployeeID
        drCurrentRow.Item("BeginningDate") = fldDBeginningDate
        drCurrentRow.Item("EndingDate") = fldDEndingDate
        drCurrentRow.Item("Hours") = fldSngHours
        drCurrentRow.Item("Comments") = fldStrComments
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    ''' <summary>
    ''' The getter is empty, so it returns Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property

    ''' <summary>
    ''' Sets the table name and the lists of filters, sort orders and searches, then chooses the
    ''' defaults before InitializeDataTable runs. The search names must match the strings that
    ''' CreateSelectCommand tests.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        Me.TableName = "PayRollTimeTable"
        colFilters.Add("NO FILTER")
        colSortOrders.Add(sortEmployeeCode)
        colSortOrders.Add(sortBeginningDate)
        Me.SortOrder = sortEmployeeCode
        colSearches.Add("FIND FIRST")
        colSearches.Add("EXACT")
        colSearches.Add("CONTAINS")
        Me.TypeSearch = "FIND FIRST"
        Call InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Adds five read-only column styles to the grid's first existing table style, which must
    ''' already exist. PayrollID, EmployeeID and SystemID are not displayed.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim tsTable As New DataGridTableStyle
        Dim strField As String

        strField = Me.FieldName
        tsTable = dg.TableStyles.Item(0)
        With tsTable
            Dim colText As DataGridTextBoxColumn = New DataGridTextBoxColumn
            With colText
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "EmployeeCode"
                .HeaderText = "Employe Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 200
            End With
            tsTable.GridColumnStyles.Add(colText)
            colText = New DataGridTextBoxColumn
            With colText
                ' "d" shows the short date only. The "n2" format below shows hours with two
                ' decimals, for example 7.5 as 7.50.
                .Format = "d"
                .FormatInfo = Nothing
                .MappingName = "BeginningDate"
                .HeaderText = "Beginning Date"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            tsTable.GridColumnStyles.Add(colText)
            colText = New DataGridTextBoxColumn
            With colText
                .Format = "d"
                .FormatInfo = Nothing
                .MappingName = "EndingDate"
                .HeaderText = "Ending Date"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            tsTable.GridColumnStyles.Add(colText)
            colText = New DataGridTextBoxColumn
            With colText
                .Format = "n2"
                .FormatInfo = Nothing
                .Alignment = HorizontalAlignment.Right
                .MappingName = "Hours"
                .HeaderText = "Hours"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            tsTable.GridColumnStyles.Add(colText)
            colText = New DataGridTextBoxColumn
            With colText
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "Comments"
                .HeaderText = "Comments"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 1000
            End With
            tsTable.GridColumnStyles.Add(colText)
            ' Binds the style to the table named in CreateTable, so the column styles apply to
            ' this table's data.
            .MappingName = "PayRollTimeTable"
        End With
        dg.TableStyles.Add(tsTable)
    End Sub

    ''' <summary>
    ''' Date sorting reports DateCriteria, which matches CreateSelectCommand's use of the criteria
    ''' as a date in that case. Every other sort reports StringCriteria.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case Me.SortOrder
                Case Is = sortBeginningDate
                    Return eTypeCriteria.DateCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property
End Class
