''' <summary>
''' The progress window of FWRptShared, under the FWShared name that the application's callers use.
''' </summary>
Public Class frmGauge
    Inherits FWRptShared.frmGauge
End Class
