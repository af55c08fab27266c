''' <summary>
''' While a test drives a form, closes every modal window the job opens (a message box, the error
''' window, a dialog) except those it is told to leave, and keeps what they showed, so that a test
''' fails with the message instead of waiting for a click.
''' </summary>
Public Class ModalWatch
    Implements IDisposable

    Private WithEvents tmrWatch As New Timer With {.Interval = 300}
    Private ReadOnly colLeft As New List(Of Form)
    ''' <summary>The title and texts of each window closed, one line each; Nothing when none.</summary>
    Public Shown As String = Nothing
    ''' <summary>The windows closed, in order.</summary>
    Public ReadOnly Closed As New List(Of Form)

    Public Sub New(ByVal ParamArray frmLeft() As Form)
        colLeft.AddRange(frmLeft)
        tmrWatch.Start()
    End Sub

    Private Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWatch.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not colLeft.Contains(f)).ToList()
            Shown &= frmOpen.Text & ": " & String.Join(" ", (From c As Control In SharedTests.AllControls(frmOpen) Select c.Text).ToArray()) & vbNewLine
            Closed.Add(frmOpen)
            frmOpen.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrWatch.Stop()
    End Sub
End Class
