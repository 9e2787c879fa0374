Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
''' <summary>
''' Revit opens no transaction for this command, so Core must open one itself. Journals keep no
''' command data.
''' </summary>
<Transaction(TransactionMode.Manual)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class TrussProfileEditor
    Implements IExternalCommand

    Public Overloads Function Execute(commandData As ExternalCommandData,
                                      ByRef message As String, elements As ElementSet) As Result Implements IExternalCommand.Execute

        Dim core As New Core
        With core
            .uiApp = commandData.Application
            .message = message
            .elements = elements
            ' A fixed string names the action, equal to the class name, so renaming the class
            ' leaves it unchanged.
            .action = "TrussProfileEditor"
            .Start()
            ' The ByRef message returns Core's text to Revit.
            message = .message
            Return .Result
        End With

    End Function

End Class
End Namespace
