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
    ''' <summary>A window with a button of one of these texts (e.g. "Yes") is answered with the first it has.</summary>
    Public Answers As String() = {}
    ''' <summary>When set, fills each window in before it is answered.</summary>
    Public FillIn As Action(Of Form) = Nothing

    Public Sub New(ByVal ParamArray frmLeft() As Form)
        colLeft.AddRange(frmLeft)
        tmrWatch.Start()
    End Sub

    Private Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWatch.Tick
        ' A window is answered once: its answer may run a job that opens windows of its own while
        ' it is still open.
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not colLeft.Contains(f) AndAlso Not Closed.Contains(f)).ToList()
            If FillIn IsNot Nothing Then FillIn(frmOpen)
            Shown &= frmOpen.Text & ": " & String.Join(" ", (From c As Control In SharedTests.AllControls(frmOpen) Select c.Text).ToArray())
            ' Mono's message box draws its text from a field of its own, not from a control.
            For Each fiText As Reflection.FieldInfo In frmOpen.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(fi) fi.FieldType Is GetType(String) AndAlso fi.DeclaringType Is frmOpen.GetType())
                Shown &= " " & CStr(fiText.GetValue(frmOpen))
            Next
            Shown &= vbNewLine
            Closed.Add(frmOpen)
            Dim colButtons As List(Of Button) = SharedTests.AllControls(frmOpen).OfType(Of Button)().ToList()
            Dim btnAnswer As Button = (From strButton In Answers From btn In colButtons Where btn.Text.Replace("&", "") = strButton Select btn).FirstOrDefault()
            ' Pressed after this tick, so that the windows its job opens are seen (Mono does not run
            ' a timer's tick again while it is running).
            If btnAnswer IsNot Nothing Then frmOpen.BeginInvoke(New MethodInvoker(AddressOf btnAnswer.PerformClick)) Else frmOpen.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrWatch.Stop()
    End Sub
End Class
