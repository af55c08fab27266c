' Builds the return inventory transaction report on top of clsStandardReport by handling the three
' events its base raises while it runs GenerateReport. GetReport runs first and names the report
' file and title. GetSQLCommand runs inside the base's CreateDataTable and builds a query. It
' joins return headers to their detail lines, parts, locations and vendors, limited by system, a
' header ID range and an optional status. FormatSections runs last and hides a report section
' unless IncludeDescription is set. The constructor fills the sort and filter lists that callers
' read through the base properties.
Option Strict Off
Option Explicit On

Imports CRAXDRT.CRAXDRT
Imports System.Data.SqlClient
Public Class clsReturnInventoryReports
    Inherits clsStandardReport
    ''' <summary>
    ''' The only sort order this report offers. It is already upper case, so ToUpper leaves it
    ''' unchanged.
    ''' </summary>
    Public Const sortReturnHeaderID As String = "TRANSACTION #"
    ''' <summary>
    ''' With the default of False, FormatSections suppresses section 5 unless a caller sets
    ''' IncludeDescription first.
    ''' </summary>
    Private bIncludeDescription As Boolean = False

    ''' <summary>
    ''' The base raises this before it looks for the file, because ReportLocation searches for the
    ''' ReportName set here.
    ''' </summary>
    Private Sub clsReturnInventoryReports_GetReport() Handles Me.GetReport
        Me.ReportName = "FW000125.rpt"
        Me.ReportTitle = "RETURN INVENTORY TRANSACTION"
    End Sub

    Private Sub clsReturnInventoryReports_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)

        ' ItemTotal is worked out per detail line, for example quantity 3 at part cost 10.00 with
        ' sales tax 2.40 gives 32.40. Inner joins drop any detail line that lacks a matching
        ' inventory, part, location or vendor row.
        strSQL = "SELECT ReturnHeaderTable.SystemID, ReturnHeaderTable.ReturnHeaderID, ReturnHeaderTable.Status, " & _
                 "ReturnHeaderTable.UserName, ReturnHeaderTable.ReturnDate, " & _
                 "ReturnHeaderTable.PONumber, ReturnHeaderTable.VendorID, ReturnHeaderTable.LocationID, " & _
                 "ReturnHeaderTable.Contact, ReturnHeaderTable.ReturnFreight, ReturnDetailTable.ReturnDetailID, " & _
                 "ReturnDetailTable.ReturnHeaderID AS DetailHeaderID, ReturnDetailTable.InventoryID, ReturnDetailTable.Comment, " & _
                 "ReturnDetailTable.Quantity, ReturnDetailTable.PartCost, ReturnDetailTable.SalesTax, " & _
                 "(ReturnDetailTable.Quantity * ReturnDetailTable.PartCost) +  ReturnDetailTable.SalesTax as ItemTotal, " & _
                 "ReturnDetailTable.Taxable, PartCodeTable.PartID, PartCodeTable.PartCode, PartCodeTable.Description, " & _
                 "LocationCodeTable.LocationCode, LocationCodeTable.CompanyName, LocationCodeTable.Address, " & _
                 "LocationCodeTable.PhoneNumber, LocationCodeTable.FaxNumber, VendorCodeTable.VendorCode, VendorCodeTable.VendorNumber, " & _
                 "VendorCodeTable.VendorPO, VendorCodeTable.VendorName, " & _
                 "VendorCodeTable.Address1, VendorCodeTable.Address2, VendorCodeTable.City, VendorCodeTable.State, " & _
                 "VendorCodeTable.PostalCode, VendorCodeTable.Country, VendorCodeTable.TermsID, " & _
                 "VendorCodeTable.Phone, VendorCodeTable.Fax " & _
                 "FROM ReturnHeaderTable INNER JOIN " & _
                 "ReturnDetailTable ON ReturnHeaderTable.ReturnHeaderID = ReturnDetailTable.ReturnHeaderID INNER JOIN " & _
                 "InventoryMasterTable ON ReturnDetailTable.InventoryID = InventoryMasterTable.InventoryID INNER JOIN " & _
                 "PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN " & _
                 "LocationCodeTable ON ReturnHeaderTable.LocationID = LocationCodeTable.LocationID INNER JOIN " & _
                 "VendorCodeTable ON  ReturnHeaderTable.VendorID = VendorCodeTable.VendorID "
        ' The codes are pasted into the SQL text, so anything empty or non-numeric is replaced. An
        ' unset LastCode reads back as the base's run of Zs, which is not numeric, so it becomes
        ' 999999999. These replacements are written back to the properties, and the page header
        ' later prints them.
        If Me.FirstCode = Space(0) Or Not IsNumeric(Me.FirstCode) Then
            Me.FirstCode = "0"
        End If
        If Me.LastCode = Space(0) Or Not IsNumeric(Me.LastCode) Then
            Me.LastCode = "999999999"
        End If

        strSQL = strSQL & " WHERE (ReturnHeaderTable.SystemID = " & Me.SystemID & ")  AND "
        strSQL = strSQL & " (ReturnHeaderTable.ReturnHeaderID Between " & Me.FirstCode & " and " & Me.LastCode & ") "
        ' Any filter other than "NO FILTER", such as "OPEN", is bound as a parameter and matched
        ' exactly against the header status.
        If Me.Filter <> "NO FILTER" Then
            strSQL = strSQL & " AND (ReturnHeaderTable.Status = @Status) "
            Me.SQLParameters.Add(New SqlParameter("@Status", Me.Filter))
        End If
        strSQL = strSQL & " Order By ReturnHeaderTable.ReturnHeaderID"
        Me.SQLCommand = strSQL
    End Sub
 
    Public Sub New()
        MyBase.new()
        With Me.colSortOrders
            .Add(sortReturnHeaderID.ToUpper)
        End With

        Me.SortOrder = sortReturnHeaderID.ToUpper

        With Me.Filters
            .Add("OPEN")
            .Add("CLOSED")
            .Add("NO FILTER")
        End With
        ' The default shows every status, because "NO FILTER" adds no status condition.
        Me.Filter = "NO FILTER"
        Me.TableName = "ReturnHeaderTable"
    End Sub

    ''' <summary>
    ''' The base raises this after the report file is opened and bound to data, so crReport already
    ''' holds the opened report here.
    ''' </summary>
    Private Sub clsReturnInventoryReports_FormatSections() Handles Me.FormatSections
        Dim objSection As CRAXDRT.Section
        If Not Me.IncludeDescription Then
            objSection = crReport.Sections.Item(5)
            objSection.Suppress = True
        End If
    End Sub

#Region "Wrote Properties"
    Public Property IncludeDescription() As Boolean
        Get
            IncludeDescription = bIncludeDescription
        End Get
        Set(ByVal Value As Boolean)
            bIncludeDescription = Value
        End Set
    End Property
#End Region

End Class
