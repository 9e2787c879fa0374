' Opens the online help page. It prefers the "EHelpUrl" parameter of the current component and
' falls back to a fixed help address when that parameter is Nothing.
Imports GalvoLio.Utilities.WebUtils
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace GalvoLio.Revit.Rafter.Commands
    ''' <summary>
    ''' ReadOnly mode fits a command that only opens a link and never edits the model.
    ''' </summary>
    <Transaction(TransactionMode.ReadOnly), Journaling(JournalingMode.NoCommandData)>
    Public Class EHelpWeb
        Implements IExternalCommand

        Public Function Execute(ByVal commandData As ExternalCommandData, ByRef message As String,
                                ByVal elements As ElementSet) _
            As Result Implements IExternalCommand.Execute


            ' The parameter is read twice: once to test it and once to open it.
            If CurrentComponent.Component.Parameters.GetValue("EHelpUrl") IsNot Nothing Then
                HttpLinkLauncher.OpenLink(CurrentComponent.Component.Parameters.GetValue("EHelpUrl"))
            Else
                HttpLinkLauncher.OpenLink("http://help.example/products/bim-solutions/wood-framing-rafter/e-help/")
            End If

            Return Result.Succeeded
        End Function
    End Class
End Namespace
