' Shifts stored dates forward across the repair-order, unit, inventory, fluid, tracker and
' inspection tables by one day offset, then rewrites the system control dates and picture path.
' UpdateDemo calls GetAdjustment first, which binds the shared command to the connection and
' computes the offset. Each later step reuses that same command and offset in a fixed order. The
' connection passed through SQLConnection must already be open, since nothing here opens it.
' Statements run without a transaction, so a failure part way leaves the earlier updates in place.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class clsUpdateDemo
    ''' <summary>
    ''' Number of days every shifted date moves; set only by GetAdjustment and pasted into each
    ''' UPDATE text as a literal.
    ''' </summary>
    Private lngAdjustment As Long = 0
    ''' <summary>
    ''' One command shared by all steps; its Connection is assigned only in GetAdjustment, so the
    ''' other steps depend on that call running first.
    ''' </summary>
    Private cmdSQL As New SqlCommand
    Private cnLocal As New SqlConnection

    ''' <summary>
    ''' The first exception stops the remaining steps and is shown in a message box instead of being
    ''' rethrown.
    ''' </summary>
    Public Function UpdateDemo() As Boolean
        Try

            GetAdjustment()

            RepairOrders()
            SystemControl()
            EmployeeLicenseTable()
            InventoryMasterTable()
            UnitRecurringChargeTable()
            UnitLicenseTable()
            UnitMasterTable()
            UnitPMScheduleTable()
            InventoryTransactionTable()
            FluidTicketTables()
            TimeTrackerTable()
            UnitTrackerTable()
            UnitStatisticsTable()
            PreTripInspectionTable()

        Catch excep As Exception
            MessageBox.Show(excep.ToString)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Repair orders with a valid completion date get all four dates shifted; the others get every
    ''' date except DateCompleted shifted, so an empty completion stays empty.
    ''' </summary>
    Private Sub RepairOrders()

        cmdSQL.CommandText = "Update ROHeaderTable Set DateScheduled = DateAdd(Day, " & lngAdjustment & " ,DateScheduled), " & _
            " DateCreated = DateAdd(Day, " & lngAdjustment & " ,DateCreated), " & _
            " EstimatedCompletion = DateAdd(Day, " & lngAdjustment & " ,EstimatedCompletion), " & _
            " DateCompleted = DateAdd(Day, " & lngAdjustment & " ,DateCompleted) " & _
            " Where ISDate(datecompleted) = 1"

        cmdSQL.ExecuteNonQuery()

        ' ISDate returns 0 for NULL, so open orders fall into this second statement.
        cmdSQL.CommandText = "Update ROHeaderTable Set DateScheduled = DateAdd(Day, " & lngAdjustment & " ,DateScheduled), " & _
            " DateCreated = DateAdd(Day, " & lngAdjustment & " ,DateCreated), " & _
            " EstimatedCompletion = DateAdd(Day, " & lngAdjustment & " ,EstimatedCompletion) " & _
            " Where ISDate(datecompleted) = 0"

        cmdSQL.ExecuteNonQuery()

        cmdSQL.CommandText = "Update ROLaborTable Set LaborDate = DateAdd(Day, " & lngAdjustment & " , LaborDate)"

        cmdSQL.ExecuteNonQuery()

        cmdSQL.CommandText = "Update ROOutsidePartsTable Set PartDate = DateAdd(Day, " & lngAdjustment & " , PartDate)"

        cmdSQL.ExecuteNonQuery()

        cmdSQL.CommandText = "Update ROInventoryPartsTable Set PartDate = DateAdd(Day, " & lngAdjustment & " , PartDate)"

        cmdSQL.ExecuteNonQuery()

        cmdSQL.CommandText = "Update ROVendorTable Set VendorDate = DateAdd(Day, " & lngAdjustment & " , VendorDate)"

        cmdSQL.ExecuteNonQuery()


    End Sub

    ''' <summary>
    ''' Resets backup and compact dates to today and the recurring-charge date to the first of the
    ''' current month, independent of the offset.
    ''' </summary>
    Private Sub SystemControl()
        Dim dtmToday As Date = Today
        ' The month/day/year string is converted to a Date implicitly under Option Strict Off, so
        ' the result depends on that conversion reading the string in that order.
        Dim dtmMonthStart As Date = CStr(Today.Month) & "/01/" & Today.Year
        Dim intEXE As Integer
        Dim intLen As Integer
        Dim strPicturePath As String

        strPicturePath = System.Reflection.Assembly.GetExecutingAssembly().Location()

        intLen = Len(strPicturePath)
        intEXE = Len("NorbeVan.EXE")

        cmdSQL.CommandText = "Update SystemControlTable Set LastBackupDate = @LastBackupDate" & _
            ", LastCompactDate = @LastCompactDate" & _
            ", LastRecurringChargeDate = @LastRecurringChargeDate" & _
            ", PictureFilePath = @PictureFilePath"
        ' Dates are sent as short-date strings, so the server converts them back according to its
        ' own date settings.
        cmdSQL.Parameters.AddWithValue("@LastBackupDate", dtmToday.ToShortDateString)
        cmdSQL.Parameters.AddWithValue("@LastCompactDate", dtmToday.ToShortDateString)
        cmdSQL.Parameters.AddWithValue("@LastRecurringChargeDate", dtmMonthStart.ToShortDateString)
        ' Cuts off the last 17 characters of the running file's path, the length of
        ' "NorbeVan.EXE". For example, C:\App\NorbeVan.exe becomes C:\App\FWPictures.
        ' The file name must have that length, and a path shorter than 17 characters makes
        ' Substring throw.
        cmdSQL.Parameters.AddWithValue("@PictureFilePath", strPicturePath.Substring(0, intLen - intEXE) & "FWPictures")

        cmdSQL.ExecuteNonQuery()
        ' Clearing matters because the command is shared; a second UpdateDemo call would otherwise
        ' add the same parameter names again.
        cmdSQL.Parameters.Clear()

    End Sub

    ''' <summary>
    ''' In SQL, DateAdd on a NULL column yields NULL, so missing issue or expiry dates stay missing
    ''' here and in the other steps.
    ''' </summary>
    Private Sub EmployeeLicenseTable()

        cmdSQL.CommandText = "Update EmployeeLicenseTable Set Issued = DateAdd(Day, " & lngAdjustment & " , Issued), " & _
            " Expires = DateAdd(Day, " & lngAdjustment & " , Expires) "

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub InventoryMasterTable()

        cmdSQL.CommandText = "Update InventoryMasterTable Set LastUpdate = DateAdd(Day, " & lngAdjustment & " , LastUpdate)"

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub UnitRecurringChargeTable()

        cmdSQL.CommandText = "Update UnitRecurringChargeTable Set StartDate = DateAdd(Day, " & lngAdjustment & " , StartDate)," & _
            " StopDate = DateAdd(Day, " & lngAdjustment & " , StopDate)"

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub UnitLicenseTable()

        cmdSQL.CommandText = "Update UnitLicenseTable Set ExpirationDate = DateAdd(Day, " & lngAdjustment & " , ExpirationDate)"

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub UnitMasterTable()

        ' All seven unit date columns move together, which keeps the gaps between purchase,
        ' warranty and meter dates unchanged.
        cmdSQL.CommandText = "Update UnitMasterTable Set OdometerDate = DateAdd(Day, " & lngAdjustment & " , OdometerDate)," & _
            " HourMeterDate = DateAdd(Day, " & lngAdjustment & " , HourMeterDate)," & _
            " OtherMeterDate = DateAdd(Day, " & lngAdjustment & " , OtherMeterDate)," & _
            " PurchaseDate = DateAdd(Day, " & lngAdjustment & " , PurchaseDate)," & _
            " InsuranceExpiration = DateAdd(Day, " & lngAdjustment & " , InsuranceExpiration)," & _
            " WarrantyEndDate = DateAdd(Day, " & lngAdjustment & " , WarrantyEndDate)," & _
            " ExtendedWarrantyEndDate = DateAdd(Day, " & lngAdjustment & " , ExtendedWarrantyEndDate)"

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub InventoryTransactionTable()

        cmdSQL.CommandText = "Update InventoryTransactionTable Set TranDate = DateAdd(Day, " & lngAdjustment & " , TranDate)"

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub UnitPMScheduleTable()

        cmdSQL.CommandText = "Update UnitPMScheduleTable Set LastDate = DateAdd(Day, " & lngAdjustment & " , LastDate)"

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub FluidTicketTables()

        ' Unposted and posted fluid tickets are shifted by the same offset, which keeps them
        ' consistent with each other.
        cmdSQL.CommandText = "Update FluidTicketEntryTable Set TicketDate = DateAdd(Day, " & lngAdjustment & " , TicketDate)," & _
            " ReadingDate = DateAdd(Day, " & lngAdjustment & " , ReadingDate) "

        cmdSQL.ExecuteNonQuery()

        cmdSQL.CommandText = "Update PostedFluidTicketTable Set TicketDate = DateAdd(Day, " & lngAdjustment & " , TicketDate)," & _
            " ReadingDate = DateAdd(Day, " & lngAdjustment & " , ReadingDate) "

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub TimeTrackerTable()

        cmdSQL.CommandText = "Update TimeTrackerTable Set TrackDate = DateAdd(Day, " & lngAdjustment & " , TrackDate)"

        cmdSQL.ExecuteNonQuery()

    End Sub
    Private Sub UnitTrackerTable()

        ' The master table shifts only start times, while history shifts both start and stop so
        ' each recorded duration is kept.
        cmdSQL.CommandText = "Update TrackerMasterTable Set StartDateTime = DateAdd(Day, " & lngAdjustment & " , StartDateTime)"

        cmdSQL.ExecuteNonQuery()

        cmdSQL.CommandText = "Update TrackerHistoryTable Set StartDateTime = DateAdd(Day, " & lngAdjustment & " , StartDateTime)," & _
            " StopDateTime = DateAdd(Day, " & lngAdjustment & " , StopDateTime)"

        cmdSQL.ExecuteNonQuery()


    End Sub

    Private Sub UnitStatisticsTable()

        cmdSQL.CommandText = "Update UnitStatisticsTable Set StatDate = DateAdd(Day, " & lngAdjustment & ", StatDate)"

        cmdSQL.ExecuteNonQuery()

    End Sub

    Private Sub PreTripInspectionTable()

        cmdSQL.CommandText = "Update PreTripInspectionTable Set InspectionDateTime = DateAdd(Day, " & lngAdjustment & ", InspectionDateTime)"

        cmdSQL.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Computes the offset so that the first repair order's completion date lands 135 days before
    ''' today.
    ''' </summary>
    Private Sub GetAdjustment()
        Dim datLastDate As Date
        Dim objTest As Object

        ' Order By ROHeaderID picks the lowest-ID order, which is not necessarily the earliest
        ' date.
        cmdSQL.CommandText = "Select Top 1 DateCompleted From ROHeaderTable Order By ROHeaderID"
        cmdSQL.Connection = cnLocal
        objTest = cmdSQL.ExecuteScalar


        ' A NULL or non-date value, or an empty table, falls back to a date 356 days ago.
        If IsDate(objTest) Then
            datLastDate = objTest
        Else
            datLastDate = DateAdd(DateInterval.Day, -356, Today)
        End If

        ' Example: a completion date 400 days ago gives 400 - 135 = 265, moving that date to 135
        ' days ago; the fallback gives 356 - 135 = 221.
        lngAdjustment = DateDiff(DateInterval.Day, datLastDate, Today) - 135

    End Sub

    ''' <summary>
    ''' Must be set to an open connection before UpdateDemo, since GetAdjustment binds the command
    ''' to this value.
    ''' </summary>
    Public Property SQLConnection() As SqlConnection
        Get
            Return cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            cnLocal = Value
        End Set
    End Property

End Class
