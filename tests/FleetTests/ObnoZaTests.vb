Imports Xunit

''' <summary>Rules of the family B table classes (017 ObnoZa).</summary>
Public Class ObnoZaTests

    <Fact>
    Public Sub ASortOrderResetsTheCriteriaToTheDefaultOfItsType()
        Dim clsTable As New ObnoZa.clsPayrollTimeTable
        clsTable.SortOrder = ObnoZa.clsPayrollTimeTable.sortBeginningDate
        Assert.Equal("01/01/1980", clsTable.Criteria)
    End Sub
End Class
