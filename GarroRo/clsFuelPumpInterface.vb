' Imports fuel-pump transaction files in several site formats and saves each transaction as a fuel
' ticket through clsFluidTicketEntryTable, using clsGetLastMeter to resolve units, tanks, fluid
' types, contracts and meter readings. A caller sets SQLConnection, SystemID, FullPath,
' FuelPumpKey and TypeFile, calls InitializeClass to pass the connection and system id to both
' helpers, and then calls ImportTickets, which runs one importer chosen by FuelPumpKey. Most
' importers write a schema.ini beside the file, copy the file to a fixed name, read it through the
' ODBC text driver, save one ticket per accepted row and delete the copy. Progress and outcome are
' reported through the RecordCount, CurrentRecord and ImportComplete events.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO
Imports System.Windows.Forms
Imports FWShared

''' <summary>
''' Holds the settings for one import run plus the two helper objects that every importer shares, so
''' only one importer should run on an instance at a time.
''' </summary>
Public Class clsFuelPumpInterface
    ''' <summary>
    ''' Ticket writer shared by all importers. Each accepted row calls NewRecord, assigns the fld*
    ''' properties and SystemID, and then calls SaveRecord, so every field for a ticket must be set
    ''' between those two calls.
    ''' </summary>
    Private clsTicket As New clsFluidTicketEntryTable
    ''' <summary>
    ''' Lookup helper shared by all importers. Each row first calls lookups such as GetUnitCode,
    ''' GetTankCode or GetFuelCard and then copies clsMeter's public fields onto the ticket, so the
    ''' lookups for a row must run before the ticket fields that read them.
    ''' </summary>
    Private clsMeter As New clsGetLastMeter

    ''' <summary>
    ''' Backing connection for the SQLConnection property. The setter replaces it, and the getter
    ''' opens it when it is closed.
    ''' </summary>
    Private cnLocal As New SqlConnection
    Private cnODBC As New OdbcConnection
    Private cmdODBC As New OdbcCommand
    Private daODBC As New OdbcDataAdapter
    Private dtODBC As New DataTable

    ''' <summary>
    ''' The caller's import file. The FullPath setter also splits it into strFilePath, which is the
    ''' folder with its trailing backslash, and strFileName.
    ''' </summary>
    Private strFullPath As String = Space(0)
    Private strFileName As String = Space(0)
    Private strFilePath As String = Space(0)
    ''' <summary>
    ''' Name used for the working copy of the import file. The [aacfuelint.txt] section headers in
    ''' the schema.ini files and the table name in the text-driver queries use this same name, so
    ''' all of them must change together.
    ''' </summary>
    Private Const strImportFileName As String = "aacfuelint.txt"

    ''' <summary>
    ''' Key matched in ImportTickets to choose which importer runs. An unmatched key runs nothing.
    ''' </summary>
    Private strFuelPumpKey As String = Space(0)
    ''' <summary>
    ''' Copied into both helpers by InitializeClass and into every ticket before it is saved.
    ''' </summary>
    Private intSystemID As Integer = 0
    ''' <summary>
    ''' Used only for FuelPumpKey 1E1B0: 0 runs Zennono_CFN and any other value runs Zennono_Gasboy.
    ''' </summary>
    Private intTypeFile As Integer = 0

    ''' <summary>
    ''' Raised after each saved ticket with the running count of tickets this import has saved,
    ''' starting at 1.
    ''' </summary>
    Public Event CurrentRecord(ByVal value As Integer)
    ''' <summary>
    ''' Raised with True once an importer has saved its rows and done its cleanup, or with False
    ''' after an exception has been shown in frmDisplayError.
    ''' </summary>
    Public Event ImportComplete(ByVal Value As Boolean)
    ''' <summary>
    ''' Raised before the row loop with the number of rows read from the source. This can be larger
    ''' than the final CurrentRecord count when rows are filtered out. CityVelnelio does not raise
    ''' it.
    ''' </summary>
    Public Event RecordCount(ByVal Value As Integer)

    'Customer interfaces
    Private Sub CityVelnelio()

        ' Reads the Custtransreport sheet of an Excel workbook at FullPath through the Jet OLE DB
        ' provider and saves one fuel ticket per sheet row. Unlike the text importers, it writes
        ' no schema.ini and makes no working copy.
        Dim clsWorkCommand As New OleDbCommand
        Dim clsWorkConnection As New OleDbConnection
        Dim clsWorkDataAdapter As New OleDbDataAdapter
        Dim dtWorkingTable As New DataTable
        Dim drTicket As DataRow

        Dim intRecordsRead As Integer = 0

        Dim strUnitCode As String
        Dim strFuelType As String = Space(0)
        Dim strFuelAbbreviation As String = Space(0)

        Try
            ' With Excel 8.0 in Extended Properties, the provider opens the workbook itself as the
            ' data source, so FullPath is read in place.
            clsWorkConnection.ConnectionString = "provider=Microsoft.Jet.OLEDB.4.0; data source=" & Me.FullPath & _
             "; Extended Properties=Excel 8.0;"
            clsWorkConnection.Open()

            clsWorkCommand.Connection = clsWorkConnection
            ' A worksheet is addressed as [SheetName$]. The provider takes the first sheet row as
            ' column names by default, which is why vehcno, prod, TranNO, TranDate, price and
            ' gallons can be read by name below.
            clsWorkCommand.CommandText = "select * from [Custtransreport$];"

            clsWorkDataAdapter.SelectCommand = clsWorkCommand
            ' Loads the whole sheet into memory before any ticket is saved, so the workbook is
            ' read in a single pass.
            clsWorkDataAdapter.Fill(dtWorkingTable)

            'Get contract id
            clsMeter.GetContractID("UNKNOWN")

            ' No row is skipped in this format. Each sheet row produces exactly one ticket.
            For Each drTicket In dtWorkingTable.Rows
                ' Under Option Strict Off, an empty cell arrives as DBNull, and assigning it to a
                ' String throws. That ends the import in the general Exception handler.
                strUnitCode = drTicket("vehcno")

                clsMeter.GetUnitCode(strUnitCode)

                ' Only a prod value of exactly 01 is treated as unleaded. Any other code, for
                ' example 02, is treated as diesel.
                If CStr(drTicket("prod")) = "01" Then
                    strFuelType = "UNLEADED"
                Else
                    strFuelType = "DIESEL"
                End If

                ' The fluid type is looked up from the fuel name chosen above, and clsMeter's
                ' fldIntTypeFluidID is copied to the ticket after this call.
                clsMeter.GetTypeFluidCode(strFuelType)

                clsTicket.NewRecord()
                clsTicket.SystemID = Me.SystemID
                clsTicket.fldIntUnitID = clsMeter.intUnitID
                clsTicket.fldStrPumpTransactionNo = drTicket("TranNO")
                clsTicket.fldDReadingDate = drTicket("TranDate")
                clsTicket.fldDTicketDate = Today
                clsTicket.fldStrOnOffRoadUse = clsMeter.strOnOffRoadUse
                clsTicket.fldIntContractID = clsMeter.intContractID
                ' In this format, tank, vendor and tax ids are fixed at 1 and are not looked up.
                clsTicket.fldIntTankID = 1
                clsTicket.fldIntVendorID = 1
                clsTicket.fldIntTypeFluidID = clsMeter.fldIntTypeFluidID
                clsTicket.fldStrFluidCategory = "FUEL"
                clsTicket.fldStrFluidUnitOfMeasure = "GALLONS"
                clsTicket.fldIntTaxID = 1
                clsTicket.fldIntDepartmentID = clsMeter.intDepartmentID
                clsTicket.fldIntEmployeeID = clsMeter.intEmployeeID
                clsTicket.fldBFuelTaxReport = clsMeter.bFuelTaxReport

                clsTicket.fldBOutSidePurchase = False
                ' Unit cost and quantity come straight from the price and gallons cells and are
                ' converted to Single by late binding.
                clsTicket.fldSngCostPerUnit = drTicket("price")
                clsTicket.fldSngQuantity = drTicket("gallons")
                ' The total is unit cost times quantity. For example, 3.25 per gallon for 12.5
                ' gallons gives 40.625.
                clsTicket.fldSngTotalCost = clsTicket.fldSngCostPerUnit * clsTicket.fldSngQuantity
                clsTicket.fldBCostPerUnitEntered = True
                ' The sheet has no meter reading. The new and last readings both take clsMeter's
                ' sngLastOdometer, and the change is 0, so the odometer does not move.
                clsTicket.fldBMeterReading = False
                clsTicket.fldStrMeterType = "ODOMETER"
                clsTicket.fldIntMeterNumber = clsMeter.intOdometerID
                clsTicket.fldSngNewReading = clsMeter.sngLastOdometer
                clsTicket.fldSngLastReading = clsMeter.sngLastOdometer
                clsTicket.fldSngReadingChange = 0

                clsTicket.SaveRecord()

                intRecordsRead += 1

                ' Reported after SaveRecord, so the count covers only tickets that were saved.
                RaiseEvent CurrentRecord(intRecordsRead)
            Next drTicket

            intRecordsRead = Me.FullPath.Length - 3
            ' Removes FilePath followed by aacfuelint.txt. This importer never creates that copy,
            ' and File.Delete does nothing when the file is absent. The workbook at FullPath is
            ' left where it is.
            DeleteFuelFile()

            RaiseEvent ImportComplete(True)
        Catch oExc As SqlException
            ' Catch clauses are tried from top to bottom, so SQL Server errors are handled here
            ' and the final Exception handler receives only other types. Each handler shows the
            ' error modally and then reports failure.
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SQLError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As OleDbException
            ' OLE DB provider errors are shown as plain text through ErrorText instead of a typed
            ' property.
            Dim frmDisplay As New frmDisplayError

            frmDisplay.ErrorText = oExc.ToString
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As Exception
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SystemError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        End Try

    End Sub
    ''' <summary>
    ''' Reads a colon-separated text file line by line and stages each line in a temporary SQL table
    ''' under two unit codes. It reads the staged rows back in date order and saves one
    ''' outside-purchase ticket per row, deriving the odometer from the last known reading plus the
    ''' miles in the file. On success, the source file is renamed with an OLD extension instead of
    ''' being deleted.
    ''' </summary>
    Private Sub Tornedor()

        Dim frTextFile As StreamReader
        Dim SaveCommand As SqlCommand
        Dim SaveAdapter As SqlDataAdapter
        Dim drTicket As DataRow
        Dim dtTickets As DataTable

        Dim intColPos As Integer
        Dim intLinePos As Integer
        Dim intCounter As Integer

        Dim strLine As String
        Dim strValue As String
        Dim strTempLine As String
        Dim strTankCode As String = Space(0)
        Dim strMiles As String = Space(0)
        Dim strFuel As String = Space(0)
        Dim strUnit As String = Space(0)
        Dim strTicketNumber As String = Space(0)
        Dim strDate As String = Space(0)
        Dim strTime As String = Space(0)
        Dim strUnitID As String
        Dim strTempField As String

        Dim intCurrentRecord As Integer

        ' Parsing positions and the saved-ticket counter start at zero for each run.
        intLinePos = 0
        intColPos = 0
        intCurrentRecord = 0

        SaveCommand = New SqlCommand
        SaveAdapter = New SqlDataAdapter
        dtTickets = New DataTable

        Dim intRecordsRead As Integer = 0
        Try
            'Get work table created
            SaveCommand.Connection = SQLConnection

            ' #WorkingData is a local temporary table, which is visible only on the connection
            ' that created it. The insert, the sorted select and the drop all go through
            ' SQLConnection, so they all reach this table. Miles and Fuel keep one decimal place.
            SaveCommand.CommandText = "Create Table #WorkingData " & _
             "([TranDate] [DateTime] NULL, " & _
             "[UnitCode] [nvarchar] (12) DEFAULT SPACE(0), " & _
             "[Miles] [decimal](18, 1) NOT NULL DEFAULT 0, " & _
             "[Fuel] [decimal](18, 1) NOT NULL DEFAULT 0 )"

            SaveCommand.CommandTimeout = constIntTimeOut
            ' Runs the CREATE before the insert text replaces CommandText, because the same
            ' command object is reused for the insert.
            SaveCommand.ExecuteNonQuery()

            ' A single parameterized insert is reused for every line. The parameters are added
            ' once below, and only their values change for each line.
            SaveCommand.CommandText = "Insert Into #WorkingData " & _
             "(TranDate, UnitCode, Miles, Fuel) Values " & _
             "(@TranDate, @UnitCode, @Miles, @Fuel);"

            With SaveCommand.Parameters
                .Add(New SqlParameter("@TranDate", SqlDbType.DateTime, 8, "TranDate"))
                .Add(New SqlParameter("@UnitCode", SqlDbType.NVarChar, 12, "UnitCode"))
                ' Money parameters are converted to decimal(18,1) on insert. For example, a fuel
                ' value of 12.56 is stored as 12.6.
                .Add(New SqlParameter("@Miles", SqlDbType.Money, 8, "Miles"))
                .Add(New SqlParameter("@Fuel", SqlDbType.Money, 8, "Fuel"))
            End With


            ' Reads the caller's file directly with no copy. ReadLine returns Nothing at end of
            ' file, which ends the loop.
            frTextFile = File.OpenText(Me.FullPath)
            strLine = frTextFile.ReadLine
            Do Until strLine Is Nothing
                ' InStr is 1-based, so its result is also the 0-based index just past the colon.
                ' That is why Substring(intLinePos) drops the colon and everything before it.
                intLinePos = InStr(strLine, ":", CompareMethod.Text)
                strDate = strLine.Substring(0, 6)
                strLine = strLine.Substring(intLinePos)

                strDate = strDate.Substring(0, 2) & "/" & strDate.Substring(2, 2) & "/" & _
                 strDate.Substring(4, 2)

                intLinePos = InStr(strLine, ":", CompareMethod.Text)
                ' Each field ends at the next colon. If no colon remains, InStr returns 0,
                ' Substring receives a length of -1 and throws, and the whole import ends in the
                ' general handler.
                strUnitID = strLine.Substring(0, intLinePos - 1)
                strLine = strLine.Substring(intLinePos)

                intLinePos = InStr(strLine, ":", CompareMethod.Text)
                strUnit = strLine.Substring(0, intLinePos - 1)
                strLine = strLine.Substring(intLinePos)

                intLinePos = InStr(strLine, ":", CompareMethod.Text)
                strMiles = strLine.Substring(0, intLinePos - 1)
                strLine = strLine.Substring(intLinePos)

                intLinePos = InStr(strLine, ":", CompareMethod.Text)
                ' The fuel field is cut at a colon too, so each line must end with a colon after
                ' the fuel value. Anything after that colon is ignored.
                strFuel = strLine.Substring(0, intLinePos - 1)
                With SaveCommand.Parameters
                    ' Bad values do not reject a line. An unparseable date becomes today, and
                    ' non-numeric miles or fuel become 0.
                    If IsDate(strDate) Then
                        .Item("@TranDate").Value = CDate(strDate)
                    Else
                        .Item("@TranDate").Value = Today.Date
                    End If
                    .Item("@UnitCode").Value = strUnitID
                    If IsNumeric(strMiles) Then
                        .Item("@Miles").Value = CSng(strMiles)
                    Else
                        .Item("@Miles").Value = 0
                    End If
                    If IsNumeric(strFuel) Then
                        .Item("@Fuel").Value = CSng(strFuel)
                    Else
                        .Item("@Fuel").Value = 0
                    End If
                End With
                ' The first staged row for the line is stored under its first unit field.
                SaveCommand.ExecuteNonQuery()

                'now add Fleet entry
                With SaveCommand.Parameters
                    ' The same date, miles and fuel are staged a second time under the second unit
                    ' field, so each file line becomes two staged rows and two tickets.
                    .Item("@UnitCode").Value = strUnit
                End With
                SaveCommand.ExecuteNonQuery()


                strLine = frTextFile.ReadLine
            Loop

            ' The reader is closed before the rename at the end, because the file could not be
            ' renamed while it is still open.
            frTextFile.Close()
            frTextFile = Nothing

            'now retrieve the data in correct order
            SaveCommand = New SqlCommand
            ' A new command without the insert parameters runs the select and the drop. It uses
            ' the same connection, so the temporary table is still visible.
            SaveCommand.Connection = SQLConnection
            SaveCommand.CommandTimeout = constIntTimeOut

            ' The sort sets the save order: by date, then by unit code, then by miles.
            SaveCommand.CommandText = "Select * From #WorkingData Order By TranDate, " & _
             "UnitCode, Miles;"

            SaveAdapter.SelectCommand = SaveCommand
            SaveAdapter.Fill(dtTickets)

            ' Counts staged rows, which is twice the number of file lines read.
            RaiseEvent RecordCount(dtTickets.Rows.Count)

            'Get contract id
            clsMeter.GetContractID("UNKNOWN")

            For Each drTicket In dtTickets.Rows

                ' Each staged unit code is resolved through clsMeter before the ticket copies the
                ' unit, department, employee and contract fields.
                clsMeter.GetUnitCode(drTicket("UnitCode"))

                clsTicket.NewRecord()
                clsTicket.SystemID = Me.SystemID
                clsTicket.fldIntUnitID = clsMeter.intUnitID
                clsTicket.fldStrPumpTransactionNo = strTicketNumber
                clsTicket.fldDReadingDate = drTicket("TranDate")
                clsTicket.fldDTicketDate = Today
                clsTicket.fldStrOnOffRoadUse = clsMeter.strOnOffRoadUse
                clsTicket.fldIntContractID = clsMeter.intContractID
                clsTicket.fldIntTankID = 1
                clsTicket.fldIntVendorID = 1
                ' In this format the fluid type, tank, vendor and tax ids are all fixed at 1.
                clsTicket.fldIntTypeFluidID = 1
                clsTicket.fldStrFluidCategory = "FUEL"
                clsTicket.fldStrFluidUnitOfMeasure = "GALLONS"
                clsTicket.fldIntTaxID = 1
                clsTicket.fldIntDepartmentID = clsMeter.intDepartmentID
                clsTicket.fldIntEmployeeID = clsMeter.intEmployeeID
                clsTicket.fldBFuelTaxReport = clsMeter.bFuelTaxReport

                ' Tickets are outside purchases with zero unit and total cost. Only the quantity
                ' comes from the file.
                clsTicket.fldBOutSidePurchase = True
                clsTicket.fldSngCostPerUnit = 0
                clsTicket.fldSngTotalCost = 0
                clsTicket.fldSngQuantity = drTicket("Fuel")
                clsTicket.fldBCostPerUnitEntered = True
                clsTicket.fldBMeterReading = False
                clsTicket.fldStrMeterType = "ODOMETER"
                clsTicket.fldIntMeterNumber = clsMeter.intOdometerID
                ' fldSngNewReading holds 1000000000 only while GetMeterReading runs. Afterwards it
                ' is recomputed from the returned last reading.
                clsTicket.fldSngNewReading = 1000000000
                ' The change is the file's miles, not the difference between two odometer values.
                clsTicket.fldSngReadingChange = drTicket("Miles")
                clsTicket.fldSngLastReading = clsMeter.GetMeterReading(999999999, clsTicket.fldIntUnitID, _
                 clsTicket.fldDReadingDate, clsTicket.fldStrMeterType, clsTicket.fldIntMeterNumber, _
                 clsTicket.fldSngNewReading)
                ' The new reading is the last reading plus the miles. For example, a last reading
                ' of 12000 and 345 miles give 12345.
                clsTicket.fldSngNewReading = clsTicket.fldSngLastReading + clsTicket.fldSngReadingChange
                clsTicket.SaveRecord()


                intCurrentRecord += 1

                RaiseEvent CurrentRecord(intCurrentRecord)
            Next drTicket

            ' The temporary table is dropped only after every staged row has been saved, on the
            ' same connection that created it.
            SaveCommand.CommandText = "Drop Table #WorkingData;"
            SaveCommand.ExecuteNonQuery()

            intCurrentRecord = Me.FullPath.Length - 3
            ' Length minus 3 keeps everything except the last three characters. For example,
            ' C:\Fuel\pump.txt becomes C:\Fuel\pump.OLD. Rename throws if a file with that name
            ' already exists, and ImportComplete(False) follows.
            strTempField = Me.FullPath.Substring(0, intCurrentRecord) & "OLD"
            Rename(Me.FullPath, strTempField)

            ' Success is reported only after the rename has completed.
            RaiseEvent ImportComplete(True)
        Catch oExc As SqlException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SQLError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As Exception
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SystemError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        End Try

    End Sub
    ''' <summary>
    ''' Imports a semicolon-delimited file of 31 columns through the ODBC text driver, keeping only
    ''' rows whose Term column is 000, 001 or 002. Each row's site and fuel position are mapped to a
    ''' tank code. Columns are read by zero-based index, so drTicket(n) is Col(n+1) in the schema
    ''' written here.
    ''' </summary>
    Private Sub Flint()

        Dim clsWorkCommand As New OdbcCommand
        Dim clsWorkConnection As New OdbcConnection
        Dim clsWorkDataAdapter As New OdbcDataAdapter
        Dim dtWorkingTable As New DataTable
        Dim drTicket As DataRow

        Dim intRecordsRead As Integer = 0
        Dim intCounter As Integer

        Dim srSchema As StreamWriter
        Dim strUnitCode As String = Space(0)
        Dim strTank As String
        Dim strTest As String

        Try
            'Create work schema
            srSchema = New StreamWriter(Me.FilePath & "schema.ini")
            srSchema.WriteLine("[aacfuelint.txt]")
            srSchema.WriteLine("ColNameHeader = False")
            ' Delimited(;) splits fields on semicolons. ColNameHeader = False makes the first line
            ' data, and MaxScanRows = 0 lets the driver scan every row instead of a sample.
            srSchema.WriteLine("Format=Delimited(;)")
            srSchema.WriteLine("Delimiter =  ;")
            srSchema.WriteLine("MaxScanRows = 0")
            ' Every column is declared Text, so numbers and dates arrive as strings and are
            ' converted when assigned to the ticket's fields.
            srSchema.WriteLine("Col1 = TranNo Text Width 4")
            srSchema.WriteLine("Col2 = SiteNO Text Width 3")
            srSchema.WriteLine("Col3 = UnitNO Text Width 10")
            srSchema.WriteLine("Col4 = TranDate Text Width 10")
            srSchema.WriteLine("Col5 = TranTime Text Width 5")
            srSchema.WriteLine("Col6 = UnitCode Text Width 5")
            srSchema.WriteLine("Col7 = Card2 Text Width 5")
            srSchema.WriteLine("Col8 = Vehicle Text Width 5")
            srSchema.WriteLine("Col9 = VehDept Text Width 3")
            srSchema.WriteLine("Col10 = VehClass Text Width 3")
            srSchema.WriteLine("Col11 = Driver Text Width 5")
            srSchema.WriteLine("Col12 = DriverDept Text Width 3")
            srSchema.WriteLine("Col13 = Odometer Text Width 6")
            srSchema.WriteLine("Col14 = Misc Text Width 6")
            srSchema.WriteLine("Col15 = FuelType Text Width 3")
            srSchema.WriteLine("Col16 = FuelPos Text Width 10")
            srSchema.WriteLine("Col17 = Quantity Text Width 8")
            srSchema.WriteLine("Col18 = Sale Text Width 10")
            srSchema.WriteLine("Col19 = Price Text Width 6")
            srSchema.WriteLine("Col20 = Tax Text Width 1")
            srSchema.WriteLine("Col21 = MPG Text Width 5")
            srSchema.WriteLine("Col22 = CPM Text Width 6")
            srSchema.WriteLine("Col23 = Term Text Width 3")
            srSchema.WriteLine("Col24 = NoDate Text Width 350")
            srSchema.WriteLine("Col25 = NoTime Text Width 350")
            srSchema.WriteLine("Col26 = VehDesc Text Width 350")
            srSchema.WriteLine("Col27 = VehDeptDesc Text Width 350")
            srSchema.WriteLine("Col28 = VehClassDesc Text Width 350")
            srSchema.WriteLine("Col29 = DriverDesc Text Width 350")
            srSchema.WriteLine("Col30 = DriverDeptDesc Text  Width 350")
            srSchema.WriteLine("Col31 = FuelTypeDesc Text  Width 350")
            srSchema.Close()


            'Copy fuel file
            CreateFuelFile()

            ' DefaultDir and DBQ point at the file's folder, where the driver treats each text
            ' file as a table. The query below then names the copy and not the caller's file.
            clsWorkConnection.ConnectionString = "DefaultDir=" & Me.FilePath & ";DBQ=" & Me.FilePath & _
             ";FIL=text;PageTimeout=5;Driver={Microsoft Text Driver (*.txt; *.csv)};UID=admin;"
            clsWorkConnection.Open()

            clsWorkCommand.Connection = clsWorkConnection
            clsWorkCommand.CommandText = "Select * From aacfuelint.txt;"

            clsWorkDataAdapter.SelectCommand = clsWorkCommand
            clsWorkDataAdapter.Fill(dtWorkingTable)

            ' Counts every row in the file, including the rows that the Term test skips.
            RaiseEvent RecordCount(dtWorkingTable.Rows.Count)

            'Get contract id
            clsMeter.GetContractID("UNKNOWN")

            For Each drTicket In dtWorkingTable.Rows
                ' Index 22 is Col23, Term. Rows with any other Term value produce no ticket and no
                ' CurrentRecord event.
                strTest = drTicket(22)
                If strTest = "000" Or strTest = "001" Or strTest = "002" Then
                    ' Takes the last four characters of UnitCode, Col6. A numeric value from 600
                    ' to 699 is replaced by the single unit FLEET. For example, 00642 gives 0642,
                    ' which is 642, so FLEET, while 00712 stays 0712.
                    strUnitCode = Right(drTicket(5), 4)
                    If IsNumeric(strUnitCode) Then
                        intCounter = CInt(strUnitCode)
                        If intCounter >= 600 And intCounter <= 699 Then
                            strUnitCode = "FLEET"
                        End If
                    End If

                    ' The extra parentheses pass a copy of strUnitCode, so GetUnitCode cannot
                    ' change this variable even if its parameter is ByRef.
                    clsMeter.GetUnitCode((strUnitCode))

                    ' The tank key joins SiteNO (Col2) and FuelPos (Col16) with a dash. For
                    ' example, 001 and 3 give 001-3 and therefore R-D. Any pair not listed becomes
                    ' UNKNOWN.
                    strTank = CStr(drTicket(1)) & "-" & CStr(drTicket(15))

                    Select Case strTank
                        Case "001-1", "001-2"
                            strTank = "R-U"
                        Case "001-3", "001-4", "001-5", "001-6"
                            strTank = "R-D"
                        Case "002-3", "002-4"
                            strTank = "W-U"
                        Case "002-1", "002-2", "002-5", "002-6"
                            strTank = "W-D"
                        Case Else
                            strTank = "UNKNOWN"

                    End Select

                    clsMeter.GetTankCode(strTank)

                    clsTicket.NewRecord()
                    clsTicket.SystemID = Me.SystemID
                    clsTicket.fldIntUnitID = clsMeter.intUnitID
                    ' TranNo is index 0, TranDate is index 3, Odometer is 12, Quantity is 16 and
                    ' Price is 18.
                    clsTicket.fldStrPumpTransactionNo = drTicket(0)
                    clsTicket.fldDReadingDate = drTicket(3)
                    clsTicket.fldDTicketDate = Today
                    clsTicket.fldStrOnOffRoadUse = clsMeter.strOnOffRoadUse
                    clsTicket.fldIntTankID = clsMeter.fldIntTankID
                    clsTicket.fldIntVendorID = 1
                    ' When clsMeter's fluid code reads UNKNOWN after the lookups, the ticket falls
                    ' back to the unit's own fluid id in fldIntUnitFluidID.
                    If clsMeter.fldStrTypeFluidCode <> "UNKNOWN" Then
                        clsTicket.fldIntTypeFluidID = clsMeter.fldIntTypeFluidID
                    Else
                        clsTicket.fldIntTypeFluidID = clsMeter.fldIntUnitFluidID
                    End If

                    clsTicket.fldStrFluidCategory = "FUEL"
                    clsTicket.fldStrFluidUnitOfMeasure = "GALLONS"
                    clsTicket.fldIntTaxID = 1
                    clsTicket.fldIntContractID = clsMeter.intContractID
                    clsTicket.fldIntDepartmentID = clsMeter.intDepartmentID
                    clsTicket.fldIntEmployeeID = clsMeter.intEmployeeID
                    clsTicket.fldBFuelTaxReport = clsMeter.bFuelTaxReport

                    clsTicket.fldBOutSidePurchase = False
                    clsTicket.fldSngCostPerUnit = drTicket(18)
                    clsTicket.fldSngQuantity = drTicket(16)
                    ' Total is quantity times price. For example, 10 gallons at 3.5 gives 35.
                    clsTicket.fldSngTotalCost = clsTicket.fldSngQuantity * clsTicket.fldSngCostPerUnit
                    clsTicket.fldBCostPerUnitEntered = True
                    clsTicket.fldBMeterReading = True
                    clsTicket.fldStrMeterType = "ODOMETER"
                    clsTicket.fldIntMeterNumber = clsMeter.intOdometerID
                    ' The odometer from the file is the new reading. GetMeterReading supplies the
                    ' last reading, and the change is the difference. For example, 45210 against
                    ' 45000 gives 210.
                    clsTicket.fldSngNewReading = drTicket(12)
                    clsTicket.fldSngLastReading = clsMeter.GetMeterReading(99999999, clsTicket.fldIntUnitID, _
                     clsTicket.fldDReadingDate, clsTicket.fldStrMeterType, clsTicket.fldIntMeterNumber, _
                     clsTicket.fldSngNewReading)
                    clsTicket.fldSngReadingChange = clsTicket.fldSngNewReading - clsTicket.fldSngLastReading

                    clsTicket.SaveRecord()

                    intRecordsRead += 1

                    RaiseEvent CurrentRecord(intRecordsRead)
                End If

            Next drTicket

            'Clean up
            DeleteFuelFile()
            RaiseEvent ImportComplete(True)

        Catch oExc As SqlException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SQLError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As OdbcException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.ErrorText = oExc.ToString
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As Exception
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SystemError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        End Try

    End Sub
    ''' <summary>
    ''' Imports a comma-delimited file of 25 columns through the ODBC text driver, ordered by
    ''' vehicle, date-time and odometer. Quantities are in thousandths and odometer values in
    ''' tenths. The tank lookup is always UNKNOWN, cost is zero, and the meter used follows each
    ''' unit's primary meter.
    ''' </summary>
    Private Sub Zennono_CFN()


        Dim clsWorkCommand As New OdbcCommand
        Dim clsWorkConnection As New OdbcConnection
        Dim clsWorkDataAdapter As New OdbcDataAdapter
        Dim dtWorkingTable As New DataTable
        Dim drTicket As DataRow

        Dim intRecordsRead As Integer = 0
        Dim intCounter As Integer

        Dim srSchema As StreamWriter
        Dim strUnitCode As String = Space(0)
        Dim strTank As String = Space(0)
        Dim strTest As String

        Dim strDate As String = Space(0)

        Try
            'Create work schema
            srSchema = New StreamWriter(Me.FilePath & "schema.ini")
            srSchema.WriteLine("[aacfuelint.txt]")
            srSchema.WriteLine("ColNameHeader = False")
            ' Delimited(,) splits on commas, and ColNameHeader = False treats the first line as
            ' data.
            srSchema.WriteLine("Format=Delimited(,)")
            srSchema.WriteLine("Delimiter =  ,")
            srSchema.WriteLine("MaxScanRows = 0")
            srSchema.WriteLine("Col1 = Site Text Width 10")
            srSchema.WriteLine("Col2 = NA1 Text Width 10")
            srSchema.WriteLine("Col3 = Card Text Width 10")
            srSchema.WriteLine("Col4 = Card430 Text Width 10")
            srSchema.WriteLine("Col5 = NA2 Text Width 10")
            srSchema.WriteLine("Col6 = QtyFuel Text Width 10")
            srSchema.WriteLine("Col7 = TranDateTime Text Width 14")
            srSchema.WriteLine("Col8 = CardDate Text Width 10")
            srSchema.WriteLine("Col9 = NA3 Text Width 10")
            srSchema.WriteLine("Col10 = NA4 Text Width 10")
            srSchema.WriteLine("Col11 = NA5 Text Width 10")
            srSchema.WriteLine("Col12 = NA6 Text Width 10")
            srSchema.WriteLine("Col13 = NA7 Text Width 10")
            srSchema.WriteLine("Col14 = AuthNo Text Width 22")
            srSchema.WriteLine("Col15 = NA8 Text Width 10")
            srSchema.WriteLine("Col16 = Pump Text Width 10")
            srSchema.WriteLine("Col17 = QtyCode Text Width 10")
            srSchema.WriteLine("Col18 = Prod Text Width 10")
            srSchema.WriteLine("Col19 = Odom Text Width 10")
            srSchema.WriteLine("Col20 = Misc Text Width 10")
            srSchema.WriteLine("Col21 = TranNo Text Width 10")
            srSchema.WriteLine("Col22 = DateRec Text Width 14")
            srSchema.WriteLine("Col23 = AcctNo Text Width 10")
            srSchema.WriteLine("Col24 = NA9 Text Width 10")
            srSchema.WriteLine("Col25 = VehNo Text Width 12")

            srSchema.Close()


            'Copy fuel file
            CreateFuelFile()

            clsWorkConnection.ConnectionString = "DefaultDir=" & Me.FilePath & ";DBQ=" & Me.FilePath & _
             ";FIL=text;PageTimeout=5;Driver={Microsoft Text Driver (*.txt; *.csv)};UID=admin;"
            clsWorkConnection.Open()

            clsWorkCommand.Connection = clsWorkConnection
            ' Sorting by vehicle, then date-time, then odometer saves each vehicle's tickets in
            ' time order. All columns are Text, so they sort as strings, and that matches numeric
            ' order only while values have equal length.
            clsWorkCommand.CommandText = "Select * From aacfuelint.txt Order By VehNo, TranDateTime, Odom;"

            clsWorkDataAdapter.SelectCommand = clsWorkCommand
            clsWorkDataAdapter.Fill(dtWorkingTable)

            ' Every row is counted here, and every row is processed below because this format has
            ' no filter.
            RaiseEvent RecordCount(dtWorkingTable.Rows.Count)

            'Get contract id
            clsMeter.GetContractID("UNKNOWN")

            For Each drTicket In dtWorkingTable.Rows
                ' An empty VehNo arrives as DBNull, and assigning it to the String throws into the
                ' general handler.
                strUnitCode = drTicket("VehNo")

                clsMeter.GetUnitCode((strUnitCode))


                ' The tank lookup uses UNKNOWN for every row, so the tank id and fluid code come
                ' from that result and the unit fallback below.
                clsMeter.GetTankCode("UNKNOWN")

                clsTicket.NewRecord()
                clsTicket.SystemID = Me.SystemID
                clsTicket.fldIntUnitID = clsMeter.intUnitID
                ' The transaction number joins TranNo and Card with a dash, for example 1234-5678.
                clsTicket.fldStrPumpTransactionNo = drTicket("TranNo") & "-" & drTicket("Card")

                ' TranDateTime begins yyyyMMdd and is rebuilt as month/day/year. For example,
                ' 20230615143000 gives 06/15/2023.
                strDate = Mid(drTicket("TranDateTime").ToString, 5, 2) & "/" & _
                 Mid(drTicket("TranDateTime").ToString, 7, 2) & "/" & _
                 Microsoft.VisualBasic.Left(drTicket("TranDateTime").ToString, 4)

                ' IsDate and the string-to-Date assignment both use the current culture, so the
                ' rebuilt month/day/year text parses as intended only where dates are read in that
                ' order. Otherwise today's short date is stored.
                If IsDate(strDate) Then
                    clsTicket.fldDReadingDate = strDate
                Else
                    clsTicket.fldDReadingDate = Now.ToShortDateString
                End If

                clsTicket.fldDTicketDate = Today
                clsTicket.fldStrOnOffRoadUse = clsMeter.strOnOffRoadUse
                clsTicket.fldIntTankID = clsMeter.fldIntTankID
                clsTicket.fldIntVendorID = 1
                If clsMeter.fldStrTypeFluidCode <> "UNKNOWN" Then
                    clsTicket.fldIntTypeFluidID = clsMeter.fldIntTypeFluidID
                Else
                    clsTicket.fldIntTypeFluidID = clsMeter.fldIntUnitFluidID
                End If
                clsTicket.fldStrFluidCategory = "FUEL"
                clsTicket.fldStrFluidUnitOfMeasure = "GALLONS"
                clsTicket.fldIntContractID = clsMeter.intContractID
                clsTicket.fldIntTaxID = 1
                clsTicket.fldIntDepartmentID = clsMeter.intDepartmentID
                clsTicket.fldIntEmployeeID = clsMeter.intEmployeeID
                clsTicket.fldBFuelTaxReport = clsMeter.bFuelTaxReport

                clsTicket.fldBOutSidePurchase = False
                clsTicket.fldSngCostPerUnit = 0
                ' QtyFuel is in thousandths of a gallon, so 12500 gives 12.5 gallons.
                clsTicket.fldSngQuantity = CSng(drTicket("QtyFuel")) / 1000
                clsTicket.fldSngTotalCost = 0
                clsTicket.fldBCostPerUnitEntered = True
                clsTicket.fldBMeterReading = True
                ' The meter type is the unit's primary meter, and the Select picks the matching
                ' meter id. Any other meter type leaves fldIntMeterNumber unassigned by this
                ' method.
                clsTicket.fldStrMeterType = clsMeter.strPrimaryMeter
                Select Case clsMeter.strPrimaryMeter
                    Case "FUEL METER"
                        clsTicket.fldIntMeterNumber = clsMeter.intFuelMeterID
                    Case "HOUR METER"
                        clsTicket.fldIntMeterNumber = clsMeter.intHourMeterID
                    Case "ODOMETER"
                        clsTicket.fldIntMeterNumber = clsMeter.intOdometerID
                    Case "OTHER METER"
                        clsTicket.fldIntMeterNumber = clsMeter.intOtherMeterID
                End Select
                ' Odom is in tenths, so 123456 gives a reading of 12345.6. The change is the new
                ' reading minus the last reading that GetMeterReading returns.
                clsTicket.fldSngNewReading = CSng(drTicket("Odom")) / 10
                clsTicket.fldSngLastReading = clsMeter.GetMeterReading(999999999, clsTicket.fldIntUnitID, _
                 clsTicket.fldDReadingDate, clsTicket.fldStrMeterType, clsTicket.fldIntMeterNumber, _
                 clsTicket.fldSngNewReading)
                clsTicket.fldSngReadingChange = clsTicket.fldSngNewReading - clsTicket.fldSngLastReading

                clsTicket.SaveRecord()

                intRecordsRead += 1

                RaiseEvent CurrentRecord(intRecordsRead)


            Next drTicket

            'Clean up
            DeleteFuelFile()
            RaiseEvent ImportComplete(True)

        Catch oExc As SqlException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SQLError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As OdbcException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.ErrorText = oExc.ToString
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As Exception
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SystemError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        End Try

    End Sub
    ''' <summary>
    ''' Imports a comma-delimited file of 12 columns through the ODBC text driver, ordered by unit,
    ''' date, time and odometer, and skips rows with no Site value. The tank is looked up from each
    ''' row's Product code, and unit cost comes from clsMeter's part cost after that lookup.
    ''' </summary>
    Private Sub Zennono_Gasboy()


        Dim clsWorkCommand As New OdbcCommand
        Dim clsWorkConnection As New OdbcConnection
        Dim clsWorkDataAdapter As New OdbcDataAdapter
        Dim dtWorkingTable As New DataTable
        Dim drTicket As DataRow

        Dim intRecordsRead As Integer = 0
        Dim intCounter As Integer

        Dim srSchema As StreamWriter
        Dim strUnitCode As String = Space(0)
        Dim strTank As String = Space(0)
        Dim strTest As String

        Dim strDate As String = Space(0)

        Try
            'Create work schema
            srSchema = New StreamWriter(Me.FilePath & "schema.ini")
            srSchema.WriteLine("[aacfuelint.txt]")
            srSchema.WriteLine("ColNameHeader = False")
            srSchema.WriteLine("Format=Delimited(,)")
            srSchema.WriteLine("Delimiter =  ,")
            srSchema.WriteLine("MaxScanRows = 0")
            ' All twelve columns are Text fields 15 characters wide. Blank1 to Blank3 are declared
            ' only to keep the later columns in position.
            srSchema.WriteLine("Col1 = Site Text Width 15")
            srSchema.WriteLine("Col2 = Tran Text Width 15")
            srSchema.WriteLine("Col3 = TranDate Text Width 15")
            srSchema.WriteLine("Col4 = TranTime Text Width 15")
            srSchema.WriteLine("Col5 = Product Text Width 15")
            srSchema.WriteLine("Col6 = Odometer Text Width 15")
            srSchema.WriteLine("Col7 = Quantity Text Width 15")
            srSchema.WriteLine("Col8 = Blank1 Text Width 15")
            srSchema.WriteLine("Col9 = Blank2 Text Width 15")
            srSchema.WriteLine("Col10 = UnitID Text Width 15")
            srSchema.WriteLine("Col11 = Employee Text Width 15")
            srSchema.WriteLine("Col12 = Blank3 Text Width 15")

            srSchema.Close()


            'Copy fuel file
            CreateFuelFile()

            clsWorkConnection.ConnectionString = "DefaultDir=" & Me.FilePath & ";DBQ=" & Me.FilePath & _
             ";FIL=text;PageTimeout=5;Driver={Microsoft Text Driver (*.txt; *.csv)};UID=admin;"
            clsWorkConnection.Open()

            clsWorkCommand.Connection = clsWorkConnection
            ' The sort puts each unit's transactions in date, time and odometer order before any
            ' ticket is saved. All values compare as text.
            clsWorkCommand.CommandText = "Select * From aacfuelint.txt Order By UnitID, TranDate, TranTime, Odometer;"

            clsWorkDataAdapter.SelectCommand = clsWorkCommand
            clsWorkDataAdapter.Fill(dtWorkingTable)

            RaiseEvent RecordCount(dtWorkingTable.Rows.Count)

            'Get contract id
            clsMeter.GetContractID("UNKNOWN")

            For Each drTicket In dtWorkingTable.Rows
                ' Rows whose Site is null, such as blank lines, are counted by RecordCount but
                ' produce no ticket.
                If Not IsDBNull(drTicket("Site")) Then
                    strUnitCode = drTicket("UnitID")

                    clsMeter.GetUnitCode(strUnitCode)

                    ' The Product value is passed as it stands, and the tank id, fluid code and
                    ' part cost read below follow from this lookup.
                    clsMeter.GetTankCode(drTicket("Product"))

                    clsTicket.NewRecord()
                    clsTicket.SystemID = Me.SystemID
                    clsTicket.fldIntUnitID = clsMeter.intUnitID
                    ' The transaction number joins Site and Tran with a dash, for example 01-0045.
                    clsTicket.fldStrPumpTransactionNo = drTicket("Site") & "-" & drTicket("Tran")

                    ' TranDate is MMddyyyy. For example, 06152023 becomes 06/15/2023, and
                    ' unparseable dates fall back to today.
                    strDate = Microsoft.VisualBasic.Left(drTicket("TranDate").ToString, 2) & "/" & _
                     Mid(drTicket("TranDate").ToString, 3, 2) & "/" & _
                     Right(drTicket("TranDate").ToString, 4)

                    If IsDate(strDate) Then
                        clsTicket.fldDReadingDate = strDate
                    Else
                        clsTicket.fldDReadingDate = Now.ToShortDateString
                    End If

                    clsTicket.fldDTicketDate = Today
                    clsTicket.fldStrOnOffRoadUse = clsMeter.strOnOffRoadUse
                    clsTicket.fldIntTankID = clsMeter.fldIntTankID
                    clsTicket.fldIntContractID = clsMeter.intContractID
                    clsTicket.fldIntVendorID = 1
                    If clsMeter.fldStrTypeFluidCode <> "UNKNOWN" Then
                        clsTicket.fldIntTypeFluidID = clsMeter.fldIntTypeFluidID
                    Else
                        clsTicket.fldIntTypeFluidID = clsMeter.fldIntUnitFluidID
                    End If
                    clsTicket.fldStrFluidCategory = "FUEL"
                    clsTicket.fldStrFluidUnitOfMeasure = "GALLONS"
                    clsTicket.fldIntTaxID = 1
                    clsTicket.fldIntDepartmentID = clsMeter.intDepartmentID
                    clsTicket.fldIntEmployeeID = clsMeter.intEmployeeID
                    clsTicket.fldBFuelTaxReport = clsMeter.bFuelTaxReport

                    clsTicket.fldBOutSidePurchase = False
                    ' Unit cost is whatever part cost clsMeter holds after the tank lookup, and
                    ' the total is quantity times that cost. For example, 12.5 gallons at 3.2
                    ' gives 40.
                    clsTicket.fldSngCostPerUnit = clsMeter.fldSngPartCost
                    ' Quantity is in thousandths, so 12500 gives 12.5 gallons.
                    clsTicket.fldSngQuantity = CSng(drTicket("Quantity")) / 1000
                    clsTicket.fldSngTotalCost = clsTicket.fldSngQuantity * clsTicket.fldSngCostPerUnit
                    clsTicket.fldBCostPerUnitEntered = True

                    clsTicket.fldBMeterReading = True
                    clsTicket.fldStrMeterType = clsMeter.strPrimaryMeter
                    Select Case clsMeter.strPrimaryMeter
                        Case "FUEL METER"
                            clsTicket.fldIntMeterNumber = clsMeter.intFuelMeterID
                        Case "HOUR METER"
                            clsTicket.fldIntMeterNumber = clsMeter.intHourMeterID
                        Case "ODOMETER"
                            clsTicket.fldIntMeterNumber = clsMeter.intOdometerID
                        Case "OTHER METER"
                            clsTicket.fldIntMeterNumber = clsMeter.intOtherMeterID
                    End Select
                    ' Unlike Zennono_CFN, the odometer is used without scaling, and the change is
                    ' the new reading minus the last.
                    clsTicket.fldSngNewReading = drTicket("Odometer")
                    clsTicket.fldSngLastReading = clsMeter.GetMeterReading(999999999, clsTicket.fldIntUnitID, _
                     clsTicket.fldDReadingDate, clsTicket.fldStrMeterType, clsTicket.fldIntMeterNumber, _
                     clsTicket.fldSngNewReading)
                    clsTicket.fldSngReadingChange = clsTicket.fldSngNewReading - clsTicket.fldSngLastReading

                    clsTicket.SaveRecord()

                    intRecordsRead += 1

                    RaiseEvent CurrentRecord(intRecordsRead)


                End If
            Next drTicket

            'Clean up
            DeleteFuelFile()
            RaiseEvent ImportComplete(True)

        Catch oExc As SqlException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SQLError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As OdbcException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.ErrorText = oExc.ToString
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As Exception
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SystemError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        End Try

    End Sub
    ''' <summary>
    ''' Imports a fixed-length file of 19 columns through the ODBC text driver. The unit is resolved
    ''' by fuel card, the vendor by location and the fluid type by product code. Quantity and
    ''' extended amount carry implied decimal points, and the unit cost is derived from them. Rows
    ''' missing any of card, location or product are skipped.
    ''' </summary>
    Private Sub CityRalviniaSprings()

        Dim clsWorkCommand As New OdbcCommand
        Dim clsWorkConnection As New OdbcConnection
        Dim clsWorkDataAdapter As New OdbcDataAdapter
        Dim dtWorkingTable As New DataTable
        Dim drTicket As DataRow

        Dim intRecordsRead As Integer = 0
        Dim intCounter As Integer

        Dim sngQuantity As Single
        Dim sngTotalCost As Single
        Dim fltOdometer As Single
        Dim fltMiles As Single
        Dim fltFuel As Single

        Dim srSchema As StreamWriter
        Dim strUnitCode As String = Space(0)
        Dim strDate As String = Space(0)
        Dim strTemp As String
        Dim strTank As String = Space(0)
        Dim strTest As String
        Dim strMiles As String = Space(0)
        Dim sngMiles As Single = 0
        Dim strQty As String = Space(0)
        Dim strCost As String = Space(0)
        Dim strVendor As String = Space(0)


        Try
            'Create work schema
            srSchema = New StreamWriter(Me.FilePath & "schema.ini")
            srSchema.WriteLine("[aacfuelint.txt]")
            srSchema.WriteLine("ColNameHeader = False")
            ' FixedLength makes each Width a character count, so fields are cut by position.
            ' VehicleCardNumber is characters 1 to 5, TranDate is 6 to 11, TranTime is 12 to 15,
            ' and so on.
            srSchema.WriteLine("Format= FixedLength")
            srSchema.WriteLine("MaxScanRows = 0")
            srSchema.WriteLine("Col1 = VehicleCardNumber Text Width 5")
            srSchema.WriteLine("Col2 = TranDate Text Width 6")
            srSchema.WriteLine("Col3 = TranTime Text Width 4")
            srSchema.WriteLine("Col4 = Location Text Width 10")
            srSchema.WriteLine("Col5 = DriverName Text Width 10")
            srSchema.WriteLine("Col6 = EmployeeCardNumber Text Width 5")
            srSchema.WriteLine("Col7 = Odometer Text Width 6")
            srSchema.WriteLine("Col8 = Miles Text Width 4")
            srSchema.WriteLine("Col9 = FuelType Text Width 1")
            srSchema.WriteLine("Col10 = ProductCode Text Width 3")
            srSchema.WriteLine("Col11 = Quantity Text Width 5")
            srSchema.WriteLine("Col12 = ExtAmt Text Width 7")
            srSchema.WriteLine("Col13 = ProductDescription Text Width 9")
            srSchema.WriteLine("Col14 = VehicleDescription Text Width 15")
            srSchema.WriteLine("Col15 = CustomerVehicleNO Text Width 10")
            srSchema.WriteLine("Col16 = VehicleDepartment Text Width 5")
            srSchema.WriteLine("Col17 = SubDepartment Text Width 5")
            srSchema.WriteLine("Col18 = TaxAmt Text Width 6")
            srSchema.WriteLine("Col19 = CustomerEmpNo Text Width 10")


            srSchema.Close()


            'Copy fuel file
            CreateFuelFile()

            clsWorkConnection.ConnectionString = "DefaultDir=" & Me.FilePath & ";DBQ=" & Me.FilePath & _
             ";FIL=text;PageTimeout=5;Driver={Microsoft Text Driver (*.txt; *.csv)};UID=admin;"
            clsWorkConnection.Open()

            clsWorkCommand.Connection = clsWorkConnection
            ' Sorting by card, date, time and odometer groups each vehicle's transactions in time
            ' order before saving.
            clsWorkCommand.CommandText = "Select * From aacfuelint.txt " & _
             "Order By VehicleCardNumber, TranDate, TranTime, Odometer;"

            clsWorkDataAdapter.SelectCommand = clsWorkCommand
            clsWorkDataAdapter.Fill(dtWorkingTable)

            RaiseEvent RecordCount(dtWorkingTable.Rows.Count)

            ' The tank lookup runs once with UNKNOWN before the loop and is not repeated per row,
            ' so every ticket copies the same fldIntTankID unless a later lookup changes it.
            clsMeter.GetTankCode("UNKNOWN")

            'Get contract id
            clsMeter.GetContractID("UNKNOWN")

            For Each drTicket In dtWorkingTable.Rows

                ' Null fields become empty strings so that the completeness check below can skip
                ' the row instead of throwing.
                If Not IsDBNull(drTicket("VehicleCardNumber")) Then
                    strUnitCode = drTicket("VehicleCardNumber")
                Else
                    strUnitCode = Space(0)

                End If

                If Not IsDBNull(drTicket("Location")) Then
                    strVendor = drTicket("Location")
                Else
                    strVendor = Space(0)

                End If

                If Not IsDBNull(drTicket("ProductCode")) Then
                    strTank = drTicket("ProductCode")
                Else
                    strTank = Space(0)

                End If

                ' A ticket is saved only when the card, location and product code are all
                ' non-empty. Other rows are counted by RecordCount but not saved.
                If Not strUnitCode = Space(0) And Not strVendor = Space(0) And Not strTank = Space(0) Then
                    ' The unit is found by fuel card instead of unit code, and its id, department
                    ' and employee are read from clsMeter after this call.
                    clsMeter.GetFuelCard(strUnitCode)

                    ' The location text selects the vendor id, so in this format tickets get a
                    ' looked-up vendor instead of the fixed 1.
                    clsMeter.GetVendorID(strVendor)

                    clsMeter.GetTypeFluidCode(strTank)

                    clsTicket.NewRecord()
                    clsTicket.SystemID = Me.SystemID
                    clsTicket.fldIntUnitID = clsMeter.intUnitID
                    ' The transaction number joins the card and the raw TranDate, for example
                    ' 12345-061523.
                    clsTicket.fldStrPumpTransactionNo = strUnitCode & "-" & drTicket("TranDate")

                    ' TranDate is MMddyy. For example, 061523 becomes 06/15/23, and unparseable
                    ' dates fall back to today.
                    strDate = Microsoft.VisualBasic.Left(drTicket("TranDate").ToString, 2) & "/" & _
                     Mid(drTicket("TranDate").ToString, 3, 2) & "/" & _
                     Right(drTicket("TranDate").ToString, 2)

                    If IsDate(strDate) Then
                        clsTicket.fldDReadingDate = strDate
                    Else
                        clsTicket.fldDReadingDate = Now.ToShortDateString
                    End If


                    clsTicket.fldDTicketDate = Today
                    clsTicket.fldStrOnOffRoadUse = clsMeter.strOnOffRoadUse
                    clsTicket.fldIntTankID = clsMeter.fldIntTankID
                    clsTicket.fldIntContractID = clsMeter.intContractID
                    clsTicket.fldIntVendorID = clsMeter.intVendorID
                    If clsMeter.fldStrTypeFluidCode <> "UNKNOWN" Then
                        clsTicket.fldIntTypeFluidID = clsMeter.fldIntTypeFluidID
                    Else
                        clsTicket.fldIntTypeFluidID = clsMeter.fldIntUnitFluidID
                    End If
                    clsTicket.fldStrFluidCategory = "FUEL"
                    clsTicket.fldStrFluidUnitOfMeasure = "GALLONS"
                    clsTicket.fldIntTaxID = 1
                    clsTicket.fldIntDepartmentID = clsMeter.intDepartmentID
                    clsTicket.fldIntEmployeeID = clsMeter.intEmployeeID
                    clsTicket.fldBFuelTaxReport = clsMeter.bFuelTaxReport
                    clsTicket.fldBOutSidePurchase = True

                    ' Quantity has one implied decimal place: the first four characters and the
                    ' last one are joined with a dot. For example, 01234 gives 0123.4, which is
                    ' 123.4 gallons. A non-numeric result becomes 0.
                    strTemp = Microsoft.VisualBasic.Left(drTicket("Quantity"), 4) & "." & _
                     Right(drTicket("Quantity"), 1)
                    If IsNumeric(strTemp) Then
                        sngQuantity = CSng(strTemp)
                    Else
                        sngQuantity = 0
                    End If
                    ' ExtAmt has two implied decimal places: 0012345 gives 00123.45, which is
                    ' 123.45. A non-numeric result becomes 0.
                    strTemp = Microsoft.VisualBasic.Left(drTicket("ExtAmt"), 5) & "." & _
                     Right(drTicket("ExtAmt"), 2)
                    If IsNumeric(strTemp) Then
                        sngTotalCost = CSng(strTemp)
                    Else
                        sngTotalCost = 0
                    End If

                    clsTicket.fldSngQuantity = sngQuantity
                    clsTicket.fldSngTotalCost = sngTotalCost
                    ' Unit cost is total divided by quantity, for example 123.45 / 123.4 is about
                    ' 1.0004. A zero quantity gives a unit cost of 0 instead of a division by
                    ' zero.
                    If sngQuantity <> 0 Then
                        clsTicket.fldSngCostPerUnit = sngTotalCost / sngQuantity
                    Else
                        clsTicket.fldSngCostPerUnit = 0
                    End If

                    ' Marked False because this format derives the unit cost from the total, while
                    ' the other importers set it directly.
                    clsTicket.fldBCostPerUnitEntered = False

                    clsTicket.fldBMeterReading = True

                    clsTicket.fldStrMeterType = clsMeter.strPrimaryMeter
                    Select Case clsMeter.strPrimaryMeter
                        Case "FUEL METER"
                            clsTicket.fldIntMeterNumber = clsMeter.intFuelMeterID
                        Case "HOUR METER"
                            clsTicket.fldIntMeterNumber = clsMeter.intHourMeterID
                        Case "ODOMETER"
                            clsTicket.fldIntMeterNumber = clsMeter.intOdometerID
                        Case "OTHER METER"
                            clsTicket.fldIntMeterNumber = clsMeter.intOtherMeterID
                    End Select

                    ' The odometer is trimmed first because fixed-length fields keep their
                    ' padding. A non-numeric value becomes a new reading of 0.
                    strMiles = Trim(drTicket("Odometer"))
                    If IsNumeric(strMiles) Then
                        fltMiles = CSng(strMiles)
                    Else
                        fltMiles = 0
                    End If

                    clsTicket.fldSngNewReading = fltMiles
                    clsTicket.fldSngLastReading = clsMeter.GetMeterReading(999999999, clsTicket.fldIntUnitID, _
                     clsTicket.fldDReadingDate, clsTicket.fldStrMeterType, clsTicket.fldIntMeterNumber, _
                     clsTicket.fldSngNewReading)
                    ' The change is the new reading minus the last reading that GetMeterReading
                    ' returns.
                    clsTicket.fldSngReadingChange = clsTicket.fldSngNewReading - clsTicket.fldSngLastReading

                    clsTicket.SaveRecord()

                    intRecordsRead += 1

                    RaiseEvent CurrentRecord(intRecordsRead)
                End If


            Next drTicket

            'Clean up
            DeleteFuelFile()
            RaiseEvent ImportComplete(True)

        Catch oExc As SqlException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SQLError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As OdbcException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.ErrorText = oExc.ToString
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As Exception
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SystemError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the SystemCode of the current SystemID to choose site 0001 for VISTA and 0002
    ''' otherwise. It then imports only that site's rows from a fixed-length file of 20 columns,
    ''' skipping rows with a null or non-positive quantity.
    ''' </summary>
    Private Sub CityVista()

        Dim clsWorkCommand As New OdbcCommand
        Dim clsWorkConnection As New OdbcConnection
        Dim clsWorkDataAdapter As New OdbcDataAdapter
        Dim dtWorkingTable As New DataTable
        Dim drTicket As DataRow
        Dim clsSystemCodeCommand As New SqlCommand


        Dim intRecordsRead As Integer = 0

        Dim srSchema As StreamWriter
        Dim strUnitCode As String = Space(0)
        Dim strDate As String = Space(0)
        Dim strTemp As String
        Dim strSystemCode As String
        Dim strSite As String
        Dim strOdometer As String
        Dim fltOdometer As Single
        Dim strMiles As String
        Dim sngMiles As Single
        Dim strFuel As String
        Dim sngFuel As Single
        Dim strTime As String
        Dim datTransactionDate As Date

        strUnitCode = Space(0)
        strDate = Space(0)
        strSystemCode = Space(0)
        strSite = Space(0)
        strOdometer = Space(0)
        strTime = Space(0)
        strMiles = Space(0)

        'Determine site
        clsSystemCodeCommand.Connection = cnLocal
        clsSystemCodeCommand.CommandText = "Select SystemCode From SystemControlTable Where SystemID = " & SystemID.ToString & ";"

        ' ExecuteScalar returns DBNull for a null SystemCode and Nothing when no row matches.
        ' IsDBNull(Nothing) is False and CStr(Nothing) is an empty string, so a missing row
        ' selects site 0002.
        Dim scResult As Object = clsSystemCodeCommand.ExecuteScalar()

        If Not IsDBNull(scResult) Then
            strSystemCode = CStr(scResult)

            If strSystemCode = "VISTA" Then
                strSite = "0001"
            Else
                strSite = "0002"
            End If


        Else
            ' This check runs before the Try. On a null SystemCode the method shows the message
            ' and returns without writing the schema or raising ImportComplete.
            MessageBox.Show("Invalid System Code", "DrabeDexVB.Net", MessageBoxButtons.OK, _
             MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, _
             System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
            Exit Sub
        End If

        Try
            'Create work schema
            srSchema = New StreamWriter(Me.FilePath & "schema.ini")


            srSchema.WriteLine("[aacfuelint.txt]")
            srSchema.WriteLine("ColNameHeader = False")
            srSchema.WriteLine("Format = Fixedlength")
            srSchema.WriteLine("MaxScanRows = 0")

            ' The first four characters are skipped as Blank, so Site is characters 5 to 8 and is
            ' compared against strSite as text.
            srSchema.WriteLine("Col1 = Blank Text Width 4")
            srSchema.WriteLine("Col2 = Site Text Width 4")
            srSchema.WriteLine("Col3 = TranNumb Text Width 4")
            srSchema.WriteLine("Col4 = Key1 Text Width 5")
            srSchema.WriteLine("Col5 = Key2 Text Width 5")
            srSchema.WriteLine("Col6 = EmpNo Text Width 4")
            srSchema.WriteLine("Col7 = UnitID Text Width 4")
            srSchema.WriteLine("Col8 = Depart Text Width 3")
            srSchema.WriteLine("Col9 = Entity Text Width 1")
            srSchema.WriteLine("Col10 = Misc Text Width 4")
            srSchema.WriteLine("Col11 = TranDate Text Width 6")
            srSchema.WriteLine("Col12 = TranTime Text Width 4")
            srSchema.WriteLine("Col13 = Pump Text Width 2")
            srSchema.WriteLine("Col14 = Product Text Width 2")
            srSchema.WriteLine("Col15 = Quantity Text Width 8")
            srSchema.WriteLine("Col16 = Price Text Width 4")
            srSchema.WriteLine("Col17 = TotalCost Text Width 8")
            srSchema.WriteLine("Col18 = Odometer Text Width 7")
            srSchema.WriteLine("Col19 = Miles Text Width 4")
            srSchema.WriteLine("Col20 = Unknown2 Text Width 10")


            srSchema.Close()


            'Copy fuel file
            CreateFuelFile()

            clsWorkConnection.ConnectionString = "DefaultDir=" & Me.FilePath & ";DBQ=" & Me.FilePath & _
             ";FIL=text;PageTimeout=5;Driver={Microsoft Text Driver (*.txt; *.csv)};UID=admin;"
            clsWorkConnection.Open()

            clsWorkCommand.Connection = clsWorkConnection

            ' strSite is only ever 0001 or 0002 here. Rows from the other site are excluded before
            ' RecordCount, so they are not counted.
            clsWorkCommand.CommandText = "Select * From aacfuelint.txt Where Site = '" & strSite & "' Order By UnitID, TranDate, TranTime, Odometer;"

            clsWorkDataAdapter.SelectCommand = clsWorkCommand
            clsWorkDataAdapter.Fill(dtWorkingTable)

            RaiseEvent RecordCount(dtWorkingTable.Rows.Count)

            'Get contract id
            clsMeter.GetContractID("UNKNOWN")

            For Each drTicket In dtWorkingTable.Rows

                ' Null quantities are skipped, and so are zero or negative ones after CDbl. A
                ' non-numeric quantity makes CDbl throw and ends the import.
                If Not IsDBNull(drTicket("Quantity")) Then
                    If CDbl(drTicket("Quantity")) > 0 Then

                        ' The unit code is trimmed and upper-cased before the lookup, so padded or
                        ' lower-case ids still match.
                        strUnitCode = Trim(UCase(CStr(drTicket("UnitID"))))
                        clsMeter.GetUnitCode(strUnitCode)

                        clsMeter.GetTankCode(CStr(drTicket("Product")))

                        clsTicket.NewRecord()
                        clsTicket.SystemID = Me.SystemID
                        clsTicket.fldIntUnitID = clsMeter.intUnitID
                        ' The transaction number is TranNumb, then a spaced dash, then the cleaned
                        ' unit id, for example 0045 - A12.
                        clsTicket.fldStrPumpTransactionNo = drTicket("TranNumb") & " - " & Trim(UCase(CStr(drTicket("UnitID"))))
                        ' TranDate is MMddyy. For example, 061523 becomes 06/15/23, and
                        ' unparseable dates fall back to today.
                        strDate = Microsoft.VisualBasic.Left(drTicket("TranDate").ToString, 2) & "/" & _
                         Mid(drTicket("TranDate").ToString, 3, 2) & "/" & _
                         Right(drTicket("TranDate").ToString, 2)

                        If IsDate(strDate) Then
                            clsTicket.fldDReadingDate = strDate
                        Else
                            clsTicket.fldDReadingDate = Now.ToShortDateString
                        End If

                        clsTicket.fldDTicketDate = Today
                        clsTicket.fldStrOnOffRoadUse = clsMeter.strOnOffRoadUse
                        clsTicket.fldIntTankID = clsMeter.fldIntTankID
                        clsTicket.fldIntVendorID = 1
                        clsTicket.fldIntContractID = clsMeter.intContractID
                        If clsMeter.fldStrTypeFluidCode <> "UNKNOWN" Then
                            clsTicket.fldIntTypeFluidID = clsMeter.fldIntTypeFluidID
                        Else
                            clsTicket.fldIntTypeFluidID = clsMeter.fldIntUnitFluidID
                        End If
                        clsTicket.fldStrFluidCategory = "FUEL"
                        clsTicket.fldStrFluidUnitOfMeasure = "GALLONS"
                        clsTicket.fldIntTaxID = 1
                        clsTicket.fldIntDepartmentID = clsMeter.intDepartmentID
                        clsTicket.fldIntEmployeeID = clsMeter.intEmployeeID
                        clsTicket.fldBFuelTaxReport = clsMeter.bFuelTaxReport


                        clsTicket.fldBOutSidePurchase = False

                        ' Unit cost comes from clsMeter's part cost after the tank lookup on
                        ' Product, and the total is quantity times that cost.
                        clsTicket.fldSngCostPerUnit = clsMeter.fldSngPartCost
                        ' Quantity is in thousandths, so 00012500 gives 12.5 gallons.
                        clsTicket.fldSngQuantity = CSng(drTicket("Quantity")) / 1000
                        clsTicket.fldSngTotalCost = clsTicket.fldSngQuantity * clsTicket.fldSngCostPerUnit

                        clsTicket.fldBCostPerUnitEntered = True

                        clsTicket.fldBMeterReading = True
                        clsTicket.fldStrMeterType = clsMeter.strPrimaryMeter
                        Select Case clsMeter.strPrimaryMeter
                            Case "FUEL METER"
                                clsTicket.fldIntMeterNumber = clsMeter.intFuelMeterID
                            Case "HOUR METER"
                                clsTicket.fldIntMeterNumber = clsMeter.intHourMeterID
                            Case "ODOMETER"
                                clsTicket.fldIntMeterNumber = clsMeter.intOdometerID
                            Case "OTHER METER"
                                clsTicket.fldIntMeterNumber = clsMeter.intOtherMeterID
                        End Select
                        ' The odometer is used without scaling, and the change is the new reading
                        ' minus the last.
                        clsTicket.fldSngNewReading = drTicket("Odometer")
                        clsTicket.fldSngLastReading = clsMeter.GetMeterReading(999999999, clsTicket.fldIntUnitID, _
                         clsTicket.fldDReadingDate, clsTicket.fldStrMeterType, clsTicket.fldIntMeterNumber, _
                         clsTicket.fldSngNewReading)
                        clsTicket.fldSngReadingChange = clsTicket.fldSngNewReading - clsTicket.fldSngLastReading

                        clsTicket.SaveRecord()

                        intRecordsRead += 1

                        RaiseEvent CurrentRecord(intRecordsRead)
                    End If
                End If
            Next drTicket

            'Clean up
            DeleteFuelFile()
            RaiseEvent ImportComplete(True)

        Catch oExc As SqlException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SQLError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As OdbcException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.ErrorText = oExc.ToString
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As Exception
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SystemError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        End Try

    End Sub
    ''' <summary>
    ''' Imports a comma-delimited file with a header line through the ODBC text driver, skipping
    ''' rows with a null or non-positive quantity. For each row it finds the tank through
    ''' HoseCodeTable by hose number and resolves the contract from the row's IDNumber instead of
    ''' using UNKNOWN once.
    ''' </summary>
    Private Sub RalmeLor()

        Dim clsWorkCommand As New OdbcCommand
        Dim clsWorkConnection As New OdbcConnection
        Dim clsWorkDataAdapter As New OdbcDataAdapter
        Dim dtWorkingTable As New DataTable
        Dim drTicket As DataRow
        Dim clsStoredProcCommand As New SqlCommand

        Dim intRecordsRead As Integer = 0

        Dim srSchema As StreamWriter
        Dim strUnitCode As String = Space(0)
        Dim strDate As String = Space(0)
        Dim strTemp As String
        Dim intTankNumber As Integer
        Dim objTankResult As Object

        intTankNumber = 0

        strUnitCode = Space(0)
        strDate = Space(0)

        ' Reading SQLConnection here opens the shared connection if it is closed. The same command
        ' is reused for every hose lookup.
        clsStoredProcCommand.Connection = SQLConnection

        Try
            'Create work schema
            srSchema = New StreamWriter(Me.FilePath & "schema.ini")

            srSchema.WriteLine("[aacfuelint.txt]")
            ' ColNameHeader = True makes the driver skip the file's first line as a header. Column
            ' names still come from the Col entries below.
            srSchema.WriteLine("ColNameHeader = True")
            srSchema.WriteLine("Format=Delimited(,)")
            srSchema.WriteLine("Delimiter =  ,")
            srSchema.WriteLine("MaxScanRows = 0")
            srSchema.WriteLine("Col1 = Type Text Width 1")
            srSchema.WriteLine("Col2 = Occurred Text Width 10")
            srSchema.WriteLine("Col3 = Sequence Text Width 10")
            srSchema.WriteLine("Col4 = Quantity Text Width 10")
            srSchema.WriteLine("Col5 = Hose Text Width 2")
            srSchema.WriteLine("Col6 = Total Text Width 10")
            srSchema.WriteLine("Col7 = Vehicle Text Width 12")
            srSchema.WriteLine("Col8 = Odometer Text Width 10")
            srSchema.WriteLine("Col9 = Blank Text Width 20")
            srSchema.WriteLine("Col10 = IDNumber Text Width 20")
            srSchema.WriteLine("Col11 = Card Text Width 10")

            srSchema.Close()


            'Copy fuel file
            CreateFuelFile()

            clsWorkConnection.ConnectionString = "DefaultDir=" & Me.FilePath & ";DBQ=" & Me.FilePath & _
             ";FIL=text;PageTimeout=5;Driver={Microsoft Text Driver (*.txt; *.csv)};UID=admin;"
            clsWorkConnection.Open()

            clsWorkCommand.Connection = clsWorkConnection

            clsWorkCommand.CommandText = "Select * From aacfuelint.txt"

            clsWorkDataAdapter.SelectCommand = clsWorkCommand
            clsWorkDataAdapter.Fill(dtWorkingTable)

            RaiseEvent RecordCount(dtWorkingTable.Rows.Count)

            ' Rows are processed in file order, because this query has no Order By.
            For Each drTicket In dtWorkingTable.Rows

                If Not IsDBNull(drTicket("Quantity")) Then
                    If CDbl(drTicket("Quantity")) > 0 Then

                        strUnitCode = Trim(UCase(CStr(drTicket("Vehicle"))))
                        clsMeter.GetUnitCode(strUnitCode)

                        'get tankID
                        clsStoredProcCommand.CommandText = "Select TankId From HoseCodeTable Where HoseNo = @HoseNo"
                        ' Parameters are cleared on every row because the same command is reused,
                        ' and adding @HoseNo a second time would otherwise fail.
                        clsStoredProcCommand.Parameters.Clear()
                        clsStoredProcCommand.Parameters.AddWithValue("@HoseNo", CStr(drTicket("Hose")))

                        ' ExecuteScalar returns the first column of the first matching row, or
                        ' Nothing when no hose matches, which falls back to the UNKNOWN tank. A
                        ' null TankId arrives as DBNull and makes CInt throw.
                        objTankResult = clsStoredProcCommand.ExecuteScalar()

                        If Not IsNothing(objTankResult) Then
                            clsMeter.GetTank(CInt(objTankResult))
                        Else
                            clsMeter.GetTankCode("UNKNOWN")
                        End If


                        clsTicket.NewRecord()
                        clsTicket.SystemID = Me.SystemID
                        clsTicket.fldIntUnitID = clsMeter.intUnitID
                        ' The transaction number is Sequence, then a spaced dash, then the
                        ' trimmed, upper-cased vehicle.
                        clsTicket.fldStrPumpTransactionNo = drTicket("Sequence") & " - " & Trim(UCase(CStr(drTicket("Vehicle"))))
                        ' Occurred is used whole as the date text. If IsDate rejects it under the
                        ' current culture, today's short date is stored.
                        strDate = drTicket("Occurred")
                        If IsDate(strDate) Then
                            clsTicket.fldDReadingDate = strDate
                        Else
                            clsTicket.fldDReadingDate = Now.ToShortDateString
                        End If

                        clsTicket.fldDTicketDate = Today
                        clsTicket.fldStrOnOffRoadUse = clsMeter.strOnOffRoadUse
                        clsTicket.fldIntTankID = clsMeter.fldIntTankID
                        clsTicket.fldIntVendorID = 1
                        If clsMeter.fldStrTypeFluidCode <> "UNKNOWN" Then
                            clsTicket.fldIntTypeFluidID = clsMeter.fldIntTypeFluidID
                        Else
                            clsTicket.fldIntTypeFluidID = clsMeter.fldIntUnitFluidID
                        End If
                        clsTicket.fldStrFluidCategory = "FUEL"
                        clsTicket.fldStrFluidUnitOfMeasure = "GALLONS"
                        clsTicket.fldIntTaxID = 1
                        clsTicket.fldIntDepartmentID = clsMeter.intDepartmentID
                        clsTicket.fldIntEmployeeID = clsMeter.intEmployeeID
                        clsTicket.fldBFuelTaxReport = clsMeter.bFuelTaxReport


                        clsTicket.fldBOutSidePurchase = False

                        clsTicket.fldSngCostPerUnit = clsMeter.fldSngPartCost
                        ' Quantity is taken without scaling.
                        clsTicket.fldSngQuantity = drTicket("Quantity")
                        clsTicket.fldSngTotalCost = clsTicket.fldSngQuantity * clsTicket.fldSngCostPerUnit

                        clsTicket.fldBCostPerUnitEntered = True

                        clsTicket.fldBMeterReading = True

                        ' The contract is looked up per row from IDNumber and must run before
                        ' intContractID is copied.
                        clsMeter.GetContractID(drTicket("IDNumber"))
                        clsTicket.fldIntContractID = clsMeter.intContractID

                        clsTicket.fldStrMeterType = clsMeter.strPrimaryMeter
                        Select Case clsMeter.strPrimaryMeter
                            Case "FUEL METER"
                                clsTicket.fldIntMeterNumber = clsMeter.intFuelMeterID
                            Case "HOUR METER"
                                clsTicket.fldIntMeterNumber = clsMeter.intHourMeterID
                            Case "ODOMETER"
                                clsTicket.fldIntMeterNumber = clsMeter.intOdometerID
                            Case "OTHER METER"
                                clsTicket.fldIntMeterNumber = clsMeter.intOtherMeterID
                        End Select


                        ' The odometer is taken without scaling, and the change is the new reading
                        ' minus the last.
                        clsTicket.fldSngNewReading = drTicket("Odometer")
                        clsTicket.fldSngLastReading = clsMeter.GetMeterReading(999999999, clsTicket.fldIntUnitID, _
                         clsTicket.fldDReadingDate, clsTicket.fldStrMeterType, clsTicket.fldIntMeterNumber, _
                         clsTicket.fldSngNewReading)
                        clsTicket.fldSngReadingChange = clsTicket.fldSngNewReading - clsTicket.fldSngLastReading

                        clsTicket.SaveRecord()

                        intRecordsRead += 1

                        RaiseEvent CurrentRecord(intRecordsRead)
                    End If
                End If
            Next drTicket

            'Clean up
            DeleteFuelFile()
            RaiseEvent ImportComplete(True)

        Catch oExc As SqlException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SQLError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As OdbcException
            Dim frmDisplay As New frmDisplayError

            frmDisplay.ErrorText = oExc.ToString
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        Catch oExc As Exception
            Dim frmDisplay As New frmDisplayError

            frmDisplay.SystemError = oExc
            frmDisplay.ShowDialog()

            RaiseEvent ImportComplete(False)
        End Try

    End Sub


    ''' <summary>
    ''' Read by InitializeClass to set both helpers, and assigned to every ticket. Changing it after
    ''' InitializeClass affects the tickets but not the values already given to the helpers.
    ''' </summary>
    Public Property SystemID() As Integer


        Get

            Return intSystemID

        End Get
        Set(ByVal Value As Integer)


            intSystemID = Value

        End Set

    End Property
    Public Property TypeFile() As Integer
        Get
            Return intTypeFile
        End Get
        Set(ByVal Value As Integer)
            intTypeFile = Value
        End Set
    End Property
    Public Property FuelPumpKey() As String
        Get

            Return strFuelPumpKey

        End Get
        Set(ByVal Value As String)

            strFuelPumpKey = Value

        End Set

    End Property
    ''' <summary>
    ''' Returns the shared connection. When a connection string is set and the connection is Closed
    ''' or Broken, the getter opens it first, so each read can open the connection.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            If cnLocal.ConnectionString <> Space(0) Then
                Select Case cnLocal.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        cnLocal.Open()
                End Select
            End If

            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)

            ' Replacing the connection after InitializeClass does not change the connection
            ' already handed to clsTicket and clsMeter.
            cnLocal = Value

        End Set

    End Property
    ''' <summary>
    ''' Assigning the path also sets FilePath and FileName, which the importers use to place
    ''' schema.ini and the working copy.
    ''' </summary>
    Public Property FullPath() As String
        Get

            Return strFullPath

        End Get
        Set(ByVal Value As String)
            Dim strTemp As String
            Dim intPosition As Integer

            strTemp = Value
            intPosition = 0
            ' Cuts everything up to and including each backslash until none remain. For example,
            ' C:\Fuel\pump.txt becomes pump.txt, and FilePath is then C:\Fuel\. A value with no
            ' backslash gives an empty FilePath.
            Do While InStr(strTemp, "\") > 0
                intPosition = InStr(strTemp, "\")
                strTemp = strTemp.Remove(0, intPosition)
            Loop

            ' The folder is found by removing the file name from the full value, so it keeps its
            ' trailing backslash, and schema.ini can be appended directly.
            Me.strFilePath = Value.Replace(strTemp, "")

            Me.strFileName = strTemp

            strFullPath = Value

        End Set

    End Property
    Private ReadOnly Property FileName() As String
        Get

            Return strFileName

        End Get

    End Property
    Private ReadOnly Property FilePath() As String
        Get

            Return strFilePath

        End Get

    End Property

    ''' <summary>
    ''' Must run after SQLConnection and SystemID are set and before ImportTickets. Reading
    ''' SQLConnection here opens the connection if needed, and both helpers then share that
    ''' connection and system id.
    ''' </summary>
    Public Sub InitializeClass()

        clsTicket.SQLConnection = Me.SQLConnection
        clsTicket.SystemID = Me.SystemID
        clsTicket.InitializeClass()

        clsMeter.SQLConnection = Me.SQLConnection
        clsMeter.SystemID = Me.SystemID
        clsMeter.InitializeClass()

    End Sub
    ''' <summary>
    ''' Runs the one importer that matches FuelPumpKey. Keys marked as having no interface, and any
    ''' key not listed, do nothing and raise no events, so a caller waiting for ImportComplete gets
    ''' nothing.
    ''' </summary>
    Public Sub ImportTickets()

        Select Case FuelPumpKey
            Case "F88C6", "3C0A0", "EE84C", "7C09C", "1C0EC", "FCF90", "4FEAB", "6C4B5", "7B43C"
                'no interface programmed
            Case "FE8DD"
                Tornedor()
            Case "4582E", "5B4E5", "D0358", "C9AA7", "ED7B9", "C4162"
                'no interface programmed
            Case "431C8"
                CityVista()
            Case "5967E"
                'no interface programmed
            Case "F74D1"
                CityRalviniaSprings()
            Case "775AA", "D2E69", "E7FD3", "E6766", "CCE94", "BB342", "1F87C", "9C3E3", _
             "9F6E7", "735D7"
                'no interface programmed
            Case "F2C12"
                CityVelnelio()
            Case "7AA10"
                Flint()
            Case "098A2"
                'no interface programmed
            Case "1E1B0"
                ' The 1E1B0 key has two file layouts, and TypeFile selects between them.
                If TypeFile = 0 Then
                    Zennono_CFN()
                Else
                    Zennono_Gasboy()
                End If
            Case "80A8C"
                RalmeLor()

        End Select
    End Sub
    ''' <summary>
    ''' Copies the caller's file to the fixed name in the same folder, where the text driver and the
    ''' schema.ini section expect it. Any earlier copy is deleted first, because File.Copy without
    ''' overwrite throws when the target exists.
    ''' </summary>
    Private Sub CreateFuelFile()
        If File.Exists(FilePath & strImportFileName) Then
            DeleteFuelFile()
        End If

        File.Copy(strFullPath, FilePath & strImportFileName)
    End Sub
    ''' <summary>
    ''' Deletes the working copy. File.Delete does nothing when the file is missing, so calling this
    ''' without an earlier copy does not fail.
    ''' </summary>
    Private Sub DeleteFuelFile()
        File.Delete(FilePath & strImportFileName)
    End Sub


End Class
