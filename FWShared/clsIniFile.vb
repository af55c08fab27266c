''' <summary>
''' The settings file and software key of FWRptShared, under the FWShared name that the
''' application's callers use. The key rules stay in the FWRptShared class.
''' </summary>
Public Class clsIniFile
    Inherits FWRptShared.clsIniFile

    ''' <summary>
    ''' Callers name the product they check the key for; every product takes the same key, so the
    ''' check is the one FWRptShared makes.
    ''' </summary>
    Public Overloads Function ValidateKey(ByVal strProduct As String) As Boolean
        Return ValidateKey()
    End Function
End Class
