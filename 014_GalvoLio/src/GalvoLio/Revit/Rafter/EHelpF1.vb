' Opens the same help page as the EHelpWeb command, from the "EHelpUrl" parameter or the fixed
' fallback. As a shared method, it can be called without going through a Revit command.
Imports GalvoLio.Utilities.WebUtils

Namespace GalvoLio.Revit.Rafter
Public Class EHelpF1 ' F1 help

    Public Shared Sub OpenHelp()
        If CurrentComponent.Component.Parameters.GetValue("EHelpUrl") IsNot Nothing Then
            HttpLinkLauncher.OpenLink(CurrentComponent.Component.Parameters.GetValue("EHelpUrl"))
        Else
            HttpLinkLauncher.OpenLink("http://help.example/products/bim-solutions/wood-framing-rafter/e-help/")
        End If
    End Sub
End Class
End Namespace
