''' <summary>
''' Supplies transaction report, with one sort by transaction number and a status filter of OPEN,
''' CLOSED or NO FILTER.
''' </summary>
Public Class clsSuppliesRpts
    Inherits clsStandardReport
    ' Constant strings for the sort
    Public Const sortSuppliesHeaderID As String = "TRANSACTION #"

    ''' <summary>
    ''' This starts False, so report section 5 is hidden unless the caller sets IncludeDescription
    ''' before the sections are formatted.
    ''' </summary>
    Private bIncludeDescription As Boolean = False

    Public Sub New()
        MyBase.New()
        ' Add the sort orders to the collection
        With colSortOrders
            .Add(sortSuppliesHeaderID.ToUpper)
        End With
        SortOrder = sortSuppliesHeaderID.ToUpper
        ' Add the filters to the collection
        With Filters
            .Add("OPEN")
            .Add("CLOSED")
            .Add("NO FILTER")
        End With
        ' NO FILTER must match the literal tested below exactly. Any other value is compared
        ' directly against SuppliesHeaderTable.Status.
        Filter = "NO FILTER"
        ' Set the table name
        TableName = "SuppliesHeaderTable"
    End Sub
    ' <summary>
    ' Sets up the correct report based on the report type and report level
    ' </summary>
    ' <remarks></remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub clsSuppliesRpts_GetReport() Handles Me.GetReport
        ' set up the basic report
        ReportName = "FW000129.rpt"
        ReportTitle = "SUPPLIES TRANSACTION REPORT"
    End Sub
    ' <summary>
    ' Sets the sort and filters for the SQL
    ' </summary>
    ' <remarks>
    ' Table includes their joins and fields they point to for each table, if any
    ' </remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub clsSuppliesRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)
        ' set up the basic SQL
        'to add fields needed, must add the field to both the sub-total and group footer bands in 129.rpt
        strSQL = "SELECT SuppliesHeaderTable.SystemID," & _
        " SuppliesHeaderTable.SuppliesHeaderID, SuppliesHeaderTable.UserName," & _
        " SuppliesHeaderTable.Status, SuppliesHeaderTable.SuppliesDate," & _
        " SuppliesHeaderTable.EmployeeID, SuppliesHeaderTable.LocationID," & _
        " SuppliesDetailTable.SuppliesDetailID, SuppliesDetailTable.SuppliesHeaderID AS DetailHeaderID," & _
        " SuppliesDetailTable.InventoryID, SuppliesDetailTable.Comment, SuppliesDetailTable.Quantity," & _
        " InventoryMasterTable.PartCost, PartCodeTable.PartID, PartCodeTable.PartCode, PartCodeTable.Description," & _
        " EmployeeMasterTable.EmployeeCode, LocationCodeTable.LocationCode" & _
        " FROM SuppliesHeaderTable" & _
        " INNER JOIN SuppliesDetailTable ON SuppliesHeaderTable.SuppliesHeaderID = SuppliesDetailTable.SuppliesHeaderID" & _
        " INNER JOIN EmployeeMasterTable ON SuppliesHeaderTable.EmployeeID = EmployeeMasterTable.EmployeeID" & _
        " INNER JOIN LocationCodeTable ON SuppliesHeaderTable.LocationID = LocationCodeTable.LocationID" & _
        " INNER JOIN InventoryMasterTable ON SuppliesDetailTable.InventoryID = InventoryMasterTable.InventoryID" & _
        " INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

        'sets ranges to include everything when left blank by user
        If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then
            ' SuppliesHeaderID is compared as a number, so only numeric text is placed in the SQL.
            ' A blank or non-numeric FirstCode becomes 0, and LastCode becomes 999999999. The
            ' FirstCode and LastCode properties themselves are overwritten.
            FirstCode = "0"
        End If
        If LastCode = Space(0) Or Not IsNumeric(LastCode) Then
            LastCode = "999999999"
        End If

        strSQL = strSQL & _
        " WHERE (SuppliesHeaderTable.SystemID = " & SystemID & ") AND "

        ' The IDs are not quoted, so Between compares them as numbers. A range of 5 to 12 keeps
        ' transaction 10.
        strSQL = strSQL & _
        " (SuppliesHeaderTable.SuppliesHeaderID Between " & _
        FirstCode & " and " & LastCode & ") "

        'adds the filter for the status (open/closed/no filter both)
        If Filter <> "NO FILTER" Then
            strSQL = strSQL & _
            " AND  (SuppliesHeaderTable.Status = '" & _
            Replace(Filter, "'", "''") & "') "
        End If

        ' Rows are ordered by transaction and then by part code, so each transaction's detail
        ' lines appear together.
        strSQL = strSQL & _
        " Order By SuppliesHeaderTable.SuppliesHeaderID, PartCodeTable.PartCode"

        ' set the SQL string to the property
        SQLCommand = strSQL
    End Sub
    ' <summary>
    ' Sets up the formatting properties on the report form
    ' </summary>
    ' <remarks>Can not be used on the ASP.NET version</remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub clsSuppliesRpts_FormatSections() Handles Me.FormatSections
        Dim osection As CRAXDRT.Section

        ' Section 5 is suppressed only when IncludeDescription is False. This needs crReport to be
        ' loaded with at least five sections.
        If Not IncludeDescription Then
            osection = crReport.Sections.Item(5)
            osection.Suppress = True
        End If

    End Sub

    Public Property IncludeDescription() As Boolean
        Get
            IncludeDescription = bIncludeDescription
        End Get
        Set(ByVal Value As Boolean)
            bIncludeDescription = Value
        End Set
    End Property

End Class
