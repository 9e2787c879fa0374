' Opens the update download page. It uses the component's "UpdateUrl" parameter when that is not
' Nothing, and otherwise the shared UpdateUrl field.
Imports GalvoLio.Utilities.WebUtils
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace GalvoLio.Revit.Rafter.Commands
    <Transaction(TransactionMode.Manual), Journaling(JournalingMode.NoCommandData)>
    Public Class cUpdate
        Implements IExternalCommand

        ''' <summary>
        ''' This field is Public and Shared, so other code can replace the fallback address before
        ''' the command runs.
        ''' </summary>
        Public Shared UpdateUrl As String = "http://updates.example/Rafter-download-page/"

        Public Function Execute(ByVal commandData As ExternalCommandData, ByRef message As String,
                                ByVal elements As ElementSet) _
            As Result Implements IExternalCommand.Execute

            ' GetValue is called twice: once to test the value and once to open it.
            If CurrentComponent.Component.Parameters.GetValue("UpdateUrl") IsNot Nothing Then
                HttpLinkLauncher.OpenLink(CurrentComponent.Component.Parameters.GetValue("UpdateUrl"))
            Else
                HttpLinkLauncher.OpenLink(UpdateUrl)
            End If

            Return Result.Succeeded
        End Function
    End Class
End Namespace
