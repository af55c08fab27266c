' Holds the settings kept in a text file beside this assembly and turns the stored software key
' into feature flags. The constructor sets every field to empty or False and then calls ReadINI,
' which fills the key, locations, active server and company, and the server and company lists from
' tagged lines. WriteINI rewrites the whole file from those fields in a fixed order, with the
' lists sorted and deduplicated. ValidateKey must be called separately after the key is loaded or
' set, because the Has and Is properties stay False until it runs. Errors while reading or writing
' are shown in a frmDisplayError dialog instead of being passed to the caller.
Option Strict On
Option Explicit On
Imports System.IO

Public Class clsIniFile

#Region "Constants and variables"
    ''' <summary>
    ''' Raw key text. ReadINI stores it uppercased and ValidateKey reads it through SoftwareKey.
    ''' ValidateKey sets it to empty when it rejects the key.
    ''' </summary>
    Private strSoftwareKey As String
    Private strReportLocation As String
    Private strConsolidatedLocation As String
    Private strActiveServer As String
    Private strActiveCompany As String
    ''' <summary>
    ''' Server names, uppercased when loaded by ReadINI. WriteINI sorts this list in place, so any
    ''' list handed in through Servers is reordered as well.
    ''' </summary>
    Private colServers As ArrayList
    Private colCompanies As ArrayList
    Private strFuelFileLocation As String

    ''' <summary>
    ''' Each tag ends in two spaces. ReadINI looks for the exact tag anywhere in a line, and
    ''' WriteINI writes it as the line prefix. Changing a tag therefore changes both formats, and
    ''' files that still use the old tag would no longer be read.
    ''' </summary>
    Private Const conKeyCode As String = "KEY CODE:  "
    Private Const conCompanyName As String = "COMPANY NAME:  "
    Private Const conActiveCompany As String = "ACTIVE COMPANY:  "
    Private Const conServerName As String = "SERVER NAME:  "
    Private Const conActiveServer As String = "ACTIVE SERVER:  "
    Private Const conReportLocation As String = "REPORT LOCATION:  "
    Private Const conConsolidatedLocation As String = "CONSOLIDATED REPORTS:  "
    Private Const conFuelFileLocation As String = "FUEL FILE LOCATION:  "

    ''' <summary>
    ''' Only ValidateKey sets these feature flags. Until it runs they keep the False values set in
    ''' New.
    ''' </summary>
    Private bHasInventory As Boolean
    Private bHasTireModule As Boolean
    Private bHasTrackerModule As Boolean
    Private bHasFuelPumpInterface As Boolean
    Private bIsNetworkSystem As Boolean
    Private bIsMultiCompany As Boolean
    Private bIsBasicSystem As Boolean
    ''' <summary>
    ''' Set by ValidateKey when any key segment fails to match. Once it is set, the whole key is
    ''' rejected and every flag is cleared.
    ''' </summary>
    Private bBadKey As Boolean
    Private dFileDate As DateTime
#End Region
#Region "Software Key"
    ''' <summary>
    ''' Only ValidateKey assigns this field, and only for the fuel codes it lists. Two fuel-segment
    ''' cases turn on HasFuelPump without storing a code here, and this field is never reset, so it
    ''' can still hold a code from an earlier key.
    ''' </summary>
    Private strFuelPumpInterfaceKey As String
#End Region
#Region "Properties"
    ''' <summary>
    ''' The settings file must sit beside this assembly. The file name is matched without regard
    ''' to case and the folder keeps its own case. The name only changes if the assembly's file is
    ''' FWRPTSHARED.DLL, e.g. C:\App\FWRptShared.dll becomes C:\App\DrabeDexVB.INI.
    ''' </summary>
    Public ReadOnly Property INIFullPath() As String
        Get
            Dim sIniName As String
            Dim sApplicationRoot As String
            Dim strtemp As String
            Dim sTempDir As String

            sApplicationRoot = System.Reflection.Assembly.GetExecutingAssembly.Location
            sIniName = "DrabeDexVB.INI"

            sTempDir = Replace(sApplicationRoot, "FWRPTSHARED.DLL", sIniName, Compare:=CompareMethod.Text)
            strtemp = sTempDir
            Return strtemp
        End Get
    End Property

    Public ReadOnly Property FileDate() As DateTime
        Get
            Return dFileDate
        End Get
    End Property

    Public ReadOnly Property HasInventory() As Boolean
        Get
            Return bHasInventory
        End Get
    End Property

    Public ReadOnly Property HasTireModule() As Boolean
        Get
            Return bHasTireModule
        End Get
    End Property

    Public ReadOnly Property HasTrackerModule() As Boolean
        Get
            Return bHasTrackerModule
        End Get
    End Property

    Public ReadOnly Property IsNetworkSystem() As Boolean
        Get
            Return bIsNetworkSystem
        End Get
    End Property

    Public ReadOnly Property IsMultiCompany() As Boolean
        Get
            Return bIsMultiCompany
        End Get
    End Property

    Public ReadOnly Property IsBasicSystem() As Boolean
        Get
            Return bIsBasicSystem
        End Get
    End Property

    Public ReadOnly Property FuelPumpKey() As String
        Get
            Return strFuelPumpInterfaceKey
        End Get
    End Property

    Public ReadOnly Property HasFuelPump() As Boolean
        Get
            Return bHasFuelPumpInterface
        End Get
    End Property

    ''' <summary>
    ''' Setting the key does not update the flags. Call ValidateKey afterwards.
    ''' </summary>
    Public Property SoftwareKey() As String
        Get
            Return strSoftwareKey
        End Get
        Set(ByVal Value As String)
            strSoftwareKey = Value
        End Set
    End Property

    Public Property ConsolidatedLocation() As String
        Get
            Return strConsolidatedLocation
        End Get
        Set(ByVal Value As String)
            strConsolidatedLocation = Value
        End Set
    End Property

    Public Property ReportLocation() As String
        Get
            Return strReportLocation
        End Get
        Set(ByVal Value As String)
            strReportLocation = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the reference it is given, not a copy. WriteINI later sorts that same list.
    ''' </summary>
    Public Property Servers() As ArrayList
        Get
            Return colServers
        End Get
        Set(ByVal Value As ArrayList)
            colServers = Value
        End Set
    End Property

    Public Property Companies() As ArrayList
        Get
            Return colCompanies
        End Get
        Set(ByVal Value As ArrayList)
            colCompanies = Value
        End Set
    End Property

    Public Property ActiveCompany() As String
        Get
            Return strActiveCompany
        End Get
        Set(ByVal Value As String)
            strActiveCompany = Value
        End Set
    End Property

    Public Property ActiveServer() As String
        Get
            Return strActiveServer
        End Get
        Set(ByVal Value As String)
            strActiveServer = Value
        End Set
    End Property

    Public Property FuelFileLocation() As String
        Get
            Return strFuelFileLocation
        End Get
        Set(ByVal Value As String)
            strFuelFileLocation = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Only the key, the report and consolidated locations, and both lists are cleared before
    ''' reading. The active server, active company and fuel file location keep their earlier values
    ''' if the file has no line for them. When the file is missing, nothing is read and no error is
    ''' raised.
    ''' </summary>
    Public Sub ReadINI()
        Dim objFileLocation As File
        Dim objStreamReader As StreamReader
        Dim strtemp As String
        Dim strLine As String
        Dim strIniName As String

        strLine = Space(0)
        strtemp = INIFullPath

        Try
            strSoftwareKey = Space(0)
            strReportLocation = Space(0)
            strConsolidatedLocation = Space(0)
            colServers = New ArrayList
            colCompanies = New ArrayList

            If File.Exists(strtemp) Then
                ' Lines are read as UTF-8 text through File.OpenText.
                objStreamReader = File.OpenText(strtemp)

                Do
                    ' At end of file ReadLine returns Nothing. InStr then returns 0 for every tag,
                    ' so the last pass matches nothing before the loop condition ends it.
                    strLine = objStreamReader.ReadLine

                    ' A tag may appear anywhere in the line, and the first tag that matches in
                    ' this order wins. Tags need the two spaces after the colon. All values but
                    ' the locations, paths whose case a file system may tell apart, are stored
                    ' uppercased.
                    If InStr(strLine, conKeyCode) > 0 Then
                        ' Replace removes every copy of the tag, and any text before the tag stays
                        ' in the value. For example, "KEY CODE:  ab12" becomes "AB12". A line with
                        ' only one space after the colon, such as "KEY CODE: ab12", matches no tag
                        ' and is skipped.
                        strSoftwareKey = strLine.Replace(conKeyCode, "").ToUpper
                    ElseIf InStr(strLine, conReportLocation) > 0 Then
                        strReportLocation = strLine.Replace(conReportLocation, "")
                    ElseIf InStr(strLine, conConsolidatedLocation) > 0 Then
                        strConsolidatedLocation = strLine.Replace(conConsolidatedLocation, "")
                    ElseIf InStr(strLine, conFuelFileLocation) > 0 Then
                        strFuelFileLocation = strLine.Replace(conFuelFileLocation, "")
                    ElseIf InStr(strLine, conActiveCompany) > 0 Then
                        strActiveCompany = strLine.Replace(conActiveCompany, "").ToUpper
                    ElseIf InStr(strLine, conActiveServer) > 0 Then
                        strActiveServer = strLine.Replace(conActiveServer, "").ToUpper
                    ElseIf InStr(strLine, conServerName) > 0 Then
                        ' Duplicate names are kept as they appear, and WriteINI drops them when it
                        ' saves.
                        colServers.Add(strLine.Replace(conServerName, "").ToUpper)
                    ElseIf InStr(strLine, conCompanyName) > 0 Then
                        colCompanies.Add(strLine.Replace(conCompanyName, "").ToUpper)
                    End If

                Loop Until IsNothing(strLine)

                objStreamReader.Close()
            End If

            objStreamReader = Nothing
            objFileLocation = Nothing

        Catch RptError As FileLoadException
            ' Both handlers show the exception in the same dialog and then return. Any fields read
            ' before the failure keep the values they had.
            Dim frmError As New frmDisplayError
            frmError.SystemError = RptError
            frmError.ShowDialog()

        Catch SysError As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = SysError
            frmError.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' File.CreateText truncates the file before anything is written. If a string field is Nothing,
    ''' its ToUpper call throws; the general handler reports it, and by then the file is already cut
    ''' short.
    ''' </summary>
    Public Sub WriteINI()
        Dim objFileLocation As File
        Dim strtemp As String
        Dim strSystem As String
        Dim strLine As String
        Dim objStreamWriter As TextWriter

        strLine = Space(0)
        strtemp = INIFullPath
        strSystem = Space(0)

        Try
            objStreamWriter = File.CreateText(strtemp)

            ' The key and the active names are uppercased and the locations are written as they
            ' are, which matches how ReadINI stores each value.
            objStreamWriter.WriteLine(conKeyCode & strSoftwareKey.ToUpper)
            objStreamWriter.WriteLine(conConsolidatedLocation & strConsolidatedLocation)
            objStreamWriter.WriteLine(conReportLocation & strReportLocation)
            objStreamWriter.WriteLine(conFuelFileLocation & strFuelFileLocation)
            objStreamWriter.WriteLine(conActiveCompany & strActiveCompany.ToUpper)
            objStreamWriter.WriteLine(conActiveServer & strActiveServer.ToUpper)

            strSystem = Space(0)
            ' Sorting puts equal names next to each other, so comparing each name with the one
            ' before it removes duplicates. For example, {"B","A","B"} sorts to A,B,B and writes A
            ' and B. The comparison is case-sensitive and runs before ToUpper, so "a" and "A" are
            ' both written as "A".
            colServers.Sort()

            For Each strLine In colServers
                If strSystem <> strLine Then
                    strSystem = strLine
                    objStreamWriter.WriteLine(conServerName & strLine.ToUpper)
                End If
            Next

            strSystem = Space(0)
            ' Companies are deduplicated the same way as servers.
            colCompanies.Sort()

            For Each strLine In colCompanies
                If strSystem <> strLine Then
                    strSystem = strLine
                    objStreamWriter.WriteLine(conCompanyName & strLine.ToUpper)
                End If
            Next

            objStreamWriter.Close()
            objStreamWriter = Nothing
            objFileLocation = Nothing

        Catch RptError As FileLoadException
            Dim frmError As New frmDisplayError
            frmError.SystemError = RptError
            frmError.ShowDialog()

        Catch SysError As Exception
            Dim frmError As New frmDisplayError
            frmError.SystemError = SysError
            frmError.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' All strings start empty rather than Nothing, which WriteINI's ToUpper calls need. Building
    ''' the object reads the file from disk, but it does not validate the key.
    ''' </summary>
    Public Sub New()
        strSoftwareKey = Space(0)
        strReportLocation = Space(0)
        strConsolidatedLocation = Space(0)
        strActiveServer = Space(0)
        strActiveCompany = Space(0)
        colServers = New ArrayList
        colCompanies = New ArrayList
        strFuelFileLocation = Space(0)
        bHasInventory = False
        bHasTireModule = False
        bHasTrackerModule = False
        bHasFuelPumpInterface = False
        bIsNetworkSystem = False
        bIsMultiCompany = False
        bIsBasicSystem = False
        bBadKey = False
        strFuelPumpInterfaceKey = Space(0)

        ReadINI()

    End Sub

    ''' <summary>
    ''' Rebuilds the feature flags from SoftwareKey and returns True if the key is accepted. A key
    ''' is accepted in one of two ways: it equals the single fixed key listed below, or it is
    ''' exactly 39 characters long and each of its seven segments matches one of the codes listed
    ''' for that segment. Every segment is checked even after one fails, and the key is rejected if
    ''' any segment failed.
    ''' </summary>
    Public Function ValidateKey() As Boolean
        Dim strTempKey As String
        Dim strFuelPump As String
        Dim strKeyProduct As String
        Dim strCodeInventory As String
        Dim strCodeTireModule As String
        Dim strCodeTrackerModule As String
        Dim strCodeNetworkSystem As String
        Dim strCodeMultiCompany As String

        Dim bTemp As Boolean
        Dim strTemp As String

        strTempKey = Space(0)
        ValidateKey = False
        strTemp = Space(0)

        strTempKey = SoftwareKey
        ' bIsBasicSystem is not among the flags reset here. Each branch below sets it itself.
        bHasInventory = False
        bHasTireModule = False
        bHasTrackerModule = False
        bHasFuelPumpInterface = False
        bIsNetworkSystem = False
        bIsMultiCompany = False
        bBadKey = False


        ' Comparison is case-sensitive. Keys loaded by ReadINI are already uppercase, but a key
        ' set through SoftwareKey is compared exactly as given. The fixed key is 19 characters
        ' long, so it skips the length check and turns on all six module flags.
        Select Case strTempKey
            Case "7968-7855-4872-2358"
                bHasInventory = True
                bHasTireModule = True
                bHasTrackerModule = True
                bHasFuelPumpInterface = True
                bIsNetworkSystem = True
                bIsMultiCompany = True

            ' An empty key lands here, and so does a Nothing key, because VB string comparison
            ' treats Nothing as empty.
            Case Space(0)
                bBadKey = True

            Case Else
                ' The segments are 8, 4, 4, 4, 4, 4 and 5 characters long, with one separator
                ' between each pair: 32 + 6 = 39. The separators at positions 8, 13, 18, 23, 28
                ' and 33 are never checked.
                If Len(strTempKey) <> 39 Then
                    bBadKey = True
                Else
                    ' Positions 0 to 7 select the basic or full system type.
                    strTemp = strTempKey.Substring(0, 8)

                    'Validate system type
                    Select Case strTemp
                        Case "79004E4F"
                            bIsBasicSystem = True
                        Case "50BF210A"
                            bIsBasicSystem = False
                        Case Else
                            bBadKey = True
                    End Select

                    ' Positions 9 to 12 set the network flag.
                    strTemp = strTempKey.Substring(9, 4)

                    'Network system
                    Select Case strTemp
                        Case "88E5"
                            bIsNetworkSystem = True
                        Case "26A4"
                            bIsNetworkSystem = False
                        Case Else
                            bBadKey = True
                    End Select


                    ' Positions 14 to 17 set the inventory flag.
                    strTemp = strTempKey.Substring(14, 4)

                    'Inventory
                    Select Case strTemp
                        Case "1F3A"
                            bHasInventory = True

                        Case "9BB5"
                            bHasInventory = False

                        Case Else
                            bBadKey = True
                    End Select

                    ' Positions 19 to 22 set the tire module flag.
                    strTemp = strTempKey.Substring(19, 4)

                    'Tire Module
                    Select Case strTemp
                        Case "66DB"
                            bHasTireModule = True

                        Case "CAD2"
                            bHasTireModule = False

                        Case Else
                            bBadKey = True
                    End Select

                    ' Positions 24 to 27 set the tracker flag.
                    strTemp = strTempKey.Substring(24, 4)

                    'Gps Tracking
                    Select Case strTemp
                        Case "BF9C"
                            bHasTrackerModule = True

                        Case "EEF9"
                            bHasTrackerModule = False

                        Case Else
                            bBadKey = True
                    End Select

                    ' Positions 29 to 32 set the multi-company flag.
                    strTemp = strTempKey.Substring(29, 4)

                    'Multi-Company
                    Select Case strTemp
                        Case "A451"
                            bIsMultiCompany = True

                        Case "EB07"
                            bIsMultiCompany = False

                        Case Else
                            bBadKey = True
                    End Select

                    ' Positions 34 to 38 are checked last. Some of their codes therefore override
                    ' flags already set from earlier segments.
                    strTemp = strTempKey.Substring(34, 5)

                    'If there is no fuel interface, this value will be 8E7CB.
                    Select Case strTemp
                        Case "8E7CB"
                            bHasFuelPumpInterface = False
                        Case "F88C6", "80A8C", "1E1B0", "3C0A0", "EE84C", "7C09C", "1C0EC"
                            ' For these codes the segment itself is kept as FuelPumpKey.
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "FCF90", "4FEAB", "6C4B5"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True
                            '************************************************
                            'SPECIAL BASIC CODE FOR SINGLE COMPANY NO MULTI.
                        Case "7B43C"
                            ' This case forces the basic, inventory, tire, fuel and network flags
                            ' on, whatever the earlier segments set. It does not store a fuel pump
                            ' code.
                            bIsBasicSystem = True
                            bHasInventory = True
                            bHasTireModule = True
                            bHasFuelPumpInterface = True
                            bIsNetworkSystem = True
                            '************************************************
                        Case "FE8DD"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True
                            '************************************************
                        Case "4582E"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True
                            '************************************************
                        Case "5B4E5"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "D0358"
                            ' This case forces the basic, fuel and network flags on and leaves the
                            ' inventory and tire flags as the earlier segments set them.
                            bIsBasicSystem = True
                            bHasFuelPumpInterface = True
                            bIsNetworkSystem = True

                        Case "C9AA7"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "ED7B9"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "C4162"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "431C8"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "5967E"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "F74D1"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "775AA"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "D2E69"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "E7FD3"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "E6766"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "CCE94"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "BB342"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "1F87C"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "9C3E3"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "9F6E7"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "735D7"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "F2C12"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True

                        Case "7AA10"
                            strFuelPumpInterfaceKey = strTemp
                            bHasFuelPumpInterface = True
                        Case Else
                            bBadKey = True
                    End Select
                End If
        End Select

        ' On rejection, SoftwareKey is cleared through the property. A later WriteINI therefore
        ' saves an empty key line, and every flag is False even if some segments had matched.
        If bBadKey = True Then
            SoftwareKey = Space(0)
            bIsBasicSystem = False
            bHasInventory = False
            bHasTireModule = False
            bHasTrackerModule = False
            bHasFuelPumpInterface = False
            bIsNetworkSystem = False
            bIsMultiCompany = False
            Return False
        Else
            Return True
        End If

    End Function
End Class
