Option Strict Off
Option Explicit On
''' <summary>
''' Base for all standard reports. GenerateReport raises GetReport first, then GetSQLCommand while
''' filling the data table, then FormatSections while setting the page header. Handlers must set
''' ReportName, ReportTitle and SQLCommand in those events.
''' </summary>
Public MustInherit Class clsStandardReport
	' **************************************************************************
	' *   MODULE HEADER COMMENTS
	' *   This class has been created to standardize the look of all
	' *   standard reports. Parameters of the report should be set
	' *   before calling the "GenerateReport" function and passing in
	' *   either "cmdPreview" or "cmdPrint" as the argument. The
	' *   GenerateReport function will display the report per the
	' *   paramaters set via properties in the report driver form.
	' *   See any report for details on specifing the paramaters
	' *   and calling the GenerateReport function.
	' *
	' *   MODULE ASSUMPTIONS and/or REQUIRED SUBS/FUNCTIONS
	' *   1. GetSQLCommand - Must be specified as a public sub
	' *                      so the report object can call it
	' *                      through the WithEvents object. This
	' *                      sub must set the value of SQLCommand
	' *   2. GetReport - Variables strReportCaptuion and strReportName
	' *                  of this class must be set to the report
	' *                  name and caption before calling GenerateReport
	' **************************************************************************
	Protected Event GetSQLCommand()
	Protected Event GetReport()
	Protected Event FormatSections()
	''' <summary>
	''' Replaced by the file opened in GenerateReport, so FormatSections handlers see the opened
	''' report, not this first instance.
	''' </summary>
	Protected crReport As New CRAXDRT.Report
	Private localDA As New System.Data.SqlClient.SqlDataAdapter
	Private localCMD As New System.Data.SqlClient.SqlCommand
	Private localCN As New System.Data.SqlClient.SqlConnection
    Private strSortOrder As String = Space(0)
    Private strTypeReport As String = Space(0)
    Private strFirstCompany As String = Space(0)
    Private strLastCompany As String = Space(0)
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
    ''' An unset Date holds its minimum value, which equals the time-only literal the FirstDate and
    ''' LastDate getters test for.
    ''' </summary>
    Private dFirstDate As Date = CDate(Nothing)
    Private dLastDate As Date = CDate(Nothing)
    Private bActiveOnly As Boolean = True
    Private intSystemID As Integer = 0
	Protected colFilters As New System.Collections.ArrayList
	Protected colSortOrders As New System.Collections.ArrayList
	Protected colReportLevels As New System.Collections.ArrayList
	Protected colTypeReport As New System.Collections.ArrayList
    Private Const constFolder As String = "FOLDER"

	Public ReadOnly Property Filters() As System.Collections.ArrayList
		Get
			Filters = colFilters
		End Get
	End Property
	Public ReadOnly Property ReportLevels() As System.Collections.ArrayList
		Get
			ReportLevels = colReportLevels
		End Get
	End Property
	Public ReadOnly Property SortOrders() As System.Collections.ArrayList
		Get
			SortOrders = colSortOrders
		End Get
	End Property
	Public ReadOnly Property TypeReports() As System.Collections.ArrayList
		Get
			TypeReports = colTypeReport
		End Get
	End Property
	Public Property FormName() As String
		Get
			FormName = strFormName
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
	''' A Nothing value is sent as String.Empty so the parameter always carries a value.
	''' </summary>
	Protected Sub AddSQLParameter(ByVal strName As String, ByVal objValue As Object)
		If objValue Is Nothing Then objValue = String.Empty
		localCMD.Parameters.Add(New System.Data.SqlClient.SqlParameter(strName, objValue))
	End Sub
	''' <summary>
	''' Reading this property opens the connection when a connection string is set and the
	''' connection is closed or broken. With no connection string it is returned unopened.
	''' </summary>
	Public Property SQLConnection() As System.Data.SqlClient.SqlConnection
		Get
            If localCN.ConnectionString <> Space(0) Then
                Select Case localCN.State
                    Case ConnectionState.Broken, ConnectionState.Closed
                        localCN.Open()
                End Select
            End If
            SQLConnection = localCN

		End Get
		Set(ByVal Value As System.Data.SqlClient.SqlConnection)
			localCN = Value
		End Set
	End Property
	Public Property TableName() As String
		Get
			TableName = strTableName
		End Get
		Set(ByVal Value As String)
			strTableName = Value
		End Set
	End Property
	'*****METHODS*****
	Private Function CreateDataTable() As Data.DataTable

		' On any error the error form is shown and the function returns Nothing, and GenerateReport
		' then stops without showing the report.
		Try
            Dim MyDataTable As Data.DataTable = New Data.DataTable
            ' Must run before the event, because the handler adds this run's parameters to the
            ' same command.
            localCMD.Parameters.Clear()
			RaiseEvent GetSQLCommand()
			localCMD.CommandText = SQLCommand
			localCMD.Connection = SQLConnection
            ' Value is in seconds.
            localCMD.CommandTimeout = FWRptShared.constIntTimeOut
			'Setting the select conmand of the connection
			localDA.SelectCommand = localCMD
			localDA.Fill(MyDataTable)
            CreateDataTable = MyDataTable
        Catch ex As System.Data.SqlClient.SqlException
			Dim frmD As New FWRptShared.frmDisplayError
            frmD.SQLError = ex
            frmD.ShowDialog()
        Catch ex As Exception
            Dim frmD As New FWRptShared.frmDisplayError
			frmD.SystemError = ex
            frmD.ShowDialog()
		End Try
    End Function
	Private Sub FormatPageHeader()
		Dim strReportElement As String = Space(0)
        Dim crSection As CRAXDRT.Section
        Dim crSectionObject As Object
        ' Raised before the header text is set, so subclasses can suppress sections first.
        RaiseEvent FormatSections()
        ' Section 2 is taken by index as the page header. Only text objects named FirstCode,
        ' LastCode and Filter are filled; others keep their designed text.
        crSection = crReport.Sections(2)
        For Each crSectionObject In crSection.ReportObjects
            Select Case crSectionObject.Name
                Case "FirstCode"
                    strReportElement = "FIRST CODE:  " & FirstCode
                    crSectionObject.SetText(strReportElement.ToUpper)
                Case "LastCode"
                    strReportElement = "LAST CODE:  " & LastCode
                    crSectionObject.SetText(strReportElement.ToUpper)
                Case "Filter"
                    strReportElement = "FILTER:  " & ReportFilterText
                    crSectionObject.SetText(strReportElement.ToUpper)
            End Select
        Next

		crReport.ReportTitle = ReportTitle.ToUpper
		crReport.ReportAuthor = "CONSOLIDATED REPORTING"

	End Sub

	Private Sub PreviewReport()
		Dim frmF As New frmReportViewer
		frmF.Text = ReportTitle
		frmF.PreviewReport(crReport)
	End Sub

	Private Sub PrintReport()
		crReport.PrinterSetup(0)
		crReport.PrintOut(True)
	End Sub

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
	Public Property Filter() As String
		Get
			Filter = strFilter
		End Get
		Set(ByVal Value As String)
			strFilter = Value
		End Set
	End Property
	Public Property FirstCompany() As String
		Get
			FirstCompany = strFirstCompany
		End Get
		Set(ByVal Value As String)
			strFirstCompany = Value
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
            ' The default is also stored, so later reads return it without the check.
            If dFirstDate = CDate("12:00:00 AM") Then dFirstDate = CDate("01/01/1980")
            FirstDate = dFirstDate
		End Get
		Set(ByVal Value As Date)
			dFirstDate = Value
		End Set
	End Property
	Public Property LastCompany() As String
		Get
			' An unset upper bound becomes 25 Z characters, so the string BETWEEN still has an
			' upper end.
			If strLastCompany <> Space(0) Then Return strLastCompany
            Return "ZZZZZZZZZZZZZZZZZZZZZZZZZ"
		End Get
		Set(ByVal Value As String)
			strLastCompany = Value
		End Set
	End Property
	Public Property LastCode() As String
		Get
            If strLastCode <> Space(0) Then Return strLastCode
            Return "ZZZZZZZZZZZZZZZZZZZZZZZZZ"
		End Get
		Set(ByVal Value As String)
			strLastCode = Value
		End Set
	End Property
	Public Property LastCode2() As String
		Get
            If strLastCode2 <> Space(0) Then Return strLastCode2
            Return "ZZZZZZZZZZZZZZZZZZZZZZZZZ"
		End Get
		Set(ByVal Value As String)
			strLastCode2 = Value
		End Set
	End Property
	Public Property LastDate() As Date
		Get
            If dLastDate = CDate("12:00:00 AM") Then dLastDate = CDate("01/01/2030")
			LastDate = dLastDate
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
	''' <summary>
	''' Any cmdOutput other than exactly "cmdPreview" prints.
	''' </summary>
	Public Sub GenerateReport(ByVal cmdOutput As String)
		Dim crApp As CRAXDRT.Application
		Dim strLocation As String
		Dim mySchemaTable As CRAXDRT.DatabaseTable
		Dim parValue As CRAXDRT.ConnectionProperty
        Dim IniFile As New FWRptShared.clsIniFile
        Dim strActiveServer As String
        ' A connection handed in open is the form's and stays open. One that the SQLConnection
        ' property opens for this report is closed after the data and the section handlers read it.
        Dim bOpened As Boolean = localCN.State <> ConnectionState.Open

		' Use this function to generate the report and display it to the user
		' cmdoutput arguement from form will determine whether we print the
		' report or preview it. ("cmdPreview"=preview, "cmdPrint"=print)

		crApp = New CRAXDRT.Application

        ' Only pass back the main server name; not the file name
        strActiveServer = IniFile.ActiveServer
        RaiseEvent GetReport()
        strLocation = GetReportLocation(ReportName)

        ' Space(0) when no file was found or the user cancelled; the message was already shown.
        If strLocation = Space(0) Then Exit Sub
        crReport = crApp.OpenReport(strLocation, 1)

        ' Only the first table's connection properties are set, and the catalog name is fixed.
        mySchemaTable = crReport.Database.Tables.Item(1)

        parValue = mySchemaTable.ConnectionProperties("Data Source")
        parValue.Value = strActiveServer

        parValue = mySchemaTable.ConnectionProperties("Initial Catalog")
        parValue.Value = "DrabeDexVB"

        ' Drops data saved in the report file so only the data table set below is shown.
        crReport.DiscardSavedData()
        Dim dtReport As Data.DataTable = CreateDataTable()
        If dtReport IsNot Nothing Then
            crReport.Database.SetDataSource(dtReport)
            FormatPageHeader()
        End If
        If bOpened Then localCN.Close()
        If dtReport Is Nothing Then Exit Sub

        If cmdOutput = "cmdPreview" Then
            PreviewReport()
        Else
            PrintReport()
        End If

    End Sub
	''' <summary>
	''' Search order is the folder from the INI file, then FWCReports beside the executing assembly,
	''' then a file dialog. Returns the full path, or Space(0) when the user cancels.
	''' </summary>
	Private Function GetReportLocation(ByVal strReportName As String) As String

		Dim strTemp As String = Space(0)
		Dim dlg As New System.Windows.Forms.OpenFileDialog
		Dim intTempLen As Integer
        Dim iniFile As New FWRptShared.clsIniFile
		Dim strFileName As String = Space(0)

        intTempLen = Len(strFileName)

        Dim appName As Integer = Len("AlneTia.EXE")

        strTemp = iniFile.ConsolidatedLocation & "\" & strReportName
        strFileName = Dir(strTemp)
        ' Dir returns the bare file name when the file exists, so a name match means the file was
        ' found.
        If strFileName <> strReportName Then
            strTemp = System.Reflection.Assembly.GetExecutingAssembly.Location
            intTempLen = Len(strTemp)
            ' Cutting the length of AlneTia.EXE leaves the assembly folder with its trailing
            ' backslash. This only works when the running file's name has that length.
            strTemp = strTemp.Substring(0, intTempLen - appName)
            strTemp = strTemp & "FWCReports\" & strReportName
            strFileName = Dir(strTemp)
        End If


        If strFileName <> strReportName Then

            strTemp = System.Reflection.Assembly.GetExecutingAssembly.Location
            intTempLen = Len(strTemp)
            ' Cutting one more character also drops the trailing backslash for the dialog's
            ' starting folder.
            strTemp = strTemp.Substring(0, intTempLen - appName - 1)

            dlg.InitialDirectory = strTemp
            dlg.CheckFileExists = True
            dlg.CheckPathExists = True
            dlg.DefaultExt = ".rpt"
            dlg.FileName = strReportName
            dlg.AddExtension = True

            dlg.Filter = "Report Files (*.rpt)|*.rpt"
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                strTemp = dlg.FileName
                dlg = Nothing
                strFileName = strTemp
                ' The folder of the chosen file, without its trailing separator, is saved to the
                ' INI file so the first search finds it next time.
                strFileName = IO.Path.GetDirectoryName(strFileName)
                iniFile.ConsolidatedLocation = strFileName
                iniFile.WriteINI()
                ' INI file write the location of Consolidated
                'ReportLocation
            Else
                dlg = Nothing
                MessageBox.Show("Invalid File Location", "ErrorMessage", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                strTemp = Space(0)
            End If
        End If
		GetReportLocation = strTemp

	End Function


End Class
