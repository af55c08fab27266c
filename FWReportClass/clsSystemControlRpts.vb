''' <summary>
''' A single system control report with no sort, filter or level choices.
''' </summary>
Public Class clsSystemControlRpts
    Inherits clsStandardReport

    ' <summary>
    ' Create the reports
    ' </summary>
    ' <remarks></remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Public Sub New()
        MyBase.New()

        ' Set the report
        TableName = "SystemControlTable"
    End Sub
    ' <summary>
    ' Sets up the correct report based on the report type and report level
    ' </summary>
    ' <remarks></remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub clsSystemControlRpts_GetReport() Handles Me.GetReport
        ReportName = "FW000090.rpt"
        ReportTitle = "SYSTEM CONTROL REPORT"
    End Sub
    ' <summary>
    ' Sets the sort and filters for the SQL
    ' </summary>
    ' <remarks>
    ' Table includes their joins and fields they point to for each table, if any
    ' </remarks>
    ' <revisionHistory>
    ' <revision date="5/22/2006">
    ' <strong>Pasted from RepairRpts.vb</strong>
    ' <ul>
    ' <li>Initial version</li>
    ' </ul>
    ' </revision>
    ' </revisionHistory>
    Private Sub clsSystemControlRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)
        ' set up the basic SQL
        strSQL = "Select * From SystemControlTable "

        ' The query has no SystemID or range condition, so every row of SystemControlTable is
        ' returned, ordered by SystemID.
        strSQL = strSQL & "Order By SystemID"

        ' set the SQL string to the property
        SQLCommand = strSQL
    End Sub
End Class
