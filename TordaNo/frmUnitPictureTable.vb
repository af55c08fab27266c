' Edits rows of a unit picture table through a clsUnitPictureTable object, reacting to events
' raised by the inherited standard form (initialize, enable fields, save, delete, report) and to
' the table object's BindRow event. On Load the picture folder is read once from
' SystemControlTable. BindRow later joins that folder to the stored file name to show the image.
' The browse button writes a backslash-prefixed file name into the file name box, which SaveRecord
' copies back into the table object. Handlers with Try blocks show SQL and other errors in a
' dialog rather than rethrowing them.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmUnitPictureTable
    Inherits frmStandard

#Region "Private Declares"

    ''' <summary>
    ''' Declared WithEvents so that clsTable_BindRow is wired to it; it also holds the field values
    ''' that the controls are loaded from and saved to.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsUnitPictureTable

    ''' <summary>
    ''' Folder prefix for picture files. It stays empty if GetPicturePath finds no row, finds a null
    ''' value or fails.
    ''' </summary>
    Private strPictureFilePath As String = Space(0)

#End Region

#Region "Class Events"

    ''' <summary>
    ''' Copies the current record's fields into the controls, then shows the picture if the file
    ''' exists and clears it otherwise.
    ''' </summary>
    Private Sub clsTable_BindRow() Handles clsTable.BindRow

        Dim strPath As String = Space(0)

        Me.lookUnitID.PrimaryKey = Me.clsTable.fldIntUnitID
        Me.lookUnitID.Text = Me.clsTable.fldStrUnitCode
        Me.chkActiveUnit.Checked = Me.clsTable.fldB_Active
        Me.lookAssemblyCode.PrimaryKey = Me.clsTable.fldIntAssemblyID
        Me.lookAssemblyCode.Text = Me.clsTable.fldStrAssemblyCode
        Me.txtDescription.Text = Me.clsTable.fldStrDescription
        Me.txtFileName.Text = Me.clsTable.fldStrFileName

        ' The file name is kept as "\name"; Image.FromFile needs the system's own separator.
        strPath = (Me.strPictureFilePath & Me.txtFileName.Text).Replace("\"c, IO.Path.DirectorySeparatorChar)

        ' The path is empty only when both the folder and the file name are empty. For example,
        ' folder "C:\Pics" and file "\a.jpg" give "C:\Pics\a.jpg".
        If strPath <> Space(0) Then
            ' Dir returns an empty string when no file matches, so a missing file clears the
            ' picture instead of making Image.FromFile throw.
            If Dir(strPath) <> Space(0) Then
                Call ShowPicture(strPath)
            Else
                Call ShowPicture(Space(0))
            End If
        Else
            Call ShowPicture(Space(0))
        End If
    End Sub

#End Region

#Region "Class Functions"

    Private Sub frmUnitPictureTable_DeleteRecord() Handles Me.DeleteRecord
        Try

            Me.clsTable.DeleteRecord()

        Catch ex As SqlException
            Dim frmError As New FWShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()

        Catch ex As Exception
            Dim frmError As New FWShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' The unit lookup is editable only in add mode, so an existing record's unit cannot be
    ''' changed. The active flag and the file name box are never directly editable; the file name is
    ''' filled only by the browse button.
    ''' </summary>
    Private Sub frmUnitPictureTable_EnableFields(ByVal bEnabled As Boolean) Handles Me.EnableFields
        If Me.FormMode = eFormMode.AddMode Then
            Me.lookUnitID.Enabled = True
        Else
            Me.lookUnitID.Enabled = False

        End If

        Me.chkActiveUnit.Enabled = False
        Me.lookAssemblyCode.Enabled = bEnabled
        Me.txtDescription.Enabled = bEnabled
        Me.txtFileName.Enabled = False
        Me.btnPicPicture.Enabled = bEnabled

        If bEnabled = True Then
            If Me.FormMode = eFormMode.AddMode Then
                Me.lookUnitID.Focus()
            Else
                Me.lookAssemblyCode.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The report is always run by unit ID at summary level for the current system.
    ''' </summary>
    Private Sub frmUnitPictureTable_GenerateReport(ByVal cmdOutput As String) Handles Me.GenerateReport

        Dim clsReports As New FWReportClass.clsUnitPictureRpts()

        clsReports.SystemID = Me.SystemID
        clsReports.SortOrder = "BY UNIT ID"
        clsReports.ReportLevel = "SUMMARY REPORT"

        PrintReport(clsReports, cmdOutput)

    End Sub

    Private Sub frmUnitPictureTable_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpProvider1.SetHelpKeyword(Me, "Unit Picture Table")
    End Sub

    ''' <summary>
    ''' The connection must be set before InitializeClass. objTable must point at clsTable because
    ''' SaveRecord saves through objTable.
    ''' </summary>
    Private Sub frmUnitPictureTable_InitializeControls() Handles Me.InitializeControls

        Dim strTitle As String = Space(0)

        Try

            Me.Text = Me.Name

            Me.clsTable.SQLConnection = Me.SQLConnection
            Me.clsTable.InitializeClass()

            Me.objTable = Me.clsTable

            Me.lookUnitID.InitializeLookup(Me.SQLConnection, "UnitMasterTable", Me, Me.SecurityID, Me.SystemID, "NONE")
            Me.lookAssemblyCode.InitializeLookup(Me.SQLConnection, "AssemblyCodeTable", Me, Me.SecurityID, Me.SystemID, "NONE")

            Me.txtDescription.CharacterCasing = CharacterCasing.Upper
            Me.txtDescription.TrimLength = 60

            Me.txtFileName.TrimLength = 20

            CreateSQLLists(Me.clsTable)

        Catch ex As SqlException
            Dim frmError As New FWShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()

        Catch ex As Exception
            Dim frmError As New FWShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' The picture folder is loaded here, so records bound before Load would be shown without a
    ''' folder prefix.
    ''' </summary>
    Private Sub frmUnitPictureTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.FormMode = eFormMode.BrowseMode
        Me.MinimizeBox = True
        Me.MaximizeBox = True
        Me.Width = FWShared.modWindowLocation.Width(Me.Name)
        Me.Height = FWShared.modWindowLocation.Height(Me.Name)

        Call GetPicturePath()

    End Sub

    ''' <summary>
    ''' Copies the control values into clsTable and then saves through objTable, which is the same
    ''' object. The form returns to browse mode only if the save did not throw.
    ''' </summary>
    Private Sub frmUnitPictureTable_SaveRecord() Handles Me.SaveRecord

        Try

            Me.clsTable.fldIntUnitID = Me.lookUnitID.PrimaryKey
            Me.clsTable.fldIntAssemblyID = Me.lookAssemblyCode.PrimaryKey
            Me.clsTable.fldStrDescription = Me.txtDescription.Text
            Me.clsTable.fldStrFileName = Me.txtFileName.Text

            Me.objTable.SaveRecord()

            Me.FormMode = eFormMode.BrowseMode

        Catch ex As SqlException
            Dim frmError As New FWShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()

        Catch ex As Exception
            Dim frmError As New FWShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' ExecuteScalar returns Nothing when no row matches and DBNull when the column is null; in
    ''' both cases the folder is left unchanged. It needs Me.SQLConnection to be open already.
    ''' </summary>
    Private Sub GetPicturePath()

        Dim cmd As New SqlCommand
        Dim oResults As Object

        Try

            cmd.CommandText = "Select PictureFilePath From SystemControlTable Where SystemID = @SystemID;"
            cmd.Parameters.AddWithValue("@SystemID", Me.SystemID)
            cmd.Connection = Me.SQLConnection

            oResults = cmd.ExecuteScalar()

            If Not IsNothing(oResults) AndAlso Not IsDBNull(oResults) Then
                strPictureFilePath = CStr(oResults)
            End If

        Catch ex As SqlException
            Dim frmError As New FWShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()

        Catch ex As Exception
            Dim frmError As New FWShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' The old image is detached before it is disposed, so the picture box never holds a disposed
    ''' image. The file is copied into a new Bitmap so that the Using block releases the file that
    ''' Image.FromFile keeps open. An empty name just clears the picture.
    ''' </summary>
    Private Sub ShowPicture(ByVal strFile As String)
        Dim imgOld As System.Drawing.Image = Me.picImage.Image
        Me.picImage.Image = Nothing
        If imgOld IsNot Nothing Then imgOld.Dispose()
        If strFile <> Space(0) Then
            Using imgFile As System.Drawing.Image = System.Drawing.Image.FromFile(strFile)
                Me.picImage.Image = New System.Drawing.Bitmap(imgFile)
            End Using
        End If
    End Sub

    Private Sub btnPicPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPicPicture.Click

        Dim dlgOpenDialog As New OpenFileDialog

        Dim strFilePath, strFileName As String

        strFilePath = Space(0)
        strFileName = Space(0)

        Dim lSlshPos, lPos As Integer
        Dim strTemp As String
        Dim str As String = Space(0)

        lSlshPos = 1
        lPos = 0
        strTemp = Space(0)

        dlgOpenDialog.InitialDirectory = strPictureFilePath
        dlgOpenDialog.CheckFileExists = True
        dlgOpenDialog.CheckPathExists = True
        dlgOpenDialog.Multiselect = False
        dlgOpenDialog.Filter = "Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF"
        dlgOpenDialog.ShowDialog()

        ' If the dialog is cancelled, FileName stays empty and the record is left as it was.
        If dlgOpenDialog.FileName <> Space(0) Then
            ' save full path of file and path.
            strFilePath = dlgOpenDialog.FileName
            ' get filename and extension only
            strTemp = strFilePath
            ' lSlshPos starts at 1 so the loop runs at least once. InStr is 1-based and Substring
            ' is 0-based, so each pass drops everything up to and including the first separator.
            ' For example, "C:\Pics\a.jpg" becomes "Pics\a.jpg", then "a.jpg", and the loop stops
            ' when InStr returns 0.
            Do While lSlshPos <> 0
                lSlshPos = InStr(strTemp, IO.Path.DirectorySeparatorChar, CompareMethod.Text)
                If lSlshPos > 0 Then
                    strTemp = strTemp.Substring(lSlshPos)
                    lPos = lSlshPos
                End If
            Loop

            ' The leading backslash matches the way BindRow joins the name onto
            ' strPictureFilePath.
            Me.txtFileName.Text = "\" & strTemp

            'get path only
            strFilePath = strFilePath.Remove(strFilePath.Length - strTemp.Length, strTemp.Length)

            'display picture
            Call ShowPicture(dlgOpenDialog.FileName)

        End If

        dlgOpenDialog = Nothing

    End Sub

    ''' <summary>
    ''' Keeps the picture box 40 pixels narrower and 220 pixels shorter than the form as it is
    ''' resized.
    ''' </summary>
    Private Sub frmUnitPictureTable_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Me.picImage.Width = Me.Width - 40
        Me.picImage.Height = Me.Height - 220

    End Sub

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

End Class
