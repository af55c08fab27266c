' Maps repair-order labour rows (detail link, date, employee, rate, time, comment) onto an
' in-memory DataTable, builds the SQL select, insert, update and delete commands that load and
' save them, and copies values between the current DataRow and public fields. The select, insert
' and update commands all reuse one base SELECT joined to the employee master, so each row they
' return carries the employee code and a server-computed total. Delete and update compare every
' original column value, so a row already changed in the database is not touched. GetCurrentRow
' copies the row into the fields and SaveCurrentRow writes them back, while SetDataGrid shows the
' table as a read-only grid.
Option Strict Off
Option Explicit On

Imports FWBase

Imports System.Windows.Forms

Public Class clsROLaborTable
    Inherits clsTableStandard
    ''' <summary>
    ''' These fields hold the current row's values: GetCurrentRow fills them from drCurrentRow and
    ''' SaveCurrentRow writes them back.
    ''' </summary>
    Public fldIntROLaborID As Integer = 0
    Public fldIntRODetailID As Integer = 0
    Public fldD_LaborDate As Date = Nothing
    Public fldIntEmployeeID As Integer = 0
    ''' <summary>
    ''' Space(0) yields an empty string, so the string fields start non-null.
    ''' </summary>
    Public fldStrEmployeeCode As String = Space(0)
    Public fldSngRORate As Single = 0
    Public fldSngROTime As Single = 0
    Public fldStrComment As String = Space(0)

    ''' <summary>
    ''' Rate and time columns are Double while their fields are Single, so saved values widen. The
    ''' table name matches the grid style's MappingName in SetDataGrid, which is what binds the
    ''' style to this table.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("ROLaborID", Type.GetType("System.Int32"))
            .Add("RODetailID", Type.GetType("System.Int32"))
            .Add("LaborDate", Type.GetType("System.DateTime"))
            .Add("EmployeeID", Type.GetType("System.Int32"))
            .Add("RORate", Type.GetType("System.Double"))
            .Add("ROTime", Type.GetType("System.Double"))
            .Add("TotalLabor", Type.GetType("System.Double"))
            .Add("Comment", Type.GetType("System.String"))
        End With

        dtMaster.TableName = "ROLaborTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    ''' <summary>
    ''' No WHERE clause is included, so each caller appends its own filter. The inner join drops
    ''' labour rows whose EmployeeID has no match in EmployeeMasterTable. LaborTotal is computed by
    ''' the server, for example ROTime 1.5 times RORate 80 gives 120.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT ROLaborTable.ROLaborID, ROLaborTable.RODetailID, " & _
                "ROLaborTable.LaborDate, " & _
                "ROLaborTable.EmployeeID, " & _
                "ROLaborTable.Comment, ROLaborTable.RORate, " & _
                "ROLaborTable.ROTime, ROLaborTable.ROTime * ROLaborTable.RORate as LaborTotal, " & _
                "EmployeeMasterTable.EmployeeCode " & _
                "FROM ROLaborTable " & _
                "INNER JOIN EmployeeMasterTable ON ROLaborTable.EmployeeID = " & _
                "EmployeeMasterTable.EmployeeID "

    End Function

    ''' <summary>
    ''' Every parameter reads the Original version of its column, so the delete matches the row as
    ''' it was loaded. LaborDate also matches when both the stored and original dates are null,
    ''' while the other columns use plain equality.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlClient.SqlParameter("@Original_ROLaborID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "ROLaborID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Comment", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, 0, 0, "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LaborDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "LaborDate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RODetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "RODetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RORate", SqlDbType.Money, 8, ParameterDirection.Input, False, 0, 0, "RORate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ROTime", SqlDbType.Money, 8, ParameterDirection.Input, False, 0, 0, "ROTime", DataRowVersion.Original, Nothing))
        End With

        cmdSQLDelete.CommandText = "DELETE FROM ROLaborTable WHERE (ROLaborID = @Original_ROLaborID) AND (EmployeeID = @Original_EmployeeID) AND (Comment = @Original_Comment) AND (LaborDate = @Original_LaborDate OR @Original_LaborDate IS NULL AND LaborDate IS NULL) AND (RODetailID = @Original_RODetailID) AND (RORate = @Original_RORate) AND (ROTime = @Original_ROTime)"

    End Sub

    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlClient.SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Add(New SqlClient.SqlParameter("@LaborDate", SqlDbType.DateTime, 8, "LaborDate"))
            .Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlClient.SqlParameter("@RORate", SqlDbType.Money, 8, "RORate"))
            .Add(New SqlClient.SqlParameter("@ROTime", SqlDbType.Money, 8, "ROTime"))
            .Add(New SqlClient.SqlParameter("@Comment", SqlDbType.NVarChar, 60, "Comment"))
        End With

        cmdSQLInsert.CommandText = "INSERT INTO ROLaborTable(RODetailID, LaborDate, " & _
                "EmployeeID, Comment, RORate, ROTime) VALUES " & _
                "(@RODetailID, @LaborDate, @EmployeeID, @Comment, " & _
                "@RORate, @ROTime); " & GetBasicSelectCommand() & _
                "  WHERE (ROLaborID = @@IDENTITY)"
    End Sub

    ''' <summary>
    ''' Criteria is placed unquoted after the equals sign, so it must be the numeric text of a
    ''' RODetailID. Rows come back ordered by date, then by employee code.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
            " Where ROLaborTable.RODetailID = " & Criteria & _
             " Order By ROLaborTable.LaborDate, EmployeeMasterTable.EmployeeCode;"
    End Sub

    ''' <summary>
    ''' SET values come from the Current row version and the WHERE values from the Original version.
    ''' The trailing select uses the current ROLaborID to return the refreshed row, including a
    ''' recomputed LaborTotal and the EmployeeCode of a newly chosen employee.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlClient.SqlParameter("@RODetailID", SqlDbType.Int, 4, "RODetailID"))
            .Add(New SqlClient.SqlParameter("@LaborDate", SqlDbType.DateTime, 8, "LaborDate"))
            .Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int, 4, "EmployeeID"))
            .Add(New SqlClient.SqlParameter("@Comment", SqlDbType.NVarChar, 60, "Comment"))
            .Add(New SqlClient.SqlParameter("@RORate", SqlDbType.Money, 8, "RORate"))
            .Add(New SqlClient.SqlParameter("@ROTime", SqlDbType.Money, 8, "ROTime"))
            .Add(New SqlClient.SqlParameter("@Original_ROLaborID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "ROLaborID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "EmployeeID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_Comment", SqlDbType.NVarChar, 60, ParameterDirection.Input, False, 0, 0, "Comment", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_LaborDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, 0, 0, "LaborDate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RODetailID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "RODetailID", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_RORate", SqlDbType.Money, 8, ParameterDirection.Input, False, 0, 0, "RORate", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@Original_ROTime", SqlDbType.Money, 8, ParameterDirection.Input, False, 0, 0, "ROTime", DataRowVersion.Original, Nothing))
            .Add(New SqlClient.SqlParameter("@ROLaborID", SqlDbType.Int, 4, "ROLaborID"))
        End With

        cmdSQLUpdate.CommandText = "UPDATE ROLaborTable SET RODetailID = @RODetailID, " & _
            "LaborDate = @LaborDate, " & _
            "EmployeeID = @EmployeeID, Comment = @Comment, RORate = @RORate, " & _
            "ROTime = @ROTime " & _
            "WHERE (ROLaborID = @Original_ROLaborID) AND (EmployeeID = @Original_EmployeeID) " & _
            "AND (Comment = @Original_Comment) AND (LaborDate = @Original_LaborDate OR " & _
            "@Original_LaborDate IS NULL AND LaborDate IS NULL) AND (RODetailID = @Original_RODetailID) " & _
            "AND (RORate = @Original_RORate) AND (ROTime = @Original_ROTime); " & _
            GetBasicSelectCommand() & _
            " WHERE (ROLaborID = @ROLaborID)"
    End Sub

    ''' <summary>
    ''' The lookup overrides are left empty, so this table builds no code or ID navigation commands.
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
    ''' Any of three cases counts as no current row: a missing row, a detached row, or a null first
    ''' column. That first column is ROLaborID, the first one added in CreateTable.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnAtEndOfFile As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnAtEndOfFile = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnAtEndOfFile = True
        ElseIf IsDBNull(drCurrentRow.Item(0)) = True Then
            blnAtEndOfFile = True
        End If

        If blnAtEndOfFile = False Then
            ' Each of these columns must hold a value, because converting DBNull to Date, Integer,
            ' Single or String throws InvalidCastException.
            fldIntRODetailID = drCurrentRow.Item("RODetailID")
            fldD_LaborDate = drCurrentRow.Item("LaborDate")
            fldIntEmployeeID = drCurrentRow.Item("EmployeeID")
            ' EmployeeCode exists only through the join in the select and is never written back by
            ' SaveCurrentRow.
            fldStrEmployeeCode = drCurrentRow.Item("EmployeeCode")
            fldSngRORate = drCurrentRow.Item("RORate")
            fldSngROTime = drCurrentRow.Item("ROTime")
            fldStrComment = drCurrentRow.Item("Comment")
        Else
            fldIntRODetailID = 0
            ' Without a row, the date defaults to today rather than Nothing, so a new entry starts
            ' dated today.
            fldD_LaborDate = Today
            fldIntEmployeeID = 0
            fldStrEmployeeCode = Space(0)
            fldSngRORate = 0
            fldSngROTime = 0
            fldStrComment = Space(0)
        End If
    End Sub

    ''' <summary>
    ''' drCurrentRow must already be set. EmployeeCode and LaborTotal are not written here; they
    ''' come back from the server through the selects in the insert and update batches.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        drCurrentRow.Item("RODetailID") = fldIntRODetailID
        drCurrentRow.Item("LaborDate") = fldD_LaborDate
        drCurrentRow.Item("EmployeeID") = fldIntEmployeeID
        drCurrentRow.Item("RORate") = fldSngRORate
        drCurrentRow.Item("ROTime") = fldSngROTime
        drCurrentRow.Item("Comment") = fldStrComment
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "ROLaborID"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        TableName = "ROLaborTable"
        Me.InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Builds six columns, each marked read-only with its text box disabled, so the grid is
    ''' display-only. The format codes give short date ("d"), two decimals ("N2") and currency
    ''' ("c2") under the current culture.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim tblGr As New DataGridTableStyle
        Dim strID As String = FieldName
        ' If the grid already holds a style under ROLaborTable, that style is emptied of its columns
        ' and reused in place of the new one made above.
        If dg.TableStyles.Contains("ROLaborTable") Then
            tblGr = dg.TableStyles.Item("ROLaborTable")
            tblGr.GridColumnStyles.Clear()
        End If

        With tblGr.GridColumnStyles
            Dim Col As New System.Windows.Forms.DataGridTextBoxColumn

            'column 0
            With Col
                .Format = "d"
                .MappingName = "LaborDate"
                .HeaderText = "Date"
                .ReadOnly = True
                .TextBox.Enabled = False
                .Width = 100
            End With

            .Add(Col) 'add column 0
            Col = New System.Windows.Forms.DataGridTextBoxColumn

            'column 1
            With Col
                .FormatInfo = Nothing
                .MappingName = "EmployeeCode"
                .HeaderText = "Employee"
                .ReadOnly = True
                .TextBox.Enabled = False
                .Width = 250
            End With

            .Add(Col) 'add column 1
            Col = New System.Windows.Forms.DataGridTextBoxColumn

            'column 2
            With Col
                .Format = "N2"
                .FormatInfo = Nothing
                .MappingName = "ROTime"
                .HeaderText = "Time"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 120
            End With

            .Add(Col) 'add column 2
            Col = New System.Windows.Forms.DataGridTextBoxColumn

            'column 3
            With Col
                .Format = "N2"
                .FormatInfo = Nothing
                .MappingName = "RORate"
                .HeaderText = "Rate"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 120
            End With

            .Add(Col) 'add column 3
            Col = New System.Windows.Forms.DataGridTextBoxColumn

            'column 4
            With Col
                .Format = "c2"
                .FormatInfo = Nothing
                ' LaborTotal is the alias from the select, not a column added by CreateTable, so
                ' it shows values only for rows loaded through that select.
                .MappingName = "LaborTotal"
                .HeaderText = "Total"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 120
            End With

            .Add(Col) 'add column 4
            Col = New System.Windows.Forms.DataGridTextBoxColumn

            'column 5
            With Col
                .FormatInfo = Nothing
                .MappingName = "Comment"
                .HeaderText = "Comment"
                .ReadOnly = True
                .TextBox.Enabled = False
                .Width = 650
            End With

            .Add(Col) 'add column 5
        End With

        ' The MappingName must equal dtMaster.TableName for the grid to apply this style. The
        ' Contains check skips adding the style when it is the reused one.
        tblGr.MappingName = "ROLaborTable"
        If Not dg.TableStyles.Contains(tblGr) Then dg.TableStyles.Add(tblGr)
        dg.Refresh()
    End Sub

    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        'do nothing for now
    End Sub

    ''' <summary>
    ''' Matches CreateSelectCommand, which places Criteria unquoted after an equals sign.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property


End Class
