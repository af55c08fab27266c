' Stand-in for the Crystal Reports 9 runtime (CRAXDRT), a renderer that can't be had here. It reads
' no .rpt layout: a report keeps what the program sets on it (sections, text objects, title,
' author, data table), and PrintOut writes that as plain text to a file, since there is no printer.
Imports System.IO
Imports System.Text

<Assembly: Runtime.CompilerServices.InternalsVisibleTo("AxCRVIEWER9Lib")>

''' <summary>The runtime's entry point: opens report files.</summary>
Public Class Application
    ''' <summary>The report in the file; like the real runtime, fails when the file is missing.</summary>
    Public Function OpenReport(ByVal FilePath As String, Optional ByVal OpenMethod As Integer = 0) As Report
        If Not File.Exists(FilePath) Then
            Throw New FileNotFoundException("Report file not found.", FilePath)
        End If
        Dim crReport As New Report
        crReport.FilePath = FilePath
        Return crReport
    End Function
End Class

Public Class Report
    Private colSections As New Sections
    Private objDatabase As New Database
    Private strTitle As String = Space(0)
    Private strAuthor As String = Space(0)
    Friend FilePath As String = Space(0)

    Public ReadOnly Property Sections() As Sections
        Get
            Return colSections
        End Get
    End Property

    Public ReadOnly Property Database() As Database
        Get
            Return objDatabase
        End Get
    End Property

    Public Property ReportTitle() As String
        Get
            Return strTitle
        End Get
        Set(ByVal Value As String)
            strTitle = Value
        End Set
    End Property

    Public Property ReportAuthor() As String
        Get
            Return strAuthor
        End Get
        Set(ByVal Value As String)
            strAuthor = Value
        End Set
    End Property

    ''' <summary>Drops the rows kept with the report; only a later SetDataSource shows.</summary>
    Public Sub DiscardSavedData()
        objDatabase.Data = Nothing
    End Sub

    ''' <summary>There is no printer to set up here.</summary>
    Public Sub PrinterSetup(ByVal hWnd As Integer)
    End Sub

    ''' <summary>
    ''' Writes the report to a new text file in the folder named by CRYSTAL_PRINT_DIR (default:
    ''' a "printed" folder beside this assembly). There is no printer, so nothing prompts.
    ''' </summary>
    Public Sub PrintOut(Optional ByVal promptUser As Boolean = True)
        Dim strFolder As String = Environment.GetEnvironmentVariable("CRYSTAL_PRINT_DIR")
        If String.IsNullOrEmpty(strFolder) Then
            strFolder = Path.Combine(Path.GetDirectoryName(GetType(Report).Assembly.Location), "printed")
        End If
        Directory.CreateDirectory(strFolder)
        Dim strName As String = Path.GetFileNameWithoutExtension(FilePath.Replace("\", "/"))
        If strName = Space(0) Then strName = "report"
        Dim strFile As String = Path.Combine(strFolder, strName & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".txt")
        Dim intCopy As Integer = 1
        While File.Exists(strFile)
            intCopy += 1
            strFile = Path.Combine(strFolder, strName & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & "_" & intCopy & ".txt")
        End While
        File.WriteAllText(strFile, RenderText())
    End Sub

    ''' <summary>
    ''' The report as text: title, author, the texts set on objects of sections not suppressed
    ''' (in section order), then the column names and one tab-separated line per row.
    ''' </summary>
    Friend Function RenderText() As String
        Dim sb As New StringBuilder
        sb.AppendLine(strTitle)
        sb.AppendLine(strAuthor)
        For Each objSection As Section In colSections.InOrder
            If Not objSection.Suppress Then
                For Each objText As TextObject In objSection.ReportObjects
                    If Not String.IsNullOrEmpty(objText.Text) Then sb.AppendLine(objText.Text)
                Next
            End If
        Next
        sb.AppendLine()
        Dim dtData As DataTable = objDatabase.Data
        If dtData IsNot Nothing Then
            Dim strCells As New List(Of String)
            For Each col As DataColumn In dtData.Columns
                strCells.Add(col.ColumnName)
            Next
            sb.AppendLine(String.Join(vbTab, strCells.ToArray))
            For Each row As DataRow In dtData.Rows
                strCells.Clear()
                For Each value As Object In row.ItemArray
                    strCells.Add(Convert.ToString(value))
                Next
                sb.AppendLine(String.Join(vbTab, strCells.ToArray))
            Next
        End If
        Return sb.ToString
    End Function
End Class
