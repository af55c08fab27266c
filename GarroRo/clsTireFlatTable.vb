' Keeps flat-tire records in a SQL Server table and shows them in a DataTable, a WinForms DataGrid
' and a set of public field variables, building the ADO.NET select, insert, update and delete
' commands the base class works with. Rows are read joined to the tire, tire location, unit and
' vendor tables, so each record carries the readable codes beside its IDs. GetCurrentRow copies
' the current DataRow into the fld* fields, and SaveCurrentRow writes the editable ones back. The
' chosen sort order, search type and criteria decide the WHERE and ORDER BY of the select.
' InitializeClass sets these options up and prepares cmdMiles, which TireMiles runs to read one
' tire's actual miles.
Option Strict On

Imports System.Data.SqlClient
Imports System.Windows.Forms


Public Class clsTireFlatTable

    Inherits clsTableStandard

#Region " Константы для сортировки записей "

    ''' <summary>
    ''' Sort keys compared with strSortOrder in CreateSelectCommand. A value matched by no Case
    ''' there, this tire-code key included, sorts and searches by tire code.
    ''' </summary>
    Public Const sortTireCode As String = "TIRE CODE"
    Public Const sortUnitCode As String = "UNIT CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"

#End Region

#Region " Private "

    Public cmdMiles As New SqlCommand()

#End Region

#Region " Константы для полей таблицы "

    '-- Поле, идентифицирующие запись
    Public fldIntTireFlatID As Integer = 0

    '-- Поле, идентифицирующие шину на унита
    Public fldIntTireID As Integer = 0
    ''' <summary>
    ''' The *Code fields and fldBMounted come from joined tables and are filled only by
    ''' GetCurrentRow. SaveCurrentRow writes IDs, not codes, so changing a code field here never
    ''' changes stored data.
    ''' </summary>
    Public fldStrTireCode As String = Space(0)

    '-- Поле, идентифицирующие позицию шины на унита
    Public fldIntTireLocationID As Integer = 0
    Public fldStrTireLocationCode As String = Space(0)
    ''' <summary>
    ''' Read from TireLocationTable.Mounted through the join, and defaulted to True when there is no
    ''' current row.
    ''' </summary>
    Public fldBMounted As Boolean = True

    '-- Поле, идентифицирующие унита
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)

    '-- Поле, идентифицирующие продавца шины.
    Public fldIntVendorID As Integer = 0
    Public fldStrVendorCode As String = Space(0)

    '-- Поле, содержащие дату у шины пробита
    Public fldDFlatDate As Date = CDate(Nothing)
    '-- Поле, содержащие стоимость на замену пробитый тай
    Public fldSngFlatCost As Single = 0
    '-- Поле, содержащие мили до замены пробитый тай
    Public fldSngFlatMiles As Single = 0
    '-- Поля, которые содержат информацию о инвойс на пробитый тай и результате.
    Public fldStrFlatInvoice As String = Space(0)
    Public fldStrFlatNote As String = Space(0)

#End Region

#Region " Custom Functions "

    Protected Overrides Sub CreateTable()

        ' Only the columns stored in TireFlatTable are declared here. TireCode, TireLocationCode,
        ' Mounted, VendorCode and UnitCode, which GetCurrentRow and SetDataGrid read, are not part
        ' of this schema. FlatCost and FlatMiles are Double here, Money in the SQL parameters and
        ' Single in the fld* fields, so values pass through three numeric types.
        With dtMaster.Columns

            '-- Поле, идентифицирующие запись
            .Add("TireFlatID", Type.GetType("System.Int32"))

            '-- Поле, идентифицирующие шину на унита
            .Add("TireID", Type.GetType("System.Int32"))

            '-- Поле, идентифицирующие позицию шины на унита
            .Add("TireLocationID", Type.GetType("System.Int32"))

            '-- Поле, идентифицирующие продавца шины.
            .Add("VendorID", Type.GetType("System.Int32"))

            '-- Поле, идентифицирующие унита
            .Add("UnitID", Type.GetType("System.Int32"))

            '-- Поле, содержащие дату у шины пробита
            .Add("FlatDate", Type.GetType("System.DateTime"))
            '-- Поле, содержащие стоимость на замену пробитый тай
            .Add("FlatCost", Type.GetType("System.Double"))
            '-- Поле, содержащие мили до замены пробитый тай
            .Add("FlatMiles", Type.GetType("System.Double"))
            '-- Поля, которые содержат информацию о инвойс на пробитый тай и результате.
            .Add("FlatInvoice", Type.GetType("System.String"))
            .Add("FlatNote", Type.GetType("System.String"))


            '-- Поле, указывающие, к какой ремонтной мастерской принадлежат запись
            .Add("SystemID", Type.GetType("System.Int32"))

        End With

        '-- Создать новую таблицу в DataSet
        dtMaster.TableName = "TireFlatTable"
        ' The table name must stay "TireFlatTable", because SetDataGrid maps its table style to
        ' that same name.
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String

        ' Shared column list and joins, with no WHERE, so that the other commands can append their
        ' own filter after the trailing space. For example, with intMaxRecords = 200 the text
        ' starts "SELECT TOP 200". Because all four joins are INNER JOINs, a flat record whose
        ' tire, location, unit or vendor ID has no matching row is never returned.
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString() & " " & _
            "TireFlatTable.TireFlatID, " & _
            "TireFlatTable.SystemID, " & _
            "TireFlatTable.TireID, " & _
            "TireFlatTable.TireLocationID, " & _
            "TireFlatTable.UnitID, " & _
            "TireFlatTable.VendorID, " & _
            "TireFlatTable.FlatDate, " & _
            "TireFlatTable.FlatCost, " & _
            "TireFlatTable.FlatMiles, " & _
            "TireFlatTable.FlatInvoice, " & _
            "TireFlatTable.FlatNote, " & _
            "VendorCodeTable.VendorCode, " & _
            "TireInventoryTable.TireCode, " & _
            "TireLocationTable.TireLocationCode, " & _
            "TireLocationTable.Mounted, " & _
            "UnitMasterTable.UnitCode " & _
        "FROM TireFlatTable INNER JOIN " & _
            "TireInventoryTable ON TireFlatTable.TireID = TireInventoryTable.TireID INNER JOIN " & _
            "TireLocationTable ON TireFlatTable.TireLocationID = TireLocationTable.TireLocationID INNER JOIN " & _
            "UnitMasterTable ON TireFlatTable.UnitID = UnitMasterTable.UnitID INNER JOIN " & _
            "VendorCodeTable ON TireFlatTable.VendorID = VendorCodeTable.VendorID "

    End Function

    '-- Delete statement
    Protected Overrides Sub CreateDeleteCommand()

        ' Every parameter reads the row's Original version, so the delete matches only if each
        ' column still holds the value that was loaded. If another user changed any of them, no
        ' row is affected, and a SqlDataAdapter reports that as a concurrency violation.
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_TireFlatID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireFlatID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatCost", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatInvoice", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatInvoice", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatMiles", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatNote", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatNote", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
        End With
        ' Only FlatDate has the IS NULL branch. For every other column, a NULL original value
        ' makes its equality test unknown, so such a row is not matched.
        cmdSQLDelete.CommandText = "DELETE FROM TireFlatTable WHERE (TireFlatID = @Original_TireFlatID) AND (SystemID = @Original_SystemID) AND (FlatCost = @Original_FlatCost) AND (FlatDate = @Original_FlatDate OR @Original_FlatDate IS NULL AND FlatDate IS NULL) AND (FlatInvoice = @Original_FlatInvoice) AND (FlatMiles = @Original_FlatMiles) AND (FlatNote = @Original_FlatNote) AND (TireID = @Original_TireID) AND (TireLocationID = @Original_TireLocationID) AND (UnitID = @Original_UnitID) AND (VendorID = @Original_VendorID)"

    End Sub 'CreateDeleteCommand

    '-- Insert statement
    Protected Overrides Sub CreateInsertCommand()

        ' These parameters take the current row values. TireFlatID is left out because the server
        ' generates it.
        With cmdSQLInsert.Parameters()
            .Add(New SqlParameter("@TireID", SqlDbType.Int, 4, "TireID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@TireLocationID", SqlDbType.Int, 4, "TireLocationID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@FlatDate", SqlDbType.DateTime, 8, "FlatDate"))
            .Add(New SqlParameter("@FlatCost", SqlDbType.Money, 8, "FlatCost"))
            .Add(New SqlParameter("@FlatMiles", SqlDbType.Money, 8, "FlatMiles"))
            .Add(New SqlParameter("@FlatInvoice", SqlDbType.NVarChar, 15, "FlatInvoice"))
            .Add(New SqlParameter("@FlatNote", SqlDbType.NVarChar, 30, "FlatNote"))
        End With
        ' Runs as a batch. After the insert, the shared SELECT fetches the new row by @@IDENTITY,
        ' so the generated TireFlatID and the joined code columns come back with the result.
        cmdSQLInsert.CommandText = "INSERT INTO TireFlatTable(TireID, SystemID, TireLocationID, UnitID, VendorID, FlatDate, FlatCost, FlatMiles, FlatInvoice, FlatNote) VALUES (@TireID, @SystemID, @TireLocationID, @UnitID, @VendorID, @FlatDate, @FlatCost, @FlatMiles, @FlatInvoice, @FlatNote); " & GetBasicSelectCommand() & " WHERE (TireFlatID = @@IDENTITY)"

    End Sub 'CreateInsertCommand

    '-- Select statement
    Protected Overrides Sub CreateSelectCommand()

        Dim strWhere As String = Space(0)
        Dim strOrderBy As String = Space(0)

        ' Sort order picks the searched column and the ORDER BY. Search type picks the comparison:
        ' EXACT is equality, CONTAINS is a LIKE with wildcards on both sides, and any other value,
        ' such as "FIND FIRST", is >=. With >=, results start at the criteria and go on in sort
        ' order; for example, unit codes T10, T11, U01 for criteria "T10", up to the TOP limit.
        Select Case strSortOrder
            Case sortUnitCode
                strOrderBy = " UnitMasterTable.UnitCode, TireInventoryTable.TireCode, TireLocationTable.TireLocationCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitMasterTable.UnitCode  = @Criteria "
                    Case "CONTAINS"
                        ' The criteria text is not escaped, so '%' or '_' typed by the user act as
                        ' LIKE wildcards.
                        strWhere = " Where UnitMasterTable.UnitCode Like '%' + @Criteria + '%' "
                    Case Else
                        strWhere = " Where UnitMasterTable.UnitCode  >= @Criteria "
                End Select

            Case sortLocationCode
                strOrderBy = " TireLocationTable.TireLocationCode, TireInventoryTable.TireCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where TireLocationTable.TireLocationCode  = @Criteria "
                    Case "CONTAINS"
                        strWhere = " Where TireLocationTable.TireLocationCode Like '%' + @Criteria + '%' "
                    Case Else
                        strWhere = " Where TireLocationTable.TireLocationCode  >= @Criteria "
                End Select

            Case Else
                strOrderBy = " TireInventoryTable.TireCode, TireLocationTable.TireLocationCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where TireInventoryTable.TireCode  = @Criteria "
                    Case "CONTAINS"
                        strWhere = " Where TireInventoryTable.TireCode Like '%' + @Criteria + '%' "
                    Case Else
                        strWhere = " Where TireInventoryTable.TireCode  >= @Criteria "
                End Select
        End Select
        ' Limits every search to the current SystemID. The value is written into the SQL text as a
        ' literal, not passed as a parameter.
        strWhere &= " AND (TireFlatTable.SystemID = " & SystemID & ") "

        Dim strCriteria As String = Criteria
        ' A Nothing criteria becomes an empty string. With EXACT it then matches only empty codes,
        ' with CONTAINS the pattern '%%' matches every non-null code, and with >= every non-null
        ' code qualifies.
        If strCriteria Is Nothing Then strCriteria = Space(0)
        ' The same command object is reused on each call, so the old @Criteria is removed first
        ' and the command keeps one @Criteria parameter.
        If cmdSQLSelect.Parameters.Contains("@Criteria") Then cmdSQLSelect.Parameters.RemoveAt("@Criteria")
        cmdSQLSelect.Parameters.Add("@Criteria", SqlDbType.VarChar).Value = strCriteria

        ' Final text is the shared select, then the search filter, then the sort. For example, a
        ' unit-code EXACT search ends with "Order By UnitMasterTable.UnitCode,
        ' TireInventoryTable.TireCode, TireLocationTable.TireLocationCode ;".
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strWhere & " Order By " & strOrderBy & ";"

    End Sub

    '-- Update statement
    Protected Overrides Sub CreateUpdateCommand()

        ' The new values are taken from the Current row version, and the @Original_* parameters
        ' from the Original version for the same concurrency check as the delete. @TireFlatID is
        ' added last and is used only by the refresh SELECT.
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@TireID", SqlDbType.Int, 4, "TireID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@TireLocationID", SqlDbType.Int, 4, "TireLocationID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@VendorID", SqlDbType.Int, 4, "VendorID"))
            .Add(New SqlParameter("@FlatDate", SqlDbType.DateTime, 8, "FlatDate"))
            .Add(New SqlParameter("@FlatCost", SqlDbType.Money, 8, "FlatCost"))
            .Add(New SqlParameter("@FlatMiles", SqlDbType.Money, 8, "FlatMiles"))
            .Add(New SqlParameter("@FlatInvoice", SqlDbType.NVarChar, 15, "FlatInvoice"))
            .Add(New SqlParameter("@FlatNote", SqlDbType.NVarChar, 30, "FlatNote"))
            .Add(New SqlParameter("@Original_TireFlatID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireFlatID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatCost", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatCost", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatDate", SqlDbType.DateTime, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatDate", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatInvoice", SqlDbType.NVarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatInvoice", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatMiles", SqlDbType.Money, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatMiles", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FlatNote", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FlatNote", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_TireLocationID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TireLocationID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_VendorID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "VendorID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@TireFlatID", SqlDbType.Int, 4, "TireFlatID"))
        End With
        ' After the guarded update, the shared SELECT runs for the same TireFlatID. If, say,
        ' TireID was changed, the returned row then carries the matching new TireCode.
        cmdSQLUpdate.CommandText = "UPDATE TireFlatTable SET TireID = @TireID, SystemID = @SystemID, TireLocationID = @TireLocationID, UnitID = @UnitID, VendorID = @VendorID, FlatDate = @FlatDate, FlatCost = @FlatCost, FlatMiles = @FlatMiles, FlatInvoice = @FlatInvoice, FlatNote = @FlatNote WHERE (TireFlatID = @Original_TireFlatID) AND (SystemID = @Original_SystemID) AND (FlatCost = @Original_FlatCost) AND (FlatDate = @Original_FlatDate OR @Original_FlatDate IS NULL AND FlatDate IS NULL) AND (FlatInvoice = @Original_FlatInvoice) AND (FlatMiles = @Original_FlatMiles) AND (FlatNote = @Original_FlatNote) AND (TireID = @Original_TireID) AND (TireLocationID = @Original_TireLocationID) AND (UnitID = @Original_UnitID) AND (VendorID = @Original_VendorID);" & GetBasicSelectCommand() & " WHERE (TireFlatID = @TireFlatID)"

    End Sub

    Protected Overrides Sub CreateLookForward()
    End Sub 'CreateLookForward

    Protected Overrides Sub CreateLookBackward()
    End Sub 'CreateLookBackward

    Protected Overrides Sub CreateLookCode()
    End Sub 'CreateLookCode

    Protected Overrides Sub CreateLookID()
    End Sub 'CreateLookID

    '-- Получить запись в таблице источника данных данные о текущей строке
    Protected Overrides Sub GetCurrentRow()

        '-- Проверить, содержит ли текущая строка допустимые данные
        Dim blnNothingData As Boolean = False
        ' Three cases count as "no data": no current row, a row not yet added to a table, and a
        ' null in ordinal 1. In the table built by CreateTable, ordinal 1 is TireID.
        If IsNothing(drCurrentRow) Then
            blnNothingData = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNothingData = True
        ElseIf IsDBNull(drCurrentRow(1)) Then
            blnNothingData = True
        End If

        ' Only FlatDate is checked for DBNull. Every other column read here must be non-null,
        ' because converting DBNull to Integer, String, Boolean or Single raises
        ' InvalidCastException. The FlatCost and FlatMiles Double values are narrowed to Single.
        If blnNothingData = False Then
            '-- Поле, идентифицирующие шину на унита
            fldIntTireFlatID = CType(drCurrentRow("TireFlatID"), Integer)
            fldIntTireID = CType(drCurrentRow("TireID"), Integer)
            fldStrTireCode = CType(drCurrentRow("TireCode"), String)
            fldIntTireLocationID = CType(drCurrentRow("TireLocationID"), Integer)
            fldStrTireLocationCode = CType(drCurrentRow("TireLocationCode"), String)
            fldBMounted = CType(drCurrentRow("Mounted"), Boolean)
            '-- Поле, идентифицирующие продавца шины.
            fldIntVendorID = CType(drCurrentRow("VendorID"), Integer)
            fldStrVendorCode = CType(drCurrentRow("VendorCode"), String)
            fldIntUnitID = CType(drCurrentRow("UnitID"), Integer)
            fldStrUnitCode = CType(drCurrentRow("UnitCode"), String)
            '-- Поле, содержащие дату у шины пробита
            If Not IsDBNull(drCurrentRow("FlatDate")) Then fldDFlatDate = CType(drCurrentRow("FlatDate"), Date) Else fldDFlatDate = CDate(Nothing)
            '-- Поле, содержащие стоимость на замену пробитый тай
            fldSngFlatCost = CType(drCurrentRow("FlatCost"), Single)
            '-- Поле, содержащие мили до замены пробитый тай
            fldSngFlatMiles = CType(drCurrentRow("FlatMiles"), Single)
            '-- Поля, которые содержат информацию о инвойс на пробитый тай и результате.
            fldStrFlatInvoice = CType(drCurrentRow("FlatInvoice"), String)
            fldStrFlatNote = CType(drCurrentRow("FlatNote"), String)
        Else
            ' Defaults used for a blank record: the ID fields are set to 1, the codes to empty,
            ' the cost and miles to 0, and the date to today.
            fldIntTireID = 1
            fldStrTireCode = Space(0)
            fldIntTireLocationID = 1
            fldStrTireLocationCode = Space(0)
            fldBMounted = True
            fldIntVendorID = 1
            fldStrVendorCode = Space(0)
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldDFlatDate = Today()
            fldSngFlatCost = 0
            fldSngFlatMiles = 0
            fldStrFlatInvoice = Space(0)
            fldStrFlatNote = Space(0)
        End If

    End Sub

    '-- Сохранить изменения в записи
    Protected Overrides Sub SaveCurrentRow()

        ' SystemID comes from the instance rather than from a field, so a saved row always belongs
        ' to the current SystemID. TireFlatID and the joined code columns are never written here.
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("TireID") = fldIntTireID
        drCurrentRow("TireLocationID") = fldIntTireLocationID
        drCurrentRow("VendorID") = fldIntVendorID
        drCurrentRow("UnitID") = fldIntUnitID
        ' CDate(Nothing) is Date's default value, used as "no date". GetCurrentRow sets it when
        ' FlatDate is NULL, and here it is replaced with today. For example, a record read with a
        ' NULL date and saved unchanged gets today's date.
        If fldDFlatDate <> CDate(Nothing) Then drCurrentRow("FlatDate") = fldDFlatDate Else drCurrentRow("FlatDate") = Today
        ' The Single values are widened into the Double columns of the DataTable.
        drCurrentRow("FlatCost") = fldSngFlatCost
        drCurrentRow("FlatMiles") = fldSngFlatMiles
        drCurrentRow("FlatInvoice") = fldStrFlatInvoice
        drCurrentRow("FlatNote") = fldStrFlatNote

    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
        End Get
    End Property

#End Region

#Region " Public "

    ''' <summary>
    ''' Filter, sort and search options are registered before InitializeDataTable runs. The defaults
    ''' are no filter, sorting by unit code, and EXACT search.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "TireFlatTable"

        '-- Добавить фильтр "NO FILTER"
        colFilters.Add("NO FILTER")
        Filter = "NO FILTER"

        '-- Добавить в коллекцию вариантов сортировок соответствующие строки.
        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortTireCode)
            .Add(sortLocationCode)
        End With
        SortOrder = sortUnitCode

        '-- Добавить варианты поиска для таблицы
        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        TypeSearch = "EXACT"

        '-- Инициализировать класс
        InitializeDataTable()
        '-- Команда выбора
        cmdMiles.CommandText = "SELECT TireInventoryTable.ActualMiles FROM TireInventoryTable Where TireInventoryTable.TireID = @TireID"
        ' The @TireID parameter exists only after this call, so InitializeClass must run before
        ' TireMiles, which looks the parameter up by name.
        cmdMiles.Parameters.Add(New SqlParameter("@TireID", SqlDbType.Int, 4, "TireID"))
        cmdMiles.Connection = SQLConnection
        cmdMiles.CommandTimeout = constIntTimeOut

    End Sub 'InitializeClass


    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim strMapName As String = FieldName
        Dim dgTableStyle As New DataGridTableStyle()

        ' The styles are added to the grid's first existing table style, so the grid must already
        ' hold at least one. The DataGridTableStyle created above is replaced by that style.
        dgTableStyle = dg.TableStyles.Item(0)

        '-- Поле : TireCode 
        Dim dgTextboxColumn_TireCode As New DataGridTextBoxColumn()
        With dgTextboxColumn_TireCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireCode"
            .HeaderText = "Tire Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        ' The columns appear in the order they are added: tire, unit, location, mounted, date,
        ' cost, miles, vendor. All of them are read-only.
        dgTableStyle.GridColumnStyles.Add(dgTextboxColumn_TireCode)

        '-- Поле : UnitCode 
        Dim dgTextboxColumn_UnitCode As New DataGridTextBoxColumn()
        With dgTextboxColumn_UnitCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextboxColumn_UnitCode)

        '-- Поле : TireLocationCode 
        Dim dgTextboxColumn_TireLocationCode As New DataGridTextBoxColumn()
        With dgTextboxColumn_TireLocationCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireLocationCode"
            .HeaderText = "Tire Location Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextboxColumn_TireLocationCode)

        '-- Поле : Mounted 
        Dim dgCheckBoxColumn_Mounted As New DataGridBoolColumn()
        ' DataGridBoolColumn draws the joined Mounted value as a check box.
        With dgCheckBoxColumn_Mounted
            .Alignment = HorizontalAlignment.Center
            .MappingName = "Mounted"
            .HeaderText = "Mounted"
            .ReadOnly = True
            .Width = 55
        End With
        dgTableStyle.GridColumnStyles.Add(dgCheckBoxColumn_Mounted)

        '-- Поле : DateFlat
        Dim dgTextboxColumn_DateFlat As New DataGridTextBoxColumn()
        With dgTextboxColumn_DateFlat
            ' "d" is the short date pattern. Because FormatInfo is Nothing, the current culture's
            ' formatting is used.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "FlatDate"
            .HeaderText = "Flat Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextboxColumn_DateFlat)

        '-- Поле : FlatCost
        Dim dgTextboxColumn_FlatCost As New DataGridTextBoxColumn()
        With dgTextboxColumn_FlatCost
            ' "c2" shows the value as currency with two decimals, in the current culture.
            .Format = "c2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "FlatCost"
            .HeaderText = "Cost"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextboxColumn_FlatCost)

        '-- Field : Mile   
        Dim dgTextboxColumn_FlatMiles As New DataGridTextBoxColumn()
        With dgTextboxColumn_FlatMiles
            .Format = "c2"
            .Alignment = HorizontalAlignment.Right
            .FormatInfo = Nothing
            .MappingName = "FlatMiles"
            .HeaderText = "Miles"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextboxColumn_FlatMiles)

        '-- Поле : VendorCode 
        Dim dgTextboxColumn_VendorCode As New DataGridTextBoxColumn()
        With dgTextboxColumn_VendorCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 200
        End With
        dgTableStyle.GridColumnStyles.Add(dgTextboxColumn_VendorCode)

        With dgTableStyle
            .MappingName = "TireFlatTable"
        End With
        ' When the style came from TableStyles.Item(0), the grid already contains it, so Add is
        ' skipped and only the column styles and the mapping name take effect.
        If Not dg.TableStyles.Contains(dgTableStyle) Then dg.TableStyles.Add(dgTableStyle)

    End Sub 'SetDataGrid

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Marks the search criteria as text, which matches the VarChar @Criteria parameter
            ' built in CreateSelectCommand.
            TypeCriteria = eTypeCriteria.StringCriteria
        End Get
    End Property 'TypeCriteria

    ''' <summary>
    ''' Reads TireInventoryTable.ActualMiles for one tire. The current Transaction is attached so
    ''' the query runs inside any open transaction, and SQLConnection must already be open for
    ''' ExecuteScalar.
    ''' </summary>
    Public Function TireMiles(ByVal intTireId As Integer) As Single

        '-- Команда выбора
        cmdMiles.Connection = SQLConnection
        cmdMiles.CommandTimeout = constIntTimeOut
        cmdMiles.Transaction = Transaction
        cmdMiles.Parameters("@TireID").Value = intTireId
        Dim obj1 As Object = cmdMiles.ExecuteScalar()
        ' ExecuteScalar returns Nothing when no tire matches and DBNull when ActualMiles is NULL.
        ' Neither is numeric, so both give 0. A stored 12500, for example, returns 12500.0.
        If IsNumeric(obj1) Then TireMiles = CType(obj1, Single) Else TireMiles = 0

    End Function

#End Region

End Class
