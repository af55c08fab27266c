''' <summary>
''' Produces repair code lists in summary or detail form, sorted by repair, cost or assembly code,
''' by answering the events of clsStandardReport. SortOrder picks the .rpt file in GetReport and the
''' filtered column and ORDER BY in GetSQLCommand. ReportLevel changes only the title there, and
''' FormatSections hides section 6 for the summary level. The query joins each repair code to its
''' cost and assembly codes and can be limited to active codes.
''' </summary>
Public Class clsRepairCodeRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' Sort and level values are registered in the constructor and compared by exact string match
    ''' in each handler.
    ''' </summary>
    Public Const sortRepairCode As String = "REPAIR CODE"
    Public Const sortCost As String = "COST CODE"
    Public Const sortAssembly As String = "ASSEMBLY CODE"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Both levels use the same report file for a given sort, so the level shows only in the title
    ''' and in the section FormatSections hides. An unknown level falls back to the summary repair
    ''' code list, while an unknown sort inside a known level sets no file or title.
    ''' </summary>
    Private Sub clsRepairCodeRpts_GetReport() Handles Me.GetReport
        Select Case Me.ReportLevel
            Case Is = constSummaryRpt
                Select Case Me.SortOrder
                    Case Is = sortRepairCode
                        Me.ReportName = "FW000018.rpt"
                        Me.ReportTitle = "SUMMARY REPAIR CODE LIST BY REPAIR CODE "
                    Case Is = sortCost
                        Me.ReportName = "FW000019.rpt"
                        Me.ReportTitle = "SUMMARY REPAIR CODE LIST BY COST CODE "
                    Case Is = sortAssembly
                        Me.ReportName = "FW000020.rpt"
                        Me.ReportTitle = "SUMMARY REPAIR CODE LIST BY ASSEMBLY CODE "
                End Select
            Case Is = constDetailRpt
                Select Case Me.SortOrder
                    Case Is = sortRepairCode
                        Me.ReportName = "FW000018.rpt"
                        Me.ReportTitle = "DETAIL REPAIR CODE LIST BY REPAIR CODE "
                    Case Is = sortCost
                        Me.ReportName = "FW000019.rpt"
                        Me.ReportTitle = "DETAIL REPAIR CODE LIST BY COST CODE "
                    Case Is = sortAssembly
                        Me.ReportName = "FW000020.rpt"
                        Me.ReportTitle = "DETAIL REPAIR CODE LIST BY ASSEMBLY CODE "
                End Select
            Case Else
                Me.ReportName = "FW000018.rpt"
                Me.ReportTitle = "SUMMARY REPAIR CODE LIST BY REPAIR CODE "
        End Select

    End Sub

    Private Sub clsRepairCodeRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim SQLCommand As String = Space(0)

        ' Inner joins leave out any repair code whose cost or assembly row is missing.
        SQLCommand = "SELECT " & _
        "RepairCodeTable.RepairID, " & _
        "RepairCodeTable.RepairCode, " & _
        "RepairCodeTable.Active, " & _
        "RepairCodeTable.CostID, " & _
        "RepairCodeTable.AssemblyID, " & _
        "RepairCodeTable.TireProcedure, " & _
        "RepairCodeTable.StandardTime, " & _
        "RepairCodeTable.Notes, " & _
        "AssemblyCodeTable.AssemblyCode, " & _
        "CostCodeTable.CostCode " & _
        "FROM RepairCodeTable " & _
        "INNER JOIN CostCodeTable ON RepairCodeTable.CostID = CostCodeTable.CostID " & _
        "INNER JOIN AssemblyCodeTable ON RepairCodeTable.AssemblyID = AssemblyCodeTable.AssemblyID "


        ' WHERE is always written and the active test ends in AND, so the sort case below supplies
        ' the condition that completes the clause.
        SQLCommand &= " WHERE  "
        If Me.ActiveOnly = True Then
            SQLCommand &= " RepairCodeTable.Active = 1  AND "
            ' When ActiveOnly is False, ReportFilterText is cleared below.
            Me.ReportFilterText = "ACTIVE ONLY"
        Else
            Me.ReportFilterText = Space(0)
        End If
        Select Case Me.SortOrder
            Case Is = sortRepairCode
                ' Apostrophes in the bounds are doubled so the quoted literal stays whole, e.g.
                ' 10'A becomes '10''A'; BETWEEN compares as text and includes both bounds.
                SQLCommand &= " RepairCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                SQLCommand &= "Order by RepairCode"
            Case Is = sortCost
                SQLCommand &= " CostCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                ' Cost and assembly sorts group rows by that code and then order repair codes
                ' within each group.
                SQLCommand &= "Order by CostCode, RepairCode"
            Case Is = sortAssembly
                SQLCommand &= " AssemblyCode Between '" & Replace(Me.FirstCode, "'", "''") & "' and '" & Replace(Me.LastCode, "'", "''") & "' "
                SQLCommand &= "Order by AssemblyCode, RepairCode"
        End Select

        Me.SQLCommand = SQLCommand

    End Sub


    ''' <summary>
    ''' Registers the three sorts and two levels a caller can offer, defaulting to the repair code
    ''' summary.
    ''' </summary>
    Public Sub New()
        'Set report defaults
        MyBase.New()

        '** Need to have GetReport, GetSQLCommand, and optional FormatSections events
        '** to make this class work with the other Windows forms 

        'Set available sort sortOrder
        With Me.colSortOrders
            .Add(sortRepairCode)
            .Add(sortCost)
            .Add(sortAssembly)
        End With

        'Set Index (usually done in derived class)
        Me.SortOrder = sortRepairCode

        'Set available report levels
        With Me.colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With

        'Set level (usually done in derived class)
        Me.ReportLevel = constSummaryRpt

        Me.TableName = "RepairCodeTable"


    End Sub

    ''' <summary>
    ''' Summary output is the same layout with section 6 suppressed; Sections.Item(6) assumes the
    ''' loaded report has at least six sections.
    ''' </summary>
    Private Sub clsRepairCodeRpts_FormatSections() Handles MyBase.FormatSections
        'do formatting of sections here
        If Me.ReportLevel = constSummaryRpt Then
            Dim crSection As CRAXDRT.Section
            crSection = Me.crReport.Sections.Item(6)
            crSection.Suppress = True
        End If

    End Sub

End Class
