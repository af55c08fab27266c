Option Strict Off
Option Explicit On

''' <summary>
''' Data class for the single row of SystemControlTable. The public fld fields are the working copy:
''' GetCurrentRow copies drCurrentRow into them, SaveCurrentRow copies them back, and the commands
''' built here write the row to the database.
''' </summary>
Public Class clsSystemControlTable
    Inherits clsTableStandard
    ' Constant indicating sorting order
    Public Const cUnitSort As String = "UNIT ID"
    Public Const cROSort As String = "RO NUMBER"

    ''' <summary>
    ''' cUSA is the country code given to new records; both country constants fit the 14-character
    ''' CountryCode column.
    ''' </summary>
    Public Const cUSA As String = "USA"
    Public Const cAustrailia As String = "AUSTRALIA"

    ' Variables to hold property values
    Public fldIntSystemID As Integer
    ''' <summary>
    ''' SystemCode is the column CreateLookForward and CreateLookCode compare Criteria against. It
    ''' saves through a 30-character VarChar parameter. Both concurrency WHERE clauses compare the
    ''' loaded code, so if another session changes it after the load, the next save from this object
    ''' matches no row.
    ''' </summary>
    Public fldStrSystemCode As String
    ''' <summary>
    ''' Each address line saves through a 40-character VarChar parameter and is compared in both
    ''' concurrency WHERE clauses. GetCurrentRow reads them with no DBNull check, so a stored NULL
    ''' in any of them stops the load with a cast error.
    ''' </summary>
    Public fldStrAddress1 As String
    Public fldStrAddress2 As String
    Public fldStrAddress3 As String
    ''' <summary>
    ''' These Booleans copy to and from Bit columns, and the Bit parameters send True as 1 and False
    ''' as 0. Both weekend flags are compared by the update and delete commands, so a flag changed
    ''' elsewhere after the load makes the next save affect no row.
    ''' </summary>
    Public fldB_BillOnSaturday As Boolean
    Public fldB_BillOnSunday As Boolean
    ''' <summary>
    ''' CheckPMs and CheckRecurringCharges are read back with no DBNull check, so those columns must
    ''' hold 0 or 1 for GetCurrentRow to finish.
    ''' </summary>
    Public fldB_CheckPMs As Boolean
    Public fldB_CheckRecurringCharges As Boolean
    ''' <summary>
    ''' The company name saves through a 40-character VarChar parameter. It is one of the columns
    ''' both concurrency WHERE clauses compare.
    ''' </summary>
    Public fldStrCompanyName As String
    ''' <summary>
    ''' Stored as the BackupDays and CompactDays columns; 0 is the constructor's value for no
    ''' schedule.
    ''' </summary>
    Public fldIntDaysBackup As Integer
    Public fldIntDaysCompact As Integer
    ''' <summary>
    ''' fldIntDaysPMCheck has no column. GetCurrentRow and SaveCurrentRow both skip it, so after a
    ''' load it still holds the constructor's 0 or whatever a caller last set, and nothing saved to
    ''' the table carries it.
    ''' </summary>
    Public fldIntDaysPMCheck As Integer
    ''' <summary>
    ''' The five buffer values map one-for-one to BufferDays, BufferMiles, BufferHours, BufferOther
    ''' and BufferGallons. All are Int columns read with no DBNull check. Every default path here
    ''' sets them to 0.
    ''' </summary>
    Public fldIntBufferDays As Integer
    Public fldIntBufferMiles As Integer
    Public fldIntBufferHours As Integer
    Public fldIntBufferOther As Integer
    Public fldIntBufferGallons As Integer
    ''' <summary>
    ''' Stored as WeeksForMonthlyRate, DaysForWeeklyRate and HoursForDailyRate.
    ''' </summary>
    Public fldIntWeeksMonthlyRate As Integer
    Public fldIntDaysWeeklyRate As Integer
    Public fldIntHoursDailyRate As Integer
    ''' <summary>
    ''' Fax and phone numbers each go through a 14-character VarChar parameter. A 16-character entry
    ''' therefore reaches the database as its first 14 characters, and the DataTable keeps the full
    ''' text until the read-back replaces it.
    ''' </summary>
    Public fldStrFaxNumber As String
    Public fldStrPhoneNumber As String
    ''' <summary>
    ''' Only the date part survives a save, because SaveCurrentRow writes short date text.
    ''' </summary>
    Public fldDateLastBackup As Date
    ''' <summary>
    ''' These last-run values are plain Date fields, so they cannot hold NULL. GetCurrentRow
    ''' substitutes today for a NULL column, and the next SaveCurrentRow writes that substitute
    ''' back, so the stored NULL is replaced by a real date on the first save.
    ''' </summary>
    Public fldDateLastCompact As Date
    ''' <summary>
    ''' fldDateLastPMCheck has no column. Only the constructor sets it, to Date.MinValue, and
    ''' neither row-copy method reads or writes it.
    ''' </summary>
    Public fldDateLastPMCheck As Date
    ''' <summary>
    ''' fldDateLastRecurringCharges is stored in the LastRecurringChargeDate column, the singular
    ''' name every command in this class uses.
    ''' </summary>
    Public fldDateLastRecurringCharges As Date
    ''' <summary>
    ''' Stored as the TaxInventory column.
    ''' </summary>
    Public fldB_TaxOnInventory As Boolean
    ''' <summary>
    ''' Only hours and minutes survive a save, because SaveCurrentRow writes short time text.
    ''' </summary>
    Public fldTimeTrackerStart As Date
    ''' <summary>
    ''' The tracker times follow the same NULL rule as the dates, but the substitute is noon
    ''' (12:00:00) rather than today. A save after such a load stores noon in place of the NULL.
    ''' </summary>
    Public fldTimeTrackerStop As Date
    ''' <summary>
    ''' The picture path uses a 120-character NVarChar parameter, which carries Unicode text. The
    ''' VarChar columns carry text in the server's code page instead. GetCurrentRow reads the path
    ''' with no DBNull check.
    ''' </summary>
    Public fldPictureFilePath As String
    ''' <summary>
    ''' fldDefaultPartLabel is stored as DefaultPartLabel, a 30-character NVarChar. The update WHERE
    ''' does not compare this column, but the delete WHERE does.
    ''' </summary>
    Public fldDefaultPartLabel As String
    ''' <summary>
    ''' The nine user-name labels map to UserName1 through UserName9. Each is a 30-character VarChar
    ''' compared in both concurrency WHERE clauses, so an edit to any one of them elsewhere makes
    ''' this object's next save affect no row.
    ''' </summary>
    Public fldUserName1 As String
    Public fldUserName2 As String
    Public fldUserName3 As String
    Public fldUserName4 As String
    Public fldUserName5 As String
    Public fldUserName6 As String
    Public fldUserName7 As String
    Public fldUserName8 As String
    Public fldUserName9 As String
    ''' <summary>
    ''' fldStrDefaultRONote maps to DefaultRONote. Neither WHERE clause compares it, so a change to
    ''' the note alone, here or elsewhere, never causes a concurrency failure, and the last save
    ''' wins.
    ''' </summary>
    Public fldStrDefaultRONote As String
    ''' <summary>
    ''' fldStrDbVersion maps to DBVersion, a 14-character VarChar. The constructor and the no-row
    ''' branch of GetCurrentRow both leave it empty.
    ''' </summary>
    Public fldStrDbVersion As String
    ''' <summary>
    ''' fldStrROSort has no column. Neither GetCurrentRow nor SaveCurrentRow touches it, so it keeps
    ''' the constructor's empty string or a caller's value and is not saved with the row.
    ''' </summary>
    Public fldStrROSort As String
    ''' <summary>
    ''' fldB_TaxNonStock maps to TaxNonStock and is compared by both concurrency WHERE clauses.
    ''' </summary>
    Public fldB_TaxNonStock As Boolean
    ''' <summary>
    ''' fldB_UseUnitTaxRate is False on both default paths. Otherwise it copies the UseUnitTaxRate
    ''' bit unchanged.
    ''' </summary>
    Public fldB_UseUnitTaxRate As Boolean
    ''' <summary>
    ''' Stored as FuelOutsidePurchase and FuelCostPerUnit.
    ''' </summary>
    Public fldB_OutsidePurchaseFuel As Boolean
    ''' <summary>
    ''' fldB_CostPerUnitFuel maps to FuelCostPerUnit. Like TaxNonStock, it is False after the
    ''' constructor but True after GetCurrentRow finds no row.
    ''' </summary>
    Public fldB_CostPerUnitFuel As Boolean
    ''' <summary>
    ''' The country code is a 14-character VarChar. No code in this class assigns cAustrailia; the
    ''' only constant it assigns is cUSA, in the no-row branch of GetCurrentRow.
    ''' </summary>
    Public fldStrCountryCode As String
    ''' <summary>
    ''' Stored as FuelMaxMiles, FuelMaxHours and FuelMaxOther.
    ''' </summary>
    Public fldIntMaxMiles As Integer
    ''' <summary>
    ''' The three fuel maximums are 0 on every default path. A loaded row supplies them from Int
    ''' columns read with no DBNull check.
    ''' </summary>
    Public fldIntMaxHours As Integer
    Public fldIntMaxOther As Integer


    ''' <summary>
    ''' The label type constants are 25 and 28 characters long, within the 30-character
    ''' DefaultPartLabel column.
    ''' </summary>
    Public Const typeAvery4011 As String = "AVERY - DOT MATRIX - 4011"
    ''' <summary>
    ''' Nothing in this class assigns typeAvery5163. The no-row default is typeAvery4011, so the
    ''' laser label appears only when a caller sets fldDefaultPartLabel to it.
    ''' </summary>
    Public Const typeAvery5163 As String = "AVERY - LASER/INK JET - 5163"

    ''' <summary>
    ''' The constructor values differ from the defaults GetCurrentRow gives when no row is loaded.
    ''' Here backup, compact and rate periods are 0, TaxNonStock and FuelCostPerUnit are False, and
    ''' the country code and labels are empty.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Since a new system is being defined, all values are blank or zero, and none are saved as NULL???
        fldIntSystemID = 0
        ' Space(0) yields an empty string, not Nothing, so these fields save as "" and still
        ' compare with plain = in the concurrency checks.
        fldStrSystemCode = Space(0)
        ' The address lines, like every string field below, start as empty strings. SaveCurrentRow
        ' then writes "" rather than a missing value, and GetCurrentRow's unchecked reads accept
        ' "" on the next load.
        fldStrAddress1 = Space(0)
        fldStrAddress2 = Space(0)
        fldStrAddress3 = Space(0)
        ' Weekend billing and both checks start True here, as they do in GetCurrentRow's no-row
        ' branch. The two paths agree on these four flags.
        fldB_BillOnSaturday = True
        fldB_BillOnSunday = True
        fldB_CheckPMs = True
        fldB_CheckRecurringCharges = True
        fldStrCompanyName = Space(0)
        fldIntDaysBackup = 0 ' None
        fldIntDaysCompact = 0 'None
        fldIntDaysPMCheck = 0
        fldIntBufferDays = 0
        fldIntBufferMiles = 0
        fldIntBufferHours = 0
        fldIntBufferOther = 0
        fldIntBufferGallons = 0
        ' The three rate periods start at 0 here. GetCurrentRow's no-row branch gives 4, 7 and 24
        ' instead, so a record saved straight from the constructor stores zero-length rate
        ' periods.
        fldIntWeeksMonthlyRate = 0
        fldIntDaysWeeklyRate = 0
        fldIntHoursDailyRate = 0
        fldStrFaxNumber = Space(0)
        fldStrPhoneNumber = Space(0)
        ' CDate(Nothing) is Date.MinValue, not a null date.
        fldDateLastBackup = CDate(Nothing)
        fldDateLastCompact = CDate(Nothing)
        fldDateLastPMCheck = CDate(Nothing)
        fldDateLastRecurringCharges = CDate(Nothing)
        fldB_TaxOnInventory = False
        ' Tracker times start at Date.MinValue here, not at the noon value GetCurrentRow
        ' substitutes for a missing row or a NULL column.
        fldTimeTrackerStart = CDate(Nothing)
        fldTimeTrackerStop = CDate(Nothing)
        fldPictureFilePath = Space(0)
        ' The default part label is empty here rather than one of the typeAvery constants.
        ' GetCurrentRow's no-row branch sets typeAvery4011 instead.
        fldDefaultPartLabel = Space(0)
        fldUserName1 = Space(0)
        fldUserName2 = Space(0)
        fldUserName3 = Space(0)
        fldUserName4 = Space(0)
        fldUserName5 = Space(0)
        fldUserName6 = Space(0)
        fldUserName7 = Space(0)
        fldUserName8 = Space(0)
        fldUserName9 = Space(0)
        fldStrDefaultRONote = Space(0)
        fldStrDbVersion = Space(0)
        fldStrROSort = Space(0)
        fldB_TaxNonStock = False
        fldB_UseUnitTaxRate = False
        fldB_OutsidePurchaseFuel = False
        fldB_CostPerUnitFuel = False
        ' The country code is empty here. GetCurrentRow's no-row branch sets cUSA instead.
        fldStrCountryCode = Space(0)
        fldIntMaxMiles = 0
        fldIntMaxHours = 0
        ' The fuel maximums are the last fields set. fldIntDaysPMCheck, fldDateLastPMCheck and
        ' fldStrROSort get their only values in this constructor, since the row-copy methods never
        ' assign them.
        fldIntMaxOther = 0

    End Sub

    ''' <summary>
    ''' Adding a table whose name already exists in dsMaster1 throws, so this must run only once per
    ''' DataSet.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        'Update Table Property
        dtMaster.TableName = "SystemControlTable"

        'Add to DataSet
        dsMaster1.Tables.Add(dtMaster)

    End Sub
    ''' <summary>
    ''' Every select, insert read-back and update read-back built here starts from this text. SELECT
    ''' * returns all columns, which GetCurrentRow needs: it reads each column by name and tests
    ''' column 0.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' The trailing space is required because CreateLookForward and CreateLookCode append
        ' "Where" with no leading space.
        Return "SELECT * FROM SystemControlTable "
    End Function
    ''' <summary>
    ''' Rebuilds the delete command's parameters and text on each call. The command removes the row
    ''' only if the stored row still equals the version originally loaded into the DataTable.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        With cmdSQLDelete.Parameters
            .Clear()
            ' Each Original_ parameter reads the column as it was loaded
            ' (DataRowVersion.Original), not the edited value; precision and scale of 0 matter
            ' only for numeric types.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Address1", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address1", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Address2", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address2", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Address3", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address3", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BackupDays", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BackupDays", System.Data.DataRowVersion.Original, Nothing))
            ' Bit originals compare as 0 or 1, so a row loaded with BillOnSaturday True matches
            ' only while the stored bit is still 1.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BillOnSaturday", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BillOnSaturday", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BillOnSunday", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BillOnSunday", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferDays", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferDays", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferGallons", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferGallons", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferHours", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferMiles", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferOther", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferOther", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CheckPMs", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CheckPMs", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CheckRecurringCharges", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CheckRecurringCharges", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CompactDays", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CompactDays", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CompanyName", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CompanyName", System.Data.DataRowVersion.Original, Nothing))
            ' CountryCode, DBVersion, FaxNumber and PhoneNumber originals all use 14-character
            ' VarChar parameters, the same width their insert and update parameters use.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CountryCode", System.Data.SqlDbType.VarChar, 14, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CountryCode", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DBVersion", System.Data.SqlDbType.VarChar, 14, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBVersion", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DaysForWeeklyRate", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DaysForWeeklyRate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FaxNumber", System.Data.SqlDbType.VarChar, 14, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FaxNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelCostPerUnit", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelCostPerUnit", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMaxHours", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelMaxHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMaxMiles", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelMaxMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMaxOther", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelMaxOther", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelOutsidePurchase", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelOutsidePurchase", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HoursForDailyRate", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HoursForDailyRate", System.Data.DataRowVersion.Original, Nothing))
            ' A DBNull original date goes out as SQL NULL. Only in that case can the "IS NULL AND
            ' IS NULL" branch of the date tests in the command text match.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastBackupDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastBackupDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastCompactDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastCompactDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastRecurringChargeDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastRecurringChargeDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PhoneNumber", System.Data.SqlDbType.VarChar, 14, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PhoneNumber", System.Data.DataRowVersion.Original, Nothing))
            ' PictureFilePath and DefaultPartLabel are the only NVarChar originals here, matching
            ' the Unicode parameters used to save them.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PictureFilePath", System.Data.SqlDbType.NVarChar, 120, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PictureFilePath", System.Data.DataRowVersion.Original, Nothing))
            ' The delete compares the loaded DefaultPartLabel, unlike the update command. Another
            ' session changing only the label therefore blocks a delete but not an update.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DefaultPartLabel", System.Data.SqlDbType.NVarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DefaultPartLabel", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemCode", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemCode", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TaxInventory", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxInventory", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TaxNonStock", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxNonStock", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TrackerStartTime", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TrackerStartTime", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TrackerStopTime", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TrackerStopTime", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UseUnitTaxRate", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UseUnitTaxRate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName1", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName1", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName2", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName2", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName3", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName3", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName4", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName4", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName5", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName5", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName6", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName6", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName7", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName7", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName8", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName8", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName9", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName9", System.Data.DataRowVersion.Original, Nothing))
            ' WeeksForMonthlyRate closes the parameter list. Each @Original_ name in the command
            ' text below has exactly one parameter here.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WeeksForMonthlyRate", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WeeksForMonthlyRate", System.Data.DataRowVersion.Original, Nothing))
        End With
        ' Deletes only when the stored row still equals the loaded one in every listed column; one
        ' changed column means zero rows deleted and a concurrency failure. The date and time
        ' columns use "equal, or both NULL" because NULL = NULL is not true in SQL. Every other
        ' column uses plain =, so a NULL stored there can never match.
        cmdSQLDelete.CommandText = "DELETE FROM SystemControlTable WHERE (SystemID = @Original_SystemID) AND (Address1 = @Original_Address1) AND (Address2 = @Original_Address2) AND (Address3 = @Original_Address3) AND (BackupDays = @Original_BackupDays) AND (BillOnSaturday = @Original_BillOnSaturday) AND (BillOnSunday = @Original_BillOnSunday) AND (BufferDays = @Original_BufferDays) AND (BufferGallons = @Original_BufferGallons) AND (BufferHours = @Original_BufferHours) AND (BufferMiles = @Original_BufferMiles) AND (BufferOther = @Original_BufferOther) AND (CheckPMs = @Original_CheckPMs) AND (CheckRecurringCharges = @Original_CheckRecurringCharges) AND (CompactDays = @Original_CompactDays) AND (CompanyName = @Original_CompanyName) AND (CountryCode = @Original_CountryCode) AND (DBVersion = @Original_DBVersion) AND (DaysForWeeklyRate = @Original_DaysForWeeklyRate) AND (FaxNumber = @Original_FaxNumber) AND (FuelCostPerUnit = @Original_FuelCostPerUnit) AND (FuelMaxHours = @Original_FuelMaxHours) AND (FuelMaxMiles = @Original_FuelMaxMiles) AND (FuelMaxOther = @Original_FuelMaxOther) AND (FuelOutsidePurchase = @Original_FuelOutsidePurchase) AND (HoursForDailyRate = @Original_HoursForDailyRate) AND (LastBackupDate = @Original_LastBackupDate OR @Original_LastBackupDate IS NULL AND LastBackupDate IS NULL) AND (LastCompactDate = @Original_LastCompactDate OR @Original_LastCompactDate IS NULL AND LastCompactDate IS NULL) AND (LastRecurringChargeDate = @Original_LastRecurringChargeDate OR @Original_LastRecurringChargeDate IS NULL AND LastRecurringChargeDate IS NULL) AND (PhoneNumber = @Original_PhoneNumber) AND (PictureFilePath = @Original_PictureFilePath) AND (DefaultPartLabel = @Original_DefaultPartLabel) AND (SystemCode = @Original_SystemCode) AND (TaxInventory = @Original_TaxInventory) AND (TaxNonStock = @Original_TaxNonStock) AND (TrackerStartTime = @Original_TrackerStartTime OR @Original_TrackerStartTime IS NULL AND TrackerStartTime IS NULL) AND (TrackerStopTime = @Original_TrackerStopTime OR @Original_TrackerStopTime IS NULL AND TrackerStopTime IS NULL) AND (UseUnitTaxRate = @Original_UseUnitTaxRate) AND (UserName1 = @Original_UserName1) AND (UserName2 = @Original_UserName2) AND (UserName3 = @Original_UserName3) AND (UserName4 = @Original_UserName4) AND (UserName5 = @Original_UserName5) AND (UserName6 = @Original_UserName6) AND (UserName7 = @Original_UserName7) AND (UserName8 = @Original_UserName8) AND (UserName9 = @Original_UserName9) AND (WeeksForMonthlyRate = @Original_WeeksForMonthlyRate)"
    End Sub

    ''' <summary>
    ''' Rebuilds the insert command, which sends every column except SystemID from the row's current
    ''' values. The new row is then read back so the DataTable row receives its database-assigned
    ''' SystemID.
    ''' </summary>
    Protected Overrides Sub CreateInsertCommand()
        With cmdSQLInsert.Parameters
            ' Clearing first means rebuilding the command never leaves a second copy of each
            ' parameter.
            .Clear()
            ' SqlClient binds parameters by name, so their order need not match the column list,
            ' but every @name in the command text needs exactly one parameter. The last argument
            ' names the DataTable column each value is read from.
            .Add(New System.Data.SqlClient.SqlParameter("@SystemCode", System.Data.SqlDbType.VarChar, 30, "SystemCode"))
            ' String values longer than the parameter Size are cut to that size when sent, so a
            ' 45-character company name goes out as its first 40 characters.
            .Add(New System.Data.SqlClient.SqlParameter("@CompanyName", System.Data.SqlDbType.VarChar, 40, "CompanyName"))
            .Add(New System.Data.SqlClient.SqlParameter("@Address1", System.Data.SqlDbType.VarChar, 40, "Address1"))
            .Add(New System.Data.SqlClient.SqlParameter("@Address2", System.Data.SqlDbType.VarChar, 40, "Address2"))
            .Add(New System.Data.SqlClient.SqlParameter("@Address3", System.Data.SqlDbType.VarChar, 40, "Address3"))
            .Add(New System.Data.SqlClient.SqlParameter("@PhoneNumber", System.Data.SqlDbType.VarChar, 14, "PhoneNumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@FaxNumber", System.Data.SqlDbType.VarChar, 14, "FaxNumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@CheckRecurringCharges", System.Data.SqlDbType.Bit, 1, "CheckRecurringCharges"))
            ' LastRecurringChargeDate comes from the DataTable column SaveCurrentRow filled with
            ' short date text. A row saved through SaveCurrentRow therefore inserts midnight of
            ' that day.
            .Add(New System.Data.SqlClient.SqlParameter("@LastRecurringChargeDate", System.Data.SqlDbType.DateTime, 8, "LastRecurringChargeDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@DBVersion", System.Data.SqlDbType.VarChar, 14, "DBVersion"))
            ' BackupDays and CompactDays carry fldIntDaysBackup and fldIntDaysCompact. A brand-new
            ' row built by GetCurrentRow's no-row branch inserts 4 and 7, while one built from the
            ' constructor inserts 0 and 0.
            .Add(New System.Data.SqlClient.SqlParameter("@BackupDays", System.Data.SqlDbType.Int, 4, "BackupDays"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastBackupDate", System.Data.SqlDbType.DateTime, 8, "LastBackupDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@CompactDays", System.Data.SqlDbType.Int, 4, "CompactDays"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastCompactDate", System.Data.SqlDbType.DateTime, 8, "LastCompactDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@CheckPMs", System.Data.SqlDbType.Bit, 1, "CheckPMs"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferMiles", System.Data.SqlDbType.Int, 4, "BufferMiles"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferHours", System.Data.SqlDbType.Int, 4, "BufferHours"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferDays", System.Data.SqlDbType.Int, 4, "BufferDays"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferGallons", System.Data.SqlDbType.Int, 4, "BufferGallons"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferOther", System.Data.SqlDbType.Int, 4, "BufferOther"))
            ' TaxInventory carries fldB_TaxOnInventory, which is False on both default paths.
            .Add(New System.Data.SqlClient.SqlParameter("@TaxInventory", System.Data.SqlDbType.Bit, 1, "TaxInventory"))
            .Add(New System.Data.SqlClient.SqlParameter("@TaxNonStock", System.Data.SqlDbType.Bit, 1, "TaxNonStock"))
            .Add(New System.Data.SqlClient.SqlParameter("@UseUnitTaxRate", System.Data.SqlDbType.Bit, 1, "UseUnitTaxRate"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelOutsidePurchase", System.Data.SqlDbType.Bit, 1, "FuelOutsidePurchase"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelCostPerUnit", System.Data.SqlDbType.Bit, 1, "FuelCostPerUnit"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMaxMiles", System.Data.SqlDbType.Int, 4, "FuelMaxMiles"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMaxHours", System.Data.SqlDbType.Int, 4, "FuelMaxHours"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMaxOther", System.Data.SqlDbType.Int, 4, "FuelMaxOther"))
            ' CountryCode goes out as a 14-character VarChar, so any of the class's country
            ' constants is inserted whole.
            .Add(New System.Data.SqlClient.SqlParameter("@CountryCode", System.Data.SqlDbType.VarChar, 14, "CountryCode"))
            ' PictureFilePath, like DefaultPartLabel on the next line, is NVarChar, so the
            ' inserted path keeps Unicode characters.
            .Add(New System.Data.SqlClient.SqlParameter("@PictureFilePath", System.Data.SqlDbType.NVarChar, 120, "PictureFilePath"))
            .Add(New System.Data.SqlClient.SqlParameter("@DefaultPartLabel", System.Data.SqlDbType.NVarChar, 30, "DefaultPartLabel"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName1", System.Data.SqlDbType.VarChar, 30, "UserName1"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName2", System.Data.SqlDbType.VarChar, 30, "UserName2"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName3", System.Data.SqlDbType.VarChar, 30, "UserName3"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName4", System.Data.SqlDbType.VarChar, 30, "UserName4"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName5", System.Data.SqlDbType.VarChar, 30, "UserName5"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName6", System.Data.SqlDbType.VarChar, 30, "UserName6"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName7", System.Data.SqlDbType.VarChar, 30, "UserName7"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName8", System.Data.SqlDbType.VarChar, 30, "UserName8"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName9", System.Data.SqlDbType.VarChar, 30, "UserName9"))
            ' 2147483647 is Int32.MaxValue, so the parameter size puts no practical limit on the
            ' note's length.
            .Add(New System.Data.SqlClient.SqlParameter("@DefaultRONote", System.Data.SqlDbType.VarChar, 2147483647, "DefaultRONote"))
            ' Both weekend billing flags are inserted as bits.
            .Add(New System.Data.SqlClient.SqlParameter("@BillOnSaturday", System.Data.SqlDbType.Bit, 1, "BillOnSaturday"))
            .Add(New System.Data.SqlClient.SqlParameter("@BillOnSunday", System.Data.SqlDbType.Bit, 1, "BillOnSunday"))
            ' The tracker times are inserted from whatever SaveCurrentRow put in the
            ' TrackerStartTime and TrackerStopTime columns, which carry hours and minutes only.
            .Add(New System.Data.SqlClient.SqlParameter("@TrackerStartTime", System.Data.SqlDbType.DateTime, 8, "TrackerStartTime"))
            .Add(New System.Data.SqlClient.SqlParameter("@TrackerStopTime", System.Data.SqlDbType.DateTime, 8, "TrackerStopTime"))
            ' The three rate periods are inserted last. Their order here matches the VALUES list,
            ' though matching is by name.
            .Add(New System.Data.SqlClient.SqlParameter("@HoursForDailyRate", System.Data.SqlDbType.Int, 4, "HoursForDailyRate"))
            .Add(New System.Data.SqlClient.SqlParameter("@DaysForWeeklyRate", System.Data.SqlDbType.Int, 4, "DaysForWeeklyRate"))
            .Add(New System.Data.SqlClient.SqlParameter("@WeeksForMonthlyRate", System.Data.SqlDbType.Int, 4, "WeeksForMonthlyRate"))
        End With
        ' SystemID is left out of the column list because the database assigns it. The appended
        ' SELECT reads the new row back through @@IDENTITY, which is the last identity value
        ' generated in this session, including by any trigger the INSERT fires. That read-back is
        ' how the new SystemID reaches the DataTable.
        cmdSQLInsert.CommandText = "INSERT INTO SystemControlTable(SystemCode, CompanyName, Address1, Address2, Address3, PhoneNumber, FaxNumber, CheckRecurringCharges, LastRecurringChargeDate, DBVersion, BackupDays, LastBackupDate, CompactDays, LastCompactDate, CheckPMs, BufferMiles, BufferHours, BufferDays, BufferGallons, BufferOther, TaxInventory, TaxNonStock, UseUnitTaxRate, FuelOutsidePurchase, FuelCostPerUnit, FuelMaxMiles, FuelMaxHours, FuelMaxOther, CountryCode, PictureFilePath, DefaultPartLabel, UserName1, UserName2, UserName3, UserName4, UserName5, UserName6, UserName7, UserName8, UserName9, DefaultRONote, BillOnSaturday, BillOnSunday, TrackerStartTime, TrackerStopTime, HoursForDailyRate, DaysForWeeklyRate, WeeksForMonthlyRate) VALUES (@SystemCode, @CompanyName, @Address1, @Address2, @Address3, @PhoneNumber, @FaxNumber, @CheckRecurringCharges, @LastRecurringChargeDate, @DBVersion, @BackupDays, @LastBackupDate, @CompactDays, @LastCompactDate, @CheckPMs, @BufferMiles, @BufferHours, @BufferDays, @BufferGallons, @BufferOther, @TaxInventory, @TaxNonStock, @UseUnitTaxRate, @FuelOutsidePurchase, @FuelCostPerUnit, @FuelMaxMiles, @FuelMaxHours, @FuelMaxOther, @CountryCode, @PictureFilePath, @DefaultPartLabel, @UserName1, @UserName2, @UserName3, @UserName4, @UserName5, @UserName6, @UserName7, @UserName8, @UserName9, @DefaultRONote, @BillOnSaturday, @BillOnSunday, @TrackerStartTime, @TrackerStopTime, @HoursForDailyRate, @DaysForWeeklyRate, @WeeksForMonthlyRate); " & GetBasicSelectCommand() & " WHERE (SystemID = @@IDENTITY)"
    End Sub

    ''' <summary>
    ''' Loads one system by key. With SystemID 3 the text becomes "SELECT * FROM SystemControlTable
    ''' Where SystemID = 3  Order By SystemID;", with the double spaces coming from the trailing
    ''' space and the literal. Because the ID is numeric, no quoting is involved.
    ''' </summary>
    Protected Overrides Sub CreateSelectCommand()
        ' SystemID is concatenated into the command text rather than passed as a parameter; the
        ' result holds at most the one row with that ID.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where SystemID = " & CStr(SystemID) + "  Order By SystemID;"
    End Sub

    ''' <summary>
    ''' Rebuilds the update command. It writes every column from the current row values and guards
    ''' the write with the values originally loaded. If the guard fails, no row changes and the
    ''' DataAdapter treats the save as a concurrency failure.
    ''' </summary>
    Protected Overrides Sub CreateUpdateCommand()
        With cmdSQLUpdate.Parameters
            ' Clearing first keeps repeated builds from adding a second copy of each @name, which
            ' would leave the command with duplicate parameters.
            .Clear()
            .Add(New System.Data.SqlClient.SqlParameter("@SystemCode", System.Data.SqlDbType.VarChar, 30, "SystemCode"))
            .Add(New System.Data.SqlClient.SqlParameter("@CompanyName", System.Data.SqlDbType.VarChar, 40, "CompanyName"))
            .Add(New System.Data.SqlClient.SqlParameter("@Address1", System.Data.SqlDbType.VarChar, 40, "Address1"))
            .Add(New System.Data.SqlClient.SqlParameter("@Address2", System.Data.SqlDbType.VarChar, 40, "Address2"))
            .Add(New System.Data.SqlClient.SqlParameter("@Address3", System.Data.SqlDbType.VarChar, 40, "Address3"))
            .Add(New System.Data.SqlClient.SqlParameter("@PhoneNumber", System.Data.SqlDbType.VarChar, 14, "PhoneNumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@FaxNumber", System.Data.SqlDbType.VarChar, 14, "FaxNumber"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastRecurringChargeDate", System.Data.SqlDbType.DateTime, 8, "LastRecurringChargeDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@DBVersion", System.Data.SqlDbType.VarChar, 14, "DBVersion"))
            .Add(New System.Data.SqlClient.SqlParameter("@BackupDays", System.Data.SqlDbType.Int, 4, "BackupDays"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastBackupDate", System.Data.SqlDbType.DateTime, 8, "LastBackupDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@CompactDays", System.Data.SqlDbType.Int, 4, "CompactDays"))
            .Add(New System.Data.SqlClient.SqlParameter("@LastCompactDate", System.Data.SqlDbType.DateTime, 8, "LastCompactDate"))
            .Add(New System.Data.SqlClient.SqlParameter("@CheckPMs", System.Data.SqlDbType.Bit, 1, "CheckPMs"))
            ' CheckRecurringCharges sits after CheckPMs in this list but before
            ' LastRecurringChargeDate in the insert. Both commands still set the same column from
            ' the same field.
            .Add(New System.Data.SqlClient.SqlParameter("@CheckRecurringCharges", System.Data.SqlDbType.Bit, 1, "CheckRecurringCharges"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferMiles", System.Data.SqlDbType.Int, 4, "BufferMiles"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferHours", System.Data.SqlDbType.Int, 4, "BufferHours"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferDays", System.Data.SqlDbType.Int, 4, "BufferDays"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferGallons", System.Data.SqlDbType.Int, 4, "BufferGallons"))
            .Add(New System.Data.SqlClient.SqlParameter("@BufferOther", System.Data.SqlDbType.Int, 4, "BufferOther"))
            .Add(New System.Data.SqlClient.SqlParameter("@TaxInventory", System.Data.SqlDbType.Bit, 1, "TaxInventory"))
            .Add(New System.Data.SqlClient.SqlParameter("@TaxNonStock", System.Data.SqlDbType.Bit, 1, "TaxNonStock"))
            .Add(New System.Data.SqlClient.SqlParameter("@UseUnitTaxRate", System.Data.SqlDbType.Bit, 1, "UseUnitTaxRate"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelOutsidePurchase", System.Data.SqlDbType.Bit, 1, "FuelOutsidePurchase"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelCostPerUnit", System.Data.SqlDbType.Bit, 1, "FuelCostPerUnit"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMaxMiles", System.Data.SqlDbType.Int, 4, "FuelMaxMiles"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMaxHours", System.Data.SqlDbType.Int, 4, "FuelMaxHours"))
            .Add(New System.Data.SqlClient.SqlParameter("@FuelMaxOther", System.Data.SqlDbType.Int, 4, "FuelMaxOther"))
            ' CountryCode is both set, from the current value, and compared, through
            ' @Original_CountryCode, in this command.
            .Add(New System.Data.SqlClient.SqlParameter("@CountryCode", System.Data.SqlDbType.VarChar, 14, "CountryCode"))
            .Add(New System.Data.SqlClient.SqlParameter("@PictureFilePath", System.Data.SqlDbType.NVarChar, 120, "PictureFilePath"))
            .Add(New System.Data.SqlClient.SqlParameter("@DefaultPartLabel", System.Data.SqlDbType.NVarChar, 30, "DefaultPartLabel"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName1", System.Data.SqlDbType.VarChar, 30, "UserName1"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName2", System.Data.SqlDbType.VarChar, 30, "UserName2"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName3", System.Data.SqlDbType.VarChar, 30, "UserName3"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName4", System.Data.SqlDbType.VarChar, 30, "UserName4"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName5", System.Data.SqlDbType.VarChar, 30, "UserName5"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName6", System.Data.SqlDbType.VarChar, 30, "UserName6"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName7", System.Data.SqlDbType.VarChar, 30, "UserName7"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName8", System.Data.SqlDbType.VarChar, 30, "UserName8"))
            .Add(New System.Data.SqlClient.SqlParameter("@UserName9", System.Data.SqlDbType.VarChar, 30, "UserName9"))
            ' DefaultRONote is set from the current value. With no matching original, its earlier
            ' value plays no part in whether the update applies.
            .Add(New System.Data.SqlClient.SqlParameter("@DefaultRONote", System.Data.SqlDbType.VarChar, 2147483647, "DefaultRONote"))
            .Add(New System.Data.SqlClient.SqlParameter("@BillOnSaturday", System.Data.SqlDbType.Bit, 1, "BillOnSaturday"))
            .Add(New System.Data.SqlClient.SqlParameter("@BillOnSunday", System.Data.SqlDbType.Bit, 1, "BillOnSunday"))
            .Add(New System.Data.SqlClient.SqlParameter("@TrackerStartTime", System.Data.SqlDbType.DateTime, 8, "TrackerStartTime"))
            .Add(New System.Data.SqlClient.SqlParameter("@TrackerStopTime", System.Data.SqlDbType.DateTime, 8, "TrackerStopTime"))
            .Add(New System.Data.SqlClient.SqlParameter("@HoursForDailyRate", System.Data.SqlDbType.Int, 4, "HoursForDailyRate"))
            .Add(New System.Data.SqlClient.SqlParameter("@DaysForWeeklyRate", System.Data.SqlDbType.Int, 4, "DaysForWeeklyRate"))
            .Add(New System.Data.SqlClient.SqlParameter("@WeeksForMonthlyRate", System.Data.SqlDbType.Int, 4, "WeeksForMonthlyRate"))
            ' Original_ parameters read DataRowVersion.Original, the values as loaded, while the
            ' unprefixed parameters above read the current edited values. The WHERE clause uses
            ' the first set and the SET list uses the second.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing))
            ' The address originals are 40-character VarChar, like their SET parameters. A loaded
            ' address is compared at the same width it was saved.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Address1", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address1", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Address2", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address2", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_Address3", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Address3", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BackupDays", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BackupDays", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BillOnSaturday", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BillOnSaturday", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BillOnSunday", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BillOnSunday", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferDays", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferDays", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferGallons", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferGallons", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferHours", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferMiles", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_BufferOther", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BufferOther", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CheckPMs", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CheckPMs", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CheckRecurringCharges", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CheckRecurringCharges", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CompactDays", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CompactDays", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CompanyName", System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CompanyName", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_CountryCode", System.Data.SqlDbType.VarChar, 14, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CountryCode", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DBVersion", System.Data.SqlDbType.VarChar, 14, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBVersion", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_DaysForWeeklyRate", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DaysForWeeklyRate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FaxNumber", System.Data.SqlDbType.VarChar, 14, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FaxNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelCostPerUnit", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelCostPerUnit", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMaxHours", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelMaxHours", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMaxMiles", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelMaxMiles", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelMaxOther", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelMaxOther", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_FuelOutsidePurchase", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelOutsidePurchase", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_HoursForDailyRate", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HoursForDailyRate", System.Data.DataRowVersion.Original, Nothing))
            ' For the three dates, a loaded NULL original matches only a column that is still
            ' NULL. This is what the OR branch in the command text allows.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastBackupDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastBackupDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastCompactDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastCompactDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_LastRecurringChargeDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LastRecurringChargeDate", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PhoneNumber", System.Data.SqlDbType.VarChar, 14, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PhoneNumber", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_SystemCode", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemCode", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TaxInventory", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxInventory", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TaxNonStock", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TaxNonStock", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TrackerStartTime", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TrackerStartTime", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_TrackerStopTime", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TrackerStopTime", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UseUnitTaxRate", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UseUnitTaxRate", System.Data.DataRowVersion.Original, Nothing))
            ' PictureFilePath's original is added after UseUnitTaxRate, out of alphabetical order.
            ' Name binding makes the position irrelevant.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_PictureFilePath", System.Data.SqlDbType.NVarChar, 120, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PictureFilePath", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName1", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName1", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName2", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName2", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName3", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName3", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName4", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName4", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName5", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName5", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName6", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName6", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName7", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName7", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName8", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName8", System.Data.DataRowVersion.Original, Nothing))
            .Add(New System.Data.SqlClient.SqlParameter("@Original_UserName9", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName9", System.Data.DataRowVersion.Original, Nothing))
            ' WeeksForMonthlyRate is the last original. @SystemID follows, for the read-back
            ' SELECT only.
            .Add(New System.Data.SqlClient.SqlParameter("@Original_WeeksForMonthlyRate", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WeeksForMonthlyRate", System.Data.DataRowVersion.Original, Nothing))
            ' Current SystemID, used only by the trailing SELECT to read back the row just
            ' updated.
            .Add(New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID"))
        End With
        ' The WHERE clause is an optimistic concurrency check. It matches only if every compared
        ' column still holds the value read when the row was loaded. If another user changed one
        ' of them, no row is updated and the DataAdapter reports a concurrency failure instead of
        ' overwriting. DefaultPartLabel and DefaultRONote are set here but are not compared. The
        ' appended SELECT returns the saved row so the DataTable picks up the stored values.
        cmdSQLUpdate.CommandText = "UPDATE SystemControlTable SET SystemCode = @SystemCode, CompanyName = @CompanyName, Address1 = @Address1, Address2 = @Address2, Address3 = @Address3, PhoneNumber = @PhoneNumber, FaxNumber = @FaxNumber, CheckRecurringCharges = @CheckRecurringCharges, LastRecurringChargeDate = @LastRecurringChargeDate, DBVersion = @DBVersion, BackupDays = @BackupDays, LastBackupDate = @LastBackupDate, CompactDays = @CompactDays, LastCompactDate = @LastCompactDate, CheckPMs = @CheckPMs, BufferMiles = @BufferMiles, BufferHours = @BufferHours, BufferDays = @BufferDays, BufferGallons = @BufferGallons, BufferOther = @BufferOther, TaxInventory = @TaxInventory, TaxNonStock = @TaxNonStock, UseUnitTaxRate = @UseUnitTaxRate, FuelOutsidePurchase = @FuelOutsidePurchase, FuelCostPerUnit = @FuelCostPerUnit, FuelMaxMiles = @FuelMaxMiles, FuelMaxHours = @FuelMaxHours, FuelMaxOther = @FuelMaxOther, CountryCode = @CountryCode, PictureFilePath = @PictureFilePath, DefaultPartLabel = @DefaultPartLabel, UserName1 = @UserName1, UserName2 = @UserName2, UserName3 = @UserName3, UserName4 = @UserName4, UserName5 = @UserName5, UserName6 = @UserName6, UserName7 = @UserName7, UserName8 = @UserName8, UserName9 = @UserName9, DefaultRONote = @DefaultRONote, BillOnSaturday = @BillOnSaturday, BillOnSunday = @BillOnSunday, TrackerStartTime = @TrackerStartTime, TrackerStopTime = @TrackerStopTime, HoursForDailyRate = @HoursForDailyRate, DaysForWeeklyRate = @DaysForWeeklyRate, WeeksForMonthlyRate = @WeeksForMonthlyRate WHERE (SystemID = @Original_SystemID) AND (Address1 = @Original_Address1) AND (Address2 = @Original_Address2) AND (Address3 = @Original_Address3) AND (BackupDays = @Original_BackupDays) AND (BillOnSaturday = @Original_BillOnSaturday) AND (BillOnSunday = @Original_BillOnSunday) AND (BufferDays = @Original_BufferDays) AND (BufferGallons = @Original_BufferGallons) AND (BufferHours = @Original_BufferHours) AND (BufferMiles = @Original_BufferMiles) AND (BufferOther = @Original_BufferOther) AND (CheckPMs = @Original_CheckPMs) AND (CompactDays = @Original_CompactDays) AND (CompanyName = @Original_CompanyName) AND (CountryCode = @Original_CountryCode) AND (DBVersion = @Original_DBVersion) AND (DaysForWeeklyRate = @Original_DaysForWeeklyRate) AND (FaxNumber = @Original_FaxNumber) AND (FuelCostPerUnit = @Original_FuelCostPerUnit) AND (FuelMaxHours = @Original_FuelMaxHours) AND (FuelMaxMiles = @Original_FuelMaxMiles) AND (FuelMaxOther = @Original_FuelMaxOther) AND (FuelOutsidePurchase = @Original_FuelOutsidePurchase) AND (HoursForDailyRate = @Original_HoursForDailyRate) AND (LastBackupDate = @Original_LastBackupDate OR @Original_LastBackupDate IS NULL AND LastBackupDate IS NULL) AND (LastCompactDate = @Original_LastCompactDate OR @Original_LastCompactDate IS NULL AND LastCompactDate IS NULL) AND (LastRecurringChargeDate = @Original_LastRecurringChargeDate OR @Original_LastRecurringChargeDate IS NULL AND LastRecurringChargeDate IS NULL) AND (CheckRecurringCharges = @Original_CheckRecurringCharges) AND (PhoneNumber = @Original_PhoneNumber) AND (SystemCode = @Original_SystemCode) AND (TaxInventory = @Original_TaxInventory) AND (TaxNonStock = @Original_TaxNonStock) AND (TrackerStartTime = @Original_TrackerStartTime OR @Original_TrackerStartTime IS NULL AND TrackerStartTime IS NULL) AND (TrackerStopTime = @Original_TrackerStopTime OR @Original_TrackerStopTime IS NULL AND TrackerStopTime IS NULL) AND (UseUnitTaxRate = @Original_UseUnitTaxRate) AND (PictureFilePath = @Original_PictureFilePath) AND (UserName1 = @Original_UserName1) AND (UserName2 = @Original_UserName2) AND (UserName3 = @Original_UserName3) AND (UserName4 = @Original_UserName4) AND (UserName5 = @Original_UserName5) AND (UserName6 = @Original_UserName6) AND (UserName7 = @Original_UserName7) AND (UserName8 = @Original_UserName8) AND (UserName9 = @Original_UserName9) AND (WeeksForMonthlyRate = @Original_WeeksForMonthlyRate);" & GetBasicSelectCommand() & " WHERE (SystemID = @SystemID)"
    End Sub


    ''' <summary>
    ''' Browses forward from typed text. Because the rows are sorted by SystemCode, the first row
    ''' returned is the nearest code at or after Criteria.
    ''' </summary>
    Protected Overrides Sub CreateLookForward()
        ' Single quotes in Criteria are doubled so the value stays inside the SQL string literal.
        ' The >= returns the matching code and every later one in SystemCode order. For example,
        ' criteria "B" over codes "A", "BX" and "C" returns "BX" then "C".
        cmdSQLSelect.CommandText = GetBasicSelectCommand() + "Where SystemControlTable.SystemCode >= '" & Replace(Criteria, "'", "''") & "' Order By SystemCode;"
    End Sub
    ''' <summary>
    ''' Builds no text. cmdSQLSelect keeps whatever command an earlier Create method left in it.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
    End Sub
    ''' <summary>
    ''' For example, Criteria AB'C is sent as 'AB''C' and matches only a SystemCode of exactly AB'C.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        ' Exact match on SystemCode; quotes in Criteria are doubled as in CreateLookForward.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() + "Where SystemControlTable.SystemCode = '" & Replace(Criteria, "'", "''") + "' Order By SystemCode;"
    End Sub
    ''' <summary>
    ''' Builds no text, so a lookup by ID reuses whatever select command was last built here.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
    End Sub

    ''' <summary>
    ''' Copies the current DataRow into the fld fields, or fills the fields with new-record defaults
    ''' when there is no usable row. The defaults differ from the constructor's in the backup,
    ''' compact and rate periods, dates, tracker times, labels, country code, TaxNonStock and
    ''' FuelCostPerUnit.
    ''' </summary>
    Protected Overrides Sub GetCurrentRow()
        ' bError records only that the row is missing. It is not an error result returned to the
        ' caller.
        Dim bError As Boolean = False
        ' A row counts as missing when there is none, when it is detached from its table, or when
        ' its first column is DBNull. In each case the fields get new-record defaults instead of
        ' being read.
        If IsNothing(drCurrentRow) Then
            bError = True
        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            bError = True
        ElseIf (IsDBNull(drCurrentRow(0))) Then
            ' drCurrentRow(0) is the first column returned by SELECT *, so this test depends on
            ' the table's column order.
            bError = True
        End If
        ' A row in Deleted state passes the three tests above. Reading its current values throws
        ' DeletedRowInaccessibleException, and the drCurrentRow(0) test does so first.
        If Not bError Then
            'Fill Business Part data
            fldIntSystemID = drCurrentRow.Item("SystemID")
            ' Columns read here without an IsDBNull check must hold a value. With Option Strict
            ' Off, the implicit conversion of DBNull to String, Integer or Boolean throws
            ' InvalidCastException.
            fldStrSystemCode = drCurrentRow.Item("SystemCode")
            ' If a named column is absent from the loaded table, Item throws ArgumentException.
            fldStrAddress1 = drCurrentRow.Item("Address1")
            fldStrAddress2 = drCurrentRow.Item("Address2")
            fldStrAddress3 = drCurrentRow.Item("Address3")
            ' Bit columns arrive in the DataRow as Boolean, so these flags copy with no
            ' conversion.
            fldB_BillOnSaturday = drCurrentRow.Item("BillOnSaturday")
            fldB_BillOnSunday = drCurrentRow.Item("BillOnSunday")
            fldB_CheckPMs = drCurrentRow.Item("CheckPMs")
            fldB_CheckRecurringCharges = drCurrentRow.Item("CheckRecurringCharges")
            fldStrCompanyName = drCurrentRow.Item("CompanyName")
            ' BackupDays and CompactDays land in fldIntDaysBackup and fldIntDaysCompact. A stored
            ' 0 comes through as 0, not as the no-row defaults 4 and 7.
            fldIntDaysBackup = drCurrentRow.Item("BackupDays")
            fldIntDaysCompact = drCurrentRow.Item("CompactDays")
            ' fldIntDaysPMCheck is not among the fields read here, so it keeps its value from
            ' before the load.
            fldIntBufferDays = drCurrentRow.Item("BufferDays")
            fldIntBufferMiles = drCurrentRow.Item("BufferMiles")
            fldIntBufferHours = drCurrentRow.Item("BufferHours")
            fldIntBufferGallons = drCurrentRow.Item("BufferGallons")
            fldIntBufferOther = drCurrentRow.Item("BufferOther")
            ' The three rate periods are read as stored. A stored 0 is kept, since only the no-row
            ' branch supplies 4, 7 and 24.
            fldIntWeeksMonthlyRate = drCurrentRow.Item("WeeksForMonthlyRate")
            fldIntDaysWeeklyRate = drCurrentRow.Item("DaysForWeeklyRate")
            fldIntHoursDailyRate = drCurrentRow.Item("HoursForDailyRate")
            ' Fax and phone read with no DBNull check, the same as the address columns.
            fldStrFaxNumber = drCurrentRow.Item("FaxNumber")
            fldStrPhoneNumber = drCurrentRow.Item("PhoneNumber")
            ' Only the three last-run dates and the two tracker times tolerate NULL; a NULL date
            ' loads as today.
            If Not IsDBNull(drCurrentRow.Item("LastBackupDate")) Then
                ' A loaded date keeps its time of day in the field. Only SaveCurrentRow's short
                ' date text trims it.
                fldDateLastBackup = drCurrentRow.Item("LastBackupDate")
            Else : fldDateLastBackup = Today
            End If
            If Not IsDBNull(drCurrentRow.Item("LastCompactDate")) Then
                ' LastCompactDate follows the same NULL-to-today rule as LastBackupDate.
                fldDateLastCompact = drCurrentRow.Item("LastCompactDate")
            Else : fldDateLastCompact = Today
            End If
            If Not IsDBNull(drCurrentRow.Item("LastRecurringChargeDate")) Then
                ' LastRecurringChargeDate follows the same rule. fldDateLastPMCheck has no column
                ' and is not read.
                fldDateLastRecurringCharges = drCurrentRow.Item("LastRecurringChargeDate")
            Else : fldDateLastRecurringCharges = Today
            End If
            ' TaxInventory fills fldB_TaxOnInventory directly from its bit.
            fldB_TaxOnInventory = drCurrentRow.Item("TaxInventory")
            ' A NULL tracker time loads as noon, the same value a new record gets.
            If Not IsDBNull(drCurrentRow.Item("TrackerStartTime")) Then
                ' A stored tracker time arrives as a full DateTime with whatever date part the
                ' column holds. Only its hours and minutes survive the next save.
                fldTimeTrackerStart = drCurrentRow.Item("TrackerStartTime")
            Else : fldTimeTrackerStart = CDate("12:00:00")
            End If
            If Not IsDBNull(drCurrentRow.Item("TrackerStopTime")) Then
                fldTimeTrackerStop = drCurrentRow.Item("TrackerStopTime")
            Else : fldTimeTrackerStop = CDate("12:00:00")
            End If
            ' PictureFilePath and DefaultPartLabel are read with no DBNull check. DefaultPartLabel
            ' may hold any text up to 30 characters, not only the typeAvery constants.
            fldPictureFilePath = drCurrentRow.Item("PictureFilePath")
            fldDefaultPartLabel = drCurrentRow.Item("DefaultPartLabel")
            ' The user-name labels load as stored. The "User Defined n:" texts appear only when
            ' there is no row.
            fldUserName1 = drCurrentRow.Item("UserName1")
            fldUserName2 = drCurrentRow.Item("UserName2")
            fldUserName3 = drCurrentRow.Item("UserName3")
            fldUserName4 = drCurrentRow.Item("UserName4")
            fldUserName5 = drCurrentRow.Item("UserName5")
            fldUserName6 = drCurrentRow.Item("UserName6")
            fldUserName7 = drCurrentRow.Item("UserName7")
            fldUserName8 = drCurrentRow.Item("UserName8")
            fldUserName9 = drCurrentRow.Item("UserName9")
            ' DefaultRONote is read with no DBNull check, so an empty note must be stored as "",
            ' not NULL, for the load to succeed.
            fldStrDefaultRONote = drCurrentRow.Item("DefaultRONote")
            ' fldStrROSort is not read here, so it keeps its value from before the load.
            fldStrDbVersion = drCurrentRow.Item("DBVersion")
            fldB_TaxNonStock = drCurrentRow.Item("TaxNonStock")
            fldB_UseUnitTaxRate = drCurrentRow.Item("UseUnitTaxRate")
            fldB_OutsidePurchaseFuel = drCurrentRow.Item("FuelOutsidePurchase")
            fldB_CostPerUnitFuel = drCurrentRow.Item("FuelCostPerUnit")
            ' The country code loads as stored, with no check against cUSA or cAustrailia.
            fldStrCountryCode = drCurrentRow.Item("CountryCode")
            fldIntMaxMiles = drCurrentRow.Item("FuelMaxMiles")
            fldIntMaxHours = drCurrentRow.Item("FuelMaxHours")
            ' The fuel maximums are the last columns read. SystemID, read first, is the one the
            ' update and delete commands use as key.
            fldIntMaxOther = drCurrentRow.Item("FuelMaxOther")
        Else
            'Set values to a new row
            fldIntSystemID = 0
            ' SystemID 0 marks a record with no stored row. The insert command never sends it, and
            ' the database assigns the real ID.
            fldStrSystemCode = Space(0)
            fldStrAddress1 = Space(0)
            fldStrAddress2 = Space(0)
            fldStrAddress3 = Space(0)
            ' New records bill on weekends and check PMs and recurring charges, the same as the
            ' constructor.
            fldB_BillOnSaturday = True
            fldB_BillOnSunday = True
            fldB_CheckPMs = True
            fldB_CheckRecurringCharges = True
            fldStrCompanyName = Space(0)
            ' A record with no stored row gets backup and compact intervals of 4 and 7 days, while
            ' the constructor leaves both at 0.
            fldIntDaysBackup = 4
            fldIntDaysCompact = 7
            ' The five buffers are 0 for a new record, as in the constructor.
            fldIntBufferDays = 0
            fldIntBufferMiles = 0
            fldIntBufferHours = 0
            fldIntBufferGallons = 0
            fldIntBufferOther = 0
            ' Rental-rate periods default to 4 weeks for a monthly rate, 7 days for a weekly rate
            ' and 24 hours for a daily rate.
            fldIntWeeksMonthlyRate = 4
            fldIntDaysWeeklyRate = 7
            fldIntHoursDailyRate = 24
            ' Fax and phone start empty, as in the constructor.
            fldStrFaxNumber = Space(0)
            fldStrPhoneNumber = Space(0)
            ' Today carries no time of day, so these defaults already equal what SaveCurrentRow's
            ' short date text would store.
            fldDateLastBackup = Today
            fldDateLastCompact = Today
            fldDateLastRecurringCharges = Today
            fldB_TaxOnInventory = False
            ' Noon is also the value substituted for a NULL tracker time on load, so an unset time
            ' always appears as 12:00.
            fldTimeTrackerStart = CDate("12:00:00")
            fldTimeTrackerStop = CDate("12:00:00")
            ' The picture path starts empty, as in the constructor.
            fldPictureFilePath = Space(0)
            ' Each default label is 15 characters, within the 30-character UserName columns.
            fldUserName1 = "User Defined 1:"
            ' The nine labels differ only in their digit, from "User Defined 1:" to "User Defined
            ' 9:".
            fldUserName2 = "User Defined 2:"
            fldUserName3 = "User Defined 3:"
            fldUserName4 = "User Defined 4:"
            fldUserName5 = "User Defined 5:"
            fldUserName6 = "User Defined 6:"
            fldUserName7 = "User Defined 7:"
            fldUserName8 = "User Defined 8:"
            fldUserName9 = "User Defined 9:"
            ' The RO note starts empty, so a new row saves "" into DefaultRONote and reloads
            ' without a DBNull failure.
            fldStrDefaultRONote = Space(0)
            ' New records default to the dot-matrix label type and the USA country code.
            fldDefaultPartLabel = typeAvery4011
            ' DBVersion starts empty on both default paths.
            fldStrDbVersion = Space(0)
            ' Non-stock items are taxed and fuel is costed per unit by default here, unlike the
            ' constructor, which sets both False.
            fldB_TaxNonStock = True
            ' Unit tax rate and outside fuel purchase stay off by default on both paths.
            fldB_UseUnitTaxRate = False
            fldB_OutsidePurchaseFuel = False
            fldB_CostPerUnitFuel = True
            fldStrCountryCode = cUSA
            ' The three fuel maximums start at 0, as in the constructor.
            fldIntMaxMiles = 0
            fldIntMaxHours = 0
            fldIntMaxOther = 0
        End If
    End Sub

    ''' <summary>
    ''' Copies the fld fields back into drCurrentRow, the reverse of GetCurrentRow. drCurrentRow
    ''' must be set first, since Item on Nothing throws NullReferenceException. SystemID is not
    ''' written, so the key stays as loaded or as the insert read-back supplies it. On a loaded row,
    ''' the first assignment marks it Modified and its Original version is kept for the update's
    ''' WHERE clause.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        'Save Business Part data to Datatable
        drCurrentRow.Item("SystemCode") = fldStrSystemCode
        drCurrentRow.Item("Address1") = fldStrAddress1
        drCurrentRow.Item("Address2") = fldStrAddress2
        drCurrentRow.Item("Address3") = fldStrAddress3
        drCurrentRow.Item("BillOnSaturday") = fldB_BillOnSaturday
        drCurrentRow.Item("BillOnSunday") = fldB_BillOnSunday
        drCurrentRow.Item("CheckPMs") = fldB_CheckPMs
        drCurrentRow.Item("CheckRecurringCharges") = fldB_CheckRecurringCharges
        drCurrentRow.Item("CompanyName") = fldStrCompanyName
        ' BackupDays and CompactDays take fldIntDaysBackup and fldIntDaysCompact.
        ' fldIntDaysPMCheck has no column and is not written.
        drCurrentRow.Item("BackupDays") = fldIntDaysBackup
        drCurrentRow.Item("CompactDays") = fldIntDaysCompact
        drCurrentRow.Item("BufferDays") = fldIntBufferDays
        drCurrentRow.Item("BufferMiles") = fldIntBufferMiles
        drCurrentRow.Item("BufferHours") = fldIntBufferHours
        drCurrentRow.Item("BufferGallons") = fldIntBufferGallons
        drCurrentRow.Item("BufferOther") = fldIntBufferOther
        ' The three rate periods are written under their column names WeeksForMonthlyRate,
        ' DaysForWeeklyRate and HoursForDailyRate.
        drCurrentRow.Item("WeeksForMonthlyRate") = fldIntWeeksMonthlyRate
        drCurrentRow.Item("DaysForWeeklyRate") = fldIntDaysWeeklyRate
        drCurrentRow.Item("HoursForDailyRate") = fldIntHoursDailyRate
        ' Fax and phone are written as they are. Any width limit applies only when the command
        ' parameters send them.
        drCurrentRow.Item("FaxNumber") = fldStrFaxNumber
        drCurrentRow.Item("PhoneNumber") = fldStrPhoneNumber
        ' ToShortDateString formats with the current culture and drops the time of day, so a
        ' backup taken at 14:30 is saved as midnight of that day.
        drCurrentRow.Item("LastBackupDate") = fldDateLastBackup.ToShortDateString
        ' LastCompactDate and LastRecurringChargeDate get the same date-only text as
        ' LastBackupDate. fldDateLastPMCheck is not written.
        drCurrentRow.Item("LastCompactDate") = fldDateLastCompact.ToShortDateString
        drCurrentRow.Item("LastRecurringChargeDate") = fldDateLastRecurringCharges.ToShortDateString
        ' TaxInventory takes fldB_TaxOnInventory.
        drCurrentRow.Item("TaxInventory") = fldB_TaxOnInventory
        ' Short time text keeps hours and minutes only, so 08:15:42 is saved as 08:15.
        drCurrentRow.Item("TrackerStartTime") = fldTimeTrackerStart.ToShortTimeString
        ' TrackerStopTime is trimmed to hours and minutes in the same way as TrackerStartTime.
        drCurrentRow.Item("TrackerStopTime") = fldTimeTrackerStop.ToShortTimeString
        ' The picture path and default part label are written without any check against the
        ' typeAvery constants.
        drCurrentRow.Item("PictureFilePath") = fldPictureFilePath
        drCurrentRow.Item("DefaultPartLabel") = fldDefaultPartLabel
        drCurrentRow.Item("UserName1") = fldUserName1
        drCurrentRow.Item("UserName2") = fldUserName2
        drCurrentRow.Item("UserName3") = fldUserName3
        drCurrentRow.Item("UserName4") = fldUserName4
        drCurrentRow.Item("UserName5") = fldUserName5
        drCurrentRow.Item("UserName6") = fldUserName6
        drCurrentRow.Item("UserName7") = fldUserName7
        drCurrentRow.Item("UserName8") = fldUserName8
        drCurrentRow.Item("UserName9") = fldUserName9
        ' DefaultRONote is written even though neither concurrency WHERE clause compares it.
        drCurrentRow.Item("DefaultRONote") = fldStrDefaultRONote
        ' fldStrROSort has no column and is not written.
        drCurrentRow.Item("DBVersion") = fldStrDbVersion
        drCurrentRow.Item("TaxNonStock") = fldB_TaxNonStock
        drCurrentRow.Item("UseUnitTaxRate") = fldB_UseUnitTaxRate
        drCurrentRow.Item("FuelOutsidePurchase") = fldB_OutsidePurchaseFuel
        drCurrentRow.Item("FuelCostPerUnit") = fldB_CostPerUnitFuel
        ' The country code is written as it is, with no check against cUSA or cAustrailia.
        drCurrentRow.Item("CountryCode") = fldStrCountryCode
        drCurrentRow.Item("FuelMaxMiles") = fldIntMaxMiles
        drCurrentRow.Item("FuelMaxHours") = fldIntMaxHours
        ' The fuel maximums are the last values copied. Every fld field with a column has now been
        ' written except fldIntSystemID.
        drCurrentRow.Item("FuelMaxOther") = fldIntMaxOther

    End Sub

    ''' <summary>
    ''' Ignores Value and returns at once. A code picked in a lookup therefore never adds a row to
    ''' this table.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
        ' keep get system from lookup from adding to the dt
        Exit Sub
    End Sub

    ''' <summary>
    ''' A Get with no Return yields the type's default, so this returns Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
        End Get
    End Property

    ''' <summary>
    ''' TableName is set before InitializeDataTable is called.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        ' InitializeDataTable runs with TableName already set to SystemControlTable.
        TableName = "SystemControlTable"
        ' Builds the DataTable after TableName is set.
        InitializeDataTable()
    End Sub

    ''' <summary>
    ''' Ignores dg, so no grid is bound to this table.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        ' Don't need to set DG for SystemControlTable

    End Sub

    ''' <summary>
    ''' A Get with no Return yields the type's default, so this returns 0.
    ''' </summary>
    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
        End Get
    End Property

End Class
