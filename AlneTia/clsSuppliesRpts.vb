''' <summary>
''' Produces the open supplies transaction report by answering three events of the inherited
''' clsStandardReport. GetReport names the report file and title, and GetSQLCommand builds a query
''' that joins supplies header and detail rows to their company, employee, location, inventory and
''' part code rows. FormatSections hides one report section unless IncludeDescription is set, so
''' that flag must be set before that event is raised. The only sort order is the transaction
''' number, so FirstCode..LastCode is read as a numeric header ID range.
''' </summary>
Public Class clsSuppliesRpts

    Inherits clsStandardReport

#Region " CONSTANTS "

    Public Const sortSuppliesHeaderID As String = "TRANSACTION #"

#End Region

#Region "Variable Declarations"

    ''' <summary>
    ''' Defaults to False, so section 6 is suppressed unless a caller sets IncludeDescription to
    ''' True.
    ''' </summary>
    Private bIncludeDescription As Boolean = False

#End Region

#Region "Class Property Declarations"

    Public Property IncludeDescription() As Boolean
        Get
            IncludeDescription = bIncludeDescription
        End Get
        Set(ByVal value As Boolean)
            bIncludeDescription = value
        End Set
    End Property

#End Region

    Public Sub New()

        MyBase.New()

        ' Registers the transaction number as the only sort choice and selects it.
        colSortOrders.Add(sortSuppliesHeaderID.ToUpper)
        SortOrder = sortSuppliesHeaderID.ToUpper
        TableName = "SuppliesHeaderTable"
    End Sub

    Private Sub clsSuppliesRpts_GetReport() Handles Me.GetReport
        ReportName = "FWC00129.rpt"
        ReportTitle = "OPEN SUPPLIES TRANSACTION REPORT"
    End Sub

    Private Sub clsSuppliesRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strCommand As String = Space$(0)

        strCommand = "SELECT SystemControlTable.SystemCode, SuppliesHeaderTable.SuppliesHeaderID, " & _
                    "SuppliesHeaderTable.UserName, SuppliesHeaderTable.SuppliesDate, " & _
                    "SuppliesHeaderTable.EmployeeID, SuppliesHeaderTable.LocationID, " & _
                    "SuppliesDetailTable.SuppliesDetailID, " & _
                    "SuppliesDetailTable.SuppliesHeaderID AS DetailHeaderID, " & _
                    "SuppliesDetailTable.InventoryID, SuppliesDetailTable.Comment, SuppliesDetailTable.Quantity, " & _
                    "InventoryMasterTable.PartCost, PartCodeTable.PartID, PartCodeTable.PartCode, " & _
                    "PartCodeTable.Description, EmployeeMasterTable.EmployeeCode, " & _
                    "LocationCodeTable.LocationCode " & _
                    "FROM SuppliesHeaderTable INNER JOIN " & _
                    "SuppliesDetailTable ON SuppliesHeaderTable.SuppliesHeaderID = SuppliesDetailTable.SuppliesHeaderID " & _
                    "INNER JOIN " & _
                    "SystemControlTable ON SuppliesHeaderTable.SystemID = SystemControlTable.SystemID " & _
                    "INNER JOIN " & _
                    "EmployeeMasterTable ON SuppliesHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID " & _
                    "INNER JOIN " & _
                    "LocationCodeTable ON SuppliesHeaderTable.LocationID = LocationCodeTable.LocationID " & _
                    "INNER JOIN " & _
                    "InventoryMasterTable ON SuppliesDetailTable.InventoryID = InventoryMasterTable.InventoryID " & _
                    "INNER JOIN " & _
                    "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

        ' The ID bounds go into the SQL without quotes, so a blank or non-numeric value such as
        ' "abc" is replaced with "0". The new value is written back to the inherited FirstCode, so
        ' it stays defaulted after this call.
        If FirstCode = Space$(0) Or IsNumeric(FirstCode) = False Then
            FirstCode = "0"
        End If
        ' Example: FirstCode "100" with an empty LastCode selects header IDs 100 through
        ' 999999999.
        If LastCode = Space$(0) Or IsNumeric(LastCode) = False Then
            LastCode = "999999999"
        End If

        ' Single quotes are doubled so a company code such as A'B stays inside one SQL string
        ' literal.
        strCommand = strCommand & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') AND "

        strCommand = strCommand & " (SuppliesHeaderTable.SuppliesHeaderID " & _
                                "Between " & FirstCode & " and " & LastCode & ") "

        strCommand = strCommand & " Order By " & _
                    "SuppliesHeaderTable.SuppliesHeaderID, PartCodeTable.PartCode"

        SQLCommand = strCommand
    End Sub

    Private Sub clsSuppliesRpts_FormatSections() Handles Me.FormatSections
        Dim strFormula As String = Space$(0)
        Dim secLine As CRAXDRT.Section

        If Not IncludeDescription Then
            ' Section 6 of the report layout is the one hidden when descriptions are not wanted.
            secLine = crReport.Sections(6)
            secLine.Suppress = True
        End If
    End Sub

End Class
