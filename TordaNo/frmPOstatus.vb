' Lets the user pick a new status, ISSUED or VOID, defaulting to ISSUED, and returns OK or Cancel
' through DialogResult.
#Region "Namespaces"
Imports System.Data.SqlClient
#End Region

Public Class frmPOStatus

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnUpdateStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStatus.Click
        ' Setting DialogResult closes a form shown with ShowDialog and hands OK back to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmPOStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With cmbNewStatus
            ' Unsorted, so the items keep their insertion order.
            .Sorted = False
            .Items.Add("ISSUED")
            .Items.Add("VOID")
            .Text = "ISSUED"
        End With
    End Sub

    Private Sub frmPOStatus_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F5 acts like clicking Update Status, but only reaches this handler when focus is on a
        ' child control if KeyPreview is on.
        If e.KeyCode = Keys.F5 Then btnUpdateStatus.PerformClick()
    End Sub

End Class
