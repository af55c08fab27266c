Imports Xunit

''' <summary>Rules of the family B table classes (017 ObnoZa).</summary>
Public Class ObnoZaTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' Each test uses the fixture's open connection; the table classes below take it through
    ''' SQLConnection before InitializeClass.
    ''' </summary>
    Private ReadOnly cn As SqlClient.SqlConnection

    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    <Fact>
    Public Sub ASortOrderResetsTheCriteriaToTheDefaultOfItsType()
        ' Only SortOrder is set and no connection is given, so the Criteria asserted comes from
        ' the sort alone: the beginning-date sort puts the date string 01/01/1980 in it.
        Dim clsTable As New ObnoZa.clsPayrollTimeTable
        clsTable.SortOrder = ObnoZa.clsPayrollTimeTable.sortBeginningDate
        Assert.Equal("01/01/1980", clsTable.Criteria)
    End Sub

    ' Searches of the browse window (016 frmBrowseForm), which sets the typed text as Criteria and
    ' loads with LoadRecordSet(eLookType.eBrowse) on Enter.
    <Fact>
    Public Sub ARepairOrderNumberTypedWithAThousandsSeparatorIsSearchedAsANumber()
        ' Under en-US, "1,000" reads as one thousand, so the number sort searches it as a number;
        ' a count of zero means the load ran and found no row instead of throwing.
        InUSCulture(Sub()
            Dim clsTable As New ObnoZa.clsROHeaderTable
            clsTable.SQLConnection = cn
            clsTable.InitializeClass()
            clsTable.SortOrder = "RO NUMBER"
            clsTable.Criteria = "1,000"
            clsTable.LoadRecordSet(FWRptShared.eLookType.eBrowse)
            Assert.Equal(0, clsTable.RecordCount)
        End Sub)
    End Sub

    <Fact>
    Public Sub AReturnIsSearchedByTheLocationCodeSortAndByATransactionNumberWithAThousandsSeparator()
        InUSCulture(Sub()
            ' NORTH gets a new identity; P1 is tied to location 1 and only P2 to NORTH's own id,
            ' which the single match asserted below relies on.
            Dim cmd As New SqlClient.SqlCommand("INSERT INTO LocationCodeTable (SystemID, LocationCode) VALUES (1, 'NORTH'); " &
                "INSERT INTO ReturnHeaderTable (SystemID, PONumber, LocationID, VendorID) VALUES (1, 'P1', 1, 1); " &
                "INSERT INTO ReturnHeaderTable (SystemID, PONumber, LocationID, VendorID) SELECT 1, 'P2', LocationID, 1 FROM LocationCodeTable WHERE LocationCode = 'NORTH'", cn)
            cmd.ExecuteNonQuery()
            Dim clsTable As New ObnoZa.clsReturnHeaderTable
            clsTable.SQLConnection = cn
            clsTable.InitializeClass()
            clsTable.SortOrder = "LOCATION CODE"
            clsTable.TypeSearch = "CONTAINS"
            ' Lower-case criteria with CONTAINS still matches the stored NORTH.
            clsTable.Criteria = "north"
            clsTable.LoadRecordSet(FWRptShared.eLookType.eBrowse)
            Assert.Equal(1, clsTable.RecordCount)
            Assert.Equal("NORTH", clsTable.fldStrLocationCode)

            ' The same loaded class is searched again, with sort, search type and criteria all set
            ' anew before the second load.
            clsTable.SortOrder = "TRANSACTION #"
            clsTable.TypeSearch = "FIND FIRST"
            clsTable.Criteria = "1,000"
            clsTable.LoadRecordSet(FWRptShared.eLookType.eBrowse)
            Assert.Equal(0, clsTable.RecordCount)
        End Sub)
    End Sub

    ''' <summary>Runs a search with en-US number formats, where "," groups thousands.</summary>
    Private Shared Sub InUSCulture(ByVal actSearch As Action)
        ' Saved first so that the Finally puts it back even when an assertion inside the search
        ' throws.
        Dim ciSaved As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            actSearch()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ciSaved
        End Try
    End Sub
End Class
