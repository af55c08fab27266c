Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsSecurityCodeTable
    Inherits clsTableStandard
    'THIS CLASS IS DESIGNED TO WORK WITH THE SECURITY CODES TABLE
    'WHENEVER THIS CODE IS MODIFIED, IT TOO SHOULD BE SAVED AS
    'A TEMPLATE

    'CREATED 11/20/1998

    '*************************************************************

    'THE FOLLOWING CONSTANTS ARE USED TO DISPLAY A STRING 
    'IN THE TABLE DROP DOWN AND THE "SORT ORDER" DROP DOWN
    Public Const sortName As String = "USER NAME"
    Public Const sortSecurityID As String = "SECURITY ID"

    '*************************************************************

    'THE FOLLOWING ARE CLASS LEVEL VARIABLES THAT REFLECT
    'THE CONTENTS OF A LOADED ROW OF DATA
    'selected values

    'the contents (if any) of the currently selected row
    Public fldIntSecurityID As Integer = 0
    Public fldStrPassword As String = Space(0)
    Public fldStrUserName As String = Space(0)

    '*************************************************************

    'THIS SUBROUTINE DYNAMICALLY CREATES A DATA TABLE AND DEFINES
    'ITS COLUMNS
    Protected Overrides Sub CreateTable()
        ' create a new DataTable
        With dtMaster.Columns
            .Add("SecurityID", Type.GetType("System.Int32"))
            .Add("UserName", Type.GetType("System.String"))
            .Add("Password", Type.GetType("System.String"))
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        dtMaster.TableName = "SecurityCodeTable"
        dsMaster1.Tables.Add(dtMaster)
    End Sub

    '*************************************************************

    'THIS FUNCTION RETURNS THE SELECT COMMAND THAT RETURNS
    'A SINGLE ROW BASED ON THE PRIMARY KEY FOR THE TABLE
    Protected Overrides Function GetBasicSelectCommand() As String
        Return ("SELECT TOP " & intMaxRecords.ToString & " * FROM SecurityCodeTable ")
    End Function

    '*************************************************************

    'THIS SUBROUTINE CREATES A COMMAND OBJECT THAT DELETES
    'THE CURRENT RECORD
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Add(New SqlParameter("@Original_SecurityID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SecurityID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Password", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, 0, 0, "Password", DataRowVersion.Original, Nothing))
        End With

        cmdSQLDelete.CommandText = "DELETE FROM SecurityCodeTable WHERE (SecurityID = @Original_SecurityID) AND (SystemID = @Original_SystemID) AND (UserName = @Original_UserName) AND (Password = @Original_Password)"
    End Sub

    '*************************************************************

    'THIS SUBROUTINE CREATES A COMMAND OBJECT THAT INSERTS
    'A NEW RECORD
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@Password", SqlDbType.NVarChar, 10, "Password"))
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
        End With

        cmdSQLInsert.CommandText = "INSERT INTO SecurityCodeTable(SystemID, Password, UserName) VALUES (@SystemID, @Password, @UserName); " & Me.GetBasicSelectCommand() & " WHERE (SecurityID = @@IDENTITY)"
    End Sub

    '*************************************************************

    'THIS SUBROUTINE BUILDS THE SELECT COMMAND USED BY THE
    'FILL COMMAND
    Protected Overrides Sub CreateSelectCommand()

        'critera string
        Dim strWhere As String = Space(0)
        Dim strOrder As String = Space(0)

        '------------------------------------------
        'set up the filters or selection criteria
        'for the FILL command
        If Criteria <> Space(0) Then

            If strTypeSearch = "FIND FIRST" Then

                strWhere = " Where SecurityCodeTable.UserName  >= '" & Replace(Criteria, "'", "''") & "' "
            Else
                strWhere = " Where SecurityCodeTable.UserName Like '%" & Replace(Criteria, "'", "''") & "%' "
            End If
            strWhere &= " AND SecurityCodeTable.SystemID = " & SystemID & " "
        Else
            'filter for table type
            strWhere = " Where SecurityCodeTable.SystemID = " & SystemID & " "
        End If
        '-------------------------------------------------
        'set up the sort order for the fill command
        strOrder = "SecurityCodeTable.UserName"
        '-------------------------------------------------
        'build the select command
        cmdSQLSelect.CommandText = Me.GetBasicSelectCommand() & strWhere & " Order By " & strOrder & ";"
    End Sub

    '*************************************************************

    'THIS SUBROUTINE CREATES A COMMAND OBJECT THAT UPDATES
    'AN EXISTING RECORD
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
            .Add(New SqlParameter("@Password", SqlDbType.NVarChar, 10, "Password"))
            .Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 30, "UserName"))
            .Add(New SqlParameter("@Original_SystemID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SystemID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_SecurityID", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "SecurityID", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_UserName", SqlDbType.NVarChar, 30, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@Original_Password", SqlDbType.NVarChar, 10, ParameterDirection.Input, False, 0, 0, "Password", DataRowVersion.Original, Nothing))
            .Add(New SqlParameter("@SecurityID", SqlDbType.Int, 4, "SecurityID"))
        End With
        cmdSQLUpdate.CommandText = "UPDATE SecurityCodeTable SET SystemID = @SystemID, Password = @Password, UserName = @UserName WHERE (SecurityID = @Original_SecurityID) AND (SystemID = @Original_SystemID) AND (UserName = @Original_UserName) AND (Password = @Original_Password); " & Me.GetBasicSelectCommand() & " WHERE (SecurityID = @SecurityID)"
    End Sub

    '*************************************************************

    'THIS SUBROUTINE BUILDS THE SELECT COMMAND USED BY THE
    'LOOKFORWARD FUNCTION
    Protected Overrides Sub CreateLookForward()
        cmdSQLSelect.CommandText = "Select Top 1 SecurityCodeTable.SecurityID, SecurityCodeTable.SystemID, SecurityCodeTable.UserName From SecurityCodeTable  Where SecurityCodeTable.UserName > '" & Replace(Criteria, "'", "''") & "' AND SecurityCodeTable.SystemID = " & SystemID & " Order By SecurityCodeTable.UserName"
    End Sub

    '*************************************************************

    'THIS SUBROUTINE BUILDS THE SELECT COMMAND USED BY THE
    'LOOKBACKWARD FUNCTION
    Protected Overrides Sub CreateLookBackward()
        cmdSQLSelect.CommandText = "Select Top 1 SecurityCodeTable.SecurityID, SecurityCodeTable.SystemID, SecurityCodeTable.UserName From SecurityCodeTable  Where SecurityCodeTable.UserName < '" & Replace(Criteria, "'", "''") & "' AND SecurityCodeTable.SystemID = " & SystemID & " Order By SecurityCodeTable.UserName DESC"
    End Sub

    '*************************************************************

    'THIS SUBROUTINE BUILDS THE SELECT COMMAND USED BY THE
    'LOOKCODE FUNCTION
    Protected Overrides Sub CreateLookCode()

        cmdSQLSelect.CommandText = "Select Top 1 SecurityCodeTable.SecurityID, SecurityCodeTable.SystemID, SecurityCodeTable.UserName From SecurityCodeTable  Where SecurityCodeTable.UserName >= '" & Replace(Criteria, "'", "''") & "' AND SecurityCodeTable.SystemID = " & SystemID & " Order By SecurityCodeTable.UserName"

    End Sub

    '*************************************************************

    'THIS SUBROUTINE BUILDS THE SELECT COMMAND USED BY THE
    'LOOKID FUNCTION
    Protected Overrides Sub CreateLookID()

        cmdSQLSelect.CommandText = "Select Top 1 SecurityCodeTable.SecurityID, SecurityCodeTable.SystemID, SecurityCodeTable.UserName From SecurityCodeTable  Where SecurityCodeTable.SecurityID >= " & LookupID.ToString & " AND SecurityCodeTable.SystemID = " & SystemID & " Order By SecurityID"
    End Sub

    '*************************************************************

    'THIS SUBROUTINE IS CALLED WHENEVER A NEW CURRENT ROW IS
    'SET. ITS PURPOSE IS TO TAKE THE FIELDS FROM THE CURRENT ROW
    'AND PLACE THEIR CONTENTS INTO PUBLIC PROPERTIES
    Protected Overrides Sub GetCurrentRow()
        Dim blnDefaultRecord As Boolean = False

        'if the endofform variable equals true, then the user
        'has "scrolled off the face of the earth
        'when this happens, the current row has been set to 
        'nothing. Therefore, we are unable to retrieve any information
        'about the current row
        If IsNothing(drCurrentRow) Then
            'there is NO current row
            '(we've scrolled to a point where there is NO data) and we MUST
            'set all the Current fields to a default or else we will still
            'be displaying the data from the row we just left.

            'when there is NO current row because we are adding a record
            'we must make the current row default so that it is easy
            'to add information to the form we are currently displaying

            blnDefaultRecord = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            'this row is detached from the table but it is still current 
            'because we are binding to the dataset and not the datatable.
            blnDefaultRecord = True


        ElseIf IsDBNull(drCurrentRow(1)) Then
            'when there is NO current row because we just deleted the last of 
            'the records, we must make the current row default so that it is
            'easy to add information to the form we are currently displaying
            blnDefaultRecord = True

        End If

        If Not blnDefaultRecord Then
            fldIntSecurityID = CInt(drCurrentRow("SecurityID"))
            fldStrUserName = CStr(drCurrentRow("UserName"))
            If Not PerformingLookup Then
                fldStrPassword = CStr(drCurrentRow("Password"))
            End If

        Else
            'this is not a false index, it is a NEW non-existent record
            'so provide necessary default values for screens display
            fldIntSecurityID = 0
            fldStrPassword = Space(0)
            fldStrUserName = Space(0)
        End If

    End Sub

    '*************************************************************

    'THIS SUBROUTINE TAKES PROPERTY VALUES FROM THE CALLING
    'PROGRAM AND SETS THEM INTO THE FIELDS OF THE CURRENT ROW
    Protected Overrides Sub SaveCurrentRow()

        'USE THESE LINES TO CREATE FIELDS IN NEW ROWS, GENERALLY ITS
        'BEST TO NOT INITIALIZE THE PRIMARY KEY OR ANY OF ITS PORTIONS
        drCurrentRow("SystemID") = SystemID
        drCurrentRow("Password") = fldStrPassword
        drCurrentRow("UserName") = fldStrUserName
    End Sub

    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    Public Overrides Sub DeleteRelatedRecords(ByVal intID As Integer)
        Dim sqlRelate As New SqlCommand
        sqlRelate.Connection = cnLocal
        sqlRelate.CommandTimeout = constIntTimeOut
        sqlRelate.Transaction = Transaction
        Dim strSQL As String = "DELETE FROM SecurityPermissionTable WHERE (SecurityID = " & intID.ToString & ")"

        sqlRelate.CommandText = strSQL

        sqlRelate.ExecuteNonQuery()
        strSQL = "DELETE FROM SecurityOtherTable WHERE (SecurityID = " & intID.ToString & ")"

        sqlRelate.CommandText = strSQL

        sqlRelate.ExecuteNonQuery()
        strSQL = "DELETE FROM SecurityUtilitiesTable WHERE (SecurityID = " & intID.ToString & ")"

        sqlRelate.CommandText = strSQL

        sqlRelate.ExecuteNonQuery()
        strSQL = "DELETE FROM SecurityReportsTable WHERE (SecurityID = " & intID.ToString & ")"

        sqlRelate.CommandText = strSQL

        sqlRelate.ExecuteNonQuery()

    End Sub
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UserName"
        End Get
    End Property

    Public Overrides Sub InitializeClass()
        TableName = "SecurityCodeTable"
        colFilters.Add("NO FILTER")
        Filter = "NO FILTER"
        colSortOrders.Add(sortName)
        SortOrder = sortName
        colSearches.Add("FIND FIRST")
        colSearches.Add("CONTAINS")
        TypeSearch = "FIND FIRST"
        InitializeDataTable()

    End Sub

    Public Overrides Sub SetDataGrid(ByVal dg As DataGrid)
        Dim strNameFields As String
        Dim ts1 As New DataGridTableStyle
        strNameFields = FieldName
        ts1 = dg.TableStyles.Item(0)

        Dim colUserName As New DataGridTextBoxColumn
        With colUserName
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UserName"
            .HeaderText = "User Name"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 450

        End With
        ts1.GridColumnStyles.Add(colUserName)

        Dim colPassword As New DataGridTextBoxColumn
        With colPassword
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "Password"
            .HeaderText = "Password"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 250

        End With
        ts1.GridColumnStyles.Add(colPassword)

        ts1.MappingName = "SecurityCodeTable"
        dg.TableStyles.Add(ts1)
    End Sub


    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get

    End Property

End Class
