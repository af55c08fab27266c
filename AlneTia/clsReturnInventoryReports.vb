' Supplies the open return inventory transaction report to the shared report driver it inherits
' from, by handling its three events. GenerateReport raises GetReport first to learn the file name
' and title. It then raises GetSQLCommand while building the data table, after the parameter list
' has been cleared. Finally it raises FormatSections once the data is bound, just before the page
' header text is filled in. IncludeDescription is the only state of its own and decides whether
' section 5 is printed.
Option Strict Off
Option Explicit On
Public Class clsReturnInventoryReports
	Inherits clsStandardReport
	Public Const sortReturnHeaderID As String = "TRANSACTION #"
	Private bIncludeDescription As Boolean
	''' <summary>
	''' The driver locates the .rpt file from ReportName right after raising this event, so both
	''' values must be set here.
	''' </summary>
	Private Sub clsReturnInventoryReports_GetReport() Handles MyBase.GetReport
		'Use this function to define the report name and report title
		'@param strReportName as String - Setting the report name
		'@param strReportTitle as String - Setting the report title
		ReportName = "FWC00125.rpt"
		ReportTitle = "OPEN RETURN INVENTORY TRANSACTION"
	End Sub
	Private Sub clsReturnInventoryReports_GetSQLCommand() Handles MyBase.GetSQLCommand
		'Use this event to defined the SQL Command that will be sent to the
		'database to retrieve the needed information
		'@param clsStandardReport.SQLCommand - String property to hold the
		'SQL Syntax - SELECT ..... FROM SomeTable
        Dim strTemp As String
		strTemp = Space(0)


		strTemp = "SELECT SystemControlTable.SystemCode, " & "ReturnHeaderTable.ReturnHeaderID, " & "ReturnHeaderTable.UserName, " & "ReturnHeaderTable.ReturnDate, " & "ReturnHeaderTable.PONumber, " & "ReturnHeaderTable.VendorID, " & "ReturnHeaderTable.LocationID, " & "ReturnHeaderTable.Contact, " & "ReturnHeaderTable.ReturnFreight, " & "ReturnDetailTable.ReturnDetailID, " & "ReturnDetailTable.ReturnHeaderID AS DetailHeaderID, " & "ReturnDetailTable.InventoryID, " & "ReturnDetailTable.Comment, " & "ReturnDetailTable.Quantity, " & "ReturnDetailTable.PartCost, " & "ReturnDetailTable.SalesTax, " & "(ReturnDetailTable.Quantity * ReturnDetailTable.PartCost) +  ReturnDetailTable.SalesTax as ItemTotal, " & "ReturnDetailTable.Taxable, " & "PartCodeTable.PartID, " & "PartCodeTable.PartCode, " & "PartCodeTable.Description, " & "LocationCodeTable.LocationCode, " & "LocationCodeTable.CompanyName, " & "LocationCodeTable.Address, " & "LocationCodeTable.PhoneNumber, " & "LocationCodeTable.FaxNumber, " & "VendorCodeTable.VendorCode, " & "VendorCodeTable.VendorNumber, " & "VendorCodeTable.VendorPO, " & "VendorCodeTable.VendorName, " & "VendorCodeTable.Address1, " & "VendorCodeTable.Address2, " & "VendorCodeTable.City, " & "VendorCodeTable.State, " & "VendorCodeTable.PostalCode, " & "VendorCodeTable.Country, " & "VendorCodeTable.TermsID, " & "VendorCodeTable.Phone, " & "VendorCodeTable.Fax " & "FROM ReturnHeaderTable " & "INNER JOIN ReturnDetailTable " & "ON ReturnHeaderTable.ReturnHeaderID = ReturnDetailTable.ReturnHeaderID " & "INNER JOIN SystemControlTable " & "ON ReturnHeaderTable.SystemID = SystemControlTable.SystemID " & "INNER JOIN InventoryMasterTable " & "ON ReturnDetailTable.InventoryID = InventoryMasterTable.InventoryID " & "INNER JOIN PartCodeTable " & "ON InventoryMasterTable.PartID = PartCodeTable.PartID " & "INNER JOIN LocationCodeTable " & "ON ReturnHeaderTable.LocationID = LocationCodeTable.LocationID " & "INNER JOIN VendorCodeTable " & "ON  ReturnHeaderTable.VendorID = VendorCodeTable.VendorID "
		' These assignments write back through the shared properties, so the page header later
		' shows the replaced values. An unset LastCode reads as a run of Z's from the base getter,
		' which fails IsNumeric and becomes 999999999.
		If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then
			FirstCode = "0"
		End If
		If LastCode = Space(0) Or Not IsNumeric(LastCode) Then
			LastCode = "999999999"
		End If
        strTemp = strTemp & " WHERE (SystemControlTable.SystemCode Between @FirstCompany AND @LastCompany)  AND "


        ' The codes are pasted into the text rather than passed as parameters. Only text that
        ' IsNumeric accepted reaches this line, so the range is compared as numbers against the
        ' ID.
        strTemp = strTemp & " (ReturnHeaderTable.ReturnHeaderID Between " & FirstCode & " and " & LastCode & ") "

		strTemp &= " Order By ReturnHeaderTable.ReturnHeaderID"

		' These parameters are added after the base class has cleared the list. An unset
		' LastCompany comes back from its getter as a run of Z's, which closes the upper end of
		' the company range.
		AddSQLParameter("@FirstCompany", FirstCompany)
		AddSQLParameter("@LastCompany", LastCompany)
		SQLCommand = strTemp
	End Sub
	Public Sub New()
		MyBase.New()
		bIncludeDescription = False
		'Fill Sort Order Collection
		With colSortOrders
			' Transaction number is the only sort order offered, and it is also the default.
			.Add(sortReturnHeaderID.ToUpper)
		End With
		'Keep these values most always the same
		'Default sort order
        SortOrder = sortReturnHeaderID.ToUpper
		TableName = "ReturnHeaderTable"
	End Sub
	Private Sub clsReturnInventoryReports_FormatSections() Handles MyBase.FormatSections
		Dim strTemp As String
		Dim crTemp As CRAXDRT.Section
		strTemp = Space(0)


		' This runs after the data source is set and before the header fields are written. When
		' descriptions are not wanted, the whole fifth section is hidden.
		If Not IncludeDescription Then
			crTemp = crReport.Sections.Item(5)
			crTemp.Suppress = True
		End If
	End Sub
	'**Properties**
	Public Property IncludeDescription() As Boolean
		Get
			IncludeDescription = bIncludeDescription
		End Get
		Set(ByVal Value As Boolean)
			bIncludeDescription = Value
		End Set
	End Property
End Class
