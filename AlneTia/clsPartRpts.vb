''' <summary>
''' Produces a part list report, in summary or detail form, sorted by part code or by category code.
''' The constructor adds the sort orders and levels and sets defaults. On GetReport, the report file
''' is chosen by sort order alone, while the level only changes the title. On GetSQLCommand, the
''' query joins parts to categories and filters by the active flag and the code range. For the
''' summary level, FormatSections hides sections of the shared Crystal report, because summary and
''' detail use the same file.
''' </summary>
Public Class clsPartRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' These constants are private, so outside code can only choose among them through
    ''' colSortOrders and colReportLevels.
    ''' </summary>
    Private Const sortPartCode As String = "BY PART CODE"
    Private Const sortCategory As String = "BY CATEGORY CODE"
    Private Const constSummaryRpt As String = "SUMMARY REPORT"
    Private Const constDetailRpt As String = "DETAIL REPORT"

    Public Sub New()
        MyBase.New()

        '-- initialize the sort orders
        With colSortOrders
            .Add(sortPartCode)
            .Add(sortCategory)
        End With
        SortOrder = sortPartCode

        '-- initialize the report levels
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ReportLevel = constSummaryRpt


        '-- initialize the properties of this report
        TableName = "PartCodeTable"

    End Sub

    Private Sub clsPartRpts_GetReport() Handles Me.GetReport

        ' Both levels map to the same file for a given sort, FWC00010 or FWC00011. An unrecognised
        ' level falls back to the part-code summary.
        Select Case ReportLevel
            Case constSummaryRpt
                Select Case SortOrder
                    Case sortPartCode
                        ReportName = "FWC00010.rpt"
                        ReportTitle = "SUMMARY PART LIST BY PART CODE "
                    Case sortCategory
                        ReportName = "FWC00011.rpt"
                        ReportTitle = "SUMMARY PART LIST BY CATEGORY CODE "
                End Select
            Case constDetailRpt
                Select Case SortOrder
                    Case sortPartCode
                        ReportName = "FWC00010.rpt"
                        ReportTitle = "DETAIL PART LIST BY PART CODE "
                    Case sortCategory
                        ReportName = "FWC00011.rpt"
                        ReportTitle = "DETAIL PART LIST BY CATEGORY CODE "
                End Select
            Case Else
                ReportName = "FWC00010.rpt"
                ReportTitle = "SUMMARY PART LIST BY PART CODE "
        End Select

    End Sub

    Private Sub clsPartRpts_GetSQLCommand() Handles Me.GetSQLCommand
        '-- build the select statement for the report
        Dim strSQL As String = Space(0)
        Dim strWhere As String

        '-- Build the first part of the SQL Statement
        strSQL = "SELECT " & _
          "PartCodeTable.PartID, " & _
          "PartCodeTable.PartCode,  " & _
          "PartCodeTable.Description,  " & _
          "PartCodeTable.CategoryID,  " & _
          "CategoryCodeTable.CategoryCode,  " & _
          "PartCodeTable.Active, " & _
            "PartCodeTable.WarrantyDays, " & _
            "PartCodeTable.WarrantyMiles, " & _
            "PartCodeTable.WarrantyHours " & _
            "FROM PartCodeTable " & _
            "INNER JOIN CategoryCodeTable " & _
            "ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID "

        ' The active branch ends with an open AND, and the other branch ends with a bare WHERE.
        ' Either way, the code-range predicate added below completes the clause.
        If ActiveOnly = True Then
            strSQL = strSQL & "WHERE PartCodeTable.Active = 1 AND "
            ReportFilterText = "ACTIVE ONLY"
        Else
            strSQL = strSQL & "WHERE  "
            ReportFilterText = "NO FILTER"
        End If

        ' The code range applies to PartCode or CategoryCode depending on the sort. The category
        ' sort then orders by part code within each category.
        Select Case SortOrder
            Case sortPartCode
                strWhere = " PartCodeTable.PartCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                strSQL = strSQL & strWhere
                strSQL = strSQL & "Order by PartCodeTable.PartCode"
            Case sortCategory
                strWhere = " CategoryCodeTable.CategoryCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "
                strSQL = strSQL & strWhere
                strSQL = strSQL & "Order by CategoryCodeTable.CategoryCode, PartCodeTable.PartCode"
        End Select
        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' For the summary level, sections are suppressed by index: 5 and 6 for the part-code file, and
    ''' 6 only for the category file. These indexes depend on the section layout of those .rpt
    ''' files. The detail level hides nothing.
    ''' </summary>
    Private Sub clsPartRpts_FormatSections() Handles Me.FormatSections

        If ReportLevel = constSummaryRpt Then
            If SortOrder = sortPartCode Then
                Dim objSection As CRAXDRT.Section

                objSection = crReport.Sections(5)
                objSection.Suppress = True

                objSection = crReport.Sections(6)
                objSection.Suppress = True
            Else
                Dim objSection As CRAXDRT.Section

                objSection = crReport.Sections(6)
                objSection.Suppress = True
            End If
        End If
    End Sub

End Class
