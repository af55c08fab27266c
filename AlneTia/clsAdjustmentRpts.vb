' Builds the open adjustment transaction report, with each handler answering an event of the
' inherited standard report. GetReport names the report file and title. GetSQLCommand joins
' adjustment headers and details to location, inventory, part and system rows, filtered by a
' company code range and a transaction number range. FormatSections hides one section unless
' IncludeDescription is set. All three work through inherited members such as FirstCode, LastCode,
' FirstCompany, LastCompany, SQLCommand and crReport.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class clsAdjustmentRpts
	Inherits AlneTia.clsStandardReport
	
	Public Const typePrintAdjustment As String = "PRINT ADJUSTMENT TRANSACTION"
	Public Const sortAdjHeaderID As String = "TRANSACTION #"
	
	Private bIncludeDescription As Boolean
	
	Private Sub clsAdjustmentRpts_GetReport() Handles Me.GetReport
		ReportName = "FWC00117.rpt"
        ReportTitle = "OPEN ADJUSTMENT TRANSACTION REPORT"
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal; for example O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return VB.Replace(value, "'", "''")
    End Function
	
    Private Sub clsAdjustmentRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim TheCommand As String = VB.Space(0)

        TheCommand = "SELECT SystemControlTable.SystemCode, AdjustmentHeaderTable.SystemID, " + _
      "AdjustmentHeaderTable.AdjustmentHeaderID, AdjustmentHeaderTable.UserName, " + _
      "AdjustmentHeaderTable.AdjustmentDate, AdjustmentHeaderTable.LocationID, " + _
      "AdjustmentDetailTable.AdjustmentDetailID, AdjustmentDetailTable.AdjustmentHeaderID AS DetailHeaderID, " + _
      "AdjustmentDetailTable.InventoryID, AdjustmentDetailTable.Comment, " + _
      "AdjustmentDetailTable.QuantityAdjustment, AdjustmentDetailTable.NewQuantity, " + _
      "AdjustmentDetailTable.NewPartCost, LocationCodeTable.LocationCode, PartCodeTable.PartCode, " + _
      "PartCodeTable.Description, InventoryMasterTable.QtyOnHand, " + _
      "InventoryMasterTable.PartCost " + _
      "FROM AdjustmentHeaderTable INNER JOIN AdjustmentDetailTable ON " + _
      " AdjustmentHeaderTable.AdjustmentHeaderID = AdjustmentDetailTable.AdjustmentHeaderID INNER JOIN " + _
      "LocationCodeTable ON AdjustmentHeaderTable.LocationID = LocationCodeTable.LocationID INNER JOIN " + _
      "InventoryMasterTable ON AdjustmentDetailTable.InventoryID = " + _
      "InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = " + _
      "PartCodeTable.PartID INNER JOIN " + _
      "SystemControlTable ON AdjustmentHeaderTable.SystemID = SystemControlTable.SystemID "


        ' An empty or non-numeric bound is replaced by the widest range, 0 to 999999999, because
        ' the header IDs are written into the SQL unquoted. For example FirstCode "A12" becomes
        ' "0". The inherited properties themselves are overwritten, so the new values outlive this
        ' call.
        If FirstCode = VB.Space(0) Or Not IsNumeric(FirstCode) Then FirstCode = "0"
        If LastCode = VB.Space(0) Or Not IsNumeric(LastCode) Then LastCode = "999999999"

        ' Company codes are compared as quoted text, so they pass through SqlText, unlike the
        ' numeric header IDs below.
        TheCommand = TheCommand & " Where (SystemControlTable.SystemCode Between '" & SqlText(FirstCompany) & "' and '" & SqlText(LastCompany) & "') "
        TheCommand = TheCommand & " AND  (AdjustmentHeaderTable.AdjustmentHeaderID Between " & FirstCode & " and " & LastCode & ") "

        TheCommand = TheCommand & " Order By SystemControlTable.SystemCode, AdjustmentHeaderTable.AdjustmentHeaderID, PartCodeTable.PartCode"


        SQLCommand = TheCommand
    End Sub
	Public Sub New()
		MyBase.New()
		' Starts false, so section 6 is suppressed unless a caller sets IncludeDescription before
		' the sections are formatted.
		bIncludeDescription = False
		TableName = "AdjustmentHeaderTable"
	End Sub
	
    Private Sub clsAdjustmentRpts_FormatSections() Handles Me.FormatSections
        Dim theSection As CRAXDRT.Section
        Dim TheText As String = VB.Space(0)

        If Not IncludeDescription Then
            theSection = crReport.Sections.Item(6)
            theSection.Suppress = True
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
