' Records that a preventive-maintenance schedule was just performed for one system and schedule by
' running three prepared UPDATE statements against UnitPMScheduleTable. The caller sets
' SQLConnection (and Transaction when one is open), fills the five fldD_ values, then calls
' UpdatePMSchedule once per schedule ID. 'AT' rows are stamped and deactivated, 'EACH'/'REGULAR'
' rows are advanced by their service intervals, and 'EACH'/'FLOATING' rows are stamped with the
' supplied values. Their WHERE filters don't overlap, so each matching row is changed by at most
' one of the three statements.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Public Class clsUpdatePMSchedule
    ''' <summary>
    ''' Floating-schedule update; writes the caller's last values verbatim.
    ''' </summary>
    Private cmdStandardPM As New SqlCommand
    Private cmdRegularPM As New SqlCommand
    ''' <summary>
    ''' One-off 'AT' schedule update that also switches the row to INACTIVE.
    ''' </summary>
    Private cmdAtPM As New SqlCommand
    Private cnLocal As SqlConnection
    Private sqlTran As SqlTransaction

    ''' <summary>
    ''' A Date assigned Nothing holds Date.MinValue, so leaving this unset makes UpdatePMSchedule
    ''' store today's date instead.
    ''' </summary>
    Public fldD_LastDate As Date = Nothing
    ''' <summary>
    ''' These counters are written as given, so an unset one stores 0 in matching AT and floating
    ''' rows.
    ''' </summary>
    Public fldD_LastMiles As Integer = 0
    Public fldD_LastHours As Integer = 0
    Public fldD_LastOther As Integer = 0
    Public fldD_LastGallons As Integer = 0


    Private intSystemID As Integer = 0
    'Specifies ID of current system
    Public Property SystemID() As Integer
        Get
            SystemID = intSystemID
        End Get
        Set(ByVal Value As Integer)
            intSystemID = Value
        End Set
    End Property

    Public Property Transaction() As SqlTransaction
        Get
            Transaction = sqlTran
        End Get
        Set(ByVal Value As SqlTransaction)
            ' All three commands share this transaction; SqlCommand refuses to execute on a
            ' connection with a pending local transaction unless its Transaction is set, so it
            ' must be assigned before UpdatePMSchedule in that case.
            sqlTran = Value
            cmdAtPM.Transaction = Value
            cmdRegularPM.Transaction = Value
            cmdStandardPM.Transaction = Value
        End Set
    End Property

    Public Property SQLConnection() As SqlConnection
        Get
            SQLConnection = cnLocal
        End Get
        Set(ByVal Value As SqlConnection)
            ' ExecuteNonQuery does not open a connection, so this one must already be open when
            ' UpdatePMSchedule runs.
            cnLocal = Value
            cmdAtPM.Connection = Value
            cmdAtPM.CommandTimeout = constIntTimeOut
            cmdRegularPM.Connection = Value
            cmdRegularPM.CommandTimeout = constIntTimeOut
            cmdStandardPM.Connection = Value
            cmdStandardPM.CommandTimeout = constIntTimeOut
        End Set
    End Property

    ''' <summary>
    ''' Builds parameters once, from New only; calling it again would add duplicate parameter names
    ''' and make the Item lookups ambiguous.
    ''' </summary>
    Private Sub CreateUpdatePMScheduleCommand()
        With cmdStandardPM.Parameters
            .Add(New SqlParameter("@LastMiles", SqlDbType.Int, 4, "LastMiles"))
            .Add(New SqlParameter("@LastHours", SqlDbType.Int, 4, "LastHours"))
            .Add(New SqlParameter("@LastDate", SqlDbType.DateTime, 8, "LastDate"))
            .Add(New SqlParameter("@LastGallons", SqlDbType.Int, 4, "LastGallons"))
            .Add(New SqlParameter("@LastOther", SqlDbType.Int, 4, "LastOther"))
            .Add(New SqlParameter("@ScheduleID", SqlDbType.Int, 4, "ScheduleID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
        End With

        'Update table
        cmdStandardPM.CommandText = "UPDATE UnitPMScheduleTable " & _
            "SET LastMiles = @LastMiles, " & _
            "LastHours = @LastHours, " & _
            "LastDate = @LastDate, LastGallons = @LastGallons, " & _
            "LastOther = @LastOther " & _
            "WHERE (SystemID = @SystemID) AND (ScheduleID = @ScheduleID)" & _
            " AND Frequency = 'EACH' AND TypeSchedule = 'FLOATING';"

        With cmdRegularPM.Parameters
            .Add(New SqlParameter("@LastMiles", SqlDbType.Int, 4, "LastMiles"))
            .Add(New SqlParameter("@LastHours", SqlDbType.Int, 4, "LastHours"))
            .Add(New SqlParameter("@LastDate", SqlDbType.DateTime, 8, "LastDate"))
            .Add(New SqlParameter("@LastGallons", SqlDbType.Int, 4, "LastGallons"))
            .Add(New SqlParameter("@LastOther", SqlDbType.Int, 4, "LastOther"))
            .Add(New SqlParameter("@ScheduleID", SqlDbType.Int, 4, "ScheduleID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
        End With

        'Update table for regular PMs
        cmdRegularPM.CommandText = "UPDATE UnitPMScheduleTable " & _
        "SET LastMiles = LastMiles + ServiceMiles, " & _
        "LastHours = LastHours + ServiceHours, " & _
        "LastDate = LastDate + ServiceDays, " & _
        "LastGallons = LastGallons + ServiceGallons, " & _
        "LastOther = LastOther + ServiceOther " & _
        "WHERE (SystemID = @SystemID) AND (ScheduleID = @ScheduleID) " & _
        "AND Frequency = 'EACH'" & _
        " AND TypeSchedule = 'REGULAR';"

        'Deactivate at PMs
        'Here we set the last date/miles whether we have a value or not.
        With cmdAtPM.Parameters
            .Add(New SqlParameter("@LastMiles", SqlDbType.Int, 4, "LastMiles"))
            .Add(New SqlParameter("@LastHours", SqlDbType.Int, 4, "LastHours"))
            .Add(New SqlParameter("@LastDate", SqlDbType.DateTime, 8, "LastDate"))
            .Add(New SqlParameter("@LastGallons", SqlDbType.Int, 4, "LastGallons"))
            .Add(New SqlParameter("@LastOther", SqlDbType.Int, 4, "LastOther"))
            .Add(New SqlParameter("@ScheduleID", SqlDbType.Int, 4, "ScheduleID"))
            .Add(New SqlParameter("@SystemID", SqlDbType.Int, 4, "SystemID"))
        End With

        ' Setting Frequency to 'INACTIVE' means the row no longer matches 'AT', and since the
        ' other two statements require 'EACH', a later call with the same ID leaves it untouched.
        cmdAtPM.CommandText = "UPDATE UnitPMScheduleTable" & _
            " SET Frequency = 'INACTIVE'," & _
            " LastMiles = @LastMiles, " & _
            " LastHours = @LastHours, " & _
            " LastDate = @LastDate, " & _
            " LastGallons = @LastGallons, " & _
            " LastOther = @LastOther " & _
            "WHERE (SystemID = @SystemID) AND (ScheduleID = @ScheduleID) AND Frequency = 'AT'; "
    End Sub


    Public Sub New()
        CreateUpdatePMScheduleCommand()
    End Sub

    ''' <summary>
    ''' The statements run in sequence with no error handling; if a later one throws, earlier
    ''' updates persist unless the caller rolls back the shared transaction.
    ''' </summary>
    Public Sub UpdatePMSchedule(ByVal intScheduleID As Integer)
        'Updates the pm schedule given the schedule ID

        If IsNothing(fldD_LastDate) Or IsDBNull(fldD_LastDate) Or fldD_LastDate = Date.MinValue Then
            ' Going through the short date string and back (allowed by Option Strict Off) leaves
            ' today's date with no time part.
            fldD_LastDate = Today.ToShortDateString
        End If

        With cmdAtPM.Parameters
            .Item("@LastMiles").Value = fldD_LastMiles
            .Item("@LastHours").Value = fldD_LastHours
            .Item("@LastDate").Value = fldD_LastDate
            .Item("@LastGallons").Value = fldD_LastGallons
            .Item("@LastOther").Value = fldD_LastOther
            .Item("@ScheduleID").Value = intScheduleID
            .Item("@SystemID").Value = Me.SystemID
        End With
        'Update the "at" schedule types and deactive them
        cmdAtPM.ExecuteNonQuery()

        ' Example: LastMiles 10000 and ServiceMiles 5000 become 15000, and LastDate moves forward
        ' by ServiceDays days, since SQL Server adds an integer to a datetime as days.
        With cmdRegularPM.Parameters
            .Item("@LastMiles").Value = fldD_LastMiles
            .Item("@LastHours").Value = fldD_LastHours
            .Item("@LastDate").Value = fldD_LastDate
            .Item("@LastGallons").Value = fldD_LastGallons
            .Item("@LastOther").Value = fldD_LastOther
            .Item("@ScheduleID").Value = intScheduleID
            .Item("@SystemID").Value = Me.SystemID
        End With
        'Update the regular schedule types by just adding the current miles to the miles between cycle, etc.
        cmdRegularPM.ExecuteNonQuery()

        ' Unlike regular rows, floating rows restart from the actual readings supplied, so the
        ' next due point counts from when the work was done.
        With cmdStandardPM.Parameters
            .Item("@LastMiles").Value = fldD_LastMiles
            .Item("@LastHours").Value = fldD_LastHours
            .Item("@LastDate").Value = fldD_LastDate
            .Item("@LastGallons").Value = fldD_LastGallons
            .Item("@LastOther").Value = fldD_LastOther
            .Item("@ScheduleID").Value = intScheduleID
            .Item("@SystemID").Value = Me.SystemID
        End With
        'Update floating pm schedules
        cmdStandardPM.ExecuteNonQuery()

    End Sub


End Class
