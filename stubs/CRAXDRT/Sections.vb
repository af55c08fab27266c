' Stand-in for the Crystal Reports 9 runtime (CRAXDRT): a report's sections and their text
' objects. With no layout to read, every section exists and holds a text object under each name
' that the report classes look for; a text shows once the program sets it.

''' <summary>The report's sections by number (1-based); a section is made when first asked for.</summary>
Public Class Sections
    Private colItems As New SortedDictionary(Of Integer, Section)

    Default Public ReadOnly Property Item(ByVal index As Integer) As Section
        Get
            If Not colItems.ContainsKey(index) Then colItems.Add(index, New Section)
            Return colItems(index)
        End Get
    End Property

    Friend ReadOnly Property InOrder() As IEnumerable(Of Section)
        Get
            Return colItems.Values
        End Get
    End Property
End Class

Public Class Section
    ' The text object names that the report classes of 002 and 008 fill.
    Private Shared ReadOnly strNames() As String = {"FirstCode", "LastCode", "Filter", _
        "FirstLocationCode", "LastLocationCode", "FirstPartCode", "LastPartCode", "FirstStatus", "LastStatus", _
        "FirstDate", "LastDate", "FieldCaption", "txtComponent", "txtAssembly", "txtSerial", "txtDate", _
        "txtHours", "txtMiles", "Text2", "Text7", "Text9", "Text10", "Text11", "Text12", "Text13", _
        "Text14", "Text15", "Text16", "Text17"}
    Private objObjects As New ReportObjects(strNames)

    Public Property Suppress() As Boolean
    Public Property NewPageAfter() As Boolean

    Public ReadOnly Property ReportObjects() As ReportObjects
        Get
            Return objObjects
        End Get
    End Property
End Class

Public Class ReportObjects
    Implements IEnumerable

    Private colItems As New List(Of TextObject)

    Friend Sub New(ByVal strNames() As String)
        For Each strName As String In strNames
            colItems.Add(New TextObject(strName))
        Next
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return colItems.GetEnumerator
    End Function
End Class

Public Class TextObject
    Private strName As String
    Friend Text As String

    Friend Sub New(ByVal Name As String)
        strName = Name
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return strName
        End Get
    End Property

    Public Sub SetText(ByVal pText As String)
        Text = pText
    End Sub
End Class
