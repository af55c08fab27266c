Option Strict Off
Option Explicit On

''' <summary>
''' REPORT SCREEN FOR RETURN TRANSACTIONS, LIMITED BY A COMPANY RANGE AND A TRANSACTION RANGE.
''' </summary>
Public Class frmReturnInventoryReports
    'THEN SET UP AN CLSRPT VARIABLE THAT WILL BE USED TO
    'CALL THE PROPERTIES AND METHODS OF THE REPORT CLASS
    Private clsRpt As New AlneTia.clsReturnInventoryReports
    Private Sub chkIncludeDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeDescription.Click
        'IF THE CHECK BOX IS CHECKED THEN SET THE STATE VARIABLE
        'TO TRUE, OTHERWISE STATE VARIABLE IS SET TO FALSE
        If chkIncludeDescription.Checked = True Then
            clsRpt.IncludeDescription = True
        Else
            clsRpt.IncludeDescription = False
        End If
    End Sub

    Private Sub frmReturnInventoryReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strPromptMessage As String

        strPromptMessage = Space(0)
        Me.SuspendLayout()

        '//ESTABLISH CAPTIONS & DESCRIPTIONS
        Me.Text = "Return Inventory Reports"

        ' EACH LOOKUP IS INITIALIZED BEFORE ITS GETFIRSTCODE OR GETLASTCODE CALL, SO BY DEFAULT
        ' BOTH RANGES SPAN FROM THE FIRST TO THE LAST CODE.
        lookFirstCompany.InitializeLookup(SQLConnection, _
            "SystemControlTable", _
            Me, "NONE")
        lookFirstCompany.GetFirstCode()
        lookLastCompany.InitializeLookup(SQLConnection, _
            "SystemControlTable", _
            Me, "NONE")

        lookLastCompany.GetLastCode()

        lookFirst.InitializeLookup(SQLConnection, _
            "ReturnHeaderTable", _
            Me, "TRANSACTION #")
        lookFirst.GetFirstCode()
        lookLast.InitializeLookup(SQLConnection, _
            "ReturnHeaderTable", _
            Me, "TRANSACTION #")

        lookLast.GetLastCode()

        'RESET THE CHECK BOX
        chkIncludeDescription.Checked = False
        Me.ResumeLayout()
    End Sub

    Private Sub frmReturnInventoryReports_PrintReport(ByVal cmdOutPut As String) Handles Me.PrintReport
        ' THE WAIT CURSOR STAYS WHILE THE ERROR DIALOG IS OPEN. FINALLY RESETS IT ON EVERY PATH.
        Try
            'CHANGE THE CURSOR
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            'NOW SET THE DESIRED PROPERITES TO THE REPORT CLASS

            'SET THE COMPANY OBJECT PROPERITY SO THE REPORT CLASS WILL KNOW
            'WHAT COMPANY'S DATA TO USE
            clsRpt.Company = Company

            'SET THE SQLCONNECTION OBJECT SO THE REPORT CLASS WILL KNOW
            'AND USE THE SAME DATABASE CONNECTION AS THIS REPORT USERINTERFACE CLASS.
            clsRpt.SQLConnection = SQLConnection

            'PASS THE FORM NAME FOR THIS REPORT USER INTERFACE
            clsRpt.FormName = Name

            ' THE RANGES ARE READ AS TEXT AT PRINT TIME, SO EDITS MADE AFTER LOAD ARE USED. NO
            ' FIRST-BEFORE-LAST CHECK IS DONE HERE.
            clsRpt.FirstCompany = lookFirstCompany.Text
            clsRpt.LastCompany = lookLastCompany.Text
            clsRpt.FirstCode = lookFirst.Text
            clsRpt.LastCode = lookLast.Text

            ' THIS IS THE SAME KEY NAME GIVEN TO THE TRANSACTION LOOKUPS.
            clsRpt.SortOrder = "TRANSACTION #"

            clsRpt.GenerateReport(cmdOutPut)

        Catch ex As SqlClient.SqlException
            ' THIS CATCH MUST STAY ABOVE THE GENERAL ONE, OR SQL ERRORS WOULD GO TO THE SYSTEM
            ' ERROR DISPLAY.
            Dim frmError As FWRptShared.frmDisplayError = New FWRptShared.frmDisplayError
            frmError.SQLError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Catch ex As Exception
            Dim frmError As FWRptShared.frmDisplayError = New FWRptShared.frmDisplayError
            frmError.SystemError = ex
            frmError.ShowDialog()
            frmError.Dispose()
        Finally
            'RESET THE CURSOR
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class
