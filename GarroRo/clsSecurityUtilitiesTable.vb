' Maps SecurityUtilitiesTable rows between the database and the public fld fields; each row
' records whether one named utility item is granted for a security ID. The base class drives the
' cycle: CreateTable shapes dtMaster and the Create...Command methods build the select, insert,
' update and delete commands. GetCurrentRow copies the current row into the fields and
' SaveCurrentRow copies them back. CreateSecurityCollection fills the fixed list of item names,
' and CheckAllPermissionsExist adds any missing item for a security ID as granted. CheckPermission
' reads one item's grant and treats a missing row as granted.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FWShared.ADO
Imports FWShared.Strings

Public Class clsSecurityUtilitiesTable
    Inherits GarroRo.clsTableStandard


    ''' <summary>
    ''' Identity key generated by the database; SaveCurrentRow never writes it, and it reaches the
    ''' row through the select that follows each insert or update.
    ''' </summary>
    Public fldIntUtilityID As Integer
    Public fldIntSecurityID As Integer
    Public fldStrSecurityItem As String
    ''' <summary>
    ''' Defaults to True here and in GetCurrentRow's blank case, matching CheckPermission's
    ''' treatment of a missing row.
    ''' </summary>
    Public fldB_Granted As Boolean
    ''' <summary>
    ''' Holds the item names filled and sorted by CreateSecurityCollection; CheckAllPermissionsExist
    ''' walks it to ensure each name has a row for a security ID.
    ''' </summary>
    Public colSecurityItems As New System.Collections.ArrayList


    Public Sub New()
        MyBase.New()
        fldIntUtilityID = 0
        fldIntSecurityID = 0
        fldStrSecurityItem = Space(0)
        fldB_Granted = True
    End Sub


    ''' <summary>
    ''' Column order matters: GetCurrentRow tests Item(1), which is SecurityID, to decide whether
    ''' the row holds data.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        With dtMaster.Columns
            .Add("UtilityID", System.Type.GetType("System.Int32"))
            .Add("SecurityID", System.Type.GetType("System.Int32"))
            .Add("SecurityItem", System.Type.GetType("System.String"))
            .Add("Granted", System.Type.GetType("System.Boolean"))
        End With

        ' This name must equal the MappingName that SetDataGrid gives the grid style, or the style
        ' won't bind to this table.
        dtMaster.TableName = "SecurityUtilitiesTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    Protected Overrides Function GetBasicSelectCommand() As String
        Return "SELECT * FROM SecurityUtilitiesTable "
    End Function

    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            ' The delete is keyed on UtilityID, so it removes only the one utility row.
            .Add(New SqlParameter("@Original_UtilityID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UtilityID", DataRowVersion.Original, Nothing))
        End With

        cmdSQLDelete.CommandText = "DELETE FROM SecurityUtilitiesTable WHERE (UtilityID = @Original_UtilityID)"
    End Sub

    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@SecurityID", SqlDbType.Int, 4, "SecurityID"))
            .Add(New SqlParameter("@SecurityItem", SqlDbType.NVarChar, 40, "SecurityItem"))
            .Add(New SqlParameter("@Granted", SqlDbType.Bit, 1, "Granted"))
        End With

        ' UtilityID is omitted because the database generates it; the select appended to the same
        ' batch returns the new row by @@IDENTITY, so the inserted DataRow comes back with its
        ' key.
        cmdSQLInsert.CommandText = "INSERT INTO SecurityUtilitiesTable(SecurityID, SecurityItem, Granted " & _
        ") VALUES (@SecurityID, @SecurityItem, @Granted); " & GetBasicSelectCommand & " WHERE (UtilityID = @@IDENTITY)"

    End Sub

    Protected Overrides Sub CreateSelectCommand()
        MaxRecords = 0

        ' Criteria is inserted unquoted, so it must be numeric text, as TypeCriteria declares; for
        ' Criteria 5 the command ends in Where SecurityID = 5 Order By SecurityID, SecurityItem,
        ' loading every item row of security ID 5.
        cmdSQLSelect.CommandText = GetBasicSelectCommand & " Where SecurityID  = " & Me.Criteria & " Order By SecurityID, SecurityItem;"

    End Sub

    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@SecurityID", SqlDbType.Int, 4, "SecurityID"))
            .Add(New SqlParameter("@SecurityItem", SqlDbType.NVarChar, 40, "SecurityItem"))
            .Add(New SqlParameter("@Granted", SqlDbType.Bit, 1, "Granted"))
            .Add(New SqlParameter("@Original_UtilityID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UtilityID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Granted", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Granted", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SecurityID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SecurityID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SecurityItem", SqlDbType.NVarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SecurityItem", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@UtilityID", SqlDbType.Int, 4, "UtilityID"))
        End With

        ' The row is matched only if UtilityID and all three original values are still in the
        ' database, so a row changed elsewhere since loading gives zero rows affected; the
        ' trailing select uses the current UtilityID to return the saved row.
        cmdSQLUpdate.CommandText = "UPDATE SecurityUtilitiesTable SET SecurityID = @SecurityID, SecurityItem = @SecurityItem, Granted" & _
        " = @Granted WHERE (UtilityID = @Original_UtilityID) AND (Granted = @Original_Granted) AND (SecurityID =" & _
        " @Original_SecurityID) AND (SecurityItem = @Original_SecurityItem);" & GetBasicSelectCommand & " WHERE (UtilityID = @UtilityID)"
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
    ''' Copies the current DataRow into the fields, or resets them to the constructor's defaults
    ''' when there is no row, the row is detached, or its SecurityID (Item(1)) is null.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        Dim blnNoRow As Boolean

        blnNoRow = False
        If IsNothing(drCurrentRow) Then
            blnNoRow = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            blnNoRow = True
        ElseIf IsDBNull(drCurrentRow.Item(1)) Then
            blnNoRow = True
        End If

        'Verify the record still exists
        If Not blnNoRow Then

            fldIntUtilityID = drCurrentRow.Item("UtilityID")
            fldIntSecurityID = drCurrentRow.Item("SecurityID")
            fldStrSecurityItem = drCurrentRow.Item("SecurityItem")
            fldB_Granted = drCurrentRow.Item("Granted")
        Else
            fldIntUtilityID = 0
            fldIntSecurityID = 0
            fldStrSecurityItem = Space(0)
            fldB_Granted = True
        End If

    End Sub

    Protected Overrides Sub SaveCurrentRow()

        ' Only the three columns that the insert and update commands send are written; UtilityID
        ' keeps the value the database assigned.
        drCurrentRow.Item("SecurityID") = fldIntSecurityID
        drCurrentRow.Item("SecurityItem") = fldStrSecurityItem
        drCurrentRow.Item("Granted") = fldB_Granted

    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)

    End Sub

    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "SecurityItem"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        Me.TableName = "SecurityUtilitiesTable"
        Me.CreateSecurityCollection()
        Me.InitializeDataTable()
    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        '=========================================================================================
        'Description: Establishes a defualt DataGridTableStyle for displaying results from the table
        '             in a data grid.  The user can set this property or create a customized table
        '             style for the grid depending on the application.
        'Parameter: dg: A System.Windows.Forms.DataGrid that will be linked to the table for
        '               display.
        '=========================================================================================

        Const conFieldWidth As Short = 8
        Const conBooleanWidth As Short = 15

        Dim tsDefault As New DataGridTableStyle
        Dim strName As String
        Dim ColText As DataGridTextBoxColumn
        Dim ColBool As DataGridBoolColumn

        strName = FieldName
        ' The grid's first table style, when it has one, replaces the style created on the
        ' declaration line.
        If dg.TableStyles.Count > 0 Then tsDefault = dg.TableStyles.Item(0)

        ' The style itself is editable while each column below is read-only; a style taken from
        ' the grid is added back only if the grid doesn't already contain it.
        With tsDefault
            .ReadOnly = False
        End With

        ColText = New DataGridTextBoxColumn()
        With ColText
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "SecurityItem"
            .HeaderText = "Security Item"
            .TextBox.Enabled = False
            .ReadOnly = True
            ' 30 × 8 gives a 240-pixel item column; the Granted column below is 15 × 8 = 120.
            .Width = 30 * conFieldWidth
        End With
        tsDefault.GridColumnStyles.Add(ColText)

        ColBool = New DataGridBoolColumn
        With ColBool
            .MappingName = "Granted"
            .HeaderText = "Granted"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
            .Width = conBooleanWidth * conFieldWidth
        End With
        tsDefault.GridColumnStyles.Add(ColBool)

        'Tell the Style which table it is for
        tsDefault.MappingName = "SecurityUtilitiesTable"

        'Add this table style to the Grid's table styles
        If Not dg.TableStyles.Contains(tsDefault) Then dg.TableStyles.Add(tsDefault)

    End Sub

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            'Integer Value
            Return eTypeCriteria.NumericCriteria
        End Get
    End Property

    ''' <summary>
    ''' Sort orders the seven names with the default string comparer, so later loops visit them
    ''' alphabetically rather than in the order added.
    ''' </summary>
    Private Sub CreateSecurityCollection()
        With colSecurityItems
            .Clear()
            .Add("Create New Meter")
            .Add("Create Recurring Charges")
            .Add("Database Utility")
            .Add("Purge Tables")
            .Add("Change Software Key")
            .Add("Create Revenue Records")
            .Add("Import Fluid Tickets")
            .Sort()
        End With
    End Sub

    ''' <summary>
    ''' Does nothing for security ID 0. For each item name, it queries on the table's own connection
    ''' and transaction. ExecuteScalar returns the first column of the first match, UtilityID, or
    ''' Nothing when no row matches, and CInt turns Nothing into 0. Each 0 leads to a new record
    ''' with Granted True, so missing items are added as granted.
    ''' </summary>
    Public Sub CheckAllPermissionsExist(ByVal lngSecurityID As Integer)
        Dim strText As String = Space(0)
        Dim cmdSQL As New SqlCommand
        Dim intValue As Integer

        'Set defaults
        intValue = 0
        If lngSecurityID = 0 Then Exit Sub
        cmdSQL.Connection = SQLConnection
        cmdSQL.CommandTimeout = constIntTimeOut
        cmdSQL.Transaction = Transaction

        For Each strText In colSecurityItems

            cmdSQL.CommandText = "Select * From SecurityUtilitiesTable Where SecurityID = " & CStr(lngSecurityID) & " AND SecurityItem = '" & strText & "'"
            intValue = CInt(cmdSQL.ExecuteScalar)

            'Determine default value
            If intValue = 0 Then
                'Add the value
                NewRecord()
                ' The fields are set after NewRecord so that they describe the record SaveRecord
                ' then stores.
                fldIntSecurityID = lngSecurityID
                fldStrSecurityItem = strText
                fldB_Granted = True
                SaveRecord()
            End If


        Next strText

    End Sub

    ''' <summary>
    ''' Fills a scratch DataTable with the matching rows, using the table's connection and
    ''' transaction. With no row the result is True, so items not yet created count as granted.
    ''' Otherwise the first row's Granted decides: a stored False converts with CStr to "False" and
    ''' returns False; any other value returns True.
    ''' </summary>
    Public Function CheckPermission(ByVal lngSecurityID As Integer, ByVal strText As String) As Boolean

        Dim drData As DataRow
        Dim daPermission As SqlDataAdapter
        Dim dtTable As System.Data.DataTable
        Dim cmdSQL As SqlCommand

        'Set defaults
        drData = Nothing
        daPermission = New SqlDataAdapter
        dtTable = New System.Data.DataTable
        cmdSQL = New SqlCommand

        cmdSQL.Connection = Me.SQLConnection
        cmdSQL.CommandTimeout = constIntTimeOut
        cmdSQL.Transaction = Me.Transaction

        cmdSQL.CommandText = "Select * From SecurityUtilitiesTable Where SecurityID = " & CStr(lngSecurityID) & " AND SecurityItem = @SecurityItem"
        ' A Nothing item name is sent as an empty string rather than as a null parameter value.
        cmdSQL.Parameters.Add(New SqlParameter("@SecurityItem", SqlDbType.NVarChar, 40)).Value = If(strText, String.Empty)

        daPermission.SelectCommand = cmdSQL
        daPermission.Fill(dtTable)

        If dtTable.Rows.Count > 0 Then
            'Determine value
            drData = dtTable.Rows(0)
            If CStr(drData.Item("Granted")) = "False" Then
                Return False
            Else
                Return True
            End If

        Else
            'Set default value of True
            Return True
        End If

    End Function


End Class
