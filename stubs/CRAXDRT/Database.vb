' Stand-in for the Crystal Reports 9 runtime (CRAXDRT): the report's data. It connects to no
' server; the rows shown are those of the table handed to SetDataSource.

Public Class Database
    Private colTables As New DatabaseTables
    Friend Data As DataTable

    Public ReadOnly Property Tables() As DatabaseTables
        Get
            Return colTables
        End Get
    End Property

    ''' <summary>Keeps the rows that the report then shows and prints.</summary>
    Public Sub SetDataSource(ByVal data As Object)
        Me.Data = CType(data, DataTable)
    End Sub
End Class

''' <summary>The report's tables by number (1-based); a table is made when first asked for.</summary>
Public Class DatabaseTables
    Private colItems As New Dictionary(Of Integer, DatabaseTable)

    Default Public ReadOnly Property Item(ByVal index As Integer) As DatabaseTable
        Get
            If Not colItems.ContainsKey(index) Then colItems.Add(index, New DatabaseTable)
            Return colItems(index)
        End Get
    End Property
End Class

Public Class DatabaseTable
    Private objProperties As New ConnectionProperties

    Public ReadOnly Property ConnectionProperties() As ConnectionProperties
        Get
            Return objProperties
        End Get
    End Property
End Class

''' <summary>The table's connection settings by name ("Data Source", "Initial Catalog", ...).</summary>
Public Class ConnectionProperties
    Private colItems As New Dictionary(Of String, ConnectionProperty)(StringComparer.OrdinalIgnoreCase)

    Default Public ReadOnly Property Item(ByVal name As String) As ConnectionProperty
        Get
            If Not colItems.ContainsKey(name) Then colItems.Add(name, New ConnectionProperty)
            Return colItems(name)
        End Get
    End Property
End Class

Public Class ConnectionProperty
    Public Property Value() As Object
End Class
