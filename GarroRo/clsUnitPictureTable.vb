' Keeps unit picture records, each linking a unit and an assembly code to a description and a
' picture file name within one SystemID. The overrides give clsTableStandard the DataTable schema
' and the SQL text for select, insert, update and delete. GetCurrentRow copies drCurrentRow into
' the public fld fields, and SaveCurrentRow writes them back. The select is rebuilt from the sort
' order, search type, criteria and filter chosen from the collections that InitializeClass fills
' before it calls InitializeDataTable.
Imports System.Data.SqlClient
Imports System.Windows.Forms


Public Class clsUnitPictureTable
    Inherits clsTableStandard

    Protected Const sortUnitCode As String = "UNIT CODE"
    Protected Const sortAssemblyCode As String = "ASSEMBLY CODE"

    ''' <summary>
    ''' Public so callers can search by unit ID. Unlike the two protected sort names, it is not
    ''' added to colSortOrders in InitializeClass, but CreateSelectCommand and TypeCriteria both
    ''' recognise it.
    ''' </summary>
    Public Const sortUnitID As String = "UNIT ID"

    ''' <summary>
    ''' These fields mirror the current row. The three code and flag fields come from joined tables
    ''' and are only read, never saved.
    ''' </summary>
    Public fldIntUnitPictureID As Integer = 0
    Public fldIntUnitID As Integer = 0
    Public fldStrUnitCode As String = Space(0)
    Public fldB_Active As Boolean = True
    Public fldIntAssemblyID As Integer = 0
    Public fldStrAssemblyCode As String = Space(0)
    Public fldStrDescription As String = Space(0)
    Public fldStrFileName As String = Space(0)

#Region "Class Specific Code"

    ''' <summary>
    ''' Declares only the columns stored in UnitPictureTable. UnitCode, Active and AssemblyCode come
    ''' from the joins in the select and are not declared here. The column order makes Item(1) the
    ''' UnitID column, which GetCurrentRow relies on.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("UnitPictureID", System.Type.GetType("System.Int32"))
            .Add("UnitID", System.Type.GetType("System.Int32"))
            .Add("AssemblyID", System.Type.GetType("System.Int32"))
            .Add("Description", System.Type.GetType("System.String"))
            .Add("FileName", System.Type.GetType("System.String"))
            .Add("SystemID", System.Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "UnitPictureTable"

        dsMaster1.Tables.Add(dtMaster)

    End Sub
    ''' <summary>
    ''' TOP caps the rows at intMaxRecords. The inner joins drop any picture whose UnitID or
    ''' AssemblyID has no match in UnitMasterTable or AssemblyCodeTable. The trailing space lets
    ''' callers append a WHERE clause directly.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        Return _
            "SELECT TOP " & _
              intMaxRecords.ToString() & _
              " UnitPictureTable.SystemID, UnitPictureTable.UnitPictureID, UnitPictureTable.UnitID, UnitPictureTable.AssemblyID, UnitPictureTable.Description, UnitPictureTable.FileName, UnitMasterTable.UnitCode, UnitMasterTable.Active, AssemblyCodeTable.AssemblyCode FROM UnitPictureTable INNER JOIN UnitMasterTable ON UnitPictureTable.UnitID = UnitMasterTable.UnitID INNER JOIN AssemblyCodeTable ON UnitPictureTable.AssemblyID = AssemblyCodeTable.AssemblyID "
    End Function
    ''' <summary>
    ''' Every original column value must still match for the row to be deleted, so a row changed in
    ''' the database since it was loaded is not deleted and zero rows are affected.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitPictureID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitPictureID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AssemblyID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "AssemblyID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Description", SqlDbType.VarChar, 60, ParameterDirection.Input, False, 0, 0, "Description", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FileName", SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, "FileName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitID", DataRowVersion.Original, Nothing))
        End With
        With Me.cmdSQLDelete
            .CommandText = "DELETE FROM UnitPictureTable WHERE (SystemID = @Original_SystemID) AND " & _
                "(UnitPictureID = @Original_UnitPictureID) AND (AssemblyID = @Original_AssemblyID) " & _
                "AND (Description = @Original_Description) AND (FileName = @Original_FileName) AND" & _
                " (UnitID = @Original_UnitID)"
        End With
    End Sub
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
            .Add(New SqlParameter("@Description", SqlDbType.VarChar, 60, "Description"))
            .Add(New SqlParameter("@FileName", SqlDbType.VarChar, 20, "FileName"))
        End With
        With Me.cmdSQLInsert
            .CommandText = "INSERT INTO UnitPictureTable(SystemID, UnitID, AssemblyID, Description, FileName) VALUES" & _
                " (@SystemID, @UnitID, @AssemblyID, @Description, @FileName); " & _
                GetBasicSelectCommand() & " WHERE (UnitPictureID = @@IDENTITY)"
        End With
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value stays one SQL string literal, for example O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Protected Overrides Sub CreateSelectCommand()
        Dim strWhere As String = Space(0)
        Dim strSort As String = Space(0)

        ' For example, with sort UNIT CODE, search FIND FIRST and criteria AB, the clause is Where
        ' UnitMasterTable.UnitCode >= 'AB', ordered by UnitCode and then AssemblyCode, so the list
        ' starts at the first code at or after AB.
        Select Case strSortOrder

            Case sortAssemblyCode
                strSort = "AssemblyCodeTable.AssemblyCode, UnitMasterTable.UnitCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where AssemblyCodeTable.AssemblyCode  = '" & SqlText(Criteria) & "' "
                    Case "CONTAINS"
                        strWhere = " Where AssemblyCodeTable.AssemblyCode Like '%" & SqlText(Criteria) & "%' "
                    Case Else
                        strWhere = " Where AssemblyCodeTable.AssemblyCode  >= '" & SqlText(Criteria) & "' "
                End Select

            Case sortUnitID
                ' Val reads only the leading number, so "12x" gives 12 and "abc" gives 0. The
                ' clause therefore always holds numeric text.
                strWhere = " Where UnitPictureTable.UnitID  = " & Val(Criteria).ToString() & " "
                strSort = "UnitPictureTable.UnitID, AssemblyCodeTable.AssemblyCode"

            Case Else
                strSort = "UnitMasterTable.UnitCode, AssemblyCodeTable.AssemblyCode"
                Select Case strTypeSearch
                    Case "EXACT"
                        strWhere = " Where UnitMasterTable.UnitCode  = '" & SqlText(Criteria) & "' "
                    Case "CONTAINS"
                        strWhere = " Where UnitMasterTable.UnitCode Like '%" & SqlText(Criteria) & "%' "
                    Case Else
                        strWhere = " Where UnitMasterTable.UnitCode  >= '" & SqlText(Criteria) & "' "
                End Select

        End Select
        ' Only ACTIVE adds a condition. NO FILTER, or any other value, leaves the active flag
        ' unchecked.
        Select Case Filter
            Case "ACTIVE"
                strWhere &= " AND UnitMasterTable.Active = 1 "
        End Select
        ' Every branch above starts the clause with Where, so these AND parts always follow a
        ' valid condition. The SystemID restriction is added in every case.
        strWhere &= " AND (UnitPictureTable.SystemID = " & SystemID & ") "
        Me.cmdSQLSelect.CommandText = GetBasicSelectCommand() & _
            strWhere & " Order By " & strSort & ";"
    End Sub
    ''' <summary>
    ''' The WHERE compares every original value, as the delete does. The trailing select uses the
    ''' current UnitPictureID to refresh the row, including its joined columns.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@UnitID", SqlDbType.Int, 4, "UnitID"))
            .Add(New SqlParameter("@AssemblyID", SqlDbType.Int, 4, "AssemblyID"))
            .Add(New SqlParameter("@Description", SqlDbType.VarChar, 60, "Description"))
            .Add(New SqlParameter("@FileName", SqlDbType.VarChar, 20, "FileName"))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitPictureID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitPictureID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_AssemblyID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "AssemblyID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Description", SqlDbType.VarChar, 60, ParameterDirection.Input, False, 0, 0, "Description", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_FileName", SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, "FileName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UnitID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "UnitID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@UnitPictureID", SqlDbType.Int, 4, "UnitPictureID"))
        End With
        With cmdSQLUpdate
            .CommandText = "UPDATE UnitPictureTable SET SystemID = @SystemID, UnitID = @UnitID, AssemblyID" & _
                " = @AssemblyID, Description = @Description, FileName = @FileName WHERE (SystemID" & _
                " = @Original_SystemID) AND (UnitPictureID = @Original_UnitPictureID) AND (Assemb" & _
                "lyID = @Original_AssemblyID) AND (Description = @Original_Description) AND (FileNa" & _
                "me = @Original_FileName) AND (UnitID = @Original_UnitID);" & _
                GetBasicSelectCommand() & _
                " WHERE (UnitPictureID = @UnitPictureID)"
        End With
    End Sub
    Protected Overrides Sub CreateLookForward()
    End Sub
    Protected Overrides Sub CreateLookBackward()
    End Sub
    Protected Overrides Sub CreateLookCode()
    End Sub
    Protected Overrides Sub CreateLookID()
    End Sub

    ''' <summary>
    ''' Resets the fields when there is no row, when the row is detached, or when UnitID is null. In
    ''' the reset case a new record starts with unit and assembly IDs of 1 and an ID of 0.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnReset As Boolean = False

        If IsNothing(Me.drCurrentRow) Then
            blnReset = True
        ElseIf Me.drCurrentRow.RowState = DataRowState.Detached Then
            blnReset = True
        ElseIf IsDBNull(Me.drCurrentRow.Item(1)) = True Then
            blnReset = True
        End If

        If Not blnReset Then
            fldIntUnitPictureID = CType(Me.drCurrentRow.Item("UnitPictureID"), Integer)
            fldIntUnitID = CType(Me.drCurrentRow.Item("UnitID"), Integer)
            ' UnitCode and AssemblyCode come from the joined tables and are checked for DBNull.
            ' The other columns are cast directly.
            If Not IsDBNull(Me.drCurrentRow.Item("UnitCode")) Then
                fldStrUnitCode = CType(Me.drCurrentRow.Item("UnitCode"), String)
            Else
                fldStrUnitCode = Space(0)
            End If
            fldB_Active = CType(Me.drCurrentRow.Item("Active"), Boolean)
            fldIntAssemblyID = CType(Me.drCurrentRow.Item("AssemblyID"), Integer)
            If Not IsDBNull(Me.drCurrentRow.Item("AssemblyCode")) Then
                fldStrAssemblyCode = CType(Me.drCurrentRow.Item("AssemblyCode"), String)
            Else
                fldStrAssemblyCode = Space(0)
            End If
            fldStrDescription = CType(Me.drCurrentRow.Item("Description"), String)
            fldStrFileName = CType(Me.drCurrentRow.Item("FileName"), String)
        Else
            fldIntUnitPictureID = 0
            fldIntUnitID = 1
            fldStrUnitCode = Space(0)
            fldB_Active = True
            fldIntAssemblyID = 1
            fldStrAssemblyCode = Space(0)
            fldStrDescription = Space(0)
            fldStrFileName = Space(0)
        End If

    End Sub
    ''' <summary>
    ''' Only the stored columns are written, and SystemID comes from the class rather than a field.
    ''' UnitPictureID is left for the database, and the joined display columns are left unchanged.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        With Me.drCurrentRow
            .Item("SystemID") = SystemID
            .Item("UnitID") = fldIntUnitID
            .Item("AssemblyID") = fldIntAssemblyID
            .Item("Description") = fldStrDescription
            .Item("FileName") = fldStrFileName
        End With
    End Sub
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub
    ''' <summary>
    ''' Numeric criteria apply only to the UNIT ID sort. Every other sort order takes string
    ''' criteria, which matches the quoting in CreateSelectCommand.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Select Case SortOrder
                Case sortUnitID
                    Return eTypeCriteria.NumericCriteria
                Case Else
                    Return eTypeCriteria.StringCriteria
            End Select
        End Get
    End Property

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitCode"
        End Get
    End Property
    ''' <summary>
    ''' The filter, sort and search lists and their defaults are set before InitializeDataTable. The
    ''' default ACTIVE, UNIT CODE and FIND FIRST values then shape the first select.
    ''' </summary>
    Public Overrides Sub InitializeClass()

        TableName = "UnitPictureTable"

        With colFilters
            .Add("ACTIVE")
            .Add("NO FILTER")
        End With
        Me.Filter = "ACTIVE"

        With colSortOrders
            .Add(sortUnitCode)
            .Add(sortAssemblyCode)
        End With
        Me.SortOrder = sortUnitCode


        With colSearches
            .Add("EXACT")
            .Add("FIND FIRST")
            .Add("CONTAINS")
        End With
        Me.TypeSearch = "FIND FIRST"

        Me.InitializeDataTable()


    End Sub

    ''' <summary>
    ''' Reuses the grid's first table style, so the grid must already have one. The method clears
    ''' its columns and adds four read-only columns, with Unit Code, Active, Assembly Code and
    ''' Description shown in that order. FileName is not displayed.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        Dim tsBanding As New DataGridTableStyle
        Dim strHeader As String

        strHeader = FieldName

        tsBanding = dg.TableStyles.Item(0)
        tsBanding.GridColumnStyles.Clear()

        With tsBanding
            Dim tcId As New DataGridTextBoxColumn
            With tcId
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = ("UnitCode")
                .HeaderText = "Unit Code"
                ' The disabled text box together with ReadOnly stops the cell from entering edit
                ' mode.
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 100
            End With
            tsBanding.GridColumnStyles.Add(tcId)

            Dim tcActive As New DataGridBoolColumn
            With tcActive
                .MappingName = ("Active")
                .HeaderText = "Active"
                .ReadOnly = True
                .Width = 80
            End With
            tsBanding.GridColumnStyles.Add(tcActive)

            tcId = New DataGridTextBoxColumn
            With tcId
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = ("AssemblyCode")
                .HeaderText = "Assembly Code"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 200
            End With
            tsBanding.GridColumnStyles.Add(tcId)


            tcId = New DataGridTextBoxColumn
            With tcId
                .Format = ""
                .FormatInfo = Nothing
                .MappingName = ("Description")
                .HeaderText = "Description"
                .TextBox.Enabled = False
                .ReadOnly = True
                .Width = 1000
            End With
            tsBanding.GridColumnStyles.Add(tcId)

            ' Matches dtMaster.TableName so the grid applies this style to the bound table.
            .MappingName = "UnitPictureTable"

        End With
        ' The style is added only if the grid does not already hold it, so repeated calls do not
        ' add it twice.
        If Not dg.TableStyles.Contains(tsBanding) Then dg.TableStyles.Add(tsBanding)

    End Sub

#End Region


End Class
