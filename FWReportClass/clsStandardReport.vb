' Base class for report classes. It holds the selection criteria, a Crystal report object and the
' SQL command, adapter and connection that feed it. GenerateReport drives each run: it raises
' GetReport so the subclass names the file and title, then finds the .rpt file from the ini
' setting, beside the assembly or through a file dialog. It opens the report, points the report's
' first table at the server named in the ini file and fills a DataTable through CreateDataTable,
' which raises GetSQLCommand. It then binds the data, formats the header (raising FormatSections)
' and previews or prints. Subclasses pass their part through the protected properties and the
' shared parameter collection.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports CRAXDRT.CRAXDRT
Imports System.Data.SqlClient
Public MustInherit Class clsStandardReport
#Region "Class Level Variables"
    ''' <summary>
    ''' GenerateReport replaces this with the opened report, so FormatSections handlers and the
    ''' header code only see the real report when they run after OpenReport.
    ''' </summary>
    Protected crReport As New CRAXDRT.Report
    Private localDA As New SqlDataAdapter
    ''' <summary>
    ''' One command is reused across runs, and its Parameters collection is what SQLParameters
    ''' exposes to subclasses.
    ''' </summary>
    Private localCMD As New SqlCommand
    ''' <summary>
    ''' Until a caller assigns a connection, the connection string is empty and the SQLConnection
    ''' getter does not try to open it.
    ''' </summary>
    Private localCN As New SqlConnection
    Private strSortOrder As String = Space(0)
    Private strTypeReport As String = Space(0)
    Private strFirstCode As String = Space(0)
    Private strLastCode As String = Space(0)
    Private strFirstCode2 As String = Space(0)
    Private strLastCode2 As String = Space(0)
    Private strTableName As String = Space(0)
    Private strFormName As String = Space(0)
    Private strReportLevel As String = Space(0)
    Private strFilter As String = Space(0)
    Private strReportTitle As String = Space(0)
    Private strReportName As String = Space(0)
    Private strSQLCommand As String = Space(0)
    Private strReportFilterText As String = Space(0)
    Private strCompany As String = Space(0)
    ''' <summary>
    ''' Option Strict Off lets this string literal convert to a Date when the object is built.
    ''' </summary>
    Private dFirstDate As Date = "01/01/1980"
    ''' <summary>
    ''' Taken when the object is built. The LastDate getter drops the time part.
    ''' </summary>
    Private dLastDate As Date = Now
    Private bActiveOnly As Boolean = True
    Private bPageBreak As Boolean = False
    Private intSystemID As Integer = 0
    ''' <summary>
    ''' Subclass constructors fill these lists, and callers read them through the read-only
    ''' properties below.
    ''' </summary>
    Protected colFilters As New ArrayList
    Protected colSortOrders As New ArrayList
    Protected colReportLevels As New ArrayList
    Protected colTypeReport As New ArrayList
#End Region
    ''' <summary>
    ''' During GenerateReport these are raised in the order GetReport, GetSQLCommand,
    ''' FormatSections.
    ''' </summary>
    Protected Event FormatSections()
    Protected Event GetSQLCommand()
    Protected Event GetReport()

#Region "read only properties"
    Public ReadOnly Property Filters() As ArrayList
        Get
            Filters = colFilters
        End Get
    End Property
    Public ReadOnly Property ReportLevels() As ArrayList
        Get
            ReportLevels = colReportLevels
        End Get
    End Property
    Public ReadOnly Property SortOrders() As ArrayList
        Get
            SortOrders = colSortOrders
        End Get
    End Property
    Public ReadOnly Property TypeReports() As ArrayList
        Get
            TypeReports = colTypeReport
        End Get
    End Property
#End Region


#Region "read write code"
    Public Property FormName() As String
        Get
            Return strFormName
        End Get
        Set(ByVal Value As String)
            strFormName = Value
        End Set
    End Property
    Protected Property ReportFilterText() As String
        Get
            ReportFilterText = strReportFilterText
        End Get
        Set(ByVal Value As String)
            strReportFilterText = Value
        End Set
    End Property
    Protected Property ReportName() As String
        Get
            ReportName = strReportName
        End Get
        Set(ByVal Value As String)
            strReportName = Value
        End Set
    End Property
    Protected Property ReportTitle() As String
        Get
            ReportTitle = strReportTitle
        End Get
        Set(ByVal Value As String)
            strReportTitle = Value
        End Set
    End Property
    Protected Property SQLCommand() As String
        Get
            SQLCommand = strSQLCommand
        End Get
        Set(ByVal Value As String)
            strSQLCommand = Value
        End Set
    End Property
    ''' <summary>
    ''' Subclasses add their parameters straight into the command, and CreateDataTable clears them
    ''' before each GetSQLCommand.
    ''' </summary>
    Protected ReadOnly Property SQLParameters() As SqlParameterCollection
        Get
            Return localCMD.Parameters
        End Get
    End Property
    ''' <summary>
    ''' Reading this opens the connection when it has a connection string and is Closed or Broken.
    ''' The getter therefore opens a closed connection the first time CreateDataTable reads it. The
    ''' setter swaps in a connection without closing the old one.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            If localCN.ConnectionString <> Space(0) Then
                Select Case localCN.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        localCN.Open()
                End Select
            End If
            Return localCN
        End Get
        Set(ByVal Value As SqlConnection)
            localCN = Value
        End Set
    End Property
    Public Property TableName() As String
        Get
            Return strTableName
        End Get
        Set(ByVal Value As String)
            strTableName = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' On any exception the error is shown in a dialog and the function returns Nothing, which
    ''' GenerateReport treats as the signal to stop. The parameters must be cleared before the event
    ''' is raised, because the handlers add them.
    ''' </summary>
    Private Function CreateDataTable() As DataTable
        Try
            Dim dtData As New DataTable
            localCMD.Parameters.Clear()
            RaiseEvent GetSQLCommand()
            localCMD.CommandText = SQLCommand
            ' This property read is what opens a closed connection.
            localCMD.Connection = SQLConnection
            localCMD.CommandTimeout = FWShared.constIntTimeOut
            localDA.SelectCommand = localCMD
            localDA.Fill(dtData)
            CreateDataTable = dtData
        Catch SQLErr As SqlClient.SqlException
            Dim dspError As New FWShared.frmDisplayError
            dspError.SQLError = SQLErr
            dspError.ShowDialog()
        Catch sysErr As Exception
            Dim dspError As New FWShared.frmDisplayError
            dspError.SystemError = sysErr
            dspError.ShowDialog()
        End Try
    End Function
    ''' <summary>
    ''' FormatSections runs first so subclasses can change sections before the header is filled.
    ''' Objects in section 2 are matched by name through late binding, and objects with other names
    ''' are left alone. A FirstCode of "0" becomes "FIRST CODE:  0".
    ''' </summary>
    Private Sub FormatPageHeader()
        Dim objSection As CRAXDRT.Section
        Dim strHeader As String = Space(0)
        Dim obj As Object

        Dim Item, ThisItem As Object

        RaiseEvent FormatSections()

        objSection = crReport.Sections.Item(2)
        For Each obj In objSection.ReportObjects
            Item = obj
            ThisItem = Item.Name
            Select Case ThisItem
                Case "FirstCode"
                    strHeader = "FIRST CODE:  " & Me.FirstCode
                    obj.SetText(strHeader.ToUpper)
                Case "LastCode"
                    strHeader = "LAST CODE:  " & Me.LastCode
                    obj.SetText(strHeader.ToUpper)
                Case "Filter"
                    strHeader = "FILTER:  " & Me.ReportFilterText
                    obj.SetText(strHeader.ToUpper)
            End Select
        Next

        ' Company defaults to an empty string, which leaves the author empty.
        crReport.ReportTitle = Me.ReportTitle.ToUpper
        crReport.ReportAuthor = Me.Company.ToUpper
    End Sub

    Private Sub PreviewReport()
        Dim objPreview As New frmReportViewer
        objPreview.Text = Me.ReportTitle
        objPreview.PreviewReport(Me.crReport)
    End Sub


    Private Sub PrintReport()
        crReport.PrinterSetup(0)
        crReport.PrintOut(True)
    End Sub

#Region "Wrote Properties"
    Public Property SystemID() As Integer
        Get
            SystemID = intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property
    Public Property Company() As String
        Get
            Company = strCompany
        End Get
        Set(ByVal Value As String)
            strCompany = Value
        End Set
    End Property
    Public Property ActiveOnly() As Boolean
        Get
            ActiveOnly = bActiveOnly
        End Get
        Set(ByVal Value As Boolean)
            bActiveOnly = Value
        End Set
    End Property
    Public Property PageBreak() As Boolean
        Get
            PageBreak = bPageBreak
        End Get
        Set(ByVal Value As Boolean)
            bPageBreak = Value
        End Set
    End Property
    Public Property Filter() As String
        Get
            Filter = strFilter
        End Get
        Set(ByVal Value As String)
            strFilter = Value
        End Set
    End Property
    Public Property FirstCode() As String
        Get
            FirstCode = strFirstCode
        End Get
        Set(ByVal Value As String)
            strFirstCode = Value
        End Set
    End Property
    Public Property FirstCode2() As String
        Get
            FirstCode2 = strFirstCode2
        End Get
        Set(ByVal Value As String)
            strFirstCode2 = Value
        End Set
    End Property
    Public Property FirstDate() As Date
        Get
            ' The time-only string converts to the zero Date, so the default early date is used
            ' only when the field holds that value, for example after FirstDate = Nothing.
            If dFirstDate = "12:00:00 AM" Then
                dFirstDate = "01/01/1980"
            End If
            FirstDate = dFirstDate.Date
        End Get
        Set(ByVal Value As Date)
            dFirstDate = Value
        End Set
    End Property
    Public Property LastCode() As String
        Get
            ' Unlike FirstCode, an empty LastCode reads as a high run of Zs, so string ranges stay
            ' open at the top.
            If strLastCode <> Space(0) Then
                LastCode = strLastCode
            Else
                LastCode = "ZZZZZZZZZZZZZZZZZZZZZZZZZ"
            End If
        End Get
        Set(ByVal Value As String)
            strLastCode = Value
        End Set
    End Property
    Public Property LastCode2() As String
        Get
            If strLastCode2 <> Space(0) Then
                LastCode2 = strLastCode2
            Else
                LastCode2 = "ZZZZZZZZZZZZZZZZZZZZZZZZZ"
            End If
        End Get
        Set(ByVal Value As String)
            strLastCode2 = Value
        End Set
    End Property
    Public Property LastDate() As Date
        Get
            ' As with FirstDate, the zero Date, for example from LastDate = Nothing, is replaced
            ' by a fixed later default.
            If dLastDate = "12:00:00 AM" Then
                dLastDate = "01/01/2030"
            End If
            LastDate = dLastDate.Date
        End Get
        Set(ByVal Value As Date)
            dLastDate = Value
        End Set
    End Property
    Public Property ReportLevel() As String
        Get
            ReportLevel = strReportLevel
        End Get
        Set(ByVal Value As String)
            strReportLevel = Value
        End Set
    End Property
    Public Property SortOrder() As String
        Get
            SortOrder = strSortOrder
        End Get
        Set(ByVal Value As String)
            strSortOrder = Value
        End Set
    End Property
    Public Property TypeReport() As String
        Get
            TypeReport = strTypeReport
        End Get
        Set(ByVal Value As String)
            strTypeReport = Value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' cmdOutput "cmdPreview" previews the report. Any other value prints it. If no report file is
    ''' found, or the data cannot be read, the method exits and nothing is shown or printed.
    ''' </summary>
    Public Sub GenerateReport(ByVal cmdOutput As String)
        Dim appReport As New CRAXDRT.Application
        Dim objIniFile As New FWShared.clsIniFile
        ' This server name overrides the data source saved inside the report file.
        Dim strServerName As String = objIniFile.ActiveServer
        ' A connection handed in open is the form's and stays open. One that the SQLConnection
        ' property opens for this report is closed after the data and the section handlers read it.
        Dim bOpened As Boolean = localCN.State <> ConnectionState.Open
        ' This must come before the lookup, because the handler is what sets ReportName.
        RaiseEvent GetReport()
        ' This goes through the default property, which may show a file dialog. An empty result
        ' means the user cancelled, and the method stops before anything opens.
        Dim strReportLocation As String = Me.ReportLocation(ReportName)
        If strReportLocation = Space(0) Then
            Exit Sub
        End If
        crReport = appReport.OpenReport(strReportLocation, 1)

        Dim tblOne As CRAXDRT.DatabaseTable

        tblOne = crReport.Database.Tables.Item(1)
        Dim ConnectProp As CRAXDRT.ConnectionProperty
        ConnectProp = tblOne.ConnectionProperties.Item("Data Source")
        ConnectProp.Value = strServerName
        ConnectProp = tblOne.ConnectionProperties.Item("Initial Catalog")
        ConnectProp.Value = "DrabeDexVB"
        ' This drops any data saved in the .rpt file, so the report shows only the DataTable bound
        ' below.
        crReport.DiscardSavedData()
        Dim dtReport As DataTable = CreateDataTable()
        If dtReport IsNot Nothing Then
            crReport.Database.SetDataSource(dtReport)
            Call FormatPageHeader()
        End If
        If bOpened Then localCN.Close()
        If dtReport Is Nothing Then Exit Sub
        If cmdOutput = "cmdPreview" Then
            Call PreviewReport()    'Output to Screen
        Else
            Call PrintReport()  'Output to Printer
        End If
    End Sub


    ''' <summary>
    ''' The file is looked for in three places: the folder in the ini file, a reports folder beside
    ''' the assembly, and then a file dialog. Dir returns only the file name, or an empty string
    ''' when nothing exists, so each check compares its upper-cased result with the upper-cased
    ''' report name.
    ''' </summary>
    Private Function GetReportLocation(ByVal strReportName As String) As String
        Dim objIniFile As New FWShared.clsIniFile
        Dim objReportDialog As OpenFileDialog
        Dim strFileLocation As String = Space(0)

        objReportDialog = New OpenFileDialog
        Dim strReportLocation As String
        Dim strFileType As String = CurDir()
        strReportLocation = Assembly.GetExecutingAssembly.Location()
        strReportName = strReportName.ToUpper
        strFileLocation = objIniFile.ReportLocation & strReportName
        strFileType = Dir(strFileLocation)
        strFileType = strFileType.ToUpper

        If strFileType <> strReportName Then
            ' The name is matched without regard to case and the folder keeps its own case. This
            ' works only if the assembly file is named FWReportClass.dll. Otherwise Replace leaves
            ' the path unchanged.
            strReportLocation = Replace(strReportLocation, "FWREPORTCLASS.DLL", "FWREPORTS\", Compare:=CompareMethod.Text)
            strFileLocation = strReportLocation & strReportName
            strFileType = Dir(strFileLocation)
            strFileType = strFileType.ToUpper
            ' The derived folder is saved to the ini file before it is known whether the report
            ' exists there, so the next run starts from it.
            objIniFile.ReportLocation = strReportLocation
            objIniFile.WriteINI()
        End If

        If strFileType <> strReportName Then
            'We couldn't find the report so we should have user tell us where they are
            strFileLocation = Assembly.GetExecutingAssembly.Location()
            strFileLocation = strFileLocation.ToUpper
            ' String.Replace is case-sensitive, hence the path is upper-cased first.
            strFileLocation = strFileLocation.Replace("FWREPORTCLASS.DLL", "")
            objReportDialog.InitialDirectory = strFileLocation
            objReportDialog.CheckFileExists = True
            objReportDialog.CheckPathExists = True
            objReportDialog.DefaultExt = ".rpt"
            objReportDialog.FileName = strReportName
            objReportDialog.AddExtension = True
            objReportDialog.Filter = "Report Files (*.rpt)|*.rpt"

            Dim ReturnValue As DialogResult
            ReturnValue = objReportDialog.ShowDialog()
            If ReturnValue = DialogResult.OK Then
                strFileLocation = objReportDialog.FileName
                strFileLocation = strFileLocation.ToUpper
                objReportDialog = Nothing
                strFileType = strFileLocation
                ' Removing the report name from the chosen path leaves its folder, upper-cased,
                ' and that folder is stored for later runs.
                strFileType = strFileType.Replace(strReportName, "")
                objIniFile.ReportLocation = strFileType
                objIniFile.WriteINI()
            Else
                objReportDialog = Nothing
                ' Returning an empty string makes GenerateReport exit without opening a report.
                MessageBox.Show("Invalid File Location", "ErrorMessage", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                strFileLocation = Space(0)
            End If

        End If
        GetReportLocation = strFileLocation
    End Function

    ''' <summary>
    ''' Each read repeats the full lookup, including any ini write or dialog.
    ''' </summary>
    Default Public ReadOnly Property ReportLocation(ByVal strReportName As String) As String
        Get
            ReportLocation = GetReportLocation(strReportName)
        End Get
    End Property

    Const constReportLocation As String = "REPORTLOCATION"
    Const constFolder As String = "FOLDER"
End Class
