Imports GalvoLio.Licensing

Namespace GalvoLio.Revit.Rafter
Friend Class CheckCurrentPackageAndSoftware

    ''' <summary>
    ''' True when the Rafter package is licensed on this machine.
    ''' </summary>
    Public Shared Function Check() As Boolean
        Return Licenses.CheckForRafterLicense()
    End Function

End Class
End Namespace
