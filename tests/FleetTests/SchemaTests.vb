Imports System.Data.SqlClient
Imports GarroRo
Imports Xunit

''' <summary>
''' The DrabeDexVB schema (NorbeVan/DrabeDexVB.sql) against the table classes of each area:
''' each class initializes, saves a new record as the forms do (NewRecord, fields, SaveRecord) and
''' finds it again with LoadRecordSet. A missing or mistyped column fails the save or the load.
''' </summary>
Public Class SchemaTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' The fixture's open connection. Records saved by one test stay for the later tests in this
    ''' class.
    ''' </summary>
    Private ReadOnly cn As SqlConnection

    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    ''' <summary>Initializes a table class for the script's company (SystemID 1) as a form does.</summary>
    Private Function Open(Of T As clsTableStandard)(ByVal clsTable As T) As T
        ' Connection and SystemID are set before InitializeClass, in the same order a form sets
        ' them.
        clsTable.SQLConnection = cn
        clsTable.SystemID = 1
        clsTable.InitializeClass()
        Return clsTable
    End Function

    ''' <summary>Saves a new record the way a form does after a search: NewRecord, the fields,
    ''' SaveRecord.</summary>
    Private Function Add(Of T As clsTableStandard)(ByVal clsTable As T, ByVal setFields As Action(Of T)) As T
        ' Open returns the same instance, so clsTable below is the initialized class that has just
        ' run a browse load.
        Open(clsTable).LoadRecordSet(FWShared.eLookType.eBrowse)
        clsTable.NewRecord()
        ' setFields receives the typed class, so the lambdas can assign its fld members directly.
        setFields(clsTable)
        clsTable.SaveRecord()
        ' This is the same instance, now on the saved record, so callers read generated IDs such
        ' as fldIntUnitID from it.
        Return clsTable
    End Function

    ''' <summary>Runs the class's search for the criteria; the count of rows found.</summary>
    Private Function Find(ByVal clsTable As clsTableStandard, ByVal strCriteria As String) As Integer
        ' How the criteria text matches depends on the class's SortOrder and TypeSearch. The tests
        ' pass either codes or IDs as text.
        clsTable.Criteria = strCriteria
        clsTable.LoadRecordSet(FWShared.eLookType.eBrowse)
        ' The number of rows the load just found, not the size of the table.
        Return clsTable.RecordCount
    End Function

    ''' <summary>A unit on the script's UNKNOWN codes and the company's UNKNOWN employee, location and
    ''' customer, with the tracker row that frmUnitMasterTable's save adds for a new unit.</summary>
    Private Function AddUnit(ByVal strUnitCode As String) As clsUnitMasterTable
        Dim clsUnit As clsUnitMasterTable = Add(New clsUnitMasterTable, Sub(c)
            c.fldStrUnitCode = strUnitCode
            c.fldIntEmployeeID = 1
            c.fldIntLocationID = 1
            c.fldIntCustomerID = 1
        End Sub)
        ' Called with the UnitID read back after SaveRecord. The tracker search on TRUCK 1 below
        ' finds the row this adds.
        clsUnit.CreateTrackerMaster(clsUnit.fldIntUnitID)
        Return clsUnit
    End Function

    <Fact>
    Public Sub SignOnFindsTheDefaultCompanyAndAUserWithPermissions()
        ' CheckCompany's [DEFAULT] choice and the company by name, then an edit of the company.
        Dim clsCompany As clsSystemControlTable = Open(New clsSystemControlTable)
        ' Empty criteria with a forward load lands on the first company, SystemID 1.
        clsCompany.Criteria = ""
        clsCompany.LoadRecordSet(FWShared.eLookType.eForward)
        Assert.Equal(1, clsCompany.fldIntSystemID)
        ' The lowercase text still finds DEFAULT, so this code lookup ignores case.
        clsCompany.Criteria = "default"
        clsCompany.LoadRecordSet(FWShared.eLookType.eCode)
        Assert.Equal("DEFAULT", clsCompany.fldStrSystemCode)
        clsCompany.LoadRecordSet(FWShared.eLookType.eBrowse)
        clsCompany.EditRecord()
        clsCompany.fldStrCompanyName = "FLEET SERVICES"
        clsCompany.SaveRecord()
        ' Still exactly one company, so EditRecord followed by SaveRecord updated the row rather
        ' than adding one.
        Assert.Equal(1, Find(clsCompany, ""))
        Assert.Equal("FLEET SERVICES", clsCompany.fldStrCompanyName)

        ' CheckSecurity's search, then the permissions frmMain applies for the user.
        Dim clsUser As clsSecurityCodeTable = Add(New clsSecurityCodeTable, Sub(c)
            c.fldStrUserName = "CLERK"
            c.fldStrPassword = "LETMEIN"
        End Sub)
        clsUser.SortOrder = "USER NAME"
        clsUser.TypeSearch = "EXACT"
        ' With an exact search on user name, the lowercase text clerk still finds CLERK.
        Assert.Equal(1, Find(clsUser, "clerk"))
        Assert.Equal("LETMEIN", clsUser.fldStrPassword)
        ' The new user's generated ID becomes the key of the permission row.
        Dim intSecurityID As Integer = clsUser.fldIntSecurityID
        Dim clsPermission As clsSecurityPermissionTable = Add(New clsSecurityPermissionTable, Sub(c)
            c.fldIntSecurityID = intSecurityID
            c.fldStrSecurityItem = "Unit Master Table"
            c.fldB_Granted = False
        End Sub)
        ' The permission search takes the SecurityID as text.
        Assert.Equal(1, Find(clsPermission, intSecurityID.ToString))
        ' Granted is read from the loaded DataTable, which shows the stored column holds False.
        Assert.False(CBool(clsPermission.DataTable.Rows(0)("Granted")))
    End Sub

    <Fact>
    Public Sub AUnitItsTrackerAndItsRepairOrderAreFoundAgain()
        Dim clsUnit As clsUnitMasterTable = AddUnit("TRUCK 1")
        Dim intUnitID As Integer = clsUnit.fldIntUnitID
        ' A search can match more than one unit, so the test checks that at least one matched and
        ' that the current record's ID is the new unit's.
        Assert.True(Find(clsUnit, "TRUCK 1") > 0)
        Assert.Equal(intUnitID, clsUnit.fldIntUnitID)

        Dim clsTracker As clsTrackerMasterTable = Open(New clsTrackerMasterTable)
        clsTracker.TypeSearch = "EXACT"
        ' Exactly one tracker row, the one CreateTrackerMaster added.
        Assert.Equal(1, Find(clsTracker, "TRUCK 1"))
        clsTracker.EditRecord()
        clsTracker.fldStrComments = "AT THE YARD"
        clsTracker.SaveRecord()
        ' Still one row after the edit, and it now carries the new comment.
        Assert.Equal(1, Find(clsTracker, "TRUCK 1"))
        Assert.Equal("AT THE YARD", clsTracker.fldStrComments)

        Dim clsHeader As clsROHeaderTable = Add(New clsROHeaderTable, Sub(c)
            c.fldIntUnitID = intUnitID
            c.fldIntEmployeeID = 1
            c.fldIntLocationID = 1
            c.fldIntDepartmentID = 1
            c.fldIntTaxID = 1
            c.fldstrReason = "BRAKES"
        End Sub)
        Dim intHeaderID As Integer = clsHeader.fldIntROHeaderID
        ' The repair order header is searched for by its own ID as text.
        Assert.True(Find(clsHeader, intHeaderID.ToString) > 0)
        Assert.Equal(intHeaderID, clsHeader.fldIntROHeaderID)
        Assert.Equal("BRAKES", clsHeader.fldstrReason)

        Dim clsDetail As clsRODetailTable = Add(New clsRODetailTable, Sub(c)
            c.fldIntROHeaderID = intHeaderID
            c.fldIntLocationID = 1
            c.fldIntRepairID = 1
            c.fldIntAssemblyID = 1
            c.fldIntCostID = 1
            c.fldStrComment = "REPLACE PADS"
        End Sub)
        ' Details are found by their header's ID, and this header has only the one detail.
        Assert.Equal(1, Find(clsDetail, intHeaderID.ToString))
        Dim intDetailID As Integer = clsDetail.fldIntRODetailID
        Dim clsLabor As clsROLaborTable = Add(New clsROLaborTable, Sub(c)
            c.fldIntRODetailID = intDetailID
            c.fldIntEmployeeID = 1
            ' 1.5 and 40 are exact in binary floating point, so they read back equal without
            ' rounding.
            c.fldSngROTime = 1.5
            c.fldSngRORate = 40
        End Sub)
        Assert.Equal(1, Find(clsLabor, intDetailID.ToString))
        ' The Single literal 1.5! matches the field's type, so the comparison is exact.
        Assert.Equal(1.5!, clsLabor.fldSngROTime)
    End Sub

    <Fact>
    Public Sub InventoryAFluidTicketATireAndTrackedTimeAreFoundAgain()
        Dim intUnitID As Integer = AddUnit("TRUCK 2").fldIntUnitID

        Dim clsPart As clsPartTable = Add(New clsPartTable, Sub(c) c.fldStrPartCode = "OIL FILTER")
        Dim intPartID As Integer = clsPart.fldIntPartID
        Dim clsInventory As clsInventoryMasterTable = Add(New clsInventoryMasterTable, Sub(c)
            c.fldIntPartID = intPartID
            c.fldIntLocationID = 1
            c.fldSngQtyOnHand = 12
        End Sub)
        Dim intInventoryID As Integer = clsInventory.fldIntInventoryID
        ' The inventory row is found through its part's code.
        Assert.True(Find(clsInventory, "OIL FILTER") > 0)
        Assert.Equal(intInventoryID, clsInventory.fldIntInventoryID)
        Assert.Equal(12.0!, clsInventory.fldSngQtyOnHand)

        ' Only the new tank's ID is kept, and it ties the fluid ticket to this tank's inventory
        ' row.
        Dim intTankID As Integer = Add(New clsTankCodeTable, Sub(c)
            c.fldStrTankCode = "DIESEL TANK"
            c.fldIntTypeFluidID = 1
            c.fldIntInventoryID = intInventoryID
        End Sub).fldIntTankID
        Dim clsTicket As clsFluidTicketEntryTable = Add(New clsFluidTicketEntryTable, Sub(c)
            c.fldIntUnitID = intUnitID
            c.fldIntTankID = intTankID
            c.fldIntVendorID = 1
            c.fldIntTypeFluidID = 1
            c.fldIntTaxID = 1
            c.fldIntDepartmentID = 1
            c.fldIntContractID = 1
            c.fldIntEmployeeID = 1
            c.fldSngQuantity = 40
        End Sub)
        Dim intTicketID As Integer = clsTicket.fldIntTicketID
        Assert.True(Find(clsTicket, intTicketID.ToString) > 0)
        Assert.Equal(intTicketID, clsTicket.fldIntTicketID)
        Assert.Equal(40.0!, clsTicket.fldSngQuantity)

        Dim clsTire As clsTireInventoryTable = Add(New clsTireInventoryTable, Sub(c)
            c.fldStrTireCode = "T-100"
            c.fldIntUnitID = intUnitID
        End Sub)
        ' With the tire-code sort, the lowercase t-100 finds T-100.
        clsTire.SortOrder = clsTireInventoryTable.sortTireCode
        Assert.Equal(1, Find(clsTire, "t-100"))

        Dim clsTime As clsTimeTrackerTable = Add(New clsTimeTrackerTable, Sub(c)
            c.fldIntEmployeeID = 1
            c.fldIntReasonID = 1
            ' 2.25 is exact in binary floating point, as is 40 above.
            c.fldSngTrackTime = 2.25
        End Sub)
        ' Found by the text UNKNOWN, which the test expects to match through the rows that ID 1
        ' points to.
        Assert.True(Find(clsTime, "UNKNOWN") > 0)
        Assert.Equal(2.25!, clsTime.fldSngTrackTime)
    End Sub
End Class
