''' <summary>
''' Builds the unit parts list report, which shows each unit with its parts ordered by unit code or
''' by part code at summary or detail level. The constructor registers both sort orders and both
''' levels and defaults to summary by unit ID. GetReport maps the sort order to one of two .rpt
''' files and sets a title. GetSQLCommand adds the active and code range filters, and the sort order
''' decides whether FirstCode to LastCode bounds the unit code or the part code. FormatSections then
''' hides section 5 for summary output.
''' </summary>
Public Class clsUnitPartsRpts
    Inherits clsStandardReport
    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortPartCode As String = "BY PART CODE"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Each sort order keeps a single report file and the level changes only the title. Any level
    ''' other than summary is titled as detailed, and an unknown sort order leaves name and title
    ''' unchanged.
    ''' </summary>
    Private Sub clsUnitPartsRpts_GetReport() Handles Me.GetReport
        Select Case Me.SortOrder
            Case sortUnitCode
                Select Case Me.ReportLevel
                    Case constSummaryRpt
                        Me.ReportName = "FW000095.rpt"
                        Me.ReportTitle = "SUMMARY UNIT PARTS LIST BY UNIT CODE"
                    Case Else
                        Me.ReportName = "FW000095.rpt"
                        Me.ReportTitle = "DETAILED UNIT PARTS LIST BY UNIT CODE"
                End Select
            Case sortPartCode
                Select Case Me.ReportLevel
                    Case constSummaryRpt
                        Me.ReportName = "FW000096.rpt"
                        Me.ReportTitle = "SUMMARY UNIT PARTS LIST BY PART CODE"
                    Case Else
                        Me.ReportName = "FW000096.rpt"
                        Me.ReportTitle = "DETAILED UNIT PARTS LIST BY PART CODE"
                End Select
        End Select

    End Sub

    Private Sub clsUnitPartsRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String
        strSQL = Space(0)

        ' The left outer join keeps units that have no parts, with null part columns, and Distinct
        ' removes repeated rows.
        strSQL = "Select Distinct UnitMasterTable.SystemID, UnitMasterTable.UnitCode, UnitMasterTable.Active, UnitPartsView.* " & _
                 "From UnitMasterTable Left Outer Join UnitPartsView ON UnitMasterTable.UnitID = UnitPartsView.UnitID "

        strSQL = strSQL & " WHERE (UnitMasterTable.SystemID = " & Me.SystemID & ") "

        If Me.ActiveOnly = True Then
            strSQL = strSQL & " AND  (UnitMasterTable.Active = 1) "
            Me.ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        Select Case Me.SortOrder
            Case sortUnitCode
                ' Single quotes are doubled as in the other unit reports, and the range is
                ' inclusive.
                strSQL = strSQL & " AND UnitCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                strSQL = strSQL & " Order By UnitCode, PartCode"
            Case sortPartCode
                ' A unit with no parts has a null PartCode, which fails BETWEEN, so sorting by
                ' part code leaves such units out.
                strSQL = strSQL & " AND PartCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                strSQL = strSQL & " Order By PartCode, UnitCode"
        End Select

        Me.SQLCommand = strSQL

    End Sub

    Public Sub New()
        MyBase.New()

        With Me.colSortOrders
            .Add(sortUnitCode)
            .Add(sortPartCode)
        End With
        Me.SortOrder = sortUnitCode

        With Me.colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        Me.ReportLevel = constSummaryRpt

        Me.TableName = "UnitPartsTable"
    End Sub

    ''' <summary>
    ''' Both summary levels hide section 5; the detail level prints every section.
    ''' </summary>
    Private Sub clsUnitPartsRpts_FormatSections() Handles Me.FormatSections
        Dim crSection As CRAXDRT.Section

        If Me.ReportLevel = constSummaryRpt Then
            Select Case Me.SortOrder
                Case sortUnitCode, sortPartCode
                    crSection = Me.crReport.Sections(5)
                    crSection.Suppress() = True
            End Select
        End If

    End Sub

End Class
