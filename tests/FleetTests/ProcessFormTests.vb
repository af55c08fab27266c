Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' The process windows and dialogs of 013 TordaNo that NorbeVan's frmMain.CreateForm opens (Post
''' Fluid Ticket Process, Import Fluid Tickets, Create New Meter, Purge Tables), set up as its Case
''' sets them up and driven through their buttons, then checked in the database.
''' </summary>
Public Class ProcessFormTests
    Implements IClassFixture(Of TestDatabase)

    ''' <summary>
    ''' The fixture's connection, shared by every test and handed to each window, dialog and class
    ''' as its SQLConnection; each test adds its own uniquely coded unit and asserts by its id.
    ''' </summary>
    Private ReadOnly cn As SqlConnection

    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    <Fact>
    Public Sub PostingMovesTheTaggedTicketsToThePostedTableAndRaisesTheUnitsMeters()
        ' Worked numbers: from 1000, the tagged readings 1100 and 1250 change by 100 and 150, 250
        ' miles in all; their 20 and 30 gallons at 3.00 cost 150 and take the stock from 500 to
        ' 480 to 450; the untagged 1400 ticket is left unposted.
        Dim intUnitID As Integer = AddUnit("TRUCK P", 1000)
        ' The tank's InventoryID points at this row, so posting draws its fuel from it.
        Dim intInventoryID As Integer = CInt(Scalar("INSERT INTO InventoryMasterTable (SystemID, PartID, LocationID, QtyOnHand, PartCost) VALUES (1, 1, 1, 500, 2); SELECT @@IDENTITY"))
        Dim intTankID As Integer = CInt(Scalar("INSERT INTO TankCodeTable (SystemID, TankCode, TypeFluidID, InventoryID) VALUES (1, 'DIESEL TANK', 1, @p0); SELECT @@IDENTITY", intInventoryID))
        AddTicket(intUnitID, intTankID, #3/2/2024#, 1100, 20, True)
        AddTicket(intUnitID, intTankID, #3/9/2024#, 1250, 30, True)
        AddTicket(intUnitID, intTankID, #3/16/2024#, 1400, 40, False)
        ' The window is an MDI child, as CreateForm makes it, so it needs a shown MDI container.
        Dim frmParent As New Form With {.IsMdiContainer = True}
        frmParent.Show()

        ' As the "Post Fluid Ticket Process" Case of CreateForm.
        Dim frmPost As New TordaNo.frmPostFluidTicketsProcess
        frmPost.Name = "Post Fluid Ticket Process"
        frmPost.SQLConnection = cn
        frmPost.SystemID = 1
        frmPost.StartPosition = FormStartPosition.CenterScreen
        frmPost.MdiParent = frmParent
        frmPost.HelpPath = Space(0)
        frmPost.Show()
        Using watch As New ModalWatch()
            ' The success box is modal and runs its own message loop, in which the watch's timer
            ' ticks and closes it, so PerformClick returns.
            CType(FindControl(frmPost, "btnPost"), Button).PerformClick()
            ' Closing the container closes and disposes its child, which the IsDisposed assertion
            ' after the watch checks.
            frmParent.Close()
            Assert.Equal(New String() {"Fluid tickets posted sucessfully."}, Messages(watch))
        End Using
        Assert.True(frmPost.IsDisposed)
        ' Each posted row keeps the reading before it: the LastReading of the second ticket is the
        ' first ticket's 1100, not the unit's 1000.
        Assert.Equal("1100 1000 100|1250 1100 150", Rows("SELECT NewReading, LastReading, ReadingChange FROM PostedFluidTicketTable WHERE UnitID = @p0 ORDER BY ReadingDate", intUnitID))
        ' The untagged ticket stays in the entry table, still untagged.
        Assert.Equal("1400 False", Rows("SELECT NewReading, Tagged FROM FluidTicketEntryTable WHERE UnitID = @p0", intUnitID))
        ' LastFuelMeter 50 equals the 20 + 30 gallons posted.
        Assert.Equal("1250 50", Rows("SELECT LastOdometer, LastFuelMeter FROM UnitMasterTable WHERE UnitID = @p0", intUnitID))
        Assert.Equal("250 50 150", Rows("SELECT Miles, FuelQty, FuelCost FROM UnitStatisticsTable WHERE UnitID = @p0", intUnitID))
        Assert.Equal("450", Rows("SELECT QtyOnHand FROM InventoryMasterTable WHERE InventoryID = @p0", intInventoryID))
        Assert.Equal("500 480 20|480 450 30", Rows("SELECT OldQtyOnHand, NewQtyOnHand, TranQty FROM InventoryTransactionTable WHERE InventoryID = @p0 ORDER BY TranDate", intInventoryID))
    End Sub

    <Fact>
    Public Sub AMistypedLowReadingPostsWithoutTurningTheUnitsMeterBack()
        Dim intUnitID As Integer = AddUnit("TRUCK L", 52000)
        ' 5230 is below the unit's 52000: after posting, the odometer stays 52000 and Miles counts
        ' 0, while the 12 gallons still count and the ticket is still posted.
        AddTicket(intUnitID, 1, #4/2/2024#, 5230, 12, True)

        ' The posting class is run directly, without its window.
        Dim clsPost As New GarroRo.clsPostFluidTicketProcess
        clsPost.SQLConnection = cn
        clsPost.SystemID = 1
        Dim bComplete As Boolean = False
        ' The handler keeps the Boolean that PostComplete passes; it is asserted True below.
        AddHandler clsPost.PostComplete, Sub(b) bComplete = b
        clsPost.PostTransactions()

        Assert.True(bComplete)
        Assert.Equal("52000", Rows("SELECT LastOdometer FROM UnitMasterTable WHERE UnitID = @p0", intUnitID))
        Assert.Equal("0 12", Rows("SELECT Miles, FuelQty FROM UnitStatisticsTable WHERE UnitID = @p0", intUnitID))
        Assert.Equal("1", Rows("SELECT COUNT(*) FROM PostedFluidTicketTable WHERE UnitID = @p0", intUnitID))
    End Sub

    ''' <summary>
    ''' The pump interface is chosen by the fuel pump key of the licence, and the test runs behind the
    ''' licence with no key: the window's Import finds no interface and imports nothing. The plain
    ''' text reader (the one that reads with StreamReader) is then run on the window's own interface
    ''' object, as its key would run it.
    ''' </summary>
    <Fact>
    Public Sub ImportingAPumpFileMakesATicketForBothCodesOfEachLine()
        Dim intUnitID As Integer = AddUnit("TRUCK I", 12000)
        ' A folder of its own, because the reader leaves PUMP.OLD beside the file; the whole
        ' folder is deleted at the end.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "pump_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Dim strFile As String = Path.Combine(strFolder, "PUMP.TXT")
        ' The fields are colon-separated: a MMDDYY date, a card code, a unit code, miles and
        ' quantity; miles add to the last reading, so 12000 + 150.5 = 12150.5, then 12150.5 + 99.5
        ' = 12250.
        File.WriteAllLines(strFile, New String() {"021524:CARD 7:TRUCK I:150.5:25.0:", "021624:CARD 7:TRUCK I:99.5:10.0:"})
        Dim frmParent As New Form With {.IsMdiContainer = True}
        frmParent.Show()

        ' As the "Import Fluid Tickets" Case of CreateForm.
        Dim frmImport As New TordaNo.frmImportFluidTicketsProcess
        frmImport.Name = "Import Fluid Tickets"
        frmImport.SystemID = 1
        frmImport.SQLConnection = cn
        frmImport.StartPosition = FormStartPosition.CenterScreen
        frmImport.MdiParent = frmParent
        frmImport.HelpPath = Space(0)
        frmImport.Show()
        ' The file name is typed into the window as a user would before Import.
        FindControl(frmImport, "txtFileName").Text = strFile
        Using watch As New ModalWatch()
            CType(FindControl(frmImport, "btnImport"), Button).PerformClick()
            Assert.True(watch.Shown Is Nothing, watch.Shown)
            ' Nothing was imported for either unit; unit 1 is the UNKNOWN unit that card codes
            ' fall to.
            Assert.Equal("0", Rows("SELECT COUNT(*) FROM FluidTicketEntryTable WHERE UnitID IN (@p0, 1)", intUnitID))

            ' WithEvents keeps the object in the field _clsImport.
            Dim clsImport As Object = GetType(TordaNo.frmImportFluidTicketsProcess).GetField("_clsImport", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frmImport)
            ' Invoked by reflection as it is not public; nothing is set on the object here, so it
            ' runs with what the window gave it.
            GetType(GarroRo.clsFuelPumpInterface).GetMethod("Tornedor", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(clsImport, Nothing)
            frmParent.Close()
            Assert.Equal(New String() {"Fuel tickets imported sucessfully."}, Messages(watch))
        End Using
        Assert.True(frmImport.IsDisposed)
        Assert.Equal("2/15/2024 12150.5 12000 150.5 25 True|2/16/2024 12250 12150.5 99.5 10 True", Rows("SELECT ReadingDate, NewReading, LastReading, ReadingChange, Quantity, OutSidePurchase FROM FluidTicketEntryTable WHERE UnitID = @p0 ORDER BY ReadingDate", intUnitID))
        ' The card code names no unit, so those tickets go to the UNKNOWN unit.
        Assert.Equal("2", Rows("SELECT COUNT(*) FROM FluidTicketEntryTable WHERE UnitID = 1"))
        ' The read file is renamed from PUMP.TXT to PUMP.OLD, not deleted.
        Assert.False(File.Exists(strFile))
        Assert.True(File.Exists(Path.Combine(strFolder, "PUMP.OLD")))
        Directory.Delete(strFolder, True)
    End Sub

    <Fact>
    Public Sub APumpLineWithABadDateAndMilesIsStillImportedDatedTodayWithNoMiles()
        Dim intUnitID As Integer = AddUnit("TRUCK B", 8000)
        ' One line with a date that is not a MMDDYY date and miles that are not a number; its card
        ' code and unit code both name TRUCK B.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "pump_" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllLines(strFile, New String() {"99XX24:TRUCK B:TRUCK B:ABC:7.5:"})

        ' The interface is set up by hand: connection, system, the file's full path, then
        ' InitializeClass before the read.
        Dim clsImport As New GarroRo.clsFuelPumpInterface
        clsImport.SQLConnection = cn
        clsImport.SystemID = 1
        clsImport.FullPath = strFile
        clsImport.InitializeClass()
        Using watch As New ModalWatch()
            GetType(GarroRo.clsFuelPumpInterface).GetMethod("Tornedor", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(clsImport, Nothing)
            Assert.True(watch.Shown Is Nothing, watch.Shown)
        End Using
        ' The reader renames the file to the same name with the extension OLD; only that copy is
        ' left to delete.
        File.Delete(Path.ChangeExtension(strFile, "OLD"))

        ' Rows writes dates as M/d/yyyy in the invariant culture, so today's date is formatted the
        ' same way; there are two rows, one for each code naming the unit, each at 8000 + 0 with
        ' 7.5 gallons.
        Dim strToday As String = Today.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture)
        Assert.Equal(strToday & " 8000 0 7.5|" & strToday & " 8000 0 7.5", Rows("SELECT ReadingDate, NewReading, ReadingChange, Quantity FROM FluidTicketEntryTable WHERE UnitID = @p0", intUnitID))
    End Sub

    <Fact>
    Public Sub ANewMeterRetiresTheUnitsMeterAndReadingsStartAgainFromIt()
        Dim intUnitID As Integer = AddUnit("TRUCK M", 45000)
        ' An odometer date that the retired meter's StartDate takes over.
        Scalar("UPDATE UnitMasterTable SET OdometerDate = @p0 WHERE UnitID = @p1", #1/10/2020#, intUnitID)

        Dim watch As ModalWatch = RunNewMeter(Sub(dlg)
                                                 FindControl(dlg, "lookUnitCode").Text = "TRUCK M"
                                                 ' Index 0 of the meter types; the row asserted below
                                                 ' shows it is ODOMETER.
                                                 CType(FindControl(dlg, "cmbMeterType"), ComboBox).SelectedIndex = 0
                                                 FindControl(dlg, "numNewReading").Text = "10"
                                                 FindControl(dlg, "txtDescription").Text = "ODOMETER REPLACED"
                                                 CType(FindControl(dlg, "btnCreate"), Button).PerformClick()
                                             End Sub)

        Assert.True(watch.Shown Is Nothing, watch.Shown)
        Dim strToday As String = Today.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture)
        ' Old meter 1 is closed: it started at the unit's odometer date, stopped today and keeps
        ' the last reading 45000; the unit moves to meter 2, read at 10 today.
        Assert.Equal("ODOMETER 1 1/10/2020 " & strToday & " ODOMETER REPLACED 45000", Rows("SELECT MeterType, MeterNumber, StartDate, StopDate, Description, Reading FROM UnitMeterTable WHERE UnitID = @p0", intUnitID))
        Assert.Equal("2 " & strToday & " 10", Rows("SELECT OdometerID, OdometerDate, LastOdometer FROM UnitMasterTable WHERE UnitID = @p0", intUnitID))

        ' A reading of the new meter is measured from its start, not from the old meter's 45000.
        Dim clsMeter As New GarroRo.clsGetLastMeter
        clsMeter.SQLConnection = cn
        clsMeter.SystemID = 1
        clsMeter.InitializeClass()
        Assert.Equal(10.0F, clsMeter.GetMeterReading(0, intUnitID, Today, "ODOMETER", 2, 180))
    End Sub

    <Fact>
    Public Sub ANewMeterWithoutAUnitIsRefusedAndChangesNothing()
        ' Counted before as a string from Rows, so the assertion below compares the whole table,
        ' not one unit's rows.
        Dim strMeters As String = Rows("SELECT COUNT(*) FROM UnitMeterTable")
        Dim watch As ModalWatch = RunNewMeter(Sub(dlg)
                                                 FindControl(dlg, "numNewReading").Text = "10"
                                                 CType(FindControl(dlg, "btnCreate"), Button).PerformClick()
                                                 ' Refused with its message box, which the watch
                                                 ' closes, the dialog is still open; Cancel closes
                                                 ' it, and RunDialog's own Close is then skipped.
                                                 Assert.False(dlg.IsDisposed)
                                                 CType(FindControl(dlg, "btnCancel"), Button).PerformClick()
                                             End Sub)

        Assert.Equal(New String() {"You must enter a valid Unit ID!"}, Messages(watch))
        Assert.Equal(strMeters, Rows("SELECT COUNT(*) FROM UnitMeterTable"))
    End Sub

    <Fact>
    Public Sub PurgingRemovesOnlyTheClosedRecordsDatedBeforeThePurgeDate()
        Dim intUnitID As Integer = AddUnit("TRUCK X", 0)
        ' With the purge date 7/1/2023, the 1/5 and 6/30 readings fall before it and are removed;
        ' 7/1 itself is kept.
        For Each dRead As Date In New Date() {#1/5/2023#, #6/30/2023#, #7/1/2023#}
            Scalar("INSERT INTO PostedFluidTicketTable (SystemID, UnitID, ReadingDate) VALUES (1, @p0, @p1)", intUnitID, dRead)
        Next
        ' Of the adjustments, only the closed one dated before the purge date goes; the open one
        ' of the same date and the closed one after it stay, and each detail row goes or stays
        ' with its header.
        Dim intOldClosed As Integer = AddAdjustment(#3/1/2023#, "CLOSED")
        Dim intOldOpen As Integer = AddAdjustment(#3/1/2023#, "OPEN")
        Dim intNewClosed As Integer = AddAdjustment(#8/1/2023#, "CLOSED")

        Dim watch As ModalWatch = RunPurge(Sub(dlg)
                                              FindControl(dlg, "dPurgeDate").Text = "7/1/2023"
                                              CType(FindControl(dlg, "chkFluidTickets"), CheckBox).Checked = True
                                              CType(FindControl(dlg, "chkAdjustments"), CheckBox).Checked = True
                                              CType(FindControl(dlg, "btnPurge"), Button).PerformClick()
                                          End Sub)

        ' One success box per checked table.
        Assert.Equal(New String() {"Purge Completed Sucessfully", "Purge Completed Sucessfully"}, Messages(watch))
        Assert.Equal("7/1/2023", Rows("SELECT ReadingDate FROM PostedFluidTicketTable WHERE UnitID = @p0", intUnitID))
        Assert.Equal(intOldOpen & "|" & intNewClosed, Rows("SELECT AdjustmentHeaderID FROM AdjustmentHeaderTable WHERE AdjustmentHeaderID IN (@p0, @p1, @p2) ORDER BY AdjustmentHeaderID", intOldClosed, intOldOpen, intNewClosed))
        Assert.Equal(intOldOpen & "|" & intNewClosed, Rows("SELECT AdjustmentHeaderID FROM AdjustmentDetailTable WHERE AdjustmentHeaderID IN (@p0, @p1, @p2) ORDER BY AdjustmentHeaderID", intOldClosed, intOldOpen, intNewClosed))
    End Sub

    <Fact>
    Public Sub APurgeWithoutADateShowsTheErrorAndRemovesNothing()
        Dim intUnitID As Integer = AddUnit("TRUCK Y", 0)
        Scalar("INSERT INTO PostedFluidTicketTable (SystemID, UnitID, ReadingDate) VALUES (1, @p0, @p1)", intUnitID, #1/5/2023#)

        Dim watch As ModalWatch = RunPurge(Sub(dlg)
                                              FindControl(dlg, "dPurgeDate").Text = Space(0)
                                              CType(FindControl(dlg, "chkFluidTickets"), CheckBox).Checked = True
                                              CType(FindControl(dlg, "btnPurge"), Button).PerformClick()
                                          End Sub)

        ' The date that SQL Server cannot hold is refused as the class's comment says, and its
        ' transaction rolled back.
        Assert.Contains("SqlDateTime overflow", watch.Shown)
        ' The error window has no msgbox_text field, so Messages leaves it out and only Shown
        ' holds its text; no success box appeared.
        Assert.Empty(Messages(watch))
        Assert.Equal("1", Rows("SELECT COUNT(*) FROM PostedFluidTicketTable WHERE UnitID = @p0", intUnitID))
    End Sub

    ''' <summary>As the "Create New Meter" Case of CreateForm: the dialog, driven once it is shown.</summary>
    Private Function RunNewMeter(ByVal actDrive As Action(Of Form)) As ModalWatch
        ' A plain form serves as the owner the dialog is shown over.
        Dim frmMain As New Form
        Dim dlg As New TordaNo.frmNewMeter
        dlg.Name = "Create New Meter"
        dlg.SystemID = 1
        dlg.SQLConnection = cn
        dlg.BasicSystem = True
        dlg.HelpPath = Space(0)
        dlg.SecurityID = 0
        Return RunDialog(dlg, frmMain, actDrive)
    End Function

    ''' <summary>As the "Purge Tables" Case of CreateForm: the dialog, driven once it is shown.</summary>
    Private Function RunPurge(ByVal actDrive As Action(Of Form)) As ModalWatch
        Dim frmMain As New Form
        Dim dlg As New TordaNo.frmPurgeTables
        dlg.Name = "Purge Tables"
        dlg.SystemID = 1
        dlg.SQLConnection = cn
        dlg.HelpPath = Space(0)
        Return RunDialog(dlg, frmMain, actDrive)
    End Function

    ''' <summary>
    ''' Shows the dialog as CreateForm does (ShowDialog, the main window its owner), drives it from
    ''' inside its modal loop, where a click arrives, and returns the watch that closed the windows
    ''' it opened.
    ''' </summary>
    Friend Shared Function RunDialog(ByVal dlg As Form, ByVal frmOwner As Form, ByVal actDrive As Action(Of Form)) As ModalWatch
        ' An exception thrown by the drive inside the dialog's modal loop is kept here and
        ' rethrown once ShowDialog has returned, with the drive's exception as the inner one.
        Dim exDrive As Exception = Nothing
        ' Shown fires inside ShowDialog; BeginInvoke runs the drive once that loop takes posted
        ' messages, and if the drive leaves the dialog open, it is closed so that ShowDialog
        ' returns.
        AddHandler dlg.Shown, Sub() dlg.BeginInvoke(Sub()
                                                        Try
                                                            actDrive(dlg)
                                                        Catch ex As Exception
                                                            exDrive = ex
                                                        End Try
                                                        If Not dlg.IsDisposed Then dlg.Close()
                                                    End Sub)
        frmOwner.Show()
        ' The dialog is passed as a window to leave, so the watch closes the modal windows opened
        ' from it but not the dialog itself.
        Dim watch As New ModalWatch(dlg)
        Try
            dlg.ShowDialog(frmOwner)
        Finally
            ' Stopped as soon as the dialog returns; Closed and Shown stay readable from the
            ' returned watch.
            watch.Dispose()
            frmOwner.Close()
        End Try
        If exDrive IsNot Nothing Then Throw New Exception("Driving the dialog failed", exDrive)
        Return watch
    End Function

    ''' <summary>The texts of the message boxes the watch closed. Mono's message box draws its text,
    ''' which it keeps in its field msgbox_text.</summary>
    Private Shared Function Messages(ByVal watch As ModalWatch) As String()
        ' Windows without msgbox_text, such as the error window, are left out; each message box
        ' gives its whole text.
        Return (From frmClosed As Form In watch.Closed
                Let fiText = frmClosed.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                Where fiText IsNot Nothing
                Select CStr(fiText.GetValue(frmClosed))).ToArray()
    End Function

    ''' <summary>A unit on the UNKNOWN codes, with the company's UNKNOWN employee, location and customer.</summary>
    Private Function AddUnit(ByVal strUnitCode As String, ByVal sngOdometer As Single) As Integer
        ' @@IDENTITY comes back as a Decimal, which CInt turns into the new UnitID; 1 is used for
        ' employee, location and customer.
        Return CInt(Scalar("INSERT INTO UnitMasterTable (SystemID, UnitCode, EmployeeID, LocationID, CustomerID, LastOdometer) VALUES (1, @p0, 1, 1, 1, @p1); SELECT @@IDENTITY", strUnitCode, sngOdometer))
    End Function

    ''' <summary>An odometer fuel ticket at 3.00 a gallon, as the Fluid Ticket Entry Table form saves one.</summary>
    Private Sub AddTicket(ByVal intUnitID As Integer, ByVal intTankID As Integer, ByVal dRead As Date, ByVal sngReading As Single, ByVal sngGallons As Single, ByVal bTagged As Boolean)
        ' @p2 sets both ReadingDate and TicketDate, and TotalCost is reckoned in SQL as gallons
        ' times 3, so 20 gallons cost 60.
        Scalar("INSERT INTO FluidTicketEntryTable (Tagged, SystemID, UnitID, ReadingDate, TicketDate, VendorID, TankID, TypeFluidID, FluidCategory, TaxID, DepartmentID, ContractID, EmployeeID, OutSidePurchase, CostPerUnit, TotalCost, Quantity, CostPerUnitEntered, MeterReading, MeterType, MeterNumber, NewReading) " &
               "VALUES (@p0, 1, @p1, @p2, @p2, 1, @p3, 1, 'FUEL', 1, 1, 1, 1, 0, 3, @p4 * 3, @p4, 1, 1, 'ODOMETER', 1, @p5)", bTagged, intUnitID, dRead, intTankID, sngGallons, sngReading)
    End Sub

    ''' <summary>An adjustment of the given date and status with one detail line.</summary>
    Private Function AddAdjustment(ByVal dAdjust As Date, ByVal strStatus As String) As Integer
        ' The header is inserted first, as the detail row takes its new id.
        Dim intID As Integer = CInt(Scalar("INSERT INTO AdjustmentHeaderTable (SystemID, Status, AdjustmentDate) VALUES (1, @p0, @p1); SELECT @@IDENTITY", strStatus, dAdjust))
        Scalar("INSERT INTO AdjustmentDetailTable (AdjustmentHeaderID, Comment) VALUES (@p0, 'COUNT')", intID)
        Return intID
    End Function

    Private Function Scalar(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As Object
        Dim cmd As New SqlCommand(strSQL, cn)
        For intValue As Integer = 0 To objValues.Length - 1
            cmd.Parameters.AddWithValue("@p" & intValue, objValues(intValue))
        Next
        Return cmd.ExecuteScalar()
    End Function

    ''' <summary>The rows of a query, columns joined by spaces and rows by "|"; dates as M/d/yyyy.</summary>
    Private Function Rows(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As String
        Dim cmd As New SqlCommand(strSQL, cn)
        For intValue As Integer = 0 To objValues.Length - 1
            cmd.Parameters.AddWithValue("@p" & intValue, objValues(intValue))
        Next
        Dim colRows As New List(Of String)
        Using rdr As SqlDataReader = cmd.ExecuteReader()
            While rdr.Read()
                Dim colValues As New List(Of String)
                For intColumn As Integer = 0 To rdr.FieldCount - 1
                    Dim objValue As Object = rdr.GetValue(intColumn)
                    ' money comes back as a Decimal of four places.
                    If TypeOf objValue Is Decimal Then objValue = CDbl(objValue)
                    If TypeOf objValue Is Date Then
                        colValues.Add(CDate(objValue).ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture))
                    Else
                        ' Invariant formatting keeps decimals with a point, so a Single 150.5
                        ' shows as 150.5 and a Boolean as True.
                        colValues.Add(Convert.ToString(objValue, Globalization.CultureInfo.InvariantCulture))
                    End If
                Next
                ' For example, NewReading 1100, LastReading 1000 and ReadingChange 100 give 1100
                ' 1000 100.
                colRows.Add(String.Join(" ", colValues))
            End While
        End Using
        ' A query with no rows gives an empty string.
        Return String.Join("|", colRows)
    End Function

End Class
