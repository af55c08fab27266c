''' <summary>
''' Lists every row of SystemControlTable ordered by SystemID, with no company, code or date range
''' applied, using the FWC00090 layout and its fixed title.
''' </summary>
Public Class clsSystemControlRpts

    Inherits clsStandardReport

    Private Sub clsSystemControlRpts_GetReport() Handles Me.GetReport
        ReportName = "FWC00090.rpt"
        ReportTitle = "SYSTEM CONTROL REPORT"
    End Sub

    Private Sub clsSystemControlRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strCommand As String = Space$(0)

        strCommand = "Select * From SystemControlTable "

        strCommand = strCommand & "Order By SystemID"

        SQLCommand = strCommand
    End Sub

    Public Sub New()

        MyBase.New()

        TableName = "SystemControlTable"

    End Sub

End Class
