''' <summary>
''' Produces the open transfer transaction report by answering three events of the inherited
''' clsStandardReport. GetReport names the file and title, and GetSQLCommand builds a query that
''' pairs each transfer detail with its source and destination inventory rows and locations.
''' FormatSections hides section 6 unless IncludeDescription is True, so that flag must be set
''' before the event fires. The only sort order is the transaction number, so FirstCode..LastCode is
''' a numeric header ID range.
''' </summary>
Public Class clsTransferRpts

    Inherits clsStandardReport

#Region " CONSTANTS "

    Public Const sortTransferHeaderID As String = "TRANSACTION #"

#End Region

#Region "Variable Declarations"

    ''' <summary>
    ''' False by default, which hides the description section unless a caller turns it on.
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
        ' Registers the transaction number as the sole sort choice and selects it.
        colSortOrders.Add(sortTransferHeaderID.ToUpper)
        SortOrder = sortTransferHeaderID.ToUpper
        TableName = "TransferHeaderTable"
    End Sub

    Private Sub clsTransferRpts_GetReport() Handles Me.GetReport
        ReportName = "FWC00127.rpt"
        ReportTitle = "OPEN TRANSFER TRANSACTION REPORT"
    End Sub

    Private Sub clsTransferRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strCommand As String = Space$(0)

        ' LocationCodeTable and InventoryMasterTable are each joined twice under From and To
        ' aliases. The source location comes from the header's FromLocationID, while the
        ' destination location and the part code come from the destination inventory row. Columns
        ' that would collide, such as LocationCode and PartCost, are aliased so the layout can
        ' tell them apart.
        strCommand = "SELECT SystemControlTable.SystemCode, TransferHeaderTable.TransferHeaderID, " & _
                    "TransferHeaderTable.UserName,  " & _
                    "TransferHeaderTable.TransferDate,  " & _
                    "TransferHeaderTable.FromLocationID, " & _
                    " FromLocationCodeTable.LocationCode AS FromLocationCode, " & _
                    "FromInventoryMasterTable.PartCost AS FromPartCost, " & _
                    "TransferDetailTable.TransferDetailID, " & _
                    "TransferDetailTable.TransferHeaderID,  " & _
                    "TransferDetailTable.FromInventoryID,  " & _
                    "TransferDetailTable.ToInventoryID,  TransferDetailTable.Comment, " & _
                    "TransferDetailTable.Quantity,  " & _
                    "ToInventoryMasterTable.PartCost,  " & _
                    "ToLocationCodeTable.LocationID AS ToLocationID,  " & _
                    "ToLocationCodeTable.LocationCode AS ToLocationCode,  " & _
                    "PartCodeTable.PartID,  " & _
                    "PartCodeTable.PartCode,  " & _
                    "PartCodeTable.Description  " & _
                    "FROM TransferHeaderTable INNER JOIN " & _
                    "SystemControlTable ON TransferHeaderTable.SystemID = SystemControlTable.SystemID INNER JOIN  LocationCodeTable AS FromLocationCodeTable ON " & _
                    " TransferHeaderTable.FromLocationID = FromLocationCodeTable.LocationID " & _
                      "INNER JOIN " & _
                    "TransferDetailTable ON TransferHeaderTable.TransferHeaderID = TransferDetailTable.TransferHeaderID INNER JOIN " & _
                    "InventoryMasterTable AS FromInventoryMasterTable ON " & _
                    " TransferDetailTable.FromInventoryID = FromInventoryMasterTable.InventoryID INNER JOIN InventoryMasterTable AS ToInventoryMasterTable ON  " & _
                     "TransferDetailTable.ToInventoryID = ToInventoryMasterTable.InventoryID INNER JOIN " & _
                     "PartCodeTable ON  " & _
                     "ToInventoryMasterTable.PartID = PartCodeTable.PartID " & _
                     "INNER JOIN " & _
                    "LocationCodeTable AS ToLocationCodeTable ON ToInventoryMasterTable.LocationID = ToLocationCodeTable.LocationID "

        ' Because the IDs go into the SQL unquoted, a blank or non-numeric value is replaced with
        ' "0" and written back to FirstCode.
        If FirstCode = Space$(0) Or IsNumeric(FirstCode) = False Then
            FirstCode = "0"
        End If
        ' A blank or non-numeric upper bound becomes 999999999, so "50" to "" selects header IDs
        ' 50 and above up to that limit.
        If LastCode = Space$(0) Or IsNumeric(LastCode) = False Then
            LastCode = "999999999"
        End If


        ' Single quotes in company codes are doubled. This clause has no trailing AND, because the
        ' next clause supplies its own.
        strCommand = strCommand & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

        strCommand = strCommand & " AND (TransferHeaderTable.TransferHeaderID " & _
                                "Between " & FirstCode & " and " & LastCode & ") "

        ' Ordering by header ID, then part code, keeps each transfer's detail lines together in
        ' part order.
        strCommand = strCommand & " Order By " & _
                    "TransferHeaderTable.TransferHeaderID, PartCodeTable.PartCode"

        SQLCommand = strCommand
    End Sub

    Private Sub clsTransferRpts_FormatSections() Handles Me.FormatSections
        Dim strFormula As String = Space$(0)
        Dim secLine As CRAXDRT.Section

        If Not IncludeDescription Then
            ' Hides layout section 6 when descriptions are not wanted.
            secLine = crReport.Sections(6)
            secLine.Suppress = True
        End If

    End Sub


End Class
