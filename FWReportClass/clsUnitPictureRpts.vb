''' <summary>
''' Builds the unit picture list report, which lists picture descriptions and file names per unit
''' and assembly, ordered by unit code or by assembly code. The constructor registers both sort
''' orders and the summary and detail levels and defaults to summary by unit ID. GetReport picks the
''' .rpt file from the sort order and the title from both settings. GetSQLCommand filters by system,
''' the active flag and a code range chosen by the sort order. FormatSections then hides section 5
''' at summary level.
''' </summary>
Public Class clsUnitPictureRpts
    Inherits clsStandardReport
    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortAssemblyCode As String = "BY ASSEMBLY CODE"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Each sort order keeps one report file and the level changes only the title. Any level other
    ''' than summary is titled as detailed, and an unknown sort order leaves name and title
    ''' unchanged.
    ''' </summary>
    Private Sub clsUnitPictureRpts_GetReport() Handles Me.GetReport

        Select Case Me.SortOrder
            Case sortUnitCode
                Select Case Me.ReportLevel
                    Case constSummaryRpt
                        Me.ReportName = "FW000101.rpt"
                        Me.ReportTitle = "SUMMARY UNIT PICTURE LIST BY UNIT CODE"
                    Case Else
                        Me.ReportName = "FW000101.rpt"
                        Me.ReportTitle = "DETAILED UNIT PICTURE LIST BY UNIT CODE"
                End Select
            Case sortAssemblyCode
                Select Case Me.ReportLevel
                    Case constSummaryRpt
                        Me.ReportName = "FW000102.rpt"
                        Me.ReportTitle = "SUMMARY UNIT PICTURE LIST BY ASSEMBLY CODE"
                    Case Else
                        Me.ReportName = "FW000102.rpt"
                        Me.ReportTitle = "DETAILED UNIT PICTURE LIST BY ASSEMBLY CODE"
                End Select
        End Select

    End Sub

    Private Sub clsUnitPictureRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String
        strSQL = Space(0)

        ' Both joins are inner, so a picture appears only when its unit row and its assembly row
        ' both exist.
        strSQL = "SELECT UnitPictureTable.SystemID, UnitPictureTable.UnitPictureID, " & _
                 "UnitPictureTable.UnitID, UnitPictureTable.AssemblyID, UnitPictureTable.Description, " & _
                 "UnitPictureTable.FileName, UnitMasterTable.UnitCode, UnitMasterTable.Active, " & _
                 "AssemblyCodeTable.AssemblyCode " & _
                 "FROM UnitPictureTable " & _
                 "INNER JOIN UnitMasterTable ON UnitPictureTable.UnitID = UnitMasterTable.UnitID " & _
                 "INNER JOIN AssemblyCodeTable ON UnitPictureTable.AssemblyID = AssemblyCodeTable.AssemblyID "

        ' The system filter checks the picture row's SystemID, while the active flag checks the
        ' unit row.
        strSQL = strSQL & " WHERE (UnitPictureTable.SystemID = " & Me.SystemID & ") "

        If Me.ActiveOnly = True Then
            strSQL = strSQL & " AND  (UnitMasterTable.Active = 1) "
            Me.ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        Select Case Me.SortOrder
            Case sortUnitCode
                ' The range is inclusive and single quotes are doubled. The assembly code branch
                ' applies the same range to AssemblyCode and reverses the ordering.
                strSQL = strSQL & " AND UnitCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                strSQL = strSQL & " Order By UnitCode, AssemblyCode"
            Case sortAssemblyCode
                strSQL = strSQL & " AND AssemblyCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                strSQL = strSQL & " Order By AssemblyCode, UnitCode"
        End Select

        Me.SQLCommand = strSQL

    End Sub

    Public Sub New()
        MyBase.New()

        With Me.colSortOrders
            .Add(sortUnitCode)
            .Add(sortAssemblyCode)
        End With
        Me.SortOrder = sortUnitCode

        With Me.colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        Me.ReportLevel = constSummaryRpt

        Me.TableName = "UnitPictureTable"

    End Sub

    Private Sub clsUnitPictureRpts_FormatSections() Handles Me.FormatSections
        Dim crSection As CRAXDRT.Section

        ' Summary level hides section 5 for either sort order, and any other level prints every
        ' section.
        If Me.ReportLevel = constSummaryRpt Then
            crSection = Me.crReport.Sections(5)
            crSection.Suppress() = True
        End If

    End Sub

End Class
