' Shows progress. The caller sets Max, which also sets the bar's maximum, then calls Increment
' once per step, and LabelText gets or sets the caption.
Imports System.Windows.Forms
Imports System.Windows.Forms.Form

Public Class frmGauge
    Inherits System.Windows.Forms.Form

    Private intMax As Int32 = 0
    Private intCurrent As Int32

#Region " Property Accessors "

    Public Property Max() As Int32
        Get
            Return intMax
        End Get
        Set(ByVal Value As Int32)
            intMax = Value
            ProgressBar1.Maximum() = Value
        End Set
    End Property
    ''' <summary>
    ''' The count stops at Max. With Max 3, only the first three calls advance the bar, and with the
    ''' default Max 0 no call does.
    ''' </summary>
    Public Sub Increment()
        If intMax > intCurrent Then
            intCurrent += 1
            ProgressBar1.Increment(1)
        End If
    End Sub

    Public Property LabelText() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal Value As String)
            Label1.Text = Value
        End Set
    End Property

#End Region

End Class
