' Moves rows of UnitStatisticsTable, joined to UnitMasterTable for the unit code and active flag,
' between SQL Server and a set of public fields, and builds the select, insert, update and delete
' commands that the clsTableStandard base runs. GetBasicSelectCommand supplies the shared SELECT
' and join. CreateSelectCommand and CreateLookID append WHERE clauses to it, and the insert and
' update batches append it again to read the saved row back. GetCurrentRow copies the current
' DataRow into the fld fields, and SaveCurrentRow copies them back while forcing StatDate to the
' first of its month. InitializeClass registers the filter, sort and search names that
' CreateSelectCommand later switches on, and SetDataGrid lays out grid columns for the same table
' name.
Imports System.Data.SqlClient

''' <summary>
''' Each instance holds one current statistics row in its fld fields. The overrides below fill in
''' the base class's dtMaster, dsMaster1, drCurrentRow and cmdSQL commands, so each column name must
''' agree across CreateTable, the SQL text, the parameter source columns and the two row copy
''' routines.
''' </summary>
Public Class clsUnitStatisticsTable
    Inherits clsTableStandard

#Region " Public Constants "
    ''' <summary>
    ''' This is the only sort order InitializeClass registers. CreateSelectCommand always orders by
    ''' UnitMasterTable.UnitCode and then by StatDate descending, whatever SortOrder holds.
    ''' </summary>
    Public Const sortUnitCode As String = "UNIT CODE"

#End Region

#Region " Public Fields "
    ' ********************************************************************************************
    '   Variables for each column in the Database Table
    ' ********************************************************************************************
    Public fldIntUnitStatisticsID As Integer
    ''' <summary>
    ''' This is the link into UnitMasterTable. The INNER JOIN in GetBasicSelectCommand uses it, so a
    ''' statistics row whose UnitID has no unit row is never returned. SaveCurrentRow writes it, and
    ''' CreateLookID puts it into its WHERE text.
    ''' </summary>
    Public fldIntUnitID As Integer
    ''' <summary>
    ''' Filled from UnitMasterTable.UnitCode through the join. SaveCurrentRow never writes it back,
    ''' so changing it does not change saved data.
    ''' </summary>
    Public fldStrUnitCode As String
    ''' <summary>
    ''' Also comes from UnitMasterTable through the join and is not saved by SaveCurrentRow. The
    ''' ACTIVE filter in CreateSelectCommand tests the same database column.
    ''' </summary>
    Public fldB_Active As Boolean
    ''' <summary>
    ''' Holds whatever date the caller sets, but SaveCurrentRow stores only its year and month with
    ''' day 1. CreateLookID matches StatDate exactly, so a lookup must use the first of the month to
    ''' find a saved row.
    ''' </summary>
    Public fldDStatDate As Date
    ''' <summary>
    ''' All Sng fields are Single, while CreateTable types the columns Double and the commands send
    ''' them as Money. Values are converted at each of these boundaries.
    ''' </summary>
    Public fldSngPartCost As Single
    Public fldSngLaborCost As Single
    Public fldSngOtherCost As Single
    Public fldSngAccountingCost As Single
    Public fldSngOilCost As Single
    Public fldSngOilQty As Single
    Public fldSngFuelCost As Single
    Public fldSngFuelQty As Single
    Public fldSngTransmissionCost As Single
    Public fldSngTransmissionQty As Single
    Public fldSngDifferentialCost As Single
    Public fldSngDifferentialQty As Single
    Public fldSngHydraulicCost As Single
    Public fldSngHydraulicQty As Single
    Public fldSngOtherFluidCost As Single
    Public fldSngOtherFluidQty As Single
    Public fldSngMiles As Single
    Public fldSngHours As Single
    Public fldSngOther As Single
    ''' <summary>
    ''' Kept as a Single like the cost fields and sent as Money, so fractions of a minute travel
    ''' with up to four decimal places.
    ''' </summary>
    Public fldSngDownMinutes As Single
    Public fldSngRevenue As Single

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Runs the base constructor before giving the fields their defaults. These defaults match the
    ''' empty-row branch of GetCurrentRow except for StatDate.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' ********************************************************************************************
        '   Initialize the fields
        ' ********************************************************************************************
        fldIntUnitStatisticsID = 0
        fldIntUnitID = 0
        ' Space(0) gives an empty string, so fldStrUnitCode starts empty rather than Nothing.
        fldStrUnitCode = Space(0)
        ' New objects start as active, the same default GetCurrentRow uses for an empty row.
        fldB_Active = True
        ' CDate(Nothing) yields Date's default value, midnight on the first day of year 1.
        ' GetCurrentRow instead uses the first of the current month for an empty row.
        fldDStatDate = CDate(Nothing)
        fldSngPartCost = 0
        fldSngLaborCost = 0
        fldSngOtherCost = 0

        fldSngAccountingCost = 0
        fldSngOilCost = 0
        fldSngOilQty = 0
        fldSngFuelCost = 0
        fldSngFuelQty = 0
        fldSngTransmissionCost = 0
        fldSngTransmissionQty = 0
        fldSngDifferentialCost = 0
        fldSngDifferentialQty = 0
        fldSngHydraulicCost = 0
        fldSngHydraulicQty = 0
        fldSngOtherFluidCost = 0
        fldSngOtherFluidQty = 0


        fldSngMiles = 0
        fldSngHours = 0
        fldSngOther = 0
        fldSngDownMinutes = 0
        fldSngRevenue = 0


    End Sub

#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Defines the in-memory columns in the order that the index-1 check in GetCurrentRow relies
    ''' on: UnitStatisticsID at 0 and UnitID at 1. These names are also the SourceColumn names bound
    ''' by every command parameter, so renaming one means changing it in the SQL, in the parameters
    ''' and in both row copy routines.
    ''' </summary>
    Protected Overrides Sub CreateTable()
        ' ********************************************************************************************
        '   Creates the Tables, Columns and Relationships 
        ' ********************************************************************************************

        With dtMaster.Columns
            ' UnitStatisticsID is the identity key that the insert and update batches select by.
            ' It has no insert parameter because the database assigns it.
            .Add("UnitStatisticsID", Type.GetType("System.Int32"))
            .Add("UnitID", Type.GetType("System.Int32"))
            .Add("StatDate", Type.GetType("System.DateTime"))
            ' Cost and quantity columns are Double in memory, although the fields are Single and
            ' the parameters are Money.
            .Add("PartCost", Type.GetType("System.Double"))
            .Add("LaborCost", Type.GetType("System.Double"))
            .Add("OtherCost", Type.GetType("System.Double"))
            .Add("AccountingCost", Type.GetType("System.Double"))
            .Add("OilCost", Type.GetType("System.Double"))
            .Add("OilQty", Type.GetType("System.Double"))
            .Add("OtherFluidCost", Type.GetType("System.Double"))
            .Add("OtherFluidQty", Type.GetType("System.Double"))
            .Add("FuelCost", Type.GetType("System.Double"))
            .Add("FuelQty", Type.GetType("System.Double"))
            .Add("TransmissionCost", Type.GetType("System.Double"))
            .Add("TransmissionQty", Type.GetType("System.Double"))
            .Add("DifferentialCost", Type.GetType("System.Double"))
            .Add("DifferentialQty", Type.GetType("System.Double"))
            .Add("HydraulicCost", Type.GetType("System.Double"))
            .Add("HydraulicQty", Type.GetType("System.Double"))
            .Add("Miles", Type.GetType("System.Double"))
            .Add("Hours", Type.GetType("System.Double"))
            .Add("Other", Type.GetType("System.Double"))
            .Add("DownMinutes", Type.GetType("System.Double"))
            .Add("Revenue", Type.GetType("System.Double"))
            ' SystemID is placed last. SaveCurrentRow fills it from the base class's SystemID, and
            ' both CreateSelectCommand and CreateLookID filter on it, so searches and ID lookups
            ' return only the current system's rows.
            .Add("SystemID", Type.GetType("System.Int32"))
        End With

        ' The table name must equal the MappingName that SetDataGrid gives its table style,
        ' because a DataGrid applies a style only to a table whose name matches.
        dtMaster.TableName = "UnitStatisticsTable"
        ' Adds the table to the base class's data set so it can be reached through dsMaster1 by
        ' this name.
        dsMaster1.Tables.Add(dtMaster)

    End Sub

    ''' <summary>
    ''' Builds the shared SELECT with no WHERE clause, and each caller appends its own filter. TOP
    ''' uses intMaxRecords, so with a value of 50 at most 50 rows come back whatever the criteria.
    ''' The INNER JOIN adds UnitCode and Active from UnitMasterTable and drops statistics rows that
    ''' have no matching unit. The text ends in a space so an appended WHERE keeps its separator.
    ''' </summary>
    Protected Overrides Function GetBasicSelectCommand() As String
        ' ********************************************************************************************
        '   Returns the SQL to Get the Records -- Same Statement is used a few times
        ' ********************************************************************************************

        GetBasicSelectCommand = "SELECT TOP " & _
                                intMaxRecords.ToString & _
                                " UnitStatisticsTable.SystemID, UnitStatisticsTable.UnitStatisticsID, UnitStatisticsTable.UnitID, UnitStatisticsTable.StatDate, UnitStatisticsTable.PartCost, UnitStatisticsTable.LaborCost, UnitStatisticsTable.OtherCost, UnitStatisticsTable.AccountingCost, UnitStatisticsTable.OilCost, UnitStatisticsTable.OilQty, UnitStatisticsTable.FuelCost, UnitStatisticsTable.FuelQty, UnitStatisticsTable.TransmissionCost, UnitStatisticsTable.TransmissionQty, UnitStatisticsTable.DifferentialCost, UnitStatisticsTable.DifferentialQty, UnitStatisticsTable.HydraulicCost, UnitStatisticsTable.HydraulicQty, UnitStatisticsTable.OtherFluidCost, UnitStatisticsTable.OtherFluidQty, UnitStatisticsTable.Miles, UnitStatisticsTable.Hours, UnitStatisticsTable.Other, UnitStatisticsTable.DownMinutes, UnitStatisticsTable.Revenue, " & _
                                "UnitMasterTable.UnitCode, UnitMasterTable.Active FROM UnitStatisticsTable INNER JOIN UnitMasterTable ON UnitStatisticsTable.UnitID = UnitMasterTable.UnitID "


    End Function

    ''' <summary>
    ''' Binds each parameter to the Original version of its column, so the values sent are the ones
    ''' the row held when it was loaded, not edits made since. The WHERE clause then requires every
    ''' column to still match those values. If anyone changed one of them in the meantime, the
    ''' DELETE affects zero rows, and a DataAdapter reports that as a concurrency failure instead of
    ''' removing the changed data.
    ''' </summary>
    Protected Overrides Sub CreateDeleteCommand()
        ' ********************************************************************************************
        '   Purpose:  This routine creates the Parameters for the 
        '             delete command using the parameters collection.
        '
        '   Parameters: 
        '   Returns:  Nothing
        ' ********************************************************************************************
        With cmdSQLDelete
            ' myParm is reused for every parameter. Each New creates a fresh object, so
            ' reassigning it does not alter parameters already added.
            Dim myParm As System.Data.SqlClient.SqlParameter

            With .Parameters


                ' SqlClient matches parameters by name, so the order in which they are added need
                ' not follow the order of the WHERE text. Precision and scale of 0 matter only for
                ' decimal types and do not affect these Int and Money parameters.
                myParm = New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_UnitStatisticsID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitStatisticsID", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                ' Costs, quantities, miles, hours and minutes are all compared as Money, a type
                ' with four decimal places, before being tested for equality against the stored
                ' column.
                myParm = New System.Data.SqlClient.SqlParameter("@Original_AccountingCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccountingCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_DifferentialCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DifferentialCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_DifferentialQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DifferentialQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_DownMinutes", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DownMinutes", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_FuelCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_FuelQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_Hours", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Hours", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_HydraulicCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HydraulicCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_HydraulicQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HydraulicQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_LaborCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LaborCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_Miles", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Miles", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OilCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OilCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OilQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OilQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OtherFluidCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OtherFluidCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OtherFluidQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OtherFluidQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Original_Other", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Other", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_PartCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_Revenue", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Revenue", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                ' StatDate is compared as a DateTime. For rows saved through SaveCurrentRow, the
                ' original value is the first of the month at midnight.
                myParm = New System.Data.SqlClient.SqlParameter("@Original_StatDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StatDate", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OtherCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OtherCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_TransmissionCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransmissionCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_TransmissionQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransmissionQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                ' UnitStatisticsID, the identity that the insert reads back, picks out the row.
                ' The other equalities, this one included, only detect changes made since the row
                ' was read.
                myParm = New System.Data.SqlClient.SqlParameter("@Original_UnitID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

            End With
            'Need to verify the concurrency record so we use the original elements in the WHERE condition
            .CommandText = "DELETE FROM UnitStatisticsTable WHERE " & _
            "(SystemID = @Original_SystemID) AND " & _
            "(UnitStatisticsID = @Original_UnitStatisticsID) AND " & _
            "(AccountingCost = @Original_AccountingCost) AND " & _
            "(DifferentialCost = @Original_DifferentialCost) AND " & _
            "(DifferentialQty = @Original_DifferentialQty) AND " & _
            "(DownMinutes = @Original_DownMinutes) AND " & _
            "(FuelCost = @Original_FuelCost) AND " & _
            "(FuelQty = @Original_FuelQty) AND " & _
            "(Hours = @Original_Hours) AND " & _
            "(HydraulicCost = @Original_HydraulicCost) AND " & _
            "(HydraulicQty = @Original_HydraulicQty) AND " & _
            "(LaborCost = @Original_LaborCost) AND " & _
            "(Miles = @Original_Miles) AND " & _
            "(OilCost = @Original_OilCost) AND " & _
            "(OilQty = @Original_OilQty) AND " & _
            "(OtherFluidCost = @Original_OtherFluidCost) AND " & _
            "(OtherFluidQty = @Original_OtherFluidQty) AND " & _
            "(Other = @Original_Other) AND " & _
            "(PartCost = @Original_PartCost) AND " & _
            "(Revenue = @Original_Revenue) AND " & _
            "(StatDate = @Original_StatDate) AND " & _
            "(OtherCost = @Original_OtherCost) AND " & _
            "(TransmissionCost = @Original_TransmissionCost) AND " & _
            "(TransmissionQty = @Original_TransmissionQty) AND " & _
            "(UnitID = @Original_UnitID)"

        End With
    End Sub

    Protected Overrides Sub CreateInsertCommand()
        ' ********************************************************************************************
        '   Purpose:  This routine creates the Parameters for the 
        '             insert command using the parameters collection.
        '
        '   Parameters: 
        '   Returns:  Nothing
        ' ********************************************************************************************
        With cmdSQLInsert
            Dim myParm As System.Data.SqlClient.SqlParameter

            With .Parameters
                ' This four-argument constructor leaves SourceVersion at Current, so inserts send
                ' the values SaveCurrentRow just wrote into the row.
                myParm = New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@UnitID", System.Data.SqlDbType.Int, 4, "UnitID")
                .Add(myParm)
                ' StatDate goes out as a DateTime holding the first-of-month value that
                ' SaveCurrentRow assigned.
                myParm = New System.Data.SqlClient.SqlParameter("@StatDate", System.Data.SqlDbType.DateTime, 8, "StatDate")
                .Add(myParm)
                ' Each Double column is sent as Money, a type that keeps four decimal places.
                myParm = New System.Data.SqlClient.SqlParameter("@PartCost", System.Data.SqlDbType.Money, 8, "PartCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@LaborCost", System.Data.SqlDbType.Money, 8, "LaborCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OtherCost", System.Data.SqlDbType.Money, 8, "OtherCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@AccountingCost", System.Data.SqlDbType.Money, 8, "AccountingCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OilCost", System.Data.SqlDbType.Money, 8, "OilCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OilQty", System.Data.SqlDbType.Money, 8, "OilQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OtherFluidCost", System.Data.SqlDbType.Money, 8, "OtherFluidCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OtherFluidQty", System.Data.SqlDbType.Money, 8, "OtherFluidQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@FuelCost", System.Data.SqlDbType.Money, 8, "FuelCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@FuelQty", System.Data.SqlDbType.Money, 8, "FuelQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@TransmissionCost", System.Data.SqlDbType.Money, 8, "TransmissionCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@TransmissionQty", System.Data.SqlDbType.Money, 8, "TransmissionQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@DifferentialCost", System.Data.SqlDbType.Money, 8, "DifferentialCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@DifferentialQty", System.Data.SqlDbType.Money, 8, "DifferentialQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@HydraulicCost", System.Data.SqlDbType.Money, 8, "HydraulicCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@HydraulicQty", System.Data.SqlDbType.Money, 8, "HydraulicQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Miles", System.Data.SqlDbType.Money, 8, "Miles")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Hours", System.Data.SqlDbType.Money, 8, "Hours")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Other", System.Data.SqlDbType.Money, 8, "Other")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@DownMinutes", System.Data.SqlDbType.Money, 8, "DownMinutes")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Revenue", System.Data.SqlDbType.Money, 8, "Revenue")
                .Add(myParm)
            End With

            ' @@IDENTITY gives the last identity value produced on this connection. The following
            ' SELECT uses it to fetch the inserted row together with its joined unit columns.
            .CommandText = "INSERT INTO UnitStatisticsTable(SystemID, UnitID, StatDate, PartCost, LaborCost, OtherCost, AccountingCost, OilCost, OilQty, OtherFluidCost, OtherFluidQty, FuelCost, FuelQty, TransmissionCost, TransmissionQty, DifferentialCost, DifferentialQty, HydraulicCost, HydraulicQty, Miles, Hours, Other, DownMinutes, Revenue) VALUES (@SystemID, @UnitID, @StatDate, @PartCost, @LaborCost, @OtherCost, @AccountingCost, @OilCost, @OilQty, @OtherFluidCost, @OtherFluidQty, @FuelCost, @FuelQty, @TransmissionCost, @TransmissionQty, @DifferentialCost, @DifferentialQty, @HydraulicCost, @HydraulicQty, @Miles, @Hours, @Other, @DownMinutes, @Revenue);  " & GetBasicSelectCommand() & " WHERE (UnitStatisticsID = @@IDENTITY)"

        End With
    End Sub

    Protected Overrides Sub CreateSelectCommand()
        ' ********************************************************************************************
        '   Purpose:  This routine creates the Parameters for the 
        '             select command using the parameters collection.
        '
        '   Parameters: 
        '   Returns:  Nothing
        ' ********************************************************************************************
        Dim strSearch As String
        ' Space(0) yields an empty string, so strSearch starts empty rather than Nothing.
        strSearch = Space(0)

        ' strTypeSearch holds the search name chosen from colSearches. Only EXACT and CONTAINS
        ' have their own cases; every other name takes the >= branch.
        Select Case strTypeSearch

            ' Exact match: the criteria TR10 returns rows whose unit code equals TR10, every month
            ' of that unit, newest first.
            Case "EXACT"
                ' Specified a Unit code
                strSearch = " Where UnitMasterTable.UnitCode  = @Criteria "

            ' The % wildcards on both sides make this a substring match, so the criteria 10 finds
            ' TR10, 10A and X105. Any % or _ characters typed into the criteria also act as LIKE
            ' wildcards.
            Case "CONTAINS"
                ' Unit codes which contain the characters entered
                strSearch = " Where UnitMasterTable.UnitCode Like '%' + @Criteria + '%' "


            ' Every other search name lands here, including FIND FIRST from InitializeClass. The
            ' criteria TR returns TR, TR10, TX1 and every code that sorts after them. Together
            ' with the ascending order and TOP, this makes the list begin at the first code not
            ' below TR.
            Case Else
                ' From the value entered find all Units which start with those 
                ' characters and find the characters 

                strSearch = " Where UnitMasterTable.UnitCode  >= @Criteria "

        End Select

        ' Filter is compared with the literals registered in InitializeClass. ACTIVE adds a
        ' condition, while NO FILTER, like any other value, falls through to Case Else.
        Select Case Filter

            Case "ACTIVE"
                ' Active = 1 tests the bit column for true, so inactive units and their statistics
                ' are left out.
                strSearch = strSearch & " AND UnitMasterTable.Active = 1 "

            Case Else
                'No Filtering

        End Select

        ' SystemID goes in as literal text. CStr of an Integer gives only digits, so 3 produces
        ' (UnitStatisticsTable.SystemID = 3).
        strSearch = strSearch & " AND (UnitStatisticsTable.SystemID = " & CStr(SystemID) & ") "

        With cmdSQLSelect.Parameters
            ' The same cmdSQLSelect is rebuilt on every call, so an earlier @Criteria is removed
            ' first to keep a single parameter of that name.
            If .Contains("@Criteria") Then .RemoveAt("@Criteria")
            ' Concatenating with an empty string turns a Nothing Criteria into an empty string, so
            ' the parameter always has a value. An empty criteria matches every non-null code
            ' under FIND FIRST and CONTAINS, but only blank codes under EXACT.
            .Add("@Criteria", System.Data.SqlDbType.NVarChar).Value = Criteria & ""
        End With

        ' Rows are ordered by unit code and then by StatDate descending, so each unit's latest
        ' month comes first within its group.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & strSearch & " Order By UnitMasterTable.UnitCode, UnitStatisticsTable.StatDate DESC;"


    End Sub

    Protected Overrides Sub CreateUpdateCommand()
        ' ********************************************************************************************
        '   Purpose:  This routine creates the Parameters for the
        '             update command using the parameter collection.
        '
        '   Parameters: 
        '   Returns:  Nothing
        ' ********************************************************************************************
        With cmdSQLUpdate
            Dim myParm As System.Data.SqlClient.SqlParameter

            With .Parameters
                ' The SET list includes SystemID and UnitID, so changing fldIntUnitID and saving
                ' moves this month's figures to another unit.
                myParm = New System.Data.SqlClient.SqlParameter("@SystemID", System.Data.SqlDbType.Int, 4, "SystemID")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@UnitID", System.Data.SqlDbType.Int, 4, "UnitID")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@StatDate", System.Data.SqlDbType.DateTime, 8, "StatDate")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@PartCost", System.Data.SqlDbType.Money, 8, "PartCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@LaborCost", System.Data.SqlDbType.Money, 8, "LaborCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OtherCost", System.Data.SqlDbType.Money, 8, "OtherCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@AccountingCost", System.Data.SqlDbType.Money, 8, "AccountingCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OilCost", System.Data.SqlDbType.Money, 8, "OilCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OilQty", System.Data.SqlDbType.Money, 8, "OilQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OtherFluidCost", System.Data.SqlDbType.Money, 8, "OtherFluidCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@OtherFluidQty", System.Data.SqlDbType.Money, 8, "OtherFluidQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@FuelCost", System.Data.SqlDbType.Money, 8, "FuelCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@FuelQty", System.Data.SqlDbType.Money, 8, "FuelQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@TransmissionCost", System.Data.SqlDbType.Money, 8, "TransmissionCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@TransmissionQty", System.Data.SqlDbType.Money, 8, "TransmissionQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@DifferentialCost", System.Data.SqlDbType.Money, 8, "DifferentialCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@DifferentialQty", System.Data.SqlDbType.Money, 8, "DifferentialQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@HydraulicCost", System.Data.SqlDbType.Money, 8, "HydraulicCost")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@HydraulicQty", System.Data.SqlDbType.Money, 8, "HydraulicQty")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Miles", System.Data.SqlDbType.Money, 8, "Miles")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Hours", System.Data.SqlDbType.Money, 8, "Hours")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Other", System.Data.SqlDbType.Money, 8, "Other")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@DownMinutes", System.Data.SqlDbType.Money, 8, "DownMinutes")
                .Add(myParm)
                myParm = New System.Data.SqlClient.SqlParameter("@Revenue", System.Data.SqlDbType.Money, 8, "Revenue")
                .Add(myParm)
                ' From here on each parameter reads DataRowVersion.Original. Binding one to
                ' Current instead would compare the WHERE clause against edited values and stop
                ' the change check from working.
                myParm = New System.Data.SqlClient.SqlParameter("@Original_SystemID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SystemID", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                ' The original SystemID and UnitStatisticsID locate the row. The remaining
                ' original values detect any change made since it was read.
                myParm = New System.Data.SqlClient.SqlParameter("@Original_UnitStatisticsID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitStatisticsID", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)


                myParm = New System.Data.SqlClient.SqlParameter("@Original_AccountingCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccountingCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_DifferentialCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DifferentialCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_DifferentialQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DifferentialQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_DownMinutes", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DownMinutes", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_FuelCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_FuelQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FuelQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_Hours", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Hours", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_HydraulicCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HydraulicCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_HydraulicQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "HydraulicQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_LaborCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LaborCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_Miles", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Miles", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OilCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OilCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OilQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OilQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OtherFluidCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OtherFluidCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OtherFluidQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OtherFluidQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_Other", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Other", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_PartCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_Revenue", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Revenue", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_StatDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StatDate", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_OtherCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OtherCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_TransmissionCost", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransmissionCost", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_TransmissionQty", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransmissionQty", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                myParm = New System.Data.SqlClient.SqlParameter("@Original_UnitID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitID", System.Data.DataRowVersion.Original, Nothing)
                .Add(myParm)

                ' Unlike the parameters around it, this one reads the Current version, and only
                ' the trailing SELECT uses it to fetch the updated row. The SET list leaves
                ' UnitStatisticsID unchanged, so the current and original values are the same.
                myParm = New System.Data.SqlClient.SqlParameter("@UnitStatisticsID", System.Data.SqlDbType.Int, 4, "UnitStatisticsID")
                .Add(myParm)

            End With

            ' If the WHERE clause matches no row, zero rows are affected, and a DataAdapter treats
            ' that as a concurrency failure.
            .CommandText = "UPDATE UnitStatisticsTable SET SystemID = @SystemID, UnitID = @UnitID, StatDate = @StatDate, PartCost = @PartCost, LaborCost = @LaborCost, OtherCost = @OtherCost, AccountingCost = @AccountingCost, OilCost = @OilCost, OilQty = @OilQty, OtherFluidCost = @OtherFluidCost, OtherFluidQty = @OtherFluidQty, FuelCost = @FuelCost, FuelQty = @FuelQty, TransmissionCost = @TransmissionCost, TransmissionQty = @TransmissionQty, DifferentialCost = @DifferentialCost, DifferentialQty = @DifferentialQty, HydraulicCost = @HydraulicCost, HydraulicQty = @HydraulicQty, Miles = @Miles, Hours = @Hours, Other = @Other, DownMinutes = @DownMinutes, Revenue = @Revenue WHERE (SystemID = @Original_SystemID) AND (UnitStatisticsID = @Original_UnitStatisticsID) AND (AccountingCost = @Original_AccountingCost) AND (DifferentialCost = @Original_DifferentialCost) AND (DifferentialQty = @Original_DifferentialQty) AND (DownMinutes = @Original_DownMinutes) AND (FuelCost = @Original_FuelCost) AND (FuelQty = @Original_FuelQty) AND (Hours = @Original_Hours) AND (HydraulicCost = @Original_HydraulicCost) AND (HydraulicQty = @Original_HydraulicQty) AND (LaborCost = @Original_LaborCost) AND (Miles = @Original_Miles) AND (OilCost = @Original_OilCost) AND (OilQty = @Original_OilQty) AND (OtherFluidCost = @Original_OtherFluidCost) AND (OtherFluidQty = @Original_OtherFluidQty) AND (Other = @Original_Other) AND (PartCost = @Original_PartCost) AND (Revenue = @Original_Revenue) AND (StatDate = @Original_StatDate) AND (OtherCost = @Original_OtherCost) AND (TransmissionCost = @Original_TransmissionCost) AND (TransmissionQty = @Original_TransmissionQty) AND (UnitID = @Original_UnitID);   " & GetBasicSelectCommand() & " WHERE (UnitStatisticsID = @UnitStatisticsID)"
        End With
    End Sub


    '---- User Code Starts Here -----------------------------------------------
#End Region

#Region " Look Fs Bs and Code  --- User could over ride these to get more than on column match "

    'User would over ride these to get more than on column match 

    Protected Overrides Sub CreateLookForward()
        ' ********************************************************************************************
        '  TYPICALLY OVERRRIDDEN IN CHILD CLASS 
        ' ********************************************************************************************

    End Sub

    ''' <summary>
    ''' Like CreateLookForward above, the body is empty, so no navigation query is built and
    ''' cmdSQLSelect keeps whatever text it last had.
    ''' </summary>
    Protected Overrides Sub CreateLookBackward()
        ' ********************************************************************************************
        '  TYPICALLY OVERRRIDDEN IN CHILD CLASS 
        ' ********************************************************************************************

    End Sub

    ''' <summary>
    ''' Also empty, so no code-based lookup query is built here.
    ''' </summary>
    Protected Overrides Sub CreateLookCode()
        ' ********************************************************************************************
        '   TYPICALLY OVERRRIDDEN IN CHILD CLASS 
        ' ********************************************************************************************
    End Sub

    ''' <summary>
    ''' Finds the statistics row for one unit and month by SystemID, UnitID and StatDate rather than
    ''' by UnitStatisticsID. Callers must set fldIntUnitID and fldDStatDate first. Because
    ''' SaveCurrentRow stores day 1, setting fldDStatDate to the 15th finds nothing, while the 1st
    ''' of that month matches.
    ''' </summary>
    Protected Overrides Sub CreateLookID()
        'primary key or identity lookup

        With cmdSQLSelect.Parameters
            ' Removing an earlier @LookStatDate keeps a single parameter of that name when the
            ' lookup is repeated on the same command.
            If .Contains("@LookStatDate") Then .RemoveAt("@LookStatDate")
            ' The date is sent as a typed DateTime, so its time part must match too. The first of
            ' the month at midnight is exactly the value SaveCurrentRow builds.
            .Add("@LookStatDate", System.Data.SqlDbType.DateTime).Value = fldDStatDate
        End With

        ' SystemID and fldIntUnitID are embedded as text. ToString on an Integer yields plain
        ' digits, so unit 42 gives UnitID  = 42 in the clause. The ORDER BY puts any matches in
        ' unit and date order.
        cmdSQLSelect.CommandText = GetBasicSelectCommand() & " Where (UnitStatisticsTable.SystemID = " & CStr(SystemID) & ") AND (UnitStatisticsTable.UnitID  = " & fldIntUnitID.ToString & ")  AND (UnitStatisticsTable.StatDate = @LookStatDate)  Order By UnitStatisticsTable.UnitID, UnitStatisticsTable.StatDate ;"

    End Sub

#End Region

#Region " Fields -- will be over ridden "

    'Most of these constants  and fields will be over ridden
    'Most of the these member functions are over ridden

    Protected Overrides Sub GetCurrentRow()
        ' ********************************************************************************************
        '   Purpose:  This routine takes the values in the dataset and parses
        '             them into the individual fields.  It is called after
        '             a fill command.  It puts them in the appropriate variables
        '             from a single record
        '   Parameters: 
        '   Returns: 
        ' ********************************************************************************************
        Dim bNothingFlag As Boolean

        ' Treats three cases as having no row: drCurrentRow is Nothing, the row is detached from
        ' its table, or its column at index 1 (UnitID in the order CreateTable uses) is DBNull. In
        ' those cases the fields get defaults instead of being read, so the CInt and CSng
        ' conversions never meet a missing row or a null UnitID.
        bNothingFlag = False

        If IsNothing(drCurrentRow) Then
            bNothingFlag = True

        ElseIf drCurrentRow.RowState = DataRowState.Detached Then
            ' A row created with NewRow and not yet added to a table has this state, so such a row
            ' is shown with default values.
            bNothingFlag = True

        ElseIf IsDBNull(drCurrentRow(1)) Then
            ' A null UnitID is taken to mean the row carries no statistics.
            bNothingFlag = True
        End If

        If bNothingFlag = False Then

            ' Columns are read by name here, so their position in the result set does not matter,
            ' unlike the index check above.
            Me.fldIntUnitStatisticsID = CInt(drCurrentRow("UnitStatisticsID"))
            Me.fldIntUnitID = CInt(drCurrentRow("UnitID"))
            ' UnitCode and Active come from the joined UnitMasterTable columns in
            ' GetBasicSelectCommand, so they are present only in rows loaded by that select.
            Me.fldStrUnitCode = CStr(drCurrentRow("UnitCode"))
            Me.fldB_Active = CBool(drCurrentRow("Active"))
            Me.fldDStatDate = CDate(drCurrentRow("StatDate"))
            ' CSng narrows each Double to a Single, which keeps about seven significant digits, so
            ' a stored 16777217 is read back as 16777216.
            Me.fldSngPartCost = CSng(drCurrentRow("PartCost"))
            Me.fldSngLaborCost = CSng(drCurrentRow("LaborCost"))
            Me.fldSngOtherCost = CSng(drCurrentRow("OtherCost"))
            Me.fldSngAccountingCost = CSng(drCurrentRow("AccountingCost"))
            Me.fldSngOilCost = CSng(drCurrentRow("OilCost"))
            Me.fldSngOilQty = CSng(drCurrentRow("OilQty"))
            Me.fldSngOtherFluidCost = CSng(drCurrentRow("OtherFluidCost"))
            Me.fldSngOtherFluidQty = CSng(drCurrentRow("OtherFluidQty"))
            Me.fldSngFuelCost = CSng(drCurrentRow("FuelCost"))
            Me.fldSngFuelQty = CSng(drCurrentRow("FuelQty"))
            Me.fldSngTransmissionCost = CSng(drCurrentRow("TransmissionCost"))
            Me.fldSngTransmissionQty = CSng(drCurrentRow("TransmissionQty"))
            Me.fldSngDifferentialCost = CSng(drCurrentRow("DifferentialCost"))
            Me.fldSngDifferentialQty = CSng(drCurrentRow("DifferentialQty"))
            Me.fldSngHydraulicCost = CSng(drCurrentRow("HydraulicCost"))
            Me.fldSngHydraulicQty = CSng(drCurrentRow("HydraulicQty"))
            Me.fldSngMiles = CSng(drCurrentRow("Miles"))
            Me.fldSngHours = CSng(drCurrentRow("Hours"))
            Me.fldSngOther = CSng(drCurrentRow("Other"))
            Me.fldSngDownMinutes = CSng(drCurrentRow("DownMinutes"))
            Me.fldSngRevenue = CSng(drCurrentRow("Revenue"))

        Else

            'Since nothing,  set columns to default values

            Me.fldIntUnitStatisticsID = 0
            ' The defaults here match the constructor for every field except StatDate.
            Me.fldIntUnitID = 0
            Me.fldStrUnitCode = Space(0)
            Me.fldB_Active = True
            ' An empty row gets the first day of the current month, the same form SaveCurrentRow
            ' writes. Saving a new record without choosing a date therefore files it under the
            ' current month.
            Me.fldDStatDate = New Date(Today.Year, Today.Month, 1)
            Me.fldSngPartCost = 0
            Me.fldSngLaborCost = 0
            Me.fldSngOtherCost = 0
            Me.fldSngAccountingCost = 0
            Me.fldSngOilCost = 0
            Me.fldSngOilQty = 0
            Me.fldSngOtherFluidCost = 0
            Me.fldSngOtherFluidQty = 0
            Me.fldSngFuelCost = 0
            Me.fldSngFuelQty = 0
            Me.fldSngTransmissionCost = 0
            Me.fldSngTransmissionQty = 0
            Me.fldSngDifferentialCost = 0
            Me.fldSngDifferentialQty = 0
            Me.fldSngHydraulicCost = 0
            Me.fldSngHydraulicQty = 0

            Me.fldSngMiles = 0
            Me.fldSngHours = 0
            Me.fldSngOther = 0
            Me.fldSngDownMinutes = 0
            Me.fldSngRevenue = 0
        End If


    End Sub

    ''' <summary>
    ''' Copies the fields into drCurrentRow before an insert or update, so drCurrentRow must already
    ''' exist. UnitStatisticsID, UnitCode and Active are not written: the database generates the
    ''' first, and the other two belong to UnitMasterTable. SystemID always comes from the base
    ''' class's SystemID rather than from a field.
    ''' </summary>
    Protected Overrides Sub SaveCurrentRow()
        ' ********************************************************************************************
        '   Purpose:  This routine takes the fields and puts them in
        '             the structure prior to an update or insert.  
        '   Parameters: 
        '   Returns: 
        ' ********************************************************************************************

        Me.drCurrentRow("SystemID") = SystemID

        Me.drCurrentRow("UnitID") = Me.fldIntUnitID
        ' Only the year and month survive. A fldDStatDate on the 17th is stored as the 1st of the
        ' same month at midnight, which is what CreateLookID and the change checks later compare
        ' against.
        Me.drCurrentRow("StatDate") = New Date(Me.fldDStatDate.Year, Me.fldDStatDate.Month, 1)
        ' Each Single widens to the Double column with the Single's exact binary value, so 0.1
        ' entered as a Single appears as 0.100000001490116 in the row.
        Me.drCurrentRow("PartCost") = Me.fldSngPartCost
        Me.drCurrentRow("LaborCost") = Me.fldSngLaborCost
        Me.drCurrentRow("OtherCost") = Me.fldSngOtherCost
        Me.drCurrentRow("AccountingCost") = Me.fldSngAccountingCost
        Me.drCurrentRow("OilCost") = Me.fldSngOilCost
        Me.drCurrentRow("OilQty") = Me.fldSngOilQty
        Me.drCurrentRow("OtherFluidCost") = Me.fldSngOtherFluidCost
        Me.drCurrentRow("OtherFluidQty") = Me.fldSngOtherFluidQty
        Me.drCurrentRow("FuelCost") = Me.fldSngFuelCost
        Me.drCurrentRow("FuelQty") = Me.fldSngFuelQty
        Me.drCurrentRow("TransmissionCost") = Me.fldSngTransmissionCost
        Me.drCurrentRow("TransmissionQty") = Me.fldSngTransmissionQty
        Me.drCurrentRow("DifferentialCost") = Me.fldSngDifferentialCost
        Me.drCurrentRow("DifferentialQty") = Me.fldSngDifferentialQty
        Me.drCurrentRow("HydraulicCost") = Me.fldSngHydraulicCost
        Me.drCurrentRow("HydraulicQty") = Me.fldSngHydraulicQty
        Me.drCurrentRow("Miles") = Me.fldSngMiles
        Me.drCurrentRow("Hours") = Me.fldSngHours
        Me.drCurrentRow("Other") = Me.fldSngOther
        Me.drCurrentRow("DownMinutes") = Me.fldSngDownMinutes
        Me.drCurrentRow("Revenue") = Me.fldSngRevenue

    End Sub

#End Region

#Region " Public Overridable Functions "

    ''' <summary>
    ''' Empty override, so a code chosen in a lookup does nothing to this table.
    ''' </summary>
    Public Overrides Sub AddCodeFromLookup(ByVal Value As String)
    End Sub

    ''' <summary>
    ''' Returns UnitCode, the joined column that the search criteria are compared with and that
    ''' SetDataGrid shows first.
    ''' </summary>
    Public Overrides ReadOnly Property FieldName() As String
        Get
            Return "UnitCode"
        End Get
    End Property

    ''' <summary>
    ''' Registers the names the base class offers for filters, sort orders and searches, picks a
    ''' default for each, and then calls InitializeDataTable. These strings are more than labels:
    ''' CreateSelectCommand compares Filter and strTypeSearch with the same literals. Renaming one
    ''' here without changing the matching Select Case sends it to Case Else.
    ''' </summary>
    Public Overrides Sub InitializeClass()
        ' ********************************************************************************************
        '   Purpose:  This routine initializes the class including, criteria, filters, sort orders,
        '             and selection criteria.  Assumes that the connection string and data command are
        '             already initialized.  Assumes that the fields are already defined.
        '             IMPORTANT - Values must have criteria( variable names) so they can be used inside the program
        '                         not just phrases put in the combo box!!! Could be numbers
        '   Parameters: 
        '   Returns: 
        ' ********************************************************************************************
        Me.TableName = "UnitStatisticsTable"

        'Setup the filters
        With colFilters
            .Add("ACTIVE")
            ' NO FILTER has no case of its own in CreateSelectCommand; it reaches Case Else and
            ' adds no condition.
            .Add("NO FILTER")

        End With
        ' Starting with ACTIVE hides inactive units until the user picks NO FILTER.
        Me.Filter = "ACTIVE"

        'Setup the sort orders
        With colSortOrders
            ' Only one sort order exists, and the ORDER BY in CreateSelectCommand is fixed, so
            ' SortOrder does not change the row order for this table.
            .Add(sortUnitCode)
        End With
        Me.SortOrder = sortUnitCode

        'Setup the typical searches
        With colSearches
            ' EXACT matches the first case in CreateSelectCommand and compares UnitCode with =.
            .Add("EXACT")
            ' FIND FIRST has no case of its own and reaches Case Else, the >= comparison that
            ' starts the list at the entered code.
            .Add("FIND FIRST")
            ' CONTAINS matches the LIKE branch, which puts wildcards on both sides of the
            ' criteria.
            .Add("CONTAINS")
        End With
        ' EXACT is the default search, the = comparison in CreateSelectCommand.
        Me.TypeSearch = "EXACT"

        'create the connection,  Type of security, main sql
        Me.InitializeDataTable()

    End Sub


    ''' <summary>
    ''' Adds column styles for the unit code, active flag, date, parts, labor and other cost to the
    ''' grid's first table style, and maps that style to UnitStatisticsTable. The grid must already
    ''' hold at least one table style, because index 0 is read before anything is added.
    ''' </summary>
    Public Overrides Sub SetDataGrid(ByVal dg As System.Windows.Forms.DataGrid)
        ' ********************************************************************************************
        '   Purpose:  This routine sets up the grid to show only desired columns
        '   Parameters: 
        '   Returns: 
        ' ********************************************************************************************
        Dim style As New System.Windows.Forms.DataGridTableStyle
        Dim MapName As String
        Dim TextCol As System.Windows.Forms.DataGridTextBoxColumn
        ' BoolCol shows Active, the bit column from UnitMasterTable, as a check box.
        Dim BoolCol As System.Windows.Forms.DataGridBoolColumn

        MapName = Me.FieldName
        ' The new DataGridTableStyle made in the declaration is replaced here by the grid's
        ' existing first style, so the columns below are appended to that style.
        style = dg.TableStyles(0)

        TextCol = New System.Windows.Forms.DataGridTextBoxColumn
        With TextCol
            ' An empty Format shows the value's default text.
            .Format = ""
            .FormatInfo = Nothing
            .MappingName = "UnitCode"
            .HeaderText = "Unit Code"
            ' The column and its embedded TextBox are both made non-editable, so the grid only
            ' displays these values.
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        style.GridColumnStyles.Add(TextCol)

        BoolCol = New System.Windows.Forms.DataGridBoolColumn
        With BoolCol
            .MappingName = "Active"
            .HeaderText = "Active"
            .ReadOnly = True
            .Width = 80
        End With
        ' ReadOnly keeps the Active check box from being toggled in the grid.
        style.GridColumnStyles.Add(BoolCol)

        TextCol = New System.Windows.Forms.DataGridTextBoxColumn
        With TextCol
            ' d is the current culture's short date pattern, so StatDate shows without its time
            ' part, as the first of each month.
            .Format = "d"
            .FormatInfo = Nothing
            .MappingName = "StatDate"
            .HeaderText = "Date"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        style.GridColumnStyles.Add(TextCol)

        TextCol = New System.Windows.Forms.DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .FormatInfo = Nothing
            ' A NullText of Space(0) shows a DBNull cost as a blank cell instead of the DataGrid's
            ' default null text.
            .NullText = Space(0)
            .MappingName = "PartCost"
            .TextBox.Enabled = False
            .HeaderText = "Parts"
            .ReadOnly = True
            .Width = 100
        End With
        style.GridColumnStyles.Add(TextCol)

        TextCol = New System.Windows.Forms.DataGridTextBoxColumn
        With TextCol
            .Format = ""
            .NullText = Space(0)
            .FormatInfo = Nothing
            .MappingName = "LaborCost"
            .HeaderText = "Labor"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        style.GridColumnStyles.Add(TextCol)

        TextCol = New System.Windows.Forms.DataGridTextBoxColumn
        With TextCol
            ' OtherCost is headed Tax and formatted with c, the current culture's currency
            ' pattern, while Parts and Labor use the default text.
            .Format = "c"
            .FormatInfo = Nothing
            .MappingName = "OtherCost"
            .HeaderText = "Tax"
            .TextBox.Enabled = False
            .ReadOnly = True
            .Width = 100
        End With
        style.GridColumnStyles.Add(TextCol)

        ' This must match the dtMaster.TableName set in CreateTable, or the grid will not apply
        ' these column styles to the table.
        style.MappingName = "UnitStatisticsTable"

        dg.TableStyles.Add(style)

    End Sub


#End Region

#Region " Public Overridable Readonly Properites "

    Public Overrides ReadOnly Property TypeCriteria() As Integer
        Get
            Return eTypeCriteria.StringCriteria
        End Get
    End Property


#End Region

End Class
