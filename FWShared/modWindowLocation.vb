' Stores and reads per-window preferences and form geometry through VB's GetSetting and
' SaveSetting, which keep them in the current user's registry area under the application name.
' Each property takes the window name as its argument. List preferences use one section per
' setting with the window name as key. Position, size and state go in a WindowLocation\window
' section, with grid sizes one level below it. Every read falls back to a default when nothing is
' saved yet.
Imports System.Windows.Forms

''' <summary>
''' Inside a Form, the names Top, Left, Height and Width resolve to the form's own properties first,
''' so code there must write modWindowLocation.Left(...) and the like.
''' </summary>
Public Module modWindowLocation

#Region " Window Properties "

    ''' <summary>
    ''' A window with no saved sort order gets the zero-length string made by Space(0); TypeSearch
    ''' and Filter behave the same way.
    ''' </summary>
    Public Property SortOrder(ByVal strWindowName As String) As String
        Get
            Return GetSetting("DrabeDexVB.Net", "SortOrder", strWindowName, Space(0))
        End Get
        Set(ByVal Value As String)
            SaveSetting("DrabeDexVB.Net", "SortOrder", strWindowName, Value)
        End Set
    End Property

    Public Property TypeSearch(ByVal strWindowName As String) As String
        Get
            Return GetSetting("DrabeDexVB.Net", "TypeSearch", strWindowName, Space(0))
        End Get
        Set(ByVal Value As String)
            SaveSetting("DrabeDexVB.Net", "TypeSearch", strWindowName, Value)
        End Set
    End Property

    Public Property Filter(ByVal strWindowName As String) As String
        Get
            Return GetSetting("DrabeDexVB.Net", "Filter", strWindowName, Space(0))
        End Get
        Set(ByVal Value As String)
            SaveSetting("DrabeDexVB.Net", "Filter", strWindowName, Value)
        End Set
    End Property

    ''' <summary>
    ''' Text that IsNumeric rejects falls back to 100. Decimal text is accepted and rounded by CInt,
    ''' so a stored 150.7 reads back as 151.
    ''' </summary>
    Public Property MaxRecords(ByVal strWindowName As String) As Integer
        Get
            Dim strMax As String = GetSetting("DrabeDexVB.Net", "MaxRecords", strWindowName, "100")
            If IsNumeric(strMax) Then Return CInt(strMax) Else Return 100
        End Get
        Set(ByVal Value As Integer)
            SaveSetting("DrabeDexVB.Net", "MaxRecords", strWindowName, Value.ToString)
        End Set
    End Property

#End Region

#Region " Form Properties "

    ''' <summary>
    ''' Geometry values are kept and returned as strings, with defaults of 0 for TOP and LEFT, 400
    ''' for HEIGHT and 600 for WIDTH, so callers convert them before use.
    ''' </summary>
    Public Property Top(ByVal strWindowName As String) As String
        Get
            Return GetSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "TOP", "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "TOP", Value)
        End Set
    End Property

    Public Property Left(ByVal strWindowName As String) As String
        Get
            Return GetSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "LEFT", "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "LEFT", Value)

        End Set
    End Property

    Public Property Height(ByVal strWindowName As String) As String
        Get
            Return GetSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "HEIGHT", "400")
        End Get
        Set(ByVal Value As String)
            SaveSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "HEIGHT", Value)
        End Set
    End Property

    Public Property Width(ByVal strWindowName As String) As String
        Get
            Return GetSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "WIDTH", "600")
        End Get
        Set(ByVal Value As String)
            SaveSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "WIDTH", Value)
        End Set
    End Property

    ''' <summary>
    ''' Only the stored text MAXIMIZED gives Maximized. Empty, NORMAL or any other text gives
    ''' Normal, and because the setter saves Minimized as NORMAL, a window saved while minimized
    ''' reopens in normal state.
    ''' </summary>
    Public Property State(ByVal strWindowName As String) As FormWindowState
        Get
            Dim strState As String = GetSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "STATE", "")
            Select Case strState
                Case "MAXIMIZED" : Return FormWindowState.Maximized
                Case Else : Return FormWindowState.Normal
            End Select
        End Get
        Set(ByVal Value As FormWindowState)
            Select Case Value
                Case FormWindowState.Maximized : SaveSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "STATE", "MAXIMIZED")
                Case Else : SaveSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName, "STATE", "NORMAL")
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Each grid gets its own subsection, WindowLocation\window\grid, holding a SIZE value that
    ''' defaults to 500.
    ''' </summary>
    Public Property GridSize(ByVal strWindowName As String, ByVal strGridName As String) As String
        Get
            Return GetSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName & "\" & strGridName, "SIZE", "500")
        End Get
        Set(ByVal Value As String)
            SaveSetting("DrabeDexVB.Net", "WindowLocation\" & strWindowName & "\" & strGridName, "SIZE", Value)
        End Set

    End Property

#End Region

End Module
