' Maps retread records for browsing, joining each one to its tire code and vendor code. It defines
' an in-memory table, builds list queries whose search column and order follow the chosen sort,
' and copies the current row into public fields with null handling. It also prepares cmdMiles,
' which reads a tire's ActualMiles by TireID. The list query and cmdMiles depend on inherited
' state such as cmdSQLSelect, strCriteria, strSortOrder, strTypeSearch and SQLConnection. The
' single-row lookup overrides leave the command text unchanged.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FWRptShared.clsGeneralView

Public Class clsTireRetreadTable
    Inherits ObnoZa.clsTableStandard
    Public Const sortTireCode As String = "TIRE CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"
    Public cmdMiles As New SqlCommand

    Public fldIntTireRetreadID As Integer = 0
    Public fldIntTireID As Integer = 0
    Public fldStrTireCode As String = Space(0)
    Public fldIntVendorID As Integer = 0
    Public fldStrVendorCode As String = Space(0)
    ''' <summary>
    ''' Starts at Date's default value; GetCurrentRow uses Today instead when there is no row.
    ''' </summary>
    Public fldDRetreadDate As Date = CType(Nothing, Date)
    ''' <summary>
    ''' Filled from Double columns, so values narrow to Single precision.
    ''' </summary>
    Public fldSngRetreadCost As Single = 0
    Public fldSngRetreadMiles As Single = 0
    Public fldStrRetreadInvoice As String = Space(0)
    Public fldStrRetreadNote As String = Space(0)

    Private Shared Function SqlText(ByVal strValue As String) As String
        If strValue Is Nothing Then Return Space(0)
        Return strValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' TireCode and VendorCode are not defined here, yet the select joins them in and GetCurrentRow
    ''' reads them from the row.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("TireRetreadID", Type.GetType("System.Int32"))
            .Add("TireID", Type.GetType("System.Int32"))
            .Add("VendorID", Type.GetType("System.Int32"))

            .Add("RetreadDate", Type.GetType("System.DateTime"))
            .Add("RetreadCost", Type.GetType("System.Double"))
            .Add("RetreadMiles", Type.GetType("System.Double"))

            .Add("RetreadInvoice", Type.GetType("System.String"))
            .Add("RetreadNote", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))

        End With
        dtMaster.TableName = "TireRetreadTable"
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String

        ' Inner joins drop any retread whose TireID or VendorID has no match in the inventory or
        ' vendor tables.
        Return "SELECT TOP " & intMaxRecords.ToString & " TireRetreadTable.TireRetreadID, TireRetreadTable.SystemID, " _
            & "TireRetreadTable.TireID, TireRetreadTable.VendorID, TireRetreadTable.RetreadDate, " _
            & "TireRetreadTable.RetreadCost, TireRetreadTable.RetreadMiles, TireRetreadTable.RetreadInvoice, " _
            & "TireRetreadTable.RetreadNote, TireInventoryTable.TireCode, VendorCodeTable.VendorCode " _
            & "FROM TireRetreadTable INNER JOIN " _
            & "TireInventoryTable ON TireRetreadTable.TireID = TireInventoryTable.TireID INNER JOIN " _
            & "VendorCodeTable ON TireRetreadTable.VendorID = VendorCodeTable.VendorID "

    End Function

    ''''
    Protected Overrides Sub CreateSelectCommand()
        Dim sWhere As String = Space(0)
        Dim sOrder As String = Space(0)

        ' set the ORDER BY
        Select Case strSortOrder

            Case sortVendorCode
                sOrder = " VendorCodeTable.VendorCode, TireInventoryTable.TireCode "
                Select Case strTypeSearch

                    Case "EXACT"
                        sWhere = " Where VendorCodeTable.VendorCode  = '" & SqlText(strCriteria) & "' "

                    Case "CONTAINS"
                        sWhere = " Where VendorCodeTable.VendorCode Like '%" & SqlText(strCriteria) & "%' "

                    Case Else
                        sWhere = " Where VendorCode  >= '" & SqlText(strCriteria) & "' "

                End Select

            Case Else
                sOrder = " TireInventoryTable.TireCode "
                Select Case strTypeSearch
                    Case "EXACT"
                        sWhere = " Where TireInventoryTable.TireCode  = '" & SqlText(strCriteria) & "' "

                    Case "CONTAINS"
                        sWhere = " Where TireInventoryTable.TireCode Like '%" & SqlText(strCriteria) & "%' "

                    Case Else
                        sWhere = " Where TireInventoryTable.TireCode  >= '" & SqlText(strCriteria) & "' "

                End Select
        End Select

        ' finally finish the query
        cmdSQLSelect.CommandText = GetBasicSelectCommand() _
            & sWhere & " Order By " & sOrder & ";"

    End Sub
    ''' <summary>
    ''' The look overrides leave cmdSQLSelect.CommandText as last set.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()


    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()

    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub
    ''''''''''
    Protected Overrides Sub GetCurrentRow()
        ' A missing row, a deleted row or a null second column all count as no row.
        Dim blnNoRow As Boolean = False

        If IsNothing(drCurrentRow) Then
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Deleted Then
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNoRow = True
        End If
        If blnNoRow = False Then
            fldIntTireRetreadID = drCurrentRow.Item("TireRetreadID")
            fldIntTireID = drCurrentRow.Item("TireID")
            fldStrTireCode = drCurrentRow.Item("TireCode")
            fldIntVendorID = drCurrentRow("VendorID")
            fldStrVendorCode = drCurrentRow.Item("VendorCode")
            ' A null date falls back to Date's default value rather than raising a cast error.
            If Not IsDBNull(drCurrentRow.Item("RetreadDate")) Then
                fldDRetreadDate = CType(drCurrentRow.Item("RetreadDate"), Date)
            Else
                fldDRetreadDate = CType(Nothing, Date)
            End If
            ' Cost and miles are read without null checks and narrow from Double to Single.
            fldSngRetreadCost = drCurrentRow("RetreadCost")
            fldSngRetreadMiles = drCurrentRow("RetreadMiles")

            ' A null invoice or note becomes an empty string.
            fldStrRetreadInvoice = IIf(IsDBNull(drCurrentRow("RetreadInvoice")), Space(0), drCurrentRow("RetreadInvoice"))
            fldStrRetreadNote = IIf(IsDBNull(drCurrentRow.Item("RetreadNote")), Space(0), drCurrentRow.Item("RetreadNote"))


        Else
            fldIntTireRetreadID = 0
            fldIntTireID = 0
            fldStrTireCode = Space(0)
            fldIntVendorID = 0
            fldStrVendorCode = Space(0)

            ' A blank record defaults to today's date, unlike the field's declared default.
            fldDRetreadDate = Today

            fldSngRetreadCost = 0
            fldSngRetreadMiles = 0
            fldStrRetreadInvoice = Space(0)
            fldStrRetreadNote = Space(0)

        End If
    End Sub
    ''''''''''''
    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property

    Public Overrides Sub InitializeClass()
        ' now set up the specific variables for this class
        TableName = "TireRetreadTable"

        With colFilters
            .Add("NO FILTER")
        End With
        ' Only NO FILTER is offered, and CreateSelectCommand never reads Filter.
        Filter = "NO FILTER"
        With colSortOrders
            .Add(sortTireCode)
            .Add(sortVendorCode)
        End With
        SortOrder = sortTireCode
        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        ' EXACT is the default, so an unchanged search returns only rows whose code equals the
        ' criteria.
        TypeSearch = "EXACT"
        InitializeDataTable()

        ' set up the tire miles command
        cmdMiles.CommandText = "SELECT TireInventoryTable.ActualMiles " _
            & "FROM TireInventoryTable " _
            & "Where TireInventoryTable.TireID = @TireID"
        ' Int parameter of size 4 bound to the TireID source column.
        cmdMiles.Parameters.Add(New SqlParameter("@TireID", SqlDbType.Int, 4, "TireID"))

        ' Shares SQLConnection and constIntTimeOut, which InitializeDataTable runs before.
        cmdMiles.Connection = SQLConnection
        cmdMiles.CommandTimeout = constIntTimeOut

    End Sub

    ''''
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strTemp As String
        Dim tsDriver As New DataGridTableStyle

        ' set up the format for datagrid
        strTemp = FieldName

        ' Reuses the grid's first table style, so dg must already hold at least one.
        tsDriver = dg.TableStyles(0)
        Dim tboxTireCode As New DataGridTextBoxColumn
        With tboxTireCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "TireCode"
            .HeaderText = "Tire Code"
            .ReadOnly = True
            .Width = 100
        End With
        tsDriver.GridColumnStyles.Add(tboxTireCode)
        Dim tboxVendorCode As New DataGridTextBoxColumn
        With tboxVendorCode
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "VendorCode"
            .HeaderText = "Vendor Code"
            .ReadOnly = True
            .Width = 150
        End With
        tsDriver.GridColumnStyles.Add(tboxVendorCode)

        ' Must equal dtMaster.TableName for these styles to apply.
        tsDriver.MappingName = "TireRetreadTable"

        ' add the table style to the grid
        dg.TableStyles.Add(tsDriver)

    End Sub


    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            ' Criteria are text, matching the quoted tire and vendor code comparisons.
            Return eTypeCriteria.StringCriteria
        End Get
    End Property
End Class
