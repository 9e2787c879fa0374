Imports GalvoLio.Utilities.WebUtils

Public Class EHelpF1 ' F1 help

    ''' <summary>
    ''' The form's F1 handler calls this.
    ''' </summary>
    Public Shared Sub OpenHelp()
        ' The EHelpUrl component parameter takes precedence, and the fixed link below is used only
        ' when GetValue returns Nothing.
        If CurrentComponent.Component.Parameters.GetValue("EHelpUrl") IsNot Nothing Then
            HttpLinkLauncher.OpenLink(CurrentComponent.Component.Parameters.GetValue("EHelpUrl"))
        Else
            HttpLinkLauncher.OpenLink("http://help.example/products/bim-solutions/wood-framing-truss/e-help/")
        End If
    End Sub
End Class
