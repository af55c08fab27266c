''' <summary>
''' Supplies the shared report machinery with everything needed to print adjustment transactions, by
''' handling the base class's events. These events set the report file and title, build the SQL
''' query and suppress a section. The query joins each adjustment header to its detail lines,
''' location, inventory record and part code. It is limited to one system, a range of header IDs
''' and, optionally, a status. The constructor registers the status filters and defaults to no
''' filter, and IncludeDescription decides at formatting time whether section 5 prints.
''' </summary>
Public Class clsAdjustmentRpts
  Inherits clsStandardReport

  Public Const typePrintAdjustment = "PRINT ADJUSTMENT TRANSACTION"
  Public Const sortAdjHeaderID = "TRANSACTION #"

  Private Sub clsAdjustmentRpts_GetReport() Handles MyBase.GetReport
    ReportName = "FW000117.rpt"
    ReportTitle = "ADJUSTMENT TRANSACTION REPORT"
  End Sub

  Private Sub clsAdjustmentRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
    Const APOSTROPHE As String = "'"
    Dim sSQL As String
    sSQL = Space(0)

    sSQL = "SELECT AdjustmentHeaderTable.SystemID, AdjustmentHeaderTable.AdjustmentHeaderID, " & _
      "AdjustmentHeaderTable.Status, AdjustmentHeaderTable.UserName, " & _
      "AdjustmentHeaderTable.AdjustmentDate, AdjustmentHeaderTable.LocationID, " & _
      "AdjustmentDetailTable.AdjustmentDetailID, " & _
      "AdjustmentDetailTable.AdjustmentHeaderID AS DetailHeaderID, " & _
      "AdjustmentDetailTable.InventoryID, AdjustmentDetailTable.Comment, " & _
      "AdjustmentDetailTable.QuantityAdjustment, AdjustmentDetailTable.NewQuantity, " & _
      "AdjustmentDetailTable.NewPartCost, " & _
      "LocationCodeTable.LocationCode, PartCodeTable.PartCode, PartCodeTable.Description, " & _
      "InventoryMasterTable.QtyOnHand, InventoryMasterTable.PartCost " & _
      "FROM AdjustmentHeaderTable " & _
      "INNER JOIN AdjustmentDetailTable ON  AdjustmentHeaderTable.AdjustmentHeaderID = AdjustmentDetailTable.AdjustmentHeaderID " & _
      "INNER JOIN LocationCodeTable ON AdjustmentHeaderTable.LocationID = LocationCodeTable.LocationID " & _
      "INNER JOIN InventoryMasterTable ON AdjustmentDetailTable.InventoryID = InventoryMasterTable.InventoryID " & _
      "INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID "

    ' Blank or non-numeric bounds are widened, so FirstCode "abc" and LastCode "" select IDs 0
    ' through 999999999. Both bounds are concatenated unquoted into the BETWEEN clause.
    If FirstCode = Space(0) Or Not IsNumeric(FirstCode) Then
      FirstCode = "0"
    End If
    If LastCode = Space(0) Or Not IsNumeric(LastCode) Then
      LastCode = "999999999"
    End If

    sSQL = sSQL & " Where (AdjustmentHeaderTable.SystemID = " & SystemID & ") "
    sSQL &= " AND  (AdjustmentHeaderTable.AdjustmentHeaderID Between " & _
        FirstCode & " and " & LastCode & ") "

    ' "NO FILTER" adds no status condition. Any other value is quoted with apostrophes doubled, so
    ' O'PEN becomes 'O''PEN'.
    If Filter <> "NO FILTER" Then
      sSQL = sSQL & " AND  (AdjustmentHeaderTable.Status = '" & Replace(Filter, APOSTROPHE, APOSTROPHE & APOSTROPHE) & "') "
    End If

    ' Sorting by header ID first keeps each transaction's detail lines together, ordered by part
    ' code.
    sSQL = sSQL & " Order By AdjustmentHeaderTable.AdjustmentHeaderID, PartCodeTable.PartCode"

    SQLCommand = sSQL
  End Sub

  Sub New()
    MyBase.New()
    TableName = "AdjustmentHeaderTable"
    With Filters
      .Add("OPEN")
      .Add("CLOSED")
      .Add("NO FILTER")
    End With
    ' This matches the value GetSQLCommand skips, so a new report lists every status.
    filter = "NO FILTER"

  End Sub

  Private bIncludeDescription As Boolean = False
  Public Property IncludeDescription() As Boolean
    Get
      Return bIncludeDescription
    End Get
    Set(ByVal value As Boolean)
      bIncludeDescription = value
    End Set
  End Property

  Private Sub clsAdjustmentRpts_FormatSections() Handles MyBase.FormatSections
    Dim section As CRAXDRT.Section
    ' The flag defaults to False, so section 5 is hidden unless a caller enables descriptions.
    If Not IncludeDescription Then
      section = crReport.Sections.Item(5)
      section.Suppress = True
    End If
  End Sub
End Class
