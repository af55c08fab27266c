''' <summary>
''' Shown by the sign-on while the connection to the server is opened, and closed when it is done.
''' </summary>
Public Class frmPleaseWait
End Class
