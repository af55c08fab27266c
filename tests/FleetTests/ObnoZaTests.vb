Imports Xunit

''' <summary>Rules of the family B table classes (017 ObnoZa).</summary>
Public Class ObnoZaTests

    <Fact>
    Public Sub ASortOrderResetsTheCriteriaToTheDefaultOfItsType()
        Dim clsTable As New ObnoZa.clsPayrollTimeTable
        clsTable.SortOrder = ObnoZa.clsPayrollTimeTable.sortBeginningDate
        Assert.Equal("01/01/1980", clsTable.Criteria)
    End Sub

    ' Searches of the browse window (016 frmBrowseForm), which sets the typed text as Criteria and
    ' loads with LoadRecordSet(eLookType.eBrowse) on Enter.
    <Fact>
    Public Sub ARepairOrderNumberTypedWithAThousandsSeparatorIsSearchedAsANumber()
        Dim ciSaved As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Using db As New TestDatabase()
                Dim clsTable As New ObnoZa.clsROHeaderTable
                clsTable.SQLConnection = db.Connection
                clsTable.InitializeClass()
                clsTable.SortOrder = "RO NUMBER"
                clsTable.Criteria = "1,000"
                clsTable.LoadRecordSet(FWRptShared.eLookType.eBrowse)
                Assert.Equal(0, clsTable.RecordCount)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ciSaved
        End Try
    End Sub

    <Fact>
    Public Sub AReturnIsSearchedByTheLocationCodeSortAndByATransactionNumberWithAThousandsSeparator()
        Dim ciSaved As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Using db As New TestDatabase()
                Dim cmd As New SqlClient.SqlCommand("INSERT INTO LocationCodeTable (SystemID, LocationCode) VALUES (1, 'NORTH'); " &
                    "INSERT INTO ReturnHeaderTable (SystemID, PONumber, LocationID, VendorID) VALUES (1, 'P1', 1, 1); " &
                    "INSERT INTO ReturnHeaderTable (SystemID, PONumber, LocationID, VendorID) SELECT 1, 'P2', LocationID, 1 FROM LocationCodeTable WHERE LocationCode = 'NORTH'", db.Connection)
                cmd.ExecuteNonQuery()
                Dim clsTable As New ObnoZa.clsReturnHeaderTable
                clsTable.SQLConnection = db.Connection
                clsTable.InitializeClass()
                clsTable.SortOrder = "LOCATION CODE"
                clsTable.TypeSearch = "CONTAINS"
                clsTable.Criteria = "north"
                clsTable.LoadRecordSet(FWRptShared.eLookType.eBrowse)
                Assert.Equal(1, clsTable.RecordCount)
                Assert.Equal("NORTH", clsTable.fldStrLocationCode)

                clsTable.SortOrder = "TRANSACTION #"
                clsTable.TypeSearch = "FIND FIRST"
                clsTable.Criteria = "1,000"
                clsTable.LoadRecordSet(FWRptShared.eLookType.eBrowse)
                Assert.Equal(0, clsTable.RecordCount)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ciSaved
        End Try
    End Sub
End Class
