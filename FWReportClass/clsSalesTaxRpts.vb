' Produces sales tax reports at three levels, all of which share one query. ReportLevel chooses
' the report file and title. The GetSQLCommand handler builds a UNION ALL of taxed inventory parts
' and taxed outside parts on closed repair orders. Those rows are limited by system, completion
' date range and tax code range. The handler adds the named parameters after the query text and
' sets the filter text that the base prints in the page header.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class clsSalesTaxRpts
    Inherits clsStandardReport
    ''' <summary>
    ''' These strings serve both as the entries offered in ReportLevels and as the Select Case keys
    ''' in GetReport, so a caller must pass one of them exactly.
    ''' </summary>
    Public Const constTotalsRpt As String = "TOTALS REPORT"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"
    Public Sub New()
        MyBase.new()
        With Me.colReportLevels
            .Add(constTotalsRpt)
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With
        ' Without a choice from the caller, the totals report is used.
        Me.ReportLevel = constTotalsRpt
        Me.TableName = "ROHeaderTable"
    End Sub
    ''' <summary>
    ''' A ReportLevel that matches no case leaves ReportName and the title as they were, which is
    ''' empty on a fresh object.
    ''' </summary>
    Private Sub clsSalesTaxRpts_GetReport() Handles Me.GetReport
        Select Case Me.ReportLevel
            Case constDetailRpt 'Detail Report
                Me.ReportName = "FW000278.rpt"
                Me.reporttitle = "DETAIL TAX REPORT"
            Case constSummaryRpt
                Me.ReportName = "FW000279.rpt"
                Me.reporttitle = "SUMMARY TAX REPORT"
            Case constTotalsRpt
                Me.ReportName = "FW000280.rpt"
                Me.reporttitle = "TOTALS TAX REPORT"
        End Select
    End Sub

    Private Sub clsSalesTaxRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)

        ' Inventory parts carry no freight, so the constant 0 fills the ROFreight column and keeps
        ' both branches of the union the same shape. Their ROTotal is quantity times cost plus
        ' tax, for example 2 × 15.00 + 2.40 = 32.40.
        strSQL = "SELECT ROHeaderTable.SystemID, ROHeaderTable.ROHeaderID, " & _
            "ROHeaderTable.DateCompleted, ROHeaderTable.Status, UnitMasterTable.UnitCode," & _
            " ROInventoryPartsTable.ROQty, ROInventoryPartsTable.ROCost, " & _
            "ROInventoryPartsTable.ROTax, 0 as ROFreight, " & _
            "(ROInventoryPartsTable.ROQty * ROInventoryPartsTable.ROCost) + " & _
            "ROInventoryPartsTable.ROTax AS ROTotal, " & _
            "PartCodeTable.PartCode, CategoryCodeTable.CategoryCode, PartCodeTable.Description," & _
            " RepairCodeTable.RepairCode, TaxCodeTable.TaxCode " & _
            " FROM ROInventoryPartsTable INNER JOIN RODetailTable ON " & _
            "ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID INNER JOIN ROHeaderTable " & _
            " ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID " & _
            "INNER JOIN UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID " & _
            "INNER JOIN InventoryMasterTable ON ROInventoryPartsTable.InventoryID = " & _
            "InventoryMasterTable.InventoryID INNER JOIN PartCodeTable ON " & _
            "InventoryMasterTable.PartID = PartCodeTable.PartID INNER JOIN " & _
            "CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID INNER " & _
            "JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID INNER " & _
            "JOIN TaxCodeTable ON ROHeaderTable.TaxID = TaxCodeTable.TaxID "
        ' Only rows with positive tax on closed orders qualify. The system ID is concatenated,
        ' while the dates and codes come from parameters.
        strSQL = strSQL & "WHERE (ROHeaderTable.SystemID = " & Me.SystemID & ") AND (ROInventoryPartsTable.ROTax > 0) "
        strSQL = strSQL & "AND  (ROHeaderTable.Status = 'CLOSED') "
        strSQL = strSQL & "AND  (ROHeaderTable.DateCompleted BETWEEN @FirstDate AND @LastDate) "
        ' Tax codes are compared as strings. A blank LastCode reads as a run of Zs, so blank first
        ' and last codes take in the codes that sort between the empty string and that run.
        strSQL = strSQL & "AND  (TaxCodeTable.TaxCode  BETWEEN @FirstCode AND @LastCode) "

        ' UNION ALL keeps duplicate rows from both branches. The column list must match the first
        ' branch in count and order. Outside parts join PartCodeTable directly by PartID and
        ' include freight in ROTotal, for example 1 × 50.00 + 4.00 tax + 6.00 freight = 60.00.
        strSQL = strSQL & "UNION ALL SELECT ROHeaderTable.SystemID, " & _
            "ROHeaderTable.ROHeaderID, ROHeaderTable.DateCompleted," & _
            " ROHeaderTable.Status, UnitMasterTable.UnitCode, ROOutsidePartsTable.ROQty, " & _
            "ROOutsidePartsTable.ROCost, ROOutsidePartsTable.ROTax, ROOutsidePartsTable.ROFreight," & _
            " (ROOutsidePartsTable.ROQty * ROOutsidePartsTable.ROCost) + ROOutsidePartsTable.ROTax +" & _
            " ROOutsidePartsTable.ROFreight AS ROTotal, PartCodeTable.PartCode, CategoryCodeTable.CategoryCode, " & _
            "PartCodeTable.Description, RepairCodeTable.RepairCode, TaxCodeTable.TaxCode  " & _
            " FROM  ROOutsidePartsTable  INNER JOIN RODetailTable ON " & _
            "ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID INNER JOIN ROHeaderTable " & _
            "ON ROHeaderTable.ROHeaderID = RODetailTable.ROHeaderID INNER JOIN " & _
            "UnitMasterTable ON ROHeaderTable.UnitID = UnitMasterTable.UnitID INNER " & _
            " JOIN PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID " & _
            "INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID" & _
            " INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID INNER " & _
            "JOIN TaxCodeTable ON ROHeaderTable.TaxID = TaxCodeTable.TaxID "
        ' A WHERE clause in a union applies only to its own SELECT, so each filter is repeated for
        ' this branch.
        strSQL = strSQL & "WHERE (ROHeaderTable.SystemID = " & Me.SystemID & ") AND (ROOutsidePartsTable.ROTax > 0) "
        strSQL = strSQL & "AND  (ROHeaderTable.Status = 'CLOSED') "
        strSQL = strSQL & "AND  (ROHeaderTable.DateCompleted BETWEEN @FirstDate AND @LastDate) "
        strSQL = strSQL & "AND  (TaxCodeTable.TaxCode  BETWEEN @FirstCode AND @LastCode) "
        Me.SQLCommand = strSQL
        ' Each parameter is defined once and, being bound by name, serves both branches. The base
        ' cleared the collection before raising this handler.
        Me.SQLParameters.Add(New SqlParameter("@FirstCode", Me.FirstCode))
        Me.SQLParameters.Add(New SqlParameter("@LastCode", Me.LastCode))
        ' .Date strips any time part, so the bounds are midnight values.
        Me.SQLParameters.Add(New SqlParameter("@FirstDate", Me.FirstDate.Date))
        Me.SQLParameters.Add(New SqlParameter("@LastDate", Me.LastDate.Date))

        ' Dates use the short date format of the current culture. The base prefixes "FILTER:" and
        ' upper-cases the result in the page header.
        Me.ReportFilterText = "DATE BETWEEN " & Me.FirstDate.ToShortDateString & " AND " & Me.LastDate.ToShortDateString
    End Sub
End Class
