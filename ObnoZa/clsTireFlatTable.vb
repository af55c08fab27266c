Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.ComponentModel
Imports fwProgramUtilities

''' <summary>
''' Loads tire flat records joined to their tire, location, unit and vendor codes. Fills the public
''' fld fields from the current row and lays out the grid columns.
''' </summary>
Public Class clsTireFlatTable
    Inherits clsTableStandard

    ''' <summary>
    ''' These strings are stored in colSortOrders and compared in CreateSelectCommand, so the text
    ''' must match exactly in both places.
    ''' </summary>
    Public Const sortTireCode As String = "TIRE CODE"
    Public Const sortUnitCode As String = "UNIT CODE"
    Public Const sortLocationCode As String = "LOCATION CODE"
    Public Const sortVendorCode As String = "VENDOR CODE"

    Public cmdMiles As SqlCommand = New SqlCommand


    Public fldIntTireFlatID As Int32 = 0
    Public fldIntTireID As Int32 = 0
    Public fldStrTireCode As String = Space(0)
    Public fldIntTireLocationID As Int32 = 0
    Public fldStrTireLocationCode As String = Space(0)
    Public fldBMounted As Boolean = True
    Public fldIntUnitID As Int32 = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldIntVendorID As Int32 = 0
    Public fldStrVendorCode As String = Space(0)
    ''' <summary>
    ''' Nothing here is DateTime.MinValue.
    ''' </summary>
    Public fldDFlatDate As DateTime = Nothing
    Public fldSngFlatCost As Single = 0
    Public fldSngFlatMiles As Single = 0
    Public fldStrFlatInvoice As String = Space(0)
    Public fldStrFlatNote As String = Space(0)

    ' *********************************************************************************************************
    ' *   This subroutine creates all the necessary components for the data table,                            *
    ' *   includes creating the data adapter and the data set.                                                *
    ' *********************************************************************************************************
    Protected Overrides Sub CreateTable()

        Dim objDC As DataColumnCollection = dtMaster.Columns

        objDC.Add("TireFlatID", System.Type.GetType("System.Int32"))
        objDC.Add("TireID", System.Type.GetType("System.Int32"))
        objDC.Add("TireLocationID", System.Type.GetType("System.Int32"))
        objDC.Add("VendorID", System.Type.GetType("System.Int32"))
        objDC.Add("UnitID", System.Type.GetType("System.Int32"))
        objDC.Add("FlatDate", System.Type.GetType("System.DateTime"))
        objDC.Add("FlatCost", System.Type.GetType("System.Double"))
        objDC.Add("FlatMiles", System.Type.GetType("System.Double"))
        objDC.Add("FlatInvoice", System.Type.GetType("System.String"))
        objDC.Add("FlatNote", System.Type.GetType("System.String"))
        objDC.Add("SystemID", System.Type.GetType("System.Int32"))
        objDC = Nothing
        ' This name must equal the table style MappingName set in SetDataGrid, or the grid styles
        ' are not applied.
        dtMaster.TableName = "TireFlatTable"

        ' A DataTable can belong to only one DataSet, so adding dtMaster a second time throws.
        ' This must run once per table instance.
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ' *********************************************************************************************************
    ' *   This function defines the basic select statement to retrieve data from table.                       *
    ' *********************************************************************************************************
    Protected Overrides Function GetBasicSelectCommand() As String

        ' TOP caps the rows at intMaxRecords. The INNER JOINs drop any flat whose tire, location,
        ' unit or vendor has no matching row. GetCurrentRow reads TireCode, TireLocationCode,
        ' Mounted, VendorCode and UnitCode by name, so these names must stay in the select list.
        ' The trailing space keeps the appended WHERE clause apart.
        GetBasicSelectCommand = "SELECT TOP " & intMaxRecords.ToString & " " & _
                                "TireFlatTable.TireFlatID, TireFlatTable.SystemID, TireFlatTable.TireID, " & _
                                "TireFlatTable.TireLocationID, TireFlatTable.UnitID, TireFlatTable.VendorID, " & _
                                "TireFlatTable.FlatDate, TireFlatTable.FlatCost, TireFlatTable.FlatMiles, " & _
                                "TireFlatTable.FlatInvoice, TireFlatTable.FlatNote, " & _
                                "VendorCodeTable.VendorCode, TireInventoryTable.TireCode, " & _
                                "TireLocationTable.TireLocationCode, TireLocationTable.Mounted, " & _
                                "UnitMasterTable.UnitCode " & _
                                "FROM TireFlatTable " & _
                                "INNER JOIN TireInventoryTable ON " & _
                                "TireFlatTable.TireID = TireInventoryTable.TireID " & _
                                "INNER JOIN TireLocationTable ON " & _
                                "TireFlatTable.TireLocationID = TireLocationTable.TireLocationID " & _
                                "INNER JOIN UnitMasterTable ON " & _
                                "TireFlatTable.UnitID = UnitMasterTable.UnitID " & _
                                "INNER JOIN VendorCodeTable ON " & _
                                "TireFlatTable.VendorID = VendorCodeTable.VendorID "

    End Function

    ' *********************************************************************************************************
    ' *   This function creates the select statement to retrieve data for populating the table.               *
    ' *********************************************************************************************************
    Protected Overrides Sub CreateSelectCommand()

        Dim strSearchString As String = Space(0)
        Dim strOrderBy As String = Space(0)
        ' Single quotes are doubled so the criterion stays inside its quoted SQL literal, e.g. O'B
        ' becomes O''B. No other character is changed.
        Dim strCriteriaSafe As String = Replace(strCriteria, "'", "''")

        ' The sort order picks both the ORDER BY columns and the one column the criterion is
        ' tested against. TIRE CODE, VENDOR CODE and any other value fall to Case Else, which
        ' orders and searches by tire code.
        Select Case strSortOrder
            Case clsTireFlatTable.sortUnitCode
                strOrderBy = " UnitMasterTable.UnitCode, TireInventoryTable.TireCode, " & _
                             "TireLocationTable.TireLocationCode "

                ' Only "EXACT" and "CONTAINS" are matched by name. "FIND FIRST" and any other
                ' value take Case Else, whose >= test returns every code from the criterion onward
                ' in sort order.
                Select Case strTypeSearch
                    Case "EXACT"
                        strSearchString = " Where UnitMasterTable.UnitCode  = '" & strCriteriaSafe & "' "

                    Case "CONTAINS"
                        ' A % or _ typed in the criterion keeps its LIKE wildcard meaning, since
                        ' only quotes are doubled.
                        strSearchString = " Where UnitMasterTable.UnitCode Like '%" & strCriteriaSafe & "%' "

                    Case Else
                        strSearchString = " Where UnitMasterTable.UnitCode  >= '" & strCriteriaSafe & "' "

                End Select

            Case clsTireFlatTable.sortLocationCode
                strOrderBy = " TireLocationTable.TireLocationCode, TireInventoryTable.TireCode "

                Select Case strTypeSearch
                    Case "EXACT"
                        strSearchString = " Where TireLocationTable.TireLocationCode  = '" & strCriteriaSafe & "' "

                    Case "CONTAINS"
                        strSearchString = " Where TireLocationTable.TireLocationCode Like '%" & strCriteriaSafe & "%' "

                    Case Else
                        strSearchString = " Where TireLocationTable.TireLocationCode  >= '" & strCriteriaSafe & "' "

                End Select

            Case Else
                strOrderBy = " TireInventoryTable.TireCode, TireLocationTable.TireLocationCode "

                Select Case strTypeSearch
                    Case "EXACT"
                        strSearchString = " Where TireInventoryTable.TireCode  = '" & strCriteriaSafe & "' "

                    Case "CONTAINS"
                        strSearchString = " Where TireInventoryTable.TireCode Like '%" & strCriteriaSafe & "%' "

                    Case Else
                        strSearchString = " Where TireInventoryTable.TireCode  >= '" & strCriteriaSafe & "' "

                End Select

        End Select

        ' The pieces join in the order select, WHERE, ORDER BY. Their leading and trailing spaces
        ' keep the keywords from running together.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSearchString & " Order By " & strOrderBy & ";"

    End Sub

    ' *********************************************************************************************************
    ' *   This function defines the select statement to search the next records in the tables for            *
    ' *   the greater than and equal to the last ordered field                                                *
    ' *********************************************************************************************************
    Protected Overrides Sub CreateLookForward()

    End Sub

    ' *********************************************************************************************************
    ' *   This function defines the select statement to search the previous records in the tables for         *
    ' *   the less than and equal to the last ordered field                                                   *
    ' *********************************************************************************************************
    Protected Overrides Sub CreateLookBackward()

    End Sub

    ' *********************************************************************************************************
    ' *   This function defines the select statement to search the specific code.                             *
    ' *********************************************************************************************************
    Protected Overrides Sub CreateLookCode()

    End Sub

    ' *********************************************************************************************************
    ' *   This function defines the select statement to search the specific ID.                               *
    ' *********************************************************************************************************
    Protected Overrides Sub CreateLookID()

    End Sub

    ' *********************************************************************************************************
    ' *   This subroutine retrieves the information from the table and populates the field variables.         *
    ' *********************************************************************************************************
    Protected Overrides Sub GetCurrentRow()

        Dim blnEmpty As Boolean = False

        If IsNothing(drCurrentRow) Then             ' If no records are in the table.
            blnEmpty = True

        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnEmpty = True

        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnEmpty = True

        End If

        If Not blnEmpty Then
            ' Only FlatDate is null-checked. The other columns must hold values, because a DBNull
            ' cannot convert to these field types and the assignment throws.
            fldIntTireFlatID = drCurrentRow.Item("TireFlatID")
            fldIntTireID = drCurrentRow.Item("TireID")
            fldStrTireCode = drCurrentRow.Item("TireCode")
            fldIntTireLocationID = drCurrentRow.Item("TireLocationID")
            fldStrTireLocationCode = drCurrentRow.Item("TireLocationCode")
            fldBMounted = drCurrentRow.Item("Mounted")
            fldIntVendorID = drCurrentRow.Item("VendorID")
            fldStrVendorCode = drCurrentRow.Item("VendorCode")
            fldIntUnitID = drCurrentRow.Item("UnitID")
            fldStrUnitCode = drCurrentRow.Item("UnitCode")
            If Not IsDBNull(drCurrentRow.Item("FlatDate")) Then
                fldDFlatDate = drCurrentRow.Item("FlatDate")
            Else
                ' Nothing for a DateTime is DateTime.MinValue, not a null.
                fldDFlatDate = Nothing
            End If
            ' The Double columns are narrowed to Single, which keeps about seven significant
            ' digits.
            fldSngFlatCost = drCurrentRow.Item("FlatCost")
            fldSngFlatMiles = drCurrentRow.Item("FlatMiles")
            fldStrFlatInvoice = drCurrentRow.Item("FlatInvoice")
            fldStrFlatNote = drCurrentRow.Item("FlatNote")

        Else
            ' With no usable row, the IDs default to 1 and the date to today, not to the declared
            ' starting values of 0 and Nothing.
            fldIntTireID = 1
            fldStrTireCode = Space(0)
            fldIntTireLocationID = 1
            fldStrTireLocationCode = Space(0)
            fldBMounted = True
            fldIntVendorID = 1
            fldStrVendorCode = Space(0)
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldDFlatDate = Today
            fldSngFlatCost = 0
            fldSngFlatMiles = 0
            fldStrFlatInvoice = Space(0)
            fldStrFlatNote = Space(0)

        End If

    End Sub

    ' *********************************************************************************************************
    ' *   This property defines the name of the field used in finding a specific code in the table            *
    ' *     example:  Return FieldName = fldStrVendorCode                                                     *
    ' *********************************************************************************************************
    Public Overrides ReadOnly Property FieldName() As String
        Get

        End Get
    End Property

    ' *********************************************************************************************************
    ' *   This property initializes the table and sets the default values for the properties.                 *
    ' *********************************************************************************************************
    Public Overrides Sub InitializeClass()

        TableName = "TireFlatTable"

        ' The filter array needs to be set in the class that inherits from this abstract class
        colFilters.Add("NO FILTER")

        ' The SortOrder array needs to be set in the class that inherits from this abstract class
        Filter = "NO FILTER"
        ' VENDOR CODE is not offered here, so only unit, tire and location orders can be chosen
        ' from this list.
        colSortOrders.Add(sortUnitCode)
        colSortOrders.Add(sortTireCode)
        colSortOrders.Add(sortLocationCode)

        ' The SearchType array needs to be set in the class that inherits from this abstract class
        SortOrder = sortUnitCode
        ' These values must match the strings tested in CreateSelectCommand. "FIND FIRST" is
        ' handled there by the Case Else branch.
        colSearches.Add("EXACT")
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        TypeSearch = "EXACT"

        ' TableName and the default filter, sort and search are set before the data table is
        ' built.
        InitializeDataTable()

        ' This only prepares the command. Callers set the @TireID value before each run. The
        ' source column "TireID" is used only when the command runs through a data adapter.
        cmdMiles.CommandText = "SELECT TireInventoryTable.ActualMiles FROM TireInventoryTable Where TireInventoryTable.TireID = @TireID"
        cmdMiles.Parameters.Add(New SqlParameter("@TireID", SqlDbType.Int, 4, "TireID"))
        cmdMiles.Connection = SQLConnection
        ' The timeout is in seconds.
        cmdMiles.CommandTimeout = constIntTimeOut

    End Sub

    ' *********************************************************************************************************
    ' *   This subroutine set all the properties of the datagrid in regard to the table style and            *
    ' *   columns.                                                                                            *
    ' *********************************************************************************************************
    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)

        Dim strNameField As String
        Dim blnBoolCol As DataGridBoolColumn
        Dim mytablestyle As New DataGridTableStyle

        strNameField = Me.FieldName

        ' If the grid already holds a table style at index 0, that style is reused with its
        ' columns cleared.
        If dg.TableStyles.Count > 0 Then
            mytablestyle = dg.TableStyles.Item(0)
            mytablestyle.GridColumnStyles.Clear()
        End If

        ' Define the table style
        With mytablestyle
            ' Each MappingName must match a column in the select list. The order of the Adds is
            ' the left-to-right display order.
            Dim mycolumntextbox As New DataGridTextBoxColumn

            'Add the individual columns to the table style.
            With mycolumntextbox
                .Format = ""
                ' A FormatInfo of Nothing formats with the current culture.
                .FormatInfo = Nothing
                .MappingName = "TireCode"
                .HeaderText = "Tire Code"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(mycolumntextbox)

            'Add the individual columns to the table style.
            mycolumntextbox = New DataGridTextBoxColumn
            With mycolumntextbox
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "UnitCode"
                .HeaderText = "Unit Code"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(mycolumntextbox)

            'Add the individual columns to the table style.
            mycolumntextbox = New DataGridTextBoxColumn
            With mycolumntextbox
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "TireLocationCode"
                .HeaderText = "Tire Location Code"
                .ReadOnly = True
                .Width = 200
            End With
            .GridColumnStyles.Add(mycolumntextbox)

            'Add the individual columns to the table style.
            blnBoolCol = New DataGridBoolColumn
            With blnBoolCol
                .Alignment = HorizontalAlignment.Center
                .MappingName = "Mounted"
                .HeaderText = "Mounted"
                .ReadOnly = True
                .Width = 55
            End With
            .GridColumnStyles.Add(blnBoolCol)

            'Add the individual columns to the table style.
            mycolumntextbox = New DataGridTextBoxColumn
            With mycolumntextbox
                ' "d" is the short date pattern of the current culture.
                .Format = "d"
                .FormatInfo = Nothing
                .MappingName = "FlatDate"
                .HeaderText = "Flat Date"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(mycolumntextbox)

            'Add the individual columns to the table style.
            mycolumntextbox = New DataGridTextBoxColumn
            With mycolumntextbox
                ' "c2" shows currency with two decimals, e.g. 12.5 becomes $12.50 under en-US.
                .Format = "c2"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "FlatCost"
                .HeaderText = "Cost"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(mycolumntextbox)

            'Add the individual columns to the table style.
            mycolumntextbox = New DataGridTextBoxColumn
            With mycolumntextbox
                ' "n0" rounds to whole numbers with group separators, e.g. 45210.6 becomes 45,211
                ' under en-US.
                .Format = "n0"
                .Alignment = HorizontalAlignment.Right
                .FormatInfo = Nothing
                .MappingName = "FlatMiles"
                .HeaderText = "Miles"
                .ReadOnly = True
                .Width = 100
            End With
            .GridColumnStyles.Add(mycolumntextbox)

            'Add the individual columns to the table style.
            mycolumntextbox = New DataGridTextBoxColumn
            With mycolumntextbox
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = "VendorCode"
                .HeaderText = "Vendor Code"
                .ReadOnly = True
                .Width = 200
            End With
            .GridColumnStyles.Add(mycolumntextbox)

            ' This must equal dtMaster.TableName, "TireFlatTable", for the style to bind to the
            ' table.
            .MappingName = "TireFlatTable"
        End With

        'Add the table style to the Table Styles.  This identifies the table style
        ' for this particular table grid.
        If Not dg.TableStyles.Contains(mytablestyle) Then dg.TableStyles.Add(mytablestyle)

    End Sub

    ' *********************************************************************************************************
    ' *   This property defines the type of selection of records for retrieving in the table. Valid values    *
    ' *   may include active, inactive, all, specific..                                                       *
    ' *     example:  Return 0 = All, 1 = Active only, 2 = Inactive only                                      *
    ' *********************************************************************************************************
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get

            ' Always 0 for this table.
            Return eTypeCriteria.StringCriteria

        End Get
    End Property

End Class
