' Two report classes derive from clsStandardReport and do their work in handlers for its
' GetReport, GetSQLCommand and FormatSections events. Each constructor fills the base lists of
' sort orders, report levels or filters and sets the defaults. The handlers then read the current
' selections (SortOrder, ReportLevel, FirstCode, LastCode, ActiveOnly or Filter). From these they
' write ReportName, ReportTitle, SQLCommand and ReportFilterText back to the base, and they
' suppress sections of the loaded crReport.
Imports GarroRo.clsData
Imports FWShared.DateTimeProcessing



Public Class clsUnitComponentRpts
  Inherits clsStandardReport

#Region " Private declarations "

  ''' <summary>
  ''' These strings are both the entries added to colSortOrders and the values that SortOrder is
  ''' compared against in the handlers, so any edit must keep the two uses identical.
  ''' </summary>
  Public Const sortUnitCode As String = "BY UNIT ID"
  Public Const sortComponentCode As String = "BY COMPONENT CODE"
  Public Const sortAssemblyCode As String = "BY ASSEMBLY CODE"

  ''' <summary>
  ''' The level constants are compared against ReportLevel in GetReport and FormatSections; the
  ''' constructor also adds them to colReportLevels.
  ''' </summary>
  Public Const constSummaryRpt As String = "SUMMARY REPORT"
  Public Const constDetailRpt As String = "DETAIL REPORT"

#End Region

#Region " Private procedures "


  ''' <summary>
  ''' Summary and detail use the same .rpt file for each sort, and only the title differs; the
  ''' summary layout comes from FormatSections hiding sections. Any level other than the summary
  ''' constant gets the detailed title. If SortOrder matches none of the three constants, ReportName
  ''' and ReportTitle are left as they were.
  ''' </summary>
  Private Sub clsUnitComponentRpts_GetReport() Handles MyBase.GetReport

    Select Case SortOrder
      Case sortUnitCode
        Select Case ReportLevel
          Case constSummaryRpt
            ReportName = "FW000084.rpt"
            ReportTitle = "SUMMARY UNIT COMPONENT LIST BY UNIT CODE"
          Case Else
            ReportName = "FW000084.rpt"
            ReportTitle = "DETAILED UNIT COMPONENT LIST BY UNIT CODE"
        End Select
      Case sortComponentCode
        Select Case ReportLevel
          Case constSummaryRpt
            ReportName = "FW000086.rpt"
            ReportTitle = "SUMMARY UNIT COMPONENT LIST BY COMPONENT CODE"
          Case Else
            ReportName = "FW000086.rpt"
            ReportTitle = "DETAILED UNIT COMPONENT LIST BY COMPONENT CODE"
        End Select
      Case sortAssemblyCode
        Select Case ReportLevel
          Case constSummaryRpt
            ReportName = "FW000085.rpt"
            ReportTitle = "SUMMARY UNIT ASSEMBLY LIST BY ASSEMBLY CODE"
          Case Else
            ReportName = "FW000085.rpt"
            ReportTitle = "DETAILED UNIT ASSEMBLY LIST BY ASSEMBLY CODE"
        End Select
    End Select

  End Sub

  ''' <summary>
  ''' All joins are inner, so a component row with no matching unit, assembly or component code row
  ''' does not appear.
  ''' </summary>
  Private Sub clsUnitComponentRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
    Dim strSQL As String = Space(0)

    strSQL = "SELECT UnitComponentTable.SystemID, UnitComponentTable.UnitComponentID, " & _
        "UnitComponentTable.UnitID,  UnitComponentTable.AssemblyID,  " & _
        "UnitComponentTable.ComponentID,  UnitComponentTable.SerialNumber,  " & _
        "UnitComponentTable.WarrantyDate,  UnitComponentTable.WarrantyHours,  " & _
        "UnitComponentTable.WarrantyMiles,  UnitComponentTable.Notes,  " & _
        "UnitMasterTable.UnitCode,  UnitMasterTable.Active,  " & _
        "AssemblyCodeTable.AssemblyCode,  ComponentCodeTable.ComponentCode  " & _
        "FROM UnitComponentTable  " & _
        "INNER JOIN  UnitMasterTable ON " & _
        " UnitComponentTable.UnitID = UnitMasterTable.UnitID  " & _
        "INNER JOIN  AssemblyCodeTable ON  " & _
        "UnitComponentTable.AssemblyID = AssemblyCodeTable.AssemblyID  " & _
        "INNER JOIN  ComponentCodeTable ON  " & _
        "UnitComponentTable.ComponentID = ComponentCodeTable.ComponentID "

    ' SystemID is concatenated as an unquoted number.
    strSQL = strSQL & " WHERE (UnitComponentTable.SystemID = " & SystemID & ") "

    ' 11/09/2005 
    ' Fixed problem with the selection criteria when printing only Active unit component rpts.
    ' we need to filter on UnitMasterTable.Active not UnitComponentTable.Active!!!
    ' Set filter label
    If ActiveOnly Then
      strSQL = strSQL & " AND  (UnitMasterTable.Active = 1) "
      ' ReportFilterText only labels the printout; the SQL filter is the line above.
      ReportFilterText = "ACTIVE ONLY"
    Else
      ReportFilterText = "NO FILTER"
    End If

    ' Use scoping to set the sort order for the report.
    Select Case SortOrder
      Case sortUnitCode
        ' Quotes in the range bounds are doubled, so a code O'B becomes 'O''B' in the SQL. Between
        ' includes both ends, and a FirstCode greater than LastCode returns no rows. The
        ' unqualified UnitCode, ComponentCode and AssemblyCode each resolve because only one
        ' joined table has that column.
        strSQL = strSQL & "  AND UnitCode Between '" & _
     Replace(FirstCode, "'", "''") & "' and '" & _
     Replace(LastCode, "'", "''") & "' "
        strSQL = strSQL & " Order By UnitCode, ComponentCode"

      Case sortComponentCode
        strSQL = strSQL & " AND ComponentCode Between '" & _
     Replace(FirstCode, "'", "''") & "' and '" & _
     Replace(LastCode, "'", "''") & "' "
        strSQL = strSQL & " Order By ComponentCode, UnitCode"

      Case sortAssemblyCode
        strSQL = strSQL & " AND AssemblyCode Between '" & _
     Replace(FirstCode, "'", "''") & "' and '" & _
     Replace(LastCode, "'", "''") & "' "
        ' The assembly sort adds UnitCode then ComponentCode, so the components of each unit stay
        ' together within an assembly.
        strSQL = strSQL & " Order By AssemblyCode, UnitCode, ComponentCode"


    End Select
    ' With an unknown SortOrder the command has no code range and no Order By.
    SQLCommand = strSQL

  End Sub

  ''' <summary>
  ''' Defaults are the unit code sort and the summary level; TableName names the base table of the
  ''' query.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    With colSortOrders
      .Add(sortUnitCode)
      .Add(sortComponentCode)
      .Add(sortAssemblyCode)
    End With
    SortOrder = sortUnitCode

    With colReportLevels
      .Add(constSummaryRpt)
      .Add(constDetailRpt)
    End With
    TypeReport = constSummaryRpt

    TableName = "UnitComponentTable"

  End Sub


  ''' <summary>
  ''' Sections are addressed by position, so this depends on the section layout of the .rpt files
  ''' chosen in GetReport. For a summary, sections 5 and 6 are hidden. In header section 3 the
  ''' Component, Assembly and Serial captions are blanked, and the Date, Hours and Miles captions
  ''' are renamed to component code, assembly code and serial number. A detail report is left
  ''' exactly as designed.
  ''' </summary>
  Private Sub clsUnitComponentRpts_FormatSections() Handles MyBase.FormatSections
    Dim Sect As CRAXDRT.Section
    Dim obj As Object
    Dim strValue As String = Space(0)


    ' Summary report???
    Select Case ReportLevel
      Case constSummaryRpt
        ' Disable report sections
        Sect = crReport.Sections(5)
        Sect.Suppress = True

        Sect = crReport.Sections(6)
        Sect.Suppress = True

        ' Change column header display data on summary report
        Sect = crReport.Sections(3)
        For Each obj In Sect.ReportObjects

          Select Case obj.Name

            Case "txtComponent"
              strValue = ""
              obj.SetText(strValue)
            Case "txtAssembly"
              strValue = ""
              obj.SetText(strValue)
            Case "txtSerial"
              strValue = ""
              obj.SetText(strValue)
            Case "txtDate"
              strValue = "COMPONENT CODE"
              obj.SetText(strValue)
            Case "txtHours"
              strValue = "ASSEMBLY CODE"
              obj.SetText(strValue)
            Case "txtMiles"
              strValue = "SERIAL NUMBER"
              obj.SetText(strValue)
          End Select

        Next

    End Select


  End Sub

#End Region

End Class


  ' ********************************************************************************************
  '
  ' Class:    clsTransferRpts()
  ' 
  ' Purpose:  Class for processing transfer reports
  '
  '*********************************************************************************************
  Public Class clsTransferRpts
    Inherits clsStandardReport

#Region " Private declarations "

    ''' <summary>
    ''' This is the only sort offered. GetSQLCommand never reads SortOrder and always orders by
    ''' header ID, then part code.
    ''' </summary>
    Public Const sortTransferHeaderID As String = "TRANSACTION #"
    Private bIncludeDescription As Boolean = False

#End Region

#Region " Private procedures "


    ''' <summary>
    ''' One report file and title serve every filter and sort.
    ''' </summary>
    Private Sub clsTransferRpts_GetReport() Handles MyBase.GetReport
      ReportName = "FW000127.rpt"
      ReportTitle = "TRANSFER TRANSACTION REPORT"

    End Sub

    Private Sub clsTransferRpts_GetSQLCommand() Handles MyBase.GetSQLCommand

      Dim strSQL As String = Space(0)

      ' InventoryMasterTable is joined twice, as From and To. The part and destination location
      ' are taken from the To inventory row. The source location comes from the header's
      ' FromLocationID.
      strSQL = "SELECT TransferHeaderTable.SystemID, " & _
            "TransferHeaderTable.TransferHeaderID, " & _
            "TransferHeaderTable.Status,  " & _
            "TransferHeaderTable.UserName,  " & _
            "TransferHeaderTable.TransferDate,  " & _
            "TransferHeaderTable.FromLocationID,  " & _
            "FromLocationCodeTable.LocationCode AS FromLocationCode, " & _
            "FromInventoryMasterTable.PartCost AS FromPartCost, " & _
            "TransferDetailTable.TransferDetailID, " & _
            "TransferDetailTable.TransferHeaderID,  " & _
            "TransferDetailTable.FromInventoryID,  " & _
            "TransferDetailTable.ToInventoryID,  " & _
            "TransferDetailTable.Comment, " & _
            "TransferDetailTable.Quantity,  " & _
            "ToInventoryMasterTable.PartCost,  " & _
            "ToLocationCodeTable.LocationID AS ToLocationID,  " & _
            "ToLocationCodeTable.LocationCode AS ToLocationCode,  " & _
            "PartCodeTable.PartID,  " & _
            "PartCodeTable.PartCode,  " & _
            "PartCodeTable.Description  " & _
        "FROM TransferHeaderTable " & _
        "INNER JOIN  LocationCodeTable AS FromLocationCodeTable ON  " & _
        " TransferHeaderTable.FromLocationID = FromLocationCodeTable.LocationID " & _
        "INNER JOIN TransferDetailTable ON TransferHeaderTable.TransferHeaderID = TransferDetailTable.TransferHeaderID " & _
        " INNER JOIN InventoryMasterTable AS FromInventoryMasterTable ON  " & _
        "TransferDetailTable.FromInventoryID = FromInventoryMasterTable.InventoryID " & _
        "INNER JOIN InventoryMasterTable AS ToInventoryMasterTable ON  " & _
        "TransferDetailTable.ToInventoryID = ToInventoryMasterTable.InventoryID " & _
        "INNER JOIN PartCodeTable ON  " & _
            "ToInventoryMasterTable.PartID = PartCodeTable.PartID " & _
        "INNER JOIN LocationCodeTable AS ToLocationCodeTable ON " & _
            "ToInventoryMasterTable.LocationID = ToLocationCodeTable.LocationID "

      ' ********************************************************************************************
      ' If alpha characters entered use default values.
      ' This will happen when entering a range.
      ' ********************************************************************************************
      If FirstCode = Space(0) Or IsNumeric(FirstCode) = False Then FirstCode = "0"
      ' Empty or non-numeric bounds fall back to 0 and 999999999, and they overwrite the FirstCode
      ' and LastCode properties themselves. For example, FirstCode "ABC" and LastCode "" give
      ' Between 0 and 999999999. Only text that IsNumeric accepts reaches the unquoted Between
      ' below.
      If LastCode = Space(0) Or IsNumeric(LastCode) = False Then LastCode = "999999999"

      strSQL = strSQL & " WHERE (TransferHeaderTable.SystemID = " & SystemID & ") "

      ' The header ID range is numeric and inclusive at both ends.
      strSQL = strSQL & " AND (TransferHeaderTable.TransferHeaderID Between " & FirstCode & " and " & LastCode & ") "

      ' Filtering for open, opposite of closed.
      If Filter <> "NO FILTER" Then strSQL = strSQL & " AND  (TransferHeaderTable.Status = '" & Replace(Filter, "'", "''") & "') "

      ' The status filter above adds a Status match for any Filter other than NO FILTER, so OPEN
      ' keeps only rows whose Status equals OPEN. Detail lines of one transfer stay together,
      ' ordered by part code.
      strSQL = strSQL & " Order By TransferHeaderTable.TransferHeaderID" & ", PartCodeTable.PartCode"

      SQLCommand = strSQL

    End Sub

    ''' <summary>
    ''' Section 5 is hidden unless IncludeDescription is True. Because bIncludeDescription starts
    ''' False, it is hidden by default.
    ''' </summary>
    Private Sub clsTransferRpts_FormatSections() Handles MyBase.FormatSections

      Dim Sect As CRAXDRT.Section

      If IncludeDescription = False Then
        Sect = crReport.Sections(5)
        Sect.Suppress = True
      End If

    End Sub

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The three Filters entries are the values GetSQLCommand tests against Filter; NO FILTER is
    ''' the default and adds no status condition.
    ''' </summary>
    Public Sub New()
      MyBase.New()

      ' ********************************************************************************************
      ' Set defaults for report filters
      ' ********************************************************************************************
      With Filters
        .Add("OPEN")
        .Add("CLOSED")
        .Add("NO FILTER")
      End With
      Filter = "NO FILTER"

      ' ********************************************************************************************
      ' Add report specific sort options
      ' ********************************************************************************************
      With colSortOrders
        ' The constant is already upper case, so ToUpper leaves it unchanged; the list entry and
        ' SortOrder stay the same string.
        .Add(sortTransferHeaderID.ToUpper)
      End With
      SortOrder = sortTransferHeaderID.ToUpper

      ' ********************************************************************************************
      ' Establishes Table name  
      ' ********************************************************************************************
      TableName = "TransferHeaderTable"

    End Sub

#End Region

#Region " Property procedures "

    ''' <summary>
    ''' This property backs bIncludeDescription, which FormatSections reads when deciding whether to
    ''' hide section 5.
    ''' </summary>
    Public Property IncludeDescription() As Boolean
      Get
        Return Me.bIncludeDescription
      End Get
      Set(ByVal Value As Boolean)
        Me.bIncludeDescription = Value
      End Set
    End Property

#End Region

  End Class
