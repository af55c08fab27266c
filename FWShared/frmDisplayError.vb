''' <summary>
''' The error window of FWRptShared, under the FWShared name that the application's callers use.
''' </summary>
Public Class frmDisplayError
    Inherits FWRptShared.frmDisplayError
End Class
