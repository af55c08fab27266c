' Reads and writes per-window user preferences through the Visual Basic GetSetting and SaveSetting
' functions, always under the application key conAppName. Search preferences are kept in one
' section per preference and keyed by window name. Position, size, state and grid sizes go under a
' WindowLocation\window subsection, with each grid one level deeper. Each getter supplies a fixed
' default when nothing has been saved, and every value except MaxRecords and State stays text for
' callers to convert.
Option Explicit On 
Option Strict On

Imports System.Windows.Forms

Public Module modWindowLocation
    Public Property SortOrder(ByVal strWindowName As String) As String
        Get
            Return GetSetting(conAppName, "SortOrder", strWindowName, Space(0))
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, "SortOrder", strWindowName, Value)
        End Set
    End Property
    Public Property TypeSearch(ByVal strWindowName As String) As String
        Get
            Return GetSetting(conAppName, "TypeSearch", strWindowName, Space(0))
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, "TypeSearch", strWindowName, Value)
        End Set
    End Property
    Public Property Filter(ByVal strWindowName As String) As String
        Get
            Return GetSetting(conAppName, "Filter", strWindowName, Space(0))
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, "Filter", strWindowName, Value)
        End Set
    End Property
    ''' <summary>
    ''' Non-numeric text falls back to 100: "250" gives 250 and "abc" gives 100. "2.5" passes
    ''' IsNumeric and CInt rounds it to 2, while a numeric text beyond the Integer range makes CInt
    ''' throw.
    ''' </summary>
    Public Property MaxRecords(ByVal strWindowName As String) As Integer
        Get
            Dim testValue As String = GetSetting(conAppName, "MaxRecords", strWindowName, "100")
            ' Check to see if it is numeric
            If IsNumeric(testValue) Then
                ' This could be overkill since GetSetting would have returned 100,
                ' if it wasn't there, but better safe than sorry.
                Return CInt(testValue)
            Else
                Return 100
            End If
        End Get
        Set(ByVal Value As Integer)
            SaveSetting(conAppName, "MaxRecords", strWindowName, Value.ToString)
        End Set
    End Property
    Public Property Top(ByVal strWindowName As String) As String
        Get
            Return GetSetting(conAppName, "WindowLocation\" & strWindowName, "TOP", "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, "WindowLocation\" & strWindowName, "TOP", Value)
        End Set
    End Property

    ''' <summary>
    ''' Inside a Form, an unqualified Left, Top, Width or Height resolves to the form's own
    ''' property, so form code needs the modWindowLocation prefix to reach these.
    ''' </summary>
    Public Property Left(ByVal strWindowName As String) As String
        Get
            Return GetSetting(conAppName, "WindowLocation\" & strWindowName, "LEFT", "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, "WindowLocation\" & strWindowName, "LEFT", Value)
        End Set
    End Property
    Public Property Height(ByVal strWindowName As String) As String
        Get
            ' Default kept small enough for low resolution screens.
            Return GetSetting(conAppName, "WindowLocation\" & strWindowName, "HEIGHT", "400")
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, "WindowLocation\" & strWindowName, "HEIGHT", Value)
        End Set
    End Property
    Public Property Width(ByVal strWindowName As String) As String
        Get
            ' Default kept narrow enough for low resolution screens.
            Return GetSetting(conAppName, "WindowLocation\" & strWindowName, "WIDTH", "600")
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, "WindowLocation\" & strWindowName, "WIDTH", Value)
        End Set
    End Property
    Public Property State(ByVal strWindowName As String) As FormWindowState
        Get
            Dim varState As String
            varState = GetSetting(conAppName, "WindowLocation\" & strWindowName, "STATE", "")
            ' Only the exact text MAXIMIZED gives Maximized; any other stored text, or none at
            ' all, gives Normal.
            If varState = "MAXIMIZED" Then
                Return FormWindowState.Maximized
            Else
                Return FormWindowState.Normal
            End If
        End Get
        Set(ByVal Value As FormWindowState)
            Select Case Value
                Case FormWindowState.Maximized
                    SaveSetting(conAppName, "WindowLocation\" & strWindowName, "STATE", "MAXIMIZED")
                ' Minimized also lands here and is saved as NORMAL, so a window closed while
                ' minimized reopens in the normal state.
                Case Else
                    SaveSetting(conAppName, "WindowLocation\" & strWindowName, "STATE", "NORMAL")
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Each grid gets its own subkey under its window: window ReportWindow with grid Grid1 stores
    ''' SIZE under WindowLocation\ReportWindow\Grid1.
    ''' </summary>
    Public Property GridSize(ByVal strWindowName As String, ByVal strGridName As String) As String
        Get
            ' Default value of 500, for resolution change.
            ' The scale factor will take over after that.
            Return GetSetting(conAppName, "WindowLocation\" & strWindowName & "\" & strGridName, "SIZE", "500")
        End Get
        Set(ByVal Value As String)
            SaveSetting(conAppName, "WindowLocation\" & strWindowName & "\" & strGridName, "SIZE", Value)
        End Set
    End Property
End Module
